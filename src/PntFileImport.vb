' Imports survey point files listed in a grid into the active drawing. Files are added through a
' multi-select open dialog as rows of name and folder, and Accept reads each file in grid order,
' filters and adjusts its points, and adds them to a point group, all inside one transaction. The
' checkbox options are read from the registry on load and written back on closing. The window pick
' hides the form while the user picks two corners that fill the north and east bounds of the match
' window.
Imports TD = Teigha.DatabaseServices

Imports DotNetSupp

Imports IntelliCAD.EditorInput

Public Class PntFileImport
    ''' <summary>
    ''' Serves both as the registry key for the saved options and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "PntFilImp" ' Object Prefix For Saving Preferences
    ''' <summary>
    ''' Stays True until MainForm_Load ends, so the CheckedChanged raised when the saved GrpFil
    ''' state is restored cannot overwrite the group text before the group names are loaded.
    ''' </summary>
    Dim IsInit As Boolean = True

#Region "Initialization And Termination"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim SrcPnt As SurveyPoint
        Dim AddPnt As SurveyPoint
        Dim PntCnt As Integer = 0
        ' Starts empty and grows with each posted point, giving the area to zoom to once all files
        ' are done.
        Dim PntExt As New TD.Extents3d
        ' Starts as an infinite box so that Encloses passes on every side the user leaves without
        ' a bound.
        Dim PntWin As New TD.Extents3d(New Teigha.Geometry.Point3d(Double.NegativeInfinity, Double.NegativeInfinity, Double.NegativeInfinity),
                                       New Teigha.Geometry.Point3d(Double.PositiveInfinity, Double.PositiveInfinity, Double.PositiveInfinity))
        ' Taken once from the combo; when grouping by file it is replaced for each file.
        Dim PntGrn As String = PntGrp.Text

        If PrcGrd.RowCount > 0 Then

            Dim VldPnt As Boolean
            Dim VldNum As Boolean
            Dim FilNam As String
            Dim PntLst As New List(Of SurveyPoint)
            Dim PntSrc As List(Of SurveyPoint)

            ' Only filled boxes set a bound; an empty box leaves that side of the window open.
            If NorMin.Text.Length > 0 Then PntWin.SetMinY(GenStrings.ToDouble(NorMin.Text))
            If NorMax.Text.Length > 0 Then PntWin.SetMaxY(GenStrings.ToDouble(NorMax.Text))

            If EasMin.Text.Length > 0 Then PntWin.SetMinX(GenStrings.ToDouble(EasMin.Text))
            If EasMax.Text.Length > 0 Then PntWin.SetMaxX(GenStrings.ToDouble(EasMax.Text))

            If ElvMin.Text.Length > 0 Then PntWin.SetMinZ(GenStrings.ToDouble(ElvMin.Text))
            If ElvMax.Text.Length > 0 Then PntWin.SetMaxZ(GenStrings.ToDouble(ElvMax.Text))

            ActEdt.EchoString("DS> Posting Points to Drawing ... ")
            GenSystem.DoEvents()

            Dim CurDbs As TD.Database = ActDbs()
            Dim TrnMgr As TD.TransactionManager = CurDbs.TransactionManager
            Dim TrnAct As TD.Transaction = TrnMgr.StartTransaction()

            Using TrnAct
                ' DoEvents lets UI events run mid-loop, so these buttons are disabled to stop a
                ' second run or a grid clear while files are being posted.
                Accept.Enabled = False : TbrNew.Enabled = False
                For F As Integer = 0 To PrcGrd.Rows.Count - 1
                    ActEdt.SetStatus(CStr(PrcGrd(0, F).Value))
                    GenSystem.DoEvents()

                    ' Column 1 holds the folder with a trailing backslash and column 0 the file
                    ' name, so folder "\Survey\" and name "a.pnt" join to "\Survey\a.pnt".
                    FilNam = CStr(PrcGrd(1, F).Value & PrcGrd(0, F).Value)
                    PntSrc = PointSupport.PntFileRead(FilNam)
                    ' Reused per file and cleared, so each file's points are posted in their own
                    ' Points.Add call under that file's group.
                    PntLst.Clear()

                    ' With file grouping, "\Survey\a.pnt" goes into group "a".
                    If GrpFil.Checked Then PntGrn = IO.Path.GetFileNameWithoutExtension(FilNam)

                    If PntSrc.Count > 0 Then
                        For Each SrcPnt In PntSrc
                            VldPnt = True

                            ' All tests apply only when matching is on; otherwise every point read
                            ' passes.
                            If MatApp.Checked Then
                                VldPnt = PntWin.Encloses(SrcPnt.Location)

                                ' A point passes the number test only if its name equals an entry
                                ' of the expanded range list, ignoring case.
                                If NumRng.Text.Length > 0 Then
                                    Dim VldLst As List(Of String) = Points.RangeList(NumRng.Text)

                                    VldNum = False

                                    For N As Integer = 0 To VldLst.Count - 1
                                        If VldLst(N).ToUpper() = SrcPnt.Point.ToUpper() Then
                                            VldNum = True
                                            Exit For
                                        End If
                                    Next N

                                    VldPnt = VldPnt AndAlso VldNum
                                End If

                                ' Uses the VB Like operator, so the pattern may hold *, ?, # and [
                                ' ] classes; a point with an empty description skips this test and
                                ' keeps its earlier result.
                                If DesLik.Text.Length > 0 AndAlso SrcPnt.RawDescription.ToString().Length > 0 Then _
                                    VldPnt = VldPnt AndAlso (SrcPnt.RawDescription Like DesLik.Text)
                            End If

                            If VldPnt Then
                                ' The offset is applied only to numeric point names: "105" with
                                ' 1000 in AddNum becomes "1105", while "A5" is left as is.
                                If AddNum.Text.Length > 0 AndAlso IsNumeric(SrcPnt.Point) Then _
                                    SrcPnt.Point = CStr(GenStrings.ToInteger(SrcPnt.Point) + GenStrings.ToInteger(AddNum.Text))

                                ' The fixed elevation is set after the window test, so the
                                ' elevation bounds are checked against the value read from the
                                ' file.
                                If IsNumeric(FltElv.Text) Then SrcPnt.Elevation = GenStrings.ToDouble(FltElv.Text)
                                PntLst.Add(SrcPnt)
                            End If
                        Next
                    Else
                        ActEdt.EchoString("DS> Error Reading [" & FilNam & "]", True)
                    End If

                    If PntLst.Count > 0 Then
                        ' Posts this file's accepted points, passing the ExiIgn option and the
                        ' current group name.
                        Points.Add(PntLst, ExiIgn.Checked, PntGrn)

                        For Each AddPnt In PntLst
                            ' Extents use the locations after any elevation override.
                            PntExt.AddPoint(AddPnt.Location)
                        Next

                        PntCnt += PntLst.Count
                    End If
                Next F

                ActEdt.SetStatus("")
                GenSystem.DoEvents()

                ' One commit covers every file, and the zoom runs only after it.
                TrnAct.Commit()

                ' The 0.05 argument is passed as the margin of the zoom window around the posted
                ' points' extents.
                If ZomRes.Checked Then ActEdt.ZoomWindow(PntExt.MinPoint, PntExt.MaxPoint, 0.05F)
            End Using

            If PntCnt > 0 Then
                ActEdt.EchoString("DS> Posting Points to Drawing ... Done.", True)
                GenSystem.DoEvents()
            Else
                ActEdt.EchoString("DS> Posting ... No Qualifying Points Found !!!", True)
                GenSystem.DoEvents()
            End If

            ' The form closes after a run whether or not any points qualified.
            Me.Close()
        Else
            MsgBox("No Files To Process", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub GrpFil_CheckedChanged(sender As Object, e As EventArgs) Handles GrpFil.CheckedChanged

        ' When grouping by file the group name comes from file names, so the combo is disabled and
        ' greyed.
        PntGrp.Enabled = Not GrpFil.Checked
        PntGrp.BackColor = CType(IIf(GrpFil.Checked, System.Drawing.SystemColors.Control,
                                                    System.Drawing.SystemColors.Window), System.Drawing.Color)

        ' Index -1 clears the selection for file grouping; index 0 needs at least one item, hence
        ' the count check.
        If GrpFil.Checked OrElse PntGrp.Items.Count > 0 Then PntGrp.SelectedIndex = CInt(IIf(GrpFil.Checked, -1, 0))
        If Not IsInit AndAlso (GrpFil.Checked OrElse PntGrp.Items.Count > 0) Then _
            PntGrp.Text = CStr(If(GrpFil.Checked, "", PntGrp.Items.Item(0)))

    End Sub

    ''' <summary>
    ''' Each option is stored under the same names MainForm_Load reads back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MatApp", MatApp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GrpFil", GrpFil.Checked)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExiUpd", ExiUpd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExiIgn", ExiIgn.Checked)

        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomRes", ZomRes.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        '' Update Version Information Unless In Debugger

        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Defaults when nothing is stored: matching off, file grouping off, ExiUpd on, ExiIgn off,
        ' zoom on.
        MatApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "MatApp", False))
        GrpFil.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GrpFil", False))

        ExiUpd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExiUpd", True))
        ExiIgn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ExiIgn", False))

        ZomRes.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomRes", True))
        ' Called directly because restoring an unchecked box raises no CheckedChanged, and the
        ' filter controls still need their enabled state set.
        MatApp_CheckedChanged(Nothing, Nothing)

        Dim CurDbs As TD.Database = ActDbs()
        Dim TrnMgr As TD.TransactionManager = CurDbs.TransactionManager()
        Dim TrnAct As TD.Transaction = TrnMgr.StartTransaction

        ' The transaction is only used to read the group names and is disposed without a commit.
        Using TrnAct
            Dim Grps As List(Of String) = Points.GroupNames()

            If Grps.Count > 0 Then
                PntGrp.Items.AddRange(Grps.ToArray())
                ' The first group is shown by default unless names come from files.
                If Not GrpFil.Checked Then PntGrp.Text = CStr(PntGrp.Items.Item(0))
            End If
        End Using

        IsInit = False
        Cancel.Focus()

    End Sub

    Private Sub MatApp_CheckedChanged(sender As Object, e As EventArgs) Handles MatApp.CheckedChanged
        ' Every filter field, its label and the window pick button follow the matching checkbox.
        LblNum.Enabled = MatApp.Checked
        NumRng.Enabled = MatApp.Checked

        LblNmi.Enabled = MatApp.Checked
        NorMin.Enabled = MatApp.Checked

        LblNma.Enabled = MatApp.Checked
        NorMax.Enabled = MatApp.Checked

        LblEmi.Enabled = MatApp.Checked
        EasMin.Enabled = MatApp.Checked

        LblEma.Enabled = MatApp.Checked
        EasMax.Enabled = MatApp.Checked

        LblZmi.Enabled = MatApp.Checked
        ElvMin.Enabled = MatApp.Checked

        LblZma.Enabled = MatApp.Checked
        ElvMax.Enabled = MatApp.Checked

        LblDes.Enabled = MatApp.Checked
        DesLik.Enabled = MatApp.Checked

        WinPik.Enabled = MatApp.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub

    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click
        Dim OpnDlg As New OpenFileDialog

        With OpnDlg
            .Filter = GenSystem.ExtFilters(PointSupport.PntImportFilters())
            .Title = "Select Data Files"
            .Multiselect = True

            If .ShowDialog() = DialogResult.OK Then
                Dim Pth As String
                Dim FilTxt As String
                Dim FilSpc As String

                For Each FilSpc In .FileNames
                    ' The trailing backslash lets Accept join the folder and name columns
                    ' directly.
                    Pth = IO.Path.GetDirectoryName(FilSpc) & "\"
                    FilTxt = IO.Path.GetFileName(FilSpc)

                    PrcGrd.Rows.Add(New Object() {FilTxt, Pth})
                Next FilSpc

                ' Accept is enabled only once files are in the grid; clearing the grid disables it
                ' again.
                Accept.Enabled = True
            End If
        End With
        OpnDlg.Dispose()
    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        PrcGrd.Rows.Clear()
        Accept.Enabled = False
    End Sub

    Private Sub TbrMdn_Click(sender As Object, e As EventArgs) Handles TbrMdn.Click
        GenDataGrid.MoveRowsDown(PrcGrd)
    End Sub

    Private Sub TbrMup_Click(sender As Object, e As EventArgs) Handles TbrMup.Click
        GenDataGrid.MoveRowsUp(PrcGrd)
    End Sub

    Private Sub TbrTop_Click(sender As Object, e As EventArgs) Handles TbrTop.Click
        GenDataGrid.MoveRowsToTop(PrcGrd)
    End Sub

    Private Sub TbrBot_Click(sender As Object, e As EventArgs) Handles TbrBot.Click
        GenDataGrid.MoveRowsToBottom(PrcGrd)
    End Sub

    Private Sub WinPik_Click(sender As Object, e As EventArgs) Handles WinPik.Click
        ' The form is hidden so the user can pick points in the drawing.
        ActEdt.FormHide(Me)

        Dim PsoPts As New PromptPointOptions("" & vbCrLf & "DS> Lower Left Corner:")
        Dim PsrPts As PromptPointResult = ActEdt.GetPoint(PsoPts)

        If PsrPts.Status = PromptStatus.OK Then
            ' The corner prompt starts from the first pick, drawing a rubber-band box from it.
            Dim PcoPts As New PromptCornerOptions("" & vbCrLf & "DS> Upper Right Corner:", PsrPts.Value)
            PcoPts.BasePoint = PsrPts.Value

            Dim PcrPts As PromptPointResult = ActEdt.GetCorner(PcoPts)

            If PcrPts.Status = PromptStatus.OK Then
                ' The first pick fills the minimum fields and the second the maximum fields, with
                ' four decimals; the elevation bounds are left untouched.
                NorMin.Text = Format(PsrPts.Value.Y, "0.0000")
                EasMin.Text = Format(PsrPts.Value.X, "0.0000")

                NorMax.Text = Format(PcrPts.Value.Y, "0.0000")
                EasMax.Text = Format(PcrPts.Value.X, "0.0000")
            End If
        End If

        ' The form is shown again whether or not both picks succeeded.
        ActEdt.FormShow(Me)
    End Sub


#End Region

End Class
