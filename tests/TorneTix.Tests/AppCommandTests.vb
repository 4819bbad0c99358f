Imports Xunit

''' <summary>Application commands without a licence check, run as the host runs them.</summary>
Public Class AppCommandTests

    <Fact>
    Public Sub AboutTorneTixOpensTheAboutBoxWithNoModuleLicensed()
        Dim PrdTxt As String = Nothing
        Dim ModChk As Integer = -1
        Dim Msgs As List(Of String) = HostTest.WhileShown(Of AppAbout)(
            Sub() AppCommand.AppShoAbo(),
            Sub(Frm)
                PrdTxt = Frm.PrdNam.Text
                ModChk = Frm.ModLst.CheckedItems.Count
            End Sub)
        Assert.Equal("MapWorks", PrdTxt)
        ' No licence file here: the module list asks for the code once and refuses.
        Assert.Equal(0, ModChk)
        Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
    End Sub

    <Fact>
    Public Sub AppSetDiaSavesTheEditedSettingsAndTheReplacementTable()
        HostTest.NewDrawing()
        Dim DatFol As String = IO.Path.Combine(IO.Path.GetTempPath(), "AppTests_Data")
        IO.Directory.CreateDirectory(DatFol)
        IO.File.Delete(IO.Path.Combine(DatFol, "default.drt"))
        Dim OldFol As String = MapDefault.GenDatFol, OldSpc As String = MapDefault.GenBrgSpc
        Dim OldDes As New Dictionary(Of String, String)(Points.DesDic)
        Try
            Dim Msgs As List(Of String) = HostTest.WhileShown(Of MapSetForm)(
                Sub() AppCommand.AppSetDia(),
                Sub(Frm)
                    Dim SetObj As MapSetClass = CType(Frm.PrpGrd.SelectedObject, MapSetClass)
                    SetObj.GenDatFolValue = DatFol
                    SetObj.GenBrgSpcValue = "-"
                    Frm.DrtGrd.Rows.Add("CL", "CENTER LINE")
                    Frm.Accept.PerformClick()
                End Sub)
            Assert.DoesNotContain(Msgs, Function(M) M.StartsWith("unexpected"))
            Assert.Equal(DatFol, MapDefault.GenDatFol)
            Assert.Equal("-", MapDefault.GenBrgSpc)
            Assert.Equal("CENTER LINE", Points.DesDic("CL"))
            Assert.Contains("CL|CENTER LINE", IO.File.ReadAllLines(IO.Path.Combine(DatFol, "default.drt")))
        Finally
            MapDefault.GenDatFol = OldFol : MapDefault.GenBrgSpc = OldSpc
            Points.DesDic.Clear()
            For Each Ent In OldDes : Points.DesDic.Add(Ent.Key, Ent.Value) : Next
        End Try
    End Sub

End Class
