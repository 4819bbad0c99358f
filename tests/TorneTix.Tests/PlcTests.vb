Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>
''' Polyline contour commands (Plc*): lightweight polylines at their elevations, run as their
''' commands call them behind the licence check.
''' </summary>
Public Class PlcTests

    ''' <summary>A square contour of half-side r around the origin at elevation z; its handle.</summary>
    Private Shared Function Ring(r As Double, z As Double) As String
        ' A closed square with side 2r, so its area is 4r²: r = 10 gives 400, 20 gives 1600 and 30
        ' gives 3600.
        Dim Pln As Polyline = LabData.Pline(True, -r, -r, r, -r, r, r, -r, r)
        Pln.Elevation = z
        Return LabData.Add(Pln)
    End Function

    ''' <summary>Each polyline as "elevation layer".</summary>
    Private Shared Function Contours() As List(Of String)
        ' Formatted with the invariant culture, so values such as 110.0002 read the same on any
        ' locale.
        Return HostTest.Ents(Of Polyline)().Select(Function(P) P.Elevation.ToString(Globalization.CultureInfo.InvariantCulture) & " " & P.Layer).ToList()
    End Function

    ''' <summary>A grid's rows, their cells joined by "|".</summary>
    Private Shared Function Cells(grd As DataGridView) As List(Of String)
        ' Empty cells convert to "", so blank columns show up as adjacent "|" separators in the
        ' row strings.
        Return grd.Rows.Cast(Of DataGridViewRow)().Select(Function(R) String.Join("|", R.Cells.Cast(Of DataGridViewCell)().Select(Function(C) System.Convert.ToString(C.Value, Globalization.CultureInfo.InvariantCulture)))).ToList()
    End Function

    <Fact>
    Public Sub PlcSetElvStepsTheElevationsAlongTheFence()
        HostTest.NewDrawing()
        Ring(10, 0) : Ring(20, 0) : Ring(30, 0) : Ring(40, 0)
        ' The fence from (5,0) to (45,0) crosses the rings at x 10, 20, 30 and 40, in that order.
        ' Starting at 96, the elevations step by 2, as the expected list shows.
        HostTest.Answer("5,0", "45,0", "96")
        PlcCmdUtils.SetElevations()
        ' Every fifth interval (a multiple of 10) is a major contour.
        Assert.Equal({"96 CONTMIN", "98 CONTMIN", "100 CONTMAJ", "102 CONTMIN"}, Contours())
    End Sub

    <Fact>
    Public Sub PlcSetElvTakesTheDirectionAndIntervalOptions()
        HostTest.NewDrawing()
        Ring(10, 0) : Ring(20, 0) : Ring(30, 0)
        ' "Direction" reverses the step and "Interval" sets it to 5, so the three rings go 110,
        ' 105, 100.
        HostTest.Answer("Direction", "Interval", "5", "5,0", "35,0", "110")
        PlcCmdUtils.SetElevations()
        Assert.Equal({"110 CONTMIN", "105 CONTMIN", "100 CONTMAJ"}, Contours())
        ' A tenth interval, upward from 99.8: the sums drift off 100 by a hair, yet 100 stays major.
        HostTest.NewDrawing()
        Ring(10, 0) : Ring(20, 0) : Ring(30, 0)
        HostTest.Answer("Interval", "0.1", "5,0", "35,0", "99.8")
        PlcCmdUtils.SetElevations()
        ' Only the layers are compared, since elevations summed from 0.1 steps need not print as
        ' round numbers.
        Assert.Equal({"CONTMIN", "CONTMIN", "CONTMAJ"}, HostTest.Ents(Of Polyline)().Select(Function(P) P.Layer))
    End Sub

    <Fact>
    Public Sub PlcGrpCmdAddsReportsAndUngroupsContours()
        HostTest.NewDrawing()
        Dim Low As String = Ring(30, 98), Mid As String = Ring(20, 100), Top As String = Ring(10, 102)
        ' Adds the three rings, by handle, to a contour group named "Pond".
        HostTest.Answer("Add", "Pond", Low & " " & Mid & " " & Top)
        PlcCmdUtils.ContourGroup()
        ' The "List" report writes each contour's handle, elevation and area to the command line.
        HostTest.Answer("Report", "Pond", "List")
        Dim Rep As String = HostTest.Echoed(Sub() PlcCmdUtils.ContourGroup())
        ' Highest first: handle, elevation, area.
        Assert.Matches(Top & "\s+102\s+400\s+" & Mid & "\s+100\s+1600\s+" & Low & "\s+98\s+3600\s", Rep)
        HostTest.Answer("Ungroup", "Pond")
        PlcCmdUtils.ContourGroup()
        Using Trn As Transaction = HostTest.ModelSpaceIds()(0).Database.TransactionManager.StartTransaction()
            ' Once ungrouped, the group named "DSCG_" plus "Pond" is no longer listed. The
            ' transaction is needed to read the drawing's groups.
            Assert.DoesNotContain("DSCG_Pond", SupExtGroup.GroupList())
        End Using
        ' Ungrouping leaves the contours themselves in place.
        Assert.Equal(3, Contours().Count)
    End Sub

    <Fact>
    Public Sub PlcVolCalTabulatesTheGroupsVolumesAndDrawsTheGraph()
        HostTest.NewDrawing()
        Dim Low As String = Ring(30, 98), Mid As String = Ring(20, 100), Top As String = Ring(10, 102)
        ' At 98 also an island of 100 inside the low contour and a separate pit of 100 beside it: 3600 - 100 + 100.
        Dim Isl As String = Ring(5, 98)
        ' A 10 by 10 square spanning x 40 to 50, outside the low ring, which spans −30 to 30.
        Dim Pit As Polyline = LabData.Pline(True, 40, -5, 50, -5, 50, 5, 40, 5)
        Pit.Elevation = 98
        HostTest.Answer("Add", "Pond", Low & " " & Mid & " " & Top & " " & Isl & " " & LabData.Add(Pit))
        PlcCmdUtils.ContourGroup()
        Dim Rows As New List(Of String)
        HostTest.ShownDriven(New PlcVolumes, Sub(Frm)
                                  Frm.GrpLst.Text = "Pond"
                                  ' The columns are elevation, area, average area, depth,
                                  ' cumulative depth, volume and cumulative volume. For example,
                                  ' 2600 = (3600 + 1600) / 2, and 2 + 2 gives the cumulative depth
                                  ' of 4.
                                  Rows = Cells(Frm.WrkGrd)
                                  ' Answers the insertion-point prompt that the graph button
                                  ' raises, so the graph block lands at (0,200,0).
                                  HostTest.Answer("0,200")
                                  Frm.TbrGra.PerformClick()
                              End Sub)
        ' Average end areas: (3600 + 1600) / 2 * 2 = 5200, then (1600 + 400) / 2 * 2 = 2000.
        Assert.Equal({"98|3600|||||", "100|1600|2600|2|2|5200|5200", "102|400|1000|2|4|2000|7200"}, Rows)
        Assert.Equal(New Point3d(0, 200, 0), HostTest.Ents(Of BlockReference)().Single().Position)
    End Sub

    <Fact>
    Public Sub PlcVolCalTrueVolumeTakesEachSliceAsAFrustum()
        HostTest.NewDrawing()
        Dim Low As String = Ring(30, 98), Mid As String = Ring(20, 100), Top As String = Ring(10, 102)
        HostTest.Answer("Add", "Pond", Low & " " & Mid & " " & Top)
        PlcCmdUtils.ContourGroup()
        Dim Rows As New List(Of String)
        HostTest.ShownDriven(New PlcVolumes, Sub(Frm)
                                  Frm.GrpLst.Text = "Pond"
                                  ' Here the group holds only the three rings, without the island
                                  ' and pit.
                                  Frm.TbrMth.Text = "TrueVolume"
                                  ' In the frustum formula, 2400 = √(3600 × 1600) and 800 = √(1600
                                  ' × 400); each slice is 2 high, hence the factor 2 / 3.
                                  Rows = Cells(Frm.WrkGrd)
                              End Sub)
        ' The pit is a square frustum: 2 / 3 * (3600 + 1600 + 2400), then 2 / 3 * (1600 + 400 + 800).
        Assert.Equal({"98||||", "100|2|2|5066.66666666667|5066.66666666667", "102|2|4|1866.66666666667|6933.33333333333"}, Rows)
    End Sub

    <Fact>
    Public Sub PlcDelIntErasesTheContoursBetweenTheMajorInterval()
        HostTest.NewDrawing()
        ' 110.0002 lies 0.0002 off a multiple of 10, yet it is kept along with 100 while 98 and
        ' 102 are erased.
        Ring(30, 98) : Ring(20, 100) : Ring(10, 102) : Ring(5, 110.0002)
        HostTest.ShownDriven(New PlcIntermediate, Sub(Frm)
                                       HostTest.Answer("ALL")
                                       Frm.SelPol.PerformClick()
                                       Frm.Accept.PerformClick()
                                   End Sub)
        ' The survivors stay on layer "0", where the rings were drawn.
        Assert.Equal({"100 0", "110.0002 0"}, Contours())
    End Sub

    <Fact>
    Public Sub PlcLayIndPutsIndexContoursOnTheMajorLayer()
        HostTest.NewDrawing()
        Ring(30, 98) : Ring(20, 100) : Ring(10, 102)
        HostTest.ShownDriven(New PlcIndexLayer, Sub(Frm)
                                     HostTest.Answer("ALL")
                                     Frm.SelPol.PerformClick()
                                     ' Only the 100 contour falls on the major interval, so only
                                     ' it moves to "INDEX".
                                     Frm.MajLay.Text = "INDEX"
                                     Frm.Accept.PerformClick()
                                 End Sub)
        Assert.Equal({"98 CONTMIN", "100 INDEX", "102 CONTMIN"}, Contours())
    End Sub

    <Fact>
    Public Sub PlcEdtElvWritesTheChangedElevationsBack()
        HostTest.NewDrawing()
        Dim One As String = Ring(10, 102)
        Dim Two As String = Ring(20, 100)
        Dim Rows As New List(Of String)
        HostTest.ShownDriven(New PlcElevEdit, Sub(Frm)
                                   HostTest.Answer("ALL")
                                   Frm.TbrSel.PerformClick()
                                   Rows = Cells(Frm.WrkGrd)
                                   Frm.WrkGrd.ClearSelection()
                                   ' Column 3 of row 0 is the elevation of the first contour, One
                                   ' at 102; adding 5 makes it 107.
                                   Frm.WrkGrd(3, 0).Selected = True
                                   Frm.TbrCmd.Text = "Add"
                                   Frm.TbrVal.Text = "5"
                                   Frm.TbrPrc.PerformClick()
                                   Frm.TbrSav.PerformClick()
                               End Sub)
        ' The rows are handle, area, perimeter and elevation: the perimeter of the square is 8r,
        ' so 80 and 160.
        Assert.Equal({One & "|400|80|102", Two & "|1600|160|100"}, Rows)
        ' The new elevation reaches the drawing only through the save button.
        Assert.Equal({"107 0", "100 0"}, Contours())
    End Sub

    <Fact>
    Public Sub PlcLabElvGivesEachContourALinetypeLabellingItsElevation()
        HostTest.NewDrawing()
        ' The 102.4 contour is labelled "102", as the expected linetype names show.
        Ring(10, 102.4) : Ring(20, 100)
        HostTest.ShownDriven(New PlcElevLabel, Sub(Frm)
                                    HostTest.Answer("ALL")
                                    Frm.SelPol.PerformClick()
                                    Frm.Accept.PerformClick()
                                End Sub)
        Assert.Equal({"102", "100"}, HostTest.Ents(Of Polyline)().Select(Function(P) P.Linetype))
        Using Trn As Transaction = HostTest.ModelSpaceIds()(0).Database.TransactionManager.StartTransaction()
            Dim Ltp As LinetypeTableRecord = CType(Trn.GetObject(HostTest.Ents(Of Polyline)()(0).LinetypeId, OpenMode.ForRead), LinetypeTableRecord)
            Assert.Equal("-----102-----", Ltp.AsciiDescription)
            Assert.Equal(3, Ltp.NumDashes)
        End Using
    End Sub

    ''' <summary>Writes a polyline shapefile (.shp, .dbf) of lines, each x,y pairs, with a numeric ELEV field.</summary>
    Private Shared Sub WriteShp(shp As String, elevs As Double(), ParamArray lines As Double()())
        ' The shapefile's file header and record headers hold big-endian integers, so
        ' BitConverter's bytes are reversed. The rest of the file is written little-endian.
        Dim BE As Func(Of Integer, Byte()) = Function(V) BitConverter.GetBytes(V).Reverse().ToArray()
        Dim Recs As New List(Of Byte())
        For Each Lin In lines
            Using Ms As New IO.MemoryStream(), Bw As New IO.BinaryWriter(Ms)
                Dim Xs = Enumerable.Range(0, Lin.Length \ 2).Select(Function(I) Lin(2 * I)).ToList()
                Dim Ys = Enumerable.Range(0, Lin.Length \ 2).Select(Function(I) Lin(2 * I + 1)).ToList()
                ' Shape type 3 (polyline), followed by the record's bounding box.
                Bw.Write(3) : Bw.Write(Xs.Min()) : Bw.Write(Ys.Min()) : Bw.Write(Xs.Max()) : Bw.Write(Ys.Max())
                ' One part, the point count, and that part's start index 0.
                Bw.Write(1) : Bw.Write(Xs.Count) : Bw.Write(0)
                For I = 0 To Xs.Count - 1 : Bw.Write(Xs(I)) : Bw.Write(Ys(I)) : Next
                Recs.Add(Ms.ToArray())
            End Using
        Next
        Using Bw As New IO.BinaryWriter(IO.File.Create(shp))
            ' File code 9994, followed by five unused integers.
            Bw.Write(BE(9994)) : For I = 1 To 5 : Bw.Write(0) : Next
            ' The file length is counted in 16-bit words: the 100-byte header plus each record's
            ' 8-byte header and content, halved. It is followed by version 1000 and shape type 3.
            Bw.Write(BE((100 + Recs.Sum(Function(R) R.Length + 8)) \ 2)) : Bw.Write(1000) : Bw.Write(3)
            ' The header's bounding box and Z/M ranges are written as zeros.
            For I = 1 To 8 : Bw.Write(0.0) : Next
            For I = 0 To Recs.Count - 1
                ' Record numbers start at 1, and each record's content length is given in 16-bit
                ' words.
                Bw.Write(BE(I + 1)) : Bw.Write(BE(Recs(I).Length \ 2)) : Bw.Write(Recs(I))
            Next
        End Using
        Using Bw As New IO.BinaryWriter(IO.File.Create(IO.Path.ChangeExtension(shp, ".dbf")))
            ' A dBase table follows: header length 65 is 32 bytes of header, one 32-byte field
            ' descriptor and a terminator byte. Record length 11 is a deletion flag plus the
            ' 10-character field.
            Bw.Write(CByte(3)) : Bw.Write(New Byte() {126, 1, 1}) : Bw.Write(elevs.Length) : Bw.Write(CShort(65)) : Bw.Write(CShort(11))
            Bw.Write(New Byte(19) {})
            ' The field name is padded with zeros to 11 bytes, then comes type "N" (numeric) and
            ' four reserved bytes.
            Bw.Write(System.Text.Encoding.ASCII.GetBytes("ELEV".PadRight(11, ChrW(0)))) : Bw.Write(CByte(AscW("N"c))) : Bw.Write(New Byte(3) {})
            ' Field width 10 with 2 decimals, then fourteen reserved bytes.
            Bw.Write(CByte(10)) : Bw.Write(CByte(2)) : Bw.Write(New Byte(13) {})
            ' 13 ends the list of field descriptors.
            Bw.Write(CByte(13))
            For Each Elv In elevs
                ' Each record is a blank deletion flag followed by the value right-aligned in 10
                ' characters, for example "    100.00".
                Bw.Write(System.Text.Encoding.ASCII.GetBytes(" " & Elv.ToString("0.00", Globalization.CultureInfo.InvariantCulture).PadLeft(10)))
            Next
            ' 26 marks the end of the dBase file.
            Bw.Write(CByte(26))
        End Using
    End Sub

    <Fact>
    Public Sub PlcShpRedDrawsTheShapefilesLinesAtTheirElevationsOnTheirLayers()
        HostTest.NewDrawing()
        ' The process id in the name keeps separate test runs from writing the same files.
        Dim Shp As String = IO.Path.Combine(IO.Path.GetTempPath(), "PlcShp" & Process.GetCurrentProcess().Id & ".shp")
        ' Two lines: an L from (0,0) through (50,0) to (50,50) at elevation 100, and a segment at
        ' 110.
        WriteShp(Shp, {100.0, 110.0}, New Double() {0, 0, 50, 0, 50, 50}, New Double() {10, 10, 40, 10})
        Dim Elv As String = ""
        HostTest.ShownDriven(New PlcShapeRead, Sub(Frm)
                                    HostFileDialog.FileDialogAnswered(Sub() Frm.ShpSel.PerformClick(), Shp)
                                    Elv = Frm.ElvLst.Text
                                    Frm.MajLst.Text = "CONTMAJ"
                                    Frm.MinLst.Text = "CONTMIN"
                                    Frm.Accept.PerformClick()
                                End Sub)
        ' The elevation list offers the ELEV field, shown in angle brackets.
        Assert.Equal("<ELEV>", Elv)
        Assert.Equal({"100 CONTMAJ", "110 CONTMIN"}, Contours())
        ' The L's third vertex keeps its X and Y and takes its line's elevation as Z.
        Assert.Equal(New Point3d(50, 50, 100), HostTest.Ents(Of Polyline)()(0).GetPoint3dAt(2))
    End Sub

End Class
