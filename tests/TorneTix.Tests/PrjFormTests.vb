Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Prj jobs that open a form, driven as the user drives them.</summary>
Public Class PrjFormTests

    ''' <summary>
    ''' Runs the spreadsheet conversion form to its Accept click and expects exactly one message,
    ''' the job's own not-ready text. Msgs is filled only inside the form callback, so if it is
    ''' still Nothing here, the click never ran.
    ''' </summary>
    <Fact>
    Public Sub PrjExlPrcFindsNoRunningExcel()
        NewDrawingIn("UTM84-10N")
        Dim Msgs As List(Of String) = Nothing
        HostTest.WhileShown(Of PrjExcelParse)(
            Sub() IcApp.ShowModalDialog(New PrjExcelParse()),
            Sub(Frm)
                Frm.SrcTxt.Text = "UTM84-10N" : Frm.TarTxt.Text = "LL84"
                Frm.SrcNor.Text = "B" : Frm.SrcEas.Text = "A" : Frm.TarNor.Text = "D" : Frm.TarEas.Text = "C"
                Frm.RowBeg.Text = "2" : Frm.RowEnd.Text = "3"
                Msgs = HostFileDialog.FileDialogAnswered(Sub() Frm.Accept.PerformClick())
            End Sub)
        ' The job attaches to a running Excel only (GetObject), which Mono never finds: the code's own message.
        Assert.Equal({"Excel Does Not Appear Ready"}, Msgs)
    End Sub

    ''' <summary>
    ''' Draws a latitude and longitude grid over a 2 km square window in a UTM zone 10 drawing, then
    ''' checks the meridian, parallel and label counts and one meridian's placement.
    ''' </summary>
    <Fact>
    Public Sub PrjAltGrdDrawsTheLatitudeAndLongitudeLinesCrossingTheWindow()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjAltGrd", "CrdLft", True, "CrdBot", True, "CrdTop", False, "CrdRgt", False, "DrwTic", False, "LayNam", "ALT-GRID", "LayLok", False)
        Dim Msgs = HostTest.WhileShown(Of PrjAltGrid)(
            Sub() IcApp.ShowModalDialog(New PrjAltGrid()),
            Sub(Frm)
                Frm.SysNam.Text = "LL84"
                Frm.LowEas.Text = "499000" : Frm.LowNor.Text = "4982000"
                Frm.HghEas.Text = "501000" : Frm.HghNor.Text = "4984000"
                ' At latitude 45 a degree of longitude is about 78.7 km, so 1000 m either side of
                ' easting 500000 is about 0.0127 degrees. An interval of 0.01 then takes in the
                ' three meridians and one parallel named below.
                Frm.HorInt.Text = "0.01" : Frm.VerInt.Text = "0.01"
                ' Two decimals give the seconds their ".00" in the labels asserted further down.
                Frm.DecFld.Value = 2
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Trn = Db().TransactionManager.StartTransaction()
            ' The window spans longitudes -123.013 to -122.987 and latitudes 44.992 to 45.010:
            ' meridians -123.01, -123.00, -122.99 and the parallel 45.00.
            Dim PlnLst = Entities(Of Polyline)(Trn)
            ' Three meridians and one parallel make four polylines; the MText count below is four
            ' as well.
            Assert.Equal(4, PlnLst.Count)
            ' Longitude -123 is zone 10's central meridian, so it projects to easting 500000
            ' exactly and its line can be picked by X at both ends. Its Y range must equal the
            ' window's northings, 4982000 to 4984000.
            Dim Mer = PlnLst.Single(Function(P) Math.Abs(P.StartPoint.X - 500000) < 0.01 AndAlso Math.Abs(P.EndPoint.X - 500000) < 0.01)
            Assert.Equal(4982000.0, Math.Min(Mer.StartPoint.Y, Mer.EndPoint.Y), 2)
            Assert.Equal(4984000.0, Math.Max(Mer.StartPoint.Y, Mer.EndPoint.Y), 2)
            Dim TxtLst = Entities(Of MText)(Trn).Select(Function(M) M.Contents).ToList()
            Assert.Equal(4, TxtLst.Count)
            Assert.Contains("123°00'00.00"" W", TxtLst)
            Assert.Contains("45°00'00.00"" N", TxtLst)
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>
    ''' Lists two points in LL84, edits point 1's longitude in the grid and pushes the edit back,
    ''' checking that only point 1 moves.
    ''' </summary>
    <Fact>
    Public Sub PrjAltLstListsPointsInTheAlternateSystemAndMovesAnEditedOne()
        NewDrawingIn("UTM84-10N")
        ' Point 1 sits on zone 10's central meridian at latitude 45 (northing 4982950.4); point 2
        ' is 1000 m due north of it.
        AddSurveyPoints("1,4982950.4,500000,100", "2,4983950.4,500000,100")
        RegSet("PrjAltLst", "AltSys", "LL84")
        Dim LatTxt As String = "", UpdOn As Boolean = False
        HostTest.WhileShown(Of PrjAltList)(
            Sub() IcApp.ShowModalDialog(New PrjAltList()),
            Sub(Frm)
                HostTest.Answer("All")
                Frm.PntSel.PerformClick()
                ' Rows are matched by the text in column 0, so the test does not depend on the
                ' grid's row order.
                Dim Row As Windows.Forms.DataGridViewRow = Frm.PntGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().First(Function(R) CStr(R.Cells(0).Value) = "1")
                LatTxt = CStr(Row.Cells(Frm.AltNor.Index).Value) & " " & CStr(Row.Cells(Frm.AltEas.Index).Value)
                ' Point 1 is moved 0.001 degrees east.
                Row.Cells(Frm.AltEas.Index).Value = "-122.99900000"
                ' The update button's state is read after the cell edit, so the assertion shows an
                ' edit is enough to enable it.
                UpdOn = Frm.PntUpd.Enabled
                Frm.PntUpd.PerformClick()
            End Sub)
        Assert.Equal("45.00000000 -123.00000000", LatTxt)
        Assert.True(UpdOn)
        Dim SvyPnt As SurveyPoint = Points.GetPoint("1")
        ' At latitude 45, 0.001 degrees of longitude is about 0.001 × 78.8 km = 78.8 m, giving
        ' easting 500000 + 78.8 = 500078.8. Northing and elevation stay as they were.
        Assert.Equal(500078.8, SvyPnt.Easting, 1)
        Assert.Equal(4982950.4, SvyPnt.Northing, 1)
        Assert.Equal(100.0, SvyPnt.Elevation, 3)
        ' Point 2 was never edited, so its northing must come back untouched.
        Assert.Equal(4983950.4, Points.GetPoint("2").Northing, 3)
    End Sub

    ''' <summary>
    ''' Queries a pipe-delimited names file by name and state, then draws a marker for the one match
    ''' with its attributes filled from the file's columns.
    ''' </summary>
    <Fact>
    Public Sub PrjGnsQueFindsFeaturesOfTheNamesFileAndMarksThem()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjGnsQue", "FilNam", "", "DwgChk", False)
        ' The header names the columns; the three rows differ just enough for the name filter and
        ' the state filter each to drop one row.
        Dim GnsFil As String = PrjTest.TempFile(".txt",
            "FEATURE_ID|FEATURE_NAME|FEATURE_CLASS|STATE_ALPHA|STATE_NUMERIC|COUNTY_NAME|PRIM_LAT_DEC|PRIM_LONG_DEC|ELEV_IN_M|ELEV_IN_FT" & vbLf &
            "1|Mill Creek|Stream|OR|41|Marion|45.0|-123.0|50|164" & vbLf &
            "2|Mill Hill|Summit|OR|41|Marion|45.01|-123.01|300|984" & vbLf &
            "3|Oak Creek|Stream|WA|53|Clark|45.7|-122.6|20|66" & vbLf)
        Dim ResTxt As String = ""
        HostTest.WhileShown(Of PrjGnisQuery)(
            Sub() IcApp.ShowModalDialog(New PrjGnisQuery()),
            Sub(Frm)
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.FilSel.PerformClick(), Sub(Dlg) ChooseFiles(Dlg, GnsFil))
                ' Lower-case "creek" still matches "Mill Creek" and "Oak Creek", and Mill Hill
                ' fails the name. Choosing OR drops Oak Creek (WA), so one feature is left.
                Frm.FeaNam.Text = "creek"
                Frm.FeaSta.SelectedItem = "OR"
                Frm.QryRun.PerformClick()
                ' The count and first name are read while the grid is still filled, before ResDrw
                ' places the marker.
                ResTxt = Frm.ResCnt.Text & " " & CStr(Frm.ResGrd.Rows(0).Cells(Frm.NamCol.Index).Value)
                Frm.ResDrw.PerformClick()
            End Sub)
        Assert.Equal("(1) Features Mill Creek", ResTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Mrk = Entities(Of BlockReference)(Trn).Single()
            ' The match lies at -123, 45, the same place as the central-meridian points elsewhere
            ' in this class: 500000, 4982950.4.
            Assert.Equal(500000.0, Mrk.Position.X, 2)
            Assert.Equal(4982950.4, Mrk.Position.Y, 1)
            Assert.Equal("Mill Creek", SupExtBlockRef.GetAttributes(Mrk)("TEXT"))
            ' NOTES joins the row's class, county and state in that order, separated by commas.
            Assert.Equal("Stream, Marion, OR", SupExtBlockRef.GetAttributes(Mrk)("NOTES"))
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Picks UTM84-11N in the system picker opened from the form, then checks what the form shows
    ''' and where the accepted choice is stored.
    ''' </summary>
    <Fact>
    Public Sub PrjAltSysSetsTheAlternateSystemPickedFromTheSystemList()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjAltCrd", "AltSys", "LL84", "AltDec", 2)
        Dim PikTxt As String = "", AliTxt As String = ""
        HostTest.WhileShown(Of PrjAltSysSet)(
            Sub() IcApp.ShowModalDialog(New PrjAltSysSet()),
            Sub(Frm)
                HostTest.WhileShown(Of ComSysSelect)(
                    Sub() Frm.SrcSel.PerformClick(),
                    Sub(Sel)
                        Sel.CatLst.SelectedItem = "UTM, WGS84 Datum"
                        Dim Row = Sel.WrkGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().First(Function(R) CStr(R.Cells(0).Value) = "UTM84-11N")
                        Sel.WrkGrd.CurrentCell = Row.Cells(0)
                        ' Read before the picker's Accept, while its fields still describe the
                        ' highlighted row.
                        PikTxt = Sel.SysNum.Text & " " & Sel.EasMin.Text
                        Sel.Accept.PerformClick()
                    End Sub)
                AliTxt = Frm.SysNam.Text & " " & Frm.SysAli.Text & " " & Frm.SysUni.Text
                Frm.DecFld.Value = 3
                Frm.Accept.PerformClick()
            End Sub)
        ' The picker shows the zone's number and its western easting bound.
        AssertHas("^32611 \d{3},\d{3}$", PikTxt)
        ' After the picker closes, the form shows the chosen name, its numeric code 32611 and its
        ' unit.
        Assert.Equal("UTM84-11N 32611 METER", AliTxt)
        ' The choice is written to the registry under PrjAltCrd/AltSys, replacing the LL84 stored
        ' at the start.
        Assert.Equal("UTM84-11N", CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltSys", "")))
        ' The application's current alternate system and decimals follow the dialog as well, with
        ' 3 from DecFld.
        Assert.Equal("UTM84-11N", AppSupport.AppAltSys)
        Assert.Equal(3, AppSupport.AppAltDec)
    End Sub

    ''' <summary>
    ''' Renders the picker's map over a patch of open sea and counts the pixels that differ from the
    ''' background colour. Any coastline segment drawn across the map, such as one joining points on
    ''' either side of the date line, would add to the count.
    ''' </summary>
    <Fact>
    Public Sub ComSysSelectDrawsNoCoastlineAcrossTheMapFromTheDateLine()
        NewDrawingIn("UTM84-10N")
        Dim Cnt As Integer = -1
        HostTest.WhenIdle(Of ComSysSelect)(Sub() Project.SelectSystem(""),
            Sub(Sel)
                ' The Norwegian Sea north of Iceland, which no coastline crosses.
                DotNetSupp.GenPanel.SetWindow(Sel.DwgVue, -8, 66, 4, 74)
                ' After the redraw, the view's BackgroundImage holds the rendered map read back
                ' below.
                DotNetSupp.GenPanel.RedrawAll(Sel.DwgVue)
                Dim Bmp As Drawing.Bitmap = CType(Sel.DwgVue.BackgroundImage, Drawing.Bitmap)
                Cnt = Enumerable.Range(0, Bmp.Width * Bmp.Height).Count(Function(I) Bmp.GetPixel(I Mod Bmp.Width, I \ Bmp.Width).ToArgb() <> Sel.DwgVue.BackColor.ToArgb())
            End Sub)
        Assert.Equal(0, Cnt)
    End Sub

    ''' <summary>
    ''' Inserts a block built from a CSV's columns at the file's one longitude and latitude,
    ''' checking position, elevation, scale and attribute.
    ''' </summary>
    <Fact>
    Public Sub PrjBlkPlcInsertsABlockAtEachLatitudeLongitudeOfTheFile()
        NewDrawingIn("UTM84-10N")
        Dim CsvFil As String = PrjTest.TempFile(".csv", "NAME,LONGITUDE,LATITUDE,ELEVATION" & vbLf & "Gauge,-123,45,100" & vbLf)
        Dim Msgs = HostTest.WhileShown(Of PrjBlkPlace)(
            Sub() IcApp.ShowModalDialog(New PrjBlkPlace()),
            Sub(Frm)
                HostTest.WhileShown(Of Windows.Forms.Form)(Sub() Frm.FilSel.PerformClick(), Sub(Dlg) ChooseFiles(Dlg, CsvFil))
                ' A block is built from the file's columns; the columns named for positions are taken.
                Frm.BlkBld.PerformClick()
                ' A scale of 2 shows up below as ScaleFactors.X = 2.
                Frm.BlkScl.Text = "2"
                Frm.BlkRot.Text = "0"
                Frm.Accept.PerformClick()
            End Sub)
        ' The drawing has no block when the form opens.
        Assert.Equal(1, Msgs.Count)
        Assert.Contains("No Blocks Found!", Msgs(0))
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Ins = Entities(Of BlockReference)(Trn).Single()
            ' Longitude -123 and latitude 45 give the zone 10 position 500000, 4982950.4. The Z of
            ' 100 comes from the ELEVATION column.
            Assert.Equal(500000.0, Ins.Position.X, 2)
            Assert.Equal(4982950.4, Ins.Position.Y, 1)
            Assert.Equal(100.0, Ins.Position.Z, 3)
            Assert.Equal(2.0, Ins.ScaleFactors.X, 6)
            ' The NAME column's value "Gauge" becomes the insert's NAME attribute.
            Assert.Equal("Gauge", SupExtBlockRef.GetAttributes(Ins)("NAME"))
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Converts typed latitude and longitude lines into zone 10 coordinates and posts them as
    ''' drawing points.
    ''' </summary>
    <Fact>
    Public Sub PrjCnvLlcConvertsLatitudeLongitudeLinesIntoDrawingPoints()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjGenCfg", "LstSrc", "", "LstTar", "")
        Dim GrdTxt As String = ""
        HostTest.WhileShown(Of PrjCnvLatLon)(
            Sub() IcApp.ShowModalDialog(New PrjCnvLatLon()),
            Sub(Frm)
                ' The source is typed as EPSG 4326. ValidateChildren makes the form read the field
                ' before Process, and the assertion below shows it renamed LL84.
                Frm.SrcTxt.Text = "4326" : Frm.TarTxt.Text = "UTM84-10N"
                Frm.ValidateChildren()
                Frm.UseDPD.Checked = True
                ' A blank line between the points is passed over.
                Frm.RawTxt.Text = "1,45,-123,100,GAUGE" & vbCrLf & vbCrLf & "2,45.00898,-123,50,TREE" & vbCrLf
                Frm.PrcDat.PerformClick()
                ' ResGrd(column, row): row 1 holds the second point only because the blank line
                ' made no row of its own. Its northing is 4982950.4 + 997.6 = 4983948.0.
                GrdTxt = Frm.SrcTxt.Text & " " & CDbl(Frm.ResGrd(1, 1).Value).ToString("0.0") & " " & CDbl(Frm.ResGrd(2, 1).Value).ToString("0.0")
                ' With output to the drawing checked, Accept posts the points that the last three
                ' assertions read back by number.
                Frm.OutDwg.Checked = True
                Frm.Accept.PerformClick()
            End Sub)
        ' Typed as an EPSG number, the source becomes its code; 0.00898 degrees north is about 1 km.
        Assert.Equal("LL84 4983948.0 500000.0", GrdTxt)
        Dim SvyPnt As SurveyPoint = Points.GetPoint("1")
        Assert.Equal(4982950.4, SvyPnt.Northing, 1)
        Assert.Equal(500000.0, SvyPnt.Easting, 2)
        Assert.Equal(100.0, SvyPnt.Elevation, 3)
        Assert.Equal("TREE", Points.GetPoint("2").RawDescription)
    End Sub

    ''' <summary>
    ''' Feeds three coordinate entries to the entry form and expects two result rows, since the
    ''' first entry does not parse.
    ''' </summary>
    <Fact>
    Public Sub PrjCrdEntConvertsEachEnteredCoordinateIntoARow()
        HostTest.NewDrawing()
        RegSet("PrjGenCfg", "LstSrc", "LL84", "LstTar", "UTM84-10N")
        RegSet("PrjCrdEnt", "LstEnt", "3")
        Dim RowTxt As New List(Of String)
        HostTest.WhileShown(Of PrjCoordEntry)(
            Sub() IcApp.ShowModalDialog(New PrjCoordEntry()),
            Sub(Frm)
                ' Text that does not read as a number adds no row.
                Frm.EntOne.Text = "4S" : Frm.EntTwo.Text = "-123"
                ' "4S" does not read as a latitude, so this click adds no row; that is why the
                ' final count is 2, not 3.
                Frm.PrcEnt.PerformClick()
                ' Latitude and longitude in decimal degrees, then in degrees, minutes and seconds.
                Frm.EntOne.Text = "45" : Frm.EntTwo.Text = "-123"
                Frm.PrcEnt.PerformClick()
                Frm.Entry6.PerformClick()
                ' In this mode longitude goes in the first box, yet the second row still lists
                ' latitude first. 29.16 seconds is 29.16 / 3600 = 0.0081 degrees, about 900 m
                ' north of 4982950.4, hence a northing of 498385x.
                Frm.EntOne.Text = "-123°00'00""" : Frm.EntTwo.Text = "45°00'29.16"""
                Frm.PrcEnt.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows
                    RowTxt.Add(String.Join(" ", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Select(Function(C) CStr(C.Value))))
                Next
            End Sub)
        AssertHas("^LL84 45\.0000 -123\.0000 UTM84-10N 4982950\.4\d+ 500000\.0000$", RowTxt(0))
        AssertHas("^LL84 45\.0081 -123\.0000 UTM84-10N 498385\d\.\d+ 500000\.0000$", RowTxt(1))
        ' Three Process clicks, one rejected, leave exactly two rows.
        Assert.Equal(2, RowTxt.Count)
    End Sub

    ''' <summary>Saves a drawing holding a line, assigned the system when one is given; returns its file name.</summary>
    Private Shared Function SavedDrawing(FilNam As String, SysCod As String, PntBeg As Point3d, PntEnd As Point3d) As String
        ' Each call starts a new drawing, so the saved file holds only this one line.
        HostTest.NewDrawing()
        ' An empty code leaves the drawing with no system, which the harvest test uses for B.dwg.
        If SysCod.Length > 0 Then Project.DwgCodeSet(SysCod)
        Using Trn = Db().TransactionManager.StartTransaction()
            CadHost.HostCommands.AddToModelSpace(New Line(PntBeg, PntEnd))
            Trn.Commit()
        End Using
        ' Saved after a zoom to extents, so the file's header holds its extents.
        Db().UpdateExt(True)
        ' Saving as the current DWG version overwrites any file of that name.
        Db().SaveAs(FilNam, DwgVersion.Current)
        Return FilNam
    End Function

    ''' <summary>
    ''' Harvests a folder tree of saved drawings three ways in turn, CSV, into the drawing and KML,
    ''' changing only the stored target options between runs.
    ''' </summary>
    <Fact>
    Public Sub PrjDwgHarListsTheDrawingsOfAFolderWithTheirSystemsAndDrawsTheirExtents()
        ' A fresh GUID-named folder keeps files from earlier runs out of the harvest.
        Dim DirNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "PrjDwgHar" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(DirNam, "Sub"))
        SavedDrawing(IO.Path.Combine(DirNam, "A.dwg"), "UTM84-11N", New Point3d(26000, 4982000, 0), New Point3d(28000, 4984000, 0))
        ' B.dwg sits one folder down; its row in the CSV shows that the harvest searches
        ' subfolders too.
        SavedDrawing(IO.Path.Combine(DirNam, "Sub", "B.dwg"), "", New Point3d(100, 100, 0), New Point3d(110, 105, 0))
        NewDrawingIn("UTM84-10N")
        Dim CsvFil As String = IO.Path.Combine(DirNam, "Harvest.csv")
        RegSet("PrjDwgHar", "OptFol", True, "OptFil", False, "TarCsv", True, "TarDwg", False, "TarKml", False, "TarRep", False, "TarRun", False)
        HostTest.WhileShown(Of PrjDwgHarvest)(
            Sub() IcApp.ShowModalDialog(New PrjDwgHarvest()),
            Sub(Frm)
                Frm.FolNam.Text = DirNam
                Frm.TarFil.Text = CsvFil
                Frm.Accept.PerformClick()
            End Sub)
        Dim CsvTxt As String() = IO.File.ReadAllLines(CsvFil)
        ' The columns come in northing-before-easting order, so A's row reads MinNor 4982000,
        ' MinEas 26000, then MaxNor 4984000, MaxEas 28000.
        Assert.Equal("Name,CrdSys,MinNor,MinEas,MinElv,MaxNor,MaxEas,MaxElv,Properties", CsvTxt(0))
        AssertHas("A\.dwg"",""UTM84-11N"",4982000,26000,0,4984000,28000,0,", CsvTxt.Single(Function(L) L.Contains("A.dwg")))
        ' B has no system, so its CrdSys field is an empty quoted string, and its extents come
        ' straight from the line's ends: 100,100 to 110,105 become MinNor 100, MinEas 100, MaxNor
        ' 105, MaxEas 110.
        AssertHas("B\.dwg"","""",100,100,0,105,110,0,", CsvTxt.Single(Function(L) L.Contains("B.dwg")))
        Assert.DoesNotContain("::", CsvTxt(1))

        ' Into the drawing: each drawing's extents, in the drawing's system.
        RegSet("PrjDwgHar", "TarCsv", False, "TarDwg", True)
        HostTest.WhileShown(Of PrjDwgHarvest)(
            Sub() IcApp.ShowModalDialog(New PrjDwgHarvest()),
            Sub(Frm)
                Frm.FolNam.Text = DirNam
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim PlnLst = Entities(Of Polyline)(Trn)
            ' B, with no system, is drawn where it is; A's easting 26 km in zone 11 is near zone 10's central meridian.
            Dim ExtLst = PlnLst.Select(Function(P) P.GeometricExtents).OrderBy(Function(E) E.MinPoint.X).ToList()
            Assert.Equal(2, ExtLst.Count)
            ' Sorted by MinPoint.X, B's untransformed box comes first and A's projected box
            ' second.
            Assert.Equal(100.0, ExtLst(0).MinPoint.X, 6)
            Assert.Equal(105.0, ExtLst(0).MaxPoint.Y, 6)
            Assert.Equal(500262.6, ExtLst(1).MinPoint.X, 1)
            Assert.Equal(4966615.5, ExtLst(1).MaxPoint.Y, 1)
            ' Two MText objects are expected, one count per harvested drawing.
            Assert.Equal(2, Entities(Of MText)(Trn).Count)
            Trn.Commit()
        End Using

        ' To KML: a drawing whose name holds an ampersand; the pushpin takes the declared style.
        IO.File.Copy(IO.Path.Combine(DirNam, "A.dwg"), IO.Path.Combine(DirNam, "Sub", "A&B.dwg"))
        Dim KmlFil As String = IO.Path.Combine(DirNam, "Harvest.kml")
        RegSet("PrjDwgHar", "TarDwg", False, "TarKml", True)
        HostTest.WhileShown(Of PrjDwgHarvest)(
            Sub() IcApp.ShowModalDialog(New PrjDwgHarvest()),
            Sub(Frm)
                Frm.FolNam.Text = DirNam : Frm.TarFil.Text = KmlFil
                Frm.Accept.PerformClick()
            End Sub)
        ' XElement.Load throws on a bare ampersand, so loading the file at all shows the "A&B"
        ' name was written escaped.
        Dim Kml As XElement = XElement.Load(KmlFil)
        Assert.Contains("A&B", Kml.Descendants().Where(Function(E) E.Name.LocalName = "name").Select(Function(E) E.Value))
        ' Assert.All passes on an empty sequence, so this line checks the style of each pushpin
        ' found but not that any exist.
        Assert.All(Kml.Descendants().Where(Function(E) E.Name.LocalName = "styleUrl"), Sub(E) Assert.Equal("#s_ylw-pushpin", E.Value.Trim()))
    End Sub

    ''' <summary>
    ''' Searches for systems containing a coordinate, assigns a picked row, then repeats the search
    ''' with a state plane coordinate.
    ''' </summary>
    <Fact>
    Public Sub PrjFndSysFindsTheSystemsEnclosingACoordinateAndAssignsTheOnePicked()
        HostTest.NewDrawing()
        Dim FndTxt As New List(Of String)
        HostTest.WhileShown(Of PrjFindSystem)(
            Sub()
                ' Disposed when closed: an undisposed tool-strip text box fails in Mono's finalizer at unload.
                Using Frm As New PrjFindSystem()
                    IcApp.ShowModalDialog(Frm)
                End Using
            End Sub,
            Sub(Frm)
                ' A UTM coordinate lies in every zone's area, the filter keeps the NAD83 ones.
                Frm.HorTxt.Text = "500000" : Frm.VerTxt.Text = "4982950"
                Frm.FltTxt.Text = "UTM83*"
                ' The assertions below show ten NAD83 UTM systems whose areas take in this
                ' coordinate.
                Frm.PrcDat.PerformClick()
                FndTxt.Add(Frm.StaLab.Text)
                ' A row picked with no current cell (the search cleared it) is assigned.
                Frm.ResGrd.ClearSelection() : Frm.ResGrd.Rows(1).Selected = True
                Frm.Accept.PerformClick()
                ' Read right after Accept: the selected second row assigned UTM83-11 to the
                ' drawing.
                FndTxt.Add(Project.DwgCodeGet())
                ' A California state plane coordinate in US survey feet, near Sacramento.
                Frm.HorTxt.Text = "6710000" : Frm.VerTxt.Text = "1990000"
                Frm.FltTxt.Text = ""
                Frm.PrcDat.PerformClick()
                ' ResGrd(0, 0) and ResGrd(1, 0) are the first row's name and code; this search
                ' finds one system, CA83-IIIF, whose code is 2227.
                FndTxt.Add(Frm.StaLab.Text & " " & CStr(Frm.ResGrd(0, 0).Value) & " " & CStr(Frm.ResGrd(1, 0).Value))
                Frm.ResGrd.Rows(0).Selected = True
                ' Unlike the first pick, this one also sets the current cell, so both ways of
                ' marking a row are exercised.
                Frm.ResGrd.CurrentCell = Frm.ResGrd(0, 0)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Equal({"Total of (10) Systems Found", "UTM83-11", "Total of (1) Systems Found CA83-IIIF 2227"}, FndTxt)
        Assert.Equal("CA83-IIIF", Project.DwgCodeGet())
    End Sub

    ''' <summary>
    ''' Draws a 1000 m polyline on zone 10's central meridian and transforms it into zone 11,
    ''' checking the form's preview and the moved vertices.
    ''' </summary>
    <Fact>
    Public Sub PrjObjTrnMovesTheDrawingsObjectsIntoTheTargetSystem()
        HostTest.NewDrawing()
        RegSet("PrjObjTrn", "EndPts", False, "EndZom", False, "EndNon", True)
        ' The answers feed PLINE's prompts: two vertices 1000 m apart, then an empty answer to end
        ' the command.
        HostTest.Answer("500000,4982950.4", "500000,4983950.4", "")
        CadHost.HostCommands.Run("PLINE")
        Dim OrgTxt As String = "", AccOn As Boolean = True
        HostTest.WhileShown(Of PrjObjectTran)(
            Sub() IcApp.ShowModalDialog(New PrjObjectTran()),
            Sub(Frm)
                ' Objects picked before the target system is named: nothing to accept yet.
                Frm.TarTxt.Text = "" : Frm.MdlSel.PerformClick()
                AccOn = Frm.Accept.Enabled
                ' "32611" is turned into UTM84-11N when the form validates, as the preview text
                ' below shows.
                Frm.SrcTxt.Text = "UTM84-10N" : Frm.TarTxt.Text = "32611"
                Frm.ValidateChildren()
                Frm.MdlSel.PerformClick()
                ' Read before Accept, so the text shows the form's preview of the moved first
                ' vertex, easting 27108.2.
                OrgTxt = Frm.ObjRes.Text & " " & Frm.TarTxt.Text & " " & Frm.PrjLLE.Text
                Frm.Accept.PerformClick()
            End Sub)
        ' The line on zone 10's central meridian lies 6 degrees west of zone 11's.
        Assert.False(AccOn)
        AssertHas("^\(1\) Objects Selected UTM84-11N 27,?108\.2", OrgTxt)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Pln = Entities(Of Polyline)(Trn).Single()
            ' Zone 11's central meridian is -117, so -123 lies 6 degrees west, giving easting
            ' 27108.2 near the zone's western edge. The northern vertex lands at 27182.5 because
            ' meridians converge.
            Assert.Equal(27108.2, Pln.GetPoint2dAt(0).X, 1)
            Assert.Equal(27182.5, Pln.GetPoint2dAt(1).X, 1)
            ' Longer by the scale factor near the zone's edge.
            Assert.InRange(Pln.Length, 1002.0, 1004.0)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Reprojects a small LandXML file from EPSG 32610 into UTM84-11N under a comma-decimal
    ''' culture, then checks coordinates and which attributes and elements are dropped or added.
    ''' </summary>
    <Fact>
    Public Sub PrjXmlFilWritesTheLandXmlFileProjectedIntoTheTargetSystem()
        HostTest.NewDrawing()
        Dim SrcFil As String = PrjTest.TempFile(".xml",
            "<LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.2"" version=""1.2"">" &
            "<Units><Metric linearUnit=""meter"" areaUnit=""squareMeter"" volumeUnit=""cubicMeter"" angularUnit=""decimal degrees""/></Units>" &
            "<CoordinateSystem name=""WGS 84 / UTM zone 10N""/>" &
            "<Application name=""Other"" desc="""" version=""1"" manufacturer="""" manufacturerURL="""" timeStamp=""""/>" &
            "<CgPoints><CgPoint name=""1"">4982950.4 500000 100</CgPoint></CgPoints>" &
            "<Parcels><Parcel name=""P1"" area=""12.5""><CoordGeom><Line dir=""0"" length=""1000""><Start>4982950.4 500000</Start><End>4983950.4 500000</End></Line></CoordGeom></Parcel></Parcels>" &
            "<Surfaces><Surface name=""S""><Definition surfType=""TIN""><Pnts><P id=""1"">4982950.4 500000 100.5</P></Pnts></Definition></Surface></Surfaces>" &
            "</LandXML>")
        ' The output sits beside the source with the ".out.xml" extension.
        Dim TarFil As String = IO.Path.ChangeExtension(SrcFil, ".out.xml")
        ' Written with a decimal point also where the decimal mark is a comma.
        Dim Cul As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            HostTest.WhileShown(Of PrjLandXmlFile)(
                Sub() IcApp.ShowModalDialog(New PrjLandXmlFile()),
                Sub(Frm)
                    Frm.SrcFil.Text = SrcFil : Frm.TarFil.Text = TarFil
                    Frm.SrcCod.Text = "32610" : Frm.TarCod.Text = "UTM84-11N"
                    Frm.ValidateChildren()
                    Frm.Accept.PerformClick()
                End Sub)
        Finally
            ' The culture is restored before the parsing below, because CDbl reads by the current
            ' culture and would misread "27108.2" under de-DE.
            Threading.Thread.CurrentThread.CurrentCulture = Cul
        End Try
        Dim OutDoc = XDocument.Load(TarFil)
        Dim Lx As XNamespace = "http://www.landxml.org/schema/LandXML-1.2"
        ' The source's CoordinateSystem element is not carried into the output.
        Assert.Null(OutDoc.Root.Element(Lx + "CoordinateSystem"))
        ' CgPoint text is "northing easting elevation", so index 1 is the zone 11 easting and
        ' index 2 the elevation.
        Dim CgpVal As Double() = OutDoc.Descendants(Lx + "CgPoint").Single().Value.Split(" "c).Select(Function(V) CDbl(V)).ToArray()
        Assert.Equal(27108.2, CgpVal(1), 1)
        Assert.Equal(100.0, CgpVal(2), 6)
        Dim LinEle = OutDoc.Descendants(Lx + "Line").Single()
        ' The length attribute is dropped from the reprojected line.
        Assert.Null(LinEle.Attribute("length"))
        ' The line starts at the same point as the CgPoint, so its start northing must equal the
        ' CgPoint's to six places.
        Assert.Equal(CgpVal(0), CDbl(LinEle.Element(Lx + "Start").Value.Split(" "c)(0)), 6)
        ' The parcel's area attribute is dropped as well.
        Assert.Null(OutDoc.Descendants(Lx + "Parcel").Single().Attribute("area"))
        ' A surface definition without elevMin and elevMax gets them.
        Assert.Equal("100.5", OutDoc.Descendants(Lx + "Definition").Single().Attribute("elevMin").Value)
    End Sub

    ''' <summary>
    ''' Shows the cursor-tracking palette as its command does and checks its rows for a typed point,
    ''' its echo at the end of ID, and its refresh when the drawing's system changes.
    ''' </summary>
    <Fact>
    Public Sub PrjCurTrkShowsThePointerAndTheIdPointInEachListedSystem()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjCurTrk", "CrdAdd", "LL84", "CrdDec", "3", "CrdCom", False, "CrdEch", True, "CrdElv", False)
        ' The palette as the command makes it, shown.
        Dim TrkCtl As New PrjCursorTrack()
        KeepFromFinalizer(TrkCtl)
        AppCommand.CurTrk = New IntelliCAD.Windows.PaletteSet("PrjCurTrk", New Guid("1CE6A13F-A2E3-473F-BEAC-980A4BB56CE6"))
        AppCommand.CurTrk.Add("PrjCurTrk", TrkCtl)
        AppCommand.CurTrk.Visible = True
        Dim RowTxt As New List(Of String), OutTxt As String, DwgRow As String
        Try
            ' The pointer passes over a point (typed at a point prompt here).
            HostTest.Answer("500000,4982950.4")
            ' The point prompt answered at 500000, 4982950.4 feeds the palette's rows, read next
            ' from their first three cells.
            SupExtEditor.ActEdt.GetPoint(New IntelliCAD.EditorInput.PromptPointOptions(vbLf & "Point:"))
            For Each Row As Windows.Forms.DataGridViewRow In TrkCtl.CrdGrd.Rows
                RowTxt.Add(String.Join(" ", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Take(3).Select(Function(C) CStr(C.Value))))
            Next
            ' With the DMS option turned off, the ID command ends at a point: each system's coordinates are echoed.
            TrkCtl.CrdDms.PerformClick()
            ' LASTPOINT is where the ID command would have ended, 1000 m north of the first point.
            IcApp.SetSystemVariable("LASTPOINT", New Point3d(500000, 4983950.4, 0))
            OutTxt = HostTest.Echoed(Sub() IcApp.DocumentManager.MdiActiveDocument.OnCommandEnded("ID"))
            ' With the echo off, PrjDwgSys ending still renews the drawing's system.
            TrkCtl.CrdEch.Checked = False
            Project.DwgCodeSet("UTM84-11N")
            IcApp.DocumentManager.MdiActiveDocument.OnCommandEnded("PRJDWGSYS")
            ' Cell (0, 0) is the first row's system name, now the newly assigned zone 11.
            DwgRow = CStr(TrkCtl.CrdGrd(0, 0).Value)
        Finally
            AppCommand.CurTrk.Visible = False
        End Try
        ' Geographic coordinates in degrees, minutes and seconds (the option is on when the palette opens).
        Assert.Equal({"UTM84-10N 4982950.400 500000.000", "LL84 45°00'00.000"" N 123°00'00.000"" W"}, RowTxt)
        ' The echo uses the CrdDec setting of 3 for both systems: 4983950.400 in zone 10, and
        ' 45.009 degrees for the point 1000 m north of latitude 45.
        AssertHas("UTM84-10N  N:4983950\.400  E:500000\.000", OutTxt)
        AssertHas("LL84  N:45\.009  E:-123\.000", OutTxt)
        Assert.Equal("UTM84-11N", DwgRow)
    End Sub

    ''' <summary>
    ''' Checks the GPS palette's guidance text for a known offset, and that starting it on an absent
    ''' port reports one message and leaves it stopped.
    ''' </summary>
    <Fact>
    Public Sub PrjGpsTrkGuidesToTheTargetAndReportsAPortThatCannotOpen()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjGpsTrk", "ComPrt", "COM9", "BauRat", "4800", "GuiTog", False, "MrkTog", False, "AliTog", False, "SurTog", False, "TrkTog", False)
        ' With azimuths off, the direction reads as a quadrant bearing.
        RegSet("AppGenSet", "UseAzi", False)
        ' The palette as the command makes it, shown.
        Dim GpsCtl As New PrjGpsTrack()
        KeepFromFinalizer(GpsCtl)
        AppCommand.GpsTrk = New IntelliCAD.Windows.PaletteSet("PrjGpsTrk", New Guid("02C4A2DA-CAF9-4DA2-82FC-CD714B2765A5"))
        AppCommand.GpsTrk.Add("PrjGpsTrk", GpsCtl)
        AppCommand.GpsTrk.Visible = True
        Dim GuiTxt As String, Msgs As List(Of String), ActTag As String
        Try
            ' Guidance from the position to a target 100 units north-east.
            GpsCtl.DirDistUpdate(New Point3d(1000, 1000, 0), New Point3d(1070.7107, 1070.7107, 0), Point3d.Origin, False)
            ' The labels are found by name among all controls, since they are not reached as
            ' fields here.
            GuiTxt = String.Join(" ", {"DirLab", "DisLab"}.Select(Function(CtlNam) AllControls(GpsCtl).Single(Function(C) C.Name = CtlNam).Text))
            ' No serial GPS here: starting the tracking reports the port's error and stays stopped.
            Msgs = HostTest.Answered(Sub() GpsCtl.GpsAct.PerformClick())
            ActTag = CStr(GpsCtl.GpsAct.Tag)
        Finally
            ' Hidden, as the user closes it; its clock is stopped so later tests run without it.
            AppCommand.GpsTrk.Visible = False
            GpsCtl.MasTim.Enabled = False
        End Try
        ' The pattern allows Windows or Mono formatting of the degree, minute and second parts.
        AssertHas("^N ?45\D+0*0\D+0*0\D* ?E 100\.0$", GuiTxt)
        ' (The port list holds each port name as reported, "COM1" on Windows; the stored
        ' COM9 is not among this machine's ports, so no port is chosen.)
        Assert.Single(Msgs)
        ' Tag "1" would mark tracking as running.
        Assert.NotEqual("1", ActTag)
    End Sub

    ''' <summary>
    ''' Checks that the GPS palette notices a drawing system assigned while it is open, instead of
    ''' reporting the drawing as unassigned.
    ''' </summary>
    <Fact>
    Public Sub PrjGpsTrkTakesTheDrawingSystemAssignedWhileItIsOpen()
        ' The drawing starts with no system.
        HostTest.NewDrawing()
        RegSet("PrjGpsTrk", "ComPrt", "COM9", "GuiTog", False, "MrkTog", False, "AliTog", False, "SurTog", False, "TrkTog", False)
        Dim GpsCtl As New PrjGpsTrack()
        KeepFromFinalizer(GpsCtl)
        AppCommand.GpsTrk = New IntelliCAD.Windows.PaletteSet("PrjGpsTrk", New Guid("02C4A2DA-CAF9-4DA2-82FC-CD714B2765A5"))
        AppCommand.GpsTrk.Add("PrjGpsTrk", GpsCtl)
        AppCommand.GpsTrk.Visible = True
        Dim Msgs As List(Of String)
        Try
            ' PrjDwgSys assigns the system with the panel open.
            HostTest.WhileShown(Of PrjDwgSysSet)(
                Sub() IcApp.ShowModalDialog(New PrjDwgSysSet()),
                Sub(Frm)
                    Frm.SysNam.Text = "UTM84-10N"
                    Frm.ValidateChildren()
                    Frm.Accept.PerformClick()
                End Sub)
            ' Connecting now goes on to the port, which this machine lacks.
            Msgs = HostTest.Answered(Sub() GpsCtl.GpsAct.PerformClick())
        Finally
            AppCommand.GpsTrk.Visible = False
            GpsCtl.MasTim.Enabled = False
        End Try
        ' Exactly one message, about the port, and not the one for an unassigned drawing.
        Assert.DoesNotContain("Current Drawing System Not Assigned!", Assert.Single(Msgs))
    End Sub

    ''' <summary>
    ''' Places the shipped marker block at the palette's current position, with name and notes typed
    ''' in the palette.
    ''' </summary>
    <Fact>
    Public Sub PrjGpsTrkMarksThePositionWithTheShippedMarkerBlock()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjGpsTrk", "GuiTog", False, "MrkTog", True, "AliTog", False, "SurTog", False, "TrkTog", False)
        Dim GpsCtl As New PrjGpsTrack()
        KeepFromFinalizer(GpsCtl)
        AppCommand.GpsTrk = New IntelliCAD.Windows.PaletteSet("PrjGpsTrk", New Guid("02C4A2DA-CAF9-4DA2-82FC-CD714B2765A5"))
        AppCommand.GpsTrk.Add("PrjGpsTrk", GpsCtl)
        AppCommand.GpsTrk.Visible = True
        Try
            ' No serial GPS here: the position a fix from the port would give.
            GetType(PrjGpsTrack).GetField("CurPnt", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(GpsCtl, New Point3d(500000, 4982950, 0))
            AllControls(GpsCtl).Single(Function(C) C.Name = "MrkNam").Text = "7"
            AllControls(GpsCtl).Single(Function(C) C.Name = "MrkDes").Text = "Gate"
            ' The marker goes in at CurPnt and takes its NAME and NOTES from the two text boxes
            ' set above.
            GpsCtl.MrkPos.PerformClick()
        Finally
            AppCommand.GpsTrk.Visible = False
            GpsCtl.MasTim.Enabled = False
        End Try
        ' The marker block (GeoPosMrk) comes from the data folder the build ships.
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Mrk As BlockReference = Entities(Of BlockReference)(Trn).Single()
            ' The insert's name shows which block was placed.
            Assert.Equal("GeoPosMrk", Mrk.Name)
            Assert.Equal(New Point3d(500000, 4982950, 0), Mrk.Position)
            Dim Atts As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(Mrk)
            Assert.Equal("7", Atts("NAME")) : Assert.Equal("Gate", Atts("NOTES"))
            Trn.Commit()
        End Using
    End Sub
End Class
