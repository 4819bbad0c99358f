<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeoBoreEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeoBoreEditor))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.BorNew = New System.Windows.Forms.ToolStripButton()
        Me.BorLod = New System.Windows.Forms.ToolStripButton()
        Me.BorSav = New System.Windows.Forms.ToolStripButton()
        Me.TopOne = New System.Windows.Forms.ToolStripSeparator()
        Me.DefSet = New System.Windows.Forms.ToolStripButton()
        Me.BorPrt = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.BorFrm = New System.Windows.Forms.GroupBox()
        Me.BorGrd = New System.Windows.Forms.DataGridView()
        Me.HdrFrm = New System.Windows.Forms.GroupBox()
        Me.HdrGrd = New System.Windows.Forms.DataGridView()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BasFrm = New System.Windows.Forms.GroupBox()
        Me.BasLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PntPik = New System.Windows.Forms.Button()
        Me.BorNor = New System.Windows.Forms.TextBox()
        Me.BorEas = New System.Windows.Forms.TextBox()
        Me.NorLbl = New System.Windows.Forms.Label()
        Me.EasLbl = New System.Windows.Forms.Label()
        Me.NamLbl = New System.Windows.Forms.Label()
        Me.BorNam = New System.Windows.Forms.TextBox()
        Me.BorCol = New System.Windows.Forms.TextBox()
        Me.ColLbl = New System.Windows.Forms.Label()
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.TbrLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HorDis = New System.Windows.Forms.CheckBox()
        Me.PntNew = New System.Windows.Forms.Button()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TooStr = New System.Windows.Forms.ToolStrip()
        Me.BorCal = New System.Windows.Forms.ToolStripButton()
        Me.BotOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ClpCpy = New System.Windows.Forms.ToolStripButton()
        Me.ClpCut = New System.Windows.Forms.ToolStripButton()
        Me.ClpPst = New System.Windows.Forms.ToolStripButton()
        Me.BotTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.RowDel = New System.Windows.Forms.ToolStripButton()
        Me.RowIns = New System.Windows.Forms.ToolStripButton()
        Me.RowAdd = New System.Windows.Forms.ToolStripButton()
        Me.BotThr = New System.Windows.Forms.ToolStripSeparator()
        Me.ColDel = New System.Windows.Forms.ToolStripButton()
        Me.ColIns = New System.Windows.Forms.ToolStripButton()
        Me.ColAdd = New System.Windows.Forms.ToolStripButton()
        Me.BotFou = New System.Windows.Forms.ToolStripSeparator()
        Me.ColLft = New System.Windows.Forms.ToolStripButton()
        Me.ColRgt = New System.Windows.Forms.ToolStripButton()
        Me.BorBar = New System.Windows.Forms.ToolStrip()
        Me.FrmLyo.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.BorFrm.SuspendLayout()
        Me.HdrFrm.SuspendLayout()
        Me.BasFrm.SuspendLayout()
        Me.BasLyo.SuspendLayout()
        Me.TbrLyo.SuspendLayout()
        Me.BorBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.TopBar, 0, 0)
        Me.FrmLyo.Controls.Add(Me.BorFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.HdrFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.BasFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(702, 440)
        '
        'TopBar
        '
        Me.FrmLyo.SetColumnSpan(Me.TopBar, 2)
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BorNew, Me.BorLod, Me.BorSav, Me.TopOne, Me.DefSet, Me.BorPrt, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(702, 25)
        '
        'BorNew
        '
        Me.BorNew.AccessibleDescription = "D"
        Me.BorNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorNew.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.BorNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BorNew.Name = "BorNew"
        Me.BorNew.Size = New System.Drawing.Size(23, 20)
        Me.BorNew.Tag = "NEW"
        Me.BorNew.Text = "Clear Form Contents"
        '
        'BorLod
        '
        Me.BorLod.AccessibleDescription = "D"
        Me.BorLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorLod.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.BorLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BorLod.Name = "BorLod"
        Me.BorLod.Size = New System.Drawing.Size(23, 20)
        Me.BorLod.Tag = "OPEN"
        Me.BorLod.Text = "Open Existing Borehole"
        '
        'BorSav
        '
        Me.BorSav.AccessibleDescription = "D"
        Me.BorSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.BorSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BorSav.Name = "BorSav"
        Me.BorSav.Size = New System.Drawing.Size(23, 20)
        Me.BorSav.Tag = "SAVE"
        Me.BorSav.Text = "Save Borehole"
        '
        'TopOne
        '
        Me.TopOne.AccessibleDescription = "D"
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New System.Drawing.Size(6, 23)
        '
        'DefSet
        '
        Me.DefSet.AccessibleDescription = "D"
        Me.DefSet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DefSet.Image = Global.TorneTix.My.Resources.Resources.APPLY_DK
        Me.DefSet.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DefSet.Name = "DefSet"
        Me.DefSet.Size = New System.Drawing.Size(23, 20)
        Me.DefSet.Tag = "APPLY"
        Me.DefSet.Text = "Set Current Layout As Default"
        '
        'BorPrt
        '
        Me.BorPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorPrt.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.BorPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BorPrt.Name = "BorPrt"
        Me.BorPrt.Size = New System.Drawing.Size(23, 20)
        Me.BorPrt.Tag = "PRINT"
        Me.BorPrt.Text = "Display in Browser"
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
        'BorFrm
        '
        Me.BorFrm.Controls.Add(Me.BorGrd)
        Me.BorFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BorFrm.Location = New System.Drawing.Point(200, 28)
        Me.BorFrm.Name = "BorFrm"
        Me.BorFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.FrmLyo.SetRowSpan(Me.BorFrm, 2)
        Me.BorFrm.Size = New System.Drawing.Size(499, 409)
        Me.BorFrm.Text = "Borehole Data"
        '
        'BorGrd
        '
        Me.BorGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BorGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.BorGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BorGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BorGrd.Location = New System.Drawing.Point(6, 16)
        Me.BorGrd.Name = "BorGrd"
        Me.BorGrd.RowHeadersWidth = 26
        Me.BorGrd.RowTemplate.Height = 20
        Me.BorGrd.Size = New System.Drawing.Size(487, 387)
        '
        'HdrFrm
        '
        Me.HdrFrm.AutoSize = True
        Me.HdrFrm.Controls.Add(Me.HdrGrd)
        Me.HdrFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HdrFrm.Location = New System.Drawing.Point(3, 155)
        Me.HdrFrm.Name = "HdrFrm"
        Me.HdrFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.HdrFrm.Size = New System.Drawing.Size(191, 282)
        Me.HdrFrm.Text = "Header Fields"
        '
        'HdrGrd
        '
        Me.HdrGrd.AllowUserToResizeRows = False
        Me.HdrGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.HdrGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.HdrGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HdrGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldNam, Me.FldVal})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.HdrGrd.DefaultCellStyle = DataGridViewCellStyle13
        Me.HdrGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HdrGrd.Location = New System.Drawing.Point(6, 19)
        Me.HdrGrd.MultiSelect = False
        Me.HdrGrd.Name = "HdrGrd"
        Me.HdrGrd.RowHeadersWidth = 24
        Me.HdrGrd.RowTemplate.Height = 18
        Me.HdrGrd.Size = New System.Drawing.Size(179, 257)
        '
        'FldNam
        '
        Me.FldNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldNam.DefaultCellStyle = DataGridViewCellStyle14
        Me.FldNam.HeaderText = "Field"
        Me.FldNam.Name = "FldNam"
        Me.FldNam.Width = 54
        '
        'FldVal
        '
        Me.FldVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FldVal.HeaderText = "Value"
        Me.FldVal.Name = "FldVal"
        '
        'BasFrm
        '
        Me.BasFrm.AutoSize = True
        Me.BasFrm.Controls.Add(Me.BasLyo)
        Me.BasFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasFrm.Location = New System.Drawing.Point(3, 28)
        Me.BasFrm.Name = "BasFrm"
        Me.BasFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.BasFrm.Size = New System.Drawing.Size(191, 121)
        Me.BasFrm.Text = "Basic Properties"
        '
        'BasLyo
        '
        Me.BasLyo.AutoSize = True
        Me.BasLyo.ColumnCount = 3
        Me.BasLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BasLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BasLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.BasLyo.Controls.Add(Me.PntPik, 2, 1)
        Me.BasLyo.Controls.Add(Me.BorNor, 1, 1)
        Me.BasLyo.Controls.Add(Me.BorEas, 1, 2)
        Me.BasLyo.Controls.Add(Me.NorLbl, 0, 1)
        Me.BasLyo.Controls.Add(Me.EasLbl, 0, 2)
        Me.BasLyo.Controls.Add(Me.NamLbl, 0, 0)
        Me.BasLyo.Controls.Add(Me.BorNam, 1, 0)
        Me.BasLyo.Controls.Add(Me.BorCol, 1, 3)
        Me.BasLyo.Controls.Add(Me.ColLbl, 0, 3)
        Me.BasLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BasLyo.Location = New System.Drawing.Point(6, 19)
        Me.BasLyo.Name = "BasLyo"
        Me.BasLyo.RowCount = 4
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BasLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.BasLyo.Size = New System.Drawing.Size(179, 96)
        '
        'PntPik
        '
        Me.PntPik.AutoSize = True
        Me.PntPik.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntPik.Location = New System.Drawing.Point(152, 27)
        Me.PntPik.Name = "PntPik"
        Me.BasLyo.SetRowSpan(Me.PntPik, 2)
        Me.PntPik.Size = New System.Drawing.Size(24, 42)
        Me.PntPik.Text = "<"
        Me.TooTip.SetToolTip(Me.PntPik, "Pick Coordinates in Drawing")
        '
        'BorNor
        '
        Me.BorNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorNor.Location = New System.Drawing.Point(47, 26)
        Me.BorNor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BorNor.Name = "BorNor"
        Me.BorNor.Size = New System.Drawing.Size(99, 20)
        '
        'BorEas
        '
        Me.BorEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorEas.Location = New System.Drawing.Point(47, 50)
        Me.BorEas.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BorEas.Name = "BorEas"
        Me.BorEas.Size = New System.Drawing.Size(99, 20)
        '
        'NorLbl
        '
        Me.NorLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NorLbl.AutoSize = True
        Me.NorLbl.Location = New System.Drawing.Point(5, 29)
        Me.NorLbl.Name = "NorLbl"
        Me.NorLbl.Size = New System.Drawing.Size(36, 13)
        Me.NorLbl.Text = "North:"
        Me.NorLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasLbl
        '
        Me.EasLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EasLbl.AutoSize = True
        Me.EasLbl.Location = New System.Drawing.Point(10, 53)
        Me.EasLbl.Name = "EasLbl"
        Me.EasLbl.Size = New System.Drawing.Size(31, 13)
        Me.EasLbl.Text = "East:"
        Me.EasLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NamLbl
        '
        Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLbl.AutoSize = True
        Me.NamLbl.Location = New System.Drawing.Point(3, 5)
        Me.NamLbl.Name = "NamLbl"
        Me.NamLbl.Size = New System.Drawing.Size(38, 13)
        Me.NamLbl.Text = "Name:"
        Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BorNam
        '
        Me.BorNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorNam.Location = New System.Drawing.Point(47, 2)
        Me.BorNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BorNam.Name = "BorNam"
        Me.BorNam.Size = New System.Drawing.Size(99, 20)
        '
        'BorCol
        '
        Me.BorCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorCol.Location = New System.Drawing.Point(47, 74)
        Me.BorCol.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BorCol.Name = "BorCol"
        Me.BorCol.Size = New System.Drawing.Size(99, 20)
        '
        'ColLbl
        '
        Me.ColLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ColLbl.AutoSize = True
        Me.ColLbl.Location = New System.Drawing.Point(5, 77)
        Me.ColLbl.Name = "ColLbl"
        Me.ColLbl.Size = New System.Drawing.Size(36, 13)
        Me.ColLbl.Text = "Collar:"
        Me.ColLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImgLst
        '
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.White
        Me.ImgLst.Images.SetKeyName(0, "new")
        Me.ImgLst.Images.SetKeyName(1, "open")
        Me.ImgLst.Images.SetKeyName(2, "save")
        Me.ImgLst.Images.SetKeyName(3, "print")
        Me.ImgLst.Images.SetKeyName(4, "copy")
        Me.ImgLst.Images.SetKeyName(5, "cut")
        Me.ImgLst.Images.SetKeyName(6, "help")
        Me.ImgLst.Images.SetKeyName(7, "paste")
        Me.ImgLst.Images.SetKeyName(8, "rowadd")
        Me.ImgLst.Images.SetKeyName(9, "rowdel")
        Me.ImgLst.Images.SetKeyName(10, "rowins")
        '
        'TbrLyo
        '
        Me.TbrLyo.AutoSize = True
        Me.TbrLyo.ColumnCount = 9
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TbrLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TbrLyo.Controls.Add(Me.HorDis, 6, 0)
        Me.TbrLyo.Location = New System.Drawing.Point(0, 0)
        Me.TbrLyo.Name = "TbrLyo"
        Me.TbrLyo.RowCount = 1
        Me.TbrLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TbrLyo.Size = New System.Drawing.Size(200, 100)
        '
        'HorDis
        '
        Me.HorDis.Appearance = System.Windows.Forms.Appearance.Button
        Me.HorDis.ImageIndex = 2
        Me.HorDis.Location = New System.Drawing.Point(6, 0)
        Me.HorDis.Margin = New System.Windows.Forms.Padding(0)
        Me.HorDis.Name = "HorDis"
        Me.HorDis.Size = New System.Drawing.Size(20, 20)
        '
        'PntNew
        '
        Me.PntNew.ImageIndex = 0
        Me.PntNew.Location = New System.Drawing.Point(3, 0)
        Me.PntNew.Margin = New System.Windows.Forms.Padding(0)
        Me.PntNew.Name = "PntNew"
        Me.PntNew.Size = New System.Drawing.Size(20, 20)
        '
        'TooStr
        '
        Me.TooStr.AutoSize = False
        Me.TooStr.CanOverflow = False
        Me.TooStr.Dock = System.Windows.Forms.DockStyle.None
        Me.TooStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooStr.Location = New System.Drawing.Point(0, 0)
        Me.TooStr.Name = "TooStr"
        Me.TooStr.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.TooStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooStr.Size = New System.Drawing.Size(2, 25)
        '
        'BorCal
        '
        Me.BorCal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BorCal.Image = CType(resources.GetObject("BorCal.Image"), System.Drawing.Image)
        Me.BorCal.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.BorCal.Name = "BorCal"
        Me.BorCal.Size = New System.Drawing.Size(23, 20)
        Me.BorCal.Text = "Recalculate Borehole Data"
        '
        'BotOne
        '
        Me.BotOne.Name = "BotOne"
        Me.BotOne.Size = New System.Drawing.Size(6, 23)
        '
        'ClpCpy
        '
        Me.ClpCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.ClpCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCpy.Name = "ClpCpy"
        Me.ClpCpy.Size = New System.Drawing.Size(23, 20)
        Me.ClpCpy.Text = "Copy"
        '
        'ClpCut
        '
        Me.ClpCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpCut.Image = Global.TorneTix.My.Resources.Resources.CUT_DK
        Me.ClpCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpCut.Name = "ClpCut"
        Me.ClpCut.Size = New System.Drawing.Size(23, 20)
        Me.ClpCut.Text = "Cut"
        '
        'ClpPst
        '
        Me.ClpPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClpPst.Image = Global.TorneTix.My.Resources.Resources.PASTE_DK
        Me.ClpPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClpPst.Name = "ClpPst"
        Me.ClpPst.Size = New System.Drawing.Size(23, 20)
        Me.ClpPst.Text = "Paste"
        '
        'BotTwo
        '
        Me.BotTwo.Name = "BotTwo"
        Me.BotTwo.Size = New System.Drawing.Size(6, 23)
        '
        'RowDel
        '
        Me.RowDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowDel.Image = Global.TorneTix.My.Resources.Resources.ROWDELBOT_DK
        Me.RowDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowDel.Name = "RowDel"
        Me.RowDel.Size = New System.Drawing.Size(23, 20)
        Me.RowDel.Text = "Delete Row"
        '
        'RowIns
        '
        Me.RowIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowIns.Image = Global.TorneTix.My.Resources.Resources.ROWINSMID_DK
        Me.RowIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowIns.Name = "RowIns"
        Me.RowIns.Size = New System.Drawing.Size(23, 20)
        Me.RowIns.Text = "Insert Row"
        '
        'RowAdd
        '
        Me.RowAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowAdd.Image = Global.TorneTix.My.Resources.Resources.ROWADDBOT_DK
        Me.RowAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowAdd.Name = "RowAdd"
        Me.RowAdd.Size = New System.Drawing.Size(23, 20)
        Me.RowAdd.Text = "Add Row"
        '
        'BotThr
        '
        Me.BotThr.Name = "BotThr"
        Me.BotThr.Size = New System.Drawing.Size(6, 23)
        '
        'ColDel
        '
        Me.ColDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColDel.Image = Global.TorneTix.My.Resources.Resources.COLDELRGT_DK
        Me.ColDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColDel.Name = "ColDel"
        Me.ColDel.Size = New System.Drawing.Size(23, 20)
        Me.ColDel.Text = "Delete Column"
        '
        'ColIns
        '
        Me.ColIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColIns.Image = Global.TorneTix.My.Resources.Resources.COLINSMID_DK
        Me.ColIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColIns.Name = "ColIns"
        Me.ColIns.Size = New System.Drawing.Size(23, 20)
        Me.ColIns.Text = "Insert Column"
        '
        'ColAdd
        '
        Me.ColAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColAdd.Image = Global.TorneTix.My.Resources.Resources.COLADDRGT_DK
        Me.ColAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColAdd.Name = "ColAdd"
        Me.ColAdd.Size = New System.Drawing.Size(23, 20)
        Me.ColAdd.Text = "Add Column"
        '
        'BotFou
        '
        Me.BotFou.Name = "BotFou"
        Me.BotFou.Size = New System.Drawing.Size(6, 23)
        '
        'ColLft
        '
        Me.ColLft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColLft.Image = CType(resources.GetObject("ColLft.Image"), System.Drawing.Image)
        Me.ColLft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColLft.Name = "ColLft"
        Me.ColLft.Size = New System.Drawing.Size(23, 20)
        Me.ColLft.Text = "Move Column Left"
        '
        'ColRgt
        '
        Me.ColRgt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColRgt.Image = CType(resources.GetObject("ColRgt.Image"), System.Drawing.Image)
        Me.ColRgt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColRgt.Name = "ColRgt"
        Me.ColRgt.Size = New System.Drawing.Size(23, 20)
        Me.ColRgt.Text = "Move Column Right"
        '
        'BorBar
        '
        Me.BorBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BorBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BorCal, Me.BotOne, Me.ClpCpy, Me.ClpCut, Me.ClpPst, Me.BotTwo, Me.RowDel, Me.RowIns, Me.RowAdd, Me.BotThr, Me.ColDel, Me.ColIns, Me.ColAdd, Me.BotFou, Me.ColLft, Me.ColRgt})
        Me.BorBar.Location = New System.Drawing.Point(6, 16)
        Me.BorBar.Name = "BorBar"
        Me.BorBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.BorBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BorBar.Size = New System.Drawing.Size(2, 25)
        '
        'GeoBoreEditor
        '
        Me.ClientSize = New System.Drawing.Size(708, 446)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GeoBoreEditor"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Borehole Editor"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.BorFrm.ResumeLayout(False)
        Me.HdrFrm.ResumeLayout(False)
        Me.BasFrm.ResumeLayout(False)
        Me.BasFrm.PerformLayout()
        Me.BasLyo.ResumeLayout(False)
        Me.BasLyo.PerformLayout()
        Me.TbrLyo.ResumeLayout(False)
        Me.BorBar.ResumeLayout(False)
        Me.BorBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TbrLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HorDis As System.Windows.Forms.CheckBox
    Friend WithEvents PntNew As System.Windows.Forms.Button
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents HdrFrm As System.Windows.Forms.GroupBox
    Friend WithEvents HdrGrd As System.Windows.Forms.DataGridView
    Friend WithEvents FldNam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FldVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BasFrm As System.Windows.Forms.GroupBox
    Friend WithEvents BasLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PntPik As System.Windows.Forms.Button
    Friend WithEvents BorNor As System.Windows.Forms.TextBox
    Friend WithEvents BorEas As System.Windows.Forms.TextBox
    Friend WithEvents NorLbl As System.Windows.Forms.Label
    Friend WithEvents EasLbl As System.Windows.Forms.Label
    Friend WithEvents NamLbl As System.Windows.Forms.Label
    Friend WithEvents BorNam As System.Windows.Forms.TextBox
    Friend WithEvents BorCol As System.Windows.Forms.TextBox
    Friend WithEvents ColLbl As System.Windows.Forms.Label
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
    Friend WithEvents BorNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorLod As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TopOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefSet As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorFrm As System.Windows.Forms.GroupBox
    Friend WithEvents BorGrd As System.Windows.Forms.DataGridView
    Friend WithEvents TooStr As System.Windows.Forms.ToolStrip
    Friend WithEvents BorCal As System.Windows.Forms.ToolStripButton
    Friend WithEvents BotOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClpCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClpCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClpPst As System.Windows.Forms.ToolStripButton
    Friend WithEvents BotTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RowDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents RowIns As System.Windows.Forms.ToolStripButton
    Friend WithEvents RowAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents BotThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColIns As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents BotFou As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColLft As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColRgt As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorBar As System.Windows.Forms.ToolStrip
End Class
