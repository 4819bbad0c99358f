' Stores per-entity attribute data as extended data (XData) under one registered application name,
' and exposes it as DataTables, column lists and string dictionaries. Each value is held as an
' ASCII XData string "column¦value". Every method that takes a key splits it into a two-character
' prefix and a name after the separator, and acts only on the prefix "XD". Reads either parse
' those strings directly, as GetDataTable and FieldList do, or go through
' SupExtEntity.GetExtended. Writes merge into that dictionary and save it back with
' SupExtEntity.SetExtended, except in Initialize and TableRemove, which assign XData buffers
' directly. Most methods compile only when the Nanocad constant is not 1; otherwise they return
' their type's default.
Imports System.Math

Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Imports DotNetSupp

Public Module EntityData
    ''' <summary>
    ''' Registered application name under which the data lives. Several methods pass the same name
    ''' to SupExtEntity as a literal, so the two must stay equal.
    ''' </summary>
    Dim XdaNam As String = "DSMW_XDATA"

    ''' <summary>
    ''' Builds a key from a table name by prefixing "XD¦" and upper-casing the name, e.g. "pipes"
    ''' gives "XD¦PIPES". The other methods read characters 0-1 as the prefix and everything from
    ''' index 3 on as the name, skipping the separator at index 2.
    ''' </summary>
    Public Function DataTableKey(TblNam As String) As String
#If Nanocad <> 1 Then
        DataTableKey = ""
        DataTableKey = "XD¦" & TblNam.ToUpper
#End If
    End Function

    ''' <summary>
    ''' Makes one row per entity in OidLst that has XData for the application, with a "Handle"
    ''' column plus one String column per field found. Each entity is scanned twice: first to add
    ''' missing columns, then to fill its row. Keys shorter than three characters throw in
    ''' Substring.
    ''' </summary>
    Public Function GetDataTable(DatKey As String, OidLst As List(Of ObjectId), Optional ExiOnl As Boolean = False) As DataTable 'Flag if exists only

#If Nanocad <> 1 Then
        GetDataTable = New DataTable
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            ' When the application is not registered, the result is an empty, unnamed table.
            If CType(ActDbs.RegAppTableId.GetObject(OpenMode.ForRead), RegAppTable).Has(XdaNam) Then
                Dim HdlTabOld As New DataTable
                HdlTabOld.Columns.Add("Handle", GetType(String))
                For Each EntOid In OidLst
                    Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
                    If XdaEnt.GetXDataForApplication(XdaNam) IsNot Nothing Then
                        Dim XdaArr As Array = XdaEnt.GetXDataForApplication(XdaNam).AsArray
                        If XdaArr.Length > 0 Then
                            For Each XdaVal As TypedValue In XdaArr
                                If XdaVal.TypeCode = CInt(DxfCode.ExtendedDataAsciiString) Then
                                    Dim Str As String = XdaVal.Value
                                    Dim Idx As Integer = Str.IndexOf("¦")
                                    ' Requiring the separator past index 0 skips strings without
                                    ' it or with an empty name. For example, "DIA¦50" yields
                                    ' column DIA with value "50", while "¦50" is ignored.
                                    If Idx > 0 Then
                                        ' Column names are stored upper-cased, so "Dia" and "DIA"
                                        ' on different entities become one column.
                                        Dim ColNam As String = Str.Substring(0, Idx).ToUpper
                                        If Not HdlTabOld.Columns.Contains(ColNam) Then
                                            HdlTabOld.Columns.Add(ColNam, GetType(String))
                                        End If
                                    End If
                                End If
                            Next
                            ' A row is added even when the entity carries no "column¦value"
                            ' strings, so it still appears with only its handle.
                            Dim NewRow As DataRow = HdlTabOld.Rows.Add
                            ' The handle is written as upper-case hex without leading zeros, e.g.
                            ' handle 673 becomes "2A1". SetDataTable matches rows against this
                            ' form.
                            NewRow("Handle") = EntOid.Handle.Value.ToString("X")
                            For Each XdaVal As TypedValue In XdaArr
                                If XdaVal.TypeCode = CInt(DxfCode.ExtendedDataAsciiString) Then
                                    Dim Str As String = XdaVal.Value
                                    Dim Idx As Integer = Str.IndexOf("¦")
                                    If Idx > 0 Then
                                        ' The original-case name used here still finds the
                                        ' upper-cased column, because DataColumnCollection lookup
                                        ' ignores case when only one column matches.
                                        Dim ColNam As String = Str.Substring(0, Idx)
                                        Dim FldVal As String = Str.Substring(Idx + 1)
                                        NewRow(ColNam) = FldVal
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
                ' The returned table is whatever FieldAnalyze produces from the collected string
                ' table. The name it gets keeps the original case of the key's name part.
                GetDataTable = GenDataTable.FieldAnalyze(HdlTabOld)

                GetDataTable.TableName = "XD¦" & TblNam

                HdlTabOld.Clear()
                HdlTabOld = Nothing
            End If
        End If
#End If
    End Function

    ''' <summary>
    ''' Writes a table, in the shape GetDataTable returns, back onto entities. It returns False
    ''' unless the table has a "Handle" column and the key prefix is "XD". Existing fields that are
    ''' not columns in the table are kept, because the table is merged into each entity's current
    ''' dictionary.
    ''' </summary>
    Public Function SetDataTable(DatKey As String, DatTbl As DataTable) As Boolean
#If Nanocad <> 1 Then
        SetDataTable = False
        If DatTbl.Columns.Contains("Handle") Then
            Dim TblFix As String = DatKey.Substring(0, 2)
            Dim TblNam As String = DatKey.Substring(3)
            Dim OidLst As New List(Of ObjectId)
            For Each DatRow As DataRow In DatTbl.Rows
                Dim HdlStr As String = DatRow("Handle")
                ' Every handle is resolved before anything is written, so a handle that ObjMix2Oid
                ' cannot resolve fails before any entity changes.
                Dim EntOid As ObjectId = ObjMix2Oid(HdlStr)
                OidLst.Add(EntOid)
            Next
            If TblFix = "XD" Then
                For Each EntOid In OidLst
                    Dim HdlStr As String = EntOid.Handle.Value.ToString("X")
                    Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
                    Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")

                    ' The filter compares against the hex text recreated from the resolved id.
                    ' Handles typed with leading zeros will not match, and the entity's data is
                    ' then saved back unchanged.
                    Dim RowAry() As DataRow = DatTbl.Select("Handle = '" & HdlStr & "'")

                    ' Only a single matching row is applied. If two rows share a handle, that
                    ' entity is visited twice, and both times its dictionary is saved back with no
                    ' field changes.
                    If RowAry.Length = 1 Then
                        For Each DatCol As DataColumn In DatTbl.Columns
                            If Not DatCol.ColumnName.Equals("Handle") Then
                                Dim ColNam As String = DatCol.ColumnName
                                Dim FldVal As String = ""
                                ' DBNull cells are stored as an empty string. Other cell values
                                ' are converted to text by the assignment.
                                If Not IsDBNull(RowAry(0).Item(ColNam)) Then
                                    FldVal = RowAry(0).Item(ColNam)
                                End If
                                If Not XdaDic.ContainsKey(ColNam) Then
                                    XdaDic.Add(ColNam, FldVal)
                                Else
                                    XdaDic(ColNam) = FldVal
                                End If
                            End If
                        Next
                    End If
                    SupExtEntity.SetExtended(XdaEnt, XdaDic, "DSMW_XDATA")
                Next
                SetDataTable = True
            End If
        End If
#End If
    End Function

    ''' <summary>
    ''' Copies the source entity's data onto the target for each key TableList reports for the
    ''' source, which is at most "XD¦DSMW_XDATA". The full key is passed as DatKey, so the prefix
    ''' split works. The merge keeps target fields the source lacks, and the method returns True
    ''' whether or not anything was copied.
    ''' </summary>
    Public Function CopyData(SrcOid As ObjectId, TarOid As ObjectId) As Boolean
#If Nanocad <> 1 Then
        Dim LstLst As List(Of String) = TableList(SrcOid)
        For Each TblNam As String In LstLst
            TableCheck(TblNam, New List(Of ObjectId) From {SrcOid, TarOid})
            Dim LstDic As Dictionary(Of String, String) = GetDataDict(SrcOid, TblNam)            'Get data of current object
            SetDataDict(TarOid, TblNam, LstDic)                                                  'Write data
        Next
        Return True
#End If
    End Function

    ''' <summary>
    ''' Adds the field with an empty value to each listed entity that lacks it. Existing values are
    ''' untouched, and entities that already have the field are not rewritten. A Nothing list makes
    ''' this a no-op.
    ''' </summary>
    Public Sub FieldAdd(DatKey As String, ColNam As String, ColTyp As String, ColDes As String, Optional OidLst As List(Of ObjectId) = Nothing)
