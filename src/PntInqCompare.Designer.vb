<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntInqCompare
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
    Me.FndLik = New System.Windows.Forms.TextBox()
    Me.FndRad = New System.Windows.Forms.TextBox()
    Me.ShoNom = New System.Windows.Forms.CheckBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.ResFrm = New System.Windows.Forms.GroupBox()
    Me.WrkGrd = New System.Windows.Forms.DataGridView()
    Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._DeltaX = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._DeltaY = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._DeltaZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._Direction = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me._Distance = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Toolbar = New System.Windows.Forms.ToolStrip()
    Me.GenRep = New System.Windows.Forms.ToolStripButton()
    Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrLab = New System.Windows.Forms.ToolStripButton()
    Me.TbrOld = New System.Windows.Forms.ToolStripButton()
    Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
    Me.TbrSav = New System.Windows.Forms.ToolStripButton()
    Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
    Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
    Me.TbrExl = New System.Windows.Forms.ToolStripButton()
    Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
    Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.PrmFrm = New System.Windows.Forms.GroupBox()
    Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.GrpLst = New System.Windows.Forms.ComboBox()
    Me.GrpLab = New System.Windows.Forms.Label()
    Me.GrpTmp = New System.Windows.Forms.Button()
    Me.AliPik = New System.Windows.Forms.Button()
    Me.AliLst = New System.Windows.Forms.ComboBox()
    Me.AliLbl = New System.Windows.Forms.Label()
    Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TopDes = New System.Windows.Forms.TextBox()
    Me.ResFrm.SuspendLayout()
    Me.Toolbar.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.PrmFrm.SuspendLayout()
    Me.PrmLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'FndLik
    '
    Me.FndLik.AcceptsReturn = True
    Me.FndLik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.FndLik.BackColor = System.Drawing.SystemColors.Window
    Me.FndLik.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.FndLik.Location = New System.Drawing.Point(463, 2)
    Me.FndLik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.FndLik.MaxLength = 0
    Me.FndLik.Name = "FndLik"
    Me.FndLik.Size = New System.Drawing.Size(259, 20)
    '
    'FndRad
    '
    Me.FndRad.AcceptsReturn = True
    Me.FndRad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.FndRad.BackColor = System.Drawing.SystemColors.Window
    Me.FndRad.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.FndRad.Location = New System.Drawing.Point(75, 52)
    Me.FndRad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.FndRad.MaxLength = 0
    Me.FndRad.Name = "FndRad"
    Me.FndRad.Size = New System.Drawing.Size(54, 20)
    Me.FndRad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ShoNom
    '
    Me.ShoNom.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.ShoNom.AutoSize = True
    Me.ShoNom.Checked = True
    Me.ShoNom.CheckState = System.Windows.Forms.CheckState.Checked
    Me.PrmLyo.SetColumnSpan(Me.ShoNom, 3)
    Me.ShoNom.Location = New System.Drawing.Point(135, 53)
    Me.ShoNom.Name = "ShoNom"
    Me.ShoNom.Size = New System.Drawing.Size(164, 17)
    Me.ShoNom.Text = "Show points without matches"
    '
    'Label9
    '
    Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(389, 6)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(68, 13)
    Me.Label9.Text = "Match Desc:"
    Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Label10
    '
    Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(3, 55)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(66, 13)
    Me.Label10.Text = "Find Radius:"
    Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'ResFrm
    '
    Me.FrmLyo.SetColumnSpan(Me.ResFrm, 2)
    Me.ResFrm.Controls.Add(Me.WrkGrd)
    Me.ResFrm.Controls.Add(Me.Toolbar)
    Me.ResFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ResFrm.Location = New System.Drawing.Point(3, 102)
    Me.ResFrm.Name = "ResFrm"
    Me.ResFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.ResFrm.Size = New System.Drawing.Size(731, 366)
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
    Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column2, Me._DeltaX, Me._DeltaY, Me._DeltaZ, Me._Direction, Me._Distance})
    Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WrkGrd.Location = New System.Drawing.Point(6, 42)
    Me.WrkGrd.MultiSelect = False
    Me.WrkGrd.Name = "WrkGrd"
    Me.WrkGrd.RowHeadersVisible = False
    Me.WrkGrd.RowTemplate.Height = 18
    Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.WrkGrd.Size = New System.Drawing.Size(719, 318)
    '
    'Column3
    '
    Me.Column3.HeaderText = "Point"
    Me.Column3.Name = "Column3"
    Me.Column3.ReadOnly = True
    Me.Column3.Width = 72
    '
    'Column4
    '
    Me.Column4.HeaderText = "Northing"
    Me.Column4.Name = "Column4"
    Me.Column4.ReadOnly = True
    Me.Column4.Width = 71
    '
    'Column5
    '
    Me.Column5.HeaderText = "Easting"
    Me.Column5.Name = "Column5"
    Me.Column5.ReadOnly = True
    Me.Column5.Width = 72
    '
    'Column6
    '
    Me.Column6.HeaderText = "Elevation"
    Me.Column6.Name = "Column6"
    Me.Column6.ReadOnly = True
    Me.Column6.Width = 71
    '
    'Column2
    '
    Me.Column2.HeaderText = "Description"
    Me.Column2.Name = "Column2"
    Me.Column2.ReadOnly = True
    Me.Column2.Width = 72
    '
    '_DeltaX
    '
    Me._DeltaX.HeaderText = "DeltaX"
    Me._DeltaX.Name = "_DeltaX"
    Me._DeltaX.ReadOnly = True
    Me._DeltaX.Width = 72
    '
    '_DeltaY
    '
    Me._DeltaY.HeaderText = "DeltaY"
    Me._DeltaY.Name = "_DeltaY"
    Me._DeltaY.ReadOnly = True
    Me._DeltaY.Width = 71
    '
    '_DeltaZ
    '
    Me._DeltaZ.HeaderText = "DeltaZ"
    Me._DeltaZ.Name = "_DeltaZ"
    Me._DeltaZ.ReadOnly = True
    Me._DeltaZ.Width = 72
    '
    '_Direction
    '
    Me._Direction.HeaderText = "Direction"
    Me._Direction.Name = "_Direction"
    Me._Direction.ReadOnly = True
    Me._Direction.Width = 71
    '
    '_Distance
    '
    Me._Distance.HeaderText = "Distance"
    Me._Distance.Name = "_Distance"
    Me._Distance.ReadOnly = True
    Me._Distance.Width = 72
    '
    'Toolbar
    '
    Me.Toolbar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.Toolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenRep, Me.SepOne, Me.TbrLab, Me.TbrOld, Me.SepTwo, Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.SepThr, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.ShoHlp})
    Me.Toolbar.Location = New System.Drawing.Point(6, 16)
    Me.Toolbar.Name = "Toolbar"
    Me.Toolbar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
    Me.Toolbar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.Toolbar.Size = New System.Drawing.Size(719, 26)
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
    'SepOne
    '
    Me.SepOne.Name = "SepOne"
    Me.SepOne.Size = New System.Drawing.Size(6, 23)
    '
    'TbrLab
    '
    Me.TbrLab.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrLab.Image = Global.TorneTix.My.Resources.Resources.TAG_DK
    Me.TbrLab.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrLab.Name = "TbrLab"
    Me.TbrLab.Size = New System.Drawing.Size(23, 20)
    Me.TbrLab.Tag = "TAG"
    Me.TbrLab.Text = "Label Results"
    '
    'TbrOld
    '
    Me.TbrOld.CheckOnClick = True
    Me.TbrOld.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrOld.Image = Global.TorneTix.My.Resources.Resources.DELETE_DK
    Me.TbrOld.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrOld.Name = "TbrOld"
    Me.TbrOld.Size = New System.Drawing.Size(23, 20)
    Me.TbrOld.Tag = "DELETE"
    Me.TbrOld.Text = "Delete Old Results"
    '
    'SepTwo
    '
    Me.SepTwo.Name = "SepTwo"
    Me.SepTwo.Size = New System.Drawing.Size(6, 23)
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
    'SepThr
    '
    Me.SepThr.Name = "SepThr"
    Me.SepThr.Size = New System.Drawing.Size(6, 23)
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
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
    Me.FrmLyo.Controls.Add(Me.ResFrm, 0, 1)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(6, 3)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 2
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.FrmLyo.Size = New System.Drawing.Size(737, 471)
    '
    'PrmFrm
    '
    Me.PrmFrm.AutoSize = True
    Me.PrmFrm.Controls.Add(Me.PrmLyo)
    Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
    Me.PrmFrm.Name = "PrmFrm"
    Me.PrmFrm.Size = New System.Drawing.Size(731, 93)
    Me.PrmFrm.Text = "Parameters"
    '
    'PrmLyo
    '
    Me.PrmLyo.AutoSize = True
    Me.PrmLyo.ColumnCount = 6
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.PrmLyo.Controls.Add(Me.GrpLst, 1, 0)
    Me.PrmLyo.Controls.Add(Me.GrpLab, 0, 0)
    Me.PrmLyo.Controls.Add(Me.GrpTmp, 2, 0)
    Me.PrmLyo.Controls.Add(Me.Label10, 0, 2)
    Me.PrmLyo.Controls.Add(Me.FndRad, 1, 2)
    Me.PrmLyo.Controls.Add(Me.ShoNom, 2, 2)
    Me.PrmLyo.Controls.Add(Me.AliLbl, 0, 1)
    Me.PrmLyo.Controls.Add(Me.AliLst, 1, 1)
    Me.PrmLyo.Controls.Add(Me.AliPik, 3, 1)
    Me.PrmLyo.Controls.Add(Me.Label9, 4, 0)
    Me.PrmLyo.Controls.Add(Me.FndLik, 5, 0)
    Me.PrmLyo.Controls.Add(Me.Label1, 4, 1)
    Me.PrmLyo.Controls.Add(Me.TopDes, 5, 1)
    Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
    Me.PrmLyo.Name = "PrmLyo"
    Me.PrmLyo.RowCount = 3
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.Size = New System.Drawing.Size(725, 74)
    '
    'GrpLst
    '
    Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PrmLyo.SetColumnSpan(Me.GrpLst, 2)
    Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.GrpLst.FormattingEnabled = True
    Me.GrpLst.Location = New System.Drawing.Point(75, 2)
    Me.GrpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpLst.Name = "GrpLst"
    Me.GrpLst.Size = New System.Drawing.Size(277, 21)
    Me.GrpLst.Sorted = True
    '
    'GrpLab
    '
    Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.GrpLab.AutoSize = True
    Me.GrpLab.Location = New System.Drawing.Point(3, 6)
    Me.GrpLab.Name = "GrpLab"
    Me.GrpLab.Size = New System.Drawing.Size(66, 13)
    Me.GrpLab.Text = "Point Group:"
    Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'GrpTmp
    '
    Me.GrpTmp.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.GrpTmp.Location = New System.Drawing.Point(358, 2)
    Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.GrpTmp.Name = "GrpTmp"
    Me.GrpTmp.Size = New System.Drawing.Size(21, 21)
    Me.GrpTmp.Text = "<"
    Me.TooTip.SetToolTip(Me.GrpTmp, "Select Random Group of Points")
    '
    'AliPik
    '
    Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.AliPik.Location = New System.Drawing.Point(358, 27)
    Me.AliPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AliPik.Name = "AliPik"
    Me.AliPik.Size = New System.Drawing.Size(21, 21)
    Me.AliPik.Text = "<"
    Me.TooTip.SetToolTip(Me.AliPik, "Select Random Group of Points")
    '
    'AliLst
    '
    Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PrmLyo.SetColumnSpan(Me.AliLst, 2)
    Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.AliLst.FormattingEnabled = True
    Me.AliLst.Location = New System.Drawing.Point(75, 27)
    Me.AliLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.AliLst.Name = "AliLst"
    Me.AliLst.Size = New System.Drawing.Size(277, 21)
    Me.AliLst.Sorted = True
    '
    'AliLbl
    '
    Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.AliLbl.AutoSize = True
    Me.AliLbl.Location = New System.Drawing.Point(13, 31)
    Me.AliLbl.Name = "AliLbl"
    Me.AliLbl.Size = New System.Drawing.Size(56, 13)
    Me.AliLbl.Text = "Alignment:"
    Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label1
    '
    Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(385, 31)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(72, 13)
    Me.Label1.Text = "Primary Desc:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'TopDes
    '
    Me.TopDes.AcceptsReturn = True
    Me.TopDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TopDes.BackColor = System.Drawing.SystemColors.Window
    Me.TopDes.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.TopDes.Location = New System.Drawing.Point(463, 27)
    Me.TopDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
    Me.TopDes.MaxLength = 0
    Me.TopDes.Name = "TopDes"
    Me.TopDes.Size = New System.Drawing.Size(259, 20)
    '
    'PntInqCompare
    '
    Me.ClientSize = New System.Drawing.Size(749, 480)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "PntInqCompare"
    Me.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Point Compare"
    Me.ResFrm.ResumeLayout(False)
    Me.ResFrm.PerformLayout()
    Me.Toolbar.ResumeLayout(False)
    Me.Toolbar.PerformLayout()
    Me.FrmLyo.ResumeLayout(False)
    Me.FrmLyo.PerformLayout()
    Me.PrmFrm.ResumeLayout(False)
    Me.PrmFrm.PerformLayout()
    Me.PrmLyo.ResumeLayout(False)
    Me.PrmLyo.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents FndLik As System.Windows.Forms.TextBox
  Public WithEvents FndRad As System.Windows.Forms.TextBox
  Public WithEvents ShoNom As System.Windows.Forms.CheckBox
  Public WithEvents Label9 As System.Windows.Forms.Label
  Public WithEvents Label10 As System.Windows.Forms.Label
  Public WithEvents ResFrm As System.Windows.Forms.GroupBox
  Friend WithEvents Toolbar As System.Windows.Forms.ToolStrip
  Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
  Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
  Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
  Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
  Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
  Public WithEvents GrpLab As System.Windows.Forms.Label
  Public WithEvents GrpTmp As System.Windows.Forms.Button
  Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _DeltaX As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _DeltaY As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _DeltaZ As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _Direction As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents _Distance As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents TooTip As System.Windows.Forms.ToolTip
  Friend WithEvents GenRep As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
  Public WithEvents AliPik As System.Windows.Forms.Button
  Friend WithEvents AliLst As System.Windows.Forms.ComboBox
  Public WithEvents AliLbl As System.Windows.Forms.Label
  Friend WithEvents TbrLab As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TbrOld As System.Windows.Forms.ToolStripButton
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents TopDes As System.Windows.Forms.TextBox
End Class
