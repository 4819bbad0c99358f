' Stand-in for the CAD host (not the real host API): the multiline entity.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>Which line of a multiline's style runs through its vertices.</summary>
    Public Enum MlineJustification
        Top = 0
        Zero = 1
        Bottom = 2
    End Enum

    ''' <summary>
    ''' A multiline: parallel lines of its style (by default one half its scale either side) along
    ''' the path through its vertices, placed by the justification. IntersectWith works on the path.
    ''' </summary>
    Partial Public Class Mline
        Inherits Entity

        Private Vtx As New List(Of Point3d)

        Public Property Style As ObjectId
        Public Property Scale As Double = 1.0
        Public Property Justification As MlineJustification = MlineJustification.Top
        Public Property Normal As Vector3d = New Vector3d(0, 0, 1)
        Public Property IsClosed As Boolean

        Public Sub New()
        End Sub

        Public ReadOnly Property NumberOfVertices As Integer
            Get
                Return Vtx.Count
            End Get
        End Property

        Public Function VertexAt(index As Integer) As Point3d
            If index < 0 OrElse index >= Vtx.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Return Vtx(index)
        End Function

        ''' <summary>Adds a vertex at the end (a new segment to it).</summary>
        Public Sub AppendSegment(newVertex As Point3d)
            Vtx.Add(newVertex)
        End Sub

        ''' <summary>Takes the last vertex off.</summary>
        Public Sub RemoveLastSegment(lastVertex As Point3d)
            If Vtx.Count > 0 Then Vtx.RemoveAt(Vtx.Count - 1)
        End Sub

        Public Sub MoveVertexAt(index As Integer, newPosition As Point3d)
            If index < 0 OrElse index >= Vtx.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex, "eInvalidIndex")
            Vtx(index) = newPosition
        End Sub

        Friend Overrides Function CrvSegs() As List(Of CrvSeg)
            Dim Res As New List(Of CrvSeg)
            For I As Integer = 0 To Vtx.Count - 2 : Res.Add(CrvSeg.Lin(Vtx(I), Vtx(I + 1))) : Next
            If IsClosed AndAlso Vtx.Count > 2 Then Res.Add(CrvSeg.Lin(Vtx(Vtx.Count - 1), Vtx(0)))
            Return Res
        End Function

        Friend Overrides ReadOnly Property SegsOpen As Boolean
            Get
                Return Not IsClosed
            End Get
        End Property

        ''' <summary>The offsets of the style's outer lines from the vertices: (top, bottom) in units of the scale.</summary>
        Friend Function LineOffsets() As Double()
            Select Case Justification
                Case MlineJustification.Top : Return New Double() {0, -Scale}
                Case MlineJustification.Bottom : Return New Double() {Scale, 0}
                Case Else : Return New Double() {Scale / 2, -Scale / 2}
            End Select
        End Function

        ''' <summary>The box of the outer lines: each vertex moved to both sides across its segments.</summary>
        Friend Function Box() As CrvBox
            Dim B As New CrvBox()
            Dim Off As Double() = LineOffsets()
            For Each S In CrvSegs()
                For Each D In Off
                    Dim Os As CrvSeg = S.Offset(-D, Normal)
                    B.Add(Os.StartPnt) : B.Add(Os.EndPnt)
                Next
            Next
            If Vtx.Count = 1 Then B.Add(Vtx(0))
            Return B
        End Function

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim B As CrvBox = Box()
                If B.IsEmpty Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
                Return New Extents3d(B.MinPnt, B.MaxPnt)
            End Get
        End Property

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Vtx = Vtx.Select(Function(P) XPnt(transform, P)).ToList()
            Scale *= XScale(transform)
            Normal = XNormal(transform, Normal)
        End Sub

        ''' <summary>The style's two outer lines as lines: each segment's offsets, joined at the corners.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Res As New List(Of Entity)
            For Each D In LineOffsets()
                For Each S In OffsetChain(CrvSegs(), IsClosed, -D, Normal)
                    Res.Add(SegEntity(S, Normal, Me))
                Next
            Next
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MLINE"
            End Get
        End Property

        Public Overrides Function Describe() As String
            Dim Sb As New Text.StringBuilder(If(IsClosed, "closed", "open") & " vertices " & Vtx.Count.ToString())
            For Each P In Vtx : Sb.Append(" ").Append(FmtPt(P)) : Next
            Sb.Append(" scale ").Append(Fmt(Scale))
            Return Sb.ToString()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Mline = DirectCast(MyBase.CloneForUndo(), Mline)
            Copy.Vtx = New List(Of Point3d)(Vtx)
            Return Copy
        End Function
    End Class

End Namespace
