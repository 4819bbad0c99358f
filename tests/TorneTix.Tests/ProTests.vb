Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Profile jobs (Pro*), run as the commands run them after the licence check.</summary>
Public Class ProTests

    ''' <summary>
    ''' Read afresh on every access rather than cached, so after HostTest.NewDrawing each
    ''' transaction below opens on the drawing that is active at that moment.
    ''' </summary>
    Private Shared ReadOnly Property Db As Database
        Get
            Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        End Get
    End Property

    ''' <summary>A 3D polyline: 50 along at a rise of 5, then 30 at a fall of 2.</summary>
    Friend Shared Function Path() As ObjectId
        ' Plan runs are 50 (30 east, 40 north) and then 30 east. With rises of 5 and -2, the 3D
        ' lengths are √2525 ≈ 50.25 and √904 ≈ 30.07, about 80.32 in all, and the elevations span
        ' 100 to 105.
        Dim Pts As New Point3dCollection({New Point3d(10, 10, 100), New Point3d(40, 50, 105), New Point3d(70, 50, 103)})
        ' SimplePoly gives straight segments between the three vertices, and False leaves the
        ' polyline open.
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, False))
    End Function

    ''' <summary>ProFrmPln on the path, stationed along itself, grid 10 by 10, heights doubled, placed at (500,500).</summary>
    Friend Shared Function Profile(PthId As ObjectId) As String
        ' Set inside the form callback and read only after the dialog has closed and WhileShown
        ' has returned.
        Dim BlkNam As String = Nothing
        ' Answers for the form's prompts, in order: the path, picked by its handle, then the
        ' insertion point of the profile block.
        HostTest.Answer(PthId.Handle.ToString(), "500,500")
        HostTest.WhileShown(Of ProPolyline)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ProPolyline),
            Sub(Frm)
                ' Stations are measured along the path itself, so the horizontal axis runs from 0
                ' to about 80.32.
                Frm.StaPth.Checked = True
                ' Intervals of 10 both ways and a vertical scale of 2, so drawn heights are
                ' doubled about the grid bottom.
                Frm.HorInt.Text = "10" : Frm.VerInt.Text = "10" : Frm.VerScl.Text = "2"
                ' Picking the path fills the grid limits. Stations 0 to 80.32 round out to 0 and
                ' 90, and elevations 100 to 105 round out to 100 and 110.
                Frm.PlnSel.PerformClick()
                ' The block name is taken before Accept, so callers can match it against the name
                ' of the inserted reference.
                BlkNam = Frm.ProNam.Text
                Assert.Equal({"0.00", "90.00", "100.00", "110.00"}, {Frm.GrdLft.Text, Frm.GrdRgt.Text, Frm.GrdBot.Text, Frm.GrdTop.Text})
                ' Accept draws and inserts the profile. The rounding test below leaves it out and
                ' checks only the limits shown in the form.
                Frm.Accept.PerformClick()
            End Sub)
        Return BlkNam
    End Function

    ''' <summary>
    ''' Checks the inserted profile as a whole: its name and place, its base point at the grid
    ''' corner, its vertices, and its grid lines and labels.
    ''' </summary>
    <Fact>
    Public Sub ProFrmPlnDrawsTheProfileOfA3dPolylineInAGrid()
        ' Each test starts in a fresh drawing, so Last() over model space and the block names are
        ' not disturbed by earlier tests.
        HostTest.NewDrawing()
        Dim PthId As ObjectId = Path()
        Dim BlkNam As String = Profile(PthId)
        Using Trn = Db.TransactionManager.StartTransaction()
            ' The profile reference is taken to be the newest entity in model space.
            Dim Ref As BlockReference = Trn.GetObject(HostTest.ModelSpaceIds().Last(), OpenMode.ForRead)
            Assert.Equal(BlkNam, Ref.Name)
            Assert.Equal(New Point3d(500, 500, 0), Ref.Position)
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            ' The base point is the grid's bottom-left corner (station 0, elevation 100), so that
            ' corner lands on the picked point (500,500).
            Assert.Equal(New Point3d(0, 100, 0), Btr.Origin)
            Dim Ents = Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).ToList()
            ' Single requires exactly one polyline in the block, the profile; the grid is drawn
            ' with lines.
            Dim Pln As Polyline = Ents.OfType(Of Polyline).Single()
            ' Stations along the path (its length in 3D, as the path measures itself); heights
            ' doubled about the grid bottom (100).
            Dim Sta1 As Double = Math.Sqrt(50 ^ 2 + 5 ^ 2), Sta2 As Double = Sta1 + Math.Sqrt(30 ^ 2 + 2 ^ 2)
            ' Worked: 105 doubles about 100 to 100 + 2·5 = 110 at station 50.25, and 103 becomes
            ' 100 + 2·3 = 106 at station 80.32.
            Dim Exp As Point2d() = {New Point2d(0, 100), New Point2d(Sta1, 110), New Point2d(Sta2, 106)}
            For I As Integer = 0 To 2
                ' The tolerance is 1e-6 because the stations are square roots, not exact decimals.
                Assert.True(Exp(I).IsEqualTo(Pln.GetPoint2dAt(I), New Tolerance(0.000001, 0.000001)), Pln.GetPoint2dAt(I).ToString())
            Next
            ' Grid lines every 10: 10 across (0 to 90), 2 up (100, 110), each with its label.
            Assert.Equal(12, Ents.OfType(Of Line).Count())
            ' The filter keeps only these five labels, so the assertion needs each one exactly
            ' once and in this drawing order. The labels 20 to 80 are ignored.
            Assert.Equal({"0", "10", "90", "100", "110"}, Ents.OfType(Of MText).Select(Function(T) T.Contents).Where(Function(T) {"0", "10", "90", "100", "110"}.Contains(T)).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Same path with intervals of 2.5 and no vertical scale entered. Only the limits shown in the
    ''' form are checked, and the form is never accepted.
    ''' </summary>
    <Fact>
    Public Sub ProFrmPlnRoundsTheGridLimitsToAFractionalInterval()
        HostTest.NewDrawing()
        ' Only the path is answered, because the form is not accepted and no insertion point is
        ' needed.
        HostTest.Answer(Path().Handle.ToString())
        Dim GrdTxt As String() = Nothing
        HostTest.WhileShown(Of ProPolyline)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ProPolyline),
            Sub(Frm)
                Frm.StaPth.Checked = True
                Frm.HorInt.Text = "2.5" : Frm.VerInt.Text = "2.5"
                Frm.PlnSel.PerformClick()
                ' Captured inside the callback, since the form's controls are no longer shown once
                ' WhileShown returns.
                GrdTxt = {Frm.GrdLft.Text, Frm.GrdRgt.Text, Frm.GrdBot.Text, Frm.GrdTop.Text}
            End Sub)
        ' Stations 0 to 80.3 and heights 100 to 105, on multiples of 2.5.
        Assert.Equal({"0.00", "82.50", "100.00", "105.00"}, GrdTxt)
    End Sub

    ''' <summary>The texts in the profile block of the reference.</summary>
    Private Shared Function ViewTexts(RefId As ObjectId) As List(Of String)
        ' Opened only to read and never committed.
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ref As BlockReference = Trn.GetObject(RefId, OpenMode.ForRead)
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            ' Returns every MText content in block order, grid labels and slope labels alike, so
            ' callers look for a label with Contains.
            Return Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of MText).Select(Function(T) T.Contents).ToList()
        End Using
    End Function

    ''' <summary>The answer that picks the profile's view polyline inside the reference.</summary>
    Private Shared Function ViewPick(RefId As ObjectId) As String
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ref As BlockReference = Trn.GetObject(RefId, OpenMode.ForRead)
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            ' The view maps block (x, y) to drawing (500 + x, 400 + y). Its first segment
            ' therefore runs from (500,500) to about (550.25,510) and passes y ≈ 504.98 at x =
            ' 525, so 525,505 lies on it. The grid is drawn with lines, so the first polyline
            ' found is the view.
            Return Btr.Cast(Of ObjectId).First(Function(I) TypeOf Trn.GetObject(I, OpenMode.ForRead) Is Polyline).Handle.ToString() & " 525,505"
        End Using
    End Function

    ''' <summary>
    ''' The grades are about 10 % and 6.7 % (rises of 5 and 2 over runs of about 50 and 30). The
    ''' drawn view, with heights doubled, rises 10 over 50.25, about 19.9 %, so these labels show
    ''' the heights were taken back to the source scale.
    ''' </summary>
    <Fact>
    Public Sub ProLabSlpLabelsTheGradesOfTheProfileFromThe3dSource()
        HostTest.NewDrawing()
        Profile(Path())
        ' After Profile, the reference is the newest entity in model space.
        Dim RefId As ObjectId = HostTest.ModelSpaceIds().Last()
        ' The view's first and last vertices lie at (500,500) and about (580.3,506) in the drawing.
        HostTest.Answer(ViewPick(RefId), "Slopes", "500,500", "580,506", "eXit")
        ' AddLabels takes the answers in turn: the view pick, the Slopes option, the two ends of
        ' the span, then eXit to leave its loop.
        ComDrawing.AddLabels()
        Dim Labs = ViewTexts(RefId)
        Assert.Contains("10.0%", Labs)
        Assert.Contains("6.7%", Labs)
    End Sub

    ''' <summary>
    ''' The first run sets a template in each box it asks about. The second run answers no box, so
    ''' degree labels there prove the templates were kept.
    ''' </summary>
    <Fact>
    Public Sub ProLabSlpKeepsTheTemplatesForItsNextRun()
        HostTest.NewDrawing()
        Profile(Path())
        Dim RefId As ObjectId = HostTest.ModelSpaceIds().Last()
        ' Each template input box is answered with the slope in degrees.
        Dim Tmr As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Tmr.Tick, Sub()
                                 ' Only a visible form whose type is exactly Form, not a subclass,
                                 ' is taken; this leaves out the program's own dialogs. If none is
                                 ' up, the tick does nothing.
                                 Dim Box As Windows.Forms.Form = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().FirstOrDefault(Function(F) F.GetType() Is GetType(Windows.Forms.Form) AndAlso F.Visible)
                                 If Box Is Nothing Then Return
                                 ' The box is expected to hold exactly one text box; Single throws
                                 ' otherwise.
                                 Box.Controls.OfType(Of Windows.Forms.TextBox)().Single().Text = "[DegSlp,1] deg"
                                 Box.AcceptButton.PerformClick()
                             End Sub
        ' The view pick, the Templates option, then eXit once the timer has answered the boxes.
        HostTest.Answer(ViewPick(RefId), "Templates", "eXit")
        Tmr.Start()
        ComDrawing.AddLabels()
        ' Disposed before the second run, so no box there is answered and the labels must come
        ' from the kept templates.
        Tmr.Dispose()
        HostTest.Answer(ViewPick(RefId), "Slopes", "500,500", "580,506", "eXit")
        ComDrawing.AddLabels()
        ' Grades of 10 % and 6.7 %.
        Assert.Contains("5.7 deg", ViewTexts(RefId))
        ' Worked: atan(0.10) ≈ 5.71° and atan(0.0667) ≈ 3.81°, shown to one decimal place.
        Assert.Contains("3.8 deg", ViewTexts(RefId))
    End Sub

    ''' <summary>A line across the path at x, on the layer, drawn as a polyline at the elevation.</summary>
    Private Shared Sub Contour(X As Double, Elv As Double, Lay As String)
        ' Runs from (X,-20) to (X+5,20), so it crosses y = 0 at X + 2.5. Contours at 20, 50 and 80
        ' are met at stations 22.5, 52.5 and 82.5 along a path from 0,0 to 100,0.
        Dim Pln As New Polyline()
        Pln.AddVertexAt(0, New Point2d(X, -20), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(X + 5, 20), 0, 0, 0)
        ' The elevation is the only height a lightweight polyline carries, and it is the value the
        ' profile reads at the crossing.
        Pln.Elevation = Elv
        Dim Id As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        Using Trn = Db.TransactionManager.StartTransaction()
            ' The layer is added in the same committed transaction before Ent.Layer is set by
            ' name.
            SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, Lay)
            Dim Ent As Entity = Trn.GetObject(Id, OpenMode.ForWrite)
            Ent.Layer = Lay
            ' Without Commit, disposing the transaction rolls back the layer change.
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Contours crossing a straight path become the profile vertices, filtered by layer and by zero
    ''' elevation.
    ''' </summary>
    <Fact>
    Public Sub ProIntObjDrawsTheProfileOfTheObjectsAPathCrosses()
        HostTest.NewDrawing()
        ' Three contours on the chosen layer, at elevations 100, 105 and 103.
        Contour(20, 100, "Contours") : Contour(50, 105, "Contours") : Contour(80, 103, "Contours")
        ' Two contours that must be dropped: one at elevation 0, left out by IgnZer, and one on
        ' Other, left out by its unchecked layer. Either one would add a fourth vertex.
        Contour(60, 0, "Contours") : Contour(40, 200, "Other")
        Dim Msgs As New List(Of String)
        ' The path from 0,0 to 100,0, then the insertion point used after Accept.
        HostTest.Answer("0,0", "100,0", "0,-50")
        HostTest.WhileShown(Of ProObjects)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ProObjects),
            Sub(Frm)
                For I As Integer = 0 To Frm.ProLay.Items.Count - 1
                    ' Checks Contours and unchecks every other layer listed.
                    Frm.ProLay.SetItemChecked(I, Frm.ProLay.Items(I).ToString() = "Contours")
                Next
                Frm.IgnZer.Checked = True
                Frm.HorInt.Text = "10" : Frm.VerInt.Text = "10" : Frm.VerScl.Text = "1"
                Frm.PikPts.PerformClick()
                ' Worked: elevations 100 to 105 give a bottom of 100 and a top of 110 at interval
                ' 10, and the last crossing, 82.5, rounds up to a right limit of 90.
                Msgs.Add(Frm.ElvMin.Text & " " & Frm.ElvMax.Text & " " & Frm.GrdRgt.Text & " " & Frm.GrdBot.Text & " " & Frm.GrdTop.Text)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Equal({"100.00 105.00 90.00 100.00 110.00"}, Msgs)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ref As BlockReference = Trn.GetObject(HostTest.ModelSpaceIds().Last(), OpenMode.ForRead)
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            Dim Pln As Polyline = Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Polyline).Single()
            ' The crossings at X + 2.5, each at its contour's elevation, with a vertical scale of
            ' 1.
            Dim Exp As Point2d() = {New Point2d(22.5, 100), New Point2d(52.5, 105), New Point2d(82.5, 103)}
            ' Three vertices confirm that both contours to be dropped were left out.
            Assert.Equal(3, Pln.NumberOfVertices)
            For I As Integer = 0 To 2
                Assert.True(Exp(I).IsEqualTo(Pln.GetPoint2dAt(I)), Pln.GetPoint2dAt(I).ToString())
            Next
        End Using
    End Sub

    ''' <summary>A profile drawn as a polyline, X station and Y elevation, on layer "Existing".</summary>
    Private Shared Function ProfileLine() As ObjectId
        Dim Pln As New Polyline()
        ' Stations 0, 50 and 80 with elevations 100, 105 and 103, as X and Y of a plain polyline.
        Pln.AddVertexAt(0, New Point2d(0, 100), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(50, 105), 0, 0, 0)
        Pln.AddVertexAt(2, New Point2d(80, 103), 0, 0, 0)
        Dim Id As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ent As Entity = Trn.GetObject(Id, OpenMode.ForWrite)
            ' LayerAdd returns the layer's id, here with colour index 3, which the drawing export
            ' test reads back from the written file.
            Ent.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, "Existing", 3)
            Trn.Commit()
        End Using
        Return Id
    End Function

    <Fact>
    Public Sub ProExpFilWritesTheProfileStationsAndElevations()
        HostTest.NewDrawing()
        Dim Id As ObjectId = ProfileLine()
        Dim FilNam As String = HostTest.TempFile("profile.csv")
        ' Answers: the Type option, Csv, Proceed, then the profile picked by its handle. The file
        ' name is given to the save dialog.
        HostTest.Answer("Type", "Csv", "Proceed", Id.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() ProCmdUtils.ExportFile(), FilNam)
        ' Each row is a vertex's X and Y, written without trailing decimals, under one header
        ' line.
        Assert.Equal({"Station,Elevation", "0,100", "50,105", "80,103"}, IO.File.ReadAllLines(FilNam))
    End Sub

    <Fact>
    Public Sub ProExpFilOffersTheChosenTypeAgain()
        HostTest.NewDrawing()
        Dim Id As ObjectId = ProfileLine()
        Dim FilNam As String = HostTest.TempFile("profile.csv")
        ' The second Type prompt gets an empty answer, which takes the offered default. The CSV
        ' header proves that default is the type chosen before.
        HostTest.Answer("Type", "Csv", "Type", "", "Proceed", Id.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() ProCmdUtils.ExportFile(), FilNam)
        Assert.Equal("Station,Elevation", IO.File.ReadAllLines(FilNam).First())
    End Sub


    ''' <summary>
    ''' The written drawing keeps the profile's layer and colour and adds a frame round the extents
    ''' of all picked profiles.
    ''' </summary>
    <Fact>
    Public Sub ProExpFilWritesADrawingWithTheProfileOnItsLayerAndFramed()
        HostTest.NewDrawing()
        Dim Id As ObjectId = ProfileLine()
        ' A second profile further along, on layer 0, picked after the first.
        Dim Pln2 As New Polyline()
        ' The second profile's elevations, 101 to 104, lie inside the first's 100 to 105, so the
        ' frame spans x 0 to 150 and y 100 to 105.
        Pln2.AddVertexAt(0, New Point2d(90, 101), 0, 0, 0) : Pln2.AddVertexAt(1, New Point2d(120, 104), 0, 0, 0) : Pln2.AddVertexAt(2, New Point2d(150, 102), 0, 0, 0)
        Dim Id2 As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln2)
        Dim FilNam As String = HostTest.TempFile("profile.dwg")
        ' Answers: Type, dWg, Extents with Yes, Proceed, then both profiles in one selection.
        HostTest.Answer("Type", "dWg", "Extents", "Yes", "Proceed", Id.Handle.ToString() & " " & Id2.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() ProCmdUtils.ExportFile(), FilNam)
        ' A database with no default objects and no document, filled only from the written file.
        Using OutDb As New Database(False, True)
            OutDb.ReadDwgFile(FilNam, IO.FileShare.Read, True, "")
            Using Trn = OutDb.TransactionManager.StartTransaction()
                Dim Ms As BlockTableRecord = Trn.GetObject(SymbolUtilityServices.GetBlockModelSpaceId(OutDb), OpenMode.ForRead)
                Dim Ents = Ms.Cast(Of ObjectId).Select(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Entity)).ToList()
                ' First is taken to be the first profile, on Existing, with its middle vertex at
                ' (50,105).
                Dim Pln As Polyline = Ents.OfType(Of Polyline).First()
                Assert.Equal("Existing", Pln.Layer)
                Assert.Equal(New Point2d(50, 105), Pln.GetPoint2dAt(1))
                Dim Lay As LayerTableRecord = Trn.GetObject(Pln.LayerId, OpenMode.ForRead)
                Assert.Equal(3, CInt(Lay.Color.ColorIndex))
                ' The frame: four lines round both profiles' extents.
                Assert.Equal(4, Ents.OfType(Of Line).Count())
                ' Frame corners: the left side at x 0 from 100 to 105, and the right side at x 150
                ' from 105 down to 100.
                Assert.Contains(Ents.OfType(Of Line), Function(L) L.StartPoint = New Point3d(0, 100, 0) AndAlso L.EndPoint = New Point3d(0, 105, 0))
                Assert.Contains(Ents.OfType(Of Line), Function(L) L.StartPoint = New Point3d(150, 105, 0) AndAlso L.EndPoint = New Point3d(150, 100, 0))
            End Using
        End Using
    End Sub


    ''' <summary>A TIN surface of that name over -50..250 by -50..150, rising 1 in 10 eastward from 100 at x = 0.</summary>
    Friend Shared Sub Slope(SurNam As String)
        Dim Pts As New List(Of Point3d)
        ' Seven x values by five y values, 35 points. z depends only on x, so it is 100 at x = 0
        ' and 110 at x = 100.
        For X As Double = -50 To 250 Step 50
            For Y As Double = -50 To 150 Step 50
                Pts.Add(New Point3d(X, Y, 100 + X / 10))
            Next
        Next
        Surfaces.QuickMakeTin(Pts, SurNam)
    End Sub

    ''' <summary>
    ''' Run twice: once with plan points and once with z = 5 on both ends, which must not change the
    ''' sampled elevations.
    ''' </summary>
    <Theory>
    <InlineData("0,0", "100,0")>
    <InlineData("0,0,5", "100,0,5")>
    Public Sub ProSmpSurDrawsTheProfileOfASurfaceAlongAPath(BegPnt As String, EndPnt As String)
        HostTest.NewDrawing()
        Slope("Ground")
        Dim Txt As String = Nothing
        ' Answers for four picks in turn: off the surface (y 300 is past its 150 edge), on it, off
        ' again, on again. Then 0,-50 for the insertion after Accept.
        HostTest.Answer("0,300", "100,300", BegPnt, EndPnt, "0,300", "100,300", BegPnt, EndPnt, "0,-50")
        HostTest.WhileShown(Of ProSample)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ProSample),
            Sub(Frm)
                ' Ground is the only surface in the drawing and comes checked.
                Assert.Equal({"Ground"}, Frm.SurLst.CheckedItems.Cast(Of String)().ToArray())
                Frm.SmpDis.Text = "25" : Frm.HorInt.Text = "10" : Frm.VerInt.Text = "5" : Frm.VerScl.Text = "1"
                ' A path off the surface samples nothing: no elevations, and OK is disabled, also
                ' after a path that sampled.
                Frm.PikPts.PerformClick()
                Assert.Equal("0.00", Frm.ElvMin.Text)
                Assert.False(Frm.Accept.Enabled)
                ' The second pick samples the surface. The third is off the surface again, and OK
                ' must be disabled once more.
                Frm.PikPts.PerformClick()
                Frm.PikPts.PerformClick()
                Assert.False(Frm.Accept.Enabled)
                ' Points are drawn only on this last pick, so exactly five are expected.
                Frm.DrwPts.Checked = True
                Frm.PikPts.PerformClick()
                ' Worked: every 25 along 100 gives stations 0, 25, 50, 75 and 100 at 100 + x/10,
                ' so 100 to 110. Both limits are already multiples of 10 and 5.
                Txt = Frm.ElvMin.Text & " " & Frm.ElvMax.Text & " " & Frm.GrdRgt.Text & " " & Frm.GrdBot.Text & " " & Frm.GrdTop.Text
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Equal("100.00 110.00 100.00 100.00 110.00", Txt)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ents = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).ToList()
            ' The sample points, drawn on the surface's layer.
            Assert.Equal(5, Ents.OfType(Of DBPoint).Count(Function(P) P.Layer = "Ground"))
            Dim Ref As BlockReference = Ents.OfType(Of BlockReference).Last()
            Dim Btr As BlockTableRecord = Trn.GetObject(Ref.BlockTableRecord, OpenMode.ForRead)
            Dim Pln As Polyline = Btr.Cast(Of ObjectId).Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Polyline).Single()
            Assert.Equal(5, Pln.NumberOfVertices)
            For I As Integer = 0 To 4
                Assert.True(New Point2d(25 * I, 100 + 2.5 * I).IsEqualTo(Pln.GetPoint2dAt(I), New Tolerance(0.000001, 0.000001)), Pln.GetPoint2dAt(I).ToString())
            Next
        End Using
    End Sub

End Class
