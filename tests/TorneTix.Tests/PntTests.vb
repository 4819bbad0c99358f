Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>
''' What the point tests share: small input files, points posted through the project's own add path
''' (with the point symbol drawing that ships beside the DLL), and the drawing's points read back.
''' </summary>
Public Module PntTest

    ''' <summary>
    ''' Windows the run left undisposed (dialogs the jobs create and never dispose) are finalized
    ''' when the test domain unloads, before the display goes; their finalizers, run later, can
    ''' end the whole run.
    ''' </summary>
    Sub New()
        AddHandler AppDomain.CurrentDomain.DomainUnload,
            Sub()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub
    End Sub

    ''' <summary>A new drawing holding the points "P,N,E,Z,D" posted by Points.Add.</summary>
    Public Sub DrawingWith(ParamArray rows As String())
        HostTest.NewDrawing()
        Dim PntLst As New List(Of TorneTix.SurveyPoint)
        For Each Row As String In rows
            Dim Fld As String() = Row.Split(","c)
            PntLst.Add(New TorneTix.SurveyPoint With {.Point = Fld(0), .Northing = CDbl(Fld(1)), .Easting = CDbl(Fld(2)),
                                                     .Elevation = CDbl(Fld(3)), .RawDescription = If(Fld.Length > 4, Fld(4), "")})
        Next
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            TorneTix.Points.Add(PntLst, False)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>Makes the point group (Points.GroupAdd) holding the points of those numbers.</summary>
    Public Sub Group(name As String, ParamArray nums As String())
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            TorneTix.Points.GroupAdd(name)
            TorneTix.Points.GroupPointsAdd(name, nums.ToList())
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Shows the form as its command does (Application.ShowModalDialog), then disposes it: a dialog
    ''' left to Mono's finalizer can end the whole run when the test domain unloads.
    ''' </summary>
    Public Sub Shown(frm As Windows.Forms.Form)
        Try
            IcApp.ShowModalDialog(frm)
        Finally
            ' Mono's Dispose can throw laying out a control whose image list went first; whatever it
            ' left is kept from the finalizer, which would run once the display is gone.
            Dim Parts As List(Of Object) = FormParts(frm)
            Try
                frm.Dispose()
            Catch ex As ArgumentOutOfRangeException
            End Try
            For Each Prt As Object In Parts : GC.SuppressFinalize(Prt) : Next
        End Try
    End Sub

    ''' <summary>The control, its child controls and tool strip items, and theirs.</summary>
    Private Function FormParts(ctl As Windows.Forms.Control) As List(Of Object)
        Dim Lst As New List(Of Object) From {ctl}
        For Each SubCtl As Windows.Forms.Control In ctl.Controls : Lst.AddRange(FormParts(SubCtl)) : Next
        Dim Bar As Windows.Forms.ToolStrip = TryCast(ctl, Windows.Forms.ToolStrip)
        If Bar IsNot Nothing Then
            For Each Itm As Windows.Forms.ToolStripItem In Bar.Items
                Lst.Add(Itm)
                Dim Hst As Windows.Forms.ToolStripControlHost = TryCast(Itm, Windows.Forms.ToolStripControlHost)
                If Hst IsNot Nothing Then Lst.AddRange(FormParts(Hst.Control))
            Next
        End If
        Return Lst
    End Function

    ''' <summary>The drawing's points (Points.GetAll), sorted by number.</summary>
    Public Function DrawingPoints() As List(Of TorneTix.SurveyPoint)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Dim PntLst As List(Of TorneTix.SurveyPoint) = TorneTix.Points.GetAll()
            Trn.Commit()
            Return PntLst
        End Using
    End Function

    ''' <summary>The drawing's points as "P,N,E,Z,D" rows (coordinates to three decimals).</summary>
    Public Function Rows() As List(Of String)
        Return DrawingPoints().Select(Function(P) String.Join(",", P.Point, P.Northing.ToString("0.###"), P.Easting.ToString("0.###"),
                                                               P.Elevation.ToString("0.###"), P.RawDescription)).ToList()
    End Function

    ''' <summary>The handle (as typed at a prompt) of the point of that number.</summary>
    Public Function Hnd(num As String) As String
        Return DrawingPoints().First(Function(P) P.Point = num).ObjectId.Handle.Value.ToString("X")
    End Function

    ''' <summary>Adds the entity to model space; returns its handle as typed at a prompt.</summary>
    Public Function AddEnt(ent As Entity) As String
        Return CadHost.HostCommands.AddToModelSpace(ent).Handle.Value.ToString("X")
    End Function

