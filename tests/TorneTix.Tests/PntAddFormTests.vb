Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Point jobs that add points through their dialogs, driven as the user drives them.</summary>
Public Class PntAddFormTests

    <Fact>
    Public Sub PntAddSngPlacesAPointAtAPickAndOffersTheNextNumber()
        ' Rows read as number, northing (Y), easting (X), elevation, description.
        PntTest.DrawingWith("7,0,0,0,A")
        Dim NxtTxt As String = ""
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddDialog)(
            Sub() PntTest.Shown(New TorneTix.PntAddDialog),
            Sub(Frm)
                ' The dialog offers the next free number after the drawing's point 7.
                Assert.Equal("8", Frm.PntNum.Text)
                Frm.RetGrp.Checked = False : Frm.RetNor.Checked = False : Frm.RetEas.Checked = False
                Frm.RetElv.Checked = False : Frm.RetDes.Checked = False
                ' The pick at X 250.5, Y 120.25 and Z 33 is stored with Y first, as in
                ' "8,120.25,250.5,33,MH".
                HostTest.Answer("250.5,120.25,33")
                Frm.PntPik.PerformClick()
                Frm.PntDes.Text = "MH"
                Frm.Process.PerformClick()
                ' After Process the dialog moves on to the next number, 9.
                NxtTxt = Frm.PntNum.Text
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("9", NxtTxt)
        Assert.Equal({"7,0,0,0,A", "8,120.25,250.5,33,MH"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddGrdAddsAPointAtEachGridNode()
        PntTest.DrawingWith()
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddGrid)(
            Sub() PntTest.Shown(New TorneTix.PntAddGrid),
            Sub(Frm)
                ' Northings 100 to 110 and eastings 200 to 220, each in steps of 10, give 2 × 3 =
                ' 6 nodes. They are numbered by northing first, then easting.
                Frm.LowNor.Text = "100" : Frm.HghNor.Text = "110" : Frm.IntVer.Text = "10"
                Frm.LowEas.Text = "200" : Frm.HghEas.Text = "220" : Frm.IntHor.Text = "10"
                Frm.PntElv.Text = "7.5" : Frm.PntDes.Text = "GRID"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"1,100,200,7.5,GRID", "2,100,210,7.5,GRID", "3,100,220,7.5,GRID",
                      "4,110,200,7.5,GRID", "5,110,210,7.5,GRID", "6,110,220,7.5,GRID"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddGrdRefusesBlankFields()
        PntTest.DrawingWith()
        Dim Msgs As New List(Of String)
        HostTest.WhileShown(Of TorneTix.PntAddGrid)(
            Sub() PntTest.Shown(New TorneTix.PntAddGrid),
            Sub(Frm)
                Frm.LowNor.Text = "100" : Frm.HghNor.Text = ""
                ' Answered captures the message boxes raised by the click.
                Msgs = HostTest.Answered(Sub() Frm.Accept.PerformClick())
            End Sub)
        Assert.Single(Msgs, Function(M) M.EndsWith(": One or more fields are blank"))
        ' The refused add puts no points in the drawing.
        Assert.Empty(PntTest.DrawingPoints())
    End Sub

    <Fact>
    Public Sub PntAddRadAddsAFanOfPointsRoundAHub()
        PntTest.DrawingWith("1,100,100,50,HUB")
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddRadial)(
            Sub() PntTest.Shown(New TorneTix.PntAddRadial),
            Sub(Frm)
                ' The hub is picked by answering its point number, 1.
                HostTest.Answer("1")
                Frm.HubPik.PerformClick()
                ' Azimuths from 0 to 90 in steps of 90 give two points 10 from the hub: azimuth 0
                ' raises the northing to 110, and azimuth 90 raises the easting to 110.
                Frm.BegAzi.Text = "0" : Frm.EndAzi.Text = "90" : Frm.IncAng.Text = "90"
                Frm.HorDis.Text = "10"
                Frm.OptTrn.Checked = True
                Frm.TrnEnd.Text = "52"
                Frm.PntDes.Text = "RAD"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' North then east of the hub, the elevation rising from the hub's to the end value.
        Assert.Equal({"1,100,100,50,HUB", "2,110,100,50,RAD", "3,100,110,52,RAD"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddRadRefusesAnAddWithoutAHub()
        PntTest.DrawingWith()
        Dim Msgs As New List(Of String)
        HostTest.WhileShown(Of TorneTix.PntAddRadial)(
            Sub() PntTest.Shown(New TorneTix.PntAddRadial),
            Sub(Frm) Msgs = HostTest.Answered(Sub() Frm.Accept.PerformClick()))
        Assert.Single(Msgs, Function(M) M.EndsWith(": Hub Point Not Defined"))
    End Sub


    <Fact>
    Public Sub PntAddObjAddsNumberedPointsAtNewVerticesWithCountingDescriptions()
        PntTest.DrawingWith("1,0,0,0,A")
        Dim Pln As New Polyline()
        ' The vertex (0,0) sits on point 1, so only (10,0) and (10,10) get new points: northing 0,
        ' easting 10 and northing 10, easting 10.
        For Each Xy In {New Point2d(0, 0), New Point2d(10, 0), New Point2d(10, 10)}
            Pln.AddVertexAt(Pln.NumberOfVertices, Xy, 0, 0, 0)
        Next
        Dim PlnHnd As String = PntTest.AddEnt(Pln)
        Dim Hgt As New List(Of Integer)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddObjects)(
            Sub() PntTest.Shown(New TorneTix.PntAddObjects),
            Sub(Frm)
                ' Offers the number after the drawing's last point, 1.
                Assert.Equal("2", Frm.BegNum.Text)
                Hgt.Add(Frm.Height)
                HostTest.Answer(PlnHnd)
                Frm.ObjSel.PerformClick()
                Hgt.Add(Frm.Height)
                Frm.PtsAlo.Checked = True : Frm.PrcVtx.Checked = True
                ' The description's number counts up with each point added, giving "MH 7" and then
                ' "MH 8".
                Frm.PntElv.Text = "3" : Frm.PntDes.Text = "MH 7+"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' The pick hides the form and shows it again as it was.
        Assert.Equal(Hgt(0), Hgt(1))
        ' The vertex on point 1 is not added again.
        Assert.Equal({"1,0,0,0,A", "2,0,10,3,MH 7", "3,10,10,3,MH 8"}, PntTest.Rows())
    End Sub

    <Fact>
    Public Sub PntAddObjKeepsThePointsAlongAtChoiceForTheNextOpening()
        PntTest.DrawingWith()
        HostTest.WhileShown(Of TorneTix.PntAddObjects)(
            Sub() PntTest.Shown(New TorneTix.PntAddObjects),
            Sub(Frm)
                ' Only this choice is made; the second opening shows whether it was kept.
                Frm.PtsAlo.Checked = True : Frm.PrcInt.Checked = True
            End Sub)
        Dim IntChk As Boolean = False, VtxChk As Boolean = True
        HostTest.WhileShown(Of TorneTix.PntAddObjects)(
            Sub() PntTest.Shown(New TorneTix.PntAddObjects),
            Sub(Frm)
                IntChk = Frm.PrcInt.Checked : VtxChk = Frm.PrcVtx.Checked
            End Sub)
        Assert.True(IntChk)
        Assert.False(VtxChk)
    End Sub

    <Fact>
    Public Sub PntAddDifAddsPointsAtTheDifferenceToTheSurface()
        PntTest.DrawingWith("1,20,20,98,A", "2,50,60,103.5,B")
        ' A flat TIN at elevation 100 spanning the 0 to 100 square, named so the dialog can select
        ' it.
        TorneTix.Surfaces.QuickMakeTin(New List(Of Point3d) From {New Point3d(0, 0, 100), New Point3d(100, 0, 100), New Point3d(100, 100, 100), New Point3d(0, 100, 100)}, "PNTDIF")
        Dim Diffs As New List(Of String)
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of TorneTix.PntAddDiff)(
            Sub() PntTest.Shown(New TorneTix.PntAddDiff),
            Sub(Frm)
                Frm.SurNam.Text = "PNTDIF" : Frm.GrpLst.Text = "_All Points"
                Frm.OptSmp.Checked = True
                Frm.CalGrd.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Diffs.Add(CStr(Row.Cells("ColPnt").Value) & ":" & CDbl(Row.Cells("ColDif").Value).ToString("0.##"))
                Next
                Frm.OutPts.Checked = True
                Frm.GrpFld.Text = "DIFF"
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        ' Each difference is the surface less the point: 100 − 98 = 2 and 100 − 103.5 = −3.5.
        Assert.Equal({"1:2", "2:-3.5"}, Diffs)
        ' The new points 3 and 4 sit at the same northing and easting as the originals, take the
        ' difference as their elevation, and keep the originals' descriptions.
        Assert.Equal({"1,20,20,98,A", "2,50,60,103.5,B", "3,20,20,2,A", "4,50,60,-3.5,B"}, PntTest.Rows())
    End Sub

End Class
