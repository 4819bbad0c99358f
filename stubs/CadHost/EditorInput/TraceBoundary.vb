' Stand-in for the CAD host (not the real host API): the editor's boundary tracing (the host's BOUNDARY).
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace IntelliCAD.EditorInput

    Partial Public Class Editor

        ''' <summary>A piece of the plan arrangement: straight, or a circular arc running Ccw or clockwise.</summary>
        Private NotInheritable Class BndEdge
            Public P0, P1 As Point2d
            Public IsArc, Ccw As Boolean
            Public Cen As Point2d
            Public R, A0, Sw As Double

            ''' <summary>The point at a parameter: a fraction of a line, an angle along an arc.</summary>
            Public Function PointAt(t As Double) As Point2d
                If Not IsArc Then Return New Point2d(P0.X + (P1.X - P0.X) * t, P0.Y + (P1.Y - P0.Y) * t)
                Dim A As Double = A0 + If(Ccw, t, -t)
                Return New Point2d(Cen.X + R * Math.Cos(A), Cen.Y + R * Math.Sin(A))
            End Function

            Public ReadOnly Property EndParam As Double
                Get
                    Return If(IsArc, Sw, 1.0)
                End Get
            End Property

            ''' <summary>The piece between two parameters.</summary>
            Public Function Part(t0 As Double, t1 As Double) As BndEdge
                Dim E As New BndEdge() With {.IsArc = IsArc, .Ccw = Ccw, .Cen = Cen, .R = R, .P0 = PointAt(t0), .P1 = PointAt(t1)}
                If IsArc Then E.A0 = A0 + If(Ccw, t0, -t0) : E.Sw = t1 - t0
                Return E
            End Function

            ''' <summary>The direction of travel at the start (forward) or, backwards, at the end.</summary>
            Public Function StartDir(forward As Boolean) As Double
                If Not IsArc Then
                    Return If(forward, Math.Atan2(P1.Y - P0.Y, P1.X - P0.X), Math.Atan2(P0.Y - P1.Y, P0.X - P1.X))
                End If
                Dim A As Double = If(forward, A0, A0 + If(Ccw, Sw, -Sw))
                Dim GoesCcw As Boolean = (Ccw = forward)
                Return If(GoesCcw, Math.Atan2(Math.Cos(A), -Math.Sin(A)), Math.Atan2(-Math.Cos(A), Math.Sin(A)))
            End Function

            ''' <summary>Points along the piece in the direction of travel, without its last point.</summary>
            Public Function Samples(forward As Boolean) As List(Of Point2d)
                Dim Res As New List(Of Point2d)
                Dim N As Integer = If(IsArc, Math.Max(2, CInt(Math.Ceiling(Sw / (Math.PI / 36)))), 1)
                For I As Integer = 0 To N - 1
                    Dim T As Double = EndParam * If(forward, I / N, 1 - I / N)
                    Res.Add(PointAt(T))
                Next
                Return Res
            End Function
        End Class

        ''' <summary>A piece run in one direction.</summary>
        Private Structure BndHalf
            Public Edge As Integer
            Public Forward As Boolean
        End Structure

        ''' <summary>
        ''' The closed outline around the seed point that the lines, arcs, circles and polylines of the
        ''' layouts make where they meet (plan view): the smallest such region holding the point,
        ''' returned as a closed polyline (arcs as bulges), not added to the drawing. Empty when the
        ''' point is not enclosed.
        ''' </summary>
        Public Function TraceBoundary(seedPoint As Point3d, detectIslands As Boolean) As DBObjectCollection
            ' The detectIslands argument is never read in this stub, so at most one outline, the
            ' smallest enclosing region, comes back. The host's TraceBoundary, with detectIslands
            ' set, also returns the outlines of islands lying inside that region.
            Dim Res As New DBObjectCollection()
            Dim Pieces As New List(Of BndEdge)
            For Each Ent As Entity In LayoutEntities()
                Dim Segs As List(Of CrvSeg) = Nothing
                Try
                    Segs = Ent.CrvSegs()
                Catch Ex As System.Exception
                End Try
                If Segs Is Nothing Then Continue For
                For Each Sg As CrvSeg In Segs
                    Dim E As BndEdge = PlanPiece(Sg)
                    If E IsNot Nothing Then Pieces.Add(E)
                Next
            Next
            If Pieces.Count = 0 Then Return Res

            ' Split every piece where it meets the others.
            Dim Cuts As New List(Of List(Of Double))
            For Each E In Pieces : Cuts.Add(New List(Of Double) From {0.0, E.EndParam}) : Next
            For I As Integer = 0 To Pieces.Count - 1
                For J As Integer = I + 1 To Pieces.Count - 1
                    For Each Hit As Point2d In Meet(Pieces(I), Pieces(J))
                        Cuts(I).Add(ParamOf(Pieces(I), Hit))
                        Cuts(J).Add(ParamOf(Pieces(J), Hit))
                    Next
                Next
            Next
            Dim Edges As New List(Of BndEdge)
            For I As Integer = 0 To Pieces.Count - 1
                Dim Ts = Cuts(I).Distinct().OrderBy(Function(T) T).ToList()
                For K As Integer = 0 To Ts.Count - 2
                    If Ts(K + 1) - Ts(K) > 0.000000001 Then Edges.Add(Pieces(I).Part(Ts(K), Ts(K + 1)))
                Next
            Next

            ' Vertices shared by the edges' ends; edges hanging free are dropped.
            Dim Verts As New List(Of Point2d)
            Dim Tol As Double = 0.000001 * Math.Max(1.0, Edges.Max(Function(E) Math.Max(Math.Abs(E.P0.X), Math.Abs(E.P0.Y))))
            Dim VertOf = Function(P As Point2d) As Integer
                             For V As Integer = 0 To Verts.Count - 1
                                 If Math.Abs(Verts(V).X - P.X) <= Tol AndAlso Math.Abs(Verts(V).Y - P.Y) <= Tol Then Return V
                             Next
                             Verts.Add(P)
                             Return Verts.Count - 1
                         End Function
            Dim Ends As New List(Of Integer())
            For Each E In Edges : Ends.Add(New Integer() {VertOf(E.P0), VertOf(E.P1)}) : Next
            Dim Alive As New List(Of Boolean)(Edges.Select(Function(E) True))
            For I As Integer = 0 To Edges.Count - 1
                If Ends(I)(0) = Ends(I)(1) AndAlso Not Edges(I).IsArc Then Alive(I) = False
            Next
            Dim Pruned As Boolean = True
            While Pruned
                Pruned = False
                Dim Deg(Verts.Count - 1) As Integer
                For I As Integer = 0 To Edges.Count - 1
                    If Alive(I) Then Deg(Ends(I)(0)) += 1 : Deg(Ends(I)(1)) += 1
                Next
                For I As Integer = 0 To Edges.Count - 1
                    If Alive(I) AndAlso (Deg(Ends(I)(0)) < 2 OrElse Deg(Ends(I)(1)) < 2) Then Alive(I) = False : Pruned = True
                Next
            End While

            ' Around each vertex, the pieces leaving it in counter-clockwise order.
            Dim Around As New List(Of List(Of BndHalf))
            For V As Integer = 0 To Verts.Count - 1 : Around.Add(New List(Of BndHalf)) : Next
            For I As Integer = 0 To Edges.Count - 1
                If Not Alive(I) Then Continue For
                Around(Ends(I)(0)).Add(New BndHalf() With {.Edge = I, .Forward = True})
                Around(Ends(I)(1)).Add(New BndHalf() With {.Edge = I, .Forward = False})
            Next
            For V As Integer = 0 To Verts.Count - 1
                Around(V) = Around(V).OrderBy(Function(H) Edges(H.Edge).StartDir(H.Forward)).ToList()
            Next

            ' Walk each face keeping it on the left; bounded faces come out counter-clockwise.
            Dim Seen As New HashSet(Of String)
            Dim Seed As New Point2d(seedPoint.X, seedPoint.Y)
            Dim Best As List(Of BndHalf) = Nothing
            Dim BestArea As Double = Double.MaxValue
            For V As Integer = 0 To Verts.Count - 1
                For Each Start As BndHalf In Around(V)
                    If Seen.Contains(Start.Edge & "/" & Start.Forward) Then Continue For
                    Dim Face As New List(Of BndHalf)
                    Dim H As BndHalf = Start
                    Do
                        Seen.Add(H.Edge & "/" & H.Forward)
                        Face.Add(H)
                        Dim Dst As Integer = If(H.Forward, Ends(H.Edge)(1), Ends(H.Edge)(0))
                        Dim Lst As List(Of BndHalf) = Around(Dst)
                        Dim Twin As Integer = Lst.FindIndex(Function(X) X.Edge = H.Edge AndAlso X.Forward <> H.Forward)
                        H = Lst((Twin - 1 + Lst.Count) Mod Lst.Count)
                        If Face.Count > Edges.Count * 2 Then Exit Do
                    Loop Until H.Edge = Start.Edge AndAlso H.Forward = Start.Forward
                    Dim Pts As New List(Of Point2d)
                    For Each F As BndHalf In Face : Pts.AddRange(Edges(F.Edge).Samples(F.Forward)) : Next
                    Dim Area As Double = 0
                    For K As Integer = 0 To Pts.Count - 1
                        Dim Q As Point2d = Pts((K + 1) Mod Pts.Count)
                        Area += Pts(K).X * Q.Y - Q.X * Pts(K).Y
                    Next
                    Area /= 2
                    If Area > Tol AndAlso Area < BestArea AndAlso InPolygon(Pts, Seed) Then Best = Face : BestArea = Area
                Next
            Next
            If Best Is Nothing Then Return Res

            Dim Pln As New Polyline()
            For K As Integer = 0 To Best.Count - 1
                Dim E As BndEdge = Edges(Best(K).Edge)
                Dim P As Point2d = If(Best(K).Forward, E.P0, E.P1)
                Dim Blg As Double = 0
                If E.IsArc Then Blg = Math.Tan(E.Sw / 4) * If(E.Ccw = Best(K).Forward, 1, -1)
                Pln.AddVertexAt(K, P, Blg, 0, 0)
            Next
            Pln.Elevation = seedPoint.Z
            Pln.Closed = True
            Res.Add(Pln)
            Return Res
        End Function

        ''' <summary>A piece of an entity as a plan piece: lines always, arcs when they lie flat.</summary>
        Private Shared Function PlanPiece(sg As CrvSeg) As BndEdge
            If Not sg.IsFinite Then Return Nothing
            If Not sg.IsArc Then
                Dim A As Point3d = sg.PointAt(sg.T0), B As Point3d = sg.PointAt(sg.T1)
                If Math.Abs(A.X - B.X) < 0.000000001 AndAlso Math.Abs(A.Y - B.Y) < 0.000000001 Then Return Nothing
                Return New BndEdge() With {.P0 = New Point2d(A.X, A.Y), .P1 = New Point2d(B.X, B.Y)}
            End If
            Dim Nz As Double = sg.FrameNormal.Z
            If Math.Abs(Math.Abs(Nz) - 1) > 0.000001 OrElse sg.R <= 0 OrElse sg.Sw <= 0 Then Return Nothing
            Dim S As Point3d = sg.PointAt(0), En As Point3d = sg.PointAt(sg.Sw)
            Dim E As New BndEdge() With {.IsArc = True, .Ccw = Nz > 0, .Cen = New Point2d(sg.C.X, sg.C.Y), .R = sg.R, .Sw = Math.Min(sg.Sw, 2 * Math.PI)}
            E.A0 = Math.Atan2(S.Y - sg.C.Y, S.X - sg.C.X)
            E.P0 = New Point2d(S.X, S.Y) : E.P1 = New Point2d(En.X, En.Y)
            Return E
        End Function

        ''' <summary>The parameter of a point lying on the piece.</summary>
        Private Shared Function ParamOf(e As BndEdge, p As Point2d) As Double
            If Not e.IsArc Then
                Dim Dx As Double = e.P1.X - e.P0.X, Dy As Double = e.P1.Y - e.P0.Y
                Return Math.Max(0, Math.Min(1, ((p.X - e.P0.X) * Dx + (p.Y - e.P0.Y) * Dy) / (Dx * Dx + Dy * Dy)))
            End If
            Dim A As Double = Math.Atan2(p.Y - e.Cen.Y, p.X - e.Cen.X)
            Dim D As Double = If(e.Ccw, A - e.A0, e.A0 - A)
            D = D Mod (2 * Math.PI)
            If D < 0 Then D += 2 * Math.PI
            If D > e.Sw + 0.000000001 AndAlso 2 * Math.PI - D < 0.000000001 Then D = 0
            Return Math.Min(D, e.Sw)
        End Function

        ''' <summary>True when the point of the piece's circle or line lies within the piece.</summary>
        Private Shared Function OnPiece(e As BndEdge, p As Point2d) As Boolean
            Const Eps As Double = 0.000000001
            If Not e.IsArc Then
                Dim Dx As Double = e.P1.X - e.P0.X, Dy As Double = e.P1.Y - e.P0.Y
                Dim T As Double = ((p.X - e.P0.X) * Dx + (p.Y - e.P0.Y) * Dy) / (Dx * Dx + Dy * Dy)
                Return T >= -Eps AndAlso T <= 1 + Eps
            End If
            Dim A As Double = Math.Atan2(p.Y - e.Cen.Y, p.X - e.Cen.X)
            Dim D As Double = If(e.Ccw, A - e.A0, e.A0 - A)
            D = D Mod (2 * Math.PI)
            If D < 0 Then D += 2 * Math.PI
            Return D <= e.Sw + Eps OrElse 2 * Math.PI - D <= Eps
        End Function

        ''' <summary>Where two plan pieces meet.</summary>
        Private Shared Function Meet(a As BndEdge, b As BndEdge) As List(Of Point2d)
            Dim Cands As New List(Of Point2d)
            If Not a.IsArc AndAlso Not b.IsArc Then
                Dim Rx As Double = a.P1.X - a.P0.X, Ry As Double = a.P1.Y - a.P0.Y
                Dim Sx As Double = b.P1.X - b.P0.X, Sy As Double = b.P1.Y - b.P0.Y
                Dim Den As Double = Rx * Sy - Ry * Sx
                If Math.Abs(Den) < 0.000000000001 Then
                    ' Overlapping straight pieces meet at the ends lying on the other.
                    For Each P In {a.P0, a.P1} : If OnLine(b, P) Then Cands.Add(P)
                    Next
                    For Each P In {b.P0, b.P1} : If OnLine(a, P) Then Cands.Add(P)
                    Next
                Else
                    Dim T As Double = ((b.P0.X - a.P0.X) * Sy - (b.P0.Y - a.P0.Y) * Sx) / Den
                    Cands.Add(New Point2d(a.P0.X + Rx * T, a.P0.Y + Ry * T))
                End If
            ElseIf a.IsArc AndAlso b.IsArc Then
                Dim Dx As Double = b.Cen.X - a.Cen.X, Dy As Double = b.Cen.Y - a.Cen.Y
                Dim D As Double = Math.Sqrt(Dx * Dx + Dy * Dy)
                If D > 0 AndAlso D <= a.R + b.R + 0.000000001 AndAlso D >= Math.Abs(a.R - b.R) - 0.000000001 Then
                    Dim L As Double = (a.R * a.R - b.R * b.R + D * D) / (2 * D)
                    Dim H As Double = Math.Sqrt(Math.Max(0, a.R * a.R - L * L))
                    Dim Mx As Double = a.Cen.X + Dx * L / D, My As Double = a.Cen.Y + Dy * L / D
                    Cands.Add(New Point2d(Mx - Dy * H / D, My + Dx * H / D))
                    If H > 0 Then Cands.Add(New Point2d(Mx + Dy * H / D, My - Dx * H / D))
                End If
            Else
                Dim Ln As BndEdge = If(a.IsArc, b, a), Ar As BndEdge = If(a.IsArc, a, b)
                Dim Dx As Double = Ln.P1.X - Ln.P0.X, Dy As Double = Ln.P1.Y - Ln.P0.Y
                Dim Fx As Double = Ln.P0.X - Ar.Cen.X, Fy As Double = Ln.P0.Y - Ar.Cen.Y
                Dim Qa As Double = Dx * Dx + Dy * Dy, Qb As Double = 2 * (Fx * Dx + Fy * Dy), Qc As Double = Fx * Fx + Fy * Fy - Ar.R * Ar.R
                Dim Disc As Double = Qb * Qb - 4 * Qa * Qc
                If Disc >= -0.000000000001 Then
                    Dim Sq As Double = Math.Sqrt(Math.Max(0, Disc))
                    For Each T As Double In {(-Qb - Sq) / (2 * Qa), (-Qb + Sq) / (2 * Qa)}
                        Cands.Add(New Point2d(Ln.P0.X + Dx * T, Ln.P0.Y + Dy * T))
                    Next
                End If
            End If
            Return Cands.Where(Function(P) OnPiece(a, P) AndAlso OnPiece(b, P)).ToList()
        End Function

        Private Shared Function OnLine(e As BndEdge, p As Point2d) As Boolean
            Dim Dx As Double = e.P1.X - e.P0.X, Dy As Double = e.P1.Y - e.P0.Y
            If Math.Abs(Dx * (p.Y - e.P0.Y) - Dy * (p.X - e.P0.X)) > 0.000000001 * (Dx * Dx + Dy * Dy) Then Return False
            Return OnPiece(e, p)
        End Function

    End Class

End Namespace
