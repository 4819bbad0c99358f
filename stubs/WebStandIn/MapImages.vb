' Stand-in for the web services the add-in calls (not the real services): map images the server
' renders from its data, as TMS tiles (/tms/{z}/{y}/{x}.png or .jpg, Web Mercator, rows from the
' north) and as a WMS 1.1.1/1.3.0 server (/wms: GetCapabilities, GetMap in EPSG:4326 or CRS:84).
' The layers: elevation (a colour ramp of the grid), ways (the OSM file's ways), places (the place
' table's names).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' Renders map images from the server's data. Tile and Wms read the request and build a Frame that
''' converts between pixels and longitude/latitude, for a Web Mercator tile square or for the WMS
''' box. Render then paints the elevation pixel by pixel and draws ways and place labels over it,
''' and ImageReply encodes the bitmap. Layers lists only the layers whose data is present, and its
''' list feeds both the capabilities document and the GetMap layer check.
''' </summary>
Public Module MapImages

    Public Function TileLon(TilCol As Double, ZomLev As Integer) As Double
        Return TilCol / (1 << ZomLev) * 360 - 180
    End Function

    Public Function TileLat(TilRow As Double, ZomLev As Integer) As Double
        Return Math.Atan(Math.Sinh(Math.PI * (1 - 2 * TilRow / (1 << ZomLev)))) * 180 / Math.PI
    End Function

    Private Function TileRow(PntLat As Double, ZomLev As Integer) As Double
        Dim LatRad As Double = PntLat * Math.PI / 180
        Return (1 - Math.Log(Math.Tan(LatRad) + 1 / Math.Cos(LatRad)) / Math.PI) / 2 * (1 << ZomLev)
    End Function

    ''' <summary>Pixel position to longitude/latitude and back, for one image.</summary>
    Private Class Frame
        Public PixLon As Func(Of Double, Double)
        Public PixLat As Func(Of Double, Double)
        Public LonPix As Func(Of Double, Double)
        Public LatPix As Func(Of Double, Double)
    End Class

    ''' <summary>A TMS tile "{z}/{y}/{x}.png" (or .jpg) with every layer the server has data for.</summary>
    Public Function Tile(SrvObj As Server, TilPth As String) As Server.Reply
        Dim TilPrt() As String = TilPth.TrimStart("/"c).Split("/"c)
        Dim ZomLev As Integer, TilRow As Integer, TilCol As Integer
        Dim FilExt As String = If(TilPrt.Length = 3, Path.GetExtension(TilPrt(2)).ToLowerInvariant, "")
        If TilPrt.Length <> 3 OrElse Not Integer.TryParse(TilPrt(0), ZomLev) OrElse Not Integer.TryParse(TilPrt(1), TilRow) OrElse
           Not Integer.TryParse(Path.GetFileNameWithoutExtension(TilPrt(2)), TilCol) OrElse ZomLev < 0 OrElse ZomLev > 22 OrElse
           TilRow < 0 OrElse TilCol < 0 OrElse TilRow >= (1 << ZomLev) OrElse TilCol >= (1 << ZomLev) OrElse
           (FilExt <> ".png" AndAlso FilExt <> ".jpg" AndAlso FilExt <> ".jpeg") Then
            Return Server.Reply.Text("Not found: tiles are /tms/{z}/{y}/{x}.png or .jpg", 404)
        End If
        Dim TilFrm As New Frame With {
            .PixLon = Function(PixX) TileLon(TilCol + PixX / 256, ZomLev),
            .PixLat = Function(PixY) TileLat(TilRow + PixY / 256, ZomLev),
            .LonPix = Function(PntLon) ((PntLon + 180) / 360 * (1 << ZomLev) - TilCol) * 256,
            .LatPix = Function(PntLat) (TileRow(PntLat, ZomLev) - TilRow) * 256}
        Using TilBmp As Bitmap = Render(SrvObj, 256, 256, TilFrm, {"elevation", "ways", "places"})
            Using TilGrf As Graphics = Graphics.FromImage(TilBmp)
                ' Each tile gets a grey border and a label drawn over the map, which an ordinary
                ' tile server does not add; the label reads zoom/column/row, the reverse of the
                ' path's row-then-column order.
                TilGrf.DrawRectangle(Pens.Gray, 0, 0, 255, 255)
                Using LblFnt As New Font(FontFamily.GenericSansSerif, 8)
                    TilGrf.DrawString(ZomLev & "/" & TilCol & "/" & TilRow, LblFnt, Brushes.DimGray, 3, 3)
                End Using
            End Using
            Return ImageReply(TilBmp, If(FilExt = ".png", "image/png", "image/jpeg"))
        End Using
    End Function

    ''' <summary>WMS: REQUEST=GetCapabilities or GetMap (parameter names in any case).</summary>
    Public Function Wms(SrvObj As Server, QryPrm As Dictionary(Of String, String)) As Server.Reply
        Dim ReqNam As String = Prm(QryPrm, "request").ToLowerInvariant
        ' Any VERSION other than 1.1.1 is answered as 1.3.0, including none or 1.1.0; WMS version
        ' negotiation would answer a request below 1.1.1 with 1.1.1.
        Dim VerTxt As String = If(Prm(QryPrm, "version") = "1.1.1", "1.1.1", "1.3.0")
        If Prm(QryPrm, "service").Length > 0 AndAlso Prm(QryPrm, "service").ToUpperInvariant <> "WMS" Then Return WmsError(VerTxt, "InvalidParameterValue", "SERVICE must be WMS")
        Select Case ReqNam
            Case "getcapabilities" : Return Capabilities(SrvObj, VerTxt)
            Case "getmap" : Return GetMap(SrvObj, QryPrm, VerTxt)
            Case Else : Return WmsError(VerTxt, "OperationNotSupported", "REQUEST must be GetCapabilities or GetMap")
        End Select
    End Function

    ''' <summary>The layers the server has data for, each with its box (west, south, east, north).</summary>
    Private Function Layers(SrvObj As Server) As List(Of Tuple(Of String, String, Double()))
        Dim LayLst As New List(Of Tuple(Of String, String, Double()))
        If SrvObj.Grid IsNot Nothing Then
            LayLst.Add(Tuple.Create("elevation", "Elevation (local grid)", {SrvObj.Grid.LonMin, SrvObj.Grid.LatMin, SrvObj.Grid.LonMax, SrvObj.Grid.LatMax}))
        End If
        Dim WayPts = SrvObj.Osm.WayPoints.SelectMany(Function(W) W).ToList
        If WayPts.Count > 0 Then
            LayLst.Add(Tuple.Create("ways", "Ways (local OSM file)", {WayPts.Min(Function(P) P(0)), WayPts.Min(Function(P) P(1)), WayPts.Max(Function(P) P(0)), WayPts.Max(Function(P) P(1))}))
        End If
        Dim PlcLbl = SrvObj.Places.Labels
        If PlcLbl.Count > 0 Then
            LayLst.Add(Tuple.Create("places", "Places (local table)", {PlcLbl.Min(Function(P) P.Item2), PlcLbl.Min(Function(P) P.Item3), PlcLbl.Max(Function(P) P.Item2), PlcLbl.Max(Function(P) P.Item3)}))
        End If
        Return LayLst
    End Function

    Private Function Capabilities(SrvObj As Server, VerTxt As String) As Server.Reply
        Dim NewVer As Boolean = VerTxt = "1.3.0"
        Dim WmsNs As XNamespace = If(NewVer, "http://www.opengis.net/wms", "")
        Dim XlkNs As XNamespace = "http://www.w3.org/1999/xlink"
        Dim OnlRes = Function() New XElement(WmsNs + "DCPType", New XElement(WmsNs + "HTTP", New XElement(WmsNs + "Get",
                                     New XElement(WmsNs + "OnlineResource", New XAttribute(XNamespace.Xmlns + "xlink", XlkNs.NamespaceName),
                                                  New XAttribute(XlkNs + "type", "simple"), New XAttribute(XlkNs + "href", SrvObj.BaseUrl & "wms?")))))
        Dim BoxEle = Function(BoxVal As Double()) As XElement
                         If NewVer Then
                             Return New XElement(WmsNs + "EX_GeographicBoundingBox",
                                 New XElement(WmsNs + "westBoundLongitude", Server.Num(BoxVal(0))), New XElement(WmsNs + "eastBoundLongitude", Server.Num(BoxVal(2))),
                                 New XElement(WmsNs + "southBoundLatitude", Server.Num(BoxVal(1))), New XElement(WmsNs + "northBoundLatitude", Server.Num(BoxVal(3))))
                         End If
                         Return New XElement("LatLonBoundingBox", New XAttribute("minx", Server.Num(BoxVal(0))), New XAttribute("miny", Server.Num(BoxVal(1))),
                                             New XAttribute("maxx", Server.Num(BoxVal(2))), New XAttribute("maxy", Server.Num(BoxVal(3))))
                     End Function
        Dim CrsNam As String = If(NewVer, "CRS", "SRS")
        Dim LayLst = Layers(SrvObj)
        Dim RooLay As New XElement(WmsNs + "Layer", New XElement(WmsNs + "Title", "WebStandIn"),
                                   New XElement(WmsNs + CrsNam, "EPSG:4326"), New XElement(WmsNs + CrsNam, "CRS:84"))
        If LayLst.Count > 0 Then
            RooLay.Add(BoxEle({LayLst.Min(Function(L) L.Item3(0)), LayLst.Min(Function(L) L.Item3(1)), LayLst.Max(Function(L) L.Item3(2)), LayLst.Max(Function(L) L.Item3(3))}))
        End If
        For Each LayInf In LayLst
            RooLay.Add(New XElement(WmsNs + "Layer", New XAttribute("queryable", "0"),
                New XElement(WmsNs + "Name", LayInf.Item1), New XElement(WmsNs + "Title", LayInf.Item2), BoxEle(LayInf.Item3)))
        Next
        Dim RequEle As New XElement(WmsNs + "Request",
            New XElement(WmsNs + "GetCapabilities", New XElement(WmsNs + "Format", If(NewVer, "text/xml", "application/vnd.ogc.wms_xml")), OnlRes()),
            New XElement(WmsNs + "GetMap", New XElement(WmsNs + "Format", "image/png"), New XElement(WmsNs + "Format", "image/jpeg"), OnlRes()))
        Dim CapEle As New XElement(WmsNs + If(NewVer, "WMS_Capabilities", "WMT_MS_Capabilities"), New XAttribute("version", VerTxt),
            New XElement(WmsNs + "Service", New XElement(WmsNs + "Name", If(NewVer, "WMS", "OGC:WMS")), New XElement(WmsNs + "Title", "WebStandIn map images from local data")),
            New XElement(WmsNs + "Capability", RequEle,
                New XElement(WmsNs + "Exception", New XElement(WmsNs + "Format", If(NewVer, "XML", "application/vnd.ogc.se_xml"))), RooLay))
        Return Server.Reply.Xml(Server.XmlText(CapEle))
    End Function

    Private Function GetMap(SrvObj As Server, QryPrm As Dictionary(Of String, String), VerTxt As String) As Server.Reply
        ' STYLES, TRANSPARENT, BGCOLOR and EXCEPTIONS are never read, although WMS requires STYLES
        ' in GetMap and gives a transparent background for TRANSPARENT=TRUE; this server always
        ' paints an opaque background.
        Dim LayNam As List(Of String) = Prm(QryPrm, "layers").Split(","c).Select(Function(L) L.Trim.ToLowerInvariant).Where(Function(L) L.Length > 0).ToList
        Dim KnoLay As List(Of String) = Layers(SrvObj).Select(Function(L) L.Item1).ToList
        For Each UseLay As String In LayNam
            If Not KnoLay.Contains(UseLay) Then Return WmsError(VerTxt, "LayerNotDefined", "No layer " & UseLay)
        Next
        If LayNam.Count = 0 Then Return WmsError(VerTxt, "LayerNotDefined", "LAYERS is empty")
        Dim CrsTxt As String = Prm(QryPrm, If(VerTxt = "1.3.0", "crs", "srs")).ToUpperInvariant
        If CrsTxt <> "EPSG:4326" AndAlso CrsTxt <> "CRS:84" Then Return WmsError(VerTxt, If(VerTxt = "1.3.0", "InvalidCRS", "InvalidSRS"), "Only EPSG:4326 and CRS:84")
        Dim BoxVal As New List(Of Double)
        For Each ValStr As String In Prm(QryPrm, "bbox").Split(","c)
            Dim BoxNum As Double
            If Server.TryNum(ValStr.Trim, BoxNum) Then BoxVal.Add(BoxNum)
        Next
        If BoxVal.Count <> 4 Then Return WmsError(VerTxt, "InvalidParameterValue", "BBOX needs four numbers")
        ' WMS 1.3.0 orders EPSG:4326 as latitude, longitude.
        If VerTxt = "1.3.0" AndAlso CrsTxt = "EPSG:4326" Then BoxVal = New List(Of Double) From {BoxVal(1), BoxVal(0), BoxVal(3), BoxVal(2)}
        Dim LonMin = BoxVal(0), LatMin = BoxVal(1), LonMax = BoxVal(2), LatMax = BoxVal(3)
        Dim ImgWid As Integer, ImgHgt As Integer
        If Not Integer.TryParse(Prm(QryPrm, "width"), ImgWid) OrElse Not Integer.TryParse(Prm(QryPrm, "height"), ImgHgt) OrElse
           ImgWid < 1 OrElse ImgHgt < 1 OrElse ImgWid > 4096 OrElse ImgHgt > 4096 Then
            Return WmsError(VerTxt, "InvalidParameterValue", "WIDTH and HEIGHT must be 1 to 4096")
        End If
        If LonMax <= LonMin OrElse LatMax <= LatMin Then Return WmsError(VerTxt, "InvalidParameterValue", "BBOX minima must be below the maxima")
        Dim FmtTxt As String = Prm(QryPrm, "format").ToLowerInvariant
        If FmtTxt <> "image/png" AndAlso FmtTxt <> "image/jpeg" Then Return WmsError(VerTxt, "InvalidFormat", "FORMAT must be image/png or image/jpeg")
        Dim MapFrm As New Frame With {
            .PixLon = Function(PixX) LonMin + PixX / ImgWid * (LonMax - LonMin),
            .PixLat = Function(PixY) LatMax - PixY / ImgHgt * (LatMax - LatMin),
            .LonPix = Function(PntLon) (PntLon - LonMin) / (LonMax - LonMin) * ImgWid,
            .LatPix = Function(PntLat) (LatMax - PntLat) / (LatMax - LatMin) * ImgHgt}
        Using MapBmp As Bitmap = Render(SrvObj, ImgWid, ImgHgt, MapFrm, LayNam)
            Return ImageReply(MapBmp, FmtTxt)
        End Using
    End Function

    ''' <summary>
    ''' Draws the layers: the elevation ramp (green low, brown, white high; a light checker where the
    ''' grid has no value), the ways as lines, the places as dots with their names.
    ''' </summary>
    Private Function Render(SrvObj As Server, ImgWid As Integer, ImgHgt As Integer, ImgFrm As Frame, LayNam As IEnumerable(Of String)) As Bitmap
        Dim ImgBmp As New Bitmap(ImgWid, ImgHgt, PixelFormat.Format32bppArgb)
        Dim ElvRng As Double() = If(SrvObj.Grid Is Nothing, {0.0, 0.0}, SrvObj.Grid.Range)
        For PixY As Integer = 0 To ImgHgt - 1
            Dim PixLat As Double = ImgFrm.PixLat(PixY + 0.5)
            For PixX As Integer = 0 To ImgWid - 1
                Dim PixElv As Double = Double.NaN
                If SrvObj.Grid IsNot Nothing AndAlso LayNam.Contains("elevation") Then PixElv = SrvObj.Grid.ElevAt(ImgFrm.PixLon(PixX + 0.5), PixLat)
                If Double.IsNaN(PixElv) Then
                    ImgBmp.SetPixel(PixX, PixY, If(((PixX \ 16) + (PixY \ 16)) Mod 2 = 0, Color.FromArgb(255, 240, 240, 240), Color.White))
                Else
                    ImgBmp.SetPixel(PixX, PixY, RampColor(If(ElvRng(1) > ElvRng(0), (PixElv - ElvRng(0)) / (ElvRng(1) - ElvRng(0)), 0.5)))
                End If
            Next
        Next
        Using ImgGrf As Graphics = Graphics.FromImage(ImgBmp)
            ImgGrf.SmoothingMode = SmoothingMode.AntiAlias
            ' The layers are drawn in this fixed order whatever order LAYERS names them in,
            ' whereas WMS draws the named layers in the order given, the first at the bottom.
            If LayNam.Contains("ways") Then
                Using WayPen As New Pen(Color.FromArgb(255, 60, 60, 60), 2)
                    For Each WayPts In SrvObj.Osm.WayPoints
                        ImgGrf.DrawLines(WayPen, WayPts.Select(Function(P) New PointF(CSng(ImgFrm.LonPix(P(0))), CSng(ImgFrm.LatPix(P(1))))).ToArray)
                    Next
                End Using
            End If
            If LayNam.Contains("places") Then
                Using LblFnt As New Font(FontFamily.GenericSansSerif, 8)
                    For Each PlcLbl In SrvObj.Places.Labels
                        Dim PixX As Single = CSng(ImgFrm.LonPix(PlcLbl.Item2)), PixY As Single = CSng(ImgFrm.LatPix(PlcLbl.Item3))
                        If PixX < -100 OrElse PixY < -100 OrElse PixX > ImgWid + 100 OrElse PixY > ImgHgt + 100 Then Continue For
                        ImgGrf.FillEllipse(Brushes.Red, PixX - 3, PixY - 3, 6, 6)
                        ImgGrf.DrawString(PlcLbl.Item1, LblFnt, Brushes.Black, PixX + 4, PixY - 6)
                    Next
                End Using
            End If
        End Using
        Return ImgBmp
    End Function

    ''' <summary>0 green, 0.5 brown, 1 near white.</summary>
    Private Function RampColor(RmpVal As Double) As Color
        RmpVal = Math.Min(Math.Max(RmpVal, 0), 1)
        Dim LowClr() As Integer = {70, 130, 70}, MidClr() As Integer = {170, 140, 90}, TopClr() As Integer = {245, 245, 240}
        Dim FrmClr = If(RmpVal < 0.5, LowClr, MidClr), ToClr = If(RmpVal < 0.5, MidClr, TopClr)
        Dim SubVal As Double = If(RmpVal < 0.5, RmpVal * 2, RmpVal * 2 - 1)
        Return Color.FromArgb(255, CInt(FrmClr(0) + (ToClr(0) - FrmClr(0)) * SubVal), CInt(FrmClr(1) + (ToClr(1) - FrmClr(1)) * SubVal), CInt(FrmClr(2) + (ToClr(2) - FrmClr(2)) * SubVal))
    End Function

    Private Function ImageReply(ImgBmp As Bitmap, MimTyp As String) As Server.Reply
        Using ImgStr As New MemoryStream
            ImgBmp.Save(ImgStr, If(MimTyp = "image/png", ImageFormat.Png, ImageFormat.Jpeg))
            Return New Server.Reply(200, MimTyp, ImgStr.ToArray)
        End Using
    End Function

    ''' <summary>A WMS service exception report, as WMS servers send it (status 200).</summary>
    Private Function WmsError(VerTxt As String, ErrCod As String, ErrTxt As String) As Server.Reply
        Dim OgcNs As XNamespace = If(VerTxt = "1.3.0", "http://www.opengis.net/ogc", "")
        Dim RepEle As New XElement(OgcNs + "ServiceExceptionReport", New XAttribute("version", VerTxt),
                                   New XElement(OgcNs + "ServiceException", New XAttribute("code", ErrCod), ErrTxt))
        Dim RepObj As Server.Reply = Server.Reply.Xml(Server.XmlText(RepEle))
        RepObj.ContentType = If(VerTxt = "1.3.0", "text/xml", "application/vnd.ogc.se_xml")
        Return RepObj
    End Function

    Private Function Prm(QryPrm As Dictionary(Of String, String), PrmKey As String) As String
        Dim PrmVal As String = Nothing
        Return If(QryPrm.TryGetValue(PrmKey, PrmVal), PrmVal, "")
    End Function

End Module
