' Stand-in for the CAD host (not the real host API): the application, its documents and system variables.
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

Namespace IntelliCAD.ApplicationServices

    Partial Public Class CommandEventArgs
        Inherits EventArgs
        Public ReadOnly Property GlobalCommandName As String
        Public Sub New(name As String)
            GlobalCommandName = name
        End Sub
    End Class

    Public Delegate Sub CommandEventHandler(sender As Object, e As CommandEventArgs)

    Partial Public Class DocumentCollectionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Document As Document
        Public Sub New(doc As Document)
            Document = doc
        End Sub
    End Class

    Public Delegate Sub DocumentCollectionEventHandler(sender As Object, e As DocumentCollectionEventArgs)

    ''' <summary>An open drawing: its database and its command line.</summary>
    Partial Public Class Document
        Public ReadOnly Property Database As Database
        Public ReadOnly Property Editor As Editor
        Public Property Name As String = "Drawing1.dwg"

        Public Event CommandWillStart As CommandEventHandler
        Public Event CommandEnded As CommandEventHandler

        Friend Sub New(db As Database)
            Database = db
            Editor = New Editor(Me)
        End Sub

        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return Database.TransactionManager
            End Get
        End Property

        ''' <summary>Raised by the host around each command it runs.</summary>
        Public Sub OnCommandWillStart(name As String)
            RaiseEvent CommandWillStart(Me, New CommandEventArgs(name))
        End Sub

        Public Sub OnCommandEnded(name As String)
            RaiseEvent CommandEnded(Me, New CommandEventArgs(name))
        End Sub
    End Class

    ''' <summary>The open documents: one drawing here.</summary>
    Partial Public Class DocumentCollection
        Implements IEnumerable

        Private ReadOnly Docs As New List(Of Document)

        Public Event DocumentCreated As DocumentCollectionEventHandler
        Public Event DocumentBecameCurrent As DocumentCollectionEventHandler
        Public Event DocumentToBeDestroyed As DocumentCollectionEventHandler

        Friend Sub New()
            Docs.Add(New Document(New Database(True, False)))
        End Sub

        ''' <summary>Closes the drawing and opens a new empty one (the host's NEW).</summary>
        Friend Sub NewDrawing()
            Dim Old As Document = Docs(0)
            RaiseEvent DocumentToBeDestroyed(Me, New DocumentCollectionEventArgs(Old))
            Docs(0) = New Document(New Database(True, False))
            RaiseEvent DocumentCreated(Me, New DocumentCollectionEventArgs(Docs(0)))
            RaiseEvent DocumentBecameCurrent(Me, New DocumentCollectionEventArgs(Docs(0)))
        End Sub

        Public ReadOnly Property MdiActiveDocument As Document
            Get
                Return Docs(0)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Docs.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Docs.GetEnumerator()
        End Function
    End Class

    ''' <summary>The host application, as the files that import IntelliCAD.ApplicationServices see it.</summary>
    Partial Public NotInheritable Class Application
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                Return Core.Application.DocumentManager
            End Get
        End Property

        Public Shared Function GetSystemVariable(name As String) As Object
            Return Core.Application.GetSystemVariable(name)
        End Function

        Public Shared Sub SetSystemVariable(name As String, value As Object)
            Core.Application.SetSystemVariable(name, value)
        End Sub
    End Class

End Namespace

Namespace IntelliCAD.ApplicationServices.Core

    ''' <summary>The host application: documents and system variables.</summary>
    Partial Public NotInheritable Class Application
        Private Sub New()
        End Sub

        Private Shared Docs As DocumentCollection
        Private Shared ReadOnly SysVars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                If Docs Is Nothing Then Docs = New DocumentCollection()
                Return Docs
            End Get
        End Property

        Public Shared Function GetSystemVariable(name As String) As Object
            Dim Val As Object = Nothing
            If SysVars.TryGetValue(name, Val) Then Return Val
            Throw New ArgumentException("Unknown system variable " & name)
        End Function

        Public Shared Sub SetSystemVariable(name As String, value As Object)
            SysVars(name) = value
        End Sub
    End Class

End Namespace
