<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrjCoordEntry
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrjCoordEntry))
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrcLbl = New System.Windows.Forms.Label()
        Me.TarDes = New System.Windows.Forms.Label()
        Me.SrcDes = New System.Windows.Forms.Label()
        Me.TarSel = New System.Windows.Forms.Button()
        Me.SrcSel = New System.Windows.Forms.Button()
        Me.SrcTxt = New System.Windows.Forms.TextBox()
        Me.TarTxt = New System.Windows.Forms.TextBox()
        Me.TarLbl = New System.Windows.Forms.Label()
        Me.BtnImg = New System.Windows.Forms.ImageList(Me.components)
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me._SrcCod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SrcNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SrcEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._TarCod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._TarNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._TarEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResTbr = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.EntFrm = New System.Windows.Forms.GroupBox()
        Me.EdtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LabTwo = New System.Windows.Forms.Label()
        Me.LabOne = New System.Windows.Forms.Label()
        Me.PikPnt = New System.Windows.Forms.Button()
        Me.EntOne = New System.Windows.Forms.TextBox()
        Me.EntTwo = New System.Windows.Forms.TextBox()
        Me.PrcEnt = New System.Windows.Forms.Button()
        Me.UniOne = New System.Windows.Forms.Label()
        Me.UniTwo = New System.Windows.Forms.Label()
        Me.Frame7 = New System.Windows.Forms.GroupBox()
        Me.Entry4 = New System.Windows.Forms.RadioButton()
        Me.Entry3 = New System.Windows.Forms.RadioButton()
        Me.Entry1 = New System.Windows.Forms.RadioButton()
        Me.Entry2 = New System.Windows.Forms.RadioButton()
        Me.Entry6 = New System.Windows.Forms.RadioButton()
        Me.Entry5 = New System.Windows.Forms.RadioButton()
        Me.Frame8 = New System.Windows.Forms.GroupBox()
        Me.ResFmt = New System.Windows.Forms.CheckBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Help = New System.Windows.Forms.Button()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.ResTbr.SuspendLayout()
        Me.EntFrm.SuspendLayout()
        Me.EdtLyo.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SysFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.SysFrm, 2)
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysFrm.Location = New System.Drawing.Point(3, 3)
        Me.SysFrm.Name = "SysFrm"
        Me.SysFrm.Size = New System.Drawing.Size(555, 90)
        Me.SysFrm.Text = "System Selection"
        '
        'SysLyo
        '
        Me.SysLyo.AutoSize = True
        Me.SysLyo.ColumnCount = 4
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.Controls.Add(Me.SrcLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.TarDes, 3, 1)
        Me.SysLyo.Controls.Add(Me.SrcDes, 3, 0)
        Me.SysLyo.Controls.Add(Me.TarSel, 2, 1)
        Me.SysLyo.Controls.Add(Me.SrcSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.SrcTxt, 1, 0)
        Me.SysLyo.Controls.Add(Me.TarTxt, 1, 1)
        Me.SysLyo.Controls.Add(Me.TarLbl, 0, 1)
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysLyo.Location = New System.Drawing.Point(3, 16)
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.RowCount = 2
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SysLyo.Size = New System.Drawing.Size(549, 71)
        '
        'SrcLbl
        '
        Me.SrcLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcLbl.AutoSize = True
        Me.SrcLbl.Location = New System.Drawing.Point(3, 6)
        Me.SrcLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.SrcLbl.Name = "SrcLbl"
        Me.SrcLbl.Size = New System.Drawing.Size(44, 13)
        Me.SrcLbl.Text = "Source:"
        Me.SrcLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TarDes
        '
        Me.TarDes.AutoSize = True
        Me.TarDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TarDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarDes.Location = New System.Drawing.Point(173, 35)
        Me.TarDes.Name = "TarDes"
        Me.TarDes.Size = New System.Drawing.Size(373, 36)
        '
        'SrcDes
        '
        Me.SrcDes.AutoSize = True
        Me.SrcDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SrcDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcDes.Location = New System.Drawing.Point(173, 0)
        Me.SrcDes.Name = "SrcDes"
        Me.SrcDes.Size = New System.Drawing.Size(373, 35)
        '
        'TarSel
        '
        Me.TarSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TarSel.Location = New System.Drawing.Point(143, 38)
        Me.TarSel.Name = "TarSel"
        Me.TarSel.Size = New System.Drawing.Size(24, 20)
        Me.TarSel.Text = "..."
        Me.TooTip.SetToolTip(Me.TarSel, "Select target coordinate system")
        '
        'SrcSel
        '
        Me.SrcSel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SrcSel.Location = New System.Drawing.Point(143, 3)
        Me.SrcSel.Name = "SrcSel"
        Me.SrcSel.Size = New System.Drawing.Size(24, 20)
        Me.SrcSel.Text = "..."
        Me.TooTip.SetToolTip(Me.SrcSel, "Select source coordinate system")
        '
        'SrcTxt
        '
        Me.SrcTxt.AcceptsReturn = True
        Me.SrcTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SrcTxt.BackColor = System.Drawing.SystemColors.Window
        Me.SrcTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SrcTxt.Location = New System.Drawing.Point(53, 3)
        Me.SrcTxt.Name = "SrcTxt"
        Me.SrcTxt.Size = New System.Drawing.Size(84, 20)
        Me.SrcTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarTxt
        '
        Me.TarTxt.AcceptsReturn = True
        Me.TarTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarTxt.BackColor = System.Drawing.SystemColors.Window
        Me.TarTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TarTxt.Location = New System.Drawing.Point(53, 38)
        Me.TarTxt.Name = "TarTxt"
        Me.TarTxt.Size = New System.Drawing.Size(84, 20)
        Me.TarTxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarLbl
        '
        Me.TarLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarLbl.AutoSize = True
        Me.TarLbl.Location = New System.Drawing.Point(3, 41)
        Me.TarLbl.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.TarLbl.Name = "TarLbl"
        Me.TarLbl.Size = New System.Drawing.Size(44, 13)
        Me.TarLbl.Text = "Target:"
        Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnImg
        '
        Me.BtnImg.ImageStream = CType(resources.GetObject("BtnImg.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.BtnImg.TransparentColor = System.Drawing.Color.White
        Me.BtnImg.Images.SetKeyName(0, "accept.bmp")
        Me.BtnImg.Images.SetKeyName(1, "pointersm4.bmp")
        Me.BtnImg.Images.SetKeyName(2, "_ellipses.bmp")
        '
        'ResFrm
        '
        Me.FrmLyo.SetColumnSpan(Me.ResFrm, 2)
        Me.ResFrm.Controls.Add(Me.ResGrd)
        Me.ResFrm.Controls.Add(Me.ResTbr)
        Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResFrm.Location = New System.Drawing.Point(3, 231)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ResFrm.Size = New System.Drawing.Size(555, 192)
        Me.ResFrm.Text = "Session Results"
        '
        'ResGrd
        '
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AllowUserToResizeRows = False
        Me.ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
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
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._SrcCod, Me._SrcNor, Me._SrcEas, Me._TarCod, Me._TarNor, Me._TarEas})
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
        Me.ResGrd.Location = New System.Drawing.Point(6, 41)
        Me.ResGrd.MultiSelect = False
        Me.ResGrd.Name = "ResGrd"
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.RowTemplate.Height = 18
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(543, 145)
        '
        '_SrcCod
        '
        Me._SrcCod.HeaderText = "Code"
        Me._SrcCod.Name = "_SrcCod"
        Me._SrcCod.Width = 57
        '
        '_SrcNor
        '
        Me._SrcNor.HeaderText = "Source Northing"
        Me._SrcNor.Name = "_SrcNor"
        '
        '_SrcEas
        '
        Me._SrcEas.HeaderText = "Source Easting"
        Me._SrcEas.Name = "_SrcEas"
        Me._SrcEas.Width = 96
        '
        '_TarCod
        '
        Me._TarCod.HeaderText = "Code"
        Me._TarCod.Name = "_TarCod"
        Me._TarCod.Width = 57
        '
        '_TarNor
        '
        Me._TarNor.HeaderText = "Target Northing"
        Me._TarNor.Name = "_TarNor"
        Me._TarNor.Width = 97
        '
        '_TarEas
        '
        Me._TarEas.HeaderText = "Target Easting"
        Me._TarEas.Name = "_TarEas"
        Me._TarEas.Width = 93
        '
        'ResTbr
        '
        Me.ResTbr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ResTbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.ToolStripSeparator6, Me.TbrCpy, Me.TbrSav, Me.ToolStripSeparator4, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.ResTbr.Location = New System.Drawing.Point(6, 16)
        Me.ResTbr.Name = "ResTbr"
        Me.ResTbr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ResTbr.Size = New System.Drawing.Size(543, 25)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 22)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear Grid Contents"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 22)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 22)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 22)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(23, 22)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 22)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 22)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'EntFrm
        '
        Me.EntFrm.Controls.Add(Me.EdtLyo)
        Me.EntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EntFrm.Location = New System.Drawing.Point(3, 99)
        Me.EntFrm.Name = "EntFrm"
        Me.EntFrm.Size = New System.Drawing.Size(386, 76)
        Me.EntFrm.Text = "Entry Values"
        '
        'EdtLyo
        '
        Me.EdtLyo.ColumnCount = 4
        Me.EdtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 66.0!))
        Me.EdtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EdtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.EdtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.EdtLyo.Controls.Add(Me.LabTwo, 0, 1)
        Me.EdtLyo.Controls.Add(Me.LabOne, 0, 0)
        Me.EdtLyo.Controls.Add(Me.PikPnt, 3, 0)
        Me.EdtLyo.Controls.Add(Me.EntOne, 1, 0)
        Me.EdtLyo.Controls.Add(Me.EntTwo, 1, 1)
        Me.EdtLyo.Controls.Add(Me.PrcEnt, 3, 1)
        Me.EdtLyo.Controls.Add(Me.UniOne, 2, 0)
        Me.EdtLyo.Controls.Add(Me.UniTwo, 2, 1)
        Me.EdtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EdtLyo.Location = New System.Drawing.Point(3, 16)
        Me.EdtLyo.Name = "EdtLyo"
        Me.EdtLyo.RowCount = 2
        Me.EdtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EdtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EdtLyo.Size = New System.Drawing.Size(380, 57)
        '
        'LabTwo
        '
        Me.LabTwo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabTwo.AutoSize = True
        Me.LabTwo.Location = New System.Drawing.Point(53, 36)
        Me.LabTwo.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LabTwo.Name = "LabTwo"
        Me.LabTwo.Size = New System.Drawing.Size(10, 13)
        Me.LabTwo.Text = ":"
        Me.LabTwo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabOne
        '
        Me.LabOne.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabOne.AutoSize = True
        Me.LabOne.Location = New System.Drawing.Point(53, 7)
        Me.LabOne.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.LabOne.Name = "LabOne"
        Me.LabOne.Size = New System.Drawing.Size(10, 13)
        Me.LabOne.Text = ":"
        Me.LabOne.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PikPnt
        '
        Me.PikPnt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PikPnt.AutoSize = True
        Me.PikPnt.Image = Global.TorneTix.My.Resources.Resources.PICKPNT_DK
        Me.PikPnt.Location = New System.Drawing.Point(356, 2)
        Me.PikPnt.Margin = New System.Windows.Forms.Padding(0)
        Me.PikPnt.Name = "PikPnt"
        Me.PikPnt.Size = New System.Drawing.Size(24, 24)
        Me.PikPnt.Tag = "PICKPNT"
        Me.TooTip.SetToolTip(Me.PikPnt, "Pick entry values in drawing")
        '
        'EntOne
        '
        Me.EntOne.AcceptsReturn = True
        Me.EntOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntOne.BackColor = System.Drawing.SystemColors.Window
        Me.EntOne.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EntOne.Location = New System.Drawing.Point(69, 4)
        Me.EntOne.Name = "EntOne"
        Me.EntOne.Size = New System.Drawing.Size(224, 20)
        Me.EntOne.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EntTwo
        '
        Me.EntTwo.AcceptsReturn = True
        Me.EntTwo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntTwo.BackColor = System.Drawing.SystemColors.Window
        Me.EntTwo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EntTwo.Location = New System.Drawing.Point(69, 32)
        Me.EntTwo.Name = "EntTwo"
        Me.EntTwo.Size = New System.Drawing.Size(224, 20)
        Me.EntTwo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrcEnt
        '
        Me.PrcEnt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PrcEnt.AutoSize = True
        Me.PrcEnt.Image = Global.TorneTix.My.Resources.Resources.CHECK4_DK
        Me.PrcEnt.Location = New System.Drawing.Point(356, 30)
        Me.PrcEnt.Margin = New System.Windows.Forms.Padding(0)
        Me.PrcEnt.Name = "PrcEnt"
        Me.PrcEnt.Size = New System.Drawing.Size(24, 24)
        Me.PrcEnt.Tag = "CHECK4"
        Me.TooTip.SetToolTip(Me.PrcEnt, "Process current entry")
        '
        'UniOne
        '
        Me.UniOne.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UniOne.AutoSize = True
        Me.UniOne.Location = New System.Drawing.Point(299, 7)
        Me.UniOne.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.UniOne.Name = "UniOne"
        Me.UniOne.Size = New System.Drawing.Size(10, 13)
        Me.UniOne.Text = ":"
        Me.UniOne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UniTwo
        '
        Me.UniTwo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.UniTwo.AutoSize = True
        Me.UniTwo.Location = New System.Drawing.Point(299, 36)
        Me.UniTwo.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.UniTwo.Name = "UniTwo"
        Me.UniTwo.Size = New System.Drawing.Size(10, 13)
        Me.UniTwo.Text = ":"
        Me.UniTwo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame7
        '
        Me.Frame7.Controls.Add(Me.Entry4)
        Me.Frame7.Controls.Add(Me.Entry3)
        Me.Frame7.Controls.Add(Me.Entry1)
        Me.Frame7.Controls.Add(Me.Entry2)
        Me.Frame7.Controls.Add(Me.Entry6)
        Me.Frame7.Controls.Add(Me.Entry5)
        Me.Frame7.Location = New System.Drawing.Point(395, 99)
        Me.Frame7.Name = "Frame7"
        Me.FrmLyo.SetRowSpan(Me.Frame7, 2)
        Me.Frame7.Size = New System.Drawing.Size(163, 126)
        Me.Frame7.Text = "Entry Method"
        '
        'Entry4
        '
        Me.Entry4.AutoSize = True
        Me.Entry4.Location = New System.Drawing.Point(10, 68)
        Me.Entry4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry4.Name = "Entry4"
        Me.Entry4.Size = New System.Drawing.Size(145, 17)
        Me.Entry4.Text = "Longitude, Latitude (Dec)"
        '
        'Entry3
        '
        Me.Entry3.AutoSize = True
        Me.Entry3.Location = New System.Drawing.Point(10, 51)
        Me.Entry3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry3.Name = "Entry3"
        Me.Entry3.Size = New System.Drawing.Size(145, 17)
        Me.Entry3.Text = "Latitude, Longitude (Dec)"
        '
        'Entry1
        '
        Me.Entry1.AutoSize = True
        Me.Entry1.Location = New System.Drawing.Point(10, 17)
        Me.Entry1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry1.Name = "Entry1"
        Me.Entry1.Size = New System.Drawing.Size(106, 17)
        Me.Entry1.Text = "Northing, Easting"
        '
        'Entry2
        '
        Me.Entry2.AutoSize = True
        Me.Entry2.Location = New System.Drawing.Point(10, 34)
        Me.Entry2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry2.Name = "Entry2"
        Me.Entry2.Size = New System.Drawing.Size(106, 17)
        Me.Entry2.Text = "Easting, Northing"
        '
        'Entry6
        '
        Me.Entry6.AutoSize = True
        Me.Entry6.Location = New System.Drawing.Point(10, 102)
        Me.Entry6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry6.Name = "Entry6"
        Me.Entry6.Size = New System.Drawing.Size(146, 17)
        Me.Entry6.Text = "Longitude, Latitude (Dms)"
        '
        'Entry5
        '
        Me.Entry5.AutoSize = True
        Me.Entry5.Location = New System.Drawing.Point(10, 85)
        Me.Entry5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Entry5.Name = "Entry5"
        Me.Entry5.Size = New System.Drawing.Size(146, 17)
        Me.Entry5.Text = "Latitude, Longitude (Dms)"
        '
        'Frame8
        '
        Me.Frame8.Controls.Add(Me.ResFmt)
        Me.Frame8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Frame8.Location = New System.Drawing.Point(3, 181)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.Size = New System.Drawing.Size(386, 44)
        Me.Frame8.Text = "Options"
        '
        'ResFmt
        '
        Me.ResFmt.AutoSize = True
        Me.ResFmt.Location = New System.Drawing.Point(10, 18)
        Me.ResFmt.Name = "ResFmt"
        Me.ResFmt.Size = New System.Drawing.Size(193, 17)
        Me.ResFmt.Text = "Format Resulting Lat/Long as DMS"
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(89, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(80, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(3, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 27)
        Me.Cancel.Text = "Exit"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 2
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(194, 429)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(172, 33)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.Frame8, 0, 2)
        Me.FrmLyo.Controls.Add(Me.Frame7, 1, 1)
        Me.FrmLyo.Controls.Add(Me.EntFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(561, 465)
        '
        'Help
        '
        Me.Help.Location = New System.Drawing.Point(89, 3)
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(80, 28)
        Me.Help.Text = "Help ..."
        '
        'PrjCoordEntry
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(567, 471)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(575, 450)
        Me.Name = "PrjCoordEntry"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Coordinate Entry"
        Me.SysFrm.ResumeLayout(False)
        Me.SysFrm.PerformLayout()
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.ResTbr.ResumeLayout(False)
        Me.ResTbr.PerformLayout()
        Me.EntFrm.ResumeLayout(False)
        Me.EdtLyo.ResumeLayout(False)
        Me.EdtLyo.PerformLayout()
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SysFrm As System.Windows.Forms.GroupBox
    Public WithEvents SrcLbl As System.Windows.Forms.Label
    Public WithEvents SrcTxt As System.Windows.Forms.TextBox
    Public WithEvents SrcSel As System.Windows.Forms.Button
    Public WithEvents TarLbl As System.Windows.Forms.Label
    Public WithEvents TarTxt As System.Windows.Forms.TextBox
    Public WithEvents TarSel As System.Windows.Forms.Button
    Public WithEvents SrcDes As System.Windows.Forms.Label
    Public WithEvents TarDes As System.Windows.Forms.Label
    Public WithEvents ResFrm As System.Windows.Forms.GroupBox
    Public WithEvents EntFrm As System.Windows.Forms.GroupBox
    Public WithEvents LabOne As System.Windows.Forms.Label
    Public WithEvents EntOne As System.Windows.Forms.TextBox
    Public WithEvents LabTwo As System.Windows.Forms.Label
    Public WithEvents EntTwo As System.Windows.Forms.TextBox
    Public WithEvents UniTwo As System.Windows.Forms.Label
    Public WithEvents UniOne As System.Windows.Forms.Label
    Public WithEvents PikPnt As System.Windows.Forms.Button
    Public WithEvents PrcEnt As System.Windows.Forms.Button
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents Entry1 As System.Windows.Forms.RadioButton
    Public WithEvents Entry2 As System.Windows.Forms.RadioButton
    Public WithEvents Entry3 As System.Windows.Forms.RadioButton
    Public WithEvents Entry4 As System.Windows.Forms.RadioButton
    Public WithEvents Entry6 As System.Windows.Forms.RadioButton
    Public WithEvents Entry5 As System.Windows.Forms.RadioButton
    Public WithEvents Frame8 As System.Windows.Forms.GroupBox
    Public WithEvents ResFmt As System.Windows.Forms.CheckBox
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents BtnImg As System.Windows.Forms.ImageList
    Friend WithEvents ResTbr As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents EdtLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SysLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Help As System.Windows.Forms.Button
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents _SrcCod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _SrcNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _SrcEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _TarCod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _TarNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _TarEas As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
