' Stand-in for the CAD host (not the real host API): vertices with bulges (hatch and polygon loops).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A 2D vertex and the bulge of the segment starting at it.</summary>
    Partial Public Class BulgeVertex
        Implements IDisposable

        Public Property Vertex As Point2d
        Public Property Bulge As Double

        Public Sub New(vertex As Point2d, bulge As Double)
            Me.Vertex = vertex : Me.Bulge = bulge
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A list of bulge vertices (the outline of a polyline loop).</summary>
    Partial Public Class BulgeVertexCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly Lst As New List(Of BulgeVertex)

        Public Sub New()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lst.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As BulgeVertex
            Get
                Return Lst(index)
            End Get
        End Property

        Public Function Add(value As BulgeVertex) As Integer
            Lst.Add(value)
            Return Lst.Count - 1
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Lst.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
