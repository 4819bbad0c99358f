Imports System.Windows.Forms
Imports Xunit

''' <summary>The drawing's LandXML exchange and project tree, run as their commands call them after the licence check.</summary>
Public Class DwgTests

    ''' <summary>A LandXML file of three points, two of them in group "Fence".</summary>
    Private Shared Function PointsXml() As String
        ' TempName supplies the path. Point 3 has no code attribute. The named CgPoints lists its
        ' members only by pntRef, so the import has to match those names against the points given
        ' with coordinates above.
        Dim Fil As String = TempName("pnts.xml")
        IO.File.WriteAllText(Fil,
            "<?xml version='1.0'?>" & vbLf &
            "<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2' version='1.2'>" & vbLf &
            "<Units><Metric linearUnit='meter' areaUnit='squareMeter' volumeUnit='cubicMeter'/></Units>" & vbLf &
            "<Application name='Test' version='1'/>" & vbLf &
            "<CgPoints>" & vbLf &
            "<CgPoint name='1' code='IP'>5000.5 2000.25 100.125</CgPoint>" & vbLf &
            "<CgPoint name='2' code='TREE'>5010 2020 101</CgPoint>" & vbLf &
            "<CgPoint name='3'>5030 2005 99.5</CgPoint>" & vbLf &
            "</CgPoints>" & vbLf &
            "<CgPoints name='Fence'><CgPoint pntRef='1'></CgPoint><CgPoint pntRef='3'></CgPoint></CgPoints>" & vbLf &
            "</LandXML>")
        Return Fil
    End Function

    ''' <summary>Imports the file's points only, through the import dialog as DwgXmlImp shows it.</summary>
    Private Shared Function ImportPoints(fil As String) As List(Of String)
        ' WhileShown shows the modal dialog and runs the second lambda on the form while it is up.
        ' The list of strings it returns is what the tests read as the import's messages, and an
        ' empty list means none were raised.
        Return HostTest.WhileShown(Of AppXmlImport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AppXmlImport),
            Sub(Frm)
                Frm.FilNam.Text = fil
                ' Each of the other import kinds is unchecked and only PntTog is checked, so the
                ' file's points and point groups are the only things read.
                For Each Tog As CheckBox In {Frm.AliTog, Frm.FeaTog, Frm.ParTog, Frm.PipTog, Frm.SurTog}
                    Tog.Checked = False
                Next
                Frm.PntTog.Checked = True
                Frm.PntLay.Text = "Survey"
                ' Accept is clicked last because the click runs the import with the name, toggles
                ' and layer set above.
                Frm.Accept.PerformClick()
            End Sub)
    End Function

    ''' <summary>The point names of a point group (read inside a transaction, as its callers do).</summary>
    Private Shared Function GroupPoints(grpNam As String) As String()
        ' The transaction is disposed without a commit, so nothing is written. ToArray builds the
        ' names before the Using block ends the transaction.
        Using Trn = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            Return Points.RangeList(Points.GroupRange(grpNam)).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub DwgXmlImpAddsTheFilesPointsAndGroups()
        HostTest.NewDrawing()
        Dim Msgs As List(Of String) = ImportPoints(PointsXml())
        Assert.Empty(Msgs)
        ' Sorting by name makes index 0, 1 and 2 stand for points "1", "2" and "3" whatever order
        ' the drawing stores them in.
        Dim Pnts As List(Of SurveyPoint) = Points.GetAll().OrderBy(Function(P) P.Point).ToList()
        Assert.Equal({"1", "2", "3"}, Pnts.Select(Function(P) P.Point).ToArray())
        ' The file's first coordinate is read as the northing: for "5000.5 2000.25 100.125",
        ' Northing is 5000.5, Easting 2000.25 and Elevation 100.125.
        Assert.Equal(2000.25, Pnts(0).Easting, 6)
        Assert.Equal(5000.5, Pnts(0).Northing, 6)
        Assert.Equal(100.125, Pnts(0).Elevation, 6)
        ' The code attribute of point 2 lands in RawDescription.
        Assert.Equal("TREE", Pnts(1).RawDescription)
        Assert.Contains("Fence", Points.GroupNames())
        ' The Fence group holds exactly the two points its pntRef entries name, in the order the
        ' file gives them.
        Assert.Equal({"1", "3"}, GroupPoints("Fence"))
        ' The Application element is optional: a file without one imports too.
        Dim NoApp As String = TempName("noapp.xml")
        ' This file has no XML declaration, no Units and no Application element, only one point at
        ' 100 200 3.
        IO.File.WriteAllText(NoApp, "<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2'><CgPoints><CgPoint name='10'>100 200 3</CgPoint></CgPoints></LandXML>")
        Assert.Empty(ImportPoints(NoApp))
        ' Contains rather than an exact list, because the points of the first import are still in
        ' this drawing.
        Assert.Contains("10", Points.GetAll().Select(Function(P) P.Point))
    End Sub

    <Fact>
    Public Sub DwgXmlExpWritesThePointGroupsThatImportReadsBack()
        HostTest.NewDrawing()
        ' A drawing in metres: the file's Units name them.
        Project.DwgCodeSet("UTM84-11N")
        ImportPoints(PointsXml())
        Dim OutFil As String = TempName("out.xml")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of AppXmlExport)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New AppXmlExport),
            Sub(Frm)
                Frm.FilNam.Text = OutFil
                ' The selection buttons are clicked before Accept, which writes the file with
                ' whatever they have set.
                Frm.AliNon.PerformClick() : Frm.ParNon.PerformClick() : Frm.SurNon.PerformClick()
                Frm.PntAll.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Dim Xml As String = IO.File.ReadAllText(OutFil)
        ' Export keeps the single-quoted attributes and the code, writes the northing and easting
        ' with eight decimals and the elevation with six: 5000.5 becomes 5000.50000000 and 100.125
        ' becomes 100.125000.
        Assert.Contains("<CgPoint name='1' code='IP'>5000.50000000 2000.25000000 100.125000</CgPoint>", Xml)
        Assert.Contains("<CgPoints name='Fence'>", Xml)

        ' A fresh drawing makes the read-back start from no points at all, so everything checked
        ' below comes from the exported file.
        HostTest.NewDrawing()
        ImportPoints(OutFil)
        Dim Pnts As List(Of SurveyPoint) = Points.GetAll().OrderBy(Function(P) P.Point).ToList()
        Assert.Equal({"1", "2", "3"}, Pnts.Select(Function(P) P.Point).ToArray())
        ' Point 3 was "5030 2005 99.5" in the source file. After export and import it still has
        ' Easting 2005 and Northing 5030, so export writes the same northing-first order that
        ' import reads.
        Assert.Equal(2005.0, Pnts(2).Easting, 6)
        Assert.Equal(5030.0, Pnts(2).Northing, 6)
        Assert.Equal({"1", "3"}, GroupPoints("Fence"))
    End Sub

    <Fact>
    Public Sub DwgPrjTreListsTheDrawingsPointsAndFollowsAnImport()
        HostTest.NewDrawing()
        ImportPoints(PointsXml())
        Dim Pal As New IntelliCAD.Windows.PaletteSet("DwgPrjTre", New Guid("256EDE1B-A412-458C-8069-3117C2B152B3"))
        Dim Tre As New AppProject
        ' The project tree is hosted in a palette and made visible so that it builds its nodes for
        ' the current drawing.
        Pal.Add("DwgPrjTre", Tre)
        Pal.Visible = True
        Try
            ' Nodes are looked up by their keys "Drawing" and "PointRoot". The point node is
            ' expanded before its children are read, as a user would open it.
            Tre.PrjTre.Nodes("Drawing").Nodes("PointRoot").Expand()
            Assert.Equal({"1", "2", "3"}, Tre.PrjTre.Nodes("Drawing").Nodes("PointRoot").Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text).ToArray())
            ' The status label shows the count of points in the drawing in brackets.
            Assert.Equal("(3) Points", Tre.StaLbl.Text)
            ' An import sets USERS4, and the tree reloads its points.
            Dim MorFil As String = TempName("more.xml")
            IO.File.WriteAllText(MorFil, "<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2'><Application name='Test'/>" &
                                 "<CgPoints><CgPoint name='10'>100 200 3</CgPoint></CgPoints></LandXML>")
            ImportPoints(MorFil)
            ' Assert.Equal compares in order, and "10" comes last here, so the nodes follow the
            ' order in which points were added, not ordinal string order, where "10" would come
            ' before "2".
            Assert.Equal({"1", "2", "3", "10"}, Tre.PrjTre.Nodes("Drawing").Nodes("PointRoot").Nodes.Cast(Of TreeNode)().Select(Function(N) N.Text).ToArray())
        Finally
            ' CloseTree runs in Finally so the handlers come off even when an assertion fails.
            ' Otherwise this tree would go on reacting to the drawings and variables of later
            ' tests.
            CloseTree(Pal, Tre)
        End Try
    End Sub

    ''' <summary>Hides the tree and unhooks it: it follows the drawings as long as its window lives.</summary>
    Private Shared Sub CloseTree(Pal As IntelliCAD.Windows.PaletteSet, Tre As AppProject)
        Pal.Visible = False
        ' The handlers are non-public methods of AppProject, so reflection finds them by name.
        ' Instance binding is needed because each handler is bound to the given tree.
        Dim Flg As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim DocMgr = IntelliCAD.ApplicationServices.Application.DocumentManager
        ' A delegate built on the same target and method compares equal to the one the tree added,
        ' so RemoveHandler removes that handler even though it is a new delegate object.
        RemoveHandler DocMgr.DocumentBecameCurrent, DirectCast([Delegate].CreateDelegate(GetType(IntelliCAD.ApplicationServices.DocumentCollectionEventHandler), Tre, GetType(AppProject).GetMethod("DocActivated", Flg)), IntelliCAD.ApplicationServices.DocumentCollectionEventHandler)
        RemoveHandler DocMgr.DocumentToBeDestroyed, DirectCast([Delegate].CreateDelegate(GetType(IntelliCAD.ApplicationServices.DocumentCollectionEventHandler), Tre, GetType(AppProject).GetMethod("DocToBeDestroyed", Flg)), IntelliCAD.ApplicationServices.DocumentCollectionEventHandler)
        ' The system-variable handler is on the Core application, not on the document manager.
        RemoveHandler IntelliCAD.ApplicationServices.Core.Application.SystemVariableChanged, DirectCast([Delegate].CreateDelegate(GetType(IntelliCAD.ApplicationServices.SystemVariableChangedEventHandler), Tre, GetType(AppProject).GetMethod("SysVarChanged", Flg)), IntelliCAD.ApplicationServices.SystemVariableChangedEventHandler)
    End Sub

    ''' <summary>
    ''' Makes a TIN rising northward from 10 to 30 over a 10 x 10 square, opens the tree on its
    ''' node and clicks the item of the surface context menu.
    ''' </summary>
    Private Shared Sub ClickOnSurface(surNam As String, item As Func(Of AppProject, ToolStripItem))
        HostTest.NewDrawing()
        ' Two corners lie at y 0 with z 10 and two at y 10 with z 30, so the surface's triangles
        ' span z 10 to 30. The name given here is also the name of the block that BlockEnts reads.
        Surfaces.QuickMakeTin(New List(Of Teigha.Geometry.Point3d) From {New Teigha.Geometry.Point3d(0, 0, 10), New Teigha.Geometry.Point3d(10, 0, 10), New Teigha.Geometry.Point3d(10, 10, 30), New Teigha.Geometry.Point3d(0, 10, 30)}, surNam)
        Dim Pal As New IntelliCAD.Windows.PaletteSet("DwgPrjTre", New Guid("256EDE1B-A412-458C-8069-3117C2B152B3"))
        Dim Tre As New AppProject
        Pal.Add("DwgPrjTre", Tre)
        Pal.Visible = True
        Try
            Dim SurRot As TreeNode = Tre.PrjTre.Nodes("Drawing").Nodes("SurfRoot")
            SurRot.Expand()
            ' The surface's node is selected before the click because the context menu item acts
            ' on the selected node.
            Tre.PrjTre.SelectedNode = SurRot.Nodes(surNam)
            ' The selector picks which menu item of this tree is clicked, so each test chooses its
            ' command from the same setup.
            item(Tre).PerformClick()
        Finally
            CloseTree(Pal, Tre)
        End Try
    End Sub

    ''' <summary>The entities of the surface's geometry block.</summary>
    Private Shared Function BlockEnts(surNam As String) As List(Of Teigha.DatabaseServices.Entity)
        Using Trn = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            ' The block record found by the surface's name is enumerated for its entity ids. Each
            ' id is opened for read and the list is built before the transaction ends.
            Dim BlkRec = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), surNam)
            Return BlkRec.Cast(Of Teigha.DatabaseServices.ObjectId)().Select(Function(Id) DirectCast(Trn.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity)).ToList()
        End Using
    End Function

    <Fact>
    Public Sub DwgPrjTreClearAllGraphicsEmptiesTheSurfacesGeometryBlock()
        ClickOnSurface("PrjClr", Function(T) T.SurClr)
        ' After the clear, the block holds no entity at all, not even the bounds.
        Assert.Empty(BlockEnts("PrjClr"))
    End Sub

    <Fact>
    Public Sub DwgPrjTreAddContoursAddsTheContoursToTheSurfacesGeometryBlock()
        ClickOnSurface("PrjCon", Function(T) T.SurCon)
        ' Every 2 (the default interval) above 10, 30 along the top edge (no triangle lies below the bottom edge at 10); 20 and 30 are major, at five intervals.
        Dim Cons = BlockEnts("PrjCon").OfType(Of Teigha.DatabaseServices.Polyline)().OrderBy(Function(P) P.Elevation).ToList()
        ' From 10 to 30 at an interval of 2 there are ten levels: 12, 14 and so on up to 30,
        ' sorted by elevation above.
        Assert.Equal({12.0, 14.0, 16.0, 18.0, 20.0, 22.0, 24.0, 26.0, 28.0, 30.0}, Cons.Select(Function(P) P.Elevation).ToArray())
        ' Mod 10 = 0 picks 20 and 30. The major layer is the surface name with "_CONTMAJ" added,
        ' and the minor layer takes "_CONTMIN".
        Assert.Equal({"PrjCon_CONTMAJ", "PrjCon_CONTMAJ"}, Cons.Where(Function(P) P.Elevation Mod 10 = 0).Select(Function(P) P.Layer).ToArray())
        Assert.True(Cons.Where(Function(P) P.Elevation Mod 10 <> 0).All(Function(P) P.Layer = "PrjCon_CONTMIN"))
        ' The bounds drawn with the surface stay.
        Assert.NotEmpty(BlockEnts("PrjCon").OfType(Of Teigha.DatabaseServices.Line)())
    End Sub

    <Fact>
    Public Sub DwgPrjTreAddTrianglesAddsTheTinsFacesToTheSurfacesGeometryBlock()
        ClickOnSurface("PrjTri", Function(T) T.SurTri)
        Dim Facs = BlockEnts("PrjTri").OfType(Of Teigha.DatabaseServices.Face)().ToList()
        ' The four corners make two triangles, each drawn as one Face on the surface name with
        ' "_TRIANGLES" added.
        Assert.Equal(2, Facs.Count)
        Assert.True(Facs.All(Function(F) F.Layer = "PrjTri_TRIANGLES"))
    End Sub

End Class
