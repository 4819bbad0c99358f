<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurReview
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SurReview))
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.FolFrm = New System.Windows.Forms.GroupBox
		Me.DirTre = New System.Windows.Forms.TreeView
		Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
		Me.Cancel = New System.Windows.Forms.Button
		Me.Help = New System.Windows.Forms.Button
		Me.DatFrm = New System.Windows.Forms.GroupBox
		Me.ResGrd = New System.Windows.Forms.DataGridView
		Me._Field = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me._Value = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.TooBar = New System.Windows.Forms.ToolStrip
		Me.TbrCpy = New System.Windows.Forms.ToolStripButton
		Me.TbrSav = New System.Windows.Forms.ToolStripButton
		Me.TbrPrt = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.TbrTbl = New System.Windows.Forms.ToolStripButton
		Me.TbrExl = New System.Windows.Forms.ToolStripButton
		Me.TbrWrd = New System.Windows.Forms.ToolStripButton
		Me.FilFrm = New System.Windows.Forms.GroupBox
		Me.FilLst = New System.Windows.Forms.DataGridView
		Me._Name = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me._Size = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me._Modified = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me._Type = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.ProBar = New System.Windows.Forms.ProgressBar
		Me.TypFrm = New System.Windows.Forms.GroupBox
		Me.TypGrd = New System.Windows.Forms.RadioButton
		Me.TypTin = New System.Windows.Forms.RadioButton
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.HdrOnl = New System.Windows.Forms.CheckBox
		Me.CmdFrm = New System.Windows.Forms.GroupBox
		Me.ExtSho = New System.Windows.Forms.Button
		Me.ExtZom = New System.Windows.Forms.Button
		Me.ExtDrw = New System.Windows.Forms.Button
		Me.CpyClp = New System.Windows.Forms.Button
		Me.SplCon = New System.Windows.Forms.SplitContainer
		Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel
		Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
		Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
		Me.TypLyo = New System.Windows.Forms.TableLayoutPanel
		Me.ComLyo = New System.Windows.Forms.TableLayoutPanel
		Me.FolFrm.SuspendLayout()
		Me.DatFrm.SuspendLayout()
		Me.TooBar.SuspendLayout()
		Me.FilFrm.SuspendLayout()
		Me.TypFrm.SuspendLayout()
		Me.Frame6.SuspendLayout()
		Me.CmdFrm.SuspendLayout()
		Me.SplCon.Panel1.SuspendLayout()
		Me.SplCon.Panel2.SuspendLayout()
		Me.SplCon.SuspendLayout()
		Me.RgtLyo.SuspendLayout()
		Me.FrmLyo.SuspendLayout()
		Me.BtnLyo.SuspendLayout()
		Me.TypLyo.SuspendLayout()
		Me.ComLyo.SuspendLayout()
		Me.SuspendLayout()
		'
		'FolFrm
		'
		Me.FolFrm.Controls.Add(Me.DirTre)
		Me.FolFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FolFrm.Location = New System.Drawing.Point(0, 0)
		Me.FolFrm.Name = "FolFrm"
		Me.FolFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
		Me.FolFrm.Size = New System.Drawing.Size(220, 522)
		Me.FolFrm.Text = "Select Folder"
		'
		'DirTre
		'
		Me.DirTre.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DirTre.HideSelection = False
		Me.DirTre.ImageIndex = 0
		Me.DirTre.ImageList = Me.ImgLst
		Me.DirTre.Location = New System.Drawing.Point(9, 19)
		Me.DirTre.Name = "DirTre"
		Me.DirTre.SelectedImageIndex = 0
		Me.DirTre.Size = New System.Drawing.Size(202, 494)
		'
		'ImgLst
		'
		Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImgLst.TransparentColor = System.Drawing.Color.White
		Me.ImgLst.Images.SetKeyName(0, "mycomputer.bmp")
		Me.ImgLst.Images.SetKeyName(1, "drivestandard.bmp")
		Me.ImgLst.Images.SetKeyName(2, "drivecdrom.bmp")
		Me.ImgLst.Images.SetKeyName(3, "drivenetwork.bmp")
		Me.ImgLst.Images.SetKeyName(4, "driveremove.bmp")
		Me.ImgLst.Images.SetKeyName(5, "folderc.bmp")
		Me.ImgLst.Images.SetKeyName(6, "entirenet.bmp")
		'
		'Cancel
		'
		Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Cancel.Location = New System.Drawing.Point(3, 3)
		Me.Cancel.Name = "Cancel"
		Me.Cancel.Size = New System.Drawing.Size(96, 28)
		Me.Cancel.Text = "Exit"
		'
		'Help
		'
		Me.Help.Location = New System.Drawing.Point(105, 3)
		Me.Help.Name = "Help"
		Me.Help.Size = New System.Drawing.Size(96, 28)
		Me.Help.Text = "Help ..."
		'
		'DatFrm
		'
		Me.DatFrm.Controls.Add(Me.ResGrd)
		Me.DatFrm.Controls.Add(Me.TooBar)
		Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DatFrm.Location = New System.Drawing.Point(189, 254)
		Me.DatFrm.Name = "DatFrm"
		Me.DatFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
		Me.RgtLyo.SetRowSpan(Me.DatFrm, 3)
		Me.DatFrm.Size = New System.Drawing.Size(320, 265)
		Me.DatFrm.Text = "File Data"
		'
		'ResGrd
		'
		Me.ResGrd.AllowUserToAddRows = False
		Me.ResGrd.AllowUserToDeleteRows = False
		Me.ResGrd.AllowUserToResizeRows = False
		Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._Field, Me._Value})
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle5
		Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.ResGrd.Location = New System.Drawing.Point(9, 45)
		Me.ResGrd.Name = "ResGrd"
		Me.ResGrd.RowHeadersVisible = False
		Me.ResGrd.RowTemplate.Height = 18
		Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.ResGrd.Size = New System.Drawing.Size(302, 211)
		'
		'_Field
		'
		Me._Field.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me._Field.DefaultCellStyle = DataGridViewCellStyle6
		Me._Field.HeaderText = "Field"
		Me._Field.Name = "_Field"
		Me._Field.ReadOnly = True
		Me._Field.Width = 54
		'
		'_Value
		'
		Me._Value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me._Value.HeaderText = "Value"
		Me._Value.Name = "_Value"
		Me._Value.ReadOnly = True
		'
		'TooBar
		'
		Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.ToolStripSeparator4, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
		Me.TooBar.Location = New System.Drawing.Point(9, 19)
		Me.TooBar.Name = "TooBar"
		Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
		Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.TooBar.Size = New System.Drawing.Size(302, 26)
		'
		'TbrCpy
		'
		Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
		Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrCpy.Name = "TbrCpy"
		Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
		Me.TbrCpy.Tag = "COPY"
		Me.TbrCpy.Text = "Copy"
		'
		'TbrSav
		'
		Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
		Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrSav.Name = "TbrSav"
		Me.TbrSav.Size = New System.Drawing.Size(23, 20)
		Me.TbrSav.Tag = "SAVE"
		Me.TbrSav.Text = "Save"
		'
		'TbrPrt
		'
		Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrPrt.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
		Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrPrt.Name = "TbrPrt"
		Me.TbrPrt.Size = New System.Drawing.Size(23, 20)
		Me.TbrPrt.Tag = "PRINT"
		Me.TbrPrt.Text = "Display in Browser"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
		'
		'TbrTbl
		'
		Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrTbl.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
		Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrTbl.Name = "TbrTbl"
		Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
		Me.TbrTbl.Tag = "CAD"
		Me.TbrTbl.Text = "Send to CAD"
		'
		'TbrExl
		'
		Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
		Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrExl.Name = "TbrExl"
		Me.TbrExl.Size = New System.Drawing.Size(23, 20)
		Me.TbrExl.Tag = "EXCEL"
		Me.TbrExl.Text = "Send to Excel"
		'
		'TbrWrd
		'
		Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.TbrWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
		Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.TbrWrd.Name = "TbrWrd"
		Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
		Me.TbrWrd.Tag = "WORD"
		Me.TbrWrd.Text = "Send to Word"
		'
		'FilFrm
		'
		Me.RgtLyo.SetColumnSpan(Me.FilFrm, 2)
		Me.FilFrm.Controls.Add(Me.FilLst)
		Me.FilFrm.Controls.Add(Me.ProBar)
		Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FilFrm.Location = New System.Drawing.Point(3, 3)
		Me.FilFrm.Name = "FilFrm"
		Me.FilFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
		Me.FilFrm.Size = New System.Drawing.Size(506, 245)
		Me.FilFrm.Text = "Files"
		'
		'FilLst
		'
		Me.FilLst.AllowUserToAddRows = False
		Me.FilLst.AllowUserToDeleteRows = False
		Me.FilLst.AllowUserToResizeRows = False
		Me.FilLst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.FilLst.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.FilLst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.FilLst.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._Name, Me._Size, Me._Modified, Me._Type})
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.FilLst.DefaultCellStyle = DataGridViewCellStyle2
		Me.FilLst.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FilLst.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.FilLst.Location = New System.Drawing.Point(9, 19)
		Me.FilLst.MultiSelect = False
		Me.FilLst.Name = "FilLst"
		Me.FilLst.RowHeadersVisible = False
		Me.FilLst.RowTemplate.Height = 18
		Me.FilLst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.FilLst.Size = New System.Drawing.Size(488, 205)
		'
		'_Name
		'
		Me._Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		Me._Name.HeaderText = "Name"
		Me._Name.Name = "_Name"
		Me._Name.ReadOnly = True
		Me._Name.Width = 60
		'
		'_Size
		'
		Me._Size.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		Me._Size.DefaultCellStyle = DataGridViewCellStyle3
		Me._Size.HeaderText = "Size"
		Me._Size.Name = "_Size"
		Me._Size.ReadOnly = True
		Me._Size.Width = 52
		'
		'_Modified
		'
		Me._Modified.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		Me._Modified.DefaultCellStyle = DataGridViewCellStyle7
		Me._Modified.HeaderText = "Modified"
		Me._Modified.Name = "_Modified"
		Me._Modified.ReadOnly = True
		Me._Modified.Width = 72
		'
		'_Type
		'
		Me._Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me._Type.HeaderText = "Type"
		Me._Type.Name = "_Type"
		Me._Type.ReadOnly = True
		'
		'ProBar
		'
		Me.ProBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ProBar.Location = New System.Drawing.Point(9, 224)
		Me.ProBar.Name = "ProBar"
		Me.ProBar.Size = New System.Drawing.Size(488, 12)
		'
		'TypFrm
		'
		Me.TypFrm.AutoSize = True
		Me.TypFrm.Controls.Add(Me.TypLyo)
		Me.TypFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TypFrm.Location = New System.Drawing.Point(3, 254)
		Me.TypFrm.Name = "TypFrm"
		Me.TypFrm.Size = New System.Drawing.Size(180, 42)
		Me.TypFrm.Text = "Surface Type"
		'
		'TypGrd
		'
		Me.TypGrd.AutoCheck = False
		Me.TypGrd.AutoSize = True
		Me.TypGrd.Location = New System.Drawing.Point(3, 3)
		Me.TypGrd.Name = "TypGrd"
		Me.TypGrd.Size = New System.Drawing.Size(44, 17)
		Me.TypGrd.Text = "Grid"
		'
		'TypTin
		'
		Me.TypTin.AutoCheck = False
		Me.TypTin.AutoSize = True
		Me.TypTin.Location = New System.Drawing.Point(53, 3)
		Me.TypTin.Name = "TypTin"
		Me.TypTin.Size = New System.Drawing.Size(43, 17)
		Me.TypTin.Text = "TIN"
		'
		'Frame6
		'
		Me.Frame6.Controls.Add(Me.HdrOnl)
		Me.Frame6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Frame6.Location = New System.Drawing.Point(3, 302)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Size = New System.Drawing.Size(180, 45)
		Me.Frame6.Text = "Options"
		'
		'HdrOnl
		'
		Me.HdrOnl.AutoSize = True
		Me.HdrOnl.Checked = True
		Me.HdrOnl.CheckState = System.Windows.Forms.CheckState.Checked
		Me.HdrOnl.Location = New System.Drawing.Point(10, 20)
		Me.HdrOnl.Name = "HdrOnl"
		Me.HdrOnl.Size = New System.Drawing.Size(133, 17)
		Me.HdrOnl.Text = "Read File Header Only"
		'
		'CmdFrm
		'
		Me.CmdFrm.AutoSize = True
		Me.CmdFrm.Controls.Add(Me.ComLyo)
		Me.CmdFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CmdFrm.Location = New System.Drawing.Point(3, 353)
		Me.CmdFrm.Name = "CmdFrm"
		Me.CmdFrm.Size = New System.Drawing.Size(180, 166)
		Me.CmdFrm.Text = "Commands"
		'
		'ExtSho
		'
		Me.ExtSho.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ExtSho.AutoSize = True
		Me.ExtSho.Location = New System.Drawing.Point(3, 33)
		Me.ExtSho.Name = "ExtSho"
		Me.ExtSho.Size = New System.Drawing.Size(168, 24)
		Me.ExtSho.Text = "Show Extents"
		'
		'ExtZom
		'
		Me.ExtZom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ExtZom.AutoSize = True
		Me.ExtZom.Location = New System.Drawing.Point(3, 3)
		Me.ExtZom.Name = "ExtZom"
		Me.ExtZom.Size = New System.Drawing.Size(168, 24)
		Me.ExtZom.Text = "Zoom Extents"
		'
		'ExtDrw
		'
		Me.ExtDrw.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ExtDrw.AutoSize = True
		Me.ExtDrw.Location = New System.Drawing.Point(3, 63)
		Me.ExtDrw.Name = "ExtDrw"
		Me.ExtDrw.Size = New System.Drawing.Size(168, 24)
		Me.ExtDrw.Text = "Draw/Label Extents"
		'
		'CpyClp
		'
		Me.CpyClp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CpyClp.AutoSize = True
		Me.CpyClp.Location = New System.Drawing.Point(3, 93)
		Me.CpyClp.Name = "CpyClp"
		Me.CpyClp.Size = New System.Drawing.Size(168, 24)
		Me.CpyClp.Text = "Copy File Name to Clipboard"
		'
		'SplCon
		'
		Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.SplCon.Location = New System.Drawing.Point(3, 3)
		Me.SplCon.Name = "SplCon"
		'
		'SplCon.Panel1
		'
		Me.SplCon.Panel1.Controls.Add(Me.FolFrm)
		'
		'SplCon.Panel2
		'
		Me.SplCon.Panel2.Controls.Add(Me.RgtLyo)
		Me.SplCon.Size = New System.Drawing.Size(736, 522)
		Me.SplCon.SplitterDistance = 220
		'
		'RgtLyo
		'
		Me.RgtLyo.ColumnCount = 2
		Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
		Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.RgtLyo.Controls.Add(Me.FilFrm, 0, 0)
		Me.RgtLyo.Controls.Add(Me.Frame6, 0, 2)
		Me.RgtLyo.Controls.Add(Me.TypFrm, 0, 1)
		Me.RgtLyo.Controls.Add(Me.CmdFrm, 0, 3)
		Me.RgtLyo.Controls.Add(Me.DatFrm, 1, 1)
		Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.RgtLyo.Location = New System.Drawing.Point(0, 0)
		Me.RgtLyo.Name = "RgtLyo"
		Me.RgtLyo.RowCount = 5
		Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RgtLyo.Size = New System.Drawing.Size(512, 522)
		'
		'FrmLyo
		'
		Me.FrmLyo.ColumnCount = 1
		Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
		Me.FrmLyo.Controls.Add(Me.SplCon, 0, 0)
		Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FrmLyo.Location = New System.Drawing.Point(0, 3)
		Me.FrmLyo.Name = "FrmLyo"
		Me.FrmLyo.RowCount = 2
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
		Me.FrmLyo.Size = New System.Drawing.Size(742, 570)
		'
		'BtnLyo
		'
		Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.BtnLyo.AutoSize = True
		Me.BtnLyo.ColumnCount = 2
		Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
		Me.BtnLyo.Controls.Add(Me.Help, 1, 0)
		Me.BtnLyo.Location = New System.Drawing.Point(269, 533)
		Me.BtnLyo.Name = "BtnLyo"
		Me.BtnLyo.RowCount = 1
		Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.BtnLyo.Size = New System.Drawing.Size(204, 34)
		'
		'TypLyo
		'
		Me.TypLyo.AutoSize = True
		Me.TypLyo.ColumnCount = 3
		Me.TypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.TypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.TypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TypLyo.Controls.Add(Me.TypGrd, 0, 0)
		Me.TypLyo.Controls.Add(Me.TypTin, 1, 0)
		Me.TypLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TypLyo.Location = New System.Drawing.Point(3, 16)
		Me.TypLyo.Name = "TypLyo"
		Me.TypLyo.RowCount = 1
		Me.TypLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TypLyo.Size = New System.Drawing.Size(174, 23)
		'
		'ComLyo
		'
		Me.ComLyo.AutoSize = True
		Me.ComLyo.ColumnCount = 1
		Me.ComLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ComLyo.Controls.Add(Me.CpyClp, 0, 3)
		Me.ComLyo.Controls.Add(Me.ExtDrw, 0, 2)
		Me.ComLyo.Controls.Add(Me.ExtSho, 0, 1)
		Me.ComLyo.Controls.Add(Me.ExtZom, 0, 0)
		Me.ComLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ComLyo.Location = New System.Drawing.Point(3, 16)
		Me.ComLyo.Name = "ComLyo"
		Me.ComLyo.RowCount = 5
		Me.ComLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.ComLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.ComLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.ComLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.ComLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ComLyo.Size = New System.Drawing.Size(174, 147)
		'
		'SurReview
		'
		Me.ClientSize = New System.Drawing.Size(742, 573)
		Me.Controls.Add(Me.FrmLyo)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(575, 560)
		Me.Name = "SurReview"
		Me.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Surface File Review"
		Me.FolFrm.ResumeLayout(False)
		Me.DatFrm.ResumeLayout(False)
		Me.DatFrm.PerformLayout()
		Me.TooBar.ResumeLayout(False)
		Me.TooBar.PerformLayout()
		Me.FilFrm.ResumeLayout(False)
		Me.TypFrm.ResumeLayout(False)
		Me.TypFrm.PerformLayout()
		Me.Frame6.ResumeLayout(False)
		Me.Frame6.PerformLayout()
		Me.CmdFrm.ResumeLayout(False)
		Me.CmdFrm.PerformLayout()
		Me.SplCon.Panel1.ResumeLayout(False)
		Me.SplCon.Panel2.ResumeLayout(False)
		Me.SplCon.ResumeLayout(False)
		Me.RgtLyo.ResumeLayout(False)
		Me.RgtLyo.PerformLayout()
		Me.FrmLyo.ResumeLayout(False)
		Me.FrmLyo.PerformLayout()
		Me.BtnLyo.ResumeLayout(False)
		Me.TypLyo.ResumeLayout(False)
		Me.TypLyo.PerformLayout()
		Me.ComLyo.ResumeLayout(False)
		Me.ComLyo.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents FolFrm As System.Windows.Forms.GroupBox
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents Help As System.Windows.Forms.Button
	Public WithEvents DatFrm As System.Windows.Forms.GroupBox
	Public WithEvents FilFrm As System.Windows.Forms.GroupBox
	Public WithEvents TypFrm As System.Windows.Forms.GroupBox
	Public WithEvents TypGrd As System.Windows.Forms.RadioButton
	Public WithEvents TypTin As System.Windows.Forms.RadioButton
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents HdrOnl As System.Windows.Forms.CheckBox
	Public WithEvents CmdFrm As System.Windows.Forms.GroupBox
	Public WithEvents ExtSho As System.Windows.Forms.Button
	Public WithEvents ExtZom As System.Windows.Forms.Button
	Public WithEvents ExtDrw As System.Windows.Forms.Button
	Public WithEvents CpyClp As System.Windows.Forms.Button
	Friend WithEvents ProBar As System.Windows.Forms.ProgressBar
	Friend WithEvents DirTre As System.Windows.Forms.TreeView
	Friend WithEvents FilLst As System.Windows.Forms.DataGridView
	Friend WithEvents _Name As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents _Size As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents _Modified As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents _Type As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
	Friend WithEvents TooBar As System.Windows.Forms.ToolStrip
	Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
	Friend WithEvents _Field As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Value As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ImgLst As System.Windows.Forms.ImageList
	Friend WithEvents SplCon As System.Windows.Forms.SplitContainer
	Friend WithEvents RgtLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents TypLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents ComLyo As System.Windows.Forms.TableLayoutPanel
End Class