End Module

''' <summary>Survey point jobs, run as their commands run them after the licence check.</summary>
Public Class PntTests

    <Theory>
    <InlineData("", "", "1,100,200,10.5,IP|2,110.25,205,11,TREE OAK")>
    <InlineData("2", "", "2,110.25,205,11,TREE OAK")>
    <InlineData("1-2", "105", "1,100,200,10.5,IP")>
    Public Sub PntFilImpPostsThePointsOfAFile(numRng As String, norMax As String, expected As String)
        HostTest.NewDrawing()
        Dim FilNam As String = HostTest.TempFile("survey.csv", "1,100,200,10.5,IP", "2,110.25,205,11,TREE OAK", "# comment")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileImport)(
            Sub() PntTest.Shown(New TorneTix.PntFileImport),
            Sub(Frm)
                ' A number range or a window side, when given, keeps only the points that meet both.
                Frm.MatApp.Checked = numRng.Length > 0 : Frm.NumRng.Text = numRng : Frm.NorMax.Text = norMax
                Frm.PrcGrd.Rows.Add(New Object() {IO.Path.GetFileName(FilNam), IO.Path.GetDirectoryName(FilNam) & "\"})
                Frm.Accept.Enabled = True
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(expected.Split("|"c), PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntFilImpMovesTheChosenFileToTheBottomOfTheList()
        HostTest.NewDrawing()
        Dim Names As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileImport)(
            Sub() PntTest.Shown(New TorneTix.PntFileImport),
            Sub(Frm)
                For Each FilNam As String In {"a.txt", "b.txt", "c.txt"}
                    Frm.PrcGrd.Rows.Add(New Object() {FilNam, "C:\"})
                Next
                Frm.PrcGrd.ClearSelection()
                Frm.PrcGrd.Rows(0).Selected = True
                Frm.TbrBot.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.PrcGrd.Rows
                    If Not Row.IsNewRow Then Names.Add(CStr(Row.Cells(0).Value))
                Next
                Frm.Close()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"b.txt", "c.txt", "a.txt"}, Names)
    End Sub

    <Fact>
    Public Sub PntInqLstListsTheChosenPoints()
        PntTest.DrawingWith("1,100,200,10.5,IP", "2,110.25,205,11,TREE", "3,120,210,12,FENCE")
        HostTest.Answer("Numbers", "2", "3")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.List())
        Assert.Contains("2  110.2500  205.0000  11.0000  TREE", Echo)
        Assert.Contains("3  120.0000  210.0000  12.0000  FENCE", Echo)
        Assert.DoesNotContain("IP", Echo)
    End Sub

    <Fact>
    Public Sub PntInqInvInversesTwoPointsTypedByNumber()
        PntTest.DrawingWith("1,100,200,10,IP", "2,130,240,12,TREE")
        HostTest.Answer("Normal", "1", "2", "*Cancel*")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Inverse())
        Assert.Contains("BR:N 53°07'48"" E  HD:50.0000", Echo)
        Assert.Contains("DX:40.0000  DY:30.0000  DZ:2.0000", Echo)
    End Sub

    <Fact>
    Public Sub PntEdtRenRenumbersTheDrawingFromAStart()
        PntTest.DrawingWith("7,100,200,10,A", "3,110,205,11,B", "12,120,210,12,C")
        HostTest.Answer("Database", "100")
        TorneTix.PntCmdUtils.Renumber()
        Assert.Equal({"100,110,205,11,B", "101,100,200,10,A", "102,120,210,12,C"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntFilExpWritesTheGroupRoundedToTheDecimals()
        PntTest.DrawingWith("1,100.123,200.456,10.789,IP", "2,110,205,11,TREE")
        Dim OutNam As String = HostTest.TempFile("out.txt")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileExport)(
            Sub() PntTest.Shown(New TorneTix.PntFileExport),
            Sub(Frm)
                Assert.Equal("_All Points", Frm.GrpLst.Text)
                Frm.DecLst.Text = "2"
                Frm.OutFil.Text = OutNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"1,100.12,200.46,10.79,IP", "2,110,205,11,TREE"}, IO.File.ReadAllLines(OutNam))
    End Sub

    <Fact>
    Public Sub PntFilVueShowsThePointsOfAFile()
        HostTest.NewDrawing()
        Dim FilNam As String = HostTest.TempFile("view.txt", "Point Northing Easting Elevation", "10 5000.5 3000.25 101.5 CURB", "11 5010 3010 102")
        Dim Cells As New List(Of String)
        Dim CntTxt As String = ""
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileView)(
            Sub() PntTest.Shown(New TorneTix.PntFileView),
            Sub(Frm)
                Frm.FilNam.Text = FilNam
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Cells.Add(String.Join("|", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell).Select(Function(C) CStr(C.Value))))
                Next
                CntTxt = Frm.CntLab.Text
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("Points: 2", CntTxt)
        Assert.Equal({"10|5000.5|3000.25|101.5|CURB", "11|5010|3010|102|"}, Cells)
    End Sub

    <Fact>
    Public Sub PntFilImpFormatsThePointsByTheSettingsAutoFormatTable()
        HostTest.NewDrawing()
        Dim FilNam As String = HostTest.TempFile("survey.csv", "1,100,200,10.5,IP", "2,110,205,11,OAK TREE")
        Try
            ' The settings dialog turns auto formatting on and adds a rule: words like TR* go on layer TREES.
            HostTest.WhileShown(Of TorneTix.MapSetForm)(
                Sub() TorneTix.AppCommand.AppSetDia(),
                Sub(Frm)
                    CType(Frm.PrpGrd.SelectedObject, TorneTix.MapSetClass).GenDatFolValue = HostTest.TempDir()
                    Frm.AutTog.Checked = True
                    Frm.AutGrd.Rows.Add("TR*", "", "TREES", "", "", "", "", "1", "0")
                    Frm.Accept.PerformClick()
                End Sub)
            Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileImport)(
                Sub() PntTest.Shown(New TorneTix.PntFileImport),
                Sub(Frm)
                    Frm.PrcGrd.Rows.Add(New Object() {IO.Path.GetFileName(FilNam), IO.Path.GetDirectoryName(FilNam) & "\"})
                    Frm.Accept.Enabled = True
                    Frm.Accept.PerformClick()
                End Sub)
            Assert.Empty(Msgs)
            Assert.Equal({"1:0", "2:TREES"}, PntTest.DrawingPoints().Select(Function(P) P.Point & ":" & P.Layer))
        Finally
            TorneTix.Points.AutDic.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub PntInqLstListsTheDescriptionsReplacedByTheSettingsRegexTable()
        PntTest.DrawingWith("1,100,200,10,TR 12", "2,110,205,11,FH")
        Try
            ' The settings dialog turns regular expressions on and adds a pattern no literal text matches.
            HostTest.WhileShown(Of TorneTix.MapSetForm)(
                Sub() TorneTix.AppCommand.AppSetDia(),
                Sub(Frm)
                    CType(Frm.PrpGrd.SelectedObject, TorneTix.MapSetClass).GenDatFolValue = HostTest.TempDir()
                    Frm.DesReg.Checked = True
                    Frm.DrtGrd.Rows.Add("^tr (\d+)$", "TREE $1 IN")
                    Frm.Accept.PerformClick()
                End Sub)
            HostTest.Answer("Numbers", "1", "2")
            Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.List())
            Assert.Contains("1  100.0000  200.0000  10.0000  TREE 12 IN", Echo)
            Assert.Contains("2  110.0000  205.0000  11.0000  FH", Echo)
        Finally
            TorneTix.Points.DesDic.Clear()
        End Try
    End Sub

End Class
