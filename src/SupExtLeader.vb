Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtLeader
	<System.Runtime.CompilerServices.Extension()>
	Public Function BasePoint(LeaObj As Leader) As Point3d
		' The base is the leader's start point, and TipPoint below returns its end point.
		Return LeaObj.StartPoint
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function TipPoint(LeaObj As Leader) As Point3d
		Return LeaObj.EndPoint
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function BasePoint(MleObj As MLeader) As Point3d
		Dim RitPnt As Point3d

		Try
			' Index 0 is read first; if that call throws for any reason, index 1 is tried, and an
			' exception there reaches the caller.
			RitPnt = MleObj.GetFirstVertex(0)
		Catch Ex As Exception
			RitPnt = MleObj.GetFirstVertex(1)
		End Try

		Return RitPnt
	End Function

	<System.Runtime.CompilerServices.Extension()>
	Public Function TipPoint(MleObj As MLeader) As Point3d
		Dim RitPnt As Point3d

		Try
			' Same index 0 then 1 fallback as BasePoint, but reading the last vertex.
			RitPnt = MleObj.GetLastVertex(0)
		Catch Ex As Exception
			RitPnt = MleObj.GetLastVertex(1)
		End Try

		Return RitPnt
	End Function

End Module
