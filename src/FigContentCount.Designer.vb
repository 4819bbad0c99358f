<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FigContentCount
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
		Me.components = New System.ComponentModel.Container()
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.ResFrm = New System.Windows.Forms.GroupBox()
		Me.WrkGrd = New System.Windows.Forms.DataGridView()
		Me.FigNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.ResBar = New System.Windows.Forms.ToolStrip()
		Me.GenRep = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
		Me.TbrSav = New System.Windows.Forms.ToolStripButton()
		Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
		Me.TbrExl = New System.Windows.Forms.ToolStripButton()
		Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
		Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
		Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.ConFrm = New System.Windows.Forms.GroupBox()
		Me.ConLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.ConLay = New System.Windows.Forms.ComboBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.ConSel = New System.Windows.Forms.Button()
		Me.ConLab = New System.Windows.Forms.Label()
		Me.ConLst = New System.Windows.Forms.ComboBox()
		Me.ConFld = New System.Windows.Forms.ListBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.FigFrm = New System.Windows.Forms.GroupBox()
		Me.FigLyo = New System.Windows.Forms.TableLayoutPanel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.FigLay = New System.Windows.Forms.ComboBox()
		Me.FigLbl = New System.Windows.Forms.Label()
		Me.FigSel = New System.Windows.Forms.Button()
		Me.FigLab = New System.Windows.Forms.Label()
		Me.FigFld = New System.Windows.Forms.ListBox()
		Me.FigLst = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.ResFrm.SuspendLayout()
		Me.ResBar.SuspendLayout()
		Me.FrmLyo.SuspendLayout()
		Me.ConFrm.SuspendLayout()
		Me.ConLyo.SuspendLayout()
		Me.FigFrm.SuspendLayout()
		Me.FigLyo.SuspendLayout()
		Me.SuspendLayout()
		'
		'ResFrm
		'
		Me.FrmLyo.SetColumnSpan(Me.ResFrm, 2)
		Me.ResFrm.Controls.Add(Me.WrkGrd)
		Me.ResFrm.Controls.Add(Me.ResBar)
		Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ResFrm.Location = New System.Drawing.Point(3, 169)
		Me.ResFrm.Name = "ResFrm"
		Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
		Me.ResFrm.Size = New System.Drawing.Size(386, 260)
		Me.ResFrm.Text = "Results"
		'
		'WrkGrd
		'
		Me.WrkGrd.AllowUserToAddRows = False
		Me.WrkGrd.AllowUserToDeleteRows = False
		Me.WrkGrd.AllowUserToResizeRows = False
		Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FigNam})
		Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
		Me.WrkGrd.Location = New System.Drawing.Point(6, 42)
		Me.WrkGrd.MultiSelect = False
		Me.WrkGrd.Name = "WrkGrd"
		Me.WrkGrd.RowHeadersVisible = False
		Me.WrkGrd.RowTemplate.Height = 18
		Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.WrkGrd.Size = New System.Drawing.Size(374, 212)
		'
		'FigNam
		'
		Me.FigNam.HeaderText = "Name"
		Me.FigNam.Name = "FigNam"
		Me.FigNam.ReadOnly = True
		Me.FigNam.Width = 72
		'
		'ResBar
		'
		Me.ResBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ResBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenRep, Me.ToolStripSeparator4, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.ToolStripSeparator1, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ShoHlp})
		Me.ResBar.Location = New System.Drawing.Point(6, 16)
		Me.ResBar.Name = "ResBar"
		Me.ResBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
		Me.ResBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.ResBar.Size = New System.Drawing.Size(374, 26)
		'
		'GenRep
		'
		Me.GenRep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.GenRep.Image = Global.TorneTix.My.Resources.Resources.COG_DK
		Me.GenRep.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.GenRep.Name = "GenRep"
		Me.GenRep.Size = New System.Drawing.Size(23, 20)
		Me.GenRep.Tag = "COG"
		Me.GenRep.Text = "Generate Report"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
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
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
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
		'ShoHlp
		'
		Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.ShoHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
		Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.ShoHlp.Name = "ShoHlp"
		Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
		Me.ShoHlp.Tag = "HELP"
		Me.ShoHlp.Text = "Show Help"
		'
		'FrmLyo
		'
		Me.FrmLyo.ColumnCount = 2
		Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.FrmLyo.Controls.Add(Me.ConFrm, 1, 0)
		Me.FrmLyo.Controls.Add(Me.FigFrm, 0, 0)
		Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 1)
		Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FrmLyo.Location = New System.Drawing.Point(6, 3)
		Me.FrmLyo.Name = "FrmLyo"
		Me.FrmLyo.RowCount = 2
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FrmLyo.Size = New System.Drawing.Size(392, 432)
		'
		'ConFrm
		'
		Me.ConFrm.AutoSize = True
		Me.ConFrm.Controls.Add(Me.ConLyo)
		Me.ConFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ConFrm.Location = New System.Drawing.Point(199, 3)
		Me.ConFrm.Name = "ConFrm"
		Me.ConFrm.Size = New System.Drawing.Size(190, 160)
		Me.ConFrm.Text = "Contents"
		'
		'ConLyo
		'
		Me.ConLyo.AutoSize = True
		Me.ConLyo.ColumnCount = 3
		Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ConLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.ConLyo.Controls.Add(Me.Label6, 0, 3)
		Me.ConLyo.Controls.Add(Me.Label2, 0, 0)
		Me.ConLyo.Controls.Add(Me.ConLay, 1, 1)
		Me.ConLyo.Controls.Add(Me.Label3, 0, 1)
		Me.ConLyo.Controls.Add(Me.ConSel, 2, 0)
		Me.ConLyo.Controls.Add(Me.ConLab, 1, 0)
		Me.ConLyo.Controls.Add(Me.ConLst, 1, 2)
		Me.ConLyo.Controls.Add(Me.ConFld, 1, 3)
		Me.ConLyo.Controls.Add(Me.Label5, 0, 2)
		Me.ConLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ConLyo.Location = New System.Drawing.Point(3, 16)
		Me.ConLyo.Name = "ConLyo"
		Me.ConLyo.RowCount = 4
		Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.ConLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.ConLyo.Size = New System.Drawing.Size(184, 141)
		'
		'Label6
		'
		Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(12, 85)
		Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(37, 13)
		Me.Label6.Text = "Fields:"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label2
		'
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(3, 6)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(46, 13)
		Me.Label2.Text = "Objects:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ConLay
		'
		Me.ConLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ConLay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ConLay.FormattingEnabled = True
		Me.ConLay.Location = New System.Drawing.Point(55, 28)
		Me.ConLay.Name = "ConLay"
		Me.ConLay.Size = New System.Drawing.Size(99, 21)
		Me.ConLay.Sorted = True
		'
		'Label3
		'
		Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(13, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(36, 13)
		Me.Label3.Text = "Layer:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ConSel
		'
		Me.ConSel.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ConSel.Location = New System.Drawing.Point(160, 2)
		Me.ConSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.ConSel.Name = "ConSel"
		Me.ConSel.Size = New System.Drawing.Size(21, 21)
		Me.ConSel.Text = "<"
		Me.TooTip.SetToolTip(Me.ConSel, "Select Figure Objects")
		'
		'ConLab
		'
		Me.ConLab.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.ConLab.AutoSize = True
		Me.ConLab.Location = New System.Drawing.Point(55, 6)
		Me.ConLab.Name = "ConLab"
		Me.ConLab.Size = New System.Drawing.Size(64, 13)
		Me.ConLab.Text = "(0) Selected"
		Me.ConLab.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ConLst
		'
		Me.ConLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ConLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ConLst.FormattingEnabled = True
		Me.ConLst.Location = New System.Drawing.Point(55, 55)
		Me.ConLst.Name = "ConTbl"
		Me.ConLst.Size = New System.Drawing.Size(99, 21)
		Me.ConLst.Sorted = True
		'
		'ConFld
		'
		Me.ConFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.ConFld.FormattingEnabled = True
		Me.ConFld.Location = New System.Drawing.Point(55, 82)
		Me.ConFld.Name = "ConFld"
		Me.ConFld.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.ConFld.Size = New System.Drawing.Size(99, 56)
		'
		'Label5
		'
		Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(12, 59)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(37, 13)
		Me.Label5.Text = "Table:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'FigFrm
		'
		Me.FigFrm.AutoSize = True
		Me.FigFrm.Controls.Add(Me.FigLyo)
		Me.FigFrm.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FigFrm.Location = New System.Drawing.Point(3, 3)
		Me.FigFrm.Name = "FigFrm"
		Me.FigFrm.Size = New System.Drawing.Size(190, 160)
		Me.FigFrm.Text = "Figures"
		'
		'FigLyo
		'
		Me.FigLyo.AutoSize = True
		Me.FigLyo.ColumnCount = 3
		Me.FigLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.FigLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FigLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.FigLyo.Controls.Add(Me.Label4, 0, 3)
		Me.FigLyo.Controls.Add(Me.Label9, 0, 0)
		Me.FigLyo.Controls.Add(Me.FigLay, 1, 1)
		Me.FigLyo.Controls.Add(Me.FigLbl, 0, 1)
		Me.FigLyo.Controls.Add(Me.FigSel, 2, 0)
		Me.FigLyo.Controls.Add(Me.FigLab, 1, 0)
		Me.FigLyo.Controls.Add(Me.FigFld, 1, 3)
		Me.FigLyo.Controls.Add(Me.FigLst, 1, 2)
		Me.FigLyo.Controls.Add(Me.Label1, 0, 2)
		Me.FigLyo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FigLyo.Location = New System.Drawing.Point(3, 16)
		Me.FigLyo.Name = "FigLyo"
		Me.FigLyo.RowCount = 4
		Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.FigLyo.Size = New System.Drawing.Size(184, 141)
		'
		'Label4
		'
		Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(17, 85)
		Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(32, 13)
		Me.Label4.Text = "Field:"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label9
		'
		Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(3, 6)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(46, 13)
		Me.Label9.Text = "Objects:"
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'FigLay
		'
		Me.FigLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FigLay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FigLay.FormattingEnabled = True
		Me.FigLay.Location = New System.Drawing.Point(55, 28)
		Me.FigLay.Name = "FigLay"
		Me.FigLay.Size = New System.Drawing.Size(99, 21)
		Me.FigLay.Sorted = True
		'
		'FigLbl
		'
		Me.FigLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.FigLbl.AutoSize = True
		Me.FigLbl.Location = New System.Drawing.Point(13, 32)
		Me.FigLbl.Name = "FigLbl"
		Me.FigLbl.Size = New System.Drawing.Size(36, 13)
		Me.FigLbl.Text = "Layer:"
		Me.FigLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'FigSel
		'
		Me.FigSel.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.FigSel.Location = New System.Drawing.Point(160, 2)
		Me.FigSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.FigSel.Name = "FigSel"
		Me.FigSel.Size = New System.Drawing.Size(21, 21)
		Me.FigSel.Text = "<"
		Me.TooTip.SetToolTip(Me.FigSel, "Select Figure Objects")
		'
		'FigLab
		'
		Me.FigLab.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.FigLab.AutoSize = True
		Me.FigLab.Location = New System.Drawing.Point(55, 6)
		Me.FigLab.Name = "FigLab"
		Me.FigLab.Size = New System.Drawing.Size(64, 13)
		Me.FigLab.Text = "(0) Selected"
		Me.FigLab.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FigFld
		'
		Me.FigFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.FigFld.FormattingEnabled = True
		Me.FigFld.Location = New System.Drawing.Point(55, 82)
		Me.FigFld.Name = "FigFld"
		Me.FigFld.Size = New System.Drawing.Size(99, 56)
		'
		'FigLst
		'
		Me.FigLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FigLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FigLst.FormattingEnabled = True
		Me.FigLst.Location = New System.Drawing.Point(55, 55)
		Me.FigLst.Name = "FigLst"
		Me.FigLst.Size = New System.Drawing.Size(99, 21)
		Me.FigLst.Sorted = True
		'
		'Label1
		'
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 59)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(37, 13)
		Me.Label1.Text = "Table:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'FigContentCount
		'
		Me.ClientSize = New System.Drawing.Size(404, 441)
		Me.Controls.Add(Me.FrmLyo)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(360, 360)
		Me.Name = "FigContentCount"
		Me.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Figure Content Count"
		Me.ResFrm.ResumeLayout(False)
		Me.ResFrm.PerformLayout()
		Me.ResBar.ResumeLayout(False)
		Me.ResBar.PerformLayout()
		Me.FrmLyo.ResumeLayout(False)
		Me.FrmLyo.PerformLayout()
		Me.ConFrm.ResumeLayout(False)
		Me.ConFrm.PerformLayout()
		Me.ConLyo.ResumeLayout(False)
		Me.ConLyo.PerformLayout()
		Me.FigFrm.ResumeLayout(False)
		Me.FigFrm.PerformLayout()
		Me.FigLyo.ResumeLayout(False)
		Me.FigLyo.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents ResFrm As System.Windows.Forms.GroupBox
	Friend WithEvents ResBar As System.Windows.Forms.ToolStrip
	Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
	Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
	Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
	Public WithEvents FigFrm As System.Windows.Forms.GroupBox
	Friend WithEvents FigLyo As System.Windows.Forms.TableLayoutPanel
	Public WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents TooTip As System.Windows.Forms.ToolTip
	Friend WithEvents GenRep As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents FigSel As System.Windows.Forms.Button
	Friend WithEvents FigLay As System.Windows.Forms.ComboBox
	Public WithEvents FigLbl As System.Windows.Forms.Label
	Friend WithEvents FigNam As System.Windows.Forms.DataGridViewTextBoxColumn
	Public WithEvents FigLab As System.Windows.Forms.Label
	Public WithEvents ConFrm As System.Windows.Forms.GroupBox
	Friend WithEvents ConLyo As System.Windows.Forms.TableLayoutPanel
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ConLay As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents ConSel As System.Windows.Forms.Button
	Public WithEvents ConLab As Label
	Friend WithEvents ConLst As ComboBox
	Public WithEvents Label4 As Label
	Friend WithEvents FigFld As ListBox
	Friend WithEvents FigLst As ComboBox
	Public WithEvents Label1 As Label
	Public WithEvents Label6 As Label
	Friend WithEvents ConFld As ListBox
	Public WithEvents Label5 As Label
End Class
