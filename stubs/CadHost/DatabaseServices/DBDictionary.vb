' Stand-in for the CAD host (not the real host API): dictionaries, xrecords and groups.
Namespace Teigha.DatabaseServices

    ''' <summary>One entry of a dictionary: its key and the id of the object filed under it.</summary>
    Partial Public Structure DBDictionaryEntry
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As ObjectId

        Public Sub New(key As String, value As ObjectId)
            Me.Key = key : Me.Value = value
        End Sub

        ''' <summary>The entry as a DictionaryEntry (Key a String, Value an ObjectId).</summary>
        Public Shared Widening Operator CType(entry As DBDictionaryEntry) As DictionaryEntry
            Return New DictionaryEntry(entry.Key, entry.Value)
        End Operator
    End Structure

    ''' <summary>Steps through the live entries of a dictionary, in the order they were added.</summary>
    Partial Public Class DbDictionaryEnumerator
        Inherits HostEnumerator(Of DBDictionaryEntry)
        Implements IDictionaryEnumerator

        Friend Sub New(entries As List(Of DBDictionaryEntry))
            MyBase.New(entries)
        End Sub

        ''' <summary>The current entry as a DictionaryEntry, for non-generic callers.</summary>
        Protected Overrides ReadOnly Property CurrentObject As Object
            Get
                Return CType(Current, DictionaryEntry)
            End Get
        End Property

        Public ReadOnly Property Entry As DictionaryEntry Implements IDictionaryEnumerator.Entry
            Get
                Return Current
            End Get
        End Property

        Public ReadOnly Property Key As Object Implements IDictionaryEnumerator.Key
            Get
                Return Current.Key
            End Get
        End Property

        Public ReadOnly Property Value As Object Implements IDictionaryEnumerator.Value
            Get
                Return Current.Value
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Objects filed by key (without regard to case). The dictionary owns them; an entry whose
    ''' object is erased no longer counts.
    ''' </summary>
    Partial Public Class DBDictionary
        Inherits DBObject
        Implements IEnumerable(Of DBDictionaryEntry)

        Private Ents As New List(Of KeyValuePair(Of String, ObjectId))

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "DICTIONARY"
            End Get
        End Property

        Private Function LiveIndex(key As String) As Integer
            Return Ents.FindIndex(Function(Kv) String.Equals(Kv.Key, key, StringComparison.OrdinalIgnoreCase) AndAlso Not Kv.Value.IsErased)
        End Function

        ''' <summary>The live entries.</summary>
        Friend Function LiveEntries() As List(Of DBDictionaryEntry)
            Return Ents.Where(Function(Kv) Not Kv.Value.IsErased).Select(Function(Kv) New DBDictionaryEntry(Kv.Key, Kv.Value)).ToList()
        End Function

        ''' <summary>
        ''' Files the object under the key, putting it in the drawing if it is new, and returns its id.
        ''' A key already used is replaced and its old object erased. The key "*" (or "*" and a
        ''' letter) gets a made-up anonymous key.
        ''' </summary>
        Public Function SetAt(searchKey As String, newValue As DBObject) As ObjectId
            If ObjectId.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            If String.IsNullOrEmpty(searchKey) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidKey)
            AssertWriteEnabled()
            If searchKey = "*" OrElse (searchKey.Length = 2 AndAlso searchKey(0) = "*"c AndAlso Char.IsLetter(searchKey(1))) Then searchKey = AnonymousKey(If(searchKey.Length = 2, searchKey, "*A"))
            Dim Db As Database = Database
            Dim Old As Integer = LiveIndex(searchKey)
            If Old >= 0 Then
                Dim OldId As ObjectId = Ents(Old).Value
                If OldId = newValue.ObjectId Then Return OldId
                Dim OldObj As DBObject = Db.OpenObject(OldId, OpenMode.ForWrite, False, Db.TransactionManager.TopTransaction)
                OldObj.Erase()
                Ents.RemoveAt(Old)
            End If
            Dim Id As ObjectId
            If newValue.ObjectId.IsNull Then
                Id = Db.AddObject(newValue, ObjectId)
            Else
                Id = newValue.ObjectId
                newValue.OwnerId = ObjectId
            End If
            Ents.RemoveAll(Function(Kv) Kv.Value = Id)
            Ents.Add(New KeyValuePair(Of String, ObjectId)(searchKey, Id))
            Return Id
        End Function

        ''' <summary>Files an object already in the drawing under a key (no checks).</summary>
        Friend Sub PutEntry(key As String, id As ObjectId)
            Ents.Add(New KeyValuePair(Of String, ObjectId)(key, id))
        End Sub

        ''' <summary>The first unused key of the form prefix and a number (*A1, *A2, ...).</summary>
        Private Function AnonymousKey(prefix As String) As String
            Dim N As Integer = 1
            While Ents.Any(Function(Kv) String.Equals(Kv.Key, prefix & N, StringComparison.OrdinalIgnoreCase))
                N += 1
            End While
            Return prefix.ToUpperInvariant() & N
        End Function

        ''' <summary>The id filed under the key; throws eKeyNotFound when there is none.</summary>
        Public Function GetAt(key As String) As ObjectId
            Dim Idx As Integer = LiveIndex(key)
            If Idx < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
            Return Ents(Idx).Value
        End Function

        Default Public ReadOnly Property Item(key As String) As ObjectId
            Get
                Return GetAt(key)
            End Get
        End Property

        Public Function Contains(key As String) As Boolean
            Return LiveIndex(key) >= 0
        End Function

        Public Function Contains(id As ObjectId) As Boolean
            Return Ents.Any(Function(Kv) Kv.Value = id AndAlso Not id.IsErased)
        End Function

        ''' <summary>Takes the entry out and returns its id; the object itself stays in the drawing.</summary>
        Public Function Remove(key As String) As ObjectId
            AssertWriteEnabled()
            Dim Idx As Integer = LiveIndex(key)
            If Idx < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
            Dim Id As ObjectId = Ents(Idx).Value
            Ents.RemoveAt(Idx)
            Return Id
        End Function

        Public Sub Remove(id As ObjectId)
            AssertWriteEnabled()
            Dim Idx As Integer = Ents.FindIndex(Function(Kv) Kv.Value = id)
            If Idx < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
            Ents.RemoveAt(Idx)
        End Sub

        ''' <summary>Changes an entry's key; the new key must not be in use.</summary>
        Public Sub SetName(oldName As String, newName As String)
            AssertWriteEnabled()
            Dim Idx As Integer = LiveIndex(oldName)
            If Idx < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
            If String.IsNullOrEmpty(newName) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidKey)
            Dim Other As Integer = LiveIndex(newName)
            If Other >= 0 AndAlso Other <> Idx Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateKey)
            Ents(Idx) = New KeyValuePair(Of String, ObjectId)(newName, Ents(Idx).Value)
        End Sub

        ''' <summary>The key the object is filed under; throws eKeyNotFound when it is not in this dictionary.</summary>
        Public Function NameAt(id As ObjectId) As String
            Dim Idx As Integer = Ents.FindIndex(Function(Kv) Kv.Value = id)
            If Idx < 0 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
            Return Ents(Idx).Key
        End Function

        Friend Function TryNameAt(id As ObjectId) As String
            Dim Idx As Integer = Ents.FindIndex(Function(Kv) Kv.Value = id)
            Return If(Idx < 0, Nothing, Ents(Idx).Key)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return LiveEntries().Count
            End Get
        End Property

        Public Function GetEnumerator() As DbDictionaryEnumerator
            Return New DbDictionaryEnumerator(LiveEntries())
        End Function

        Private Function GetEnumeratorOfT() As IEnumerator(Of DBDictionaryEntry) Implements IEnumerable(Of DBDictionaryEntry).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As DBDictionary = DirectCast(MyBase.CloneForUndo(), DBDictionary)
            Copy.Ents = New List(Of KeyValuePair(Of String, ObjectId))(Ents)
            Return Copy
        End Function
    End Class

    ''' <summary>A record of typed values filed in a dictionary.</summary>
    Partial Public Class Xrecord
        Inherits DBObject

        Private Vals As New List(Of TypedValue)

        Public Sub New()
        End Sub

        ''' <summary>The values: reading gives a copy, setting replaces them all.</summary>
        Public Property Data As ResultBuffer
            Get
                Return New ResultBuffer(Vals.ToArray())
            End Get
            Set(value As ResultBuffer)
                AssertWriteEnabled()
                Vals = If(value Is Nothing, New List(Of TypedValue), value.AsArray().ToList())
            End Set
        End Property

        Public Property XlateReferences As Boolean = True

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "XRECORD"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Xrecord = DirectCast(MyBase.CloneForUndo(), Xrecord)
            Copy.Vals = New List(Of TypedValue)(Vals)
            Return Copy
        End Function
    End Class

    ''' <summary>
    ''' A named set of entities, filed in the group dictionary (its name is its key there). Each
    ''' member gets the group as a persistent reactor.
    ''' </summary>
    Partial Public Class Group
        Inherits DBObject

        Private Members As New List(Of ObjectId)
        Private Lit As Boolean

        Public Sub New()
        End Sub

        Public Sub New(grpDesc As String, selectable As Boolean)
            Description = grpDesc : Me.Selectable = selectable
        End Sub

        Public Property Description As String = ""
        Public Property Selectable As Boolean = True

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "GROUP"
            End Get
        End Property

        Private Function OwnerDictionary() As DBDictionary
            If ObjectId.IsNull OrElse OwnerId.IsNull Then Return Nothing
            Return TryCast(Database.Lookup(OwnerId.H), DBDictionary)
        End Function

        ''' <summary>The group's key in its dictionary; setting it renames the entry.</summary>
        Public Property Name As String
            Get
                Dim Dic As DBDictionary = OwnerDictionary()
                If Dic Is Nothing Then Return ""
                Return If(Dic.TryNameAt(ObjectId), "")
            End Get
            Set(value As String)
                Dim Dic As DBDictionary = OwnerDictionary()
                If Dic Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
                AssertWriteEnabled()
                Dim Db As Database = Database
                Dic = DirectCast(Db.OpenObject(Dic.ObjectId, OpenMode.ForWrite, False, Db.TransactionManager.TopTransaction), DBDictionary)
                Dic.SetName(Dic.NameAt(ObjectId), value)
            End Set
        End Property

        ''' <summary>True for a group with a made-up name (*A1, ...).</summary>
        Public ReadOnly Property IsAnonymous As Boolean
            Get
                Return Name.StartsWith("*")
            End Get
        End Property

        ''' <summary>Gives the group a made-up name (*A and a number).</summary>
        Public Sub SetAnonymous()
            Dim Dic As DBDictionary = OwnerDictionary()
            If Dic Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            If IsAnonymous Then Return
            Dim N As Integer = 1
            While Dic.Contains("*A" & N) : N += 1 : End While
            Name = "*A" & N
        End Sub

        Public Sub Append(id As ObjectId)
            AssertWriteEnabled()
            If id.IsNull OrElse Members.Contains(id) Then Return
            Members.Add(id)
            SetReactor(id, True)
        End Sub

        Public Sub Append(ids As ObjectIdCollection)
            For Each Id As ObjectId In ids : Append(Id) : Next
        End Sub

        Public Sub Remove(id As ObjectId)
            AssertWriteEnabled()
            If Members.Remove(id) Then SetReactor(id, False)
        End Sub

        Public Sub Remove(ids As ObjectIdCollection)
            For Each Id As ObjectId In ids : Remove(Id) : Next
        End Sub

        ''' <summary>Empties the group.</summary>
        Public Sub Clear()
            AssertWriteEnabled()
            For Each MemId In Members.ToList() : SetReactor(MemId, False) : Next
            Members.Clear()
        End Sub

        ''' <summary>Adds or removes this group as a persistent reactor of a member.</summary>
        Private Sub SetReactor(id As ObjectId, add As Boolean)
            If ObjectId.IsNull OrElse id.Db Is Nothing Then Return
            Dim Obj As DBObject = id.Db.Lookup(id.H)
            If Obj Is Nothing Then Return
            id.Db.TransactionManager.TopTransaction?.RecordModified(Obj)
            If add Then Obj.AddReactorLate(ObjectId) Else Obj.RemoveReactorLate(ObjectId)
        End Sub

        ''' <summary>The ids of the live members, in the order they were added.</summary>
        Public Function GetAllEntityIds() As ObjectId()
            Return Members.Where(Function(Id) Not Id.IsErased).ToArray()
        End Function

        Public ReadOnly Property NumEntities As Integer
            Get
                Return GetAllEntityIds().Length
            End Get
        End Property

        Public Function Has(entity As Entity) As Boolean
            Return entity IsNot Nothing AndAlso Members.Contains(entity.ObjectId) AndAlso Not entity.IsErased
        End Function

        ''' <summary>Shows the members highlighted or not (a display state only).</summary>
        Public Sub SetHighlight(doIt As Boolean)
            Lit = doIt
        End Sub

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Group = DirectCast(MyBase.CloneForUndo(), Group)
            Copy.Members = New List(Of ObjectId)(Members)
            Return Copy
        End Function
    End Class

End Namespace
