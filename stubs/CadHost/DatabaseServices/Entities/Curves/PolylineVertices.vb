' Stand-in for the CAD host (not the real host API): the vertices of the old-style 2D and 3D polylines.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Public Enum Poly2dType
        SimplePoly = 0
        FitCurvePoly = 1
        QuadSplinePoly = 2
        CubicSplinePoly = 3
    End Enum

    Public Enum Poly3dType
        SimplePoly = 0
        QuadSplinePoly = 1
        CubicSplinePoly = 2
    End Enum

    Public Enum Vertex2dType
        SimpleVertex = 0
        SplineControlVertex = 1
    End Enum

    Public Enum Vertex3dType
        SimpleVertex = 0
        ControlVertex = 1
        FitVertex = 2
    End Enum

    ''' <summary>A vertex of a 2D polyline: position in the polyline's plane, and the bulge and widths of the segment starting at it.</summary>
    Partial Public Class Vertex2d
        Inherits Entity

        Public Property Position As Point3d
        Public Property Bulge As Double
        Public Property StartWidth As Double
        Public Property EndWidth As Double
        Public ReadOnly Property VertexType As Vertex2dType = Vertex2dType.SimpleVertex

        Public Sub New()
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Position = XPnt(transform, Position)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VERTEX"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & FmtPt(Position) & If(Bulge <> 0, " bulge " & Fmt(Bulge), "")
        End Function
    End Class

    ''' <summary>A vertex of a 3D polyline: its world position and its kind (a spline's control and fit vertices).</summary>
    Partial Public Class PolylineVertex3d
        Inherits Entity

        Private VtxTyp As Vertex3dType = Vertex3dType.SimpleVertex

        Public Property Position As Point3d

        Public Sub New()
        End Sub

        Public Sub New(point As Point3d)
            Position = point
        End Sub

        Public ReadOnly Property VertexType As Vertex3dType
            Get
                Return VtxTyp
            End Get
        End Property

        Friend Sub SetVertexType(value As Vertex3dType)
            VtxTyp = value
        End Sub

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Position = XPnt(transform, Position)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VERTEX"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return "at " & FmtPt(Position) & If(VtxTyp <> Vertex3dType.SimpleVertex, " " & VtxTyp.ToString(), "")
        End Function
    End Class

    ''' <summary>
    ''' The vertex objects of a polyline. Before the polyline is in a database they are held here;
    ''' once it is, they are objects of that database owned by it, and this keeps their ids (an
    ''' undo then puts back the vertices with the rest of the drawing).
    ''' </summary>
    Friend NotInheritable Class VtxSet(Of T As Entity)
        Private Pending As New List(Of T)
        Private Ids As New List(Of ObjectId)

        ''' <summary>Moves the vertices waiting for the owner's database into it, once the owner is there.</summary>
        Private Sub Sync(owner As Entity)
            If owner.ObjectId.IsNull OrElse Pending.Count = 0 Then Return
            Dim Db As Database = owner.Database
            Db.TransactionManager.TopTransaction?.RecordModified(owner)
            For Each V In Pending : Ids.Add(Db.AddObject(V, owner.ObjectId)) : Next
            Pending.Clear()
        End Sub

        ''' <summary>The vertices that are not erased, in order.</summary>
        Friend Function Items(owner As Entity) As List(Of T)
            Sync(owner)
            If owner.ObjectId.IsNull Then Return Pending.ToList()
            Dim Db As Database = owner.Database
            Return Ids.Select(Function(Id) TryCast(Db.Lookup(Id.Handle.Value), T)).Where(Function(V) V IsNot Nothing AndAlso Not V.IsErased).ToList()
        End Function

        ''' <summary>What enumerating the polyline yields: the vertex ids (erased ones too) once it is in a database, else the vertex objects.</summary>
        Friend Function Enumerate(owner As Entity) As IEnumerator
            Sync(owner)
            If owner.ObjectId.IsNull Then Return Pending.ToList().GetEnumerator()
            Return Ids.ToList().GetEnumerator()
        End Function

        ''' <summary>Adds a vertex at the end; in the owner's database straight away when the owner is there.</summary>
        Friend Function Append(owner As Entity, v As T) As ObjectId
            If owner.ObjectId.IsNull Then Pending.Add(v) : Return ObjectId.Null
            Sync(owner)
            Dim Id As ObjectId = owner.Database.AddObject(v, owner.ObjectId)
            Ids.Add(Id)
            Return Id
        End Function

        ''' <summary>Puts the vertices in reverse order; keepFirst (a closed polyline) then brings the old first back to the front.</summary>
        Friend Sub Reverse(owner As Entity, keepFirst As Boolean)
            Sync(owner)
            Pending.Reverse() : Ids.Reverse()
            If keepFirst AndAlso Pending.Count > 1 Then Pending.Insert(0, Pending(Pending.Count - 1)) : Pending.RemoveAt(Pending.Count - 1)
            If keepFirst AndAlso Ids.Count > 1 Then Ids.Insert(0, Ids(Ids.Count - 1)) : Ids.RemoveAt(Ids.Count - 1)
        End Sub

        ''' <summary>Records a vertex in the top transaction before the polyline changes it.</summary>
        Friend Shared Sub Touch(v As T)
            If Not v.ObjectId.IsNull Then v.Database.TransactionManager.TopTransaction?.RecordModified(v)
        End Sub

        ''' <summary>A copy for an undo snapshot: the same ids, copies of the waiting vertices.</summary>
        Friend Function Copy() As VtxSet(Of T)
            Return New VtxSet(Of T)() With {.Pending = Pending.Select(Function(V) DirectCast(V.CloneForUndo(), T)).ToList(), .Ids = New List(Of ObjectId)(Ids)}
        End Function

        ''' <summary>A set of copies of the current vertices, outside any database (for a copy of the polyline).</summary>
        Friend Function Detached(owner As Entity) As VtxSet(Of T)
            Dim Res As New VtxSet(Of T)()
            For Each V In Items(owner)
                Dim C As T = DirectCast(V.CloneForUndo(), T)
                C.SetIdentity(ObjectId.Null, ObjectId.Null)
                Res.Pending.Add(C)
            Next
            Return Res
        End Function
    End Class

End Namespace
