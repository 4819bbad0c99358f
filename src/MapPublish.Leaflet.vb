' Builds a standalone HTML page that shows chosen drawing layers on a Leaflet web map and writes
' it to the path in FilNam. Inside a read transaction, the entities on the layers picked in GeoLay
' are grouped by layer name. Their coordinates are converted to latitude and longitude through a
' ProjectX instance. Layout and colours come from form controls, and the script then adds tile
' layers, one drawing per entity chosen by its type, and click handlers. The field OidLst is
' filled from model space only when it is empty, and it is kept afterwards.
Imports System.Math
Imports System.IO

Imports Teigha.Core
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Imports DotNetSupp


Partial Public Class MapPublish
    Inherits Form

    ''' <summary>
    ''' Runs the whole export on the UI thread. The GenSystem.DoEvents calls between stages let the
    ''' form and the command-line echo repaint while the page is built.
    ''' </summary>
    Private Sub GenerateLeaf()
        ' Start time, read only by the elapsed-seconds echo at the end when a debugger is
        ' attached.
        Dim tim0 As Date = Now

        ' A blank output path skips all work and only shows a warning. The timing echo still runs
        ' afterwards.
        If FilNam.TextLength > 0 Then
            Dim OutFil As String = FilNam.Text
            ' Disabling the tabs keeps the user from changing options that are read during
            ' generation. The Finally block turns them back on.
            TabCon.Enabled = False
            GenSystem.DoEvents()
            Try

            Dim FilPct As Single = System.Convert.ToDouble(GeoFpv.Value) / 100.0

            ' ProjectX converts from the drawing's coordinate code DwgCod to "LL84". Every
            ' coordinate written to the page goes through its ToLatLon, and the Using disposes it
            ' after the file is written.
            Using pz As ProjectX = New ProjectX(DwgCod, "LL84")
                Dim db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using tx As Transaction = db.TransactionManager.StartTransaction
                    ' The initial map view is centred on the active editor's centre, converted to
                    ' latitude and longitude.
                    Dim extCen As Point3d = pz.ToLatLon(SupExtEditor.Center(SupExtEditor.ActEdt))
                    Dim strBld As System.Text.StringBuilder
                    strBld = New System.Text.StringBuilder(100000)

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Geometry ... ", False)
                    GenSystem.DoEvents()

                    Dim lynLst As List(Of ObjectId)
                    lynLst = New List(Of ObjectId)
                    Dim objSbk As SortedDictionary(Of String, List(Of ObjectId))
                    objSbk = New SortedDictionary(Of String, List(Of ObjectId))
                    ' Turns the layer names selected in GeoLay into layer ObjectIds so that
                    ' entities can be matched by LayerId. Each selected name is looked up in the
                    ' layer table, so it has to exist there.
                    With CType(db.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
                        For Each lynStr As String In GeoLay.SelectedItems
                            lynLst.Add(.Item(lynStr).GetObject(OpenMode.ForRead).ObjectId)
                        Next
                    End With

                    ' With no layer selected, the grouping stays empty. The page still gets its
                    ' layout, tile layers and handlers, but no drawing entities.
                    If lynLst.Count > 0 Then
                        ' OidLst is only filled here when it has no entries. A list already
                        ' supplied, or left over from an earlier run, therefore limits the export
                        ' to those objects.
                        If OidLst.Count = 0 Then
                            ' add all objects
                            Using itr As BlockTableRecordEnumerator = SupExtDatabase.ModelSpace(db, OpenMode.ForRead).GetEnumerator
                                While itr.MoveNext
                                    Dim oid As ObjectId = itr.Current
                                    Dim ent As Entity = oid.GetObject(OpenMode.ForRead)
                                    If lynLst.Contains(ent.LayerId) Then
                                        OidLst.Add(oid)
                                    End If
                                End While
                            End Using
                        End If

                        ' select objects on specified layers
                        For Each oid As ObjectId In OidLst
                            Dim ent As Entity = tx.GetObject(oid, OpenMode.ForRead)
                            ' The layer test is repeated because a supplied OidLst may hold
                            ' entities on layers that are not selected.
                            If lynLst.Contains(ent.LayerId) Then
                                Dim lyn As String = ent.Layer
                                ' Entities whose layer name fails GenStrings.IsValid are left out
                                ' of the page.
                                If GenStrings.IsValid(lyn) Then
                                    ' The first entity on a layer opens that layer's entry, and
                                    ' later ones are appended to the same list. SortedDictionary
                                    ' keeps its keys ordered, so entities are written layer by
                                    ' layer in sorted name order, and within a layer in OidLst
                                    ' order.
                                    If Not objSbk.ContainsKey(lyn) Then
                                        Call objSbk.Add(lyn, SupExtObjectId.ToList(ent.ObjectId))
                                    Else
                                        Dim lynOids As List(Of ObjectId) = objSbk.Item(lyn)
                                        lynOids.Add(ent.ObjectId)
                                        objSbk.Item(lyn) = lynOids
                                    End If
                                End If
                            End If 'lineLst.Contains
                        Next 'ObjectId
                    End If 'lineLst.Count > 0

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating Geometry ... Done.", True)
                    GenSystem.DoEvents()
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Survey Points ... ", False)
                    GenSystem.DoEvents()
                    ' Survey points are fetched once here and searched by position for each block
                    ' reference below.
                    Dim surPntLst As List(Of SurveyPoint) = Points.GetAll()
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining Survey Points ... Done", True)
                    GenSystem.DoEvents()

                    ' HdrTxt is a template: {FileName}, {LongDate} and {LongTime} become the
                    ' drawing's file name without extension and the current date and time in the
                    ' system's long formats. The result goes into the header unescaped, so it may
                    ' carry HTML.
                    Dim webHdr As String = HdrTxt.Text
                    webHdr = webHdr.Replace("{FileName}", Path.GetFileNameWithoutExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt())))
                    webHdr = webHdr.Replace("{LongDate}", Format(Now, "Long Date"))
                    webHdr = webHdr.Replace("{LongTime}", Format(Now, "Long Time"))

                    '<HEAD>
                    strBld.AppendLine(StrDup(0, vbTab) & "<html>")
                    ' The tab indents from StrDup only make the output readable. The count passed
                    ' is the element's nesting depth.
                    strBld.AppendLine(StrDup(1, vbTab) & "<head>")
                    strBld.AppendLine(StrDup(2, vbTab) & "<title>" & Path.GetFileNameWithoutExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt())) & "</title>")
                    strBld.AppendLine(StrDup(2, vbTab) & "<link rel='stylesheet' href='http://cdn.leafletjs.com/leaflet-0.7.3/leaflet.css' />")
                    strBld.AppendLine(StrDup(2, vbTab) & "<style rel='stylesheet' type='text/css'>")
                    strBld.AppendLine(StrDup(3, vbTab) & "body {background-color:black; margin:0px; padding:0px; width:100%; height:100%}")
                    strBld.AppendLine(StrDup(3, vbTab) & "a {color: inherit; text-decoration: inherit;}")
                    strBld.AppendLine(StrDup(3, vbTab) & ".PagBox {position:absolute; top:0px; left:0px; right:0px; bottom:0px; min-width:200px}")
                    ' Header and footer heights are pixel values, and the content box sits between
                    ' them with a one-pixel gap. Example: HdrHgt 40 and FtrHgt 30 give a 40px
                    ' header, a content box from top 41px to bottom 31px, and a 30px footer at the
                    ' bottom.
                    strBld.AppendLine(StrDup(3, vbTab) & ".HdrBox {position:absolute; width:100%; height:" & Format(HdrHgt.Value, "0") & "px; background-color:" & GenColor.ToHtmlRGB(HdrBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(HdrFor.BackColor) & "; text-align:center;}")
                    strBld.AppendLine(StrDup(3, vbTab) & ".ConBox {position:absolute; width:100%; top:" & Format(HdrHgt.Value + 1, "0") & "px; bottom:" & Format(FtrHgt.Value + 1, "0") & "px; background-color:white;}")
                    ' The content box splits into a menu column IndWid percent wide and a map
                    ' column taking the rest, placed right after it. Example: IndWid 20 gives the
                    ' menu 20% and the map 80%, starting at left 20%.
                    strBld.AppendLine(StrDup(3, vbTab) & ".ConLft {position:absolute; width:" & Format(IndWid.Value, "") & "%; height:100%; background-color:" & GenColor.ToHtmlRGB(IndBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(IndFor.BackColor) & "; overflow:auto; overflow-x:hidden; text-align:center;}")
                    strBld.AppendLine(StrDup(3, vbTab) & ".ConRgt {position:absolute; width:" & Format(100.0 - IndWid.Value, "") & "%; left:" & Format(IndWid.Value, "") & "%; height:100%; background-color:white;}")
                    strBld.AppendLine(StrDup(3, vbTab) & ".FtrBox {position:absolute; width:100%; height:" & Format(FtrHgt.Value, "0") & "px; background-color:" & GenColor.ToHtmlRGB(FtrBak.BackColor) & "; color:" & GenColor.ToHtmlRGB(FtrFor.BackColor) & "; bottom:0px; text-align:center;}")
                    strBld.AppendLine(StrDup(3, vbTab) & "<!-- body, div, table, span {font-family:" & FntNam.Text & "; font-size:" & FntSiz.Text & ";}-->")
                    strBld.AppendLine(StrDup(2, vbTab) & "</style>")
                    strBld.AppendLine(StrDup(1, vbTab) & "</head>")
                    strBld.AppendLine(StrDup(1, vbTab) & "<body>")
                    strBld.AppendLine(StrDup(2, vbTab) & "<div class='PagBox'>")
                    strBld.AppendLine(StrDup(3, vbTab) & "<div class='HdrBox'>")
                    strBld.AppendLine(StrDup(4, vbTab) & webHdr)
                    strBld.AppendLine(StrDup(3, vbTab) & "</div>")
                    strBld.AppendLine(StrDup(3, vbTab) & "<div class='ConBox'>")
                    ' This navigation column is where the click handler at the end of the script
                    ' looks for elements with pid, latlon and zoom attributes.
                    strBld.AppendLine(StrDup(4, vbTab) & "<div id='navigation' class='ConLft'>")
                    strBld.AppendLine(StrDup(4, vbTab) & "<!--MENU-->")
                    strBld.AppendLine(StrDup(4, vbTab) & "</div>")
                    ' Leaflet attaches to this div by its id 'map', and the div's size comes from
                    ' the ConRgt class.
                    strBld.AppendLine(StrDup(4, vbTab) & "<div id='map' class='ConRgt'></div>")
                    strBld.AppendLine(StrDup(3, vbTab) & "</div>")
                    strBld.AppendLine(StrDup(3, vbTab) & "<div class='FtrBox'>")
                    ' Footer text goes in unescaped, like the header.
                    strBld.AppendLine(StrDup(4, vbTab) & FtrTxt.Text)
                    strBld.AppendLine(StrDup(3, vbTab) & "</div>")
                    strBld.AppendLine(StrDup(2, vbTab) & "</div>")

                    ' The attribution link uses double quotes because it is later placed inside a
                    ' single-quoted JavaScript string, where a single quote would end that string.
                    Dim attTxt As String = "<a target=""blank"" href=""http://www.vendor.example/{LnkWrd}.htm"">{PrdNam}</a>"
                    attTxt = attTxt.Replace("{LnkWrd}", "mapworks").Replace("{PrdNam}", "MapWorks")

                    strBld.AppendLine(StrDup(2, vbTab) & "<script src='http://cdn.leafletjs.com/leaflet-0.7.3/leaflet.js'></script>")
                    strBld.AppendLine(StrDup(2, vbTab) & "<script>")
                    ' Leaflet takes a centre as [lat, lng], so the point is written Y before X.
                    ' The zoom level is inserted exactly as typed in ZomIni.
                    strBld.AppendLine(StrDup(3, vbTab) & "var map = L.map('map').setView([" & extCen.ToStringYX & "], " & ZomIni.Text & ");")
                    strBld.AppendLine(StrDup(3, vbTab) & "map.attributionControl.addAttribution('" & attTxt & "');")
                    ' "<None>" in the base-layer list means no base tiles. Otherwise the script
                    ' text in GetTileLayer's OvlStr is appended as is.
                    If LeaBak.Text <> "<None>" Then
                        Dim TilLay As OverlayData = GetTileLayer(LeaBak.Text)
                        strBld.AppendLine(TilLay.OvlStr)
                    End If
                    ' Column 0 of LeaOvl is the on/off check and column 1 is the overlay name.
                    ' Each checked row adds its overlay script, in grid order, after the base
                    ' layer.
                    For rowIdx As Integer = 0 To LeaOvl.RowCount - 1
                        If LeaOvl.Item(0, rowIdx).Value = True Then
                            Dim TilLay As OverlayData = GetTileLayer(LeaOvl.Item(1, rowIdx).Value)
                            strBld.AppendLine(TilLay.OvlStr)
                        End If
                    Next
                    ' Zoom limits are written after the tile layers and before any shapes.
                    strBld.AppendLine(StrDup(3, vbTab) & "map.options.minZoom = " & MinZom)
                    strBld.AppendLine(StrDup(3, vbTab) & "map.options.maxZoom = " & MaxZom)
                    strBld.AppendLine(StrDup(3, vbTab) & "var markers = [];")

                    For Each kvp As KeyValuePair(Of String, List(Of ObjectId)) In objSbk
                        For Each oid As ObjectId In kvp.Value
                            Dim ent As Entity = tx.GetObject(oid, OpenMode.ForRead)
                            ' Chooses the output by the last segment of the runtime type name; for
                            ' example, "Teigha.DatabaseServices.BlockReference" gives
                            ' "BlockReference". The match is exact, so any type not listed by name
                            ' falls to Case Else.
                            Select Case GenStrings.SplitLast(ent.GetType.ToString, ".")
                                Case "BlockReference"
                                    ' The entity is opened again as a BlockReference with
                                    ' openErased False and forceOpenOnLockedLayer True, so blocks
                                    ' on locked layers can still be read.
                                    Dim pntBlk As BlockReference = tx.GetObject(oid, OpenMode.ForRead, False, True)
                                    ' A block sitting at a survey point's position is matched to
                                    ' that point. Only blocks that match no survey point are
                                    ' looked up in KmlGrd.
                                    Dim pntIdx As Integer = PointList.IndexOf(surPntLst, pntBlk.Position)
                                    If pntIdx > -1 Then
                                        Dim surPnt As SurveyPoint = surPntLst.Item(pntIdx)
                                    Else
                                        ' blkFlg records whether a KmlGrd row named this block.
                                        ' Both names are upper-cased, so the match ignores case,
                                        ' and the loop stops one row short of the end, so the
                                        ' grid's last row is never compared.
                                        Dim blkFlg As Boolean = False
                                        Dim blkNam As String = pntBlk.Name.ToUpper
                                        With KmlGrd
                                            For rowIdx As Integer = 0 To .RowCount - 2
                                                If .Item("BlkNam", rowIdx).Value.ToString.ToUpper = blkNam Then
                                                    ' The matching row supplies the image file, the
                                                    ' scale and a flag for tinting by entity colour.
                                                    ' Only the first row with the block's name is used,
                                                    ' because the loop exits after it.
                                                    Dim blkPnt As Point3d = pz.ToLatLon(pntBlk.Position)
                                                    Dim imgStr As String = .Item("ImgFil", rowIdx).Value
                                                    Dim imgScl As Single = .Item("ImgScl", rowIdx).Value
                                                    Dim imgCol As Boolean = .Item("ImgCol", rowIdx).Value
                                                    ' The KML form is for Google Earth. This page is a
                                                    ' script, so the block is drawn there as a marker
                                                    ' showing the row's image at its position.
                                                    If OutKml.Checked Then
                                                        strBld.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                                        strBld.AppendLine(StrDup(4, vbTab) & "<name></name>")
                                                        Dim xDays As Dictionary(Of String, String) = SupExtEntity.GetExtended(pntBlk, "DSMW_XDATA")
                                                        For Each lnk As HyperLink In pntBlk.Hyperlinks
                                                            If Not xDays.ContainsKey(lnk.DisplayString) Then xDays.Add(lnk.DisplayString, lnk.Name)
                                                        Next
                                                        If xDays.Count > 0 Then
                                                            strBld.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                                                            For Each xdtKvp As KeyValuePair(Of String, String) In xDays
                                                                Dim attrNam As String = ""
                                                                Dim dspStr As String = xdtKvp.Key
                                                                Dim urlStr As String = xdtKvp.Value
                                                                strBld.Append("<tr><td " & attrNam & ">" & dspStr & ":</td><td><b>" & urlStr & "</b></td></tr>")
                                                            Next
                                                            strBld.Append("</table>]]></description>" & vbCrLf)
                                                        End If
                                                        strBld.AppendLine(StrDup(5, vbTab) & "<Style>")
                                                        strBld.AppendLine(StrDup(6, vbTab) & "<IconStyle>")
                                                        If imgCol Then
                                                            strBld.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "</color>")
                                                            strBld.AppendLine(StrDup(6, vbTab) & "<colorMode>normal</colorMode>")
                                                        End If
                                                        Dim ang As Double = 360.0 - GenConvert.Rad2Deg(pntBlk.Rotation)
                                                        strBld.AppendLine(StrDup(7, vbTab) & "<scale>" & imgScl.ToString & "</scale>")
                                                        strBld.AppendLine(StrDup(7, vbTab) & "<heading>" & ang.ToString & "</heading>")
                                                        strBld.AppendLine(StrDup(7, vbTab) & "<Icon>")
                                                        strBld.AppendLine(StrDup(8, vbTab) & "<href>" & imgStr & "</href>")
                                                        strBld.AppendLine(StrDup(7, vbTab) & "</Icon>")
                                                        strBld.AppendLine(StrDup(6, vbTab) & "</IconStyle>")
                                                        strBld.AppendLine(StrDup(5, vbTab) & "</Style>")
                                                        strBld.AppendLine(StrDup(4, vbTab) & "<Point>")
                                                        strBld.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                                        strBld.AppendLine(StrDup(6, vbTab) & blkPnt.ToStringXY(""))
                                                        strBld.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                                        strBld.AppendLine(StrDup(4, vbTab) & "</Point>")
                                                        strBld.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                                    Else
                                                        ' The block becomes a Leaflet marker at its
                                                        ' converted position, with the row's image as its
                                                        ' icon. JavaScriptStringEncode escapes quotes and
                                                        ' backslashes in the image path, so the path cannot
                                                        ' end the quoted iconUrl string early.
                                                        strBld.AppendLine(StrDup(3, vbTab) & "L.marker([" & blkPnt.ToStringYX & "],{")
                                                        strBld.AppendLine(StrDup(4, vbTab) & "icon: L.icon({iconUrl: '" & System.Web.HttpUtility.JavaScriptStringEncode(imgStr) & "'})")
                                                        strBld.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
                                                    End If
                                                    blkFlg = True
                                                    Exit For
                                                End If
                                            Next 'rowIdx
                                        End With 'KmlGrd
                                        If Not blkFlg Then
                                            Dim blkPlyLst As List(Of Polyline) = SupExtBlockRef.ToPolylines(pntBlk, True)
                                            For Each ply As Polyline In blkPlyLst
                                                ply.Dispose()
                                            Next
                                        End If
                                    End If

                                ' Text is drawn as outline polylines. MText is converted directly,
                                ' while DBText is first turned into a temporary MText that the
                                ' Using disposes once its outlines exist.
                                Case "DBText", "MText"
                                    Dim txtPlyLst As List(Of Polyline)
                                    If TypeOf ent Is MText Then
                                        txtPlyLst = SupExtText.ToPolylines(TryCast(ent, MText))
                                    Else
                                        Using mtx As MText = SupExtText.ToMtext(TryCast(ent, DBText))
                                            txtPlyLst = SupExtText.ToPolylines(mtx)
                                        End Using
                                    End If
                                    ' The entity's true colour is shifted by ColAdj before use,
                                    ' and the same adjustment is applied to hatches and other
                                    ' geometry below.
                                    Dim txtCol As Color = GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)
                                    ' MultiPoly receives the projection, the entity handle as an
                                    ' identifier, the colour and the outlines. It returns script
                                    ' text, which is appended as it stands.
                                    strBld.Append(MultiPoly(pz, ent.Handle.ToString(), txtCol, txtPlyLst))
                                    ' The outline polylines exist only for this output, so each is
                                    ' disposed once MultiPoly has used it.
                                    For Each ply As Polyline In txtPlyLst
                                        ply.Dispose()
                                    Next

                                ' Point entities add nothing to the page, and neither do Parcel
                                ' and ParcelSegment below.
                                Case "DBPoint"
                                    Continue For

                                Case "Hatch"
                                    Dim hat As Hatch = TryCast(ent, Hatch)
                                    If hat.PatternName.ToUpper = "SOLID" Then
                                        Dim plyLst As List(Of Polyline) = SupExtHatch.ToPolylines(hat).Select(Function(Kv) Kv.Value).ToList()
                                        Continue For

                                    Else
                                        ' Patterned hatches are written as their line segments
                                        ' through MultiLines, coloured the same way as text.
                                        Dim segLst As List(Of Segment) = SupExtHatch.ToSegments(hat)
                                        Dim hatCol As Color = GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)
                                        strBld.Append(MultiLines(pz, ent.Handle.ToString(), hatCol, segLst))
                                    End If

                                Case "Parcel", "ParcelSegment"
                                    Continue For

                                Case Else
                                    ' All other entities are reduced to a point list, and an empty
                                    ' list writes nothing.
                                    Dim ptsLst As List(Of Point3d) = SupExtEntity.Points(ent, -1.0)
                                    If ptsLst.Count > 0 Then
                                        Dim llpLst As List(Of Point3d) = pz.ToLatLon(ptsLst)
                                        If Not OutKml.Checked Then
                                            ' A Leaflet polyline lists each point as [Y, X], with
                                            ' a comma after every point but the last. Example:
                                            ' three points get commas after indices 0 and 1 and
                                            ' none after 2. The colour comes from ToJavaRGB and
                                            ' the stroke weight from LinWid.
                                            If OutLea.Checked Then
                                                strBld.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                                                For pntIdx As Integer = 0 To llpLst.Count - 1
                                                    strBld.AppendLine(StrDup(4, vbTab) & "[" & llpLst.Item(pntIdx).ToStringYX & "]" & IIf(pntIdx < llpLst.Count - 1, ",", ""))
                                                Next
                                                strBld.AppendLine(StrDup(4, vbTab) & "],{")
                                                strBld.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "',")
                                                strBld.AppendLine(StrDup(5, vbTab) & "weight: " & LinWid.Value.ToString & ",")
                                                strBld.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                                                strBld.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")

                                            ElseIf OutGmp.Checked Then
                                                strBld.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                                                strBld.AppendLine(StrDup(5, vbTab) & "path: [")
                                                For pntIdx As Integer = 0 To llpLst.Count - 1
                                                    strBld.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & llpLst.Item(pntIdx).ToStringYX & ")" & IIf(pntIdx < llpLst.Count - 1, ",", ""))
                                                Next
                                                strBld.AppendLine(StrDup(5, vbTab) & "],")
                                                strBld.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(GenColor.Adjust(SupExtEntity.TrueColor(ent), ColAdj.Value)) & "',")
                                                strBld.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                                                strBld.AppendLine(StrDup(5, vbTab) & "strokeWeight: " & LinWid.Value.ToString)
                                                strBld.AppendLine(StrDup(4, vbTab) & "});")
                                                strBld.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")

                                            End If
                                        End If 'OutKml

                                    End If 'ptsCnt > 0

                            End Select

                        Next
                    Next
                    ' Clicking the map opens one shared popup at that spot, showing its
                    ' coordinates as text.
                    strBld.AppendLine(StrDup(3, vbTab) & "var popup = L.popup();")
                    strBld.AppendLine(StrDup(3, vbTab) & "function onMapClick(e) {")
                    strBld.AppendLine(StrDup(4, vbTab) & "popup")
                    strBld.AppendLine(StrDup(5, vbTab) & ".setLatLng(e.latlng)")
                    strBld.AppendLine(StrDup(5, vbTab) & ".setContent(e.latlng.toString())")
                    strBld.AppendLine(StrDup(5, vbTab) & ".openOn(map);")
                    strBld.AppendLine(StrDup(3, vbTab) & "}")
                    strBld.AppendLine(StrDup(3, vbTab) & "map.on('click', onMapClick);")

                    ' Any click in the navigation column lands here, but only a target carrying
                    ' both latlon and zoom attributes acts. Its "lat,lon" text is split into a
                    ' two-item array for setView, and any entry in markers whose title equals the
                    ' pid has its popup opened. Returning false stops the click's default action.
                    strBld.AppendLine(StrDup(3, vbTab) & "document.getElementById('navigation').onclick = function(e) {")
                    strBld.AppendLine(StrDup(4, vbTab) & "var pid = e.target.getAttribute('pid');")
                    strBld.AppendLine(StrDup(4, vbTab) & "var pos = e.target.getAttribute('latlon');")
                    strBld.AppendLine(StrDup(4, vbTab) & "var zoom = e.target.getAttribute('zoom');")
                    strBld.AppendLine(StrDup(4, vbTab) & "if (pos && zoom) {")
                    strBld.AppendLine(StrDup(5, vbTab) & "var loc = pos.split(',');")
                    strBld.AppendLine(StrDup(5, vbTab) & "var z = parseInt(zoom);")
                    strBld.AppendLine(StrDup(5, vbTab) & "map.setView(loc, z, {animation: true});")
                    strBld.AppendLine(StrDup(5, vbTab) & "for (var i in markers){")
                    strBld.AppendLine(StrDup(6, vbTab) & "var markerID = markers[i].options.title;")
                    strBld.AppendLine(StrDup(6, vbTab) & "if (markerID == pid){markers[i].openPopup();};")
                    strBld.AppendLine(StrDup(5, vbTab) & "}")
                    strBld.AppendLine(StrDup(5, vbTab) & "return false;")
                    strBld.AppendLine(StrDup(4, vbTab) & "}")
                    strBld.AppendLine(StrDup(3, vbTab) & "}")
                    strBld.AppendLine(StrDup(2, vbTab) & "</script>")

                    strBld.AppendLine(StrDup(1, vbTab) & "</body>")
                    strBld.AppendLine(StrDup(0, vbTab) & "</html>")

                    ' Overwrites any existing file, since append is False. The encoding is
                    ' System.Text.Encoding.Default, whose meaning depends on the runtime and the
                    ' system.
                    Using fs As StreamWriter = New StreamWriter(OutFil, False, System.Text.Encoding.Default)
                        fs.Write(strBld.ToString)
                        fs.Close()
                    End Using
                    ' When ShoNow is checked, the written file is opened with its shell-associated
                    ' program, normally the default browser.
                    If ShoNow.Checked AndAlso File.Exists(OutFil) Then
                        Call System.Diagnostics.Process.Start(OutFil)
                    End If
                End Using 'tx
            End Using 'ProjectX
            Finally
            ' This runs even when a step above throws. The exception is not caught here and still
            ' reaches the caller after the tabs are re-enabled.
            TabCon.Enabled = True
            GenSystem.DoEvents()
            End Try

        Else
            MsgBox("Output file is blank!", MsgBoxStyle.Exclamation, Me.Text)

        End If

        ' Debug-only timing: the seconds since tim0, with six decimals, are echoed to the editor.
        If Debugger.IsAttached Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "GEN:" & Now.Subtract(tim0).TotalSeconds.ToString("0.000000"), True)

    End Sub

End Class
