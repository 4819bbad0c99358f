' Stand-in for the CAD host (not the real host API): the leader entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' A leader: straight segments through its vertices from the arrow head (the start) to the
    ''' last vertex, with the annotation (an MText, ...) it is attached to. Its parameter is the
    ''' vertex index plus the fraction along the segment.
    ''' </summary>
    Partial Public Class Leader
        Inherits Curve

        Private Vtx As New List(Of Point3d)

        Public Property Annotation As ObjectId
        Public Property DimScale As Double = 1.0
        Public Property HasArrowHead As Boolean = True
        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)

        Public Sub New()
        End Sub

        Public Sub AppendVertex(vertex As Point3d)
            Vtx.Add(vertex)
        End Sub

        ''' <summary>Brings the leader's display up to date with its annotation; the stand-in draws nothing, so its geometry stays as given.</summary>
        Public Sub EvaluateLeader()
        End Sub

        Friend Overrides Function Pieces() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            For I As Integer = 0 To Vtx.Count - 2 : Res.Add(CrvSeg.Lin(Vtx(I), Vtx(I + 1))) : Next
            Return Res
        End Function

        Friend Overrides Function OnlyPoint() As Point3d
            If Vtx.Count = 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            Return Vtx(0)
        End Function

        Public Overrides Property Closed As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Set
        End Property

        Public Overrides Property StartPoint As Point3d
            Get
                Return OnlyPoint()
            End Get
            Set(value As Point3d)
                If Vtx.Count = 0 Then Vtx.Add(value) Else Vtx(0) = value
            End Set
        End Property

        Public Overrides Property EndPoint As Point3d
            Get
                If Vtx.Count = 0 Then Return OnlyPoint()
                Return Vtx(Vtx.Count - 1)
            End Get
            Set(value As Point3d)
                If Vtx.Count = 0 Then Vtx.Add(value) Else Vtx(Vtx.Count - 1) = value
            End Set
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Vtx = Vtx.Select(Function(P) XPnt(transform, P)).ToList()
            Normal = XNormal(transform, Normal)
        End Sub

        ''' <summary>A line for each segment, with the leader's properties.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Return Pieces().Where(Function(S) S.Length > 1.0E-12).Select(Function(S) DirectCast(SegEntity(S, Normal, Me), Entity)).ToList()
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LEADER"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Sb As New Text.StringBuilder("vertices " & Vtx.Count.ToString())
            For Each P In Vtx : Sb.Append(" ").Append(FmtPt(P)) : Next
            If Not Annotation.IsNull Then Sb.Append(" annotation ").Append(Annotation.Handle.ToString())
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Leader = DirectCast(MyBase.CloneForUndo(), Leader)
            Copy.Vtx = New List(Of Point3d)(Vtx)
            Return Copy
        End Function
    End Class

End Namespace
