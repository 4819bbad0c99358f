Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Point jobs that convert drawing objects to points or draw through points.</summary>
Public Class PntCnvTests

    ''' <summary>
    ''' Only the circle and the node become points, numbered 1 and 2 in a drawing that starts empty;
    ''' the line is picked with them but must be skipped and left in place.
    ''' </summary>
    <Fact>
    Public Sub PntCnvNodTurnsCirclesAndNodesIntoPointsAndErasesThem()
        PntTest.DrawingWith()
        ' Rows read number, northing, easting, elevation, description, so this circle centred at x
        ' 50, y 60 comes back as northing 60, easting 50.
        Dim CirHnd As String = PntTest.AddEnt(New Circle(New Point3d(50, 60, 0), Vector3d.ZAxis, 1))
        ' The node's z of 5 becomes that point's elevation, while the circle at z 0 gives 0.
        Dim NodHnd As String = PntTest.AddEnt(New DBPoint(New Point3d(70, 80, 5)))
        Dim LinHnd As String = PntTest.AddEnt(New Line(New Point3d(0, 0, 0), New Point3d(1, 1, 0)))
        ' All three handles go to the selection prompt as one space-separated answer.
        HostTest.Answer(CirHnd & " " & NodHnd & " " & LinHnd)
        TorneTix.PntCmdUtils.ConvertNodes()
        Assert.Equal({"1,60,50,0,", "2,80,70,5,"}, PntTest.Rows())
        Assert.Empty(HostTest.Ents(Of Circle)())
        ' The line survives, so only converted objects are erased.
        Assert.Single(HostTest.Ents(Of Line)())
    End Sub

    ''' <summary>Runs PntCnvLea on a leader from (10,10) to (20,20) and texts of height 1 at the given (x, y, text), and gives the point rows.</summary>
    Private Function ConvertLeader(ParamArray Txts() As Tuple(Of Double, Double, String)) As List(Of String)
        PntTest.DrawingWith()
        Dim Ldr As New Leader()
        ' The point lands on this first vertex (10,10), though the texts sit beside the last
        ' vertex (20,20).
        Ldr.AppendVertex(New Point3d(10, 10, 0))
        Ldr.AppendVertex(New Point3d(20, 20, 0))
        Dim Hnds As New List(Of String) From {PntTest.AddEnt(Ldr)}
        For Each Txt In Txts
            Hnds.Add(PntTest.AddEnt(New DBText() With {.Position = New Point3d(Txt.Item1, Txt.Item2, 0), .Height = 1, .TextString = Txt.Item3}))
        Next
        ' The handles of the leader and of every text form one selection answer; the second answer
        ' goes to the command's next prompt.
        HostTest.Answer(String.Join(" ", Hnds), "0.75")
        TorneTix.PntCmdUtils.ConvertLeaders()
        Return PntTest.Rows()
    End Function

    <Fact>
    Public Sub PntCnvLeaTakesNumberElevationAndDescriptionFromTheTextAtTheLeadersTip()
        ' Three texts of height 1, stacked 1.5 apart from top to bottom, give the number, the
        ' elevation and the description.
        Assert.Equal({"101,10,10,123.45,IP FND"}, ConvertLeader(Tuple.Create(21.0, 20.5, "101"), Tuple.Create(21.0, 19.0, "123.45"), Tuple.Create(21.0, 17.5, "IP FND")))
        ' Texts side by side on one line are read left to right.
        Assert.StartsWith("101,10,10,123.45,", Assert.Single(ConvertLeader(Tuple.Create(21.0, 20.5, "101"), Tuple.Create(22.5, 20.5, "123.45"))))
    End Sub

    <Fact>
    Public Sub PntDrwLinDrawsAPolylineThroughPoints()
        PntTest.DrawingWith("1,0,0,5,A", "2,0,10,5,B", "3,10,10,5,C")
        ' The first answer picks the kind of linework, and an empty answer after the third point
        ' ends the list.
        HostTest.Answer("Polyline", "1", "2", "3", "")
        TorneTix.PntCmdUtils.DrawLinear()
        Dim Pln As Polyline = Assert.Single(HostTest.Ents(Of Polyline)())
        Assert.Equal(3, Pln.NumberOfVertices)
        ' Vertices take x from easting and y from northing, so point 3 at northing 10, easting 10
        ' is (10,10).
        Assert.Equal(New Point2d(10, 10), Pln.GetPoint2dAt(2))
        ' All three points share elevation 5, which the flat polyline carries as its single
        ' elevation.
        Assert.Equal(5.0, Pln.Elevation)
    End Sub

    <Fact>
    Public Sub PntDrwLinDrawsALineBetweenTwoPoints()
        PntTest.DrawingWith("1,0,0,5,A", "2,30,40,8,B")
        HostTest.Answer("Line", "1", "2")
        TorneTix.PntCmdUtils.DrawLinear()
        Dim Lin As Line = Assert.Single(HostTest.Ents(Of Line)())
        Assert.Equal(New Point3d(0, 0, 5), Lin.StartPoint)
        ' A line keeps each end's own elevation: point 2 at northing 30, easting 40, elevation 8
        ' ends at (40,30,8).
        Assert.Equal(New Point3d(40, 30, 8), Lin.EndPoint)
    End Sub

    <Fact>
    Public Sub PntEdtDupErasesPointsMatchingAnEarlierOne()
        ' Point 2 repeats point 1 exactly, point 3 differs only in description and point 4 only in
        ' elevation.
        PntTest.DrawingWith("1,100,200,10,IP", "2,100,200,10,IP", "3,100,200,10,TREE", "4,100,200,11,IP")
        HostTest.Answer("All", "Yes", "No")
        ' Echoed returns the command-line text written while the action runs.
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Duplicates())
        Assert.Contains("DS> Removing Duplicates: ", Echo)
        ' With these answers a different description keeps point 3, but a different elevation does
        ' not save point 4.
        Assert.Equal({"1", "3"}, PntTest.DrawingPoints().Select(Function(P) P.Point))
    End Sub

    <Fact>
    Public Sub PntCnvExpTurnsAProxyPointMarkerIntoAPointFromItsLinesAndLabels()
        PntTest.DrawingWith()
        ' A COGO point saved by an application this host lacks: a cross and its labels.
        Dim Gfx As New List(Of Entity) From {
            New Line(New Point3d(199, 99, 0), New Point3d(201, 101, 0)),
            New Line(New Point3d(199, 101, 0), New Point3d(201, 99, 0)),
            New MText() With {.Location = New Point3d(202, 102, 0), .Contents = "105"},
            New MText() With {.Location = New Point3d(202, 100, 0), .Contents = "12.34"},
            New MText() With {.Location = New Point3d(202, 98, 0), .Contents = "IP"}}
        ' The cross is centred on x 200, y 100, giving northing 100 and easting 200; the three
        ' labels, top to bottom, give number 105, elevation 12.34 and description IP.
        Dim PrxHnd As String = PntTest.AddEnt(New ProxyEntity(Gfx) With {.Layer = "0"})
        HostTest.Answer(PrxHnd)
        TorneTix.PntCmdUtils.ConvertExplode()
        Assert.Equal({"105,100,200,12.34,IP"}, PntTest.Rows())
        ' The proxy is erased once its point is made.
        Assert.Empty(HostTest.Ents(Of ProxyEntity)())
    End Sub

End Class
