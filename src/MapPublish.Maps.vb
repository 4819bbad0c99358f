' Builds a single HTML web-map page from the entities on the layers picked in the form and writes
' it to the path in the FilNam text box. Selected layer names become layer ids, matching entities
' are grouped by layer name, and each entity is turned, by its type, into script objects (or KML
' fragments for blocks) whose drawing coordinates ProjectX converts to latitude and longitude. All
' text is collected in one StringBuilder and written to disk at the end. GenerateMaps also uses
' the OidLst field, which other code may already have filled, and reads its options from the
' form's controls.
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports System.IO
Imports DotNetSupp

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the output path box is non-empty, otherwise it shows a warning; the form's
    ''' tabs stay disabled while it works and are re-enabled in the Finally block even if generation
    ''' throws.
    ''' </summary>
    Private Sub GenerateMaps()
        ' Start time kept for the elapsed-seconds echo at the end, which only runs under a
        ' debugger.
        Dim DtaBeg As DateTime = Now()
        If FilNam.TextLength > 0 Then
            ' From here on FilNam means this local path string, so the text box of the same name
            ' has to be reached through Me.
            Dim FilNam As String = Me.FilNam.Text
            TabCon.Enabled = False : GenSystem.DoEvents()
            Try
            Dim FilPct As Single = System.Convert.ToDouble(GeoFpv.Value) / 100
            ' Trm converts drawing points to latitude/longitude for every coordinate written below
            ' and is disposed when the Using block ends.
            Using Trm As New ProjectX(DwgCod, "LL84")
                Dim Db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using Tx As Transaction = Db.TransactionManager.StartTransaction
                    ' Ctr is the centre of the active editor's view; later its Y is used as
                    ' latitude and its X as longitude.
                    Dim Ctr As Point3d = Trm.ToLatLon(SupExtEditor.Center(ActEdt))
                    Dim Stb As New Text.StringBuilder(100000)
                    EchoString(ActEdt, "DS> Evaluating Geometry ... ", False) : GenSystem.DoEvents()
                    Dim LayLst As New List(Of ObjectId)
                    ' Entity ids grouped by layer name; because the dictionary is sorted, layers
                    ' are written to the page in name order.
                    Dim LayEnt As New SortedDictionary(Of String, List(Of ObjectId))
                    Dim LayTbl As LayerTable = Db.LayerTableId.GetObject(OpenMode.ForRead)
                    For Each NamStr As String In GeoLay.SelectedItems
                        ' Each selected name is looked up in the layer table by its name, so every
                        ' list entry is expected to exist there.
                        LayLst.Add(LayTbl(NamStr).GetObject(OpenMode.ForRead).ObjectId)
                    Next
                    ' With no layers selected LayEnt stays empty, and the page then holds only the
                    ' bare map.
                    If LayLst.Count > 0 Then
                        ' OidLst is filled from model space only when it is empty; a list already
                        ' filled elsewhere is used as it is, but the layer test below still
                        ' applies to it.
                        If OidLst.Count = 0 Then
                            Dim Btr As BlockTableRecord = ModelSpace(Db, OpenMode.ForRead)
                            For Each Oid As ObjectId In Btr
                                Dim Ent As Entity = Oid.GetObject(OpenMode.ForRead)
                                If LayLst.Contains(Ent.LayerId) Then OidLst.Add(Oid)
                            Next
                        End If
                        For Each Oid As ObjectId In OidLst
                            Dim Ent As Entity = Tx.GetObject(Oid, OpenMode.ForRead)
                            If LayLst.Contains(Ent.LayerId) Then
                                Dim LayNam As String = Ent.Layer
                                ' Entities whose layer name fails GenStrings.IsValid are left out
                                ' of the page.
                                If GenStrings.IsValid(LayNam) Then
                                    If Not LayEnt.ContainsKey(LayNam) Then
                                        LayEnt.Add(LayNam, SupExtObjectId.ToList(Ent.ObjectId))
                                    Else
                                        ' This local OidLst hides the field of the same name;
                                        ' because the list in the dictionary is the same object,
                                        ' the Add already updates the stored entry.
                                        Dim OidLst As List(Of ObjectId) = LayEnt.Item(LayNam)
                                        OidLst.Add(Ent.ObjectId) : LayEnt.Item(LayNam) = OidLst
                                    End If
                                End If
                            End If
                        Next
                    End If
                    EchoString(ActEdt, "DS> Evaluating Geometry ... Done.", True) : GenSystem.DoEvents()
                    EchoString(ActEdt, "DS> Obtaining Survey Points ... ", False) : GenSystem.DoEvents()
                    ' All survey points are fetched once so each block's insertion point can be
                    ' matched against them below.
                    Dim PtsLst As List(Of SurveyPoint) = Points.GetAll
                    EchoString(ActEdt, "DS> Obtaining Survey Points ... Done", True) : GenSystem.DoEvents()
                    Stb.AppendLine("<html>")
                    Stb.AppendLine(StrDup(1, vbTab) & "<head>")
                    Stb.AppendLine(StrDup(2, vbTab) & "<title>" & Path.GetFileNameWithoutExtension(DwgFull(ActEdt)) & "</title>")
                    Stb.AppendLine(StrDup(2, vbTab) & "<style>html, body, #map-canvas {margin: 0; padding: 0; height: 100%;}</style>")
                    ' The API key text from GmpKey goes straight into the script URL.
                    Stb.AppendLine(StrDup(3, vbTab) & "<script src='https://maps.googleapis.com/maps/api/js?key=" & GmpKey.Text & "&sensor=false'></script>")
                    Stb.AppendLine(StrDup(2, vbTab) & "<script>")
                    Stb.AppendLine(StrDup(3, vbTab) & "function initialize() {")
                    ' Zoom and map type text are inserted as typed; LatLng takes latitude first,
                    ' so for Ctr X=-80.1, Y=26.2 it writes LatLng(26.2, -80.1).
                    Stb.AppendLine(StrDup(4, vbTab) & "var mapOptions = {zoom: " & ZomIni.Text & ", center: new google.maps.LatLng(" & Ctr.Y.ToString & ", " & Ctr.X.ToString & "), mapTypeId: google.maps.MapTypeId." & SplitFirst(GmpOpt.Text, "") & "};")
                    Stb.AppendLine(StrDup(4, vbTab) & "var map = new google.maps.Map(document.getElementById('map-canvas'), mapOptions);")
                    For Each KvpEnt As KeyValuePair(Of String, List(Of ObjectId)) In LayEnt
                        For Each Oid As ObjectId In KvpEnt.Value
                            Dim Ent As Entity = Tx.GetObject(Oid, OpenMode.ForRead)
                            ' The case labels are bare class names such as BlockReference,
                            ' compared with the result of SplitLast on the full type name.
                            Select Case SplitLast(Ent.GetType.ToString, "")
                                Case "BlockReference"
                                    ' Reopened as a BlockReference with erased objects excluded
                                    ' and locked layers still opened.
                                    Dim Bkr As BlockReference = Tx.GetObject(Oid, OpenMode.ForRead, False, True)
                                    ' When a survey point lies exactly at the block's insertion
                                    ' point, that point is only looked up, and nothing is written
                                    ' for the block.
                                    Dim BkrPtr As Integer = PointList.IndexOf(PtsLst, Bkr.Position)
                                    If BkrPtr > -1 Then
                                        Dim BkrPnt As SurveyPoint = PtsLst.Item(BkrPtr)
                                    Else
                                        Dim Hnd As Boolean = False
                                        Dim BkrTyp As String = Bkr.Name.ToUpper
                                        ' The loop stops one row short of RowCount, so the grid's
                                        ' last row is never read.
                                        For Rec As Integer = 0 To KmlGrd.RowCount - 2
                                            Dim DgvVal As String = KmlGrd.Item("BlkNam", Rec).Value.ToString
                                            ' Names are compared upper-cased on both sides, and
                                            ' the first matching row is used.
                                            If DgvVal.ToUpper = BkrTyp Then
                                                Dim BkrPnt As Point3d = Trm.ToLatLon(Bkr.Position)
                                                Dim ImgFil As String = KmlGrd.Item("ImgFil", Rec).Value
                                                Dim ImgScl As Single = KmlGrd.Item("ImgScl", Rec).Value
                                                Dim ImgMap As Boolean = KmlGrd.Item("ImgCol", Rec).Value
                                                ' The KML form is for Google Earth. This page is a script, so
                                                ' the block is drawn there as a marker showing the row's image
                                                ' at its position.
                                                If OutKml.Checked Then
                                                    Stb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                                    Stb.AppendLine(StrDup(4, vbTab) & "<name></name>")
                                                    ' The description table combines the block's
                                                    ' DSMW_XDATA values with its hyperlinks; a hyperlink
                                                    ' whose display string is already a key is skipped,
                                                    ' so the XDATA value is kept.
                                                    Dim DatTbl As Dictionary(Of String, String) = SupExtEntity.GetExtended(Bkr, "DSMW_XDATA")
                                                    For Each HypLnk As HyperLink In Bkr.Hyperlinks
                                                        If Not DatTbl.ContainsKey(HypLnk.DisplayString) Then DatTbl.Add(HypLnk.DisplayString, HypLnk.Name)
                                                    Next
                                                    ' The description element is written only when there
                                                    ' is at least one entry.
                                                    If DatTbl.Count > 0 Then
                                                        Stb.Append(StrDup(4, vbTab) & "<description><![CDATA[<table>")
                                                        For Each KvpDat As KeyValuePair(Of String, String) In DatTbl
                                                            Dim STyle As String = ""
                                                            Dim FldNam As String = KvpDat.Key
                                                            Dim FldVal As String = KvpDat.Value
                                                            ' Names and values are inserted as they are inside
                                                            ' the CDATA block; STyle is empty, so the cell gets
                                                            ' only a blank attribute.
                                                            Stb.Append("<tr><td " & STyle & ">" & FldNam & ":</td><td><b>" & FldVal & "</b></td></tr>")
                                                        Next
                                                        Stb.Append("</table>]]></description>" & vbNewLine)
                                                    End If
                                                    Stb.AppendLine(StrDup(5, vbTab) & "<Style>")
                                                    Stb.AppendLine(StrDup(6, vbTab) & "<IconStyle>")
                                                    ' When the row's ImgCol is set, the icon is tinted
                                                    ' with the entity's colour, adjusted by ColAdj and
                                                    ' written in KML's alpha-blue-green-red order.
                                                    If ImgMap Then
                                                        Stb.AppendLine(StrDup(6, vbTab) & "<color>" & GenColor.ToEarthABGR(GenColor.Adjust(SupExtEntity.TrueColor(Ent), System.Convert.ToSingle(ColAdj.Value))) & "</color>")
                                                        Stb.AppendLine(StrDup(6, vbTab) & "<colorMode>normal</colorMode>")
                                                    End If
                                                    ' The heading is 360 minus the block rotation in
                                                    ' degrees; a rotation of pi/2 (90 degrees) gives
                                                    ' 270.
                                                    Dim ImgRot As Double = 360 - GenConvert.Rad2Deg(Bkr.Rotation)
                                                    Stb.AppendLine(StrDup(7, vbTab) & "<scale>" & ImgScl.ToString & "</scale>")
                                                    Stb.AppendLine(StrDup(7, vbTab) & "<heading>" & ImgRot.ToString & "</heading>")
                                                    Stb.AppendLine(StrDup(7, vbTab) & "<Icon>")
                                                    Stb.AppendLine(StrDup(8, vbTab) & "<href>" & ImgFil & "</href>")
                                                    Stb.AppendLine(StrDup(7, vbTab) & "</Icon>")
                                                    Stb.AppendLine(StrDup(6, vbTab) & "</IconStyle>")
                                                    Stb.AppendLine(StrDup(5, vbTab) & "</Style>")
                                                    Stb.AppendLine(StrDup(4, vbTab) & "<Point>")
                                                    Stb.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                                    ' Unlike the Y-first LatLng calls, KML coordinates
                                                    ' put longitude first, so X leads here.
                                                    Stb.AppendLine(StrDup(6, vbTab) & BkrPnt.ToStringXY(""))
                                                    Stb.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                                    Stb.AppendLine(StrDup(4, vbTab) & "</Point>")
                                                    Stb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                                Else
                                                    Stb.AppendLine(StrDup(4, vbTab) & "var MrkObj = new google.maps.Marker({")
                                                    Stb.AppendLine(StrDup(5, vbTab) & "position: new google.maps.LatLng(" & BkrPnt.ToStringYX & "),")
                                                    ' The image path is escaped as a JavaScript string
                                                    ' so quotes or backslashes in it cannot end the
                                                    ' literal early.
                                                    Stb.AppendLine(StrDup(5, vbTab) & "icon: '" & System.Web.HttpUtility.JavaScriptStringEncode(ImgFil) & "'")
                                                    Stb.AppendLine(StrDup(4, vbTab) & "});")
                                                    Stb.AppendLine(StrDup(4, vbTab) & "MrkObj.setMap(map);")
                                                End If
                                                Hnd = True : Exit For
                                            End If
                                        Next
                                        ' A block drawn from a grid row skips the explode step and
                                        ' goes on to the next entity.
                                        If Hnd Then Continue For
                                        ' Blocks with no grid row are exploded into polylines that
                                        ' are disposed at once, so they add nothing to the page.
                                        Dim XplLst As List(Of Polyline) = Bkr.ToPolylines(True)
                                        For Each Pb As Polyline In XplLst
                                            Pb.Dispose()
                                        Next
                                        Continue For
                                    End If
                                ' Text is drawn as outline polylines; DBText is first converted to
                                ' a temporary MText, which the Using block disposes once its
                                ' outlines are taken.
                                Case "DBText", "MText"
                                    Dim TxtPlw As List(Of Polyline)
                                    If TypeOf Ent Is MText Then
                                        TxtPlw = CType(Ent, MText).ToPolylines
                                    Else
                                        Using Mte As MText = CType(Ent, DBText).ToMtext
                                            TxtPlw = Mte.ToPolylines
                                        End Using
                                    End If
                                    Dim TxtCol As Color = GenColor.Adjust(SupExtEntity.TrueColor(Ent), System.Convert.ToSingle(ColAdj.Value))
                                    ' The entity handle is passed with the colour and outlines so
                                    ' MultiPoly can build the script text for this entity.
                                    Stb.Append(MultiPoly(Trm, Ent.Handle.ToString, TxtCol, TxtPlw))
                                    ' The outline polylines are disposed only after MultiPoly has
                                    ' used them.
                                    For Each TxtPlo As Polyline In TxtPlw : TxtPlo.Dispose() : Next
                                ' Points, parcels and parcel segments have empty cases, so they
                                ' produce no output and do not fall into the generic vertex case.
                                Case "DBPoint"
                                Case "Hatch"
                                    Dim Htc As Hatch = Ent
                                    ' A solid hatch only builds the list of its boundary
                                    ' polylines; only pattern hatches write output, as separate
                                    ' line segments through MultiLines.
                                    If Htc.PatternName.ToUpper = "SOLID" Then
                                        ' ToPolylines returns key/value pairs, and only the
                                        ' polylines are kept.
                                        Dim PolLst As List(Of Polyline) = Htc.ToPolylines.Select(Function(Kv) Kv.Value).ToList()
                                    Else
                                        Dim SegLst As List(Of Segment) = Htc.ToSegments
                                        Dim LinCol As Color = GenColor.Adjust(SupExtEntity.TrueColor(Ent), System.Convert.ToSingle(ColAdj.Value))
                                        Stb.Append(MultiLines(Trm, Ent.Handle.ToString, LinCol, SegLst))
                                    End If
                                Case "Parcel"
                                Case "ParcelSegment"
                                Case Else
                                    ' Every other type is drawn from its vertex list; an entity
                                    ' with no vertices writes nothing.
                                    Dim VtxLst As List(Of Point3d) = Ent.Points(-1)
                                    If VtxLst.Count > 0 Then
                                        Dim GmpLst As List(Of Point3d) = Trm.ToLatLon(VtxLst)
                                        ' With KML output chosen, nothing is written for these
                                        ' entities.
                                        If OutKml.Checked Then
                                        Else
                                            ' Leaflet output is checked first; if neither Leaflet
                                            ' nor Google Maps is chosen, the entity adds nothing.
                                            If OutLea.Checked Then
                                                Stb.AppendLine(StrDup(3, vbTab) & "L.polyline([")
                                                ' A comma follows every vertex except the last;
                                                ' three vertices give commas after the first two
                                                ' only.
                                                For VtxPtr As Integer = 0 To GmpLst.Count - 1
                                                    Stb.AppendLine(StrDup(4, vbTab) & "[" & GmpLst.Item(VtxPtr).ToStringYX & "]" & IIf(VtxPtr < GmpLst.Count - 1, ",", ""))
                                                Next
                                                Stb.AppendLine(StrDup(4, vbTab) & "],{")
                                                ' Leaflet takes the colour from ToJavaRGB, while the
                                                ' Google Maps branch below uses ToHtmlRGB.
                                                Stb.AppendLine(StrDup(5, vbTab) & "color: '" & GenColor.ToJavaRGB(GenColor.Adjust(SupExtEntity.TrueColor(Ent), System.Convert.ToSingle(ColAdj.Value))) & "',")
                                                Stb.AppendLine(StrDup(5, vbTab) & "weight: " & LinWid.Value.ToString & ",")
                                                Stb.AppendLine(StrDup(5, vbTab) & "opacity: 1.0")
                                                Stb.AppendLine(StrDup(3, vbTab) & "}).addTo(map);")
                                            ElseIf OutGmp.Checked Then
                                                Stb.AppendLine(StrDup(4, vbTab) & "var PthObj = new google.maps.Polyline({")
                                                Stb.AppendLine(StrDup(5, vbTab) & "path: [")
                                                For VtxPtr As Integer = 0 To GmpLst.Count - 1
                                                    Stb.AppendLine(StrDup(6, vbTab) & "new google.maps.LatLng(" & GmpLst.Item(VtxPtr).ToStringYX & ")" & IIf(VtxPtr < GmpLst.Count - 1, ",", ""))
                                                Next
                                                Stb.AppendLine(StrDup(5, vbTab) & "],")
                                                Stb.AppendLine(StrDup(5, vbTab) & "strokeColor: '" & GenColor.ToHtmlRGB(GenColor.Adjust(SupExtEntity.TrueColor(Ent), System.Convert.ToSingle(ColAdj.Value))) & "',")
                                                Stb.AppendLine(StrDup(5, vbTab) & "strokeOpacity: 1.0,")
                                                Stb.AppendLine(StrDup(5, vbTab) & "strokeWeight: " & LinWid.Value.ToString)
                                                Stb.AppendLine(StrDup(4, vbTab) & "});")
                                                Stb.AppendLine(StrDup(4, vbTab) & "PthObj.setMap(map);")
                                            End If
                                        End If
                                    End If
                            End Select
                        Next
                    Next
                    ' Closes initialize() and has the map API call it once the window has loaded.
                    Stb.AppendLine(StrDup(3, vbTab) & "}")
                    Stb.AppendLine(StrDup(3, vbTab) & "google.maps.event.addDomListener(window, 'load', initialize);")
                    Stb.AppendLine(StrDup(2, vbTab) & "</script>")
                    Stb.AppendLine(StrDup(1, vbTab) & "</head>")
                    Stb.AppendLine(StrDup(1, vbTab) & "<body>")
                    Stb.AppendLine(StrDup(2, vbTab) & "<div id='map-canvas'></div>")
                    Stb.AppendLine(StrDup(1, vbTab) & "</body>")
                    Stb.AppendLine("</html>")
                    ' The file is overwritten, not appended to, using the system's default ANSI
                    ' encoding.
                    Using Sw As New StreamWriter(FilNam, False, System.Text.Encoding.Default)
                        Sw.Write(Stb.ToString) : Sw.Close()
                    End Using
                    ' The written page is opened with the program associated with its extension,
                    ' and only if the file exists.
                    If ShoNow.Checked Then If File.Exists(FilNam) Then Process.Start(FilNam)
                End Using
            End Using
            Finally
            ' Re-enables the tabs whether generation finished or threw.
            TabCon.Enabled = True : GenSystem.DoEvents()
            End Try
        Else
            ' Reached when the output path box is empty; nothing is generated.
            MsgBox("Output file is blank!", vbExclamation, Me.Text)
        End If
        ' Elapsed time since the start, in seconds to six decimals, echoed only while a debugger
        ' is attached.
        If Debugger.IsAttached Then EchoString(ActEdt, "GEN:" & Now.Subtract(DtaBeg).TotalSeconds.ToString("0.000000"), True)
    End Sub

End Class
