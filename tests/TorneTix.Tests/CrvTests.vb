Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Curve jobs (Crv*), run as the commands run them after the licence check.</summary>
Public Class CrvTests

    ''' <summary>The last model-space entity, an arc: centre x, y, radius and start and end angles in degrees.</summary>
    Private Shared Function LastArc() As Double()
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim A As Arc = Trn.GetObject(HostTest.ModelSpaceIds().Last(), OpenMode.ForRead)
            Return {A.Center.X, A.Center.Y, A.Radius, Deg(A.StartAngle), Deg(A.EndAngle)}
        End Using
    End Function

    ''' <summary>Degrees of an angle in radians, taken into 0 to 360.</summary>
    Private Shared Function Deg(Rad As Double) As Double
        Dim D As Double = Rad * 180 / Math.PI
        D = D Mod 360 : If D < 0 Then D += 360
        If D > 359.9999999 Then D = 0
        Return D
    End Function

    Private Shared Sub AssertArc(Expected As Double(), Actual As Double())
        For I As Integer = 0 To 4
            Assert.Equal(Expected(I), Actual(I), 6)
        Next
    End Sub

    <Fact>
    Public Sub CrvGenComAddsTheRestOfTheCircle()
        HostTest.NewDrawing()
        Dim ArcId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Arc(New Point3d(5, 5, 0), 10, 0, Math.PI / 2))
        HostTest.Answer(ArcId.Handle.ToString())
        CrvCmdUtils.Complement()
        Assert.Equal(2, HostTest.ModelSpaceIds().Count)
        AssertArc({5, 5, 10, 90, 0}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvGenDrlTurnsOffTheSegmentEndByRadiusAndLength()
        HostTest.NewDrawing()
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 37)
        HostTest.Answer("0,0", "100,0", "Left", "100", (50 * Math.PI).ToString(Globalization.CultureInfo.InvariantCulture))
        CrvCmdUtils.DirRadLen()
        AssertArc({100, 100, 100, 270, 0}, LastArc())
        ' The end-point snap it sets while asking is taken back.
        Assert.Equal(37, CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")))
    End Sub

    <Fact>
    Public Sub CrvGenPppPassesThroughThreePoints()
        HostTest.NewDrawing()
        HostTest.Answer("10,0", "0,10", "-10,0")
        CrvCmdUtils.PntPntPnt()
        AssertArc({0, 0, 10, 0, 180}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvGenRddTurnsFromTheDirectionsInAndOut()
        HostTest.NewDrawing()
        HostTest.Answer("10,0", "10", "180", "90")
        CrvCmdUtils.RadDirDir()
        AssertArc({0, 0, 10, 0, 90}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvGenRppJoinsTwoEndsByARadius()
        HostTest.NewDrawing()
        Dim S As Double = 10 / Math.Sqrt(2)
        HostTest.Answer(String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1}", -S, S), String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1}", S, S), "10")
        CrvCmdUtils.RadPntPnt()
        AssertArc({0, 0, 10, 45, 135}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvQuiFitFitsAnArcThroughPickedPoints()
        HostTest.NewDrawing()
        Dim Pts As New List(Of String)
        For Each Ang As Double In {0, 20, 45, 70, 90}
            Pts.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1}", 5 + 5 * Math.Cos(Ang * Math.PI / 180), 5 + 5 * Math.Sin(Ang * Math.PI / 180)))
        Next
        Pts.Add("")
        HostTest.Answer(Pts.ToArray())
        CrvCmdUtils.QuickFit()
        AssertArc({5, 5, 5, 0, 90}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvQuiFitNeedsThreePoints()
        HostTest.NewDrawing()
        HostTest.Answer("0,0", "1,1", "")
        Dim Txt As String = HostTest.Echoed(Sub() CrvCmdUtils.QuickFit())
        Assert.Contains("Insufficient Points Picked", Txt)
        Assert.Empty(HostTest.ModelSpaceIds())
    End Sub

    ''' <summary>
    ''' CrvGenPtt through a point, tangent to two segments (start and end of each, a pick on each), and the arc
    ''' expected: centre, radius, start and end angles. The cases: segments apart from their corner, the arc from the
    ''' tangent point on the second round to the one on the first; segments ending at the corner, picked
    ''' near it; segments meeting at the corner picked near their far ends, whose reflected ends meet the corner
    ''' only to rounding; the other circle, drawn between its tangent points.
    ''' </summary>
    <Theory>
    <InlineData("20,0 100,0", "0,20 0,100", "0.6030737921,6.5797985667", "25,0", "0,25", 10, 10, 10, 180, 270)>
    <InlineData("0,0 100,0", "0,0 0,100", "0.6030737921,6.5797985667", "20,0", "0,20", 10, 10, 10, 180, 270)>
    <InlineData("10,10 110,10", "10,10 10,-90", "11.2061476,-3.1595971", "70,10", "10,-50", 30, -10, 20, 90, 180)>
    <InlineData("10,10 30,10", "10,10 10,30", "11.2061476,23.1595971", "15,10", "10,15", 18.7314894, 18.7314894, 8.7314894, 180, 270)>
    Public Sub CrvGenPttFitsThroughAPointTangentToTwoSegments(LinOne As String, LinTwo As String, Pnt As String, PckOne As String, PckTwo As String, CenX As Double, CenY As Double, Rad As Double, StaAng As Double, EndAng As Double)
        HostTest.NewDrawing()
        Dim Ids As New List(Of String)
        For Each Lin As String In {LinOne, LinTwo}
            Dim Xy As Double() = Lin.Split(" "c, ","c).Select(Function(V) Double.Parse(V, Globalization.CultureInfo.InvariantCulture)).ToArray()
            Ids.Add(CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(Xy(0), Xy(1), 0), New Point3d(Xy(2), Xy(3), 0))).Handle.ToString())
        Next
        HostTest.Answer(Pnt, Ids(0) & " " & PckOne, Ids(1) & " " & PckTwo)
        CrvCmdUtils.PntTanTan()
        Assert.Equal(3, HostTest.ModelSpaceIds().Count)
        AssertArc({CenX, CenY, Rad, StaAng, EndAng}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvCalDiaSolvesTheCurveFromDeltaAndRadius()
        HostTest.NewDrawing()
        Dim Vals As New Dictionary(Of String, String)
        HostTest.WhileShown(Of CrvCalcDia)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New CrvCalcDia),
            Sub(Frm)
                Frm.CmdLst.Text = "Delta, Radius"
                Frm.DelAng.Text = "90" : Frm.RadDis.Text = "100"
                Frm.CalVal.PerformClick()
                Vals("Len") = Frm.ArcLen.Text : Vals("Chd") = Frm.ChdLen.Text : Vals("Tan") = Frm.TanDis.Text
                Vals("Ext") = Frm.ExtDis.Text : Vals("Mid") = Frm.MidOrd.Text
                Vals("Rad") = Frm.RadDis.ReadOnly.ToString() : Vals("Chd RO") = Frm.ChdLen.ReadOnly.ToString()
            End Sub)
        Assert.Equal((50 * Math.PI).ToString("n8"), Vals("Len"))
        Assert.Equal((100 * Math.Sqrt(2)).ToString("n8"), Vals("Chd"))
        Assert.Equal(100.0.ToString("n8"), Vals("Tan"))
        Assert.Equal((100 * (Math.Sqrt(2) - 1)).ToString("n8"), Vals("Ext"))
        Assert.Equal((100 * (1 - Math.Sqrt(0.5))).ToString("n8"), Vals("Mid"))
        ' Only the two known values can be typed.
        Assert.Equal("False", Vals("Rad")) : Assert.Equal("True", Vals("Chd RO"))
    End Sub

    <Fact>
    Public Sub CrvDrwTanDrawsAnArcOnFromThePickedEndOfALine()
        HostTest.NewDrawing()
        Dim LinId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Line(New Point3d(10, 20, 0), New Point3d(110, 20, 0)))
        HostTest.Answer("Arc", LinId.Handle.ToString() & " 100,20", "210,120")
        CrvCmdUtils.DrawTangent()
        Dim Ids = HostTest.ModelSpaceIds()
        Assert.Equal({LinId, Ids.Last()}, Ids)
        AssertArc({110, 120, 100, 270, 0}, LastArc())
    End Sub

    <Fact>
    Public Sub CrvDrwTanDrawsALineOnFromThePickedEndOfAnArc()
        HostTest.NewDrawing()
        Dim ArcId As ObjectId = CadHost.HostCommands.AddToModelSpace(New Arc(New Point3d(0, 0, 0), 10, 0, Math.PI / 2))
        ' Picked near its start (10,0), where the arc runs down when taken from its end.
        HostTest.Answer("Line", ArcId.Handle.ToString() & " 10,1", "5", "")
        CrvCmdUtils.DrawTangent()
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Lin As Line = Trn.GetObject(HostTest.ModelSpaceIds().Last(), OpenMode.ForRead)
            Assert.Equal(10.0, Lin.StartPoint.X, 6) : Assert.Equal(0.0, Lin.StartPoint.Y, 6)
            Assert.Equal(10.0, Lin.EndPoint.X, 6) : Assert.Equal(-5.0, Lin.EndPoint.Y, 6)
        End Using
        Assert.Equal(2, HostTest.ModelSpaceIds().Count)
    End Sub

End Class
