' Stand-in for the web services the add-in calls (not the real services): the HTTP server. A
' request routed here (see Route) names the real site as the first part of its path, e.g.
' /dev.virtualearth.net/REST/v1/Elevation/List?points=...; /tms/... and /wms are the server's own
' addresses for the tile and map settings the add-in reads.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Xml.Linq

Public Class Server

    Private ReadOnly HtpLis As New HttpListener
    Private LisThr As Thread

    Public ReadOnly Property Port As Integer
    ''' <summary>Elevations (lon/lat degrees), or Nothing when no grid was given.</summary>
    Public ReadOnly Property Grid As ElevationGrid
    Public ReadOnly Property Places As Geocoder
    Public ReadOnly Property Osm As OsmMap
    ''' <summary>Where each request and its status are written; Nothing writes nothing.</summary>
    Public Property Log As TextWriter

    ''' <summary>
    ''' Loads the data files (each may be Nothing): an ESRI ASCII grid of elevations in metres over
    ''' longitude/latitude, a CSV table of places (name,lat,lon and optional address columns), an
    ''' OpenStreetMap XML file.
    ''' </summary>
    Public Sub New(PrtNum As Integer, GrdFil As String, PlcFil As String, OsmFil As String)
        Port = PrtNum
        If Not String.IsNullOrEmpty(GrdFil) Then Grid = ElevationGrid.Load(GrdFil)
        Places = If(String.IsNullOrEmpty(PlcFil), New Geocoder, Geocoder.Load(PlcFil))
        Osm = If(String.IsNullOrEmpty(OsmFil), New OsmMap, OsmMap.Load(OsmFil))
        HtpLis.Prefixes.Add(BaseUrl)
    End Sub

    Public ReadOnly Property BaseUrl As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    Public Sub Start()
        HtpLis.Start()
        LisThr = New Thread(AddressOf Listen) With {.IsBackground = True, .Name = "WebStandIn"}
        LisThr.Start()
    End Sub

    Public Sub [Stop]()
        HtpLis.Close()
    End Sub

    Private Sub Listen()
        While HtpLis.IsListening
            Dim HtpCtx As HttpListenerContext
            Try
                HtpCtx = HtpLis.GetContext
            Catch ex As Exception
                Exit While
            End Try
            Answer(HtpCtx)
        End While
    End Sub

    ''' <summary>One request's answer: status, content type and body.</summary>
    Public Class Reply
        Public Status As Integer = 200
        Public ContentType As String = "text/xml; charset=utf-8"
        Public Body As Byte()

        Public Sub New(StaCod As Integer, ConTyp As String, BodByt As Byte())
            Status = StaCod
            ContentType = ConTyp
            Body = BodByt
        End Sub

        Public Shared Function Xml(XmlTxt As String, Optional StaCod As Integer = 200) As Reply
            Return New Reply(StaCod, "text/xml; charset=utf-8", New UTF8Encoding(False).GetBytes(XmlTxt))
        End Function

        Public Shared Function Text(MsgTxt As String, StaCod As Integer) As Reply
            Return New Reply(StaCod, "text/plain; charset=utf-8", New UTF8Encoding(False).GetBytes(MsgTxt))
        End Function
    End Class

    Private Sub Answer(HtpCtx As HttpListenerContext)
        Dim RepObj As Reply
        Try
            RepObj = Dispatch(HtpCtx.Request.Url.AbsolutePath, ParseQuery(HtpCtx.Request.Url.Query))
        Catch ex As Exception
            RepObj = Reply.Text("Stand-in error: " & ex.Message, 500)
        End Try
        Try
            HtpCtx.Response.StatusCode = RepObj.Status
            HtpCtx.Response.ContentType = RepObj.ContentType
            HtpCtx.Response.ContentLength64 = RepObj.Body.Length
            HtpCtx.Response.OutputStream.Write(RepObj.Body, 0, RepObj.Body.Length)
            HtpCtx.Response.Close()
        Catch ex As Exception
            ' The client went away.
        End Try
        Log?.WriteLine(HtpCtx.Request.HttpMethod & " " & HtpCtx.Request.RawUrl & " -> " & RepObj.Status)
    End Sub

    ''' <summary>Picks the handler by the site named first in the path, or the server's own address.</summary>
    Public Function Dispatch(UrlPth As String, QryPrm As Dictionary(Of String, String)) As Reply
        Dim PthPrt() As String = UrlPth.TrimStart("/"c).Split({"/"c}, 2)
        Dim SitNam As String = Uri.UnescapeDataString(PthPrt(0)).ToLowerInvariant
        Dim SitPth As String = "/" & If(PthPrt.Length > 1, PthPrt(1), "")
        Select Case SitNam
            Case "dev.virtualearth.net"
                If SitPth.Equals("/REST/v1/Elevation/List", StringComparison.OrdinalIgnoreCase) Then Return ElevationServices.Bing(Grid, QryPrm)
            Case "maps.googleapis.com"
                If SitPth = "/maps/api/elevation/xml" Then Return ElevationServices.Google(Grid, QryPrm)
            Case "nationalmap.gov", "epqs.nationalmap.gov"
                If SitPth = "/epqs/pqs.php" Then Return ElevationServices.Usgs(Grid, QryPrm)
            Case "s3.amazonaws.com"
                If SitPth.StartsWith("/elevation-tiles-prod/terrarium/") Then Return ElevationServices.Terrarium(Grid, SitPth.Substring(32))
            Case "nominatim.openstreetmap.org"
                If SitPth = "/search" OrElse SitPth = "/search.php" Then Return Places.Search(QryPrm)
                If SitPth = "/reverse" OrElse SitPth = "/reverse.php" Then Return Places.Reverse(QryPrm)
            Case "api.openstreetmap.org"
                If SitPth = "/api/0.6/map" Then Return Osm.Map(QryPrm)
            Case "tms"
                Return MapImages.Tile(Me, SitPth)
            Case "wms"
                Return MapImages.Wms(Me, QryPrm)
        End Select
        Return Reply.Text("Not found: this stand-in answers no " & UrlPth, 404)
    End Function

    ''' <summary>Query parameters, names in lower case; "+" and %xx are decoded.</summary>
    Public Shared Function ParseQuery(QryStr As String) As Dictionary(Of String, String)
        Dim QryPrm As New Dictionary(Of String, String)
        For Each PrmStr As String In QryStr.TrimStart("?"c).Split("&"c)
            If PrmStr.Length = 0 Then Continue For
            Dim EqlPos As Integer = PrmStr.IndexOf("="c)
            Dim PrmKey As String = If(EqlPos >= 0, PrmStr.Substring(0, EqlPos), PrmStr)
            Dim PrmVal As String = If(EqlPos >= 0, PrmStr.Substring(EqlPos + 1), "")
            QryPrm(Uri.UnescapeDataString(PrmKey.Replace("+", " ")).ToLowerInvariant) = Uri.UnescapeDataString(PrmVal.Replace("+", " "))
        Next
        Return QryPrm
    End Function

    ''' <summary>An XML reply's text: the declaration, then the element without indentation.</summary>
    Public Shared Function XmlText(RooEle As XElement) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & RooEle.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>A number as the services write it: invariant culture, shortest round-trip form.</summary>
    Public Shared Function Num(NumVal As Double) As String
        Return NumVal.ToString("R", CultureInfo.InvariantCulture)
    End Function

    Public Shared Function TryNum(NumStr As String, ByRef NumVal As Double) As Boolean
        Return Double.TryParse(NumStr, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal)
    End Function

End Class
