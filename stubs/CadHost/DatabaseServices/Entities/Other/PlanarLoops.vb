' Stand-in for the CAD host (not the real host API): closed outlines in a plane, for hatches, regions and extruded solids.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A point of a plane (compared exactly; PlnSnap makes near points the same).</summary>
    Friend Structure P2
        Friend ReadOnly X As Double
        Friend ReadOnly Y As Double

        Friend Sub New(x As Double, y As Double)
            Me.X = x : Me.Y = y
        End Sub

        Friend Function DistTo(o As P2) As Double
            Return Math.Sqrt((o.X - X) ^ 2 + (o.Y - Y) ^ 2)
        End Function
    End Structure

    ''' <summary>
    ''' A closed outline in a plane: vertices, each with the bulge of the edge that starts at it
    ''' (tan of a quarter of the arc's included angle, positive counter-clockwise). The last vertex
    ''' joins the first.
    ''' </summary>
    Friend NotInheritable Class PLoop
        Friend Pts As New List(Of P2)
        Friend Bulges As New List(Of Double)

        Friend Sub Add(p As P2, bulge As Double)
            Pts.Add(p) : Bulges.Add(bulge)
        End Sub

        Friend ReadOnly Property Count As Integer
            Get
                Return Pts.Count
            End Get
        End Property

        Friend ReadOnly Property HasArcs As Boolean
            Get
                Return Bulges.Any(Function(B) Math.Abs(B) > 1.0E-12)
            End Get
        End Property

        ''' <summary>The area, positive when the outline runs counter-clockwise.</summary>
        Friend Function Area() As Double
            Return BulgeArea(Pts.Select(Function(P) P.X).ToList(), Pts.Select(Function(P) P.Y).ToList(), Bulges)
        End Function

        Friend Function Copy() As PLoop
            Return New PLoop With {.Pts = New List(Of P2)(Pts), .Bulges = New List(Of Double)(Bulges)}
        End Function

        ''' <summary>The same outline run the other way.</summary>
        Friend Function Reversed() As PLoop
            Dim R As New PLoop()
            Dim N As Integer = Pts.Count
            For I As Integer = N - 1 To 0 Step -1
                ' The edge ending at vertex I (starting at I-1) becomes the edge starting at I, turned over.
                R.Add(Pts(I), -Bulges((I - 1 + N) Mod N))
            Next
            Return R
        End Function

        ''' <summary>The outline with each arc replaced by chords of at most 5 degrees.</summary>
        Friend Function Flattened() As List(Of P2)
            Dim Res As New List(Of P2)
            Dim N As Integer = Pts.Count
            For I As Integer = 0 To N - 1
                Res.Add(Pts(I))
                Dim B As Double = Bulges(I)
                If Math.Abs(B) < 1.0E-12 Then Continue For
                Dim P As P2 = Pts(I), Q As P2 = Pts((I + 1) Mod N)
                If P.DistTo(Q) < 1.0E-300 Then Continue For
                Dim Cx, Cy, R, A0, Theta As Double
                ArcOf(P, Q, B, Cx, Cy, R, A0, Theta)
                Dim Steps As Integer = Math.Max(2, CInt(Math.Ceiling(Math.Abs(Theta) / (5 * Math.PI / 180))))
                For K As Integer = 1 To Steps - 1
                    Dim A As Double = A0 + Theta * K / Steps
                    Res.Add(New P2(Cx + R * Math.Cos(A), Cy + R * Math.Sin(A)))
                Next
            Next
            Return Res
        End Function

        ''' <summary>The outline as straight edges only.</summary>
        Friend Function AsPolygon() As PLoop
            If Not HasArcs Then Return Copy()
            Dim R As New PLoop()
            For Each P In Flattened() : R.Add(P, 0) : Next
            Return R
        End Function

        ''' <summary>A point of the outline's edge, away from the vertices (for inside tests between outlines that do not cross).</summary>
        Friend Function EdgePoint() As P2
            Dim F As List(Of P2) = Flattened()
            Return New P2((F(0).X + F(1 Mod F.Count).X) / 2, (F(0).Y + F(1 Mod F.Count).Y) / 2)
        End Function
    End Class

    ''' <summary>Finds, among points already seen, one within a tolerance of a new point.</summary>
    Friend NotInheritable Class PlnSnap
        Private ReadOnly Tol As Double
        Private ReadOnly Cells As New Dictionary(Of Long, List(Of P2))

        Friend Sub New(tolerance As Double)
            Tol = Math.Max(tolerance, 1.0E-12)
        End Sub

        Private Function CellKey(ix As Long, iy As Long) As Long
            Return ix * 73856093L Xor iy * 19349663L
        End Function

        ''' <summary>The point seen before within the tolerance, or this one (then remembered).</summary>
        Friend Function Snap(p As P2) As P2
            Dim Ix As Long = CLng(Math.Floor(p.X / Tol)), Iy As Long = CLng(Math.Floor(p.Y / Tol))
            For Dx As Long = -1 To 1
                For Dy As Long = -1 To 1
                    Dim Lst As List(Of P2) = Nothing
                    If Cells.TryGetValue(CellKey(Ix + Dx, Iy + Dy), Lst) Then
                        For Each Q In Lst
                            If Q.DistTo(p) <= Tol Then Return Q
                        Next
                    End If
                Next
            Next
            Dim K As Long = CellKey(Ix, Iy)
            Dim Cell As List(Of P2) = Nothing
            If Not Cells.TryGetValue(K, Cell) Then Cell = New List(Of P2) : Cells(K) = Cell
            Cell.Add(p)
            Return p
        End Function
    End Class

    ''' <summary>One edge of a network or of a boolean result.</summary>
    Friend NotInheritable Class PEdge
        Friend P As P2
        Friend Q As P2
        Friend Bulge As Double
        Friend Used As Boolean

        ''' <summary>The direction the edge leaves P in (an arc leaves turned from its chord by half its angle).</summary>
        Friend Function StartAngle() As Double
            Return Math.Atan2(Q.Y - P.Y, Q.X - P.X) - 2 * Math.Atan(Bulge)
        End Function

        ''' <summary>The direction the edge arrives at Q in.</summary>
        Friend Function EndAngle() As Double
            Return Math.Atan2(Q.Y - P.Y, Q.X - P.X) + 2 * Math.Atan(Bulge)
        End Function
    End Class

    ''' <summary>
    ''' Outlines in the plane of a normal (object coordinates: X and Y along the normal's OCS axes,
    ''' the elevation along the normal): made from curves, combined by union, subtraction and
    ''' intersection, tested for containment, and turned back into world points.
    ''' </summary>
    Friend Module PlnOps

        ''' <summary>The tolerance for points of a set of outlines: 1e-9 of their size, at least 1e-9.</summary>
        Friend Function PlnTol(loops As IEnumerable(Of PLoop)) As Double
            Dim M As Double = 1
            For Each L In loops
                For Each P In L.Pts : M = Math.Max(M, Math.Max(Math.Abs(P.X), Math.Abs(P.Y))) : Next
            Next
            Return M * 0.000000001
        End Function

        ''' <summary>A world point in the plane's coordinates (the elevation through the normal comes back separately).</summary>
        Friend Function ToPlane(p As Point3d, ax As Vector3d, ay As Vector3d) As P2
            Return New P2(p.X * ax.X + p.Y * ax.Y + p.Z * ax.Z, p.X * ay.X + p.Y * ay.Y + p.Z * ay.Z)
        End Function

        ''' <summary>A point of the plane back in the world, at an elevation along the normal.</summary>
        Friend Function ToWorld(p As P2, ax As Vector3d, ay As Vector3d, n As Vector3d, elevation As Double) As Point3d
            Return New Point3d(ax.X * p.X + ay.X * p.Y + n.X * elevation, ax.Y * p.X + ay.Y * p.Y + n.Y * elevation, ax.Z * p.X + ay.Z * p.Y + n.Z * elevation)
        End Function

        ''' <summary>
        ''' A curve as edges of the plane: its straight and circular pieces, arcs over a half turn split
        ''' in two. closed tells whether the curve closes on itself.
        ''' </summary>
        Friend Function CurveEdges(crv As Curve, n As Vector3d, ByRef closed As Boolean, ByRef elevation As Double) As List(Of PEdge)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(n, Ax, Ay)
            Dim Res As New List(Of PEdge)
            For Each S As CrvSeg In crv.CrvSegs()
                If Not S.IsArc Then
                    Dim A As Point3d = PntAdd(S.P0, Scale3(S.U, S.T0)), B As Point3d = PntAdd(S.P0, Scale3(S.U, S.T1))
                    elevation = Dot3(PntSub(A, Point3d.Origin), n)
                    Res.Add(New PEdge With {.P = ToPlane(A, Ax, Ay), .Q = ToPlane(B, Ax, Ay)})
                Else
                    Dim Sgn As Double = If(Dot3(S.FrameNormal, n) < 0, -1.0, 1.0)
                    Dim Parts As Integer = If(Math.Abs(S.Sw) > Math.PI + 0.000000001, 2, 1)
                    For K As Integer = 0 To Parts - 1
                        Dim A0 As Double = S.A0 + S.Sw * K / Parts, A1 As Double = S.A0 + S.Sw * (K + 1) / Parts
                        Dim Pa As Point3d = PntAdd(S.C, Add3(Scale3(S.Ax, S.R * Math.Cos(A0)), Scale3(S.Ay, S.R * Math.Sin(A0))))
                        Dim Pb As Point3d = PntAdd(S.C, Add3(Scale3(S.Ax, S.R * Math.Cos(A1)), Scale3(S.Ay, S.R * Math.Sin(A1))))
                        elevation = Dot3(PntSub(Pa, Point3d.Origin), n)
                        Res.Add(New PEdge With {.P = ToPlane(Pa, Ax, Ay), .Q = ToPlane(Pb, Ax, Ay), .Bulge = Sgn * Math.Tan((A1 - A0) / 4)})
                    Next
                End If
            Next
            If Res.Count = 0 Then closed = False : Return Res
            Dim Tol As Double = PlnTol({LoopOf(Res)}) * 1000
            closed = crv.Closed OrElse Res(0).P.DistTo(Res(Res.Count - 1).Q) <= Tol
            ' A closed curve ends exactly where it starts.
            If closed Then Res(Res.Count - 1).Q = Res(0).P
            Return Res
        End Function

        ''' <summary>The circle of an edge with a bulge: centre, radius, the angle of the start point and the signed included angle.</summary>
        Friend Sub ArcOf(p As P2, q As P2, bulge As Double, ByRef cx As Double, ByRef cy As Double, ByRef r As Double, ByRef a0 As Double, ByRef theta As Double)
            Dim Chord As Double = p.DistTo(q)
            theta = 4 * Math.Atan(bulge)
            r = Chord / (2 * Math.Sin(Math.Abs(theta) / 2))
            Dim Ux As Double = (q.X - p.X) / Chord, Uy As Double = (q.Y - p.Y) / Chord
            Dim H As Double = (Chord / 2) * (1 - bulge * bulge) / (2 * bulge)
            cx = (p.X + q.X) / 2 - Uy * H : cy = (p.Y + q.Y) / 2 + Ux * H
            a0 = Math.Atan2(p.Y - cy, p.X - cx)
        End Sub

        ''' <summary>A closed run of edges as an outline.</summary>
        Friend Function LoopOf(edges As List(Of PEdge)) As PLoop
            Dim L As New PLoop()
            For Each E In edges
                If E.P.DistTo(E.Q) <= 1.0E-12 AndAlso Math.Abs(E.Bulge) < 1.0E-12 Then Continue For
                L.Add(E.P, E.Bulge)
            Next
            Return L
        End Function

        ''' <summary>True when two straight edges of a polygon cross (edges that share a vertex do not count).</summary>
        Friend Function SelfCrosses(poly As List(Of P2)) As Boolean
            Dim N As Integer = poly.Count
            For I As Integer = 0 To N - 1
                For J As Integer = I + 1 To N - 1
                    If J = I + 1 OrElse (I = 0 AndAlso J = N - 1) Then Continue For
                    If SegsCross(poly(I), poly((I + 1) Mod N), poly(J), poly((J + 1) Mod N)) Then Return True
                Next
            Next
            Return False
        End Function

        Private Function Orient(a As P2, b As P2, c As P2) As Double
            Return (b.X - a.X) * (c.Y - a.Y) - (b.Y - a.Y) * (c.X - a.X)
        End Function

        Private Function SegsCross(a As P2, b As P2, c As P2, d As P2) As Boolean
            Dim D1 As Double = Orient(c, d, a), D2 As Double = Orient(c, d, b), D3 As Double = Orient(a, b, c), D4 As Double = Orient(a, b, d)
            Return ((D1 > 0 AndAlso D2 < 0) OrElse (D1 < 0 AndAlso D2 > 0)) AndAlso ((D3 > 0 AndAlso D4 < 0) OrElse (D3 < 0 AndAlso D4 > 0))
        End Function

        ''' <summary>
        ''' The bounded faces of a network of edges that meet at their ends: ends within the tolerance
        ''' are joined, dangling edges dropped, and each face traced with the sharpest left turn at
        ''' every junction; faces running counter-clockwise are the bounded ones.
        ''' </summary>
        Friend Function NetworkFaces(edges As List(Of PEdge), tol As Double) As List(Of PLoop)
            Dim Snp As New PlnSnap(tol)
            Dim Half As New List(Of PEdge)
            For Each E In edges
                Dim P As P2 = Snp.Snap(E.P), Q As P2 = Snp.Snap(E.Q)
                If P.Equals(Q) Then Continue For
                Half.Add(New PEdge With {.P = P, .Q = Q, .Bulge = E.Bulge})
                Half.Add(New PEdge With {.P = Q, .Q = P, .Bulge = -E.Bulge})
            Next
            ' Drop dangling edges until every junction has two or more.
            Dim Changed As Boolean = True
            While Changed
                Changed = False
                Dim Deg As New Dictionary(Of P2, Integer)
                For Each H In Half
                    Dim C As Integer = 0
                    Deg.TryGetValue(H.P, C) : Deg(H.P) = C + 1
                Next
                Dim Keep As List(Of PEdge) = Half.Where(Function(H) Deg(H.P) >= 2 AndAlso Deg(H.Q) >= 2).ToList()
                If Keep.Count <> Half.Count Then Half = Keep : Changed = True
            End While
            Dim Out As New Dictionary(Of P2, List(Of PEdge))
            For Each H In Half
                Dim Lst As List(Of PEdge) = Nothing
                If Not Out.TryGetValue(H.P, Lst) Then Lst = New List(Of PEdge) : Out(H.P) = Lst
                Lst.Add(H)
            Next
            Dim Faces As New List(Of PLoop)
            For Each Start In Half
                If Start.Used Then Continue For
                Dim Run As New List(Of PEdge)
                Dim Cur As PEdge = Start
                Dim Guard As Integer = Half.Count + 1
                Do
                    Cur.Used = True : Run.Add(Cur)
                    Cur = NextLeft(Cur, Out(Cur.Q))
                    Guard -= 1
                Loop While Cur IsNot Nothing AndAlso Not Cur.Used AndAlso Guard > 0
                If Cur Is Start Then
                    Dim L As PLoop = LoopOf(Run)
                    If L.Count >= 1 AndAlso L.Area() > tol * tol Then Faces.Add(L)
                End If
            Next
            Return Faces
        End Function

        ''' <summary>Of the edges leaving a junction, the one turning most to the left after arriving along an edge.</summary>
        Private Function NextLeft(arrive As PEdge, leaving As List(Of PEdge)) As PEdge
            Dim Back As Double = arrive.EndAngle() + Math.PI
            Dim Best As PEdge = Nothing, BestTurn As Double = Double.MaxValue
            For Each E In leaving
                If E.Q.Equals(arrive.P) AndAlso Math.Abs(E.Bulge + arrive.Bulge) < 1.0E-12 AndAlso leaving.Count > 1 Then Continue For
                ' Clockwise angle from the way back to this edge: the smallest is the sharpest left turn.
                Dim Turn As Double = Back - E.StartAngle()
                While Turn <= 1.0E-12 : Turn += 2 * Math.PI : End While
                While Turn > 2 * Math.PI + 1.0E-12 : Turn -= 2 * Math.PI : End While
                If Turn < BestTurn Then BestTurn = Turn : Best = E
            Next
            Return Best
        End Function

        ''' <summary>Even-odd test of a point against a set of polygons.</summary>
        Friend Function InsideAll(p As P2, polys As List(Of List(Of P2))) As Boolean
            Dim Inside As Boolean = False
            For Each Poly In polys
                Dim N As Integer = Poly.Count
                Dim J As Integer = N - 1
                For I As Integer = 0 To N - 1
                    Dim A As P2 = Poly(I), B As P2 = Poly(J)
                    If (A.Y > p.Y) <> (B.Y > p.Y) AndAlso p.X < (B.X - A.X) * (p.Y - A.Y) / (B.Y - A.Y) + A.X Then Inside = Not Inside
                    J = I
                Next
            Next
            Return Inside
        End Function

        ''' <summary>Turns the outlines so that each runs counter-clockwise when it is inside an even number of the others, clockwise otherwise.</summary>
        Friend Function Oriented(loops As List(Of PLoop)) As List(Of PLoop)
            Dim Polys As List(Of List(Of P2)) = loops.Select(Function(L) L.Flattened()).ToList()
            Dim Res As New List(Of PLoop)
            For I As Integer = 0 To loops.Count - 1
                Dim Pt As P2 = loops(I).EdgePoint()
                Dim Depth As Integer = 0
                For J As Integer = 0 To loops.Count - 1
                    If J <> I AndAlso InsideAll(Pt, New List(Of List(Of P2)) From {Polys(J)}) Then Depth += 1
                Next
                Dim WantCcw As Boolean = (Depth Mod 2 = 0)
                Res.Add(If((loops(I).Area() > 0) = WantCcw, loops(I).Copy(), loops(I).Reversed()))
            Next
            Return Res
        End Function

        ''' <summary>The area inside the outlines by the even-odd rule (islands inside holes count again).</summary>
        Friend Function EvenOddArea(loops As List(Of PLoop)) As Double
            Return Oriented(loops).Sum(Function(L) L.Area())
        End Function

        Private Enum EdgeSide
            Outside
            Inside
            SameWay
            OtherWay
        End Enum

        ''' <summary>
        ''' Union (op 0), intersection (op 1) or subtraction (op 2, a minus b) of two sets of outlines,
        ''' by the even-odd rule. Arcs are first replaced by chords of at most 5 degrees; the edges of
        ''' both are split where they meet, each piece kept or dropped by where it lies against the
        ''' other set, and the kept pieces joined into outlines (counter-clockwise outside, clockwise
        ''' around holes, straight runs merged).
        ''' </summary>
        Friend Function Combine(a As List(Of PLoop), b As List(Of PLoop), op As Integer) As List(Of PLoop)
            Dim Ra As List(Of List(Of P2)) = Oriented(a.Select(Function(L) L.AsPolygon()).ToList()).Select(Function(L) L.Pts).ToList()
            Dim Rb As List(Of List(Of P2)) = Oriented(b.Select(Function(L) L.AsPolygon()).ToList()).Select(Function(L) L.Pts).ToList()
            Dim Tol As Double = PlnTol(a.Concat(b))
            Dim SegA As List(Of P2()) = Edges(Ra), SegB As List(Of P2()) = Edges(Rb)
            Dim CutA As List(Of List(Of Tuple(Of Double, P2))) = SegA.Select(Function(S) New List(Of Tuple(Of Double, P2))).ToList()
            Dim CutB As List(Of List(Of Tuple(Of Double, P2))) = SegB.Select(Function(S) New List(Of Tuple(Of Double, P2))).ToList()
            For I As Integer = 0 To SegA.Count - 1
                For J As Integer = 0 To SegB.Count - 1
                    Meet(SegA(I), SegB(J), CutA(I), CutB(J), Tol)
                Next
            Next
            Dim Snp As New PlnSnap(Tol)
            Dim PcsA As List(Of P2()) = Split(SegA, CutA, Snp), PcsB As List(Of P2()) = Split(SegB, CutB, Snp)
            Dim DirB As New HashSet(Of Tuple(Of P2, P2))(PcsB.Select(Function(S) Tuple.Create(S(0), S(1))))
            Dim DirA As New HashSet(Of Tuple(Of P2, P2))(PcsA.Select(Function(S) Tuple.Create(S(0), S(1))))
            Dim Kept As New List(Of PEdge)
            For Each S In PcsA
                Dim Side As EdgeSide = SideOf(S, DirB, Rb)
                Select Case op
                    Case 0 : If Side = EdgeSide.Outside OrElse Side = EdgeSide.SameWay Then Kept.Add(New PEdge With {.P = S(0), .Q = S(1)})
                    Case 1 : If Side = EdgeSide.Inside OrElse Side = EdgeSide.SameWay Then Kept.Add(New PEdge With {.P = S(0), .Q = S(1)})
                    Case Else : If Side = EdgeSide.Outside OrElse Side = EdgeSide.OtherWay Then Kept.Add(New PEdge With {.P = S(0), .Q = S(1)})
                End Select
            Next
            For Each S In PcsB
                Dim Side As EdgeSide = SideOf(S, DirA, Ra)
                Select Case op
                    Case 0 : If Side = EdgeSide.Outside Then Kept.Add(New PEdge With {.P = S(0), .Q = S(1)})
                    Case 1 : If Side = EdgeSide.Inside Then Kept.Add(New PEdge With {.P = S(0), .Q = S(1)})
                    Case Else : If Side = EdgeSide.Inside Then Kept.Add(New PEdge With {.P = S(1), .Q = S(0)})
                End Select
            Next
            Return Chain(Kept, Tol)
        End Function

        ''' <summary>The edges of the polygons as point pairs.</summary>
        Private Function Edges(polys As List(Of List(Of P2))) As List(Of P2())
            Dim Res As New List(Of P2())
            For Each Poly In polys
                For I As Integer = 0 To Poly.Count - 1
                    Res.Add(New P2() {Poly(I), Poly((I + 1) Mod Poly.Count)})
                Next
            Next
            Return Res
        End Function

        Private Function Crs(ax As Double, ay As Double, bx As Double, by As Double) As Double
            Return ax * by - ay * bx
        End Function

        ''' <summary>Where two edges meet: each gets the cut (its own parameter and the point), points at their ends taken as they are.</summary>
        Private Sub Meet(a As P2(), b As P2(), cutA As List(Of Tuple(Of Double, P2)), cutB As List(Of Tuple(Of Double, P2)), tol As Double)
            If Math.Max(a(0).X, a(1).X) < Math.Min(b(0).X, b(1).X) - tol OrElse Math.Max(b(0).X, b(1).X) < Math.Min(a(0).X, a(1).X) - tol Then Return
            If Math.Max(a(0).Y, a(1).Y) < Math.Min(b(0).Y, b(1).Y) - tol OrElse Math.Max(b(0).Y, b(1).Y) < Math.Min(a(0).Y, a(1).Y) - tol Then Return
            Dim Dx As Double = a(1).X - a(0).X, Dy As Double = a(1).Y - a(0).Y
            Dim Ex As Double = b(1).X - b(0).X, Ey As Double = b(1).Y - b(0).Y
            Dim La As Double = Math.Sqrt(Dx * Dx + Dy * Dy), Lb As Double = Math.Sqrt(Ex * Ex + Ey * Ey)
            If La < tol OrElse Lb < tol Then Return
            Dim Den As Double = Crs(Dx, Dy, Ex, Ey)
            Dim Rx As Double = b(0).X - a(0).X, Ry As Double = b(0).Y - a(0).Y
            If Math.Abs(Den) > 1.0E-12 * La * Lb Then
                Dim T As Double = Crs(Rx, Ry, Ex, Ey) / Den, U As Double = Crs(Rx, Ry, Dx, Dy) / Den
                Dim Tt As Double = tol / La, Tu As Double = tol / Lb
                If T < -Tt OrElse T > 1 + Tt OrElse U < -Tu OrElse U > 1 + Tu Then Return
                Dim P As P2
                If Math.Abs(U) <= Tu Then
                    P = b(0)
                ElseIf Math.Abs(U - 1) <= Tu Then
                    P = b(1)
                ElseIf Math.Abs(T) <= Tt Then
                    P = a(0)
                ElseIf Math.Abs(T - 1) <= Tt Then
                    P = a(1)
                Else
                    P = New P2(a(0).X + T * Dx, a(0).Y + T * Dy)
                End If
                If T > Tt AndAlso T < 1 - Tt Then cutA.Add(Tuple.Create(T, P))
                If U > Tu AndAlso U < 1 - Tu Then cutB.Add(Tuple.Create(U, P))
            Else
                ' Parallel: only edges on one line share pieces; each is cut at the other's ends.
                If Math.Abs(Crs(Rx, Ry, Dx, Dy)) / La > tol Then Return
                For Each Q In b
                    Dim T As Double = ((Q.X - a(0).X) * Dx + (Q.Y - a(0).Y) * Dy) / (La * La)
                    If T > tol / La AndAlso T < 1 - tol / La Then cutA.Add(Tuple.Create(T, Q))
                Next
                For Each Q In a
                    Dim U As Double = ((Q.X - b(0).X) * Ex + (Q.Y - b(0).Y) * Ey) / (Lb * Lb)
                    If U > tol / Lb AndAlso U < 1 - tol / Lb Then cutB.Add(Tuple.Create(U, Q))
                Next
            End If
        End Sub

        ''' <summary>The edges cut at their cuts, every end snapped, pieces of no length dropped.</summary>
        Private Function Split(segs As List(Of P2()), cuts As List(Of List(Of Tuple(Of Double, P2))), snp As PlnSnap) As List(Of P2())
            Dim Res As New List(Of P2())
            For I As Integer = 0 To segs.Count - 1
                Dim Pts As New List(Of P2) From {snp.Snap(segs(I)(0))}
                For Each C In cuts(I).OrderBy(Function(T) T.Item1)
                    Pts.Add(snp.Snap(C.Item2))
                Next
                Pts.Add(snp.Snap(segs(I)(1)))
                For K As Integer = 0 To Pts.Count - 2
                    If Not Pts(K).Equals(Pts(K + 1)) Then Res.Add(New P2() {Pts(K), Pts(K + 1)})
                Next
            Next
            Return Res
        End Function

        Private Function SideOf(s As P2(), otherDir As HashSet(Of Tuple(Of P2, P2)), otherPolys As List(Of List(Of P2))) As EdgeSide
            If otherDir.Contains(Tuple.Create(s(0), s(1))) Then Return EdgeSide.SameWay
            If otherDir.Contains(Tuple.Create(s(1), s(0))) Then Return EdgeSide.OtherWay
            Dim Mid As New P2((s(0).X + s(1).X) / 2, (s(0).Y + s(1).Y) / 2)
            Return If(InsideAll(Mid, otherPolys), EdgeSide.Inside, EdgeSide.Outside)
        End Function

        ''' <summary>Joins edges end to start into outlines, turning most to the left where several go on.</summary>
        Private Function Chain(edges As List(Of PEdge), tol As Double) As List(Of PLoop)
            Dim Out As New Dictionary(Of P2, List(Of PEdge))
            For Each E In edges
                Dim Lst As List(Of PEdge) = Nothing
                If Not Out.TryGetValue(E.P, Lst) Then Lst = New List(Of PEdge) : Out(E.P) = Lst
                Lst.Add(E)
            Next
            Dim Res As New List(Of PLoop)
            For Each Start In edges
                If Start.Used Then Continue For
                Dim Pts As New List(Of P2)
                Dim Cur As PEdge = Start
                Do
                    Cur.Used = True : Pts.Add(Cur.P)
                    Dim Lst As List(Of PEdge) = Nothing
                    If Not Out.TryGetValue(Cur.Q, Lst) Then Exit Do
                    Dim Nxt As PEdge = NextLeft(Cur, Lst.Where(Function(E) Not E.Used).ToList())
                    If Nxt Is Nothing Then Exit Do
                    Cur = Nxt
                Loop
                Dim L As PLoop = Simplified(Pts, tol)
                If L.Count >= 3 AndAlso Math.Abs(L.Area()) > tol * tol Then Res.Add(L)
            Next
            Return Res
        End Function

        ''' <summary>An outline without repeated points and without points in the middle of a straight run.</summary>
        Private Function Simplified(pts As List(Of P2), tol As Double) As PLoop
            Dim Lst As New List(Of P2)(pts)
            Dim Changed As Boolean = True
            While Changed AndAlso Lst.Count >= 3
                Changed = False
                For I As Integer = 0 To Lst.Count - 1
                    Dim A As P2 = Lst((I - 1 + Lst.Count) Mod Lst.Count), B As P2 = Lst(I), C As P2 = Lst((I + 1) Mod Lst.Count)
                    Dim Lac As Double = A.DistTo(C)
                    If B.DistTo(A) <= tol OrElse (Lac > tol AndAlso Math.Abs(Orient(A, C, B)) / Lac <= tol AndAlso
                        (B.X - A.X) * (C.X - A.X) + (B.Y - A.Y) * (C.Y - A.Y) > 0 AndAlso B.DistTo(A) < Lac) Then
                        Lst.RemoveAt(I) : Changed = True : Exit For
                    End If
                Next
            End While
            Dim L As New PLoop()
            For Each P In Lst : L.Add(P, 0) : Next
            Return L
        End Function
    End Module

End Namespace
