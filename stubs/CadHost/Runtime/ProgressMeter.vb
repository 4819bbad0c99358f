' Stand-in for the CAD host (not the real host API): Teigha.Runtime.ProgressMeter, the status bar's progress.
Namespace Teigha.Runtime

    ''' <summary>A progress count shown on the command line: the message, then a dot each tenth.</summary>
    Partial Public Class ProgressMeter
        Implements IDisposable

        Private Limit As Long = 100
        Private Pos As Long
        Private Shown As Integer
        Private Running As Boolean

        Public Sub New()
        End Sub

        Public Sub Start(displayString As String)
            Pos = 0 : Shown = 0 : Running = True
            CadHost.HostIO.Write(vbLf & displayString)
        End Sub

        Public Sub SetLimit(max As Integer)
            Limit = Math.Max(1, max)
        End Sub

        Public Sub SetLimit(max As Long)
            Limit = Math.Max(1, max)
        End Sub

        Public Sub MeterProgress()
            If Not Running Then Return
            Pos += 1
            Dim Tenth As Integer = CInt(Math.Min(10, Pos * 10 \ Limit))
            While Shown < Tenth : CadHost.HostIO.Write(".") : Shown += 1 : End While
        End Sub

        Public Sub [Stop]()
            If Not Running Then Return
            Running = False
            CadHost.HostIO.Write(vbLf)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub
    End Class

End Namespace
