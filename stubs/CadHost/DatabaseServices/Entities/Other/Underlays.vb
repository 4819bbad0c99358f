' Stand-in for the CAD host (not the real host API): PDF underlays (PDFUNDERLAY) and multi-polygons (MPOLYGON).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A PDF page placed in the drawing: position, rotation, scale and the id of its definition.
    ''' The page's size is not read here, so the extents are the position alone.
    ''' </summary>
    Partial Public Class PdfReference
        Inherits Entity

        Private Nrm As New Vector3d(0, 0, 1)
        Private Sx As Double = 1, Sy As Double = 1, Sz As Double = 1

        Public Sub New()
        End Sub

        Public Property Position As Point3d
        ''' <summary>The angle about the normal, in radians.</summary>
        Public Property Rotation As Double
        Public Property DefinitionId As ObjectId

        Public Property ScaleFactors As Scale3d
            Get
                Return New Scale3d(Sx, Sy, Sz)
            End Get
            Set(value As Scale3d)
                Sx = value.X : Sy = value.Y : Sz = value.Z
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
            Dim X2 As Vector3d = XfVec(transform, DirInPlane(Nrm, Rotation))
            Dim F As Double = Len3(X2)
            Position = XfPnt(transform, Position)
            Nrm = Unit3(XfVec(transform, Nrm))
            Rotation = AngleInPlane(Nrm, X2)
            Sx *= F : Sy *= F : Sz *= F
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf({Position})
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "PDFUNDERLAY"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & Pnt(Position) & " scale " & Num(Sx) & " rotation " & Num(Rotation * 180 / Math.PI)
        End Function
    End Class

    ''' <summary>One outline of a multi-polygon: bulge vertices in its plane.</summary>
    Partial Public Class MPolygonLoop
        Inherits List(Of BulgeVertex)

        Public Sub New()
        End Sub

        Friend Function Copy() As MPolygonLoop
            Dim C As New MPolygonLoop()
            For Each V In Me : C.Add(New BulgeVertex(V.Vertex, V.Bulge)) : Next
            Return C
        End Function
    End Class

    ''' <summary>
    ''' A multi-polygon: outlines of bulge vertices in the plane of its normal, shifted by its offset
    ''' vector; its area counts by the even-odd rule.
    ''' </summary>
    Partial Public Class MPolygon
        Inherits Entity

        Private Loops As New List(Of MPolygonLoop)
        Private Nrm As New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        Public Property Elevation As Double
        Public Property OffsetVector As Vector2d

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Public ReadOnly Property NumMPolygonLoops As Integer
            Get
                Return Loops.Count
            End Get
        End Property

        ''' <summary>A copy of an outline.</summary>
        Public Function GetMPolygonLoopAt(loopIndex As Integer) As MPolygonLoop
            If loopIndex < 0 OrElse loopIndex >= Loops.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Return Loops(loopIndex).Copy()
        End Function

        ''' <summary>Adds an outline and returns its number.</summary>
        Public Function AppendMPolygonLoop(mPolygonLoop As MPolygonLoop, excludeCrossing As Boolean, tolerance As Double) As Integer
            ' The excludeCrossing and tolerance arguments are ignored in this stub, so every loop
            ' with at least two vertices is copied in as given, even one that crosses the loops
            ' already held; the host API uses these arguments to decide whether a crossing loop is
            ' left out.
            If mPolygonLoop Is Nothing OrElse mPolygonLoop.Count < 2 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Loops.Add(mPolygonLoop.Copy())
            Return Loops.Count - 1
        End Function

        Private Function AsPLoops() As List(Of PLoop)
            Return Loops.Select(Function(L)
                                    Dim P As New PLoop()
                                    For Each V In L : P.Add(New P2(V.Vertex.X + OffsetVector.X, V.Vertex.Y + OffsetVector.Y), V.Bulge) : Next
                                    Return P
                                End Function).ToList()
        End Function

        Public ReadOnly Property Area As Double
            Get
                Return Math.Abs(EvenOddArea(AsPLoops()))
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Dim N2 As Vector3d = Unit3(XfVec(transform, Nrm))
            Dim Bx As Vector3d, By As Vector3d
            OcsAxes(N2, Bx, By)
            Dim Mirror As Boolean = Det3(transform) < 0
            Dim Elv As Double = Elevation
            Dim NewLoops As New List(Of MPolygonLoop)
            For Each L In Loops
                Dim R As New MPolygonLoop()
                For Each V In L
                    Dim W As Point3d = XfPnt(transform, ToWorld(New P2(V.Vertex.X + OffsetVector.X, V.Vertex.Y + OffsetVector.Y), Ax, Ay, Nrm, Elevation))
                    Dim P As P2 = ToPlane(W, Bx, By)
                    R.Add(New BulgeVertex(New Point2d(P.X, P.Y), If(Mirror, -V.Bulge, V.Bulge)))
                    Elv = Dot3(PntSub(W, Point3d.Origin), N2)
                Next
                NewLoops.Add(R)
            Next
            Loops = NewLoops : Nrm = N2 : Elevation = Elv : OffsetVector = New Vector2d(0, 0)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Ax As Vector3d, Ay As Vector3d
                OcsAxes(Nrm, Ax, Ay)
                Return ExtOf(AsPLoops().SelectMany(Function(L) L.Flattened()).Select(Function(P) ToWorld(P, Ax, Ay, Nrm, Elevation)))
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MPOLYGON"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "loops " & Loops.Count & " area " & Num(Area) & " elevation " & Num(Elevation)
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As MPolygon = DirectCast(MyBase.CloneForUndo(), MPolygon)
            Copy.Loops = Loops.Select(Function(L) L.Copy()).ToList()
            Return Copy
        End Function
    End Class

End Namespace
