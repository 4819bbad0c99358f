' Loads comma-separated point lines of latitude and longitude from a text file. It parses them in
' one of three angle formats, optionally transforms them from a source to a target coordinate
' system, and shows them in a grid. It then saves them as drawing points in a chosen group or as a
' point file. Data flows from the file into RawTxt, then through PrcDat_Click into ResGrd, then
' through Accept_Click into SurveyPoint objects. Coordinate system names, the angle format and the
' output choice are written to the registry on close and read back on load.
Imports System.IO
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class PrjCnvLatLon
  ''' <summary>
  ''' Help topic key passed to ShowHelp.
  ''' </summary>
  Dim ObjKey As String = "PrjCnvLlc"

  ''' <summary>
  ''' Rebuilds a SurveyPoint from each grid row in the column order PrcDat_Click writes: latitude
  ''' goes to Northing and longitude to Easting. The form closes only when no error message was set,
  ''' so the user can retry after a failure.
  ''' </summary>
  Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
    If ResGrd.Rows.Count > 0 Then
      Dim PntLst As New List(Of SurveyPoint)
      For I As Integer = 0 To ResGrd.Rows.Count - 1
        Dim TemPnt As New SurveyPoint
        TemPnt.Point = ResGrd(0, I).Value
        TemPnt.Northing = ResGrd(1, I).Value
        TemPnt.Easting = ResGrd(2, I).Value
        TemPnt.Elevation = ResGrd(3, I).Value
        TemPnt.RawDescription = ResGrd(4, I).Value
        TemPnt.FullDescription = TemPnt.RawDescription
        PntLst.Add(TemPnt)
      Next
      Dim ErrMsg As String = ""
      Me.Cursor = Cursors.WaitCursor
      ' DoEvents lets the wait cursor repaint before the possibly long write.
      DoEvents()

      If OutDwg.Checked Then
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
          ' Points.Add returns the points it created, so a shorter result counts as a failure; the
          ' transaction is committed either way, keeping any points that were made.
          If Points.Add(PntLst, True, PntGrp.Text).Count < PntLst.Count Then ErrMsg = "Error Creating One or More Points"
          ActTrn.Commit()
        End Using
      ElseIf OutFil.Checked Then
        ' When neither output option is checked nothing is written, ErrMsg stays empty and the
        ' form simply closes.
        If Not PointSupport.PntFileWrite(PntFil.Text, PntLst) Then
          ErrMsg = "Error Creating File:" & vbCrLf & PntFil.Text
        End If
      End If

      Me.Cursor = Cursors.Default
      DoEvents()
      If GenStrings.IsValid(ErrMsg) Then
        MsgBox(ErrMsg, vbExclamation, Me.Text)
      Else
        Me.Close()
      End If
    Else
      MsgBox("Nothing in Grid to Save", vbExclamation, Me.Text)
    End If

  End Sub

  Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Only loads the raw text, using the system default encoding; nothing is parsed until PrcDat is
  ''' clicked.
  ''' </summary>
  Private Sub FilSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatSel.Click
    Dim OpnFilDlg As New OpenFileDialog
    OpnFilDlg.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Text Files (*.txt)|*.txt"
    OpnFilDlg.Title = "Select Input File"
    If OpnFilDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      DatFil.Text = OpnFilDlg.FileName
      RawTxt.Text = My.Computer.FileSystem.ReadAllText(DatFil.Text, System.Text.Encoding.Default)
    End If
    OpnFilDlg.Dispose()
  End Sub

  ''' <summary>
  ''' Keys match those read in MainForm_Load, so the next session starts with the same systems and
  ''' options.
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    RegPutValue("MapWorks", "PrjGenCfg", "LstSrc", SrcTxt.Text)
    RegPutValue("MapWorks", "PrjGenCfg", "LstTar", TarTxt.Text)
    RegPutValue("MapWorks", "PrjGenCfg", "UseDpd", UseDPD.Checked)
    RegPutValue("MapWorks", "PrjGenCfg", "UseDmx", UseDMX.Checked)
    RegPutValue("MapWorks", "PrjGenCfg", "UseDms", UseDMS.Checked)
    RegPutValue("MapWorks", "PrjGenCfg", "OutDwg", OutDwg.Checked)
    RegPutValue("MapWorks", "PrjGenCfg", "OutFil", OutFil.Checked)
  End Sub

  ''' <summary>
  ''' Defaults on first use are file output and decimal degrees. The saved systems are applied only
  ''' when both exist. The Validated handlers are called directly so numeric codes resolve and
  ''' descriptions fill in.
  ''' </summary>
  Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    If DarkTheme(ActEdt) Then Me.SetDark(AppUseBlu)
    If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
    Dim SrcSys As String = CType(RegGetValue("MapWorks", "PrjGenCfg", "LstSrc", ""), String)
    Dim TarSys As String = CType(RegGetValue("MapWorks", "PrjGenCfg", "LstTar", ""), String)
    OutDwg.Checked = CType(RegGetValue("MapWorks", "PrjGenCfg", "OutDwg", False), Boolean)
    OutFil.Checked = CType(RegGetValue("MapWorks", "PrjGenCfg", "OutFil", True), Boolean)
    UseDPD.Checked = CType(RegGetValue("MapWorks", "PrjGenCfg", "UseDpd", True), Boolean)
    UseDMX.Checked = CType(RegGetValue("MapWorks", "PrjGenCfg", "UseDmx", False), Boolean)
    UseDMS.Checked = CType(RegGetValue("MapWorks", "PrjGenCfg", "UseDms", False), Boolean)
    If GenStrings.IsValid(SrcSys) And GenStrings.IsValid(TarSys) Then
      SrcTxt.Text = SrcSys : SrcTxt_Validated(Nothing, Nothing)
      TarTxt.Text = TarSys : TarTxt_Validated(Nothing, Nothing)
    End If
    Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
      PntGrp.Items.AddRange(Points.GroupNames.ToArray)
      ' Selecting index 0 requires at least one point group name.
      PntGrp.SelectedIndex = 0
    End Using
    ExpFmt.Items.AddRange(PointSupport.PntExportFilters.ToArray)
    ExpFmt.Text = ExpFmt.Items(0)
    ' When run from a bundle folder the system boxes become read-only, so only the Select buttons
    ' can change them.
    If My.Application.Info.DirectoryPath.Contains(".bundle") Then
      SrcTxt.ReadOnly = True : TarTxt.ReadOnly = True
    End If
    Cancel.Focus()
  End Sub

  ''' <summary>
  ''' Shared by both output options; it enables only the controls that belong to the checked output.
  ''' </summary>
  Private Sub OutOpt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OutDwg.CheckedChanged, OutFil.CheckedChanged
    PntLbl.Enabled = OutDwg.Checked : PntGrp.Enabled = OutDwg.Checked
    NamLbl.Enabled = OutFil.Checked : FmtLbl.Enabled = OutFil.Checked
    PntFil.Enabled = OutFil.Checked : PntSel.Enabled = OutFil.Checked
    ExpFmt.Enabled = OutFil.Checked
  End Sub

  ''' <summary>
  ''' Selects the first export format whose text contains the file's extension, e.g. "pts.csv" gives
  ''' ".CSV", which matches a filter listing "*.csv". With no extension the empty string matches
  ''' item 0.
  ''' </summary>
  Private Sub PntFil_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PntFil.TextChanged
    Dim TemExt As String = Path.GetExtension(PntFil.Text).ToUpper
    For I As Integer = 0 To ExpFmt.Items.Count - 1
      If ExpFmt.Items(I).ToString.ToUpper.Contains(TemExt) Then
        ExpFmt.SelectedIndex = I
        Return
      End If
    Next
  End Sub

  Private Sub PntSel_Click(ByVal sender As System.Object, e As System.EventArgs) Handles PntSel.Click
    Dim SavDlg As New SaveFileDialog
    SavDlg.Filter = ExtFilters(PointSupport.PntExportFilters)
    SavDlg.Title = "Select Output File"
    ' Prompting is off, so an existing file can be chosen without confirmation.
    SavDlg.OverwritePrompt = False
    If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
      PntFil.Text = SavDlg.FileName
    End If
    SavDlg.Dispose()
  End Sub

  ''' <summary>
  ''' Text of 40 characters or fewer is ignored. Lines split on CR alone; the LF left at the start
  ''' of the next line is removed by Trim. Each line is read as name, latitude, longitude, then
  ''' optional elevation and description. A line with fewer than three fields throws on indexing.
  ''' </summary>
  Private Sub PrcDat_Click(sender As Object, e As System.EventArgs) Handles PrcDat.Click
    If RawTxt.Text.Length > 40 Then
      ResGrd.Rows.Clear()
      ResGrd.SuspendLayout()
      Dim NxtRow As Integer = 0
      Dim AllTxt As String = RawTxt.Text
      If AllTxt.EndsWith(vbCrLf) Then AllTxt = AllTxt.Substring(0, AllTxt.Length - 2)
      Dim WrkPnts As New List(Of Point3d)
      ' Systems are compared as text; equal names skip the transform, so the grid keeps the parsed
      ' values.
      Dim NeedTrn As Boolean = SrcTxt.Text <> TarTxt.Text
      Dim AllLns As New List(Of String)(AllTxt.Split(vbCr))
      AllLns.RemoveAll(Function(TemLin As String) TemLin.Trim.Length = 0)
      ' One row is pre-added per non-blank line, so NxtRow addresses rows directly.
      ResGrd.Rows.Add(AllLns.Count)
      For Each AllLin As String In AllLns
        AllLin = AllLin.Trim
        Dim TemDsc As String = ""
        Dim TemLat, TemLon, TemEle As Double
        Dim TemAry As New List(Of String)(AllLin.Split(","c))
        ' In the DMS and degrees-minutes formats a lone fourth field is an elevation if numeric
        ' and a description otherwise. In the decimal format, three fields give elevation 0 and a
        ' fourth field is always read as elevation.
        If UseDMS.Checked Then
          TemLon = Dms2DD(TemAry(2))
          TemLat = Dms2DD(TemAry(1))
          If TemAry.Count = 4 Then
            If IsNumeric(TemAry(3)) Then
              TemEle = ToDouble(TemAry(3))
            Else
              TemDsc = TemAry(3)
            End If
          ElseIf TemAry.Count = 5 Then
            TemEle = ToDouble(TemAry(3))
            TemDsc = TemAry(4)
          End If
        ElseIf UseDPD.Checked Then
          If TemAry.Count = 3 Then
            TemLon = ToDouble(TemAry(2))
            TemLat = ToDouble(TemAry(1))
            TemEle = 0.0
          Else
            TemLon = ToDouble(TemAry(2))
            TemLat = ToDouble(TemAry(1))
            TemEle = ToDouble(TemAry(3))
          End If
          If TemAry.Count = 5 Then TemDsc = TemAry(4)
        ElseIf UseDMX.Checked Then
          TemLon = Dm2DD(TemAry(2))
          TemLat = Dm2DD(TemAry(1))
          If TemAry.Count = 4 Then
            If IsNumeric(TemAry(3)) Then
              TemEle = ToDouble(TemAry(3))
            Else
              TemDsc = TemAry(3)
            End If
          ElseIf TemAry.Count = 5 Then
            TemEle = ToDouble(TemAry(3))
            TemDsc = TemAry(4)
          End If
        End If
        TemDsc = StripTerminator(TemDsc)
        ResGrd(0, NxtRow).Value = TemAry(0)
        ResGrd(1, NxtRow).Value = TemLat
        ResGrd(2, NxtRow).Value = TemLon
        ResGrd(3, NxtRow).Value = TemEle
        ResGrd(4, NxtRow).Value = TemDsc
        ' Point3d takes longitude as X and latitude as Y, matching what TransformPoints consumes
        ' and returns.
        If NeedTrn Then WrkPnts.Add(New Point3d(TemLon, TemLat, TemEle))
        NxtRow += 1
      Next
      If NeedTrn Then
        ' The results are matched to grid rows by index, so they must keep input order and count.
        ' Only the latitude and longitude columns are overwritten; the elevation column keeps its
        ' parsed value.
        WrkPnts = Project.TransformPoints(SrcTxt.Text, TarTxt.Text, WrkPnts)
        ProgressInit(ActEdt, "Populating: ", WrkPnts.Count)
        For I As Integer = 0 To ResGrd.RowCount - 1
          Dim TemPnt As Point3d = WrkPnts.Item(I)
          ResGrd(1, I).Value = TemPnt.Y
          ResGrd(2, I).Value = TemPnt.X
          ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
      End If
      ' Clearing the current cell leaves no row highlighted when the grid is redrawn.
      ResGrd.CurrentCell = Nothing : ResGrd.AutoResizeColumns()
      ResGrd.ResumeLayout()
    End If
  End Sub

  Private Sub SrcSel_Click(sender As System.Object, e As System.EventArgs) Handles SrcSel.Click
    Dim TemSys As String = Project.SelectSystem(SrcTxt.Text)
    If TemSys.Length > 0 Then
      SrcTxt.Text = TemSys : SrcTxt_Validated(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' A purely numeric entry is treated as an EPSG code and replaced by its alias before the
  ''' description is looked up.
  ''' </summary>
  Private Sub SrcTxt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SrcTxt.Validated
    If GenStrings.IsValid(SrcTxt.Text) Then
      If IsNumeric(SrcTxt.Text) Then SrcTxt.Text = Project.FindAliasFromEpsg(CInt(SrcTxt.Text))
      Dim SrcInf As Project.PrjDatRec = Project.SystemDetails(SrcTxt.Text)
      SrcDes.Text = Project.DisplayDescription(SrcInf)
    End If
  End Sub

  Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  Private Sub TarSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarSel.Click
    Dim TemSys As String = Project.SelectSystem(TarTxt.Text)
    If TemSys.Length > 0 Then
      TarTxt.Text = TemSys : TarTxt_Validated(Nothing, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Same resolution as SrcTxt_Validated, applied to the target system.
  ''' </summary>
  Private Sub TarTxt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TarTxt.Validated
    If GenStrings.IsValid(TarTxt.Text) Then
      If IsNumeric(TarTxt.Text) Then TarTxt.Text = Project.FindAliasFromEpsg(CInt(TarTxt.Text))
      Dim TarInf As Project.PrjDatRec = Project.SystemDetails(TarTxt.Text)
      TarDes.Text = Project.DisplayDescription(TarInf)
    End If
  End Sub

  ''' <summary>
  ''' The toolbar handlers each pass the whole result grid to a shared export helper: clipboard,
  ''' spreadsheet, browser, file, drawing table or document.
  ''' </summary>
  Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
    DotNetSupp.GenDataGrid.SendToClipboard(ResGrd)
  End Sub

  Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
    DotNetSupp.GenDataGrid.SendToExcel(ResGrd, False)
  End Sub

  Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
    SupExtDataGrid.SendToBrowser(ResGrd)
  End Sub

  Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
    DotNetSupp.GenDataGrid.SendToFile(ResGrd)
  End Sub

  Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
    SendToTable(ResGrd)
  End Sub

  Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
    DotNetSupp.GenDataGrid.SendToWord(ResGrd, False)
  End Sub

End Class
