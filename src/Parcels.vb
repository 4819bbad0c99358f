' Manages parcels stored as drawing groups whose group-dictionary keys are the parcel name
' prefixed with "DSPS_". The methods add, rename, delete, list and highlight these groups, and add
' or remove their members. GetData reads a group back into a ParcelInfo: it takes the group's
' polyline, or joins its arcs and lines into one, then aligns the start point and direction to a
' tag block. It can also attach the key/value pairs that SetExtended writes as group extended data
' and GetExtended reads. Most methods use the database's top transaction, so the caller must
' already have one open; CollectLabels opens its own.
Imports System.Collections.Generic
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports DotNetSupp
Imports SupExtEditor

'' -------------------------- MODULE -------------------------------------- ''
Public Module Parcels
	''------------------------ Private Constants -----------------------------''
	Private Const ParPre As String = "DSPS_"
	''' <summary>
	''' Registered application name under which SetExtended writes, and GetExtended reads, a group's
	''' key/value extended data.
	''' </summary>
	Private Const DatAid As String = "DSPS_EXTDATA"
	''------------------------ Public Methods --------------------------------''
	Public Function AddByName(ByVal ParNam As String, Optional ByVal ParDes As String = "") As Boolean
		' Stays False when a group of that name already exists, so True means a new group was
		' created.
		Dim RetBol As Boolean = False
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		' TopTransaction is the caller's open transaction; without one, AcTrn is Nothing and the
		' GetObject call below fails.
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If Not GrpDic.Contains(GrpNam) Then
			' The second argument makes the new group selectable; ParDes becomes its description.
			Using AcGrp As Group = New Group(ParDes, True)
				GrpDic.SetAt(GrpNam, AcGrp) : AcTrn.AddNewlyCreatedDBObject(AcGrp, True) : RetBol = True
			End Using
		End If
		Return RetBol
	End Function
	Public Function AddPolyline(ByVal ParNam As String, ByVal PlnOid As ObjectId, Optional ParDes As String = "") As ObjectId
		' Stays Null when the name is already taken, and in that case PlnOid is not appended to
		' the existing group.
		Dim RetOid As ObjectId = ObjectId.Null
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite) 'Open dictionary for write
		If Not GrpDic.Contains(GrpNam) Then
			Using AcGrp As Group = New Group(ParDes, True)
				' The group is added to the dictionary and registered with the transaction before
				' the polyline is appended, then its id is read back from the dictionary.
				GrpDic.SetAt(GrpNam, AcGrp) : AcTrn.AddNewlyCreatedDBObject(AcGrp, True) : AcGrp.Append(PlnOid) : RetOid = GrpDic.Item(GrpNam)
			End Using
		End If
		Return RetOid
	End Function
	''' <summary>
	''' Builds one label per block reference that carries both TOPLINE and BOTLINE attributes,
	''' placed at the block position or at a dynamic block's mid-point.
	''' </summary>
	Public Function CollectLabels() As List(Of PntLabType)
		Dim RetLab As List(Of PntLabType) = New List(Of PntLabType)
		EchoString(ActEdt, "DS> Collecting Boundary Labels ... ", False)
		GenSystem.DoEvents()
		Dim ObjFlt As List(Of TypedValue) = New List(Of TypedValue)
		' Only block inserts with extended data under the DSMW_UPDATE application pass the filter.
		ObjFlt.Add(New TypedValue(DxfCode.Start, "INSERT"))
		ObjFlt.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
		Dim SlcFlt As SelectionFilter = New SelectionFilter(ObjFlt.ToArray)
		Dim AcSlc As PromptSelectionResult = ActEdt.SelectAll(SlcFlt)
		' Value is Nothing when nothing matched, so an empty list is returned.
		If AcSlc.Value IsNot Nothing Then
			' Reads only, but commits its own transaction so it does not depend on one from the
			' caller.
			Using AcTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
				For Each SlcOid As ObjectId In AcSlc.Value.GetObjectIds
					Dim RefBlk As BlockReference = SlcOid.GetObject(OpenMode.ForRead)
					Dim BlkAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(RefBlk)
					If BlkAtt.ContainsKey("TOPLINE") AndAlso BlkAtt.ContainsKey("BOTLINE") Then
						Dim BlkPnt As Point3d = RefBlk.Position
						Dim LabStr As String = "???"
						Dim TopLin As String = BlkAtt.Item("TOPLINE")
						Dim BotLin As String = BlkAtt.Item("BOTLINE")
						' Dynamic blocks with Angle and Distance properties have their label point
						' moved half the Distance from the insertion point, along Angle converted
						' by Math2Azimuth; for example, Distance 20 places the point 10 units out.
						If RefBlk.IsDynamicBlock Then
							Dim BlkPro As Dictionary(Of String, String) = SupExtBlockRef.GetProperties(RefBlk)
							If BlkPro.ContainsKey("Angle") AndAlso BlkPro.ContainsKey("Distance") Then
								Dim BlkAng As Double = GenMath.Math2Azimuth(GenStrings.ToDouble(BlkPro.Item("Angle")))
								Dim BlkDis As Double = GenStrings.ToDouble(BlkPro.Item("Distance"))
								BlkPnt = SupExtMath.PntPolar(RefBlk.Position, BlkAng, GenDouble.MultiplyBy(BlkDis, 0.5), Double.MinValue) 'Move to mid-point in dynamic block
							End If
						End If
						' When the top line is not numeric and the bottom line is, the top line is
						' written first; every other combination puts the bottom line first. For
						' example, top "LOT" and bottom "12" give top-first order.
						If Not IsNumeric(GenStrings.StripSpecial(TopLin, "")) And IsNumeric(GenStrings.StripSpecial(BotLin, "")) Then
							LabStr = $"{GenStrings.StripSpaces(TopLin)} {GenStrings.StripSpecial(BotLin, ".")}"
						Else
							LabStr = $"{GenStrings.StripSpecial(BotLin, ".")} {GenStrings.StripSpaces(TopLin)}"
						End If
						Dim PntLab As PntLabType = Nothing
						PntLab.PntLoc = BlkPnt
						PntLab.LabStr = LabStr
						RetLab.Add(PntLab)
					End If
				Next
				AcTrn.Commit()
			End Using
		End If
		EchoString(ActEdt, "DS> Collecting Boundary Labels ... Done.", True)
		GenSystem.DoEvents()
		Return RetLab
	End Function
	''' <summary>
	''' Expects the group to exist, because the group is looked up with Item and no Contains check
	''' is made first.
	''' </summary>
	Public Function GetData(ParNam As String, Optional ExtDat As Boolean = False) As ParcelInfo
		Dim RetDat As ParcelInfo = Nothing
		Dim BlkPnt As Point3d = Nothing
		' Double.MinValue marks that no tag block was seen; real rotations are never below -1, so
		' the direction check below skips this case.
		Dim BlkRot As Double = Double.MinValue
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForRead) 'Open dictionary for read
		Dim GrpOid As ObjectId = GrpDic.Item(GrpNam)
		Dim AcGrp As Group = AcTrn.GetObject(GrpOid, OpenMode.ForRead)
		Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
		Dim PlnOid As ObjectId = ObjectId.Null
		Dim LinOids As List(Of ObjectId) = New List(Of ObjectId)
		' Member count and description are filled even when no boundary can be built, so a caller
		' must check ValPar before using the geometry fields.
		RetDat.ObjCnt = GrpOids.Count : RetDat.DesVal = AcGrp.Description
		For Each GrpOid In GrpOids
			Dim GrpEnt As Entity = GrpOid.GetObject(OpenMode.ForRead)
			' Each member is classified by type; if several polylines or tag blocks exist, the
			' last one enumerated wins.
			If TypeOf GrpEnt Is Polyline Then
				PlnOid = GrpOid
			ElseIf TypeOf GrpEnt Is Arc Then
				LinOids.Add(GrpOid)
			ElseIf TypeOf GrpEnt Is BlockReference Then 'Tag
				Dim AcRef As BlockReference = GrpEnt : BlkPnt = AcRef.Position : BlkRot = AcRef.Rotation
			ElseIf TypeOf GrpEnt Is Line Then
				LinOids.Add(GrpOid)
			End If
		Next
		Dim AcPln As Polyline = Nothing
		If PlnOid.IsValid Then
			AcPln = PlnOid.GetObject(OpenMode.ForRead) : RetDat.ObjOid = PlnOid
		ElseIf LinOids.Count > 2 Then
			AcPln = SupExtObjectId.ToPolyline(LinOids)
		End If
		If AcPln IsNot Nothing Then
			' Rotates the boundary's vertex order so it starts at the tag's position, then
			' reverses it when the direction of its first segment differs from the tag rotation by
			' more than 1e-8.
			If SupExtPoint3d.IsValid(BlkPnt) Then '.. Ensure the origin is set to the location of the DSPS Tag ...
				If Not SupExtPoint3d.FuzzEquals(AcPln.StartPoint, BlkPnt, True) Then
					SupExtPolyline.SetOrigin(AcPln, BlkPnt)
				End If
				'.. Ensure the direction is set by the rotation of the tag ...
				If BlkRot > -1 AndAlso Not GenDouble.FuzzEqual(SupExtMath.AngleMath(AcPln.StartPoint, AcPln.GetPoint3dAt(1)), BlkRot, 0.00000001) Then
					SupExtPolyline.Reverse(AcPln)
				End If
			End If
			RetDat.AddVal = "" : RetDat.PlnObj = AcPln
			' ObjOid is overwritten here with the group's id, replacing the polyline id set
			' earlier. The centroid is computed to fall inside the shape.
			RetDat.AreVal = AcPln.Area : RetDat.CenPnt = SupExtPoint3d.Centroid(SupExtEntity.Points(AcPln, -1.0), SupExtPoint3d.CentroidMethod.AlwaysInside) : RetDat.ClkWis = SupExtPoint3d.Clockwise(SupExtCurve.Points(AcPln)) : RetDat.ObjOid = AcGrp.ObjectId : RetDat.ParNam = ParNam : RetDat.ParNum = 0
			RetDat.PerVal = AcPln.Length : RetDat.SitNam = "" : RetDat.TaxIdv = "" : RetDat.ValPar = True
		End If
		' Extended data is looked up only on request; otherwise ExtDat stays Nothing.
		If ExtDat Then RetDat.ExtDat = GetExtended(ParNam)
		Return RetDat
	End Function
	Public Function Delete(ParNam As String, Optional DelObj As Boolean = False) As Boolean
		Dim RetBol As Boolean = False
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			If DelObj Then
				' The two extra arguments skip erased entities and force entities on locked layers
				' open, so those are erased too.
				Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds) 'Done this way as the group shrinks as its entities are removed.
				For Each GrpOid As ObjectId In GrpOids
					Dim GrpEnt As Entity = GrpOid.GetObject(OpenMode.ForWrite, False, True) : GrpEnt.Erase()
				Next
			End If
			' The group is always erased when found; without DelObj its member entities stay in
			' the drawing.
			AcGrp.Erase() : RetBol = True
		End If
		Return RetBol
	End Function
	''' <summary> Gets the Description of a parcel group. </summary>
	Public Function DescGet(ParNam As String) As String
		Dim RetCod As String = ""
		' This is the only method here that brackets its work with TransPush and TransPop; it
		' returns an empty string when the parcel does not exist.
		TransPush(ActEdt)
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			RetCod = CType(GrpDic.Item(GrpNam).GetObject(OpenMode.ForWrite), Group).Description
		End If
		TransPop(ActEdt)
		Return RetCod
	End Function
	''' <summary> Puts the Description of a parcel group. </summary>
	Public Function DescPut(ParNam As String, NewDes As String) As Boolean
		Dim PutBol As Boolean = False
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			' The returned flag reports only that the group existed; any description, including an
			' empty one, is written.
			CType(GrpDic.Item(GrpNam).GetObject(OpenMode.ForWrite), Group).Description = NewDes : PutBol = True
		End If
		Return PutBol
	End Function
	''' <summary> Get the details of all stored parcels </summary>
	Public Function Details() As List(Of ParcelInfo)
		Return New List(Of ParcelInfo)
	End Function
	''' <summary> Returns the dictionary makeup of the parcel groups </summary>
	Public Function Dictionary() As Dictionary(Of String, ObjectId)
		Dim RetDic As Dictionary(Of String, ObjectId) = New Dictionary(Of String, ObjectId)
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead) 'Open dictionary for read
		For Each GrpEnt As DictionaryEntry In GrpDic
			Dim AcGrp As Group = GrpEnt.Value.GetObject(OpenMode.ForRead)
			' The uppercase comparison matches the prefix in any letter case; keys are full group
			' names, prefix included.
			If AcGrp.Name.ToUpper.StartsWith(ParPre) Then RetDic.Add(AcGrp.Name, GrpEnt.Value)
		Next
		Return RetDic
	End Function
	Public Function GetExtended(ParNam As String) As Dictionary(Of String, String)
		Dim RetDic As Dictionary(Of String, String) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		' Returns an empty dictionary when the application was never registered, the group is
		' missing, or the group has no data for this application.
		If HasAppId(ActDbs, DatAid) Then
			Dim GrpNam As String = $"{ParPre}{ParNam}"
			Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead) 'Open dictionary for read
			If GrpDic.Contains(GrpNam) Then
				Dim AcGrp As Group = GrpDic.Item(GrpNam).GetObject(OpenMode.ForRead)
				If AcGrp.GetXDataForApplication(DatAid) IsNot Nothing Then
					Dim ResBuf As Array = AcGrp.GetXDataForApplication(DatAid).AsArray
					' Index 0 holds the application name and index 1 the 1070 count written by
					' SetExtended; entries follow from index 2. For example, a count of 2 reads
					' indexes 2 and 3.
					Dim ExtCnt As Integer = ResBuf(1).Value
					For ExtCur As Integer = 1 To ExtCnt
						Dim ExtLab As TypedValue = ResBuf(1 + ExtCur)
						Dim ExtVal As String = ExtLab.Value.ToString
						' Each entry is "key¦value"; the split text before the first separator
						' becomes the key and the text after it the value.
						Dim StrLst As List(Of String) = New List(Of String)(ExtVal.Split(New Char() {"¦"c}))
						RetDic.Add(StrLst(0), StrLst(1))
					Next
				End If
			End If
		End If
		Return RetDic
	End Function
	''' <summary> Store Extended data in the specified group </summary>
	Public Sub SetExtended(ParNam As String, ParDic As Dictionary(Of String, String), Optional FldLst As List(Of DotNetSupp.GenDataTable.DataField) = Nothing)
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			' The application is registered before XData is assigned, because extended data must
			' name a registered application.
			RegAppAdd(ActDbs, DatAid)
			Dim AcGrp As Group = GrpDic.Item(GrpNam).GetObject(OpenMode.ForWrite)
			Using ResBuf As ResultBuffer = New ResultBuffer
				' Layout: 1001 application name, 1070 pair count, then one 1000 string per pair,
				' which is the order GetExtended expects.
				ResBuf.Add(New TypedValue(1001, DatAid)) : ResBuf.Add(New TypedValue(1070, ParDic.Count))
				For Each ParEac As KeyValuePair(Of String, String) In ParDic
					Dim ExtLab As String = $"{ParEac.Key}¦{ParEac.Value}"
					ResBuf.Add(New TypedValue(1000, ExtLab))
				Next
				' Assigning XData replaces this group's existing data for the same application
				' with the new set.
				AcGrp.XData = ResBuf
			End Using
		End If
	End Sub
	''' <summary>
	''' Changes only the on-screen highlight of each member; nothing in the database is altered.
	''' </summary>
	Public Sub HighLight(ParNam As String, ShoLit As Boolean)
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
			For Each GrpOid As ObjectId In GrpOids
				Dim GrpEnt As Entity = GrpOid.GetObject(OpenMode.ForRead)
				If ShoLit Then
					GrpEnt.Highlight()
				Else
					GrpEnt.Unhighlight()
				End If
			Next
		End If
	End Sub
	Public Function Extents(ParNam As String) As Extents3d
		Dim RetExt As Extents3d = Nothing
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
			For Each GrpOid As ObjectId In GrpOids
				' The first member sets the extents, and each later one widens them; an empty or
				' missing group returns a default Extents3d.
				Dim GrpEnt As Entity = GrpOid.GetObject(OpenMode.ForRead) : If GrpOid = GrpOids(0) Then RetExt = GrpEnt.GeometricExtents Else RetExt.AddExtents(GrpEnt.GeometricExtents)
			Next
		End If
		Return RetExt
	End Function
	''' <summary> Lists the names of the stored parcels </summary>
	Public Function List() As List(Of String)
		Dim AllLst As List(Of String) = New List(Of String)
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead) 'Open dictionary for read
		For Each GrpEnt As DictionaryEntry In GrpDic
			Dim AcGrp As Group = AcTrn.GetObject(GrpEnt.Value, OpenMode.ForRead)
			' Substring(5) drops the five-character "DSPS_" prefix, and the names are then sorted
			' in numeric-aware order.
			If AcGrp.Name.ToUpper.StartsWith(ParPre) Then AllLst.Add(AcGrp.Name.Substring(5))
		Next
		GenStrings.SortNumericAlpha(AllLst)
		Return AllLst
	End Function
	''' <summary> Adds a graphical object to the parcel </summary>
	Public Function ObjectAdd(ByVal ParNam As String, ByVal AddOid As ObjectId) As Boolean
		Dim RetBol As Boolean = False
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
			' Skipping existing members avoids appending an id twice; True is still returned
			' whenever the group exists.
			If Not GrpOids.Contains(AddOid) Then
				Dim AddOids As ObjectIdCollection = New ObjectIdCollection : AddOids.Add(AddOid) : AcGrp.Append(AddOids)
			End If
			RetBol = True
		End If
		Return RetBol
	End Function
	''' <summary> Returns a list of the objects contained in the parcel </summary>
	Public Function ObjectList(ParNam As String) As List(Of String)
		Dim AllLst As List(Of String) = New List(Of String)
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
			For Each GrpOid As ObjectId In GrpOids
				' Block references are listed by block name, and all other members by their .NET
				' type name.
				Dim GrpEnt As Entity = GrpOid.GetObject(OpenMode.ForRead) : Dim GrpTyp As String = GrpEnt.GetType.Name
				If GrpTyp = "BlockReference" Then
					Dim GrpRef As BlockReference = GrpEnt : AllLst.Add(GrpRef.Name)
				Else
					AllLst.Add(GrpTyp)
				End If
			Next
		End If
		Return AllLst
	End Function
	''' <summary> Removes an object from the parcel </summary>
	Public Function ObjectRemove(ByVal ParNam As String, ByVal RemOid As ObjectId) As Boolean
		Dim RetBol As Boolean = False
		Dim GrpNam As String = $"{ParPre}{ParNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = AcTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForWrite) 'Open dictionary for write
		If GrpDic.Contains(GrpNam) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(GrpNam), OpenMode.ForWrite)
			Dim GrpOids As List(Of ObjectId) = New List(Of ObjectId)(AcGrp.GetAllEntityIds)
			' True is returned whenever the group exists, whether or not RemOid was a member.
			If GrpOids.Contains(RemOid) Then
				Dim RemOids As ObjectIdCollection = New ObjectIdCollection : RemOids.Add(RemOid) : AcGrp.Remove(RemOids)
			End If
			RetBol = True
		End If
		Return RetBol
	End Function
	''' <summary> Renames a parcel </summary>
	Public Function Rename(ByVal OldNam As String, ByVal NewNam As String) As Boolean
		Dim RetBol As Boolean = False
		Dim OldGrp As String = $"{ParPre}{OldNam}"
		Dim NewGrp As String = $"{ParPre}{NewNam}"
		Dim AcTrn As Transaction = ActDbs.TransactionManager.TopTransaction
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite) 'Open dictionary for write
		' Fails when the old parcel is missing or the new name is already taken, so an existing
		' group is never overwritten.
		If GrpDic.Contains(OldGrp) AndAlso Not GrpDic.Contains(NewGrp) Then
			Dim AcGrp As Group = AcTrn.GetObject(GrpDic.Item(OldGrp), OpenMode.ForWrite)
			' The group is given the full prefixed name so that List and Dictionary still
			' recognise it.
			AcGrp.Name = NewGrp : RetBol = True
		End If
		Return RetBol
	End Function
	Public Function GetObjectId(ParNam As String) As ObjectId
		Return ObjectId.Null
	End Function
	''------------------------ Public Structures -----------------------------''
	''' <summary> The structure holding information </summary>
	Public Structure ParcelInfo
		Public AddVal As String
		Public AreVal As Double
		Public CenPnt As Point3d
		Public ClkWis As Boolean
		Public ColBdr As System.Drawing.Color
		Public ColFil As System.Drawing.Color
		Public DesVal As String
		Public LabPnt As Point3d
		''' <summary>
		''' After GetData builds a boundary this holds the group's id, not the polyline's.
		''' </summary>
		Public ObjOid As ObjectId
		Public ObjCnt As Integer
		Public ParNam As String
		Public ParNum As Integer
		Public PerVal As Double
		''' <summary>
		''' May be a polyline joined in memory from arcs and lines, not one stored in the drawing.
		''' </summary>
		Public PlnObj As Polyline
		Public SitNam As String
		Public TaxIdv As String
		'-- Extended Data Storage --'
		Public ExtDat As Dictionary(Of String, String)
		''' <summary>
		''' Set True only when GetData could build a boundary polyline; otherwise the geometry
		''' fields hold default values.
		''' </summary>
		Public ValPar As Boolean
	End Structure
End Module
'' ------------------------- MODULE -------------------------------------- ''
