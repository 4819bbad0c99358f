Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Point file jobs: convert, combine, compare files, driven through their dialogs.</summary>
Public Class PntFileTests

    <Fact>
    Public Sub PntFilCnvWritesEachFileInTheChosenFormatBesideIt()
        HostTest.NewDrawing()
        ' A space-separated file with columns for number, northing, easting, elevation and
        ' description.
        Dim SrcNam As String = HostTest.TempFile("field.txt", "1 5000 3000 101.5 CURB", "2 5010 3010 102 IP")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileConvert)(
            Sub() PntTest.Shown(New TorneTix.PntFileConvert),
            Sub(Frm)
                ' FileDialogAnswered clicks the add button and answers the file dialog that the
                ' click opens with the given name.
                HostFileDialog.FileDialogAnswered(Sub() Frm.PrcAdd.PerformClick(), SrcNam)
                ' The output format is chosen by its list text.
                Frm.ExpFmt.SelectedItem = "Microsoft Excel OpenXML Spreadsheet (*.xlsx)"
                Frm.Accept.PerformClick()
            End Sub)
        ' An empty list means the run showed no message box.
        Assert.Empty(Msgs)
        ' The converted file sits beside the source under the same name with the new extension,
        ' and reading it back through the same reader must return the source's values.
        Dim Pts As List(Of TorneTix.SurveyPoint) = TorneTix.PointSupport.PntFileRead(IO.Path.ChangeExtension(SrcNam, ".xlsx"))
        Assert.Equal({"1|5000|3000|101.5|CURB", "2|5010|3010|102|IP"},
                     Pts.Select(Function(P) String.Join("|", P.Point, P.Northing, P.Easting, P.Elevation, P.RawDescription)))
    End Sub

    <Fact>
    Public Sub PntFilCmbMergesFilesByPointNumberTheLaterFileWinning()
        HostTest.NewDrawing()
        Dim OneNam As String = HostTest.TempFile("one.txt", "1,100,200,10,A", "2,110,210,11,B")
        ' Point 2 is in both files, and the second file's values for it differ in every field.
        Dim TwoNam As String = HostTest.TempFile("two.txt", "2,111,211,12,B2", "3,120,220,13,C")
        Dim OutNam As String = IO.Path.Combine(IO.Path.GetDirectoryName(OneNam), "all.txt")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileCombine)(
            Sub() PntTest.Shown(New TorneTix.PntFileCombine),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.PrcAdd.PerformClick(), OneNam)
                HostFileDialog.FileDialogAnswered(Sub() Frm.PrcAdd.PerformClick(), TwoNam)
                Frm.OutFil.Text = OutNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Point 2 takes the second file's values, and each point appears once, in the order first
        ' met.
        Assert.Equal({"1,100,200,10,A", "2,111,211,12,B2", "3,120,220,13,C"}, IO.File.ReadAllLines(OutNam))
    End Sub

    <Fact>
    Public Sub PntFilCmbReverseTurnsTheListOverSoTheFirstFileWins()
        HostTest.NewDrawing()
        Dim OneNam As String = HostTest.TempFile("one.txt", "1,100,200,10,A", "2,110,210,11,B")
        Dim TwoNam As String = HostTest.TempFile("two.txt", "2,111,211,12,B2", "3,120,220,13,C")
        Dim OutNam As String = IO.Path.Combine(IO.Path.GetDirectoryName(OneNam), "rev.txt")
        Dim Names As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileCombine)(
            Sub() PntTest.Shown(New TorneTix.PntFileCombine),
            Sub(Frm)
                HostFileDialog.FileDialogAnswered(Sub() Frm.PrcAdd.PerformClick(), OneNam)
                HostFileDialog.FileDialogAnswered(Sub() Frm.PrcAdd.PerformClick(), TwoNam)
                ' The reverse button turns the file list over, so one.txt is read last.
                Frm.OrdRev.PerformClick()
                ' The first grid column holds the file names, collected to check the new order.
                For Each Row As Windows.Forms.DataGridViewRow In Frm.PrcGrd.Rows : Names.Add(CStr(Row.Cells(0).Value)) : Next
                Frm.OutFil.Text = OutNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"two.txt", "one.txt"}, Names)
        ' Read as two.txt and then one.txt, the points come out in the order first met (2, 3, then
        ' 1), but point 2 carries one.txt's values 110,210,11,B because that file is read last.
        Assert.Equal({"2,110,210,11,B", "3,120,220,13,C", "1,100,200,10,A"}, IO.File.ReadAllLines(OutNam))
    End Sub

    <Fact>
    Public Sub PntFilCmpListsTheDifferencesBetweenTwoFiles()
        HostTest.NewDrawing()
        Dim PriNam As String = HostTest.TempFile("pri.txt", "1,100,200,10,A", "2,110,210,11,B")
        ' Point 1 is equal in both files, point 2 moves 3 north, 4 east and 0.5 up, and point 9 is
        ' only in the secondary file.
        Dim SecNam As String = HostTest.TempFile("sec.txt", "1,100,200,10,A", "2,113,214,11.5,B", "9,1,2,3,X")
        Dim Rows As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileCompare)(
            Sub() PntTest.Shown(New TorneTix.PntFileCompare),
            Sub(Frm)
                Frm.PriFil.Text = PriNam : Frm.SecFil.Text = SecNam
                ' The reported values below carry three decimals, following RepDec.
                Frm.CmpDec.Text = "2" : Frm.RepDec.Text = "3"
                Frm.Process.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows
                    Rows.Add(String.Join("|", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell).Select(Function(C) CStr(C.Value))))
                Next
            End Sub)
        Assert.Empty(Msgs)
        ' For point 2, the columns after both coordinate sets give the easting change 4, the
        ' northing change 3, the elevation change 0.5, the bearing atan(4/3) = 53°07'48" from
        ' north and the slope distance √(3² + 4² + 0.5²) = √25.25 ≈ 5.025; point 1 has empty
        ' difference columns and point 9 empty primary columns.
        Assert.Equal({"1|100.000|200.000|10.000|100.000|200.000|10.000|||||",
                      "2|110.000|210.000|11.000|113.000|214.000|11.500|4.000|3.000|0.500|53" & ChrW(176) & "07'48""|5.025",
                      "9||||1.000|2.000|3.000|||||"}, Rows)
    End Sub

    <Fact>
    Public Sub PntFilCmpReportsAnUnreadablePrimaryFile()
        HostTest.NewDrawing()
        Dim Msgs As New List(Of String)
        HostTest.WhileShown(Of TorneTix.PntFileCompare)(
            Sub() PntTest.Shown(New TorneTix.PntFileCompare),
            Sub(Frm)
                ' A temp-folder path that is not expected to exist makes the primary read fail.
                Frm.PriFil.Text = IO.Path.Combine(IO.Path.GetTempPath(), "no-such-file.txt")
                ' Answered collects the texts of the message boxes shown while the click runs.
                Msgs = HostTest.Answered(Sub() Frm.Process.PerformClick())
            End Sub)
        ' Exactly one message appears, and none follows for the secondary file.
        Assert.Equal({"MapWorks: Error Reading Primary File"}, Msgs)
    End Sub


    <Fact>
    Public Sub PntFilTxtReadsChosenFieldsOfADelimitedFileAndSavesAPointFile()
        HostTest.NewDrawing()
        ' A comma-separated file with one header row; its last row has a sixth field after the
        ' code.
        Dim SrcNam As String = HostTest.TempFile("shots.csv", "East,North,Elev,Id,Code", "3000.5,5000.25,101.5,7,CURB", "3010,5010,102,8,IP,GATE")
        Dim OutNam As String = IO.Path.Combine(IO.Path.GetDirectoryName(SrcNam), "shots.txt")
        Dim Notes As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileText)(
            Sub() PntTest.Shown(New TorneTix.PntFileText),
            Sub(Frm)
                Frm.PriFil.Text = SrcNam
                Frm.Open.PerformClick()
                ' Opening the file sets the comma type by itself.
                Assert.True(Frm.TypCom.Checked)
                Frm.HdrIgn.Text = "1"
                ' Field numbers count from 1: Id gives the number, North the northing, East the
                ' easting, Elev the elevation and Code the description.
                Frm.PntFld.Text = "4" : Frm.NorFld.Text = "2" : Frm.EasFld.Text = "1" : Frm.ElvFld.Text = "3" : Frm.DesFld.Text = "5"
                Frm.Process.PerformClick()
                ' The file is saved from the first result, which was taken with description field
                ' 5.
                HostFileDialog.FileDialogAnswered(Sub() Frm.Save.PerformClick(), OutNam)
                ' A description field past the end of a shorter row gives that row no description.
                Frm.DesFld.Text = "6"
                Frm.Process.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows : Notes.Add(CStr(Row.Cells(4).Value)) : Next
            End Sub)
        Assert.Empty(Msgs)
        ' The header row is skipped, and the last row's sixth field does not enter its
        ' description.
        Assert.Equal({"7,5000.25,3000.5,101.5,CURB", "8,5010,3010,102,IP"}, IO.File.ReadAllLines(OutNam))
        Assert.Equal({"", "GATE"}, Notes)
    End Sub

    <Theory>
    <InlineData("20", "101.50", "102.00")>
    <InlineData("", "0.00", "0.00")>
    Public Sub PntFilTxtCutsFixedWidthColumnsAndNumbersRowsWithoutAPointColumn(ElvBeg As String, Elv1 As String, Elv2 As String)
        HostTest.NewDrawing()
        ' Each line is 27 characters long: northing in characters 1 to 9, easting in 10 to 19,
        ' elevation in 20 to 27.
        Dim SrcNam As String = HostTest.TempFile("fixed.prn", "  5000.25   3000.50  101.50", "  5010.00   3010.00  102.00")
        Dim Rows As New List(Of String)
        HostTest.WhileShown(Of TorneTix.PntFileText)(
            Sub() PntTest.Shown(New TorneTix.PntFileText),
            Sub(Frm)
                Frm.PriFil.Text = SrcNam
                Frm.Open.PerformClick()
                Assert.True(Frm.TypSpc.Checked)
                Frm.HdrIgn.Text = "0"
                ' No start column is given for the point number, so the rows are numbered 1 and 2
                ' in order.
                Frm.PntBeg.Text = "" : Frm.NorBeg.Text = "1" : Frm.NorWid.Text = "9"
                ' An empty elevation start, from the second data row, leaves every elevation at
                ' 0.00; the empty description start leaves the last cell empty.
                Frm.EasBeg.Text = "10" : Frm.EasWid.Text = "10" : Frm.ElvBeg.Text = ElvBeg : Frm.ElvWid.Text = "8" : Frm.DesBeg.Text = ""
                Frm.Process.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.ResGrd.Rows
                    Rows.Add(String.Join("|", Row.Cells.Cast(Of Windows.Forms.DataGridViewCell).Select(Function(C) CStr(C.Value))))
                Next
            End Sub)
        ' The coordinates keep the file's text, and elevations show two decimals.
        Assert.Equal({"1|5000.25|3000.50|" & Elv1 & "|", "2|5010.00|3010.00|" & Elv2 & "|"}, Rows)
    End Sub

    <Fact>
    Public Sub PntFilHarCollectsThePointsOfTheDrawingsAndPointFilesOfAFolderIntoACsv()
        PntTest.DrawingWith("1,100,200,10,IP", "2,110,210,11,TREE")
        Dim TxtNam As String = HostTest.TempFile("more.txt", "5,500,600,50,MH,NE")
        Dim Fol As String = IO.Path.GetDirectoryName(TxtNam)
        ' The spreadsheet is written from what a text file read, so book.xlsx holds point 6.
        TorneTix.PointSupport.PntFileWrite(IO.Path.Combine(Fol, "book.xlsx"), TorneTix.PointSupport.PntFileRead(HostTest.TempFile("book.txt", "6,600,700,60,LP")))
        ' The drawing with points 1 and 2 is saved into the folder before a new empty drawing
        ' replaces it, so those points can come only from site.dwg on disk.
        IntelliCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database.SaveAs(IO.Path.Combine(Fol, "site.dwg"), Teigha.DatabaseServices.DwgVersion.Current)
        HostTest.NewDrawing()
        Dim OutNam As String = IO.Path.Combine(Fol, "harvest.csv")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntFileHarvest)(
            Sub() PntTest.Shown(New TorneTix.PntFileHarvest),
            Sub(Frm)
                Frm.SrcTab.SelectedIndex = 0
                Frm.TopFol.Text = Fol
                ' Drawings, text files and spreadsheets are each checked by their list text.
                Frm.ExtLst.SetItemChecked(Frm.ExtLst.Items.IndexOf("CAD Drawings (*.dwg)"), True)
                Frm.ExtLst.SetItemChecked(Frm.ExtLst.Items.IndexOf("ASCII Text File (*.txt)"), True)
                Frm.ExtLst.SetItemChecked(Frm.ExtLst.Items.IndexOf("Microsoft Excel OpenXML Spreadsheet (*.xlsx)"), True)
                Frm.TarCsv.Checked = True : Frm.TarRun.Checked = False
                Frm.TarFil.Text = OutNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Lins As String() = IO.File.ReadAllLines(OutNam)
        ' The first line is the header: the point fields, then columns for the file's path, name
        ' and code.
        Assert.Equal("Point,Northing,Easting,Elevation,RawDescription,FullDescription,FILEPATH,FILENAME,FILECODE", Lins(0))
        ' Rows are sorted so the check does not depend on the order the files are read; a
        ' description holding a comma is double-quoted, the folder and file name sit in single
        ' quotes, and the file code is empty.
        Assert.Equal({"1,100,200,10,IP,IP,'" & Fol & "','site.dwg',''", "2,110,210,11,TREE,TREE,'" & Fol & "','site.dwg',''",
                      "5,500,600,50,""MH,NE"",""MH,NE"",'" & Fol & "','more.txt',''",
                      "6,600,700,60,LP,LP,'" & Fol & "','book.xlsx',''"}, Lins.Skip(1).OrderBy(Function(L) L))
    End Sub

    <Theory>
    <InlineData("field.gsi", "*110001+0000000000000101 81..00+0000000000200500 82..06+0000000001000250 83..00-0000000000001500 71....+0000000000000IP")>
    <InlineData("field.jxl", "<JOBFile><FieldBook><PointRecord><Name>101</Name><Code>IP</Code><Grid><North>100.025</North><East>200.5</East><Elevation>-1.5</Elevation></Grid></PointRecord><PointRecord><Name>102</Name><Deleted>true</Deleted><Grid><North>1</North><East>2</East></Grid></PointRecord></FieldBook></JOBFile>")>
    Public Sub PointFileReadsTheSurveyorsFieldFormats(name As String, content As String)
        ' Each content holds one point that must read back as number 101 with these values; in the
        ' XML the second record is flagged Deleted and gives no point.
        Dim Pts As List(Of TorneTix.SurveyPoint) = TorneTix.PointSupport.PntFileRead(HostTest.TempFile(name, content))
        Assert.Equal({"101|100.025|200.5|-1.5|IP"}, Pts.Select(Function(P) String.Join("|", P.Point, P.Northing, P.Easting, P.Elevation, P.RawDescription)))
    End Sub

End Class
