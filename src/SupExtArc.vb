Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtArc
	''' <summary>
	''' The point halfway along the arc.
	''' </summary>
	<Extension()>
	Public Function MidPoint(ArcObj As Arc) As Point3d
		Return ArcObj.GetPointAtDist(ArcObj.Length * 0.5)
	End Function

	''' <summary>
	''' Bulge is tan(sweep/4), and 8*Atan(1) is 2π. A start angle above the end angle is moved back
	''' one turn, so the sweep is positive. An arc whose normal points down runs clockwise in plan,
	''' so its bulge is negated.
	''' </summary>
	Public Function Bulge(ArcObj As Arc) As Double
		Dim StrAng As Double = ArcObj.StartAngle
		If StrAng > ArcObj.EndAngle Then StrAng -= 8 * Math.Atan(1)
		Dim RetVal As Double = Math.Tan((ArcObj.EndAngle - StrAng) / 4)
		If ArcObj.Normal.Z < 0 Then RetVal = -RetVal
		Return RetVal
	End Function
End Module
