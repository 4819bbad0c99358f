' Finds the coordinate systems whose extents enclose a typed or picked point and lists them in a
' grid. The point comes from the horizontal and vertical text boxes, which the user can fill by
' typing, by picking in the editor (UseWin) or from the centre of the drawing extents (UseExt).
' PrcDat asks Project.FindSystems for matches in the drawing units read at load, optionally
' narrows them with a Like filter, and fills one grid row per system. Accept assigns the selected
' row's system to the drawing, and the toolbar buttons send the grid to clipboard, Excel, Word,
' file, table, browser or a KML file. Each Project call runs inside a transaction on the active
' database that is committed afterwards.
Imports DotNetSupp

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' ObjKey is the key passed to ShowHelp. DwgUni stays Undefined until MainForm_Load replaces it
''' with the UniVal of SystemDetails(""), and PrcDat_Click passes it to FindSystems as the units of
''' the typed point.
''' </summary>
Public Class PrjFindSystem
  '
  '===================================================================
  Private ObjKey As String = "PrjFndSys"
  '
  Private DwgUni As Integer = UnitsValue.Undefined
  '
  '------------------------------------------------------------------
  Private Sub Accept_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) Handles Accept.Click
    '
    If (ResGrd.SelectedRows.Count = 1) Then
      '
      Dim DwgCod As String = CStr(ResGrd(0, ResGrd.SelectedRows(0).Index).Value)
      '
      Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
        '
        Project.DwgCodeSet(DwgCod)
        '
        Trans.Commit()
      End Using
      '
      EchoString(ActEdt, "DS> [" + DwgCod + "] Current System Assigned", True)
    End If

  End Sub
  '
  '------------------------------------------------------------------
  Private Sub MainForm_FormClosing(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub MainForm_Load(ByVal sender As Object, _
         ByVal e As System.EventArgs) Handles MyBase.Load
    '
    ' -- Set the Form Theme/Description --
    If (DarkTheme(ActEdt)) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    '
    If (Not System.Diagnostics.Debugger.IsAttached) Then Text = "MapWorks " + Text
    '
    ' -- Set the Database Units --
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
      '
      DwgUni = Project.SystemDetails("").UniVal
      '
      Trans.Commit()
    End Using
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub PrcDat_Click(ByVal sender As Object, _
           ByVal e As System.EventArgs) Handles PrcDat.Click
    '
    Dim FrpPnt As Point3d = New Point3d(GenStrings.ToDouble(HorTxt.Text), GenStrings.ToDouble(VerTxt.Text), 0.0)
    '
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
      '
      Dim SysLst As List(Of String) = Project.FindSystems(FrpPnt, CType(DwgUni, UnitsValue))
      '
      If (GenStrings.IsValid(FltTxt.Text)) Then
        '
        Dim TmpLst As List(Of String) = New List(Of String)
        '
        For Each SysStr As String In SysLst
          '
          If (SysStr Like FltTxt.Text) Then TmpLst.Add(SysStr)
        Next
        '
        SysLst.Clear()
        ' The filtered names replace SysLst in place, so the rest of the method only sees matches.
        ' The pattern uses VB Like wildcards (*, ?, #, [..]), so a filter of "UTM*" keeps only
        ' names starting with UTM. If nothing matches, the list is empty, the message box is
        ' shown, and the grid keeps its earlier rows because Rows.Clear only runs when there are
        ' results.
        SysLst.AddRange(TmpLst.ToArray)
      End If
      '
      If (SysLst.Count > 0) Then
        '
        ResGrd.Rows.Clear()
        '
        Dim PrjDat As Project.PrjDatRec = Nothing
        '
        For Each SysStr As String In SysLst
          '
          PrjDat = Project.SystemDetails(SysStr)
          '
          ResGrd.Rows.Add(SysStr, PrjDat.EpsCod, PrjDat.CrdMin.X, _
                          PrjDat.CrdMin.Y, PrjDat.CrdMax.X, PrjDat.CrdMax.Y, PrjDat.DesStr)
        Next
        '
        ResGrd.CurrentCell = Nothing
        '
        StaLab.Text = "Total of (" & SysLst.Count & ") Systems Found"
        '
      Else
        '
        MsgBox("No Enclosing Systems Found", _
               MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
      End If
      '
      Trans.Commit()
    End Using
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub ShoHlp_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles ShoHlp.Click

    ' The help topic shown is chosen by ObjKey.
    ShowHelp(ActEdt, ObjKey)

  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrCpy_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrCpy.Click
    '
    GenDataGrid.SendToClipboard(ResGrd)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrExl_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrExl.Click
    '
    GenDataGrid.SendToExcel(ResGrd, False)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrKml_Click(ByVal sender As Object, _
         ByVal e As EventArgs) Handles TbrKml.Click
    '
    Using SaveDlg As New SaveFileDialog
      '
      SaveDlg.Filter = "Keyhole Markup Language (*.kml)|*.kml"
      SaveDlg.Title = "Designate Output File"
      '
      If (SaveDlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
        '
        Dim PntLst As List(Of SurveyPoint) = New List(Of SurveyPoint)
        '
        Dim FrpPnt As Point3d = New Point3d(GenStrings.ToDouble(HorTxt.Text), GenStrings.ToDouble(VerTxt.Text), 0.0)
        '
        ' -- Results --
        For Index As Integer = 0 To ResGrd.RowCount - 1

          ' Column 0 holds the system name written by PrcDat_Click, and the extent columns are
          ' read by name. A row is skipped when any of its four extents is exactly zero. The point
          ' transformed to "LL84" for every row is taken from the current text boxes, so editing
          ' them after the search changes the exported positions.
          Dim SysNam As String = CStr(ResGrd(0, Index).Value)
          '
          Dim EasMin As Double = CDbl(ResGrd(MinEas.Name, Index).Value)
          Dim NorMin As Double = CDbl(ResGrd(MinNor.Name, Index).Value)
          Dim EasMax As Double = CDbl(ResGrd(MaxEas.Name, Index).Value)
          Dim NorMax As Double = CDbl(ResGrd(MaxNor.Name, Index).Value)
          '
          If (EasMin <> 0.0 AndAlso NorMin <> 0.0 AndAlso EasMax <> 0.0 AndAlso NorMax <> 0.0) Then
            '
            Dim GeoPnt As Point3d = Project.TransformPoint(SysNam, "LL84", FrpPnt)
            '
            If (SupExtPoint3d.IsValid(GeoPnt)) Then
              '
              Dim AddObj As SurveyPoint = New SurveyPoint
              '
              AddObj.Point = SysNam
              ' The Y of the transformed point is stored as Northing and its X as Easting. The
              ' SurveyPoint's Point field carries the system name, so each KML point is labelled
              ' with the system it came from.
              AddObj.Northing = GeoPnt.Y
              AddObj.Easting = GeoPnt.X
              '
              PntLst.Add(AddObj)
            End If
          End If
        Next
        '
        If (PntLst.Count > 0) Then
          '
          IO.File.Delete(SaveDlg.FileName)
          '
          Dim PntFil As PointFile = New PointFile
          '
          PntFil.SurveyPoints = PntLst
          ' The file is deleted first so Export writes a fresh file. This only happens when at
          ' least one row produced a valid point, so an empty result leaves any existing file
          ' untouched. Afterwards Process.Start opens the exported file with whatever program the
          ' shell associates with .kml.
          PntFil.Export(SaveDlg.FileName)
          '
          If (IO.File.Exists(SaveDlg.FileName)) Then Process.Start(SaveDlg.FileName)
          '
        End If
      End If
    End Using
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrPrt_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrPrt.Click
    '
    SupExtDataGrid.SendToBrowser(ResGrd)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrSav_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrSav.Click
    '
    GenDataGrid.SendToFile(ResGrd)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrTbl_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrTbl.Click
    '
    SendToTable(ResGrd)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub TbrWrd_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles TbrWrd.Click
    '
    GenDataGrid.SendToWord(ResGrd, False)
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub UseExt_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles UseExt.Click
    '
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
      '
      ActDbs.UpdateExt(False)
      '
      Dim ExtLoc As Extents3d = New Extents3d()
      '
      ExtLoc.AddPoint(ActDbs.Extmin)
      ' UpdateExt(False) is called first so Extmin and Extmax hold the current drawing extents.
      ' The centre of the box they bound becomes the search point. For example, min (0,0) and max
      ' (100,50) give (50,25), written to the boxes as "50.00" and "25.00".
      ExtLoc.AddPoint(ActDbs.Extmax)
      '
      Dim FrpPnt As Point3d = ExtLoc.Center()
      '
      VerTxt.Text = FrpPnt.Y.ToString("F2")
      HorTxt.Text = FrpPnt.X.ToString("F2")
      '
      Trans.Commit()
    End Using
    '
  End Sub
  '
  '------------------------------------------------------------------
  Private Sub UseWin_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles UseWin.Click
    '
    FormHide(ActEdt, Me, False)
    '
    Dim PtpOpt As IntelliCAD.EditorInput.PromptPointOptions = New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf + "DS> First Corner:")
    ' The form is hidden first so the user can pick in the drawing, and it is shown again whatever
    ' the prompt returns. A cancelled or failed pick leaves both text boxes unchanged.
    Dim PtpRtn As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PtpOpt)
    '
    If (PtpRtn.Status = IntelliCAD.EditorInput.PromptStatus.OK) Then
      '
      VerTxt.Text = PtpRtn.Value.Y.ToString("F2")
      ' Only X and Y of the picked point are kept, and each is rounded to two decimals.
      ' PrcDat_Click rebuilds the point with Z set to 0.
      HorTxt.Text = PtpRtn.Value.X.ToString("F2")
    End If
    '
    FormShow(ActEdt, Me, False)
    '
  End Sub
  '
  '------------------------------------------------------------------
  '------------------------------------------------------------------
End Class
