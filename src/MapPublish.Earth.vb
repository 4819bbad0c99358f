' Exports geometry from the active drawing's model space to a KML document, either as a plain file
' or zipped together with the raster images it references. GenerateEarth first picks entities on
' the layers selected in GeoLay. It replaces certain block references and tables by their exploded
' pieces and groups all ids by layer name. Each layer then becomes a Folder and each entity a
' Placemark or GroundOverlay, with every coordinate converted through one ProjectX instance from
' DwgCod to LL84. The method shares form state with other members: OidLst is the candidate entity
' set, SvyPts is refilled here, and the form's check boxes and numeric controls supply the
' options.
Imports System.Runtime.InteropServices
Imports System.IO
Imports IntelliCAD.Fields
Imports DotNetSupp
Imports IntExtDatabase = IntelliCAD.DatabaseServices.Database
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The whole KML text is built in one StringBuilder and written only at the end, so an
    ''' exception before the write creates or overwrites no output file. The Try/Finally re-enables
    ''' the tabs in every case.
    ''' </summary>
    Private Sub GenerateEarth()
        Dim StartTime As DateTime = Now
        ' Only an empty text box is rejected here. Otherwise the text is used as typed, both as
        ' the output path and, without its extension, as the document name.
        If FilNam.TextLength > 0 Then
            Dim strFile As String = FilNam.Text
            Dim strFolder As String = ""
            ' Disabling the tab control and pumping messages lets the form repaint in its disabled
            ' state before the long run. The controls inside the tab control cannot be used while
            ' DoEvents is called throughout the export.
            TabCon.Enabled = False
            GenSystem.DoEvents()
            Try
            Dim dblFpv As Single = CDbl(GeoFpv.Value) / 100
            ' Every coordinate written below goes through this projection, so any ToLatLon call
            ' has to stay inside this Using block.
            Using Ltln As New ProjectX(DwgCod, "LL84")
                Dim DbsDat As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                Using DbsTrn As Transaction = DbsDat.TransactionManager.StartTransaction
                    ' Model space is opened for write because exploded pieces are appended to it
                    ' below. This method never calls Commit, so those pieces exist only inside the
                    ' transaction and are dropped when it is disposed without commit.
                    Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    ' The 100000 characters are only a starting capacity; the builder grows as the
                    ' KML text gets longer.
                    Dim sb As New System.Text.StringBuilder(100000)
                    EchoString(ActEdt, "DS> Evaluating Geometry ... ", False)
                    '** filter on layer
                    GenSystem.DoEvents()
                    ' FltLays holds the ids of the layers chosen in GeoLay. FltLst maps a layer
                    ' name to its entity ids, and as a SortedDictionary it makes the folders come
                    ' out ordered by layer name under the default string comparer.
                    Dim FltLays As New List(Of ObjectId)
                    Dim FltLst As New SortedDictionary(Of String, List(Of ObjectId))
                    Dim LayTab As LayerTable = DbsDat.LayerTableId.GetObject(OpenMode.ForRead)
                    For Each strLay As String In GeoLay.SelectedItems
                        FltLays.Add(LayTab(strLay))
                    Next
                    ' With no layer selected, FltLst stays empty and the KML gets only the header
                    ' and styles, though the block handling below still runs over OidLst.
                    If FltLays.Count > 0 Then
                        ' OidLst is kept on the form and is filled from model space only when it
                        ' is empty. A set that already holds ids is used as it stands and is then
                        ' filtered by layer again in the next loop.
                        If OidLst.Count = 0 Then
                            For Each EntOid As ObjectId In BtrMod
                                Dim EntEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
                                If FltLays.Contains(EntEnt.LayerId) Then
                                    OidLst.Add(EntOid)
                                End If
                            Next
                        End If
                        ' Example: an entity in OidLst on the selected layer "Roads" is added
                        ' under the key "Roads", while one on a layer not chosen is ignored here
                        ' even though it is in OidLst.
                        For Each EntOid As ObjectId In OidLst
                            Dim EntEnt As Entity = DbsTrn.GetObject(EntOid, OpenMode.ForRead)
                            If FltLays.Contains(EntEnt.LayerId) Then
                                Dim strLay As String = EntEnt.Layer
                                ' Entities whose layer name fails GenStrings.IsValid are left out
                                ' of every folder.
                                If GenStrings.IsValid(strLay) Then
                                    If Not FltLst.ContainsKey(strLay) Then
                                        FltLst.Add(strLay, SupExtObjectId.ToList(EntEnt.ObjectId))
                                    Else
                                        ' The list is a reference, so Add already updates the
                                        ' stored list; assigning it back stores the same object.
                                        Dim LstOid As List(Of ObjectId) = FltLst(strLay)
                                        LstOid.Add(EntEnt.ObjectId)
                                        FltLst(strLay) = LstOid
                                    End If
                                End If
                            End If
                        Next
                    End If
                    '** handle blocks
                    Dim TabOidLst As New Dictionary(Of String, List(Of ObjectId))
                    Dim TabNewLst As New Dictionary(Of String, List(Of ObjectId))
                    For Each BlkOid As ObjectId In OidLst
                        Dim EntBlk As Entity = BlkOid.GetObject(OpenMode.ForRead)
                        Dim ColBlk As New DBObjectCollection, ColTab As New DBObjectCollection
                        If BlkOid.ObjectClass.Name = "AcDbBlockReference" Then
                            Dim BrfBlk As BlockReference = EntBlk
                            ' Only block references whose definition carries exactly this Comments
                            ' text are exploded. Every other reference stays a single entity and
                            ' is handled later by its class name.
                            If CType(BrfBlk.BlockTableRecord.GetObject(OpenMode.ForRead), BlockTableRecord).Comments = "MapWorks Surface Geometry Block" Then
                                BrfBlk.UpgradeOpen()
                                BrfBlk.Explode(ColBlk)
                                ' Only ColTab is read by the code below.
                                BrfBlk.Explode(ColTab)
                            End If
                        End If
                        ' A table is exploded through BlockReference, which Table derives from in
                        ' this API.
                        If BlkOid.ObjectClass.Name = "AcDbTable" Then
                            CType(EntBlk, BlockReference).Explode(ColTab)
                        End If
                        If ColTab.Count > 0 Then
                            Dim TabCol As New List(Of ObjectId)
                            For Each Dbj As DBObject In ColTab
                                ' Appending each piece and registering it with the transaction
                                ' gives it an ObjectId, which FltLst stores and DbsTrn.GetObject
                                ' reads back later in the export loop.
                                BtrMod.AppendEntity(Dbj)
                                DbsTrn.AddNewlyCreatedDBObject(Dbj, True)
                                TabCol.Add(Dbj.ObjectId)
                            Next
                            If Not TabOidLst.ContainsKey(EntBlk.Layer) Then
                                TabOidLst.Add(EntBlk.Layer, New List(Of ObjectId)({BlkOid}))
                            Else
                                TabOidLst(EntBlk.Layer).Add(BlkOid)
                            End If
                            If Not TabNewLst.ContainsKey(EntBlk.Layer) Then
                                TabNewLst.Add(EntBlk.Layer, TabCol)
                            Else
                                TabNewLst(EntBlk.Layer).AddRange(TabCol)
                            End If
                        End If
                    Next
                    ' Removal runs before the additions below. Example: layer "A" holding [B1,
                    ' L1], where B1 explodes into P1 and P2, goes to [L1] here and then to [L1,
                    ' P1, P2].
                    If TabOidLst.Count > 0 Then
                        For Each LayKvp As KeyValuePair(Of String, List(Of ObjectId)) In TabOidLst
                            ' Only a source entity whose layer already has a list in FltLst is
                            ' handled; any other layer is skipped.
                            If Not FltLst.ContainsKey(LayKvp.Key) Then Continue For
                            Dim LstOid As List(Of ObjectId) = FltLst(LayKvp.Key)
                            For Each oid As ObjectId In LayKvp.Value
                                If LstOid.Contains(oid) Then
                                    LstOid.Remove(oid)
                                End If
                            Next
                            FltLst(LayKvp.Key) = LstOid
                        Next
                    End If
                    If TabNewLst.Count > 0 Then
                        For Each LayKvp As KeyValuePair(Of String, List(Of ObjectId)) In TabNewLst
                            If Not FltLst.ContainsKey(LayKvp.Key) Then Continue For
                            Dim LstOid As List(Of ObjectId) = FltLst(LayKvp.Key)
                            For Each oid As ObjectId In LayKvp.Value
                                ' The Contains check keeps a piece from being listed twice in the
                                ' same folder.
                                If Not LstOid.Contains(oid) Then
                                    LstOid.Add(oid)
                                End If
                            Next
                            FltLst(LayKvp.Key) = LstOid
                        Next
                    End If
                    EchoString(ActEdt, "DS> Evaluating Geometry ... Done.", True)
                    GenSystem.DoEvents()
                    '******************************
                    '**GET ALL THE POINTS
                    '******************************
                    EchoString(ActEdt, "DS> Obtaining Survey Points ... ", False)
                    GenSystem.DoEvents()
                    ' SvyPts is refilled on every export, and block references are matched against
                    ' it by position below.
                    SvyPts = Points.GetAll
                    EchoString(ActEdt, "DS> Obtaining Survey Points ... Done", True)
                    GenSystem.DoEvents()
                    '***** XLM HEADER *****
                    sb.AppendLine("<?xml version='1.0' encoding='UTF-8'?>")
                    sb.AppendLine("<kml xmlns='http://earth.google.com/kml/2.2'>")
                    sb.AppendLine(StrDup(1, vbTab) & "<Document>")
                    ' Only & is replaced in the document and layer names; any other character is
                    ' written as it is.
                    sb.AppendLine(StrDup(2, vbTab) & "<name>" & Path.GetFileNameWithoutExtension(strFile).Replace("&", "-") & "</name>")
                    sb.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin'>")
                    sb.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                    sb.AppendLine(StrDup(4, vbTab) & "<scale>1.2</scale>")
                    sb.AppendLine(StrDup(4, vbTab) & "<Icon>")
                    sb.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle.png</href>")
                    sb.AppendLine(StrDup(4, vbTab) & "</Icon>")
                    sb.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                    sb.AppendLine(StrDup(2, vbTab) & "</Style>")
                    ' The StyleMap pairs the normal style above with the highlight style below.
                    ' AcDbPoint placemarks refer to it as #m_ylw-pushpin.
                    sb.AppendLine(StrDup(2, vbTab) & "<StyleMap id='m_ylw-pushpin'>")
                    sb.AppendLine(StrDup(3, vbTab) & "<Pair>")
                    sb.AppendLine(StrDup(4, vbTab) & "<key>normal</key>")
                    sb.AppendLine(StrDup(4, vbTab) & "<styleUrl>#s_ylw-pushpin</styleUrl>")
                    sb.AppendLine(StrDup(3, vbTab) & "</Pair>")
                    sb.AppendLine(StrDup(3, vbTab) & "<Pair>")
                    sb.AppendLine(StrDup(4, vbTab) & "<key>highlight</key>")
                    sb.AppendLine(StrDup(4, vbTab) & "<styleUrl>#s_ylw-pushpin_hl</styleUrl>")
                    sb.AppendLine(StrDup(3, vbTab) & "</Pair>")
                    sb.AppendLine(StrDup(2, vbTab) & "</StyleMap>")

                    sb.AppendLine(StrDup(2, vbTab) & "<Style id='s_ylw-pushpin_hl'>")
                    sb.AppendLine(StrDup(3, vbTab) & "<IconStyle>")
                    sb.AppendLine(StrDup(4, vbTab) & "<scale>1.2</scale>")
                    sb.AppendLine(StrDup(4, vbTab) & "<Icon>")
                    sb.AppendLine(StrDup(5, vbTab) & "<href>http://maps.google.com/mapfiles/kml/shapes/placemark_circle_highlight.png</href>")
                    sb.AppendLine(StrDup(4, vbTab) & "</Icon>")
                    sb.AppendLine(StrDup(3, vbTab) & "</IconStyle>")
                    sb.AppendLine(StrDup(2, vbTab) & "</Style>")
                    '*************************************
                    Dim ZipFil As New List(Of String)
                    ' Progress counts layers, not entities, with one bump for each folder written.
                    ProgressInit(ActEdt, "Processing:", FltLst.Count)
                    GenSystem.DoEvents()
                    '*************************************
                    For Each LayKvp As KeyValuePair(Of String, List(Of ObjectId)) In FltLst
                        sb.AppendLine(StrDup(2, vbTab) & "<Folder>")
                        sb.AppendLine(StrDup(3, vbTab) & "<name>" & LayKvp.Key.Replace("&", "-") & "</name>")
                        For Each Oid As ObjectId In LayKvp.Value
                            Dim Ent As Entity = DbsTrn.GetObject(Oid, OpenMode.ForRead)
                            Dim strTyp As String = Oid.ObjectClass.Name
                            Dim strDxf As String = Oid.ObjectClass.DxfName
                            SetStatus(ActEdt, Oid.AsString & " > " & strTyp)
                            GenSystem.DoEvents()
                            ' dicTop starts with the handle as Name and then takes the DSMW_XDATA
                            ' values. Only the survey point, polygon and polyline writers receive
                            ' it.
                            Dim dicTop As New Dictionary(Of String, String)
                            dicTop.Add("Name", Ent.ObjectId.Handle.ToString)
                            Dim dicExt As Dictionary(Of String, String) = SupExtEntity.GetExtended(Ent, "DSMW_XDATA")
                            If dicExt.Count > 0 Then
                                For Each kvp As KeyValuePair(Of String, String) In dicExt
                                    ' New keys get & replaced with "-", while a key that already
                                    ' exists (at first only Name) is overwritten as it is; the
                                    ' name is escaped where it is written.
                                    If Not dicTop.ContainsKey(kvp.Key) Then
                                        dicTop.Add(kvp.Key, kvp.Value.Replace("&", "-"))
                                    Else
                                        dicTop(kvp.Key) = kvp.Value
                                    End If
                                Next
                            End If
                            ' The case is picked by the runtime class name of the object. Any
                            ' class not listed falls to Case Else and is written as a polyline
                            ' from its points when it has any.
                            Select Case strTyp
                                Case "AcDb3dSolid"
                                    ' Continue For moves on to the next entity of the same layer,
                                    ' so every solid is skipped when StlOutCapable returns False.
                                    If Not StlOutCapable() Then Continue For
                                    Dim tmpSol As Solid3d = CType(Ent, Solid3d)
                                    Dim Tris As List(Of Triangle) = ToTriangles(tmpSol)
                                    ' A solid that yields fewer than three triangles produces no
                                    ' placemark.
                                    If Tris.Count >= 3 Then
                                        Dim ClrTri As Color = TrueColor(Ent).Adjust(CSng(ColAdj.Value))
                                        ' The edge colour is derived from the already adjusted
                                        ' face colour with the fixed factor 0.95, so both follow
                                        ' ColAdj.
                                        Dim ClrEdg As Color = ClrTri.Adjust(0.95F)
                                        sb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                        sb.AppendLine(StrDup(4, vbTab) & "<name>" & CType(tmpSol, DBObject).ObjectId.Handle.ToString & "</name>")
                                        sb.AppendLine(StrDup(4, vbTab) & "<MultiGeometry>")
                                        '******************
                                        For Each Tri As Triangle In Tris
                                            ' Repeating the first point closes the ring. Example:
                                            ' triangle A, B, C is written as A, B, C, A, four
                                            ' coordinate lines.
                                            Dim latlon As List(Of Point3d) = Ltln.ToLatLon(Tri.Points)
                                            latlon.Add(latlon(0))
                                            sb.AppendLine(StrDup(4, vbTab) & "<Polygon>")
                                            sb.AppendLine(StrDup(5, vbTab) & "<name>" & CType(Ent, DBObject).Handle.ToString & "</name>")
                                            sb.AppendLine(StrDup(5, vbTab) & "<altitudeMode>absolute</altitudeMode>")
                                            sb.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
                                            sb.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
                                            sb.AppendLine(StrDup(7, vbTab) & "<coordinates>")
                                            For i As Integer = 0 To latlon.Count - 1
                                                ' X and Y use plain ToString, while Z goes through
                                                ' FormatSig with 16.
                                                sb.AppendLine(StrDup(8, vbTab) & latlon(i).X.ToString & "," & latlon(i).Y.ToString & "," & FormatSig(latlon(i).Z, 16))
                                            Next
                                            sb.AppendLine(StrDup(7, vbTab) & "</coordinates>")
                                            sb.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
                                            sb.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
                                            sb.AppendLine(StrDup(4, vbTab) & "</Polygon>")
                                        Next
                                        sb.AppendLine(StrDup(4, vbTab) & "</MultiGeometry>")
                                        '******************
                                        sb.AppendLine(StrDup(4, vbTab) & "<Style>")
                                        sb.AppendLine(StrDup(5, vbTab) & "<LineStyle>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<color>" & ClrEdg.ToEarthABGR & "</color>")
                                        sb.AppendLine(StrDup(5, vbTab) & "</LineStyle>")
                                        sb.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<color>" & ClrTri.ToEarthABGR & "</color>")
                                        sb.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                                        sb.AppendLine(StrDup(4, vbTab) & "</Style>")
                                        sb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                    End If
                                ' Only a block reference placed exactly at a survey point's
                                ' position is written. When PointList.IndexOf returns -1, nothing
                                ' is output for it.
                                Case "AcDbBlockReference"
                                    Dim brfEnt As Entity = Oid.GetObject(OpenMode.ForRead, False, True)
                                    If Ent.GetType.ToString.SplitLast("") = "BlockReference" Then
                                        Dim PntRef As BlockReference = Oid.GetObject(OpenMode.ForRead, False, True)
                                        Dim iSvy As Integer = PointList.IndexOf(SvyPts, PntRef.Position)
                                        If iSvy > -1 Then
                                            Dim spt As SurveyPoint = SvyPts(iSvy)
                                            Dim dp3X As Point3d = Ltln.ToLatLon(PntRef.Position)
                                            EarthAddPoint(sb, spt, dp3X, dicTop)
                                        End If
                                    End If
                                Case "AcDbFace"
                                    ' Face corners are written in the order SupExtFace.Points
                                    ' returns them, each with its projected Z and absolute
                                    ' altitude.
                                    Dim Pnt As List(Of Point3d) = SupExtFace.Points(CType(Ent, Face))
                                    Dim LlnPts As List(Of Point3d) = Ltln.ToLatLon(Pnt)
                                    Dim ClrTri As Color = Ent.TrueColor.Adjust(CSng(ColAdj.Value))
                                    sb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<Polygon>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<name>" & CType(Ent, DBObject).Handle.ToString & "</name>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<altitudeMode>absolute</altitudeMode>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<outerBoundaryIs>")
                                    sb.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
                                    sb.AppendLine(StrDup(7, vbTab) & "<coordinates>")
                                    For i As Integer = 0 To LlnPts.Count - 1
                                        sb.AppendLine(StrDup(8, vbTab) & LlnPts(i).X.ToString & "," & LlnPts(i).Y.ToString & "," & LlnPts(i).Z.ToString)
                                    Next
                                    sb.AppendLine(StrDup(7, vbTab) & "</coordinates>")
                                    sb.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
                                    sb.AppendLine(StrDup(5, vbTab) & "</outerBoundaryIs>")
                                    sb.AppendLine(StrDup(4, vbTab) & "</Polygon>")
                                    '******************
                                    sb.AppendLine(StrDup(4, vbTab) & "<Style>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<PolyStyle>")
                                    sb.AppendLine(StrDup(6, vbTab) & "<color>" & ClrTri.ToEarthABGR & "</color>")
                                    ' The outline flag follows the GeoEdg check box through
                                    ' ToByte.
                                    sb.AppendLine(StrDup(6, vbTab) & "<outline>" & CStr(ToByte(GeoEdg.Checked)) & "</outline>")
                                    sb.AppendLine(StrDup(5, vbTab) & "</PolyStyle>")
                                    sb.AppendLine(StrDup(4, vbTab) & "</Style>")
                                    sb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                Case "AcDbHatch"
                                    Dim hat As Hatch = CType(Ent, Hatch)
                                    ' The pattern name is compared case-insensitively by
                                    ' upper-casing it. SOLID hatches become filled polygons
                                    ' clamped to the ground, and any other pattern becomes line
                                    ' work from its segments through MultiLines.
                                    If hat.PatternName.ToUpper = "SOLID" Then
                                        Dim PlyCol As List(Of KeyValuePair(Of String, Polyline)) = SupExtHatch.ToPolylines(hat)
                                        Dim ClrTri As Color = Ent.TrueColor.Adjust(CSng(ColAdj.Value))
                                        sb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                        sb.AppendLine(StrDup(4, vbTab) & "<Polygon>")
                                        sb.AppendLine(StrDup(5, vbTab) & "<name>" & CType(Ent, DBObject).Handle.ToString & "</name>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<altitudeMode>clampToGround</altitudeMode>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<tessellate>1</tessellate>")
                                        For Each kvp As KeyValuePair(Of String, Polyline) In PlyCol
                                            ' The Using disposes each boundary polyline as soon as
                                            ' its ring has been written.
                                            Using ply As Polyline = kvp.Value
                                                Dim Pnt As List(Of Point3d) = ply.Points(-1)
                                                Dim LlnPts As List(Of Point3d) = Ltln.ToLatLon(Pnt)
                                                ' A key of "O" marks the outer boundary and any
                                                ' other key an inner one. Example: a hatch with one
                                                ' outer loop and two islands yields one
                                                ' outerBoundaryIs and two innerBoundaryIs elements.
                                                Dim kId As String = IIf(kvp.Key = "O", "outer", "inner")
                                                sb.AppendLine(StrDup(5, vbTab) & "<" & kId & "BoundaryIs>")
                                                sb.AppendLine(StrDup(6, vbTab) & "<LinearRing>")
                                                sb.AppendLine(StrDup(7, vbTab) & "<coordinates>")
                                                For i As Integer = 0 To LlnPts.Count - 1
                                                    sb.AppendLine(StrDup(8, vbTab) & LlnPts(i).ToStringXY(""))
                                                Next
                                                sb.AppendLine(StrDup(7, vbTab) & "</coordinates>")
                                                sb.AppendLine(StrDup(6, vbTab) & "</LinearRing>")
                                                sb.AppendLine(StrDup(5, vbTab) & "</" & kId & "BoundaryIs>")
                                            End Using
                                        Next
                                        sb.AppendLine(StrDup(4, vbTab) & "</Polygon>")
                                        '******************
                                        sb.AppendLine(StrDup(5, vbTab) & "<Style>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<LineStyle>")
                                        sb.AppendLine(StrDup(7, vbTab) & "<color>" & ClrTri.ToEarthABGR & "</color>")
                                        sb.AppendLine(StrDup(6, vbTab) & "</LineStyle>")
                                        sb.AppendLine(StrDup(6, vbTab) & "<PolyStyle>")
                                        sb.AppendLine(StrDup(7, vbTab) & "<color>" & ClrTri.ToEarthABGR & "</color>")
                                        sb.AppendLine(StrDup(6, vbTab) & "</PolyStyle>")
                                        sb.AppendLine(StrDup(5, vbTab) & "</Style>")
                                        sb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                    Else
                                        Dim segs As List(Of Segment) = SupExtHatch.ToSegments(hat)
                                        Dim ClrTri As Color = Ent.TrueColor.Adjust(CSng(ColAdj.Value))
                                        sb.Append(MultiLines(Ltln, Ent.Handle.ToString, ClrTri, segs))
                                    End If
                                Case "AcDbPoint"
                                    ' Points use the shared pushpin style map and get no name or
                                    ' attributes.
                                    Dim dbp As DBPoint = CType(Ent, DBPoint)
                                    Dim Plc As Point3d = Ltln.ToLatLon(dbp.Position)
                                    sb.AppendLine(StrDup(3, vbTab) & "<Placemark>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<styleUrl>")
                                    sb.AppendLine(StrDup(5, vbTab) & "#m_ylw-pushpin")
                                    sb.AppendLine(StrDup(4, vbTab) & "</styleUrl>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<Point>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<coordinates>")
                                    sb.AppendLine(StrDup(6, vbTab) & Plc.ToStringXY(""))
                                    sb.AppendLine(StrDup(5, vbTab) & "</coordinates>")
                                    sb.AppendLine(StrDup(4, vbTab) & "</Point>")
                                    sb.AppendLine(StrDup(3, vbTab) & "</Placemark>")
                                Case "AcDbPolyline"
                                    ' A point list that SupExtPoint3d.IsClosed accepts becomes a
                                    ' filled polygon; any other non-empty list becomes an open
                                    ' line.
                                    Dim Pnt As List(Of Point3d) = SupExtEntity.Points(Ent, -1)
                                    If Pnt.Count > 0 Then
                                        Dim LlnPts As List(Of Point3d) = Ltln.ToLatLon(Pnt)
                                        If SupExtPoint3d.IsClosed(Pnt) Then
                                            ' The fill colour is read from the entity's attributes
                                            ' under FILCOL, with 0.5F passed to DictionaryColor.
                                            ' The line colour stays the entity's own colour.
                                            Dim ClrPly As Color = DictionaryColor(dicTop, "FILCOL", 0.5F)
                                            Dim ColPly As New GenColor.ColorPair(Ent.TrueColor, ClrPly)
                                            EarthAddPolygon(sb, LlnPts, ColPly, dicTop)
                                        Else
                                            EarthAddPolyline(sb, LlnPts, Ent.TrueColor, dicTop)
                                        End If
                                    End If
                                Case "AcDbRasterImage"
                                    Dim ras As RasterImage = CType(Ent, RasterImage)
                                    Dim rif As RasterImageDef = ras.ImageDefId.GetObject(OpenMode.ForRead)
                                    ' The overlay box is the extents of the projected image
                                    ' corners: north and south come from the max and min Y, east
                                    ' and west from the max and min X.
                                    Dim pts As List(Of Point3d) = SupExtRasterRef.Corners(ras)
                                    Dim llon As List(Of Point3d) = Ltln.ToLatLon(pts)
                                    Dim ext As Extents3d = SupExtPoint3d.Extents(llon)
                                    AngleMath(llon(0), llon(3))
                                    Dim imgPath As String = rif.ActiveFileName
                                    ' For zipped output, the image is queued for copying and
                                    ' referenced by file name only, relative to doc.kml inside the
                                    ' archive. Otherwise the full active file path is written.
                                    If KmlZip.Checked Then
                                        ZipFil.Add(rif.ActiveFileName)
                                        imgPath = Path.GetFileName(imgPath)
                                    End If
                                    sb.AppendLine(StrDup(3, vbTab) & "<GroundOverlay>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<name>" & System.Security.SecurityElement.Escape(ras.Name) & "</name>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<Icon>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<href>" & imgPath & "</href>")
                                    sb.AppendLine(StrDup(4, vbTab) & "</Icon>")
                                    sb.AppendLine(StrDup(4, vbTab) & "<LatLonBox>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<north>" & ext.MaxPoint.Y.ToString & "</north>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<south>" & ext.MinPoint.Y.ToString & "</south>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<east>" & ext.MaxPoint.X.ToString & "</east>")
                                    sb.AppendLine(StrDup(5, vbTab) & "<west>" & ext.MinPoint.X.ToString & "</west>")
                                    sb.AppendLine(StrDup(4, vbTab) & "</LatLonBox>")
                                    sb.AppendLine(StrDup(3, vbTab) & "</GroundOverlay>")
                                Case "AcDbSolid"
                                    ' Solids pass 0 instead of -1 to Points and use the entity
                                    ' colour for both line and fill.
                                    Dim Pnt As List(Of Point3d) = SupExtEntity.Points(Ent, 0)
                                    If Pnt.Count > 0 Then
                                        Dim LlnPts As List(Of Point3d) = Ltln.ToLatLon(Pnt)
                                        Dim ColPly As New GenColor.ColorPair(Ent.TrueColor, Ent.TrueColor)
                                        EarthAddPolygon(sb, LlnPts, ColPly, dicTop)
                                    End If
                                Case "AcDbSubDMesh"
                                    ' The faces made from the mesh are disposed once MultiFaces
                                    ' has turned them into text.
                                    Dim FacCol As List(Of Face) = SupExtMesh.ToFaces(CType(Ent, SubDMesh))
                                    Dim ClrTri As Color = TrueColor(Ent).Adjust(CSng(ColAdj.Value))
                                    sb.Append(MultiFaces(Ltln, Ent.Handle.ToString, ClrTri, FacCol))
                                    For Each FacObj As Face In FacCol
                                        FacObj.Dispose()
                                    Next
                                Case "AcDbText", "AcDbMText"
                                    Dim lstPly As List(Of Polyline)
                                    ' DBText is first turned into a temporary MText, which is
                                    ' disposed at End Using, so both text kinds go through the
                                    ' same ToPolylines.
                                    If TypeOf Ent Is MText Then
                                        lstPly = SupExtText.ToPolylines(CType(Ent, MText))
                                    Else
                                        Using mtx As MText = SupExtText.ToMtext(CType(Ent, DBText))
                                            lstPly = SupExtText.ToPolylines(mtx)
                                        End Using
                                    End If
                                    Dim ColTxt As Color = Ent.TrueColor.Adjust(CSng(ColAdj.Value))
                                    sb.Append(MultiPoly(Ltln, Ent.Handle.ToString, ColTxt, lstPly))
                                    ' The outline polylines are disposed after MultiPoly has
                                    ' written them.
                                    For Each ply As Polyline In lstPly
                                        ply.Dispose()
                                    Next
                                Case Else
                                    ' Any class not listed above goes through the generic point
                                    ' extraction, and an entity that yields no points writes
                                    ' nothing.
                                    Dim Pnt As List(Of Point3d) = SupExtEntity.Points(Ent, -1)
                                    If Pnt.Count > 0 Then
                                        Dim LlnPts As List(Of Point3d) = Ltln.ToLatLon(Pnt)
                                        EarthAddPolyline(sb, LlnPts, Ent.TrueColor, dicTop)
                                    End If
                            End Select
                        Next
                        '*************************************************
                        sb.AppendLine(StrDup(2, vbTab) & "</Folder>")
                        ' One bump for each layer folder matches the count given to ProgressInit.
                        ProgressBump(ActEdt)
                        GenSystem.DoEvents()
                    Next
                    '*************************************
                    ProgressStop(ActEdt)
                    GenSystem.DoEvents()
                    '*************************************
                    sb.AppendLine(StrDup(1, vbTab) & "</Document>")
                    sb.AppendLine("</kml>")
                    ' For zipped output, doc.kml is written into a fresh GUID-named temp folder
                    ' with the images copied next to it. The folder is then compressed to strFile
                    ' and deleted.
                    If KmlZip.Checked Then
                        Dim tmpDir As String = Path.GetTempPath
                        Dim tmpSub As String = Path.Combine(tmpDir, Guid.NewGuid.ToString)
                        Directory.CreateDirectory(tmpSub)
                        Dim tmpDoc As String = tmpSub & "\doc.kml"
                        ' UTF8Encoding(False) writes no byte order mark, in line with the UTF-8
                        ' declaration at the top of the text.
                        Using sw As New System.IO.StreamWriter(tmpDoc, False, New System.Text.UTF8Encoding(False))
                            sw.Write(sb.ToString)
                            sw.Close()
                        End Using
                        For Each strImg In ZipFil
                            Dim fil As String = IO.Path.GetFileName(strImg)
                            ' Images are copied by file name alone. If two images from different
                            ' folders share a name, only the first is copied, and both overlays
                            ' reference that one file.
                            If Not System.IO.File.Exists(tmpSub & "\" & fil) Then
                                System.IO.File.Copy(strImg, tmpSub & "\" & fil)
                            End If
                        Next
                        CompressZip(tmpSub, strFile)
                        Directory.Delete(tmpSub, True)
                    Else
                        Using sw As New System.IO.StreamWriter(strFile, False, New System.Text.UTF8Encoding(False))
                            sw.Write(sb.ToString)
                            sw.Close()
                        End Using
                    End If
                    ' The written file or archive is opened through the shell's file association.
                    ' The existence check skips this when no file is there.
                    If ShoNow.Checked Then
                        If IO.File.Exists(strFile) Then
                            Diagnostics.Process.Start(strFile)
                        End If
                    End If
                End Using
            End Using
            ' The tabs are re-enabled only after the transaction and projection have been
            ' disposed, also when the export fails.
            Finally
            TabCon.Enabled = True
            GenSystem.DoEvents()
            End Try
        Else
            MsgBox("Output file is blank!", vbExclamation, Me.Text)
        End If
        ' The elapsed time is echoed in seconds with six decimals, and only while a debugger is
        ' attached.
        If Debugger.IsAttached Then
            EchoString(ActEdt, "GEN:" & Now.Subtract(StartTime).TotalSeconds.ToString("0.000000"), True)
        End If
    End Sub

End Class
