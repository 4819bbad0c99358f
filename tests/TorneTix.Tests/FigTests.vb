Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Figure commands (FigCmdUtils), run as their commands run them after the licence check.</summary>
Public Class FigTests

    ''' <summary>A closed 3D polyline figure: a 100 by 50 rectangle rising from 10 to 14.</summary>
    Friend Shared Function Fig3d(Optional cls As Boolean = True) As ObjectId
        Dim Pts As New Point3dCollection({New Point3d(0, 0, 10), New Point3d(100, 0, 12), New Point3d(100, 50, 14), New Point3d(0, 50, 12)})
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, cls))
    End Function

    Friend Shared Function Hdl(id As ObjectId) As String
        Return id.Handle.Value.ToString("X")
    End Function

    Friend Shared Function Ent(id As ObjectId) As Entity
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
                For Each VId As ObjectId In CType(E, Polyline3d)
                    Res.Add(CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d).Position)
                Next
            ElseIf TypeOf E Is Polyline Then
                Dim Pln = CType(E, Polyline)
                For I As Integer = 0 To Pln.NumberOfVertices - 1 : Res.Add(Pln.GetPoint3dAt(I)) : Next
            ElseIf TypeOf E Is Line Then
                Res.Add(CType(E, Line).StartPoint) : Res.Add(CType(E, Line).EndPoint)
            Else
                Res.AddRange(GenFigures.GetData(E).Select(Function(V) V.Point))
            End If
            Return Res
        End Using
    End Function

    ''' <summary>Asserts the point lies within 1e-4 of the expected one.</summary>
    Friend Shared Sub Near(exp As Point3d, act As Point3d)
        Assert.True(exp.DistanceTo(act) < 0.0001, "expected " & exp.ToString() & ", got " & act.ToString())
    End Sub

    ''' <summary>Asserts the points are the expected ones, each within 1e-4.</summary>
    Friend Shared Sub Near(exp As Point3d(), act As List(Of Point3d))
        Assert.True(exp.Length = act.Count AndAlso exp.Zip(act, Function(A, B) A.DistanceTo(B) < 0.0001).All(Function(B) B),
                    "expected " & String.Join(" ", exp) & ", got " & String.Join(" ", act))
    End Sub

    <Fact>
    Public Sub ConvertTurnsA3dPolylineInto2dPolyAndErasesIt()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), "2dPoly")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Convert())
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Single(Ids)
        Dim Pln = Assert.IsType(Of Polyline)(Ent(Ids(0)))
        Assert.True(Pln.Closed)
        Assert.Equal(4, Pln.NumberOfVertices)
        Assert.Equal(New Point2d(100, 50), Pln.GetPoint2dAt(2))
        Assert.True(Out.Contains("Selected Types: Polyline3d"), Out)
    End Sub

    ''' <summary>A closed (or open) lightweight polyline at elevation 5 through the points.</summary>
    Friend Shared Function Fig2d(cls As Boolean, ParamArray xy As Double()) As ObjectId
        Dim Pln As New Polyline()
        For I As Integer = 0 To xy.Length \ 2 - 1
            Pln.AddVertexAt(I, New Point2d(xy(2 * I), xy(2 * I + 1)), 0, 0, 0)
        Next
        Pln.Elevation = 5
        Pln.Closed = cls
        Return CadHost.HostCommands.AddToModelSpace(Pln)
    End Function

    ''' <summary>An open 3D polyline through the points (x, y, z triples).</summary>
    Friend Shared Function Poly3d(ParamArray xyz As Double()) As ObjectId
        Dim Pts As New Point3dCollection()
        For I As Integer = 0 To xyz.Length \ 3 - 1
            Pts.Add(New Point3d(xyz(3 * I), xyz(3 * I + 1), xyz(3 * I + 2)))
        Next
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, False))
    End Function

    ''' <summary>The texts of the transient markers shown (MText and DBText).</summary>
    Friend Shared Function MarkerTexts() As List(Of String)
        Dim Mgr = Teigha.GraphicsInterface.TransientManager.CurrentTransientManager
        Dim Fld = Mgr.GetType().GetField("Transients", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim Res As New List(Of String)
        For Each Itm In CType(Fld.GetValue(Mgr), IEnumerable)
            Dim Drw As Object = Itm.Item1
            If TypeOf Drw Is MText Then Res.Add(CType(Drw, MText).Contents)
            If TypeOf Drw Is DBText Then Res.Add(CType(Drw, DBText).TextString)
        Next
        Return Res
    End Function

    <Fact>
    Public Sub AreaSlideMovesThePickedSideUntilTheAreaIsReached()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig2d(True, 0, 0, 100, 0, 100, 50, 0, 50)
        HostTest.Answer(Hdl(Fig) & " 100,25", "6000")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.AreaSlide())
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
        Dim Bad As ObjectId = Poly3d(0, 0, 0, 10, 10, 0, 10, 10, 0, 10, 0, 0, 0, 10, 0)
        Dim Good As ObjectId = Fig2d(True, 50, 0, 60, 0, 60, 10)
        HostTest.Answer(Hdl(Bad) & " " & Hdl(Good), "All")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Audit())
        Dim Txt = MarkerTexts()
        Assert.True(Out.Contains("GMCLEAR"), Out)
        Assert.Contains("Duplicate\PVertices\PDetected", Txt)
        Assert.Contains("Self\PIntersecting\PFigure", Txt)
        Assert.Equal(2, Txt.Count)
        HostTest.Answer(Hdl(Good), "All")
        Out = HostTest.Echoed(Sub() FigCmdUtils.Audit())
        Assert.True(Out.Contains("No errors detected"), Out)
    End Sub

    <Fact>
    Public Sub BreakAtAnElevationSplitsTheFigureWhereItCrossesIt()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Poly3d(0, 0, 10, 100, 0, 14, 100, 50, 18)
        HostTest.Answer(Hdl(Fig), "Elevation", "12")
        HostTest.Echoed(Sub() FigCmdUtils.Break())
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Dim Fst = Vtx(Ids(0)), Snd = Vtx(Ids(1))
        Near(New Point3d(50, 0, 12), Fst.Last())
        Near(New Point3d(50, 0, 12), Snd.First())
        Near(New Point3d(100, 50, 18), Snd.Last())
    End Sub

    <Fact>
    Public Sub CloseClosesStandardOrAddsABuildingCorner()
        HostTest.NewDrawing()
        Dim Std As ObjectId = Fig2d(False, 0, 0, 100, 0, 100, 50)
        Dim Bld As ObjectId = Fig2d(False, 200, 0, 300, 0, 300, 50)
        HostTest.Answer(Hdl(Std), "Standard")
        HostTest.Echoed(Sub() FigCmdUtils.Close())
        Assert.True(CType(Ent(Std), Polyline).Closed)
        Assert.Equal(3, CType(Ent(Std), Polyline).NumberOfVertices)
        HostTest.Answer(Hdl(Bld), "Building")
        HostTest.Echoed(Sub() FigCmdUtils.Close())
        Dim Pln = CType(Ent(Bld), Polyline)
        Assert.True(Pln.Closed)
        Assert.Equal(4, Pln.NumberOfVertices)
        Assert.Equal(New Point2d(200, 50), Pln.GetPoint2dAt(3))
    End Sub

    ''' <summary>Survey points: blocks PNT with the attributes POINT and DESC, inserted at x,y,z.</summary>
    Friend Shared Sub SurveyPoints(ParamArray pts As String())
        HostTest.Echoed(
            Sub()
                CadHost.HostCommands.Execute("BLOCK", {"PNT", "0,0", "POINT", "DESC", "", ""})
                For I As Integer = 0 To pts.Length \ 2 - 1
                    CadHost.HostCommands.Execute("INSERT", {"PNT", pts(2 * I), "1", "0", (I + 1).ToString(), pts(2 * I + 1)})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectJoinsThePointsOfADescriptionNearestFirst()
        HostTest.NewDrawing()
        SurveyPoints("10,0,1", "EP", "30,0,3", "EP", "20,1,2", "EP", "15,5,9", "CL")
        HostTest.Answer("All", "0,0", "EP")
        HostTest.Echoed(Sub() FigCmdUtils.Connect())
        Dim Ids = HostTest.ModelSpaceIds()
        Dim Pl3 = Assert.IsType(Of Polyline3d)(Ent(Ids.Last()))
        Dim Pts = Vtx(Ids.Last())
        Near({New Point3d(10, 0, 1), New Point3d(20, 1, 2), New Point3d(30, 0, 3)}, Pts)
    End Sub

    ''' <summary>A TIN surface named EG over -100..300 each way: the plane z = z0 + slp * x.</summary>
    Friend Shared Sub PlaneTin(z0 As Double, Optional slp As Double = 0)
        Dim Pts As New List(Of Point3d)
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
        PlaneTin(100)
        Dim Fig As ObjectId = Poly3d(0, 0, 110, 100, 0, 110)
        For Each Kv In {({"CutSlp", "25"}), ({"FilSlp", "25"}), ({"DenVal", "0"}), ({"OvrDir", "None"}), ({"PrjLin", "Yes"})}
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwDay", Kv(0), Kv(1))
        Next
        HostTest.Answer(Hdl(Fig), "50,20")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Daylight())
        Dim Ids = HostTest.ModelSpaceIds().Where(Function(I) I <> Fig).ToList()
        Dim Ctc = Ids.Where(Function(I) TypeOf Ent(I) Is Polyline3d).ToList()
        Assert.True(Ctc.Count = 1, Out)
        Near({New Point3d(0, 40, 100), New Point3d(100, 40, 100)}, Vtx(Ctc(0)))
        Dim Prj = Ids.Where(Function(I) TypeOf Ent(I) Is Line).ToList()
        Assert.Equal(2, Prj.Count)
        Near({New Point3d(100, 0, 110), New Point3d(100, 40, 100)}, Vtx(Prj(1)))
        Using Trn = Fig.Database.TransactionManager.StartTransaction()
            Dim GrpDic = CType(Trn.GetObject(Fig.Database.GroupDictionaryId, OpenMode.ForRead), DBDictionary)
            Assert.Equal(1, GrpDic.Count)
        End Using
    End Sub

    ''' <summary>An MText label linked to the figure as the label commands link theirs: DSMW_UPDATE xdata with its handle.</summary>
    Friend Shared Function LinkedLabel(fig As ObjectId, txt As String) As ObjectId
        Dim Db = fig.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            SupExtDatabase.RegAppAdd(Db, "DSMW_UPDATE")
            Trn.Commit()
        End Using
        Dim Mtx As New MText() With {.Contents = txt, .Location = New Point3d(5, 5, 0)}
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
        HostTest.Echoed(Sub() FigCmdUtils.DeleteLabels())
        Assert.Equal({Fig, Oth, Kep}, HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub DifferenceBetweenTwoFiguresReportsDeviationAndVerticalDifference()
        HostTest.NewDrawing()
        Dim Pri As ObjectId = Poly3d(0, 0, 10, 50, 0, 11, 100, 0, 12)
        Dim Sec As ObjectId = Poly3d(0, 2, 10.5, 50, 2, 11.5, 100, 2, 12.5)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDifCmd", "PrcMth", "Figure")
        HostTest.Answer(Hdl(Pri), "Figure", Hdl(Sec))
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Difference())
        Assert.True(Out.Contains("DS> Deviation 2.000 Minimum, 2.000 Maximum, 2.000 Average, 2.000 Median"), Out)
        Assert.True(Out.Contains("DS> VertDiffs 0.500 Minimum, 0.500 Maximum, 0.500 Average, 0.500 Median"), Out)
        Assert.True(Out.Contains("DS> Elevation 10.000 Minimum, 12.500 Maximum"), Out)
    End Sub

    <Fact>
    Public Sub DifferenceToASurfaceListsEachVertexAgainstTheSurface()
        HostTest.NewDrawing()
        PlaneTin(100, 0.1)
        Dim Pri As ObjectId = Poly3d(0, 0, 101, 50, 0, 104, 100, 0, 109)
        HostTest.Answer(Hdl(Pri), "Surface", "List")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Difference())
        Assert.Matches("50\.09\W+0\.00\W+50\.00\W+104\.000\W+105\.00\W+-1\.000", Out)
        Assert.Matches("100\.34\W+0\.00\W+100\.00\W+109\.000\W+110\.00\W+-1\.000", Out)
    End Sub

    <Fact>
    Public Sub ElevationsFromTheSurfaceUnderTheVerticesLevelTheClosedFigure()
        HostTest.NewDrawing()
        PlaneTin(100, 0.1)
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), "Surface", "Vertices")
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        ' Surface elevations under the corners: 100, 110, 110, 100; their mean for every vertex.
        Near({New Point3d(0, 0, 105), New Point3d(100, 0, 105), New Point3d(100, 50, 105), New Point3d(0, 50, 105)}, Vtx(Fig))
        Assert.True(CType(Ent(Fig), Polyline3d).Closed)
    End Sub

    <Theory>
    <InlineData("Raise", 2.5, 12.5, 14.5)>
    <InlineData("Lower", 2.5, 7.5, 9.5)>
    <InlineData("Flatten", 2.5, 2.5, 2.5)>
    Public Sub ElevationsRaiseLowerOrFlattenEachVertex(mth As String, val As Double, z0 As Double, z3 As Double)
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), mth, val.ToString(Globalization.CultureInfo.InvariantCulture))
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        Dim Pts = Vtx(Fig)
        Assert.Equal(4, Pts.Count)
        Assert.Equal(z0, Pts(0).Z, 6)
        Assert.Equal(z3, Pts(3).Z, 6)
    End Sub

    <Fact>
    Public Sub ElevationsFromPointsTakeTheElevationOfPointsOnTheVertices()
        HostTest.NewDrawing()
        SurveyPoints("100,0,20", "EP", "0,50,30", "EP")
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), "Points")
        HostTest.Echoed(Sub() FigCmdUtils.Elevations())
        Assert.Equal({10.0, 20.0, 14.0, 30.0}, Vtx(Fig).Select(Function(P) Math.Round(P.Z, 6)))
    End Sub

End Class
