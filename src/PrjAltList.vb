Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' This dialog lists survey points with their coordinates in an alternate coordinate system, and
''' moves the points whose alternate coordinates are edited to the matching drawing position.
''' </summary>
Public Class PrjAltList

    ''' <summary>
    ''' This key names both the registry section for saved settings and the help topic.
    ''' </summary>
    Private ObjKey As String = "PrjAltLst"
    ''' <summary>
    ''' The points listed; each grid row's Tag is its index here.
    ''' </summary>
    Private PntLst As New List(Of SurveyPoint)
    ''' <summary>
    ''' The rows whose alternate coordinates were edited since the last fill.
    ''' </summary>
    Private EdtRow As New List(Of Integer)
    ''' <summary>
    ''' True while the grid is being filled, so that filling is not taken for editing.
    ''' </summary>
    Private IsFill As Boolean = False

    ''' <summary>
    ''' Refills the grid: drawing coordinates, then the same location in the alternate system
    ''' (degrees to 8 decimals in a geographic system, units to 3 in a projected one).
    ''' </summary>
    Private Sub GridFill()

        IsFill = True
        PntGrd.Rows.Clear()
        EdtRow.Clear()

        Dim DwgCod As String = Project.DwgCodeGet
        Dim AltSys As String = SysNam.Text
        Dim AltVal As Boolean = Project.SystemDetails(AltSys).ValRes
        Dim AltFmt As String = IIf(Project.IsProjected(AltSys), "0.000", "0.00000000")

        For PntIdx As Integer = 0 To PntLst.Count - 1
            Dim SvyPnt As SurveyPoint = PntLst(PntIdx)
            Dim AltNorTxt As String = "", AltEasTxt As String = ""
            If AltVal Then
                Dim AltPnt As Point3d = Project.TransformPoint(DwgCod, AltSys, SvyPnt.Location)
                AltNorTxt = AltPnt.Y.ToString(AltFmt)
                AltEasTxt = AltPnt.X.ToString(AltFmt)
            End If
            Dim RowIdx As Integer = PntGrd.Rows.Add(New Object() {SvyPnt.Point, SvyPnt.RawDescription, SvyPnt.Northing.ToString("0.000"),
                                                                  SvyPnt.Easting.ToString("0.000"), SvyPnt.Elevation.ToString("0.000"), AltNorTxt, AltEasTxt})
            PntGrd.Rows(RowIdx).Tag = PntIdx
        Next

        PntUpd.Enabled = False
        IsFill = False

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "AltSys", SysNam.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        ' The alternate system starts as the one set for alternate coordinates (PrjAltSys).
        SysNam.Text = RegGetValue("MapWorks", ObjKey, "AltSys", RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys))
        SysNam_Validated(Nothing, Nothing)

    End Sub

    Private Sub PntExl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PntExl.Click

        GenDataGrid.SendToExcel(PntGrd, False)

    End Sub

    Private Sub PntGrd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles PntGrd.CellValueChanged

        If Not IsFill AndAlso e.RowIndex > -1 Then
            If Not EdtRow.Contains(e.RowIndex) Then EdtRow.Add(e.RowIndex)
            PntUpd.Enabled = True
        End If

    End Sub

    Private Sub PntSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PntSel.Click

        ' The dialog is hidden while points are selected and shown again whatever the result.
        FormHide(ActEdt, Me, False)

        Using SelTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            PntLst = Points.SelectPoints("")
            SelTrn.Commit()
        End Using

        FormShow(ActEdt, Me, False)
        GridFill()

    End Sub

    Private Sub PntUpd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PntUpd.Click

        Dim DwgCod As String = Project.DwgCodeGet
        Dim AltSys As String = SysNam.Text
        Dim UpdCnt As Integer = 0

        Using UpdTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            For Each RowIdx As Integer In EdtRow
                Dim SvyPnt As SurveyPoint = PntLst(CInt(PntGrd.Rows(RowIdx).Tag))
                ' The edited alternate position is taken back to the drawing system; the point
                ' keeps its elevation.
                Dim AltPnt As New Point3d(ToDouble(CStr(PntGrd.Item(AltEas.Index, RowIdx).Value)), ToDouble(CStr(PntGrd.Item(AltNor.Index, RowIdx).Value)), SvyPnt.Elevation)
                Dim NewLoc As Point3d = Project.TransformPoint(AltSys, DwgCod, AltPnt)
                SvyPnt.Location = New Point3d(NewLoc.X, NewLoc.Y, SvyPnt.Elevation)
                Points.Update(SvyPnt)
                ' Points given alternate fields by PrjAltUdp get those fields recomputed.
                Dim PntEnt As Entity = SvyPnt.ObjectId.GetObject(OpenMode.ForRead)
                If PntEnt.GetXDataForApplication("DSMW_UPDATE") IsNot Nothing Then AppCommand.ObjectUpdate(SvyPnt.ObjectId)
                UpdCnt += 1
            Next

            UpdTrn.Commit()

        End Using

        EchoString(ActEdt, "DS> Alternate Points Updated ... (" & UpdCnt.ToString & ")", True)
        GridFill()

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub SysNam_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysNam.Validated

        SysDes.Text = ""
        If SysNam.Text.Length > 0 Then
            Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(SysNam.Text)
            If PrjDat.ValRes Then SysDes.Text = Project.DisplayDescription(PrjDat)
        End If
        ' The alternate columns follow the system; unsaved edits are dropped.
        GridFill()

    End Sub

    Private Sub SysSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysSel.Click

        Dim SysCod As String = Project.SelectSystem(SysNam.Text)
        If GenStrings.IsValid(SysCod) Then
            SysNam.Text = SysCod
            SysNam_Validated(Nothing, Nothing)
        End If

    End Sub

End Class
