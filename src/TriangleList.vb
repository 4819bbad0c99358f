' Treats a list of Triangle objects as one surface. It elevates points from that surface, finds
' neighboring triangles, boundary edges and the edges at a vertex, flattens or clamps elevations,
' and sums statistics and cut/fill volumes between two surfaces. It also builds Voronoi segments
' from triangle circumcenters and writes the surface out as a LandXML TIN. Most routines scan the
' whole list linearly; ElevatePoints can first bin triangles into a coarse grid so that each point
' only tests nearby candidates. Voronoi depends on GetEdges for its outer boundary, and WriteXML
' relies on one vertex sort order for both its point list and its face lookups. The module holds
' no fields, so calls share no state.
Imports System.IO
Imports System.Collections.Generic
Imports System.Text

Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports System.Windows.Forms

Imports AlreMex_Framework
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenEditor
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Autodesk.AutoCAD.GraphicsInterface

Public Module TriangleList
#Region "Model Functions"
#Region "Enhanced Method"
#Region "Structures"
    ''' <summary>
    ''' Per-triangle lookup record for ElevatePoints: the triangle's own extents plus the padded
    ''' range of grid rows and columns it covers, stored in the same order as the triangle list so
    ''' index J here matches TriLst(J).
    ''' </summary>
    Public Structure TriIndex
        Dim ActExt As Extents3d
        Dim BotRow As Integer
        Dim TopRow As Integer
        Dim LftCol As Integer
        Dim RgtCol As Integer
    End Structure
#End Region
#End Region
    ''' <summary>
    ''' Sets each point's Z to the elevation of the first triangle that encloses it in plan. With
    ''' UseInd the indexed path gives points outside every triangle an elevation of -32767.0, while
    ''' the plain path leaves such points unchanged.
    ''' </summary>
    Public Sub ElevatePoints(TriLst As List(Of Triangle), ByRef PntLst As List(Of Point3d), Optional UseInd As Boolean = True)
        If UseInd Then
            'Assign indexes to all of the triangles for very fast lookup.
            Dim TriExt As New Extents3d()
            ' TriInd is filled in the same order as TriLst, so the later loop can use one index J
            ' for both lists.
            Dim TriInd As New List(Of TriIndex)
            For Each ActTri As Triangle In TriLst
                Dim NewInd As New TriIndex
                NewInd.ActExt = New Extents3d()
                NewInd.ActExt.AddPoint(ActTri.PointA)
                NewInd.ActExt.AddPoint(ActTri.PointB)
                NewInd.ActExt.AddPoint(ActTri.PointC)
                TriExt.AddExtents(NewInd.ActExt)
                TriInd.Add(NewInd)
            Next
            ' The overall extents are split into 250 equal steps per axis (251 grid lines). A
            ' zero-width or zero-height extent makes a divisor zero, and CInt of the resulting NaN
            ' throws, so the triangles must span some area in both X and Y.
            Dim TriDms As Integer = 251
            Dim RowDst As Double = TriExt.Height / (TriDms - 1)
            Dim ColDst As Double = TriExt.Width / (TriDms - 1)
            For I As Integer = 0 To TriInd.Count - 1
                Dim ActInd As TriIndex = TriInd(I)
                ' Each triangle's cell range is widened by one cell on every side, because the
                ' later tests are strict and a point's cell comes from rounding rather than
                ' flooring. Example: with RowDst 2, a triangle spanning Y offsets 10 to 15 gets
                ' BotRow Floor(5)-1 = 4 and TopRow Ceiling(7.5)+1 = 9.
                ActInd.BotRow = CInt(Math.Floor((ActInd.ActExt.MinPoint.Y - TriExt.MinPoint.Y) / RowDst) - 1)
                ActInd.LftCol = CInt(Math.Floor((ActInd.ActExt.MinPoint.X - TriExt.MinPoint.X) / ColDst) - 1)
                ActInd.RgtCol = CInt(Math.Ceiling((ActInd.ActExt.MaxPoint.X - TriExt.MinPoint.X) / ColDst) + 1)
                ActInd.TopRow = CInt(Math.Ceiling((ActInd.ActExt.MaxPoint.Y - TriExt.MinPoint.Y) / RowDst) + 1)
                ' TriIndex is a structure, so the edited copy has to be written back into the list
                ' or the row and column values are lost.
                TriInd(I) = ActInd
            Next
            'Now go and elevate the points ... 
            For I As Integer = 0 To PntLst.Count - 1
                ' Default elevation for a point that no triangle encloses; it is still written to
                ' the point below.
                Dim ActElv As Double = -32767.0
                ' CInt rounds to the nearest integer, so a point at Y offset 12 with RowDst 2
                ' lands in row 6, which passes 4 < 6 < 9 for the example triangle above.
                Dim ActRow As Integer = CInt((PntLst(I).Y - TriExt.MinPoint.Y) / RowDst)
                Dim ActCol As Integer = CInt((PntLst(I).X - TriExt.MinPoint.X) / ColDst)
                For J As Integer = 0 To TriInd.Count - 1
                    If ActRow > TriInd(J).BotRow AndAlso ActRow < TriInd(J).TopRow Then
                        If ActCol > TriInd(J).LftCol AndAlso ActCol < TriInd(J).RgtCol Then
                            ' The grid tests only reject triangles cheaply; the exact plan-view
                            ' containment test still decides, and the first enclosing triangle
                            ' wins.
                            If TriLst(J).Encloses(PntLst(I), False) Then
                                ActElv = TriLst(J).ElevationAt(PntLst(I))
                                Exit For
                            End If
                        End If
                    End If
                Next J
                SetElevAbsolute(PntLst(I), ActElv)
            Next I
        Else
            ' Unindexed path: every point is checked against every triangle in list order, and a
            ' point inside no triangle keeps its Z.
            For I As Integer = 0 To PntLst.Count - 1
                For Each ActTri As Triangle In TriLst
                    If ActTri.Encloses(PntLst(I), False) Then
                        SetElevAbsolute(PntLst(I), ActTri.ElevationAt(PntLst(I)))
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the bounding box of all triangle vertices; for an empty list it returns a freshly
    ''' constructed Extents3d with no points added.
    ''' </summary>
    Public Function Extents(TriLst As List(Of Triangle)) As Extents3d
        Extents = New Extents3d()
        For Each ActTri As Triangle In TriLst
            Extents.AddPoint(ActTri.PointA)
            Extents.AddPoint(ActTri.PointB)
            Extents.AddPoint(ActTri.PointC)
        Next
    End Function
    ''' <summary>
    ''' Builds, for each triangle index, the list of other triangle indexes that share at least one
    ''' segment with it, using an all-pairs comparison whose cost grows with the square of the
    ''' triangle count. It reports the elapsed time to the editor when done.
    ''' </summary>
    Public Function FindAllNeighbors(TriLst As List(Of Triangle)) As List(Of List(Of Integer))
        Dim StrTim As Date = Now
        EchoString(ActEdt(), "DS> Determining Neighbors ... ", False)
        ' DoEvents lets pending window messages run so the status text can appear before the long
        ' loop starts.
        DoEvents()
        'Create an array of lists that will correspond to each triangle's neighbors.
        FindAllNeighbors = New List(Of List(Of Integer))
        'For each triangle ... 
        For I As Integer = 0 To TriLst.Count - 1
            Dim NbrLst As New List(Of Integer)
            Dim PriSgs As List(Of Segment) = TriLst(I).Segments
            'Now run through and search each of the remaining triangles for matching segments ... 
            For J As Integer = 0 To TriLst.Count - 1
                ' A triangle is never listed as its own neighbor.
                If Not I.Equals(J) Then
                    Dim SecNdx As Integer = -1
                    Dim SecSgs As List(Of Segment) = TriLst(J).Segments
                    For Each PriSeg As Segment In PriSgs
                        For Each SecSeg As Segment In SecSgs
                            ' A nonzero CompareId result counts as a shared segment. Both loops
                            ' exit on the first match, so each neighbor index is added at most
                            ' once.
                            If PriSeg.CompareId(SecSeg) <> 0 Then
                                SecNdx = J
                                Exit For
                            End If
                        Next
                        If SecNdx > -1 Then Exit For
                    Next
                    'If we found it, add it to the list of neighbors ... 
                    If SecNdx > -1 Then NbrLst.Add(SecNdx)
                End If
            Next
            FindAllNeighbors.Add(NbrLst)
        Next
        EchoString(ActEdt(), "DS> Determining Neighbors ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
    End Function
    ''' <summary>
    ''' Single-triangle version of FindAllNeighbors: compares the segments of the triangle at PriInd
    ''' against every other triangle and returns the matching indexes in ascending order. PriInd
    ''' must be a valid index into TriLst.
    ''' </summary>
    <Extension()>
    Public Function FindNeighbors(TriLst As List(Of Triangle), PriInd As Integer) As List(Of Integer)
        FindNeighbors = New List(Of Integer)
        Dim PriSgs As List(Of Segment) = TriLst(PriInd).Segments
        'Now run through and search each of the remaining triangles for matching segments ... 
        For J As Integer = 0 To TriLst.Count - 1
            If Not PriInd.Equals(J) Then
                Dim SecNdx As Integer = -1
                Dim SecSgs As List(Of Segment) = TriLst(J).Segments
                For Each PriSeg As Segment In PriSgs
                    For Each SecSeg As Segment In SecSgs
                        If PriSeg.CompareId(SecSeg) <> 0 Then
                            SecNdx = J
                            Exit For
                        End If
                    Next
                    If SecNdx > -1 Then Exit For
                Next
                'If we found it, add it to the list of neighbors ... 
                If SecNdx > -1 Then FindNeighbors.Add(SecNdx)
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the index of the first triangle whose plan-view containment test accepts EncPnt, or
    ''' -1 when none does.
    ''' </summary>
    <Extension()>
    Public Function FindTriangleAt(TriLst As List(Of Triangle), EncPnt As Point3d) As Integer
        FindTriangleAt = -1
        For I As Integer = 0 To TriLst.Count - 1
            If TriLst(I).Encloses(EncPnt, False) Then
                FindTriangleAt = I
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns new triangles with the same X and Y corners but every Z set to NewElv; the input
    ''' triangles are not modified.
    ''' </summary>
    Public Function Flattened(TriLst As List(Of Triangle), Optional NewElv As Double = 0.0) As List(Of Triangle)
        Flattened = New List(Of Triangle)
        Dim NewPnA As Point3d
        Dim NewPnB As Point3d
        Dim NewPnC As Point3d
        For Each ActTri As Triangle In TriLst
            NewPnA = ActTri.PointA
            NewPnB = ActTri.PointB
            NewPnC = ActTri.PointC
            NewPnA = New Point3d(NewPnA.X, NewPnA.Y, NewElv)
            NewPnB = New Point3d(NewPnB.X, NewPnB.Y, NewElv)
            NewPnC = New Point3d(NewPnC.X, NewPnC.Y, NewElv)
            Flattened.Add(New Triangle(NewPnA, NewPnB, NewPnC, 0))
        Next
    End Function
    ''' <summary>
    ''' Counts how many triangles use each edge, matching edges by plan coordinates rounded to two
    ''' decimals, so Z plays no part. With IncAll it returns each distinct edge once. Otherwise it
    ''' returns only edges used by exactly one triangle, which are the outer boundary. Example: two
    ''' triangles sharing a diagonal give six segments and five keys; the diagonal counts 2, so four
    ''' edges are returned.
    ''' </summary>
    Public Function GetEdges(TriLst As List(Of Triangle), Optional IncAll As Boolean = False) As List(Of Segment)
        GetEdges = New List(Of Segment)
        Dim NamCnt As New Dictionary(Of String, Integer)
        Dim SegLst As New Dictionary(Of String, Segment)
        For Each ActTri As Triangle In TriLst
            For Each ActSeg As Segment In ActTri.Segments
                ' The key depends on which endpoint comes first, so an edge shared by two
                ' triangles only produces one key if Normalize gives both copies the same endpoint
                ' order.
                ActSeg.Normalize()
                Dim SegKey As String = ActSeg.BegPnt.X.ToString("0.00") & "|" & ActSeg.BegPnt.Y.ToString("0.00") & "|" & _
                    ActSeg.EndPnt.X.ToString("0.00") & "|" & ActSeg.EndPnt.Y.ToString("0.00")
                If Not NamCnt.ContainsKey(SegKey) Then
                    NamCnt.Add(SegKey, 1)
                    ' Only the first segment seen for a key is kept; later duplicates only raise
                    ' the count.
                    SegLst.Add(SegKey, ActSeg)
                Else
                    Dim CurCnt As Integer = NamCnt.Item(SegKey)
                    NamCnt(SegKey) = CurCnt + 1
                End If
            Next
        Next
        If IncAll Then
            For Each ActPar As KeyValuePair(Of String, Integer) In NamCnt
                GetEdges.Add(SegLst.Item(ActPar.Key))
            Next
        Else
            For Each ActPar As KeyValuePair(Of String, Integer) In NamCnt
                If ActPar.Value = 1 Then
                    GetEdges.Add(SegLst.Item(ActPar.Key))
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Collects the two edges of each triangle that has a vertex matching TriPnt after rounding
    ''' both to four decimals, with each segment starting at that vertex. The ElseIf chain uses at
    ''' most one vertex per triangle, and additions go through SegmentList.CheckAdd.
    ''' </summary>
    Public Function GetEdgesAt(TriLst As List(Of Triangle), TriPnt As Point3d) As List(Of Segment)
        GetEdgesAt = New List(Of Segment)
        Dim FndPnt As Point3d = SupExtPoint3d.Rounded(TriPnt, 4)
        For Each ActTri As Triangle In TriLst
            If SupExtPoint3d.Rounded(ActTri.PointA, 4).Equals(FndPnt) Then
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointA, ActTri.PointB))
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointA, ActTri.PointC))
            ElseIf SupExtPoint3d.Rounded(ActTri.PointB, 4).Equals(FndPnt) Then
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointB, ActTri.PointA))
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointB, ActTri.PointC))
            ElseIf SupExtPoint3d.Rounded(ActTri.PointC, 4).Equals(FndPnt) Then
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointC, ActTri.PointA))
                SegmentList.CheckAdd(GetEdgesAt, New Segment(ActTri.PointC, ActTri.PointB))
            End If
        Next
    End Function
    ''' <summary>
    ''' Caps each vertex Z at MaxElv using Math.Min, so lower vertices keep their elevation, and
    ''' adds the same triangle objects to the returned list.
    ''' </summary>
    Public Function Maximized(TriLst As List(Of Triangle), MaxElv As Double) As List(Of Triangle)
        Maximized = New List(Of Triangle)
        For I As Integer = 0 To TriLst.Count - 1
            Dim ActTri As Triangle = TriLst(I)
            SetElevAbsolute(ActTri.PointA, Math.Min(ActTri.PointA.Z, MaxElv))
            SetElevAbsolute(ActTri.PointB, Math.Min(ActTri.PointB.Z, MaxElv))
            SetElevAbsolute(ActTri.PointC, Math.Min(ActTri.PointC.Z, MaxElv))
            Maximized.Add(ActTri)
        Next
    End Function
    ''' <summary>
    ''' Gathers per-triangle areas, slopes and edge lengths plus all vertices, and returns labeled
    ''' strings formatted to four decimals, or two for the slope points. Each dictionary key is
    ''' distinct, so none of the Add calls can collide.
    ''' </summary>
    Public Function Statistics(TriLst As List(Of Triangle)) As Dictionary(Of String, String)
        'Run through the triangles and pull out useful information ... 
        Dim ArePln As New List(Of Double)
        Dim AreSrf As New List(Of Double)
        Dim EdgLen As New List(Of Double)
        Dim TriSop As New List(Of Double)
        Dim AllPnts As New List(Of Point3d)
        Dim TotAre2D As Double, TotAre3D As Double, CurAngle As Double
        ' The extremes start at the opposite limits so the first triangle always replaces them.
        ' With an empty list, MnPnt and MxPnt stay at the default Point3d.
        Dim MnSop As Double = Double.MaxValue
        Dim MnPnt As Point3d = Nothing
        Dim MxSop As Double = Double.MinValue
        Dim MxPnt As Point3d = Nothing
        For Each ActTri As Triangle In TriLst
            AllPnts.AddRange(ActTri.Points)
            Dim AreFlt As Double = ActTri.Area2D
            Dim AreCrv As Double = ActTri.Area3D
            TotAre2D += AreFlt
            ArePln.Add(AreFlt)
            TotAre3D += AreCrv
            AreSrf.Add(AreCrv)
            CurAngle = ActTri.Slope
            TriSop.Add(CurAngle)
            EdgLen.Add(ActTri.SideAB)
            EdgLen.Add(ActTri.SideBC)
            EdgLen.Add(ActTri.SideCA)
            ' The comparisons are strict, so when slopes tie the first triangle with that slope
            ' supplies the reported point.
            If CurAngle < MnSop Then
                MnSop = CurAngle : MnPnt = ActTri(Rounding.None)
            End If
            If CurAngle > MxSop Then
                MxSop = CurAngle : MxPnt = ActTri(Rounding.None)
            End If
        Next
        ' Vertices shared by adjacent triangles appear once per triangle in AllPnts; PurgeDups
        ' runs before the point count, extents and elevation statistics are taken.
        SupExtPoint3d.PurgeDups(AllPnts, False)
        Dim AllExt As Extents3d = SupExtPoint3d.Extents(AllPnts)
        Dim AllElv As List(Of Double) = SupExtPoint3d.Elevations(AllPnts)
        'Join them all together for the final collection ... 
        Dim AllStr As New Dictionary(Of String, String)
        AllStr.Add("Number of Points: ", AllPnts.Count.ToString)
        AllStr.Add("Minimum X Coordinate:", AllExt.MinPoint.X.ToString("F4"))
        AllStr.Add("Minimum Y Coordinate:", AllExt.MinPoint.Y.ToString("F4"))
        AllStr.Add("Maximum X Coordinate:", AllExt.MaxPoint.X.ToString("F4"))
        AllStr.Add("Maximum Y Coordinate:", AllExt.MaxPoint.Y.ToString("F4"))
        AllStr.Add("Minimimum Elevation:", AllExt.MinPoint.Z.ToString("F4"))
        AllStr.Add("Maximimum Elevation:", AllExt.MaxPoint.Z.ToString("F4"))
        AllStr.Add("Average Elevation:", GenDouble.Average(AllElv).ToString("F4"))
        AllStr.Add("Median Elevation:", Median(AllElv).ToString("F4"))
        AllStr.Add("Number of Triangles: ", TriLst.Count.ToString)
        AllStr.Add("Surface (Slope) Area:", TotAre3D.ToString("F4"))
        AllStr.Add("Planar (Flat) Area:", TotAre2D.ToString("F4"))
        AllStr.Add("Planar Area Minimum:", Minimum(ArePln).ToString("F4"))
        AllStr.Add("Planar Area Maximum:", Maximum(ArePln).ToString("F4"))
        AllStr.Add("Minimum Edge Length:", Minimum(EdgLen).ToString("F4"))
        AllStr.Add("Maximum Edge Length:", Maximum(EdgLen).ToString("F4"))
        AllStr.Add("Minimum Slope Value:", Minimum(TriSop).ToString("F4"))
        AllStr.Add("Minimum Slope Point:", ToStringXYZ(MnPnt, "F2"))
        AllStr.Add("Maximum Slope Value:", Maximum(TriSop).ToString("F4"))
        AllStr.Add("Maximum Slope Point:", ToStringXYZ(MxPnt, "F2"))
        AllStr.Add("Simple Average Slope:", GenDouble.Average(TriSop).ToString("F4"))
        ' The two weighted averages weight each triangle's slope by its planar area and by its
        ' surface area respectively, so large triangles count more than in the simple average.
        AllStr.Add("Weighted Avg2D Slope:", GenDouble.Average(TriSop, ArePln).ToString("F4"))
        AllStr.Add("Weighted Avg3D Slope:", GenDouble.Average(TriSop, AreSrf).ToString("F4"))
        AllStr.Add("Median Slope Value:", Median(TriSop).ToString("F4"))
        'Send the data back to the function ... 
        Return AllStr
    End Function
    ''' <summary>
    ''' Compares two surfaces triangle by triangle, pairing them by index, so CmpLst must have at
    ''' least as many triangles as BasLst and be laid out in the same plan positions. Each volume is
    ''' the mean of the three corner elevation differences times the base triangle's plan area.
    ''' </summary>
    Public Function Volumes(BasLst As List(Of Triangle), CmpLst As List(Of Triangle)) As Triangulation.VolResults
        'Default everything to zero.
        Volumes = New Triangulation.VolResults
        'Run through all of the triangles and determine the cut and fill.
        For I As Integer = 0 To BasLst.Count - 1
            'Determine if this is on the same plane or not ... 
            Dim BasTri As Triangle = BasLst(I)
            Dim CmpTri As Triangle = CmpLst(I)
            'Next deal with the cut and fill if any ... 
            Dim ElvDifA As Double, ElvDifB As Double, ElvDifC As Double, TriVol As Double = 0.0
            ' All three corner pairs must match in X and Y after rounding to five decimals; if any
            ' differs, TriVol stays 0 and the triangle's area is counted as neither cut nor fill.
            If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(BasTri.PointA, 5)).IsEqualTo(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(CmpTri.PointA, 5))) Then
                If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(BasTri.PointB, 5)).IsEqualTo(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(CmpTri.PointB, 5))) Then
                    If SupExtPoint3d.To2D(SupExtPoint3d.Rounded(BasTri.PointC, 5)).IsEqualTo(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(CmpTri.PointC, 5))) Then
                        ElvDifA = CmpTri.PointA.Z - BasTri.PointA.Z
                        ElvDifB = CmpTri.PointB.Z - BasTri.PointB.Z
                        ElvDifC = CmpTri.PointC.Z - BasTri.PointC.Z
                        If ElvDifA.Equals(0.0) AndAlso ElvDifB.Equals(0.0) AndAlso ElvDifC.Equals(0.0) Then
                            TriVol = 0.0
                        Else
                            ' Example: differences of 1, 2 and 3 over a plan area of 10 give (6 *
                            ' 10) / 3 = 20, which is fill; a negative result is cut and is added
                            ' as its absolute value.
                            TriVol = (((ElvDifA + ElvDifB + ElvDifC) * BasTri.Area2D) / 3)
                        End If
                    End If
                End If
            End If
            'Need to determine both planar and surface areas ... 
            Dim AreFlt As Double = BasTri.Area2D
            ' The surface area comes from the compared triangle, while the planar area and PriAre
            ' come from the base triangle.
            Dim AreSrf As Double = CmpTri.Area3D
            If TriVol = 0.0 Then
                Volumes.NonAre += AreFlt
            ElseIf TriVol < 0.0 Then
                Volumes.CutAre += AreFlt
                Volumes.CutVol += Math.Abs(TriVol)
            ElseIf TriVol > 0.0 Then
                Volumes.FilAre += AreFlt
                Volumes.FilVol += TriVol
            End If
            Volumes.FltAre += AreFlt
            Volumes.PriAre += BasTri.Area3D
            Volumes.SecAre += AreSrf
        Next
        'March the area all together ... 
        Volumes.TotAre = Volumes.CutAre + Volumes.FilAre + Volumes.NonAre
        Volumes.ValRes = True
    End Function
    ''' <summary>
    ''' Builds Voronoi segments. It first finds each triangle's circumcenter as the common
    ''' intersection of its three edge bisector lines, then links circumcenters that lie on the same
    ''' bisector. Points are compared by rounding to TolDec decimals, and the elapsed time is
    ''' reported to the editor when done.
    ''' </summary>
    Public Function Voronoi(TriLst As List(Of Triangle), Optional TolDec As Integer = 8) As List(Of Segment)
        Dim StrTim As Date = Now
        EchoString(ActEdt(), "DS> Analyzing" & " (" & CStr(TriLst.Count) & ") " & "Triangles ... ", False)
        DoEvents()
        Voronoi = New List(Of Segment)
        ' Only the first chain that JoinVectors returns from the boundary edges is used as the
        ' surface outline; it is made clockwise before the containment tests at the end.
        Dim BndPts As List(Of Point3d) = JoinVectors(GetEdges(TriLst, False))(0)
        If Not SupExtPoint3d.Clockwise(BndPts) Then BndPts.Reverse()
        Dim IntPnA As Point3d, IntPnB As Point3d, IntPnC As Point3d
        Dim FndSegs As New List(Of Segment), FndPnts As New List(Of Point3d)
        'Find all the midpoints for each of these guys ... 
        For Each ActTri As Triangle In TriLst
            'Now actually draw the line segments that will be used to build the triangle.
            If ActTri.Clockwise() Then ActTri.Reverse()
            Dim LenAB As Double = Distance(ActTri.PointA, ActTri.PointB, False) * 0.5
            Dim LenBC As Double = Distance(ActTri.PointB, ActTri.PointC, False) * 0.5
            Dim LenCA As Double = Distance(ActTri.PointC, ActTri.PointA, False) * 0.5
            Dim MidAB As Point3d = PointLeft(ActTri.PointA, ActTri.PointB, LenAB, 0.5)
            Dim IntAB As Point3d = PointRight(ActTri.PointA, ActTri.PointB, LenAB, 0.5)
            Dim MidBC As Point3d = PointLeft(ActTri.PointB, ActTri.PointC, LenBC, 0.5)
            Dim IntBC As Point3d = PointRight(ActTri.PointB, ActTri.PointC, LenBC, 0.5)
            Dim MidCA As Point3d = PointLeft(ActTri.PointC, ActTri.PointA, LenCA, 0.5)
            Dim IntCA As Point3d = PointRight(ActTri.PointC, ActTri.PointA, LenCA, 0.5)
            ' Intersects the edge lines in pairs. The three results must agree within TolDec for
            ' the triangle to be used; a triangle whose results disagree adds nothing.
            PntIntDirDir(IntAB, MidAB, IntBC, MidBC, IntPnA)
            PntIntDirDir(IntBC, MidBC, IntCA, MidCA, IntPnB)
            PntIntDirDir(IntCA, MidCA, IntAB, MidAB, IntPnC)
            'Now go ahead and cache the center point for later use ... 
            If SupExtPoint3d.Rounded(IntPnA, TolDec).Equals(SupExtPoint3d.Rounded(IntPnB, TolDec)) AndAlso SupExtPoint3d.Rounded(IntPnB, TolDec).Equals(SupExtPoint3d.Rounded(IntPnC, TolDec)) Then
                SupExtPoint3d.CheckAdd(FndPnts, IntPnA)
                SegmentList.CheckAdd(FndSegs, New Segment(IntAB, MidAB))
                SegmentList.CheckAdd(FndSegs, New Segment(IntBC, MidBC))
                SegmentList.CheckAdd(FndSegs, New Segment(IntCA, MidCA))
            End If
        Next
        Dim CurAzm As Double = 0.0
        Dim MidPnt As Point3d
        Dim PriAzm As Double, SecAzm As Double
        For Each ActSeg As Segment In FndSegs
            Dim PriLst As New List(Of Point3d)
            Dim SecLst As New List(Of Point3d)
            MidPnt = ActSeg.MidPnt
            ' For each stored bisector, circumcenters that lie along the same azimuth from its
            ' midpoint as either end are gathered, with angles rounded to TolDec so that
            ' near-collinear points compare equal.
            PriAzm = RoundTo(Azimuth(MidPnt, ActSeg.BegPnt), TolDec)
            SecAzm = RoundTo(Azimuth(MidPnt, ActSeg.EndPnt), TolDec)
            For Each TriPnt As Point3d In FndPnts
                CurAzm = RoundTo(Azimuth(MidPnt, TriPnt), TolDec)
                If CurAzm.Equals(PriAzm) Then
                    PriLst.Add(TriPnt)
                ElseIf CurAzm.Equals(SecAzm) Then
                    SecLst.Add(TriPnt)
                End If
            Next
            ' One center on each side gives an interior Voronoi edge; two on the same side are
            ' joined nearest-first; a lone center gives an edge out to the midpoint, kept only if
            ' that center lies inside the outline. Any other count adds nothing.
            If PriLst.Count = 1 AndAlso SecLst.Count = 1 Then
                Voronoi.Add(New Segment(PriLst(0), SecLst(0), 0, 0))
            ElseIf PriLst.Count = 2 And SecLst.Count = 0 Then
                SortByDist(PriLst, MidPnt)
                Voronoi.Add(New Segment(PriLst(0), PriLst(1), 0, 0))
            ElseIf PriLst.Count = 0 And SecLst.Count = 2 Then
                SortByDist(SecLst, MidPnt)
                Voronoi.Add(New Segment(SecLst(0), SecLst(1), 0, 0))
            ElseIf PriLst.Count = 1 And SecLst.Count = 0 Then
                If SupExtPoint3d.Encloses(BndPts, PriLst(0)) Then Voronoi.Add(New Segment(PriLst(0), MidPnt, 0, -1))
            ElseIf PriLst.Count = 0 And SecLst.Count = 1 Then
                If SupExtPoint3d.Encloses(BndPts, SecLst(0)) Then Voronoi.Add(New Segment(SecLst(0), MidPnt, 0, -1))
            End If
        Next
        EchoString(ActEdt(), "DS> Analyzing" & " (" & CStr(TriLst.Count) & ") " & "Triangles ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
    End Function
    ''' <summary>
    ''' Writes the triangles as a LandXML TIN surface. Distinct vertices are sorted by XY and
    ''' written as numbered points, and each face is written as three indexes into that sorted list.
    ''' It returns True once writing finishes; errors from opening or writing the file propagate to
    ''' the caller.
    ''' </summary>
    Public Function WriteXML(TriLst As List(Of Triangle), FilNam As String, Optional DesStr As String = "") As Boolean
        'Creates a list of indexes that reference each triangle ... 
        Dim IndLst As New List(Of Point3d)
        For Each ActTri As Triangle In TriLst
            IndLst.Add(ActTri.PointA)
            IndLst.Add(ActTri.PointB)
            IndLst.Add(ActTri.PointC)
        Next
        ' Sorting with Point3dByXY gives each vertex a fixed position that serves as its point id
        ' and makes the later BinarySearch valid.
        SupExtPoint3d.PurgeDups(IndLst, False)
        IndLst.Sort(AddressOf Point3dByXY)
        'This code is exclusive to MapWorks ... 
        Dim PriInd As Integer, SecInd As Integer, TriInd As Integer, InsUni As Integer = InsUnits(ActEdt())
        Using ActStr As New StreamWriter(FilNam, False, Encoding.Default)
            'Write the header information to the file ... 
            ActStr.WriteLine("<?xml version='1.0'?>")
            ActStr.WriteLine("<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2' xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' " & _
                "xsi:schemaLocation='http://www.landxml.org/schema/LandXML-1.2 http://www.landxml.org/schema/LandXML-1.2/LandXML-1.2.xsd' " & _
                "date='2020-06-29' time='18:14:22' version='1.2' language='English' readOnly='false'>")
            ActStr.WriteLine("  <Project name='" & System.Security.SecurityElement.Escape(Path.GetFileNameWithoutExtension(FilNam)) & "'/>")
            ' Unit code 2 writes imperial foot units and 6 writes metric meter units; any other
            ' positive code writes an empty Units block, and zero or less omits it.
            If InsUni > 0 Then
                ActStr.WriteLine("  <Units>")
                Select Case InsUni
                    Case 2
                        ActStr.WriteLine(StrDup(4, " ") & "<Imperial linearUnit='foot' areaUnit='squareFoot' volumeUnit='cubicYard' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                    Case 6
                        ActStr.WriteLine(StrDup(4, " ") & "<Metric linearUnit='meter' areaUnit='squareMeter' volumeUnit='cubicMeter' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                End Select
                ActStr.WriteLine("  </Units>")
            End If
            'Processing ... 
            ActStr.WriteLine("  <Application name='MapWorks' version='" & My.Application.Info.Version.ToString & "' manufacturer='AlreMex LLC' manufacturerURL='www.alremex.com'/>")
            ActStr.WriteLine("  <Surfaces>")
            ' Names and descriptions pass through SecurityElement.Escape so that quotes,
            ' ampersands and angle brackets do not break the XML.
            ActStr.WriteLine("    <Surface name=" & InQuotes(System.Security.SecurityElement.Escape(Path.GetFileNameWithoutExtension(FilNam)), """") & " desc=" & InQuotes(System.Security.SecurityElement.Escape(DesStr), """") & ">")
            ActStr.WriteLine("      <Definition surfType=" & InQuotes("TIN", """") & ">")
            ActStr.WriteLine("        <Pnts>")
            For I As Long = 0 To IndLst.Count - 1
                ' LandXML point text is northing, easting, elevation, so Y is written before X.
                ' The invariant culture keeps the decimal separator a period, and the single
                ' quotes are swapped for double quotes in the id attribute.
                ActStr.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "          <P id='{0}'>{1} {2} {3}</P>".Replace("'", Chr(34)), I, IndLst(CInt(I)).Y, IndLst(CInt(I)).X, IndLst(CInt(I)).Z))
            Next
            ActStr.WriteLine("        </Pnts>")
            ActStr.WriteLine("        <Faces>")
            ' The face lookup uses the same XY comparison as the sort; a vertex with no equal
            ' entry would come back from BinarySearch as a negative number.
            Dim XYCmp As IComparer(Of Point3d) = Comparer(Of Point3d).Create(AddressOf Point3dByXY)
            For Each ActTri As Triangle In TriLst
                PriInd = IndLst.BinarySearch(ActTri.PointA, XYCmp)
                SecInd = IndLst.BinarySearch(ActTri.PointB, XYCmp)
                TriInd = IndLst.BinarySearch(ActTri.PointC, XYCmp)
                ActStr.WriteLine(String.Format("          <F>{0} {1} {2}</F>", PriInd, SecInd, TriInd))
            Next
            ActStr.WriteLine("        </Faces>")
            ActStr.WriteLine("      </Definition>")
            ActStr.WriteLine("    </Surface>")
            ActStr.WriteLine("  </Surfaces>")
            ActStr.WriteLine("</LandXML>")
            ActStr.Close()
        End Using
        'All done ... 
        Return True
    End Function
#End Region
End Module
