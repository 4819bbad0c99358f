' Replacement for the DotNetSupp support library (GenSingle), written from its callers in src/.

''' <summary>
''' Single helpers. A class rather than a module, so its ToDouble does not clash with
''' GenStrings.ToDouble, which callers use without a qualifier.
''' </summary>
Public NotInheritable Class GenSingle

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The Single as a Double through its shortest text, so 0.1F gives 0.1 rather than
    ''' 0.100000001490116.
    ''' </summary>
    Public Shared Function ToDouble(ByVal ChkVal As Single) As Double
        If Single.IsNaN(ChkVal) OrElse Single.IsInfinity(ChkVal) Then Return CDbl(ChkVal)
        Return Double.Parse(ChkVal.ToString("R", Globalization.CultureInfo.InvariantCulture), Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
