''' <summary>
''' A dialog that copies parts of a chosen surface into model space as ordinary drawing entities:
''' its outer border as a 3D polyline, its triangles as faces, its points, and its major and minor
''' contours as flat polylines. Loading fills the list with the drawing's surface names and restores
''' the splitter width, and closing stores that width again under ObjKey. On OK, Accept_Click does
''' all its drawing inside one transaction. It asks ObjectLayer for each kind's layer before drawing
''' that kind, so any emptying of a layer happens before its new objects arrive. The entities it
''' adds are kept only if that transaction commits.
''' </summary>
Public Class SurDisplayBlock
    ''' <summary>
    ''' Serves both as the registry section for the saved splitter width and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurDisBlk"

#Region "Form and Components"
#Region "Contructor and Dispose()"
#End Region
#End Region

#Region "Form Buttons"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' SelectedIndex is -1 when nothing is picked, and the dialog then stays open.
        If Not SurLst.SelectedIndex > -1 Then
            MsgBox("No Surface Selected", vbExclamation + vbOKOnly, Me.Text)
            Exit Sub
        End If
        Dim ThisDrw = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Teigha.DatabaseServices.Database = ThisDrw.Database
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            ' Open Model space Block Table Record for instance.
            Dim BlkTbl As Teigha.DatabaseServices.BlockTable = db.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
            Dim BlkTblRec As Teigha.DatabaseServices.BlockTableRecord = tr.GetObject(BlkTbl(Teigha.DatabaseServices.BlockTableRecord.ModelSpace), Teigha.DatabaseServices.OpenMode.ForWrite)

            ' Each object ticked under Extract is drawn from the surface into model space on its
            ' layer (when none is given, the surface's name with the suffix its display block uses,
            ' DoDrawables); Empty first erases what that layer holds.
            Dim SurNam As String = SurLst.SelectedItem.ToString
            ' The lowest and highest Z of these extents bound the contour levels below.
            Dim SurExt As Teigha.DatabaseServices.Extents3d = Surfaces.Extents(SurNam)
            If BdrTog.Checked Then
                Dim LayOid As Teigha.DatabaseServices.ObjectId = ObjectLayer(BdrLay, BdrEmp, SurNam & "_BOUNDS")
                Dim BdrPts As List(Of Teigha.Geometry.Point3d) = Surfaces.OuterBorder(Surfaces.GetObjectId(SurNam))
                ' A border with fewer than two points draws nothing.
                If BdrPts.Count > 1 Then SupExtBlockRec.Add3dPolyline(BlkTblRec, BdrPts).LayerId = LayOid
            End If
            If FacTog.Checked Then
                Dim LayOid As Teigha.DatabaseServices.ObjectId = ObjectLayer(FacLay, FacEmp, SurNam & "_TRIANGLES")
                For Each TriEnt As Triangle In Surfaces.GetTriangles(SurNam)
                    ' Repeating the last corner makes the face a triangle.
                    Dim NewFac As New Teigha.DatabaseServices.Face(TriEnt.PointA, TriEnt.PointB, TriEnt.PointC, TriEnt.PointC, True, True, True, True)
                    NewFac.SetDatabaseDefaults()
                    NewFac.LayerId = LayOid
                    BlkTblRec.AppendEntity(NewFac)
                    tr.AddNewlyCreatedDBObject(NewFac, True)
                Next
            End If
            If PntTog.Checked Then
                Dim LayOid As Teigha.DatabaseServices.ObjectId = ObjectLayer(PntLay, PntEmp, SurNam & "_POINTS")
                For Each SurPnt As Teigha.Geometry.Point3d In Surfaces.GetPoints(SurNam)
                    ' AddPoint hands back an ObjectId, so the point is reopened for write to set
                    ' its layer.
                    CType(SupExtBlockRec.AddPoint(BlkTblRec, SurPnt).GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity).LayerId = LayOid
                Next
            End If
            If MajTog.Checked Or MinTog.Checked Then
                ' The levels and the major ones are those of the display block: every contour
                ' interval from the lowest to the highest elevation rounded out, major at five
                ' intervals.
                Dim ConInt As Single = MapDefault.SurDrwInt
                Dim MajIvl As Single = ConInt * 5
                ' Null stays as the layer of an unticked kind; the test inside the loop means
                ' those contours are never drawn.
                Dim MajOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Dim MinOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                If MajTog.Checked Then MajOid = ObjectLayer(MajLay, MajEmp, SurNam & "_CONTMAJ")
                If MinTog.Checked Then MinOid = ObjectLayer(MinLay, MinEmp, SurNam & "_CONTMIN")
                ' Step adds ConInt on each pass, so the levels can pick up floating-point drift,
                ' which is why the major test rounds first.
                For CotVal As Double = DotNetSupp.GenDouble.RoundBy(SurExt.MinPoint.Z, -ConInt) To DotNetSupp.GenDouble.RoundBy(SurExt.MaxPoint.Z, +ConInt) Step ConInt
                    ' With an interval of 1 the major step is 5: level 10 gives 10 Mod 5 = 0 and
                    ' is major, while level 12 leaves 2 and is minor. Rounding to three decimals
                    ' turns a drifted 9.9999999 into 10 before the Mod.
                    Dim IsMaj As Boolean = Math.Abs(Math.Round(CotVal, 3) Mod MajIvl) < 0.0001
                    If (IsMaj And MajTog.Checked) Or (Not IsMaj And MinTog.Checked) Then
                        For Each ConPts As List(Of Teigha.Geometry.Point3d) In Surfaces.Contours(SurNam, CotVal)
                            Dim NewPly As New Teigha.DatabaseServices.Polyline
                            NewPly.SetDatabaseDefaults()
                            ' IIf returns Object, which is narrowed back to an ObjectId here.
                            NewPly.LayerId = IIf(IsMaj, MajOid, MinOid)
                            ' The vertices are stored in 2D, so the contour's height comes only
                            ' from Elevation.
                            NewPly.Elevation = CotVal
                            ' Plinegen keeps the linetype pattern running across vertices instead
                            ' of restarting it at each one.
                            NewPly.Plinegen = True
                            For Each ConPnt As Teigha.Geometry.Point3d In ConPts
                                ' Inserting at NumberOfVertices appends, which keeps the contour's
                                ' point order.
                                NewPly.AddVertexAt(NewPly.NumberOfVertices, SupExtPoint3d.To2D(ConPnt), 0, 0, 0)
                            Next
                            BlkTblRec.AppendEntity(NewPly)
                            tr.AddNewlyCreatedDBObject(NewPly, True)
                        Next
                    End If
                Next
            End If

            ' Without Commit, disposing the transaction discards every entity added above.
            tr.Commit()
        End Using
        ' This is reached only after a commit; the no-surface path returns earlier and leaves the
        ' dialog open.
        Me.Close()
    End Sub
    ''' <summary>
    ''' The layer an extracted object goes on: the one typed, or the default; emptied first when its
    ''' Empty box is ticked.
    ''' </summary>
    Private Function ObjectLayer(LayBox As TextBox, EmpBox As CheckBox, DefNam As String) As Teigha.DatabaseServices.ObjectId
        ' Text that IsValid rejects falls back to the default name built from the surface name and
        ' a suffix.
        Dim LayNam As String = If(DotNetSupp.GenStrings.IsValid(LayBox.Text), LayBox.Text, DefNam)
        If EmpBox.Checked Then SupExtDatabase.LayerEmpty(SupExtDatabase.ActDbs, LayNam)
        ' This is called after the optional emptying, and its ObjectId is what each new entity
        ' gets as its LayerId.
        Return SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayNam, -1)
    End Function
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The stored width is read back by MainForm_Load as the next SplitterDistance.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The product prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The current width is the default when nothing has been saved yet.
        Me.SplCon.SplitterDistance = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        ' KeyPreview lets the form's KeyDown see Escape even when a child control has focus.
        Me.KeyPreview = True
        ' The surfaces of the drawing; OK once there is one to pick.
        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Reading the surface name dictionary needs an open transaction, and only its keys are
            ' listed.
            SurLst.Items.AddRange(SupExtDictionary.KeyArray(Surfaces.GetNameDict))
            Trans.Commit()
        End Using
        Accept.Enabled = SurLst.Items.Count > 0
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Accept_Click extracts only SelectedItem, the first selected surface, whatever count is shown
    ''' here.
    ''' </summary>
    Private Sub SurLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurLst.SelectedIndexChanged
        ' The label shows the current number of selected items.
        SurSta.Text = "(" & SurLst.SelectedItems.Count & ") Surfaces Selected"
    End Sub

#End Region

End Class
