' Replacement for the DotNetSupp support library (GenDataGrid), written from its callers in src/.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' DataGridView editing (clipboard, rows, columns, sorting), filling from tables, and output to
''' delimited files, the clipboard, HTML, Excel and Word. The grids are unbound: rows are added to
''' the grid itself. The "new row" placeholder is never part of the data.
''' </summary>
Public Module GenDataGrid

#Region "Clipboard"

    ''' <summary>
    ''' Copies the selected cells to the clipboard as tab-delimited text, one line per row.
    ''' </summary>
    Public Sub Copy(ByVal WrkGrd As DataGridView)
        Dim CopTxt As String = SelectionText(WrkGrd)
        If CopTxt.Length > 0 Then Clipboard.SetText(CopTxt)
    End Sub

    ''' <summary>
    ''' Copies the selected cells, then empties those that are not read-only.
    ''' </summary>
    Public Sub Cut(ByVal WrkGrd As DataGridView)
        Copy(WrkGrd)
        For Each SelCel As DataGridViewCell In WrkGrd.SelectedCells
            If Not SelCel.ReadOnly AndAlso Not SelCel.OwningRow.IsNewRow Then SelCel.Value = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Pastes tab-delimited clipboard text with its top-left at the current cell (the first cell
    ''' when there is none), adding rows as needed. Columns past the grid's last are dropped and
    ''' read-only cells are skipped.
    ''' </summary>
    Public Sub Paste(ByVal WrkGrd As DataGridView)
        If Not Clipboard.ContainsText Then Exit Sub
        Dim LinLst As List(Of String) = TextLines(Clipboard.GetText)
        If LinLst.Count = 0 OrElse WrkGrd.Columns.Count = 0 Then Exit Sub
        Dim BegRow As Integer = If(WrkGrd.CurrentCell Is Nothing, 0, WrkGrd.CurrentCell.RowIndex)
        Dim BegCol As Integer = If(WrkGrd.CurrentCell Is Nothing, 0, WrkGrd.CurrentCell.ColumnIndex)
        For LinIdx As Integer = 0 To LinLst.Count - 1
            Dim RowIdx As Integer = BegRow + LinIdx
            While RowIdx >= ActualRows(WrkGrd)
                WrkGrd.Rows.Add()
            End While
            Dim ValLst As String() = LinLst(LinIdx).Split(ControlChars.Tab)
            For ValIdx As Integer = 0 To ValLst.Length - 1
                Dim ColIdx As Integer = BegCol + ValIdx
                If ColIdx >= WrkGrd.Columns.Count Then Exit For
                Dim TarCel As DataGridViewCell = WrkGrd.Rows(RowIdx).Cells(ColIdx)
                If Not TarCel.ReadOnly Then TarCel.Value = CellValue(TarCel, ValLst(ValIdx))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Puts the whole grid on the clipboard as tab-delimited text, header line first.
    ''' </summary>
    <Extension()>
    Public Sub SendToClipboard(ByVal WrkGrd As DataGridView)
        Dim GrdTxt As String = DelimitedText(WrkGrd, ControlChars.Tab, False)
        If GrdTxt.Length > 0 Then Clipboard.SetText(GrdTxt)
    End Sub

#End Region

#Region "Rows and columns"

    ''' <summary>
    ''' The number of data rows (the new-row placeholder is not counted).
    ''' </summary>
    Public Function ActualRows(ByVal WrkGrd As DataGridView) As Integer
        If WrkGrd Is Nothing Then Return 0
        Return WrkGrd.Rows.Count - If(WrkGrd.AllowUserToAddRows AndAlso WrkGrd.Rows.Count > 0 AndAlso WrkGrd.Rows(WrkGrd.Rows.Count - 1).IsNewRow, 1, 0)
    End Function

    ''' <summary>
    ''' Adds an empty row at the end and makes it current.
    ''' </summary>
    Public Sub RowAdd(ByVal WrkGrd As DataGridView)
        Dim NewIdx As Integer = ActualRows(WrkGrd)
        WrkGrd.Rows.Insert(NewIdx, 1)
        SetCurrentRow(WrkGrd, NewIdx)
    End Sub

    ''' <summary>
    ''' Inserts an empty row above the current row (at the end when there is none) and makes it
    ''' current.
    ''' </summary>
    Public Sub RowInsert(ByVal WrkGrd As DataGridView)
        Dim NewIdx As Integer = If(WrkGrd.CurrentCell Is Nothing, ActualRows(WrkGrd), Math.Min(WrkGrd.CurrentCell.RowIndex, ActualRows(WrkGrd)))
        WrkGrd.Rows.Insert(NewIdx, 1)
        SetCurrentRow(WrkGrd, NewIdx)
    End Sub

    ''' <summary>
    ''' Deletes the selected rows (rows with a selected cell count as selected).
    ''' </summary>
    Public Sub RowDelete(ByVal WrkGrd As DataGridView)
        Dim SelLst As List(Of Integer) = SelectedRowIndexes(WrkGrd)
        SelLst.Reverse()
        For Each RowIdx As Integer In SelLst
            WrkGrd.Rows.RemoveAt(RowIdx)
        Next
    End Sub

    ''' <summary>
    ''' Moves the selected rows up one place, keeping their order; nothing moves when one of them is
    ''' already first.
    ''' </summary>
    Public Sub MoveRowsUp(ByVal WrkGrd As DataGridView)
        Dim SelLst As List(Of Integer) = SelectedRowIndexes(WrkGrd)
        If SelLst.Count = 0 OrElse SelLst(0) = 0 Then Exit Sub
        Dim NewLst As New List(Of Integer)
        For Each RowIdx As Integer In SelLst
            MoveRow(WrkGrd, RowIdx, RowIdx - 1)
            NewLst.Add(RowIdx - 1)
        Next
        SelectRows(WrkGrd, NewLst)
    End Sub

    ''' <summary>
    ''' Moves the selected rows down one place, keeping their order; nothing moves when one of them
    ''' is already last.
    ''' </summary>
    Public Sub MoveRowsDown(ByVal WrkGrd As DataGridView)
        Dim SelLst As List(Of Integer) = SelectedRowIndexes(WrkGrd)
        If SelLst.Count = 0 OrElse SelLst(SelLst.Count - 1) >= ActualRows(WrkGrd) - 1 Then Exit Sub
        Dim NewLst As New List(Of Integer)
        For LstIdx As Integer = SelLst.Count - 1 To 0 Step -1
            MoveRow(WrkGrd, SelLst(LstIdx), SelLst(LstIdx) + 1)
            NewLst.Add(SelLst(LstIdx) + 1)
        Next
        SelectRows(WrkGrd, NewLst)
    End Sub

    ''' <summary>
    ''' Moves the selected rows to the top, keeping their order.
    ''' </summary>
    Public Sub MoveRowsToTop(ByVal WrkGrd As DataGridView)
        Dim SelLst As List(Of Integer) = SelectedRowIndexes(WrkGrd)
        If SelLst.Count = 0 Then Exit Sub
        Dim NewLst As New List(Of Integer)
        For LstIdx As Integer = 0 To SelLst.Count - 1
            MoveRow(WrkGrd, SelLst(LstIdx), LstIdx)
            NewLst.Add(LstIdx)
        Next
        SelectRows(WrkGrd, NewLst)
    End Sub

    ''' <summary>
    ''' Moves the selected rows to the bottom, keeping their order.
    ''' </summary>
    Public Sub MoveRowsToBottom(ByVal WrkGrd As DataGridView)
        Dim SelLst As List(Of Integer) = SelectedRowIndexes(WrkGrd)
        If SelLst.Count = 0 Then Exit Sub
        Dim LstRow As Integer = ActualRows(WrkGrd) - 1
        Dim NewLst As New List(Of Integer)
        For LstIdx As Integer = SelLst.Count - 1 To 0 Step -1
            Dim TarIdx As Integer = LstRow - (SelLst.Count - 1 - LstIdx)
            MoveRow(WrkGrd, SelLst(LstIdx), TarIdx)
            NewLst.Add(TarIdx)
        Next
        SelectRows(WrkGrd, NewLst)
    End Sub

    ''' <summary>
    ''' Sorts the rows on a column: "A" ascending, "D" descending. Cells are compared as numbers
    ''' when both read as numbers, otherwise as text ignoring case; empty cells sort first.
    ''' </summary>
    Public Sub Sort(ByVal WrkGrd As DataGridView, ByVal ColIdx As Integer, Optional ByVal SrtDir As String = "A")
        If ColIdx < 0 OrElse ColIdx >= WrkGrd.Columns.Count Then Exit Sub
        Dim DesOrd As Boolean = If(SrtDir, "A").Trim.ToUpperInvariant.StartsWith("D")
        Dim SrtLst As New List(Of DataGridViewRow)
        For RowIdx As Integer = 0 To ActualRows(WrkGrd) - 1
            SrtLst.Add(WrkGrd.Rows(RowIdx))
        Next
        ' Ties keep their old order (the row index decides), so the sort is stable.
        SrtLst.Sort(Function(RowOne, RowTwo)
                        Dim CmpVal As Integer = CompareCells(RowOne.Cells(ColIdx).Value, RowTwo.Cells(ColIdx).Value)
                        If DesOrd Then CmpVal = -CmpVal
                        If CmpVal = 0 Then CmpVal = RowOne.Index.CompareTo(RowTwo.Index)
                        Return CmpVal
                    End Function)
        For Each CurRow As DataGridViewRow In SrtLst
            WrkGrd.Rows.Remove(CurRow)
        Next
        For RowIdx As Integer = 0 To SrtLst.Count - 1
            WrkGrd.Rows.Insert(RowIdx, SrtLst(RowIdx))
        Next
    End Sub

    ''' <summary>
    ''' Adds a text column. The name is also the header; without one the column is named
    ''' "Col" and its number. ColWid is a minimum width in characters; ColFmt the cells' format
    ''' string ("0.00").
    ''' </summary>
    Public Sub ColumnAdd(ByVal WrkGrd As DataGridView, Optional ByVal ColNam As String = "", Optional ByVal ValTyp As Type = Nothing, Optional ByVal ColWid As Integer = 0, Optional ByVal ColFmt As String = "")
        Dim UseNam As String = If(String.IsNullOrEmpty(ColNam), "Col" & (WrkGrd.Columns.Count + 1).ToString("000", CultureInfo.InvariantCulture), ColNam)
        Dim NewCol As New DataGridViewTextBoxColumn With {.Name = UseNam, .HeaderText = UseNam}
        If ValTyp IsNot Nothing Then NewCol.ValueType = ValTyp
        If Not String.IsNullOrEmpty(ColFmt) Then NewCol.DefaultCellStyle.Format = ColFmt
        If ColWid > 0 Then
            Dim ChrWid As Integer = TextRenderer.MeasureText("0", WrkGrd.Font).Width
            NewCol.MinimumWidth = Math.Max(2, ColWid * ChrWid)
        End If
        If ValTyp IsNot Nothing AndAlso IsNumericType(ValTyp) Then NewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        WrkGrd.Columns.Add(NewCol)
    End Sub

    ''' <summary>
    ''' Deletes the current cell's column (the last column when there is no current cell).
    ''' </summary>
    Public Sub ColumnDelete(ByVal WrkGrd As DataGridView)
        If WrkGrd.Columns.Count = 0 Then Exit Sub
        Dim ColIdx As Integer = If(WrkGrd.CurrentCell Is Nothing, WrkGrd.Columns.Count - 1, WrkGrd.CurrentCell.ColumnIndex)
        WrkGrd.Columns.RemoveAt(ColIdx)
    End Sub

    ''' <summary>
    ''' A new grid with copies of the columns (names, headers, styles) and the cell values.
    ''' </summary>
    Public Function Clone(ByVal WrkGrd As DataGridView) As DataGridView
        Dim NewGrd As New DataGridView With {.AllowUserToAddRows = False, .Tag = WrkGrd.Tag, .Font = WrkGrd.Font}
        NewGrd.DefaultCellStyle = WrkGrd.DefaultCellStyle.Clone
        For Each CurCol As DataGridViewColumn In WrkGrd.Columns
            NewGrd.Columns.Add(DirectCast(CurCol.Clone, DataGridViewColumn))
        Next
        For RowIdx As Integer = 0 To ActualRows(WrkGrd) - 1
            Dim ValAry(WrkGrd.Columns.Count - 1) As Object
            For ColIdx As Integer = 0 To WrkGrd.Columns.Count - 1
                ValAry(ColIdx) = WrkGrd.Rows(RowIdx).Cells(ColIdx).Value
            Next
            NewGrd.Rows.Add(ValAry)
        Next
        Return NewGrd
    End Function

#End Region

#Region "Filling"

    ''' <summary>
    ''' Replaces the grid's columns and rows with the table's: one column per table column (named
    ''' after it, headed by its caption, typed by its data type), one row per table row.
    ''' </summary>
    Public Sub FillFromData(ByVal WrkGrd As DataGridView, ByVal DatTbl As DataTable)
        WrkGrd.DataSource = Nothing
        WrkGrd.Rows.Clear()
        WrkGrd.Columns.Clear()
        If DatTbl Is Nothing Then Exit Sub
        ' Columns are added with the grid's column sizing off and it is put back after: Mono's grid,
        ' sizing columns to all cells, fails to add a column while its row for adding is shown.
        Dim SizMod As DataGridViewAutoSizeColumnsMode = WrkGrd.AutoSizeColumnsMode
        WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim NewCol As New DataGridViewTextBoxColumn With {.Name = DatCol.ColumnName, .HeaderText = DatCol.Caption, .ValueType = DatCol.DataType}
            If IsNumericType(DatCol.DataType) Then NewCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            WrkGrd.Columns.Add(NewCol)
        Next
        WrkGrd.AutoSizeColumnsMode = SizMod
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            WrkGrd.Rows.Add(DatRow.ItemArray.Select(Function(CelVal) If(TypeOf CelVal Is DBNull, Nothing, CelVal)).ToArray)
        Next
    End Sub

    ''' <summary>
    ''' The same as FillFromData.
    ''' </summary>
    Public Sub GridFromTable(ByVal WrkGrd As DataGridView, ByVal DatTbl As DataTable)
        FillFromData(WrkGrd, DatTbl)
    End Sub

    ''' <summary>
    ''' Replaces the grid's content with two columns, Key and Value, one row per entry.
    ''' </summary>
    Public Sub FillFromDictionary(ByVal WrkGrd As DataGridView, ByVal DatDic As Dictionary(Of String, String))
        WrkGrd.DataSource = Nothing
        WrkGrd.Rows.Clear()
        WrkGrd.Columns.Clear()
        WrkGrd.Columns.Add("Key", "Key")
        WrkGrd.Columns.Add("Value", "Value")
        If DatDic Is Nothing Then Exit Sub
        For Each DicEnt As KeyValuePair(Of String, String) In DatDic
            WrkGrd.Rows.Add(DicEnt.Key, DicEnt.Value)
        Next
    End Sub

#End Region

#Region "Files"

    ''' <summary>
    ''' Loads a grid file written by FileSave: tab-delimited, header line first. Without a file
    ''' name an open dialog is shown with the filter description ("Translations (*.smt)").
    ''' Columns are matched by position; a grid without columns takes them from the header line.
    ''' Returns the file loaded, or "" when none was.
    ''' </summary>
    Public Function FileLoad(ByVal WrkGrd As DataGridView, ByVal FltDes As String, Optional ByVal FilNam As String = "") As String
        Dim UseFil As String = FilNam
        If String.IsNullOrEmpty(UseFil) Then
            Using OpnDlg As New OpenFileDialog With {.Filter = DialogFilter(FltDes), .Title = "Select File to Load"}
                If OpnDlg.ShowDialog <> DialogResult.OK Then Return ""
                UseFil = OpnDlg.FileName
            End Using
        End If
        If Not File.Exists(UseFil) Then Return ""
        Dim LinLst As List(Of String) = TextLines(File.ReadAllText(UseFil))
        If LinLst.Count = 0 Then Return UseFil
        Dim HdrLst As String() = LinLst(0).Split(ControlChars.Tab)
        If WrkGrd.Columns.Count = 0 Then
            For Each HdrTxt As String In HdrLst
                WrkGrd.Columns.Add(HdrTxt, HdrTxt)
            Next
        End If
        WrkGrd.Rows.Clear()
        For LinIdx As Integer = 1 To LinLst.Count - 1
            Dim ValLst As String() = LinLst(LinIdx).Split(ControlChars.Tab)
            Dim RowIdx As Integer = WrkGrd.Rows.Add()
            For ColIdx As Integer = 0 To Math.Min(ValLst.Length, WrkGrd.Columns.Count) - 1
                Dim TarCel As DataGridViewCell = WrkGrd.Rows(RowIdx).Cells(ColIdx)
                TarCel.Value = CellValue(TarCel, ValLst(ColIdx))
            Next
        Next
        Return UseFil
    End Function

    ''' <summary>
    ''' Saves the grid as a tab-delimited file, header line first. Without a file name a save
    ''' dialog is shown with the filter description. Returns the file written, or "".
    ''' </summary>
    Public Function FileSave(ByVal WrkGrd As DataGridView, ByVal FltDes As String, Optional ByVal FilNam As String = "") As String
        Dim UseFil As String = FilNam
        If String.IsNullOrEmpty(UseFil) Then
            Using SavDlg As New SaveFileDialog With {.Filter = DialogFilter(FltDes), .Title = "Specify Output File"}
                If SavDlg.ShowDialog <> DialogResult.OK Then Return ""
                UseFil = SavDlg.FileName
            End Using
        End If
        File.WriteAllText(UseFil, DelimitedText(WrkGrd, ControlChars.Tab, False), Encoding.UTF8)
        Return UseFil
    End Function

    ''' <summary>
    ''' Asks for a file and writes the grid to it as comma-separated values (.csv), tab-delimited
    ''' text (.txt) or an HTML table (.htm). Returns the file written, or "".
    ''' </summary>
    <Extension()>
    Public Function SendToFile(ByVal WrkGrd As DataGridView) As String
        Using SavDlg As New SaveFileDialog With {
                .Filter = "Comma Separated Values (*.csv)|*.csv|Tab Delimited Text (*.txt)|*.txt|HTML Document (*.htm)|*.htm",
                .Title = "Specify Output File"}
            If SavDlg.ShowDialog <> DialogResult.OK Then Return ""
            WriteGridFile(WrkGrd, SavDlg.FileName)
            Return SavDlg.FileName
        End Using
    End Function

    ''' <summary>
    ''' Writes the grid to a file in the format its extension names: .htm/.html an HTML page, .txt
    ''' and .tab tab-delimited, anything else comma-separated. Used by SendToFile.
    ''' </summary>
    Friend Sub WriteGridFile(ByVal WrkGrd As DataGridView, ByVal FilNam As String)
        Select Case Path.GetExtension(FilNam).ToLowerInvariant
            Case ".htm", ".html"
                File.WriteAllText(FilNam, "<html><head><meta charset='utf-8'><title>" & WebUtility.HtmlEncode(If(WrkGrd.Tag, "").ToString) & "</title></head><body>" &
                                  GridToHtml(WrkGrd, If(WrkGrd.Tag, "").ToString, 1, Nothing) & "</body></html>", Encoding.UTF8)
            Case ".txt", ".tab"
                File.WriteAllText(FilNam, DelimitedText(WrkGrd, ControlChars.Tab, False), Encoding.UTF8)
            Case Else
                File.WriteAllText(FilNam, DelimitedText(WrkGrd, ","c, True), Encoding.UTF8)
        End Select
    End Sub

#End Region

#Region "Reports and Office"

    ''' <summary>
    ''' The grid as an HTML table: header cells from the column headers, then one row per data
    ''' row with the cells as displayed (formatted), HTML-encoded. A title becomes the caption;
    ''' BrdWid is the border width; ColLst picks columns by index (Nothing: the visible ones).
    ''' </summary>
    Public Function GridToHtml(ByVal WrkGrd As DataGridView, Optional ByVal TitStr As String = "", Optional ByVal BrdWid As Integer = 0, Optional ByVal ColLst As List(Of Integer) = Nothing) As String
        Dim UseCol As List(Of Integer) = OutputColumns(WrkGrd, ColLst)
        Dim StrBld As New StringBuilder
        StrBld.Append("<table border='" & BrdWid.ToString(CultureInfo.InvariantCulture) & "' cellspacing='0' cellpadding='3'>")
        If Not String.IsNullOrWhiteSpace(TitStr) Then StrBld.Append("<caption>" & WebUtility.HtmlEncode(TitStr) & "</caption>")
        StrBld.Append("<tr>")
        For Each ColIdx As Integer In UseCol
            StrBld.Append("<th>" & WebUtility.HtmlEncode(WrkGrd.Columns(ColIdx).HeaderText) & "</th>")
        Next
        StrBld.Append("</tr>")
        For RowIdx As Integer = 0 To ActualRows(WrkGrd) - 1
            StrBld.Append("<tr>")
            For Each ColIdx As Integer In UseCol
                Dim CelCol As DataGridViewColumn = WrkGrd.Columns(ColIdx)
                Dim AlnStr As String = If(CelCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight, " align='right'", "")
                Dim CelTxt As String = CellText(WrkGrd.Rows(RowIdx).Cells(ColIdx))
                StrBld.Append("<td" & AlnStr & ">" & If(CelTxt.Length = 0, "&nbsp;", WebUtility.HtmlEncode(CelTxt)) & "</td>")
            Next
            StrBld.Append("</tr>")
        Next
        StrBld.Append("</table>")
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Opens a new Excel workbook (late bound through CreateObject("Excel.Application")) and
    ''' writes the grid into its first sheet cell by cell, header row first. With ColFit the
    ''' columns are then fitted to their content. When Excel cannot be started, a message says
    ''' why and nothing is sent.
    ''' </summary>
    <Extension()>
    Public Sub SendToExcel(ByVal WrkGrd As DataGridView, Optional ByVal ColFit As Boolean = False)
        Dim ExlApp As Object
        Try
            ExlApp = CreateObject("Excel.Application")
        Catch WrkExp As Exception
            MsgBox("Unable to start Microsoft Excel: " & WrkExp.Message, MsgBoxStyle.Exclamation, "Send To Excel")
            Exit Sub
        End Try
        ExlApp.Visible = True
        Dim WrkBok As Object = ExlApp.Workbooks.Add()
        Dim WrkSht As Object = WrkBok.Worksheets(1)
        Dim UseCol As List(Of Integer) = OutputColumns(WrkGrd, Nothing)
        For OutCol As Integer = 0 To UseCol.Count - 1
            WrkSht.Cells(1, OutCol + 1).Value = WrkGrd.Columns(UseCol(OutCol)).HeaderText
        Next
        For RowIdx As Integer = 0 To ActualRows(WrkGrd) - 1
            For OutCol As Integer = 0 To UseCol.Count - 1
                Dim CelVal As Object = WrkGrd.Rows(RowIdx).Cells(UseCol(OutCol)).Value
                WrkSht.Cells(RowIdx + 2, OutCol + 1).Value = If(CelVal Is Nothing OrElse TypeOf CelVal Is DBNull, "", CelVal)
            Next
        Next
        If ColFit Then WrkSht.Columns.AutoFit()
    End Sub

    ''' <summary>
    ''' Opens a new Word document (late bound through CreateObject("Word.Application")) holding
    ''' the grid as tab-delimited lines, header line first. With AsTable the text is turned into a
    ''' Word table. When Word cannot be started, a message says why and nothing is sent.
    ''' </summary>
    <Extension()>
    Public Sub SendToWord(ByVal WrkGrd As DataGridView, Optional ByVal AsTable As Boolean = False)
        Dim WrdApp As Object
        Try
            WrdApp = CreateObject("Word.Application")
        Catch WrkExp As Exception
            MsgBox("Unable to start Microsoft Word: " & WrkExp.Message, MsgBoxStyle.Exclamation, "Send To Word")
            Exit Sub
        End Try
        WrdApp.Visible = True
        Dim WrdDoc As Object = WrdApp.Documents.Add()
        WrdDoc.Content.Text = DelimitedText(WrkGrd, ControlChars.Tab, False)
        ' 1 is wdSeparateByTabs.
        If AsTable Then WrdDoc.Content.ConvertToTable(1)
    End Sub

#End Region

#Region "Helpers"

    Private Function OutputColumns(ByVal WrkGrd As DataGridView, ByVal ColLst As List(Of Integer)) As List(Of Integer)
        If ColLst IsNot Nothing Then Return ColLst.Where(Function(ColIdx) ColIdx >= 0 AndAlso ColIdx < WrkGrd.Columns.Count).ToList
        Return WrkGrd.Columns.Cast(Of DataGridViewColumn).Where(Function(CurCol) CurCol.Visible).OrderBy(Function(CurCol) CurCol.DisplayIndex).Select(Function(CurCol) CurCol.Index).ToList
    End Function

    ''' <summary>
    ''' The visible columns as delimited text, header line first, lines ended by CR LF. With
    ''' QotFld, fields holding the delimiter, a quote or a line break are quoted (CSV rules).
    ''' </summary>
    Friend Function DelimitedText(ByVal WrkGrd As DataGridView, ByVal DelChr As Char, ByVal QotFld As Boolean) As String
        If WrkGrd Is Nothing OrElse WrkGrd.Columns.Count = 0 Then Return ""
        Dim UseCol As List(Of Integer) = OutputColumns(WrkGrd, Nothing)
        Dim StrBld As New StringBuilder
        StrBld.Append(String.Join(DelChr, UseCol.Select(Function(ColIdx) Field(WrkGrd.Columns(ColIdx).HeaderText, DelChr, QotFld))))
        StrBld.Append(ControlChars.CrLf)
        For RowIdx As Integer = 0 To ActualRows(WrkGrd) - 1
            Dim CurRow As DataGridViewRow = WrkGrd.Rows(RowIdx)
            StrBld.Append(String.Join(DelChr, UseCol.Select(Function(ColIdx) Field(CellText(CurRow.Cells(ColIdx)), DelChr, QotFld))))
            StrBld.Append(ControlChars.CrLf)
        Next
        Return StrBld.ToString
    End Function

    Private Function Field(ByVal FldTxt As String, ByVal DelChr As Char, ByVal QotFld As Boolean) As String
        Dim UseTxt As String = If(FldTxt, "")
        If Not QotFld Then Return UseTxt.Replace(ControlChars.Tab, " ").Replace(ControlChars.CrLf, " ").Replace(ControlChars.Lf, " ").Replace(ControlChars.Cr, " ")
        If UseTxt.IndexOf(DelChr) >= 0 OrElse UseTxt.Contains("""") OrElse UseTxt.Contains(ControlChars.Lf) OrElse UseTxt.Contains(ControlChars.Cr) Then
            Return """" & UseTxt.Replace("""", """""") & """"
        End If
        Return UseTxt
    End Function

    ''' <summary>
    ''' The cell's text as displayed (its formatted value).
    ''' </summary>
    Private Function CellText(ByVal WrkCel As DataGridViewCell) As String
        Dim FmtVal As Object = WrkCel.FormattedValue
        If FmtVal Is Nothing OrElse TypeOf FmtVal Is DBNull Then Return ""
        Return Convert.ToString(FmtVal, CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' Text converted to the cell's value type when it reads as one; the text itself otherwise.
    ''' </summary>
    Private Function CellValue(ByVal WrkCel As DataGridViewCell, ByVal CelTxt As String) As Object
        Dim ValTyp As Type = WrkCel.OwningColumn.ValueType
        If ValTyp Is Nothing OrElse ValTyp Is GetType(String) OrElse ValTyp Is GetType(Object) Then Return CelTxt
        If String.IsNullOrEmpty(CelTxt) Then Return Nothing
        Try
            If ValTyp Is GetType(Boolean) Then Return GenStrings.ToBoolean(CelTxt)
            Return Convert.ChangeType(CelTxt, ValTyp, CultureInfo.CurrentCulture)
        Catch WrkExp As Exception When TypeOf WrkExp Is FormatException OrElse TypeOf WrkExp Is InvalidCastException OrElse TypeOf WrkExp Is OverflowException
            Return CelTxt
        End Try
    End Function

    Private Function CompareCells(ByVal ValOne As Object, ByVal ValTwo As Object) As Integer
        Dim TxtOne As String = If(ValOne Is Nothing OrElse TypeOf ValOne Is DBNull, "", Convert.ToString(ValOne, CultureInfo.InvariantCulture))
        Dim TxtTwo As String = If(ValTwo Is Nothing OrElse TypeOf ValTwo Is DBNull, "", Convert.ToString(ValTwo, CultureInfo.InvariantCulture))
        If TxtOne.Length = 0 OrElse TxtTwo.Length = 0 Then Return TxtOne.Length.CompareTo(TxtTwo.Length)
        Dim NumOne As Double, NumTwo As Double
        If GenStrings.TryNumber(TxtOne, NumOne) AndAlso GenStrings.TryNumber(TxtTwo, NumTwo) Then Return NumOne.CompareTo(NumTwo)
        Return String.Compare(TxtOne, TxtTwo, StringComparison.CurrentCultureIgnoreCase)
    End Function

    Private Function SelectedRowIndexes(ByVal WrkGrd As DataGridView) As List(Of Integer)
        Dim IdxSet As New SortedSet(Of Integer)
        For Each SelRow As DataGridViewRow In WrkGrd.SelectedRows
            If Not SelRow.IsNewRow Then IdxSet.Add(SelRow.Index)
        Next
        For Each SelCel As DataGridViewCell In WrkGrd.SelectedCells
            If SelCel.RowIndex >= 0 AndAlso Not SelCel.OwningRow.IsNewRow Then IdxSet.Add(SelCel.RowIndex)
        Next
        Return IdxSet.ToList
    End Function

    Private Sub MoveRow(ByVal WrkGrd As DataGridView, ByVal OldIdx As Integer, ByVal NewIdx As Integer)
        If OldIdx = NewIdx Then Exit Sub
        Dim MovRow As DataGridViewRow = WrkGrd.Rows(OldIdx)
        ' Mono's grid fails to move the current cell off a removed current row; SelectRows sets it again.
        WrkGrd.CurrentCell = Nothing
        WrkGrd.Rows.RemoveAt(OldIdx)
        WrkGrd.Rows.Insert(NewIdx, MovRow)
    End Sub

    Private Sub SelectRows(ByVal WrkGrd As DataGridView, ByVal RowLst As List(Of Integer))
        WrkGrd.ClearSelection()
        For Each RowIdx As Integer In RowLst
            WrkGrd.Rows(RowIdx).Selected = True
        Next
        If RowLst.Count > 0 Then SetCurrentRow(WrkGrd, RowLst.Min)
    End Sub

    Private Sub SetCurrentRow(ByVal WrkGrd As DataGridView, ByVal RowIdx As Integer)
        Dim ColIdx As Integer = If(WrkGrd.CurrentCell Is Nothing, -1, WrkGrd.CurrentCell.ColumnIndex)
        If ColIdx < 0 Then ColIdx = WrkGrd.Columns.Cast(Of DataGridViewColumn).Where(Function(CurCol) CurCol.Visible).Select(Function(CurCol) CurCol.Index).DefaultIfEmpty(-1).First
        If ColIdx >= 0 AndAlso RowIdx >= 0 AndAlso RowIdx < WrkGrd.Rows.Count AndAlso WrkGrd.Rows(RowIdx).Cells(ColIdx).Visible Then
            WrkGrd.CurrentCell = WrkGrd.Rows(RowIdx).Cells(ColIdx)
        End If
    End Sub

    ''' <summary>
    ''' The selected cells as tab-delimited lines, covering the rectangle from the first to the
    ''' last selected row and column; unselected cells inside it are empty.
    ''' </summary>
    Private Function SelectionText(ByVal WrkGrd As DataGridView) As String
        Dim CelLst As List(Of DataGridViewCell) = WrkGrd.SelectedCells.Cast(Of DataGridViewCell).Where(Function(CurCel) Not CurCel.OwningRow.IsNewRow).ToList
        If CelLst.Count = 0 Then Return ""
        Dim MinRow As Integer = CelLst.Min(Function(CurCel) CurCel.RowIndex), MaxRow As Integer = CelLst.Max(Function(CurCel) CurCel.RowIndex)
        Dim ColLst As List(Of Integer) = CelLst.Select(Function(CurCel) CurCel.ColumnIndex).Distinct.OrderBy(Function(ColIdx) WrkGrd.Columns(ColIdx).DisplayIndex).ToList
        Dim StrBld As New StringBuilder
        For RowIdx As Integer = MinRow To MaxRow
            Dim ValLst As New List(Of String)
            For Each ColIdx As Integer In ColLst
                Dim CurCel As DataGridViewCell = WrkGrd.Rows(RowIdx).Cells(ColIdx)
                ValLst.Add(If(CurCel.Selected, Field(CellText(CurCel), ControlChars.Tab, False), ""))
            Next
            StrBld.Append(String.Join(ControlChars.Tab, ValLst))
            If RowIdx < MaxRow Then StrBld.Append(ControlChars.CrLf)
        Next
        Return StrBld.ToString
    End Function

    Private Function TextLines(ByVal AllTxt As String) As List(Of String)
        Dim LinLst As New List(Of String)(If(AllTxt, "").Replace(ControlChars.CrLf, ControlChars.Lf).Replace(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf))
        While LinLst.Count > 0 AndAlso LinLst(LinLst.Count - 1).Length = 0
            LinLst.RemoveAt(LinLst.Count - 1)
        End While
        Return LinLst
    End Function

    ''' <summary>
    ''' "Desc (*.ext)" becomes "Desc (*.ext)|*.ext|All Files (*.*)|*.*".
    ''' </summary>
    Private Function DialogFilter(ByVal FltDes As String) As String
        Dim AllFlt As String = "All Files (*.*)|*.*"
        If String.IsNullOrWhiteSpace(FltDes) Then Return AllFlt
        Dim BegPos As Integer = FltDes.LastIndexOf("("c), EndPos As Integer = FltDes.LastIndexOf(")"c)
        If BegPos < 0 OrElse EndPos <= BegPos Then Return AllFlt
        Return FltDes & "|" & FltDes.Substring(BegPos + 1, EndPos - BegPos - 1).Replace(" ", "") & "|" & AllFlt
    End Function

    Private Function IsNumericType(ByVal ValTyp As Type) As Boolean
        Select Case Type.GetTypeCode(ValTyp)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

#End Region

End Module
