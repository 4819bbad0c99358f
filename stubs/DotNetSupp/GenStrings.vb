' Replacement for the DotNetSupp support library (GenStrings), written from its callers in src/.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text

''' <summary>
''' Text parsing and cleaning. Conversions never throw: empty or unreadable text gives 0 (or
''' False, or the minimum date).
''' </summary>
Public Module GenStrings

    ''' <summary>
    ''' Case styles for ToCase. Callers also pass the numbers 1 to 4 directly.
    ''' </summary>
    Public Enum CaseMethod
        None = 0
        Upper = 1
        Lower = 2
        Sentence = 3
        Title = 4
        Proper = 4
        ProperCase = 4
    End Enum

    ''' <summary>
    ''' Two strings, typically a name and a description.
    ''' </summary>
    Public Class StringPair
        Public Property Item1 As String = ""
        Public Property Item2 As String = ""
        Public Sub New()
        End Sub
        Public Sub New(ByVal StrOne As String, ByVal StrTwo As String)
            Item1 = StrOne
            Item2 = StrTwo
        End Sub
        Public Overrides Function ToString() As String
            Return Item1 & ", " & Item2
        End Function
        ''' <summary>Two pairs are equal when both their strings are (callers look pairs up with Contains).</summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim Oth As StringPair = TryCast(obj, StringPair)
            Return Oth IsNot Nothing AndAlso String.Equals(Item1, Oth.Item1) AndAlso String.Equals(Item2, Oth.Item2)
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return If(Item1, "").GetHashCode() Xor (If(Item2, "").GetHashCode() * 31)
        End Function
    End Class

#Region "Tests"

    ''' <summary>
    ''' True when the text is not Nothing and not empty: a single space is valid (Str2P3D tests its
    ''' space separator with it; callers trim first where blanks must not count).
    ''' </summary>
    <Extension()>
    Public Function IsValid(ByVal ChkStr As String) As Boolean
        Return Not String.IsNullOrEmpty(ChkStr)
    End Function

    ''' <summary>
    ''' Nothing and DBNull are not valid; anything else is tested on its text.
    ''' </summary>
    Public Function IsValid(ByVal ChkObj As Object) As Boolean
        If ChkObj Is Nothing OrElse TypeOf ChkObj Is DBNull Then Return False
        Return IsValid(ChkObj.ToString)
    End Function

    ''' <summary>
    ''' The opposite of IsValid: Nothing or empty.
    ''' </summary>
    <Extension()>
    Public Function IsInvalid(ByVal ChkStr As String) As Boolean
        Return String.IsNullOrEmpty(ChkStr)
    End Function

    ''' <summary>
    ''' Whether the list holds the text, optionally ignoring case.
    ''' </summary>
    Public Function Contains(ByVal StrLst As List(Of String), ByVal FndStr As String, Optional ByVal IgnCas As Boolean = True) As Boolean
        If StrLst Is Nothing Then Return False
        Dim CmpTyp As StringComparison = If(IgnCas, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        For Each CurStr As String In StrLst
            If String.Equals(CurStr, FndStr, CmpTyp) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' How many times the fragment occurs in the text (non-overlapping).
    ''' </summary>
    Public Function CharOccurs(ByVal ChkStr As String, ByVal FndStr As String) As Integer
        If String.IsNullOrEmpty(ChkStr) OrElse String.IsNullOrEmpty(FndStr) Then Return 0
        Dim CntVal As Integer = 0
        Dim PosVal As Integer = ChkStr.IndexOf(FndStr, StringComparison.Ordinal)
        While PosVal >= 0
            CntVal += 1
            PosVal = ChkStr.IndexOf(FndStr, PosVal + FndStr.Length, StringComparison.Ordinal)
        End While
        Return CntVal
    End Function

#End Region

#Region "Conversions"

    ''' <summary>
    ''' Reads a number. The invariant culture is tried first ("12.5", "1,234.5"), then the current
    ''' culture; a station as the add-in shows it ("12+34.50") reads as 1234.5. Empty or
    ''' unreadable text gives 0.
    ''' </summary>
    <Extension()>
    Public Function ToDouble(ByVal ChkStr As String) As Double
        Dim RetVal As Double
        If TryNumber(ChkStr, RetVal) Then Return RetVal
        If ChkStr IsNot Nothing AndAlso RegularExpressions.Regex.IsMatch(ChkStr.Trim, "^-?\d+\+\d+(\.\d*)?$") AndAlso TryNumber(ChkStr.Replace("+", ""), RetVal) Then Return RetVal
        Return 0.0
    End Function

    ''' <summary>
    ''' Numbers pass through; Nothing and DBNull give 0; anything else is read from its text.
    ''' </summary>
    Public Function ToDouble(ByVal ChkObj As Object) As Double
        If ChkObj Is Nothing OrElse TypeOf ChkObj Is DBNull Then Return 0.0
        If TypeOf ChkObj Is String Then Return ToDouble(CStr(ChkObj))
        If TypeOf ChkObj Is Boolean Then Return If(CBool(ChkObj), 1.0, 0.0)
        If TypeOf ChkObj Is IConvertible AndAlso IsNumericType(ChkObj) Then Return Convert.ToDouble(ChkObj, CultureInfo.InvariantCulture)
        Return ToDouble(ChkObj.ToString)
    End Function

    ''' <summary>
    ''' Reads a whole number. Leading zeros are dropped ("007" gives 7) and a decimal value is
    ''' rounded. Empty or unreadable text gives 0; values beyond Integer are clamped.
    ''' </summary>
    <Extension()>
    Public Function ToInteger(ByVal ChkStr As String) As Integer
        If String.IsNullOrWhiteSpace(ChkStr) Then Return 0
        Dim IntVal As Integer
        If Integer.TryParse(ChkStr.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, IntVal) Then Return IntVal
        Dim DblVal As Double
        If Not TryNumber(ChkStr, DblVal) Then Return 0
        If DblVal >= Integer.MaxValue Then Return Integer.MaxValue
        If DblVal <= Integer.MinValue Then Return Integer.MinValue
        Return CInt(Math.Round(DblVal, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' Numbers are rounded; Nothing and DBNull give 0; anything else is read from its text.
    ''' </summary>
    Public Function ToInteger(ByVal ChkObj As Object) As Integer
        If ChkObj Is Nothing OrElse TypeOf ChkObj Is DBNull Then Return 0
        If TypeOf ChkObj Is String Then Return ToInteger(CStr(ChkObj))
        Return ToInteger(ToDouble(ChkObj).ToString("R", CultureInfo.InvariantCulture))
    End Function

    ''' <summary>
    ''' Reads a Single; unreadable text gives 0.
    ''' </summary>
    Public Function ToSingle(ByVal ChkStr As String) As Single
        Dim DblVal As Double = ToDouble(ChkStr)
        If DblVal > Single.MaxValue Then Return Single.MaxValue
        If DblVal < Single.MinValue Then Return Single.MinValue
        Return CSng(DblVal)
    End Function

    ''' <summary>
    ''' Reads a byte (0 to 255, clamped). "True" gives 1 and "False" 0.
    ''' </summary>
    Public Function ToByte(ByVal ChkStr As String) As Byte
        Dim BooVal As Boolean
        If ChkStr IsNot Nothing AndAlso Boolean.TryParse(ChkStr.Trim, BooVal) Then Return If(BooVal, CByte(1), CByte(0))
        Dim IntVal As Integer = ToInteger(ChkStr)
        Return CByte(Math.Max(0, Math.Min(255, IntVal)))
    End Function

    ''' <summary>
    ''' Reads a yes/no value: True/False, Yes/No, Y/N, On/Off, T/F or a number (non-zero is True).
    ''' Anything else is False.
    ''' </summary>
    Public Function ToBoolean(ByVal ChkStr As String) As Boolean
        If String.IsNullOrWhiteSpace(ChkStr) Then Return False
        Select Case ChkStr.Trim.ToUpperInvariant
            Case "TRUE", "YES", "Y", "ON", "T", ".T."
                Return True
            Case "FALSE", "NO", "N", "OFF", "F", ".F."
                Return False
        End Select
        Dim DblVal As Double
        If TryNumber(ChkStr, DblVal) Then Return DblVal <> 0
        Return False
    End Function

    ''' <summary>
    ''' Reads a date: 14 digits as yyyyMMddHHmmss, 8 digits as yyyyMMdd, else any date text the
    ''' current or invariant culture accepts. Unreadable text gives Date.MinValue.
    ''' </summary>
    Public Function ToDate(ByVal ChkStr As String) As DateTime
        If String.IsNullOrWhiteSpace(ChkStr) Then Return DateTime.MinValue
        Dim TrmStr As String = ChkStr.Trim.TrimEnd(ControlChars.NullChar)
        Dim RetDat As DateTime
        For Each FmtStr As String In New String() {"yyyyMMddHHmmss", "yyyyMMddHHmm", "yyyyMMdd"}
            If DateTime.TryParseExact(TrmStr, FmtStr, CultureInfo.InvariantCulture, DateTimeStyles.None, RetDat) Then Return RetDat
        Next
        If DateTime.TryParse(TrmStr, CultureInfo.CurrentCulture, DateTimeStyles.None, RetDat) Then Return RetDat
        If DateTime.TryParse(TrmStr, CultureInfo.InvariantCulture, DateTimeStyles.None, RetDat) Then Return RetDat
        Return DateTime.MinValue
    End Function

    ''' <summary>
    ''' Reads a slope as a percent: "2.5%" and "2.5" give 2.5; "3:1" (horizontal:vertical) gives
    ''' 33.33. Unreadable text gives 0.
    ''' </summary>
    Public Function ToSlope(ByVal ChkStr As String) As Double
        If String.IsNullOrWhiteSpace(ChkStr) Then Return 0.0
        Dim TrmStr As String = ChkStr.Trim.TrimEnd("%"c).Trim
        If TrmStr.Contains(":") Then
            Dim PrtLst As String() = TrmStr.Split(":"c)
            Dim HorVal As Double = ToDouble(PrtLst(0))
            Dim VerVal As Double = ToDouble(PrtLst(1))
            If HorVal = 0 Then Return 0.0
            Return VerVal / HorVal * 100.0
        End If
        Return ToDouble(TrmStr)
    End Function

    ''' <summary>
    ''' Changes the case: Upper, Lower, Sentence (first letter of each sentence upper, the rest
    ''' lower) or Title (first letter of each word upper, the rest lower). Any other value keeps
    ''' the text.
    ''' </summary>
    Public Function ToCase(ByVal WrkStr As String, ByVal CasMet As CaseMethod) As String
        If String.IsNullOrEmpty(WrkStr) Then Return If(WrkStr, "")
        Select Case CasMet
            Case CaseMethod.Upper
                Return WrkStr.ToUpper
            Case CaseMethod.Lower
                Return WrkStr.ToLower
            Case CaseMethod.Sentence
                Dim StrBld As New StringBuilder(WrkStr.ToLower)
                Dim NewSen As Boolean = True
                For ChrIdx As Integer = 0 To StrBld.Length - 1
                    Dim CurChr As Char = StrBld(ChrIdx)
                    If NewSen AndAlso Char.IsLetter(CurChr) Then
                        StrBld(ChrIdx) = Char.ToUpper(CurChr)
                        NewSen = False
                    ElseIf CurChr = "."c OrElse CurChr = "!"c OrElse CurChr = "?"c Then
                        NewSen = True
                    End If
                Next
                Return StrBld.ToString
            Case CaseMethod.Title
                Return CultureInfo.CurrentCulture.TextInfo.ToTitleCase(WrkStr.ToLower)
            Case Else
                Return WrkStr
        End Select
    End Function

    ''' <summary>
    ''' Splits the text at the delimiter into a list (items are not trimmed).
    ''' </summary>
    Public Function ToList(ByVal WrkStr As String, ByVal DelStr As String) As List(Of String)
        If WrkStr Is Nothing Then Return New List(Of String)
        Return New List(Of String)(WrkStr.Split(New String() {DelimOf(DelStr)}, StringSplitOptions.None))
    End Function

    ''' <summary>
    ''' A new list with each item in upper case.
    ''' </summary>
    Public Function ToUpper(ByVal StrLst As List(Of String)) As List(Of String)
        Dim RetLst As New List(Of String)
        If StrLst Is Nothing Then Return RetLst
        For Each CurStr As String In StrLst
            RetLst.Add(If(CurStr, "").ToUpper)
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' A new list with each item trimmed.
    ''' </summary>
    Public Function Trimmed(ByVal StrLst As List(Of String)) As List(Of String)
        Dim RetLst As New List(Of String)
        If StrLst Is Nothing Then Return RetLst
        For Each CurStr As String In StrLst
            RetLst.Add(If(CurStr, "").Trim)
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' The items joined with the separator.
    ''' </summary>
    Public Function Joined(ByVal StrLst As List(Of String), ByVal SepStr As String) As String
        If StrLst Is Nothing Then Return ""
        Return String.Join(SepStr, StrLst)
    End Function

    ''' <summary>
    ''' Each character of the text as a one-character string; with UniLst, each character once in
    ''' order of first appearance.
    ''' </summary>
    Public Function CharList(ByVal WrkStr As String, Optional ByVal UniLst As Boolean = False) As List(Of String)
        Dim RetLst As New List(Of String)
        If WrkStr Is Nothing Then Return RetLst
        For Each CurChr As Char In WrkStr
            Dim ChrStr As String = CurChr.ToString
            If Not UniLst OrElse Not RetLst.Contains(ChrStr) Then RetLst.Add(ChrStr)
        Next
        Return RetLst
    End Function

#End Region

#Region "Splitting and extracting"

    ''' <summary>
    ''' The text before the first delimiter (all of it when there is none). An empty delimiter
    ''' means any character that is not a letter or digit, so SplitFirst("Upper Case", "") gives
    ''' "Upper".
    ''' </summary>
    Public Function SplitFirst(ByVal WrkStr As String, ByVal DelStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Return SplitParts(WrkStr, DelStr)(0)
    End Function

    ''' <summary>
    ''' The text after the last delimiter (all of it when there is none). An empty delimiter means
    ''' any character that is not a letter or digit: SplitLast("Add to Northing", "") gives
    ''' "Northing", and a type's full name gives the class name.
    ''' </summary>
    <Extension()>
    Public Function SplitLast(ByVal WrkStr As String, ByVal DelStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim PrtLst As String() = SplitParts(WrkStr, DelStr)
        Return PrtLst(PrtLst.Length - 1)
    End Function

    ''' <summary>
    ''' The item at the zero-based index after splitting at the delimiter, or "" when there is no
    ''' such item. An empty delimiter means any character that is not a letter or digit:
    ''' SplitIndex("Desc Upper Case", 1, "") gives "Upper".
    ''' </summary>
    Public Function SplitIndex(ByVal WrkStr As String, ByVal ItmIdx As Integer, ByVal DelStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim PrtLst As String() = SplitParts(WrkStr, DelStr)
        If ItmIdx < 0 OrElse ItmIdx >= PrtLst.Length Then Return ""
        Return PrtLst(ItmIdx)
    End Function

    ''' <summary>The pieces between delimiters; an empty delimiter is any character not a letter or digit.</summary>
    Private Function SplitParts(ByVal WrkStr As String, ByVal DelStr As String) As String()
        If String.IsNullOrEmpty(DelStr) Then Return Text.RegularExpressions.Regex.Split(WrkStr, "[^\p{L}\p{N}]")
        Return WrkStr.Split(New String() {DelStr}, StringSplitOptions.None)
    End Function

    ''' <summary>
    ''' Cuts the text into pieces of the given length; the last piece may be shorter. With DrpEmp,
    ''' pieces that are only white space are left out.
    ''' </summary>
    Public Function SplitLength(ByVal WrkStr As String, ByVal PceLen As Integer, Optional ByVal DrpEmp As Boolean = False) As List(Of String)
        Dim RetLst As New List(Of String)
        If String.IsNullOrEmpty(WrkStr) OrElse PceLen < 1 Then Return RetLst
        For PosVal As Integer = 0 To WrkStr.Length - 1 Step PceLen
            Dim PceStr As String = WrkStr.Substring(PosVal, Math.Min(PceLen, WrkStr.Length - PosVal))
            If Not DrpEmp OrElse PceStr.Trim.Length > 0 Then RetLst.Add(PceStr)
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' The text between the first BegStr and the next EndStr after it, or "" when either is
    ''' missing. Extract("Roads (12)", "(", ")") gives "12".
    ''' </summary>
    <Extension()>
    Public Function Extract(ByVal WrkStr As String, ByVal BegStr As String, ByVal EndStr As String) As String
        If String.IsNullOrEmpty(WrkStr) OrElse String.IsNullOrEmpty(BegStr) OrElse String.IsNullOrEmpty(EndStr) Then Return ""
        Dim BegPos As Integer = WrkStr.IndexOf(BegStr, StringComparison.Ordinal)
        If BegPos < 0 Then Return ""
        BegPos += BegStr.Length
        Dim EndPos As Integer = WrkStr.IndexOf(EndStr, BegPos, StringComparison.Ordinal)
        If EndPos < 0 Then Return ""
        Return WrkStr.Substring(BegPos, EndPos - BegPos)
    End Function

    ''' <summary>
    ''' Every piece of text found between BegStr and EndStr, in order.
    ''' </summary>
    Public Function ExtractList(ByVal WrkStr As String, ByVal BegStr As String, ByVal EndStr As String) As List(Of String)
        Dim RetLst As New List(Of String)
        If String.IsNullOrEmpty(WrkStr) OrElse String.IsNullOrEmpty(BegStr) OrElse String.IsNullOrEmpty(EndStr) Then Return RetLst
        Dim BegPos As Integer = WrkStr.IndexOf(BegStr, StringComparison.Ordinal)
        While BegPos >= 0
            BegPos += BegStr.Length
            Dim EndPos As Integer = WrkStr.IndexOf(EndStr, BegPos, StringComparison.Ordinal)
            If EndPos < 0 Then Exit While
            RetLst.Add(WrkStr.Substring(BegPos, EndPos - BegPos))
            BegPos = WrkStr.IndexOf(BegStr, EndPos + EndStr.Length, StringComparison.Ordinal)
        End While
        Return RetLst
    End Function

#End Region

#Region "Cleaning"

    ''' <summary>
    ''' Wraps the text in the quote mark: InQuotes("a b", """") gives "a b" with its quotes.
    ''' </summary>
    Public Function InQuotes(ByVal WrkStr As String, ByVal QotStr As String) As String
        Return QotStr & WrkStr & QotStr
    End Function

    ''' <summary>
    ''' Wraps the text in the quote character.
    ''' </summary>
    Public Function InQuotes(ByVal WrkStr As String, ByVal QotChr As Char) As String
        Return QotChr & WrkStr & QotChr
    End Function

    ''' <summary>
    ''' Removes one pair of surrounding double or single quotes, after trimming.
    ''' </summary>
    Public Function UnQuote(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim TrmStr As String = WrkStr.Trim
        If TrmStr.Length >= 2 AndAlso ((TrmStr.StartsWith("""") AndAlso TrmStr.EndsWith("""")) OrElse (TrmStr.StartsWith("'") AndAlso TrmStr.EndsWith("'"))) Then
            Return TrmStr.Substring(1, TrmStr.Length - 2)
        End If
        Return TrmStr
    End Function

    ''' <summary>
    ''' Collapses every run of spaces into one space.
    ''' </summary>
    Public Function StripDouble(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim StrBld As New StringBuilder(WrkStr.Length)
        Dim LstSpc As Boolean = False
        For Each CurChr As Char In WrkStr
            If CurChr = " "c Then
                If Not LstSpc Then StrBld.Append(CurChr)
                LstSpc = True
            Else
                StrBld.Append(CurChr)
                LstSpc = False
            End If
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Removes all spaces.
    ''' </summary>
    Public Function StripSpaces(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Return WrkStr.Replace(" ", "")
    End Function

    ''' <summary>
    ''' Keeps letters, digits and the characters listed in KepChr; removes everything else.
    ''' StripSpecial("12 Main St.", " ") gives "12 Main St".
    ''' </summary>
    Public Function StripSpecial(ByVal WrkStr As String, ByVal KepChr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim StrBld As New StringBuilder(WrkStr.Length)
        For Each CurChr As Char In WrkStr
            If Char.IsLetterOrDigit(CurChr) OrElse (KepChr IsNot Nothing AndAlso KepChr.IndexOf(CurChr) >= 0) Then StrBld.Append(CurChr)
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Removes letters.
    ''' </summary>
    Public Function StripAlpha(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim StrBld As New StringBuilder(WrkStr.Length)
        For Each CurChr As Char In WrkStr
            If Not Char.IsLetter(CurChr) Then StrBld.Append(CurChr)
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Keeps only digits, and with KepDec also the decimal point and a minus sign, so
    ''' StripNonNumber("ELEV=-12.5ft", True) gives "-12.5".
    ''' </summary>
    Public Function StripNonNumber(ByVal WrkStr As String, Optional ByVal KepDec As Boolean = True) As String
        If WrkStr Is Nothing Then Return ""
        Dim StrBld As New StringBuilder(WrkStr.Length)
        For Each CurChr As Char In WrkStr
            If Char.IsDigit(CurChr) Then
                StrBld.Append(CurChr)
            ElseIf KepDec AndAlso CurChr = "."c Then
                StrBld.Append(CurChr)
            ElseIf KepDec AndAlso CurChr = "-"c AndAlso StrBld.Length = 0 Then
                StrBld.Append(CurChr)
            End If
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' The first number in the text (sign, digits and one decimal point), or "" when there is
    ''' none: "PT 12.50 X" gives "12.50".
    ''' </summary>
    <Extension()>
    Public Function Numbers(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim StrBld As New StringBuilder
        Dim HasDec As Boolean = False
        For ChrIdx As Integer = 0 To WrkStr.Length - 1
            Dim CurChr As Char = WrkStr(ChrIdx)
            If Char.IsDigit(CurChr) Then
                StrBld.Append(CurChr)
            ElseIf CurChr = "."c AndAlso Not HasDec AndAlso ChrIdx + 1 < WrkStr.Length AndAlso Char.IsDigit(WrkStr(ChrIdx + 1)) Then
                StrBld.Append(CurChr)
                HasDec = True
            ElseIf (CurChr = "-"c OrElse CurChr = "+"c) AndAlso StrBld.Length = 0 AndAlso ChrIdx + 1 < WrkStr.Length AndAlso (Char.IsDigit(WrkStr(ChrIdx + 1)) OrElse WrkStr(ChrIdx + 1) = "."c) Then
                StrBld.Append(CurChr)
            ElseIf StrBld.Length > 0 AndAlso Not (StrBld.Length = 1 AndAlso (StrBld(0) = "-"c OrElse StrBld(0) = "+"c)) Then
                Exit For
            Else
                StrBld.Clear()
            End If
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Removes leading zeros, keeping one before a decimal point: "0012.5" gives "12.5", "000"
    ''' gives "0", "01.0" gives "1.0".
    ''' </summary>
    Public Function StripLeadingZeros(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim RetStr As String = WrkStr.TrimStart("0"c)
        If RetStr.Length = 0 OrElse Not Char.IsDigit(RetStr(0)) Then RetStr = "0" & RetStr
        If WrkStr.Length = 0 Then Return ""
        Return RetStr
    End Function

    ''' <summary>
    ''' Removes any of the listed characters.
    ''' </summary>
    Public Function RemoveChars(ByVal WrkStr As String, ByVal RemChr As String) As String
        If WrkStr Is Nothing Then Return ""
        If String.IsNullOrEmpty(RemChr) Then Return WrkStr
        Dim StrBld As New StringBuilder(WrkStr.Length)
        For Each CurChr As Char In WrkStr
            If RemChr.IndexOf(CurChr) < 0 Then StrBld.Append(CurChr)
        Next
        Return StrBld.ToString
    End Function

    ''' <summary>
    ''' Replaces the fragment until none is left, so ReplaceAll("a||||b", "||", "|") gives "a|b".
    ''' A replacement that contains the fragment is done once.
    ''' </summary>
    Public Function ReplaceAll(ByVal WrkStr As String, ByVal FndStr As String, ByVal RepStr As String) As String
        If String.IsNullOrEmpty(WrkStr) OrElse String.IsNullOrEmpty(FndStr) Then Return If(WrkStr, "")
        If RepStr IsNot Nothing AndAlso RepStr.Contains(FndStr) Then Return WrkStr.Replace(FndStr, RepStr)
        Dim RetStr As String = WrkStr
        While RetStr.Contains(FndStr)
            RetStr = RetStr.Replace(FndStr, If(RepStr, ""))
        End While
        Return RetStr
    End Function

    ''' <summary>
    ''' Cuts the text at its first null character and removes trailing line ends, as for text read
    ''' from fixed-length binary fields.
    ''' </summary>
    <Extension()>
    Public Function StripTerminator(ByVal WrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        Dim NulPos As Integer = WrkStr.IndexOf(ControlChars.NullChar)
        Dim RetStr As String = If(NulPos >= 0, WrkStr.Substring(0, NulPos), WrkStr)
        Return RetStr.TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Function

    ''' <summary>
    ''' Removes the ending (for example a trailing line break) as many times as it ends the text.
    ''' </summary>
    Public Function StripEndingChars(ByVal WrkStr As String, ByVal EndStr As String) As String
        If WrkStr Is Nothing Then Return ""
        If String.IsNullOrEmpty(EndStr) Then Return WrkStr
        Dim RetStr As String = WrkStr
        While RetStr.EndsWith(EndStr, StringComparison.Ordinal)
            RetStr = RetStr.Substring(0, RetStr.Length - EndStr.Length)
        End While
        Return RetStr
    End Function

    ''' <summary>
    ''' The text before the first occurrence of the marker (all of it when there is none), so a
    ''' trailing "/ comment" is dropped.
    ''' </summary>
    Public Function StripAfter(ByVal WrkStr As String, ByVal MrkStr As String) As String
        If WrkStr Is Nothing Then Return ""
        If String.IsNullOrEmpty(MrkStr) Then Return WrkStr
        Dim PosVal As Integer = WrkStr.IndexOf(MrkStr, StringComparison.Ordinal)
        Return If(PosVal < 0, WrkStr, WrkStr.Substring(0, PosVal))
    End Function

    ''' <summary>
    ''' The text left-justified in a field of the given width, padded with the fill character or
    ''' cut to the width: LeftSet("FLOW", 6, ".") gives "FLOW..".
    ''' </summary>
    Public Function LeftSet(ByVal WrkStr As String, ByVal FldWid As Integer, Optional ByVal FilStr As String = " ") As String
        Dim UseStr As String = If(WrkStr, "")
        If FldWid <= 0 Then Return ""
        If UseStr.Length >= FldWid Then Return UseStr.Substring(0, FldWid)
        Dim FilChr As Char = If(String.IsNullOrEmpty(FilStr), " "c, FilStr(0))
        Return UseStr.PadRight(FldWid, FilChr)
    End Function

    ''' <summary>
    ''' Overwrites part of the text in place, as VB's Mid statement: from the one-based start, at
    ''' most Length characters of NewStr. The text keeps its length.
    ''' </summary>
    Public Sub SetMiddle(ByRef WrkStr As String, ByVal BegPos As Integer, ByVal SetLen As Integer, ByVal NewStr As String)
        If WrkStr Is Nothing OrElse NewStr Is Nothing Then Exit Sub
        If BegPos < 1 OrElse BegPos > WrkStr.Length OrElse SetLen <= 0 Then Exit Sub
        Dim CpyLen As Integer = Math.Min(Math.Min(SetLen, NewStr.Length), WrkStr.Length - BegPos + 1)
        WrkStr = WrkStr.Substring(0, BegPos - 1) & NewStr.Substring(0, CpyLen) & WrkStr.Substring(BegPos - 1 + CpyLen)
    End Sub

#End Region

#Region "Lists"

    ''' <summary>
    ''' Adds the text unless the list already holds it (exact match).
    ''' </summary>
    Public Sub CheckAdd(ByVal StrLst As List(Of String), ByVal AddStr As String)
        If StrLst Is Nothing Then Exit Sub
        If Not StrLst.Contains(AddStr) Then StrLst.Add(AddStr)
    End Sub

    ''' <summary>
    ''' Sorts in place: names that are whole numbers come first in numeric order, then the rest in
    ''' text order (ignoring case); a numeric prefix is compared by value, so "2A" comes before
    ''' "10A".
    ''' </summary>
    Public Sub SortNumericAlpha(ByVal StrLst As List(Of String))
        If StrLst Is Nothing Then Exit Sub
        StrLst.Sort(AddressOf CompareNumericAlpha)
    End Sub

    ''' <summary>
    ''' Writes each item as a line of a text file (replacing the file).
    ''' </summary>
    Public Sub SaveFile(ByVal StrLst As List(Of String), ByVal FilNam As String)
        File.WriteAllLines(FilNam, If(StrLst, New List(Of String)).ToArray)
    End Sub

#End Region

#Region "Helpers"

    Friend Function TryNumber(ByVal ChkStr As String, ByRef RetVal As Double) As Boolean
        RetVal = 0.0
        If String.IsNullOrWhiteSpace(ChkStr) Then Return False
        Dim TrmStr As String = ChkStr.Trim
        If Double.TryParse(TrmStr, NumberStyles.Float, CultureInfo.InvariantCulture, RetVal) Then Return True
        If Double.TryParse(TrmStr, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, RetVal) Then Return True
        If Double.TryParse(TrmStr, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, RetVal) Then Return True
        RetVal = 0.0
        Return False
    End Function

    Private Function IsNumericType(ByVal ChkObj As Object) As Boolean
        Select Case Type.GetTypeCode(ChkObj.GetType)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

    Private Function DelimOf(ByVal DelStr As String) As String
        Return If(String.IsNullOrEmpty(DelStr), " ", DelStr)
    End Function

    Private Function CompareNumericAlpha(ByVal StrOne As String, ByVal StrTwo As String) As Integer
        Dim NumOne As Double, NumTwo As Double
        Dim RstOne As String = "", RstTwo As String = ""
        Dim HasOne As Boolean = LeadNumber(StrOne, NumOne, RstOne)
        Dim HasTwo As Boolean = LeadNumber(StrTwo, NumTwo, RstTwo)
        If HasOne AndAlso HasTwo Then
            If NumOne <> NumTwo Then Return NumOne.CompareTo(NumTwo)
            Return String.Compare(RstOne, RstTwo, StringComparison.OrdinalIgnoreCase)
        End If
        If HasOne Then Return -1
        If HasTwo Then Return 1
        Return String.Compare(StrOne, StrTwo, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function LeadNumber(ByVal WrkStr As String, ByRef NumVal As Double, ByRef RstStr As String) As Boolean
        Dim UseStr As String = If(WrkStr, "").Trim
        Dim DigLen As Integer = 0
        While DigLen < UseStr.Length AndAlso Char.IsDigit(UseStr(DigLen))
            DigLen += 1
        End While
        If DigLen = 0 Then Return False
        NumVal = Double.Parse(UseStr.Substring(0, DigLen), CultureInfo.InvariantCulture)
        RstStr = UseStr.Substring(DigLen)
        Return True
    End Function

#End Region

End Module
