' Extension methods on Teigha Curve objects that measure, sample, flatten and rebuild curves. Most
' of them walk the curve's parameter range in whole or half steps, where whole-number parameters
' land on the vertices of polyline-type curves, and read points or distances at those parameters.
' Flattened is the shared step: Densified, DirectionAtPoint, PointAtDist, PointAtPerc and
' PointDistOffset can work on its XY copy and dispose it afterwards. Points supplies the vertex
' lists used by Encloses, Flattened, Segment and Offsets. Offsets needs an open top transaction on
' the curve's database and adds its new entities to the curve's owning block.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtCurve
	''' <summary>
	''' List of curve types (End with s for test option coming from ExtEntity)
	''' </summary>
	Public CurveTypes As String = "Arc,Circle,Ellipse,FeatureLine,Line,Mline,Polyline,Polyline2d,Polyline3d,Ray,Spline,Xline"
	''' <summary>
	''' List of curve types used for selectionSet filters (End with s for get selection command issues)
	''' </summary>
	Public CurveSelect As String = "Arc,Circle,Ellipse,FeatureLine,Line,Mline,LwPolyline,Polyline2d,Polyline3d,Ray,Spline,Xline"
	''' <summary>
	''' Returns the acreage in map form
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Area2D(ByVal CrvObj As Curve) As Double
		Dim AreVal As Double = 0
		' A planar curve gives its own area only when its plane is level; one in a sloping plane
		' is projected like a non-planar one.
		If CrvObj.IsPlanar AndAlso CrvObj.GeometricExtents.MinPoint.Z = CrvObj.GeometricExtents.MaxPoint.Z Then
			Return CrvObj.Area
		Else
			' Projecting onto the origin plane along its own +Z normal drops every point straight
			' down, so the area is the plan footprint; a square tilted about the X axis reports
			' its smaller footprint, not its true surface area.
			Dim PlnNrm As New Vector3d(0, 0, 1)
			Dim MinPnt As New Point3d(0, 0, 0)
			Using DefObj As New Plane(MinPnt, PlnNrm)
				Using PrjObj As Curve = CrvObj.GetProjectedCurve(DefObj, PlnNrm)
					AreVal = PrjObj.Area
				End Using
			End Using
			Return AreVal
		End If
	End Function

	''' <summary>
	''' Returns the distance between two parametric locations.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Between(ByVal CrvObj As Curve, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d) As Double
		' Both points are turned into distances from the curve start and subtracted, and the
		' absolute value makes argument order irrelevant: points at distances 12 and 5 give 7
		' either way.
		Dim PriPar As Double = CrvObj.GetParameterAtPoint(BegPnt)
		Dim SecPar As Double = CrvObj.GetParameterAtPoint(EndPnt)
		Dim PriDis As Double = CrvObj.GetDistanceAtParameter(PriPar)
		Return System.Math.Abs(GenDouble.Subtract(CrvObj.GetDistanceAtParameter(SecPar), PriDis))
	End Function

	''' <summary>
	''' Returns the closest points on both curves.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function ClosestPoints(ByVal PriCrv As Curve, ByVal SecCrv As Curve) As SupExtPoint3d.Point3dPair
		' Brute-force search: the primary curve is sampled every 0.0001 parameter units, each
		' sample is dropped onto the secondary curve, and the pair with the smallest gap is kept.
		' Cost grows with the parameter span, so a three-segment polyline (parameters 0 to 3)
		' takes about 30,001 samples. Because the running best starts at Double.MaxValue, the
		' first finite distance is always taken, and the strict comparison keeps the earliest pair
		' among ties.
		Dim CrsObj As New SupExtPoint3d.Point3dPair
		Dim LocDis, ClsDis As Double : ClsDis = Double.MaxValue
		Dim LocPt1, LocPt2 As Point3d
		For RefPar As Double = PriCrv.StartParam To PriCrv.EndParam Step 1.0E-04
			LocPt1 = PriCrv.GetPointAtParameter(RefPar)
			LocPt2 = SecCrv.GetClosestPointTo(LocPt1, False)
			LocDis = SupExtMath.Distance(LocPt1, LocPt2, False)
			If LocDis < ClsDis Then
				CrsObj.Item1 = LocPt1
				CrsObj.Item2 = LocPt2
				ClsDis = LocDis
			End If
		Next
		Return CrsObj
	End Function

	''' <summary>
	''' Returns BC/EC status locations in FootAge format
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function CurveInfo(ByVal CrvObj As Curve) As List(Of KeyValuePair(Of Double, String))
		' A segment counts as curved when its point at the half parameter is more than 1e-8 from
		' the chord midpoint. With a bulge on the segment from vertex 1 to 2, the point at 1.5
		' sits off the chord, so the list gains (distance at 1, "BC") and (distance at 2, "EC").
		' Straight segments add nothing, and two arcs that touch give an EC and a BC at the same
		' distance, both kept. A curve whose EndParam is 0 or less returns an empty list.
		Dim RetLst As New List(Of KeyValuePair(Of Double, String))
		If CrvObj.EndParam > 0 Then
			Dim StrDat As Double = 0
			Dim EndDat As Double = 0
			Dim LocPt1, LocPt2, LocPt3, LocPt4 As Point3d
			For LocPar As Double = 0 To CrvObj.EndParam
				LocPt1 = CrvObj.GetPointAtParameter(LocPar)
				' On the last whole parameter there is no following segment to test, so that
				' iteration adds nothing.
				If LocPar < CrvObj.EndParam Then
					LocPt2 = CrvObj.GetPointAtParameter(LocPar + 0.5)
					LocPt3 = CrvObj.GetPointAtParameter(LocPar + 1)
					LocPt4 = SupExtPoint3d.HalfWayTo(LocPt1, LocPt3)
					If Not SupExtMath.PntEqual(LocPt2, LocPt4, False, 0.00000001) Then
						StrDat = CrvObj.GetDistanceAtParameter(LocPar)
						EndDat = CrvObj.GetDistanceAtParameter(LocPar + 1)
						RetLst.Add(New KeyValuePair(Of Double, String)(StrDat, "BC"))
						RetLst.Add(New KeyValuePair(Of Double, String)(EndDat, "EC"))
					End If
				End If
			Next
		End If
		Return RetLst
	End Function

	''' <summary>
	''' Returns a list of points that represent the input curve as a polyline.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function DeCurved(ByVal CrvObj As Curve) As List(Of Point3d)
		Dim MidPnt As Point3d
		Dim RetLst As New List(Of Point3d)
		' Arc branch: a CircularArc3d is rebuilt through the start point, the point at the
		' parameter midway, and the end point. ExtCircularArc.Points then supplies the
		' intermediate points with AppSupport.AppMidOrd, and these are bracketed by the real start
		' and end.
		If CrvObj.GetType.ToString.EndsWith("Arc") Then
			RetLst.Add(CrvObj.StartPoint)
			Dim SecPnt As Point3d = CrvObj.GetPointAtParameter((CrvObj.StartParam + CrvObj.EndParam) * 0.5)
			Using TmpArc As New CircularArc3d(CrvObj.StartPoint, SecPnt, CrvObj.EndPoint)
				RetLst.AddRange(ExtCircularArc.Points(TmpArc, AppSupport.AppMidOrd).ToArray())
			End Using
			RetLst.Add(CrvObj.EndPoint)
		ElseIf TypeOf CrvObj Is Polyline AndAlso CType(CrvObj, Polyline).HasBulges Then
			Dim LwObj As Polyline = CType(CrvObj, Polyline)
			RetLst.Add(CrvObj.StartPoint)
			Dim StrPnt, EndPnt As Point3d
			StrPnt = CrvObj.StartPoint : EndPnt = StrPnt
			Dim LocBul As Double = Nothing
			For LocPar As Double = CrvObj.StartParam + 0.5 To CrvObj.EndParam Step 0.5
				' A whole parameter is a vertex. A vertex equal to the last stored point is
				' skipped, and StrPnt is not advanced, so zero-length segments add no points.
				If GenDouble.Remainder(LocPar, 1) = 0 Then
					EndPnt = CrvObj.GetPointAtParameter(LocPar)
					If Not RetLst(RetLst.Count - 1).IsEqualTo(EndPnt) Then
						' For a straight segment MidPnt is the chord midpoint, so the angle is 180
						' and only the vertex is added. Arc points are generated only when the mid
						' point bends away from the chord.
						If Not GenDouble.FuzzEqual(SupExtMath.Angle3P(MidPnt, StrPnt, EndPnt, True), 180, 0.0001) Then
							Using TmpArc As New CircularArc3d(StrPnt, MidPnt, EndPnt)
								If Not GenDouble.FuzzEqual(ExtCircularArc.BulgeFactor(TmpArc), 1, 0.00000001) Then
									RetLst.AddRange(ExtCircularArc.Points(TmpArc, AppSupport.AppMidOrd).ToArray())
								End If
							End Using
						End If
						RetLst.Add(EndPnt)
						StrPnt = EndPnt
					End If
				Else
					' The bulge comes from the segment that starts at the truncated parameter, so
					' 2.5 reads the bulge of segment 2.
					LocBul = LwObj.GetBulgeAt(Fix(LocPar))
					If LocBul.Equals(0) Then
						' On a straight segment the end vertex is looked up early to build a chord
						' midpoint; EndPnt is set again at the next whole step.
						EndPnt = CrvObj.GetPointAtParameter(LocPar + 0.5)
						MidPnt = SupExtPoint3d.HalfWayTo(StrPnt, EndPnt)
					Else
						MidPnt = CrvObj.GetPointAtParameter(LocPar)
					End If
				End If
			Next
		Else
			' Any other curve is reduced to its points at whole parameters, so arcs inside it
			' collapse to chords.
			For TmpInt As Double = CrvObj.StartParam To CrvObj.EndParam Step 1
				RetLst.Add(CrvObj.GetPointAtParameter(TmpInt))
			Next
		End If
		' This appends the end point when the unit steps miss it; if EndParam is 2.5, for example,
		' the loop stops at 2.
		If Not RetLst.Contains(CrvObj.EndPoint) Then
			RetLst.Add(CrvObj.EndPoint)
		End If
		Return RetLst
	End Function

	''' <summary>
	''' Returns densified points.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Densified(ByVal CrvObj As Curve, ByVal TarDis As Double) As List(Of Point3d)
		' Extra points are inserted so that plan-distance gaps are close to TarDis, and the
		' original vertices are kept. DisDic maps the flattened copy's vertex distances to points,
		' and LenDic maps the original curve's vertex distances to 3D points. Parameters are
		' shared between FltObj and CrvObj, which relies on the flattened copy keeping the same
		' vertex numbering.
		Dim RetLst As New List(Of Point3d)
		Dim FltObj As Curve = Flattened(CrvObj)
		Dim LenDic As New SortedDictionary(Of Double, Point3d)
		Dim DisDic As New SortedDictionary(Of Double, Point3d)
		For TmpInt As Double = FltObj.StartParam To FltObj.EndParam Step 1
			Dim FltDis As Double = FltObj.GetDistanceAtParameter(TmpInt)
			Dim CrvDis As Double = CrvObj.GetDistanceAtParameter(TmpInt)
			If Not DisDic.ContainsKey(FltDis) Then
				DisDic.Add(FltDis, FltObj.GetPointAtParameter(TmpInt))
			End If
			If Not LenDic.ContainsKey(CrvDis) Then
				LenDic.Add(CrvDis, CrvObj.GetPointAtParameter(TmpInt))
			End If
		Next
		Dim NewDic As New Dictionary(Of Double, Point3d)
		Dim TmpPar, CurDis, PrvDis As Double : TmpPar = 0 : PrvDis = -1
		For Each KvpObj In DisDic
			If PrvDis > -1 Then
				CurDis = KvpObj.Key
				' Assigning to an Integer rounds the ratio. For a gap of 10 with TarDis 3, 3.33
				' rounds to 3 steps of 3.33, giving new points 3.33 and 6.67 past the previous
				' vertex. A gap under half of TarDis rounds to 0 and gets no points.
				Dim Steps As Integer = (CurDis - PrvDis) / TarDis
				If Steps > 0 Then
					Dim LocDif As Double = (CurDis - PrvDis) / Steps
					' The -0.01 limit stops the loop before the next vertex's own distance, so
					' that vertex is not added twice.
					For NewInt As Double = PrvDis + LocDif To CurDis - 0.01 Step LocDif
						If NewInt < SupExtCurve.Length2D(FltObj) Then
							' A plan distance becomes a parameter on the flat copy and is then
							' evaluated on the original curve, so each inserted point keeps the
							' original elevation at that spot.
							TmpPar = FltObj.GetParameterAtDistance(NewInt)
							' The parameter is clamped to the original curve's end.
							If TmpPar > CrvObj.EndParam Then TmpPar = CrvObj.EndParam
							If Not NewDic.ContainsKey(NewInt) Then
								NewDic.Add(NewInt, CrvObj.GetPointAtParameter(TmpPar))
							End If
						End If
					Next
				End If
			End If
			PrvDis = KvpObj.Key
		Next
		' The inserted points join LenDic. The output order is LenDic's sorted keys, and a key
		' already present keeps its existing point.
		For Each KvpObj In NewDic
			If Not LenDic.ContainsKey(KvpObj.Key) Then
				LenDic.Add(KvpObj.Key, KvpObj.Value)
			End If
		Next
		For Each KvpObj As KeyValuePair(Of Double, Point3d) In LenDic
			RetLst.Add(KvpObj.Value)
		Next
		FltObj.Dispose()
		Return RetLst
	End Function

	''' <summary>
	''' Returns the flat directional value from a check point.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function DirectionAtPoint(ByVal CrvObj As Curve, ByVal ChkPnt As Point3d, Optional ByVal SegFac As Double = 0.01) As Double
		' NaN is returned if no branch assigns a value. A non-planar curve is swapped for its
		' flattened copy, so the direction is measured in plan.
		Dim TmpVal As Double = Double.NaN
		Dim FltObj As Curve = Nothing
		If Not CrvObj.IsPlanar Then
			FltObj = SupExtCurve.Flattened(CrvObj)
			CrvObj = FltObj
		End If
		''Bear in mind, a point can be anything 2 units within
		''the curve.. for a supposed unknown entry point.
		Dim CrvPnt As Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
		Dim CrvPar As Double = CrvObj.GetParameterAtPoint(CrvPnt)
		' Near the start and in the middle, the azimuth runs forward from the check point to a
		' point SegFac parameter units further along. Only near the end is it taken from a point
		' SegFac behind to the check point, since a forward step would pass EndParam. For example,
		' with SegFac 0.01 and a closest parameter of 2.995 on a curve ending at 3, the point at
		' 2.985 is used.
		If GenDouble.FuzzEqual(CrvPar, 0, SegFac) Then
			Dim NxtPar As Double = CrvPar + SegFac
			Dim NxtPnt As Point3d = CrvObj.GetPointAtParameter(NxtPar)
			TmpVal = SupExtMath.Azimuth(ChkPnt, NxtPnt)
		ElseIf GenDouble.FuzzEqual(CrvPar, CrvObj.EndParam, SegFac) Then
			Dim LstPar As Double = CrvPar - SegFac
			Dim LstPnt As Point3d = CrvObj.GetPointAtParameter(LstPar)
			TmpVal = SupExtMath.Azimuth(LstPnt, ChkPnt)
		Else
			Dim NxtPar As Double = CrvPar + SegFac
			Dim NxtPnt As Point3d = CrvObj.GetPointAtParameter(NxtPar)
			TmpVal = SupExtMath.Azimuth(ChkPnt, NxtPnt)
		End If
		' Only the flattened copy is disposed here; the caller's curve is left alone.
		If FltObj IsNot Nothing Then FltObj.Dispose()
		Return TmpVal
	End Function

	''' <summary>
	''' Returns true if the points of a secondary object are enclosed by a primary object points.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Encloses(ByVal PriObj As Curve, ByVal SecObj As Curve) As Boolean
		' Both curves are reduced to their vertex lists through Points, so arcs take part only
		' through their end vertices. Every vertex of the secondary curve is tested against the
		' primary curve's vertex ring, and all tests must pass.
		Dim EncLst As New List(Of Boolean)
		Dim PriPts As List(Of Point3d) = SupExtCurve.Points(PriObj)
		Dim SecPts As List(Of Point3d) = SupExtCurve.Points(SecObj)
		For Each TmpVtx In SecPts
			EncLst.Add(SupExtPoint3d.Encloses(PriPts, TmpVtx))
		Next
		Return GenBoolean.AllTrue(EncLst)
	End Function

	''' <summary>
	''' Returns the elevation of the curve at the point closest to a check point.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function ElevationAtPoint(ByVal CrvObj As Curve, ByVal ChkPnt As Point3d) As Double
		' The closest point is found in 3D without extending the curve and then re-evaluated from
		' its parameter. The Z returned belongs to the curve, not to the check point.
		Dim CrvPnt As Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
		Dim CrvPar As Double = CrvObj.GetParameterAtPoint(CrvPnt)
		Dim LocPnt As Point3d = CrvObj.GetPointAtParameter(CrvPar)
		Return LocPnt.Z
	End Function

	''' <summary>
	''' Returns a copy of the input curve flattened onto the XY plane.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Flattened(ByVal CrvObj As Curve) As Curve
		''We need a flat curve for many operations... Section, Intersect and ClosestApproach.
		Dim RetObj As Curve = Nothing
		' The branch is chosen from the runtime type name. The result is always a new,
		' non-database object that the caller must dispose.
		Select Case CrvObj.GetType.Name
			Case "Polyline3d"
				''Check again here for odd objects that aren't flat (XY plane)
				Dim PtsLst As List(Of Point3d) = SupExtPoint3d.Flattened(SupExtCurve.Points(CrvObj), 0)
				' A Polyline3d is rebuilt as a simple Polyline2d through its vertices dropped to Z
				' 0, and it keeps the source's closed flag.
				RetObj = New Polyline2d(Poly2dType.SimplePoly, SupExtPntCollection.ToCollection(PtsLst), 0, CrvObj.Closed, 0, 0, Nothing)
			Case Else
				' A curve with zero extents depth is already level, so it is cloned and only moved
				' down.
				If SupExtExtents3d.Depth(CrvObj.GeometricExtents).Equals(0) Then
					RetObj = CrvObj.Clone
					' On a level curve the start Z equals the extents' minimum Z, so the shift
					' lands it exactly on Z 0; a curve at Z 12.5 moves by -12.5.
					If RetObj.StartPoint.Z <> 0 Then
						Dim TmpVec As New Vector3d(0, 0, (0 - CrvObj.GeometricExtents.MinPoint.Z))
						RetObj.TransformBy(Matrix3d.Displacement(TmpVec))
					End If
				Else
					Dim PlnNrm As New Vector3d(0, 0, 1)
					Dim MinPnt As New Point3d(0, 0, 0)
					Dim DefObj As New Plane(MinPnt, PlnNrm)
					' A non-level lightweight polyline is converted to a Polyline2d before it is
					' projected along +Z. Any other non-level curve becomes a straight-segment
					' Polyline2d through its whole-parameter points, which loses its curvature.
					If TypeOf CrvObj Is Polyline Then
						''Projecting curves have troubles displacing bulges correctly.
						Using PlnObj As Polyline2d = CType(CrvObj, Polyline).ConvertTo(False)
							RetObj = PlnObj.GetProjectedCurve(DefObj, PlnNrm)
						End Using
					Else
						Dim PtsLst As List(Of Point3d) = SupExtCurve.Points(CrvObj)
						RetObj = New Polyline2d(Poly2dType.SimplePoly, SupExtPntCollection.ToCollection(PtsLst), 0, CrvObj.Closed, 0, 0, Nothing)
					End If
				End If
		End Select
		Return RetObj
	End Function

	''' <summary>
	''' Returns the grade angle between each vertex of the curve.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Grades(ByVal CrvObj As Curve) As List(Of Double)
		Dim RetLst As New List(Of Double)
		Dim StrPnt As New Point3d(0, 0, 0)
		' Each vertex is paired with the one before it through SlopeTo. A vertex identical to the
		' previous one is skipped, so repeated vertices add no entry.
		For TmpInt As Double = CrvObj.StartParam To CrvObj.EndParam Step 1
			Dim TmpPnt As Point3d = CrvObj.GetPointAtParameter(TmpInt)
			If SupExtPoint3d.IsValid(StrPnt) AndAlso Not TmpPnt.Equals(StrPnt) Then
				RetLst.Add(SupExtPoint3d.SlopeTo(StrPnt, TmpPnt))
			End If
			StrPnt = TmpPnt
		Next
		Return RetLst
	End Function

	''' <summary>
	''' Returns the length of the curve when flat.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Length2D(ByVal CrvObj As Curve) As Double
		Dim LenVal As Double = 0
		' As in Area2D, only a curve in a level plane is measured as it is.
		If CrvObj.IsPlanar AndAlso CrvObj.GeometricExtents.MinPoint.Z = CrvObj.GeometricExtents.MaxPoint.Z Then
			' The distance at EndParam is the full curve length.
			LenVal = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
		Else
			' Projection along Z gives the plan length: a straight 3D line rising 4 over a
			' horizontal run of 3 is 5 long but reports 3.
			Dim PlnNrm As New Vector3d(0, 0, 1)
			Dim MinPnt As New Point3d(0, 0, 0)
			Dim DefObj As New Plane(MinPnt, PlnNrm)
			Using PrjObj As Curve = CrvObj.GetProjectedCurve(DefObj, PlnNrm)
				LenVal = PrjObj.GetDistanceAtParameter(PrjObj.EndParam)
			End Using
		End If
		Return LenVal
	End Function

	''' <summary>
	''' Reads the Length property of Polyline, Polyline2d and Polyline3d only; every other curve
	''' type, including lines, arcs and splines, returns 0.
	''' </summary>
	Public Function Length3D(ByVal CrvObj As Curve) As Double
		Dim LenVal As Double = 0
		If TypeOf CrvObj Is Polyline Then
			LenVal = CType(CrvObj, Polyline).Length
		ElseIf TypeOf CrvObj Is Polyline2d Then
			LenVal = CType(CrvObj, Polyline2d).Length
		ElseIf TypeOf CrvObj Is Polyline3d Then
			LenVal = CType(CrvObj, Polyline3d).Length
		End If
		Return LenVal
	End Function

	''' <summary>
	''' Returns the points at the middle of each segment of the curve.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function MidPoints(ByVal CrvObj As Curve) As List(Of Point3d)
		Dim RetLst As New List(Of Point3d)
		' The loop always starts at 0.5, whatever StartParam is, and gives one point per whole
		' segment: EndParam 3 yields parameters 0.5, 1.5 and 2.5. On an arc segment that point
		' lies on the arc, not on the chord.
		For TmpInt As Double = 0.5 To CrvObj.EndParam Step 1
			RetLst.Add(CrvObj.GetPointAtParameter(TmpInt))
		Next
		Return RetLst
	End Function

	''' <summary>
	''' Returns the a list of object id's from an offset using a real distance value.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Offsets(ByVal CrvObj As Curve, ByVal FloDir As String, ByVal OfsHor As Double, ByVal OfsVer As Double) As List(Of ObjectId)
		Dim RetLst As New List(Of ObjectId)
		Dim IdbDat As Database = CrvObj.Database
		' TopTransaction must already be open; the Polyline case adds its offsets to it.
		Dim TrnAct As Transaction = IdbDat.TransactionManager.TopTransaction
		' Only the first character of FloDir matters. A value starting with an upper-case R takes
		' GenDouble.Inverted of OfsHor, and any other value uses OfsHor as given.
		Dim NewDis As Double = IIf(FloDir.StartsWith("R"), GenDouble.Inverted(OfsHor), OfsHor)
		' A FeatureLine, or any type not listed, falls through and returns an empty list.
		Select Case GenStrings.SplitLast(CrvObj.GetType.Name, "")
			Case "FeatureLine"
			Case "Polyline"
				' Lightweight polyline case: each offset curve is appended to the source's owning
				' block and registered with the top transaction. It is then raised by OfsVer when
				' that is non-zero, and its id is returned.
				Dim OffCol As DBObjectCollection = CrvObj.GetOffsetCurves(NewDis)
				Dim ModSpc As BlockTableRecord = CType(CrvObj.BlockId.GetObject(OpenMode.ForWrite), BlockTableRecord)
				For Each DbObj As DBObject In OffCol
					ModSpc.AppendEntity(DbObj)
					TrnAct.AddNewlyCreatedDBObject(DbObj, True)
					Dim BumEnt As Entity = CType(DbObj.ObjectId.GetObject(OpenMode.ForWrite), Entity)
					If Not OfsVer.Equals(0) Then
						Dim VerVec As New Vector3d(0, 0, OfsVer)
						BumEnt.TransformBy(Matrix3d.Displacement(VerVec))
					End If
					RetLst.Add(DbObj.ObjectId)
				Next
			Case "Polyline3d"
				' Polyline3d case: a temporary lightweight polyline is built through the vertices
				' with Z dropped and then offset in plan. Each result is rebuilt as a Polyline3d
				' whose elevations come from the original vertices.
				Dim ColObj As New DBObjectCollection
				Dim PtsLst As List(Of Point3d) = SupExtCurve.Points(CrvObj)
				Using LwObj As New Polyline
					For TmpInt As Integer = 0 To PtsLst.Count - 1
						LwObj.AddVertexAt(TmpInt, SupExtPoint3d.To2D(PtsLst(TmpInt)), 0, 0, 0)
					Next
					LwObj.Closed = CrvObj.Closed
					''Process the objects...
					ColObj = LwObj.GetOffsetCurves(NewDis)
				End Using
				If ColObj.Count > 0 Then
					' The rebuilt 3D polylines go through a nested transaction that is committed
					' after all of them are added. The temporary 2D offsets are disposed one by
					' one.
					Using ObjTra As Transaction = IdbDat.TransactionManager.StartTransaction
						Dim BlkTmr As BlockTableRecord = ObjTra.GetObject(CrvObj.BlockId, OpenMode.ForWrite)
						For Each DbObj As DBObject In ColObj
							Dim LwObj As Polyline = CType(DbObj, Polyline)
							Dim LstPnt As Point3d = New Point3d()
							Dim LocLst As New List(Of Point3d)
							For LwvInt As Integer = 0 To LwObj.NumberOfVertices - 1
								LstPnt = LwObj.GetPoint3dAt(LwvInt)
								Dim PntDis, ModDis As Double

								''Find original coordinate for matching original points
								ModDis = Double.MaxValue
								''Find closest point in original point list.
								For BumInt As Integer = 0 To PtsLst.Count - 1
									' Each offset vertex takes its Z from the original vertex
									' whose plan distance to it is nearest OfsHor, plus OfsVer.
									' With OfsHor 2, a vertex lying 2.0 from A (Z 10) and 5 from B
									' matches A, because its error is 0, and gets Z 10 + OfsVer.
									PntDis = System.Math.Abs(GenDouble.Subtract(SupExtMath.Distance(LstPnt, PtsLst(BumInt), False), OfsHor))

									If PntDis < ModDis Then
										SupExtPoint3d.SetElevAbsolute(LstPnt, GenDouble.Add(PtsLst(BumInt).Z, OfsVer))
										ModDis = PntDis
									End If
								Next
								LocLst.Add(LstPnt)
							Next
							Using NewObj As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(LocLst), CrvObj.Closed)
								NewObj.SetDatabaseDefaults()
								' The new polyline copies entity properties such as layer and
								' colour from the source curve.
								NewObj.SetPropertiesFrom(CrvObj)
								BlkTmr.AppendEntity(NewObj)
								ObjTra.AddNewlyCreatedDBObject(NewObj, True)
								RetLst.Add(NewObj.ObjectId)
							End Using
							DbObj.Dispose()
						Next
						ObjTra.Commit()
					End Using
				End If
		End Select
		Return RetLst
	End Function

	''' <summary>
	''' Returns first point found in parametric location
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function PointAtDist(ByVal CrvObj As Curve, ByVal DisVal As Double, Optional ByVal Use3D As Boolean = True) As Point3d
		' A NaN point is the result whenever evaluation throws, because the exception is
		' swallowed. When Use3D is False, a non-planar curve is flattened so that DisVal is
		' measured in plan.
		Dim TmpPnt As New Point3d(Double.NaN, Double.NaN, Double.NaN)
		Dim FltObj As Curve = Nothing
		If Not Use3D And Not CrvObj.IsPlanar Then
			FltObj = SupExtCurve.Flattened(CrvObj)
			CrvObj = FltObj
		End If
		Try
			Dim CrvLen As Double = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
			' Distances within 0.005 of either end snap to the exact start or end point. A request
			' such as length + 0.003 therefore returns the end point instead of being evaluated
			' past it.
			If GenDouble.FuzzEqual(DisVal, 0, 0.005) Then
				TmpPnt = CrvObj.StartPoint
			ElseIf GenDouble.FuzzEqual(DisVal, CrvLen, 0.005) Then
				TmpPnt = CrvObj.EndPoint
			Else
				TmpPnt = CrvObj.GetPointAtDist(DisVal)
			End If
		Catch ex As Exception
		Finally
			If FltObj IsNot Nothing Then FltObj.Dispose()
		End Try
		Return TmpPnt
	End Function

	''' <summary>
	''' Returns a list of points from each distance on the curve.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function PointsAtDist(ByVal CrvObj As Curve, ByVal DisLst As List(Of Double)) As List(Of Point3d)
		Dim RetLst As New List(Of Point3d)

		' There is no snapping or exception handling here. Each distance goes straight to
		' GetPointAtDist, and the output keeps the input order with one point per distance.
		For Each LocDis As Double In DisLst
			RetLst.Add(CrvObj.GetPointAtDist(LocDis))
		Next
		Return RetLst
	End Function

	''' <summary>
	''' Returns first point found in parametric location
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function PointAtPerc(ByVal CrvObj As Curve, ByVal PerVal As Double, Optional ByVal Use3D As Boolean = True) As Point3d
		Dim TmpPnt As New Point3d(Double.NaN, Double.NaN, Double.NaN)
		Dim FltObj As Curve = Nothing
		If Not Use3D And Not CrvObj.IsPlanar Then
			FltObj = SupExtCurve.Flattened(CrvObj)
			CrvObj = FltObj
		End If
		Try
			Dim CrvLen As Double = CrvObj.GetDistanceAtParameter(CrvObj.EndParam)
			' A PerVal within 0.001 of 0 returns the start point and one within 0.001 of 100
			' returns the end point. Otherwise PerVal multiplies the length: 0.25 on an 80-unit
			' curve asks for the point at distance 20.
			If GenDouble.FuzzEqual(PerVal, 0, 0.001) Then
				TmpPnt = CrvObj.StartPoint
			ElseIf GenDouble.FuzzEqual(PerVal, 100, 0.001) Then
				TmpPnt = CrvObj.EndPoint
			Else
				Dim NxtDis As Double = CrvLen * PerVal
				TmpPnt = CrvObj.GetPointAtDist(NxtDis)
			End If
		Catch ex As Exception
		Finally
			If FltObj IsNot Nothing Then FltObj.Dispose()
		End Try
		Return TmpPnt
	End Function

	''' <summary>
	''' Note: Can be used to identify (-) left or (+) right offsets from the curve - No Units
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function PointDistOffset(ByVal CrvObj As Curve, ByVal OfsPnt As Point3d, ByRef DisRes As Double, ByRef OfsRes As Double) As Boolean
		' The curve and the check point are both brought to Z 0. DisRes becomes the plan distance
		' along the curve to the closest point, and OfsRes becomes that point's distance to the
		' original check point.
		Dim RetFnd As Boolean = False
		Using MinObj As Curve = SupExtCurve.Flattened(CrvObj)
			Dim FirPnt As Point3d = MinObj.GetClosestPointTo(SupExtPoint3d.Flattened(OfsPnt, 0), False)
			Dim CrvPar As Double = MinObj.GetParameterAtPoint(FirPnt)
			DisRes = MinObj.GetDistanceAtParameter(CrvPar) : OfsRes = SupExtMath.Distance(FirPnt, OfsPnt, False)
			''Need to find out whether the offset is - left or + right.
			If CrvPar > 0.1 Then
				Dim PrvPar As Double = CrvPar - 0.1
				Dim PrvPnt As Point3d = MinObj.GetPointAtParameter(PrvPar)
				If SupExtPoint3d.WhichSide(OfsPnt, FirPnt, PrvPnt) > 0 Then
					OfsRes = -OfsRes
				End If
			Else
				Dim NxtPar As Double = CrvPar + 0.1
				Dim NxtPnt As Point3d = MinObj.GetPointAtParameter(NxtPar)
				If SupExtPoint3d.WhichSide(OfsPnt, FirPnt, NxtPnt) < 0 Then
					OfsRes = -OfsRes
				End If
			End If
			' True is set only after every step has run; an exception inside the Using is raised
			' to the caller rather than returning False.
			RetFnd = True
		End Using
		Return RetFnd
	End Function

	''' <summary>
	''' Returns a list of points that represent the input curve as a polyline.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Points(ByVal CrvObj As Curve) As List(Of Point3d)
		Dim RetLst As New List(Of Point3d)
		' Whole-number parameters fall on polyline vertices, so curved segments contribute only
		' their end vertices. On a closed polyline the last parameter lands back on the start
		' vertex.
		For TmpInt As Double = CrvObj.StartParam To CrvObj.EndParam Step 1
			RetLst.Add(CrvObj.GetPointAtParameter(TmpInt))
		Next
		Return RetLst
	End Function

	''' <summary>
	''' Returns the segment value of the point relative to the length of the curve.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function Segment(ByVal CrvObj As Curve, ByVal ChkPnt As Point3d) As Double
		' The result is the parameter of the closest point: its integer part is the segment index
		' and its fraction the position within it, so 2.4 lies four tenths of the way from vertex
		' 2 to vertex 3.
		Dim ObjExt As Extents3d = CrvObj.GeometricExtents
		Dim CloObj As Curve = Nothing
		''Need to flatten everything for distance calculations...
		If Not ObjExt.MinPoint.Z.Equals(ObjExt.MaxPoint.Z) Then
			Dim PlnNrm As New Vector3d(0, 0, 1)
			Dim MinPnt As New Point3d(0, 0, 0)
			' Projection happens only when the extents span some Z range and the vertices fail
			' SupExtPoint3d.IsFlat. The projected curve is cloned because the Using block disposes
			' the original, and the clone is disposed once the parameter is read.
			If Not SupExtPoint3d.IsFlat(SupExtCurve.Points(CrvObj), -1) Then
				Using MinObj As New Plane(MinPnt, PlnNrm)
					Using PrjObj As Curve = CrvObj.GetProjectedCurve(MinObj, PlnNrm)
						CloObj = PrjObj.Clone
						CrvObj = CloObj
					End Using
				End Using
			End If
		End If
		Dim NewPnt As Point3d = CrvObj.GetClosestPointTo(ChkPnt, False)
		Dim TmpPar As Double = CrvObj.GetParameterAtPoint(NewPnt)
		If CloObj IsNot Nothing Then CloObj.Dispose()
		Return TmpPar
	End Function

	''' <summary>
	''' Returns the segment keys relative to the nearest two vertices.  Return -1 if invalid.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function SegmentKeys(ByVal CrvObj As Curve, ByVal ChkPnt As Point3d) As List(Of Integer)
		' Returns four indices around the point: the vertex before the segment, the segment's
		' start vertex, its end vertex, and the vertex after that, where -1 means none exists. On
		' an open polyline with EndParam 5, a point at 2.4 gives {1, 2, 3, 4}, and one at 4.4
		' gives {3, 4, 5, -1}.
		Dim TmpLst As New List(Of Integer)
		Dim SegPar As Double = Segment(CrvObj, ChkPnt)
		Dim PrvInt, CurInt, BegInt, NxtInt As Integer
		Dim EndInt As Integer = 0
		If Not SupExtEntity.IsClosed(CrvObj) Then
			EndInt = GenDouble.ToInteger(CrvObj.EndParam)
		Else
			EndInt = GenDouble.ToInteger(GenDouble.Subtract(CrvObj.EndParam, 1))
		End If
		' A point exactly on a vertex, such as 2.0, gives equal floor and ceiling, so the begin
		' and next indices are both 2.
		BegInt = Math.Floor(SegPar)
		NxtInt = Math.Ceiling(SegPar)
		' On a closed curve the last segment wraps. With four vertices, EndParam is 4 and EndInt
		' 3, so a point at 3.5 gives next 0 and the result {2, 3, 0, 1}.
		If NxtInt > EndInt Then NxtInt = 0
		If BegInt = 0 And Not CrvObj.Closed Then
			PrvInt = -1
		ElseIf BegInt = 0 And CrvObj.Closed Then
			PrvInt = EndInt
		Else
			PrvInt = BegInt - 1
		End If
		If NxtInt = EndInt And Not SupExtEntity.IsClosed(CrvObj) Then
			CurInt = -1
		ElseIf NxtInt = EndInt And SupExtEntity.IsClosed(CrvObj) Then
			CurInt = 0
		Else
			CurInt = NxtInt + 1
		End If
		TmpLst = New List(Of Integer) From {PrvInt, BegInt, NxtInt, CurInt}
		Return TmpLst
	End Function

	''' <summary>
	''' Returns a polyline from a group of vertices that can then be decurved.
	''' </summary>
	<System.Runtime.CompilerServices.Extension>
	Public Function ToPolyline(ByVal CrvObj As Curve) As Polyline
		Dim PtsLst As New List(Of Point3d)
		Dim VlsLst As New List(Of Double)
		' Vertices are sampled from parameter 0 in whole steps, and then each segment is tested
		' for curvature at its half parameter.
		For TmpInt As Double = 0 To CrvObj.EndParam Step 1
			PtsLst.Add(CrvObj.GetPointAtParameter(TmpInt))
		Next
		For TmpInt As Double = 0.5 To CrvObj.EndParam Step 1
			Dim BulVal As Double = 0
			Dim StrPnt As Point3d = PtsLst(Fix(TmpInt) + 0)
			Dim NxtPnt As Point3d = PtsLst(Fix(TmpInt) + 1)
			Dim MidPnt As Point3d = SupExtPoint3d.HalfWayTo(StrPnt, NxtPnt)
			Dim CurPnt As Point3d = CrvObj.GetPointAtParameter(TmpInt)
			If Not SupExtMath.PntEqual(MidPnt, CurPnt, False, 0.00000001) Then
				Dim SegLen As Double = SupExtMath.Distance(StrPnt, NxtPnt, False)
				' The bulge is the sagitta divided by the half-chord, which equals the tangent of
				' a quarter of the included angle. A semicircle on a 10-unit chord has sagitta 5,
				' giving a bulge of 5 / 5 = 1.
				BulVal = SupExtMath.Distance(MidPnt, CurPnt, False) / (SegLen * 0.5)
				If SupExtPoint3d.WhichSide(CurPnt, StrPnt, NxtPnt) < 0 Then
					'//Bulge must be negative in value
					BulVal = GenDouble.Inverted(BulVal)
				End If
			End If
			VlsLst.Add(BulVal)
		Next
		' A final 0 gives the last vertex a bulge entry, so VlsLst lines up index for index with
		' PtsLst.
		VlsLst.Add(0)
		Dim RetObj As New Polyline(PtsLst.Count)
		RetObj.SetPropertiesFrom(CrvObj)
		For TmpInt As Integer = 0 To PtsLst.Count - 1
			' AddVertexAt takes 2D points, so the rebuilt polyline drops the source elevations.
			' The returned polyline is not in any database and belongs to the caller.
			RetObj.AddVertexAt(TmpInt, SupExtPoint3d.To2D(PtsLst(TmpInt)), VlsLst(TmpInt), 0, 0)
		Next
		RetObj.Closed = CrvObj.Closed
		Return RetObj
	End Function
End Module
