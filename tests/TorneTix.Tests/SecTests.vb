Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Cross-section jobs (Sec*), run as the commands run them after the licence check.</summary>
Public Class SecTests

    ''' <summary>
    ''' Read afresh on every access, so it follows the drawing that HostTest.NewDrawing or Views
    ''' made active.
    ''' </summary>
    Private Shared ReadOnly Property Db As Database
        Get
            Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        End Get
    End Property

    ''' <summary>Sample lines across Road every 50 from 1000 to 1250, 20 left and 30 right, series "Road-001-Samples".</summary>
    Friend Shared Sub SampleLines()
        ' Drives the dialog as a user would and leaves the sample lines drawn for the caller.
        HostTest.WhileShown(Of SecSampleLines)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleLines),
            Sub(Frm)
                ' Every 50 stations, 20 to the left and 30 to the right of the centreline.
                Frm.StaInt.Text = "50" : Frm.MaxLft.Text = "20" : Frm.MaxRgt.Text = "30"
                ' Only SmpBeg is checked; the station list the tests expect, 1000 to 1250 every
                ' 50, rests on this.
                Frm.SmpBeg.Checked = True : Frm.SmpEnd.Checked = False : Frm.SmpPcs.Checked = False
                Frm.SmpAdd.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub SecSmpLinDrawsSampleLinesAcrossTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Using Trn = Db.TransactionManager.StartTransaction()
            ' Keys are the stations, rounded to 6 places for comparison because computed stations
            ' can carry floating error.
            Dim Smp As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliId, "Road-001-Samples")
            Assert.Equal({1000.0, 1050, 1100, 1150, 1200, 1250}, Smp.Keys.Select(Function(K) Math.Round(K, 6)).ToArray())
            ' Indexing with 1050 needs that key to be exactly 1050.0.
            Dim Pln As Polyline = Trn.GetObject(Smp(1050), OpenMode.ForRead)
            Assert.Equal("Sections", Pln.Layer)
            ' The road runs east here, so left is north: vertex 0 is 20 north, vertex 1 is on the
            ' centreline and vertex 2 is 30 south.
            Assert.True(New Point2d(50, 20).IsEqualTo(Pln.GetPoint2dAt(0)), Pln.GetPoint2dAt(0).ToString())
            Assert.True(New Point2d(50, 0).IsEqualTo(Pln.GetPoint2dAt(1)), Pln.GetPoint2dAt(1).ToString())
            Assert.True(New Point2d(50, -30).IsEqualTo(Pln.GetPoint2dAt(2)), Pln.GetPoint2dAt(2).ToString())
        End Using
    End Sub

    ''' <summary>A TIN surface "Ground" over -50..250 by -100..200, rising 1 in 10 northward from 100 at y = 0.</summary>
    Friend Shared Sub Ground()
        Dim Pts As New List(Of Point3d)
        ' Seven by seven points, 49 in all. z depends only on y, so the tangent along y = 0 is
        ' level at 100 and a section at x = 50 falls 1 in 10 toward the south.
        For X As Double = -50 To 250 Step 50
            For Y As Double = -100 To 200 Step 50
                Pts.Add(New Point3d(X, Y, 100 + Y / 10))
            Next
        Next
        Surfaces.QuickMakeTin(Pts, "Ground")
    End Sub

    ''' <summary>SecSmpSur over Ground on the sample lines, every 10; returns the sections by station.</summary>
    Friend Shared Function SampleSurface(AliId As ObjectId) As SortedDictionary(Of Double, List(Of Point3d))
        HostTest.WhileShown(Of SecSampleSurface)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleSurface),
            Sub(Frm)
                ' The dialog offers the series SampleLines made.
                Assert.Equal("Road-001-Samples", Frm.SmpLst.Text)
                ' Sampling every 10 along each 50-long sample line gives six points.
                Frm.SmpDis.Value = 10
                Frm.Accept.PerformClick()
            End Sub)
        ' Sorted so the keys come out in station order, as the callers compare them.
        Dim Secs As New SortedDictionary(Of Double, List(Of Point3d))
        Using Trn = Db.TransactionManager.StartTransaction()
            For Each Id As ObjectId In ComSections.GetAllSectionIds(AliId)
                Dim Sec As Polyline3d = Trn.GetObject(Id, OpenMode.ForRead)
                Dim Inf As ComSections.SectionInfo = ComSections.GetSectionInfo(Sec)
                Assert.Equal(AliId, Inf.AliOid)
                Assert.Equal("Road-001-Ground", Inf.SerNam)
                Assert.Equal("Ground-Sections", Sec.Layer)
                ' Keyed on the station rounded to 2 places. Add throws on a repeated key, so two
                ' sections at one station fail the test.
                Secs.Add(Math.Round(Inf.StaVal, 2), SupExtCurve.Points(Sec))
            Next
        End Using
        Return Secs
    End Function

    <Fact>
    Public Sub SecSmpSurSamplesTheSurfaceAlongEachSampleLine()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Ground()
        Dim Secs = SampleSurface(AliId)
        Assert.Equal({1000.0, 1050, 1100, 1150, 1200, 1250}, Secs.Keys.ToArray())
        ' Worked: from 20 left to 30 right at x = 50, with elevations 100 + y/10, from 102 at y 20
        ' down to 97 at y -30.
        Dim Exp As Point3d() = {New Point3d(50, 20, 102), New Point3d(50, 10, 101), New Point3d(50, 0, 100), New Point3d(50, -10, 99), New Point3d(50, -20, 98), New Point3d(50, -30, 97)}
        Assert.Equal(6, Secs(1050).Count)
        For I As Integer = 0 To 5
            Assert.True(Exp(I).IsEqualTo(Secs(1050)(I), New Tolerance(0.000001, 0.000001)), Secs(1050)(I).ToString())
        Next
        ' Run again, the sections of the series are replaced.
        Assert.Equal(6, SampleSurface(AliId).Count)
        ' The series pick hides the dialog while a section is picked, and takes the section's series.
        Dim Hid As Boolean
        ' The first section's handle answers the pick SmpPik asks for.
        HostTest.Answer(ComSections.GetAllSectionIds(AliId).First().Handle.ToString())
        HostTest.WhileShown(Of SecSampleSurface)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleSurface),
            Sub(Frm)
                ' The flag latches: it turns true at the first hide and stays true when the dialog
                ' shows again.
                AddHandler Frm.VisibleChanged, Sub() Hid = Hid OrElse Not Frm.Visible
                Frm.SmpPik.PerformClick()
                Assert.True(Hid)
                Assert.Equal("Road-001-Ground", Frm.SerNam.Text)
            End Sub)
    End Sub


    ''' <summary>Road with sample lines, the Ground surface sampled on them, and the section views generated (grid 10 by 1).</summary>
    Friend Shared Function Views() As ObjectId
        ' Starts its own drawing, so callers get one with only the road, its sample lines,
        ' sections and views.
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Ground()
        SampleSurface(AliId)
        HostTest.WhileShown(Of SecGenerate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecGenerate()),
            Sub(Frm)
                ' Grid lines every 10 across and every 1 up, with a vertical scale of 1.
                Frm.HorInt.Text = "10" : Frm.VerInt.Text = "1" : Frm.VerScl.Text = "1"
                Frm.Accept.PerformClick()
            End Sub)
        Return AliId
    End Function

    <Fact>
    Public Sub SecGenVueDrawsAViewOfEachStationsSections()
        Views()
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Bt As BlockTable = Trn.GetObject(Db.BlockTableId, OpenMode.ForRead)
            ' Each block is named after the road and the station split at hundreds with two
            ' decimals, so 1050 becomes 10+50.00.
            For Each Sta As String In {"10+00.00", "10+50.00", "11+00.00", "11+50.00", "12+00.00", "12+50.00"}
                Assert.True(Bt.Has("Road-001 " & Sta), Sta)
            Next
            Dim Btr As BlockTableRecord = Trn.GetObject(Bt("Road-001 10+50.00"), OpenMode.ForRead)
            Dim Ents = Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).ToList()
            ' The section: offsets across (left negative), elevations up.
            Dim Pln As Polyline = Ents.OfType(Of Polyline).Single()
            Assert.Equal(6, Pln.NumberOfVertices)
            Assert.True(New Point2d(-20, 102).IsEqualTo(Pln.GetPoint2dAt(0), New Tolerance(0.01, 0.01)), Pln.GetPoint2dAt(0).ToString())
            Assert.True(New Point2d(30, 97).IsEqualTo(Pln.GetPoint2dAt(5), New Tolerance(0.01, 0.01)), Pln.GetPoint2dAt(5).ToString())
            ' Its grid from -20 to 30 and 97 to 102, and its station label.
            Assert.Contains("10+50.00", Ents.OfType(Of MText).Select(Function(T) T.Contents))
            ' Lines whose ends share X are vertical grid lines and give the offset range. Lines
            ' whose ends share Y are horizontal and give the elevation range.
            Dim Across = Ents.OfType(Of Line).Where(Function(L) L.StartPoint.X = L.EndPoint.X).Select(Function(L) L.StartPoint.X).ToList()
            Dim Up = Ents.OfType(Of Line).Where(Function(L) L.StartPoint.Y = L.EndPoint.Y).Select(Function(L) L.StartPoint.Y).ToList()
            ' Only the minimum and maximum are checked, not how many lines there are.
            Assert.Equal({-20.0, 30.0}, {Across.Min(), Across.Max()})
            Assert.Equal({97.0, 102.0}, {Up.Min(), Up.Max()})
        End Using
    End Sub

    <Fact>
    Public Sub SecGenVueSortsItsStationsByValueOnLoadAndOnAHeaderClick()
        HostTest.NewDrawing()
        ' Road from station 900: 9+00.00 and 9+50.00 come first by value, last as text.
        HostTest.Answer("Road", "900", AliTests.TangentArc().Handle.ToString())
        AliCmdUtils.ConvertEnts()
        ' The new alignment is the newest entity in model space.
        Dim AliId As ObjectId = HostTest.ModelSpaceIds().Last()
        ' The same sample settings on this road give stations 900 to 1150 every 50.
        SampleLines()
        Ground()
        SampleSurface(AliId)
        Dim Stas As New List(Of String)
        HostTest.WhileShown(Of SecGenerate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecGenerate()),
            Sub(Frm)
                ' Reads column 1, the station column, as the rows are shown, top to bottom.
                Dim Col As Func(Of String) = Function() String.Join(" ", Frm.SecGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow).Select(Function(R) R.Cells(1).FormattedValue))
                Stas.Add(Col())
                ' A click on the Station header (the mouse pressed and let go over it) turns the order round.
                Dim Hdr As Drawing.Rectangle = Frm.SecGrd.GetCellDisplayRectangle(1, -1, False)
                ' A single left-button click at the centre of the header cell.
                Dim Arg As New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, Hdr.X + Hdr.Width \ 2, Hdr.Y + Hdr.Height \ 2, 0)
                For Each Evt As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
                    ' The grid's protected mouse handlers are called through reflection, in the
                    ' order a real click raises them, so the grid's own header sorting runs.
                    GetType(Windows.Forms.DataGridView).GetMethod(Evt, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Frm.SecGrd, {Arg})
                Next
                Stas.Add(Col())
                ' Cancel closes the dialog without generating anything.
                Frm.Cancel.PerformClick()
            End Sub)
        ' As text, "9+00.00" sorts after "11+50.00" because '9' comes after '1'. The loaded order
        ' is by value, and the click reverses it.
        Assert.Equal({"9+00.00 9+50.00 10+00.00 10+50.00 11+00.00 11+50.00", "11+50.00 11+00.00 10+50.00 10+00.00 9+50.00 9+00.00"}, Stas)
    End Sub

    <Fact>
    Public Sub SecInsMulPlacesTheViewsInAColumn()
        Views()
        ' A block named after the road with no station in its name is not listed.
        Using Trn = Db.TransactionManager.StartTransaction()
            ' Its name starts with the road's prefix but holds no station. InsertViews asserts
            ' that only the six station views are checked.
            Dim Blk As New BlockTableRecord With {.Name = "Road-001 Cut+Fill"}
            CType(Trn.GetObject(Db.BlockTableId, OpenMode.ForWrite), BlockTable).Add(Blk)
            ' Registers the new record with the transaction so it is committed with it.
            Trn.AddNewlyCreatedDBObject(Blk, True)
            Trn.Commit()
        End Using
        InsertViews()
        Using Trn = Db.TransactionManager.StartTransaction()
            ' Kept in model-space order, the order the views were inserted.
            Dim Refs = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of BlockReference).Where(Function(R) R.Name.StartsWith("Road-001 ")).ToList()
            Assert.Equal({"Road-001 10+00.00", "Road-001 10+50.00", "Road-001 11+00.00", "Road-001 11+50.00", "Road-001 12+00.00", "Road-001 12+50.00"}, Refs.Select(Function(R) R.Name).ToArray())
            ' The first view sits at the given insertion point, and the next one above it at the
            ' same x.
            Assert.Equal(New Point3d(500, 0, 0), Refs(0).Position)
            Assert.True(Refs(1).Position.Y > 0 AndAlso Refs(1).Position.X = 500)
            Assert.Equal("Sections", Refs(0).Layer)
            ' Each next view sits above the previous one, a gap of 10 apart.
            Dim Ext0 As Extents3d = Refs(0).GeometricExtents, Ext1 As Extents3d = Refs(1).GeometricExtents
            ' The gap between extents is compared to 6 places.
            Assert.Equal(10.0, Ext1.MinPoint.Y - Ext0.MaxPoint.Y, 6)
        End Using
    End Sub

    ''' <summary>SecInsMul: every view of Road in a column from (500,0), 10 apart.</summary>
    Friend Shared Sub InsertViews()
        HostTest.WhileShown(Of SecInsert)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecInsert),
            Sub(Frm)
                ' Six checked items, one per station view.
                Assert.Equal(6, Frm.SecLst.CheckedItems.Count)
                ' Insert at (500,0) with a gap of 10 between views.
                Frm.InsHor.Text = "500" : Frm.InsVer.Text = "0" : Frm.GapDis.Text = "10"
                Frm.DrwMth.SelectedIndex = 1
                Frm.Accept.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub SecVueSelListsTheViewsAndZoomsToTheChosenOne()
        Views()
        InsertViews()
        ' The palette is built here with a fixed GUID. The panel is added and shown so it lists
        ' the views in the drawing.
        Dim Pal As New IntelliCAD.Windows.PaletteSet("SecVueSel", New Guid("6B94FC73-5E7F-46B4-9F99-32EFB38F7BD6"))
        Dim Sel As New SecViewSelect
        Try
            Pal.Add("SelVueSel", Sel)
            Pal.Visible = True
            Assert.Equal(6, Sel.SecLst.Items.Count)
            ' Selecting a name fills the range boxes and moves the current view.
            Sel.SecLst.SelectedItem = "Road-001 10+50.00"
            ' The grid's lines reach half a text height (0.25) past its left and bottom edges.
            Assert.Equal({"-20.25", "30.00", "96.75", "102.00"}, {Sel.OfsMin.Text, Sel.OfsMax.Text, Sel.ElvMin.Text, Sel.ElvMax.Text})
            Dim Vue = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.GetCurrentView()
            Using Trn = Db.TransactionManager.StartTransaction()
                Dim Ref As BlockReference = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of BlockReference).First(Function(R) R.Name = "Road-001 10+50.00")
                Dim Ext As Extents3d = Ref.GeometricExtents
                ' The view centre must equal the centre of the reference's extents, to 6 places.
                Assert.Equal((Ext.MinPoint.X + Ext.MaxPoint.X) / 2, Vue.CenterPoint.X, 6)
                Assert.Equal((Ext.MinPoint.Y + Ext.MaxPoint.Y) / 2, Vue.CenterPoint.Y, 6)
            End Using
            ' Stepping on and back.
            Sel.ForOne.PerformClick()
            Assert.Equal("Road-001 11+00.00", Sel.SecLst.Text)
            ' A refreshed list has no selection: stepping back keeps none.
            Sel.LstUpd.PerformClick()
            Sel.BakOne.PerformClick()
            Assert.Equal(-1, Sel.SecLst.SelectedIndex)
            ' Pressed with nothing selected, after which BakOne must be disabled.
            Sel.BakFst.PerformClick()
            Assert.False(Sel.BakOne.Enabled)
        Finally
            ' Hidden in Finally, so a failed assertion does not leave the palette shown for later
            ' tests.
            Pal.Visible = False
        End Try
    End Sub


    ''' <summary>The inserted view of the station: its handle, and its grid's offset and elevation range (its lines' ends) with the section's ends.</summary>
    Private Shared Function ViewGrid(sta As String, ByRef hnd As String) As String
        Using Trn = Db.TransactionManager.StartTransaction()
            ' The inserted reference of the station, found by block name.
            Dim Ref As BlockReference = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of BlockReference).First(Function(R) R.Name = "Road-001 " & sta)
            ' Hex digits, the same form Handle.ToString gives, so the value can answer a selection
            ' prompt.
            hnd = Ref.Handle.Value.ToString("X")
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            Dim Ents = Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).ToList()
            Dim Across = Ents.OfType(Of Line).Where(Function(L) L.StartPoint.X = L.EndPoint.X).Select(Function(L) L.StartPoint.X).ToList()
            Dim Up = Ents.OfType(Of Line).Where(Function(L) L.StartPoint.Y = L.EndPoint.Y).Select(Function(L) L.StartPoint.Y).ToList()
            Dim Pln As Polyline = Ents.OfType(Of Polyline).Single()
            ' Single throws unless exactly one text is the station, so a duplicated label fails
            ' the test.
            Dim Lab As MText = Ents.OfType(Of MText).Single(Function(T) T.Contents = sta)
            ' Numbers with up to three decimals: -20.25 keeps its decimals and 90 prints as 90.
            Return String.Join(" ", {Across.Min(), Across.Max(), Up.Min(), Up.Max()}.Select(Function(V) V.ToString("0.###"))) &
                   " | " & Pln.GetPoint2dAt(0).ToString() & " " & Pln.GetPoint2dAt(Pln.NumberOfVertices - 1).ToString() &
                   " | " & Lab.Location.Y.ToString("0.###")
        End Using
    End Function

    <Fact>
    Public Sub SecVueSizRedrawsTheSelectedViewOverTheLimitsGiven()
        Views()
        InsertViews()
        ' Other records the 11+00.00 view as generated. Hnd is overwritten by the next call.
        Dim Hnd As String = Nothing, Other As String = ViewGrid("11+00.00", Hnd)
        ' Leaves Hnd holding the handle of the 10+50.00 view.
        ViewGrid("10+50.00", Hnd)
        ' The view by handle, the Specified method, then offsets -40 and 40 and elevations 90 and
        ' 110.
        HostTest.Answer(Hnd, "Specified", "-40", "40", "90", "110")
        SecCmdUtils.ViewResize()
        ' The grid from -40 to 40 and 90 to 110, the section kept, the station label 3.5 text heights (0.5) below.
        Assert.Equal("-40 40 90 110 | (-20,102) (30,97) | 88.25", ViewGrid("10+50.00", Hnd))
        ' The other view must be unchanged, so only the picked view's block is redrawn.
        Assert.Equal(Other, ViewGrid("11+00.00", Hnd))
    End Sub

    <Theory>
    <InlineData("Minimal", "-20 30 95 105 ", "93.25")>
    <InlineData("Automatic", "-20 30 97 ", "95.25")>
    Public Sub SecVueSizFitsTheViewToItsSection(mth As String, grid As String, label As String)
        Views()
        InsertViews()
        Dim Hnd As String = Nothing
        ViewGrid("10+50.00", Hnd)
        ' First resized out to -40..40 and 90..110, so each fit method has to shrink it back.
        HostTest.Answer(Hnd, "Specified", "-40", "40", "90", "110")
        SecCmdUtils.ViewResize()
        ' Minimal: the section's extents rounded out to 5; Automatic: the extents themselves (a grid
        ' line each 1 from the lowest point, 97).
        HostTest.Answer(Hnd, mth, "5")
        SecCmdUtils.ViewResize()
        Dim Grd As String = ViewGrid("10+50.00", Hnd)
        ' Worked: Minimal rounds 97..102 out to 95..105, with the label 1.75 (3.5 × 0.5) below at
        ' 93.25; Automatic starts at 97, giving 95.25. The trailing space makes the last number
        ' match whole.
        Assert.StartsWith(grid, Grd)
        Assert.EndsWith(" | (-20,102) (30,97) | " & label, Grd)
    End Sub

    <Fact>
    Public Sub SecConPtsJoinsThePointsAcrossTheAlignmentIntoSections()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        ' Across station 1050: 10 left (shot twice), on the centreline, 15 right; and one point far off any section.
        AliTests.SurveyPoints(New Point3d(50, 10, 101), New Point3d(50, 10, 101), New Point3d(50, 0.2, 100), New Point3d(50, -15, 98), New Point3d(80, 30, 90))
        HostTest.WhileShown(Of SecConnect)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecConnect),
            Sub(Frm)
                Assert.Equal("_All Points", Frm.GrpLst.Text)
                Assert.Equal("Road-001-Sections", Frm.SerNam.Text)
                ' The centre tolerance of 0.5 covers the point 0.2 off the centreline, and the
                ' left and right limits of 50 cover every shot at 1050.
                Frm.CenTol.Text = "0.5" : Frm.DefTol.Text = "1" : Frm.MaxLft.Text = "50" : Frm.MaxRgt.Text = "50"
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ids As List(Of ObjectId) = ComSections.GetAllSectionIds(AliId)
            Assert.Single(Ids)
            Dim Sec As Polyline3d = Trn.GetObject(Ids(0), OpenMode.ForRead)
            Assert.Equal("Sections", Sec.Layer)
            Assert.Equal("Road-001-Sections", ComSections.GetSectionInfo(Sec, False).SerNam)
            ' The repeated shot appears once, and the point 0.2 off the centreline keeps its
            ' place. The far point is in no section, and the points run from left to right.
            Assert.Equal({New Point3d(50, 10, 101), New Point3d(50, 0.2, 100), New Point3d(50, -15, 98)}, SupExtCurve.Points(Sec).ToArray())
        End Using
    End Sub


    <Fact>
    Public Sub SecPlnPrpTagsA3dPolylineCrossingTheAlignmentAsASection()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        ' Crosses the road at x = 50, station 1050, from 20 left to 30 right.
        Dim Across As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(50, 20, 102), New Point3d(50, 0, 100), New Point3d(50, -30, 97)}), False))
        ' Runs along y = 5 from x 20 to 40, beside the centreline without crossing it.
        Dim Beside As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(20, 5, 1), New Point3d(40, 5, 1)}), False))
        ' Answers: both polylines in one selection, the alignment, then the series name.
        HostTest.Answer(Across.Handle.ToString() & " " & Beside.Handle.ToString(), AliId.Handle.ToString(), "Field Sections")
        Dim Txt As String = HostTest.Echoed(Sub() SecCmdUtils.PolyProperties())
        ' Only Beside is reported as not processed.
        Assert.Contains("(1) Selected Polylines Not Processed", Txt)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Sec As Polyline3d = Trn.GetObject(Across, OpenMode.ForRead)
            Dim Xdt = Sec.GetXDataForApplication("DSMW_SECSRC").AsArray().Select(Function(T) T.Value.ToString()).ToArray()
            ' The XData: application name, "1.0", alignment, series, station text, then the left
            ' and right offsets with left negative.
            Assert.Equal({"DSMW_SECSRC", "1.0", "Road-001", "Field Sections", "10+50.00", "-20.00", "30.00"}, Xdt)
            Dim Inf As ComSections.SectionInfo = ComSections.GetSectionInfo(Sec)
            Assert.Equal(AliId, Inf.AliOid)
            Assert.Equal(1050.0, Inf.StaVal, 6)
            Assert.Null(CType(Trn.GetObject(Beside, OpenMode.ForRead), Entity).GetXDataForApplication("DSMW_SECSRC"))
        End Using
    End Sub


    ''' <summary>
    ''' Worked: Absolute sets both sides to 40; Increment adds 10 to 20 and 30; Percent with 2 gives
    ''' 40 and 60, twice the original widths.
    ''' </summary>
    <Theory>
    <InlineData("Absolute", "40", 40.0, 40.0)>
    <InlineData("Increment", "10", 30.0, 40.0)>
    <InlineData("Percent", "2", 40.0, 60.0)>
    Public Sub SecSmpExtExtendsTheSampleLines(Mth As String, Val As String, Lft As Double, Rgt As Double)
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        ' Answers: the alignment, the method, then its value.
        HostTest.Answer(AliId.Handle.ToString(), Mth, Val)
        SecCmdUtils.SampleExtend()
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Smp As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliId, "Road-001-Samples")
            Assert.Equal(6, Smp.Count)
            Dim Pln As Polyline = Trn.GetObject(Smp(1050), OpenMode.ForRead)
            Assert.True(New Point2d(50, Lft).IsEqualTo(Pln.GetPoint2dAt(0)), Pln.GetPoint2dAt(0).ToString())
            Assert.True(New Point2d(50, 0).IsEqualTo(Pln.GetPoint2dAt(1)), Pln.GetPoint2dAt(1).ToString())
            Assert.True(New Point2d(50, -Rgt).IsEqualTo(Pln.GetPoint2dAt(2)), Pln.GetPoint2dAt(2).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub SecSmpExtExtendsTheSampleLinesToObjects()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        ' A bank line 35 left of the tangent, and one 45 right of it.
        Dim Lft As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(-10, 35, 0), New Point3d(95, 35, 0)))
        Dim Rgt As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(-10, -45, 0), New Point3d(95, -45, 0)))
        ' Answers: the alignment, Objects, then both lines in one selection.
        HostTest.Answer(AliId.Handle.ToString(), "Objects", Lft.Handle.ToString() & " " & Rgt.Handle.ToString())
        SecCmdUtils.SampleExtend()
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Smp As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliId, "Road-001-Samples")
            Dim Pln As Polyline = Trn.GetObject(Smp(1050), OpenMode.ForRead)
            Assert.True(New Point2d(50, 35).IsEqualTo(Pln.GetPoint2dAt(0)), Pln.GetPoint2dAt(0).ToString())
            Assert.True(New Point2d(50, -45).IsEqualTo(Pln.GetPoint2dAt(2)), Pln.GetPoint2dAt(2).ToString())
            ' Past the lines' ends (on the arc) the samples stay as they were.
            Pln = Trn.GetObject(Smp(1200), OpenMode.ForRead)
            ' At 1200 the sample still spans 20 + 30 = 50 end to end.
            Assert.Equal(50.0, Pln.GetPoint2dAt(0).GetDistanceTo(Pln.GetPoint2dAt(2)), 6)
        End Using
    End Sub


    <Fact>
    Public Sub SecSmpExpReportsTheSurfaceAtOffsetsAcrossEachSampleAsPoints()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Ground()
        ' Answers: the alignment, offsets -10, 0 and 10, Yes, then List to report on the command
        ' line.
        HostTest.Answer(AliId.Handle.ToString(), "-10,0,10", "Yes", "List")
        Dim Txt As String = HostTest.Echoed(Sub() SecCmdUtils.SampleExport())
        ' Only the points of station 1050, sorted north to south so the left offset comes first.
        Dim Pts = Points.GetAll().Where(Function(P) P.RawDescription.StartsWith("S:1050.000 ")).OrderByDescending(Function(P) P.Northing).ToList()
        Assert.Equal({"S:1050.000 O:-10.000", "S:1050.000 O:0.000", "S:1050.000 O:10.000"}, Pts.Select(Function(P) P.RawDescription).ToArray())
        ' Offsets are taken along the sample from its centre: 10 to the left is 10 north here.
        Assert.Equal(New Point3d(50, 10, 101), Pts(0).Location)
        ' Elevations come from Ground at 100 + y/10: 101 at y 10, 100 on the centreline and 99 at
        ' y -10.
        Assert.Equal(New Point3d(50, 0, 100), Pts(1).Location)
        Assert.Equal(New Point3d(50, -10, 99), Pts(2).Location)
        ' The report listed on the command line.
        Assert.Contains("Northing", Txt)
    End Sub


    <Fact>
    Public Sub SecHecExpWritesAHecRasGeometryFile()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        Ground()
        Dim FilNam As String = HostTest.TempFile("Road.geo")
        ' Answers: the alignment, then an empty reply where bank lines would be picked.
        HostTest.Answer(AliId.Handle.ToString(), "")
        HostFileDialog.FileDialogAnswered(Sub() SecCmdUtils.HecRasExport(), FilNam)
        ' Line ends are normalised to LF so the expected blocks match whichever ending the writer
        ' used.
        Dim Txt As String = IO.File.ReadAllText(FilNam).Replace(vbCrLf, vbLf)
        Assert.Contains("  NUMBER OF CROSS-SECTIONS: 6" & vbLf, Txt)
        ' Worked: the arc from (100,0) to (200,100) adds 157.08 = π·100/2 to station 1100.
        ' Elevations come from Ground: 100 on y = 0 and 110 at y = 100.
        Assert.Contains("  CENTERLINE:" & vbLf & "    0.00, 0.00, 100.00, 1000.00" & vbLf & "    100.00, 0.00, 100.00, 1100.00" & vbLf & "    200.00, 100.00, 110.00, 1257.08" & vbLf & "END:", Txt)
        ' The alignment ends higher than it starts, so the river is taken to run from its end: the
        ' sections come from the highest station down, each looked at downstream (right bank first).
        Dim Stas = Txt.Split(vbLf(0)).Where(Function(L) L.Trim().StartsWith("STATION:")).Select(Function(L) L.Trim()).ToArray()
        Assert.Equal({"STATION: 1250.00", "STATION: 1200.00", "STATION: 1150.00", "STATION: 1100.00", "STATION: 1050.00", "STATION: 1000.00"}, Stas)
        ' At 1050 the cut line runs across in plan, the surface line over the ground.
        Assert.Contains("    STATION: 1050.00" & vbLf & vbLf & "    CUT LINE:" & vbLf & "      50, -30" & vbLf & "      50, 0" & vbLf & "      50, 20" & vbLf & vbLf &
                        "    SURFACE LINE:" & vbLf & "      50.00, -30.00, 97.00" & vbLf & "      50.00, 0.00, 100.00" & vbLf & "      50.00, 20.00, 102.00" & vbLf, Txt)
    End Sub


    <Fact>
    Public Sub SecHecExpPlacesTheBanksAlongEachCutLine()
        HostTest.NewDrawing()
        ' A straight creek east from (0,0) to (200,0), level along its length.
        Dim Pln As New Polyline()
        ' A creek running east from (0,0) to (200,0).
        Pln.AddVertexAt(0, New Point2d(0, 0), 0, 0, 0) : Pln.AddVertexAt(1, New Point2d(200, 0), 0, 0, 0)
        Dim PlnId As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        ' Answers for ConvertEnts: name Road, start station 1000, then the polyline.
        HostTest.Answer("Road", "1000", PlnId.Handle.ToString())
        AliCmdUtils.ConvertEnts()
        Dim AliId As ObjectId = HostTest.ModelSpaceIds().Last()
        SampleLines()
        Ground()
        ' Bank lines 15 either side.
        Dim Bank As Func(Of Double, ObjectId) =
            Function(Y)
                Dim Bnk As New Polyline()
                Bnk.AddVertexAt(0, New Point2d(-10, Y), 0, 0, 0) : Bnk.AddVertexAt(1, New Point2d(210, Y), 0, 0, 0)
                Return CadHost.HostCommands.AddToModelSpace(Bnk)
            End Function
        ' North at y 15 and South at y -15, both running past the creek's ends from x -10 to 210.
        Dim North As ObjectId = Bank(15), South As ObjectId = Bank(-15)
        Dim FilNam As String = HostTest.TempFile("Banks.geo")
        ' Answers: the alignment, then both bank lines in one selection.
        HostTest.Answer(AliId.Handle.ToString(), North.Handle.ToString() & " " & South.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() SecCmdUtils.HecRasExport(), FilNam)
        Dim Txt As String = IO.File.ReadAllText(FilNam).Replace(vbCrLf, vbLf)
        ' The cut line at 1050 runs 50 from its left end (20 north) and meets the banks 5 and 35
        ' along; the reach to the next section is 50 along both banks and the channel.
        Assert.Contains("    STATION: 1050.00" & vbLf & "    BANK POSITIONS: 0.1000, 0.7000" & vbLf & "    REACH LENGTHS: 50.0000, 50.0000, 50.0000" & vbLf, Txt)
        ' The last section has no reach on.
        Assert.Contains("    STATION: 1200.00" & vbLf & "    BANK POSITIONS: 0.1000, 0.7000" & vbLf & vbLf & "    CUT LINE:", Txt)
        ' A bank 25 north, beyond the cut lines' ends, meets none of them: no bank positions.
        HostTest.Answer(AliId.Handle.ToString(), Bank(25).Handle.ToString() & " " & South.Handle.ToString())
        ' A new file name, so this run's output is read on its own.
        FilNam = HostTest.TempFile("Beyond.geo")
        HostFileDialog.FileDialogAnswered(Sub() SecCmdUtils.HecRasExport(), FilNam)
        ' South still crosses every cut line, yet no positions are written once one bank misses.
        Assert.DoesNotContain("BANK POSITIONS", IO.File.ReadAllText(FilNam))
    End Sub


    <Fact>
    Public Sub SecHecImpDrawsTheRiverAndBuildsItsWaterSurface()
        HostTest.NewDrawing()
        Dim FilNam As String = HostTest.TempFile("Creek.RASexport.sdf")
        ' An SDF with one stream and one reach; its centreline runs from x 200 down to 0.
        Dim Sdf As New List(Of String) From {
            "# RAS export file", "", "BEGIN HEADER:", "UNITS: METRIC", "NUMBER OF PROFILES: 1", "PROFILE NAMES:", "  PF 1", "END HEADER:", "",
            "BEGIN STREAM NETWORK:", "ENDPOINT: 200, 0, 0, 1", "ENDPOINT: 0, 0, 0, 2", "", "REACH:", "STREAM ID: Creek", "REACH ID: Upper",
            "FROM POINT: 1", "TO POINT: 2", "CENTERLINE:", "200, 0, 0", "100, 0, 0", "0, 0, 0", "END:", "END STREAM NETWORK:", "",
            "BEGIN CROSS-SECTIONS:"}
        For Each Sta As Integer In {200, 100, 0}
            ' Each cut line runs from (Sta,20) to (Sta,-30), with water at 100 + Sta/100: 102 at
            ' 200, 101 at 100 and 100 at 0.
            Sdf.AddRange({"CROSS-SECTION:", "STREAM ID: Creek", "REACH ID: Upper", "STATION: " & Sta, "CUT LINE:",
                          Sta & ", 20", Sta & ", -30", "WATER ELEVATION: " & (100 + Sta / 100), "END:", ""})
        Next
        Sdf.Add("END CROSS-SECTIONS:")
        IO.File.WriteAllLines(FilNam, Sdf)
        HostFileDialog.FileDialogAnswered(Sub() SecCmdUtils.HecRasImport(), FilNam)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ents = HostTest.ModelSpaceIds().Select(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Entity)).ToList()
            Dim Cuts = Ents.OfType(Of Polyline).Where(Function(P) P.Layer = "Creek (CUT LINE)").ToList()
            Assert.Equal(3, Cuts.Count)
            ' Cuts(1) is the section at 100, so the cut lines keep the file's order, each starting
            ' at its 20 end.
            Assert.True(New Point2d(100, 20).IsEqualTo(Cuts(1).GetPoint2dAt(0)))
            Assert.Single(Ents.OfType(Of Polyline).Where(Function(P) P.Layer = "Creek (CENTERLINE)"))
            ' Each cut line labelled with its station, the centreline with its reach.
            Assert.Equal({"Upper", "2+00.00", "1+00.00", "0+00.00"}, Ents.OfType(Of MText).Select(Function(T) T.Contents).ToArray())
            ' The boundary round the sections' ends, closed.
            Dim Bnd As Polyline = Ents.OfType(Of Polyline).Single(Function(P) P.Layer = "Creek (Boundary)")
            Assert.True(Bnd.Closed)
            ' Worked: the sections span x 0 to 200 and y -30 to 20, so the area is 200 × 50 =
            ' 10000.
            Assert.Equal(200.0 * 50, Bnd.Area, 6)
        End Using
        ' The water surface of the profile: its elevation across each section.
        Dim Nam As String = Surfaces.GetNameDict().Keys.Single()
        Assert.Equal("Creek (PF 1)", Nam)
        Assert.Equal(101.0, Surfaces.ElevAtPoint(New Point3d(100, 0, 0), Nam), 6)
        ' At x 150, halfway between 101 at x 100 and 102 at x 200, the level is 101.5. y 10 does
        ' not change it, since each section's water is level across.
        Assert.Equal(101.5, Surfaces.ElevAtPoint(New Point3d(150, 10, 0), Nam), 6)
    End Sub


    <Fact>
    Public Sub SecIntObjDrawsSectionsWhereTheSamplesCrossTheObjects()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        ' Lines along the tangent at elevations: 10 left at 101, 10 right at 99, 25 right at 98.
        Using Trn = Db.TransactionManager.StartTransaction()
            ' The layer is added and committed first, so the lines below can be put on it by name.
            SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, "Breaklines")
            Trn.Commit()
        End Using
        ' Each pair is a y offset and the elevation of a line running east from x -10 to 110.
        For Each YZ As Double() In {New Double() {10, 101}, New Double() {-10, 99}, New Double() {-25, 98}}
            Dim Lin As New Line(New Point3d(-10, YZ(0), YZ(1)), New Point3d(110, YZ(0), YZ(1))) With {.Layer = "Breaklines"}
            CadHost.HostCommands.AddToModelSpace(Lin)
        Next
        HostTest.WhileShown(Of SecSampleObjects)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleObjects),
            Sub(Frm)
                Assert.Equal("Road-001-Samples", Frm.SmpLst.Text)
                For I As Integer = 0 To Frm.SecLay.Items.Count - 1
                    ' Only Breaklines is checked.
                    Frm.SecLay.SetItemChecked(I, Frm.SecLay.Items(I).ToString() = "Breaklines")
                Next
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Secs = ComSections.GetAllSectionIds(AliId).Select(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Polyline3d)).ToList()
            ' The samples on the tangent cross all three lines; those on the curve none.
            Assert.Equal(3, Secs.Count)
            Dim Sec As Polyline3d = Secs.Single(Function(S) Math.Abs(ComSections.GetSectionInfo(S).StaVal - 1050) < 0.001)
            ' Each crossing keeps its line's elevation, ordered from left to right.
            Assert.Equal({New Point3d(50, 10, 101), New Point3d(50, -10, 99), New Point3d(50, -25, 98)}, SupExtCurve.Points(Sec).ToArray())
            Assert.Equal("Road-001-Sections", ComSections.GetSectionInfo(Sec, False).SerNam)
            Assert.Equal("Sections", Sec.Layer)
        End Using
    End Sub


    ''' <summary>Writes a LAS file of the points, each x, y, z and class.</summary>
    Private Shared Sub WriteLas(LasNam As String, Pts As List(Of Double()))
        Dim Las As New LASzip.Net.laszip
        ' The record count is set on the header before the writer is opened.
        Las.header.number_of_point_records = CUInt(Pts.Count)
        Las.open_writer(LasNam, False)
        For Each P As Double() In Pts
            ' x, y and z go in as coordinates; P(3) becomes the point's classification byte.
            Las.set_coordinates({P(0), P(1), P(2)})
            Las.point.classification = CByte(P(3))
            Las.write_point()
        Next
        ' Closing the writer completes the file before the dialog reads it.
        Las.close_writer()
    End Sub

    <Fact>
    Public Sub SecSmpLidDrawsTheGroundPointsNearEachSampleAsASection()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        ' Ground (class 2) half a unit beside the sample at 1050, every 5 across; trees (class 5)
        ' there too; and ground far from any sample.
        Dim LasNam As String = HostTest.TempFile("scan.las")
        Dim Pts As New List(Of Double())
        For Y As Double = -30 To 20 Step 5
            ' Eleven ground points from y -30 to 20, half a unit east of the sample at x 50, at
            ' 100 + y/10.
            Pts.Add({50.5, Y, 100 + Y / 10, 2})
            ' Tree returns 0.4 west and 2 along, at 120; class 5 falls outside the class filter of
            ' 2.
            Pts.Add({49.6, Y + 2, 120, 5})
        Next
        ' 25 east of the sample at 1050 and 25 west of the one at 1100, beyond the tolerance of 1.
        Pts.Add({75, 5, 90, 2})
        WriteLas(LasNam, Pts)
        HostTest.WhileShown(Of SecSampleLidar)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleLidar),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSel.PerformClick(), LasNam)
                Assert.Equal(LasNam, Frm.FilNam.Text)
                ' Offset tolerance 1, class 2 only, with points snapped onto the sample line.
                Frm.OfsTol.Text = "1" : Frm.ClsStr.Text = "2" : Frm.SnpLin.Checked = True
                Frm.OrdOfs.Checked = True : Frm.BrkGap.Checked = False : Frm.DrwLst.Text = "3dPolyline"
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Secs = ComSections.GetAllSectionIds(AliId).Select(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Polyline3d)).ToList()
            Assert.Single(Secs)
            Assert.Equal("LidarSamples", Secs(0).Layer)
            Dim Got As List(Of Point3d) = SupExtCurve.Points(Secs(0))
            ' From the sample's left end to its right, moved onto the sample line.
            Assert.Equal(11, Got.Count)
            ' Snapping moves x from 50.5 to 50. The first point is at y 20, elevation 102, and the
            ' last at y -30, elevation 97.
            Assert.True(New Point3d(50, 20, 102).IsEqualTo(Got.First(), New Tolerance(0.001, 0.001)), Got.First().ToString())
            Assert.True(New Point3d(50, -30, 97).IsEqualTo(Got.Last(), New Tolerance(0.001, 0.001)), Got.Last().ToString())
            Assert.Equal(AliId, ComSections.GetSectionInfo(Secs(0), False).AliOid)
        End Using
    End Sub

    <Fact>
    Public Sub SecSmpLidChainsTheGroundPointsAndBreaksTheSectionAtAGap()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = AliTests.Road()
        SampleLines()
        ' Ground beside the sample at 1050, out of order, 20 apart between 10 left and 10 right.
        Dim LasNam As String = HostTest.TempFile("gap.las")
        ' Points at y 10, -15, 20, -10 and 15, in that order, all 0.5 off the sample at x 50.
        WriteLas(LasNam, {10.0, -15.0, 20.0, -10.0, 15.0}.Select(Function(Y) New Double() {50.5, Y, 100 + Y / 10, 2}).ToList())
        HostTest.WhileShown(Of SecSampleLidar)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecSampleLidar),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSel.PerformClick(), LasNam)
                Frm.OfsTol.Text = "1" : Frm.ClsStr.Text = "2" : Frm.SnpLin.Checked = True : Frm.OrdCha.Checked = True
                Frm.BrkGap.Checked = True : Frm.GapDis.Text = "10" : Frm.DrpEnd.Checked = False : Frm.DrwLst.Text = "3dPolyline"
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = Db.TransactionManager.StartTransaction()
            ' Each section as its y values rounded to 3 places, joined by spaces.
            Dim Runs = ComSections.GetAllSectionIds(AliId).Select(Function(I) String.Join(" ", SupExtCurve.Points(CType(Trn.GetObject(I, OpenMode.ForRead), Polyline3d)).Select(Function(P) Math.Round(P.Y, 3)))).ToList()
            Assert.Equal(2, Runs.Count)
            ' Worked: chained, the points run 20, 15, 10, -10, -15. The jump of 20 from 10 to -10
            ' exceeds the gap distance of 10, so two sections result.
            Assert.Contains("20 15 10", Runs)
            Assert.Contains("-10 -15", Runs)
        End Using
    End Sub


    ''' <summary>
    ''' SecQuiRev opens this review only on AutoCAD (ProductType here is IntelliCAD, so the command
    ''' refuses); the review itself is driven as it would be there.
    ''' </summary>
    <Fact>
    Public Sub SecQuiRevListsTheViewsAndWritesOneToADrawing()
        Views()
        Dim FilNam As String = HostTest.TempFile("Road-001 10+50.00.dwg")
        ' The host reports IntelliCAD, the case in which the command refuses, so the review form
        ' is shown directly.
        Assert.Equal(SupExtEditor.ProductEnum.IntelliCAD, SupExtEditor.ProductType(SupExtEditor.ActEdt))
        HostTest.WhileShown(Of SecReview)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SecReview),
            Sub(Frm)
                Assert.Equal({"Road-001 10+00.00", "Road-001 10+50.00", "Road-001 11+00.00", "Road-001 11+50.00", "Road-001 12+00.00", "Road-001 12+50.00"}, Frm.SecLst.Items.Cast(Of String)().ToArray())
                ' Clears any preset selection so only 10+50.00 is exported.
                Frm.SecLst.ClearSelected()
                Frm.SecLst.SelectedItem = "Road-001 10+50.00"
                ' TbrExp writes the selected view; the file name goes to its save dialog.
                HostFileDialog.FileDialogAnswered(Sub() Frm.TbrExp.PerformClick(), FilNam)
            End Sub)
        Using OutDb As New Database(False, True)
            OutDb.ReadDwgFile(FilNam, IO.FileShare.Read, True, "")
            Using Trn = OutDb.TransactionManager.StartTransaction()
                Dim Ms As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(OutDb), OpenMode.ForRead)
                ' A single polyline with six vertices: the section at 1050.
                Dim Pln As Polyline = Ms.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Polyline).Single()
                Assert.Equal(6, Pln.NumberOfVertices)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SecVueSelIsDisabledWhenTheLastDrawingCloses()
        HostTest.NewDrawing()
        ' Same palette name and GUID as the view selection test.
        Dim Pal As New IntelliCAD.Windows.PaletteSet("SecVueSel", New Guid("6B94FC73-5E7F-46B4-9F99-32EFB38F7BD6"))
        Dim Sel As New SecViewSelect
        Dim Ena As Boolean
        Try
            Pal.Add("SelVueSel", Sel)
            Pal.Visible = True
            ' Closes the only drawing; Enabled is read straight after.
            IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.CloseAndDiscard()
            Ena = Sel.Enabled
        Finally
            ' A drawing again for the tests that follow; the panel's DocCreated enables it.
            CadHost.HostCommands.NewDrawing()
            Pal.Visible = False
        End Try
        Assert.False(Ena)
        ' With a drawing open again, the panel must be enabled.
        Assert.True(Sel.Enabled)
    End Sub

End Class
