Imports System.Reflection
Imports Xunit

''' <summary>Every command joined to the start: the host's loader registers them, and a licensed one stops at the licence check.</summary>
Public Class AppJoinTests

    ''' <summary>The plug-in as the host loaded it (loaded here when no test did before).</summary>
    Private Shared Function LoadedPlugIn() As CadHost.PlugIn
        If CadHost.PlugIn.Current Is Nothing Then
            HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppCommand).Assembly.Location))
        End If
        Return CadHost.PlugIn.Current
    End Function

    <Fact>
    Public Sub TheHostsLoaderRegistersEveryCommandAndTheLispFunction()
        Dim Plg As CadHost.PlugIn = LoadedPlugIn()
        Dim Declared As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        For Each Typ As Type In GetType(AppCommand).Assembly.GetTypes()
            For Each Mth As MethodInfo In Typ.GetMethods(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                For Each Att As Teigha.Runtime.CommandMethodAttribute In Mth.GetCustomAttributes(GetType(Teigha.Runtime.CommandMethodAttribute), False)
                    Declared.Add(Att.GlobalName, Mth)
                Next
            Next
        Next
        Assert.Equal(351, Declared.Count)
        Assert.Equal(351, Plg.Commands.Count)
        For Each Cmd As KeyValuePair(Of String, MethodInfo) In Declared
            Assert.True(Plg.Commands.ContainsKey(Cmd.Key), Cmd.Key & " is not registered")
            Assert.Equal(Cmd.Value, Plg.Commands(Cmd.Key))
        Next
        Assert.Equal({"dsmw_maketin"}, Plg.LispFunctions.Keys.ToArray())
    End Sub

    <Fact>
    Public Sub ALicensedCommandAsksForTheCodeAndRefuses()
        Dim Plg As CadHost.PlugIn = LoadedPlugIn()
        HostTest.NewDrawing()
        ' The check asks once a session; the reset makes this command the first to ask.
        AppLicense.SysLicValReset()
        Dim Msgs As List(Of String) = Nothing
        Dim Out As String = HostTest.Echoed(Sub() Msgs = HostTest.Answered(Sub() Plg.RunCommand("PntFilImp")))
        Assert.Equal({"input: MapWorks License", "MapWorks: MapWorks License File Not Found!"}, Msgs)
        Assert.Contains("DS> MapWorks License Verification Failed!", Out)
        Assert.False(IO.File.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AppCommand).Assembly.Location), "MapWorks.lic")))
    End Sub

End Class
