Imports Xunit

''' <summary>The host's start: CadHost.exe loads TorneTix.dll and runs what is typed.</summary>
Public Class HostStartTests

    <Fact>
    Public Sub PlugInLoadsThroughTheHost()
        Dim Dll As String = GetType(HostStartTests).Assembly.Location.Replace("TorneTix.Tests.dll", "TorneTix.dll")
        Dim Plg As New CadHost.PlugIn(Dll)
        Assert.False(Plg.RunCommand("FOO"))
    End Sub

End Class
