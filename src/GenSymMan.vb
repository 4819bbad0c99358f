Imports DotNetSupp
Imports TorneTix.SupExtEditor
Imports IntelliCAD.ApplicationServices.Core

Public Class GenSymMan

#Region "Private Fields"
    
    ''' <summary>
    ''' Starts True so that FillGrid, and the folder-list handler, do nothing until MainForm_Load
    ''' finishes. Setting SclFac.Text during load can raise SclFac_SelectedIndexChanged, which calls
    ''' FillGrid. FillList also sets this flag while it rebuilds the list.
    ''' </summary>
    Private IsInit As Boolean = True

    Private ObjKey As String = "GenSymMan"
    ''' <summary>
    ''' Read from the registry once, when the form is created, with an empty default. FolSel_Click
    ''' replaces it and writes it back. FillList, FillGrid and WebLod_Click all build paths from it.
    ''' </summary>
    Private SymFol As String = CType(GenRegistry.RegGetValue("MapWorks", "AppGenSet", "SymFol", ""), String)

#End Region

#Region "Public Events"
    
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only a double-click on the picture column inserts a symbol. The drawing's full path comes
    ''' from the Tag of the name cell in column 1, which FillGrid sets.
    ''' </summary>
    Private Sub FilGrd_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FilGrd.CellContentDoubleClick
        If Application.DocumentManager.Count = 0 Then Exit Sub
        If e.ColumnIndex = 0 Then
            Try
                AppActivate(Caption(ActEdt))
                Dim tStr As String = FilGrd(1, e.RowIndex).Tag.ToString
                ' For IntelliCAD, backslashes become forward slashes and the command ends with a
                ' space. Other products get the path between carriage returns. Any failure,
                ' including AppActivate, is reported as a focus error.
                If ProductType(ActEdt) = ProductEnum.IntelliCAD Then
                    tStr = tStr.Replace("\", "/")
                    SendCommand(ActEdt, "_-Insert " & tStr & " ", False, True, True)
                Else
                    SendCommand(ActEdt, "_-Insert" & ChrW(13) & tStr & ChrW(13), False, True, True)
                End If
            Catch ex As Exception
                EchoString(ActEdt, "DS> Unable To Set Focus to CAD Engine !!!", True)
            End Try
        End If
    End Sub

    Private Sub FolLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolLst.SelectedIndexChanged
        If Application.DocumentManager.Count = 0 Then Exit Sub
        If IsInit = True Then Exit Sub
        FillGrid()
    End Sub

    Private Sub FolSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolSel.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub
        Using frm As New FolderBrowserDialog
            frm.Description = "Select Symbol Folder"
            frm.ShowNewFolderButton = True
            ' The dialog opens at the saved folder only when one has been stored.
            If GenStrings.IsValid(SymFol) Then frm.SelectedPath = SymFol
            If frm.ShowDialog = DialogResult.OK Then
                SymFol = frm.SelectedPath
                GenRegistry.RegPutValue("MapWorks", "AppGenSet", "SymFol", SymFol)
                StaLab.Text = SymFol
                WebLod.Enabled = True
                ' FillList leaves IsInit False. Setting SelectedIndex to 0 then raises
                ' FolLst_SelectedIndexChanged, which refills the grid for the first subfolder.
                FillList()
                If FolLst.Items.Count > 0 Then
                    FolLst.SelectedIndex = 0
                    SymInf.Enabled = True
                End If
            End If
        End Using
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        ' The stored scale factor defaults to "0.3" when none has been saved.
        SclFac.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "SclFac", "0.3"), String)

        If GenStrings.IsValid(SymFol) Then
            If IO.Directory.Exists(SymFol) Then
                StaLab.Text = SymFol
                WebLod.Enabled = True
                FillList()
                If FolLst.Items.Count > 0 Then
                    FolLst.SelectedIndex = 0
                    SymInf.Enabled = True
                End If
                ' With no subfolders, FolLst.Text is empty. FillGrid then lists the drawings found
                ' directly in the symbol folder.
                FillGrid()
            Else
                StaLab.Text = "Symbol Folder Doesn't Exist!"
            End If
        Else
            StaLab.Text = "Use System Settings to set symbol folder!"
        End If
        IsInit = False
    End Sub

    Private Sub SclFac_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SclFac.SelectedIndexChanged
        ' The scale is saved before the open-document check, so the setting persists even when no
        ' drawing is open.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)
        If Application.DocumentManager.Count = 0 Then Exit Sub
        FillGrid()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SymInf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymInf.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub
        If FilGrd.CurrentCell Is Nothing Then Exit Sub
        ' Shows details of the drawing in the current row, using the path stored in the name
        ' cell's Tag.
        MsgBox(DwgInformation(CType(FilGrd(1, FilGrd.CurrentCell.RowIndex).Tag, String)), MsgBoxStyle.OkOnly, "Drawing Properties")
    End Sub

    Private Sub WebLod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebLod.Click
        If Application.DocumentManager.Count = 0 Then Exit Sub
        If Not IO.Directory.Exists(SymFol) Then
            MsgBox("Select Symbol Folder First", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If

        Const WebFol As String = "https://www.samplesite.example/patches/"
        Const ZipFil As String = "symbols.zip"
        ' Cancelling here stops before anything is downloaded. Extraction overwrites files with
        ' the same names in the symbol folder.
        If MsgBox("Download Sample Symbol Library?" & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & "The drawing files will be extracted to the target" & ChrW(13) & ChrW(10) & "folders, replacing existing files of the same name!", MsgBoxStyle.OkCancel, "MapWorks Symbols") <> MsgBoxResult.Ok Then Exit Sub

        Dim WebFil As String = WebFol & ZipFil
        Dim AppFil As String = IO.Path.GetTempPath & ZipFil
        ' Any leftover copy of the archive in the temp folder is removed before downloading.
        IO.File.Delete(AppFil)
        ' Both echoed timings are measured from this single start. The extraction figure therefore
        ' includes the download time.
        Dim TicBeg As Date = Now
        EchoString(ActEdt, "DS> Downloading Library ... ", False)
        GenSystem.DoEvents()
        Try
            My.Computer.Network.DownloadFile(WebFil, AppFil)
        Catch ex As Exception
            EchoString(ActEdt, "DS> Unable To Download Library !!!", True)
            Exit Sub
        End Try
        EchoString(ActEdt, "DS> Downloading Library ... " & Now.Subtract(TicBeg).TotalSeconds.ToString("0.000 Seconds"), True)
        GenSystem.DoEvents()

        ' Extraction, cleanup and the list refresh run only when the downloaded archive is
        ' present.
        If IO.File.Exists(AppFil) Then
            EchoString(ActEdt, "DS> Extracting Library ... ", False)
            GenSystem.DoEvents()
            GenCompression.DecompressZip(AppFil, SymFol)
            IO.File.Delete(AppFil)
            EchoString(ActEdt, "DS> Extracting Library ... " & Now.Subtract(TicBeg).TotalSeconds.ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
            FillList()
            If FolLst.Items.Count > 0 Then
                FolLst.SelectedIndex = 0
                SymInf.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region "Private Methods"

    Private Sub FillGrid()
        If IsInit Then Exit Sub
        ' The scale is parsed from the combo box text, for example "0.3" becomes 0.3, and is
        ' passed to DwgBitmap for every file. Text that cannot be parsed raises an exception here.
        Dim SclVal As Single = CType(SclFac.Text, Single)
        Dim DwgLst As String() = IO.Directory.GetFiles(SymFol & "\" & FolLst.Text, "*.dwg")
        FilGrd.SuspendLayout()
        ' Each old row's bitmap is disposed before the rows are cleared, so its image resources
        ' are released. The new-row placeholder is skipped.
        For Each Row As DataGridViewRow In FilGrd.Rows
            If Row.IsNewRow Then Continue For
            Dim OldBmp As Image = TryCast(Row.Cells(0).Value, Image)
            If OldBmp IsNot Nothing Then OldBmp.Dispose()
        Next
        FilGrd.Rows.Clear()
        If DwgLst.Length > 0 Then
            For Each Fil As String In DwgLst
                Dim BmpMap As Bitmap = DwgBitmap(Fil, SclVal)
                FilGrd.Rows.Add(BmpMap, IO.Path.GetFileNameWithoutExtension(Fil))
                ' The full path is kept in the Tag, because the visible cell shows only the file
                ' name without its extension.
                FilGrd.Item(1, FilGrd.RowCount - 1).Tag = Fil
                If BmpMap Is Nothing Then Continue For
                ' Rows with no bitmap keep the default height. Otherwise the row is 15% taller
                ' than the image, so a 100-pixel bitmap gets a 115-pixel row.
                FilGrd.Rows(FilGrd.RowCount - 1).Height = CInt(BmpMap.Height * 1.15)
            Next
        End If
        FilGrd.ResumeLayout()
        FilGrd.AutoResizeColumns()
    End Sub

    Private Sub FillList()
        ' IsInit is raised while the items are cleared and re-added, so the resulting selection
        ' changes do not call FillGrid against a half-built list. Only folder names are added, and
        ' FillGrid joins each name back onto SymFol.
        IsInit = True
        FolLst.Items.Clear()
        Dim FilLst As String() = IO.Directory.GetDirectories(SymFol, "*.*")
        For Each LstFil As String In FilLst
            FolLst.Items.Add(IO.Path.GetFileName(LstFil))
        Next
        IsInit = False
    End Sub

#End Region

End Class
