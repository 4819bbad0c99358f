' Stand-in for the CAD host (not the real host API): the curve, base of every entity with a start and an end.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An entity running from a start to an end along a parameter. Each kind of curve gives its
    ''' pieces (straight and circular, see CrvSeg) and how its parameter maps onto them; lengths,
    ''' distances, parameters, closest points, area and intersections are worked out here from those.
    ''' By default piece i covers the parameters StartParam + i to StartParam + i + 1.
    ''' </summary>
    Partial Public MustInherit Class Curve
        Inherits Entity

        Protected Sub New()
        End Sub

        ''' <summary>The curve's pieces, in order from start to end.</summary>
        Friend MustOverride Function Pieces() As List(Of CrvSeg)

        Friend Overrides Function CrvSegs() As List(Of CrvSeg)
            Return Pieces()
        End Function

        Friend Overrides ReadOnly Property SegsOpen As Boolean
            Get
                Return Not Closed
            End Get
        End Property

        Public Overridable ReadOnly Property StartParam As Double
            Get
                Return 0
            End Get
        End Property

        Public Overridable ReadOnly Property EndParam As Double
            Get
                Return StartParam + Pieces().Count
            End Get
        End Property

        ''' <summary>The piece a parameter falls in, and the piece's own t there.</summary>
        Friend Overridable Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            If pcs.Count = 0 Then idx = -1 : Return 0
            Dim Rel As Double = param - StartParam
            idx = CInt(Math.Floor(Rel))
            If idx < 0 Then idx = 0
            If idx > pcs.Count - 1 Then idx = pcs.Count - 1
            Dim S As CrvSeg = pcs(idx)
            Return S.T0 + (Rel - idx) * (S.T1 - S.T0)
        End Function

        ''' <summary>The parameter of piece idx at its own t.</summary>
        Friend Overridable Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Dim S As CrvSeg = pcs(idx)
            Dim Span As Double = S.T1 - S.T0
            Return StartParam + idx + If(Math.Abs(Span) < 1.0E-300, 0.0, (t - S.T0) / Span)
        End Function

        Public Overridable Property StartPoint As Point3d
            Get
                Return GetPointAtParameter(StartParam)
            End Get
            Set(value As Point3d)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overridable Property EndPoint As Point3d
            Get
                Return GetPointAtParameter(EndParam)
            End Get
            Set(value As Point3d)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        ''' <summary>True when the curve ends where it starts. Kinds with a closed flag override it.</summary>
        Public Overridable Property Closed As Boolean
            Get
                Dim Pcs As List(Of CrvSeg) = Pieces()
                If Pcs.Count = 0 Then Return False
                Return Pcs(0).StartPnt.DistanceTo(Pcs(Pcs.Count - 1).EndPnt) < PntTol AndAlso Pcs.Sum(Function(S) S.Length) > PntTol
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        ''' <summary>The length of the whole curve.</summary>
        Friend ReadOnly Property CurveLength As Double
            Get
                Return Pieces().Sum(Function(S) S.Length)
            End Get
        End Property

        Private Sub CheckParam(param As Double)
            Dim Tol As Double = 0.000000001 * Math.Max(1.0, Math.Abs(EndParam - StartParam))
            If param < StartParam - Tol OrElse param > EndParam + Tol Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
        End Sub

        Public Overridable Function GetPointAtParameter(value As Double) As Point3d
            CheckParam(value)
            Dim Pcs As List(Of CrvSeg) = Pieces()
            If Pcs.Count = 0 Then Return OnlyPoint()
            Dim Idx As Integer
            Dim T As Double = Locate(value, Pcs, Idx)
            Return Pcs(Idx).PointAt(T)
        End Function

        ''' <summary>The point of a curve without pieces (a polyline of one vertex).</summary>
        Friend Overridable Function OnlyPoint() As Point3d
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
        End Function

        Public Overridable Function GetDistanceAtParameter(value As Double) As Double
            CheckParam(value)
            Dim Pcs As List(Of CrvSeg) = Pieces()
            If Pcs.Count = 0 Then Return 0
            Dim Idx As Integer
            Dim T As Double = Locate(value, Pcs, Idx)
            Dim Dis As Double = 0
            For I As Integer = 0 To Idx - 1 : Dis += Pcs(I).Length : Next
            Return Dis + (T - Pcs(Idx).T0) * Pcs(Idx).Speed
        End Function

        Public Overridable Function GetParameterAtDistance(dist As Double) As Double
            Dim Pcs As List(Of CrvSeg) = Pieces()
            Dim Tot As Double = Pcs.Sum(Function(S) S.Length)
            Dim Tol As Double = 0.000000001 * Math.Max(1.0, Tot)
            If dist < -Tol OrElse dist > Tot + Tol Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            If Pcs.Count = 0 Then Return StartParam
            dist = Math.Max(0, Math.Min(Tot, dist))
            For I As Integer = 0 To Pcs.Count - 1
                Dim L As Double = Pcs(I).Length
                If dist <= L OrElse I = Pcs.Count - 1 Then
                    Return ParamOf(I, Pcs(I).T0 + Math.Min(dist, L) / Pcs(I).Speed, Pcs)
                End If
                dist -= L
            Next
            Return EndParam
        End Function

        Public Function GetPointAtDist(value As Double) As Point3d
            Return GetPointAtParameter(GetParameterAtDistance(value))
        End Function

        Public Function GetDistAtPoint(point As Point3d) As Double
            Return GetDistanceAtParameter(GetParameterAtPoint(point))
        End Function

        ''' <summary>The parameter of a point on the curve; a point off the curve is invalid input.</summary>
        Public Overridable Function GetParameterAtPoint(point As Point3d) As Double
            Dim Pcs As List(Of CrvSeg) = Pieces()
            If Pcs.Count = 0 Then
                If OnlyPoint().DistanceTo(point) <= PntTol Then Return StartParam
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            End If
            Dim BestI As Integer = -1, BestT As Double, BestD As Double = Double.MaxValue
            For I As Integer = 0 To Pcs.Count - 1
                Dim T As Double = Pcs(I).ClosestT(point, False)
                Dim D As Double = Pcs(I).PointAt(T).DistanceTo(point)
                If D < BestD - 0.000000000001 Then BestI = I : BestT = T : BestD = D
            Next
            If BestD > PntTol Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return ParamOf(BestI, BestT, Pcs)
        End Function

        ''' <summary>The nearest point of the curve; with extend, an open curve runs on past its ends.</summary>
        Public Overridable Function GetClosestPointTo(givenPoint As Point3d, extend As Boolean) As Point3d
            Dim Pcs As List(Of CrvSeg) = Pieces()
            If Pcs.Count = 0 Then Return OnlyPoint()
            Dim Ext As Boolean = extend AndAlso Not Closed
            Dim Best As Point3d = Pcs(0).StartPnt, BestD As Double = Double.MaxValue
            For I As Integer = 0 To Pcs.Count - 1
                Dim S As CrvSeg = Pcs(I)
                Dim T As Double
                If Ext AndAlso (I = 0 OrElse I = Pcs.Count - 1) Then
                    T = S.ClosestT(givenPoint, True)
                    If Not S.IsArc Then
                        If Not (I = 0) Then T = Math.Max(S.T0, T)
                        If Not (I = Pcs.Count - 1) Then T = Math.Min(S.T1, T)
                    End If
                Else
                    T = S.ClosestT(givenPoint, False)
                End If
                Dim P As Point3d = S.PointAt(T)
                Dim D As Double = P.DistanceTo(givenPoint)
                If D < BestD - 0.000000000001 Then Best = P : BestD = D
            Next
            Return Best
        End Function

        ''' <summary>The area enclosed, an open curve closed by the chord from its end to its start.</summary>
        Public Overridable ReadOnly Property Area As Double
            Get
                Dim Pcs As List(Of CrvSeg) = Pieces()
                If Pcs.Count = 0 Then Return 0
                Dim Sum As New Vector3d(0, 0, 0)
                For Each S In Pcs
                    Sum = VAdd(Sum, AreaTerm(S))
                Next
                Sum = VAdd(Sum, AreaTerm(CrvSeg.Lin(Pcs(Pcs.Count - 1).EndPnt, Pcs(0).StartPnt)))
                Return VLen(Sum) / 2
            End Get
        End Property

        ''' <summary>Twice the vector area swept from the origin by a piece (∮ r × dr).</summary>
        Private Shared Function AreaTerm(s As CrvSeg) As Vector3d
            If Not s.IsArc Then Return VCross(PVec(s.StartPnt), PVec(s.EndPnt))
            Dim Chord As Vector3d = s.StartPnt.GetVectorTo(s.EndPnt)
            Return VAdd(VCross(PVec(s.C), Chord), VMul(s.FrameNormal, s.R * s.R * s.Sw))
        End Function

        ''' <summary>True when the whole curve lies in one plane.</summary>
        Public Overridable ReadOnly Property IsPlanar As Boolean
            Get
                Dim Pts As New List(Of Point3d)
                Dim Nrm As New Vector3d(0, 0, 0)
                For Each S In Pieces()
                    Pts.Add(S.StartPnt) : Pts.Add(S.EndPnt)
                    If S.IsArc Then Pts.Add(S.PointAt(S.Sw / 2)) : Nrm = S.FrameNormal
                Next
                Return CrvMath.Coplanar(Pts, Nrm)
            End Get
        End Property

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim B As CrvBox = Box()
                If B.IsEmpty OrElse Double.IsInfinity(B.MinX + B.MinY + B.MinZ + B.MaxX + B.MaxY + B.MaxZ) Then
                    Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
                End If
                Return New Extents3d(B.MinPnt, B.MaxPnt)
            End Get
        End Property

        ''' <summary>A point carried along a direction onto a plane.</summary>
        Friend Shared Function ProjPnt(p As Point3d, pln As Plane, dir As Vector3d) As Point3d
            Dim Den As Double = VDot(dir, pln.Normal)
            If Math.Abs(Den) < 1.0E-12 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return p - VMul(dir, pln.SignedDistanceTo(p) / Den)
        End Function

        ''' <summary>True when the plane's normal is parallel to the curve's plane normal n: projecting is then a move.</summary>
        Friend Shared Function SamePlaneDir(pln As Plane, n As Vector3d) As Boolean
            Return VLen(VCross(NormalOrZ(n), pln.Normal)) < 1.0E-10
        End Function

        ''' <summary>
        ''' A new curve: this one carried along a direction onto a plane. A planar curve onto a plane
        ''' parallel to its own is moved; each kind says what else it can do.
        ''' </summary>
        Public Overridable Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
        End Function

        ''' <summary>A copy of this curve moved as projecting its start point along the direction onto the plane moves it.</summary>
        Friend Function MovedOnto(pln As Plane, dir As Vector3d) As Curve
            Dim Sp As Point3d = StartPoint
            Return DirectCast(GetTransformedCopy(Matrix3d.Displacement(Sp.GetVectorTo(ProjPnt(Sp, pln, dir)))), Curve)
        End Function

        ''' <summary>The world box around the curve.</summary>
        Friend Function Box() As CrvBox
            Dim B As New CrvBox()
            Dim Pcs As List(Of CrvSeg) = Pieces()
            If Pcs.Count = 0 Then B.Add(OnlyPoint())
            For Each S In Pcs : S.AddTo(B) : Next
            Return B
        End Function

        ''' <summary>The parameters of points (each taken to its nearest place on the curve), sorted, ends and repeats left out.</summary>
        Friend Function SplitParams(pts As IEnumerable(Of Point3d)) As List(Of Double)
            Dim Res As New List(Of Double)
            Dim Cls As Boolean = Closed
            Dim Tol As Double = 0.000000001 * Math.Max(1.0, EndParam - StartParam)
            For Each P In pts
                Dim Prm As Double = GetParameterAtPoint(GetClosestPointTo(P, False))
                If Not Cls AndAlso (Prm <= StartParam + Tol OrElse Prm >= EndParam - Tol) Then Continue For
                If Cls AndAlso Prm >= EndParam - Tol Then Prm = StartParam
                If Res.Any(Function(Q) Math.Abs(Q - Prm) <= Tol) Then Continue For
                Res.Add(Prm)
            Next
            Res.Sort()
            Return Res
        End Function

        ''' <summary>
        ''' The parameter ranges the curve falls into when split at the parameters: from the start to
        ''' the first, between each, and from the last to the end; on a closed curve from each to the
        ''' next, the last running on round the start to the first.
        ''' </summary>
        Friend Function SplitRanges(prms As List(Of Double)) As List(Of Double())
            Dim Res As New List(Of Double())
            If Closed Then
                If prms.Count = 0 Then Res.Add(New Double() {StartParam, EndParam}) : Return Res
                For I As Integer = 0 To prms.Count - 2 : Res.Add(New Double() {prms(I), prms(I + 1)}) : Next
                Res.Add(New Double() {prms(prms.Count - 1), prms(0) + (EndParam - StartParam)})
                Return Res
            End If
            Dim Cur As Double = StartParam
            For Each P In prms : Res.Add(New Double() {Cur, P}) : Cur = P : Next
            Res.Add(New Double() {Cur, EndParam})
            Return Res
        End Function

        ''' <summary>The pieces of the curve from one parameter to another (past EndParam of a closed curve it goes on round from the start).</summary>
        Friend Function PiecesBetween(pa As Double, pb As Double) As List(Of CrvSeg)
            Dim Span As Double = EndParam - StartParam
            If pb > EndParam + 0.000000001 Then
                Dim Lst As List(Of CrvSeg) = PiecesBetween(pa, EndParam)
                Lst.AddRange(PiecesBetween(StartParam, pb - Span))
                Return Lst
            End If
            Dim Pcs As List(Of CrvSeg) = Pieces()
            Dim Res As New List(Of CrvSeg)
            If Pcs.Count = 0 Then Return Res
            Dim Ia As Integer, Ib As Integer
            Dim Ta As Double = Locate(pa, Pcs, Ia), Tb As Double = Locate(pb, Pcs, Ib)
            ' A parameter at the very start of a piece belongs to it, not to the end of the one before.
            If Ib > Ia AndAlso Math.Abs(Tb - Pcs(Ib).T0) < 1.0E-12 Then Ib -= 1 : Tb = Pcs(Ib).T1
            For I As Integer = Ia To Ib
                Dim S As CrvSeg = Pcs(I)
                Dim T0 As Double = If(I = Ia, Ta, S.T0), T1 As Double = If(I = Ib, Tb, S.T1)
                Res.Add(S.SubSeg(T0, T1))
            Next
            Return Res
        End Function

        ''' <summary>Splits the curve at the points (each taken to its nearest place on it) into new curves.</summary>
        Public Overridable Function GetSplitCurves(points As Point3dCollection) As DBObjectCollection
            Dim Pts As New List(Of Point3d)
            For Each P As Point3d In points : Pts.Add(P) : Next
            Dim Res As New DBObjectCollection()
            For Each Rng In SplitRanges(SplitParams(Pts))
                Dim Part As Curve = MakePart(Rng(0), Rng(1))
                Part.SetPropertiesFrom(Me)
                Res.Add(Part)
            Next
            Return Res
        End Function

        ''' <summary>The curves at a distance to the right of this one (left for a negative distance), outside any database.</summary>
        Public Function GetOffsetCurves(offsetDist As Double) As DBObjectCollection
            Dim Res As New DBObjectCollection()
            For Each E In OffsetParts(offsetDist) : Res.Add(E) : Next
            Return Res
        End Function

        ''' <summary>A new curve of this kind covering the parameters from pa to pb.</summary>
        Friend Overridable Function MakePart(pa As Double, pb As Double) As Curve
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
        End Function

        ''' <summary>The curves at a distance to the right of this one (left for a negative distance); each kind that can be offset says how.</summary>
        Friend Overridable Function OffsetParts(offsetDist As Double) As List(Of Entity)
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
        End Function

        ''' <summary>Runs the curve the other way.</summary>
        Public Overridable Sub ReverseCurve()
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
        End Sub
    End Class

End Namespace
