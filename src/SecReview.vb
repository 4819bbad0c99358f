' A form for browsing blocks whose names begin with the chosen alignment name and contain "+",
' previewing one at a time as a bitmap, and exporting them as drawing files or images. Load fills
' the alignment list and the sorted block list, then filters once; picking an alignment refills
' the section list, and selecting exactly one section renders it into DisBmp. IsInit is shared by
' all handlers and must be True while lists or selections change in bulk, so that preview
' rendering stays switched off. DisBmp is the one image that copy, save and close act on.
Imports System.IO
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports DotNetSupp

Public Class SecReview
    ''' <summary>
    ''' Starts True so that selection events raised while Load fills the lists are ignored until the
    ''' block list is ready.
    ''' </summary>
    Private IsInit As Boolean = True
    Private BlkLst As New List(Of String)
    Private DisBmp As Bitmap = Nothing
    Private ObjKey As String = "SecQuiRev"
    ''' <summary>
    ''' Keeps names that start with the alignment text and contain "+": for "Main", "Main+0100" and
    ''' "Mainline+5" pass, but "Main" and "Main-01" do not.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        If Not IsInit Then
            SecLst.Items.Clear()
            For Each BlkNam As String In BlkLst
                If BlkNam.StartsWith(AliLst.Text) AndAlso BlkNam.Contains("+") Then SecLst.Items.Add(BlkNam)
            Next
            ' Selecting the first entry fires the section handler, so the first section is
            ' previewed at once.
            If SecLst.Items.Count > 0 Then SecLst.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' IsInit is raised so that each SetSelected call does not start a preview render; with several
    ''' items selected the preview handler would skip them anyway.
    ''' </summary>
    Private Sub ConAll_Click(sender As Object, e As EventArgs) Handles ConAll.Click
        IsInit = True
        For Idx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetSelected(Idx, True)
        Next
        IsInit = False
    End Sub
    Private Sub ConNon_Click(sender As Object, e As EventArgs) Handles ConNon.Click
        IsInit = True
        For Idx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetSelected(Idx, False)
        Next
        IsInit = False
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the splitter width and the raw zoom text under this form's key so that Load can
        ' restore them next time.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomFac", ZomFac.Text)
        ' DisBmp is created in Load and replaced on each preview, so the form owns its last
        ' instance and must release it here.
        If DisBmp IsNot Nothing Then DisBmp.Dispose()
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' The current panel width is the default, so the first run keeps the designer layout.
        SplCon.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        ZomFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomFac", "1.0"))
        ' A blank bitmap the size of the picture box, so copy and save have an image before any
        ' section is previewed.
        DisBmp = New Bitmap(PicBox.Width, PicBox.Height)
        PicBox.Image = DisBmp
        ' The transaction is opened for the reads inside and disposed without a commit.
        Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' IsInit is still True here and BlkLst is still empty, so this selection does not
                ' filter; the explicit call at the end of Load does.
                Me.AliLst.SelectedIndex = 0
            End If
            BlkLst = SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False)
        End Using
        ' Lets the form see Escape before the focused control does, so KeyDown can close it.
        KeyPreview = True
        IsInit = False
        ' Sorting before the first filter keeps the section list in name order.
        BlkLst.Sort()
        AliLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    Private Sub SecLst_MouseClick(sender As Object, e As MouseEventArgs) Handles SecLst.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then ConMnu.Show()
    End Sub
    Private Sub SecLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SecLst.SelectedIndexChanged
        ' Previews only when exactly one section is selected; multiple or no selections leave the
        ' previous image in place.
        If Not IsInit AndAlso SecLst.SelectedItems.Count = 1 Then
            Using SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BlkTblId As ObjectId = SupExtDatabase.ActDbs.BlockTableId
                Dim BlkTbl As BlockTable = BlkTblId.GetObject(OpenMode.ForRead)
                Dim BlkTblRec As BlockTableRecord = BlkTbl.Item(SecLst.Text).GetObject(OpenMode.ForRead)
                ' Renders the block at the picture box size, scaled by the zoom text parsed as a
                ' double.
                Using ImaBmp As Bitmap = SupExtBlockRec.ImageCapture(BlkTblRec, PicBox.Width, PicBox.Height, GenStrings.ToDouble(ZomFac.Text))
                    Dim OldBmp As Bitmap = DisBmp
                    ' The capture is disposed by the Using block, so a clone is kept; the old
                    ' bitmap is disposed only after the picture box points to the new one.
                    DisBmp = DirectCast(ImaBmp.Clone, Bitmap)
                    PicBox.Image = DisBmp
                    If OldBmp IsNot Nothing Then OldBmp.Dispose()
                End Using
            End Using
        End If
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        Clipboard.SetImage(DisBmp)
    End Sub
    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click
        ' One selection opens a save dialog for a single drawing; any other count, including zero,
        ' opens a folder browser and writes one file per selected name.
        If SecLst.SelectedItems.Count = 1 Then
            Dim ExpDlg As New SaveFileDialog
            ExpDlg.Filter = "AutoCAD Drawing File (*.dwg)|*.dwg"
            ExpDlg.Title = "Create Drawing File"
            ExpDlg.FileName = SecLst.Text
            If ExpDlg.ShowDialog = DialogResult.OK Then
                Using Transaction As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim BlkTblId As ObjectId = SupExtDatabase.ActDbs.BlockTableId
                    Dim BlkTbl As BlockTable = BlkTblId.GetObject(OpenMode.ForWrite)
                    SupExtBlockRec.WriteToFile(Transaction.GetObject(BlkTbl.Item(SecLst.Text), OpenMode.ForWrite), ExpDlg.FileName, False)
                End Using
            End If
            ExpDlg.Dispose()
        Else
            Dim ExpDlg As New FolderBrowserDialog
            ExpDlg.Description = "Select Folder"
            ExpDlg.ShowNewFolderButton = False
            ' The folder browser starts in the active drawing's folder.
            ExpDlg.SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
            If ExpDlg.ShowDialog = DialogResult.OK Then
                Dim ExpPat As String = ExpDlg.SelectedPath
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", SecLst.SelectedItems.Count)
                For Each BlkNam As String In SecLst.SelectedItems
                    ' Each file is named after its block, e.g. "Main+0100" gives
                    ' "<folder>\Main+0100.dwg".
                    Dim ExpFil As String = ExpPat & "\" & BlkNam & ".dwg"
                    Using Transaction As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim BlkTblId As ObjectId = SupExtDatabase.ActDbs.BlockTableId
                        Dim BlkTbl As BlockTable = BlkTblId.GetObject(OpenMode.ForWrite)
                        SupExtBlockRec.WriteToFile(Transaction.GetObject(BlkTbl.Item(BlkNam), OpenMode.ForWrite), ExpFil, False)
                    End Using
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
            End If
            ExpDlg.Dispose()
        End If
    End Sub
    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ' A single selection saves the bitmap already on screen; several selections are rendered
        ' again into a multi-page TIFF named after the alignment.
        If SecLst.SelectedItems.Count = 1 Then
            Using ExpDlg As New SaveFileDialog
                ExpDlg.Filter = GenImage.ImageFilters
                ExpDlg.Title = "Create Image File"
                ExpDlg.FileName = SecLst.Text
                ExpDlg.DefaultExt = "png"
                If ExpDlg.ShowDialog = DialogResult.OK Then
                    Dim ExpFil As String = ExpDlg.FileName
                    ' The format comes from the extension of the file name, e.g.
                    ' "cut.png" gives "png".
                    DisBmp.Save(ExpFil, GenImage.FormatByExt(Path.GetExtension(ExpFil).TrimStart("."c)))
                End If
            End Using
        Else
            Using ExpDlg As New SaveFileDialog
                ExpDlg.Filter = "Tagged Image File (*.tif)|*.tif"
                ExpDlg.Title = "Create MultiPage Image File"
                ExpDlg.FileName = AliLst.Text
                If ExpDlg.ShowDialog = DialogResult.OK Then
                    Dim ExpFil As String = ExpDlg.FileName
                    Dim JpgEnc As System.Drawing.Imaging.ImageCodecInfo = Nothing
                    For Each EncDrv As System.Drawing.Imaging.ImageCodecInfo In System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders
                        ' The TIFF encoder is looked up by MIME type; the loop keeps the last
                        ' match.
                        If EncDrv.MimeType = "image/tiff" Then JpgEnc = EncDrv
                    Next
                    Dim MpgEnc As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.SaveFlag
                    Dim EncPrm As New System.Drawing.Imaging.EncoderParameters(1)
                    EncPrm.Param(0) = New System.Drawing.Imaging.EncoderParameter(MpgEnc, System.Drawing.Imaging.EncoderValue.MultiFrame)
                    Dim SecCnt As Integer = 0
                    Dim MpgBmp As Bitmap = Nothing
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", SecLst.SelectedItems.Count)
                    Using Transaction As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim BlkTblId As ObjectId = SupExtDatabase.ActDbs.BlockTableId
                        Dim BlkTbl As BlockTable = BlkTblId.GetObject(OpenMode.ForRead)
                        For Each BlkNam As String In SecLst.SelectedItems
                            BlkTblId = BlkTbl.Item(BlkNam)
                            Dim BlkTblRec As BlockTableRecord = BlkTblId.GetObject(OpenMode.ForRead)
                            Using ImaBmp As Bitmap = SupExtBlockRec.ImageCapture(BlkTblRec, PicBox.Width, PicBox.Height, GenStrings.ToDouble(ZomFac.Text))
                                ' The first frame is written with Save and MultiFrame; later
                                ' frames are appended with SaveAdd and FrameDimensionPage. The
                                ' clone keeps the first frame's bitmap alive after the capture is
                                ' disposed.
                                If SecCnt = 0 Then
                                    MpgBmp = DirectCast(ImaBmp.Clone, Bitmap)
                                    MpgBmp.Save(ExpFil, JpgEnc, EncPrm)
                                Else
                                    EncPrm.Param(0) = New System.Drawing.Imaging.EncoderParameter(MpgEnc, System.Drawing.Imaging.EncoderValue.FrameDimensionPage)
                                    Dim MpgSav As Bitmap = DirectCast(ImaBmp.Clone, Bitmap)
                                    MpgBmp.SaveAdd(MpgSav, EncPrm)
                                    MpgSav.Dispose()
                                End If
                                ' Runs after the frame is added. With three sections, index 0
                                ' saves, 1 and 2 append, and at index 2 the Flush closes the file
                                ' and the first bitmap is released.
                                If SecCnt = SecLst.SelectedItems.Count - 1 Then
                                    EncPrm.Param(0) = New System.Drawing.Imaging.EncoderParameter(MpgEnc, System.Drawing.Imaging.EncoderValue.Flush)
                                    MpgBmp.SaveAdd(EncPrm)
                                    MpgBmp.Dispose()
                                End If
                                SecCnt += 1
                            End Using
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        Transaction.Commit()
                    End Using
                End If
            End Using
        End If
    End Sub
    Private Sub ZomGen_Click(sender As Object, e As EventArgs) Handles ZomGen.Click
        ' Re-runs the preview so that a changed zoom factor takes effect; nothing happens unless
        ' exactly one section is selected.
        Me.SecLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub
End Class
