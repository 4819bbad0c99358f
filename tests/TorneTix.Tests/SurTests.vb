Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Surface jobs (TIN, grid, contours, volumes), run as their commands run them after the licence check.</summary>
Public Class SurTests

    ''' <summary>
    ''' Five points, a square with a raised centre, are selected with ALL and triangulated into four
    ''' triangles about the centre. With StoExt ticked, the surface is written to the named .mst
    ''' file, which LoadFile reads back.
    ''' </summary>
    <Fact>
    Public Sub SurTinMakBuildsATinFromPointsAndWritesItsFile()
        HostTest.NewDrawing()
        For Each P In {"0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20"}
            Dim Pnt As Point3d
            ' TryParsePoint's result is not checked here; each string is a well-formed x,y,z.
            CadHost.HostIO.TryParsePoint(P, Pnt)
            CadHost.HostCommands.AddToModelSpace(New DBPoint(Pnt))
        Next
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurTinMak.mst")
        ' A file left by an earlier run is deleted, so LoadFile reads this run's output.
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Dim SrcTxt As String = Nothing
        ' WhileShown shows the modal dialog and runs the second action while it is up. It returns
        ' the texts of any message boxes, and there must be none.
        Dim Msgs = HostTest.WhileShown(Of SurTinCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurTinCreate()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.SrcSel.PerformClick()
                SrcTxt = Frm.SrcRes.Text
                Frm.StoExt.Checked = True
                Frm.ExtFil.Text = FilNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The source label counts the five points that the ALL selection found.
        Assert.Equal("(5) Points Extracted", SrcTxt)
        Dim Tin As New TinSurface()
        Assert.True(Tin.LoadFile(FilNam))
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
        ' Loaded again from a smaller surface's file, the TIN takes that file's extents.
        Dim TsNam As String = TempName("SurTinMakSml.ts")
        ' The file is a GOCAD TSurf with three vertices and one triangle. Loaded into the same
        ' TinSurface, it must replace the extents with (2,2,11) to (4,4,13) instead of keeping
        ' those of the first surface.
        IO.File.WriteAllLines(TsNam, {"GOCAD TSurf 1", "VRTX 1 2 2 11", "VRTX 2 4 2 11", "VRTX 3 4 4 13", "TRGL 1 2 3", "END"})
        Assert.True(Tin.LoadFile(TsNam))
        Assert.Equal(New Extents3d(New Point3d(2, 2, 11), New Point3d(4, 4, 13)), Tin.Extents)
    End Sub

    ''' <summary>
    ''' The window from (-1,-1) to (11,11) leaves out the sixth point at (50,50,30). Surface EG is
    ''' built from the other five, forming four triangles.
    ''' </summary>
    <Fact>
    Public Sub DsmwMakeTinBuildsTheNamedTinFromTheFilesPointsInsideTheWindow()
        HostTest.NewDrawing()
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "dsmw_maketin.xyz")
        IO.File.WriteAllText(FilNam, "0 0 10" & vbLf & "10 0 12" & vbLf & "10 10 14" & vbLf & "0 10 12" & vbLf & "5 5 20" & vbLf & "50 50 30" & vbLf)
        ' Item 0 and the item before the name are not file names.
        Dim Ret As ResultBuffer = AppCommand.dsmw_makesurface(LispArgs("x", FilNam, "y", "EG", New Point3d(-1, -1, 0), New Point3d(11, 11, 0)))
        ' When the surface is built, the result buffer's first item is the atom T.
        Assert.Equal(CInt(LispDataType.T_atom), CInt(Ret.AsArray(0).TypeCode))
        Dim Tin As New TinSurface("TIN[EG]EMB")
        Assert.True(Tin.IsValid)
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
        ' No named file exists: nil.
        Ret = AppCommand.dsmw_makesurface(LispArgs("x", "/no/such.xyz", "y", "EG2", New Point3d(0, 0, 0), New Point3d(1, 1, 0)))
        Assert.Equal(CInt(LispDataType.Nil), CInt(Ret.AsArray(0).TypeCode))
    End Sub

    <Fact>
    Public Sub DsmwMakeTinTypedAtTheCommandLinePrintsTWhenItBuildsTheTin()
        ' The plug-in is loaded once, inside Echoed so that its load messages are captured instead
        ' of shown. Later tests reuse PlugIn.Current.
        If CadHost.PlugIn.Current Is Nothing Then HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppCommand).Assembly.Location))
        HostTest.NewDrawing()
        Dim FilNam As String = HostTest.TempFile("pts.xyz", "0 0 10", "10 0 12", "10 10 14", "0 10 12", "5 5 20")
        ' The lines as CadHost.exe reads them: the host prints what the function returns.
        Dim Lisp = Function(Fil As String) HostTest.Echoed(Sub() CadHost.PlugIn.Current.RunLisp("(dsmw_maketin ""x"" """ & Fil & """ ""y"" ""EG"" (-1 -1 0) (11 11 0))")).Trim().Split(ChrW(10)).Last()
        Assert.Equal("T", Lisp(FilNam))
        Assert.Equal("nil", Lisp("/no/such.xyz"))
    End Sub

    <Fact>
    Public Sub DsmwMakeTinPrintsNilWhenTooFewPointsMakeNoSurface()
        If CadHost.PlugIn.Current Is Nothing Then HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppCommand).Assembly.Location))
        HostTest.NewDrawing()
        ' Only two of the three points lie in the window from (-1,-1) to (11,11), too few for a
        ' triangle. The call prints nil and EG is not a valid surface.
        Dim FilNam As String = HostTest.TempFile("two.xyz", "0 0 10", "10 0 12", "50 50 30")
        Dim Out As String = HostTest.Echoed(Sub() CadHost.PlugIn.Current.RunLisp("(dsmw_maketin ""x"" """ & FilNam & """ ""y"" ""EG"" (-1 -1 0) (11 11 0))"))
        Assert.Equal("nil", Out.Trim().Split(ChrW(10)).Last())
        Assert.False(New TinSurface("TIN[EG]EMB").IsValid)
    End Sub

    <Fact>
    Public Sub SurExpPtsWritesTheSelectedObjectsPointsWithoutDuplicatesOrZeros()
        HostTest.NewDrawing()
        ' "1,2,3" is added twice, and "7,8,0" sits at zero elevation.
        AddPoints("1,2,3", "4,5,6", "1,2,3", "7,8,0")
        Dim FilNam As String = TempName("SurExpPts.csv")
        HostTest.Answer("ALL")
        HostFileDialog.FileDialogAnswered(Sub() SurCmdUtils.ExportPts(), FilNam)
        ' The duplicate is written once and the zero-elevation point is left out, leaving two
        ' lines.
        Assert.Equal({"1,2,3", "4,5,6"}, IO.File.ReadAllLines(FilNam))
    End Sub

    ''' <summary>Adds a point entity at each x,y,z.</summary>
    Private Shared Sub AddPoints(ParamArray xyz As String())
        For Each P In xyz
            Dim Pnt As Point3d
            CadHost.HostIO.TryParsePoint(P, Pnt)
            CadHost.HostCommands.AddToModelSpace(New DBPoint(Pnt))
        Next
    End Sub

    <Fact>
    Public Sub SurDrwBndDrawsTheOutlineOfTheSurface()
        HostTest.NewDrawing()
        ' The five points span the 10 by 10 square, so its outline is closed and encloses 100.
        MakeTin("EG", "0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20")
        SurCmdUtils.DrawBoundary()
        Dim Bnd As Polyline = Assert.Single(Ents(Of Polyline)())
        Assert.True(Bnd.Closed)
        Assert.Equal(100.0, Bnd.Area, 6)
    End Sub

    ''' <summary>
    ''' One surface is made, under a name the command chooses. Assert.Single checks that there is
    ''' one and gives its key.
    ''' </summary>
    <Fact>
    Public Sub SurQuiMakMakesATinFromTheSelectedObjects()
        HostTest.NewDrawing()
        AddPoints("0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20")
        HostTest.Answer("ALL", "Standard")
        SurCmdUtils.QuickMake()
        Dim Nams = Surfaces.GetNameDict()
        Dim Tin As New TinSurface(Surfaces.KeyName(Assert.Single(Nams.Keys)))
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
    End Sub

    ''' <summary>
    ''' The corners are 10 apart along the sides and 14.1 across, both beyond 8, while each corner
    ''' is 7.07 from the centre. Each corner counts one neighbour and rises from 10 to 11; the
    ''' centre counts four and rises to 14.
    ''' </summary>
    <Fact>
    Public Sub SurQuiMakDensityAddsTheNeighbourCountToEachElevation()
        HostTest.NewDrawing()
        AddPoints("0,0,10", "10,0,10", "10,10,10", "0,10,10", "5,5,10")
        ' Radius 8: each corner has the centre only; the centre has the four corners.
        HostTest.Answer("ALL", "Density", "8", "Add")
        SurCmdUtils.QuickMake()
        Dim Tin As New TinSurface(Surfaces.KeyName(Assert.Single(Surfaces.GetNameDict().Keys)))
        Assert.Equal(14.0, Tin.Points.Max(Function(P) P.Z))
        Assert.Equal(11.0, Tin.Points.Min(Function(P) P.Z))
    End Sub

    ''' <summary>
    ''' Each triangle is given with its first corner repeated as the fourth, and the two share the
    ''' diagonal from (0,0,1) to (10,10,3). Their six edges, less the shared one, leave five lines,
    ''' and the faces are erased.
    ''' </summary>
    <Fact>
    Public Sub SurFacCmdExplodeTurnsFacesIntoTheirDistinctEdges()
        HostTest.NewDrawing()
        Dim Tri1 As New Face(New Point3d(0, 0, 1), New Point3d(10, 0, 2), New Point3d(10, 10, 3), New Point3d(0, 0, 1), True, True, True, True)
        Dim Tri2 As New Face(New Point3d(0, 0, 1), New Point3d(10, 10, 3), New Point3d(0, 10, 2), New Point3d(0, 0, 1), True, True, True, True)
        CadHost.HostCommands.AddToModelSpace(Tri1)
        CadHost.HostCommands.AddToModelSpace(Tri2)
        HostTest.Answer("eXplode", "ALL")
        SurCmdUtils.FaceCmds()
        Assert.Empty(Ents(Of Face)())
        Assert.Equal(5, Ents(Of Line)().Count)
    End Sub

    ''' <summary>
    ''' Two contours run west to east: 100 along y 0 and 105 along y 5. The fence from (10,-1) to
    ''' (10,10) crosses both. With an interval of 10, only the 100 contour is labelled, at the
    ''' crossing (10,0), at its own elevation.
    ''' </summary>
    <Fact>
    Public Sub SurConLabLabelsTheContoursAFenceCrossesAtTheInterval()
        HostTest.NewDrawing()
        For Each Elv In {100.0, 105.0}
            Dim Pln As New Polyline()
            Pln.AddVertexAt(0, New Point2d(0, Elv - 100), 0, 0, 0)
            Pln.AddVertexAt(1, New Point2d(20, Elv - 100), 0, 0, 0)
            Pln.Elevation = Elv
            CadHost.HostCommands.AddToModelSpace(Pln)
        Next
        ' Multiple takes the fence's two points and then the interval 10.
        HostTest.Answer("Multiple", "10,-1", "10,10", "10")
        SurCmdUtils.ContourLabels()
        Dim Lab As MText = Assert.Single(Ents(Of MText)())
        Assert.Equal(100.0, Lab.Location.Z)
        Assert.Equal(New Point2d(10, 0), New Point2d(Lab.Location.X, Lab.Location.Y))
    End Sub

    ''' <summary>
    ''' Each tag is stored as extended data under its application name. Item 0 is the application
    ''' name, so item 1 holds the tag value: 2 for an interior boundary, 1 for a hard breakline.
    ''' </summary>
    <Theory>
    <InlineData("BND", "Interior", "DSMW_BOUNDTAG", 2)>
    <InlineData("BRK", "Hard", "DSMW_BREAKTAG", 1)>
    Public Sub SurTagBndAndSurTagBrkTagTheSelectedLines(prcOpt As String, tagAs As String, appNam As String, tagVal As Integer)
        HostTest.NewDrawing()
        Dim LinId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(0, 0, 0), New Point3d(5, 5, 5)))
        ' The answers are Assign, the tag kind, the selection ALL, then eXit to leave the
        ' command's loop.
        HostTest.Answer("Assign", tagAs, "ALL", "eXit")
        SurCmdUtils.TagFigures(prcOpt)
        Using Trn = LinId.Database.TransactionManager.StartTransaction()
            Dim Xd = DirectCast(Trn.GetObject(LinId, OpenMode.ForRead), Entity).GetXDataForApplication(appNam).AsArray()
            Assert.Equal(tagVal, CInt(Xd(1).Value))
        End Using
    End Sub

    ''' <summary>
    ''' The boundary square from (3,3) to (7,7) holds only the centre point, so only its 20 becomes
    ''' the absolute 50. The four corners keep 10, 12, 12 and 14.
    ''' </summary>
    <Fact>
    Public Sub SurPntEdtSetsTheTinPointsInsideTheBoundaryToTheElevation()
        HostTest.NewDrawing()
        MakeTin("EG", "0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20")
        Dim Pln As New Polyline()
        For Each P In {New Point2d(3, 3), New Point2d(7, 3), New Point2d(7, 7), New Point2d(3, 7)}
            Pln.AddVertexAt(Pln.NumberOfVertices, P, 0, 0, 0)
        Next
        Pln.Closed = True
        Dim PlnId As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        HostTest.Answer("Boundary", PlnId.Handle.ToString(), "Absolute", "50")
        SurCmdUtils.PointEdit()
        Dim Tin As New TinSurface("TIN[EG]EMB")
        Assert.Equal({10.0, 12.0, 12.0, 14.0, 50.0}, Tin.Points.Select(Function(P) P.Z).OrderBy(Function(Z) Z).ToArray())
    End Sub

    <Fact>
    Public Sub SurPntEdtTagsTheTinPointsInTheWindowAndKeepsTheElevationsEdited()
        HostTest.NewDrawing()
        MakeTin("EG", "0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20")
        ' The tag of the one point in the window is the next object drawn.
        Dim TagHnd As String = (CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(50, 50, 0))).Handle.Value + 1).ToString("X")
        ' The window from (2,2) to (8,8) holds only the centre. Its tag is picked and given 30,
        ' and the empty answer ends the editing.
        HostTest.Answer("Tags", "2,2", "8,8", TagHnd, "30", "")
        Dim Out As String = HostTest.Echoed(Sub() SurCmdUtils.PointEdit())
        ' The prompt shows the point's old elevation, 20, as its default.
        Assert.Contains("DS> New Elevation <20>: 30", Out)
        Dim Tin As New TinSurface("TIN[EG]EMB")
        Assert.Equal({10.0, 12.0, 12.0, 14.0, 30.0}, Tin.Points.Select(Function(P) P.Z).OrderBy(Function(Z) Z).ToArray())
        ' The tags are gone once the editing ends.
        Assert.Empty(Ents(Of MText)())
    End Sub

    <Fact>
    Public Sub SurCnvSecTagWritesStationAndElevationMarks()
        HostTest.NewDrawing()
        ' The first mark, at (5,5), is given station 1000 and elevation 100. The second, at (5,9),
        ' takes both defaults through empty answers, and the last empty answer ends the command.
        HostTest.Answer("Tag", "5,5", "1000", "100", "5,9", "", "")
        SurCmdUtils.SectToPlan()
        Dim Tags = Ents(Of MText)()
        Assert.Equal(2, Tags.Count)
        ' Each tag holds the station, the MText paragraph break \P, then the elevation.
        Assert.Equal("1000\P100", Tags(0).Contents)
        ' The next station defaults to the last plus the interval (100); the elevation to the last.
        Assert.Equal("1100\P100", Tags(1).Contents)
    End Sub

    ''' <summary>Makes a TIN stored in the drawing under the name, from the points x,y,z.</summary>
    Private Shared Sub MakeTin(name As String, ParamArray xyz As String())
        Dim Pts As New List(Of Point3d)
        For Each P In xyz
            Dim Pnt As Point3d
            CadHost.HostIO.TryParsePoint(P, Pnt)
            Pts.Add(Pnt)
        Next
        ' The parsed points are handed to QuickMakeTin, which stores the surface in the drawing.
        ' The tests read it back under the key TIN[name]EMB.
        Surfaces.QuickMakeTin(Pts, name)
    End Sub

    ''' <summary>The arguments of a LISP call: strings and points.</summary>
    Private Shared Function LispArgs(ParamArray atoms As Object()) As ResultBuffer
        Dim Args As New ResultBuffer()
        For Each A In atoms
            ' Point3d values go as LISP points and every other value as text, so numbers passed
            ' here reach the function as strings.
            If TypeOf A Is Point3d Then Args.Add(New TypedValue(LispDataType.Point3d, A)) Else Args.Add(New TypedValue(LispDataType.Text, A))
        Next
        Return Args
    End Function

    ''' <summary>
    ''' Both files are picked in one answer. Each becomes a surface named for its file without
    ''' extension: the .ts file a TIN and the .asc file a grid.
    ''' </summary>
    <Fact>
    Public Sub SurFilImpImportsTinAndGridFilesAsSurfacesNamedForTheFiles()
        HostTest.NewDrawing()
        Dim TinNam As String = TempName("ImpTin.ts")
        IO.File.WriteAllLines(TinNam, {"GOCAD TSurf 1", "VRTX 1 0 0 10", "VRTX 2 10 0 10", "VRTX 3 10 10 20", "VRTX 4 0 10 20", "TRGL 1 2 3", "TRGL 1 3 4", "END"})
        Dim GrdNam As String = TempName("ImpGrd.asc")
        IO.File.WriteAllLines(GrdNam, {"ncols 3", "nrows 2", "xllcorner 100", "yllcorner 200", "cellsize 10", "NODATA_value -9999", "1 2 3", "4 5 6"})
        HostFileDialog.FileDialogAnswered(Sub() SurCmdUtils.Import(), """" & TinNam & """ """ & GrdNam & """")
        Dim Nams = Surfaces.GetNameDict()
        Assert.Equal("TIN", Nams("ImpTin"))
        Assert.Equal("GRID", Nams("ImpGrd"))
        ' The two triangles split the square along the diagonal from (0,0) to (10,10), on the
        ' plane z = 10 + 10·(y/10). The point (5,5) lies on that diagonal at 15.
        Assert.Equal(15.0, Surfaces.ElevAtPoint(New Point3d(5, 5, 0), "ImpTin"), 6)
        ' The bottom row is the last line of the file.
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[ImpGrd]EMB"))
        ' The grid's lower-left corner is (100,200) with cells of 10. (105,205) is the centre of
        ' the south-west cell, whose value is the first one on the file's last line, 4.
        Assert.Equal(4.0, Grd.ElevationAt(New Point3d(105, 205, 0)), 6)
    End Sub

    ''' <summary>
    ''' The window from (0,0) to (10,10) at an interval of 5 gives nodes at 0, 5 and 10 each way:
    ''' three rows by three columns on the plane z = 10 + y.
    ''' </summary>
    <Fact>
    Public Sub SurTinGrdSamplesTheTinIntoAGridFile()
        HostTest.NewDrawing()
        MakeTin("EG", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        Dim FilNam As String = TempName("SurTinGrd.asc")
        ' A zero interval is refused and the next one taken.
        HostTest.Answer("0", "5", "0,0", "10,10")
        HostFileDialog.FileDialogAnswered(Sub() SurCmdUtils.TinToGrid(), FilNam)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadFile(FilNam))
        Assert.Equal(3, Grd.NumCol)
        Assert.Equal(3, Grd.NumRow)
        ' The TIN rises 1 a unit northward.
        Assert.Equal(15.0, Grd.ElevationAt(New Point3d(5, 5, 0)), 6)
        ' The corner nodes stand at the window's corners.
        Assert.Equal(New Point2d(0, 0), Grd.Extents.MinPoint.To2D())
        Assert.Equal(New Point2d(10, 10), Grd.Extents.MaxPoint.To2D())
        ' ElevationAt with two integers reads by row and column. Row 0, column 0 is the south-west
        ' node at 10, and row 2, column 2 the north-east node at 20.
        Assert.Equal(10.0, Grd.ElevationAt(0, 0), 6)
        Assert.Equal(20.0, Grd.ElevationAt(2, 2), 6)
    End Sub

    ''' <summary>
    ''' CreateFrustum with equal radii of 5 and height 10 makes a cylinder about the origin, from z
    ''' -5 to 5. The answers pick it by handle and then give 0.
    ''' </summary>
    <Fact>
    Public Sub SurSolSplSplitsASolidIntoTopAndBottomSurfaces()
        HostTest.NewDrawing()
        Dim Sol As New Solid3d()
        Sol.CreateFrustum(10, 5, 5, 5)
        Dim SolId As ObjectId = CadHost.HostCommands.AddToModelSpace(Sol)
        HostTest.Answer(SolId.Handle.ToString(), "0")
        SurCmdUtils.SplitSolid()
        Dim Nams = Surfaces.GetNameDict().Keys.ToList()
        ' The split makes exactly two surfaces, one named with -TOP and one with -BOT. Their
        ' points lie on the top and bottom faces.
        Assert.Equal(2, Nams.Count)
        Dim Top As New TinSurface(Surfaces.KeyName(Nams.Single(Function(N) N.EndsWith("-TOP"))))
        Dim Bot As New TinSurface(Surfaces.KeyName(Nams.Single(Function(N) N.EndsWith("-BOT"))))
        Assert.True(Top.Points.All(Function(P) Math.Abs(P.Z - 5) < 0.000001))
        Assert.True(Bot.Points.All(Function(P) Math.Abs(P.Z + 5) < 0.000001))
    End Sub

    ''' <summary>
    ''' Water rising from the low point at 100 passes the ring at 102 and spills over the rim where
    ''' it dips to 103 on the east side. The final elevation should therefore be about 103.
    ''' </summary>
    <Fact>
    Public Sub SurPndSplOutlinesTheHighestClosedContourAroundTheLowPoint()
        HostTest.NewDrawing()
        ' A bowl: the low point 100 at the centre, a ring at 102, the rim at 105 but 103 at its east side.
        Dim Pts As New List(Of String)
        For X As Integer = 0 To 40 Step 10
            For Y As Integer = 0 To 40 Step 10
                Dim Z As Double = If(X = 20 AndAlso Y = 20, 100, If(X >= 10 AndAlso X <= 30 AndAlso Y >= 10 AndAlso Y <= 30, 102, If(X = 40 AndAlso Y = 20, 103, 105)))
                Pts.Add(X & "," & Y & "," & Z)
            Next
        Next
        MakeTin("Pond", Pts.ToArray())
        ' ShoRep is set False and ConInt 0.5 under the SurPndSpl key, so the run does not depend
        ' on values left by an earlier session.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "SurPndSpl", "ShoRep", False)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "SurPndSpl", "ConInt", 0.5)
        ' A zero contour interval is refused and the next one taken.
        HostTest.Answer("Interval", "0", "0.5", "15,15", "25,25", "")
        Dim Out As String = HostTest.Echoed(Sub() SurCmdUtils.SpillPoint())
        Assert.Contains("DS> Lowest Point (20.00,20.00,100.00) Shown", Out)
        ' The final elevation is taken from the echoed text by the pattern after "Final Elevation:
        ' ".
        Dim Fin As Double = CDbl(System.Text.RegularExpressions.Regex.Match(Out, "Final Elevation: ([0-9.]+)").Groups(1).Value)
        Assert.InRange(Fin, 102.98, 103.01)
        Dim Outlines = Ents(Of Polyline)()
        Assert.NotEmpty(Outlines)
        ' Every outline must be closed and drawn in colour index 1.
        Assert.True(Outlines.All(Function(P) P.Closed AndAlso P.ColorIndex = 1))
    End Sub

    ''' <summary>
    ''' With an interval of 2.5, a range of 12.5 to 17.5 and a major count of 2, the contours are
    ''' 12.5, 15 and 17.5. The one at 15 is a multiple of 2.5 × 2 = 5 and goes on the major layer;
    ''' the others go on the minor layer.
    ''' </summary>
    <Fact>
    Public Sub SurConGenDrawsContoursOnMajorAndMinorLayers()
        HostTest.NewDrawing()
        MakeTin("ConSur", "0,0,10", "10,0,10", "10,10,20", "0,10,20", "5,5,15")
        Dim Rng As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurContour)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurContour()),
            Sub(Frm)
                ' The form's defaults are read before being changed: the only surface's name, its
                ' range of 10 to 20, and a major layer named after the surface.
                Rng = Frm.SurNam.Text & " " & Frm.LowElv.Text & "-" & Frm.HghElv.Text & " " & Frm.MajLay.Text
                Frm.IntVal.Text = "2.5"
                Frm.MajCnt.Value = 2
                Frm.LowElv.Text = "12.5"
                Frm.HghElv.Text = "17.5"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("ConSur 10.00-20.00 ConSur_CONTMAJ", Rng)
        Dim Cons = Ents(Of Polyline)().OrderBy(Function(P) P.Elevation).ToList()
        Assert.Equal({12.5, 15.0, 17.5}, Cons.Select(Function(P) P.Elevation).ToArray())
        Assert.Equal({"ConSur_CONTMIN", "ConSur_CONTMAJ", "ConSur_CONTMIN"}, Cons.Select(Function(P) P.Layer).ToArray())
        ' Each contour crosses the square from west to east.
        Assert.Equal(10.0, Cons(1).Length, 6)
    End Sub

    ''' <summary>
    ''' The points are set every 25 over a 100 square. For 0.1x + 0.05y = 10 the contour runs from
    ''' (100,0) to (50,100), √(50² + 100²) = 111.80 long. For 0.1x = 5 it runs along x 50 for 100.
    ''' In both cases it meets vertices at its own level and must still come out as one polyline.
    ''' </summary>
    <Theory>
    <InlineData(0.05, 110, 111.80339887)>
    <InlineData(0.0, 105, 100.0)>
    Public Sub SurConGenDrawsAContourThroughVerticesAtItsLevelAsOneLine(ySlope As Double, level As Double, length As Double)
        HostTest.NewDrawing()
        ' The plane z = 100 + 0.1x + 0.05y: the 110 contour runs through the vertices (100,0), (75,50) and (50,100).
        ' The plane z = 100 + 0.1x: the 105 contour runs along the TIN edges joining (50,0) to (50,100).
        Dim Pts As New List(Of String)
        For X As Integer = 0 To 100 Step 25
            For Y As Integer = 0 To 100 Step 25
                Pts.Add(X & "," & Y & "," & (100 + 0.1 * X + ySlope * Y))
            Next
        Next
        MakeTin("Pln", Pts.ToArray())
        Dim Msgs = HostTest.WhileShown(Of SurContour)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurContour()),
            Sub(Frm)
                Frm.IntVal.Text = "5"
                Frm.LowElv.Text = level.ToString()
                Frm.HghElv.Text = level.ToString()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Low and high both set to the level give exactly one contour.
        Dim Con = Assert.Single(Ents(Of Polyline)())
        Assert.Equal(level, Con.Elevation, 6)
        Assert.Equal(length, Con.Length, 3)
    End Sub

    ''' <summary>
    ''' The surface's lowest point is 10. The form is expected to propose a base of 9.00, which the
    ''' test replaces with 0.
    ''' </summary>
    <Fact>
    Public Sub SurSolMakMakesTheSolidUnderTheSurfaceDownToTheBase()
        HostTest.NewDrawing()
        MakeTin("SolSur", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        Dim BasTxt As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurMakeSolid)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMakeSolid()),
            Sub(Frm)
                BasTxt = Frm.BasElv.Text
                Frm.BasElv.Text = "0"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("9.00", BasTxt)
        Dim Sol As Solid3d = Assert.Single(Ents(Of Solid3d)())
        ' The solid goes on a layer named after the surface, with _SOLID added.
        Assert.Equal("SolSur_SOLID", Sol.Layer)
        ' Top 10 by 14.14, bottom 10 by 10, south side 10 high, north side 20, east and west 15 on average.
        Assert.Equal(100 * Math.Sqrt(2) + 100 + 100 + 200 + 150 + 150, Sol.Area, 6)
    End Sub

    ''' <summary>
    ''' Two TINs are listed by name, type and where they are held. Picking row 1 selects ManB: its
    ''' properties fill PrpGrd, and it is exported to a .ts file with its 5 points and 4 triangles,
    ''' then removed.
    ''' </summary>
    <Fact>
    Public Sub SurManDiaListsExportsAndRemovesSurfaces()
        HostTest.NewDrawing()
        MakeTin("ManA", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        MakeTin("ManB", "0,0,1", "10,0,1", "10,10,2", "0,10,2", "5,5,3")
        Dim FilNam As String = TempName("ManB.ts")
        Dim GrdNam As String = TempName("ManG.asc")
        IO.File.WriteAllLines(GrdNam, {"ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "1 2", "3 4"})
        Dim Rows As String = Nothing, Stats As Integer, Left As Integer, LnkNam As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurManager)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurManager()),
            Sub(Frm)
                ' Each row's first three cells are joined with spaces, and the rows with ";".
                Rows = String.Join(";", Frm.SurGrd.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Select(Function(R) R.Cells(0).Value & " " & R.Cells(1).Value & " " & R.Cells(2).Value))
                ' Item(0, 1) is column 0 of row 1, the second surface.
                Frm.SurGrd.CurrentCell = Frm.SurGrd.Item(0, 1)
                Stats = Frm.PrpGrd.Rows.Count
                HostFileDialog.FileDialogAnswered(Sub() Frm.SurExp.PerformClick(), FilNam)
                HostFileDialog.FileDialogAnswered(Sub() Frm.SurDel.PerformClick())
                Left = Frm.SurGrd.Rows.Count
                ' A grid file attached (linked) shows the name it is listed by.
                HostFileDialog.FileDialogAnswered(Sub() Frm.SurAtt.PerformClick(), GrdNam)
                Frm.SurGrd.CurrentCell = Frm.SurGrd.Item(0, 1)
                LnkNam = Frm.PrpGrd.Rows(0).Cells(0).Value & " " & Frm.PrpGrd.Rows(0).Cells(1).Value
            End Sub)
        Assert.Equal("ManA TIN Drawing;ManB TIN Drawing", Rows)
        Assert.True(Stats > 0)
        Dim Tin As New TinFile()
        Tin.Import(FilNam)
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.Triangles.Count)
        ' Remove asks first; the answer is Yes.
        Assert.Equal(1, Left)
        Assert.False(Surfaces.GetNameDict().ContainsKey("ManB"))
        Assert.Equal("SurfaceName ManG", LnkNam)
        ' A grid named as the TIN but for case is listed by a new name, under which the drawing holds it.
        Using Trn = HostTest.Db.TransactionManager.StartTransaction()
            ' "mana" differs from ManA only in case, so the import stores the grid under a new
            ' name. The one key other than ManA and ManG is that name, and its key carries the GRD
            ' prefix.
            Surfaces.ImportGrid(GrdNam, "mana")
            Dim DupNam As String = Surfaces.GetNameDict().Keys.Single(Function(K) K <> "ManA" AndAlso K <> "ManG")
            Assert.Equal("GRD[" & DupNam & "]EMB", Surfaces.KeyName(DupNam))
            ' A name that is a letter of the key's prefix renames just the name.
            Assert.True(Surfaces.Rename("ManA", "T") AndAlso Surfaces.Rename("T", "Top"))
            Assert.Equal("TIN[Top]EMB", Surfaces.KeyName("Top"))
            ' Committing keeps the imported grid and the renamed surface in the drawing.
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' With PrcEac ticked, each file makes its own surface, named after the file in upper case:
    ''' four points from MulOne, three from MulTwo, four from the LAS file. With WinChk unticked,
    ''' every point is taken without a window.
    ''' </summary>
    <Fact>
    Public Sub SurMulPrcMakesOneSurfaceForEachFile()
        HostTest.NewDrawing()
        Dim One As String = TempName("MulOne.xyz"), Two As String = TempName("MulTwo.xyz")
        IO.File.WriteAllText(One, "0 0 1" & vbLf & "10 0 1" & vbLf & "10 10 1" & vbLf & "0 10 1" & vbLf)
        IO.File.WriteAllText(Two, "0 0 2" & vbLf & "10 0 2" & vbLf & "10 10 2" & vbLf)
        ' A LAS file of point format 2 as other programs write it, its points white in 16-bit colour.
        Dim Three As String = SurLidTests.WriteLasRgb("MulThree.las", 65535, {New CloudSupport.CloudPoint(2, 0, 0, 3), New CloudSupport.CloudPoint(2, 0, 10, 3), New CloudSupport.CloudPoint(2, 10, 10, 3), New CloudSupport.CloudPoint(2, 10, 0, 3)})
        Dim Msgs = HostTest.WhileShown(Of SurMultiProc)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMultiProc()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilAdd.PerformClick(), """" & One & """ """ & Two & """ """ & Three & """")
                Frm.PrcEac.Checked = True
                Frm.WinChk.Checked = False
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(4, New TinSurface("TIN[MULONE]EMB").Points.Count)
        Assert.Equal(3, New TinSurface("TIN[MULTWO]EMB").Points.Count)
        Assert.Equal(4, New TinSurface("TIN[MULTHREE]EMB").Points.Count)
    End Sub

    <Fact>
    Public Sub SurMulPrcReadsALas14FileOfPointFormat7()
        HostTest.NewDrawing()
        ' LAS 1.4, point format 7 in 36-byte records (x, y, z, a 16-bit intensity above 32767, two flag bytes, class, user data,
        ' scan angle, source id, GPS time, RGB), scale 1 and offset 0.
        Dim LasNam As String = TempName("MulSeven.las")
        Using W As New IO.BinaryWriter(IO.File.Create(LasNam))
            ' The header opens with the "LASF" signature; the two bytes 1 and 4 give version 1.4,
            ' and the fields the test does not need are written as zero bytes.
            W.Write("LASF".ToCharArray()) : W.Write(New Byte(19) {}) : W.Write({CByte(1), CByte(4)}) : W.Write(New Byte(67) {})
            W.Write(CUShort(375)) : W.Write(375UI) : W.Write(0UI) : W.Write(CByte(7)) : W.Write(CUShort(36)) : W.Write(0UI) : W.Write(New Byte(19) {})
            ' The twelve doubles are the scale of 1 for x, y and z, an offset of 0 for each, then
            ' the maximum and minimum pairs for x, y and z: 10 and 0, 10 and 0, 3 and 1.
            For Each V As Double In {1, 1, 1, 0, 0, 0, 10, 0, 10, 0, 3, 1} : W.Write(V) : Next
            W.Write(New Byte(19) {}) : W.Write(4UL) : W.Write(New Byte(119) {})
            ' Each record holds 4-byte integers for x, y and z (12 bytes), the 16-bit intensity
            ' 40000 (2), two flag bytes (2), class 2 (1), thirteen zero bytes (13) and three
            ' 16-bit colours (6). That makes 36 bytes, the record length written in the header.
            For Each P In {({0, 0, 1}), ({10, 0, 1}), ({10, 10, 3}), ({0, 10, 3})}
                W.Write(P(0)) : W.Write(P(1)) : W.Write(P(2)) : W.Write(CUShort(40000)) : W.Write(New Byte(1) {}) : W.Write(CByte(2)) : W.Write(New Byte(12) {})
                W.Write({CUShort(65280), CUShort(0), CUShort(0)}.SelectMany(Function(C) BitConverter.GetBytes(C)).ToArray())
            Next
        End Using
        Dim Msgs = HostTest.WhileShown(Of SurMultiProc)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMultiProc()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilAdd.PerformClick(), LasNam)
                Frm.PrcEac.Checked = True
                Frm.WinChk.Checked = False
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' With a scale of 1 and an offset of 0, the stored integers are the coordinates, so the
        ' four corners come back exactly as written.
        Assert.Equal({"0,0,1", "0,10,3", "10,0,1", "10,10,3"}, New TinSurface("TIN[MULSEVEN]EMB").Points.Select(Function(P) P.X & "," & P.Y & "," & P.Z).OrderBy(Function(S) S).ToArray())
    End Sub

    ''' <summary>
    ''' With PrcOne ticked, one surface is made, named from SurNam. The window picked, (-1,-1) to
    ''' (20,20), leaves out (50,50,9), so four points remain.
    ''' </summary>
    <Fact>
    Public Sub SurMulPrcKeepsOnlyThePointsInTheWindowForTheNamedSurface()
        HostTest.NewDrawing()
        Dim One As String = TempName("MulWin.xyz")
        IO.File.WriteAllText(One, "0 0 1" & vbLf & "10 0 1" & vbLf & "10 10 1" & vbLf & "0 10 1" & vbLf & "50 50 9" & vbLf)
        Dim Msgs = HostTest.WhileShown(Of SurMultiProc)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMultiProc()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilAdd.PerformClick(), One)
                Frm.PrcOne.Checked = True
                Frm.SurNam.Text = "Windowed"
                HostTest.Answer("-1,-1", "20,20")
                Frm.WinPik.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(4, New TinSurface("TIN[Windowed]EMB").Points.Count)
    End Sub

    <Fact>
    Public Sub SurVolCalCutsASurfaceAgainstAPlane()
        HostTest.NewDrawing()
        ' A pyramid 10 high over a 10 by 10 square: 333.33 above the plane at its foot.
        MakeTin("Pyramid", "0,0,10", "10,0,10", "10,10,10", "0,10,10", "5,5,20")
        Dim Res As Dictionary(Of String, String) = VolumeRows(Sub(Frm)
                                                                  ' Page BasPg3 sets a level base over the rectangle
                                                                  ' from (0,0) to (10,10) at 10, and page CmpPg4 takes
                                                                  ' a surface from its list as the surface to compare.
                                                                  Frm.BasCon.SelectedTab = Frm.BasPg3
                                                                  Frm.BasLlx.Text = "0" : Frm.BasLly.Text = "0" : Frm.BasUrx.Text = "10" : Frm.BasUry.Text = "10" : Frm.BasElv.Text = "10"
                                                                  Frm.CmpCon.SelectedTab = Frm.CmpPg4
                                                                  PickRow(Frm.CmpGrd, "Pyramid")
                                                              End Sub)
        Assert.Equal("Pyramid", Res("Compare Surface:"))
        ' The whole pyramid lies above the base, so the cut is 0 and the fill is 1/3 × 100 × 10.
        Assert.Equal(0.0, CDbl(Res("Cut Volume:")), 6)
        Assert.Equal(1000.0 / 3, CDbl(Res("Fill Volume:")), 6)
        Assert.Equal(100.0, CDbl(Res("Total Area:")), 6)
    End Sub

    <Fact>
    Public Sub SurVolCalTakesAGridSurfaceAsTheBase()
        HostTest.NewDrawing()
        Dim GrdNam As String = TempName("VolGrd.asc")
        ' With cells of 5 from a lower-left corner of -2.5, the nodes sit at the cell centres 0, 5
        ' and 10 each way, all at 12, over the pyramid's square.
        IO.File.WriteAllLines(GrdNam, {"ncols 3", "nrows 3", "xllcorner -2.5", "yllcorner -2.5", "cellsize 5", "NODATA_value -9999", "12 12 12", "12 12 12", "12 12 12"})
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            Surfaces.Import(GrdNam, "Flat12")
            Trn.Commit()
        End Using
        MakeTin("Pyramid", "0,0,10", "10,0,10", "10,10,10", "0,10,10", "5,5,20")
        Dim Res As Dictionary(Of String, String) = VolumeRows(Sub(Frm)
                                                                  Frm.BasCon.SelectedTab = Frm.BasPg4
                                                                  PickRow(Frm.BasGrd, "Flat12")
                                                                  Frm.CmpCon.SelectedTab = Frm.CmpPg4
                                                                  PickRow(Frm.CmpGrd, "Pyramid")
                                                              End Sub)
        Assert.Equal("Flat12", Res("Base Surface:"))
        ' Each triangle's net (its corners 2 below the grid, its apex 8 above) is booked whole.
        Assert.Equal(400.0 / 3, CDbl(Res("Fill Volume:")), 6)
        Assert.Equal(0.0, CDbl(Res("Cut Volume:")), 6)
    End Sub

    <Fact>
    Public Sub GridVolumeLeavesOutTheComparedGridsEmptyNodes()
        Dim BasNam As String = TempName("VolBas.asc")
        IO.File.WriteAllLines(BasNam, {"ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -32767", "10 10", "10 10"})
        Dim CmpNam As String = TempName("VolCmp.asc")
        ' Each file gives its own NODATA value, -32767 and -9999. The -9999 at the compared grid's
        ' north-west marks that node as empty.
        IO.File.WriteAllLines(CmpNam, {"ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "-9999 12", "12 12"})
        Dim BasGrd As New GridSurface()
        Dim CmpGrd As New GridSurface()
        Assert.True(BasGrd.LoadFile(BasNam) AndAlso CmpGrd.LoadFile(CmpNam))
        ' The compared grid's north west node is empty, so only the triangle of the other three counts: 2 above over 50.
        Dim VolRes As Triangulation.VolResults = BasGrd.Volume(CmpGrd)
        Assert.True(VolRes.ValRes)
        Assert.Equal(100.0, VolRes.FilVol, 6)
        Assert.Equal(0.0, VolRes.CutVol, 6)
    End Sub

    ''' <summary>Opens the volumes form, sets its sources, calculates in feet and returns the result rows (label: value).</summary>
    Private Shared Function VolumeRows(setSources As Action(Of SurVolumes)) As Dictionary(Of String, String)
        Dim Res As New Dictionary(Of String, String)
        Dim Msgs = HostTest.WhileShown(Of SurVolumes)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurVolumes()),
            Sub(Frm)
                ' setSources picks the base and compare surfaces before the units are set and the
                ' calculation runs.
                setSources(Frm)
                Frm.LinUni.Text = "Feet"
                Frm.CalVol.PerformClick()
                For Each Row As System.Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows
                    ' Each result row becomes a label and its value, converted with the invariant
                    ' culture, so later rows with the same label overwrite earlier ones.
                    Res(CStr(Row.Cells(0).Value)) = System.Convert.ToString(Row.Cells(1).Value, Globalization.CultureInfo.InvariantCulture)
                Next
            End Sub)
        Assert.Empty(Msgs)
        Return Res
    End Function

    ''' <summary>Clicks the row whose first cell holds the text.</summary>
    Private Shared Sub PickRow(grd As System.Windows.Forms.DataGridView, text As String)
        ' First throws if no row's first cell holds the text, so a missing surface fails the test
        ' at this point.
        grd.CurrentCell = grd.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().First(Function(R) CStr(R.Cells(0).Value) = text).Cells(0)
    End Sub

    <Fact>
    Public Sub SurFilExpWritesTheChosenSurfacesInTheChosenFormats()
        HostTest.NewDrawing()
        MakeTin("ExpTin", "0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20")
        ImportGrid("ExpGrd", "ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "3 4", "1 2")
        Dim Fol As String = IO.Path.GetDirectoryName(TempName("ExpTin.xml"))
        ' Any ExpGrd.asc already in the folder is deleted, so the grid loaded below can only be
        ' the export's.
        IO.File.Delete(IO.Path.Combine(Fol, "ExpGrd.asc"))
        Dim Msgs = HostTest.WhileShown(Of SurFileExport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurFileExport()),
            Sub(Frm)
                ' TinAll and GrdAll choose every surface of each kind. Each is written into the
                ' folder under its own name with its format's extension.
                Frm.TinAll.PerformClick()
                Frm.GrdAll.PerformClick()
                Frm.TinFmt.Text = "LandXML Single Surface (*.xml)"
                Frm.GrdFmt.Text = "ESRI ArcView Ascii Grid (*.asc)"
                Frm.FolNam.Text = Fol
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Tin As New TinFile()
        Tin.Import(IO.Path.Combine(Fol, "ExpTin.xml"))
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.Triangles.Count)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadFile(IO.Path.Combine(Fol, "ExpGrd.asc")))
        ' The file's last line, "1 2", is the south row. Row 0, column 0 is therefore 1, and row
        ' 1, column 0 is the north row's first value, 3.
        Assert.Equal(1.0, Grd.ElevationAt(0, 0))
        Assert.Equal(3.0, Grd.ElevationAt(1, 0))
    End Sub

    ''' <summary>Imports an ESRI ASCII grid of the lines as a surface stored in the drawing.</summary>
    Friend Shared Sub ImportGrid(name As String, ParamArray lines As String())
        Dim GrdNam As String = TempName(name & ".asc")
        IO.File.WriteAllLines(GrdNam, lines)
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        ' The import runs inside a committed transaction, so the surface stays in the drawing for
        ' the dialogs that follow.
        Using Trn = Db.TransactionManager.StartTransaction()
            Surfaces.Import(GrdNam, name)
            Trn.Commit()
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SurGrdMakGridsTheSelectedPointsIntoTheDrawing(byTriangles As Boolean)
        HostTest.NewDrawing()
        ' A plane rising 1 a unit northward: 10 on the south edge, 20 on the north.
        AddPoints("0,0,10", "10,0,10", "10,10,20", "0,10,20", "5,5,15", "0,5,15", "10,5,15", "5,0,10", "5,10,20")
        Dim SrcTxt As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.SngPag
                Frm.SngObj.Checked = True
                HostTest.Answer("ALL")
                Frm.SrcSel.PerformClick()
                SrcTxt = Frm.SrcInf.Text
                ' MthTri and MthInv are set as a pair, so one method is ticked: triangles, or
                ' inverse distance with InvVal 2 and an empty InvRad.
                Frm.MthTri.Checked = byTriangles
                Frm.MthInv.Checked = Not byTriangles
                Frm.InvVal.Text = "2" : Frm.InvRad.Text = ""
                Frm.CelSiz.Text = "5"
                ' Tagged boundaries and breaklines are not applied, and the grid is stored in the
                ' drawing under GrdMak with the description Plane.
                Frm.AppBnd.Checked = False : Frm.AppBrk.Checked = False
                Frm.SngDwg.Checked = True
                Frm.SngNam.Text = "GrdMak" : Frm.GrdDes.Text = "Plane"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("(9) Points Extracted", SrcTxt)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[GrdMak]EMB"))
        Assert.Equal("Plane", Grd.Description)
        ' The centre of the plane, by either method (the inverse distances there are symmetric).
        Assert.Equal(15.0, Grd.ElevationAt(New Point3d(5, 5, 0)), 6)
        ' Per layer: the points on layer Topo make grid Topo, described by its layer and the text.
        Using Trn = HostTest.Db.TransactionManager.StartTransaction()
            SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, "Topo")
            ' Every model space entity, the nine points, is moved to the new layer Topo in one
            ' committed transaction.
            For Each Id In HostTest.ModelSpaceIds() : CType(Trn.GetObject(Id, OpenMode.ForWrite), Entity).Layer = "Topo" : Next
            Trn.Commit()
        End Using
        Msgs = HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.MulPag
                ' On the multiple page, ticking Topo makes a grid named for that layer. Its
                ' description is the layer in brackets before the text, "[Topo] Plane".
                Frm.LayLst.SetItemChecked(Frm.LayLst.Items.IndexOf("Topo"), True)
                Frm.MulDwg.Checked = True : Frm.GrdDes.Text = "Plane"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Grd = New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[Topo]EMB"))
        Assert.Equal("[Topo] Plane", Grd.Description)
    End Sub

    ''' <summary>
    ''' The first pick is cancelled, and the form must come back visible for the second pick. The
    ''' centre is the same distance from all four corners, so inverse distance gives the mean of
    ''' -10, -10, -20 and -20, which is -15.
    ''' </summary>
    <Fact>
    Public Sub SurGrdMakGridsPointsBelowZeroAfterACancelledPick()
        HostTest.NewDrawing()
        ' A plane falling from -10 on the south edge to -20 on the north; the centre node is no point.
        AddPoints("0,0,-10", "10,0,-10", "10,10,-20", "0,10,-20")
        Dim Hidden As Boolean
        HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.SngPag
                Frm.SngObj.Checked = True
                HostTest.Answer("*Cancel*")
                Frm.SrcSel.PerformClick()
                ' A dialog left hidden is closed here, else the test would wait on it.
                If Not Frm.Visible Then Hidden = True : Frm.Close() : Return
                HostTest.Answer("ALL")
                Frm.SrcSel.PerformClick()
                Frm.MthInv.Checked = True
                Frm.InvVal.Text = "2" : Frm.InvRad.Text = ""
                Frm.CelSiz.Text = "5"
                Frm.AppBnd.Checked = False
                Frm.SngDwg.Checked = True
                Frm.SngNam.Text = "GrdLow"
                Frm.Accept.PerformClick()
            End Sub)
        ' Hidden stays False only if the form was visible after the cancelled pick.
        Assert.False(Hidden)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[GrdLow]EMB"))
        Assert.Equal(-15.0, Grd.ElevationAt(New Point3d(5, 5, 0)), 6)
    End Sub

    <Fact>
    Public Sub SurGrdMakGridsATriangulationFileOverItsExtents()
        HostTest.NewDrawing()
        ' The plane z = 100 + 0.5x over (0,0)-(80,60).
        Dim FilNam As String = HostTest.TempFile("GrdSrc.ts", "GOCAD TSurf 1", "VRTX 1 0 0 100", "VRTX 2 80 0 140", "VRTX 3 80 60 140", "VRTX 4 0 60 100", "TRGL 1 2 3", "TRGL 1 3 4", "END")
        HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.SngPag
                Frm.SngTin.Checked = True
                HostFileDialog.FileDialogAnswered(Sub() Frm.SrcSel.PerformClick(), FilNam)
                Frm.CelSiz.Text = "20"
                Frm.SngDwg.Checked = True
                Frm.SngNam.Text = "GrdTs"
                Frm.Accept.PerformClick()
            End Sub)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[GrdTs]EMB"))
        ' With a cell size of 20 over the file's 80 by 60 extents, the grid's extents must still
        ' reach (80,60). (40,40) on the plane lies at 100 + 20 = 120.
        HostTest.Near(New Point3d(80, 60, 0), New Point3d(Grd.Extents.MaxPoint.X, Grd.Extents.MaxPoint.Y, 0))
        Assert.Equal(120.0, Grd.ElevationAt(New Point3d(40, 40, 0)), 6)
    End Sub

    ''' <summary>
    ''' The first opening ticks the external-file target and closes. The second must open with that
    ''' target ticked and the drawing target unticked.
    ''' </summary>
    <Fact>
    Public Sub SurGrdMakKeepsTheChosenTargetForItsNextOpening()
        HostTest.NewDrawing()
        HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm) Frm.SngExt.Checked = True)
        Dim ExtChk As Boolean = False
        HostTest.WhileShown(Of SurGridCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridCreate()),
            Sub(Frm) ExtChk = Frm.SngExt.Checked AndAlso Not Frm.SngDwg.Checked)
        Assert.True(ExtChk)
    End Sub

    ''' <summary>
    ''' Both faces cover 50 in plan; the second rises 5 over 10, a slope of 50 %. Ranges from 0 to
    ''' 100 by 25 are built. The slopes found run from 0.0 to 50.0, the average over equal areas is
    ''' 25, and the plan area totals 100.
    ''' </summary>
    <Fact>
    Public Sub SurDatRepReportsTheFacesAreasBySlopeRange()
        HostTest.NewDrawing()
        ' A flat triangle and one sloping 50 %, each 50 in plan.
        CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(0, 0, 0), New Point3d(10, 0, 0), New Point3d(0, 10, 0), New Point3d(0, 0, 0), True, True, True, True))
        CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(20, 0, 0), New Point3d(30, 0, 0), New Point3d(20, 10, 5), New Point3d(20, 0, 0), True, True, True, True))
        Dim Html As String = Nothing, MinMax As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurDataReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDataReport())),
            Sub(Frm)
                Frm.MinVal.Text = "0" : Frm.MaxVal.Text = "100" : Frm.IntVal.Text = "25"
                Frm.RngBld.PerformClick()
                ' A zero interval builds no ranges and leaves those built.
                Frm.IntVal.Text = "0"
                Frm.RngBld.PerformClick()
                HostTest.Answer("ALL")
                Frm.ObjSel.PerformClick()
                MinMax = Frm.MinFnd.Text & "-" & Frm.MaxFnd.Text
                ' The page the report shows.
                Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
                ' Left as typed when the form closes.
                Frm.MinVal.Text = "none"
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("0.0-50.0", MinMax)
        Assert.Matches("Average Slope:.*?25\.00", Html)
        Assert.Matches("Total Area 2D:.*?100\.00", Html)
        ' The next opening loads, with the default for the text that is no number.
        Assert.Empty(HostTest.WhileShown(Of SurDataReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDataReport())),
            Sub(Frm) MinMax = Frm.MinVal.Text))
        ' "none" is no number, so the next opening shows the default 0.0 instead.
        Assert.Equal("0.0", MinMax)
    End Sub

    <Fact>
    Public Sub SurDatRepMeasuresAWallFace()
        HostTest.NewDrawing()
        ' A vertical face 10 long and 5 high: its corners stand on two plan positions.
        CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(0, 0, 0), New Point3d(10, 0, 0), New Point3d(10, 0, 5), New Point3d(0, 0, 5), True, True, True, True))
        Dim Html As String = Nothing
        HostTest.WhileShown(Of SurDataReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDataReport())),
            Sub(Frm)
                Frm.MinVal.Text = "0" : Frm.MaxVal.Text = "100" : Frm.IntVal.Text = "25"
                Frm.RngBld.PerformClick()
                HostTest.Answer("ALL")
                Frm.ObjSel.PerformClick()
                Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
            End Sub)
        Assert.Matches("Total Area 3D:.*?50\.00", Html)
    End Sub

    ''' <summary>
    ''' The faces rise 0, 5 and 10 over 10 in plan: slopes of 0, 50 and 100 %.
    ''' </summary>
    <Fact>
    Public Sub SurColRngColoursFacesByTheirSlopeRange()
        HostTest.NewDrawing()
        Dim Flat As ObjectId = CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(0, 0, 0), New Point3d(10, 0, 0), New Point3d(0, 10, 0), New Point3d(0, 0, 0), True, True, True, True))
        Dim Steep As ObjectId = CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(20, 0, 0), New Point3d(30, 0, 0), New Point3d(20, 10, 5), New Point3d(20, 0, 0), True, True, True, True))
        Dim Steeper As ObjectId = CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(40, 0, 0), New Point3d(50, 0, 0), New Point3d(40, 10, 10), New Point3d(40, 0, 0), True, True, True, True))
        Dim Msgs = HostTest.WhileShown(Of SurColorRange)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurColorRange()),
            Sub(Frm)
                Frm.PerSlp.Checked = True
                Frm.RngMin.BackColor = System.Drawing.Color.FromArgb(255, 0, 0)
                Frm.RngMax.BackColor = System.Drawing.Color.FromArgb(0, 0, 255)
                ' Min equal to Max gives one row, in the Min colour.
                Frm.MinVal.Text = "0" : Frm.MaxVal.Text = "0" : Frm.IntVal.Text = "50"
                Frm.RngBld.PerformClick()
                ' Column 1 of the single row holds 255, the red of the Min colour.
                Assert.Equal(255, CInt(Frm.WrkGrd.Item(1, 0).Value))
                Frm.MaxVal.Text = "100"
                ' With Max at 100 and an interval of 50, the rows are 0, 50 and 100, coloured from
                ' red to blue.
                Frm.RngBld.PerformClick()
                ' Sorted as numbers: 0, 50, 100.
                Frm.TbrSrt.PerformClick()
                HostTest.Answer("ALL")
                Frm.SelObj.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Trn = Flat.Database.TransactionManager.StartTransaction()
            Dim FlatCol = DirectCast(Trn.GetObject(Flat, OpenMode.ForRead), Entity).Color
            Dim SteepCol = DirectCast(Trn.GetObject(Steep, OpenMode.ForRead), Entity).Color
            Assert.Equal("255,0,0", FlatCol.Red & "," & FlatCol.Green & "," & FlatCol.Blue)
            ' Slope 50 takes the middle range's colour, half way from red to blue.
            Assert.Equal("128,0,128", SteepCol.Red & "," & SteepCol.Green & "," & SteepCol.Blue)
            Dim SteeperCol = DirectCast(Trn.GetObject(Steeper, OpenMode.ForRead), Entity).Color
            Assert.Equal("0,0,255", SteeperCol.Red & "," & SteeperCol.Green & "," & SteeperCol.Blue)
        End Using
    End Sub

    ''' <summary>
    ''' The TIN's points go on layer 0 with PntEmp ticked, so the old point there is erased and the
    ''' four TIN points are drawn. The two triangles go on layer Faces and the border on
    ''' Shown_BOUNDS.
    ''' </summary>
    <Fact>
    Public Sub SurDisBlkDrawsTheTickedObjectsOfTheSurfaceOnTheirLayers()
        HostTest.NewDrawing()
        MakeTin("Shown", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        ' Something already on the points' layer, which Empty clears.
        Dim Old As New DBPoint(New Point3d(50, 50, 0)) With {.Layer = "0"}
        Dim OldId As ObjectId = CadHost.HostCommands.AddToModelSpace(Old)
        Dim Msgs = HostTest.WhileShown(Of SurDisplayBlock)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDisplayBlock()),
            Sub(Frm)
                Assert.Equal({"Shown"}, Frm.SurLst.Items.Cast(Of String)().ToArray())
                Assert.True(Frm.Accept.Enabled)
                Frm.SurLst.SelectedIndex = 0
                Frm.BdrTog.Checked = True
                Frm.FacTog.Checked = True : Frm.FacLay.Text = "Faces"
                Frm.PntTog.Checked = True : Frm.PntLay.Text = "0" : Frm.PntEmp.Checked = True
                Frm.MinTog.Checked = True
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.True(OldId.IsErased)
        Assert.Equal(4, Ents(Of DBPoint)().Where(Function(P) P.Layer = "0").Count())
        Assert.Equal(2, Ents(Of Face)().Where(Function(F) F.Layer = "Faces").Count())
        Dim Bdr As Polyline3d = Ents(Of Polyline3d)().Single()
        Assert.Equal("Shown_BOUNDS", Bdr.Layer)
        ' The minor contours, every 2 between the majors every 10 (the default interval), across
        ' the surface rising northward.
        Dim Minor = Ents(Of Polyline)()
        Assert.True(Minor.All(Function(P) P.Layer = "Shown_CONTMIN"))
        ' The surface runs from 10 on the south to 20 on the north. The minor contours at 12, 14,
        ' 16 and 18 therefore lie along y 2, 4, 6 and 8, each at its elevation less 10.
        Assert.Equal({12.0, 14.0, 16.0, 18.0}, Minor.Select(Function(P) P.Elevation).Distinct().OrderBy(Function(Z) Z).ToArray())
        Assert.All(Minor, Sub(P) Assert.Equal(P.Elevation - 10, P.GetPoint2dAt(0).Y, 6))
        ' A grid shown next has its nodes and no faces, though the TIN just shown is still held.
        ImportGrid("slopeg", "ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "5 6", "7 8")
        Assert.Empty(HostTest.WhileShown(Of SurDisplayBlock)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDisplayBlock()),
            Sub(Frm)
                Frm.SurLst.SelectedItem = "slopeg"
                Frm.FacTog.Checked = True : Frm.FacLay.Text = "GridFaces"
                Frm.PntTog.Checked = True : Frm.PntLay.Text = "GridPoints"
                Frm.Accept.PerformClick()
            End Sub))
        ' The 2 by 2 grid slopeg gives four node points on GridPoints and nothing on GridFaces.
        Assert.Equal(4, Ents(Of DBPoint)().Where(Function(P) P.Layer = "GridPoints").Count())
        Assert.Empty(Ents(Of Face)().Where(Function(F) F.Layer = "GridFaces"))
    End Sub

    ''' <summary>
    ''' The surface is z = 10 + y. The vertex (2,2) drapes to 12 and (8,8) to 18, each plus the
    ''' offset of 0.5. The point at (5,5) becomes 15.5. The vertex at (50,50) lies off the surface.
    ''' </summary>
    <Fact>
    Public Sub SurDrpObjSetsTheObjectsVerticesOnTheSurfacePlusTheOffset()
        HostTest.NewDrawing()
        MakeTin("Drape", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        Dim PlnId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(2, 2, 0), New Point3d(8, 8, 0), New Point3d(50, 50, 7)}), False))
        Dim PntId As ObjectId = CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(5, 5, 0)))
        Dim Msgs = HostTest.WhileShown(Of SurDrape)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDrape()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.SelObj.PerformClick()
                Frm.VerOfs.Text = "0.5"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Trn = PlnId.Database.TransactionManager.StartTransaction()
            Dim Pln = DirectCast(Trn.GetObject(PlnId, OpenMode.ForRead), Polyline3d)
            Dim Zs = Pln.Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position.Z).ToArray()
            ' A vertex off the surface keeps its elevation.
            Assert.Equal({12.5, 18.5, 7.0}, Zs)
            Assert.Equal(15.5, DirectCast(Trn.GetObject(PntId, OpenMode.ForRead), DBPoint).Position.Z, 6)
        End Using
    End Sub

    <Fact>
    Public Sub SurDrpObjDrapesOnTheNamedGridAfterATinInTheSameSession()
        HostTest.NewDrawing()
        ' The TIN is z = 10 + y over (0,0) to (40,20), so (20,10) drapes to 20.
        MakeTin("tin", "0,0,10", "40,0,10", "40,20,30", "0,20,30")
        ' The grid's nodes sit at x 105 to 135 and y 205 to 225. (125,215) is the third node of
        ' the middle row, "4 5 6 7", so it drapes to 6.
        ImportGrid("grd", "ncols 4", "nrows 3", "xllcorner 100", "yllcorner 200", "cellsize 10", "NODATA_value -9999", "7 8 9 10", "4 5 6 7", "1 2 3 4")
        For Each Sur In {"tin", "grd"}
            CadHost.HostCommands.AddToModelSpace(New DBPoint(If(Sur = "tin", New Point3d(20, 10, 0), New Point3d(125, 215, 0))))
            Assert.Empty(HostTest.WhileShown(Of SurDrape)(
                Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurDrape()),
                Sub(Frm)
                    HostTest.Answer("ALL")
                    Frm.SelObj.PerformClick()
                    Frm.SurNam.Text = Sur
                    Frm.Accept.PerformClick()
                End Sub))
        Next
        ' Each point is draped on the surface named, the TIN point left off the grid as it was.
        Assert.Equal({20.0, 6.0}, HostTest.Ents(Of DBPoint)().Select(Function(P) P.Position.Z).ToArray())
        ' The grid's nodes sit at the cell centres; a grid has no triangles, even where the TIN has one.
        Assert.Equal(New Point3d(105, 205, 1), Surfaces.Extents("grd").MinPoint)
        ' GetTriangleAt returns Nothing on a grid, even at (20,10), where the TIN has a triangle.
        Assert.Null(Surfaces.GetTriangleAt(New Point3d(20, 10, 0), "grd"))
    End Sub

    <Fact>
    Public Sub SurFilCvtConvertsATinFileToAGridFile()
        HostTest.NewDrawing()
        Dim TinNam As String = TempName("CvtTin.ts")
        IO.File.WriteAllLines(TinNam, {"GOCAD TSurf 1", "VRTX 1 0 0 10", "VRTX 2 10 0 10", "VRTX 3 10 10 20", "VRTX 4 0 10 20", "TRGL 1 2 3", "TRGL 1 3 4", "END"})
        Dim GrdNam As String = TempName("CvtGrd.asc")
        Dim Msgs = HostTest.WhileShown(Of SurConvert)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurConvert()),
            Sub(Frm)
                ' The .ts file is picked as a TIN source and converted into a grid with a cell
                ' size of 5.
                Frm.TabCon.SelectedTab = Frm.CnvSng
                Frm.SrcTin.PerformClick()
                Frm.SrcFil.Text = TinNam
                Frm.TarGrd.PerformClick()
                Frm.TarFil.Text = GrdNam
                Frm.TarSiz.Text = "5"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadFile(GrdNam))
        ' The grid is read back at (5,5) on the plane z = 10 + y, giving 15.
        Assert.Equal(15.0, Grd.ElevationAt(New Point3d(5, 5, 0)), 6)
    End Sub

    <Fact>
    Public Sub SurFilCvtWritesTheBatchsPointsIntoTheOutputFolder()
        HostTest.NewDrawing()
        Dim TsNam As String = TempName("CvtMulT.ts"), TinNam As String = TempName("CvtMulT.mst"), Tin As New TinSurface()
        IO.File.WriteAllLines(TsNam, {"GOCAD TSurf 1", "VRTX 1 0 0 10", "VRTX 2 10 0 10", "VRTX 3 10 10 20", "VRTX 4 0 10 20", "TRGL 1 2 3", "TRGL 1 3 4", "END"})
        ' The TIN is stored as .mst by loading the .ts file and saving it, and both calls must
        ' succeed.
        Assert.True(Tin.LoadFile(TsNam) AndAlso Tin.SaveFile(TinNam))
        Dim GrdNam As String = TempName("CvtMulG.asc")
        IO.File.WriteAllLines(GrdNam, {"ncols 2", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "7 8", "5 6"})
        Dim OutFol As String = IO.Path.GetDirectoryName(TempName("CvtOut/x"))
        Dim Msgs = HostTest.WhileShown(Of SurConvert)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurConvert()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.CnvMul
                For Each FilNam In {TinNam, GrdNam}
                    ' Each batch row holds a file name and its folder with a trailing backslash.
                    Frm.MulGrd.Rows.Add(IO.Path.GetFileName(FilNam), IO.Path.GetDirectoryName(FilNam) & "\")
                Next
                ' The output format is the preselected CSV.
                Frm.OutFol.Text = OutFol
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The TIN's four points and the grid's four nodes give four lines in each CSV.
        Assert.Equal(4, IO.File.ReadAllLines(IO.Path.Combine(OutFol, "CvtMulT.csv")).Length)
        Assert.Equal(4, IO.File.ReadAllLines(IO.Path.Combine(OutFol, "CvtMulG.csv")).Length)
    End Sub

    <Fact>
    Public Sub SurFilRevPreviewsASurfaceFileAndDrawsItsExtents()
        HostTest.NewDrawing()
        ' A folder beside the tests (the temp folder holds too many others to list in the tree quickly).
        Dim Fol As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SurRev")
        ' The folder is recreated empty, so the list holds only the two files written here.
        If IO.Directory.Exists(Fol) Then IO.Directory.Delete(Fol, True)
        IO.Directory.CreateDirectory(Fol)
        IO.File.WriteAllLines(IO.Path.Combine(Fol, "RevTin.ts"), {"GOCAD TSurf 1", "VRTX 1 0 0 10", "VRTX 2 30 0 10", "VRTX 3 30 20 20", "VRTX 4 0 20 20", "TRGL 1 2 3", "TRGL 1 3 4", "END"})
        IO.File.WriteAllText(IO.Path.Combine(Fol, "Notes.txt"), "not a surface")
        ' WrkPth under TaltaZa and SurFilRev gives the form its starting folder.
        DotNetSupp.GenRegistry.RegPutValue("TaltaZa", "SurFilRev", "WrkPth", Fol)
        Dim Files As Integer, Rows As New Dictionary(Of String, String)
        Dim Msgs = HostTest.WhileShown(Of SurReview)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurReview()),
            Sub(Frm)
                ' The folder tree is keyed by Windows paths; here the user opens the folder from the root.
                Dim Nod As System.Windows.Forms.TreeNode = Frm.DirTre.Nodes(0).Nodes("/")
                Dim Pth As String = ""
                ' Each part of the path is expanded in turn, and its child is looked up by the
                ' path built so far, which is the key the tree gives its nodes.
                For Each Prt In Fol.Trim("/"c).Split("/"c)
                    Nod.Expand()
                    Pth &= "/" & Prt
                    Nod = Nod.Nodes(Pth)
                Next
                Frm.DirTre.SelectedNode = Nod
                Files = Frm.FilLst.Rows.Count
                Frm.FilLst.CurrentCell = Frm.FilLst.Item(0, 0)
                ' OnClick is protected on Control, so it is called through reflection to raise the
                ' list's click event.
                GetType(System.Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Frm.FilLst, {EventArgs.Empty})
                For Each Row As System.Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows
                    Rows(CStr(Row.Cells(0).Value)) = CStr(Row.Cells(1).Value)
                Next
                Frm.ExtDrw.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Of the two files, only RevTin.ts is listed; Notes.txt is not.
        Assert.Equal(1, Files)
        Assert.Equal("4", Rows("Points:"))
        Assert.Equal("2", Rows("Triangles:"))
        Assert.Equal("20.0000", Rows("MaxElv:"))
        Dim Ext As Polyline = Assert.Single(Ents(Of Polyline)())
        ' The TIN spans 30 by 20, so the extents drawn enclose 600.
        Assert.Equal(600.0, Ext.Area, 6)
    End Sub

    <Fact>
    Public Sub SurGrdEdtChangesTheSelectedCellsAndSavesTheGrid()
        HostTest.NewDrawing()
        Dim SrcNam As String = TempName("EdtSrc.asc"), OutNam As String = TempName("EdtOut.asc")
        IO.File.WriteAllLines(SrcNam, {"ncols 3", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "4 5 6", "1 2 3"})
        Dim Shown As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurGridEdit)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridEdit()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilLod.PerformClick(), SrcNam)
                ' The grid shows the north row on top.
                Shown = String.Join(" ", Frm.WrkGrd.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().SelectMany(Function(R) R.Cells.Cast(Of System.Windows.Forms.DataGridViewCell)().Select(Function(C) CStr(C.Value))))
                Frm.WrkGrd.ClearSelection()
                ' Item(0, 1) is column 0 of shown row 1, the south row's first cell, which holds
                ' 1. Adding 10 makes it 11.
                Frm.WrkGrd.Item(0, 1).Selected = True
                Frm.FacOpt.Text = "Add"
                ' A factor that is no number is refused quietly.
                Frm.FacVal.Text = "ten"
                ' The first press finds "ten", which is not a number, and changes nothing; the
                ' second adds 10.
                Frm.FacPrc.PerformClick()
                Frm.FacVal.Text = "10"
                Frm.FacPrc.PerformClick()
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSav.PerformClick(), OutNam)
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("4 5 6 1 2 3", Shown)
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadFile(OutNam))
        Assert.Equal(2, Grd.NumRow)
        Assert.Equal(3, Grd.NumCol)
        ' Row 0 is the south row: its first cell took the 10 added.
        Assert.Equal({11.0, 2.0, 3.0, 4.0, 5.0, 6.0}, {Grd.ElevationAt(0, 0), Grd.ElevationAt(0, 1), Grd.ElevationAt(0, 2), Grd.ElevationAt(1, 0), Grd.ElevationAt(1, 1), Grd.ElevationAt(1, 2)})
    End Sub

    ''' <summary>
    ''' Both runs give the plane z = 10 + y over the 10 square. In one, a single four-corner face of
    ''' a polyface mesh splits into two triangles; in the other, two triangular faces are used along
    ''' with a polyline that adds nothing. Either way (5,5) gives 15 and (8,2) gives 12.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SurTinRecRebuildsASurfaceFromFaces(asMesh As Boolean)
        HostTest.NewDrawing()
        If asMesh Then
            ' One polyface mesh of one four-corner face.
            Dim Pfm As New PolyFaceMesh()
            For Each P In {New Point3d(0, 0, 10), New Point3d(10, 0, 10), New Point3d(10, 10, 20), New Point3d(0, 10, 20)}
                Pfm.AppendVertex(New PolyFaceMeshVertex(P))
            Next
            Pfm.AppendFaceRecord(New FaceRecord(1, 2, 3, 4))
            CadHost.HostCommands.AddToModelSpace(Pfm)
        Else
            CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(0, 0, 10), New Point3d(10, 0, 10), New Point3d(10, 10, 20), New Point3d(0, 0, 10), True, True, True, True))
            CadHost.HostCommands.AddToModelSpace(New Face(New Point3d(0, 0, 10), New Point3d(10, 10, 20), New Point3d(0, 10, 20), New Point3d(0, 0, 10), True, True, True, True))
            ' A polyline picked after the faces adds no face.
            CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(0, 0, 0), New Point3d(5, 5, 0)}), False))
        End If
        Dim Msgs = HostTest.WhileShown(Of SurTinRecon)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurTinRecon()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.ObjSel.PerformClick()
                Frm.OutSur.Checked = True
                Frm.SurNam.Text = "Recon"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Tin As New TinSurface("TIN[Recon]EMB")
        Assert.Equal(4, Tin.Points.Count)
        Assert.Equal(2, Tin.GetTriangleIds().Count)
        Assert.Equal(15.0, Tin.ElevationAt(New Point3d(5, 5, 0)), 6)
        Assert.Equal(12.0, Tin.ElevationAt(New Point3d(8, 2, 0)), 6)
    End Sub

    ''' <summary>Runs SurGrdRec on all points of a new drawing at the cell size given, and gives the grid file written; Counts is the rows x columns shown.</summary>
    Private Function GridRecon(CelSiz As String, ByRef Counts As String, ParamArray Pts() As String) As GridSurface
        ' The helper opens a new drawing itself, so each call starts without the previous call's
        ' points.
        HostTest.NewDrawing()
        AddPoints(Pts)
        Dim OutNam As String = TempName("Recon" & CelSiz & ".asc")
        Dim Shown As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurGridRecon)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGridRecon()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.ObjSel.PerformClick()
                Frm.CelWid.Text = CelSiz : Frm.CelHgt.Text = CelSiz
                ' ValidateChildren runs the cell size boxes' validation, which fills in the row
                ' and column counts read next.
                Frm.ValidateChildren()
                Shown = Frm.NumRow.Text & "x" & Frm.NumCol.Text
                Frm.TarFil.Text = OutNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Counts = Shown
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadFile(OutNam))
        Return Grd
    End Function

    <Fact>
    Public Sub SurGrdRecWritesTheLatticePointsAsAGridFile()
        Dim Counts As String = Nothing
        ' Points on a lattice of 10 at x 0, 10 and 20 and y 0 and 10 give 2 rows by 3 columns.
        ' (5,5,99) lies off the lattice.
        Dim Grd As GridSurface = GridRecon("10", Counts, "0,0,1", "10,0,2", "20,0,3", "0,10,4", "10,10,5", "20,10,6", "5,5,99")
        Assert.Equal("2x3", Counts)
        ' A point off the lattice (5,5) is left out.
        Assert.Equal({1.0, 2.0, 3.0, 4.0, 5.0, 6.0}, {Grd.ElevationAt(0, 0), Grd.ElevationAt(0, 1), Grd.ElevationAt(0, 2), Grd.ElevationAt(1, 0), Grd.ElevationAt(1, 1), Grd.ElevationAt(1, 2)})
        ' The corners of a 5 x 5 lattice far from the origin at cell size 0.1, where adding the size up drifts.
        Grd = GridRecon("0.1", Counts, "500000,500000,1", "500000.4,500000,2", "500000,500000.4,3", "500000.4,500000.4,4")
        ' At a cell size of 0.1, 0.4 spans four cells, giving five nodes each way. The corners
        ' must land on rows and columns 0 and 4.
        Assert.Equal({1.0, 2.0, 3.0, 4.0}, {Grd.ElevationAt(0, 0), Grd.ElevationAt(0, 4), Grd.ElevationAt(4, 0), Grd.ElevationAt(4, 4)})
    End Sub

    <Fact>
    Public Sub SurGrdVecProjectsEachAnchorAtItsSlopeDownToTheTargetSurface()
        HostTest.NewDrawing()
        ' The primary surface is flat at 20 and the target is flat at 10.
        MakeTin("A_Top", "0,0,20", "30,0,20", "30,30,20", "0,30,20")
        MakeTin("B_Bottom", "0,0,10", "30,0,10", "30,30,10", "0,30,10")
        HostTest.Answer("ANCHOR", "0,0", "SLOPE", "LENGTH", "ELEV", "", "")
        CadHost.HostCommands.Run("BLOCK")
        ' An anchor at (5,5) facing east, falling 50 %.
        HostTest.Answer("ANCHOR", "5,5", "1", "0", "-50", "0", "0")
        ' The anchor's slope of -50 means falling 10 takes 20 of run, so the vector ends at
        ' (25,5,10). Its length is √(20² + 10²) = √500.
        CadHost.HostCommands.Run("INSERT")
        Dim AncId As ObjectId = HostTest.ModelSpaceIds().Last()
        ' A block without the slope tag, selected too, is passed over.
        HostTest.Answer("PLAIN", "0,0", "", "")
        CadHost.HostCommands.Run("BLOCK")
        HostTest.Answer("PLAIN", "15,15", "1", "0")
        CadHost.HostCommands.Run("INSERT")
        Dim PlainId As ObjectId = HostTest.ModelSpaceIds().Last()
        Dim Msgs = HostTest.WhileShown(Of SurGradeVecs)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGradeVecs()),
            Sub(Frm)
                Frm.BlkLst.Text = "ANCHOR"
                Frm.PriLst.Text = "A_Top"
                Frm.TarLst.Text = "B_Bottom"
                Frm.DrwLst.Text = "Lines"
                Frm.SetElv.Checked = True
                ' Both blocks' handles are selected. Only the anchor has the slope tag, so only
                ' one Line is drawn.
                HostTest.Answer(PlainId.Handle.ToString() & " " & AncId.Handle.ToString(), "")
                HostFileDialog.FileDialogAnswered(Sub() Frm.Accept.PerformClick())
            End Sub)
        Assert.Empty(Msgs)
        Dim Vec As Line = Assert.Single(Ents(Of Line)())
        Assert.Equal(New Point3d(5, 5, 20), Vec.StartPoint)
        Assert.True(Vec.EndPoint.IsEqualTo(New Point3d(25, 5, 10), New Tolerance(0.000001, 0.000001)), Vec.EndPoint.ToString())
        Using Trn = AncId.Database.TransactionManager.StartTransaction()
            Dim Anc = DirectCast(Trn.GetObject(AncId, OpenMode.ForRead), BlockReference)
            Dim Atts = SupExtBlockRef.GetAttributes(Anc)
            Assert.Equal((Math.Sqrt(500)).ToString("0.000"), Atts("LENGTH"))
            Assert.Equal("10.000", Atts("ELEV"))
            ' With SetElv ticked, the anchor is moved up to the primary surface, 20, and its
            ' LENGTH and ELEV attributes are written to three decimals.
            Assert.Equal(20.0, Anc.Position.Z, 6)
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SurGrdPthTracesAPathAtTheGradeAcrossTheSurface(byTriangles As Boolean)
        HostTest.NewDrawing()
        ' A plane rising 10 % northward: a 5 % path runs 60 degrees off north.
        Dim Pts As New List(Of String)
        For X As Integer = 0 To 40 Step 10
            For Y As Integer = 0 To 40 Step 10
                Pts.Add(X & "," & Y & "," & (100 + 0.1 * Y))
            Next
        Next
        MakeTin("Slope", Pts.ToArray())
        Dim Msgs = HostTest.WhileShown(Of SurGradePath)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurGradePath()),
            Sub(Frm)
                ' A picked distance past the control's maximum is taken as the maximum.
                Frm.MthPol.Checked = True
                HostTest.Answer("1000")
                Frm.HorPik.PerformClick()
                ' HorVal is capped at 500, so the picked 1000 shows as 500.
                Assert.Equal(500D, Frm.HorVal.Value)
                Frm.MthTin.Checked = byTriangles
                Frm.MthPol.Checked = Not byTriangles
                Frm.PerGrd.Value = 5
                Frm.HorVal.Value = 2
                Frm.MaxVal.Value = 20
                Frm.PanSwp.Checked = False
                ' From (5,5), the pick (13.66,10) lies 8.66 east and 5 north, 30° north of east,
                ' which is 60° off north. The start on the plane 100 + 0.1y at y 5 is 100.5.
                HostTest.Answer("5,5", "13.66,10", "")
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Pth As Polyline3d = Assert.Single(Ents(Of Polyline3d)())
        Dim Vtx As List(Of Point3d)
        Using Trn = Pth.ObjectId.Database.TransactionManager.StartTransaction()
            Vtx = Pth.Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position).ToList()
        End Using
        Assert.True(Vtx.Count >= 3, Vtx.Count.ToString())
        Assert.Equal(100.5, Vtx(0).Z, 6)
        For I As Integer = 1 To Vtx.Count - 1
            Dim Run As Double = New Point2d(Vtx(I).X, Vtx(I).Y).GetDistanceTo(New Point2d(Vtx(I - 1).X, Vtx(I - 1).Y))
            ' Each segment's rise over its plan run must lie within 4 to 6 %.
            Assert.InRange((Vtx(I).Z - Vtx(I - 1).Z) / Run * 100, 4.0, 6.0)
        Next
    End Sub

    ''' <summary>
    ''' On the plane z = 10 + y, the spot at (2,5) is 15 and the one at (8,2.5) is 12.5. Each
    ''' block's position, its ZVALUE attribute to two decimals and its visibility state follow that
    ''' elevation.
    ''' </summary>
    <Fact>
    Public Sub SurSptAnnLabelsThePickedSpotsWithTheSurfaceElevation()
        HostTest.NewDrawing()
        MakeTin("Spot", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        ' The spot elevation block (SurSptElv) comes from the data folder the build ships.
        Dim Msgs = HostTest.WhileShown(Of SurSpotAnno)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurSpotAnno()),
            Sub(Frm)
                Frm.GenSpt.Checked = True
                Frm.MthRnd.Checked = True
                HostTest.Answer("2,5", "8,2.5", "")
                Frm.PikRnd.PerformClick()
                Frm.DrwLay.Text = "SPOTS"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Spots = Ents(Of BlockReference)().Where(Function(B) SupExtBlockRef.EffectiveName(B) = "SurSptElv").ToList()
        Assert.Equal(2, Spots.Count)
        ' Rounding to nine places hides floating-point noise in the interpolated z.
        Assert.Equal({15.0, 12.5}, Spots.Select(Function(B) Math.Round(B.Position.Z, 9)).ToArray())
        Assert.Equal({"15.00", "12.50"}, Spots.Select(Function(B) SupExtBlockRef.GetAttributes(B)("ZVALUE")).ToArray())
        Assert.True(Spots.All(Function(B) B.Layer = "SPOTS"))
        ' The block's visibility follows the sign of the elevation.
        Assert.True(Spots.All(Function(B) B.DynamicBlockReferencePropertyCollection.Cast(Of DynamicBlockReferenceProperty)().Single().Value.ToString() = "Positive"))
    End Sub

    <Fact>
    Public Sub SurSptAnnPointsTheSlopeArrowDownThePlane()
        HostTest.NewDrawing()
        ' The plane rises 10 over 10 northward, a slope of 100 %. The label reads -100.0%, and the
        ' arrow points south, downhill.
        MakeTin("Slope", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        Dim Msgs = HostTest.WhileShown(Of SurSpotAnno)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurSpotAnno()),
            Sub(Frm)
                Frm.GenSlp.Checked = True
                Frm.MthRnd.Checked = True
                HostTest.Answer("5,5", "")
                Frm.PikRnd.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Arr As BlockReference = Ents(Of BlockReference)().Single(Function(B) B.Name = "SurSlpArr")
        Assert.Equal("-100.0%", SupExtBlockRef.GetAttributes(Arr)("LABEL"))
        ' The plane falls southward: the arrow's head, where its three lines meet, lies south of the spot.
        Dim Parts As New DBObjectCollection()
        Arr.Explode(Parts)
        Dim Ends As List(Of Point3d) = Parts.OfType(Of Line)().SelectMany(Function(L) {L.StartPoint, L.EndPoint}).ToList()
        ' The tip is the end point shared by three of the arrow's lines, within 0.000001.
        Dim Tip As Point3d = Ends.First(Function(P) Ends.FindAll(Function(Q) Q.DistanceTo(P) < 0.000001).Count = 3)
        Assert.Equal(5, Tip.X, 6)
        Assert.True(Tip.Y < 5, Tip.ToString())
    End Sub

    ''' <summary>
    ''' BLOCK is answered with the name ROAD, the base 0,0 and then the template's handle. The path
    ''' rises from 10 to 12 over 20, so sections every 10 fall at 0, 10 and 20, three in all. At 10
    ''' the path stands at 11, with the crown at 11.2.
    ''' </summary>
    <Fact>
    Public Sub SurTplDesSweepsTheTemplateAlongThePathAtTheInterval()
        HostTest.NewDrawing()
        MakeTin("Tpl", "0,0,10", "30,0,10", "30,20,10", "0,20,10")
        ' The template: 5 each side of the path, its crown 0.2 up.
        Dim Tpl As New Polyline()
        For Each P In {New Point2d(-5, 0), New Point2d(0, 0.2), New Point2d(5, 0)}
            Tpl.AddVertexAt(Tpl.NumberOfVertices, P, 0, 0, 0)
        Next
        Dim TplId As ObjectId = CadHost.HostCommands.AddToModelSpace(Tpl)
        HostTest.Answer("ROAD", "0,0", "", TplId.Handle.ToString())
        CadHost.HostCommands.Run("BLOCK")
        Dim PthId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(0, 10, 10), New Point3d(20, 10, 12)}), False))
        Assert.Empty(TplDesign(PthId))
        Dim Secs = Ents(Of Polyline3d)().Where(Function(P) P.ObjectId <> PthId).ToList()
        Assert.Equal(3, Secs.Count)
        Using Trn = PthId.Database.TransactionManager.StartTransaction()
            ' Secs(1) is taken as the middle section, the one at 10 along the path.
            Dim Mid As List(Of Point3d) = Secs(1).Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position).ToList()
            ' The section at 10 along the path: north 5, the crown, south 5.
            Assert.Equal(3, Mid.Count)
            Assert.True(Mid.Any(Function(P) P.IsEqualTo(New Point3d(10, 10, 11.2), New Tolerance(0.000001, 0.000001))), String.Join(" ", Mid))
            Assert.True(Mid.Any(Function(P) P.IsEqualTo(New Point3d(10, 15, 11), New Tolerance(0.000001, 0.000001))), String.Join(" ", Mid))
            Assert.True(Mid.Any(Function(P) P.IsEqualTo(New Point3d(10, 5, 11), New Tolerance(0.000001, 0.000001))), String.Join(" ", Mid))
        End Using
    End Sub

    ''' <summary>Runs SurTplDes on surface Tpl with block ROAD along the path every 10, and gives its messages.</summary>
    Private Function TplDesign(PthId As ObjectId) As List(Of String)
        Return HostTest.WhileShown(Of SurTplDesign)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurTplDesign()),
            Sub(Frm)
                Frm.SurNam.Text = "Tpl"
                Frm.BlkLst.Text = "ROAD"
                Frm.TarInt.Value = 10
                Frm.GrpRes.Checked = False
                HostTest.Answer(PthId.Handle.ToString())
                Frm.Accept.PerformClick()
            End Sub)
    End Function

    ''' <summary>
    ''' Each ray runs 2 out for 1 down from an edge. The path is level at 11, 1 above the flat
    ''' ground at 10. Its edges lie 5 either side of y 10, at 5 and 15, and each reaches the ground
    ''' 2 further out, at 3 and 17.
    ''' </summary>
    <Fact>
    Public Sub SurTplDesDaylightsTheRaysOfBothEdgesOntoTheSurface()
        HostTest.NewDrawing()
        MakeTin("Tpl", "0,0,10", "30,0,10", "30,20,10", "0,20,10")
        ' The template of the test above, with a ray falling 1 in 2 from each edge.
        Dim Tpl As New Polyline()
        For Each P In {New Point2d(-5, 0), New Point2d(0, 0.2), New Point2d(5, 0)}
            Tpl.AddVertexAt(Tpl.NumberOfVertices, P, 0, 0, 0)
        Next
        Dim Parts = {Tpl, New Ray With {.BasePoint = New Point3d(-5, 0, 0), .SecondPoint = New Point3d(-7, -1, 0)}, New Ray With {.BasePoint = New Point3d(5, 0, 0), .SecondPoint = New Point3d(7, -1, 0)}}
        HostTest.Answer("ROAD", "0,0", "", String.Join(" ", Parts.Select(Function(E) CadHost.HostCommands.AddToModelSpace(E).Handle.ToString())))
        CadHost.HostCommands.Run("BLOCK")
        ' A level path 1 above the ground: each edge daylights 2 out.
        Dim PthId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(5, 10, 11), New Point3d(25, 10, 11)}), False))
        Assert.Empty(TplDesign(PthId))
        Using Trn = PthId.Database.TransactionManager.StartTransaction()
            ' Vertices within 0.000001 of z 10 are the ones on the ground.
            Dim OnGround = Ents(Of Polyline3d)().SelectMany(Function(P) P.Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position)).Where(Function(P) Math.Abs(P.Z - 10) < 0.000001)
            Assert.Equal({3.0, 17.0}, OnGround.Select(Function(P) Math.Round(P.Y, 6)).Distinct().OrderBy(Function(Y) Y).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SurWebElvAsksTheElevationServiceForTheGridPoints()
        HostTest.NewDrawing()
        Project.DwgCodeSet("UTM84-10N")
        ' Elevations 100, 110, 120 from south to north, 0.01 degree apart, centred on 45 N 123 W.
        Dim GrdFil As String = TempName("WebElv.asc")
        IO.File.WriteAllLines(GrdFil, {"ncols 3", "nrows 3", "xllcorner -123.015", "yllcorner 44.985", "cellsize 0.01", "120 120 120", "110 110 110", "100 100 100"})
        ' StartServer serves the grid file as the elevation service.
        Dim SrvObj = PrjTest.StartServer(GrdFil, Nothing, Nothing)
        Dim Msgs As List(Of String)
        Try
            Msgs = HostTest.WhileShown(Of SurWebElev)(
                Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurWebElev()),
                Sub(Frm)
                    Frm.GrdMth.Checked = True
                    Frm.GrdSrv.SelectedIndex = 3
                    ' The window from (499990,4982940) to (500010,4982960) at an interval of 20
                    ' gives its four corners, each about 14 from (500000,4982950).
                    Frm.GrdInt.Value = 20
                    HostTest.Answer("499990,4982940", "500010,4982960")
                    Frm.GrdPik.PerformClick()
                    Frm.OutPts.Checked = True
                    Frm.PntLay.Text = "WEBPTS"
                    Frm.Accept.PerformClick()
                End Sub)
        Finally
            ' The server is stopped in the Finally block, even if the dialog throws.
            SrvObj.Stop()
        End Try
        Assert.Empty(Msgs)
        Dim Pts = Ents(Of DBPoint)().Select(Function(P) P.Position).ToList()
        Assert.Equal(4, Pts.Count)
        ' The point at 45 N 123 W is near (500000, 4982950): about 110 m, rising northward.
        Assert.True(Pts.All(Function(P) Math.Abs(P.Z - 110) < 0.2), String.Join(" ", Pts))
        ' Every point north of 4982950 must be higher than every point south of it.
        Assert.True(Pts.Where(Function(P) P.Y > 4982950).Min(Function(P) P.Z) > Pts.Where(Function(P) P.Y < 4982950).Max(Function(P) P.Z))
    End Sub

    ''' <summary>
    ''' Each shape point is written at z 0, with ELEV set to 10 plus its y. The surface therefore
    ''' takes its heights from the field, not the geometry, and at (5,5) it gives 15.
    ''' </summary>
    <Fact>
    Public Sub SurShpRedMakesATinFromTheShapePointsAndTheirElevationField()
        HostTest.NewDrawing()
        Dim ShpNam As String = TempName("Spots.shp")
        Using Shp As New ShapeFile
            Shp.Create(ShpNam, ShapeSupport.ShapeType.Point)
            Shp.AddField("NAME", "C", 10)
            Shp.AddField("ELEV", "N", 10, 2)
            For Each P In {New Point3d(0, 0, 0), New Point3d(10, 0, 0), New Point3d(10, 10, 0), New Point3d(0, 10, 0)}
                Shp.WritePoint(P)
                Shp.WriteData(New Dictionary(Of String, String) From {{"NAME", "P"}, {"ELEV", (10 + P.Y).ToString()}})
            Next
        End Using
        Dim Fields As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurShapeRead)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurShapeRead()),
            Sub(Frm)
                ' Picked twice: the second pick lists the file's fields once.
                HostFileDialog.FileDialogAnswered(Sub() Frm.ShpSel.PerformClick(), ShpNam)
                HostFileDialog.FileDialogAnswered(Sub() Frm.ShpSel.PerformClick(), ShpNam)
                Fields = Frm.PntCnt.Text & " " & String.Join(",", Frm.FldLst.Items.Cast(Of String)())
                Frm.FldLst.Text = "ELEV"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The count is 4, and the two fields are each listed once, though the file was picked
        ' twice.
        Assert.Equal("4 ELEV,NAME", Fields)
        ' The surface takes the file's name.
        Dim Tin As New TinSurface("TIN[Spots]EMB")
        Assert.Equal(4, Tin.Points.Count)
        Assert.Equal(15.0, Tin.ElevationAt(New Point3d(5, 5, 0)), 6)
    End Sub

    ''' <summary>Runs SurPltAll on the file, drawing what Opt picks, exaggerated 2 and without extents; gives its messages and the base shown.</summary>
    Private Function PlotAll(FilNam As String, Opt As Func(Of SurPlotAll, System.Windows.Forms.RadioButton), ByRef Base As String) As List(Of String)
        Dim Shown As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurPlotAll)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurPlotAll()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSel.PerformClick(), FilNam)
                ' VerBas is read right after the file is picked, before the other settings change.
                Shown = Frm.VerBas.Text
                Frm.DrwInt.Checked = True
                ' The option is both clicked and checked, so its click handler runs and it ends up
                ' ticked.
                Opt(Frm).PerformClick()
                Opt(Frm).Checked = True
                Frm.DrwExt.Checked = False
                Frm.VerExg.Text = "2"
                Frm.Accept.PerformClick()
            End Sub)
        Base = Shown
        Return Msgs
    End Function

    <Fact>
    Public Sub SurPltAllPlotsTheGridNodesAsPointsExaggeratedAboveTheBase()
        HostTest.NewDrawing()
        Dim GrdNam As String = TempName("PltAll.asc")
        ' The top row, "14 15 -9999", ends in a null node.
        IO.File.WriteAllLines(GrdNam, {"ncols 3", "nrows 2", "xllcorner 0", "yllcorner 0", "cellsize 10", "NODATA_value -9999", "14 15 -9999", "11 12 13"})
        Dim Base As String = Nothing
        Assert.Empty(PlotAll(GrdNam, Function(Frm) Frm.DrwPts, Base))
        ' The base shown is the grid's lowest value, 11.
        Assert.Equal("11.000", Base)
        ' The null node is left out; the others stand twice as high above the lowest (11).
        Dim Pts = Ents(Of DBPoint)().Select(Function(P) P.Position).OrderBy(Function(P) P.Z).ToList()
        ' With an exaggeration of 2, each z becomes 11 + 2 × (z − 11), so 11, 12, 13, 14 and 15
        ' become 11, 13, 15, 17 and 19.
        Assert.Equal({11.0, 13.0, 15.0, 17.0, 19.0}, Pts.Select(Function(P) P.Z).ToArray())
    End Sub

    <Fact>
    Public Sub SurPltAllDrawsATinAsAnExaggeratedSubdivisionMesh()
        HostTest.NewDrawing()
        Dim TinNam As String = TempName("PltAll.ts")
        IO.File.WriteAllLines(TinNam, {"GOCAD TSurf 1", "VRTX 1 0 0 10", "VRTX 2 10 0 10", "VRTX 3 10 10 20", "VRTX 4 0 10 20", "TRGL 1 2 3", "TRGL 1 3 4", "END"})
        Assert.Empty(PlotAll(TinNam, Function(Frm) Frm.DrwSdm, Nothing))
        Dim Msh As SubDMesh = Assert.Single(Ents(Of SubDMesh)())
        ' Both triangles, each a count and three corners, on corners twice as high above 10.
        Assert.Equal(8, Msh.FaceArray.Count)
        Assert.Equal({10.0, 30.0}, Msh.Vertices.Cast(Of Point3d)().Select(Function(P) P.Z).Distinct().OrderBy(Function(Z) Z).ToArray())
    End Sub

    ''' <summary>
    ''' At 100 % the fill falls 1 for each 1 out, so each daylight vertex's z is 15 less its plan
    ''' distance from the pad square, (40,40) to (60,60). On the flat TIN the toe lies 5 out. On the
    ''' grid the east toe solves 15 − (x − 60) = 10 + 0.05x, giving x = 65 / 1.05 ≈ 61.905.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SurPadDesDaylightsAPadOntoTheSurfaceAtTheFillSlope(onGrid As Boolean)
        HostTest.NewDrawing()
        ' The ground: a flat TIN at 10, or a grid z = 10 + 0.05x with nodes (cell centres) every 10 from 0 to 100,
        ' where the toe rays at y 40, 50 and 60 run along grid lines.
        Dim Rise As Double = If(onGrid, 0.05, 0)
        If onGrid Then
            ' Eleven identical rows of nodes at x 0 to 100 by 10, so the grid's value depends on x
            ' alone.
            ImportGrid("Slope", {"ncols 11", "nrows 11", "xllcorner -5", "yllcorner -5", "cellsize 10", "NODATA_value -9999"}.Concat(Enumerable.Repeat("10 10.5 11 11.5 12 12.5 13 13.5 14 14.5 15", 11)).ToArray())
        Else
            MakeTin("Ground", "0,0,10", "100,0,10", "100,100,10", "0,100,10")
        End If
        ' A pad at 15: at 100 % its fill falls 1 for each 1 out.
        Dim PadId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(40, 40, 15), New Point3d(60, 40, 15), New Point3d(60, 60, 15), New Point3d(40, 60, 15)}), True))
        Dim Out As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurPadDesign)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurPadDesign()),
            Sub(Frm)
                Frm.UseUni.Text = "Percent"
                Frm.CutSlp.Text = "100" : Frm.FilSlp.Text = "100"
                ' Rays are cast every 5 along the pad's sides, up to 50 long, and every 30 degrees
                ' around its corners.
                Frm.VecLen.Text = "50" : Frm.LinSpc.Text = "5" : Frm.AngSpc.Text = "30"
                Frm.DrwLin.Checked = True
                Frm.IntMod.Checked = False
                Frm.CalVol.Checked = True
                Frm.GrpRes.Checked = False
                HostTest.Answer(PadId.Handle.ToString())
                Out = HostTest.Echoed(Sub() Frm.Accept.PerformClick())
            End Sub)
        Assert.Empty(Msgs)
        Dim Lines = Ents(Of Polyline3d)()
        ' The daylight line: the longest, closed, on the ground all round, as far out from the pad as it falls.
        Dim Bnd As Polyline3d = Lines.OrderByDescending(Function(P) P.Length).First()
        Dim Vtx As List(Of Point3d)
        Using Trn = Bnd.ObjectId.Database.TransactionManager.StartTransaction()
            Vtx = Bnd.Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position).ToList()
        End Using
        Assert.True(Vtx.All(Function(P) Math.Abs(P.Z - (10 + Rise * P.X)) < 0.01), String.Join(" ", Vtx))
        Assert.True(Vtx.All(Function(P) Math.Abs(15 - New Vector2d(Math.Max(0, Math.Max(40 - P.X, P.X - 60)), Math.Max(0, Math.Max(40 - P.Y, P.Y - 60))).Length - P.Z) < 0.01), String.Join(" ", Vtx))
        ' The east toe, the rays on the grid lines too (not left at their tips, x 110).
        Dim EasX As Double = 60 + (5 - 60 * Rise) / (1 + Rise)
        ' Along the east side, the rays at y 40, 45, 50, 55 and 60 each put a vertex on the toe.
        Assert.Equal({40.0, 45, 50, 55, 60}, Vtx.Where(Function(P) Math.Abs(P.X - EasX) < 0.0001).Select(Function(P) P.Y).OrderBy(Function(Y) Y).ToArray())
        Assert.Contains("MinElv: 15.0", Out)
        ' The ground's surface area (PriAre) is its own, below the sloped pad's (SecAre).
        Assert.True(Val(Split(Out, "PriAre: ")(1)) < Val(Split(Out, "SecAre: ")(1)), Out)
    End Sub

    ''' <summary>
    ''' With IntMod ticked, the pad is picked at 50,50, raised once by "+" and dropped where picked.
    ''' Its minimum elevation becomes 16, 1 above the 15 it was drawn at.
    ''' </summary>
    <Fact>
    Public Sub SurPadDesRaisesTheDraggedPadByTheKeyword()
        HostTest.NewDrawing()
        MakeTin("Ground", "0,0,10", "100,0,10", "100,100,10", "0,100,10")
        Dim PadId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(40, 40, 15), New Point3d(60, 40, 15), New Point3d(60, 60, 15), New Point3d(40, 60, 15)}), True))
        Dim Out As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurPadDesign)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurPadDesign()),
            Sub(Frm)
                Frm.UseUni.Text = "Percent"
                Frm.CutSlp.Text = "100" : Frm.FilSlp.Text = "100"
                Frm.DrwLin.Checked = True
                Frm.IntMod.Checked = True
                Frm.CalVol.Checked = True
                Frm.GrpRes.Checked = False
                ' Picked at 50,50, raised once by "+", dropped where picked.
                HostTest.Answer(PadId.Handle.ToString() & " 50,50", "+", "50,50")
                Out = HostTest.Echoed(Sub() Frm.Accept.PerformClick())
            End Sub)
        Assert.Empty(Msgs)
        Assert.Contains("MinElv: 16.0", Out)
    End Sub

    ''' <summary>
    ''' The file holds six points. The range 0 to 50 drops the one at 99. (0.4,0.2,10) lies √(0.16 +
    ''' 0.04) ≈ 0.447 from (0,0,10), within 0.5, so it is dropped too, leaving four with the highest
    ''' at 14.
    ''' </summary>
    <Fact>
    Public Sub SurMasPtsFiltersTheFilesPointsByElevationIntoATin()
        HostTest.NewDrawing()
        Dim XyzNam As String = TempName("Mass.xyz")
        IO.File.WriteAllText(XyzNam, "0 0 10" & vbLf & "10 0 12" & vbLf & "10 10 14" & vbLf & "0 10 12" & vbLf & "5 5 99" & vbLf & "0.4 0.2 10" & vbLf)
        Dim Rows As Integer
        Dim Msgs = HostTest.WhileShown(Of SurMassPoints)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMassPoints()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.TbrOpn.PerformClick(), XyzNam)
                Rows = Frm.PrcGrd.Rows.Count
                Frm.ElvApp.Checked = True
                Frm.ElvMin.Value = 0 : Frm.ElvMax.Value = 50
                Frm.DisApp.Checked = True : Frm.DisTol.Value = 0.5D : Frm.DisRel.Text = "Any" : Frm.DisMod.Text = "3D"
                Frm.OutTin.Checked = True
                Frm.TinNam.Text = "Mass"
                Frm.PrcTog.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' One file opened gives one row in the process grid.
        Assert.Equal(1, Rows)
        ' The point at 99 is above the range; the one at 0.4,0.2 is within 0.5 of the first.
        Dim Tin As New TinSurface("TIN[Mass]EMB")
        Assert.Equal(4, Tin.Points.Count)
        Assert.Equal(14.0, Tin.Points.Max(Function(P) P.Z))
    End Sub

    ''' <summary>
    ''' Makes a TIN of all the drawing's points with SurTinCreate, applying the tagged boundaries and
    ''' breaklines as told, stored in a file of that name; returns the file's TIN.
    ''' </summary>
    Private Shared Function MadeTin(name As String, appBnd As Boolean, appBrk As Boolean) As TinSurface
        Dim FilNam As String = TempName(name)
        Dim Msgs = HostTest.WhileShown(Of SurTinCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurTinCreate()),
            Sub(Frm)
                ' AppBnd and AppBrk decide whether tagged boundaries and breaklines take part in
                ' the triangulation.
                Frm.AppBnd.Checked = appBnd
                Frm.AppBrk.Checked = appBrk
                HostTest.Answer("ALL")
                Frm.SrcSel.PerformClick()
                Frm.StoExt.Checked = True
                Frm.ExtFil.Text = FilNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Tin As New TinSurface()
        Assert.True(Tin.LoadFile(FilNam))
        Return Tin
    End Function

    ''' <summary>
    ''' Nine points 10 apart lie on the plane z = 10 + x, and the boundary from (-1,-1) to (10.5,21)
    ''' encloses the western two columns. An exterior boundary keeps the inside, so (3,10) has a
    ''' surface and (17,10) has none; an interior boundary makes a hole, the reverse. A value above
    ''' -32767 is taken as a hit.
    ''' </summary>
    <Theory>
    <InlineData("Exterior", True)>
    <InlineData("Interior", False)>
    Public Sub SurTinMakTrimsTheTinToItsTaggedBoundary(tagAs As String, keepsInside As Boolean)
        HostTest.NewDrawing()
        Dim Pts As New List(Of String)
        For X As Integer = 0 To 20 Step 10
            For Y As Integer = 0 To 20 Step 10
                Pts.Add(X & "," & Y & "," & (10 + X))
            Next
        Next
        AddPoints(Pts.ToArray())
        ' A boundary round the western half, tagged as the surface's outside or a hole.
        Dim Bnd As New Polyline()
        For Each P In {New Point2d(-1, -1), New Point2d(10.5, -1), New Point2d(10.5, 21), New Point2d(-1, 21)}
            Bnd.AddVertexAt(Bnd.NumberOfVertices, P, 0, 0, 0)
        Next
        Bnd.Closed = True
        CadHost.HostCommands.AddToModelSpace(Bnd)
        HostTest.Answer("Assign", tagAs, "ALL", "eXit")
        SurCmdUtils.TagFigures("BND")
        Dim Tin As TinSurface = MadeTin("Bounded.mst", True, False)
        Assert.Equal(keepsInside, Tin.ElevationAt(New Point3d(3, 10, 0)) > -32767)
        Assert.Equal(Not keepsInside, Tin.ElevationAt(New Point3d(17, 10, 0)) > -32767)
    End Sub

    <Fact>
    Public Sub SurTinMakMakesATaggedBreaklineAnEdge()
        HostTest.NewDrawing()
        ' A lozenge: the short diagonal (10,-3)-(10,3) lies in the valley at 5, the long one on the ridge at 10.
        AddPoints("0,0,10", "10,-3,5", "20,0,10", "10,3,5")
        Dim Rdg As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(0, 0, 10), New Point3d(20, 0, 10)}), False))
        HostTest.Answer("Assign", "Hard", Rdg.Handle.ToString(), "eXit")
        SurCmdUtils.TagFigures("BRK")
        Dim Elv As New List(Of Double)
        For Each AppBrk In {False, True}
            ' Each pass builds a new file, once without and once with the tagged breakline, and
            ' reads the middle point (10,0).
            Elv.Add(MadeTin("Break" & AppBrk & ".mst", False, AppBrk).ElevationAt(New Point3d(10, 0, 0)))
        Next
        ' Without the breakline the middle lies in the valley; with it, on the ridge.
        Assert.Equal({5.0, 10.0}, Elv.Select(Function(E) Math.Round(E, 6)).ToArray())
        ' Broken in memory after its edges were read, the TIN's edges are those of its four new triangles.
        Dim Tin As New TinSurface()
        Tin.SetPoints(New List(Of Point3d) From {New Point3d(0, 0, 10), New Point3d(10, -3, 5), New Point3d(20, 0, 10), New Point3d(10, 3, 5)})
        Tin.Build(True)
        ' Nothing is passed to ApplyBreakLines, and the TIN afterwards has four triangles where
        ' the build of four points gave fewer.
        Tin.ApplyBreakLines(Nothing)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
        Assert.Equal(8, Tin.GetEdges().Count)
    End Sub

    ''' <summary>
    ''' "taken" matches the stored Taken except for case, so the name is refused.
    ''' </summary>
    <Fact>
    Public Sub SurMulPrcRefusesASurfaceNameTheDrawingHolds()
        HostTest.NewDrawing()
        MakeTin("Taken", "0,0,1", "10,0,1", "10,10,1")
        Dim One As String = TempName("MulTaken.xyz")
        IO.File.WriteAllText(One, "0 0 5" & vbLf & "10 0 5" & vbLf & "10 10 5" & vbLf)
        Dim Msgs As List(Of String) = Nothing, Open As Boolean
        Dim Shown = HostTest.WhileShown(Of SurMultiProc)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurMultiProc()),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilAdd.PerformClick(), One)
                Frm.PrcOne.Checked = True
                Frm.WinChk.Checked = False
                Frm.SurNam.Text = "taken"
                Msgs = HostFileDialog.FileDialogAnswered(Sub() Frm.Accept.PerformClick())
                Open = Frm.Visible
            End Sub)
        ' The refusal message is the only one shown, and the form stays open for another name.
        Assert.Equal({"Designated Surface Already Exists!"}, Said(Msgs, Shown))
        Assert.True(Open)
        ' The stored surface keeps its z of 1, so the file's points at 5 were not added to it.
        Assert.Equal(1.0, New TinSurface("TIN[Taken]EMB").Points.Max(Function(P) P.Z))
    End Sub

    <Fact>
    Public Sub SurSolMakRefusesABaseNotBelowTheSurface()
        HostTest.NewDrawing()
        MakeTin("High", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        ' A base of 15 is not below the surface, which reaches down to 10, so the form refuses it.
        Assert.Equal({"Base Elevation Must Be Below the Surface"}, Refusal(Of SurMakeSolid)(Sub(Frm) Frm.BasElv.Text = "15", Function(Frm) Frm.Accept))
        Assert.Empty(Ents(Of Solid3d)())
    End Sub

    <Fact>
    Public Sub SurConGenRefusesAZeroInterval()
        HostTest.NewDrawing()
        MakeTin("Flat", "0,0,10", "10,0,10", "10,10,20", "0,10,20")
        ' The only message is the refusal, and no contour is drawn.
        Assert.Equal({"Contour Interval Must Not Be Zero"}, Refusal(Of SurContour)(Sub(Frm) Frm.IntVal.Text = "0", Function(Frm) Frm.Accept))
        Assert.Empty(Ents(Of Polyline)())
    End Sub

    ''' <summary>Shows the dialog, sets its fields, presses the button, and returns what the message boxes said (Said).</summary>
    Private Shared Function Refusal(Of T As {Windows.Forms.Form, New})(setFld As Action(Of T), btn As Func(Of T, Windows.Forms.Button)) As String()
        ' T must be a Form with a public parameterless constructor, so that New T() can be shown.
        Dim Msgs As List(Of String) = Nothing
        Dim Shown = HostTest.WhileShown(Of T)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New T()),
            Sub(Frm)
                setFld(Frm)
                Msgs = HostFileDialog.FileDialogAnswered(Sub() btn(Frm).PerformClick())
            End Sub)
        Return Said(Msgs, Shown)
    End Function

    ''' <summary>
    ''' The texts of the message boxes a dialog's button showed, whichever of the two helpers
    ''' answered them (the dialog's driver answers them as well, as "caption: text").
    ''' </summary>
    Private Shared Function Said(byButton As List(Of String), byDialog As List(Of String)) As String()
        ' Driver messages that begin with "unexpected" are dropped, and the rest lose their
        ' "caption: " prefix, so texts from both helpers compare alike.
        Return byButton.Concat(byDialog.Where(Function(M) Not M.StartsWith("unexpected")).Select(Function(M) M.Substring(M.IndexOf(": ") + 2))).ToArray()
    End Function

    ''' <summary>
    ''' The alignment runs east from (0,0), stationed from 0. The section's vertices lie 10 left and
    ''' right of its mark at height 0, and its middle vertex 2 up.
    ''' </summary>
    <Fact>
    Public Sub SurCnvSecProcessPlacesTheSectionLinesAlongTheAlignment()
        HostTest.NewDrawing()
        ' An alignment running east from (0,0), stationed from 0.
        Dim Ali As New Polyline()
        Ali.AddVertexAt(0, New Point2d(0, 0), 0, 0, 0)
        Ali.AddVertexAt(1, New Point2d(100, 0), 0, 0, 0)
        Dim AliId As ObjectId = CadHost.HostCommands.AddToModelSpace(Ali)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            ' The DSMW_CENTAG application is registered before SetInfo stores the alignment's
            ' information.
            SupExtDatabase.RegAppAdd(AliId.Database, "DSMW_CENTAG")
            Alignments.SetInfo(New Alignments.AlignInfo With {.HorOid = AliId, .AliNam = "CL", .AliDes = "", .BegSta = 0})
            Trn.Commit()
        End Using
        ' A section drawn at (1000,1000): its reference mark says station 50, elevation 100.
        HostTest.Answer("Tag", "1000,1000", "50", "100", "")
        SurCmdUtils.SectToPlan()
        Dim Sec As New Polyline()
        For Each P In {New Point2d(990, 1000), New Point2d(1000, 1002), New Point2d(1010, 1000)}
            Sec.AddVertexAt(Sec.NumberOfVertices, P, 0, 0, 0)
        Next
        Dim SecId As ObjectId = CadHost.HostCommands.AddToModelSpace(Sec)
        Dim TagId As ObjectId = Ents(Of MText)().Single().ObjectId
        ' The alignment is picked by handle, then the section and its tag together in one
        ' selection, then 1.
        HostTest.Answer("Process", AliId.Handle.ToString(), SecId.Handle.ToString() & " " & TagId.Handle.ToString(), "1")
        SurCmdUtils.SectToPlan()
        Dim Pln As Polyline3d = Ents(Of Polyline3d)().Single()
        Using Trn = Pln.ObjectId.Database.TransactionManager.StartTransaction()
            Dim Vtx = Pln.Cast(Of ObjectId)().Select(Function(V) DirectCast(Trn.GetObject(V, OpenMode.ForRead), PolylineVertex3d).Position).ToList()
            ' Across the alignment at station 50: 10 to the left (north), on it, 10 to the right.
            Assert.Equal({New Point3d(50, 10, 100), New Point3d(50, 0, 102), New Point3d(50, -10, 100)}, Vtx.Select(Function(P) New Point3d(Math.Round(P.X, 6), Math.Round(P.Y, 6), Math.Round(P.Z, 6))).ToArray())
        End Using
    End Sub

End Class
