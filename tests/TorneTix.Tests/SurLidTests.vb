Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Lidar jobs (SurLid*), on small LAS files the tests write, run as their commands run them after the licence check.</summary>
Public Class SurLidTests

    ''' <summary>Six points: ground (class 2) at the corners of a 10 by 10 square and its centre (intensity 1025), one building point (class 6).</summary>
    Private Shared ReadOnly Sample As CloudSupport.CloudPoint() = {
        LidPnt(2, 0, 0, 10), LidPnt(2, 10, 0, 11), LidPnt(2, 10, 10, 12), LidPnt(2, 0, 10, 11), New CloudSupport.CloudPoint(2, 5, 5, 10.5) With {.I = 1025}, LidPnt(6, 20, 20, 30)}

    ''' <summary>
    ''' ListReport reads the file picked in the dialog and prints its header and a count for each
    ''' class. The six sample points give a minimum of (0,0,10), from the square's south-west
    ''' corner, and a maximum of (20,20,30), from the building point. They also give five class 2
    ''' points and one class 6 point.
    ''' </summary>
    <Fact>
    Public Sub SurLidLstReportsTheHeaderAndTheCountByClass()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("List.las", Sample)
        ' FileDialogAnswered answers the command's file dialog with the LAS path. Echoed wraps
        ' both, so every line the report prints is captured into Out with the "DS> " prefix the
        ' asserts look for.
        Dim Out As String = HostTest.Echoed(Sub() HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ListReport(), LasNam))
        Assert.Contains("DS> Version: 1.2", Out)
        Assert.Contains("DS> Points: 6", Out)
        Assert.Contains("DS> Minimum: 0.000, 0.000, 10.000", Out)
        Assert.Contains("DS> Maximum: 20.000, 20.000, 30.000", Out)
        Assert.Contains("DS> Class 02 Ground: 5", Out)
        Assert.Contains("DS> Class 06 Buildings: 1", Out)
    End Sub

    ''' <summary>
    ''' The boundary spans x from -1 to 6 and y from -1 to 11. Of the sample, only (0,0), (0,10) and
    ''' the centre (5,5) fall inside; the other two corners and the building lie east of x 6.
    ''' </summary>
    <Fact>
    Public Sub SurLidCrpKeepsThePointsInsideTheBoundary()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Crop.las", Sample)
        Dim OutNam As String = TempName("Crop-Crp.las")
        Dim Bnd As New Polyline()
        For Each P In {New Point2d(-1, -1), New Point2d(6, -1), New Point2d(6, 11), New Point2d(-1, 11)}
            ' AddVertexAt at NumberOfVertices appends each corner after the last one, so the
            ' outline keeps the order of the array.
            Bnd.AddVertexAt(Bnd.NumberOfVertices, P, 0, 0, 0)
        Next
        Bnd.Closed = True
        Dim BndId As ObjectId = CadHost.HostCommands.AddToModelSpace(Bnd)
        ' The selection prompt is answered with the boundary's handle text. It is queued before
        ' the command runs, so it is waiting when CropBoundary asks for the boundary.
        HostTest.Answer(BndId.Handle.ToString())
        ' The two dialog answers are used in order: first the LAS file to read, then the file to
        ' write.
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.CropBoundary(), LasNam, OutNam)
        Dim Kept = ReadLas(OutNam)
        ' The coordinates are compared as sorted strings, so the order in which the crop writes
        ' the points does not matter.
        Assert.Equal({"0,0,10", "0,10,11", "5,5,10.5"}, Kept.Select(Function(P) P.X & "," & P.Y & "," & P.Z).OrderBy(Function(S) S).ToArray())
        Assert.True(Kept.All(Function(P) P.C = 2))
        ' The centre point's intensity of 1025 must come through the crop, so the output keeps
        ' more than the coordinates and class of each point.
        Assert.Equal(1025S, Kept.Single(Function(P) P.X = 5).I)
    End Sub

    ''' <summary>
    ''' With tiles of 10, the files are named for the tiles' corners. (0,0) and the centre (5,5)
    ''' share tile 0_0; the other three corners and the building each get their own tile, five files
    ''' in all. With a count of 4, file 1 takes four of the six points and file 2 the remaining two.
    ''' </summary>
    <Theory>
    <InlineData("Tiles", "10", "Split-Spl_0_0.las,Split-Spl_0_10.las,Split-Spl_10_0.las,Split-Spl_10_10.las,Split-Spl_20_20.las")>
    <InlineData("Count", "4", "Split-Spl_1.las,Split-Spl_2.las")>
    Public Sub SurLidSplWritesOneFileForEachTileOrEachCountOfPoints(splitBy As String, size As String, names As String)
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Split.las", Sample)
        Dim Fol As String = IO.Path.GetDirectoryName(LasNam)
        ' Split files from an earlier run would match the file search below, so any are deleted
        ' first.
        For Each Old In IO.Directory.GetFiles(Fol, "Split-Spl*") : IO.File.Delete(Old) : Next
        HostTest.Answer(splitBy, size)
        ' The output name is the base name; as the expected names show, the tile or count suffix
        ' is added after an underscore.
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.SplitFile(), LasNam, IO.Path.Combine(Fol, "Split-Spl.las"))
        ' Ordinal ordering makes the list match the order of the InlineData names whatever the
        ' culture's collation.
        Dim Files = IO.Directory.GetFiles(Fol, "Split-Spl_*").Select(Function(F) IO.Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
        Assert.Equal(names.Split(","c), Files)
        ' The files together must hold the six points of the source.
        Assert.Equal(6, Files.Sum(Function(F) ReadLas(IO.Path.Combine(Fol, F)).Count))
    End Sub

    ''' <summary>
    ''' Scaling by 2 about (10,10,0) maps each coordinate c to base + 2 × (c − base). The corner
    ''' (0,0,10) becomes (10 − 20, 10 − 20, 0 + 20) = (−10,−10,20). The building (20,20,30) becomes
    ''' (30,30,60) and keeps class 6.
    ''' </summary>
    <Fact>
    Public Sub SurLidSclScalesThePointsAboutTheBasePoint()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Scale.las", Sample)
        Dim OutNam As String = TempName("Scale-Scl.las")
        HostTest.Answer("10,10,0", "2")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.Scale(), LasNam, OutNam)
        Dim Pts = ReadLas(OutNam)
        Assert.Equal(6, Pts.Count)
        Assert.Contains(Pts, Function(P) P.X = -10 AndAlso P.Y = -10 AndAlso P.Z = 20)
        Assert.Contains(Pts, Function(P) P.X = 30 AndAlso P.Y = 30 AndAlso P.Z = 60 AndAlso P.C = 6)
    End Sub

    ''' <summary>
    ''' An answer of 1 draws every point, so all six appear as DBPoint entities. Each goes on a
    ''' layer named for its class in two digits: five on "02" and the building alone on "06", at its
    ''' own position.
    ''' </summary>
    <Fact>
    Public Sub SurLidPltDrawsEveryNthPointOnItsClassLayer()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Plot.las", Sample)
        HostTest.Answer("1")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.PlotPoints(), LasNam)
        Dim Pts = Ents(Of DBPoint)()
        Assert.Equal(6, Pts.Count)
        Assert.Equal(5, Pts.Where(Function(P) P.Layer = "02").Count())
        Assert.Equal(New Point3d(20, 20, 30), Pts.Single(Function(P) P.Layer = "06").Position)
    End Sub

    ''' <summary>A lidar point of the class at x, y, z.</summary>
    Private Shared Function LidPnt(cls As Short, x As Double, y As Double, z As Double) As CloudSupport.CloudPoint
        Return New CloudSupport.CloudPoint(cls, y, x, z)
    End Function

    ''' <summary>Writes the points as a LAS file of the temp folder.</summary>
    Friend Shared Function WriteLas(name As String, ParamArray pts As CloudSupport.CloudPoint()) As String
        ' The CloudFile is disposed by the Using block after Export has written the file. The full
        ' temp path is returned so that the tests can pass it to the dialogs.
        Dim FilNam As String = TempName(name)
        Using Cld As New CloudFile
            Cld.AddList(pts.ToList())
            Cld.Export(FilNam)
        End Using
        Return FilNam
    End Function

    ''' <summary>Writes the points as a LAS file of point format 2 as other programs write it, each point coloured rgb in all three 16-bit channels.</summary>
    Friend Shared Function WriteLasRgb(name As String, rgb As UShort, ParamArray pts As CloudSupport.CloudPoint()) As String
        Dim FilNam As String = TempName(name)
        ' The file is written through LASzip directly instead of CloudFile, so it carries the
        ' point format 2 colour fields set below.
        Dim Las As New LASzip.Net.laszip
        ' The header's format, count and bounds are filled in before open_writer is called. pts
        ' must hold at least one point, because Min and Max throw on an empty sequence.
        Las.header.point_data_format = 2
        Las.header.number_of_point_records = CUInt(pts.Length)
        Las.header.min_x = pts.Min(Function(P) P.X) : Las.header.min_y = pts.Min(Function(P) P.Y) : Las.header.min_z = pts.Min(Function(P) P.Z)
        Las.header.max_x = pts.Max(Function(P) P.X) : Las.header.max_y = pts.Max(Function(P) P.Y) : Las.header.max_z = pts.Max(Function(P) P.Z)
        ' The False argument asks for an uncompressed writer, giving a plain .las file.
        Las.open_writer(FilNam, False)
        For Each P In pts
            Las.set_coordinates({P.X, P.Y, P.Z})
            ' CByte throws for a class outside 0 to 255.
            Las.point.classification = CByte(P.C)
            ' The point's rgb array holds four 16-bit channels: the same value in the first three
            ' and 0 in the fourth.
            Las.point.rgb = {rgb, rgb, rgb, 0US}
            Las.write_point()
        Next
        Las.close_writer()
        Return FilNam
    End Function

    ''' <summary>The points of a LAS file, as the lidar reader reads them.</summary>
    Friend Shared Function ReadLas(filNam As String) As List(Of CloudSupport.CloudPoint)
        ' Points are read back through the same reader the commands use, so a test sees what a
        ' later job would see.
        Dim Res As New List(Of CloudSupport.CloudPoint)
        Using Rdr As New LidarReader
            ' If Open fails, the list comes back empty instead of throwing, and the count asserts
            ' of the caller fail.
            If Rdr.Open(filNam) Then
                ' Exactly PointCount records are read, one GetRecord call each, in file order.
                For I As Integer = 1 To CInt(Rdr.PointCount) : Res.Add(Rdr.GetRecord()) : Next
            End If
            ' Close runs before the Using block disposes the reader, whether or not Open
            ' succeeded.
            Rdr.Close()
        End Using
        Return Res
    End Function

    ''' <summary>
    ''' TileA's points span (0,0) to (20,20), an outline of area 400. TileB's two points span
    ''' (100,0) to (130,20), 30 by 20 = 600. Each file name is placed at its tile's centre, so
    ''' TileB's label sits at (115,10,0).
    ''' </summary>
    <Fact>
    Public Sub SurLidTilOutlinesEachFilesExtentsWithItsName()
        HostTest.NewDrawing()
        Dim One As String = WriteLas("TileA.las", Sample)
        Dim Two As String = WriteLas("TileB.las", LidPnt(2, 100, 0, 1), LidPnt(2, 130, 20, 2))
        ' Several files are answered as their quoted paths joined by a space, in one answer to the
        ' dialog.
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.DrawTiles(), """" & One & """ """ & Two & """")
        Dim Tiles = Ents(Of Polyline)()
        Assert.Equal(2, Tiles.Count)
        Assert.True(Tiles.All(Function(T) T.Layer = "LIDAR-TILES"))
        Assert.Equal({400.0, 600.0}, Tiles.Select(Function(T) Math.Round(T.Area, 6)).OrderBy(Function(A) A).ToArray())
        Dim Names = Ents(Of MText)()
        Assert.Equal({"TileA.las", "TileB.las"}, Names.Select(Function(M) M.Contents).OrderBy(Function(S) S).ToArray())
        Assert.Contains(Names, Function(M) M.Location = New Point3d(115, 10, 0))
    End Sub

    ''' <summary>
    ''' Answering Ground keeps only the class 2 points. The square's four corners and its centre
    ''' form four triangles about the centre, and the highest ground point is the corner at 12,
    ''' because the building at 30 is left out. The surface is stored under the file's base name,
    ''' giving the key TIN[LidGround]EMB.
    ''' </summary>
    <Fact>
    Public Sub SurLidMakBuildsATinOfTheGroundPointsNamedForTheFile()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("LidGround.las", Sample)
        HostTest.Answer("Ground")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.DrawingMake(), LasNam)
        Dim Tin As New TinSurface("TIN[LidGround]EMB")
        ' The building point is left out.
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
        Assert.Equal(12.0, Tin.Points.Max(Function(P) P.Z))
    End Sub

    ''' <summary>
    ''' The building points fall into two groups about 40 apart, and the class 2 point at (40,40)
    ''' takes no part. The first group's outline is the rectangle from (20,20) to (22,23), 2 by 3 =
    ''' 6, at its lowest z of 30. The second group's outline is the right triangle (60,60), (61,60),
    ''' (61,61), area 0.5, at 40.
    ''' </summary>
    <Fact>
    Public Sub SurLidPadOutlinesEachBuildingAtItsLowestPoint()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Pads.las", LidPnt(6, 20, 20, 31), LidPnt(6, 22, 20, 30), LidPnt(6, 22, 23, 32), LidPnt(6, 20, 23, 31), LidPnt(6, 21, 21, 33),
                                        LidPnt(6, 60, 60, 40), LidPnt(6, 61, 60, 40), LidPnt(6, 61, 61, 41), LidPnt(2, 40, 40, 10))
        HostTest.Answer("2.5")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.BuildingPads(), LasNam)
        ' Ordering by elevation puts the pad at 30 first and the pad at 40 second, whatever order
        ' they were drawn in.
        Dim Pads = Ents(Of Polyline)().OrderBy(Function(P) P.Elevation).ToList()
        Assert.Equal(2, Pads.Count)
        Assert.True(Pads.All(Function(P) P.Layer = "LIDAR-PADS"))
        Assert.Equal(30.0, Pads(0).Elevation)
        Assert.Equal(6.0, Pads(0).Area, 6)
        Assert.Equal(0.5, Pads(1).Area, 6)
    End Sub

    ''' <summary>
    ''' The answer "2,5-6" names class 2 and the range 5 to 6. Of the classes 1, 2, 5, 6 and 9 in
    ''' the file, 1 and 9 are left out.
    ''' </summary>
    <Fact>
    Public Sub SurLidExtWritesThePointsOfTheListedClasses()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Extract.las", LidPnt(1, 0, 0, 1), LidPnt(2, 1, 0, 2), LidPnt(5, 2, 0, 3), LidPnt(6, 3, 0, 4), LidPnt(9, 4, 0, 5))
        Dim OutNam As String = TempName("Extract-Ext.las")
        HostTest.Answer("2,5-6")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ExtractOpts(), LasNam, OutNam)
        Assert.Equal({2S, 5S, 6S}, ReadLas(OutNam).Select(Function(P) P.C).OrderBy(Function(C) C).ToArray())
    End Sub

    ''' <summary>
    ''' The combined file holds the six sample points and ComB's two, eight in all. The far corner
    ''' (130,20,2) of the second file must be among them.
    ''' </summary>
    <Fact>
    Public Sub SurLidComWritesThePointsOfAllTheFilesIntoOne()
        HostTest.NewDrawing()
        Dim One As String = WriteLas("ComA.las", Sample)
        Dim Two As String = WriteLas("ComB.las", LidPnt(2, 100, 0, 1), LidPnt(2, 130, 20, 2))
        Dim OutNam As String = TempName("ComA-Com.las")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.CombineFiles(), """" & One & """ """ & Two & """", OutNam)
        Dim Pts = ReadLas(OutNam)
        Assert.Equal(8, Pts.Count)
        Assert.Contains(Pts, Function(P) P.X = 130 AndAlso P.Y = 20 AndAlso P.Z = 2)
    End Sub

    ''' <summary>
    ''' Xyz writes beside the source, under the same name with an .xyz extension, one line for each
    ''' point. The file is imported back through CloudFile to find the building at (20,20,30).
    ''' </summary>
    <Fact>
    Public Sub SurLidCnvConvertsEachFileBesideItToTheChosenFormat()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Convert.las", Sample)
        Dim XyzNam As String = IO.Path.ChangeExtension(LasNam, ".xyz")
        ' Any .xyz left by an earlier run is deleted, so the lines read below come from this run.
        If IO.File.Exists(XyzNam) Then IO.File.Delete(XyzNam)
        HostTest.Answer("Xyz")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ConvertFiles(), LasNam)
        Dim Lines = IO.File.ReadAllLines(XyzNam)
        Assert.Equal(6, Lines.Length)
        Dim Cld As New CloudFile
        Cld.Import(XyzNam)
        Assert.Contains(Cld.Points, Function(P) P = New Point3d(20, 20, 30))
    End Sub

    <Fact>
    Public Sub SurLidRotRotatesThePointsInPlanAboutTheBasePoint()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Rotate.las", Sample)
        Dim OutNam As String = TempName("Rotate-Rot.las")
        ' The base point is given in plan and the angle in degrees. Elevations pass through
        ' unchanged, which is why the asserts keep each point's z.
        HostTest.Answer("10,10", "90")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.Rotate(), LasNam, OutNam)
        Dim Pts = ReadLas(OutNam)
        ' (20,20) a quarter turn anticlockwise about (10,10): (0,20); (10,0) goes to (20,10).
        Assert.Contains(Pts, Function(P) P.X = 0 AndAlso P.Y = 20 AndAlso P.Z = 30 AndAlso P.C = 6)
        Assert.Contains(Pts, Function(P) P.X = 20 AndAlso P.Y = 10 AndAlso P.Z = 11)
    End Sub

    <Fact>
    Public Sub SurLidPrjTransformsThePointsToTheTargetSystem()
        HostTest.NewDrawing()
        ' The drawing's coordinate system is set to UTM zone 10 north before the job runs. The
        ' point's X is the longitude -123 and its Y the latitude 45.
        Project.DwgCodeSet("UTM84-10N")
        ' A point at 45 N 123 W, on the zone's central meridian.
        Dim LasNam As String = WriteLas("Geo.las", LidPnt(2, -123, 45, 100))
        Dim OutNam As String = TempName("Geo-Prj.las")
        HostTest.Answer("LL84", "")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ProjectTo(), LasNam, OutNam)
        Dim Pnt = Assert.Single(ReadLas(OutNam))
        ' On the zone's central meridian the easting equals the false easting, 500000. The
        ' northing of 45 N comes to 4982950.4 to one decimal, and the height of 100 passes
        ' through.
        Assert.Equal(500000.0, Pnt.X, 1)
        Assert.Equal(4982950.4, Pnt.Y, 1)
        Assert.Equal(100.0, Pnt.Z, 2)
    End Sub

    <Fact>
    Public Sub SurLidGndClassesThePointsNearTheLowestOfEachGroundCell()
        HostTest.NewDrawing()
        Project.DwgCodeSet("UTM84-10N")
        ' With cells of 10, the first cell holds (1,1,10), (2,2,10.2) and (3,3,15). Its lowest
        ' point is 10, so 10 and 10.2, within 0.5 of it, become ground, and 15 does not, though it
        ' was filed as ground. The second cell holds (11,1,11), its lowest point, which becomes
        ' ground, and the building at (12,2,20), which keeps class 6.
        Dim LasNam As String = WriteLas("Gnd.las", LidPnt(1, 1, 1, 10), LidPnt(1, 2, 2, 10.2), LidPnt(2, 3, 3, 15), LidPnt(1, 11, 1, 11), LidPnt(6, 12, 2, 20))
        Dim OutNam As String = TempName("Gnd-Gnd.las")
        HostTest.Answer("10", "0.5", "30")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ClassGround(), LasNam, OutNam)
        ' The tree once called ground (15) becomes unclassified; the building keeps its class.
        Assert.Equal({"1,1:2", "11,1:2", "12,2:6", "2,2:2", "3,3:1"}, ReadLas(OutNam).Select(Function(P) P.X & "," & P.Y & ":" & P.C).OrderBy(Function(S) S, StringComparer.Ordinal).ToArray())
    End Sub

    <Fact>
    Public Sub SurLidColColoursThePointsOnTheImageWithItsPixels()
        HostTest.NewDrawing()
        ' A picture of ten pixels, red on the left half and blue on the right, over (0,0)-(10,10).
        Dim PngNam As String = TempName("Colours.png")
        ' The bitmap is ten pixels in one row: columns 0 to 4 red, columns 5 to 9 blue.
        Using Bmp As New System.Drawing.Bitmap(10, 1)
            For I As Integer = 0 To 9
                Bmp.SetPixel(I, 0, If(I < 5, System.Drawing.Color.FromArgb(255, 0, 0), System.Drawing.Color.FromArgb(0, 0, 255)))
            Next
            Bmp.Save(PngNam, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim ImgId As ObjectId
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            ' CreateImageDictionary gives the id of the drawing's image dictionary, and the
            ' definition is stored there under the key Colours.
            Dim Dic = CType(Trn.GetObject(RasterImageDef.CreateImageDictionary(Db), OpenMode.ForWrite), DBDictionary)
            Dim Def As New RasterImageDef With {.SourceFileName = PngNam}
            ' Load reads the PNG into the definition before the image entity refers to it.
            Def.Load()
            Dim DefId As ObjectId = Dic.SetAt("Colours", Def)
            Trn.AddNewlyCreatedDBObject(Def, True)
            Dim Img As New RasterImage With {.ImageDefId = DefId}
            ' The orientation puts the image's corner at the origin, with edge vectors of 10 along
            ' x and along y. The ten-pixel row is stretched over (0,0) to (10,10), one pixel for
            ' each unit of x.
            Img.Orientation = New CoordinateSystem3d(Point3d.Origin, New Vector3d(10, 0, 0), New Vector3d(0, 10, 0))
            Dim Ms = CType(Trn.GetObject(Db.ModelSpaceId, OpenMode.ForWrite), BlockTableRecord)
            ImgId = Ms.AppendEntity(Img)
            Trn.AddNewlyCreatedDBObject(Img, True)
            Trn.Commit()
        End Using
        ' At x 2 the point lies over pixel column 2, which is red, and at x 8 over column 8, which
        ' is blue. The point at (20,20) lies off the image and is expected to get 0,0,0.
        Dim LasNam As String = WriteLas("Colour.las", LidPnt(2, 2, 5, 1), LidPnt(2, 8, 5, 2), LidPnt(2, 20, 20, 3))
        Dim OutNam As String = TempName("Colour-Col.las")
        HostTest.Answer(ImgId.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ColorByImage(), LasNam, OutNam)
        Dim Pts = ReadLas(OutNam).OrderBy(Function(P) P.X).ToList()
        ' Sorting by X orders the points 2, 8, 20, matching the three expected colours.
        Assert.Equal({"255,0,0", "0,0,255", "0,0,0"}, Pts.Select(Function(P) P.R & "," & P.G & "," & P.B).ToArray())
    End Sub

    ''' <summary>
    ''' Both runs open the sample in the lidar edit panel. With 0 the file comes from CloudFile and
    ''' has no colour; with 65535 it comes from WriteLasRgb with every channel at 65535.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(65535)>
    Public Sub SurLidEdtClassesThePointsInTheElevationRangeAndPlotsThemOnTheirClassLayer(rgb As Integer)
        HostTest.NewDrawing()
        ' A file the project writes (no colour), or one written elsewhere with white 16-bit colours.
        Dim LasNam As String = If(rgb = 0, WriteLas("Edit.las", Sample), WriteLasRgb("EditRgb.las", CUShort(rgb), Sample))
        Dim SavNam As String = TempName("Edit-Sav.las")
        ' The panel is hosted in a palette set with the same name and id as in the other panel
        ' tests.
        Dim Pal As New IntelliCAD.Windows.PaletteSet("SurLidEdt", New Guid("A515518E-6847-4603-9422-6DA10870940E"))
        Dim LidCtl As New SurLidarEdit()
        Pal.Add("SurLidEdt", LidCtl)
        Pal.MinimumSize = New System.Drawing.Size(200, 250)
        Pal.Visible = True
        Dim Stats As String
        Try
            HostFileDialog.FileDialogAnswered(Sub() LidCtl.TbrOpn.PerformClick(), LasNam)
            ' Opening the file fills the range boxes with the sample's lowest and highest z, 10
            ' and 30, to four decimals.
            Assert.Equal("10.0000-30.0000", LidCtl.CbeMin.Text & "-" & LidCtl.CbeMax.Text)
            ' The points from 10.5 to 11 become water (class 9).
            LidCtl.ClsElv.Checked = True
            ' From 10.5 to 11 there are three points: the centre at 10.5 and the two corners at
            ' 11. They become class 9, while the ground corners at 10 and 12 stay class 2.
            LidCtl.CbeMin.Text = "10.5" : LidCtl.CbeMax.Text = "11"
            LidCtl.PrcCls.SelectedIndex = 9
            LidCtl.PrcBtn.PerformClick()
            ' The window from (-1,-1) to (11,11) takes in the five ground points and leaves out
            ' the building at (20,20). So the status reads five of six, and the plotted points are
            ' two on layer 02 and three on layer 09.
            HostTest.Answer("-1,-1", "11,11")
            LidCtl.TbrRec.PerformClick()
            Stats = LidCtl.StaLbl.Text
            ' Saved where the decimal separator is a comma.
            Dim Cul As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            ' The save runs under German settings, where the decimal separator is a comma. The
            ' coordinates read back below must still match the sample exactly.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Try
                HostFileDialog.FileDialogAnswered(Sub() LidCtl.TbrSav.PerformClick(), SavNam)
            Finally
                ' The thread's original culture is restored even if saving throws, so later tests
                ' run under it.
                Threading.Thread.CurrentThread.CurrentCulture = Cul
            End Try
        Finally
            ' The palette is hidden in the Finally block, so a failed step still leaves no panel
            ' shown.
            Pal.Visible = False
        End Try
        Assert.Equal("Showing (5) of (6) Points", Stats)
        ' The saved file holds each point with its coordinates.
        Assert.Equal(Sample.Select(Function(P) P.X & "," & P.Y & "," & P.Z).OrderBy(Function(S) S), ReadLas(SavNam).Select(Function(P) P.X & "," & P.Y & "," & P.Z).OrderBy(Function(S) S))
        ' Only the file without colour carries the centre's intensity of 1025. WriteLasRgb sets no
        ' intensity, so the check is skipped for that file.
        If rgb = 0 Then Assert.Equal(1025S, ReadLas(SavNam).Single(Function(P) P.X = 5).I)
        Dim Pts = Ents(Of DBPoint)()
        Assert.Equal({"02", "02", "09", "09", "09"}, Pts.Select(Function(P) P.Layer).OrderBy(Function(L) L).ToArray())
        Assert.True(Pts.All(Function(P) P.XData IsNot Nothing))
        ' With all three 16-bit channels at 65535, every plotted point must come out white.
        If rgb > 0 Then Assert.True(Pts.All(Function(P) P.Color.ColorValue.ToArgb() = System.Drawing.Color.White.ToArgb()))
    End Sub

    ''' <summary>
    ''' The first panel ticks the elevation method and is then disposed. The second panel is a new
    ''' one and must open with that method ticked and the colour method unticked.
    ''' </summary>
    <Fact>
    Public Sub SurLidEdtKeepsTheClassMethodForItsNextPanel()
        HostTest.NewDrawing()
        Dim ElvChk As Boolean = False
        For Each Pas As Integer In {1, 2}
            Dim Pal As New IntelliCAD.Windows.PaletteSet("SurLidEdt", New Guid("A515518E-6847-4603-9422-6DA10870940E"))
            Dim LidCtl As New SurLidarEdit()
            Pal.Add("SurLidEdt", LidCtl)
            Pal.Visible = True
            ' ElvChk is set only on the second pass, so it reports the second panel's state.
            If Pas = 1 Then LidCtl.ClsElv.Checked = True Else ElvChk = LidCtl.ClsElv.Checked AndAlso Not LidCtl.ClsCol.Checked
            Pal.Visible = False
            LidCtl.Dispose()
        Next
        Assert.True(ElvChk)
    End Sub

    ''' <summary>
    ''' A history row with method ELV, range 10.5 to 11 and class 09 is saved to an .leh file. The
    ''' grid is cleared and the file loaded back, and the row must return cell for cell.
    ''' </summary>
    <Fact>
    Public Sub SurLidEdtSavesTheHistoryAndOpensItAgain()
        HostTest.NewDrawing()
        Dim HisNam As String = HostTest.TempFile("Edit.leh")
        Dim Pal As New IntelliCAD.Windows.PaletteSet("SurLidEdt", New Guid("A515518E-6847-4603-9422-6DA10870940E"))
        Dim LidCtl As New SurLidarEdit()
        Pal.Add("SurLidEdt", LidCtl)
        Pal.Visible = True
        Dim Titles As List(Of String)
        Dim Rows As String()
        Try
            LidCtl.HisGrd.Rows.Add(New Object() {"ELV", "10.5", "11", "09"})
            ' FileDialogAnswered returns the titles of the dialogs it answered; the asserts
            ' compare that list.
            Titles = HostFileDialog.FileDialogAnswered(Sub() LidCtl.HisSav.PerformClick(), HisNam)
            LidCtl.HisGrd.Rows.Clear()
            HostFileDialog.FileDialogAnswered(Sub() LidCtl.HisLod.PerformClick(), HisNam)
            ' The empty new-row line at the foot of the grid is skipped, and each row's cells are
            ' joined with "|" into one string.
            Rows = LidCtl.HisGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Where(Function(R) Not R.IsNewRow).Select(Function(R) String.Join("|", R.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Select(Function(C) CStr(C.Value)))).ToArray()
        Finally
            Pal.Visible = False
        End Try
        ' Saving asks only for the file to write.
        Assert.Equal({"Specify Output File"}, Titles)
        Assert.Equal({"ELV|10.5|11|09"}, Rows)
    End Sub

End Class
