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

End Class
