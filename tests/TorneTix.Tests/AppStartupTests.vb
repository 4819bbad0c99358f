Imports Microsoft.Win32
Imports Xunit

''' <summary>The start: the host loads TorneTix.dll and calls AppStartup.Initialize.</summary>
Public Class AppStartupTests

    <Fact>
    Public Sub InitializeEchoesStartLineAndRegistersAutoload()
        Dim UsrKey As String = IntelliCAD.Internal.Enviroments.UserRegistryProductRootKey & "\Applications\MapWorks"
        Registry.CurrentUser.DeleteSubKeyTree(UsrKey, False)
        Dim Dll As String = GetType(AppStartup).Assembly.Location
        Dim Out As New IO.StringWriter()
        Dim OldOut As IO.TextWriter = Console.Out
        Console.SetOut(Out)
        Try
            Dim Plg As New CadHost.PlugIn(Dll)
        Finally
            Console.SetOut(OldOut)
        End Try
        Assert.Contains("*** MapWorks Registered for Autoloading ***", Out.ToString())
        Assert.Matches("DS> AlreMex MapWorks \d+\.\d+ \(64bit\) for IntelliCAD Loaded\.", Out.ToString())
        Using AppReg As RegistryKey = Registry.CurrentUser.OpenSubKey(UsrKey)
            Assert.Equal(IO.Path.GetDirectoryName(Dll) & "\TorneTix.dll", CStr(AppReg.GetValue("LOADER")))
            Assert.Equal(2, CInt(AppReg.GetValue("LOADCTRLS")))
            Assert.Equal(1, CInt(AppReg.GetValue("MANAGED")))
        End Using
    End Sub

End Class
