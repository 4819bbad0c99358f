' Stand-in for the CAD host (not the real host API): the proxy entity (ACAD_PROXY_ENTITY).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An entity of an application the host does not have (a Civil COGO point, ...), kept with the
    ''' graphics that application saved for it: it is drawn with them and explodes into them. The host
    ''' makes one when it reads such a drawing; the stand-in, which reads no DWG, makes it from its
    ''' graphics.
    ''' </summary>
    Partial Public Class ProxyEntity
        Inherits Entity

        Private Gfx As New List(Of Entity)

        Private Sub New()
        End Sub

        ''' <summary>A proxy drawn with copies of the entities given.</summary>
        Public Sub New(graphics As IEnumerable(Of Entity))
            Gfx = graphics.Select(Function(E) DirectCast(E.Clone(), Entity)).ToList()
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ACAD_PROXY_ENTITY"
            End Get
        End Property

        ''' <summary>Copies of the saved graphics.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Return Gfx.Select(Function(E) DirectCast(E.Clone(), Entity)).ToList()
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            For Each E In Gfx : E.TransformBy(transform) : Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Ext As New Extents3d()
                For Each E In Gfx : Ext.AddExtents(E.GeometricExtents) : Next
                Return Ext
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As ProxyEntity = DirectCast(MyBase.CloneForUndo(), ProxyEntity)
            Copy.Gfx = Gfx.Select(Function(E) DirectCast(E.Clone(), Entity)).ToList()
            Return Copy
        End Function

        Public Overrides Function Describe() As String
            Return Gfx.Count.ToString() & " proxy graphics"
        End Function
    End Class

End Namespace
