' Solves the geometry of circular curves and models straight or bulged spans between 3D points.
' ExtCurveX takes one of several input sets: chord endpoints plus a bulge, three points on the
' arc, or a two-letter method code with two values. It then fills in the remaining curve elements.
' InitVars marks unknown numbers with -1 (and the bulge with 0), so each constructor sets what it
' knows and then calls SolveGeneral, which fills only fields still below zero. SolvePoints needs
' the chord endpoints, a signed bulge and SolveGeneral's results; only the point-based
' constructors call it, and SolveAlong returns nothing until it has run. Segment builds Teigha
' line or arc objects on demand, using an arc whenever its BulFac is nonzero.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports DotNetSupp
Imports DotNetSupp.GenAutoCAD
Imports DotNetSupp.GenGeneric
Imports DotNetSupp.GenSystemDrawing
Imports DotNetSupp.GenSystemWinForms
Imports Teigha.Geometry
Imports Teigha.Runtime

Public Class ExtCurveX : Implements IDisposable
    ''' <summary>
    ''' Bulge factor, tan of a quarter of the central angle. Its sign picks the side of the chord
    ''' where SolvePoints puts the center, and 0 means no bulge is known yet.
    ''' </summary>
    Public BulFac As Double
    ''' <summary>
    ''' Set True only by SolveGeneral.
    ''' </summary>
    Public CrvSol As Boolean
    ''' <summary>
    ''' Filled as (1/b - b)/2. For b = tan(Δ/4) this equals cot(Δ/2), where Δ is IntAng.
    ''' </summary>
    Public ArcCot As Double
    Public ArcLen As Double
    Public ArcMid As Point3d
    Public BegAzi As Double
    Public BegPnt As Point3d
    ''' <summary>
    ''' Azimuth from BegPnt to the center; CenEnd holds the same center-to-end azimuth as EndAzi.
    ''' </summary>
    Public BegCen As Double
    Public CenEnd As Double
    Public CenPnt As Point3d
    Public ChdAzi As Double
    Public ChdDis As Double
    Public ChdMid As Point3d
    Public ClkWis As Boolean
    ''' <summary>
    ''' Azimuth from the center toward the arc's middle point.
    ''' </summary>
    Public CrvDir As Double
    ''' <summary>
    ''' Central angle in degrees subtended by 100 units of arc length.
    ''' </summary>
    Public DegCrv As Double
    Public ExtDis As Double
    Public EndAzi As Double
    Public EndPnt As Point3d
    ''' <summary>
    ''' Central angle in radians, taken as its absolute size; direction lives in BulFac and ClkWis.
    ''' </summary>
    Public IntAng As Double
    Public IntPnt As Point3d
    Public MidOrd As Double
    ''' <summary>
    ''' Set True only by SolvePoints, and SolveAlong refuses to work until it is.
    ''' </summary>
    Public PtsSol As Boolean
    Public Radius As Double
    Public SecAre As Double
    Public SegAre As Double
    Public TanLen As Double
    Public TotDeg As Double

#Region " Dispose Code "
    <EditorBrowsable(EditorBrowsableState.Never),
        System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Private Disposed As Boolean = False

    ''' <summary>
    ''' Holds no resources, so disposal only flips the Disposed flag and repeated calls have no
    ''' further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal Disposing As Boolean)
        If Not Disposed Then
            'Safe to Add Dispose Code Here
        End If
        Disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' The -1 values act as "unknown" markers for SolveGeneral, which recomputes only fields still
    ''' negative. BulFac starts at 0 instead, because negative bulges are meaningful.
    ''' </summary>
    Private Sub InitVars()
        ArcCot = -1
        ArcLen = -1
        BegAzi = -1
        BegCen = -1
        CenEnd = -1
        BulFac = 0
        ChdAzi = -1
        ChdDis = -1
        ClkWis = False
        CrvSol = False
        DegCrv = -1
        EndAzi = -1
        ExtDis = -1
        IntAng = -1
        MidOrd = -1
        PtsSol = False
        SecAre = -1
        SegAre = -1
        Radius = -1
        TanLen = -1
        TotDeg = -1
    End Sub

    Public Sub New()
        InitVars()
    End Sub

    ''' <summary>
    ''' Chord plus bulge. Example: bulge 1 and chord 10 give IntAng 4·atan(1) = π (a half circle)
    ''' and Radius 10/2/sin(π/2) = 5.
    ''' </summary>
    Public Sub New(ByVal ChdBeg As Point3d, ByVal ChdEnd As Point3d, ByVal UseBul As Double)
        InitVars()
        BegPnt = ChdBeg
        EndPnt = ChdEnd
        BulFac = UseBul
        ChdDis = SupExtMath.Distance(BegPnt, EndPnt, False)
        ' A zero bulge is a straight chord, so everything except ChdDis stays at its unknown
        ' marker.
        If BulFac = 0 Then Exit Sub
        IntAng = Math.Atan(Math.Abs(BulFac)) * 4
        Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
        SolveGeneral()
        SolvePoints()
    End Sub

    ''' <summary>
    ''' Three points on the arc. The center is where the perpendicular bisectors of Beg→Crv and
    ''' Crv→End meet. If neither intersection attempt returns a positive result, only the endpoints
    ''' are set and CrvSol and PtsSol stay False.
    ''' </summary>
    Public Sub New(ByVal ChdBeg As Point3d, ByVal CrvPnt As Point3d, ByVal ChdEnd As Point3d)
        InitVars()
        BegPnt = ChdBeg
        EndPnt = ChdEnd

        ' Moving half the distance along the azimuth from BegPnt toward CrvPnt lands on the
        ' midpoint of that chord.
        Dim SegPntBeg As Point3d =
                SupExtMath.PntPolar(BegPnt, SupExtMath.Azimuth(BegPnt, CrvPnt), SupExtMath.Distance(BegPnt, CrvPnt, False) / 2, Double.MinValue)
        Dim SegPntCrv As Point3d =
                SupExtMath.PntPolar(CrvPnt, SupExtMath.Azimuth(CrvPnt, EndPnt), SupExtMath.Distance(CrvPnt, EndPnt, False) / 2, Double.MinValue)

        Dim Ret As Integer
        ' Points 5 units out at +90 and +270 degrees only define the bisector direction, so the
        ' length 5 is arbitrary.
        Dim BegBegPnt As Point3d = SupExtMath.PntPolar(SegPntBeg, (SupExtMath.Azimuth(BegPnt,
                                                                                CrvPnt) + 90), 5, Double.MinValue)
        Dim BegEndPnt As Point3d = SupExtMath.PntPolar(SegPntBeg, (SupExtMath.Azimuth(BegPnt,
                                                                                CrvPnt) + 270),
                                                    5, Double.MinValue)

        Dim CenBegPnt As Point3d = SupExtMath.PntPolar(SegPntCrv, (SupExtMath.Azimuth(CrvPnt,
                                                                                EndPnt) + 90), 5, Double.MinValue)
        Dim CenEndPnt As Point3d = SupExtMath.PntPolar(SegPntCrv, (SupExtMath.Azimuth(CrvPnt,
                                                                                EndPnt) + 270), 5, Double.MinValue)

        Ret = SupExtMath.PntIntDirDir(SegPntBeg, BegEndPnt, SegPntCrv, CenEndPnt, CenPnt)

        ' A zero result from the first pair of bisector points is retried with the opposite-side
        ' points.
        If Ret = 0 Then Ret = SupExtMath.PntIntDirDir(SegPntBeg, BegBegPnt, SegPntCrv, CenBegPnt, CenPnt)
        If Ret > 0 Then
            SupExtPoint3d.SetElevAbsolute(CenPnt, 0)
            Dim Pnts As New List(Of Point3d)
            Pnts.Add(BegPnt)
            Pnts.Add(CrvPnt)
            Pnts.Add(EndPnt)
            ' Direction comes from the pick order begin, curve point, end.
            ClkWis = SupExtPoint3d.Clockwise(Pnts)
            IntAng = GenMath.Deg2Rad(SupExtMath.Angle3P(CenPnt, BegPnt, EndPnt, ClkWis))
            ' Averages both center distances so that rounding in the computed center does not
            ' favour either endpoint.
            Radius = (SupExtMath.Distance(CenPnt, BegPnt, False) + SupExtMath.Distance(CenPnt, EndPnt, False)) * 0.5
            SolveGeneral()
            ' SolveGeneral derives a positive bulge tan(IntAng/4), so it is negated for clockwise
            ' arcs before SolvePoints uses the sign to place the center.
            If ClkWis Then BulFac = -BulFac
            SolvePoints()
        End If
    End Sub

    ''' <summary>
    ''' Solves from a method code and two values; angles are given in degrees. No points are placed,
    ''' so PtsSol stays False. An unlisted code leaves only the InitVars markers.
    ''' </summary>
    Public Sub New(ByVal PrcMth As String, ByVal PrmOne As Double, ByVal PrmTwo As Double)
        InitVars()
        Select Case PrcMth
            Case "BC"
                BulFac = PrmOne
                ChdDis = PrmTwo
                ' Same formulas as the chord/bulge constructor. A zero bulge leaves the curve
                ' unsolved.
                If BulFac = 0 Then Exit Sub
                IntAng = (Math.Atan(Math.Abs(BulFac)) * 4)
                Radius = Math.Abs(ChdDis / 2 / Math.Sin(Math.Atan(Math.Abs(BulFac)) * 2))
                SolveGeneral()
            Case "CD" 'Chord/Direction Angle
                ChdDis = PrmOne
                IntAng = GenMath.Deg2Rad(PrmTwo)
                ' Example: chord 10 and angle 60° give Radius 10/(2·0.5) = 10.
                Radius = ChdDis / (2 * Math.Sin(IntAng / 2)) 's=2r sin θ/2  2r=s/sin θ/2  r=s/(2sin θ/2)
                SolveGeneral()
            Case "CR" 'Chord/Radius
                ChdDis = PrmOne
                Radius = PrmTwo
                ' Example: chord 10 and radius 10 give ArcLen 20·asin(0.5) = 20·π/6 ≈ 10.472, so
                ' IntAng ≈ 1.0472 rad, which is 60°.
                ArcLen = 2 * Radius * GenMath.ArcSin(ChdDis / (2 * Radius))
                IntAng = ArcLen / Radius
                SolveGeneral()
            Case "DR" 'Deflection Angle/Radius
                IntAng = GenMath.Deg2Rad(PrmOne)
                Radius = PrmTwo
                SolveGeneral()
            Case "DL" 'Deflection Angle/Arc Length
                IntAng = GenMath.Deg2Rad(PrmOne)
                ArcLen = PrmTwo
                Radius = ArcLen / IntAng
                SolveGeneral()
            Case "DT" ' Deflection Angle/Tangent Length
                IntAng = GenMath.Deg2Rad(PrmOne)
                TanLen = PrmTwo
                ' Radius is the tangent length over tan(Δ/2). Example: Δ = 90° and tangent 50 give
                ' Radius 50.
                Radius = TanLen / (Math.Sin(IntAng / 2) / Math.Cos(IntAng / 2))
                SolveGeneral()
            Case "LR"
                ArcLen = PrmOne
                Radius = PrmTwo
                IntAng = ArcLen / Radius
                SolveGeneral()
            Case "RT" 'Radius/Tangent Length
                Radius = PrmOne
                TanLen = PrmTwo
                ' Inverse of the DT case: 2·atan(T/R). Example: T = R gives 90°.
                IntAng = 2 * Math.Atan(TanLen / Radius)
                SolveGeneral()
        End Select
    End Sub

    ''' <summary>
    ''' Returns points on the arc spaced so that each chord between neighbours has the middle
    ''' ordinate DesMio.
    ''' </summary>
    Public Function SolveAlong(ByVal DesMio As Double) As List(Of Point3d)
        Dim Pnts As New List(Of Point3d)
        If Not PtsSol Then Return Pnts
        ' Central angle of a chord whose middle ordinate is DesMio: 2·acos((R−m)/R). Example: R =
        ' 100 and m = 1 give 2·acos(0.99) ≈ 0.2831 rad ≈ 16.22°.
        Dim Dlt As Double = GenConvert.Rad2Deg(2 * GenMath.ArcCosine((Radius - DesMio) / Radius))
        ' Unwraps EndAzi by 360 so the loop runs one way without crossing zero. The change is
        ' written to the field itself, so later reads see the unwrapped value.
        If ClkWis Then
            If EndAzi < BegAzi Then EndAzi += 360
        Else
            If EndAzi > BegAzi Then EndAzi -= 360
            Dlt = -Dlt
        End If
        ' Starts one step past BegPnt, so the begin point is never returned. The end point appears
        ' only when the steps land exactly on EndAzi.
        For CurAzi As Double = BegAzi + Dlt To EndAzi Step Dlt
            Pnts.Add(SupExtMath.PntPolar(CenPnt, CurAzi, Radius, Double.MinValue))
        Next
        Return Pnts
    End Function

    ''' <summary>
    ''' Fills every field still holding its unknown marker from IntAng, Radius and BulFac. The two
    ''' areas and DegCrv are recomputed on every call.
    ''' </summary>
    Public Sub SolveGeneral()
        ' Example: IntAng π/2 gives BulFac tan(π/8) ≈ 0.4142, always positive here.
        If BulFac = 0 Then BulFac = Math.Tan(IntAng / 4)
        If IntAng < 0 Then IntAng = Math.Atan(Math.Abs(BulFac)) * 4
        If ArcLen < 0 Then ArcLen = IntAng * Radius
        If ChdDis < 0 Then ChdDis = 2 * Radius * Math.Sin(IntAng / 2)
        ' Tangent length R·tan(Δ/2), taken absolute because tan turns negative past a half circle.
        If TanLen < 0 Then TanLen = Math.Abs(Math.Sin(IntAng / 2) / Math.Cos(IntAng / 2) * Radius)
        If MidOrd < 0 Then MidOrd = Radius * (1 - Math.Cos((IntAng / 2)))
        If ExtDis < 0 Then
            ' At exactly a half circle, 1/cos(π/2) would blow up, so the external distance is
            ' forced to 0 within 1e-8 rad.
            If GenDouble.FuzzEqual(IntAng, Math.PI, 0.00000001) Then
                ExtDis = 0
            Else
                ExtDis = Radius * (1 / Math.Cos(IntAng / 2) - 1)
            End If
        End If
        If ArcCot < 0 Then ArcCot = (1 / BulFac - BulFac) * 0.5
        If TotDeg < 0 Then TotDeg = GenConvert.Rad2Deg(IntAng)
        SecAre = Math.Abs(Radius * Radius * IntAng / 2)
        SegAre = Math.Abs(Radius * Radius * (IntAng - Math.Sin(IntAng)) / 2)
        ' Example: Radius 100 gives 100/100 = 1 rad ≈ 57.2958°.
        DegCrv = GenConvert.Rad2Deg(100 / Radius)
        CrvSol = True
    End Sub

    ''' <summary>
    ''' Needs BegPnt, EndPnt, a signed BulFac, and Radius, MidOrd, IntAng and ExtDis from
    ''' SolveGeneral.
    ''' </summary>
    Public Sub SolvePoints()
        ChdAzi = SupExtMath.Azimuth(BegPnt, EndPnt)
        ' Overwrites any ChdDis given or derived earlier with the distance actually measured
        ' between the points.
        ChdDis = SupExtPoint3d.DistanceTo(BegPnt, EndPnt, False)
        ChdMid = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
        ' The center lies Radius − MidOrd, which is R·cos(Δ/2), off the chord midpoint. A positive
        ' bulge puts it at +270°, a negative one at +90°.
        If BulFac > 0 Then
            CenPnt = SupExtMath.PntPolar(ChdMid, (SupExtMath.Azimuth(BegPnt, EndPnt) + 270), Radius - MidOrd, Double.MinValue)
        Else
            CenPnt = SupExtMath.PntPolar(ChdMid, (SupExtMath.Azimuth(BegPnt, EndPnt) + 90), Radius - MidOrd, Double.MinValue)
        End If
        ' On arcs over a half circle, the chord midpoint lies on the far side of the center from
        ' the arc's middle, so the direction is reversed.
        If IntAng <= Math.PI Then
            CrvDir = SupExtMath.Azimuth(CenPnt, ChdMid)
        Else
            CrvDir = SupExtMath.Azimuth(ChdMid, CenPnt)
        End If
        ArcMid = SupExtMath.PntPolar(CenPnt, CrvDir, Radius, Double.MinValue)
        ' The tangents' intersection lies beyond the arc middle by the external distance.
        IntPnt = SupExtMath.PntPolar(CenPnt, CrvDir, (ExtDis + Radius), Double.MinValue)
        BegAzi = SupExtMath.Azimuth(CenPnt, BegPnt)
        EndAzi = SupExtMath.Azimuth(CenPnt, EndPnt)
        BegCen = SupExtMath.Azimuth(BegPnt, CenPnt)
        CenEnd = SupExtMath.Azimuth(CenPnt, EndPnt)
        Dim Pnts As New List(Of Point3d)
        Pnts.Add(BegPnt)
        Pnts.Add(ArcMid)
        Pnts.Add(EndPnt)
        ' Replaces any ClkWis set by a constructor with the order begin, arc middle, end.
        ClkWis = SupExtPoint3d.Clockwise(Pnts)
        PtsSol = True
    End Sub

End Class ' ENDCLASS

''' <summary>
''' Straight or bulged span between two 3D points. BegInd and EndInd default to -1 when no vertex
''' indices are given.
''' </summary>
Public Class Segment

#Region " Public Functions "

    Public Function Angle() As Double
        Angle = SupExtMath.AngleMath(_BegPnt, _EndPnt)
    End Function

    ''' <summary>
    ''' Compares only X and Y, so segments differing only in elevation match.
    ''' </summary>
    Public Function Compare2d(ByVal CmpSeg As Segment) As Integer
        '1 ===> SEGMENTS ARE EQUAL
        '0 ===> SEGMENTS ARE NOT EQUAL AT ALL
        '-1 => SEGMENTS ARE COLINEAR BUT OPPOSITE DIRECTION
        If SupExtPoint3d.To2D(BegPnt).Equals(SupExtPoint3d.To2D(CmpSeg.BegPnt)) Then
            If SupExtPoint3d.To2D(EndPnt).Equals(SupExtPoint3d.To2D(CmpSeg.EndPnt)) Then Return 1
        End If
        If SupExtPoint3d.To2D(BegPnt).Equals(SupExtPoint3d.To2D(CmpSeg.EndPnt)) Then
            If SupExtPoint3d.To2D(EndPnt).Equals(SupExtPoint3d.To2D(CmpSeg.BegPnt)) Then Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Same rule as Compare2d, but the Z values must match too.
    ''' </summary>
    Public Function Compare3d(ByVal CmpSeg As Segment) As Integer
        '1 ===> SEGMENTS ARE EQUAL
        '0 ===> SEGMENTS ARE NOT EQUAL AT ALL
        '-1 => SEGMENTS ARE COLINEAR BUT OPPOSITE DIRECTION
        If _BegPnt.Equals(CmpSeg._BegPnt) AndAlso _EndPnt.Equals(CmpSeg._EndPnt) Then
            Return 1
        ElseIf _BegPnt.Equals(CmpSeg._EndPnt) AndAlso _EndPnt.Equals(CmpSeg._BegPnt) Then
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Compares indices only. Two segments built without indices both hold -1 and -1, so they
    ''' return 1.
    ''' </summary>
    Public Function CompareId(ByVal CmpSeg As Segment) As Integer
        '1 ===> SEGMENTS ARE EQUAL
        '0 ===> SEGMENTS ARE NOT EQUAL AT ALL
        '-1 === SEGMENTS ARE COLINEAR BUT OPPOSITE DIRECTION
        If _BegInd.Equals(CmpSeg._BegInd) AndAlso _EndInd.Equals(CmpSeg._EndInd) Then
            Return 1
        ElseIf _BegInd.Equals(CmpSeg._EndInd) AndAlso _EndInd.Equals(CmpSeg._BegInd) Then
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Scales the straight chord about one end and moves only the other. Example: SclFac 2 with
    ''' BasBeg keeps BegPnt and doubles the length. BulFac is not used.
    ''' </summary>
    Public Sub Extend(ByVal SclFac As Double, ByVal Optional BasBeg As Boolean = True)
        Using Ln As New LineSegment3d(_BegPnt, _EndPnt)
            If BasBeg Then
                Ln.ScaleBy(SclFac, _BegPnt)
                _EndPnt = Ln.EndPoint
            Else
                Ln.ScaleBy(SclFac, _EndPnt)
                _BegPnt = Ln.StartPoint
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Returns only the first intersection found, or New Point2d() when there is none. The case is
    ''' chosen by which of the two spans carry a bulge.
    ''' </summary>
    Public Function IntersectPoint(ByVal CmpSeg As Segment) As Point2d
        IntersectPoint = New Point2d()
        If BulFac = 0 AndAlso CmpSeg.BulFac = 0 Then
            Using Line1 As New LineSegment2d(SupExtPoint3d.To2D(_BegPnt), SupExtPoint3d.To2D(_EndPnt))
                Using Line2 As New LineSegment2d(SupExtPoint3d.To2D(CmpSeg.BegPnt), SupExtPoint3d.To2D(CmpSeg.EndPnt))
                    Dim Pnts As Point2d() = Line1.IntersectWith(Line2)
                    If Pnts IsNot Nothing Then IntersectPoint = Pnts(0)
                End Using
            End Using
        ElseIf BulFac = 0 AndAlso CmpSeg.BulFac <> 0 Then
            ' In the mixed cases both spans are dropped to Z = 0 before intersecting.
            Using Line As New LineSegment3d(SupExtPoint3d.Flattened(_BegPnt, 0), SupExtPoint3d.Flattened(_EndPnt, 0))
                Using Crv As CircularArc3d = CircularArcBy.ChordBulge(SupExtPoint3d.Flattened(CmpSeg.BegPnt, 0),
                                                                        SupExtPoint3d.Flattened(CmpSeg.EndPnt, 0),
                                                                        CmpSeg.BulFac,
                                                                        ExtCircularArc.ArcDirFromBulge(CmpSeg.BulFac))
                    Dim Pnts As Point3d() = Crv.IntersectWith(Line)
                    If Pnts IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(Pnts(0))
                End Using
            End Using
        ElseIf Not BulFac = 0 AndAlso CmpSeg.BulFac = 0 Then
            Using Arc As CircularArc3d = CircularArcBy.ChordBulge(SupExtPoint3d.Flattened(_BegPnt, 0),
                                                                    SupExtPoint3d.Flattened(_EndPnt, 0),
                                                                    _BulFac,
                                                                    ExtCircularArc.ArcDirFromBulge(_BulFac))
                Using Ln As New LineSegment3d(SupExtPoint3d.Flattened(
                                               CmpSeg.BegPnt, 0), SupExtPoint3d.Flattened(
                                               CmpSeg.EndPnt, 0))
                    Dim Pnts As Point3d() = Arc.IntersectWith(Ln)
                    If Pnts IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(Pnts(0))
                End Using
            End Using
        ElseIf Not BulFac = 0 AndAlso Not CmpSeg.BulFac = 0 Then
            ' Two arcs are intersected with their own elevations, not flattened.
            Using Arc1 As CircularArc3d =
                        CircularArcBy.ChordBulge(_BegPnt, _EndPnt, _BulFac,
                                                 ExtCircularArc.ArcDirFromBulge(_BulFac))
                Using Arc2 As CircularArc3d =
                            CircularArcBy.ChordBulge(CmpSeg.BegPnt, CmpSeg.EndPnt, CmpSeg.BulFac,
                                                     ExtCircularArc.ArcDirFromBulge(CmpSeg.BulFac))
                    'Note OK ONE POINT OF SHARED INSERTION
                    'See BulgeCh 9 Ex 3 for multiple shared insertions
                    Dim Pnts As Point3d() = Arc1.IntersectWith(Arc2)
                    If Pnts IsNot Nothing Then IntersectPoint = SupExtPoint3d.To2D(Pnts(0))
                End Using
            End Using
        End If
    End Function

    ''' <summary>
    ''' Two straight spans count only when PntIntDirDir returns 1. Any arc case relies on
    ''' IntersectPoint's result passing IsValid.
    ''' </summary>
    Public Function Intersects(ByVal CmpSeg As Segment) As Boolean
        If BulFac = 0 AndAlso CmpSeg.BulFac = 0 Then
            Dim IntPnt As New Point3d
            Return SupExtMath.PntIntDirDir(BegPnt, EndPnt, CmpSeg.BegPnt, CmpSeg.EndPnt, IntPnt) = 1
        End If
        Return SupExtPoint2d.IsValid(IntersectPoint(CmpSeg))
    End Function

    ''' <summary>
    ''' Exact comparison of the two elevations, with no tolerance.
    ''' </summary>
    Public Function IsFlat() As Boolean
        Return BegPnt.Z.Equals(EndPnt.Z)
    End Function

    ''' <summary>
    ''' Example: with NumDec 5, Y values 1.000001 and 1.000004 both round to 1.00000, so the segment
    ''' counts as horizontal.
    ''' </summary>
    Public Function IsHorz(
                           ByVal Optional NumDec As Int32 = 5) As Boolean
        Return GenDouble.RoundTo(BegPnt.Y, NumDec).Equals(
               GenDouble.RoundTo(EndPnt.Y, NumDec))
    End Function

    ''' <summary>
    ''' Strictly rising from begin to end, so equal elevations return False.
    ''' </summary>
    Public Function IsUphill() As Boolean
        Return BegPnt.Z < EndPnt.Z
    End Function

    Public Function IsVert(
                           ByVal Optional NumDec As Int32 = 5) As Boolean
        Return GenDouble.RoundTo(BegPnt.X, NumDec).Equals(
               GenDouble.RoundTo(EndPnt.X, NumDec))
    End Function

    Public Sub New()
    End Sub

    Public Sub New(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
    End Sub

    Public Sub New(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal BulFac As Double)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
        _BulFac = BulFac
    End Sub

    Public Sub New(ByVal BegPnt As Point3d, ByVal EndPnt As Point3d, ByVal BegInd As Int32, ByVal EndInd As Int32)
        _BegPnt = BegPnt
        _EndPnt = EndPnt
        _BegInd = BegInd
        _EndInd = EndInd
    End Sub

    ''' <summary>
    ''' Builds a segment at elevation 0.
    ''' </summary>
    Public Sub New(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double)
        _BegPnt = New Point3d(X1, Y1, 0)
        _EndPnt = New Point3d(X2, Y2, 0)
    End Sub

    Public Sub New(ByVal X1 As Double, ByVal Y1 As Double, ByVal Z1 As Double, ByVal X2 As Double, ByVal Y2 As Double,
                   ByVal Z2 As Double)
        _BegPnt = New Point3d(X1, Y1, Z1)
        _EndPnt = New Point3d(X2, Y2, Z2)
    End Sub

    ''' <summary>
    ''' Orients the segment toward increasing X, and for vertical segments toward increasing Y.
    ''' Example: (5,2)→(1,7) becomes (1,7)→(5,2).
    ''' </summary>
    Public Sub Normalize()
        If _EndPnt.X < _BegPnt.X Then
            Reverse()
        ElseIf _EndPnt.X.Equals(_BegPnt.X) AndAlso _EndPnt.Y < _BegPnt.Y Then
            Reverse()
        End If
    End Sub

    ''' <summary>
    ''' Negating the bulge keeps the same arc once the ends are swapped.
    ''' </summary>
    Public Sub Reverse()
        GenSystem.SwapWith(_BegPnt, _EndPnt)
        GenSystem.SwapWith(_BegInd, _EndInd)
        _BulFac = -_BulFac
    End Sub

    ''' <summary>
    ''' The new segment carries no indices, so they return to -1, and TagDbl is not copied.
    ''' </summary>
    Public Function Reversed() As Segment
        Return New Segment(_EndPnt, _BegPnt, -_BulFac)
    End Function

    ''' <summary>
    ''' Rounds both endpoints to DecPlc decimals, 2 by default.
    ''' </summary>
    Public Sub RoundTo(ByVal Optional DecPlc As Int32 = 2)
        _BegPnt = SupExtPoint3d.Rounded(_BegPnt, DecPlc)
        _EndPnt = SupExtPoint3d.Rounded(_EndPnt, DecPlc)
    End Sub

#End Region

#Region " Public Properties "

    Public Property BegInd() As Int32 = -1

    Public Property BegPnt() As New Point3d

    ''' <summary>
    ''' Zero means a straight span throughout this class.
    ''' </summary>
    Public Property BulFac() As Double = 0

    Public Property EndInd() As Int32 = -1

    Public Property EndPnt() As New Point3d

    ''' <summary>
    ''' Arcs are measured through begin, MidPnt and end projected to XY.
    ''' </summary>
    Public ReadOnly Property Length2D As Double
        Get
            If BulFac = 0 Then Return SupExtPoint3d.DistanceTo(_BegPnt, _EndPnt, False)
            Using Arc As New CircularArc2d(SupExtPoint3d.To2D(_BegPnt), SupExtPoint3d.To2D(MidPnt),
                                           SupExtPoint3d.To2D(_EndPnt))
                Return Arc.GetLength(Arc.StartAngle, Arc.EndAngle)
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Arc length along the 3D arc through MidPnt, with a 1e-8 tolerance.
    ''' </summary>
    Public ReadOnly Property Length3D As Double
        Get
            If BulFac = 0 Then Return SupExtPoint3d.DistanceTo(_BegPnt, _EndPnt, True)
            Using Arc As New CircularArc3d(_BegPnt, MidPnt, _EndPnt)
                Return Arc.GetLength(Arc.StartAngle, Arc.EndAngle, 0.00000001)
            End Using
        End Get
    End Property

    ''' <summary>
    ''' Straight spans use parameter 0.5. Arcs are rebuilt from chord and bulge, with their
    ''' direction taken from the bulge sign.
    ''' </summary>
    Public ReadOnly Property MidPnt() As Point3d
        Get
            If BulFac = 0 Then
                Using Seg As New LineSegment3d(_BegPnt, EndPnt)
                    Return Seg.EvaluatePoint(0.5)
                End Using
            Else
                Using Arc As CircularArc3d = CircularArcBy.ChordBulge(_BegPnt, _EndPnt,
                                                                      _BulFac,
                                                                      ExtCircularArc.ArcDirFromBulge(_BulFac))
                    Return Arc.EvaluatePoint(Arc.EndAngle * 0.5)
                End Using
            End If
        End Get
    End Property

    Public ReadOnly Property Slope As Double
        Get
            Return SupExtPoint3d.SlopeTo(_BegPnt, _EndPnt)
        End Get
    End Property

    Public Property TagDbl() As Double

#End Region

End Class ' ENDCLASS
