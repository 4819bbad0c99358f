' Stand-in for Microsoft Office (not the real programs): what the Excel and Word stand-ins share.

''' <summary>
''' An Application object. Each instance made stays in Running until Quit, as a started Office
''' program stays in the running object table (Mono's GetObject and Marshal.GetActiveObject do not
''' look there).
''' </summary>
Public MustInherit Class OfficeApp(Of T As OfficeApp(Of T))

    Private Shared ReadOnly RunLst As New List(Of T)

    Protected Sub New()
        SyncLock RunLst
            RunLst.Add(Application)
        End SyncLock
    End Sub

    ''' <summary>The instances made and not yet quit, oldest first.</summary>
    Public Shared ReadOnly Property Running As T()
        Get
            SyncLock RunLst
                Return RunLst.ToArray
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property Application As T
        Get
            Return DirectCast(CObj(Me), T)
        End Get
    End Property

    Public Sub Quit(Optional SaveChanges As Object = Nothing)
        SyncLock RunLst
            RunLst.Remove(Application)
        End SyncLock
    End Sub

End Class

''' <summary>A collection (workbooks, sheets, documents): its items in order, by 1-based position or by name (any case).</summary>
Public MustInherit Class OfficeItems(Of T As Class)
    Implements IEnumerable

    Protected ReadOnly ItmLst As New List(Of T)
    Private ReadOnly NamFun As Func(Of T, String)
    Private ReadOnly ErrFun As Func(Of Runtime.InteropServices.COMException)

    ''' <summary>NamFun gives an item's name, ErrFun the program's error for an item not there.</summary>
    Protected Sub New(NamFun As Func(Of T, String), ErrFun As Func(Of Runtime.InteropServices.COMException))
        Me.NamFun = NamFun
        Me.ErrFun = ErrFun
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return ItmLst.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(Index As Object) As T
        Get
            If TypeOf Index Is String Then
                Dim Fnd = ItmLst.Find(Function(I) String.Equals(NamFun(I), CStr(Index), StringComparison.OrdinalIgnoreCase))
                If Fnd Is Nothing Then Throw ErrFun()
                Return Fnd
            End If
            Dim Idx As Integer = CInt(Index)
            If Idx < 1 OrElse Idx > ItmLst.Count Then Throw ErrFun()
            Return ItmLst(Idx - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return ItmLst.ToArray.GetEnumerator
    End Function

End Class
