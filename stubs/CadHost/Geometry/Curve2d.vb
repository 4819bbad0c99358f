' Stand-in for the CAD host (not the real host API): Teigha.Geometry 2D curves (Curve2d, LineSegment2d, CircularArc2d, EllipticalArc2d, PointOnCurve2d, Curve2dCollection).
Namespace Teigha.Geometry

    ''' <summary>Base of the 2D geometry objects; disposable like the host's wrappers (Dispose does nothing).</summary>
    Partial Public MustInherit Class Entity2d
        Implements IDisposable

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' A bounded parametric 2D curve. Parameters: a line segment runs from 0 at its start to 1 at
    ''' its end; a circular arc from StartAngle to EndAngle, measured from its reference vector in
    ''' the arc's own direction (clockwise when IsClockWise); an elliptical arc from StartAngle to
    ''' EndAngle, the point being Center + MajorRadius cos t MajorAxis + MinorRadius sin t MinorAxis.
    ''' </summary>
    Partial Public MustInherit Class Curve2d
        Inherits Entity2d

        Public MustOverride ReadOnly Property StartPoint As Point2d
        Public MustOverride ReadOnly Property EndPoint As Point2d
        Public MustOverride Function EvaluatePoint(param As Double) As Point2d
        Public MustOverride Function GetParameterOf(point As Point2d) As Double
        Public MustOverride Function GetClosestPointTo(point As Point2d) As PointOnCurve2d
        Public MustOverride Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double

        Public Function GetLength(fromParameter As Double, toParameter As Double) As Double
            Return GetLength(fromParameter, toParameter, Teigha.Geometry.Tolerance.Global.EqualPoint)
        End Function

        ''' <summary>
        ''' The points where the two bounded curves cross or touch, ordered along this curve, or
        ''' Nothing when there are none (overlapping pieces give no points).
        ''' </summary>
        Public Function IntersectWith(other As Curve2d) As Point2d()
            Dim Pts As New List(Of Point2d)
            Dim Crv3A As Curve3d = To3d(), Crv3B As Curve3d = other.To3d()
            If Crv3A IsNot Nothing AndAlso Crv3B IsNot Nothing Then
                For Each P As Point3d In GeoCurveMath.GeoIntersect(Crv3A, Crv3B)
                    Pts.Add(New Point2d(P.X, P.Y))
                Next
            Else
                Pts = GeoCurve2dMath.NumericIntersect(Me, other)
            End If
            If Pts.Count = 0 Then Return Nothing
            Return Pts.OrderBy(Function(P) GetParameterOf(P)).ToArray()
        End Function

        ''' <summary>The same curve in the XY plane with the same parameters, or Nothing when there is no 3D twin.</summary>
        Friend Overridable Function To3d() As Curve3d
            Return Nothing
        End Function
    End Class

    ''' <summary>A point of a 2D curve with its parameter.</summary>
    Partial Public Class PointOnCurve2d
        Inherits Entity2d

        Private ReadOnly PocCrv As Curve2d
        Private ReadOnly PocPrm As Double

        Public Sub New(curve As Curve2d, param As Double)
            PocCrv = curve : PocPrm = param
        End Sub

        Public ReadOnly Property Curve As Curve2d
            Get
                Return PocCrv
            End Get
        End Property

        Public ReadOnly Property Parameter As Double
            Get
                Return PocPrm
            End Get
        End Property

        Public ReadOnly Property Point As Point2d
            Get
                Return PocCrv.EvaluatePoint(PocPrm)
            End Get
        End Property
    End Class

    ''' <summary>A straight 2D segment; parameter 0 at the start, 1 at the end.</summary>
    Partial Public Class LineSegment2d
        Inherits Curve2d

        Private ReadOnly SegBeg As Point2d
        Private ReadOnly SegEnd As Point2d

        Public Sub New()
            Me.New(New Point2d(0, 0), New Point2d(1, 0))
        End Sub

        Public Sub New(startPoint As Point2d, endPoint As Point2d)
            SegBeg = startPoint : SegEnd = endPoint
        End Sub

        Public Overrides ReadOnly Property StartPoint As Point2d
            Get
                Return SegBeg
            End Get
        End Property

        Public Overrides ReadOnly Property EndPoint As Point2d
            Get
                Return SegEnd
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return SegBeg.GetDistanceTo(SegEnd)
            End Get
        End Property

        ''' <summary>End point minus start point.</summary>
        Public ReadOnly Property Direction As Vector2d
            Get
                Return SegBeg.GetVectorTo(SegEnd)
            End Get
        End Property

        Public Overrides Function EvaluatePoint(param As Double) As Point2d
            Return SegBeg + Direction * param
        End Function

        Public Overrides Function GetParameterOf(point As Point2d) As Double
            Dim Dir As Vector2d = Direction
            Dim LenSq As Double = Dir.DotProduct(Dir)
            If LenSq = 0 Then Return 0
            Return SegBeg.GetVectorTo(point).DotProduct(Dir) / LenSq
        End Function

        Public Overrides Function GetClosestPointTo(point As Point2d) As PointOnCurve2d
            Return New PointOnCurve2d(Me, Math.Max(0.0, Math.Min(1.0, GetParameterOf(point))))
        End Function

        Public Overrides Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double
            Return Math.Abs(toParameter - fromParameter) * Length
        End Function

        Friend Overrides Function To3d() As Curve3d
            Return New LineSegment3d(New Point3d(SegBeg.X, SegBeg.Y, 0), New Point3d(SegEnd.X, SegEnd.Y, 0))
        End Function
    End Class

    ''' <summary>
    ''' A circular arc in the plane: centre, radius, unit reference vector, and StartAngle/EndAngle
    ''' measured from the reference vector in the arc's direction (clockwise when IsClockWise).
    ''' Built from three points, the reference vector points at the first, StartAngle is 0,
    ''' EndAngle is the swept angle and IsClockWise tells the turn of the three points.
    ''' </summary>
    Partial Public Class CircularArc2d
        Inherits Curve2d

        Private ReadOnly ArcCen As Point2d
        Private ReadOnly ArcRad As Double
        Private ReadOnly ArcRef As Vector2d
        Private ReadOnly ArcBeg As Double
        Private ReadOnly ArcEnd As Double
        Private ReadOnly ArcCw As Boolean

        ''' <summary>The unit circle about the origin.</summary>
        Public Sub New()
            Me.New(New Point2d(0, 0), 1.0)
        End Sub

        ''' <summary>A full counterclockwise circle from the X axis.</summary>
        Public Sub New(center As Point2d, radius As Double)
            Me.New(center, radius, 0, 2 * Math.PI, New Vector2d(1, 0), False)
        End Sub

        Public Sub New(center As Point2d, radius As Double, startAngle As Double, endAngle As Double, referenceVector As Vector2d, isClockWise As Boolean)
            ArcCen = center
            ArcRad = radius
            ArcRef = referenceVector.GetNormal()
            If ArcRef.Length = 0 Then ArcRef = New Vector2d(1, 0)
            ArcBeg = startAngle
            ArcEnd = endAngle
            While ArcEnd < ArcBeg
                ArcEnd += 2 * Math.PI
            End While
            ArcCw = isClockWise
        End Sub

        ''' <summary>The arc from startPoint through point to endPoint; collinear points throw.</summary>
        Public Sub New(startPoint As Point2d, point As Point2d, endPoint As Point2d)
            Using Arc3 As New CircularArc3d(New Point3d(startPoint.X, startPoint.Y, 0), New Point3d(point.X, point.Y, 0), New Point3d(endPoint.X, endPoint.Y, 0))
                ArcCen = New Point2d(Arc3.Center.X, Arc3.Center.Y)
                ArcRad = Arc3.Radius
                ArcRef = New Vector2d(Arc3.ReferenceVector.X, Arc3.ReferenceVector.Y).GetNormal()
                ArcBeg = Arc3.StartAngle
                ArcEnd = Arc3.EndAngle
                ArcCw = Arc3.Normal.Z < 0
            End Using
        End Sub

        Public ReadOnly Property Center As Point2d
            Get
                Return ArcCen
            End Get
        End Property

        Public ReadOnly Property Radius As Double
            Get
                Return ArcRad
            End Get
        End Property

        Public ReadOnly Property ReferenceVector As Vector2d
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

        Public ReadOnly Property IsClockWise As Boolean
            Get
                Return ArcCw
            End Get
        End Property

        Public Overrides ReadOnly Property StartPoint As Point2d
            Get
                Return EvaluatePoint(ArcBeg)
            End Get
        End Property

        Public Overrides ReadOnly Property EndPoint As Point2d
            Get
                Return EvaluatePoint(ArcEnd)
            End Get
        End Property

        Public Overrides Function EvaluatePoint(param As Double) As Point2d
            Return ArcCen + ArcRef.RotateBy(If(ArcCw, -param, param)) * ArcRad
        End Function

        Public Overrides Function GetParameterOf(point As Point2d) As Double
            Using Arc3 As CircularArc3d = To3d()
                Return Arc3.GetParameterOf(New Point3d(point.X, point.Y, 0))
            End Using
        End Function

        Public Overrides Function GetClosestPointTo(point As Point2d) As PointOnCurve2d
            Using Arc3 As CircularArc3d = To3d()
                Using Poc As PointOnCurve3d = Arc3.GetClosestPointTo(New Point3d(point.X, point.Y, 0))
                    Return New PointOnCurve2d(Me, Poc.Parameter)
                End Using
            End Using
        End Function

        Public Overrides Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double
            Return Math.Abs(toParameter - fromParameter) * ArcRad
        End Function

        ''' <summary>The arc in the XY plane: normal -Z when clockwise, so the angles stay the same.</summary>
        Friend Overrides Function To3d() As Curve3d
            Return New CircularArc3d(New Point3d(ArcCen.X, ArcCen.Y, 0), New Vector3d(0, 0, If(ArcCw, -1, 1)),
                                     New Vector3d(ArcRef.X, ArcRef.Y, 0), ArcRad, ArcBeg, ArcEnd)
        End Function
    End Class

    ''' <summary>
    ''' An elliptical arc in the plane: the point at parameter t is
    ''' Center + MajorRadius cos(t) MajorAxis + MinorRadius sin(t) MinorAxis, t from StartAngle to EndAngle.
    ''' </summary>
    Partial Public Class EllipticalArc2d
        Inherits Curve2d

        Private ReadOnly EllCen As Point2d
        Private ReadOnly EllMaj As Vector2d
        Private ReadOnly EllMin As Vector2d
        Private ReadOnly EllMajRad As Double
        Private ReadOnly EllMinRad As Double
        Private ReadOnly EllBeg As Double
        Private ReadOnly EllEnd As Double

        ''' <summary>A full ellipse.</summary>
        Public Sub New(center As Point2d, majorAxis As Vector2d, minorAxis As Vector2d, majorRadius As Double, minorRadius As Double)
            Me.New(center, majorAxis, minorAxis, majorRadius, minorRadius, 0, 2 * Math.PI)
        End Sub

        Public Sub New(center As Point2d, majorAxis As Vector2d, minorAxis As Vector2d, majorRadius As Double, minorRadius As Double, startAngle As Double, endAngle As Double)
            EllCen = center
            EllMaj = majorAxis.GetNormal()
            EllMin = minorAxis.GetNormal()
            EllMajRad = majorRadius
            EllMinRad = minorRadius
            EllBeg = startAngle
            EllEnd = endAngle
            While EllEnd < EllBeg
                EllEnd += 2 * Math.PI
            End While
        End Sub

        Public ReadOnly Property Center As Point2d
            Get
                Return EllCen
            End Get
        End Property

        Public ReadOnly Property MajorAxis As Vector2d
            Get
                Return EllMaj
            End Get
        End Property

        Public ReadOnly Property MinorAxis As Vector2d
            Get
                Return EllMin
            End Get
        End Property

        Public ReadOnly Property MajorRadius As Double
            Get
                Return EllMajRad
            End Get
        End Property

        Public ReadOnly Property MinorRadius As Double
            Get
                Return EllMinRad
            End Get
        End Property

        Public ReadOnly Property StartAngle As Double
            Get
                Return EllBeg
            End Get
        End Property

        Public ReadOnly Property EndAngle As Double
            Get
                Return EllEnd
            End Get
        End Property

        ''' <summary>True when the minor axis is clockwise from the major axis.</summary>
        Public ReadOnly Property IsClockWise As Boolean
            Get
                Return EllMaj.Cross(EllMin) < 0
            End Get
        End Property

        Public Overrides ReadOnly Property StartPoint As Point2d
            Get
                Return EvaluatePoint(EllBeg)
            End Get
        End Property

        Public Overrides ReadOnly Property EndPoint As Point2d
            Get
                Return EvaluatePoint(EllEnd)
            End Get
        End Property

        Public Overrides Function EvaluatePoint(param As Double) As Point2d
            Return EllCen + EllMaj * (EllMajRad * Math.Cos(param)) + EllMin * (EllMinRad * Math.Sin(param))
        End Function

        ''' <summary>The first derivative at the parameter.</summary>
        Private Function Deriv(param As Double) As Vector2d
            Return EllMaj * (-EllMajRad * Math.Sin(param)) + EllMin * (EllMinRad * Math.Cos(param))
        End Function

        ''' <summary>The parameter of the nearest point of the whole ellipse (sampled, then refined by Newton steps).</summary>
        Private Function NearestParam(point As Point2d) As Double
            Const Smp As Integer = 360
            Dim BstPrm As Double = 0, BstDst As Double = Double.MaxValue
            For I As Integer = 0 To Smp - 1
                Dim Prm As Double = 2 * Math.PI * I / Smp
                Dim Dst As Double = EvaluatePoint(Prm).GetDistanceTo(point)
                If Dst < BstDst Then BstDst = Dst : BstPrm = Prm
            Next
            For Itr As Integer = 1 To 50
                ' f(t) = (C(t) - p).C'(t); f'(t) = C'.C' + (C - p).C''  with C'' = -(C - Center).
                Dim Dif As Vector2d = point.GetVectorTo(EvaluatePoint(BstPrm))
                Dim D1 As Vector2d = Deriv(BstPrm)
                Dim D2 As Vector2d = EvaluatePoint(BstPrm).GetVectorTo(EllCen)
                Dim F As Double = Dif.DotProduct(D1)
                Dim Fp As Double = D1.DotProduct(D1) + Dif.DotProduct(D2)
                If Fp = 0 Then Exit For
                Dim Stp As Double = F / Fp
                If Math.Abs(Stp) > Math.PI / Smp Then Stp = Math.Sign(Stp) * Math.PI / Smp
                BstPrm -= Stp
                If Math.Abs(Stp) < 0.000000000000001 Then Exit For
            Next
            Return BstPrm
        End Function

        ''' <summary>A parameter taken into [StartAngle, StartAngle + 2pi).</summary>
        Private Function InRange(param As Double) As Double
            Dim Rel As Double = param - EllBeg
            Rel -= 2 * Math.PI * Math.Floor(Rel / (2 * Math.PI))
            Return EllBeg + Rel
        End Function

        Public Overrides Function GetParameterOf(point As Point2d) As Double
            Return InRange(NearestParam(point))
        End Function

        Public Overrides Function GetClosestPointTo(point As Point2d) As PointOnCurve2d
            Dim Prm As Double = GetParameterOf(point)
            If Prm > EllEnd Then
                Prm = If(point.GetDistanceTo(StartPoint) <= point.GetDistanceTo(EndPoint), EllBeg, EllEnd)
            End If
            Return New PointOnCurve2d(Me, Prm)
        End Function

        ''' <summary>The arc length by composite Simpson integration of the speed.</summary>
        Public Overrides Function GetLength(fromParameter As Double, toParameter As Double, tolerance As Double) As Double
            Dim Stp As Integer = 2 * Math.Max(64, CInt(Math.Ceiling(Math.Abs(toParameter - fromParameter) / (2 * Math.PI) * 2048)))
            Dim H As Double = (toParameter - fromParameter) / Stp
            Dim Sum As Double = Deriv(fromParameter).Length + Deriv(toParameter).Length
            For I As Integer = 1 To Stp - 1
                Sum += If(I Mod 2 = 1, 4, 2) * Deriv(fromParameter + I * H).Length
            Next
            Return Math.Abs(Sum * H / 3)
        End Function
    End Class

    ''' <summary>A list of 2D curves (the edges of a hatch loop).</summary>
    Partial Public Class Curve2dCollection
        Inherits List(Of Curve2d)

        Public Sub New()
        End Sub

        Public Sub New(curves As Curve2d())
            MyBase.New(curves)
        End Sub
    End Class

    ''' <summary>Intersections of 2D curves that have no 3D twin (elliptical arcs).</summary>
    Friend Module GeoCurve2dMath

        ''' <summary>
        ''' The crossings of two curves: both are cut into short chords, chord crossings are found,
        ''' and each is refined by Newton steps on C1(t) = C2(u).
        ''' </summary>
        Friend Function NumericIntersect(crvA As Curve2d, crvB As Curve2d) As List(Of Point2d)
            Const Smp As Integer = 512
            Dim Res As New List(Of Point2d)
            Dim PrmA As Double() = Params(crvA, Smp), PrmB As Double() = Params(crvB, Smp)
            Dim PtsA As Point2d() = PrmA.Select(Function(P) crvA.EvaluatePoint(P)).ToArray()
            Dim PtsB As Point2d() = PrmB.Select(Function(P) crvB.EvaluatePoint(P)).ToArray()
            Dim Big As Double = PtsA.Concat(PtsB).Max(Function(P) Math.Max(Math.Abs(P.X), Math.Abs(P.Y)))
            Dim Tol As Double = GeoCurveMath.GeoTol(Big)
            For I As Integer = 0 To Smp - 1
                For J As Integer = 0 To Smp - 1
                    Dim D1 As Vector2d = PtsA(I).GetVectorTo(PtsA(I + 1)), D2 As Vector2d = PtsB(J).GetVectorTo(PtsB(J + 1))
                    Dim Den As Double = D1.Cross(D2)
                    If Den = 0 Then Continue For
                    Dim W As Vector2d = PtsA(I).GetVectorTo(PtsB(J))
                    Dim S As Double = W.Cross(D2) / Den, T As Double = W.Cross(D1) / Den
                    If S < -0.001 OrElse S > 1.001 OrElse T < -0.001 OrElse T > 1.001 Then Continue For
                    ' Newton refinement on F(ta, tb) = A(ta) - B(tb).
                    Dim Ta As Double = PrmA(I) + S * (PrmA(I + 1) - PrmA(I)), Tb As Double = PrmB(J) + T * (PrmB(J + 1) - PrmB(J))
                    Dim Hh As Double = 0.0000001
                    For Itr As Integer = 1 To 30
                        Dim F As Vector2d = crvB.EvaluatePoint(Tb).GetVectorTo(crvA.EvaluatePoint(Ta))
                        If F.Length <= Tol * 0.01 Then Exit For
                        Dim Ja As Vector2d = crvA.EvaluatePoint(Ta - Hh).GetVectorTo(crvA.EvaluatePoint(Ta + Hh)) * (1 / (2 * Hh))
                        Dim Jb As Vector2d = crvB.EvaluatePoint(Tb - Hh).GetVectorTo(crvB.EvaluatePoint(Tb + Hh)) * (-1 / (2 * Hh))
                        Dim Det As Double = Ja.Cross(Jb)
                        If Det = 0 Then Exit For
                        Ta -= (F.X * Jb.Y - F.Y * Jb.X) / Det
                        Tb -= (Ja.X * F.Y - Ja.Y * F.X) / Det
                    Next
                    Ta = Math.Max(PrmA(0), Math.Min(PrmA(Smp), Ta))
                    Tb = Math.Max(PrmB(0), Math.Min(PrmB(Smp), Tb))
                    Dim Pa As Point2d = crvA.EvaluatePoint(Ta)
                    If Pa.GetDistanceTo(crvB.EvaluatePoint(Tb)) > Tol Then Continue For
                    If Not Res.Any(Function(Q) Q.GetDistanceTo(Pa) <= Tol * 10) Then Res.Add(Pa)
                Next
            Next
            Return Res
        End Function

        ''' <summary>Smp + 1 parameters spread evenly over the curve.</summary>
        Private Function Params(crv As Curve2d, smp As Integer) As Double()
            Dim Beg As Double, Fin As Double
            If TypeOf crv Is EllipticalArc2d Then
                Beg = DirectCast(crv, EllipticalArc2d).StartAngle : Fin = DirectCast(crv, EllipticalArc2d).EndAngle
            ElseIf TypeOf crv Is CircularArc2d Then
                Beg = DirectCast(crv, CircularArc2d).StartAngle : Fin = DirectCast(crv, CircularArc2d).EndAngle
            Else
                Beg = 0 : Fin = 1
            End If
            Return Enumerable.Range(0, smp + 1).Select(Function(I) Beg + (Fin - Beg) * I / smp).ToArray()
        End Function

    End Module

End Namespace
