' Replacement for Triangle.NET (not the real library): the point and vertex types of
' TriangleNet.Geometry.
Namespace TriangleNet.Geometry

  ''' <summary>A 2D point. ID is set by the mesher to the point's index in its input list.</summary>
  Public Class Point
    Public Property X As Double
    Public Property Y As Double
    Public Property ID As Integer
    Public Property Label As Integer

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal label As Integer)
      Me.X = x
      Me.Y = y
      Me.Label = label
    End Sub
  End Class

  ''' <summary>A mesh vertex; mark is kept as the point's Label.</summary>
  Public Class Vertex
    Inherits Point

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal mark As Integer)
      MyBase.New(x, y, mark)
    End Sub
  End Class

End Namespace
