' Builds the tile-layer choices for a Leaflet web map and turns drawing geometry into KML, Leaflet
' or Google Maps text for a map-publishing form. BuildAllLayers fills the background list and
' overlay grid with keys that GetTileLayer maps to a tile URL, an attribution and a zoom range.
' UpdateCheck intersects the zoom ranges of the chosen background and ticked overlays into the
' form's MinZom and MaxZom, which UpdateRange then displays and uses to clamp the zoom boxes, so
' UpdateCheck has to run before UpdateRange. LoadFile restores the block grid from a saved text
' file. MultiFaces and MultiLines project one entity's geometry to latitude and longitude through
' a ProjectX object and choose the output format from whichever of OutKml, OutLea or OutGmp is
' checked.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports System.IO
Imports System.Text

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every string added here is later passed to GetTileLayer as a key, so each entry must match
    ''' one of its Case labels exactly; "&lt;None&gt;" matches no case.
    ''' </summary>
    Private Sub BuildAllLayers()
        ' The background list gets "<None>" plus twelve service keys, and the overlay grid gets
        ' four rows.
        LeaBak.Items.Add("<None>")
        LeaBak.Items.Add("Esri.NatGeoWorldMap")
        LeaBak.Items.Add("Esri.WorldStreetMap")
        LeaBak.Items.Add("Esri.WorldTopoMap")
        LeaBak.Items.Add("Esri.WorldImagery")
        LeaBak.Items.Add("OpenStreetMap.Color")
        LeaBak.Items.Add("OpenStreetMap.Gray")
        LeaBak.Items.Add("OpenStreetMap.Topo")
        LeaBak.Items.Add("Stamen.Terrain")
        LeaBak.Items.Add("Stamen.Toner")
        LeaBak.Items.Add("Stamen.Watercolor")
        LeaBak.Items.Add("Thunderforest.Landscape")
        LeaBak.Items.Add("Thunderforest.Transport")

        ' Overlay rows hold an unchecked tick box in column 0, the layer key in column 1 and a
        ' description in column 2; UpdateCheck reads columns 0 and 1 by index, so the column order
        ' matters.
        LeaOvl.Rows.Add(False, "OpenMapSurfer.AdminBounds", "Municipal boundaries such as city limits, county lines, etc.")
        LeaOvl.Rows.Add(False, "Stamen.TonerHybrid", "Road in black with road (and city) names with white outline")
        LeaOvl.Rows.Add(False, "Stamen.TonerLabels", "Road (and city) names in black text with white outline")
        LeaOvl.Rows.Add(False, "Stamen.TonerLines", "Roads in black with white outline")
    End Sub
    ''' <summary>
    ''' Returns a Leaflet tileLayer statement for the key together with its zoom limits, which
    ''' UpdateCheck combines across layers.
    ''' </summary>
    Private Function GetTileLayer(KeyNam As String) As OverlayData
        Dim Result As New OverlayData
        Dim TilUrl As String = "", AttStr As String = ""
        ' Keys whose case sets no zoom keep this default of 1 to 19. That covers
        ' Esri.WorldImagery, Esri.WorldStreetMap, Esri.WorldTopoMap, OpenStreetMap.Color,
        ' OpenStreetMap.Gray and both Thunderforest keys.
        Dim MinZom As Integer = 1, MaxZom As Integer = 19

        ' Any key with no matching case, such as "<None>", leaves TilUrl and AttStr empty and
        ' keeps the 1 to 19 zoom range.
        Select Case KeyNam
            Case "Esri.NatGeoWorldMap"
                ' The {z}, {x}, {y} and {s} placeholders are left for Leaflet to fill. These tile
                ' paths put the row {y} before the column {x}.
                TilUrl = "http://server.arcgisonline.com/ArcGIS/rest/services/NatGeo_World_Map/MapServer/tile/{z}/{y}/{x}"
                AttStr = "'Tiles &copy; Esri &mdash; National Geographic, Esri, DeLorme, NAVTEQ, UNEP-WCMC, USGS, NASA, ESA, METI, NRCAN, GEBCO, NOAA, iPC'"
                MinZom = 1
                MaxZom = 16
            Case "Esri.WorldImagery"
                TilUrl = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Imagery/MapServer/tile/{z}/{y}/{x}"
                AttStr = "'Tiles &copy; Esri &mdash; Source: Esri, i-cubed, USDA, USGS, AEX, GeoEye, Getmapping, Aerogrid, IGN, IGP, UPR-EGP, and the GIS User Community'"
            Case "Esri.WorldStreetMap"
                TilUrl = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Street_Map/MapServer/tile/{z}/{y}/{x}"
                AttStr = "'Tiles &copy; Esri &mdash; Source: Esri, DeLorme, NAVTEQ, USGS, Intermap, iPC, NRCAN, Esri Japan, METI, Esri China (Hong Kong), Esri (Thailand), TomTom, 2012'"
            Case "Esri.WorldTopoMap"
                TilUrl = "http://server.arcgisonline.com/ArcGIS/rest/services/World_Topo_Map/MapServer/tile/{z}/{y}/{x}"
                AttStr = "'Tiles &copy; Esri &mdash; Esri, DeLorme, NAVTEQ, TomTom, Intermap, iPC, USGS, FAO, NPS, NRCAN, GeoBase, Kadaster NL, Ordnance Survey, Esri Japan, METI, Esri China (Hong Kong), and the GIS User Community'"

            Case "OpenMapSurfer.AdminBounds"
                TilUrl = "http://openmapsurfer.uni-hd.de/tiles/adminb/x={x}&y={y}&z={z}"
                ' Each attribution already carries its own single quotes so it drops into the
                ' script as a string literal. The HTML attribute quotes use Chr(34), which keeps
                ' them from ending that single-quoted literal.
                AttStr = "'Imagery from <a href=" & Chr(34) & "http://giscience.uni-hd.de/" & Chr(34) & ">GIScience Research Group @ University of Heidelberg</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>'"
                MinZom = 0
                MaxZom = 19
            Case "OpenStreetMap.Color"
                TilUrl = "http://{s}.tile.openstreetmap.org/{z}/{x}/{y}.png"
                AttStr = "'&copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a> contributors'"
            Case "OpenStreetMap.Gray"
                TilUrl = "http://{s}.tiles.wmflabs.org/bw-mapnik/{z}/{x}/{y}.png"
                AttStr = "'&copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a> contributors'"
            Case "OpenStreetMap.Topo"
                TilUrl = "http://{s}.tile.opentopomap.org/{z}/{x}/{y}.png"
                AttStr = "'&copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a> contributors'"
                MinZom = 4
                MaxZom = 17
            Case "Stamen.Terrain"
                TilUrl = "http://{s}.tile.stamen.com/terrain/{z}/{x}/{y}.png"
                ' The text after the closing quote adds a subdomains option to the same options
                ' object. For Stamen.Toner the emitted line reads "attribution: '…', subdomains:
                ' 'abcd', minZoom: 0, maxZoom: 20".
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 4
                MaxZom = 18
            Case "Stamen.Toner"
                TilUrl = "http://{s}.tile.stamen.com/toner/{z}/{x}/{y}.png"
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerHybrid"
                TilUrl = "http://{s}.tile.stamen.com/toner-hybrid/{z}/{x}/{y}.png"
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerLines"
                TilUrl = "http://{s}.tile.stamen.com/toner-lines/{z}/{x}/{y}.png"
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.TonerLabels"
                TilUrl = "http://{s}.tile.stamen.com/toner-labels/{z}/{x}/{y}.png"
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 0
                MaxZom = 20
            Case "Stamen.Watercolor"
                TilUrl = "http://{s}.tile.stamen.com/watercolor/{z}/{x}/{y}.png"
                AttStr = "'Map tiles by <a href=" & Chr(34) & "http://stamen.com" & Chr(34) & ">Stamen Design</a>, <a href=" & Chr(34) & "http://creativecommons.org/licenses/by/3.0" & Chr(34) & ">CC BY 3.0</a> &mdash; Map data &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>', subdomains: 'abcd'"
                MinZom = 1
                MaxZom = 16

            Case "Thunderforest.Landscape"
                TilUrl = "http://{s}.tile.thunderforest.com/landscape/{z}/{x}/{y}.png"
                AttStr = "'&copy; <a href=" & Chr(34) & "http://www.opencyclemap.org" & Chr(34) & ">OpenCycleMap</a>, &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>'"
            Case "Thunderforest.Transport"
                TilUrl = "http://{s}.tile.thunderforest.com/transport/{z}/{x}/{y}.png"
                AttStr = "'&copy; <a href=" & Chr(34) & "http://www.opencyclemap.org" & Chr(34) & ">OpenCycleMap</a>, &copy; <a href=" & Chr(34) & "http://www.openstreetmap.org/copyright" & Chr(34) & ">OpenStreetMap</a>'"
        End Select

        ' Produces three lines indented three and four tabs, with no newline after the closing
        ' "}).addTo(map);", so the caller has to supply any line break that follows.
        Dim LayStr As String = ""
        LayStr &= StrDup(3, vbTab) & "L.tileLayer('" & TilUrl & "', {" & vbCrLf
        LayStr &= StrDup(4, vbTab) & "attribution: " & AttStr & ", minZoom: " & MinZom.ToString & ", maxZoom: " & MaxZom.ToString & vbCrLf
        LayStr &= StrDup(3, vbTab) & "}).addTo(map);"

        Result.OvlStr = LayStr
        Result.MinZom = MinZom
        Result.MaxZom = MaxZom

        Return Result
    End Function
    ''' <summary>
    ''' Sets MinZom and MaxZom to the zoom range that every selected layer supports. The highest
    ''' minimum and the lowest maximum win.
    ''' </summary>
    Private Sub UpdateCheck()
        Dim BasMap As OverlayData = GetTileLayer(LeaBak.Text)
        Me.MinZom = BasMap.MinZom
        Me.MaxZom = BasMap.MaxZom
        ' Only ticked overlay rows narrow the range. For example, background OpenStreetMap.Topo (4
        ' to 17) with a ticked OpenMapSurfer.AdminBounds (0 to 19) gives Max(4,0)=4 and
        ' Min(17,19)=17.
        For I As Integer = 0 To LeaOvl.RowCount - 1
            If LeaOvl.Item(0, I).Value = True Then
                Dim OvlMap As OverlayData = GetTileLayer(LeaOvl.Item(1, I).Value)
                Me.MinZom = Math.Max(Me.MinZom, OvlMap.MinZom)
                Me.MaxZom = Math.Min(Me.MaxZom, OvlMap.MaxZom)

            End If
        Next
    End Sub
    ''' <summary>
    ''' Relies on UpdateCheck having already set MinZom and MaxZom. The label shows them, for
    ''' example "4-17".
    ''' </summary>
    Private Sub UpdateRange()
        RngLbl.Text = Me.MinZom.ToString & "-" & Me.MaxZom.ToString
        ' While the form is initialising the boxes are left alone. Otherwise ZomIni and IndZom are
        ' only lowered to MaxZom and never raised to MinZom. CInt expects both boxes to hold whole
        ' numbers.
        If Me.IsInit = False Then
            If CInt(ZomIni.Text) > Me.MaxZom Then ZomIni.Text = Me.MaxZom.ToString
            If CInt(IndZom.Text) > Me.MaxZom Then IndZom.Text = Me.MaxZom.ToString
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the file exists and its first line starts with FilKey. In every other
    ''' case the grid is left unchanged and the result is False.
    ''' </summary>
    Private Function LoadFile(FilNam As String) As Boolean
        Dim Result As Boolean = False
        If FilNam.Length > 0 AndAlso File.Exists(FilNam) Then
            ' The file is read with the system's default ANSI code page, not UTF-8, so it must be
            ' written with the same encoding for characters such as ¦ to round-trip.
            Using objRead As New StreamReader(FilNam, System.Text.Encoding.Default)
                Dim TmpStr As String = objRead.ReadLine
                If TmpStr.StartsWith(Me.FilKey) = True Then
                    ' The second line gives the number of block lines that follow. Rows are added
                    ' all at once before they are filled, so the grid ends up with exactly that
                    ' many rows.
                    Dim BlkCnt As Integer = CInt(objRead.ReadLine)
                    KmlGrd.Rows.Clear()
                    KmlGrd.Rows.Add(BlkCnt)
                    For KmlIdx As Integer = 0 To BlkCnt - 1
                        TmpStr = objRead.ReadLine
                        ' Each block line is split on the broken-bar character and must have at
                        ' least four fields. For example, "A¦b.png¦2¦Red" fills BlkNam=A,
                        ' ImgFil=b.png, ImgScl=2 and ImgCol=Red, and any extra fields are ignored.
                        Dim BlkAry As New List(Of String)(TmpStr.Split("¦"c))
                        KmlGrd.Item("BlkNam", KmlIdx).Value = BlkAry(0)
                        KmlGrd.Item("ImgFil", KmlIdx).Value = BlkAry(1)
                        KmlGrd.Item("ImgScl", KmlIdx).Value = BlkAry(2)
                        KmlGrd.Item("ImgCol", KmlIdx).Value = BlkAry(3)
                    Next
                    Result = True
                End If
                objRead.Close()
            End Using
        End If
        Return Result
    End Function
    ''' <summary>
    ''' In KML mode this emits one Placemark whose MultiGeometry holds one Polygon per face. All
    ''' polygons share a single PolyStyle built from UseCol and the GeoEdg outline setting.
    ''' </summary>
    Private Function MultiFaces(ByRef PrjObj As ProjectX,
                                EntNam As String, UseCol As Drawing.Color,
                                FacLst As List(Of Face)) As String
        Dim TmpSb As New Text.StringBuilder
        If OutKml.Checked = True Then
            TmpSb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each FacObj As Face In FacLst
                ' Face corners are taken through SupExtFace.Points and converted together by
                ' PrjObj.ToLatLon. The order of the returned points becomes the ring order.
                Dim TmpPts As List(Of Point3d) = SupExtFace.Points(FacObj)
                Dim LatLst As List(Of Point3d) = PrjObj.ToLatLon(TmpPts)
                TmpSb.AppendLine(StrDup(5, vbTab) & "<Polygon>")
                TmpSb.AppendLine(StrDup(6, vbTab) & "<altitudeMode>absolute</altitudeMode>")
                TmpSb.AppendLine(StrDup(6, vbTab) & "<outerBoundaryIs>")
                TmpSb.AppendLine(StrDup(7, vbTab) & "<LinearRing>")
                TmpSb.AppendLine(StrDup(8, vbTab) & "<coordinates>")
                For I As Integer = 0 To LatLst.Count - 1
                    ' KML coordinates are written as longitude, latitude, altitude, so X comes
                    ' first. Z goes through GenFormat.FormatSig with 16 and is used as an absolute
                    ' altitude because of the altitudeMode above.
                    TmpSb.AppendLine(StrDup(9, vbTab) & LatLst(I).X.ToString & "," & LatLst(I).Y.ToString & "," & GenFormat.FormatSig(LatLst(I).Z, 16))
                Next
                TmpSb.AppendLine(StrDup(8, vbTab) & "</coordinates>")
                TmpSb.AppendLine(StrDup(7, vbTab) & "</LinearRing>")
                TmpSb.AppendLine(StrDup(6, vbTab) & "</outerBoundaryIs>")
                TmpSb.AppendLine(StrDup(5, vbTab) & "</Polygon>")
            Next
            TmpSb.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<Style>")
            TmpSb.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
            ' KML colours are written in aabbggrr order, which is why this colour uses the ABGR
            ' formatter rather than the HTML or JavaScript ones used for the other formats.
            TmpSb.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            ' The outline element takes the tick state of GeoEdg converted by GenBoolean.ToByte.
            TmpSb.AppendLine(StrDup(6, vbTab) & "<outline>" & GenBoolean.ToByte(GeoEdg.Checked) & "</outline>")
            TmpSb.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "</Style>")
            TmpSb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked = True Then
        ElseIf OutGmp.Checked = True Then
        End If
        Return TmpSb.ToString
    End Function
    ''' <summary>
    ''' Each segment becomes its own two-point line in all three formats. KML gets one Placemark for
    ''' the whole list, while Leaflet and Google Maps get one statement per segment.
    ''' </summary>
    Private Function MultiLines(ByRef PrjObj As ProjectX, EntNam As String, UseCol As Drawing.Color, SegLst As List(Of Segment)) As String
        Dim TmpSb As New Text.StringBuilder
        If OutKml.Checked = True Then
            TmpSb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each SegObj As Segment In SegLst
                ' Both endpoints are projected in a single ToLatLon call, so LatLst holds two
                ' points in begin-to-end order.
                Dim TmpPts As List(Of Point3d) = New List(Of Point3d)({SegObj.BegPnt, SegObj.EndPnt})
                Dim LatLst As List(Of Point3d) = PrjObj.ToLatLon(TmpPts)
                TmpSb.AppendLine(StrDup(5, vbTab) & "<LineString>")
                TmpSb.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                For I As Integer = 0 To LatLst.Count - 1
                    ' KML LineString coordinates use only the horizontal position, through
                    ' ToStringXY, with no altitude.
                    TmpSb.AppendLine(StrDup(7, vbTab) & SupExtPoint3d.ToStringXY(LatLst(I), ""))
                Next
                TmpSb.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                TmpSb.AppendLine(StrDup(5, vbTab) & "</LineString>")
            Next
            TmpSb.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "<Style>")
            TmpSb.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
            TmpSb.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            ' The same LinWid value serves as the KML width, the Leaflet weight and the Google
            ' strokeWeight.
            TmpSb.AppendLine(StrDup(6, vbTab) & "<width>" & LinWid.Value.ToString & "</width>")
            TmpSb.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
            TmpSb.AppendLine(StrDup(4, vbTab) & "</Style>")
            TmpSb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked = True Then
            ' Leaflet takes [latitude, longitude] pairs, so points are written with ToStringYX,
            ' the reverse of the KML order.
            For Each SegObj As Segment In SegLst
                Dim TmpPts As List(Of Point3d) = New List(Of Point3d)({SegObj.BegPnt, SegObj.EndPnt})
                Dim LatLst As List(Of Point3d) = PrjObj.ToLatLon(TmpPts)
                TmpSb.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                For I As Integer = 0 To LatLst.Count - 1
                    ' A comma goes after every point except the last, so the two-point array reads
                    ' "[a],[b]".
                    TmpSb.AppendLine(StrDup(4, vbTab) & "[" & SupExtPoint3d.ToStringYX(LatLst(I)) & "]" & IIf(I < LatLst.Count - 1, ",", ""))
                Next
                TmpSb.AppendLine(StrDup(4, vbTab) & "],{")
                TmpSb.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(UseCol) & "',")
                TmpSb.AppendLine(StrDup(5, vbTab) & "weight: " & LinWid.Value.ToString & ",")
                TmpSb.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                TmpSb.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
            Next
        ElseIf OutGmp.Checked = True Then
            ' Each segment declares var PthObj again. JavaScript allows a var to be redeclared,
            ' and setMap attaches each line before the name is reused.
            For Each SegObj As Segment In SegLst
                Dim TmpPts As List(Of Point3d) = New List(Of Point3d)({SegObj.BegPnt, SegObj.EndPnt})
                Dim LatLst As List(Of Point3d) = PrjObj.ToLatLon(TmpPts)
                TmpSb.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                TmpSb.AppendLine(StrDup(5, vbTab) & "path: [")
                For I As Integer = 0 To LatLst.Count - 1
                    TmpSb.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & SupExtPoint3d.ToStringYX(LatLst(I)) & ")" & IIf(I < LatLst.Count - 1, ",", ""))
                Next
                TmpSb.AppendLine(StrDup(5, vbTab) & "],")
                ' Google Maps takes its stroke colour through GenColor.ToHtmlRGB, while the
                ' Leaflet branch uses GenColor.ToJavaRGB.
                TmpSb.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(UseCol) & "',")
                TmpSb.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                TmpSb.AppendLine(StrDup(5, vbTab) & "strokeWeight: " & LinWid.Value.ToString)
                TmpSb.AppendLine(StrDup(4, vbTab) & "});")
                TmpSb.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
            Next
        End If
        Return TmpSb.ToString
    End Function
End Class
