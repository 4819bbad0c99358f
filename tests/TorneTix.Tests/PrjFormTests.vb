Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Xunit
Imports IcApp = IntelliCAD.ApplicationServices.Application

''' <summary>Prj jobs that open a form, driven as the user drives them.</summary>
Public Class PrjFormTests

    <Fact>
    Public Sub PrjAltGrdDrawsTheLatitudeAndLongitudeLinesCrossingTheWindow()
        NewDrawingIn("UTM84-10N")
        RegSet("PrjAltGrd", "CrdLft", True, "CrdBot", True, "CrdTop", False, "CrdRgt", False, "DrwTic", False, "LayNam", "ALT-GRID", "LayLok", False)
        Dim Msgs = HostTest.WhileShown(Of PrjAltGrid)(
            Sub() IcApp.ShowModalDialog(New PrjAltGrid()),
            Sub(Frm)
                Frm.SysNam.Text = "LL84"
                Frm.LowEas.Text = "499000" : Frm.LowNor.Text = "4982000"
                Frm.HghEas.Text = "501000" : Frm.HghNor.Text = "4984000"
                Frm.HorInt.Text = "0.01" : Frm.VerInt.Text = "0.01"
                Frm.DecFld.Value = 2
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Using Trn = Db().TransactionManager.StartTransaction()
            ' The window spans longitudes -123.013 to -122.987 and latitudes 44.992 to 45.010:
            ' meridians -123.01, -123.00, -122.99 and the parallel 45.00.
            Dim PlnLst = Entities(Of Polyline)(Trn)
            Assert.Equal(4, PlnLst.Count)
            Dim Mer = PlnLst.Single(Function(P) Math.Abs(P.StartPoint.X - 500000) < 0.01 AndAlso Math.Abs(P.EndPoint.X - 500000) < 0.01)
            Assert.Equal(4982000.0, Math.Min(Mer.StartPoint.Y, Mer.EndPoint.Y), 2)
            Assert.Equal(4984000.0, Math.Max(Mer.StartPoint.Y, Mer.EndPoint.Y), 2)
            Dim TxtLst = Entities(Of MText)(Trn).Select(Function(M) M.Contents).ToList()
            Assert.Equal(4, TxtLst.Count)
            Assert.Contains("123°00'00.00"" W", TxtLst)
            Assert.Contains("45°00'00.00"" N", TxtLst)
            Trn.Commit()
        End Using
    End Sub

End Class
