Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>The general tools (Gen and Obj menus), run as their commands call them after the licence check.</summary>
Public Class GenTests

    ''' <summary>Adds entities to model space and returns their ids.</summary>
    Private Shared Function AddAll(ParamArray ents As Entity()) As List(Of ObjectId)
        Dim Ids As New List(Of ObjectId)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim Ms As BlockTableRecord = CType(Trn.GetObject(Db().ModelSpaceId, OpenMode.ForWrite), BlockTableRecord)
            For Each Ent As Entity In ents
                Ids.Add(Ms.AppendEntity(Ent))
                Trn.AddNewlyCreatedDBObject(Ent, True)
            Next
            Trn.Commit()
        End Using
        Return Ids
    End Function

    ''' <summary>Reads an entity back through a transaction.</summary>
    Private Shared Function Read(Of T As Entity)(id As ObjectId) As T
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim Ent As T = CType(Trn.GetObject(id, OpenMode.ForRead), T)
            Trn.Commit()
            Return Ent
        End Using
    End Function

    <Fact>
    Public Sub GenPntExpWritesSelectedPointsThatPointImportReadsBack()
        ' A blank drawing first, so model space holds only the three entities added next and the
        ' export sees exactly two points.
        HostTest.NewDrawing()
        ' AddAll returns ids in argument order, but the export test reads only the file, so the
        ' ids are not kept here.
        AddAll(New DBPoint(New Point3d(1.5, 2, 3)), New DBPoint(New Point3d(-4, 5.25, 0)), New Line(Point3d.Origin, New Point3d(9, 9, 0)))
        Dim Fil As String = TempName("exp.txt")
        ' The queued answer "ALL" is taken by the selection prompt, so the whole drawing is
        ' offered to the export, including the line, which it leaves out.
        HostTest.Answer("ALL")
        ' The export shows a file dialog; WhileShown runs the command and answers that dialog with
        ' the temp path, so no user interaction is needed.
        HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointExport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil))
        ' A .txt file is space separated; the line is not a point and stays out.
        Assert.Equal({"1.5 2 3", "-4 5.25 0"}, IO.File.ReadAllLines(Fil))

        ' A second blank drawing means any points found afterwards can only come from reading the
        ' exported file.
        HostTest.NewDrawing()
        ' Importing the file just written closes the loop: two points come back in file order, so
        ' Ids(0) and Ids(1) line up with the two exported lines.
        HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointImport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil))
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Near(New Point3d(1.5, 2, 3), Read(Of DBPoint)(Ids(0)).Position)
        Near(New Point3d(-4, 5.25, 0), Read(Of DBPoint)(Ids(1)).Position)
    End Sub

    <Fact>
    Public Sub GenPntImpSkipsLinesThatAreNotCoordinates()
        HostTest.NewDrawing()
        Dim Fil As String = TempName("imp.csv")
        ' Five lines go in: a header, a full X,Y,Z line, a blank line, a two-value line using a
        ' semicolon, and a text line. Only the second and fourth become points.
        IO.File.WriteAllLines(Fil, {"X,Y,Z", "10,20,5", "", "30;40", "note line"})
        ' Echoed captures what the command prints, so its summary can be checked below alongside
        ' the drawing.
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointImport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Near(New Point3d(10, 20, 5), Read(Of DBPoint)(Ids(0)).Position)
        ' The "30;40" line has no Z, so its point lands at Z 0, and a semicolon is accepted as a
        ' separator as well as a comma.
        Near(New Point3d(30, 40, 0), Read(Of DBPoint)(Ids(1)).Position)
        ' Two lines are reported as skipped, the header and the note line, so the blank line is
        ' passed over without being counted.
        Assert.Contains("(2) Points Imported, (2) Lines Skipped", Out)
    End Sub

    <Fact>
    Public Sub GenRotDwgRotatesEveryObjectAboutTheBasePoint()
        HostTest.NewDrawing()
        ' Worked example: with base 10,0 and 90 degrees, the line's end (20,0) is 10 along X from
        ' the base. Turning that offset anticlockwise gives 0,10, so the end lands at 10,10.
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(10, 0, 0), New Point3d(20, 0, 0)), New Circle(New Point3d(15, 5, 0), Vector3d.ZAxis, 2))
        ' Answers are queued in prompt order: the base point first, then the angle in degrees.
        HostTest.Answer("10,0", "90")
        GenCmdUtils.RotateDwg()
        Near(New Point3d(10, 0, 0), Read(Of Line)(Ids(0)).StartPoint)
        Near(New Point3d(10, 10, 0), Read(Of Line)(Ids(0)).EndPoint)
        ' The circle centre 15,5 is offset 5,5 from the base. Turned by 90 degrees it becomes
        ' -5,5, so the centre lands at 5,5.
        Near(New Point3d(5, 5, 0), Read(Of Circle)(Ids(1)).Center)
    End Sub

    <Fact>
    Public Sub GenSclXyzScalesEachAxisByItsOwnFactor()
        HostTest.NewDrawing()
        Dim Msh As New SubDMesh()
        ' One triangular face over three vertices: 3 is the face's vertex count, then the indices
        ' 0, 1 and 2. Vertex 1 is the same point as the line's end.
        Msh.SetSubDMesh(New Point3dCollection({New Point3d(2, 2, 2), New Point3d(4, 3, 5), New Point3d(2, 4, 2)}), New Int32Collection({3, 0, 1, 2}), 0)
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(2, 2, 2), New Point3d(4, 3, 5)), Msh,
                                              New Spline(New Point3dCollection({New Point3d(2, 2, 2), New Point3d(3, 5, 2), New Point3d(4, 3, 5)}), 4, 0))
        ' The answers are the selection, the base point 1,1,1, then the X, Y and Z factors 2, 3
        ' and 0.5, as the expected coordinates below bear out.
        HostTest.Answer("ALL", "1,1,1", "2", "3", "0.5")
        GenCmdUtils.ScaleXYZ()
        ' Start 2,2,2 is offset 1,1,1 from the base. Times 2,3,0.5 this gives 2,3,0.5, and adding
        ' the base back gives 3,4,1.5.
        Near(New Point3d(3, 4, 1.5), Read(Of Line)(Ids(0)).StartPoint)
        ' End 4,3,5 is offset 3,2,4. Scaled it becomes 6,6,2, plus the base that is 7,7,3.
        Near(New Point3d(7, 7, 3), Read(Of Line)(Ids(0)).EndPoint)
        ' A mesh moves its vertices; a spline its control points, so its curve ends where the line does.
        Near(New Point3d(7, 7, 3), Read(Of SubDMesh)(Ids(1)).Vertices(1))
        Near(New Point3d(7, 7, 3), Read(Of Spline)(Ids(2)).EndPoint)
    End Sub

    <Fact>
    Public Sub GenSclUniScalesTheDrawingFromFeetToMetres()
        HostTest.NewDrawing()
        ' INSUNITS 2 marks the drawing as feet before the command reads it.
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", CShort(2))
        Dim Ids As List(Of ObjectId) = AddAll(New Line(Point3d.Origin, New Point3d(100, 0, 0)))
        ' The list holds the units from 1 (Inches) on: 6 is Meters.
        HostTest.Answer("6")
        GenCmdUtils.ScaleUnits()
        ' 100 feet times 0.3048 metres per foot is 30.48, so the line's end moves from 100,0 to
        ' 30.48,0 about the origin.
        Near(New Point3d(30.48, 0, 0), Read(Of Line)(Ids(0)).EndPoint)
        ' Besides scaling the geometry, the command stores the new unit in INSUNITS.
        Assert.Equal(6, CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS")))
    End Sub

    <Fact>
    Public Sub UCConvertsAValueBetweenLengthUnits()
        HostTest.NewDrawing()
        ' The length list starts Rods, Links, Chains, Inches, Feet: 4 is Inches, 5 Feet.
        HostTest.Answer("30", "4", "5")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.UnitConvert())
        ' 30 inches divided by 12 inches per foot is 2.5 feet. The echo prints both values with
        ' four decimals.
        Assert.Contains("30.0000 Inches = 2.5000 Feet", Out)
        ' A rod is 16.5 feet, exactly 198 inches.
        HostTest.Answer("1", "1", "4")
        Assert.Contains("1.0000 Rods = 198.0000 Inches", HostTest.Echoed(Sub() GenCmdUtils.UnitConvert()))
    End Sub

    <Fact>
    Public Sub ObjCrdTrnMovesObjectsFromSourceOntoTargetPoints()
        HostTest.NewDrawing()
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(1, 1, 0), New Point3d(4, 2, 0)))
        ' After the selection and a "None" keyword answer come three source and target pairs. Each
        ' target is its source plus 5,-3, so the transform is a pure shift.
        HostTest.Answer("ALL", "None", "0,0", "5,-3", "10,0", "15,-3", "0,10", "5,7")
        GenCmdUtils.Transform()
        ' The shift of 5,-3 takes start 1,1 to 6,-2 and end 4,2 to 9,-1.
        Near(New Point3d(6, -2, 0), Read(Of Line)(Ids(0)).StartPoint)
        Near(New Point3d(9, -1, 0), Read(Of Line)(Ids(0)).EndPoint)
    End Sub

    <Fact>
    Public Sub GenVueFrmMakesANamedViewOfEachFourSidedFrame()
        HostTest.NewDrawing()
        Dim Frm As New Polyline()
        Dim Cor As Point2d() = {New Point2d(0, 0), New Point2d(0, 10), New Point2d(20, 10), New Point2d(20, 0)}
        ' The four corners are added in order and then closed, making a 20 by 10 rectangle.
        For I As Integer = 0 To 3 : Frm.AddVertexAt(I, Cor(I), 0, 0, 0) : Next
        Frm.Closed = True
        Dim Tri As New Polyline()
        ' Only three vertices and left open, so this frame fails the four-sided test.
        For I As Integer = 0 To 2 : Tri.AddVertexAt(I, Cor(I), 0, 0, 0) : Next
        AddAll(Frm, Tri)
        ' "Sheet" is the name prefix. The one accepted frame becomes Sheet01, a two-digit count
        ' from 01.
        HostTest.Answer("ALL", "Sheet")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.ViewFrameViews())
        Assert.Contains("Is Not Four Sided, Skipped.", Out)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim VueTbl As ViewTable = CType(Trn.GetObject(Db().ViewTableId, OpenMode.ForRead), ViewTable)
            Assert.True(VueTbl.Has("Sheet01"))
            ' No Sheet02 exists, so the skipped triangle did not use up a number in the sequence.
            Assert.False(VueTbl.Has("Sheet02"))
            Dim Vue As ViewTableRecord = CType(Trn.GetObject(VueTbl("Sheet01"), OpenMode.ForRead), ViewTableRecord)
            Assert.Equal(10.0, Vue.Height, 6)
            ' The view takes the frame's size: 20 across and 10 high.
            Assert.Equal(20.0, Vue.Width, 6)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub TrmFxlCmdDefinesTheLibraryLayersWithTheirColours()
        HostTest.NewDrawing()
        Dim Fil As String = TempName("lib.fxl")
        ' The XML declares EDGE in the layer list and names TREES only through a point feature. A
        ' line feature uses EDGE again.
        IO.File.WriteAllText(Fil,
            "<?xml version=""1.0""?>" &
            "<FeatureLibrary xmlns=""http://trimble.com/schema/fxl""><LayerDefinitions>" &
            "<LayerDefinition Name=""EDGE"" Color=""FFFF0000"" />" &
            "</LayerDefinitions><FeatureDefinitions>" &
            "<PointFeatureDefinition Code=""TR"" Layer=""TREES"" />" &
            "<LineFeatureDefinition Code=""EP"" Layer=""EDGE"" />" &
            "</FeatureDefinitions></FeatureLibrary>")
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.TrimbleFXL(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        ' EDGE is named twice but counted once, so one point feature and one line feature give two
        ' layers.
        Assert.Contains("(2) Layers Defined For (1) Point And (1) Line Features.", Out)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim LayTbl As LayerTable = CType(Trn.GetObject(Db().LayerTableId, OpenMode.ForRead), LayerTable)
            Assert.True(LayTbl.Has("TREES"))
            Dim Edg As LayerTableRecord = CType(Trn.GetObject(LayTbl("EDGE"), OpenMode.ForRead), LayerTableRecord)
            ' The Color attribute is hex ARGB, FF alpha then FF0000, so EDGE comes out pure red.
            Assert.Equal(255, CInt(Edg.Color.Red))
            Assert.Equal(0, CInt(Edg.Color.Green))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub GenSclUniAsksForTheUnitsOfAUnitlessDrawingAndLeavesEqualUnitsAlone()
        HostTest.NewDrawing()
        ' INSUNITS 0 means the drawing has no units, so the command must ask for the current units
        ' before the target units.
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", CShort(0))
        Dim Ids As List(Of ObjectId) = AddAll(New Line(Point3d.Origin, New Point3d(100, 0, 0)))
        ' Both answers pick Feet, once as the current units and once as the target. Equal units
        ' leave the geometry untouched, as the unchanged 100,0 end shows.
        HostTest.Answer("2", "2")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.ScaleUnits())
        Assert.Contains("DS> Current Units: Feet", Out)
        Assert.Contains("DS> Units Unchanged.", Out)
        Near(New Point3d(100, 0, 0), Read(Of Line)(Ids(0)).EndPoint)
    End Sub

    <Fact>
    Public Sub TrmFxlCmdRefusesAFileThatIsNotXml()
        HostTest.NewDrawing()
        Dim Fil As String = TempName("bad.fxl")
        ' Plain comma-separated text with no XML, which the command rejects by file name rather
        ' than failing outright.
        IO.File.WriteAllText(Fil, "CODE,LAYER" & vbLf & "TR,TREES")
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.TrimbleFXL(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Assert.Contains("[bad.fxl] Is Not A Feature Library !!!", Out)
    End Sub

    ''' <summary>The table's data rows (below the title and header rows), cell texts joined by "|".</summary>
    Private Shared Function TableRows(id As ObjectId) As List(Of String)
        Dim Rows As New List(Of String)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim Tbl As Table = CType(Trn.GetObject(id, OpenMode.ForRead), Table)
            ' Rows 0 and 1 are the title and the header, so data starts at row 2. An empty cell
            ' gives an empty string, which keeps the column count the same in each joined row.
            For Row As Integer = 2 To Tbl.Rows.Count - 1
                Dim Cels As New List(Of String)
                For Col As Integer = 0 To Tbl.Columns.Count - 1
                    Cels.Add(If(Tbl.Cells(Row, Col).Value Is Nothing, "", Tbl.Cells(Row, Col).Value.ToString()))
                Next
                Rows.Add(String.Join("|", Cels))
            Next
            Trn.Commit()
        End Using
        Return Rows
    End Function

    Private Shared Function TableIds() As List(Of ObjectId)
        ' Opens every model space entity to keep only tables, so the legend tests can find the
        ' table a command placed.
        Return HostTest.ModelSpaceIds().Where(Function(Id) TypeOf Read(Of Entity)(Id) Is Table).ToList()
    End Function

    <Fact>
    Public Sub GenLtpLegTabulatesTheLinetypesDrawnWithTheirDescriptions()
        HostTest.NewDrawing()
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim LtpTbl As LinetypeTable = CType(Trn.GetObject(Db().LinetypeTableId, OpenMode.ForWrite), LinetypeTable)
            ' The comment becomes the linetype's description in the legend.
            Dim Ltp As New LinetypeTableRecord With {.Name = "DASHED", .Comments = "Dashed __ __ __"}
            LtpTbl.Add(Ltp)
            Trn.AddNewlyCreatedDBObject(Ltp, True)
            Trn.Commit()
        End Using
        ' The first line uses DASHED. The second keeps its default linetype and is listed as
        ' Continuous.
        AddAll(New Line(Point3d.Origin, New Point3d(10, 0, 0)) With {.Linetype = "DASHED"}, New Line(Point3d.Origin, New Point3d(0, 10, 0)))
        ' The single answer is the table's insertion point.
        HostTest.Answer("0,0")
        GenLegends.LtypeLegend()
        Dim Tbls As List(Of ObjectId) = TableIds()
        Assert.Single(Tbls)
        ' Example | Name | Description; the example cell holds the sample block.
        Assert.Equal({"Continuous|Solid line", "DASHED|Dashed __ __ __"}, TableRows(Tbls(0)).Select(Function(R) R.Substring(R.IndexOf("|"c) + 1)).ToArray())
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim BlkTbl As BlockTable = CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForRead), BlockTable)
            ' The legend builds its sample as a block named after the linetype with a ZLT- prefix.
            Assert.True(BlkTbl.Has("ZLT-DASHED"))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub GenSymLegCountsTheInsertedBlocks()
        HostTest.NewDrawing()
        Dim BlkId As ObjectId
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim BlkTbl As BlockTable = CType(Trn.GetObject(Db().BlockTableId, OpenMode.ForWrite), BlockTable)
            Dim Blk As New BlockTableRecord With {.Name = "TREE", .Comments = "Deciduous tree"}
            BlkId = BlkTbl.Add(Blk)
            Trn.AddNewlyCreatedDBObject(Blk, True)
            Dim Cir As New Circle(Point3d.Origin, Vector3d.ZAxis, 1)
            Blk.AppendEntity(Cir)
            Trn.AddNewlyCreatedDBObject(Cir, True)
            Trn.Commit()
        End Using
        ' Two references to the same block, so the legend row should show a count of 2.
        AddAll(New BlockReference(New Point3d(5, 5, 0), BlkId), New BlockReference(New Point3d(9, 1, 0), BlkId))
        ' Inserts counted, survey point symbols left out; then the table placed.
        HostTest.Answer("Points", "Add", "0,0")
        GenLegends.SymbolLegend()
        Dim Tbls As List(Of ObjectId) = TableIds()
        Assert.Single(Tbls)
        Dim Rows As List(Of String) = TableRows(Tbls(0))
        Assert.Single(Rows)
        ' Checking only the row's end skips the first cell and still tests the name, the count of
        ' inserts and the block's comment.
        Assert.EndsWith("|TREE|2|Deciduous tree", Rows(0))
    End Sub

    <Fact>
    Public Sub GenDmsDecConvertsBetweenDegreesMinutesSecondsAndDecimal()
        HostTest.NewDrawing()
        ' The control is hosted in a shown palette, as the command hosts it, so its buttons act as
        ' they would for a user.
        Dim Pal As New IntelliCAD.Windows.PaletteSet("GenDmsDec", New Guid("A28C4761-6E7E-46AE-B61F-9C90064A9B71"))
        Dim Dms As New GenDmsConv
        Pal.Add("GenDmsDec", Dms)
        Pal.Visible = True
        Try
            ' -33 30' 36" is -(33 + 30/60 + 36/3600) = -(33 + 0.5 + 0.01) = -33.51. The minus sign
            ' on the degrees applies to the whole angle.
            Dms.DmsLad.Value = -33 : Dms.DmsLam.Value = 30 : Dms.DmsLas.Value = 36
            Dms.DmsLod.Value = 151 : Dms.DmsLom.Value = 12 : Dms.DmsLos.Value = 0
            Dms.DmsCnv.PerformClick()
            ' The expected text is formatted with the same "n8" format, so the check holds
            ' whatever the current culture's separators are.
            Assert.Equal((-33.51).ToString("n8"), Dms.DmsLat.Text)
            Assert.Equal((151.2).ToString("n8"), Dms.DmsLon.Text)
            ' Paste sends the result in the chosen layout to the command line.
            Dms.DmsOpt.Text = "Lon,Lat"
            Dms.DmsPst.PerformClick()
            ' With layout Lon,Lat the longitude goes first, joined by a comma, and is queued as
            ' one line of pending command input.
            Assert.Equal({(151.2).ToString("n8") & "," & (-33.51).ToString("n8")}, CadHost.HostIO.Pending.ToArray())
            ' A place just south of the equator: -0° 30' typed into the degree box stays south.
            Dms.DmsLad.Controls(1).Text = "-0" : Dms.DmsLas.Value = 0
            Dms.DmsCnv.PerformClick()
            Assert.Equal((-0.5).ToString("n8"), Dms.DmsLat.Text)
            Dms.TabCon.SelectedTab = Dms.DecPag
            Dms.DecLad.Value = 45.5D : Dms.DecLod.Value = -122.25D
            Dms.DecCnv.PerformClick()
            ' The expected text comes from Dd2Dms with 4 as its second argument, so the page's
            ' output must match that helper's formatting.
            Assert.Equal(DotNetSupp.GenConvert.Dd2Dms(45.5, 4), Dms.DecLat.Text)
            Assert.StartsWith("-122", Dms.DecLon.Text)
        Finally
            ' Clearing the queued input and hiding the palette keep later tests from seeing this
            ' test's output.
            CadHost.HostIO.Pending.Clear()
            Pal.Visible = False
        End Try
    End Sub

    <Fact>
    Public Sub GenSymManListsTheSymbolFoldersDrawingsAndInsertsOne()
        HostTest.NewDrawing()
        Dim SymFol As String = IO.Path.Combine(IO.Path.GetTempPath(), "GenTests_Symbols")
        ' The folder is rebuilt from empty so leftover drawings cannot change the listing counts
        ' below.
        If IO.Directory.Exists(SymFol) Then IO.Directory.Delete(SymFol, True)
        IO.Directory.CreateDirectory(IO.Path.Combine(SymFol, "Trees"))
        Dim DwgFil As String = IO.Path.Combine(SymFol, "Trees", "Oak.dwg")
        ' A blank drawing is enough, since the test checks only the listing and the insert by
        ' name.
        Using SymDb As New Database(True, False)
            SymDb.SaveAs(DwgFil, DwgVersion.Current)
        End Using
        ' The current symbol folder setting is kept so the Finally block can put it back for other
        ' tests.
        Dim OldFol As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AppGenSet", "SymFol", ""))
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "SymFol", SymFol)
        Dim Pal As New IntelliCAD.Windows.PaletteSet("GenSymMan", New Guid("FEE01BD8-7EB6-472D-BB41-7F6F4C9A38A5"))
        Dim Sym As New GenSymMan
        Try
            Pal.Add("SymbolMan", Sym)
            Pal.Visible = True
            ' The status label shows the folder path, and the folder list shows its subfolders by
            ' name.
            Assert.Equal(SymFol, Sym.StaLab.Text)
            Assert.Equal({"Trees"}, Sym.FolLst.Items.Cast(Of String)().ToArray())
            Assert.Equal(1, Sym.FilGrd.RowCount)
            ' Column 1 of the grid holds the drawing's name without its extension.
            Assert.Equal("Oak", CStr(Sym.FilGrd(1, 0).Value))
            ' A double-click on the preview brings the CAD window forward and inserts the drawing
            ' through the command line.
            Dim DblClk As Reflection.MethodInfo = GetType(GenSymMan).GetMethod("FilGrd_CellContentDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            DblClk.Invoke(Sym, New Object() {Sym.FilGrd, New DataGridViewCellEventArgs(0, 0)})
            Dim Sent As String() = CadHost.HostIO.Pending.ToArray()
            ' Two lines are queued: the insert command, then the drawing path written with forward
            ' slashes.
            Assert.Equal({"_-Insert", DwgFil.Replace("\", "/")}, Sent)
            ' The host runs what was sent: the symbol's drawing goes in as block Oak, at the point then given.
            HostTest.Echoed(Sub() CadHost.HostCommands.Execute(Sent(0), {Sent(1), "5,5", "", ""}))
            Dim Ref As BlockReference = Assert.Single(HostTest.Ents(Of BlockReference)())
            Assert.Equal("Oak", Ref.Name)
            HostTest.Near(New Point3d(5, 5, 0), Ref.Position)
        Finally
            CadHost.HostIO.Pending.Clear()
            Pal.Visible = False
            ' Disposed while the process is alive: Mono's finalizer of a tool strip's combo box can fail.
            Sym.Dispose()
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "SymFol", OldFol)
        End Try
    End Sub

    <Fact>
    Public Sub GenSymManListsTheSymbolFolderSetInTheSettings()
        HostTest.NewDrawing()
        Dim SymFol As String = HostTest.TempDir()
        IO.Directory.CreateDirectory(IO.Path.Combine(SymFol, "Signs"))
        HostTest.WhileShown(Of MapSetForm)(Sub() AppCommand.AppSetDia(),
            Sub(Frm)
                ' The setting is changed the way a user would, through the property grid's object,
                ' then confirmed with Accept. A new panel then reads the folder that was stored.
                CType(Frm.PrpGrd.SelectedObject, MapSetClass).GenSymFolValue = SymFol
                Frm.Accept.PerformClick()
            End Sub)
        Dim Pal As New IntelliCAD.Windows.PaletteSet("GenSymMan", New Guid("FEE01BD8-7EB6-472D-BB41-7F6F4C9A38A5"))
        Dim Sym As New GenSymMan
        Pal.Add("SymbolMan", Sym)
        Pal.Visible = True
        ' The values are captured before the panel is hidden and disposed, so cleanup runs even if
        ' an assertion below fails.
        Dim StaTxt As String = Sym.StaLab.Text, Fols As String() = Sym.FolLst.Items.Cast(Of String)().ToArray()
        Pal.Visible = False
        Sym.Dispose()
        Assert.Equal(SymFol, StaTxt)
        Assert.Equal({"Signs"}, Fols)
    End Sub

    <Fact>
    Public Sub GenSymManKeepsTheThumbnailScaleForItsNextPanel()
        HostTest.NewDrawing()
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppGenSet", "SymFol", HostTest.TempDir())
        Dim SclTxt As String = Nothing
        ' Pass 1 sets the scale and disposes its panel. Pass 2 opens a fresh panel and reads the
        ' scale, which shows it is carried over.
        For Each Pas As Integer In {1, 2}
            Dim Pal As New IntelliCAD.Windows.PaletteSet("GenSymMan", New Guid("FEE01BD8-7EB6-472D-BB41-7F6F4C9A38A5"))
            Dim Sym As New GenSymMan
            Pal.Add("SymbolMan", Sym)
            Pal.Visible = True
            If Pas = 1 Then Sym.SclFac.SelectedItem = "1.5" Else SclTxt = Sym.SclFac.Text
            Pal.Visible = False
            Sym.Dispose()
        Next
        Assert.Equal("1.5", SclTxt)
    End Sub

    <Fact>
    Public Sub GenLtpManMakesATextLinetype()
        HostTest.NewDrawing()
        ' The dialog runs modally. The returned list stays empty only if accepting raised no
        ' messages.
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of GenLtpMan)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GenLtpMan),
            Sub(Frm)
                Frm.UseTxt.Checked = True
                Frm.TxtStr.Text = "GAS"
                Frm.TxtSty.Text = "Standard"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim LtpTbl As LinetypeTable = CType(Trn.GetObject(Db().LinetypeTableId, OpenMode.ForRead), LinetypeTable)
            Assert.True(LtpTbl.Has("GAS"))
            Dim Ltp As LinetypeTableRecord = CType(Trn.GetObject(LtpTbl("GAS"), OpenMode.ForRead), LinetypeTableRecord)
            Assert.Equal(2, Ltp.NumDashes)
            Assert.Equal(3.0, Ltp.DashLengthAt(0), 6)
            ' Two dashes result: a 3.0 dash followed by a 0.555 gap, which is stored as negative.
            ' The text sits on dash 0.
            Assert.Equal(-0.555, Ltp.DashLengthAt(1), 6)
            Assert.Equal("GAS", Ltp.TextAt(0))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub MapFilExtDrawsTheExtentsOfAMapFile()
        HostTest.NewDrawing()
        Dim Fil As String = TempName("roads.bln")
        ' The first line is a header, not a point: the extents start at 2,1, so its 3,0 is not
        ' counted. The three points span 2 to 12 in X and 1 to 6 in Y.
        IO.File.WriteAllText(Fil, "3,0" & vbLf & "2,1" & vbLf & "12,1" & vbLf & "12,6" & vbLf)
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.FileExtents(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Assert.Contains("DS> [roads.bln] Extents: 2.000,1.000 To 12.000,6.000", Out)
        ' Only the rectangle and its name join the drawing, not the file's objects.
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Dim Rct As Polyline = Read(Of Polyline)(Ids(0))
        Assert.True(Rct.Closed)
        ' The rectangle is 10 by 5, giving an area of 50.
        Assert.Equal(50.0, Rct.Area, 6)
        Assert.Equal("roads.bln", Read(Of MText)(Ids(1)).Contents)
        ' The label sits at the rectangle's centre, halfway between the extents: (2+12)/2 and
        ' (1+6)/2 give 7,3.5.
        Near(New Point3d(7, 3.5, 0), Read(Of MText)(Ids(1)).Location)
    End Sub

End Class
