<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliStation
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.AliFrm = New System.Windows.Forms.GroupBox()
        Me.AliLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.CenBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.FldCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DrwScl = New System.Windows.Forms.TextBox()
        Me.LayLbl = New System.Windows.Forms.Label()
        Me.MinInt = New System.Windows.Forms.TextBox()
        Me.MinLbl = New System.Windows.Forms.Label()
        Me.MajInt = New System.Windows.Forms.TextBox()
        Me.MajLbl = New System.Windows.Forms.Label()
        Me.BegLbl = New System.Windows.Forms.Label()
        Me.BegSta = New System.Windows.Forms.TextBox()
        Me.SclLbl = New System.Windows.Forms.Label()
        Me.DrwLay = New System.Windows.Forms.ComboBox()
        Me.EndLbl = New System.Windows.Forms.Label()
        Me.EndSta = New System.Windows.Forms.TextBox()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CenAli = New System.Windows.Forms.RadioButton()
        Me.OfsPar = New System.Windows.Forms.RadioButton()
        Me.LabBen = New System.Windows.Forms.CheckBox()
        Me.LabPct = New System.Windows.Forms.CheckBox()
        Me.LabPis = New System.Windows.Forms.CheckBox()
        Me.LabPip = New System.Windows.Forms.CheckBox()
        Me.LabVtx = New System.Windows.Forms.CheckBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TplFrm = New System.Windows.Forms.GroupBox()
        Me.TplLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TplCue = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TplCub = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TplBeg = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TplEnd = New System.Windows.Forms.TextBox()
        Me.BtnLyo.SuspendLayout()
        Me.AliFrm.SuspendLayout()
        Me.AliLyo.SuspendLayout()
        Me.CenBar.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.TplFrm.SuspendLayout()
        Me.TplLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(53, 477)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(291, 31)
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(197, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(91, 25)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(100, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(91, 25)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(91, 25)
        Me.Accept.Text = "OK"
        '
        'AliFrm
        '
        Me.AliFrm.AutoSize = True
        Me.AliFrm.Controls.Add(Me.AliLyo)
        Me.AliFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliFrm.Location = New System.Drawing.Point(3, 3)
        Me.AliFrm.Name = "AliFrm"
        Me.AliFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.FrmLyo.SetRowSpan(Me.AliFrm, 3)
        Me.AliFrm.Size = New System.Drawing.Size(193, 468)
        Me.AliFrm.Text = "Alignment Data"
        '
        'AliLyo
        '
        Me.AliLyo.AutoSize = True
        Me.AliLyo.ColumnCount = 2
        Me.AliLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AliLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AliLyo.Controls.Add(Me.AliPik, 1, 0)
        Me.AliLyo.Controls.Add(Me.CenBar, 1, 1)
        Me.AliLyo.Controls.Add(Me.AliLst, 0, 0)
        Me.AliLyo.Controls.Add(Me.WrkGrd, 0, 1)
        Me.AliLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliLyo.Location = New System.Drawing.Point(6, 16)
        Me.AliLyo.Name = "AliLyo"
        Me.AliLyo.RowCount = 2
        Me.AliLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AliLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AliLyo.Size = New System.Drawing.Size(181, 446)
        '
        'AliPik
        '
        Me.AliPik.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliPik.AutoSize = True
        Me.AliPik.Location = New System.Drawing.Point(153, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(25, 23)
        Me.AliPik.Text = "<"
        '
        'CenBar
        '
        Me.CenBar.Dock = System.Windows.Forms.DockStyle.None
        Me.CenBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.CenBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CenBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrPrt, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.CenBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.CenBar.Location = New System.Drawing.Point(150, 29)
        Me.CenBar.Name = "CenBar"
        Me.CenBar.Padding = New System.Windows.Forms.Padding(0)
        Me.CenBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CenBar.Size = New System.Drawing.Size(23, 117)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(22, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(22, 20)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Print"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(22, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(22, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(22, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(3, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(144, 21)
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeColumns = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldCol, Me.ValCol})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle4
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.WrkGrd.Location = New System.Drawing.Point(3, 32)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.ReadOnly = True
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.RowTemplate.Height = 18
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WrkGrd.Size = New System.Drawing.Size(144, 411)
        '
        'FldCol
        '
        Me.FldCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.FldCol.HeaderText = "Field"
        Me.FldCol.Name = "FldCol"
        Me.FldCol.ReadOnly = True
        Me.FldCol.Width = 54
        '
        'ValCol
        '
        Me.ValCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValCol.HeaderText = "Value"
        Me.ValCol.Name = "ValCol"
        Me.ValCol.ReadOnly = True
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(202, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(193, 152)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.DrwScl, 1, 5)
        Me.PrmLyo.Controls.Add(Me.LayLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.MinInt, 1, 3)
        Me.PrmLyo.Controls.Add(Me.MinLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.MajInt, 1, 2)
        Me.PrmLyo.Controls.Add(Me.MajLbl, 0, 2)
        Me.PrmLyo.Controls.Add(Me.BegLbl, 0, 0)
        Me.PrmLyo.Controls.Add(Me.BegSta, 1, 0)
        Me.PrmLyo.Controls.Add(Me.SclLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 4)
        Me.PrmLyo.Controls.Add(Me.EndLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.EndSta, 1, 1)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(184, 133)
        '
        'DrwScl
        '
        Me.DrwScl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwScl.Location = New System.Drawing.Point(90, 112)
        Me.DrwScl.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwScl.Name = "DrwScl"
        Me.DrwScl.Size = New System.Drawing.Size(91, 20)
        '
        'LayLbl
        '
        Me.LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLbl.AutoSize = True
        Me.LayLbl.Location = New System.Drawing.Point(23, 93)
        Me.LayLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.LayLbl.Name = "LayLbl"
        Me.LayLbl.Size = New System.Drawing.Size(64, 13)
        Me.LayLbl.Text = "Draw Layer:"
        Me.LayLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinInt
        '
        Me.MinInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MinInt.Location = New System.Drawing.Point(90, 67)
        Me.MinInt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MinInt.Name = "MinInt"
        Me.MinInt.Size = New System.Drawing.Size(91, 20)
        '
        'MinLbl
        '
        Me.MinLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MinLbl.AutoSize = True
        Me.MinLbl.Location = New System.Drawing.Point(13, 70)
        Me.MinLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New System.Drawing.Size(74, 13)
        Me.MinLbl.Text = "Minor Interval:"
        Me.MinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MajInt
        '
        Me.MajInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MajInt.Location = New System.Drawing.Point(90, 45)
        Me.MajInt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MajInt.Name = "MajInt"
        Me.MajInt.Size = New System.Drawing.Size(91, 20)
        '
        'MajLbl
        '
        Me.MajLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MajLbl.AutoSize = True
        Me.MajLbl.Location = New System.Drawing.Point(13, 48)
        Me.MajLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.MajLbl.Name = "MajLbl"
        Me.MajLbl.Size = New System.Drawing.Size(74, 13)
        Me.MajLbl.Text = "Major Interval:"
        Me.MajLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegLbl
        '
        Me.BegLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BegLbl.AutoSize = True
        Me.BegLbl.Location = New System.Drawing.Point(5, 4)
        Me.BegLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.BegLbl.Name = "BegLbl"
        Me.BegLbl.Size = New System.Drawing.Size(82, 13)
        Me.BegLbl.Text = "Starting Station:"
        Me.BegLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegSta
        '
        Me.BegSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegSta.Location = New System.Drawing.Point(90, 1)
        Me.BegSta.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.BegSta.Name = "BegSta"
        Me.BegSta.Size = New System.Drawing.Size(91, 20)
        '
        'SclLbl
        '
        Me.SclLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SclLbl.AutoSize = True
        Me.SclLbl.Location = New System.Drawing.Point(22, 115)
        Me.SclLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.SclLbl.Name = "SclLbl"
        Me.SclLbl.Size = New System.Drawing.Size(65, 13)
        Me.SclLbl.Text = "Draw Scale:"
        Me.SclLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New System.Drawing.Point(90, 89)
        Me.DrwLay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New System.Drawing.Size(91, 21)
        Me.DrwLay.Sorted = True
        '
        'EndLbl
        '
        Me.EndLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EndLbl.AutoSize = True
        Me.EndLbl.Location = New System.Drawing.Point(8, 26)
        Me.EndLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.EndLbl.Name = "EndLbl"
        Me.EndLbl.Size = New System.Drawing.Size(79, 13)
        Me.EndLbl.Text = "Ending Station:"
        Me.EndLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EndSta
        '
        Me.EndSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndSta.Location = New System.Drawing.Point(90, 23)
        Me.EndSta.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.EndSta.Name = "EndSta"
        Me.EndSta.Size = New System.Drawing.Size(91, 20)
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(202, 274)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.OptFrm.Size = New System.Drawing.Size(193, 197)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 2
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.DelOld, 0, 9)
        Me.OptLyo.Controls.Add(Me.Label6, 0, 0)
        Me.OptLyo.Controls.Add(Me.CenAli, 1, 1)
        Me.OptLyo.Controls.Add(Me.OfsPar, 1, 2)
        Me.OptLyo.Controls.Add(Me.LabBen, 0, 3)
        Me.OptLyo.Controls.Add(Me.LabPct, 0, 4)
        Me.OptLyo.Controls.Add(Me.LabPis, 0, 5)
        Me.OptLyo.Controls.Add(Me.LabPip, 1, 6)
        Me.OptLyo.Controls.Add(Me.LabVtx, 0, 7)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(6, 16)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 11
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Size = New System.Drawing.Size(184, 178)
        '
        'DelOld
        '
        Me.DelOld.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.DelOld, 2)
        Me.DelOld.Location = New System.Drawing.Point(0, 148)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(149, 17)
        Me.DelOld.Text = "Delete Previous Geometry"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(181, 13)
        Me.Label6.Text = "Major Marker:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CenAli
        '
        Me.CenAli.AutoSize = True
        Me.CenAli.Checked = True
        Me.CenAli.Location = New System.Drawing.Point(23, 14)
        Me.CenAli.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CenAli.Name = "CenAli"
        Me.CenAli.Size = New System.Drawing.Size(94, 17)
        Me.CenAli.Text = "Center Aligned"
        '
        'OfsPar
        '
        Me.OfsPar.AutoSize = True
        Me.OfsPar.Location = New System.Drawing.Point(23, 33)
        Me.OfsPar.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OfsPar.Name = "OfsPar"
        Me.OfsPar.Size = New System.Drawing.Size(90, 17)
        Me.OfsPar.Text = "Offset Parallel"
        '
        'LabBen
        '
        Me.LabBen.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.LabBen, 2)
        Me.LabBen.Location = New System.Drawing.Point(0, 53)
        Me.LabBen.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LabBen.Name = "LabBen"
        Me.LabBen.Size = New System.Drawing.Size(126, 17)
        Me.LabBen.Text = "Label Beginning/End"
        '
        'LabPct
        '
        Me.LabPct.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.LabPct, 2)
        Me.LabPct.Location = New System.Drawing.Point(0, 72)
        Me.LabPct.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LabPct.Name = "LabPct"
        Me.LabPct.Size = New System.Drawing.Size(129, 17)
        Me.LabPct.Text = "Label PC/PT Stations"
        '
        'LabPis
        '
        Me.LabPis.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.LabPis, 2)
        Me.LabPis.Location = New System.Drawing.Point(0, 91)
        Me.LabPis.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LabPis.Name = "LabPis"
        Me.LabPis.Size = New System.Drawing.Size(106, 17)
        Me.LabPis.Text = "Label PI Stations"
        '
        'LabPip
        '
        Me.LabPip.AutoSize = True
        Me.LabPip.Location = New System.Drawing.Point(20, 110)
        Me.LabPip.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LabPip.Name = "LabPip"
        Me.LabPip.Size = New System.Drawing.Size(139, 17)
        Me.LabPip.Text = "Curve Intersection Point"
        '
        'LabVtx
        '
        Me.LabVtx.AutoSize = True
        Me.OptLyo.SetColumnSpan(Me.LabVtx, 2)
        Me.LabVtx.Location = New System.Drawing.Point(0, 129)
        Me.LabVtx.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.LabVtx.Name = "LabVtx"
        Me.LabVtx.Size = New System.Drawing.Size(93, 17)
        Me.LabVtx.Text = "Label Vertices"
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.Controls.Add(Me.TplFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 1, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.AliFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(398, 511)
        '
        'TplFrm
        '
        Me.TplFrm.AutoSize = True
        Me.TplFrm.Controls.Add(Me.TplLyo)
        Me.TplFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TplFrm.Location = New System.Drawing.Point(202, 161)
        Me.TplFrm.Name = "TplFrm"
        Me.TplFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.TplFrm.Size = New System.Drawing.Size(193, 107)
        Me.TplFrm.Text = "Templates"
        '
        'TplLyo
        '
        Me.TplLyo.AutoSize = True
        Me.TplLyo.ColumnCount = 2
        Me.TplLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TplLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TplLyo.Controls.Add(Me.TplCue, 1, 3)
        Me.TplLyo.Controls.Add(Me.Label2, 0, 3)
        Me.TplLyo.Controls.Add(Me.TplCub, 1, 2)
        Me.TplLyo.Controls.Add(Me.Label3, 0, 2)
        Me.TplLyo.Controls.Add(Me.Label4, 0, 0)
        Me.TplLyo.Controls.Add(Me.TplBeg, 1, 0)
        Me.TplLyo.Controls.Add(Me.Label7, 0, 1)
        Me.TplLyo.Controls.Add(Me.TplEnd, 1, 1)
        Me.TplLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TplLyo.Location = New System.Drawing.Point(3, 16)
        Me.TplLyo.Name = "TplLyo"
        Me.TplLyo.RowCount = 4
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TplLyo.Size = New System.Drawing.Size(184, 88)
        '
        'TplCue
        '
        Me.TplCue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TplCue.Location = New System.Drawing.Point(90, 67)
        Me.TplCue.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TplCue.Name = "TplCue"
        Me.TplCue.Size = New System.Drawing.Size(91, 20)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 70)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.Text = "Curve Ending:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TplCub
        '
        Me.TplCub.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TplCub.Location = New System.Drawing.Point(90, 45)
        Me.TplCub.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TplCub.Name = "TplCub"
        Me.TplCub.Size = New System.Drawing.Size(91, 20)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.Text = "Curve Begining:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 4)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.Text = "Starting Station:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TplBeg
        '
        Me.TplBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TplBeg.Location = New System.Drawing.Point(90, 1)
        Me.TplBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TplBeg.Name = "TplBeg"
        Me.TplBeg.Size = New System.Drawing.Size(91, 20)
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 26)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.Text = "Ending Station:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TplEnd
        '
        Me.TplEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TplEnd.Location = New System.Drawing.Point(90, 23)
        Me.TplEnd.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.TplEnd.Name = "TplEnd"
        Me.TplEnd.Size = New System.Drawing.Size(91, 20)
        '
        'AliStation
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(404, 511)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(420, 550)
        Me.Name = "AliStation"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Station"
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.AliFrm.ResumeLayout(False)
        Me.AliFrm.PerformLayout()
        Me.AliLyo.ResumeLayout(False)
        Me.AliLyo.PerformLayout()
        Me.CenBar.ResumeLayout(False)
        Me.CenBar.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.TplFrm.ResumeLayout(False)
        Me.TplFrm.PerformLayout()
        Me.TplLyo.ResumeLayout(False)
        Me.TplLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents AliFrm As System.Windows.Forms.GroupBox
    Friend WithEvents CenBar As System.Windows.Forms.ToolStrip
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents FldCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BegLbl As System.Windows.Forms.Label
    Friend WithEvents MinInt As System.Windows.Forms.TextBox
    Friend WithEvents MinLbl As System.Windows.Forms.Label
    Friend WithEvents MajInt As System.Windows.Forms.TextBox
    Friend WithEvents MajLbl As System.Windows.Forms.Label
    Friend WithEvents BegSta As System.Windows.Forms.TextBox
    Friend WithEvents OptFrm As System.Windows.Forms.GroupBox
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabPct As System.Windows.Forms.CheckBox
    Public WithEvents DelOld As System.Windows.Forms.CheckBox
    Friend WithEvents LayLbl As System.Windows.Forms.Label
    Friend WithEvents DrwScl As System.Windows.Forms.TextBox
    Friend WithEvents SclLbl As System.Windows.Forms.Label
    Friend WithEvents DrwLay As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CenAli As System.Windows.Forms.RadioButton
    Friend WithEvents OfsPar As System.Windows.Forms.RadioButton
    Friend WithEvents EndLbl As System.Windows.Forms.Label
    Friend WithEvents EndSta As System.Windows.Forms.TextBox
    Friend WithEvents LabBen As System.Windows.Forms.CheckBox
    Friend WithEvents AliLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Friend WithEvents LabPis As System.Windows.Forms.CheckBox
    Friend WithEvents LabPip As System.Windows.Forms.CheckBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabVtx As System.Windows.Forms.CheckBox
    Friend WithEvents TplFrm As System.Windows.Forms.GroupBox
    Friend WithEvents TplLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TplCue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TplCub As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TplBeg As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TplEnd As System.Windows.Forms.TextBox
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
End Class
