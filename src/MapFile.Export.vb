' Writes the entities held in _EntLst to a map or GIS exchange file, choosing the format from the
' file name's extension. Every branch reads each entity's vertices through SupExtEntity.Points and
' writes them as text or through a shape writer, wrapping the loop in a ProgressInit, ProgressBump
' and ProgressStop sequence on the active editor. The GeoJSON, GPX and OSM branches need a drawing
' coordinate code from Project.DwgCodeGet and convert vertices through ProjectX into lat/lon;
' without that code they report an error and return False. JsonText and MossField are formatting
' helpers used only by the GeoJSON and MOSS branches.
Imports System.Text
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Imports DotNetSupp

Partial Public Class MapFile


    '+++ Export Functions
    Public Function Export(ByVal FilNam As String) As Boolean
        ' OK starts True and only the GeoJSON, GPX and OSM branches can set it False, so every
        ' other format, and an extension matched by no Case (where nothing is written), ends with
        ' the success message and a True result.
        Dim OK As Boolean = True
        ' Start time for the elapsed-seconds figure printed in the final message.
        Dim StartTime As Date = Now
        '
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing Shape File ... ", False)
        ' Lets the editor repaint so the echoed message appears before a long export loop starts.
        GenSystem.DoEvents()
        '
        Dim Extension As String = IO.Path.GetExtension(FilNam).ToUpper()
        Select Case Extension
            Case ".BLN"
                ' BLN output is one header line "count,1" per entity followed by one "x,y" line
                ' per vertex; Z is dropped.
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                Using Writer As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    For Each SelEntity As Entity In _EntLst
                        Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)
                        ' For a three-vertex polyline this writes "3,1", and the loop below writes
                        ' three coordinate lines.
                        Writer.WriteLine(VtxLst.Count.ToString() & ",1")
                        For Each VtxPnt As Point3d In VtxLst
                            ' Invariant culture keeps the decimal point a period, so the comma
                            ' stays an unambiguous field separator on any system locale.
                            Writer.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1}", VtxPnt.X, VtxPnt.Y))
                        Next
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    Writer.Close()
                End Using
            Case ".FLT"
                Using mapWriter As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                    ' FLT output starts with this single comment line, then lists every vertex
                    ' with X, Y and Z separated by spaces.
                    mapWriter.WriteLine("# Autodesk User Defined Breakline File")
                    For Each ent As Entity In _EntLst
                        Dim verts As List(Of Point3d) = SupExtEntity.Points(ent, 0)
                        For i As Integer = 0 To verts.Count - 1
                            Dim pnt As Point3d = verts.Item(i)
                            ' The first vertex of each entity carries an "S" prefix and later ones
                            ' a space, which is how the file marks where one breakline ends and
                            ' the next starts: "S10 20 0" then " 11 21 0".
                            Dim prefix As String = IIf(i = 0, "S", " ")
                            mapWriter.WriteLine(prefix & String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", pnt.X, pnt.Y, pnt.Z))
                        Next
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    mapWriter.Close()
                End Using
            Case ".GEOJSON"
                ' GeoJSON coordinates must be geographic, so the branch needs the drawing's
                ' coordinate code before anything is written; an invalid code skips to the error
                ' message and no file is created.
                Dim srcCode As String = Project.DwgCodeGet
                If GenStrings.IsValid(srcCode) Then
                    Dim entCount As Integer = 0
                    ' The whole document is built in memory with single quotes and written in one
                    ' step at the end, so a failure during the loop leaves no partial file.
                    Dim data As New Text.StringBuilder(100000)
                    data.AppendLine("{'type': 'FeatureCollection', 'features': [")
                    ' ProjectX converts from the drawing's system to "LL84"; the Using block
                    ' disposes it once every entity has been converted.
                    Using proj As New ProjectX(srcCode, "LL84")
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                        For Each ent As Entity In _EntLst
                            Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(ent, -1)
                            ' Clockwise vertex lists are reversed before conversion, so rings
                            ' reach the output counter-clockwise.
                            If SupExtPoint3d.Clockwise(VtxLst) Then VtxLst.Reverse()
                            ' In the converted points X is longitude and Y latitude, which is why
                            ' coordinates are written X first.
                            Dim entLL As List(Of Point3d) = proj.ToLatLon(VtxLst)
                            '
                            Dim props As Dictionary(Of String, String) = SupExtEntity.GetExtended(ent, "DSMW_XDATA")

                            ' An entity with text gets a "text" property; one with neither text
                            ' nor extended data gets its handle in hex instead, so no feature ends
                            ' up with an empty property block.
                            If SupExtEntity.HasText(ent) Then
                                props.Add("text", SupExtEntity.GetText(ent, False))
                            ElseIf props.Count = 0 Then
                                ' Handle value 255 becomes "FF".
                                props.Add("handle", ent.ObjectId.Handle.Value.ToString("X"))
                            End If
                            '
                            data.AppendLine(StrDup(1, vbTab) & "{'type': 'Feature', 'geometry': {")
                            ' A single converted vertex becomes a Point with one coordinate pair
                            ' and no ring brackets.
                            If entLL.Count = 1 Then
                                data.AppendLine(StrDup(2, vbTab) & "'type': 'Point', 'coordinates':")
                                data.AppendLine(StrDup(3, vbTab) & "[" & entLL.Item(0).X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & entLL.Item(0).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "]")
                            Else
                                ' A closed vertex list becomes a Polygon whose single ring needs
                                ' the extra "[[" nesting; an open one becomes a LineString with
                                ' one bracket level.
                                If Not SupExtPoint3d.IsClosed(entLL) Then
                                    data.AppendLine(StrDup(2, vbTab) & "'type': 'LineString', 'coordinates': [")
                                Else
                                    data.AppendLine(StrDup(2, vbTab) & "'type': 'Polygon', 'coordinates': [[")
                                End If
                                For i As Integer = 0 To entLL.Count - 1
                                    data.Append(StrDup(3, vbTab) & "[" & entLL.Item(i).X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & entLL.Item(i).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "]")
                                    ' A comma follows every pair except the last, so three
                                    ' vertices give two commas.
                                    data.AppendLine(IIf(i < entLL.Count - 1, ",", ""))
                                Next
                                ' Closing brackets mirror the opening choice; IsClosed is asked
                                ' again on the same list, so both answers match.
                                If Not SupExtPoint3d.IsClosed(entLL) Then
                                    data.AppendLine(StrDup(2, vbTab) & "]")
                                Else
                                    data.AppendLine(StrDup(2, vbTab) & "]]")
                                End If
                            End If
                            data.AppendLine(StrDup(2, vbTab) & "},'properties': {")
                            For Each pair As KeyValuePair(Of String, String) In props
                                data.AppendLine(StrDup(3, vbTab) & "'" & JsonText(pair.Key) & "': '" & JsonText(pair.Value) & "'")
                            Next
                            data.AppendLine(StrDup(2, vbTab) & "}")
                            data.AppendLine(StrDup(1, vbTab) & "}")
                            entCount += 1
                            ' The separator is added only while entCount is below the list size,
                            ' so no comma follows the last feature; with 3 entities, commas follow
                            ' the first and second.
                            If entCount < _EntLst.Count Then data.AppendLine(StrDup(1, vbTab) & ",")
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    End Using
                    ' Closes the features array and the FeatureCollection object opened before the
                    ' loop.
                    data.AppendLine("]}")
                    Using Writer As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                        ' Every single quote in the built text becomes a double quote here;
                        ' quotes inside property names and values were escaped when added. The
                        ' JSON is built with single quotes throughout and only converted on write.
                        Writer.Write(data.ToString().Replace("'", """"))
                        Writer.Close()
                        OK = True
                    End Using
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    OK = False
                End If
            Case ".GML"
                ' The GML branch writes projected drawing coordinates with EPSG references built
                ' from the drawing code; it does not check whether that code is set.
                Dim output As String = FilNam
                ' Extents of all entities fill the collection's boundedBy envelope.
                Dim extents As Extents3d = SupExtEntity.Extents(_EntLst)

                Dim sourceCode As String = Project.DwgCodeGet()

                Dim data As New Text.StringBuilder(100000)
                Dim entry As New Text.StringBuilder(1000)

                ' Only the base name of the file is used; "my map.gml" gives "my map", referenced
                ' as "my map.xsd" in schemaLocation.
                Dim schemaName As String = IO.Path.GetFileNameWithoutExtension(IO.Path.ChangeExtension(output, ".xsd"))
                ' Spaces become underscores and EncodeLocalName is applied where it is used, so
                ' the base name can serve as the ogr feature element name: "my map" becomes
                ' "my_map".
                Dim targetName As String = IO.Path.GetFileNameWithoutExtension(output).Replace(" ", "_")

                ' Every attribute here uses single quotes; they are all turned into double quotes
                ' when the file is written.
                data.AppendLine(StrDup(0, vbTab) & "<?xml version='1.0' encoding='UTF-8'?>")
                data.AppendLine(StrDup(0, vbTab) & "<gml:FeatureCollection xmlns:xsi='http://www.w3c.org/2001/XMLSchema-instance' xsi:schemaLocation='" & schemaName & ".xsd' xmlns:ogr='http://ogr.maptools.org/' xmlns:gml='http://www.opengis.net/gml'>")
                data.AppendLine(StrDup(1, vbTab) & "<gml:boundedBy>")
                ' The envelope uses srsDimension 3 and, as the format strings show, writes each
                ' corner as Y, X, Z.
                data.AppendLine(StrDup(2, vbTab) & "<gml:Envelope srsName='EPSG:" & sourceCode & "' srsDimension='3'>")
                data.AppendLine(StrDup(3, vbTab) & String.Format(System.Globalization.CultureInfo.InvariantCulture, "<gml:lowerCorner>{0} {1} {2}</gml:lowerCorner>", extents.MinPoint.Y, extents.MinPoint.X, extents.MinPoint.Z))
                data.AppendLine(StrDup(3, vbTab) & String.Format(System.Globalization.CultureInfo.InvariantCulture, "<gml:upperCorner>{0} {1} {2}</gml:upperCorner>", extents.MaxPoint.Y, extents.MaxPoint.X, extents.MaxPoint.Z))
                data.AppendLine(StrDup(2, vbTab) & "</gml:Envelope>")
                data.AppendLine(StrDup(1, vbTab) & "</gml:boundedBy>")

                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Exporting: ", _EntLst.Count)
                For Each ent As Entity In _EntLst

                    Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(ent, 0)
                    data.AppendLine(StrDup(1, vbTab) & "<gml:featureMember>")
                    If VtxLst.Count = 1 Then
                        ' gml:id takes the handle's numeric value in decimal.
                        data.AppendLine(StrDup(2, vbTab) & "<gml:Point gml:id='" & ent.ObjectId.Handle.Value & "' srsName='http://www.opengis.net/def/crs/EPSG/0/" & sourceCode & "'>")
                        data.AppendLine(StrDup(3, vbTab) & String.Format(System.Globalization.CultureInfo.InvariantCulture, "<gml:pos srsDimension='3'>{0} {1} {2}</gml:pos>", VtxLst.Item(0).X, VtxLst.Item(0).Y, VtxLst.Item(0).Z))
                        data.AppendLine(StrDup(2, vbTab) & "</gml:Point>")
                    Else
                        Dim posList As String = ""
                        For i As Integer = 0 To VtxLst.Count - 1
                            ' A space goes before every triple except the first, so posList holds
                            ' "x y z x y z ..." with no leading separator.
                            posList &= IIf(i > 0, " ", "")
                            posList &= String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", VtxLst.Item(i).X, VtxLst.Item(i).Y, VtxLst.Item(i).Z)
                        Next
                        ' Multi-vertex entities go inside an ogr element named after the file,
                        ' holding a curveProperty with one LineString, whether the entity is open
                        ' or closed.
                        data.AppendLine(StrDup(2, vbTab) & "<ogr:" & System.Xml.XmlConvert.EncodeLocalName(targetName) & " gml:id='" & ent.ObjectId.Handle.Value & "'>")
                        data.AppendLine(StrDup(2, vbTab) & "<gml:curveProperty>")
                        data.AppendLine(StrDup(3, vbTab) & "<gml:LineString srsName='EPSG:" & sourceCode & "' srsDimension='3'>")
                        data.AppendLine(StrDup(4, vbTab) & "<gml:posList>" & posList.Trim() & "</gml:posList>")
                        data.AppendLine(StrDup(3, vbTab) & "</gml:LineString>")
                        data.AppendLine(StrDup(2, vbTab) & "</gml:curveProperty>")
                        data.AppendLine(StrDup(2, vbTab) & "</ogr:" & System.Xml.XmlConvert.EncodeLocalName(targetName) & ">")
                    End If
                    data.AppendLine(StrDup(1, vbTab) & "</gml:featureMember>")
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                data.AppendLine(StrDup(0, vbTab) & "</gml:FeatureCollection>")
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                ' WriteAllText writes UTF-8 without a byte-order mark, matching the declaration;
                ' the quote swap is safe because no single quotes come from entity data in this
                ' branch.
                System.IO.File.WriteAllText(output, data.ToString.Replace("'", """"))

            Case ".GPX"
                Dim targetCode As String = Project.DwgCodeGet()
                If GenStrings.IsValid(targetCode) Then
                    ' UTF8Encoding(False) writes no byte-order mark, matching the encoding
                    ' declared in the first line.
                    Using Writer As New IO.StreamWriter(FilNam, False, New System.Text.UTF8Encoding(False))
                        Using proj As New ProjectX(targetCode, "LL84")
                            Writer.WriteLine("<?xml version='1.0' encoding='utf-8'?>")
                            ' The creator attribute carries the running application's version
                            ' string.
                            Writer.WriteLine("<gpx version='1.1' creator='AlreMex MapWorks http://www.alremex.example " & My.Application.Info.Version.ToString() & "'>")

                            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                            For Each ent As Entity In _EntLst

                                Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(ent, 0)
                                Dim entLL As List(Of Point3d) = proj.ToLatLon(VtxLst)
                                ' The timestamp is taken once per entity, so every point of one
                                ' track shares the same time.
                                Dim iStrMTF As String = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ")

                                ' Extended data read here is written only for tracks; waypoints
                                ' get no extensions.
                                Dim props As Dictionary(Of String, String) = SupExtEntity.GetExtended(ent, "DSMW_XDATA")


                                ' A single converted vertex becomes a bare waypoint with latitude
                                ' and longitude only, no elevation.
                                If entLL.Count = 1 Then
                                    Writer.WriteLine("  <wpt lat='" & entLL.Item(0).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' lon='" & entLL.Item(0).X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'></wpt>")
                                Else
                                    Writer.WriteLine("  <trk>")
                                    ' Each track is named after the entity's handle.
                                    Writer.WriteLine("    <name>" & ent.ObjectId.Handle.ToString() & "</name>")
                                    Writer.WriteLine("    <trkseg>")

                                    For Each pnt As Point3d In entLL
                                        Writer.Write("      <trkpt lat='" & pnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' lon='" & pnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'>")
                                        Writer.Write("<ele>" & pnt.Z.ToString(System.Globalization.CultureInfo.InvariantCulture) & "</ele>")
                                        Writer.Write("<time>" & iStrMTF & "</time>")
                                        Writer.WriteLine("</trkpt>")
                                    Next

                                    ' Extensions are written inside trkseg after the points;
                                    ' EncodeLocalName makes each key a legal element name and
                                    ' SecurityElement.Escape escapes markup characters in the
                                    ' value.
                                    If props.Count > 0 Then
                                        Writer.WriteLine("      <extensions>")
                                        For Each pair As KeyValuePair(Of String, String) In props
                                            Writer.Write("    <" & System.Xml.XmlConvert.EncodeLocalName(pair.Key) & ">")
                                            Writer.Write(System.Security.SecurityElement.Escape(pair.Value))
                                            Writer.WriteLine("</" & System.Xml.XmlConvert.EncodeLocalName(pair.Key) & ">")
                                        Next
                                        Writer.WriteLine("      </extensions>")
                                    End If

                                    Writer.WriteLine("    </trkseg>")
                                    Writer.WriteLine("  </trk>")
                                End If

                                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                            Next

                            ' The root element is closed after the loop, so every waypoint and
                            ' track sits inside one gpx element.
                            Writer.WriteLine("</gpx>")
                            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        End Using
                        Writer.Close()
                        OK = True
                    End Using
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    OK = False
                End If
            Case ".LF"
                ' LF output lists each entity as its decimal handle, one indented line per vertex,
                ' then "END".
                Using IDXWriter As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                    For Each SelEntity As Entity In _EntLst
                        Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)
                        IDXWriter.WriteLine(SelEntity.ObjectId.Handle.Value.ToString())
                        For Each VtxPnt As Point3d In VtxLst
                            ' Coordinates are rounded to two decimals, so 1234.567 is written as
                            ' "1234.57".
                            IDXWriter.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "  {0:0.00}  {1:0.00}  {2:0.00}", VtxPnt.X, VtxPnt.Y, VtxPnt.Z))
                        Next
                        IDXWriter.WriteLine("END")
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    IDXWriter.Close()
                End Using
            Case ".MIF"
                '++++++++++++++++++++++++++++++++++++++++++++
                'MIF Limitations:
                '   Data file limited to 255 Fields and 16,384 characters
                Dim FieldName As New List(Of String)
                ' DatSet drives both the Columns count in the MIF header and whether the MID file
                ' gets any lines.
                Dim DatSet As New Dictionary(Of String, Integer)
                ' The Bounds line comes from the active editor's extents, not from the exported
                ' entities.
                Dim IExtent As Teigha.DatabaseServices.Extents3d = SupExtEditor.Extents(SupExtEditor.ActEdt)

                Dim MIDName As String
                Using IMIWriter As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    IMIWriter.WriteLine("VERSION 300")
                    ' InQuotes wraps each header value in double quotes, giving lines such as
                    ' DELIMITER ",".
                    IMIWriter.WriteLine("Charset " & GenStrings.InQuotes("WindowsLatin1", """"))
                    IMIWriter.WriteLine("DELIMITER " & GenStrings.InQuotes(",", """"))
                    IMIWriter.WriteLine("CoordSys Nonearth")
                    IMIWriter.WriteLine("Units " & GenStrings.InQuotes("Feet", """"))
                    IMIWriter.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "Bounds ({0},{1}) ({2},{3})", IExtent.MinPoint.X, IExtent.MinPoint.Y, IExtent.MaxPoint.X, IExtent.MaxPoint.Y))

                    'Output column/field definition count and array
                    IMIWriter.WriteLine("Columns " & DatSet.Count)
                    For Each IKey As KeyValuePair(Of String, Integer) In DatSet
                        'Output column/field definition
                        IMIWriter.WriteLine(String.Format("  {0} char({1})", IKey.Key, IKey.Value))
                    Next
                    IMIWriter.WriteLine("DATA")

                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                    For Each SelEntity As Entity In _EntLst
                        Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)

                        ' One vertex gives POINT, two give LINE, and three or more give REGION
                        ' when the first and last vertices match within 1e-8, otherwise PLINE.
                        If VtxLst.Count = 1 Then
                            IMIWriter.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "POINT {0} {1}", VtxLst.Item(0).X, VtxLst.Item(0).Y))
                        ElseIf VtxLst.Count = 2 Then
                            IMIWriter.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "LINE {0} {1} {2} {3}", VtxLst.Item(0).X, VtxLst.Item(0).Y, VtxLst.Item(1).X, VtxLst.Item(1).Y))
                        Else
                            If SupExtMath.PntEqual(VtxLst.Item(0), VtxLst.Item(VtxLst.Count - 1), False, 0.00000001) Then
                                ' REGION declares one polygon section, then its vertex count on
                                ' its own line, then the vertices.
                                IMIWriter.WriteLine("REGION 1")      'Number Of Section
                                IMIWriter.WriteLine(VtxLst.Count)
                            Else
                                IMIWriter.WriteLine("PLINE " & VtxLst.Count)
                            End If

                            'MIF will automatically close region
                            For Each VtxPnt As Point3d In VtxLst
                                IMIWriter.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1}", VtxPnt.X, VtxPnt.Y))
                            Next
                        End If
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    IMIWriter.Close()
                End Using
                '
                'Write Attribute Data For Touching Entities
                '
                MIDName = IO.Path.ChangeExtension(FilNam, ".mid")
                ' The attribute file shares the MIF's base name, so "parcels.mif" gets
                ' "parcels.mid"; it is always created, and lines are written only when DatSet
                ' holds entries.
                Using IMDWriter As New IO.StreamWriter(MIDName, False, System.Text.Encoding.Default)
                    If DatSet.Count > 0 Then
                        For Each FldVal As String In FieldName
                            IMDWriter.WriteLine(FldVal)
                        Next
                    End If
                    IMDWriter.Close()
                End Using
            Case ".MOS"
                ' ItemCount rises for every entity, including ones with no vertices, so their
                ' section IDs are skipped rather than reused.
                Dim ItemCount As Integer = 0
                Using IMOWriter As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    IMOWriter.WriteLine("MOSS")
                    ' The GENIO line carries the output file's base name.
                    IMOWriter.WriteLine("GENIO," & IO.Path.GetFileNameWithoutExtension(FilNam))
                    IMOWriter.WriteLine("017,NORM")
                    ' The FORMAT line fixes each record to three 23-character fields, which
                    ' MossField produces.
                    IMOWriter.WriteLine("001FORMAT(3D23.17)")
                    IMOWriter.WriteLine("003,ORDR,4=1,1,2,3,")

                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Exporting: ", _EntLst.Count)
                    For Each SelEntity As Entity In _EntLst
                        Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)
                        If VtxLst.Count > 0 Then
                            Dim YFld As String = ""
                            Dim XFld As String = ""
                            Dim ZFld As String = ""
                            ' The section ID is the entity's position in hex, so the eleventh
                            ' entity (ItemCount 10) gets "A" and the record "080,A,7=3".
                            Dim SID As String = Hex(ItemCount)
                            'Ouput Part Starting Record
                            IMOWriter.WriteLine("080," & SID & ",7=3")

                            For Each VtxPnt As Point3d In VtxLst
                                ' E16 gives 17 significant digits (one fewer for negative values so
                                ' the field stays 23 wide), and swapping E for D gives the
                                ' exponent form the FORMAT(3D23.17) header declares. For example
                                ' 1234.5 becomes 1.2345000000000000D+003, which is 23 characters.
                                YFld = MossField(VtxPnt.Y)
                                XFld = MossField(VtxPnt.X)
                                ZFld = MossField(VtxPnt.Z)
                                ' XFld holds X and YFld holds Y, so each record is X, then Y, then
                                ' Z.
                                IMOWriter.WriteLine(XFld & YFld & ZFld)
                            Next
                            '
                            ' In this entire format there is no way to mark a polygon as different
                            ' than that of a line for that matter. The best we can do is to add
                            ' two zeros for XY coordinates to mark the end of the line or polyline
                            '
                            Dim II As Integer = 0
                            YFld = MossField(II)
                            XFld = MossField(II)
                            ' ZFld still holds the Z of the last vertex, so the terminating record
                            ' is X 0, Y 0 and that last Z.
                            IMOWriter.WriteLine(XFld & YFld & ZFld)
                        End If
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        ItemCount += 1
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    ' "999" and "FINISH" close the MOSS input after all sections.
                    IMOWriter.WriteLine("999")
                    IMOWriter.WriteLine("FINISH")
                    IMOWriter.Close()
                End Using
            Case ".OSM"
                Dim srcCode As String = Project.DwgCodeGet()
                If GenStrings.IsValid(srcCode) Then
                    '
                    Dim timestmp As String = ""
                    ' Way IDs (ncount) and node IDs (wcount) both count down from -1, the negative
                    ' IDs OSM uses for new objects, and run independently of each other.
                    Dim ncount As Integer = -1
                    Dim wcount As Integer = -1
                    ' The extents start empty and grow by each entity's converted points; they
                    ' replace the bounds placeholders after the loop.
                    Dim extents As New Extents3d
                    '
                    ' Establish Data Holders
                    '
                    Dim data As New Text.StringBuilder(100000)
                    Dim nodes As New Dictionary(Of Integer, Point3d)
                    '
                    ' Find User Name
                    '
                    Dim uname As String = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("USERS1")
                    If GenStrings.IsInvalid(uname) Then uname = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("LOGINNAME")
                    '
                    Using proj As New ProjectX(srcCode, "LL84")
                        data.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                        data.AppendLine("<osm version='0.6' generator='AlreMex MapWorks http://www.alremex.example " & My.Application.Info.Version.ToString() & "'>")
                        ' LATMIN, LONMIN, LATMAX and LONMAX are placeholders, replaced once the
                        ' extents of every entity are known.
                        data.AppendLine(" <bounds minlat='LATMIN' minlon='LONMIN' maxlat='LATMAX' maxlon='LONMAX'/>")
                        ' The NODELIST placeholder keeps the nodes ahead of the ways, as OSM
                        ' expects, even though they are collected while the ways are being
                        ' written.
                        data.AppendLine("NODELIST")

                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                        For Each ent As Entity In _EntLst

                            Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(ent, 0)
                            Dim entLL As List(Of Point3d) = proj.ToLatLon(VtxLst)
                            Dim props As Dictionary(Of String, String) = SupExtEntity.GetExtended(ent, "DSMW_XDATA")

                            timestmp = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ")
                            ' Extents grow for every entity, including single-vertex ones that
                            ' produce no way, so these still widen the bounds.
                            extents.AddExtents(SupExtPoint3d.Extents(entLL))
                            '
                            If entLL.Count > 1 Then
                                '
                                ' Output Way Heading
                                '
                                data.AppendLine(" <way id='" & ncount.ToString() & "' visible='true' version='1' changeset='-1' timestamp='" & timestmp & "' user='" & uname & "' uid='-1'>")
                                '
                                ' Output Way Nodes
                                '
                                For Each pnt As Point3d In entLL
                                    ' Each vertex gets a new node ID: a first entity with three
                                    ' vertices refers to nodes -1, -2 and -3, and the next way
                                    ' continues at -4. Shared vertices are not merged.
                                    data.AppendLine("  <nd ref='" & wcount.ToString() & "'/>")
                                    ' Nodes are stored by their ID so they can be written in one
                                    ' block when the placeholder is replaced.
                                    nodes.Add(wcount, pnt)
                                    wcount -= 1
                                Next
                                '
                                If props.Count > 0 Then
                                    For Each pair As KeyValuePair(Of String, String) In props
                                        ' Values are escaped with SecurityElement.Escape; keys are
                                        ' inserted as they are.
                                        data.AppendLine("  <tag k='" & pair.Key & "' v='" & System.Security.SecurityElement.Escape(pair.Value) & "'/>")
                                    Next
                                End If
                                data.AppendLine(" </way>")
                            End If

                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                            ' ncount drops for every entity, so a skipped single-vertex entity
                            ' leaves a gap: the next way gets -3 rather than -2.
                            ncount -= 1
                        Next
                        data.AppendLine("</osm>")
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    End Using
                    Dim output As String = data.ToString()
                    ' In the converted points X is longitude and Y latitude, so the X extents fill
                    ' the lon bounds and the Y extents the lat bounds.
                    output = output.Replace("LONMIN", extents.MinPoint.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    output = output.Replace("LATMIN", extents.MinPoint.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    output = output.Replace("LONMAX", extents.MaxPoint.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    output = output.Replace("LATMAX", extents.MaxPoint.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Dim nodeStr As String = ""
                    timestmp = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ")

                    For Each node As KeyValuePair(Of Integer, Point3d) In nodes
                        ' Nodes are written with version 2 and one shared timestamp taken after
                        ' the loop; each line ends in vbCrLf.
                        nodeStr &= " <node id='" & node.Key & "' visible='true' version='2' changeset='-1' timestamp='" & timestmp & "' user='" & uname & "' uid='-1' lat='" & node.Value.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' lon='" & node.Value.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'/>" & vbCrLf
                    Next
                    ' Dropping the last two characters removes the final vbCrLf, since the
                    ' placeholder line already ends in a line break; an empty node list is
                    ' inserted as is.
                    output = output.Replace("NODELIST", If(nodeStr.Length >= 2, nodeStr.Substring(0, nodeStr.Length - 2), nodeStr))

                    ' Written as UTF-8 without a byte-order mark, matching the declaration at the
                    ' top of the output.
                    Using Writer As New IO.StreamWriter(FilNam, False, New System.Text.UTF8Encoding(False))
                        Writer.Write(output)
                        Writer.Close()
                        OK = True
                    End Using
                    OK = True
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "Drawing System Not Set, File Not Created !!!", True)
                    OK = False
                End If
            Case ".PLN"
                Using Writer As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", _EntLst.Count)
                    For Each SelEntity As Entity In _EntLst
                        Dim VtxLst As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)
                        ' PLN output starts each entity with "POLYLINE," and its color index, then
                        ' one "x,y,z" line per vertex.
                        Writer.WriteLine("POLYLINE," & SelEntity.ColorIndex)
                        For Each VtxPnt As Point3d In VtxLst
                            Writer.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", VtxPnt.X, VtxPnt.Y, VtxPnt.Z))
                        Next
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    Writer.Close()
                End Using
                '
            Case ".SHP"
                ' Eid holds the group key: "N" for one vertex, "P" for closed and "L" for open
                ' multi-vertex entities.
                Dim Eid As String = ""
                ' The WKT for the drawing's coordinate code is fetched once and copied beside
                ' every shapefile written below.
                Dim prj As String = Project.WktInfo(Project.DwgCodeGet)
                ' Entities are grouped by kind because each shapefile holds only one shape type;
                ' the vertices are cached by ObjectId for the writing pass.
                Dim eGrps As New Dictionary(Of String, List(Of ObjectId))
                Dim dataPnts As New Dictionary(Of ObjectId, List(Of Point3d))
                For Each ent As Entity In _EntLst
                    Dim verts As List(Of Point3d) = SupExtEntity.Points(ent, -1)

                    If verts.Count = 1 Then
                        Eid = "N"
                    ElseIf verts.Count > 1 Then
                        Eid = IIf(SupExtEntity.IsClosed(ent), "P", "L")
                    End If
                    ' Entities with no vertices join no group and are left out of every shapefile.
                    If verts.Count > 0 Then
                        dataPnts.Add(ent.ObjectId, verts)
                        If Not eGrps.ContainsKey(Eid) Then eGrps.Add(Eid, New List(Of ObjectId))
                        eGrps(Eid).Add(ent.ObjectId)
                    End If
                Next
                For Each grp As KeyValuePair(Of String, List(Of ObjectId)) In eGrps
                    Dim shpType As Integer = 0
                    Dim tmpData As New List(Of Point3d)

                    For Each oid As ObjectId In grp.Value
                        tmpData.AddRange(dataPnts(oid))
                    Next
                    ' Flatness is judged over all vertices of the group together, so one entity
                    ' with varying Z makes the whole group a Z type.
                    Dim code As String = IIf(SupExtPoint3d.IsFlat(tmpData, -1), "2", "3")
                    ' Kind and dimension together pick the shape type, e.g. "L3" for open lines
                    ' that are not flat.
                    Select Case grp.Key & code
                        Case "N2"
                            shpType = ShapeSupport.ShapeType.Point
                        Case "N3"
                            shpType = ShapeSupport.ShapeType.PointZ
                        Case "L2"
                            shpType = ShapeSupport.ShapeType.PolyLine
                        Case "L3"
                            shpType = ShapeSupport.ShapeType.PolyLineZ
                        Case "P2"
                            shpType = ShapeSupport.ShapeType.Polygon
                        Case "P3"
                            shpType = ShapeSupport.ShapeType.PolygonZ
                    End Select
                    '
                    ' Check File Identity and Open Shape Instance
                    '
                    Dim FilDir As String = IO.Path.GetDirectoryName(FilNam)
                    ' Each group gets its own file beside the chosen one, so "roads.shp" with open
                    ' 3D lines becomes "roads_L3.shp".
                    Dim FilBas As String = IO.Path.GetFileNameWithoutExtension(FilNam) & "_"
                    Dim FilNew As String = FilDir & "\" & FilBas & grp.Key & code & ".shp"
                    '
                    SupExtEditor.SetStatus(SupExtEditor.ActEdt, FilBas)
                    Dim dataCur As New Dictionary(Of ObjectId, Dictionary(Of String, String))
                    ' Field names are kept upper-cased and compared without regard to case, so
                    ' "Name" and "NAME" collect into one field.
                    Dim fldLst As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
                    For Each oid As ObjectId In grp.Value
                        Dim ent As Entity = oid.GetObject(OpenMode.ForRead)
                        Dim desc As GenStrings.StringPair = GenFigures.GetNameDesc(ent)
                        Dim tempVals As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        Dim tbLst As List(Of String) = EntityData.TableList(oid)
                        ' Only the first data table attached to an entity supplies attributes;
                        ' _NAME_, _DESC_ and _ELEV_ are then added to every record.
                        If tbLst.Count > 0 Then tempVals = EntityData.GetDataDict(oid, tbLst(0))
                        tempVals.Add("_NAME_", desc.Item1)
                        tempVals.Add("_DESC_", desc.Item2)
                        tempVals.Add("_ELEV_", SupExtEntity.GetElevation(ent))
                        dataCur.Add(oid, tempVals)

                        For Each pair As KeyValuePair(Of String, String) In tempVals
                            ' Every value seen for each field across the group is collected, so
                            ' FieldAnalyze receives the complete set per field when building the
                            ' definitions.
                            If Not fldLst.ContainsKey(pair.Key.ToUpper()) Then fldLst.Add(pair.Key.ToUpper(), New List(Of String))
                            Dim tmp As List(Of String) = fldLst(pair.Key.ToUpper())
                            tmp.Add(pair.Value)
                            fldLst(pair.Key.ToUpper()) = tmp
                        Next
                    Next
                    Dim fdefs As List(Of GenDataTable.DataField) = GenDataTable.FieldAnalyze(fldLst)

                    Using newShape As New ShapeFile

                        ' The file is created with the group's shape type before any field is
                        ' added.
                        newShape.Create(FilNew, shpType)

                        ' write field definitions first
                        For Each fld As GenDataTable.DataField In fdefs
                            ' Field names are cut to 10 characters, the dBase limit used by
                            ' shapefile attribute tables.
                            If fld.FldNam.Length > 10 Then fld.FldNam = fld.FldNam.Substring(0, 10)
                            newShape.AddField(fld)
                        Next

                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", grp.Value.Count)

                        ' Geometry and attributes are written in the same pass and order, keeping
                        ' each shape paired with its record.
                        For Each oid As ObjectId In grp.Value
                            Dim geom As List(Of Point3d) = dataPnts(oid)
                            If geom.Count = 1 Then
                                newShape.WritePoint(geom(0))
                            Else
                                ' Multi-vertex geometry is passed as a single part, one vertex
                                ' list inside the outer list.
                                Dim Lst As New List(Of List(Of Point3d))(New List(Of Point3d)() {geom})
                                newShape.WritePoints(Lst)
                            End If
                            newShape.WriteData(dataCur(oid))
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next

                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    End Using
                    ' The .prj file is written only when the WKT lookup returned a valid string,
                    ' and takes the shapefile's name.
                    If GenStrings.IsValid(prj) Then
                        IO.File.WriteAllText(IO.Path.ChangeExtension(FilNew, ".prj"), prj)
                    End If
                Next
                ' Clears the status text that showed the base name during the shapefile groups.
                SupExtEditor.SetStatus(SupExtEditor.ActEdt, "")
            Case ".TXT"
                Using Writer As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Exporting: ", _EntLst.Count)
                    For Each SelEntity As Entity In _EntLst
                        Dim verts As List(Of Point3d) = SupExtEntity.Points(SelEntity, 0)
                        If verts.Count = 1 Then
                            ' TXT output is one WKT-style line per entity with Z values, e.g.
                            ' "POINT (1 2 3)".
                            Writer.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "POINT ({0} {1} {2})", verts.Item(0).X, verts.Item(0).Y, verts.Item(0).Z))
                        Else
                            Dim row As String = "LINESTRING ("
                            For i As Integer = 0 To verts.Count - 1
                                row &= String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", verts.Item(i).X, verts.Item(i).Y, verts.Item(i).Z)
                                ' Commas separate vertices, with none after the last, giving
                                ' "LINESTRING (0 0 0,1 1 0)".
                                row &= IIf(i < verts.Count - 1, ",", "")
                            Next
                            row &= ")"
                            Writer.WriteLine(row)
                        End If
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    Writer.Close()
                End Using
        End Select
        If OK Then
            ' The elapsed time is printed to three decimals, e.g. "DS> Writing Map File ... 1.234
            ' Seconds".
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing Map File ... " & Now.Subtract(StartTime).TotalSeconds.ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing Map File ... Error Occurred!", True)
            GenSystem.DoEvents()
        End If

        Export = OK
    End Function

    Private Shared Function JsonText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("\", "\\").Replace("""", "\""").Replace("'", "\u0027")
    End Function

    ''' <summary>
    ''' Builds one 23-character FORTRAN-style field. For -1234.5, E16 gives
    ''' "-1.2345000000000000E+003", 24 characters, so E15 is used instead, giving
    ''' "-1.234500000000000E+003" and, after the swap, "-1.234500000000000D+003".
    ''' </summary>
    Private Shared Function MossField(ByVal v As Double) As String
        Dim s As String = v.ToString("E16", System.Globalization.CultureInfo.InvariantCulture)
        If s.Length > 23 Then s = v.ToString("E15", System.Globalization.CultureInfo.InvariantCulture)
        Return s.Replace("E", "D")
    End Function

End Class
