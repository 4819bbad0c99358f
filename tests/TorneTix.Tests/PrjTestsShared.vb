Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' What the Map, Img and Prj tests share: drawings assigned a system, entities read back, the
''' file dialogs driven, survey points posted, the web-service stand-in started in this process.
''' </summary>
Friend Module PrjTest

    ''' <summary>A new drawing assigned a system, as PrjDwgSys leaves it.</summary>
    Friend Sub NewDrawingIn(SysCod As String)
        HostTest.NewDrawing()
        Assert.True(Project.DwgCodeSet(SysCod))
    End Sub

    ''' <summary>The model-space entities of a type, opened for read in a transaction the caller commits.</summary>
    Friend Function Entities(Of T As Entity)(Trn As Transaction) As List(Of T)
        Return HostTest.ModelSpaceIds().Select(Function(Id) Trn.GetObject(Id, OpenMode.ForRead)).OfType(Of T)().ToList()
    End Function

    ''' <summary>Asserts the pattern is found in the text, showing the whole text when it is not.</summary>
    Friend Sub AssertHas(Pat As String, Txt As String)
        Assert.True(System.Text.RegularExpressions.Regex.IsMatch(Txt, Pat), "Pattern " & Pat & " not in:" & vbLf & Txt)
    End Sub

    ''' <summary>Saves the drawing into a new temp folder, so the file dialogs open there; returns the folder.</summary>
    Friend Function DrawingInTempFolder() As String
        Dim DirNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "PrjTests" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(DirNam)
        Db().SaveAs(IO.Path.Combine(DirNam, "Drawing.dwg"), DwgVersion.Current)
        Return DirNam
    End Function

    ''' <summary>Clicks the OK button of a file or folder dialog left at the folder it opened in.</summary>
    Friend Sub ClickOk(Dlg As Windows.Forms.Form)
        Dim Btn = AllControls(Dlg).OfType(Of Windows.Forms.Button)().First(Function(B) B.Text.Replace("&", "") = "OK")
        Btn.PerformClick()
    End Sub

    Friend Function AllControls(Ctl As Windows.Forms.Control) As List(Of Windows.Forms.Control)
        Dim CtlLst As New List(Of Windows.Forms.Control)
        For Each SubCtl As Windows.Forms.Control In Ctl.Controls
            CtlLst.Add(SubCtl) : CtlLst.AddRange(AllControls(SubCtl))
        Next
        Return CtlLst
    End Function

    ''' <summary>Types the file names (quoted, space-separated when more than one) into a file dialog and clicks Open or Save.</summary>
    Friend Sub ChooseFiles(Dlg As Windows.Forms.Form, ParamArray FilNam As String())
        Dim NamBox = AllControls(Dlg).OfType(Of Windows.Forms.ComboBox)().First(Function(C) C.GetType() Is GetType(Windows.Forms.ComboBox) AndAlso C.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDown)
        NamBox.Text = If(FilNam.Length = 1, FilNam(0), String.Join(" ", FilNam.Select(Function(F) """" & F & """")))
        Dim Btn = AllControls(Dlg).OfType(Of Windows.Forms.Button)().First(Function(B) {"Open", "Save"}.Contains(B.Text.Replace("&", "")))
        Btn.PerformClick()
    End Sub

    ''' <summary>Posts survey points "P,N,E,Z" through Points.Add (the symbol from Points beside TorneTix.dll).</summary>
    Friend Sub AddSurveyPoints(ParamArray Rows As String())
        Dim PntLst As List(Of SurveyPoint) = Rows.Select(Function(Row) Row.Split(","c)).Select(
            Function(Fld) New SurveyPoint With {.Point = Fld(0), .Northing = CDbl(Fld(1)), .Easting = CDbl(Fld(2)), .Elevation = CDbl(Fld(3)), .RawDescription = ""}).ToList()
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Points.Add(PntLst, False)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Starts the stand-in server on a free port with the given data files (Nothing for none), sends
    ''' the add-in's requests to it, and returns it; the caller stops it.
    ''' </summary>
    Friend Function StartServer(GrdFil As String, PlcFil As String, OsmFil As String) As WebStandIn.Server
        Dim FreLis As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        FreLis.Start()
        Dim PrtNum As Integer = CType(FreLis.LocalEndpoint, Net.IPEndPoint).Port
        FreLis.Stop()
        Dim SrvObj As New WebStandIn.Server(PrtNum, GrdFil, PlcFil, OsmFil)
        SrvObj.Start()
        WebStandIn.Route.Register(SrvObj.BaseUrl)
        Return SrvObj
    End Function

    ''' <summary>Writes the text to a new file of the temp folder and returns its path.</summary>
    Friend Function TempFile(ExtStr As String, FilTxt As String) As String
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "PrjWeb" & Guid.NewGuid().ToString("N") & ExtStr)
        IO.File.WriteAllText(FilNam, FilTxt)
        Return FilNam
    End Function

    Friend Sub RegSet(SecNam As String, ParamArray KeyVal As Object())
        For KeyIdx As Integer = 0 To KeyVal.Length - 1 Step 2
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", SecNam, CStr(KeyVal(KeyIdx)), KeyVal(KeyIdx + 1))
        Next
    End Sub

    ''' <summary>
    ''' Keeps the palette's tool-strip boxes from Mono's finalizer: a palette stays for the session
    ''' (its document handlers with it), and the finalizer of a tool-strip box left undisposed
    ''' fails when the test domain unloads.
    ''' </summary>
    Friend Sub KeepFromFinalizer(Ctl As Windows.Forms.Control)
        Dim ItmLst As New List(Of Windows.Forms.ToolStripItem)
        For Each Bar As Windows.Forms.ToolStrip In AllControls(Ctl).OfType(Of Windows.Forms.ToolStrip)()
            ItmLst.AddRange(Bar.Items.Cast(Of Windows.Forms.ToolStripItem)())
        Next
        Dim ItmIdx As Integer = 0
        While ItmIdx < ItmLst.Count
            Dim DrpItm = TryCast(ItmLst(ItmIdx), Windows.Forms.ToolStripDropDownItem)
            If DrpItm IsNot Nothing Then ItmLst.AddRange(DrpItm.DropDownItems.Cast(Of Windows.Forms.ToolStripItem)())
            If TypeOf ItmLst(ItmIdx) Is Windows.Forms.ToolStripControlHost Then GC.SuppressFinalize(ItmLst(ItmIdx))
            ItmIdx += 1
        End While
    End Sub

End Module
