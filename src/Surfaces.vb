Imports System.Drawing
Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.EditorInput
Imports STRINGAPI = DotNetSupp.GenStrings
Imports SYSTEMAPI = DotNetSupp.GenSystem
Imports CadApp = IntelliCAD.ApplicationServices.Core.Application

Imports DotNetSupp
Imports SupExtAutoCAD

Public Module Surfaces

	''' <summary>
	''' Caches the last surface loaded by name and its type (TIN or GRID), which picks the holder that
	''' answers for it. Methods taking a name reload only when it differs from CurNam. Contours uses
	''' whatever is loaded.
	''' </summary>
	Private CurNam As String = ""
	Private CurTyp As String = ""
	''' <summary>
	''' TIN and grid are held separately. Deactivate replaces both with empty instances.
	''' </summary>
	Private CurTin As TinSurface = New TinSurface
	Private CurGrd As GridSurface = New GridSurface


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method makes the indicated surface active so its points will be selected.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	''' 
	''' <returns>
	''' TRUE if the surface was successfully activated.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Activate(ByVal SurNam As String) As Boolean

		Activate = False

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.ContainsKey(SurNam) Then

			Dim ActKey As String = KeyName(SurNam)
			If NamDic.Item(SurNam).Equals("GRID") Then
				CurGrd.LoadGrid(ActKey)
			ElseIf NamDic.Item(SurNam).Equals("TIN") Then
				CurTin.LoadTin(ActKey, False)
			End If

			CurNam = SurNam
			CurTyp = NamDic.Item(SurNam)

		End If


		' The result reflects the holders after the load, TIN first, and is checked even when
		' SurNam was not found.
		If CurTin.IsValid Then
			Activate = True
		ElseIf CurGrd.IsValid Then
			Activate = True
		End If


	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method attachs the requested file to the current database to make it available to use.
	''' </summary>
	''' 
	''' <param name="FilNam">(I) This is the name of the file to be attached.</param>
	''' 
	''' <returns>
	''' TRUE if the surface was successfully attached.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Attach(ByVal FilNam As String) As Boolean

		Attach = False

		Dim ActNam As String = Path.GetFileNameWithoutExtension(FilNam)
		' A file whose base name is already a surface name, ignoring case, is refused. A type
		' outside both filter lists also returns False.
		If GetNameDict().ContainsKey(ActNam) = False Then

			Dim FilTyp As String = Path.GetExtension(FilNam).ToUpper
			Dim GrdTyp As String = SYSTEMAPI.ExtString(GridSupport.GrdImportFilters).ToUpper
			Dim TinTyp As String = SYSTEMAPI.ExtString(TinSupport.TinImportFilters).ToUpper

			If FileType(FilNam).Equals("GRID") Then
				Dim GrdSur As GridSurface = New GridSurface
				GrdSur.SaveLink(FilNam)
				Attach = True
			ElseIf FileType(FilNam).Equals("TIN") Then
				Dim TinSur As TinSurface = New TinSurface
				TinSur.SaveLink(FilNam)
				Attach = True
			End If

		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the default breakline parameters.
	''' </summary>
	''' 
	''' <returns>
	''' The default breakline parameters in a dictionary.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function BreaklineParms() As Dictionary(Of String, Double)
		' A new dictionary is built on each call, so a caller may change values without affecting
		' later callers.
		BreaklineParms = New Dictionary(Of String, Double) From {{"MaxDis", 100.0}, {"MidOrd", 1.0}, {"WedAng", 4.0}, {"WedDis", 15.0}}
	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns a list of the contour segments with the indicated contour elevation.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="ConElv">(I) This is the contour elevation.</param>
	''' 
	''' <returns>
	''' A list of the contour segments with the indicated contour elevation.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Contours(ByVal SurNam As String, ByVal ConElv As Double) As List(Of List(Of Point3d))

		Contours = New List(Of List(Of Point3d))

		If STRINGAPI.IsValid(SurNam) Then

			Dim NamDic As Dictionary(Of String, String) = GetNameDict()
			Dim ConVal As List(Of Double) = New List(Of Double) From {ConElv}

			' Item throws KeyNotFoundException when SurNam is not in the drawing. Contours come
			' from the loaded holder, so the surface must be made current first, for example with
			' Activate.
			If NamDic.Item(SurNam).Equals("GRID") Then
				Contours = CurGrd.Contours(ConVal, Nothing)
			ElseIf NamDic.Item(SurNam).Equals("TIN") Then
				' Progress display is off only for this call and is then set to True, not to its
				' prior value.
				CurTin.ShowProgress = False
				Contours = CurTin.Contours(ConVal, Nothing)
				CurTin.ShowProgress = True
			End If

		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method deactivates all of the active surfaces.
	''' </summary>
	''' ----------------------------------------------------------------------------------------------------
	Public Sub Deactivate()

		' Fresh holders report IsValid False until the next load.
		CurTin = New TinSurface
		CurGrd = New GridSurface
		CurNam = ""
		CurTyp = ""

	End Sub


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method allows the user to select an attached surface from the editor.
	''' </summary>
	''' 
	''' <returns>
	''' The Surface Information structure.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function EditorSelect() As SurfaceInfo

		' ValRes stays False and the other fields stay empty when nothing is chosen.
		EditorSelect = New SurfaceInfo()

		Dim ActDic As Dictionary(Of String, String) = New Dictionary(Of String, String)
		Dim OidDic As Dictionary(Of String, ObjectId) = New Dictionary(Of String, ObjectId)

		Dim DbsOid As ObjectId = ActDbs.NamedObjectsDictionaryId
		Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)
		If DbsDic.Contains("MapWorks") Then
			Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim LevEnt As DictionaryEntry = MwkEnu.Current
					Dim LevNam As String = LevEnt.Key.ToString
					If LevNam.Contains("[") AndAlso LevNam.Contains("]") Then
						Dim SurNam As String = STRINGAPI.Extract(LevNam, "[", "]")
						' Dictionary.Add throws ArgumentException if two keys carry the same name.
						' Unlike GetNameDict, this list compares names case-sensitively.
						ActDic.Add(SurNam, LevEnt.Key)
						OidDic.Add(SurNam, LevEnt.Value)
					End If
				End While
			End Using
		End If

		Dim SysNam As String = ""
		' A single stored surface is returned without prompting.
		If ActDic.Count = 1 Then
			SysNam = KeyList(ActDic).Item(0)
		Else
			SysNam = SelectItem("Select Surface", ActDic, False)
		End If

		If STRINGAPI.IsValid(SysNam) Then
			EditorSelect.SurNam = SysNam
			EditorSelect.SurDes = ""
			EditorSelect.KeyNam = ActDic.Item(SysNam)
			' SurTyp is the key prefix, GRD or TIN for keys that GetNameDict accepts. StoTyp is
			' the last three characters of the key.
			EditorSelect.SurTyp = EditorSelect.KeyNam.Substring(0, 3)
			EditorSelect.StoTyp = EditorSelect.KeyNam.Substring(EditorSelect.KeyNam.Length - 3, 3)
			EditorSelect.ObjOid = OidDic.Item(SysNam)
			EditorSelect.ValRes = True
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the elevation for the point indicated from the named surface.
	''' </summary>
	''' 
	''' <param name="ChkPnt">(I) This is the point that identifies the triangle.</param>
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	'''
	''' <returns>
	''' The elevation at the indicated point.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function ElevAtPoint(ByVal ChkPnt As Point3d, ByVal SurNam As String) As Double

		' This value is returned when the current surface's holder is not valid.
		ElevAtPoint = -32767.0

		' CurNam is compared case-sensitively while NamDic lookups ignore case, so a name
		' differing only in case causes a reload.
		If SurNam.Equals(CurNam) = False Then
			Dim NamDic As Dictionary(Of String, String) = GetNameDict()
			If NamDic.ContainsKey(SurNam) Then
				Dim ActKey As String = KeyName(SurNam)
				If NamDic.Item(SurNam).Equals("GRID") Then
					CurGrd.LoadGrid(ActKey)
				ElseIf NamDic.Item(SurNam).Equals("TIN") Then
					CurTin.LoadTin(ActKey, False)
				End If
				CurNam = SurNam
				CurTyp = NamDic.Item(SurNam)
			End If
		End If

		If CurTyp = "TIN" AndAlso CurTin.IsValid Then
			ElevAtPoint = CurTin.ElevationAt(ChkPnt)
		ElseIf CurTyp = "GRID" AndAlso CurGrd.IsValid Then
			ElevAtPoint = CurGrd.ElevationAt(ChkPnt)
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method elevates all of the points in a given point list using the named surface.
	'''   For a Grid surface, each elevation is derived without regard to the previous or next elevation.
	'''   For a Tin surface, all points on a common triangle will have common elevation and slope.
	'''   If a point falls outside of the grid, its elevation does not change.
	''' </summary>
	''' 
	''' <param name="PntLst">(I) This is the point list.</param>
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	''' ----------------------------------------------------------------------------------------------------
	Public Sub ElevatePoints(ByRef PntLst As List(Of Point3d), Optional ByVal SurNam As String = "")

		' An empty name leaves the points unchanged.
		If STRINGAPI.IsValid(SurNam) Then

			Dim NamDic As Dictionary(Of String, String) = GetNameDict()
			If SurNam.Equals(CurNam) = False AndAlso NamDic.ContainsKey(SurNam) Then
				Dim ActKey As String = KeyName(SurNam)
				If NamDic.Item(SurNam).Equals("GRID") Then
					CurGrd.LoadGrid(ActKey)
				ElseIf NamDic.Item(SurNam).Equals("TIN") Then
					CurTin.LoadTin(ActKey, False)
				End If
				CurNam = SurNam
				CurTyp = NamDic.Item(SurNam)
			End If

			Dim ChkElv As Double = 0.0
			' Item throws when SurNam is not attached, even though the load above is skipped in
			' that case.
			If NamDic.Item(SurNam).Equals("GRID") Then
				For I As Integer = 0 To PntLst.Count - 1
					ChkElv = CurGrd.ElevationAt(PntLst.Item(I))
					SupExtPoint3d.SetElevAbsolute(PntLst.Item(I), ChkElv)
				Next
			ElseIf NamDic.Item(SurNam).Equals("TIN") Then
				' The TIN branch hands the whole triangle list to TriangleList.ElevatePoints
				' instead of querying point by point.
				TriangleList.ElevatePoints(CurTin.GetTrianglesBasic, PntLst, True)
			End If

		End If

	End Sub


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method exports the given surface to an output file.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="FilNam">(I) This is the name of the file to be exported.</param>
	''' <param name="OutOpt">(I) This is the output option.</param>
	''' 
	''' <returns>
	''' TRUE if the surface was successfully exported.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
    Public Function Export(ByVal SurNam As String, ByVal FilNam As String, ByVal OutOpt As Integer) As Boolean

		Export = False

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.ContainsKey(SurNam) Then

			Dim SurKey As String = KeyName(SurNam)

			' The format follows the extension of FilNam, not the stored surface type, and an
			' extension in neither filter list returns False. Fresh holders are used, so the
			' current surface stays loaded.
			If FileType(FilNam).Equals("GRID") Then
				Dim GrdSur As GridSurface = New GridSurface
				GrdSur.LoadGrid(SurKey)
				GrdSur.SaveFile(FilNam, OutOpt)
				Export = True
			ElseIf FileType(FilNam).Equals("TIN") Then
				Dim TinSur As TinSurface = New TinSurface
				TinSur.LoadTin(SurKey, False)
				TinSur.SaveFile(FilNam, OutOpt)
				Export = True
			End If

		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the extents of the given surface.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	''' The extents of the given surface data.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Extents(ByVal SurNam As String) As Extents3d

		Extents = New Extents3d

		CheckSetCurrent(SurNam)

		If CurTyp = "TIN" AndAlso CurTin.IsValid Then
			Extents = CurTin.Extents
		ElseIf CurTyp = "GRID" AndAlso CurGrd.IsValid Then
			Extents = CurGrd.Extents
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method tests the file type of the given file name.
	''' </summary>
	''' 
	''' <param name="FilNam">(I) This is the name of the file to be checked.</param>
	''' 
	''' <returns>
	''' The file type: ("GRID" or "TIN").
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function FileType(ByVal FilNam As String) As String

		' The result is an empty string when the extension is in neither filter list, and callers
		' then take no branch.
		FileType = ""

		Dim FilTyp As String = Path.GetExtension(FilNam).ToUpper
		Dim GrdTyp As String = SYSTEMAPI.ExtString(GridSupport.GrdImportFilters).ToUpper
		Dim TinTyp As String = SYSTEMAPI.ExtString(TinSupport.TinImportFilters).ToUpper

		' Grid filters are tested first, so an extension listed in both counts as GRID. This is a
		' substring test on the filter text. An empty extension makes Contains return True, so a
		' file without an extension is reported as GRID.
		If GrdTyp.Contains(FilTyp) Then
			FileType = "GRID"
		ElseIf TinTyp.Contains(FilTyp) Then
			FileType = "TIN"
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the ObjectId for the given surface name.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	''' The ObjectId of the surface, or a null ObjectId if it is not found.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetObjectId(ByVal SurNam As String) As ObjectId

		GetObjectId = ObjectId.Null

		Dim DbsOid As ObjectId = ActDbs.NamedObjectsDictionaryId
		Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)

		If DbsDic.Contains("MapWorks") Then
			Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim MwkEnt As DictionaryEntry = MwkEnu.Current
					Dim MwkNam As String = MwkEnt.Key.ToString
					If MwkNam.Contains("[") AndAlso MwkNam.Contains("]") Then
						Dim ActNam As String = STRINGAPI.Extract(MwkNam, "[", "]")
						' This comparison is case-sensitive, unlike KeyName. The first matching
						' entry wins, and Null is returned when none matches.
						If ActNam.Equals(SurNam) Then
							GetObjectId = MwkEnt.Value
							Exit While
						End If
					End If
				End While
			End Using
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method recreates the surface name - ObjectId dictionary from the named objects dictionary.
	''' When a surface has been renamed, it is necessary to change the internal name and to temporarily 
	'''   maintain an entry of the same surface under the old name for the programs to work properly.
	''' </summary>
	''' 
	''' <returns>
	''' The recreated surface list.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetNameDict() As Dictionary(Of String, String)

		Dim NamSrt As SortedDictionary(Of String, String) = New SortedDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		Dim NamDup As Boolean = False

		Dim DbsOid As ObjectId = ActDbs.NamedObjectsDictionaryId
		Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)

		If DbsDic.Contains("MapWorks") Then
			Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForWrite)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim MwkEnt As DictionaryEntry = MwkEnu.Current
					Dim MwkNam As String = MwkEnt.Key.ToString
					If MwkNam.Contains("[") AndAlso MwkNam.Contains("]") Then
						Dim ActNam As String = STRINGAPI.Extract(MwkNam, "[", "]")
						' NamSrt ignores case, so two names differing only in case count as the
						' same name. The later entry takes a date-time key as its name so the Add
						' below cannot throw on a repeated key.
						If NamSrt.ContainsKey(ActNam) Then
							'' this name is used more than once in the drawing
							Dim DupNam As String = GenDateTime.DateTimeKey(Nothing)
							MwkNam = MwkNam.Replace("[" & ActNam & "]", "[" & DupNam & "]")
							MwkDic.SetName(MwkEnt.Key, MwkNam)
							ActNam = DupNam
							NamDup = True
						End If
						' Only GRD[ and TIN[ prefixes are registered. Other bracketed keys are
						' left out of the result.
						If MwkNam.StartsWith("GRD[") Then
							NamSrt.Add(ActNam, "GRID")
						ElseIf MwkNam.StartsWith("TIN[") Then
							NamSrt.Add(ActNam, "TIN")
						End If
					End If
				End While
			End Using
		End If

		If NamDup Then
			EchoString(ActEdt, "DS> One or more surface names were duplicates and were renamed !!!", True)
		End If

		' The sorted entries are copied into a case-insensitive dictionary. Callers get names in
		' sorted insertion order, and ContainsKey and Item ignore case.
		GetNameDict = New Dictionary(Of String, String)(StringComparer.CurrentCultureIgnoreCase)
		For Each NamKvp As KeyValuePair(Of String, String) In NamSrt
			GetNameDict.Add(NamKvp.Key, NamKvp.Value)
		Next

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the data points for the given surface name.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	''' The data points in a global list.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetPoints(ByVal SurNam As String) As List(Of Point3d)

		CheckSetCurrent(SurNam)

		GetPoints = New List(Of Point3d)

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		' Item throws KeyNotFoundException when SurNam is not attached.
		If NamDic.Item(SurNam).Equals("GRID") Then
			GetPoints = CurGrd.GetPoints()
		ElseIf NamDic.Item(SurNam).Equals("TIN") Then
			GetPoints = CurTin.Points
		End If

	End Function

	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the data points for the given surface name and extents.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="BoxExt">(I) This is the box extents.</param>
	''' 
	''' <returns>
	''' The data points in a global list.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetPoints(ByVal SurNam As String, ByVal BoxExt As Extents3d) As List(Of Point3d)

		CheckSetCurrent(SurNam)

		GetPoints = New List(Of Point3d)

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.Item(SurNam).Equals("GRID") Then
			GetPoints = CurGrd.GetPoints(BoxExt)
		ElseIf NamDic.Item(SurNam).Equals("TIN") Then
			GetPoints = CurTin.GetPoints(BoxExt)
		End If

	End Function

    ''' <summary>
    ''' Returns the statistics of the surface stored under SurOid, loaded into a fresh holder so the
    ''' current surface is untouched. An unknown ObjectId gives an empty dictionary.
    ''' </summary>
    Public Function GetStatDict(ByVal SurOid As ObjectId, Optional ExtSta As Boolean = False) As Dictionary(Of String, String)

        GetStatDict = New Dictionary(Of String, String)

        Dim Dbs As Database = ActDbs()

        Dim DbsOid As ObjectId = Dbs.NamedObjectsDictionaryId
        Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)

        If DbsDic.Contains("MapWorks") Then
            Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
            Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)
            Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
                While MwkEnu.MoveNext()
                    Dim MwkEnt As DictionaryEntry = MwkEnu.Current
                    ' The entry is found by its ObjectId, not by name, and the first match is
                    ' used.
                    If MwkEnt.Value.Equals(SurOid) Then
                        Dim LevNam As String = MwkEnt.Key.ToString
                        If LevNam.Contains("[") AndAlso LevNam.Contains("]") Then
                            Dim ActNam As String = STRINGAPI.Extract(LevNam, "[", "]")
                            If LevNam.StartsWith("GRD[") Then
                                Dim GrdSur As GridSurface = New GridSurface
                                GrdSur.LoadGrid(LevNam)
                                GetStatDict = GrdSur.StatDict(ExtSta)
                            ElseIf LevNam.StartsWith("TIN[") Then
								Dim TinSur As TinSurface = New TinSurface
								TinSur.LoadTin(LevNam, Not (ExtSta))
                                GetStatDict = TinSur.StatDict(ExtSta)
                            End If
                            Exit While
                        End If
                    End If
                End While
            End Using
        End If

    End Function

    ''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the requested tin data.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="TinHed">(O) This is the array of header data.</param>
	''' <param name="TinPts">(O) This is the array of point data.</param>
	''' <param name="TinTri">(O) This is the array of triangle data.</param>
	''' <param name="TinEdg">(O) This is the array of edge data.</param>
	''' <param name="BdrPts">(O) This is the list of border points.</param>
	''' ----------------------------------------------------------------------------------------------------
	Public Sub GetTinData(ByVal SurNam As String, ByRef TinHed As TinSupport.OldHeader, ByRef TinPts As Point3d(), _
							ByRef TinTri As TinSupport.TinTriangle(), ByRef TinEdg As TinSupport.TinEdge(), _
							ByRef BdrPts As Point3d())

		Dim SurKey As String = KeyName(SurNam)

		Dim TinSur As TinSurface = New TinSurface
		' A grid is triangulated first so both kinds return TIN arrays. When SurNam matches no
		' key, SurKey is empty and the arrays come from an empty surface.
		If SurKey.StartsWith("TIN[") Then
			TinSur.LoadTin(SurKey, False)
		ElseIf SurKey.StartsWith("GRD[") Then
			EchoString(ActEdt, "DS> Converting Grid to Tin ... ", False)
			Dim GrdSur As GridSurface = New GridSurface
			GrdSur.LoadGrid(SurKey)
			TinSur.ConvertGrid(GrdSur)
			EchoString(ActEdt, "DS> Converting Grid to Tin ... Done.", True)
		End If

		TinPts = TinSur.Points.ToArray
		TinTri = TinSur.GetTriangleIds.ToArray
		TinEdg = TinSur.GetEdges.ToArray
		BdrPts = TinSur.GetBorder.ToArray
		TinHed = TinSur.GetHeader

		TinSur = Nothing

	End Sub


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the triangle at the indicated point.
	''' </summary>
	''' 
	''' <param name="ChkPnt">(I) This is the point that identifies the triangle.</param>
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	''' 
	''' <returns>
	''' The triangle at the indicated loacation.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetTriangleAt(ByVal ChkPnt As Point3d, ByVal SurNam As String) As Triangle

		GetTriangleAt = Nothing

		CheckSetCurrent(SurNam)

		' A grid has no triangles, so a grid surface gives Nothing.
		If CurTyp = "TIN" AndAlso CurTin.IsValid Then
			GetTriangleAt = CurTin.FindTriangleAtXY(ChkPnt.X, ChkPnt.Y)
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the triangles for the given surface name.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the asset/study name.</param>
	''' 
	''' <returns>
	''' The triangles in a global list.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function GetTriangles(ByVal SurNam As String) As List(Of Triangle)

		GetTriangles = New List(Of Triangle)

		CheckSetCurrent(SurNam)

		' A grid has no triangles, so a grid surface gives an empty list.
		If CurTyp = "TIN" AndAlso CurTin IsNot Nothing Then
			If CurTin.IsValid Then
				GetTriangles = CurTin.GetTrianglesBasic
			ElseIf CurGrd.IsValid Then
			End If
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method imports a tin surface from the provided file.
	''' </summary>
	''' 
	''' <param name="FilNam">(I) This is the file name.</param>
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	'''TRUE if the surface file was successfully imported.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Import(ByVal FilNam As String, Optional ByVal SurNam As String = "") As Boolean

		Dim ImpRes As Boolean = False

		' Without a name, the file name is used in upper case, so site.abc becomes SITE.
		If SurNam = "" Then
            SurNam = Path.GetFileNameWithoutExtension(FilNam).ToUpper
		End If

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.ContainsKey(SurNam) = False Then

			' An extension in neither filter list returns False without a message.
			If FileType(FilNam).Equals("GRID") Then
				ImpRes = ImportGrid(FilNam, SurNam, "")
			ElseIf FileType(FilNam).Equals("TIN") Then
				ImpRes = ImportTin(FilNam, SurNam, "")
			End If

		Else
			EchoString(ActEdt, "DS> Surface Import Error, [" & SurNam & "] Already Exists !!!", True)
		End If

		Return ImpRes

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method imports a grid surface from the provided file.
	''' </summary>
	''' 
	''' <param name="FilNam">(I) This is the file name.</param>
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="SurDes">(I) This is the surface description.</param>
	''' 
	''' <returns>
	'''TRUE if the surface file was successfully imported.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function ImportGrid(ByVal FilNam As String, ByVal SurNam As String, Optional ByVal SurDes As String = "") As Boolean

		Dim GrdSur As GridSurface = New GridSurface
		GrdSur.LoadFile(FilNam)
		GrdSur.SaveGrid(SurNam)
		' Dynamic update is off while the drawables are created, then put back to its previous
		' value.
		Dim DwgDynUpd As Boolean = AppSupport.AppDynUpd
        AppSupport.AppDynUpd = False
		GrdSur.DoDrawables()
        AppSupport.AppDynUpd = DwgDynUpd

		Return True

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method imports a tin surface from the provided file.
	''' </summary>
	''' 
	''' <param name="FilNam">(I) This is the file name.</param>
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' <param name="SurDes">(I) This is the surface description.</param>
	''' 
	''' <returns>
	'''TRUE if the surface file was successfully imported.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function ImportTin(ByVal FilNam As String, ByVal SurNam As String, Optional ByVal SurDes As String = "") As Boolean

		If SurNam = "" Then SurNam = Path.GetFileNameWithoutExtension(FilNam).ToUpper

		Dim TinSur As TinSurface = New TinSurface
		' ShowPrompt(False) is called before LoadFile so it applies to the load.
		TinSur.ShowPrompt(False)
		TinSur.LoadFile(FilNam)
		TinSur.Description = SurDes
		TinSur.SaveTin(SurNam)
		Dim DwgDynUpd As Boolean = AppSupport.AppDynUpd
        AppSupport.AppDynUpd = False
		TinSur.DoDrawables()
        AppSupport.AppDynUpd = DwgDynUpd

		Return True

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the location where the indicated line intersects the named surface.
	''' The intersection is the first encountered along the line and may not be the intersection closest to the 
	'''   primary point.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	''' <param name="PriPnt">(I) This is the primary point of tne line.</param>
	''' <param name="SecPnt">(I) This is the secondary point of the line.</param>
	''' 
	''' <returns>
	'''The intersection point if successful. ZERO, otherwise.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Intersection(ByVal SurNam As String, ByVal PriPnt As Point3d, ByVal SecPnt As Point3d) As Point3d

		' This starts at the origin, which is the failure result given in the summary.
		Intersection = New Point3d

		If SurNam.Equals(CurNam) = False Then
			Dim NamDic As Dictionary(Of String, String) = GetNameDict()
			If NamDic.ContainsKey(SurNam) Then
				Dim ActKey As String = KeyName(SurNam)
				If NamDic.Item(SurNam).Equals("GRID") Then
					CurGrd.LoadGrid(ActKey)
				ElseIf NamDic.Item(SurNam).Equals("TIN") Then
					CurTin.LoadTin(ActKey, False)
				End If
				CurNam = SurNam
				CurTyp = NamDic.Item(SurNam)
			End If
		End If

		If CurTyp = "TIN" Then
			Intersection = CurTin.Intersection(PriPnt, SecPnt)
		ElseIf CurTyp = "GRID" Then
			Intersection = CurGrd.Intersection(PriPnt, SecPnt)
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This function returns the current key for the given surface name.
	''' </summary>
	'''
	''' <param name="SurNam">(I) This is the surface name.</param>
	'''
	''' <returns>
	''' The key name for the given surface name.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function KeyName(ByVal SurNam As String) As String

		KeyName = ""

		Dim DbsOid As ObjectId = ActDbs.NamedObjectsDictionaryId
		Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)

		If DbsDic.Contains("MapWorks") Then
			Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim LevEnt As DictionaryEntry = MwkEnu.Current
					Dim LevNam As String = LevEnt.Key.ToString
					If LevNam.Contains("[") AndAlso LevNam.Contains("]") Then
						Dim ActNam As String = STRINGAPI.Extract(LevNam, "[", "]")
						' Names compare ignoring case, and the first match wins. An empty string
						' is returned when no key matches.
						If SurNam.ToUpper = ActNam.ToUpper Then
							KeyName = LevNam
							Exit While
						End If
					End If
				End While
			End Using
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the outer border of the named surface.
	'''   For a Grid surface, it returns the 2D extents.
	'''   For a Tin surface, it returns the outer border.
	''' </summary>
	''' 
	''' <param name="SurOid">(I) This is the surface ObjectId.</param>
	''' 
	''' <returns>
	''' The points that outline the surface.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function OuterBorder(ByVal SurOid As ObjectId) As List(Of Point3d)

		OuterBorder = New List(Of Point3d)

		Dim Dbs As Database = ActDbs()

		Dim DbsOid As ObjectId = Dbs.NamedObjectsDictionaryId
		Dim DbsDic As DBDictionary = DbsOid.GetObject(OpenMode.ForRead)
		If DbsDic.Contains("MapWorks") Then
			Dim MwkOid As ObjectId = DbsDic.GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForRead)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim MwkEnt As DictionaryEntry = MwkEnu.Current
					If MwkEnt.Value.Equals(SurOid) Then
						Dim LevNam As String = MwkEnt.Key.ToString
						If LevNam.Contains("[") AndAlso LevNam.Contains("]") Then
							Dim ActNam As String = STRINGAPI.Extract(LevNam, "[", "]")
							If LevNam.StartsWith("GRD[") Then
								Dim GrdSur As GridSurface = New GridSurface
								GrdSur.LoadGrid(LevNam)
								' A grid border is the four corners of its 2D extents, not the
								' outline of its data.
								OuterBorder = SupExtExtents3d.Points2D(GrdSur.Extents)
							ElseIf LevNam.StartsWith("TIN[") Then
								Dim TinSur As TinSurface = New TinSurface
								TinSur.LoadTin(LevNam, False)
								OuterBorder = TinSur.GetBorder
							End If
							Exit While
						End If
					End If
				End While
			End Using
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns the points from the provided category file list.
	''' </summary>
	''' 
	''' <param name="FilLst">(I) This is the category file list.</param>
	''' 
	''' <returns>
	''' The active list of points.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function QuickCollect(ByVal FilLst As List(Of String)) As List(Of Point3d)

		QuickCollect = New List(Of Point3d)

		If FilLst.Count > 0 Then

			For Each FilNam As String In FilLst

				' Cloud filters are tested first, then grid, then TIN. A file matching none is
				' skipped.
				If SYSTEMAPI.ExtContains(CloudSupport.CldImportFilters, Path.GetExtension(FilNam)) Then
                    Using CldFil As New CloudFile()
                        CldFil.Import(FilNam)
                        QuickCollect.AddRange(CldFil.Points)
                    End Using
                ElseIf SYSTEMAPI.ExtContains(GridSupport.GrdImportFilters, Path.GetExtension(FilNam)) Then
                    Dim GrdFil As GridFile = New GridFile
                    GrdFil.Import(FilNam)
                    QuickCollect.AddRange(GrdFil.Points(1).ToArray)
                    GrdFil = Nothing
                ElseIf SYSTEMAPI.ExtContains(TinSupport.TinImportFilters, Path.GetExtension(FilNam)) Then
                    Dim TinFil As TinFile = New TinFile
                    TinFil.Import(FilNam)
                    QuickCollect.AddRange(TinFil.Points.ToArray)
                    TinFil = Nothing
                End If

			Next

		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method quickly creates an active tin surface to be used for visualization.
	''' </summary>
	''' 
	''' <param name="PntLst">(I) This is the point list.</param>
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	''' TRUE if the new surface was sucessfully created.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function QuickMakeTin(ByVal PntLst As List(Of Point3d), ByVal SurNam As String) As Boolean

		' Duplicate points are removed before the points are triangulated.
		SupExtPoint3d.PurgeDups(PntLst, False)

		Using ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

			Dim TinSur As TinSurface = New TinSurface
			TinSur.Name = SurNam
			TinSur.SetPoints(PntLst)
			QuickMakeTin = TinSur.Build(True) AndAlso TinSur.SaveTin(SurNam)
			TinSur.DoDrawables()

			ActTrn.Commit()

		End Using

		CadApp.SetSystemVariable("USERS4", "Surfaces")

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method quickly creates an active tin surface to be used for visualization.
	''' This method is used to create the surface for the same surface as it was originally imported.
	''' </summary>
	''' 
	''' <param name="TriLst">(I) This is the triangle list.</param>
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	''' TRUE if the new surface was sucessfully created.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function QuickMakeTin(ByVal TriLst As List(Of Triangle), ByVal SurNam As String) As Boolean

		'' create the point list from the triangle points
		Dim TinPnts As List(Of Point3d) = New List(Of Point3d)
		For Each TriObj As Triangle In TriLst
			TinPnts.AddRange(SupExtPoint3d.Rounded(TriObj.Points, 6).ToArray)
		Next
		' Shared corners appear once per triangle in TinPnts until the duplicates are purged here.
		SupExtPoint3d.PurgeDups(TinPnts, False)

		'' create the triangle list from the original sequence with the new point indexes
        Dim TriIds As List(Of TinSupport.TinTriangle) = New List(Of TinSupport.TinTriangle)
		' Triangles keep the order of TriLst, so the saved surface follows the input sequence.
		For Each TriObj As Triangle In TriLst
            Dim SetTri As TinSupport.TinTriangle = New TinSupport.TinTriangle
            ' Corners are rounded to six decimals before IndexOf, as the points in TinPnts are.
            SetTri.Id1 = TinPnts.IndexOf(SupExtPoint3d.Rounded(TriObj.PointA, 6))
            SetTri.Id2 = TinPnts.IndexOf(SupExtPoint3d.Rounded(TriObj.PointB, 6))
            SetTri.Id3 = TinPnts.IndexOf(SupExtPoint3d.Rounded(TriObj.PointC, 6))
			TriIds.Add(SetTri)
		Next

		Using ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

			Dim TinSur As TinSurface = New TinSurface
            TinSur.Description = ""
			TinSur.SetPoints(TinPnts)
            TinSur.SetTriangleIds(TriIds)
            ' This is set directly because the triangles are supplied and Build is not run.
            TinSur.IsValid = True
            TinSur.ShowPrompt(False)
			TinSur.SaveTin(SurNam)
			TinSur.DoDrawables()

			ActTrn.Commit()

		End Using

		CadApp.SetSystemVariable("USERS4", "Surfaces")

		Return True

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method renames the indicated named surface in the name dictionary.
	''' </summary>
	''' 
	''' <param name="OldNam">(I) This is the old surface name.</param>
	''' <param name="NewNam">(I) This is the new surface name.</param>
	''' 
	''' <returns>
	'''TRUE if the surface was renamed.
	''' </returns>
	'''<remarks>
	''' Renamed names can be duplicated but duplicates cannot be renamed.
	''' When an attempt is made to rename, GetNameDict is called to recreate the dictionary.
	''' Duplicates are then renamed during the GetNameDict procedure.
	''' </remarks>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Rename(ByVal OldNam As String, ByVal NewNam As String) As Boolean

		Rename = False

		' NewNam is tested against existing names ignoring case. The old key is found through
		' KeyName, which also ignores case.
		If GetNameDict.ContainsKey(NewNam) = False Then
			Dim ActKey As String = KeyName(OldNam)
			Dim MwkOid As ObjectId = ActDbs.NamedObjectsDictionaryId
			' GetAt throws if the drawing has no MapWorks dictionary, so the surface must already
			' be stored.
			MwkOid = CType(MwkOid.GetObject(OpenMode.ForRead), DBDictionary).GetAt("MapWorks")
			Dim MwkDic As DBDictionary = MwkOid.GetObject(OpenMode.ForWrite)
			Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
				While MwkEnu.MoveNext()
					Dim MwkEnt As DictionaryEntry = MwkEnu.Current
					If MwkEnt.Key.ToString.Equals(ActKey) Then
						Dim SurKey As String = MwkEnt.Key.ToString
						Dim SurOid As ObjectId = MwkEnt.Value
                        Dim NewKey As String = SurKey.Replace("[" & STRINGAPI.Extract(SurKey, "[", "]") & "]", "[" & NewNam & "]")
                        ' SetName keeps the same ObjectId under the new key; only the key text
                        ' changes.
                        MwkDic.SetName(SurKey, NewKey)
						Rename = True
						' Leaving right after SetName keeps the enumerator from advancing over the
						' changed dictionary.
						Exit While
					End If
				End While
			End Using
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method removes the indicated named surface from the name list.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' 
	''' <returns>
	'''TRUE if the surface was removed.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Remove(ByVal SurNam As String) As Boolean

		Remove = False

		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.ContainsKey(SurNam) Then
			Dim DbsDic As DBDictionary = ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
			If DbsDic.Contains("MapWorks") Then
				Dim MwkDic As DBDictionary = DbsDic.GetAt("MapWorks").GetObject(OpenMode.ForRead)
				Using MwkEnu As DbDictionaryEnumerator = MwkDic.GetEnumerator()
					While MwkEnu.MoveNext()
						Dim LevEnt As DictionaryEntry = MwkEnu.Current
						Dim LevNam As String = LevEnt.Key.ToString
						If LevNam.Contains("[") AndAlso LevNam.Contains("]") Then
							Dim ActNam As String = STRINGAPI.Extract(LevNam, "[", "]")
							' Names compare ignoring case, and only the first matching key is
							' removed.
							If ActNam.ToUpper = SurNam.ToUpper Then
								' Write access is requested only once a match is found. The loop
								' exits straight after Remove so the enumerator is not advanced
								' over the changed dictionary.
								MwkDic.UpgradeOpen()
								MwkDic.Remove(LevNam)
								Remove = True
								Exit While
							End If
						End If
					End While
				End Using
			End If
		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method returns a point list of all of the grid or tin surface intersections with the given list.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the name of the surface.</param>
	''' <param name="PntLst">(I) This is the sampling point list.</param>
	''' 
	''' <returns>
	''' The intersected points.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function Samples(ByVal SurNam As String, ByVal PntLst As List(Of Point3d)) As List(Of Point3d)

		Samples = New List(Of Point3d)
		Dim SamPnt As Point3d = New Point3d


		Dim NamDic As Dictionary(Of String, String) = GetNameDict()
		If NamDic.ContainsKey(SurNam) Then

			'' elevate the profile points
			ElevatePoints(PntLst, SurNam)

			'' create the border list from the grid or tin
			Dim BrdLst As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))

			If NamDic.Item(SurNam).Equals("GRID") Then

				Dim QadLst As List(Of Quadrangle) = CurGrd.Quadrangles()
				For Each QadObj As Quadrangle In QadLst
					Dim QadPnt As List(Of Point3d) = QadObj.Points
					' Repeating the first corner closes the cell, so the edge loop below also
					' tests the last-to-first edge. A quadrangle then has five points and four
					' edges.
					QadPnt.Add(QadPnt(0))
					BrdLst.Add(QadPnt)
				Next

			ElseIf NamDic.Item(SurNam).Equals("TIN") Then

				Dim TriLst As List(Of Triangle) = CurTin.Triangles(0.0)
				For Each TriObj As Triangle In TriLst
					Dim TriPnt As List(Of Point3d) = TriObj.Points
					' Closing the triangle the same way gives four points and three edges to test.
					TriPnt.Add(TriPnt.Item(0))
					BrdLst.Add(TriPnt)
				Next

			End If

			Dim PntInt As List(Of Point3d)
			For I As Integer = 0 To PntLst.Count - 1
				' The first point only seeds the output. Each later point first adds the crossings
				' on the segment from the previous point, then adds itself. I < PntLst.Count holds
				' on every pass of this loop.
				If I > 0 AndAlso I < PntLst.Count Then
					PntInt = New List(Of Point3d)
					For Each BoxSeg As List(Of Point3d) In BrdLst
						For J As Integer = 0 To BoxSeg.Count - 2
							If SupExtMath.PntIntDirDir(PntLst.Item(I - 1), PntLst.Item(I + 0), BoxSeg.Item(J + 0), BoxSeg.Item(J + 1), SamPnt) = IntersectType.True Then
								' The crossing lies on a cell edge, so its elevation is
								' interpolated along that edge rather than taken from the profile
								' segment.
								SupExtPoint3d.SetElevOnGrade(SamPnt, BoxSeg.Item(J + 0), BoxSeg.Item(J + 1))
								SupExtPoint3d.CheckAdd(PntInt, SamPnt)
							End If
						Next
					Next
					' Samples ends with PntLst(I - 1) here, added on the previous pass, so
					' crossings are ordered outward from the segment start. Example: a segment
					' crossing three cell edges yields start, three crossings, end.
					SupExtPoint3d.SortByDist(PntInt, Samples.Item(Samples.Count - 1))
					For Each IntPnt As Point3d In PntInt
						Samples.Add(IntPnt)
					Next
				End If
				Samples.Add(PntLst.Item(I))
			Next

		End If

	End Function


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This method checks if the requested surface is already current and if not, makes it so.
	''' </summary>
	''' 
	''' <param name="SurNam">(I) This is the surface name.</param>
	''' ----------------------------------------------------------------------------------------------------
    Private Sub CheckSetCurrent(ByVal SurNam As String)

        ' A name not in the drawing leaves the loaded surface and CurNam unchanged.
        If SurNam.Equals(CurNam) = False Then
            Dim NamDic As Dictionary(Of String, String) = GetNameDict()
            If NamDic.ContainsKey(SurNam) Then
                Dim ActKey As String = KeyName(SurNam)
                If NamDic.Item(SurNam).Equals("GRID") Then
                    CurGrd.LoadGrid(ActKey)
                ElseIf NamDic.Item(SurNam).Equals("TIN") Then
                    CurTin.LoadTin(ActKey, False)
                End If
                CurNam = SurNam
                CurTyp = NamDic.Item(SurNam)
            End If
        End If

	End Sub


	''
	'' ------------------------------------------------------------ surface label
	''


	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' This sub generates the contour label for the indicated contour value.
	''' </summary>
	'''
	''' <param name="ConPnt">(I) This is the contour point.</param>
	''' <param name="RotAng">(I) This is the rotation angle.</param>
	''' <param name="MtxAtt">(I) This is the MText attachment constant.</param>
	'''
	''' <returns>
	''' The ObjectId of the generated label.
	''' </returns>
	''' ----------------------------------------------------------------------------------------------------
	Public Function ConLabGenerate(ByVal ConPnt As Point3d, ByVal RotAng As Double, Optional ByVal MtxAtt As Integer = AttachmentPoint.MiddleCenter) As ObjectId

		ConLabGenerate = ObjectId.Null

		'' create the label properties
		Dim DecPlc As Integer = 0
		' Z is rounded to three places first, so the label shows at most three decimals and
		' trailing zeros drop out. For example, 123.4567 gives "123.457" and 3 places, and 100.0
		' gives "100" and 0. ToString follows the current culture; where the decimal separator is
		' not a period, DecPlc stays 0.
		Dim ConElv As String = System.Math.Round(ConPnt.Z, 3).ToString

		If ConElv.Contains(".") Then
			DecPlc = ConElv.Length - ConElv.IndexOf(".") - 1
		End If

		' Labels pointing into the lower half of azimuths are turned by 180 degrees so they read
		' upright. Swapping left and right attachment keeps the text on the same side of ConPnt
		' after the turn.
		If GenMath.Math2Azimuth(RotAng) > 180 Then
			RotAng += PI
			If MtxAtt = AttachmentPoint.MiddleLeft Then
				MtxAtt = AttachmentPoint.MiddleRight
			ElseIf MtxAtt = AttachmentPoint.MiddleRight Then
				MtxAtt = AttachmentPoint.MiddleLeft
			End If
		End If

		Dim ConTxt As MText = New MText()
		ConTxt.SetDatabaseDefaults()
		ConTxt.TextHeight = TextSize(ActEdt)
		ConTxt.Location = ConPnt
		ConTxt.Rotation = RotAng
		ConTxt.Attachment = MtxAtt
		' This is placeholder text that the field set below replaces.
		ConTxt.Contents = "???"
		ConTxt.BackgroundFill = True
		ConTxt.BackgroundScaleFactor = 1.4
		ConTxt.UseBackgroundColor = True
        ' ActMod and ActTrn must already be open by the caller. This function neither starts nor
        ' commits a transaction.
        ActMod.AppendEntity(ConTxt)
        ActTrn.AddNewlyCreatedDBObject(ConTxt, True)

        ' The field refers to the label itself, which needs an ObjectId that exists only after
        ' AppendEntity, so the field is set last. The parentheses from ObjectId.ToString are
        ' stripped to leave the bare id.
        Dim OidStr As String = ConTxt.ObjectId.ToString.Replace("(", "").Replace(")", "")
        Dim ParTop As String = "%<\AcObjProp.16.2 Object(%<\_ObjId "
        ' The precision code takes DecPlc, so the field shows as many decimals as the rounded
        ' elevation.
        Dim ParBot As String = ">%).InsertionPoint \f " & STRINGAPI.InQuotes("%lu2%pt4%pr" & DecPlc.ToString, Chr(34)) & ">%"
        SetTextAsField(ConTxt, ParTop & OidStr & ParBot)

        Return ConTxt.ObjectId

    End Function


    ''' <summary>
    ''' Collects, for each entity carrying AppNam extended data, its integer tag and its points.
    ''' LayNam limits the layers that are read.
    ''' </summary>
    Public Function GetTaggedData(ByVal ObjLst As List(Of ObjectId), ByVal AppNam As String, Optional ByVal LayNam As String = "") As List(Of KeyValuePair(Of Integer, List(Of Point3d)))

        GetTaggedData = New List(Of KeyValuePair(Of Integer, List(Of Point3d)))

        Dim LayNamLst As List(Of String) = New List(Of String)
        If STRINGAPI.IsValid(LayNam) Then
            ' LayNam is a comma-separated list. Both sides are uppercased so the layer test
            ' ignores case.
            LayNamLst.AddRange(LayNam.ToUpper.Split(Chr(44)))
        End If

        Dim Dbs As Database = ActDbs()

        ' Without a registered AppNam no entity can carry its data, so the result stays empty.
        If SupExtDatabase.HasAppId(Dbs, AppNam) Then

            Dim TagLst As List(Of ObjectId) = New List(Of ObjectId)

            If ObjLst IsNot Nothing Then
                ' An empty list that is not Nothing processes nothing. Only Nothing falls back to
                ' selecting every entity tagged with AppNam.
                If ObjLst.Count > 0 Then
                    TagLst.AddRange(ObjLst.ToArray)
                End If
            Else
                Dim FilLst As List(Of TypedValue) = New List(Of TypedValue)
                ' Group code 1001 matches the registered application name of the extended data.
                FilLst.Add(New TypedValue(1001, AppNam))
                Dim Filter As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(FilLst.ToArray)
                Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(New IntelliCAD.EditorInput.SelectionFilter(FilLst.ToArray))
                If SelRes.Value IsNot Nothing Then
                    TagLst.AddRange(SelRes.Value.GetObjectIds)
                End If
            End If

            For Each EntOid As ObjectId In TagLst
                Dim XDatArr() As Short = Nothing
                Dim XValArr() As Object = Nothing
                Dim EntObj As Entity = EntOid.GetObject(OpenMode.ForRead)
                Dim DoProc As Boolean = True
                If STRINGAPI.IsValid(LayNam) Then
                    DoProc = LayNamLst.Contains(EntObj.Layer.ToUpper)
                End If
                If DoProc Then
                    If SupExtEntity.XdataGet(EntObj, AppNam, XDatArr, XValArr) Then
                        Dim EntPntLst As List(Of Point3d) = SupExtEntity.Points(EntObj, 0.0)
                        ' The key is the second extended-data value. CInt throws if that value is
                        ' not numeric.
                        GetTaggedData.Add(New KeyValuePair(Of Integer, List(Of Point3d))(CInt(XValArr(1)), EntPntLst))
                    End If
                End If
            Next

        End If

    End Function


	''' <summary>
	''' EditorSelect does not fill ExtBox or SurDes. ValRes is True only when a surface was chosen.
	''' </summary>
	Public Structure SurfaceInfo
		Public SurNam As String
		Public SurDes As String
		Public ExtBox As Extents3d
		Public KeyNam As String
		Public SurTyp As String
		Public StoTyp As String
		Public ObjOid As ObjectId
		Public ValRes As Boolean
	End Structure

End Module