#If Nanocad <> 1 Then
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            If OidLst IsNot Nothing Then
                For Each EntOid In OidLst
                    Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
                    Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")
                    If Not XdaDic.ContainsKey(ColNam) Then
                        XdaDic.Add(ColNam, "")
                        SupExtEntity.SetExtended(XdaEnt, XdaDic, "DSMW_XDATA")
                    End If
                Next
            End If
        End If
#End If
    End Sub

    ''' <summary>
    ''' Removes the field from each listed entity that has it, rewriting only those entities. This
    ''' method has no Nanocad guard.
    ''' </summary>
    Public Sub FieldDelete(DatKey As String, ColNam As String, Optional OidLst As List(Of ObjectId) = Nothing)
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            If OidLst IsNot Nothing Then
                For Each EntOid In OidLst
                    Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
                    Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")
                    If XdaDic.ContainsKey(ColNam) Then
                        XdaDic.Remove(ColNam)
                        SupExtEntity.SetExtended(XdaEnt, XdaDic, "DSMW_XDATA")
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the distinct field names used by any entity in the drawing, in first-seen order, each
    ''' as a String DataColumn. The name part of the key is used as the application name in the
    ''' filter, so a key such as "XD¦DSMW_XDATA" is needed to find the stored data.
    ''' </summary>
    Public Function FieldList(DatKey As String) As List(Of DataColumn)
        FieldList = New List(Of DataColumn)
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            Dim SnaLst As New List(Of String)
            Dim FilLst As New List(Of TypedValue)
            FilLst.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), TblNam))
            Dim Selfil As New SelectionFilter(FilLst.ToArray)
            Dim Prosel As PromptSelectionResult = ActEdt.SelectAll(Selfil)
            ' Value is Nothing when the selection finds no entity, which leaves the list empty.
            If Prosel.Value IsNot Nothing Then
                Dim EntArr() As ObjectId = Prosel.Value.GetObjectIds
                For Each EntOid As ObjectId In EntArr
                    ' The selection filter guarantees each selected entity has XData for this
                    ' application, so the result here is not Nothing.
                    Dim Xdaary As Array = CType(EntOid.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(TblNam).AsArray()
                    If Xdaary.Length > 0 Then
                        For Each XdaVal As TypedValue In Xdaary
                            If XdaVal.TypeCode = CInt(DxfCode.ExtendedDataAsciiString) Then
                                Dim Str As String = XdaVal.Value
                                Dim Idx As Integer = Str.IndexOf("¦")
                                If Idx > 0 Then
                                    Dim ColNam As String = Str.Substring(0, Idx)
                                    ' Distinctness is case-sensitive here, unlike GetDataTable, so
                                    ' "Dia" and "DIA" give two columns.
                                    If Not SnaLst.Contains(ColNam) Then
                                        FieldList.Add(New DataColumn(ColNam, GetType(String)))
                                        SnaLst.Add(ColNam)
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Renames a field through SupExtDictionary.Rename, only on listed entities that carry the old
    ''' name, and saves each changed entity.
    ''' </summary>
    Public Sub FieldRename(DatKey As String, OldNam As String, NewNam As String, Optional OidLst As List(Of ObjectId) = Nothing)
#If Nanocad <> 1 Then
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            If OidLst IsNot Nothing Then
                For Each EntOid In OidLst
                    Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
                    Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")
                    If XdaDic.ContainsKey(OldNam) Then
                        SupExtDictionary.Rename(XdaDic, OldNam, NewNam)
                        SupExtEntity.SetExtended(XdaEnt, XdaDic, "DSMW_XDATA")
                    End If
                Next
            End If
        End If
#End If
    End Sub

    ''' <summary>
    ''' Returns a case-insensitive empty dictionary for keys whose prefix is not "XD". For "XD" keys
    ''' it returns whatever GetExtended reads from the entity. The entity is opened before the
    ''' prefix check, so an invalid id fails even for other prefixes.
    ''' </summary>
    Public Function GetDataDict(EntOid As ObjectId, DatKey As String) As Dictionary(Of String, String)
