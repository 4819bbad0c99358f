' Extension methods for the Teigha Extents2d and Extents3d box types: growing a box by points,
' reading its spans, centre, corners and flattened corner points, testing whether points or boxes
' lie inside, checking overlap in plan, and making shifted, scaled, trimmed or flattened copies.
' Most members only read the box passed in and return a new value. Those that take the box ByRef
' (AddPoint, AddPoints, Initialize and the SetMin/SetMax family) write their result back into the
' caller's variable. Overlaps and Filter build on the point form of Encloses, and the box form of
' Encloses uses Points3D.
Imports System.Runtime.CompilerServices
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtExtents2d
    <Extension()>
    Public Sub AddPoint(ByRef WrkExt As Extents2d, ByVal AddPnt As Point2d)
        Dim xMin As Double = Math.Min(WrkExt.MinPoint.X, AddPnt.X)
        Dim yMin As Double = Math.Min(WrkExt.MinPoint.Y, AddPnt.Y)
        Dim xMax As Double = Math.Max(WrkExt.MaxPoint.X, AddPnt.X)
        Dim yMax As Double = Math.Max(WrkExt.MaxPoint.Y, AddPnt.Y)
        WrkExt = New Extents2d(xMin, yMin, xMax, yMax)
    End Sub
    <Extension()>
    Public Function Center(ByVal WrkExt As Extents2d) As Point2d
        ' Each axis takes the minimum plus half its span, so X from 2 to 8 gives 2 + 6 * 0.5 = 5.
        Dim YVal As Double = WrkExt.MinPoint.Y + (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y) * 0.5
        Dim XVal As Double = WrkExt.MinPoint.X + (WrkExt.MaxPoint.X - WrkExt.MinPoint.X) * 0.5
        Return New Point2d(XVal, YVal)
    End Function
    <Extension()>
    Public Function Corners(ByVal WrkExt As Extents2d) As List(Of Point2d)
        Dim LclLst As New List(Of Point2d)
        LclLst.Add(New Point2d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y))
        LclLst.Add(New Point2d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y))
        LclLst.Add(New Point2d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y))
        LclLst.Add(New Point2d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y))
        Return LclLst
    End Function
    <Extension()>
    Public Function Encloses(ByVal WrkExt As Extents2d, ByVal ChkPnt As Point2d) As Boolean
        ' Starts as False and exits on the first axis where the point falls outside; a point
        ' exactly on an edge passes every test and counts as inside.
        Encloses = False
        If ChkPnt.X < WrkExt.MinPoint.X Then Exit Function
        If ChkPnt.X > WrkExt.MaxPoint.X Then Exit Function
        If ChkPnt.Y < WrkExt.MinPoint.Y Then Exit Function
        If ChkPnt.Y > WrkExt.MaxPoint.Y Then Exit Function
        Encloses = True
    End Function
    <Extension()>
    Public Function Height(ByVal WrkExt As Extents2d) As Double
        Return WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y
    End Function
    <Extension()>
    Public Function Width(ByVal WrkExt As Extents2d) As Double
        Return WrkExt.MaxPoint.X - WrkExt.MinPoint.X
    End Function

End Module

