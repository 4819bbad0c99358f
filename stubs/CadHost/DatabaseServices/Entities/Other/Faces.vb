' Stand-in for the CAD host (not the real host API): the 3D face (3DFACE) and the 2D solid (SOLID).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A three- or four-sided face in space (a triangle repeats its third corner), each edge shown or hidden.</summary>
    Partial Public Class Face
        Inherits Entity

        ''' <summary>
        ''' Holds the 3D face and the 2D solid as arrays of four corners, where a triangle repeats
        ''' its third corner. Any index outside 0 to 3 throws InvalidIndex. TransformBy moves every
        ''' corner, and extents are taken over the corners. CloneForUndo gives each copy fresh
        ''' arrays, so an undo copy and the live entity do not share corners.
        ''' </summary>
        Private Vtx As Point3d() = {Point3d.Origin, Point3d.Origin, Point3d.Origin, Point3d.Origin}
        Private EdgeVis As Boolean() = {True, True, True, True}

        Public Sub New()
        End Sub

        Public Sub New(pt0 As Point3d, pt1 As Point3d, pt2 As Point3d, pt3 As Point3d, e0vis As Boolean, e1vis As Boolean, e2vis As Boolean, e3vis As Boolean)
            Vtx = {pt0, pt1, pt2, pt3}
            EdgeVis = {e0vis, e1vis, e2vis, e3vis}
        End Sub

        ''' <summary>A triangle: the fourth corner is the third.</summary>
        Public Sub New(pt0 As Point3d, pt1 As Point3d, pt2 As Point3d, e0vis As Boolean, e1vis As Boolean, e2vis As Boolean, e3vis As Boolean)
            Me.New(pt0, pt1, pt2, pt2, e0vis, e1vis, e2vis, e3vis)
        End Sub

        Private Shared Sub CheckIndex(index As Integer)
            If index < 0 OrElse index > 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
        End Sub

        Public Function GetVertexAt(vertexIndex As Short) As Point3d
            CheckIndex(vertexIndex)
            Return Vtx(vertexIndex)
        End Function

        Public Sub SetVertexAt(vertexIndex As Short, point As Point3d)
            CheckIndex(vertexIndex)
            Vtx(vertexIndex) = point
        End Sub

        Public Function IsEdgeVisibleAt(index As Short) As Boolean
            CheckIndex(index)
            Return EdgeVis(index)
        End Function

        Public Sub MakeEdgeVisibleAt(index As Short)
            CheckIndex(index)
            EdgeVis(index) = True
        End Sub

        Public Sub MakeEdgeInvisibleAt(index As Short)
            CheckIndex(index)
            EdgeVis(index) = False
        End Sub

        ''' <summary>True when the fourth corner lies in the plane of the first three (always for a triangle).</summary>
        Public ReadOnly Property IsPlanar As Boolean
            Get
                Dim N As Vector3d = Cross3(PntSub(Vtx(1), Vtx(0)), PntSub(Vtx(2), Vtx(0)))
                If Len3(N) < 1.0E-300 Then N = Cross3(PntSub(Vtx(2), Vtx(0)), PntSub(Vtx(3), Vtx(0)))
                If Len3(N) < 1.0E-300 Then Return True
                Dim Size As Double = Math.Max(1, Vtx.Max(Function(P) P.DistanceTo(Vtx(0))))
                Return Math.Abs(Dot3(Unit3(N), PntSub(Vtx(3), Vtx(0)))) <= 0.0000000001 * Size
            End Get
        End Property

        ''' <summary>The four edges, for IntersectWith.</summary>
        Friend Overrides Function CrvSegs() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            For I As Integer = 0 To 3
                Dim A As Point3d = Vtx(I), B As Point3d = Vtx((I + 1) Mod 4)
                If A.DistanceTo(B) > 0 Then Res.Add(CrvSeg.Lin(A, B))
            Next
            Return Res
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For I As Integer = 0 To 3 : Vtx(I) = XfPnt(transform, Vtx(I)) : Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Vtx)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "3DFACE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "corners " & String.Join(" ", Vtx.Select(Function(P) Pnt(P))) &
                If(EdgeVis.All(Function(V) V), "", " hidden edges " & String.Join(",", Enumerable.Range(0, 4).Where(Function(I) Not EdgeVis(I))))
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Face = DirectCast(MyBase.CloneForUndo(), Face)
            Copy.Vtx = CType(Vtx.Clone(), Point3d())
            Copy.EdgeVis = CType(EdgeVis.Clone(), Boolean())
            Return Copy
        End Function
    End Class

    ''' <summary>A filled 2D outline of three or four corners (the third and fourth lie crosswise: 0, 1, 3, 2 runs around it).</summary>
    Partial Public Class Solid
        Inherits Entity

        Private Pts As Point3d() = {Point3d.Origin, Point3d.Origin, Point3d.Origin, Point3d.Origin}
        Private Nrm As New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d, pointer3 As Point3d)
            Pts = {pointer1, pointer2, pointer3, pointer3}
        End Sub

        Public Sub New(pointer1 As Point3d, pointer2 As Point3d, pointer3 As Point3d, pointer4 As Point3d)
            Pts = {pointer1, pointer2, pointer3, pointer4}
        End Sub

        Public Property Thickness As Double

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        Public Function GetPointAt(index As Short) As Point3d
            If index < 0 OrElse index > 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Return Pts(index)
        End Function

        Public Sub SetPointAt(index As Short, value As Point3d)
            If index < 0 OrElse index > 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Pts(index) = value
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For I As Integer = 0 To 3 : Pts(I) = XfPnt(transform, Pts(I)) : Next
            Dim N As Vector3d = XfVec(transform, Nrm)
            Thickness *= Len3(N)
            Nrm = Unit3(N)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Pts.Concat(Pts.Select(Function(P) PntAdd(P, Scale3(Nrm, Thickness)))))
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "SOLID"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "corners " & String.Join(" ", Pts.Select(Function(P) Pnt(P))) & If(Thickness <> 0, " thickness " & Num(Thickness), "")
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Solid = DirectCast(MyBase.CloneForUndo(), Solid)
            Copy.Pts = CType(Pts.Clone(), Point3d())
            Return Copy
        End Function
    End Class

End Namespace
