<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FigLabelOpt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FigLabelOpt))
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MinLab = New System.Windows.Forms.Label()
        Me.MinLen = New System.Windows.Forms.NumericUpDown()
        Me.DatFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.RngVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColGrn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColBlu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSwa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BldBar = New System.Windows.Forms.ToolStrip()
        Me.MinLbl = New System.Windows.Forms.ToolStripLabel()
        Me.MinVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngMin = New System.Windows.Forms.ToolStripLabel()
        Me.MaxLbl = New System.Windows.Forms.ToolStripLabel()
        Me.MaxVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngMax = New System.Windows.Forms.ToolStripLabel()
        Me.IntLbl = New System.Windows.Forms.ToolStripLabel()
        Me.IntVal = New System.Windows.Forms.ToolStripTextBox()
        Me.RngBld = New System.Windows.Forms.ToolStripButton()
        Me.TooBar = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrLod = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrSrt = New System.Windows.Forms.ToolStripButton()
        Me.ColSel = New System.Windows.Forms.ToolStripButton()
        Me.GenSmp = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.DrwFrm = New System.Windows.Forms.GroupBox()
        Me.DrwFlo = New System.Windows.Forms.FlowLayoutPanel()
        Me.DrwCol = New System.Windows.Forms.CheckBox()
        Me.DrwSeg = New System.Windows.Forms.CheckBox()
        Me.SegArr = New System.Windows.Forms.CheckBox()
        Me.SegGrd = New System.Windows.Forms.CheckBox()
        Me.SegDis = New System.Windows.Forms.CheckBox()
        Me.DrwVtx = New System.Windows.Forms.CheckBox()
        Me.VtxTic = New System.Windows.Forms.CheckBox()
        Me.VtxSta = New System.Windows.Forms.CheckBox()
        Me.VtxElv = New System.Windows.Forms.CheckBox()
        Me.VtxLhl = New System.Windows.Forms.CheckBox()
        Me.VtxOhl = New System.Windows.Forms.CheckBox()
        Me.RefObj = New System.Windows.Forms.CheckBox()
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjFlo = New System.Windows.Forms.FlowLayoutPanel()
        Me.LabArc = New System.Windows.Forms.CheckBox()
        Me.LabLin = New System.Windows.Forms.CheckBox()
        Me.LabFac = New System.Windows.Forms.CheckBox()
        Me.LabFea = New System.Windows.Forms.CheckBox()
        Me.LabPln = New System.Windows.Forms.CheckBox()
        Me.LabPl3 = New System.Windows.Forms.CheckBox()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.DatFrm.SuspendLayout()
        Me.BldBar.SuspendLayout()
        Me.TooBar.SuspendLayout()
        Me.DrwFrm.SuspendLayout()
        Me.DrwFlo.SuspendLayout()
        Me.ObjFrm.SuspendLayout()
        Me.ObjFlo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Accept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(68, 28)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(77, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(68, 28)
        Me.Cancel.Text = "Cancel"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 2
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(155, 466)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(148, 34)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.DatFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.DrwFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(459, 500)
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 415)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(147, 45)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.MinLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.MinLen, 1, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 1
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.Size = New System.Drawing.Size(141, 26)
        '
        'MinLab
        '
        Me.MinLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MinLab.AutoSize = True
        Me.MinLab.Location = New System.Drawing.Point(3, 6)
        Me.MinLab.Name = "MinLab"
        Me.MinLab.Size = New System.Drawing.Size(63, 13)
        Me.MinLab.Text = "Min Length:"
        '
        'MinLen
        '
        Me.MinLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MinLen.DecimalPlaces = 1
        Me.MinLen.Location = New System.Drawing.Point(72, 3)
        Me.MinLen.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.MinLen.Name = "MinLen"
        Me.MinLen.Size = New System.Drawing.Size(66, 20)
        Me.MinLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DatFrm
        '
        Me.DatFrm.Controls.Add(Me.WrkGrd)
        Me.DatFrm.Controls.Add(Me.BldBar)
        Me.DatFrm.Controls.Add(Me.TooBar)
        Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatFrm.Location = New System.Drawing.Point(156, 3)
        Me.DatFrm.Name = "DatFrm"
        Me.DatFrm.Padding = New System.Windows.Forms.Padding(9, 6, 9, 9)
        Me.FrmLyo.SetRowSpan(Me.DatFrm, 3)
        Me.DatFrm.Size = New System.Drawing.Size(300, 457)
        Me.DatFrm.Text = "Color Data"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RngVal, Me.ColRed, Me.ColGrn, Me.ColBlu, Me.ColSwa})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle6
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(9, 70)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 25
        Me.WrkGrd.Size = New System.Drawing.Size(282, 378)
        '
        'RngVal
        '
        Me.RngVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "f2"
        Me.RngVal.DefaultCellStyle = DataGridViewCellStyle7
        Me.RngVal.HeaderText = "Value"
        Me.RngVal.Name = "RngVal"
        Me.RngVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.RngVal.Width = 59
        '
        'ColRed
        '
        Me.ColRed.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColRed.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColRed.HeaderText = "R"
        Me.ColRed.Name = "ColRed"
        Me.ColRed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColRed.Width = 21
        '
        'ColGrn
        '
        Me.ColGrn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColGrn.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColGrn.HeaderText = "G"
        Me.ColGrn.Name = "ColGrn"
        Me.ColGrn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColGrn.Width = 21
        '
        'ColBlu
        '
        Me.ColBlu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColBlu.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColBlu.HeaderText = "B"
        Me.ColBlu.Name = "ColBlu"
        Me.ColBlu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColBlu.Width = 21
        '
        'ColSwa
        '
        Me.ColSwa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColSwa.HeaderText = "Sample"
        Me.ColSwa.Name = "ColSwa"
        Me.ColSwa.ReadOnly = True
        Me.ColSwa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BldBar
        '
        Me.BldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinLbl, Me.MinVal, Me.RngMin, Me.MaxLbl, Me.MaxVal, Me.RngMax, Me.IntLbl, Me.IntVal, Me.RngBld})
        Me.BldBar.Location = New System.Drawing.Point(9, 45)
        Me.BldBar.Name = "BldBar"
        Me.BldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BldBar.Size = New System.Drawing.Size(282, 25)
        '
        'MinLbl
        '
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New System.Drawing.Size(31, 22)
        Me.MinLbl.Text = "Min:"
        '
        'MinVal
        '
        Me.MinVal.Name = "MinVal"
        Me.MinVal.Size = New System.Drawing.Size(45, 25)
        '
        'RngMin
        '
        Me.RngMin.AutoSize = False
        Me.RngMin.BackColor = System.Drawing.Color.Gray
        Me.RngMin.Name = "RngMin"
        Me.RngMin.Size = New System.Drawing.Size(18, 18)
        '
        'MaxLbl
        '
        Me.MaxLbl.Name = "MaxLbl"
        Me.MaxLbl.Size = New System.Drawing.Size(33, 22)
        Me.MaxLbl.Text = "Max:"
        '
        'MaxVal
        '
        Me.MaxVal.Name = "MaxVal"
        Me.MaxVal.Size = New System.Drawing.Size(45, 25)
        '
        'RngMax
        '
        Me.RngMax.AutoSize = False
        Me.RngMax.BackColor = System.Drawing.Color.Silver
        Me.RngMax.Name = "RngMax"
        Me.RngMax.Size = New System.Drawing.Size(18, 18)
        '
        'IntLbl
        '
        Me.IntLbl.Name = "IntLbl"
        Me.IntLbl.Size = New System.Drawing.Size(24, 22)
        Me.IntLbl.Text = "Int:"
        '
        'IntVal
        '
        Me.IntVal.Name = "IntVal"
        Me.IntVal.Size = New System.Drawing.Size(36, 25)
        '
        'RngBld
        '
        Me.RngBld.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RngBld.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.RngBld.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RngBld.Name = "RngBld"
        Me.RngBld.Size = New System.Drawing.Size(23, 22)
        Me.RngBld.Tag = "COG"
        Me.RngBld.Text = "Build Range"
        '
        'TooBar
        '
        Me.TooBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.TbrLod, Me.TbrSav, Me.SepOne, Me.TbrSrt, Me.ColSel, Me.GenSmp, Me.SepTwo, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ToolStripSeparator1, Me.TbrHlp})
        Me.TooBar.Location = New System.Drawing.Point(9, 19)
        Me.TooBar.Name = "TooBar"
        Me.TooBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TooBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooBar.Size = New System.Drawing.Size(282, 26)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 20)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear"
        '
        'TbrLod
        '
        Me.TbrLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrLod.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.TbrLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrLod.Name = "TbrLod"
        Me.TbrLod.Size = New System.Drawing.Size(23, 20)
        Me.TbrLod.Tag = "OPEN"
        Me.TbrLod.Text = "Open"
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
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrSrt
        '
        Me.TbrSrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSrt.Image = Global.TorneTix.My.Resources.Resources.SORTASC_DK
        Me.TbrSrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSrt.Name = "TbrSrt"
        Me.TbrSrt.Size = New System.Drawing.Size(23, 20)
        Me.TbrSrt.Tag = "SORTASC"
        Me.TbrSrt.Text = "Sort by Values"
        '
        'ColSel
        '
        Me.ColSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColSel.Image = Global.TorneTix.My.Resources.Resources.COLORDIA_DK
        Me.ColSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColSel.Name = "ColSel"
        Me.ColSel.Size = New System.Drawing.Size(23, 20)
        Me.ColSel.Tag = "COLORDIA"
        Me.ColSel.Text = "Select Color"
        '
        'GenSmp
        '
        Me.GenSmp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GenSmp.Image = Global.TorneTix.My.Resources.Resources.GRID_DK
        Me.GenSmp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GenSmp.Name = "GenSmp"
        Me.GenSmp.Size = New System.Drawing.Size(23, 20)
        Me.GenSmp.Tag = "GRID"
        Me.GenSmp.Text = "Generate Samples"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'TbrHlp
        '
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Help"
        '
        'DrwFrm
        '
        Me.DrwFrm.AutoSize = True
        Me.DrwFrm.Controls.Add(Me.DrwFlo)
        Me.DrwFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrwFrm.Location = New System.Drawing.Point(3, 142)
        Me.DrwFrm.Name = "DrwFrm"
        Me.DrwFrm.Size = New System.Drawing.Size(147, 267)
        Me.DrwFrm.Text = "Draw Options"
        '
        'DrwFlo
        '
        Me.DrwFlo.AutoSize = True
        Me.DrwFlo.Controls.Add(Me.DrwCol)
        Me.DrwFlo.Controls.Add(Me.DrwSeg)
        Me.DrwFlo.Controls.Add(Me.SegArr)
        Me.DrwFlo.Controls.Add(Me.SegGrd)
        Me.DrwFlo.Controls.Add(Me.SegDis)
        Me.DrwFlo.Controls.Add(Me.DrwVtx)
        Me.DrwFlo.Controls.Add(Me.VtxTic)
        Me.DrwFlo.Controls.Add(Me.VtxSta)
        Me.DrwFlo.Controls.Add(Me.VtxElv)
        Me.DrwFlo.Controls.Add(Me.VtxLhl)
        Me.DrwFlo.Controls.Add(Me.VtxOhl)
        Me.DrwFlo.Controls.Add(Me.RefObj)
        Me.DrwFlo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DrwFlo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.DrwFlo.Location = New System.Drawing.Point(3, 16)
        Me.DrwFlo.Name = "DrwFlo"
        Me.DrwFlo.Size = New System.Drawing.Size(141, 248)
        '
        'DrwCol
        '
        Me.DrwCol.AutoSize = True
        Me.DrwCol.Location = New System.Drawing.Point(3, 1)
        Me.DrwCol.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwCol.Name = "DrwCol"
        Me.DrwCol.Size = New System.Drawing.Size(100, 17)
        Me.DrwCol.Text = "Color Segments"
        '
        'DrwSeg
        '
        Me.DrwSeg.AutoSize = True
        Me.DrwSeg.Location = New System.Drawing.Point(3, 20)
        Me.DrwSeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwSeg.Name = "DrwSeg"
        Me.DrwSeg.Size = New System.Drawing.Size(102, 17)
        Me.DrwSeg.Text = "Label Segments"
        '
        'SegArr
        '
        Me.SegArr.AutoSize = True
        Me.SegArr.Location = New System.Drawing.Point(21, 39)
        Me.SegArr.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.SegArr.Name = "SegArr"
        Me.SegArr.Size = New System.Drawing.Size(89, 17)
        Me.SegArr.Text = "Arrow Pointer"
        '
        'SegGrd
        '
        Me.SegGrd.AutoSize = True
        Me.SegGrd.Location = New System.Drawing.Point(21, 58)
        Me.SegGrd.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.SegGrd.Name = "SegGrd"
        Me.SegGrd.Size = New System.Drawing.Size(84, 17)
        Me.SegGrd.Text = "Grade Label"
        '
        'SegDis
        '
        Me.SegDis.AutoSize = True
        Me.SegDis.Location = New System.Drawing.Point(21, 77)
        Me.SegDis.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.SegDis.Name = "SegDis"
        Me.SegDis.Size = New System.Drawing.Size(97, 17)
        Me.SegDis.Text = "Distance Label"
        '
        'DrwVtx
        '
        Me.DrwVtx.AutoSize = True
        Me.DrwVtx.Location = New System.Drawing.Point(3, 96)
        Me.DrwVtx.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwVtx.Name = "DrwVtx"
        Me.DrwVtx.Size = New System.Drawing.Size(97, 17)
        Me.DrwVtx.Text = "Vertex Markers"
        '
        'VtxTic
        '
        Me.VtxTic.AutoSize = True
        Me.VtxTic.Location = New System.Drawing.Point(21, 115)
        Me.VtxTic.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.VtxTic.Name = "VtxTic"
        Me.VtxTic.Size = New System.Drawing.Size(81, 17)
        Me.VtxTic.Text = "Tic Crosses"
        '
        'VtxSta
        '
        Me.VtxSta.AutoSize = True
        Me.VtxSta.Location = New System.Drawing.Point(21, 134)
        Me.VtxSta.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.VtxSta.Name = "VtxSta"
        Me.VtxSta.Size = New System.Drawing.Size(88, 17)
        Me.VtxSta.Text = "Station Label"
        '
        'VtxElv
        '
        Me.VtxElv.AutoSize = True
        Me.VtxElv.Location = New System.Drawing.Point(21, 153)
        Me.VtxElv.Margin = New System.Windows.Forms.Padding(21, 1, 3, 1)
        Me.VtxElv.Name = "VtxElv"
        Me.VtxElv.Size = New System.Drawing.Size(99, 17)
        Me.VtxElv.Text = "Elevation Label"
        '
        'VtxLhl
        '
        Me.VtxLhl.AutoSize = True
        Me.VtxLhl.Location = New System.Drawing.Point(42, 172)
        Me.VtxLhl.Margin = New System.Windows.Forms.Padding(42, 1, 3, 1)
        Me.VtxLhl.Name = "VtxLhl"
        Me.VtxLhl.Size = New System.Drawing.Size(74, 17)
        Me.VtxLhl.Text = "Local H/L"
        '
        'VtxOhl
        '
        Me.VtxOhl.AutoSize = True
        Me.VtxOhl.Location = New System.Drawing.Point(42, 191)
        Me.VtxOhl.Margin = New System.Windows.Forms.Padding(42, 1, 3, 1)
        Me.VtxOhl.Name = "VtxOhl"
        Me.VtxOhl.Size = New System.Drawing.Size(81, 17)
        Me.VtxOhl.Text = "Overall H/L"
        '
        'RefObj
        '
        Me.RefObj.AutoSize = True
        Me.RefObj.Location = New System.Drawing.Point(3, 210)
        Me.RefObj.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.RefObj.Name = "RefObj"
        Me.RefObj.Size = New System.Drawing.Size(89, 17)
        Me.RefObj.Text = "XRef Objects"
        '
        'ObjFrm
        '
        Me.ObjFrm.AutoSize = True
        Me.ObjFrm.Controls.Add(Me.ObjFlo)
        Me.ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFrm.Location = New System.Drawing.Point(3, 3)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(147, 133)
        Me.ObjFrm.Text = "Object Types"
        '
        'ObjFlo
        '
        Me.ObjFlo.AutoSize = True
        Me.ObjFlo.Controls.Add(Me.LabArc)
        Me.ObjFlo.Controls.Add(Me.LabLin)
        Me.ObjFlo.Controls.Add(Me.LabFac)
        Me.ObjFlo.Controls.Add(Me.LabFea)
        Me.ObjFlo.Controls.Add(Me.LabPln)
        Me.ObjFlo.Controls.Add(Me.LabPl3)
        Me.ObjFlo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFlo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.ObjFlo.Location = New System.Drawing.Point(3, 16)
        Me.ObjFlo.Name = "ObjFlo"
        Me.ObjFlo.Size = New System.Drawing.Size(141, 114)
        '
        'LabArc
        '
        Me.LabArc.AutoSize = True
        Me.LabArc.Location = New System.Drawing.Point(3, 1)
        Me.LabArc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabArc.Name = "LabArc"
        Me.LabArc.Size = New System.Drawing.Size(47, 17)
        Me.LabArc.Text = "Arcs"
        '
        'LabLin
        '
        Me.LabLin.AutoSize = True
        Me.LabLin.Location = New System.Drawing.Point(3, 20)
        Me.LabLin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabLin.Name = "LabLin"
        Me.LabLin.Size = New System.Drawing.Size(51, 17)
        Me.LabLin.Text = "Lines"
        '
        'LabFac
        '
        Me.LabFac.AutoSize = True
        Me.LabFac.Location = New System.Drawing.Point(3, 39)
        Me.LabFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabFac.Name = "LabFac"
        Me.LabFac.Size = New System.Drawing.Size(67, 17)
        Me.LabFac.Text = "3dFaces"
        '
        'LabFea
        '
        Me.LabFea.AutoSize = True
        Me.LabFea.Location = New System.Drawing.Point(3, 58)
        Me.LabFea.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabFea.Name = "LabFea"
        Me.LabFea.Size = New System.Drawing.Size(87, 17)
        Me.LabFea.Text = "FeatureLines"
        '
        'LabPln
        '
        Me.LabPln.AutoSize = True
        Me.LabPln.Location = New System.Drawing.Point(3, 77)
        Me.LabPln.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabPln.Name = "LabPln"
        Me.LabPln.Size = New System.Drawing.Size(67, 17)
        Me.LabPln.Text = "Polylines"
        '
        'LabPl3
        '
        Me.LabPl3.AutoSize = True
        Me.LabPl3.Location = New System.Drawing.Point(3, 96)
        Me.LabPl3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.LabPl3.Name = "LabPl3"
        Me.LabPl3.Size = New System.Drawing.Size(79, 17)
        Me.LabPl3.Text = "3dPolylines"
        '
        'FigLabelOpt
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(465, 506)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(465, 545)
        Me.Name = "FigLabelOpt"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Figure Label Options"
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.DatFrm.ResumeLayout(False)
        Me.DatFrm.PerformLayout()
        Me.BldBar.ResumeLayout(False)
        Me.BldBar.PerformLayout()
        Me.TooBar.ResumeLayout(False)
        Me.TooBar.PerformLayout()
        Me.DrwFrm.ResumeLayout(False)
        Me.DrwFrm.PerformLayout()
        Me.DrwFlo.ResumeLayout(False)
        Me.DrwFlo.PerformLayout()
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjFlo.ResumeLayout(False)
        Me.ObjFlo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents DrwFrm As GroupBox
    Friend WithEvents ObjFrm As GroupBox
    Friend WithEvents DrwFlo As FlowLayoutPanel
    Friend WithEvents DrwCol As CheckBox
    Friend WithEvents DrwSeg As CheckBox
    Friend WithEvents DrwVtx As CheckBox
    Friend WithEvents ObjFlo As FlowLayoutPanel
    Friend WithEvents LabArc As CheckBox
    Friend WithEvents LabLin As CheckBox
    Friend WithEvents LabFac As CheckBox
    Friend WithEvents LabFea As CheckBox
    Friend WithEvents LabPln As CheckBox
    Friend WithEvents LabPl3 As CheckBox
    Public WithEvents DatFrm As GroupBox
    Friend WithEvents WrkGrd As DataGridView
    Friend WithEvents RngVal As DataGridViewTextBoxColumn
    Friend WithEvents ColRed As DataGridViewTextBoxColumn
    Friend WithEvents ColGrn As DataGridViewTextBoxColumn
    Friend WithEvents ColBlu As DataGridViewTextBoxColumn
    Friend WithEvents ColSwa As DataGridViewTextBoxColumn
    Friend WithEvents BldBar As ToolStrip
    Friend WithEvents MinLbl As ToolStripLabel
    Friend WithEvents MinVal As ToolStripTextBox
    Friend WithEvents RngMin As ToolStripLabel
    Friend WithEvents MaxLbl As ToolStripLabel
    Friend WithEvents MaxVal As ToolStripTextBox
    Friend WithEvents RngMax As ToolStripLabel
    Friend WithEvents IntLbl As ToolStripLabel
    Friend WithEvents IntVal As ToolStripTextBox
    Friend WithEvents RngBld As ToolStripButton
    Friend WithEvents TooBar As ToolStrip
    Friend WithEvents TbrNew As ToolStripButton
    Friend WithEvents TbrLod As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents TbrSrt As ToolStripButton
    Friend WithEvents ColSel As ToolStripButton
    Friend WithEvents GenSmp As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents TbrPrt As ToolStripButton
    Friend WithEvents TbrTbl As ToolStripButton
    Friend WithEvents TbrExl As ToolStripButton
    Friend WithEvents TbrWrd As ToolStripButton
    Friend WithEvents VtxTic As CheckBox
    Friend WithEvents VtxSta As CheckBox
    Friend WithEvents VtxElv As CheckBox
    Friend WithEvents SegArr As CheckBox
    Friend WithEvents SegGrd As CheckBox
    Friend WithEvents SegDis As CheckBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents VtxLhl As CheckBox
    Friend WithEvents VtxOhl As CheckBox
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents MinLab As Label
    Friend WithEvents MinLen As NumericUpDown
    Friend WithEvents RefObj As CheckBox
End Class
