' Stand-in for the CAD host (not the real host API): the editor's geometric picks and selections.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace IntelliCAD.EditorInput

    Partial Public Class Editor

        ''' <summary>The point an entity is taken to be picked at when no point is typed: a curve's start.</summary>
        Friend Function PointOn(ent As Entity) As Point3d
            Dim Crv As Curve = TryCast(ent, Curve)
            If Crv IsNot Nothing Then Return Crv.StartPoint
            Return Point3d.Origin
        End Function

        ''' <summary>The block references that show the block the entity lies in, innermost first.</summary>
        Friend Function Containers(ent As Entity) As List(Of ObjectId)
            Return New List(Of ObjectId)
        End Function

    End Class

End Namespace
