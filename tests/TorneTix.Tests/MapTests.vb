Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>GIS map file jobs (Map), run behind the licence check.</summary>
Public Class MapTests

    ''' <summary>Draws a polyline through the points with the host's PLINE.</summary>
    Private Shared Sub Pline(ParamArray PntTxt As String())
        HostTest.Answer(PntTxt)
        HostTest.Answer("")
        CadHost.HostCommands.Run("PLINE")
    End Sub

    ''' <summary>MapFilImp as its command shows it: the file chosen in its dialog, the rows set by Before, then Accept.</summary>
    Private Shared Sub ImportFile(FilNam As String, Optional Before As Action(Of MapImport) = Nothing)
        HostTest.WhileShown(Of MapImport)(
            Sub()
                ' Disposed when closed: an undisposed tool-strip text box fails in Mono's finalizer at unload.
                Using Frm As New MapImport()
                    IcApp.ShowModalDialog(Frm)
                End Using
            End Sub,
            Sub(Frm)
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.TbrOpn.PerformClick(), Sub(Dlg) ChooseFiles(Dlg, FilNam))
                If Before IsNot Nothing Then Before(Frm)
                Frm.Accept.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub MapFilExpWritesPolylinesToAShapefileThatMapFilImpReadsIntoAnotherSystem()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Pline("500000,4982950.4", "500000,4983950.4")
        Pline("500100,4982950.4", "500200,4983000", "500300,4982950.4")
        CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(500050, 4983000, 12.5)))
        RegSet("MapFilExp", "OptShp", True, "OptOth", False)
        HostTest.WhileShown(Of MapExport)(
            Sub() IcApp.ShowModalDialog(New MapExport()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.ObjSel.PerformClick()
                Frm.ShpPth.Text = DirNam : Frm.ShpBas.Text = "Roads"
                Frm.Accept.PerformClick()
            End Sub)
        ' Open 2D lines go to one polyline shapefile, with the drawing's system beside it.
        Dim ShpFil As String = IO.Path.Combine(DirNam, "Roads_L2.shp")
        Assert.True(IO.File.Exists(ShpFil))
        Assert.Equal(Project.WktInfo("UTM84-10N"), IO.File.ReadAllText(IO.Path.ChangeExtension(ShpFil, ".prj")))
        ' The point goes to a point shapefile (one point is flat), its elevation with its decimals in the .dbf.
        Using PntShp As New ShapeFile
            PntShp.Open(IO.Path.Combine(DirNam, "Roads_N2.shp"))
            Assert.Equal("12.5", PntShp.ReadData(0)("_ELEV_"))
        End Using

        NewDrawingIn("UTM84-11N")
        RegSet("MapFilImp", "TbrInf", True, "TbrZom", False)
        Dim RowTxt As String = ""
        ImportFile(ShpFil, Sub(Frm) RowTxt = String.Join("|", Frm.PrcGrd.Rows(0).Cells.Cast(Of Windows.Forms.DataGridViewCell)().Take(3).Select(Function(C) CStr(C.Value))))
        ' The file's system is read from its .prj; the lines come on a layer named for the file, in the drawing's system.
        Assert.Equal("Roads_L2.shp|Roads_L2|UTM84-10N", RowTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim PlnLst = Entities(Of Polyline)(Trn).OrderBy(Function(P) P.NumberOfVertices).ToList()
            Assert.Equal({2, 3}, PlnLst.Select(Function(P) P.NumberOfVertices))
            Assert.All(PlnLst, Sub(P) Assert.Equal("Roads_L2", P.Layer))
            Assert.Equal(27108.2, PlnLst(0).GetPoint2dAt(0).X, 1)
            Assert.Equal(27182.5, PlnLst(0).GetPoint2dAt(1).X, 1)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilExpWritesPointsAtDifferentHeightsToAPointZShapefileThatReadsBack()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(500050, 4983000, 12.5)))
        CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(500150, 4983100, 20)))
        CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(500000, 4983000, 10), New Point3d(500100, 4983000, 11), New Point3d(500100, 4983100, 12)}), True))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim MapExp As New MapFile With {.Entities = Entities(Of Entity)(Trn)}
            MapExp.Export(IO.Path.Combine(DirNam, "Spots.shp"))
            Trn.Commit()
        End Using
        ' Each record gives its content length, so the reader steps from one point to the next.
        Using Shp As New ShapeFile
            Shp.Open(IO.Path.Combine(DirNam, "Spots_N3.shp"))
            Assert.Equal(2UI, Shp.Count)
            Assert.Equal(New Point3d(500150, 4983100, 20), Shp.ReadPoint(1))
        End Using
        ' The closed line at different heights goes to a polygon Z file (no M values) and reads back with its heights.
        Using Shp As New ShapeFile
            Shp.Open(IO.Path.Combine(DirNam, "Spots_P3.shp"))
            Assert.Equal({10.0, 11.0, 12.0, 10.0}, Shp.ReadPoints(0).Single().Select(Function(P) P.Z))
        End Using
        ' A line of two parts with measures, as GDAL writes it: each part reads back its own measures.
        Dim CsvFil As String = HostTest.TempFile("Two.csv", "WKT,KIND", """MULTILINESTRING ZM ((0 0 1 5,10 0 1 6),(20 0 1 7,30 5 1 8,40 0 1 9))"",Road")
        SurFileTests.Gdal("ogr2ogr", "-f ""ESRI Shapefile"" -oo KEEP_GEOM_COLUMNS=NO """ & IO.Path.ChangeExtension(CsvFil, ".shp") & """ """ & CsvFil & """")
        Using Shp As New ShapeFile
            Shp.Open(IO.Path.ChangeExtension(CsvFil, ".shp"))
            Assert.Equal(2, Shp.ReadPoints(0).Count)
            Assert.Equal({"5 6", "7 8 9"}, Shp.Measures.Select(Function(M) String.Join(" ", M)))
        End Using
    End Sub

    <Fact>
    Public Sub MapFilExpWritesEntityDataFieldsPastTenCharactersWithTheirValues()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Pline("500000,4982950.4", "500000,4983950.4")
        Dim PlnId As ObjectId = HostTest.ModelSpaceIds().Single()
        FigTests.Tag(PlnId, "0", "SURFACE_TYPE", "Gravel", "SURFACE_TYPE_2", "Paved")
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim MapExp As New MapFile With {.Entities = Entities(Of Entity)(Trn)}
            MapExp.Export(IO.Path.Combine(DirNam, "Roads.shp"))
            MapExp.Export(IO.Path.Combine(DirNam, "Roads.gml"))
            Trn.Commit()
        End Using
        ' Both names are cut to SURFACE_TY, dBase's 10 characters; each field holds its own value.
        Using Shp As New ShapeFile
            Shp.Open(IO.Path.Combine(DirNam, "Roads_L2.shp"))
            Assert.Equal({"SURFACE_TY", "SURFACE_TY"}, Shp.FieldList.Take(2).Select(Function(F) F.FldNam))
        End Using
        Assert.Contains(" GravelPaved", IO.File.ReadAllText(IO.Path.Combine(DirNam, "Roads_L2.dbf")))
        ' The line is one feature of a well-formed GML file, which GDAL reads.
        AssertHas("Geometry: 3D Line String\s+Feature Count: 1\s[\s\S]*LINESTRING Z \(500000\.0* 4982950\.4 0,500000\.0* 4983950\.4 0\)", SurFileTests.Gdal("ogrinfo", "-ro -al """ & IO.Path.Combine(DirNam, "Roads.gml") & """"))
    End Sub


    <Fact>
    Public Sub MapFilImpDrawsTheFeaturesOfAMapInfoTabThroughTab2Tab()
        HostTest.NewDrawing()
        ' A line, an area and a point with a field, written by GDAL as a MapInfo .tab in UTM zone 10.
        Dim CsvFil As String = HostTest.TempFile("Feat.csv", "WKT,KIND", """LINESTRING (500000 4982950.5,500100 4983000,500200 4982950.5)"",Road",
                                                  """POLYGON ((500000 4982000,500050 4982000,500050 4982040,500000 4982000))"",Lot", """POINT (500020.5 4982500.25)"",Well")
        Dim TabFil As String = IO.Path.ChangeExtension(CsvFil, ".tab")
        SurFileTests.Gdal("ogr2ogr", "-f ""MapInfo File"" -a_srs EPSG:26910 -oo KEEP_GEOM_COLUMNS=NO """ & TabFil & """ """ & CsvFil & """")
        RegSet("MapFilImp", "TbrInf", True, "TbrZom", False)
        ImportFile(TabFil)
        ' On a layer named for the file, each with its field.
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim PlnLst = Entities(Of Polyline)(Trn).OrderBy(Function(P) P.NumberOfVertices).ToList()
            Assert.Equal({3, 4}, PlnLst.Select(Function(P) P.NumberOfVertices))
            Assert.All(PlnLst, Sub(P) Assert.Equal("Feat", P.Layer))
            Assert.Equal(New Point2d(500100, 4983000), PlnLst(0).GetPoint2dAt(1))
            Assert.Equal(New Point2d(500050, 4982040), PlnLst(1).GetPoint2dAt(2))
            Assert.Equal("Road", SupExtEntity.GetExtended(PlnLst(0))("KIND"))
            Dim Pnt = Entities(Of DBPoint)(Trn).Single()
            Assert.Equal(New Point3d(500020.5, 4982500.25, 0), Pnt.Position)
            Assert.Equal("Well", SupExtEntity.GetExtended(Pnt)("KIND"))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilImpReadsALineOfAGmlWrittenOneCoordinatePairALine()
        HostTest.NewDrawing()
        Dim GmlFil As String = HostTest.TempFile("Road.gml", "<gml:FeatureCollection xmlns:gml=""http://www.opengis.net/gml""><gml:featureMember><Road>",
                                                  "<gml:LineString><gml:coordinates>500000,4982950.5", "  500100,4983000</gml:coordinates></gml:LineString>",
                                                  "</Road></gml:featureMember></gml:FeatureCollection>")
        ImportFile(GmlFil)
        Using Trn = Db().TransactionManager.StartTransaction()
            Assert.Equal(New Point2d(500100, 4983000), Entities(Of Polyline)(Trn).Single().GetPoint2dAt(1))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilImpReadsTheBreaklinesOfAnFltWithTheirDescriptions()
        HostTest.NewDrawing()
        ' Each breakline starts at a line marked S; the first carries a description. The file ends its lines with CR LF, then with LF alone.
        For Each NewLin As String In {vbCrLf, vbLf}
            ImportFile(PrjTest.TempFile(".flt", String.Join(NewLin, "# Autodesk User Defined Breakline File", "S100 200 10 Ridge top", " -150 250 11", "S300 200 12", " 350 250 13", "")))
        Next
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Lins = Entities(Of Polyline3d)(Trn)
            Assert.Equal({"Ridge top", "", "Ridge top", ""}, Lins.Select(Function(P) String.Join(",", SupExtEntity.GetExtended(P, "DSMW_XDATA").Values)))
            ' A vertex west of the origin stays on its breakline.
            Assert.Equal(New Point3d(-150, 250, 11), Lins(0).EndPoint)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilImpReadsTheRouteTrackAndWaypointOfAGpxWithTheirNames()
        HostTest.NewDrawing()
        ' A route of two points, a track of two climbing segments and a waypoint with two links.
        Dim GpxFil As String = HostTest.TempFile("Walk.gpx", "<gpx version=""1.1"" creator=""Test"" xmlns=""http://www.topografix.com/GPX/1/1"">",
                                                  "<wpt lat=""45.5"" lon=""-122.5""><name>Gate</name><link href=""http://a.example/1""/><link href=""http://a.example/2""/></wpt>",
                                                  "<rte><name>Road</name><rtept lat=""45.1"" lon=""-122.1""/><rtept lat=""45.2"" lon=""-122.2""/></rte>",
                                                  "<trk><name>Hike</name><trkseg><trkpt lat=""45.3"" lon=""-122.3""><ele>20</ele></trkpt><trkpt lat=""45.4"" lon=""-122.4""><ele>25</ele></trkpt></trkseg>",
                                                  "<trkseg><trkpt lat=""45.4"" lon=""-122.4""><ele>25</ele></trkpt><trkpt lat=""45.45"" lon=""-122.45""><ele>30</ele></trkpt></trkseg></trk>",
                                                  "</gpx>")
        ImportFile(GpxFil)
        Using Trn = Db().TransactionManager.StartTransaction()
            Assert.Equal("Road", SupExtEntity.GetExtended(Entities(Of Polyline)(Trn).Single(), "DSMW_XDATA")("name"))
            Assert.Equal({"Hike", "Hike"}, Entities(Of Polyline3d)(Trn).Select(Function(P) SupExtEntity.GetExtended(P, "DSMW_XDATA")("name")))
            ' The waypoint comes in as a point symbol carrying the file's name.
            Assert.Equal("Walk", SupExtEntity.GetExtended(Entities(Of BlockReference)(Trn).Single(), "DSMW_XDATA")("FILE"))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilImpReadsGeoJsonLinesWithEmptyOrNoPropertiesAndThePointBetween()
        NewDrawingIn("UTM84-10N")
        ' A line with empty properties, a point with its kind, and a polygon with null properties, last in the file.
        Dim JsnFil As String = HostTest.TempFile("Site.geojson", "{""type"": ""FeatureCollection"", ""features"": [",
                                                  "{""type"": ""Feature"", ""geometry"": {""type"": ""LineString"", ""coordinates"": [[-123.0, 45.0], [-123.0, 45.01]]}, ""properties"": {}},",
                                                  "{""type"": ""Feature"", ""geometry"": {""type"": ""Point"", ""coordinates"": [-123.0, 45.0]}, ""properties"": {""kind"": ""Gate""}},",
                                                  "{""type"": ""Feature"", ""geometry"": {""type"": ""Polygon"", ""coordinates"": [[[-123.0, 45.0], [-122.99, 45.0], [-122.99, 45.01], [-123.0, 45.0]]]}, ""properties"": null}]}")
        ImportFile(JsnFil)
        Using Trn = Db().TransactionManager.StartTransaction()
            Assert.Equal({2, 3}, Entities(Of Polyline)(Trn).Select(Function(P) P.NumberOfVertices).OrderBy(Function(N) N))
            Assert.Equal("GATE", SupExtEntity.GetExtended(Entities(Of DBPoint)(Trn).Single(), "DSMW_XDATA")("KIND"))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilExtDrawsTheExtentsOfEachMapFileWithItsName()
        HostTest.NewDrawing()
        Dim BlnFil As String = PrjTest.TempFile(".bln", "3,1" & vbCrLf & "100,200" & vbCrLf & "150,260" & vbCrLf & "120,210" & vbCrLf &
                                                         "2,1" & vbCrLf & "90,230" & vbCrLf & "95,240" & vbCrLf)
        Dim OutTxt As String = HostTest.Echoed(
            Sub() HostTest.WhileShown(Of Windows.Forms.Form)(Sub() GenCmdUtils.FileExtents(), Sub(Dlg) ChooseFiles(Dlg, BlnFil)))
        AssertHas("\] Extents: 90\.000,200\.000 To 150\.000,260\.000", OutTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            ' Only the outline and its label join the drawing, not the file's lines.
            Dim Pln = Entities(Of Polyline)(Trn).Single()
            Assert.True(Pln.Closed OrElse Pln.StartPoint.IsEqualTo(Pln.EndPoint))
            Assert.Equal(New Point3d(90, 200, 0), Pln.GeometricExtents.MinPoint)
            Assert.Equal(New Point3d(150, 260, 0), Pln.GeometricExtents.MaxPoint)
            Dim Txt = Entities(Of MText)(Trn).Single()
            Assert.Equal(IO.Path.GetFileName(BlnFil), Txt.Contents)
            Assert.Equal(New Point3d(120, 230, 0), Txt.Location)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilPubPublishesTheLayersPolylinesToKmlThatMapFilImpReadsBack()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Pline("500000,4982950.4", "500000,4983950.4", "501000,4983950.4")
        Using Trn = Db().TransactionManager.StartTransaction()
            SupExtEntity.SetExtended(Trn.GetObject(HostTest.ModelSpaceIds().Single(), OpenMode.ForWrite), New Dictionary(Of String, String) From {{"OWNER", "Smith"}})
            Trn.Commit()
        End Using
        RegSet("MapFilPub", "OutKml", True, "OutLea", False, "OutGmp", False, "KmlAsc", True, "KmlZip", False, "GeoUsd", False, "GeoUsl", True, "LstSet", "", "ShoNow", False)
        Dim KmlFil As String = ""
        Dim Msgs = HostTest.WhileShown(Of MapPublish)(
            Sub()
                Using Frm As New MapPublish()
                    IcApp.ShowModalDialog(Frm)
                End Using
            End Sub,
            Sub(Frm)
                KmlFil = Frm.FilNam.Text
                ' Begin, geometry (the layers), KML options, finish.
                For StpIdx As Integer = 1 To 4
                    Frm.PrgFor.PerformClick()
                Next
            End Sub)
        ' Beside the drawing, named for it.
        Assert.Equal(DirNam, IO.Path.GetDirectoryName(KmlFil.Replace("\", "/")))
        Assert.Equal(".kml", IO.Path.GetExtension(KmlFil))
        Dim KmlTxt As String = IO.File.ReadAllText(KmlFil)
        ' The line in longitude, latitude: on the central meridian at latitude 45, then 1 km north and east.
        AssertHas("<coordinates>\s+-123,44\.99999\d*\s+-123,45\.0090\d*\s+-122\.98731\d*,45\.0090\d*\s+</coordinates>", KmlTxt)
        ' The line's data is a row of its placemark's description, and no table row stands in the document itself.
        AssertHas("(?s)<description><!\[CDATA\[<table>.*OWNER:</td><td><b>Smith</b>.*</description>", KmlTxt)
        Assert.Empty(XDocument.Parse(KmlTxt).Descendants().Where(Function(Elm) Elm.Name.LocalName = "tr"))

        NewDrawingIn("UTM84-10N")
        ImportFile(KmlFil, Sub(Frm) Frm.PrcGrd.Item(2, 0).Value = "LL84")
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Pln = Entities(Of Polyline)(Trn).Single()
            Assert.Equal(3, Pln.NumberOfVertices)
            Assert.Equal(500000.0, Pln.GetPoint2dAt(0).X, 3)
            Assert.Equal(4982950.4, Pln.GetPoint2dAt(0).Y, 3)
            Assert.Equal(501000.0, Pln.GetPoint2dAt(2).X, 3)
            Assert.Equal(4983950.4, Pln.GetPoint2dAt(2).Y, 3)
            Trn.Commit()
        End Using
    End Sub

    <Theory>
    <InlineData("OutLea", "L\.marker\(\[45\.0090\d*,-122\.98731\d*\],\{\s+icon: L\.icon\(\{iconUrl: 'Icons\\\\tree\.png'\}\)\s+\}\)\.addTo\(map\);")>
    <InlineData("OutGmp", "new google\.maps\.Marker\(\{\s+position: new google\.maps\.LatLng\(45\.0090\d*,-122\.98731\d*\),\s+icon: 'Icons\\\\tree\.png'\s+\}\);\s+MrkObj\.setMap\(map\);")>
    Public Sub MapFilPubWritesABlockOfTheBlockGridAsAMarkerOfTheWebPage(OutOpt As String, MrkPat As String)
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim BlkDef As New BlockTableRecord With {.Name = "Tree"}
            CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForWrite), BlockTable).Add(BlkDef) : Trn.AddNewlyCreatedDBObject(BlkDef, True)
            Dim Cir As New Circle(Point3d.Origin, Vector3d.ZAxis, 1) : BlkDef.AppendEntity(Cir) : Trn.AddNewlyCreatedDBObject(Cir, True)
            Dim Ms As BlockTableRecord = Trn.GetObject(Db().ModelSpaceId, OpenMode.ForWrite)
            Dim Tre As New BlockReference(New Point3d(501000, 4983950.4, 0), BlkDef.ObjectId)
            Ms.AppendEntity(Tre) : Trn.AddNewlyCreatedDBObject(Tre, True)
            Trn.Commit()
        End Using
        ' The block grid as the last settings file left it: the tree block shown by an icon beside the page.
        Dim SetFil As String = IO.Path.Combine(DirNam, "Icons.txt")
        IO.File.WriteAllText(SetFil, "MapPublish KML Settings 1.0" & vbCrLf & "1" & vbCrLf & String.Join(ChrW(166), "Tree", "Icons\tree.png", "1", "False") & vbCrLf, System.Text.Encoding.Default)
        RegSet("MapFilPub", "OutKml", False, "OutLea", OutOpt = "OutLea", "OutGmp", OutOpt = "OutGmp", "GmpKey", "Key", "GeoUsd", False, "GeoUsl", True, "LeaBak", "<None>", "LstSet", SetFil, "ShoNow", False)
        Dim PagFil As String = IO.Path.Combine(DirNam, "Drawing.htm")
        HostTest.WhileShown(Of MapPublish)(
            Sub()
                Using Frm As New MapPublish()
                    IcApp.ShowModalDialog(Frm)
                End Using
            End Sub,
            Sub(Frm)
                Frm.FilNam.Text = PagFil
                ' Begin, geometry, (Leaflet,) web page, finish.
                For StpIdx As Integer = 1 To If(OutOpt = "OutLea", 5, 4)
                    Frm.PrgFor.PerformClick()
                Next
            End Sub)
        Dim PagTxt As String = IO.File.ReadAllText(PagFil)
        ' The page's script draws the block as a marker with its icon, in the script's own language.
        Assert.DoesNotContain("<Placemark>", PagTxt)
        AssertHas(MrkPat, PagTxt)
    End Sub

    <Fact>
    Public Sub MapShpManImportsTheShapefilesOfTheImportFolderWithTheirData()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        IO.Directory.CreateDirectory(IO.Path.Combine(DirNam, "Import"))
        ' The input: two lines and a spot written to shapefiles in the drawing's Import folder, then erased.
        Pline("500000,4982950.4", "500000,4983950.4")
        Pline("500100,4982950.4", "500200,4983000", "500300,4982950.4")
        CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(500050, 4983000, 12.5)))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim MapExp As New MapFile With {.Entities = Entities(Of Entity)(Trn)}
            MapExp.Export(IO.Path.Combine(DirNam, "Import", "Roads.shp"))
            For Each Ent As Entity In Entities(Of Entity)(Trn)
                Ent.UpgradeOpen() : Ent.Erase()
            Next
            Trn.Commit()
        End Using
        Dim RowTxt As String = ""
        HostTest.WhileShown(Of MapShapeMan)(Sub() PntTest.Shown(New MapShapeMan()),
            Sub(Frm)
                Frm.ImpFil.PerformClick()
                Dim Row = Frm.ImpGrd.Rows(0)
                RowTxt = CStr(Row.Cells(Frm.FilCol.Index).Value) & " " & CStr(Row.Cells(Frm.CntCol.Index).Value) & " " & CStr(Row.Cells(Frm.DrwCol.Index).Value)
                ' The spot comes in as a survey point described by its record's elevation field.
                Frm.ImpGrd.Rows(1).Cells(Frm.DrwCol.Index).Value = "CogoPoint" : Frm.ImpGrd.Rows(1).Cells(Frm.PrpCol.Index).Value = "Description:[_ELEV_]"
                Frm.ImpPrc.PerformClick()
            End Sub)
        Assert.Equal("ROADS_L2 2 Polyline2d", RowTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim PlnLst = Entities(Of Polyline)(Trn).OrderBy(Function(P) P.NumberOfVertices).ToList()
            Assert.Equal({2, 3}, PlnLst.Select(Function(P) P.NumberOfVertices))
            Assert.Equal(New Point2d(500200, 4983000), PlnLst(1).GetPoint2dAt(1))
            ' Each line carries its record of the file (the fields the export wrote) as its object data.
            Dim DatDic = EntityData.GetDataDict(PlnLst(0).ObjectId, EntityData.TableList(PlnLst(0).ObjectId).Single())
            Assert.Equal("0", DatDic("_ELEV_"))
            Trn.Commit()
        End Using
        Assert.Equal("12.5", Points.GetAll().Single().RawDescription)
    End Sub

    <Fact>
    Public Sub MapShpManExportsAGroupToAShapefileWithItsPropertyFields()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        IO.Directory.CreateDirectory(IO.Path.Combine(DirNam, "Export"))
        Pline("500100,4982950.4", "500200,4983000", "500300,4982950.4")
        ' A group named with its shape type: 3, polylines.
        Using Trn = Db().TransactionManager.StartTransaction()
            SupExtGroup.AddObjectIds(SupExtGroup.GroupAdd("ROADS (3)"), Entities(Of Polyline)(Trn).Select(Function(P) P.ObjectId).ToList())
            Trn.Commit()
        End Using
        HostTest.WhileShown(Of MapShapeMan)(Sub() PntTest.Shown(New MapShapeMan()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.TabExp
                Frm.ExpCbo.Text = "Group Name"
                Frm.ExpCol.PerformClick()
                Frm.ExpPrc.PerformClick()
            End Sub)
        ' The polyline's properties, all checked at first, are its fields, their names cut to dBase's 10 characters.
        Using Shp As New ShapeFile
            Shp.Open(IO.Path.Combine(DirNam, "Export", "ROADS.shp"))
            Assert.Equal(1UI, Shp.Count)
            Assert.Equal({"Handle", "Area", "Closed", "ConstantWi", "Elevation", "Length", "NumberOfVe", "Plinegen", "Thickness", "Layer"}, Shp.FieldList.Select(Function(F) F.FldNam))
            Dim RecDic As Dictionary(Of String, String) = Shp.ReadData(0)
            Assert.Equal("223.25017357183", RecDic("Length"))
            Assert.Equal("0", RecDic("Layer"))
            ' Fields past 10 characters hold the values of the properties they are cut from.
            Assert.Equal("0", RecDic("ConstantWi"))
            Assert.Equal("3", RecDic("NumberOfVe"))
        End Using
    End Sub

    <Fact>
    Public Sub MapShpManKeepsTheGroupChoiceForTheNextTime()
        HostTest.NewDrawing()
        Dim Shown As Func(Of Boolean, Boolean) =
            Function(SetTo)
                Dim WasChk As Boolean
                HostTest.WhileShown(Of MapShapeMan)(Sub() PntTest.Shown(New MapShapeMan()),
                    Sub(Frm)
                        WasChk = Frm.ImpGrp.Checked
                        Frm.ImpGrp.Checked = SetTo
                        Frm.Close()
                    End Sub)
                Return WasChk
            End Function
        Shown(False)
        Assert.False(Shown(True))
        Assert.True(Shown(True))
    End Sub

    <Fact>
    Public Sub MapShpManZoomExtentsShowsTheWholeReviewedFileAgain()
        NewDrawingIn("UTM84-10N")
        Dim DirNam As String = DrawingInTempFolder()
        Pline("500000,4982950.4", "500100,4983000", "500300,4982950.4")
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim MapExp As New MapFile With {.Entities = Entities(Of Entity)(Trn)}
            MapExp.Export(IO.Path.Combine(DirNam, "Roads.shp"))
            Trn.Commit()
        End Using
        ' The pixels of the review view not in its background colour.
        Dim Drawn As Func(Of Windows.Forms.Panel, Integer) =
            Function(Vue)
                Dim Bmp As Drawing.Bitmap = CType(Vue.BackgroundImage, Drawing.Bitmap)
                Dim Cnt As Integer = 0
                For X As Integer = 0 To Bmp.Width - 1
                    For Y As Integer = 0 To Bmp.Height - 1
                        If Bmp.GetPixel(X, Y).ToArgb() <> Vue.BackColor.ToArgb() Then Cnt += 1
                    Next
                Next
                Return Cnt
            End Function
        Dim Shown, Away, Back As Integer
        HostTest.WhileShown(Of MapShapeMan)(Sub() PntTest.Shown(New MapShapeMan()),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.TabRev
                ' Mono lays the tab out with the view split at its top; a user drags the splitter down.
                Frm.RevSpl.SplitterDistance = 300
                ' The folder dialog opens in the drawing's folder.
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.RevFol.PerformClick(), AddressOf ClickOk)
                Frm.RevFil.SelectedIndex = 0
                Shown = Drawn(Frm.DwgVue)
                ' A window away from the file, as a zoom elsewhere leaves it.
                DotNetSupp.GenPanel.SetWindow(Frm.DwgVue, 0, 0, 10, 10)
                DotNetSupp.GenPanel.RedrawAll(Frm.DwgVue)
                Away = Drawn(Frm.DwgVue)
                Frm.VueExt.PerformClick()
                Back = Drawn(Frm.DwgVue)
            End Sub)
        Assert.True(Shown > 0)
        Assert.Equal(0, Away)
        Assert.Equal(Shown, Back)
    End Sub

    <Fact>
    Public Sub MapFilGdbExportsPointsLinesAndClosedLinesWithTheirDataToAFileGdb()
        NewDrawingIn("UTM84-10N")
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Ms As BlockTableRecord = Trn.GetObject(Db().ModelSpaceId, OpenMode.ForWrite)
            Dim Pnt As Entity = Trn.GetObject(Ms.AddPoint(New Point3d(500050, 4983000, 12.5)), OpenMode.ForWrite)
            SupExtEntity.SetExtended(Pnt, New Dictionary(Of String, String) From {{"NAME", "Well"}, {"DEPTH", "30.5"}})
            Dim Lin As Entity = Ms.AddLwPolyline(New List(Of Point3d) From {New Point3d(500000, 4982950.4, 0), New Point3d(500000, 4983950.4, 0)})
            Dim Lot As Entity = Ms.AddLwPolyline(New List(Of Point3d) From {New Point3d(500100, 4983000, 5), New Point3d(500200, 4983000, 5), New Point3d(500200, 4983100, 5), New Point3d(500100, 4983000, 5)})
            SupExtEntity.SetExtended(Lot, New Dictionary(Of String, String) From {{"OWNER", "Smith"}})
            ' A block insert goes out as a point (SURVEY_BI); a line on layer 0, a type with no table, is left out.
            Dim BlkDef As New BlockTableRecord With {.Name = "Tree"}
            CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForWrite), BlockTable).Add(BlkDef) : Trn.AddNewlyCreatedDBObject(BlkDef, True)
            Dim Cir As New Circle(Point3d.Origin, Vector3d.ZAxis, 1) : BlkDef.AppendEntity(Cir) : Trn.AddNewlyCreatedDBObject(Cir, True)
            Dim Tre As New BlockReference(New Point3d(500080, 4983020, 3), BlkDef.ObjectId)
            Ms.AppendEntity(Tre) : Trn.AddNewlyCreatedDBObject(Tre, True)
            Ms.AddLine(New Point3d(500000, 4982000, 0), New Point3d(500010, 4982000, 0))
            ' Tables are named for the layer and the type: SURVEY_PT, SURVEY_PL, SURVEY_PG, SURVEY_BI.
            Dim LayId As ObjectId = SupExtDatabase.LayerAdd(Db(), "Survey")
            Pnt.LayerId = LayId : Lin.LayerId = LayId : Lot.LayerId = LayId : Tre.LayerId = LayId
            Trn.Commit()
        End Using
        Dim GdbFol As String = IO.Path.Combine(HostTest.TempDir(), "Survey.gdb")
        ' Driven once its load, which unpacks the helpers, is over.
        HostTest.ShownDriven(New MapFileGdb(),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.ExpPag
                HostTest.Answer("ALL")
                Frm.ExpSel.PerformClick()
                Frm.FilFol.Text = GdbFol
                Frm.Accept.PerformClick()
            End Sub)
        ' One feature class a table, in the drawing's system, with the entity data as fields.
        Dim PntInf As String = SurFileTests.Gdal("ogrinfo", "-ro -al """ & GdbFol & """ SURVEY_PT")
        AssertHas("Geometry: 3D Point\s+Feature Count: 1\s", PntInf)
        AssertHas("ID\[""EPSG"",32610\]\]\s", PntInf)
        AssertHas("NAME \(String\) = Well\s+DEPTH \(Real\) = 30.5\s+POINT Z \(500050 4983000 12.5\)", PntInf)
        AssertHas("Geometry: 3D Multi Line String\s+Feature Count: 1\s[\s\S]*LINESTRING Z \(\(500000.0* 4982950.4\d* 0,500000.0* 4983950.4\d* 0\)\)", SurFileTests.Gdal("ogrinfo", "-ro -al """ & GdbFol & """ SURVEY_PL"))
        AssertHas("Geometry: 3D Multi Polygon\s+Feature Count: 1\s[\s\S]*OWNER \(String\) = Smith\s+MULTIPOLYGON Z \(\(\(500100 4983000 5,", SurFileTests.Gdal("ogrinfo", "-ro -al """ & GdbFol & """ SURVEY_PG"))
        AssertHas("Geometry: 3D Point\s+Feature Count: 1\s[\s\S]*POINT Z \(500080 4983020 3\)", SurFileTests.Gdal("ogrinfo", "-ro -al """ & GdbFol & """ SURVEY_BI"))
    End Sub

    <Fact>
    Public Sub MapFilGdbImportsAFileGdbThatOgr2OgrWroteFromGeoJsonWithItsData()
        Dim DirNam As String = HostTest.TempDir()
        Dim GdbFol As String = IO.Path.Combine(DirNam, "Site.gdb")
        ' A point and a polygon in UTM zone 10N, each a feature class of the .gdb.
        For Each LayDat As String() In {({"Gates", "{""type"":""Point"",""coordinates"":[500050,4983000,12.5]}", "{""NAME"":""North"",""WIDTH"":4.5}"}),
                                        ({"Lots", "{""type"":""Polygon"",""coordinates"":[[[500100,4983000,5],[500200,4983000,5],[500200,4983100,5],[500100,4983000,5]]]}", "{""OWNER"":""Smith""}"})}
            Dim JsnFil As String = IO.Path.Combine(DirNam, LayDat(0) & ".geojson")
            IO.File.WriteAllText(JsnFil, "{""type"":""FeatureCollection"",""features"":[{""type"":""Feature"",""geometry"":" & LayDat(1) & ",""properties"":" & LayDat(2) & "}]}")
            SurFileTests.Gdal("ogr2ogr", "-overwrite -f OpenFileGDB """ & GdbFol & """ """ & JsnFil & """ -nln " & LayDat(0) & " -a_srs EPSG:32610")
        Next
        NewDrawingIn("UTM84-10N")
        Dim RowTxt As String = ""
        HostTest.ShownDriven(New MapFileGdb(),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.ImpPag
                Frm.FilFol.Text = GdbFol
                ' The folder dialog opens at the folder typed; its OK reads the .gdb.
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.FilSel.PerformClick(), AddressOf ClickOk)
                RowTxt = String.Join(" | ", Frm.ImpGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Select(Function(R) String.Join(" ", R.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Skip(1).Select(Function(C) CStr(C.Value)))).OrderBy(Function(T) T))
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Equal("Gates Point 32610 UTM84-10N | Lots Polygon 32610 UTM84-10N", RowTxt)
        ' Each on a layer named for its feature class, with its fields as entity data.
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Pnt As DBPoint = Entities(Of DBPoint)(Trn).Single()
            HostTest.Near(New Point3d(500050, 4983000, 12.5), Pnt.Position)
            Assert.Equal("Gates", Pnt.Layer)
            Assert.Equal("NAME=North WIDTH=4.5", String.Join(" ", SupExtEntity.GetExtended(Pnt, "DSMW_XDATA").Select(Function(Kv) Kv.Key & "=" & Kv.Value)))
            Dim Lot As Polyline = Entities(Of Polyline)(Trn).Single()
            Assert.True(Lot.Closed)
            Assert.Equal({"500100,4983000", "500200,4983000", "500200,4983100"}, Enumerable.Range(0, Lot.NumberOfVertices).Select(Function(I) Lot.GetPoint2dAt(I).X & "," & Lot.GetPoint2dAt(I).Y).OrderBy(Function(T) T))
            Assert.Equal(5.0, Lot.Elevation)
            Assert.Equal("Smith", SupExtEntity.GetExtended(Lot, "DSMW_XDATA")("OWNER"))
            Trn.Commit()
        End Using
    End Sub
End Class
