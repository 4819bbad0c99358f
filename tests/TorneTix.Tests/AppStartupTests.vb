Imports Microsoft.Win32
Imports Xunit

''' <summary>The start: the host loads TorneTix.dll and calls AppStartup.Initialize.</summary>
Public Class AppStartupTests

    <Fact>
    Public Sub InitializeEchoesStartLineAndRegistersAutoload()
        ' Deleting the MapWorks application key first, with False so a missing key does not throw,
        ' means the autoload values read back at the end can only have been written by this load.
        Dim UsrKey As String = IntelliCAD.Internal.Enviroments.UserRegistryProductRootKey & "\Applications\MapWorks"
        Registry.CurrentUser.DeleteSubKeyTree(UsrKey, False)
        Dim Dll As String = GetType(AppStartup).Assembly.Location
        Dim Out As New IO.StringWriter()
        Dim OldOut As IO.TextWriter = Console.Out
        ' Console output goes to a StringWriter only while the plug-in is built. The Finally
        ' restores it, so a failing load does not leave later tests writing into this buffer.
        Console.SetOut(Out)
        Try
            Dim Plg As New CadHost.PlugIn(Dll)
        Finally
            Console.SetOut(OldOut)
        End Try
        Assert.Contains("*** MapWorks Registered for Autoloading ***", Out.ToString())
        Assert.Matches("DS> AlreMex MapWorks \d+\.\d+ \(64bit\) for IntelliCAD Loaded\.", Out.ToString())
        Using AppReg As RegistryKey = Registry.CurrentUser.OpenSubKey(UsrKey)
            ' The expected LOADER path is the folder of the loaded assembly joined with
            ' TorneTix.dll, so the check holds only when the test runs beside that file.
            Assert.Equal(IO.Path.GetDirectoryName(Dll) & "\TorneTix.dll", CStr(AppReg.GetValue("LOADER")))
            Assert.Equal(2, CInt(AppReg.GetValue("LOADCTRLS")))
            Assert.Equal(1, CInt(AppReg.GetValue("MANAGED")))
        End Using
    End Sub

    <Fact>
    Public Sub InitializeReadsTheSavedPointTablesThatTheSettingsDialogShows()
        HostTest.NewDrawing()
        ' What the settings dialog saved in an earlier session: its switches and its two default tables.
        MapDefault.GenDatFol = HostTest.TempDir()
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppPntSet", "PntFmt", True)
        Points.FullDescWrite(New Dictionary(Of String, String) From {{"CL", "CENTER LINE"}}, MapDefault.GenDatFol & "\default.drt")
        Points.AutoFormatWrite(New Dictionary(Of String, Points.PointFormat) From {{"TR*", New Points.PointFormat With {.VisSta = "", .InsLay = "TREES", .InsCol = "", .PntLay = "", .ElvLay = "", .DesLay = "", .SclFac = 1}}}, MapDefault.GenDatFol & "\default.aft")
        ' Emptying both dictionaries after writing makes the grid rows come only from what startup
        ' reads back from the files.
        Points.DesDic.Clear() : Points.AutDic.Clear()
        ' DesChk starts True, so the False asserted later can only come from the dialog having
        ' been shown and read.
        Dim AutChk As Boolean, DesChk As Boolean = True, DrtRow As String = "", AutRow As String = ""
        Try
            ' The plug-in is built only after the files and the registry switch exist, because
            ' building it is what runs the startup read.
            HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppStartup).Assembly.Location))
            HostTest.WhileShown(Of MapSetForm)(
                Sub() AppCommand.AppSetDia(),
                Sub(Frm)
                    ' The values are captured inside the callback, and Cancel closes the dialog so
                    ' nothing it shows is written back.
                    AutChk = Frm.AutTog.Checked : DesChk = Frm.DesReg.Checked
                    DrtRow = Frm.DrtGrd(0, 0).Value & "|" & Frm.DrtGrd(1, 0).Value
                    AutRow = Frm.AutGrd.Rows(0).Cells("AutFnd").Value & "|" & Frm.AutGrd.Rows(0).Cells("AutIns").Value
                    Frm.Cancel.PerformClick()
                End Sub)
        Finally
            ' Clearing again in Finally keeps these static tables out of other tests, even when
            ' the dialog step throws.
            Points.DesDic.Clear() : Points.AutDic.Clear()
        End Try
        Assert.True(AutChk)
        Assert.False(DesChk)
        Assert.Equal("CL|CENTER LINE", DrtRow)
        Assert.Equal("TR*|TREES", AutRow)
    End Sub

    ''' <summary>SETVAR typed at the host with the add-in loaded (dynamic update on, as the settings start).</summary>
    <Fact>
    Public Sub SetvarTextsizeRescalesThePointsAndLuprecReformatsTheirElevations()
        ' CadHost.PlugIn.Current is shared across the run, so the plug-in is loaded only if no
        ' earlier test loaded it.
        If CadHost.PlugIn.Current Is Nothing Then HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppStartup).Assembly.Location))
        PntTest.DrawingWith("1,100,200,10.12345")
        ' The answers pair up with the two SETVAR runs below: TEXTSIZE is set to 2.5 first, then
        ' LUPREC to 2.
        HostTest.Answer("TEXTSIZE", "2.5", "LUPREC", "2")
        HostTest.Echoed(Sub() Array.ForEach({"SETVAR", "SETVAR"}, Sub(Cmd) CadHost.HostCommands.Run(Cmd)))
        Using Trn As Teigha.DatabaseServices.Transaction = HostTest.Db().TransactionManager.StartTransaction()
            Dim Pnt As Teigha.DatabaseServices.BlockReference = Trn.GetObject(Points.GetAll().Single().ObjectId, Teigha.DatabaseServices.OpenMode.ForRead)
            Assert.Equal(2.5, Pnt.ScaleFactors.X, 6)
            ' With LUPREC at 2, the elevation 10.12345 reads back as 10.12, and the block scale
            ' follows the new TEXTSIZE of 2.5.
            Assert.Equal("10.12", LabData.Atts(Pnt)("ELEVATION"))
        End Using
    End Sub

End Class
