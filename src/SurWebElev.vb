' Fetches terrain elevations from a web elevation service for an area of the drawing and writes
' them out as point objects, a point-cloud file, a mesh, or a saved grid or TIN surface. The user
' either picks a rectangle that PikGrd_Click fills with an orthogonal grid of points (WrkPts) or
' picks a tile window (TilExt). Accept_Click then validates the input, converts to lat/lon,
' queries ComWebElev, converts the results back and creates the output inside one transaction.
' Form settings are read from the registry under ObjKey on load and written back on closing.
' MrkExi records that grid markers were drawn, so later picks, Cancel and Accept redraw to clear
' them.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports IntelliCAD.EditorInput

Imports DotNetSupp

Imports IcApp = IntelliCAD.ApplicationServices.Core.Application

Public Class SurWebElev

    ' Private Members

    Private DwgCod As String = ""
    ''' <summary>
    ''' True only while the grid method is active with server index 1, so Accept_Click demands an
    ''' API key in that case alone.
    ''' </summary>
    Private KeyReq As Boolean = False
    ''' <summary>
    ''' Set once grid markers have been drawn and never reset afterwards, so every later pick,
    ''' cancel or accept issues a clearing redraw.
    ''' </summary>
    Private MrkExi As Boolean = False
    ''' <summary>
    ''' Empty until a tile window is picked; Accept_Click rejects the tile method while this fails
    ''' SupExtExtents3d.IsValid.
    ''' </summary>
    Private TilExt As Extents3d = New Extents3d()
    ''' <summary>
    ''' Grid points in drawing coordinates with Z = 0, replaced as a whole by each completed grid
    ''' pick.
    ''' </summary>
    Private WrkPts As New List(Of Point3d)
    ''' <summary>
    ''' Names both the registry subkey for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "SurWebElv"

    ' Events

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        ' The checks run in sequence and each failure overwrites stMsg, so only the last failing
        ' one is reported; with no key and no grid points the user sees only "No Grid Points
        ' Designated".
        Dim stMsg As String = ""
        If KeyReq And GenStrings.IsValid(GrdApi.Text) = False Then stMsg = "Selected Server Requires Api Key"
        If GrdMth.Checked AndAlso WrkPts.Count = 0 Then stMsg = "No Grid Points Designated"
        If TilMth.Checked AndAlso SupExtExtents3d.IsValid(TilExt) = False Then stMsg = "No Tile Window Designated"
        If stMsg = "" Then

            Dim points As New List(Of Point3d)

            ' The server combo index is cast straight to the WebProvider enum, so the combo items
            ' must stay in enum order.
            Dim oWE As New ComWebElev(CType(GrdSrv.SelectedIndex, ComWebElev.WebProvider))

            If GenStrings.IsValid(GrdApi.Text) Then oWE.ApiKey = GrdApi.Text

            ' A mesh index is requested only for tile input with mesh output, because that branch
            ' builds its faces from oWE.MeshData.
            If TilMth.Checked AndAlso OutMes.Checked Then oWE.Index = True

            ' All drawing entities are added in this one transaction; the file and surface outputs
            ' also run inside it but add no entities.
            Using tr As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim oBT As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                If TilMth.Checked = True Then

                    Dim GstTm As Date = Now()
                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... ", False)
                    GenSystem.DoEvents()

                    ' The window is converted from the drawing system to LL84 before the tile
                    ' request, and the returned points are converted back with FromLatLon.
                    Dim llXnt As Extents3d = TransformExtents(DwgCodeGet, "LL84", TilExt)
                    points = FromLatLon(oWE.TilePoints(llXnt, GenStrings.ToInteger(TilZom.Text)), 2)
                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... " & Now.Subtract(GstTm).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()

                ElseIf GrdMth.Checked = True Then

                    Dim GstTm As Date = Now()
                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... ", False)
                    GenSystem.DoEvents()
                    ' Locations keep the order of WrkPts, so each returned elevation is placed
                    ' into the Z of the location at the same position.
                    Dim locations As List(Of Point3d) = ToLatLon(WrkPts, False)
                    Dim elevs As List(Of Double) = oWE.ElevAtPoints(locations)
                    ' Elevations are paired with locations by position. If the counts differ, a
                    ' message is shown, nothing is written and the form stays open.
                    If elevs.Count = locations.Count Then
                        Dim GeoPts As New List(Of Point3d)
                        For i As Integer = 0 To locations.Count - 1
                            GeoPts.Add(New Point3d(locations(i).X, locations(i).Y, elevs(i)))
                        Next
                        points = FromLatLon(GeoPts, 2)
                    Else
                        EchoString(ActEdt, "", True)
                        MsgBox("Web Service Returned Fewer Elevations Than Requested", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                    EchoString(ActEdt, "DS> Obtaining Web Elevations ... " & Now.Subtract(GstTm).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()

                End If

                ' With no points, nothing is created and markers are not cleared, but the
                ' transaction still commits and the form closes.
                If points.Count > 0 Then

                    ' Only the first checked output in the order points, file, mesh, surface is
                    ' produced.
                    If OutPts.Checked = True Then

                        Dim StTme As Date = Now()
                        ' The layer named in PntLay is obtained through LayerAdd and assigned to
                        ' every created point.
                        Dim lydId As ObjectId = LayerAdd(ActDbs, PntLay.Text, -1)
                        EchoString(ActEdt, "DS> Creating Point Objects ... ", False)
                        GenSystem.DoEvents()
                        For Each oPt As Point3d In points
                            ' Each DBPoint is appended and registered with the transaction before
                            ' the Using block disposes its managed wrapper.
                            Using oDot As New DBPoint(oPt)
                                oDot.LayerId = lydId
                                oBT.AppendEntity(oDot)
                                tr.AddNewlyCreatedDBObject(oDot, True)
                            End Using
                        Next
                        EchoString(ActEdt, "DS> Creating Point Objects ... " & Now.Subtract(StTme).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()

                    ElseIf OutFil.Checked = True Then

                        ' All points go into one CloudFile, which is exported to the path shown in
                        ' ExtFil.
                        Using oCpf As New CloudFile
                            oCpf.AddList(points)
                            oCpf.Export(ExtFil.Text)
                        End Using

                    ElseIf OutMes.Checked = True Then

                        Dim StTme As Date = Now()
                        Dim lydId As ObjectId = LayerAdd(ActDbs, MesLay.Text, -1)
                        EchoString(ActEdt, "DS> Creating Mesh ... ", False)
                        GenSystem.DoEvents()
                        Dim oSdm As New SubDMesh()
                        oSdm.SetDatabaseDefaults()
                        oSdm.LayerId = lydId
                        ' Grid points form regular rows, so ApplyOrtho builds the faces; tile
                        ' points take their face list from the service's MeshData.
                        If GrdMth.Checked Then

                            ApplyOrtho(oSdm, points)

                        ElseIf TilMth.Checked Then

                            Dim iClt As New Int32Collection(oWE.MeshData.ToArray)
                            ' The face index is used only when it holds more than five entries;
                            ' otherwise a message is shown.
                            If iClt.Count > 5 Then
                                oSdm.SetSubDMesh(SupExtPntCollection.ToCollection(points), iClt, 0)
                            Else
                                MsgBox("Error Building Mesh Index", MsgBoxStyle.Exclamation)
                            End If

                        End If

                        oBT.AppendEntity(oSdm)
                        tr.AddNewlyCreatedDBObject(oSdm, True)
                        EchoString(ActEdt, "DS> Creating Mesh ... " & Now.Subtract(StTme).TotalSeconds.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()

                    ElseIf OutSur.Checked = True Then

                        If GrdMth.Checked Then
                            ' The grid is sized to the extents of the returned points at the
                            ' GrdInt spacing, then each point writes its elevation into the grid.
                            Dim xtn As Extents3d = SupExtPoint3d.Extents(points)
                            Dim grd As New GridSurface(SurNam.Text, xtn, System.Convert.ToDouble(GrdInt.Value))
                            grd.Description = "Generated by AlreMex Web Elevations"

                            For Each pnt As Point3d In points
                                grd.SetValue(pnt)
                            Next

                            grd.PrjCod = DwgCod
                            grd.IsValid = True

                            grd.SaveGrid(SurNam.Text)
                            grd = Nothing
                        ElseIf TilMth.Checked Then
                            ' Tile points are triangulated into a TIN, saved under the name in
                            ' SurNam, then drawn.
                            Dim tin As New TinSurface()
                            tin.SetPoints(points)
                            tin.Build(True)
                            tin.SaveTin(SurNam.Text)
                            tin.DoDrawables()
                        End If
                    End If

                    ' A redraw clears the temporary grid markers once output is complete.
                    If MrkExi Then SupExtEditor.Redraw(ActEdt, Nothing, 1) 'Clear Grid Markers

                End If

                tr.Commit()
            End Using
            ' The form closes only on this path; a validation failure leaves it open for
            ' correction.
            oWE = Nothing
            Me.Close()
        Else
            MsgBox(stMsg, MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click

        ' Markers are temporary graphics, so a redraw removes them before the form goes away.
        If MrkExi = True Then SupExtEditor.Redraw(ActEdt, Nothing, 1) 'Clear Grid Markers
        Me.Close()

    End Sub

    Private Sub ExtSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtSel.Click
        Using oDlg As New SaveFileDialog
            oDlg.Filter = GenSystem.ExtFilters(CldExportFilters)
            oDlg.Title = "Specify Output File"
            ' FilterIndex is 1-based, so the third filter in the export list is preselected.
            oDlg.FilterIndex = 3
            If oDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ExtFil.Text = oDlg.FileName
            End If
        End Using
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Each value written here is read back in MainForm_Load under the same name.
        RegPutValue("MapWorks", ObjKey, "GrdSrv", GrdSrv.SelectedIndex)
        RegPutValue("MapWorks", ObjKey, "GrdApi", GrdApi.Text)

        RegPutValue("MapWorks", ObjKey, "GrdMth", GrdMth.Checked)
        RegPutValue("MapWorks", ObjKey, "TilMth", TilMth.Checked)
        RegPutValue("MapWorks", ObjKey, "GrdInt", GrdInt.Value)
        RegPutValue("MapWorks", ObjKey, "TilZom", TilZom.Text)

        RegPutValue("MapWorks", ObjKey, "OutFil", OutFil.Checked)
        RegPutValue("MapWorks", ObjKey, "OutMes", OutMes.Checked)
        RegPutValue("MapWorks", ObjKey, "OutPts", OutPts.Checked)
        RegPutValue("MapWorks", ObjKey, "OutSur", OutSur.Checked)

        RegPutValue("MapWorks", ObjKey, "MesLay", MesLay.Text)
        RegPutValue("MapWorks", ObjKey, "PntLay", PntLay.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The form follows the editor's dark theme when one is active.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        ' Stored values take priority; on a first run the defaults are server 0, tile method,
        ' interval 30, zoom 14, point output and layers MESH and POINTS.
        GrdSrv.SelectedIndex = CType(RegGetValue("MapWorks", ObjKey, "GrdSrv", 0), Integer)
        GrdApi.Text = CType(RegGetValue("MapWorks", ObjKey, "GrdApi", ""), String)

        GrdMth.Checked = CType(RegGetValue("MapWorks", ObjKey, "GrdMth", False), Boolean)
        TilMth.Checked = CType(RegGetValue("MapWorks", ObjKey, "TilMth", True), Boolean)
        GrdInt.Value = CType(RegGetValue("MapWorks", ObjKey, "GrdInt", 30.0), Decimal)
        TilZom.Text = CType(RegGetValue("MapWorks", ObjKey, "TilZom", "14"), String)

        OutSur.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutSur", False), Boolean)
        OutMes.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutMes", False), Boolean)
        OutPts.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutPts", True), Boolean)
        OutFil.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutFil", False), Boolean)

        MesLay.Text = CType(RegGetValue("MapWorks", ObjKey, "MesLay", "MESH"), String)
        PntLay.Text = CType(RegGetValue("MapWorks", ObjKey, "PntLay", "POINTS"), String)

        ' Must run after all values are loaded. It sets the ApiKey enabled state from the method
        ' and server selection, and for the tile method it clears KeyReq.
        MethodChanged(Nothing, Nothing)

        ' A fresh surface name is generated from DateTimeKey every time the form loads instead of
        ' being restored.
        SurNam.Text = DateTimeKey(Nothing)

    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Pending UI events are processed first so the form is fully painted before any message
        ' box appears.
        System.Windows.Forms.Application.DoEvents()

        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction

            DwgCod = DwgCodeGet()

            ' Both methods convert coordinates to and from lat/lon, so without a drawing system
            ' Accept is disabled.
            If GenStrings.IsValid(DwgCod) Then
                Dim oPdr As PrjDatRec = SystemDetails(DwgCod)
                Me.Text &= " - " & DisplayDescription(oPdr)
            Else
                MsgBox("Current Drawing System Not Assigned!", MsgBoxStyle.Exclamation, Me.Text)
                Accept.Enabled = False
            End If

            tr.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Each output's own inputs are enabled only while that output is selected.
    ''' </summary>
    Private Sub OutMth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OutPts.CheckedChanged, _
            OutFil.CheckedChanged, OutSur.CheckedChanged

        ExtFil.Enabled = OutFil.Checked
        ExtSel.Enabled = OutFil.Checked

        MesLay.Enabled = OutMes.Checked

        PntLay.Enabled = OutPts.Checked

        SurNam.Enabled = OutSur.Checked

    End Sub

    Private Sub PikGrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GrdPik.Click

        ' The form is hidden so the user can pick in the drawing, and it is shown again at the
        ' end.
        SupExtEditor.FormHide(ActEdt, Me, False)

        ' The grid step comes from the interval control's text and sets both the snap unit and the
        ' spacing of the generated points.
        Dim dblStp As Double = GenStrings.ToDouble(GrdInt.Text)

        ' Object snap is switched off and snap turned on with a unit equal to the grid step, so
        ' picked corners land on the step. The previous values are restored afterwards whatever
        ' the prompts return.
        Dim osmOde As Short = CType(IcApp.GetSystemVariable("OSMODE"), Short)
        Dim smpVal As Short = CType(IcApp.GetSystemVariable("SNAPMODE"), Short)
        Dim snu2d As Object = IcApp.GetSystemVariable("SNAPUNIT")
        IcApp.SetSystemVariable("OSMODE", CType(0, Short))
        IcApp.SetSystemVariable("SNAPMODE", CType(1, Short))
        IcApp.SetSystemVariable("SNAPUNIT", New Point2d(dblStp, dblStp))
        If smpVal = 0 Then EchoString(ActEdt, "DS> SnapMode Temporarily Turned On ...", True)

        If MrkExi = True Then
            SupExtEditor.Redraw(ActEdt, Nothing, 1)
            GenSystem.DoEvents()
        End If

        Dim ptOps As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim ptRes As PromptPointResult = ActEdt.GetPoint(ptOps)
        If ptRes.Status = PromptStatus.OK Then
            Dim prOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", ptRes.Value)
            Dim poRes As PromptPointResult = ActEdt.GetCorner(prOpt)
            If poRes.Status = PromptStatus.OK Then
                Dim iXnt As New Extents3d
                iXnt.AddPoint(ptRes.Value)
                iXnt.AddPoint(poRes.Value)

                ' Earlier grid points are discarded only after both corners are picked; a
                ' cancelled pick keeps the old grid.
                WrkPts.Clear()
                With iXnt
                    Dim Xmin As Double = .MinPoint.X
                    Dim Ymin As Double = .MinPoint.Y
                    Dim Xmax As Double = .MaxPoint.X
                    Dim Ymax As Double = .MaxPoint.Y
                    ' Rows run by Y, then X within each row. Corners (0,0) and (95,60) with step
                    ' 30 give X values 0, 30, 60 and 90 and Y values 0, 30 and 60, so 12 points; a
                    ' maximum that is not reached exactly is left out.
                    For Yvl As Double = Ymin To Ymax Step dblStp
                        For Xvl As Double = Xmin To Xmax Step dblStp
                            Dim oPnt As New Point3d(Xvl, Yvl, 0.0)
                            WrkPts.Add(oPnt)
                            GrMarker(oPnt, 1)
                        Next
                    Next
                End With
                MrkExi = True
            End If
        End If

        IcApp.SetSystemVariable("SNAPUNIT", snu2d)
        IcApp.SetSystemVariable("SNAPMODE", smpVal)
        IcApp.SetSystemVariable("OSMODE", osmOde)

        ' The count is echoed even after a cancelled pick, in which case it shows the previous
        ' grid.
        EchoString(ActEdt, "DS> Total of (" & WrkPts.Count.ToString & ") Ortho Grid Points", True)
        SupExtEditor.FormShow(ActEdt, Me, False)
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TilPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TilPik.Click

        SupExtEditor.FormHide(ActEdt, Me, False)

        If MrkExi = True Then
            SupExtEditor.Redraw(ActEdt, Nothing, 1)
            GenSystem.DoEvents()
        End If

        Dim ptOps As New PromptPointOptions(vbCrLf & "DS> First Corner:")
        Dim ptRes As PromptPointResult = ActEdt.GetPoint(ptOps)
        If ptRes.Status = PromptStatus.OK Then
            Dim prOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", ptRes.Value)
            Dim poRes As PromptPointResult = ActEdt.GetCorner(prOpt)
            If poRes.Status = PromptStatus.OK Then
                ' The window is replaced only when both corners are picked; any grid markers were
                ' already cleared above.
                TilExt = New Extents3d()
                TilExt.AddPoint(ptRes.Value)
                TilExt.AddPoint(poRes.Value)
            End If
        End If

        SupExtEditor.FormShow(ActEdt, Me, False)

    End Sub

    Private Sub WebSrv_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GrdSrv.SelectedIndexChanged
        ' Server 1 requires an API key, server 2 accepts an optional key, and servers 0 and 3 take
        ' none; any other index leaves KeyReq and GrdApi unchanged.
        If GrdSrv.SelectedIndex = 0 Then
            KeyReq = False
            GrdApi.Enabled = False
        ElseIf GrdSrv.SelectedIndex = 1 Then
            KeyReq = True
            GrdApi.Enabled = True
        ElseIf GrdSrv.SelectedIndex = 2 Then
            KeyReq = False
            GrdApi.Enabled = True
        ElseIf GrdSrv.SelectedIndex = 3 Then
            KeyReq = False
            GrdApi.Enabled = False
        End If
    End Sub

    ' Methods

    Private Sub MethodChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GrdMth.CheckedChanged, _
            TilMth.CheckedChanged

        ' Each method's controls are enabled only while that method is checked.
        GrdLbs.Enabled = GrdMth.Checked
        GrdSrv.Enabled = GrdMth.Checked
        GrdLba.Enabled = GrdMth.Checked
        GrdApi.Enabled = GrdMth.Checked
        GrdLbi.Enabled = GrdMth.Checked
        GrdLbr.Enabled = GrdMth.Checked
        GrdInt.Enabled = GrdMth.Checked
        GrdPik.Enabled = GrdMth.Checked

        TilLbz.Enabled = TilMth.Checked
        TilZom.Enabled = TilMth.Checked
        TilLbr.Enabled = TilMth.Checked
        TilPik.Enabled = TilMth.Checked

        ' The tile method never needs a key. For the grid method the server rules are reapplied,
        ' because the line above enabled the key box regardless of server.
        If TilMth.Checked Then
            KeyReq = False
            GrdApi.Enabled = False
        ElseIf GrdMth.Checked Then
            WebSrv_SelectedIndexChanged(Nothing, Nothing)
        End If

    End Sub

End Class
