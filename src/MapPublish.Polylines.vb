' Turns a list of polylines into a text fragment for one of three web map outputs, chosen by which
' option is checked: KML, Leaflet JavaScript or Google Maps JavaScript. Each polyline's points are
' taken from the curve, projected to latitude and longitude by the project object, and written one
' vertex per line with tab indentation. The line colour comes from the caller and the width from
' LinWid. If none of the three options is checked, the result is an empty string.
Imports System.Text
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    Private Structure OverlayData
        Dim OvlStr As String
        Dim MinZom As Integer
        Dim MaxZom As Integer
    End Structure

    ''' <summary>
    ''' The KML branch wraps all polylines in one Placemark with a MultiGeometry, so they share
    ''' EntNam and a single style. The Leaflet and Google branches emit one independent object per
    ''' polyline and do not use EntNam.
    ''' </summary>
    Private Function MultiPoly(ByRef PrjObj As ProjectX, ByVal EntNam As String, ByVal UseCol As Color, ByVal PlnLst As List(Of Polyline)) As String
        Dim S As New StringBuilder
        If OutKml.Checked Then
            S.AppendLine(StrDup(3, vbTab) & "<Placemark>")
            S.AppendLine(StrDup(4, vbTab) & "<name>" & EntNam & "</name>")
            S.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
            For Each SglPln As Polyline In PlnLst
                Dim EdtCrv As List(Of Point3d) = SupExtCurve.Points(SglPln)
                Dim LatLon As List(Of Point3d) = PrjObj.ToLatLon(EdtCrv)
                S.AppendLine(StrDup(5, vbTab) & "<LineString>")
                S.AppendLine(StrDup(6, vbTab) & "<coordinates>")
                For ItmIdx As Integer = 0 To LatLon.Count - 1
                    ' KML coordinates list longitude first, so this branch uses XY order, while
                    ' the Leaflet and Google branches use YX because they take latitude first.
                    S.AppendLine(StrDup(7, vbTab) & SupExtPoint3d.ToStringXY(LatLon(ItmIdx), ""))
                Next ItmIdx
                S.AppendLine(StrDup(6, vbTab) & "</coordinates>")
                S.AppendLine(StrDup(5, vbTab) & "</LineString>")
            Next SglPln
            S.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
            S.AppendLine(StrDup(4, vbTab) & "<Style>")
            S.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
            ' KML expects an alpha-blue-green-red hex colour, so it needs a different converter
            ' from the two JavaScript branches.
            S.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(UseCol) & "</color>")
            S.AppendLine(StrDup(6, vbTab) & "<width>" & LinWid.Value.ToString() & "</width>")
            S.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
            S.AppendLine(StrDup(4, vbTab) & "</Style>")
            S.AppendLine(StrDup(3, vbTab) & "</Placemark>")
        ElseIf OutLea.Checked Then
            For Each SglPln As Polyline In PlnLst
                Dim EdtCrv As List(Of Point3d) = SupExtCurve.Points(SglPln)
                Dim LatLon As List(Of Point3d) = PrjObj.ToLatLon(EdtCrv)
                S.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                For ItmIdx As Integer = 0 To LatLon.Count - 1
                    ' The comma is left off the last vertex. With three points, items 0 and 1 get
                    ' a comma and item 2 gets none.
                    S.AppendLine(StrDup(4, vbTab) & "[" & SupExtPoint3d.ToStringYX(LatLon(ItmIdx)) & "]" & IIf(ItmIdx < LatLon.Count - 1, ",", ""))
                Next ItmIdx
                S.AppendLine(StrDup(4, vbTab) & "],{")
                S.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(UseCol) & "',")
                S.AppendLine(StrDup(5, vbTab) & "weight: " & LinWid.Value.ToString() & ",")
                S.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                S.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
            Next SglPln
        ElseIf OutGmp.Checked Then
            For Each SglPln As Polyline In PlnLst
                Dim EdtCrv As List(Of Point3d) = SupExtCurve.Points(SglPln)
                Dim LatLon As List(Of Point3d) = PrjObj.ToLatLon(EdtCrv)
                ' PthObj is redeclared on every pass, which works only because setMap is called
                ' right after each object is built.
                S.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                S.AppendLine(StrDup(5, vbTab) & "path: [")
                For ItmIdx As Integer = 0 To LatLon.Count - 1
                    S.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & SupExtPoint3d.ToStringYX(LatLon(ItmIdx)) & ")" & IIf(ItmIdx < LatLon.Count - 1, ",", ""))
                Next ItmIdx
                S.AppendLine(StrDup(5, vbTab) & "],")
                S.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(UseCol) & "',")
                S.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                S.AppendLine(StrDup(5, vbTab) & "strokeWeight: " & LinWid.Value.ToString)
                S.AppendLine(StrDup(4, vbTab) & "});")
                S.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
            Next SglPln
        End If
        Return S.ToString
    End Function

End Class
