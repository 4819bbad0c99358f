' Converts between point lists and point collections. To2D keeps the X and Y of each point and
' drops Z, and an empty list yields a new, empty collection.
Imports Teigha.Geometry


Public Module SupExtPntCollection

  <Extension()>
  Public Function ToCollection(ByVal ChkLst As List(Of Point3d)) As Point3dCollection
    If ChkLst.Count > 0 Then
      Return New Point3dCollection(ChkLst.ToArray)
    Else
      Return New Point3dCollection
    End If
  End Function

  Public Function To2D(ByVal ChkCol As Point3dCollection) As Point2dCollection
    Dim RetCol As New Point2dCollection
    For Each ChkPnt As Point3d In ChkCol
      RetCol.Add(New Point2d(ChkPnt.X, ChkPnt.Y))
    Next
    Return RetCol
  End Function

  Public Function ToList(ByVal ChkCol As Point2dCollection) As List(Of Point2d)
    Return New List(Of Point2d)(ChkCol.ToArray)
  End Function

  <Extension()>
  Public Function ToList3D(ByVal ChkCol As Point3dCollection) As List(Of Point3d)
    ' Copies the points one by one into a new list.
    Dim RetLst As New List(Of Point3d)
    For Each ChkPnt As Point3d In ChkCol
      RetLst.Add(ChkPnt)
    Next
    Return RetLst
  End Function

End Module
