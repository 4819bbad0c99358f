' Stand-in for the CAD host (not the real host API): collections of ids, objects and integers.
Namespace Teigha.DatabaseServices

    ''' <summary>An ordered list of object ids.</summary>
    Partial Public Class ObjectIdCollection
        Implements IList, IEnumerable(Of ObjectId), IDisposable

        Private ReadOnly Ids As New List(Of ObjectId)

        Public Sub New()
        End Sub

        Public Sub New(values As ObjectId())
            If values IsNot Nothing Then Ids.AddRange(values)
        End Sub

        Public Function Add(value As ObjectId) As Integer
            Ids.Add(value)
            Return Ids.Count - 1
        End Function

        Private Function AddObj(value As Object) As Integer Implements IList.Add
            Return Add(DirectCast(value, ObjectId))
        End Function

        Public Sub Remove(value As ObjectId)
            Ids.Remove(value)
        End Sub

        Private Sub RemoveObj(value As Object) Implements IList.Remove
            If TypeOf value Is ObjectId Then Remove(DirectCast(value, ObjectId))
        End Sub

        Public Sub RemoveAt(index As Integer) Implements IList.RemoveAt
            Ids.RemoveAt(index)
        End Sub

        Public Sub Insert(index As Integer, value As ObjectId)
            Ids.Insert(index, value)
        End Sub

        Private Sub InsertObj(index As Integer, value As Object) Implements IList.Insert
            Insert(index, DirectCast(value, ObjectId))
        End Sub

        Public Function Contains(value As ObjectId) As Boolean
            Return Ids.Contains(value)
        End Function

        Private Function ContainsObj(value As Object) As Boolean Implements IList.Contains
            Return TypeOf value Is ObjectId AndAlso Contains(DirectCast(value, ObjectId))
        End Function

        Public Function IndexOf(value As ObjectId) As Integer
            Return Ids.IndexOf(value)
        End Function

        Private Function IndexOfObj(value As Object) As Integer Implements IList.IndexOf
            Return If(TypeOf value Is ObjectId, IndexOf(DirectCast(value, ObjectId)), -1)
        End Function

        Public Sub Clear() Implements IList.Clear
            Ids.Clear()
        End Sub

        Default Public Property Item(index As Integer) As ObjectId
            Get
                Return Ids(index)
            End Get
            Set(value As ObjectId)
                Ids(index) = value
            End Set
        End Property

        Private Property ItemObj(index As Integer) As Object Implements IList.Item
            Get
                Return Ids(index)
            End Get
            Set(value As Object)
                Ids(index) = DirectCast(value, ObjectId)
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return Ids.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean Implements IList.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return Ids
            End Get
        End Property

        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public Sub CopyTo(array As ObjectId(), index As Integer)
            Ids.CopyTo(array, index)
        End Sub

        Private Sub CopyToObj(array As Array, index As Integer) Implements ICollection.CopyTo
            For I As Integer = 0 To Ids.Count - 1 : array.SetValue(Ids(I), index + I) : Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return Ids.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A list of objects (often entities not in any database, such as the pieces of an explode).</summary>
    Partial Public Class DBObjectCollection
        Implements IList, IEnumerable(Of DBObject), IDisposable

        Private ReadOnly Objs As New List(Of DBObject)

        Public Sub New()
        End Sub

        Public Function Add(value As DBObject) As Integer
            Objs.Add(value)
            Return Objs.Count - 1
        End Function

        Private Function AddObj(value As Object) As Integer Implements IList.Add
            Return Add(DirectCast(value, DBObject))
        End Function

        Public Sub Remove(value As DBObject)
            Objs.Remove(value)
        End Sub

        Private Sub RemoveObj(value As Object) Implements IList.Remove
            Remove(TryCast(value, DBObject))
        End Sub

        Public Sub RemoveAt(index As Integer) Implements IList.RemoveAt
            Objs.RemoveAt(index)
        End Sub

        Public Sub Insert(index As Integer, value As DBObject)
            Objs.Insert(index, value)
        End Sub

        Private Sub InsertObj(index As Integer, value As Object) Implements IList.Insert
            Insert(index, DirectCast(value, DBObject))
        End Sub

        Public Function Contains(value As DBObject) As Boolean
            Return Objs.Contains(value)
        End Function

        Private Function ContainsObj(value As Object) As Boolean Implements IList.Contains
            Return Contains(TryCast(value, DBObject))
        End Function

        Public Function IndexOf(value As DBObject) As Integer
            Return Objs.IndexOf(value)
        End Function

        Private Function IndexOfObj(value As Object) As Integer Implements IList.IndexOf
            Return IndexOf(TryCast(value, DBObject))
        End Function

        Public Sub Clear() Implements IList.Clear
            Objs.Clear()
        End Sub

        Default Public Property Item(index As Integer) As DBObject
            Get
                Return Objs(index)
            End Get
            Set(value As DBObject)
                Objs(index) = value
            End Set
        End Property

        Private Property ItemObj(index As Integer) As Object Implements IList.Item
            Get
                Return Objs(index)
            End Get
            Set(value As Object)
                Objs(index) = DirectCast(value, DBObject)
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return Objs.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean Implements IList.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return Objs
            End Get
        End Property

        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Private Sub CopyToObj(array As Array, index As Integer) Implements ICollection.CopyTo
            For I As Integer = 0 To Objs.Count - 1 : array.SetValue(Objs(I), index + I) : Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of DBObject) Implements IEnumerable(Of DBObject).GetEnumerator
            Return Objs.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>A list of 32-bit integers.</summary>
    Partial Public Class Int32Collection
        Implements IEnumerable(Of Integer), IDisposable

        Private ReadOnly Vals As New List(Of Integer)

        Public Sub New()
        End Sub

        Public Sub New(values As Integer())
            If values IsNot Nothing Then Vals.AddRange(values)
        End Sub

        Public Function Add(value As Integer) As Integer
            Vals.Add(value)
            Return Vals.Count - 1
        End Function

        Public Sub Remove(value As Integer)
            Vals.Remove(value)
        End Sub

        Public Sub RemoveAt(index As Integer)
            Vals.RemoveAt(index)
        End Sub

        Public Sub Clear()
            Vals.Clear()
        End Sub

        Public Function Contains(value As Integer) As Boolean
            Return Vals.Contains(value)
        End Function

        Public Function IndexOf(value As Integer) As Integer
            Return Vals.IndexOf(value)
        End Function

        Default Public Property Item(index As Integer) As Integer
            Get
                Return Vals(index)
            End Get
            Set(value As Integer)
                Vals(index) = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Vals.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Integer) Implements IEnumerable(Of Integer).GetEnumerator
            Return Vals.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
