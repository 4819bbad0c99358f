' Stand-in for the CAD host (not the real host API): the arc and circle entities.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A circular arc: centre (world), radius, normal, and start and end angles measured
    ''' counter-clockwise about the normal from the X axis of its plane. Its parameter is the angle.
    ''' </summary>
    Partial Public Class Arc
        Inherits Curve

        Private StaAng As Double
        Private EndAng As Double

        Public Property Center As Point3d
        Public Property Radius As Double
        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)
        Public Property Thickness As Double

        Public Sub New()
        End Sub

        Public Sub New(center As Point3d, radius As Double, startAngle As Double, endAngle As Double)
            Me.New(center, New Vector3d(0, 0, 1), radius, startAngle, endAngle)
        End Sub

        Public Sub New(center As Point3d, normal As Vector3d, radius As Double, startAngle As Double, endAngle As Double)
            Me.Center = center : Me.Normal = NormalOrZ(normal) : Me.Radius = radius
            Me.StartAngle = startAngle : Me.EndAngle = endAngle
        End Sub

        Public Property StartAngle As Double
            Get
                Return StaAng
            End Get
            Set(value As Double)
                StaAng = NormAng(value)
            End Set
        End Property

        Public Property EndAngle As Double
            Get
                Return EndAng
            End Get
            Set(value As Double)
                EndAng = NormAng(value)
            End Set
        End Property

        ''' <summary>The angle the arc sweeps, in (0, 2π]; equal start and end angles make a whole turn.</summary>
        Public ReadOnly Property TotalAngle As Double
            Get
                Dim Sw As Double = NormAng(EndAng - StaAng)
                Return If(Sw < 1.0E-12, 2 * Math.PI, Sw)
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Return Radius * TotalAngle
            End Get
        End Property

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim N As Vector3d = NormalOrZ(Normal)
            Return New List(Of CrvSeg) From {CrvSeg.Circ(Center, Radius, OcsX(N), OcsY(N), StaAng, TotalAngle)}
        End Function

        Public Overrides Property Closed As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property StartParam As Double
            Get
                Return StaAng
            End Get
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Return StaAng + TotalAngle
            End Get
        End Property

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            idx = 0
            Return param - StaAng
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Return StaAng + t
        End Function

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Sp As Point3d = XPnt(transform, StartPoint), Ep As Point3d = XPnt(transform, EndPoint)
            Dim Full As Boolean = NormAng(EndAng - StaAng) < 1.0E-12
            Center = XPnt(transform, Center)
            Radius *= XScale(transform)
            Normal = XNormal(transform, Normal)
            Thickness *= XScale(transform)
            ' A mirror turns the arc's direction over: start and end change places.
            If XDet(transform) < 0 Then
                Dim Tmp As Point3d = Sp : Sp = Ep : Ep = Tmp
            End If
            StartAngle = AngleOf(Sp)
            EndAngle = If(Full, StaAng, AngleOf(Ep))
        End Sub

        ''' <summary>The angle of a point about the centre, in the arc's plane.</summary>
        Friend Function AngleOf(p As Point3d) As Double
            Dim V As Vector3d = Center.GetVectorTo(p)
            Return NormAng(Math.Atan2(VDot(V, OcsY(Normal)), VDot(V, OcsX(Normal))))
        End Function

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Return New Arc(Center, Normal, Radius, pa, pb) With {.Thickness = Thickness}
        End Function

        ''' <summary>Runs the arc the other way: the normal turns over and the ends change places.</summary>
        Public Overrides Sub ReverseCurve()
            Dim Sp As Point3d = StartPoint, Ep As Point3d = EndPoint
            Normal = VMul(NormalOrZ(Normal), -1)
            StartAngle = AngleOf(Ep) : EndAngle = AngleOf(Sp)
        End Sub

        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            ' Only a plane parallel to the arc's own is handled here: any other plane throws
            ' NotApplicable in this stub, whereas the CAD host projects the arc onto a slanted
            ' plane and returns the elliptical arc it becomes.
            If Not SamePlaneDir(planeToProjectOn, Normal) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            Return MovedOnto(planeToProjectOn, projectionDirection)
        End Function

        ''' <summary>The arc of the same centre and angles, its radius grown by the distance (shrunk for a negative one); none when it would vanish.</summary>
        Friend Overrides Function OffsetParts(offsetDist As Double) As List(Of Entity)
            Dim Res As New List(Of Entity)
            If Radius + offsetDist <= 1.0E-12 Then Return Res
            Dim Part As New Arc(Center, Normal, Radius + offsetDist, StaAng, EndAng) With {.Thickness = Thickness}
            Part.SetPropertiesFrom(Me)
            Res.Add(Part)
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ARC"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "centre " & FmtPt(Center) & " radius " & Fmt(Radius) & " start angle " & Fmt(StaAng * 180 / Math.PI) &
                " end angle " & Fmt(EndAng * 180 / Math.PI) & " length " & Fmt(Length)
        End Function
    End Class

    ''' <summary>A circle: centre (world), radius and normal; its parameter is the angle from the X axis of its plane.</summary>
    Partial Public Class Circle
        Inherits Curve

        Public Property Center As Point3d
        Public Property Radius As Double
        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)
        Public Property Thickness As Double

        Public Sub New()
        End Sub

        Public Sub New(center As Point3d, normal As Vector3d, radius As Double)
            Me.Center = center : Me.Normal = NormalOrZ(normal) : Me.Radius = radius
        End Sub

        Public Property Diameter As Double
            Get
                Return 2 * Radius
            End Get
            Set(value As Double)
                Radius = value / 2
            End Set
        End Property

        Public Property Circumference As Double
            Get
                Return 2 * Math.PI * Radius
            End Get
            Set(value As Double)
                Radius = value / (2 * Math.PI)
            End Set
        End Property

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim N As Vector3d = NormalOrZ(Normal)
            Return New List(Of CrvSeg) From {CrvSeg.Circ(Center, Radius, OcsX(N), OcsY(N), 0, 2 * Math.PI)}
        End Function

        Public Overrides Property Closed As Boolean
            Get
                Return True
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides ReadOnly Property EndParam As Double
            Get
                Return 2 * Math.PI
            End Get
        End Property

        Friend Overrides Function Locate(param As Double, pcs As List(Of CrvSeg), ByRef idx As Integer) As Double
            idx = 0
            Return param
        End Function

        Friend Overrides Function ParamOf(idx As Integer, t As Double, pcs As List(Of CrvSeg)) As Double
            Return t
        End Function

        Public Overrides ReadOnly Property IsPlanar As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Center = XPnt(transform, Center)
            Radius *= XScale(transform)
            Normal = XNormal(transform, Normal)
            Thickness *= XScale(transform)
        End Sub

        Friend Overrides Function MakePart(pa As Double, pb As Double) As Curve
            Return New Arc(Center, Normal, Radius, pa, pb) With {.Thickness = Thickness}
        End Function

        Public Overrides Sub ReverseCurve()
            Normal = VMul(NormalOrZ(Normal), -1)
        End Sub

        Public Overrides Function GetProjectedCurve(planeToProjectOn As Plane, projectionDirection As Vector3d) As Curve
            ' Only a plane parallel to the circle's own is handled here: any other plane throws
            ' NotApplicable in this stub, whereas the CAD host projects the circle onto a slanted
            ' plane and returns the ellipse it becomes.
            If Not SamePlaneDir(planeToProjectOn, Normal) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            Return MovedOnto(planeToProjectOn, projectionDirection)
        End Function

        ''' <summary>The circle of the same centre, its radius grown by the distance (shrunk for a negative one); none when it would vanish.</summary>
        Friend Overrides Function OffsetParts(offsetDist As Double) As List(Of Entity)
            Dim Res As New List(Of Entity)
            If Radius + offsetDist <= 1.0E-12 Then Return Res
            Dim Part As New Circle(Center, Normal, Radius + offsetDist) With {.Thickness = Thickness}
            Part.SetPropertiesFrom(Me)
            Res.Add(Part)
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "CIRCLE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "centre " & FmtPt(Center) & " radius " & Fmt(Radius)
        End Function
    End Class

End Namespace
