' Builds survey points from an EPA SWMM model so they can become a TIN surface and drawing points.
' ReadInputFile fills the grid with node names and coordinates from the input file and records
' each node's grid row in KeyDic. ReadReportFile loads the report text and indexes its node
' summary sections in LinDic and StrLst. CalElv_Click then reads one column of the chosen section
' into the grid's elevation column by matching node names through KeyDic. Accept_Click turns the
' grid rows into vertices and survey points inside one transaction.
Imports System.IO
Imports System.Text
Imports DotNetSupp
Imports Teigha.Geometry
Public Class EpaSwmmSurface
    Dim DatSet As New DataSet
    ''' <summary>
    ''' Used both as the registry key for the saved settings and as the help topic key.
    ''' </summary>
    Dim ObjKey As String = "EpaSwmSur"
    ''' <summary>
    ''' Holds the form's original caption so InpSel_Click can append a point count without the count
    ''' piling up on repeated loads.
    ''' </summary>
    Dim TitTxt As String = ""
    ''' <summary>
    ''' Maps a report section title to the index in StrLst of the asterisk line just above the
    ''' title; CalElv_Click counts its data start from there.
    ''' </summary>
    Dim LinDic As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Maps each node name as read from the input file (before StripSpecial) to its row in PntGrd,
    ''' so report lines can find their row.
    ''' </summary>
    Dim KeyDic As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' The report split into lines by ReadReportFile and scanned again by CalElv_Click.
    ''' </summary>
    Dim StrLst As New List(Of String)
    ''' <summary>
    ''' Only section titles in this list are offered in SecLst.
    ''' </summary>
    Dim ValLst As New List(Of String)(New String() {
        "Node Summary", "Node Depth Summary", "Node Inflow Summary", "Node Surcharge Summary"
    })

    '| ------------------------------------------------------------------------------------------------------------------------
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        ' ----------------------------------------------------
        '   Procedure:      Accept_Click
        '   Description:    Accepts the Form
        ' ----------------------------------------------------
        If (PntGrd.RowCount > 2) Then
            '   ------------------------------------------------
            '   Initialize the Point List
            '   ------------------------------------------------
            Dim SurVer As New List(Of Point3d)
            ' Each row yields both a bare vertex for the TIN (X = easting, Y = northing, Z =
            ' elevation) and a survey point record for the point group.
            Dim PntLst As New List(Of SurveyPoint)
            ' When names are used the node name becomes the point name; otherwise the point is
            ' auto-named and the node name is kept as its raw description.
            Dim PntNam As Boolean = MapDefault.PntUseNam
            '   ------------------------------------------------
            '   Add the Points to the List
            '   ------------------------------------------------
            For RowIdx As Integer = 0 To (PntGrd.RowCount - 1)
                Dim PntKey As String = CStr(PntGrd.Item(0, RowIdx).Value)
                Dim PntNor As Double = CDbl(PntGrd.Item(1, RowIdx).Value)
                Dim PntEas As Double = CDbl(PntGrd.Item(2, RowIdx).Value)
                Dim PntElv As Double = CDbl(PntGrd.Item(3, RowIdx).Value)
                '   --------------------------------------------
                Dim SurPnt As New Point3d(PntEas, PntNor, PntElv)
                SurVer.Add(SurPnt)
                '   --------------------------------------------
                Dim SurDat As New SurveyPoint
                If (PntNam = True) Then
                    SurDat.Point = PntKey
                    SurDat.RawDescription = ""
                ElseIf (PntNam = False) Then
                    SurDat.Point = "<Auto>"
                    SurDat.RawDescription = PntKey
                End If
                SurDat.Northing = PntNor
                SurDat.Easting = PntEas
                SurDat.Elevation = PntElv
                SurDat.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                PntLst.Add(SurDat)
            Next
            '   ------------------------------------------------
            '   Process Points
            '   ------------------------------------------------
            Using ActTrx As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                ' Surface and points are both made inside this one transaction and are only
                ' committed after both optional steps finish.
                If (GenSur.Checked = True) Then
                    EchoString(ActEdt, "DS> Generating TinSurface ... ", False)
                    GenSystem.DoEvents()
                    QuickMakeTin(SurVer, SurNam.Text)
                    EchoString(ActEdt, "DS> Generating TinSurface ... Done.", True)
                    GenSystem.DoEvents()
                End If
                ' The point group name starts as a date-time key on load, or the report file name
                ' after a report is chosen.
                If (GenPts.Checked = True) Then
                    EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
                    GenSystem.DoEvents()
                    ' The point group name is taken from the point group box.
                    Call Points.Add(PntLst, False, PntGrp.Text)
                    EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
                    GenSystem.DoEvents()
                End If
                ActTrx.Commit()
            End Using
            '   ------------------------------------------------
            '   Close the Dialog
            '   ------------------------------------------------
            Me.Close()
        Else
            ' Reached when the grid has two rows or fewer, since triangulating needs at least
            ' three points.
            MsgBox("Insuffient Number of Points to Triangulate", vbExclamation, Me.Text)
        End If
    End Sub
    Private Sub CalElv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CalElv.Click
        ' ----------------------------------------------------
        '   Procedure:      CalElv_Click
        '   Description:    Process the Elevations Selected
        ' ----------------------------------------------------
        Dim ColBeg As Integer = GenStrings.ToInteger(BegTxt.Text)
        ' With the defaults 52 and 7, the elevation is read from characters 52 through 58
        ' (zero-based) of each report line.
        Dim ColLen As Integer = GenStrings.ToInteger(LenTxt.Text)
        ' LinDic points at the asterisk line above the title, so +3 steps past that line, the
        ' title and the asterisk line below it to the first line after the banner.
        Dim LinBeg As Integer = LinDic(SecLst.Text) + 3
        For LinIdx As Integer = LinBeg To (StrLst.Count - 1)
            Dim InpStr As String = CStr(StrLst(LinIdx))
            If Not (GenStrings.IsValid(InpStr.Trim)) Then
                ' Blank lines within the first ten lines after the banner are skipped as spacing;
                ' any later blank line ends the section.
                If (LinIdx > (LinBeg + 10)) Then
                    Exit For
                End If
            Else
                ' Asterisk and dash lines are banner or table rules, not data rows.
                If Not (InpStr.Trim.StartsWith("*****")) Then
                    If Not (InpStr.Trim.StartsWith("-----")) Then
                        ' Only lines with text in their first ten characters are read as node
                        ' rows; the node name is the first token up to the first space.
                        If (GenStrings.IsValid(InpStr.Substring(0, 10).Trim)) Then
                            Dim PntTxt As String = InpStr.Trim
                            Dim SpcIdx As Integer = PntTxt.IndexOf(" ")
                            Dim PntNam As String = PntTxt.Substring(0, SpcIdx)
                            ' Report nodes that were not in the input file's coordinates section
                            ' have no grid row and are ignored.
                            If (KeyDic.ContainsKey(PntNam)) Then
                                Dim ElvStr As String = InpStr.Substring(ColBeg, ColLen)
                                Dim ElvVal As Double = GenStrings.ToDouble(ElvStr)
                                ' Overwrites column 3 (elevation) in the row found through KeyDic;
                                ' running again with another section or column replaces earlier
                                ' values.
                                PntGrd.Item(3, KeyDic(PntNam)).Value = ElvVal.ToString("0.000")
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        ' ----------------------------------------------------
        '   Procedure:      Cancel_Click
        '   Description:    Cancels the Form/Closes
        ' ----------------------------------------------------
        Me.Close()
    End Sub
    Private Sub InpSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InpSel.Click
        ' ----------------------------------------------------
        '   Procedure:      InpSel_Click
        '   Description:    Selects the EPA SWMM Input File
        ' ----------------------------------------------------
        Using DlgSel As New OpenFileDialog
            ' Choosing an input file clears and refills the grid, so any elevations already read
            ' from a report are lost and must be read again.
            DlgSel.Filter = "EPA SWMM Input File (*.inp)|*.inp"
            DlgSel.Title = "Select Input File"
            If (DlgSel.ShowDialog <> DialogResult.OK) Then
                Exit Sub
            Else
                Call ReadInputFile(DlgSel.FileName)
                ' Built from TitTxt, so the caption shows only the latest count, for example "(25)
                ' Points".
                Me.Text = TitTxt & " (" & PntGrd.RowCount & ") Points"
                InpFil.Text = DlgSel.FileName
            End If
        End Using
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' ----------------------------------------------------
        '   Procedure:      MainForm_FormClosing
        '   Description:    Handles Form Closing
        ' ----------------------------------------------------
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BegTxt", BegTxt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LenTxt", LenTxt.Text)
        ' These four keys match the ones read back in MainForm_Load, so the column start, length
        ' and both check boxes carry over between sessions.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GenPts", GenPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GenSur", GenSur.Checked)
    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' ----------------------------------------------------
        '   Procedure:      MainForm_Load
        '   Description:    Handles Form Load
        ' ----------------------------------------------------
        If (DarkTheme(ActEdt)) Then
            Call GenForms.SetDark(Me, AppUseBlu)
        End If
        ' Defaults of column 52 and length 7 apply the first time, before any value has been
        ' saved.
        BegTxt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "BegTxt", "52"))
        LenTxt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LenTxt", "7"))
        GenPts.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GenPts", True))
        GenSur.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GenSur", True))
        PntGrd.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Gives the surface and point group a date-time name until a report file supplies one.
        SurNam.Text = GenDateTime.DateTimeKey(Nothing)
        PntGrp.Text = SurNam.Text
        TitTxt = Me.Text
        ' Stays disabled until a report section is chosen, because CalElv_Click looks up
        ' SecLst.Text in LinDic.
        CalElv.Enabled = False
    End Sub
    Private Sub RepSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RepSel.Click
        ' ----------------------------------------------------
        '   Procedure:      RepSel_Click
        '   Description:    Selects the EPA SWMM Report File
        ' ----------------------------------------------------
        Using DlgSel As New OpenFileDialog
            DlgSel.Filter = "EPA SWMM Report File (*.rpt)|*.rpt"
            DlgSel.Title = "Select Report File"
            If (DlgSel.ShowDialog <> DialogResult.OK) Then
                Exit Sub
            Else
                Call ReadReportFile(DlgSel.FileName)
                RepFil.Text = DlgSel.FileName
                ' The surface and the point group are both renamed after the report file, with
                ' special characters removed.
                SurNam.Text = GenStrings.StripSpecial(IO.Path.GetFileNameWithoutExtension(RepFil.Text), "")
                PntGrp.Text = GenStrings.StripSpecial(IO.Path.GetFileNameWithoutExtension(RepFil.Text), "")
            End If
        End Using
    End Sub
    Private Sub SecLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SecLst.SelectedIndexChanged
        ' ----------------------------------------------------
        '   Procedure:      SecLst_SelectedIndexChanged
        '   Description:    Selects a Report Section
        ' ----------------------------------------------------
        RawTxt.SelectionStart = RawTxt.Text.IndexOf(SecLst.Text.Trim)
        ' Selects the section title in the raw report text so the user can see which part of the
        ' report will be read.
        RawTxt.SelectionLength = SecLst.Text.Length
        RawTxt.Focus()

        ' SendKeys goes to the focused control, which is why RawTxt is focused first; the
        ' Shift+Home keystroke acts on the selection in RawTxt.
        Call System.Windows.Forms.SendKeys.Send("+{HOME}")

        ' Elevations can only be read once a section is chosen, since CalElv_Click needs its
        ' LinDic entry.
        CalElv.Enabled = True
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ' ----------------------------------------------------
        '   Procedure:      ShoHlp_Click
        '   Description:    Displays the Help Topic
        ' ----------------------------------------------------
        ShowHelp(ActEdt, ObjKey)
    End Sub

    '   -----------------------------------------------------
    '   Datagrid Toolbar Routines
    '   -----------------------------------------------------
    Private Sub TbrBro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrBro.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrBro_Click
        '   Description:    Sends to Browser
        ' ----------------------------------------------------
        SupExtDataGrid.SendToBrowser(PntGrd)
    End Sub
    ''' <summary>
    ''' Each toolbar handler hands the whole point grid, elevations included, to a shared export
    ''' routine.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrCpy.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrCpy_Click
        '   Description:    Sends to Clipboard
        ' ----------------------------------------------------
        GenDataGrid.SendToClipboard(PntGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrExl_Click
        '   Description:    Sends to Excel
        ' ----------------------------------------------------
        GenDataGrid.SendToExcel(PntGrd, False)
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrSav_Click
        '   Description:    Sends to File
        ' ----------------------------------------------------
        GenDataGrid.SendToFile(PntGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrTbl_Click
        '   Description:    Sends to CAD
        ' ----------------------------------------------------
        SupExtDataGrid.SendToTable(PntGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        ' ----------------------------------------------------
        '   Procedure:      TbrWrd_Click
        '   Description:    Sends to Word
        ' ----------------------------------------------------
        GenDataGrid.SendToWord(PntGrd, False)
    End Sub

    '   -----------------------------------------------------
    '   Function/Module Routine(s)
    '   -----------------------------------------------------
    Public Sub ReadInputFile(ByVal FilNam As String)
        ' ----------------------------------------------------
        '   Procedure:      ReadInputFile
        '   Description:    Reads the Input File
        ' ----------------------------------------------------
        KeyDic.Clear()
        ' Layout is suspended while rows are added and resumed after the file is read.
        PntGrd.SuspendLayout()
        PntGrd.Rows.Clear()
        ' Each call starts from an empty grid and empty KeyDic.
        Dim RawStr As String = " "
        Dim BegDte As DateTime = Now
        Me.Cursor = Cursors.WaitCursor
        EchoString(ActEdt, "DS> Extracting Coordinates from Input File ... ", False)
        GenSystem.DoEvents()
        Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.Read)
            Using StrRdr As New StreamReader(FilStr)
                '   -----------------------------------------------------
                '   Read to the beginning of the Coordinates Section
                '   -----------------------------------------------------
                While (StrRdr.Peek >= 0)
                    RawStr = StrRdr.ReadLine.Trim.Replace(vbTab, Space(1))
                    ' If no "[COORDINATES]" line exists, this loop reads to the end of the file,
                    ' the next loop never runs and the grid stays empty.
                    If (RawStr.StartsWith("[COORDINATES]")) Then
                        RawStr = StrRdr.ReadLine
                        ' Skips the two lines right after the section header so they are not
                        ' parsed as points.
                        RawStr = StrRdr.ReadLine
                        Exit While
                    End If
                End While
                '   -----------------------------------------------------
                '   Process the Coordinates Section
                '   -----------------------------------------------------
                While (StrRdr.Peek >= 0)
                    RawStr = StrRdr.ReadLine.Trim.Replace(vbTab, Space(1)).Trim
                    If Not (GenStrings.IsValid(RawStr)) Then
                        ' The first blank line ends the coordinates section.
                        Exit While
                    Else
                        Dim WrkStr As String = GenStrings.StripDouble(RawStr)
                        ' Splitting on single spaces depends on StripDouble having first reduced
                        ' runs of spaces, so tokens are name, X and Y in that order.
                        Dim WrkLst As New List(Of String)(WrkStr.Split(" "c))
                        Dim RowNdx As Integer = PntGrd.Rows.Add
                        PntGrd(0, RowNdx).Value = GenStrings.StripSpecial(WrkLst.Item(0), "")
                        ' The file gives X before Y, so token 2 (Y) goes to the northing column
                        ' and token 1 (X) to easting; "J1 1000.5 2000.25" gives northing 2000.250
                        ' and easting 1000.500.
                        PntGrd(1, RowNdx).Value = GenStrings.ToDouble(WrkLst.Item(2)).ToString("0.000")
                        PntGrd(2, RowNdx).Value = GenStrings.ToDouble(WrkLst.Item(1)).ToString("0.000")
                        ' Row headers are numbered from 1.
                        PntGrd.Rows(RowNdx).HeaderCell.Value = GenInteger.Add(RowNdx, 1).ToString
                        '   ------------------------------------
                        '   Record Dictionary Assoication
                        '   ------------------------------------
                        KeyDic.Add(WrkLst.Item(0), RowNdx)
                    End If
                End While
                StrRdr.Close()
            End Using
            FilStr.Close()
        End Using
        PntGrd.ResumeLayout()
        EchoString(ActEdt, "DS> Extracting Coordinates from Input File ... " & Now.Subtract(BegDte).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        Me.Cursor = Cursors.Default
        ' Accept is enabled even if no rows were read; Accept_Click checks the row count itself.
        Accept.Enabled = True
    End Sub
    Public Sub ReadReportFile(ByVal FilNam As String)
        ' ----------------------------------------------------
        '   Procedure:      ReadReportFile
        '   Description:    Reads the Report File
        ' ----------------------------------------------------
        If (File.Exists(FilNam)) Then
            Dim CurStr As String = ""
            Dim SumTxt As New StringBuilder
            '   ------------------------------------------------
            '   Initialize the Routine
            '   ------------------------------------------------
            Me.Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            '   ------------------------------------------------
            '   Fill the Text Buffer
            '   ------------------------------------------------
            Using SumTxtRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
                While (SumTxtRdr.Peek() >= 0)
                    CurStr = SumTxtRdr.ReadLine
                    SumTxt.AppendLine(CurStr)
                End While
                SumTxtRdr.Close()
            End Using
            '   ------------------------------------------------
            '   Update the Report Text
            '   ------------------------------------------------
            RawTxt.SuspendLayout()
            ' The full report is shown in RawTxt so SecLst_SelectedIndexChanged can find and
            ' select section titles in it.
            RawTxt.Text = SumTxt.ToString
            RawTxt.ResumeLayout()
            '   ------------------------------------------------
            '   Populate the Report Combobox
            '   ------------------------------------------------
            LinDic.Clear()
            SecLst.Items.Clear()
            ' CChar keeps only the first character of Environment.NewLine, so on Windows the split
            ' is on carriage return and each later entry starts with the line feed; the Trim calls
            ' below compare without it.
            StrLst = New List(Of String)(SumTxt.ToString.Split(CChar(Environment.NewLine)))
            ' Starts at 1 and stops one short of the end so both neighbours of each line can be
            ' checked.
            For LinIdx As Integer = 1 To (StrLst.Count - 2)
                If (GenStrings.IsValid(StrLst.Item(LinIdx))) Then
                    ' A section title is a line in ValLst that sits between two asterisk banner
                    ' lines.
                    If (StrLst.Item(LinIdx - 1).Trim.Contains("*****")) Then
                        If (StrLst.Item(LinIdx + 1).Trim.Contains("*****")) Then
                            If (ValLst.Contains(StrLst.Item(LinIdx).Trim)) Then
                                SecLst.Items.Add(StrLst.Item(LinIdx).Trim)
                                ' Stores the index of the asterisk line above the title; a title
                                ' found twice in the report makes Dictionary.Add throw.
                                LinDic.Add(StrLst.Item(LinIdx).Trim, LinIdx - 1)
                            End If
                        End If
                    End If
                End If
            Next
            '   ------------------------------------------------
            '   Re-initialize the Routine
            '   ------------------------------------------------
            Me.Cursor = Cursors.Default
            ' The cursor goes back to normal only on this path; nothing else changes when the file
            ' is missing.
            GenSystem.DoEvents()
        End If
    End Sub
End Class
