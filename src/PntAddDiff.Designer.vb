<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntAddDiff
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
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.SurNam = New System.Windows.Forms.ComboBox()
    Me.Label16 = New System.Windows.Forms.Label()
    Me.OptSmp = New System.Windows.Forms.RadioButton()
    Me.OptPms = New System.Windows.Forms.RadioButton()
    Me.OutFrm = New System.Windows.Forms.GroupBox()
    Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.OutPrp = New System.Windows.Forms.RadioButton()
    Me.DifLbl = New System.Windows.Forms.Label()
    Me.ElvLbl = New System.Windows.Forms.Label()
    Me.DifFld = New System.Windows.Forms.TextBox()
    Me.ElvFld = New System.Windows.Forms.TextBox()
    Me.OutPts = New System.Windows.Forms.RadioButton()
    Me.DesLbl = New System.Windows.Forms.Label()
    Me.DesFld = New System.Windows.Forms.ComboBox()
    Me.GrpLbl = New System.Windows.Forms.Label()
    Me.GrpFld = New System.Windows.Forms.ComboBox()
    Me.PrmFrm = New System.Windows.Forms.GroupBox()
    Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.GrpLst = New System.Windows.Forms.ComboBox()
    Me.Label15 = New System.Windows.Forms.Label()
    Me.GrpLab = New System.Windows.Forms.Label()
    Me.GrpTmp = New System.Windows.Forms.Button()
    Me.AliLbl = New System.Windows.Forms.Label()
    Me.AliLst = New System.Windows.Forms.ComboBox()
    Me.AliPik = New System.Windows.Forms.Button()
    Me.Accept = New System.Windows.Forms.Button()
    Me.ResFrm = New System.Windows.Forms.GroupBox()
    Me.WrkGrd = New System.Windows.Forms.DataGridView()
    Me.ResBar = New System.Windows.Forms.ToolStrip()
    Me.CalGrd = New System.Windows.Forms.ToolStripButton()
    Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
    Me.TbrSav = New System.Windows.Forms.ToolStripButton()
    Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrBro = New System.Windows.Forms.ToolStripButton()
    Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
    Me.TbrExl = New System.Windows.Forms.ToolStripButton()
    Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
    Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrExp = New System.Windows.Forms.ToolStripButton()
    Me.ShoHlp = New System.Windows.Forms.Button()
    Me.Cancel = New System.Windows.Forms.Button()
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.OptLbl = New System.Windows.Forms.Label()
    Me.PntTog = New System.Windows.Forms.CheckBox()
    Me.SurTog = New System.Windows.Forms.CheckBox()
    Me.ColPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColDif = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColSel = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColPel = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColSta = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColOfs = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ColDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.OutFrm.SuspendLayout()
    Me.OutLyo.SuspendLayout()
    Me.PrmFrm.SuspendLayout()
    Me.PrmLyo.SuspendLayout()
    Me.ResFrm.SuspendLayout()
    Me.ResBar.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.BtnLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'SurNam
    '
    Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SurNam.BackColor = System.Drawing.SystemColors.Window
    Me.PrmLyo.SetColumnSpan(Me.SurNam, 2)
    Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.SurNam.Location = New System.Drawing.Point(118, 27)
    Me.SurNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.SurNam.Name = "SurNam"
    Me.SurNam.Size = New System.Drawing.Size(198, 21)
    Me.SurNam.Sorted = True
    '
    'Label16
    '
    Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label16.AutoSize = True
    Me.Label16.Location = New System.Drawing.Point(29, 79)
    Me.Label16.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(83, 13)
    Me.Label16.Text = "Calc Vert Using:"
    Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'OptSmp
    '
    Me.OptSmp.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OptSmp.AutoSize = True
    Me.OptSmp.Checked = True
    Me.OptSmp.Location = New System.Drawing.Point(118, 77)
    Me.OptSmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.OptSmp.Name = "OptSmp"
    Me.OptSmp.Size = New System.Drawing.Size(95, 17)
    Me.OptSmp.Text = "Surface - Point"
    '
    'OptPms
    '
    Me.OptPms.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OptPms.AutoSize = True
    Me.PrmLyo.SetColumnSpan(Me.OptPms, 2)
    Me.OptPms.Location = New System.Drawing.Point(219, 77)
    Me.OptPms.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.OptPms.Name = "OptPms"
    Me.OptPms.Size = New System.Drawing.Size(95, 17)
    Me.OptPms.Text = "Point - Surface"
    '
    'OutFrm
    '
    Me.OutFrm.AutoSize = True
    Me.OutFrm.Controls.Add(Me.OutLyo)
    Me.OutFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OutFrm.Location = New System.Drawing.Point(3, 305)
    Me.OutFrm.Name = "OutFrm"
    Me.OutFrm.Size = New System.Drawing.Size(352, 90)
    Me.OutFrm.Text = "Output Options"
    '
    'OutLyo
    '
    Me.OutLyo.AutoSize = True
    Me.OutLyo.ColumnCount = 6
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.OutLyo.Controls.Add(Me.OutPrp, 0, 0)
    Me.OutLyo.Controls.Add(Me.DifLbl, 1, 1)
    Me.OutLyo.Controls.Add(Me.ElvLbl, 1, 2)
    Me.OutLyo.Controls.Add(Me.DifFld, 2, 1)
    Me.OutLyo.Controls.Add(Me.ElvFld, 2, 2)
    Me.OutLyo.Controls.Add(Me.OutPts, 3, 0)
    Me.OutLyo.Controls.Add(Me.DesLbl, 4, 1)
    Me.OutLyo.Controls.Add(Me.DesFld, 5, 1)
    Me.OutLyo.Controls.Add(Me.GrpLbl, 4, 2)
    Me.OutLyo.Controls.Add(Me.GrpFld, 5, 2)
    Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.OutLyo.Location = New System.Drawing.Point(3, 16)
    Me.OutLyo.Name = "OutLyo"
    Me.OutLyo.RowCount = 3
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.OutLyo.Size = New System.Drawing.Size(346, 71)
    '
    'OutPrp
    '
    Me.OutPrp.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OutPrp.AutoSize = True
    Me.OutLyo.SetColumnSpan(Me.OutPrp, 3)
    Me.OutPrp.Location = New System.Drawing.Point(3, 2)
    Me.OutPrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.OutPrp.Name = "OutPrp"
    Me.OutPrp.Size = New System.Drawing.Size(94, 17)
    Me.OutPrp.Text = "Add Properties"
    '
    'DifLbl
    '
    Me.DifLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.DifLbl.AutoSize = True
    Me.DifLbl.Location = New System.Drawing.Point(23, 27)
    Me.DifLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DifLbl.Name = "DifLbl"
    Me.DifLbl.Size = New System.Drawing.Size(59, 13)
    Me.DifLbl.Text = "Difference:"
    Me.DifLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ElvLbl
    '
    Me.ElvLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.ElvLbl.AutoSize = True
    Me.ElvLbl.Location = New System.Drawing.Point(28, 52)
    Me.ElvLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ElvLbl.Name = "ElvLbl"
    Me.ElvLbl.Size = New System.Drawing.Size(54, 13)
    Me.ElvLbl.Text = "Elevation:"
    Me.ElvLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'DifFld
    '
    Me.DifFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DifFld.Location = New System.Drawing.Point(88, 23)
    Me.DifFld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DifFld.Name = "DifFld"
    Me.DifFld.Size = New System.Drawing.Size(80, 20)
    '
    'ElvFld
    '
    Me.ElvFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ElvFld.Location = New System.Drawing.Point(88, 48)
    Me.ElvFld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.ElvFld.Name = "ElvFld"
    Me.ElvFld.Size = New System.Drawing.Size(80, 20)
    '
    'OutPts
    '
    Me.OutPts.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.OutPts.AutoSize = True
    Me.OutPts.Checked = True
    Me.OutLyo.SetColumnSpan(Me.OutPts, 3)
    Me.OutPts.Location = New System.Drawing.Point(174, 2)
    Me.OutPts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.OutPts.Name = "OutPts"
    Me.OutPts.Size = New System.Drawing.Size(88, 17)
    Me.OutPts.Text = "Create Points"
    '
    'DesLbl
    '
    Me.DesLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.DesLbl.AutoSize = True
    Me.DesLbl.Location = New System.Drawing.Point(194, 27)
    Me.DesLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DesLbl.Name = "DesLbl"
    Me.DesLbl.Size = New System.Drawing.Size(63, 13)
    Me.DesLbl.Text = "Description:"
    Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'DesFld
    '
    Me.DesFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DesFld.BackColor = System.Drawing.SystemColors.Window
    Me.DesFld.Location = New System.Drawing.Point(263, 23)
    Me.DesFld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.DesFld.Name = "DesFld"
    Me.DesFld.Size = New System.Drawing.Size(80, 21)
    '
    'GrpLbl
    '
    Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.GrpLbl.AutoSize = True
    Me.GrpLbl.Location = New System.Drawing.Point(218, 52)
    Me.GrpLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpLbl.Name = "GrpLbl"
    Me.GrpLbl.Size = New System.Drawing.Size(39, 13)
    Me.GrpLbl.Text = "Group:"
    Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'GrpFld
    '
    Me.GrpFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GrpFld.BackColor = System.Drawing.SystemColors.Window
    Me.GrpFld.Location = New System.Drawing.Point(263, 48)
    Me.GrpFld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpFld.Name = "GrpFld"
    Me.GrpFld.Size = New System.Drawing.Size(80, 21)
    '
    'PrmFrm
    '
    Me.PrmFrm.AutoSize = True
    Me.PrmFrm.Controls.Add(Me.PrmLyo)
    Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
    Me.PrmFrm.Name = "PrmFrm"
    Me.PrmFrm.Size = New System.Drawing.Size(352, 136)
    Me.PrmFrm.Text = "Parameters"
    '
    'PrmLyo
    '
    Me.PrmLyo.AutoSize = True
    Me.PrmLyo.ColumnCount = 4
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.Controls.Add(Me.OptLbl, 0, 4)
    Me.PrmLyo.Controls.Add(Me.GrpLst, 1, 0)
    Me.PrmLyo.Controls.Add(Me.SurNam, 1, 1)
    Me.PrmLyo.Controls.Add(Me.OptPms, 2, 3)
    Me.PrmLyo.Controls.Add(Me.OptSmp, 1, 3)
    Me.PrmLyo.Controls.Add(Me.Label16, 0, 3)
    Me.PrmLyo.Controls.Add(Me.Label15, 0, 1)
    Me.PrmLyo.Controls.Add(Me.GrpLab, 0, 0)
    Me.PrmLyo.Controls.Add(Me.GrpTmp, 3, 0)
    Me.PrmLyo.Controls.Add(Me.AliLbl, 0, 2)
    Me.PrmLyo.Controls.Add(Me.AliLst, 1, 2)
    Me.PrmLyo.Controls.Add(Me.AliPik, 3, 2)
    Me.PrmLyo.Controls.Add(Me.PntTog, 1, 4)
    Me.PrmLyo.Controls.Add(Me.SurTog, 2, 4)
    Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
    Me.PrmLyo.Name = "PrmLyo"
    Me.PrmLyo.RowCount = 5
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.Size = New System.Drawing.Size(346, 117)
    '
    'GrpLst
    '
    Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PrmLyo.SetColumnSpan(Me.GrpLst, 2)
    Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.GrpLst.FormattingEnabled = True
    Me.GrpLst.Location = New System.Drawing.Point(118, 2)
    Me.GrpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpLst.Name = "GrpLst"
    Me.GrpLst.Size = New System.Drawing.Size(198, 21)
    Me.GrpLst.Sorted = True
    '
    'Label15
    '
    Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label15.AutoSize = True
    Me.Label15.Location = New System.Drawing.Point(20, 31)
    Me.Label15.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.Label15.Name = "Label15"
    Me.Label15.Size = New System.Drawing.Size(92, 13)
    Me.Label15.Text = "Compare Surface:"
    Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'GrpLab
    '
    Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.GrpLab.AutoSize = True
    Me.GrpLab.Location = New System.Drawing.Point(9, 6)
    Me.GrpLab.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpLab.Name = "GrpLab"
    Me.GrpLab.Size = New System.Drawing.Size(103, 13)
    Me.GrpLab.Text = "Source Point Group:"
    Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'GrpTmp
    '
    Me.GrpTmp.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.GrpTmp.Location = New System.Drawing.Point(322, 2)
    Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpTmp.Name = "GrpTmp"
    Me.GrpTmp.Size = New System.Drawing.Size(21, 20)
    Me.GrpTmp.Text = "<"
    '
    'AliLbl
    '
    Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.AliLbl.AutoSize = True
    Me.AliLbl.Location = New System.Drawing.Point(3, 56)
    Me.AliLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AliLbl.Name = "AliLbl"
    Me.AliLbl.Size = New System.Drawing.Size(109, 13)
    Me.AliLbl.Text = "Reference Alignment:"
    Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'AliLst
    '
    Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AliLst.BackColor = System.Drawing.SystemColors.Window
    Me.PrmLyo.SetColumnSpan(Me.AliLst, 2)
    Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.AliLst.Location = New System.Drawing.Point(118, 52)
    Me.AliLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AliLst.Name = "AliLst"
    Me.AliLst.Size = New System.Drawing.Size(198, 21)
    Me.AliLst.Sorted = True
    '
    'AliPik
    '
    Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.AliPik.Location = New System.Drawing.Point(322, 52)
    Me.AliPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AliPik.Name = "AliPik"
    Me.AliPik.Size = New System.Drawing.Size(21, 20)
    Me.AliPik.Text = "<"
    '
    'Accept
    '
    Me.Accept.Location = New System.Drawing.Point(3, 3)
    Me.Accept.Name = "Accept"
    Me.Accept.Size = New System.Drawing.Size(87, 28)
    Me.Accept.Text = "OK"
    '
    'ResFrm
    '
    Me.ResFrm.Controls.Add(Me.WrkGrd)
    Me.ResFrm.Controls.Add(Me.ResBar)
    Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ResFrm.Location = New System.Drawing.Point(3, 145)
    Me.ResFrm.Name = "ResFrm"
    Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.ResFrm.Size = New System.Drawing.Size(352, 154)
    Me.ResFrm.Text = "Results"
    '
    'WrkGrd
    '
    Me.WrkGrd.AllowUserToAddRows = False
    Me.WrkGrd.AllowUserToResizeRows = False
    Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
    Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColPnt, Me.ColNor, Me.ColEas, Me.ColDif, Me.ColSel, Me.ColPel, Me.ColSta, Me.ColOfs, Me.ColDes})
    Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WrkGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
    Me.WrkGrd.Location = New System.Drawing.Point(6, 42)
    Me.WrkGrd.MultiSelect = False
    Me.WrkGrd.Name = "WrkGrd"
    Me.WrkGrd.RowHeadersVisible = False
    Me.WrkGrd.RowTemplate.Height = 20
    Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.WrkGrd.Size = New System.Drawing.Size(340, 106)
    '
    'ResBar
    '
    Me.ResBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ResBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalGrd, Me.SepOne, Me.TbrCpy, Me.TbrSav, Me.SepTwo, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.SepThr, Me.TbrExp})
    Me.ResBar.Location = New System.Drawing.Point(6, 16)
    Me.ResBar.Name = "ResBar"
    Me.ResBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
    Me.ResBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.ResBar.Size = New System.Drawing.Size(340, 26)
    '
    'CalGrd
    '
    Me.CalGrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.CalGrd.Image = Global.TorneTix.My.Resources.Resources.COG_DK
    Me.CalGrd.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.CalGrd.Name = "CalGrd"
    Me.CalGrd.Size = New System.Drawing.Size(23, 20)
    Me.CalGrd.Tag = "COG"
    Me.CalGrd.Text = "Recalcuate Results"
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
    'SepTwo
    '
    Me.SepTwo.Name = "SepTwo"
    Me.SepTwo.Size = New System.Drawing.Size(6, 23)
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
    'SepThr
    '
    Me.SepThr.Name = "SepThr"
    Me.SepThr.Size = New System.Drawing.Size(6, 23)
    '
    'TbrExp
    '
    Me.TbrExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrExp.Image = Global.TorneTix.My.Resources.Resources.EXPORT_DK
    Me.TbrExp.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrExp.Name = "TbrExp"
    Me.TbrExp.Size = New System.Drawing.Size(23, 20)
    Me.TbrExp.Tag = "EXPORT"
    Me.TbrExp.Text = "Export"
    '
    'ShoHlp
    '
    Me.ShoHlp.Location = New System.Drawing.Point(191, 3)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.Size = New System.Drawing.Size(88, 28)
    Me.ShoHlp.Text = "Help ..."
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel.Location = New System.Drawing.Point(97, 3)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(87, 28)
    Me.Cancel.Text = "Cancel"
    '
    'FrmLyo
    '
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
    Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 2)
    Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 1)
    Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 4
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.FrmLyo.Size = New System.Drawing.Size(358, 438)
    '
    'BtnLyo
    '
    Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.BtnLyo.AutoSize = True
    Me.BtnLyo.ColumnCount = 3
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
    Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
    Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
    Me.BtnLyo.Location = New System.Drawing.Point(38, 401)
    Me.BtnLyo.Name = "BtnLyo"
    Me.BtnLyo.RowCount = 1
    Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.BtnLyo.Size = New System.Drawing.Size(282, 34)
    '
    'OptLbl
    '
    Me.OptLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.OptLbl.AutoSize = True
    Me.OptLbl.Location = New System.Drawing.Point(26, 100)
    Me.OptLbl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.OptLbl.Name = "OptLbl"
    Me.OptLbl.Size = New System.Drawing.Size(86, 13)
    Me.OptLbl.Text = "Column Toggles:"
    Me.OptLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'PntTog
    '
    Me.PntTog.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.PntTog.AutoSize = True
    Me.PntTog.Location = New System.Drawing.Point(118, 98)
    Me.PntTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.PntTog.Name = "PntTog"
    Me.PntTog.Size = New System.Drawing.Size(74, 17)
    Me.PntTog.Text = "Point Elev"
    '
    'SurTog
    '
    Me.SurTog.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.SurTog.AutoSize = True
    Me.SurTog.Location = New System.Drawing.Point(219, 98)
    Me.SurTog.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.SurTog.Name = "SurTog"
    Me.SurTog.Size = New System.Drawing.Size(87, 17)
    Me.SurTog.Text = "Surface Elev"
    '
    'ColPnt
    '
    Me.ColPnt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.ColPnt.DefaultCellStyle = DataGridViewCellStyle2
    Me.ColPnt.HeaderText = "Point"
    Me.ColPnt.Name = "ColPnt"
    Me.ColPnt.ReadOnly = True
    Me.ColPnt.Width = 56
    '
    'ColNor
    '
    Me.ColNor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle3.Format = "F3"
    DataGridViewCellStyle3.NullValue = Nothing
    Me.ColNor.DefaultCellStyle = DataGridViewCellStyle3
    Me.ColNor.HeaderText = "Northing"
    Me.ColNor.Name = "ColNor"
    Me.ColNor.ReadOnly = True
    Me.ColNor.Width = 72
    '
    'ColEas
    '
    Me.ColEas.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle4.Format = "F3"
    DataGridViewCellStyle4.NullValue = Nothing
    Me.ColEas.DefaultCellStyle = DataGridViewCellStyle4
    Me.ColEas.HeaderText = "Easting"
    Me.ColEas.Name = "ColEas"
    Me.ColEas.ReadOnly = True
    Me.ColEas.Width = 67
    '
    'ColDif
    '
    Me.ColDif.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle5.Format = "F3"
    DataGridViewCellStyle5.NullValue = Nothing
    Me.ColDif.DefaultCellStyle = DataGridViewCellStyle5
    Me.ColDif.HeaderText = "VertDiff"
    Me.ColDif.Name = "ColDif"
    Me.ColDif.ReadOnly = True
    Me.ColDif.Width = 67
    '
    'ColSel
    '
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle6.Format = "F3"
    Me.ColSel.DefaultCellStyle = DataGridViewCellStyle6
    Me.ColSel.HeaderText = "SurfElev"
    Me.ColSel.Name = "ColSel"
    Me.ColSel.Visible = False
    '
    'ColPel
    '
    DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle7.Format = "F3"
    Me.ColPel.DefaultCellStyle = DataGridViewCellStyle7
    Me.ColPel.HeaderText = "PntElev"
    Me.ColPel.Name = "ColPel"
    Me.ColPel.Visible = False
    '
    'ColSta
    '
    DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle8.Format = "0+00.00"
    Me.ColSta.DefaultCellStyle = DataGridViewCellStyle8
    Me.ColSta.HeaderText = "Station"
    Me.ColSta.Name = "ColSta"
    Me.ColSta.ReadOnly = True
    Me.ColSta.Visible = False
    '
    'ColOfs
    '
    DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle9.Format = "F3"
    Me.ColOfs.DefaultCellStyle = DataGridViewCellStyle9
    Me.ColOfs.HeaderText = "Offset"
    Me.ColOfs.Name = "ColOfs"
    Me.ColOfs.ReadOnly = True
    Me.ColOfs.Visible = False
    '
    'ColDes
    '
    Me.ColDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.ColDes.HeaderText = "Description"
    Me.ColDes.Name = "ColDes"
    Me.ColDes.ReadOnly = True
    '
    'PntAddDiff
    '
    Me.AcceptButton = Me.Accept
    Me.CancelButton = Me.Cancel
    Me.ClientSize = New System.Drawing.Size(364, 441)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(380, 480)
    Me.Name = "PntAddDiff"
    Me.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Difference Points"
    Me.OutFrm.ResumeLayout(False)
    Me.OutFrm.PerformLayout()
    Me.OutLyo.ResumeLayout(False)
    Me.OutLyo.PerformLayout()
    Me.PrmFrm.ResumeLayout(False)
    Me.PrmFrm.PerformLayout()
    Me.PrmLyo.ResumeLayout(False)
    Me.PrmLyo.PerformLayout()
    Me.ResFrm.ResumeLayout(False)
    Me.ResFrm.PerformLayout()
    Me.ResBar.ResumeLayout(False)
    Me.ResBar.PerformLayout()
    Me.FrmLyo.ResumeLayout(False)
    Me.FrmLyo.PerformLayout()
    Me.BtnLyo.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

  Public WithEvents SurNam As System.Windows.Forms.ComboBox
  Public WithEvents Label16 As System.Windows.Forms.Label
  Public WithEvents OptSmp As System.Windows.Forms.RadioButton
  Public WithEvents OptPms As System.Windows.Forms.RadioButton
  Public WithEvents OutFrm As System.Windows.Forms.GroupBox
  Public WithEvents DesLbl As System.Windows.Forms.Label
  Public WithEvents DesFld As System.Windows.Forms.ComboBox
  Public WithEvents GrpLbl As System.Windows.Forms.Label
  Public WithEvents GrpFld As System.Windows.Forms.ComboBox
  Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
  Public WithEvents Label15 As System.Windows.Forms.Label
  Public WithEvents Accept As System.Windows.Forms.Button
  Public WithEvents ResFrm As System.Windows.Forms.GroupBox
  Public WithEvents ShoHlp As System.Windows.Forms.Button
  Public WithEvents Cancel As System.Windows.Forms.Button
  Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
  Friend WithEvents ResBar As System.Windows.Forms.ToolStrip
  Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrExp As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OutLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
  Public WithEvents GrpTmp As System.Windows.Forms.Button
  Public WithEvents GrpLab As System.Windows.Forms.Label
  Public WithEvents OutPrp As System.Windows.Forms.RadioButton
  Public WithEvents OutPts As System.Windows.Forms.RadioButton
  Public WithEvents DifLbl As System.Windows.Forms.Label
  Public WithEvents ElvLbl As System.Windows.Forms.Label
  Friend WithEvents DifFld As System.Windows.Forms.TextBox
  Friend WithEvents ElvFld As System.Windows.Forms.TextBox
  Friend WithEvents CalGrd As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
  Public WithEvents AliLbl As System.Windows.Forms.Label
  Public WithEvents AliLst As System.Windows.Forms.ComboBox
  Public WithEvents AliPik As System.Windows.Forms.Button
  Public WithEvents OptLbl As System.Windows.Forms.Label
  Friend WithEvents PntTog As System.Windows.Forms.CheckBox
  Friend WithEvents SurTog As System.Windows.Forms.CheckBox
  Friend WithEvents ColPnt As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColNor As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColEas As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColDif As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColSel As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColPel As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColSta As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColOfs As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ColDes As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
