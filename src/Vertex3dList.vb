' Measures and edits polylines held as lists of Vertex3d, where each vertex carries a point and a
' bulge for the segment that starts at it. Area and Length turn bulges into arc geometry. Area
' also uses Points and its Clockwise result to decide whether each arc segment's area is added or
' subtracted. RemoveArcs swaps bulged segments for sampled points. PurgeDups, RemoveArcs and
' SetOrigin change the caller's list: the first two assign a new list to the ByRef argument, while
' SetOrigin refills the same list.
Imports DotNetSupp
Imports Teigha.Geometry

Public Module Vertex3dList

	<Extension()>
	Public Function Area(VtxLst As List(Of Vertex3d)) As Double
		Dim Result As Double = 0

		' The straight-edge area is summed trapezoid by trapezoid, with the last vertex wrapping
		' back to the first. For the square (0,0),(1,0),(1,1),(0,1) only the edge from (1,1) to
		' (0,1) contributes, (0-1)*(1+1)*0.5 = -1, and Math.Abs makes it 1.
		For IdxArr As UInteger = 0 To VtxLst.Count - 1

			Dim KdxArr As UInteger = IIf(IdxArr < VtxLst.Count - 1, IdxArr + 1, 0)
			Dim VtxArr As Double = (VtxLst(KdxArr).Point.X - VtxLst(IdxArr).Point.X) * _
				(VtxLst(KdxArr).Point.Y + VtxLst(IdxArr).Point.Y) * 0.5
			Result += VtxArr

		Next

		Result = Math.Abs(Result)

		Dim UseClk As Boolean = Points(VtxLst).Clockwise

		' Each bulged segment, including the closing one from the last vertex to the first, adds
		' or removes the area between its chord and its arc. A negative bulge adds that area on a
		' clockwise outline and subtracts it otherwise, and a positive bulge does the opposite.
		For IdxArr As UInteger = 0 To VtxLst.Count - 1

			Dim KdxArr As UInteger = IIf(IdxArr < VtxLst.Count - 1, IdxArr + 1, 0)
			Dim ChkBlg As Double = VtxLst(IdxArr).Bulge
			If ChkBlg <> 0 Then

				Dim BlgArr As Double = VtxLst(IdxArr).Bulge
				Dim ChdLen As Double = SupExtMath.Distance(VtxLst(IdxArr).Point, VtxLst(KdxArr).Point, False)
				Using VtxCrv As New ExtCurveX("BC", BlgArr, ChdLen)
					' A segment is skipped when the curve cannot be solved.
					If VtxCrv.CrvSol Then
						If VtxLst(IdxArr).Bulge < 0 Then
							Result += IIf(UseClk, VtxCrv.SegAre, -VtxCrv.SegAre)
						Else
							Result += IIf(UseClk, -VtxCrv.SegAre, VtxCrv.SegAre)
						End If
					End If
				End Using

			End If

		Next

		Return (Result)
	End Function

	Public Function Clone(VtxLst As List(Of Vertex3d)) As List(Of Vertex3d)
		Dim Result As New List(Of Vertex3d)
		For Each VtxVal As Vertex3d In VtxLst
			Result.Add(New Vertex3d(VtxVal.Point, VtxVal.Bulge))
		Next
		Return (Result)
	End Function

	Public Function ClosesBad(VtxLst As List(Of Vertex3d)) As Boolean
		' Unlike IsClosed, this allows a tolerance of 1e-8, and it needs at least one vertex.
		Return SupExtMath.PntEqual(VtxLst(VtxLst.Count - 1).Point, VtxLst(0).Point, True, 0.00000001)
	End Function

	<Extension()>
	Public Function Elevations(VtxLst As List(Of Vertex3d)) As List(Of Double)
		Dim Result As New List(Of Double)
		For Each VtxVal As Vertex3d In VtxLst
			Result.Add(VtxVal.Point.Z)
		Next
		Return (Result)
	End Function

	Public Function HasBulges(VtxLst As List(Of Vertex3d)) As Boolean
		Dim Result As Boolean = False
		For Each VtxVal As Vertex3d In VtxLst
			If VtxVal.Bulge <> 0 Then
				Result = True
				Exit For
			End If
		Next
		Return (Result)
	End Function

	Public Function HasDuplicates(VtxLst As List(Of Vertex3d)) As Boolean
		Dim Result As Boolean = False
		If VtxLst.Count > 1 Then
			' Dictionary keys catch repeated points anywhere in the list, not only neighbours,
			' using exact Point3d equality.
			Dim VtxDic As New Dictionary(Of Point3d, Double)
			For Each VtxVal As Vertex3d In VtxLst
				If Not VtxDic.ContainsKey(VtxVal.Point) Then
					VtxDic.Add(VtxVal.Point, VtxVal.Bulge)
				Else
					Result = True
					Exit For
				End If
			Next
		End If
		Return (Result)
	End Function

	Public Function IndexOf(VtxLst As List(Of Vertex3d), FndPnt As Point3d) As Integer
		Dim Result As Integer = -1

		For IdxVtx As Integer = 0 To VtxLst.Count - 1

			Dim Vtx As Vertex3d = VtxLst(IdxVtx)

			' Both X and Y are rounded to AppPntDec places before comparing, Z is ignored, and the
			' first matching index wins.
			Dim XcdVtx As Double = GenDouble.RoundTo(Vtx.Point.X, AppPntDec)
			Dim XcdPnt As Double = GenDouble.RoundTo(FndPnt.X, AppPntDec)

			If XcdVtx.Equals(XcdPnt) Then

				Dim YcdVtx As Double = GenDouble.RoundTo(Vtx.Point.Y, AppPntDec)
				Dim YcdPnt As Double = GenDouble.RoundTo(FndPnt.Y, AppPntDec)

				If YcdVtx.Equals(YcdPnt) Then
					Result = IdxVtx : Exit For
				End If

			End If

		Next

		Return (Result)
	End Function

	Public Function IsClosed(VtxLst As List(Of Vertex3d)) As Boolean
		Dim Result As Boolean
		' Points must match exactly.
		If VtxLst(VtxLst.Count - 1).Point.Equals(VtxLst.Item(0).Point) Then
			Result = True
		Else
			Result = False
		End If
		Return (Result)
	End Function

	Public Function IsFlat(VtxLst As List(Of Vertex3d)) As Boolean
		Dim Result As Boolean = True
		If VtxLst.Count > 1 Then
			Dim BasPnt As Point3d = VtxLst(0).Point
			Dim BasZcd As Double = BasPnt.Z
			For Each VtxOrd As Vertex3d In VtxLst
				Dim ChkPnt As Point3d = VtxOrd.Point
				' Any Z that differs at all from the first vertex's Z makes the list not flat, and
				' lists of zero or one vertex count as flat.
				If Math.Abs(ChkPnt.Z - BasZcd) > 0 Then
					Result = False
					Exit For
				End If
			Next
		End If
		Return (Result)
	End Function

	<Extension()>
	Public Function Length(VtxLst As List(Of Vertex3d)) As Double
		Dim Result As Double = 0
		' No closing segment is added, and the last vertex's bulge is not used.
		For VtxIdx As Integer = 0 To VtxLst.Count - 2
			Dim LenVtx As Double = _
				SupExtMath.Distance(VtxLst(VtxIdx).Point, VtxLst(VtxIdx + 1).Point, False)
			If VtxLst(VtxIdx).Bulge = 0 Then
				Result += LenVtx
			Else
				' The included angle is 4*atan(|bulge|) and the radius is chord /
				' (2*sin(2*atan(|bulge|))). With bulge 1 and chord 2, the angle is pi and the
				' radius is 1, so the arc adds pi.
				Dim AngCrv As Double = Math.Atan(Math.Abs(VtxLst(VtxIdx).Bulge)) * 4
				Dim RadCrv As Double = Math.Abs(LenVtx / 2 / Math.Sin(Math.Atan(Math.Abs(VtxLst(VtxIdx).Bulge)) * 2))
				Result += (AngCrv * RadCrv)
			End If
		Next
		Return (Result)
	End Function

	<Extension()>
	Public Function Points(VtxLst As List(Of Vertex3d)) As List(Of Point3d)
		Dim Result As New List(Of Point3d)
		For Each VtxVal As Vertex3d In VtxLst
			Result.Add(VtxVal.Point)
		Next
		Return (Result)
	End Function

	Public Sub PurgeDups(ByRef VtxLst As List(Of Vertex3d))
		If VtxLst.Count > 1 Then
			Dim NewLst As New List(Of Vertex3d) From {VtxLst(0)}
			For VtxIdx As Integer = 1 To VtxLst.Count - 1
				' Only back-to-back repeats are dropped, as judged by Vertex3d.Equals.
				If Not VtxLst(VtxIdx).Equals(NewLst(NewLst.Count - 1)) Then
					NewLst.Add(VtxLst(VtxIdx))
				End If
			Next
			VtxLst = NewLst
		End If
	End Sub

	Public Sub RemoveArcs(ByRef VtxLst As List(Of Vertex3d), MidOrd As Double)
		Dim CrvPnt As New List(Of Point3d)
		' A point equal to the last one collected is skipped, so a shared segment end is not added twice.
		Dim AddNew As Action(Of Point3d) = Sub(NewPnt) If CrvPnt.Count = 0 OrElse Not CrvPnt(CrvPnt.Count - 1).Equals(NewPnt) Then CrvPnt.Add(NewPnt)
		For IdxPnt As Integer = 0 To VtxLst.Count - 2
			If VtxLst(IdxPnt).Bulge <> 0 Then
				Dim BegPnt As Point3d = VtxLst(IdxPnt + 0).Point
				Dim EndPnt As Point3d = VtxLst(IdxPnt + 1).Point
				AddNew(BegPnt)
				' The arc is rebuilt through its start, middle and end points, then sampled with
				' MidOrd.
				Using BlgCrv As New ExtCurveX(BegPnt, EndPnt, VtxLst(IdxPnt).Bulge)
					Using ArcCrv As New CircularArc3d(BlgCrv.BegPnt, BlgCrv.ArcMid, BlgCrv.EndPnt)
						Dim CrvLst As List(Of Point3d) = ExtCircularArc.Points(ArcCrv, MidOrd)
						' Sampled points go in directly, without the repeat check that AddNew
						' applies.
						For Each PntVal In CrvLst : CrvPnt.Add(PntVal) : Next
					End Using
				End Using
				AddNew(EndPnt)
			Else
				AddNew(VtxLst(IdxPnt).Point)
			End If
		Next
		' The final vertex is appended after the loop because the loop stops one short, and an
		' empty list fails on this index.
		AddNew(VtxLst(VtxLst.Count - 1).Point)
		VtxLst = New List(Of Vertex3d)
		' The new vertices are built from points only.
		For Each PntVal In CrvPnt : VtxLst.Add(New Vertex3d(PntVal)) : Next
	End Sub

	Public Sub Scale(ByRef VtxLst As List(Of Vertex3d), BasPnt As Point3d, SclFac As Double)
		For IdxVtx As Integer = 0 To VtxLst.Count - 1
			Dim Vtx3d As Vertex3d = VtxLst(IdxVtx)
			' Each point keeps its direction from BasPnt while its distance is multiplied by
			' SclFac, and the vertex is updated in place.
			Dim VtxAng As Double = SupExtMath.Azimuth(BasPnt, Vtx3d.Point)
			Dim VtxDst As Double = SupExtMath.Distance(BasPnt, Vtx3d.Point, False) * SclFac
			Dim VtxPnt As Point3d = SupExtMath.PntPolar(BasPnt, VtxAng, VtxDst, Double.MinValue)
			VtxLst(IdxVtx).Point = VtxPnt
		Next
	End Sub

	Public Sub SetOrigin(ByRef VtxLst As List(Of Vertex3d), OrgPnt As Point3d)
		Dim FndIdx As Integer = -1
		For VtxIdx As Integer = 0 To VtxLst.Count - 1
			' Points are compared after rounding to 6 decimals, and when nothing matches the list
			' is left unchanged.
			If SupExtPoint3d.Rounded(VtxLst(VtxIdx).Point, 6).Equals(SupExtPoint3d.Rounded(OrgPnt, 6)) Then
				FndIdx = VtxIdx
				Exit For
			End If
		Next
		If FndIdx > -1 Then
			Dim NewArr As New List(Of Vertex3d)
			' The list is rotated so that the match comes first: [A,B,C,D] with origin C becomes
			' [C,D,A,B].
			For VtxIdx As Integer = FndIdx To VtxLst.Count - 1
				NewArr.Add(VtxLst(VtxIdx))
			Next
			For VtxIdx As Integer = 0 To FndIdx - 1
				NewArr.Add(VtxLst(VtxIdx))
			Next
			VtxLst.Clear()
			VtxLst.AddRange(NewArr)
		End If
	End Sub

	Public Function ToCollection(VtxLst As List(Of Vertex3d)) As Point3dCollection
		Dim Result As New Point3dCollection
		For Each PntVal In VtxLst
			Result.Add(PntVal.Point)
		Next
		Return (Result)
	End Function

End Module
