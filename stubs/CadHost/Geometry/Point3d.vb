' Stand-in for the CAD host (not the real host API): Teigha.Geometry points (Point3d, Point2d).
Imports System.Globalization

Namespace Teigha.Geometry

    ''' <summary>A point in 3D space. Immutable; "=" compares within Tolerance.Global.EqualPoint.</summary>
    Partial Public Structure Point3d
        Private ReadOnly PntX As Double
        Private ReadOnly PntY As Double
        Private ReadOnly PntZ As Double

        Public Sub New(x As Double, y As Double, z As Double)
            PntX = x : PntY = y : PntZ = z
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return PntX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return PntY
            End Get
        End Property

        Public ReadOnly Property Z As Double
            Get
                Return PntZ
            End Get
        End Property

        Public Shared ReadOnly Property Origin As Point3d
            Get
                Return New Point3d(0, 0, 0)
            End Get
        End Property

        Public Function DistanceTo(p As Point3d) As Double
            Dim Dx As Double = p.X - X, Dy As Double = p.Y - Y, Dz As Double = p.Z - Z
            Return Math.Sqrt(Dx * Dx + Dy * Dy + Dz * Dz)
        End Function

        Public Function GetVectorTo(p As Point3d) As Vector3d
            Return New Vector3d(p.X - X, p.Y - Y, p.Z - Z)
        End Function

        ''' <summary>The vector from the origin to this point.</summary>
        Public Function GetAsVector() As Vector3d
            Return New Vector3d(X, Y, Z)
        End Function

        Public Function Add(v As Vector3d) As Point3d
            Return New Point3d(X + v.X, Y + v.Y, Z + v.Z)
        End Function

        ''' <summary>The point moved by the matrix (homogeneous coordinates, w = 1).</summary>
        Public Function TransformBy(m As Matrix3d) As Point3d
            Dim Nx As Double = m(0, 0) * X + m(0, 1) * Y + m(0, 2) * Z + m(0, 3)
            Dim Ny As Double = m(1, 0) * X + m(1, 1) * Y + m(1, 2) * Z + m(1, 3)
            Dim Nz As Double = m(2, 0) * X + m(2, 1) * Y + m(2, 2) * Z + m(2, 3)
            Dim W As Double = m(3, 0) * X + m(3, 1) * Y + m(3, 2) * Z + m(3, 3)
            If W <> 1.0 AndAlso W <> 0.0 Then Return New Point3d(Nx / W, Ny / W, Nz / W)
            Return New Point3d(Nx, Ny, Nz)
        End Function

        ''' <summary>The point scaled by a factor about a base point.</summary>
        Public Function ScaleBy(scaleFactor As Double, fromPoint As Point3d) As Point3d
            Return New Point3d(fromPoint.X + (X - fromPoint.X) * scaleFactor,
                               fromPoint.Y + (Y - fromPoint.Y) * scaleFactor,
                               fromPoint.Z + (Z - fromPoint.Z) * scaleFactor)
        End Function

        ''' <summary>The point projected onto the plane, in the plane's own 2D coordinate system.</summary>
        Public Function Convert2d(pln As Plane) As Point2d
            Dim Cs As CoordinateSystem3d = pln.GetCoordinateSystem()
            Dim V As Vector3d = Cs.Origin.GetVectorTo(Me)
            Return New Point2d(V.DotProduct(Cs.Xaxis), V.DotProduct(Cs.Yaxis))
        End Function

        Public Function IsEqualTo(p As Point3d) As Boolean
            Return IsEqualTo(p, Tolerance.Global)
        End Function

        Public Function IsEqualTo(p As Point3d, tol As Tolerance) As Boolean
            Return DistanceTo(p) <= tol.EqualPoint
        End Function

        Public Shared Operator +(p As Point3d, v As Vector3d) As Point3d
            Return New Point3d(p.X + v.X, p.Y + v.Y, p.Z + v.Z)
        End Operator

        Public Shared Operator -(p As Point3d, v As Vector3d) As Point3d
            Return New Point3d(p.X - v.X, p.Y - v.Y, p.Z - v.Z)
        End Operator

        Public Shared Operator -(a As Point3d, b As Point3d) As Vector3d
            Return New Vector3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z)
        End Operator

        Public Shared Operator =(a As Point3d, b As Point3d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Point3d, b As Point3d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Point3d AndAlso IsEqualTo(DirectCast(obj, Point3d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() << 1) Xor (Z.GetHashCode() << 2)
        End Function

        ''' <summary>"(x,y,z)" in invariant culture.</summary>
        Public Overrides Function ToString() As String
            Return ToString(CultureInfo.InvariantCulture)
        End Function

        Public Overloads Function ToString(provider As IFormatProvider) As String
            Return "(" & X.ToString(provider) & "," & Y.ToString(provider) & "," & Z.ToString(provider) & ")"
        End Function
    End Structure

    ''' <summary>A point in the plane. Immutable; "=" compares within Tolerance.Global.EqualPoint.</summary>
    Partial Public Structure Point2d
        Private ReadOnly PntX As Double
        Private ReadOnly PntY As Double

        Public Sub New(x As Double, y As Double)
            PntX = x : PntY = y
        End Sub

        Public ReadOnly Property X As Double
            Get
                Return PntX
            End Get
        End Property

        Public ReadOnly Property Y As Double
            Get
                Return PntY
            End Get
        End Property

        Public Function GetDistanceTo(p As Point2d) As Double
            Dim Dx As Double = p.X - X, Dy As Double = p.Y - Y
            Return Math.Sqrt(Dx * Dx + Dy * Dy)
        End Function

        Public Function GetVectorTo(p As Point2d) As Vector2d
            Return New Vector2d(p.X - X, p.Y - Y)
        End Function

        Public Function Add(v As Vector2d) As Point2d
            Return New Point2d(X + v.X, Y + v.Y)
        End Function

        Public Function IsEqualTo(p As Point2d) As Boolean
            Return IsEqualTo(p, Tolerance.Global)
        End Function

        Public Function IsEqualTo(p As Point2d, tol As Tolerance) As Boolean
            Return GetDistanceTo(p) <= tol.EqualPoint
        End Function

        Public Shared Operator +(p As Point2d, v As Vector2d) As Point2d
            Return New Point2d(p.X + v.X, p.Y + v.Y)
        End Operator

        Public Shared Operator -(p As Point2d, v As Vector2d) As Point2d
            Return New Point2d(p.X - v.X, p.Y - v.Y)
        End Operator

        Public Shared Operator -(a As Point2d, b As Point2d) As Vector2d
            Return New Vector2d(a.X - b.X, a.Y - b.Y)
        End Operator

        Public Shared Operator =(a As Point2d, b As Point2d) As Boolean
            Return a.IsEqualTo(b)
        End Operator

        Public Shared Operator <>(a As Point2d, b As Point2d) As Boolean
            Return Not a.IsEqualTo(b)
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Point2d AndAlso IsEqualTo(DirectCast(obj, Point2d))
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return X.GetHashCode() Xor (Y.GetHashCode() << 1)
        End Function

        ''' <summary>"(x,y)" in invariant culture.</summary>
        Public Overrides Function ToString() As String
            Return ToString(CultureInfo.InvariantCulture)
        End Function

        Public Overloads Function ToString(provider As IFormatProvider) As String
            Return "(" & X.ToString(provider) & "," & Y.ToString(provider) & ")"
        End Function
    End Structure

End Namespace
