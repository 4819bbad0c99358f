' Replacement for the DotNetSupp support library (GenDataTable), written from its callers in src/.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml

''' <summary>
''' DataTable helpers: field analysis for dBase output, and loading and saving tables as CSV, XML,
''' HTML, dBase (.dbf), the clipboard and Excel workbooks (.xlsx).
''' </summary>
Public Module GenDataTable

    ''' <summary>
    ''' A dBase field definition: name, type letter (C text, N number, F float, L logical, D
    ''' date), length and decimals.
    ''' </summary>
    Public Class DataField
        Public Property FldNam As String = ""
        Public Property FldTyp As String = "C"
        Public Property FldLen As Integer = 1
        Public Property FldDec As Integer = 0
        Public Overrides Function ToString() As String
            Return String.Format(CultureInfo.InvariantCulture, "{0} {1}({2},{3})", FldNam, FldTyp, FldLen, FldDec)
        End Function
    End Class

#Region "Field analysis"

    ''' <summary>
    ''' The column names.
    ''' </summary>
    Public Function Names(ByVal ColLst As List(Of DataColumn)) As List(Of String)
        Dim RetLst As New List(Of String)
        If ColLst Is Nothing Then Return RetLst
        For Each CurCol As DataColumn In ColLst
            RetLst.Add(CurCol.ColumnName)
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' One field per key, typed from all its values: whole numbers give N with no decimals,
    ''' other numbers F with the most decimals seen, True/False values L, dates D, anything
    ''' else C as long as the longest value (1 to 254).
    ''' </summary>
    Public Function FieldAnalyze(ByVal ValDic As Dictionary(Of String, List(Of String))) As List(Of DataField)
        Dim RetLst As New List(Of DataField)
        If ValDic Is Nothing Then Return RetLst
        For Each DicEnt As KeyValuePair(Of String, List(Of String)) In ValDic
            RetLst.Add(AnalyzeValues(DicEnt.Key, DicEnt.Value))
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' A copy of a table of text values with each column typed from its values (Integer or Long
    ''' for whole numbers, Double, Boolean, DateTime or String) and the values converted; empty
    ''' values become DBNull.
    ''' </summary>
    Public Function FieldAnalyze(ByVal SrcTbl As DataTable) As DataTable
        Dim RetTbl As New DataTable(SrcTbl.TableName)
        Dim FldLst As New List(Of DataField)
        For Each SrcCol As DataColumn In SrcTbl.Columns
            Dim DatFld As DataField = AnalyzeValues(SrcCol.ColumnName, ColumnValues(SrcTbl, SrcCol))
            FldLst.Add(DatFld)
            RetTbl.Columns.Add(SrcCol.ColumnName, FieldType(DatFld)).Caption = SrcCol.Caption
        Next
        For Each SrcRow As DataRow In SrcTbl.Rows
            If SrcRow.RowState = DataRowState.Deleted Then Continue For
            Dim NewRow As DataRow = RetTbl.NewRow
            For ColIdx As Integer = 0 To SrcTbl.Columns.Count - 1
                NewRow(ColIdx) = ConvertValue(SrcRow(ColIdx), RetTbl.Columns(ColIdx).DataType)
            Next
            RetTbl.Rows.Add(NewRow)
        Next
        Return RetTbl
    End Function

    ''' <summary>
    ''' One field per table column, named through the translation dictionary (source name to output
    ''' name) when it lists the column, the name cut to 10 characters. With AnaVal the type comes
    ''' from the values, otherwise from the column's data type (lengths always from the values).
    ''' </summary>
    Public Function FieldAnalyzeTable(ByVal SrcTbl As DataTable, ByVal TrnDic As Dictionary(Of String, String), Optional ByVal AnaVal As Boolean = True) As List(Of DataField)
        Dim RetLst As New List(Of DataField)
        If SrcTbl Is Nothing Then Return RetLst
        For Each SrcCol As DataColumn In SrcTbl.Columns
            Dim OutNam As String = SrcCol.ColumnName
            If TrnDic IsNot Nothing AndAlso TrnDic.ContainsKey(OutNam) Then OutNam = TrnDic(OutNam)
            If OutNam.Length > 10 Then OutNam = OutNam.Substring(0, 10)
            Dim ValLst As List(Of String) = ColumnValues(SrcTbl, SrcCol)
            Dim DatFld As DataField = AnalyzeValues(OutNam, ValLst)
            If Not AnaVal Then
                Dim TypFld As DataField = FieldOfType(OutNam, SrcCol.DataType, ValLst)
                If TypFld IsNot Nothing Then DatFld = TypFld
            End If
            RetLst.Add(DatFld)
        Next
        Return RetLst
    End Function

    Private Function ColumnValues(ByVal SrcTbl As DataTable, ByVal SrcCol As DataColumn) As List(Of String)
        Dim ValLst As New List(Of String)
        For Each SrcRow As DataRow In SrcTbl.Rows
            If SrcRow.RowState = DataRowState.Deleted Then Continue For
            Dim CelVal As Object = SrcRow(SrcCol)
            ValLst.Add(If(CelVal Is Nothing OrElse TypeOf CelVal Is DBNull, "", Convert.ToString(CelVal, CultureInfo.InvariantCulture)))
        Next
        Return ValLst
    End Function

    Private Function AnalyzeValues(ByVal FldNam As String, ByVal ValLst As List(Of String)) As DataField
        Dim RetFld As New DataField With {.FldNam = FldNam}
        Dim UseLst As List(Of String) = If(ValLst, New List(Of String)).Select(Function(CurVal) If(CurVal, "").Trim).Where(Function(CurVal) CurVal.Length > 0).ToList
        Dim MaxLen As Integer = If(ValLst Is Nothing OrElse ValLst.Count = 0, 1, Math.Max(1, ValLst.Max(Function(CurVal) If(CurVal, "").Length)))
        If UseLst.Count = 0 Then
            RetFld.FldTyp = "C" : RetFld.FldLen = Math.Min(254, MaxLen)
            Return RetFld
        End If
        Dim DblVal As Double
        If UseLst.TrueForAll(Function(CurVal) Double.TryParse(CurVal, NumberStyles.Float, CultureInfo.InvariantCulture, DblVal)) Then
            Dim DecMax As Integer = UseLst.Max(Function(CurVal) If(CurVal.Contains("."), CurVal.Length - CurVal.IndexOf("."c) - 1, 0))
            Dim IntMax As Integer = UseLst.Max(Function(CurVal) If(CurVal.Contains("."), CurVal.IndexOf("."c), CurVal.Length))
            If UseLst.Any(Function(CurVal) CurVal.ToUpperInvariant.Contains("E")) Then
                RetFld.FldTyp = "F" : RetFld.FldLen = 20 : RetFld.FldDec = 10
            Else
                RetFld.FldTyp = If(DecMax > 0, "F", "N")
                RetFld.FldDec = Math.Min(15, DecMax)
                RetFld.FldLen = Math.Min(20, Math.Max(1, IntMax + If(DecMax > 0, DecMax + 1, 0)))
            End If
            Return RetFld
        End If
        Dim BooVal As Boolean
        If UseLst.TrueForAll(Function(CurVal) Boolean.TryParse(CurVal, BooVal)) Then
            RetFld.FldTyp = "L" : RetFld.FldLen = 1
            Return RetFld
        End If
        Dim DatVal As DateTime
        If UseLst.TrueForAll(Function(CurVal) DateTime.TryParse(CurVal, CultureInfo.InvariantCulture, DateTimeStyles.None, DatVal)) Then
            RetFld.FldTyp = "D" : RetFld.FldLen = 8
            Return RetFld
        End If
        RetFld.FldTyp = "C" : RetFld.FldLen = Math.Min(254, MaxLen)
        Return RetFld
    End Function

    Private Function FieldOfType(ByVal FldNam As String, ByVal ColTyp As Type, ByVal ValLst As List(Of String)) As DataField
        Dim MaxLen As Integer = If(ValLst.Count = 0, 1, Math.Max(1, ValLst.Max(Function(CurVal) CurVal.Length)))
        Select Case Type.GetTypeCode(ColTyp)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64
                Return New DataField With {.FldNam = FldNam, .FldTyp = "N", .FldLen = Math.Min(20, MaxLen), .FldDec = 0}
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return New DataField With {.FldNam = FldNam, .FldTyp = "F", .FldLen = 20, .FldDec = 10}
            Case TypeCode.Boolean
                Return New DataField With {.FldNam = FldNam, .FldTyp = "L", .FldLen = 1}
            Case TypeCode.DateTime
                Return New DataField With {.FldNam = FldNam, .FldTyp = "D", .FldLen = 8}
            Case TypeCode.String
                Return New DataField With {.FldNam = FldNam, .FldTyp = "C", .FldLen = Math.Min(254, MaxLen)}
        End Select
        Return Nothing
    End Function

    Private Function FieldType(ByVal DatFld As DataField) As Type
        Select Case DatFld.FldTyp
            Case "N"
                If DatFld.FldDec > 0 Then Return GetType(Double)
                Return If(DatFld.FldLen > 9, GetType(Long), GetType(Integer))
            Case "F" : Return GetType(Double)
            Case "L" : Return GetType(Boolean)
            Case "D" : Return GetType(DateTime)
        End Select
        Return GetType(String)
    End Function

    Private Function ConvertValue(ByVal SrcVal As Object, ByVal TarTyp As Type) As Object
        If SrcVal Is Nothing OrElse TypeOf SrcVal Is DBNull Then Return DBNull.Value
        Dim SrcTxt As String = Convert.ToString(SrcVal, CultureInfo.InvariantCulture).Trim
        If TarTyp Is GetType(String) Then Return Convert.ToString(SrcVal, CultureInfo.InvariantCulture)
        If SrcTxt.Length = 0 Then Return DBNull.Value
        If TarTyp Is GetType(DateTime) Then Return DateTime.Parse(SrcTxt, CultureInfo.InvariantCulture)
        If TarTyp Is GetType(Boolean) Then Return Boolean.Parse(SrcTxt)
        Return Convert.ChangeType(Double.Parse(SrcTxt, NumberStyles.Float, CultureInfo.InvariantCulture), TarTyp, CultureInfo.InvariantCulture)
    End Function

