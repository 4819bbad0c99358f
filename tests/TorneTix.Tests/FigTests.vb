Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Figure commands (FigCmdUtils), run as their commands run them after the licence check.</summary>
Public Class FigTests

    ''' <summary>A closed 3D polyline figure: a 100 by 50 rectangle rising from 10 to 14.</summary>
    Friend Shared Function Fig3d(Optional cls As Boolean = True) As ObjectId
        Dim Pts As New Point3dCollection({New Point3d(0, 0, 10), New Point3d(100, 0, 12), New Point3d(100, 50, 14), New Point3d(0, 50, 12)})
        Return CadHost.HostCommands.AddToModelSpace(New Polyline3d(Poly3dType.SimplePoly, Pts, cls))
    End Function

    Friend Shared Function Hdl(id As ObjectId) As String
        Return id.Handle.Value.ToString("X")
    End Function

    Friend Shared Function Ent(id As ObjectId) As Entity
        Using Trn = id.Database.TransactionManager.StartTransaction()
            Return CType(Trn.GetObject(id, OpenMode.ForRead), Entity)
        End Using
    End Function

    ''' <summary>The figure's vertices as GenFigures reads them.</summary>
    Friend Shared Function Vtx(id As ObjectId) As List(Of Point3d)
        Using Trn = id.Database.TransactionManager.StartTransaction()
            Dim E As Entity = CType(Trn.GetObject(id, OpenMode.ForRead), Entity)
            Return GenFigures.GetData(E).Select(Function(V) V.Point).ToList()
        End Using
    End Function

    <Fact>
    Public Sub ConvertTurnsA3dPolylineInto2dPolyAndErasesIt()
        HostTest.NewDrawing()
        Dim Fig As ObjectId = Fig3d()
        HostTest.Answer(Hdl(Fig), "2dPoly")
        Dim Out As String = HostTest.Echoed(Sub() FigCmdUtils.Convert())
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Single(Ids)
        Dim Pln = Assert.IsType(Of Polyline)(Ent(Ids(0)))
        Assert.True(Pln.Closed)
        Assert.Equal(4, Pln.NumberOfVertices)
        Assert.Equal(New Point2d(100, 50), Pln.GetPoint2dAt(2))
        Assert.True(Out.Contains("Selected Types: Polyline3d"), Out)
    End Sub

End Class
