Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>The general tools (Gen and Obj menus), run as their commands call them after the licence check.</summary>
Public Class GenTests

    Private Shared Function Db() As Database
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
    End Function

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

    Private Shared Sub Near(expected As Point3d, actual As Point3d)
        Assert.True(expected.DistanceTo(actual) < 0.000001, "expected " & expected.ToString() & ", got " & actual.ToString())
    End Sub

    Private Shared Function TempFile(name As String) As String
        Dim Fil As String = IO.Path.Combine(IO.Path.GetTempPath(), "GenTests_" & name)
        IO.File.Delete(Fil)
        Return Fil
    End Function

    <Fact>
    Public Sub GenPntExpWritesSelectedPointsThatPointImportReadsBack()
        HostTest.NewDrawing()
        AddAll(New DBPoint(New Point3d(1.5, 2, 3)), New DBPoint(New Point3d(-4, 5.25, 0)), New Line(Point3d.Origin, New Point3d(9, 9, 0)))
        Dim Fil As String = TempFile("exp.txt")
        HostTest.Answer("ALL")
        HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointExport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil))
        ' A .txt file is space separated; the line is not a point and stays out.
        Assert.Equal({"1.5 2 3", "-4 5.25 0"}, IO.File.ReadAllLines(Fil))

        HostTest.NewDrawing()
        HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointImport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil))
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Near(New Point3d(1.5, 2, 3), Read(Of DBPoint)(Ids(0)).Position)
        Near(New Point3d(-4, 5.25, 0), Read(Of DBPoint)(Ids(1)).Position)
    End Sub

    <Fact>
    Public Sub GenPntImpSkipsLinesThatAreNotCoordinates()
        HostTest.NewDrawing()
        Dim Fil As String = TempFile("imp.csv")
        IO.File.WriteAllLines(Fil, {"X,Y,Z", "10,20,5", "", "30;40", "note line"})
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.PointImport(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Dim Ids As List(Of ObjectId) = HostTest.ModelSpaceIds()
        Assert.Equal(2, Ids.Count)
        Near(New Point3d(10, 20, 5), Read(Of DBPoint)(Ids(0)).Position)
        Near(New Point3d(30, 40, 0), Read(Of DBPoint)(Ids(1)).Position)
        Assert.Contains("(2) Points Imported, (2) Lines Skipped", Out)
    End Sub

    <Fact>
    Public Sub GenRotDwgRotatesEveryObjectAboutTheBasePoint()
        HostTest.NewDrawing()
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(10, 0, 0), New Point3d(20, 0, 0)), New Circle(New Point3d(15, 5, 0), Vector3d.ZAxis, 2))
        HostTest.Answer("10,0", "90")
        GenCmdUtils.RotateDwg()
        Near(New Point3d(10, 0, 0), Read(Of Line)(Ids(0)).StartPoint)
        Near(New Point3d(10, 10, 0), Read(Of Line)(Ids(0)).EndPoint)
        Near(New Point3d(5, 5, 0), Read(Of Circle)(Ids(1)).Center)
    End Sub

    <Fact>
    Public Sub GenSclXyzScalesEachAxisByItsOwnFactor()
        HostTest.NewDrawing()
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(2, 2, 2), New Point3d(4, 3, 5)))
        HostTest.Answer("ALL", "1,1,1", "2", "3", "0.5")
        GenCmdUtils.ScaleXYZ()
        Near(New Point3d(3, 4, 1.5), Read(Of Line)(Ids(0)).StartPoint)
        Near(New Point3d(7, 7, 3), Read(Of Line)(Ids(0)).EndPoint)
    End Sub

    <Fact>
    Public Sub GenSclUniScalesTheDrawingFromFeetToMetres()
        HostTest.NewDrawing()
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", CShort(2))
        Dim Ids As List(Of ObjectId) = AddAll(New Line(Point3d.Origin, New Point3d(100, 0, 0)))
        ' The list holds the units from 1 (Inches) on: 6 is Meters.
        HostTest.Answer("6")
        GenCmdUtils.ScaleUnits()
        Near(New Point3d(30.48, 0, 0), Read(Of Line)(Ids(0)).EndPoint)
        Assert.Equal(6, CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("INSUNITS")))
    End Sub

    <Fact>
    Public Sub UCConvertsAValueBetweenLengthUnits()
        HostTest.NewDrawing()
        ' The length list starts Rods, Links, Chains, Inches, Feet: 4 is Inches, 5 Feet.
        HostTest.Answer("30", "4", "5")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.UnitConvert())
        Assert.Contains("30.0000 Inches = 2.5000 Feet", Out)
    End Sub

    <Fact>
    Public Sub ObjCrdTrnMovesObjectsFromSourceOntoTargetPoints()
        HostTest.NewDrawing()
        Dim Ids As List(Of ObjectId) = AddAll(New Line(New Point3d(1, 1, 0), New Point3d(4, 2, 0)))
        HostTest.Answer("ALL", "None", "0,0", "5,-3", "10,0", "15,-3", "0,10", "5,7")
        GenCmdUtils.Transform()
        Near(New Point3d(6, -2, 0), Read(Of Line)(Ids(0)).StartPoint)
        Near(New Point3d(9, -1, 0), Read(Of Line)(Ids(0)).EndPoint)
    End Sub

    <Fact>
    Public Sub GenVueFrmMakesANamedViewOfEachFourSidedFrame()
        HostTest.NewDrawing()
        Dim Frm As New Polyline()
        Dim Cor As Point2d() = {New Point2d(0, 0), New Point2d(0, 10), New Point2d(20, 10), New Point2d(20, 0)}
        For I As Integer = 0 To 3 : Frm.AddVertexAt(I, Cor(I), 0, 0, 0) : Next
        Frm.Closed = True
        Dim Tri As New Polyline()
        For I As Integer = 0 To 2 : Tri.AddVertexAt(I, Cor(I), 0, 0, 0) : Next
        AddAll(Frm, Tri)
        HostTest.Answer("ALL", "Sheet")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.ViewFrameViews())
        Assert.Contains("Is Not Four Sided, Skipped.", Out)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim VueTbl As ViewTable = CType(Trn.GetObject(Db().ViewTableId, OpenMode.ForRead), ViewTable)
            Assert.True(VueTbl.Has("Sheet01"))
            Assert.False(VueTbl.Has("Sheet02"))
            Dim Vue As ViewTableRecord = CType(Trn.GetObject(VueTbl("Sheet01"), OpenMode.ForRead), ViewTableRecord)
            Assert.Equal(10.0, Vue.Height, 6)
            Assert.Equal(20.0, Vue.Width, 6)
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub TrmFxlCmdDefinesTheLibraryLayersWithTheirColours()
        HostTest.NewDrawing()
        Dim Fil As String = TempFile("lib.fxl")
        IO.File.WriteAllText(Fil,
            "<?xml version=""1.0""?>" &
            "<FeatureLibrary xmlns=""http://trimble.com/schema/fxl""><LayerDefinitions>" &
            "<LayerDefinition Name=""EDGE"" Color=""FFFF0000"" />" &
            "</LayerDefinitions><FeatureDefinitions>" &
            "<PointFeatureDefinition Code=""TR"" Layer=""TREES"" />" &
            "<LineFeatureDefinition Code=""EP"" Layer=""EDGE"" />" &
            "</FeatureDefinitions></FeatureLibrary>")
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.TrimbleFXL(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Assert.Contains("(2) Layers Defined For (1) Point And (1) Line Features.", Out)
        Using Trn As Transaction = Db().TransactionManager.StartTransaction()
            Dim LayTbl As LayerTable = CType(Trn.GetObject(Db().LayerTableId, OpenMode.ForRead), LayerTable)
            Assert.True(LayTbl.Has("TREES"))
            Dim Edg As LayerTableRecord = CType(Trn.GetObject(LayTbl("EDGE"), OpenMode.ForRead), LayerTableRecord)
            Assert.Equal(255, CInt(Edg.Color.Red))
            Assert.Equal(0, CInt(Edg.Color.Green))
            Trn.Commit()
        End Using
    End Sub

    <Fact>
    Public Sub GenSclUniAsksForTheUnitsOfAUnitlessDrawingAndLeavesEqualUnitsAlone()
        HostTest.NewDrawing()
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", CShort(0))
        Dim Ids As List(Of ObjectId) = AddAll(New Line(Point3d.Origin, New Point3d(100, 0, 0)))
        HostTest.Answer("2", "2")
        Dim Out As String = HostTest.Echoed(Sub() GenCmdUtils.ScaleUnits())
        Assert.Contains("DS> Current Units: Feet", Out)
        Assert.Contains("DS> Units Unchanged.", Out)
        Near(New Point3d(100, 0, 0), Read(Of Line)(Ids(0)).EndPoint)
    End Sub

    <Fact>
    Public Sub TrmFxlCmdRefusesAFileThatIsNotXml()
        HostTest.NewDrawing()
        Dim Fil As String = TempFile("bad.fxl")
        IO.File.WriteAllText(Fil, "CODE,LAYER" & vbLf & "TR,TREES")
        Dim Out As String = HostTest.Echoed(Sub() HostTest.WhileShown(Of Form)(Sub() GenCmdUtils.TrimbleFXL(), Sub(Dlg) HostTest.FileDialogAnswer(Dlg, Fil)))
        Assert.Contains("[GenTests_bad.fxl] Is Not A Feature Library !!!", Out)
    End Sub

End Class
