' Imports survey points located by station and offset along a drawing alignment from a CSV or text
' file, previews them in a grid, then creates the checked ones as points in a named point group.
' Load restores the column layout from the registry and fills the alignment and point group lists;
' FilLod puts the raw file into RawTxt; TbrCal parses each line, either split on a delimiter or
' cut at fixed columns, turns station and offset into northing and easting, and fills WrkGrd;
' Accept reads the checked grid rows back into new points. AliInf holds the alignment used for
' locating and is reset by list selection, picking and each calculation. The layout settings are
' written back to the registry when the form closes.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

Public Class AliPntImport
  ''' <summary>
  ''' Alignment info set by the list change, the pick button and TbrCal. TbrCal always reloads it
  ''' from AliLst.Text, so a picked alignment only takes effect through the list text.
  ''' </summary>
  Dim AliInf As Alignments.AlignInfo = Nothing
  ''' <summary>
  ''' Registry subkey under "MapWorks" for the saved layout, and also the help topic key passed to
  ''' ShowHelp.
  ''' </summary>
  Dim ObjKey As String = "AliPntImp"

  '/================================================================================
  Private Sub Accept_Click(sender As Object, e As System.EventArgs) Handles Accept.Click

    ' More than one grid row is required; otherwise the user is told there is nothing to process.
    If WrkGrd.RowCount > 1 Then
      Dim NewPts As List(Of SurveyPoint) = New List(Of SurveyPoint)
      For hr = 0 To WrkGrd.Rows.Count - 1
        ' Column 0 is the include checkbox, which TbrCal sets to True on every row it adds.
        If WrkGrd(0, hr).Value = True Then
          Dim SurPnt As SurveyPoint = New SurveyPoint
          ' Column 1 is read by index and the rest by name; both must agree with the value order
          ' TbrCal uses in Rows.Add.
          SurPnt.Point = CType(WrkGrd(1, hr).Value, String)
          SurPnt.Northing = CType(WrkGrd("PntNor", hr).Value, Double)
          SurPnt.Easting = CType(WrkGrd("PntEas", hr).Value, Double)
          SurPnt.Elevation = CType(WrkGrd("PntElv", hr).Value, Double)
          SurPnt.RawDescription = CType(WrkGrd("PntDes", hr).Value, String)
          NewPts.Add(SurPnt)
        End If
      Next
      Using Poics As Transaction = ActDbs.TransactionManager.StartTransaction
        ' A shortfall in the returned count only raises a warning. The transaction is still
        ' committed, so any points that were created are kept and the form closes.
        If Points.Add(NewPts, False, PntGrp.Text).Count < NewPts.Count Then MsgBox("Error Creating One or More Points", MsgBoxStyle.Exclamation, Me.Text)
        Poics.Commit()
      End Using
      Me.Close()
    Else
      MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Me.Text)
    End If

  End Sub

  '/================================================================================
  Private Sub AliLst_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AliLst.SelectedIndexChanged

    ' No Commit is called; the transaction only scopes the alignment lookup by name.
    Using Aliics As Transaction = ActDbs.TransactionManager.StartTransaction
      AliInf = Alignments.GetInfo(AliLst.Text)
    End Using

  End Sub

  '/================================================================================
  Private Sub AliPik_Click(sender As Object, e As System.EventArgs) Handles AliPik.Click

    ' No entity class filter is set, so any entity can be picked; whether it is an alignment is
    ' judged afterwards from HorOid.
    Dim PntOpt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
    PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    Dim EntRes As PromptEntityResult = ActEdt.GetEntity(PntOpt)
    If EntRes.Status = PromptStatus.OK Then
      Dim AliOid As ObjectId = EntRes.ObjectId

      Using Pikics As Transaction = ActDbs.TransactionManager.StartTransaction
        ' AliInf is replaced even when the pick is not an alignment; only the list text and the
        ' echo depend on HorOid being valid.
        AliInf = Alignments.GetInfo(AliOid)
        If AliInf.HorOid.IsValid Then
          AliLst.Text = AliInf.AliNam
          EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam &
                     " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
        End If
      End Using
    End If

  End Sub

  '/================================================================================
  Private Sub Cancel_Click(sender As Object, e As System.EventArgs) Handles Cancel.Click

    Me.Close()

  End Sub

  '/================================================================================
  Private Sub DoGray()

    ' An empty delimiter means fixed-width mode, where the start and width boxes and the ruler are
    ' used. With a delimiter, only the field number boxes stay enabled.
    If GenStrings.IsInvalid(FldDel.Text) Then
      RulTop.Enabled = True
      RulBot.Enabled = True
      RulBar.Enabled = True

      PntFld.Enabled = True : PntBeg.Enabled = True : PntWid.Enabled = True
      StaFld.Enabled = True : StaBeg.Enabled = True : StaWid.Enabled = True
      OfsFld.Enabled = True : OfsBeg.Enabled = True : OfsWid.Enabled = True
      ElvFld.Enabled = True : ElvBeg.Enabled = True : ElvWid.Enabled = True
      DesFld.Enabled = True : DesBeg.Enabled = True : DesWid.Enabled = True
    Else
      RulTop.Enabled = False
      RulBot.Enabled = False
      RulBar.Enabled = False

      PntFld.Enabled = True : PntBeg.Enabled = False : PntWid.Enabled = False
      StaFld.Enabled = True : StaBeg.Enabled = False : StaWid.Enabled = False
      OfsFld.Enabled = True : OfsBeg.Enabled = False : OfsWid.Enabled = False
      ElvFld.Enabled = True : ElvBeg.Enabled = False : ElvWid.Enabled = False
      DesFld.Enabled = True : DesBeg.Enabled = False : DesWid.Enabled = False
    End If

  End Sub

  '/================================================================================
  Private Sub RangeEvent(sender As Object, e As System.EventArgs) Handles PntBeg.Enter, _
                                                                          PntBeg.Leave, _
                                                                          PntWid.Enter, _
                                                                          PntWid.Leave, _
                                                                          StaBeg.Enter, _
                                                                          StaBeg.Leave, _
                                                                          StaWid.Enter, _
                                                                          StaWid.Leave, _
                                                                          ElvBeg.Enter, _
                                                                          ElvBeg.Leave, _
                                                                          ElvWid.Enter, _
                                                                          ElvWid.Leave, _
                                                                          OfsBeg.Enter, _
                                                                          OfsBeg.Leave, _
                                                                          OfsWid.Enter, _
                                                                          OfsWid.Leave, _
                                                                          DesBeg.Enter, _
                                                                          DesBeg.Leave, _
                                                                          DesWid.Enter, _
                                                                          DesWid.Leave

    ' The ruler is 99 spaces, the same width TbrCal pads each fixed-width line to, so the letters
    ' line up with the raw text columns.
    Dim LinStr As String = StrDup(99, " ")

    ' Spans are drawn only in fixed-width mode, and only for fields whose field number box holds a
    ' number. With the defaults (station 1/10, offset 20/10, elevation 30/10) the bar shows runs
    ' of ten S, O and E.
    If GenStrings.IsInvalid(FldDel.Text) Then
      If IsNumeric(PntFld.Text) Then GenStrings.SetMiddle(LinStr, GenStrings.ToInteger(PntBeg.Text), GenStrings.ToInteger(PntWid.Text), StrDup(GenStrings.ToInteger(PntWid.Text), "P"))
      If IsNumeric(StaFld.Text) Then GenStrings.SetMiddle(LinStr, GenStrings.ToInteger(StaBeg.Text), GenStrings.ToInteger(StaWid.Text), StrDup(GenStrings.ToInteger(StaWid.Text), "S"))
      If IsNumeric(OfsFld.Text) Then GenStrings.SetMiddle(LinStr, GenStrings.ToInteger(OfsBeg.Text), GenStrings.ToInteger(OfsWid.Text), StrDup(GenStrings.ToInteger(OfsWid.Text), "O"))
      If IsNumeric(ElvFld.Text) Then GenStrings.SetMiddle(LinStr, GenStrings.ToInteger(ElvBeg.Text), GenStrings.ToInteger(ElvWid.Text), StrDup(GenStrings.ToInteger(ElvWid.Text), "E"))
      If IsNumeric(DesFld.Text) Then GenStrings.SetMiddle(LinStr, GenStrings.ToInteger(DesBeg.Text), GenStrings.ToInteger(DesWid.Text), StrDup(GenStrings.ToInteger(DesWid.Text), "D"))
    End If
    RulBar.Text = LinStr

  End Sub

  '/================================================================================
  Private Sub FilLod_Click(sender As Object, e As System.EventArgs) Handles FilLod.Click

    Dim OpnFil As OpenFileDialog = New OpenFileDialog With {.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Text Files (*.txt)|*.txt"}
    If OpnFil.ShowDialog = Windows.Forms.DialogResult.OK Then
      Dim RawDat As String = My.Computer.FileSystem.ReadAllText(OpnFil.FileName)
      ' Doubled line breaks are collapsed repeatedly until none remain, so runs of blank lines
      ' shrink to nothing. A trailing break is then dropped, so RawTxt.Lines has no empty last
      ' entry.
      Do While RawDat.Contains(Environment.NewLine & Environment.NewLine)
        RawDat = RawDat.Replace(Environment.NewLine & Environment.NewLine, Environment.NewLine)
      Loop
      If RawDat.EndsWith(Environment.NewLine) Then RawDat = RawDat.Substring(0, RawDat.Length - Environment.NewLine.Length)
      RawTxt.SuspendLayout()
      RawTxt.Text = RawDat
      RawTxt.ResumeLayout()
      RawFrm.Text = "Raw File [" & OpnFil.FileName & "]"
    End If

  End Sub

  '/================================================================================
  Private Sub FldDel_Validated(sender As Object, e As System.EventArgs) Handles FldDel.Validated

    ' The ruler is redrawn first so it goes blank as soon as a delimiter is entered, then the
    ' controls are enabled or disabled to match.
    RangeEvent(Nothing, Nothing)
    DoGray()

  End Sub

  '/================================================================================
  Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' Every layout box is saved under the same value names Load reads back, so the next session
    ' starts with this layout.
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PntFld", PntFld.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PntBeg", PntBeg.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "PntWid", PntWid.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "StaFld", StaFld.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "StaBeg", StaBeg.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "StaWid", StaWid.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsFld", OfsFld.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsBeg", OfsBeg.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsWid", OfsWid.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvBeg", ElvBeg.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvWid", ElvWid.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "DesFld", DesFld.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "DesBeg", DesBeg.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "DesWid", DesWid.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "FldDel", FldDel.Text)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "HdrIgn", HdrIgn.Text)

  End Sub

  '/================================================================================
  Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
    ' Defaults: station in field 1 or columns 1–10, offset in field 2 or from column 20 width 10,
    ' elevation in field 3 or from column 30 width 10. Point name and description are off because
    ' their field numbers are empty, the delimiter is empty (fixed-width mode), and no header
    ' lines are skipped.
    PntFld.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntFld", ""), String)
    PntBeg.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntBeg", ""), String)
    PntWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntWid", ""), String)
    StaFld.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaFld", "1"), String)
    StaBeg.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaBeg", "1"), String)
    StaWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaWid", "10"), String)
    OfsFld.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "OfsFld", "2"), String)
    OfsBeg.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "OfsBeg", "20"), String)
    OfsWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "OfsWid", "10"), String)
    ElvFld.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvFld", "3"), String)
    ElvBeg.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvBeg", "30"), String)
    ElvWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvWid", "10"), String)
    DesFld.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DesFld", ""), String)
    DesBeg.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DesBeg", ""), String)
    DesWid.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "DesWid", ""), String)
    FldDel.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "FldDel", ""), String)
    HdrIgn.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "HdrIgn", "0"), String)

    Using HorOpn As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim AliLis As List(Of String) = Alignments.GetList
      ' Without alignments nothing can be located, so Calculate and Accept are disabled; the Shown
      ' handler then warns the user.
      If AliLis.Count > 0 Then
        AliLst.Items.AddRange(AliLis.ToArray)
        AliLst.SelectedIndex = 0
      Else
        TbrCal.Enabled = False
        Accept.Enabled = False
      End If
      Dim GrpNams As List(Of String) = Points.GroupNames
      ' With no existing groups the list stays empty and whatever the user types in PntGrp is
      ' passed to Points.Add.
      If GrpNams.Count > 0 Then
        PntGrp.Items.AddRange(GrpNams.ToArray)
        PntGrp.SelectedIndex = 0
      End If
    End Using

    ' Draws the ruler for the restored layout.
    RangeEvent(Nothing, Nothing)

  End Sub

  '/================================================================================
  Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

    If AliLst.Items.Count = 0 Then MsgBox("No Alignments Found!", MsgBoxStyle.Exclamation, Me.Text)

  End Sub

  '/================================================================================
  Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click

    ShowHelp(ActEdt, ObjKey)

  End Sub

  '/================================================================================
  Private Sub TbrCal_Click(sender As System.Object, e As System.EventArgs) Handles TbrCal.Click

    If GenStrings.IsValid(RawTxt.Text) Then
      Using CalTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        WrkGrd.Rows.Clear()
        WrkGrd.SuspendLayout()
        ' The alignment is reloaded from the list text on every run, so the grid always reflects
        ' the current selection.
        AliInf = Alignments.GetInfo(AliLst.Text)
        Me.Cursor = Cursors.WaitCursor : GenSystem.DoEvents()

        ' PntSta lives outside the loop and keeps its value between records. In fixed-width mode a
        ' line whose station columns are blank or not numeric reuses the previous station: after
        ' "100.00 ... 5.0", a line with only "-5.0" in the offset columns gives station 100.00,
        ' offset -5.0.
        Dim RecNum As Integer = 0, PntSta As String = "", StaStr As String = ""
        Dim RecLis = New List(Of String)(RawTxt.Lines)
        ProgressInit(ActEdt, "Evaluating: ", RecLis.Count)
        For Each RecDat As String In RecLis
          ' Blank lines are skipped and not counted, so HdrIgn counts only non-blank records; with
          ' HdrIgn = 1 the first non-blank line is treated as a header.
          If GenStrings.IsValid(RecDat) Then
            RecNum += 1
            If RecNum > GenStrings.ToInteger(HdrIgn.Text) Then
              ' Per-record defaults: name "<Auto>", offset and elevation zero, no description.
              ' These apply when a field is switched off.
              Dim PntNam As String = "<Auto>", PntOfs As String = "0.00", PntElv As String = "0.00", PntDes As String = ""
              If GenStrings.IsValid(FldDel.Text) Then
                ' Only the first character of the delimiter is used. Field numbers are 1-based,
                ' and a number past the last field makes Item throw, which stops the run.
                Dim RecFld As List(Of String) = New List(Of String)(RecDat.Split(CChar(FldDel.Text)))
                If IsNumeric(PntFld.Text) Then PntNam = RecFld.Item(GenStrings.ToInteger(PntFld.Text) - 1).Trim
                If IsNumeric(StaFld.Text) Then PntSta = RecFld.Item(GenStrings.ToInteger(StaFld.Text) - 1).Trim
                If IsNumeric(OfsFld.Text) Then PntOfs = RecFld.Item(GenStrings.ToInteger(OfsFld.Text) - 1).Trim
                If IsNumeric(ElvFld.Text) Then PntElv = RecFld.Item(GenStrings.ToInteger(ElvFld.Text) - 1).Trim
                If IsNumeric(DesFld.Text) Then PntDes = RecFld.Item(GenStrings.ToInteger(DesFld.Text) - 1).Trim
              Else
                ' Short lines are padded to 99 characters. Mid takes the 1-based start and width
                ' straight from the text boxes through implicit conversion.
                Dim LinStr As String = RecDat & StrDup(Math.Max(0, 99 - Len(RecDat)), " ")
                If IsNumeric(PntFld.Text) Then PntNam = Trim(Mid(LinStr, PntBeg.Text, PntWid.Text))
                ' Station and offset are always cut in fixed-width mode; only name, elevation and
                ' description depend on their field number boxes.
                StaStr = Trim(Mid(LinStr, StaBeg.Text, StaWid.Text))
                PntOfs = Trim(Mid(LinStr, OfsBeg.Text, OfsWid.Text))
                If IsNumeric(ElvFld.Text) Then PntElv = Trim(Mid(LinStr, ElvBeg.Text, ElvWid.Text))
                If IsNumeric(DesFld.Text) Then PntDes = Trim(Mid(LinStr, DesBeg.Text, DesWid.Text))
              End If
              ' A station cut from fixed columns is accepted only when it is numeric; otherwise
              ' the earlier PntSta stands.
              If StaStr.Length > 0 AndAlso IsNumeric(StaStr) Then PntSta = StaStr
              ' A row is produced only when both a station and an offset are present; in delimited
              ' mode the offset falls back to "0.00" when its field is off.
              If PntSta.Length > 0 AndAlso PntOfs.Length > 0 Then
                Dim PntNam2 As String = CStr(IIf(GenStrings.IsInvalid(PntNam), "<Auto>", PntNam))
                Dim IntSta As Double = GenStrings.ToDouble(PntSta)
                Dim IntOfs As Double = GenStrings.ToDouble(PntOfs)
                Dim IntElv As Double = GenStrings.ToDouble(PntElv)
                ' Northing and easting start as NaN and go into the grid with whatever
                ' PointLocation leaves in them.
                Dim NorVal As Double = Double.NaN : Dim EasVal As Double = Double.NaN
                Alignments.PointLocation(AliInf.HorOid, IntSta, IntOfs, NorVal, EasVal)
                ' The array order must match the grid column order. NorVal lands in the Northing
                ' column and EasVal in the Easting column purely by position.
                WrkGrd.Rows.Add(New Object() {True, PntNam2, IntSta, IntOfs, NorVal, EasVal, IntElv, PntDes})
              End If
            End If
          End If
          ' Progress advances once per raw line, including blank and header lines, which matches
          ' the count given to ProgressInit.
          ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        ' Clearing the current cell leaves no row highlighted after the fill.
        WrkGrd.CurrentCell = Nothing
        WrkGrd.ResumeLayout()
        Me.Cursor = Cursors.Default : GenSystem.DoEvents()

      End Using
    Else
      MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Me.Text)
    End If

  End Sub

  '/================================================================================
  Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click

    ' Copies the grid as it stands after TbrCal or any user edits; the other toolbar buttons below
    ' export the same grid to other targets.
    GenDataGrid.Copy(WrkGrd)

  End Sub

  '/================================================================================
  Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click

    ' Sends the current grid to Excel through the shared GenDataGrid helper.
    GenDataGrid.SendToExcel(WrkGrd, False)

  End Sub

  '/================================================================================
  Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrPrt.Click

    ' Printing goes through the browser output of the SupExtDataGrid helper, not GenDataGrid.
    SupExtDataGrid.SendToBrowser(WrkGrd)

  End Sub

  '/================================================================================
  Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click

    GenDataGrid.SendToFile(WrkGrd)

  End Sub

  '/================================================================================
  Private Sub TbrTbl_Click(sender As System.Object, e As System.EventArgs) Handles TbrTbl.Click

    ' Sends the grid to a table through SupExtDataGrid.
    SupExtDataGrid.SendToTable(WrkGrd)

  End Sub

  '/================================================================================
  Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click

    ' Sends the current grid to Word through GenDataGrid.
    GenDataGrid.SendToWord(WrkGrd, False)

  End Sub

End Class
