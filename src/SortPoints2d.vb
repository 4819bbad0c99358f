Imports Teigha.Geometry
''' <summary>
''' Sorts by Y descending, then by X ascending: (0,5) comes before (0,3), and (1,5) before (2,5).
''' </summary>
Friend Class SortPoints2d
	Implements IComparer(Of Point2d)

	' Methods
	Public Function Compare(ByVal PntOne As Point2d, ByVal PntTwo As Point2d) As Integer Implements System.Collections.Generic.IComparer(Of Teigha.Geometry.Point2d).Compare
		'changed to reflect comparing 'by Y larger to smaller, then check X; reverse of default
		If PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X Then
			Compare = 0
		ElseIf PntOne.Y > PntTwo.Y Then
			Compare = -1
		ElseIf PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X Then
			Compare = -1
		Else
			Compare = 1
		End If
	End Function
End Class
