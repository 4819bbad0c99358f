Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput


''' <summary>
''' The module keeps no state of its own. Each routine works only on the grid passed in and the
''' active drawing.
''' </summary>
Public Module SupExtDataGrid

    ' MapWorks subroutines that get invoked
    ' by the DotNetSupp subroutines
    '
    ' Called from:
    '
    '  PromptOutput as confirmation
    '  SendToBrowser
    '  SendToList
    '  SendToMtext
    '  SendToTable

    ' ------------------------------------------------------------------------------------

    ' ------------------------------------------------------------------------------------
    ' Fill grid from Mtext list
    ' ------------------------------------------------------------------------------------
    Public Sub FillFromMtext(ByRef TarGrd As DataGridView, ByVal MtxLst As List(Of MText), HasHdr As Boolean)

        ' Get Mtext from grid tag or a blank tag
        TarGrd.Tag = IIf(TarGrd.Tag Is Nothing, "", TarGrd.Tag)

        ' Generate list of valid y values
        Dim YivLst As New List(Of Double)
        For Each MtxTmp As MText In MtxLst
            ' Texts are grouped into rows by Y rounded to one decimal, so 12.34 and 12.31 both
            ' land on row 12.3. A text whose rounded Y is exactly 0 is never given a row, so it is
            ' dropped.
            Dim DblTmp As Double = Math.Round(MtxTmp.Location.Y, 1)
            If Not DblTmp.Equals(0) Then If Not YivLst.Contains(DblTmp) Then YivLst.Add(DblTmp)
        Next

        ' Sort the list of y values
        YivLst.Sort()
        ' Sorting and then reversing puts the highest Y first, so the topmost drawing row becomes
        ' grid row 0.
        YivLst.Reverse()

        ' Compute the maximum number of texts in a row
        Dim IntMax As Integer = 0
        For Each DblY As Double In YivLst
            Dim IntTmp As Integer = 0
            For Each MtxTmp As MText In MtxLst
                Dim DblTmp As Double = Math.Round(MtxTmp.Location.Y, 1)
                If DblTmp.Equals(DblY) Then IntTmp += 1
            Next
            ' The widest row fixes the column count. Shorter rows leave their trailing cells
            ' empty.
            IntMax = Math.Max(IntMax, IntTmp)
        Next

        ' Suspend row layout
        TarGrd.SuspendLayout()

        ' Save the autosize column mode, then turn it off
        Dim AutColMod As DataGridViewAutoSizeColumnMode
        ' The entry mode is saved here and put back once after the fill, so columns are not
        ' re-measured for each cell added.
        AutColMod = CType(TarGrd.AutoSizeColumnsMode, DataGridViewAutoSizeColumnMode)
        TarGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ' Clean out the table and its columns
        TarGrd.Rows.Clear()
        TarGrd.Columns.Clear()

        ' Add new columns
        For IntCnt As Integer = 1 To IntMax
            ' IntCnt 7 gives the key "COL007".
            Dim StrKey As String = "COL" + IntCnt.ToString("000")
            TarGrd.Columns.Add(StrKey, StrKey)
        Next

        ' Build the table
        For Each dblTmp As Double In YivLst

            ' Load current row
            Dim SrtDct As New SortedDictionary(Of Double, String)
            For Each MtxTmp As MText In MtxLst
                ' SortedDictionary keys on X, so each row reads left to right. Add throws
                ' ArgumentException if two texts in one row share the same X. Cells are packed
                ' from the left, so horizontal gaps between texts are not kept as empty columns.
                If Math.Round(MtxTmp.Location.Y, 1) = dblTmp Then SrtDct.Add(MtxTmp.Location.X, MtxTmp.Text)
            Next

            ' Only populated rows can be added
            If SrtDct.Count > 0 Then

                ' Does it have headers?
                If HasHdr Then

                    ' Load the first row as headers
                    Dim intnum As Integer = 0
                    For Each kvp As KeyValuePair(Of Double, String) In SrtDct
                        ' Only the first populated row becomes the header text. HasHdr is passed
                        ' ByVal, so clearing it affects this call only.
                        TarGrd.Columns(intnum).HeaderText = kvp.Value
                        intnum += 1
                    Next
                    HasHdr = False
                Else

                    Dim introw As Integer = TarGrd.Rows.Add()
                    Dim intCol As Integer = 0
                    For Each kvp As KeyValuePair(Of Double, String) In SrtDct
                        TarGrd(intCol, introw).Value = kvp.Value
                        intCol += 1
                    Next
                End If
            End If
        Next

        ' Resume column mode
        TarGrd.AutoSizeColumnsMode = AutColMod

        ' Resume row layout
        TarGrd.ResumeLayout()

    End Sub

    ' ------------------------------------------------------------------------------------
    ' Fill grid from Table
    ' ------------------------------------------------------------------------------------
    Public Sub FillFromTable(ByRef TarGrd As DataGridView, ByVal SrcTbl As Table)

        ' Scan table for rows, columns and header/footer configuration
        Dim SrcTbs As TableStyle = CType(SrcTbl.TableStyle.GetObject(OpenMode.ForRead), TableStyle)

        ' Save autosize and then turn it off
        Dim AutColMod As DataGridViewAutoSizeColumnMode
        AutColMod = CType(TarGrd.AutoSizeColumnsMode, DataGridViewAutoSizeColumnMode)
        TarGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ' Suspend row layout
        TarGrd.SuspendLayout()

        ' Initialize the table
        TarGrd.Rows.Clear()
        TarGrd.Columns.Clear()
        ' Both counts include any title and header rows. IntBeg ends as the first data row: 0,
        ' plus 1 for a title, plus 1 for a header. For example, 10 rows with both present give
        ' IntBeg 2 and 8 grid rows, and table row 2 becomes grid row 0.
        Dim IntRow As Integer = SrcTbl.Rows.Count
        Dim IntCol As Integer = SrcTbl.Columns.Count
        Dim IntBeg As Integer = 0
        TarGrd.Tag = ""

        ' Is the table captioned
        If Not SrcTbs.IsTitleSuppressed Then

            ' Load the table tag with the caption
            TarGrd.Tag = SrcTbl.Cells(0, 0).GetTextString(FormatOption.IgnoreMtextFormat)

            ' Shift start row
            IntBeg = 1
        End If

        ' Are headers present
        If Not SrcTbs.IsHeaderSuppressed Then

            ' Scan the current header row for columns
            For IntCnt As Integer = 0 To IntCol - 1

                ' Get the column header and clean it up
                Dim StrTmp As String
                StrTmp = SrcTbl.Cells(IntBeg, IntCnt).GetTextString(FormatOption.IgnoreMtextFormat)
                ' Every CR and LF becomes "|", a doubled "|" is collapsed, and each "|" then
                ' becomes LF. For example, "Area" CR LF "m2" becomes "Area" LF "m2". A literal "|"
                ' in the header text also becomes a line break.
                StrTmp = GenStrings.ReplaceAll(StrTmp, vbLf, "|")
                StrTmp = GenStrings.ReplaceAll(StrTmp, vbCr, "|")
                StrTmp = GenStrings.ReplaceAll(StrTmp, "||", "|")
                StrTmp = GenStrings.ReplaceAll(StrTmp, "|", vbLf)

                ' Add the column
                TarGrd.Columns.Add("COL" + IntCnt.ToString("000"), StrTmp)
            Next

            ' Adjust to start with the first non-header row
            IntBeg += 1

        Else

            ' if the table has no header then infer them
            For IntCnt As Integer = 0 To IntCol - 1
                ' Columns built here use the names _C00, _C01 and so on, not the COL### names used
                ' elsewhere.
                TarGrd.Columns.Add("_C" & Format(IntCnt, "00"), "C" & Format(IntCnt, "00"))
            Next
        End If

        ' Add rows and populate the table
        TarGrd.Rows.Add(IntRow - IntBeg)
        For IntRCnt As Integer = IntBeg To IntRow - 1

            ' Scan all of the columns in the current row
            For IntCCnt As Integer = 0 To IntCol - 1
                TarGrd(IntCCnt, IntRCnt - IntBeg).Value = SrcTbl.Cells(IntRCnt, IntCCnt).GetTextString(FormatOption.IgnoreMtextFormat)

                ' does the grid cell have a blank value
                If GenStrings.IsInvalid(TarGrd(IntCCnt, IntRCnt - IntBeg).Value.ToString) Then

                    ' is there a valid block in the cell ?
                    If SrcTbl.Cells(IntRCnt, IntCCnt).BlockTableRecordId.IsValid Then

                        ' is it a valid blocktablerecord
                        Dim AcaBlkRec As BlockTableRecord = Nothing
                        ' An image replaces the cell only when its text is blank and the block has
                        ' a preview icon. Otherwise the cell stays blank.
                        AcaBlkRec = CType(SrcTbl.Cells(IntRCnt, IntCCnt).BlockTableRecordId.GetObject(OpenMode.ForRead), BlockTableRecord)

                        ' does it have a preview icon
                        If AcaBlkRec.HasPreviewIcon Then

                            ' add an image to the cell
                            TarGrd(IntCCnt, IntRCnt - IntBeg).Value = AcaBlkRec.PreviewIcon
                        End If
                    End If
                End If

                ' Text alignment
                Select Case SrcTbl.Cells(IntRCnt, IntCCnt).Alignment
                    ' An alignment not listed here leaves the grid's default cell alignment.
                    Case CellAlignment.BottomCenter
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.BottomCenter
                    Case CellAlignment.BottomLeft
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.BottomLeft
                    Case CellAlignment.BottomRight
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.BottomRight
                    Case CellAlignment.MiddleLeft
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case CellAlignment.MiddleCenter
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case CellAlignment.MiddleRight
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case CellAlignment.TopLeft
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.TopLeft
                    Case CellAlignment.TopCenter
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.TopCenter
                    Case CellAlignment.TopRight
                        TarGrd(IntCCnt, IntRCnt - IntBeg).Style.Alignment = DataGridViewContentAlignment.TopRight
                End Select
            Next
        Next

        ' Resume layout
        TarGrd.ResumeLayout()

        ' Put back the entry state of AutoSizeColumnMode
        TarGrd.AutoSizeColumnsMode = AutColMod

        ' Resize columns
        TarGrd.AutoResizeColumns()
    End Sub


    ' ------------------------------------------------------------------------------------
    ' Prompt the user for the desired output mode
    ' ------------------------------------------------------------------------------------
    <Extension()>
    Public Sub PromptOutput(ByVal PrcGrd As DataGridView)

        ' Initialize the keyword options
        Dim PrcKwr As New PromptKeywordOptions(vbCrLf & "DS> Output")
        PrcKwr.Keywords.Add("Browser")
        PrcKwr.Keywords.Add("Copy")
        PrcKwr.Keywords.Add("Excel")
        PrcKwr.Keywords.Add("List")
        PrcKwr.Keywords.Add("Mtext")
        PrcKwr.Keywords.Add("Save")
        PrcKwr.Keywords.Add("Table")
        PrcKwr.Keywords.Add("Word")
        PrcKwr.Keywords.Add("None")
        ' The last choice is stored in the registry and offered as the default next time. "List"
        ' is used when nothing is stored.
        PrcKwr.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AppGenSet", "TblOut", "List")
        PrcKwr.AllowNone = True

        ' Prompt for a valid output mode
        Dim PrcRes As PromptResult = ActEdt().GetKeywords(PrcKwr)
        ' A cancelled prompt sends nothing and leaves the stored choice unchanged. "None" is
        ' stored but matches no case below, so it also sends nothing.
        If PrcRes.Status = PromptStatus.OK Or PrcRes.Status = PromptStatus.Keyword Then

            ' Save the selection in the registry
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "TblOut", PrcRes.StringResult)

            ' Fewer than 250 rows: Excel fits the columns, Word makes a table
            Dim FewRow As Boolean = IIf(PrcGrd.Rows.Count < 250, True, False)

            ' Process the response promptly
            Select Case PrcRes.StringResult.ToUpper
                Case "BROWSER"
                    SendToBrowser(PrcGrd)
                Case "COPY"
                    DotNetSupp.GenDataGrid.SendToClipboard(PrcGrd)
                Case "EXCEL"
                    DotNetSupp.GenDataGrid.SendToExcel(PrcGrd, FewRow)
                Case "LIST"
                    SendToList(PrcGrd)
                Case "MTEXT"
                    SendToMtext(PrcGrd)
                Case "SAVE"
                    DotNetSupp.GenDataGrid.SendToFile(PrcGrd)
                Case "TABLE"
                    SendToTable(PrcGrd)
                Case "WORD"
                    DotNetSupp.GenDataGrid.SendToWord(PrcGrd, FewRow)
            End Select
        End If
    End Sub

    ' ------------------------------------------------------------------------------------
    ' Send the grid to the clipboard, Excel, a file or Word, as PromptOutput does
    ' ------------------------------------------------------------------------------------
    <Extension()>
    Public Sub SendToClipboard(ByVal WrkGrd As DataGridView)
        DotNetSupp.GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    <Extension()>
    Public Sub SendToExcel(ByVal WrkGrd As DataGridView, ByVal ColFit As Boolean)
        DotNetSupp.GenDataGrid.SendToExcel(WrkGrd, ColFit)
    End Sub

    <Extension()>
    Public Sub SendToFile(ByVal WrkGrd As DataGridView)
        DotNetSupp.GenDataGrid.SendToFile(WrkGrd)
    End Sub

    <Extension()>
    Public Sub SendToWord(ByVal WrkGrd As DataGridView, ByVal AsTable As Boolean)
        DotNetSupp.GenDataGrid.SendToWord(WrkGrd, AsTable)
    End Sub

    ' ------------------------------------------------------------------------------------
    ' Send the grid to the browser
    ' ------------------------------------------------------------------------------------
    <Extension()>
    Public Sub SendToBrowser(ByVal WrkGrd As DataGridView)

        ' If the grid is nonempty
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then

            ' What is the current state of the row header visibility
            Dim BlnTmp As Boolean = WrkGrd.RowHeadersVisible

            ' Suppress the DataGridView row header
            WrkGrd.RowHeadersVisible = False

            ' Make sure a valid tag is present
            WrkGrd.Tag = IIf(WrkGrd.Tag Is Nothing, "", WrkGrd.Tag)

            ' Build the web page header
            Dim StrWrk As String

            ' Standard header contained for both document title and grid description
            StrWrk = "<html>"
            ' The page title must be a single line, so line breaks are removed here. In the body
            ' they become <br>.
            StrWrk += "<head><title>" & WrkGrd.Tag.ToString.Replace(vbCrLf, "") & "</title></head>"
            StrWrk += "<body 'align='center' style='font-family: " & WrkGrd.DefaultCellStyle.Font.Name _
                & "; font-size: " & WrkGrd.DefaultCellStyle.Font.Size.ToString & "pt;'>"

            ' Main headings are centered
            StrWrk += "<div align='center'>"

            ' Is a grid description present
            If GenStrings.IsValid(WrkGrd.Tag.ToString) Then StrWrk += "<b>" & WrkGrd.Tag.ToString.Replace(vbCrLf, "<br>") & "</b><br>"

            ' Include Drawing Name and Date
            StrWrk += "<b>" & DwgFull(ActEdt) & "</b><br>"
            ' Both the date and the time use the current culture's long formats.
            StrWrk += Format(Now, "Long Date") & "  " & Format(Now, "Long Time") & "<br>"

            ' Spacer before the DataGridView
            StrWrk += "<br>"

            ' Convert the grid to HTML
            StrWrk += DotNetSupp.GenDataGrid.GridToHtml(WrkGrd, "", 0, Nothing)

            ' Commplete the web page
            StrWrk += "</div></body></html>"

            ' Save the web page
            Dim TmpFle As String = Path.GetTempPath & "default.htm"
            ' False overwrites the file instead of appending. Encoding.Default is the system ANSI
            ' code page.
            Using SwtTmp As StreamWriter = New StreamWriter(TmpFle, False, Encoding.Default)
                SwtTmp.Write(StrWrk)
                SwtTmp.Close()
            End Using

            ' Restore the original setting for row header visibility
            WrkGrd.RowHeadersVisible = BlnTmp

            ' View the saved HTML file
            Process.Start(TmpFle)
        End If
    End Sub

    ' ------------------------------------------------------------------------------------
    ' Send the grid to the command prompt
    ' ------------------------------------------------------------------------------------
    Public Sub SendToList(ByVal WrkGrd As DataGridView)

        ' If the DataGridView is nonempty
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then

            ' Make sure a valid tag is present
            WrkGrd.Tag = IIf(WrkGrd.Tag Is Nothing, "", WrkGrd.Tag)

            ' Find the display width of each cell
            Dim IntLst As New List(Of Integer)
            For IntCol As Integer = 0 To WrkGrd.ColumnCount - 1
                Dim IntMax As Integer = 0
                For IntRow As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd(IntCol, IntRow).Value IsNot Nothing Then
                        IntMax = Math.Max(IntMax, WrkGrd(IntCol, IntRow).Value.ToString.Length)
                    End If
                Next
                ' Each column is two characters wider than its longest value. For example, a
                ' longest value of 8 characters gives width 10.
                IntLst.Add(IntMax + 2)
            Next

            ' Send a blank line to the command prompt
            SupExtEditor.EchoString(ActEdt, Nothing, True)

            ' If the DataGridView case description is nonempty
            If WrkGrd.Tag.Length Then

                ' Send the DataGridView case description to the command prompt
                SupExtEditor.EchoString(ActEdt, WrkGrd.Tag, True)

                ' Send a dashed line spacer the width of th DataGridView case description
                SupExtEditor.EchoString(ActEdt, StrDup(WrkGrd.Tag.Length(), "-"), True)
            End If

            ' Build a header line
            Dim StrHdr As String = ""
            For IntCol As Integer = 0 To WrkGrd.ColumnCount - 1
                ' LSet pads or truncates to the column width, and header text is not counted in
                ' that width, so a long header is cut short.
                Dim StrFmt As String = LSet(WrkGrd.Columns(IntCol).HeaderText, IntLst(IntCol))
                StrHdr = StrHdr + StrFmt
            Next

            ' Send the header to the command prompt
            SupExtEditor.EchoString(ActEdt, StrHdr, True)

            ' Send the grid to the command prompt
            For intRow As Integer = 0 To WrkGrd.RowCount - 1

                ' Initialize the output string
                Dim StrLin As String = ""
                For intCol As Integer = 0 To WrkGrd.ColumnCount - 1
                    If WrkGrd(intCol, intRow).Value IsNot Nothing Then

                        ' Format each cell entry to it's column header
                        Dim StrFmt As String = LSet(WrkGrd(intCol, intRow).Value.ToString, IntLst(intCol))
                        StrLin += StrFmt
                    Else

                        ' Account for blank cells
                        StrLin += StrDup(IntLst(intCol), " ")
                    End If
                Next
                SupExtEditor.EchoString(ActEdt, StrLin, True)
            Next
        End If
    End Sub

    ' ------------------------------------------------------------------------------------
    ' Send the grid to the drawing
    ' ------------------------------------------------------------------------------------
    Public Sub SendToMtext(ByVal WrkGrd As DataGridView)

        ' If the DataGridView is nonempty
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then

            ' Hide the current form if present
            Dim FrmAct As Form = Nothing
            If Not WrkGrd.Parent Is Nothing Then
                FrmAct = WrkGrd.FindForm
                ' The form is hidden and disabled so the user can pick a point in the drawing.
                If Not FrmAct Is Nothing Then
                    FrmAct.Hide()
                    FrmAct.Enabled = False
                End If
            End If

            ' Build a RichText MText
            Dim MtxCts As String = ""

            ' Add the table description
            If Not WrkGrd.Tag Is Nothing Then MtxCts &= WrkGrd.Tag & "\P"
            For IntRow As Integer = 0 To WrkGrd.RowCount - 1

                ' Build the next line of text
                Dim MtxRow As String = ""

                ' Each column
                For IntCol As Integer = 0 To WrkGrd.ColumnCount - 1

                    ' Insert a <tab> between columns
                    MtxRow &= IIf(IntCol > 0, vbTab, "")

                    ' Add the cell description
                    If WrkGrd(IntCol, IntRow).Value IsNot Nothing Then MtxRow += WrkGrd(IntCol, IntRow).Value.ToString
                Next

                ' Add the current row to the RichText MText
                MtxCts += MtxRow

                ' Complete the current row except for the last one
                MtxCts &= IIf(IntRow < WrkGrd.RowCount - 1, "\P", "")
            Next

            ' Define point prompt for the upper left corner
            Dim PpoUlc As New PromptPointOptions(vbCrLf & "DS> Upper Left Corner:")

            ' Prompt for the upper left corner
            Dim PprUlc As PromptPointResult = ActEdt.GetPoint(PpoUlc)
            If PprUlc.Status = PromptStatus.OK Then

                ' Save the upper left corner
                Dim PntUlc As Point3d = PprUlc.Value

                ' Obtain the database
                Dim DwgTmp As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

                ' Start a transaction
                Using TraTmp As Transaction = DwgTmp.TransactionManager.StartTransaction

                    ' Open the drawing
                    Dim CurDwg As BlockTable = CType(DwgTmp.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)

                    ' Point to the current space in the drawing
                    Dim CurSpc As BlockTableRecord = CType(TraTmp.GetObject(DwgTmp.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord)

                    ' Build the RichText MText
                    Using MtxTmp As New MText()

                        ' Initialize it to the defaults
                        MtxTmp.SetDatabaseDefaults(DwgTmp)

                        ' Populate it as usual
                        MtxTmp.Location = PntUlc
                        MtxTmp.Attachment = AttachmentPoint.TopLeft
                        ' A width of 0 lays the text out unwrapped. The width is then fixed from
                        ' the measured result.
                        MtxTmp.Width = 0
                        MtxTmp.Contents = MtxCts

                        ' Save the result to the current space
                        CurSpc.AppendEntity(MtxTmp)
                        TraTmp.AddNewlyCreatedDBObject(MtxTmp, True)

                        ' Adjust the reactor size
                        MtxTmp.Width = MtxTmp.ActualWidth * 1.05

                    End Using

                    ' Save the result
                    TraTmp.Commit()
                End Using
            End If

            ' Put back the current forms if present
            If Not FrmAct Is Nothing Then
                ' The form is shown again whether or not a point was picked.
                FrmAct.Enabled = True
                FrmAct.Show()
            End If
        End If

    End Sub

    ' ------------------------------------------------------------------------------------
    ' Send the grid to the drawing
    ' ------------------------------------------------------------------------------------
    <Extension()>
    Public Function SendToTable(ByVal WrkGrd As DataGridView) As ObjectId

        ' Initialize ObjectId
        SendToTable = ObjectId.Null

        ' If the DataGridView is nonempty
        If GenDataGrid.ActualRows(WrkGrd) > 0 Then

            ' Make sure a valid tag is present
            WrkGrd.Tag = IIf(WrkGrd.Tag Is Nothing, "", WrkGrd.Tag)

            ' Hide the current form if present
            Dim FrmAct As Form = Nothing
            ' The form is looked up again when restoring, so a grid without a form is skipped both
            ' times.
            If Not WrkGrd.Parent Is Nothing Then
                FrmAct = WrkGrd.FindForm
                If Not FrmAct Is Nothing Then
                    FrmAct.Hide()
                    FrmAct.Enabled = False
                End If
            End If

            ' Define point prompt
            Dim PpoUlc As New PromptPointOptions(vbCrLf & "DS> Pick Upper Left Corner:")

            ' Perform the prompt
            Dim PprUlc As PromptPointResult = ActEdt.GetPoint(PpoUlc)
            If PprUlc.Status = PromptStatus.OK Then

                ' Save the upper left corner
                Dim PntUlc As Point3d = PprUlc.Value

                ' Obtain the database
                Dim DwgTmp As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

                ' Start a transaction
                Using TraTmp As Transaction = DwgTmp.TransactionManager.StartTransaction

                    ' Open the drawing
                    Dim CurDwg As BlockTable = CType(DwgTmp.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)

                    ' Point to the current space in the drawing
                    Dim CurSpc As BlockTableRecord = CType(TraTmp.GetObject(DwgTmp.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord)

                    ' Obtain active drawings standard tablestyle and active text height
                    Dim CurTbs As TableStyle = CType(TraTmp.GetObject(DwgTmp.Tablestyle, OpenMode.ForRead), TableStyle)

                    ' Initialize for title conditions
                    Dim IntSta As Integer = 0
                    ' The uncommitted new row is not counted when the grid allows adding rows.
                    Dim HowRow As Integer = CInt(IIf(WrkGrd.AllowUserToAddRows, WrkGrd.RowCount - 1, WrkGrd.RowCount))
                    Dim HowCol As Integer = WrkGrd.ColumnCount
                    Dim DblTxh As Double = CurTbs.TextHeight(RowType.DataRow)

                    ' Is the  title active
                    If Not CurTbs.IsTitleSuppressed Then

                        ' Adjust to account for the title
                        HowRow += 1
                        ' IntSta is the table row of grid row 0. With both title and header shown
                        ' it is 2, so grid row 0 goes to table row 2.
                        IntSta += 1
                    End If

                    ' Is the header active
                    If Not CurTbs.IsHeaderSuppressed And WrkGrd.ColumnHeadersVisible Then

                        ' Adjust to account for the header
                        HowRow += 1
                        IntSta += 1
                    End If

                    ' Build an array for the column display widths
                    Dim IntCsz(HowCol - 1) As Integer

                    ' Build a null table object
                    Using TblFrm As Table = New Table()

                        ' Initialize it to the defaults
                        TblFrm.SetDatabaseDefaults(DwgTmp)

                        ' Resize it to get row/column objects in the table
                        TblFrm.InsertRows(1, 1.0F, HowRow - TblFrm.Rows.Count)
                        TblFrm.InsertColumns(1, 1.0F, HowCol - TblFrm.Columns.Count)

                        ' Place the new table
                        TblFrm.Position = PntUlc

                        ' Save the grid description in the title if present
                        If Not CurTbs.IsTitleSuppressed Then

                            ' DataGridView description goes to title
                            TblFrm.Cells(0, 0).TextString = WrkGrd.Tag.ToString

                            ' Adjust headerheight to account for the title
                            TblFrm.Rows(0).Height = CurTbs.TextHeight(RowType.TitleRow) * 1.5
                        End If

                        ' Add header row if present
                        If Not CurTbs.IsHeaderSuppressed And WrkGrd.ColumnHeadersVisible Then
                            For IntCol As Integer = 0 To HowCol - 1
                                Dim WrkVal As String = WrkGrd.Columns(IntCol).HeaderText
                                TblFrm.Cells(IntSta - 1, IntCol).TextString = WrkVal

                                ' Save the cell display width
                                IntCsz(IntCol) = WrkVal.Length
                            Next
                        End If

                        ' Fill the table from the grid
                        For IntRow As Integer = 0 To WrkGrd.RowCount - 1
                            For IntCol As Integer = 0 To HowCol - 1

                                ' Is it a nonblank cell
                                If WrkGrd(IntCol, IntRow).Value IsNot Nothing Then

                                    ' Initialize the cell background color
                                    Dim ClrBgd As New System.Drawing.Color()

                                    ' Add the next value using properly formatted string
                                    Dim WrkVal As String = WrkGrd(IntCol, IntRow).FormattedValue.ToString
                                    ' A value of the form <<name>> is placed as a block rather
                                    ' than text. For example, "<<ARROW>>" places block "ARROW".
                                    ' "<<>>" is excluded because it has no name and falls through
                                    ' to text.
                                    If WrkVal.StartsWith("<<") And WrkVal.EndsWith(">>") And Not WrkVal = "<<>>" Then

                                        ' Add a block using defaults
                                        Dim StrBlk As String = WrkVal.Substring(2, WrkVal.Length - 4)
                                        SupExtTable.SetBlock(TblFrm, IntSta + IntRow, IntCol, StrBlk, 0.0)

                                        ' Is there an blockattribute command
                                        If WrkGrd.Rows(IntRow).Tag IsNot Nothing Then
                                            Dim StrBat As String = CType(WrkGrd.Rows(IntRow).Tag, String)
                                            If StrBat.Contains("|") Then
                                                ' The row tag is read as "tag|value", for example
                                                ' "TAG1|42". Only the first two pieces are used and
                                                ' any further pieces are ignored.
                                                Dim LstTmp As New List(Of String)(StrBat.Split("|"c))
                                                SupExtTable.SetBlockAttr(TblFrm, IntSta + IntRow, IntCol, LstTmp(0), LstTmp(1))
                                            End If
                                        End If
                                    Else

                                        ' If it's not a block command then it must be MText
                                        WrkVal = WrkVal.Replace(vbLf, "\P").Replace(vbCr, "\P")
                                        TblFrm.Cells(IntSta + IntRow, IntCol).TextString = WrkVal

                                        ' Alignment tests
                                        Dim GriAli As DataGridViewContentAlignment = WrkGrd.Columns(IntCol).DefaultCellStyle.Alignment
                                        TblFrm.Cells(IntSta + IntRow, IntCol).Alignment = Data2Acad(GriAli)

                                        ' Save the font color
                                        If GenColor.IsBlack(WrkGrd(IntCol, IntRow).Style.ForeColor) Then
                                            TblFrm.Cells(IntSta + IntRow, IntCol).ContentColor = Teigha.Colors.Color.FromColorIndex(ColorMethod.ByAci, 7)
                                        Else
                                            TblFrm.Cells(IntSta + IntRow, IntCol).ContentColor = SupExtColor.System2Color(WrkGrd(IntCol, IntRow).Style.ForeColor)
                                        End If

                                        ' Save the cell display width
                                        IntCsz(IntCol) = Math.Max(IntCsz(IntCol), WrkVal.Length)

                                        ' Set the cell background color
                                        ClrBgd = WrkGrd.Rows(IntRow).Cells(IntCol).Style.BackColor
                                        ' White and black backgrounds are left at the table style
                                        ' default.
                                        If Not GenColor.IsWhite(ClrBgd) And Not GenColor.IsBlack(ClrBgd) Then
                                            TblFrm.Cells(IntSta + IntRow, IntCol).BackgroundColor = Teigha.Colors.Color.FromRgb(
                                                ClrBgd.R, ClrBgd.G, ClrBgd.B)
                                        End If
                                    End If
                                End If
                            Next
                        Next

                        ' Adjust the row heights
                        For IntRow As Integer = CInt(IIf(CurTbs.IsTitleSuppressed, 0, 1)) To HowRow - 1
                            ' This runs over every row except a shown title row.
                            TblFrm.Rows(IntRow).Height = DblTxh * 1.2
                        Next

                        ' Set the column widths
                        For IntCol As Integer = 0 To HowCol - 1
                            ' Width comes from the character count. For example, text height 2.5
                            ' and a longest value of 10 characters gives 10 * 2.75 + 2.5 = 30.
                            TblFrm.Columns(IntCol).Width = IntCsz(IntCol) * (DblTxh * 1.1) + DblTxh
                        Next

                        ' Reset the table size
                        TblFrm.GenerateLayout()

                        ' Save the result to the current space
                        CurSpc.AppendEntity(TblFrm)
                        TraTmp.AddNewlyCreatedDBObject(TblFrm, True)

                        ' Save the ObjectId
                        SendToTable = TblFrm.ObjectId

                        ' Save the result
                        TraTmp.Commit()
                    End Using

                End Using

                ' Refresh the drawing
                SupExtEditor.Redraw(ActEdt, Nothing, 1)

            End If

            ' Put back the current forms if present
            If Not WrkGrd.Parent Is Nothing Then
                FrmAct = WrkGrd.FindForm
                If Not FrmAct Is Nothing Then
                    FrmAct.Enabled = True
                    FrmAct.Show()
                End If
            End If
        End If
    End Function


    Private Function Data2Acad(ByVal CelAli As DataGridViewContentAlignment) As CellAlignment
        ' DataGridViewContentAlignment values not listed below, NotSet included, map to
        ' MiddleLeft.
        Data2Acad = CellAlignment.MiddleLeft
        Select Case CelAli
            Case DataGridViewContentAlignment.BottomCenter
                Data2Acad = CellAlignment.BottomCenter
            Case DataGridViewContentAlignment.BottomLeft
                Data2Acad = CellAlignment.BottomLeft
            Case DataGridViewContentAlignment.BottomRight
                Data2Acad = CellAlignment.BottomRight
            Case DataGridViewContentAlignment.MiddleCenter
                Data2Acad = CellAlignment.MiddleCenter
            Case DataGridViewContentAlignment.MiddleLeft
                Data2Acad = CellAlignment.MiddleLeft
            Case DataGridViewContentAlignment.MiddleRight
                Data2Acad = CellAlignment.MiddleRight
            Case DataGridViewContentAlignment.TopCenter
                Data2Acad = CellAlignment.TopCenter
            Case DataGridViewContentAlignment.TopLeft
                Data2Acad = CellAlignment.TopLeft
            Case DataGridViewContentAlignment.TopRight
                Data2Acad = CellAlignment.TopRight
        End Select
    End Function

End Module
