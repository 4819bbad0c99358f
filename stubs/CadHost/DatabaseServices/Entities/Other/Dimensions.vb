' Stand-in for the CAD host (not the real host API): dimensions (DIMENSION) and feature control frames (TOLERANCE).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A dimension: it measures from its definition points; its text is the measurement, or the
    ''' DimensionText given ("&lt;&gt;" in it stands for the measurement).
    ''' </summary>
    Partial Public MustInherit Class Dimension
        Inherits Entity

        Private TxtPos As Point3d?
        Private Nrm As New Vector3d(0, 0, 1)

        Protected Sub New()
        End Sub

        ''' <summary>The text given for the dimension ("" shows the measurement).</summary>
        Public Property DimensionText As String = ""
        Public Property DimensionStyle As ObjectId
        Public Property Elevation As Double
        Public Property Dimscale As Double = 1.0
        Public Property Dimse1 As Boolean
        Public Property Dimse2 As Boolean
        Public Property Dimtih As Boolean
        Public Property Dimtoh As Boolean

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        ''' <summary>The value the dimension measures.</summary>
        Public MustOverride ReadOnly Property Measurement As Double

        ''' <summary>Where the text sits: as set, else the dimension's own default place.</summary>
        Public Property TextPosition As Point3d
            Get
                Return If(TxtPos, DefaultTextPosition())
            End Get
            Set(value As Point3d)
                TxtPos = value
            End Set
        End Property

        Friend MustOverride Function DefaultTextPosition() As Point3d

        ''' <summary>The text shown: the measurement, or the given text with "&lt;&gt;" replaced by it.</summary>
        Public ReadOnly Property FormattedText As String
            Get
                Dim M As String = Num(Measurement)
                If String.IsNullOrEmpty(DimensionText) Then Return M
                Return DimensionText.Replace("<>", M)
            End Get
        End Property

        ''' <summary>The definition points of the dimension.</summary>
        Friend MustOverride Function DefPoints() As List(Of Point3d)

        ''' <summary>Moves each definition point through the transform.</summary>
        Friend MustOverride Sub MovePoints(transform As Matrix3d)

        Public Overrides Sub TransformBy(transform As Matrix3d)
            MovePoints(transform)
            If TxtPos.HasValue Then TxtPos = XfPnt(transform, TxtPos.Value)
            Nrm = Unit3(XfVec(transform, Nrm))
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Pts As List(Of Point3d) = DefPoints()
                Pts.Add(TextPosition)
                Return ExtOf(Pts)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "DIMENSION"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.Text, DimensionText))
            Return Lst
        End Function
    End Class

    ''' <summary>A dimension of the distance between two points, its line parallel to them through DimLinePoint.</summary>
    Partial Public Class AlignedDimension
        Inherits Dimension

        Public Property XLine1Point As Point3d
        Public Property XLine2Point As Point3d
        Public Property DimLinePoint As Point3d
        Public Property Oblique As Double

        Public Sub New()
        End Sub

        Public Sub New(xLine1Point As Point3d, xLine2Point As Point3d, dimLinePoint As Point3d, dimText As String, dimStyle As ObjectId)
            Me.XLine1Point = xLine1Point : Me.XLine2Point = xLine2Point : Me.DimLinePoint = dimLinePoint
            DimensionText = If(dimText, "") : DimensionStyle = dimStyle
        End Sub

        ''' <summary>The distance between the two points in the dimension's plane.</summary>
        Public Overrides ReadOnly Property Measurement As Double
            Get
                Dim D As Vector3d = PntSub(XLine2Point, XLine1Point)
                Return Len3(Add3(D, Scale3(Normal, -Dot3(D, Normal))))
            End Get
        End Property

        ''' <summary>The offset from the measured points to the dimension line.</summary>
        Private Function LineOffset() As Vector3d
            Dim D As Vector3d = Unit3(PntSub(XLine2Point, XLine1Point))
            Dim W As Vector3d = PntSub(DimLinePoint, XLine1Point)
            Return Add3(W, Scale3(D, -Dot3(W, D)))
        End Function

        ''' <summary>The middle of the dimension line.</summary>
        Friend Overrides Function DefaultTextPosition() As Point3d
            Dim Mid As New Point3d((XLine1Point.X + XLine2Point.X) / 2, (XLine1Point.Y + XLine2Point.Y) / 2, (XLine1Point.Z + XLine2Point.Z) / 2)
            Return PntAdd(Mid, LineOffset())
        End Function

        Friend Overrides Function DefPoints() As List(Of Point3d)
            Dim Off As Vector3d = LineOffset()
            Return New List(Of Point3d) From {XLine1Point, XLine2Point, PntAdd(XLine1Point, Off), PntAdd(XLine2Point, Off)}
        End Function

        Friend Overrides Sub MovePoints(transform As Matrix3d)
            XLine1Point = XfPnt(transform, XLine1Point)
            XLine2Point = XfPnt(transform, XLine2Point)
            DimLinePoint = XfPnt(transform, DimLinePoint)
        End Sub

        Public Overrides Function Describe() As String
            Return "aligned from " & Pnt(XLine1Point) & " to " & Pnt(XLine2Point) & " line through " & Pnt(DimLinePoint) &
                " measurement " & Num(Measurement) & " text """ & FormattedText & """"
        End Function
    End Class

    ''' <summary>A dimension of the X (or Y) distance of a point from an origin, with a leader to its text.</summary>
    Partial Public Class OrdinateDimension
        Inherits Dimension

        Public Property UsingXAxis As Boolean
        Public Property Origin As Point3d
        Public Property DefiningPoint As Point3d
        Public Property LeaderEndPoint As Point3d

        Public Sub New()
        End Sub

        ''' <summary>The X (or Y) difference between the defining point and the origin, along the plane's axes.</summary>
        Public Overrides ReadOnly Property Measurement As Double
            Get
                Dim Ax As Vector3d, Ay As Vector3d
                OcsAxes(Normal, Ax, Ay)
                Return Math.Abs(Dot3(PntSub(DefiningPoint, Origin), If(UsingXAxis, Ax, Ay)))
            End Get
        End Property

        Friend Overrides Function DefaultTextPosition() As Point3d
            Return LeaderEndPoint
        End Function

        Friend Overrides Function DefPoints() As List(Of Point3d)
            Return New List(Of Point3d) From {DefiningPoint, LeaderEndPoint}
        End Function

        Friend Overrides Sub MovePoints(transform As Matrix3d)
            Origin = XfPnt(transform, Origin)
            DefiningPoint = XfPnt(transform, DefiningPoint)
            LeaderEndPoint = XfPnt(transform, LeaderEndPoint)
        End Sub

        Public Overrides Function Describe() As String
            Return "ordinate " & If(UsingXAxis, "X", "Y") & " of " & Pnt(DefiningPoint) & " from " & Pnt(Origin) &
                " measurement " & Num(Measurement) & " text """ & FormattedText & """"
        End Function
    End Class

    ''' <summary>A geometric tolerance frame: its text (with the frame codes) at a location, along a direction.</summary>
    Partial Public Class FeatureControlFrame
        Inherits Entity

        Private Dir As New Vector3d(1, 0, 0)
        Private Nrm As New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        Public Property Text As String = ""
        Public Property Location As Point3d
        Public Property DimensionStyle As ObjectId

        Public Property Direction As Vector3d
            Get
                Return Dir
            End Get
            Set(value As Vector3d)
                Dir = Unit3(value)
            End Set
        End Property

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Location = XfPnt(transform, Location)
            Dir = Unit3(XfVec(transform, Dir))
            Nrm = Unit3(XfVec(transform, Nrm))
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf({Location})
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "TOLERANCE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return """" & Text & """ at " & Pnt(Location)
        End Function
    End Class

End Namespace
