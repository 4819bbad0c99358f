' Replacement for the DotNetSupp support library (GenDateTime), written from its callers in src/.
Imports System.Globalization

''' <summary>
''' Date keys and conversions.
''' </summary>
Public Module GenDateTime

    Private LstKey As DateTime = DateTime.MinValue

    ''' <summary>
    ''' A sortable key from a date, "yyyyMMddHHmmssfff" (17 digits; the first 8 are the date).
    ''' Nothing (or a non-date) uses the current time, and successive calls never repeat a key.
    ''' </summary>
    Public Function DateTimeKey(Optional ByVal DatVal As Object = Nothing) As String
        If TypeOf DatVal Is DateTime Then Return CDate(DatVal).ToString("yyyyMMddHHmmssfff", CultureInfo.InvariantCulture)
        SyncLock GetType(GenDateTime)
            Dim NowTic As Long = DateTime.Now.Ticks
            Dim CurKey As New DateTime(NowTic - NowTic Mod TimeSpan.TicksPerMillisecond)
            If CurKey <= LstKey Then CurKey = LstKey.AddMilliseconds(1)
            LstKey = CurKey
            Return LstKey.ToString("yyyyMMddHHmmssfff", CultureInfo.InvariantCulture)
        End SyncLock
    End Function

    ''' <summary>
    ''' A Julian day number (days since noon, 1 January 4713 BC) as a date and time.
    ''' </summary>
    Public Function JulianToDateTime(ByVal JulDay As Double) As DateTime
        ' Julian day 2440587.5 is 1970-01-01 00:00 UTC.
        Dim UnxDay As Double = JulDay - 2440587.5
        If Double.IsNaN(UnxDay) OrElse UnxDay < -719162 OrElse UnxDay > 2932896 Then Return DateTime.MinValue
        Return New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Unspecified).AddDays(UnxDay)
    End Function

    ''' <summary>
    ''' A date from text: dBase "yyyyMMdd", 14-digit stamps or any date text the culture reads.
    ''' Unreadable text gives Date.MinValue.
    ''' </summary>
    Public Function DateFromString(ByVal DatStr As String) As DateTime
        Return GenStrings.ToDate(DatStr)
    End Function

End Module
