<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjCnvLatLon
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.ResFrm = New System.Windows.Forms.GroupBox()
    Me.ResGrd = New System.Windows.Forms.DataGridView()
    Me._Point = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._NorthLat = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._EastingLong = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._Elev = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.TooBar = New System.Windows.Forms.ToolStrip()
    Me.PrcDat = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
    Me.TbrSav = New System.Windows.Forms.ToolStripButton()
    Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
    Me.TbrExl = New System.Windows.Forms.ToolStripButton()
    Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
    Me.Accept = New System.Windows.Forms.Button()
    Me.Cancel = New System.Windows.Forms.Button()
    Me.OutFrm = New System.Windows.Forms.GroupBox()
    Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.PntSel = New System.Windows.Forms.Button()
    Me.ExpFmt = New System.Windows.Forms.ComboBox()
    Me.NamLbl = New System.Windows.Forms.Label()
    Me.FmtLbl = New System.Windows.Forms.Label()
    Me.PntFil = New System.Windows.Forms.TextBox()
    Me.OutDwg = New System.Windows.Forms.RadioButton()
    Me.OutFil = New System.Windows.Forms.RadioButton()
    Me.PntGrp = New System.Windows.Forms.ComboBox()
    Me.PntLbl = New System.Windows.Forms.Label()
    Me.ShoHlp = New System.Windows.Forms.Button()
    Me.RawTxt = New System.Windows.Forms.TextBox()
    Me.SrcFrm = New System.Windows.Forms.GroupBox()
    Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.DatSel = New System.Windows.Forms.Button()
    Me.DatFil = New System.Windows.Forms.TextBox()
    Me.FloPan = New System.Windows.Forms.FlowLayoutPanel()
    Me.UseDPD = New System.Windows.Forms.RadioButton()
    Me.UseDMX = New System.Windows.Forms.RadioButton()
    Me.UseDMS = New System.Windows.Forms.RadioButton()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.SysFrm = New System.Windows.Forms.GroupBox()
    Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.TarSel = New System.Windows.Forms.Button()
    Me.SrcSel = New System.Windows.Forms.Button()
    Me.SrcTxt = New System.Windows.Forms.TextBox()
    Me.SrcLbl = New System.Windows.Forms.Label()
    Me.TarLbl = New System.Windows.Forms.Label()
    Me.TarDes = New System.Windows.Forms.Label()
    Me.SrcDes = New System.Windows.Forms.Label()
    Me.TarTxt = New System.Windows.Forms.TextBox()
    Me.ResFrm.SuspendLayout()
    Me.TooBar.SuspendLayout()
    Me.OutFrm.SuspendLayout()
    Me.OutLyo.SuspendLayout()
    Me.SrcFrm.SuspendLayout()
    Me.SrcLyo.SuspendLayout()
    Me.FloPan.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.BtnLyo.SuspendLayout()
    Me.SysFrm.SuspendLayout()
    Me.SysLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'ResFrm
    '
    Me.ResFrm.AutoSize = True
    Me.ResFrm.Controls.Add(Me.ResGrd)
    Me.ResFrm.Controls.Add(Me.TooBar)
    Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ResFrm.Location = New System.Drawing.Point(3, 260)
    Me.ResFrm.Name = "ResFrm"
    Me.ResFrm.Padding = New System.Windows.Forms.Padding(9, 3, 9, 9)
    Me.ResFrm.Size = New System.Drawing.Size(445, 171)
    Me.ResFrm.Text = "Results"
    '
    'ResGrd
    '
    Me.ResGrd.AllowUserToAddRows = False
    Me.ResGrd.AllowUserToDeleteRows = False
    Me.ResGrd.AllowUserToResizeRows = False
    Me.ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.ResGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.ResGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
    Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._Point, Me._NorthLat, Me._EastingLong, Me._Elev, Me._Description})
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.ResGrd.DefaultCellStyle = DataGridViewCellStyle6
    Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ResGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
    Me.ResGrd.Location = New System.Drawing.Point(9, 42)
    Me.ResGrd.MultiSelect = False
    Me.ResGrd.Name = "ResGrd"
    Me.ResGrd.RowHeadersVisible = False
    Me.ResGrd.RowTemplate.Height = 20
    Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.ResGrd.Size = New System.Drawing.Size(427, 120)
    '
    '_Point
    '
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me._Point.DefaultCellStyle = DataGridViewCellStyle1
    Me._Point.FillWeight = 8.0!
    Me._Point.HeaderText = "Point"
    Me._Point.Name = "_Point"
    Me._Point.ReadOnly = True
    '
    '_NorthLat
    '
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle2.Format = "N8"
    Me._NorthLat.DefaultCellStyle = DataGridViewCellStyle2
    Me._NorthLat.FillWeight = 16.0!
    Me._NorthLat.HeaderText = "Northing/Lat"
    Me._NorthLat.Name = "_NorthLat"
    Me._NorthLat.ReadOnly = True
    '
    '_EastingLong
    '
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle3.Format = "N8"
    Me._EastingLong.DefaultCellStyle = DataGridViewCellStyle3
    Me._EastingLong.FillWeight = 16.0!
    Me._EastingLong.HeaderText = "Easting/Long"
    Me._EastingLong.Name = "_EastingLong"
    Me._EastingLong.ReadOnly = True
    '
    '_Elev
    '
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle4.Format = "N4"
    Me._Elev.DefaultCellStyle = DataGridViewCellStyle4
    Me._Elev.FillWeight = 12.0!
    Me._Elev.HeaderText = "Elevation"
    Me._Elev.Name = "_Elev"
    Me._Elev.ReadOnly = True
    '
    '_Description
    '
    Me._Description.FillWeight = 15.0!
    Me._Description.HeaderText = "Description"
    Me._Description.Name = "_Description"
    Me._Description.ReadOnly = True
    '
    'TooBar
    '
    Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrcDat, Me.ToolStripSeparator1, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.ToolStripSeparator4, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
    Me.TooBar.Location = New System.Drawing.Point(9, 16)
    Me.TooBar.Name = "TooBar"
    Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
    Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.TooBar.Size = New System.Drawing.Size(427, 26)
    '
    'PrcDat
    '
    Me.PrcDat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.PrcDat.Image = My.Resources.Resources.COG_DK
    Me.PrcDat.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.PrcDat.Name = "PrcDat"
    Me.PrcDat.Size = New System.Drawing.Size(23, 20)
    Me.PrcDat.Tag = "COG"
    Me.PrcDat.Text = "Convert Source Data"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
    '
    'TbrCpy
    '
    Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrCpy.Image = My.Resources.Resources.COPY_DK
    Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrCpy.Name = "TbrCpy"
    Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
    Me.TbrCpy.Tag = "COPY"
    Me.TbrCpy.Text = "Copy"
    '
    'TbrSav
    '
    Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrSav.Image = My.Resources.Resources.SAVE_DK
    Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrSav.Name = "TbrSav"
    Me.TbrSav.Size = New System.Drawing.Size(23, 20)
    Me.TbrSav.Tag = "SAVE"
    Me.TbrSav.Text = "Save"
    '
    'TbrPrt
    '
    Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrPrt.Image = My.Resources.Resources.PRINT_DK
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
    Me.TbrTbl.Image = My.Resources.Resources.CAD_DK
    Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrTbl.Name = "TbrTbl"
    Me.TbrTbl.Size = New System.Drawing.Size(23, 20)
    Me.TbrTbl.Tag = "CAD"
    Me.TbrTbl.Text = "Send to CAD"
    '
    'TbrExl
    '
    Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrExl.Image = My.Resources.Resources.EXCEL_DK
    Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrExl.Name = "TbrExl"
    Me.TbrExl.Size = New System.Drawing.Size(23, 20)
    Me.TbrExl.Tag = "EXCEL"
    Me.TbrExl.Text = "Send to Excel"
    '
    'TbrWrd
    '
    Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrWrd.Image = My.Resources.Resources.WORD_DK
    Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrWrd.Name = "TbrWrd"
    Me.TbrWrd.Size = New System.Drawing.Size(23, 20)
    Me.TbrWrd.Tag = "WORD"
    Me.TbrWrd.Text = "Send to Word"
    '
    'Accept
    '
    Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Accept.Location = New System.Drawing.Point(3, 3)
    Me.Accept.Name = "Accept"
    Me.Accept.Size = New System.Drawing.Size(90, 26)
    Me.Accept.Text = "OK"
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Cancel.Location = New System.Drawing.Point(99, 3)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(90, 26)
    Me.Cancel.Text = "Cancel"
    '
    'OutFrm
    '
    Me.OutFrm.AutoSize = True
    Me.OutFrm.Controls.Add(Me.OutLyo)
    Me.OutFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OutFrm.Location = New System.Drawing.Point(3, 437)
    Me.OutFrm.Name = "OutFrm"
    Me.OutFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.OutFrm.Size = New System.Drawing.Size(445, 134)
    Me.OutFrm.Text = "Output Options"
    '
    'OutLyo
    '
    Me.OutLyo.AutoSize = True
    Me.OutLyo.ColumnCount = 4
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.OutLyo.Controls.Add(Me.PntSel, 3, 3)
    Me.OutLyo.Controls.Add(Me.ExpFmt, 2, 4)
    Me.OutLyo.Controls.Add(Me.NamLbl, 1, 3)
    Me.OutLyo.Controls.Add(Me.FmtLbl, 1, 4)
    Me.OutLyo.Controls.Add(Me.PntFil, 2, 3)
    Me.OutLyo.Controls.Add(Me.OutDwg, 0, 0)
    Me.OutLyo.Controls.Add(Me.OutFil, 0, 2)
    Me.OutLyo.Controls.Add(Me.PntGrp, 2, 1)
    Me.OutLyo.Controls.Add(Me.PntLbl, 1, 1)
    Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OutLyo.Location = New System.Drawing.Point(6, 16)
    Me.OutLyo.Name = "OutLyo"
    Me.OutLyo.RowCount = 5
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.Size = New System.Drawing.Size(433, 112)
    '
    'PntSel
    '
    Me.PntSel.Location = New System.Drawing.Point(367, 64)
    Me.PntSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.PntSel.Name = "PntSel"
    Me.PntSel.Size = New System.Drawing.Size(63, 21)
    Me.PntSel.Text = "Select ..."
    '
    'ExpFmt
    '
    Me.ExpFmt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ExpFmt.BackColor = System.Drawing.SystemColors.Window
    Me.ExpFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ExpFmt.Location = New System.Drawing.Point(90, 89)
    Me.ExpFmt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ExpFmt.Name = "ExpFmt"
    Me.ExpFmt.Size = New System.Drawing.Size(271, 21)
    '
    'NamLbl
    '
    Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.NamLbl.AutoSize = True
    Me.NamLbl.Location = New System.Drawing.Point(30, 68)
    Me.NamLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
    Me.NamLbl.Name = "NamLbl"
    Me.NamLbl.Size = New System.Drawing.Size(57, 13)
    Me.NamLbl.Text = "File Name:"
    Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'FmtLbl
    '
    Me.FmtLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.FmtLbl.AutoSize = True
    Me.FmtLbl.Location = New System.Drawing.Point(26, 93)
    Me.FmtLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
    Me.FmtLbl.Name = "FmtLbl"
    Me.FmtLbl.Size = New System.Drawing.Size(61, 13)
    Me.FmtLbl.Text = "File Format:"
    Me.FmtLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'PntFil
    '
    Me.PntFil.AcceptsReturn = True
    Me.PntFil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PntFil.BackColor = System.Drawing.SystemColors.Window
    Me.PntFil.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.PntFil.Location = New System.Drawing.Point(90, 65)
    Me.PntFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.PntFil.MaxLength = 0
    Me.PntFil.Name = "PntFil"
    Me.PntFil.Size = New System.Drawing.Size(271, 20)
    '
    'OutDwg
    '
    Me.OutDwg.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OutDwg.AutoSize = True
    Me.OutDwg.Checked = True
    Me.OutLyo.SetColumnSpan(Me.OutDwg, 3)
    Me.OutDwg.Location = New System.Drawing.Point(3, 1)
    Me.OutDwg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.OutDwg.Name = "OutDwg"
    Me.OutDwg.Size = New System.Drawing.Size(96, 17)
    Me.OutDwg.Text = "Drawing Points"
    '
    'OutFil
    '
    Me.OutFil.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OutFil.AutoSize = True
    Me.OutLyo.SetColumnSpan(Me.OutFil, 3)
    Me.OutFil.Location = New System.Drawing.Point(3, 45)
    Me.OutFil.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.OutFil.Name = "OutFil"
    Me.OutFil.Size = New System.Drawing.Size(76, 17)
    Me.OutFil.Text = "Output File"
    '
    'PntGrp
    '
    Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
    Me.PntGrp.Location = New System.Drawing.Point(90, 21)
    Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.PntGrp.Name = "PntGrp"
    Me.PntGrp.Size = New System.Drawing.Size(271, 21)
    '
    'PntLbl
    '
    Me.PntLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.PntLbl.AutoSize = True
    Me.PntLbl.Location = New System.Drawing.Point(21, 25)
    Me.PntLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
    Me.PntLbl.Name = "PntLbl"
    Me.PntLbl.Size = New System.Drawing.Size(66, 13)
    Me.PntLbl.Text = "Point Group:"
    Me.PntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'ShoHlp
    '
    Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ShoHlp.Location = New System.Drawing.Point(195, 3)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.Size = New System.Drawing.Size(91, 26)
    Me.ShoHlp.Text = "Help ..."
    '
    'RawTxt
    '
    Me.RawTxt.AcceptsReturn = True
    Me.RawTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.RawTxt.BackColor = System.Drawing.SystemColors.Window
    Me.SrcLyo.SetColumnSpan(Me.RawTxt, 2)
    Me.RawTxt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.RawTxt.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.RawTxt.Location = New System.Drawing.Point(58, 28)
    Me.RawTxt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.RawTxt.MaxLength = 0
    Me.RawTxt.Multiline = True
    Me.RawTxt.Name = "RawTxt"
    Me.RawTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.RawTxt.Size = New System.Drawing.Size(372, 99)
    '
    'SrcFrm
    '
    Me.SrcFrm.AutoSize = True
    Me.SrcFrm.Controls.Add(Me.SrcLyo)
    Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SrcFrm.Location = New System.Drawing.Point(3, 83)
    Me.SrcFrm.Name = "SrcFrm"
    Me.SrcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.SrcFrm.Size = New System.Drawing.Size(445, 171)
    Me.SrcFrm.Text = "Source Data"
    '
    'SrcLyo
    '
    Me.SrcLyo.AutoSize = True
    Me.SrcLyo.ColumnCount = 3
    Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
    Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.SrcLyo.Controls.Add(Me.Label3, 0, 0)
    Me.SrcLyo.Controls.Add(Me.RawTxt, 1, 1)
    Me.SrcLyo.Controls.Add(Me.DatSel, 2, 0)
    Me.SrcLyo.Controls.Add(Me.DatFil, 1, 0)
    Me.SrcLyo.Controls.Add(Me.FloPan, 1, 2)
    Me.SrcLyo.Controls.Add(Me.Label2, 0, 2)
    Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SrcLyo.Location = New System.Drawing.Point(6, 16)
    Me.SrcLyo.Name = "SrcLyo"
    Me.SrcLyo.RowCount = 3
    Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.SrcLyo.Size = New System.Drawing.Size(433, 149)
    '
    'Label3
    '
    Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(5, 7)
    Me.Label3.Margin = New System.Windows.Forms.Padding(0)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(50, 13)
    Me.Label3.Text = "Text File:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'DatSel
    '
    Me.DatSel.Location = New System.Drawing.Point(367, 3)
    Me.DatSel.Name = "DatSel"
    Me.DatSel.Size = New System.Drawing.Size(63, 21)
    Me.DatSel.Text = "Select ..."
    '
    'DatFil
    '
    Me.DatFil.AcceptsReturn = True
    Me.DatFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DatFil.BackColor = System.Drawing.SystemColors.Window
    Me.DatFil.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.DatFil.Location = New System.Drawing.Point(58, 3)
    Me.DatFil.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.DatFil.MaxLength = 0
    Me.DatFil.Name = "DatFil"
    Me.DatFil.ReadOnly = True
    Me.DatFil.Size = New System.Drawing.Size(303, 20)
    '
    'FloPan
    '
    Me.FloPan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.FloPan.AutoSize = True
    Me.SrcLyo.SetColumnSpan(Me.FloPan, 2)
    Me.FloPan.Controls.Add(Me.UseDPD)
    Me.FloPan.Controls.Add(Me.UseDMX)
    Me.FloPan.Controls.Add(Me.UseDMS)
    Me.FloPan.Location = New System.Drawing.Point(55, 129)
    Me.FloPan.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
    Me.FloPan.Name = "FloPan"
    Me.FloPan.Size = New System.Drawing.Size(378, 19)
    '
    'UseDPD
    '
    Me.UseDPD.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.UseDPD.AutoSize = True
    Me.UseDPD.Checked = True
    Me.UseDPD.Location = New System.Drawing.Point(3, 1)
    Me.UseDPD.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.UseDPD.Name = "UseDPD"
    Me.UseDPD.Size = New System.Drawing.Size(101, 17)
    Me.UseDPD.Text = "Degree Decimal"
    '
    'UseDMX
    '
    Me.UseDMX.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.UseDMX.AutoSize = True
    Me.UseDMX.Location = New System.Drawing.Point(110, 1)
    Me.UseDMX.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.UseDMX.Name = "UseDMX"
    Me.UseDMX.Size = New System.Drawing.Size(105, 17)
    Me.UseDMX.Text = "Degrees Minutes"
    '
    'UseDMS
    '
    Me.UseDMS.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.UseDMS.AutoSize = True
    Me.UseDMS.Location = New System.Drawing.Point(221, 1)
    Me.UseDMS.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.UseDMS.Name = "UseDMS"
    Me.UseDMS.Size = New System.Drawing.Size(150, 17)
    Me.UseDMS.Text = "Degrees Minutes Seconds"
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(13, 131)
    Me.Label2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(42, 13)
    Me.Label2.Text = "Format:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'FrmLyo
    '
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
    Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 1)
    Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 2)
    Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 3)
    Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 5
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.Size = New System.Drawing.Size(451, 613)
    '
    'BtnLyo
    '
    Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.BtnLyo.ColumnCount = 3
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
    Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
    Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
    Me.BtnLyo.Location = New System.Drawing.Point(81, 577)
    Me.BtnLyo.Name = "BtnLyo"
    Me.BtnLyo.RowCount = 1
    Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.BtnLyo.Size = New System.Drawing.Size(289, 32)
    '
    'SysFrm
    '
    Me.SysFrm.AutoSize = True
    Me.SysFrm.Controls.Add(Me.SysLyo)
    Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SysFrm.Location = New System.Drawing.Point(3, 3)
    Me.SysFrm.Name = "SysFrm"
    Me.SysFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.SysFrm.Size = New System.Drawing.Size(445, 74)
    Me.SysFrm.Text = "System Selection"
    '
    'SysLyo
    '
    Me.SysLyo.AutoSize = True
    Me.SysLyo.ColumnCount = 4
    Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
    Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
    Me.SysLyo.Controls.Add(Me.TarSel, 2, 1)
    Me.SysLyo.Controls.Add(Me.SrcSel, 2, 0)
    Me.SysLyo.Controls.Add(Me.SrcTxt, 1, 0)
    Me.SysLyo.Controls.Add(Me.SrcLbl, 0, 0)
    Me.SysLyo.Controls.Add(Me.TarLbl, 0, 1)
    Me.SysLyo.Controls.Add(Me.TarDes, 3, 1)
    Me.SysLyo.Controls.Add(Me.SrcDes, 3, 0)
    Me.SysLyo.Controls.Add(Me.TarTxt, 1, 1)
    Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SysLyo.Location = New System.Drawing.Point(6, 16)
    Me.SysLyo.Name = "SysLyo"
    Me.SysLyo.RowCount = 2
    Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.SysLyo.Size = New System.Drawing.Size(433, 52)
    '
    'TarSel
    '
    Me.TarSel.AutoSize = True
    Me.TarSel.ImageIndex = 2
    Me.TarSel.Location = New System.Drawing.Point(154, 27)
    Me.TarSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TarSel.Name = "TarSel"
    Me.TarSel.Size = New System.Drawing.Size(26, 23)
    Me.TarSel.Text = "..."
    '
    'SrcSel
    '
    Me.SrcSel.AutoSize = True
    Me.SrcSel.ImageIndex = 2
    Me.SrcSel.Location = New System.Drawing.Point(154, 1)
    Me.SrcSel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.SrcSel.Name = "SrcSel"
    Me.SrcSel.Size = New System.Drawing.Size(26, 23)
    Me.SrcSel.Text = "..."
    '
    'SrcTxt
    '
    Me.SrcTxt.AcceptsReturn = True
    Me.SrcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SrcTxt.BackColor = System.Drawing.SystemColors.Window
    Me.SrcTxt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.SrcTxt.Location = New System.Drawing.Point(47, 3)
    Me.SrcTxt.Name = "SrcTxt"
    Me.SrcTxt.Size = New System.Drawing.Size(101, 20)
    Me.SrcTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'SrcLbl
    '
    Me.SrcLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SrcLbl.AutoSize = True
    Me.SrcLbl.Location = New System.Drawing.Point(0, 6)
    Me.SrcLbl.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
    Me.SrcLbl.Name = "SrcLbl"
    Me.SrcLbl.Size = New System.Drawing.Size(44, 13)
    Me.SrcLbl.Text = "Source:"
    Me.SrcLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TarLbl
    '
    Me.TarLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TarLbl.AutoSize = True
    Me.TarLbl.Location = New System.Drawing.Point(3, 32)
    Me.TarLbl.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
    Me.TarLbl.Name = "TarLbl"
    Me.TarLbl.Size = New System.Drawing.Size(41, 13)
    Me.TarLbl.Text = "Target:"
    Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TarDes
    '
    Me.TarDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TarDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.TarDes.Location = New System.Drawing.Point(186, 29)
    Me.TarDes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.TarDes.Name = "TarDes"
    Me.TarDes.Size = New System.Drawing.Size(244, 20)
    Me.TarDes.Text = " "
    Me.TarDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'SrcDes
    '
    Me.SrcDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SrcDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.SrcDes.Location = New System.Drawing.Point(186, 3)
    Me.SrcDes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
    Me.SrcDes.Name = "SrcDes"
    Me.SrcDes.Size = New System.Drawing.Size(244, 20)
    Me.SrcDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'TarTxt
    '
    Me.TarTxt.AcceptsReturn = True
    Me.TarTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TarTxt.BackColor = System.Drawing.SystemColors.Window
    Me.TarTxt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.TarTxt.Location = New System.Drawing.Point(47, 29)
    Me.TarTxt.Name = "TarTxt"
    Me.TarTxt.Size = New System.Drawing.Size(101, 20)
    Me.TarTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'PrjCnvLatLon
    '
    Me.AcceptButton = Me.Accept
    Me.CancelButton = Me.Cancel
    Me.ClientSize = New System.Drawing.Size(457, 619)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(465, 625)
    Me.Name = "PrjCnvLatLon"
    Me.Padding = New System.Windows.Forms.Padding(3)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Lat/Long Convert"
    Me.ResFrm.ResumeLayout(False)
    Me.ResFrm.PerformLayout()
    Me.TooBar.ResumeLayout(False)
    Me.TooBar.PerformLayout()
    Me.OutFrm.ResumeLayout(False)
    Me.OutFrm.PerformLayout()
    Me.OutLyo.ResumeLayout(False)
    Me.OutLyo.PerformLayout()
    Me.SrcFrm.ResumeLayout(False)
    Me.SrcFrm.PerformLayout()
    Me.SrcLyo.ResumeLayout(False)
    Me.SrcLyo.PerformLayout()
    Me.FloPan.ResumeLayout(False)
    Me.FloPan.PerformLayout()
    Me.FrmLyo.ResumeLayout(False)
    Me.FrmLyo.PerformLayout()
    Me.BtnLyo.ResumeLayout(False)
    Me.SysFrm.ResumeLayout(False)
    Me.SysFrm.PerformLayout()
    Me.SysLyo.ResumeLayout(False)
    Me.SysLyo.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents ResFrm As System.Windows.Forms.GroupBox
  Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
  Friend WithEvents TooBar As System.Windows.Forms.ToolStrip
  Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
  Public WithEvents Accept As System.Windows.Forms.Button
  Public WithEvents Cancel As System.Windows.Forms.Button
  Public WithEvents OutFrm As System.Windows.Forms.GroupBox
  Public WithEvents ExpFmt As System.Windows.Forms.ComboBox
  Public WithEvents PntFil As System.Windows.Forms.TextBox
  Public WithEvents PntSel As System.Windows.Forms.Button
  Public WithEvents FmtLbl As System.Windows.Forms.Label
  Public WithEvents NamLbl As System.Windows.Forms.Label
  Public WithEvents ShoHlp As System.Windows.Forms.Button
  Public WithEvents RawTxt As System.Windows.Forms.TextBox
  Public WithEvents SrcFrm As System.Windows.Forms.GroupBox
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents DatFil As System.Windows.Forms.TextBox
  Public WithEvents DatSel As System.Windows.Forms.Button
  Friend WithEvents SrcLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents PrcDat As System.Windows.Forms.ToolStripButton
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents OutLyo As System.Windows.Forms.TableLayoutPanel
  Public WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents UseDPD As System.Windows.Forms.RadioButton
  Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents SysFrm As System.Windows.Forms.GroupBox
  Friend WithEvents SysLyo As System.Windows.Forms.TableLayoutPanel
  Public WithEvents TarSel As System.Windows.Forms.Button
  Public WithEvents SrcSel As System.Windows.Forms.Button
  Public WithEvents SrcTxt As System.Windows.Forms.TextBox
  Public WithEvents SrcLbl As System.Windows.Forms.Label
  Public WithEvents TarLbl As System.Windows.Forms.Label
  Public WithEvents TarDes As System.Windows.Forms.Label
  Public WithEvents SrcDes As System.Windows.Forms.Label
  Public WithEvents TarTxt As System.Windows.Forms.TextBox
  Friend WithEvents _Point As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _NorthLat As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _EastingLong As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _Elev As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _Description As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents OutDwg As System.Windows.Forms.RadioButton
  Friend WithEvents OutFil As System.Windows.Forms.RadioButton
  Friend WithEvents UseDMS As System.Windows.Forms.RadioButton
  Friend WithEvents UseDMX As System.Windows.Forms.RadioButton
  Public WithEvents PntGrp As System.Windows.Forms.ComboBox
  Public WithEvents PntLbl As System.Windows.Forms.Label
  Friend WithEvents FloPan As System.Windows.Forms.FlowLayoutPanel
End Class
