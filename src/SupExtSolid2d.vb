' Reads and writes a 2D solid's four points in outline order and detects triangles. The solid
' stores its third and fourth points swapped, so GetCorners and SetCorners swap them back.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public module SupExtSolid2d

    Public Function IsTriangle(ByVal SolObj As Solid) As Boolean
        ' A triangular solid repeats one point, so removing duplicates leaves three.
        IsTriangle = If(UniquePoints(SolObj).Count = 3, True, False)
    End Function

    Public Function GetCorners(ByVal SolObj As Solid) As List(Of Point3d)
        GetCorners = New List(Of Point3d) From {SolObj.GetPointAt(0), SolObj.GetPointAt(1), SolObj.GetPointAt(3), SolObj.GetPointAt(2)}
    End Function

    Public Sub SetCorners(ByVal SolObj As Solid, ByVal PntLst As List(Of Point3d))
        SolObj.SetPointAt(0, PntLst.Item(0)) : SolObj.SetPointAt(1, PntLst.Item(1))
        ' Mirrors GetCorners, so a list read there can be written back as it is.
        SolObj.SetPointAt(2, PntLst.Item(3)) : SolObj.SetPointAt(3, PntLst.Item(2))
    End Sub

    Public Function UniquePoints(ByVal SolObj As Solid) As List(Of Point3d)
        UniquePoints = New List(Of Point3d)
        For I As Integer = 0 To 3 : UniquePoints.Add(SolObj.GetPointAt(I)) : Next
        SupExtPoint3d.PurgeDups(UniquePoints, False)
    End Function

End Module
