Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' Label commands (Lab*), run as their commands call them behind the licence check, with the label
''' blocks the build ships in the data folder (Data beside TorneTix.dll).
''' </summary>
Public Class LabTests

    ''' <summary>
    ''' Equals 100 + 50·cos 45°, so (Far, Far) lies on the circle of radius 50 about (100,100),
    ''' halfway round the quarter arc that the curve tests draw.
    ''' </summary>
    Private Const Far As Double = 135.35533905932738

    <Fact>
    Public Sub LabCrdPntPlacesCoordinateBlocksWhoseFieldsShowTheirPosition()
        HostTest.NewDrawing()
        ' Two points give the two blocks checked below, and the empty answer ends the picks; each
        ' block's fields format its own point to two decimals, so 100.5 reads "100.50".
        HostTest.Answer("100.5,200.25", "20,30", "")
        MapLabels.CoordBlock()
        Dim Blks As List(Of BlockReference) = HostTest.Ents(Of BlockReference)()
        Assert.Equal(2, Blks.Count)
        Assert.Equal("200.25", LabData.Atts(Blks(0))("NORTHING"))
        Assert.Equal("100.50", LabData.Atts(Blks(0))("EASTING"))
        Assert.Equal("30.00", LabData.Atts(Blks(1))("NORTHING"))
        ' The second block carries an update code too, not only the first.
        Assert.Equal("FU1", LabData.UpdCode(Blks(1)))
    End Sub

    <Fact>
    Public Sub LabCrdLeaDrawsALeaderWithTheCoordinatesOfItsStart()
        HostTest.NewDrawing()
        HostTest.Answer("100.5,200.25", "110,210")
        MapLabels.LeaderTools("LC1")
        ' "\P" is the MText paragraph break, so northing and easting sit on two lines; the leader
        ' itself starts at the first pick.
        Assert.Equal("N:200.25\PE:100.50", HostTest.Ents(Of MText)().Single().Contents)
        Dim Ldr As Leader = HostTest.Ents(Of Leader)().Single()
        Assert.Equal(New Point3d(100.5, 200.25, 0), Ldr.StartPoint)
        Assert.Equal("LC1", LabData.UpdCode(Ldr))
    End Sub

    <Fact>
    Public Sub LabSegLeaLabelsTheLineOrArcUnderTheLeaderStart()
        HostTest.NewDrawing()
        LabData.Add(New Line(New Point3d(10, 10, 0), New Point3d(40, 50, 0)))
        LabData.Add(New Arc(New Point3d(100, 100, 0), 50, 0, Math.PI / 2))
        ' The pick lies 0.4 along the line from (10,10): 20 from that end and 30 from (40,50). So
        ' (10,10) is the near end, and the bearing runs from (40,50) toward it, 40 down and 30
        ' left.
        HostTest.Answer("22,26", "30,26")
        MapLabels.LeaderTools("LS1")
        ' This pick is 50 from (100,100) at 30°, so it lies on the quarter arc, whose length is
        ' 50·π/2 ≈ 78.54 and whose delta is 90°.
        HostTest.Answer("143.30127,125", "160,125")
        MapLabels.LeaderTools("LS1")
        Dim Txts As List(Of MText) = HostTest.Ents(Of MText)()
        ' The line is read from its far end to the end nearer the leader.
        Assert.Equal("S 36°52'12"" W\P50.00", Txts(0).Contents)
        Assert.Equal("R=50.00\PL=78.54\PD=90°00'00""", Txts(1).Contents)
    End Sub

    <Fact>
    Public Sub LabCrvOneLabelsThePickedArcFromItsFarEnd()
        HostTest.NewDrawing()
        Dim Arc As String = LabData.Add(New Arc(New Point3d(100, 100, 0), 50, 0, Math.PI / 2))
        ' The handle and the point go in one answer, as an entity pick with its pick point; the
        ' point at 30° is nearer the arc's start (150,100).
        HostTest.Answer(Arc & " 143.30127,125", "")
        MapLabels.CrvLabOne()
        Dim Lab As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        Assert.True(Lab.IsDynamicBlock)
        Assert.Equal("CL1", LabData.UpdCode(Lab))
        ' The label sits at (100,150), the arc's end away from the pick; the chord between the two
        ' ends is 50·√2 ≈ 70.71.
        Assert.Equal(100, Lab.Position.X, 4) : Assert.Equal(150, Lab.Position.Y, 4)
        Assert.Equal("L=78.54D=90°00'00.00""R=50.00C=70.71", LabData.BlockText(Lab))
    End Sub

    <Fact>
    Public Sub LabCrvPikLabelsTheArcThroughThreePickedPoints()
        HostTest.NewDrawing()
        ' Start, then end, then a point on the arc between them; the label goes at the first pick.
        HostTest.Answer("150,100", "100,150", Far & "," & Far, "")
        MapLabels.CrvLabPik()
        Dim Lab As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        Assert.Equal(New Point3d(150, 100, 0), Lab.Position)
        Assert.Equal("L=78.54D=90°00'00.00""R=50.00C=70.71", LabData.BlockText(Lab))
    End Sub

    <Fact>
    Public Sub LabLinTblTagsSegmentsThenTabulatesTheirBearingsAndDistances()
        HostTest.NewDrawing()
        ' Segment one runs 50 at a slope of 40/30, and segment two runs 30 due east; the picks
        ' below are their midpoints.
        Dim Pln As String = LabData.Add(LabData.Pline(False, 0, 0, 30, 40, 60, 40))
        LabData.View(30, 20, 100)
        HostTest.Answer("Add", Pln & " 15,20", Pln & " 45,40", "")
        MapLabels.LineCurveTable("L")
        HostTest.Answer("Table", "200,200")
        MapLabels.LineCurveTable("L")
        ' Filtering by block name keeps only the segment tags out of the block references read
        ' back.
        Dim Tags As List(Of BlockReference) = HostTest.Ents(Of BlockReference)().Where(Function(B) B.Name = "LabTagBlk").ToList()
        Assert.Equal({"L1", "L2"}, Tags.Select(Function(B) LabData.Atts(B)("TAGATT")))
        ' atan(40/30) ≈ 53.1301°, so the first tag turns with its segment.
        Assert.Equal(53.1301, Tags(0).Rotation * 180 / Math.PI, 4)
        Dim Tbl As Table = HostTest.Ents(Of Table)().Single()
        ' The title row repeats across all three columns, and the table carries distances to four
        ' decimals where the labels elsewhere carry two.
        Assert.Equal({"LINE TABLE|LINE TABLE|LINE TABLE", "LINE|BEARING|DISTANCE", "L1|N 36°52'12"" E|50.0000", "L2|N 90°00'00"" E|30.0000"}, LabData.Rows(Tbl))
        Assert.Empty(LabData.Overflows(Tbl))
        ' Each tag's text centres on its circle.
        HostTest.Near(Tags(0).Position, LabData.Centre(LabData.AttRefs(Tags(0)).Single()))
        ' One table of a kind to a drawing.
        HostTest.Answer("Table")
        ' Echoed returns what the command wrote, and a second Table request is answered with this
        ' message.
        Assert.Contains("Table Already Exists", HostTest.Echoed(Sub() MapLabels.LineCurveTable("L")))
    End Sub

    <Fact>
    Public Sub LabCrvTblTabulatesArcsAndPolylineArcSegments()
        HostTest.NewDrawing()
        Dim Arc As String = LabData.Add(New Arc(New Point3d(100, 100, 0), 50, 0, Math.PI / 2))
        Dim Pln As Polyline = LabData.Pline(False, 0, 0, 20, 0, 20, 20)
        Pln.SetBulgeAt(0, 1.0)
        Dim PlnHnd As String = LabData.Add(Pln)
        LabData.View(70, 70, 200)
        ' The second pick (10,-10) is the lowest point of the bulge-1 segment: a half circle of
        ' radius 10 about (10,0), running from (0,0) to (20,0), with length 10π ≈ 31.4159.
        HostTest.Answer("Add", Arc & " 143.30127,125", PlnHnd & " 10,-10", "")
        MapLabels.LineCurveTable("C")
        HostTest.Answer("Table", "200,200")
        MapLabels.LineCurveTable("C")
        ' The arc's chord runs from (150,100) to (100,150), so its tag is turned to read upright.
        Assert.Equal(315, HostTest.Ents(Of BlockReference)().First().Rotation * 180 / Math.PI, 4)
        Dim Tbl As Table = HostTest.Ents(Of Table)().Single()
        ' C1's bearing N 45° W follows that same chord. C2's half circle has radius 10, a delta of
        ' 180° and a chord of 20 that runs due east.
        Assert.Equal({String.Join("|", Enumerable.Repeat("CURVE TABLE", 6)), "CURVE|RADIUS|LENGTH|DELTA|BEARING|CHORD",
                      "C1|50.0000|78.5398|90°00'00""|N 45°00'00"" W|70.7107",
                      "C2|10.0000|31.4159|180°00'00""|N 90°00'00"" E|20.0000"}, LabData.Rows(Tbl))
        Assert.Empty(LabData.Overflows(Tbl))
    End Sub

    <Fact>
    Public Sub LineCurveTableRenumbersStatusesAndChecksTags()
        HostTest.NewDrawing()
        Dim Pln As String = LabData.Add(LabData.Pline(False, 0, 0, 30, 40, 60, 40))
        HostTest.Answer("Add", Pln & " 15,20", Pln & " 45,40", "")
        MapLabels.LineCurveTable("L")
        Dim Tags As List(Of BlockReference) = HostTest.Ents(Of BlockReference)()
        ' Tags here holds every block reference, since no table has been drawn yet; tag one is
        ' renumbered to 7.
        HostTest.Answer("Renumber", Tags(0).Handle.ToString(), "7")
        MapLabels.LineCurveTable("L")
        HostTest.Answer("Status")
        Assert.Contains("Highest Tag: 7", HostTest.Echoed(Sub() MapLabels.LineCurveTable("L")))
        ' Giving the second tag 7 as well makes the duplicate that Check ALL then reports.
        HostTest.Answer("Renumber", Tags(1).Handle.ToString(), "7")
        MapLabels.LineCurveTable("L")
        HostTest.Answer("Check", "ALL")
        Assert.Contains("Duplicate Tag [L7]", HostTest.Echoed(Sub() MapLabels.LineCurveTable("L")))
        ' A tag edited to free text does not stop the count.
        SupExtBlockRef.SetAttributes(Tags(0), New Dictionary(Of String, String) From {{"TAGATT", "LOT"}})
        HostTest.Answer("Status")
        ' Tag two still reads L7, so the highest tag stays 7 once tag one holds "LOT".
        Assert.Contains("Highest Tag: 7", HostTest.Echoed(Sub() MapLabels.LineCurveTable("L")))
    End Sub

    <Theory>
    <InlineData("24,32", "N 36°52'12"" E")>
    <InlineData("6,8", "S 36°52'12"" W")>
    Public Sub LabDirOneReadsTheSegmentTowardTheEndNearestThePickAndTextsizeMovesItsLinesApart(pick As String, bearing As String)
        HostTest.NewDrawing()
        Dim Lin As String = LabData.Add(New Line(New Point3d(0, 0, 0), New Point3d(30, 40, 0)))
        ' The picks lie at 0.8 and 0.2 along the line from (0,0). So 24,32 is nearer (30,40) and
        ' reads north-east, while 6,8 is nearer (0,0) and reads south-west.
        HostTest.Answer(Lin & " " & pick, "")
        MapLabels.DirDisOne()
        Dim Lab As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        ' The label sits at the segment's midpoint (15,20) whichever end is picked, with the 50.00
        ' length on the bottom line.
        Assert.Equal(New Point3d(15, 20, 0), Lab.Position)
        Assert.Equal(bearing, LabData.Atts(Lab)("TOPLINE"))
        Assert.Equal("50.00", LabData.Atts(Lab)("BOTLINE"))
        Assert.Equal("DD1", LabData.UpdCode(Lab))
        ' Both lines centre on the segment and read left to right, the label pointing south-west too.
        For Each Att As AttributeReference In LabData.AttRefs(Lab)
            ' (0.6, 0.8) is the line's unit direction (30/50, 40/50), so a zero dot product puts
            ' each attribute's centre on the perpendicular through the midpoint.
            Assert.Equal(0, (LabData.Centre(Att) - Lab.Position).DotProduct(New Vector3d(0.6, 0.8, 0)), 9)
            Assert.True(Math.Cos(Att.Rotation) > 0, Att.Rotation.ToString())
        Next
        ' SETVAR TEXTSIZE, typed at the host with the add-in loaded, grows the text: each line moves away from the segment.
        Dim Sides As Func(Of Double()) = Function() LabData.AttRefs(Lab).Select(Function(A) (LabData.Centre(A) - Lab.Position).DotProduct(New Vector3d(-0.8, 0.6, 0))).ToArray()
        ' Sides gives each attribute's signed offset from the segment along the unit normal (-0.8,
        ' 0.6), and it is read again after the text size changes.
        Dim Before As Double() = Sides()
        ' The plug-in is created only when none is current, inside Echoed, so its output is taken
        ' and not checked.
        If CadHost.PlugIn.Current Is Nothing Then HostTest.Echoed(Sub() CadHost.PlugIn.Current = New CadHost.PlugIn(GetType(AppStartup).Assembly.Location))
        HostTest.Answer("TEXTSIZE", "0.5")
        ' SETVAR then reads the queued answers TEXTSIZE and 0.5.
        HostTest.Echoed(Sub() CadHost.HostCommands.Run("SETVAR"))
        ' A ratio above 1 means each offset kept its sign and grew, so each line moved farther
        ' from the segment on its own side.
        Assert.All(Before.Zip(Sides(), Function(Bef, Aft) Aft / Bef), Sub(Grw) Assert.True(Grw > 1, Grw.ToString()))
    End Sub

    <Fact>
    Public Sub LabDirTwoLabelsTheBearingAndDistanceBetweenTwoPicks()
        HostTest.NewDrawing()
        ' Each label takes two picks, so (0,0)-(30,40) and (60,40)-(0,0) make the two labels, and
        ' (30,40)-(60,40) gets none.
        HostTest.Answer("0,0", "30,40", "60,40", "0,0", "")
        MapLabels.DirDisTwo()
        Dim Labs As List(Of BlockReference) = HostTest.Ents(Of BlockReference)()
        ' From (60,40) to (0,0) runs 40 south and 60 west: atan(60/40) ≈ 56°18'36", and √5200 ≈
        ' 72.11.
        Assert.Equal({"N 36°52'12"" E", "S 56°18'36"" W"}, Labs.Select(Function(B) LabData.Atts(B)("TOPLINE")))
        Assert.Equal({"50.00", "72.11"}, Labs.Select(Function(B) LabData.Atts(B)("BOTLINE")))
    End Sub

    <Fact>
    Public Sub LabFigDimDimensionsEachSegmentOfTheFigures()
        HostTest.NewDrawing()
        Dim Pln As String = LabData.Add(LabData.Pline(False, 0, 0, 30, 40, 60, 40))
        HostTest.Answer(Pln, "")
        MapLabels.DimFigureDist()
        Dim Dims As List(Of AlignedDimension) = HostTest.Ents(Of AlignedDimension)()
        Assert.Equal({50.0, 30.0}, Dims.Select(Function(D) Math.Round(D.Measurement, 6)))
        ' The measurements are rounded to six places before comparing, and the first dimension
        ' line runs through (15,20), the midpoint of the 50-long segment.
        Assert.Equal(New Point3d(15, 20, 0), Dims(0).DimLinePoint)
    End Sub

    <Fact>
    Public Sub LabLinObjLabelsLongSegmentsTagsShortOnesAndLabelsTheArea()
        HostTest.NewDrawing()
        Dim Pln As String = LabData.Add(LabData.Pline(True, 0, 0, 100, 0, 100, 10, 0, 10))
        HostTest.Answer(Pln, "")
        MapLabels.Objects()
        Dim Blks As List(Of BlockReference) = HostTest.Ents(Of BlockReference)()
        ' The 100-long sides get a bearing-and-distance block and the 10-long sides get a tag,
        ' alternating around the closed figure from (0,0).
        Assert.Equal({"LabLinStd", "LabTagBlk", "LabLinStd", "LabTagBlk"}, Blks.Select(Function(B) B.Name))
        Assert.Equal("N 90°00'00"" E", LabData.Atts(Blks(0))("TOPLINE"))
        Assert.Equal("100.00", LabData.Atts(Blks(2))("BOTLINE"))
        Assert.Equal({"L1", "L2"}, {LabData.Atts(Blks(1))("TAGATT"), LabData.Atts(Blks(3))("TAGATT")})
        Dim Are As MText = HostTest.Ents(Of MText)().Single()
        ' 1000 square feet over 43,560 per acre is 0.02296, shown as 0.023; the label sits at the
        ' rectangle's centre (50,5).
        Assert.Equal("1000.00 Sq.Ft.\P0.023 Acres", Are.Contents)
        Assert.Equal(New Point3d(50, 5, 0), Are.Location)
    End Sub

    <Fact>
    Public Sub LabLinObjLabelsLongArcsAndTagsShortOnes()
        HostTest.NewDrawing()
        Dim Pln As Polyline = LabData.Pline(False, 0, 0, 40, 0, 50, 0)
        Pln.SetBulgeAt(0, 1.0)
        ' A bulge of 0.2 over the 10-long chord gives an arc of about 10.3, short enough for a
        ' tag, while a bulge of 1 over 40 gives a half circle.
        Pln.SetBulgeAt(1, 0.2)
        HostTest.Answer(LabData.Add(Pln), "")
        MapLabels.Objects()
        Dim Blks As List(Of BlockReference) = HostTest.Ents(Of BlockReference)()
        ' The half circle of radius 20 (length 62.83) gets a curve label, the short arc a C tag.
        Assert.Equal(2, Blks.Count)
        Assert.Equal("CL1", LabData.UpdCode(Blks(0)))
        ' StartsWith leaves room for block text after the chord.
        Assert.StartsWith("L=62.83D=180°00'00.00""R=20.00C=40.00", LabData.BlockText(Blks(0)))
        Assert.Equal("C1", LabData.Atts(Blks(1))("TAGATT"))
        Assert.Equal("CT1", LabData.UpdCode(Blks(1)))
    End Sub

    <Fact>
    Public Sub LabPerOfsDimensionsThePerpendicularFromEachVertexToTheTarget()
        HostTest.NewDrawing()
        Dim Trg As String = LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        ' The two vertices lie 20 and 30 above the target line, so the dimensions measure those
        ' heights.
        Dim Obj As String = LabData.Add(LabData.Pline(False, 10, 20, 50, 30))
        HostTest.Answer(Trg, Obj, "")
        MapLabels.DimPerpOffsets()
        Dim Dims As List(Of AlignedDimension) = HostTest.Ents(Of AlignedDimension)()
        Assert.Equal({20.0, 30.0}, Dims.Select(Function(D) Math.Round(D.Measurement, 6)))
        ' The second dimension ends at (50,0), the foot of the perpendicular from (50,30).
        Assert.Equal(New Point3d(50, 0, 0), Dims(1).XLine2Point)
    End Sub

    <Fact>
    Public Sub LabPlnPrmLabelsTheAreaOfClosedFiguresOnly()
        HostTest.NewDrawing()
        Dim Cls As String = LabData.Add(LabData.Pline(True, 0, 0, 100, 0, 100, 50, 0, 50))
        Dim Opn As String = LabData.Add(LabData.Pline(False, 0, 100, 100, 100))
        HostTest.Answer(Cls & " " & Opn, "")
        ' Echoed keeps the command's output so that the warning about the open figure can be
        ' checked.
        Dim Txt As String = HostTest.Echoed(Sub() MapLabels.PlnLabAdd())
        Dim Are As MText = HostTest.Ents(Of MText)().Single()
        ' 5000/43560 ≈ 0.1148 acres, shown as 0.115, placed at the centre (50,25) of the 100 by 50
        ' rectangle.
        Assert.Equal("5000.00 Sq.Ft.\P0.115 Acres", Are.Contents)
        Assert.Equal(New Point3d(50, 25, 0), Are.Location)
        Assert.Contains("not closed (and not labeled)", Txt)
        ' The figure points at its label for updates.
        Assert.Equal("FL1", LabData.UpdCode(HostTest.Ents(Of Polyline)().First()))
    End Sub

    <Fact>
    Public Sub LabSlpPrmLabelsThePickedSegmentsSlope()
        HostTest.NewDrawing()
        ' The line climbs 2 over a run of 50, so its slope is 4.0%, and its length in 3D is √2504
        ' ≈ 50.04.
        Dim Lin As String = LabData.Add(New Line(New Point3d(0, 0, 10), New Point3d(30, 40, 12)))
        ' "Segments" takes one segment by handle and pick point, and the empty answer ends the
        ' picks.
        HostTest.Answer("Segments", Lin & " 24,32", "")
        MapLabels.SlopeLabel()
        Dim Lab As AlignedDimension = HostTest.Ents(Of AlignedDimension)().Single()
        Assert.Equal("4.0%\P50.04", Lab.DimensionText)
        Assert.Equal("SL1", LabData.UpdCode(Lab))
    End Sub

    <Fact>
    Public Sub LabSlpPrmAllLabelsEveryStraightSegmentOfTheFigures()
        HostTest.NewDrawing()
        Dim Pln As String = LabData.Add(New Polyline3d(Poly3dType.SimplePoly, New Point3dCollection({New Point3d(0, 0, 0), New Point3d(100, 0, -5), New Point3d(100, 50, -5)}), False))
        HostTest.Answer("All", Pln, "")
        MapLabels.SlopeLabel()
        ' The first leg falls 5 over 100 and shows as 5.0% with no sign, and its 3D length is
        ' √10025 ≈ 100.12; the level leg reads 0.0%.
        Assert.Equal({"5.0%\P100.12", "0.0%\P50.00"}, HostTest.Ents(Of AlignedDimension)().Select(Function(D) D.DimensionText))
    End Sub

End Class
