Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Point jobs run through their dialogs: groups, reports, tables, edits of the drawing's points.</summary>
Public Class PntFormTests

    <Fact>
    Public Sub PntGrpMgrAddsThePointsInAnElevationRangeToTheChosenGroup()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,20,13,C", "4,0,30,20,D")
        PntTest.Group("FENCE")
        Dim PtsTxt As String = ""
        Dim Msgs As List(Of String) = PntTest.Driven(New TorneTix.PntGroupMgr,
            Sub(Frm)
                Frm.GrpLst.SelectedItem = "FENCE"
                Frm.CmdLst.SelectedItem = "Add Elevation Range"
                Frm.FldOne.Text = "11" : Frm.FldTwo.Text = "13"
                Frm.CmdBeg.PerformClick()
                PtsTxt = Frm.GrpPts.Text
                ' Mono validates every control as a form closes (.NET only the active one), and the
                ' points box would write its range after the dialog's transaction has ended.
                Frm.GrpPts.CausesValidation = False
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("2-3", PtsTxt)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Assert.Equal("2-3", TorneTix.Points.GroupRange("FENCE"))
        End Using
    End Sub

    <Fact>
    Public Sub PntGrpMgrCancelLeavesTheGroupsAsTheyWere()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B")
        PntTest.Group("FENCE", "1")
        Dim PtsTxt As String = ""
        PntTest.Driven(New TorneTix.PntGroupMgr,
            Sub(Frm)
                Frm.GrpLst.SelectedItem = "FENCE"
                Frm.CmdLst.SelectedItem = "Add All"
                Frm.CmdBeg.PerformClick()
                PtsTxt = Frm.GrpPts.Text
                Frm.GrpPts.CausesValidation = False
                Frm.Cancel.PerformClick()
            End Sub)
        Assert.Equal("1-2", PtsTxt)
        Dim Db As Database = IcApp.DocumentManager.MdiActiveDocument.Database
        Using Trn As Transaction = Db.TransactionManager.StartTransaction()
            Assert.Equal("1", TorneTix.Points.GroupRange("FENCE"))
        End Using
    End Sub

    <Fact>
    Public Sub PntEdtSprAppliesAnEditToTheSelectedRowsAndDeletesMarkedRows()
        PntTest.DrawingWith("1,0,0,10,A", "2,0,10,12,B", "3,0,20,13,C")
        Dim Msgs As List(Of String) = PntTest.Driven(New TorneTix.PntEditSpread,
            Sub(Frm)
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Row.Selected = CStr(Row.Cells(0).Value) <> "3"
                Next
                Frm.ActLst.SelectedItem = "Add to Elevation"
                Frm.ValOne.Text = "1.5"
                Frm.CmdBeg.PerformClick()
                For Each Row As Windows.Forms.DataGridViewRow In Frm.WrkGrd.Rows
                    Row.Selected = CStr(Row.Cells(0).Value) = "3"
                Next
                Frm.TbrDel.PerformClick()
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal({"1,0,0,11.5,A", "2,0,10,13.5,B"}, PntTest.Rows())
    End Sub

End Class
