' Computes cut and fill volumes between a base surface and a comparison surface in the active
' drawing. Each side is built as a TIN from the page picked on its tab control: an import file
' (TIN, or a grid converted to TIN), points taken from entities on checked layers, a flat
' rectangle at a set elevation, or a stored surface chosen in a grid. The calculate handler builds
' both TINs inside a transaction that it aborts at the end. It can apply break lines and offers to
' swap the sets when the base plan area is smaller, then writes areas, volumes and weight to the
' results grid. Settings and chosen tab pages are read from the registry on load and written back
' on close, and toolbar handlers export the results grid.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Public Class SurVolumes
    ''' <summary>
    ''' ObjectIds picked through BasBop. When non-empty, SurPtsLayers keeps only entities that are
    ''' both on the checked layers and in this list, and the list is also handed to ApplyBreakLines.
    ''' It is replaced only by a successful pick, so an earlier pick still applies to later
    ''' calculations.
    ''' </summary>
    Private BasLst As New List(Of ObjectId)
    ''' <summary>
    ''' Comparison counterpart of BasLst, filled by CmpBop and used the same way for the comparison
    ''' surface.
    ''' </summary>
    Private CmpLst As New List(Of ObjectId)
    ''' <summary>
    ''' Registry subkey under "MapWorks" for this dialog's settings, also passed to ShowHelp as the
    ''' help key.
    ''' </summary>
    Private ObjKey As String = "SurVolCal"
    Private Sub CalVol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalVol.Click
        ' Results are cleared first, so a run that fails validation leaves the grid empty rather
        ' than showing stale numbers.
        ResGrd.Rows.Clear()
        ' The transaction lets SurPtsLayers open entities with GetObject; it is aborted at the
        ' end, so nothing done during the calculation is kept in the drawing.
        Using DwgTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Call ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim BasLyr As String = ""
            Dim CmpLyr As String = ""
            Dim AllExt As New Extents3d
            Dim BasPts As New List(Of Point3d)
            Dim CmpPts As New List(Of Point3d)
            Dim BasTin As New TinSurface
            Dim CmpTin As New TinSurface
            ' The selected tab page's name chooses the source of the base surface. On the file
            ' page, an import type other than "TIN" or "GRD" leaves BasTin as it was constructed.
            Select Case BasCon.SelectedTab.Name
            Case "BasPg1" ''File
                If ImportType(BasFil.Text) = "TIN" Then
                    Call BasTin.LoadFile(BasFil.Text)
                ElseIf ImportType(BasFil.Text) = "GRD" Then
                    Dim GrdSur As New GridSurface
                    Call GrdSur.LoadFile(BasFil.Text)
                    ' The grid is converted into the TIN so both sides reach Volume as
                    ' triangulations.
                    Call BasTin.ConvertGrid(GrdSur)
                    GrdSur = Nothing
                End If
            Case "BasPg2" ''Objects
                BasLyr = ListBoxChecked(BasLay)
                ' BasLyr is the comma-joined list of checked layers; it serves as the layer
                ' filter, as the break-line layer argument and as the label in the results.
                BasPts = SurPtsLayers(BasLyr, IgnZer.Checked, BasLst)
                Call AllExt.AddExtents(SupExtPoint3d.Extents(BasPts))
                Call SupExtPoint3d.PurgeDups(BasPts)
                ' Points are deduplicated before being set, and Build is called only after
                ' SetPoints.
                Call BasTin.SetPoints(BasPts)
                Call BasTin.Build(True)
            Case "BasPg3" ''Plane
                ' The four corners are the lower-left, upper-left, upper-right and lower-right of
                ' the rectangle, all at one elevation, with the text converted to Double
                ' implicitly. For example, Llx 0, Lly 0, Urx 100, Ury 50 and Elv 10 give a 100 by
                ' 50 flat surface at Z 10.
                BasPts.Add(New Point3d(BasLlx.Text, BasLly.Text, BasElv.Text))
                BasPts.Add(New Point3d(BasLlx.Text, BasUry.Text, BasElv.Text))
                BasPts.Add(New Point3d(BasUrx.Text, BasUry.Text, BasElv.Text))
                BasPts.Add(New Point3d(BasUrx.Text, BasLly.Text, BasElv.Text))
                Call BasTin.SetPoints(BasPts)
                Call BasTin.Build(True)
            Case "BasPg4" ''Surface
                ' Cells 0 and 1 of the grid selection are read as the surface name and type.
                ' KeyName maps the shown name to the key that LoadTin or LoadGrid expects.
                Dim BasName As String = CStr(BasGrd.SelectedCells(0).Value)
                Dim BasType As String = CStr(BasGrd.SelectedCells(1).Value)
                Dim BasSurf As String = Surfaces.KeyName(BasName)
                Select Case BasType
                Case "TIN"
                    Call BasTin.LoadTin(BasSurf)
                Case "GRID"
                    Dim GrdSur As New GridSurface
                    Call GrdSur.LoadGrid(BasSurf)
                    Call BasTin.ConvertGrid(GrdSur)
                    GrdSur = Nothing
                End Select
            End Select
            ' The comparison surface is built by the same four routes, keyed on the comparison tab
            ' control.
            Select Case CmpCon.SelectedTab.Name
            Case "CmpPg1" ''File
                If ImportType(CmpFil.Text) = "TIN" Then
                    Call CmpTin.LoadFile(CmpFil.Text)
                ElseIf ImportType(CmpFil.Text) = "GRD" Then
                    Dim GrdSur As New GridSurface
                    Call GrdSur.LoadFile(CmpFil.Text)
                    Call CmpTin.ConvertGrid(GrdSur)
                    GrdSur = Nothing
                End If
            Case "CmpPg2" ''Objects
                CmpLyr = ListBoxChecked(CmpLay)
                CmpPts = SurPtsLayers(CmpLyr, IgnZer.Checked, CmpLst)
                Call AllExt.AddExtents(SupExtPoint3d.Extents(CmpPts))
                Call SupExtPoint3d.PurgeDups(CmpPts)
                Call CmpTin.SetPoints(CmpPts)
                Call CmpTin.Build(True)
            Case "CmpPg3" ''Plane
                CmpPts.Add(New Point3d(CmpLlx.Text, CmpLly.Text, CmpElv.Text))
                CmpPts.Add(New Point3d(CmpLlx.Text, CmpUry.Text, CmpElv.Text))
                CmpPts.Add(New Point3d(CmpUrx.Text, CmpUry.Text, CmpElv.Text))
                CmpPts.Add(New Point3d(CmpUrx.Text, CmpLly.Text, CmpElv.Text))
                Call CmpTin.SetPoints(CmpPts)
                Call CmpTin.Build(True)
            Case "CmpPg4" ''Surface
                Dim CmpName As String = CStr(CmpGrd.SelectedCells(0).Value)
                Dim CmpType As String = CStr(CmpGrd.SelectedCells(1).Value)
                Dim CmpSurf As String = Surfaces.KeyName(CmpName)
                Select Case CmpType
                    Case "TIN"
                        Call CmpTin.LoadTin(CmpSurf)
                    Case "GRID"
                        Dim GrdSur As New GridSurface
                        Call GrdSur.LoadGrid(CmpSurf)
                        Call CmpTin.ConvertGrid(GrdSur)
                        GrdSur = Nothing
                End Select
            End Select
            ' Break lines are applied only after both TINs exist, using the pick lists and layer
            ' strings. For pages other than Objects the layer string stays empty.
            If AppBrk.Checked Then
                Call BasTin.ApplyBreakLines(BasLst, BasLyr)
                Call CmpTin.ApplyBreakLines(CmpLst, CmpLyr)
            End If
            ' Both surfaces must be valid; otherwise a warning is shown and no result rows are
            ' written.
            If BasTin.IsValid AndAlso CmpTin.IsValid Then
                ' Plan areas are rounded to five decimals before comparing, so 1000.000001 and
                ' 1000.000002 both become 1000.00000 and do not raise the prompt.
                If RoundTo(BasTin.Area2D, 5) < RoundTo(CmpTin.Area2D, 5) Then
                    If MsgBox("Base area is less than comparison area." & vbNewLine & "Swap data sets currently in memory?", MsgBoxStyle.YesNo, "MapWorks Volumes") = MsgBoxResult.Yes Then
                        Call SwapWith(BasTin, CmpTin)
                    End If
                End If
                ' Volume measures the base against the comparison. When ValRes is false, nothing
                ' beyond the cleared grid is shown.
                Dim VolRes As Triangulation.VolResults = BasTin.Volume(CmpTin)
                If VolRes.ValRes Then
                    Dim CutFacAmt As Double = ToDouble(CutFac.Text)
                    Dim FilFacAmt As Double = ToDouble(FilFac.Text)
                    ' Net volume is fill minus cut, so fill 500 and cut 200 give 300.
                    Dim TotVolAmt As Double = GenDouble.Subtract(VolRes.FilVol, VolRes.CutVol)
                    ' Weight is net volume times the unit weight typed in WgtFac, so 300 times 100
                    ' gives 30000.
                    Dim TotWgtAmt As Double = MultiplyBy(TotVolAmt, ToDouble(WgtFac.Text))

                    ''Review Basic Results
                    Select Case BasCon.SelectedTab.Name
                    Case "BasPg1" ''File
                        ' Only the file name is shown, not the folder.
                        ResGrd.Rows.Add("Base File:", System.IO.Path.GetFileName(BasFil.Text))
                    Case "BasPg2" ''Objects
                        ResGrd.Rows.Add("Base Layers:", BasLyr)
                    Case "BasPg3" ''Plane
                        ResGrd.Rows.Add("Base Plane:", BasElv.Text)
                    Case "BasPg4" ''Surface
                        ResGrd.Rows.Add("Base Surface:", BasGrd.SelectedCells(0).Value)
                    End Select
                    Select Case CmpCon.SelectedTab.Name
                    Case "CmpPg1" ''File
                        ResGrd.Rows.Add("Compare File:", System.IO.Path.GetFileName(CmpFil.Text))
                    Case "CmpPg2" ''Objects
                        ResGrd.Rows.Add("Compare Layers:", CmpLyr)
                    Case "CmpPg3" ''Plane
                        ResGrd.Rows.Add("Compare Plane:", CmpElv.Text)
                    Case "CmpPg4" ''Surface
                        ResGrd.Rows.Add("Compare Surface:", CmpGrd.SelectedCells(0).Value)
                    End Select
                    ' With Feet, areas are shown in square feet and in acres (43560 sq ft each),
                    ' and volumes in cubic feet and cubic yards (27 cu ft each). For example,
                    ' 87120 SqFt shows 2 Acres and 270 CuFt shows 10 CuYd. Meters and other unit
                    ' settings add no area or volume rows.
                    Select Case LinUni.Text
                    Case "Feet"
                        ResGrd.Rows.Add("Cut Area:", VolRes.CutAre, "SqFt", DivideBy(VolRes.CutAre, 43560), "Acres")
                        ResGrd.Rows.Add("Fill Area:", VolRes.FilAre, "SqFt", DivideBy(VolRes.FilAre, 43560), "Acres")
                        ResGrd.Rows.Add("Total Area:", VolRes.TotAre, "SqFt", DivideBy(VolRes.TotAre, 43560), "Acres")
                        ResGrd.Rows.Add("Cut Volume:", VolRes.CutVol, "CuFt", DivideBy(VolRes.CutVol, 27), "CuYd")
                        ResGrd.Rows.Add("Fill Volume:", VolRes.FilVol, "CuFt", DivideBy(VolRes.FilVol, 27), "CuYd")
                        ResGrd.Rows.Add("Net Volume:", TotVolAmt, "CuFt", DivideBy(TotVolAmt, 27), "CuYd")
                    Case "Meters"
                    End Select
                    Select Case LinUni.Text
                    Case "Feet"
                        ResGrd.Rows.Add("Unit Weight:", WgtFac.Text, "CuFt")
                        ' Pounds are divided by 2000 for tons, so 30000 Pounds shows 15 Tons.
                        ResGrd.Rows.Add("Total Weight:", TotWgtAmt, "Pounds", DivideBy(TotWgtAmt, 2000), "Tons")
                    Case Else
                        ' For any unit other than Feet, only the raw weight is shown, without unit
                        ' labels.
                        ResGrd.Rows.Add("Total Weight:", TotWgtAmt)
                    End Select

                    ' Clearing the current cell removes the default highlight on the first row.
                    ResGrd.CurrentCell = Nothing
                End If
            Else
                MsgBox("Problem defining one or more surfaces", MsgBoxStyle.Exclamation)
            End If
            BasTin = Nothing
            CmpTin = Nothing
            ' Aborting discards anything done on the drawing during the calculation; the TINs
            ' themselves have already been used.
            Call DwgTrans.Abort
        End Using
    End Sub

    ''' <summary>
    ''' Tab pages are saved by name so that MainForm_Load can find them again with TabPages.Item.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "AppBrk", AppBrk.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CutFac", CutFac.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "FilFac", FilFac.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LinUni", LinUni.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "WgtFac", WgtFac.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BasCon", BasCon.SelectedTab.Name)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CmpCon", CmpCon.SelectedTab.Name)
    End Sub

    ''' <summary>
    ''' Escape reaches the form even when a control has focus, because Load sets KeyPreview.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
        Case Keys.Escape
            Call Close()
        End Select
    End Sub

    ''' <summary>
    ''' Restores the saved settings, fills the layer lists and surface grids from the drawing, then
    ''' lets the drawing's insertion units override the saved linear unit.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BasCur As String
        Dim CmpCur As String
        If DarkTheme(ActEdt) Then Call SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        BasCur = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "BasCon", "BasPg1"))
        ' The saved name must match an existing tab page. The defaults BasPg1 and CmpPg1 select
        ' the file pages the first time.
        BasCon.SelectedTab = BasCon.TabPages.Item(BasCur)
        CmpCur = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CmpCon", "CmpPg1"))
        CmpCon.SelectedTab = CmpCon.TabPages.Item(CmpCur)
        AppBrk.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AppBrk", False))
        IgnZer.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "IgnZer", True))
        CutFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CutFac", "1.00"))
        FilFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "FilFac", "1.00"))
        LinUni.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LinUni", "Unitless"))
        WgtFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "VolUni", ""))
        WgtFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "WgtUni", ""))
        ' Of the three assignments to WgtFac.Text, only this last one determines the value the box
        ' shows.
        WgtFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "WgtFac", "1.00"))
        ' The layer list and the surface names are read inside a transaction that is committed.
        Using DwgTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim LayLst As List(Of String) = LayerList(ActDbs)
            Call BasLay.Items.AddRange(LayLst.ToArray)
            Call CmpLay.Items.AddRange(LayLst.ToArray)
            ' Each stored surface is added to both grids as a row of name and type, the two cells
            ' that CalVol_Click reads back.
            For Each KeyPair As KeyValuePair(Of String, String) In Surfaces.GetNameDict
                Call BasGrd.Rows.Add(KeyPair.Key, KeyPair.Value)
                Call CmpGrd.Rows.Add(KeyPair.Key, KeyPair.Value)
            Next
            Call DwgTrans.Commit()
        End Using
        ' Insertion units 2 or 21 set Feet and 6 sets Meters; any other value keeps the unit
        ' loaded from the registry.
        If InsUnits(ActEdt) = 2 Or InsUnits(ActEdt) = 21 Then
            LinUni.Text = "Feet"
        ElseIf InsUnits(ActEdt) = 6 Then
            LinUni.Text = "Meters"
        End If
        KeyPreview = True
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The dialog is hidden so the user can pick in the drawing. A cancelled or failed selection
    ''' leaves the previous BasLst untouched.
    ''' </summary>
    Private Sub BasBop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BasBop.Click
        Dim SelFil As List(Of TypedValue)
        Dim SelFlt As SelectionFilter
        Dim SelRes As PromptSelectionResult

        ''Hide The Dialog
        Call FormHide(ActEdt, Me)

        ''Build Selection Filter
        SelFil = New List(Of TypedValue)
        ' Start "*" accepts every entity type, so the pick limits only which objects, not which
        ' kinds.
        Call SelFil.Add(New TypedValue(DxfCode.Start, "*"))
        SelFlt = New SelectionFilter(SelFil.ToArray)
        SelRes = ActEdt.GetSelection(SelFlt)
        If SelRes.Status = PromptStatus.OK Then
            BasLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        End If

        ''Show The Dialog
        Call FormShow(ActEdt, Me)
    End Sub

    ''' <summary>
    ''' Fills the base plane box from two picked corners. Cancelling either prompt leaves the text
    ''' boxes unchanged.
    ''' </summary>
    Private Sub BasPhp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BasPhp.Click
        Dim FrsOpt As PromptPointOptions
        Dim FrsRes As PromptPointResult
        Dim SecOpt As PromptCornerOptions
        Dim SecRes As PromptPointResult
        Dim CurExt As Extents3d

        ''Hide The Dialog
        Call FormHide(ActEdt, Me)

        ''Get The First Point
        FrsOpt = New PromptPointOptions(vbNewLine & "DS> First Corner")
        FrsRes = ActEdt.GetPoint(FrsOpt)
        If FrsRes.Status = PromptStatus.OK Then
            ''Get The Second Point
            SecOpt = New PromptCornerOptions(vbNewLine & "DS> Other Corner", FrsRes.Value)
            SecRes = ActEdt.GetCorner(SecOpt)
            If SecRes.Status = PromptStatus.OK Then
                ''Build An Extents
                CurExt = New Extents3d
                ' Extents3d sorts the corners, so the pick order does not matter. Picks at (10,20)
                ' and then (5,30) give Llx 5, Lly 20, Urx 10 and Ury 30. The elevation is the
                ' higher Z of the two picks.
                CurExt.AddPoint(FrsRes.Value)
                CurExt.AddPoint(SecRes.Value)
                BasLlx.Text = RoundTo(CurExt.MinPoint.X, 3)
                BasLly.Text = RoundTo(CurExt.MinPoint.Y, 3)
                BasUrx.Text = RoundTo(CurExt.MaxPoint.X, 3)
                BasUry.Text = RoundTo(CurExt.MaxPoint.Y, 3)
                BasElv.Value = RoundTo(CurExt.MaxPoint.Z, 3)
            End If
        End If

        ''Show The Dialog
        Call FormShow(ActEdt, Me)
    End Sub

    Private Sub BasSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BasSel.Click
        ' When the dialog is cancelled, SelectShared returns Nothing, so the path box is emptied.
        BasFil.Text = SelectShared(BasFil.Text)
    End Sub
    ''' <summary>
    ''' Comparison counterpart of BasBop_Click; a cancelled or failed selection keeps the previous
    ''' CmpLst.
    ''' </summary>
    Private Sub CmpBop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmpBop.Click
        Dim SelFil As List(Of TypedValue)
        Dim SelFlt As SelectionFilter
        Dim SelRes As PromptSelectionResult

        ''Hide The Dialog
        Call FormHide(ActEdt, Me)

        ''Build Selection Filter
        SelFil = New List(Of TypedValue)
        Call SelFil.Add(New TypedValue(DxfCode.Start, "*"))
        SelFlt = New SelectionFilter(SelFil.ToArray)
        SelRes = ActEdt.GetSelection(SelFlt)
        If SelRes.Status = PromptStatus.OK Then
            CmpLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
        End If

        ''Show The Dialog
        Call FormShow(ActEdt, Me)
    End Sub

    ''' <summary>
    ''' Comparison counterpart of BasPhp_Click, filling the comparison plane boxes.
    ''' </summary>
    Private Sub CmpPhp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmpPhp.Click
        Dim FrsOpt As PromptPointOptions
        Dim FrsRes As PromptPointResult
        Dim SecOpt As PromptCornerOptions
        Dim SecRes As PromptPointResult
        Dim CurExt As Extents3d

        ''Hide The Dialog
        Call FormHide(ActEdt, Me)

        ''Get The First Point
        FrsOpt = New PromptPointOptions(vbNewLine & "DS> First Corner")
        FrsRes = ActEdt.GetPoint(FrsOpt)
        If FrsRes.Status = PromptStatus.OK Then
            ''Get The Second Point
            SecOpt = New PromptCornerOptions(vbNewLine & "DS> Other Corner", FrsRes.Value)
            SecRes = ActEdt.GetCorner(SecOpt)
            If SecRes.Status = PromptStatus.OK Then
                ''Build An Extents
                CurExt = New Extents3d
                CurExt.AddPoint(FrsRes.Value)
                CurExt.AddPoint(SecRes.Value)
                CmpLlx.Text = RoundTo(CurExt.MinPoint.X, 3)
                CmpLly.Text = RoundTo(CurExt.MinPoint.Y, 3)
                CmpUrx.Text = RoundTo(CurExt.MaxPoint.X, 3)
                CmpUry.Text = RoundTo(CurExt.MaxPoint.Y, 3)
                CmpElv.Value = RoundTo(CurExt.MaxPoint.Z, 3)
            End If
        End If

        ''Show The Dialog
        Call FormShow(ActEdt, Me)
    End Sub

    Private Sub CmpSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmpSel.Click
        CmpFil.Text = SelectShared(CmpFil.Text)
    End Sub