#If Nanocad <> 1 Then
        GetDataDict = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            GetDataDict = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")
        End If
#End If
    End Function

    Public Function GetDataSet(Optional OidLst As List(Of ObjectId) = Nothing) As DataSet
#If Nanocad <> 1 Then
        ' The set is named after the drawing with ".dwg" removed, e.g. "Site.dwg" gives "Site".
        ' Replace is case-sensitive, so "SITE.DWG" keeps its extension.
        GetDataSet = New DataSet(DwgName(ActEdt).Replace(".dwg", ""))
        If OidLst Is Nothing Then OidLst = New List(Of ObjectId)
#End If
    End Function

    ''' <summary>
    ''' Yields at most one entry, keyed "XD¦DSMW_XDATA" with an empty description, and only when the
    ''' application is registered in the drawing.
    ''' </summary>
    Public Function GetDescriptions() As Dictionary(Of String, String) '(Handle¦Description)

#If Nanocad <> 1 Then
        GetDescriptions = New Dictionary(Of String, String)
        Dim RegTbl As RegAppTable = ActDbs.RegAppTableId.GetObject(OpenMode.ForRead)
        If RegTbl.Has(XdaNam) Then
            GetDescriptions.Add("XD" & "¦" & XdaNam.ToUpper, "")
        End If
