Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Point jobs that add points (by prompts), run as their commands run them after the licence check.</summary>
Public Class PntAddTests

    <Fact>
    Public Sub PntAddCenAddsAPointAtEachObjectsCentroid()
        PntTest.DrawingWith("1,100,200,10,IP")
        Dim Sqr As New Polyline()
        For Each Xy In {New Point2d(0, 0), New Point2d(10, 0), New Point2d(10, 20), New Point2d(0, 20)}
            Sqr.AddVertexAt(Sqr.NumberOfVertices, Xy, 0, 0, 0)
        Next
        Sqr.Closed = True
        HostTest.Answer(PntTest.AddEnt(Sqr), "Average")
        TorneTix.PntCmdUtils.Centroids()
        Assert.Equal({"1,100,200,10,IP", "2,10,5,0,"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddIntAddsPointsAtWholeElevationsBetweenTwoPoints()
        PntTest.DrawingWith("1,100,100,100.5,A", "2,100,140,104.5,B")
        HostTest.Answer("1", "2", "", "1")
        TorneTix.PntCmdUtils.Interp()
        ' Slope 10 across a unit of rise: elevations 101 to 104 lie 5, 15, 25 and 35 east of point 1.
        Assert.Equal({"1,100,100,100.5,A", "2,100,140,104.5,B", "3,100,105,101,", "4,100,115,102,", "5,100,125,103,", "6,100,135,104,"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddLinAddsPointsAlongALineWithGradedElevations()
        PntTest.DrawingWith("1,100,100,10,A", "2,100,200,20,B")
        HostTest.Answer("1", "2", "25", "50", "")
        TorneTix.PntCmdUtils.OnLine()
        Assert.Equal({"1,100,100,10,A", "2,100,200,20,B", "3,100,125,12.5,1:2@25.00", "4,100,150,15,1:2@50.00"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddOfsAddsLeftAndRightOffsetPoints()
        PntTest.DrawingWith("1,100,100,10,A", "2,100,200,20,B")
        HostTest.Answer("1", "2", "40", "5", "7", "")
        TorneTix.PntCmdUtils.Offset()
        ' Looking east along the line, left is north and right is south.
        Assert.Equal({"1,100,100,10,A", "2,100,200,20,B", "3,105,140,10,", "4,93,140,10,"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddSlpAddsAPointAtTheEndOnAPercentSlope()
        PntTest.DrawingWith("1,100,100,10,A", "2,100,150,0,B")
        HostTest.Answer("1", "2", "-4")
        TorneTix.PntCmdUtils.OnSlope()
        Assert.Contains("3,100,150,8,", PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntIntPtsAddsThePointWhereTwoLinesCross()
        PntTest.DrawingWith("1,0,0,0,A", "2,10,10,0,B", "3,10,0,0,C", "4,0,10,0,D")
        HostTest.Answer("1", "2", "3", "4", "12.5", "X")
        TorneTix.PntCmdUtils.Isect4Points()
        Assert.Contains("5,5,5,12.5,X", PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntIntBrgAddsThePointWhereTwoBearingsCross()
        PntTest.DrawingWith("1,0,0,0,A", "2,0,100,0,B")
        ' Northeast from point 1 and northwest from point 2 (angles counterclockwise from east).
        HostTest.Answer("1", "45", "2", "135", "3", "BB")
        TorneTix.PntCmdUtils.IsectBrgBrg()
        Assert.Contains("3,50,50,3,BB", PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntIntBrdAddsTheCrossingOfABearingAndADistanceNearestThePick()
        PntTest.DrawingWith("1,0,0,0,A", "2,0,50,0,B")
        ' East from point 1 crosses the 30 circle round point 2 at easting 20 and 80.
        HostTest.Answer("1", "0", "2", "30", "90,0", "4", "BD")
        TorneTix.PntCmdUtils.IsectBrgDis()
        Assert.Contains("3,0,80,4,BD", PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntIntDisAddsTheCrossingOfTwoDistancesNearestThePick()
        PntTest.DrawingWith("1,0,0,0,A", "2,0,80,0,B")
        ' Circles of 50 round both points cross at northing 30 and -30, easting 40.
        HostTest.Answer("1", "50", "2", "50", "40,-20", "5", "DD")
        TorneTix.PntCmdUtils.IsectDisDis()
        Assert.Contains("3,-30,40,5,DD", PntTest.Rows())
    End Sub

End Class
