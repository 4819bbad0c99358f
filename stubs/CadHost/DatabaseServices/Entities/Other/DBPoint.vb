' Stand-in for the CAD host (not the real host API): the point entity (POINT).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A single point in space, with an optional thickness along its normal.</summary>
    Partial Public Class DBPoint
        Inherits Entity

        Private Pos As Point3d
        Private Nrm As New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d)
            Pos = position
        End Sub

        Public Property Position As Point3d
            Get
                Return Pos
            End Get
            Set(value As Point3d)
                Pos = value
            End Set
        End Property

        Public Property Thickness As Double

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "POINT"
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Pos = XfPnt(transform, Pos)
            Dim N As Vector3d = XfVec(transform, Nrm)
            Thickness *= Len3(N)
            Nrm = Unit3(N)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf({Pos, PntAdd(Pos, Scale3(Nrm, Thickness))})
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & Pnt(Pos) & If(Thickness <> 0, " thickness " & Num(Thickness), "")
        End Function
    End Class

End Namespace
