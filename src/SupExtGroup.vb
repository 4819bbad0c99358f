Imports Teigha.DatabaseServices

''' <summary>
''' Group helpers that read and write through ActDbs and ActTrn, so a transaction on that database
''' must already be open.
''' </summary>
Public Module SupExtGroup

    ''' <summary>
    ''' Agiunge i Nodi all'Insieme come ObjectId.
    ''' L'Insieme di Handle viene LISTATO in una 
    ''' Collezione di ObjectId a loro volta aggiunti all'Insieme.
	''' </summary>
    ''' <param name="GrpObj">Insieme a cui Aggiungere i Nodi Selezionati</param>
    ''' <param name="HndCol">Elenco degli Handle da Aggiungere all'Insieme</param>
    <System.Runtime.CompilerServices.Extension> _
    Public Sub AddHandles(GrpObj As Group, HndCol As List(Of Long))
        Dim OidCol As New ObjectIdCollection
        Dim OldLst As List(Of ObjectId) = New List(Of ObjectId)(GrpObj.GetAllEntityIds)

		For Each EleHnd As Long In HndCol
			' Handles are resolved against ActDbs, not against the database the group belongs to.
			Dim EleOid As ObjectId = ActDbs.GetObjectId(False, New Handle(EleHnd), 0)
			If Not OldLst.Contains(EleOid) Then OidCol.Add(EleOid)
		Next

		' Handles already in the group are skipped, as in AddObjectIds.
		If OidCol.Count > 0 Then
			GrpObj.Append(OidCol)
		End If
	End Sub

	''' <summary>
	''' Agiunge i Nodi all'Insieme come ObjectId
	''' </summary>
	''' <param name="GrpObj">Insieme a cui Aggiungere i Nodi Selezionati</param>
	''' <param name="OidLst">Elenco degli Object Id da Aggiungere all'Insieme</param>
	<System.Runtime.CompilerServices.Extension> _
    Public Sub AddObjectIds(GrpObj As Group, OidLst As List(Of ObjectId))
        Dim GrpLst As New List(Of ObjectId)
        ' Snapshot of the current members, so that ids already in the group are not appended
        ' twice.
        Dim OldLst As List(Of ObjectId) = New List(Of ObjectId)(GrpObj.GetAllEntityIds)

        For Each GrpOid As ObjectId In OidLst
			If OldLst.Contains(GrpOid) Then GrpLst.Add(GrpOid)
		Next
		For Each GrpOid As ObjectId In GrpLst
			' This removes them from the caller's list itself, so the caller sees only the ids
			' that were newly added.
			OidLst.Remove(GrpOid)
		Next

		' Append is skipped when every id was already a member.
		If OidLst.Count > 0 Then
			GrpObj.Append(SupExtObjectId.ToCollection(OidLst))
		End If
	End Sub

	''' <summary>
	''' Agiunge, in Maniera Esclusiva, i Nodi all'Insieme come ObjectId
	''' </summary>
	''' <param name="GrpObj">Insieme a cui Aggiungere i Nodi Selezionati</param>
	''' <param name="OidCol">Collezione degli Object Id da Aggiungere all'Insieme</param>
	<System.Runtime.CompilerServices.Extension> _
    Public Sub AddObjectIds(GrpObj As Group, OidCol As ObjectIdCollection)
		AddObjectIds(GrpObj, SupExtObjectId.ToList(OidCol))
	End Sub

	''' <summary>
	''' Agiunge, in Maniera Esclusiva, i Nodi all'Insieme come ObjectId
	''' </summary>
	''' <param name="GrpObj">Insieme a cui Aggiungere i Nodi Selezionati</param>
	''' <param name="OidArr">Collezione degli Object Id da Aggiungere all'Insieme</param>
	<System.Runtime.CompilerServices.Extension> _
    Public Sub AddObjectIds(GrpObj As Group, OidArr As ObjectId())
		' The array is copied first, so the caller's array is left untouched.
		AddObjectIds(GrpObj, New List(Of ObjectId)(OidArr))
	End Sub

	''' <summary>
	''' Restituisce gli ObjectId all'Interno di un Gruppo
	''' </summary>
	''' <param name="GrpObj">Insieme del quale leggere gli Object Id all'interno</param>
	''' <returns>Elenco degli Object Id presenti nell'Insieme</returns>
	<System.Runtime.CompilerServices.Extension> _
    Public Function ObjectIds(GrpObj As Group) As List(Of ObjectId)
		Dim OidLst As New List(Of ObjectId)

		' Returns a new list, so changing it does not change the group.
		OidLst.AddRange(GrpObj.GetAllEntityIds)

		Return OidLst
	End Function

	''' <summary>
	''' Seleziona gli Oggetti all'interno del Gruppo
	''' </summary>
	''' <param name="GrpObj">Gruppo del quale Selezionare gli Ogetti</param>
	<System.Runtime.CompilerServices.Extension> _
    Public Sub SelectObjects(GrpObj As Group)
		Try
			Dim OidArr As ObjectId() = GrpObj.GetAllEntityIds

			' An empty group leaves the current selection as it is, and any error is swallowed.
			If OidArr.Length > 0 Then Call SupExtEditor.SetSelection(ActEdt, New List(Of ObjectId)(OidArr))
		Catch Ex As Exception
		End Try
	End Sub

	''' <summary>
	''' True when any group's Name matches GrpNam ignoring case. The dictionary key is not compared,
	''' and an empty dictionary gives False.
	''' </summary>
	<System.Runtime.CompilerServices.Extension> _
    Public Function Includes(GrpDic As DBDictionary, GrpNam As String) As Boolean
		Dim Ritorno As Boolean = False

		For Each ELeGrp As DictionaryEntry In GrpDic
			If (CType(ELeGrp.Value.GetObject(OpenMode.ForRead), Group)).Name.ToUpper.Equals(GrpNam.ToUpper) Then
				Ritorno = True
				Exit For
			End If
		Next

		Return Ritorno
	End Function

	''' <summary>
	''' Aggiunge l'Insieme al Database
	''' </summary>
	''' <param name="GrpNam">Denominazione dell'Insieme</param>
	''' <returns>Un nuovo Insieme</returns>
	Public Function GroupAdd(GrpNam As String, Optional GrpDes As String = "") As Group
		Dim GrpRit As Group = Nothing
		' Opened for write because SetAt adds an entry.
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)

		' The description is the first argument; the name exists only as the dictionary key. True
		' makes the group selectable.
		GrpRit = New Group(GrpDes, True)
		GrpDic.SetAt(GrpNam, GrpRit)
		ActTrn.AddNewlyCreatedDBObject(GrpRit, True)

		Return GrpRit
	End Function

	''' <summary>
	''' Aggiunge l'Insieme Anonimo al Database
	''' </summary>
	''' <returns>Un Nuovo Insieme Anonimo</returns>
	Public Function GroupAddAnon(Optional GrpDes As String = "") As Group
		Dim GrpRit As Group = Nothing
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)

		GrpRit = New Group(GrpDes, True)
		' The key "*" has the dictionary assign an anonymous name instead of a fixed one.
		GrpDic.SetAt("*", GrpRit)
		ActTrn.AddNewlyCreatedDBObject(GrpRit, True)

		Return GrpRit
	End Function

	''' <summary>
	''' Restituisce il Gruppo Individuato dalla Denominazione
	''' </summary>
	''' <param name="GrpNam">Denominazione del Gruppo</param>
	''' <returns>Il Gruppo Individuato</returns>
	Public Function GroupByName(GrpNam As String) As Group
		' Returns Nothing when no group's Name matches ignoring case. With duplicates, the first
		' one found wins.
		Dim GrpRes As Group = Nothing
		Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

		For Each EleGrp As DictionaryEntry In GrpDic
			Dim ElePrv As Group = EleGrp.Value.GetObject(OpenMode.ForRead)
			If ElePrv.Name.ToUpper.Equals(GrpNam.ToUpper) Then
				GrpRes = ElePrv
				Exit For
			End If
		Next

		Return GrpRes
	End Function

    Public Function GroupList() As List(Of String)
        Dim GrpLst As New List(Of String)
        Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

        For Each EleGrp As DictionaryEntry In GrpDic
            Dim GrpEle As Group = EleGrp.Value.GetObject(OpenMode.ForRead)
            GrpLst.Add(GrpEle.Name)
        Next

        Return GrpLst
    End Function

    Public Function GroupOwners(ByRef FndOid As ObjectId) As List(Of String)
		Dim ObjLes As Entity = FndOid.GetObject(OpenMode.ForRead)
		Dim GrpLst As New List(Of String)
		Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

		For Each EleGrp As DictionaryEntry In GrpDic
            ' A group registers itself as a persistent reactor on each member, so this test finds
            ' membership without scanning every group's contents.
            If ObjLes.HasPersistentReactor(EleGrp.Value) Then
                Using GrpEle As Group = EleGrp.Value.GetObject(OpenMode.ForRead)
                    GrpLst.Add(GrpEle.Name)
                End Using

            End If

		Next

		Return GrpLst
	End Function

	''' <summary>
	''' Individua gli Oggetti che sono Appartenenti ai Raggruppamenti
	''' </summary>
	''' <param name="FndOid">Entità da Inviduare</param>
	''' <returns>Elenco degli Insiemi cui appartiene</returns>
	Public Function GroupOwnerIds(ByRef FndOid As ObjectId) As List(Of ObjectId)
		Dim ObjLes As Entity = FndOid.GetObject(OpenMode.ForRead)
		Dim GrpIdLst As New List(Of ObjectId)
		Dim GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead), DBDictionary)

		For Each EleGrp As DictionaryEntry In GrpDic
            If ObjLes.HasPersistentReactor(EleGrp.Value) Then
                Using EleGrpPsr As Group = EleGrp.Value.GetObject(OpenMode.ForRead)
                    GrpIdLst.Add(EleGrpPsr.ObjectId)
                End Using
            End If
		Next

		Return GrpIdLst
	End Function

	''' <summary>
	''' Elimina l'Insieme dall'interno del Database
	''' </summary>
	''' <param name="GrpNam">Nome dell'Insieme da Cancellare</param>
	Public Sub GroupPurge(GrpNam As String)
		' Opened for read. Only the matching group is upgraded to write, and only the first match
		' is erased.
		Dim GrpDic As DBDictionary = ActDbs.GroupDictionaryId.GetObject(OpenMode.ForRead)

		For Each EleGrp As DictionaryEntry In GrpDic
			Dim elePrv As Group = EleGrp.Value.GetObject(OpenMode.ForRead)
			If elePrv.Name.ToUpper.Equals(GrpNam.ToUpper) Then
				elePrv.UpgradeOpen()
				elePrv.Erase()
				Exit For
			End If
		Next
	End Sub

End Module
