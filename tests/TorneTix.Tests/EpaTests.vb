Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>EPA SWMM commands (basic module), run behind the licence check as the commands run them.</summary>
Public Class EpaTests

    ''' <summary>A section of a SWMM input file as the SWMM program writes it: its header row over dashes, then its rows.</summary>
    Private Shared Function Section(name As String, cols As String(), ParamArray rows As String()()) As String
        ' Column widths for the header and dash rows: 14 characters for the first column and 16
        ' for each other, so a three-column section gets widths 14, 16, 16.
        Dim Wid As Integer() = cols.Select(Function(C, I) If(I = 0, 14, 16)).ToArray()
        Dim Txt As String = "[" & name & "]" & vbCrLf
        ' The header row starts with ";;", which SWMM reads as a comment. Each column name is
        ' padded to its width and the names are joined by one space, so "Name" is followed by ten
        ' spaces.
        Txt &= ";;" & String.Join(" ", cols.Select(Function(C, I) C.PadRight(Wid(I)))) & vbCrLf
        ' The dash row uses the same widths, so each run of dashes sits under its column name.
        Txt &= ";;" & String.Join(" ", Wid.Select(Function(W) New String("-"c, W))) & vbCrLf
        For Each Row As String() In rows
            ' Data rows pad every value to 16 characters, the first column included, and join the
            ' values with one space.
            Txt &= String.Join(" ", Row.Select(Function(V) V.PadRight(16))) & vbCrLf
        Next
        ' An empty line closes the section before the next bracketed header.
        Return Txt & vbCrLf
    End Function

    ''' <summary>
    ''' A SWMM input file as the SWMM program writes it: subcatchment S1 (4.5 acres, draining to J1)
    ''' drawn as a 200 square, junctions J1 (1000,2000), J2 (1400,2200) and outfall O1 (1800,2000), conduits C1 and C2, and
    ''' conduit C2 bent through one vertex.
    ''' </summary>
    Friend Shared Function SwmmProgramFile() As String
        ' TITLE holds a comment row and one free-text line instead of columns, so it is written by
        ' hand rather than through Section.
        Dim Txt As String = "[TITLE]" & vbCrLf & ";;Project Title/Notes" & vbCrLf & "Test network" & vbCrLf & vbCrLf
        ' The import test finds S1's outlet J1 and area 4.5 in the first row of the catchment
        ' grid. The MakeInput test checks that the outlet comes through to its output and that the
        ' area is recomputed.
        Txt &= Section("SUBCATCHMENTS", {"Name", "Rain Gage", "Outlet", "Area", "%Imperv", "Width", "%Slope", "CurbLen"},
                       {"S1", "RG1", "J1", "4.5", "50", "400", "0.5", "0"})
        Txt &= Section("JUNCTIONS", {"Name", "Elevation", "MaxDepth", "InitDepth", "SurDepth", "Aponded"},
                       {"J1", "100", "8", "0", "0", "0"}, {"J2", "98", "7", "0", "0", "0"})
        Txt &= Section("OUTFALLS", {"Name", "Elevation", "Type"}, {"O1", "96", "FREE"})
        Txt &= Section("CONDUITS", {"Name", "From Node", "To Node", "Length", "Roughness", "InOffset", "OutOffset", "InitFlow", "MaxFlow"},
                       {"C1", "J1", "J2", "400", "0.013", "0.5", "0", "0", "0"}, {"C2", "J2", "O1", "450", "0.013", "0", "0", "0", "0"})
        ' The import places its node markers at these coordinates, and the surface test reads them
        ' back as the grid's point positions.
        Txt &= Section("COORDINATES", {"Node", "X-Coord", "Y-Coord"},
                       {"J1", "1000.000", "2000.000"}, {"J2", "1400.000", "2200.000"}, {"O1", "1800.000", "2000.000"})
        ' The one vertex of C2 makes the drawn conduit a three-point polyline: J2, then
        ' (1600,2100), then O1.
        Txt &= Section("VERTICES", {"Link", "X-Coord", "Y-Coord"}, {"C2", "1600.000", "2100.000"})
        ' The ring has five rows, and the last repeats the first, so S1 is the closed 200 by 200
        ' square of area 40000.
        Txt &= Section("POLYGONS", {"Subcatchment", "X-Coord", "Y-Coord"},
                       {"S1", "900", "2100"}, {"S1", "1100", "2100"}, {"S1", "1100", "2300"}, {"S1", "900", "2300"}, {"S1", "900", "2100"})
        ' Each call makes a new folder under the temp path, named by a new GUID. Tests therefore
        ' share no files, and a report or output file can be written beside the input.
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixEpa", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Dim InpFil As String = IO.Path.Combine(Dir, "program.inp")
        IO.File.WriteAllText(InpFil, Txt)
        Return InpFil
    End Function

    ''' <summary>The model-space entities as "type layer", sorted.</summary>
    Friend Shared Function EntitiesByLayer() As List(Of String)
        Dim Lst As New List(Of String)
        ' The entities are only read, and the commit just ends the transaction.
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Oid As ObjectId In HostTest.ModelSpaceIds()
                Dim Ent As Entity = Trn.GetObject(Oid, OpenMode.ForRead)
                ' Each entry is the .NET type name and the layer, for example "MText 0", so the
                ' comparison ignores geometry.
                Lst.Add(Ent.GetType().Name & " " & Ent.Layer)
            Next
            Trn.Commit()
        End Using
        ' Sorting makes the list independent of the order in which the import added entities to
        ' model space.
        Lst.Sort()
        Return Lst
    End Function

    <Fact>
    Public Sub SwmmImportReadsTheTablesAndDrawsCatchmentsNodesAndConduits()
        ' Each test starts on an empty drawing, so EntitiesByLayer sees only what this import
        ' draws.
        HostTest.NewDrawing()
        Dim InpFil As String = SwmmProgramFile()
        Dim Tables As New List(Of String), Grid As New List(Of String)
        ' The first lambda shows the dialog modally and the second runs against the shown form.
        ' The messages returned are asserted below to be none.
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of EpaSwmmImport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New EpaSwmmImport),
            Sub(Frm)
                ' Clicking FilSel opens the file dialog, which is answered with the generated
                ' input file. The dialog then fills its table list and grid from that file.
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSel.PerformClick(), InpFil)
                ' Eight sections were written, but only CONDUITS, JUNCTIONS and SUBCATCHMENTS are
                ' asserted as tables.
                For Each Itm As Object In Frm.TblLst.Items : Tables.Add(CStr(Itm)) : Next
                ' Each entry pairs a column header with its cell in the first row (S1). The
                ' expected "RainGage" shows that the grid names its columns without the space the
                ' file's header has.
                For Each Col As DataGridViewColumn In Frm.CatGrd.Columns
                    Grid.Add(Col.HeaderText & "=" & System.Convert.ToString(Frm.CatGrd.Item(Col.Index, 0).Value))
                Next
                ' The label template takes field names in angle brackets, one per line. S1's label
                ' is asserted below as "S1", a line break, then "4.5".
                Frm.LabTpl.Text = "<Name>" & vbCrLf & "<Area>"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(New List(Of String) From {"CONDUITS", "JUNCTIONS", "SUBCATCHMENTS"}, Tables)
        Assert.Equal(New List(Of String) From {"Name=S1", "RainGage=RG1", "Outlet=J1", "Area=4.5", "%Imperv=50", "Width=400", "%Slope=0.5", "CurbLen=0"}, Grid)
        ' The catchment's outline, its label's leader and ring; its label; a marker a node; a line and label a conduit.
        Assert.Equal(New List(Of String) From {"BlockReference EPA-SWMM-COORDINATES", "BlockReference EPA-SWMM-COORDINATES", "BlockReference EPA-SWMM-COORDINATES",
                                               "MText 0", "MText EPA-SWMM-CONDUITS", "MText EPA-SWMM-CONDUITS",
                                               "Polyline EPA-SWMM-CONDUITS", "Polyline EPA-SWMM-CONDUITS", "Polyline Polygons", "Polyline Polygons", "Polyline Polygons"}, EntitiesByLayer())
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Ents As List(Of Entity) = HostTest.ModelSpaceIds().Select(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Entity)).ToList()
            ' The outline is the first polyline on the Polygons layer. Its area of 40000 is the
            ' 200 by 200 ring from POLYGONS.
            Dim Outline As Polyline = Ents.OfType(Of Polyline)().First(Function(P) P.Layer = "Polygons")
            Assert.True(Outline.Closed)
            Assert.Equal(40000.0, Outline.Area, 6)
            ' The template's label is the MText on layer 0.
            Assert.Equal("S1" & vbCrLf & "4.5", Ents.OfType(Of MText)().First(Function(M) M.Layer = "0").Contents)
            ' C2 is taken as the last conduit polyline, which relies on C2 being added after C1.
            Dim C2 As Polyline = Ents.OfType(Of Polyline)().Last(Function(P) P.Layer = "EPA-SWMM-CONDUITS")
            ' Three vertices: J2, the VERTICES point and O1. The middle one must be exactly
            ' (1600,2100).
            Assert.Equal(3, C2.NumberOfVertices)
            Assert.True(C2.GetPoint3dAt(1).IsEqualTo(New Point3d(1600, 2100, 0)))
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>The SWMM program's file imported by EpaSwmImp: its catchment drawn and its data attached.</summary>
    Friend Shared Sub ImportSwmmProgramFile()
        Dim InpFil As String = SwmmProgramFile()
        ' Echoed captures the command-line output, which is discarded here. The import only
        ' prepares the drawing for the test that calls it.
        HostTest.Echoed(
            Sub()
                HostTest.WhileShown(Of EpaSwmmImport)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New EpaSwmmImport),
                    Sub(Frm)
                        HostFileDialog.FileDialogAnswered(Sub() Frm.FilSel.PerformClick(), InpFil)
                        ' The dialog is accepted with its defaults; unlike the import test, no
                        ' label template is set.
                        Frm.Accept.PerformClick()
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub MakeInputWritesTheSelectedPolygonsAsSubcatchmentsWithTheirData()
        HostTest.NewDrawing()
        ' The imported S1 outline carries the catchment's SWMM data, which MakeInput writes out
        ' again.
        ImportSwmmProgramFile()
        ' A second catchment without data: 435.6 by 200 is two acres.
        Dim Pln As New Polyline()
        ' 435.6 by 200 gives 87120 square units, which at 43560 per acre is the asserted 2.000.
        For Each Pnt As Point2d In {New Point2d(0, 0), New Point2d(435.6, 0), New Point2d(435.6, 200), New Point2d(0, 200)}
            Pln.AddVertexAt(Pln.NumberOfVertices, Pnt, 0, 0, 0)
        Next
        Pln.Closed = True
        ' Its handle is typed at the selection prompt below, and it names this catchment in the
        ' output.
        Dim PlnOid As ObjectId = CadHost.HostCommands.AddToModelSpace(Pln)
        ' SwmmProgramFile is called again only to get a new, empty folder for the output.
        Dim OutFil As String = IO.Path.Combine(IO.Path.GetDirectoryName(SwmmProgramFile()), "made.inp")
        Dim Outline As ObjectId
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The imported outline is the first entity on the Polygons layer.
            Outline = HostTest.ModelSpaceIds().First(Function(I) CType(Trn.GetObject(I, OpenMode.ForRead), Entity).Layer = "Polygons")
            Trn.Commit()
        End Using
        ' Both handles go in one answer to the selection prompt; the second answer is empty.
        HostTest.Answer(Outline.Handle.ToString() & " " & PlnOid.Handle.ToString(), "")
        ' Written as the simulator reads it also where the decimal mark is a comma.
        Dim Cul As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE, 4.5 would format as "4,5". The point decimals asserted below show that the
        ' file is written independently of the thread culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim Out As String
        Try
            ' The output file dialog that MakeInput opens is answered with OutFil.
            Out = HostTest.Echoed(Sub() HostFileDialog.FileDialogAnswered(Sub() EpaSwmmCmdUtils.MakeInput(), OutFil))
        Finally
            ' The culture is restored in Finally, so a failure inside MakeInput cannot leave later
            ' tests running under de-DE.
            Threading.Thread.CurrentThread.CurrentCulture = Cul
        End Try
        Assert.Contains("DS> Evaluating (2) Objects ... Done.", Out)
        Dim Lines As List(Of String) = IO.File.ReadAllLines(OutFil).ToList()
        ' SkipWhile stops on the "[SUBCATCHMENTS]" line itself, so Skip(3) passes it and the two
        ' ";;" rows. Rows run to the first empty line, and spaces and tabs are collapsed to single
        ' spaces. S1's area is recomputed from its drawn ring: 40000 / 43560 = 0.918 acres, not
        ' the 4.5 in the file.
        Dim SubRows As List(Of String) = Lines.SkipWhile(Function(L) L <> "[SUBCATCHMENTS]").Skip(3).TakeWhile(Function(L) L <> "").
            Select(Function(L) String.Join(" ", L.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))).ToList()
        ' The imported catchment keeps its name, outlet, imperviousness, width and slope; the other is named by its handle.
        Assert.Equal(New List(Of String) From {PlnOid.Handle.Value.ToString("X") & " * * 2.000 0 0 0 0", "S1 * J1 0.918 50 400 0.5 0"}, SubRows)
        ' The Polygons rows run to the end of the file. The 10 rows are two rings of four corners,
        ' each closed by repeating its first point.
        Dim Polys As List(Of String) = Lines.SkipWhile(Function(L) L <> "[Polygons]").Skip(3).
            Select(Function(L) String.Join(" ", L.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))).ToList()
        ' S1's corner is written with a decimal point and three decimals even though the culture
        ' is de-DE.
        Assert.Contains("S1 1100.000 2300.000", Polys)
        ' Each ring ends back on its first point.
        Assert.Equal(10, Polys.Count)
    End Sub


    ''' <summary>A SWMM report with its Node Depth Summary: maximum water levels 101.250 at J1, 99.500 at J2 and 97.000 at O1, in columns 52 to 58 (where the dialog reads by default).</summary>
    Friend Shared Function SwmmReportFile(dir As String) As String
        ' Each row is two spaces and the name padded to 23, then the type text, then the level
        ' right-aligned in 10. The type text is 26 characters, longer than 22, so PadRight adds
        ' nothing, and "101.250" lands at zero-based positions 52 to 58.
        Dim Row As Func(Of String, String, String) = Function(Nam, Hgl) ("  " & Nam).PadRight(23) & "JUNCTION     0.10     0.50".PadRight(22) & Hgl.PadLeft(10) & "     0  01:00        0.50"
        ' The section title sits between rows of asterisks, and the test expects the dialog to
        ' list exactly that title. The column header and dash rows come before the three data
        ' rows.
        Dim Txt As New List(Of String) From {"  EPA STORM WATER MANAGEMENT MODEL - VERSION 5.1", "", "  ******************", "  Node Depth Summary", "  ******************", "",
            "  " & New String("-"c, 85), "                                 Average  Maximum  Maximum  Time of Max    Reported",
            "  Node                 Type         Feet     Feet     Feet  days hr:min   Max Depth", "  " & New String("-"c, 85),
            Row("J1", "101.250"), Row("J2", "99.500"), Row("O1", "97.000"), "", "", "", "", "", "", "", "", "", "", "", ""}
        Dim RptFil As String = IO.Path.Combine(dir, "program.rpt")
        IO.File.WriteAllLines(RptFil, Txt)
        Return RptFil
    End Function

    <Fact>
    Public Sub SurfaceTakesTheNodesMaximumWaterLevelsAsPointsAndATin()
        HostTest.NewDrawing()
        Dim InpFil As String = SwmmProgramFile()
        ' The report is written in the same folder as the input file.
        Dim RptFil As String = SwmmReportFile(IO.Path.GetDirectoryName(InpFil))
        Dim Rows As New List(Of String), Sections As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of EpaSwmmSurface)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New EpaSwmmSurface),
            Sub(Frm)
                ' The input and the report are each chosen through their own file dialog, the
                ' input first.
                HostFileDialog.FileDialogAnswered(Sub() Frm.InpSel.PerformClick(), InpFil)
                HostFileDialog.FileDialogAnswered(Sub() Frm.RepSel.PerformClick(), RptFil)
                For Each Itm As Object In Frm.SecLst.Items : Sections.Add(CStr(Itm)) : Next
                ' Choosing the section and clicking CalElv fills PntGrd with one row per node.
                Frm.SecLst.SelectedItem = "Node Depth Summary"
                Frm.CalElv.PerformClick()
                ' Each row's cells are joined by spaces: the name, then Y before X, then the
                ' maximum level from the report. J1, at x 1000 and y 2000, shows as "2000.000
                ' 1000.000".
                For Each Row As DataGridViewRow In Frm.PntGrd.Rows
                    Rows.Add(String.Join(" ", Row.Cells.Cast(Of DataGridViewCell).Select(Function(C) System.Convert.ToString(C.Value))))
                Next
                ' Both outputs are requested: a TIN surface and survey points.
                Frm.GenSur.Checked = True : Frm.GenPts.Checked = True
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(New List(Of String) From {"Node Depth Summary"}, Sections)
        Assert.Equal(New List(Of String) From {"J1 2000.000 1000.000 101.250", "J2 2200.000 1400.000 99.500", "O1 2000.000 1800.000 97.000"}, Rows)
        ' The surface is looked up by the name "program", the input file's name without its
        ' extension. (1400,2000) lies midway between J1 and O1, where the level is (101.25 + 97) /
        ' 2 = 99.125.
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The TIN of the three nodes: halfway from J1 to O1 the water stands at 99.125.
            Assert.Equal(99.125, Surfaces.ElevAtPoint(New Point3d(1400, 2000, 0), "program"), 6)
            ' One survey point per node.
            Dim Pts As List(Of SurveyPoint) = Points.GetAll()
            Assert.Equal(3, Pts.Count)
            ' J1 is accepted either as the point's description or as its point name.
            Assert.Equal(101.25, Pts.Single(Function(P) P.RawDescription = "J1" OrElse P.Point = "J1").Elevation, 6)
            Trn.Commit()
        End Using
    End Sub

End Class
