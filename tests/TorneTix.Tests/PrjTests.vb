Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Projections and coordinate systems (Prj jobs), run behind the licence check.</summary>
Public Class PrjTests

    ''' <summary>
    ''' The dialog is driven twice while it stays open. First comes a name that is no system, and
    ''' its Accept click runs inside HostTest.Answered. Then comes the EPSG number 32610, which must
    ''' resolve to UTM84-10N. Msgs holds what WhileShown gathers and must end up empty.
    ''' </summary>
    <Fact>
    Public Sub PrjDwgSysAssignsUtmSystemByEpsgNumber()
        HostTest.NewDrawing()
        Dim BadCod As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of PrjDwgSysSet)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New PrjDwgSysSet()),
            Sub(Frm)
                ' A name that is no system is refused and not stored.
                Frm.SysNam.Text = "NOSUCH"
                HostTest.Answered(Sub() Frm.Accept.PerformClick())
                ' This is read while the dialog is still open, right after the refused name, so it
                ' shows that nothing was written to the new drawing before a valid Accept.
                BadCod = Project.DwgCodeGet()
                Frm.SysNam.Text = "32610"
                ' This fires the controls' validation so the typed number is checked before Accept
                ' is clicked, as leaving the box would.
                Frm.ValidateChildren()
                Frm.SetUni.Checked = True
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("", BadCod)
        Assert.Equal("UTM84-10N", Project.DwgCodeGet())
        Assert.True(Project.SystemAssigned())
        Assert.Equal(6, CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS")))
    End Sub

    ''' <summary>
    ''' With AltSys set to LL84, the command takes latitude then longitude and sends the host one
    ''' "X,Y" string in the drawing's system. Pending is cleared before, so only this command's
    ''' output is counted, and after, so no later test sees it.
    ''' </summary>
    <Fact>
    Public Sub AcSendsTheAlternatePointConvertedToTheDrawingSystem()
        NewDrawingIn("UTM84-10N")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "AltSys", "LL84")
        CadHost.HostIO.Pending.Clear()
        HostTest.Answer("45", "-123")
        PrjCmdUtils.AltCrdEntry()
        Dim Sent As String() = CadHost.HostIO.Pending.ToArray()
        CadHost.HostIO.Pending.Clear()
        Assert.Single(Sent)
        Dim XyVal As Double() = Sent(0).Split(","c).Select(Function(V) Double.Parse(V)).ToArray()
        ' Latitude 45 on the zone's central meridian: easting 500000, northing 4982950.4.
        Assert.Equal(500000.0, XyVal(0), 3)
        ' The northing is only checked to one decimal, matching the 0.1 m precision of the
        ' expected value.
        Assert.Equal(4982950.4, XyVal(1), 1)
    End Sub

    <Fact>
    Public Sub PrjGeoInvEchoesSphericalAndPlanarDistances()
        NewDrawingIn("UTM84-10N")
        ' Echoed returns the command-line text written while the lambda runs. The two picked
        ' points share an easting and differ by exactly 1000 m of northing.
        Dim OutTxt As String = HostTest.Echoed(Sub()
                                                   HostTest.Answer("500000,4982950", "500000,4983950")
                                                   PrjCmdUtils.GeoInverse()
                                               End Sub)
        Assert.Contains("Planar Coordinate Data:", OutTxt)
        Assert.Contains("distance of 1000.000", OutTxt)
        ' 1000 m of grid northing on the central meridian spans 0.009003 degrees of latitude: 1001.0 m on the 6371 km sphere.
        AssertHas("Spherical Approximation: \w+ .* distance of 1001\.0 ", OutTxt)
    End Sub

    ''' <summary>
    ''' AltLabels places one marker at the picked point; the empty answer ends the point prompt. The
    ''' marker's DSMW_UPDATE xdata keeps the alternate system and the label template after the tag
    ''' "AC1".
    ''' </summary>
    <Fact>
    Public Sub PrjAltLblPlacesAMarkerStampedWithTheAlternateSystem()
        NewDrawingIn("UTM84-10N")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "AltSys", "LL84")
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "SphTpl", "<Y>\P<X>")
        AppSupport.AppAltDec = 2
        HostTest.Answer("500000,4982950.4", "")
        PrjCmdUtils.AltLabels()
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Mrk = Entities(Of BlockReference)(Trn).Single()
            ' GetXDataForApplication returns the application name as the first value, which is why
            ' it leads the expected array.
            Dim XdtVal = Mrk.GetXDataForApplication("DSMW_UPDATE").AsArray().Select(Function(V) CStr(V.Value)).ToArray()
            Assert.Equal({"DSMW_UPDATE", "AC1", "LL84", "<Y>\P<X>"}, XdtVal)
            Assert.Equal(500000.0, Mrk.Position.X, 3)
            ' The label shows the marker's latitude and longitude by the template, to AltDec (2) decimals.
            Assert.Equal("45°00'00.00"" N\P123°00'00.00"" W", SupExtBlockRef.GetAttributes(Mrk)("TEXT"))
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' A two-vertex polyline is drawn 10 km apart along one grid northing. Add with ALL puts a
    ''' marker on each vertex; a second run lists them. The east vertex is worked in the assertions
    ''' below.
    ''' </summary>
    <Fact>
    Public Sub PrjMrkCmdAddsAMarkerAtEachVertexAndListsThemInLatitudeLongitude()
        NewDrawingIn("UTM84-10N")
        Dim OutTxt As String = HostTest.Echoed(
            Sub()
                HostTest.Answer("500000,4982950.4", "510000,4982950.4", "")
                CadHost.HostCommands.Run("PLINE")
                HostTest.Answer("Add", "ALL")
                PrjCmdUtils.GeoMrkCmds()
                HostTest.Answer("List", "ALL", "List")
                PrjCmdUtils.GeoMrkCmds()
            End Sub)
        Using Trn = Db().TransactionManager.StartTransaction()
            Assert.Equal(2, Entities(Of BlockReference)(Trn).Count)
            Trn.Commit()
        End Using
        ' The marker on the central meridian at latitude 45.
        ' The report lists each marker's northing, easting, latitude and longitude in degrees.
        AssertHas("4982950\.4 +500000 +44\.99999999\d* +-123 ", OutTxt)
        ' Going 10 km east at about 78.7 km per degree of longitude (111.32 × cos 45°) gives -123
        ' + 0.127 = -122.873. The latitude drops slightly off the central meridian because grid
        ' north and true north diverge there.
        AssertHas("4982950\.4 +510000 +44\.99992\d* +-122\.87312\d* ", OutTxt)
    End Sub

    ''' <summary>
    ''' The second run answers its option prompt with an empty string, so it takes the default. The
    ''' pattern needs both runs to reach the marker selection prompt, which the second run only does
    ''' if the default is the List chosen before.
    ''' </summary>
    <Fact>
    Public Sub PrjMrkCmdOffersTheLastOptionAgain()
        HostTest.NewDrawing()
        Dim OutTxt As String = HostTest.Echoed(
            Sub()
                HostTest.Answer("List", "")
                PrjCmdUtils.GeoMrkCmds()
                HostTest.Answer("", "")
                PrjCmdUtils.GeoMrkCmds()
            End Sub)
        AssertHas("Select GeoMarkers[\s\S]*Select GeoMarkers", OutTxt)
    End Sub

    ''' <summary>
    ''' The tile column at zoom 10 is floor((lon + 180) / 360 × 1024). For -123 that is
    ''' floor(162.13) = 162. Each column spans 0.3516 degrees of longitude, about 27.6 km at
    ''' latitude 45.
    ''' </summary>
    <Fact>
    Public Sub PrjSlpTilDrawsOneOutlineAndLabelPerTile()
        NewDrawingIn("UTM84-10N")
        ' A 2 km square near latitude 45 on the central meridian, at zoom 10 (tiles about 28 km wide).
        HostTest.Answer("499000,4982000", "501000,4984000", "10")
        PrjCmdUtils.SlippyTiles()
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim PlnLst = Entities(Of Polyline)(Trn)
            Dim TxtLst = Entities(Of MText)(Trn)
            ' Each tile gets one outline polyline and one MText label, so the two counts must
            ' match.
            Dim TilCnt As Integer = PlnLst.Count
            ' The square lies inside tile 162/368 (longitudes -123.047 to -122.695, latitudes 44.840 to 45.089).
            Assert.Equal(1, TilCnt)
            Assert.Equal(TilCnt, TxtLst.Count)
            ' Column 162 of 1024 at zoom 10 holds longitude -123; each outline holds the picked square's corner.
            Assert.Contains(TxtLst, Function(M) M.Contents.Contains("COL: 162") AndAlso M.Contents.Contains("LEV: 10"))
            Assert.Contains(PlnLst, Function(P) P.GeometricExtents.MinPoint.X <= 499000 AndAlso P.GeometricExtents.MaxPoint.X >= 499000 AndAlso
                                                P.GeometricExtents.MinPoint.Y <= 4982000 AndAlso P.GeometricExtents.MaxPoint.Y >= 4982000)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' GooMapCmds echoes the address before it launches it. The pattern puts latitude first, then
    ''' longitude, after "loc:".
    ''' </summary>
    <Fact>
    Public Sub PrjGooMapEchoesTheMapAddressOfThePickedPoint()
        NewDrawingIn("UTM84-10N")
        Dim OutTxt As String = HostTest.Echoed(
            Sub()
                HostTest.Answer("Point", "500000,4982950.4")
                ' No web browser here: Process.Start fails once the address is echoed.
                Assert.IsType(Of ComponentModel.Win32Exception)(Xunit.Record.Exception(Sub() PrjCmdUtils.GooMapCmds()))
            End Sub)
        AssertHas("http://maps.google.com/maps\?q=loc:44\.99999\d*,-123\s", OutTxt)
    End Sub

    ''' <summary>
    ''' A round trip through GTFS files. One marker S1 and one two-vertex polyline are exported as
    ''' stops and shapes in latitude and longitude. The stop file is then edited, and the files are
    ''' imported into a fresh drawing saved in the same folder.
    ''' </summary>
    <Fact>
    Public Sub PrjGtfExpWritesStopsAndShapesThatPrjGtfImpDrawsBack()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Using Trn = Db().TransactionManager.StartTransaction()
            GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = New Point3d(500000, 4982950.4, 0), .TxtStr = "S1", .NotStr = ""})
            Trn.Commit()
        End Using
        HostTest.Answer("500000,4982950.4", "510000,4982950.4", "")
        CadHost.HostCommands.Run("PLINE")
        ' "ALL" answers the selection prompt. ClickOk accepts the folder dialog, which opens in
        ' the folder DrawingInTempFolder saved the drawing to.
        HostTest.Answer("ALL")
        Dim Msgs = HostTest.WhileShown(Of Windows.Forms.Form)(Sub() PrjCmdUtils.GtfsExport(), AddressOf ClickOk)
        Dim StpTxt As String() = IO.File.ReadAllLines(IO.Path.Combine(DirNam, "stops.txt"))
        Dim ShpTxt As String() = IO.File.ReadAllLines(IO.Path.Combine(DirNam, "shapes.txt"))
        Assert.Equal("stop_id,stop_code,stop_name,stop_lat,stop_lon,stop_url", StpTxt(0))
        AssertHas("^\w+,\S+,"""",44\.9999999\d*,-123,""""$", StpTxt(1))
        Assert.Equal(3, ShpTxt.Length)
        ' Each shape row holds an id, then longitude, then latitude, then a sequence number
        ' starting at 1. It is one row per polyline vertex after the header, so there are three
        ' lines in all.
        AssertHas("^\w+,-123,44\.9999999\d*,1$", ShpTxt(1))
        AssertHas("^\w+,-122\.87312\d*,44\.99992\d*,2$", ShpTxt(2))

        ' A stop name holding a comma, quoted as the export quotes it.
        IO.File.WriteAllLines(IO.Path.Combine(DirNam, "stops.txt"), {StpTxt(0), StpTxt(1).Replace(","""",", ",""Main St, North"",")})
        NewDrawingIn("UTM84-10N")
        ' Saving the second drawing into the same folder makes the import dialog open where the
        ' edited files are.
        Db().SaveAs(IO.Path.Combine(DirNam, "Other.dwg"), DwgVersion.Current)
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() PrjCmdUtils.GtfsImport(), AddressOf ClickOk)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Mrk = Entities(Of BlockReference)(Trn).Single()
            ' The imported stop name lands in the marker's NOTES attribute, comma intact.
            Assert.Equal("Main St, North", SupExtBlockRef.GetAttributes(Mrk)("NOTES"))
            Assert.Equal(500000.0, Mrk.Position.X, 2)
            Assert.Equal(4982950.4, Mrk.Position.Y, 1)
            Dim Pln = Entities(Of Polyline)(Trn).Single()
            Assert.Equal(2, Pln.NumberOfVertices)
            Assert.Equal(510000.0, Pln.GetPoint2dAt(1).X, 2)
            Assert.Equal(4982950.4, Pln.GetPoint2dAt(1).Y, 1)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub PrjExtOptSetsAndRemovesTheSystemOfOtherDrawings()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Dim ExtFil As String = IO.Path.Combine(DirNam, "External.dwg")
        ' A Database built with a default drawing is saved as the external file. The reader below
        ' uses an empty Database(False, True) and fills it with ReadDwgFile, opened for shared
        ' read.
        Using ExtDb As New Database(True, True)
            ExtDb.SaveAs(ExtFil, DwgVersion.Current)
        End Using
        Dim SysOf = Function() As String
                        Using ExtDb As New Database(False, True)
                            ExtDb.ReadDwgFile(ExtFil, FileOpenMode.OpenForReadAndReadShare, True, "")
                            Using Trn = ExtDb.TransactionManager.StartTransaction()
                                Using XrcBuf = SupExtDatabase.XRecordGet(ExtDb, "MapWorks", "ProjCode")
                                    ' The stored xrecord is joined with "|", so a missing record
                                    ' reads as "". A set one reads as its leading text value
                                    ' followed by the system code.
                                    Return If(XrcBuf Is Nothing, "", String.Join("|", XrcBuf.AsArray().Select(Function(V) CStr(V.Value))))
                                End Using
                            End Using
                        End Using
                    End Function
        HostTest.Answer("Set", "UTM84-11N")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() PrjCmdUtils.SetExternalDwgs(), Sub(Dlg) ChooseFiles(Dlg, ExtFil))
        ' Set writes the chosen system into the selected file, not into the open drawing.
        Assert.Equal("7.0|UTM84-11N", SysOf())
        HostTest.Answer("Remove")
        HostTest.WhileShown(Of Windows.Forms.Form)(Sub() PrjCmdUtils.SetExternalDwgs(), Sub(Dlg) ChooseFiles(Dlg, ExtFil))
        Assert.Equal("", SysOf())
        ' The current drawing keeps its own system.
        Assert.Equal("UTM84-10N", Project.DwgCodeGet())
    End Sub

    <Fact>
    Public Sub PrjAltUdpStoresEachPointsCoordinatesInTheAlternateSystems()
        NewDrawingIn("UTM84-10N")
        AddSurveyPoints("1,4982950.4,500000,100")
        ' Two alternate systems are given at once. Each point's extended data gets keys named
        ' after the system, with Northing, Easting and Elevation suffixes.
        HostTest.Answer("LL84,UTM84-11N", "Yes", "All")
        PrjCmdUtils.AltPointUdp()
        Dim ExtDic As Dictionary(Of String, String) = Points.GetPoint("1").Extended
        ' For LL84, the Northing key holds the latitude and the Easting key the longitude.
        Assert.Equal(45.0, CDbl(ExtDic("LL84_Northing")), 6)
        Assert.Equal(-123.0, CDbl(ExtDic("LL84_Easting")), 6)
        Assert.Equal(100.0, CDbl(ExtDic("LL84_Elevation")), 6)
        ' -123 degrees is 6 degrees west of zone 11's central meridian.
        Assert.Equal(27108.2, CDbl(ExtDic("UTM84-11N_Easting")), 1)
    End Sub

    ''' <summary>
    ''' Each case is one way of writing a system: a bare EPSG number, WKT carrying an EPSG
    ''' authority, WKT recognised by its name and unit alone, a "|"-separated name, and keyword
    ''' lines with Projection, Zone, Datum and Units. The Mercator case names no known system and
    ''' yields "".
    ''' </summary>
    <Theory>
    <InlineData("32611", "UTM84-11N")>
    <InlineData("PROJCS[""NAD83 / UTM zone 10N"",GEOGCS[""NAD83""],PROJECTION[""Transverse_Mercator""],AUTHORITY[""EPSG"",""26910""]]", "UTM83-10")>
    <InlineData("PROJCS[""WGS_1984_UTM_Zone_12N"",GEOGCS[""GCS_WGS_1984""],PROJECTION[""Transverse_Mercator""],UNIT[""Meter"",1.0]]", "UTM84-12N")>
    <InlineData("WGS 84 / UTM zone 13N|WGS 84|", "UTM84-13N")>
    <InlineData("Projection UTM" & vbCrLf & "Zone 14" & vbCrLf & "Datum NAD83" & vbCrLf & "Units METERS", "UTM83-14")>
    <InlineData("Projection GEOGRAPHIC" & vbCrLf & "Datum WGS84", "LL84")>
    <InlineData("Projection MERCATOR" & vbCrLf & "Datum WGS84", "")>
    Public Sub ProjectionTextsNameTheSystemTheyDescribe(PrjTxt As String, SysCod As String)
        Assert.Equal(SysCod, Project.EvaluatePrjString(PrjTxt))
    End Sub

    <Fact>
    Public Sub ADrawingSystemStoredByEpsgNumberIsReadAsItsCodeAndAnUnknownCodeIsNoSystem()
        HostTest.NewDrawing()
        Assert.False(Project.SystemAssigned())
        Using Trn = Db().TransactionManager.StartTransaction()
            ' The record holds a text value followed by a 32-bit integer EPSG number. DwgCodeGet
            ' translates 32610 into UTM84-10N.
            Using XrcBuf As New ResultBuffer(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "2.0A"), New TypedValue(CInt(DxfCode.ExtendedDataInteger32), 32610))
                SupExtDatabase.XRecordSet(Db(), "MapWorks", "ProjCode", XrcBuf)
            End Using
            Trn.Commit()
        End Using
        Assert.Equal("UTM84-10N", Project.DwgCodeGet())
        Assert.True(Project.SystemAssigned())
        ' DwgCodeSet stores an unknown code and still returns True. SystemAssigned then reports
        ' False, so it checks that the stored code names a known system rather than only that one
        ' is stored.
        Assert.True(Project.DwgCodeSet("NOSUCH"))
        Assert.Equal("NOSUCH", Project.DwgCodeGet())
        Assert.False(Project.SystemAssigned())
    End Sub

    <Fact>
    Public Sub HeightsFollowTheSystemsUnitsAndGeographicPointsKeepTheirHeight()
        ' Metres to US survey feet: 100 m is 328.0833 ft.
        Dim FtPnt As Point3d = Project.TransformPoint("UTM83-10", "CA83-IIIF", New Point3d(600000, 4200000, 100))
        ' A US survey foot is 1200/3937 m, so 100 m × 3937 / 1200 = 328.0833 ft.
        Assert.Equal(328.0833, FtPnt.Z, 4)
        ' Latitude 37.9 on longitude -121.87: inside the California zone, in feet.
        Assert.InRange(FtPnt.X, 6000000.0, 7000000.0)
        Dim GeoPnt As Point3d = Project.TransformPoint("UTM84-10N", "LL84", New Point3d(500000, 4982950.4, 25))
        Assert.Equal(-123.0, GeoPnt.X, 9)
        Assert.Equal(45.0, GeoPnt.Y, 6)
        ' A geographic target keeps the source height unchanged, here 25.
        Assert.Equal(25.0, GeoPnt.Z, 9)
        ' Back again.
        Dim BakPnt As Point3d = Project.TransformPoint("LL84", "UTM84-10N", GeoPnt)
        Assert.Equal(500000.0, BakPnt.X, 4)
        Assert.Equal(4982950.4, BakPnt.Y, 4)
    End Sub

    <Fact>
    Public Sub AcWithNoDrawingSystemSendsNothing()
        ' The drawing has no system, so the command stops with a message before sending anything
        ' to the host.
        HostTest.NewDrawing()
        CadHost.HostIO.Pending.Clear()
        Dim OutTxt As String = HostTest.Echoed(Sub() PrjCmdUtils.AltCrdEntry())
        AssertHas("Current Drawing System Not Assigned!", OutTxt)
        Assert.Empty(CadHost.HostIO.Pending)
    End Sub
End Class
