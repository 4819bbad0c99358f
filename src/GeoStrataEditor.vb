' A Windows form for editing a strata table that is kept in .cst files and shown in the PrcGrd
' grid. On load it reopens the file remembered in MapDefault.GeoCstFil, or starts a new table when
' that file is missing, and on closing it stores CurFil back there. Loading and saving go through
' GeoBoreSupport and keep CurFil and the window title in step. The other buttons hand the grid to
' shared helpers for clipboard, help, printing and export.
Imports DotNetSupp
Public Class GeoStrataEditor
    Private CurFil As String = ""
    Private ObjKey As String = "GeoStrEdt"
    Private TitStr As String = "MapWorks Strata Table Editor"
    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        Using Dlg As New OpenFileDialog
            Dlg.Filter = "Core Strata Table (*.cst)|*.cst"
            Dlg.Title = "Load Data File"
            Dlg.InitialDirectory = MapDefault.GenDatFol
            If Dlg.ShowDialog() = DialogResult.OK Then
                CurFil = Dlg.FileName
                Me.Text = TitStr + " [" + CurFil + "]"
                FileLoad(CurFil)
            End If
        End Using
    End Sub

    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        Using Dlg As New SaveFileDialog
            Dlg.Filter = "Core Strata Table (*.cst)|*.cst"
            Dlg.Title = "Create Data File"
            Dlg.FileName = CurFil
            ' The dialog asks before replacing an existing file, and it opens on the
            ' current file's name, so saving back to it also needs confirmation.
            Dlg.OverwritePrompt = True
            Dlg.InitialDirectory = MapDefault.GenDatFol
            If Dlg.ShowDialog() = DialogResult.OK Then
                ' DirectCast throws if the grid's DataSource is not a DataTable. CurFil and the
                ' title change only after the write returns.
                GeoBoreSupport.StrataTablePut(Dlg.FileName, DirectCast(PrcGrd.DataSource, System.Data.DataTable))
                CurFil = Dlg.FileName
                Me.Text = TitStr + " [" + CurFil + "]"
            End If
        End Using
    End Sub
    Private Sub HilCol_Click(sender As Object, e As EventArgs) Handles HilCol.Click
        Dim Dlg As New ColorDialog
        ' Nothing is stored when no cell is current. The colour is written as "R,G,B" text into
        ' the Highlight column of the current row, so orange (255,128,0) becomes "255,128,0".
        If Dlg.ShowDialog = DialogResult.OK AndAlso PrcGrd.CurrentCell IsNot Nothing Then
            PrcGrd.Item("Highlight", PrcGrd.CurrentCell.RowIndex).Value = Dlg.Color.R.ToString + "," + Dlg.Color.G.ToString + "," + Dlg.Color.B.ToString
        End If

    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Storing the last file here lets the next opening of the form reload it.
        MapDefault.GeoCstFil = CurFil
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        ' FileLoad replaces the whole title, so this prefix lasts only while no file has been
        ' loaded.
        If Not DEBUGGER.isattached Then Me.Text = "MapWorks " + Me.Text
        CurFil = MapDefault.GeoCstFil
        If IO.File.Exists(CurFil) Then
            FileLoad(CurFil)
        Else
            PrcGrd.DataSource = GeoBoreSupport.StrataTableNew
        End If

    End Sub
    Private Sub FileLoad(FilNam As String)
        Dim T0 As Date = Now
        ' DoEvents lets the status text appear before a possibly slow load starts.
        EchoString(ActEdt, "DS> Loading Previously Used Strata ... ", False) : GenSystem.DoEvents()
        PrcGrd.DataSource = GeoBoreSupport.StrataTableGet(FilNam)
        CurFil = FilNam
        Me.Text = TitStr + " [" + CurFil + "]"
        ' The elapsed time is shown to four decimals, such as "0.1250 Seconds".
        EchoString(ActEdt, "DS> Loading Previously Used Strata ... " + Now.Subtract(T0).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click
        GenDataGrid.Copy(PrcGrd)
    End Sub
    Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click
        GenDataGrid.Cut(PrcGrd)
    End Sub
    Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click
        GenDataGrid.Paste(PrcGrd)
    End Sub
    Private Sub TblNew_Click(sender As Object, e As EventArgs) Handles TblNew.Click
        ' The grid is cleared but CurFil is kept, so the next save dialog still opens on the old
        ' file's name.
        PrcGrd.DataSource = GeoBoreSupport.StrataTableNew
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As EventArgs) Handles TblPrt.Click
        SupExtDataGrid.SendToBrowser(PrcGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(PrcGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(PrcGrd, False)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(PrcGrd, False)
    End Sub
End Class
