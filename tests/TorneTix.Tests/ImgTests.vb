Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Image jobs (Img), run behind the licence check.</summary>
Public Class ImgTests

    ''' <summary>Writes a small PNG image (width by height pixels) into a new temp folder; returns its name.</summary>
    Friend Shared Function PngFile(FilNam As String, PixWid As Integer, PixHgt As Integer) As String
        ' A fresh folder named with a GUID in "N" form (32 hex digits, no hyphens) keeps each
        ' call's files apart, so tests can create, copy or delete files without clashing with
        ' earlier runs or with each other.
        Dim DirNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "ImgTests" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(DirNam)
        Dim ImgFil As String = IO.Path.Combine(DirNam, FilNam)
        Using ImgBmp As New System.Drawing.Bitmap(PixWid, PixHgt)
            For PixX As Integer = 0 To PixWid - 1
                For PixY As Integer = 0 To PixHgt - 1
                    ' Red and green step by 40 per column and row, wrapping at 256, so
                    ' neighbouring pixels differ and scaling or re-encoding has real content to
                    ' work on; alpha 255 keeps every pixel opaque.
                    ImgBmp.SetPixel(PixX, PixY, System.Drawing.Color.FromArgb(255, PixX * 40 Mod 256, PixY * 40 Mod 256, 128))
                Next
            Next
            ' Saving inside the Using block writes the file before the Bitmap is disposed; the
            ' caller gets the full path, not just FilNam.
            ImgBmp.Save(ImgFil, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Return ImgFil
    End Function

    <Fact>
    Public Sub ImgWldCmdInsertsAnImageAtItsWorldFilePlaceAndWritesTheWorldFileBack()
        HostTest.NewDrawing()
        Dim ImgFil As String = PngFile("Ortho.png", 4, 2)
        ' The world file sits beside the image with the same base name and the .pgw extension used
        ' for PNG world files; the insert step reads its six lines (pixel X size, two rotations,
        ' negative pixel Y size, centre of the upper-left pixel).
        Dim WldFil As String = IO.Path.ChangeExtension(ImgFil, ".pgw")
        ' Half-unit pixels, the upper-left pixel's centre at (1000.25, 2000.75).
        IO.File.WriteAllText(WldFil, "0.5" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "-0.5" & vbCrLf & "1000.25" & vbCrLf & "2000.75" & vbCrLf)
        ' The answer given before the command is the option its first prompt takes; the file
        ' dialog that follows gets the image through ChooseFiles.
        HostTest.Answer("Insert")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() ImgCmdUtils.WorldCommand(), Sub(Dlg) ChooseFiles(Dlg, ImgFil))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Img = Entities(Of RasterImage)(Trn).Single()
            ' Worked case: pixels are 0.5 wide, so the image's outer edge lies a quarter unit
            ' beyond the upper-left pixel centre: left 1000.25 - 0.25 = 1000, top 2000.75 + 0.25 =
            ' 2001, right 1000 + 4 × 0.5 = 1002, bottom 2001 - 2 × 0.5 = 2000.
            Dim CrnLst As List(Of Point3d) = SupExtRasterRef.Corners(Img)
            ' The image covers X 1000 to 1002 and Y 2000 to 2001.
            Assert.Equal(1000.0, CrnLst.Min(Function(P) P.X), 6)
            Assert.Equal(1002.0, CrnLst.Max(Function(P) P.X), 6)
            Assert.Equal(2000.0, CrnLst.Min(Function(P) P.Y), 6)
            Assert.Equal(2001.0, CrnLst.Max(Function(P) P.Y), 6)
            Trn.Commit()
        End Using

        ' Make: the world file written from the image in the drawing holds the same values.
        IO.File.Delete(WldFil)
        ' The old world file is deleted first, so the file read below can only have come from the
        ' Make option, which runs here on every image ("ALL").
        HostTest.Answer("Make", "ALL")
        ImgCmdUtils.WorldCommand()
        ' Invariant culture parsing accepts the dot decimal separator whatever the machine's
        ' locale; the round trip must give back the pixel-centre origin, not the corner 1000/2001
        ' that the image's extents show.
        Dim WldVal As Double() = IO.File.ReadAllLines(WldFil).Select(Function(L) Double.Parse(L, Globalization.CultureInfo.InvariantCulture)).ToArray()
        Assert.Equal(6, WldVal.Length)
        Dim ExpVal As Double() = {0.5, 0, 0, -0.5, 1000.25, 2000.75}
        For ValIdx As Integer = 0 To 5
            Assert.Equal(ExpVal(ValIdx), WldVal(ValIdx), 9)
        Next
    End Sub


    <Fact>
    Public Sub ImgWldCmdDrawingsWritesADrawingHoldingEachImage()
        HostTest.NewDrawing()
        Dim ImgOne As String = PngFile("North.png", 4, 2)
        ' The second image is a byte copy in the same folder, so both take identical world files
        ' and differ only in name.
        Dim ImgTwo As String = IO.Path.Combine(IO.Path.GetDirectoryName(ImgOne), "South.png")
        IO.File.Copy(ImgOne, ImgTwo)
        For Each ImgFil As String In {ImgOne, ImgTwo}
            IO.File.WriteAllText(IO.Path.ChangeExtension(ImgFil, ".pgw"), "0.5" & vbCrLf & "0" & vbCrLf & "0" & vbCrLf & "-0.5" & vbCrLf & "1000.25" & vbCrLf & "2000.75" & vbCrLf)
        Next
        ' With the "Drawings" option a new drawing is written for each chosen image, named after
        ' the image with the .dwg extension, as the loop below expects.
        HostTest.Answer("Drawings")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() ImgCmdUtils.WorldCommand(), Sub(Dlg) ChooseFiles(Dlg, ImgOne, ImgTwo))
        For Each ImgFil As String In {ImgOne, ImgTwo}
            ' Each output drawing is read into a separate database without a document, so the
            ' drawing open in the host stays untouched; the transaction and database are disposed
            ' for each file in turn.
            Using OutDb As New Database(False, True)
                OutDb.ReadDwgFile(IO.Path.ChangeExtension(ImgFil, ".dwg"), IO.FileShare.Read, True, "")
                Using Trn = OutDb.TransactionManager.StartTransaction()
                    Dim Ms As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(OutDb), OpenMode.ForRead)
                    ' Single fails the test if the output model space holds no image or more than
                    ' one.
                    Dim Img As RasterImage = Ms.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of RasterImage).Single()
                    Dim ImgDef As RasterImageDef = Trn.GetObject(Img.ImageDefId, OpenMode.ForRead)
                    ' Backslashes are turned into forward slashes, so the path stored in the
                    ' definition compares equal to the temp path whichever separator the command
                    ' wrote.
                    Assert.Equal(ImgFil, ImgDef.SourceFileName.Replace("\", "/"))
                End Using
            End Using
        Next
    End Sub

    ''' <summary>Inserts the image through the world-file job, as a user places an image.</summary>
    Private Shared Sub InsertWithWorldFile(ImgFil As String, ParamArray WldVal As String())
        ' The values are written one per line with a trailing line break, the same layout the
        ' first test writes by hand.
        IO.File.WriteAllText(IO.Path.ChangeExtension(ImgFil, ".pgw"), String.Join(vbCrLf, WldVal) & vbCrLf)
        HostTest.Answer("Insert")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() ImgCmdUtils.WorldCommand(), Sub(Dlg) ChooseFiles(Dlg, ImgFil))
    End Sub

    <Fact>
    Public Sub ImgChgResWritesTheImageAtThePercentageAndKeepsItsPlace()
        HostTest.NewDrawing()
        Dim ImgFil As String = PngFile("Ortho.png", 8, 4)
        ' Worked case: 8 × 4 pixels of 0.5 with the upper-left centre at (1000.25, 2001.75) cover
        ' X 1000 to 1004 and Y 2000 to 2002.
        InsertWithWorldFile(ImgFil, "0.5", "0", "0", "-0.5", "1000.25", "2001.75")
        ' "ALL" selects every image and "50" is the percentage; the resampled copy is written
        ' beside the original with " (50%)" added to its base name.
        HostTest.Answer("ALL", "50")
        ImgCmdUtils.Resolution()
        Dim NewFil As String = IO.Path.Combine(IO.Path.GetDirectoryName(ImgFil), "Ortho (50%).png")
        Using NewBmp As New System.Drawing.Bitmap(NewFil)
            ' Half of 8 × 4 pixels is 4 × 2; the definition is repointed to the new file, and
            ' since each pixel now covers 1 unit instead of 0.5 the extents must not move.
            Assert.Equal(4, NewBmp.Width)
            Assert.Equal(2, NewBmp.Height)
        End Using
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Img = Entities(Of RasterImage)(Trn).Single()
            Dim ImgDef = CType(Trn.GetObject(Img.ImageDefId, OpenMode.ForRead), RasterImageDef)
            Assert.Equal(NewFil, ImgDef.SourceFileName.Replace("\", "/"))
            ' Still X 1000 to 1004 and Y 2000 to 2002.
            Dim ImgExt = Img.GeometricExtents
            Assert.Equal(1000.0, ImgExt.MinPoint.X, 6)
            Assert.Equal(1004.0, ImgExt.MaxPoint.X, 6)
            Assert.Equal(2000.0, ImgExt.MinPoint.Y, 6)
            Assert.Equal(2002.0, ImgExt.MaxPoint.Y, 6)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Writes a small JPEG image with an EXIF GPS position (latitude, longitude in whole degrees,
    ''' altitude in metres) into a new temp folder; returns its name.
    ''' </summary>
    Friend Shared Function GpsJpeg(FilNam As String, LatDeg As Integer, LonDeg As Integer, AltMet As Integer) As String
        ' PngFile makes the fresh folder and a 4 × 4 PNG there; the JPEG path is the same name
        ' with .jpg, so both files sit side by side.
        Dim ImgFil As String = IO.Path.ChangeExtension(PngFile(IO.Path.ChangeExtension(FilNam, ".png"), 4, 4), ".jpg")
        Dim JpgByt As Byte()
        Using ImgBmp As New System.Drawing.Bitmap(IO.Path.ChangeExtension(ImgFil, ".png")), MemStr As New IO.MemoryStream()
            ' The PNG is re-encoded to JPEG in memory so the EXIF segment can be spliced into the
            ' bytes before anything is written as .jpg.
            ImgBmp.Save(MemStr, System.Drawing.Imaging.ImageFormat.Jpeg)
            JpgByt = MemStr.ToArray()
        End Using
        ' TIFF header, IFD0 with the GPS pointer, the GPS IFD (refs, latitude, longitude, altitude), then the rationals.
        Dim Tif As New List(Of Byte)
        ' Both writers append to Tif in BitConverter's byte order; the "II" mark written next
        ' declares the TIFF data little-endian.
        Dim U16 = Sub(Val As Integer) Tif.AddRange(BitConverter.GetBytes(CUShort(Val)))
        Dim U32 = Sub(Val As Long) Tif.AddRange(BitConverter.GetBytes(CUInt(Val)))
        ' Header: byte-order mark, the TIFF magic number 42, and the offset 8 of the first IFD,
        ' which follows the header directly.
        Tif.AddRange({AscW("I"c), AscW("I"c)}.Select(Function(C) CByte(C))) : U16(42) : U32(8)
        ' Offsets count from the start of the TIFF header: GpsOff = 8 header + 2 entry count + 12
        ' for the single entry + 4 next-IFD link = 26; DatOff = 26 + 2 + 6 entries × 12 + 4 = 104,
        ' where the rational values begin.
        Const GpsOff As Integer = 8 + 2 + 12 + 4, DatOff As Integer = GpsOff + 2 + 6 * 12 + 4
        ' IFD0 holds one entry, the GPS IFD pointer (type LONG, count 1, value GpsOff), then a
        ' zero next-IFD link.
        U16(1) : U16(&H8825) : U16(4) : U32(1) : U32(GpsOff) : U32(0)
        U16(6)
        ' Each entry is tag, type, count and a 4-byte value field; an ASCII reference letter plus
        ' its terminating NUL is two bytes, padded to four so it fits inline.
        U16(1) : U16(2) : U32(2) : Tif.AddRange({CByte(AscW(If(LatDeg >= 0, "N"c, "S"c))), 0, 0, 0})
        ' Three rationals take 24 bytes, more than the 4-byte field holds, so the entry stores an
        ' offset into the data area instead; longitude follows 24 bytes later and altitude 48.
        U16(2) : U16(5) : U32(3) : U32(DatOff)
        U16(3) : U16(2) : U32(2) : Tif.AddRange({CByte(AscW(If(LonDeg >= 0, "E"c, "W"c))), 0, 0, 0})
        U16(4) : U16(5) : U32(3) : U32(DatOff + 24)
        ' The altitude reference is one BYTE held inline with value 0.
        U16(5) : U16(1) : U32(1) : U32(0)
        U16(6) : U16(5) : U32(1) : U32(DatOff + 48)
        ' The zero link ends the GPS IFD, so the data area starts exactly at DatOff as the offsets
        ' above assume.
        U32(0)
        ' Seven rationals of 8 bytes each (numerator, then denominator 1): latitude and longitude
        ' as whole degrees with zero minutes and seconds, then altitude in metres. Signs live only
        ' in the N/S and E/W letters, so magnitudes are used; e.g. -123 gives 123/1 with "W".
        For Each RatVal As Integer In {Math.Abs(LatDeg), 0, 0, Math.Abs(LonDeg), 0, 0, AltMet}
            U32(RatVal) : U32(1)
        Next
        ' The APP1 payload is "Exif" with two NUL bytes, then the TIFF block.
        Dim App As New List(Of Byte)(System.Text.Encoding.ASCII.GetBytes("Exif" & vbNullChar & vbNullChar))
        App.AddRange(Tif)
        ' The first two JPEG bytes (the start-of-image marker) are kept first, so the APP1 segment
        ' comes right after them.
        Dim OutByt As New List(Of Byte)(JpgByt.Take(2))
        ' The segment length is big-endian and counts its own two bytes: here App holds 6 + 160 =
        ' 166 bytes, so the length is 168, written as bytes 0 and 168.
        OutByt.AddRange({&HFF, &HE1, CByte((App.Count + 2) >> 8), CByte((App.Count + 2) And &HFF)})
        OutByt.AddRange(App)
        OutByt.AddRange(JpgByt.Skip(2))
        IO.File.WriteAllBytes(ImgFil, OutByt.ToArray())
        Return ImgFil
    End Function

    <Fact>
    Public Sub ImgGeoInsPlacesEachPhotoOnALeaderAtItsGpsPosition()
        ' In zone 10N the central meridian is longitude -123 and the false easting 500000, so a
        ' photo at -123 lands at X 500000 exactly.
        NewDrawingIn("UTM84-10N")
        Dim ImgFil As String = GpsJpeg("Photo.jpg", 45, -123, 100)
        ' The answer "2" is what the leader's block scale is checked against below.
        HostTest.Answer("2")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() ImgCmdUtils.GeoInsert(), Sub(Dlg) ChooseFiles(Dlg, ImgFil))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Ldr = Entities(Of MLeader)(Trn).Single()
            ' The leader points at the photo's place; its block shows the photo.
            Dim PntTip As Point3d = Ldr.GetFirstVertex(0)
            Assert.Equal(500000.0, PntTip.X, 2)
            ' 4982950.4 is the northing of latitude 45 on the central meridian; the same value
            ' recurs in the later GPS tests.
            Assert.Equal(4982950.4, PntTip.Y, 1)
            Assert.Equal(2.0, Ldr.BlockScale.X, 6)
            Dim ImgBlk = CType(Trn.GetObject(Ldr.BlockContentId, OpenMode.ForRead), BlockTableRecord)
            Dim Img = ImgBlk.Cast(Of ObjectId)().Select(Function(Id) Trn.GetObject(Id, OpenMode.ForRead)).OfType(Of RasterImage)().Single()
            Dim ImgDef = CType(Trn.GetObject(Img.ImageDefId, OpenMode.ForRead), RasterImageDef)
            ' The raster in the leader's block content refers to the JPEG itself, with the path
            ' unchanged.
            Assert.Equal(ImgFil, ImgDef.SourceFileName)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ImgTmsTilAssemblesTheTilesOfTheWindowAndInsertsTheImageAtTheirPlace()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Dim SrvObj = StartServer(Nothing, Nothing, Nothing)
        Dim TilTxt As String = "", InsOff As Boolean = False
        Try
            ' Tiles are cached under "Cache" inside the drawing's temp folder, so each run starts
            ' without cached tiles.
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "WebFol", IO.Path.Combine(DirNam, "Cache"))
            ' The saved service settings point the form at the local server; ZomMin 10 and ZomMax
            ' 12 set the zoom levels the form offers, and the URL template's [z]/[y]/[x] are
            ' filled per tile.
            For Each KeyVal As String() In {({"SrvKey", "Stand-in"}), ({"SrvCod", "TST"}), ({"SrvUrl", SrvObj.BaseUrl & "tms/[z]/[y]/[x].png"}),
                                             ({"FilExt", "PNG"}), ({"ZomMin", "10"}), ({"ZomMax", "12"}), ({"SecPro", "Default"}),
                                             ({"UsrNam", ""}), ({"PasWrd", ""}), ({"ApiKey", ""})}
                DotNetSupp.GenRegistry.RegPutValue("MapWorks", "ImgTmsTil", KeyVal(0), KeyVal(1))
            Next
            HostTest.WhileShown(Of ImgTmsTiles)(
                Sub()
                    ' Disposed when closed: an undisposed tool-strip text box fails in Mono's finalizer at unload.
                    Using Frm As New ImgTmsTiles()
                        IcApp.ShowModalDialog(Frm)
                    End Using
                End Sub,
                Sub(Frm)
                    ' Generate with no window picked makes no image to insert.
                    Frm.GenImg.PerformClick()
                    ' Read right after the first Generate click, before a window is picked, so it
                    ' records whether inserting was possible with nothing generated.
                    InsOff = Not Frm.ImgIns.Enabled
                    ' A 2 km window near latitude 45 on the zone's central meridian, at zoom 10: one tile.
                    HostTest.Answer("499000,4982000", "501000,4984000")
                    Frm.WinPik.PerformClick()
                    ' 10 must be among the offered levels, which the ZomMin/ZomMax settings above
                    ' provide.
                    Frm.ZomLev.SelectedItem = 10
                    Frm.GenImg.PerformClick()
                    ' The label is read before the insert click, which may close the form.
                    TilTxt = Frm.TilLbl.Text
                    Frm.ImgIns.PerformClick()
                End Sub)
        Finally
            SrvObj.Stop()
        End Try
        Assert.True(InsOff)
        ' Worked case: at zoom 10 there are 1024 columns; (-123 + 180) / 360 × 1024 = 162.1 gives
        ' column 162, and latitude 45 gives row 368.4 in the web-mercator row count, so row 368; a
        ' tile is about 0.35 degrees across, far wider than the 2 km window, hence one tile.
        Assert.Equal("TST 1 Rows, 1 Columns, 1 Tiles", TilTxt)
        ' Tile 162/368 of zoom 10 spans longitudes -123.047 to -122.695 and latitudes 44.840 to 45.089.
        Dim TilCrn As List(Of Point3d) = Project.FromLatLon(Project.TileExtents(368, 162, 10), -1)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Img = Entities(Of RasterImage)(Trn).Single()
            Dim ImgDef = CType(Trn.GetObject(Img.ImageDefId, OpenMode.ForRead), RasterImageDef)
            ' One 256 × 256 tile is inserted as it is, so the definition has that pixel size.
            Assert.Equal(New Teigha.Geometry.Vector2d(256, 256), ImgDef.Size)
            ' The assembled image is named from the service code, the zoom and the first and last
            ' tile numbers, in the drawing's folder.
            Assert.True(IO.File.Exists(IO.Path.Combine(DirNam, "TST 10 368-162 368-162.png")))
            Dim CrnLst As List(Of Point3d) = SupExtRasterRef.Corners(Img)
            ' Only the first corner is compared, within 1 unit, against the tile's own projected
            ' corner.
            Assert.True(CrnLst(0).DistanceTo(TilCrn(0)) < 1.0, CrnLst(0).ToString & " " & TilCrn(0).ToString)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ImgTmsTilNewConfigLeavesNoZoomLevelsToChoose()
        NewDrawingIn("UTM84-10N")
        ' Starting at -1 makes the assertion fail if the callback never ran.
        Dim LevCnt As Integer = -1
        HostTest.WhileShown(Of ImgTmsTiles)(
            Sub()
                Using Frm As New ImgTmsTiles()
                    IcApp.ShowModalDialog(Frm)
                End Using
            End Sub,
            Sub(Frm)
                ' TmsNew is clicked on the second tab; switching back to the first tab before
                ' reading shows the level list the new, empty configuration leaves.
                Frm.TabCon.SelectedIndex = 1
                Frm.TmsNew.PerformClick()
                Frm.TabCon.SelectedIndex = 0
                LevCnt = Frm.ZomLev.Items.Count
            End Sub)
        Assert.Equal(0, LevCnt)
    End Sub

    <Fact>
    Public Sub ImgWmsGetRequestsTheMapOfTheWindowAndInsertsItThere()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        ' The server is given a CSV of two named places near latitude 45, longitude -123; the
        ' capabilities step below expects it to report a single "places" layer.
        Dim SrvObj = StartServer(Nothing, PrjTest.TempFile(".csv", "name,lat,lon" & vbLf & "Town Hall,45.0,-123.0" & vbLf & "Mill,45.01,-122.99" & vbLf), Nothing)
        ' The server list the build ships (Data\WebImgDat.xsd and .xml, naming no server), with the stand-in added.
        Dim ShpDat As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AppCommand).Assembly.Location), "Data")
        ' The schema is copied and the data file is rewritten into DirNam, and DatFol then points
        ' the application there, so the shipped data files stay as they are.
        IO.File.Copy(IO.Path.Combine(ShpDat, "WebImgDat.xsd"), IO.Path.Combine(DirNam, "WebImgDat.xsd"))
        Using DatSet As New System.Data.DataSet()
            DatSet.ReadXmlSchema(IO.Path.Combine(ShpDat, "WebImgDat.xsd"))
            DatSet.ReadXml(IO.Path.Combine(ShpDat, "WebImgDat.xml"))
            ' The GetMap template's [x1],[y1],[x2],[y2], [LayStr], [ImgWid] and [ImgHgt] are
            ' filled by the form; SRS EPSG:4326 means the box goes in latitude and longitude.
            DatSet.Tables("WmsServers").Rows.Add("Stand-in", "Local map images", SrvObj.BaseUrl & "wms?SERVICE=WMS&REQUEST=GetCapabilities&VERSION=1.1.1",
                            SrvObj.BaseUrl & "wms?SERVICE=WMS&REQUEST=GetMap&VERSION=1.1.1&SRS=EPSG:4326&BBOX=[x1],[y1],[x2],[y2]&LAYERS=[LayStr]&STYLES=&WIDTH=[ImgWid]&HEIGHT=[ImgHgt]&FORMAT=image/png",
                            True, False)
            DatSet.WriteXml(IO.Path.Combine(DirNam, "WebImgDat.xml"))
        End Using
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "DatFol", DirNam)
        ' WmsMax caps the requested image at 400 pixels on its longer side, which the size
        ' assertion below depends on.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "ImgWmsGet", "WmsMax", "400")
        Dim SrvLst As String = "", LayTxt As String = "", ImgSiz As String = ""
        ' The form takes the view as its window when it is shown; the user then picks the window.
        SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, New Point3d(499000, 4982000, 0), New Point3d(501000, 4984000, 0), 0)
        Dim WinExt As New Extents3d(New Point3d(499000, 4982000, 0), New Point3d(501000, 4984000, 0))
        Try
            HostTest.WhenIdle(Of ImgWmsBuild)(
                Sub()
                    ' Disposed when closed: an undisposed tool-strip text box fails in Mono's finalizer at unload.
                    Using Frm As New ImgWmsBuild()
                        IcApp.ShowModalDialog(Frm)
                    End Using
                End Sub,
                Sub(Frm)
                    ' Recorded before any choice, so it holds every server the form loaded from
                    ' the data folder.
                    SrvLst = String.Join(",", Frm.WmsSrv.Items.Cast(Of Object)())
                    HostTest.Answer("499000,4982000", "501000,4984000")
                    Frm.WinPik.PerformClick()
                    Frm.WmsSrv.SelectedItem = "Stand-in"
                    Frm.WmsCap.PerformClick()
                    ' Each grid row's Tag holds the layer name found in the capabilities response.
                    LayTxt = String.Join(",", Frm.WmsGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Select(Function(R) CStr(R.Tag)))
                    Frm.WmsAll.PerformClick()
                    Frm.WmsImg.PerformClick()
                    ' Read after WmsImg so the preview holds the fetched map; the pattern accepts
                    ' any height of 10 to 999 pixels but fixes the width at 400.
                    ImgSiz = Frm.VuePic.Image.Width & "x" & Frm.VuePic.Image.Height
                    Frm.ImgIns.PerformClick()
                End Sub)
        Finally
            SrvObj.Stop()
        End Try
        Assert.Equal("Stand-in", SrvLst)
        Assert.Equal("places", LayTxt)
        ' The window is square in the drawing: the image is WmsMax (400) pixels wide.
        AssertHas("^400x\d{2,3}$", ImgSiz)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim ImgExt = Entities(Of RasterImage)(Trn).Single().GeometricExtents
            ' The inserted image must fill the picked window to three decimals in drawing units.
            Assert.Equal(WinExt.MinPoint.X, ImgExt.MinPoint.X, 3)
            Assert.Equal(WinExt.MinPoint.Y, ImgExt.MinPoint.Y, 3)
            Assert.Equal(WinExt.MaxPoint.X, ImgExt.MaxPoint.X, 3)
            Assert.Equal(WinExt.MaxPoint.Y, ImgExt.MaxPoint.Y, 3)
            Trn.Commit()
        End Using
    End Sub

    <Theory>
    <InlineData("PHOTOS", "PHOTOS", False)>
    <InlineData("[3]-PHOTOS", "W-PHOTOS", False)>
    <InlineData("PHOTOS", "PHOTOS", True)>
    Public Sub ImgSymPlcPlacesACameraAtEachPhotosPositionLinkedToThePhoto(layTpl As String, layNam As String, addAtt As Boolean)
        ' The drawing is saved into the photo's folder so the relative link (UseRel) can name the
        ' photo alone.
        NewDrawingIn("UTM84-10N")
        Dim ImgFil As String = GpsJpeg("IMG_0042.jpg", 45, -123, 100)
        Db().SaveAs(IO.Path.Combine(IO.Path.GetDirectoryName(ImgFil), "Site.dwg"), DwgVersion.Current)
        If addAtt Then
            ' The drawing's own camera block, with an ID attribute right of its base.
            Using Trn = Db().TransactionManager.StartTransaction()
                Dim BlkTbl = CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForWrite), BlockTable)
                ' With addAtt the drawing already holds a "GpsCamera" block whose ID attribute
                ' sits 1 unit right of the base, which the rotation check below uses.
                Dim BlkDef As New BlockTableRecord With {.Name = "GpsCamera"}
                BlkTbl.Add(BlkDef) : Trn.AddNewlyCreatedDBObject(BlkDef, True)
                Dim AttDef As New AttributeDefinition(New Point3d(1, 0, 0), "", "ID", "ID", ObjectId.Null) With {.Height = 0.2}
                BlkDef.AppendEntity(AttDef) : Trn.AddNewlyCreatedDBObject(AttDef, True)
                Trn.Commit()
            End Using
        End If
        ' Settings are stored as the dialog's saved options before it opens; BlkScl 2 and the
        ' altitude 100 reappear as the block's X scale and Z position.
        For Each KeyVal As Object() In {({"BlkLay", layTpl}), ({"BlkScl", "2"}), ({"AddHyp", True}), ({"AddAtt", addAtt}), ({"UseRel", True}), ({"NonIgn", True}), ({"NonCrd", False})}
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "ImgSymPlc", CStr(KeyVal(0)), KeyVal(1))
        Next
        Dim RowTxt As String = ""
        HostTest.WhileShown(Of ImgSymbols)(
            Sub() IcApp.ShowModalDialog(New ImgSymbols()),
            Sub(Frm)
                ' Load opens a file dialog nested inside the shown form; ChooseFiles picks the
                ' JPEG in it.
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.TbrLod.PerformClick(), Sub(Dlg) ChooseFiles(Dlg, ImgFil))
                ' Worked case: "IMG_0042" gives the number 42, and latitude 45, longitude -123 in
                ' zone 10N give easting 500000.0 and northing 4982950.4.
                RowTxt = CStr(Frm.PrcGrd.Item("ImgIdn", 0).Value) & " " & CDbl(Frm.PrcGrd.Item("PntEas", 0).Value).ToString("0.0") & " " & CDbl(Frm.PrcGrd.Item("PntNor", 0).Value).ToString("0.0")
                Frm.Accept.PerformClick()
            End Sub)
        ' The photo's number comes from its name, its place from its GPS position.
        Assert.Equal("42 500000.0 4982950.4", RowTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Cam = Entities(Of BlockReference)(Trn).Single()
            Assert.Equal("GpsCamera", Cam.Name)
            ' A bracketed tag id takes the photo's value of that tag (3, the longitude's reference).
            Assert.Equal(layNam, Cam.Layer)
            Assert.Equal(2.0, Cam.ScaleFactors.X, 6)
            Assert.Equal(100.0, Cam.Position.Z, 6)
            ' The link names the photo beside the drawing.
            Assert.Equal("IMG_0042.jpg", IO.Path.GetFileName(Cam.Hyperlinks(0).Name.Replace("\", "/")))
            If addAtt Then
                ' The camera faces north (a quarter turn), and its attribute turns with it.
                Assert.Equal(Math.PI / 2, Cam.Rotation, 6)
                Dim Att = CType(Trn.GetObject(Cam.AttributeCollection(0), OpenMode.ForRead), AttributeReference)
                Assert.Equal("42", Att.TextString)
                ' The attribute position must equal its definition point (1, 0, 0) carried through
                ' the block's transform, so scale, rotation and position all apply to it.
                Assert.True(Att.Position.IsEqualTo(New Point3d(1, 0, 0).TransformBy(Cam.BlockTransform), New Tolerance(0.001, 0.001)))
            End If
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ImgGpsUpdRewritesThePhotoLinkedToEachCamera()
        NewDrawingIn("UTM84-10N")
        ' The photo's own GPS position (44, -122, altitude 0) differs from where the camera sits,
        ' so the update has something to change.
        Dim ImgFil As String = GpsJpeg("IMG_0007.jpg", 44, -122, 0)
        Db().SaveAs(IO.Path.Combine(IO.Path.GetDirectoryName(ImgFil), "Site.dwg"), DwgVersion.Current)
        ' A camera block at latitude 45 on the zone's central meridian, linked to the photo beside the drawing.
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim BlkTbl = CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForWrite), BlockTable)
            Dim BlkDef As New BlockTableRecord With {.Name = "GpsCamera"}
            BlkTbl.Add(BlkDef) : Trn.AddNewlyCreatedDBObject(BlkDef, True)
            ' The camera sits at latitude 45 on the central meridian, the same place GpsJpeg's
            ' 45/-123 maps to.
            Dim Cam As New BlockReference(New Point3d(500000, 4982950.4, 0), BlkDef.ObjectId)
            CadHost.HostCommands.AddToModelSpace(Cam)
            ' The link holds only the file name, resolved against the folder the drawing was saved
            ' into above.
            Cam.Hyperlinks.Add(New HyperLink With {.Name = "IMG_0007.jpg", .Description = "IMG_0007"})
            Trn.Commit()
        End Using
        Dim OutTxt As String = HostTest.Echoed(Sub()
                                                   HostTest.Answer("ALL")
                                                   ImgCmdUtils.GpsUpdate()
                                               End Sub)
        ' The echoed summary must count exactly one updated image.
        AssertHas("Total of \(1\) Images Updated\.", OutTxt)
        ' The photo was kept aside, then written again (Mono's GDI+ writes no EXIF items, so the new
        ' position cannot be read back here).
        Assert.True(IO.File.Exists(ImgFil & ".bak"))
        ' The rewritten file must still open as a 4-pixel-wide image.
        Using ImgBmp As New System.Drawing.Bitmap(ImgFil)
            Assert.Equal(4, ImgBmp.Width)
        End Using
    End Sub

    <Fact>
    Public Sub ImgThmRevListsTheFoldersPhotosAndShowsWhereOneWasTaken()
        NewDrawingIn("UTM84-10N")
        Dim ImgFil As String = GpsJpeg("IMG_0001.jpg", 45, -123, 100)
        ' LstFol makes the palette list the photo's folder as it opens; ZomOpt True is the setting
        ' under which the click below zooms to the photo.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "ImgThmRev", "LstFol", IO.Path.GetDirectoryName(ImgFil))
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "ImgThmRev", "ZomOpt", True)
        ' The palette as the command makes it, shown.
        Dim RevCtl As New ImgThumbReview()
        ' The palette is built as the command builds it, under a fixed GUID, and made visible so
        ' the control loads its list.
        Dim ThuRev As New IntelliCAD.Windows.PaletteSet("ImgThmRev", New Guid("FF118473-BAC8-425C-ADCC-B3FE4E71319E"))
        ThuRev.Add("ImgThmRev", RevCtl)
        ThuRev.Visible = True
        Dim InfTxt As String, OutTxt As String
        Try
            ' The folder also holds the PNG that GpsJpeg leaves behind; the grid must still show
            ' one row.
            Assert.Equal(1, RevCtl.FilGrd.RowCount)
            ' A click on the thumbnail. The palette moves the view, brings the CAD window forward (AppActivate by
            ' its caption) and marks the photo's place.
            OutTxt = HostTest.Echoed(
                Sub() RevCtl.GetType().GetMethod("FilGrd_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(
                          RevCtl, {RevCtl.FilGrd, New Windows.Forms.DataGridViewCellEventArgs(0, 0)}))
            ' Read straight after the click, while the palette is still visible.
            InfTxt = RevCtl.FilNam.Text & " " & RevCtl.LatVal.Text & " " & RevCtl.LonVal.Text & " " & RevCtl.AltVal.Text
        Finally
            ThuRev.Visible = False
        End Try
        ' Whole degrees show as zero minutes and seconds with the hemisphere letter, and altitude
        ' with three decimals.
        Assert.Equal("IMG_0001.jpg 45°00'00"" N 123°00'00"" W 100.000", InfTxt)
        ' The view is centred on the photo's place.
        AssertHas("Zooming to \(500000(\.0+)?,4982950\.4", OutTxt)
        ' VIEWCTR confirms the view actually moved, not only that the zoom message was echoed.
        Dim VueCtr As Point3d = CType(IcApp.GetSystemVariable("VIEWCTR"), Point3d)
        Assert.Equal(500000.0, VueCtr.X, 2)
    End Sub

    <Fact>
    Public Sub ImgPltRasSaysTheEngineDoesNotSupportIt()
        ' No drawing content is needed; the command only echoes its message.
        HostTest.NewDrawing()
        ' The command has no licence check: it only answers.
        AssertHas("DS> CAD Engine does not support this command !!!", HostTest.Echoed(Sub() AppCommand.ImgPltRas()))
    End Sub

    <Fact>
    Public Sub ImgLnkInsShowsTheImageLinkedToTheObjectUnderTheCursor()
        HostTest.NewDrawing()
        Dim ImgFil As String = PngFile("Linked.png", 4, 3)
        ' A circle of radius 2 centred at (10, 10) passes through (12, 10), the point answered
        ' below.
        Dim CirOid As ObjectId = CadHost.HostCommands.AddToModelSpace(New Circle(New Point3d(10, 10, 0), Vector3d.ZAxis, 2))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim CirEnt As Entity = Trn.GetObject(CirOid, OpenMode.ForWrite)
            ' The hyperlink names the full path of the PNG, which the inspector loads into its
            ' picture box.
            CirEnt.Hyperlinks.Add(New HyperLink With {.Name = ImgFil})
            Trn.Commit()
        End Using
        ' The palette as the command builds it.
        Dim Pal As New IntelliCAD.Windows.PaletteSet("ImgLnkIns", New Guid("DC9210A5-BF76-4053-9A8D-D5D906111573"))
        Dim Ins As New ImgLinkInspect
        Pal.Add("ImgLnkIns", Ins)
        Pal.Visible = True
        Try
            ' The cursor rests on the circle while a point is asked for.
            HostTest.Answer("12,10")
            ' Asking for a point fires the editor's point monitor at (12, 10), on the circle,
            ' which is what updates the inspector.
            SupExtEditor.ActEdt.GetPoint(vbLf & "Point: ")
            Assert.Equal(ImgFil, Ins.FilLbl.Text)
            Assert.Equal(New Drawing.Size(4, 3), Ins.PicBox.Image.Size)
        Finally
            Pal.Visible = False
            ' The inspector follows the drawings as long as its window lives; this test's window goes now.
            Dim Flg As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            ' RemoveHandler removes a delegate equal by target and method, so a delegate built by
            ' reflection over the inspector's non-public handler on this instance matches one
            ' subscribed on that instance; this stops it handling documents created by later
            ' tests.
            RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, DirectCast([Delegate].CreateDelegate(GetType(IntelliCAD.ApplicationServices.DocumentCollectionEventHandler), Ins, GetType(ImgLinkInspect).GetMethod("DocCreated", Flg)), IntelliCAD.ApplicationServices.DocumentCollectionEventHandler)
            ' The point monitor handler is removed the same way, so later GetPoint calls no longer
            ' reach this inspector.
            RemoveHandler SupExtEditor.ActEdt.PointMonitor, DirectCast([Delegate].CreateDelegate(GetType(IntelliCAD.EditorInput.PointMonitorEventHandler), Ins, GetType(ImgLinkInspect).GetMethod("HoverCallBack", Flg)), IntelliCAD.EditorInput.PointMonitorEventHandler)
        End Try
    End Sub
End Class
