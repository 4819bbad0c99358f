' Stand-in for the CAD host (not the real host API): plane and space arithmetic shared by the non-curve entities.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' Small vector and matrix helpers on the raw X/Y/Z values: transforming points and vectors by a
    ''' Matrix3d (row major, column vector convention), building the object coordinate system of a
    ''' normal, extents of point lists, and areas of outlines with bulges.
    ''' </summary>
    Friend Module OtherGeom

        ''' <summary>Tolerance for comparing lengths in drawing units.</summary>
        Friend Const OthTol As Double = 0.000000001

        ''' <summary>The matrix applied to a point (the translation counts).</summary>
        Friend Function XfPnt(m As Matrix3d, p As Point3d) As Point3d
            Return New Point3d(m.Item(0, 0) * p.X + m.Item(0, 1) * p.Y + m.Item(0, 2) * p.Z + m.Item(0, 3),
                               m.Item(1, 0) * p.X + m.Item(1, 1) * p.Y + m.Item(1, 2) * p.Z + m.Item(1, 3),
                               m.Item(2, 0) * p.X + m.Item(2, 1) * p.Y + m.Item(2, 2) * p.Z + m.Item(2, 3))
        End Function

        ''' <summary>The matrix applied to a vector (the translation does not count).</summary>
        Friend Function XfVec(m As Matrix3d, v As Vector3d) As Vector3d
            Return New Vector3d(m.Item(0, 0) * v.X + m.Item(0, 1) * v.Y + m.Item(0, 2) * v.Z,
                                m.Item(1, 0) * v.X + m.Item(1, 1) * v.Y + m.Item(1, 2) * v.Z,
                                m.Item(2, 0) * v.X + m.Item(2, 1) * v.Y + m.Item(2, 2) * v.Z)
        End Function

        ''' <summary>The product a * b: b applied first, then a.</summary>
        Friend Function MatMul(a As Matrix3d, b As Matrix3d) As Matrix3d
            Dim R(15) As Double
            For I As Integer = 0 To 3
                For J As Integer = 0 To 3
                    Dim S As Double = 0
                    For K As Integer = 0 To 3 : S += a.Item(I, K) * b.Item(K, J) : Next
                    R(I * 4 + J) = S
                Next
            Next
            Return New Matrix3d(R)
        End Function

        ''' <summary>The matrix whose columns are the three axes and the origin.</summary>
        Friend Function MatAxes(origin As Point3d, xAxis As Vector3d, yAxis As Vector3d, zAxis As Vector3d) As Matrix3d
            Return New Matrix3d(New Double() {xAxis.X, yAxis.X, zAxis.X, origin.X,
                                              xAxis.Y, yAxis.Y, zAxis.Y, origin.Y,
                                              xAxis.Z, yAxis.Z, zAxis.Z, origin.Z,
                                              0, 0, 0, 1})
        End Function

        ''' <summary>The determinant of the 3x3 part: negative for a mirroring matrix.</summary>
        Friend Function Det3(m As Matrix3d) As Double
            Return m.Item(0, 0) * (m.Item(1, 1) * m.Item(2, 2) - m.Item(1, 2) * m.Item(2, 1)) -
                   m.Item(0, 1) * (m.Item(1, 0) * m.Item(2, 2) - m.Item(1, 2) * m.Item(2, 0)) +
                   m.Item(0, 2) * (m.Item(1, 0) * m.Item(2, 1) - m.Item(1, 1) * m.Item(2, 0))
        End Function

        ''' <summary>The inverse of an affine matrix (3x3 part inverted, translation undone).</summary>
        Friend Function MatInv(m As Matrix3d) As Matrix3d
            Dim D As Double = Det3(m)
            If Math.Abs(D) < 1.0E-300 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            Dim A(2, 2) As Double
            A(0, 0) = (m.Item(1, 1) * m.Item(2, 2) - m.Item(1, 2) * m.Item(2, 1)) / D
            A(0, 1) = (m.Item(0, 2) * m.Item(2, 1) - m.Item(0, 1) * m.Item(2, 2)) / D
            A(0, 2) = (m.Item(0, 1) * m.Item(1, 2) - m.Item(0, 2) * m.Item(1, 1)) / D
            A(1, 0) = (m.Item(1, 2) * m.Item(2, 0) - m.Item(1, 0) * m.Item(2, 2)) / D
            A(1, 1) = (m.Item(0, 0) * m.Item(2, 2) - m.Item(0, 2) * m.Item(2, 0)) / D
            A(1, 2) = (m.Item(0, 2) * m.Item(1, 0) - m.Item(0, 0) * m.Item(1, 2)) / D
            A(2, 0) = (m.Item(1, 0) * m.Item(2, 1) - m.Item(1, 1) * m.Item(2, 0)) / D
            A(2, 1) = (m.Item(0, 1) * m.Item(2, 0) - m.Item(0, 0) * m.Item(2, 1)) / D
            A(2, 2) = (m.Item(0, 0) * m.Item(1, 1) - m.Item(0, 1) * m.Item(1, 0)) / D
            Dim R(15) As Double
            For I As Integer = 0 To 2
                For J As Integer = 0 To 2 : R(I * 4 + J) = A(I, J) : Next
                R(I * 4 + 3) = -(A(I, 0) * m.Item(0, 3) + A(I, 1) * m.Item(1, 3) + A(I, 2) * m.Item(2, 3))
            Next
            R(15) = 1
            Return New Matrix3d(R)
        End Function

        Friend Function Cross3(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X)
        End Function

        Friend Function Dot3(a As Vector3d, b As Vector3d) As Double
            Return a.X * b.X + a.Y * b.Y + a.Z * b.Z
        End Function

        Friend Function Len3(v As Vector3d) As Double
            Return Math.Sqrt(v.X * v.X + v.Y * v.Y + v.Z * v.Z)
        End Function

        ''' <summary>The vector scaled to length 1 (a zero vector stays zero).</summary>
        Friend Function Unit3(v As Vector3d) As Vector3d
            Dim L As Double = Len3(v)
            If L < 1.0E-300 Then Return v
            Return New Vector3d(v.X / L, v.Y / L, v.Z / L)
        End Function

        Friend Function Scale3(v As Vector3d, s As Double) As Vector3d
            Return New Vector3d(v.X * s, v.Y * s, v.Z * s)
        End Function

        Friend Function Add3(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Function

        Friend Function PntAdd(p As Point3d, v As Vector3d) As Point3d
            Return New Point3d(p.X + v.X, p.Y + v.Y, p.Z + v.Z)
        End Function

        Friend Function PntSub(a As Point3d, b As Point3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Function

        ''' <summary>
        ''' The X and Y axes of the object coordinate system of a normal (the arbitrary axis rule:
        ''' X is World Y or World Z crossed with the normal, whichever the normal is far enough from).
        ''' </summary>
        Friend Sub OcsAxes(normal As Vector3d, ByRef xAxis As Vector3d, ByRef yAxis As Vector3d)
            Dim N As Vector3d = Unit3(normal)
            If Len3(N) < 0.5 Then N = New Vector3d(0, 0, 1)
            Dim Ax As Vector3d
            If Math.Abs(N.X) < 1.0 / 64 AndAlso Math.Abs(N.Y) < 1.0 / 64 Then
                Ax = Cross3(New Vector3d(0, 1, 0), N)
            Else
                Ax = Cross3(New Vector3d(0, 0, 1), N)
            End If
            xAxis = Unit3(Ax)
            yAxis = Unit3(Cross3(N, xAxis))
        End Sub

        ''' <summary>The unit direction at an angle in the plane of a normal, measured from its OCS X axis.</summary>
        Friend Function DirInPlane(normal As Vector3d, angle As Double) As Vector3d
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(normal, Ax, Ay)
            Return Add3(Scale3(Ax, Math.Cos(angle)), Scale3(Ay, Math.Sin(angle)))
        End Function

        ''' <summary>The angle of a direction in the plane of a normal, from its OCS X axis, in [0, 2π).</summary>
        Friend Function AngleInPlane(normal As Vector3d, dir As Vector3d) As Double
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(normal, Ax, Ay)
            Dim A As Double = Math.Atan2(Dot3(dir, Ay), Dot3(dir, Ax))
            If A < 0 Then A += 2 * Math.PI
            Return A
        End Function

        ''' <summary>The box around points; throws when there are none.</summary>
        Friend Function ExtOf(pts As IEnumerable(Of Point3d)) As Extents3d
            Dim Any As Boolean = False
            Dim X0, Y0, Z0, X1, Y1, Z1 As Double
            For Each P In pts
                If Not Any Then
                    X0 = P.X : Y0 = P.Y : Z0 = P.Z : X1 = P.X : Y1 = P.Y : Z1 = P.Z : Any = True
                Else
                    X0 = Math.Min(X0, P.X) : Y0 = Math.Min(Y0, P.Y) : Z0 = Math.Min(Z0, P.Z)
                    X1 = Math.Max(X1, P.X) : Y1 = Math.Max(Y1, P.Y) : Z1 = Math.Max(Z1, P.Z)
                End If
            Next
            If Not Any Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidExtents")
            Return New Extents3d(New Point3d(X0, Y0, Z0), New Point3d(X1, Y1, Z1))
        End Function

        ''' <summary>The eight corners of a box.</summary>
        Friend Function BoxCorners(ext As Extents3d) As List(Of Point3d)
            Dim A As Point3d = ext.MinPoint, B As Point3d = ext.MaxPoint
            Return New List(Of Point3d) From {
                New Point3d(A.X, A.Y, A.Z), New Point3d(B.X, A.Y, A.Z), New Point3d(A.X, B.Y, A.Z), New Point3d(B.X, B.Y, A.Z),
                New Point3d(A.X, A.Y, B.Z), New Point3d(B.X, A.Y, B.Z), New Point3d(A.X, B.Y, B.Z), New Point3d(B.X, B.Y, B.Z)}
        End Function

        ''' <summary>
        ''' The signed area of a closed outline whose vertices carry bulges (counter-clockwise is
        ''' positive): the polygon's shoelace area plus each arc's circular segment.
        ''' </summary>
        Friend Function BulgeArea(xs As IList(Of Double), ys As IList(Of Double), bulges As IList(Of Double)) As Double
            Dim N As Integer = xs.Count
            If N < 2 Then Return 0
            Dim A As Double = 0
            For I As Integer = 0 To N - 1
                Dim J As Integer = (I + 1) Mod N
                A += xs(I) * ys(J) - xs(J) * ys(I)
                Dim B As Double = If(bulges Is Nothing, 0.0, bulges(I))
                If Math.Abs(B) > 1.0E-12 Then
                    Dim Chord As Double = Math.Sqrt((xs(J) - xs(I)) ^ 2 + (ys(J) - ys(I)) ^ 2)
                    Dim Theta As Double = 4 * Math.Atan(B)
                    Dim R As Double = Chord / (2 * Math.Sin(Theta / 2))
                    ' The circular segment between chord and arc, on the left for a positive bulge.
                    A += 2 * (R * R / 2) * (Theta - Math.Sin(Theta))
                End If
            Next
            Return A / 2
        End Function

        ''' <summary>Invariant text of a number as the host's LIST prints it.</summary>
        Friend Function Num(v As Double) As String
            Return v.ToString("0.####", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Invariant text of a point.</summary>
        Friend Function Pnt(p As Point3d) As String
            Return "(" & Num(p.X) & "," & Num(p.Y) & "," & Num(p.Z) & ")"
        End Function
    End Module

End Namespace
