' Stand-in for the CAD host (not the real host API): the vector and curve-piece math the curve entities share.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>Vector helpers, the object coordinate system of a normal, and number formatting for LIST.</summary>
    Friend Module CrvMath

        ''' <summary>Distance under which two points are one (and a point lies on a curve).</summary>
        Friend Const PntTol As Double = 0.000001

        Friend Function VAdd(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Function

        Friend Function VSub(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Function

        Friend Function VMul(a As Vector3d, k As Double) As Vector3d
            Return New Vector3d(a.X * k, a.Y * k, a.Z * k)
        End Function

        Friend Function VDot(a As Vector3d, b As Vector3d) As Double
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        Friend Function VCross(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Friend Function VLen(a As Vector3d) As Double
            Return Math.Sqrt(a.X * a.X + a.Y * a.Y + a.Z * a.Z)
        End Function

        ''' <summary>The vector scaled to length 1; a zero vector stays zero.</summary>
        Friend Function VUnit(a As Vector3d) As Vector3d
            Dim L As Double = VLen(a)
            If L < 1.0E-300 Then Return a
            Return New Vector3d(a.X / L, a.Y / L, a.Z / L)
        End Function

        Friend Function PVec(p As Point3d) As Vector3d
            Return New Vector3d(p.X, p.Y, p.Z)
        End Function

        ''' <summary>A usable normal: the unit vector, or the Z axis for a zero vector.</summary>
        Friend Function NormalOrZ(n As Vector3d) As Vector3d
            If VLen(n) < 1.0E-12 Then Return New Vector3d(0, 0, 1)
            Return VUnit(n)
        End Function

        ''' <summary>True when the normal is the world Z axis (the object system is the world system).</summary>
        Friend Function IsWorldZ(n As Vector3d) As Boolean
            Return Math.Abs(n.X) < 1.0E-12 AndAlso Math.Abs(n.Y) < 1.0E-12 AndAlso n.Z > 0
        End Function

        ''' <summary>The X axis of the object coordinate system of a normal (the arbitrary axis rule).</summary>
        Friend Function OcsX(n As Vector3d) As Vector3d
            n = NormalOrZ(n)
            If Math.Abs(n.X) < 1.0 / 64 AndAlso Math.Abs(n.Y) < 1.0 / 64 Then
                Return VUnit(VCross(New Vector3d(0, 1, 0), n))
            End If
            Return VUnit(VCross(New Vector3d(0, 0, 1), n))
        End Function

        Friend Function OcsY(n As Vector3d) As Vector3d
            n = NormalOrZ(n)
            Return VUnit(VCross(n, OcsX(n)))
        End Function

        ''' <summary>A point given in the object coordinate system of the normal, in world coordinates.</summary>
        Friend Function OcsToWcs(x As Double, y As Double, z As Double, n As Vector3d) As Point3d
            If IsWorldZ(n) Then Return New Point3d(x, y, z)
            n = NormalOrZ(n)
            Dim Ax As Vector3d = OcsX(n), Ay As Vector3d = OcsY(n)
            Return New Point3d(Ax.X * x + Ay.X * y + n.X * z, Ax.Y * x + Ay.Y * y + n.Y * z, Ax.Z * x + Ay.Z * y + n.Z * z)
        End Function

        ''' <summary>A world point in the object coordinate system of the normal.</summary>
        Friend Function WcsToOcs(p As Point3d, n As Vector3d) As Point3d
            If IsWorldZ(n) Then Return p
            n = NormalOrZ(n)
            Dim V As Vector3d = PVec(p)
            Return New Point3d(VDot(V, OcsX(n)), VDot(V, OcsY(n)), VDot(V, n))
        End Function

        ''' <summary>The point moved by the matrix (row major, last column the translation).</summary>
        Friend Function XPnt(m As Matrix3d, p As Point3d) As Point3d
            Return New Point3d(m.Item(0, 0) * p.X + m.Item(0, 1) * p.Y + m.Item(0, 2) * p.Z + m.Item(0, 3),
                               m.Item(1, 0) * p.X + m.Item(1, 1) * p.Y + m.Item(1, 2) * p.Z + m.Item(1, 3),
                               m.Item(2, 0) * p.X + m.Item(2, 1) * p.Y + m.Item(2, 2) * p.Z + m.Item(2, 3))
        End Function

        ''' <summary>The vector turned and scaled by the matrix (no translation).</summary>
        Friend Function XVec(m As Matrix3d, v As Vector3d) As Vector3d
            Return New Vector3d(m.Item(0, 0) * v.X + m.Item(0, 1) * v.Y + m.Item(0, 2) * v.Z,
                                m.Item(1, 0) * v.X + m.Item(1, 1) * v.Y + m.Item(1, 2) * v.Z,
                                m.Item(2, 0) * v.X + m.Item(2, 1) * v.Y + m.Item(2, 2) * v.Z)
        End Function

        ''' <summary>The uniform scale of the matrix (cube root of the determinant's size).</summary>
        Friend Function XScale(m As Matrix3d) As Double
            Return Math.Abs(XDet(m)) ^ (1.0 / 3.0)
        End Function

        ''' <summary>The determinant of the matrix's 3x3 part: negative for a mirror.</summary>
        Friend Function XDet(m As Matrix3d) As Double
            Return VDot(New Vector3d(m.Item(0, 0), m.Item(1, 0), m.Item(2, 0)),
                        VCross(New Vector3d(m.Item(0, 1), m.Item(1, 1), m.Item(2, 1)), New Vector3d(m.Item(0, 2), m.Item(1, 2), m.Item(2, 2))))
        End Function

        ''' <summary>The normal of a plane after the matrix.</summary>
        Friend Function XNormal(m As Matrix3d, n As Vector3d) As Vector3d
            ' A turn, uniform scale or mirror carries a normal like any other direction.
            Return NormalOrZ(XVec(m, NormalOrZ(n)))
        End Function

        ''' <summary>An angle brought into [0, 2π).</summary>
        Friend Function NormAng(a As Double) As Double
            Dim TwoPi As Double = 2 * Math.PI
            a = a Mod TwoPi
            If a < 0 Then a += TwoPi
            If a >= TwoPi Then a -= TwoPi
            Return a
        End Function

        ''' <summary>True when the points lie in one plane (of the given normal, when it is not zero).</summary>
        Friend Function Coplanar(pts As List(Of Point3d), nrm As Vector3d) As Boolean
            If pts.Count < 4 AndAlso VLen(nrm) < 1.0E-12 Then Return True
            If VLen(nrm) < 1.0E-12 Then
                ' The normal of the widest triangle from the first point.
                Dim Best As Double = 0
                For I As Integer = 1 To pts.Count - 1
                    For J As Integer = I + 1 To pts.Count - 1
                        Dim Cr As Vector3d = VCross(pts(0).GetVectorTo(pts(I)), pts(0).GetVectorTo(pts(J)))
                        If VLen(Cr) > Best Then Best = VLen(Cr) : nrm = Cr
                    Next
                Next
                If Best < 1.0E-12 Then Return True
            End If
            nrm = VUnit(nrm)
            Return pts.All(Function(P) Math.Abs(VDot(pts(0).GetVectorTo(P), nrm)) <= PntTol)
        End Function

        Friend Function Fmt(d As Double) As String
            Return d.ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Function FmtPt(p As Point3d) As String
            Return "(" & Fmt(p.X) & "," & Fmt(p.Y) & "," & Fmt(p.Z) & ")"
        End Function

        Friend Function MidPnt(a As Point3d, b As Point3d) As Point3d
            Return New Point3d((a.X + b.X) / 2, (a.Y + b.Y) / 2, (a.Z + b.Z) / 2)
        End Function
    End Module

    ''' <summary>A box growing around the points added, Nothing-safe before the first.</summary>
    Friend NotInheritable Class CrvBox
        Friend MinX As Double = Double.PositiveInfinity, MinY As Double = Double.PositiveInfinity, MinZ As Double = Double.PositiveInfinity
        Friend MaxX As Double = Double.NegativeInfinity, MaxY As Double = Double.NegativeInfinity, MaxZ As Double = Double.NegativeInfinity

        Friend ReadOnly Property IsEmpty As Boolean
            Get
                Return MinX > MaxX
            End Get
        End Property

        Friend Sub Add(p As Point3d)
            MinX = Math.Min(MinX, p.X) : MinY = Math.Min(MinY, p.Y) : MinZ = Math.Min(MinZ, p.Z)
            MaxX = Math.Max(MaxX, p.X) : MaxY = Math.Max(MaxY, p.Y) : MaxZ = Math.Max(MaxZ, p.Z)
        End Sub

        Friend ReadOnly Property MinPnt As Point3d
            Get
                Return New Point3d(MinX, MinY, MinZ)
            End Get
        End Property

        Friend ReadOnly Property MaxPnt As Point3d
            Get
                Return New Point3d(MaxX, MaxY, MaxZ)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One piece of a curve: a straight piece (P0 + U·t for t in [T0, T1], the ends possibly infinite)
    ''' or a circular piece (C + R·(cos(A0 + t)·Ax + sin(A0 + t)·Ay) for t in [0, Sw]). An arc always
    ''' runs counter-clockwise in its own (Ax, Ay) frame; a clockwise arc of a plane has Ay turned over.
    ''' </summary>
    Friend NotInheritable Class CrvSeg
        Friend IsArc As Boolean
        Friend P0 As Point3d
        Friend U As Vector3d
        Friend T0 As Double
        Friend T1 As Double
        Friend C As Point3d
        Friend R As Double
        Friend Ax As Vector3d
        Friend Ay As Vector3d
        Friend A0 As Double
        Friend Sw As Double

        Private Sub New()
        End Sub

        ''' <summary>The straight piece from one point to another.</summary>
        Friend Shared Function Lin(p0 As Point3d, p1 As Point3d) As CrvSeg
            Dim D As Vector3d = p0.GetVectorTo(p1)
            Dim L As Double = VLen(D)
            Dim S As New CrvSeg() With {.P0 = p0, .T0 = 0, .T1 = L}
            S.U = If(L < 1.0E-300, New Vector3d(1, 0, 0), VMul(D, 1 / L))
            Return S
        End Function

        ''' <summary>A straight piece through a base point along a direction, between two distances (±infinity allowed).</summary>
        Friend Shared Function Ray(basePnt As Point3d, dir As Vector3d, t0 As Double, t1 As Double) As CrvSeg
            Return New CrvSeg() With {.P0 = basePnt, .U = VUnit(dir), .T0 = t0, .T1 = t1}
        End Function

        ''' <summary>The circular piece of a centre, radius and frame, from angle a0 over sw.</summary>
        Friend Shared Function Circ(c As Point3d, r As Double, ax As Vector3d, ay As Vector3d, a0 As Double, sw As Double) As CrvSeg
            Return New CrvSeg() With {.IsArc = True, .C = c, .R = r, .Ax = VUnit(ax), .Ay = VUnit(ay), .A0 = a0, .Sw = sw, .T0 = 0, .T1 = sw}
        End Function

        ''' <summary>
        ''' The piece between two world points of a plane (normal n) with a bulge: the tangent of a
        ''' quarter of the included angle, positive counter-clockwise about n. Zero gives a line.
        ''' </summary>
        Friend Shared Function Bulged(p0 As Point3d, p1 As Point3d, bulge As Double, n As Vector3d) As CrvSeg
            Dim Ch As Vector3d = p0.GetVectorTo(p1)
            Dim L As Double = VLen(Ch)
            If Math.Abs(bulge) < 1.0E-12 OrElse L < 1.0E-12 Then Return Lin(p0, p1)
            n = NormalOrZ(n)
            ' Frame of the arc: Ax along the plane's X axis, Ay the Y axis, turned over for a clockwise arc.
            Dim Fx As Vector3d = OcsX(n)
            Dim Fy As Vector3d = OcsY(n)
            If bulge < 0 Then Fy = VMul(Fy, -1)
            Dim B As Double = Math.Abs(bulge)
            Dim Left As Vector3d = VUnit(VCross(VCross(Fx, Fy), Ch))
            Dim Cen As Point3d = MidPnt(p0, p1) + VMul(Left, (L / 2) * (1 - B * B) / (2 * B))
            Dim Rad As Double = Cen.DistanceTo(p0)
            Dim V0 As Vector3d = Cen.GetVectorTo(p0)
            Dim A0 As Double = NormAng(Math.Atan2(VDot(V0, Fy), VDot(V0, Fx)))
            Return Circ(Cen, Rad, Fx, Fy, A0, 4 * Math.Atan(B))
        End Function

        ''' <summary>The normal of the arc's frame (Ax × Ay).</summary>
        Friend ReadOnly Property FrameNormal As Vector3d
            Get
                Return VUnit(VCross(Ax, Ay))
            End Get
        End Property

        Friend ReadOnly Property IsFinite As Boolean
            Get
                Return Not Double.IsInfinity(T0) AndAlso Not Double.IsInfinity(T1)
            End Get
        End Property

        ''' <summary>Length of the piece per unit of t.</summary>
        Friend ReadOnly Property Speed As Double
            Get
                Return If(IsArc, R, 1.0)
            End Get
        End Property

        Friend ReadOnly Property Length As Double
            Get
                Return (T1 - T0) * Speed
            End Get
        End Property

        Friend Function PointAt(t As Double) As Point3d
            If Not IsArc Then Return P0 + VMul(U, t)
            Dim A As Double = A0 + t
            Return C + VAdd(VMul(Ax, R * Math.Cos(A)), VMul(Ay, R * Math.Sin(A)))
        End Function

        ''' <summary>The first derivative by t.</summary>
        Friend Function DerivAt(t As Double) As Vector3d
            If Not IsArc Then Return U
            Dim A As Double = A0 + t
            Return VAdd(VMul(Ax, -R * Math.Sin(A)), VMul(Ay, R * Math.Cos(A)))
        End Function

        ''' <summary>The second derivative by t.</summary>
        Friend Function Deriv2At(t As Double) As Vector3d
            If Not IsArc Then Return New Vector3d(0, 0, 0)
            Dim A As Double = A0 + t
            Return VAdd(VMul(Ax, -R * Math.Cos(A)), VMul(Ay, -R * Math.Sin(A)))
        End Function

        Friend ReadOnly Property StartPnt As Point3d
            Get
                Return PointAt(T0)
            End Get
        End Property

        Friend ReadOnly Property EndPnt As Point3d
            Get
                Return PointAt(T1)
            End Get
        End Property

        ''' <summary>The t of the nearest point; with extend, on the whole line or circle.</summary>
        Friend Function ClosestT(p As Point3d, extend As Boolean) As Double
            If Not IsArc Then
                Dim T As Double = VDot(P0.GetVectorTo(p), U)
                If extend Then Return T
                Return Math.Max(T0, Math.Min(T1, T))
            End If
            Dim V As Vector3d = C.GetVectorTo(p)
            Dim X As Double = VDot(V, Ax), Y As Double = VDot(V, Ay)
            If Math.Abs(X) < 1.0E-14 AndAlso Math.Abs(Y) < 1.0E-14 Then Return 0
            Dim Ang As Double = NormAng(Math.Atan2(Y, X) - A0)
            If extend OrElse Ang <= Sw + 1.0E-12 Then Return Math.Min(Ang, If(extend, Ang, Sw))
            ' Outside the arc: the nearer end.
            Return If(PointAt(0).DistanceTo(p) <= PointAt(Sw).DistanceTo(p), 0.0, Sw)
        End Function

        Friend Function DistTo(p As Point3d) As Double
            Return PointAt(ClosestT(p, False)).DistanceTo(p)
        End Function

        ''' <summary>Adds to the box the ends and, for an arc, the extreme points of each world axis inside it.</summary>
        Friend Sub AddTo(box As CrvBox)
            box.Add(StartPnt) : box.Add(EndPnt)
            If Not IsArc Then Return
            For K As Integer = 0 To 2
                Dim Cx As Double = Comp(Ax, K), Cy As Double = Comp(Ay, K)
                If Math.Abs(Cx) < 1.0E-15 AndAlso Math.Abs(Cy) < 1.0E-15 Then Continue For
                Dim Th As Double = Math.Atan2(Cy, Cx)
                For Each A In {Th, Th + Math.PI}
                    Dim T As Double = NormAng(A - A0)
                    If T <= Sw Then box.Add(PointAt(T))
                Next
            Next
        End Sub

        Private Shared Function Comp(v As Vector3d, k As Integer) As Double
            Return If(k = 0, v.X, If(k = 1, v.Y, v.Z))
        End Function

        ''' <summary>The piece between two of its t values, as a new piece.</summary>
        Friend Function SubSeg(ta As Double, tb As Double) As CrvSeg
            If IsArc Then Return Circ(C, R, Ax, Ay, A0 + ta, tb - ta)
            Return Lin(PointAt(ta), PointAt(tb))
        End Function

        ''' <summary>The same piece run the other way.</summary>
        Friend Function Reversed() As CrvSeg
            If Not IsArc Then Return Ray(P0, VMul(U, -1), -T1, -T0)
            ' Turning Ay over runs the circle the other way: angle A in the new frame is -A in the old.
            Return Circ(C, R, Ax, VMul(Ay, -1), NormAng(-(A0 + Sw)), Sw)
        End Function

        ''' <summary>The bulge of this piece about the plane normal n (0 for a straight piece).</summary>
        Friend Function BulgeAbout(n As Vector3d) As Double
            If Not IsArc Then Return 0
            Dim B As Double = Math.Tan(Sw / 4)
            Return If(VDot(FrameNormal, NormalOrZ(n)) < 0, -B, B)
        End Function

        ''' <summary>
        ''' The piece moved a distance to its right (seen from the plane normal n); an arc changes its
        ''' radius, and Nothing is returned when it would shrink to nothing.
        ''' </summary>
        Friend Function Offset(dist As Double, n As Vector3d) As CrvSeg
            n = NormalOrZ(n)
            If Not IsArc Then
                Dim Rt As Vector3d = VUnit(VCross(U, n))
                Return Ray(P0 + VMul(Rt, dist), U, T0, T1)
            End If
            ' Counter-clockwise about n the right side is outside; clockwise it is inside.
            Dim NewR As Double = If(VDot(FrameNormal, n) >= 0, R + dist, R - dist)
            If NewR <= 1.0E-12 Then Return Nothing
            Return Circ(C, NewR, Ax, Ay, A0, Sw)
        End Function

        ''' <summary>The piece after a transformation (uniform scale, turn, move, mirror).</summary>
        Friend Function Transformed(m As Matrix3d) As CrvSeg
            If Not IsArc Then
                If IsFinite Then
                    Return Lin(XPnt(m, PointAt(T0)), XPnt(m, PointAt(T1)))
                End If
                Dim Bp As Point3d = XPnt(m, P0)
                Dim Dv As Vector3d = XVec(m, U)
                Dim K As Double = VLen(Dv)
                Return Ray(Bp, Dv, T0 * K, T1 * K)
            End If
            Dim NAx As Vector3d = XVec(m, Ax), NAy As Vector3d = XVec(m, Ay)
            Return Circ(XPnt(m, C), R * VLen(NAx), NAx, NAy, A0, Sw)
        End Function

        ''' <summary>
        ''' The points where two pieces meet. Each flag extends one end of a piece: a straight piece
        ''' goes on past that end, a circular one becomes its whole circle.
        ''' </summary>
        Friend Shared Function Meet(a As CrvSeg, b As CrvSeg, aStart As Boolean, aEnd As Boolean, bStart As Boolean, bEnd As Boolean) As List(Of Point3d)
            Dim Raw As New List(Of Point3d)
            If Not a.IsArc AndAlso Not b.IsArc Then
                LineLine(a, b, Raw)
            ElseIf Not a.IsArc Then
                LineCircle(a, b, Raw)
            ElseIf Not b.IsArc Then
                LineCircle(b, a, Raw)
            Else
                CircleCircle(a, b, Raw)
            End If
            Dim Res As New List(Of Point3d)
            For Each P In Raw
                If Not a.Holds(P, aStart, aEnd) OrElse Not b.Holds(P, bStart, bEnd) Then Continue For
                If Res.Any(Function(Q) Q.DistanceTo(P) < PntTol) Then Continue For
                Res.Add(P)
            Next
            Return Res
        End Function

        ''' <summary>True when a point of the piece's line or circle lies within the piece, or past an extended end.</summary>
        Private Function Holds(p As Point3d, extStart As Boolean, extEnd As Boolean) As Boolean
            Dim T As Double = ClosestT(p, True)
            If Not IsArc Then Return (extStart OrElse T >= T0 - PntTol) AndAlso (extEnd OrElse T <= T1 + PntTol)
            If extStart OrElse extEnd OrElse T <= Sw Then Return True
            ' Just before the start angle, or just past the end, counts as on the piece.
            Return (2 * Math.PI - T) * R <= PntTol OrElse (T - Sw) * R <= PntTol
        End Function

        Private Shared Sub LineLine(a As CrvSeg, b As CrvSeg, res As List(Of Point3d))
            ' Nearest points of the two lines; they meet when those coincide.
            Dim W As Vector3d = b.P0.GetVectorTo(a.P0)
            Dim Bb As Double = VDot(a.U, b.U)
            Dim Den As Double = 1 - Bb * Bb
            If Den < 1.0E-14 Then Return
            Dim D As Double = VDot(a.U, W), E As Double = VDot(b.U, W)
            Dim Ta As Double = (Bb * E - D) / Den
            Dim Tb As Double = (E - Bb * D) / Den
            Dim Pa As Point3d = a.PointAt(Ta), Pb As Point3d = b.PointAt(Tb)
            If Pa.DistanceTo(Pb) > PntTol Then Return
            res.Add(Pa)
        End Sub

        Private Shared Sub LineCircle(l As CrvSeg, c As CrvSeg, res As List(Of Point3d))
            Dim N As Vector3d = c.FrameNormal
            Dim Dn As Double = VDot(l.U, N)
            Dim Hn As Double = VDot(c.C.GetVectorTo(l.P0), N)
            If Math.Abs(Dn) < 1.0E-12 Then
                ' The line runs parallel to the circle's plane: it must lie in it.
                If Math.Abs(Hn) > PntTol Then Return
                Dim V As Vector3d = c.C.GetVectorTo(l.P0)
                Dim Px As Double = VDot(V, c.Ax), Py As Double = VDot(V, c.Ay)
                Dim Ux As Double = VDot(l.U, c.Ax), Uy As Double = VDot(l.U, c.Ay)
                Dim Bq As Double = Px * Ux + Py * Uy
                Dim Cq As Double = Px * Px + Py * Py - c.R * c.R
                Dim Disc As Double = Bq * Bq - Cq * (Ux * Ux + Uy * Uy)
                Dim Aq As Double = Ux * Ux + Uy * Uy
                If Disc < -PntTol * c.R Then Return
                If Disc < 0 Then Disc = 0
                Dim Sq As Double = Math.Sqrt(Disc)
                res.Add(l.PointAt((-Bq - Sq) / Aq))
                If Sq > 0 Then res.Add(l.PointAt((-Bq + Sq) / Aq))
                Return
            End If
            ' The line crosses the plane at one point, which must lie on the circle.
            Dim T As Double = -Hn / Dn
            Dim P As Point3d = l.PointAt(T)
            If Math.Abs(P.DistanceTo(c.C) - c.R) <= PntTol Then res.Add(P)
        End Sub

        Private Shared Sub CircleCircle(a As CrvSeg, b As CrvSeg, res As List(Of Point3d))
            Dim Na As Vector3d = a.FrameNormal, Nb As Vector3d = b.FrameNormal
            Dim Cr As Vector3d = VCross(Na, Nb)
            If VLen(Cr) < 1.0E-12 Then
                ' Parallel planes: they must be one plane.
                If Math.Abs(VDot(a.C.GetVectorTo(b.C), Na)) > PntTol Then Return
                Dim Dv As Vector3d = a.C.GetVectorTo(b.C)
                Dim D As Double = VLen(Dv)
                If D < 1.0E-12 Then Return
                If D > a.R + b.R + PntTol OrElse D < Math.Abs(a.R - b.R) - PntTol Then Return
                Dim X As Double = (D * D + a.R * a.R - b.R * b.R) / (2 * D)
                Dim H2 As Double = a.R * a.R - X * X
                Dim H As Double = If(H2 > 0, Math.Sqrt(H2), 0)
                Dim Ex As Vector3d = VMul(Dv, 1 / D)
                Dim Ey As Vector3d = VUnit(VCross(Na, Ex))
                Dim Foot As Point3d = a.C + VMul(Ex, X)
                res.Add(Foot + VMul(Ey, H))
                If H > 0 Then res.Add(Foot - VMul(Ey, H))
                Return
            End If
            ' Planes crossing: points of circle a on the line where the planes meet, that lie on b.
            Dim Da As Double = VDot(PVec(a.C), Na), Db As Double = VDot(PVec(b.C), Nb)
            Dim Cl As Double = VDot(Cr, Cr)
            Dim Pv As Vector3d = VMul(VAdd(VMul(VCross(Nb, Cr), Da), VMul(VCross(Cr, Na), Db)), 1 / Cl)
            Dim Ln As CrvSeg = Ray(New Point3d(Pv.X, Pv.Y, Pv.Z), Cr, Double.NegativeInfinity, Double.PositiveInfinity)
            Dim OnA As New List(Of Point3d)
            LineCircle(Ln, a, OnA)
            For Each P In OnA
                If Math.Abs(P.DistanceTo(b.C) - b.R) <= PntTol Then res.Add(P)
            Next
        End Sub
    End Class

End Namespace
