' Stand-in for the CAD host (not the real host API): Teigha.Runtime, what a plug-in is loaded through.
Namespace Teigha.Runtime

    ''' <summary>Implemented by a plug-in: the host calls Initialize once when it loads the DLL.</summary>
    Public Interface IExtensionApplication
        Sub Initialize()
        Sub Terminate()
    End Interface

    <Flags>
    Public Enum CommandFlags
        Modal = 0
        Transparent = 1
        UsePickSet = 2
        Redraw = 4
        NoPerspective = 8
        NoMultiple = 16
        NoTileMode = 32
        NoPaperSpace = 64
        NoOem = 256
        Undefined = 512
        InProgress = 1024
        Defun = 2048
        NoNewStack = 65536
        NoInternalLock = 131072
        DocReadLock = 524288
        DocExclusiveLock = 1048576
        Session = 2097152
        Interruptible = 4194304
        NoHistory = 8388608
        NoUndoMarker = 16777216
        NoBlockEditor = 33554432
    End Enum

    ''' <summary>Marks a method as a command typed at the host's command line.</summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Partial Public NotInheritable Class CommandMethodAttribute
        Inherits Attribute

        Public ReadOnly Property GlobalName As String
        Public ReadOnly Property Flags As CommandFlags

        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub

        Public Sub New(globalName As String, flags As CommandFlags)
            Me.GlobalName = globalName : Me.Flags = flags
        End Sub
    End Class

    ''' <summary>Marks a method as a LISP function: it takes a ResultBuffer of the arguments.</summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
    Partial Public NotInheritable Class LispFunctionAttribute
        Inherits Attribute

        Public ReadOnly Property GlobalName As String

        Public Sub New(globalName As String)
            Me.GlobalName = globalName
        End Sub
    End Class

    Public Enum ErrorStatus
        OK = 0
        NotImplementedYet = 4
        InvalidInput = 5
        KeyNotFound = 55
        DuplicateRecordName = 82
        NullObjectId = 84
        AlreadyInDb = 104
        UnknownHandle = 101
        WasErased = 112
        NotApplicable = 3
        InvalidIndex = 33
        NotOpenForWrite = 114
        FileNotFound = 21
        InvalidKey = 56
        DuplicateKey = 57
        InvalidSymbolTableName = 72
        NotInDatabase = 120
        RegisteredApplicationIdNotFound = 160
        BadDwgFile = 212
        UndefinedLineType = 230
    End Enum

    ''' <summary>The host's error, carrying an ErrorStatus.</summary>
    Partial Public Class Exception
        Inherits System.Exception

        Public ReadOnly Property ErrorStatus As ErrorStatus

        Public Sub New(status As ErrorStatus)
            MyBase.New("e" & status.ToString())
            ErrorStatus = status
        End Sub

        Public Sub New(status As ErrorStatus, message As String)
            MyBase.New(message)
            ErrorStatus = status
        End Sub
    End Class

End Namespace
