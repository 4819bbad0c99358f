' Lets the user divide four-sided polylines into a grid of rows and columns, drawn either as
' interior division lines or as one closed polyline per cell. The sides come either from a prior
' selection or from interior points, where each pick runs BOUNDARY, trims and subdivides the new
' polyline, then erases it. BndProcess does the geometry for both paths and returns True when it
' skipped an object. Row and column counts and option states are read from the registry on load
' and written back only when the dialog closes with an OK result.
Imports DotNetSupp

Public Class FigSubdivide 

    ''' <summary>
    ''' Replaced wholesale by each SelObj_Click and read only by the selection path of Accept_Click;
    ''' if nothing was selected the loop processes nothing.
    ''' </summary>
    Dim OidLst As New List(Of Teigha.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Serves both as the registry subkey for saved settings and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "FigSubDiv"

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim ErrFnd As Boolean = False

        ' Selection mode walks the stored ids; pick mode prompts repeatedly until the point prompt
        ' returns anything other than OK, such as Enter or Esc.
        If BndPln.Checked = True Then
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", OidLst.Count)
            For Each ObjOid As Teigha.DatabaseServices.ObjectId In OidLst
                ' A True result from any object is kept so a single message can be shown after all
                ' objects are handled.
                If BndProcess(ObjOid) = True Then ErrFnd = True
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next ObjOid
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

        Else
            ' CMDECHO is zeroed so the scripted BOUNDARY runs quietly, and the user's value is
            ' restored after the pick loop ends.
            Dim CmdEcho As Integer = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CMDECHO"))
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)

            ' The form is hidden so the user can pick points in the drawing.
            Me.Hide()
            Dim CurPntFlg As Boolean = True : Dim BndPnt As New Teigha.Geometry.Point3d

            Do While CurPntFlg = True

                Dim RstOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Interior Point:")
                Dim RstSts As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(RstOpt)

                If RstSts.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    BndPnt = RstSts.Value

                    '*** Begin Enhanced Data Gathering *********************************************
                    'http://www.theswamp.org/index.php?topic=20807.0

                    Dim LstObjOid As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)
                    ' BOUNDARY takes a 2D point, so Z is dropped.
                    Dim BndPt2d As New Teigha.Geometry.Point2d(BndPnt.X, BndPnt.Y)

                    Using objResTyp As New Teigha.DatabaseServices.ResultBuffer

                        ' The typed-value codes mark a string and a 2D point in the command's
                        ' argument list.
                        objResTyp.Add(New Teigha.DatabaseServices.TypedValue(5005, "_-BOUNDARY"))
                        objResTyp.Add(New Teigha.DatabaseServices.TypedValue(5002, BndPt2d))
                        objResTyp.Add(New Teigha.DatabaseServices.TypedValue(5005, ""))

                        SupExtEditor.RunCommand(objResTyp)
                    End Using

                    ' The last object id is read before and after the command; only a newer id
                    ' means BOUNDARY created an entity.
                    Dim CrvOid As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)

                    If CrvOid > LstObjOid Then
                        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' Opened for write because RemoveInline edits the vertices in place
                            ' before BndProcess, which opens its own transaction, reads them.
                            Dim CrvEnt As Teigha.DatabaseServices.Entity = CrvOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                            If TypeOf CrvEnt Is Teigha.DatabaseServices.Polyline Then
                                ' BndProcess rejects any polyline whose vertex count is not four,
                                ' so the boundary is trimmed first.
                                SupExtPolyline.RemoveInline(CType(CrvEnt, Teigha.DatabaseServices.Polyline))
                                If BndProcess(CrvOid) = True Then ErrFnd = True
                            End If
                            Trans.Commit()
                        End Using

                        ' The temporary boundary is erased whether or not it was a Polyline,
                        ' leaving only the generated grid.
                        SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, CrvOid)
                    End If
                    '*** End Enhanced Data Gathering ***********************************************

                Else
                    CurPntFlg = False
                End If

            Loop
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", CmdEcho)
        End If

        If ErrFnd = True Then
            MsgBox("One or more polygons contained more or less" & vbCrLf &
                   "than four points and were not processed.")
        End If

        Me.Close()
    End Sub

    Private Sub BndOptChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BndPln.CheckedChanged, BndPik.CheckedChanged
        SelObj.Enabled = BndPln.Checked
        SelInf.Enabled = BndPln.Checked
    End Sub

    ''' <summary>
    ''' Returns True when the object is not a Polyline with exactly four vertices, in which case
    ''' nothing is drawn; other entity types from the selection filter end up here too.
    ''' </summary>
    Private Function BndProcess(ByVal ObjOid As Teigha.DatabaseServices.ObjectId) As Boolean

        Dim ErrFnd As Boolean = True

        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim ObjSpc As Teigha.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)

            Dim ObjCrv As Teigha.DatabaseServices.Polyline
            ObjCrv = TryCast(ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Polyline)

            ' Corner names: 00 and 10 form the lower edge, 01 and 11 the upper edge, 00 to 01 the
            ' left edge and 10 to 11 the right edge.
            If ObjCrv IsNot Nothing AndAlso ObjCrv.NumberOfVertices = 4 Then
                ErrFnd = False

                Dim BndPnt00 As Teigha.Geometry.Point3d
                Dim BndPnt01 As Teigha.Geometry.Point3d
                Dim BndPnt11 As Teigha.Geometry.Point3d
                Dim BndPnt10 As Teigha.Geometry.Point3d

                ' With NorOri set, corners come from the vertex closest to each corner of the
                ' vertex extents, so the grid orientation does not depend on vertex order;
                ' otherwise vertices 0 to 3 are taken in order.
                If NorOri.Checked = True Then
                    Dim BndPntNeu As New Teigha.Geometry.Point3d
                    Dim BndPntNwu As New Teigha.Geometry.Point3d

                    Dim BndPnt2d As New List(Of Teigha.Geometry.Point3d)(SupExtCurve.Points(ObjCrv))

                    ' PntExtents fills the two extent points from the vertex list; the four corner
                    ' targets mix their X and Y values.
                    SupExtMath.PntExtents(BndPnt2d, BndPntNwu, BndPntNeu)

                    BndPnt00 = SupExtPoint3d.ClosestTo(BndPnt2d, New Teigha.Geometry.Point3d(BndPntNwu.X, BndPntNwu.Y, 0), 0)
                    BndPnt01 = SupExtPoint3d.ClosestTo(BndPnt2d, New Teigha.Geometry.Point3d(BndPntNwu.X, BndPntNeu.Y, 0), 0)
                    BndPnt11 = SupExtPoint3d.ClosestTo(BndPnt2d, New Teigha.Geometry.Point3d(BndPntNeu.X, BndPntNeu.Y, 0), 0)
                    BndPnt10 = SupExtPoint3d.ClosestTo(BndPnt2d, New Teigha.Geometry.Point3d(BndPntNeu.X, BndPntNwu.Y, 0), 0)
                Else
                    BndPnt00 = ObjCrv.GetPoint3dAt(0)
                    BndPnt01 = ObjCrv.GetPoint3dAt(1)
                    BndPnt11 = ObjCrv.GetPoint3dAt(2)
                    BndPnt10 = ObjCrv.GetPoint3dAt(3)
                End If

                ' The texts must convert to Int16, or CShort throws.
                Dim NumCol As Int16 = CShort(Me.NumCol.Text)
                Dim NumRow As Int16 = CShort(Me.NumRow.Text)
                ' Opposite edges are divided separately, so non-parallel sides still get evenly
                ' spaced matching points; e.g. a lower edge of 100 with NumCol 4 gives BegLwr 25.
                Dim BegUpr As Double = SupExtMath.Distance(BndPnt01, BndPnt11, False) / NumCol
                Dim BegLwr As Double = SupExtMath.Distance(BndPnt00, BndPnt10, False) / NumCol
                Dim EndLft As Double = SupExtMath.Distance(BndPnt00, BndPnt01, False) / NumRow
                Dim EndRgt As Double = SupExtMath.Distance(BndPnt10, BndPnt11, False) / NumRow

                If GenLin.Checked = True Then

                    Dim LnCrv As New Segment
                    ' Only interior lines are drawn: with NumCol 4 and BegLwr 25, column lines
                    ' start 25, 50 and 75 along the lower edge and end at the same fractions along
                    ' the upper edge; a count of 1 draws none.
                    For JdxCol As Integer = 1 To NumCol - 1
                        LnCrv.BegPnt = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt10), BegLwr * JdxCol, Double.MinValue)
                        LnCrv.EndPnt = SupExtMath.PntPolar(BndPnt01, SupExtMath.Azimuth(BndPnt01, BndPnt11), BegUpr * JdxCol, Double.MinValue)
                        SupExtBlockRec.AddLine(ObjSpc, LnCrv.BegPnt, LnCrv.EndPnt)
                    Next JdxCol

                    For JdxRow As Integer = 1 To NumRow - 1
                        LnCrv.BegPnt = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt01), EndLft * JdxRow, Double.MinValue)
                        LnCrv.EndPnt = SupExtMath.PntPolar(BndPnt10, SupExtMath.Azimuth(BndPnt10, BndPnt11), EndRgt * JdxRow, Double.MinValue)
                        SupExtBlockRec.AddLine(ObjSpc, LnCrv.BegPnt, LnCrv.EndPnt)
                    Next JdxRow

                Else
                    ' Each two-element array holds the points on one edge at the start and end of
                    ' the current row or column.
                    Dim ObjCrv00(1) As Teigha.Geometry.Point3d
                    Dim ObjCrv01(1) As Teigha.Geometry.Point3d
                    Dim ObjCrv10(1) As Teigha.Geometry.Point3d
                    Dim ObjCrv11(1) As Teigha.Geometry.Point3d
                    Dim ObjPnt As Teigha.Geometry.Point3d

                    ' Four placeholder points are added so the list can later be assigned by index
                    ' for every cell.
                    Dim ObjLst As New List(Of Teigha.Geometry.Point3d)
                    For JdxPnts As Integer = 0 To 3
                        ObjLst.Add(ObjPnt)
                    Next JdxPnts


                    ' Row and column counts of 4 give 16 cells.
                    For IdxRow As Integer = 0 To NumRow - 1

                        ' Points on the left and right edges at this row's lower and upper
                        ' fractions define the two row lines bounding the cell.
                        ObjCrv00(0) = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt01), EndLft * IdxRow, Double.MinValue)
                        ObjCrv01(0) = SupExtMath.PntPolar(BndPnt10, SupExtMath.Azimuth(BndPnt10, BndPnt11), EndRgt * IdxRow, Double.MinValue)

                        ObjCrv00(1) = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt01), EndLft * (IdxRow + 1), Double.MinValue)
                        ObjCrv01(1) = SupExtMath.PntPolar(BndPnt10, SupExtMath.Azimuth(BndPnt10, BndPnt11), EndRgt * (IdxRow + 1), Double.MinValue)

                        For IdxCol As Integer = 0 To NumCol - 1

                            ' Points on the lower and upper edges at this column's fractions
                            ' define the two column lines bounding the cell.
                            ObjCrv10(0) = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt10), BegLwr * IdxCol, Double.MinValue)
                            ObjCrv11(0) = SupExtMath.PntPolar(BndPnt01, SupExtMath.Azimuth(BndPnt01, BndPnt11), BegUpr * IdxCol, Double.MinValue)

                            ObjCrv10(1) = SupExtMath.PntPolar(BndPnt00, SupExtMath.Azimuth(BndPnt00, BndPnt10), BegLwr * (IdxCol + 1), Double.MinValue)
                            ObjCrv11(1) = SupExtMath.PntPolar(BndPnt01, SupExtMath.Azimuth(BndPnt01, BndPnt11), BegUpr * (IdxCol + 1), Double.MinValue)

                            ' Each cell corner is the intersection of one row line with one column
                            ' line, which keeps cells exact when opposite edges differ in length.
                            SupExtMath.PntIntDirDir(ObjCrv00(0), ObjCrv01(0), ObjCrv10(0), ObjCrv11(0), ObjPnt) 'Get Point Intersection
                            ObjLst(0) = ObjPnt

                            SupExtMath.PntIntDirDir(ObjCrv00(0), ObjCrv01(0), ObjCrv10(1), ObjCrv11(1), ObjPnt) 'Get Point Intersection
                            ObjLst(1) = ObjPnt

                            SupExtMath.PntIntDirDir(ObjCrv00(1), ObjCrv01(1), ObjCrv10(1), ObjCrv11(1), ObjPnt) 'Get Point Intersection
                            ObjLst(2) = ObjPnt

                            SupExtMath.PntIntDirDir(ObjCrv00(1), ObjCrv01(1), ObjCrv10(0), ObjCrv11(0), ObjPnt) 'Get Point Intersection
                            ' The four corners go around the cell in order, so the polyline does
                            ' not cross itself.
                            ObjLst(3) = ObjPnt

                            ' Closed is set so the last corner joins back to the first.
                            SupExtBlockRec.AddLwPolyline(ObjSpc, ObjLst, Nothing).Closed = True
                        Next IdxCol

                    Next IdxRow

                End If

            End If

            ' Committed whether or not anything was added.
            Trans.Commit()
        End Using

        Return ErrFnd
    End Function

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel_Click only closes the form, so settings persist only when the dialog's result is
        ' OK.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NumRow", NumRow.Text)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NumCol", NumCol.Text)

            GenRegistry.RegPutValue("MapWorks", ObjKey, "BndPln", BndPln.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "BndPik", BndPik.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "GenLin", GenLin.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "GenPln", GenPln.Checked)
            GenRegistry.RegPutValue("MapWorks", ObjKey, "NorOri", NorOri.Checked)
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Dark theme styling follows the editor's theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' First-run defaults are a 4 by 4 grid, selection mode, line output and NorOri on.
        NumRow.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NumRow", "4")
        NumCol.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "NumCol", "4")

        BndPln.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndPln", True)
        BndPik.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BndPik", False)

        GenLin.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenLin", True)
        GenPln.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GenPln", False)

        NorOri.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "NorOri", True)

    End Sub

    Private Sub SelObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelObj.Click

        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        Dim SetFltLst As New List(Of Teigha.DatabaseServices.TypedValue)
        ' The filter admits several curve types, but only Polylines with four vertices are
        ' processed; the rest count toward the warning.
        SetFltLst.Add(New Teigha.DatabaseServices.TypedValue(0, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

        Dim FltObj As New IntelliCAD.EditorInput.SelectionFilter(SetFltLst.ToArray)
        Dim RstObj As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FltObj)

        If RstObj.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(RstObj.Value.GetObjectIds)
            ' Shows the count so the user can confirm the selection before accepting.
            SelInf.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
End Class
