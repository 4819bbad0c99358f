' Stand-in for the web services the add-in calls (not the real services): the elevation services
' (Bing Maps Elevations List, Google Elevation XML, USGS Elevation Point Query Service XML) and the
' Terrarium elevation tiles (PNG, elevation = R*256 + G + B/256 - 32768 metres), each in its
' provider's format, with elevations from the grid the server was given.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml.Linq

Public Module ElevationServices

    ''' <summary>
    ''' Bing Maps REST Elevations, List: points=lat1,lon1,lat2,lon2,...&amp;output=xml&amp;key=K.
    ''' Elevations are whole metres, in the order of the points; 0 where the grid has none.
    ''' </summary>
    Public Function Bing(Grid As ElevationGrid, QryPrm As Dictionary(Of String, String)) As Server.Reply
        Dim BngNs As XNamespace = "http://schemas.microsoft.com/search/local/ws/rest/v1"
        If Not QryPrm.ContainsKey("output") OrElse QryPrm("output").ToLowerInvariant <> "xml" Then
            Return Server.Reply.Text("This stand-in answers Bing elevations with output=xml only.", 400)
        End If
        If Not QryPrm.ContainsKey("key") OrElse QryPrm("key").Length = 0 Then
            Return Server.Reply.Xml(Server.XmlText(BingResponse(BngNs, 401, "Unauthorized", "InvalidCredentials", Nothing)), 401)
        End If
        Dim PntLst As List(Of Double()) = LatLonPairs(If(QryPrm.ContainsKey("points"), QryPrm("points"), ""), ","c, ","c)
        If PntLst Is Nothing OrElse PntLst.Count = 0 Then
            Return Server.Reply.Xml(Server.XmlText(BingResponse(BngNs, 400, "Bad Request", "ValidCredentials", Nothing)), 400)
        End If
        Dim ElvEle As New XElement(BngNs + "Elevations")
        For Each PntPos As Double() In PntLst
            Dim PntElv As Double = ElevOrZero(Grid, PntPos(1), PntPos(0))
            ElvEle.Add(New XElement(BngNs + "int", CInt(Math.Round(PntElv, MidpointRounding.AwayFromZero))))
        Next
        Dim DatEle As New XElement(BngNs + "ElevationData", ElvEle, New XElement(BngNs + "ZoomLevel", GridZoom(Grid)))
        Return Server.Reply.Xml(Server.XmlText(BingResponse(BngNs, 200, "OK", "ValidCredentials", DatEle)))
    End Function

    Private Function BingResponse(BngNs As XNamespace, StaCod As Integer, StaDes As String, AutRes As String, DatEle As XElement) As XElement
        Dim RspEle As New XElement(BngNs + "Response",
            New XAttribute(XNamespace.Xmlns + "xsi", "http://www.w3.org/2001/XMLSchema-instance"),
            New XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"),
            New XElement(BngNs + "Copyright", "Elevations from the local grid given to the stand-in server."),
            New XElement(BngNs + "StatusCode", StaCod),
            New XElement(BngNs + "StatusDescription", StaDes),
            New XElement(BngNs + "AuthenticationResultCode", AutRes),
            New XElement(BngNs + "TraceId", Guid.NewGuid.ToString("N")))
        If DatEle IsNot Nothing Then
            RspEle.Add(New XElement(BngNs + "ResourceSets", New XElement(BngNs + "ResourceSet",
                New XElement(BngNs + "EstimatedTotal", 1), New XElement(BngNs + "Resources", DatEle))))
        End If
        Return RspEle
    End Function

    ''' <summary>
    ''' Google Elevation API, XML: locations=lat1,lng1|lat2,lng2. One result per location, in order,
    ''' with the elevation and the resolution (the grid's cell size in metres); 0 where the grid has none.
    ''' </summary>
    Public Function Google(Grid As ElevationGrid, QryPrm As Dictionary(Of String, String)) As Server.Reply
        Dim PntLst As List(Of Double()) = LatLonPairs(If(QryPrm.ContainsKey("locations"), QryPrm("locations"), ""), "|"c, ","c)
        Dim RspEle As New XElement("ElevationResponse")
        If PntLst Is Nothing OrElse PntLst.Count = 0 Then
            RspEle.Add(New XElement("status", "INVALID_REQUEST"),
                       New XElement("error_message", "Invalid request. Missing the 'locations' parameter."))
        Else
            RspEle.Add(New XElement("status", "OK"))
            Dim ResVal As Double = If(Grid Is Nothing, 0, Grid.CellMetres)
            For Each PntPos As Double() In PntLst
                RspEle.Add(New XElement("result",
                    New XElement("location", New XElement("lat", Server.Num(PntPos(0))), New XElement("lng", Server.Num(PntPos(1)))),
                    New XElement("elevation", Server.Num(Math.Round(ElevOrZero(Grid, PntPos(1), PntPos(0)), 7))),
                    New XElement("resolution", Server.Num(Math.Round(ResVal, 7)))))
            Next
        End If
        Return Server.Reply.Xml(Server.XmlText(RspEle))
    End Function

    ''' <summary>
    ''' USGS Elevation Point Query Service (pqs.php): x=lon&amp;y=lat&amp;units=Meters|Feet&amp;output=xml.
    ''' Where the grid has no elevation the service's no-data value -1000000 is returned.
    ''' </summary>
    Public Function Usgs(Grid As ElevationGrid, QryPrm As Dictionary(Of String, String)) As Server.Reply
        Dim PntLon As Double, PntLat As Double
        If Not QryPrm.ContainsKey("x") OrElse Not QryPrm.ContainsKey("y") OrElse Not Server.TryNum(QryPrm("x"), PntLon) OrElse Not Server.TryNum(QryPrm("y"), PntLat) Then
            Return Server.Reply.Text("Invalid or missing input parameters.", 400)
        End If
        If QryPrm.ContainsKey("output") AndAlso QryPrm("output").ToLowerInvariant <> "xml" Then
            Return Server.Reply.Text("This stand-in answers the point query with output=xml only.", 400)
        End If
        Dim UseFet As Boolean = QryPrm.ContainsKey("units") AndAlso QryPrm("units").ToLowerInvariant = "feet"
        Dim PntElv As Double = If(Grid Is Nothing, Double.NaN, Grid.ElevAt(PntLon, PntLat))
        If Double.IsNaN(PntElv) Then
            PntElv = -1000000
        ElseIf UseFet Then
            PntElv /= 0.3048
        End If
        Dim QryEle As New XElement("Elevation_Query", New XAttribute("x", Server.Num(PntLon)), New XAttribute("y", Server.Num(PntLat)),
            New XElement("Data_Source", "Local grid given to the stand-in server"),
            New XElement("Elevation", Server.Num(Math.Round(PntElv, 6))),
            New XElement("Units", If(UseFet, "Feet", "Meters")))
        Dim RspEle As New XElement("USGS_Elevation_Point_Query_Service", QryEle)
        Return Server.Reply.Xml(Server.XmlText(RspEle))
    End Function

    ''' <summary>
    ''' A Terrarium tile "z/x/y.png" (256 x 256, Web Mercator, rows from the north): each pixel holds
    ''' the elevation at its top-left corner as R*256 + G + B/256 - 32768 metres (0 where the grid has
    ''' none). Missing tiles are refused as the bucket refuses them.
    ''' </summary>
    Public Function Terrarium(Grid As ElevationGrid, TilPth As String) As Server.Reply
        Dim TilPrt() As String = TilPth.Split("/"c)
        Dim ZomLev As Integer, TilCol As Integer, TilRow As Integer
        If TilPrt.Length <> 3 OrElse Not TilPrt(2).EndsWith(".png") OrElse Not Integer.TryParse(TilPrt(0), ZomLev) OrElse
           Not Integer.TryParse(TilPrt(1), TilCol) OrElse Not Integer.TryParse(TilPrt(2).Substring(0, TilPrt(2).Length - 4), TilRow) OrElse
           ZomLev < 0 OrElse ZomLev > 15 OrElse TilCol < 0 OrElse TilRow < 0 OrElse TilCol >= (1 << ZomLev) OrElse TilRow >= (1 << ZomLev) Then
            Return Server.Reply.Xml("<?xml version=""1.0"" encoding=""UTF-8""?><Error><Code>AccessDenied</Code><Message>Access Denied</Message></Error>", 403)
        End If
        Using TilBmp As New Bitmap(256, 256, PixelFormat.Format32bppArgb)
            For PixRow As Integer = 0 To 255
                Dim PixLat As Double = MapImages.TileLat(TilRow + PixRow / 256, ZomLev)
                For PixCol As Integer = 0 To 255
                    Dim PixLon As Double = MapImages.TileLon(TilCol + PixCol / 256, ZomLev)
                    Dim EncVal As Double = Math.Min(Math.Max(ElevOrZero(Grid, PixLon, PixLat) + 32768, 0), 65535.996)
                    Dim RedVal As Integer = CInt(Math.Floor(EncVal / 256))
                    Dim GrnVal As Integer = CInt(Math.Floor(EncVal)) Mod 256
                    Dim BluVal As Integer = CInt(Math.Floor((EncVal - Math.Floor(EncVal)) * 256))
                    TilBmp.SetPixel(PixCol, PixRow, Color.FromArgb(255, RedVal, GrnVal, BluVal))
                Next
            Next
            Using PngStr As New MemoryStream
                TilBmp.Save(PngStr, ImageFormat.Png)
                Return New Server.Reply(200, "image/png", PngStr.ToArray)
            End Using
        End Using
    End Function

    Private Function ElevOrZero(Grid As ElevationGrid, PntLon As Double, PntLat As Double) As Double
        If Grid Is Nothing Then Return 0
        Dim PntElv As Double = Grid.ElevAt(PntLon, PntLat)
        Return If(Double.IsNaN(PntElv), 0, PntElv)
    End Function

    ''' <summary>"lat,lon" pairs split at PaiSep (values at ValSep); Nothing when any is not a number.</summary>
    Private Function LatLonPairs(PntStr As String, PaiSep As Char, ValSep As Char) As List(Of Double())
        Dim ValLst As New List(Of Double)
        Dim PntLst As New List(Of Double())
        If PntStr.Trim.Length = 0 Then Return PntLst
        For Each PaiStr As String In PntStr.Split(PaiSep)
            For Each ValStr As String In PaiStr.Split(ValSep)
                Dim PntVal As Double
                If Not Server.TryNum(ValStr.Trim, PntVal) Then Return Nothing
                ValLst.Add(PntVal)
            Next
        Next
        If ValLst.Count Mod 2 <> 0 Then Return Nothing
        For ValIdx As Integer = 0 To ValLst.Count - 1 Step 2
            PntLst.Add({ValLst(ValIdx), ValLst(ValIdx + 1)})
        Next
        Return PntLst
    End Function

    ''' <summary>The Web Mercator zoom level whose pixel matches the grid's cell size (Bing's ZoomLevel).</summary>
    Private Function GridZoom(Grid As ElevationGrid) As Integer
        If Grid Is Nothing Then Return 1
        Return Math.Min(Math.Max(CInt(Math.Round(Math.Log(360 / (Grid.CelSiz * 256), 2))), 1), 21)
    End Function

End Module
