' Stand-in for the CAD host (not the real host API): polyface meshes, polygon meshes and subdivision meshes.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' Imitates the host's mesh entities: polyface meshes, polygon meshes and subdivision meshes. A
    ''' polyface mesh keeps its vertices and face records in one owned part set, appended through
    ''' the mesh and enumerated as ids. A face record points at vertices by number, and the sign of
    ''' each number marks whether that edge is visible. A polygon mesh keeps only grid vertices plus
    ''' its sizes and closure flags as given. Transforming either mesh passes each vertex to
    ''' VtxSet.Touch before moving it. A subdivision mesh holds plain point and face lists, which
    ''' SetSubDMesh checks in full before replacing both. CloneForUndo copies the part sets or lists
    ''' so a snapshot does not share them with the live entity.
    ''' </summary>
    Public Enum PolyMeshType
        SimpleMesh = 0
        QuadSurfaceMesh = 5
        CubicSurfaceMesh = 6
        BezierSurfaceMesh = 8
    End Enum

    ''' <summary>A corner point of a polyface mesh (an object of the database owned by the mesh).</summary>
    Partial Public Class PolyFaceMeshVertex
        Inherits Entity

        Public Property Position As Point3d

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d)
            Me.Position = position
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Position = XfPnt(transform, Position)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf({Position})
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VERTEX"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & Pnt(Position)
        End Function
    End Class

    ''' <summary>
    ''' A face of a polyface mesh: up to four vertex numbers (from 1; 0 for an unused corner; a
    ''' negative number hides the edge that starts at that corner).
    ''' </summary>
    Partial Public Class FaceRecord
        Inherits Entity

        Private Idx As Short() = {0, 0, 0, 0}

        Public Sub New()
        End Sub

        Public Sub New(vertexIndex1 As Short, vertexIndex2 As Short, vertexIndex3 As Short, vertexIndex4 As Short)
            Idx = {vertexIndex1, vertexIndex2, vertexIndex3, vertexIndex4}
        End Sub

        Public Function GetVertexAt(faceIndex As Short) As Short
            If faceIndex < 0 OrElse faceIndex > 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Return Idx(faceIndex)
        End Function

        Public Sub SetVertexAt(faceIndex As Short, vertexIndex As Short)
            If faceIndex < 0 OrElse faceIndex > 3 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Idx(faceIndex) = vertexIndex
        End Sub

        Public Function IsEdgeVisibleAt(index As Short) As Boolean
            Return GetVertexAt(index) >= 0
        End Function

        Public Sub MakeEdgeVisibleAt(index As Short)
            Idx(index) = Math.Abs(GetVertexAt(index))
        End Sub

        Public Sub MakeEdgeInvisibleAt(index As Short)
            Idx(index) = -Math.Abs(GetVertexAt(index))
        End Sub

        ''' <summary>A face record has no position of its own: the mesh moves its vertices.</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VERTEX"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "face " & String.Join(",", Idx)
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As FaceRecord = DirectCast(MyBase.CloneForUndo(), FaceRecord)
            Copy.Idx = CType(Idx.Clone(), Short())
            Return Copy
        End Function
    End Class

    ''' <summary>
    ''' A mesh of faces over shared vertices. Its vertices and face records are objects of the
    ''' database owned by the mesh (appended once the mesh is in a database); enumerating the mesh
    ''' gives their ids, vertices first as appended.
    ''' </summary>
    Partial Public Class PolyFaceMesh
        Inherits Entity
        Implements IEnumerable

        Private Parts As New VtxSet(Of Entity)

        Public Sub New()
        End Sub

        Public Function AppendVertex(vertexToAppend As PolyFaceMeshVertex) As ObjectId
            Return Parts.Append(Me, vertexToAppend)
        End Function

        Public Function AppendFaceRecord(faceRecordToAppend As FaceRecord) As ObjectId
            Return Parts.Append(Me, faceRecordToAppend)
        End Function

        Public ReadOnly Property NumVertices As Integer
            Get
                Return Parts.Items(Me).OfType(Of PolyFaceMeshVertex)().Count()
            End Get
        End Property

        Public ReadOnly Property NumFaces As Integer
            Get
                Return Parts.Items(Me).OfType(Of FaceRecord)().Count()
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Parts.Enumerate(Me)
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For Each V In Parts.Items(Me).OfType(Of PolyFaceMeshVertex)()
                VtxSet(Of Entity).Touch(V)
                V.TransformBy(transform)
            Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Parts.Items(Me).OfType(Of PolyFaceMeshVertex)().Select(Function(V) V.Position))
            End Get
        End Property

        Friend Overrides Sub DetachParts(source As Entity)
            Parts = DirectCast(source, PolyFaceMesh).Parts.Detached(source)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "POLYLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "polyface mesh " & NumVertices & " vertices " & NumFaces & " faces"
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As PolyFaceMesh = DirectCast(MyBase.CloneForUndo(), PolyFaceMesh)
            Copy.Parts = Parts.Copy()
            Return Copy
        End Function
    End Class

    ''' <summary>A grid point of a polygon mesh (an object of the database owned by the mesh).</summary>
    Partial Public Class PolygonMeshVertex
        Inherits Entity

        Public Property Position As Point3d

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d)
            Me.Position = position
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Position = XfPnt(transform, Position)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf({Position})
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VERTEX"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & Pnt(Position)
        End Function
    End Class

    ''' <summary>
    ''' An M by N grid of vertices (row by row), optionally closed in either direction. Its vertices
    ''' are objects of the database owned by the mesh; enumerating the mesh gives their ids.
    ''' </summary>
    Partial Public Class PolygonMesh
        Inherits Entity
        Implements IEnumerable

        Private Vts As New VtxSet(Of PolygonMeshVertex)

        Public Sub New()
        End Sub

        Public Sub New(meshType As PolyMeshType, mSize As Integer, nSize As Integer, vertices As Point3dCollection, isMClosed As Boolean, isNClosed As Boolean)
            PolyMeshType = meshType : Me.MSize = CShort(mSize) : Me.NSize = CShort(nSize) : Me.IsMClosed = isMClosed : Me.IsNClosed = isNClosed
            For Each P As Point3d In vertices : Vts.Append(Me, New PolygonMeshVertex(P)) : Next
        End Sub

        Public Property PolyMeshType As PolyMeshType
        Public Property MSize As Short
        Public Property NSize As Short
        Public Property IsMClosed As Boolean
        Public Property IsNClosed As Boolean

        Public Function AppendVertex(vertexToAppend As PolygonMeshVertex) As ObjectId
            Return Vts.Append(Me, vertexToAppend)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Vts.Enumerate(Me)
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For Each V In Vts.Items(Me)
                VtxSet(Of PolygonMeshVertex).Touch(V)
                V.TransformBy(transform)
            Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Vts.Items(Me).Select(Function(V) V.Position))
            End Get
        End Property

        Friend Overrides Sub DetachParts(source As Entity)
            Vts = DirectCast(source, PolygonMesh).Vts.Detached(source)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "POLYLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "polygon mesh " & MSize & " x " & NSize & " " & PolyMeshType.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As PolygonMesh = DirectCast(MyBase.CloneForUndo(), PolygonMesh)
            Copy.Vts = Vts.Copy()
            Return Copy
        End Function
    End Class

    ''' <summary>
    ''' A subdivision mesh: vertices and a face list (each face its vertex count followed by that
    ''' many vertex indices). The smoothing level is kept; faces are not subdivided here.
    ''' </summary>
    Partial Public Class SubDMesh
        Inherits Entity

        Private Vtx As New List(Of Point3d)
        Private Fcs As New List(Of Integer)

        Public Sub New()
        End Sub

        Public Sub SetSubDMesh(vertexArray As Point3dCollection, indexArray As Int32Collection, smoothLevel As Integer)
            Dim V As New List(Of Point3d)
            For Each P As Point3d In vertexArray : V.Add(P) : Next
            Dim F As New List(Of Integer)
            For Each I As Integer In indexArray : F.Add(I) : Next
            ' Each face's indices must name vertices.
            Dim K As Integer = 0
            While K < F.Count
                Dim Cnt As Integer = F(K)
                If Cnt < 1 OrElse K + Cnt > F.Count - 1 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
                For J As Integer = 1 To Cnt
                    If F(K + J) < 0 OrElse F(K + J) >= V.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
                Next
                K += Cnt + 1
            End While
            Vtx = V : Fcs = F : Me.SmoothLevel = smoothLevel
        End Sub

        Public Sub SetVertexAt(index As Integer, point As Point3d)
            If index < 0 OrElse index >= Vtx.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Vtx(index) = point
        End Sub

        Public Property SmoothLevel As Integer

        ''' <summary>A solid bounded by the mesh's faces, each face fanned into triangles (the mesh is taken as closed).</summary>
        Public Function ConvertToSolid(convertAsSmooth As Boolean, optimize As Boolean) As Solid3d
            ' Both convertAsSmooth and optimize are ignored here: every face is fanned into
            ' triangles from its first vertex, at whatever the smoothing level. In the host,
            ' convertAsSmooth asks for the smoothed form of the mesh.
            Dim Res As New List(Of Point3d())
            Dim K As Integer = 0
            While K < Fcs.Count
                Dim Cnt As Integer = Fcs(K)
                For J As Integer = 2 To Cnt - 1
                    Res.Add({Vtx(Fcs(K + 1)), Vtx(Fcs(K + J)), Vtx(Fcs(K + J + 1))})
                Next
                K += Cnt + 1
            End While
            Dim Sol As New Solid3d()
            Sol.SetTriangles(Res)
            Return Sol
        End Function

        Public ReadOnly Property Vertices As Point3dCollection
            Get
                Return New Point3dCollection(Vtx.ToArray())
            End Get
        End Property

        Public ReadOnly Property FaceArray As Int32Collection
            Get
                Return New Int32Collection(Fcs.ToArray())
            End Get
        End Property

        Public ReadOnly Property NumberOfVertices As Integer
            Get
                Return Vtx.Count
            End Get
        End Property

        Public ReadOnly Property NumberOfFaces As Integer
            Get
                Dim N As Integer = 0, K As Integer = 0
                While K < Fcs.Count : N += 1 : K += Fcs(K) + 1 : End While
                Return N
            End Get
        End Property

        ''' <summary>The colour of a face: the mesh's own (faces here carry no colour of their own).</summary>
        Public Function GetSubentColor(id As SubentityId) As Teigha.Colors.Color
            Dim Idx As Long = id.IndexPtr.ToInt64()
            If id.Type <> SubentityType.Face OrElse Idx < 0 OrElse Idx >= NumberOfFaces Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return Color
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For I As Integer = 0 To Vtx.Count - 1 : Vtx(I) = XfPnt(transform, Vtx(I)) : Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Vtx)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MESH"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "mesh " & Vtx.Count & " vertices " & NumberOfFaces & " faces smoothing " & SmoothLevel
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As SubDMesh = DirectCast(MyBase.CloneForUndo(), SubDMesh)
            Copy.Vtx = New List(Of Point3d)(Vtx)
            Copy.Fcs = New List(Of Integer)(Fcs)
            Return Copy
        End Function
    End Class

End Namespace
