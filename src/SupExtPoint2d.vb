Imports Teigha.Geometry
Public Module SupExtPoint2d
	Public Function IsValid(ByVal WrkPnt As Point2d) As Boolean
		Dim IsVld As Boolean = False
		' Valid only when both coordinates are below 1E+20 in magnitude and X plus Y is not zero,
		' so the origin and points such as (5,-5) are rejected. NaN fails the range test.
		If Math.Abs(WrkPnt.X) < 1.0E+20 AndAlso Math.Abs(WrkPnt.Y) < 1.0E+20 Then IsVld = Not (WrkPnt.X + WrkPnt.Y = 0.0)
		Return IsVld
	End Function

    Public Function Rounded(ByVal OrgPnt As Point2d, Optional ByVal NumDec As Integer = 2) As Point2d
        'purpose is to eliminate the "_E" in values being reported, especially from INTERSECTIONS
        Dim TmpX, TmpY As Double
        ' Math.Round defaults to rounding half to even, so 0.125 at two places gives 0.12, not
        ' 0.13.
        TmpX = Math.Round(OrgPnt.X, NumDec)
        TmpY = Math.Round(OrgPnt.Y, NumDec)
        Rounded = New Point2d(TmpX, TmpY) 'fix for reported values in _E notation, esp. from Intersections
    End Function

    <Extension()>
    Public Function To3D(ByVal CnvPnt As Point2d) As Point3d
		Return New Point3d(CnvPnt.X, CnvPnt.Y, 0.0)
	End Function
	Public Function To3D(ByVal CnvPnt As Point2d, ByVal UseElv As Double) As Point3d
		Return New Point3d(CnvPnt.X, CnvPnt.Y, UseElv)
	End Function
	Public Function ToStringXY(ByVal CnvPnt As Point2d, Optional ByVal FmtStr As String = "") As String
		' Both values use the same format string and the current culture, so the decimal separator
		' follows the culture.
		Return (CnvPnt.X.ToString(FmtStr) + ("," + CnvPnt.Y.ToString(FmtStr)))
	End Function

	Public Sub CheckAdd(ByRef WrkLst As List(Of Point2d), ByVal ChkPnt As Point2d)
		'purpose is to add, but ONLY IF ChkPnt is not already in WrkLst
		If WrkLst.IndexOf(ChkPnt) = -1 Then WrkLst.Add(ChkPnt)
	End Sub
	''' <summary>
	''' Lists of zero or one point are left untouched. The caller's list is replaced only when
	''' duplicates are found. Otherwise it keeps its original order, whatever KepOrd says.
	''' </summary>
	Public Sub PurgeDups(ByRef ChkPts As List(Of Point2d), Optional ByVal KepOrd As Boolean = False)
		'PURPOSE: Examine passed ChkPts, eliminate duplicates. COULD 'keep original order' (KepOrd = True),
		'BUT default is to NOT keep original order; return List in Ascending order
		Dim SrtPts As List(Of Point2d)
		Dim RtnPts, KepPts As List(Of Point2d)
		If ChkPts.Count > 1 Then
			SrtPts = New List(Of Point2d)(ChkPts) 'create copy of the original
			' Duplicates must be adjacent for the single pass below to catch them.
			SrtPts.Sort(AddressOf Point2dByXY) 'sort so that sequentials are grouped together
			RtnPts = New List(Of Point2d)(New Point2d() {SrtPts.Item(0)}) 'add the first, always; group assured
			Dim ThsPt, LstAdd As Point2d
			LstAdd = RtnPts.Item(0)
			' The first point equals LstAdd and is skipped, so it is not added twice.
			For Each ThsPt In SrtPts
				'ONLY add points that are not the same as prior
				If ThsPt.Equals(LstAdd) Then Continue For 'already have so ignore
				RtnPts.Add(ThsPt)
				LstAdd = ThsPt
			Next
			'since sorted sorted points list has more items than results - have duplicates
			If RtnPts.Count < SrtPts.Count Then 'purge dup not all because return list is shorter
				If KepOrd Then 'set to place original order for those returned values
					KepPts = New List(Of Point2d)(RtnPts.Count) 'SHOULD always be less
					For Each ThsPt In ChkPts
						If RtnPts.Contains(ThsPt) AndAlso Not KepPts.Contains(ThsPt) Then KepPts.Add(ThsPt)
					Next
					ChkPts = KepPts 'RtnPts are now in original order
				Else 'default to return results in Sorted order; DO NOT KEEP ORIGINAL ORDER
					ChkPts = RtnPts 'give results in ASCENDING order (sorted order); LOWEST first
				End If
			End If
		End If
	End Sub

	Public Structure Point2dPair
		Dim Item1, Item2 As Point2d
	End Structure
	Public Function To3D(ByVal ChkLst As List(Of Point2d)) As List(Of Point3d)
		Dim RtnLst As New List(Of Point3d)
		Dim WrkPnt As Point3d
		For Each CnvPnt As Point2d In ChkLst
			WrkPnt = New Point3d(CnvPnt.X, CnvPnt.Y, 0.0)
			RtnLst.Add(WrkPnt)
		Next
		Return RtnLst
	End Function
	Public Function ToCollection(ByVal ChkLst As List(Of Point2d)) As Point2dCollection
		If ChkLst.Count > 0 Then
			ToCollection = New Point2dCollection(ChkLst.ToArray)
		Else
			ToCollection = New Point2dCollection()
		End If
	End Function

	''' <summary>
	''' Ascending by X, then by Y: (1,5) sorts before (2,0), and (1,2) before (1,3).
	''' </summary>
	Public Function Point2dByXY(ByVal PntOne As Point2d, ByVal PntTwo As Point2d) As Integer
		If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then
			Point2dByXY = 0
		ElseIf PntOne.X < PntTwo.X Then
			Point2dByXY = -1
		ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
			Point2dByXY = -1
		Else
			Point2dByXY = 1
		End If
	End Function
	''' <summary>
	''' Ascending by Y, then by X: (5,1) sorts before (0,2).
	''' </summary>
	Public Function Point2dByYX(ByVal PntOne As Point2d, ByVal PntTwo As Point2d) As Integer
		If PntOne.Y = PntTwo.Y AndAlso PntOne.X = PntTwo.X Then
			Point2dByYX = 0
		ElseIf PntOne.Y < PntTwo.Y Then
			Point2dByYX = -1
		ElseIf PntOne.Y = PntTwo.Y AndAlso PntOne.X < PntTwo.X Then
			Point2dByYX = -1
		Else
			Point2dByYX = 1
		End If
	End Function
End Module
