Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Pipe network commands (any licence), run behind the licence check as the commands run them.</summary>
Public Class PipTests

    ''' <summary>
    ''' A small EPA SWMM input file: junctions J1 (invert 100, depth 8) and J2 (98, 7), outfall O1 (96),
    ''' conduit C1 from J1 to J2 (1.5 circular, inlet offset 0.5) and C2 from J2 to O1 (2.0 circular),
    ''' 400 apart from (1000,2000) eastward, and a conduit to a node without coordinates.
    ''' </summary>
    Friend Const SwmmInp As String =
        "[TITLE]" & vbCrLf & "Test network" & vbCrLf & vbCrLf &
        "[OPTIONS]" & vbCrLf & "FLOW_UNITS CFS" & vbCrLf & "LINK_OFFSETS DEPTH" & vbCrLf & vbCrLf &
        "[JUNCTIONS]" & vbCrLf & ";Name Elevation MaxDepth InitDepth SurDepth Aponded" & vbCrLf &
        "J1 100.0 8 0 0 0" & vbCrLf & "J2 98.0 7 0 0 0" & vbCrLf & "J9 90.0 5 0 0 0" & vbCrLf & vbCrLf &
        "[OUTFALLS]" & vbCrLf & ";Name Elevation Type" & vbCrLf & "O1 96.0 FREE" & vbCrLf & vbCrLf &
        "[CONDUITS]" & vbCrLf & ";Name From To Length Roughness InOffset OutOffset InitFlow MaxFlow" & vbCrLf &
        "C1 J1 J2 400 0.013 0.5 0 0 0" & vbCrLf & "C2 J2 O1 400 0.013 0 0 0 0" & vbCrLf & "C9 J2 J9 100 0.013 0 0 0 0" & vbCrLf & vbCrLf &
        "[XSECTIONS]" & vbCrLf & ";Link Shape Geom1 Geom2 Geom3 Geom4 Barrels" & vbCrLf &
        "C1 CIRCULAR 1.5 0 0 0 1" & vbCrLf & "C2 CIRCULAR 2.0 0 0 0 1" & vbCrLf & vbCrLf &
        "[COORDINATES]" & vbCrLf & ";Node X-Coord Y-Coord" & vbCrLf &
        "J1 1000 2000" & vbCrLf & "J2 1400 2000" & vbCrLf & "O1 1800 2000" & vbCrLf

    ''' <summary>The SWMM file written to a new temporary folder.</summary>
    Friend Shared Function SwmmFile() As String
        ' Each call makes its own folder named by a new GUID, so tests never write into the same
        ' input file. The file's base name "storm" is what the import names the network by, as the
        ' "Network [storm]" message and the "DSPN_storm" key show.
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixPip", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Dim InpFil As String = IO.Path.Combine(Dir, "storm.inp")
        IO.File.WriteAllText(InpFil, SwmmInp)
        Return InpFil
    End Function

    ''' <summary>The network of the SWMM file imported by PipNetImp with structures 4 across; returns the command line's output.</summary>
    Friend Shared Function ImportNetwork() As String
        Dim InpFil As String = SwmmFile()
        ' The answer is queued before the command runs and is taken by its size prompt. Every
        ' imported structure then carries 4 as its StrDia.
        HostTest.Answer("4")
        ' FileDialogAnswered hands InpFil to the file dialog that Import opens, and Echoed returns
        ' what the command wrote to the command line meanwhile.
        Return HostTest.Echoed(Sub() HostFileDialog.FileDialogAnswered(Sub() NetCmdUtils.Import(), InpFil))
    End Function

    ''' <summary>The model-space pipes (multilines) and structures (block references) read back as the 3D drawing reads them.</summary>
    Friend Shared Sub NetworkParts(ByRef pipLst As List(Of NetPipe), ByRef strLst As List(Of NetStructure))
        ' Both lists are replaced rather than appended to. A second call, as in the rename test,
        ' therefore reads only the drawing's current state.
        pipLst = New List(Of NetPipe) : strLst = New List(Of NetStructure)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Multilines are read as pipes and block references as structures. Anything else is
            ' passed over, such as the alignment polyline of the station test.
            For Each Oid As ObjectId In HostTest.ModelSpaceIds()
                Dim Ent As Entity = Trn.GetObject(Oid, OpenMode.ForRead)
                If TypeOf Ent Is Mline Then pipLst.Add(ComPipes.PipeGetInfo(Ent))
                If TypeOf Ent Is BlockReference Then strLst.Add(ComPipes.StructureGetInfo(Ent))
            Next
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub NetworkImportDrawsTheSwmmNodesAndConduits()
        HostTest.NewDrawing()
        ' J9 has no row under [COORDINATES] and is skipped, and so is C9, which runs to J9. That
        ' leaves 3 structures and 2 pipes.
        Dim Out As String = ImportNetwork()
        Assert.Contains("DS> Node [J9] Has No Coordinates, Skipped.", Out)
        Assert.Contains("DS> Conduit [C9] Joins No Imported Nodes, Skipped.", Out)
        Assert.Contains("DS> Network [storm] Imported: (3) Structures, (2) Pipes.", Out)
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        ' A junction's rim is its invert plus its MaxDepth: J1 is 100 + 8 = 108 and J2 is 98 + 7 =
        ' 105. Sorting the strings makes the check independent of model-space order.
        Assert.Equal(New List(Of String) From {"J1 108 100 4", "J2 105 98 4", "O1 98 96 4"},
                     Strs.Select(Function(S) S.StrNam & " " & S.RimElv & " " & S.SmpElv & " " & S.StrDia).OrderBy(Function(S) S).ToList())
        ' With LINK_OFFSETS DEPTH, C1's begin elevation is J1's invert plus its 0.5 inlet offset,
        ' 100 + 0.5 = 100.5, and its end sits on J2's invert of 98. Each pipe's size is the Geom1
        ' of its XSECTIONS row.
        Assert.Equal(New List(Of String) From {"C1 J1-J2 (1000,2000) 100.5 (1400,2000) 98 1.5", "C2 J2-O1 (1400,2000) 98 (1800,2000) 96 2"},
                     Pips.Select(Function(P) P.PipNam & " " & P.BegStr & "-" & P.EndStr & " " & P.BegPnt.ToString & " " & P.BegElv & " " & P.EndPnt.ToString & " " & P.EndElv & " " & P.PipSiz).OrderBy(Function(S) S).ToList())
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The network is stored under "DSPN_" plus the file's base name. The transaction is
            ' opened so the dictionary can be read from the active database.
            Assert.Equal(New List(Of String) From {"DSPN_storm"}, ComPipes.NetworkDictionary().Keys.ToList())
            Trn.Commit()
        End Using
    End Sub


    ''' <summary>The model-space entities carrying the 3D pipe xdata, by type name, with the 2D part each was drawn for.</summary>
    Friend Shared Function Parts3D() As List(Of String)
        Dim Lst As New List(Of String)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each Oid As ObjectId In HostTest.ModelSpaceIds()
                Dim Ent As Entity = Trn.GetObject(Oid, OpenMode.ForRead)
                ' Only entities with xdata for this application are counted, so the 2D pipes and
                ' structures they were drawn from are skipped.
                Dim Xda As ResultBuffer = Ent.GetXDataForApplication("DSMW_PIPE3D")
                If Xda Is Nothing Then Continue For
                ' The third value of the xdata holds the 2D source's id, which ObjMix2Oid turns
                ' back into an ObjectId so the source can be opened and named.
                Dim Src As Entity = Trn.GetObject(SupExtObjectId.ObjMix2Oid(Xda.AsArray()(2).Value), OpenMode.ForRead)
                ' A multiline source is named as a pipe, and any other source as a structure.
                Dim SrcNam As String = If(TypeOf Src Is Mline, ComPipes.PipeGetInfo(Src).PipNam, ComPipes.StructureGetInfo(Src).StrNam)
                Lst.Add(Ent.GetType().Name & " " & SrcNam)
            Next
            Trn.Commit()
        End Using
        ' Sorted so the expected lists can be written in a fixed order.
        Lst.Sort()
        Return Lst
    End Function

    <Fact>
    Public Sub DrawSolidsDrawsEachPipeAndStructureIn3DAndReplacesThem()
        HostTest.NewDrawing()
        ImportNetwork()
        ' The answers are the selection "ALL", the "Solids" option and "Yes" to the prompt that
        ' follows. The second run below calls that prompt deleting the existing 3D parts.
        HostTest.Answer("ALL", "Solids", "Yes")
        PipCmdUtils.Draw3DGeom()
        ' One solid is drawn per 2D part: three structures and two pipes.
        Assert.Equal(New List(Of String) From {"Solid3d C1", "Solid3d C2", "Solid3d J1", "Solid3d J2", "Solid3d O1"}, Parts3D())
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Structure J1: from its sump at 100 up to its rim at 108; ComPipes draws the size (4) as the cylinder's radius.
            Dim J1 As Solid3d = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Solid3d)().First(Function(S) S.GeometricExtents.MinPoint.X < 1000)
            Assert.True(J1.GeometricExtents.MinPoint.IsEqualTo(New Point3d(996, 1996, 100), New Tolerance(0.001, 0.001)))
            Assert.True(J1.GeometricExtents.MaxPoint.IsEqualTo(New Point3d(1004, 2004, 108), New Tolerance(0.001, 0.001)))
            ' Pipe C1 (the solid of radius 1.5), downhill from J1 (x 1000, invert 100.5) to J2 (x 1400, invert 98).
            Dim C1 As Solid3d = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Solid3d)().Single(Function(S) Math.Abs(S.GeometricExtents.MaxPoint.Y - 2001.5) < 0.01)
            ' The Z extents are the inverts widened by the radius: 98 − 1.5 = 96.5 at the low end
            ' and 100.5 + 1.5 = 102 at the high end.
            Assert.True(C1.GeometricExtents.MinPoint.IsEqualTo(New Point3d(1000, 1998.5, 96.5), New Tolerance(0.02, 0.02)))
            Assert.True(C1.GeometricExtents.MaxPoint.IsEqualTo(New Point3d(1400, 2001.5, 102), New Tolerance(0.02, 0.02)))
            Trn.Commit()
        End Using
        ' Drawn again with thickness, deleting the existing: the solids give way to circles.
        HostTest.Answer("ALL", "Thickness", "Yes")
        PipCmdUtils.Draw3DGeom()
        ' Only circles remain, one per part, so the first run's solids were deleted rather than
        ' kept alongside.
        Assert.Equal(New List(Of String) From {"Circle C1", "Circle C2", "Circle J1", "Circle J2", "Circle O1"}, Parts3D())
    End Sub


    <Fact>
    Public Sub DrawSolidsDrawsAPipeWithoutEndStructures()
        HostTest.NewDrawing()
        ' The pipe names no begin or end structure, so drawing it cannot lean on structure
        ' positions.
        Dim Pip As New NetPipe("P1") With {.BegPnt = New Point2d(0, 0), .EndPnt = New Point2d(100, 0), .BegElv = 10, .EndElv = 9, .PipSiz = 0.5, .TypNam = "Cylinder"}
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' The network is built straight from an empty structure dictionary and null ids,
            ' inside a committed transaction, without going through any import.
            ComPipes.NetworkCreate("N1", New Dictionary(Of String, NetStructure), New Dictionary(Of String, NetPipe) From {{"P1", Pip}}, ObjectId.Null, ObjectId.Null)
            Trn.Commit()
        End Using
        HostTest.Answer("ALL", "Solids", "Yes")
        PipCmdUtils.Draw3DGeom()
        ' Only the pipe's solid results; no structures exist to draw.
        Assert.Equal(New List(Of String) From {"Solid3d P1"}, Parts3D())
    End Sub

    <Fact>
    Public Sub ConvertGeometryMakesANetworkOfTheLinesAndCircles()
        HostTest.NewDrawing()
        ' The second line starts 0.05 east of the first line's end, testing the snap that the
        ' comment further down describes.
        CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(0, 0, 10), New Point3d(100, 0, 9)))
        CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(100.05, 0, 9), New Point3d(200, 0, 8)))
        ' A circle of radius 2 centred at (100,0) with Z 12; it becomes structure S1, with its Z
        ' as the rim.
        CadHost.HostCommands.AddToModelSpace(New Circle(New Point3d(100, 0, 12), Vector3d.ZAxis, 2))
        Dim Out As String = HostTest.Echoed(
            Sub()
                ' WhileShown shows the dialog, drives it through the second lambda, and returns
                ' the messages it raised.
                Dim Msgs As List(Of String) = HostTest.WhileShown(Of NetConvGeom)(
                    Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New NetConvGeom),
                    Sub(Frm)
                        ' Each selection button prompts for entities, so "ALL" is queued just
                        ' before each click.
                        HostTest.Answer("ALL") : Frm.PipSel.PerformClick()
                        HostTest.Answer("ALL") : Frm.StrSel.PerformClick()
                        ' With DelOld checked the source lines and circle are erased. That is why
                        ' model space ends with 5 entities: 2 pipes and 3 structures.
                        Frm.NetNam.Text = "N1" : Frm.PipSiz.Text = "0.75" : Frm.DelOld.Checked = True
                        Frm.Accept.PerformClick()
                    End Sub)
                Assert.Empty(Msgs)
            End Sub)
        Assert.Contains("DS> Network N1: 2 Pipes, 3 Structures", Out)
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        ' S1's sump is 9, where the two lines meet below the circle's rim of 12. The open-end
        ' structures S2 and S3 take the line end's Z as both rim and sump.
        NetworkParts(Pips, Strs)
        ' The circle is structure S1 (its radius its size); the pipes' open ends make S2 and S3, and the
        ' second line's start, 0.05 from the circle's centre, snaps to it.
        Assert.Equal(New List(Of String) From {"S1 (100,0) 12 9 2", "S2 (0,0) 10 10 2", "S3 (200,0) 8 8 2"},
                     Strs.Select(Function(S) S.StrNam & " " & S.RimLoc.ToString & " " & S.RimElv & " " & S.SmpElv & " " & S.StrDia).OrderBy(Function(S) S).ToList())
        ' Pipes take the dialog's size of 0.75. P1 runs from S2 at Z 10 to S1 at Z 9, and P2 runs
        ' from S1 at 9 to S3 at 8.
        Assert.Equal(New List(Of String) From {"P1 S2-S1 10 9 0.75", "P2 S1-S3 9 8 0.75"},
                     Pips.Select(Function(P) P.PipNam & " " & P.BegStr & "-" & P.EndStr & " " & P.BegElv & " " & P.EndElv & " " & P.PipSiz).OrderBy(Function(S) S).ToList())
        ' The drawn lines and circle were deleted.
        Assert.Equal(5, HostTest.ModelSpaceIds().Count)
    End Sub


    <Fact>
    Public Sub ConnectDrawsTheChainOfPipesAtTheChosenElevation()
        HostTest.NewDrawing()
        ImportNetwork()
        ' "Obvert" chooses the elevation at which the chain of pipes is drawn.
        HostTest.Answer("ALL", "Obvert")
        Dim Out As String = HostTest.Echoed(Sub() PipCmdUtils.Connect())
        Assert.Contains("DS> Total of [2] pipes found.", Out)
        Using Trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Exactly one 3D polyline is drawn for the whole chain.
            Dim Pln As Polyline3d = HostTest.ModelSpaceIds().Select(Function(I) Trn.GetObject(I, OpenMode.ForRead)).OfType(Of Polyline3d)().Single()
            Dim Vtx As New List(Of String)
            For Each VId As ObjectId In Pln
                Dim Pos As Point3d = CType(Trn.GetObject(VId, OpenMode.ForRead), PolylineVertex3d).Position
                ' X and Y are fixed to two decimals and Z to at most three, so the strings compare
                ' exactly.
                Vtx.Add(Pos.X.ToString("0.00") & "," & Pos.Y.ToString("0.00") & "," & Pos.Z.ToString("0.###"))
            Next
            ' The obverts, an inner diameter (twice the size, no wall) above the inverts: C1 from 100.5 to 98
            ' with size 1.5, C2 from 98 to 96 with size 2; at J2 the step from C1's end up to C2's start
            ' is kept by a second vertex beside the first.
            Assert.Equal(New List(Of String) From {"1000.00,2000.00,103.5", "1400.00,2000.00,101", "1400.00,2000.00,102", "1800.00,2000.00,100"}, Vtx)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub SegmentPropertiesSetTheDiameterOfThePipes()
        HostTest.NewDrawing()
        ImportNetwork()
        ' "Diameter" then "3" sets the size of every selected pipe.
        HostTest.Answer("ALL", "Diameter", "3")
        Dim Out As String = HostTest.Echoed(Sub() PipCmdUtils.SegmentProps())
        Assert.Contains("DS> Total of [2] pipes found.", Out)
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        Assert.Equal({3.0, 3.0}, Pips.Select(Function(P) P.PipSiz))
    End Sub

    ''' <summary>
    ''' With "Begin", each pipe keeps its begin elevation and its end drops 1% of 400, which is 4:
    ''' C1 goes from 100.5 to 96.5 and C2 from 98 to 94. With "End", the end is kept and the begin
    ''' rises 4: C1 from 98 to 102 and C2 from 96 to 100.
    ''' </summary>
    <Theory>
    <InlineData("Begin", "C1 100.5 96.5", "C2 98 94")>
    <InlineData("End", "C1 102 98", "C2 100 96")>
    Public Sub SegmentPropertiesSlopeThePipesFromTheFixedEnd(fix As String, c1 As String, c2 As String)
        HostTest.NewDrawing()
        ImportNetwork()
        ' One percent over the 400 of each pipe.
        HostTest.Answer("ALL", "Slope", "1", fix)
        PipCmdUtils.SegmentProps()
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        ' Rounded to six places so floating-point error from the slope arithmetic does not break
        ' the string match.
        Assert.Equal(New List(Of String) From {c1, c2},
                     Pips.Select(Function(P) P.PipNam & " " & Math.Round(P.BegElv, 6) & " " & Math.Round(P.EndElv, 6)).OrderBy(Function(S) S).ToList())
    End Sub

    ''' <summary>Each pipe's name with the names of the structures it joins.</summary>
    Private Shared Function PipeEnds() As List(Of String)
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        Return Pips.Select(Function(P) P.PipNam & " " & P.BegStr & "-" & P.EndStr).OrderBy(Function(S) S).ToList()
    End Function

    <Fact>
    Public Sub RenameNamesTheStructuresInTheOrderPicked()
        HostTest.NewDrawing()
        ImportNetwork()
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        ' Looks a structure up by name and returns its handle in hexadecimal, the form the
        ' selection prompt is answered with.
        Dim Hnd As Func(Of String, String) = Function(N) Strs.First(Function(S) S.StrNam = N).StrOid.Handle.Value.ToString("X")
        ' The handles are picked in the order O1, J1, J2, with "Picked" order, prefix "MH" and
        ' start number 10. So O1 becomes MH10, J1 MH11 and J2 MH12.
        HostTest.Answer(Hnd("O1") & " " & Hnd("J1") & " " & Hnd("J2"), "Picked", "MH", "10")
        Dim Out As String = HostTest.Echoed(Sub() StrCmdUtils.Rename())
        Assert.Contains("DS> [3] Structures Renamed.", Out)
        NetworkParts(Pips, Strs)
        Assert.Equal(New List(Of String) From {"MH10", "MH11", "MH12"}, Strs.Select(Function(S) S.StrNam).OrderBy(Function(S) S).ToList())
        ' The pipes' end names follow the renamed structures: C1, from J1 to J2, now reads
        ' MH11-MH12.
        Assert.Equal(New List(Of String) From {"C1 MH11-MH12", "C2 MH12-MH10"}, PipeEnds())
    End Sub

    <Fact>
    Public Sub RenameNamesTheStructuresByStationAlongAnAlignment()
        HostTest.NewDrawing()
        ImportNetwork()
        ' An alignment running from beyond the outfall back up the network.
        Dim Ali As New Polyline()
        ' The alignment runs west along y 2010 from x 1900 to 900, so stations grow from O1 (x
        ' 1800) to J2 (1400) to J1 (1000).
        Ali.AddVertexAt(0, New Point2d(1900, 2010), 0, 0, 0)
        Ali.AddVertexAt(1, New Point2d(900, 2010), 0, 0, 0)
        Dim AliHnd As String = CadHost.HostCommands.AddToModelSpace(Ali).Handle.Value.ToString("X")
        ' The last two empty answers accept those prompts' defaults.
        HostTest.Answer("ALL", "Station", AliHnd, "", "")
        StrCmdUtils.Rename()
        ' In station order O1 becomes S1, J2 becomes S2 and J1 becomes S3, so C1, from J1 to J2,
        ' reads S3-S2.
        Assert.Equal(New List(Of String) From {"C1 S3-S2", "C2 S2-S1"}, PipeEnds())
    End Sub

    <Fact>
    Public Sub RenameNeedsTwoStructures()
        HostTest.NewDrawing()
        ImportNetwork()
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        ' Only one handle is answered, so just one structure is selected.
        HostTest.Answer(Strs(0).StrOid.Handle.Value.ToString("X"))
        Dim Out As String = HostTest.Echoed(Sub() StrCmdUtils.Rename())
        Assert.Contains("DS> Insufficient number of structures selected !!!", Out)
    End Sub


    <Fact>
    Public Sub NetworkImportTakesOffsetsAsElevationsWhenTheFileSaysSo()
        HostTest.NewDrawing()
        Dim InpFil As String = SwmmFile()
        ' The file is switched to ELEVATION offsets, and C1's offsets become the absolute
        ' elevations 100.5 and 98.25.
        IO.File.WriteAllText(InpFil, SwmmInp.Replace("LINK_OFFSETS DEPTH", "LINK_OFFSETS ELEVATION").Replace("C1 J1 J2 400 0.013 0.5 0", "C1 J1 J2 400 0.013 100.5 98.25"))
        HostTest.Answer("4")
        HostTest.Echoed(Sub() HostFileDialog.FileDialogAnswered(Sub() NetCmdUtils.Import(), InpFil))
        Dim Pips As List(Of NetPipe) = Nothing, Strs As List(Of NetStructure) = Nothing
        NetworkParts(Pips, Strs)
        ' C1's ends at the elevations given; C2's "0" offsets are elevations too.
        Assert.Equal(New List(Of String) From {"C1 100.5 98.25", "C2 0 0"},
                     Pips.Select(Function(P) P.PipNam & " " & P.BegElv & " " & P.EndElv).OrderBy(Function(S) S).ToList())
    End Sub

End Class
