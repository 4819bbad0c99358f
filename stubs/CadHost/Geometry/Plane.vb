' Stand-in for the CAD host (not the real host API): Teigha.Geometry Plane and Tolerance.
Namespace Teigha.Geometry

    ''' <summary>The tolerances geometric comparisons use (equal points, equal or zero vectors).</summary>
    Partial Public Structure Tolerance
        Private ReadOnly TolVec As Double
        Private ReadOnly TolPnt As Double

        Public Sub New(equalVector As Double, equalPoint As Double)
            TolVec = equalVector : TolPnt = equalPoint
        End Sub

        ''' <summary>The host's default: 1e-12 for vectors, 1e-10 for points.</summary>
        Public Shared ReadOnly Property [Global] As Tolerance
            Get
                Return New Tolerance(0.000000000001, 0.0000000001)
            End Get
        End Property

        Public ReadOnly Property EqualVector As Double
            Get
                Return TolVec
            End Get
        End Property

        Public ReadOnly Property EqualPoint As Double
            Get
                Return TolPnt
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' An unbounded plane through a point with a normal. Its 2D coordinate system has the
    ''' normal's arbitrary-axis X axis (Vector3d.GetPerpendicularVector), so angles on it match
    ''' an entity's object coordinate system.
    ''' </summary>
    Partial Public Class Plane
        Implements IDisposable

        Private PlnOrg As Point3d
        Private PlnNrm As Vector3d

        ''' <summary>The XY plane through the origin.</summary>
        Public Sub New()
            Me.New(Point3d.Origin, Vector3d.ZAxis)
        End Sub

        Public Sub New(origin As Point3d, normal As Vector3d)
            If normal.IsZeroLength() Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Zero normal")
            PlnOrg = origin
            PlnNrm = normal.GetNormal()
        End Sub

        Public ReadOnly Property Normal As Vector3d
            Get
                Return PlnNrm
            End Get
        End Property

        Public ReadOnly Property PointOnPlane As Point3d
            Get
                Return PlnOrg
            End Get
        End Property

        ''' <summary>Origin, X axis (arbitrary axis of the normal), Y axis = normal x X, Z axis = normal.</summary>
        Public Function GetCoordinateSystem() As CoordinateSystem3d
            Dim AxsX As Vector3d = PlnNrm.GetPerpendicularVector()
            Return New CoordinateSystem3d(PlnOrg, AxsX, PlnNrm.CrossProduct(AxsX), PlnNrm)
        End Function

        ''' <summary>The signed distance of the point from the plane, along the normal.</summary>
        Public Function SignedDistanceTo(pnt As Point3d) As Double
            Return PlnOrg.GetVectorTo(pnt).DotProduct(PlnNrm)
        End Function

        Public Function DistanceTo(pnt As Point3d) As Double
            Return Math.Abs(SignedDistanceTo(pnt))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
