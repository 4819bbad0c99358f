Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Alignment jobs (Ali*), run as the commands run them after the licence check.</summary>
Public Class AliTests

    ''' <summary>A polyline east 100 from (0,0), then a left quarter arc of radius 100 to (200,100).</summary>
    Friend Shared Function TangentArc() As ObjectId
        Dim Pln As New Polyline()
        Pln.AddVertexAt(0, New Point2d(0, 0), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(100, 0), Math.Tan(Math.PI / 8), 0, 0)
        Pln.AddVertexAt(2, New Point2d(200, 100), 0, 0, 0)
        Return CadHost.HostCommands.AddToModelSpace(Pln)
    End Function

    ''' <summary>The tangent-and-arc polyline made an alignment "Road-001" from station 1000.</summary>
    Friend Shared Function Road() As ObjectId
        Dim PlnId As ObjectId = TangentArc()
        HostTest.Answer("Road", "1000", PlnId.Handle.ToString())
        AliCmdUtils.ConvertEnts()
        Return HostTest.ModelSpaceIds().Last()
    End Function

    ''' <summary>Survey points (the SurveyPoint block with its attributes) at the given places, named 1, 2, ...</summary>
    Friend Shared Function SurveyPoints(ParamArray Locs As Point3d()) As List(Of ObjectId)
        CadHost.HostCommands.Execute("BLOCK", {"SurveyPoint", "0,0", "POINT", "DESCRIPTION", "ELEVATION", "", ""})
        Dim PntLst As New List(Of SurveyPoint)
        For I As Integer = 0 To Locs.Length - 1
            PntLst.Add(New SurveyPoint(Locs(I)) With {.Point = (I + 1).ToString(), .RawDescription = "P"})
        Next
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim Ids As List(Of ObjectId)
        Using Trn = Db.TransactionManager.StartTransaction()
            Ids = Points.Add(PntLst, False)
            Trn.Commit()
        End Using
        Return Ids
    End Function

    ''' <summary>A point on the arc of Road at the angle (radians from the start) and the offset (right positive, as the project counts it).</summary>
    Friend Shared Function OnArc(Ang As Double, Ofs As Double, Optional Elv As Double = 0) As Point3d
        Dim Rad As Double = 100 + Ofs
        Return New Point3d(100 + Rad * Math.Sin(Ang), 100 - Rad * Math.Cos(Ang), Elv)
    End Function

    <Fact>
    Public Sub AliCnvEntMakesAnAlignmentFromAPolyline()
        HostTest.NewDrawing()
        Dim PlnId As ObjectId = TangentArc()
        HostTest.Answer("Road", "1000", PlnId.Handle.ToString())
        AliCmdUtils.ConvertEnts()
        Dim Info As Alignments.AlignInfo = Nothing
        Using Trn = PlnId.Database.TransactionManager.StartTransaction()
            Info = Alignments.GetInfo("Road-001")
        End Using
        Assert.True(Info.ValAli)
        Assert.Equal(1000.0, Info.BegSta, 6)
        Assert.Equal(1000.0 + 100 + 50 * Math.PI, Info.EndSta, 6)
    End Sub

    <Fact>
    Public Sub AliSnpPtsMovesPointsToTheOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim Ids As List(Of ObjectId) = SurveyPoints(New Point3d(50, 7, 3), OnArc(Math.PI / 6, 10, 1))
        HostTest.Answer(AliId.Handle.ToString(), "Drawing", "ALL", "4")
        AliCmdUtils.SnapPoints()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim P1 As BlockReference = Trn.GetObject(Ids(0), OpenMode.ForRead)
            Dim P2 As BlockReference = Trn.GetObject(Ids(1), OpenMode.ForRead)
            Assert.Equal(50.0, P1.Position.X, 6) : Assert.Equal(-4.0, P1.Position.Y, 6)
            Assert.Equal(OnArc(Math.PI / 6, 4).X, P2.Position.X, 2) : Assert.Equal(OnArc(Math.PI / 6, 4).Y, P2.Position.Y, 2)
        End Using
    End Sub

    <Fact>
    Public Sub AliMakPolDrawsAPolylineOfTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        HostTest.Answer(AliId.Handle.ToString())
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.CreatePolys())
        Assert.Contains("Total of (1) Polylines added", Txt)
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim Pln As Polyline = Trn.GetObject(Ids.Last(), OpenMode.ForRead)
            Assert.NotEqual(AliId, Pln.ObjectId)
            Assert.Equal(100 + 50 * Math.PI, Pln.Length, 6)
            Assert.Null(Pln.GetXDataForApplication("DSMW_CENTAG"))
        End Using
    End Sub

    <Fact>
    Public Sub AliLabOfsLabelsAPickedPointWithItsStationAndOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AliStaOfs", "PrcMod", "Block")
        HostTest.Answer(AliId.Handle.ToString(), "50,-7", "")
        AliCmdUtils.LabelStaOfs()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim Ref As BlockReference = Trn.GetObject(HostTest.ModelSpaceIds().Last(), OpenMode.ForRead)
            Assert.Equal("AliStaOfs", Ref.Name)
            Dim Atts As New Dictionary(Of String, String)
            For Each AttId As ObjectId In Ref.AttributeCollection
                Dim Att As AttributeReference = Trn.GetObject(AttId, OpenMode.ForRead)
                Atts(Att.Tag) = Att.TextString
            Next
            Assert.Equal("10+50.00", Atts("STATION"))
            Assert.Equal(7.0, Double.Parse(Atts("OFFSET")), 6)
            Assert.NotNull(Ref.GetXDataForApplication("DSMW_UPDATE"))
        End Using
    End Sub

    <Fact>
    Public Sub AliPntInvReportsStationsOffsetsAndTheirDifference()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        SurveyPoints(New Point3d(30, 5, 0), OnArc(Math.PI / 2, -8))
        HostTest.Answer(AliId.Handle.ToString(), "1", "2", "")
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.PointInverse())
        Assert.Contains("1  N:5.0000  E:30.0000  S:1030.0000  O:-5.0000", Txt)
        Assert.Contains(String.Format("Station Difference: {0:F4}", 70 + 50 * Math.PI), Txt)
        Assert.Contains(String.Format("S:{0:F4}  O:-8.0000", 1100 + 50 * Math.PI), Txt)
    End Sub

    <Fact>
    Public Sub AliPntRotTurnsPointsAlongTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim Ids As List(Of ObjectId) = SurveyPoints(New Point3d(30, 5, 0), OnArc(Math.PI / 6, 3))
        HostTest.Answer("Drawing", "ALL", AliId.Handle.ToString())
        AliCmdUtils.RotatePts()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim P1 As BlockReference = Trn.GetObject(Ids(0), OpenMode.ForRead)
            Dim P2 As BlockReference = Trn.GetObject(Ids(1), OpenMode.ForRead)
            Assert.Equal(0.0, P1.Rotation, 3)
            Assert.Equal(Math.PI / 6, P2.Rotation, 3)
        End Using
    End Sub

    <Fact>
    Public Sub AliTagRelTiesAPolylineToTheAlignmentUnderAFigureName()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim EdgId As ObjectId = TangentArc()
        HostTest.Answer("Add", AliId.Handle.ToString(), EdgId.Handle.ToString(), "EP-L", "")
        AliCmdUtils.TagRelatives()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim Rel As Dictionary(Of String, ObjectId) = Alignments.RelatedFigures(AliId)
            Assert.Equal(EdgId, Rel("EP-L"))
        End Using
    End Sub

    <Fact>
    Public Sub AliZomStaCentresTheViewOnTheStation()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        HostTest.Answer(AliId.Handle.ToString(), "900", "1050", "")
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.ZoomSta())
        Assert.Contains("Station Outside Range (1000.00 > 1257.08)", Txt)
        Dim Vue = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.GetCurrentView()
        Assert.Equal(50.0, Vue.CenterPoint.X, 6) : Assert.Equal(0.0, Vue.CenterPoint.Y, 6)
    End Sub

    <Fact>
    Public Sub SO2EntersThePointAtAStationAndOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        CadHost.HostIO.Pending.Clear()
        HostTest.Answer(AliId.Handle.ToString(), "1050", "3")
        AliCmdUtils.StaOffTrans(2)
        Assert.Equal({"50,-3"}, CadHost.HostIO.Pending.ToArray())
    End Sub

End Class
