' Replacement for Triangle.NET (not the real library): the triangle type of TriangleNet.Topology.
Imports TriangleNet.Geometry

Namespace TriangleNet.Topology

  ''' <summary>A mesh triangle; its three vertices run counter-clockwise.</summary>
  Public Class Triangle
    Private ReadOnly _VtxArr As Vertex()

    Friend Sub New(ByVal VtxA As Vertex, ByVal VtxB As Vertex, ByVal VtxC As Vertex)
      _VtxArr = {VtxA, VtxB, VtxC}
    End Sub

    ''' <summary>Vertex 0, 1 or 2.</summary>
    Public Function GetVertex(ByVal index As Integer) As Vertex
      Return _VtxArr(index)
    End Function
  End Class

End Namespace
