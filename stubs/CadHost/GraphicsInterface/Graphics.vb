' Stand-in for the CAD host (not the real host API): Teigha.GraphicsInterface, what drawables draw with.
Imports Teigha.Geometry

Namespace Teigha.GraphicsInterface

    ''' <summary>The traits the next primitives are drawn with.</summary>
    Partial Public Class SubEntityTraits
        Public Property Color As Short = 256
        Public Property LineWeight As Integer = -1
    End Class

    ''' <summary>
    ''' The primitives drawn, kept as lines (from, to, color) and texts (position, direction, text,
    ''' height, color); nothing is on a screen here.
    ''' </summary>
    Partial Public Class WorldGeometry
        Private ReadOnly Traits As SubEntityTraits
        Friend ReadOnly Lines As New List(Of Tuple(Of Point3d, Point3d, Short))
        Friend ReadOnly Texts As New List(Of Tuple(Of Point3d, Vector3d, String, Double, Short))

        Friend Sub New(traits As SubEntityTraits)
            Me.Traits = traits
        End Sub

        Public Function WorldLine(startPoint As Point3d, endPoint As Point3d) As Boolean
            Lines.Add(Tuple.Create(startPoint, endPoint, Traits.Color))
            Return True
        End Function

        ''' <summary>A text along direction, its height the style's text size.</summary>
        Public Function Text(position As Point3d, normal As Vector3d, direction As Vector3d, message As String, raw As Boolean, textStyle As TextStyle) As Boolean
            Texts.Add(Tuple.Create(position, direction, message, textStyle.TextSize, Traits.Color))
            Return True
        End Function
    End Class

    ''' <summary>The context a drawable or a DrawJig draws itself into.</summary>
    Partial Public Class WorldDraw
        Public ReadOnly Property SubEntityTraits As New SubEntityTraits()
        Public ReadOnly Property Geometry As WorldGeometry

        Friend Sub New()
            Geometry = New WorldGeometry(SubEntityTraits)
        End Sub
    End Class

    ''' <summary>A text style as the graphics system measures text with it.</summary>
    Partial Public Class TextStyle
        Public Property TextSize As Double = 1.0
    End Class

    Public Enum TransientDrawingMode
        DirectShortTerm = 0
        Highlight = 1
        DirectTopmost = 2
        Main = 3
        Contrast = 4
    End Enum

End Namespace
