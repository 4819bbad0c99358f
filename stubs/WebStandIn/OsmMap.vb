' Stand-in for the web services the add-in calls (not the real services): the OpenStreetMap API 0.6
' map call (/api/0.6/map?bbox=left,bottom,right,top), answered from a local OSM XML file as the API
' answers: the nodes inside the box, the ways using any of them, every node those ways use, and the
' relations that have any of these nodes or ways as a member.
Imports System.Xml.Linq

''' <summary>
''' Loads an OSM XML file into a table of nodes by id and lists of ways and relations. Map answers a
''' bbox request from these, and WayPoints gives the ways' coordinates to MapImages.
''' </summary>
Public Class OsmMap

    ''' <summary>The largest box the API serves, in square degrees.</summary>
    Public Const MaxArea As Double = 0.25

    Private ReadOnly NodDic As New Dictionary(Of Long, XElement)
    Private ReadOnly WayLst As New List(Of XElement)
    Private ReadOnly RelLst As New List(Of XElement)

    Public Shared Function Load(FilNam As String) As OsmMap
        Dim NewMap As New OsmMap
        Dim OsmDoc As XDocument = XDocument.Load(FilNam)
        For Each NodEle As XElement In OsmDoc.Root.Elements("node")
            NewMap.NodDic(CLng(NodEle.Attribute("id"))) = NodEle
        Next
        NewMap.WayLst.AddRange(OsmDoc.Root.Elements("way"))
        NewMap.RelLst.AddRange(OsmDoc.Root.Elements("relation"))
        Return NewMap
    End Function

    Public Function Map(QryPrm As Dictionary(Of String, String)) As Server.Reply
        Dim BoxVal As New List(Of Double)
        If QryPrm.ContainsKey("bbox") Then
            For Each ValStr As String In QryPrm("bbox").Split(","c)
                Dim BoxNum As Double
                If Server.TryNum(ValStr.Trim, BoxNum) Then BoxVal.Add(BoxNum)
            Next
        End If
        If BoxVal.Count <> 4 Then Return Server.Reply.Text("The parameter bbox is required, and must be of the form min_lon,min_lat,max_lon,max_lat.", 400)
        Dim LonMin = BoxVal(0), LatMin = BoxVal(1), LonMax = BoxVal(2), LatMax = BoxVal(3)
        If LonMin > LonMax OrElse LatMin > LatMax OrElse LonMin < -180 OrElse LonMax > 180 OrElse LatMin < -90 OrElse LatMax > 90 Then
            Return Server.Reply.Text("The latitudes must be between -90 and 90, longitudes between -180 and 180 and the minima must be less than the maxima.", 400)
        End If
        If (LonMax - LonMin) * (LatMax - LatMin) > MaxArea Then
            Return Server.Reply.Text("The maximum bbox size is " & MaxArea & ", and your request was too large. Either request a smaller area, or use planet.osm", 400)
        End If
        Dim InsNod As New HashSet(Of Long)
        For Each NodPai In NodDic
            Dim NodLat As Double = CDbl(NodPai.Value.Attribute("lat")), NodLon As Double = CDbl(NodPai.Value.Attribute("lon"))
            If NodLat >= LatMin AndAlso NodLat <= LatMax AndAlso NodLon >= LonMin AndAlso NodLon <= LonMax Then InsNod.Add(NodPai.Key)
        Next
        Dim UseWay As List(Of XElement) = WayLst.Where(Function(W) W.Elements("nd").Any(Function(N) InsNod.Contains(CLng(N.Attribute("ref"))))).ToList
        Dim OutNod As New HashSet(Of Long)(InsNod)
        For Each WayEle As XElement In UseWay
            For Each NdEle As XElement In WayEle.Elements("nd")
                Dim RefId As Long = CLng(NdEle.Attribute("ref"))
                If NodDic.ContainsKey(RefId) Then OutNod.Add(RefId)
            Next
        Next
        Dim WayIds As New HashSet(Of Long)(UseWay.Select(Function(W) CLng(W.Attribute("id"))))
        Dim UseRel As List(Of XElement) = RelLst.Where(Function(R) R.Elements("member").Any(Function(M) _
            (CStr(M.Attribute("type")) = "node" AndAlso OutNod.Contains(CLng(M.Attribute("ref")))) OrElse
            (CStr(M.Attribute("type")) = "way" AndAlso WayIds.Contains(CLng(M.Attribute("ref")))))).ToList
        Dim OsmEle As New XElement("osm", New XAttribute("version", "0.6"), New XAttribute("generator", "WebStandIn"),
            New XAttribute("attribution", "Map data from the local OSM file given to the stand-in server."),
            New XElement("bounds", New XAttribute("minlat", Server.Num(LatMin)), New XAttribute("minlon", Server.Num(LonMin)),
                                   New XAttribute("maxlat", Server.Num(LatMax)), New XAttribute("maxlon", Server.Num(LonMax))))
        OsmEle.Add(OutNod.OrderBy(Function(I) I).Select(Function(I) NodDic(I)))
        OsmEle.Add(UseWay)
        OsmEle.Add(UseRel)
        Return Server.Reply.Xml(Server.XmlText(OsmEle))
    End Function

    ''' <summary>Each way as its nodes' (lon, lat) points, for drawing map images.</summary>
    Public Function WayPoints() As List(Of List(Of Double()))
        Dim WayPts As New List(Of List(Of Double()))
        For Each WayEle As XElement In WayLst
            Dim PntLst As New List(Of Double())
            For Each NdEle As XElement In WayEle.Elements("nd")
                Dim NodEle As XElement = Nothing
                If NodDic.TryGetValue(CLng(NdEle.Attribute("ref")), NodEle) Then PntLst.Add({CDbl(NodEle.Attribute("lon")), CDbl(NodEle.Attribute("lat"))})
            Next
            If PntLst.Count > 1 Then WayPts.Add(PntLst)
        Next
        Return WayPts
    End Function

End Class
