Option Strict On
Option Explicit On

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp
Imports TorneTix.GenCmd.GenCmdUtils
Imports TorneTix.DraCmd.DraCmdUtils
Partial Public Module PntCmdUtils

	Public Sub Interp()

		'Sets the Command Help
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

		'Start the transaction manager
		Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

			Dim rBegPnt As Points.PickPoint = Points.SelectPoint("DS> " & "Begin Point" & ":", Nothing)
			If rBegPnt.ValPik Then
				Dim rEndPnt As Points.PickPoint = Points.SelectPoint("DS> " & "Ending Point" & ":", rBegPnt.PntLoc)
				If rEndPnt.ValPik Then

					'Initialize a Prompt Double Options to get the Begin Elevation
					Dim PromDblOpt As New PromptDoubleOptions(vbCr & vbLf & "DS> " & "Begin Elev" & ":")
					' The default is the first whole elevation above the begin point. For example,
					' Z 100.4 gives 101, and a negative Z such as -2.7 gives -2.
					PromDblOpt.DefaultValue = Math.Floor(rBegPnt.PntLoc.Z) + 1
					Dim PromDblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PromDblOpt)
					If PromDblRes.Status = PromptStatus.OK Then

						'Initialize a Prompt Double Options to get the Elevation Increment
						Dim IncDblOpt As New PromptDoubleOptions(vbCr & vbLf & "DS> " & "Increment" & ":")
						IncDblOpt.DefaultValue = CDbl(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AppGenSet", "ElvInc", 1.0#))
						Dim IncDblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(IncDblOpt)
						' A zero or negative increment ends the command here. It could never
						' advance the loop, and it is never written back to the registry.
						If IncDblRes.Status = PromptStatus.OK AndAlso IncDblRes.Value > 0.0 Then

							'Main Process ..
							Dim ListOfSurveyPoint As New List(Of SurveyPoint)
							' The increment is saved only after it has passed validation. It
							' becomes the default for the next run.
							DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "ElvInc", IncDblRes.Value)
							Dim BrgAzi As Double = SupExtMath.Azimuth(rBegPnt.PntLoc, rEndPnt.PntLoc)
							Dim HorDis As Double = SupExtMath.Distance(rBegPnt.PntLoc, rEndPnt.PntLoc, False)
							Dim ElvDif As Double = rEndPnt.PntLoc.Z - rBegPnt.PntLoc.Z
							' This is horizontal distance per unit of rise. For example, 50 across
							' and 5 up gives 10, so each unit of elevation moves the point 10
							' units along the bearing.
							Dim SloRat As Double = 1.0 / (ElvDif / HorDis)
							' The step is always positive, so the loop runs only when the begin
							' elevation does not exceed the end elevation rounded down. A descending
							' or level pick produces no points. The last elevation never passes the
							' floor of the end Z.
							For CurElv As Double = PromDblRes.Value To Math.Floor(rEndPnt.PntLoc.Z) Step IncDblRes.Value
								If ElvDif = 0.0 Then Exit For
								Dim HgtDif As Double = CurElv - rBegPnt.PntLoc.Z
								' This measures from the begin point's own Z, not from the begin
								' elevation. For example, with Z 100.4, a current elevation of 101
								' and a ratio of 10, the distance is 0.6 * 10 = 6.
								Dim ChoDis As Double = SloRat * HgtDif
								Dim NewPnt As Point3d = SupExtMath.PntPolar(rBegPnt.PntLoc, BrgAzi, ChoDis, Double.MinValue)
								Dim WrkLoc As New SurveyPoint
								WrkLoc.Point = "<Auto>"
								WrkLoc.Northing = NewPnt.Y
								WrkLoc.Easting = NewPnt.X
								' The stored elevation is the loop value, not the Z of the polar
								' point.
								WrkLoc.Elevation = CurElv
								WrkLoc.RawDescription = ""
								ListOfSurveyPoint.Add((WrkLoc))
							Next

							'Adds the points in the list above ..
							If Points.Add(ListOfSurveyPoint, True, "").Count < ListOfSurveyPoint.Count Then
								SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating One or More Points !!!", True)
							End If

						End If
					End If
				End If
			End If

			'Finish the transaction ..
			T.Commit()

		End Using

	End Sub

	''' <summary>
	''' Performs the Inverse Computation
	''' </summary>
	''' 
	Public Sub Inverse()

		'Sets the Command Help
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

		'Start the transaction manager
		Using Transact As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

			'will use it later with variable hold the status to redraw polyline or not.
			Dim VecDrw As Boolean = False

			Dim LupFmt As String = DotNetSupp.GenFormat.FormatStr(CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("LUPREC")), True)

			'Set the prompt message
			Dim PntPrm As New PromptKeywordOptions(vbCr & vbLf & "DS> " & "Method" & " ")
			PntPrm.Keywords.Add("Arc")
			PntPrm.Keywords.Add("Normal")
			PntPrm.Keywords.Add("Radial")
			PntPrm.Keywords.Add("Sequential")
			PntPrm.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PntMulCmd", "InvMth", "Normal"))

			'Get the Prompt result ..
			Dim PntRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(PntPrm)
			If PntRes.Status = PromptStatus.OK Or PntRes.Status = PromptStatus.Keyword Then

				'Save the keyword ..
				Dim InvMeth As String = PntRes.StringResult
				' The chosen method becomes the default offered on the next run.
				DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntMulCmd", "InvMth", InvMeth)

				' The stored default keyword is compared in upper case, so a registry value saved
				' in any letter case still matches.
				Select Case InvMeth.ToUpper
					Case "ARC"

						'Get the Hub ..
						Dim HubLoc As Points.PickPoint = Points.SelectPoint("DS> Hub Point:", Nothing)
						If Not HubLoc.ValPik Then Exit Select
						SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Designate pick points in clockwise order !!!", True)

						'Get the First Location ..
						Dim ActStar As Points.PickPoint = Points.SelectPoint("DS> 1st Point:", HubLoc.PntLoc)
						If Not ActStar.ValPik Then Exit Select

						'Get the Second Location ..
						Dim ActEnded As Points.PickPoint = Points.SelectPoint("DS> 2nd Point:", HubLoc.PntLoc)
						If Not ActEnded.ValPik Then Exit Select

						'Validate Radius ..
						Dim RadLenStar As Double = SupExtMath.Distance(HubLoc.PntLoc, ActStar.PntLoc, False)
						Dim RadLenEnded As Double = SupExtMath.Distance(HubLoc.PntLoc, ActEnded.PntLoc, False)

						'Determine the average radius ..
						Dim AveRad As Double = (RadLenStar + RadLenEnded) * 0.5
						Dim HubMid As Point3d = SupExtPoint3d.HalfWayTo(ActStar.PntLoc, ActEnded.PntLoc)
						' The third arc point lies on the average radius, along the azimuth from
						' the hub through the chord midpoint. This keeps the arc on the hub side
						' the picks define. For example, radii of 99.8 and 100.2 give 100.0.
						Dim ArcInt As Point3d = SupExtMath.PntPolar(HubLoc.PntLoc, SupExtMath.Azimuth(HubLoc.PntLoc, HubMid), AveRad, Double.MinValue)

						'Display Radius Variance after defining "HubMid" ..
						SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Radius Variance " & (DotNetSupp.GenDouble.Variance(RadLenStar, RadLenEnded).ToString("0.0000") & "%" & ", " & AveRad.ToString("0.0000") & " Average"), True)
						SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & StrDup(25, "-"), True)

						'Spawn the main from there ..
						Using CurArc As New CircularArc3d(ActStar.PntLoc, ArcInt, ActEnded.PntLoc)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ArcCot: " & ExtCircularArc.ArcCotangent(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ArcLen: " & ExtCircularArc.ArcLength2D(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ArcMid: " & SupExtPoint3d.ToStringXYZ(ExtCircularArc.ArcMidPoint(CurArc), ""), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "BegAzi: " & DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.BeginAzimuth(CurArc), 0), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "BulFac: " & ExtCircularArc.BulgeFactor(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ChdAzi: " & DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.ChordAzimuth(CurArc), 0), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ChdBrg: " & DotNetSupp.GenFormat.FmtBearing(ExtCircularArc.ChordAzimuth(CurArc), 0, 0), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ChdLen: " & ExtCircularArc.ChordDistance(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ChdMid: " & SupExtPoint3d.ToStringXYZ(ExtCircularArc.ChordMidPoint(CurArc), ""), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "CrvDir: " & DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.CurveDirection(CurArc), 0), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "DegCrv: " & ExtCircularArc.DegreeOfCurve(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "EndAzi: " & DotNetSupp.GenFormat.FmtDmsAng(ExtCircularArc.EndAzimuth(CurArc), 0), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "ExtDis: " & ExtCircularArc.ExternalDistance(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "IntAng: " & ExtCircularArc.InteriorAngle(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "MidOrd: " & ExtCircularArc.MiddleOrdinate(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "PntInt: " & SupExtPoint3d.ToStringXYZ(ExtCircularArc.PointOfIntersection(CurArc), ""), True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "RadLen: " & CurArc.Radius.ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "SecAre: " & ExtCircularArc.SecantArea(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "SegAre: " & ExtCircularArc.SegmentArea(CurArc).ToString, True)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, "TanLen: " & ExtCircularArc.TangentLength(CurArc).ToString, True)
						End Using

					Case "NORMAL"

						Dim StpInpPnt As Boolean = False
						' Nothing in this branch sets the stop flag. The loop ends only when
						' either pick is cancelled, and each pass is an independent pair.
						Do Until StpInpPnt

							'Gets the First Location ..
							Dim StaPnt As Points.PickPoint = Points.SelectPoint("DS> First Point:", Nothing)
							If Not StaPnt.ValPik Then Exit Do

							'Gets the Second Location ..
							Dim EndPnt As Points.PickPoint = Points.SelectPoint("DS> Second Point:", StaPnt.PntLoc)
							If Not EndPnt.ValPik Then Exit Do

							'Determine if it's within window extents ..
							Dim ModExt As Extents3d = SupExtEditor.Extents(SupExtEditor.ActEdt)
							' The view zooms only when one of the two points lies outside the
							' current view extents. Pairs already on screen leave the view as it
							' is.
							If Not SupExtExtents3d.Encloses(ModExt, StaPnt.PntLoc, True) Or Not SupExtExtents3d.Encloses(ModExt, EndPnt.PntLoc, True) Then
								SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, StaPnt.PntLoc, EndPnt.PntLoc, 0.1F)
							End If

							'Inverse the firstpoint to variable
							InversePoint(StaPnt.PntNam, StaPnt.PntLoc)

							'Inverse the middle to variable
							InverseMiddle(StaPnt.PntLoc, EndPnt.PntLoc)

							'Inverse the secondpoint to variable
							InversePoint(EndPnt.PntNam, EndPnt.PntLoc)

							'Draw a polyline 
							SupExtEditor.ActEdt.DrawVector(StaPnt.PntLoc, EndPnt.PntLoc, 1, True)
							' This flags that a vector was drawn, so the redraw after the Select
							' runs only when at least one pair was inversed.
							VecDrw = True

						Loop

					Case "RADIAL"

						'Get the Hub ..
						Dim HubLoc As Points.PickPoint = Points.SelectPoint("DS> Hub Point:", Nothing)
						If Not HubLoc.ValPik Then Exit Select

						'Get Targets from user ..
						SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & "Designate Target Points ...", True)
						Dim RadSet As List(Of TorneTix.SurveyPoint) = TorneTix.Points.SelectPoints("")
						' An empty selection ends the method without printing anything.
						If RadSet.Count <= 0 Then Exit Select
						SupExtEditor.EchoString(SupExtEditor.ActEdt, StrDup(50, "-"), True)

						' The hub is inversed again for every target, so each block printed
						' between the dashed lines stands on its own.
						For Each CurPnt As SurveyPoint In RadSet
							InversePoint(HubLoc.PntNam, HubLoc.PntLoc)
							InverseMiddle(HubLoc.PntLoc, (CurPnt.Location))
							InversePoint(CurPnt.Point, CurPnt.Location)
							SupExtEditor.EchoString(SupExtEditor.ActEdt, StrDup(50, "-"), True)
						Next

					Case "SEQUENTIAL"

						'Gets the First Location ..
						Dim StaPnt As Points.PickPoint = Points.SelectPoint("DS> First Point:", Nothing)
						' Cancelling the first pick skips the total entirely.
						If Not StaPnt.ValPik Then Exit Select

						'Initialize the total distance ..
						Dim TotDis As Double = 0.0

						'Iterate on all the incoming points
						Dim StpInpPnt As Boolean = False
						Do Until StpInpPnt

							'Gets the Next Location ..
							Dim EndPnt As Points.PickPoint = Points.SelectPoint("DS> Next Point:", StaPnt.PntLoc)
							' Cancelling the next pick is the normal way to finish. It still
							' prints the total, which is 0 when no leg was picked.
							If Not EndPnt.ValPik Then
								StpInpPnt = True
							Else

								'Determine if it's within window extents ..
								Dim ModExt As Extents3d = SupExtEditor.Extents(SupExtEditor.ActEdt)
								If Not SupExtExtents3d.Encloses(ModExt, StaPnt.PntLoc, True) Or Not SupExtExtents3d.Encloses(ModExt, EndPnt.PntLoc, True) Then
									SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, StaPnt.PntLoc, EndPnt.PntLoc, 0.1F)
								End If

								'Inverse the firstpoint to variable
								InversePoint(StaPnt.PntNam, StaPnt.PntLoc)

								'Inverse the middle to variable
								InverseMiddle(StaPnt.PntLoc, EndPnt.PntLoc)

								'Inverse the secondpoint to variable
								InversePoint(EndPnt.PntNam, EndPnt.PntLoc)

								'Display the aggregated distance after getting the new point ..
								TotDis += SupExtMath.Distance(StaPnt.PntLoc, EndPnt.PntLoc, False)
								SupExtEditor.ActEdt.DrawVector(StaPnt.PntLoc, EndPnt.PntLoc, 1, True)

								'Set the first location with the latest ..
								StaPnt = EndPnt
								VecDrw = True

							End If

						Loop

						'Display the aggregated only after exhausting the loop ..
						SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & ("Total Distance" & ": " & TotDis.ToString), True)

				End Select

			End If

			'Redraw all the selected polylines in the variable
			If VecDrw Then
				' This runs only when some inverse drew a vector in the Normal or Sequential
				' branches.
				SupExtEditor.Redraw(SupExtEditor.ActEdt, Nothing, 1)
			End If

			'Finishes the Transaction
			Transact.Commit()

		End Using

	End Sub

	''' <summary>
	''' Creates from the intersection of 2 points split by using a single base.
	''' </summary>
	''' 
	Public Sub Isect4Points()

		'Sets the Command Help
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

		'Start the transaction manager
		Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

			Dim PntStaOne As Points.PickPoint = Points.SelectPoint("DS> " & "Base Point One" & ":", Nothing)
			' Every early exit jumps to the commit, so the transaction is always committed and the
			' drawing is cleared afterwards.
			If Not PntStaOne.ValPik Then GoTo EndTransaction
			Dim PntEndOne As Points.PickPoint = Points.SelectPoint("DS> " & "Ending Point One" & ":", PntStaOne.PntLoc)
			If Not PntEndOne.ValPik Then GoTo EndTransaction
			SupExtEditor.DrawLine(SupExtEditor.ActEdt, PntStaOne.PntLoc, PntEndOne.PntLoc, 1)

			Dim PntStaTwo As Points.PickPoint = Points.SelectPoint("DS> " & "Base Point Two" & ":", Nothing)
			If Not PntStaTwo.ValPik Then GoTo EndTransaction
			Dim PntEndTwo As Points.PickPoint = Points.SelectPoint("DS> " & "Ending Point Two" & ":", PntStaTwo.PntLoc)
			If Not PntEndTwo.ValPik Then GoTo EndTransaction
			SupExtEditor.DrawLine(SupExtEditor.ActEdt, PntStaTwo.PntLoc, PntEndTwo.PntLoc, 1)

			Dim IntPnt As Point3d
			Dim ItsRes As Integer = SupExtMath.PntIntDirDir(PntStaOne.PntLoc, PntEndOne.PntLoc, PntStaTwo.PntLoc, PntEndTwo.PntLoc, IntPnt)
			' A non-positive result means no usable intersection, and no point is created.
			If ItsRes <= 0 Then GoTo EndTransaction

			SupExtEditor.DrawDot(SupExtEditor.ActEdt, IntPnt, 10)

			'New point ..
			Dim CurSP As New TorneTix.SurveyPoint

			'Determine if we prompt the user for elevation ..
			If TorneTix.MapDefault.PntPmtElv Then

				Dim PromOpt As New PromptDoubleOptions(vbCr & vbLf & "DS> " & "Point Elevation" & ":")
				Dim PromRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PromOpt)
				' If the prompt is disabled or cancelled, the elevation stays at its default.
				If PromRes.Status = PromptStatus.OK Then CurSP.Elevation = PromRes.Value

			End If

			'Determine if we prompt the user for description ..
			If TorneTix.MapDefault.PntPmtDes Then

				Dim ProStrOpt As New PromptStringOptions(vbCr & vbLf & "DS> " & "Point Description" & ":")
				Dim ProStrRes As PromptResult = SupExtEditor.ActEdt.GetString(ProStrOpt)
				If ProStrRes.Status = PromptStatus.OK Then CurSP.RawDescription = ProStrRes.StringResult

			End If

			'Adds the new points in the list above ..
			Dim SL As New List(Of TorneTix.SurveyPoint)
			' The next point number is taken only at creation time, after both prompts are done.
			CurSP.Point = TorneTix.Points.GetNext.ToString
			CurSP.Northing = IntPnt.Y
			CurSP.Easting = IntPnt.X
			SL.Add(CurSP)
			If TorneTix.Points.Add(SL, True, "").Count < SL.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating One or More Points !!!", True)