Public Module SupExtExtents3d
    <Extension()>
    Public Sub AddPoints(ByRef WrkExt As Extents3d, ByVal PntLst As List(Of Point3d))
        For Each AddPnt In PntLst
            WrkExt.AddPoint(AddPnt)
        Next
    End Sub
    <Extension()>
    Public Function Aspect(ByVal WrkExt As Extents3d) As Double
        ' Width over height on the XY plane, using the Extents3d overloads; a zero height makes
        ' this Double division give Infinity or NaN rather than throw.
        Return Width(WrkExt) / Height(WrkExt)
    End Function
    <Extension()>
    Public Function Area2D(ByVal WrkExt As Extents3d) As Double
        Return Width(WrkExt) * Height(WrkExt)
    End Function
    <Extension()>
    Public Function Center(ByVal WrkExt As Extents3d) As Point3d
        Dim YVal As Double = WrkExt.MinPoint.Y + (WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y) * 0.5
        Dim XVal As Double = WrkExt.MinPoint.X + (WrkExt.MaxPoint.X - WrkExt.MinPoint.X) * 0.5
        Dim ZVal As Double = WrkExt.MinPoint.Z + (WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z) * 0.5
        Return New Point3d(XVal, YVal, ZVal)
    End Function
    <Extension()>
    Public Function CornerTics(ByVal WrkExt As Extents3d) As List(Of Segment)
        Dim LclLst As New List(Of Segment)
        ' The tick length comes from GenDouble.Minimum over height, width and depth, scaled by
        ' MultiplyBy(0.1), so the ticks follow the box's smallest span.
        Dim LclExt As Double = GenDouble.Minimum(New List(Of Double) From {Height(WrkExt), Width(WrkExt), Depth(WrkExt)}).MultiplyBy(0.1)
        Dim WrkPnt As Point3d

        WrkPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.North(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.East(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Up(LclExt)))

        ' Corners on the top face (MaxPoint.Z) swap Up for Down so the vertical tick still points
        ' into the box; the X and Y ticks follow the same rule for the max sides.
        WrkPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.North(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.East(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Down(LclExt)))

        WrkPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.East(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.South(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Up(LclExt)))

        WrkPnt = New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.East(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.South(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Down(LclExt)))

        WrkPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.West(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.South(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Up(LclExt)))

        WrkPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.West(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.South(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Down(LclExt)))

        WrkPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.West(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.North(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Up(LclExt)))

        WrkPnt = New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z)
        LclLst.Add(New Segment(WrkPnt, WrkPnt.West(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.North(LclExt)))
        LclLst.Add(New Segment(WrkPnt, WrkPnt.Down(LclExt)))

        Return LclLst
    End Function
    <Extension()>
    Public Function Depth(ByVal WrkExt As Extents3d) As Double
        Return WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z
    End Function
    <Extension()>
    Public Function Encloses(ByVal WrkExt As Extents3d, ByVal ChkPnt As Point3d, Optional ByVal IgnElv As Boolean = False) As Boolean
        ' Both the point and the bounds pass through RoundTo(5) before each comparison, so the two
        ' sides are treated alike; edges count as inside, and IgnElv skips the Z tests for a
        ' plan-only check.
        Encloses = False
        If ChkPnt.X.RoundTo(5) < WrkExt.MinPoint.X.RoundTo(5) Then Exit Function
        If ChkPnt.X.RoundTo(5) > WrkExt.MaxPoint.X.RoundTo(5) Then Exit Function
        If ChkPnt.Y.RoundTo(5) < WrkExt.MinPoint.Y.RoundTo(5) Then Exit Function
        If ChkPnt.Y.RoundTo(5) > WrkExt.MaxPoint.Y.RoundTo(5) Then Exit Function
        If IgnElv = False Then
            If ChkPnt.Z.RoundTo(5) < WrkExt.MinPoint.Z.RoundTo(5) Then Exit Function
            If ChkPnt.Z.RoundTo(5) > WrkExt.MaxPoint.Z.RoundTo(5) Then Exit Function
        End If
        Encloses = True
    End Function
    <Extension()>
    Public Function Encloses(ByVal WrkExt As Extents3d, ByVal ChkExt As Extents3d, Optional ByVal IgnElv As Boolean = False) As Boolean
        Dim ExtLst As New List(Of Boolean)
        ' Points3D yields all eight corners, so the result is True only when the whole checked box
        ' sits within WrkExt.
        For Each ExtPnt In ChkExt.Points3D
            ' Every one of the eight corners must lie inside, tested on Z too unless IgnElv is set.
            ExtLst.Add(WrkExt.Encloses(ExtPnt, IgnElv))
        Next
        Return ExtLst.AllTrue
    End Function
    <Extension()>
    Public Function ExpandBy(ByVal WrkExt As Extents3d, ByVal ExpVal As Double) As Extents3d
        ' Moves every face outward by ExpVal on all three axes, Z included, so 0 to 10 with ExpVal
        ' 2 becomes -2 to 12; a negative value pulls the faces inward.
        Dim PntMin As New Point3d(WrkExt.MinPoint.X - ExpVal, WrkExt.MinPoint.Y - ExpVal, WrkExt.MinPoint.Z - ExpVal)
        Dim PntMax As New Point3d(WrkExt.MaxPoint.X + ExpVal, WrkExt.MaxPoint.Y + ExpVal, WrkExt.MaxPoint.Z + ExpVal)
        Return New Extents3d(PntMin, PntMax)
    End Function
    <Extension()>
    Public Function Filter(ByVal WrkExt As Extents3d, ByVal ChkPts As List(Of Point3d)) As List(Of Point3d)
        Filter = New List(Of Point3d)
        For Each ChkPnt In ChkPts
            ' Passes True for IgnElv, so points are kept by their X and Y only, whatever their
            ' elevation; an empty input list returns an empty list.
            If WrkExt.Encloses(ChkPnt, True) Then Filter.Add(ChkPnt)
        Next
    End Function
    <Extension()>
    Public Function Height(ByVal WrkExt As Extents3d) As Double
        Return WrkExt.MaxPoint.Y - WrkExt.MinPoint.Y
    End Function
    <Extension()>
    Public Sub Initialize(ByRef WrkExt As Extents3d)
        ' Spans the full Double range on each axis, giving a box that encloses any finite point.
        Dim PntMin As New Point3d(Double.MinValue, Double.MinValue, Double.MinValue)
        Dim PntMax As New Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue)
        WrkExt = New Extents3d(PntMin, PntMax)
    End Sub
    <Extension()>
    Public Function IsValid(ByVal WrkExt As Extents3d) As Boolean
        ' Any box that differs from a default-constructed Extents3d is reported as valid.
        Return Not WrkExt.Equals(New Extents3d)
    End Function
    <Extension()>
    Public Function LowerLeft(ByVal WrkExt As Extents3d) As Point3d
        ' LowerLeft, LowerRight, UpperLeft and UpperRight all put Z at 0, so they are plan corners
        ' rather than points on the box's own elevation.
        Return New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0)
    End Function
    <Extension()>
    Public Function LowerRight(ByVal WrkExt As Extents3d) As Point3d
        Return New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0)
    End Function
    <Extension()>
    Public Function Overlaps(ByVal PriExt As Extents3d, ByVal SecExt As Extents3d, Optional ByVal IgnElv As Boolean = True) As Boolean
        Overlaps = True
        ' ====================================================================================================
        Dim EncFlg As Boolean
        ' ====================================================================================================
        EncFlg = False
        ' First rejects boxes that are separated along X or along Y. Equal edges do not trigger
        ' it, so boxes that only touch go on to the corner tests.
        If SecExt.MaxPoint.X < PriExt.MinPoint.X Then EncFlg = True
        If SecExt.MinPoint.X > PriExt.MaxPoint.X Then EncFlg = True
        If SecExt.MaxPoint.Y < PriExt.MinPoint.Y Then EncFlg = True
        If SecExt.MinPoint.Y > PriExt.MaxPoint.Y Then EncFlg = True
        If EncFlg = True Then
            Overlaps = False
            Exit Function
        End If
        ' ====================================================================================================
        If CShort(0 +
            IIf(Encloses(PriExt, SecExt.LowerLeft(), True), 1, 0) +
            IIf(Encloses(PriExt, SecExt.UpperLeft(), True), 1, 0) +
            IIf(Encloses(PriExt, SecExt.UpperRight(), True), 1, 0) +
            IIf(Encloses(PriExt, SecExt.LowerRight(), True), 1, 0) +
            IIf(Encloses(SecExt, PriExt.LowerLeft(), True), 1, 0) +
            IIf(Encloses(SecExt, PriExt.UpperLeft(), True), 1, 0) +
            IIf(Encloses(SecExt, PriExt.UpperRight(), True), 1, 0) +
            IIf(Encloses(SecExt, PriExt.LowerRight(), True), 1, 0) +
            IIf(SecExt.MinPoint.X >= PriExt.MinPoint.X AndAlso SecExt.MaxPoint.X <= PriExt.MaxPoint.X AndAlso PriExt.MinPoint.Y >= SecExt.MinPoint.Y AndAlso PriExt.MaxPoint.Y <= SecExt.MaxPoint.Y, 1, 0) +
            IIf(PriExt.MinPoint.X >= SecExt.MinPoint.X AndAlso PriExt.MaxPoint.X <= SecExt.MaxPoint.X AndAlso SecExt.MinPoint.Y >= PriExt.MinPoint.Y AndAlso SecExt.MaxPoint.Y <= PriExt.MaxPoint.Y, 1, 0)) = 0 Then
            Overlaps = False
        End If
        Return Overlaps
    End Function
    <Extension()>
    Public Function Points2D(ByVal WrkExt As Extents3d) As List(Of Point3d)
        Dim LclLst As New List(Of Point3d)
        ' Same corner order as Corners in the 2D module, but with Z set to 0 rather than the box's
        ' own Z.
        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, 0))
        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, 0))
        Return LclLst
    End Function
    <Extension()>
    Public Function Points3D(ByVal WrkExt As Extents3d) As List(Of Point3d)
        Dim LclLst As New List(Of Point3d)
        ' The first four corners lie on the MinPoint.Z face and the last four on the MaxPoint.Z
        ' face, each in the order lower-left, upper-left, upper-right, lower-right.
        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MinPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z))

        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
        LclLst.Add(New Point3d(WrkExt.MaxPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.Z))

        Return LclLst
    End Function
    <Extension()>
    Public Function RelativeX(ByVal WrkExt As Extents3d, ByVal PntLoc As Point3d, Optional ByVal InvDir As Boolean = False) As Double
        ' Measures from the right edge when InvDir is set and from the left edge otherwise. Abs
        ' keeps the result positive for points outside the box: with X from 10 to 50 and a point
        ' at 15 this gives 5, or 35 inverted.
        If InvDir = True Then
            Return Math.Abs(WrkExt.MaxPoint.X - PntLoc.X)
        Else
            Return Math.Abs(PntLoc.X - WrkExt.MinPoint.X)
        End If
    End Function
    <Extension()>
    Public Function RelativeY(ByVal WrkExt As Extents3d, ByVal PntLoc As Point3d, Optional ByVal InvDir As Boolean = False) As Double
        If InvDir = True Then
            Return Math.Abs(WrkExt.MaxPoint.Y - PntLoc.Y)
        Else
            Return Math.Abs(PntLoc.Y - WrkExt.MinPoint.Y)
        End If
    End Function
    <Extension()>
    Public Function ScaledBy(ByVal WrkExt As Extents3d, ByVal SclFac As Double) As Extents3d
        ' WrkExt is a ByVal copy, so TransformBy changes only the copy that is returned and the
        ' caller's box stays as it was. Scaling about the centre keeps the centre fixed: X from 0
        ' to 10 with factor 2 becomes -5 to 15.
        WrkExt.TransformBy(Matrix3d.Scaling(SclFac, Center(WrkExt)))
        Return WrkExt
    End Function
    <Extension()>
    Public Sub SetMaxX(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        ' Set replaces both corners, so the unchanged min corner and the other two max coordinates
        ' are passed back in; ByRef makes the change reach the caller.
        WrkExt.Set(WrkExt.MinPoint, New Point3d(SetVal, WrkExt.MaxPoint.Y, WrkExt.MaxPoint.Z))
    End Sub
    <Extension()>
    Public Sub SetMaxY(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        WrkExt.Set(WrkExt.MinPoint, New Point3d(WrkExt.MaxPoint.X, SetVal, WrkExt.MaxPoint.Z))
    End Sub
    <Extension()>
    Public Sub SetMaxZ(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        WrkExt.Set(WrkExt.MinPoint, New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, SetVal))
    End Sub
    <Extension()>
    Public Sub SetMinX(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        ' The SetMin variants mirror the SetMax ones, keeping MaxPoint and rebuilding MinPoint
        ' with one coordinate replaced.
        WrkExt.Set(New Point3d(SetVal, WrkExt.MinPoint.Y, WrkExt.MinPoint.Z), WrkExt.MaxPoint)
    End Sub
    <Extension()>
    Public Sub SetMinY(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        WrkExt.Set(New Point3d(WrkExt.MinPoint.X, SetVal, WrkExt.MinPoint.Z), WrkExt.MaxPoint)
    End Sub
    <Extension()>
    Public Sub SetMinZ(ByRef WrkExt As Extents3d, ByVal SetVal As Double)
        WrkExt.Set(New Point3d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, SetVal), WrkExt.MaxPoint)
    End Sub
    <Extension()>
    Public Function Thickness(ByVal WrkExt As Extents3d) As Double
        ' Returns the Z span, the same value as Depth.
        Return WrkExt.MaxPoint.Z - WrkExt.MinPoint.Z
    End Function
    <Extension()>
    Public Function To2D(ByVal WrkExt As Extents3d) As Extents2d
        ' Drops Z and keeps the X and Y bounds as an Extents2d.
        Return New Extents2d(WrkExt.MinPoint.X, WrkExt.MinPoint.Y, WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y)
    End Function
    <Extension()>
    Public Function UpperLeft(ByVal WrkExt As Extents3d) As Point3d
        Return New Point3d(WrkExt.MinPoint.X, WrkExt.MaxPoint.Y, 0)
    End Function
    <Extension()>
    Public Function UpperRight(ByVal WrkExt As Extents3d) As Point3d
        Return New Point3d(WrkExt.MaxPoint.X, WrkExt.MaxPoint.Y, 0)
    End Function
    <Extension()>
    Public Function Width(ByVal WrkExt As Extents3d) As Double
        Return WrkExt.MaxPoint.X - WrkExt.MinPoint.X
    End Function

End Module
