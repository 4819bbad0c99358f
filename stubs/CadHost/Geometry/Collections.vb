' Stand-in for the CAD host (not the real host API): Teigha.Geometry collections of points and integers.
Namespace Teigha.Geometry

    ''' <summary>A list of 3D points.</summary>
    Partial Public Class Point3dCollection
        Inherits List(Of Point3d)

        Public Sub New()
        End Sub

        Public Sub New(points As Point3d())
            MyBase.New(points)
        End Sub
    End Class

    ''' <summary>A list of 2D points.</summary>
    Partial Public Class Point2dCollection
        Inherits List(Of Point2d)

        Public Sub New()
        End Sub

        Public Sub New(points As Point2d())
            MyBase.New(points)
        End Sub
    End Class

    ''' <summary>A list of integers (viewport numbers of transient graphics).</summary>
    Partial Public Class IntegerCollection
        Inherits List(Of Integer)

        Public Sub New()
        End Sub

        Public Sub New(values As Integer())
            MyBase.New(values)
        End Sub
    End Class

End Namespace
