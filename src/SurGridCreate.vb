' Builds elevation grids from drawing entities or a triangulation file, then stores each grid in
' the drawing or in an external file. On the single tab, SrcSel_Click must run before
' Accept_Click: it fills PntLst, OidLst and the MinPnt/MaxPnt extents from a drawing selection, or
' sets the extents from a chosen triangulation file. Accept_Click then sizes a GridSurface to
' those extents, fills it by triangulation or inverse distance, and can apply tagged boundaries
' before saving. On the multi tab, each checked layer is selected in full and gets its own grid
' over its own extents. Form settings are read from the registry on load and written back on
' closing.
Imports IntelliCAD.ApplicationServices.Core.Application
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Public Class SurGridCreate

    '-----------------------------------------------------------------------	
    ' Constants, Variables and Properties
    '-----------------------------------------------------------------------	

    Private GrdOpt As Integer

    Private TinHed As TinSupport.OldHeader
    Private TinEdg() As TinSupport.TinEdge
    Private TinLnk() As TinSupport.TinTriangle
    Private TinPts() As Point3d

    Private GrdHed As TorneTix.GridSupport.GridHeader
    Private GrdDat(,) As Double

    ''' <summary>
    ''' Object IDs whose break lines and boundary tags are read. SrcSel_Click replaces the list, and
    ''' multi mode clears and refills it per layer, so after a multi run it holds only the last
    ''' layer's IDs.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Source points for the grid. In single mode they are de-duplicated and optionally filtered by
    ''' IgnZer; the multi-mode loop adds points without either step.
    ''' </summary>
    Private PntLst As New List(Of Point3d)

    ''' <summary>
    ''' Extents of the last drawing selection or of the chosen triangulation file. They size the
    ''' single-mode grid and the cell count estimate.
    ''' </summary>
    Private MinPnt As Point3d
    Private MaxPnt As Point3d

    ''' <summary>
    ''' Used both as the registry section for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurGrdMak"

    '-----------------------------------------------------------------------	
    ' Accept Click Event
    '-----------------------------------------------------------------------	

    Private Sub Accept_Click(sender As System.Object,
            e As System.EventArgs) Handles Accept.Click

        ' Set by any failed save or any layer with too few points. It decides whether the form
        ' closes or stays open after the message.
        Dim ErrFlg As Boolean = False

        ' Any tab name other than "SngPag" runs the per-layer branch.
        If TabCon.SelectedTab.Name = "SngPag" Then
            Using AcTrs As Transaction = ActDbs().TransactionManager.StartTransaction
                ' Grid spans the extents captured by SrcSel_Click and uses the cell size parsed
                ' from the text box.
                Dim DemGrd As New GridSurface(GenDateTime.DateTimeKey(Nothing),
                        New Extents3d(MinPnt, MaxPnt), GenStrings.ToDouble(CelSiz.Text))

                If SngObj.Checked = True Then
                    If MthTri.Checked Then
                        Dim ObjTin As New TinSurface()

                        ObjTin.SetPoints(PntLst)
                        ObjTin.Build(True)
                        If AppBrk.Checked Then
                            ' Break lines come from the same selected objects whose points built
                            ' the triangulation.
                            ObjTin.ApplyBreakLines(OidLst, "")
                        End If

                        DemGrd.ApplyTriangulation(ObjTin)
                        ' IsValid is set only on this path; the inverse-distance and file paths
                        ' leave it unchanged.
                        DemGrd.IsValid = True
                    ElseIf MthInv.Checked Then
                        Dim Pwr As Double = GenStrings.ToDouble(InvVal.Text)
                        ' Blank radius text leaves Double.MaxValue, so no finite search radius
                        ' limits which points are used.
                        Dim Rad As Double = Double.MaxValue
                        If InvRad.Text.Length > 0 Then
                            Rad = GenStrings.ToDouble(InvRad.Text)
                        End If
                        DemGrd.ApplyInvDist(PntLst, Rad, Pwr)
                    End If

                    If AppBnd.Checked Then
                        ' Boundaries run only when the drawing has the DSMW_BOUNDTAG application
                        ' ID registered; the per-layer branch does not make this check.
                        If HasAppId(ActDbs, "DSMW_BOUNDTAG") Then
                            EchoString(ActEdt, "DS> Applying Boundaries ... ", False)
                            GenSystem.DoEvents()

                            Dim BndLst As List(Of KeyValuePair(Of Integer, List(Of Point3d)))
                            ' Each pair holds a boundary tag and its point list, read from the
                            ' objects in OidLst.
                            BndLst = Surfaces.GetTaggedData(OidLst, "DSMW_BOUNDTAG", "")

                            For Each TagKvp As KeyValuePair(Of Integer, List(Of Point3d)) In BndLst
                                Dim PntTag As Integer = TagKvp.Key
                                Dim PntVal As List(Of Point3d) = TagKvp.Value

                                For I As Integer = 0 To PntVal.Count - 2
                                    DemGrd.ApplyBoundary(PntVal, PntTag)
                                Next
                            Next

                            EchoString(ActEdt, "DS> Applying Boundaries, Done.", True)
                            GenSystem.DoEvents()
                        End If
                    End If

                ElseIf SngTin.Checked Then
                    Dim ObjTin As New TinSurface()
                    ' The file is loaded again here; SrcSel_Click only read its extents when it
                    ' was chosen.
                    ObjTin.LoadFile(SrcInf.Text)
                    DemGrd.ApplyTriangulation(ObjTin)
                End If

                ' An invalid description leaves the grid's own description in place.
                If GenStrings.IsValid(GrdDes.Text) Then DemGrd.Description = GrdDes.Text
                Dim SavFlg As Boolean = False
                ' External storage uses the path and format option from ExtSel_Click; otherwise
                ' the grid is stored in the drawing under the name typed in SngNam.
                If SngExt.Checked Then
                    SavFlg = DemGrd.SaveFile(ExtFil.Text, GrdOpt)
                Else
                    SavFlg = DemGrd.SaveGrid(SngNam.Text)
                End If

                If SavFlg = False Then ErrFlg = True
                DemGrd = Nothing

                ' The transaction commits even when the save failed; failure is reported only
                ' through ErrFlg.
                AcTrs.Commit()
            End Using
        Else
            Using AcTrs As Transaction = ActDbs().TransactionManager.StartTransaction
                ' All checked layers run inside one transaction, and a failure on one layer does
                ' not stop the rest.
                For Each LayNam As String In LayLst.CheckedItems
                    EchoString(ActEdt, "DS> Processing [" & LayNam & "] ... ", True)

                    ' Clearing keeps each layer's grid, break lines and boundaries limited to that
                    ' layer's entities.
                    OidLst.Clear()
                    PntLst.Clear()

                    Dim LayTyp As List(Of TypedValue) = New List(Of TypedValue)
                    LayTyp.Add(New TypedValue(DxfCode.LayerName, LayNam))
                    Dim LayFlt As SelectionFilter = New SelectionFilter(LayTyp.ToArray)
                    ' SelectAll takes every entity on the layer without prompting. Its Value is
                    ' Nothing when nothing matches, which leaves the lists empty.
                    Dim LayRes As PromptSelectionResult = ActEdt.SelectAll(LayFlt)

                    If LayRes.Value IsNot Nothing Then
                        For Each SelOid As ObjectId In LayRes.Value.GetObjectIds
                            Dim EntPts As List(Of Point3d) = SupExtEntity.Points(SelOid.GetObject(OpenMode.ForRead), -1)
                            PntLst.AddRange(EntPts.ToArray)
                            OidLst.Add(SelOid)
                        Next
                    End If

                    ' Fewer than three points counts as an error for this layer, and no grid is
                    ' built for it.
                    If PntLst.Count > 2 Then
                        ' Extents come from this layer's points, not from MinPnt/MaxPnt, so each
                        ' layer's grid fits its own data.
                        Dim SurExt As Extents3d = SupExtPoint3d.Extents(PntLst)

                        Dim DemGrd As New GridSurface(GenDateTime.DateTimeKey(Nothing),
                            SurExt, GenStrings.ToDouble(CelSiz.Text))

                        If MthTri.Checked Then
                            Dim ObjTin As New TinSurface()
                            ObjTin.SetPoints(PntLst)
                            ObjTin.Build(True)
                            If AppBrk.Checked Then
                                ObjTin.ApplyBreakLines(OidLst, "")
                            End If
                            DemGrd.ApplyTriangulation(ObjTin)
                        Else
                            Dim Pwr As Double = InvVal.Text
                            Dim Rad As Double = Double.MaxValue
                            If InvRad.Text.Length > 0 Then
                                Rad = GenStrings.ToDouble(InvRad.Text)
                            End If

                            ' A new list is built from PntLst, so changes ApplyInvDist makes to
                            ' its argument do not reach PntLst.
                            DemGrd.ApplyInvDist(New List(Of Point3d)(PntLst), Rad, Pwr)
                        End If

                        If AppBnd.Checked Then
                            EchoString(ActEdt, "DS> Applying Boundaries ... ", False)
                            GenSystem.DoEvents()

                            Dim BndLst As List(Of KeyValuePair(Of Integer, List(Of Point3d)))
                            BndLst = Surfaces.GetTaggedData(OidLst, "DSMW_BOUNDTAG", "")

                            For Each TagKvp As KeyValuePair(Of Integer, List(Of Point3d)) In BndLst
                                Dim PntTag As Integer = TagKvp.Key
                                Dim PntVal As List(Of Point3d) = TagKvp.Value

                                For I As Integer = 0 To PntVal.Count - 2
                                    DemGrd.ApplyBoundary(PntVal, PntTag)
                                Next
                            Next

                            EchoString(ActEdt, "DS> Applying Boundaries, Done.", True)
                            GenSystem.DoEvents()
                        End If

                        ' Layer name is prefixed in brackets, e.g. layer Ground with description
                        ' "Survey" gives "[Ground] Survey".
                        DemGrd.Description = "[" & LayNam & "] " & GrdDes.Text

                        Dim SavFlg As Boolean = False
                        If MulExt.Checked Then
                            ' File name is the layer name in the chosen folder, e.g. folder Data
                            ' and layer Ground gives Data\Ground.msg.
                            SavFlg = DemGrd.SaveFile(MulFol.Text & "\" & LayNam & ".msg", 0)
                        Else
                            ' The [LayNam] placeholder in the name template is replaced per layer,
                            ' e.g. "DEM_[LayNam]" becomes "DEM_Ground".
                            SavFlg = DemGrd.SaveGrid(MulNam.Text.Replace("[LayNam]", LayNam))
                        End If

                        If SavFlg = False Then ErrFlg = True
                        DemGrd = Nothing
                    Else
                        ErrFlg = True
                    End If

                Next

                AcTrs.Commit()
            End Using
        End If

        ' On error the form stays open so settings can be changed and the run repeated; only full
        ' success closes it and sets USERS4.
        If ErrFlg = True Then
            MsgBox("Error processing one or more grids.", MsgBoxStyle.Exclamation, Text)
        Else
            Me.Close()
            SetSystemVariable("USERS4", "Surfaces")
        End If
    End Sub 'Accept_Click

    '-----------------------------------------------------------------------	
    ' Cancel Click Event
    '-----------------------------------------------------------------------	

    Private Sub Cancel_Click(sender As System.Object,
            e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub 'Cancel_Click

    '-----------------------------------------------------------------------	
    ' Cell Size Validated Event
    '-----------------------------------------------------------------------	

    Private Sub CelSiz_Validated(sender As System.Object,
            e As System.EventArgs) Handles CelSiz.Validated

        ' The estimate needs extents, which a source selection or file sets.
        If SupExtPoint3d.IsValid(MinPnt) = True AndAlso SupExtPoint3d.IsValid(MaxPnt) = True Then
            ' Worked example: extents 1000 wide by 500 high with cell size 10 give 50 rows by 100
            ' columns, 5000 cells, and 5000*8/1024 = 39.06, shown as 39KB at eight bytes per cell.
            Dim CelSizDbl As Double = GenStrings.ToDouble(CelSiz.Text)

            ' A zero, negative or unparsable size skips the update and leaves the previous
            ' estimate shown.
            If CelSizDbl > 0 Then
                ' Assigning a Double to an Integer rounds to nearest with ties to even, so a
                ' 1005-wide extent at size 10 gives 100 columns, not 101.
                Dim CelYCnt As Integer = (MaxPnt.Y - MinPnt.Y) / CelSizDbl
                Dim CelXCnt As Integer = (MaxPnt.X - MinPnt.X) / CelSizDbl

                CelDat.Text = Format(CelYCnt * CelXCnt, "") & " Cells," &
                        Format(((CelYCnt * CelXCnt) * 8) / 1024, "0") & "KB"

            End If
        End If


    End Sub

    '-----------------------------------------------------------------------	
    ' Folder Select Click Event
    '-----------------------------------------------------------------------	

    Private Sub FolSel_Click(sender As System.Object,
          e As System.EventArgs) Handles FolSel.Click

        Using NewFol As New FolderBrowserDialog
            NewFol.Description = "Select Folder"
            NewFol.ShowNewFolderButton = False

            ' The browser opens at the folder already typed, if any.
            If MulFol.Text.Length > 0 Then
                NewFol.SelectedPath = MulFol.Text
            End If

            If (NewFol.ShowDialog() = DialogResult.OK) Then
                MulFol.Text = NewFol.SelectedPath
            End If
        End Using
    End Sub

    '-----------------------------------------------------------------------	
    ' Select All Click Event
    '-----------------------------------------------------------------------	

    Private Sub SurAll_Click(sender As System.Object,
            e As System.EventArgs) Handles LayAll.Click

        For I As Integer = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(I, True)
        Next
    End Sub 'SurAll_Click

    '-----------------------------------------------------------------------	
    ' Clear All Click Event
    '-----------------------------------------------------------------------	

    Private Sub SurNon_Click(sender As System.Object,
            e As System.EventArgs) Handles LayNon.Click

        For I As Integer = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(I, False)
        Next

    End Sub 'SurNon_Click

    '-----------------------------------------------------------------------	
    ' Main Form Window Closing Event
    '-----------------------------------------------------------------------	

    Private Sub MainForm_FormClosing(sender As System.Object,
            e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        ' Only these settings persist; the source choice, multi-mode storage choice, names and
        ' folder are not saved.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TabCon", TabCon.SelectedTab.Name)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthTri", MthTri.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthInv", MthInv.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "InvVal", InvVal.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "InvRad", InvRad.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CelSiz", CelSiz.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AppBnd", AppBnd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AppBrk", AppBrk.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SngDwg", SngDwg.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SngExt", SngExt.Checked)
    End Sub

    '-----------------------------------------------------------------------	
    ' Main Form Loading Event
    '-----------------------------------------------------------------------	

    Private Sub MainForm_Load(sender As System.Object,
            e As System.EventArgs) Handles Me.Load
        ' Dark styling follows the editor's theme.
        If DarkTheme(ActEdt()) = True Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' Restores the last tab by name, defaulting to the single-grid tab.
        TabCon.SelectedTab = TabCon.TabPages(GenRegistry.RegGetValue("MapWorks", ObjKey, "TabCon", "SngPag"))

        IgnZer.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IgnZer", True)
        CelSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CelSiz", "10.0")

        MthTri.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MthTri", True)
        MthInv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MthInv", False)

        InvVal.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "InvVal", "5")
        InvRad.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "InvRad", "")

        AppBnd.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AppBnd", True)
        AppBrk.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AppBrk", True)

        SngDwg.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SngDwg", True)
        SngExt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SngExt", False)

        Using AcTrs As Transaction = ActDbs().TransactionManager.StartTransaction
            ModelSpace(ActDbs, OpenMode.ForWrite)

            LayLst.Items.AddRange(LayerList(ActDbs, False).ToArray)
            ' Called directly because restoring the Checked values may not raise the change
            ' events, so the enabled states must be synced by hand.
            ModInv_CheckedChanged(Nothing, Nothing)

            StoExt_CheckedChanged(Nothing, Nothing)

            ' Layer "0" is removed from the list after it is filled, so it cannot be processed in
            ' multi mode.
            LayLst.Items.Remove("0")
            ' The output folder defaults to the drawing's path on every load, since it is not
            ' persisted.
            MulFol.Text = DwgPath(ActEdt)

            AcTrs.Commit()
        End Using

        ' Focus starts on Cancel, so pressing Enter does not start processing.
        Cancel.Focus()

    End Sub 'MainForm_Load

    '-----------------------------------------------------------------------	
    ' Method Changed Event
    '-----------------------------------------------------------------------	

    Private Sub ModInv_CheckedChanged(sender As System.Object,
            e As System.EventArgs) Handles MthInv.CheckedChanged

        ' Power and radius inputs apply only to inverse distance, so they are disabled for
        ' triangulation.
        PowLbl.Enabled = MthInv.Checked
        InvVal.Enabled = MthInv.Checked
        RadLbl.Enabled = MthInv.Checked
        InvRad.Enabled = MthInv.Checked

    End Sub 'ModInv_CheckedChanged

    '-----------------------------------------------------------------------	
    ' Display Help Form
    '-----------------------------------------------------------------------	

    Private Sub ShoHlp_Click(sender As System.Object,
            e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub 'ShoHlp_Click

    '-----------------------------------------------------------------------	

    Private Sub SrcDwg_CheckedChanged(sender As Object,
            e As System.EventArgs) Handles SngObj.CheckedChanged
        ' Caption "<" means pick from the drawing; "..." means browse for a file.
        SrcSel.Text = "<"
    End Sub 'SrcDwg_CheckedChanged

    '-----------------------------------------------------------------------	

    Private Sub SrcTin_CheckedChanged(sender As Object,
            e As System.EventArgs) Handles SngTin.CheckedChanged
        SrcSel.Text = "..."
    End Sub 'SrcTin_CheckedChanged

    '-----------------------------------------------------------------------	

    Private Sub SrcSel_Click(sender As System.Object,
            e As System.EventArgs) Handles SrcSel.Click

        If SngObj.Checked Then
            ' The form is hidden during the drawing selection and shown again afterwards, even
            ' when the selection is cancelled.
            FormHide(ActEdt(), Me, False)

            Dim TypLst As List(Of TypedValue) = New List(Of TypedValue)
            ' A start filter of "*" matches every entity type.
            TypLst.Add(New TypedValue(DxfCode.Start, "*"))

            EchoString(ActEdt, "DS> Select Surface Objects ...", True)
            Dim SelFlt As SelectionFilter = New SelectionFilter(TypLst.ToArray)
            Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFlt)

            If SelRes.Status = PromptStatus.OK Then
                Dim ObjPnt As New List(Of Point3d)
                ' All selected IDs are kept, including objects that yield no points, so break
                ' lines and boundaries can come from any of them.
                OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)

                Using AcTrs As Transaction = ActDbs.TransactionManager.StartTransaction
                    For Each SurOid As ObjectId In SelRes.Value.GetObjectIds
                        Dim SurEnt As Entity = SurOid.GetObject(OpenMode.ForRead)
                        ObjPnt.AddRange(SupExtEntity.Points(SurEnt, -1))
                    Next
                    AcTrs.Commit()
                End Using

                ' Duplicates are removed before the optional zero filter, and the extents below
                ' come from the filtered points.
                SupExtPoint3d.PurgeDups(ObjPnt, False)
                If IgnZer.Checked = True Then
                    SupExtPoint3d.PurgeZero(ObjPnt)
                End If

                PntLst.Clear()
                PntLst.AddRange(ObjPnt.ToArray)
                Dim ObjExt As Extents3d = SupExtPoint3d.Extents(ObjPnt)

                MinPnt = ObjExt.MinPoint
                MaxPnt = ObjExt.MaxPoint

                ' Only a successful selection updates the count and extents; a cancelled one keeps
                ' the previous source.
                SrcInf.Text = "(" & PntLst.Count & ") Points Extracted"
            End If
            FormShow(ActEdt(), Me, False)
        ElseIf SngTin.Checked Then
            Dim SrcFil As New OpenFileDialog

            SrcFil.Filter = GenSystem.ExtFilters(TinSupport.TinImportFilters)
            SrcFil.Title = "Select Source TIN"

            If SrcFil.ShowDialog() = DialogResult.OK Then
                SrcInf.Text = SrcFil.FileName
                Dim ObjTin As New TinSurface()
                ' The file is loaded only to read its extents; Accept_Click loads it again to
                ' build the grid.
                ObjTin.LoadFile(SrcInf.Text)
                MinPnt = ObjTin.Extents.MinPoint
                MaxPnt = ObjTin.Extents.MaxPoint
            End If
        End If

        ' Refreshes the cell estimate after any source change, because the extents may have moved.
        Call CelSiz_Validated(Nothing, Nothing)
    End Sub 'SrcSel_Click

    '-----------------------------------------------------------------------	
    ' Storage Mode Changed Event
    '-----------------------------------------------------------------------	

    Private Sub StoExt_CheckedChanged(sender As System.Object,
            e As System.EventArgs) Handles SngDwg.CheckedChanged, SngExt.CheckedChanged

        ' Drawing storage needs a name; external storage needs a file path and its browse button.
        SngNam.Enabled = SngDwg.Checked
        ExtFil.Enabled = SngExt.Checked
        ExtSel.Enabled = SngExt.Checked
    End Sub 'StoExt_CheckedChanged

    '-----------------------------------------------------------------------	

    Private Sub ExtSel_Click(sender As System.Object,
            e As System.EventArgs) Handles ExtSel.Click

        Dim DstFil As New SaveFileDialog
        DstFil.Filter = GenSystem.ExtFilters(GridSupport.GrdExportFilters)
        DstFil.Title = "Specify Target File"
        ' An existing file can be chosen without a confirmation prompt.
        DstFil.OverwritePrompt = False
        DstFil.DefaultExt = "msg"

        If DstFil.ShowDialog = DialogResult.OK Then

            ExtFil.Text = DstFil.FileName
            ' This is the only place GrdOpt is set, from the filter the user chose in the dialog.
            GrdOpt = GridSupport.GrdOutputOption(GenForms.FilterString(DstFil))

        End If
    End Sub 'ExtSel_Click

    '-----------------------------------------------------------------------	

    Private Sub TarPik_Click(sender As System.Object,
            e As System.EventArgs) Handles TarPik.Click
        FormHide(ActEdt(), Me, False)

        Dim DstOpt As New PromptDistanceOptions(vbCrLf & "DS> Cell Distance:")
        ' Only a positive distance is accepted from the pick.
        DstOpt.AllowZero = False
        DstOpt.AllowNegative = False

        Dim DstRes As PromptDoubleResult = ActEdt.GetDistance(DstOpt)
        If DstRes.Status = PromptStatus.OK Then
            ' Format "0" rounds to a whole number, e.g. a pick of 12.6 shows as 13 and a pick of
            ' 0.4 shows as 0.
            CelSiz.Text = DstRes.Value.ToString("0")
        End If

        FormShow(ActEdt(), Me, False)
    End Sub 'TarPik_Click

End Class 'SurGridCreate
