Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Parcel commands (module 2), run behind the licence check as the commands run them.</summary>
Public Class ParTests

    ''' <summary>A closed square polyline with its lower left corner at (x, y), and a text inside naming it.</summary>
    Friend Shared Function Square(x As Double, y As Double, side As Double, Optional name As String = Nothing) As ObjectId
        ' Corners go in counterclockwise order from (x, y): east, north, west and back. Square(0,
        ' 0, 100) gives (0,0), (100,0), (100,100), (0,100). The report tests depend on this order:
        ' they expect "CounterClockwise" and a first bearing of N 90-00-00 E.
        Dim Pln As New Polyline()
        Pln.AddVertexAt(0, New Point2d(x, y), 0, 0, 0)
        Pln.AddVertexAt(1, New Point2d(x + side, y), 0, 0, 0)
        Pln.AddVertexAt(2, New Point2d(x + side, y + side), 0, 0, 0)
        Pln.AddVertexAt(3, New Point2d(x, y + side), 0, 0, 0)
        ' Closing adds the fourth side back to the first vertex without a fifth vertex. For side
        ' 100 the area is 100 × 100 = 10000 and the perimeter is 4 × 100 = 400, the figures the
        ' reports expect.
        Pln.Closed = True
        ' The id returned is the polyline's, even when a text is also added.
        Dim PlnOid As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        ' The text sits at the square's centre with height 1, so it lies well inside the boundary,
        ' where Convert in "Text" mode looks for a parcel name.
        If name IsNot Nothing Then CadHost.HostCommands.AddToModelSpace(New DBText() With {.Position = New Point3d(x + side / 2, y + side / 2, 0), .Height = 1, .TextString = name})
        Return PlnOid
    End Function

    ''' <summary>The parcel names, read in a transaction as the commands read them.</summary>
    Friend Shared Function ParcelNames() As List(Of String)
        ' Parcels.List is read inside a transaction, as the commands read it. The list is taken
        ' before the commit and returned after it.
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Lst As List(Of String) = Parcels.List()
            Trn.Commit()
            Return Lst
        End Using
    End Function

    <Fact>
    Public Sub ConvertMakesParcelsNamedByTheTextInside()
        ' Each test starts from a new drawing. The model space counts and the Ids(1) lookups below
        ' rely on holding only what the test adds.
        HostTest.NewDrawing()
        Square(0, 0, 100, "12")
        Square(100, 0, 100, "7")
        ' The answers are queued for the command's prompts in the order it asks: the selection
        ' "ALL", then the naming mode "Text".
        HostTest.Answer("ALL", "Text")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.Convert())
        Assert.Contains("Total of (2) Parcels Created.", Out)
        ' The squares were drawn 12 first, yet the expected list has 7 ahead of 12.
        Assert.Equal(New List(Of String) From {"7", "12"}, ParcelNames())
    End Sub

    <Fact>
    Public Sub BreakAllBreaksCrossingLinesAtTheirCrossing()
        HostTest.NewDrawing()
        ' The two diagonals of the 10 by 10 box cross at (5,5).
        CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(0, 0, 0), New Point3d(10, 10, 0)))
        CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(0, 10, 0), New Point3d(10, 0, 0)))
        HostTest.Answer("ALL")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.BreakAll())
        ' Each line is cut once at the crossing, so 2 objects become 4 segments. Each runs from a
        ' box corner to (5,5) and is 5√2 ≈ 7.07 long.
        Assert.Contains("Total of (2) Objects Broken Into (4) Segments.", Out)
        Dim Lens As New List(Of Double)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Oid As ObjectId In HostTest.ModelSpaceIds()
                ' The assignment to Line holds only if the break leaves nothing but lines in model
                ' space.
                Dim Lin As Line = Trn.GetObject(Oid, OpenMode.ForRead)
                Lens.Add(Lin.Length)
                ' Every segment must have the crossing point as one of its ends.
                Assert.True(Lin.StartPoint.IsEqualTo(New Point3d(5, 5, 0)) OrElse Lin.EndPoint.IsEqualTo(New Point3d(5, 5, 0)))
            Next
            Trn.Commit()
        End Using
        ' Four entities in all means the two original lines are not kept beside their segments.
        Assert.Equal(4, Lens.Count)
    End Sub

    <Fact>
    Public Sub DeedEntryDrawsTheCoursesAndMakesTheParcel()
        HostTest.NewDrawing()
        ' The start point is x 1000, y 2000. The courses are north 100, east 50 and south 100,
        ' ending at (1050,2000), 50 from the start, which gives the 50.0000 misclosure. "C" closes
        ' the figure and "D1" names it, making a 50 by 100 rectangle: area 5000, perimeter 300.
        HostTest.Answer("1000,2000", "N 00-00-00 E", "100", "N 90-00-00 E", "50", "S 00-00-00 E", "100", "C", "D1")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.DeedEntry())
        Assert.Contains("Misclosure: 50.0000", Out)
        Assert.Contains("Parcel [D1] Created.", Out)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Inf As Parcels.ParcelInfo = Parcels.GetData("D1")
            Assert.True(Inf.ValPar)
            Assert.Equal(5000.0, Inf.AreVal, 6)
            Assert.Equal(300.0, Inf.PerVal, 6)
            ' Vertex 1 is the end of the first course: north 100 from (1000,2000) gives
            ' (1000,2100).
            Assert.True(Inf.PlnObj.GetPoint3dAt(1).IsEqualTo(New Point3d(1000, 2100, 0)))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub SetbackOffsetsDrawsTheSetbackInside()
        HostTest.NewDrawing()
        Square(0, 0, 100)
        ' "10" is the setback distance. The 100 square offset inward by 10 on every side leaves 80
        ' × 80 = 6400.
        HostTest.Answer("ALL", "10")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.SetbackOffsets())
        Assert.Contains("Total of (1) Setbacks Drawn.", Out)
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        ' Model space holds the square and one setback. Ids(1) is taken as the setback, the entity
        ' added second.
        Assert.Equal(2, Ids.Count)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Ofs As Polyline = Trn.GetObject(Ids(1), OpenMode.ForRead)
            Assert.Equal(6400.0, Ofs.Area, 6)
            Trn.Commit()
        End Using
    End Sub

    ''' <summary>Two parcels, 12 and 7, made by ParCnvObj from closed polylines and the texts inside.</summary>
    Friend Shared Sub TwoParcels()
        ' The squares, texts and answers match the Convert test, giving parcels "7" and "12". The
        ' caller starts the new drawing first.
        Square(0, 0, 100, "12")
        Square(100, 0, 100, "7")
        HostTest.Answer("ALL", "Text")
        HostTest.Echoed(Sub() ParCmdUtils.Convert())
    End Sub

    <Fact>
    Public Sub DetailReportListsTheVerticesAndCoursesOfTheFirstParcel()
        HostTest.NewDrawing()
        TwoParcels()
        Dim Parcel As String = Nothing, Html As String = Nothing
        ' The first action shows the modal dialog and the second works on the open form. The test
        ' expects the returned message list to be empty.
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of ParDetReport)(
            Sub() HostTest.WithPagesLoaded(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParDetReport)),
            Sub(Frm)
                ' Index 1 holds "12", so "7" comes first in the dialog's list.
                Frm.ParLst.SelectedIndex = 1
                Parcel = Frm.ParLst.Text
                ' The HTML is read from tempfile.htm in the temp folder right after the selection,
                ' so the report must have written it by then.
                Html = IO.File.ReadAllText(IO.Path.GetTempPath() & "tempfile.htm")
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("12", Parcel)
        ' Parcel 12 runs counterclockwise from (0,0): east 100, north 100, west 100, south 100.
        Assert.Contains("Area:&nbsp;</font></td><td><font face='Arial' size='2'>&nbsp;10000&nbsp;", Html)
        Assert.Contains("CounterClockwise", Html)
        ' The pattern finds bearings written with HTML entities for degree, minute and second
        ' marks. Swapping the entities for dashes gives the same "N 90-00-00 E" form the deed
        ' entry takes.
        Dim Brgs As List(Of String) = System.Text.RegularExpressions.Regex.Matches(Html, "[NS] \d\d&#176;\d\d&#39;\d\d&quot; [EW]").Cast(Of System.Text.RegularExpressions.Match).Select(Function(M) M.Value.Replace("&#176;", "-").Replace("&#39;", "-").Replace("&quot;", "")).ToList()
        ' From (0,0) the sides run east (N 90 E), north (N 00 E), west (N 90 W) and south (S 00
        ' E).
        Assert.Equal(New List(Of String) From {"N 90-00-00 E", "N 00-00-00 E", "N 90-00-00 W", "S 00-00-00 E"}, Brgs)
    End Sub


    <Fact>
    Public Sub SummaryReportListsEachParcelAndTheTotals()
        HostTest.NewDrawing()
        TwoParcels()
        Dim Rows As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of ParSumReport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParSumReport),
            Sub(Frm)
                For Each Row As DataGridViewRow In Frm.RepGrd.Rows
                    ' Cell values are joined with "|", so an empty cell shows as an empty field
                    ' between bars.
                    Rows.Add(String.Join("|", Row.Cells.Cast(Of DataGridViewCell).Select(Function(C) System.Convert.ToString(C.Value))))
                Next
            End Sub)
        Assert.Empty(Msgs)
        ' Each row holds name, an empty description, area 10000, perimeter 400, direction and an
        ' object count of 2. The {SUM} row adds the areas to 20000 and perimeters to 800, leaving
        ' direction and count blank.
        Assert.Equal(New List(Of String) From {"7||10000|400|CounterClockwise|2", "12||10000|400|CounterClockwise|2", "{SUM}||20000|800||"}, Rows)
    End Sub


    <Fact>
    Public Sub ManagerMakesNumberedParcelsFromSelectedPolylinesAndSavesTheirProperties()
        HostTest.NewDrawing()
        Square(0, 0, 100)
        Square(100, 0, 100)
        Dim Names As New List(Of String), Props As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of ParManager)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParManager),
            Sub(Frm)
                ' Numbering, padding and labels are turned on, with prefix "LOT-" and start "7".
                ' Padded to four digits, the squares become LOT-0007 and LOT-0008.
                Frm.PlnNum.Checked = True : Frm.PlnPad.Checked = True : Frm.PlnLbl.Checked = True
                Frm.PlnPre.Text = "LOT-" : Frm.PlnBeg.Text = "7"
                ' The answer is queued before the click because the selection prompt comes from
                ' the PlnSel button.
                HostTest.Answer("ALL")
                Frm.PlnSel.PerformClick()
                Frm.PlnPrc.PerformClick()
                For Each Row As DataGridViewRow In Frm.ParGrd.Rows
                    Names.Add(Row.Cells(0).Value & "|" & Row.Cells(1).Value)
                Next
                ' Clearing the selection, selecting row 1 and moving the current cell there makes
                ' LOT-0008 the parcel whose properties PrpSav stores.
                Frm.ParGrd.ClearSelection()
                Frm.ParGrd.Rows(1).Selected = True
                Frm.ParGrd.CurrentCell = Frm.ParGrd.Item(0, 1)
                Frm.PrpGrd.Rows.Add(New Object() {"Owner", "Smith"})
                Frm.PrpSav.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Each parcel holds its polyline and the MText label made for it.
        Assert.Equal(New List(Of String) From {"LOT-0007|2", "LOT-0008|2"}, Names)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Only the parcel selected when saving gets the "Owner" entry; LOT-0007 keeps an empty
            ' extended set.
            Assert.Equal("Smith", Parcels.GetExtended("LOT-0008")("Owner"))
            Assert.Empty(Parcels.GetExtended("LOT-0007"))
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>The legal writer's description of parcel 12, with its default templates.</summary>
    Friend Const Parcel12Legal As String = "Beginning at a point having coordinates of N:0.00, E:0.00; thence with a bearing of N 90°00'00"" E a distance of 100.00 feet to a point; thence with a bearing of N 0°00'00"" E a distance of 100.00 feet to a point; thence with a bearing of N 90°00'00"" W a distance of 100.00 feet to a point; thence with a bearing of S 0°00'00"" E a distance of 100.00 feet to the point of beginning.; containing 10000.00 square feet or 0.230 acres."

    <Fact>
    Public Sub LegalWriterDescribesTheSelectedParcel()
        HostTest.NewDrawing()
        TwoParcels()
        ' A multileader's text at parcel 7's south east corner (leader 0) describes that corner.
        Dim Mld As New MLeader()
        ' One leader line starts at (200,0), the south-east corner of parcel 7, whose square spans
        ' x 100 to 200.
        Mld.AddLeaderLine(Mld.AddLeader())
        Mld.AddFirstVertex(0, New Point3d(200, 0, 0)) : Mld.AddLastVertex(0, New Point3d(210, 10, 0))
        Mld.MText = New MText() With {.Contents = "IRON PIN"}
        CadHost.HostCommands.AddToModelSpace(Mld)
        Dim Desc As String = Nothing
        Dim Desc7 As String = Nothing
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of ParLegWriter)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParLegWriter),
            Sub(Frm)
                ' Selecting an item fills RtfBox with that parcel's description.
                Frm.ParLst.SelectedItem = "12"
                ' A written line stays through a look at the configuration editor and back.
                Frm.RtfBox.AppendText(" Subject to easements of record.")
                ' The first click leaves for the configuration editor and the second comes back.
                ' The appended sentence must survive the round trip.
                Frm.ActMod.PerformClick()
                Frm.ActMod.PerformClick()
                Desc = Frm.RtfBox.Text
                ' Switching to "7" replaces the text. The leader's "IRON PIN" names the corner at
                ' (200,0) in place of a plain point.
                Frm.ParLst.SelectedItem = "7"
                Desc7 = Frm.RtfBox.Text
            End Sub)
        Assert.Empty(Msgs)
        ' Parcel 12 is 10000 square feet, and 10000 / 43560 ≈ 0.230 acres, as the constant states.
        Assert.Contains(Parcel12Legal, Desc)
        Assert.EndsWith(" Subject to easements of record.", Desc)
        Assert.Contains("feet to a IRON PIN;", Desc7)
    End Sub


    <Fact>
    Public Sub LegalReaderReadsBackTheWrittenDescriptionAndDrawsIt()
        HostTest.NewDrawing()
        Dim Rows As New List(Of String)
        Dim Out As String = Nothing
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of ParLegReader)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParLegReader),
            Sub(Frm)
                ' The reader is given the text the writer produced for parcel 12.
                Frm.DesRaw.Text = Parcel12Legal
                Frm.PrcTxt.PerformClick()
                For Each Row As DataGridViewRow In Frm.WrkGrd.Rows
                    Rows.Add(String.Join("|", Row.Cells.Cast(Of DataGridViewCell).Select(Function(C) System.Convert.ToString(C.Value))))
                Next
                Out = HostTest.Echoed(Sub() Frm.DrwRes.PerformClick())
            End Sub)
        Assert.Empty(Msgs)
        ' Each row holds bearing, distance, a blank, northing, easting and label. The beginning
        ' lands at northing 5000, easting 10000. The courses then move easting to 10100, northing
        ' to 5100, easting back to 10000 and northing back to 5000, the point of beginning.
        Assert.Equal(New List(Of String) From {"|||5000|10000|POB", "N900000E|100||5000|10100|POINT", "N000000E|100||5100|10100|POINT",
                                               "N900000W|100||5100|10000|POINT", "S000000E|100||5000|10000|POINT OF BEGINNING."}, Rows)
        ' The drawn square has area 100 × 100 = 10000 and length 400.
        Assert.Contains("DS> Polyline Drawn, Area: 10000.000, Length: 400.000", Out)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Pln As Polyline = Trn.GetObject(HostTest.ModelSpaceIds().Single(), OpenMode.ForRead)
            ' Vertex 2 is at x 10100, y 5100, so the easting is drawn as x and the northing as y.
            Assert.True(Pln.GetPoint3dAt(2).IsEqualTo(New Point3d(10100, 5100, 0)))
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>Parcels 12 and 7 written to a shapefile by ParShpWrt, parcel 12 with an owner stored as extended data.</summary>
    Friend Shared Function WriteParcelShapes(shpFil As String) As String
        TwoParcels()
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The owner is stored on "12" under "Owner Name" and the description on "7", so both
            ' kinds of data reach the file. The shape tests read the owner back under the field
            ' "OWNERNAME".
            Parcels.SetExtended("12", New Dictionary(Of String, String) From {{"Owner Name", "Smith"}})
            Parcels.DescPut("7", "Corner lot")
            Trn.Commit()
        End Using
        ' The echoed command output is returned so callers can check the "Parcels Written" count.
        Return HostTest.Echoed(
            Sub()
                Dim Msgs As List(Of String) = HostTest.WhileShown(Of ParShapeWrite)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParShapeWrite),
                    Sub(Frm)
                        Frm.ExtTog.Checked = True
                        Frm.OutFil.Text = shpFil
                        Frm.Accept.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
    End Function

    <Fact>
    Public Sub ShapeWriteWritesEachParcelAsAPolygonWithItsData()
        HostTest.NewDrawing()
        Dim ShpFil As String = IO.Path.Combine(TempDir(), "parcels.shp")
        Assert.Contains("DS> Parcels Written: 2", WriteParcelShapes(ShpFil))
        Using Shp As New ShapeFile
            Shp.Open(ShpFil)
            Assert.Equal(ShapeSupport.ShapeType.Polygon, Shp.FileType)
            Assert.Equal(2, CInt(Shp.Count))
            ' Record 1 is parcel 12 and record 0 is parcel 7, the same order as the parcel list.
            Dim Dat As Dictionary(Of String, String) = Shp.ReadData(1)
            Assert.Equal("12", Dat("NAME").Trim)
            Assert.Equal("Smith", Dat("OWNERNAME").Trim)
            ' The area field is parsed with the invariant culture, so the check does not depend on
            ' the machine's decimal separator.
            Assert.Equal(10000.0, Double.Parse(Dat("AREA"), Globalization.CultureInfo.InvariantCulture))
            Assert.Equal("Corner lot", Shp.ReadData(0)("DESC").Trim)
            ' The single ring holds the four corners plus the first repeated to close it. It is
            ' clockwise, the outer ring direction shapefiles use, although the polyline was drawn
            ' counterclockwise.
            Dim Ring As List(Of Point3d) = Shp.ReadPoints(1).Single()
            Assert.Equal(5, Ring.Count)
            Assert.True(SupExtPoint3d.Clockwise(Ring))
        End Using
    End Sub

    <Fact>
    Public Sub ShapeReadMakesParcelsOfTheWrittenPolygons()
        HostTest.NewDrawing()
        Dim ShpFil As String = IO.Path.Combine(TempDir(), "parcels.shp")
        WriteParcelShapes(ShpFil)
        ' A second new drawing leaves the names 7 and 12 free, so both polygons are read in.
        HostTest.NewDrawing()
        Dim Out As String = HostTest.Echoed(
            Sub()
                Dim Msgs As List(Of String) = HostTest.WhileShown(Of ParShapeRead)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParShapeRead),
                    Sub(Frm)
                        Frm.ExtTog.Checked = True
                        Frm.ShpFil.Text = ShpFil
                        Frm.Accept.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
        Assert.Contains("DS> Parcels Read: 2, Existing Names Skipped: 0", Out)
        Assert.Equal(New List(Of String) From {"7", "12"}, ParcelNames())
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Inf As Parcels.ParcelInfo = Parcels.GetData("12", True)
            Assert.Equal(10000.0, Inf.AreVal, 6)
            ' The read polygons are placed on the "Parcels" layer.
            Assert.Equal("Parcels", Inf.PlnObj.Layer)
            Assert.Equal("Smith", Inf.ExtDat("OWNERNAME").Trim)
            Assert.Equal("Corner lot", Parcels.GetData("7").DesVal)
            Trn.Commit()
        End Using
    End Sub


    <Fact>
    Public Sub ConvertNumbersFromTheStartGivenSkippingOpenPolylinesAndTakenNames()
        HostTest.NewDrawing()
        Square(0, 0, 100)
        Dim Opn As New Polyline()
        ' Three vertices without Closed, so Convert must skip it.
        Opn.AddVertexAt(0, New Point2d(200, 0), 0, 0, 0) : Opn.AddVertexAt(1, New Point2d(300, 0), 0, 0, 0) : Opn.AddVertexAt(2, New Point2d(300, 100), 0, 0, 0)
        Dim OpnOid As ObjectId = CadHost.HostCommands.AddToModelSpace(Opn)
        Square(400, 0, 100)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The name "6" is taken before Convert runs.
            Parcels.AddByName("6")
            Trn.Commit()
        End Using
        ' In Number mode from 5, the first square becomes "5" and the open polyline is skipped.
        ' The square at x 400 would be "6", which exists, so it is skipped too and only one parcel
        ' is made.
        HostTest.Answer("ALL", "Number", "5")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.Convert())
        Assert.Contains("DS> Polyline [" & OpnOid.Handle.ToString() & "] Is Not Closed, Skipped.", Out)
        Assert.Contains("DS> Parcel [6] Already Exists, Skipped.", Out)
        Assert.Contains("DS> Total of (1) Parcels Created.", Out)
        Assert.Equal(New List(Of String) From {"5", "6"}, ParcelNames())
        ' The next run offers the number after the last one used.
        HostTest.Answer("ALL", "", "")
        Out = HostTest.Echoed(Sub() ParCmdUtils.Convert())
        Assert.Equal(New List(Of String) From {"5", "6", "7", "8"}, ParcelNames())
    End Sub

    <Fact>
    Public Sub DeedEntryTakesBackACourseAndClosesOnTheBeginning()
        HostTest.NewDrawing()
        ' The start point is 1000,2000, then north 100. "NORTH" is rejected as a bearing. East 999
        ' is taken back by "U". East 50, south 100 and west 50 return to the start. The two blanks
        ' end the entry without naming a parcel.
        HostTest.Answer("1000,2000", "N 00-00-00 E", "100", "NORTH", "N 90-00-00 E", "999", "U",
                        "N 90-00-00 E", "50", "S 00-00-00 E", "100", "N 90-00-00 W", "50", "", "")
        Dim Out As String = HostTest.Echoed(Sub() ParCmdUtils.DeedEntry())
        Assert.Contains("DS> Bearing Not Understood !!!", Out)
        ' The length is 100 + 50 + 100 + 50 = 300. With zero misclosure the precision ratio 300/0
        ' is shown as Infinity.
        Assert.Contains("DS> Length: 300.000  Misclosure: 0.0000  Precision: 1/Infinity", Out)
        Assert.Empty(ParcelNames())
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The last course ends on the beginning, so the boundary closes there with four vertices.
            Dim Pln As Polyline = Trn.GetObject(HostTest.ModelSpaceIds().Single(), OpenMode.ForRead)
            Assert.True(Pln.Closed)
            ' The last course ends on the first vertex, so the closed boundary keeps four
            ' vertices: a 50 by 100 rectangle with area 5000.
            Assert.Equal(4, Pln.NumberOfVertices)
            Assert.Equal(5000.0, Pln.Area, 6)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ShapeReadKeepsParcelsThatExistAndSkipsTheirPolygons()
        HostTest.NewDrawing()
        Dim ShpFil As String = IO.Path.Combine(TempDir(), "parcels.shp")
        WriteParcelShapes(ShpFil)
        ' The file is read into the same drawing that already holds 7 and 12, so the model space
        ' count is taken first for comparison.
        Dim Count As Integer = HostTest.ModelSpaceIds().Count
        Dim Out As String = HostTest.Echoed(
            Sub()
                HostTest.WhileShown(Of ParShapeRead)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParShapeRead),
                    Sub(Frm)
                        Frm.ShpFil.Text = ShpFil
                        Frm.Accept.PerformClick()
                    End Sub)
            End Sub)
        Assert.Contains("DS> Parcels Read: 0, Existing Names Skipped: 2", Out)
        ' Both names exist, so no polygon is added.
        Assert.Equal(Count, HostTest.ModelSpaceIds().Count)
    End Sub

    <Fact>
    Public Sub SummaryReportGoesToExcel()
        HostTest.NewDrawing()
        TwoParcels()
        HostTest.WhileShown(Of ParSumReport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParSumReport),
            Sub(Frm) Frm.TbrExl.PerformClick())
        Dim ExlApp As OfficeStandIn.Excel.Application = OfficeStandIn.Excel.Application.Running.Last()
        Dim CsvFil As String = IO.Path.Combine(TempDir(), "summary.csv")
        ' Quit runs in Finally so the spreadsheet application is closed even if the save throws.
        Try
            ExlApp.ActiveWorkbook.SaveAs(CsvFil, 6)
        Finally
            ExlApp.Quit()
        End Try
        ' The saved sheet starts with a header row, followed by the same rows and {SUM} totals as
        ' the grid.
        Assert.Equal({"Parcel,Description,Area,Perimeter,Direction,Objects", "7,,10000,400,CounterClockwise,2",
                      "12,,10000,400,CounterClockwise,2", "{SUM},,20000,800,,"}, IO.File.ReadAllLines(CsvFil))
    End Sub


    <Fact>
    Public Sub LegalWriterSendsTheDescriptionToWord()
        HostTest.NewDrawing()
        TwoParcels()
        HostTest.WhenIdle(Of ParLegWriter)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New ParLegWriter),
            Sub(Frm)
                Frm.ParLst.SelectedItem = "12"
                Frm.TbrWrd.PerformClick()
            End Sub)
        Dim WrdApp As OfficeStandIn.Word.Application = OfficeStandIn.Word.Application.Running.Last()
        ' Quit sits in Finally so a failed assertion still closes the word processor.
        Try
            Assert.True(WrdApp.Visible)
            Assert.Contains(Parcel12Legal, WrdApp.ActiveDocument.Content.Text)
        Finally
            WrdApp.Quit()
        End Try
    End Sub

End Class
