' Stand-in for the CAD host (not the real host API): the ray and construction line entities.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>What the ray and the construction line share: a base point, a unit direction and the distance from the base point as parameter.</summary>
    Public MustInherit Class RayLine
        Inherits Curve

        Public Property BasePoint As Point3d
        Private Dir As Vector3d = New Vector3d(1, 0, 0)

        ''' <summary>A point one unit along the line; setting it sets the direction.</summary>
        Public Property SecondPoint As Point3d
            Get
                Return BasePoint + Dir
            End Get
            Set(value As Point3d)
                Dir = VUnit(BasePoint.GetVectorTo(value))
            End Set
        End Property

        Public Property UnitDir As Vector3d
            Get
                Return Dir
            End Get
            Set(value As Vector3d)
                Dir = VUnit(value)
            End Set
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Return Double.PositiveInfinity
            End Get
        End Property

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            idx = 0
            Return param
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Return t
        End Function

        Public Overrides Property Closed As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property Area As Double
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            BasePoint = XPnt(transform, BasePoint)
            Dir = VUnit(XVec(transform, Dir))
        End Sub

        Public Overrides Function Describe() As String
            Return "base " & FmtPt(BasePoint) & " direction " & FmtPt(New Point3d(Dir.X, Dir.Y, Dir.Z))
        End Function
    End Class

    ''' <summary>A line starting at a base point and running on without end through a second point; its parameter is the distance from the base point.</summary>
    Partial Public Class Ray
        Inherits RayLine

        Public Sub New()
        End Sub

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Return New List(Of CrvSeg) From {CrvSeg.Ray(BasePoint, UnitDir, 0, Double.PositiveInfinity)}
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "RAY"
            End Get
        End Property
    End Class

    ''' <summary>A line without end either way through a base point and a second point; its parameter is the signed distance from the base point.</summary>
    Partial Public Class Xline
        Inherits RayLine

        Public Sub New()
        End Sub

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Return New List(Of CrvSeg) From {CrvSeg.Ray(BasePoint, UnitDir, Double.NegativeInfinity, Double.PositiveInfinity)}
        End Function

        Public Overrides ReadOnly Property StartParam As Double
            Get
                Return Double.NegativeInfinity
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "XLINE"
            End Get
        End Property
    End Class

End Namespace
