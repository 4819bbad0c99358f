Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Alignment jobs (Ali*), run as the commands run them after the licence check.</summary>
Public Class AliTests

    ''' <summary>A polyline east 100 from (0,0), then a left quarter arc of radius 100 to (200,100).</summary>
    Friend Shared Function TangentArc() As ObjectId
        ' The bulge tan(π/8) on the vertex at (100,0) is the tangent of a quarter of a 90° sweep.
        ' Its positive sign turns the segment counterclockwise, so the arc turns left about the
        ' centre (100,100) with radius 100. The total length is 100 + 50π ≈ 257.08, which the
        ' tests add to 1000 to get the end station 1257.08.
        Dim Pln As New Polyline()
        Pln.AddVertexAt(0, New Point2d(0, 0), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(100, 0), Math.Tan(Math.PI / 8), 0, 0)
        Pln.AddVertexAt(2, New Point2d(200, 100), 0, 0, 0)
        Return CadHost.HostCommands.AddToModelSpace(Pln)
    End Function

    ''' <summary>The tangent-and-arc polyline made an alignment "Road-001" from station 1000.</summary>
    Friend Shared Function Road() As ObjectId
        Dim PlnId As ObjectId = TangentArc()
        ' ConvertEnts takes these answers in order: the name, the begin station, then the handle
        ' of the polyline to convert. The alignment it makes is named "Road-001".
        HostTest.Answer("Road", "1000", PlnId.Handle.ToString())
        AliCmdUtils.ConvertEnts()
        ' The alignment can be taken as the last model-space entity because the source polyline is
        ' erased, as the first test shows.
        Return HostTest.ModelSpaceIds().Last()
    End Function

    ''' <summary>Survey points posted at the given places, named 1, 2, ...</summary>
    Friend Shared Function SurveyPoints(ParamArray Locs As Point3d()) As List(Of ObjectId)
        Dim PntLst As New List(Of SurveyPoint)
        For I As Integer = 0 To Locs.Length - 1
            ' Point names are 1-based, so the inverse test can answer "1" and "2" for the first
            ' two locations.
            PntLst.Add(New SurveyPoint(Locs(I)) With {.Point = (I + 1).ToString(), .RawDescription = "P"})
        Next
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim Ids As List(Of ObjectId)
        ' Points.Add runs inside a transaction on the active drawing that is committed. Without
        ' Commit, the posted points would be rolled back when the Using block ends.
        Using Trn = Db.TransactionManager.StartTransaction()
            Ids = Points.Add(PntLst, False)
            Trn.Commit()
        End Using
        Return Ids
    End Function

    ''' <summary>A point on the arc of Road at the angle (radians from the start) and the offset (right positive, as the project counts it).</summary>
    Friend Shared Function OnArc(Ang As Double, Ofs As Double, Optional Elv As Double = 0) As Point3d
        ' The arc starts at (100,0) about the centre (100,100), so Ang is the sweep from the
        ' start. A positive offset lengthens the radius, which is the outside and therefore the
        ' right of this left-turning curve. Example: OnArc(π/2, -8) gives Rad 92 and (192,100),
        ' which is 8 left of the end (200,100).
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
        ' The end station is the begin station plus the polyline length: 1000 + 100 + 50π ≈
        ' 1257.08.
        Assert.Equal(1000.0 + 100 + 50 * Math.PI, Info.EndSta, 6)
        ' DELOBJ is 1: the polyline it was made from is gone.
        Assert.Equal({Info.HorOid}, HostTest.ModelSpaceIds())
    End Sub

    <Fact>
    Public Sub AliTagRelRefusesAFigureNameTheAlignmentAlreadyHas()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim EdgId As ObjectId = TangentArc()
        Dim OthId As ObjectId = TangentArc()
        ' The second figure name differs from the first only in case, yet it is reported as
        ' already existing, so the name check ignores case. The trailing empty answer ends the
        ' prompting.
        HostTest.Answer("Add", AliId.Handle.ToString(), EdgId.Handle.ToString(), "EP-L", OthId.Handle.ToString(), "ep-l", "")
        Dim Msgs = HostTest.Answered(Sub() AliCmdUtils.TagRelatives())
        Assert.Equal({"MapWorks: Figure Name: [ep-l] Already Exists"}, Msgs)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Assert.Equal({"EP-L"}, Alignments.RelatedFigures(AliId).Keys.ToArray())
            ' Only the first edge is tied; the refused polyline carries no DSMW_CENREL xdata.
            Assert.Null(CType(Trn.GetObject(OthId, OpenMode.ForRead), Entity).GetXDataForApplication("DSMW_CENREL"))
        End Using
    End Sub

    <Fact>
    Public Sub AliSnpPtsMovesPointsToTheOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim Ids As List(Of ObjectId) = SurveyPoints(New Point3d(50, 7, 3), OnArc(Math.PI / 6, 10, 1))
        ' The answers are the alignment, the point source, the selection, and then the offset 4 to
        ' snap to.
        HostTest.Answer(AliId.Handle.ToString(), "Drawing", "ALL", "4")
        AliCmdUtils.SnapPoints()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim P1 As BlockReference = Trn.GetObject(Ids(0), OpenMode.ForRead)
            Dim P2 As BlockReference = Trn.GetObject(Ids(1), OpenMode.ForRead)
            ' The point at (50,7) lies 7 left of the tangent at station 1050, which is offset -7.
            ' It keeps its station and ends at offset +4, that is y = -4, so the snap sets the
            ' signed offset rather than keeping the side.
            Assert.Equal(50.0, P1.Position.X, 6) : Assert.Equal(-4.0, P1.Position.Y, 6)
            ' On the arc, the point keeps its sweep angle π/6 and moves from radius 110 to radius
            ' 104; the check is to two places.
            Assert.Equal(OnArc(Math.PI / 6, 4).X, P2.Position.X, 2) : Assert.Equal(OnArc(Math.PI / 6, 4).Y, P2.Position.Y, 2)
        End Using
    End Sub

    <Fact>
    Public Sub AliMakPolDrawsAPolylineOfTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        HostTest.Answer(AliId.Handle.ToString())
        ' The echo confirms one polyline, and model space then holds the alignment plus the new
        ' polyline.
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.CreatePolys())
        Assert.Contains("Total of (1) Polylines added", Txt)
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim Pln As Polyline = Trn.GetObject(Ids.Last(), OpenMode.ForRead)
            Assert.NotEqual(AliId, Pln.ObjectId)
            ' The new polyline spans the whole alignment, 100 + 50π, and carries no DSMW_CENTAG
            ' xdata.
            Assert.Equal(100 + 50 * Math.PI, Pln.Length, 6)
            Assert.Null(Pln.GetXDataForApplication("DSMW_CENTAG"))
        End Using
    End Sub

    <Fact>
    Public Sub AliLabOfsLabelsAPickedPointWithItsStationAndOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        ' This registry value makes the label a block insert named AliStaOfs. The picked point
        ' 50,-7 lies at station 1050, 7 to the right, and the empty answer ends picking.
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
            ' Station 1050 is written in hundreds-plus-remainder form as 10+50.00.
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
        ' The answers pick point 1 and then point 2 by name; the empty answer ends.
        HostTest.Answer(AliId.Handle.ToString(), "1", "2", "")
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.PointInverse())
        ' Point 1 at (30,5) lies on the tangent at station 1030, 5 to the left, so its offset is
        ' -5. Northing is printed before easting.
        Assert.Contains("1  N:5.0000  E:30.0000  S:1030.0000  O:-5.0000", Txt)
        ' Point 2 sits at the arc end, station 1100 + 50π ≈ 1257.08, so the difference is 1257.08
        ' - 1030 = 70 + 50π ≈ 227.08.
        Assert.Contains(String.Format("Station Difference: {0:F4}", 70 + 50 * Math.PI), Txt)
        Assert.Contains(String.Format("S:{0:F4}  O:-8.0000", 1100 + 50 * Math.PI), Txt)
    End Sub

    <Fact>
    Public Sub AliPntRotTurnsPointsAlongTheAlignment()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim Ids As List(Of ObjectId) = SurveyPoints(New Point3d(30, 5, 0), OnArc(Math.PI / 6, 3))
        ' Here the point source and selection come first and the alignment last, the reverse of
        ' the order AliSnpPts asks.
        HostTest.Answer("Drawing", "ALL", AliId.Handle.ToString())
        AliCmdUtils.RotatePts()
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim P1 As BlockReference = Trn.GetObject(Ids(0), OpenMode.ForRead)
            Dim P2 As BlockReference = Trn.GetObject(Ids(1), OpenMode.ForRead)
            ' Each rotation follows the alignment's direction at the point's station: 0 on the
            ' east-running tangent, and π/6 where the left-turning arc has swept π/6.
            Assert.Equal(0.0, P1.Rotation, 3)
            Assert.Equal(Math.PI / 6, P2.Rotation, 3)
        End Using
    End Sub

    <Fact>
    Public Sub AliTagRelTiesAPolylineToTheAlignmentUnderAFigureName()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        Dim EdgId As ObjectId = TangentArc()
        ' The answers are the action, the alignment, the polyline and the figure name, then an
        ' empty name to stop.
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
        ' Station 900 lies before the begin station 1000 and is reported; 1050 is then used, and
        ' the empty answer ends.
        HostTest.Answer(AliId.Handle.ToString(), "900", "1050", "")
        Dim Txt As String = HostTest.Echoed(Sub() AliCmdUtils.ZoomSta())
        Assert.Contains("Station Outside Range (1000.00 > 1257.08)", Txt)
        Dim Vue = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor.GetCurrentView()
        ' Station 1050 on the tangent is (50,0), which becomes the view centre.
        Assert.Equal(50.0, Vue.CenterPoint.X, 6) : Assert.Equal(0.0, Vue.CenterPoint.Y, 6)
    End Sub

    <Fact>
    Public Sub SO2EntersThePointAtAStationAndOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        ' Pending is cleared first so that the assertion sees only what this call queues.
        CadHost.HostIO.Pending.Clear()
        HostTest.Answer(AliId.Handle.ToString(), "1050", "3")
        AliCmdUtils.StaOffTrans(2)
        ' Station 1050 at offset 3 to the right is (50,-3), and it is queued as the text "50,-3".
        Assert.Equal({"50,-3"}, CadHost.HostIO.Pending.ToArray())
    End Sub

    ''' <summary>A block of that name at the origin with the attribute tags and a short line.</summary>
    Friend Shared Sub MakeBlock(Nam As String, ParamArray Tags As String())
        ' The short line gives the block some geometry, and its handle is the last answer to
        ' BLOCK.
        Dim LinId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(-0.5, 0, 0), New Point3d(0.5, 0, 0)))
        Dim Ans As New List(Of String) From {Nam, "0,0"}
        Ans.AddRange(Tags)
        ' The answers run in this order: the name, the base point, one tag per attribute, an empty
        ' answer to end the tags, and then the line's handle.
        Ans.Add("") : Ans.Add(LinId.Handle.ToString())
        CadHost.HostCommands.Execute("BLOCK", Ans.ToArray())
    End Sub

    ''' <summary>The model-space block references of a block, with their attributes by tag.</summary>
    Friend Shared Function Inserts(Nam As String) As List(Of KeyValuePair(Of BlockReference, Dictionary(Of String, String)))
        Dim Ret As New List(Of KeyValuePair(Of BlockReference, Dictionary(Of String, String)))
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            For Each Id As ObjectId In HostTest.ModelSpaceIds()
                Dim Ref As BlockReference = TryCast(Trn.GetObject(Id, OpenMode.ForRead), BlockReference)
                ' TryCast yields Nothing for entities that are not block references, so those
                ' entities and blocks of other names are skipped.
                If Ref Is Nothing OrElse Ref.Name <> Nam Then Continue For
                Dim Atts As New Dictionary(Of String, String)
                For Each AttId As ObjectId In Ref.AttributeCollection
                    Dim Att As AttributeReference = Trn.GetObject(AttId, OpenMode.ForRead)
                    ' If two attributes share a tag, the later value replaces the earlier one.
                    Atts(Att.Tag) = Att.TextString
                Next
                Ret.Add(New KeyValuePair(Of BlockReference, Dictionary(Of String, String))(Ref, Atts))
            Next
        End Using
        Return Ret
    End Function

    <Fact>
    Public Sub AliBlkPlcPlacesBlocksAtStationsAndOffsets()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        MakeBlock("Post", "TYPE")
        Dim Msgs = HostTest.WhileShown(Of AliBlkPlace)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliBlkPlace),
            Sub(Frm)
                ' Each SelBlk click gives a row for the block and makes it current. Column 1 is
                ' the station, 2 the offset, 3 the scale, 4 the rotation in degrees, 5 the layer,
                ' and 6 attributes as tag:value.
                Frm.SelBlk.PerformClick()
                Dim Row As Integer = Frm.WrkGrd.CurrentCell.RowIndex
                Frm.WrkGrd.Item(1, Row).Value = "1050"
                Frm.WrkGrd.Item(2, Row).Value = "-6"
                Frm.WrkGrd.Item(3, Row).Value = "2"
                Frm.WrkGrd.Item(4, Row).Value = "90"
                Frm.WrkGrd.Item(5, Row).Value = "Posts"
                ' The tag is given as "type" yet it fills the block's TYPE attribute, so the tag
                ' match ignores case.
                Frm.WrkGrd.Item(6, Row).Value = "type:Steel"
                ' A second row left as the row defaults leave it, station and offset empty, is skipped.
                Frm.WrkGrd.CurrentCell = Nothing : Frm.SelBlk.PerformClick()
                Frm.WrkGrd.Item(1, Frm.WrkGrd.CurrentCell.RowIndex).Value = "" : Frm.WrkGrd.Item(2, Frm.WrkGrd.CurrentCell.RowIndex).Value = ""
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Refs = Inserts("Post")
        Assert.Single(Refs)
        Dim Ref As BlockReference = Refs(0).Key
        ' Station 1050 at offset -6 is 6 left of the tangent, so the insert lands at (50,6). The
        ' 90 degrees becomes π/2 radians.
        Assert.Equal(50.0, Ref.Position.X, 6) : Assert.Equal(6.0, Ref.Position.Y, 6)
        Assert.Equal(Math.PI / 2, Ref.Rotation, 6)
        Assert.Equal(2.0, Ref.ScaleFactors.X, 6)
        Assert.Equal("Posts", Ref.Layer)
        Assert.Equal("Steel", Refs(0).Value("TYPE"))
    End Sub

    <Fact>
    Public Sub AliSetPrpRenamesTheAlignmentAndMovesItsStart()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        HostTest.Answer(AliId.Handle.ToString())
        HostTest.WhileShown(Of AliProperties)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliProperties),
            Sub(Frm)
                Assert.Equal("Road-001", Frm.AliNam.Text)
                Frm.AliNam.Text = "Main Street"
                Frm.AliDes.Text = "Centreline"
                ' Moving the begin station to 2000 shifts the end station by the same 1000.
                Frm.AliBeg.Text = "2000"
                Frm.Accept.PerformClick()
            End Sub)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            Dim Info As Alignments.AlignInfo = Alignments.GetInfo("Main Street")
            ' Renaming keeps the same entity, so the new name resolves to the old id.
            Assert.Equal(AliId, Info.HorOid)
            Assert.Equal("Centreline", Info.AliDes)
            Assert.Equal(2000.0 + 100 + 50 * Math.PI, Info.EndSta, 6)
        End Using
    End Sub

    <Fact>
    Public Sub AliStaCenMarksStationsAndLabelsTheCurvePoints()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        ' The marker blocks come from the data folder the build ships.
        HostTest.WhileShown(Of AliStation)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliStation),
            Sub(Frm)
                ' Major marks fall every 100 and minor marks every 50 at drawing scale 1; only two
                ' of the label options are checked.
                Frm.MajInt.Text = "100" : Frm.MinInt.Text = "50" : Frm.DrwScl.Text = "1"
                Frm.CenAli.Checked = True
                Frm.LabBen.Checked = True : Frm.LabPct.Checked = True
                Frm.LabPis.Checked = False : Frm.LabPip.Checked = False : Frm.LabVtx.Checked = False
                Frm.Accept.PerformClick()
            End Sub)
        Dim Majors = Inserts("AliMajCen").Select(Function(R) R.Value("MAJOR") & "+" & R.Value("MINOR")).ToList()
        ' Within 1000–1257.08 the majors fall at 1000, 1100 and 1200. Each is split into its
        ' hundreds (MAJOR) and remainder (MINOR) attributes.
        Assert.Equal({"10+00", "11+00", "12+00"}, Majors)
        Assert.Equal(4, Inserts("AliMinMrk").Count)
        Dim Labels = Inserts("AliStaLin").Select(Function(R) R.Value("LABEL")).OrderBy(Function(T) T).ToList()
        ' The labels are sorted before the comparison. The tangent ends at station 1100, and the
        ' arc ends at 1257.08, which is also the alignment's end.
        Assert.Equal({"BP:10+00.00", "EP:12+57.08", "PC:11+00.00", "PT:12+57.08"}, Labels)
    End Sub

    <Fact>
    Public Sub AliPntImpPostsPointsReadByStationAndOffset()
        HostTest.NewDrawing()
        Road()
        ' After the header come point 101 at station 1050 and offset -6, point 102 with an empty
        ' description, a blank line, and point 103 at 1100 + 25π. That station is the arc's
        ' mid-point, because 25π along a radius-100 arc sweeps π/4. It is written with the
        ' invariant culture so its decimal point does not clash with the comma delimiter.
        Dim FilNam As String = HostTest.TempFile("stakes.csv", "Point,Station,Offset,Elev,Desc", "101,1050,-6,12.5,EP", "102,1125,4,13,", "", "103," & (1100 + 25 * Math.PI).ToString(Globalization.CultureInfo.InvariantCulture) & ",10,14,BC")
        Dim Nor As Double = 0, Eas As Double = 0
        HostTest.WhileShown(Of AliPntImport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliPntImport),
            Sub(Frm)
                ' HdrIgn "1" skips the header line, and the field numbers are 1-based columns.
                Frm.FldDel.Text = "," : Frm.HdrIgn.Text = "1"
                Frm.PntFld.Text = "1" : Frm.StaFld.Text = "2" : Frm.OfsFld.Text = "3" : Frm.ElvFld.Text = "4" : Frm.DesFld.Text = "5"
                ' The load button opens a file dialog, which is answered with the temp file.
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilLod.PerformClick(), FilNam)
                Frm.TbrCal.PerformClick()
                ' Three data rows result, so the blank line yields no row.
                Assert.Equal(3, Frm.WrkGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow).Count(Function(R) Not R.IsNewRow))
                Frm.Accept.PerformClick()
            End Sub)
        Dim Pts = Points.GetAll().ToDictionary(Function(P) P.Point)
        ' Point 101 at station 1050 and offset -6 lands at (50,6).
        Assert.Equal(50.0, Pts("101").Easting, 6) : Assert.Equal(6.0, Pts("101").Northing, 6)
        Assert.Equal(12.5, Pts("101").Elevation, 6) : Assert.Equal("EP", Pts("101").RawDescription)
        ' Point 103 at sweep π/4 and 10 to the right lies on radius 110 about (100,100).
        Assert.Equal(OnArc(Math.PI / 4, 10).X, Pts("103").Easting, 2) : Assert.Equal(OnArc(Math.PI / 4, 10).Y, Pts("103").Northing, 2)
    End Sub

    ''' <summary>An edge 10 right of Road at elevation 5, tied to Road as figure "EP-R" by AliTagRel.</summary>
    Friend Shared Function RightEdge(AliId As ObjectId) As ObjectId
        ' The edge runs 10 right of Road. Its tangent lies at y = -10, and with the same bulge it
        ' finishes in a quarter arc of radius 110 about (100,100), ending at (210,100).
        Dim Pln As New Polyline()
        Pln.AddVertexAt(0, New Point2d(0, -10), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(100, -10), Math.Tan(Math.PI / 8), 0, 0)
        Pln.AddVertexAt(2, New Point2d(210, 100), 0, 0, 0)
        Pln.Elevation = 5
        Dim EdgId As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        ' This uses the same answer sequence as the AliTagRel test, with the figure named "EP-R".
        HostTest.Answer("Add", AliId.Handle.ToString(), EdgId.Handle.ToString(), "EP-R", "")
        AliCmdUtils.TagRelatives()
        Return EdgId
    End Function

    <Fact>
    Public Sub AliLabEdgLabelsTheEdgeAtEachStation()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        RightEdge(AliId)
        HostTest.WhileShown(Of AliLabEdges)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliLabEdges),
            Sub(Frm)
                ' The tied figure appears in the list already checked.
                Assert.Equal({"EP-R"}, Frm.EdgLst.CheckedItems.Cast(Of String)().ToArray())
                Frm.StaInt.Text = "50" : Frm.OfsMax.Text = "30"
                Frm.Accept.PerformClick()
            End Sub)
        Dim Texts As New List(Of String)
        Using Trn = AliId.Database.TransactionManager.StartTransaction()
            For Each Id As ObjectId In HostTest.ModelSpaceIds()
                Dim Led As MLeader = TryCast(Trn.GetObject(Id, OpenMode.ForRead), MLeader)
                If Led IsNot Nothing Then
                    Texts.Add(Led.MText.Contents)
                    Assert.NotNull(Led.GetXDataForApplication("DSMW_UPDATE"))
                End If
            Next
        End Using
        ' With a 50 interval from 1000 to 1257.08, labels fall at 1000, 1050 and so on up to 1250,
        ' plus the end, seven in all. Each shows the station over the offset 10, separated by
        ' MText's \P paragraph break.
        Assert.Equal(7, Texts.Count)
        Assert.Contains("10+50.00\P10.00", Texts)
        Assert.Contains("12+57.08\P10.00", Texts)
    End Sub

    <Fact>
    Public Sub AliPntAddPostsPointsTypedByStationAndOffset()
        HostTest.NewDrawing()
        Road()
        HostTest.WhileShown(Of AliPntAdd)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliPntAdd),
            Sub(Frm)
                Dim Row As Integer = Frm.WrkGrd.Rows.Add()
                ' Cells are addressed by column name. Entering the station and offset fills the
                ' northing at once: 6 for offset -6 at station 1050.
                Frm.WrkGrd("PntNum", Row).Value = "201"
                Frm.WrkGrd("PntOfs", Row).Value = "-6"
                Frm.WrkGrd("PntSta", Row).Value = "1050"
                Frm.WrkGrd("PntElv", Row).Value = "12.5"
                Frm.WrkGrd("PntDes", Row).Value = "EP"
                Assert.Equal(6.0, CDbl(Frm.WrkGrd("PntNor", Row).Value), 6)
                Row = Frm.WrkGrd.Rows.Add()
                Frm.WrkGrd("PntNum", Row).Value = "202"
                ' Row 202 has station 1300, past the end station 1257.08, and no offset; only
                ' point 201 is posted.
                Frm.WrkGrd("PntSta", Row).Value = "1300"
                Frm.Accept.PerformClick()
            End Sub)
        Dim Pts = Points.GetAll()
        Assert.Single(Pts)
        Assert.Equal("201", Pts(0).Point)
        Assert.Equal(50.0, Pts(0).Easting, 6) : Assert.Equal(6.0, Pts(0).Northing, 6)
        Assert.Equal(12.5, Pts(0).Elevation, 6)
    End Sub

    <Fact>
    Public Sub AliSmpFigSamplesTheFigureAndExportsTheTable()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        RightEdge(AliId)
        Dim FilNam As String = HostTest.TempFile("sample.csv")
        HostTest.WhileShown(Of AliSample)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliSample),
            Sub(Frm)
                ' A 100 interval samples 1000, 1100, 1200 and the end 1257.08, so the file holds a
                ' header and four rows.
                Frm.StaInt.Text = "100" : Frm.OfsMax.Text = "30"
                Frm.TbrCal.PerformClick()
                ' Accept opens a save dialog, which is answered with the temp file.
                HostFileDialog.FileDialogAnswered(Sub() Frm.Accept.PerformClick(), FilNam)
            End Sub)
        Dim Lines As String() = IO.File.ReadAllLines(FilNam)
        Assert.Equal("Station,EP-R Offset,EP-R Elev", Lines(0))
        ' At station 1000 the edge is 10 to the right, at its elevation of 5.
        Assert.Equal({"10+00.00", "10.000", "5.000"}, Lines(1).Split(","c))
        ' On the arc the figure is followed by chords of the drawing's middle ordinate (0.05).
        Dim Row3 As String() = Lines(3).Split(","c)
        Assert.Equal("12+00.00", Row3(0))
        ' Chords of the radius-110 arc lie inside it. The sampled offset is therefore at most 10,
        ' and with a 0.05 middle ordinate it is no less than 9.95.
        Assert.InRange(Double.Parse(Row3(1), Globalization.CultureInfo.InvariantCulture), 9.95, 10.0)
        Assert.Equal(5, Lines.Length)
    End Sub

    <Fact>
    Public Sub AliDetRepListsTheVerticesAndThePointsByStationAndOffset()
        HostTest.NewDrawing()
        Dim AliId As ObjectId = Road()
        SurveyPoints(New Point3d(50, 7, 3))
        Dim Html As String = ""
        HostTest.Answer(AliId.Handle.ToString())
        Dim Msgs = HostTest.WhileShown(Of AliDetReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AliDetReport)),
            Sub(Frm)
                ' DocumentTextKept is set up before the clicks so that the report's HTML can be
                ' read afterwards through Kept.
                Dim Kept = FigTests.DocumentTextKept(Frm.WebWin)
                Frm.AliPik.PerformClick()
                Frm.GenRep.PerformClick()
                Html = Kept()
            End Sub)
        Assert.Empty(Msgs)
        ' Non-breaking spaces and tags become spaces and runs of whitespace collapse, so cell
        ' values can be matched as space-separated text.
        Dim Txt As String = System.Text.RegularExpressions.Regex.Replace(Html.Replace("&nbsp;", " "), "<[^>]*>", " ")
        Txt = System.Text.RegularExpressions.Regex.Replace(Txt, "\s+", " ")
        ' The vertices by station, northing and easting; the arc's data; the point's station, offset, elevation.
        Assert.Contains(" 10+00.00 0.000 0.000 ", Txt)
        ' The vertex at (100,0) prints northing 0 before easting 100.
        Assert.Contains(" 11+00.00 0.000 100.000 ", Txt)
        Assert.Contains(" 12+57.08 100.000 200.000 ", Txt)
        ' The 90° arc of radius 100 has length 50π ≈ 157.080.
        Assert.Contains(" ArcLen: 157.080 Delta: 90°00'00"" Radius: 100.000 ", Txt)
        Assert.Contains(" Total Distance: 257.080 ", Txt)
        ' Point 1 at (50,7,3) reports station 1050, offset -7, elevation 3 and description P.
        Assert.Contains(" 1 10+50.00 -7.000 3.000 P ", Txt)
    End Sub

End Class