#End Region

#Region "Grid"

    ''' <summary>
    ''' Fills the table from the grid: a column per grid column (named after its Name, or its
    ''' header when unnamed) unless the table has it already, then a row per data row.
    ''' </summary>
    Public Sub LoadGrid(ByVal DatTbl As DataTable, ByVal WrkGrd As DataGridView)
        Dim ColNam As New List(Of String)
        For Each GrdCol As DataGridViewColumn In WrkGrd.Columns
            Dim UseNam As String = If(String.IsNullOrEmpty(GrdCol.Name), GrdCol.HeaderText, GrdCol.Name)
            If Not DatTbl.Columns.Contains(UseNam) Then
                Dim NewCol As DataColumn = DatTbl.Columns.Add(UseNam, If(GrdCol.ValueType, GetType(String)))
                NewCol.Caption = GrdCol.HeaderText
            End If
            ColNam.Add(UseNam)
        Next
        For RowIdx As Integer = 0 To GenDataGrid.ActualRows(WrkGrd) - 1
            Dim NewRow As DataRow = DatTbl.NewRow
            For ColIdx As Integer = 0 To ColNam.Count - 1
                Dim CelVal As Object = WrkGrd.Rows(RowIdx).Cells(ColIdx).Value
                If CelVal Is Nothing Then
                    NewRow(ColNam(ColIdx)) = DBNull.Value
                Else
                    Try
                        NewRow(ColNam(ColIdx)) = CelVal
                    Catch WrkExp As ArgumentException
                        NewRow(ColNam(ColIdx)) = DBNull.Value
                    End Try
                End If
            Next
            DatTbl.Rows.Add(NewRow)
        Next
    End Sub

#End Region

#Region "Text formats"

    ''' <summary>
    ''' Loads a comma-separated file (quoted fields allowed), header line first. Columns the table
    ''' lacks are added as text; rows are appended.
    ''' </summary>
    Public Sub LoadCSV(ByVal DatTbl As DataTable, ByVal CsvFil As String)
        Dim RecLst As List(Of List(Of String)) = ReadCsv(File.ReadAllText(CsvFil, Encoding.Default))
        If RecLst.Count = 0 Then Exit Sub
        Dim HdrLst As List(Of String) = RecLst(0)
        For ColIdx As Integer = 0 To HdrLst.Count - 1
            If HdrLst(ColIdx).Length = 0 Then HdrLst(ColIdx) = "Column" & (ColIdx + 1).ToString(CultureInfo.InvariantCulture)
            If Not DatTbl.Columns.Contains(HdrLst(ColIdx)) Then DatTbl.Columns.Add(HdrLst(ColIdx), GetType(String))
        Next
        For RecIdx As Integer = 1 To RecLst.Count - 1
            Dim NewRow As DataRow = DatTbl.NewRow
            For ColIdx As Integer = 0 To Math.Min(HdrLst.Count, RecLst(RecIdx).Count) - 1
                NewRow(HdrLst(ColIdx)) = ConvertText(RecLst(RecIdx)(ColIdx), DatTbl.Columns(HdrLst(ColIdx)).DataType)
            Next
            DatTbl.Rows.Add(NewRow)
        Next
    End Sub

    ''' <summary>
    ''' Saves the table as comma-separated values, header line first, quoting fields that need it.
    ''' Numbers and dates are written in the invariant culture.
    ''' </summary>
    Public Sub SaveCSV(ByVal DatTbl As DataTable, ByVal CsvFil As String)
        File.WriteAllText(CsvFil, DelimitedText(DatTbl, ","c, True), Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Puts the table on the clipboard as tab-delimited text, header line first.
    ''' </summary>
    Public Sub SaveClip(ByVal DatTbl As DataTable)
        Dim TblTxt As String = DelimitedText(DatTbl, ControlChars.Tab, False)
        If TblTxt.Length > 0 Then Clipboard.SetText(TblTxt)
    End Sub

    ''' <summary>
    ''' Saves the table as XML with its schema.
    ''' </summary>
    Public Sub SaveXML(ByVal DatTbl As DataTable, ByVal XmlFil As String)
        If String.IsNullOrEmpty(DatTbl.TableName) Then DatTbl.TableName = Path.GetFileNameWithoutExtension(XmlFil)
        DatTbl.WriteXml(XmlFil, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Saves the table as an HTML page holding one table (header row, then the values).
    ''' </summary>
    Public Sub SaveHTML(ByVal DatTbl As DataTable, ByVal HtmFil As String)
        Dim StrBld As New StringBuilder
        StrBld.Append("<html><head><meta charset='utf-8'><title>" & WebUtility.HtmlEncode(DatTbl.TableName) & "</title></head><body>")
        StrBld.Append("<table border='1' cellspacing='0' cellpadding='3'><tr>")
        For Each DatCol As DataColumn In DatTbl.Columns
            StrBld.Append("<th>" & WebUtility.HtmlEncode(DatCol.Caption) & "</th>")
        Next
        StrBld.Append("</tr>")
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            StrBld.Append("<tr>")
            For Each DatCol As DataColumn In DatTbl.Columns
                Dim CelTxt As String = ValueText(DatRow(DatCol))
                StrBld.Append("<td>" & If(CelTxt.Length = 0, "&nbsp;", WebUtility.HtmlEncode(CelTxt)) & "</td>")
            Next
            StrBld.Append("</tr>")
        Next
        StrBld.Append("</table></body></html>")
        File.WriteAllText(HtmFil, StrBld.ToString, Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Saves the table (schema and rows) as XML, for LoadData.
    ''' </summary>
    Public Sub SaveData(ByVal DatTbl As DataTable, ByVal DatFil As String)
        If String.IsNullOrEmpty(DatTbl.TableName) Then DatTbl.TableName = "Table"
        DatTbl.WriteXml(DatFil, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Loads a file written by SaveData into the table: columns from its schema, then its rows. A
    ''' missing file loads nothing.
    ''' </summary>
    Public Sub LoadData(ByVal DatTbl As DataTable, ByVal DatFil As String)
        If String.IsNullOrEmpty(DatFil) OrElse Not File.Exists(DatFil) Then Exit Sub
        Dim DatSet As New DataSet
        DatSet.ReadXml(DatFil, XmlReadMode.ReadSchema)
        If DatSet.Tables.Count = 0 Then Exit Sub
        Dim SrcTbl As DataTable = If(DatSet.Tables.Contains(DatTbl.TableName), DatSet.Tables(DatTbl.TableName), DatSet.Tables(0))
        For Each SrcCol As DataColumn In SrcTbl.Columns
            If Not DatTbl.Columns.Contains(SrcCol.ColumnName) Then DatTbl.Columns.Add(SrcCol.ColumnName, SrcCol.DataType)
        Next
        For Each SrcRow As DataRow In SrcTbl.Rows
            Dim NewRow As DataRow = DatTbl.NewRow
            For Each SrcCol As DataColumn In SrcTbl.Columns
                NewRow(SrcCol.ColumnName) = SrcRow(SrcCol)
            Next
            DatTbl.Rows.Add(NewRow)
        Next
    End Sub

#End Region

#Region "dBase"

    ''' <summary>
    ''' The field definitions in a dBase (.dbf) file's header.
    ''' </summary>
    Public Function DbfFields(ByVal DbfFil As String) As List(Of DataField)
        Dim RetLst As New List(Of DataField)
        Using DbfRdr As New BinaryReader(File.OpenRead(DbfFil), Encoding.ASCII)
            DbfRdr.BaseStream.Seek(8, SeekOrigin.Begin)
            Dim HdrLen As Integer = DbfRdr.ReadInt16
            Dim FldCnt As Integer = (HdrLen - 33) \ 32
            DbfRdr.BaseStream.Seek(32, SeekOrigin.Begin)
            For FldIdx As Integer = 1 To FldCnt
                Dim FldByt As Byte() = DbfRdr.ReadBytes(32)
                If FldByt.Length < 32 OrElse FldByt(0) = &HD Then Exit For
                Dim NamStr As String = Encoding.ASCII.GetString(FldByt, 0, 11)
                Dim NulPos As Integer = NamStr.IndexOf(ControlChars.NullChar)
                If NulPos >= 0 Then NamStr = NamStr.Substring(0, NulPos)
                RetLst.Add(New DataField With {.FldNam = NamStr.Trim, .FldTyp = ChrW(FldByt(11)).ToString, .FldLen = FldByt(16), .FldDec = FldByt(17)})
            Next
        End Using
        Return RetLst
    End Function

    ''' <summary>
    ''' Saves the table as a dBase III file. Field types come from the column types (numbers N or
    ''' F, Boolean L, DateTime D, the rest C) with lengths from the longest value; names are cut
    ''' to 10 characters.
    ''' </summary>
    Public Sub SaveDBF(ByVal DatTbl As DataTable, ByVal DbfFil As String)
        Dim FldLst As New List(Of DataField)
        For Each DatCol As DataColumn In DatTbl.Columns
            Dim ValLst As List(Of String) = ColumnValues(DatTbl, DatCol)
            Dim DatFld As DataField = If(FieldOfType(DatCol.ColumnName, DatCol.DataType, ValLst), AnalyzeValues(DatCol.ColumnName, ValLst))
            ' Decimal columns get a fixed number of decimals from their values.
            If DatFld.FldTyp = "F" Then DatFld = AnalyzeValues(DatCol.ColumnName, ValLst)
            If DatFld.FldNam.Length > 10 Then DatFld.FldNam = DatFld.FldNam.Substring(0, 10)
            FldLst.Add(DatFld)
        Next
        Dim RowLst As List(Of DataRow) = DatTbl.Rows.Cast(Of DataRow).Where(Function(DatRow) DatRow.RowState <> DataRowState.Deleted).ToList
        Dim RecLen As Integer = 1 + FldLst.Sum(Function(DatFld) DatFld.FldLen)
        Using DbfWtr As New BinaryWriter(File.Create(DbfFil), Encoding.ASCII)
            Dim NowDat As DateTime = DateTime.Now
            DbfWtr.Write(CByte(3))
            DbfWtr.Write(CByte(NowDat.Year - 1900)) : DbfWtr.Write(CByte(NowDat.Month)) : DbfWtr.Write(CByte(NowDat.Day))
            DbfWtr.Write(RowLst.Count)
            DbfWtr.Write(CShort(33 + 32 * FldLst.Count))
            DbfWtr.Write(CShort(RecLen))
            DbfWtr.Write(New Byte(19) {})
            For Each DatFld As DataField In FldLst
                Dim NamByt(10) As Byte
                Encoding.ASCII.GetBytes(DatFld.FldNam, 0, DatFld.FldNam.Length, NamByt, 0)
                DbfWtr.Write(NamByt)
                DbfWtr.Write(CByte(AscW(DatFld.FldTyp(0))))
                DbfWtr.Write(New Byte(3) {})
                DbfWtr.Write(CByte(DatFld.FldLen))
                DbfWtr.Write(CByte(DatFld.FldDec))
                DbfWtr.Write(New Byte(13) {})
            Next
            DbfWtr.Write(CByte(&HD))
            For Each DatRow As DataRow In RowLst
                DbfWtr.Write(CByte(AscW(" "c)))
                For ColIdx As Integer = 0 To FldLst.Count - 1
                    DbfWtr.Write(Encoding.ASCII.GetBytes(DbfText(DatRow(ColIdx), FldLst(ColIdx))))
                Next
            Next
            DbfWtr.Write(CByte(&H1A))
        End Using
    End Sub

    Private Function DbfText(ByVal CelVal As Object, ByVal DatFld As DataField) As String
        Dim RawTxt As String
        If CelVal Is Nothing OrElse TypeOf CelVal Is DBNull Then
            RawTxt = ""
        ElseIf DatFld.FldTyp = "D" Then
            RawTxt = If(TypeOf CelVal Is DateTime, CDate(CelVal), GenStrings.ToDate(CelVal.ToString)).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        ElseIf DatFld.FldTyp = "L" Then
            RawTxt = If(GenStrings.ToBoolean(Convert.ToString(CelVal, CultureInfo.InvariantCulture)), "T", "F")
        ElseIf DatFld.FldTyp = "N" OrElse DatFld.FldTyp = "F" Then
            RawTxt = GenStrings.ToDouble(CelVal).ToString("F" & DatFld.FldDec.ToString(CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
        Else
            RawTxt = Convert.ToString(CelVal, CultureInfo.InvariantCulture)
        End If
        If RawTxt.Length > DatFld.FldLen Then Return RawTxt.Substring(0, DatFld.FldLen)
        If DatFld.FldTyp = "N" OrElse DatFld.FldTyp = "F" Then Return RawTxt.PadLeft(DatFld.FldLen)
        Return RawTxt.PadRight(DatFld.FldLen)
    End Function

#End Region

#Region "Excel workbooks (.xlsx)"

    ''' <summary>
    ''' Saves every table of the set as a sheet (named after the table) of an Office Open XML
    ''' workbook. With IncHdr the first row holds the column names. Numbers are written as numbers,
    ''' everything else as text.
    ''' </summary>
    Public Sub SaveXLSx(ByVal DatSet As DataSet, ByVal XlsFil As String, Optional ByVal IncHdr As Boolean = True)
        If File.Exists(XlsFil) Then File.Delete(XlsFil)
        Using ZipArc As ZipArchive = ZipFile.Open(XlsFil, ZipArchiveMode.Create)
            Dim ShtCnt As Integer = Math.Max(1, DatSet.Tables.Count)
            Dim CntTyp As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/>")
            Dim WbkXml As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets>")
            Dim WbkRel As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">")
            Dim UsdNam As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For ShtIdx As Integer = 1 To ShtCnt
                Dim DatTbl As DataTable = If(DatSet.Tables.Count >= ShtIdx, DatSet.Tables(ShtIdx - 1), New DataTable)
                Dim ShtNam As String = SheetName(DatTbl.TableName, ShtIdx, UsdNam)
                CntTyp.Append("<Override PartName=""/xl/worksheets/sheet" & ShtIdx & ".xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/>")
                WbkXml.Append("<sheet name=""" & XmlEsc(ShtNam) & """ sheetId=""" & ShtIdx & """ r:id=""rId" & ShtIdx & """/>")
                WbkRel.Append("<Relationship Id=""rId" & ShtIdx & """ Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet" & ShtIdx & ".xml""/>")
                WriteEntry(ZipArc, "xl/worksheets/sheet" & ShtIdx & ".xml", SheetXml(DatTbl, IncHdr))
            Next
            CntTyp.Append("</Types>")
            WbkXml.Append("</sheets></workbook>")
            WbkRel.Append("</Relationships>")
            WriteEntry(ZipArc, "[Content_Types].xml", CntTyp.ToString)
            WriteEntry(ZipArc, "_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
            WriteEntry(ZipArc, "xl/workbook.xml", WbkXml.ToString)
            WriteEntry(ZipArc, "xl/_rels/workbook.xml.rels", WbkRel.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' Loads every sheet of an Office Open XML workbook as a table (named after the sheet) into the
    ''' set. The first row gives the column names; the other rows the values, as text.
    ''' </summary>
    Public Sub LoadXLSx(ByVal DatSet As DataSet, ByVal XlsFil As String)
        Using ZipArc As ZipArchive = ZipFile.OpenRead(XlsFil)
            Dim ShrLst As New List(Of String)
            Dim ShrEnt As ZipArchiveEntry = ZipArc.GetEntry("xl/sharedStrings.xml")
            If ShrEnt IsNot Nothing Then
                Dim ShrDoc As XmlDocument = LoadEntry(ShrEnt)
                For Each SiNod As XmlNode In ShrDoc.GetElementsByTagName("si")
                    ShrLst.Add(String.Concat(SiNod.SelectNodes(".//*[local-name()='t']").Cast(Of XmlNode).Select(Function(TNod) TNod.InnerText)))
                Next
            End If
            Dim WbkDoc As XmlDocument = LoadEntry(ZipArc.GetEntry("xl/workbook.xml"))
            Dim RelDoc As XmlDocument = LoadEntry(ZipArc.GetEntry("xl/_rels/workbook.xml.rels"))
            Dim RelTar As New Dictionary(Of String, String)
            For Each RelNod As XmlNode In RelDoc.GetElementsByTagName("Relationship")
                RelTar(RelNod.Attributes("Id").Value) = RelNod.Attributes("Target").Value
            Next
            For Each ShtNod As XmlNode In WbkDoc.GetElementsByTagName("sheet")
                Dim RelId As XmlAttribute = ShtNod.Attributes.Cast(Of XmlAttribute).FirstOrDefault(Function(CurAtt) CurAtt.LocalName = "id")
                If RelId Is Nothing OrElse Not RelTar.ContainsKey(RelId.Value) Then Continue For
                Dim TarPth As String = RelTar(RelId.Value).TrimStart("/"c)
                If Not TarPth.StartsWith("xl/") Then TarPth = "xl/" & TarPth
                Dim ShtEnt As ZipArchiveEntry = ZipArc.GetEntry(TarPth)
                If ShtEnt Is Nothing Then Continue For
                DatSet.Tables.Add(SheetTable(ShtNod.Attributes("name").Value, LoadEntry(ShtEnt), ShrLst))
            Next
        End Using
    End Sub

    Private Function SheetXml(ByVal DatTbl As DataTable, ByVal IncHdr As Boolean) As String
        Dim StrBld As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
        Dim RowNum As Integer = 0
        If IncHdr Then
            RowNum += 1
            StrBld.Append("<row r=""" & RowNum & """>")
            For ColIdx As Integer = 0 To DatTbl.Columns.Count - 1
                StrBld.Append(TextCell(GenExcelFunc.ColumnLetter(ColIdx + 1) & RowNum, DatTbl.Columns(ColIdx).ColumnName))
            Next
            StrBld.Append("</row>")
        End If
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            RowNum += 1
            StrBld.Append("<row r=""" & RowNum & """>")
            For ColIdx As Integer = 0 To DatTbl.Columns.Count - 1
                Dim CelRef As String = GenExcelFunc.ColumnLetter(ColIdx + 1) & RowNum
                Dim CelVal As Object = DatRow(ColIdx)
                If CelVal Is Nothing OrElse TypeOf CelVal Is DBNull Then Continue For
                Select Case Type.GetTypeCode(CelVal.GetType)
                    Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                         TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                        StrBld.Append("<c r=""" & CelRef & """><v>" & Convert.ToString(CelVal, CultureInfo.InvariantCulture) & "</v></c>")
                    Case Else
                        StrBld.Append(TextCell(CelRef, ValueText(CelVal)))
                End Select
            Next
            StrBld.Append("</row>")
        Next
        StrBld.Append("</sheetData></worksheet>")
        Return StrBld.ToString
    End Function

    Private Function SheetTable(ByVal ShtNam As String, ByVal ShtDoc As XmlDocument, ByVal ShrLst As List(Of String)) As DataTable
        Dim RetTbl As New DataTable(ShtNam)
        Dim RowLst As New List(Of SortedDictionary(Of Integer, String))
        For Each RowNod As XmlNode In ShtDoc.GetElementsByTagName("row")
            Dim CelDic As New SortedDictionary(Of Integer, String)
            Dim NxtCol As Integer = 1
            For Each CelNod As XmlNode In RowNod.ChildNodes
                If CelNod.LocalName <> "c" Then Continue For
                Dim ColNum As Integer = NxtCol
                If CelNod.Attributes("r") IsNot Nothing Then ColNum = GenExcelFunc.ExcelRowCol(CelNod.Attributes("r").Value).Item2
                NxtCol = ColNum + 1
                Dim CelTyp As String = If(CelNod.Attributes("t") Is Nothing, "", CelNod.Attributes("t").Value)
                Dim VNod As XmlNode = CelNod.SelectSingleNode("*[local-name()='v']")
                Dim CelTxt As String
                If CelTyp = "s" AndAlso VNod IsNot Nothing Then
                    CelTxt = ShrLst(Integer.Parse(VNod.InnerText, CultureInfo.InvariantCulture))
                ElseIf CelTyp = "inlineStr" Then
                    CelTxt = String.Concat(CelNod.SelectNodes(".//*[local-name()='t']").Cast(Of XmlNode).Select(Function(TNod) TNod.InnerText))
                Else
                    CelTxt = If(VNod Is Nothing, "", VNod.InnerText)
                End If
                CelDic(ColNum) = CelTxt
            Next
            RowLst.Add(CelDic)
        Next
        If RowLst.Count = 0 Then Return RetTbl
        Dim ColCnt As Integer = RowLst.Max(Function(CelDic) If(CelDic.Count = 0, 0, CelDic.Keys.Max))
        For ColNum As Integer = 1 To ColCnt
            Dim HdrTxt As String = If(RowLst(0).ContainsKey(ColNum), RowLst(0)(ColNum), "")
            If HdrTxt.Length = 0 OrElse RetTbl.Columns.Contains(HdrTxt) Then HdrTxt = "Column" & ColNum.ToString(CultureInfo.InvariantCulture)
            RetTbl.Columns.Add(HdrTxt, GetType(String))
        Next
        For RowIdx As Integer = 1 To RowLst.Count - 1
            Dim NewRow As DataRow = RetTbl.NewRow
            For Each CelEnt As KeyValuePair(Of Integer, String) In RowLst(RowIdx)
                If CelEnt.Key <= ColCnt Then NewRow(CelEnt.Key - 1) = CelEnt.Value
            Next
            RetTbl.Rows.Add(NewRow)
        Next
        Return RetTbl
    End Function

    Private Function TextCell(ByVal CelRef As String, ByVal CelTxt As String) As String
        Return "<c r=""" & CelRef & """ t=""inlineStr""><is><t xml:space=""preserve"">" & XmlEsc(CelTxt) & "</t></is></c>"
    End Function

    Private Function SheetName(ByVal TblNam As String, ByVal ShtIdx As Integer, ByVal UsdNam As HashSet(Of String)) As String
        Dim RetNam As String = If(TblNam, "")
        For Each BadChr As Char In ":\/?*[]"
            RetNam = RetNam.Replace(BadChr, "_"c)
        Next
        If RetNam.Length > 31 Then RetNam = RetNam.Substring(0, 31)
        If RetNam.Length = 0 OrElse UsdNam.Contains(RetNam) Then RetNam = "Sheet" & ShtIdx.ToString(CultureInfo.InvariantCulture)
        UsdNam.Add(RetNam)
        Return RetNam
    End Function

    Private Sub WriteEntry(ByVal ZipArc As ZipArchive, ByVal EntNam As String, ByVal EntTxt As String)
        Using EntWtr As New StreamWriter(ZipArc.CreateEntry(EntNam).Open, New UTF8Encoding(False))
            EntWtr.Write(EntTxt)
        End Using
    End Sub

    Private Function LoadEntry(ByVal ZipEnt As ZipArchiveEntry) As XmlDocument
        Dim RetDoc As New XmlDocument
        Using EntStr As Stream = ZipEnt.Open
            RetDoc.Load(EntStr)
        End Using
        Return RetDoc
    End Function

    Private Function XmlEsc(ByVal RawTxt As String) As String
        Dim StrBld As New StringBuilder
        For Each CurChr As Char In If(RawTxt, "")
            If CurChr < " "c AndAlso CurChr <> ControlChars.Tab AndAlso CurChr <> ControlChars.Lf AndAlso CurChr <> ControlChars.Cr Then Continue For
            StrBld.Append(CurChr)
        Next
        Return SecurityElementEscape(StrBld.ToString)
    End Function

    Private Function SecurityElementEscape(ByVal RawTxt As String) As String
        Return RawTxt.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;").Replace("'", "&apos;")
    End Function

#End Region

#Region "Helpers"

    Private Function ValueText(ByVal CelVal As Object) As String
        If CelVal Is Nothing OrElse TypeOf CelVal Is DBNull Then Return ""
        If TypeOf CelVal Is DateTime Then Return CDate(CelVal).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        Return Convert.ToString(CelVal, CultureInfo.InvariantCulture)
    End Function

    Private Function DelimitedText(ByVal DatTbl As DataTable, ByVal DelChr As Char, ByVal QotFld As Boolean) As String
        If DatTbl Is Nothing OrElse DatTbl.Columns.Count = 0 Then Return ""
        Dim StrBld As New StringBuilder
        Dim Fld As Func(Of String, String) = Function(FldTxt)
                                                  If Not QotFld Then Return FldTxt.Replace(ControlChars.Tab, " ").Replace(ControlChars.Cr, " ").Replace(ControlChars.Lf, " ")
                                                  If FldTxt.IndexOf(DelChr) >= 0 OrElse FldTxt.Contains("""") OrElse FldTxt.Contains(ControlChars.Lf) OrElse FldTxt.Contains(ControlChars.Cr) Then Return """" & FldTxt.Replace("""", """""") & """"
                                                  Return FldTxt
                                              End Function
        StrBld.Append(String.Join(DelChr, DatTbl.Columns.Cast(Of DataColumn).Select(Function(DatCol) Fld(DatCol.ColumnName))))
        StrBld.Append(ControlChars.CrLf)
        For Each DatRow As DataRow In DatTbl.Rows
            If DatRow.RowState = DataRowState.Deleted Then Continue For
            StrBld.Append(String.Join(DelChr, DatTbl.Columns.Cast(Of DataColumn).Select(Function(DatCol) Fld(ValueText(DatRow(DatCol))))))
            StrBld.Append(ControlChars.CrLf)
        Next
        Return StrBld.ToString
    End Function

    Private Function ConvertText(ByVal CelTxt As String, ByVal TarTyp As Type) As Object
        If TarTyp Is GetType(String) Then Return CelTxt
        If String.IsNullOrWhiteSpace(CelTxt) Then Return DBNull.Value
        Try
            If TarTyp Is GetType(Boolean) Then Return GenStrings.ToBoolean(CelTxt)
            If TarTyp Is GetType(DateTime) Then Return GenStrings.ToDate(CelTxt)
            Return Convert.ChangeType(CelTxt.Trim, TarTyp, CultureInfo.InvariantCulture)
        Catch WrkExp As Exception When TypeOf WrkExp Is FormatException OrElse TypeOf WrkExp Is InvalidCastException OrElse TypeOf WrkExp Is OverflowException
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' Comma-separated records with quoted fields ("" inside quotes is a quote; quoted fields may
    ''' hold commas and line breaks). Blank lines are skipped.
    ''' </summary>
    Private Function ReadCsv(ByVal AllTxt As String) As List(Of List(Of String))
        Dim RecLst As New List(Of List(Of String))
        Dim CurRec As New List(Of String)
        Dim CurFld As New StringBuilder
        Dim InQot As Boolean = False
        Dim ChrIdx As Integer = 0
        While ChrIdx < AllTxt.Length
            Dim CurChr As Char = AllTxt(ChrIdx)
            If InQot Then
                If CurChr = """"c Then
                    If ChrIdx + 1 < AllTxt.Length AndAlso AllTxt(ChrIdx + 1) = """"c Then
                        CurFld.Append(""""c) : ChrIdx += 1
                    Else
                        InQot = False
                    End If
                Else
                    CurFld.Append(CurChr)
                End If
            ElseIf CurChr = """"c Then
                InQot = True
            ElseIf CurChr = ","c Then
                CurRec.Add(CurFld.ToString) : CurFld.Clear()
            ElseIf CurChr = ControlChars.Cr OrElse CurChr = ControlChars.Lf Then
                If CurChr = ControlChars.Cr AndAlso ChrIdx + 1 < AllTxt.Length AndAlso AllTxt(ChrIdx + 1) = ControlChars.Lf Then ChrIdx += 1
                CurRec.Add(CurFld.ToString) : CurFld.Clear()
                If Not (CurRec.Count = 1 AndAlso CurRec(0).Length = 0) Then RecLst.Add(CurRec)
                CurRec = New List(Of String)
            Else
                CurFld.Append(CurChr)
            End If
            ChrIdx += 1
        End While
        If CurFld.Length > 0 OrElse CurRec.Count > 0 Then
            CurRec.Add(CurFld.ToString)
            If Not (CurRec.Count = 1 AndAlso CurRec(0).Length = 0) Then RecLst.Add(CurRec)
        End If
        Return RecLst
    End Function

#End Region

End Module
