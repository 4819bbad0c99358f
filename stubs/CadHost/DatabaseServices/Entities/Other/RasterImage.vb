' Stand-in for the CAD host (not the real host API): raster images (IMAGE) and wipeouts (WIPEOUT).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    <Flags>
    Public Enum ImageDisplayOptions
        Show = 1
        ShowUnAligned = 2
        Clip = 4
        Transparent = 8
    End Enum

    ''' <summary>
    ''' A picture placed in the drawing: its lower left corner (Position) and the vectors along its
    ''' full width (U) and height (V) set where and how large it is; its pixels come from its image
    ''' definition. Pixel rows count down from the top of the picture.
    ''' </summary>
    Partial Public Class RasterImage
        Inherits Entity

        Friend Org As Point3d
        Friend UVec As New Vector3d(1, 0, 0)
        Friend VVec As New Vector3d(0, 1, 0)

        Public Sub New()
        End Sub

        Public Property ImageDefId As ObjectId
        Public Property DisplayOptions As ImageDisplayOptions = ImageDisplayOptions.Show Or ImageDisplayOptions.ShowUnAligned
        Public Property ImageTransparency As Boolean
        Public Property IsClipped As Boolean
        Public Property Brightness As SByte = 50
        Public Property Contrast As SByte = 50
        Public Property Fade As SByte = 0

        Public Property ShowImage As Boolean
            Get
                Return (DisplayOptions And ImageDisplayOptions.Show) <> 0
            End Get
            Set(value As Boolean)
                DisplayOptions = If(value, DisplayOptions Or ImageDisplayOptions.Show, DisplayOptions And Not ImageDisplayOptions.Show)
            End Set
        End Property

        ''' <summary>The lower left corner and the vectors along the whole width and height.</summary>
        Public Property Orientation As CoordinateSystem3d
            Get
                Return New CoordinateSystem3d(Org, UVec, VVec)
            End Get
            Set(value As CoordinateSystem3d)
                SetOrientation(value.Origin, value.Xaxis, value.Yaxis)
            End Set
        End Property

        Public Function SetOrientation(origin As Point3d, uCorner As Vector3d, vOnPlane As Vector3d) As Boolean
            If Len3(Cross3(uCorner, vOnPlane)) <= 0 Then Return False
            Org = origin : UVec = uCorner : VVec = vOnPlane
            Return True
        End Function

        Public ReadOnly Property Position As Point3d
            Get
                Return Org
            End Get
        End Property

        Public ReadOnly Property Width As Double
            Get
                Return Len3(UVec)
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return Len3(VVec)
            End Get
        End Property

        Private Function Nrm() As Vector3d
            Return Unit3(Cross3(UVec, VVec))
        End Function

        ''' <summary>The angle of the width vector in the picture's plane; setting it turns both vectors about the corner.</summary>
        Public Property Rotation As Double
            Get
                Return AngleInPlane(Nrm(), UVec)
            End Get
            Set(value As Double)
                Dim N As Vector3d = Nrm()
                Dim D As Double = value - AngleInPlane(N, UVec)
                Dim Rot As Matrix3d = Matrix3d.Rotation(D, N, Point3d.Origin)
                UVec = XfVec(Rot, UVec) : VVec = XfVec(Rot, VVec)
            End Set
        End Property

        ''' <summary>The picture's pixel size (1 by 1 before a definition with a size is attached).</summary>
        Friend Sub PixelSize(ByRef w As Double, ByRef h As Double)
            w = 1 : h = 1
            DefPixelSize(w, h)
        End Sub

        ''' <summary>The pixel size of the attached definition, where it has one (see RasterImageDefUse.vb).</summary>
        Partial Private Sub DefPixelSize(ByRef w As Double, ByRef h As Double)
        End Sub

        ''' <summary>The world size of one pixel, along the width and the height.</summary>
        Public ReadOnly Property Scale As Vector2d
            Get
                Dim W, H As Double
                PixelSize(W, H)
                Return New Vector2d(Width / W, Height / H)
            End Get
        End Property

        ''' <summary>
        ''' From pixel coordinates (column, row from the top) to the world; a pixel's centre is at whole
        ''' coordinates, so (0, 0) is the centre of the upper left pixel (the frame runs from -0.5).
        ''' </summary>
        Public ReadOnly Property PixelToModelTransform As Matrix3d
            Get
                Dim W, H As Double
                PixelSize(W, H)
                Return MatAxes(PntAdd(PntAdd(Org, VVec), Add3(Scale3(UVec, 0.5 / W), Scale3(VVec, -0.5 / H))), Scale3(UVec, 1 / W), Scale3(VVec, -1 / H), Nrm())
            End Get
        End Property

        ''' <summary>The outline: lower left, lower right, upper right, upper left, and the first again.</summary>
        Public Overridable Function GetVertices() As Point3dCollection
            Dim P1 As Point3d = PntAdd(Org, UVec)
            Return New Point3dCollection({Org, P1, PntAdd(P1, VVec), PntAdd(Org, VVec), Org})
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Org = XfPnt(transform, Org)
            UVec = XfVec(transform, UVec)
            VVec = XfVec(transform, VVec)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(GetVertices().Cast(Of Point3d)())
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "IMAGE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & Pnt(Org) & " width " & Num(Width) & " height " & Num(Height) & " rotation " & Num(Rotation * 180 / Math.PI)
        End Function
    End Class

    ''' <summary>An area that hides what is under it: an outline of points in a plane.</summary>
    Partial Public Class Wipeout
        Inherits RasterImage

        Private Bnd As New List(Of Point3d)

        Public Sub New()
        End Sub

        ''' <summary>Takes the outline (world X and Y) in the plane of the normal; the picture frame is the outline's box.</summary>
        Public Sub SetFrom(points As Point2dCollection, normal As Vector3d)
            If points Is Nothing OrElse points.Count < 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Dim Ax As Vector3d, Ay As Vector3d
            Dim N As Vector3d = Unit3(normal)
            OcsAxes(N, Ax, Ay)
            Bnd = points.Select(Function(P) New Point3d(P.X, P.Y, 0)).ToList()
            If Not Bnd(0).IsEqualTo(Bnd(Bnd.Count - 1)) Then Bnd.Add(Bnd(0))
            Dim Xs As List(Of Double) = Bnd.Select(Function(P) Dot3(PntSub(P, Point3d.Origin), Ax)).ToList()
            Dim Ys As List(Of Double) = Bnd.Select(Function(P) Dot3(PntSub(P, Point3d.Origin), Ay)).ToList()
            Dim W As Double = Math.Max(Xs.Max() - Xs.Min(), 1.0E-12), H As Double = Math.Max(Ys.Max() - Ys.Min(), 1.0E-12)
            Dim O As Point3d = PntAdd(Point3d.Origin, Add3(Scale3(Ax, Xs.Min()), Scale3(Ay, Ys.Min())))
            SetOrientation(O, Scale3(Ax, W), Scale3(Ay, H))
        End Sub

        Public Overrides Function GetVertices() As Point3dCollection
            If Bnd.Count = 0 Then Return MyBase.GetVertices()
            Return New Point3dCollection(Bnd.ToArray())
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            MyBase.TransformBy(transform)
            Bnd = Bnd.Select(Function(P) XfPnt(transform, P)).ToList()
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "WIPEOUT"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "outline " & String.Join(" ", GetVertices().Cast(Of Point3d)().Select(Function(P) Pnt(P)))
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Wipeout = DirectCast(MyBase.CloneForUndo(), Wipeout)
            Copy.Bnd = New List(Of Point3d)(Bnd)
            Return Copy
        End Function
    End Class

End Namespace
