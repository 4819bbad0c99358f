Imports Xunit

''' <summary>Application commands without a licence check, run as the host runs them.</summary>
Public Class AppCommandTests

    <Fact>
    Public Sub AboutTorneTixOpensTheAboutBoxWithNoModuleLicensed()
        ' These sentinels are overwritten by whatever the form shows while it is open.
        Dim PrdTxt As String = Nothing
        Dim ModChk As Integer = -1
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of AppAbout)(
            Sub() AppCommand.AppShoAbo(),
            Sub(Frm)
                PrdTxt = Frm.PrdNam.Text
                ModChk = Frm.ModLst.CheckedItems.Count
            End Sub)
        Assert.Equal("MapWorks", PrdTxt)
        ' No licence file here: the module list asks for the code once and refuses.
        Assert.Equal(0, ModChk)
        ' Any message starting with "unexpected" fails the test.
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
    End Sub

    <Fact>
    Public Sub AppSetDiaSavesTheEditedSettingsAndTheReplacementTable()
        HostTest.NewDrawing()
        ' This is a private data folder with default.drt removed, so the table file checked below
        ' is the one the dialog writes.
        Dim DatFol As String = IO.Path.Combine(IO.Path.GetTempPath(), "AppTests_Data")
        IO.Directory.CreateDirectory(DatFol)
        IO.File.Delete(IO.Path.Combine(DatFol, "default.drt"))
        ' The data folder, the bearing spacing setting and the description table are shared state.
        ' They are saved here and restored in Finally so that later tests see the old values.
        Dim OldFol As String = MapDefault.GenDatFol, OldSpc As String = MapDefault.GenBrgSpc
        Dim OldDes As New Dictionary(Of String, String)(Points.DesDic)
        Try
            Dim Msgs As List(Of String) = HostTest.WhileShown(Of MapSetForm)(
                Sub() AppCommand.AppSetDia(),
                Sub(Frm)
                    Dim SetObj As MapSetClass = CType(Frm.PrpGrd.SelectedObject, MapSetClass)
                    SetObj.GenDatFolValue = DatFol
                    SetObj.GenBrgSpcValue = "-"
                    Frm.DrtGrd.Rows.Add("CL", "CENTER LINE")
                    ' A word left without a replacement is removed.
                    Frm.DrtGrd.Rows.Add("ST")
                    Frm.Accept.PerformClick()
                End Sub)
            Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
            Assert.Equal(DatFol, MapDefault.GenDatFol)
            Assert.Equal("-", MapDefault.GenBrgSpc)
            ' The CL replacement lands in Points.DesDic and also on disk, as the line "CL|CENTER
            ' LINE" in default.drt in the new data folder.
            Assert.Equal("CENTER LINE", Points.DesDic("CL"))
            ' The ST row without a replacement shows in DesDic as an empty string.
            Assert.Equal("", Points.DesDic("ST"))
            Assert.Contains("CL|CENTER LINE", IO.File.ReadAllLines(IO.Path.Combine(DatFol, "default.drt")))
            ' Deleting every row empties the table, on disk too.
            HostTest.WhileShown(Of MapSetForm)(Sub() AppCommand.AppSetDia(),
                Sub(Frm)
                    ' A DataGridView's uncommitted new row cannot be removed, so the loop stops
                    ' when one row remains.
                    Do While Frm.DrtGrd.RowCount > 1 : Frm.DrtGrd.Rows.RemoveAt(0) : Loop
                    Frm.Accept.PerformClick()
                End Sub)
            Assert.Empty(Points.DesDic)
            Assert.DoesNotContain("CL|CENTER LINE", IO.File.ReadAllLines(IO.Path.Combine(DatFol, "default.drt")))
        Finally
            MapDefault.GenDatFol = OldFol : MapDefault.GenBrgSpc = OldSpc
            Points.DesDic.Clear()
            For Each Ent In OldDes : Points.DesDic.Add(Ent.Key, Ent.Value) : Next
        End Try
    End Sub

    <Fact>
    Public Sub GMCUIReloadsTheMenuBesideTheDllThatNamesEveryCommand()
        HostTest.NewDrawing()
        Dim DllDir As String = IO.Path.GetDirectoryName(GetType(AppCommand).Assembly.Location)
        ' The menu file is expected beside the add-in DLL.
        Dim MnuFil As String = IO.Path.Combine(DllDir, "MapWorks.cuix")
        ' A roaming copy of another date is dropped, and the menu is loaded again from beside the DLL.
        Dim RoaFil As String = IO.Path.Combine(CStr(IntelliCAD.ApplicationServices.Application.GetSystemVariable("ROAMABLEROOTPREFIX")), "MapWorks.cuix")
        IO.File.Copy(MnuFil, RoaFil, True)
        IO.File.SetLastWriteTime(RoaFil, New Date(2001, 1, 1))
        IntelliCAD.ApplicationServices.Application.LoadPartialMenu(MnuFil)
        Dim Out As String = HostTest.Echoed(Sub() AppCommand.GMCUI())
        Assert.False(IO.File.Exists(RoaFil))
        Assert.True(IntelliCAD.ApplicationServices.Application.IsPartialMenuLoaded("MapWorks"))
        Assert.Contains("Menu group MapWorks loaded", Out)
        ' The menu's macros run the add-in's commands, each of them.
        Dim CmdNam As New List(Of String)
        ' The command names are the GlobalName of each CommandMethod attribute on AppCommand's
        ' public methods.
        For Each Mth As Reflection.MethodInfo In GetType(AppCommand).GetMethods()
            For Each Att As Teigha.Runtime.CommandMethodAttribute In Mth.GetCustomAttributes(GetType(Teigha.Runtime.CommandMethodAttribute), False)
                CmdNam.Add(Att.GlobalName)
            Next
        Next
        Dim MacNam As New List(Of String)
        ' A .cuix file is a zip archive, and its MenuGroup.cui entry is XML whose Macro/Command
        ' elements hold the macro text.
        Using MnuZip As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(MnuFil)
            Using CuiStm As IO.Stream = MnuZip.GetEntry("MenuGroup.cui").Open()
                Dim CuiDoc As XDocument = XDocument.Load(CuiStm)
                Assert.Equal("MapWorks", CuiDoc.Root.Element("MenuGroup").@Name)
                For Each MacCmd As XElement In CuiDoc.Descendants("Macro").Elements("Command")
                    ' "^C^C_" (cancel twice, then the underscore prefix) and a leading apostrophe
                    ' (transparent use) are stripped to leave the bare command name.
                    MacNam.Add(MacCmd.Value.Replace("^C^C_", "").TrimStart("'"c))
                Next
            End Using
        End Using
        ' Both lists are sorted, so order is ignored, but a name missing from either list or
        ' repeated in only one of them fails the test.
        Assert.Equal(CmdNam.OrderBy(Function(N) N).ToArray(), MacNam.OrderBy(Function(N) N).ToArray())
    End Sub

    <Fact>
    Public Sub UpdSelLnkRefreshesTheLinkedLegend()
        HostTest.NewDrawing()
        HostTest.Answer("0,0")
        ' The legend is placed at the answered point 0,0.
        GenLegends.LtypeLegend()
        Dim Db As Teigha.DatabaseServices.Database = SupExtDatabase.ActDbs()
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim LtpTbl = CType(Trn.GetObject(Db.LinetypeTableId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.LinetypeTable)
            ' The new linetype is added after the legend was placed and is then given to a line,
            ' so the refresh has a change to show.
            Dim Ltp As New Teigha.DatabaseServices.LinetypeTableRecord With {.Name = "HIDDEN", .Comments = "Hidden __ __"}
            LtpTbl.Add(Ltp)
            Trn.AddNewlyCreatedDBObject(Ltp, True)
            Trn.Commit()
        End Using
        HostTest.Answer("0,0", "5,5", "")
        CadHost.HostCommands.Run("LINE")
        Using Trn = Db.TransactionManager.StartTransaction()
            CType(Trn.GetObject(HostTest.ModelSpaceIds().Last(), Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity).Linetype = "HIDDEN"
            Trn.Commit()
        End Using
        Dim Out As String = HostTest.Echoed(Sub() AppCommand.UpdSelLnk())
        ' One linked object, the legend table, is updated.
        Assert.Contains("DS> Updating (1) Objects ... Done.", Out)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Tbl = HostTest.ModelSpaceIds().Select(Function(Id) Trn.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)).OfType(Of Teigha.DatabaseServices.Table)().Single()
            ' The new linetype's name appears in column 1 of the table's last row.
            Assert.Equal("HIDDEN", CStr(Tbl.Cells(Tbl.Rows.Count - 1, 1).Value))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub UpdSelLnkReportsADrawingWithNothingLinked()
        HostTest.NewDrawing()
        HostTest.Answer("0,0", "5,5", "")
        CadHost.HostCommands.Run("LINE")
        ' A drawing holding only a plain line has nothing to update.
        Assert.Contains("DS> No Updateable Objects Found !!!", HostTest.Echoed(Sub() AppCommand.UpdSelLnk()))
    End Sub

    <Fact>
    Public Sub PickTestNamesThePickedObjectsClass()
        HostTest.NewDrawing()
        HostTest.Answer("0,0", "5,5", "")
        CadHost.HostCommands.Run("LINE")
        HostTest.Answer(HostTest.ModelSpaceIds()(0).Handle.ToString())
        ' The echo names the DXF class AcDbLine and the DXF name LINE.
        Assert.Contains("""AcDbLine"",""LINE""", HostTest.Echoed(Sub() AppCommand.PickTest()))
    End Sub

    <Fact>
    Public Sub GMCLEARErasesTheMarkersDrawn()
        HostTest.NewDrawing()
        ' Markers other commands drew stay until cleared.
        Dim OldCnt As Integer = SupExtEditor.DrawCount(SupExtEditor.ActEdt())
        SupExtEditor.DrawCircle(SupExtEditor.ActEdt(), Teigha.Geometry.Point3d.Origin, 2.0)
        SupExtEditor.DrawCircle(SupExtEditor.ActEdt(), New Teigha.Geometry.Point3d(5, 0, 0), 1.0)
        Assert.Equal(OldCnt + 2, SupExtEditor.DrawCount(SupExtEditor.ActEdt()))
        AppCommand.GMCLEAR()
        ' GMCLEAR removes every marker, not only the two drawn here.
        Assert.Equal(0, SupExtEditor.DrawCount(SupExtEditor.ActEdt()))
    End Sub

    <Fact>
    Public Sub GMGETKEYShowsTheMachineKeyAndCopiesIt()
        HostTest.NewDrawing()
        Dim MacAdd As String = DotNetSupp.GenSystem.GetMacAddress()
        Windows.Forms.Clipboard.Clear()
        Dim Msgs As List(Of String) = HostTest.Answered(Sub() AppCommand.GMGETKEY())
        ' The expected message depends on whether the machine reports a MAC address; with none,
        ' only the failure message appears.
        If MacAdd.Length > 0 Then
            Assert.Equal({MacAdd & ": Key Copied To Clipboard ... Ready To Paste"}, Msgs)
            Assert.Equal(MacAdd, Windows.Forms.Clipboard.GetText())
        Else
            Assert.Equal({": Unable To Obtain Key ... Failed !!!"}, Msgs)
        End If
    End Sub

    <Fact>
    Public Sub AppShoHlpOpensTheSupportTopicOfTheHelpFile()
        HostTest.NewDrawing()
        ' The help file Initialize names; the build ships none, so the test puts one beside the DLL.
        SupExtEditor.SetHelpFile(SupExtEditor.ActEdt(), "Combined")
        ' An empty file is written beside the DLL and deleted in Finally.
        Dim HlpFil As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AppCommand).Assembly.Location), "Combined.chm")
        IO.File.WriteAllText(HlpFil, "")
        Try
            Dim Out As String = HostTest.Echoed(Sub() AppCommand.AppShoHlp())
            ' The echo shows the topic @support and then the help file path in parentheses.
            Assert.Contains("Help: @support (", Out)
            Assert.Contains("Combined.chm)", Out)
        Finally
            IO.File.Delete(HlpFil)
        End Try
    End Sub

    <Fact>
    Public Sub GenSelectClsReturnsTheItemsPickedForSelectItem()
        HostTest.NewDrawing()
        Dim OneRes As String = Nothing, MulRes As String = Nothing
        HostTest.WhileShown(Of GenSelectCls)(
            Sub() OneRes = AppSupport.SelectItem("Select Group", New List(Of String) From {"A", "B", "C"}, False),
            Sub(Frm)
                ' OK waits for a choice.
                Assert.False(Frm.Accept.Enabled)
                ' Selecting index 1 enables OK, and the call returns "B".
                Frm.LstBox.SelectedIndex = 1
                Frm.Accept.PerformClick()
            End Sub)
        HostTest.WhileShown(Of GenSelectCls)(
            Sub() MulRes = AppSupport.SelectItem("Select Groups", New List(Of String) From {"A", "B", "C"}, True),
            Sub(Frm)
                Frm.LstBox.SetSelected(0, True) : Frm.LstBox.SetSelected(2, True)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Equal("B", OneRes)
        ' With multiple selection, the picked items are joined with the broken-bar character ¦.
        Assert.Equal("A¦C", MulRes)
    End Sub

End Class
