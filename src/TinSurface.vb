' Holds a triangulated irregular network as a point list plus triangles whose ids index that list,
' with an edge list derived from the triangles. Points come from SetPoints, a grid, a drawing
' record or a file, and Build triangulates them. ApplyBoundaries and ApplyBreakLines then trim or
' split triangles, renumbering or appending points. Queries, contouring, volumes and drawing
' output walk the triangle list against the point list. SaveTin and LoadTin share a fixed item
' order, and any change to point order must rewrite triangle ids, followed by SetEdges.
Imports System.IO
Imports DotNetSupp
Imports TinSupport
Imports TriangleNet
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports IIEditor = IntelliCAD.EditorInput.Editor
Imports TNM = TriangleNet.Meshing
Imports TNG = TriangleNet.Geometry
Imports TNT = TriangleNet.Topology

Public Class TinSurface
    Private _BndLst As New List(Of Point3d)
    Private _CurNam As String = ""
    Private _CurKey As String = ""
    Private _DesStr = ""          'Description
    Private _PrjCod As String = ""     'Projection/Coordinate System  (points only)
    ''' <summary>
    ''' Build or modification time. LoadTin takes it from the stored record, LoadFile from the file
    ''' header, and SaveTin writes it back as the build date.
    ''' </summary>
    Private _DatTim As Date = Now      'Date/Time Last Modified       (points only)
    Private _StoTim As Date = Now      'Date/Time Stored-in-File/DWG  (points only)
    ''' <summary>
    ''' ElevationAt uses it as a quick reject and DoDrawables derives contour levels from its Z
    ''' range, so it has to cover the points to give full results.
    ''' </summary>
    Private _ExtBox As Extents3d = Nothing     'Extents of Surface Object
    ''' <summary>
    ''' Filled by SetEdges. GetEdges, GetBorder and SaveFile rebuild it only when it is empty, so a
    ''' non-empty list stays as it is after triangles change until SetEdges is called.
    ''' </summary>
    Private _EdgLst As New List(Of TinEdge)       ' List of edges in the surface
    ''' <summary>
    ''' _TriCnt and _PntCnt are counts cached from the lists by LoadTin, ApplyBoundaries and
    ''' ApplyBreakLines. StatDict reports these values rather than the live list sizes.
    ''' </summary>
    Private _TriCnt As UInteger                ' (for readability) Number of triangles in the surface
    Private _TriLst As New List(Of TinTriangle)
    Private _PntCnt As UInteger                ' (for readability)  Number of points in the surface
    Private _PntLst As New List(Of Point3d)        ' List of points in the surface
    ''' <summary>
    ''' Only StatDict reads it, and nothing in this class changes it from zero.
    ''' </summary>
    Private _RevNum As Integer = 0           'Revision Number for ICL Surface Object Layer
    Private _LnkFil As String = ""      'Full Path and Filename to Linked TIN File
    ''' <summary>
    ''' _UsePrg gates the Contours messages and progress bar, while _PmtStr gates the Build and
    ''' LoadTin echoes. ApplyBreakLines turns both off on its temporary surfaces.
    ''' </summary>
    Private _UsePrg As Boolean = True        'Show Optional Status Messages
    ''' <summary>
    ''' Set by Build, ConvertGrid, LoadFile and a full LoadTin. SaveTin, SaveFile and the extended
    ''' statistics in StatDict do nothing without it.
    ''' </summary>
    Private _ValSur As Boolean = False       'Loaded from file or built from data?
    Private _PmtStr As Boolean = True        'Show Text to Command Line

    ''' <summary>
    ''' Each entry's key picks the rule. Key 1 keeps only triangles whose centroid lies inside the
    ''' polygon, and key 2 removes those inside. Any other key removes nothing but still compacts
    ''' unused points. Entries that are Nothing or have fewer than three points are skipped.
    ''' Boundaries apply one after another, so a later one sees the triangles and renumbered points
    ''' the earlier one left. Edges are rebuilt after every applied boundary.
    ''' </summary>
    Public Sub ApplyBoundaries(ByVal BndLst As List(Of KeyValuePair(Of Integer, List(Of Point3d))))
        Dim KydVal As Integer, BndPts As List(Of Point3d)
        If BndLst.Count > 0 Then
            For Each BndEnt As KeyValuePair(Of Integer, List(Of Point3d)) In BndLst
                KydVal = BndEnt.Key
                BndPts = BndEnt.Value
                If Not BndPts Is Nothing Then
                    If BndPts.Count > 2 Then
                        ' Deletions are gathered in DelLst and removed after the scan, because
                        ' changing _TriLst inside its own For Each would invalidate the
                        ' enumerator.
                        Dim InsBnd As Boolean = False, TriPnt As New List(Of Point3d), DelLst As New List(Of TinTriangle)
                        Dim SurExt As Extents3d = SupExtPoint3d.Extents(BndPts)
                        For Each TriEnt In _TriLst
                            TriPnt.Clear()
                            TriPnt.Add(_PntLst(TriEnt.Id1))
                            TriPnt.Add(_PntLst(TriEnt.Id2))
                            TriPnt.Add(_PntLst(TriEnt.Id3))
                            ' A triangle is judged by its centroid alone, so one straddling the
                            ' boundary is kept or removed whole depending on which side its
                            ' centroid falls.
                            InsBnd = SupExtMath.PntInPoly(SupExtPoint3d.Centroid(TriPnt, SupExtPoint3d.CentroidMethod.Standard), SurExt, BndPts, False)
                            If KydVal = 1 And InsBnd = False Then       'Outside Bounds
                                DelLst.Add(TriEnt)
                            ElseIf KydVal = 2 And InsBnd = True Then    'Inside Bounds
                                DelLst.Add(TriEnt)
                            End If
                        Next
                        'Remove Triangles Outside of Bounds
                        For Each DelEnt In DelLst
                            _TriLst.Remove(DelEnt)
                        Next
                        'Remove Points Not Used in Triangles
                        Dim KeePnt As New List(Of Integer)
                        ' Collects every point index still used by a surviving triangle. After
                        ' repeats are purged, a count below the point count means some points were
                        ' left unused.
                        For Each TriEnt In _TriLst
                            KeePnt.Add(TriEnt.Id1)
                            KeePnt.Add(TriEnt.Id2)
                            KeePnt.Add(TriEnt.Id3)
                        Next
                        GenInteger.PurgeDups(KeePnt, False)
                        If KeePnt.Count < _PntLst.Count Then
                            ' NewIdx maps each kept old index to its position in the compacted
                            ' list, in ascending order. For example, with five points and kept
                            ' indices 0, 2, 3 and 4, the map sends 0 to 0, 2 to 1, 3 to 2 and 4 to
                            ' 3, and point 1 is dropped.
                            Dim NewPts As New List(Of Point3d), NewIdx As New Dictionary(Of Integer, Integer)
                            For Idx = 0 To _PntLst.Count - 1
                                ' KeePnt.Contains scans the list, so this pass grows with the
                                ' number of points times the number of kept indices.
                                If KeePnt.Contains(Idx) Then
                                    NewIdx.Add(Idx, NewPts.Count)
                                    NewPts.Add(_PntLst(Idx))
                                End If
                            Next
                            _PntLst.Clear()
                            _PntLst.AddRange(NewPts.ToArray)
                            ' Every surviving triangle uses only kept indices, so each NewIdx
                            ' lookup finds its key. The modified triangle is written back into the
                            ' list to store the new ids.
                            For Idx = 0 To _TriLst.Count - 1
                                Dim SwpTri As TinTriangle = _TriLst(Idx)
                                SwpTri.Id1 = NewIdx(SwpTri.Id1)
                                SwpTri.Id2 = NewIdx(SwpTri.Id2)
                                SwpTri.Id3 = NewIdx(SwpTri.Id3)
                                _TriLst(Idx) = SwpTri
                            Next
                        End If
                        _PntCnt = _PntLst.Count
                        _TriCnt = _TriLst.Count
                        SetEdges()
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reads tagged break polylines from the given objects, optionally filtered by layer. Each
    ''' triangle crossed by a break segment is split, so the crossing points become TIN points. Key
    ''' 1 takes the crossing elevation from the break line itself. Any other key takes it from the
    ''' crossed triangle edge, which keeps the surface shape but adds vertices. Segments that
    ''' coincide with an existing surface edge are skipped and counted.
    ''' </summary>
    Public Sub ApplyBreakLines(ByVal OidLst As List(Of ObjectId), Optional ByVal LayNam As String = "")
        Dim BrkLst As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Surfaces.GetTaggedData(OidLst, "DSMW_BREAKTAG", LayNam)
        If BrkLst.Count > 0 Then       'Have data so lets process it.
            Dim SegCnt As Integer = 0
            Dim SegLst As New List(Of Segment)              'Surface Segment List for Boundaries
            Dim PntLst As List(Of Point3d) = Points
            ' SegLst is built once from the edges before any split. Each break segment is
            ' therefore compared with the original surface edges, not with edges created by
            ' earlier segments.
            For Each EdgEnt In GetEdges()
                SegLst.Add(New Segment(PntLst(EdgEnt.Id1), PntLst(EdgEnt.Id2)))
            Next
            For Each BrkEnt As KeyValuePair(Of Integer, List(Of Point3d)) In BrkLst
                Dim BrkPnt As List(Of Point3d) = BrkEnt.Value
                ' Each consecutive pair of vertices forms one break segment. A polyline of n
                ' points gives n-1 segments, and a single point gives none.
                For Idx = 0 To BrkPnt.Count - 2
                    Dim PriPnt As Point3d = BrkPnt(Idx + 0)
                    Dim SecPnt As Point3d = BrkPnt(Idx + 1)
                    If SegmentList.Contains(SegLst, PriPnt, SecPnt) = False Then    'Skip Bounds
                        Dim NewTri As New List(Of TinTriangle)
                        'Intersect Break Segment with Surface Triangles
                        For IdxTri = 0 To _TriLst.Count - 1
                            Dim TriPnt As New List(Of Point3d), IntPnt As Point3d
                            TriPnt.Add(_PntLst(_TriLst(IdxTri).Id1))
                            TriPnt.Add(_PntLst(_TriLst(IdxTri).Id2))
                            TriPnt.Add(_PntLst(_TriLst(IdxTri).Id3))
                            For IdxPnt = 0 To 2
                                ' NxtPnt wraps from vertex 2 back to 0, giving the three edges
                                ' 0-1, 1-2 and 2-0.
                                Dim NxtPnt As Integer = IIf(IdxPnt < 2, IdxPnt + 1, 0)
                                ' A return of 1 from PntIntDirDir is taken as a crossing whose
                                ' point is written to IntPnt. Any other result adds nothing.
                                If SupExtMath.PntIntDirDir(PriPnt, SecPnt, TriPnt(IdxPnt), TriPnt(NxtPnt), IntPnt) = 1 Then
                                    'Find Elevation of Intersection
                                    Dim IntElv As Double
                                    If BrkEnt.Key = 1 Then      '1 = Positive Break
                                        IntElv = SupExtPoint3d.PntElevOnLine(PriPnt, SecPnt, IntPnt)
                                    Else                      '2 = Negative Break
                                        IntElv = SupExtPoint3d.PntElevOnLine(TriPnt(IdxPnt), TriPnt(NxtPnt), IntPnt)
                                    End If
                                    ' The crossing point's Z is replaced by the chosen elevation
                                    ' before the point is stored anywhere.
                                    SupExtPoint3d.SetElevAbsolute(IntPnt, IntElv)
                                    ' Points are matched on their 2D position. A crossing that
                                    ' lands on an existing vertex, or one already added by a
                                    ' neighbouring triangle, reuses that point, and the elevation
                                    ' stored first is kept.
                                    If SupExtPoint3d.IndexOf(_PntLst, SupExtPoint3d.To2D(IntPnt)) = -1 Then  'Duplicate Check
                                        _PntLst.Add(IntPnt)
                                    End If
                                    ' The same check on TriPnt keeps a crossing at one of the
                                    ' triangle's own corners from counting as a split. A segment
                                    ' crossing two sides adds two points, giving five in total.
                                    If SupExtPoint3d.IndexOf(TriPnt, SupExtPoint3d.To2D(IntPnt)) = -1 Then  'Duplicate Check
                                        TriPnt.Add(IntPnt)
                                    End If
                                End If
                            Next
                            'Retriangulate if Clipped/Modified and keep only triangles with significant area
                            If TriPnt.Count > 3 Then       'The break line passed through the original triangle.
                                ' A throwaway surface triangulates just this triangle's corners
                                ' and crossing points. Build(True) skips point purging so no
                                ' crossing is dropped, and echoes are silenced so nothing prints
                                ' for each triangle.
                                Dim NewSur As New TinSurface
                                NewSur.ShowProgress = False
                                NewSur.ShowPrompt(False)
                                NewSur.SetPoints(TriPnt)
                                NewSur.Build(True)
                                If NewSur._TriLst.Count > 0 Then
                                    For Each NewTriEnt In NewSur._TriLst
                                        Dim Pt1 As Point3d = NewSur._PntLst(NewTriEnt.Id1)
                                        Dim Pt2 As Point3d = NewSur._PntLst(NewTriEnt.Id2)
                                        Dim Pt3 As Point3d = NewSur._PntLst(NewTriEnt.Id3)
                                        Dim OutLst As New List(Of Point3d) From {Pt1, Pt2, Pt3}
                                        ' The area is taken as an absolute value, so the winding
                                        ' order of the new triangle does not matter.
                                        Dim TriAre As Double = Math.Abs(SupExtPoint3d.Area(OutLst))
                                        If TriAre > 0.0001 Then         'Of area greater than 1 sqcm
                                            Dim SveTri As New TinTriangle
                                            ' Ids are recovered by 2D lookup in this surface's
                                            ' point list. Each corner of the small surface came
                                            ' from that list or has a 2D match added to it above.
                                            SveTri.Id1 = SupExtPoint3d.IndexOf(_PntLst, SupExtPoint3d.To2D(Pt1))
                                            SveTri.Id2 = SupExtPoint3d.IndexOf(_PntLst, SupExtPoint3d.To2D(Pt2))
                                            SveTri.Id3 = SupExtPoint3d.IndexOf(_PntLst, SupExtPoint3d.To2D(Pt3))
                                            NewTri.Add(SveTri)
                                        End If
                                    Next
                                End If
                            Else                           'New Triangle
                                ' A triangle that is not crossed is carried over with its original
                                ' ids.
                                NewTri.Add(_TriLst(IdxTri))
                            End If
                        Next
                        'Finally update Surface from Tempory List to Surface Triangle List
                        _TriLst.Clear()
                        _TriLst.AddRange(NewTri.ToArray)
                        _PntCnt = _PntLst.Count
                        _TriCnt = _TriLst.Count
                    Else
                        ' Counts segments skipped because they lie on an existing surface edge,
                        ' and the total is reported once at the end.
                        SegCnt += 1
                    End If
                Next
            Next
            ' Edges are rebuilt once, after all break segments have been applied.
            SetEdges()
            'Display totals
            If SegCnt > 0 Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Total of [" & SegCnt & "] Break Segments Ignored !!!", True)
        End If
    End Sub
    ''' <summary>
    ''' Takes the absolute area of the border chain from GetBorder, which is the first chain
    ''' JoinVectors returns.
    ''' </summary>
    Public ReadOnly Property Area2D() As Double
        Get
            Return Math.Abs(SupExtPoint3d.Area(GetBorder))
        End Get
    End Property
    ''' <summary>
    ''' Triangulates _PntLst and replaces _TriLst with ids that index _PntLst directly. With PreAud
    ''' False, PurgeZero and PurgeDups run first and can change point positions in the list, so any
    ''' earlier triangle ids no longer apply. Fewer than three points leaves everything unchanged
    ''' and returns False. MapDefault.SurTinMth picks between the built-in circumcircle insertion
    ''' and TriangleNet. Edges are not rebuilt here.
    ''' </summary>
    Public Function Build(ByVal PreAud As Boolean) As Boolean
        Dim ErrCnt As UInteger, OldPct As Integer
        Build = False        'assume failure
        If PreAud = False Then
            SupExtPoint3d.PurgeZero(_PntLst)
            SupExtPoint3d.PurgeDups(_PntLst, False)
        End If
        If _PntLst.Count > 2 Then
            Dim BldStt As Date = Now
            Select Case MapDefault.SurTinMth
                Case "Delaunay"
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Standard Triangulation ... ", Nothing) : GenSystem.DoEvents()
                    ' PntCnt marks where the real points end. The three enclosing vertices
                    ' appended below get indices PntCnt to PntCnt+2, which is how their triangles
                    ' are found and removed later.
                    Dim PntCnt As Integer = _PntLst.Count
                    Dim NewTinPnts As New List(Of Point3d)
                    ' The working copy is flattened to Z 0, so triangulation is done purely in
                    ' plan. Its first PntCnt entries match _PntLst one to one.
                    For Each OrgPnt In _PntLst
                        NewTinPnts.Add(New Point3d(OrgPnt.X, OrgPnt.Y, 0))
                    Next
                    Dim NumVert As UInteger = NewTinPnts.Count
                    Dim TriLstIdx As UInteger, TriLstUpd As Integer
                    ' Parallel arrays hold each live triangle's three vertex indices and its
                    ' circumcircle centre and squared radius. TriLstIdx is the number of live
                    ' triangles.
                    Dim InsTriEdg1(), InsTriEdg2(), InsTriEdg3() As UInteger
                    Dim InsTriXCen(), InsTriYCen(), InsTriDstSq() As Double
                    Dim InsEdgLst1(), InsEdgLst2() As Integer
                    With NewTinPnts
                        'Get the extents of all points, add a 90*width side triangle for creating the initial mesh 
                        Dim BoxXYZd As Extents3d = SupExtPoint3d.Extents(NewTinPnts), BoxPnt As Point3d = SupExtExtents3d.Center(BoxXYZd)
                        ' Capacity is four triangles and five collected edges for each vertex.
                        ReDim InsTriEdg1(NumVert * 4), InsTriEdg2(NumVert * 4), InsTriEdg3(NumVert * 4)
                        ReDim InsTriXCen(NumVert * 4), InsTriYCen(NumVert * 4), InsTriDstSq(NumVert * 4)
                        ReDim InsEdgLst1(NumVert * 5), InsEdgLst2(NumVert * 5)
                        ' The enclosing triangle is sized from W+H, the width plus height of the
                        ' extents. For example, with width 10, height 20 and centre (0,0), W+H is
                        ' 30, so the corners are (-2800,-1600), (2800,-1600) and (0,3100), far
                        ' outside every point.
                        .Add(New Point3d(BoxPnt.X - (90 * (SupExtExtents3d.Width(BoxXYZd) + SupExtExtents3d.Height(BoxXYZd))) - 100, _
                                         BoxPnt.Y - (50 * (SupExtExtents3d.Width(BoxXYZd) + SupExtExtents3d.Height(BoxXYZd))) - 100, 0))
                        InsTriEdg1(0) = .Count - 1
                        .Add(New Point3d(BoxPnt.X + (90 * (SupExtExtents3d.Width(BoxXYZd) + SupExtExtents3d.Height(BoxXYZd))) + 100, _
                                         BoxPnt.Y - (50 * (SupExtExtents3d.Width(BoxXYZd) + SupExtExtents3d.Height(BoxXYZd))) - 100, 0))
                        InsTriEdg2(0) = .Count - 1
                        .Add(New Point3d(BoxPnt.X, _
                                         BoxPnt.Y + (100 * (SupExtExtents3d.Width(BoxXYZd) + SupExtExtents3d.Height(BoxXYZd) + 1)), 0))
                        InsTriEdg3(0) = .Count - 1
                        TriLstIdx = 1
                        Triangulation.CircumCircle(.Item(InsTriEdg1(0)), .Item(InsTriEdg2(0)), .Item(InsTriEdg3(0)), InsTriXCen(0), InsTriYCen(0), InsTriDstSq(0))
                        'Step through all of the vertices and sequentially add them 1 by 1
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Triangulating:", 100%)
                        GenSystem.DoEvents()
                        ' Each real point is inserted in turn. Every triangle whose circumcircle
                        ' strictly contains the point is removed and its three edges are
                        ' collected. The cavity is then refilled with triangles joining each
                        ' remaining edge to the new point.
                        For PntIdx = 0 To PntCnt - 1
                            Dim IdxTri As Int64 = 0, EdgCnt As UInteger = 0, PriPnt As Point3d = .Item(PntIdx)
                            Dim DisSqr, DifX, DifY As Double
                            ' Removal swaps the last live triangle into slot IdxTri and steps
                            ' IdxTri back one. The moved triangle is then tested on the next pass
                            ' instead of being skipped.
                            Do While IdxTri < TriLstIdx
                                DifX = InsTriXCen(IdxTri) - PriPnt.X
                                DifY = InsTriYCen(IdxTri) - PriPnt.Y
                                DisSqr = (DifX * DifX) + (DifY * DifY)
                                ' A point lying exactly on a circumcircle is not inside it, so
                                ' that triangle is kept.
                                If DisSqr < InsTriDstSq(IdxTri) Then
                                    InsEdgLst1(EdgCnt) = InsTriEdg1(IdxTri)
                                    InsEdgLst2(EdgCnt) = InsTriEdg2(IdxTri)
                                    EdgCnt += 1
                                    InsEdgLst1(EdgCnt) = InsTriEdg2(IdxTri)
                                    InsEdgLst2(EdgCnt) = InsTriEdg3(IdxTri)
                                    EdgCnt += 1
                                    InsEdgLst1(EdgCnt) = InsTriEdg3(IdxTri)
                                    InsEdgLst2(EdgCnt) = InsTriEdg1(IdxTri)
                                    EdgCnt += 1
                                    TriLstIdx -= 1
                                    InsTriEdg1(IdxTri) = InsTriEdg1(TriLstIdx)
                                    InsTriEdg2(IdxTri) = InsTriEdg2(TriLstIdx)
                                    InsTriEdg3(IdxTri) = InsTriEdg3(TriLstIdx)
                                    InsTriXCen(IdxTri) = InsTriXCen(TriLstIdx)
                                    InsTriYCen(IdxTri) = InsTriYCen(TriLstIdx)
                                    InsTriDstSq(IdxTri) = InsTriDstSq(TriLstIdx)
                                    IdxTri -= 1
                                End If
                                IdxTri += 1
                            Loop
                            ' An edge shared by two removed triangles appears once in each
                            ' direction, for example 4-7 from one and 7-4 from the other. Both
                            ' copies are marked -1, so only the outer boundary of the cavity
                            ' remains.
                            For IdxBeg = 0 To EdgCnt - 2
                                Dim IdxEnd As Integer = IdxBeg + 1
                                For IdxEnd = IdxEnd To EdgCnt - 1
                                    If InsEdgLst1(IdxBeg) = InsEdgLst2(IdxEnd) AndAlso InsEdgLst2(IdxBeg) = InsEdgLst1(IdxEnd) Then
                                        InsEdgLst1(IdxBeg) = -1 : InsEdgLst2(IdxBeg) = -1 : InsEdgLst1(IdxEnd) = -1 : InsEdgLst2(IdxEnd) = -1
                                    End If
                                Next
                            Next
                            ' Each surviving edge plus the new point forms a new triangle. A
                            ' failed circumcircle, as for collinear points, is counted in ErrCnt,
                            ' and the triangle is still added.
                            For IdxBeg = 0 To EdgCnt - 1
                                If InsEdgLst1(IdxBeg) >= 0 AndAlso InsEdgLst2(IdxBeg) >= 0 Then
                                    InsTriEdg1(TriLstIdx) = InsEdgLst1(IdxBeg)
                                    InsTriEdg2(TriLstIdx) = InsEdgLst2(IdxBeg)
                                    InsTriEdg3(TriLstIdx) = PntIdx
                                    If Triangulation.CircumCircle(.Item(InsTriEdg1(TriLstIdx)), .Item(InsTriEdg2(TriLstIdx)), .Item(InsTriEdg3(TriLstIdx)), InsTriXCen(TriLstIdx), InsTriYCen(TriLstIdx), InsTriDstSq(TriLstIdx)) = False Then ErrCnt += 1
                                    TriLstIdx += 1
                                End If
                            Next
                            ' This is the integer percentage of points processed. The status bar
                            ' and progress bump change only when it changes, so 1000 points bump
                            ' it about every 10 points.
                            Dim NewPct As Integer = (PntIdx / PntCnt) * 100
                            If NewPct <> OldPct Then
                                SupExtEditor.SetStatus(SupExtEditor.ActEdt(), NewPct & "% Complete")
                                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                                OldPct = NewPct
                                GenSystem.DoEvents()
                            End If
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        SupExtEditor.SetStatus(SupExtEditor.ActEdt(), "")
                        'Remove the triangles that use a vertex of the initial enclosing triangle
                        TriLstUpd = 0
                        ' Any triangle with an index at or above PntCnt touches an enclosing
                        ' vertex. It is removed with the same swap-and-recheck step, leaving only
                        ' triangles between real points.
                        Do While TriLstUpd < TriLstIdx
                            If InsTriEdg1(TriLstUpd) >= PntCnt OrElse InsTriEdg2(TriLstUpd) >= PntCnt OrElse InsTriEdg3(TriLstUpd) >= PntCnt Then
                                TriLstIdx -= 1
                                InsTriEdg1(TriLstUpd) = InsTriEdg1(TriLstIdx)
                                InsTriEdg2(TriLstUpd) = InsTriEdg2(TriLstIdx)
                                InsTriEdg3(TriLstUpd) = InsTriEdg3(TriLstIdx)
                                InsTriXCen(TriLstUpd) = InsTriXCen(TriLstIdx)
                                InsTriYCen(TriLstUpd) = InsTriYCen(TriLstIdx)
                                InsTriDstSq(TriLstUpd) = InsTriDstSq(TriLstIdx)
                                TriLstUpd -= 1
                            End If
                            TriLstUpd += 1
                        Loop
                        'Download triangle list from the resulting triangle list
                        _TriLst.Clear()
                        If TriLstIdx > 0 Then
                            Dim NewTri As New TinTriangle
                            ' The surviving ids are copied out. The working list shares its order
                            ' with _PntLst for the first PntCnt entries, so these ids index
                            ' _PntLst directly.
                            For IdxTinTri = 0 To TriLstIdx - 1
                                Dim PntOne As Point3d = .Item(InsTriEdg1(IdxTinTri))
                                Dim PntTwo As Point3d = .Item(InsTriEdg2(IdxTinTri))
                                Dim PntTre As Point3d = .Item(InsTriEdg3(IdxTinTri))
                                NewTri.Id1 = InsTriEdg1(IdxTinTri)
                                NewTri.Id2 = InsTriEdg2(IdxTinTri)
                                NewTri.Id3 = InsTriEdg3(IdxTinTri)
                                _TriLst.Add(NewTri)
                            Next
                        End If
                    End With
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Standard Triangulation ... " & (Now - BldStt).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
                Case "Dwyer"
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> FastMesh Triangulation ... ", Nothing) : GenSystem.DoEvents()
                    ' Each vertex carries its position in _PntLst as its ID, and triangle corners
                    ' are read back through that ID, so the output indexes _PntLst. Z is not
                    ' passed in, and elevations stay in _PntLst.
                    Dim VtxIdx As Integer = 0
                    Dim InsVtx As New List(Of TNG.Vertex)
                    For Each TinEnt In _PntLst
                        InsVtx.Add(New TNG.Vertex(TinEnt.X, TinEnt.Y, VtxIdx))
                        VtxIdx += 1
                    Next
                    Dim NewMesh As TNM.IMesh = New TNM.GenericMesher().Triangulate(InsVtx)
                    Dim NewTri As New TinTriangle
                    _TriLst.Clear()
                    For Each TriEnt As TNT.Triangle In NewMesh.Triangles
                        NewTri.Id1 = CType(TriEnt.GetVertex(0), TNG.Point).ID
                        NewTri.Id2 = CType(TriEnt.GetVertex(1), TNG.Point).ID
                        NewTri.Id3 = CType(TriEnt.GetVertex(2), TNG.Point).ID
                        _TriLst.Add(NewTri)
                    Next
                    If _PmtStr = True Then _
                      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> FastMesh Triangulation ... " & (Now - BldStt).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
            End Select
            ' Reaching this point after either method marks the surface valid.
            _ValSur = True        'Signal that the data is ready for processing.
            Build = True
        End If
    End Function
    ''' <summary>
    ''' Handles each level in ConInt in turn. Every triangle whose elevation range spans the level
    ''' contributes one straight segment. The segments are optionally cut and cleaned against
    ''' boundary polygons, then joined into point chains at that level's elevation. The result
    ''' concatenates the chains of all levels in input order. Nothing is produced when points,
    ''' triangles or levels are empty, but the timing message still prints when progress is shown.
    ''' </summary>
    Public Function Contours(ByVal ConInt As List(Of Double), _
                             Optional ByVal BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Nothing) As List(Of List(Of Point3d))
        Dim SegLst As List(Of Segment), PntOne As Point3d, PntTwo As Point3d, PntTre As Point3d
        Dim ElvOne As Double, ElvTwo As Double, ElvTre As Double, ElvLst As List(Of Double)
        Dim CotVal, XPos, YPos, XEnd, YEnd, AxsOne, AxsTwo, AxsTre As Double, APtCnt As Integer
        Dim SegNew As Segment
        Dim BegStp As Date = Now, CotOut As New List(Of List(Of Point3d))
        'Verify an elevation objects are primed for action.
        If _UsePrg = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Contours ... ", Nothing) : GenSystem.DoEvents()
        If (_PntLst.Count > 0 And _TriLst.Count > 0 And ConInt.Count > 0) Then
            'Initialize the progress bar
            If _UsePrg = True Then SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Contouring: ", ConInt.Count)
            'Get our incremental list of elevations set
            For Each CotVal In ConInt
                'Assess the segments that contain our elevation
                SegLst = New List(Of Segment)
                For Each TriEnt In _TriLst
                    PntOne = _PntLst(TriEnt.Id1)
                    PntTwo = _PntLst(TriEnt.Id2)
                    PntTre = _PntLst(TriEnt.Id3)
                    ElvOne = PntOne.Z
                    ElvTwo = PntTwo.Z
                    ElvTre = PntTre.Z
                    ElvLst = New List(Of Double)({ElvOne, ElvTwo, ElvTre})
                    If GenDouble.Between(CotVal, GenDouble.Minimum(ElvLst), GenDouble.Maximum(ElvLst)) = True Then
                        AxsOne = (ElvOne - CotVal)
                        AxsTwo = (ElvTwo - CotVal)
                        AxsTre = (ElvTre - CotVal)
                        ' APtCnt stays -1 for a spanning triangle that fits no branch, and only a
                        ' value of 2 produces a segment.
                        APtCnt = -1
                        ' When every vertex is on the same side of the level, or on it, the level
                        ' only touches a vertex or edge and no segment is made, but for an edge on
                        ' the level, drawn from the triangle whose third vertex is below it.
                        If AxsOne >= 0 And AxsTwo >= 0 And AxsTre >= 0 Then
                            APtCnt = 0
                        ElseIf AxsOne <= 0 And AxsTwo <= 0 And AxsTre <= 0 And ElvLst.FindAll(Function(E) E = CotVal).Count < 2 Then
                            ' This branch is reached when no vertex lies above the level and at
                            ' most one lies exactly on it.
                            APtCnt = 0
                        ElseIf (AxsOne >= 0) <> (AxsTwo >= 0) AndAlso _
                                (AxsOne >= 0) <> (AxsTre >= 0) Then
                            ' Each of the three branches finds the vertex that is alone on its
                            ' side of the level and interpolates along its two edges. For example,
                            ' elevations 10, 14 and 12 at level 11 give offsets -1, 3 and 1, so
                            ' vertex one is alone. The start lies halfway from it to vertex three,
                            ' and the end lies a quarter of the way to vertex two.
                            XPos = PntOne.X - (AxsOne * (PntTre.X - PntOne.X) / (AxsTre - AxsOne))
                            YPos = PntOne.Y - (AxsOne * (PntTre.Y - PntOne.Y) / (AxsTre - AxsOne))
                            XEnd = PntOne.X - (AxsOne * (PntTwo.X - PntOne.X) / (AxsTwo - AxsOne))
                            YEnd = PntOne.Y - (AxsOne * (PntTwo.Y - PntOne.Y) / (AxsTwo - AxsOne))
                            APtCnt = 2
                        ElseIf (AxsTwo >= 0) <> (AxsOne >= 0) AndAlso _
                                (AxsTwo >= 0) <> (AxsTre >= 0) Then
                            XPos = PntTwo.X - (AxsTwo * (PntTre.X - PntTwo.X) / (AxsTre - AxsTwo))
                            YPos = PntTwo.Y - (AxsTwo * (PntTre.Y - PntTwo.Y) / (AxsTre - AxsTwo))
                            XEnd = PntTwo.X - (AxsTwo * (PntOne.X - PntTwo.X) / (AxsOne - AxsTwo))
                            YEnd = PntTwo.Y - (AxsTwo * (PntOne.Y - PntTwo.Y) / (AxsOne - AxsTwo))
                            APtCnt = 2
                        ElseIf (AxsTre >= 0) <> (AxsOne >= 0) AndAlso _
                                (AxsTre >= 0) <> (AxsTwo >= 0) Then
                            XPos = PntTre.X - (AxsTre * (PntOne.X - PntTre.X) / (AxsOne - AxsTre))
                            YPos = PntTre.Y - (AxsTre * (PntOne.Y - PntTre.Y) / (AxsOne - AxsTre))
                            XEnd = PntTre.X - (AxsTre * (PntTwo.X - PntTre.X) / (AxsTwo - AxsTre))
                            YEnd = PntTre.Y - (AxsTre * (PntTwo.Y - PntTre.Y) / (AxsTwo - AxsTre))
                            APtCnt = 2
                        End If
                        GenDouble.RoundTo(XPos, 3)
                        GenDouble.RoundTo(XEnd, 3)
                        If APtCnt = 2 Then
                            SegNew = New Segment()
                            SegNew.BegPnt = New Point3d(XPos, YPos, CotVal)
                            SegNew.EndPnt = New Point3d(XEnd, YEnd, CotVal)
                            SegNew.TagDbl = CotVal
                            SegmentList.CheckAdd(SegLst, SegNew)
                        End If
                    End If
                Next
                'Add Segments to Connecting List of Points
                If SegLst.Count > 0 Then
                    ' Crossings with every boundary polygon are split first, and then
                    ' CleanupBounds runs once against the whole boundary collection with its keys.
                    If Not BndCol Is Nothing AndAlso BndCol.Count > 0 Then
                        For Each Bounds In BndCol
                            SegmentList.BreakCrossing(SegLst, Bounds.Value)
                        Next
                        SegmentList.CleanupBounds(SegLst, BndCol)
                    End If
                    ' JoinVectors links the level's segments into chains. Every point in them
                    ' carries the level as Z, and DoDrawables relies on this when it reads the
                    ' first point's elevation.
                    CotOut.AddRange(SegmentList.JoinVectors(SegLst))
                End If
                If _UsePrg = True Then SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
            Next
            If _UsePrg = True Then SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
        End If
        If _UsePrg = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Obtaining Contours ... " & (Now - BegStp).TotalSeconds.ToString("0.000 Seconds"), True) : GenSystem.DoEvents()
        Return CotOut
    End Function
    ''' <summary>
    ''' Replaces the points with one point for each grid cell that holds a value. Each point sits at
    ''' the extents' MinPoint plus the column times the cell width and the row times the cell
    ''' height, so row 0 lies along the minimum Y. Cells equal to NulVal give no point and are
    ''' marked -1 in IntCel, which maps each cell to its point index. Each square of four
    ''' neighbouring cells is then split into triangles appended to _TriLst.
    ''' </summary>
    Public Sub ConvertGrid(ByVal GrdObj As GridSurface)
        Dim RowIdx, ColIdx As Long
        Dim XOfs, YOfs As Double
        Dim IntCel(,) As Integer
        _PntLst.Clear()
        _ExtBox = GrdObj.Extents
        ReDim IntCel(GrdObj.NumRow - 1, GrdObj.NumCol - 1)
        For RowIdx = 0 To GrdObj.NumRow - 1
            YOfs = _ExtBox.MinPoint.Y + (RowIdx * GrdObj.CelHgt)
            For ColIdx = 0 To GrdObj.NumCol - 1
                XOfs = _ExtBox.MinPoint.X + (ColIdx * GrdObj.CelWid)
                If GrdObj.ElevationAt(RowIdx, ColIdx) <> GrdObj.NulVal Then
                    _PntLst.Add(New Point3d(XOfs, YOfs, GrdObj.ElevationAt(RowIdx, ColIdx)))
                    IntCel(RowIdx, ColIdx) = _PntLst.Count - 1
                Else
                    IntCel(RowIdx, ColIdx) = -1
                End If
            Next
        Next
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Building Tin: ", GrdObj.NumRow)
        For RowIdx = 0 To GrdObj.NumRow - 2
            For ColIdx = 0 To GrdObj.NumCol - 2
                Dim TriOne As Integer = IntCel(RowIdx + 0, ColIdx + 0)
                Dim TriTwo As Integer = IntCel(RowIdx + 1, ColIdx + 0)
                Dim TriTre As Integer = IntCel(RowIdx + 1, ColIdx + 1)
                Dim TriFor As Integer = IntCel(RowIdx + 0, ColIdx + 1)
                ' The four corners run (row,col), (row+1,col), (row+1,col+1) and (row,col+1). With
                ' all four present, the square splits along the diagonal from One to Tre into two
                ' triangles.
                Dim TriONef As Boolean = IIf(TriOne > -1, True, False)
                Dim TriTWof As Boolean = IIf(TriTwo > -1, True, False)
                Dim TriTREf As Boolean = IIf(TriTre > -1, True, False)
                Dim TriFORf As Boolean = IIf(TriFor > -1, True, False)
                Dim CreTr1 As Boolean = False, CreTr2 As Boolean = False, CreTr3 As Boolean = False, CreTr4 As Boolean = False
                If TriONef = True And TriTWof = True And TriTREf = True And TriFORf = True Then
                    CreTr1 = True : CreTr2 = True
                Else  'Report which combination of the triangular walk forms a valid part
                    ' With exactly three corners present, exactly one of the four tests passes and
                    ' fills the valid half of the square. With two or fewer, none passes. For
                    ' example, if only the (row,col+1) cell is empty, CreTr1 builds the triangle
                    ' One, Two, Tre.
                    If TriONef = True And TriTWof = True And TriTREf = True Then
                        CreTr1 = True
                    End If
                    If TriONef = True And TriTREf = True And TriFORf = True Then
                        CreTr2 = True
                    End If
                    If TriONef = True And TriTWof = True And TriFORf = True Then
                        CreTr3 = True
                    End If
                    If TriTWof = True And TriTREf = True And TriFORf = True Then
                        CreTr4 = True
                    End If
                End If
                'Note this is counterclockwise enumeration of triangles.. 
                If CreTr1 = True Then
                    Dim NewTin As New TinTriangle
                    NewTin.Id1 = TriOne
                    NewTin.Id2 = TriTwo
                    NewTin.Id3 = TriTre
                    _TriLst.Add(NewTin)
                End If
                If CreTr2 = True Then
                    Dim NewTin As New TinTriangle
                    NewTin.Id1 = TriOne
                    NewTin.Id2 = TriTre
                    NewTin.Id3 = TriFor
                    _TriLst.Add(NewTin)
                End If
                If CreTr3 = True Then
                    Dim NewTin As New TinTriangle
                    NewTin.Id1 = TriOne
                    NewTin.Id2 = TriTwo
                    NewTin.Id3 = TriFor
                    _TriLst.Add(NewTin)
                End If
                If CreTr4 = True Then
                    Dim NewTin As New TinTriangle
                    NewTin.Id1 = TriTwo
                    NewTin.Id2 = TriTre
                    NewTin.Id3 = TriFor
                    _TriLst.Add(NewTin)
                End If
            Next
            ' The progress bar advances once for each row of squares, matching the row count given
            ' to ProgressInit.
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
        Next
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
        ' The projection code and date are copied from the grid, and the extents were already
        ' taken from it above.
        _PrjCod = GrdObj.PrjCod
        _DatTim = GrdObj.DatTim
        _ValSur = True        'Signal that the data is ready for processing.
    End Sub
    Public Property BuildDate() As Date
        Get
            Return _DatTim
        End Get
        Set(ByVal value As Date)
            _DatTim = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _DesStr
        End Get
        Set(ByVal value As String)
            _DesStr = value
        End Set
    End Property
    ''' <summary>
    ''' Rebuilds a block named after the surface and fills it according to MapDefault switches.
    ''' These are corner tics on a bounds layer, triangles as one SubDMesh or as separate faces, and
    ''' contours on major and minor layers. It must run inside an open transaction, since every new
    ''' object is registered with the top transaction. The return counts the bounds and mesh once
    ''' each and every face separately; contour polylines are not counted. A reference to the block
    ''' at the origin goes into model space only when the count is above zero.
    ''' </summary>
    Public Function DoDrawables() As Integer
        Dim DrwCnt As Integer = 0
        Dim TopTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
        Dim BlkRec As BlockTableRecord
        BlkRec = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), _CurNam, OpenMode.ForWrite)
        If BlkRec Is Nothing Then
            BlkRec = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs(), _CurNam).GetObject(OpenMode.ForWrite)
        Else
            ' An existing block is emptied and refilled rather than replaced, so it keeps its
            ' identity in the drawing.
            SupExtBlockRec.EmptyContents(BlkRec, Nothing)
        End If
        BlkRec.Comments = "MapWorks Surface Geometry Block"
        If MapDefault.SurDrwBnd = True Then
            Dim BndLyr As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), _CurNam & "_BOUNDS", 1)
            ' The tics come from CornerTics of the stored extents, on the _BOUNDS layer created
            ' with colour 1.
            For Each ObjTic In SupExtExtents3d.CornerTics(_ExtBox)
                Dim NewObj As ObjectId = SupExtBlockRec.AddLine(BlkRec, ObjTic.BegPnt, ObjTic.EndPnt)
                CType(NewObj.GetObject(OpenMode.ForWrite), Line).LayerId = BndLyr
            Next
            DrwCnt += 1
        End If
        If MapDefault.SurDrwTin = True Then
            Dim TriLyr As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), _CurNam & "_TRIANGLES", 9)
            'Check if the TIN data risks going over the max face limit?
            If _TriLst.Count <= MapDefault.SurDrwMax Then      'Under maximum number of faces
                ' The face list puts a vertex count before each face's indices, so each triangle
                ' adds 3 and then its three ids. Those ids point straight into the vertex array
                ' built from _PntLst in the same order.
                Dim ColLst As New Int32Collection
                For Each TriEnt In _TriLst
                    ColLst.Add(3)
                    ColLst.Add(TriEnt.Id1)
                    ColLst.Add(TriEnt.Id2)
                    ColLst.Add(TriEnt.Id3)
                Next
                Using NewMsh As New SubDMesh
                    NewMsh.SetDatabaseDefaults()
                    ' The final argument 0 is the subdivision level, so the triangles stay flat.
                    NewMsh.SetSubDMesh(SupExtPntCollection.ToCollection(_PntLst), ColLst, 0)
                    NewMsh.LayerId = TriLyr
                    BlkRec.AppendEntity(NewMsh)
                    TopTrn.AddNewlyCreatedDBObject(NewMsh, True)
                End Using
                DrwCnt += 1
            Else           'If over the max face limit use face objects instead
                For Each TriEnt In _TriLst
                    Using NewFac As New Face
                        NewFac.SetDatabaseDefaults()
                        NewFac.SetVertexAt(0, _PntLst(TriEnt.Id1))
                        NewFac.SetVertexAt(1, _PntLst(TriEnt.Id2))
                        NewFac.SetVertexAt(2, _PntLst(TriEnt.Id3))
                        ' The fourth vertex repeats the first, which stores a three-sided Face.
                        NewFac.SetVertexAt(3, _PntLst(TriEnt.Id1))
                        NewFac.LayerId = TriLyr
                        BlkRec.AppendEntity(NewFac)
                        TopTrn.AddNewlyCreatedDBObject(NewFac, True)
                        DrwCnt += 1
                    End Using
                Next
            End If
        End If
        If MapDefault.SurDrwCon = True Then
            ' Major contours fall on every fifth interval. For example, an interval of 0.5 gives a
            ' major spacing of 2.5, so 102.5 leaves remainder 0 and goes on the major layer, while
            ' 103 leaves 0.5 and goes on the minor layer.
            Dim ConInt As Single = MapDefault.SurDrwInt
            Dim MajIvl As Single = ConInt * 5
            Dim ConLst As New List(Of Double), EltMin As Double, EltMax As Double
            With _ExtBox.MinPoint
                ' Level limits come from the Z range of the extents through RoundBy. The interval
                ' is negated for the low end and positive for the high end, and the loop below
                ' steps between the limits by the interval.
                EltMin = GenDouble.RoundBy(.Z, -ConInt)
            End With
            With _ExtBox.MaxPoint
                EltMax = GenDouble.RoundBy(.Z, +ConInt)
            End With
            For CotVal = EltMin To EltMax Step ConInt
                ConLst.Add(CotVal)
            Next
            Dim MajLyr As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), _CurNam & "_CONTMAJ", 5)
            Dim MinLyr As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), _CurNam & "_CONTMIN", 8)
            Dim CotLst As List(Of List(Of Point3d)) = Contours(ConLst, Nothing)
            For Each PntLst In CotLst
                ' The elevation is rounded to three places before Mod, and the remainder test
                ' allows 0.0001, so small floating errors in a level still land on the major
                ' layer.
                Dim ObjElv As Double = Math.Round(PntLst(0).Z, 3)
                Dim NewRem As Double = ObjElv Mod MajIvl
                Dim SetLyr As ObjectId = IIf(Math.Abs(NewRem) < 0.0001, MajLyr, MinLyr)
                Using NewPly As New Polyline
                    NewPly.SetDatabaseDefaults()
                    NewPly.LayerId = IIf(Math.Abs(NewRem) < 0.0001, MajLyr, MinLyr)
                    NewPly.ColorIndex = IIf(Math.Abs(NewRem) < 0.0001, MapDefault.SurColMaj, MapDefault.SurColMin)
                    NewPly.Elevation = ObjElv
                    NewPly.Plinegen = True
                    For Each PntEnt In PntLst
                        ' Vertices are dropped to 2D, and the polyline's Elevation carries the
                        ' level.
                        NewPly.AddVertexAt(NewPly.NumberOfVertices, SupExtPoint3d.To2D(PntEnt), 0, 0, 0)
                    Next
                    BlkRec.AppendEntity(NewPly)
                    TopTrn.AddNewlyCreatedDBObject(NewPly, True)
                End Using
            Next
        End If
        If DrwCnt > 0 Then      'Insert the block
            Dim CrtBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
            Dim NewBre As New BlockReference(New Point3d, BlkRec.ObjectId)
            NewBre.SetDatabaseDefaults()
            CrtBtr.AppendEntity(NewBre)
            TopTrn.AddNewlyCreatedDBObject(NewBre, True)
        End If
        Return DrwCnt
    End Function
    ''' <summary>
    ''' Returns the elevation from the first triangle, in list order, that encloses the point in
    ''' plan. The value -32767 means the point is outside the extents or in no triangle, and Volume
    ''' treats anything above that as a hit. The search is a linear scan of all triangles.
    ''' </summary>
    Public Function ElevationAt(ByVal ChkPnt As Point3d) As Double
        ElevationAt = -32767        'No elevation value present
        If SupExtExtents3d.Encloses(_ExtBox, ChkPnt, True) = True Then
            For Each TriEnt In _TriLst
                Dim NewTri As New Triangle(_PntLst(TriEnt.Id1), _PntLst(TriEnt.Id2), _PntLst(TriEnt.Id3), 0)
                If NewTri.Encloses(ChkPnt, True) = True Then
                    Return NewTri.ElevationAt(ChkPnt)
                End If
            Next
        End If
    End Function
    Public ReadOnly Property Extents() As Extents3d 'Minimum&Maximum 2D(Plan)&3D Extents
        Get
            Return _ExtBox
        End Get
    End Property
    ''' <summary>
    ''' Returns the first triangle in list order that encloses (x,y), carrying its three point
    ''' indices, or Nothing when no triangle does.
    ''' </summary>
    Public Function FindTriangleAtXY(ByVal x As Double, _
                                    ByVal y As Double) As Triangle
        Dim TriOut As Triangle = Nothing, ChkPnt As New Point3d(x, y, 0)
        For Each TriEnt In _TriLst
            Dim PntOne As Point3d = _PntLst(TriEnt.Id1)
            Dim PntTwo As Point3d = _PntLst(TriEnt.Id2)
            Dim PntTre As Point3d = _PntLst(TriEnt.Id3)
            Dim NewTri As New Triangle(PntOne, PntTwo, PntTre, _
                                       TriEnt.Id1, TriEnt.Id2, TriEnt.Id3)
            If NewTri.Encloses(ChkPnt, False) = True Then
                TriOut = NewTri
                Exit For
            End If
        Next
        Return TriOut
    End Function
    ''' <summary>
    ''' Border edges are those SetEdges found in only one triangle. They are joined into chains, and
    ''' the first chain JoinVectors returns is the result.
    ''' </summary>
    Public Function GetBorder() As List(Of Point3d)
        Dim BrdSeg As New List(Of Segment)
        If _EdgLst.Count = 0 Then SetEdges()
        For IdxEdg = 0 To _EdgLst.Count - 1
            If _EdgLst(IdxEdg).Int = False Then
                Dim PntOne As Point3d = _PntLst(_EdgLst(IdxEdg).Id1)
                Dim PntTwo As Point3d = _PntLst(_EdgLst(IdxEdg).Id2)
                BrdSeg.Add(New Segment(PntOne, PntTwo, 0))
            End If
        Next
        Return SegmentList.JoinVectors(BrdSeg)(0)
    End Function
    ''' <summary>
    ''' Returns the live list rather than a copy, and rebuilds it only when it is empty.
    ''' </summary>
    Public Function GetEdges() As List(Of TinEdge)
        If _EdgLst.Count = 0 Then SetEdges()
        Return _EdgLst
    End Function
    ''' <summary>
    ''' Each triangle becomes a Face whose fourth vertex repeats the first. The four True flags are
    ''' passed as the Face's edge visibility settings.
    ''' </summary>
    Public Function GetFaces() As List(Of Face)
        Dim FacLst As New List(Of Face)
        For Each TriEnt In _TriLst
            Dim PntOne As Point3d = _PntLst(TriEnt.Id1)
            Dim PntTwo As Point3d = _PntLst(TriEnt.Id2)
            Dim PntTre As Point3d = _PntLst(TriEnt.Id3)
            Dim PntFor As Point3d = PntOne
            FacLst.Add(New Face(PntOne, PntTwo, PntTre, PntFor, True, True, True, True))
        Next
        Return FacLst
    End Function
    ''' <summary>
    ''' Fills a new OldHeader from the current state through SetHeader, so its counts are the list
    ''' sizes at the time of the call.
    ''' </summary>
    Public Function GetHeader() As OldHeader
        Dim HdrRaw As New OldHeader
        SetHeader(HdrRaw)
        Return HdrRaw
    End Function
    ''' <summary>
    ''' Keys are positions in _PntLst, so an edited copy can be written back with PutIndexed without
    ''' disturbing triangle ids.
    ''' </summary>
    Public Function GetIndexed(ByVal BoxExt As Extents3d) As Dictionary(Of Integer, Point3d)
        Dim IdxLst As New Dictionary(Of Integer, Point3d)
        For Idx = 0 To _PntLst.Count - 1
            If SupExtExtents3d.Encloses(BoxExt, _PntLst(Idx), True) Then
                IdxLst.Add(Idx, _PntLst(Idx))
            End If
        Next
        Return IdxLst
    End Function
    ''' <summary>
    ''' Each distinct triangle side becomes one Line. SegmentList.Contains is checked before adding,
    ''' so a side shared by two triangles appears once, at the cost of scanning the growing list for
    ''' every side.
    ''' </summary>
    Public Function GetLines() As List(Of Line)
        Dim LinLst As New List(Of Line), SegLst As New List(Of Segment)
        For Each TriEnt In _TriLst
            Dim PntOne As Point3d = _PntLst(TriEnt.Id1)
            Dim PntTwo As Point3d = _PntLst(TriEnt.Id2)
            Dim PntTre As Point3d = _PntLst(TriEnt.Id3)
            If SegmentList.Contains(SegLst, PntOne, PntTwo) = False Then _
                SegLst.Add(New Segment(PntOne, PntTwo, 0))
            If SegmentList.Contains(SegLst, PntTwo, PntTre) = False Then _
                SegLst.Add(New Segment(PntTwo, PntTre, 0))
            If SegmentList.Contains(SegLst, PntTre, PntOne) = False Then _
               SegLst.Add(New Segment(PntTre, PntOne, 0))
        Next
        For Each SegEnt In SegLst
            LinLst.Add(New Line(SegEnt.BegPnt, SegEnt.EndPnt))
        Next
        Return LinLst
    End Function
    ''' <summary>
    ''' Returns the points inside the box without their indices. GetIndexed is the variant whose
    ''' results can be written back.
    ''' </summary>
    Public Function GetPoints(ByVal BoxExt As Extents3d) As List(Of Point3d)
        Dim PntLst As New List(Of Point3d)
        For Each TinEnt In _PntLst
            If SupExtExtents3d.Encloses(BoxExt, TinEnt, True) Then
                PntLst.Add(TinEnt)
            End If
        Next
        Return PntLst
    End Function
    ''' <summary>
    ''' Returns the live triangle list. Callers that change it change the surface and must call
    ''' SetEdges when edges are used.
    ''' </summary>
    Public Function GetTriangleIds() As List(Of TinTriangle)
        Return _TriLst
    End Function
    ''' <summary>
    ''' Triangles carry their corner points but no indices, unlike GetTrianglesIndexed.
    ''' </summary>
    Public Function GetTrianglesBasic() As List(Of Triangle)
        Dim TriLst As New List(Of Triangle)
        For Each TriEnt In _TriLst
            TriLst.Add(New Triangle(_PntLst(TriEnt.Id1), _PntLst(TriEnt.Id2), _PntLst(TriEnt.Id3), 0))
        Next
        Return TriLst
    End Function
    Public Function GetTrianglesIndexed() As List(Of Triangle)
        Dim TriLst As New List(Of Triangle)
        For Each TriEnt In _TriLst
            Dim PntOne As Point3d = _PntLst(TriEnt.Id1)
            Dim PntTwo As Point3d = _PntLst(TriEnt.Id2)
            Dim PntTre As Point3d = _PntLst(TriEnt.Id3)
            Dim NewTri As New Triangle(PntOne, PntTwo, PntTre, TriEnt.Id1, TriEnt.Id2, TriEnt.Id3)
            TriLst.Add(NewTri)
        Next
        Return TriLst
    End Function
    Public ReadOnly Property ID() As String
        Get
            Return _CurKey
        End Get
    End Property
    ''' <summary>
    ''' Returns the first hit in triangle order, not the nearest one. A triangle counts when
    ''' RayPlaneIntersect returns 1 and the hit lies on or ahead of PriPnt along the ray.
    ''' Point3d.Origin is returned when no triangle qualifies.
    ''' </summary>
    Public Function Intersection(ByVal PriPnt As Point3d, ByVal SecPnt As Point3d) As Point3d
        Dim TriIdx As Integer, CurPnt As Point3d, RayDir As Vector3d, IntPnt As Point3d = Point3d.Origin
        RayDir = PriPnt.GetVectorTo(SecPnt)
        For Each TriEnt In _TriLst
            TriIdx = SupExtMath.RayPlaneIntersect(PriPnt, SecPnt, _PntLst(TriEnt.Id1), _
                                                                  _PntLst(TriEnt.Id2), _
                                                                  _PntLst(TriEnt.Id3), CurPnt)
            If TriIdx = 1 Then
                ' Only a hit ahead of the primary point along the ray counts.
                If PriPnt.GetVectorTo(CurPnt).DotProduct(RayDir) >= 0 Then
                    IntPnt = CurPnt
                    Exit For
                End If
            End If
        Next
        Return IntPnt
    End Function
    Public Property IsValid() As Boolean
        Get
            Return _ValSur
        End Get
        Set(ByVal value As Boolean)
            _ValSur = value
        End Set
    End Property
    Public Property LinkFile() As String
        Get
            Return _LnkFil
        End Get
        Set(ByVal value As String)
            _LnkFil = value
        End Set
    End Property
    ''' <summary>
    ''' Reads header, edges, triangles and points from the file. The private GetHeader takes the
    ''' description, project code, date and extents from the header. Edges are replaced only when
    ''' the file supplies them; otherwise _EdgLst is left as it was. The surface name becomes the
    ''' file name without extension, and the surface is marked valid on success.
    ''' </summary>
    Public Function LoadFile(ByVal FilNam As String) As Boolean
        Dim FilHdr As New OldHeader, TinEdg() As TinEdge = Nothing
        Dim TinTri() As TinTriangle = Nothing, TinPts() As Point3d = Nothing
        LoadFile = False        'Assume failure
        If ComSurFileIO.ReadTinFile(FilNam, FilHdr, TinEdg, TinTri, TinPts, False) = True Then
            GetHeader(FilHdr)
            _PntLst = New List(Of Point3d)(TinPts)
            If Not TinEdg Is Nothing Then _EdgLst = New List(Of TinEdge)(TinEdg)
            _TriLst = New List(Of TinTriangle)(TinTri)
            _CurNam = System.IO.Path.GetFileNameWithoutExtension(FilNam)
            'forces validity flag
            _ValSur = True
            LoadFile = True
        End If
    End Function
    ''' <summary>
    ''' The last three characters of KeyNam pick the record kind in the named dictionary. EMB holds
    ''' the whole TIN inline in the order SaveTin writes it, and LNK holds a file path that is
    ''' passed to LoadFile. With HdrOnl True, the EMB branch still walks past the triangle and point
    ''' items to read both counts and the extents, but leaves the lists and the validity flag alone.
    ''' False is returned for a blank key, a missing dictionary entry, an unknown suffix or a link
    ''' to a missing file.
    ''' </summary>
    Public Function LoadTin(ByVal KeyNam As String, _
                            Optional ByVal HdrOnl As Boolean = False) As Boolean
        Dim ItmTyp As String
        Dim HdrStr As String
        Dim MinXnf, MinYnf, MinZnf As Double
        Dim MaxXnf, MaxYnf, MaxZnf As Double
        Dim ItmDat As Array = Nothing, ItmCnt As Long
        Dim TriIdx As Integer, TinTri As TinTriangle, PntOne, PntTwo As Point3d
        Dim NewExt As Extents3d
        Dim X1, Y1, Z1 As Double
        Dim PntIdx As Integer
        LoadTin = False        'assume load is false
        If GenStrings.IsValid(KeyNam) = True Then
            Dim MwkDic As DBDictionary = SupExtDatabase.ActDbs().NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
            If MwkDic.Contains("MapWorks") = True Then
                Dim TinDic As DBDictionary = MwkDic.GetAt("MapWorks").GetObject(OpenMode.ForRead)
                ItmTyp = Right(KeyNam, 3)
                If ItmTyp = "EMB" Then    'Points and closed loop objects retrieved if buildcue=true
                    Dim BegBld As Date = Now
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN from Drawing ... ", Nothing)
                    Using TinXrc As Xrecord = TinDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        'Retrieve the serialized Graphic Object Buffer
                        ItmDat = TinXrc.Data.AsArray     'Store the current stream
                        ItmCnt = 0      'This item is the XrecData header...skipped
                        '------ TIN Object Header Section ------
                        ItmCnt += 1 : _DatTim = GenStrings.ToDate(ItmDat(ItmCnt).Value.ToString)
                        ItmCnt += 1 : _DesStr = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : _PrjCod = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : _DatTim = GenStrings.ToDate(ItmDat(ItmCnt).Value.ToString)
                        ItmCnt += 1 : MinXnf = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : MinYnf = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : MinZnf = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : MaxXnf = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : MaxYnf = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : MaxZnf = ItmDat(ItmCnt).Value
                        ' HdrStr here only consumes the tag that starts the triangle stream.
                        ItmCnt += 1 : HdrStr = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : _TriCnt = ItmDat(ItmCnt).Value
                        If HdrOnl = False Then        'Load up the triangles to the export list
                            ' ItmCnt points at the count item, so each triangle's three ids sit at
                            ' offsets 1 to 3 beyond it before it advances by 3. For example, with
                            ' the count at item 12, the first triangle reads items 13, 14 and 15.
                            _TriLst = New List(Of TinTriangle)(_TriCnt)
                            TinTri = New TinTriangle()      'Initialize
                            For TriIdx = 0 To _TriCnt - 1
                                TinTri.Id1 = ItmDat(1 + ItmCnt).Value     'i  //tin triangle point id 1
                                TinTri.Id2 = ItmDat(2 + ItmCnt).Value     'i  //tin triangle point id 2
                                TinTri.Id3 = ItmDat(3 + ItmCnt).Value     'i  //tin triangle point id 3
                                _TriLst.Add(TinTri)
                                ItmCnt += 3
                            Next
                        Else  'Skip the data....just get to the end of the block
                            ItmCnt += _TriCnt * 3
                        End If
                        ItmCnt += 1 : HdrStr = ItmDat(ItmCnt).Value
                        ItmCnt += 1 : _PntCnt = ItmDat(ItmCnt).Value
                        If HdrOnl = False Then        'Load up the points to the export list
                            _PntLst = New List(Of Point3d)(_PntCnt)
                            For PntIdx = 0 To _PntCnt - 1
                                X1 = ItmDat(1 + ItmCnt).Value             '  //tin point position X val 
                                Y1 = ItmDat(2 + ItmCnt).Value             '  //tin point position Y val 
                                Z1 = ItmDat(3 + ItmCnt).Value             '  //tin point position Z val 
                                _PntLst.Add(New Point3d(X1, Y1, Z1))
                                ItmCnt += 3
                            Next
                            'Check if TIN is flattened (most likely created by earth works).
                            'If so recalculate the Extents 3D heights.
                            If GenDouble.FuzzEqual(GenDouble.Subtract(MaxXnf, MinXnf), 0, 0.00000001) = True Or _
                               GenDouble.FuzzEqual(GenDouble.Subtract(MaxYnf, MinYnf), 0, 0.00000001) = True Or _
                               GenDouble.FuzzEqual(GenDouble.Subtract(MaxZnf, MinZnf), 0, 0.00000001) = True Then
                                ' A span within 1e-8 of zero on X, Y or Z triggers the rebuild,
                                ' and all six extent values are replaced, not just the flat one.
                                NewExt = New Extents3d()
                                For Each PntItm In _PntLst : NewExt.AddPoint(PntItm) : Next
                                MinXnf = NewExt.MinPoint.X
                                MinYnf = NewExt.MinPoint.Y
                                MinZnf = NewExt.MinPoint.Z
                                MaxXnf = NewExt.MaxPoint.X
                                MaxYnf = NewExt.MaxPoint.Y
                                MaxZnf = NewExt.MaxPoint.Z
                            End If
                        Else          'Skip loading up the points but get to the end of the object
                            ItmCnt += _PntCnt * 3
                        End If

                        PntOne = New Point3d(MinXnf, MinYnf, MinZnf)
                        PntTwo = New Point3d(MaxXnf, MaxYnf, MaxZnf)
                        _ExtBox = New Extents3d(PntOne, PntTwo)
                        ' For example, the key TIN[Site]EMB gives the name Site.
                        _CurNam = GenStrings.Extract(KeyNam, "[", "]")      'Pull from the name from the key
                        _CurKey = KeyNam
                        _LnkFil = ""
                        ' A header-only read leaves _ValSur as it was, since the lists were not
                        ' loaded.
                        If HdrOnl = False Then _ValSur = True
                    End Using
                    Dim BldStp As String = "0.000"
                    BldStp = (Now - BegBld).TotalSeconds.ToString(BldStp)
                    If _PmtStr = True Then SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN from Drawing ... " & BldStp & " Seconds.", True)
                    LoadTin = True
                ElseIf ItmTyp = "LNK" Then
                    Dim FilNam As String = ""
                    Using TinXrc As Xrecord = TinDic.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        Dim TinDat As ResultBuffer = TinXrc.Data     'Store the current stream
                        ' Item 0 is the tag written by SaveLink, and item 1 is the path.
                        FilNam = TinDat.AsArray(1).Value.ToString
                        TinDat.Dispose()
                    End Using
                    ' A relative path is resolved against the full path of the current drawing.
                    If GenSystem.IsRelativeName(FilNam) Then FilNam = GenSystem.GetRelativeRev(SupExtEditor.DwgFull(SupExtEditor.ActEdt), FilNam)
                    If File.Exists(FilNam) = True Then
                        ' The file's write time is set first, but LoadFile then replaces _DatTim
                        ' with the date from the file header.
                        _DatTim = Directory.GetLastWriteTime(FilNam)
                        LoadFile(FilNam)
                        _LnkFil = FilNam
                        LoadTin = True
                    End If
                End If
            End If
        End If
    End Function
    Public Property Name() As String
        Get
            Return _CurNam
        End Get
        Set(ByVal value As String)
            _CurNam = value
        End Set
    End Property
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Loads from the drawing at once. A failed load leaves an empty surface with IsValid False and
    ''' raises no error.
    ''' </summary>
    Public Sub New(ByVal SurKey As String)
        LoadTin(SurKey, False)
    End Sub
    ''' <summary>
    ''' The getter returns and the setter stores the list object itself, so caller and surface share
    ''' it. Unlike SetPoints, the setter does not update the extents.
    ''' </summary>
    Public Property Points() As List(Of Point3d)
        Get
            Return _PntLst
        End Get
        Set(ByVal value As List(Of Point3d))
            _PntLst = value
        End Set
    End Property
    Public Property PrjCod() As String
        Get
            Return _PrjCod
        End Get
        Set(ByVal value As String)
            _PrjCod = value
        End Set
    End Property
    ''' <summary>
    ''' Each key must be an existing index, because the List indexer throws for one out of range.
    ''' Only coordinates change, so triangles and edges keep their topology, and the extents are
    ''' left as they were.
    ''' </summary>
    Public Sub PutIndexed(ByVal ModDic As Dictionary(Of Integer, Point3d))
        For Each DatEnt In ModDic
            _PntLst.Item(DatEnt.Key) = DatEnt.Value
        Next
    End Sub
    Public Property ShowProgress() As Boolean
        Get
            Return _UsePrg
        End Get
        Set(ByVal value As Boolean)
            _UsePrg = value
        End Set
    End Property
    ''' <summary>
    ''' Only a valid surface is written, and any existing file at FilNam is backed up first. The
    ''' project code comes from Project.DwgCodeGet rather than _PrjCod, and the units come from the
    ''' active drawing. The result is whatever TinFile.Export returns.
    ''' </summary>
    Public Function SaveFile(ByVal FilNam As String, _
                             Optional ByVal OutOpt As Integer = 0) As Boolean
        Dim FilObn As TinFile
        SaveFile = False        'Assume failure
        If _ValSur = True Then
            'Backup any pre-existing files
            GenSystem.BackupFile(FilNam, True)

            'Get the TIN file header object ready
            If _EdgLst.Count = 0 Then SetEdges()
            FilObn = New TinFile With {.Creator = "MapWorks",
                                       .DateTime = Now,
                                       .Description = _DesStr,
                                       .Edges = _EdgLst,
                                       .Extents = _ExtBox,
                                       .Points = _PntLst,
                                       .ProjectCode = Project.DwgCodeGet,
                                       .Triangles = _TriLst,
                                       .Units = SupExtDatabase.ActDbs().Lunits}
            'Now create the TIN format export object.
            SaveFile = FilObn.Export(FilNam, 0)
        End If
    End Function
    ''' <summary>
    ''' Stores a two-item record, a tag and then the path, under TIN[name]LNK, where name is the
    ''' file name without extension. LoadTin reads item 1 back and passes it to LoadFile. The path
    ''' is stored as given, so a relative path is resolved later against the drawing's location.
    ''' </summary>
    Public Function SaveLink(ByVal FilNam As String) As Boolean
        Dim RefPat As New ResultBuffer
        RefPat.Add(New TypedValue(1000, "TINLNK1"))
        RefPat.Add(New TypedValue(1000, FilNam))
        Dim SurNam As String = Path.GetFileNameWithoutExtension(FilNam)
        Dim LnkKey As String = "TIN[" & SurNam & "]LNK"
        SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs(), "MapWorks", LnkKey, RefPat)
        RefPat.Dispose()
        Return True      'Assumes Success
    End Function
    ''' <summary>
    ''' Needs a valid surface and a non-blank name, taken from SurNam when one is given. Writes one
    ''' Xrecord under TIN[name]EMB using DXF extended data codes 1000 for strings, 1040 for reals
    ''' and 1071 for 32-bit integers. The items follow exactly the order LoadTin reads back, so
    ''' adding, removing or reordering them changes how stored surfaces load.
    ''' </summary>
    Public Function SaveTin(Optional ByVal SurNam As String = "") As Boolean
        SaveTin = False        'assume failure

        'Check to see if a TIN name is in force, if so prep for save.
        If GenStrings.IsValid(SurNam) = True Then _CurNam = SurNam
        If _ValSur = True And GenStrings.IsValid(_CurNam) = True Then        'lets go ahead and dump some data...
            Dim BegBld As Date = Now
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Saving TIN in Drawing ... ", Nothing) : GenSystem.DoEvents()
            ' The 10000 is only an initial capacity, and the list grows past it for larger
            ' surfaces.
            Dim EncLst As New List(Of TypedValue)(10000)
            EncLst.Add(New TypedValue(1000, "TINHDR1"))       'Begin Header
            ' Dates use the yyyyMMddHHmmss form, which LoadTin turns back into dates through
            ' GenStrings.ToDate.
            EncLst.Add(New TypedValue(1000, Now.ToString("yyyyMMddHHmmss")))
            EncLst.Add(New TypedValue(1000, _DesStr.Trim))
            EncLst.Add(New TypedValue(1000, _PrjCod))
            EncLst.Add(New TypedValue(1000, _DatTim.ToString("yyyyMMddHHmmss")))
            EncLst.Add(New TypedValue(1040, _ExtBox.MinPoint.X))
            EncLst.Add(New TypedValue(1040, _ExtBox.MinPoint.Y))
            EncLst.Add(New TypedValue(1040, _ExtBox.MinPoint.Z))
            EncLst.Add(New TypedValue(1040, _ExtBox.MaxPoint.X))
            EncLst.Add(New TypedValue(1040, _ExtBox.MaxPoint.Y))
            EncLst.Add(New TypedValue(1040, _ExtBox.MaxPoint.Z))
            EncLst.Add(New TypedValue(1000, "TINTRI1"))       'Begin Triangle Stream
            EncLst.Add(New TypedValue(1071, _TriLst.Count))
            For Each TinEnt In _TriLst
                EncLst.Add(New TypedValue(1071, TinEnt.Id1))
                EncLst.Add(New TypedValue(1071, TinEnt.Id2))
                EncLst.Add(New TypedValue(1071, TinEnt.Id3))
            Next
            EncLst.Add(New TypedValue(1000, "TINPTS1"))       'Begin Points Stream
            EncLst.Add(New TypedValue(1071, _PntLst.Count))
            For Each TinEnt In _PntLst
                EncLst.Add(New TypedValue(1040, TinEnt.X))
                EncLst.Add(New TypedValue(1040, TinEnt.Y))
                EncLst.Add(New TypedValue(1040, TinEnt.Z))
            Next
            Dim TinKey As String = "TIN[" & _CurNam & "]EMB"
            SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs(), "MapWorks", TinKey, New ResultBuffer(EncLst.ToArray))
            Dim BldStp As String = "0.000"
            BldStp = (Now - BegBld).TotalSeconds.ToString(BldStp)
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Saving TIN in Drawing ... " & BldStp & " Seconds.", True)
            SaveTin = True      'Assume Success
        End If
    End Function
    ''' <summary>
    ''' Each triangle gives three edges with the smaller id first, so the copies of a side shared by
    ''' two triangles compare equal after sorting. A sentinel with both ids at &amp;H7FFFFFFF is
    ''' appended so the loop flushes the final real group. For example, triangles 0-1-2 and 1-3-2
    ''' sort to 0-1, 0-2, 1-2, 1-2, 1-3, 2-3. Edge 1-2 occurs twice and becomes interior, and the
    ''' other four become border edges.
    ''' </summary>
    Public Sub SetEdges()
        Dim TinEdg As New TinEdge       'Temporary edge
        TinEdg.Int = True               'Set default edge type to interior
        Dim EdgLst As New List(Of TinEdge)
        For Each TriEnt In _TriLst      'Build list of edges
            Dim NewId1 As Integer = TriEnt.Id1
            Dim NewId2 As Integer = TriEnt.Id2
            If NewId1 > NewId2 Then GenSystem.SwapWith(NewId1, NewId2)
            Dim OldId1 As Integer = TriEnt.Id2        'set edges for triangle vertices
            Dim OldId2 As Integer = TriEnt.Id3
            If OldId1 > OldId2 Then GenSystem.SwapWith(OldId1, OldId2)
            Dim EndId1 As Integer = TriEnt.Id3
            Dim EndId2 As Integer = TriEnt.Id1
            If EndId1 > EndId2 Then GenSystem.SwapWith(EndId1, EndId2)
            TinEdg.Id1 = NewId1 : TinEdg.Id2 = NewId2 : EdgLst.Add(TinEdg)
            TinEdg.Id1 = OldId1 : TinEdg.Id2 = OldId2 : EdgLst.Add(TinEdg)
            TinEdg.Id1 = EndId1 : TinEdg.Id2 = EndId2 : EdgLst.Add(TinEdg)
        Next
        EdgLst.Sort(AddressOf EdgeComp)         'sorts the edge list on vertex id
        TinEdg.Id1 = &H7FFFFFFF : TinEdg.Id2 = &H7FFFFFFF
        EdgLst.Add(TinEdg)      'adds a max value marker on the end of the list (eases edge list management)
        'post process the list to get the unique edges
        _EdgLst.Clear()
        ' ShrCtr starts at 0 because the first loop pass matches EdgLst(0) itself and counts it.
        ' With no triangles only the sentinel exists, the first pass counts it, and _EdgLst stays
        ' empty.
        Dim ShrCtr As Int16 = 0
        Dim VrtOne As Integer = EdgLst(0).Id1
        Dim VrtTwo As Integer = EdgLst(0).Id2
        Dim TinWrk As New TinEdge
        For Each TinEdg In EdgLst
            If TinEdg.Id1 = VrtOne And TinEdg.Id2 = VrtTwo Then ' check if current edge is shared with the previous one
                ShrCtr += 1
            Else
                'List is sorted...lets write out to the persistant list data (only if needed)
                TinWrk.Id1 = VrtOne
                TinWrk.Id2 = VrtTwo
                ' A run of two or more identical edges is interior, and an edge seen once lies on
                ' the border.
                TinWrk.Int = IIf(ShrCtr > 1, True, False)
                _EdgLst.Add(TinWrk)
                ShrCtr = 1
                VrtOne = TinEdg.Id1
                VrtTwo = TinEdg.Id2
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies the given points and resets the extents from them. Triangles are untouched, so their
    ''' ids must still fit the new list, or Build must be run.
    ''' </summary>
    Public Sub SetPoints(ByVal TinPts As List(Of Point3d))
        _PntLst.Clear()
        _PntLst.AddRange(TinPts.ToArray)
        _ExtBox = SupExtPoint3d.Extents(_PntLst)
    End Sub
    ''' <summary>
    ''' Copies the given triangles. Edges and cached counts are not updated, so SetEdges is needed
    ''' before edge or border queries.
    ''' </summary>
    Public Sub SetTriangleIds(ByVal TriLst As List(Of TinTriangle))
        _TriLst.Clear()
        _TriLst.AddRange(TriLst.ToArray)
    End Sub
    ''' <summary>
    ''' Controls the Build and LoadTin command-line echoes, while Contours follows ShowProgress
    ''' instead.
    ''' </summary>
    Public Sub ShowPrompt(ByVal ShoPmt As Boolean)
        _PmtStr = ShoPmt
    End Sub
    ''' <summary>
    ''' Builds display pairs from stored fields. NumberOfPoints and NumberOfTriangles are the cached
    ''' counts set by LoadTin and the Apply methods, not the list sizes. With ExtPrm and a valid
    ''' surface, TriangleList.Statistics adds its own keys. Those keys must differ from the ones
    ''' already present, because Dictionary.Add throws on a duplicate key.
    ''' </summary>
    Public Function StatDict(ByVal ExtPrm As Boolean) As Dictionary(Of String, String)
        Dim DscTxt As New Dictionary(Of String, String)
        DscTxt.Add("SurfaceName", _CurNam)
        DscTxt.Add("SurfaceType", "TinSurface")
        DscTxt.Add("Description", _DesStr)
        DscTxt.Add("RevisionNumber", _RevNum.ToString)
        DscTxt.Add("RevisionDate", _DatTim.ToString("F"))
        DscTxt.Add("MinNorthing", _ExtBox.MinPoint.Y.ToString("F2"))
        DscTxt.Add("MinEasting", _ExtBox.MinPoint.X.ToString("F2"))
        DscTxt.Add("MaxNorthing", _ExtBox.MaxPoint.Y.ToString("F2"))
        DscTxt.Add("MaxEasting", _ExtBox.MaxPoint.X.ToString("F2"))
        DscTxt.Add("MinElevation", _ExtBox.MinPoint.Z.ToString("F2"))
        DscTxt.Add("MaxElevation", _ExtBox.MaxPoint.Z.ToString("F2"))
        DscTxt.Add("NumberOfPoints", _PntCnt.ToString)
        DscTxt.Add("NumberOfTriangles", _TriCnt.ToString)
        If ExtPrm = True Then
            If _ValSur = True Then
                Dim TriLst As New List(Of Triangle)
                For Each TinFac In _TriLst
                    Dim PntOne As Point3d = _PntLst(TinFac.Id1)
                    Dim PntTwo As Point3d = _PntLst(TinFac.Id2)
                    Dim PntTre As Point3d = _PntLst(TinFac.Id3)
                    Dim NewTri As New Triangle(PntOne, PntTwo, PntTre, 0)
                    TriLst.Add(New Triangle(PntOne, PntTwo, PntTre, 0))
                Next
                Dim OutLst As Dictionary(Of String, String) = TriangleList.Statistics(TriLst)
                For Each OutEnt In OutLst
                    DscTxt.Add(OutEnt.Key, OutEnt.Value)
                Next
            End If
        End If
        DscTxt.Add("CoordSystem", _PrjCod)
        DscTxt.Add("LinkedFile", _LnkFil)
        Return DscTxt
    End Function
    ''' <summary>
    ''' With MinLen 0 every triangle is returned. Otherwise a triangle is kept when any of its three
    ''' sides is longer than MinLen. For example, with MinLen 5, sides 3, 4 and 6 keep the triangle,
    ''' while sides 2, 3 and 4 drop it.
    ''' </summary>
    Public Function Triangles(Optional ByVal MinLen As Double = 0) As List(Of Triangle)
        Dim TriLst As New List(Of Triangle)
        Dim PntOne, PntTwo, PntTre As Point3d
        If MinLen = 0 Then
            For Each TriEnt In _TriLst
                PntOne = _PntLst(TriEnt.Id1)
                PntTwo = _PntLst(TriEnt.Id2)
                PntTre = _PntLst(TriEnt.Id3)
                TriLst.Add(New Triangle(PntOne, PntTwo, PntTre, 0))
            Next
        Else
            Dim SegOne, SegTwo, SegTre As Double
            For Each TinEnt In _TriLst
                PntOne = _PntLst(TinEnt.Id1)
                PntTwo = _PntLst(TinEnt.Id2)
                PntTre = _PntLst(TinEnt.Id3)
                SegOne = SupExtMath.Distance(PntOne, PntTwo, False)
                SegTwo = SupExtMath.Distance(PntTwo, PntTre, False)
                SegTre = SupExtMath.Distance(PntTre, PntOne, False)
                If SegOne > MinLen OrElse _
                   SegTwo > MinLen OrElse _
                   SegTre > MinLen Then
                    TriLst.Add(New Triangle(PntOne, PntTwo, PntTre, 0))
                End If
            Next
        End If
        Return TriLst
    End Function
    ''' <summary>
    ''' Compares this surface with CmpTin over CmpTin's triangles. Each triangle is paired with a
    ''' copy whose corners take this surface's elevations at the same plan positions. When any
    ''' corner falls outside this surface, both lists get the same triangle flattened to Z 0, so
    ''' that pair is identical. TriangleList.Volumes then works on the two parallel lists, PlnOrg
    ''' for this surface and PlnLst for CmpTin.
    ''' </summary>
    Public Function Volume(ByVal CmpTin As TinSurface) As Triangulation.VolResults
        'capture all new ground truth TIN points from this TIN and pass in gound truth points only from client TIN for original results
        Dim ThiPnt, CutPnt, FilPnt As Point3d, OrgZ, NewZ, VolZ As Double
        Dim PlnOrg As New List(Of Triangle), PlnLst As New List(Of Triangle)
        Dim NewLst As List(Of Point3d) = CmpTin.Points
        For Each TriEnt In CmpTin.GetTriangleIds
            ThiPnt = NewLst(TriEnt.Id1) : CutPnt = NewLst(TriEnt.Id2) : FilPnt = NewLst(TriEnt.Id3)
            ' The three names are simply the triangle's first, second and third corners. Each is
            ' looked up with ElevationAt, a linear scan of this surface, so the cost grows with
            ' CmpTin's triangles times this surface's triangles.
            OrgZ = ElevationAt(ThiPnt) : NewZ = ElevationAt(CutPnt) : VolZ = ElevationAt(FilPnt)
            If OrgZ > -32767 AndAlso NewZ > -32767 AndAlso VolZ > -32767 Then
                PlnLst.Add(New Triangle(ThiPnt, CutPnt, FilPnt, 0))
                Dim TriCutPnt As New Point3d(ThiPnt.X, ThiPnt.Y, OrgZ)        'Ground surface top points never truncated as reference.(TriCutZero)
                Dim TriFilPnt As New Point3d(CutPnt.X, CutPnt.Y, NewZ)        'New design plane accurate to actual ground truth data. (TriFillZero)
                Dim TriVolPnt As New Point3d(FilPnt.X, FilPnt.Y, VolZ)
                PlnOrg.Add(New Triangle(TriCutPnt, TriFilPnt, TriVolPnt, 0))
            Else  'Preserve the triangle for area adds
                Dim NewTri As New Triangle(SupExtPoint3d.Flattened(ThiPnt, 0), SupExtPoint3d.Flattened(CutPnt, 0), SupExtPoint3d.Flattened(FilPnt, 0), 0)
                PlnOrg.Add(NewTri)
                PlnLst.Add(NewTri)
            End If
        Next
        Return TriangleList.Volumes(PlnOrg, PlnLst)
    End Function
#Region "Private Methods"
    ''' <summary>
    ''' Orders edges by first id and then by second id. This matches the smaller-first ordering in
    ''' SetEdges, so equal edges sort next to each other.
    ''' </summary>
    Private Function EdgeComp(ByVal EdgOne As TinEdge, _
                              ByVal EdgTwo As TinEdge) As Integer
        If EdgOne.Id1 < EdgTwo.Id1 Then        'first vertex id
            EdgeComp = -1
        ElseIf EdgOne.Id1 > EdgTwo.Id1 Then
            EdgeComp = 1
        ElseIf EdgOne.Id2 < EdgTwo.Id2 Then      'second vertex id
            EdgeComp = -1
        ElseIf EdgOne.Id2 > EdgTwo.Id2 Then
            EdgeComp = 1
        Else
            EdgeComp = 0
        End If
    End Function
    ''' <summary>
    ''' The extents are set to the header corners, replacing the ones held before.
    ''' </summary>
    Private Sub GetHeader(ByVal UseHed As OldHeader)
        _DesStr = UseHed.DesStr
        _PrjCod = UseHed.PrjCod.ToString
        _DatTim = UseHed.DatTim
        _ExtBox = New Extents3d(New Point3d(UseHed.EasMin, UseHed.NorMin, UseHed.ElvMin), _
                                New Point3d(UseHed.EasMax, UseHed.NorMax, UseHed.ElvMax))
    End Sub
    ''' <summary>
    ''' PrjCod is converted to an integer through GenStrings.ToInteger. NumEdg reflects _EdgLst as
    ''' it stands, which is empty until edges have been built.
    ''' </summary>
    Private Sub SetHeader(ByRef UseHed As OldHeader)
        UseHed.CreNam = ""      'CreNam = Creator Name
        UseHed.HdrStr = "MapWorks Surface Tin"
        UseHed.HdrVer = 1      'Reserved for version difference handling 
        UseHed.DesStr = _DesStr      'Description from Gizmo Interface
        UseHed.PrjCod = GenStrings.ToInteger(_PrjCod)      'ProjCod = ProjectionCoordinateSys
        UseHed.DatTim = _DatTim      'Date/Time build or last repair
        UseHed.EasMin = _ExtBox.MinPoint.X      'Minimum East value for XY or XYZ
        UseHed.NorMin = _ExtBox.MinPoint.Y      'Minimum North value
        UseHed.ElvMin = _ExtBox.MinPoint.Z      'Minimum Elev value 
        UseHed.EasMax = _ExtBox.MaxPoint.X     'Maximum East value for XY or XYZ
        UseHed.NorMax = _ExtBox.MaxPoint.Y      'Maximum North value
        UseHed.ElvMax = _ExtBox.MaxPoint.Z     'Maximum Elev value 
        UseHed.NumEdg = _EdgLst.Count      'Number of Edges in edge list
        UseHed.NumPts = _PntLst.Count      'Number of Points in point list
        UseHed.NumTri = _TriLst.Count      'Number of Triangles in triangle list
    End Sub
#End Region
End Class
