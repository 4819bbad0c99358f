Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit

''' <summary>Point jobs that edit the drawing's points by prompts.</summary>
Public Class PntEdtTests

    ''' <summary>The point's block reference, read after its transaction ends.</summary>
    Private Function Block(num As String) As BlockReference
        ' Matches the block reference to the drawing point by object id; First throws when no
        ' point has that number.
        Return HostTest.Ents(Of BlockReference)().First(Function(B) B.ObjectId = PntTest.DrawingPoints().First(Function(P) P.Point = num).ObjectId)
    End Function

    ''' <summary>The point's attribute of that tag.</summary>
    Private Function Attribute(num As String, tag As String) As AttributeReference
        Dim Db As Database = IntelliCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            ' The attribute is opened read-only and handed back after its transaction ends, so
            ' callers only read its values.
            Dim Blk As BlockReference = CType(Trn.GetObject(PntTest.DrawingPoints().First(Function(P) P.Point = num).ObjectId, OpenMode.ForRead), BlockReference)
            For Each AttId As ObjectId In Blk.AttributeCollection
                Dim Att As AttributeReference = CType(Trn.GetObject(AttId, OpenMode.ForRead), AttributeReference)
                If Att.Tag = tag Then Return Att
            Next
        End Using
        ' Nothing comes back when no attribute carries the tag.
        Return Nothing
    End Function

    <Fact>
    Public Sub PntEdtAttSetsTheWidthOfAPointsAttribute()
        PntTest.DrawingWith("1,100,200,10,IP")
        ' The attribute is picked by its handle written in hexadecimal; the property name and its
        ' new value follow.
        HostTest.Answer(Attribute("1", "DESCRIPTION").ObjectId.Handle.Value.ToString("X"), "Width", "0.75")
        TorneTix.PntCmdUtils.Attribute()
        Assert.Equal(0.75, Attribute("1", "DESCRIPTION").WidthFactor)
        ' The POINT attribute keeps a width of 1, so only the picked attribute changes.
        Assert.Equal(1.0, Attribute("1", "POINT").WidthFactor)
    End Sub

    <Fact>
    Public Sub PntEdtAvgMovesTheRetainedPointToTheAverageAndErasesTheOthers()
        PntTest.DrawingWith("1,100,200,10,A", "2,104,202,12,B", "3,102,210,14,C", "4,500,500,0,D")
        ' Numbers 1 to 3 form the range and point 2 is the one kept.
        HostTest.Answer("Numbers", "1", "3", "2")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Average())
        Assert.Contains("P:1  A:", Echo)
        ' Averages over points 1 to 3: northing (100+104+102)/3 = 102, easting (200+202+210)/3 =
        ' 204, elevation (10+12+14)/3 = 12; point 2 keeps its number and description, 1 and 3 are
        ' erased, and point 4, outside the range, is untouched.
        Assert.Equal({"2,102,204,12,B", "4,500,500,0,D"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtElvSetsAbsoluteAndShiftsVerticalElevations()
        PntTest.DrawingWith("1,100,200,10,A", "2,110,200,12,B", "3,120,200,14,C")
        HostTest.Answer("Numbers", "1", "2", "Absolute", "50")
        TorneTix.PntCmdUtils.Elevation()
        ' The second run shifts points 2 and 3 by -1.5, so 50 becomes 48.5 and 14 becomes 12.5,
        ' while point 1 keeps the 50 from the first run.
        HostTest.Answer("Numbers", "2", "3", "Vertical", "-1.5")
        TorneTix.PntCmdUtils.Elevation()
        Assert.Equal({"1,100,200,50,A", "2,110,200,48.5,B", "3,120,200,12.5,C"}, PntTest.Rows())
        ' The label text is written with two decimals.
        Assert.Equal("48.50", Attribute("2", "ELEVATION").TextString)
    End Sub

    <Fact>
    Public Sub PntEdtElvSetsElevationsOnAGradeFromAReferencePoint()
        PntTest.DrawingWith("1,0,0,100,A", "2,0,50,0,B", "3,0,100,0,C")
        HostTest.Answer("Numbers", "2", "3", "Relative", "1", "Grade", "-2")
        TorneTix.PntCmdUtils.Elevation()
        ' The grade is a percent of horizontal distance from point 1 at elevation 100: point 2, 50
        ' away, gets 100 - 0.02 × 50 = 99, and point 3, 100 away, gets 98.
        Assert.Equal({"1,0,0,100,A", "2,0,50,99,B", "3,0,100,98,C"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtPrpMovesThePointsToALayer()
        PntTest.DrawingWith("1,100,200,10,A", "2,110,200,12,B")
        HostTest.Answer("Numbers", "2", "2", "Layer", "SHOTS")
        TorneTix.PntCmdUtils.Properties()
        Assert.Equal("SHOTS", Block("2").Layer)
        ' A range of 2 to 2 picks only point 2, so point 1 stays on layer 0.
        Assert.Equal("0", Block("1").Layer)
    End Sub

    <Fact>
    Public Sub PntEdtPrpRotatesThePointsToAnAzimuth()
        PntTest.DrawingWith("1,100,200,10,A")
        HostTest.Answer("All", "Rotation", "Absolute", "0")
        TorneTix.PntCmdUtils.Properties()
        ' Azimuth 0 (north) is a rotation of a quarter turn counterclockwise from east.
        Assert.Equal(Math.PI / 2, Block("1").Rotation, 9)
    End Sub

    <Fact>
    Public Sub PntEdtRotTurnsPointsAlongTheNearestLinePlusAnAngle()
        PntTest.DrawingWith("1,0,0,0,A")
        ' The line passes near point 1 at the origin, and its end (-0.1,-0.1) is nearer than
        ' (0.3,0.3).
        PntTest.AddEnt(New Line(New Point3d(-0.1, -0.1, 0), New Point3d(0.3, 0.3, 0)))
        HostTest.Answer("All", "Yes", "10")
        TorneTix.PntCmdUtils.Rotate()
        ' Toward the line's nearer end (225 degrees) plus 10 degrees.
        Assert.Equal(235.0, Block("1").Rotation * 180 / Math.PI, 6)
    End Sub

    <Fact>
    Public Sub PntEdtSclScalesCoordinatesAboutABasePoint()
        PntTest.DrawingWith("1,2010,1005,10,A", "2,2000,1000,20,B")
        HostTest.Answer("All", "1000,2000,0", "2", "No")
        TorneTix.PntCmdUtils.Scale()
        ' Scale 2 about easting 1000, northing 2000: point 1 goes to northing 2000 + 2 × 10 = 2020
        ' and easting 1000 + 2 × 5 = 1010; point 2 sits on the base and stays put; with the final
        ' answer No, elevations keep their values.
        Assert.Equal({"1,2020,1010,10,A", "2,2000,1000,20,B"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtSnpMovesPointsOntoALineKeepingTheirElevations()
        PntTest.DrawingWith("1,3,10,7,A", "2,-2,30,8,B")
        Dim LinHnd As String = PntTest.AddEnt(New Line(New Point3d(0, 0, 0), New Point3d(100, 0, 0)))
        HostTest.Answer("All", "Line", LinHnd)
        TorneTix.PntCmdUtils.Snap()
        ' The line runs along northing 0, so each point drops to northing 0 at its own easting;
        ' elevations 7 and 8 stay, though the line lies at z 0.
        Assert.Equal({"1,0,10,7,A", "2,0,30,8,B"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntEdtRenAddsAnIncrementUnlessTheNumberIsTaken()
        PntTest.DrawingWith("1,0,0,0,A", "2,0,10,0,B", "12,0,20,0,C")
        HostTest.Answer("Increment", "Numbers", "1", "2", "10")
        Dim Echo As String = HostTest.Echoed(Sub() TorneTix.PntCmdUtils.Renumber())
        Assert.Contains("DS> Unable to renumber one or more points !!!", Echo)
        ' Adding 10 turns point 1 into 11, which is free, but point 2 would become 12, which is
        ' taken, so it keeps its number and the warning is echoed.
        Assert.Equal({"2,0,10,0,B", "11,0,0,0,A", "12,0,20,0,C"}, PntTest.Rows())
    End Sub

End Class
