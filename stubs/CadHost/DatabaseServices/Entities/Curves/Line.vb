' Stand-in for the CAD host (not the real host API): the line entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A straight line between two points; its parameter is the distance from the start.</summary>
    Partial Public Class Line
        Inherits Curve

        Private Sp As Point3d
        Private Ep As Point3d

        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)
        Public Property Thickness As Double

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d)
            Sp = pointer1 : Ep = pointer2
        End Sub

        Public Overrides Property StartPoint As Point3d
            Get
                Return Sp
            End Get
            Set(value As Point3d)
                Sp = value
            End Set
        End Property

        Public Overrides Property EndPoint As Point3d
            Get
                Return Ep
            End Get
            Set(value As Point3d)
                Ep = value
            End Set
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Sp.DistanceTo(Ep)
            End Get
        End Property

        ''' <summary>The direction's angle from the X axis of the line's plane, in [0, 2π).</summary>
        Public ReadOnly Property Angle As Double
            Get
                Dim A As Point3d = WcsToOcs(Sp, Normal), B As Point3d = WcsToOcs(Ep, Normal)
                Return NormAng(Math.Atan2(B.Y - A.Y, B.X - A.X))
            End Get
        End Property

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Return New List(Of CrvSeg) From {CrvSeg.Lin(Sp, Ep)}
        End Function

        Public Overrides Property Closed As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Return Length
            End Get
        End Property

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            idx = 0
            Return param
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Return t
        End Function

        Public Overrides ReadOnly Property Area As Double
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Sp = XPnt(transform, Sp) : Ep = XPnt(transform, Ep)
            Normal = XNormal(transform, Normal)
            Thickness *= XScale(transform)
        End Sub

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Return New Line(GetPointAtParameter(pa), GetPointAtParameter(pb)) With {.Normal = Normal, .Thickness = Thickness}
        End Function

        Public Overrides Sub ReverseCurve()
            Dim Tmp As Point3d = Sp : Sp = Ep : Ep = Tmp
        End Sub

        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            Dim Res As New Line(ProjPnt(Sp, planeToProjectOn, projectionDirection), ProjPnt(Ep, planeToProjectOn, projectionDirection)) With {.Normal = planeToProjectOn.Normal}
            Res.SetPropertiesFrom(Me)
            Return Res
        End Function

        Friend Overrides Function OffsetParts(offsetDist As Double) As List(Of Entity)
            Dim S As CrvSeg = CrvSeg.Lin(Sp, Ep).Offset(offsetDist, Normal)
            Dim Res As New Line(S.StartPnt, S.EndPnt) With {.Normal = Normal, .Thickness = Thickness}
            Res.SetPropertiesFrom(Me)
            Return New List(Of Entity) From {Res}
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "from " & FmtPt(Sp) & " to " & FmtPt(Ep) & " length " & Fmt(Length)
        End Function
    End Class

End Namespace
