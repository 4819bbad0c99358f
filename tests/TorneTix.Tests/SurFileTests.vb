Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>The surface and point cloud file formats the surface jobs write and read back.</summary>
Public Class SurFileTests

    <Theory>
    <InlineData(".mst")>
    <InlineData(".net")>
    <InlineData(".ts")>
    <InlineData(".xml")>
    <InlineData(".itf")>
    <InlineData(".ttm")>
    Public Sub ATinWrittenInEachExportFormatReadsBackTheSame(ext As String)
        HostTest.NewDrawing()
        Dim Pts As New List(Of Point3d) From {New Point3d(100.25, 200.5, 10), New Point3d(110, 200.5, 12.75), New Point3d(110, 210, 14), New Point3d(100.25, 210, 12), New Point3d(105, 205, 20.125)}
        Surfaces.QuickMakeTin(Pts, "Fmt")
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurFileTests", "Fmt" & ext)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            Assert.True(Surfaces.Export("Fmt", FilNam, 0))
            Trn.Commit()
        End Using
        Dim Org As New TinSurface("TIN[Fmt]EMB")
        Dim Back As New TinFile()
        Back.Import(FilNam)
        Assert.Equal(Org.Points.Select(Function(P) P.ToString()).OrderBy(Function(S) S), Back.Points.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
        ' The same triangles, by their corners.
        Dim Tri = Function(Lst As List(Of Point3d), T As TinSupport.TinTriangle) String.Join("|", {Lst(CInt(T.Id1)), Lst(CInt(T.Id2)), Lst(CInt(T.Id3))}.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
        Assert.Equal(Org.GetTriangleIds().Select(Function(T) Tri(Org.Points, T)).OrderBy(Function(S) S), Back.Triangles.Select(Function(T) Tri(Back.Points, T)).OrderBy(Function(S) S))
        ' The same edges, by their ends, in the formats that carry them.
        Dim Edg = Function(Lst As List(Of Point3d), E As TinSupport.TinEdge) String.Join("|", {Lst(CInt(E.Id1)), Lst(CInt(E.Id2))}.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
        If ext = ".net" OrElse ext = ".ttm" Then Assert.Equal(Org.GetEdges().Select(Function(E) Edg(Org.Points, E)).OrderBy(Function(S) S), Back.Edges.Select(Function(E) Edg(Back.Points, E)).OrderBy(Function(S) S))
        ' The same inner edges, in the format that flags them (1 border, 2 inner).
        If ext = ".net" Then Assert.Equal(Org.GetEdges().Where(Function(E) E.Int).Select(Function(E) Edg(Org.Points, E)).OrderBy(Function(S) S), Back.Edges.Where(Function(E) E.Int).Select(Function(E) Edg(Back.Points, E)).OrderBy(Function(S) S))
    End Sub

    <Theory>
    <InlineData(".asc", 0)>
    <InlineData(".bt", 0)>
    <InlineData(".flt", 0)>
    <InlineData(".grd", 1)>
    <InlineData(".grd", 2)>
    <InlineData(".grd", 3)>
    <InlineData(".gxf", 0)>
    <InlineData(".msg", 0)>
    <InlineData(".sdat", 0)>
    <InlineData(".tif", 0)>
    Public Sub AGridWrittenInEachExportFormatReadsBackTheSame(ext As String, opt As Integer)
        HostTest.NewDrawing()
        Dim SrcNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurFileTests", "GrdSrc.asc")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(SrcNam))
        IO.File.WriteAllLines(SrcNam, {"ncols 3", "nrows 2", "xllcorner 1000", "yllcorner 2000", "cellsize 5", "NODATA_value -9999", "4.5 5.25 6", "1 2 -9999"})
        Dim Org As New GridSurface()
        Assert.True(Org.LoadFile(SrcNam))
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurFileTests", "Grd" & opt & ext)
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Org.SaveFile(FilNam, opt)
        Dim Back As New GridSurface()
        Assert.True(Back.LoadFile(FilNam))
        Assert.Equal(2, Back.NumRow)
        Assert.Equal(3, Back.NumCol)
        Assert.Equal(Org.Extents.MinPoint.X, Back.Extents.MinPoint.X, 3)
        Assert.Equal(Org.Extents.MinPoint.Y, Back.Extents.MinPoint.Y, 3)
        For Row As Integer = 0 To 1
            For Col As Integer = 0 To 2
                If Org.ElevationAt(Row, Col) = Org.NulVal Then
                    Assert.Equal(Back.NulVal, Back.ElevationAt(Row, Col))
                Else
                    Assert.Equal(Org.ElevationAt(Row, Col), Back.ElevationAt(Row, Col), 3)
                End If
            Next
        Next
    End Sub

    ''' <summary>Runs one of GDAL's programs (Debian's gdal-bin) on the arguments; checks that it ends well and returns what it printed.</summary>
    Friend Shared Function Gdal(prg As String, args As String) As String
        Using Prc = Process.Start(New ProcessStartInfo(prg, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim OutTxt As String = Prc.StandardOutput.ReadToEnd()
            Prc.WaitForExit()
            Assert.Equal(0, Prc.ExitCode)
            Return OutTxt
        End Using
    End Function

    <Fact>
    Public Sub SurFilImpReadsABilGridWithNoNodataValueThroughDemZip()
        HostTest.NewDrawing()
        ' One grid written by GDAL as an ENVI .bil, from an ESRI ASCII grid with no NODATA_value (so the
        ' .asc GDAL writes back has none either).
        Dim SrcNam As String = HostTest.TempFile("Src.asc", "ncols 3", "nrows 2", "xllcorner 499985", "yllcorner 4979985", "cellsize 30", "45 52 60", "10 20 30")
        Dim BilNam As String = IO.Path.Combine(IO.Path.GetDirectoryName(SrcNam), "GrdBil.bil")
        Gdal("gdal_translate", "-q -of ENVI """ & SrcNam & """ """ & BilNam & """")
        HostFileDialog.FileDialogAnswered(Sub() SurCmdUtils.Import(), """" & BilNam & """")
        Dim Grd As New GridSurface()
        Assert.True(Grd.LoadGrid("GRD[GrdBil]EMB"))
        ' The nodes at the cells' centres, the rows from south to north.
        Assert.Equal(New Point2d(500000, 4980000), Grd.Extents.MinPoint.To2D())
        Assert.Equal({10.0, 20, 30, 45, 52, 60}, From Row In {0, 1} From Col In {0, 1, 2} Select Grd.ElevationAt(Row, Col))
    End Sub

    <Theory>
    <InlineData(".csv")>
    <InlineData(".xyz")>
    <InlineData(".xyzc")>
    <InlineData(".xyzi")>
    <InlineData(".pts")>
    <InlineData(".pcd")>
    <InlineData(".mpb")>
    <InlineData(".cl3")>
    <InlineData(".las")>
    <InlineData(".csv", 0)>
    <InlineData(".xyz", 0)>
    <InlineData(".xyzc", 0)>
    <InlineData(".xyzi", 0)>
    <InlineData(".pts", 0)>
    <InlineData(".pcd", 0)>
    <InlineData(".mpb", 0)>
    <InlineData(".cl3", 0)>
    <InlineData(".las", 0)>
    <InlineData(".csv", 3, "de-DE")>
    <InlineData(".xyz", 3, "de-DE")>
    <InlineData(".xyzc", 3, "de-DE")>
    <InlineData(".xyzi", 3, "de-DE")>
    <InlineData(".pts", 3, "de-DE")>
    <InlineData(".pcd", 3, "de-DE")>
    Public Sub APointCloudWrittenInEachExportFormatReadsBackTheSame(ext As String, Optional count As Integer = 3, Optional culture As String = "")
        HostTest.NewDrawing()
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurFileTests", "Cloud" & count & ext)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Dim Pts As New List(Of CloudSupport.CloudPoint) From {New CloudSupport.CloudPoint(2, 2000.25, 1000.5, 10.75), New CloudSupport.CloudPoint(6, 2010, 1020, 30), New CloudSupport.CloudPoint(2, 2005, 1010.25, 12)}
        ' An empty cloud (count 0), as all points filtered away leave it, writes a file with no points.
        Pts = Pts.Take(count).ToList()
        ' Written and read back on a machine whose decimal separator is a comma, when a culture is given.
        Dim OldCul As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        If culture <> "" Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            Using Cld As New CloudFile
                Cld.AddList(Pts)
                Assert.True(Cld.Export(FilNam))
            End Using
            ' A PCD header gives each field a size, a type and a count; WIDTH is the count of an unordered cloud, HEIGHT 1.
            If ext = ".pcd" Then Assert.Equal({"FIELDS x y z", "SIZE 4 4 4", "TYPE F F F", "COUNT 1 1 1", "WIDTH " & count, "HEIGHT 1"}, IO.File.ReadAllLines(FilNam).Skip(2).Take(6))
            Using Back As New CloudFile
                Back.Import(FilNam)
                Assert.Equal(Pts.Select(Function(P) New Point3d(P.X, P.Y, P.Z).ToString()).OrderBy(Function(S) S), Back.Points.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = OldCul
        End Try
    End Sub

End Class
