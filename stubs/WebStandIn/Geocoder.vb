' Stand-in for the web services the add-in calls (not the real services): Nominatim's search and
' reverse geocoding (format=xml), answered from a table of places: a CSV file with a header line
' naming the columns name, lat, lon and, optionally, house_number, road, city, state, postcode,
' country, country_code.
Imports System.IO
Imports System.Text
Imports System.Xml.Linq

Public Class Geocoder

    Private Shared ReadOnly AdrKey() As String = {"house_number", "road", "city", "state", "postcode", "country", "country_code"}
    Private Const AttTxt As String = "Places from the local table given to the stand-in server."

    Private Class Place
        Public Id As Integer
        Public Name As String
        Public Lat As Double
        Public Lon As Double
        Public Address As New Dictionary(Of String, String)
        Public Words As New HashSet(Of String)

        ''' <summary>Name, then "house_number road", city, state, postcode, country, as Nominatim lists them.</summary>
        Public Function DisplayName() As String
            Dim PrtLst As New List(Of String) From {Name}
            Dim StrTxt As String = (Part("house_number") & " " & Part("road")).Trim
            For Each PrtTxt As String In {StrTxt, Part("city"), Part("state"), Part("postcode"), Part("country")}
                If PrtTxt.Length > 0 AndAlso Not PrtLst.Contains(PrtTxt) Then PrtLst.Add(PrtTxt)
            Next
            Return String.Join(", ", PrtLst.Where(Function(P) P.Length > 0))
        End Function

        Public Function Part(PrtKey As String) As String
            Dim PrtVal As String = Nothing
            Return If(Address.TryGetValue(PrtKey, PrtVal), PrtVal, "")
        End Function
    End Class

    Private ReadOnly PlcLst As New List(Of Place)

    Public ReadOnly Property Count As Integer
        Get
            Return PlcLst.Count
        End Get
    End Property

    ''' <summary>Each place's name, longitude and latitude, for drawing map images.</summary>
    Public Function Labels() As List(Of Tuple(Of String, Double, Double))
        Return PlcLst.Select(Function(P) Tuple.Create(P.Name, P.Lon, P.Lat)).ToList
    End Function

    Public Shared Function Load(FilNam As String) As Geocoder
        Dim NewGeo As New Geocoder
        Dim LinLst() As String = File.ReadAllLines(FilNam)
        If LinLst.Length = 0 Then Return NewGeo
        Dim ColNam As List(Of String) = SplitCsv(LinLst(0)).Select(Function(C) C.Trim.ToLowerInvariant).ToList
        For Each ReqCol As String In {"name", "lat", "lon"}
            If Not ColNam.Contains(ReqCol) Then Throw New InvalidDataException(FilNam & ": no column " & ReqCol)
        Next
        For LinIdx As Integer = 1 To LinLst.Length - 1
            If LinLst(LinIdx).Trim.Length = 0 Then Continue For
            Dim CelLst As List(Of String) = SplitCsv(LinLst(LinIdx))
            Dim CelVal = Function(ColKey As String) As String
                             Dim ColIdx As Integer = ColNam.IndexOf(ColKey)
                             Return If(ColIdx >= 0 AndAlso ColIdx < CelLst.Count, CelLst(ColIdx).Trim, "")
                         End Function
            Dim NewPlc As New Place With {.Id = NewGeo.PlcLst.Count + 1, .Name = CelVal("name")}
            If Not Server.TryNum(CelVal("lat"), NewPlc.Lat) OrElse Not Server.TryNum(CelVal("lon"), NewPlc.Lon) Then
                Throw New InvalidDataException(FilNam & ", line " & (LinIdx + 1) & ": lat or lon is not a number")
            End If
            For Each PrtKey As String In AdrKey
                If CelVal(PrtKey).Length > 0 Then NewPlc.Address(PrtKey) = CelVal(PrtKey)
            Next
            For Each WrdTxt As String In Words(NewPlc.Name & " " & String.Join(" ", NewPlc.Address.Values))
                NewPlc.Words.Add(WrdTxt)
            Next
            NewGeo.PlcLst.Add(NewPlc)
        Next
        Return NewGeo
    End Function

    ''' <summary>
    ''' /search?q=...&amp;format=xml[&amp;limit=n]: the places whose name and address hold every word
    ''' of the query (any case), a place named exactly as the query first; at most limit (10) of them.
    ''' </summary>
    Public Function Search(QryPrm As Dictionary(Of String, String)) As Server.Reply
        ' Only format=xml is answered here, and any other format gets status 400, whereas
        ' Nominatim also serves formats such as json.
        If Not IsXml(QryPrm) Then Return Server.Reply.Text("This stand-in answers format=xml only.", 400)
        Dim QryTxt As String = If(QryPrm.ContainsKey("q"), QryPrm("q"), "")
        Dim MaxCnt As Integer = 10
        If QryPrm.ContainsKey("limit") Then Integer.TryParse(QryPrm("limit"), MaxCnt)
        MaxCnt = Math.Min(Math.Max(MaxCnt, 1), 50)
        Dim QryWrd As List(Of String) = Words(QryTxt)
        Dim FndLst As New List(Of Place)
        If QryWrd.Count > 0 Then
            ' A place is found only when the words of its name and address hold every query word,
            ' and the hits are ordered by exact name match, then table order; Nominatim instead
            ' searches and ranks by its own full-text and importance rules.
            FndLst = PlcLst.Where(Function(P) QryWrd.All(Function(W) P.Words.Contains(W))).
                            OrderBy(Function(P) If(String.Equals(P.Name, QryTxt.Trim, StringComparison.OrdinalIgnoreCase), 0, 1)).
                            ThenBy(Function(P) P.Id).Take(MaxCnt).ToList
        End If
        Dim RooEle As New XElement("searchresults",
            New XAttribute("timestamp", DateTime.UtcNow.ToString("ddd, dd MMM yy HH:mm:ss +0000", Globalization.CultureInfo.InvariantCulture)),
            New XAttribute("attribution", AttTxt),
            New XAttribute("querystring", QryTxt),
            New XAttribute("exclude_place_ids", String.Join(",", FndLst.Select(Function(P) P.Id))))
        For Each FndPlc As Place In FndLst
            ' Every result gets osm_type node, an osm_id equal to its 1-based position among the
            ' loaded places, rank 30 and importance 0.5, unlike Nominatim, whose values come from
            ' the OpenStreetMap object found.
            RooEle.Add(New XElement("place",
                New XAttribute("place_id", FndPlc.Id), New XAttribute("osm_type", "node"), New XAttribute("osm_id", FndPlc.Id),
                New XAttribute("place_rank", 30), New XAttribute("address_rank", 30),
                New XAttribute("boundingbox", BoxText(FndPlc)),
                New XAttribute("lat", Server.Num(FndPlc.Lat)), New XAttribute("lon", Server.Num(FndPlc.Lon)),
                New XAttribute("display_name", FndPlc.DisplayName),
                New XAttribute("class", "place"), New XAttribute("type", If(FndPlc.Address.ContainsKey("house_number"), "house", "locality")),
                New XAttribute("importance", "0.5")))
        Next
        Return Server.Reply.Xml(Server.XmlText(RooEle))
    End Function

    ''' <summary>
    ''' /reverse?lat=..&amp;lon=..&amp;format=xml: the nearest place of the table, its address parts in
    ''' addressparts; "Unable to geocode" when the table is empty.
    ''' </summary>
    Public Function Reverse(QryPrm As Dictionary(Of String, String)) As Server.Reply
        If Not IsXml(QryPrm) Then Return Server.Reply.Text("This stand-in answers format=xml only.", 400)
        Dim PntLat As Double, PntLon As Double
        Dim QryTxt As String = String.Join("&", QryPrm.Select(Function(P) P.Key & "=" & P.Value))
        Dim RooEle As New XElement("reversegeocode",
            New XAttribute("timestamp", DateTime.UtcNow.ToString("ddd, dd MMM yy HH:mm:ss +0000", Globalization.CultureInfo.InvariantCulture)),
            New XAttribute("attribution", AttTxt),
            New XAttribute("querystring", QryTxt))
        If Not QryPrm.ContainsKey("lat") OrElse Not QryPrm.ContainsKey("lon") OrElse
           Not Server.TryNum(QryPrm("lat"), PntLat) OrElse Not Server.TryNum(QryPrm("lon"), PntLon) Then
            RooEle.Add(New XElement("error", "Parameter 'lat' and 'lon' must be numbers."))
            Return Server.Reply.Xml(Server.XmlText(RooEle), 400)
        End If
        ' The nearest place is returned however far away it lies, so "Unable to geocode" comes
        ' only from an empty table, whereas Nominatim also answers so when nothing lies near the
        ' point.
        Dim NeaPlc As Place = PlcLst.OrderBy(Function(P) Distance(P.Lat, P.Lon, PntLat, PntLon)).FirstOrDefault
        If NeaPlc Is Nothing Then
            RooEle.Add(New XElement("error", "Unable to geocode"))
        Else
            RooEle.Add(New XElement("result",
                New XAttribute("place_id", NeaPlc.Id), New XAttribute("osm_type", "node"), New XAttribute("osm_id", NeaPlc.Id),
                New XAttribute("lat", Server.Num(NeaPlc.Lat)), New XAttribute("lon", Server.Num(NeaPlc.Lon)),
                New XAttribute("boundingbox", BoxText(NeaPlc)),
                NeaPlc.DisplayName))
            Dim PrtEle As New XElement("addressparts")
            For Each PrtKey As String In AdrKey
                If NeaPlc.Address.ContainsKey(PrtKey) Then PrtEle.Add(New XElement(PrtKey, NeaPlc.Address(PrtKey)))
            Next
            RooEle.Add(PrtEle)
        End If
        Return Server.Reply.Xml(Server.XmlText(RooEle))
    End Function

    Private Shared Function IsXml(QryPrm As Dictionary(Of String, String)) As Boolean
        Return QryPrm.ContainsKey("format") AndAlso QryPrm("format").ToLowerInvariant = "xml"
    End Function

    ''' <summary>The place's box, south,north,west,east, 0.0001 degrees each way.</summary>
    Private Shared Function BoxText(BoxPlc As Place) As String
        Return String.Join(",", {BoxPlc.Lat - 0.0001, BoxPlc.Lat + 0.0001, BoxPlc.Lon - 0.0001, BoxPlc.Lon + 0.0001}.Select(Function(V) Server.Num(Math.Round(V, 7))))
    End Function

    ''' <summary>Great-circle distance in metres.</summary>
    Private Shared Function Distance(LatOne As Double, LonOne As Double, LatTwo As Double, LonTwo As Double) As Double
        Dim RadFac As Double = Math.PI / 180
        Dim DifLat As Double = (LatTwo - LatOne) * RadFac, DifLon As Double = (LonTwo - LonOne) * RadFac
        Dim HavVal As Double = Math.Sin(DifLat / 2) ^ 2 + Math.Cos(LatOne * RadFac) * Math.Cos(LatTwo * RadFac) * Math.Sin(DifLon / 2) ^ 2
        Return 2 * 6371008.8 * Math.Asin(Math.Min(1, Math.Sqrt(HavVal)))
    End Function

    ''' <summary>The words of a text: runs of letters and digits, in lower case.</summary>
    Private Shared Function Words(TxtStr As String) As List(Of String)
        Dim WrdLst As New List(Of String)
        Dim CurWrd As New StringBuilder
        For Each TxtChr As Char In TxtStr & " "
            If Char.IsLetterOrDigit(TxtChr) Then
                CurWrd.Append(Char.ToLowerInvariant(TxtChr))
            ElseIf CurWrd.Length > 0 Then
                WrdLst.Add(CurWrd.ToString)
                CurWrd.Clear()
            End If
        Next
        Return WrdLst
    End Function

    ''' <summary>One CSV line's fields; a quoted field may hold commas and doubled quotes.</summary>
    Private Shared Function SplitCsv(LinTxt As String) As List(Of String)
        Dim FldLst As New List(Of String)
        Dim CurFld As New StringBuilder
        Dim InQuo As Boolean = False
        For ChrIdx As Integer = 0 To LinTxt.Length - 1
            Dim CurChr As Char = LinTxt(ChrIdx)
            If InQuo Then
                If CurChr = """"c AndAlso ChrIdx + 1 < LinTxt.Length AndAlso LinTxt(ChrIdx + 1) = """"c Then
                    CurFld.Append(""""c) : ChrIdx += 1
                ElseIf CurChr = """"c Then
                    InQuo = False
                Else
                    CurFld.Append(CurChr)
                End If
            ElseIf CurChr = """"c Then
                InQuo = True
            ElseIf CurChr = ","c Then
                FldLst.Add(CurFld.ToString) : CurFld.Clear()
            Else
                CurFld.Append(CurChr)
            End If
        Next
        FldLst.Add(CurFld.ToString)
        Return FldLst
    End Function

End Class
