Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Drawing helpers (Drw*) and draw order by layer (ObjOrdLay), run as their commands call them behind the licence check.</summary>
Public Class DrwTests

    ''' <summary>The entities of the block a reference shows, described as LIST does.</summary>
    Private Shared Function BlockParts(br As BlockReference) As List(Of String)
        ' Opens the block definition behind the reference and collects each entity's Describe text
        ' in definition order. The tests match these strings exactly, so the coordinates, heights
        ' and attachments they print are part of what is checked.
        Dim Res As New List(Of String)
        Using Trn As Transaction = br.Database.TransactionManager.StartTransaction()
            For Each Id As ObjectId In CType(Trn.GetObject(br.BlockTableRecord, OpenMode.ForRead), BlockTableRecord)
                Res.Add(CType(Trn.GetObject(Id, OpenMode.ForRead), Entity).Describe())
            Next
            Trn.Commit()
        End Using
        Return Res
    End Function

    Private Shared Function Pnt(p As Point3d) As String
        ' Rounds to four places and drops Z so expected strings stay short. For example,
        ' (21.666666, 5) becomes "21.6667,5", and whole values print with no decimals.
        Return Math.Round(p.X, 4) & "," & Math.Round(p.Y, 4)
    End Function

    <Fact>
    Public Sub DrwBufZonDrawsOneOutlineAroundTheObjects()
        HostTest.NewDrawing()
        LabData.Add(LabData.Pline(False, 10, 10, 30, 10))
        ' ALL picks the one polyline, and 2 is the distance. The 20-long line from (10,10) to
        ' (30,10) grows by 2 on every side, which gives the 8,8 to 32,12 extents checked below.
        HostTest.Answer("ALL", "2")
        DrwCmdUtils.BufferZone()
        Dim Plns As List(Of Polyline) = HostTest.Ents(Of Polyline)()
        Assert.Equal(2, Plns.Count)
        ' Only polylines may remain, the source at index 0 and the outline at index 1, with no
        ' Region left in model space.
        Assert.Empty(HostTest.Ents(Of Region)())
        Dim Ext As Extents3d = Plns(1).GeometricExtents
        Assert.Equal("8,8", Pnt(Ext.MinPoint))
        Assert.Equal("32,12", Pnt(Ext.MaxPoint))
        ' Matching start and end points show that the outline comes back to where it began.
        Assert.Equal(Plns(1).StartPoint, Plns(1).EndPoint)
    End Sub

    <Fact>
    Public Sub DrwFitLinDrawsTheLeastSquaresLineThroughTheVertices()
        HostTest.NewDrawing()
        ' For vertices (0,0), (10,1), (20,-1) and (30,0), the mean x is 15 and the mean y is 0.
        ' The slope is (-5·1 + 5·-1) / (225+25+25+225) = -10/500 = -0.02, and the intercept is 0 +
        ' 0.02·15 = 0.3. The line spans x 0 to 30.
        LabData.Add(LabData.Pline(False, 0, 0, 10, 1, 20, -1, 30, 0))
        HostTest.Answer("ALL")
        DrwCmdUtils.BestFitLine()
        Dim Fit As Polyline = HostTest.Ents(Of Polyline)()(1)
        ' y = 0.3 - 0.02 x over the run of the points.
        Assert.Equal({"0,0.3", "30,-0.3"}, {Pnt(Fit.StartPoint), Pnt(Fit.EndPoint)})
    End Sub

    <Fact>
    Public Sub DrwMapGrdDrawsTheLabelledGridAsOneBlock()
        HostTest.NewDrawing()
        ' ShownDriven shows the form, runs the callback on it and returns the messages raised. The
        ' window covers eastings 1000 to 1200 and northings 5000 to 5100.
        HostTest.ShownDriven(New DrwMapGrid, Sub(Frm)
                                  Frm.LowEas.Text = "1000" : Frm.LowNor.Text = "5000"
                                  Frm.HghEas.Text = "1200" : Frm.HghNor.Text = "5100"
                                  Frm.Accept.PerformClick()
                              End Sub)
        Dim Grd As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        ' The block sits at the low corner, so its parts are local to it: easting 1100 lies at x
        ' 100, and northing 5100 at y 100.
        Assert.Equal(New Point3d(1000, 5000, 0), Grd.Position)
        Dim Parts As List(Of String) = BlockParts(Grd)
        ' Three eastings and two northings, labelled on each side, with a tick at each crossing and the outer box.
        Assert.Equal(10, Parts.Where(Function(P) P.StartsWith("""")).Count)
        ' The easting label hangs under the bottom edge with TopCenter attachment. The northing
        ' label sits just outside the right edge, x 200.24, with MiddleLeft attachment.
        Assert.Contains("""1100 E"" at (100,-0.24,0) height 0.2 width 0 rotation 0 attachment TopCenter", Parts)
        Assert.Contains("""5100 N"" at (200.24,100,0) height 0.2 width 0 rotation 0 attachment MiddleLeft", Parts)
        ' This is a 10-long tick centred on the crossing at (100,100). The full-width line in the
        ' next check is the top of the outer box.
        Assert.Contains("from (95,100,0) to (105,100,0) length 10", Parts)
        Assert.Contains("from (0,100,0) to (200,100,0) length 200", Parts)
    End Sub

    <Fact>
    Public Sub DrwMapGrdRefusesAWindowNotGiven()
        HostTest.NewDrawing()
        ' Accepting with all four corner boxes empty must only raise the message and draw nothing.
        Dim Msgs As List(Of String) = HostTest.ShownDriven(New DrwMapGrid, Sub(Frm) Frm.Accept.PerformClick())
        Assert.Contains(Msgs, Function(M) M.EndsWith("No Grid Window Designated"))
        Assert.Empty(HostTest.Ents(Of Entity)())
    End Sub

    <Fact>
    Public Sub DrwPlnMidSamplingDrawsTheLineHalfwayBetween()
        HostTest.NewDrawing()
        LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        LabData.Add(LabData.Pline(False, 100, 20, 0, 10))
        ' Sampling with 4 parts gives 5 samples on each line. At x 25, the turned second line is
        ' at y 12.5, so the midline is at (25,6.25).
        HostTest.Answer("ALL", "Sampling", "4")
        DrwCmdUtils.PolylineMidway()
        Dim Mid As Polyline = HostTest.Ents(Of Polyline)()(2)
        ' The second line runs the other way and is turned to pair the samples.
        Assert.Equal({"0,5", "25,6.25", "50,7.5", "75,8.75", "100,10"}, Enumerable.Range(0, Mid.NumberOfVertices).Select(Function(I) Pnt(Mid.GetPoint3dAt(I))))
        ' Lines of 30 and 100 in three parts each: both get the same number of samples.
        HostTest.NewDrawing()
        ' A 30-long line samples at x 0, 10, 20 and 30, and a 100-long line at 0, 33.33, 66.67 and
        ' 100. Pairing them gives midline x values of 0, 21.6667, 43.3333 and 65, all at y 5.
        LabData.Add(LabData.Pline(False, 0, 0, 30, 0))
        LabData.Add(LabData.Pline(False, 0, 10, 100, 10))
        HostTest.Answer("ALL", "Sampling", "3")
        DrwCmdUtils.PolylineMidway()
        Mid = HostTest.Ents(Of Polyline)()(2)
        Assert.Equal({"0,5", "21.6667,5", "43.3333,5", "65,5"}, Enumerable.Range(0, Mid.NumberOfVertices).Select(Function(I) Pnt(Mid.GetPoint3dAt(I))))
    End Sub

    <Fact>
    Public Sub DrwPlnMidTriangulationDrawsTheMidlineOfTheTin()
        HostTest.NewDrawing()
        LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        LabData.Add(LabData.Pline(False, 0, 10, 100, 20))
        HostTest.Answer("ALL", "Triangulation")
        DrwCmdUtils.PolylineMidway()
        Dim Mid As Polyline = HostTest.Ents(Of Polyline)()(2)
        ' The ends are the midpoints of the line ends: (0+20)/2 = 10 at x 100, and (0+10)/2 = 5 at
        ' x 0. The middle vertex (50,5) matches the midpoint of the crossing edge from (0,10) to
        ' (100,0).
        Assert.Equal({"100,10", "50,5", "0,5"}, Enumerable.Range(0, Mid.NumberOfVertices).Select(Function(I) Pnt(Mid.GetPoint3dAt(I))))
    End Sub

    <Fact>
    Public Sub DrwPrkGeoDrawsTaggedStallsAndReportsThem()
        HostTest.NewDrawing()
        ' At the stall width of 9, the 45 picked along the curb holds 5 stalls.
        HostTest.Answer("Single", "0,0", "45,0")
        DrwParkMod.Parking()
        Dim Blk As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        ' Names starting with *U are anonymous blocks, so each parking run makes its own
        ' definition.
        Assert.True(Blk.Name.StartsWith("*U"))
        ' The area: the 45 picked along the curb by the stall length, 19.
        Assert.Equal("Stalls=5,Style=Single,Length=19.0,Width=9.0,Area=855.000",
                     String.Join(",", SupExtEntity.GetExtended(Blk, "DSMW_XDATA").Select(Function(Kv) Kv.Key & "=" & Kv.Value)))
        ' The curb line and a stall line every stall width.
        Assert.Contains("open vertices 2 (36,0,0) (36,-19,0) length 19", BlockParts(Blk))
        ' Report reads the stored DSMW_XDATA back from every selected parking block. List echoes
        ' one row for each block.
        HostTest.Answer("Report", "ALL", "List")
        Assert.Matches("5\s+Single\s+19.0\s+9.0\s+855.000", HostTest.Echoed(Sub() DrwParkMod.Parking()))
        ' As a table under a style without a title: the column headers head it.
        Using Trn As Transaction = Blk.Database.TransactionManager.StartTransaction()
            ' The style change is committed before Report runs, so the table built next is laid
            ' out without a title row.
            CType(Trn.GetObject(Blk.Database.Tablestyle, OpenMode.ForWrite), TableStyle).IsTitleSuppressed = True
            Trn.Commit()
        End Using
        ' The extra answer 100,100 is the point where the Table report is placed.
        HostTest.Answer("Report", "ALL", "Table", "100,100")
        DrwParkMod.Parking()
        Assert.Equal("Stalls|Style|Length|Width|Area", LabData.Rows(HostTest.Ents(Of Table)().Single())(0))
    End Sub

    <Fact>
    Public Sub DrwPrkGeoParamsChangeTheStalls()
        HostTest.NewDrawing()
        ' The dialog is kept here so it can be disposed once the run has ended.
        Dim Dlg As DrwParkCls = Nothing
        Dim Res As DialogResult = DialogResult.OK
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of DrwParkCls)(Sub()
                                                                             HostTest.Answer("Params", "Single", "0,0", "40,0")
                                                                             DrwParkMod.Parking()
                                                                         End Sub, Sub(Frm)
                                                                                      Dlg = Frm
                                                                                      ' Width 10 and length 20 are set before saving, so
                                                                                      ' the spec file holds them.
                                                                                      Frm.StaWid.Value = 10
                                                                                      Frm.StaLen.Value = 20
                                                                                      ' Saved to a spec file, changed, and loaded back from it.
                                                                                      Dim SpcFil As String = HostTest.TempName("stalls.dps")
                                                                                      HostFileDialog.FileDialogAnswered(Sub() Frm.FilSav.PerformClick(), SpcFil)
                                                                                      ' Width is changed to 12 after the save. The stored
                                                                                      ' Width of 10.0 checked below proves that Load
                                                                                      ' replaced it from the file.
                                                                                      Frm.StaWid.Value = 12
                                                                                      HostFileDialog.FileDialogAnswered(Sub() Frm.FilLod.PerformClick(), SpcFil)
                                                                                      ' The dialog stays open for Accept.
                                                                                      Res = Frm.DialogResult
                                                                                      Frm.Accept.PerformClick()
                                                                                  End Sub)
        Dlg.Dispose()
        ' No message beginning with "unexpected" may appear during the run.
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
        Assert.Equal(DialogResult.None, Res)
        Dim Dat As Dictionary(Of String, String) = SupExtEntity.GetExtended(HostTest.Ents(Of BlockReference)().Single(), "DSMW_XDATA")
        ' At the loaded width of 10, the 40 picked along the curb gives 4 stalls of length 20.
        Assert.Equal({"4", "20.0", "10.0"}, {Dat("Stalls"), Dat("Length"), Dat("Width")})
    End Sub

    <Fact>
    Public Sub DrwSlpLinDrawsAlternatingSlopeLinesFromTopToToe()
        HostTest.NewDrawing()
        Dim Top As String = LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        Dim Toe As String = LabData.Add(LabData.Pline(False, 0, -30, 100, -30))
        Dim Sel As String = ""
        HostTest.ShownDriven(New DrwSlopeLines, Sub(Frm)
                                     ' Each pick is answered with the polyline's handle and a
                                     ' point on it. The text boxes then show the entity type with
                                     ' the handle in brackets.
                                     HostTest.Answer(Top & " 50,0")
                                     Frm.TopSel.PerformClick()
                                     HostTest.Answer(Toe & " 50,-30")
                                     Frm.BotSel.PerformClick()
                                     Sel = Frm.TopTxt.Text & " " & Frm.BotTxt.Text
                                     ' An interval of 20 along the 100-long top gives lines at x
                                     ' 0, 20, 40, 60, 80 and 100. Each reaches the toe 30 below,
                                     ' and every second one stops at 15.
                                     Frm.SlpInt.Text = "20"
                                     Frm.Accept.PerformClick()
                                 End Sub)
        Assert.Equal("AcDbPolyline [" & Top & "] AcDbPolyline [" & Toe & "]", Sel)
        Dim Lins As List(Of Line) = HostTest.Ents(Of Line)()
        ' Every second line stops halfway (50%).
        Assert.Equal({30.0, 15.0, 30.0, 15.0, 30.0, 15.0}, Lins.Select(Function(L) Math.Round(L.Length, 6)))
        Assert.Equal({0.0, 20.0, 40.0, 60.0, 80.0, 100.0}, Lins.Select(Function(L) Math.Round(L.StartPoint.X, 6)))
        Assert.All(Lins, Sub(L) Assert.Equal("SLOPE", L.Layer))
    End Sub

    <Fact>
    Public Sub DrwSlpLinAsksForTheTopAndToeFirst()
        HostTest.NewDrawing()
        Dim Top As String = LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        Dim Msgs As List(Of String) = HostTest.ShownDriven(New DrwSlopeLines, Sub(Frm)
                                                                   ' Accept with nothing picked gives the first
                                                                   ' message. Picking the same polyline for both gives
                                                                   ' the second.
                                                                   Frm.Accept.PerformClick()
                                                                   HostTest.Answer(Top)
                                                                   Frm.TopSel.PerformClick()
                                                                   HostTest.Answer(Top)
                                                                   Frm.BotSel.PerformClick()
                                                                   Frm.Accept.PerformClick()
                                                               End Sub)
        ' Exactly two messages are expected, so neither Accept may raise more than one, and
        ' neither may draw.
        Assert.Equal(2, Msgs.Count)
        Assert.EndsWith("Select the Top and Toe of Slope", Msgs(0))
        Assert.EndsWith("Top and Toe of Slope Must Differ", Msgs(1))
        Assert.Empty(HostTest.Ents(Of Line)())
    End Sub

    <Fact>
    Public Sub DrwThiPolDrawsTheThiessenEdgesInsideTheBoundary()
        PntTest.DrawingWith("1,10,10,0", "2,10,30,0", "3,30,20,0", "4,25,40,0")
        Dim Bnd As String = LabData.Add(LabData.Pline(True, 0, 0, 50, 0, 50, 50, 0, 50))
        LabData.View(25, 25, 100)
        HostTest.Answer(Bnd, "All")
        DrwCmdUtils.ThiessenPolygons()
        ' Each point row gives y before x: "2,10,30,0" is the site at x 30, y 10.
        Dim Sites As Point3d() = {New Point3d(10, 10, 0), New Point3d(30, 10, 0), New Point3d(20, 30, 0), New Point3d(40, 25, 0)}
        Dim Lins As List(Of Line) = HostTest.Ents(Of Line)()
        Assert.Equal(5, Lins.Count)
        For Each Lin As Line In Lins
            ' Each edge lies halfway between its two nearest points, and stays inside the boundary.
            Dim Mid As New Point3d((Lin.StartPoint.X + Lin.EndPoint.X) / 2, (Lin.StartPoint.Y + Lin.EndPoint.Y) / 2, 0)
            Dim Dis As List(Of Double) = Sites.Select(Function(S) S.DistanceTo(Mid)).OrderBy(Function(D) D).ToList()
            Assert.Equal(Dis(0), Dis(1), 6)
            For Each P As Point3d In {Lin.StartPoint, Lin.EndPoint}
                ' The 1e-6 margin lets ends clipped onto the boundary pass despite rounding.
                Assert.InRange(P.X, -0.000001, 50.000001) : Assert.InRange(P.Y, -0.000001, 50.000001)
            Next
        Next
    End Sub

    <Fact>
    Public Sub DrwThiPolShowsTheViewAgainOnceItHasEnded()
        PntTest.DrawingWith("1,10,10,0", "2,10,30,0", "3,30,20,0", "4,25,40,0")
        Dim Bnd As String = LabData.Add(LabData.Pline(True, 0, 0, 50, 0, 50, 50, 0, 50))
        ' The view is centred far from the boundary, so the zoom to the boundary and the return
        ' from it are both visible in the view.
        LabData.View(200, 100, 400)
        Dim Ed = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Editor
        Dim Bef As ViewTableRecord = Ed.GetCurrentView()
        ' With Polygons on, the job zooms to the boundary to trace the polygons.
        HostTest.Answer("Polygons", Bnd, "All")
        DrwCmdUtils.ThiessenPolygons()
        ' What the job sent to the command line runs once it has ended, as the host runs it.
        Dim Snt As String() = CadHost.HostIO.Pending.ToArray()
        CadHost.HostIO.Pending.Clear()
        CadHost.HostCommands.Execute(Snt(0), Snt.Skip(1).ToArray())
        Dim Aft As ViewTableRecord = Ed.GetCurrentView()
        ' Centre and height are compared exactly, so the view must come back to the very values it
        ' had.
        Assert.Equal({Bef.CenterPoint.X, Bef.CenterPoint.Y, Bef.Height}, {Aft.CenterPoint.X, Aft.CenterPoint.Y, Aft.Height})
    End Sub

    <Fact>
    Public Sub DrwTxtAloSpellsTheTextAlongTheLine()
        HostTest.NewDrawing()
        Dim Lin As String = LabData.Add(LabData.Pline(False, 0, 0, 100, 0))
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of DrwTxtAlongForm)(Sub()
                                                                                  HostTest.Answer(Lin & " 10,0")
                                                                                  DrwTxtAlong.ObjectText()
                                                                              End Sub, Sub(Frm)
                                                                                           Frm.TxtStr.Text = "MAIN ST"
                                                                                           ' Height 2 is what the part descriptions below
                                                                                           ' carry.
                                                                                           Frm.TxtHgt.Value = 2
                                                                                           Frm.Accept.PerformClick()
                                                                                       End Sub)
        Dim Blk As BlockReference = HostTest.Ents(Of BlockReference)().Single()
        ' The block is placed at the picked point 10,0 on the line.
        Assert.Equal(New Point3d(10, 0, 0), Blk.Position)
        Assert.Equal("TAO", LabData.UpdCode(Blk))
        Dim Parts As List(Of String) = BlockParts(Blk)
        ' One text to a letter, the space left out, above the line.
        Assert.Equal({"M", "A", "I", "N", "S", "T"}, Parts.Select(Function(P) P.Substring(1, 1)))
        ' Every letter sits at local y 0.5 with rotation 0, since the line runs along x.
        Assert.All(Parts, Sub(P) Assert.Contains(",0.5,0) height 2 rotation 0", P))
    End Sub

    ''' <summary>A layer of the name, made in the drawing.</summary>
    Private Shared Sub Layer(nam As String)
        Dim Db As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Dim Lt As LayerTable = CType(Trn.GetObject(Db.LayerTableId, OpenMode.ForWrite), LayerTable)
            ' The layer table must not already hold this name, so each test calls this once per
            ' layer in a fresh drawing.
            Dim Rec As New LayerTableRecord() With {.Name = nam}
            Lt.Add(Rec) : Trn.AddNewlyCreatedDBObject(Rec, True)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ObjOrdLayStacksTheCheckedLayersAndKeepsThePreset()
        HostTest.NewDrawing()
        Layer("ROAD") : Layer("TREE")
        ' The lines are added in the order TREE, ROAD, TREE. The draw order read below shows how
        ' the preset restacked them.
        LabData.Add(New Line(New Point3d(0, 0, 0), New Point3d(10, 0, 0)) With {.Layer = "TREE"})
        LabData.Add(New Line(New Point3d(0, 1, 0), New Point3d(10, 1, 0)) With {.Layer = "ROAD"})
        LabData.Add(New Line(New Point3d(0, 2, 0), New Point3d(10, 2, 0)) With {.Layer = "TREE"})
        HostTest.ShownDriven(New DisOrdByLayer, Sub(Frm)
                                     ' A preset named Plan is added and selected. ROAD and TREE
                                     ' are checked, then it is saved and applied.
                                     Frm.AddNam.Text = "Plan"
                                     Frm.OrdAdd.PerformClick()
                                     Frm.OrdLst.SelectedIndex = 0
                                     Frm.LayLst.SetItemChecked(Frm.LayLst.Items.IndexOf("ROAD"), True)
                                     Frm.LayLst.SetItemChecked(Frm.LayLst.Items.IndexOf("TREE"), True)
                                     Frm.OrdSav.PerformClick()
                                     Frm.Accept.PerformClick()
                                 End Sub)
        Dim Db As Database = HostTest.ModelSpaceIds()(0).Database
        Dim Order As New List(Of String)
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Dim Ms As BlockTableRecord = CType(Trn.GetObject(Db.ModelSpaceId, OpenMode.ForRead), BlockTableRecord)
            Dim Dot As DrawOrderTable = CType(Trn.GetObject(Ms.DrawOrderTableId, OpenMode.ForRead), DrawOrderTable)
            ' GetFullDrawOrder lists the entities from the bottom up, so the last one listed is
            ' drawn on top.
            For Each Id As ObjectId In Dot.GetFullDrawOrder(0) : Order.Add(CType(Trn.GetObject(Id, OpenMode.ForRead), Entity).Layer) : Next
        End Using
        ' The first checked layer ends on top, drawn last.
        Assert.Equal({"TREE", "TREE", "ROAD"}, Order)
        Dim Presets As New List(Of String)
        Dim Checked As New List(Of String)
        HostTest.ShownDriven(New DisOrdByLayer, Sub(Frm)
                                     ' The dialog is reopened: the preset list is read back, then
                                     ' selecting Plan restores its checked layers in list order.
                                     Presets.AddRange(Frm.OrdLst.Items.Cast(Of String)())
                                     Frm.OrdLst.SelectedIndex = 0
                                     Checked.AddRange(Frm.LayLst.CheckedItems.Cast(Of String)())
                                     ' The rename is made without Accept, so only the immediate
                                     ' store can keep it.
                                     Frm.AddNam.Text = "Site" : Frm.OrdRen.PerformClick()
                                 End Sub)
        Assert.Equal({"Plan"}, Presets)
        Assert.Equal({"ROAD", "TREE"}, Checked)
        ' A rename is stored in the drawing at once.
        Presets.Clear()
        ' This third opening reads the names as the drawing now holds them.
        HostTest.ShownDriven(New DisOrdByLayer, Sub(Frm) Presets.AddRange(Frm.OrdLst.Items.Cast(Of String)()))
        Assert.Equal({"Site"}, Presets)
    End Sub

    <Fact>
    Public Sub ObjOrdLaySelectsTheNewOrderNameWhenItsBoxIsEntered()
        HostTest.NewDrawing()
        Dim Txt As String = "", Sel As String = ""
        HostTest.ShownDriven(New DisOrdByLayer, Sub(Frm)
                                     ' Entered again after its selection was cleared.
                                     Frm.AddNam.Focus() : Frm.LayLst.Focus()
                                     Frm.AddNam.SelectionLength = 0
                                     Frm.AddNam.Focus()
                                     Txt = Frm.AddNam.Text : Sel = Frm.AddNam.SelectedText
                                 End Sub)
        ' The box starts filled, and entering it selects its whole text.
        Assert.NotEqual("", Txt)
        Assert.Equal(Txt, Sel)
    End Sub

End Class
