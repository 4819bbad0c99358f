' Stand-in for the CAD host (not the real host API): Teigha.Geometry vectors (Vector3d, Vector2d).
Imports System.Globalization

Namespace Teigha.Geometry

    ''' <summary>A direction and length in 3D space. Immutable.</summary>
    Partial Public Structure Vector3d
        Private ReadOnly VecX As Double
        Private ReadOnly VecY As Double
        Private ReadOnly VecZ As Double

        Public Sub New(x As Double, y As Double, z As Double)
            VecX = x : VecY = y : VecZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return VecX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return VecY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return VecZ
            End Get
        End Property

        Public Shared ReadOnly Property XAxis As Vector3d
            Get
                Return New Vector3d(1, 0, 0)
            End Get
        End Property

        Public Shared ReadOnly Property YAxis As Vector3d
            Get
                Return New Vector3d(0, 1, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ZAxis As Vector3d
            Get
                Return New Vector3d(0, 0, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Zero As Vector3d
            Get
                Return New Vector3d(0, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y + Z * Z)
            End Get
        End Property

        Public ReadOnly Property LengthSqrd As Double
            Get
                Return X * X + Y * Y + Z * Z
            End Get
        End Property

        Public Function IsZeroLength() As Boolean
            Return IsZeroLength(Tolerance.Global)
        End Function

        Public Function IsZeroLength(tol As Tolerance) As Boolean
            Return Length <= tol.EqualVector
        End Function

        Public Function MultiplyBy(factor As Double) As Vector3d
            Return New Vector3d(X * factor, Y * factor, Z * factor)
        End Function

        Public Function DivideBy(value As Double) As Vector3d
            Return New Vector3d(X / value, Y / value, Z / value)
        End Function

        Public Function Negate() As Vector3d
            Return New Vector3d(-X, -Y, -Z)
        End Function

        Public Function DotProduct(v As Vector3d) As Double
            Return X * v.X + Y * v.Y + Z * v.Z
        End Function

        Public Function CrossProduct(v As Vector3d) As Vector3d
            Return New Vector3d(Y * v.Z - Z * v.Y, Z * v.X - X * v.Z, X * v.Y - Y * v.X)
        End Function

        ''' <summary>The unit vector of the same direction (the zero vector stays zero).</summary>
        Public Function GetNormal() As Vector3d
            Dim Len As Double = Length
            If Len = 0 Then Return Me
            Return New Vector3d(X / Len, Y / Len, Z / Len)
        End Function

        ''' <summary>The angle between the two vectors, 0 to pi.</summary>
        Public Function GetAngleTo(v As Vector3d) As Double
            Return Math.Atan2(CrossProduct(v).Length, DotProduct(v))
        End Function

        ''' <summary>The angle from this vector to v, counterclockwise about the reference vector, 0 to 2pi.</summary>
        Public Function GetAngleTo(v As Vector3d, referenceVector As Vector3d) As Double
            Dim Crs As Vector3d = CrossProduct(v)
            Dim Ang As Double = Math.Atan2(Crs.Length, DotProduct(v))
            If Crs.DotProduct(referenceVector) < 0 Then Ang = 2 * Math.PI - Ang
            If Ang >= 2 * Math.PI Then Ang -= 2 * Math.PI
            Return Ang
        End Function

        ''' <summary>
        ''' A unit vector perpendicular to this one, by the arbitrary axis algorithm: the X axis of
        ''' the object coordinate system whose Z axis is this vector.
        ''' </summary>
        Public Function GetPerpendicularVector() As Vector3d
            Dim Nrm As Vector3d = GetNormal()
            Dim AxsX As Vector3d
            If Math.Abs(Nrm.X) < 1.0 / 64 AndAlso Math.Abs(Nrm.Y) < 1.0 / 64 Then
                AxsX = YAxis.CrossProduct(Nrm)
            Else
                AxsX = ZAxis.CrossProduct(Nrm)
            End If
            Return AxsX.GetNormal()
        End Function

        ''' <summary>
        ''' The angle of the vector projected onto the plane, measured counterclockwise about the
        ''' plane's normal from the plane's X axis (see Plane.GetCoordinateSystem), 0 to 2pi.
        ''' </summary>
        Public Function AngleOnPlane(pln As Plane) As Double
            Dim Cs As CoordinateSystem3d = pln.GetCoordinateSystem()
            Dim Ang As Double = Math.Atan2(DotProduct(Cs.Yaxis), DotProduct(Cs.Xaxis))
            If Ang < 0 Then Ang += 2 * Math.PI
            Return Ang
        End Function

        ''' <summary>The vector moved by the matrix (rotation and scale only, no translation).</summary>
        Public Function TransformBy(m As Matrix3d) As Vector3d
            Return New Vector3d(m(0, 0) * X + m(0, 1) * Y + m(0, 2) * Z,
                                m(1, 0) * X + m(1, 1) * Y + m(1, 2) * Z,
                                m(2, 0) * X + m(2, 1) * Y + m(2, 2) * Z)
        End Function

        Public Function IsParallelTo(v As Vector3d) As Boolean
            Return IsParallelTo(v, Tolerance.Global)
        End Function

        Public Function IsParallelTo(v As Vector3d, tol As Tolerance) As Boolean
            Dim A As Vector3d = GetNormal(), B As Vector3d = v.GetNormal()
            If A.IsZeroLength(tol) OrElse B.IsZeroLength(tol) Then Return False
            Return A.CrossProduct(B).Length <= tol.EqualVector
        End Function

        Public Function IsEqualTo(v As Vector3d) As Boolean
            Return IsEqualTo(v, Tolerance.Global)
        End Function

        Public Function IsEqualTo(v As Vector3d, tol As Tolerance) As Boolean
            Return (Me - v).Length <= tol.EqualVector
        End Function

        Public Shared Operator +(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z)
        End Operator

        Public Shared Operator -(a As Vector3d, b As Vector3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator -(a As Vector3d) As Vector3d
            Return New Vector3d(-a.X, -a.Y, -a.Z)
        End Operator

        Public Shared Operator *(a As Vector3d, f As Double) As Vector3d
            Return a.MultiplyBy(f)
        End Operator

        Public Shared Operator *(f As Double, a As Vector3d) As Vector3d
            Return a.MultiplyBy(f)
        End Operator

        Public Shared Operator /(a As Vector3d, f As Double) As Vector3d
            Return a.DivideBy(f)
        End Operator

        Public Shared Operator =(a As Vector3d, b As Vector3d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Vector3d, b As Vector3d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Vector3d AndAlso IsEqualTo(DirectCast(obj, Vector3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() << 1) Xor (Z.GetHashCode() << 2)
        End Function

        ''' <summary>"(x,y,z)" in invariant culture.</summary>
        Public Overrides Function ToString() As String
            Dim Ic As CultureInfo = CultureInfo.InvariantCulture
            Return "(" & X.ToString(Ic) & "," & Y.ToString(Ic) & "," & Z.ToString(Ic) & ")"
        End Function
    End Structure

    ''' <summary>A direction and length in the plane. Immutable.</summary>
    Partial Public Structure Vector2d
        Private ReadOnly VecX As Double
        Private ReadOnly VecY As Double

        Public Sub New(x As Double, y As Double)
            VecX = x : VecY = y
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return VecX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return VecY
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt(X * X + Y * Y)
            End Get
        End Property

        ''' <summary>The angle from the X axis, counterclockwise, 0 to 2pi.</summary>
        Public ReadOnly Property Angle As Double
            Get
                Dim Ang As Double = Math.Atan2(Y, X)
                If Ang < 0 Then Ang += 2 * Math.PI
                Return Ang
            End Get
        End Property

        Public Function DotProduct(v As Vector2d) As Double
            Return X * v.X + Y * v.Y
        End Function

        ''' <summary>The Z component of the 3D cross product (this x v).</summary>
        Friend Function Cross(v As Vector2d) As Double
            Return X * v.Y - Y * v.X
        End Function

        Public Function GetNormal() As Vector2d
            Dim Len As Double = Length
            If Len = 0 Then Return Me
            Return New Vector2d(X / Len, Y / Len)
        End Function

        ''' <summary>The vector turned counterclockwise by the angle.</summary>
        Public Function RotateBy(ang As Double) As Vector2d
            Dim C As Double = Math.Cos(ang), S As Double = Math.Sin(ang)
            Return New Vector2d(X * C - Y * S, X * S + Y * C)
        End Function

        Public Function MultiplyBy(factor As Double) As Vector2d
            Return New Vector2d(X * factor, Y * factor)
        End Function

        ''' <summary>
        ''' No overload here takes a Tolerance, unlike the host's Vector2d, which also offers
        ''' IsEqualTo(Vector2d, Tolerance). This one always compares the length of the difference
        ''' against Tolerance.Global.EqualVector.
        ''' </summary>
        Public Function IsEqualTo(v As Vector2d) As Boolean
            Return (Me - v).Length <= Tolerance.Global.EqualVector
        End Function

        Public Shared Operator +(a As Vector2d, b As Vector2d) As Vector2d
            Return New Vector2d(a.X + b.X, a.Y + b.Y)
        End Operator

        Public Shared Operator -(a As Vector2d, b As Vector2d) As Vector2d
            Return New Vector2d(a.X - b.X, a.Y - b.Y)
        End Operator

        Public Shared Operator -(a As Vector2d) As Vector2d
            Return New Vector2d(-a.X, -a.Y)
        End Operator

        Public Shared Operator *(a As Vector2d, f As Double) As Vector2d
            Return a.MultiplyBy(f)
        End Operator

        Public Shared Operator *(f As Double, a As Vector2d) As Vector2d
            Return a.MultiplyBy(f)
        End Operator

        Public Shared Operator =(a As Vector2d, b As Vector2d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Vector2d, b As Vector2d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Vector2d AndAlso IsEqualTo(DirectCast(obj, Vector2d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() << 1)
        End Function

        ''' <summary>"(x,y)" in invariant culture.</summary>
        Public Overrides Function ToString() As String
            Dim Ic As CultureInfo = CultureInfo.InvariantCulture
            Return "(" & X.ToString(Ic) & "," & Y.ToString(Ic) & ")"
        End Function
    End Structure

End Namespace