#End If
    End Function

    ''' <summary>
    ''' Collects every entity in the drawing that has XData under the key's name part, or none when
    ''' the selection is empty.
    ''' </summary>
    Public Function GetObjectIds(DatKey As String) As List(Of ObjectId)
#If Nanocad <> 1 Then
        GetObjectIds = New List(Of ObjectId)
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            Dim FilLst As New List(Of TypedValue)
            FilLst.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), TblNam))
            Dim Selfil As New SelectionFilter(FilLst.ToArray)
            Dim Prosel As PromptSelectionResult = ActEdt.SelectAll(Selfil)                  'Selection check
            If Prosel.Value IsNot Nothing Then GetObjectIds.AddRange(Prosel.Value.GetObjectIds)
        End If
#End If
    End Function

    ''' <summary>
    ''' Gives an entity that has no data yet one empty field for every field name used anywhere in
    ''' the drawing. It returns True only when XData is written. As in FieldList, the key's name
    ''' part must be the application name for fields to be found.
    ''' </summary>
    Public Function Initialize(EntOid As ObjectId, DatKey As String) As Boolean
#If Nanocad <> 1 Then
        Initialize = False
        Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        If TblFix = "XD" Then
            If XdaEnt.GetXDataForApplication(XdaNam) Is Nothing Then
                ' The application must be registered before XData naming it can be assigned to an
                ' entity.
                RegAppAdd(ActDbs, XdaNam)
                Dim SnaLst As List(Of String) = GenDataTable.Names(FieldList(DatKey))
                Using rb As ResultBuffer = New ResultBuffer
                    rb.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), XdaNam))
                    For Each ColNam As String In SnaLst
                        ' Each field starts empty, e.g. "DIA" becomes "DIA¦".
                        Dim Str As String = (ColNam & "¦") & ""
                        rb.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), Str))
                    Next
                    If Not XdaEnt.IsWriteEnabled Then XdaEnt.UpgradeOpen()
                    XdaEnt.XData = rb
                    Initialize = True
                End Using
            End If
        End If
#End If
    End Function

    ''' <summary>
    ''' Builds the same key form as DataTableKey but without upper-casing, e.g. "pipes" gives
    ''' "XD¦pipes". ObjLst is not read.
    ''' </summary>
    Public Function SetDataInit(TblNam As String, Optional ObjLst As List(Of String) = Nothing) As String
        Return "XD¦" & TblNam
    End Function

    ''' <summary>
    ''' Merges DatDic into the entity's stored fields. Keys already present are overwritten, new
    ''' keys are added, and keys missing from DatDic are kept.
    ''' </summary>
    Public Function SetDataDict(EntOid As ObjectId, DatKey As String, DatDic As Dictionary(Of String, String)) As Boolean
#If Nanocad <> 1 Then
        SetDataDict = False
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)
        Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
        If TblFix = "XD" Then
            Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(XdaEnt, "DSMW_XDATA")
            For Each FldVal As KeyValuePair(Of String, String) In DatDic
                If Not XdaDic.ContainsKey(FldVal.Key) Then
                    XdaDic.Add(FldVal.Key, FldVal.Value)
                Else
                    XdaDic(FldVal.Key) = DatDic.Item(FldVal.Key)
                End If
            Next
            SupExtEntity.SetExtended(XdaEnt, XdaDic, "DSMW_XDATA")
        End If
#End If
    End Function

    Public Sub TableCheck(DatKey As String, OidLst As List(Of ObjectId))
    End Sub

    ''' <summary>
    ''' Returns at most one key, "XD¦DSMW_XDATA", and only when the application is registered. An
    ''' invalid id, such as ObjectId.Null, asks whether any entity in the drawing carries the data.
    ''' A valid id asks only about that entity.
    ''' </summary>
    Public Function TableList(EntOid As ObjectId) As List(Of String)