EndTransaction:
			'Finish the transaction ..
			T.Commit()

		End Using

		'Clears the Screen from the drawn prefect cross
		SupExtEditor.DrawClear(SupExtEditor.ActEdt)

	End Sub

	''' <summary>
	''' Creates from the intersection of 2 azimuths
	''' </summary>
	''' 
	Public Sub IsectBrgBrg()

		'Sets the Command Help
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

		'Start the transaction manager
		Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

			Dim PntBasOne As Points.PickPoint = Points.SelectPoint("DS> " & "Base Point One:", Nothing)
			If PntBasOne.ValPik Then
				Dim DirOnePrm As New PromptAngleOptions(vbCr & vbLf & "DS> " & "Direction One" & ":")
				DirOnePrm.BasePoint = PntBasOne.PntLoc
				DirOnePrm.UseBasePoint = True
				DirOnePrm.UseAngleBase = False
				Dim DirOneRes As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(DirOnePrm)
				If DirOneRes.Status = PromptStatus.OK Then
					Dim BrgAziOne As Double = DotNetSupp.GenMath.Math2Azimuth(DirOneRes.Value)
					SupExtEditor.DrawArrow(SupExtEditor.ActEdt, PntBasOne.PntLoc, BrgAziOne, 10)
					Dim PntBasTwo As Points.PickPoint = Points.SelectPoint("DS> " & "Base Point Two" & ":", Nothing)
					If PntBasTwo.ValPik Then
						Dim DirTwoPrm As New PromptAngleOptions(vbCr & vbLf & "DS> " & "Direction Two" & ":")
						DirTwoPrm.BasePoint = PntBasTwo.PntLoc
						DirTwoPrm.UseBasePoint = True
						DirTwoPrm.UseAngleBase = False
						Dim DirTwoRes As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(DirTwoPrm)
						If DirTwoRes.Status = PromptStatus.OK Then
							' This is filled by the intersection call. It stays at the origin when
							' no intersection is found.
							Dim IntPnt As Point3d = Point3d.Origin
							Dim BrgAziTwo As Double = DotNetSupp.GenMath.Math2Azimuth(DirTwoRes.Value)
							SupExtEditor.DrawArrow(SupExtEditor.ActEdt, PntBasTwo.PntLoc, BrgAziTwo, 10)
							' Each bearing becomes a line by adding a second point 100 units along
							' it. The intersection routine receives two points per line.
							Dim DirOnePnt As Point3d = SupExtMath.PntPolar(PntBasOne.PntLoc, BrgAziOne, 100, Double.MinValue)
							Dim DirTwoPnt As Point3d = SupExtMath.PntPolar(PntBasTwo.PntLoc, BrgAziTwo, 100, Double.MinValue)
							Dim ItsRes As Integer = SupExtMath.PntIntDirDir(PntBasOne.PntLoc, DirOnePnt, PntBasTwo.PntLoc, DirTwoPnt, IntPnt)
							If ItsRes > 0 Then

								SupExtEditor.DrawDot(SupExtEditor.ActEdt, IntPnt, 10)

								'New point ..
								Dim CurSP As New TorneTix.SurveyPoint

								'Determine if we prompt the user for elevation ..
								If TorneTix.MapDefault.PntPmtElv Then
									Dim PromOpt As New PromptDoubleOptions(vbCr & vbLf & "DS> " & "Point Elevation" & ":")
									Dim PromRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PromOpt)
									If PromRes.Status = PromptStatus.OK Then CurSP.Elevation = PromRes.Value
								End If

								'Determine if we prompt the user for description ..
								If TorneTix.MapDefault.PntPmtDes Then
									Dim ProStrOpt As New PromptStringOptions(vbCr & vbLf & "DS> " & "Point Description" & ":")
									Dim ProStrRes As PromptResult = SupExtEditor.ActEdt.GetString(ProStrOpt)
									If ProStrRes.Status = PromptStatus.OK Then CurSP.RawDescription = ProStrRes.StringResult
								End If

								'Create the points and add them to the database ..
								Dim SL As New List(Of TorneTix.SurveyPoint)
								CurSP.Point = TorneTix.Points.GetNext.ToString
								CurSP.Northing = IntPnt.Y
								CurSP.Easting = IntPnt.X
								SL.Add(CurSP)
								If TorneTix.Points.Add(SL, True, "").Count < SL.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating One or More Points !!!", True)

							End If
						End If
					End If
				End If
			End If

			'Finish the transaction ..
			T.Commit()

		End Using

		'Clears the Screen from the drawn prefect cross
		SupExtEditor.DrawClear(SupExtEditor.ActEdt)

	End Sub

	''' <summary>
	''' Creates from the intersection of brg/dis
	''' </summary>
	''' 
	Public Sub IsectBrgDis()

		'Sets the Command Help
		SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

		'Start the transaction manager
		Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

			Dim BasePnt As Points.PickPoint = Points.SelectPoint("DS> " & "Base Point:", Nothing)
			If BasePnt.ValPik Then
				Dim DirOnePrm As New PromptAngleOptions(vbCr & vbLf & "DS> " & "Direction" & ":")
				DirOnePrm.BasePoint = BasePnt.PntLoc
				DirOnePrm.UseBasePoint = True
				DirOnePrm.UseAngleBase = False
				Dim DirOneRes As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(DirOnePrm)
				If DirOneRes.Status = PromptStatus.OK Then
					Dim BrgAzi As Double = DotNetSupp.GenMath.Math2Azimuth(DirOneRes.Value)
					SupExtEditor.DrawArrow(SupExtEditor.ActEdt, BasePnt.PntLoc, BrgAzi, 10)
					Dim RadPnt As Points.PickPoint = Points.SelectPoint("DS> " & "Radial Point" & ":", Nothing)
					If RadPnt.ValPik Then
						Dim RadDisPrm As New PromptDistanceOptions(vbCr & vbLf & "DS> " & "Radial Distance" & ":")
						RadDisPrm.UseBasePoint = True
						RadDisPrm.BasePoint = RadPnt.PntLoc
						' The distance prompt rubber-bands from the radial point, so the distance
						' can be typed or shown on screen.
						Dim RadDisRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(RadDisPrm)
						If RadDisRes.Status = PromptStatus.OK Then
							Dim CurSP As New TorneTix.SurveyPoint
							Dim ValPnt As Boolean = False
							Dim ItsOnePnt, ItsTwoPnt, CurInt As Point3d
							SupExtEditor.DrawDot(SupExtEditor.ActEdt, RadPnt.PntLoc, 10)
							' The bearing line runs 32000 units from the base point before it is
							' intersected with the circle around the radial point.
							Dim OthPnt As Point3d = SupExtMath.PntPolar(BasePnt.PntLoc, BrgAzi, 32000, Double.MinValue)
							Dim ItsRes As Integer = SupExtMath.PntIntDirDis(BasePnt.PntLoc, OthPnt, RadPnt.PntLoc, RadDisRes.Value, ItsOnePnt, ItsTwoPnt)
							' A result of 1 is a single crossing and is taken directly. A result
							' of 2 means two candidates, and the user must choose between them.
							If ItsRes = 1 Then
								SupExtEditor.DrawArrow(SupExtEditor.ActEdt, RadPnt.PntLoc, SupExtMath.Azimuth(RadPnt.PntLoc, ItsOnePnt), 10)
								CurInt = ItsOnePnt
								ValPnt = True
							ElseIf ItsRes = 2 Then
								SupExtEditor.GrMarker(ItsOnePnt, 1)
								SupExtEditor.GrMarker(ItsTwoPnt, 1)
								SupExtEditor.GrArrow(RadPnt.PntLoc, SupExtMath.Azimuth(RadPnt.PntLoc, ItsOnePnt), 1)
								SupExtEditor.GrArrow(RadPnt.PntLoc, SupExtMath.Azimuth(RadPnt.PntLoc, ItsTwoPnt), 1)
								Dim PntPrfPrm As New PromptPointOptions(vbCr & vbLf & "DS> " & "Pick Near Desired Point:")
								Dim PntPrfRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntPrfPrm)
								If PntPrfRes.Status = PromptStatus.OK Then
									' The candidate nearer to the pick wins. On an equal distance
									' the first candidate is taken.
									CurInt = CType(IIf(SupExtMath.Distance(PntPrfRes.Value, ItsOnePnt, False) <= SupExtMath.Distance(PntPrfRes.Value, ItsTwoPnt, False), ItsOnePnt, ItsTwoPnt), Point3d)
									ValPnt = True
								End If
							Else
								SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Intersection Found !!!", True)
							End If
							If ValPnt Then
								'Determine if we prompt the user for elevation ..
								If TorneTix.MapDefault.PntPmtElv Then
									Dim PromOpt As New PromptDoubleOptions(vbCr & vbLf & "DS> " & "Point Elevation" & ":")
									Dim PromRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(PromOpt)
									If PromRes.Status = PromptStatus.OK Then CurSP.Elevation = PromRes.Value
								End If

								'Determine if we prompt the user for description ..
								If TorneTix.MapDefault.PntPmtDes Then
									Dim ProStrOpt As New PromptStringOptions(vbCr & vbLf & "DS> " & "Point Description" & ":")
									Dim ProStrRes As PromptResult = SupExtEditor.ActEdt.GetString(ProStrOpt)
									If ProStrRes.Status = PromptStatus.OK Then CurSP.RawDescription = ProStrRes.StringResult
								End If

								'Create the points and add them to the database ..
								Dim SL As New List(Of TorneTix.SurveyPoint)
								CurSP.Point = TorneTix.Points.GetNext.ToString
								CurSP.Northing = CurInt.Y
								CurSP.Easting = CurInt.X
								SL.Add(CurSP)
								' Points.Add returns the points it created. A shorter result than
								' the list means the point failed.
								If TorneTix.Points.Add(SL, True, "").Count < SL.Count Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Creating Point !!!", True)

							End If
						End If
					End If
				End If
			End If

			'Finish the transaction ..
			T.Commit()

		End Using

		'Clears the Screen from the drawn prefect cross
		SupExtEditor.DrawClear(SupExtEditor.ActEdt)

	End Sub

End Module
