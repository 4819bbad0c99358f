' Turns a text file of survey points into a grid of point, northing, easting, elevation and
' description, then writes the grid out as a coordinate file. Open loads the raw text into RawTxt
' and guesses the separator, which checks one of the four type options. DoGray then enables either
' the field-number boxes or the begin/width boxes to match that option. Process parses RawTxt into
' ResGrd by field number or by fixed columns, and Save builds SurveyPoint records from the grid
' for PntFileWrite. Layout settings are read from the registry under ObjKey on load and written
' back on closing.
Imports DotNetSupp

Public Class PntFileText

    Private Sub PriSel_Click(sender As Object, e As EventArgs) Handles PriSel.Click
        Dim TxtDlg As New OpenFileDialog

        TxtDlg.Filter = "All Supported Formats|*.csv;*prn;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Printer Files (*.prn)|*.prn|Ascii Text Files (*.txt)|*.txt"
        TxtDlg.Title = "Select Input File"
        ' Only OK replaces the path, so a cancel keeps whatever file was chosen before.
        If TxtDlg.ShowDialog() = DialogResult.OK Then
            PriFil.Text = TxtDlg.FileName
        End If
    End Sub

    Private Sub Open_Click(sender As Object, e As EventArgs) Handles Open.Click
        If GenStrings.IsValid(PriFil.Text) Then
            If IO.File.Exists(PriFil.Text) Then
                ' The wait cursor is set and DoEvents runs before the read loop so the cursor
                ' change shows while a large file is read.
                Cursor = Cursors.WaitCursor
                GenSystem.DoEvents()
                ' 0 means fixed columns, 1 comma, 2 tab and 3 the custom separator, matching the
                ' Select Case that checks the option below.
                Dim GuessOpt As Integer = 0
                Dim RawCont As String = ""
                Dim LinStr As String

                Using SR As New IO.StreamReader(PriFil.Text, System.Text.Encoding.Default)
                    While SR.Peek() >= 0
                        LinStr = SR.ReadLine
                        ' The guess is made from the first line that holds any separator; once
                        ' set, later lines do not change it.
                        If GuessOpt = 0 Then
                            ' A comma is tested before a tab, so a line holding both is taken as
                            ' comma separated.
                            If InStr(LinStr, ",") Then
                                GuessOpt = 1
                            ElseIf InStr(LinStr, vbTab) Then
                                GuessOpt = 2
                            ElseIf GenStrings.IsValid(FldOth.Text) And InStr(LinStr, FldOth.Text) Then
                                GuessOpt = 3
                            End If
                        End If
                        ' Each line gets a CrLf unless the text is still empty, so blank leading
                        ' lines vanish and the last line also ends in CrLf. For example, lines "",
                        ' "A", "B" give "A" CrLf "B" CrLf.
                        RawCont &= LinStr
                        RawCont &= IIf(RawCont.Length > 0, vbCrLf, "")
                    End While
                    SR.Close()
                End Using
                RawTxt.SuspendLayout()
                RawTxt.Text = RawCont
                RawTxt.ResumeLayout()
                ' When nothing matched, GuessOpt stays 0 and fixed columns are chosen.
                Select Case GuessOpt
                    Case 0
                        TypSpc.Checked = True
                    Case 1
                        TypCom.Checked = True
                    Case 2
                        TypTab.Checked = True
                    Case 3
                        TypOth.Checked = True
                End Select
                ' The type options raise TypEvent only on Click, so setting Checked in code does
                ' not refresh the enabled boxes without this call.
                DoGray()
                Cursor = Cursors.Default
                GenSystem.DoEvents()
            Else
                MsgBox("Cannot Find File Specified", MsgBoxStyle.Exclamation, Text)
            End If
        Else
            MsgBox("No File Specified", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Process_Click(sender As Object, e As EventArgs) Handles Process.Click
        If GenStrings.IsValid(RawTxt.Text) Then
            Dim Lins() As String
            Dim RowStr, PntStr, NorStr, EasStr, ElvStr, DesStr As String
            Dim LinCnt As Short
            Dim DelStr As String
            Dim FldArr() As String
            ResGrd.Rows.Clear()
            Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' DelStr is left empty for fixed columns because that branch reads by position and
            ' never splits.
            If TypCom.Checked Then
                DelStr = ","
            ElseIf TypTab.Checked Then
                DelStr = vbTab
            ElseIf TypOth.Checked Then
                DelStr = FldOth.Text
            Else
                DelStr = ""
            End If
            LinCnt = 0
            ' A trailing CrLf from Open yields an empty last element, which the IsValid test below
            ' skips along with any blank line.
            Lins = Split(RawTxt.Text, vbCrLf)
            For Each RowStr In Lins
                If GenStrings.IsValid(RowStr) Then
                    ' LinCnt counts only non-blank lines, so header skipping ignores blank lines.
                    ' It also supplies the default point number: with HdrIgn 2, the first data row
                    ' gets point 3.
                    LinCnt = LinCnt + 1
                    If LinCnt > CInt(HdrIgn.Text) Then
                        If TypSpc.Checked Then
                            ' Mid is 1-based and matches the ruler. Begin 9 with width 10 takes
                            ' columns 9 to 18. A short line gives a shorter or empty string rather
                            ' than an error. If() reads a column only when its begin is given.
                            PntStr = If(GenStrings.IsValid(PntBeg.Text), Trim(Mid(RowStr, CInt(PntBeg.Text), CInt(PntWid.Text))), Format(LinCnt, "0"))
                            NorStr = Trim(Mid(RowStr, CInt(NorBeg.Text), CInt(NorWid.Text)))
                            EasStr = Trim(Mid(RowStr, CInt(EasBeg.Text), CInt(EasWid.Text)))
                            ElvStr = If(GenStrings.IsValid(ElvBeg.Text), Trim(Mid(RowStr, CInt(ElvBeg.Text), CInt(ElvWid.Text))), "0.00")
                            DesStr = If(GenStrings.IsValid(DesBeg.Text), Trim(Mid(RowStr, CInt(DesBeg.Text), CInt(DesWid.Text))), "")
                        Else
                            ' CChar keeps only the first character of DelStr, so a custom
                            ' separator of several characters splits on its first character alone.
                            ' Open's guess, by contrast, matched the whole string.
                            FldArr = RowStr.Split(CChar(DelStr))
                            ' Field numbers are 1-based, so field 2 is read from FldArr(1).
                            PntStr = If(GenStrings.IsValid(PntFld.Text), Trim(FldArr(PntFld.Text - 1)), Format(LinCnt, "0"))
                            NorStr = Trim(FldArr(CInt(NorFld.Text) - 1))
                            EasStr = Trim(FldArr(CInt(EasFld.Text) - 1))
                            If GenStrings.IsValid(ElvFld.Text) Then
                                ElvStr = Trim(FldArr(CInt(ElvFld.Text) - 1))
                            Else
                                ' A missing elevation field becomes "0.00", the same default the
                                ' fixed-column branch uses.
                                ElvStr = "0.00"
                            End If
                            DesStr = ""
                            ' The description is read only when the row has the field given, so
                            ' a shorter row gets none.
                            If GenStrings.IsValid(DesFld.Text) AndAlso FldArr.Length >= CInt(DesFld.Text) Then
                                DesStr = Trim(FldArr(DesFld.Text - 1))
                            End If
                        End If
                        ' The column order here is the order Save reads back by index 0 to 4.
                        ResGrd.Rows.Add(New Object() {PntStr, NorStr, EasStr, ElvStr, DesStr})
                    End If
                End If
            Next
            Cursor = Cursors.Default
            GenSystem.DoEvents()
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Save_Click(sender As Object, e As EventArgs) Handles Save.Click
        If ResGrd.Rows.Count > 0 Then
            Dim SavDlg As New SaveFileDialog
            Dim PntRec As SurveyPoint
            Dim PntData As New List(Of SurveyPoint)
            ' The save filter list comes from PntExportFilters, and PntFileWrite receives the
            ' chosen file name.
            SavDlg.Filter = GenSystem.ExtFilters(PntExportFilters)
            SavDlg.Title = "Save Coordinate File"
            If SavDlg.ShowDialog = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' The progress display is sized to the row count, bumped once per row and stopped
                ' before the file is written.
                ProgressInit(ActEdt, "Processing: ", ResGrd.Rows.Count)
                For Cnt As Integer = 0 To ResGrd.Rows.Count - 1
                    PntRec = New SurveyPoint
                    ' Cells are read by index in the order Process added them: point, northing,
                    ' easting, elevation, description.
                    PntRec.Point = ResGrd.Item(0, Cnt).Value
                    PntRec.Northing = ResGrd.Item(1, Cnt).Value
                    PntRec.Easting = ResGrd.Item(2, Cnt).Value
                    PntRec.Elevation = ResGrd.Item(3, Cnt).Value
                    PntRec.RawDescription = ResGrd.Item(4, Cnt).Value
                    ' Grid rows hold only one description, so the full description is a copy of
                    ' the raw one.
                    PntRec.FullDescription = PntRec.RawDescription
                    PntData.Add(PntRec)
                    ProgressBump(ActEdt)
                Next
                Cursor = Cursors.Default
                ProgressStop(ActEdt)
                ' PntFileWrite reports failure by returning False, and that is the only error
                ' shown here.
                If Not PntFileWrite(SavDlg.FileName, PntData) Then
                    MsgBox("Error Creating File:" & vbCrLf & SavDlg.FileName, MsgBoxStyle.Exclamation, Text)
                End If
            End If
        Else
            MsgBox("Nothing in Grid to Save", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' All four type options share this handler, so any change of type re-runs DoGray.
    ''' </summary>
    Private Sub TypEvent(sender As Object, e As EventArgs) Handles TypSpc.Click, TypOth.Click, TypCom.Click, TypTab.Click
        DoGray()
    End Sub

    ''' <summary>
    ''' Fixed-column mode enables the ruler and begin/width boxes and disables the field-number
    ''' boxes; the three delimited modes do the reverse. FldOth is enabled only for the custom
    ''' separator.
    ''' </summary>
    Private Sub DoGray()
        If TypSpc.Checked Then
            RulTop.Enabled = True
            RulBot.Enabled = True
            RulBar.Enabled = True
            PntFld.Enabled = False
            NorFld.Enabled = False
            EasFld.Enabled = False
            ElvFld.Enabled = False
            DesFld.Enabled = False
            PntBeg.Enabled = True
            PntWid.Enabled = True
            NorBeg.Enabled = True
            NorWid.Enabled = True
            EasBeg.Enabled = True
            EasWid.Enabled = True
            ElvBeg.Enabled = True
            ElvWid.Enabled = True
            DesBeg.Enabled = True
            DesWid.Enabled = True
        Else
            RulTop.Enabled = False
            RulBot.Enabled = False
            RulBar.Enabled = False
            PntFld.Enabled = True
            NorFld.Enabled = True
            EasFld.Enabled = True
            ElvFld.Enabled = True
            DesFld.Enabled = True
            PntBeg.Enabled = False
            PntWid.Enabled = False
            NorBeg.Enabled = False
            NorWid.Enabled = False
            EasBeg.Enabled = False
            EasWid.Enabled = False
            ElvBeg.Enabled = False
            ElvWid.Enabled = False
            DesBeg.Enabled = False
            DesWid.Enabled = False
        End If
        If TypOth.Checked Then
            FldOth.Enabled = True
        Else
            FldOth.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Draws a marker row under the ruler showing which columns a field will take. It writes Beg -
    ''' 1 spaces, then Wid copies of the field letter. For northing with begin 9 and width 10, that
    ''' is 8 spaces then 10 N letters, covering columns 9 to 18, the same span Mid reads in Process.
    ''' </summary>
    Private Sub RangeShow(UseFld As String)
        Dim RulRow As String = ""
        Dim Beg, Wid As Integer
        Dim RuleChr As String = ""

        Select Case UseFld
            Case "Pnt"
                Beg = GenStrings.ToInteger(PntBeg.Text)
                Wid = GenStrings.ToInteger(PntWid.Text)
                RuleChr = "P"
            Case "Nor"
                Beg = GenStrings.ToInteger(NorBeg.Text)
                Wid = GenStrings.ToInteger(NorWid.Text)
                RuleChr = "N"
            Case "Eas"
                Beg = GenStrings.ToInteger(EasBeg.Text)
                Wid = GenStrings.ToInteger(EasWid.Text)
                RuleChr = "E"
            Case "Elv"
                Beg = GenStrings.ToInteger(ElvBeg.Text)
                Wid = GenStrings.ToInteger(ElvWid.Text)
                RuleChr = "Z"
            Case "Des"
                Beg = GenStrings.ToInteger(DesBeg.Text)
                Wid = GenStrings.ToInteger(DesWid.Text)
                RuleChr = "D"
        End Select

        If TypSpc.Checked Then
            ' If the begin or width is not above zero, the previous marker row stays as it was.
            If Beg > 0 And Wid > 0 Then
                RulRow = StrDup(Beg - 1, " ") & StrDup(Wid, RuleChr)
                RulBar.Text = RulRow
            End If
        Else
            ' In delimited modes positions mean nothing, so the marker row is cleared.
            RulBar.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The marker is redrawn when the begin or width box gains focus and again after it is edited
    ''' and left.
    ''' </summary>
    Private Sub DesEvent(sender As Object, e As EventArgs) Handles DesBeg.Enter, DesBeg.Leave, DesWid.Enter, DesWid.Leave
        RangeShow("Des")
    End Sub

    Private Sub EasEvent(sender As Object, e As EventArgs) Handles EasBeg.Enter, EasBeg.Leave, EasWid.Enter, EasWid.Leave
        RangeShow("Eas")
    End Sub

    Private Sub ElvEvent(sender As Object, e As EventArgs) Handles ElvBeg.Enter, ElvBeg.Leave, ElvWid.Enter, ElvWid.Leave
        RangeShow("Elv")
    End Sub

    Private Sub NorEvent(sender As Object, e As EventArgs) Handles NorBeg.Enter, NorBeg.Leave, NorWid.Enter, NorWid.Leave
        RangeShow("Nor")
    End Sub

    Private Sub PntEvent(sender As Object, e As EventArgs) Handles PntBeg.Enter, PntBeg.Leave, PntWid.Enter, PntWid.Leave
        RangeShow("Pnt")
    End Sub

    ''' <summary>
    ''' Saves the field numbers, column positions and header count read back in MainForm_Load; the
    ''' chosen type option is not stored.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "PntFld", PntFld.Text)
        RegPutValue("MapWorks", ObjKey, "NorFld", NorFld.Text)
        RegPutValue("MapWorks", ObjKey, "EasFld", EasFld.Text)
        RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)
        RegPutValue("MapWorks", ObjKey, "DesFld", DesFld.Text)
        RegPutValue("MapWorks", ObjKey, "PntBeg", PntBeg.Text)
        RegPutValue("MapWorks", ObjKey, "PntWid", PntWid.Text)
        RegPutValue("MapWorks", ObjKey, "NorBeg", NorBeg.Text)
        RegPutValue("MapWorks", ObjKey, "NorWid", NorWid.Text)
        RegPutValue("MapWorks", ObjKey, "EasBeg", EasBeg.Text)
        RegPutValue("MapWorks", ObjKey, "EasWid", EasWid.Text)
        RegPutValue("MapWorks", ObjKey, "ElvBeg", ElvBeg.Text)
        RegPutValue("MapWorks", ObjKey, "ElvWid", ElvWid.Text)
        RegPutValue("MapWorks", ObjKey, "DesBeg", DesBeg.Text)
        RegPutValue("MapWorks", ObjKey, "DesWid", DesWid.Text)
        RegPutValue("MapWorks", ObjKey, "HdrIgn", HdrIgn.Text)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The form sees Escape even while a child control has focus, because KeyPreview is set on
        ' load.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Serves both as the registry section for layout settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntFilTxt"

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim IgnLi As List(Of String)

        ' The caption gets the product prefix only when no debugger is attached.
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' Offers 0 to 5 header lines to skip; Process converts the chosen text with CInt.
        IgnLi = New List(Of String)(New String() {"0", "1", "2", "3", "4", "5"})
        HdrIgn.Items.AddRange(IgnLi.ToArray)

        PntFld.Text = RegGetValue("MapWorks", ObjKey, "PntFld", "1")
        NorFld.Text = RegGetValue("MapWorks", ObjKey, "NorFld", "2")
        EasFld.Text = RegGetValue("MapWorks", ObjKey, "EasFld", "3")
        ElvFld.Text = RegGetValue("MapWorks", ObjKey, "ElvFld", "4")
        DesFld.Text = RegGetValue("MapWorks", ObjKey, "DesFld", "5")
        ' The default fixed layout puts the point in columns 1 to 8, northing 9 to 18, easting 20
        ' to 29, elevation 30 to 39 and description 40 to 69, leaving column 19 unused.
        PntBeg.Text = RegGetValue("MapWorks", ObjKey, "PntBeg", "1")
        PntWid.Text = RegGetValue("MapWorks", ObjKey, "PntWid", "8")
        NorBeg.Text = RegGetValue("MapWorks", ObjKey, "NorBeg", "9")
        NorWid.Text = RegGetValue("MapWorks", ObjKey, "NorWid", "10")
        EasBeg.Text = RegGetValue("MapWorks", ObjKey, "EasBeg", "20")
        EasWid.Text = RegGetValue("MapWorks", ObjKey, "EasWid", "10")
        ElvBeg.Text = RegGetValue("MapWorks", ObjKey, "ElvBeg", "30")
        ElvWid.Text = RegGetValue("MapWorks", ObjKey, "ElvWid", "10")
        DesBeg.Text = RegGetValue("MapWorks", ObjKey, "DesBeg", "40")
        DesWid.Text = RegGetValue("MapWorks", ObjKey, "DesWid", "30")
        HdrIgn.Text = RegGetValue("MapWorks", ObjKey, "HdrIgn", "0")
        KeyPreview = True
        ' Sets the enabled boxes for whichever type option is checked when the form opens, since
        ' no Click has happened yet.
        DoGray()
    End Sub

End Class
