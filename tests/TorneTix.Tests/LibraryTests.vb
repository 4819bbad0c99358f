Imports BitMiracle.LibTiff.Classic
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' The outside libraries' replacements, each through the project's own class that uses it:
''' LAS files, the TIN triangulation, GeoTIFF grids and SQLite.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Adds three points to a CloudFile, exports them to LAS and reads them back with LidarReader.
    ''' Each GetPoint call is checked against the next list entry, so the reader has to return the
    ''' points in the order they were added.
    ''' </summary>
    <Fact>
    Public Sub ALasFileTheProjectWritesReadsBackThroughLidarReader()
        HostTest.NewDrawing()
        Dim LasFil As String = TempName("cloud.las")
        Dim PntLst As New List(Of CloudSupport.CloudPoint) From {
            New CloudSupport.CloudPoint(2, 5000.25, 2000.5, 101.125),
            New CloudSupport.CloudPoint(6, 5010.75, 2004.0, 99.5),
            New CloudSupport.CloudPoint(2, 5003.0, 2012.25, 100.0)}
        Using CldFil As New CloudFile
            CldFil.AddList(PntLst)
            Assert.True(CldFil.Export(LasFil))
        End Using
        Using LidRdr As New LidarReader
            Assert.True(LidRdr.Open(LasFil))
            ' The literal is typed UInteger so that both arguments to Assert.Equal share one type
            ' as PointCount.
            Assert.Equal(3UI, LidRdr.PointCount)
            For Each Pnt As CloudSupport.CloudPoint In PntLst
                LidRdr.GetPoint()
                ' Both values are rounded to two decimals before they are compared, so only the
                ' hundredths have to survive the file's stored scale.
                Assert.Equal(Pnt.X, LidRdr.Easting, 2)
                Assert.Equal(Pnt.Y, LidRdr.Northing, 2)
                Assert.Equal(Pnt.Z, LidRdr.Elevation, 2)
                Assert.Equal(CInt(Pnt.C), LidRdr.Classification)
            Next
            LidRdr.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Runs once with intensity and colour left out, where the reader must report zeros, and once
    ''' with both kept, where the written values must come back.
    ''' </summary>
    <Theory>
    <InlineData(False, False)>
    <InlineData(True, True)>
    Public Sub ALasFileLidarWriterSavesReadsBackThroughLidarReader(HasInt As Boolean, HasCol As Boolean)
        ' SaveAs hands its text file to LasZipCli.exe, unpacked from SupportExec.bin beside the DLL.
        HostTest.NewDrawing()
        Dim LasFil As String = TempName("writer.las")
        ' Each row holds easting, northing, elevation, class, intensity, red, green and blue. The
        ' second row uses the colour bounds 0 and 255.
        Dim PntArr As Double()() = {New Double() {2000.5, 5000.25, 101.125, 2, 300, 10, 200, 30}, New Double() {2004, 5010.75, 99.5, 6, 40, 255, 0, 128}}
        Using LidWrt As New LidarWriter
            LidWrt.CommandEcho = False
            LidWrt.HasIntensity = HasInt : LidWrt.HasColor = HasCol
            For Each Pnt As Double() In PntArr
                ' The setters stage a single point and AddPoint stores it. Intensity and colour
                ' are set on every pass, so the HasIntensity and HasColor flags alone decide
                ' whether they reach the file.
                LidWrt.SetPoint(Pnt(0), Pnt(1), Pnt(2)) : LidWrt.SetClass(CInt(Pnt(3)))
                LidWrt.SetIntensity(CShort(Pnt(4))) : LidWrt.SetColor(CInt(Pnt(5)), CInt(Pnt(6)), CInt(Pnt(7)))
                LidWrt.AddPoint()
            Next
            Assert.True(LidWrt.SaveAs(LasFil))
        End Using
        Using LidRdr As New LidarReader
            Assert.True(LidRdr.Open(LasFil))
            Assert.Equal(2UI, LidRdr.PointCount)
            For Each Pnt As Double() In PntArr
                LidRdr.GetPoint()
                ' The four values are compared as one array, so a failure shows all of them
                ' together. Classification is widened to Double to fit the array.
                Assert.Equal(New Double() {Pnt(0), Pnt(1), Pnt(2), Pnt(3)}, New Double() {LidRdr.Easting, LidRdr.Northing, LidRdr.Elevation, LidRdr.Classification})
                Assert.Equal(If(HasInt, CInt(Pnt(4)), 0), CInt(LidRdr.Intensity))
                Assert.Equal(If(HasCol, New Integer() {Pnt(5), Pnt(6), Pnt(7)}, New Integer() {0, 0, 0}), New Integer() {LidRdr.Color.R, LidRdr.Color.G, LidRdr.Color.B})
            Next
            LidRdr.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Asks for a .laz file from a writer that can only produce uncompressed LAS.
    ''' </summary>
    <Fact>
    Public Sub LidarWriterSaveAsLazFailsWithoutAFile()
        ' The LAS zip tool's replacement writes uncompressed LAS only: it ends with an error, and SaveAs
        ' finds no file.
        HostTest.NewDrawing()
        Dim LazFil As String = TempName("writer.laz")
        Using LidWrt As New LidarWriter
            LidWrt.CommandEcho = False
            LidWrt.SetPoint(2000.5, 5000.25, 101.125) : LidWrt.AddPoint()
            Assert.False(LidWrt.SaveAs(LazFil))
        End Using
        ' SaveAs must also leave no partial file behind at the requested path.
        Assert.False(IO.File.Exists(LazFil))
    End Sub

    ''' <summary>
    ''' The four corners of a 10 by 10 square, with heights 1 to 4, must split into exactly two
    ''' triangles.
    ''' </summary>
    <Fact>
    Public Sub TinSurfaceMakesTwoTrianglesOfFourPoints()
        HostTest.NewDrawing()
        Dim Tin As New TinSurface
        Tin.ShowPrompt(False)
        Tin.SetPoints(New List(Of Point3d) From {New Point3d(0, 0, 1), New Point3d(10, 0, 2), New Point3d(10, 10, 3), New Point3d(0, 10, 4)})
        Assert.True(Tin.Build(False))
        Dim TriLst As List(Of TinSupport.TinTriangle) = Tin.GetTriangleIds()
        Assert.Equal(2, TriLst.Count)
        ' The vertex ids are flattened, de-duplicated and sorted, and must come out as exactly 0
        ' to 3. This shows every input point is used and the ids are zero-based positions in the
        ' list.
        Assert.Equal({0UI, 1UI, 2UI, 3UI}, TriLst.SelectMany(Function(T) {T.Id1, T.Id2, T.Id3}).Distinct().OrderBy(Function(I) I).ToArray())
        ' The plan area is 10 × 10 = 100 and ignores the corner heights.
        Assert.Equal(100.0, Tin.Area2D, 6)
        ' A second Build replaces the triangles, it does not add to them.
        Assert.True(Tin.Build(False))
        Assert.Equal(2, Tin.GetTriangleIds().Count)
    End Sub

    <Fact>
    Public Sub AGeoTiffGridLoadsThroughGridFile()
        HostTest.NewDrawing()
        Dim TifFil As String = TempName("grid.tif")
        ' Two rows of three 32-bit float cells, 10 units square, the top-left corner at (1000, 2020); one cell holds no value (NaN).
        Dim Rows As Single()() = {New Single() {1, 2, 3}, New Single() {4, Single.NaN, 6}}
        ' LibTiff writes the GeoTIFF tags once it knows them.
        Dim OldExt As Tiff.TiffExtendProc = Nothing
        OldExt = Tiff.SetTagExtender(
            Sub(T As Tiff)
                Dim GeoTag As TiffFieldInfo() = {
                    New TiffFieldInfo(CType(33550, TiffTag), -1, -1, TiffType.DOUBLE, FieldBit.Custom, False, True, "ModelPixelScale"),
                    New TiffFieldInfo(CType(33922, TiffTag), -1, -1, TiffType.DOUBLE, FieldBit.Custom, False, True, "ModelTiepoint")}
                T.MergeFieldInfo(GeoTag, GeoTag.Length)
                If OldExt IsNot Nothing Then OldExt(T)
            End Sub)
        Using Tif As Tiff = Tiff.Open(TifFil, "w")
            Tif.SetField(TiffTag.IMAGEWIDTH, 3)
            Tif.SetField(TiffTag.IMAGELENGTH, 2)
            Tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
            Tif.SetField(TiffTag.BITSPERSAMPLE, 32)
            Tif.SetField(TiffTag.SAMPLEFORMAT, SampleFormat.IEEEFP)
            Tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISBLACK)
            Tif.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
            ' With two rows per strip the whole image is written as one strip.
            Tif.SetField(TiffTag.ROWSPERSTRIP, 2)
            Tif.SetField(CType(33550, TiffTag), 3, New Double() {10, 10, 0})
            ' Maps raster point (0, 0) to the model point (1000, 2020), which is the top-left
            ' corner of the grid.
            Tif.SetField(CType(33922, TiffTag), 6, New Double() {0, 0, 0, 1000, 2020, 0})
            For Row As Integer = 0 To 1
                ' 12 bytes hold three 4-byte floats. BlockCopy copies the Single values' raw bytes
                ' without any conversion.
                Dim Buf(11) As Byte
                Buffer.BlockCopy(Rows(Row), 0, Buf, 0, 12)
                Tif.WriteScanline(Buf, Row)
            Next
        End Using
        Tiff.SetTagExtender(OldExt)
        Dim Grd As New GridFile
        Grd.Import(TifFil)
        Assert.True(Grd.IsValid)
        Assert.Equal(3, Grd.ColumnCount)
        Assert.Equal(2, Grd.RowCount)
        Assert.Equal(10.0, Grd.CellWidth, 6)
        ' Cell centres: the first row of the file is the top (north) row.
        Near(New Point3d(1005, 2005, 4), Grd.GridNodePnt(0, 0))
        Near(New Point3d(1025, 2015, 3), Grd.GridNodePnt(1, 2))
        ' The empty cell is a null cell, not an elevation of zero.
        Assert.Equal(Grd.NullValue, Grd.GridNodePnt(0, 1).Z)
    End Sub

    ''' <summary>
    ''' Writes a DataSet to SQLite and reads it back, checking the set's name, the column order, a
    ''' column type, the values and a null.
    ''' </summary>
    <Fact>
    Public Sub ComSqlLiteReadsATableItWrote()
        Dim DbFil As String = TempName("roads.sqlite")
        Dim DatSet As New DataSet("roads")
        Dim Tbl As DataTable = DatSet.Tables.Add("Roads")
        Tbl.Columns.Add("Name", GetType(String))
        Tbl.Columns.Add("Lanes", GetType(Integer))
        Tbl.Columns.Add("Length", GetType(Double))
        Tbl.Columns.Add("Paved", GetType(Boolean))
        ' The apostrophe checks that quoting inside the written text survives the round trip.
        Tbl.Rows.Add("O'Neil Street", 2, 120.5, True)
        Tbl.Rows.Add("Main", 4, 1500.25, False)
        ' A road whose length is not known yet.
        Tbl.Rows.Add("Mill Lane", 1, Nothing, True)
        ComSqlLite.PutSqlDataSet(DbFil, DatSet)
        Dim RedSet As DataSet = ComSqlLite.GetSqlDataSet(DbFil)
        Assert.Equal("roads", RedSet.DataSetName)
        Dim RedTbl As DataTable = RedSet.Tables("Roads")
        Assert.Equal({"Name", "Lanes", "Length", "Paved"}, RedTbl.Columns.Cast(Of DataColumn)().Select(Function(C) C.ColumnName).ToArray())
        Assert.Equal(GetType(Integer), RedTbl.Columns("Lanes").DataType)
        Assert.Equal(3, RedTbl.Rows.Count)
        Assert.Equal("O'Neil Street", RedTbl.Rows(0)("Name"))
        ' The boxed cell is compared to the Integer 4 through Equals, so the value must come back
        ' stored as Int32, not as a wider integer type.
        Assert.Equal(4, RedTbl.Rows(1)("Lanes"))
        Assert.Equal(1500.25, CDbl(RedTbl.Rows(1)("Length")), 6)
        Assert.Equal(False, RedTbl.Rows(1)("Paved"))
        Assert.Equal(DBNull.Value, RedTbl.Rows(2)("Length"))
    End Sub

End Class
