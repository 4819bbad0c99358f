' Replacement for the DotNetSupp support library (GenFormat), written from its callers in src/.
Imports System.Globalization

''' <summary>
''' Display text for angles, bearings, latitudes, longitudes and stations, and number format
''' strings. Angles are in decimal degrees; bearings take an azimuth (degrees clockwise from
''' north).
''' </summary>
Public Module GenFormat

    ''' <summary>
    ''' A format string for the number of decimals: FormatStr(3) gives "0.000", and with commas
    ''' "#,##0.000".
    ''' </summary>
    Public Function FormatStr(ByVal NumDec As Integer, Optional ByVal UseCom As Boolean = False) As String
        Dim UseDec As Integer = Math.Max(0, Math.Min(99, NumDec))
        Return If(UseCom, "#,##0", "0") & If(UseDec > 0, "." & New String("0"c, UseDec), "")
    End Function

    ''' <summary>
    ''' The value with the given number of significant digits, invariant culture ("1234.5").
    ''' </summary>
    Public Function FormatSig(ByVal ChkVal As Double, ByVal SigDig As Integer) As String
        Dim UseDig As Integer = Math.Max(1, Math.Min(17, SigDig))
        Return ChkVal.ToString("G" & UseDig.ToString(CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' An angle as degrees, minutes and seconds, seconds with NumDec decimals: FmtDmsAng(45.5, 0)
    ''' gives 45°30'00". A negative angle keeps its minus sign.
    ''' </summary>
    Public Function FmtDmsAng(ByVal DegVal As Double, Optional ByVal NumDec As Integer = 0) As String
        Return GenConvert.DmsText(DegVal, NumDec, False)
    End Function

    ''' <summary>
    ''' An azimuth as a quadrant bearing, seconds with NumDec decimals and degrees in two digits.
    ''' BrgSty 0 gives N 45°30'15" E (spaced, so callers can swap the spaces), 1 gives N45.3015E
    ''' (QDD.MMSS), 2 gives N45-30-15E. GenConvert.Brg2Az reads all three back.
    ''' </summary>
    Public Function FmtBearing(ByVal AziDeg As Double, Optional ByVal NumDec As Integer = 0, Optional ByVal BrgSty As Integer = 0) As String
        Dim UseDec As Integer = Math.Max(0, Math.Min(10, NumDec))
        ' The azimuth is rounded at the seconds first, so 359°59'59.7" shows as N 00°00'00" E.
        Dim RndAzi As Double = GenMath.AzimuthNormal(Math.Round(GenMath.AzimuthNormal(AziDeg) * 3600.0, UseDec, MidpointRounding.AwayFromZero) / 3600.0)
        Dim NorSou As String, EasWes As String, AngVal As Double
        If RndAzi <= 90.0 Then
            NorSou = "N" : EasWes = "E" : AngVal = RndAzi
        ElseIf RndAzi <= 180.0 Then
            NorSou = "S" : EasWes = "E" : AngVal = 180.0 - RndAzi
        ElseIf RndAzi < 270.0 Then
            NorSou = "S" : EasWes = "W" : AngVal = RndAzi - 180.0
        Else
            NorSou = "N" : EasWes = "W" : AngVal = 360.0 - RndAzi
        End If
        Dim DegInt As Long, MinInt As Integer, SecVal As Double
        GenConvert.SplitDms(AngVal, UseDec, DegInt, MinInt, SecVal)
        Dim DegStr As String = DegInt.ToString("00", CultureInfo.InvariantCulture)
        Dim MinStr As String = MinInt.ToString("00", CultureInfo.InvariantCulture)
        Dim SecStr As String = SecVal.ToString("00" & If(UseDec > 0, "." & New String("0"c, UseDec), ""), CultureInfo.InvariantCulture)
        Select Case BrgSty
            Case 1
                Return NorSou & DegStr & "." & MinStr & SecStr.Replace(".", "") & EasWes
            Case 2
                Return NorSou & DegStr & "-" & MinStr & "-" & SecStr & EasWes
            Case Else
                Return NorSou & " " & DegStr & "°" & MinStr & "'" & SecStr & """" & " " & EasWes
        End Select
    End Function

    ''' <summary>
    ''' A latitude as degrees, minutes and seconds with N or S: 45°30'00.00" N.
    ''' </summary>
    Public Function FmtLatitude(ByVal LatVal As Double, Optional ByVal NumDec As Integer = 0) As String
        Return GenConvert.DmsText(Math.Abs(LatVal), NumDec, False) & If(LatVal < 0, " S", " N")
    End Function

    ''' <summary>
    ''' A longitude as degrees, minutes and seconds with E or W: 122°30'00.00" W.
    ''' </summary>
    Public Function FmtLongitude(ByVal LonVal As Double, Optional ByVal NumDec As Integer = 0) As String
        Return GenConvert.DmsText(Math.Abs(LonVal), NumDec, False) & If(LonVal < 0, " W", " E")
    End Function

    ''' <summary>
    ''' A station as hundreds plus the rest: FmtStation(1234.5, 2) gives 12+34.50, and -50 gives
    ''' -0+50.00.
    ''' </summary>
    Public Function FmtStation(ByVal StaVal As Double, Optional ByVal NumDec As Integer = 2) As String
        Dim UseDec As Integer = Math.Max(0, Math.Min(10, NumDec))
        Dim AbsVal As Double = Math.Round(Math.Abs(StaVal), UseDec, MidpointRounding.AwayFromZero)
        Dim HunVal As Long = CLng(Math.Floor(AbsVal / 100.0))
        Dim RemVal As Double = Math.Round(AbsVal - HunVal * 100.0, UseDec, MidpointRounding.AwayFromZero)
        If RemVal >= 100.0 Then RemVal -= 100.0 : HunVal += 1
        Dim RemFmt As String = "00" & If(UseDec > 0, "." & New String("0"c, UseDec), "")
        Return If(StaVal < 0 AndAlso AbsVal > 0, "-", "") & HunVal.ToString(CultureInfo.InvariantCulture) & "+" & RemVal.ToString(RemFmt, CultureInfo.InvariantCulture)
    End Function

End Module
