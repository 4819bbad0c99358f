Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Borehole commands (module 64), run behind the licence check as the commands run them.</summary>
Public Class GeoTests

    ''' <summary>
    ''' Three boreholes in a header and a geology file (CSV): BH1 at (1000,5000) collar 100, BH2 at
    ''' (1100,5000) collar 98, BH3 at (1050,5100) collar 99; each with topsoil, clay and sand strata
    ''' given by depth to top and base.
    ''' </summary>
    Friend Shared Sub BoreholeFiles(dir As String, ByRef hdrFil As String, ByRef geoFil As String)
        hdrFil = IO.Path.Combine(dir, "holes.csv")
        geoFil = IO.Path.Combine(dir, "geology.csv")
        ' Header columns give northing before easting, yet Boreholes() later reports BH1 at
        ' (1000,5000,100): the import places easting as x, northing as y and ground level as z.
        IO.File.WriteAllLines(hdrFil, {"HOLEID,NORTHING,EASTING,GROUNDLEVEL,DRILLER",
                                       "BH1,5000,1000,100,Smith", "BH2,5000,1100,98,Smith", "BH3,5100,1050,99,Jones"})
        ' Depths run down from the ground, each stratum's top equal to the base above it; a
        ' stratum's elevation later is collar minus base depth, e.g. BH1 clay 100 - 3 = 97.
        IO.File.WriteAllLines(geoFil, {"HOLEID,LEGCODE,GEOLOGYCODE,DEPTHTOP,DEPTHBASE,DESCRIPTION",
                                       "BH1,TS,Topsoil,0,0.5,Brown topsoil", "BH1,CL,Clay,0.5,3,Stiff clay", "BH1,SA,Sand,3,6,Dense sand",
                                       "BH2,TS,Topsoil,0,0.3,Brown topsoil", "BH2,CL,Clay,0.3,2.5,Stiff clay", "BH2,SA,Sand,2.5,5,Dense sand",
                                       "BH3,TS,Topsoil,0,0.4,Brown topsoil", "BH3,CL,Clay,0.4,4,Soft clay", "BH3,SA,Sand,4,7,Dense sand"})
    End Sub

    ''' <summary>The three boreholes imported by GeoBorImp from their header and geology files (its ASC page), the geology code their strata.</summary>
    Friend Shared Function ImportBoreholes() As String
        Dim HdrFil As String = Nothing, GeoFil As String = Nothing
        ' TempDir makes a new folder on each call, so every import reads freshly written files of
        ' its own.
        BoreholeFiles(TempDir(), HdrFil, GeoFil)
        ' The assertion sits inside Echoed so it runs while the command line is still captured;
        ' the captured text is what callers check for the import's report.
        Return HostTest.Echoed(
            Sub()
                ' WhileShown drives the import window once it is the only new window and records
                ' each message box it meets, so an empty Msgs means the import raised none.
                Dim Msgs As List(Of String) = HostTest.WhileShown(Of GeoBoreImport)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreImport),
                    Sub(Frm)
                        Frm.TabCon.SelectedTab = Frm.TabCon.TabPages("ImpAsc")
                        ' Each select button opens a file dialog answered with one name; the
                        ' header file must go to the first button and the geology file to the
                        ' second.
                        HostFileDialog.FileDialogAnswered(Sub() Frm.AscSe1.PerformClick(), HdrFil)
                        HostFileDialog.FileDialogAnswered(Sub() Frm.AscSe2.PerformClick(), GeoFil)
                        ' AscStr names the column whose values become the strata names, which the
                        ' points test sees in layer names such as Clay_Elevation.
                        Frm.AscStr.Text = "GEOLOGYCODE"
                        Frm.Accept.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
    End Function

    ''' <summary>The boreholes of the drawing by name, each with its position and its strata as "code depth elevation".</summary>
    Friend Shared Function Boreholes() As SortedDictionary(Of String, String)
        ' A sorted dictionary keys the result by hole name, so key lists compare in name order
        ' whatever the drawing order.
        Dim Ret As New SortedDictionary(Of String, String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' CoresInDrawing maps each borehole's name to its block reference id, read here inside
            ' the open transaction.
            For Each Bor As KeyValuePair(Of String, ObjectId) In GeoBoreSupport.CoresInDrawing()
                Dim Ref As BlockReference = Trn.GetObject(Bor.Value, OpenMode.ForRead)
                ' The reference's position carries the collar as z, e.g. "(1000,5000,100)" for
                ' BH1.
                Dim Txt As String = Ref.Position.ToString()
                For Each Row As DataRow In GeoBoreSupport.GetBoreData(Bor.Value).Rows
                    ' Format "0.0##" keeps one to three decimals: 3 prints "3.0", 0.25 prints
                    ' "0.25", 96.75 prints "96.75"; the rows arrive top stratum first, as the
                    ' expected strings show.
                    Txt &= " " & CStr(Row("Code")) & " " & CDbl(Row("Depth")).ToString("0.0##") & " " & CDbl(Row("Elevation")).ToString("0.0##")
                Next
                Ret.Add(Bor.Key, Txt)
            Next
            Trn.Commit()
        End Using
        Return Ret
    End Function

    <Fact>
    Public Sub ImportMakesABoreholeOfEachHeaderRowWithItsStrata()
        HostTest.NewDrawing()
        Dim Out As String = ImportBoreholes()
        Assert.Contains("Borehole Block [", Out)
        Dim Bor As SortedDictionary(Of String, String) = Boreholes()
        Assert.Equal(New List(Of String) From {"BH1", "BH2", "BH3"}, Bor.Keys.ToList())
        ' BH1 worked through: collar 100 with bases at 0.5, 3 and 6 gives elevations 99.5, 97.0
        ' and 94.0.
        Assert.Equal("(1000,5000,100) TS 0.5 99.5 CL 3.0 97.0 SA 6.0 94.0", Bor("BH1"))
        Assert.Equal("(1050,5100,99) TS 0.4 98.6 CL 4.0 95.0 SA 7.0 92.0", Bor("BH3"))
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The header dictionary holds the collar as two-decimal text ("98.00") and carries the
            ' file's extra DRILLER column over unchanged.
            Dim Hed As Dictionary(Of String, String) = GeoBoreSupport.GetBoreHead(GeoBoreSupport.CoresInDrawing()("BH2"))
            Assert.Equal("98.00", Hed("COLLAR"))
            Assert.Equal("Smith", Hed("DRILLER"))
            Dim Ref As BlockReference = Trn.GetObject(GeoBoreSupport.CoresInDrawing()("BH2"), OpenMode.ForRead)
            ' The hole name is also kept as a block attribute, found under the configured tag in
            ' upper case.
            Assert.Equal("BH2", SupExtBlockRef.GetAttributes(Ref)(MapDefault.GeoBorTag.ToUpper))
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>A code strata table: topsoil solid green, clay hatched ANSI31 red on layer CLAY at 45 degrees; sand has none.</summary>
    Friend Shared Function StrataTable() As DataTable
        ' StrataTableNew supplies the columns; the values passed to Rows.Add must follow its
        ' column order.
        Dim Tbl As DataTable = GeoBoreSupport.StrataTableNew()
        ' Topsoil has no layer of its own: the cylinders test shows its solid going to the layer
        ' typed in the dialog, and the column test shows its hatch on layer 0.
        Tbl.Rows.Add("TS", "Topsoil", "3", "", "SOLID", 1.0, 0.0, "0,255,0")
        Tbl.Rows.Add("CL", "Clay", "1", "CLAY", "ANSI31", 2.0, 45.0, "255,0,0")
        Return Tbl
    End Function

    <Fact>
    Public Sub StrataEditorSavesTheTableAndOpensItAgain()
        HostTest.NewDrawing()
        Dim CstFil As String = IO.Path.Combine(TempDir(), "codes.cst")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of GeoStrataEditor)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoStrataEditor),
            Sub(Frm)
                ' The grid is bound to a DataTable; ImportRow copies each row in, because a row
                ' that already belongs to another table cannot be added directly.
                Dim Tbl As DataTable = Frm.PrcGrd.DataSource
                For Each Row As DataRow In StrataTable().Rows : Tbl.ImportRow(Row) : Next
                ' Saving goes through the save dialog, answered with CstFil; the test then checks
                ' that the saved path is remembered.
                HostFileDialog.FileDialogAnswered(Sub() Frm.FilSav.PerformClick(), CstFil)
            End Sub)
        Assert.Empty(Msgs)
        ' Closing remembers the file, and the editor opens it next time.
        Assert.Equal(CstFil, MapDefault.GeoCstFil)
        ' The second opening reads its rows from the remembered file, so this checks the save and
        ' the reload together.
        Dim Rows As New List(Of String)
        HostTest.WhileShown(Of GeoStrataEditor)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoStrataEditor),
            Sub(Frm)
                For Each Row As DataRow In CType(Frm.PrcGrd.DataSource, DataTable).Rows
                    ' Invariant culture keeps the numbers locale-free, so 1.0 and 45.0 come back
                    ' as "1" and "45".
                    Rows.Add(String.Join("|", Row.ItemArray.Select(Function(V) System.Convert.ToString(V, Globalization.CultureInfo.InvariantCulture))))
                Next
            End Sub)
        Assert.Equal(New List(Of String) From {"TS|Topsoil|3||SOLID|1|0|0,255,0", "CL|Clay|1|CLAY|ANSI31|2|45|255,0,0"}, Rows)
    End Sub

    ''' <summary>The entities of a block definition as "type layer Ymin Ymax" (their extents), sorted.</summary>
    Friend Shared Function BlockParts(blkNam As String) As List(Of String)
        Dim Lst As New List(Of String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' BlockRecByName finds the definition that the column command built, e.g. BORE_BH1.
            Dim Blk As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, blkNam)
            For Each Oid As ObjectId In Blk
                Dim Ent As Entity = Trn.GetObject(Oid, OpenMode.ForRead)
                ' Only hatches and lines are listed; the header MText is checked separately by the
                ' caller.
                If TypeOf Ent Is Hatch OrElse TypeOf Ent Is Line Then
                    Dim Ext As Extents3d = Ent.GeometricExtents
                    ' A horizontal line has equal min and max Y (99.5 99.5), while the column's
                    ' two sides span 94.0 to 100.0.
                    Lst.Add(Ent.GetType().Name & " " & Ent.Layer & " " & Ext.MinPoint.Y.ToString("0.0##") & " " & Ext.MaxPoint.Y.ToString("0.0##"))
                End If
            Next
            Trn.Commit()
        End Using
        ' Sorting makes the list independent of the order the command drew in; the expected list
        ' is sorted the same way.
        Lst.Sort()
        Return Lst
    End Function

    <Fact>
    Public Sub ColumnsDrawEachBoreholeAsAColumnOfItsStrataInARow()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim CstFil As String = IO.Path.Combine(TempDir(), "codes.cst")
        ' The strata table is written directly and set as the remembered file, so the column
        ' command finds it without the editor.
        GeoBoreSupport.StrataTablePut(CstFil, StrataTable())
        MapDefault.GeoCstFil = CstFil
        Dim Seq As New List(Of String)
        ' WhenIdle waits until the form's loading has finished pumping messages before driving it.
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreColumns)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreColumns),
            Sub(Frm)
                ' Both options are cleared before the run; the entities expected below are those
                ' drawn with them off.
                Frm.InsBor.Checked = False : Frm.ElvBar.Checked = False
                ' Move down with no field selected moves nothing.
                Frm.FldNon.PerformClick() : Frm.FldDnn.PerformClick()
                ' Selecting Code and clicking CorAdd fills the sequence grid with every borehole,
                ' 50 apart: BH1 at 0, BH2 at 50, BH3 at 100.
                Frm.FldLst.SetSelected(Frm.FldLst.Items.IndexOf("Code"), True)
                Frm.CorAdd.PerformClick()
                ' RowCount - 2 skips the grid's empty new-row line at the end.
                For R As Integer = 0 To Frm.SeqGrd.RowCount - 2
                    Seq.Add(Frm.SeqGrd.Item(0, R).Value & " " & Frm.SeqGrd.Item(1, R).Value & " " & Frm.SeqGrd.Item(2, R).Value)
                Next
                ' Insertion at (0,0) and scale 10 fix the reference positions checked after the
                ' command.
                Frm.InsHor.Text = "0" : Frm.InsVer.Text = "0" : Frm.LayNam.Text = "COLUMNS" : Frm.SclFac.Text = "10"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal(New List(Of String) From {"BH1 0.00 Code", "BH2 50.00 Code", "BH3 100.00 Code"}, Seq)
        ' BH1's column from its collar at 100 down: topsoil to 99.5 (solid), clay to 97 (hatched), sand to 94.
        Assert.Equal(New List(Of String) From {"Hatch 0 99.5 100.0", "Hatch CLAY 97.0 99.5",
                                               "Line 0 100.0 100.0", "Line 0 94.0 100.0", "Line 0 94.0 100.0", "Line 0 99.5 99.5", "Line 0 97.0 97.0", "Line 0 94.0 94.0"}.OrderBy(Function(S) S).ToList(),
                     BlockParts("BORE_BH1"))
        ' Positions worked through: BH2 lies 50 along, times 10 = 500, and its collar 98 is 2
        ' below the highest, 100, so y = -20; BH3 gives 1000 and (99 - 100) x 10 = -10.
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The header: the hole name over its collar elevation.
            Dim Hed As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, "BORE_BH1")
            Assert.Contains("BH1" & vbCrLf & "100.00", Hed.Cast(Of ObjectId)().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of MText)().Select(Function(M) M.Text))
            ' Only references named BORE_ are kept, which leaves out the imported boreholes' own
            ' block references.
            Dim Refs As List(Of BlockReference) = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of BlockReference)().Where(Function(R) R.Name.StartsWith("BORE_")).ToList()
            ' Placed along the row 50 apart at scale 10, the highest collar (BH1, 100) at the picked point.
            Assert.Equal(New List(Of String) From {"BORE_BH1 (0,0,0) COLUMNS", "BORE_BH2 (500,-20,0) COLUMNS", "BORE_BH3 (1000,-10,0) COLUMNS"},
                         Refs.Select(Function(R) R.Name & " " & R.Position.ToString() & " " & R.Layer).OrderBy(Function(S) S).ToList())
            Trn.Commit()
        End Using
    End Sub


    <Fact>
    Public Sub CylindersDrawEachStratumAsASolidOnItsStrataLayer()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim CstFil As String = IO.Path.Combine(TempDir(), "codes.cst")
        GeoBoreSupport.StrataTablePut(CstFil, StrataTable())
        MapDefault.GeoCstFil = CstFil
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreCylinders)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreCylinders),
            Sub(Frm)
                ' Solids of radius 2 go on layer Cylinders unless a stratum's table row names a
                ' layer of its own.
                Frm.DrwSol.Checked = True : Frm.DrwRad.Text = "2" : Frm.DrwLay.Text = "Cylinders"
                ' Clearing BH2 leaves solids for BH1 and BH3 only; the list starts with BH2
                ' selected, since otherwise clearing it would change nothing.
                Frm.CorLst.SetSelected(Frm.CorLst.Items.IndexOf("BH2"), False)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Pieces As New List(Of String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Sol As Solid3d In HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Solid3d)()
                Dim Ext As Extents3d = Sol.GeometricExtents
                ' Min X is the hole's x less the radius (1000 - 2 = 998); ColorIndex 256 is
                ' ByLayer, which sand gets because it has no table row.
                Pieces.Add(Ext.MinPoint.X.ToString("0.#") & " " & Ext.MinPoint.Z.ToString("0.0#") & "-" & Ext.MaxPoint.Z.ToString("0.0#") & " " & Sol.Layer & " " & Sol.ColorIndex)
            Next
            Trn.Commit()
        End Using
        ' BH1 (x 1000) and BH3 (x 1050), 2 in radius, stratum by stratum from the collar down; topsoil
        ' green, clay red on CLAY, sand (not in the table) on the current layer.
        Assert.Equal(New List(Of String) From {"998 94.0-97.0 0 256", "998 97.0-99.5 CLAY 1", "998 99.5-100.0 Cylinders 3",
                                               "1048 92.0-95.0 0 256", "1048 95.0-98.6 CLAY 1", "1048 98.6-99.0 Cylinders 3"}.OrderBy(Function(S) S).ToList(), Pieces.OrderBy(Function(S) S).ToList())
    End Sub


    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub ExportWritesTheHeadersAndStrataOfTheChosenBoreholesAsCsv(endSep As Boolean)
        HostTest.NewDrawing()
        ImportBoreholes()
        ' The folder is taken with a trailing separator so the output file names can be appended
        ' directly below.
        Dim Dir As String = TempDir() & IO.Path.DirectorySeparatorChar
        ' The folder as the folder dialog gives it, with no separator at the end, or typed with one.
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreExport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreExport),
            Sub(Frm)
                ' The first format in the list writes the .csv files checked below; endSep decides
                ' whether the typed folder ends with a separator.
                Frm.OptFil.Checked = True : Frm.FmtLst.SelectedIndex = 0 : Frm.FolVal.Text = If(endSep, Dir, Dir.TrimEnd(IO.Path.DirectorySeparatorChar))
                Frm.CorLst.SetSelected(Frm.CorLst.Items.IndexOf("BH2"), False)
                ' Only the driller of the header fields, and the code and depth of the strata.
                Frm.HdrNon.PerformClick() : Frm.HdrLst.SetSelected(Frm.HdrLst.Items.IndexOf("DRILLER"), True)
                ' HolNon clears the strata fields, so CODE and DEPTH are the only strata fields
                ' chosen.
                Frm.HolNon.PerformClick()
                Frm.HolLst.SetSelected(Frm.HolLst.Items.IndexOf("CODE"), True) : Frm.HolLst.SetSelected(Frm.HolLst.Items.IndexOf("DEPTH"), True)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The name, northing, easting and elevation columns come before the chosen header fields;
        ' BH2 was cleared and is absent.
        Assert.Equal({"BorNam,BorNor,BorEas,BorElv,DRILLER", "BH1,5000,1000,100,Smith", "BH3,5100,1050,99,Jones"},
                     IO.File.ReadAllLines(Dir & "header.csv"))
        ' Depths are written as plain numbers, so 3 appears as "3", unlike the "0.0##" format the
        ' tests use.
        Assert.Equal({"BorNam,CODE,DEPTH", "BH1,TS,0.5", "BH1,CL,3", "BH1,SA,6", "BH3,TS,0.4", "BH3,CL,4", "BH3,SA,7"},
                     IO.File.ReadAllLines(Dir & "borehole.csv"))
    End Sub


    <Fact>
    Public Sub EditorSavesANewBoreholeWithItsHeaderAndStrata()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim Out As String = HostTest.Echoed(
            Sub()
                Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreEditor)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreEditor),
                    Sub(Frm)
                        ' Northing 5050 and easting 1200 give the saved position (1200,5050,97).
                        Frm.BorNam.Text = "BH4" : Frm.BorNor.Text = "5050" : Frm.BorEas.Text = "1200"
                        Frm.HdrGrd.Rows.Add("DRILLER", "Brown")
                        Frm.BorGrd.Rows.Add("TS", "Topsoil", 0.25)
                        ' Recalculated while the collar is still blank, as a thickness entry does.
                        Frm.BorCal.PerformClick()
                        ' The collar is typed only after the first recalculation, so that
                        ' recalculation ran with a blank collar.
                        Frm.BorCol.Text = "97"
                        Frm.BorGrd.Rows.Add("CL", "Clay", 2.0)
                        ' With collar 97: topsoil 0.25 thick gives depth 0.25 and elevation 96.75;
                        ' clay 2.0 thick gives depth 2.25 and elevation 94.75.
                        Frm.BorCal.PerformClick()
                        Frm.BorSav.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
        ' The save is reported on the command line, which Echoed captures.
        Assert.Contains("DS> Borehole BH4 Saved At", Out)
        Dim Bor As SortedDictionary(Of String, String) = Boreholes()
        Assert.Equal(New List(Of String) From {"BH1", "BH2", "BH3", "BH4"}, Bor.Keys.ToList())
        Assert.Equal("(1200,5050,97) TS 0.25 96.75 CL 2.25 94.75", Bor("BH4"))
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Oid As ObjectId = GeoBoreSupport.CoresInDrawing()("BH4")
            Assert.Equal("Brown", GeoBoreSupport.GetBoreHead(Oid)("DRILLER"))
            ' On the borehole layer, as the imported boreholes are.
            Assert.Equal(MapDefault.GeoBorLay, CType(Trn.GetObject(Oid, OpenMode.ForRead), Entity).Layer)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub EditorSavesAnOpenedBoreholeInPlace()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim Bh1 As ObjectId
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Bh1 = GeoBoreSupport.CoresInDrawing()("BH1")
            Trn.Commit()
        End Using
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreEditor)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreEditor),
            Sub(Frm)
                ' The handle is queued as the answer to the prompt BorLod raises to pick a
                ' borehole.
                HostTest.Answer(Bh1.Handle.ToString())
                Frm.BorLod.PerformClick()
                Frm.BorCol.Text = "101"
                ' Cell (2, 0) is the topsoil's thickness, changed from 0.5 to 1.5.
                Frm.BorGrd.Item(2, 0).Value = 1.5
                ' Recalculated from collar 101, the depths become 1.5, 4.0 and 7.0, and the
                ' elevations stay 99.5, 97.0 and 94.0 because the collar rose as much as the
                ' topsoil thickened.
                Frm.BorCal.PerformClick()
                Frm.BorSav.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Bor As SortedDictionary(Of String, String) = Boreholes()
        ' Model space still holds three entities, so the save replaced BH1 in place rather than
        ' adding a block.
        Assert.Equal(3, HostTest.ModelSpaceIds().Count)
        Assert.Equal("(1000,5000,101) TS 1.5 99.5 CL 4.0 97.0 SA 7.0 94.0", Bor("BH1"))
    End Sub


    ''' <summary>The model-space points as "layer x,y,z", sorted.</summary>
    Friend Shared Function PointsByLayer() As List(Of String)
        Dim Lst As New List(Of String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Pnt As DBPoint In HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of DBPoint)()
                ' Coordinates print in default number format, so 2.5 and 99.5 stay as written and
                ' whole values lose their decimals.
                Lst.Add(Pnt.Layer & " " & Pnt.Position.X & "," & Pnt.Position.Y & "," & Pnt.Position.Z)
            Next
            Trn.Commit()
        End Using
        Lst.Sort()
        Return Lst
    End Function

    <Fact>
    Public Sub PointsPlaceEachStratumsBaseAndThicknessAtTheBoreholes()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBorePoints)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBorePoints),
            Sub(Frm)
                ' With ConStr checked, as here, the points land on layers named stratum_field,
                ' e.g. Clay_Elevation.
                Frm.ConStr.Checked = True
                Frm.CorLst.SetSelected(Frm.CorLst.Items.IndexOf("BH1"), True)
                Frm.CorLst.SetSelected(Frm.CorLst.Items.IndexOf("BH3"), True)
                Frm.FldLst.SetSelected(Frm.FldLst.Items.IndexOf("Elevation"), True)
                Frm.FldLst.SetSelected(Frm.FldLst.Items.IndexOf("Thick"), True)
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Worked example: BH3 clay sits between 0.4 and 4 deep, so it is 3.6 thick, and its base
        ' is at 99 - 4 = 95.
        Assert.Equal(New List(Of String) From {
            "Clay_Elevation 1000,5000,97", "Clay_Elevation 1050,5100,95", "Clay_Thick 1000,5000,2.5", "Clay_Thick 1050,5100,3.6",
            "Sand_Elevation 1000,5000,94", "Sand_Elevation 1050,5100,92", "Sand_Thick 1000,5000,3", "Sand_Thick 1050,5100,3",
            "Topsoil_Elevation 1000,5000,99.5", "Topsoil_Elevation 1050,5100,98.6", "Topsoil_Thick 1000,5000,0.5", "Topsoil_Thick 1050,5100,0.4"}, PointsByLayer())
    End Sub


    <Fact>
    Public Sub ZoomCentresTheViewOnTheChosenBoreholeAtTheGivenScale()
        HostTest.NewDrawing()
        ImportBoreholes()
        ' Modeless: the command returns with the window open.
        Dim Frm As New GeoBoreZoom
        ' A modeless show returns at once, so the test can drive the still-open form directly.
        IntelliCAD.ApplicationServices.Application.ShowModelessDialog(Frm)
        Try
            Assert.True(Frm.Visible)
            Assert.Equal(New List(Of String) From {"BH1", "BH2", "BH3"}, Frm.CorLst.Items.Cast(Of String).ToList())
            Frm.ZomScl.Text = "40"
            ' Selecting a hole zooms at once, with no Accept, centring the view on its x and y.
            Frm.CorLst.SelectedItem = "BH3"
            Assert.Equal(New Point3d(1050, 5100, 0), CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWCTR"), Point3d))
            ' The view size equals the scale typed, checked to six digits.
            Assert.Equal(40.0, CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWSIZE")), 6)
            ' C takes the current view's size back into the box.
            Frm.ZomScl.Text = ""
            ' SclCur reads the current view size back into the box, formatted with two decimals.
            Frm.SclCur.PerformClick()
            Assert.Equal("40.00", Frm.ZomScl.Text)
        Finally
            ' The modeless window is closed even if an assertion fails, so it does not outlive the
            ' test.
            Frm.Close()
        End Try
    End Sub


    <Fact>
    Public Sub ImportReadsCoreProHoleFiles()
        HostTest.NewDrawing()
        Dim Dir As String = TempDir()
        Dim HolFil As String = IO.Path.Combine(Dir, "BH7.hol")
        ' The file has key=value header lines, then a blank line, then a comma-separated strata
        ' table giving thicknesses, not depths, with an extra Moist column.
        IO.File.WriteAllLines(HolFil, {"; CorePro drillhole", "NORTH=5200", "EAST=1100", "COLLAR=102.5", "DRILLER=Jones", "",
                                       "Code,Description,Thick,Moist", "TS,Topsoil,0.5,12", "CL,Clay,2.25,20"})
        Dim Res As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of GeoBoreImport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreImport),
            Sub(Frm)
                Frm.TabCon.SelectedTab = Frm.TabCon.TabPages("ImpHol")
                ' HolAdd lists the chosen file in a grid whose third column holds each file's
                ' result after Accept.
                HostFileDialog.FileDialogAnswered(Sub() Frm.HolAdd.PerformClick(), HolFil)
                Frm.Accept.PerformClick()
                Res.Add(CStr(Frm.HolGrd(2, 0).Value))
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"Borehole Imported Successfully"}, Res)
        ' Named after the file; depth and elevation run down from the collar; the file's other column kept.
        Assert.Equal("(1100,5200,102.5) TS 0.5 102.0 CL 2.75 99.75", Boreholes()("BH7"))
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim Oid As ObjectId = GeoBoreSupport.CoresInDrawing()("BH7")
            ' Rows(1) is the clay stratum; its Moist value comes through as text.
            Assert.Equal("20", CStr(GeoBoreSupport.GetBoreData(Oid).Rows(1)("Moist")))
            Assert.Equal("Jones", GeoBoreSupport.GetBoreHead(Oid)("DRILLER"))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub ExportToExcelFindsNoRunningExcel()
        HostTest.NewDrawing()
        ImportBoreholes()
        Dim Out As String = HostTest.Echoed(
            Sub()
                ' The window's message boxes are answered and dropped; only the command-line
                ' output is checked.
                HostTest.WhenIdle(Of GeoBoreExport)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreExport),
                    Sub(Frm)
                        Frm.OptExl.Checked = True
                        Frm.Accept.PerformClick()
                    End Sub)
            End Sub)
        ' The export attaches to a running Excel only (GetObject), which Mono never finds.
        Assert.Contains("DS> Error Creating or Populating Sheets", Out)
    End Sub


    <Fact>
    Public Sub EditorKeepsTheDefaultLayoutForNewBoreholes()
        HostTest.NewDrawing()
        Dim Hdr As New List(Of String), Cols As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhenIdle(Of GeoBoreEditor)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New GeoBoreEditor),
            Sub(Frm)
                Frm.HdrGrd.Rows.Add("DRILLER", "Brown")
                Frm.HdrGrd.Rows.Add("METHOD", "Auger")
                ' DefSet stores the current header fields and columns as the default and reports
                ' this in a message box, which Msgs records.
                Frm.DefSet.PerformClick()
                Frm.BorNew.PerformClick()
                ' RowCount - 2 again skips the new-row line; the header values print empty, so
                ' only the field names carry over.
                For R As Integer = 0 To Frm.HdrGrd.RowCount - 2 : Hdr.Add(Frm.HdrGrd(0, R).Value & "=" & Frm.HdrGrd(1, R).Value) : Next
                ' Each column's ValueType is read to check that the saved layout restores both
                ' column names and types.
                For Each Col As DataGridViewColumn In Frm.BorGrd.Columns : Cols.Add(Col.Name & " " & Col.ValueType.Name) : Next
            End Sub)
        Assert.Equal({"Borehole Editor Defaults: Set Current Layout As Default"}, Msgs)
        ' A new borehole starts with the saved header fields, empty, and the saved columns with their types.
        Assert.Equal({"DRILLER=", "METHOD="}, Hdr)
        Assert.Equal({"Code String", "Description String", "Thick Double", "Depth Double", "Elevation Double", "Strata String",
                      "Split String", "Comment String"}, Cols)
    End Sub

End Class
