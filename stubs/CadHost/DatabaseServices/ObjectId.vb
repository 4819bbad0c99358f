' Stand-in for the CAD host (not the real host API): object identity in the in-memory drawing.
Namespace Teigha.DatabaseServices

    Public Enum OpenMode
        ForRead = 0
        ForWrite = 1
        ForNotify = 2
    End Enum

    ''' <summary>The persistent handle of an object: a number shown in hexadecimal.</summary>
    Partial Public Structure Handle
        Public ReadOnly Value As Long

        Public Sub New(value As Long)
            Me.Value = value
        End Sub

        Public Shared Operator =(a As Handle, b As Handle) As Boolean
            Return a.Value = b.Value
        End Operator

        Public Shared Operator <>(a As Handle, b As Handle) As Boolean
            Return a.Value <> b.Value
        End Operator

        Public Overrides Function ToString() As String
            Return Value.ToString("X")
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Return TypeOf obj Is Handle AndAlso DirectCast(obj, Handle).Value = Value
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Value.GetHashCode()
        End Function
    End Structure

    ''' <summary>The id of an object in a Database: its database and handle.</summary>
    Partial Public Structure ObjectId
        Implements IComparable(Of ObjectId)

        Friend ReadOnly Db As Database
        Friend ReadOnly H As Long

        Friend Sub New(db As Database, handle As Long)
            Me.Db = db : Me.H = handle
        End Sub

        ''' <summary>An id from its raw value (the number ToString shows), in the working database.</summary>
        Public Sub New(oldId As IntPtr)
            Me.Db = HostApplicationServices.WorkingDatabase : Me.H = oldId.ToInt64()
        End Sub

        Public Shared ReadOnly Property Null As ObjectId
            Get
                Return New ObjectId()
            End Get
        End Property

        Public ReadOnly Property IsNull As Boolean
            Get
                Return Db Is Nothing OrElse H = 0
            End Get
        End Property

        ''' <summary>True when the id names an object that is still in its database.</summary>
        Public ReadOnly Property IsValid As Boolean
            Get
                Return Not IsNull AndAlso Db.Lookup(H) IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property IsErased As Boolean
            Get
                If IsNull Then Return False
                Dim Obj As DBObject = Db.Lookup(H)
                Return Obj Is Nothing OrElse Obj.IsErased
            End Get
        End Property

        ''' <summary>True when the object is erased, or its owner is.</summary>
        Public ReadOnly Property IsEffectivelyErased As Boolean
            Get
                If IsErased Then Return True
                Dim Obj As DBObject = Db.Lookup(H)
                Return Obj IsNot Nothing AndAlso Not Obj.OwnerId.IsNull AndAlso Obj.OwnerId.IsEffectivelyErased
            End Get
        End Property

        ''' <summary>True when the object is in memory (every object of this in-memory drawing is).</summary>
        Public ReadOnly Property IsResident As Boolean
            Get
                Return IsValid
            End Get
        End Property

        ''' <summary>The runtime class of the object (Name AcDbLine, DxfName LINE).</summary>
        Public ReadOnly Property ObjectClass As Teigha.Runtime.RXClass
            Get
                If IsNull Then Return Nothing
                Dim Obj As DBObject = Db.Lookup(H)
                If Obj Is Nothing Then Return Nothing
                Return Obj.ObjectClass
            End Get
        End Property

        ''' <summary>The raw value of the id (the number ToString shows).</summary>
        Public ReadOnly Property OldIdPtr As IntPtr
            Get
                Return New IntPtr(H)
            End Get
        End Property

        Public ReadOnly Property Handle As Handle
            Get
                Return New Handle(H)
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return Db
            End Get
        End Property

        ''' <summary>Opens the object through the database's top transaction, or directly when none is open.</summary>
        Public Function GetObject(mode As OpenMode) As DBObject
            Return GetObject(mode, False)
        End Function

        Public Function GetObject(mode As OpenMode, openErased As Boolean) As DBObject
            If IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NullObjectId)
            Dim Trn As Transaction = Db.TransactionManager.TopTransaction
            If Trn IsNot Nothing Then Return Trn.GetObject(Me, mode, openErased)
            Return Db.OpenObject(Me, mode, openErased, Nothing)
        End Function

        Public Function GetObject(mode As OpenMode, openErased As Boolean, forceOpenOnLockedLayer As Boolean) As DBObject
            Return GetObject(mode, openErased)
        End Function

        Public Shared Operator =(a As ObjectId, b As ObjectId) As Boolean
            Return a.Equals(b)
        End Operator

        Public Shared Operator <>(a As ObjectId, b As ObjectId) As Boolean
            Return Not a.Equals(b)
        End Operator

        Public Shared Operator >(a As ObjectId, b As ObjectId) As Boolean
            Return a.H > b.H
        End Operator

        Public Shared Operator <(a As ObjectId, b As ObjectId) As Boolean
            Return a.H < b.H
        End Operator

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is ObjectId Then Return False
            Dim Other As ObjectId = DirectCast(obj, ObjectId)
            If IsNull AndAlso Other.IsNull Then Return True
            Return Other.H = H AndAlso Other.Db Is Db
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return H.GetHashCode()
        End Function

        Public Function CompareTo(other As ObjectId) As Integer Implements IComparable(Of ObjectId).CompareTo
            Return H.CompareTo(other.H)
        End Function

        Public Overrides Function ToString() As String
            Return "(" & H.ToString() & ")"
        End Function
    End Structure

End Namespace