#Region "Routines"
    ''' <summary>
    ''' Builds an open-file filter from the grid and TIN import descriptions, sorted together, with
    ''' an "All Supported Formats" entry first. It returns the chosen path, or Nothing on cancel.
    ''' </summary>
    Private Function SelectShared(Optional ByVal CurFil As String = "") As String
        Dim SurFil As List(Of String)
        Dim ImpStr As String
        Dim OpnFil As OpenFileDialog
        ''Build The File Extensions
        SurFil = New List(Of String)
        SurFil.AddRange(GrdImportFilters)
        SurFil.AddRange(TinImportFilters)
        SurFil.Sort()
        ImpStr = "All Supported Formats|" & ExtString(SurFil) & "|"
        For Lp1 As Integer = 0 To SurFil.Count - 1
            ' The pattern is the text between the first "(" and the first ")", so "Surface
            ' (*.tin)" yields "*.tin". Each description is expected to contain both brackets.
            Dim FrsBrc As Integer = SurFil(Lp1).IndexOf("(")
            Dim ScnBrc As Integer = SurFil(Lp1).IndexOf(")")
            Dim SurExt As String = SurFil(Lp1).Substring(FrsBrc + 1, ScnBrc - FrsBrc - 1)
            ImpStr &= SurFil(Lp1) & "|" & SurExt
            ' A pipe goes between description and pattern pairs but not after the last one, which
            ' keeps the filter string well formed.
            ImpStr &= IIf(Lp1 < SurFil.Count - 1, "|", "")
        Next
        ''Use The Open Dialog
        OpnFil = New OpenFileDialog
        OpnFil.Filter = ImpStr
        OpnFil.Title = "Select Data Source"
        ' A usable current path preselects that file and opens in its folder.
        If GenStrings.IsValid(CurFil) Then
            OpnFil.FileName = CurFil
            OpnFil.InitialDirectory = IO.Path.GetDirectoryName(CurFil)
        End If
        If OpnFil.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SelectShared = OpnFil.FileName
        Else
            SelectShared = Nothing
        End If
    End Function

    ''' <summary>
    ''' LstBox is late-bound and must expose CheckedItems. Checked items A and B give "A,B". When
    ''' nothing is checked, the result is an empty string.
    ''' </summary>
    Private Function ListBoxChecked(ByVal LstBox As Object) As String
        Dim LstStr As String = ""
        For Each LstItm As String In LstBox.CheckedItems
            LstStr &= IIf(GenStrings.IsValid(LstStr), ",", "")
            LstStr &= LstItm
        Next
        Return LstStr
    End Function

    ''' <summary>
    ''' Collects points from every entity in the drawing that matches the layer string, optionally
    ''' limited to UseLst. It returns an empty list when the selection does not succeed.
    ''' </summary>
    Private Function SurPtsLayers(ByVal LayStr As String, ByVal IgnZer As Boolean, ByVal UseLst As List(Of ObjectId)) As List(Of Point3d)
        Dim AllPts As New List(Of Point3d)
        Dim CurFil As New List(Of TypedValue)
        Dim SelFlt As SelectionFilter
        Dim PrpVal As PromptSelectionResult
        ''Build The Selection Filter
        CurFil.Add(New TypedValue(0, "*"))
        CurFil.Add(New TypedValue(8, LayStr))
        SelFlt = New SelectionFilter(CurFil.ToArray)
        PrpVal = ActEdt.SelectAll(SelFlt)
        If PrpVal.Status = PromptStatus.OK Then
            Dim CurPts As New List(Of Point3d)
            ' A non-empty UseLst limits the points to entities that are both on the layers and in
            ' the picked list.
            If UseLst.Count > 0 Then
                For Each CurIdr As Teigha.DatabaseServices.ObjectId In PrpVal.Value.GetObjectIds
                    If UseLst.Contains(CurIdr) Then
                        Dim CurEnt As Entity = CurIdr.GetObject(OpenMode.ForRead)
                        Call CurPts.AddRange(SupExtEntity.Points(CurEnt))
                    End If
                Next
            Else
                For Each CurIdr As Teigha.DatabaseServices.ObjectId In PrpVal.Value.GetObjectIds
                    Dim CurEnt As Entity = CurIdr.GetObject(OpenMode.ForRead)
                    Call CurPts.AddRange(SupExtEntity.Points(CurEnt))
                Next
            End If
            ' Zero points are removed only when IgnZer is set, before deduplication, and then the
            ' remaining points are added to the returned list.
            If IgnZer Then Call SupExtPoint3d.PurgeZero(CurPts)
            Call SupExtPoint3d.PurgeDups(CurPts)
            Call AllPts.AddRange(CurPts.ToArray)
        End If
        Return AllPts
    End Function

    ''' <summary>
    ''' Each toolbar handler passes the results grid as it stands to a shared routine that copies,
    ''' tabulates, saves or exports it.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        Call GenDataGrid.Copy(ResGrd)
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        Call SendToTable(ResGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        Call GenDataGrid.SendToExcel(ResGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        Call GenDataGrid.SendToWord(ResGrd)
    End Sub

    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
        Call SendToFile(ResGrd)
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
        Call SupExtDataGrid.SendToBrowser(ResGrd)
    End Sub
#End Region
End Class
