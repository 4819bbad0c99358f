' Stand-in for the CAD host (not the real host API): the hyperlinks attached to an entity.
Namespace Teigha.DatabaseServices

    ''' <summary>A link: its target (Name), a description, and a place inside the target.</summary>
    Partial Public Class HyperLink
        Implements IDisposable

        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property SubLocation As String = ""

        ''' <summary>The text shown for the link: the description, or the name when there is none.</summary>
        Public ReadOnly Property DisplayString As String
            Get
                Return If(String.IsNullOrEmpty(Description), Name, Description)
            End Get
        End Property

        Friend Function Copy() As HyperLink
            Return New HyperLink() With {.Name = Name, .Description = Description, .SubLocation = SubLocation}
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>The hyperlinks of one entity; changes go straight to the entity.</summary>
    Partial Public Class HyperLinkCollection
        Implements IEnumerable, IDisposable

        Private ReadOnly Lst As List(Of HyperLink)

        Friend Sub New(lst As List(Of HyperLink))
            Me.Lst = lst
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lst.Count
            End Get
        End Property

        Public Sub Add(value As HyperLink)
            Lst.Add(value.Copy())
        End Sub

        ''' <summary>Removes the link with the same name, description and sub-location.</summary>
        Public Sub Remove(value As HyperLink)
            Dim Idx As Integer = Lst.FindIndex(Function(L) L Is value OrElse (L.Name = value.Name AndAlso L.Description = value.Description AndAlso L.SubLocation = value.SubLocation))
            If Idx >= 0 Then Lst.RemoveAt(Idx)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Lst.ToList().GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
