Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>The surface and point cloud file formats the surface jobs write and read back.</summary>
Public Class SurFileTests

    <Theory>
    <InlineData(".mst")>
    <InlineData(".net")>
    <InlineData(".ts")>
    <InlineData(".xml")>
    <InlineData(".itf")>
    Public Sub ATinWrittenInEachExportFormatReadsBackTheSame(ext As String)
        HostTest.NewDrawing()
        Dim Pts As New List(Of Point3d) From {New Point3d(100.25, 200.5, 10), New Point3d(110, 200.5, 12.75), New Point3d(110, 210, 14), New Point3d(100.25, 210, 12), New Point3d(105, 205, 20.125)}
        Surfaces.QuickMakeTin(Pts, "Fmt")
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurFileTests", "Fmt" & ext)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            Assert.True(Surfaces.Export("Fmt", FilNam, 0))
            Trn.Commit()
        End Using
        Dim Org As New TinSurface("TIN[Fmt]EMB")
        Dim Back As New TinFile()
        Back.Import(FilNam)
        Assert.Equal(Org.Points.Select(Function(P) P.ToString()).OrderBy(Function(S) S), Back.Points.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
        ' The same triangles, by their corners.
        Dim Tri = Function(Lst As List(Of Point3d), T As TinSupport.TinTriangle) String.Join("|", {Lst(CInt(T.Id1)), Lst(CInt(T.Id2)), Lst(CInt(T.Id3))}.Select(Function(P) P.ToString()).OrderBy(Function(S) S))
        Assert.Equal(Org.GetTriangleIds().Select(Function(T) Tri(Org.Points, T)).OrderBy(Function(S) S), Back.Triangles.Select(Function(T) Tri(Back.Points, T)).OrderBy(Function(S) S))
    End Sub

End Class
