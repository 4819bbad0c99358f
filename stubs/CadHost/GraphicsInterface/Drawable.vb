' Stand-in for the CAD host (not the real host API): Teigha.GraphicsInterface drawables and transient graphics.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace Teigha.GraphicsInterface

    ''' <summary>Anything that can be drawn: every object of a drawing is one.</summary>
    Partial Public MustInherit Class Drawable

        ''' <summary>The box around what is drawn: an entity's extents, or Nothing when it has none.</summary>
        Public Overridable ReadOnly Property Bounds As Extents3d?
            Get
                Dim Ent As Entity = TryCast(Me, Entity)
                If Ent Is Nothing Then Return Nothing
                Try
                    Return Ent.GeometricExtents
                Catch Ex As Teigha.Runtime.Exception
                    Return Nothing
                End Try
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The temporary graphics shown over the drawing: the drawables added and not yet erased, with
    ''' their drawing mode and viewports. Nothing is on a screen here; the list is what is shown.
    ''' </summary>
    Partial Public Class TransientManager
        Private Shared Mgr As TransientManager

        Friend ReadOnly Transients As New List(Of Tuple(Of Drawable, TransientDrawingMode, Integer, IntegerCollection))

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property CurrentTransientManager As TransientManager
            Get
                If Mgr Is Nothing Then Mgr = New TransientManager()
                Return Mgr
            End Get
        End Property

        Public Function AddTransient(drawable As Drawable, mode As TransientDrawingMode, subDrawingMode As Integer, viewportNumbers As IntegerCollection) As Boolean
            If Transients.Any(Function(T) T.Item1 Is drawable) Then Return False
            Transients.Add(Tuple.Create(drawable, mode, subDrawingMode, viewportNumbers))
            Return True
        End Function

        Public Function EraseTransient(drawable As Drawable, viewportNumbers As IntegerCollection) As Boolean
            Return Transients.RemoveAll(Function(T) T.Item1 Is drawable) > 0
        End Function

        Public Sub UpdateTransient(drawable As Drawable, viewportNumbers As IntegerCollection)
        End Sub
    End Class

End Namespace
