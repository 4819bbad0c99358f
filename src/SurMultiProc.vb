Imports System.IO
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

''' <summary>
''' This dialog processes a batch of point data files (point clouds and lidar, grid and TIN files):
''' it gathers their points, keeps those inside an optional window, and triangulates them into one
''' surface for all the files or one surface for each file.
''' </summary>
Public Class SurMultiProc

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "SurMulPrc"
    ''' <summary>
    ''' The plan window picked with WinPik. It is only used when WinChk is checked.
    ''' </summary>
    Private MapExt As New Extents3d
    Private WinSet As Boolean = False

    ''' <summary>
    ''' Gathers the points of the files, keeps those in the window when one is used, and builds
    ''' the named surface from them. Fewer than three points make no surface.
    ''' </summary>
    Private Function MakeSurface(ByVal PrcLst As List(Of String), ByVal NewNam As String) As Boolean

        MakeSurface = False

        Dim PntLst As List(Of Point3d) = Surfaces.QuickCollect(PrcLst)
        If WinChk.Checked Then PntLst = SupExtPoint3d.InteriorPts(PntLst, MapExt)

        If PntLst.Count >= 3 Then
            MakeSurface = Surfaces.QuickMakeTin(PntLst, NewNam)
            EchoString(ActEdt, "DS> Surface [" & NewNam & "] Created from (" & PntLst.Count.ToString & ") Points", True)
        Else
            EchoString(ActEdt, "DS> Surface [" & NewNam & "] Not Created, (" & PntLst.Count.ToString & ") Points", True)
        End If

    End Function

    ''' <summary>
    ''' True when the drawing already holds a surface of that name (ignoring case).
    ''' </summary>
    Private Function SurfaceExists(ByVal SurNam As String) As Boolean

        Using SurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            SurfaceExists = Surfaces.GetNameDict.ContainsKey(SurNam)
            SurTrn.Commit()
        End Using

    End Function

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        If WinChk.Checked AndAlso Not WinSet Then
            MsgBox("No Window Designated", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Dim FilNms As New List(Of String)
        For Each FilNam As String In FilLst.Items
            FilNms.Add(FilNam)
        Next

        Dim ProTim As Date = Now
        Dim MakCnt As Integer = 0

        If PrcOne.Checked Then

            Dim NewNam As String = SurNam.Text.Trim
            If Not GenStrings.IsValid(NewNam) Then
                MsgBox("No Surface Name Designated", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If SurfaceExists(NewNam) Then
                MsgBox("Designated Surface Already Exists!", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If MakeSurface(FilNms, NewNam) Then MakCnt += 1

        Else

            ' Each file's surface takes the file's name in upper case, as an import would; a name
            ' already in the drawing skips that file.
            For Each FilNam As String In FilNms
                Dim NewNam As String = Path.GetFileNameWithoutExtension(FilNam).ToUpper
                If SurfaceExists(NewNam) Then
                    EchoString(ActEdt, "DS> Surface [" & NewNam & "] Already Exists, File Skipped", True)
                ElseIf MakeSurface(New List(Of String) From {FilNam}, NewNam) Then
                    MakCnt += 1
                End If
            Next

        End If

        EchoString(ActEdt, "DS> Multiple Process ... (" & MakCnt.ToString & ") Surfaces " & Now.Subtract(ProTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub FilAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilAdd.Click

        ' Every kind of file QuickCollect reads can be picked: clouds, grids and TINs.
        Dim FltLst As New List(Of String)
        FltLst.AddRange(CloudSupport.CldImportFilters)
        FltLst.AddRange(GridSupport.GrdImportFilters)
        FltLst.AddRange(TinSupport.TinImportFilters)

        Using OpnDia As New OpenFileDialog
            OpnDia.Filter = "All Point Data Files|" & GenSystem.ExtString(FltLst) & "|" & GenSystem.ExtFilters(FltLst)
            OpnDia.Multiselect = True
            OpnDia.Title = "Select Point Data Files"
            If OpnDia.ShowDialog() = DialogResult.OK Then
                For Each FilNam As String In OpnDia.FileNames
                    If Not FilLst.Items.Contains(FilNam) Then FilLst.Items.Add(FilNam)
                Next
            End If
        End Using

        Accept.Enabled = FilLst.Items.Count > 0

    End Sub

    Private Sub FilClr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilClr.Click

        FilLst.Items.Clear()
        Accept.Enabled = False

    End Sub

    Private Sub FilDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilDel.Click

        For ItmIdx As Integer = FilLst.Items.Count - 1 To 0 Step -1
            If FilLst.GetSelected(ItmIdx) Then FilLst.Items.RemoveAt(ItmIdx)
        Next
        Accept.Enabled = FilLst.Items.Count > 0

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "SurNam", SurNam.Text)
        RegPutValue("MapWorks", ObjKey, "PrcOne", PrcOne.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        SurNam.Text = RegGetValue("MapWorks", ObjKey, "SurNam", Path.GetFileNameWithoutExtension(ActDbs.Filename))
        PrcOne.Checked = RegGetValue("MapWorks", ObjKey, "PrcOne", True)
        PrcEac.Checked = Not PrcOne.Checked

    End Sub

    Private Sub PrcOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrcOne.CheckedChanged

        ' The name applies only to the one surface made from all the files.
        SurNam.Enabled = PrcOne.Checked
        NamLbl.Enabled = PrcOne.Checked

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub WinPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinPik.Click

        ' The dialog is hidden for picking and shown again whatever the prompts return.
        FormHide(ActEdt, Me, False)

        Dim LowRes As PromptPointResult = ActEdt.GetPoint(New PromptPointOptions(vbCrLf & "DS> First Corner:"))
        If LowRes.Status = PromptStatus.OK Then
            Dim CrnOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", LowRes.Value)
            Dim UprRes As PromptPointResult = ActEdt.GetCorner(CrnOpt)
            ' The window is replaced only when both corners are given.
            If UprRes.Status = PromptStatus.OK Then
                MapExt = New Extents3d
                MapExt.AddPoint(LowRes.Value)
                MapExt.AddPoint(UprRes.Value)
                WinSet = True
                WinChk.Checked = True
                WinStr.Text = "(" & MapExt.MinPoint.X.ToString("0.00") & "," & MapExt.MinPoint.Y.ToString("0.00") & ") (" &
                              MapExt.MaxPoint.X.ToString("0.00") & "," & MapExt.MaxPoint.Y.ToString("0.00") & ")"
            End If
        End If

        FormShow(ActEdt, Me, False)

    End Sub

End Class
