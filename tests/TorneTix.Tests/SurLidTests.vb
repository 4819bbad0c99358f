Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Lidar jobs (SurLid*), on small LAS files the tests write, run as their commands run them after the licence check.</summary>
Public Class SurLidTests

    ''' <summary>Six points: ground (class 2) at the corners of a 10 by 10 square and its centre, one building point (class 6).</summary>
    Private Shared ReadOnly Sample As CloudSupport.CloudPoint() = {
        LidPnt(2, 0, 0, 10), LidPnt(2, 10, 0, 11), LidPnt(2, 10, 10, 12), LidPnt(2, 0, 10, 11), LidPnt(2, 5, 5, 10.5), LidPnt(6, 20, 20, 30)}

    <Fact>
    Public Sub SurLidLstReportsTheHeaderAndTheCountByClass()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("List.las", Sample)
        Dim Out As String = HostTest.Echoed(Sub() HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.ListReport(), LasNam))
        Assert.Contains("DS> Version: 1.2", Out)
        Assert.Contains("DS> Points: 6", Out)
        Assert.Contains("DS> Minimum: 0.000, 0.000, 10.000", Out)
        Assert.Contains("DS> Maximum: 20.000, 20.000, 30.000", Out)
        Assert.Contains("DS> Class 02 Ground: 5", Out)
        Assert.Contains("DS> Class 06 Buildings: 1", Out)
    End Sub

    <Fact>
    Public Sub SurLidCrpKeepsThePointsInsideTheBoundary()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Crop.las", Sample)
        Dim OutNam As String = TempFile("Crop-Crp.las")
        Dim Bnd As New Polyline()
        For Each P In {New Point2d(-1, -1), New Point2d(6, -1), New Point2d(6, 11), New Point2d(-1, 11)}
            Bnd.AddVertexAt(Bnd.NumberOfVertices, P, 0, 0, 0)
        Next
        Bnd.Closed = True
        Dim BndId As ObjectId = CadHost.HostCommands.AddToModelSpace(Bnd)
        HostTest.Answer(BndId.Handle.ToString())
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.CropBoundary(), LasNam, OutNam)
        Dim Kept = ReadLas(OutNam)
        Assert.Equal({"0,0,10", "0,10,11", "5,5,10.5"}, Kept.Select(Function(P) P.X & "," & P.Y & "," & P.Z).OrderBy(Function(S) S).ToArray())
        Assert.True(Kept.All(Function(P) P.C = 2))
    End Sub

    <Theory>
    <InlineData("Tiles", "10", "Split-Spl_0_0.las,Split-Spl_0_10.las,Split-Spl_10_0.las,Split-Spl_10_10.las,Split-Spl_20_20.las")>
    <InlineData("Count", "4", "Split-Spl_1.las,Split-Spl_2.las")>
    Public Sub SurLidSplWritesOneFileForEachTileOrEachCountOfPoints(splitBy As String, size As String, names As String)
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Split.las", Sample)
        Dim Fol As String = IO.Path.GetDirectoryName(LasNam)
        For Each Old In IO.Directory.GetFiles(Fol, "Split-Spl*") : IO.File.Delete(Old) : Next
        HostTest.Answer(splitBy, size)
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.SplitFile(), LasNam, IO.Path.Combine(Fol, "Split-Spl.las"))
        Dim Files = IO.Directory.GetFiles(Fol, "Split-Spl_*").Select(Function(F) IO.Path.GetFileName(F)).OrderBy(Function(F) F, StringComparer.Ordinal).ToArray()
        Assert.Equal(names.Split(","c), Files)
        Assert.Equal(6, Files.Sum(Function(F) ReadLas(IO.Path.Combine(Fol, F)).Count))
    End Sub

    <Fact>
    Public Sub SurLidSclScalesThePointsAboutTheBasePoint()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Scale.las", Sample)
        Dim OutNam As String = TempFile("Scale-Scl.las")
        HostTest.Answer("10,10,0", "2")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.Scale(), LasNam, OutNam)
        Dim Pts = ReadLas(OutNam)
        Assert.Equal(6, Pts.Count)
        Assert.Contains(Pts, Function(P) P.X = -10 AndAlso P.Y = -10 AndAlso P.Z = 20)
        Assert.Contains(Pts, Function(P) P.X = 30 AndAlso P.Y = 30 AndAlso P.Z = 60 AndAlso P.C = 6)
    End Sub

    <Fact>
    Public Sub SurLidPltDrawsEveryNthPointOnItsClassLayer()
        HostTest.NewDrawing()
        Dim LasNam As String = WriteLas("Plot.las", Sample)
        HostTest.Answer("1")
        HostFileDialog.FileDialogAnswered(Sub() SurLidarUtils.PlotPoints(), LasNam)
        Dim Pts = Ents(Of DBPoint)()
        Assert.Equal(6, Pts.Count)
        Assert.Equal(5, Pts.Where(Function(P) P.Layer = "02").Count())
        Assert.Equal(New Point3d(20, 20, 30), Pts.Single(Function(P) P.Layer = "06").Position)
    End Sub

    ''' <summary>A lidar point of the class at x, y, z.</summary>
    Private Shared Function LidPnt(cls As Short, x As Double, y As Double, z As Double) As CloudSupport.CloudPoint
        Return New CloudSupport.CloudPoint(cls, y, x, z)
    End Function

    ''' <summary>Writes the points as a LAS file of the temp folder.</summary>
    Friend Shared Function WriteLas(name As String, ParamArray pts As CloudSupport.CloudPoint()) As String
        Dim FilNam As String = TempFile(name)
        Using Cld As New CloudFile
            Cld.AddList(pts.ToList())
            Cld.Export(FilNam)
        End Using
        Return FilNam
    End Function

    ''' <summary>The points of a LAS file, as the lidar reader reads them.</summary>
    Friend Shared Function ReadLas(filNam As String) As List(Of CloudSupport.CloudPoint)
        Dim Res As New List(Of CloudSupport.CloudPoint)
        Using Rdr As New LidarReader
            If Rdr.Open(filNam) Then
                For I As Integer = 1 To CInt(Rdr.PointCount) : Res.Add(Rdr.GetRecord()) : Next
            End If
            Rdr.Close()
        End Using
        Return Res
    End Function

    ''' <summary>A file name in the temp folder, with no file there yet.</summary>
    Private Shared Function TempFile(name As String) As String
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurLidTests", name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Return FilNam
    End Function

    ''' <summary>The model-space entities of the type.</summary>
    Private Shared Function Ents(Of T As Entity)() As List(Of T)
        Dim Res As New List(Of T)
        For Each Id In HostTest.ModelSpaceIds()
            Using Trn = Id.Database.TransactionManager.StartTransaction()
                Dim Ent = TryCast(Trn.GetObject(Id, OpenMode.ForRead), T)
                If Ent IsNot Nothing Then Res.Add(Ent)
            End Using
        Next
        Return Res
    End Function

End Class
