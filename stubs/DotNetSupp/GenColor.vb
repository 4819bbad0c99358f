' Replacement for the DotNetSupp support library (GenColor), written from its callers in src/.
Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices

''' <summary>
''' Colour scaling, comparison and colour text for HTML, KML and scripts.
''' </summary>
Public Module GenColor

    ''' <summary>
    ''' Two colours, typically an outline and a fill.
    ''' </summary>
    Public Class ColorPair
        Public Property Item1 As Color
        Public Property Item2 As Color
        Public Sub New()
        End Sub
        Public Sub New(ByVal ClrOne As Color, ByVal ClrTwo As Color)
            Item1 = ClrOne
            Item2 = ClrTwo
        End Sub
    End Class

    ''' <summary>
    ''' The colour with red, green and blue multiplied by the factor (1 keeps it, 0.5 darkens,
    ''' 1.5 brightens), held to 0..255. Alpha is kept.
    ''' </summary>
    <Extension()>
    Public Function Adjust(ByVal WrkClr As Color, ByVal AdjFac As Single) As Color
        Return Color.FromArgb(WrkClr.A, Scale(WrkClr.R, AdjFac), Scale(WrkClr.G, AdjFac), Scale(WrkClr.B, AdjFac))
    End Function

    ''' <summary>
    ''' HTML colour text "#RRGGBB".
    ''' </summary>
    Public Function ToHtmlRGB(ByVal WrkClr As Color) As String
        Return "#" & WrkClr.R.ToString("X2") & WrkClr.G.ToString("X2") & WrkClr.B.ToString("X2")
    End Function

    ''' <summary>
    ''' KML colour text "aabbggrr" (alpha, blue, green, red, lower-case hex).
    ''' </summary>
    <Extension()>
    Public Function ToEarthABGR(ByVal WrkClr As Color) As String
        Return (WrkClr.A.ToString("X2") & WrkClr.B.ToString("X2") & WrkClr.G.ToString("X2") & WrkClr.R.ToString("X2")).ToLowerInvariant
    End Function

    ''' <summary>
    ''' Script colour text "rgb(r,g,b)".
    ''' </summary>
    Public Function ToJavaRGB(ByVal WrkClr As Color) As String
        Return String.Format(CultureInfo.InvariantCulture, "rgb({0},{1},{2})", WrkClr.R, WrkClr.G, WrkClr.B)
    End Function

    ''' <summary>
    ''' A colour in the VB RGB() packing (red in the low byte, 0x00BBGGRR) from a CAD entity colour
    ''' value, which packs red in the high byte (0x00RRGGBB, as the host's EntityColor.LookUpRgb
    ''' gives it).
    ''' </summary>
    Public Function ECL2RGB(ByVal EclVal As Object) As Long
        Dim IntVal As Long = Convert.ToInt64(EclVal, CultureInfo.InvariantCulture)
        Return ((IntVal >> 16) And &HFF) Or (IntVal And &HFF00) Or ((IntVal And &HFF) << 16)
    End Function

    ''' <summary>
    ''' A colour from text: "r,g,b" (each 0..255) or a packed integer 0xRRGGBB, which may be the
    ''' last of several comma-separated numbers (a MapInfo pen "1,8,16777215"). Unreadable text
    ''' gives black.
    ''' </summary>
    Public Function STR2RGB(ByVal ClrStr As String) As Color
        If String.IsNullOrWhiteSpace(ClrStr) Then Return Color.Black
        Dim PrtLst As New List(Of Long)
        For Each PrtStr As String In ClrStr.Split(New Char() {","c, " "c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim PrtVal As Long
            If Long.TryParse(PrtStr.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, PrtVal) Then PrtLst.Add(PrtVal)
        Next
        If PrtLst.Count = 0 Then Return Color.Black
        If PrtLst.Count = 3 AndAlso PrtLst.TrueForAll(Function(PrtVal) PrtVal >= 0 AndAlso PrtVal <= 255) Then
            Return Color.FromArgb(255, CInt(PrtLst(0)), CInt(PrtLst(1)), CInt(PrtLst(2)))
        End If
        Dim PakVal As Long = PrtLst(PrtLst.Count - 1) And &HFFFFFF
        Return Color.FromArgb(255, CInt((PakVal >> 16) And &HFF), CInt((PakVal >> 8) And &HFF), CInt(PakVal And &HFF))
    End Function

    ''' <summary>
    ''' True when red, green and blue are all 0.
    ''' </summary>
    Public Function IsBlack(ByVal WrkClr As Color) As Boolean
        Return WrkClr.R = 0 AndAlso WrkClr.G = 0 AndAlso WrkClr.B = 0
    End Function

    ''' <summary>
    ''' True when red, green and blue are all 255.
    ''' </summary>
    Public Function IsWhite(ByVal WrkClr As Color) As Boolean
        Return WrkClr.R = 255 AndAlso WrkClr.G = 255 AndAlso WrkClr.B = 255
    End Function

    ''' <summary>
    ''' True when red, green and blue each differ by no more than the tolerance.
    ''' </summary>
    Public Function IsSimilar(ByVal ClrOne As Color, ByVal ClrTwo As Color, ByVal ClrTol As Byte) As Boolean
        Return Math.Abs(CInt(ClrOne.R) - CInt(ClrTwo.R)) <= ClrTol AndAlso
               Math.Abs(CInt(ClrOne.G) - CInt(ClrTwo.G)) <= ClrTol AndAlso
               Math.Abs(CInt(ClrOne.B) - CInt(ClrTwo.B)) <= ClrTol
    End Function

    Private Function Scale(ByVal ChnVal As Byte, ByVal AdjFac As Single) As Integer
        Return CInt(Math.Max(0, Math.Min(255, Math.Round(ChnVal * AdjFac))))
    End Function

End Module
