Imports IntelliCAD.EditorInput
Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Public Class ProPolyline

    ''' <summary>
    ''' 256 is the ByLayer colour index. It stays in use until a path is picked.
    ''' </summary>
    Private ObjCol As Long = 256
    Private ObjOid As ObjectId = ObjectId.Null
    Private ObjLtp As String = "Continuous"
    Private ProPts As New List(Of Point2d)
    ''' <summary>
    ''' ObjKey is both the registry section for the station mode and the help topic key.
    ''' </summary>
    Private ObjKey As String = "ProFrmPln"
    Private AliInf As Alignments.AlignInfo = Nothing

    ''' <summary>
    ''' Accept starts disabled and is enabled only after a successful pick, so ProPts and ObjOid are
    ''' filled when this runs.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        '-----------------------------------------------------------------------------
        'Called by:      Control click event
        'Calls:          SupExt.BlockAudit
        '-----------------------------------------------------------------------------
        'Draws the profile

        'Init database and start transaction
        Using DynTns As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

            'Set database
            SupExtDatabase.BlockAudit(SupExtDatabase.ActDbs())

            'Set data
            Dim ProNamStr As String = ProNam.Text
            ' Grid limits are points with X as station and Y as elevation; Z is unused.
            Dim GrdMinPnt As New Point3d(GenStrings.ToDouble(GrdLft.Text), GenStrings.ToDouble(GrdBot.Text), 0)
            Dim GrdMaxPnt As New Point3d(GenStrings.ToDouble(GrdRgt.Text), GenStrings.ToDouble(GrdTop.Text), 0)

            'Start parameters and draw
            ComDrawing.DrawInit(ProNamStr, GenStrings.ToDouble(VerScl.Text))
            ComDrawing.DrawSetParms(GrdLay.Text, TxtLay.Text, GenStrings.ToDouble(TxtHgt.Text))
            ' The grid interval is passed as a point, with X as the horizontal interval and Y as
            ' the vertical one.
            ComDrawing.DrawGrid(ProNamStr, GrdMinPnt, GrdMaxPnt, New Point3d(GenStrings.ToDouble(HorInt.Text), GenStrings.ToDouble(VerInt.Text), 0))
            ComDrawing.DrawView(ProNamStr, ProPts, ObjCol, ObjOid, ObjLtp)

            'Prevent multiple instance form
            Me.Opacity = 0
            ' The form is hidden and closed before the selection and point prompt run, so
            ' FormClosing saves the settings before the drawing is committed.
            Me.Close()

            'Message pump and flush
            GenSystem.DoEvents()

            'Create a filter list
            Dim FltLst As New List(Of TypedValue)
            FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
            FltLst.Add(New TypedValue(DxfCode.BlockName, ProNamStr))
            Dim SltFlt As New SelectionFilter(FltLst.ToArray())

            'Select items
            Dim SltRes As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().SelectAll(SltFlt)

            'Check result
            If SltRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                'Update entities
                For Each ObjOid As ObjectId In SltRes.Value.GetObjectIds
                    ' Each insert whose block name equals the profile name is opened for write
                    ' inside this transaction and passed to SupExtEntity.Update, so reselecting
                    ' the same path refreshes every existing insert instead of placing a new one.
                    SupExtEntity.Update(ObjOid.GetObject(OpenMode.ForWrite))
                Next

                'Notify
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Existing insert(s) of " & ProNamStr & " detected and updated.", True)

            Else

                'Prompt for insert point
                Dim InsOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
                ' If the pick is cancelled, nothing is inserted, but the block drawn above is
                ' still committed.
                Dim InsRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(InsOpt)

                'Check response
                If InsRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                    'Get symbol table
                    Dim BlkTbl As Teigha.DatabaseServices.BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)

                    'Check block name
                    If BlkTbl.Has(ProNamStr) Then

                        'Get block record
                        Dim BlkRfr As Teigha.DatabaseServices.BlockTableRecord = BlkTbl(ProNamStr).GetObject(OpenMode.ForRead, False)

                        'Get space
                        Dim CurBlk As Teigha.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)

                        'Inster block reference
                        Using NewBlr As New Teigha.DatabaseServices.BlockReference(InsRes.Value, BlkTbl(ProNamStr))

                            'Update and append
                            NewBlr.SetDatabaseDefaults()
                            ' The scale is forced to 1:1 after SetDatabaseDefaults.
                            NewBlr.ScaleFactors = New Teigha.Geometry.Scale3d(1, 1, 1)
                            CurBlk.AppendEntity(NewBlr)
                            ' The new reference must be added to the transaction after it has been
                            ' appended to model space.
                            DynTns.AddNewlyCreatedDBObject(NewBlr, True)

                        End Using

                    End If

                End If

            End If

            'Commits and flush
            DynTns.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' GetInfo runs inside a transaction because it reads the alignment from the database.
    ''' </summary>
    Private Sub AliNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged

        'Init
        Using DynTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'Get info
            AliInf = Alignments.GetInfo(AliLst.Text)

            'Commit
            DynTrn.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, so the settings are saved on cancel as well.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        '-----------------------------------------------------------------------------
        'Called by:      Control click event
        '-----------------------------------------------------------------------------
        'Cancels form

        'Close form
        Close()

    End Sub

    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated
        '-----------------------------------------------------------------------------
        'Called by:      Control validated events
        'Calls:          GenDouble.RoundBy
        '-----------------------------------------------------------------------------
        'Recalculates station and grid values

        'No path selected yet
        If ProPts.Count = 0 Then Exit Sub

        ' Grid left comes from the lowest station and grid right from the highest, whatever the
        ' vertex order. The left edge passes the negated interval and the right edge the
        ' positive one.
        GrdLft.Text = GenDouble.RoundBy(ProPts.Min(Function(P) P.X), -GenStrings.ToDouble(HorInt.Text)).ToString("0.00")
        GrdRgt.Text = GenDouble.RoundBy(ProPts.Max(Function(P) P.X), +GenStrings.ToDouble(HorInt.Text)).ToString("0.00")

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-----------------------------------------------------------------------------
        'Called by:      Control closing event
        'Calls:          GenRegistry.RegPutValue
        '-----------------------------------------------------------------------------
        'Look after the house before going out

        'Save menu
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)
        ' Grid and text settings go under SecGenSet, while the station mode goes under this
        ' dialog's own key.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StaAli", StaAli.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StaPth", StaPth.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------
        'Called by:      Control load event
        'Calls:          Editor.ActEdt
        'Calls:          Editor.DarkTheme
        'Calls:          GenForms.SetDark
        '-----------------------------------------------------------------------------
        'Sets form to theme colors

        'Set colors
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        'Set title
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        'Get menu
        HorInt.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0"), String)
        VerInt.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0"), String)
        VerScl.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0"), String)
        GrdLay.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0"), String)
        TxtLay.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0"), String)
        TxtHgt.Text = CType(GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5"), String)
        StaAli.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaAli", False), Boolean)
        ' StaPth is set last, so if both saved values read True, StaPth ends up checked.
        StaPth.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaPth", True), Boolean)

        'Start transaction
        Using ComTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction

            'Get active
            Dim ModSpc As Teigha.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)

            'Fill layer lists
            Dim DbsLyr As List(Of String) = SupExtDatabase.LayerList(SupExtDatabase.ActDbs(), False)
            ' The saved layer text is set before the items are added, so a layer name missing from
            ' this drawing stays as typed text.
            GrdLay.Items.AddRange(DbsLyr.ToArray)
            TxtLay.Items.AddRange(DbsLyr.ToArray)

            'Fill alignment list
            Dim AliLst As List(Of String) = Alignments.GetList()

            'Set control
            If AliLst.Count > 0 Then

                'Add new
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' Setting the index raises SelectedIndexChanged, which loads AliInf for the first
                ' entry of the sorted list before alignment stationing can use it.
                Me.AliLst.SelectedIndex = 0
                StaAli.Enabled = True

            Else

                'Reset control
                Me.AliLst.Enabled = False
                ' Checking StaPth clears StaAli because both radio buttons share PrmLyo. This
                ' overrides a saved StaAli choice when the drawing has no alignments.
                StaPth.Checked = True
                StaAli.Enabled = False

            End If

            'Commits and flush
            ComTrn.Commit()

        End Using

    End Sub

    Private Sub PlnSel_Click(sender As Object, e As EventArgs) Handles PlnSel.Click
        '-----------------------------------------------------------------------------
        'Called by:      Contro click event
        '-----------------------------------------------------------------------------
        'Selects the profile line

        'Init selection options
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Dim DynOpt As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Profile Path:")
        DynOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' The True argument requires an exact match, so only Polyline3d itself is accepted.
        DynOpt.AddAllowedClass(GetType(Polyline3d), True)

        'Ask for entity
        Dim ProRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(DynOpt)

        'Check result
        If ProRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

            'Starts data transaction
            Using CurDbs As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

                'Clear cache and set string and id
                ProPts.Clear()
                ' The default profile name is the polyline handle as a decimal number (a handle
                ' value of hex 2A gives "42"), so each path gets its own block name unless the
                ' user edits it.
                ProNam.Text = ProRes.ObjectId.Handle.Value.ToString
                Dim CurPln As Polyline3d = ProRes.ObjectId.GetObject(OpenMode.ForRead)

                'Fill reactor cache
                GenFigures.GetData(CurPln)
                ObjCol = SupExtEntity.ColorShown(CurPln)
                ObjLtp = SupExtEntity.LtypeShown(CurPln)

                'Check alignment
                If StaPth.Checked Then

                    'Get stations
                    For Each CurPnt As Point3d In SupExtCurve.Points(CurPln)

                        'Get station
                        Dim NxtLen As Double = CurPln.GetDistAtPoint(CurPnt)

                        'Add point
                        ProPts.Add(New Teigha.Geometry.Point2d(NxtLen, CurPnt.Z))

                    Next

                ElseIf StaAli.Checked Then

                    'Get stations
                    For Each CurPnt As Point3d In SupExtCurve.Points(CurPln)

                        'Get station
                        Dim NxtSta As Double
                        Dim NxtOff As Double
                        ' The Y coordinate is passed before X. Only the station and the vertex Z
                        ' are kept; the offset is discarded.
                        Alignments.StationOffset(AliInf.HorOid, CurPnt.Y, CurPnt.X, NxtSta, NxtOff)

                        'Add point
                        ProPts.Add(New Teigha.Geometry.Point2d(NxtSta, CurPnt.Z))

                    Next

                End If

                'Set max-min
                ElvMin.Text = Format(CurPln.GeometricExtents.MinPoint.Z, "0.00")
                ElvMax.Text = Format(CurPln.GeometricExtents.MaxPoint.Z, "0.00")

                'Recalulate grid
                HorInt_Validated(Nothing, Nothing)
                ' VerInt_Validated reads the ElvMin and ElvMax labels, so it must run after they
                ' are set above.
                VerInt_Validated(Nothing, Nothing)

                'Set id
                ObjOid = CurPln.ObjectId

                'Set control
                Accept.Enabled = True

                'Commits and flush
                CurDbs.Commit()

            End Using

        End If

        'Focus dialog
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        '-----------------------------------------------------------------------------
        'Called by:      Control click event
        'Calls:          Editor.ShowHelp
        '-----------------------------------------------------------------------------
        'Shows the help item

        'Show help
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub VerInt_Validated(sender As Object, e As EventArgs) Handles VerInt.Validated
        '-----------------------------------------------------------------------------
        'Called by:      Control validated events
        'Calls:          GenDouble.RoundBy
        '-----------------------------------------------------------------------------
        'Recalculates station and grid values

        GrdTop.Text = GenDouble.RoundBy(GenStrings.ToDouble(ElvMax.Text), +GenStrings.ToDouble(VerInt.Text)).ToString("0.00")
        ' There is no guard here: before a path is picked both labels read "0.00", so the grid top
        ' and bottom are derived from zero.
        GrdBot.Text = GenDouble.RoundBy(GenStrings.ToDouble(ElvMin.Text), -GenStrings.ToDouble(VerInt.Text)).ToString("0.00")

    End Sub

End Class
