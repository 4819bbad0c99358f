Imports System.Windows.Forms
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' The web services and Excel the add-in calls, answered by their stand-ins: the
''' web-service stand-in started in this process on data written for the test, and the Excel stand-in.
''' </summary>
Public Class ServiceTests

    ''' <summary>
    ''' A 3 x 3 grid of 0.01 degree cells centred on (-123, 45), elevations on the plane
    ''' 100 + 1000 * (lon + 123) + 2000 * (lat - 45), so the server's interpolation between cell
    ''' centres gives that plane's value.
    ''' </summary>
    Private Shared Function PlaneGrid() As String
        ' The rows run from north to south, so the middle value 100 sits at (-123, 45); each cell
        ' east adds 10 and each cell north adds 20, which is the plane's 1000 and 2000 times the
        ' 0.01 degree step.
        Return PrjTest.TempFile(".asc", "ncols 3" & vbLf & "nrows 3" & vbLf & "xllcorner -123.015" & vbLf & "yllcorner 44.985" & vbLf & "cellsize 0.01" & vbLf &
                                "110 120 130" & vbLf & "90 100 110" & vbLf & "70 80 90" & vbLf)
    End Function

    ''' <summary>
    ''' X is longitude and Y latitude; the second point lies halfway between cell centres, giving
    ''' 100 + 1000 * 0.005 + 2000 * 0.005 = 115.
    ''' </summary>
    Private Shared ReadOnly GeoPts As New List(Of Point3d) From {New Point3d(-123.0, 45.0, 0), New Point3d(-122.995, 45.005, 0)}

    <Theory>
    <InlineData(ComWebElev.WebProvider.Google, "")>
    <InlineData(ComWebElev.WebProvider.USGS, "")>
    <InlineData(ComWebElev.WebProvider.Bing, "key")>
    Public Sub SurWebElvLooksUpTheServersElevations(PrvIdx As ComWebElev.WebProvider, ApiKey As String)
        HostTest.NewDrawing()
        ' The server is stopped in Finally, so a failed assertion does not leave it running for
        ' later tests.
        Dim SrvObj As WebStandIn.Server = PrjTest.StartServer(PlaneGrid(), Nothing, Nothing)
        Try
            Dim ElvLst As List(Of Double) = New ComWebElev(PrvIdx, ApiKey).ElevAtPoints(GeoPts)
            Assert.Equal(2, ElvLst.Count)
            ' The last argument compares to three decimal places.
            Assert.Equal(100.0, ElvLst(0), 3)
            Assert.Equal(115.0, ElvLst(1), 3)
        Finally
            SrvObj.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SurWebElvSendsThePointInvariantUnderACommaDecimalCulture()
        HostTest.NewDrawing()
        Dim SrvObj As WebStandIn.Server = PrjTest.StartServer(PlaneGrid(), Nothing, Nothing)
        Dim OldCul As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' Under de-DE the decimal separator is a comma, so a coordinate formatted with the
            ' current culture would not be the invariant -122.995.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Assert.Equal(115.0, New ComWebElev(ComWebElev.WebProvider.Bing, "key").ElevAtPoint(GeoPts(1)), 3)
        Finally
            ' The culture is put back so later tests on this thread do not run under de-DE.
            Threading.Thread.CurrentThread.CurrentCulture = OldCul
            SrvObj.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SurWebElvGivesNoElevationsWithoutTheServer()
        HostTest.NewDrawing()
        ' Starting the server and stopping it at once leaves nothing to answer the requests.
        PrjTest.StartServer(PlaneGrid(), Nothing, Nothing).Stop()
        ' The batch gives an empty list, a single point Double.MinValue.
        Assert.Empty(New ComWebElev(ComWebElev.WebProvider.Google).ElevAtPoints(GeoPts))
        Assert.Equal(Double.MinValue, New ComWebElev(ComWebElev.WebProvider.USGS).ElevAtPoint(GeoPts(0)))
    End Sub

    <Fact>
    Public Sub PrjGeoCodFindsAPlaceFromTheTable()
        HostTest.NewDrawing()
        ' The drawing needs a coordinate system, so that the found place can be projected into it;
        ' longitude -122.5 lies in UTM zone 10.
        Project.DwgCodeSet("UTM84-10N")
        Dim PlcFil As String = PrjTest.TempFile(".csv", "name,lat,lon" & vbLf & "Town Hall,45.0,-123.0" & vbLf & "Harbour,45.5,-122.5" & vbLf)
        Dim SrvObj As WebStandIn.Server = PrjTest.StartServer(Nothing, PlcFil, Nothing)
        Dim Out As String
        Try
            ' Queued answers to the command's prompts: look up "Harbour" going forward, then exit.
            HostTest.Answer("Forward", "Harbour", "eXit")
            Out = HostTest.Echoed(Sub() PrjCmdUtils.GeoCoding())
        Finally
            SrvObj.Stop()
        End Try
        Assert.Contains("DS> Address Location Found", Out)
        Dim Mrk As Teigha.DatabaseServices.BlockReference
        Using Trn = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            ' Assert.Single requires that the command drew exactly one entity, and the test reads
            ' it as the marker block.
            Mrk = CType(Trn.GetObject(Assert.Single(HostTest.ModelSpaceIds()), Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference)
            Trn.Commit()
        End Using
        ' The harbour, projected into the drawing's system.
        Dim HbrPnt As Point3d = Project.FromLatLon(New Point3d(-122.5, 45.5, 0), -1)
        Assert.True(HbrPnt.DistanceTo(Mrk.Position) < 0.01)
    End Sub

    <Fact>
    Public Sub PrjGeoCodFailsWithoutTheServer()
        HostTest.NewDrawing()
        Project.DwgCodeSet("UTM84-10N")
        ' The table holds only its header.
        PrjTest.StartServer(Nothing, PrjTest.TempFile(".csv", "name,lat,lon" & vbLf), Nothing).Stop()
        HostTest.Answer("Forward", "Harbour", "eXit")
        ' The lookup does not catch the failed request: it ends the command.
        Assert.Throws(Of Net.WebException)(Sub() HostTest.Echoed(Sub() PrjCmdUtils.GeoCoding()))
        ' The failed request leaves model space empty.
        Assert.Empty(HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub AGridSentToExcelComesBackFromTheSavedCsv()
        HostTest.NewDrawing()
        ' Without AllowUserToAddRows set to False, the grid would carry an empty new row.
        Using Grd As New DataGridView With {.AllowUserToAddRows = False}
            Grd.Columns.Add("Pnt", "Point")
            Grd.Columns.Add("Elv", "Elevation")
            Grd.Columns.Add("Des", "Description")
            ' The comma in the description has to come back quoted in the CSV.
            Grd.Rows.Add("1", 100.25, "IP, found")
            Grd.Rows.Add("2", 99.5, "TREE")
            SupExtDataGrid.SendToExcel(Grd, False)
        End Using
        Dim ExlApp As OfficeStandIn.Excel.Application = OfficeStandIn.Excel.Application.Running.Last()
        Dim CsvFil As String = IO.Path.Combine(IO.Path.GetTempPath(), "ServiceTests_grid.csv")
        ' Deleting any earlier file makes the read-back reflect this run only.
        IO.File.Delete(CsvFil)
        Try
            Assert.True(ExlApp.Visible)
            ' 6 is Excel's CSV file format.
            ExlApp.ActiveWorkbook.SaveAs(CsvFil, 6)
        Finally
            ' Quitting in Finally closes Excel even when an assertion fails.
            ExlApp.Quit()
        End Try
        Assert.Equal({"Point,Elevation,Description", "1,100.25,""IP, found""", "2,99.5,TREE"}, IO.File.ReadAllLines(CsvFil))
    End Sub

End Class
