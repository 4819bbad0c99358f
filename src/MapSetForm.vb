' ReSharper disable RedundantCast
' ReSharper disable RedundantAssignment
Imports DotNetSupp
''' <summary>
''' Settings dialog that edits the drawing defaults through a property grid and edits two lookup
''' tables, description replacements and point auto formats, in editable grids. Edits are made on
''' copies held by the form: they reach MapDefault, the registry and the table files only when
''' Accept is clicked, so Cancel or closing the window discards them.
''' </summary>
Public Class MapSetForm
  ''' <summary>
  ''' Editing copy of every default, filled from MapDefault in MainForm_Load and shown in PrpGrd;
  ''' its values go back to MapDefault only in Accept_Click.
  ''' </summary>
  Private SetObj As New MapSetClass()
  ''' <summary>
  ''' Root item of the property grid, found in MainForm_Load by climbing up from the selected item;
  ''' MainForm_FormClosing reads its children to save which categories are expanded.
  ''' </summary>
  Private PrpTop As GridItem = Nothing
  ''' <summary>
  ''' Registry key name for the saved expansion state, also passed to ShowHelp as the help topic
  ''' key.
  ''' </summary>
  Private ObjKey As String = "AppSetDia"

  ''' <summary>
  ''' Steps run in a set order: MapDefault is updated first because GenDatFol is then used as the
  ''' folder for default.drt and default.aft, so a changed data folder takes effect at once. Both
  ''' tables are rebuilt from their grids, and the form closes only at the end. An exception in any
  ''' step, such as a non-numeric scale, leaves the dialog open with the earlier steps already
  ''' applied.
  ''' </summary>
  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    '----- Move the first tab into defaults
    MapDefault.AliStaFmt = SetObj.AliStaFmtValue
    MapDefault.AliLeaFmt = SetObj.AliLeaFmtValue
    MapDefault.DisDwgWrn = SetObj.DisDwgWrnValue
    MapDefault.DisGlyTog = SetObj.DisGlyTogValue
    MapDefault.DisFldOff = SetObj.DisFldOffValue
    MapDefault.DisPlnLtp = SetObj.DisPlnLtpValue
    MapDefault.GenBrgSpc = SetObj.GenBrgSpcValue
    MapDefault.GenDatFol = SetObj.GenDatFolValue
    MapDefault.GenDynUpd = SetObj.GenDynUpdValue
    MapDefault.GenMidOrd = SetObj.GenMidOrdValue
    MapDefault.GenPntFol = SetObj.GenPntFolValue
    MapDefault.GenSymFol = SetObj.GenSymFolValue
    MapDefault.GenUseAzi = SetObj.GenUseAziValue
    MapDefault.GenWebFol = SetObj.GenWebFolValue
    MapDefault.GeoBorBlk = SetObj.GeoBorBlkValue
    MapDefault.GeoBorLay = SetObj.GeoBorLayValue
    MapDefault.GeoBorScl = SetObj.GeoBorSclValue
    MapDefault.GeoBorTag = SetObj.GeoBorTagValue
    MapDefault.GeoCstFil = SetObj.GeoCstFilValue
    MapDefault.HtmBakCol = SetObj.HtmBakColValue
    MapDefault.HtmBdrCol = SetObj.HtmBdrColValue
    MapDefault.HtmForCol = SetObj.HtmForColValue
    MapDefault.HtmFntNam = SetObj.HtmFntNamValue
    MapDefault.HtmFntSiz = SetObj.HtmFntSizValue
    MapDefault.LblAreTpl = SetObj.LblAreTplValue
    MapDefault.LblCrvTop = SetObj.LblCrvTopValue
    MapDefault.LblCrvBot = SetObj.LblCrvBotValue
    MapDefault.LblCrvSpc = SetObj.LblCrvSpcValue
    MapDefault.LblCrvMin = SetObj.LblCrvMinValue
    MapDefault.LblLinBlk = SetObj.LblLinBlkValue
    MapDefault.LblLinVis = SetObj.LblLinVisValue
    MapDefault.LblLinTop = SetObj.LblLinTopValue
    MapDefault.LblLinBot = SetObj.LblLinBotValue
    MapDefault.LblLinMin = SetObj.LblLinMinValue
    MapDefault.LblLeaCrd = SetObj.LblLeaCrdValue
    MapDefault.LblLeaCrv = SetObj.LblLeaCrvValue
    MapDefault.LblLeaLin = SetObj.LblLeaLinValue
    MapDefault.LblSlpTpl = SetObj.LblSlpTplValue
    MapDefault.LblSizUpd = SetObj.LblSizUpdValue
    MapDefault.LblTxtOri = SetObj.LblTxtOriValue
    MapDefault.ParIncExt = SetObj.ParIncExtValue
    MapDefault.PntAttNam = SetObj.PntAttNamValue
    MapDefault.PntAttDes = SetObj.PntAttDesValue
    MapDefault.PntAttElv = SetObj.PntAttElvValue
    MapDefault.PntDecTol = SetObj.PntDecTolValue
    MapDefault.PntPmtDes = SetObj.PntPmtDesValue
    MapDefault.PntPmtElv = SetObj.PntPmtElvValue
    MapDefault.PntSymNam = SetObj.PntSymNamValue
    MapDefault.PntSizUpd = SetObj.PntSizUpdValue
    MapDefault.PntTxtFmt = SetObj.PntTxtFmtValue
    MapDefault.SurColMaj = SetObj.SurColMajValue
    MapDefault.SurColMin = SetObj.SurColMinValue
    MapDefault.SurDrwCon = SetObj.SurDrwConValue
    MapDefault.SurDrwInt = SetObj.SurDrwIntValue
    MapDefault.SurDrwMax = SetObj.SurDrwMaxValue
    MapDefault.SurDrwBnd = SetObj.SurDrwBndValue
    MapDefault.SurDrwTin = SetObj.SurDrwTinValue
    MapDefault.SurSptFmt = SetObj.SurSptFmtValue
    MapDefault.SurTinMth = SetObj.SurTinMthValue
    ' These two check boxes are not part of SetObj; they are kept in the registry under AppPntSet
    ' and read back in MainForm_Load, where False is used when no value is stored yet.
    GenRegistry.RegPutValue("MapWorks", "AppPntSet", "DesReg", DesReg.Checked)
    GenRegistry.RegPutValue("MapWorks", "AppPntSet", "PntFmt", AutTog.Checked)
    '----- Write the description replacement table to disk, also when its last row was deleted
    If DrtGrd.RowCount > 1 OrElse Points.DesDic.Count > 0 Then
      '----- Clear dictionary
      Points.DesDic.Clear()
      '----- Read cells into dictionary
      For J As Integer = 0 To DrtGrd.RowCount - 2
        ' The loop stops at RowCount - 2 because the grid's last row is the blank new-entry row.
        ' RowCount = 1 therefore means no real rows exist, and an empty table is written when the
        ' old one had entries. For example, with three entries RowCount is 4 and J runs from 0 to 2.
        Dim DesRaw As String = System.Convert.ToString(DrtGrd(0, J).Value).Trim
        ' Convert.ToString turns an empty cell (Nothing) into an empty string, so Trim does not
        ' fail on rows where a column was left blank.
        Dim DesRep As String = System.Convert.ToString(DrtGrd(1, J).Value).Trim
        ' Keys are compared after trimming, so " AB" and "AB" count as the same key. Only the
        ' first occurrence is kept, and later duplicates and rows without a key are dropped
        ' without notice.
        If DesRaw.Length > 0 AndAlso Not Points.DesDic.ContainsKey(DesRaw) Then Points.DesDic.Add(DesRaw, DesRep)
      Next
      '----- Write dictionary to disk
      Points.FullDescWrite(Points.DesDic, MapDefault.GenDatFol & "\default.drt")
    End If
    '----- Write the auto format values to disk, also when the last row was deleted
    If AutGrd.RowCount > 1 OrElse Points.AutDic.Count > 0 Then
      '----- Clear dictionary
      Points.AutDic.Clear()
      '----- Read cells into dictionary
      For J = 0 To AutGrd.RowCount - 2
        ' AutFnd is the dictionary key; GridFormat reads the other columns.
        Dim DesRaw As String = System.Convert.ToString(AutGrd.Rows(J).Cells("AutFnd").Value).Trim
        ' Keys are trimmed and the first occurrence wins, as in the description table, but a row
        ' with a blank AutFnd cell is still stored, under an empty key.
        If Not Points.AutDic.ContainsKey(DesRaw) Then
          ' GridFormat converts scale and rotation with CDbl, which raises an exception for text
          ' that is not a number.
          Points.AutDic.Add(DesRaw, GridFormat(J))
        End If
      Next
      '----- Write dictionary to disk
      Points.AutoFormatWrite(Points.AutDic, MapDefault.GenDatFol & "\default.aft")
    End If
    '----- Merge into extension variables so the class does not display warnings
    AppSupport.AppMidOrd = SetObj.GenMidOrdValue
    ' AppSupport keeps its own copies of these two values, so they are set here as well to match
    ' MapDefault after acceptance.
    AppSupport.AppDynUpd = SetObj.GenDynUpdValue
    '----- Close the form
    Close()
  End Sub

  ''' <summary>
  ''' The auto-format record of grid row J: the columns are read by name as trimmed text, except
  ''' scale and rotation, which are numbers (a blank scale is 1 and a blank rotation 0).
  ''' </summary>
  Private Function GridFormat(J As Integer) As Points.PointFormat
    ' The With block works on the function's own return variable, so the filled record is returned
    ' without a Return statement.
    With GridFormat
      .VisSta = System.Convert.ToString(AutGrd.Rows(J).Cells("AutVis").Value).Trim
      .InsLay = System.Convert.ToString(AutGrd.Rows(J).Cells("AutIns").Value).Trim
      .InsCol = System.Convert.ToString(AutGrd.Rows(J).Cells("AutCol").Value).Trim
      .PntLay = System.Convert.ToString(AutGrd.Rows(J).Cells("AutPnt").Value).Trim
      .ElvLay = System.Convert.ToString(AutGrd.Rows(J).Cells("AutElv").Value).Trim
      .DesLay = System.Convert.ToString(AutGrd.Rows(J).Cells("AutDes").Value).Trim
      ' The blank test uses the trimmed text, but CDbl converts the raw cell value using the
      ' current culture; for example "2.5" gives 2.5 and an empty cell gives 1.0.
      .SclFac = If(System.Convert.ToString(AutGrd.Rows(J).Cells("AutScl").Value).Trim = "", 1.0, CDbl(AutGrd.Rows(J).Cells("AutScl").Value))
      .RotAng = If(System.Convert.ToString(AutGrd.Rows(J).Cells("AutRot").Value).Trim = "", 0.0, CDbl(AutGrd.Rows(J).Cells("AutRot").Value))
    End With
  End Function

  ''' <summary>
  ''' Closes without copying SetObj or the grids back, so all edits are dropped;
  ''' MainForm_FormClosing still runs and saves the expansion state.
  ''' </summary>
  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Close()
  End Sub

  ''' <summary>
  ''' Runs on every close path (Accept, Cancel or the window's close box) and stores each top-level
  ''' category's Expanded flag under a name built from its index, e.g. the third category is saved
  ''' as "Exp002". PrpTop must already have been set by MainForm_Load.
  ''' </summary>
  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    '----- Save the state of the property grid
    For I As Integer = 0 To PrpTop.GridItems.Count - 1
      GenRegistry.RegPutValue("MapWorks", ObjKey, "Exp" & I.ToString("000"), PrpTop.GridItems(I).Expanded)
    Next
  End Sub

  ''' <summary>
  ''' SetObj is filled before it is assigned to PrpGrd so the grid shows current defaults, and the
  ''' root lookup near the end needs SelectedObject to be set first.
  ''' </summary>
  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    '----- Apply dark mode elements
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    '----- Add the product name to the text string
    If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    '----- Add the units of the drawing to the text string
    Text = Text & "  (Units: " & SupExtUnits.InsUniDes() & ")"
    '----- Report current drawing defaults
    SetObj.AliStaFmtValue = MapDefault.AliStaFmt
    SetObj.AliLeaFmtValue = MapDefault.AliLeaFmt
    SetObj.DisDwgWrnValue = MapDefault.DisDwgWrn
    SetObj.DisFldOffValue = MapDefault.DisFldOff
    SetObj.DisGlyTogValue = MapDefault.DisGlyTog
    SetObj.DisPlnLtpValue = MapDefault.DisPlnLtp
    SetObj.GenBrgSpcValue = MapDefault.GenBrgSpc
    SetObj.GenDatFolValue = MapDefault.GenDatFol
    SetObj.GenDynUpdValue = MapDefault.GenDynUpd
    SetObj.GenMidOrdValue = MapDefault.GenMidOrd
    SetObj.GenPntFolValue = MapDefault.GenPntFol
    SetObj.GenSymFolValue = MapDefault.GenSymFol
    SetObj.GenUseAziValue = MapDefault.GenUseAzi
    SetObj.GenWebFolValue = MapDefault.GenWebFol
    SetObj.GeoBorBlkValue = MapDefault.GeoBorBlk
    SetObj.GeoBorLayValue = MapDefault.GeoBorLay
    SetObj.GeoBorSclValue = MapDefault.GeoBorScl
    SetObj.GeoBorTagValue = MapDefault.GeoBorTag
    SetObj.GeoCstFilValue = MapDefault.GeoCstFil
    SetObj.HtmBakColValue = MapDefault.HtmBakCol
    SetObj.HtmBdrColValue = MapDefault.HtmBdrCol
    SetObj.HtmForColValue = MapDefault.HtmForCol
    SetObj.HtmFntNamValue = MapDefault.HtmFntNam
    SetObj.HtmFntSizValue = MapDefault.HtmFntSiz
    SetObj.LblAreTplValue = MapDefault.LblAreTpl
    SetObj.LblCrvTopValue = MapDefault.LblCrvTop
    SetObj.LblCrvBotValue = MapDefault.LblCrvBot
    SetObj.LblCrvSpcValue = MapDefault.LblCrvSpc
    SetObj.LblCrvMinValue = MapDefault.LblCrvMin
    SetObj.LblLinBlkValue = MapDefault.LblLinBlk
    SetObj.LblLinVisValue = MapDefault.LblLinVis
    SetObj.LblLinTopValue = MapDefault.LblLinTop
    SetObj.LblLinBotValue = MapDefault.LblLinBot
    SetObj.LblLinMinValue = MapDefault.LblLinMin
    SetObj.LblLeaCrdValue = MapDefault.LblLeaCrd
    SetObj.LblLeaCrvValue = MapDefault.LblLeaCrv
    SetObj.LblLeaLinValue = MapDefault.LblLeaLin
    SetObj.LblSlpTplValue = MapDefault.LblSlpTpl
    SetObj.LblSizUpdValue = MapDefault.LblSizUpd
    SetObj.LblTxtOriValue = MapDefault.LblTxtOri
    SetObj.ParIncExtValue = MapDefault.ParIncExt
    SetObj.PntAttNamValue = MapDefault.PntAttNam
    SetObj.PntAttDesValue = MapDefault.PntAttDes
    SetObj.PntAttElvValue = MapDefault.PntAttElv
    SetObj.PntDecTolValue = MapDefault.PntDecTol
    SetObj.PntPmtDesValue = MapDefault.PntPmtDes
    SetObj.PntPmtElvValue = MapDefault.PntPmtElv
    SetObj.PntSymNamValue = MapDefault.PntSymNam
    SetObj.PntSizUpdValue = MapDefault.PntSizUpd
    SetObj.PntTxtFmtValue = MapDefault.PntTxtFmt
    SetObj.SurColMajValue = MapDefault.SurColMaj
    SetObj.SurColMinValue = MapDefault.SurColMin
    SetObj.SurDrwConValue = MapDefault.SurDrwCon
    SetObj.SurDrwIntValue = MapDefault.SurDrwInt
    SetObj.SurDrwMaxValue = MapDefault.SurDrwMax
    SetObj.SurDrwBndValue = MapDefault.SurDrwBnd
    SetObj.SurDrwTinValue = MapDefault.SurDrwTin
    SetObj.SurSptFmtValue = MapDefault.SurSptFmt
    SetObj.SurTinMthValue = MapDefault.SurTinMth
    ' Assigning the object builds the property grid items; until then SelectedGridItem has nothing
    ' to climb from.
    PrpGrd.SelectedObject = SetObj
    DesReg.Checked = GenRegistry.RegGetValue("MapWorks", "AppPntSet", "DesReg", False)
    AutTog.Checked = GenRegistry.RegGetValue("MapWorks", "AppPntSet", "PntFmt", False)
    '----- Add the description replacement table
    If Points.DesDic.Count > 0 Then
      ' Rows appear in the dictionary's enumeration order; the Sort buttons reorder them only on
      ' screen.
      For Each DesRec In Points.DesDic
        DrtGrd.Rows.Add(DesRec.Key, DesRec.Value)
      Next
    End If
    '----- Add the auto format values
    If Points.AutDic.Count > 0 Then
      For Each FmtDic As KeyValuePair(Of String, Points.PointFormat) In Points.AutDic
        ' Values are passed in the grid's column order: key, visibility, insert layer, insert
        ' color, point, elevation and description layers, scale, rotation.
        AutGrd.Rows.Add(FmtDic.Key, FmtDic.Value.VisSta, FmtDic.Value.InsLay, FmtDic.Value.InsCol,
                        FmtDic.Value.PntLay, FmtDic.Value.ElvLay, FmtDic.Value.DesLay, FmtDic.Value.SclFac,
                        FmtDic.Value.RotAng)
      Next
    End If
    '----- Restore the state of the property grid
    PrpTop = PrpGrd.SelectedGridItem
    ' The root item is the only one whose Parent is Nothing, so the loop ends there; its children
    ' are the top-level categories.
    While PrpTop.Parent IsNot Nothing : PrpTop = PrpTop.Parent : End While
    If PrpTop IsNot Nothing Then
      For I As Integer = 0 To PrpTop.GridItems.Count - 1
        ' True is the default, so categories with no saved state open expanded. Flags are matched
        ' by position, so if the categories change order a saved flag applies to whichever
        ' category now has that index.
        PrpTop.GridItems(I).Expanded = GenRegistry.RegGetValue("MapWorks", ObjKey, "Exp" & I.ToString("000"), True)
      Next
      GenForms.MoveSplitter(PrpGrd, 175)
    End If
  End Sub

  ''' <summary>
  ''' The whole window rectangle must fit inside a single screen's working area; a dialog spanning
  ''' two monitors, or partly off screen, fails every test and is centered on its parent.
  ''' </summary>
  Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Visible Then
      '----- Make sure the dialog fits on screen, under CivilPlus perhaps not
      Dim ScrInc As Boolean = False
      For Each FrmScn In Screen.AllScreens
        If FrmScn.WorkingArea.Contains(New Rectangle(Left, Top, Width, Height)) Then
          ScrInc = True
          Exit For
        End If
      Next
      If Not ScrInc Then CenterToParent()
    End If
  End Sub

  ''' <summary>
  ''' ObjKey selects the help topic for this dialog.
  ''' </summary>
  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    '----- Attempt to find a developer provided help
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
  End Sub

  Private Sub AutCpy_Click(sender As Object, e As EventArgs) Handles AutCpy.Click
    GenDataGrid.SendToClipboard(AutGrd)
  End Sub

  Private Sub AutExl_Click(sender As Object, e As EventArgs) Handles AutExl.Click
    GenDataGrid.SendToExcel(AutGrd, False)
  End Sub

  ''' <summary>
  ''' RowCount &gt; 1 is needed because the last grid row is the blank new-entry row, so a count of
  ''' 1 means nothing to export.
  ''' </summary>
  Private Sub AutExp_Click(sender As Object, e As EventArgs) Handles AutExp.Click
    If AutGrd.RowCount > 1 Then
      Using SaveDia As New SaveFileDialog()
        '----- Set the filters
        SaveDia.Filter = "Auto Format Tables (*.aft)|*.aft"
        SaveDia.Title = "Export File"
        '----- Process request
        If SaveDia.ShowDialog() = DialogResult.OK Then
          '----- Convert the grid to dictionary
          Dim TmpFmtDic As New Dictionary(Of String, Points.PointFormat)
          ' Same keying as Accept_Click (trimmed key, first occurrence wins), but into a separate
          ' dictionary, so Points.AutDic is not changed by an export.
          For J As Integer = 0 To AutGrd.RowCount - 2
            Dim DesRaw As String = System.Convert.ToString(AutGrd.Rows(J).Cells("AutFnd").Value).Trim
            If Not TmpFmtDic.ContainsKey(DesRaw) Then
              TmpFmtDic.Add(DesRaw, GridFormat(J))
            End If
          Next
          '----- Write to file
          Points.AutoFormatWrite(TmpFmtDic, SaveDia.FileName)
        End If
      End Using
    Else
      MsgBox("Nothing to Write", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
    End If
  End Sub

  ''' <summary>
  ''' The grid is replaced only when the file yields at least one entry; an empty file leaves the
  ''' current rows in place. Imported rows stay in the grid only and reach Points.AutDic and
  ''' default.aft when Accept is clicked.
  ''' </summary>
  Private Sub AutImp_Click(sender As Object, e As EventArgs) Handles AutImp.Click
    Using OpenDia As New OpenFileDialog()
      '----- Set the filters
      OpenDia.Filter = "Auto Format Tables (*.aft)|*.aft"
      OpenDia.Title = "Import File"
      '----- Process request
      If OpenDia.ShowDialog() = DialogResult.OK Then
        '----- Read into dictionary
        Dim TmpFmtDic As New Dictionary(Of String, Points.PointFormat)
        Points.AutoFormatRead(TmpFmtDic, OpenDia.FileName)
        '----- Add to the grid
        If TmpFmtDic.Count > 0 Then
          AutGrd.Rows.Clear()
          For Each FmtDic As KeyValuePair(Of String, Points.PointFormat) In TmpFmtDic
            ' An empty row is added first and its cells are then filled by column name, so the
            ' result does not depend on column order.
            Dim TmpIdx As Integer = AutGrd.Rows.Add()
            AutGrd.Rows(TmpIdx).Cells("AutFnd").Value = FmtDic.Key
            AutGrd.Rows(TmpIdx).Cells("AutVis").Value = FmtDic.Value.VisSta
            AutGrd.Rows(TmpIdx).Cells("AutIns").Value = FmtDic.Value.InsLay
            AutGrd.Rows(TmpIdx).Cells("AutCol").Value = FmtDic.Value.InsCol
            AutGrd.Rows(TmpIdx).Cells("AutPnt").Value = FmtDic.Value.PntLay
            AutGrd.Rows(TmpIdx).Cells("AutElv").Value = FmtDic.Value.ElvLay
            AutGrd.Rows(TmpIdx).Cells("AutDes").Value = FmtDic.Value.DesLay
            AutGrd.Rows(TmpIdx).Cells("AutScl").Value = FmtDic.Value.SclFac
            AutGrd.Rows(TmpIdx).Cells("AutRot").Value = FmtDic.Value.RotAng
          Next
        End If
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Commits each change as soon as the cell becomes dirty, so the new value is in the cell's Value
  ''' without waiting for the cell to lose focus; Accept and the export buttons read Value directly.
  ''' </summary>
  Private Sub AutGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
      Handles AutGrd.CurrentCellDirtyStateChanged
    If AutGrd.IsCurrentCellDirty Then
      AutGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End If
  End Sub

  Private Sub AutPrt_Click(sender As Object, e As EventArgs) Handles AutPrt.Click
    SupExtDataGrid.SendToBrowser(AutGrd)
  End Sub

  Private Sub AutSrt_Click(sender As Object, e As EventArgs) Handles AutSrt.Click
    ' Sorts the rows by column 0, the key column; this only changes display order, which
    ' Accept_Click follows when it rebuilds the dictionary.
    GenDataGrid.Sort(AutGrd, 0, "A")
  End Sub

  Private Sub AutWrd_Click(sender As Object, e As EventArgs) Handles AutWrd.Click
    GenDataGrid.SendToWord(AutGrd, False)
  End Sub

  Private Sub DrtCpy_Click(sender As Object, e As EventArgs) Handles DrtCpy.Click
    GenDataGrid.SendToClipboard(DrtGrd)
  End Sub

  Private Sub DrtExl_Click(sender As Object, e As EventArgs) Handles DrtExl.Click
    GenDataGrid.SendToExcel(DrtGrd, False)
  End Sub

  ''' <summary>
  ''' Same rules as AutExp_Click: the blank new-entry row is skipped and the first of duplicate
  ''' trimmed keys is kept. Unlike Accept_Click, a row with an empty key is still written.
  ''' </summary>
  Private Sub DrtExp_Click(sender As Object, e As EventArgs) Handles DrtExp.Click
    If DrtGrd.RowCount > 1 Then
      Using SaveDia As New SaveFileDialog()
        '----- Set the filters
        SaveDia.Filter = "Description Replacement Tables (*.drt)|*.drt"
        SaveDia.Title = "Export File"
        '----- Process request
        If SaveDia.ShowDialog() = DialogResult.OK Then
          '----- Convert the grid to dictionary
          Dim TmpDrtDic As New Dictionary(Of String, String)
          For J As Integer = 0 To DrtGrd.RowCount - 2
            Dim RawStr As String = DrtGrd(0, J).Value.ToString.Trim
            Dim FulStr As String = DrtGrd(1, J).Value.ToString.Trim
            If Not TmpDrtDic.ContainsKey(RawStr) Then TmpDrtDic.Add(RawStr, FulStr)
          Next
          '----- Write to file
          Points.FullDescWrite(TmpDrtDic, SaveDia.FileName)
        End If
      End Using
    Else
      MsgBox("Nothing to Write", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
    End If
  End Sub

  ''' <summary>
  ''' As in AutImp_Click, the grid is cleared only when the file produced entries, and Points.DesDic
  ''' changes only when Accept is clicked.
  ''' </summary>
  Private Sub DrtImp_Click(sender As Object, e As EventArgs) Handles DrtImp.Click
    Using OpenDia As New OpenFileDialog()
      '----- Set the filters
      OpenDia.Filter = "Description Replacement Tables (*.drt)|*.drt"
      OpenDia.Title = "Import File"
      '----- Process request
      If OpenDia.ShowDialog() = DialogResult.OK Then
        '----- Read into dictionary
        Dim TmpDrtDic As New Dictionary(Of String, String)
        Points.FullDescRead(TmpDrtDic, OpenDia.FileName)
        '----- Add to the grid
        If TmpDrtDic.Count > 0 Then
          DrtGrd.Rows.Clear()
          For Each DesRec As KeyValuePair(Of String, String) In TmpDrtDic
            DrtGrd.Rows.Add(DesRec.Key, DesRec.Value)
          Next
        End If
      End If
    End Using
  End Sub

  ''' <summary>
  ''' Same immediate commit as for AutGrd, so cell values are current when Accept_Click or
  ''' DrtExp_Click reads them.
  ''' </summary>
  Private Sub DrtGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
      Handles DrtGrd.CurrentCellDirtyStateChanged
    If DrtGrd.IsCurrentCellDirty Then
      DrtGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End If
  End Sub
  Private Sub DrtPrt_Click(sender As Object, e As EventArgs) Handles DrtPrt.Click
    SupExtDataGrid.SendToBrowser(DrtGrd)
  End Sub

  ''' <summary>
  ''' Sorts on the key column, as AutSrt_Click does for the auto format grid.
  ''' </summary>
  Private Sub DrtSrt_Click(sender As Object, e As EventArgs) Handles DrtSrt.Click
    GenDataGrid.Sort(DrtGrd, 0, "A")
  End Sub

  ''' <summary>
  ''' Passes False as the second argument, as the Excel exports in this form do.
  ''' </summary>
  Private Sub DrtWrd_Click(sender As Object, e As EventArgs) Handles DrtWrd.Click
    GenDataGrid.SendToWord(DrtGrd, False)
  End Sub
End Class
