Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntInqStakeout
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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PntInqStakeout))
        Me.FldBar = New System.Windows.Forms.ToolStrip()
        Me.FldTop = New System.Windows.Forms.ToolStripButton()
        Me.FldUpp = New System.Windows.Forms.ToolStripButton()
        Me.FldDnn = New System.Windows.Forms.ToolStripButton()
        Me.FldBot = New System.Windows.Forms.ToolStripButton()
        Me.VerSpl = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpTmp = New System.Windows.Forms.Button()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me._Field = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._Toggle = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me._Header = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrpLbl = New System.Windows.Forms.Label()
        Me.DesTbr = New System.Windows.Forms.ToolStrip()
        Me.GenRep = New System.Windows.Forms.ToolStripButton()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.AliTol = New System.Windows.Forms.NumericUpDown()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.AliPri = New System.Windows.Forms.Label()
        Me.AliSec = New System.Windows.Forms.Label()
        Me.AliLbl = New System.Windows.Forms.Label()
        Me.OccNam = New System.Windows.Forms.TextBox()
        Me.OccPik = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BakPik = New System.Windows.Forms.Button()
        Me.BakNam = New System.Windows.Forms.TextBox()
        Me.TolLbl = New System.Windows.Forms.Label()
        Me.MaxDis = New System.Windows.Forms.NumericUpDown()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TopOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrMtx = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.HtmBdr = New System.Windows.Forms.ToolStripButton()
        Me.HtmFnt = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmSiz = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmPad = New System.Windows.Forms.ToolStripComboBox()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.NumDec = New System.Windows.Forms.ToolStripComboBox()
        Me.UseCom = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.WebPan = New System.Windows.Forms.Panel()
        Me.WebWin = New System.Windows.Forms.WebBrowser()
        Me.FldBar.SuspendLayout()
        Me.VerSpl.Panel1.SuspendLayout()
        Me.VerSpl.Panel2.SuspendLayout()
        Me.VerSpl.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.DesTbr.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.WebPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'FldBar
        '
        Me.LftLyo.SetColumnSpan(Me.FldBar, 3)
        Me.FldBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FldTop, Me.FldUpp, Me.FldDnn, Me.FldBot})
        Me.FldBar.Location = New System.Drawing.Point(0, 178)
        Me.FldBar.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FldBar.Name = "FldBar"
        Me.FldBar.Padding = New System.Windows.Forms.Padding(0)
        Me.FldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FldBar.Size = New System.Drawing.Size(182, 25)
        '
        'FldTop
        '
        Me.FldTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldTop.Image = Global.TorneTix.My.Resources.Resources.ROWMOVTOP_DK
        Me.FldTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldTop.Name = "FldTop"
        Me.FldTop.Size = New System.Drawing.Size(23, 22)
        Me.FldTop.Tag = "ROWMOVTOP"
        Me.FldTop.Text = "Move to Top"
        '
        'FldUpp
        '
        Me.FldUpp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldUpp.Image = Global.TorneTix.My.Resources.Resources.ROWMOVUPP_DK
        Me.FldUpp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldUpp.Name = "FldUpp"
        Me.FldUpp.Size = New System.Drawing.Size(23, 22)
        Me.FldUpp.Tag = "ROWMOVUPP"
        Me.FldUpp.Text = "Move Up"
        '
        'FldDnn
        '
        Me.FldDnn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldDnn.Image = Global.TorneTix.My.Resources.Resources.ROWMOVDNN_DK
        Me.FldDnn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldDnn.Name = "FldDnn"
        Me.FldDnn.Size = New System.Drawing.Size(23, 22)
        Me.FldDnn.Tag = "ROWMOVDNN"
        Me.FldDnn.Text = "Move Down"
        '
        'FldBot
        '
        Me.FldBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FldBot.Image = Global.TorneTix.My.Resources.Resources.ROWMOVBOT_DK
        Me.FldBot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FldBot.Name = "FldBot"
        Me.FldBot.Size = New System.Drawing.Size(23, 22)
        Me.FldBot.Tag = "ROWMOVBOT"
        Me.FldBot.Text = "Move to Bottom"
        '
        'VerSpl
        '
        Me.VerSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.VerSpl.Location = New System.Drawing.Point(0, 0)
        Me.VerSpl.Name = "VerSpl"
        '
        'VerSpl.Panel1
        '
        Me.VerSpl.Panel1.Controls.Add(Me.LftLyo)
        Me.VerSpl.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'VerSpl.Panel2
        '
        Me.VerSpl.Panel2.Controls.Add(Me.RgtLyo)
        Me.VerSpl.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.VerSpl.Size = New System.Drawing.Size(834, 614)
        Me.VerSpl.SplitterDistance = 188
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 3
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.LftLyo.Controls.Add(Me.GrpTmp, 2, 3)
        Me.LftLyo.Controls.Add(Me.FldGrd, 0, 8)
        Me.LftLyo.Controls.Add(Me.GrpLbl, 0, 3)
        Me.LftLyo.Controls.Add(Me.FldBar, 0, 7)
        Me.LftLyo.Controls.Add(Me.DesTbr, 0, 0)
        Me.LftLyo.Controls.Add(Me.GrpLst, 1, 3)
        Me.LftLyo.Controls.Add(Me.AliTol, 1, 6)
        Me.LftLyo.Controls.Add(Me.AliLst, 1, 5)
        Me.LftLyo.Controls.Add(Me.AliPri, 0, 5)
        Me.LftLyo.Controls.Add(Me.AliSec, 0, 6)
        Me.LftLyo.Controls.Add(Me.AliLbl, 0, 1)
        Me.LftLyo.Controls.Add(Me.OccNam, 1, 1)
        Me.LftLyo.Controls.Add(Me.OccPik, 2, 1)
        Me.LftLyo.Controls.Add(Me.Label1, 0, 2)
        Me.LftLyo.Controls.Add(Me.BakPik, 2, 2)
        Me.LftLyo.Controls.Add(Me.BakNam, 1, 2)
        Me.LftLyo.Controls.Add(Me.TolLbl, 0, 4)
        Me.LftLyo.Controls.Add(Me.MaxDis, 1, 4)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(3, 3)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 9
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.LftLyo.Size = New System.Drawing.Size(182, 608)
        '
        'GrpTmp
        '
        Me.GrpTmp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GrpTmp.Location = New System.Drawing.Point(161, 79)
        Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpTmp.Name = "GrpTmp"
        Me.GrpTmp.Size = New System.Drawing.Size(18, 21)
        Me.GrpTmp.Text = "<"
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._Field, Me._Toggle, Me._Header})
        Me.LftLyo.SetColumnSpan(Me.FldGrd, 3)
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FldGrd.DefaultCellStyle = DataGridViewCellStyle11
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(3, 206)
        Me.FldGrd.Name = "FldGrd"
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.RowTemplate.Height = 21
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(176, 399)
        '
        '_Field
        '
        Me._Field.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me._Field.DefaultCellStyle = DataGridViewCellStyle12
        Me._Field.HeaderText = "Field"
        Me._Field.Name = "_Field"
        Me._Field.ReadOnly = True
        Me._Field.Width = 54
        '
        '_Toggle
        '
        Me._Toggle.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me._Toggle.HeaderText = "*"
        Me._Toggle.Name = "_Toggle"
        Me._Toggle.Width = 19
        '
        '_Header
        '
        Me._Header.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me._Header.HeaderText = "Header"
        Me._Header.Name = "_Header"
        '
        'GrpLbl
        '
        Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLbl.AutoSize = True
        Me.GrpLbl.Location = New System.Drawing.Point(22, 84)
        Me.GrpLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GrpLbl.Name = "GrpLbl"
        Me.GrpLbl.Size = New System.Drawing.Size(39, 13)
        Me.GrpLbl.Text = "Group:"
        Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesTbr
        '
        Me.LftLyo.SetColumnSpan(Me.DesTbr, 3)
        Me.DesTbr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DesTbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenRep})
        Me.DesTbr.Location = New System.Drawing.Point(0, 0)
        Me.DesTbr.Name = "DesTbr"
        Me.DesTbr.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
        Me.DesTbr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DesTbr.Size = New System.Drawing.Size(182, 27)
        '
        'GenRep
        '
        Me.GenRep.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.GenRep.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GenRep.Name = "GenRep"
        Me.GenRep.Size = New System.Drawing.Size(112, 20)
        Me.GenRep.Tag = "COG"
        Me.GenRep.Text = "Generate Report"
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(67, 79)
        Me.GrpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(88, 21)
        '
        'AliTol
        '
        Me.AliTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliTol.Increment = New Decimal(New Integer() {50, 0, 0, 65536})
        Me.AliTol.Location = New System.Drawing.Point(67, 153)
        Me.AliTol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AliTol.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.AliTol.Name = "AliTol"
        Me.AliTol.Size = New System.Drawing.Size(88, 20)
        Me.AliTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(67, 128)
        Me.AliLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(88, 21)
        '
        'AliPri
        '
        Me.AliPri.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliPri.AutoSize = True
        Me.AliPri.Location = New System.Drawing.Point(5, 133)
        Me.AliPri.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AliPri.Name = "AliPri"
        Me.AliPri.Size = New System.Drawing.Size(56, 13)
        Me.AliPri.Text = "Alignment:"
        Me.AliPri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliSec
        '
        Me.AliSec.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliSec.AutoSize = True
        Me.AliSec.Location = New System.Drawing.Point(3, 158)
        Me.AliSec.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AliSec.Name = "AliSec"
        Me.AliSec.Size = New System.Drawing.Size(58, 13)
        Me.AliSec.Text = "Tolerance:"
        Me.AliSec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLbl
        '
        Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLbl.AutoSize = True
        Me.AliLbl.Location = New System.Drawing.Point(14, 34)
        Me.AliLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.AliLbl.Name = "AliLbl"
        Me.AliLbl.Size = New System.Drawing.Size(47, 13)
        Me.AliLbl.Text = "Occupy:"
        Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OccNam
        '
        Me.OccNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OccNam.Location = New System.Drawing.Point(67, 29)
        Me.OccNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OccNam.Name = "OccNam"
        Me.OccNam.Size = New System.Drawing.Size(88, 20)
        Me.OccNam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OccPik
        '
        Me.OccPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OccPik.Location = New System.Drawing.Point(161, 29)
        Me.OccPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OccPik.Name = "OccPik"
        Me.OccPik.Size = New System.Drawing.Size(18, 21)
        Me.OccPik.Text = "<"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 59)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.Text = "Backsight:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BakPik
        '
        Me.BakPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BakPik.Location = New System.Drawing.Point(161, 54)
        Me.BakPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BakPik.Name = "BakPik"
        Me.BakPik.Size = New System.Drawing.Size(18, 21)
        Me.BakPik.Text = "<"
        '
        'BakNam
        '
        Me.BakNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BakNam.Location = New System.Drawing.Point(67, 54)
        Me.BakNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BakNam.Name = "BakNam"
        Me.BakNam.Size = New System.Drawing.Size(88, 20)
        Me.BakNam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TolLbl
        '
        Me.TolLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TolLbl.AutoSize = True
        Me.TolLbl.Location = New System.Drawing.Point(10, 109)
        Me.TolLbl.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TolLbl.Name = "TolLbl"
        Me.TolLbl.Size = New System.Drawing.Size(51, 13)
        Me.TolLbl.Text = "Max Dist:"
        Me.TolLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxDis
        '
        Me.MaxDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaxDis.Increment = New Decimal(New Integer() {50, 0, 0, 65536})
        Me.MaxDis.Location = New System.Drawing.Point(67, 104)
        Me.MaxDis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaxDis.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.MaxDis.Name = "MaxDis"
        Me.MaxDis.Size = New System.Drawing.Size(88, 20)
        Me.MaxDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RgtLyo
        '
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.Controls.Add(Me.TopBar, 0, 0)
        Me.RgtLyo.Controls.Add(Me.WebPan, 0, 1)
        Me.RgtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RgtLyo.Location = New System.Drawing.Point(0, 3)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 2
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 121.0!))
        Me.RgtLyo.Size = New System.Drawing.Size(639, 608)
        '
        'TopBar
        '
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrSav, Me.TbrBro, Me.TopOne, Me.TbrCpy, Me.TbrMtx, Me.TbrExl, Me.TbrWrd, Me.SepTwo, Me.HtmBdr, Me.HtmFnt, Me.HtmSiz, Me.HtmPad, Me.SepThr, Me.NumDec, Me.UseCom, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(639, 27)
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save to File"
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(23, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TopOne
        '
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrMtx
        '
        Me.TbrMtx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMtx.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
        Me.TbrMtx.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMtx.Name = "TbrMtx"
        Me.TbrMtx.Size = New System.Drawing.Size(23, 20)
        Me.TbrMtx.Tag = "CAD"
        Me.TbrMtx.Text = "Send to CAD"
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
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'HtmBdr
        '
        Me.HtmBdr.CheckOnClick = True
        Me.HtmBdr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HtmBdr.Image = Global.TorneTix.My.Resources.Resources.GRID_DK
        Me.HtmBdr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HtmBdr.Name = "HtmBdr"
        Me.HtmBdr.Size = New System.Drawing.Size(23, 20)
        Me.HtmBdr.Tag = "GRID"
        Me.HtmBdr.Text = "Include Grid Lines"
        '
        'HtmFnt
        '
        Me.HtmFnt.AutoSize = False
        Me.HtmFnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmFnt.Name = "HtmFnt"
        Me.HtmFnt.Size = New System.Drawing.Size(165, 23)
        Me.HtmFnt.ToolTipText = "Font Name"
        '
        'HtmSiz
        '
        Me.HtmSiz.AutoSize = False
        Me.HtmSiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmSiz.Items.AddRange(New Object() {"1 (8 pt)", "2 (10 pt)", "3 (12 pt)", "4 (14 pt)", "5 (18 pt)", "6 (24 pt)", "7 (36 pt)"})
        Me.HtmSiz.Name = "HtmSiz"
        Me.HtmSiz.Size = New System.Drawing.Size(75, 23)
        Me.HtmSiz.ToolTipText = "Font Size"
        '
        'HtmPad
        '
        Me.HtmPad.AutoSize = False
        Me.HtmPad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmPad.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.HtmPad.Name = "HtmPad"
        Me.HtmPad.Size = New System.Drawing.Size(39, 23)
        Me.HtmPad.ToolTipText = "Cell Padding"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(6, 23)
        '
        'NumDec
        '
        Me.NumDec.AutoSize = False
        Me.NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(45, 23)
        Me.NumDec.ToolTipText = "Decimal Places"
        '
        'UseCom
        '
        Me.UseCom.Checked = True
        Me.UseCom.CheckOnClick = True
        Me.UseCom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseCom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UseCom.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseCom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.UseCom.Name = "UseCom"
        Me.UseCom.Size = New System.Drawing.Size(23, 20)
        Me.UseCom.Text = ","
        Me.UseCom.ToolTipText = "Use Commas"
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
        Me.ShoHlp.Text = "Help"
        '
        'WebPan
        '
        Me.WebPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WebPan.Controls.Add(Me.WebWin)
        Me.WebPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPan.Location = New System.Drawing.Point(3, 30)
        Me.WebPan.Name = "WebPan"
        Me.WebPan.Size = New System.Drawing.Size(633, 575)
        '
        'WebWin
        '
        Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebWin.IsWebBrowserContextMenuEnabled = False
        Me.WebWin.Location = New System.Drawing.Point(0, 0)
        Me.WebWin.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebWin.Name = "WebWin"
        Me.WebWin.Size = New System.Drawing.Size(629, 571)
        '
        'PntInqStakeout
        '
        Me.ClientSize = New System.Drawing.Size(834, 614)
        Me.Controls.Add(Me.VerSpl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(725, 300)
        Me.Name = "PntInqStakeout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Radial Stakeout"
        Me.FldBar.ResumeLayout(False)
        Me.FldBar.PerformLayout()
        Me.VerSpl.Panel1.ResumeLayout(False)
        Me.VerSpl.Panel2.ResumeLayout(False)
        Me.VerSpl.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.DesTbr.ResumeLayout(False)
        Me.DesTbr.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.WebPan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FldBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FldTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents FldUpp As System.Windows.Forms.ToolStripButton
    Friend WithEvents FldDnn As System.Windows.Forms.ToolStripButton
    Friend WithEvents FldBot As System.Windows.Forms.ToolStripButton
    Friend WithEvents VerSpl As System.Windows.Forms.SplitContainer
    Friend WithEvents LftLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FldGrd As System.Windows.Forms.DataGridView
    Friend WithEvents _Field As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Toggle As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents _Header As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesTbr As System.Windows.Forms.ToolStrip
    Friend WithEvents GenRep As System.Windows.Forms.ToolStripButton
    Friend WithEvents RgtLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents TopOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrMtx As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HtmBdr As System.Windows.Forms.ToolStripButton
    Friend WithEvents HtmFnt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmSiz As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmPad As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NumDec As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents UseCom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents WebPan As System.Windows.Forms.Panel
    Friend WithEvents WebWin As System.Windows.Forms.WebBrowser
    Friend WithEvents GrpLbl As System.Windows.Forms.Label
    Friend WithEvents AliLbl As System.Windows.Forms.Label
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Friend WithEvents TolLbl As System.Windows.Forms.Label
    Friend WithEvents MaxDis As System.Windows.Forms.NumericUpDown
    Friend WithEvents OccNam As System.Windows.Forms.TextBox
    Friend WithEvents OccPik As System.Windows.Forms.Button
    Friend WithEvents BakPik As System.Windows.Forms.Button
    Friend WithEvents BakNam As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AliPri As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents GrpTmp As System.Windows.Forms.Button
    Friend WithEvents AliTol As System.Windows.Forms.NumericUpDown
    Friend WithEvents AliSec As System.Windows.Forms.Label
End Class
