' Stand-in for the CAD host (not the real host API): collections of ids, objects and integers.
Namespace Teigha.DatabaseServices

    ''' <summary>The ordered list behind the collections below.</summary>
    Public MustInherit Class HostList(Of T)
        Implements IList, IEnumerable(Of T), IDisposable

        Protected ReadOnly Itms As New List(Of T)

        Public Function Add(value As T) As Integer
            Itms.Add(value)
            Return Itms.Count - 1
        End Function

        Private Function AddObj(value As Object) As Integer Implements IList.Add
            Return Add(DirectCast(value, T))
        End Function

        Public Sub Remove(value As T)
            Itms.Remove(value)
        End Sub

        Private Sub RemoveObj(value As Object) Implements IList.Remove
            If TypeOf value Is T Then Remove(DirectCast(value, T))
        End Sub

        Public Sub RemoveAt(index As Integer) Implements IList.RemoveAt
            Itms.RemoveAt(index)
        End Sub

        Public Sub Insert(index As Integer, value As T)
            Itms.Insert(index, value)
        End Sub

        Private Sub InsertObj(index As Integer, value As Object) Implements IList.Insert
            Insert(index, DirectCast(value, T))
        End Sub

        Public Function Contains(value As T) As Boolean
            Return Itms.Contains(value)
        End Function

        Private Function ContainsObj(value As Object) As Boolean Implements IList.Contains
            Return TypeOf value Is T AndAlso Contains(DirectCast(value, T))
        End Function

        Public Function IndexOf(value As T) As Integer
            Return Itms.IndexOf(value)
        End Function

        Private Function IndexOfObj(value As Object) As Integer Implements IList.IndexOf
            Return If(TypeOf value Is T, IndexOf(DirectCast(value, T)), -1)
        End Function

        Public Sub Clear() Implements IList.Clear
            Itms.Clear()
        End Sub

        Default Public Property Item(index As Integer) As T
            Get
                Return Itms(index)
            End Get
            Set(value As T)
                Itms(index) = value
            End Set
        End Property

        Private Property ItemObj(index As Integer) As Object Implements IList.Item
            Get
                Return Itms(index)
            End Get
            Set(value As Object)
                Itms(index) = DirectCast(value, T)
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return Itms.Count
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
                Return Itms
            End Get
        End Property

        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public Sub CopyTo(array As T(), index As Integer)
            Itms.CopyTo(array, index)
        End Sub

        Private Sub CopyToObj(array As Array, index As Integer) Implements ICollection.CopyTo
            For I As Integer = 0 To Itms.Count - 1 : array.SetValue(Itms(I), index + I) : Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Itms.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>
        ''' Does nothing in this stub, unlike the host's ObjectIdCollection, a disposable wrapper
        ''' whose Dispose releases the native list it holds.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Steps through a list: the enumerators of the tables, blocks, result buffers and dictionaries.</summary>
    Public Class HostEnumerator(Of T)
        Implements IEnumerator(Of T)

        Private ReadOnly Itms As List(Of T)
        Private Pos As Integer = -1

        Friend Sub New(itms As List(Of T))
            Me.Itms = itms
        End Sub

        Public ReadOnly Property Current As T Implements IEnumerator(Of T).Current
            Get
                Return Itms(Pos)
            End Get
        End Property

        Protected Overridable ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Itms(Pos)
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            Pos += 1
            Return Pos < Itms.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            Pos = -1
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>An ordered list of object ids.</summary>
    Partial Public Class ObjectIdCollection
        Inherits HostList(Of ObjectId)

        Public Sub New()
        End Sub

        Public Sub New(values As ObjectId())
            If values IsNot Nothing Then Itms.AddRange(values)
        End Sub
    End Class

    ''' <summary>A list of objects (often entities not in any database, such as the pieces of an explode).</summary>
    Partial Public Class DBObjectCollection
        Inherits HostList(Of DBObject)
    End Class

    ''' <summary>A list of 32-bit integers.</summary>
    Partial Public Class Int32Collection
        Inherits HostList(Of Integer)

        Public Sub New()
        End Sub

        Public Sub New(values As Integer())
            If values IsNot Nothing Then Itms.AddRange(values)
        End Sub
    End Class

End Namespace
