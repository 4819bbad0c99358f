' Stand-in for the CAD host (not the real host API): objects of the drawing database.
Namespace Teigha.DatabaseServices

    ''' <summary>An object of a drawing: identity, owner, erased flag and extended data.</summary>
    Partial Public Class DBObject
        Implements IDisposable

        Private Id As ObjectId
        Private Owner As ObjectId
        Private Erased As Boolean
        ''' <summary>Extended data by application name, each list holding the values after the 1001 name.</summary>
        Private XDat As New List(Of KeyValuePair(Of String, List(Of TypedValue)))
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
            Me.Id = id : Me.Owner = owner
        End Sub

        Public ReadOnly Property ObjectId As ObjectId
            Get
                Return Id
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return Id.Db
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
                Return Id.Handle
            End Get
        End Property

        Public ReadOnly Property IsErased As Boolean
            Get
                Return Erased
            End Get
        End Property

        Public ReadOnly Property IsNewObject As Boolean
            Get
                Return Id.IsNull
            End Get
        End Property

        Public ReadOnly Property IsWriteEnabled As Boolean
            Get
                Return OpenedAs = OpenMode.ForWrite OrElse Id.IsNull
            End Get
        End Property

        Public ReadOnly Property IsReadEnabled As Boolean
            Get
                Return True
            End Get
        End Property

        Public Sub UpgradeOpen()
            If Id.IsNull OrElse OpenedAs = OpenMode.ForWrite Then Return
            Id.Db.OpenObject(Id, OpenMode.ForWrite, True, Id.Db.TransactionManager.TopTransaction)
        End Sub

        Public Sub DowngradeOpen()
            OpenedAs = OpenMode.ForRead
        End Sub

        Public Sub [Erase]()
            [Erase](True)
        End Sub

        Public Sub [Erase](eraseIt As Boolean)
            If Erased = eraseIt Then Return
            Erased = eraseIt
            If eraseIt AndAlso Id.Db IsNot Nothing Then Id.Db.RaiseErased(Me)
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
                Dim CurApp As String = Nothing
                Dim CurLst As List(Of TypedValue) = Nothing
                For Each Tv As TypedValue In value
                    If Tv.TypeCode = DxfCode.ExtendedDataRegAppName Then
                        If CurApp IsNot Nothing Then SetAppData(CurApp, CurLst)
                        CurApp = CStr(Tv.Value) : CurLst = New List(Of TypedValue)
                    ElseIf CurLst IsNot Nothing Then
                        CurLst.Add(Tv)
                    End If
                Next
                If CurApp IsNot Nothing Then SetAppData(CurApp, CurLst)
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

        ''' <summary>A copy of this object's state, kept by a transaction to roll back to.</summary>
        Protected Friend Overridable Function CloneForUndo() As DBObject
            Dim Copy As DBObject = DirectCast(MemberwiseClone(), DBObject)
            Copy.XDat = XDat.Select(Function(Kv) New KeyValuePair(Of String, List(Of TypedValue))(Kv.Key, New List(Of TypedValue)(Kv.Value))).ToList()
            Return Copy
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
