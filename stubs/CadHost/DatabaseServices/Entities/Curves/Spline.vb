' Stand-in for the CAD host (not the real host API): the spline entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>The NURBS description of a spline: degree and flags.</summary>
    Partial Public Class NurbsData
        Public Property Degree As Integer
        Public Property Rational As Boolean
        Public Property Closed As Boolean
        Public Property Periodic As Boolean
    End Class

    ''' <summary>
    ''' A spline through fit points: the B-spline of its degree interpolating the points at their
    ''' chord-length parameters (the parameter of fit point i is the summed chord length up to it),
    ''' with end tangents given or estimated from the first and last three points. Its control points
    ''' are those of that B-spline; once a control point is set, the fit data is gone and the spline is the
    ''' B-spline of its control points and knots. For lengths, distances, parameters and closest points it is taken
    ''' as the polyline of 16 points of the B-spline per knot span.
    ''' </summary>
    Partial Public Class Spline
        Inherits Curve

        Private Const SpanSegs As Integer = 16

        Private Fits As New List(Of Point3d)
        Private StaTan As Vector3d
        Private EndTan As Vector3d
        Private Deg As Integer = 3
        ' Derived from the fit data by Build.
        Private Ctl As New List(Of Point3d)
        Private Knots As New List(Of Double)
        Private Samples As New List(Of Point3d)
        Private SampleParams As New List(Of Double)

        Public Property FitTolerance As Double

        Public Sub New()
        End Sub

        Public Sub New(fitPoints As Point3dCollection, order As Integer, fitTolerance As Double)
            Init(fitPoints, New Vector3d(0, 0, 0), New Vector3d(0, 0, 0), order, fitTolerance)
        End Sub

        ''' <summary>A spline through the fit points with the given end tangents (zero vectors: worked out).</summary>
        Public Sub New(fitPoints As Point3dCollection, startTangent As Vector3d, endTangent As Vector3d, order As Integer, fitTolerance As Double)
            Init(fitPoints, startTangent, endTangent, order, fitTolerance)
        End Sub

        ''' <summary>Sets fit points, order (degree + 1), tangents and tolerance (the constructors' work).</summary>
        Friend Sub Init(fitPoints As IEnumerable(Of Point3d), startTangent As Vector3d, endTangent As Vector3d, order As Integer, fitTolerance As Double)
            Fits = fitPoints.ToList()
            StaTan = startTangent : EndTan = endTangent
            Deg = Math.Max(1, order - 1)
            Me.FitTolerance = fitTolerance
            Build()
        End Sub

        Public ReadOnly Property Degree As Integer
            Get
                Return Deg
            End Get
        End Property

        Public ReadOnly Property IsRational As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property HasFitData As Boolean
            Get
                Return Fits.Count > 0
            End Get
        End Property

        Public ReadOnly Property NumFitPoints As Integer
            Get
                Return Fits.Count
            End Get
        End Property

        Public ReadOnly Property NumControlPoints As Integer
            Get
                Return Ctl.Count
            End Get
        End Property

        Public Function GetFitPointAt(index As Integer) As Point3d
            If index < 0 OrElse index >= Fits.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Return Fits(index)
        End Function

        Public Sub SetFitPointAt(index As Integer, point As Point3d)
            If index < 0 OrElse index >= Fits.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Fits(index) = point
            Build()
        End Sub

        ''' <summary>Inserts a fit point before index (index = NumFitPoints appends it).</summary>
        Public Sub InsertFitPointAt(index As Integer, point As Point3d)
            If index < 0 OrElse index > Fits.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Fits.Insert(index, point)
            Build()
        End Sub

        Public Function GetControlPointAt(index As Integer) As Point3d
            If index < 0 OrElse index >= Ctl.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Return Ctl(index)
        End Function

        ''' <summary>Moves a control point; as in the host, the fit data is dropped (the spline is then its control points and knots) and the curve is sampled again.</summary>
        Public Sub SetControlPointAt(index As Integer, point As Point3d)
            If index < 0 OrElse index >= Ctl.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Ctl(index) = point
            Fits.Clear()
            Resample()
        End Sub

        ''' <summary>Samples the curve again from its control points and knots (a spline without fit data).</summary>
        Private Sub Resample()
            Samples.Clear() : SampleParams.Clear()
            If Knots.Count = 0 Then Samples.Add(Ctl(0)) : SampleParams.Add(0) : Return
            SampleSpans(Knots.Count - Ctl.Count - 1)
        End Sub

        Public ReadOnly Property NurbsData As NurbsData
            Get
                Return New NurbsData() With {.Degree = Deg, .Rational = False, .Closed = Closed, .Periodic = False}
            End Get
        End Property

        ''' <summary>Works out knots, control points and the sample polyline from the fit data.</summary>
        Private Sub Build()
            Ctl.Clear() : Knots.Clear() : Samples.Clear() : SampleParams.Clear()
            Dim N As Integer = Fits.Count
            If N = 0 Then Return
            If N = 1 Then Ctl.Add(Fits(0)) : Samples.Add(Fits(0)) : SampleParams.Add(0) : Return
            ' Chord-length parameters of the fit points.
            Dim U As New List(Of Double) From {0.0}
            For I As Integer = 1 To N - 1 : U.Add(U(I - 1) + Fits(I - 1).DistanceTo(Fits(I))) : Next
            For I As Integer = 1 To N - 1
                If U(I) <= U(I - 1) Then U(I) = U(I - 1) + 0.000000001
            Next
            Dim P As Integer = Math.Min(Deg, 3)
            If N = 2 OrElse P < 2 Then
                ' A straight span (or degree 1): the fit points are the control points.
                P = 1
                Ctl.AddRange(Fits)
                Knots.Add(U(0)) : Knots.AddRange(U) : Knots.Add(U(N - 1))
            Else
                InterpCubic(U)
                P = 3
            End If
            SampleSpans(P)
        End Sub

        ''' <summary>Samples every knot span of the degree-p B-spline.</summary>
        Private Sub SampleSpans(p As Integer)
            For I As Integer = p To Knots.Count - p - 2
                Dim A As Double = Knots(I), B As Double = Knots(I + 1)
                If B <= A Then Continue For
                For K As Integer = If(Samples.Count = 0, 0, 1) To SpanSegs
                    Dim T As Double = A + (B - A) * K / SpanSegs
                    Samples.Add(DeBoor(T, I, p)) : SampleParams.Add(T)
                Next
            Next
        End Sub

        ''' <summary>
        ''' The cubic B-spline through the fit points with end derivatives: knots at the parameters
        ''' (ends fourfold), first and last two control points from the ends and tangents, the rest
        ''' from the tridiagonal system of the inner fit points.
        ''' </summary>
        Private Sub InterpCubic(u As List(Of Double))
            Dim N As Integer = Fits.Count - 1
            For I As Integer = 0 To 3 : Knots.Add(u(0)) : Next
            For I As Integer = 1 To N - 1 : Knots.Add(u(I)) : Next
            For I As Integer = 0 To 3 : Knots.Add(u(N)) : Next
            Dim D0 As Vector3d = EndDeriv(u, True), Dn As Vector3d = EndDeriv(u, False)
            Dim Cp(N + 2) As Point3d
            Cp(0) = Fits(0)
            Cp(1) = Fits(0) + VMul(D0, (u(1) - u(0)) / 3)
            Cp(N + 1) = Fits(N) - VMul(Dn, (u(N) - u(N - 1)) / 3)
            Cp(N + 2) = Fits(N)
            If N >= 2 Then
                ' Row k (fit point k = 1..N-1): a·P(k) + b·P(k+1) + c·P(k+2) = Q(k).
                Dim Cnt As Integer = N - 1
                Dim A(Cnt - 1) As Double, B(Cnt - 1) As Double, C(Cnt - 1) As Double
                Dim R(Cnt - 1) As Vector3d
                For K As Integer = 1 To N - 1
                    Dim Nb As Double() = Basis(K + 3, u(K))
                    A(K - 1) = Nb(0) : B(K - 1) = Nb(1) : C(K - 1) = Nb(2)
                    R(K - 1) = PVec(Fits(K))
                Next
                ' Unknowns P(2)..P(N); P(1) and P(N+1) move to the right-hand side.
                R(0) = VSub(R(0), VMul(PVec(Cp(1)), A(0)))
                R(Cnt - 1) = VSub(R(Cnt - 1), VMul(PVec(Cp(N + 1)), C(Cnt - 1)))
                ' Thomas algorithm: row j has B(j) on the diagonal, C(j) to the right, A(j+1) below.
                Dim Cs(Cnt - 1) As Double, Rs(Cnt - 1) As Vector3d
                Cs(0) = C(0) / B(0) : Rs(0) = VMul(R(0), 1 / B(0))
                For J As Integer = 1 To Cnt - 1
                    Dim M As Double = B(J) - A(J) * Cs(J - 1)
                    Cs(J) = C(J) / M
                    Rs(J) = VMul(VSub(R(J), VMul(Rs(J - 1), A(J))), 1 / M)
                Next
                Dim X(Cnt - 1) As Vector3d
                X(Cnt - 1) = Rs(Cnt - 1)
                For J As Integer = Cnt - 2 To 0 Step -1 : X(J) = VSub(Rs(J), VMul(X(J + 1), Cs(J))) : Next
                For J As Integer = 0 To Cnt - 1 : Cp(J + 2) = New Point3d(X(J).X, X(J).Y, X(J).Z) : Next
            End If
            Ctl.AddRange(Cp)
        End Sub

        ''' <summary>The derivative (by the chord-length parameter) at the start or end: the tangent given, else from three points.</summary>
        Private Function EndDeriv(u As List(Of Double), atStart As Boolean) As Vector3d
            Dim Given As Vector3d = If(atStart, StaTan, EndTan)
            If VLen(Given) > 1.0E-12 Then Return VUnit(Given)
            Dim N As Integer = Fits.Count - 1
            Dim Q0, Q1, Q2 As Point3d, D0, D1 As Double
            If atStart Then
                Q0 = Fits(0) : Q1 = Fits(1) : Q2 = Fits(2) : D0 = u(1) - u(0) : D1 = u(2) - u(1)
            Else
                Q0 = Fits(N) : Q1 = Fits(N - 1) : Q2 = Fits(N - 2) : D0 = u(N) - u(N - 1) : D1 = u(N - 1) - u(N - 2)
            End If
            ' Derivative at Q0 of the parabola through the three points, pointing into the curve.
            Dim V As Vector3d = VAdd(VAdd(VMul(PVec(Q0), -(2 * D0 + D1) / (D0 * (D0 + D1))), VMul(PVec(Q1), (D0 + D1) / (D0 * D1))), VMul(PVec(Q2), -D0 / (D1 * (D0 + D1))))
            Return If(atStart, V, VMul(V, -1))
        End Function

        ''' <summary>The three cubic basis functions not zero at t in knot span s: N(s-3), N(s-2), N(s-1) of the fit-point rows.</summary>
        Private Function Basis(s As Integer, t As Double) As Double()
            ' Values of the basis functions i = s-3 .. s of span s at t (Cox-de Boor), then the three that rows use.
            Dim Nv(3) As Double
            Nv(0) = 1
            Dim Lft(3) As Double, Rgt(3) As Double
            For J As Integer = 1 To 3
                Lft(J) = t - Knots(s + 1 - J)
                Rgt(J) = Knots(s + J) - t
                Dim Saved As Double = 0
                For R As Integer = 0 To J - 1
                    Dim Tmp As Double = Nv(R) / (Rgt(R + 1) + Lft(J - R))
                    Nv(R) = Saved + Rgt(R + 1) * Tmp
                    Saved = Lft(J - R) * Tmp
                Next
                Nv(J) = Saved
            Next
            ' At a knot t = Knots(s) the function N(s) is zero, so N(s-3), N(s-2), N(s-1) carry it.
            Return New Double() {Nv(0), Nv(1), Nv(2)}
        End Function

        ''' <summary>The B-spline point at t in knot span s.</summary>
        Private Function DeBoor(t As Double, s As Integer, p As Integer) As Point3d
            Dim D(p) As Point3d
            For J As Integer = 0 To p : D(J) = Ctl(s - p + J) : Next
            For R As Integer = 1 To p
                For J As Integer = p To R Step -1
                    Dim I As Integer = s - p + J
                    Dim Den As Double = Knots(I + p - R + 1) - Knots(I)
                    Dim A As Double = If(Den = 0, 0, (t - Knots(I)) / Den)
                    D(J) = New Point3d((1 - A) * D(J - 1).X + A * D(J).X, (1 - A) * D(J - 1).Y + A * D(J).Y, (1 - A) * D(J - 1).Z + A * D(J).Z)
                Next
            Next
            Return D(p)
        End Function

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            For I As Integer = 0 To Samples.Count - 2 : Res.Add(CrvSeg.Lin(Samples(I), Samples(I + 1))) : Next
            Return Res
        End Function

        Friend Overrides Function OnlyPoint() As Point3d
            If Fits.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return Fits(0)
        End Function

        Public Overrides ReadOnly Property StartParam As Double
            Get
                Return If(SampleParams.Count = 0, 0.0, SampleParams(0))
            End Get
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Return If(SampleParams.Count = 0, 0.0, SampleParams(SampleParams.Count - 1))
            End Get
        End Property

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            If pcs.Count = 0 Then idx = -1 : Return 0
            Dim Pos As Integer = SampleParams.BinarySearch(param)
            If Pos < 0 Then Pos = (Not Pos) - 1
            idx = Math.Max(0, Math.Min(pcs.Count - 1, Pos))
            Dim A As Double = SampleParams(idx), B As Double = SampleParams(idx + 1)
            Return pcs(idx).T0 + (param - A) / (B - A) * (pcs(idx).T1 - pcs(idx).T0)
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Dim S As CrvSeg = pcs(idx)
            Dim Span As Double = S.T1 - S.T0
            Dim F As Double = If(Span <= 0, 0.0, (t - S.T0) / Span)
            Return SampleParams(idx) + F * (SampleParams(idx + 1) - SampleParams(idx))
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Fits = Fits.Select(Function(P) XPnt(transform, P)).ToList()
            StaTan = XVec(transform, StaTan) : EndTan = XVec(transform, EndTan)
            If Fits.Count = 0 AndAlso Ctl.Count > 0 Then Ctl = Ctl.Select(Function(P) XPnt(transform, P)).ToList() : Resample() : Return
            Build()
        End Sub

        Public Overrides Sub ReverseCurve()
            If Fits.Count = 0 AndAlso Ctl.Count > 0 Then
                Ctl.Reverse()
                Dim Sum As Double = If(Knots.Count = 0, 0.0, Knots(0) + Knots(Knots.Count - 1))
                Knots = Knots.Select(Function(K) Sum - K).Reverse().ToList()
                Resample() : Return
            End If
            Fits.Reverse()
            Dim Tmp As Vector3d = StaTan
            StaTan = VMul(EndTan, -1) : EndTan = VMul(Tmp, -1)
            Build()
        End Sub

        ''' <summary>A new spline through the fit points carried along a direction onto a plane.</summary>
        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            Dim Res As New Spline()
            If Fits.Count = 0 AndAlso Ctl.Count > 0 Then
                Res.Ctl = Ctl.Select(Function(P) ProjPnt(P, planeToProjectOn, projectionDirection)).ToList()
                Res.Knots = New List(Of Double)(Knots) : Res.Deg = Deg : Res.Resample()
            Else
                Res.Init(Fits.Select(Function(P) ProjPnt(P, planeToProjectOn, projectionDirection)), New Vector3d(0, 0, 0), New Vector3d(0, 0, 0), Deg + 1, FitTolerance)
            End If
            Res.SetPropertiesFrom(Me)
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "SPLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Sb As New Text.StringBuilder()
            Sb.Append("degree ").Append(Deg.ToString()).Append(" fit points ").Append(Fits.Count.ToString())
            For Each P In Fits : Sb.Append(" ").Append(FmtPt(P)) : Next
            If Fits.Count = 0 Then Sb.Append(" control points ").Append(Ctl.Count.ToString())
            If Fits.Count = 0 Then For Each P In Ctl : Sb.Append(" ").Append(FmtPt(P)) : Next
            Sb.Append(" length ").Append(Fmt(CurveLength))
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Spline = DirectCast(MyBase.CloneForUndo(), Spline)
            Copy.Fits = New List(Of Point3d)(Fits)
            Copy.Ctl = New List(Of Point3d)(Ctl)
            Copy.Knots = New List(Of Double)(Knots)
            Copy.Samples = New List(Of Point3d)(Samples)
            Copy.SampleParams = New List(Of Double)(SampleParams)
            Return Copy
        End Function
    End Class

End Namespace