#If Nanocad <> 1 Then
        TableList = New List(Of String)
        Dim RegTbl As RegAppTable = ActDbs.RegAppTableId.GetObject(OpenMode.ForRead)                            'Get regapps
        If RegTbl.Has(XdaNam) Then                                                                              'Select data
            If Not EntOid.IsValid Then
                Dim FilLst As New List(Of TypedValue)
                FilLst.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), XdaNam))
                Dim Selfil As New SelectionFilter(FilLst.ToArray)
                Dim Prosel As PromptSelectionResult = ActEdt.SelectAll(Selfil)   'Selection check
                If Prosel.Value IsNot Nothing Then
                    TableList.Add("XD" & "¦" & XdaNam.ToUpper)
                End If
            Else
                Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
                If XdaEnt.GetXDataForApplication(XdaNam) IsNot Nothing Then
                    TableList.Add("XD" & "¦" & XdaNam.ToUpper)
                End If
            End If
        End If
#End If
    End Function

    ''' <summary>
    ''' A valid id clears just that entity's data. An invalid id clears the data from every entity
    ''' and then deletes the application record from the drawing. It returns True when the prefix is
    ''' "XD" and either the entity was valid or the application was registered.
    ''' </summary>
    Public Function TableRemove(DatKey As String, EntOid As ObjectId) As Boolean
#If Nanocad <> 1 Then
        TableRemove = False
        Dim TblFix As String = DatKey.Substring(0, 2)
        Dim TblNam As String = DatKey.Substring(3)

        If TblFix = "XD" Then
            If EntOid.IsValid Then
                Dim XdaEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
                ' A buffer holding only the application name drops all XData of that application
                ' from the entity.
                XdaEnt.XData = New ResultBuffer(New TypedValue() {New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), XdaNam)})
                TableRemove = True
            Else
                Dim RegOid As ObjectId = ActDbs.RegAppTableId
                Dim RegTbl As RegAppTable = RegOid.GetObject(OpenMode.ForRead)
                If RegTbl.Has(XdaNam) Then
                    'Clear data
                    Dim FilLst As New List(Of TypedValue)
                    FilLst.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), XdaNam))
                    Dim Selfil As New SelectionFilter(FilLst.ToArray)
                    Dim Prosel As PromptSelectionResult = ActEdt.SelectAll(Selfil)
                    If Prosel.Value IsNot Nothing Then
                        ' One buffer, holding just the application name, is reused for every
                        ' selected entity.
                        Dim rb As New ResultBuffer
                        rb.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), XdaNam))
                        Dim EntArr() As ObjectId = Prosel.Value.GetObjectIds
                        For Each SelOid As ObjectId In EntArr
                            Dim XdaEnt As Entity = SelOid.GetObject(OpenMode.ForWrite)
                            XdaEnt.XData = rb
                        Next
                    End If

                    'Remove regapp
                    Dim TblRec As RegAppTableRecord
                    Dim l1ObjColAll As New ObjectIdCollection
                    RegOid = RegTbl(XdaNam)
                    TblRec = RegOid.GetObject(OpenMode.ForWrite)     'Get table record
                    l1ObjColAll.Add(TblRec.ObjectId) '(1) 1st level symbol items
                    ' After Purge, the collection holds the record only if it is unreferenced, and
                    ' only then is it erased.
                    ActDbs.Purge(l1ObjColAll)                   'Add RegApp to purge collection
                    If l1ObjColAll.Count > 0 Then
                        For Each Oid As ObjectId In l1ObjColAll
                            Oid.GetObject(OpenMode.ForWrite).Erase()
                        Next
                    End If
                    TableRemove = True
                End If
            End If
        End If
#End If
    End Function

    ''' <summary>
    ''' Splits both keys the same way as the other methods, which needs both to be at least three
    ''' characters long. It returns False for every input and changes no data.
    ''' </summary>
    Public Function TableRename(OldKey As String, NewKey As String) As Boolean
        TableRename = False
        Dim TblFix1 As String = OldKey.Substring(0, 2)
        Dim TblNam1 As String = OldKey.Substring(3)
        Dim TblFix2 As String = NewKey.Substring(0, 2)
        Dim TblNam2 As String = NewKey.Substring(3)

        If TblFix1.Equals(TblFix2) Then
            Dim TblFix As String = TblFix1
            If TblFix = "XD" Then
                'Feature not available
                TableRename = False
            End If
        End If
    End Function

End Module
