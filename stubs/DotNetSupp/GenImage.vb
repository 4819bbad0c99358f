' Replacement for the DotNetSupp support library (GenImage), written from its callers in src/.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Image files: formats by extension, loading without locking the file, EXIF GPS data, TIFF tag
''' values and rational approximations. A class rather than a module, so its ToDouble does not
''' clash with GenStrings.ToDouble, which callers use without a qualifier.
''' </summary>
Public NotInheritable Class GenImage

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The position and view recorded in a photo's EXIF GPS tags: longitude and latitude in
    ''' decimal degrees (west and south negative), altitude (negative below sea level), the view
    ''' direction in degrees, the distance to the subject, and the EXIF orientation (1 upright,
    ''' 3, 6 and 8 rotated). Zero where a tag is missing; CamOri is 1 then.
    ''' </summary>
    Public Class ImageInfo
        Public Property LngVal As Double
        Public Property LatVal As Double
        Public Property AltVal As Double
        Public Property VueDir As Double
        Public Property VueDis As Double
        Public Property CamOri As Integer = 1
    End Class

    ''' <summary>
    ''' A save-dialog filter for the image formats FormatByExt knows.
    ''' </summary>
    Public Shared ReadOnly Property ImageFilters As String
        Get
            Return "Portable Network Graphics (*.png)|*.png|JPEG Image (*.jpg)|*.jpg|Windows Bitmap (*.bmp)|*.bmp|" &
                   "Graphics Interchange Format (*.gif)|*.gif|Tagged Image File (*.tif)|*.tif"
        End Get
    End Property

    ''' <summary>
    ''' The image format for a file name or extension, with or without the dot and in any case
    ''' ("photo.JPG", ".jpeg", "tif", "iff"); PNG for anything unknown.
    ''' </summary>
    Public Shared Function FormatByExt(ByVal ExtStr As String) As ImageFormat
        Dim UseExt As String = If(ExtStr, "").Trim.ToLowerInvariant
        If UseExt.EndsWith("jpg") OrElse UseExt.EndsWith("peg") OrElse UseExt.EndsWith("jpe") Then Return ImageFormat.Jpeg
        If UseExt.EndsWith("bmp") OrElse UseExt.EndsWith("dib") Then Return ImageFormat.Bmp
        If UseExt.EndsWith("gif") Then Return ImageFormat.Gif
        If UseExt.EndsWith("tif") OrElse UseExt.EndsWith("iff") Then Return ImageFormat.Tiff
        If UseExt.EndsWith("emf") Then Return ImageFormat.Emf
        If UseExt.EndsWith("wmf") Then Return ImageFormat.Wmf
        If UseExt.EndsWith("ico") Then Return ImageFormat.Icon
        Return ImageFormat.Png
    End Function

    ''' <summary>
    ''' Loads an image from a copy of the file's bytes, so the file is not held open and can be
    ''' replaced while the bitmap is in use. EXIF properties are kept.
    ''' </summary>
    Public Shared Function LoadByStream(ByVal ImgFil As String) As Bitmap
        Dim MemStr As New MemoryStream(File.ReadAllBytes(ImgFil))
        Return New Bitmap(MemStr)
    End Function

    ''' <summary>
    ''' Saves the bitmap in the format its file name's extension names.
    ''' </summary>
    Public Shared Sub SaveAs(ByVal WrkBmp As Bitmap, ByVal ImgFil As String)
        ' Through a file stream, so the file name is taken as the runtime takes file names.
        Using ImgStr As New FileStream(ImgFil, FileMode.Create, FileAccess.Write)
            WrkBmp.Save(ImgStr, FormatByExt(Path.GetExtension(ImgFil)))
        End Using
    End Sub

    ''' <summary>
    ''' The bitmap as PNG, Base64-encoded (for data: URLs).
    ''' </summary>
    Public Shared Function ToBase64(ByVal WrkBmp As Bitmap) As String
        Using MemStr As New MemoryStream
            WrkBmp.Save(MemStr, ImageFormat.Png)
            Return Convert.ToBase64String(MemStr.ToArray)
        End Using
    End Function

    ''' <summary>
    ''' Reads the EXIF GPS position, direction, distance and orientation of an image file. A file
    ''' that is missing or not an image gives an ImageInfo of zeros.
    ''' </summary>
    Public Shared Function GetGeoInfo(ByVal ImgFil As String) As ImageInfo
        Dim RetInf As New ImageInfo
        If String.IsNullOrEmpty(ImgFil) OrElse Not File.Exists(ImgFil) Then Return RetInf
        Try
            ' Read from the file itself: Mono's GDI+ reads no EXIF items of an image read from a stream.
            Using ImgObj As Image = Image.FromFile(ImgFil)
                Dim PrpDic As New Dictionary(Of Integer, PropertyItem)
                For Each PrpItm As PropertyItem In ImgObj.PropertyItems
                    PrpDic(PrpItm.Id) = PrpItm
                Next
                If PrpDic.ContainsKey(&H2) Then
                    RetInf.LatVal = DmsValue(PrpDic(&H2))
                    If PrpDic.ContainsKey(&H1) AndAlso RefLetter(PrpDic(&H1)) = "S" Then RetInf.LatVal = -RetInf.LatVal
                End If
                If PrpDic.ContainsKey(&H4) Then
                    RetInf.LngVal = DmsValue(PrpDic(&H4))
                    If PrpDic.ContainsKey(&H3) AndAlso RefLetter(PrpDic(&H3)) = "W" Then RetInf.LngVal = -RetInf.LngVal
                End If
                If PrpDic.ContainsKey(&H6) Then
                    RetInf.AltVal = ToDouble(PrpDic(&H6), 0)
                    If PrpDic.ContainsKey(&H5) AndAlso PrpDic(&H5).Value.Length > 0 AndAlso PrpDic(&H5).Value(0) = 1 Then RetInf.AltVal = -RetInf.AltVal
                End If
                If PrpDic.ContainsKey(&H11) Then RetInf.VueDir = ToDouble(PrpDic(&H11), 0)
                If PrpDic.ContainsKey(&H1A) Then RetInf.VueDis = ToDouble(PrpDic(&H1A), 0)
                If PrpDic.ContainsKey(&H112) AndAlso PrpDic(&H112).Value.Length >= 2 Then RetInf.CamOri = BitConverter.ToUInt16(PrpDic(&H112).Value, 0)
            End Using
        Catch WrkExp As ArgumentException
            ' Not an image: no data.
        End Try
        Return RetInf
    End Function

    ''' <summary>
    ''' The number at a byte offset of a property's value, read by the property's type: RATIONAL
    ''' and SRATIONAL as numerator over denominator, DOUBLE, FLOAT, LONG, SLONG, SHORT or BYTE.
    ''' </summary>
    Public Shared Function ToDouble(ByVal PrpItm As PropertyItem, ByVal BytOfs As Integer) As Double
        Dim ValByt As Byte() = PrpItm.Value
        If ValByt Is Nothing Then Return 0.0
        Select Case PrpItm.Type
            Case 5
                If BytOfs + 8 > ValByt.Length Then Return 0.0
                Dim DenVal As UInteger = BitConverter.ToUInt32(ValByt, BytOfs + 4)
                Return If(DenVal = 0, 0.0, BitConverter.ToUInt32(ValByt, BytOfs) / CDbl(DenVal))
            Case 10
                If BytOfs + 8 > ValByt.Length Then Return 0.0
                Dim DenVal As Integer = BitConverter.ToInt32(ValByt, BytOfs + 4)
                Return If(DenVal = 0, 0.0, BitConverter.ToInt32(ValByt, BytOfs) / CDbl(DenVal))
            Case 12
                If BytOfs + 8 > ValByt.Length Then Return 0.0
                Return BitConverter.ToDouble(ValByt, BytOfs)
            Case 11
                If BytOfs + 4 > ValByt.Length Then Return 0.0
                Return BitConverter.ToSingle(ValByt, BytOfs)
            Case 4
                If BytOfs + 4 > ValByt.Length Then Return 0.0
                Return BitConverter.ToUInt32(ValByt, BytOfs)
            Case 9
                If BytOfs + 4 > ValByt.Length Then Return 0.0
                Return BitConverter.ToInt32(ValByt, BytOfs)
            Case 3
                If BytOfs + 2 > ValByt.Length Then Return 0.0
                Return BitConverter.ToUInt16(ValByt, BytOfs)
            Case Else
                If BytOfs >= ValByt.Length Then Return 0.0
                Return ValByt(BytOfs)
        End Select
    End Function

    ''' <summary>
    ''' All the numbers in a property's value (for example a GeoTIFF tie point's six doubles).
    ''' </summary>
    Public Shared Function ToDoubleList(ByVal PrpItm As PropertyItem) As List(Of Double)
        Dim RetLst As New List(Of Double)
        If PrpItm.Value Is Nothing Then Return RetLst
        Dim ItmLen As Integer
        Select Case PrpItm.Type
            Case 5, 10, 12 : ItmLen = 8
            Case 4, 9, 11 : ItmLen = 4
            Case 3 : ItmLen = 2
            Case Else : ItmLen = 1
        End Select
        For BytOfs As Integer = 0 To PrpItm.Value.Length - ItmLen Step ItmLen
            RetLst.Add(ToDouble(PrpItm, BytOfs))
        Next
        Return RetLst
    End Function

    ''' <summary>
    ''' The fraction closest to the value with a denominator up to MaxDen (continued fractions),
    ''' returned through NumVal and DenVal: 0.75 gives 3/4. MaxDen defaults to 10000; NaN gives
    ''' 0/0.
    ''' </summary>
    Public Shared Sub RationalEstimate(ByVal ChkVal As Double, ByRef NumVal As Integer, ByRef DenVal As Integer, Optional ByVal MaxDen As Integer = 10000)
        NumVal = 0 : DenVal = 0
        If Double.IsNaN(ChkVal) OrElse Double.IsInfinity(ChkVal) Then Exit Sub
        Dim NegVal As Boolean = ChkVal < 0
        Dim RemVal As Double = Math.Abs(ChkVal)
        Dim PrvNum As Long = 0, PrvDen As Long = 1, CurNum As Long = 1, CurDen As Long = 0
        For IteIdx As Integer = 1 To 64
            Dim IntPrt As Long = CLng(Math.Floor(RemVal))
            Dim NewNum As Long = IntPrt * CurNum + PrvNum
            Dim NewDen As Long = IntPrt * CurDen + PrvDen
            If NewDen > Math.Max(1, MaxDen) OrElse NewNum > Integer.MaxValue Then Exit For
            PrvNum = CurNum : PrvDen = CurDen : CurNum = NewNum : CurDen = NewDen
            Dim FrcPrt As Double = RemVal - IntPrt
            If FrcPrt < 0.000000000001 OrElse Math.Abs(ChkVal) - CurNum / CDbl(CurDen) = 0 Then Exit For
            RemVal = 1.0 / FrcPrt
        Next
        If CurDen = 0 Then Exit Sub
        NumVal = CInt(If(NegVal, -CurNum, CurNum))
        DenVal = CInt(CurDen)
    End Sub

    Private Shared Function DmsValue(ByVal PrpItm As PropertyItem) As Double
        Dim PrtLst As List(Of Double) = ToDoubleList(PrpItm)
        Dim RetVal As Double = 0.0
        If PrtLst.Count > 0 Then RetVal += PrtLst(0)
        If PrtLst.Count > 1 Then RetVal += PrtLst(1) / 60.0
        If PrtLst.Count > 2 Then RetVal += PrtLst(2) / 3600.0
        Return RetVal
    End Function

    Private Shared Function RefLetter(ByVal PrpItm As PropertyItem) As String
        If PrpItm.Value Is Nothing OrElse PrpItm.Value.Length = 0 Then Return ""
        Return ChrW(PrpItm.Value(0)).ToString.ToUpperInvariant
    End Function

End Class
