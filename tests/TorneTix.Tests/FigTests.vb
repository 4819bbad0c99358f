Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Figure commands (FigCmdUtils), run as their commands run them after the licence check.</summary>
Public Class FigTests

    ''' <summary>A closed 3D polyline figure: a 100 by 50 rectangle rising from 10 to 14.</summary>
    Friend Shared Function Fig3d(Optional cls As Boolean = True) As ObjectId
        ' The corners run counterclockwise from the origin, at elevations 10, 12, 14 and 12. Many
        ' tests rely on its plan area of 5000, its perimeter of 300 and this vertex order.
        Dim Pts As New Point3dCollection({New Point3d(0, 0, 10), New Point3d(100, 0, 12), New Point3d(100, 50, 14), New Point3d(0, 50, 12)})
        ' With cls False, the same four vertices form an open figure.
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, cls))
    End Function

    Friend Shared Function Hdl(id As ObjectId) As String
        ' The handle as upper-case hex, which is how tests type an entity at a selection prompt.
        Return id.Handle.Value.ToString("X")
    End Function

    Friend Shared Function Ent(id As ObjectId) As Entity
        ' Each call opens and ends its own transaction, so an entity can be read between commands.
        Using Trn = id.Database.TransactionManager.StartTransaction()
            Return CType(Trn.GetObject(id, OpenMode.ForRead), Entity)
        End Using
    End Function

    ''' <summary>The figure's vertex positions: a 3D polyline's vertices, a polyline's points, a line's ends.</summary>
    Friend Shared Function Vtx(id As ObjectId) As List(Of Point3d)
        Using Trn = id.Database.TransactionManager.StartTransaction()
            Dim E As Entity = CType(Trn.GetObject(id, OpenMode.ForRead), Entity)
            Dim Res As New List(Of Point3d)
            If TypeOf E Is Polyline3d Then
                ' A 3D polyline enumerates its vertex ids; erased vertex ids are skipped.
                For Each VId As ObjectId In CType(E, Polyline3d)
                    If Not VId.IsErased Then Res.Add(CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d).Position)
                Next
            ElseIf TypeOf E Is Polyline Then
                Dim Pln = CType(E, Polyline)
                ' GetPoint3dAt places each point at the polyline's elevation, so Fig2d's points
                ' come back with Z 5.
                For I As Integer = 0 To Pln.NumberOfVertices - 1 : Res.Add(Pln.GetPoint3dAt(I)) : Next
            ElseIf TypeOf E Is Line Then
                Res.Add(CType(E, Line).StartPoint) : Res.Add(CType(E, Line).EndPoint)
            Else
                ' Any other figure type goes through GenFigures.GetData, keeping only each
                ' vertex's point.
                Res.AddRange(GenFigures.GetData(E).Select(Function(V) V.Point))
            End If
            Return Res
        End Using
    End Function

    ''' <summary>Asserts the point lies within 1e-4 of the expected one.</summary>
    Friend Shared Sub Near(exp As Point3d, act As Point3d)
        ' The 1e-4 tolerance absorbs floating error, and the message shows both points.
        Assert.True(exp.DistanceTo(act) < 0.0001, "expected " & exp.ToString() & ", got " & act.ToString())
    End Sub

    ''' <summary>Asserts the points are the expected ones, each within 1e-4.</summary>
    Friend Shared Sub Near(exp As Point3d(), act As List(Of Point3d))
        ' The count is checked first because Zip stops at the shorter list and would miss extra or
        ' missing points.
        Assert.True(exp.Length = act.Count AndAlso exp.Zip(act, Function(A, B) A.DistanceTo(B) < 0.0001).All(Function(B) B),
                    "expected " & String.Join(" ", exp) & ", got " & String.Join(" ", act))
    End Sub

    <Fact>
    Public Sub ConvertTurnsA3dPolylineInto2dPolyAndErasesIt()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' The handle answers the selection prompt and "2dPoly" the conversion choice.
        HostTest.Answer(Hdl(Fig), "2dPoly")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Convert())
        Dim Ids = HostTest.ModelSpaceIds()
        ' Only the new polyline remains, because the 3D original was erased.
        Assert.Single(Ids)
        Dim Pln = Assert.IsType(Of Polyline)(Ent(Ids(0)))
        Assert.True(Pln.Closed)
        Assert.Equal(4, Pln.NumberOfVertices)
        ' The third vertex keeps its plan position; a lightweight polyline has no Z per vertex.
        Assert.Equal(New Point2d(100, 50), Pln.GetPoint2dAt(2))
        ' The command echoes the types it found in the selection.
        Assert.True(Out.Contains("Selected Types: Polyline3d"), Out)
    End Sub

    ''' <summary>A closed (or open) lightweight polyline at elevation 5 through the points.</summary>
    Friend Shared Function Fig2d(cls As Boolean, ParamArray xy As Double()) As ObjectId
        Dim Pln As New Polyline()
        ' Values are read as x,y pairs; with an odd count, the integer division drops the last
        ' value.
        For I As Integer = 0 To xy.Length \ 2 - 1
            Pln.AddVertexAt(I, New Point2d(xy(2 * I), xy(2 * I + 1)), 0, 0, 0)
        Next
        ' Elevation 5 lets later assertions recognise points that came from a 2D figure.
        Pln.Elevation = 5
        Pln.Closed = cls
        Return CadHost.HostCommands.AddToModelSpace(Pln)
    End Function

    ''' <summary>An open polyline at the elevation through the points and bulges (x, y, bulge triples).</summary>
    Private Shared Function Arced(elv As Double, ParamArray xyb As Double()) As ObjectId
        Dim Pln As New Polyline()
        For I As Integer = 0 To xyb.Length \ 3 - 1
            Pln.AddVertexAt(I, New Point2d(xyb(3 * I), xyb(3 * I + 1)), xyb(3 * I + 2), 0, 0)
        Next
        Pln.Elevation = elv
        Return CadHost.HostCommands.AddToModelSpace(Pln)
    End Function

    ''' <summary>An open 3D polyline through the points (x, y, z triples).</summary>
    Friend Shared Function Poly3d(ParamArray xyz As Double()) As ObjectId
        Dim Pts As New Point3dCollection()
        ' Values are read as x,y,z triples; a trailing partial triple is ignored.
        For I As Integer = 0 To xyz.Length \ 3 - 1
            Pts.Add(New Point3d(xyz(3 * I), xyz(3 * I + 1), xyz(3 * I + 2)))
        Next
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, False))
    End Function

    ''' <summary>The texts of the transient markers shown (MText and DBText).</summary>
    Friend Shared Function MarkerTexts() As List(Of String)
        Dim Mgr = Teigha.GraphicsInterface.TransientManager.CurrentTransientManager
        ' The markers are read by reflection from the transient manager's non-public "Transients"
        ' field. Each item's first component is the drawable shown.
        Dim Fld = Mgr.GetType().GetField("Transients", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim Res As New List(Of String)
        For Each Itm In CType(Fld.GetValue(Mgr), IEnumerable)
            Dim Drw As Object = Itm.Item1
            ' Only text markers count. MText contents keep their \P paragraph breaks, as the Audit
            ' test expects.
            If TypeOf Drw Is MText Then Res.Add(CType(Drw, MText).Contents)
            If TypeOf Drw Is DBText Then Res.Add(CType(Drw, DBText).TextString)
        Next
        Return Res
    End Function

    <Fact>
    Public Sub AreaSlideMovesThePickedSideUntilTheAreaIsReached()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 50, 0, 50)
        ' The pick (100,25) lies on the east side, and 6000 is the target area. The side x = 100
        ' moves to x = 120, because 120 × 50 = 6000.
        HostTest.Answer(Hdl(Fig) & " 100,25", "6000")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.AreaSlide())
        ' The echoed current area has a thousands separator and four decimals.
        Assert.True(Out.Contains("Current Area: 5,000.0000"), Out)
        Dim Pts = Vtx(Fig)
        Assert.Equal(0, Pts(0).X, 6)
        Assert.Equal(120, Pts(1).X, 2)
        Assert.Equal(120, Pts(2).X, 2)
        Assert.Equal(50, Pts(2).Y, 6)
        Assert.Equal(6000, CType(Ent(Fig), Polyline).Area, 1)
    End Sub

    <Fact>
    Public Sub AuditMarksDuplicatesAndCrossingsButNotAGoodFigure()
        HostTest.NewDrawing()
        ' Bad repeats (10,10), and its last segment (10,0)-(0,10) crosses its first segment
        ' (0,0)-(10,10) at (5,5). Each fault gets its own marker.
        Dim Bad As ObjectId = Poly3d(0, 0, 0, 10, 10, 0, 10, 10, 0, 10, 0, 0, 0, 10, 0)
        Dim Good As ObjectId = Fig2d(True, 50, 0, 60, 0, 60, 10)
        HostTest.Answer(Hdl(Bad) & " " & Hdl(Good), "All")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Audit())
        Dim Txt = MarkerTexts()
        Assert.True(Out.Contains("GMCLEAR"), Out)
        Assert.Contains("Duplicate\PVertices\PDetected", Txt)
        Assert.Contains("Self\PIntersecting\PFigure", Txt)
        ' Exactly two markers, so the triangle adds none.
        Assert.Equal(2, Txt.Count)
        ' Audited alone, the good triangle draws no marker and reports no errors.
        HostTest.Answer(Hdl(Good), "All")
        Out = HostTest.Echoed(Sub() FigCmdUtils.Audit())
        Assert.True(Out.Contains("No errors detected"), Out)
    End Sub

    <Fact>
    Public Sub BreakAtAnElevationSplitsTheFigureWhereItCrossesIt()
        HostTest.NewDrawing()
        ' The first segment rises from 10 to 14 over 100, so elevation 12 is reached halfway, at
        ' (50,0).
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 100, 0, 14, 100, 50, 18)
        HostTest.Answer(Hdl(Fig), "Elevation", "12")
        HostTest.Echoed(Sub() FigCmdUtils.Break())
        Dim Ids = HostTest.ModelSpaceIds()
        ' Two figures replace the original: the first ends at the crossing and the second starts
        ' there.
        Assert.Equal(2, Ids.Count)
        Dim Fst = Vtx(Ids(0)), Snd = Vtx(Ids(1))
        Near(New Point3d(50, 0, 12), Fst.Last())
        Near(New Point3d(50, 0, 12), Snd.First())
        Near(New Point3d(100, 50, 18), Snd.Last())
    End Sub

    <Fact>
    Public Sub CloseClosesStandardOrAddsABuildingCorner()
        HostTest.NewDrawing()
        ' Std and Bld have the same open three-vertex shape, 200 apart.
        Dim Std As ObjectId = Fig2d(False, 0, 0, 100, 0, 100, 50)
        Dim Bld As ObjectId = Fig2d(False, 200, 0, 300, 0, 300, 50)
        HostTest.Answer(Hdl(Std), "Standard")
        HostTest.Echoed(Sub() FigCmdUtils.Close())
        ' Standard closes the figure without adding a vertex.
        Assert.True(CType(Ent(Std), Polyline).Closed)
        Assert.Equal(3, CType(Ent(Std), Polyline).NumberOfVertices)
        HostTest.Answer(Hdl(Bld), "Building")
        HostTest.Echoed(Sub() FigCmdUtils.Close())
        Dim Pln = CType(Ent(Bld), Polyline)
        Assert.True(Pln.Closed)
        ' Building adds a fourth corner at (200,50): the first vertex's X with the last vertex's
        ' Y, which squares the open side here.
        Assert.Equal(4, Pln.NumberOfVertices)
        Assert.Equal(New Point2d(200, 50), Pln.GetPoint2dAt(3))
    End Sub

    ''' <summary>Survey points: blocks PNT (a point marker with the attributes POINT and DESC), inserted at x,y,z.</summary>
    Friend Shared Sub SurveyPoints(ParamArray pts As String())
        HostTest.Echoed(
            Sub()
                ' A point entity at the origin is created and picked by its handle as the block's
                ' contents.
                Dim Mrk As ObjectId = CadHost.HostCommands.AddToModelSpace(New DBPoint(Point3d.Origin))
                ' The answers are passed in the order the host's BLOCK command takes them.
                CadHost.HostCommands.Execute("BLOCK", {"PNT", "0,0", "POINT", "DESC", "", Hdl(Mrk)})
                For I As Integer = 0 To pts.Length \ 2 - 1
                    ' Each insert is placed at the given x,y,z with scale 1 and rotation 0. Its
                    ' point number is its 1-based position in the list, and its description is the
                    ' string that follows.
                    CadHost.HostCommands.Execute("INSERT", {"PNT", pts(2 * I), "1", "0", (I + 1).ToString(), pts(2 * I + 1)})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectJoinsThePointsOfADescriptionNearestFirst()
        HostTest.NewDrawing()
        ' Three EP points and one CL point; the CL point must not be joined.
        SurveyPoints("10,0,1", "EP", "30,0,3", "EP", "20,1,2", "EP", "15,5,9", "CL")
        ' The answers are all points, a start at the origin and the description EP. Nearest first
        ' from (0,0): (10,0,1), then (20,1,2) at about 10.05, then (30,0,3).
        HostTest.Answer("All", "0,0", "EP")
        HostTest.Echoed(Sub() FigCmdUtils.Connect())
        Dim Ids = HostTest.ModelSpaceIds()
        ' The connected figure is the last entity added.
        Dim Pl3 = Assert.IsType(Of Polyline3d)(Ent(Ids.Last()))
        Dim Pts = Vtx(Ids.Last())
        Near({New Point3d(10, 0, 1), New Point3d(20, 1, 2), New Point3d(30, 0, 3)}, Pts)
    End Sub

    ''' <summary>A TIN surface named EG over -100..300 each way: the plane z = z0 + slp * x.</summary>
    Friend Shared Sub PlaneTin(z0 As Double, Optional slp As Double = 0)
        Dim Pts As New List(Of Point3d)
        ' Grid points every 50 from -100 to 300 in both directions, 81 in all. With slp 0.1, the
        ' point at x = 100 lies at z0 + 10.
        For X As Integer = -100 To 300 Step 50
            For Y As Integer = -100 To 300 Step 50
                Pts.Add(New Point3d(X, Y, z0 + slp * X))
            Next
        Next
        HostTest.Echoed(Sub() Surfaces.QuickMakeTin(Pts, "EG"))
        ' The surface last read is kept by name across drawings: this one is read afresh.
        Surfaces.Deactivate()
    End Sub

    <Fact>
    Public Sub DaylightDrawsTheFillCatchLineAndGroupedProjections()
        HostTest.NewDrawing()
        ' The ground is the plane z = 100, and the figure runs along the x-axis at 110, which is
        ' 10 above it.
        PlaneTin(100)
        Dim Fig As ObjectId = Poly3d(0, 0, 110, 100, 0, 110)
        For Each Kv In {({"CutSlp", "25"}), ({"FilSlp", "25"}), ({"DenVal", "0"}), ({"OvrDir", "None"}), ({"PrjLin", "Yes"})}
            ' The settings under MapWorks/FigDrwDay are set before the command runs. With slope
            ' 25, the 10 of fill reaches the ground 10 / 0.25 = 40 away.
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwDay", Kv(0), Kv(1))
        Next
        ' The pick at (50,20) puts the catch line on the north side, at y = 40.
        HostTest.Answer(Hdl(Fig), "50,20")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Daylight())
        Dim Ids = HostTest.ModelSpaceIds().Where(Function(I) I <> Fig).ToList()
        Dim Ctc = Ids.Where(Function(I) TypeOf Ent(I) Is Polyline3d).ToList()
        ' Out is passed as the failure message, so the command's echo is shown if the count is
        ' wrong.
        Assert.True(Ctc.Count = 1, Out)
        Near({New Point3d(0, 40, 100), New Point3d(100, 40, 100)}, Vtx(Ctc(0)))
        Dim Prj = Ids.Where(Function(I) TypeOf Ent(I) Is Line).ToList()
        ' One projection line from each end of the figure to the catch line.
        Assert.Equal(2, Prj.Count)
        Near({New Point3d(100, 0, 110), New Point3d(100, 40, 100)}, Vtx(Prj(1)))
        Using Trn = Fig.Database.TransactionManager.StartTransaction()
            ' The projections form one group in the drawing's group dictionary.
            Dim GrpDic = CType(Trn.GetObject(Fig.Database.GroupDictionaryId, OpenMode.ForRead), DBDictionary)
            Assert.Equal(1, GrpDic.Count)
        End Using
        ' A hairpin: the catch line follows the figure round, not the distance from its first point.
        Dim Hpn As ObjectId = Poly3d(0, 0, 110, 100, 0, 110, 100, 50, 110, 0, 50, 110)
        ' Picked at (50,-10), the catch line runs outside the hairpin. It lies 40 south of the
        ' first leg, goes round both corners, and ends 40 north of the last leg, at y = 90.
        HostTest.Answer(Hdl(Hpn), "50,-10")
        HostTest.Echoed(Sub() FigCmdUtils.Daylight())
        ' At each 90° corner, the catch line point lies 40 from the corner along the bisector,
        ' which is 40/√2 ≈ 28.28 in both X and Y.
        Dim D As Double = 40 / Math.Sqrt(2)
        Near({New Point3d(0, -40, 100), New Point3d(100 + D, -D, 100), New Point3d(100 + D, 50 + D, 100), New Point3d(0, 90, 100)},
             Vtx(HostTest.ModelSpaceIds().Last(Function(I) TypeOf Ent(I) Is Polyline3d)))
    End Sub

    ''' <summary>An MText label linked to the figure as the label commands link theirs: DSMW_UPDATE xdata with its handle.</summary>
    Friend Shared Function LinkedLabel(fig As ObjectId, txt As String) As ObjectId
        Dim Db = fig.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            ' The application name must be registered in the database before xdata can use it.
            SupExtDatabase.RegAppAdd(Db, "DSMW_UPDATE")
            Trn.Commit()
        End Using
        Dim Mtx As New MText() With {.Contents = txt, .Location = New Point3d(5, 5, 0)}
        ' Code 1001 names the application, 1000 carries the string "LAB" and 1005 holds the
        ' figure's handle, which links the label to the figure.
        Using Rb As New ResultBuffer(New TypedValue(1001, "DSMW_UPDATE"), New TypedValue(1000, "LAB"), New TypedValue(1005, fig.Handle))
            Mtx.XData = Rb
        End Using
        Return CadHost.HostCommands.AddToModelSpace(Mtx)
    End Function

    <Fact>
    Public Sub DeleteLabelsErasesOnlyTheLabelsOfTheSelectedFigures()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        Dim Oth As ObjectId = Fig2d(False, 0, 100, 50, 100)
        Dim Lab As ObjectId = LinkedLabel(Fig, "N 90 E 100.00")
        Dim Kep As ObjectId = LinkedLabel(Oth, "N 90 E 50.00")
        HostTest.Answer(Hdl(Fig))
        ' DeleteLabels erases the label linked to the picked figure.
        HostTest.Echoed(Sub() FigCmdUtils.DeleteLabels())
        ' The remaining entities are listed in creation order: both figures and only the other
        ' figure's label.
        Assert.Equal({Fig, Oth, Kep}, HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub DifferenceBetweenTwoFiguresReportsDeviationAndVerticalDifference()
        HostTest.NewDrawing()
        Dim Pri As ObjectId = Poly3d(0, 0, 10, 50, 0, 11, 100, 0, 12)
        ' Sec runs 2 north of Pri and 0.5 above it at each vertex, so every deviation is 2 and
        ' every vertical difference is 0.5.
        Dim Sec As ObjectId = Poly3d(0, 2, 10.5, 50, 2, 11.5, 100, 2, 12.5)
        ' The processing method is stored in the registry before the command runs.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDifCmd", "PrcMth", "Figure")
        HostTest.Answer(Hdl(Pri), "Figure", Hdl(Sec))
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Difference())
        Assert.True(Out.Contains("DS> Deviation 2.000 Minimum, 2.000 Maximum, 2.000 Average, 2.000 Median"), Out)
        Assert.True(Out.Contains("DS> VertDiffs 0.500 Minimum, 0.500 Maximum, 0.500 Average, 0.500 Median"), Out)
        ' The elevation range covers both figures: 10 at Pri's start and 12.5 at Sec's end.
        Assert.True(Out.Contains("DS> Elevation 10.000 Minimum, 12.500 Maximum"), Out)
    End Sub

    <Fact>
    Public Sub DifferenceToASurfaceListsEachVertexAgainstTheSurface()
        HostTest.NewDrawing()
        ' The surface is z = 100 + 0.1x.
        PlaneTin(100, 0.1)
        Dim Pri As ObjectId = Poly3d(0, 0, 101, 50, 0, 104, 100, 0, 109)
        HostTest.Answer(Hdl(Pri), "Surface", "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Difference())
        ' Station 50.09 is the 3D length √(50² + 3²) of the first segment. At (50,0) the surface
        ' is 105 against the vertex's 104, a difference of -1. \W+ matches whatever separates the
        ' columns.
        Assert.Matches("50\.09\W+0\.00\W+50\.00\W+104\.000\W+105\.00\W+-1\.000", Out)
        ' The next station adds √(50² + 5²) ≈ 50.25, giving 100.34; here the surface is 110
        ' against the vertex's 109.
        Assert.Matches("100\.34\W+0\.00\W+100\.00\W+109\.000\W+110\.00\W+-1\.000", Out)
    End Sub

    <Fact>
    Public Sub ElevationsFromTheSurfaceUnderTheVerticesLevelTheClosedFigure()
        HostTest.NewDrawing()
        PlaneTin(100, 0.1)
        Dim Fig As ObjectId = Fig3d()
        ' Surface with Vertices takes the surface elevation under each vertex.
        HostTest.Answer(Hdl(Fig), "Surface", "Vertices")
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        ' Surface elevations under the corners: 100, 110, 110, 100; their mean for every vertex.
        Near({New Point3d(0, 0, 105), New Point3d(100, 0, 105), New Point3d(100, 50, 105), New Point3d(0, 50, 105)}, Vtx(Fig))
        ' Levelling keeps the figure closed.
        Assert.True(CType(Ent(Fig), Polyline3d).Closed)
        ' Average of the surface points inside: a figure with none inside keeps its elevations.
        Dim Sml As ObjectId = Poly3d(10, 10, 5, 40, 10, 6, 40, 40, 7)
        HostTest.Answer(Hdl(Sml), "Surface", "Average")
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        ' Rounding to six places absorbs floating error in the compared elevations.
        Assert.Equal({5.0, 6.0, 7.0}, Vtx(Sml).Select(Function(P) Math.Round(P.Z, 6)))
    End Sub

    <Theory>
    <InlineData("Raise", 2.5, 12.5, 14.5)>
    <InlineData("Lower", 2.5, 7.5, 9.5)>
    <InlineData("Flatten", 2.5, 2.5, 2.5)>
    Public Sub ElevationsRaiseLowerOrFlattenEachVertex(mth As String, val As Double, z0 As Double, z3 As Double)
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' The value is formatted invariantly, so it is typed as "2.5" whatever the test culture.
        HostTest.Answer(Hdl(Fig), mth, val.ToString(Globalization.CultureInfo.InvariantCulture))
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        Dim Pts = Vtx(Fig)
        Assert.Equal(4, Pts.Count)
        ' Fig3d's first vertex is at 10 and its last at 12. Raised by 2.5 they become 12.5 and
        ' 14.5, lowered 7.5 and 9.5, and flattened both 2.5.
        Assert.Equal(z0, Pts(0).Z, 6)
        Assert.Equal(z3, Pts(3).Z, 6)
    End Sub

    <Fact>
    Public Sub ElevationsFromPointsTakeTheElevationOfPointsOnTheVertices()
        HostTest.NewDrawing()
        ' Points sit on the figure's second and fourth corners, at elevations 20 and 30.
        SurveyPoints("100,0,20", "EP", "0,50,30", "EP")
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), "Points")
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        ' Those two vertices take the point elevations. The first and third have no point on them
        ' and keep 10 and 14.
        Assert.Equal({10.0, 20.0, 14.0, 30.0}, Vtx(Fig).Select(Function(P) Math.Round(P.Z, 6)))
    End Sub

    <Fact>
    Public Sub GradeElevationsInterpolatesBetweenThePickedVerticesByDistance()
        HostTest.NewDrawing()
        ' Vertices at x = 10, 110, 160 and 210, all at elevation 10.
        Dim Fig As ObjectId = Poly3d(10, 0, 10, 110, 0, 10, 160, 0, 10, 210, 0, 10)
        ' The first vertex picked is found among the vertices.
        HostTest.Answer(Hdl(Fig), "Elevations", "10,0", "160,0", "100", "106")
        ' From (10,0) at 100 to (160,0) at 106 is a rise of 6 over 150, or 0.04 per unit. The
        ' vertex at 110 gets 100 + 100 × 0.04 = 104, and the vertex past the end keeps 10.
        HostTest.Echoed(Sub() FigCmdUtils.Grade())
        Assert.Equal({100.0, 104.0, 106.0, 10.0}, Vtx(Fig).Select(Function(P) Math.Round(P.Z, 6)))
    End Sub

    <Fact>
    Public Sub GradeAtASlopeWalksFromThePickedStartEvenBackwards()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 50, 0, 10, 150, 0, 10, 200, 0, 10)
        ' The answers are the start (200,0), the direction toward (50,0), elevation 100 and grade
        ' 2.
        HostTest.Answer(Hdl(Fig), "Grade", "200,0", "50,0", "100", "2")
        HostTest.Echoed(Sub() FigCmdUtils.Grade())
        ' Walking back from x = 200 at 2 per 100: x = 150 is 50 away and gets 101, x = 50 is 150
        ' away and gets 103. The vertex at x = 0 lies past the second pick and keeps 10.
        Assert.Equal({10.0, 103.0, 101.0, 100.0}, Vtx(Fig).Select(Function(P) Math.Round(P.Z, 6)))
    End Sub

    <Fact>
    Public Sub GradeReportListsStationsElevationsAndGrades()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 100, 50, 0, 102, 150, 0, 101)
        HostTest.Answer(Hdl(Fig), "Report", "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Grade())
        ' The first vertex after the start: station 50.00, elevation 102.000.
        Assert.Matches("50\.00\W+102\.000", Out)
        ' First segment: 2 up over 50 is 4.0%, atan(0.04) = 2.29°, 25:1, run 50, rise 2 and 3D
        ' length √2504 = 50.040.
        Assert.Matches("4\.0%\W+2\.29°\W+25:1\W+50\.00\W+2\.00\W+50\.040", Out)
        ' Second segment: 1 down over 100 is -1.0%, -0.57° and 100:1.
        Assert.Matches("-1\.0%\W+-0\.57°\W+100:1\W+100\.00\W+-1\.00", Out)
    End Sub

    ''' <summary>The centres (x, y) of the transient markers shown that are entities, each once.</summary>
    Friend Shared Function MarkerCenters() As List(Of Point2d)
        Dim Mgr = Teigha.GraphicsInterface.TransientManager.CurrentTransientManager
        Dim Fld = Mgr.GetType().GetField("Transients", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim Res As New List(Of Point2d)
        For Each Itm In CType(Fld.GetValue(Mgr), IEnumerable)
            ' Drawables that are not entities are skipped, because the extents need an entity.
            Dim Drw As Entity = TryCast(Itm.Item1, Entity)
            If Drw Is Nothing Then Continue For
            Dim Ext As Extents3d = Drw.GeometricExtents
            ' Centres are rounded to four decimals, so markers drawn at the same place compare
            ' equal and count once.
            Dim Ctr As New Point2d(Math.Round((Ext.MinPoint.X + Ext.MaxPoint.X) / 2, 4), Math.Round((Ext.MinPoint.Y + Ext.MaxPoint.Y) / 2, 4))
            If Not Res.Contains(Ctr) Then Res.Add(Ctr)
        Next
        Return Res
    End Function

    <Fact>
    Public Sub MarkCommonShowsOneSymbolWhereFiguresShareAVertex()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' Oth starts at Fig3d's third corner, (100,50), the only vertex the two figures share.
        Dim Oth As ObjectId = Fig2d(False, 100, 50, 200, 50, 200, 0)
        ' The symbol type is set in the registry before marking.
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "SymTyp", "Square")
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Oth), "coMmon")
        HostTest.Echoed(Sub() FigCmdUtils.Mark())
        ' One centre: the shared vertex gets one symbol although both figures have it.
        Assert.Equal({New Point2d(100, 50)}, MarkerCenters())
    End Sub

    <Fact>
    Public Sub MarkSurfaceShowsASymbolWhereEachSpanMeetsTheGridEvenOnATriangleEdge()
        HostTest.NewDrawing()
        ' Nodes at -100 to 200 every 100 on the plane z = 50 + 0.1x.
        SurTests.ImportGrid("EG", {"ncols 4", "nrows 4", "xllcorner -150", "yllcorner -150", "cellsize 100", "NODATA_value -9999"}.Concat(Enumerable.Repeat("40 50 60 70", 4)).ToArray())
        ' Deactivated, as in PlaneTin, so the command reads the grid just imported afresh.
        Surfaces.Deactivate()
        Dim Fig As ObjectId = Poly3d(0, 0, 40, 100, 0, 70, 200, 100, 60)
        ' Oth starts on Fig's second vertex, (100,0,70).
        Dim Oth As ObjectId = Poly3d(100, 0, 70, 200, 60, 60)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "SymTyp", "Dot")
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Oth), "Surface")
        HostTest.Echoed(Sub() FigCmdUtils.Mark())
        ' (150,50) lies on the diagonal the cell's two triangles share.
        Assert.Equal({New Point2d(50, 0), New Point2d(150, 50), New Point2d(150, 30)}, MarkerCenters())
    End Sub

    <Fact>
    Public Sub MarkVerticesShowsASymbolOnEachVertexOfTheClosedFigure()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "SymTyp", "Dot")
        HostTest.Answer(Hdl(Fig), "Vertices")
        HostTest.Echoed(Sub() FigCmdUtils.Mark())
        ' One centre per corner of the closed figure, with none repeated for its closing segment.
        Assert.Equal({New Point2d(0, 0), New Point2d(100, 0), New Point2d(100, 50), New Point2d(0, 50)}, MarkerCenters())
    End Sub

    <Fact>
    Public Sub OffsetsOfAClosed3dFigureKeepTheVertexElevationsRaised()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' Offset 5 with a rise of 1. The offset corner next to (0,0,10) lies at (-5,-5,11), and
        ' the one next to (100,50,14) at (105,55,15).
        HostTest.Answer(Hdl(Fig), "5", "1", "Normal")
        HostTest.Echoed(Sub() FigCmdUtils.Offsets())
        Dim Ids = HostTest.ModelSpaceIds()
        ' The offset is added as a second entity, and the figure stays.
        Assert.Equal(2, Ids.Count)
        Dim Ofs = Vtx(Ids(1))
        Assert.True(CType(Ent(Ids(1)), Curve).Closed)
        Assert.Equal(4, Ofs.Count)
        ' The figure runs counterclockwise: a positive offset lies outside it.
        Assert.Contains(Ofs, Function(P) P.DistanceTo(New Point3d(-5, -5, 11)) < 0.0001)
        Assert.Contains(Ofs, Function(P) P.DistanceTo(New Point3d(105, 55, 15)) < 0.0001)
    End Sub

    <Fact>
    Public Sub OriginStartsTheClosedFigureAtThePickedVertex()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' The pick snaps to the vertex (OSMODE endpoint), so it carries the vertex's elevation.
        HostTest.Answer(Hdl(Fig), "100,50,14")
        HostTest.Echoed(Sub() FigCmdUtils.Origin())
        ' The vertices keep their cyclic order and now start at the pick: the original's 2, 3, 0,
        ' 1.
        Near({New Point3d(100, 50, 14), New Point3d(0, 50, 12), New Point3d(0, 0, 10), New Point3d(100, 0, 12)}, Vtx(Fig))
        Dim Opn As ObjectId = Poly3d(0, 0, 0, 10, 0, 0, 10, 10, 0)
        ' An open figure is refused with a message and left unchanged.
        HostTest.Answer(Hdl(Opn))
        Assert.Contains("Selected Figure is Not Closed", HostTest.Echoed(Sub() FigCmdUtils.Origin()))
    End Sub

    <Fact>
    Public Sub OutputListsStationsCoordinatesAndArcRadius()
        HostTest.NewDrawing()
        ' From (0,0) to (10,0), bulge 1 gives a half circle of radius 5 and length 5π = 15.70796.
        ' A straight leg of 20 then runs to (10,20).
        Dim Fig As ObjectId = Arced(0, 0, 0, 1, 10, 0, 0, 10, 20, 0)
        HostTest.Answer(Hdl(Fig), "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Output())
        ' The arc's radius of 5 is listed on its own line.
        Assert.Matches("(?m)^\s*5\s*$", Out)
        ' Each station lists Y before X, then Z: (10,0) at 15.70796 shows as "0 10 0", and (10,20)
        ' at 35.70796 as "20 10 0".
        Assert.Matches("15\.70796\d*\s+0\s+10\s+0", Out)
        Assert.Matches("35\.70796\d*\s+20\s+10\s+0", Out)
    End Sub

    ''' <summary>What the overrules drew for the entity at the last regen: its lines (from, to, colour) and its texts.</summary>
    Private Shared Function Drawn(id As ObjectId, ByRef lines As List(Of Tuple(Of Point3d, Point3d, Short))) As List(Of String)
        Dim Ed = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        ' The editor's non-public "Drawn" field keeps the WorldDraw made for each entity at the
        ' last regen; its geometry keeps "Lines" and "Texts".
        Const Flg As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim Drw = CType(Ed.GetType().GetField("Drawn", Flg).GetValue(Ed), Dictionary(Of ObjectId, Teigha.GraphicsInterface.WorldDraw))
        ' lines is replaced on every call, so it never carries lines over from an earlier call.
        lines = New List(Of Tuple(Of Point3d, Point3d, Short))
        ' Nothing means the entity was not drawn at all; an empty list means it was drawn without
        ' texts.
        If Not Drw.ContainsKey(id) Then Return Nothing
        Dim Geo = Drw(id).Geometry
        lines.AddRange(CType(Geo.GetType().GetField("Lines", Flg).GetValue(Geo), IEnumerable(Of Tuple(Of Point3d, Point3d, Short))))
        ' Only each text's string, its third component, is returned.
        Return CType(Geo.GetType().GetField("Texts", Flg).GetValue(Geo), IEnumerable(Of Tuple(Of Point3d, Vector3d, String, Double, Short))).Select(Function(T) T.Item3).ToList()
    End Function

    <Fact>
    Public Sub LabelOverrulesDrawTheCheckedTypesLabelsThenTurnOff()
        HostTest.NewDrawing()
        ' The overrule object is made once and shared. With PrcActTog False, the first Overrules
        ' call shows the options dialog and turns the labels on; the second call turns them off.
        If AppOvrObj Is Nothing Then AppOvrObj = New RegenOverrule
        AppOvrObj.PrcActTog = False
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 100, 0, 12, 100, 50, 17)
        Dim Oth As ObjectId = Fig2d(False, 0, 0, 0, 100)
        Dim Msgs = HostTest.WhileShown(Of FigLabelOpt)(
            Sub() FigCmdUtils.Overrules(),
            Sub(Frm)
                ' Lines and 3D polylines are labelled; lightweight polylines are not.
                Frm.LabLin.Checked = True
                Frm.LabPl3.Checked = True
                Frm.LabPln.Checked = False
                Frm.DrwCol.Checked = True
                Frm.VtxOhl.Checked = True
                ' The first segment is 100 long and gets its grade label, 2.00% (2 over 100). The
                ' second is 50 long and falls short of 60.
                Frm.MinLen.Value = 60
                Frm.Accept.PerformClick()
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        ' The ticked boxes become the overrule's type flags.
        Assert.True(AppOvrObj.PrcLinObj AndAlso AppOvrObj.PrcPl3Obj AndAlso Not AppOvrObj.PrcPlnObj)
        ' The choice is also saved to the registry.
        Assert.True(CBool(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigLabInf", "LabLin", False)))
        Dim Lns As List(Of Tuple(Of Point3d, Point3d, Short)) = Nothing
        ' Only the first segment reaches the minimum length for its grade and distance; every
        ' vertex gets its station and elevation, the lowest and highest their marks.
        Assert.Equal({"2.00%", "100.00", "0+00.00", "10.00", "LOW", "1+00.00", "12.00", "1+50.00", "17.00", "HIGH"}, Drawn(Fig, Lns))
        ' Each segment is drawn in the colour of its slope's range (0.02 falls in the first), the
        ' first one's arrow of three lines between them; then a tic cross a vertex.
        Assert.Equal(2 + 3 + 6, Lns.Count)
        ' The first segment is drawn in the colour index closest to RGB 96,96,96.
        Assert.Equal(Tuple.Create(New Point3d(0, 0, 10), New Point3d(100, 0, 12), CShort(SupExtColor.ClosestACI(Drawing.Color.FromArgb(96, 96, 96)))), Lns(0))
        ' The fifth line ends on the figure's last vertex, (100,50,17).
        Assert.Equal(New Point3d(100, 50, 17), Lns(4).Item2)
        ' Oth is a lightweight polyline, whose type is unticked, so nothing is drawn for it.
        Assert.Null(Drawn(Oth, Lns))
        ' A second call turns the labels off.
        Assert.Contains("Overrule Labels Turned Off", HostTest.Echoed(Sub() FigCmdUtils.Overrules()))
        Assert.False(AppOvrObj.PrcActTog)
        ' After the labels are turned off, Fig is drawn without texts or lines.
        Assert.Empty(Drawn(Fig, Lns))
        Assert.Empty(Lns)
    End Sub

    <Fact>
    Public Sub PointReportListsThePointsWithinTheDistancesAndDrawsLines()
        HostTest.NewDrawing()
        ' The EP point at (30,2) is 2 off the first leg and the one at (98,30) is 2 off the
        ' second. TREE at (80,20) is 20 from both legs, beyond 5.
        SurveyPoints("30,2,5", "EP", "98,30,6", "EP", "80,20,7", "TREE")
        Dim Fig As ObjectId = Fig2d(False, 0, 0, 100, 0, 100, 50)
        ' The answers are all points, offsets from 1 to 5, draw lines, and list.
        HostTest.Answer(Hdl(Fig), "All", "1", "5", "Yes", "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.PointReport())
        ' Point 1: Y 2, X 30, elevation 5, station 30 and offset 2, with its foot on the figure at
        ' Y 0, X 30.
        Assert.Matches("1\s+2\.000\s+30\.000\s+5\.00\s+30\.000\s+2\.000\s+0\.000\s+30\.000\s+EP", Out)
        ' Point 2 lies beside the second leg: station 100 + 30 = 130, offset 2, with its foot at
        ' (100,30).
        Assert.Matches("2\s+30\.000\s+98\.000\s+6\.00\s+130\.000\s+2\.000\s+30\.000\s+100\.000\s+EP", Out)
        Assert.DoesNotContain("TREE", Out)
        Dim Lns = HostTest.ModelSpaceIds().Where(Function(I) TypeOf Ent(I) Is Line).ToList()
        Assert.Equal(2, Lns.Count)
        ' Each line runs from the point to its foot on the figure, at the point's elevation.
        Near({New Point3d(30, 2, 5), New Point3d(30, 0, 5)}, Vtx(Lns(0)))
    End Sub

    ' The ray along the TIN's edge (0,0)-(-50,-50), and along the grid cell's diagonal
    ' (0,100)-(100,200), meets the surface on that edge, which counts as inside both triangles.
    <Theory>
    <InlineData(False, "100,40", 40, 30, 40)>
    <InlineData(True, "100,40", 40, 30, 40)>
    <InlineData(False, "-110,-110", 0, -21.2132, -21.2132)>
    <InlineData(True, "100,200", 100, 21.2132, 121.2132)>
    Public Sub ProjectDrawsASlopeLineFromTheBaseToTheSurface(onGrid As Boolean, dir As String, y0 As Double, x1 As Double, y1 As Double)
        HostTest.NewDrawing()
        If onGrid Then
            ' Nodes at -100 to 300 every 100, all at 50.
            SurTests.ImportGrid("EG", {"ncols 5", "nrows 5", "xllcorner -150", "yllcorner -150", "cellsize 100", "NODATA_value -9999"}.Concat(Enumerable.Repeat("50 50 50 50 50", 5)).ToArray())
            Surfaces.Deactivate()
        Else
            PlaneTin(50)
        End If
        ' The base runs north along x = 0 at elevation 44, so the surface at 50 lies 6 above it.
        Dim Bas As ObjectId = Poly3d(0, 0, 44, 0, 100, 44)
        ' Slope 20 and a direction pick: 6 / 0.20 = 30 horizontal. The line starts on the base
        ' nearest the pick and heads toward it, either east from (0,40) to (30,40) or diagonally,
        ' 30/√2 = 21.2132 each way.
        HostTest.Answer(Hdl(Bas), "20", dir, "")
        HostTest.Echoed(Sub() FigCmdUtils.Project())
        Dim Prj = HostTest.ModelSpaceIds().Where(Function(I) I <> Bas AndAlso TypeOf Ent(I) Is Polyline3d).ToList()
        ' Exactly one new 3D polyline.
        Assert.Single(Prj)
        Near({New Point3d(0, y0, 44), New Point3d(x1, y1, 50)}, Vtx(Prj(0)))
    End Sub

    <Fact>
    Public Sub RemoveArcsReplacesTheArcByChordsWithinTheMiddleOrdinate()
        HostTest.NewDrawing()
        ' A half circle of radius 10 about (10,0), from (0,0) to (20,0), then a straight leg to
        ' (20,20).
        Dim Fig As ObjectId = Arced(0, 0, 0, 1, 20, 0, 0, 20, 20, 0)
        ' The same figure run backwards ends on the arc.
        Dim Bwd As ObjectId = Arced(0, 20, 20, 0, 20, 0, -1, 0, 0, 0)
        ' Chord tolerance 0.25 for both figures.
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Bwd), "0.25")
        HostTest.Echoed(Sub() FigCmdUtils.RemoveArcs())
        Dim Res = CType(Ent(Fig), Polyline)
        ' No bulges remain.
        Assert.False(Res.HasBulges)
        Dim Pts = Vtx(Fig)
        ' Every chord point lies on the half circle of radius 10 about (10, 0).
        Assert.All(Pts.Take(Pts.Count - 1), Sub(P) Assert.Equal(10, P.DistanceTo(New Point3d(10, 0, 0)), 4))
        ' Seven chords of the half circle (length 31.4), each of middle ordinate about 0.25.
        Assert.Equal(8 + 1, Pts.Count)
        ' Each of the seven chords spans π/7, giving a middle ordinate of 10(1 − cos(π/14)) ≈
        ' 0.251. Eight arc points plus the leg's end make nine vertices, the last at (20,20).
        Near(New Point3d(20, 20, 0), Pts.Last())
        ' Its last point is not repeated.
        Near(Enumerable.Reverse(Pts).ToArray(), Vtx(Bwd))
    End Sub

    <Fact>
    Public Sub RestoreArcsFitsAnArcToARunOfShortChords()
        HostTest.NewDrawing()
        ' A straight leg, eight chords of a quarter circle of radius 10 about (0, 10), a straight leg.
        Dim Xy As New List(Of Double) From {-50, 0}
        ' Nine points at steps of π/16 from -90° to 0°, running from (0,0) round to (10,10).
        For I As Integer = 0 To 8
            Dim Ang As Double = -Math.PI / 2 + I * Math.PI / 16
            Xy.Add(10 * Math.Cos(Ang)) : Xy.Add(10 + 10 * Math.Sin(Ang))
        Next
        Xy.Add(10) : Xy.Add(60)
        ' Fig2d puts the figure at elevation 5.
        Dim Fig As ObjectId = Fig2d(False, Xy.ToArray())
        HostTest.Answer(Hdl(Fig))
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.RestoreArcs())
        ' One arc restored on the one figure.
        Assert.Contains("Restored (1) Arcs on (1) Figures.", Out)
        Dim Pln = CType(Ent(Fig), Polyline)
        ' The eight chords collapse into one arc between (0,0) and (10,10).
        Near({New Point3d(-50, 0, 5), New Point3d(0, 0, 5), New Point3d(10, 10, 5), New Point3d(10, 60, 5)}, Vtx(Fig))
        ' A quarter circle's bulge is tan(90°/4) = tan(π/8).
        Assert.Equal(Math.Tan(Math.PI / 8), Pln.GetBulgeAt(1), 6)
        ' The straight leg after the arc keeps bulge 0.
        Assert.Equal(0, Pln.GetBulgeAt(2))
    End Sub

    <Fact>
    Public Sub ReverseTurnsAClosedFigureAboutItsStartAndAnOpenOneEndToEnd()
        HostTest.NewDrawing()
        Dim Cls As ObjectId = Fig3d()
        Dim Opn As ObjectId = Poly3d(0, 0, 1, 10, 0, 2, 10, 10, 3)
        HostTest.Answer(Hdl(Cls) & " " & Hdl(Opn))
        HostTest.Echoed(Sub() FigCmdUtils.Reverse())
        ' The closed figure keeps its start and runs the other way: corners 0, 3, 2, 1.
        Near({New Point3d(0, 0, 10), New Point3d(0, 50, 12), New Point3d(100, 50, 14), New Point3d(100, 0, 12)}, Vtx(Cls))
        Assert.True(CType(Ent(Cls), Polyline3d).Closed)
        ' The open figure is reversed end to end.
        Near({New Point3d(10, 10, 3), New Point3d(10, 0, 2), New Point3d(0, 0, 1)}, Vtx(Opn))
    End Sub

    <Fact>
    Public Sub ReverseKeepsTheArcOfAPolylineOnItsSegment()
        HostTest.NewDrawing()
        ' A straight segment from (0,0) to (10,0), then a half circle (bulge 1) to (20,0).
        Dim Fig As ObjectId = Arced(0, 0, 0, 0, 10, 0, 1, 20, 0, 0)
        HostTest.Answer(Hdl(Fig))
        HostTest.Echoed(Sub() FigCmdUtils.Reverse())
        Dim Res = CType(Ent(Fig), Polyline)
        Assert.Equal(New Point2d(20, 0), Res.GetPoint2dAt(0))
        ' The arc is now the first segment, from (20,0) to (10,0); traced backwards, its bulge
        ' becomes -1.
        Assert.Equal(-1, Res.GetBulgeAt(0), 9)
        Assert.Equal(0, Res.GetBulgeAt(1), 9)
        ' The arc still bulges to the same side: its midpoint is (15, -5).
        Assert.True(Res.GetPointAtDist(Math.PI * 5 / 2).DistanceTo(New Point3d(15, -5, 0)) < 0.0001)
    End Sub

    <Theory>
    <InlineData("Area", "10000")>
    <InlineData("Length", "300")>
    Public Sub ScaleByAreaOrLengthDoublesTheFigureFromTheBasePoint(mth As String, tgt As String)
        HostTest.NewDrawing()
        ' For the open figure, the area (closing back to the start) is 100 × 50 / 2 = 2500, and
        ' the length is 150.
        Dim Fig As ObjectId = Fig2d(False, 0, 0, 100, 0, 100, 50)
        ' The base point is the origin. 10000 is four times the area and 300 twice the length, so
        ' both give a scale of 2 and (100,50) moves to (200,100).
        HostTest.Answer(Hdl(Fig), "0,0", mth, tgt)
        HostTest.Echoed(Sub() FigCmdUtils.Scale())
        Dim Pts = Vtx(Fig)
        Assert.Equal(200, Pts(2).X, 2)
        Assert.Equal(100, Pts(2).Y, 2)
    End Sub

    <Fact>
    Public Sub SegmentExtendsThePickedEndToAnElevationOnItsGrade()
        HostTest.NewDrawing()
        ' The last segment rises 10 over 100, a grade of 0.1; the first rises 10 over 50, a grade
        ' of 0.2.
        Dim Fig As ObjectId = Poly3d(0, 0, 0, 50, 0, 10, 150, 0, 20)
        ' Picked near the last end: reaching 22 from (150,0,20) at 0.1 takes 20 more, so the end
        ' moves to (170,0,22).
        HostTest.Answer(Hdl(Fig) & " 140,0", "Elevation", "22")
        HostTest.Echoed(Sub() FigCmdUtils.Segment())
        Near({New Point3d(0, 0, 0), New Point3d(50, 0, 10), New Point3d(170, 0, 22)}, Vtx(Fig))
        ' A pick beyond the first vertex moves the first vertex, anchored at the second.
        HostTest.Answer(Hdl(Fig) & " -10,0", "Elevation", "-2")
        ' From (50,0,10) down 12 to -2 at 0.2 is 60 back, which puts the first vertex at x = -10.
        HostTest.Echoed(Sub() FigCmdUtils.Segment())
        Near({New Point3d(-10, 0, -2), New Point3d(50, 0, 10), New Point3d(170, 0, 22)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub SegmentRefusesAClosedFigure()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig) & " 50,0")
        ' A closed figure has no free end to extend.
        Assert.Contains("Selected Figure Is Closed", HostTest.Echoed(Sub() FigCmdUtils.Segment()))
    End Sub

    <Theory>
    <InlineData("Area", "1000")>
    <InlineData("Length", "200")>
    Public Sub SelectByAreaOrLengthSelectsTheFiguresInRange(mth As String, min As String)
        HostTest.NewDrawing()
        ' Big has area 5000 and perimeter 300; Sml has area 50 and perimeter about 34.1. A minimum
        ' of 1000 area or 200 length takes only Big.
        Dim Big As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 50, 0, 50)
        Dim Sml As ObjectId = Fig2d(True, 200, 0, 210, 0, 210, 10)
        HostTest.Answer(Hdl(Big) & " " & Hdl(Sml), mth, min, "")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.SelectBy())
        Assert.Contains("Total of (1) Figures Selected", Out)
        ' The command leaves its result as the implied (pickfirst) selection.
        Assert.Equal({Big}, SupExtEditor.ActEdt.SelectImplied().Value.GetObjectIds())
    End Sub

    <Fact>
    Public Sub SelectByElevationFlatTakesOnlyLevelFigures()
        HostTest.NewDrawing()
        ' Slp's vertices range from 10 to 14, while all of Lvl's sit at elevation 5.
        Dim Slp As ObjectId = Fig3d()
        Dim Lvl As ObjectId = Fig2d(True, 200, 0, 210, 0, 210, 10)
        HostTest.Answer(Hdl(Slp) & " " & Hdl(Lvl), "Elevation", "Flat")
        HostTest.Echoed(Sub() FigCmdUtils.SelectBy())
        Assert.Equal({Lvl}, SupExtEditor.ActEdt.SelectImplied().Value.GetObjectIds())
    End Sub

    <Fact>
    Public Sub SetClockwiseReversesACounterclockwiseFigureKeepingItsStart()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' (200,0) → (200,10) → (210,10) already turns clockwise, so only Fig3d is reversed.
        Dim Cw As ObjectId = Fig2d(True, 200, 0, 200, 10, 210, 10)
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Cw), "clockWise")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.SetClkWise())
        Assert.Contains("Processed (1) Closed Figures, (0) Open Figures.", Out)
        ' Fig3d keeps its first vertex and reverses the rest.
        Near({New Point3d(0, 0, 10), New Point3d(0, 50, 12), New Point3d(100, 50, 14), New Point3d(100, 0, 12)}, Vtx(Fig))
        ' The clockwise figure is untouched.
        Near({New Point3d(200, 0, 5), New Point3d(200, 10, 5), New Point3d(210, 10, 5)}, Vtx(Cw))
    End Sub

    <Fact>
    Public Sub SnapPointsMovesVerticesWithinTheToleranceOntoThePoints()
        HostTest.NewDrawing()
        ' The first point is 0.005 from the vertex (100,0); the second is 0.5 from (0,50).
        SurveyPoints("100.004,0.003,12.5", "EP", "0,50.5,11", "EP")
        Dim Fig As ObjectId = Fig3d()
        ' With tolerance 0.01, only the first point is close enough, and that vertex takes the
        ' point's position and elevation 12.5.
        HostTest.Answer(Hdl(Fig), "0.01", "No")
        HostTest.Echoed(Sub() FigCmdUtils.VertexSnap())
        Near({New Point3d(0, 0, 10), New Point3d(100.004, 0.003, 12.5), New Point3d(100, 50, 14), New Point3d(0, 50, 12)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub StatisticsReportListsCountBoxSegmentsAndCentre()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 50, 0, 50)
        HostTest.Answer(Hdl(Fig), "Report", "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Statistics())
        ' \s+ accepts any spacing between the columns; the last column is the centre 50,25,0.
        Assert.Matches(Hdl(Fig) & "\s+4\s+False\s+100\.000\s+50\.000\s+50\.000\s+111\.803\s+50\.000\s+100\.000\s+50\.000,25\.000,0\.000", Out)
    End Sub

    <Fact>
    Public Sub StatisticsLabelDimensionsTheLongestSegment()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig2d(False, 0, 0, 100, 0, 100, 50, 0, 50)
        ' The first and third segments are both 100 long, and the first is the one dimensioned.
        HostTest.Answer(Hdl(Fig), "Label", "Segmax")
        HostTest.Echoed(Sub() FigCmdUtils.Statistics())
        Dim Dms = HostTest.ModelSpaceIds().Select(Function(I) Ent(I)).OfType(Of AlignedDimension)().ToList()
        Assert.Single(Dms)
        ' The dimension points are the segment's ends at the figure's elevation 5.
        Assert.Equal(New Point3d(0, 0, 5), Dms(0).XLine1Point)
        Assert.Equal(New Point3d(100, 0, 5), Dms(0).XLine2Point)
        ' Both extension lines are suppressed.
        Assert.True(Dms(0).Dimse1 AndAlso Dms(0).Dimse2)
    End Sub

    <Fact>
    Public Sub StraightenDropsTheVerticesBetweenThePickedOnes()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 0, 10, 0, 1, 20, 5, 2, 30, 0, 3, 40, 0, 4)
        ' The vertices are picked in reverse order, and the vertex (20,5,2) between them is
        ' removed.
        HostTest.Answer(Hdl(Fig), "30,0,3", "10,0,1")
        HostTest.Echoed(Sub() FigCmdUtils.Straighten())
        Near({New Point3d(0, 0, 0), New Point3d(10, 0, 1), New Point3d(30, 0, 3), New Point3d(40, 0, 4)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub TraverseDrawsTheLegsByDirectionAndDistanceAndCloses()
        HostTest.NewDrawing()
        ' Start at 10,10; go 100 east, then 50 north. "Left 100" turns west from north and runs to
        ' (10,60), and Close joins the end to the start.
        HostTest.Answer("10,10", "East", "100", "North", "50", "Left", "100", "Close")
        HostTest.Echoed(Sub() FigCmdUtils.Traverse())
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Single(Ids)
        Dim Pln = Assert.IsType(Of Polyline)(Ent(Ids(0)))
        Assert.True(Pln.Closed)
        ' The traverse is a lightweight polyline at elevation 0.
        Near({New Point3d(10, 10, 0), New Point3d(110, 10, 0), New Point3d(110, 60, 0), New Point3d(10, 60, 0)}, Vtx(Ids(0)))
    End Sub

    <Fact>
    Public Sub TraverseCancelledDrawsNothing()
        HostTest.NewDrawing()
        ' The command is cancelled after the first leg.
        HostTest.Answer("10,10", "East", "100", "*Cancel*")
        HostTest.Echoed(Sub() FigCmdUtils.Traverse())
        ' Nothing at all is added, not even the first leg.
        Assert.Empty(HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub VertexCommitTurnsASplineFitFigureIntoItsCurvePointsKeepingItsId()
        HostTest.NewDrawing()
        Dim Pts As New Point3dCollection({New Point3d(0, 0, 0), New Point3d(10, 10, 1), New Point3d(20, 0, 2), New Point3d(30, 10, 3)})
        ' A cubic spline-fit 3D polyline holds both control vertices and fit vertices.
        Dim Spl As New Polyline3d(Poly3dType.CubicSplinePoly, Pts, False)
        Dim Fig As ObjectId = CadHost.HostCommands.AddToModelSpace(Spl)
        Dim Fit As New List(Of Point3d)
        Using Trn = Fig.Database.TransactionManager.StartTransaction()
            For Each VId As ObjectId In Spl
                Dim V = CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d)
                ' The fit vertices, not the control vertices, are the curve points the result must
                ' match.
                If V.VertexType <> Vertex3dType.ControlVertex Then Fit.Add(V.Position)
            Next
        End Using
        HostTest.Answer(Hdl(Fig))
        HostTest.Echoed(Sub() FigCmdUtils.VertexCommit())
        Dim Res = Assert.IsType(Of Polyline3d)(Ent(Fig))
        ' The same id, now a simple 3D polyline.
        Assert.Equal(Poly3dType.SimplePoly, Res.PolyType)
        Assert.Single(HostTest.ModelSpaceIds())
        ' Its vertices are exactly the fit points, which start and end on the original ends.
        Near(Fit.ToArray(), Vtx(Fig))
        Near(New Point3d(0, 0, 0), Fit.First())
        Near(New Point3d(30, 10, 3), Fit.Last())
    End Sub

    <Fact>
    Public Sub VertexDensifyAddsVerticesAlongTheClosedFigureKeepingItsCorners()
        HostTest.NewDrawing()
        Dim Pts As New Point3dCollection({New Point3d(0, 0, 10), New Point3d(60, 0, 12), New Point3d(30, 50, 14)})
        ' A closed triangle with one 60-long side along x and two sides of √(30² + 50²) ≈ 58.31.
        Dim Fig As ObjectId = CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, True))
        ' With spacing 20, each side is split into three equal parts (60/3 = 20, 58.31/3 ≈ 19.44),
        ' with elevations interpolated along it.
        HostTest.Answer(Hdl(Fig), "20")
        HostTest.Echoed(Sub() FigCmdUtils.VertexDensify())
        Assert.True(CType(Ent(Fig), Polyline3d).Closed)
        ' The closing span ends without a second start vertex.
        Near({New Point3d(0, 0, 10), New Point3d(20, 0, 10 + 2 / 3), New Point3d(40, 0, 11 + 1 / 3), New Point3d(60, 0, 12),
              New Point3d(50, 50 / 3, 12 + 2 / 3), New Point3d(40, 100 / 3, 13 + 1 / 3), New Point3d(30, 50, 14),
              New Point3d(20, 100 / 3, 12 + 2 / 3), New Point3d(10, 50 / 3, 11 + 1 / 3)}, Vtx(Fig))
    End Sub

    <Theory>
    <InlineData("Distance", "40", "", 1, 40, 0, 14)>
    <InlineData("Distance", "100", "40", 1, 40, 0, 14)>
    <InlineData("Picked", "100,25,26", "100,0", 2, 100, 25, 26)>
    <InlineData("Relative", "100,0", "25", 2, 100, 25, 25)>
    Public Sub VertexInsertAddsAVertexByDistancePickOrOffset(opt As String, ansOne As String, ansTwo As String, idx As Integer, x As Double, y As Double, z As Double)
        HostTest.NewDrawing()
        ' The figure runs from (0,0,10) to (100,0,20) to (100,50,30).
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 100, 0, 20, 100, 50, 30)
        HostTest.Answer(Hdl(Fig), opt, ansOne, ansTwo, "")
        HostTest.Echoed(Sub() FigCmdUtils.VertexInsert())
        Dim Pts = Vtx(Fig)
        Assert.Equal(4, Pts.Count)
        ' Distance 40 lands on the first segment at (40,0) with z = 10 + 0.4 × 10 = 14. Picked
        ' keeps the picked z 26 at (100,25). Relative 25 from (100,0) gives (100,25) at the
        ' interpolated 25.
        Near(New Point3d(x, y, z), Pts(idx))
        Near(New Point3d(100, 50, 30), Pts(3))
    End Sub

    <Fact>
    Public Sub VertexLinearRemovesVerticesOnAStraightRun()
        HostTest.NewDrawing()
        ' (20,0.001) lies 0.001 off the straight run from (0,0) to (30,0).
        Dim Fig As ObjectId = Poly3d(0, 0, 1, 10, 0, 2, 20, 0.001, 3, 30, 0, 4, 30, 10, 5)
        HostTest.Answer(Hdl(Fig), "0.05")
        HostTest.Echoed(Sub() FigCmdUtils.VertexLinear())
        ' With tolerance 0.05, the vertices at x = 10 and 20 are removed, and (30,0) stays as the
        ' corner before the turn north.
        Near({New Point3d(0, 0, 1), New Point3d(30, 0, 4), New Point3d(30, 10, 5)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub VertexTagEditSetsThePickedTagsVertexElevationAndRemovesTheTags()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' An ordinary MText, not a tag, is picked first to check that it is passed over.
        Dim Note As ObjectId = CadHost.HostCommands.AddToModelSpace(New MText() With {.Contents = "Note"})
        ' An ordinary MText, then the tag of the second vertex, are picked as soon as the tag is drawn.
        Dim Tags As New List(Of ObjectId)
        ' Each new MText is taken as a tag as the command draws it. After the second tag (vertex
        ' 2's), the answers are queued: Note, that tag, elevation 9.5, then an empty answer.
        Dim OnAdd As ObjectEventHandler =
            Sub(S, E)
                If Not TypeOf E.DBObject Is MText Then Return
                Tags.Add(E.DBObject.ObjectId)
                If Tags.Count = 2 Then HostTest.Answer(Hdl(Note), Hdl(Tags(1)), "9.5", "")
            End Sub
        ' The handler is added before the command and removed in Finally, so later tests do not
        ' see it.
        AddHandler Fig.Database.ObjectAppended, OnAdd
        HostTest.Answer(Hdl(Fig))
        Dim Out As String
        Try
            Out = HostTest.Echoed(Sub() FigCmdUtils.VertexTagEdit())
        Finally
            RemoveHandler Fig.Database.ObjectAppended, OnAdd
        End Try
        ' One tag per vertex.
        Assert.Equal(4, Tags.Count)
        ' The prompt's default is the vertex's current elevation, 12.
        Assert.Contains("New Elevation <12>", Out)
        ' Only vertex 2 changes, from 12 to 9.5.
        Assert.Equal({10.0, 9.5, 14.0, 12.0}, Vtx(Fig).Select(Function(P) P.Z))
        ' The tags are gone, and Note remains.
        Assert.Equal({Fig, Note}, HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub DragCopyCopiesByTheOffsetFromTheBasePointToThePick()
        HostTest.NewDrawing()
        Dim Lin As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(10, 10, 5), New Point3d(20, 10, 5)))
        HostTest.Answer("15,12")
        Dim Ids As List(Of ObjectId)
        Using Trn = Lin.Database.TransactionManager.StartTransaction()
            ' The base (10,10,0) and the pick (15,12) give a displacement of (5,2,0); the copy
            ' keeps the line's elevation of 5.
            Ids = SupExtEditor.DragCopy(SupExtEditor.ActEdt, IntelliCAD.EditorInput.SelectionSet.FromObjectIds({Lin}), New Point3d(10, 10, 0))
            Trn.Commit()
        End Using
        Near({New Point3d(15, 12, 5), New Point3d(25, 12, 5)}, Vtx(Ids.Single()))
    End Sub

    <Fact>
    Public Sub VertexWeedThinsStraightRunsAndKeepsTheEnds()
        HostTest.NewDrawing()
        Dim Xyz As New List(Of Double)
        ' Eleven vertices along the x-axis, every 2 from 0 to 20, then (20,20): 12 in all.
        For X As Integer = 0 To 20 Step 2
            Xyz.AddRange({X, 0, 1})
        Next
        Xyz.AddRange({20, 20, 2})
        Dim Fig As ObjectId = Poly3d(Xyz.ToArray())
        HostTest.Answer(Hdl(Fig), "2", "5", "10")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.VertexWeed())
        ' Going from 12 to 4 removes 8, and 8/12 = 66.7%.
        Assert.Contains("Weeded 12 vertices to 4 vertices ... 66.7% Reduction", Out)
        Near({New Point3d(0, 0, 1), New Point3d(6, 0, 1), New Point3d(16, 0, 1), New Point3d(20, 20, 2)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub VertexWeedThinsARunHeadingNorth()
        HostTest.NewDrawing()
        ' The first leg heads a little west of north, the next due north: a turn of 0.1 degree.
        Dim Fig As ObjectId = Poly3d(0, 0, 1, -0.01, 6, 1, 0, 12, 1, 0, 24, 2)
        ' The first leg's bearing is atan(0.01 / 6) ≈ 0.095° west of north. The vertex (-0.01,6)
        ' is removed.
        HostTest.Answer(Hdl(Fig), "2", "5", "10")
        HostTest.Echoed(Sub() FigCmdUtils.VertexWeed())
        Near({New Point3d(0, 0, 1), New Point3d(0, 12, 1), New Point3d(0, 24, 2)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub VertexEditAsksItsValuesAndPutsTheSnapModeBack()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        ' OSMODE is captured so the test can check that the command puts it back.
        Dim OsMode = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
        ' The picks are vertices 1 and 2, then Vertical, then a value of 0.
        HostTest.Answer(Hdl(Fig), "100,0,12", "100,50,14", "Vertical", "0")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.VertexEdit())
        ' A zero value changes nothing.
        Assert.Contains("Value Zero, Nothing to Do !!!", Out)
        Assert.Equal(OsMode, IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
        Near({New Point3d(0, 0, 10), New Point3d(100, 0, 12), New Point3d(100, 50, 14), New Point3d(0, 50, 12)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub VertexEditLowersTheVerticesBetweenThePicksInEitherOrder()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 100, 0, 12, 100, 50, 14, 0, 50, 12, 0, 100, 11)
        ' Vertex 3 is picked before vertex 1; the run between them is edited whichever order the
        ' picks come in.
        HostTest.Answer(Hdl(Fig), "0,50,12", "100,0,12", "Vertical", "-2")
        HostTest.Echoed(Sub() FigCmdUtils.VertexEdit())
        ' Vertices 1 to 3 drop by 2 (12→10, 14→12, 12→10); the first and last vertices keep 10 and
        ' 11.
        Near({New Point3d(0, 0, 10), New Point3d(100, 0, 10), New Point3d(100, 50, 12), New Point3d(0, 50, 10), New Point3d(0, 100, 11)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub VertexDeleteRemovesEachPickedVertexUntilEnter()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        Dim OsMode = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
        ' The third pick lies on no vertex and removes nothing.
        HostTest.Answer(Hdl(Fig), "100,0", "0,50,12", "50,50", "")
        ' Removing (100,0,12) and then (0,50,12) leaves the two other corners, and the figure
        ' stays closed.
        HostTest.Echoed(Sub() FigCmdUtils.VertexDelete())
        Near({New Point3d(0, 0, 10), New Point3d(100, 50, 14)}, Vtx(Fig))
        Assert.True(CType(Ent(Fig), Polyline3d).Closed)
        Assert.Equal(OsMode, IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
    End Sub

    ''' <summary>Puts the entity on the layer (made when missing) and gives it the entity data fields.</summary>
    Friend Shared Sub Tag(id As ObjectId, lay As String, ParamArray fldVal As String())
        Using Trn = id.Database.TransactionManager.StartTransaction()
            ' The layer is made if missing before the entity is moved onto it.
            SupExtDatabase.LayerAdd(id.Database, lay)
            CType(Trn.GetObject(id, OpenMode.ForWrite), Entity).Layer = lay
            Dim Dic As New Dictionary(Of String, String)
            For I As Integer = 0 To fldVal.Length \ 2 - 1 : Dic(fldVal(2 * I)) = fldVal(2 * I + 1) : Next
            ' Fields are stored only when some are given, as one dictionary under the key shown.
            If Dic.Count > 0 Then EntityData.SetDataDict(id, "XD¦DSMW_XDATA", Dic)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ContentCountCountsTheContentsOfEachFigureByField()
        HostTest.NewDrawing()
        Dim LotA As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 100, 0, 100)
        Dim LotB As ObjectId = Fig2d(True, 200, 0, 300, 0, 300, 100, 200, 100)
        Tag(LotA, "LOTS", "NAME", "A") : Tag(LotB, "LOTS", "NAME", "B")
        ' Lot A holds two OAK and one PINE, and lot B one PINE. The OAK at (150,50) lies in
        ' neither lot.
        For Each Tre In {({"10", "10", "OAK"}), ({"20", "50", "OAK"}), ({"30", "30", "PINE"}), ({"250", "50", "PINE"}), ({"150", "50", "OAK"})}
            Dim Pnt As ObjectId = CadHost.HostCommands.AddToModelSpace(New DBPoint(New Point3d(CDbl(Tre(0)), CDbl(Tre(1)), 0)))
            Tag(Pnt, "TREES", "TYPE", Tre(2))
        Next
        Dim Rows As New List(Of String)
        Dim Msgs = HostTest.WhileShown(Of FigContentCount)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigContentCount),
            Sub(Frm)
                ' The first entry of each selection list is chosen, with its layer and field.
                Frm.FigLst.SelectedIndex = 0
                Frm.FigLay.SelectedItem = "LOTS"
                Frm.FigFld.SelectedItem = "NAME"
                Frm.ConLst.SelectedIndex = 0
                Frm.ConLay.SelectedItem = "TREES"
                Frm.ConFld.SelectedItem = "TYPE"
                Frm.GenRep.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    ' Each row is written as column name = value; an empty cell gives an empty
                    ' value.
                    Rows.Add(String.Join(",", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell)().Select(Function(C) Frm.WrkGrd.Columns(C.ColumnIndex).Name & "=" & CStr(If(C.Value, "")))))
                Next
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        ' Columns are named by field and value, TYPE_OAK and TYPE_PINE. Lot B has no OAK, and its
        ' count shows empty rather than 0.
        Assert.Equal({"FigNam=A,TYPE_OAK=2,TYPE_PINE=1", "FigNam=B,TYPE_OAK=,TYPE_PINE=1"}, Rows)
    End Sub

    ''' <summary>
    ''' Mono's WebBrowser here has no engine and no document, so the text a report sets in
    ''' DocumentText is dropped. This gives the browser a stand-in document whose element keeps the
    ''' text set (DocumentText sets the document element's outer HTML); the function returns it.
    ''' </summary>
    Friend Shared Function DocumentTextKept(web As Windows.Forms.WebBrowser) As Func(Of String)
        ' The browser's non-public webHost field is reached by reflection.
        Dim Fld = GetType(Windows.Forms.WebBrowserBase).GetField("webHost", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim Org As Object = Fld.GetValue(web)
        ' The proxy wraps the existing host behind its IWebBrowser interface.
        Dim Kep As New KeptText(Org.GetType().GetInterface("IWebBrowser"), Org)
        ' The browser gets the proxy in place of its host, so its calls go through
        ' KeptText.Invoke.
        Fld.SetValue(web, Kep.GetTransparentProxy())
        ' The function reads the latest HTML each time it is called.
        Return Function() Kep.Html
    End Function

    ''' <summary>Answers for the browser engine: calls go on to it, a missing document or element is a stand-in that keeps its outer HTML.</summary>
    Private Class KeptText
        Inherits System.Runtime.Remoting.Proxies.RealProxy
        ''' <summary>
        ''' The object the proxy wraps, or Nothing for a proxy made for a missing return value.
        ''' </summary>
        Private ReadOnly Org As Object
        ''' <summary>
        ''' All proxies made from one root share that root's Html.
        ''' </summary>
        Private ReadOnly Root As KeptText
        Public Html As String = ""
        Public Sub New(itf As Type, org As Object, Optional root As KeptText = Nothing)
            MyBase.New(itf)
            ' The top proxy passes no root and so becomes its own root.
            Me.Org = org : Me.Root = If(root, Me)
        End Sub
        Public Overrides Function Invoke(msg As System.Runtime.Remoting.Messaging.IMessage) As System.Runtime.Remoting.Messaging.IMessage
            Dim Cal = CType(msg, System.Runtime.Remoting.Messaging.IMethodCallMessage)
            Dim Mth = CType(Cal.MethodBase, Reflection.MethodInfo)
            Dim Ret As Object = Nothing
            ' Calls go on to the wrapped object when there is one.
            If Org IsNot Nothing Then Ret = Mth.Invoke(Org, Cal.Args)
            ' Setting OuterHTML on any proxy in the chain stores the text on the root, and reading
            ' OuterHTML returns it.
            If Cal.MethodName = "set_OuterHTML" Then Root.Html = CStr(Cal.Args(0))
            If Cal.MethodName = "get_OuterHTML" Then Ret = Root.Html
            ' An interface result that came back as Nothing is replaced by a new proxy sharing the
            ' root, so chains such as document, then element, keep working.
            If Ret Is Nothing AndAlso Mth.ReturnType.IsInterface Then Ret = New KeptText(Mth.ReturnType, Nothing, Root).GetTransparentProxy()
            ' A missing value-type result becomes that type's default, since a value type cannot
            ' be Nothing; Void is excluded.
            If Ret Is Nothing AndAlso Mth.ReturnType.IsValueType AndAlso Mth.ReturnType IsNot GetType(Void) Then Ret = Activator.CreateInstance(Mth.ReturnType)
            Return New System.Runtime.Remoting.Messaging.ReturnMessage(Ret, Nothing, 0, Cal.LogicalCallContext, Cal)
        End Function
    End Class

    <Fact>
    Public Sub DetailReportListsEachSegmentAndTheClosureOfAClosedFigure()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        Dim Html As String = ""
        HostTest.Answer(Hdl(Fig))
        Dim Msgs = HostTest.WhileShown(Of FigDetReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigDetReport)),
            Sub(Frm)
                ' Kept is set up inside the shown dialog, before FigSel fills the browser.
                Dim Kept = DocumentTextKept(Frm.WebWin)
                Frm.FigSel.PerformClick()
                ' This is the first report; ShoElv then makes a second one with elevations, which
                ' is appended to Html.
                Html = Kept()
                Frm.ShoElv.PerformClick()
                Html &= Kept()
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        ' Bearings come only from the first report, the text before its first "</html>", with
        ' &nbsp; turned into spaces.
        Dim Brg = System.Text.RegularExpressions.Regex.Matches(Html.Split({"</html>"}, StringSplitOptions.None)(0), "[NS]&nbsp;\d\d°\d\d'\d\d""&nbsp;[EW]").Cast(Of System.Text.RegularExpressions.Match)().Select(Function(M) M.Value.Replace("&nbsp;", " ")).ToList()
        ' Fig3d's sides, as quadrant bearings: east, north, west, then south back to the origin.
        Assert.Equal({"N 90°00'00"" E", "N 00°00'00"" E", "N 90°00'00"" W", "S 00°00'00"" E"}, Brg)
        ' Area 5000, perimeter 300, and a closure error of 0, since the ring ends on its start.
        Assert.Contains("Area:&nbsp;</font></td><td><font face='' size='2'>&nbsp;5000.000&nbsp;", Html)
        Assert.Contains("Perimeter:&nbsp;</font></td><td><font face='' size='2'>&nbsp;300.000&nbsp;", Html)
        Assert.Contains("Closure Error:&nbsp;</font></td><td><font face='' size='2'>&nbsp;0.000&nbsp;", Html)
        ' With elevations: 10 to 12 over 100 is a 2% grade, 12 to 14 over 50 a 4% grade.
        Assert.Matches("&nbsp;2\.000&nbsp;</font></td><td><font face='' size='2'>&nbsp;2\.000&nbsp;", Html)
        Assert.Matches("&nbsp;2\.000&nbsp;</font></td><td><font face='' size='2'>&nbsp;4\.000&nbsp;", Html)
    End Sub

    <Fact>
    Public Sub SummaryReportListsThePickedFiguresAndTheirSums()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        Dim Opn As ObjectId = Fig2d(False, 200, 0, 230, 40)
        ' Oth is not picked, so it must not appear in the report.
        Dim Oth As ObjectId = Fig2d(True, 300, 0, 310, 0, 310, 10)
        Dim Html As String = ""
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Opn))
        Dim Msgs = HostTest.WhileShown(Of FigSumReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigSumReport)),
            Sub(Frm)
                Frm.FigSel.PerformClick()
                Frm.RepGen.PerformClick()
                ' The report is read back from tempfile.htm in the temp folder after RepGen.
                Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        ' Tags become spaces and runs of whitespace become one space, so the cells can be matched
        ' as one line.
        Dim Txt As String = System.Text.RegularExpressions.Regex.Replace(Html.Replace("&nbsp;", " "), "<[^>]*>", " ")
        Txt = System.Text.RegularExpressions.Regex.Replace(Txt, "\s+", " ")
        ' Plan area and length of the sloping rectangle, its 3D length; the open figure's length; the sums.
        Assert.Contains(" " & Hdl(Fig) & " 5000.000 12.000 14.000 10.000 12.000 -2.000 4.000 1.333 0.800 0.800 300.000 300.120 ", Txt)
        ' Fig3d's 3D perimeter is two sides of √(100² + 2²) ≈ 100.02 and two of √(50² + 2²) ≈
        ' 50.04, 300.120 in all. The open figure from (200,0) to (230,40) is 50 long (30 by 40) at
        ' elevation 5.
        Assert.Contains(" " & Hdl(Opn) & " 0.000 5.000 5.000 5.000 5.000 0.000 0.000 0.000 0.000 0.000 50.000 50.000 ", Txt)
        ' The sums are 300 + 50 = 350 and 300.120 + 50 = 350.120.
        Assert.Contains(" {SUM} 5000.000 17.000 19.000 15.000 17.000 -2.000 4.000 1.333 0.800 0.800 350.000 350.120 ", Txt)
        Assert.DoesNotContain(" " & Hdl(Oth) & " ", Txt)
    End Sub

    <Fact>
    Public Sub SummaryReportShowsWhetherEachFigureTurnsClockwise()
        HostTest.NewDrawing()
        ' (0,0) → (10,0) → (10,10) turns counterclockwise; (20,0) → (20,10) → (30,10) turns
        ' clockwise.
        Dim Ccw As ObjectId = Fig2d(True, 0, 0, 10, 0, 10, 10)
        Dim Clk As ObjectId = Fig2d(True, 20, 0, 20, 10, 30, 10)
        Dim Html As String = ""
        HostTest.Answer(Hdl(Ccw) & " " & Hdl(Clk))
        Dim Msgs = HostTest.WhileShown(Of FigSumReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigSumReport)),
            Sub(Frm)
                ' Only the Clockwise field is ticked; the saved ticks are put back before closing.
                Dim Tck = Frm.FldGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Select(Function(R) R.Cells(1).Value).ToList()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.FldGrd.Rows
                    ' Column 2 holds the field name and column 1 its tick.
                    Row.Cells(1).Value = CStr(Row.Cells(2).Value) = "Clockwise"
                Next
                Frm.FigSel.PerformClick()
                Frm.RepGen.PerformClick()
                Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
                For I As Integer = 0 To Tck.Count - 1
                    Frm.FldGrd.Rows(I).Cells(1).Value = Tck(I)
                Next
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        Dim Txt As String = System.Text.RegularExpressions.Regex.Replace(Html.Replace("&nbsp;", " "), "<[^>]*>", " ")
        Txt = System.Text.RegularExpressions.Regex.Replace(Txt, "\s+", " ")
        ' Each figure's handle is followed by its Clockwise value.
        Assert.Contains(" " & Hdl(Ccw) & " False ", Txt)
        Assert.Contains(" " & Hdl(Clk) & " True ", Txt)
    End Sub

    ''' <summary>
    ''' Mono's grid adds a row before it sets the row's values, so a CellValueChanged handler sees the
    ''' row's later cells empty (.NET sets the values first). New rows' cells start at 0 here, as
    ''' those handlers find them on .NET.
    ''' </summary>
    Friend Shared Sub FilledRows(grd As Windows.Forms.DataGridView)
        For Each Col As Windows.Forms.DataGridViewColumn In grd.Columns
            ' The template value gives each new cell 0 until its own value is set.
            Col.CellTemplate.Value = 0.0
        Next
    End Sub

    <Fact>
    Public Sub LinkedOffsetsDrawTheOffsetsAndRedrawThemWhenChanged()
        HostTest.NewDrawing()
        ' An open figure running east from (0,0) to (100,0) at elevation 5.
        Dim Fig As ObjectId = Fig2d(False, 0, 0, 100, 0)
        HostTest.Answer(Hdl(Fig))
        Dim Msgs = HostTest.WhileShown(Of FigLinkOffsets)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigLinkOffsets),
            Sub(Frm)
                Frm.FloDir.Text = "Normal"
                ' Called before the grid gets any rows.
                FilledRows(Frm.WrkGrd)
                Frm.FigLod.PerformClick()
                ' Each row is an offset, a rise and a 0 third cell: 5 right raised 1, then 3 left
                ' with no rise.
                Frm.WrkGrd.Rows.Add(5.0, 1.0, 0)
                Frm.WrkGrd.Rows.Add(-3.0, 0.0, 0)
                Frm.FigSav.PerformClick()
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        Dim Ofs = HostTest.ModelSpaceIds().Where(Function(I) I <> Fig).ToList()
        Assert.Equal(2, Ofs.Count)
        ' A positive offset lies right of the figure's direction (south of it), here raised 1.
        Near({New Point3d(0, -5, 6), New Point3d(100, -5, 6)}, Vtx(Ofs(0)))
        ' The -3 offset lies left of the figure (north), at y = 3, with no rise.
        Near({New Point3d(0, 3, 5), New Point3d(100, 3, 5)}, Vtx(Ofs(1)))
        ' Loads a figure into the dialog and lists its rows; Edt, if given, then changes and saves them.
        Dim Reload = Function(Oid As ObjectId, Edt As Action(Of FigLinkOffsets)) As List(Of String)
                         Dim Lst As New List(Of String)
                         HostTest.Answer(Hdl(Oid))
                         Msgs = HostTest.WhileShown(Of FigLinkOffsets)(
                             Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigLinkOffsets),
                             Sub(Frm)
                                 FilledRows(Frm.WrkGrd)
                                 Frm.FigLod.PerformClick()
                                 ' RowCount − 2 leaves out the grid's empty new row at the end.
                                 For R As Integer = 0 To Frm.WrkGrd.RowCount - 2
                                     Lst.Add(Frm.WrkGrd.Item(0, R).Value.ToString() & "," & Frm.WrkGrd.Item(1, R).Value.ToString())
                                 Next
                                 ' Changes are saved only when an edit is given.
                                 If Edt IsNot Nothing Then Edt(Frm) : Frm.FigSav.PerformClick()
                             End Sub)
                         Return Lst
                     End Function
        ' The figure keeps the links: loaded again it lists both; a changed row redraws its offset.
        Assert.Equal({"5,1", "-3,0"}, Reload(Fig, Sub(Frm) Frm.WrkGrd.Item(0, 1).Value = -8.0))
        ' Changing the second row to -8 moved its offset to y = 8 instead of adding a third one.
        Dim Now = HostTest.ModelSpaceIds().Where(Function(I) I <> Fig).ToList()
        Assert.Equal(2, Now.Count)
        Assert.Contains(Now, Function(I) Vtx(I)(0).DistanceTo(New Point3d(0, 8, 5)) < 0.0001)
        Assert.DoesNotContain(Now, Function(I) Vtx(I)(0).DistanceTo(New Point3d(0, 3, 5)) < 0.0001)
        ' A row whose offsets add up to zero (8 left, 8 up) keeps its link like the others.
        Reload(Fig, Sub(Frm) Frm.WrkGrd.Item(1, 1).Value = 8.0)
        ' The row edited to -8, 8 is still listed.
        Assert.Equal({"5,1", "-8,8"}, Reload(Fig, Nothing))
        ' A figure with other xdata but no links, in a drawing that holds links, loads with no rows.
        Dim Two As ObjectId = Fig2d(False, 0, 50, 100, 50)
        Using Trn = Two.Database.TransactionManager.StartTransaction()
            SupExtDatabase.RegAppAdd(Two.Database, "DSMW_UPDATE")
            ' DSMW_UPDATE xdata holding only "LAB", with no handle.
            CType(Trn.GetObject(Two, OpenMode.ForWrite), Entity).XData = New ResultBuffer(New TypedValue(1001, "DSMW_UPDATE"), New TypedValue(1000, "LAB"))
            Trn.Commit()
        End Using
        ' Two loads with no rows even though Fig, in the same drawing, holds links.
        Assert.Empty(Reload(Two, Nothing))
        ' Msgs holds the messages of the last reload.
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
    End Sub

    <Theory>
    <InlineData(True, 4)>
    <InlineData(False, 5)>
    Public Sub SubdivideSplitsAFourSidedFigureIntoCellsOrDividingLines(cells As Boolean, count As Integer)
        HostTest.NewDrawing()
        ' A skewed four-sided figure, its vertices not starting at the south-west corner.
        Dim Fig As ObjectId = Fig2d(True, 120, 0, 120, 90, 0, 90, 0, 0)
        ' A line picked with the figure is passed over with a warning.
        Dim Lin As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(0, 100, 0), New Point3d(50, 100, 0)))
        ' The line is picked along with the figure; it has fewer than four points, so it is passed
        ' over with a message.
        HostTest.Answer(Hdl(Fig) & " " & Hdl(Lin))
        Dim Msgs = HostTest.WhenIdle(Of FigSubdivide)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigSubdivide),
            Sub(Frm)
                Frm.BndPln.Checked = True
                ' Cells: 2 by 2. Lines: 3 columns and 4 rows, which gives 2 + 3 = 5 dividing
                ' lines.
                Frm.NumCol.Text = If(cells, "2", "3")
                Frm.NumRow.Text = If(cells, "2", "4")
                Frm.GenPln.Checked = cells
                Frm.GenLin.Checked = Not cells
                Frm.NorOri.Checked = True
                Frm.SelObj.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        Assert.Contains(Msgs, Function(M) M.Contains("than four points"))
        Dim Made = HostTest.ModelSpaceIds().Where(Function(I) I <> Fig AndAlso I <> Lin).ToList()
        ' Only the new entities are counted; the figure and the line stay.
        Assert.Equal(count, Made.Count)
        If cells Then
            ' Every cell is a closed polyline.
            Assert.All(Made, Sub(I) Assert.True(CType(Ent(I), Polyline).Closed))
            ' The south-west cell: columns run west to east, rows south to north.
            Near({New Point3d(0, 0, 0), New Point3d(60, 0, 0), New Point3d(60, 45, 0), New Point3d(0, 45, 0)}, Vtx(Made(0)).Select(Function(P) New Point3d(P.X, P.Y, 0)).ToList())
        Else
            ' Two column lines at 40 and 80, three row lines at 22.5, 45 and 67.5.
            Near({New Point3d(40, 0, 5), New Point3d(40, 90, 5)}, Vtx(Made(0)))
            ' The fifth line is the last row line, at 3/4 of 90 = 67.5, at the figure's elevation
            ' of 5.
            Near({New Point3d(0, 67.5, 5), New Point3d(120, 67.5, 5)}, Vtx(Made(4)))
        End If
    End Sub

    <Fact>
    Public Sub VertexFilletRoundsEachCornerOfAPolyline()
        HostTest.NewDrawing()
        ' A closed 100 by 50 rectangle.
        Dim Fig As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 50, 0, 50)
        ' Radius 5, then 0.1.
        HostTest.Answer(Hdl(Fig), "5", "0.1")
        HostTest.Echoed(Sub() FigCmdUtils.VertexFillet())
        Dim Pln = CType(Ent(Fig), Polyline)
        ' Each of the four corners becomes two tangent points, giving 8 vertices.
        Assert.Equal(8, Pln.NumberOfVertices)
        ' The first corner too: the figure now starts where its arc begins, at (0, 5).
        Assert.Equal(New Point2d(0, 5), Pln.GetPoint2dAt(0))
        ' The arc from (95,0) to (100,5) rounds the corner at (100,0).
        Assert.Equal(New Point2d(95, 0), Pln.GetPoint2dAt(2))
        ' A 90° arc has bulge tan(90°/4) = tan(π/8).
        Assert.Equal(Math.Tan(Math.PI / 8), Pln.GetBulgeAt(2), 9)
        Assert.Equal(New Point2d(100, 5), Pln.GetPoint2dAt(3))
        ' Each corner loses the square r² minus the quarter circle πr²/4, and 4 × (25 − 25π/4) =
        ' 100 − 25π.
        Assert.Equal(5000 - (100 - 25 * Math.PI), Pln.Area, 6)
    End Sub

    <Fact>
    Public Sub VertexFilletRoundsA3dFigureCornerWithArcPoints()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 5, 100, 0, 5, 100, 50, 5)
        ' Radius 10 at the corner (100,0).
        HostTest.Answer(Hdl(Fig), "10", "0.1")
        HostTest.Echoed(Sub() FigCmdUtils.VertexFillet())
        Dim Pts = Vtx(Fig)
        ' The figure is changed in place, and no other entity is left in the drawing.
        Assert.Equal({Fig}, HostTest.ModelSpaceIds())
        Near(New Point3d(0, 0, 5), Pts(0))
        Near(New Point3d(90, 0, 5), Pts(1))
        Near(New Point3d(100, 10, 5), Pts(Pts.Count - 2))
        Near(New Point3d(100, 50, 5), Pts.Last())
        Assert.True(Pts.Count > 4)
        ' Every point from (90,0) to (100,10) lies 10 from (90,10), the arc's centre.
        Assert.All(Pts.Skip(1).Take(Pts.Count - 2), Sub(P) Assert.Equal(10, P.DistanceTo(New Point3d(90, 10, 5)), 6))
    End Sub

    <Fact>
    Public Sub VertexFilletTakesNoArcFromAFilletThatFailed()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 5, 100, 0, 5, 100, 50, 5)
        ' The stand-in's FILLET only prints its refusals: here the host ends FILLET with an error,
        ' after FILLET drew its arc.
        Dim Doc = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        ' The handler throws only for FILLET; other commands end normally.
        Dim OnEnd As IntelliCAD.ApplicationServices.CommandEventHandler =
            Sub(S, E)
                If E.GlobalCommandName = "FILLET" Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            End Sub
        AddHandler Doc.CommandEnded, OnEnd
        HostTest.Answer(Hdl(Fig), "10", "0.1")
        Try
            HostTest.Echoed(Sub() FigCmdUtils.VertexFillet())
        Finally
            RemoveHandler Doc.CommandEnded, OnEnd
            ' The failed command's name is taken off CMDNAMES, as its end would have done.
            Doc.OnCommandEnded("FILLET")
        End Try
        ' Only the two tangent points replace the corner; no arc points are added.
        Near({New Point3d(0, 0, 5), New Point3d(90, 0, 5), New Point3d(100, 10, 5), New Point3d(100, 50, 5)}, Vtx(Fig))
    End Sub

    <Fact>
    Public Sub SubdivideByPickedPointDividesTheEnclosingBoundary()
        HostTest.NewDrawing()
        Dim Sqr As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 100, 0, 100)
        Dim Cut As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(40, 0, 5), New Point3d(40, 100, 5)))
        ' The pick (20,50) lies inside the square, west of the line x = 40; the empty answer ends
        ' the picks.
        HostTest.Answer("20,50", "")
        Dim Msgs = HostTest.WhileShown(Of FigSubdivide)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New FigSubdivide),
            Sub(Frm)
                Frm.BndPik.Checked = True
                Frm.NumCol.Text = "2"
                Frm.NumRow.Text = "2"
                Frm.GenPln.Checked = True
                Frm.NorOri.Checked = True
                Frm.Accept.PerformClick()
            End Sub)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        ' The traced boundary (0,0)-(40,100) is divided into four cells and then erased.
        Dim Made = HostTest.ModelSpaceIds().Where(Function(I) I <> Sqr AndAlso I <> Cut).ToList()
        Assert.Equal(4, Made.Count)
        ' The 2 by 2 cells of the 40 by 100 boundary are each 20 by 50, and the fourth is the
        ' north-east cell.
        Near({New Point3d(20, 50, 0), New Point3d(40, 50, 0), New Point3d(40, 100, 0), New Point3d(20, 100, 0)}, Vtx(Made(3)).Select(Function(P) New Point3d(P.X, P.Y, 0)).ToList())
    End Sub

    <Fact>
    Public Sub FollowFeedsTheFigureVerticesBetweenEntryAndExitToThe3dPolyCommand()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        Dim OsMode = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
        ' FFV is typed at 3DPOLY's second prompt, as the host runs a transparent command: it runs,
        ' and what it sends to the command line is answered next.
        Dim Ed = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim Ran As Boolean = False
        Dim OnPnt As IntelliCAD.EditorInput.PointMonitorEventHandler =
            Sub(S, E)
                ' Ran makes the handler act on the first point event only.
                If Ran Then Return
                Ran = True
                FigCmdUtils.Follow()
                CadHost.HostIO.RunPending()
            End Sub
        AddHandler Ed.PointMonitor, OnPnt
        ' 3DPOLY's start is (500,500,0). Follow's answers are the figure, the entry (100,0,12) and
        ' the exit (0,50,12); the empty answer ends 3DPOLY.
        HostTest.Answer("500,500,0", Hdl(Fig), "100,0,12", "0,50,12", "")
        Dim Out As String
        Try
            Out = HostTest.Echoed(Sub() CadHost.HostCommands.Run("3DPOLY"))
        Finally
            RemoveHandler Ed.PointMonitor, OnPnt
        End Try
        ' Three points are followed: the entry, (100,50,14) and the exit.
        Assert.Contains("Following (AcDb3dPolyline) Object (3) Total Points.", Out)
        Dim Ids = HostTest.ModelSpaceIds()
        ' The new 3D polyline is the start point followed by the three followed vertices.
        Near({New Point3d(500, 500, 0), New Point3d(100, 0, 12), New Point3d(100, 50, 14), New Point3d(0, 50, 12)}, Vtx(Ids.Last()))
        ' The command puts OSMODE back.
        Assert.Equal(OsMode, IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
    End Sub

    <Theory>
    <InlineData("Distance", "30", 4)>
    <InlineData("Vertices", "", 3)>
    Public Sub BreakByDistanceOrAtEachVertexSplitsTheFigure(opt As String, val As String, pieces As Integer)
        HostTest.NewDrawing()
        ' An open figure 110 long: 50, 50, then 10 north.
        Dim Fig As ObjectId = Fig2d(False, 0, 0, 50, 0, 100, 0, 100, 10)
        HostTest.Answer(Hdl(Fig), opt, val)
        HostTest.Echoed(Sub() FigCmdUtils.Break())
        Dim Ids = HostTest.ModelSpaceIds()
        ' Every 30 gives pieces of 30, 30, 30 and 20, so 4 pieces; splitting at each vertex gives
        ' one piece per segment, so 3.
        Assert.Equal(pieces, Ids.Count)
        Near(New Point3d(0, 0, 5), Vtx(Ids(0)).First())
        Near(New Point3d(100, 10, 5), Vtx(Ids.Last()).Last())
    End Sub

    <Fact>
    Public Sub ConvertTo3dPolyKeepsThePolylinesArcsAndTheOriginalWhenDelobjIsOff()
        HostTest.NewDrawing()
        ' Bulge 0.5 on the first segment, at elevation 7.
        Dim Fig As ObjectId = Arced(7, 0, 0, 0.5, 20, 0, 0, 20, 20, 0)
        ' DELOBJ 0 keeps the source object.
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("DELOBJ", 0)
        HostTest.Answer(Hdl(Fig), "3dPoly")
        HostTest.Echoed(Sub() FigCmdUtils.Convert())
        Dim Ids = HostTest.ModelSpaceIds()
        ' The drawing holds the original and the new 3D polyline.
        Assert.Equal(2, Ids.Count)
        Assert.IsType(Of Polyline3d)(Ent(Ids(1)))
        Using Trn = Fig.Database.TransactionManager.StartTransaction()
            Dim Dat = GenFigures.GetData(CType(Trn.GetObject(Ids(1), OpenMode.ForRead), Entity))
            ' The bulges are carried over into the 3D figure's data.
            Assert.Equal({0.5, 0.0, 0.0}, Dat.Select(Function(V) V.Bulge))
            ' The third vertex takes the polyline's elevation, 7, as its Z.
            Assert.Equal(New Point3d(20, 20, 7), Dat(2).Point)
        End Using
    End Sub

End Class
