' Holds one triangle as three Point3d vertices with optional integer vertex indices, which are -1
' when unset. From these it derives surface measures: areas, centroid, unit normal, percent slope,
' aspect bearing, contour segments at an interval, and grade-matched exit points toward a given
' point. Clockwise, Normal, Slope and Aspect all use cross products of edges AB and AC, so their
' signs depend on vertex order; Reverse and Audited flip that order and move the indices with the
' points. Reverse, Audited, OrthoCenter, Flatten and the Elevation setters change the instance in
' place. Clone, Offset and Audited's clockwise branch return new triangles whose indices are -1.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp

''' <summary>
''' Rounding decimals for a Triangle's centroid: None skips rounding.
''' </summary>
Public Enum Rounding
    ''' <summary>
    ''' Centroid rounds only when RndDec &gt; -1, so -1 (and any other negative value) leaves the
    ''' coordinates unrounded.
    ''' </summary>
    None = -1
End Enum

Public Class Triangle
    ''' <summary>
    ''' Vertex A, B and C; each public Point and Elevation property reads or rebuilds one of these
    ''' three values.
    ''' </summary>
    Private _P1 As Point3d
    Private _P2 As Point3d
    Private _P3 As Point3d
    ''' <summary>
    ''' _ID is set to -1 by every constructor except the list constructor given a count other than
    ''' three, where it stays 0; no member shown reads it.
    ''' </summary>
    Private _ID As Integer
    ''' <summary>
    ''' Vertex indices that travel with _P1.._P3 into Segments, Reverse and Audited; -1 means no
    ''' index was given.
    ''' </summary>
    Private _I1 As Integer
    Private _I2 As Integer
    Private _I3 As Integer
    Public Property PointA As Point3d
        Get
            Return _P1
        End Get
        Set(ByVal Value As Point3d)
            _P1 = Value
        End Set
    End Property
    Public Property PointB As Point3d
        Get
            Return _P2
        End Get
        Set(ByVal Value As Point3d)
            _P2 = Value
        End Set
    End Property
    Public Property PointC As Point3d
        Get
            Return _P3
        End Get
        Set(ByVal Value As Point3d)
            _P3 = Value
        End Set
    End Property
    ''' <summary>
    ''' Heron's formula: s is half the perimeter of the three SupExtMath.Distance lengths, and the
    ''' area is sqrt(s(s-a)(s-b)(s-c)); sides 3, 4, 5 give s = 6 and area 6.
    ''' </summary>
    Public ReadOnly Property Area2D As Double
        Get
            Dim widAB As Double = SupExtMath.Distance(_P1, _P2, False)
            Dim widBC As Double = SupExtMath.Distance(_P2, _P3, False)
            Dim widCA As Double = SupExtMath.Distance(_P3, _P1, False)
            Dim s As Double = (widAB + widBC + widCA) / 2
            Return Math.Sqrt(s * (s - widAB) * (s - widBC) * (s - widCA))
        End Get
    End Property
    ''' <summary>
    ''' Half the length of the cross product AB × AC; for (0,0,0), (4,0,0), (0,3,0) only zp = 4*3 =
    ''' 12 is nonzero, so the area is 6.
    ''' </summary>
    Public ReadOnly Property Area3D As Double
        Get
            Dim a As Double = _P2.X - _P1.X
            Dim b As Double = _P2.Y - _P1.Y
            Dim c As Double = _P2.Z - _P1.Z
            Dim d As Double = _P3.X - _P1.X
            Dim e As Double = _P3.Y - _P1.Y
            Dim f As Double = _P3.Z - _P1.Z
            Dim xp As Double = b * f - e * c
            Dim yp As Double = -1 * (a * f - d * c)
            Dim zp As Double = a * e - d * b
            Return 0.5 * Math.Sqrt(xp * xp + yp * yp + zp * zp)
        End Get
    End Property
    ''' <summary>
    ''' Bearing in degrees of the horizontal part (xp, yp) of the AB × AC normal, with -1 for a
    ''' level triangle; 57.296 scales the arctangent's radians to degrees.
    ''' </summary>
    Public ReadOnly Property Aspect As Double
        Get
            Dim r As Double
            Dim xp As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim yp As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim zp As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            ' tanP is the same percent slope as Slope and is used here only to detect a level
            ' triangle, where xp and yp are both zero.
            Dim tanP As Double = 100 * (Math.Pow(Math.Pow(xp, 2) + Math.Pow(yp, 2), 0.5) / zp)
            Dim bear As Double = Math.Atan(yp / xp)
            If Not tanP = 0 Then
                Dim cBear As Double = bear * 57.296
                ' When xp is zero, yp/xp is an infinity or NaN and its arctangent is not used: the
                ' bearing is fixed at 180 for yp < 0 and 360 otherwise.
                If xp = 0 Then
                    r = IIf(yp < 0, 180, 360)
                Else
                    ' cBear lies between -90 and 90, so this branch yields 0 to 180 and the Else
                    ' yields 180 to 360; for z = 0.1x through (0,0,0), (10,0,1), (0,10,0), xp =
                    ' -10 and yp = 0, giving 270.
                    If xp > 0 Then 'normal circumstance / bearing 0-180
                        r = 90 - cBear
                    Else
                        r = 270 - cBear
                    End If
                End If
            Else
                r = -1
            End If
            Return r
        End Get
    End Property
    ''' <summary>
    ''' If the vertices run clockwise, swaps A with C and their indices on this instance, which
    ''' reverses the winding. It then returns a new Triangle built from the swapped points, whose
    ''' indices are -1. Otherwise it returns Me unchanged.
    ''' </summary>
    Public Function Audited() As Triangle
        Audited = Me
        If Clockwise() Then
            Dim pntA As Point3d = _P1
            Dim pntC As Point3d = _P3
            Dim idxA As Integer = _I1
            Dim idxC As Integer = _I3
            _P1 = pntC
            _I1 = idxC
            _P3 = pntA
            _I3 = idxA
            Audited = New Triangle(_P1, _P2, _P3)
        End If
    End Function
    Public Sub New()
        ' If no paramaters. This is not properly defined Triangle, but can see it 
        ' as indeterminate object

        _ID = -1
    End Sub
    ''' <summary>
    ''' The ID argument is accepted, but _ID is set to -1 regardless; all three indices start as -1.
    ''' </summary>
    Public Sub New(ByVal P1 As Point3d, ByVal P2 As Point3d, ByVal P3 As Point3d, Optional ByVal ID As Integer = 0)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        _I1 = -1
        _I2 = -1
        _I3 = -1
        _ID = -1
    End Sub
    Public Sub New(ByVal P1 As Point3d, ByVal P2 As Point3d, ByVal P3 As Point3d, ByVal I1 As Integer, ByVal I2 As Integer, ByVal I3 As Integer)
        _P1 = P1
        _P2 = P2
        _P3 = P3
        _I1 = I1
        _I2 = I2
        _I3 = I3
        _ID = -1
    End Sub
    ''' <summary>
    ''' Points are copied only when the list holds exactly three items; any other count leaves all
    ''' three vertices at the default Point3d with indices -1.
    ''' </summary>
    Public Sub New(ByVal PntLst As List(Of Point3d))
        _I1 = -1
        _I2 = -1
        _I3 = -1
        If PntLst.Count = 3 Then
            _P1 = PntLst(0)
            _P2 = PntLst(1)
            _P3 = PntLst(2)
            _ID = -1
        End If
    End Sub
    ''' <summary>
    ''' The default property is the centroid: Tri(2) rounds it to 2 decimals, Tri(Rounding.None) does not round.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal RndDec As Integer) As Point3d
        Get
            ' Tri(n) is shorthand for Centroid(n).
            Return Centroid(RndDec)
        End Get
    End Property
    ''' <summary>
    ''' Each coordinate is the average of the three vertex coordinates. For (0,0,0), (1,0,0),
    ''' (0,1,0) this gives x and y of 0.3333…, which Tri(2) returns as 0.33.
    ''' </summary>
    Public ReadOnly Property Centroid(Optional ByVal RndDec As Integer = -1) As Point3d
        Get
            Dim xCen As Double = (_P1.X + _P2.X + _P3.X) / 3
            Dim yCen As Double = (_P1.Y + _P2.Y + _P3.Y) / 3
            Dim zCen As Double = (_P1.Z + _P2.Z + _P3.Z) / 3
            If RndDec > -1 Then
                Centroid = New Point3d(GenDouble.RoundTo(xCen, RndDec), GenDouble.RoundTo(yCen, RndDec), GenDouble.RoundTo(zCen, RndDec))
            Else
                Centroid = New Point3d(xCen, yCen, zCen)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Sign of the 2D cross product of AB and AC in the XY plane; Z is ignored. For (0,0), (0,1),
    ''' (1,0) it is 0*0 - 1*1 = -1, so the result is True.
    ''' </summary>
    Public Function Clockwise() As Boolean
        Clockwise = ((_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)) < 0
    End Function
    ''' <summary>
    ''' Copies only the points; the new triangle's indices are -1.
    ''' </summary>
    Public Function Clone() As Triangle
        Clone = New Triangle(_P1, _P2, _P3)
    End Function
    ''' <summary>
    ''' For each level from zBeg to zEnd stepping by ConInt, it finds the vertex lying alone on one
    ''' side of the level. It then interpolates a level segment across that vertex's two edges.
    ''' </summary>
    Public Function Contours(ByVal ConInt As Double) As List(Of Segment)
        Dim A As Double, B As Double, C As Double
        Dim ContSegs As New List(Of Segment)
        Dim zMin As Double = Double.MaxValue, zMax As Double = Double.MinValue
        zMin = Math.Min(_P1.Z, zMin)
        zMax = Math.Max(_P1.Z, zMax)
        zMin = Math.Min(_P2.Z, zMin)
        zMax = Math.Max(_P2.Z, zMax)
        zMin = Math.Min(_P3.Z, zMin)
        zMax = Math.Max(_P3.Z, zMax)
        ' The first and last levels come from GenDouble.RoundBy applied to the lowest and highest
        ' vertex elevations with +ConInt and -ConInt.
        Dim zBeg As Double = GenDouble.RoundBy(zMin, ConInt)
        Dim zEnd As Double = GenDouble.RoundBy(zMax, -ConInt)
        For zEval As Double = zBeg To zEnd Step ConInt
            ' A, B and C are each vertex's height above the current level, so their signs show
            ' which side of the level each vertex lies on.
            A = _P1.Z - zEval
            B = _P2.Z - zEval
            C = _P3.Z - zEval
            ' Levels with no vertex strictly on the other side are skipped; a level touching only
            ' one vertex, with the others all above or all below, yields no segment.
            If A >= 0 AndAlso B >= 0 AndAlso C >= 0 Then Continue For
            If A <= 0 AndAlso B <= 0 AndAlso C <= 0 Then Continue For
            ' Vertex A alone on its side: interpolates along edges AC and AB where the height
            ' reaches zero. With A.z = 0, C.z = 10 and level 5, A = -5 and C = 5, so the start is
            ' at A + 5/10 of AC, the midpoint.
            If Not Math.Sign(A) = 0 AndAlso Not Math.Sign(A) = Math.Sign(B) AndAlso
               Not Math.Sign(A) = Math.Sign(C) Then

                Dim xBeg As Double = _P1.X - (A * (_P3.X - _P1.X) / (C - A))
                Dim yBeg As Double = _P1.Y - (A * (_P3.Y - _P1.Y) / (C - A))
                Dim xEnd As Double = _P1.X - (A * (_P2.X - _P1.X) / (B - A))
                Dim yEnd As Double = _P1.Y - (A * (_P2.Y - _P1.Y) / (B - A))
                ContSegs.Add(New Segment(xBeg, yBeg, zEval, xEnd, yEnd, zEval))

            ElseIf Not Math.Sign(B) = Math.Sign(A) AndAlso
               Not Math.Sign(B) = Math.Sign(C) Then

                Dim xBeg As Double = _P2.X - (B * (_P3.X - _P2.X) / (C - B))
                Dim yBeg As Double = _P2.Y - (B * (_P3.Y - _P2.Y) / (C - B))
                Dim xEnd As Double = _P2.X - (B * (_P1.X - _P2.X) / (A - B))
                Dim yEnd As Double = _P2.Y - (B * (_P1.Y - _P2.Y) / (A - B))
                ContSegs.Add(New Segment(xBeg, yBeg, zEval, xEnd, yEnd, zEval))

            ElseIf Not Math.Sign(C) = Math.Sign(A) AndAlso
               Not Math.Sign(C) = Math.Sign(B) Then

                Dim xBeg As Double = _P3.X - (C * (_P1.X - _P3.X) / (A - C))
                Dim yBeg As Double = _P3.Y - (C * (_P1.Y - _P3.Y) / (A - C))
                Dim xEnd As Double = _P3.X - (C * (_P2.X - _P3.X) / (B - C))
                Dim yEnd As Double = _P3.Y - (C * (_P2.Y - _P3.Y) / (B - C))
                ContSegs.Add(New Segment(xBeg, yBeg, zEval, xEnd, yEnd, zEval))

            End If
        Next
        Return ContSegs
    End Function
    ''' <summary>
    ''' Builds the unit normal from AB × AC and the plane constant d, so that n·P + d = 0 for each
    ''' vertex; collinear vertices make R zero and the result NaN.
    ''' </summary>
    Public ReadOnly Property ElevationAt(ByVal ChkPnt As Point3d) As Double
        Get
            Dim xp As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P2.Z - _P1.Z) * (_P3.Y - _P1.Y)
            Dim yp As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P2.X - _P1.X) * (_P3.Z - _P1.Z)
            Dim zp As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P2.Y - _P1.Y) * (_P3.X - _P1.X)
            Dim R As Double = Math.Pow(Math.Pow(xp, 2) + Math.Pow(yp, 2) + Math.Pow(zp, 2), 0.5)
            xp = xp / R : yp = yp / R : zp = zp / R
            Dim d As Double = -xp * _P1.X - yp * _P1.Y - zp * _P1.Z
            ElevationAt = -(d + xp * ChkPnt.X + yp * ChkPnt.Y + zp) / zp + 1
        End Get
    End Property
    Public Property ElevationA As Double
        Get
            Return _P1.Z
        End Get
        Set(ByVal Value As Double)
            ' Point3d is rebuilt with the old X and Y, so only the vertex's Z changes.
            _P1 = New Point3d(_P1.X, _P1.Y, Value)
        End Set
    End Property
    Public Property ElevationB As Double
        Get
            Return _P2.Z
        End Get
        Set(ByVal Value As Double)
            _P2 = New Point3d(_P2.X, _P2.Y, Value)
        End Set
    End Property
    Public Property ElevationC As Double
        Get
            Return _P3.Z
        End Get
        Set(ByVal Value As Double)
            _P3 = New Point3d(_P3.X, _P3.Y, Value)
        End Set
    End Property
    ''' <summary>
    ''' Each d is a 2D cross product of the point against one edge; mixed positive and negative
    ''' signs mean the point is outside, for either winding.
    ''' </summary>
    Public Function Encloses(ByVal ChkPnt As Point3d, Optional ByVal IncEdg As Boolean = False) As Boolean
        Encloses = False
        Dim d1 As Double = (ChkPnt.X - _P2.X) * (_P1.Y - _P2.Y) - (_P1.X - _P2.X) * (ChkPnt.Y - _P2.Y)
        Dim d2 As Double = (ChkPnt.X - _P3.X) * (_P2.Y - _P3.Y) - (_P2.X - _P3.X) * (ChkPnt.Y - _P3.Y)
        Dim d3 As Double = (ChkPnt.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (ChkPnt.Y - _P1.Y)
        ' For (0,0), (4,0), (0,4) and point (1,1), d1, d2 and d3 are 4, 8 and 4, so the result is
        ' True. For (5,5), d1 is 20 and d2 is -24, so the result is False. A zero d counts as
        ' neither sign, so points exactly on an edge pass.
        Dim hasNeg As Boolean = (d1 < 0) OrElse (d2 < 0) OrElse (d3 < 0)
        Dim hasPos As Boolean = (d1 > 0) OrElse (d2 > 0) OrElse (d3 > 0)
        Encloses = Not (hasNeg AndAlso hasPos)  ' True if within or on triangle edge
        ' With IncEdg, a point within 0.01 of an edge, checked after rounding all points to 5
        ' decimals, also returns True even when the sign test fails.
        If IncEdg = True Then
            If SupExtMath.PntIsOnLine(SupExtPoint3d.Rounded(_P1, 5), SupExtPoint3d.Rounded(_P2, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then Return True
            If SupExtMath.PntIsOnLine(SupExtPoint3d.Rounded(_P2, 5), SupExtPoint3d.Rounded(_P3, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then Return True
            If SupExtMath.PntIsOnLine(SupExtPoint3d.Rounded(_P3, 5), SupExtPoint3d.Rounded(_P1, 5), SupExtPoint3d.Rounded(ChkPnt, 5), 0.01) Then Return True
        End If
    End Function
    ''' <summary>
    ''' On each edge, searches for a point whose grade from IntPnt, rounded to DecMth decimals,
    ''' exactly equals ExtGrd. For example, ExtGrd 2.5 with DecMth 2 matches a grade of 2.4961, but
    ''' a target of 2.504 can never match. Points within 0.0001 of IntPnt are dropped at the end.
    ''' </summary>
    Public Function ExitPoints(ByVal IntPnt As Point3d, ByVal ExtGrd As Double, Optional ByVal DecMth As Integer = 2) As List(Of Point3d)
        Dim ExtPnts As New List(Of Point3d)
        Dim InPnts As New List(Of Point3d)
        Dim InPnt As New Point3d
        Dim GrdInt As Double = 0.0
        For Each TriSeg As Segment In Segments
            Dim SegLen As Double = TriSeg.Length2D
            If Not TriSeg.IsFlat() Then
                Dim iexts As Integer = 0
                ' The edge is turned to run uphill, and the bisection raises LowPar when the grade
                ' is below target. So it converges only where the grade increases along the edge.
                ' Reversing the segment does not affect the triangle, because Segments returns new
                ' objects.
                If TriSeg.IsUphill() = False Then TriSeg.Reverse()
                Dim LowPar As Double = 0.0, HigPar As Double = 1.0, MidPar As Double = 0.5, RndGrd As Double
                Do While LowPar < HigPar
                    MidPar = (LowPar + HigPar) * 0.5
                    InPnt = SupExtMath.PntOnLine(TriSeg.BegPnt, TriSeg.EndPnt, SegLen * MidPar)
                    GrdInt = SupExtMath.GradePerc(IntPnt, InPnt)
                    ' Stops once the bracket narrows to 1e-8 of the edge parameter, without adding
                    ' a point.
                    If GenDouble.FuzzEqual(HigPar, LowPar, 0.00000001) Then Exit Do
                    RndGrd = GenDouble.RoundTo(GrdInt, DecMth)
                    If RndGrd.Equals(ExtGrd) Then
                        InPnts.Add(InPnt)
                        iexts += 1
                        Exit Do
                    Else
                        If GrdInt < ExtGrd Then
                            LowPar = MidPar
                        ElseIf GrdInt > ExtGrd Then
                            HigPar = MidPar
                        End If
                    End If
                Loop
                ' If the signed search found nothing, the same bisection runs again comparing
                ' absolute grades, which covers targets and grades of negative sign.
                If iexts = 0 Then
                    LowPar = 0.0 : HigPar = 1.0 : MidPar = 0.5
                    Do While LowPar < HigPar
                        MidPar = (LowPar + HigPar) * 0.5
                        InPnt = SupExtMath.PntOnLine(TriSeg.BegPnt, TriSeg.EndPnt, SegLen * MidPar)
                        GrdInt = SupExtMath.GradePerc(IntPnt, InPnt)
                        If GenDouble.FuzzEqual(HigPar, LowPar, 0.00000001) Then Exit Do
                        RndGrd = GenDouble.RoundTo(GrdInt, DecMth)
                        If RndGrd.Equals(ExtGrd) Then
                            InPnts.Add(InPnt)
                            Exit Do
                        Else
                            If Math.Abs(GrdInt) < Math.Abs(ExtGrd) Then
                                LowPar = MidPar
                            ElseIf Math.Abs(GrdInt) > Math.Abs(ExtGrd) Then
                                HigPar = MidPar
                            End If
                        End If
                    Loop
                End If
            Else
                ' Flat edges are sampled at SegLen/32000 spacing instead. GenDouble.Closest picks
                ' the sampled grade nearest ExtGrd, and that sample's point is kept only if its
                ' rounded grade equals ExtGrd.
                Dim GrdLst As New List(Of Double), PntLst As New List(Of Point3d)
                Dim GrdVal As Double, PntInt As Double = SegLen / 32000.0
                For pd As Double = 0.0 To SegLen Step PntInt
                    InPnt = SupExtMath.PntOnLine(TriSeg.BegPnt, TriSeg.EndPnt, pd)
                    GrdInt = SupExtMath.GradePerc(IntPnt, InPnt)
                    PntLst.Add(InPnt)
                    GrdLst.Add(GrdInt)
                Next
                GrdVal = GenDouble.Closest(GrdLst, ExtGrd, False)
                If GenDouble.RoundTo(GrdVal, DecMth) = ExtGrd Then
                    Dim cndx As Integer = GrdLst.IndexOf(GrdVal)
                    InPnts.Add(PntLst(cndx))
                End If
            End If
        Next
        For Each ExtPnt As Point3d In InPnts
            If SupExtMath.Distance(IntPnt, ExtPnt, False) > 0.0001 Then
                ExtPnts.Add(ExtPnt)
            End If
        Next
        Return ExtPnts
    End Function
    ''' <summary>
    ''' Sets every vertex's Z to zero in place; X, Y and the indices are kept.
    ''' </summary>
    Public Sub Flatten()
        _P1 = New Point3d(_P1.X, _P1.Y, 0.0)
        _P2 = New Point3d(_P2.X, _P2.Y, 0.0)
        _P3 = New Point3d(_P3.X, _P3.Y, 0.0)
    End Sub
    ''' <summary>
    ''' The first item is the lowest sampled grade and the second is the highest. Each edge is
    ''' sampled at steps of 5 percent of its length.
    ''' </summary>
    Public Function GradeRange(ByVal ChkPnt As Point3d, ByVal ExtGrd As Double) As List(Of Double)
        ' ExtGrd is not read; the two items are the minimum and maximum of GradePerc from ChkPnt
        ' to each sample.
        GradeRange = New List(Of Double)
        Dim MinGrd As Double = Double.MaxValue, MaxGrd As Double = Double.MinValue
        For Each TriSeg As Segment In Segments
            Dim PntSeg As New Point3d()
            Dim GrdLvl As Double = 0.0
            Dim SegLen As Double = TriSeg.Length2D, SegFac As Double = 0.0
            Do
                PntSeg = SupExtMath.PntOnLine(TriSeg.BegPnt, TriSeg.EndPnt, SegLen * SegFac)
                GrdLvl = SupExtMath.GradePerc(ChkPnt, PntSeg)
                MinGrd = Math.Min(MinGrd, GrdLvl)
                MaxGrd = Math.Max(MaxGrd, GrdLvl)
                SegFac += 0.05
            Loop Until SegFac > 1.0
        Next
        GradeRange.Add(MinGrd) : GradeRange.Add(MaxGrd)
    End Function
    ''' <summary>
    ''' Returns the point where the line from BegPnt to EndPnt meets the triangle's plane when
    ''' RayPlaneIntersect reports 1. Otherwise it returns the origin, so a true hit at the origin
    ''' looks the same as a miss.
    ''' </summary>
    Public Function Intersect(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As Point3d
        Dim IntPnt As New Point3d
        If SupExtMath.RayPlaneIntersect(BegPnt, EndPnt, _P1, _P2, _P3, IntPnt) = 1 Then
            Return IntPnt
        Else
            Return New Point3d(0, 0, 0)
        End If
    End Function
    Public Function Intersections(ByVal SecTri As Triangle) As List(Of Point3d)
        Intersections = New List(Of Point3d)
        ' Both triangles become temporary Teigha Face entities with all edges visible. The Using
        ' blocks dispose them after IntersectWith collects the points found on both faces.
        Using FirFac As New Teigha.DatabaseServices.Face(_P1, _P2, _P3, True, True, True, True)
            Using SecFac As New Teigha.DatabaseServices.Face(SecTri.PointA, SecTri.PointB, SecTri.PointC, True, True, True, True)
                Dim IntLst As New Teigha.Geometry.Point3dCollection
                FirFac.IntersectWith(SecFac, Teigha.DatabaseServices.Intersect.OnBothOperands, IntLst, IntPtr.Zero, IntPtr.Zero)
                Intersections = SupExtPntCollection.ToList3D(IntLst)
            End Using
        End Using
    End Function
    Public Function MaxElev() As Double
        Dim MaxElv As Double = Double.MinValue
        MaxElv = Math.Max(_P1.Z, MaxElv)
        MaxElv = Math.Max(_P2.Z, MaxElv)
        MaxElv = Math.Max(_P3.Z, MaxElv)
        Return MaxElv
    End Function
    Public Function MinElev() As Double
        Dim MinElv As Double = Double.MaxValue
        MinElv = Math.Min(_P1.Z, MinElv)
        MinElv = Math.Min(_P2.Z, MinElv)
        MinElv = Math.Min(_P3.Z, MinElv)
        Return MinElv
    End Function
    ''' <summary>
    ''' Unit vector along AB × AC; it points toward +Z when the vertices run counterclockwise in XY,
    ''' and is NaN for collinear vertices.
    ''' </summary>
    Public ReadOnly Property Normal() As Teigha.Geometry.Vector3d
        Get
            Dim xp As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim yp As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim zp As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            Dim Dirc As Double = Math.Pow(Math.Pow(xp, 2) + Math.Pow(yp, 2) + Math.Pow(zp, 2), 0.5)
            xp = xp / Dirc : yp = yp / Dirc : zp = zp / Dirc
            Return New Vector3d(xp, yp, zp)
        End Get
    End Property
    ''' <summary>
    ''' Moves every vertex by OfsVal along the unit normal, so a negative value moves to the other
    ''' side. The result is a new triangle whose indices are -1.
    ''' </summary>
    Public Function Offset(ByVal OfsVal As Double) As Triangle
        Dim TriNrm As Teigha.Geometry.Vector3d = Normal, P1 As Point3d, P2 As Point3d, P3 As Point3d
        P1 = New Point3d(_P1.X + TriNrm.X * OfsVal, _P1.Y + TriNrm.Y * OfsVal, _P1.Z + TriNrm.Z * OfsVal)
        P2 = New Point3d(_P2.X + TriNrm.X * OfsVal, _P2.Y + TriNrm.Y * OfsVal, _P2.Z + TriNrm.Z * OfsVal)
        P3 = New Point3d(_P3.X + TriNrm.X * OfsVal, _P3.Y + TriNrm.Y * OfsVal, _P3.Z + TriNrm.Z * OfsVal)
        Return New Triangle(P1, P2, P3)
    End Function
    ''' <summary>
    ''' First reverses this instance in place if it is clockwise. Each line then passes through a
    ''' vertex, with its direction taken from the left/right point pair built on the opposite edge.
    ''' The three pairwise intersections are returned only when all agree under FuzzEquals;
    ''' otherwise the result is the origin.
    ''' </summary>
    Public Function OrthoCenter() As Point3d
        OrthoCenter = New Point3d()
        If Clockwise() = True Then Reverse()
        Dim HlfAB As Double = SupExtMath.Distance(_P1, _P2, False) * 0.5
        Dim HlfBC As Double = SupExtMath.Distance(_P2, _P3, False) * 0.5
        Dim HlfCA As Double = SupExtMath.Distance(_P3, _P1, False) * 0.5
        Dim p1ab As Point3d = SupExtPoint3d.PointLeft(_P1, _P2, HlfAB, 1)
        Dim p2ab As Point3d = SupExtPoint3d.PointRight(_P1, _P2, HlfAB, 1)
        Dim p1bc As Point3d = SupExtPoint3d.PointLeft(_P2, _P3, HlfBC, 1)
        Dim p2bc As Point3d = SupExtPoint3d.PointRight(_P2, _P3, HlfBC, 1)
        Dim p1ca As Point3d = SupExtPoint3d.PointLeft(_P3, _P1, HlfCA, 1)
        Dim p2ca As Point3d = SupExtPoint3d.PointRight(_P3, _P1, HlfCA, 1)
        Dim OrtOne As Point3d
        SupExtMath.PntIntDirDir(_P3, _P3 + (p1ab - p2ab), _P1, _P1 + (p1bc - p2bc), OrtOne)
        Dim OrtTwo As Point3d
        SupExtMath.PntIntDirDir(_P1, _P1 + (p1bc - p2bc), _P2, _P2 + (p1ca - p2ca), OrtTwo)
        Dim OrtTre As Point3d
        SupExtMath.PntIntDirDir(_P2, _P2 + (p1ca - p2ca), _P3, _P3 + (p1ab - p2ab), OrtTre)
        If SupExtPoint3d.FuzzEquals(OrtOne, OrtTwo, True) AndAlso SupExtPoint3d.FuzzEquals(OrtTwo, OrtTre, True) Then OrthoCenter = OrtOne
    End Function
    ''' <summary>
    ''' A new list on every call, so changing it leaves the vertices untouched.
    ''' </summary>
    Public ReadOnly Property Points() As List(Of Point3d)
        Get
            Return New List(Of Point3d)(New Point3d() {_P1, _P2, _P3})
        End Get
    End Property
    ''' <summary>
    ''' Swaps B and C together with their indices, which flips the winding while keeping A first.
    ''' </summary>
    Public Sub Reverse()
        GenSystem.SwapWith(_P2, _P3)
        Dim idxB As Integer = _I2
        _I2 = _I3
        _I3 = idxB
    End Sub
    ''' <summary>
    ''' Edges A→B, B→C and C→A, each carrying its end indices, are built new on every call.
    ''' </summary>
    Public ReadOnly Property Segments() As List(Of Segment)
        Get
            Return New List(Of Segment)() From {
                New Segment(_P1, _P2, _I1, _I2),
                New Segment(_P2, _P3, _I2, _I3),
                New Segment(_P3, _P1, _I3, _I1)
                }
        End Get
    End Property
    Public ReadOnly Property SideAB() As Double
        Get
            Return SupExtMath.Distance(_P1, _P2, False)
        End Get
    End Property
    Public ReadOnly Property SideBC() As Double
        Get
            Return SupExtMath.Distance(_P2, _P3, False)
        End Get
    End Property
    Public ReadOnly Property SideCA() As Double
        Get
            Return SupExtMath.Distance(_P3, _P1, False)
        End Get
    End Property
    ''' <summary>
    ''' Percent grade of the plane: 100 × the horizontal length of the normal divided by its Z part.
    ''' For z = 0.1x through (0,0,0), (10,0,1), (0,10,0) this is 100*10/100 = 10. Clockwise order
    ''' makes it negative, and a vertical triangle gives an infinity.
    ''' </summary>
    Public ReadOnly Property Slope() As Double
        Get
            Dim xp As Double = (_P2.Y - _P1.Y) * (_P3.Z - _P1.Z) - (_P3.Y - _P1.Y) * (_P2.Z - _P1.Z)
            Dim yp As Double = (_P2.Z - _P1.Z) * (_P3.X - _P1.X) - (_P3.Z - _P1.Z) * (_P2.X - _P1.X)
            Dim zp As Double = (_P2.X - _P1.X) * (_P3.Y - _P1.Y) - (_P3.X - _P1.X) * (_P2.Y - _P1.Y)
            Slope = 100 * (Math.Pow(Math.Pow(xp, 2) + Math.Pow(yp, 2), 0.5) / zp)
        End Get
    End Property
End Class
