Imports Teigha.Geometry
Public Class Compare3dByXY
  Implements IComparer(Of Point3d)

  'Compares two points.

  Public Function Compare(ByVal PntOne As Point3d, ByVal PntTwo As Point3d) As Integer Implements IComparer(Of Point3d).Compare
    ' Sorts by X, then Y; Z is ignored, so points differing only in Z compare equal.
    If PntOne.X.Equals(PntTwo.X) AndAlso PntOne.Y.Equals(PntTwo.Y) Then Return 0
    'X on the left
    If PntOne.X.Equals(PntTwo.X) AndAlso PntOne.Y < PntTwo.Y Then Return -1
    'Y on the bottom
    If (PntOne.X < PntTwo.X) Then Return -1
    Return 1

  End Function
End Class
