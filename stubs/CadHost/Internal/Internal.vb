' Stand-in for the CAD host (not the real host API): IntelliCAD.Internal, the host's environment calls.
Namespace IntelliCAD.Internal

    ''' <summary>The host's environment: registry root, command help, LISP.</summary>
    Partial Public NotInheritable Class Enviroments
        Private Sub New()
        End Sub

        ''' <summary>The help registered for each command: help file and topic.</summary>
        Friend Shared ReadOnly FunHelp As New Dictionary(Of String, Tuple(Of String, String))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The host's key under HKEY_CURRENT_USER, where plug-ins register.</summary>
        Public Shared ReadOnly Property UserRegistryProductRootKey As String
            Get
                Return "Software\CadHost\R" & ApplicationServices.Core.Application.Version.ToString(2)
            End Get
        End Property

        ''' <summary>Registers the help file and topic shown for a command.</summary>
        Public Shared Sub SetFunHelp(functionName As String, helpFile As String, topic As String)
            If String.IsNullOrEmpty(functionName) Then Return
            FunHelp(functionName) = Tuple.Create(helpFile, topic)
        End Sub

        ''' <summary>Evaluates a LISP expression at the command line: (redraw) or a plug-in's LISP function.</summary>
        Public Shared Function ExecuteLISPExpression(expression As String) As Object
            Return CadHost.HostCommands.EvalLisp(expression)
        End Function
    End Class

    ''' <summary>Running commands from code.</summary>
    Partial Public NotInheritable Class Utils
        Private Sub New()
        End Sub

        ''' <summary>Runs a command now with its answers, as if typed; throws when there is no such command.</summary>
        Public Shared Sub ExecuteCommand(commandName As String, parameters As String())
            CadHost.HostCommands.Execute(commandName, parameters)
        End Sub
    End Class

End Namespace
