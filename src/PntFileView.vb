Imports DotNetSupp

''' <summary>
''' Shows the points of a point file in a grid (point, northing, easting, elevation, description)
''' without touching the drawing; the grid can be copied, saved or sent to Excel.
''' </summary>
Public Class PntFileView

    Private ObjKey As String = "PntFilVue"

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Reads the named file through the project's point file reader; an unreadable file leaves
    ''' the grid empty.
    ''' </summary>
    Private Sub FilNam_TextChanged(sender As Object, e As EventArgs) Handles FilNam.TextChanged
        WrkGrd.Rows.Clear()
        WrkGrd.Columns.Clear()
        Dim PntLst As New List(Of SurveyPoint)
        If IO.File.Exists(FilNam.Text) Then PntLst = PointSupport.PntFileRead(FilNam.Text)
        Points.FillGrid(WrkGrd, PntLst)
        CntLab.Text = "Points: " & PntLst.Count.ToString
        If IO.File.Exists(FilNam.Text) AndAlso PntLst.Count = 0 Then
            MsgBox("No Points Read From File", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Using FilDlg As New OpenFileDialog
            FilDlg.Filter = GenSystem.ExtFilters(PointSupport.PntImportFilters())
            FilDlg.Title = "Select Point File"
            If FilDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                FilNam.Text = FilDlg.FileName
            End If
        End Using
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        KeyPreview = True
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(WrkGrd)
    End Sub

End Class
