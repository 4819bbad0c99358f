' Stand-in for the CAD host (not the real host API): the planar region (REGION), made from curves and combined.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Public Enum BooleanOperationType
        BoolUnite = 0
        BoolIntersect = 1
        BoolSubtract = 2
    End Enum

    ''' <summary>
    ''' A flat area bounded by closed outlines (lines and arcs) in the plane of its normal: outlines
    ''' running counter-clockwise about the normal bound it, clockwise ones are its holes. Areas of
    ''' outlines with arcs are exact; a boolean operation first replaces arcs by chords of at most 5
    ''' degrees (so a united or subtracted circle becomes a fine polygon).
    ''' </summary>
    Partial Public Class Region
        Inherits Entity

        Private Loops As New List(Of PLoop)
        Private Nrm As New Vector3d(0, 0, 1)
        Private Elv As Double

        Public Sub New()
        End Sub

        Public ReadOnly Property Normal As Vector3d
            Get
                Return Nrm
            End Get
        End Property

        ''' <summary>True when the region has no area (an empty result of a boolean operation).</summary>
        Public ReadOnly Property IsNull As Boolean
            Get
                Return Loops.Count = 0
            End Get
        End Property

        Public ReadOnly Property Area As Double
            Get
                Return Math.Abs(Loops.Sum(Function(L) L.Area()))
            End Get
        End Property

        Public ReadOnly Property Perimeter As Double
            Get
                Return Loops.Sum(Function(L) LoopLength(L))
            End Get
        End Property

        Private Shared Function LoopLength(l As PLoop) As Double
            Dim S As Double = 0
            For I As Integer = 0 To l.Count - 1
                Dim P As P2 = l.Pts(I), Q As P2 = l.Pts((I + 1) Mod l.Count)
                Dim Ch As Double = P.DistTo(Q), B As Double = l.Bulges(I)
                If Math.Abs(B) < 1.0E-12 Then
                    S += Ch
                Else
                    Dim Th As Double = Math.Abs(4 * Math.Atan(B))
                    S += Th * Ch / (2 * Math.Sin(Th / 2))
                End If
            Next
            Return S
        End Function

        ''' <summary>The plane normal of curves: that of their first arc (a polyline's own normal for its arcs), else of three points not in line turned towards +Z, else world Z.</summary>
        Private Shared Function PlaneNormal(crvs As List(Of Curve)) As Vector3d
            Dim Pts As New List(Of Point3d)
            For Each Crv In crvs
                For Each S As CrvSeg In Crv.CrvSegs()
                    If S.IsArc Then Return If(TypeOf Crv Is Polyline, DirectCast(Crv, Polyline).Normal, If(TypeOf Crv Is Polyline2d, DirectCast(Crv, Polyline2d).Normal, S.FrameNormal))
                    Pts.Add(PntAdd(S.P0, Scale3(S.U, S.T0))) : Pts.Add(PntAdd(S.P0, Scale3(S.U, S.T1)))
                Next
            Next
            For I As Integer = 1 To Pts.Count - 1
                Dim A As Vector3d = PntSub(Pts(I), Pts(0))
                For J As Integer = I + 1 To Pts.Count - 1
                    Dim N As Vector3d = Cross3(A, PntSub(Pts(J), Pts(0)))
                    If Len3(N) > 0.000001 * Len3(A) * Len3(PntSub(Pts(J), Pts(0))) AndAlso Len3(N) > 0 Then Return Upward(Unit3(N))
                Next
            Next
            Return New Vector3d(0, 0, 1)
        End Function

        Private Shared Function Upward(n As Vector3d) As Vector3d
            If n.Z < -0.000000001 OrElse (Math.Abs(n.Z) <= 0.000000001 AndAlso (n.Y < -0.000000001 OrElse (Math.Abs(n.Y) <= 0.000000001 AndAlso n.X < 0))) Then Return Scale3(n, -1)
            Return n
        End Function

        ''' <summary>
        ''' Regions from curves: each closed curve gives one region, and curves meeting end to end
        ''' give one region for each smallest closed area they bound. A closed polyline that crosses
        ''' itself is refused.
        ''' </summary>
        Public Shared Function CreateFromCurves(curveSegments As DBObjectCollection) As DBObjectCollection
            Dim Crvs As New List(Of Curve)
            For Each Obj As DBObject In curveSegments
                Dim Crv As Curve = TryCast(Obj, Curve)
                If Crv Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
                Crvs.Add(Crv)
            Next
            Dim Res As New DBObjectCollection()
            If Crvs.Count = 0 Then Return Res
            Dim N As Vector3d = PlaneNormal(Crvs)
            Dim Net As New List(Of PEdge)
            Dim NetElv As Double = 0
            For Each Crv In Crvs
                Dim Cls As Boolean, E As Double
                Dim Es As List(Of PEdge) = CurveEdges(Crv, N, Cls, E)
                If Es.Count = 0 Then Continue For
                If Cls Then
                    Dim Lp As PLoop = LoopOf(Es)
                    If SelfCrosses(Lp.Flattened()) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
                    If Math.Abs(Lp.Area()) <= 0 Then Continue For
                    If Lp.Area() < 0 Then Lp = Lp.Reversed()
                    Res.Add(NewRegion(Crv, Lp, N, E))
                Else
                    If Net.Count = 0 Then NetElv = E
                    Net.AddRange(Es)
                End If
            Next
            If Net.Count > 0 Then
                For Each Face In NetworkFaces(Net, PlnTol({LoopOf(Net)}) * 1000)
                    Res.Add(NewRegion(Crvs(0), Face, N, NetElv))
                Next
            End If
            Return Res
        End Function

        Private Shared Function NewRegion(props As Entity, lp As PLoop, n As Vector3d, elevation As Double) As Region
            Dim Reg As New Region() With {.Nrm = n, .Elv = elevation}
            Reg.SetPropertiesFrom(props)
            Reg.Loops.Add(lp)
            Return Reg
        End Function

        ''' <summary>Another region's outlines in this one's plane coordinates (they must lie in the same plane).</summary>
        Private Function LoopsFrom(other As Region) As List(Of PLoop)
            If Math.Abs(Math.Abs(Dot3(other.Nrm, Nrm)) - 1) > 0.000001 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eNonCoplanarGeometry")
            Dim Ax As Vector3d, Ay As Vector3d, Bx As Vector3d, By As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            OcsAxes(other.Nrm, Bx, By)
            Dim Flip As Boolean = Dot3(other.Nrm, Nrm) < 0
            Dim Res As New List(Of PLoop)
            For Each Lp In other.Loops
                Dim R As New PLoop()
                For I As Integer = 0 To Lp.Count - 1
                    R.Add(ToPlane(ToWorld(Lp.Pts(I), Bx, By, other.Nrm, other.Elv), Ax, Ay), If(Flip, -Lp.Bulges(I), Lp.Bulges(I)))
                Next
                Res.Add(R)
            Next
            Return Res
        End Function

        ''' <summary>Unites, intersects or subtracts another region into this one; the other is left empty.</summary>
        Public Sub BooleanOperation(operation As BooleanOperationType, otherRegion As Region)
            If otherRegion Is Nothing OrElse otherRegion Is Me Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Dim Other As List(Of PLoop) = LoopsFrom(otherRegion)
            If Other.Count > 0 OrElse operation = BooleanOperationType.BoolIntersect Then
                If Loops.Count = 0 Then
                    If operation = BooleanOperationType.BoolUnite Then Loops = Other
                Else
                    Loops = Combine(Loops, Other, CInt(operation))
                End If
            End If
            otherRegion.Loops = New List(Of PLoop)
        End Sub

        ''' <summary>The boundary as curves in the world: circles for whole circles, else lines and arcs.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Res As New List(Of Entity)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            For Each Lp In Loops
                Dim Whole As Boolean = Lp.Count = 2 AndAlso Math.Abs(Lp.Bulges(0) - Lp.Bulges(1)) < 0.000000001 AndAlso Math.Abs(Math.Abs(Lp.Bulges(0)) - 1) < 0.000000001
                If Whole Then
                    Dim Cen As New P2((Lp.Pts(0).X + Lp.Pts(1).X) / 2, (Lp.Pts(0).Y + Lp.Pts(1).Y) / 2)
                    Dim Cir As New Circle(ToWorld(Cen, Ax, Ay, Nrm, Elv), Nrm, Lp.Pts(0).DistTo(Lp.Pts(1)) / 2)
                    Cir.SetPropertiesFrom(Me)
                    Res.Add(Cir)
                    Continue For
                End If
                For I As Integer = 0 To Lp.Count - 1
                    Dim P As P2 = Lp.Pts(I), Q As P2 = Lp.Pts((I + 1) Mod Lp.Count), B As Double = Lp.Bulges(I)
                    Dim Ent As Entity
                    If Math.Abs(B) < 1.0E-12 Then
                        Ent = New Line(ToWorld(P, Ax, Ay, Nrm, Elv), ToWorld(Q, Ax, Ay, Nrm, Elv))
                    Else
                        Dim Cx, Cy, R, A0, Theta As Double
                        ArcOf(P, Q, B, Cx, Cy, R, A0, Theta)
                        ' An arc runs counter-clockwise: a clockwise edge is the arc from its end to its start.
                        Dim S0 As Double = If(Theta > 0, A0, A0 + Theta), S1 As Double = If(Theta > 0, A0 + Theta, A0)
                        Ent = New Arc(ToWorld(New P2(Cx, Cy), Ax, Ay, Nrm, Elv), Nrm, R, AngleInPlane(Nrm, Add3(Scale3(Ax, Math.Cos(S0)), Scale3(Ay, Math.Sin(S0)))),
                                      AngleInPlane(Nrm, Add3(Scale3(Ax, Math.Cos(S1)), Scale3(Ay, Math.Sin(S1)))))
                    End If
                    Ent.SetPropertiesFrom(Me)
                    Res.Add(Ent)
                Next
            Next
            Return Res
        End Function

        ''' <summary>Moves, turns, scales or mirrors the region (a mirror turns its outlines over).</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Dim N2 As Vector3d = Unit3(XfVec(transform, Nrm))
            Dim Bx As Vector3d, By As Vector3d
            OcsAxes(N2, Bx, By)
            ' In the new plane the outlines keep their turning sense unless the transform mirrors within the plane.
            Dim Flip As Boolean = Dot3(Cross3(XfVec(transform, Ax), XfVec(transform, Ay)), N2) < 0
            Dim NewLoops As New List(Of PLoop)
            Dim E2 As Double = Elv
            For Each Lp In Loops
                Dim R As New PLoop()
                For I As Integer = 0 To Lp.Count - 1
                    Dim W As Point3d = XfPnt(transform, ToWorld(Lp.Pts(I), Ax, Ay, Nrm, Elv))
                    R.Add(ToPlane(W, Bx, By), If(Flip, -Lp.Bulges(I), Lp.Bulges(I)))
                    E2 = Dot3(PntSub(W, Point3d.Origin), N2)
                Next
                NewLoops.Add(If(Flip, R.Reversed(), R))
            Next
            Loops = NewLoops : Nrm = N2 : Elv = E2
        End Sub

        ''' <summary>The outlines as world points (arcs as chords of at most 5 degrees), for extents and extrusion.</summary>
        Friend Function WorldOutlines() As List(Of List(Of Point3d))
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Return Loops.Select(Function(L) L.Flattened().Select(Function(P) ToWorld(P, Ax, Ay, Nrm, Elv)).ToList()).ToList()
        End Function

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(WorldOutlines().SelectMany(Function(L) L))
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "REGION"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "area " & Num(Area) & " perimeter " & Num(Perimeter) & " outlines " & Loops.Count & " elevation " & Num(Elv)
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Region = DirectCast(MyBase.CloneForUndo(), Region)
            Copy.Loops = Loops.Select(Function(L) L.Copy()).ToList()
            Return Copy
        End Function
    End Class

End Namespace
