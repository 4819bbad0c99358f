Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Point jobs that inquire, select, label or send point data, run by prompts.</summary>
Public Class PntInqTests

    ''' <summary>
    ''' Groups FENCE (points 1 to 3) and TREES (point 7); the pattern "F*" matches only FENCE, and
    ''' its members are echoed as the single run "1-3".
    ''' </summary>
    <Fact>
    Public Sub PntGrpCmdListsTheNumbersOfTheMatchingGroups()
        PntTest.DrawingWith("1,0,0,0,A", "2,0,10,0,B", "3,0,20,0,C", "7,0,30,0,D")
        PntTest.Group("FENCE", "1", "2", "3")
        PntTest.Group("TREES", "7")
        HostTest.Answer("Numbers", "F*")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.GroupCommands())
        Assert.Contains("DS> FENCE: 1-3", Echo)
        Assert.DoesNotContain("TREES", Echo)
    End Sub

    ''' <summary>
    ''' Purging by "T*" removes only the TREES group; "_All Points" and FENCE stay, and both points
    ''' remain in the drawing.
    ''' </summary>
    <Fact>
    Public Sub PntGrpCmdPurgesTheMatchingGroupsAndKeepsThePoints()
        PntTest.DrawingWith("1,0,0,0,A", "7,0,30,0,D")
        PntTest.Group("FENCE", "1")
        PntTest.Group("TREES", "7")
        HostTest.Answer("Purge", "T*")
        TorneTix.PntCmdUtils.GroupCommands()
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Assert.Equal({"_All Points", "FENCE"}, TorneTix.Points.GroupNames())
        End Using
        Assert.Equal(2, PntTest.DrawingPoints().Count)
    End Sub

    <Fact>
    Public Sub PntInqHypLinksThePointsToTheImagesNamedInTheirDescriptions()
        ' Each description's digits after "TREE-" give an image file name, so the two points look
        ' for 0042.jpg and 0043.jpg.
        PntTest.DrawingWith("1,0,0,0,TREE-0042", "2,0,10,0,TREE-0043")
        ' Only 0042.jpg is created, so point 2's image is missing.
        Dim ImgFil As String = HostTest.TempFile("0042.jpg", "image")
        Dim ImgFol As String = IO.Path.GetDirectoryName(ImgFil)
        ' The registry value ImgFol sends the command to the temporary folder that holds the
        ' image.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PntHypDes", "ImgFol", ImgFol)
        HostTest.Answer("Extension", "Jpg", "Relative", "No", "", "All")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.HyperLink())
        ' The missing 0043.jpg is echoed with its full path and gets no link.
        Assert.Contains("DS> Image [" & ImgFol & "\0043.jpg] Not Found", Echo)
        Dim Links As New List(Of String)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            For Each Pnt In PntTest.DrawingPoints()
                Dim Ent As Entity = CType(Trn.GetObject(Pnt.ObjectId, OpenMode.ForRead), Entity)
                ' Each link is written as point:name|description so that the assertion below can
                ' compare whole strings.
                For Each Hyp As HyperLink In Ent.Hyperlinks : Links.Add(Pnt.Point & ":" & Hyp.Name & "|" & Hyp.Description) : Next
            Next
        End Using
        ' The only link is on point 1; its name is the full image path and its description is the
        ' digits "0042".
        Assert.Equal({"1:" & ImgFol & "\0042.jpg|0042"}, Links)
    End Sub

    <Fact>
    Public Sub PntInqSelSelectsThePointsInAnElevationRange()
        ' Elevations are 5, 10 and 15, so the range 8 to 20 takes points 2 and 3 and leaves out
        ' point 1.
        PntTest.DrawingWith("1,0,0,5,A", "2,0,10,10,B", "3,0,20,15,C")
        HostTest.Answer("Elevation", "8", "20")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Selects())
        Assert.Contains("DS> Total of [2] Points Found/Selected.", Echo)
        ' The command leaves its result as the implied selection; the ids must match points 2 and
        ' 3 in drawing order.
        Dim Sel As ObjectId() = IcApp.DocumentManager.MdiActiveDocument.Editor.SelectImplied().Value.GetObjectIds()
        Assert.Equal(PntTest.DrawingPoints().Where(Function(P) P.Point <> "1").Select(Function(P) P.ObjectId), Sel)
    End Sub

    <Fact>
    Public Sub PntInqStaReportsUsedAndFreeNumbers()
        ' With numbers 1, 2, 3 and 5, consecutive numbers are joined into runs.
        PntTest.DrawingWith("1,0,0,0,A", "2,0,10,0,B", "3,0,20,0,C", "5,0,30,0,D")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Status())
        Assert.Contains("Used: 1-3,5", Echo)
        ' Free numbers run from the gap at 4 and from 6 up to Int32.MaxValue, 2147483647.
        Assert.Contains("Free: 4,6-2147483647", Echo)
    End Sub

    <Fact>
    Public Sub PntInqZomCentresTheViewOnTheNamedPoint()
        ' Rows are number,northing,easting,elevation,description, so point 2 has N 300, E 400 and
        ' Z 12.
        PntTest.DrawingWith("1,0,0,0,A", "2,300,400,12,B")
        ' Asking for point 2 echoes its data; 9 does not exist and is reported; the empty answer
        ' ends the prompts.
        HostTest.Answer("2", "9", "")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.ZoomTo())
        Assert.Contains("Point 2  N:300  E:400  Z:12  D:B", Echo)
        Assert.Contains("Point (9) Not Found !!!", Echo)
        ' The view centre is X = easting 400, Y = northing 300, Z = 0, so it stays on point 2
        ' after the failed lookup.
        Assert.Equal(New Point3d(400, 300, 0), CType(IcApp.GetSystemVariable("VIEWCTR"), Point3d))
    End Sub

    <Fact>
    Public Sub PntLabNeaDimensionsEachPointToTheNextNearest()
        ' Points lie along X at 0, 30 and 10, so the nearest-neighbour chain is 1 to 3 (0 to 10)
        ' and 3 to 2 (10 to 30), which gives two dimensions for three points.
        PntTest.DrawingWith("1,0,0,0,A", "2,0,30,0,B", "3,0,10,0,C")
        HostTest.Answer("All", "-1,0")
        TorneTix.PntCmdUtils.LabelNear()
        Dim Dims As List(Of AlignedDimension) = HostTest.Ents(Of AlignedDimension)()
        Assert.Equal(2, Dims.Count)
        Assert.Equal({New Point3d(0, 0, 0), New Point3d(10, 0, 0)}, Dims.Select(Function(D) D.XLine1Point))
        Assert.Equal({New Point3d(10, 0, 0), New Point3d(30, 0, 0)}, Dims.Select(Function(D) D.XLine2Point))
    End Sub

    <Fact>
    Public Sub PntDrwWrpDrawsTheHullAroundThePoints()
        ' Four points form a 10 by 10 square and point 5 sits at its centre (5,5).
        PntTest.DrawingWith("1,0,0,0,A", "2,0,10,0,B", "3,10,10,0,C", "4,10,0,0,D", "5,5,5,0,E")
        HostTest.Answer("All", "Graham")
        TorneTix.PntCmdUtils.Shrink()
        Dim Hul As Polyline3d = Assert.Single(HostTest.Ents(Of Polyline3d)())
        Assert.True(Hul.Closed)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Dim Vtx As New List(Of Point3d)
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            For Each VId As ObjectId In Hul : Vtx.Add(CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d).Position) : Next
        End Using
        ' The closed hull keeps only the four corners; the interior point is not a vertex.
        Assert.Equal(4, Vtx.Count)
        Assert.DoesNotContain(New Point3d(5, 5, 0), Vtx)
    End Sub

    <Fact>
    Public Sub PntSetNxtOffersTheNumberAfterTheHighest()
        ' The offer is one past the highest number, 12, which gives 13; "X7" does not raise it.
        PntTest.DrawingWith("1,0,0,0,A", "12,0,10,0,B", "X7,0,20,0,C")
        HostTest.Answer("")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.SetNext())
        Assert.Contains("DS> Set Number <13>: ", Echo)
    End Sub

    <Fact>
    Public Sub PntSetNxtNumbersTheFollowingAddsFromTheSetNumber()
        PntTest.DrawingWith("1,100,100,100.5,A", "2,100,140,102.5,B")
        ' Setting 500 makes it the next number that later prompts offer.
        HostTest.Answer("500")
        TorneTix.PntCmdUtils.SetNext()
        ' The prompts that offer the next number (GetNext) offer the set one.
        HostTest.Answer("")
        Assert.Contains("DS> Set Number <500>: ", HostTest.Echoed(Sub() TorneTix.PntCmdUtils.SetNext()))
        ' And the adds that number "<Auto>" points start from it.
        HostTest.Answer("1", "2", "", "1")
        ' The new points lie between points 1 and 2 along 40 units of easting; at E110, 10/40 =
        ' 0.25 gives Z = 100.5 + 0.25 × 2 = 101, and at E130 it gives 102. They take the numbers
        ' 500 and 501 and have empty descriptions.
        TorneTix.PntCmdUtils.Interp()
        Assert.Equal({"1,100,100,100.5,A", "2,100,140,102.5,B", "500,100,110,101,", "501,100,130,102,"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PN2AndPN3SendTheNamedPointsCoordinatesToTheCommandLine()
        PntTest.DrawingWith("1,100,200,10,A", "2,110,205,11,B", "3,120,210,12,C")
        ' The queue is cleared so that only this test's sends are compared.
        CadHost.HostIO.Pending.Clear()
        ' Each brings the host's window to the front (AppActivate) and sends the coordinates to its command line.
        HostTest.Answer("1,3")
        TorneTix.PntCmdUtils.TransCmd(2)
        HostTest.Answer("2")
        TorneTix.PntCmdUtils.TransCmd(3)
        ' TransCmd(2) sends easting,northing for each named point (1 and 3); TransCmd(3) also
        ' appends the elevation.
        Assert.Equal({"200,100", "210,120", "205,110,11"}, CadHost.HostIO.Pending)
        ' The queue is cleared again so that later tests start with it empty.
        CadHost.HostIO.Pending.Clear()
    End Sub

    <Fact>
    Public Sub HPPPumpsTheCoordinatesOfThePointUnderTheCursorIntoA3dPolyline()
        ' The add-in as the host loads it: its start attaches the cursor monitor to each new drawing.
        If CadHost.PlugIn.Current Is Nothing Then HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(TorneTix.AppStartup).Assembly.Location))
        PntTest.DrawingWith("1,100,200,10.5,IP", "2,150,260,12,TREE")
        CadHost.HostIO.Pending.Clear()
        ' What HPP does once the licence is checked.
        TorneTix.AppSupport.AppLstOid = New ObjectId
        TorneTix.SupExtEditor.ActEdt.TurnForcedPickOn()
        TorneTix.AppSupport.AppHovPnt = True
        ' Forced pick and the hover flag are always switched off in Finally, so a failure does not
        ' leave them on for other tests.
        Try
            ' The cursor is 0.05 from point 1 (X 200, Y 100) in each axis; the empty answer ends
            ' the 3DPOLY command.
            HostTest.Answer("200.05,100.05", "")
            CadHost.HostCommands.Run("3DPOLY")
        Finally
            TorneTix.SupExtEditor.ActEdt.TurnForcedPickOff()
            TorneTix.AppSupport.AppHovPnt = False
        End Try
        ' Only point 1's X,Y,Z are sent; point 2, far from the cursor, is not.
        Assert.Equal({"200,100,10.5"}, CadHost.HostIO.Pending)
        CadHost.HostIO.Pending.Clear()
    End Sub

End Class
