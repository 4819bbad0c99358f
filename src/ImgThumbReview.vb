Imports System.IO
Imports DotNetSupp

Imports IntelliCAD.ApplicationServices
Imports Application = IntelliCAD.ApplicationServices.Core.Application

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class ImgThumbReview

  '
  ' ############################################################################
  ' Private data structures
  ' ############################################################################
  '
  Private ObjKey As String = "ImgThmRev"

  ''' <summary>
  ''' Read once at construction, defaulting to C:\; MainForm_Load and FillGrid both rely on it.
  ''' </summary>
  Private LstFol As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstFol", "C:\")

  '
  ' Description:
  ' Get a file name
  '
  Private Sub FilGrd_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles FilGrd.CellClick

    ' Ignore the column header.
    '
    If e.RowIndex < 0 Then Exit Sub

    ' The Tag holds the full path set in FillGrid, while the grid cell holds only the thumbnail.
    Dim VecFil As String = FilGrd.Rows(e.RowIndex).Tag

    FilNam.Text = Path.GetFileName(VecFil)

    Dim ImgExt As GenImage.ImageInfo = GenImage.GetGeoInfo(VecFil)

    LatVal.Text = GenFormat.FmtLatitude(ImgExt.LatVal, 0)

    LonVal.Text = GenFormat.FmtLongitude(ImgExt.LngVal, 0)

    AltVal.Text = ImgExt.AltVal.ToString("0.000")

    AziVal.Text = GenFormat.FmtDmsAng(ImgExt.VueDir, 0)

    DisVal.Text = ImgExt.VueDis.ToString("0.000")

    ' DwgCod is emptied when a document is about to be destroyed, which skips all drawing work
    ' here.
    If GenStrings.IsValid(DwgCod.Text) Then

      Using tr As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()

        Dim LL84 As New Point3d(ImgExt.LngVal, ImgExt.LatVal, ImgExt.AltVal)

        ' A point of zero longitude, latitude and altitude is taken as no position, so nothing is
        ' projected or drawn.
        If Not LL84.Equals(Point3d.Origin) Then

          ' For an LL84 drawing no projection, zoom or marker is done; only the labels above are
          ' filled.
          If DwgCod.Text <> "LL84" Then

            Dim XYZ As Point3d = Project.FromLatLon(LL84, -1)

            If ZomOpt.Checked Then

              ' Capture and echo.
              '
              SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Zooming to (" & SupExtPoint3d.ToStringXYZ(XYZ, "") & ")", True)

              ' Zoom to center point.
              '
              SupExtEditor.ZoomCenter(SupExtEditor.ActEdt(), XYZ, 0D)

              ' Activate the IntelliCAD graphics window.
              '
              AppActivate(SupExtEditor.Caption(SupExtEditor.ActEdt()))

              ' Refresh graphics screen.
              '
              SupExtEditor.DrawClear(SupExtEditor.ActEdt())

              ' Draw marker.
              '
              SupExtEditor.DrawPointer(SupExtEditor.ActEdt(), XYZ, ImgExt.VueDir, 24)

              ' Activate the IntelliCAD graphics window.
              '
              AppActivate(SupExtEditor.Caption(SupExtEditor.ActEdt()))

            End If

          End If

        End If

        tr.Commit()

      End Using

    End If

  End Sub

  '
  ' Description:
  ' Get a new symbol folder from the user
  '
  Private Sub FolSel_Click(sender As Object, e As EventArgs) Handles FolSel.Click

    ' The folder dialog is shown only while a document is open.
    If Application.DocumentManager.Count > 0 Then

      Using dlgBrw As New FolderBrowserDialog

        dlgBrw.Description = "Select Image Folder"

        dlgBrw.ShowNewFolderButton = True

        ' Default to the locally saved.
        '
        If GenStrings.IsValid(LstFol) Then dlgBrw.SelectedPath = LstFol

        ' On cancel the folder, the registry value and the grid stay as they were.
        If dlgBrw.ShowDialog() = Windows.Forms.DialogResult.OK Then

          LstFol = dlgBrw.SelectedPath

          ' The folder is saved now as well as in HandleDestroyed.
          GenRegistry.RegPutValue("MapWorks", ObjKey, "LstFol", LstFol)

          ' Show in label box.
          '
          StaLab.Text = LstFol

          ' Fill the thumbnail grid.
          '
          FillGrid()

        End If

      End Using

    End If

  End Sub

  '
  ' Description:
  ' Toggle the property grid display
  '
  Private Sub ImgInf_CheckedChanged(sender As Object, e As EventArgs) Handles ImgInf.CheckedChanged

    ' Toggle the visibility.
    '
    InfLyo.Visible = ImgInf.Checked

  End Sub

  '
  ' Description:
  '
  Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

    ' Thumbnail width follows StaStr, so every resize reloads and rescales every image in the
    ' folder.
    FillGrid()

  End Sub

  '
  ' Description:
  ' Save the settings prior to close.
  '
  Private Sub MainForm_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed

    ' These keys are read back in MainForm_Load and at construction.
    GenRegistry.RegPutValue("MapWorks", ObjKey, "LstFol", LstFol)

    GenRegistry.RegPutValue("MapWorks", ObjKey, "ImgInf", ImgInf.Checked)

    GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomOpt", ZomOpt.Checked)

  End Sub

  '
  ' Description:
  ' Detach the document events added in MainForm_Load, which runs only once.
  '
  Private Sub MainForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    RemoveHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated

    RemoveHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated

    RemoveHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed

  End Sub

  '
  ' Description:
  '
  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    ' Set the AutoCAD theme.
    '
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

    ' Last used value.
    '
    ImgInf.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ImgInf", True)

    ' Last used value for zoom on change.
    '
    ZomOpt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomOpt", True)

    ' Show information.
    '
    InfLyo.Visible = ImgInf.Checked

    ' If set..
    '
    If GenStrings.IsValid(LstFol) Then

      ' And exists let's show the files.
      '
      If Directory.Exists(LstFol) Then

        StaLab.Text = LstFol

        ' Show the images in the grid.
        '
        FillGrid()

      Else

        ' The grid stays empty until a folder that exists is picked.
        StaLab.Text = "Symbol Folder Doesn't Exist!"

      End If

    End If

    ' Current, created, destroy.
    '
    AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated

    AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated

    AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed

    ' Run them now for initial setup.
    '
    DocCreated(Nothing, Nothing)

    ' Both handlers ignore their arguments, so Nothing is passed to run them once at load.
    DocActivated(Nothing, Nothing)

    ' From MECH.LSP
    '
    DwgCod.Text = Project.DwgCodeGet()

  End Sub

  '
  ' Description:
  '
  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

    If Application.DocumentManager.Count > 0 Then SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

  End Sub

  '
  ' Description:
  ' Document became active
  '
  Private Sub DocActivated(sender As Object, e As DocumentCollectionEventArgs)

    ' From MECH.LSP
    '
    DwgCod.Text = Project.DwgCodeGet()

    ' Clear the markers.
    '
    SupExtEditor.DrawClear(SupExtEditor.ActEdt())

  End Sub

  '
  ' Description:
  ' Document created.
  '
  Private Sub DocCreated(sender As Object, e As DocumentCollectionEventArgs)

    ' From MECH.LSP
    '
    DwgCod.Text = Project.DwgCodeGet()

    ' Clear the markers.
    '
    SupExtEditor.DrawClear(SupExtEditor.ActEdt())

  End Sub

  '
  ' Description:
  '
  Private Sub DocToBeDestroyed(sender As Object, e As DocumentCollectionEventArgs)

    ' Clear the markers.
    '
    SupExtEditor.DrawClear(SupExtEditor.ActEdt())

    ' Reset coordinate system code.
    '
    DwgCod.Text = ""

  End Sub

  '
  ' Description:
  ' Fill the grid with thumbnail images
  '
  Private Sub FillGrid()

    ' Nothing to show without the folder.
    '
    If Not Directory.Exists(LstFol) Then Exit Sub

    ' Take care of fill and client widths.
    '
    Dim NewWid As Single = StaStr.Width - 25

    ' Get the files.
    '
    Dim FilArr As String() = Directory.GetFiles(LstFol, "*.jpg")

    ' Create the list.
    '
    Dim FilLst As New List(Of String)(FilArr)

    ' Sort the list.
    '
    FilLst.Sort()

    ' Handling large grids.
    '
    FilGrd.SuspendLayout()

    ' Rows are cleared before filling, so reloading the same folder never duplicates rows.
    FilGrd.Rows.Clear()

    If FilLst.Count > 0 Then

      For Each VecFil As String In FilLst

        Dim VecImg As Image = Image.FromFile(VecFil)

        ' Height keeps the aspect ratio; with StaStr 230 wide, NewWid is 205, so a 4000 x 3000
        ' photo gives 205 * 3000 / 4000 = 153.75, stored as 154.
        Dim NewHei As Integer = NewWid * VecImg.Height / VecImg.Width

        Dim imgBmp As Bitmap = CType(VecImg.GetThumbnailImage(NewWid, NewHei, Nothing, Nothing), Bitmap)

        VecImg.Dispose()

        Dim rowIdx As Integer = FilGrd.Rows.Add(imgBmp)

        FilGrd.Rows(rowIdx).Tag = VecFil

        ' Rows are appended and AllowUserToAddRows is False, so the last row is the one just
        ' added; 1.05 adds a 5% margin, e.g. 154 becomes 162.
        FilGrd.Rows(FilGrd.RowCount - 1).Height = imgBmp.Height * 1.05

      Next

    End If

    ' Turn off the focus.
    '
    FilGrd.CurrentCell = Nothing

    ' Handling large grids.
    '
    FilGrd.ResumeLayout()

    FilGrd.AutoResizeColumns()

  End Sub

End Class
