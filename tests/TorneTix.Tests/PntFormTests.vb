Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Point jobs run through their dialogs: groups, reports, tables, edits of the drawing's points.</summary>
Public Class PntFormTests

    <Fact>
    Public Sub PntGrpMgrAddsThePointsInAnElevationRangeToTheChosenGroup()
        ' Only points 2 (elevation 12) and 3 (elevation 13) fall within 11 to 13, so both ends of
        ' the range are included; 10 and 20 are out.
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,20,13,C", "4,0,30,20,D")
        PntTest.Group("FENCE")
        Dim PtsTxt As String = ""
        Dim Msgs As List(Of String) = Nothing
        ' LoopErrors gathers exceptions thrown on the message loop while the dialog runs, so a
        ' failure there shows up in Errs instead of passing unnoticed.
        Dim Errs As List(Of String) = HostTest.LoopErrors(
            Sub() Msgs = HostTest.WhenIdle(Of TorneTix.PntGroupMgr)(Sub() PntTest.Shown(New TorneTix.PntGroupMgr),
                Sub(Frm)
                    Frm.GrpLst.SelectedItem = "FENCE"
                    Frm.CmdLst.SelectedItem = "Add Elevation Range"
                    Frm.FldOne.Text = "11" : Frm.FldTwo.Text = "13"
                    Frm.CmdBeg.PerformClick()
                    ' The point list is read before Accept closes the form, and consecutive
                    ' numbers show as the range "2-3".
                    PtsTxt = Frm.GrpPts.Text
                    Frm.Accept.PerformClick()
                End Sub))
        Assert.Empty(Errs)
        Assert.Empty(Msgs)
        Assert.Equal("2-3", PtsTxt)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        ' The group is read back from the drawing inside a transaction, after Accept has stored
        ' it.
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Assert.Equal("2-3", TorneTix.Points.GroupRange("FENCE"))
        End Using
    End Sub

    ''' <summary>Runs a PntGrpMgr command on the group FENCE, then cancels the dialog; returns the points the group showed.</summary>
    Private Shared Function CancelledGroupCommand(Cmd As String) As String
        ' The group's point list is read before Cancel, so it shows what the command did inside
        ' the dialog, whatever Cancel then discards.
        Dim PtsTxt As String = ""
        Dim Errs As List(Of String) = HostTest.LoopErrors(
            Sub() HostTest.WhenIdle(Of TorneTix.PntGroupMgr)(Sub() PntTest.Shown(New TorneTix.PntGroupMgr),
                Sub(Frm)
                    Frm.GrpLst.SelectedItem = "FENCE"
                    Frm.CmdLst.SelectedItem = Cmd
                    Frm.CmdBeg.PerformClick()
                    PtsTxt = Frm.GrpPts.Text
                    Frm.Cancel.PerformClick()
                End Sub))
        Assert.Empty(Errs)
        Return PtsTxt
    End Function

    <Fact>
    Public Sub PntGrpMgrAddsThePointsInsideANotchedBoundary()
        ' Point 1 lies level with the bottom of the notch, point 2 in the notch.
        PntTest.DrawingWith("1,10,5,0,A", "2,20,20,0,B", "3,5,25,0,C")
        PntTest.Group("FENCE")
        ' The closed outline runs from (0,0) to (30,0) and (30,30), down to the notch tip at
        ' (20,10), back up to (10,30), and on to (0,30).
        Dim Bnd As String = LabData.Add(LabData.Pline(True, 0, 0, 30, 0, 30, 30, 20, 10, 10, 30, 0, 30))
        ' The outline's handle is queued before the dialog opens, ready for the command's pick
        ' prompt.
        HostTest.Answer(Bnd)
        ' Rows give northing first, so point 1 stands at x 5, y 10, point 2 at (20,20) between the
        ' notch sides, and point 3 at (25,5); only 1 and 3 lie inside the outline.
        Assert.Equal("1,3", CancelledGroupCommand("Add Inside Object"))
    End Sub

    <Fact>
    Public Sub PntGrpMgrCancelLeavesTheGroupsAsTheyWere()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B")
        PntTest.Group("FENCE", "1")
        ' Add All shows points 1 to 2 in the dialog, but Cancel must leave the stored group
        ' holding only point 1.
        Assert.Equal("1-2", CancelledGroupCommand("Add All"))
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Assert.Equal("1", TorneTix.Points.GroupRange("FENCE"))
        End Using
    End Sub

    <Fact>
    Public Sub PntEdtSprAppliesAnEditToTheSelectedRowsAndDeletesMarkedRows()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,20,13,C")
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditSpread)(Sub() PntTest.Shown(New TorneTix.PntEditSpread),
            Sub(Frm)
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    ' Every row except point 3's is selected, so the edit touches points 1 and 2.
                    Row.Selected = CStr(Row.Cells(0).Value) <> "3"
                Next
                Frm.ActLst.SelectedItem = "Add to Elevation"
                Frm.ValOne.Text = "1.5"
                ' 1.5 is added to each selected elevation: 10 becomes 11.5 and 12 becomes 13.5.
                Frm.CmdBeg.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Row.Selected = CStr(Row.Cells(0).Value) = "3"
                Next
                ' Now only point 3's row is selected for the delete button; Accept then writes the
                ' edits and removes point 3 from the drawing.
                Frm.TbrDel.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"1,0,0,11.5,A", "2,0,10,13.5,B"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtSprSelectsTheRowsOfPointsSharingALocation()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,0,13,C", "4,5,5,0,D")
        Dim SelNum As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditSpread)(Sub() PntTest.Shown(New TorneTix.PntEditSpread),
            Sub(Frm)
                Frm.WrkGrd.Rows(1).Selected = True
                Frm.SelDup.PerformClick()
                SelNum = Frm.WrkGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Where(Function(R) R.Selected).Select(Function(R) CStr(R.Cells(0).Value)).OrderBy(Function(N) N).ToList()
            End Sub)
        Assert.Empty(Msgs)
        ' Points 1 and 3 both stand at northing 0, easting 0; points 2 and 4 have no match and end
        ' up unselected.
        Assert.Equal({"1", "3"}, SelNum)
    End Sub

    <Fact>
    Public Sub PntEdtSprSelectsTheRowsOfTheNumbersTyped()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,20,13,C", "4,5,5,0,D", "CP1,9,9,0,E")
        Dim SelNum As New List(Of String)
        Dim Frm As New TorneTix.PntEditSpread
        ' The InputBox is answered here: WhileShown would answer it with an empty text.
        Dim Tmr As New Windows.Forms.Timer With {.Interval = 20}
        ' The timer polls every 20 ms for a visible form of the plain Form type, which is the
        ' input box, fills its only text box and clicks OK.
        AddHandler Tmr.Tick,
            Sub()
                Dim InpFrm = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().FirstOrDefault(Function(F) F.Visible AndAlso F.GetType() Is GetType(Windows.Forms.Form))
                If InpFrm Is Nothing Then Return
                Tmr.Stop()
                ' The answer mixes the range 2-3 with the name CP1, which is not a number.
                InpFrm.Controls.OfType(Of Windows.Forms.TextBox)().Single().Text = "2-3,CP1"
                InpFrm.Controls.OfType(Of Windows.Forms.Button)().First(Function(B) B.Text = "OK").PerformClick()
            End Sub
        ' BeginInvoke defers the work until Shown has returned; the SelRng click does not return
        ' until the input box is answered, so the timer must already be running.
        AddHandler Frm.Shown, Sub() Frm.BeginInvoke(New Action(
            Sub()
                Tmr.Start()
                Frm.SelRng.PerformClick()
                SelNum = Frm.WrkGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Where(Function(R) R.Selected).Select(Function(R) CStr(R.Cells(0).Value)).OrderBy(Function(N) N).ToList()
                Frm.Close()
            End Sub))
        PntTest.Shown(Frm)
        Tmr.Dispose()
        ' The range 2-3 takes both of its ends, and CP1 is matched by name; the numbers are sorted
        ' as text.
        Assert.Equal({"2", "3", "CP1"}, SelNum)
    End Sub

    <Fact>
    Public Sub PntInqRepReportsTheGroupsPointsAndExportsTheTable()
        ' The points are added as 2 and then 1, but the export lists them by number under a header
        ' row.
        PntTest.DrawingWith("2,110.5,210,11,TREE", "1,100,200,10.25,IP")
        Dim OutNam As String = HostTest.TempFile("report.csv")
        Dim Msgs As New List(Of String)
        HostTest.WithPagesLoaded(
            Sub() Msgs = HostTest.WhenIdle(Of TorneTix.PntInqReport)(Sub() PntTest.Shown(New TorneTix.PntInqReport),
                Sub(Frm)
                    HostFileDialog.FileDialogAnswered(Sub() Frm.TbrExp.PerformClick(), OutNam)
                End Sub))
        Assert.Empty(Msgs)
        ' Values are written as plain numbers, such as 110.5 and 10.25, without padding to fixed
        ' decimals.
        Assert.Equal({"Point,Northing,Easting,Elevation,Description", "1,100,200,10.25,IP", "2,110.5,210,11,TREE"}, IO.File.ReadAllLines(OutNam))
    End Sub

    <Fact>
    Public Sub PntInqRepGivesEachPointItsOwnLatitudeAndLongitude()
        ' The group lists 10A first (names compared as text), the report point 9 first (by number);
        ' point 11 stands where point 9 does.
        PntTest.DrawingWith("10A,3800000,500000,0,B", "9,3700000,400000,0,A", "11,3700000,400000,0,C")
        ' The latitudes and longitudes are computed from the coordinate code set on the drawing
        ' here.
        TorneTix.Project.DwgCodeSet("UTM84-11N")
        Dim OutNam As String = HostTest.TempFile("latlon.csv")
        Dim Msgs As New List(Of String)
        HostTest.WithPagesLoaded(
            Sub() Msgs = HostTest.WhenIdle(Of TorneTix.PntInqReport)(Sub() PntTest.Shown(New TorneTix.PntInqReport),
                Sub(Frm)
                    ' The report's field grid names each field in column 0 and holds its on/off
                    ' box in column 1.
                    Dim GeoRows = Frm.FldGrd.Rows.Cast(Of Windows.Forms.DataGridViewRow)().Where(Function(R) CStr(R.Cells(0).Value) = "PntLat:" OrElse CStr(R.Cells(0).Value) = "PntLon:").ToList()
                    For Each Row In GeoRows : Row.Cells(1).Value = True : Next
                    ' The report is generated again with the two extra fields before it is
                    ' exported.
                    Frm.GenRep.PerformClick()
                    HostFileDialog.FileDialogAnswered(Sub() Frm.TbrExp.PerformClick(), OutNam)
                    ' Unchecked again, so the fields the dialog saves stay the defaults.
                    For Each Row In GeoRows : Row.Cells(1).Value = False : Next
                End Sub))
        Assert.Empty(Msgs)
        Dim Geo As Func(Of Double, Double, String) =
            Function(Nor, Eas)
                Using Trn As Transaction = IcApp.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction()
                    Dim LatLon As Point3d = TorneTix.Project.ToLatLon(New Point3d(Eas, Nor, 0))
                    Return """" & DotNetSupp.GenFormat.FmtLatitude(LatLon.Y, 2).Replace("""", """""") & """,""" & DotNetSupp.GenFormat.FmtLongitude(LatLon.X, 2).Replace("""", """""") & """"
                End Using
            End Function
        ' Points 9 and 11 share a location and so share one latitude and longitude; 10A comes last
        ' in the report's order.
        Assert.Equal({"Point,Northing,Easting,Elevation,Description,Latitude,Longitude",
                      "9,3700000,400000,0,A," & Geo(3700000, 400000),
                      "11,3700000,400000,0,C," & Geo(3700000, 400000), "10A,3800000,500000,0,B," & Geo(3800000, 500000)}, IO.File.ReadAllLines(OutNam))
    End Sub

    <Fact>
    Public Sub PntInqStkReportsTheAngleAndDistanceToEachPointFromAnOccupiedPoint()
        ' Point 1, the occupied point, is at the origin, and point 2, the backsight, lies 100
        ' north of it.
        PntTest.DrawingWith("1,0,0,10,OCC", "2,100,0,11,BS", "3,0,50,12,STAKE")
        Dim Html As String = ""
        Dim Msgs As New List(Of String)
        HostTest.WithPagesLoaded(
            Sub() Msgs = HostTest.WhenIdle(Of TorneTix.PntInqStakeout)(Sub() PntTest.Shown(New TorneTix.PntInqStakeout),
                Sub(Frm)
                    Frm.OccNam.Text = "1" : Frm.BakNam.Text = "2"
                    Frm.GenRep.PerformClick()
                    ' The page the report writes and shows (SupExtWebBrowser.ReportGenerate).
                    Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
                End Sub))
        Assert.Empty(Msgs)
        ' Point 3 lies a right angle clockwise from the backsight, 50 from the occupied point.
        Assert.Contains("&nbsp;90&#176;00&#39;00&quot;&nbsp;", Html)
        ' 50.000 is the distance from point 1 to point 3, given to three decimals.
        Assert.Contains("&nbsp;50.000&nbsp;", Html)
        Assert.Contains("STAKE", Html)
        ' The occupied point's description OCC must not appear after the last "Backsight:" label,
        ' so the occupied point is not listed among the shots.
        Assert.DoesNotContain("OCC", Html.Split({"Backsight:"}, StringSplitOptions.None).Last())
    End Sub

    <Fact>
    Public Sub PntInqCmpListsThePointsWithinTheRadiusOfEachOther()
        ' Point 2 lies 0.3 north, 0.4 east and 0.5 above point 1; point 3 is far from both.
        PntTest.DrawingWith("1,100,200,10,IP", "2,100.3,200.4,10.5,IP2", "3,500,500,0,FAR")
        Dim Rows As New List(Of String)
        Dim NoPair As Integer = -1
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntInqCompare)(Sub() PntTest.Shown(New TorneTix.PntInqCompare),
            Sub(Frm)
                Frm.GrpLst.SelectedItem = "_All Points"
                Frm.FndRad.Text = "1"
                ' A radius of 1 takes in point 2, which lies 0.5 from point 1.
                Frm.GenRep.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Rows.Add(String.Join("|", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell).Select(Function(C) CStr(C.Value))))
                Next
                ' A radius that pairs no points leaves no rows of the last report.
                Frm.FndRad.Text = "0.1"
                Frm.GenRep.PerformClick()
                NoPair = Frm.WrkGrd.Rows.Count
            End Sub)
        Assert.Empty(Msgs)
        ' Point 1 leads its pair with empty difference columns; point 2's row gives the easting
        ' change 0.4, the northing change 0.3, the elevation change 0.5, the bearing atan(0.4/0.3)
        ' = 53°07'48" and the horizontal distance √(0.3² + 0.4²) = 0.5, not the 0.707 a slope
        ' distance would give.
        Assert.Equal({"1|100.000|200.000|10.000|IP|||||", "2|100.300|200.400|10.500|IP2|0.400|0.300|0.500|53" & ChrW(176) & "07'48""|0.500"}, Rows)
        Assert.Equal(0, NoPair)
    End Sub

    <Fact>
    Public Sub PntEdtTrnShiftsTheGroupFromAReferenceToATargetPoint()
        PntTest.DrawingWith("1,100,200,10,A", "2,150,260,15,B", "3,110,210,12,C")
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditTransform)(Sub() PntTest.Shown(New TorneTix.PntEditTransform),
            Sub(Frm)
                ' A translation with elevations adjusted, from reference point 1 to target point
                ' 2.
                Frm.TrnOpt.Checked = True : Frm.AdjElv.Checked = True
                Frm.TrnRef.Text = "1" : Frm.TrnTar.Text = "2"
                Frm.TrnPrc.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The shift is point 2 minus point 1, which is 50 north, 60 east and 5 up, and it moves
        ' every point including point 2, so point 3 goes from 110,210,12 to 160,270,17.
        Assert.Equal({"1,150,260,15,A", "2,200,320,20,B", "3,160,270,17,C"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtTrnSendsItsResultsToTheDrawingAsText()
        PntTest.DrawingWith("1,100,200,10,A", "2,150,260,15,B")
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditTransform)(Sub() PntTest.Shown(New TorneTix.PntEditTransform),
            Sub(Frm)
                ' AdjElv is left unchecked here.
                Frm.TrnOpt.Checked = True
                Frm.TrnRef.Text = "1" : Frm.TrnTar.Text = "2"
                Frm.TrnPrc.PerformClick()
                ' The text's insertion point is queued before the toolbar button asks for it.
                HostTest.Answer("0,0")
                Frm.TbrMtx.PerformClick()
                ' The form closes without Accept; only the text written by the toolbar button is
                ' checked.
                Frm.Close()
            End Sub)
        Assert.Empty(Msgs)
        Dim MtxEnt As MText = HostTest.Ents(Of MText)().Single()
        Assert.Equal(New Point3d(0, 0, 0), MtxEnt.Location)
        ' A row a point, its columns split by tabs: the number, then its old coordinates.
        Assert.StartsWith("1" & vbTab & "100" & vbTab & "200" & vbTab & "10", MtxEnt.Contents.Split({"\P"}, StringSplitOptions.None)(0))
    End Sub

    <Fact>
    Public Sub PntEdtTrnRotatesAboutAHubFromOnePointsDirectionToAnothers()
        ' Point 1 is the hub, point 2 lies 10 north of it and point 3 lies 10 east of it.
        PntTest.DrawingWith("1,0,0,0,HUB", "2,10,0,0,REF", "3,0,10,0,TAR")
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditTransform)(Sub() PntTest.Shown(New TorneTix.PntEditTransform),
            Sub(Frm)
                Frm.RotOpt.Checked = True
                Frm.RotNum.Text = "1" : Frm.RefNum.Text = "2" : Frm.TarNum.Text = "3"
                ' The turn carries the hub-to-reference direction onto the hub-to-target
                ' direction: point 2 moves from northing 10 to easting 10, and point 3 from
                ' easting 10 to northing -10.
                Frm.RotPrc.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' North turned to east: a quarter turn clockwise about point 1.
        Assert.Equal({"1,0,0,0,HUB", "2,0,10,0,REF", "3,-10,0,0,TAR"}, PntTest.Rows())
    End Sub

    <Theory>
    <InlineData("1,0,0,10,A|2,0,0.4,11,B|3,50,50,0,C", "1,0,0.2,10.5,A B|3,50,50,0,C")>
    <InlineData("1,0,0,10,A|2,0,0.4,11,B|CP,0,0.2,12,X|3,50,50,0,C", "1,0,0.2,11,A B X|3,50,50,0,C|CP,0,0.2,12,X")>
    Public Sub PntEdtCluMergesEachClusterIntoItsLowestNumberedPoint(pnts As String, expected As String)
        ' A point whose name is not a number takes no part in the merge and stays as it was.
        PntTest.DrawingWith(pnts.Split("|"c))
        ' In the first case points 1 and 2, 0.4 apart, merge into point 1 with easting (0+0.4)/2 =
        ' 0.2, elevation (10+11)/2 = 10.5 and description A B; in the second case the averages
        ' also take in CP, giving easting (0+0.4+0.2)/3 = 0.2, elevation (10+11+12)/3 = 11 and
        ' description A B X, while CP itself stays unchanged.
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of TorneTix.PntEditClusters)(Sub() PntTest.Shown(New TorneTix.PntEditClusters),
            Sub(Frm)
                Frm.PntLow.Checked = True : Frm.CrdAvg.Checked = True : Frm.ElvAvg.Checked = True : Frm.DesCmb.Checked = True
                ' Leaving the radius box (its Validated) builds the grid with these options.
                Frm.FndRad.Text = "1"
                Frm.ValidateChildren()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(expected.Split("|"c), PntTest.Rows())
    End Sub

    ''' <summary>Makes a block of that name with the attribute tags and inserts it at each x,y,z with the values given.</summary>
    Private Shared Sub InsertShots(name As String, tags As String(), ParamArray shots As Object())
        ' Shots come in pairs: an insertion point, then a string array of attribute values in the
        ' order of the tags; a shorter array throws when a value is read past its end.
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Dim Bt As BlockTable = CType(Trn.GetObject(Db.BlockTableId, OpenMode.ForWrite), BlockTable)
            Dim Blk As New BlockTableRecord With {.Name = name}
            Bt.Add(Blk) : Trn.AddNewlyCreatedDBObject(Blk, True)
            ' The block definition holds a node at its origin, alongside the attribute
            ' definitions.
            Blk.AppendEntity(New DBPoint(Point3d.Origin))
            Dim Defs As New List(Of AttributeDefinition)
            For Each Tag As String In tags
                Dim Def As New AttributeDefinition(Point3d.Origin, "", Tag, Tag, ObjectId.Null) With {.Height = 1}
                Blk.AppendEntity(Def) : Trn.AddNewlyCreatedDBObject(Def, True) : Defs.Add(Def)
            Next
            Dim Ms As BlockTableRecord = CType(Trn.GetObject(Db.ModelSpaceId, OpenMode.ForWrite), BlockTableRecord)
            For I As Integer = 0 To shots.Length - 1 Step 2
                Dim Ref As New BlockReference(CType(shots(I), Point3d), Blk.ObjectId)
                Ms.AppendEntity(Ref) : Trn.AddNewlyCreatedDBObject(Ref, True)
                Dim Vals As String() = CType(shots(I + 1), String())
                For J As Integer = 0 To Defs.Count - 1
                    Dim Att As New AttributeReference()
                    ' SetAttributeFromBlock copies the definition's tag and placement through the
                    ' reference's transform, so each attribute sits at its own insert.
                    Att.SetAttributeFromBlock(Defs(J), Ref.BlockTransform)
                    Att.TextString = Vals(J)
                    Ref.AttributeCollection.AppendAttribute(Att) : Trn.AddNewlyCreatedDBObject(Att, True)
                Next
            Next
            ' Without Commit, the new block and inserts would be rolled back when the transaction
            ' is disposed.
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub PntCnvBlkTurnsAttributedInsertsIntoPointsAndErasesThem()
        PntTest.DrawingWith()
        ' The inserts go at x 200, y 100 and at x 210, y 110, and the first elevation value has
        ' text in front of its number.
        InsertShots("SHOT", {"PNO", "ELV", "CODE"}, New Point3d(200, 100, 0), {"7", "EL 12.5", "IP"}, New Point3d(210, 110, 0), {"8", "13", "TREE"})
        Dim Hgt As New List(Of Integer)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntConvBlock)(Sub() PntTest.Shown(New TorneTix.PntConvBlock),
            Sub(Frm)
                Frm.BlkPnt.Text = "PNO" : Frm.BlkElv.Text = "ELV" : Frm.BlkDes.Text = "CODE"
                Frm.BlkObt.Checked = True : Frm.BlkDel.Checked = True
                ' The form's height is recorded before and after the pick.
                Hgt.Add(Frm.Height)
                ' ALL is queued as the answer to the selection prompt that the pick button raises.
                HostTest.Answer("ALL")
                Frm.BlkSel.PerformClick()
                Hgt.Add(Frm.Height)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The pick hides the form and shows it again as it was.
        Assert.Equal(Hgt(0), Hgt(1))
        ' Numbers and descriptions come from PNO and CODE, the elevation 12.5 comes out of "EL
        ' 12.5", and x 200, y 100 becomes northing 100, easting 200.
        Assert.Equal({"7,100,200,12.5,IP", "8,110,210,13,TREE"}, PntTest.Rows())
        ' With BlkDel checked, the SHOT inserts are erased.
        Assert.DoesNotContain(HostTest.Ents(Of BlockReference)(), Function(B) B.Name = "SHOT")
    End Sub

    <Fact>
    Public Sub PntCnvTxtPlacesAPointOnEachNodeWithTheElevationOfTheNearestText()
        PntTest.DrawingWith()
        ' Two small circles act as the nodes, and each text lies near one of them.
        PntTest.AddEnt(New Circle(New Point3d(10, 10, 0), Vector3d.ZAxis, 0.5))
        PntTest.AddEnt(New Circle(New Point3d(50, 50, 0), Vector3d.ZAxis, 0.5))
        PntTest.AddEnt(New DBText() With {.Position = New Point3d(11, 11, 0), .Height = 1, .TextString = "101.25"})
        ' This text is √(1² + 2²) ≈ 2.24 from the circle at (50,50), and the other is √2 ≈ 1.41
        ' from (10,10), both within the 5 allowed.
        PntTest.AddEnt(New DBText() With {.Position = New Point3d(51, 48, 0), .Height = 1, .TextString = "99.5"})
        Dim Hgt As New List(Of Integer)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntConvText)(Sub() PntTest.Shown(New TorneTix.PntConvText),
            Sub(Frm)
                Frm.OthNod.Checked = True : Frm.TxtEl1.Checked = True : Frm.TxtDel.Checked = True
                Frm.MaxDis.Text = "5"
                Hgt.Add(Frm.Height)
                HostTest.Answer("ALL")
                Frm.GeoSel.PerformClick()
                Hgt.Add(Frm.Height)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The pick hides the form and shows it again as it was.
        Assert.Equal(Hgt(0), Hgt(1))
        ' Each node takes the elevation of its own nearest text, and the descriptions stay empty.
        Assert.Equal({"1,10,10,101.25,", "2,50,50,99.5,"}, PntTest.Rows())
        ' Both circles are erased, and with TxtDel checked the texts used are erased too.
        Assert.Empty(HostTest.Ents(Of Circle)())
        Assert.DoesNotContain(HostTest.Ents(Of DBText)(), Function(T) T.TextString = "99.5")
    End Sub

    <Fact>
    Public Sub PntShpWrtWritesTheGroupAsAPointShapeWithItsTable()
        PntTest.DrawingWith("1,100,200,10,IP", "2,110,210,11,TREE")
        ' The dialog writes the shape file at this path and its table beside it with a .dbf
        ' extension.
        Dim ShpNam As String = HostTest.TempFile("pts.shp")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntShapeWrite)(Sub() PntTest.Shown(New TorneTix.PntShapeWrite),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.ShpSel.PerformClick(), ShpNam)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Rdr As New IO.BinaryReader(IO.File.OpenRead(ShpNam))
            Dim Byt As Byte() = Rdr.ReadBytes(CInt(Rdr.BaseStream.Length))
            ' The file is a 100-byte header plus 28 bytes per point record: an 8-byte record
            ' header, 4 bytes of shape type and 16 for x and y.
            Assert.Equal(100 + 2 * 28, Byt.Length)
            ' The shape type at byte 32 of the file header is 1, a point shape.
            Assert.Equal(1, BitConverter.ToInt32(Byt, 32))
            ' The second record's point: shape type, then easting and northing.
            Assert.Equal(1, BitConverter.ToInt32(Byt, 128 + 8))
            ' The second record starts at 100 + 28 = 128, and its 8-byte header comes first, so x
            ' sits at 128 + 12 and y at 128 + 20.
            Assert.Equal(210.0, BitConverter.ToDouble(Byt, 128 + 12))
            Assert.Equal(110.0, BitConverter.ToDouble(Byt, 128 + 20))
        End Using
        ' Table field names are cut to ten characters, and the two long names keep their first
        ' five and last five letters.
        Assert.Equal({"POINT", "NORTHING", "EASTING", "ELEVATION", "RAWDEPTION", "FULLDPTION"},
                     DotNetSupp.GenDataTable.DbfFields(IO.Path.ChangeExtension(ShpNam, ".dbf")).Select(Function(F) F.FldNam))
    End Sub

    <Fact>
    Public Sub PntShpRedPostsThePointsOfAShapeFileWithTheChosenFields()
        PntTest.DrawingWith()
        Dim ShpNam As String = HostTest.TempFile("field.shp")
        ' PntFileWrite writes a shape file for the .shp name, and the dialog then reads that file.
        TorneTix.PointSupport.PntFileWrite(ShpNam, New List(Of TorneTix.SurveyPoint) From {
            New TorneTix.SurveyPoint With {.Point = "31", .Northing = 100, .Easting = 200, .Elevation = 10.5, .RawDescription = "IP"},
            New TorneTix.SurveyPoint With {.Point = "32", .Northing = 110, .Easting = 210, .Elevation = 11, .RawDescription = "MH"}})
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntShapeRead)(Sub() PntTest.Shown(New TorneTix.PntShapeRead),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.ShpSel.PerformClick(), ShpNam)
                ' Point numbers come from the POINT field.
                Frm.PntFld.Text = "POINT" : Frm.DesFld.Text = "DESC"
                For Each Row As Windows.Forms.DataGridViewRow In Frm.ExtGrd.Rows : Row.Cells(0).Value = False : Next
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"31,100,200,10.5,IP", "32,110,210,11,MH"}, PntTest.Rows())
    End Sub

    <Theory>
    <InlineData("Generic Connect", "Open", "3DPoly", False)>
    <InlineData("FBK Style Coding", "Close", "3DPoly", True)>
    <InlineData("Generic Connect", "Open", "Spline", False)>
    Public Sub PntDrwAutConnectsThePointsOfACodeWithLinework(Mth As String, Cls As String, Drw As String, Closed As Boolean)
        ' Points 1, 3 and 4 carry the code FENCE, point 4 through the first word of "FENCE GATE";
        ' point 2 is a TREE and is left out.
        PntTest.DrawingWith("1,0,0,10,FENCE", "2,0,10,11,TREE", "3,10,10,12,FENCE", "4,10,20,13,FENCE GATE")
        ' Run twice: with delete-old checked the second run replaces the first run's linework.
        For Run As Integer = 1 To 2
            Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAutoDraw)(Sub() PntTest.Shown(New TorneTix.PntAutoDraw),
                Sub(Frm)
                    Frm.OptGrp.Checked = True : Frm.GrpLst.SelectedItem = "_All Points"
                    Frm.PrcMth.Text = Mth
                    Frm.DelOld.Checked = True
                    ' The grid is cleared, so the single row added below is the only rule.
                    Frm.WrkGrd.Rows.Clear()
                    Dim Row As Integer = Frm.WrkGrd.Rows.Add()
                    For Each Cel As Windows.Forms.DataGridViewCell In Frm.WrkGrd.Rows(Row).Cells
                        ' New cells start as Nothing, and each one gets an empty string before the
                        ' needed columns are set.
                        If Cel.Value Is Nothing Then Cel.Value = ""
                    Next
                    Frm.WrkGrd("ColFlt", Row).Value = False
                    Frm.WrkGrd("ColCod", Row).Value = "FENCE"
                    Frm.WrkGrd("ColDrw", Row).Value = Drw
                    Frm.WrkGrd("ColCls", Row).Value = Cls
                    Frm.WrkGrd("ColLay", Row).Value = "V-FENCE"
                    Frm.Accept.PerformClick()
                End Sub)
            Assert.Empty(Msgs)
        Next
        Dim Crv As Curve = Assert.Single(HostTest.Ents(Of Curve)())
        Assert.Equal("V-FENCE", Crv.Layer)
        Assert.Equal(Closed, Crv.Closed)
        Dim Vtx As New List(Of Point3d)
        Dim Spl As Spline = TryCast(Crv, Spline)
        If Spl IsNot Nothing Then
            ' A spline is checked by its fit points, and a 3D polyline by its vertices, read
            ' inside a transaction.
            For Idx As Integer = 0 To Spl.NumFitPoints - 1 : Vtx.Add(Spl.GetFitPointAt(Idx)) : Next
        Else
            Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
            Using Trn As Transaction = Db.TransactionManager.StartTransaction()
                For Each VId As ObjectId In CType(Crv, Polyline3d) : Vtx.Add(CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d).Position) : Next
            End Using
        End If
        ' Vertices take x from easting, so point 4 at northing 10, easting 20 becomes (20,10,13),
        ' and point 2 does not appear.
        Assert.Equal({New Point3d(0, 0, 10), New Point3d(10, 10, 12), New Point3d(20, 10, 13)}, Vtx)
    End Sub

    <Fact>
    Public Sub PntAddTrvComputesTheTraverseAndPostsItsPointsAndLines()
        PntTest.DrawingWith()
        ' Raw files opened afterwards: a PRJ file's last observation and an SDR22 shot; each as "shot, target, distance".
        Dim Raw As String = IO.Path.Combine(IO.Path.GetTempPath(), "PntTrv" & Process.GetCurrentProcess().Id)
        IO.File.WriteAllLines(Raw & ".prj", {"AC SS", "PN 3", "HZ 90.0000", "DS 50.000"})
        IO.File.WriteAllLines(Raw & ".sdr", {"00NMSDR22", "09F1   1   2  100.0000   90.0000   45.0000CODE"})
        Dim Loaded As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddTraverse)(Sub() PntTest.Shown(New TorneTix.PntAddTraverse),
            Sub(Frm)
                ' Columns: tag, occupied, shot code, angle type, backsight, horizontal angle, vertical angle,
                ' slope distance, instrument and rod heights, stored point, N, E, Z, balanced N, E, Z, description.
                Frm.WrkGrd.Rows.Add(New Object() {True, "", "SP", "", "", "", "", "", "", "", "1", "1000.0004", "2000", "100", "", "", "", "CP"})
                ' Point 2 is a leg from point 1 on azimuth 90 for 100; point 3 is a side shot from
                ' point 2, turned 90 from backsight 1 for 50, with instrument and rod heights both
                ' 1.5.
                Frm.WrkGrd.Rows.Add(New Object() {True, "1", "TR", "AZ", "", "90", "", "100", "0", "0", "2", "", "", "", "", "", "", "TRV"})
                Frm.WrkGrd.Rows.Add(New Object() {True, "2", "SS", "AR", "1", "90", "", "50", "1.5", "1.5", "3", "", "", "", "", "", "", "SHOT"})
                ' CalCrd computes the coordinates before the plot tab posts them.
                Frm.CalCrd.PerformClick()
                CType(Frm.TabPlt.Parent, Windows.Forms.TabControl).SelectedTab = Frm.TabPlt
                Frm.PltBeg.PerformClick()
                For Each Ext As String In {".prj", ".sdr"}
                    HostFileDialog.FileDialogAnswered(Sub() Frm.TbrOpn.PerformClick(), Raw & Ext)
                    For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                        ' After each open, the shot code, stored point and distance of every row
                        ' are recorded, with the distance converted using the invariant culture.
                        If Not Row.IsNewRow Then Loaded.Add(Row.Cells(2).Value & "," & Row.Cells(10).Value & "," & System.Convert.ToDouble(Row.Cells(7).Value, Globalization.CultureInfo.InvariantCulture))
                    Next
                Next
            End Sub)
        ' Point 2 lies 100 east of point 1 at easting 2100, and point 3 lies 50 north of point 2
        ' at northing 1050; elevations stay at 100, since the equal heights cancel and the
        ' vertical angle is blank.
        Assert.Empty(Msgs)
        ' Each open replaces the grid, so the PRJ file gives only shot 3 at 50 and the SDR file
        ' only shot 2 at 100.
        Assert.Equal({"SS,3,50", "SS,2,100"}, Loaded)
        ' The side shot turns a right angle clockwise from the backsight (west), so it runs north.
        Assert.Equal({"1,1000,2000,100,CP", "2,1000,2100,100,TRV", "3,1050,2100,100,SHOT"}, PntTest.Rows())
        ' The grid shows 1050.000; the point stands at the computed 1050.0004.
        Assert.Equal(1050.0004, PntTest.DrawingPoints().First(Function(P) P.Point = "3").Northing, 6)
        Dim Lin As Polyline3d = Assert.Single(HostTest.Ents(Of Polyline3d)())
        ' The traverse linework is one 3D polyline on the Traverse layer.
        Assert.Equal("Traverse", Lin.Layer)
    End Sub

    <Fact>
    Public Sub PntInqTblInsertsThePointTableTemplateFilledWithTheGroup()
        ' The points are added as 2 and then 1, but the table lists them by number.
        PntTest.DrawingWith("2,110,210,11,TREE", "1,100,200,10.5,IP")
        ' The point table template (PntTblStd) comes from the data folder the build ships.
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntInqTable)(Sub() PntTest.Shown(New TorneTix.PntInqTable),
            Sub(Frm)
                Frm.GrpLst.SelectedItem = "_All Points"
                Frm.TitTxt.Text = "Control"
                ' The table's insertion point is queued for the prompt that follows Accept.
                HostTest.Answer("500,500")
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Tab As Table = Assert.Single(HostTest.Ents(Of Table)())
        Dim Txt As New List(Of String)
        For Row As Integer = 0 To Tab.Rows.Count - 1
            ' The first five columns of every row are read as one joined string.
            Txt.Add(String.Join("|", Enumerable.Range(0, 5).Select(Function(Col) Tab.Cells(Row, Col).TextString)))
        Next
        ' The first row holds the title and the second the column headings; the values show four
        ' decimals.
        Assert.Equal({"Control||||", "POINT|NORTHING|EASTING|ELEVATION|DESCRIPTION", "1|100.0000|200.0000|10.5000|IP", "2|110.0000|210.0000|11.0000|TREE"}, Txt)
    End Sub

End Class
