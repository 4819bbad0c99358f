' Stand-in for the CAD host (not the real host API): the command line editor and its prompts.
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices

Namespace IntelliCAD.EditorInput

    Public Enum PromptStatus
        Cancel = -5002
        None = 5000
        [Error] = -5001
        Keyword = -5005
        Modeless = 5027
        Other = 5028
        OK = 5100
    End Enum

    Partial Public Class PromptOptions
        Public Property Message As String = ""

        Public Sub New(message As String)
            Me.Message = message
        End Sub
    End Class

    Partial Public Class PromptPointOptions
        Inherits PromptOptions

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Partial Public Class PromptResult
        Public ReadOnly Property Status As PromptStatus
        Public ReadOnly Property StringResult As String

        Friend Sub New(status As PromptStatus, text As String)
            Me.Status = status : StringResult = text
        End Sub
    End Class

    Partial Public Class PromptPointResult
        Inherits PromptResult

        Public ReadOnly Property Value As Point3d

        Friend Sub New(status As PromptStatus, text As String, value As Point3d)
            MyBase.New(status, text)
            Me.Value = value
        End Sub
    End Class

    ''' <summary>
    ''' The command line of a document. Each prompt echoes its message and takes the next input
    ''' line (see CadHost.HostIO): an empty line is None, *Cancel* (or no more input) is Cancel.
    ''' </summary>
    Partial Public Class Editor
        Public ReadOnly Property Document As Document

        Friend Sub New(doc As Document)
            Document = doc
        End Sub

        Public Sub WriteMessage(message As String, ParamArray parameter As Object())
            Dim Txt As String = If(parameter Is Nothing OrElse parameter.Length = 0, message, String.Format(message, parameter))
            CadHost.HostIO.Write(Txt)
        End Sub

        Public Function GetPoint(message As String) As PromptPointResult
            Return GetPoint(New PromptPointOptions(message))
        End Function

        Public Function GetPoint(options As PromptPointOptions) As PromptPointResult
            Dim Inp As String = CadHost.HostIO.Prompt(options.Message)
            If Inp Is Nothing Then Return New PromptPointResult(PromptStatus.Cancel, "", Nothing)
            If Inp = "" Then Return New PromptPointResult(PromptStatus.None, "", Nothing)
            Dim Pnt As Point3d
            If CadHost.HostIO.TryParsePoint(Inp, Pnt) Then Return New PromptPointResult(PromptStatus.OK, "", Pnt)
            Return New PromptPointResult(PromptStatus.[Error], Inp, Nothing)
        End Function
    End Class

End Namespace
