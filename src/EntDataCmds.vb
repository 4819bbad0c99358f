' Editor commands that manage attribute data attached to drawing objects through EntityData. They
' split or explode objects and carry the data onto the pieces, copy data from one object to
' others, blank or remove it, set elevation from a field, and search or highlight objects by their
' data. Each command prompts the user first, then opens one transaction on the active database,
' reads or writes through EntityData by ObjectId and table name, and commits. EntityData.TableList
' gives the table names on an object, and GetDataDict and SetDataDict read and write a
' field-name-to-value dictionary for one table. Selections filter on DxfCode.Start "*", so the
' filter puts no limit on entity type.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports GlobalSupport.SupportExtensions
Imports DotNetSupp

Public Module EntDataCmds

    ''' <summary>
    ''' Splits a curve at one or two picked points, adds the pieces to model space, copies every
    ''' data table of the source onto each piece, then erases the source.
    ''' </summary>
    Public Sub Break()
        ActEdt.SetCommandHelp("")
        Dim PromptEntityOptions1 As New PromptEntityOptions(vbLf + "DS> Select Object to Break:")
        PromptEntityOptions1.SetRejectMessage(vbLf + "DS> Selection Error !")
        Dim entityRes1 As PromptEntityResult = ActEdt.GetEntity(PromptEntityOptions1)
        If entityRes1.Status <> PromptStatus.OK Then Exit Sub
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MSpace1 As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            ' Opened for write because the curve is erased later; any object that is not a Curve
            ' is refused here.
            Dim Curve1 As Curve = TryCast(entityRes1.ObjectId.GetObject(OpenMode.ForWrite), Curve)
            If Curve1 Is Nothing Then
                EchoString(ActEdt, "DS> Selected object is not linear !!!", True)
                ' Commit only ends the transaction before leaving, because nothing has been
                ' changed at this point.
                trx1.Commit() : Exit Sub
            End If
            Dim PromptPointOptions1 As New PromptPointOptions(vbCrLf + "DS> First Break Point:")
            Dim PointResult1 As PromptPointResult = ActEdt.GetPoint(PromptPointOptions1)
            If PointResult1.Status <> PromptStatus.OK Then trx1.Commit() : Exit Sub
            Dim PromptPointOptions2 As New PromptPointOptions(vbCrLf + "DS> Second Break Point:")
            Dim PointResult2 As PromptPointResult = ActEdt.GetPoint(PromptPointOptions2)
            If PointResult2.Status <> PromptStatus.OK Then trx1.Commit() : Exit Sub
            Try
                ' Table names are read while the source still exists, because each piece copies
                ' its data from the source ObjectId.
                Dim sDatKeys As List(Of String) = EntityData.TableList(entityRes1.ObjectId)
                ' With extend False a pick beyond the end of the curve is pulled back to the
                ' nearest point on the curve itself.
                Dim bPnt1 As Point3d = Curve1.GetClosestPointTo(PointResult1.Value, False)
                Dim bPnt2 As Point3d = Curve1.GetClosestPointTo(PointResult2.Value, False)
                Dim Point3dCollection1 As New Point3dCollection
                Point3dCollection1.Add(bPnt1)
                ' Two equal points give one split point and so two pieces, and two distinct points
                ' give up to three. For example, picks at 2 and 5 on a line from 0 to 10 give 0-2,
                ' 2-5 and 5-10.
                If bPnt1.Equals(bPnt2) = False Then Point3dCollection1.Add(bPnt2)
                Dim DBObjectCollection1 As DBObjectCollection = Curve1.GetSplitCurves(Point3dCollection1)
                If DBObjectCollection1.Count > 0 Then
                    For Each Entity1 As DBObject In DBObjectCollection1
                        MSpace1.AppendEntity(Entity1)
                        trx1.AddNewlyCreatedDBObject(Entity1, True)
                        For Each sDatKey As String In sDatKeys
                            ' Each table is read again from the original object and written whole
                            ' onto the new piece.
                            Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(entityRes1.ObjectId, sDatKey)
                            EntityData.SetDataDict(Entity1.ObjectId, sDatKey, DataD1)
                        Next
                    Next Entity1
                End If
                ' The source is removed only after every piece has received its data.
                Curve1.Erase() : Curve1.Dispose()
            Catch ex As Exception
            End Try
            trx1.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Copies the data of one picked source object onto each object in a second selection, through
    ''' EntityData.CopyData.
    ''' </summary>
    Public Sub Copy()
        ActEdt.SetCommandHelp("")
        Dim PromptEntityOptions1 As New PromptEntityOptions(vbLf + "DS> Select Source Object:")
        Dim entityRes1 As PromptEntityResult = ActEdt.GetEntity(PromptEntityOptions1)
        If entityRes1.Status <> PromptStatus.OK Then Exit Sub
        ActEdt.WriteMessage(vbLf + "DS> Select Target Objects ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes1 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes1.Status <> PromptStatus.OK Then Exit Sub
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Each target is handled on its own, so a source that is also in the target set is
            ' passed to CopyData as its own target.
            For Each ObjId As ObjectId In selectionRes1.Value.GetObjectIds
                EntityData.CopyData(entityRes1.ObjectId, ObjId)
            Next
            trx1.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' For each table on each selected object, either removes the table or keeps it with every
    ''' field value set to an empty string. The Yes/No answer is kept in the registry under
    ''' MapWorks, EntDatDel, RemFld.
    ''' </summary>
    Public Sub Delete()
        ActEdt.SetCommandHelp("")
        Dim sCommand As String = "EntDatDel"
        ActEdt.WriteMessage(vbLf + "DS> Select Objects ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes2 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes2.Status <> PromptStatus.OK Then Exit Sub
        Dim PromptKeywordOptions1 As New PromptKeywordOptions(vbCrLf + "DS> Remove Field Names:")
        PromptKeywordOptions1.Keywords.Add("Yes")
        PromptKeywordOptions1.Keywords.Add("No")
        ' The last stored answer becomes the default, and it is "No" when nothing has been stored
        ' yet.
        PromptKeywordOptions1.Keywords.Default = CStr(GenRegistry.RegGetValue("MapWorks", sCommand, "RemFld", "No"))
        Dim PromptResult1 As PromptResult = ActEdt.GetKeywords(PromptKeywordOptions1)
        If PromptResult1.Status <> PromptStatus.OK Then Exit Sub
        Dim iDatCnt As Integer = 0
        ' Stored before any change is made, so a later cancel or failure still keeps the new
        ' default.
        GenRegistry.RegPutValue("MapWorks", sCommand, "RemFld", PromptResult1.StringResult)
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each ObjId As ObjectId In selectionRes2.Value.GetObjectIds
                Dim sDatKeys As List(Of String) = EntityData.TableList(ObjId)
                For Each sDatKey As String In sDatKeys
                    ' Read before any removal, so the field names are still known when values are
                    ' blanked.
                    Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, sDatKey)
                    If PromptResult1.StringResult = "Yes" Then EntityData.TableRemove(sDatKey, ObjId)
                    If PromptResult1.StringResult = "No" Then
                        ' Field names are kept and values are blanked. For example, {Name: "A",
                        ' Type: "B"} becomes {Name: "", Type: ""}.
                        Dim DataD2 As New Dictionary(Of String, String)
                        For Each kvPair As KeyValuePair(Of String, String) In DataD1
                            DataD2.Add(kvPair.Key, "")
                        Next kvPair
                        EntityData.SetDataDict(ObjId, sDatKey, DataD2)
                    End If
                    ' Counts tables, not objects. An object with two tables adds 2 to the total
                    ' shown in the message.
                    iDatCnt += 1
                Next sDatKey
            Next ObjId
            trx1.Commit()
        End Using
        EchoString(ActEdt, "DS> Object data modified on " + iDatCnt.ToString + " objects.", True)
    End Sub

    ''' <summary>
    ''' Lets the user pick one field, then sets the elevation of each selected object to that
    ''' field's value converted to a Double.
    ''' </summary>
    Public Sub Elevate()
        ActEdt.SetCommandHelp("")
        ActEdt.WriteMessage(vbLf + "DS> Select Objects ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes2 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes2.Status <> PromptStatus.OK Then Exit Sub
        Dim iElevCnt As Integer = 0
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MSpace1 As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            ' Called with ObjectId.Null, not a selected object. Only the first name returned is
            ' used, both for the field list and for reading each object's data.
            Dim sDatKeys As List(Of String) = EntityData.TableList(ObjectId.Null)
            ' Leaving here disposes the transaction without a commit, and nothing has been changed
            ' yet.
            If sDatKeys.Count = 0 Then Exit Sub
            Dim sList As List(Of String) = GenDataTable.Names(EntityData.FieldList(sDatKeys(0)))
            sList.Sort()
            Dim PromptIntegerResult1 As PromptIntegerResult = ListSelect(ActEdt, sList, "Enter Choice")
            ' The choice is one-based. With three sorted fields, choice 2 selects sList(1), and a
            ' choice of 4 ends the command.
            If PromptIntegerResult1.Status <> PromptStatus.OK OrElse PromptIntegerResult1.Value > sList.Count Then Exit Sub
            Dim sKey As String = sList(PromptIntegerResult1.Value - 1)
            For Each ObjId As ObjectId In selectionRes2.Value.GetObjectIds
                Dim Entity1 As Entity = ObjId.GetObject(OpenMode.ForWrite)
                Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, sDatKeys(0))
                ' Objects whose dictionary lacks the chosen field are left as they are and are not
                ' counted.
                If DataD1.ContainsKey(sKey) Then
                    Dim dElev As Double = GenStrings.ToDouble(DataD1(sKey))
                    SupExtEntity.SetElevation(Entity1, dElev)
                    iElevCnt += 1
                End If
            Next ObjId
            trx1.Commit()
            If iElevCnt > 0 Then EchoString(ActEdt, "DS> Total of (" & iElevCnt & ") Objects Elevated.", True)
        End Using
    End Sub

    ''' <summary>
    ''' Explodes each selected object, adds the pieces to model space, copies the source's data onto
    ''' each piece, and erases the source only when pieces were produced.
    ''' </summary>
    Public Sub Explode()
        ActEdt.SetCommandHelp("")
        ActEdt.WriteMessage(vbLf + "DS> Select Objects to Explode ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes2 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes2.Status <> PromptStatus.OK Then Exit Sub
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MSpace1 As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            For Each ObjId As ObjectId In selectionRes2.Value.GetObjectIds
                Dim SFigure1 As Entity = ObjId.GetObject(OpenMode.ForWrite)
                ' Table names are read before exploding, while the source is still intact.
                Dim sDatKeys As List(Of String) = EntityData.TableList(ObjId)
                ' An exception for one object skips the rest of its handling, and the loop moves
                ' on to the next object.
                Try
                    Dim DBObjectCollection1 As New DBObjectCollection
                    SFigure1.Explode(DBObjectCollection1)
                    If DBObjectCollection1.Count > 0 Then
                        For Each Entity1 As DBObject In DBObjectCollection1
                            MSpace1.AppendEntity(Entity1) : trx1.AddNewlyCreatedDBObject(Entity1, True)
                            For Each sDatKey As String In sDatKeys
                                Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, sDatKey)
                                ' CopyData takes the whole source object, so it repeats once per
                                ' table name with the same arguments. A source with no tables
                                ' passes nothing on to its pieces.
                                EntityData.CopyData(ObjId, Entity1.ObjectId)
                            Next sDatKey
                        Next Entity1
                        ' Erased only when Explode returned pieces, so objects that produce
                        ' nothing stay in the drawing.
                        SFigure1.Erase()
                    End If
                Catch ex As Exception
                End Try
            Next ObjId
            trx1.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Selects the objects that have any field whose name matches a Like pattern and whose value
    ''' contains the search text, ignoring case.
    ''' </summary>
    Public Sub FindValue()
        ActEdt.SetCommandHelp("")
        ActEdt.WriteMessage(vbLf + "DS> Select Objects to Evaluate ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes1 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes1.Status <> PromptStatus.OK Then Exit Sub
        Dim PromptStringOptions1 As New PromptStringOptions(vbCrLf + "DS> Field Name: ")
        ' The default "*" matches every field name under the Like operator.
        PromptStringOptions1.DefaultValue = "*"
        Dim StringResult1 As PromptResult = ActEdt.GetString(PromptStringOptions1)
        If StringResult1.Status <> PromptStatus.OK Then Exit Sub
        Dim PromptStringOptions2 As New PromptStringOptions(vbCrLf + "DS> Field Value: ")
        ' Spaces are allowed so that values with spaces can be searched for.
        PromptStringOptions2.AllowSpaces = True
        Dim StringResult2 As PromptResult = ActEdt.GetString(PromptStringOptions2)
        If StringResult2.Status <> PromptStatus.OK Then Exit Sub
        Dim sValue As String = StringResult2.StringResult
        Dim ObjIdList1 As New List(Of ObjectId)
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim MSpace As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            For Each ObjId As ObjectId In selectionRes1.Value.GetObjectIds
                Dim sDatKeys As List(Of String) = EntityData.TableList(ObjId)
                For Each sDatKey As String In sDatKeys
                    Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, sDatKey)
                    If DataD1.Count > 0 Then
                        For Each kvPair As KeyValuePair(Of String, String) In DataD1
                            Dim sName As String = kvPair.Key : Dim sData As String = kvPair.Value
                            ' Both sides are upper-cased before Contains. For example, the value
                            ' "Elev 12" matches the search text "elev". An empty search text
                            ' matches every field whose name fits the pattern.
                            If sName Like StringResult1.StringResult AndAlso sData.ToUpper.Contains(sValue.ToUpper) Then
                                ' An object is added once for each matching field, so the count
                                ' shown can be larger than the number of distinct objects.
                                ObjIdList1.Add(ObjId)
                            End If
                        Next kvPair
                    End If
                Next sDatKey
            Next ObjId
            trx1.Commit()
        End Using
        If ObjIdList1.Count > 0 Then
            SetSelection(ActEdt, ObjIdList1)
            EchoString(ActEdt, "DS> Total of (" & ObjIdList1.Count & ") Figures Selected", True)
        Else
            EchoString(ActEdt, "DS> No Qualifying Figures Found !!!", True)
        End If
    End Sub

    ''' <summary>
    ''' Highlights the selected objects that carry data ("Present") or that carry none ("Absent"),
    ''' and unhighlights the rest. Highlighting changes only the display.
    ''' </summary>
    Public Sub Highlight()
        ActEdt.SetCommandHelp("")
        Dim PromptKeywordOptions1 As New PromptKeywordOptions(vbCrLf + "DS> Highlight Objects with Entity Data:")
        PromptKeywordOptions1.Keywords.Add("Absent")
        PromptKeywordOptions1.Keywords.Add("Present")
        PromptKeywordOptions1.Keywords.Default = "Present"
        Dim PromptResult1 As PromptResult = ActEdt.GetKeywords(PromptKeywordOptions1)
        If PromptResult1.Status <> PromptStatus.OK Then Exit Sub
        ActEdt.SetCommandHelp("")
        ActEdt.WriteMessage(vbLf + "DS> Select Objects to Evaluate ...")
        Dim FType1 As New List(Of TypedValue)
        FType1.Add(New TypedValue(DxfCode.Start, "*"))
        Dim SelFil As New SelectionFilter(FType1.ToArray)
        Dim selectionRes2 As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If selectionRes2.Status <> PromptStatus.OK Then Exit Sub
        Dim iSelCnt As Integer = 0
        Using trx1 As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each ObjId As ObjectId In selectionRes2.Value.GetObjectIds
                ' Starts True for "Absent", so an object with no tables, or with only empty
                ' tables, qualifies without entering the branch below.
                Dim bSelect As Boolean = (PromptResult1.StringResult = "Absent")
                Dim sDatKeys As List(Of String) = EntityData.TableList(ObjId)
                For Each sDatKey As String In sDatKeys
                    Dim DataD1 As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, sDatKey)
                    ' Only a non-empty dictionary changes the flag. Under "Present" the flag
                    ' becomes True, and under "Absent" it becomes False because the count here is
                    ' never 0. For example, one table with one field gives True for "Present" and
                    ' False for "Absent".
                    If DataD1.Count > 0 Then
                        Select Case PromptResult1.StringResult
                            Case "Present" : bSelect = IIf(DataD1.Count > 0, True, False)
                            Case "Absent" : bSelect = IIf(DataD1.Count = 0, True, False) : Exit Select
                        End Select
                    End If
                Next sDatKey
                Dim Entity1 As Entity = ObjId.GetObject(OpenMode.ForWrite)
                ' Objects that do not qualify are unhighlighted, which clears any earlier
                ' highlight on them.
                If bSelect = True Then Entity1.Highlight() Else Entity1.Unhighlight()
                ' Counts only the objects that were highlighted, and that number is echoed at the
                ' end.
                iSelCnt += IIf(bSelect = True, 1, 0)
            Next ObjId
            trx1.Commit()
        End Using
        EchoString(ActEdt, "DS> " + iSelCnt.ToString + " Qualifying Objects Found.", True)
    End Sub

End Module
