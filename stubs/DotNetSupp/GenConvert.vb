' Replacement for the DotNetSupp support library (GenConvert), written from its callers in src/.
Imports System.Globalization
Imports System.Text

''' <summary>
''' Angle text to and from decimal degrees, bearings to azimuths, byte order and integer casts.
''' Angle text is read in any of these forms: 45°30'15.5", 45d30m15.5s, 45 30 15.5, 45:30:15.5,
''' 45-30-15.5, DDD.MMSS (45.30155) and compact DDDMMSS (453015.5). A leading minus, or a
''' trailing or leading S or W, makes the value negative.
''' </summary>
Public Module GenConvert

    ''' <summary>
    ''' An angle split into text parts, as Dd2DmsData gives it: whole degrees, whole minutes
    ''' (two digits) and seconds with the requested decimals (two integer digits).
    ''' </summary>
    Public Class DmsData
        Public Property Negative As Boolean
        Public Property Degrees As String = "0"
        Public Property Minutes As String = "00"
        Public Property Seconds As String = "00"
    End Class

#Region "Angles"

    ''' <summary>
    ''' Radians to degrees.
    ''' </summary>
    Public Function Rad2Deg(ByVal RadVal As Double) As Double
        Return RadVal * 180.0 / Math.PI
    End Function

    ''' <summary>
    ''' Degrees-minutes-seconds text to decimal degrees: "45°30'00""", "45.3000" (DDD.MMSS) and
    ''' "45 30 0" all give 45.5. Unreadable text gives 0.
    ''' </summary>
    Public Function Dms2DD(ByVal DmsStr As String) As Double
        Dim NegVal As Boolean
        Dim BodStr As String = StripSign(DmsStr, NegVal)
        Dim DegVal As Double = ParseDms(BodStr)
        Return If(NegVal, -DegVal, DegVal)
    End Function

    ''' <summary>
    ''' Degrees and decimal minutes to decimal degrees: "45 30.5", "45°30.5'", "45.305" (DD.MMmmm)
    ''' and "4530.5" (DDDMM.mmm) all give 45.508333.
    ''' </summary>
    Public Function Dm2DD(ByVal DmStr As String) As Double
        Dim NegVal As Boolean
        Dim BodStr As String = StripSign(DmStr, NegVal)
        Dim NumLst As List(Of String) = NumberParts(BodStr)
        Dim DegVal As Double = 0.0
        If NumLst.Count > 1 Then
            DegVal = Num(NumLst(0)) + Num(NumLst(1)) / 60.0
        ElseIf NumLst.Count = 1 Then
            Dim IntStr As String = NumLst(0)
            Dim FrcStr As String = ""
            Dim DotPos As Integer = IntStr.IndexOf("."c)
            If DotPos >= 0 Then
                FrcStr = IntStr.Substring(DotPos + 1)
                IntStr = IntStr.Substring(0, DotPos)
            End If
            If IntStr.Length > 3 Then
                DegVal = Num(IntStr.Substring(0, IntStr.Length - 2)) + Num(IntStr.Substring(IntStr.Length - 2) & "." & FrcStr) / 60.0
            Else
                Dim MinStr As String = FrcStr.PadRight(2, "0"c)
                DegVal = Num(IntStr) + Num(MinStr.Substring(0, 2) & "." & MinStr.Substring(2)) / 60.0
            End If
        End If
        Return If(NegVal, -DegVal, DegVal)
    End Function

    ''' <summary>
    ''' Decimal degrees to text: Dd2Dms(45.504166, 0) gives 45°30'15". Seconds carry the given
    ''' decimals; a negative angle starts with a minus sign.
    ''' </summary>
    Public Function Dd2Dms(ByVal DegVal As Double, ByVal NumDec As Integer) As String
        Return DmsText(DegVal, NumDec, False)
    End Function

    ''' <summary>
    ''' Decimal degrees to DDD.MMSS text, the form Dms2DD reads back: Dec2Dms(45.504166, 0) gives
    ''' "45.3015"; further decimals extend the seconds ("45.30150" for 1).
    ''' </summary>
    Public Function Dec2Dms(ByVal DegVal As Double, ByVal NumDec As Integer) As String
        Dim PrtDat As DmsData = Dd2DmsData(DegVal, NumDec)
        Return If(PrtDat.Negative, "-", "") & PrtDat.Degrees & "." & PrtDat.Minutes & PrtDat.Seconds.Replace(".", "")
    End Function

    ''' <summary>
    ''' Decimal degrees split into degree, minute and second text (sign dropped, see Negative),
    ''' rounded at the seconds' decimals with the carry into minutes and degrees.
    ''' </summary>
    Public Function Dd2DmsData(ByVal DegVal As Double, ByVal NumDec As Integer) As DmsData
        Dim UseDec As Integer = Math.Max(0, Math.Min(10, NumDec))
        Dim RetDat As New DmsData With {.Negative = DegVal < 0}
        Dim DegInt As Long, MinInt As Integer, SecVal As Double
        SplitDms(Math.Abs(DegVal), UseDec, DegInt, MinInt, SecVal)
        RetDat.Degrees = DegInt.ToString(CultureInfo.InvariantCulture)
        RetDat.Minutes = MinInt.ToString("00", CultureInfo.InvariantCulture)
        RetDat.Seconds = SecVal.ToString("00" & If(UseDec > 0, "." & New String("0"c, UseDec), ""), CultureInfo.InvariantCulture)
        Return RetDat
    End Function

    ''' <summary>
    ''' A bearing to an azimuth in degrees. The quadrant letters wrap the angle, in any of the angle
    ''' forms: "N45°30'15""E", "N 45-30-15 E", "N45.3015E" (QDD.MMSS) and "N453015E" all give
    ''' 45.504167; "S45E" gives 135, "S45W" 225, "N45W" 315. Text without quadrant letters is read
    ''' as an azimuth.
    ''' </summary>
    Public Function Brg2Az(ByVal BrgStr As String) As Double
        If String.IsNullOrWhiteSpace(BrgStr) Then Return 0.0
        Dim UseStr As String = BrgStr.Trim.ToUpperInvariant
        UseStr = UseStr.Replace("NORTH", "N").Replace("SOUTH", "S").Replace("EAST", "E").Replace("WEST", "W")
        Dim NorSou As Char = ControlChars.NullChar
        Dim EasWes As Char = ControlChars.NullChar
        If UseStr.Length > 0 AndAlso (UseStr(0) = "N"c OrElse UseStr(0) = "S"c) Then
            NorSou = UseStr(0)
            UseStr = UseStr.Substring(1)
        End If
        UseStr = UseStr.Trim
        If UseStr.Length > 0 AndAlso (UseStr(UseStr.Length - 1) = "E"c OrElse UseStr(UseStr.Length - 1) = "W"c) Then
            EasWes = UseStr(UseStr.Length - 1)
            UseStr = UseStr.Substring(0, UseStr.Length - 1)
        End If
        Dim AngVal As Double = ParseDms(UseStr.Trim)
        If NorSou = ControlChars.NullChar OrElse EasWes = ControlChars.NullChar Then Return GenMath.AzimuthNormal(AngVal)
        If NorSou = "N"c AndAlso EasWes = "E"c Then Return GenMath.AzimuthNormal(AngVal)
        If NorSou = "S"c AndAlso EasWes = "E"c Then Return GenMath.AzimuthNormal(180.0 - AngVal)
        If NorSou = "S"c AndAlso EasWes = "W"c Then Return GenMath.AzimuthNormal(180.0 + AngVal)
        Return GenMath.AzimuthNormal(360.0 - AngVal)
    End Function

    ''' <summary>
    ''' A quadrant bearing in QDD.MMSS form to an azimuth in degrees. The quadrant is a leading
    ''' letter pair or digit: "NE45.3015", "N45.3015E" or "145.3015" (1 NE, 2 SE, 3 SW, 4 NW).
    ''' </summary>
    Public Function BrgQua2Az(ByVal BrgStr As String) As Double
        If String.IsNullOrWhiteSpace(BrgStr) Then Return 0.0
        Dim UseStr As String = BrgStr.Trim.ToUpperInvariant
        For Each QuaStr As String In New String() {"NE", "SE", "SW", "NW"}
            If UseStr.StartsWith(QuaStr) Then Return Brg2Az(QuaStr(0) & UseStr.Substring(2).Trim & QuaStr(1))
        Next
        If UseStr.Length > 1 AndAlso "1234".IndexOf(UseStr(0)) >= 0 AndAlso Not Char.IsLetter(UseStr(UseStr.Length - 1)) Then
            Dim QuaStr As String = New String() {"NE", "SE", "SW", "NW"}(CInt(UseStr.Substring(0, 1)) - 1)
            Return Brg2Az(QuaStr(0) & UseStr.Substring(1).Trim & QuaStr(1))
        End If
        Return Brg2Az(UseStr)
    End Function

#End Region

#Region "Casts and byte order"

    ''' <summary>
    ''' To a 32-bit integer, rounding a decimal value.
    ''' </summary>
    Public Function CInt32(ByVal ChkVal As Double) As Integer
        Return CInt(Math.Round(ChkVal, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' To a 16-bit integer, rounding a decimal value.
    ''' </summary>
    Public Function CInt16(ByVal ChkVal As Double) As Short
        Return CShort(Math.Round(ChkVal, MidpointRounding.AwayFromZero))
    End Function

    ''' <summary>
    ''' The first character of the text (a null character for empty text).
    ''' </summary>
    Public Function CChr(ByVal ChkStr As String) As Char
        If String.IsNullOrEmpty(ChkStr) Then Return ControlChars.NullChar
        Return ChkStr(0)
    End Function

    ''' <summary>
    ''' The 32-bit integer with its byte order reversed (big endian to little endian and back).
    ''' </summary>
    Public Function EndianInt32(ByVal ChkVal As Integer) As Integer
        Dim BytAry As Byte() = BitConverter.GetBytes(ChkVal)
        Array.Reverse(BytAry)
        Return BitConverter.ToInt32(BytAry, 0)
    End Function

    ''' <summary>
    ''' The same as EndianInt32.
    ''' </summary>
    Public Function EndianInteger(ByVal ChkVal As Integer) As Integer
        Return EndianInt32(ChkVal)
    End Function

    ''' <summary>
    ''' The Double with its byte order reversed.
    ''' </summary>
    Public Function EndianDouble(ByVal ChkVal As Double) As Double
        Dim BytAry As Byte() = BitConverter.GetBytes(ChkVal)
        Array.Reverse(BytAry)
        Return BitConverter.ToDouble(BytAry, 0)
    End Function

    ''' <summary>
    ''' The Single with its byte order reversed.
    ''' </summary>
    Public Function EndianSingle(ByVal ChkVal As Single) As Single
        Dim BytAry As Byte() = BitConverter.GetBytes(ChkVal)
        Array.Reverse(BytAry)
        Return BitConverter.ToSingle(BytAry, 0)
    End Function

#End Region

#Region "Angle text helpers (also used by GenFormat)"

    ''' <summary>
    ''' Splits a positive angle into whole degrees, whole minutes and seconds rounded to NumDec
    ''' decimals, carrying 60 seconds into a minute and 60 minutes into a degree.
    ''' </summary>
    Friend Sub SplitDms(ByVal AbsDeg As Double, ByVal NumDec As Integer, ByRef DegInt As Long, ByRef MinInt As Integer, ByRef SecVal As Double)
        Dim TotSec As Double = Math.Round(AbsDeg * 3600.0, NumDec, MidpointRounding.AwayFromZero)
        DegInt = CLng(Math.Floor(TotSec / 3600.0))
        Dim RemSec As Double = TotSec - DegInt * 3600.0
        MinInt = CInt(Math.Floor(RemSec / 60.0))
        SecVal = Math.Round(RemSec - MinInt * 60.0, NumDec, MidpointRounding.AwayFromZero)
        If SecVal >= 60.0 Then SecVal -= 60.0 : MinInt += 1
        If MinInt >= 60 Then MinInt -= 60 : DegInt += 1
        If SecVal < 0 Then SecVal = 0
    End Sub

    ''' <summary>
    ''' 45°30'15.5" style text; PadDeg pads the degrees to two digits.
    ''' </summary>
    Friend Function DmsText(ByVal DegVal As Double, ByVal NumDec As Integer, ByVal PadDeg As Boolean) As String
        Dim PrtDat As DmsData = Dd2DmsData(DegVal, NumDec)
        Dim DegStr As String = If(PadDeg, PrtDat.Degrees.PadLeft(2, "0"c), PrtDat.Degrees)
        Return If(PrtDat.Negative AndAlso (PrtDat.Degrees <> "0" OrElse PrtDat.Minutes <> "00" OrElse Num(PrtDat.Seconds) <> 0), "-", "") &
               DegStr & "°" & PrtDat.Minutes & "'" & PrtDat.Seconds & """"
    End Function

    ''' <summary>
    ''' Reads the unsigned angle text (no quadrant or hemisphere letters) in degrees. A single
    ''' number is DDD.MMSS; with a 4-digit whole part DDMM(.mm), with more DDDMMSS(.ss).
    ''' </summary>
    Friend Function ParseDms(ByVal BodStr As String) As Double
        If String.IsNullOrWhiteSpace(BodStr) Then Return 0.0
        Dim NumLst As List(Of String) = NumberParts(BodStr)
        If NumLst.Count = 0 Then Return 0.0
        If NumLst.Count > 1 Then
            Dim DegVal As Double = Num(NumLst(0)) + Num(NumLst(1)) / 60.0
            If NumLst.Count > 2 Then DegVal += Num(NumLst(2)) / 3600.0
            Return DegVal
        End If
        ' A single number: DDD.MMSS, or compact DDDMMSS when the whole part has more than 3 digits.
        Dim IntStr As String = NumLst(0)
        Dim FrcStr As String = ""
        Dim DotPos As Integer = IntStr.IndexOf("."c)
        If DotPos >= 0 Then
            FrcStr = IntStr.Substring(DotPos + 1)
            IntStr = IntStr.Substring(0, DotPos)
        End If
        If IntStr.Length = 4 Then Return Num(IntStr.Substring(0, 2)) + Num(IntStr.Substring(2) & If(FrcStr.Length > 0, "." & FrcStr, "")) / 60.0
        If IntStr.Length > 4 Then
            Dim DegStr As String = IntStr.Substring(0, IntStr.Length - 4)
            Dim MinStr As String = IntStr.Substring(IntStr.Length - 4, 2)
            Dim SecStr As String = IntStr.Substring(IntStr.Length - 2) & If(FrcStr.Length > 0, "." & FrcStr, "")
            Return Num(DegStr) + Num(MinStr) / 60.0 + Num(SecStr) / 3600.0
        End If
        Dim MmsStr As String = FrcStr.PadRight(4, "0"c)
        Dim SecTxt As String = MmsStr.Substring(2, 2) & If(MmsStr.Length > 4, "." & MmsStr.Substring(4), "")
        Return Num(IntStr) + Num(MmsStr.Substring(0, 2)) / 60.0 + Num(SecTxt) / 3600.0
    End Function

    ''' <summary>
    ''' Removes a sign and hemisphere letters; Negative is set for a minus sign, S or W.
    ''' </summary>
    Private Function StripSign(ByVal AngStr As String, ByRef NegVal As Boolean) As String
        NegVal = False
        If AngStr Is Nothing Then Return ""
        Dim UseStr As String = AngStr.Trim.ToUpperInvariant
        If UseStr.StartsWith("-") Then
            NegVal = True
            UseStr = UseStr.Substring(1)
        ElseIf UseStr.StartsWith("+") Then
            UseStr = UseStr.Substring(1)
        End If
        UseStr = UseStr.Trim
        If UseStr.Length > 0 AndAlso "NSEW".IndexOf(UseStr(0)) >= 0 Then
            If UseStr(0) = "S"c OrElse UseStr(0) = "W"c Then NegVal = Not NegVal
            UseStr = UseStr.Substring(1)
        ElseIf UseStr.Length > 0 AndAlso "NSEW".IndexOf(UseStr(UseStr.Length - 1)) >= 0 Then
            If UseStr(UseStr.Length - 1) = "S"c OrElse UseStr(UseStr.Length - 1) = "W"c Then NegVal = Not NegVal
            UseStr = UseStr.Substring(0, UseStr.Length - 1)
        End If
        Return UseStr.Trim
    End Function

    ''' <summary>
    ''' The numbers in the text, in order; anything other than digits and one decimal point
    ''' separates them.
    ''' </summary>
    Private Function NumberParts(ByVal BodStr As String) As List(Of String)
        Dim RetLst As New List(Of String)
        Dim StrBld As New StringBuilder
        For Each CurChr As Char In BodStr
            If Char.IsDigit(CurChr) OrElse (CurChr = "."c AndAlso Not StrBld.ToString.Contains(".")) Then
                StrBld.Append(CurChr)
            ElseIf StrBld.Length > 0 Then
                RetLst.Add(StrBld.ToString)
                StrBld.Clear()
            End If
        Next
        If StrBld.Length > 0 Then RetLst.Add(StrBld.ToString)
        RetLst.RemoveAll(Function(PrtStr) PrtStr = ".")
        Return RetLst
    End Function

    Private Function Num(ByVal NumStr As String) As Double
        Dim RetVal As Double
        If Double.TryParse(NumStr, NumberStyles.Float, CultureInfo.InvariantCulture, RetVal) Then Return RetVal
        Return 0.0
    End Function

#End Region

End Module
