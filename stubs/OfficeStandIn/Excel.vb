' Stand-in for Microsoft Excel (not the real program): the Excel.Application object that
' CreateObject("Excel.Application") makes, with its workbooks, worksheets, cells and selection. A
' paste reads the clipboard's text (tab-separated cells, one row a line); a sheet saves as CSV.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Excel

    ''' <summary>Excel's Application object.</summary>
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Inherits OfficeApp(Of Application)

        ''' <summary>xlCalculationAutomatic and xlCalculationManual.</summary>
        Public Const XlCalcAut As Integer = -4105
        Public Const XlCalcMan As Integer = -4135

        Public ReadOnly Property Workbooks As Workbooks
        Public Property Visible As Boolean = False
        Public Property ScreenUpdating As Boolean = True
        Public Property Calculation As Integer = XlCalcAut

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>Nothing when no workbook is open.</summary>
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Selection As Range
            Get
                Return ActiveSheet?.Selection
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return OpenBook().Worksheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return OpenBook().Worksheets
            End Get
        End Property

        ''' <summary>The cells of the active sheet; Cells(r, c) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return OpenBook().ActiveSheet.Cells
            End Get
        End Property

        Private Function OpenBook() As Workbook
            If ActiveWorkbook Is Nothing Then Throw ExcelError("Method failed: no workbook is open.")
            Return ActiveWorkbook
        End Function

        ''' <summary>Excel's error for a failed method (HRESULT 0x800A03EC).</summary>
        Friend Shared Function ExcelError(MsgStr As String) As COMException
            Return New COMException(MsgStr, &H800A03EC)
        End Function

    End Class

    Public Class Workbooks
        Inherits OfficeItems(Of Workbook)

        Private ReadOnly AppObj As Application
        Private BokNum As Integer = 0
        Friend Active As Workbook

        Friend Sub New(OwnApp As Application)
            MyBase.New(Function(B) B.Name, Function() Application.ExcelError("Subscript out of range."))
            AppObj = OwnApp
        End Sub

        ''' <summary>A new workbook "BookN" with one sheet, which becomes the active workbook.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            BokNum += 1
            Dim NewBok As New Workbook(AppObj, "Book" & BokNum)
            ItmLst.Add(NewBok)
            Active = NewBok
            Return NewBok
        End Function

        Friend Sub Remove(OldBok As Workbook)
            ItmLst.Remove(OldBok)
            If Active Is OldBok Then Active = If(ItmLst.Count > 0, ItmLst(ItmLst.Count - 1), Nothing)
        End Sub

    End Class

    Public Class Workbook

        Private ReadOnly AppObj As Application
        Friend SheNum As Integer = 0

        Public Property Name As String
        Public Property FullName As String
        Public ReadOnly Property Worksheets As Sheets
        Friend Active As Worksheet

        Friend Sub New(OwnApp As Application, BokNam As String)
            AppObj = OwnApp
            Name = BokNam
            FullName = BokNam
            Worksheets = New Sheets(Me)
            Worksheets.Add()
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return AppObj
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return Active
            End Get
        End Property

        Public Sub Activate()
            AppObj.Workbooks.Active = Me
        End Sub

        ''' <summary>
        ''' Saves the active sheet as CSV (xlCSV 6, xlCSVUTF8 62) or tab-separated text (xlText
        ''' -4158); without a format, the file's extension (.csv, .txt) chooses. The workbook then
        ''' takes the file's name, as Excel's does.
        ''' </summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing)
            Dim FulNam As String = Active.WriteFile(Filename, FileFormat)
            Name = Path.GetFileName(FulNam)
            FullName = FulNam
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            AppObj.Workbooks.Remove(Me)
        End Sub

    End Class

    Public Class Sheets
        Inherits OfficeItems(Of Worksheet)

        Private ReadOnly BokObj As Workbook

        Friend Sub New(OwnBok As Workbook)
            MyBase.New(Function(S) S.Name, Function() Application.ExcelError("Subscript out of range."))
            BokObj = OwnBok
        End Sub

        ''' <summary>
        ''' A new sheet "SheetN", put before the active sheet (or before/after the sheet given), which
        ''' becomes the active sheet.
        ''' </summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            BokObj.SheNum += 1
            Dim NewShe As New Worksheet(BokObj, "Sheet" & BokObj.SheNum)
            Dim InsIdx As Integer
            If TypeOf Before Is Worksheet Then
                InsIdx = ItmLst.IndexOf(DirectCast(Before, Worksheet))
            ElseIf TypeOf After Is Worksheet Then
                InsIdx = ItmLst.IndexOf(DirectCast(After, Worksheet)) + 1
            ElseIf BokObj.Active IsNot Nothing Then
                InsIdx = ItmLst.IndexOf(BokObj.Active)
            Else
                InsIdx = ItmLst.Count
            End If
            ItmLst.Insert(Math.Max(0, InsIdx), NewShe)
            BokObj.Active = NewShe
            Return NewShe
        End Function

        Friend Function IndexOf(SheObj As Worksheet) As Integer
            Return ItmLst.IndexOf(SheObj) + 1
        End Function

    End Class

    Public Class Worksheet

        Private ReadOnly BokObj As Workbook
        Private SheNam As String
        ''' <summary>Cell values by (row - 1) * 16384 + (column - 1); an empty cell has no entry.</summary>
        Private ReadOnly CelDic As New Dictionary(Of Long, Object)
        Private ReadOnly ColWid As New Dictionary(Of Integer, Double)
        Friend Selection As Range

        Public Const MaxRow As Integer = 1048576
        Public Const MaxCol As Integer = 16384
        Private Const StdWid As Double = 8.43

        Friend Sub New(OwnBok As Workbook, NewNam As String)
            BokObj = OwnBok
            SheNam = NewNam
            Selection = New Range(Me, 1, 1, 1, 1)
        End Sub

        ''' <summary>Names are unique in the workbook (any case), 1 to 31 characters, without : \ / ? * [ ].</summary>
        Public Property Name As String
            Get
                Return SheNam
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) OrElse value.Length > 31 OrElse value.IndexOfAny(":\/?*[]".ToCharArray) >= 0 Then
                    Throw Application.ExcelError("You typed an invalid name for a sheet.")
                End If
                For Each OthShe As Worksheet In BokObj.Worksheets
                    If OthShe IsNot Me AndAlso String.Equals(OthShe.Name, value, StringComparison.OrdinalIgnoreCase) Then
                        Throw Application.ExcelError("That name is already taken. Try a different one.")
                    End If
                Next
                SheNam = value
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return BokObj.Worksheets.IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property Parent As Workbook
            Get
                Return BokObj
            End Get
        End Property

        Public Sub Activate()
            BokObj.Active = Me
            BokObj.Activate()
        End Sub

        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub

        ''' <summary>Every cell of the sheet; Cells(r, c) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRow, MaxCol)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return Cells
            End Get
        End Property

        ''' <summary>A range by A1 reference ("B2", "A1:C4"), or the block between two cells.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim FirRng As Range = If(TypeOf Cell1 Is Range, DirectCast(Cell1, Range), ParseRef(CStr(Cell1)))
                If Cell2 Is Nothing Then Return FirRng
                Dim SecRng As Range = If(TypeOf Cell2 Is Range, DirectCast(Cell2, Range), ParseRef(CStr(Cell2)))
                Return New Range(Me, Math.Min(FirRng.Row, SecRng.Row), Math.Min(FirRng.Column, SecRng.Column),
                                 Math.Max(FirRng.RowEnd, SecRng.RowEnd), Math.Max(FirRng.ColEnd, SecRng.ColEnd))
            End Get
        End Property

        ''' <summary>The block from the first to the last row and column holding a value (A1 when empty).</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                If CelDic.Count = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Dim RowMin = Integer.MaxValue, RowMax = 0, ColMin = Integer.MaxValue, ColMax = 0
                For Each CelKey As Long In CelDic.Keys
                    Dim CelRow = CInt(CelKey \ MaxCol) + 1, CelCol = CInt(CelKey Mod MaxCol) + 1
                    RowMin = Math.Min(RowMin, CelRow) : RowMax = Math.Max(RowMax, CelRow)
                    ColMin = Math.Min(ColMin, CelCol) : ColMax = Math.Max(ColMax, CelCol)
                Next
                Return New Range(Me, RowMin, ColMin, RowMax, ColMax)
            End Get
        End Property

        ''' <summary>
        ''' Pastes the clipboard's text at Destination, or at the selection's first cell: one row a
        ''' line, cells split at tabs. The pasted block becomes the selection. Fails as Excel's does
        ''' when the clipboard holds no text.
        ''' </summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            Dim ClpTxt As String = ""
            If System.Windows.Forms.Clipboard.ContainsText Then ClpTxt = System.Windows.Forms.Clipboard.GetText
            If ClpTxt.Length = 0 Then Throw Application.ExcelError("Paste method of Worksheet class failed")
            Dim TopLft As Range = If(TypeOf Destination Is Range, DirectCast(Destination, Range), Selection)
            Dim LinLst As New List(Of String)(ClpTxt.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10)))
            ' The text's closing line break ends the last row; it does not start another.
            If LinLst.Count > 1 AndAlso LinLst(LinLst.Count - 1).Length = 0 Then LinLst.RemoveAt(LinLst.Count - 1)
            Dim ColCnt As Integer = 1
            For RowIdx As Integer = 0 To LinLst.Count - 1
                Dim CelTxt() As String = LinLst(RowIdx).Split(ControlChars.Tab)
                ColCnt = Math.Max(ColCnt, CelTxt.Length)
                For ColIdx As Integer = 0 To CelTxt.Length - 1
                    SetCell(TopLft.Row + RowIdx, TopLft.Column + ColIdx, CelTxt(ColIdx))
                Next
            Next
            Selection = New Range(Me, TopLft.Row, TopLft.Column, TopLft.Row + LinLst.Count - 1, TopLft.Column + ColCnt - 1)
        End Sub

        ''' <summary>Saves this sheet as CSV or tab-separated text (see Workbook.SaveAs).</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing)
            Dim FulNam As String = WriteFile(Filename, FileFormat)
            BokObj.Name = Path.GetFileName(FulNam)
            BokObj.FullName = FulNam
        End Sub

        Friend Function GetCell(CelRow As Integer, CelCol As Integer) As Object
            Dim CelVal As Object = Nothing
            CelDic.TryGetValue(CLng(CelRow - 1) * MaxCol + (CelCol - 1), CelVal)
            Return CelVal
        End Function

        ''' <summary>
        ''' Stores a value as Excel enters it: empty text empties the cell, text that reads as a
        ''' number becomes that number (a Double), other values stay as they are.
        ''' </summary>
        Friend Sub SetCell(CelRow As Integer, CelCol As Integer, CelVal As Object)
            Dim CelKey As Long = CLng(CelRow - 1) * MaxCol + (CelCol - 1)
            If TypeOf CelVal Is String Then
                Dim CelStr As String = CStr(CelVal)
                Dim CelNum As Double
                If Double.TryParse(CelStr, NumberStyles.Float, CultureInfo.CurrentCulture, CelNum) Then
                    CelVal = CelNum
                ElseIf CelStr.Length = 0 Then
                    CelVal = Nothing
                End If
            ElseIf CelVal IsNot Nothing AndAlso (TypeOf CelVal Is Integer OrElse TypeOf CelVal Is Long OrElse TypeOf CelVal Is Single OrElse
                                              TypeOf CelVal Is Decimal OrElse TypeOf CelVal Is Short OrElse TypeOf CelVal Is Byte) Then
                CelVal = Convert.ToDouble(CelVal, CultureInfo.InvariantCulture)
            End If
            If CelVal Is Nothing Then
                CelDic.Remove(CelKey)
            Else
                CelDic(CelKey) = CelVal
            End If
        End Sub

        Friend Function GetWidth(CelCol As Integer) As Double
            Dim WidVal As Double
            If ColWid.TryGetValue(CelCol, WidVal) Then Return WidVal
            Return StdWid
        End Function

        ''' <summary>Each column takes the width (in characters) of its longest text, plus one.</summary>
        Friend Sub AutoFit(ColBeg As Integer, ColEnd As Integer)
            Dim MaxLen As New Dictionary(Of Integer, Integer)
            For Each CelPai In CelDic
                Dim CelCol = CInt(CelPai.Key Mod MaxCol) + 1
                If CelCol >= ColBeg AndAlso CelCol <= ColEnd Then
                    Dim TxtLen = CellText(CelPai.Value, CultureInfo.CurrentCulture).Length
                    Dim OldLen As Integer
                    MaxLen.TryGetValue(CelCol, OldLen)
                    MaxLen(CelCol) = Math.Max(OldLen, TxtLen)
                End If
            Next
            For Each LenPai In MaxLen
                ColWid(LenPai.Key) = LenPai.Value + 1
            Next
        End Sub

        ''' <summary>A cell's text as written to a file: numbers with up to 15 significant digits, TRUE/FALSE.</summary>
        Friend Shared Function CellText(CelVal As Object, CulInf As CultureInfo) As String
            If CelVal Is Nothing Then Return ""
            If TypeOf CelVal Is Double Then Return DirectCast(CelVal, Double).ToString("G15", CulInf)
            If TypeOf CelVal Is Boolean Then Return If(DirectCast(CelVal, Boolean), "TRUE", "FALSE")
            If TypeOf CelVal Is Date Then Return DirectCast(CelVal, Date).ToString(CulInf)
            Return CelVal.ToString
        End Function

        ''' <summary>Writes the sheet from A1 to its last used row and column; returns the full file name.</summary>
        Friend Function WriteFile(Filename As Object, FileFormat As Object) As String
            If Filename Is Nothing OrElse CStr(Filename).Length = 0 Then Throw Application.ExcelError("SaveAs needs a file name.")
            Dim FulNam As String = Path.GetFullPath(CStr(Filename))
            Dim FilFmt As Integer
            If FileFormat IsNot Nothing Then
                FilFmt = CInt(FileFormat)
            ElseIf Path.GetExtension(FulNam).ToLowerInvariant = ".csv" Then
                FilFmt = 6
            ElseIf Path.GetExtension(FulNam).ToLowerInvariant = ".txt" Then
                FilFmt = -4158
            Else
                Throw Application.ExcelError("This stand-in saves CSV (xlCSV, xlCSVUTF8) and text (xlText) only.")
            End If
            Dim SepChr As String
            Dim FilEnc As Encoding
            Select Case FilFmt
                Case 6 : SepChr = "," : FilEnc = New UTF8Encoding(False)
                Case 62 : SepChr = "," : FilEnc = New UTF8Encoding(True)
                Case -4158 : SepChr = vbTab : FilEnc = New UTF8Encoding(False)
                Case Else : Throw Application.ExcelError("This stand-in saves CSV (xlCSV, xlCSVUTF8) and text (xlText) only.")
            End Select
            Dim UsdRng As Range = UsedRange
            Dim OutTxt As New StringBuilder
            If CelDic.Count = 0 Then UsdRng = New Range(Me, 1, 1, 0, 0)
            For CelRow As Integer = 1 To UsdRng.RowEnd
                For CelCol As Integer = 1 To UsdRng.ColEnd
                    If CelCol > 1 Then OutTxt.Append(SepChr)
                    Dim CelTxt As String = CellText(GetCell(CelRow, CelCol), CultureInfo.InvariantCulture)
                    ' A cell holding the separator, a quote or a line break is quoted, quotes doubled.
                    If CelTxt.Contains(SepChr) OrElse CelTxt.Contains("""") OrElse CelTxt.Contains(vbCr) OrElse CelTxt.Contains(vbLf) Then
                        CelTxt = """" & CelTxt.Replace("""", """""") & """"
                    End If
                    OutTxt.Append(CelTxt)
                Next
                OutTxt.Append(vbCrLf)
            Next
            File.WriteAllText(FulNam, OutTxt.ToString, FilEnc)
            Return FulNam
        End Function

        ''' <summary>"B3" or "A1:C4" (column letters, row number) to a range.</summary>
        Private Function ParseRef(RefStr As String) As Range
            Dim RefPrt() As String = RefStr.Replace("$", "").ToUpperInvariant.Split(":"c)
            Dim CelPos As New List(Of Integer())
            For Each CelRef As String In RefPrt
                Dim LtrCnt As Integer = 0
                While LtrCnt < CelRef.Length AndAlso Char.IsLetter(CelRef(LtrCnt))
                    LtrCnt += 1
                End While
                Dim CelCol As Integer = 0
                For Each LtrChr As Char In CelRef.Substring(0, LtrCnt)
                    CelCol = CelCol * 26 + (AscW(LtrChr) - 64)
                Next
                Dim CelRow As Integer
                If LtrCnt = 0 OrElse Not Integer.TryParse(CelRef.Substring(LtrCnt), CelRow) OrElse CelRow < 1 OrElse CelCol > MaxCol Then
                    Throw Application.ExcelError("Method 'Range' of object '_Worksheet' failed")
                End If
                CelPos.Add({CelRow, CelCol})
            Next
            Dim EndPos = CelPos(CelPos.Count - 1)
            Return New Range(Me, Math.Min(CelPos(0)(0), EndPos(0)), Math.Min(CelPos(0)(1), EndPos(1)),
                             Math.Max(CelPos(0)(0), EndPos(0)), Math.Max(CelPos(0)(1), EndPos(1)))
        End Function

    End Class

    ''' <summary>A block of cells of one sheet, rows Row..RowEnd and columns Column..ColEnd.</summary>
    Public Class Range
        Implements IEnumerable

        Private ReadOnly SheObj As Worksheet
        Friend ReadOnly RowEnd As Integer
        Friend ReadOnly ColEnd As Integer

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Friend Sub New(OwnShe As Worksheet, BegRow As Integer, BegCol As Integer, LstRow As Integer, LstCol As Integer)
            SheObj = OwnShe
            Row = BegRow
            Column = BegCol
            RowEnd = LstRow
            ColEnd = LstCol
        End Sub

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return SheObj
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return (RowEnd - Row + 1) * (ColEnd - Column + 1)
            End Get
        End Property

        ''' <summary>
        ''' Cells(r, c) counts from this range's first cell; with one index the cells are counted
        ''' across each row in turn.
        ''' </summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim RowOfs As Integer, ColOfs As Integer
                If ColumnIndex Is Nothing Then
                    Dim CelIdx As Integer = CInt(RowIndex) - 1
                    Dim ColCnt As Integer = ColEnd - Column + 1
                    RowOfs = CelIdx \ ColCnt
                    ColOfs = CelIdx Mod ColCnt
                Else
                    RowOfs = CInt(RowIndex) - 1
                    ColOfs = CInt(ColumnIndex) - 1
                End If
                Dim CelRow As Integer = Row + RowOfs, CelCol As Integer = Column + ColOfs
                If CelRow < 1 OrElse CelCol < 1 OrElse CelRow > Worksheet.MaxRow OrElse CelCol > Worksheet.MaxCol Then
                    Throw Application.ExcelError("Application-defined or object-defined error")
                End If
                Return New Range(SheObj, CelRow, CelCol, CelRow, CelCol)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' One cell: its value, or Nothing when empty. Several cells: a 1-based two-dimensional
        ''' array. Setting puts the value in every cell of the range.
        ''' </summary>
        Public Property Value As Object
            Get
                If Count = 1 Then Return SheObj.GetCell(Row, Column)
                Dim ValArr = Array.CreateInstance(GetType(Object), {RowEnd - Row + 1, ColEnd - Column + 1}, {1, 1})
                For CelRow As Integer = Row To RowEnd
                    For CelCol As Integer = Column To ColEnd
                        ValArr.SetValue(SheObj.GetCell(CelRow, CelCol), CelRow - Row + 1, CelCol - Column + 1)
                    Next
                Next
                Return ValArr
            End Get
            Set(value As Object)
                For CelRow As Integer = Row To RowEnd
                    For CelCol As Integer = Column To ColEnd
                        SheObj.SetCell(CelRow, CelCol, value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>The first column's width in characters.</summary>
        Public ReadOnly Property ColumnWidth As Double
            Get
                Return SheObj.GetWidth(Column)
            End Get
        End Property

        ''' <summary>Fits the width of each column of the range to its longest text.</summary>
        Public Sub AutoFit()
            SheObj.AutoFit(Column, ColEnd)
        End Sub

        ''' <summary>Makes this range the sheet's selection and the sheet the active one.</summary>
        Public Sub [Select]()
            SheObj.Activate()
            SheObj.Selection = Me
        End Sub

        Public Sub Activate()
            [Select]()
        End Sub

        ''' <summary>The cells one by one, across each row in turn.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return CellList.GetEnumerator
        End Function

        Private Iterator Function CellList() As IEnumerable(Of Range)
            For CelRow As Integer = Row To RowEnd
                For CelCol As Integer = Column To ColEnd
                    Yield New Range(SheObj, CelRow, CelCol, CelRow, CelCol)
                Next
            Next
        End Function

    End Class

End Namespace
