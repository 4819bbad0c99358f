Imports Xunit
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>Surface jobs (TIN, grid, contours, volumes), run as their commands run them after the licence check.</summary>
Public Class SurTests

    <Fact>
    Public Sub SurTinMakBuildsATinFromPointsAndWritesItsFile()
        HostTest.NewDrawing()
        For Each P In {"0,0,10", "10,0,12", "10,10,14", "0,10,12", "5,5,20"}
            Dim Pnt As Point3d
            CadHost.HostIO.TryParsePoint(P, Pnt)
            CadHost.HostCommands.AddToModelSpace(New DBPoint(Pnt))
        Next
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurTinMak.mst")
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Dim SrcTxt As String = Nothing
        Dim Msgs = HostTest.WhileShown(Of SurTinCreate)(
            Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(New SurTinCreate()),
            Sub(Frm)
                HostTest.Answer("ALL")
                Frm.SrcSel.PerformClick()
                SrcTxt = Frm.SrcRes.Text
                Frm.StoExt.Checked = True
                Frm.ExtFil.Text = FilNam
                Frm.Accept.PerformClick()
            End Sub)
        Assert.Empty(Msgs)
        Assert.Equal("(5) Points Extracted", SrcTxt)
        Dim Tin As New TinSurface()
        Assert.True(Tin.LoadFile(FilNam))
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
    End Sub

    <Fact>
    Public Sub DsmwMakeTinBuildsTheNamedTinFromTheFilesPointsInsideTheWindow()
        HostTest.NewDrawing()
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "dsmw_maketin.xyz")
        IO.File.WriteAllText(FilNam, "0 0 10" & vbLf & "10 0 12" & vbLf & "10 10 14" & vbLf & "0 10 12" & vbLf & "5 5 20" & vbLf & "50 50 30" & vbLf)
        ' Item 0 and the item before the name are not file names.
        Dim Ret As ResultBuffer = CadHost.HostCommands.EvalLisp("(dsmw_maketin ""x"" """ & FilNam & """ ""y"" ""EG"" (-1 -1 0) (11 11 0))")
        Assert.Equal(CInt(LispDataType.T_atom), CInt(Ret.AsArray(0).TypeCode))
        Dim Tin As New TinSurface("TIN[EG]EMB")
        Assert.True(Tin.IsValid)
        Assert.Equal(5, Tin.Points.Count)
        Assert.Equal(4, Tin.GetTriangleIds().Count)
        ' No named file exists: nil.
        Ret = CadHost.HostCommands.EvalLisp("(dsmw_maketin ""x"" ""/no/such.xyz"" ""y"" ""EG2"" (0 0 0) (1 1 0))")
        Assert.Equal(CInt(LispDataType.Nil), CInt(Ret.AsArray(0).TypeCode))
    End Sub

    <Fact>
    Public Sub SurExpPtsWritesTheSelectedObjectsPointsWithoutDuplicatesOrZeros()
        HostTest.NewDrawing()
        AddPoints("1,2,3", "4,5,6", "1,2,3", "7,8,0")
        Dim FilNam As String = TempFile("SurExpPts.csv")
        HostTest.Answer("ALL")
        HostFileDialog.FileDialogAnswered(Sub() SurCmdUtils.ExportPts(), FilNam)
        Assert.Equal({"1,2,3", "4,5,6"}, IO.File.ReadAllLines(FilNam))
    End Sub

    ''' <summary>Adds a point entity at each x,y,z.</summary>
    Private Shared Sub AddPoints(ParamArray xyz As String())
        For Each P In xyz
            Dim Pnt As Point3d
            CadHost.HostIO.TryParsePoint(P, Pnt)
            CadHost.HostCommands.AddToModelSpace(New DBPoint(Pnt))
        Next
    End Sub

    ''' <summary>A file name in the temp folder, with no file there yet.</summary>
    Private Shared Function TempFile(name As String) As String
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "SurTests", name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Return FilNam
    End Function

End Class
