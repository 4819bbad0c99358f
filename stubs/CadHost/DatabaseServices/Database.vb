' Stand-in for the CAD host (not the real host API): the drawing database, held in memory.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Partial Public Class ObjectEventArgs
        Inherits EventArgs
        Public ReadOnly Property DBObject As DBObject
        Public Sub New(obj As DBObject)
            DBObject = obj
        End Sub
    End Class

    Public Delegate Sub ObjectEventHandler(sender As Object, e As ObjectEventArgs)

    ''' <summary>
    ''' A drawing: its objects by handle, the symbol tables, the named objects dictionary and the
    ''' header values. Objects are opened through transactions, which roll back what they changed
    ''' unless committed.
    ''' </summary>
    Partial Public Class Database
        Implements IDisposable

        Private ReadOnly Objs As New Dictionary(Of Long, DBObject)
        Private NextHandle As Long = 1

        Public ReadOnly Property TransactionManager As TransactionManager

        Public Event ObjectOpenedForModify As ObjectEventHandler
        Public Event ObjectAppended As ObjectEventHandler
        Public Event ObjectErased As ObjectEventHandler

        Public ReadOnly Property BlockTableId As ObjectId
        Public ReadOnly Property LayerTableId As ObjectId

        ''' <summary>Model space's block table record.</summary>
        Public ReadOnly Property ModelSpaceId As ObjectId
        Public Property CurrentSpaceId As ObjectId
        Public Property Clayer As ObjectId

        Public Property Textsize As Double = 0.2
        Public Property Insbase As Point3d = Point3d.Origin
        Public Property Filename As String = ""

        Public Sub New()
            Me.New(True, True)
        End Sub

        Public Sub New(buildDefaultDrawing As Boolean, noDocument As Boolean)
            TransactionManager = New TransactionManager(Me)
            Dim Bt As New BlockTable()
            BlockTableId = AddObject(Bt, ObjectId.Null)
            Dim Lt As New LayerTable()
            LayerTableId = AddObject(Lt, ObjectId.Null)
            If Not buildDefaultDrawing Then Return
            Dim Ms As New BlockTableRecord() With {.Name = BlockTableRecord.ModelSpace}
            ModelSpaceId = Bt.AddRecord(Ms)
            Bt.AddRecord(New BlockTableRecord() With {.Name = BlockTableRecord.PaperSpace})
            CurrentSpaceId = ModelSpaceId
            Clayer = Lt.AddRecord(New LayerTableRecord() With {.Name = "0"})
        End Sub

        ''' <summary>Puts a new object in the drawing under the next handle.</summary>
        Friend Function AddObject(obj As DBObject, owner As ObjectId) As ObjectId
            If Not obj.ObjectId.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.AlreadyInDb)
            Dim Id As New ObjectId(Me, NextHandle)
            NextHandle += 1
            Objs(Id.H) = obj
            obj.SetIdentity(Id, owner)
            TransactionManager.TopTransaction?.RecordAdded(Id)
            RaiseEvent ObjectAppended(Me, New ObjectEventArgs(obj))
            Return Id
        End Function

        Friend Function Lookup(handle As Long) As DBObject
            Dim Obj As DBObject = Nothing
            Objs.TryGetValue(handle, Obj)
            Return Obj
        End Function

        ''' <summary>Puts an object back as it was (undo), or takes it away when it was new.</summary>
        Friend Sub Restore(handle As Long, obj As DBObject)
            If obj Is Nothing Then Objs.Remove(handle) Else Objs(handle) = obj
        End Sub

        ''' <summary>Every object of the drawing, in handle order.</summary>
        Friend Function AllObjects() As IEnumerable(Of DBObject)
            Return Objs.OrderBy(Function(Kv) Kv.Key).Select(Function(Kv) Kv.Value).ToList()
        End Function

        Friend Function OpenObject(id As ObjectId, mode As OpenMode, openErased As Boolean, trn As Transaction) As DBObject
            Dim Obj As DBObject = Lookup(id.H)
            If Obj Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.UnknownHandle)
            If Obj.IsErased AndAlso Not openErased Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.WasErased)
            If mode = OpenMode.ForWrite Then
                trn?.RecordModified(Obj)
                RaiseEvent ObjectOpenedForModify(Me, New ObjectEventArgs(Obj))
            End If
            Obj.OpenedAs = mode
            Return Obj
        End Function

        Friend Sub RaiseErased(obj As DBObject)
            RaiseEvent ObjectErased(Me, New ObjectEventArgs(obj))
        End Sub

        ''' <summary>The id of the object with this handle, or Null.</summary>
        Public Function GetObjectId(createIfNotFound As Boolean, objHandle As Handle, identifier As Integer) As ObjectId
            If Lookup(objHandle.Value) Is Nothing Then Return ObjectId.Null
            Return New ObjectId(Me, objHandle.Value)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
