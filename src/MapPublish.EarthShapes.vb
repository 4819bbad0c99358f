' Builds KML markup for map export: point, polygon and polyline placemarks are appended to a
' caller-owned StringBuilder, each with an inline HTML table of properties and its own style.
' Colours come from the form's colour-adjust and line-width controls. DictionaryColor chooses a
' fill colour from whichever of the three fill options is checked.
Imports Teigha.Geometry
Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

#Region "iActive"

    ''' <summary>
    ''' Returns Color.Empty when no fill option applies. With GeoFal checked, it returns black with
    ''' alpha scaled by PerFil, because the Empty start value has zero R, G and B; PerFil 0.5 gives
    ''' alpha CInt(127.5) = 128. With GeoFda checked, the property value must be "A,R,G,B":
    ''' "128,255,0,0" gives half-transparent red. Any other part count leaves Empty, and a
    ''' non-numeric part makes CInt throw.
    ''' </summary>
    Private Function DictionaryColor(ByVal PrpDic As Dictionary(Of String, String), ByVal PrpKey As String, Optional ByVal PerFil As Single = 1) As Drawing.Color

        DictionaryColor = Drawing.Color.Empty

        ' The no-fill option takes priority over the other two, whatever their state.
        If GeoFno.Checked = True Then Return DictionaryColor

        If GeoFal.Checked = True Then
            DictionaryColor = Drawing.Color.FromArgb(CInt(255 * PerFil), DictionaryColor.R, DictionaryColor.G, DictionaryColor.B)

        ElseIf GeoFda.Checked = True AndAlso PrpDic.ContainsKey(PrpKey) = True Then
            Dim ClrStr As String = PrpDic(PrpKey)
            Dim ArgCol As New List(Of String)(ClrStr.Split(CChar(",")))

            If ArgCol.Count = 4 Then
                DictionaryColor = Drawing.Color.FromArgb(CInt(ArgCol(0)), CInt(ArgCol(1)), CInt(ArgCol(2)), CInt(ArgCol(3)))
            End If
        End If

    End Function

#End Region

#Region "iEarth"

    ''' <summary>
    ''' Writes one pushpin placemark. The name is XML-escaped, while the description goes inside
    ''' CDATA, so only HTML rendering matters there.
    ''' </summary>
    Private Sub EarthAddPoint(ByRef StrBld As System.Text.StringBuilder,
                              ByVal SvyPnt As SurveyPoint, ByVal GeoPnt As Point3d, ByVal PrpDic As Dictionary(Of String, String))

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & System.Security.SecurityElement.Escape(SvyPnt.Point) & "</name>")
        StrBld.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
        StrBld.Append("<tr><td align='right'>Point:</td><td><b>" & SvyPnt.Point & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Northing:</td><td><b>" & SvyPnt.Location.Y.ToString & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Easting:</td><td><b>" & SvyPnt.Location.X.ToString & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Elevation:</td><td><b>" & SvyPnt.Location.Z.ToString & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Description:</td><td><b>" & SvyPnt.RawDescription & "</b></td></tr>")
        StrBld.Append("<tr><td><hr></td><td><hr></td></tr>")
        StrBld.Append("<tr><td align='right'>System:</td><td><b>" & DwgCod & "</b></td></tr>")
        ' The degree sign becomes an HTML entity for the balloon. The hemisphere letter is chosen
        ' by sign, so exactly 0 shows as S (or W below).
        StrBld.Append("<tr><td align='right'>Latitude:</td><td><b>" & DotNetSupp.GenFormat.FmtDmsAng(GeoPnt.Y, 2).Replace("°", "&#176;") & IIf(GeoPnt.Y > 0, " N", " S") & "</b></td></tr>")
        StrBld.Append("<tr><td align='right'>Longitude:</td><td><b>" & DotNetSupp.GenFormat.FmtDmsAng(GeoPnt.X, 2).Replace("°", "&#176;") & IIf(GeoPnt.X > 0, " E", " W") & "</b></td></tr>")
        StrBld.Append("<tr><td><hr></td><td><hr></td></tr>")

        'json dictionary info
        For Each ItmKvp As KeyValuePair(Of String, String) In SvyPnt.Extended
            StrBld.Append("<tr><td align='right'>" & ItmKvp.Key.Replace("&", "-") & ":</td><td><b>" & ItmKvp.Value.Replace("&", "&amp;") & "</b></td></tr>")
        Next

        StrBld.Append("</table>]]></description>" & vbCrLf)
        StrBld.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
        ' Refers to a shared style by id rather than defining one inline.
        StrBld.AppendLine(StrDup(5, vbTab) & "#m_ylw-pushpin")
        StrBld.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
        StrBld.AppendLine(StrDup(4, vbTab) & "<Point>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
        ' KML expects longitude before latitude. GeoPnt.X holds longitude, as the Longitude row
        ' above shows.
        StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoPnt, ""))
        StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Point>")

        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

    ''' <summary>
    ''' Writes one filled area. ColDat.Item1 colours the outline and Item2 the fill. When KmlPrp is
    ''' checked, PrpDic must contain "Name", or the dictionary indexer throws.
    ''' </summary>
    Private Sub EarthAddPolygon(ByRef StrBld As System.Text.StringBuilder,
                                ByVal GeoPts As List(Of Point3d), ByVal ColDat As DotNetSupp.GenColor.ColorPair, ByVal PrpDic As Dictionary(Of String, String))

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        If KmlPrp.Checked = True Then
            StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & System.Security.SecurityElement.Escape(PrpDic("Name")) & "</name>")
            StrBld.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
            For Each PrpItm As KeyValuePair(Of String, String) In PrpDic
                ' Ampersands in values become "+" and keys are written unchanged. This differs
                ' from the polyline method, which entity-encodes keys.
                StrBld.Append("<tr><td align='right' valign='top'>" & PrpItm.Key & ":</td><td><b>" & PrpItm.Value.Replace("&", "+") & "</b></td></tr>")
            Next
            StrBld.AppendLine("</table>]]></description>")
        End If

        StrBld.AppendLine(StrDup(4, vbTab) & "<Polygon>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
        StrBld.AppendLine(StrDup(7, vbTab) & "<coordinates>")
        ' Points are written in list order with no closing point added. KML requires a LinearRing
        ' to end on its first coordinate, so the caller's list must already be closed. Only an
        ' outer boundary is written, so holes cannot be expressed.
        For GeoIdx As Integer = 0 To GeoPts.Count - 1
            StrBld.AppendLine(StrDup(8, vbTab) & SupExtPoint3d.ToStringXY(GeoPts(GeoIdx), ""))
        Next
        StrBld.AppendLine(StrDup(7, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Polygon>")

        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
        ' The colour is first adjusted by the ColAdj amount, then converted to KML's
        ' alpha-blue-green-red order.
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(ColDat.Item1, CSng(ColAdj.Value))) & "</color>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<width>" & LinWid.Value.ToString & "</width>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(ColDat.Item2, CSng(ColAdj.Value))) & "</color>")
        ' An empty fill colour still writes a color element, but fill 0 tells the viewer to draw
        ' only the outline.
        If ColDat.Item2.IsEmpty = True Then
            StrBld.AppendLine(StrDup(6, vbTab) & "<fill>0</fill>")
        End If
        StrBld.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")

        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

    ''' <summary>
    ''' Writes an open line with an inline line style only. It has the same "Name" requirement as
    ''' the polygon method when KmlPrp is checked.
    ''' </summary>
    Private Sub EarthAddPolyline(ByRef StrBld As System.Text.StringBuilder,
                                 ByVal GeoPts As List(Of Point3d), ByVal DrwCol As System.Drawing.Color, ByVal PrpDic As Dictionary(Of String, String))

        StrBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
        If KmlPrp.Checked = True Then
            StrBld.AppendLine(StrDup(4, vbTab) & "<name>" & System.Security.SecurityElement.Escape(PrpDic("Name")) & "</name>")
            ' Unlike the polygon method, this uses AppendLine, so a line break follows the opening
            ' table tag inside the CDATA.
            StrBld.AppendLine(StrDup(4, vbTab) & "<description><![CDATA[<table>")
            For Each PrpItm As KeyValuePair(Of String, String) In PrpDic
                StrBld.Append("<tr><td align='right' valign='top'>" & PrpItm.Key.Replace("&", "&amp;") & ":</td><td><b>" & PrpItm.Value.Replace("&", "+") & "</b></td></tr>")
            Next
            StrBld.AppendLine("</table>]]></description>")
        End If

        StrBld.AppendLine(StrDup(4, vbTab) & "<LineString>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
        For GeoIdx As Integer = 0 To GeoPts.Count - 1
            StrBld.AppendLine(StrDup(6, vbTab) & SupExtPoint3d.ToStringXY(GeoPts(GeoIdx), ""))
        Next
        StrBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</LineString>")

        StrBld.AppendLine(StrDup(4, vbTab) & "<Style>")
        StrBld.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
        ' A single drawing colour serves the line, adjusted by ColAdj just as polygon outlines
        ' are, so both shape kinds shift together.
        StrBld.AppendLine(StrDup(6, vbTab) & "<color>" & DotNetSupp.GenColor.ToEarthABGR(DotNetSupp.GenColor.Adjust(DrwCol, CSng(ColAdj.Value))) & "</color>")
        StrBld.AppendLine(StrDup(6, vbTab) & "<width>" & LinWid.Value.ToString & "</width>")
        StrBld.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
        StrBld.AppendLine(StrDup(4, vbTab) & "</Style>")

        StrBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")

    End Sub

#End Region

End Class
