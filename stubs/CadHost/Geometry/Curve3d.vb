' Stand-in for the CAD host (not the real host API): Teigha.Geometry 3D curves (Curve3d, LineSegment3d, CircularArc3d, PointOnCurve3d).
Namespace Teigha.Geometry

    ''' <summary>Base of the geometry objects; disposable like the host's wrappers (Dispose does nothing).</summary>
    Partial Public MustInherit Class Entity3d
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A bounded parametric 3D curve. Parameters: a line segment runs from 0 at its start to 1 at
    ''' its end; a circular arc runs from StartAngle to EndAngle (radians about its normal from its
    ''' reference vector).
    ''' </summary>
    Partial Public MustInherit Class Curve3d
        Inherits Entity3d

        Public MustOverride ReadOnly Property StartPoint As Point3d
        Public MustOverride ReadOnly Property EndPoint As Point3d

        ''' <summary>The point at the parameter.</summary>
        Public MustOverride Function EvaluatePoint(param As Double) As Point3d

        ''' <summary>The parameter of a point on the curve (of its projection on the curve otherwise).</summary>
        Public MustOverride Function GetParameterOf(point As Point3d) As Double

        ''' <summary>The nearest point of the bounded curve, with its parameter.</summary>
        Public MustOverride Function GetClosestPointTo(point As Point3d) As PointOnCurve3d

        ''' <summary>The length along the curve between two parameters.</summary>
        Public MustOverride Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double

        Public Function GetLength(fromParameter As Double, toParameter As Double) As Double
            Return GetLength(fromParameter, toParameter, Teigha.Geometry.Tolerance.Global.EqualPoint)
        End Function

        ''' <summary>
        ''' The points where the two bounded curves cross or touch, ordered along this curve, or
        ''' Nothing when there are none (overlapping pieces give no points).
        ''' </summary>
        Public Function IntersectWith(other As Curve3d) As Point3d()
            Dim Pts As List(Of Point3d) = GeoCurveMath.GeoIntersect(Me, other)
            If Pts.Count = 0 Then Return Nothing
            Return Pts.OrderBy(Function(P) GetParameterOf(P)).ToArray()
        End Function
    End Class

    ''' <summary>A point of a curve with its parameter.</summary>
    Partial Public Class PointOnCurve3d
        Inherits Entity3d

        Private ReadOnly PocCrv As Curve3d
        Private ReadOnly PocPrm As Double

        Public Sub New(curve As Curve3d, param As Double)
            PocCrv = curve : PocPrm = param
        End Sub

        Public ReadOnly Property Curve As Curve3d
            Get
                Return PocCrv
            End Get
        End Property

        Public ReadOnly Property Parameter As Double
            Get
                Return PocPrm
            End Get
        End Property

        Public ReadOnly Property Point As Point3d
            Get
                Return PocCrv.EvaluatePoint(PocPrm)
            End Get
        End Property
    End Class

    ''' <summary>A straight segment; parameter 0 at the start, 1 at the end.</summary>
    Partial Public Class LineSegment3d
        Inherits Curve3d

        Private SegBeg As Point3d
        Private SegEnd As Point3d

        Public Sub New()
            Me.New(Point3d.Origin, New Point3d(1, 0, 0))
        End Sub

        Public Sub New(startPoint As Point3d, endPoint As Point3d)
            SegBeg = startPoint : SegEnd = endPoint
        End Sub

        Public Overrides ReadOnly Property StartPoint As Point3d
            Get
                Return SegBeg
            End Get
        End Property

        Public Overrides ReadOnly Property EndPoint As Point3d
            Get
                Return SegEnd
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return SegBeg.DistanceTo(SegEnd)
            End Get
        End Property

        ''' <summary>End point minus start point.</summary>
        Public ReadOnly Property Direction As Vector3d
            Get
                Return SegBeg.GetVectorTo(SegEnd)
            End Get
        End Property

        ''' <summary>Scales the segment in place about the point.</summary>
        Public Function ScaleBy(scaleFactor As Double, fromPoint As Point3d) As LineSegment3d
            SegBeg = SegBeg.ScaleBy(scaleFactor, fromPoint)
            SegEnd = SegEnd.ScaleBy(scaleFactor, fromPoint)
            Return Me
        End Function

        Public Overrides Function EvaluatePoint(param As Double) As Point3d
            Return SegBeg + Direction * param
        End Function

        Public Overrides Function GetParameterOf(point As Point3d) As Double
            Dim Dir As Vector3d = Direction
            Dim LenSq As Double = Dir.LengthSqrd
            If LenSq = 0 Then Return 0
            Return SegBeg.GetVectorTo(point).DotProduct(Dir) / LenSq
        End Function

        Public Overrides Function GetClosestPointTo(point As Point3d) As PointOnCurve3d
            Return New PointOnCurve3d(Me, Math.Max(0.0, Math.Min(1.0, GetParameterOf(point))))
        End Function

        Public Overrides Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double
            Return Math.Abs(toParameter - fromParameter) * Length
        End Function
    End Class

    ''' <summary>
    ''' A circular arc in 3D: centre, radius, unit normal, unit reference vector (in the arc's
    ''' plane), and StartAngle/EndAngle measured counterclockwise about the normal from the
    ''' reference vector. Built from three points, the normal is (p2-p1) x (p3-p1), the reference
    ''' vector points at p1, StartAngle is 0 and EndAngle is the swept angle.
    ''' </summary>
    Partial Public Class CircularArc3d
        Inherits Curve3d

        Private ArcCen As Point3d
        Private ArcRad As Double
        Private ArcNrm As Vector3d
        Private ArcRef As Vector3d
        Private ArcBeg As Double
        Private ArcEnd As Double

        ''' <summary>The unit circle in the XY plane about the origin.</summary>
        Public Sub New()
            Me.New(Point3d.Origin, Vector3d.ZAxis, 1.0)
        End Sub

        ''' <summary>A full circle; the reference vector is the normal's arbitrary X axis.</summary>
        Public Sub New(center As Point3d, normal As Vector3d, radius As Double)
            Me.New(center, normal, normal.GetPerpendicularVector(), radius, 0, 2 * Math.PI)
        End Sub

        Public Sub New(center As Point3d, normal As Vector3d, referenceVector As Vector3d, radius As Double, startAngle As Double, endAngle As Double)
            ArcCen = center
            ArcRad = radius
            ArcNrm = normal.GetNormal()
            ' The reference vector is kept in the arc's plane.
            ArcRef = (referenceVector - ArcNrm * referenceVector.DotProduct(ArcNrm)).GetNormal()
            If ArcRef.IsZeroLength() Then ArcRef = ArcNrm.GetPerpendicularVector()
            ArcBeg = startAngle
            ArcEnd = endAngle
            While ArcEnd < ArcBeg
                ArcEnd += 2 * Math.PI
            End While
        End Sub

        ''' <summary>The arc from startPoint through pnt to endPoint; collinear points throw.</summary>
        Public Sub New(startPoint As Point3d, pnt As Point3d, endPoint As Point3d)
            Dim VecA As Vector3d = pnt.GetVectorTo(startPoint)       ' p1 - p2
            Dim VecB As Vector3d = pnt.GetVectorTo(endPoint)         ' p3 - p2
            Dim Crs As Vector3d = VecA.CrossProduct(VecB)
            Dim CrsSq As Double = Crs.LengthSqrd
            If CrsSq <= 1.0E-24 * VecA.LengthSqrd * VecB.LengthSqrd OrElse CrsSq = 0 Then
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Points are collinear")
            End If
            ' Circumcentre: p2 + ((|a|^2 b - |b|^2 a) x (a x b)) / (2 |a x b|^2).
            Dim Off As Vector3d = (VecB * VecA.LengthSqrd - VecA * VecB.LengthSqrd).CrossProduct(Crs) / (2 * CrsSq)
            ArcCen = pnt + Off
            ArcRad = (ArcCen.DistanceTo(startPoint) + ArcCen.DistanceTo(pnt) + ArcCen.DistanceTo(endPoint)) / 3
            ArcNrm = startPoint.GetVectorTo(pnt).CrossProduct(startPoint.GetVectorTo(endPoint)).GetNormal()
            ArcRef = ArcCen.GetVectorTo(startPoint).GetNormal()
            ArcBeg = 0
            ArcEnd = AngleAbout(ArcCen.GetVectorTo(endPoint))
            If ArcEnd = 0 Then ArcEnd = 2 * Math.PI
        End Sub

        Public ReadOnly Property Center As Point3d
            Get
                Return ArcCen
            End Get
        End Property

        Public ReadOnly Property Radius As Double
            Get
                Return ArcRad
            End Get
        End Property

        Public ReadOnly Property Normal As Vector3d
            Get
                Return ArcNrm
            End Get
        End Property

        Public ReadOnly Property ReferenceVector As Vector3d
            Get
                Return ArcRef
            End Get
        End Property

        Public ReadOnly Property StartAngle As Double
            Get
                Return ArcBeg
            End Get
        End Property

        Public ReadOnly Property EndAngle As Double
            Get
                Return ArcEnd
            End Get
        End Property

        Public Overrides ReadOnly Property StartPoint As Point3d
            Get
                Return EvaluatePoint(ArcBeg)
            End Get
        End Property

        Public Overrides ReadOnly Property EndPoint As Point3d
            Get
                Return EvaluatePoint(ArcEnd)
            End Get
        End Property

        ''' <summary>The angle of the vector about the normal from the reference vector, 0 to 2pi.</summary>
        Private Function AngleAbout(vec As Vector3d) As Double
            Dim Ang As Double = Math.Atan2(ArcRef.CrossProduct(vec).DotProduct(ArcNrm), ArcRef.DotProduct(vec))
            If Ang < 0 Then Ang += 2 * Math.PI
            Return Ang
        End Function

        Public Overrides Function EvaluatePoint(param As Double) As Point3d
            Dim AxsY As Vector3d = ArcNrm.CrossProduct(ArcRef)
            Return ArcCen + (ArcRef * Math.Cos(param) + AxsY * Math.Sin(param)) * ArcRad
        End Function

        ''' <summary>
        ''' The angle of the point about the centre, taken in [StartAngle, StartAngle + 2pi), except
        ''' that a point just before the start gives a parameter just below StartAngle.
        ''' </summary>
        Public Overrides Function GetParameterOf(point As Point3d) As Double
            Dim Rel As Double = AngleAbout(ArcCen.GetVectorTo(point)) - ArcBeg
            Rel -= 2 * Math.PI * Math.Floor(Rel / (2 * Math.PI))
            Dim AngTol As Double = GeoCurveMath.GeoTol(GeoCurveMath.GeoSize(Me)) / Math.Max(ArcRad, 1.0E-300)
            If Rel > ArcEnd - ArcBeg + AngTol AndAlso 2 * Math.PI - Rel <= AngTol Then Rel -= 2 * Math.PI
            Return ArcBeg + Rel
        End Function

        ''' <summary>True when the parameter lies within the arc's angles (with the tolerance, in length units).</summary>
        Friend Function ParamOnArc(param As Double, tol As Double) As Boolean
            Dim AngTol As Double = tol / Math.Max(ArcRad, 1.0E-300)
            Return param >= ArcBeg - AngTol AndAlso param <= ArcEnd + AngTol
        End Function

        Public Overrides Function GetClosestPointTo(point As Point3d) As PointOnCurve3d
            Dim Vec As Vector3d = ArcCen.GetVectorTo(point)
            Vec -= ArcNrm * Vec.DotProduct(ArcNrm)
            If Vec.Length <= GeoCurveMath.GeoTol(GeoCurveMath.GeoSize(Me)) Then Return New PointOnCurve3d(Me, ArcBeg)
            Dim Prm As Double = GetParameterOf(ArcCen + Vec)
            If Prm >= ArcBeg AndAlso Prm <= ArcEnd Then Return New PointOnCurve3d(Me, Prm)
            If point.DistanceTo(StartPoint) <= point.DistanceTo(EndPoint) Then Return New PointOnCurve3d(Me, ArcBeg)
            Return New PointOnCurve3d(Me, ArcEnd)
        End Function

        Public Overrides Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double
            Return Math.Abs(toParameter - fromParameter) * ArcRad
        End Function
    End Class

    ''' <summary>Intersections and tolerances of the line and arc curves.</summary>
    Friend Module GeoCurveMath

        ''' <summary>The distance within which computed points count as equal, for coordinates of the given size.</summary>
        Friend Function GeoTol(size As Double) As Double
            Return Math.Max(Tolerance.Global.EqualPoint, 0.000000000001 * size)
        End Function

        ''' <summary>The largest coordinate or radius of a curve (sets the tolerance).</summary>
        Friend Function GeoSize(crv As Curve3d) As Double
            Dim Big As Double = 0
            Dim Pts As New List(Of Point3d)
            If TypeOf crv Is CircularArc3d Then
                Dim Arc As CircularArc3d = DirectCast(crv, CircularArc3d)
                Pts.Add(Arc.Center)
                Big = Arc.Radius * 2
            Else
                Dim Seg As LineSegment3d = DirectCast(crv, LineSegment3d)
                Pts.Add(Seg.StartPoint) : Pts.Add(Seg.EndPoint)
            End If
            For Each P As Point3d In Pts
                Big = Math.Max(Big, Math.Max(Math.Abs(P.X), Math.Max(Math.Abs(P.Y), Math.Abs(P.Z))))
            Next
            Return Big
        End Function

        Friend Function GeoIntersect(crvA As Curve3d, crvB As Curve3d) As List(Of Point3d)
            Dim Tol As Double = GeoTol(Math.Max(GeoSize(crvA), GeoSize(crvB)))
            Dim Res As List(Of Point3d)
            If TypeOf crvA Is LineSegment3d AndAlso TypeOf crvB Is LineSegment3d Then
                Res = LineLine(DirectCast(crvA, LineSegment3d), DirectCast(crvB, LineSegment3d), Tol)
            ElseIf TypeOf crvA Is LineSegment3d AndAlso TypeOf crvB Is CircularArc3d Then
                Res = LineArc(DirectCast(crvA, LineSegment3d), DirectCast(crvB, CircularArc3d), Tol)
            ElseIf TypeOf crvA Is CircularArc3d AndAlso TypeOf crvB Is LineSegment3d Then
                Res = LineArc(DirectCast(crvB, LineSegment3d), DirectCast(crvA, CircularArc3d), Tol)
            ElseIf TypeOf crvA Is CircularArc3d AndAlso TypeOf crvB Is CircularArc3d Then
                Res = ArcArc(DirectCast(crvA, CircularArc3d), DirectCast(crvB, CircularArc3d), Tol)
            Else
                Throw New NotSupportedException("Intersection of " & crvA.GetType().Name & " and " & crvB.GetType().Name)
            End If
            ' Touching ends found twice count once.
            Dim Unq As New List(Of Point3d)
            For Each P As Point3d In Res
                If Not Unq.Any(Function(Q) Q.DistanceTo(P) <= Tol) Then Unq.Add(P)
            Next
            Return Unq
        End Function

        ''' <summary>Bounded segment against bounded segment; parallel segments meet only at a single shared end.</summary>
        Private Function LineLine(segA As LineSegment3d, segB As LineSegment3d, tol As Double) As List(Of Point3d)
            Dim Res As New List(Of Point3d)
            Dim D1 As Vector3d = segA.Direction, D2 As Vector3d = segB.Direction
            Dim W0 As Vector3d = segB.StartPoint.GetVectorTo(segA.StartPoint)
            Dim A As Double = D1.DotProduct(D1), B As Double = D1.DotProduct(D2), C As Double = D2.DotProduct(D2)
            Dim D As Double = D1.DotProduct(W0), E As Double = D2.DotProduct(W0)
            If A = 0 OrElse C = 0 Then
                ' A degenerate segment is a point: it meets the other curve if it lies on it.
                Dim Pnt As Point3d = If(A = 0, segA.StartPoint, segB.StartPoint)
                Dim Oth As LineSegment3d = If(A = 0, segB, segA)
                If Oth.GetClosestPointTo(Pnt).Point.DistanceTo(Pnt) <= tol Then Res.Add(Pnt)
                Return Res
            End If
            Dim Den As Double = A * C - B * B
            Dim TolA As Double = tol / Math.Sqrt(A), TolB As Double = tol / Math.Sqrt(C)
            If Den <= 0.000000000001 * A * C Then
                ' Parallel: only collinear segments that share a single end point meet.
                If segA.GetClosestPointTo(segB.StartPoint).Point.DistanceTo(segB.StartPoint) > tol AndAlso
                   segA.GetClosestPointTo(segB.EndPoint).Point.DistanceTo(segB.EndPoint) > tol Then Return Res
                Dim Ta As Double = segA.GetParameterOf(segB.StartPoint), Tb As Double = segA.GetParameterOf(segB.EndPoint)
                Dim Lo As Double = Math.Max(0, Math.Min(Ta, Tb)), Hi As Double = Math.Min(1, Math.Max(Ta, Tb))
                If Lo <= Hi + TolA AndAlso Hi - Lo <= TolA Then Res.Add(segA.EvaluatePoint((Lo + Hi) / 2))
                Return Res
            End If
            Dim T As Double = (B * E - C * D) / Den
            Dim U As Double = (A * E - B * D) / Den
            If T < -TolA OrElse T > 1 + TolA OrElse U < -TolB OrElse U > 1 + TolB Then Return Res
            Dim P1 As Point3d = segA.EvaluatePoint(Math.Max(0, Math.Min(1, T)))
            Dim P2 As Point3d = segB.EvaluatePoint(Math.Max(0, Math.Min(1, U)))
            If P1.DistanceTo(P2) <= tol Then Res.Add(segA.EvaluatePoint(T))
            Return Res
        End Function

        ''' <summary>
        ''' The parameters t where the line p0 + t*dir, lying in the plane of the circle, meets the
        ''' circle (centre cen, radius rad).
        ''' </summary>
        Private Function InPlaneLineCircle(p0 As Point3d, dir As Vector3d, cen As Point3d, rad As Double, tol As Double) As List(Of Double)
            Dim Res As New List(Of Double)
            Dim LenSq As Double = dir.LengthSqrd
            Dim T0 As Double = p0.GetVectorTo(cen).DotProduct(dir) / LenSq
            Dim Foot As Point3d = p0 + dir * T0
            Dim H As Double = Foot.DistanceTo(cen)
            If H > rad + tol Then Return Res
            If Math.Abs(H - rad) <= tol Then
                Res.Add(T0)
            Else
                Dim Off As Double = Math.Sqrt(rad * rad - H * H) / Math.Sqrt(LenSq)
                Res.Add(T0 - Off) : Res.Add(T0 + Off)
            End If
            Return Res
        End Function

        ''' <summary>Bounded segment against arc.</summary>
        Private Function LineArc(seg As LineSegment3d, arc As CircularArc3d, tol As Double) As List(Of Point3d)
            Dim Res As New List(Of Point3d)
            Dim Dir As Vector3d = seg.Direction
            If Dir.LengthSqrd = 0 Then
                If arc.GetClosestPointTo(seg.StartPoint).Point.DistanceTo(seg.StartPoint) <= tol Then Res.Add(seg.StartPoint)
                Return Res
            End If
            Dim Nrm As Vector3d = arc.Normal
            Dim Dn As Double = Dir.DotProduct(Nrm)
            Dim Sn As Double = arc.Center.GetVectorTo(seg.StartPoint).DotProduct(Nrm)
            Dim Prms As New List(Of Double)
            If Math.Abs(Dn) > 0.000000000001 * Dir.Length Then
                ' The segment crosses the arc's plane at one point.
                Dim T As Double = -Sn / Dn
                Dim Q As Point3d = seg.EvaluatePoint(T)
                If Math.Abs(Q.DistanceTo(arc.Center) - arc.Radius) <= tol Then Prms.Add(T)
            ElseIf Math.Abs(Sn) <= tol Then
                Prms = InPlaneLineCircle(seg.StartPoint, Dir, arc.Center, arc.Radius, tol)
            End If
            Dim TolT As Double = tol / Dir.Length
            For Each T As Double In Prms
                If T < -TolT OrElse T > 1 + TolT Then Continue For
                Dim Q As Point3d = seg.EvaluatePoint(T)
                If arc.ParamOnArc(arc.GetParameterOf(Q), tol) Then Res.Add(Q)
            Next
            Return Res
        End Function

        ''' <summary>Arc against arc, coplanar or not; concentric circles give no points.</summary>
        Private Function ArcArc(arcA As CircularArc3d, arcB As CircularArc3d, tol As Double) As List(Of Point3d)
            Dim Res As New List(Of Point3d)
            Dim Cand As New List(Of Point3d)
            Dim N1 As Vector3d = arcA.Normal, N2 As Vector3d = arcB.Normal
            Dim C1 As Point3d = arcA.Center, C2 As Point3d = arcB.Center
            Dim R1 As Double = arcA.Radius, R2 As Double = arcB.Radius
            Dim LinDir As Vector3d = N1.CrossProduct(N2)
            If LinDir.Length <= 0.000000000001 Then
                ' Parallel planes: points only when they are the same plane.
                If Math.Abs(C1.GetVectorTo(C2).DotProduct(N1)) > tol Then Return Res
                Dim Vec As Vector3d = C1.GetVectorTo(C2)
                Vec -= N1 * Vec.DotProduct(N1)
                Dim Dst As Double = Vec.Length
                If Dst <= tol Then Return Res
                If Dst > R1 + R2 + tol OrElse Dst < Math.Abs(R1 - R2) - tol Then Return Res
                Dim U As Vector3d = Vec / Dst
                Dim A As Double = (R1 * R1 - R2 * R2 + Dst * Dst) / (2 * Dst)
                Dim HSq As Double = R1 * R1 - A * A
                Dim H As Double = If(HSq > 0, Math.Sqrt(HSq), 0.0)
                Dim Prp As Vector3d = N1.CrossProduct(U)
                If H <= tol Then
                    Cand.Add(C1 + U * A)
                Else
                    Cand.Add(C1 + U * A + Prp * H)
                    Cand.Add(C1 + U * A - Prp * H)
                End If
            Else
                ' The planes meet in a line: the points of circle A on it that are also on circle B.
                Dim H1 As Double = N1.DotProduct(C1.GetAsVector()), H2 As Double = N2.DotProduct(C2.GetAsVector())
                Dim N12 As Double = N1.DotProduct(N2)
                Dim Det As Double = 1 - N12 * N12
                Dim P0 As Point3d = Point3d.Origin + (N1 * (H1 - H2 * N12) + N2 * (H2 - H1 * N12)) / Det
                For Each T As Double In InPlaneLineCircle(P0, LinDir, C1, R1, tol)
                    Dim Q As Point3d = P0 + LinDir * T
                    If Math.Abs(Q.DistanceTo(C2) - R2) <= tol Then Cand.Add(Q)
                Next
            End If
            For Each Q As Point3d In Cand
                If arcA.ParamOnArc(arcA.GetParameterOf(Q), tol) AndAlso arcB.ParamOnArc(arcB.GetParameterOf(Q), tol) Then Res.Add(Q)
            Next
            Return Res
        End Function

    End Module

End Namespace
