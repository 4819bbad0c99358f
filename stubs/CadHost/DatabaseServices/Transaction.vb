' Stand-in for the CAD host (not the real host API): transactions over the in-memory drawing.
Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' Opens objects and keeps what they were before the first write, and which objects it added.
    ''' Commit keeps the changes (an inner transaction hands its records to the outer one);
    ''' Abort, or Dispose without Commit, puts everything back.
    ''' </summary>
    Partial Public Class Transaction
        Implements IDisposable

        Private ReadOnly Mgr As TransactionManager
        Private ReadOnly Originals As New Dictionary(Of Long, DBObject)
        Private ReadOnly Added As New List(Of Long)
        Private Ended As Boolean

        Friend Sub New(mgr As TransactionManager)
            Me.Mgr = mgr
        End Sub

        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return Mgr
            End Get
        End Property

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return GetObject(id, mode, False)
        End Function

        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            If id.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NullObjectId)
            Return id.Db.OpenObject(id, mode, openErased, Me)
        End Function

        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean, forceOpenOnLockedLayer As Boolean) As DBObject
            Return GetObject(id, mode, openErased)
        End Function

        ''' <summary>Takes a new object, already given an id by its owner, under this transaction.</summary>
        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            If obj.ObjectId.IsNull Then Return
            If add Then
                RecordAdded(obj.ObjectId)
            Else
                obj.Database.Restore(obj.ObjectId.H, Nothing)
            End If
        End Sub

        Friend Sub RecordAdded(id As ObjectId)
            If Not Added.Contains(id.H) Then Added.Add(id.H)
        End Sub

        Friend Sub RecordModified(obj As DBObject)
            Dim H As Long = obj.ObjectId.H
            If Added.Contains(H) OrElse Originals.ContainsKey(H) Then Return
            Originals(H) = obj.CloneForUndo()
        End Sub

        ''' <summary>True when this transaction opened the object for write or added it.</summary>
        Friend Function Holds(handle As Long) As Boolean
            Return Added.Contains(handle) OrElse Originals.ContainsKey(handle)
        End Function

        Public Sub Commit()
            If Ended Then Return
            Ended = True
            Dim Outer As Transaction = Mgr.PopTransaction(Me)
            If Outer Is Nothing Then Return
            For Each H In Added : Outer.RecordAdded(New ObjectId(Nothing, H)) : Next
            For Each Kv In Originals
                If Not Outer.Added.Contains(Kv.Key) AndAlso Not Outer.Originals.ContainsKey(Kv.Key) Then Outer.Originals(Kv.Key) = Kv.Value
            Next
        End Sub

        Public Sub Abort()
            If Ended Then Return
            Ended = True
            Mgr.PopTransaction(Me)
            For Each H In Added : Mgr.Database.Restore(H, Nothing) : Next
            For Each Kv In Originals : Mgr.Database.Restore(Kv.Key, Kv.Value) : Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not Ended Then Abort()
        End Sub
    End Class

    ''' <summary>The stack of open transactions of one database.</summary>
    Partial Public Class TransactionManager
        Private ReadOnly Stack As New List(Of Transaction)
        Friend ReadOnly Database As Database

        Friend Sub New(db As Database)
            Database = db
        End Sub

        Public Function StartTransaction() As Transaction
            Dim Trn As New Transaction(Me)
            Stack.Add(Trn)
            Return Trn
        End Function

        Public Function StartOpenCloseTransaction() As Transaction
            Return StartTransaction()
        End Function

        Public ReadOnly Property TopTransaction As Transaction
            Get
                Return If(Stack.Count = 0, Nothing, Stack(Stack.Count - 1))
            End Get
        End Property

        Public ReadOnly Property NumberOfActiveTransactions As Integer
            Get
                Return Stack.Count
            End Get
        End Property

        Public Function GetObject(id As ObjectId, mode As OpenMode) As DBObject
            Return id.GetObject(mode)
        End Function

        Public Function GetObject(id As ObjectId, mode As OpenMode, openErased As Boolean) As DBObject
            Return id.GetObject(mode, openErased)
        End Function

        Public Sub AddNewlyCreatedDBObject(obj As DBObject, add As Boolean)
            TopTransaction?.AddNewlyCreatedDBObject(obj, add)
        End Sub

        ''' <summary>True when a live transaction opened the object for write or added it.</summary>
        Friend Function HoldsForWrite(handle As Long) As Boolean
            Return Stack.Any(Function(Trn) Trn.Holds(handle))
        End Function

        ''' <summary>Takes the transaction off the stack and returns the one under it.</summary>
        Friend Function PopTransaction(trn As Transaction) As Transaction
            Stack.Remove(trn)
            Return TopTransaction
        End Function
    End Class

End Namespace
