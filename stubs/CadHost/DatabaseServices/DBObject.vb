' Stand-in for the CAD host (not the real host API): objects of the drawing database.
Namespace Teigha.DatabaseServices

    Public Enum AnnotativeStates
        [False] = 0
        [True] = 1
        NotApplicable = 2
    End Enum

    ''' <summary>An object of a drawing: identity, owner, erased flag, extended data and extension dictionary.</summary>
    Partial Public Class DBObject
        Inherits Teigha.GraphicsInterface.Drawable

        Private ObjOid As ObjectId
        Private Owner As ObjectId
        Private Erased As Boolean
        ''' <summary>Extended data by application name, each list holding the values after the 1001 name.</summary>
        Private XDat As New List(Of KeyValuePair(Of String, List(Of TypedValue)))
        Private ExtDic As ObjectId
        Private Reacts As New List(Of ObjectId)
        Friend OpenedAs As OpenMode = OpenMode.ForWrite

        Protected Sub New()
        End Sub

        ''' <summary>The DXF name of the object's class (RXClass.DxfName).</summary>
        Friend Overridable ReadOnly Property DxfName As String
            Get
                Return Me.GetType().Name.ToUpperInvariant()
            End Get
        End Property

        Friend Sub SetIdentity(id As ObjectId, owner As ObjectId)
            Me.ObjOid = id : Me.Owner = owner
        End Sub

        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return ObjOid
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return ObjOid.Db
            End Get
        End Property

        Public Property OwnerId As ObjectId
            Get
                Return Owner
            End Get
            Friend Set(value As ObjectId)
                Owner = value
            End Set
        End Property

        Public ReadOnly Property Handle As Handle
            Get
                Return ObjOid.Handle
            End Get
        End Property

        ''' <summary>The runtime class of the object (AcDbLine, LINE).</summary>
        Public ReadOnly Property ObjectClass As Teigha.Runtime.RXClass
            Get
                Return Teigha.Runtime.RXClass.ForType(Me.GetType(), Me)
            End Get
        End Property

        Public Function GetRXClass() As Teigha.Runtime.RXClass
            Return ObjectClass
        End Function

        Public ReadOnly Property IsErased As Boolean
            Get
                Return Erased
            End Get
        End Property

        Public ReadOnly Property IsNewObject As Boolean
            Get
                Return ObjOid.IsNull
            End Get
        End Property

        Public ReadOnly Property IsWriteEnabled As Boolean
            Get
                Return OpenedAs = OpenMode.ForWrite OrElse ObjOid.IsNull
            End Get
        End Property

        Public ReadOnly Property IsReadEnabled As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Throws eNotOpenForWrite when a database object opened for read is being changed.</summary>
        Protected Friend Sub AssertWriteEnabled()
            If Not IsWriteEnabled Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotOpenForWrite)
        End Sub

        Public Sub UpgradeOpen()
            If ObjOid.IsNull OrElse OpenedAs = OpenMode.ForWrite Then Return
            ObjOid.Db.OpenObject(ObjOid, OpenMode.ForWrite, True, ObjOid.Db.TransactionManager.TopTransaction)
        End Sub

        Public Sub DowngradeOpen()
            If Not ObjOid.IsNull Then OpenedAs = OpenMode.ForRead
        End Sub

        Public Sub [Erase]()
            [Erase](True)
        End Sub

        ''' <summary>Erases the object (or brings it back with False); an erased object is skipped by its owner's lists.</summary>
        Public Sub [Erase](eraseIt As Boolean)
            If Erased = eraseIt Then Return
            AssertWriteEnabled()
            Erased = eraseIt
            If eraseIt AndAlso ObjOid.Db IsNot Nothing Then ObjOid.Db.RaiseErased(Me)
        End Sub

        ''' <summary>All extended data: for each application a 1001 name followed by its values.</summary>
        Public Property XData As ResultBuffer
            Get
                If XDat.Count = 0 Then Return Nothing
                Dim Rb As New ResultBuffer()
                For Each App In XDat
                    Rb.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, App.Key))
                    For Each Tv In App.Value : Rb.Add(Tv) : Next
                Next
                Return Rb
            End Get
            Set(value As ResultBuffer)
                ' Each application named replaces its own data; an application with no values is removed.
                If value Is Nothing Then Return
                AssertWriteEnabled()
                Dim Groups As New List(Of KeyValuePair(Of String, List(Of TypedValue)))
                For Each Tv As TypedValue In value
                    If Tv.TypeCode = DxfCode.ExtendedDataRegAppName Then
                        Groups.Add(New KeyValuePair(Of String, List(Of TypedValue))(CStr(Tv.Value), New List(Of TypedValue)))
                    ElseIf Groups.Count > 0 Then
                        Groups(Groups.Count - 1).Value.Add(Tv)
                    Else
                        Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Extended data must start with a 1001 application name.")
                    End If
                Next
                Dim Db As Database = ObjOid.Db
                If Db IsNot Nothing Then
                    For Each Grp In Groups
                        If Not Db.RegAppNameExists(Grp.Key) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.RegisteredApplicationIdNotFound, "Application " & Grp.Key & " is not registered.")
                    Next
                End If
                For Each Grp In Groups : SetAppData(Grp.Key, Grp.Value) : Next
            End Set
        End Property

        Private Sub SetAppData(app As String, values As List(Of TypedValue))
            Dim Idx As Integer = XDat.FindIndex(Function(Kv) String.Equals(Kv.Key, app, StringComparison.OrdinalIgnoreCase))
            If values.Count = 0 Then
                If Idx >= 0 Then XDat.RemoveAt(Idx)
            ElseIf Idx >= 0 Then
                XDat(Idx) = New KeyValuePair(Of String, List(Of TypedValue))(XDat(Idx).Key, values)
            Else
                XDat.Add(New KeyValuePair(Of String, List(Of TypedValue))(app, values))
            End If
        End Sub

        ''' <summary>The extended data of one application, headed by its 1001 name, or Nothing.</summary>
        Public Function GetXDataForApplication(applicationName As String) As ResultBuffer
            For Each App In XDat
                If String.Equals(App.Key, applicationName, StringComparison.OrdinalIgnoreCase) Then
                    Dim Rb As New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, App.Key))
                    For Each Tv In App.Value : Rb.Add(Tv) : Next
                    Return Rb
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>The names of the applications that have extended data on this object.</summary>
        Friend Function XDataAppNames() As List(Of String)
            Return XDat.Select(Function(Kv) Kv.Key).ToList()
        End Function

        ''' <summary>The object's extension dictionary, or Null when it has none.</summary>
        Public ReadOnly Property ExtensionDictionary As ObjectId
            Get
                Return ExtDic
            End Get
        End Property

        ''' <summary>Makes the extension dictionary (owned by this object) if there is none yet.</summary>
        Public Sub CreateExtensionDictionary()
            If Not ExtDic.IsNull AndAlso Not ExtDic.IsErased Then Return
            If ObjOid.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            AssertWriteEnabled()
            MakeExtensionDictionary()
        End Sub

        ''' <summary>Makes the extension dictionary without the write check (the host's own use).</summary>
        Friend Sub MakeExtensionDictionary()
            ObjOid.Db.TransactionManager.TopTransaction?.RecordModified(Me)
            ExtDic = ObjOid.Db.AddObject(New DBDictionary(), ObjOid)
        End Sub

        ''' <summary>Called once the object is in a database (AppendEntity, SetAt, Add); kinds that need their own sub-objects override it.</summary>
        Friend Overridable Sub AddedToDatabase()
        End Sub

        ''' <summary>Whether the object scales with annotation scales.</summary>
        Public Overridable Property Annotative As AnnotativeStates = AnnotativeStates.NotApplicable

        ''' <summary>Registers an object (a group, ...) to be told of this object's changes; it is kept with the object.</summary>
        Public Sub AddPersistentReactor(objId As ObjectId)
            If Not Reacts.Contains(objId) Then Reacts.Add(objId)
        End Sub

        Public Sub RemovePersistentReactor(objId As ObjectId)
            Reacts.Remove(objId)
        End Sub

        Public Function HasPersistentReactor(objId As ObjectId) As Boolean
            Return Reacts.Contains(objId)
        End Function

        Public Function GetPersistentReactorIds() As ObjectIdCollection
            Return New ObjectIdCollection(Reacts.ToArray())
        End Function

        ''' <summary>Forgets the persistent reactors (a copy is in no group).</summary>
        Friend Sub ClearReactors()
            Reacts.Clear()
        End Sub

        ''' <summary>
        ''' Adds a persistent reactor through late binding, so a derived type that declares its own
        ''' AddPersistentReactor (hiding this one) gets the call.
        ''' </summary>
        Friend Sub AddReactorLate(objId As ObjectId)
            Dim Late As Object = Me
            Late.AddPersistentReactor(objId)
        End Sub

        Friend Sub RemoveReactorLate(objId As ObjectId)
            Dim Late As Object = Me
            Late.RemovePersistentReactor(objId)
        End Sub

        ''' <summary>Exchanges identities with another object of the same drawing; xdata and extension dictionary stay with the ids when asked.</summary>
        Public Sub SwapIdWith(otherId As ObjectId, swapXData As Boolean, swapExtDictionary As Boolean)
            If ObjOid.IsNull OrElse otherId.IsNull OrElse otherId.Db IsNot ObjOid.Db Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            Dim Db As Database = ObjOid.Db
            Dim Other As DBObject = Db.OpenObject(otherId, OpenMode.ForWrite, True, Db.TransactionManager.TopTransaction)
            Db.OpenObject(ObjOid, OpenMode.ForWrite, True, Db.TransactionManager.TopTransaction)
            Dim MyId As ObjectId = ObjOid, MyOwner As ObjectId = Owner
            ObjOid = Other.ObjOid : Owner = Other.Owner
            Other.ObjOid = MyId : Other.Owner = MyOwner
            Db.Restore(ObjOid.H, Me) : Db.Restore(Other.ObjOid.H, Other)
            If swapXData Then
                Dim Tmp = XDat : XDat = Other.XDat : Other.XDat = Tmp
            End If
            If swapExtDictionary Then
                Dim Tmp = ExtDic : ExtDic = Other.ExtDic : Other.ExtDic = Tmp
            End If
            For Each Obj In {Me, Other}
                If Not Obj.ExtDic.IsNull Then
                    Dim Dic As DBObject = Db.Lookup(Obj.ExtDic.H)
                    If Dic IsNot Nothing Then Dic.Owner = Obj.ObjOid
                End If
            Next
        End Sub

        ''' <summary>A copy of the object with its state, not in any database.</summary>
        Public Overrides Function Clone() As Object
            Dim Copy As DBObject = CloneForUndo()
            Copy.ObjOid = ObjectId.Null : Copy.Owner = ObjectId.Null : Copy.ExtDic = ObjectId.Null
            Copy.Erased = False : Copy.OpenedAs = OpenMode.ForWrite : Copy.Reacts.Clear()
            Return Copy
        End Function

        ''' <summary>A copy of this object's state, kept by a transaction to roll back to.</summary>
        Protected Friend Overridable Function CloneForUndo() As DBObject
            Dim Copy As DBObject = DirectCast(MemberwiseClone(), DBObject)
            Copy.XDat = XDat.Select(Function(Kv) New KeyValuePair(Of String, List(Of TypedValue))(Kv.Key, New List(Of TypedValue)(Kv.Value))).ToList()
            Copy.Reacts = New List(Of ObjectId)(Reacts)
            Return Copy
        End Function

        Public ReadOnly Property Id As ObjectId
            Get
                Return ObjOid
            End Get
        End Property

        Public Overrides Sub Dispose()
        End Sub
    End Class

End Namespace
