' Module of helpers that read and edit the symbol tables and dictionaries of a drawing Database:
' blocks, layers, linetypes, text, dimension and table styles, layouts, views, images, registered
' applications and Xrecords. Most functions open objects through ObjectId.GetObject or the
' database's TopTransaction, so the caller must already have a transaction running on that
' database. DimStyleList is the exception: it starts its own transaction on the active document.
' Several lookups copy entries into a SortedDictionary first and then into a case-insensitive
' Dictionary, so results come back in name order yet match any casing. The private ValidBlocks
' filter feeds BlockList, BlockCommentDict and BlockDictionary, so all three agree on which blocks
' count.
Imports System.IO
Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.LayerManager
Imports IntelliCAD.ApplicationServices.Core
Imports IntelliCAD.EditorInput

Public Module SupExtDatabase

	''' <summary>
	''' Reads the database of whichever document is active in the MDI at the moment of the call. The
	''' result is not cached, so a later call can return a different database after the user
	''' switches drawings.
	''' </summary>
	Public Function ActDbs() As Database
		ActDbs = Application.DocumentManager.MdiActiveDocument.Database
	End Function

	''' <summary>
	''' Returns ObjectId.Null when BlkNam already exists, not the existing block's id. Callers that
	''' need the id either way should look it up with BlockRecByName or BlockDictionary.
	''' </summary>
	Public Function BlockAdd(ByRef DatBas As Database, BlkNam As String) As ObjectId
		BlockAdd = ObjectId.Null
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim BlkTbl As BlockTable = DatBas.BlockTableId.GetObject(OpenMode.ForWrite)
		If BlkTbl.Has(BlkNam) = False Then
			Dim BlkRec As New BlockTableRecord
			With BlkRec
				.Name = BlkNam
			End With
			BlkTbl.Add(BlkRec)
			' The new record must be registered with the top transaction after BlkTbl.Add, or it
			' is never committed with the transaction.
			TrnMgr.AddNewlyCreatedDBObject(BlkRec, True)
			BlockAdd = BlkRec.ObjectId
		End If
	End Function

	''' <summary>
	''' The "*U" name marks the record as an anonymous block. The record is returned still attached
	''' to the running transaction, so the caller can append entities to it before committing.
	''' </summary>
	Public Function BlockAddAnon(ByRef DatBas As Database) As BlockTableRecord
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim BlkTbl As BlockTable = DatBas.BlockTableId.GetObject(OpenMode.ForWrite)
		Using BlkTbl
			Dim BlkRec As New BlockTableRecord
			With BlkRec
				.Name = "*U"
			End With
			BlkTbl.Add(BlkRec)
			TrnMgr.AddNewlyCreatedDBObject(BlkRec, True)
			Return BlkRec
		End Using
	End Function

	''' <summary>
	''' Item throws when SrcBlk is not in the block table, so callers should test for the block
	''' first. Tags are uppercased and duplicates are kept in definition order.
	''' </summary>
	Public Function BlockAttrTags(ByRef DatBas As Database, SrcBlk As String) As List(Of String)
		BlockAttrTags = New List(Of String)
		Dim BlkId As ObjectId = DatBas.BlockTableId
		BlkId = DirectCast(BlkId.GetObject(OpenMode.ForRead), BlockTable).Item(SrcBlk)
		Dim TmpBlk As BlockTableRecord = BlkId.GetObject(OpenMode.ForRead)
		For Each TmpId As ObjectId In TmpBlk
			' Every entity in the definition is opened. Only AttributeDefinition objects
			' contribute a tag; other geometry is skipped.
			Dim TmpEnt As Entity = TmpId.GetObject(OpenMode.ForRead)
			If TypeOf TmpEnt Is AttributeDefinition Then
				Dim AttDef As AttributeDefinition = DirectCast(TmpEnt, AttributeDefinition)
				BlockAttrTags.Add(AttDef.Tag.ToUpper)
			End If
		Next TmpId
	End Function

	''' <summary>
	''' Walks erased block records as well as live ones and renames each erased record to the key
	''' from DateTimeKey. Returns True if at least one rename succeeded.
	''' </summary>
	Public Function BlockAudit(ByRef DatBas As Database) As Boolean
		BlockAudit = False
		Dim BlkId As ObjectId = DatBas.BlockTableId
		' The two True arguments open the table even if it is erased and force it open for write,
		' so the loop below can reach erased entries.
		Dim BlkTbl As BlockTable = BlkId.GetObject(OpenMode.ForWrite, True, True)
		For Each BlkFb As ObjectId In BlkTbl.IncludingErased
			' Only ids that are erased, non-null and valid are touched. Live blocks keep their
			' names.
			If BlkFb.IsErased And Not BlkFb.IsNull AndAlso BlkFb.IsValid Then
				Try
					Dim TmpBlk As BlockTableRecord = DirectCast(BlkFb.GetObject(OpenMode.ForWrite, True, True), BlockTableRecord)
					TmpBlk.Name = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
					BlockAudit = True
				Catch ExcObj As Exception
					EchoString(ActEdt, ExcObj.ToString, True)
				End Try
			End If
		Next BlkFb
	End Function

	<Extension()>
	Public Function BlockList(ByRef DatBas As Database, Optional IncXrf As Boolean = False, Optional AttReq As Boolean = False) As List(Of String)
		BlockList = New List(Of String)
		' Candidates come from ValidBlocks, which reads DatBas.
		Dim BlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
		For Each BlkId As ObjectId In BlkLst
			Using BlkRec As BlockTableRecord = BlkId.GetObject(OpenMode.ForRead)
				BlockList.Add(BlkRec.Name)
			End Using
		Next BlkId
		BlockList.Sort()
	End Function

	''' <summary>
	''' Maps block name to its Comments text. SortedDictionary.Add throws on a repeated name, and
	''' the final case-insensitive Add throws if two names differ only by case.
	''' </summary>
	Public Function BlockCommentDict(ByRef DatBas As Database, Optional IncXrf As Boolean = False, Optional AttReq As Boolean = False) As Dictionary(Of String, String)
		Dim SrtDic As New SortedDictionary(Of String, String)
		Dim BlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
		For Each BlkId As ObjectId In BlkLst
			Dim BlkRec As BlockTableRecord = BlkId.GetObject(OpenMode.ForRead)
			SrtDic.Add(BlkRec.Name, BlkRec.Comments)
		Next BlkId
		' The sorted pairs are copied into a Dictionary using OrdinalIgnoreCase, so a lookup of
		' "door" finds a block named "DOOR".
		BlockCommentDict = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
		For Each DicVal In SrtDic
			BlockCommentDict.Add(DicVal.Key, DicVal.Value)
		Next DicVal
	End Function

	''' <summary>
	''' Same filtering and copying as BlockCommentDict, but the value is the block's ObjectId.
	''' IncXrf has no default here.
	''' </summary>
	Public Function BlockDictionary(ByRef DatBas As Database, IncXrf As Boolean, Optional AttReq As Boolean = False) As Dictionary(Of String, ObjectId)
		Dim SrtDic As New SortedDictionary(Of String, ObjectId)
		Dim BlkLst As List(Of ObjectId) = ValidBlocks(DatBas, IncXrf, AttReq)
		For Each BlkId As ObjectId In BlkLst
			Dim BlkRec As BlockTableRecord = BlkId.GetObject(OpenMode.ForRead)
			SrtDic.Add(BlkRec.Name, BlkId)
		Next BlkId
		BlockDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
		For Each DicVal In SrtDic
			BlockDictionary.Add(DicVal.Key, DicVal.Value)
		Next DicVal
	End Function

	''' <summary>
	''' Reads SrcFil into a side database and inserts it into DatBas as block definition BlkNam. For
	''' example, "parts\valve.dxf" is read through DxfIn and then inserted as BlkNam.
	''' </summary>
	Public Function BlockLoad(ByRef DatBas As Database, SrcFil As String, BlkNam As String) As Boolean
		BlockLoad = False
		' The side database is created without a default drawing and is not tied to any document.
		' It is disposed when the Using ends, after Insert has copied its contents.
		Using BlkDwgDat As New Database(False, True)
			' The extension test is uppercased, so ".dwg" and ".DWG" both match. An extension
			' other than DWG or DXF reads nothing, but Insert still runs on the empty side
			' database.
			If Path.GetExtension(SrcFil).ToUpper = ".DWG" Then
				' Opens the file for read with FileShare.Read, allows code-page conversion and
				' passes an empty password.
				BlkDwgDat.ReadDwgFile(SrcFil, IO.FileShare.Read, True, "")
			ElseIf Path.GetExtension(SrcFil).ToUpper = ".DXF" Then
				Dim LogFil As String = SrcFil & ".log"
				' Records whether a log file already existed before DxfIn writes one. The delete
				' below only removes a log that this call created and that ended up empty.
				Dim ExtLog As Boolean = File.Exists(LogFil)
				BlkDwgDat.DxfIn(SrcFil, LogFil)
				If ExtLog = False And FileLen(LogFil) = 0 Then File.Delete(LogFil)
			End If
			' False means the side database is not preserved after the insert. It is discarded at
			' End Using in any case.
			DatBas.Insert(BlkNam, BlkDwgDat, False)
			BlockLoad = True
		End Using
	End Function

	''' <summary>
	''' Tries the table's own Has lookup first. If that fails, scans every record comparing
	''' uppercased names. Returns Nothing when neither finds BlkNam.
	''' </summary>
	Public Function BlockRecByName(ByRef DatBas As Database, BlkNam As String, Optional OpnMod As OpenMode = OpenMode.ForRead) As BlockTableRecord
		Dim BlkId As ObjectId = DatBas.BlockTableId
		Dim BlkTbl As BlockTable = BlkId.GetObject(OpenMode.ForRead)
		Using BlkTbl
			If BlkTbl.Has(BlkNam) Then
				' Only this branch honours OpnMod. The fallback scan opens records for read.
				BlkId = BlkTbl(BlkNam)
				BlockRecByName = BlkId.GetObject(OpnMod)
				Exit Function
			Else
				For Each TmpId As ObjectId In BlkTbl
					Using TmpBlk As BlockTableRecord = TmpId.GetObject(OpenMode.ForRead)
						If TmpBlk.Name.ToUpper = BlkNam.ToUpper Then
							BlockRecByName = TmpBlk
							Exit Function
						End If
					End Using
				Next TmpId
			End If
		End Using
		BlockRecByName = Nothing
	End Function

	''' <summary>
	''' Collects dimension style names from the active document, not from a passed database, inside
	''' a transaction of its own. With IncXrf False, styles that depend on an external reference are
	''' skipped.
	''' </summary>
	Public Function DimStyleList(IncXrf As Boolean) As List(Of String)
		DimStyleList = New List(Of String)
		Dim DatBas As Database = Application.DocumentManager.MdiActiveDocument.Database
		Using DatTrn As Transaction = DatBas.TransactionManager.StartTransaction
			Dim DimTbl As DimStyleTable = DirectCast(DatBas.DimStyleTableId.GetObject(OpenMode.ForRead, False), DimStyleTable)
			For Each DimMem As ObjectId In DimTbl
				Dim DimTab As DimStyleTableRecord = DirectCast(DatTrn.GetObject(DimMem, OpenMode.ForRead), DimStyleTableRecord)
				If IncXrf = False Then
					If DimTab.IsDependent = False Then
						DimStyleList.Add(DimTab.Name)
					End If
				Else
					DimStyleList.Add(DimTab.Name)
				End If
			Next DimMem
		End Using
	End Function

	''' <summary>
	''' Temporarily assigns NewNam to the system variable ArrNam, then puts the previous value back.
	''' Afterwards it reads NewNam from the active document's block table, relying on the assignment
	''' to leave that block defined.
	''' </summary>
	Public Function DimArrowObjectId(ArrNam As String, NewNam As String) As ObjectId
		DimArrowObjectId = ObjectId.Null
		Dim CurArr As String = CStr(Application.GetSystemVariable(ArrNam))
		' When the current value fails GenStrings.IsValid, "." is used as the value to restore in
		' its place.
		CurArr = CStr(IIf(DotNetSupp.GenStrings.IsValid(CurArr), CurArr, "."))
		Application.SetSystemVariable(ArrNam, NewNam)
		Application.SetSystemVariable(ArrNam, CurArr)
		' The block table's indexer throws if NewNam was not added as a block, so the function
		' ends either with an id or an exception.
		Return DirectCast(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)(NewNam)
	End Function

	''' <summary>
	''' Looks up ImgNam in the image dictionary by comparing uppercased keys. Returns False if the
	''' dictionary id is invalid or no key matches.
	''' </summary>
	Public Function HasImage(DatBas As Database, ImgNam As String) As Boolean
		HasImage = False
		Dim DicId As ObjectId = RasterImageDef.GetImageDictionary(DatBas)
		If DicId.IsValid Then
			Using ImgDic As DBDictionary = DicId.GetObject(OpenMode.ForWrite)
				For Each DicPar As DBDictionaryEntry In ImgDic
					If DicPar.Key.ToUpper = ImgNam.ToUpper Then
						HasImage = True
						Exit Function
					End If
				Next DicPar
			End Using
		End If
	End Function

	''' <summary>
	''' Image definitions are keyed by the uppercased file name without folder or extension. For
	''' example, "photos\Site.png" becomes key "SITE".
	''' </summary>
	Public Function ImageLoad(DatBas As Database, ImgFil As String) As RasterImageDef
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim ImgDic As ObjectId = RasterImageDef.GetImageDictionary(DatBas)
		' The image dictionary is created on first use so SetAt below always has a dictionary to
		' write into.
		If ImgDic.IsNull Then ImgDic = RasterImageDef.CreateImageDictionary(DatBas)
		Using IdfDic As DBDictionary = ImgDic.GetObject(OpenMode.ForWrite)
			Dim ImgKey As String = UCase(Path.GetFileNameWithoutExtension(ImgFil))
			Dim ImgDef As RasterImageDef = Nothing
			Dim OldOid As ObjectId = ObjectId.Null
			' When the key already exists, the stored definition is returned as is, opened for
			' write. It is not reloaded and its SourceFileName is not changed, so two files with
			' the same base name share one definition.
			If IdfDic.Contains(ImgKey) Then
				OldOid = IdfDic.GetAt(ImgKey)
				ImgDef = OldOid.GetObject(OpenMode.ForWrite)
				Return ImgDef
			End If
			ImgDef = New RasterImageDef
			ImgDef.SourceFileName = ImgFil
			' The definition is put into the dictionary before Load and before it is registered
			' with the transaction. Both steps are needed for it to persist when the transaction
			' commits.
			OldOid = IdfDic.SetAt(ImgKey, ImgDef)
			ImgDef.Load()
			TrnMgr.AddNewlyCreatedDBObject(ImgDef, True)
			Return ImgDef
		End Using
	End Function

	<Extension()>
	Public Function LayerAdd(ByRef DatBas As Database, LayNam As String, Optional LayCol As Integer = -1) As ObjectId
		LayerAdd = DatBas.LayerZero
		If String.IsNullOrEmpty(LayNam) Then Exit Function
		Dim LayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
		Using LayTbl
			For Each TabRec As ObjectId In LayTbl
				Using LayRec As LayerTableRecord = TabRec.GetObject(OpenMode.ForRead)
					If LayRec.Name.ToUpper = LayNam.ToUpper Then
						LayerAdd = TabRec
						Exit For
					End If
				End Using
			Next TabRec
			' LayerAdd still equal to LayerZero after the scan means no match was found, so
			' creation is attempted.
			If LayerAdd = DatBas.LayerZero Then
				Try
					' ValidateSymbolName throws on an illegal name. The empty Catch then leaves
					' the result at LayerZero instead of propagating the error.
					SymbolUtilityServices.ValidateSymbolName(LayNam, False)
					Using LayRec As New LayerTableRecord()
						LayRec.Name = LayNam
						' The table was opened for read for the scan, so it is upgraded here
						' before Add.
						LayTbl.UpgradeOpen()
						LayTbl.Add(LayRec)
						ActTrn.AddNewlyCreatedDBObject(LayRec, True)
						' The color is applied only for LayCol of 0 or more. For example, LayCol 1
						' sets ACI colour 1, and the default -1 leaves the new layer's colour
						' untouched.
						If LayCol > -1 Then LayRec.Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(LayCol))
						LayerAdd = LayRec.ObjectId
					End Using
				Catch ex As Exception
				End Try
			End If
		End Using
	End Function

	''' <summary>
	''' Erases every entity on layer LayNam. The selection comes from ActEdt.SelectAll, while DatBas
	''' only supplies the transaction used to open the entities for write.
	''' </summary>
	Public Sub LayerEmpty(ByRef DatBas As Database, LayNam As String)
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim FltArr(0) As TypedValue
		' DXF group code 8 is the layer name, so the filter matches entities on that layer.
		FltArr(0) = New TypedValue(8, LayNam)
		Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(FltArr))
		' When nothing is selected, Value is Nothing and the method does nothing.
		If Not SelRes.Value Is Nothing Then
			Using ObjCln As New ObjectIdCollection(SelRes.Value.GetObjectIds)
				For Each EntTyp As ObjectId In ObjCln
					Using TmpEnt As Entity = TrnMgr.GetObject(EntTyp, OpenMode.ForWrite)
						TmpEnt.Erase()
					End Using
				Next
			End Using
		End If
	End Sub

	<Extension()>
	Public Function LayerList(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As List(Of String)
		Dim AddFlg As Boolean = False
		LayerList = New List(Of String)
		Dim LayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
		For Each TabRec As ObjectId In LayTbl
			Dim LayRec As LayerTableRecord = TabRec.GetObject(OpenMode.ForRead)
			AddFlg = True
			If InStr(LayRec.Name, "|") > 0 And IncXrf = False Then AddFlg = False
			If AddFlg Then LayerList.Add(LayRec.Name)
		Next TabRec
	End Function

	''' <summary>
	''' Maps layer id to layer name. Ids are unique, so Add cannot hit a duplicate key.
	''' </summary>
	Public Function LayerNameDictionary(ByRef DatBas As Database) As Dictionary(Of ObjectId, String)
		LayerNameDictionary = New Dictionary(Of ObjectId, String)
		Dim LayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
		Using LayTbl
			For Each TabRec As ObjectId In LayTbl
				Using LayRec As LayerTableRecord = TabRec.GetObject(OpenMode.ForRead)
					LayerNameDictionary.Add(LayRec.ObjectId, LayRec.Name)
				End Using
			Next TabRec
		End Using
	End Function

	''' <summary>
	''' Inverse of LayerNameDictionary. Keys match without regard to case, so lookups such as
	''' "walls" and "WALLS" give the same id.
	''' </summary>
	Public Function LayerNameReference(ByRef DatBas As Database) As Dictionary(Of String, ObjectId)
		LayerNameReference = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
		Dim LayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
		Using LayTbl
			For Each TabRec As ObjectId In LayTbl
				Using LayRec As LayerTableRecord = TabRec.GetObject(OpenMode.ForRead)
					LayerNameReference.Add(LayRec.Name, LayRec.ObjectId)
				End Using
			Next TabRec
		End Using
	End Function

	''' <summary>
	''' Maps each layer name to True only when the layer is in use, not frozen and not off. A used
	''' layer that is off maps to False, and so does an unused layer.
	''' </summary>
	Public Function LayerVisDictionary(ByRef DatBas As Database, Optional RefUse As Boolean = False) As SortedDictionary(Of String, Boolean)
		LayerVisDictionary = New SortedDictionary(Of String, Boolean)
		Dim LayTbl As LayerTable = DatBas.LayerTableId.GetObject(OpenMode.ForRead)
		If RefUse Then
			LayTbl.UpgradeOpen()
			' IsUsed is only meaningful after GenerateUsageData has run, which needs the table
			' open for write. Without RefUse, the IsUsed values are taken as they stand.
			LayTbl.GenerateUsageData()
		End If
		For Each TabRec As ObjectId In LayTbl
			Dim LayRec As LayerTableRecord = TabRec.GetObject(OpenMode.ForRead)
			Dim VpxSts As Boolean = If(LayRec.IsUsed, If(LayRec.IsFrozen, False, If(LayRec.IsOff, False, True)), False)
			LayerVisDictionary.Add(LayRec.Name, VpxSts)
		Next TabRec
	End Function

	''' <summary>
	''' For each top-level layer filter that is neither an ID (group) filter nor dynamically
	''' generated, collects the ids of layers the filter accepts. Filters nested deeper under those
	''' filters are not visited.
	''' </summary>
	Public Function FilterDictionary(ByRef DatBas As Database) As SortedDictionary(Of String, List(Of ObjectId))
		FilterDictionary = New SortedDictionary(Of String, List(Of ObjectId))
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim FltTre As LayerFilterTree = DatBas.LayerFilters
		Dim FltCol As LayerFilterCollection = FltTre.Root.NestedFilters
		Dim LayTbl As LayerTable = TrnMgr.GetObject(DatBas.LayerTableId, OpenMode.ForRead)
		For Each FltDef As LayerFilter In FltCol
			If FltDef.IsIdFilter = False AndAlso FltDef.DynamicallyGenerated = False Then
				Dim LayLst As New List(Of ObjectId)
				For Each LayDef As ObjectId In LayTbl
					Dim LayRec As LayerTableRecord = TrnMgr.GetObject(LayDef, OpenMode.ForRead)
					' The filter's own Filter test is run against every layer record in the table.
					If FltDef.Filter(LayRec) Then LayLst.Add(LayDef)
				Next
				FilterDictionary.Add(FltDef.Name, LayLst)
			End If
		Next
	End Function

	''' <summary>
	''' Finds layouts through block table records flagged IsLayout and keys them by LayoutName. The
	''' keys are case-insensitive, both in the sorted copy and in the returned Dictionary.
	''' </summary>
	Public Function LayoutDictionary(ByRef DatBas As Database) As Dictionary(Of String, ObjectId)
		Dim SrtDic As New SortedDictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
		Dim TopId As ObjectId = DatBas.BlockTableId
		Dim BlkTbl As BlockTable = TopId.GetObject(OpenMode.ForRead)
		For Each BtrId As ObjectId In BlkTbl
			Dim BtrRec As BlockTableRecord = BtrId.GetObject(OpenMode.ForRead)
			If BtrRec.IsLayout Then
				TopId = BtrRec.LayoutId
				Dim LayRec As Layout = TopId.GetObject(OpenMode.ForRead)
				SrtDic.Add(LayRec.LayoutName, LayRec.ObjectId)
			End If
		Next BtrId
		LayoutDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
		For Each DicVal In SrtDic
			LayoutDictionary.Add(DicVal.Key, DicVal.Value)
		Next DicVal
	End Function

	''' <summary>
	''' Same walk as LayoutDictionary, returning names in block table order rather than sorted
	''' order.
	''' </summary>
	Public Function LayoutList(ByRef DatBas As Database) As List(Of String)
		LayoutList = New List(Of String)
		Dim TopId As ObjectId = DatBas.BlockTableId
		Dim BlkTbl As BlockTable = TopId.GetObject(OpenMode.ForRead)
		For Each BtrId As ObjectId In BlkTbl
			Dim BtrRec As BlockTableRecord = BtrId.GetObject(OpenMode.ForRead)
			If BtrRec.IsLayout Then
				TopId = BtrRec.LayoutId
				Dim LayRec As Layout = TopId.GetObject(OpenMode.ForRead)
				LayoutList.Add(LayRec.LayoutName)
			End If
		Next BtrId
	End Function

	''' <summary>
	''' Returns the id of LtpNam after cleaning it with StripSpecial. The linetype is loaded from
	''' ACAD.LIN if it is missing, and the result falls back to "Continuous" when the name is
	''' invalid or the load fails.
	''' </summary>
	Public Function LtypeAdd(ByRef DatBas As Database, LtpNam As String) As ObjectId
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim LtpTbl As LinetypeTable = DatBas.LinetypeTableId.GetObject(OpenMode.ForRead)
		Using LtpTbl
			Dim LtpObj As ObjectId = LtpTbl("Continuous")
			If DotNetSupp.GenStrings.IsValid(LtpNam) Then
				LtpNam = DotNetSupp.GenStrings.StripSpecial(LtpNam, "")
				If LtpTbl.Has(LtpNam) = False Then
					Try
						' Load errors, such as a name not present in the file, are swallowed. The
						' Has check below then decides the result.
						DatBas.LoadLineTypeFile(LtpNam, "ACAD.LIN")
					Catch ExcObj As Exception
					End Try
				End If
				If LtpTbl.Has(LtpNam) Then
					LtpObj = LtpTbl(LtpNam)
				End If
			End If
			LtypeAdd = LtpObj
		End Using
	End Function

	''' <summary>
	''' Builds a two-element text linetype named by the uppercased text. Element 0 is a dash
	''' carrying the text, and element 1 is a gap scaled by text length. Returns False and changes
	''' nothing if that name exists.
	''' </summary>
	Public Function LtypeAddText(ByRef DatBas As Database, TxtStr As String, Optional StyNam As String = "Standard") As Boolean
		LtypeAddText = False
		Dim LpyId As ObjectId = DatBas.LinetypeTableId
		Dim LtpTbl As LinetypeTable = LpyId.GetObject(OpenMode.ForWrite)
		If LtpTbl.Has(TxtStr.ToUpper) = False Then
			Dim LtpRec As New LinetypeTableRecord
			With LtpRec
				.Name = TxtStr.ToUpper
				.Comments = TxtStr
				.NumDashes = 2
				.SetDashLengthAt(0, 0.125 * 24)
				' Negative dash lengths are gaps. For example, "GAS" gives a first dash of
				' 0.125*24 = 3.0 and a gap of -0.185*3 = -0.555.
				.SetDashLengthAt(1, -0.185 * TxtStr.Length)
				.SetTextAt(0, TxtStr)
				.SetShapeScaleAt(0, 0.125)
				' LpyId is reused here to find the text style StyNam, and Item throws if that
				' style is missing. The text element is drawn in that style.
				LpyId = DatBas.TextStyleTableId
				LpyId = DirectCast(LpyId.GetObject(OpenMode.ForRead), TextStyleTable).Item(StyNam)
				Dim TxtRec As TextStyleTableRecord = LpyId.GetObject(OpenMode.ForRead)
				.SetShapeStyleAt(0, TxtRec.ObjectId)
				.SetShapeOffsetAt(0, New Vector2d(0.1, -0.03125))
				' The pattern length is the sum of the absolute element lengths. For "GAS" that is
				' 3.0 + 0.555 = 3.555.
				.PatternLength = 0.125 * 24 + 0.185 * TxtStr.Length
			End With
			LtpTbl.Add(LtpRec)
			ActTrn.AddNewlyCreatedDBObject(LtpRec, True)
			LtypeAddText = True
		End If
	End Function

	''' <summary>
	''' Unlike the block and layer maps, this Dictionary uses the default comparer, so keys are
	''' case-sensitive. Names containing "|" are kept only when IncXrf is True.
	''' </summary>
	Public Function LtypeDictionary(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As Dictionary(Of String, ObjectId)
		Dim SrtDic As New SortedDictionary(Of String, ObjectId)
		Dim LyrId As ObjectId = DatBas.LinetypeTableId
		Dim LtpTbl As LinetypeTable = LyrId.GetObject(OpenMode.ForRead)
		For Each TabId As ObjectId In LtpTbl
			Dim LtpRec As LinetypeTableRecord = TabId.GetObject(OpenMode.ForRead, False)
			If IncXrf Or InStr(LtpRec.Name, "|") = 0 Then SrtDic.Add(LtpRec.Name, TabId)
		Next TabId
		LtypeDictionary = New Dictionary(Of String, ObjectId)
		For Each DicVal In SrtDic
			LtypeDictionary.Add(DicVal.Key, DicVal.Value)
		Next DicVal
	End Function

	''' <summary>
	''' Same filter as LtypeDictionary, mapping each name to its Comments text, with case-sensitive
	''' keys.
	''' </summary>
	Public Function LtypeCommentDict(ByRef DatBas As Database, IncXrf As Boolean) As Dictionary(Of String, String)
		Dim SrtDic As New SortedDictionary(Of String, String)
		Dim LyrId As ObjectId = DatBas.LinetypeTableId
		Dim LtpTbl As LinetypeTable = LyrId.GetObject(OpenMode.ForRead)
		For Each TabId As ObjectId In LtpTbl
			Dim LtpRec As LinetypeTableRecord = TabId.GetObject(OpenMode.ForRead, False)
			If IncXrf Or InStr(LtpRec.Name, "|") = 0 Then SrtDic.Add(LtpRec.Name, LtpRec.Comments)
		Next TabId
		LtypeCommentDict = New Dictionary(Of String, String)
		For Each DicVal In SrtDic
			LtypeCommentDict.Add(DicVal.Key, DicVal.Value)
		Next DicVal
	End Function

	''' <summary>
	''' Same filter as LtypeDictionary, returning names in table order and skipping records already
	''' erased.
	''' </summary>
	Public Function LtypeList(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As List(Of String)
		LtypeList = New List(Of String)
		Dim LyrId As ObjectId = DatBas.LinetypeTableId
		Dim LtpTbl As LinetypeTable = LyrId.GetObject(OpenMode.ForRead)
		For Each TabId As ObjectId In LtpTbl
			Dim LtpRec As LinetypeTableRecord = TabId.GetObject(OpenMode.ForRead, False)
			If LtpRec.IsErased = False Then
				Dim AddFlg As Boolean = True
				If InStr(LtpRec.Name, "|") > 0 And IncXrf = False Then AddFlg = False
				If AddFlg Then LtypeList.Add(LtpRec.Name)
			End If
		Next TabId
	End Function

	''' <summary>
	''' Each ObjectErase overload skips ids already erased, so an id passed twice is erased only
	''' once. An open transaction is needed for the write open.
	''' </summary>
	Public Sub ObjectErase(DatBas As Database, DelOid As ObjectId)
		If DelOid.IsErased = False Then DelOid.GetObject(OpenMode.ForWrite).Erase()
	End Sub

	<Extension()>
	Public Sub ObjectErase(DatBas As Database, DelLst As List(Of ObjectId))
		For Each TmpOid As ObjectId In DelLst
			If TmpOid.IsErased = False Then TmpOid.GetObject(OpenMode.ForWrite).Erase()
		Next
	End Sub

	Public Sub ObjectErase(DatBas As Database, DelArr As ObjectId())
		For Each TmpOid As ObjectId In DelArr
			If TmpOid.IsErased = False Then TmpOid.GetObject(OpenMode.ForWrite).Erase()
		Next
	End Sub

	''' <summary>
	''' Returns the last id found by iterating the current space, or Null if it is empty. Passing
	''' this id to NewObjectIds later picks out entities appended after it.
	''' </summary>
	Public Function LastObjectId(ByRef DatBas As Database) As ObjectId
		LastObjectId = ObjectId.Null
		Dim SpcRec As BlockTableRecord = DatBas.CurrentSpaceId.GetObject(OpenMode.ForRead)
		For Each TmpId As ObjectId In SpcRec
			LastObjectId = TmpId
		Next TmpId
	End Function

	''' <summary>
	''' Collects ids that follow RefOid in current-space order. Returns an empty list if RefOid is
	''' not found. ExcTyp entries are compared with the uppercased .NET type name as returned by
	''' SplitLast, so they must be given in uppercase.
	''' </summary>
	Public Function NewObjectIds(ByRef DatBas As Database, RefOid As ObjectId, Optional ExcTyp As List(Of String) = Nothing) As List(Of ObjectId)
		NewObjectIds = New List(Of ObjectId)
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim SpcRec As BlockTableRecord = TrnMgr.GetObject(DatBas.CurrentSpaceId, OpenMode.ForRead)
		Dim BegAdd As Boolean = False
		For Each TmpId As ObjectId In SpcRec
			If BegAdd Then
				If ExcTyp Is Nothing Then
					NewObjectIds.Add(TmpId)
				Else
					Dim TmpFb As Object = TrnMgr.GetObject(TmpId, OpenMode.ForRead)
					If ExcTyp.Contains(DotNetSupp.GenStrings.SplitLast(TmpFb.GetType.ToString.ToUpper, "")) = False Then
						NewObjectIds.Add(TmpId)
					End If
				End If
			Else
				' Adding starts with the element after RefOid, so RefOid itself is never included.
				If TmpId.Equals(RefOid) Then BegAdd = True
			End If
		Next TmpId
	End Function

	Public Function HasAppId(ByRef DatBas As Database, AppStr As String) As Boolean
		Dim AppTbl As RegAppTable = DatBas.RegAppTableId.GetObject(OpenMode.ForRead)
		Using AppTbl
			HasAppId = AppTbl.Has(AppStr)
		End Using
	End Function

	Public Sub ModelFloat(DatBas As Database, OidLst As List(Of ObjectId))
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		' Moves the listed objects to the top of model space's draw order, which makes them
		' display above other model-space geometry.
		Dim BtrRec As BlockTableRecord = SymbolUtilityServices.GetBlockModelSpaceId(DatBas).GetObject(OpenMode.ForWrite)
		Dim BtoTbl As DrawOrderTable = TrnMgr.GetObject(BtrRec.DrawOrderTableId, OpenMode.ForWrite)
		BtoTbl.MoveToTop(SupExtObjectId.ToCollection(OidLst))
	End Sub

	Public Function ModelSpaceId(DatBas As Database) As ObjectId
		Return SymbolUtilityServices.GetBlockModelSpaceId(DatBas)
	End Function

	<Extension()>
	Public Function ModelSpace(DatBas As Database, Optional OpnMod As OpenMode = OpenMode.ForWrite) As BlockTableRecord
		' Opens model space for write by default. Callers that only read should pass
		' OpenMode.ForRead.
		Return DirectCast(SymbolUtilityServices.GetBlockModelSpaceId(DatBas).GetObject(OpnMod), BlockTableRecord)
	End Function

	<Extension()>
	Public Function RegAppAdd(ByRef DatBas As Database, AppNam As String) As ObjectId
		RegAppAdd = ObjectId.Null
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		If DotNetSupp.GenStrings.IsValid(AppNam) Then
			Using AppTbl As RegAppTable = TrnMgr.GetObject(DatBas.RegAppTableId, OpenMode.ForWrite)
				If AppTbl.Has(AppNam) = False Then
					Using AppRec As New RegAppTableRecord()
						AppRec.Name = AppNam
						AppTbl.Add(AppRec)
						TrnMgr.AddNewlyCreatedDBObject(AppRec, True)
						Return AppRec.ObjectId
					End Using
				End If
				Return AppTbl(AppNam)
			End Using
		End If
	End Function

	''' <summary>
	''' Database.Purge removes from DelCln any id that is still referenced. So the application is
	''' erased only when no object refers to it, and otherwise nothing happens.
	''' </summary>
	Public Sub RegAppDel(ByRef DatBas As Database, AppNam As String)
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		If DotNetSupp.GenStrings.IsValid(AppNam) Then
			Dim AppTbl As RegAppTable = TrnMgr.GetObject(DatBas.RegAppTableId, OpenMode.ForWrite)
			If AppTbl.Has(AppNam) Then
				Dim DelCln As New ObjectIdCollection
				DelCln.Add(AppTbl(AppNam))
				DatBas.Purge(DelCln)
				For Each DelOid As ObjectId In DelCln
					Dim AppRec As RegAppTableRecord = TrnMgr.GetObject(DelOid, OpenMode.ForRead)
					AppRec.UpgradeOpen()
					AppRec.Erase()
				Next DelOid
			End If
		End If
	End Sub

	''' <summary>
	''' Two-level lookup: the named objects dictionary holds a dictionary DicNam, which holds
	''' Xrecord RecNam. Returns its ResultBuffer, or Nothing if either level is missing.
	''' </summary>
	Public Function XRecordGet(ByRef DatBas As Database, DicNam As String, RecNam As String) As ResultBuffer
		XRecordGet = Nothing
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
		Using NamDic
			If NamDic.Contains(DicNam) Then
				Dim XrcId As ObjectId = NamDic.GetAt(DicNam)
				Using XrcDic As DBDictionary = XrcId.GetObject(OpenMode.ForRead)
					If XrcDic.Contains(RecNam) Then
						Using XrcTyp As Xrecord = XrcDic.GetAt(RecNam).GetObject(OpenMode.ForRead)
							XRecordGet = XrcTyp.Data
							Exit Function
						End Using
					End If
				End Using
			End If
		End Using
	End Function

	''' <summary>
	''' Returns the entry names of dictionary DicNam in the dictionary's own order, or an empty list
	''' when it does not exist.
	''' </summary>
	Public Function XRecordKeys(ByRef DatBas As Database, DicNam As String) As List(Of String)
		XRecordKeys = New List(Of String)
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
		Using NamDic
			If NamDic.Contains(DicNam) Then
				Using TmpDic As DBDictionary = NamDic.GetAt(DicNam).GetObject(OpenMode.ForRead)
					For Each TmpEnt As DictionaryEntry In TmpDic
						XRecordKeys.Add(CStr(TmpEnt.Key))
					Next TmpEnt
				End Using
			End If
		End Using
	End Function

	Public Sub XRecordDelete(ByRef DatBas As Database, DicNam As String, RecNam As String)
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
		If NamDic.Contains(DicNam) Then
			Dim TmpDic As DBDictionary = NamDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
			If TmpDic.Contains(RecNam) Then
				Using TmpXrc As Xrecord = TmpDic.GetAt(RecNam).GetObject(OpenMode.ForWrite)
					' The record is erased only when it holds data, so an Xrecord whose Data is
					' Nothing stays in place.
					If TmpXrc.Data Is Nothing = False Then TmpXrc.Erase()
				End Using
			End If
		End If
	End Sub

	''' <summary>
	''' Erases the whole dictionary DicNam with every record in it. Returns False when it was not
	''' there.
	''' </summary>
	Public Function XRecordPurge(ByRef DatBas As Database, DicNam As String) As Boolean
		XRecordPurge = False
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
		If NamDic.Contains(DicNam) Then
			Dim TmpDic As DBDictionary = NamDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
			TmpDic.Erase()
			XRecordPurge = True
		End If
	End Function

	''' <summary>
	''' Renames an entry only when OldNam exists and NewNam is free, so an existing record is never
	''' overwritten. Returns True only when the rename was done.
	''' </summary>
	Public Function XRecordRename(ByRef DatBas As Database, DicNam As String, OldNam As String, NewNam As String) As Boolean
		XRecordRename = False
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
		If NamDic.Contains(DicNam) Then
			Dim TmpDic As DBDictionary = NamDic.GetAt(DicNam).GetObject(OpenMode.ForWrite)
			If TmpDic.Contains(OldNam) Then
				If TmpDic.Contains(NewNam) = False Then
					TmpDic.SetName(OldNam, NewNam)
					XRecordRename = True
				End If
			End If
		End If
	End Function

	''' <summary>
	''' Creates dictionary DicNam and Xrecord RecNam as needed, then sets the record's Data to
	''' ResBuf, replacing any previous data. Returns Null without touching the database if either
	''' name fails IsValid.
	''' </summary>
	Public Function XRecordSet(ByRef DatBas As Database, DicNam As String, RecNam As String, ResBuf As ResultBuffer) As ObjectId
		XRecordSet = ObjectId.Null
		If DotNetSupp.GenStrings.IsValid(DicNam) = False Then Exit Function
		If DotNetSupp.GenStrings.IsValid(RecNam) = False Then Exit Function
		Dim TrnMgr As Transaction = DatBas.TransactionManager.TopTransaction
		Dim NamDic As DBDictionary = DatBas.NamedObjectsDictionaryId.GetObject(OpenMode.ForWrite)
		Using NamDic
			Dim DdxDic As DBDictionary = Nothing
			If NamDic.Contains(DicNam) Then
				DdxDic = DirectCast(NamDic.GetAt(DicNam).GetObject(OpenMode.ForWrite), DBDictionary)
			Else
				DdxDic = New DBDictionary
				' New objects are added to their owner with SetAt before being registered with the
				' transaction, in both the dictionary and the Xrecord branches.
				NamDic.SetAt(DicNam, DdxDic)
				TrnMgr.AddNewlyCreatedDBObject(DdxDic, True)
			End If
			Dim XrcRec As Xrecord = Nothing
			If DdxDic.Contains(RecNam) Then
				XrcRec = DirectCast(DdxDic.GetAt(RecNam).GetObject(OpenMode.ForWrite), Xrecord)
				XrcRec.Data = ResBuf
			Else
				XrcRec = New Xrecord
				XrcRec.Data = ResBuf
				DdxDic.SetAt(RecNam, XrcRec)
				TrnMgr.AddNewlyCreatedDBObject(XrcRec, True)
			End If
			' The id is read before the Dispose calls below, which close the dictionary and the
			' record.
			XRecordSet = XrcRec.ObjectId
			DdxDic.Dispose()
			XrcRec.Dispose()
		End Using
	End Function

	''' <summary>
	''' Returns the existing style opened for write, or a new TableStyle with default settings
	''' stored under StyNam. In both cases the caller can configure it straight away.
	''' </summary>
	Public Function TableStyleAdd(ByRef DatBas As Database, StyNam As String) As TableStyle
		Dim SylId As ObjectId = DatBas.TableStyleDictionaryId
		Dim TabDic As DBDictionary = SylId.GetObject(OpenMode.ForWrite)
		If TabDic.Contains(StyNam) = False Then
			Dim TabTyp As New TableStyle
			TabDic.SetAt(StyNam, TabTyp)
			ActTrn.AddNewlyCreatedDBObject(TabTyp, True)
			Return TabTyp
		Else
			Dim TabOid As ObjectId = TabDic(StyNam)
			Return TabOid.GetObject(OpenMode.ForWrite)
		End If
	End Function

	''' <summary>
	''' Keys are uppercased names with a case-sensitive comparer, so callers must look up with
	''' uppercase. Names containing "|" are skipped unless IncXrf is True.
	''' </summary>
	Public Function TableStyleDictionary(ByRef DatBas As Database, IncXrf As Boolean) As Dictionary(Of String, ObjectId)
		TableStyleDictionary = New Dictionary(Of String, ObjectId)
		Dim SylId As ObjectId = DatBas.TableStyleDictionaryId
		Dim TabDic As DBDictionary = SylId.GetObject(OpenMode.ForRead)
		For Each TabPar As DictionaryEntry In TabDic
			Dim TabSyl As TableStyle = TabPar.Value.GetObject(OpenMode.ForRead)
			If TabSyl.IsErased = False Then
				Dim AddFlg As Boolean = True
				If InStr(TabSyl.Name, "|") > 0 And IncXrf = False Then AddFlg = False
				If AddFlg Then TableStyleDictionary.Add(TabSyl.Name.ToUpper, TabSyl.ObjectId)
			End If
		Next TabPar
	End Function

	''' <summary>
	''' Creates text style StyNam with a TrueType font description. Returns ObjectId.Null when the
	''' style already exists, not the existing id.
	''' </summary>
	Public Function StyleAdd(ByRef DatBas As Database, _
					  StyNam As String, FntNam As String, _
					  Optional FntBld As Boolean = False, _
					  Optional FntIta As Boolean = False) As ObjectId
		StyleAdd = ObjectId.Null
		Dim TxtTbl As TextStyleTable = DatBas.TextStyleTableId.GetObject(OpenMode.ForWrite)
		If TxtTbl.Has(StyNam) Then
			Exit Function
		Else
			Using TxtRec As New TextStyleTableRecord()
				TxtRec.Name = StyNam
				' "TimesNewRoman" is rewritten to the spaced font name before the FontDescriptor
				' is built. The character set and pitch-and-family values are both passed as 0.
				If FntNam = "TimesNewRoman" Then FntNam = "Times New Roman"
				TxtRec.Font = New FontDescriptor(FntNam, FntBld, FntIta, 0, 0)
				TxtTbl.Add(TxtRec)
				ActTrn.AddNewlyCreatedDBObject(TxtRec, True)
				Return TxtRec.ObjectId
			End Using
		End If
	End Function

	''' <summary>
	''' Skips erased and shape-file styles. Keys are uppercased, and the comparer also ignores case.
	''' </summary>
	Public Function StyleDictionary(ByRef DatBas As Database, Optional IncXrf As Boolean = False) As Dictionary(Of String, ObjectId)
		StyleDictionary = New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
		Dim TxtId As ObjectId = DatBas.TextStyleTableId
		Dim TxtTbl As TextStyleTable = TxtId.GetObject(OpenMode.ForRead)
		For Each TabId As ObjectId In TxtTbl
			Dim TxtTyp As TextStyleTableRecord = TabId.GetObject(OpenMode.ForRead)
			If TxtTyp.IsErased = False AndAlso TxtTyp.IsShapeFile = False Then
				Dim AddFlg As Boolean = True
				If InStr(TxtTyp.Name, "|") > 0 And IncXrf = False Then AddFlg = False
				If AddFlg Then StyleDictionary.Add(TxtTyp.Name.ToUpper, TabId)
			End If
		Next TabId
	End Function

	''' <summary>
	''' Same filter as StyleDictionary, returning uppercased names in table order.
	''' </summary>
	Public Function StyleList(ByRef DatBas As Database, IncXrf As Boolean) As List(Of String)
		StyleList = New List(Of String)
		Dim TxtTbl As TextStyleTable = DatBas.TextStyleTableId.GetObject(OpenMode.ForRead)
		For Each TabRec As ObjectId In TxtTbl
			Dim TxtRec As TextStyleTableRecord = TabRec.GetObject(OpenMode.ForRead)
			If TxtRec.IsErased = False AndAlso TxtRec.IsShapeFile = False Then
				Dim AddFlg As Boolean = True
				If InStr(TxtRec.Name, "|") > 0 And IncXrf = False Then AddFlg = False
				If AddFlg Then StyleList.Add(TxtRec.Name.ToUpper)
			End If
		Next TabRec
	End Function

	''' <summary>
	''' Lists only views saved from model space. Paper-space views are skipped.
	''' </summary>
	Public Function ViewList(ByRef DatBas As Database) As List(Of String)
		ViewList = New List(Of String)
		Dim VueTbl As ViewTable = DatBas.ViewTableId.GetObject(OpenMode.ForRead)
		For Each TabVue As ObjectId In VueTbl
			Using VueRec As ViewTableRecord = TabVue.GetObject(OpenMode.ForRead)
				If VueRec.IsPaperspaceView = False Then ViewList.Add(VueRec.Name)
			End Using
		Next TabVue
	End Function

	''' <summary>
	''' Matches the view name without regard to case and returns the first match opened for read, or
	''' Nothing.
	''' </summary>
	Public Function ViewByName(ByRef DatBas As Database, VueNam As String) As ViewTableRecord
		ViewByName = Nothing
		Dim VueTbl As ViewTable = DatBas.ViewTableId.GetObject(OpenMode.ForRead)
		For Each TabVue As ObjectId In VueTbl
			Dim VueRec As ViewTableRecord = TabVue.GetObject(OpenMode.ForRead)
			If VueRec.Name.ToUpper = VueNam.ToUpper Then
				Return VueRec
			End If
		Next TabVue
	End Function

	''' <summary>
	''' Shared filter behind the block lists. A block is dropped if it is a layout or named
	''' "ADCADD_ZZ" in any case. It is also dropped if its name starts with "$", "A$C" or "*T", or
	''' starts with "*" while not dynamic. With IncXrf False, xref and overlay blocks are dropped,
	''' and with AttReq True, blocks without attribute definitions are dropped.
	''' </summary>
	Private Function ValidBlocks(DatBas As Database, IncXrf As Boolean, Optional AttReq As Boolean = False) As List(Of ObjectId)
		ValidBlocks = New List(Of ObjectId)
		Dim TabId As ObjectId = DatBas.BlockTableId
		Dim BlkTbl As BlockTable = TabId.GetObject(OpenMode.ForRead)
		For Each BtrId As ObjectId In BlkTbl
			Dim BtrRec As BlockTableRecord = BtrId.GetObject(OpenMode.ForRead)
			If BtrRec.IsLayout = False Then
				Dim TstVal As Boolean = True
				' Only this name test ignores case. The StartsWith tests compare case as written,
				' so "a$c" is not caught by the "A$C" rule.
				If BtrRec.Name.ToUpper = "ADCADD_ZZ" Then
					TstVal = False
				ElseIf BtrRec.Name.StartsWith("$") Then
					TstVal = False
				ElseIf BtrRec.Name.StartsWith("A$C") Then
					TstVal = False
				ElseIf BtrRec.Name.StartsWith("*T") Then
					TstVal = False
				ElseIf BtrRec.Name.StartsWith("*") AndAlso BtrRec.IsDynamicBlock = False Then
					TstVal = False
				ElseIf IncXrf = False AndAlso BtrRec.IsFromExternalReference = True Then
					TstVal = False
				ElseIf IncXrf = False AndAlso BtrRec.IsFromOverlayReference = True Then
					TstVal = False
				ElseIf AttReq AndAlso BtrRec.HasAttributeDefinitions = False Then
					TstVal = False
				End If
				If TstVal Then ValidBlocks.Add(BtrId)
			End If
		Next BtrId
	End Function

	''' <summary>
	''' Three levels numbered 1 to 3 in increasing order.
	''' </summary>
	Public Enum PurgeLevel
		Standard = 1
		Moderate = 2
		Aggressive = 3
	End Enum
End Module
