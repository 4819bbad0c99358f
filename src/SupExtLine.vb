' Adds measurements to Line entities: a length, a midpoint, and the projection of a point onto the
' line with an elevation interpolated along it.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtLine
	<System.Runtime.CompilerServices.Extension()>
	Public Function Length2D(LinObj As Line) As Double
		Return SupExtMath.Distance(LinObj.StartPoint, LinObj.EndPoint, False)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function MidPoint(LinObj As Line) As Geometry.Point3d
		' Half of EndParam is the midpoint because a Line's parameter starts at 0 and grows evenly
		' along it.
		Return LinObj.GetPointAtParameter(LinObj.EndParam * 0.5)
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function SnapPoint(LinObj As Line, PrjPnt As Geometry.Point3d) As Point3d
        ' Signed cross product over squared length. Projecting (4,3) onto (0,0)-(10,0) gives
        ' -30/100 = -0.3, then X = 4 and Y = 3 + -0.3*10 = 0. A zero-length line divides by zero.
        Dim NumFrc As Double = ((LinObj.EndPoint.Y - LinObj.StartPoint.Y) * (PrjPnt.X - LinObj.StartPoint.X) - (LinObj.EndPoint.X - LinObj.StartPoint.X) * (PrjPnt.Y - LinObj.StartPoint.Y)) / (Math.Pow(LinObj.EndPoint.Y - LinObj.StartPoint.Y, 2) + Math.Pow(LinObj.EndPoint.X - LinObj.StartPoint.X, 2))

        Dim PrjXpt As Double = PrjPnt.X - NumFrc * (LinObj.EndPoint.Y - LinObj.StartPoint.Y)
        Dim PrjYpt As Double = PrjPnt.Y + NumFrc * (LinObj.EndPoint.X - LinObj.StartPoint.X)
		Dim LglVtx As Double = SupExtMath.Distance(LinObj.StartPoint, New Point3d(PrjXpt, PrjYpt, 0), False)
		Dim LglSeg As Double = SupExtMath.Distance(LinObj.StartPoint, LinObj.EndPoint, False)
		' Z is interpolated by the ratio of the foot point's distance from the start to the
		' segment's length.
		Dim NewElv As Double = LinObj.StartPoint.Z + (LglVtx / LglSeg) * (LinObj.EndPoint.Z - LinObj.StartPoint.Z)

		Return New Point3d(PrjXpt, PrjYpt, NewElv)
    End Function

End Module
