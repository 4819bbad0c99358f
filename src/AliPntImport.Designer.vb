<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliPntImport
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
        Dim ColHdrCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim WrkGrdDefaultCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntNumCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntStaCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntOfsCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntNorCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntEasCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntElvCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.OthFrm = New System.Windows.Forms.GroupBox()
        Me.OthLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HdrLbl = New System.Windows.Forms.Label()
        Me.GrpLbl = New System.Windows.Forms.Label()
        Me.DelLbl = New System.Windows.Forms.Label()
        Me.FldDel = New System.Windows.Forms.TextBox()
        Me.HdrIgn = New System.Windows.Forms.ComboBox()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DesWid = New System.Windows.Forms.TextBox()
        Me.ElvWid = New System.Windows.Forms.TextBox()
        Me.OfsWid = New System.Windows.Forms.TextBox()
        Me.StaWid = New System.Windows.Forms.TextBox()
        Me.PntWid = New System.Windows.Forms.TextBox()
        Me.PntLbl = New System.Windows.Forms.Label()
        Me.PntBeg = New System.Windows.Forms.TextBox()
        Me.StaBeg = New System.Windows.Forms.TextBox()
        Me.OfsBeg = New System.Windows.Forms.TextBox()
        Me.ElvBeg = New System.Windows.Forms.TextBox()
        Me.DesBeg = New System.Windows.Forms.TextBox()
        Me.WidLbl = New System.Windows.Forms.Label()
        Me.StaLbl = New System.Windows.Forms.Label()
        Me.BegLbl = New System.Windows.Forms.Label()
        Me.OfsLbl = New System.Windows.Forms.Label()
        Me.ElvLbl = New System.Windows.Forms.Label()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.FldLbl = New System.Windows.Forms.Label()
        Me.PntFld = New System.Windows.Forms.TextBox()
        Me.StaFld = New System.Windows.Forms.TextBox()
        Me.DesFld = New System.Windows.Forms.TextBox()
        Me.ElvFld = New System.Windows.Forms.TextBox()
        Me.OfsFld = New System.Windows.Forms.TextBox()
        Me.RawFrm = New System.Windows.Forms.GroupBox()
        Me.FilLod = New System.Windows.Forms.Button()
        Me.RawTxt = New System.Windows.Forms.TextBox()
        Me.RulTop = New System.Windows.Forms.Label()
        Me.RulBot = New System.Windows.Forms.Label()
        Me.RulBar = New System.Windows.Forms.Label()
        Me.ResFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.PntMod = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PntNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntSta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntOfs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCal = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.AliFrm = New System.Windows.Forms.GroupBox()
        Me.AliLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SelLbl = New System.Windows.Forms.Label()
        Me.OthFrm.SuspendLayout()
        Me.OthLyo.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.RawFrm.SuspendLayout()
        Me.ResFrm.SuspendLayout()
        Me.ResBar.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.AliFrm.SuspendLayout()
        Me.AliLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'OthFrm
        '
        Me.OthFrm.Controls.Add(Me.OthLyo)
        Me.OthFrm.Location = New System.Drawing.Point(6, 342)
        Me.OthFrm.Name = "OthFrm"
        Me.OthFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.OthFrm.Size = New System.Drawing.Size(210, 93)
        Me.OthFrm.Text = "Other Settings"
        '
        'OthLyo
        '
        Me.OthLyo.AutoSize = True
        Me.OthLyo.ColumnCount = 2
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Controls.Add(Me.HdrLbl, 0, 2)
        Me.OthLyo.Controls.Add(Me.GrpLbl, 0, 1)
        Me.OthLyo.Controls.Add(Me.DelLbl, 0, 0)
        Me.OthLyo.Controls.Add(Me.FldDel, 1, 0)
        Me.OthLyo.Controls.Add(Me.HdrIgn, 1, 2)
        Me.OthLyo.Controls.Add(Me.PntGrp, 1, 1)
        Me.OthLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OthLyo.Location = New System.Drawing.Point(6, 16)
        Me.OthLyo.Name = "OthLyo"
        Me.OthLyo.RowCount = 3
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OthLyo.Size = New System.Drawing.Size(198, 74)
        '
        'HdrLbl
        '
        Me.HdrLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HdrLbl.AutoSize = True
        Me.HdrLbl.Location = New System.Drawing.Point(6, 54)
        Me.HdrLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.HdrLbl.Name = "HdrLbl"
        Me.HdrLbl.Size = New System.Drawing.Size(45, 13)
        Me.HdrLbl.Text = "Header:"
        Me.HdrLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpLbl
        '
        Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLbl.AutoSize = True
        Me.GrpLbl.Location = New System.Drawing.Point(12, 29)
        Me.GrpLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.GrpLbl.Name = "GrpLbl"
        Me.GrpLbl.Size = New System.Drawing.Size(39, 13)
        Me.GrpLbl.Text = "Group:"
        Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DelLbl
        '
        Me.DelLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DelLbl.AutoSize = True
        Me.DelLbl.Location = New System.Drawing.Point(1, 5)
        Me.DelLbl.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.DelLbl.Name = "DelLbl"
        Me.DelLbl.Size = New System.Drawing.Size(50, 13)
        Me.DelLbl.Text = "Delimiter:"
        Me.DelLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FldDel
        '
        Me.FldDel.AcceptsReturn = True
        Me.FldDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FldDel.BackColor = System.Drawing.SystemColors.Window
        Me.FldDel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FldDel.Location = New System.Drawing.Point(54, 2)
        Me.FldDel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FldDel.MaxLength = 0
        Me.FldDel.Name = "FldDel"
        Me.FldDel.Size = New System.Drawing.Size(141, 20)
        '
        'HdrIgn
        '
        Me.HdrIgn.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HdrIgn.BackColor = System.Drawing.SystemColors.Window
        Me.HdrIgn.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.HdrIgn.Location = New System.Drawing.Point(54, 50)
        Me.HdrIgn.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.HdrIgn.Name = "HdrIgn"
        Me.HdrIgn.Size = New System.Drawing.Size(141, 21)
        Me.HdrIgn.Text = "0"
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(54, 25)
        Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(141, 21)
        '
        'FldFrm
        '
        Me.FldFrm.Controls.Add(Me.FldLyo)
        Me.FldFrm.Location = New System.Drawing.Point(6, 194)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.FldFrm.Size = New System.Drawing.Size(210, 145)
        Me.FldFrm.Text = "Field Positions"
        '
        'FldLyo
        '
        Me.FldLyo.AutoSize = True
        Me.FldLyo.ColumnCount = 4
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FldLyo.Controls.Add(Me.DesWid, 3, 5)
        Me.FldLyo.Controls.Add(Me.ElvWid, 3, 4)
        Me.FldLyo.Controls.Add(Me.OfsWid, 3, 3)
        Me.FldLyo.Controls.Add(Me.StaWid, 3, 2)
        Me.FldLyo.Controls.Add(Me.PntWid, 3, 1)
        Me.FldLyo.Controls.Add(Me.PntLbl, 0, 1)
        Me.FldLyo.Controls.Add(Me.PntBeg, 2, 1)
        Me.FldLyo.Controls.Add(Me.StaBeg, 2, 2)
        Me.FldLyo.Controls.Add(Me.OfsBeg, 2, 3)
        Me.FldLyo.Controls.Add(Me.ElvBeg, 2, 4)
        Me.FldLyo.Controls.Add(Me.DesBeg, 2, 5)
        Me.FldLyo.Controls.Add(Me.WidLbl, 3, 0)
        Me.FldLyo.Controls.Add(Me.StaLbl, 0, 2)
        Me.FldLyo.Controls.Add(Me.BegLbl, 2, 0)
        Me.FldLyo.Controls.Add(Me.OfsLbl, 0, 3)
        Me.FldLyo.Controls.Add(Me.ElvLbl, 0, 4)
        Me.FldLyo.Controls.Add(Me.DesLbl, 0, 5)
        Me.FldLyo.Controls.Add(Me.FldLbl, 1, 0)
        Me.FldLyo.Controls.Add(Me.PntFld, 1, 1)
        Me.FldLyo.Controls.Add(Me.StaFld, 1, 2)
        Me.FldLyo.Controls.Add(Me.DesFld, 1, 5)
        Me.FldLyo.Controls.Add(Me.ElvFld, 1, 4)
        Me.FldLyo.Controls.Add(Me.OfsFld, 1, 3)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(6, 16)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 6
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FldLyo.Size = New System.Drawing.Size(198, 126)
        '
        'DesWid
        '
        Me.DesWid.AcceptsReturn = True
        Me.DesWid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesWid.BackColor = System.Drawing.SystemColors.Window
        Me.DesWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesWid.Location = New System.Drawing.Point(159, 102)
        Me.DesWid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesWid.MaxLength = 0
        Me.DesWid.Name = "DesWid"
        Me.DesWid.Size = New System.Drawing.Size(36, 20)
        '
        'ElvWid
        '
        Me.ElvWid.AcceptsReturn = True
        Me.ElvWid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvWid.BackColor = System.Drawing.SystemColors.Window
        Me.ElvWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvWid.Location = New System.Drawing.Point(159, 80)
        Me.ElvWid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvWid.MaxLength = 0
        Me.ElvWid.Name = "ElvWid"
        Me.ElvWid.Size = New System.Drawing.Size(36, 20)
        '
        'OfsWid
        '
        Me.OfsWid.AcceptsReturn = True
        Me.OfsWid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsWid.BackColor = System.Drawing.SystemColors.Window
        Me.OfsWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OfsWid.Location = New System.Drawing.Point(159, 58)
        Me.OfsWid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OfsWid.MaxLength = 0
        Me.OfsWid.Name = "OfsWid"
        Me.OfsWid.Size = New System.Drawing.Size(36, 20)
        '
        'StaWid
        '
        Me.StaWid.AcceptsReturn = True
        Me.StaWid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaWid.BackColor = System.Drawing.SystemColors.Window
        Me.StaWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StaWid.Location = New System.Drawing.Point(159, 36)
        Me.StaWid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.StaWid.MaxLength = 0
        Me.StaWid.Name = "StaWid"
        Me.StaWid.Size = New System.Drawing.Size(36, 20)
        '
        'PntWid
        '
        Me.PntWid.AcceptsReturn = True
        Me.PntWid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntWid.BackColor = System.Drawing.SystemColors.Window
        Me.PntWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntWid.Location = New System.Drawing.Point(159, 14)
        Me.PntWid.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntWid.MaxLength = 0
        Me.PntWid.Name = "PntWid"
        Me.PntWid.Size = New System.Drawing.Size(36, 20)
        '
        'PntLbl
        '
        Me.PntLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PntLbl.AutoSize = True
        Me.PntLbl.Location = New System.Drawing.Point(38, 17)
        Me.PntLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.PntLbl.Name = "PntLbl"
        Me.PntLbl.Size = New System.Drawing.Size(34, 13)
        Me.PntLbl.Text = "Point:"
        Me.PntLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntBeg
        '
        Me.PntBeg.AcceptsReturn = True
        Me.PntBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntBeg.BackColor = System.Drawing.SystemColors.Window
        Me.PntBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntBeg.Location = New System.Drawing.Point(117, 14)
        Me.PntBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntBeg.MaxLength = 0
        Me.PntBeg.Name = "PntBeg"
        Me.PntBeg.Size = New System.Drawing.Size(36, 20)
        '
        'StaBeg
        '
        Me.StaBeg.AcceptsReturn = True
        Me.StaBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaBeg.BackColor = System.Drawing.SystemColors.Window
        Me.StaBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StaBeg.Location = New System.Drawing.Point(117, 36)
        Me.StaBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.StaBeg.MaxLength = 0
        Me.StaBeg.Name = "StaBeg"
        Me.StaBeg.Size = New System.Drawing.Size(36, 20)
        '
        'OfsBeg
        '
        Me.OfsBeg.AcceptsReturn = True
        Me.OfsBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsBeg.BackColor = System.Drawing.SystemColors.Window
        Me.OfsBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OfsBeg.Location = New System.Drawing.Point(117, 58)
        Me.OfsBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OfsBeg.MaxLength = 0
        Me.OfsBeg.Name = "OfsBeg"
        Me.OfsBeg.Size = New System.Drawing.Size(36, 20)
        '
        'ElvBeg
        '
        Me.ElvBeg.AcceptsReturn = True
        Me.ElvBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvBeg.BackColor = System.Drawing.SystemColors.Window
        Me.ElvBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvBeg.Location = New System.Drawing.Point(117, 80)
        Me.ElvBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvBeg.MaxLength = 0
        Me.ElvBeg.Name = "ElvBeg"
        Me.ElvBeg.Size = New System.Drawing.Size(36, 20)
        '
        'DesBeg
        '
        Me.DesBeg.AcceptsReturn = True
        Me.DesBeg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesBeg.BackColor = System.Drawing.SystemColors.Window
        Me.DesBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesBeg.Location = New System.Drawing.Point(117, 102)
        Me.DesBeg.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesBeg.MaxLength = 0
        Me.DesBeg.Name = "DesBeg"
        Me.DesBeg.Size = New System.Drawing.Size(36, 20)
        '
        'WidLbl
        '
        Me.WidLbl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WidLbl.AutoSize = True
        Me.WidLbl.Location = New System.Drawing.Point(159, 0)
        Me.WidLbl.Name = "WidLbl"
        Me.WidLbl.Size = New System.Drawing.Size(35, 13)
        Me.WidLbl.Text = "Width"
        Me.WidLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StaLbl
        '
        Me.StaLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.StaLbl.AutoSize = True
        Me.StaLbl.Location = New System.Drawing.Point(29, 39)
        Me.StaLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.StaLbl.Name = "StaLbl"
        Me.StaLbl.Size = New System.Drawing.Size(43, 13)
        Me.StaLbl.Text = "Station:"
        Me.StaLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegLbl
        '
        Me.BegLbl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BegLbl.AutoSize = True
        Me.BegLbl.Location = New System.Drawing.Point(118, 0)
        Me.BegLbl.Name = "BegLbl"
        Me.BegLbl.Size = New System.Drawing.Size(34, 13)
        Me.BegLbl.Text = "Begin"
        Me.BegLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OfsLbl
        '
        Me.OfsLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OfsLbl.AutoSize = True
        Me.OfsLbl.Location = New System.Drawing.Point(34, 61)
        Me.OfsLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.OfsLbl.Name = "OfsLbl"
        Me.OfsLbl.Size = New System.Drawing.Size(38, 13)
        Me.OfsLbl.Text = "Offset:"
        Me.OfsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvLbl
        '
        Me.ElvLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ElvLbl.AutoSize = True
        Me.ElvLbl.Location = New System.Drawing.Point(18, 83)
        Me.ElvLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.ElvLbl.Name = "ElvLbl"
        Me.ElvLbl.Size = New System.Drawing.Size(54, 13)
        Me.ElvLbl.Text = "Elevation:"
        Me.ElvLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Location = New System.Drawing.Point(9, 107)
        Me.DesLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.DesLbl.Name = "DesLbl"
        Me.DesLbl.Size = New System.Drawing.Size(63, 13)
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FldLbl
        '
        Me.FldLbl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FldLbl.AutoSize = True
        Me.FldLbl.Location = New System.Drawing.Point(78, 0)
        Me.FldLbl.Name = "FldLbl"
        Me.FldLbl.Size = New System.Drawing.Size(29, 13)
        Me.FldLbl.Text = "Field"
        Me.FldLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PntFld
        '
        Me.PntFld.AcceptsReturn = True
        Me.PntFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntFld.BackColor = System.Drawing.SystemColors.Window
        Me.PntFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntFld.Location = New System.Drawing.Point(75, 14)
        Me.PntFld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntFld.MaxLength = 0
        Me.PntFld.Name = "PntFld"
        Me.PntFld.Size = New System.Drawing.Size(36, 20)
        '
        'StaFld
        '
        Me.StaFld.AcceptsReturn = True
        Me.StaFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaFld.BackColor = System.Drawing.SystemColors.Window
        Me.StaFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StaFld.Location = New System.Drawing.Point(75, 36)
        Me.StaFld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.StaFld.MaxLength = 0
        Me.StaFld.Name = "StaFld"
        Me.StaFld.Size = New System.Drawing.Size(36, 20)
        '
        'DesFld
        '
        Me.DesFld.AcceptsReturn = True
        Me.DesFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesFld.BackColor = System.Drawing.SystemColors.Window
        Me.DesFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesFld.Location = New System.Drawing.Point(75, 102)
        Me.DesFld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DesFld.MaxLength = 0
        Me.DesFld.Name = "DesFld"
        Me.DesFld.Size = New System.Drawing.Size(36, 20)
        '
        'ElvFld
        '
        Me.ElvFld.AcceptsReturn = True
        Me.ElvFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvFld.BackColor = System.Drawing.SystemColors.Window
        Me.ElvFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvFld.Location = New System.Drawing.Point(75, 80)
        Me.ElvFld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ElvFld.MaxLength = 0
        Me.ElvFld.Name = "ElvFld"
        Me.ElvFld.Size = New System.Drawing.Size(36, 20)
        '
        'OfsFld
        '
        Me.OfsFld.AcceptsReturn = True
        Me.OfsFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsFld.BackColor = System.Drawing.SystemColors.Window
        Me.OfsFld.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OfsFld.Location = New System.Drawing.Point(75, 58)
        Me.OfsFld.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OfsFld.MaxLength = 0
        Me.OfsFld.Name = "OfsFld"
        Me.OfsFld.Size = New System.Drawing.Size(36, 20)
        '
        'RawFrm
        '
        Me.RawFrm.Controls.Add(Me.FilLod)
        Me.RawFrm.Controls.Add(Me.RawTxt)
        Me.RawFrm.Controls.Add(Me.RulTop)
        Me.RawFrm.Controls.Add(Me.RulBot)
        Me.RawFrm.Controls.Add(Me.RulBar)
        Me.RawFrm.Location = New System.Drawing.Point(6, 6)
        Me.RawFrm.Name = "RawFrm"
        Me.RawFrm.Size = New System.Drawing.Size(752, 182)
        Me.RawFrm.Text = "Raw File"
        '
        'FilLod
        '
        Me.FilLod.Location = New System.Drawing.Point(6, 17)
        Me.FilLod.Margin = New System.Windows.Forms.Padding(0)
        Me.FilLod.Name = "FilLod"
        Me.FilLod.Size = New System.Drawing.Size(45, 21)
        Me.FilLod.Text = "Open"
        '
        'RawTxt
        '
        Me.RawTxt.AcceptsReturn = True
        Me.RawTxt.BackColor = System.Drawing.SystemColors.Window
        Me.RawTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RawTxt.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.RawTxt.Location = New System.Drawing.Point(9, 52)
        Me.RawTxt.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.RawTxt.MaxLength = 0
        Me.RawTxt.Multiline = True
        Me.RawTxt.Name = "RawTxt"
        Me.RawTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RawTxt.Size = New System.Drawing.Size(732, 103)
        '
        'RulTop
        '
        Me.RulTop.AutoSize = True
        Me.RulTop.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulTop.Location = New System.Drawing.Point(13, 20)
        Me.RulTop.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.RulTop.Name = "RulTop"
        Me.RulTop.Size = New System.Drawing.Size(728, 16)
        Me.RulTop.Text = "         1         2         3         4         5         6         7         8         9"
        '
        'RulBot
        '
        Me.RulBot.AutoSize = True
        Me.RulBot.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulBot.Location = New System.Drawing.Point(13, 37)
        Me.RulBot.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.RulBot.Name = "RulBot"
        Me.RulBot.Size = New System.Drawing.Size(728, 16)
        Me.RulBot.Text = "123456789012345678901234567890123456789012345678901234567890123456789012345678901" & _
    "234567890"
        '
        'RulBar
        '
        Me.RulBar.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RulBar.Location = New System.Drawing.Point(13, 155)
        Me.RulBar.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.RulBar.Name = "RulBar"
        Me.RulBar.Size = New System.Drawing.Size(728, 16)
        '
        'ResFrm
        '
        Me.ResFrm.Controls.Add(Me.WrkGrd)
        Me.ResFrm.Controls.Add(Me.ResBar)
        Me.ResFrm.Location = New System.Drawing.Point(222, 245)
        Me.ResFrm.Name = "ResFrm"
        Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ResFrm.Size = New System.Drawing.Size(536, 190)
        Me.ResFrm.Text = "Results"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ColHdrCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        ColHdrCellStyle.BackColor = System.Drawing.SystemColors.Control
        ColHdrCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        ColHdrCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        ColHdrCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = ColHdrCellStyle
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntMod, Me.PntNum, Me.PntSta, Me.PntOfs, Me.PntNor, Me.PntEas, Me.PntElv, Me.PntDes})
        WrkGrdDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        WrkGrdDefaultCellStyle.BackColor = System.Drawing.SystemColors.Window
        WrkGrdDefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        WrkGrdDefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
        WrkGrdDefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        WrkGrdDefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        WrkGrdDefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = WrkGrdDefaultCellStyle
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(6, 42)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.RowTemplate.Height = 20
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WrkGrd.Size = New System.Drawing.Size(524, 142)
        '
        'PntMod
        '
        Me.PntMod.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PntMod.FillWeight = 2.0!
        Me.PntMod.HeaderText = "*"
        Me.PntMod.Name = "PntMod"
        Me.PntMod.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PntMod.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PntMod.Width = 20
        '
        'PntNum
        '
        PntNumCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.PntNum.DefaultCellStyle = PntNumCellStyle
        Me.PntNum.FillWeight = 10.0!
        Me.PntNum.HeaderText = "Point"
        Me.PntNum.Name = "PntNum"
        Me.PntNum.ReadOnly = True
        Me.PntNum.Width = 56
        '
        'PntSta
        '
        PntStaCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntStaCellStyle.Format = "N3"
        Me.PntSta.DefaultCellStyle = PntStaCellStyle
        Me.PntSta.FillWeight = 10.0!
        Me.PntSta.HeaderText = "Station"
        Me.PntSta.Name = "PntSta"
        Me.PntSta.ReadOnly = True
        Me.PntSta.Width = 66
        '
        'PntOfs
        '
        PntOfsCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntOfsCellStyle.Format = "N3"
        Me.PntOfs.DefaultCellStyle = PntOfsCellStyle
        Me.PntOfs.FillWeight = 10.0!
        Me.PntOfs.HeaderText = "Offset"
        Me.PntOfs.Name = "PntOfs"
        Me.PntOfs.ReadOnly = True
        Me.PntOfs.Width = 63
        '
        'PntNor
        '
        PntNorCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntNorCellStyle.Format = "N3"
        Me.PntNor.DefaultCellStyle = PntNorCellStyle
        Me.PntNor.FillWeight = 12.0!
        Me.PntNor.HeaderText = "Northing"
        Me.PntNor.Name = "PntNor"
        Me.PntNor.Width = 73
        '
        'PntEas
        '
        PntEasCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntEasCellStyle.Format = "N3"
        Me.PntEas.DefaultCellStyle = PntEasCellStyle
        Me.PntEas.FillWeight = 12.0!
        Me.PntEas.HeaderText = "Easting"
        Me.PntEas.Name = "PntEas"
        Me.PntEas.Width = 67
        '
        'PntElv
        '
        PntElvCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntElvCellStyle.Format = "N2"
        Me.PntElv.DefaultCellStyle = PntElvCellStyle
        Me.PntElv.FillWeight = 10.0!
        Me.PntElv.HeaderText = "Elevation"
        Me.PntElv.Name = "PntElv"
        Me.PntElv.ReadOnly = True
        Me.PntElv.Width = 76
        '
        'PntDes
        '
        Me.PntDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        '
        'ResBar
        '
        Me.ResBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ResBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCal, Me.SepOne, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.SepTwo, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.ResBar.Location = New System.Drawing.Point(6, 16)
        Me.ResBar.Name = "ResBar"
        Me.ResBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ResBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ResBar.Size = New System.Drawing.Size(524, 26)
        '
        'TbrCal
        '
        Me.TbrCal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCal.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.TbrCal.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCal.Name = "TbrCal"
        Me.TbrCal.Size = New System.Drawing.Size(23, 20)
        Me.TbrCal.Tag = "COG"
        Me.TbrCal.Text = "Process"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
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
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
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
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(257, 437)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.Size = New System.Drawing.Size(262, 34)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(81, 28)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(90, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 28)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(177, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(82, 28)
        Me.ShoHlp.Text = "Help ..."
        '
        'AliFrm
        '
        Me.AliFrm.Controls.Add(Me.AliLyo)
        Me.AliFrm.Location = New System.Drawing.Point(222, 194)
        Me.AliFrm.Name = "AliFrm"
        Me.AliFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.AliFrm.Size = New System.Drawing.Size(536, 48)
        Me.AliFrm.Text = "Alignment"
        '
        'AliLyo
        '
        Me.AliLyo.ColumnCount = 3
        Me.AliLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AliLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AliLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.AliLyo.Controls.Add(Me.AliPik, 2, 0)
        Me.AliLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.AliLyo.Controls.Add(Me.SelLbl, 0, 0)
        Me.AliLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliLyo.Location = New System.Drawing.Point(6, 16)
        Me.AliLyo.Name = "AliLyo"
        Me.AliLyo.RowCount = 1
        Me.AliLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AliLyo.Size = New System.Drawing.Size(524, 29)
        '
        'AliPik
        '
        Me.AliPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliPik.Location = New System.Drawing.Point(500, 4)
        Me.AliPik.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(21, 21)
        Me.AliPik.Text = "<"
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(46, 4)
        Me.AliLst.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(448, 21)
        '
        'SelLbl
        '
        Me.SelLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SelLbl.AutoSize = True
        Me.SelLbl.Location = New System.Drawing.Point(3, 8)
        Me.SelLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SelLbl.Name = "SelLbl"
        Me.SelLbl.Size = New System.Drawing.Size(40, 13)
        Me.SelLbl.Text = "Select:"
        Me.SelLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliPntImport
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(764, 474)
        Me.Controls.Add(Me.AliFrm)
        Me.Controls.Add(Me.BtnLyo)
        Me.Controls.Add(Me.ResFrm)
        Me.Controls.Add(Me.RawFrm)
        Me.Controls.Add(Me.OthFrm)
        Me.Controls.Add(Me.FldFrm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AliPntImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Point Import"
        Me.OthFrm.ResumeLayout(False)
        Me.OthFrm.PerformLayout()
        Me.OthLyo.ResumeLayout(False)
        Me.OthLyo.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.RawFrm.ResumeLayout(False)
        Me.RawFrm.PerformLayout()
        Me.ResFrm.ResumeLayout(False)
        Me.ResFrm.PerformLayout()
        Me.ResBar.ResumeLayout(False)
        Me.ResBar.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.AliFrm.ResumeLayout(False)
        Me.AliLyo.ResumeLayout(False)
        Me.AliLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents OthFrm As System.Windows.Forms.GroupBox
    Public WithEvents DelLbl As System.Windows.Forms.Label
    Public WithEvents HdrIgn As System.Windows.Forms.ComboBox
    Public WithEvents FldFrm As System.Windows.Forms.GroupBox
    Public WithEvents PntWid As System.Windows.Forms.TextBox
    Public WithEvents WidLbl As System.Windows.Forms.Label
    Public WithEvents BegLbl As System.Windows.Forms.Label
    Public WithEvents PntBeg As System.Windows.Forms.TextBox
    Public WithEvents StaWid As System.Windows.Forms.TextBox
    Public WithEvents StaBeg As System.Windows.Forms.TextBox
    Public WithEvents OfsWid As System.Windows.Forms.TextBox
    Public WithEvents OfsBeg As System.Windows.Forms.TextBox
    Public WithEvents ElvWid As System.Windows.Forms.TextBox
    Public WithEvents ElvBeg As System.Windows.Forms.TextBox
    Public WithEvents DesWid As System.Windows.Forms.TextBox
    Public WithEvents DesBeg As System.Windows.Forms.TextBox
    Public WithEvents DesLbl As System.Windows.Forms.Label
    Public WithEvents PntLbl As System.Windows.Forms.Label
    Public WithEvents StaLbl As System.Windows.Forms.Label
    Public WithEvents OfsLbl As System.Windows.Forms.Label
    Public WithEvents ElvLbl As System.Windows.Forms.Label
    Public WithEvents FldLbl As System.Windows.Forms.Label
    Public WithEvents PntFld As System.Windows.Forms.TextBox
    Public WithEvents StaFld As System.Windows.Forms.TextBox
    Public WithEvents OfsFld As System.Windows.Forms.TextBox
    Public WithEvents ElvFld As System.Windows.Forms.TextBox
    Public WithEvents DesFld As System.Windows.Forms.TextBox
    Public WithEvents RawFrm As System.Windows.Forms.GroupBox
    Public WithEvents RawTxt As System.Windows.Forms.TextBox
    Public WithEvents RulTop As System.Windows.Forms.Label
    Public WithEvents RulBot As System.Windows.Forms.Label
    Public WithEvents RulBar As System.Windows.Forms.Label
    Friend WithEvents FldLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ResFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ResBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCal As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PntMod As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PntNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntSta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntOfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntElv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OthLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GrpLbl As System.Windows.Forms.Label
    Public WithEvents FldDel As System.Windows.Forms.TextBox
    Public WithEvents AliFrm As System.Windows.Forms.GroupBox
    Public WithEvents SelLbl As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Public WithEvents HdrLbl As System.Windows.Forms.Label
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Friend WithEvents AliLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Public WithEvents FilLod As System.Windows.Forms.Button
End Class
