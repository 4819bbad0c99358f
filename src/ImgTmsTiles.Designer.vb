<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgTmsTiles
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgTmsTiles))
        Me.VuePan = New System.Windows.Forms.Panel()
        Me.VuePic = New System.Windows.Forms.PictureBox()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.TilLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StaNot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.ImgIns = New System.Windows.Forms.ToolStripButton()
        Me.WinPik = New System.Windows.Forms.ToolStripButton()
        Me.TmsOne = New System.Windows.Forms.ToolStripSeparator()
        Me.SrvLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ZomLev = New System.Windows.Forms.ToolStripComboBox()
        Me.GenImg = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.LftBar = New System.Windows.Forms.ToolStrip()
        Me.TilRat = New System.Windows.Forms.ToolStripButton()
        Me.TilRab = New System.Windows.Forms.ToolStripButton()
        Me.TilRrt = New System.Windows.Forms.ToolStripButton()
        Me.TilRrb = New System.Windows.Forms.ToolStripButton()
        Me.LftOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TilCal = New System.Windows.Forms.ToolStripButton()
        Me.TilCar = New System.Windows.Forms.ToolStripButton()
        Me.TilCrl = New System.Windows.Forms.ToolStripButton()
        Me.TilCrr = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MidPan = New System.Windows.Forms.Panel()
        Me.CfgLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrvBar = New System.Windows.Forms.ToolStrip()
        Me.TmsNew = New System.Windows.Forms.ToolStripButton()
        Me.TmsLod = New System.Windows.Forms.ToolStripButton()
        Me.TmsSav = New System.Windows.Forms.ToolStripButton()
        Me.SrvOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TmsWeb = New System.Windows.Forms.ToolStripButton()
        Me.SrvCod = New System.Windows.Forms.TextBox()
        Me.CodLbl = New System.Windows.Forms.Label()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.SrvDes = New System.Windows.Forms.TextBox()
        Me.UrlLbl = New System.Windows.Forms.Label()
        Me.SrvUrl = New System.Windows.Forms.TextBox()
        Me.FilExt = New System.Windows.Forms.ComboBox()
        Me.ExtLbl = New System.Windows.Forms.Label()
        Me.UsrNam = New System.Windows.Forms.TextBox()
        Me.RefUrl = New System.Windows.Forms.TextBox()
        Me.UsrLbl = New System.Windows.Forms.Label()
        Me.RefLbl = New System.Windows.Forms.Label()
        Me.PasLbl = New System.Windows.Forms.Label()
        Me.PasWrd = New System.Windows.Forms.TextBox()
        Me.ApiLbl = New System.Windows.Forms.Label()
        Me.ApiKey = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TmsRef = New System.Windows.Forms.Button()
        Me.LolLbl = New System.Windows.Forms.Label()
        Me.LalLbl = New System.Windows.Forms.Label()
        Me.LonMin = New System.Windows.Forms.TextBox()
        Me.LatMin = New System.Windows.Forms.TextBox()
        Me.LonMax = New System.Windows.Forms.TextBox()
        Me.LatMax = New System.Windows.Forms.TextBox()
        Me.LohLbl = New System.Windows.Forms.Label()
        Me.LahLbl = New System.Windows.Forms.Label()
        Me.KeyLbl = New System.Windows.Forms.Label()
        Me.SrvKey = New System.Windows.Forms.TextBox()
        Me.MinLbl = New System.Windows.Forms.Label()
        Me.ZomMin = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ZomMax = New System.Windows.Forms.ComboBox()
        Me.SecLbl = New System.Windows.Forms.Label()
        Me.SecPro = New System.Windows.Forms.ComboBox()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.TabVue = New System.Windows.Forms.TabPage()
        Me.TabCfg = New System.Windows.Forms.TabPage()
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.TilSrv = New System.Windows.Forms.ToolStripTextBox()
        Me.VuePan.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.LftBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.MidPan.SuspendLayout()
        Me.CfgLyo.SuspendLayout()
        Me.SrvBar.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.TabVue.SuspendLayout()
        Me.TabCfg.SuspendLayout()
        Me.SuspendLayout()
        '
        'VuePan
        '
        Me.VuePan.AutoScroll = True
        Me.VuePan.BackColor = System.Drawing.SystemColors.Window
        Me.VuePan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.VuePan.Controls.Add(Me.VuePic)
        Me.VuePan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VuePan.Location = New System.Drawing.Point(0, 0)
        Me.VuePan.Name = "VuePan"
        Me.VuePan.Size = New System.Drawing.Size(732, 506)
        '
        'VuePic
        '
        Me.VuePic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VuePic.Location = New System.Drawing.Point(0, 0)
        Me.VuePic.Name = "VuePic"
        Me.VuePic.Size = New System.Drawing.Size(728, 502)
        Me.VuePic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'StaStr
        '
        Me.StaStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TilLbl, Me.StaNot})
        Me.StaStr.Location = New System.Drawing.Point(27, 537)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.ShowItemToolTips = True
        Me.StaStr.Size = New System.Drawing.Size(738, 24)
        Me.StaStr.SizingGrip = False
        Me.StaStr.Text = "StatusStrip1"
        '
        'TilLbl
        '
        Me.TilLbl.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.TilLbl.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TilLbl.Name = "TilLbl"
        Me.TilLbl.Size = New System.Drawing.Size(20, 19)
        Me.TilLbl.Text = "..."
        '
        'StaNot
        '
        Me.StaNot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StaNot.Image = My.Resources.Resources.BROWSER_DK
        Me.StaNot.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StaNot.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.StaNot.Name = "StaNot"
        Me.StaNot.Size = New System.Drawing.Size(700, 19)
        Me.StaNot.Spring = True
        Me.StaNot.Text = "..."
        Me.StaNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StaNot.ToolTipText = "Click for more information on using images from this source."
        '
        'TopBar
        '
        Me.TopBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImgIns, Me.WinPik, Me.TmsOne, Me.SrvLbl, Me.ZomLev, Me.GenImg, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(30, 0)
        Me.TopBar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(735, 25)
        '
        'ImgIns
        '
        Me.ImgIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImgIns.Enabled = False
        Me.ImgIns.Image = My.Resources.Resources.ARROWLT_DK
        Me.ImgIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImgIns.Name = "ImgIns"
        Me.ImgIns.Size = New System.Drawing.Size(23, 22)
        Me.ImgIns.Tag = "ARROWLT"
        Me.ImgIns.Text = "Insert Image"
        '
        'WinPik
        '
        Me.WinPik.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WinPik.Image = My.Resources.Resources.RECTDASH_DK
        Me.WinPik.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WinPik.Name = "WinPik"
        Me.WinPik.Size = New System.Drawing.Size(23, 22)
        Me.WinPik.Tag = "RECTDASH"
        Me.WinPik.Text = "Select New Window"
        '
        'TmsOne
        '
        Me.TmsOne.Name = "TmsOne"
        Me.TmsOne.Size = New System.Drawing.Size(6, 25)
        '
        'SrvLbl
        '
        Me.SrvLbl.Image = My.Resources.Resources.BROWSER_DK
        Me.SrvLbl.Name = "SrvLbl"
        Me.SrvLbl.Size = New System.Drawing.Size(16, 22)
        Me.SrvLbl.Tag = "BROWSER"
        '
        'ZomLev
        '
        Me.ZomLev.AutoSize = False
        Me.ZomLev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZomLev.Name = "ZomLev"
        Me.ZomLev.Size = New System.Drawing.Size(72, 23)
        Me.ZomLev.ToolTipText = "Zoom"
        '
        'GenImg
        '
        Me.GenImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GenImg.Image = My.Resources.Resources.COG_DK
        Me.GenImg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GenImg.Name = "GenImg"
        Me.GenImg.Size = New System.Drawing.Size(23, 22)
        Me.GenImg.Tag = "COG"
        Me.GenImg.Text = "Get Selected Tiles"
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 22)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'LftBar
        '
        Me.LftBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LftBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TilRat, Me.TilRab, Me.TilRrt, Me.TilRrb, Me.LftOne, Me.TilCal, Me.TilCar, Me.TilCrl, Me.TilCrr})
        Me.LftBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.LftBar.Location = New System.Drawing.Point(3, 25)
        Me.LftBar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LftBar.Name = "LftBar"
        Me.LftBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.LftBar.Size = New System.Drawing.Size(24, 512)
        '
        'TilRat
        '
        Me.TilRat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilRat.Image = My.Resources.Resources.ROWADDTOP_DK
        Me.TilRat.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilRat.Name = "TilRat"
        Me.TilRat.Size = New System.Drawing.Size(22, 20)
        Me.TilRat.Tag = "ROWADDTOP"
        Me.TilRat.Text = "Row Add (Top)"
        '
        'TilRab
        '
        Me.TilRab.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilRab.Image = My.Resources.Resources.ROWADDBOT_DK
        Me.TilRab.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilRab.Name = "TilRab"
        Me.TilRab.Size = New System.Drawing.Size(22, 20)
        Me.TilRab.Tag = "ROWADDBOT"
        Me.TilRab.Text = "Row Add (Bottom)"
        '
        'TilRrt
        '
        Me.TilRrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilRrt.Image = My.Resources.Resources.ROWDELTOP_DK
        Me.TilRrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilRrt.Name = "TilRrt"
        Me.TilRrt.Size = New System.Drawing.Size(22, 20)
        Me.TilRrt.Tag = "ROWDELTOP"
        Me.TilRrt.Text = "Row Remove (Top)"
        '
        'TilRrb
        '
        Me.TilRrb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilRrb.Image = My.Resources.Resources.ROWDELBOT_DK
        Me.TilRrb.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilRrb.Name = "TilRrb"
        Me.TilRrb.Size = New System.Drawing.Size(22, 20)
        Me.TilRrb.Tag = "ROWDELBOT"
        Me.TilRrb.Text = "Row Remove (Bottom)"
        '
        'LftOne
        '
        Me.LftOne.Name = "LftOne"
        Me.LftOne.Size = New System.Drawing.Size(22, 6)
        '
        'TilCal
        '
        Me.TilCal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilCal.Image = My.Resources.Resources.COLADDLFT_DK
        Me.TilCal.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilCal.Name = "TilCal"
        Me.TilCal.Size = New System.Drawing.Size(22, 20)
        Me.TilCal.Tag = "COLADDLFT"
        Me.TilCal.Text = "Column Add (Left)"
        '
        'TilCar
        '
        Me.TilCar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilCar.Image = My.Resources.Resources.COLADDRGT_DK
        Me.TilCar.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilCar.Name = "TilCar"
        Me.TilCar.Size = New System.Drawing.Size(22, 20)
        Me.TilCar.Tag = "COLADDRGT"
        Me.TilCar.Text = "Column Add (Right)"
        '
        'TilCrl
        '
        Me.TilCrl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilCrl.Image = My.Resources.Resources.COLDELLFT_DK
        Me.TilCrl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilCrl.Name = "TilCrl"
        Me.TilCrl.Size = New System.Drawing.Size(22, 20)
        Me.TilCrl.Tag = "COLDELLFT"
        Me.TilCrl.Text = "Column Remove (Left)"
        '
        'TilCrr
        '
        Me.TilCrr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TilCrr.Image = My.Resources.Resources.COLDELRGT_DK
        Me.TilCrr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TilCrr.Name = "TilCrr"
        Me.TilCrr.Size = New System.Drawing.Size(22, 20)
        Me.TilCrr.Tag = "COLDELRGT"
        Me.TilCrr.Text = "Column Remove (Right)"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.StaStr, 1, 2)
        Me.FrmLyo.Controls.Add(Me.TopBar, 1, 0)
        Me.FrmLyo.Controls.Add(Me.MidPan, 1, 1)
        Me.FrmLyo.Controls.Add(Me.LftBar, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(765, 561)
        '
        'MidPan
        '
        Me.MidPan.Controls.Add(Me.VuePan)
        Me.MidPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MidPan.Location = New System.Drawing.Point(30, 28)
        Me.MidPan.Name = "MidPan"
        Me.MidPan.Size = New System.Drawing.Size(732, 506)
        '
        'CfgLyo
        '
        Me.CfgLyo.ColumnCount = 9
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.CfgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CfgLyo.Controls.Add(Me.SrvBar, 1, 0)
        Me.CfgLyo.Controls.Add(Me.SrvCod, 1, 2)
        Me.CfgLyo.Controls.Add(Me.CodLbl, 0, 2)
        Me.CfgLyo.Controls.Add(Me.DesLbl, 0, 3)
        Me.CfgLyo.Controls.Add(Me.SrvDes, 1, 3)
        Me.CfgLyo.Controls.Add(Me.UrlLbl, 0, 4)
        Me.CfgLyo.Controls.Add(Me.SrvUrl, 1, 4)
        Me.CfgLyo.Controls.Add(Me.FilExt, 1, 5)
        Me.CfgLyo.Controls.Add(Me.ExtLbl, 0, 5)
        Me.CfgLyo.Controls.Add(Me.UsrNam, 1, 9)
        Me.CfgLyo.Controls.Add(Me.RefUrl, 1, 7)
        Me.CfgLyo.Controls.Add(Me.UsrLbl, 0, 9)
        Me.CfgLyo.Controls.Add(Me.RefLbl, 0, 7)
        Me.CfgLyo.Controls.Add(Me.PasLbl, 0, 10)
        Me.CfgLyo.Controls.Add(Me.PasWrd, 1, 10)
        Me.CfgLyo.Controls.Add(Me.ApiLbl, 4, 9)
        Me.CfgLyo.Controls.Add(Me.ApiKey, 5, 9)
        Me.CfgLyo.Controls.Add(Me.Label1, 1, 8)
        Me.CfgLyo.Controls.Add(Me.TmsRef, 8, 7)
        Me.CfgLyo.Controls.Add(Me.LolLbl, 0, 6)
        Me.CfgLyo.Controls.Add(Me.LalLbl, 2, 6)
        Me.CfgLyo.Controls.Add(Me.LonMin, 1, 6)
        Me.CfgLyo.Controls.Add(Me.LatMin, 3, 6)
        Me.CfgLyo.Controls.Add(Me.LonMax, 5, 6)
        Me.CfgLyo.Controls.Add(Me.LatMax, 7, 6)
        Me.CfgLyo.Controls.Add(Me.LohLbl, 4, 6)
        Me.CfgLyo.Controls.Add(Me.LahLbl, 6, 6)
        Me.CfgLyo.Controls.Add(Me.KeyLbl, 0, 1)
        Me.CfgLyo.Controls.Add(Me.SrvKey, 1, 1)
        Me.CfgLyo.Controls.Add(Me.MinLbl, 2, 5)
        Me.CfgLyo.Controls.Add(Me.ZomMin, 3, 5)
        Me.CfgLyo.Controls.Add(Me.Label3, 4, 5)
        Me.CfgLyo.Controls.Add(Me.ZomMax, 5, 5)
        Me.CfgLyo.Controls.Add(Me.SecLbl, 6, 5)
        Me.CfgLyo.Controls.Add(Me.SecPro, 7, 5)
        Me.CfgLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CfgLyo.Location = New System.Drawing.Point(0, 0)
        Me.CfgLyo.Name = "CfgLyo"
        Me.CfgLyo.RowCount = 12
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CfgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CfgLyo.Size = New System.Drawing.Size(765, 561)
        '
        'SrvBar
        '
        Me.CfgLyo.SetColumnSpan(Me.SrvBar, 7)
        Me.SrvBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrvBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SrvBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TmsNew, Me.TmsLod, Me.TmsSav, Me.SrvOne, Me.TmsWeb})
        Me.SrvBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.SrvBar.Location = New System.Drawing.Point(68, 0)
        Me.SrvBar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SrvBar.Name = "SrvBar"
        Me.SrvBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SrvBar.Size = New System.Drawing.Size(666, 25)
        '
        'TmsNew
        '
        Me.TmsNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TmsNew.Image = My.Resources.Resources.NEW_DK
        Me.TmsNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TmsNew.Name = "TmsNew"
        Me.TmsNew.Size = New System.Drawing.Size(23, 22)
        Me.TmsNew.Tag = "NEW"
        Me.TmsNew.Text = "Add New Server"
        '
        'TmsLod
        '
        Me.TmsLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TmsLod.Image = My.Resources.Resources.OPEN_DK
        Me.TmsLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TmsLod.Name = "TmsLod"
        Me.TmsLod.Size = New System.Drawing.Size(23, 22)
        Me.TmsLod.Tag = "OPEN"
        Me.TmsLod.Text = "Load TMS FIle"
        '
        'TmsSav
        '
        Me.TmsSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TmsSav.Image = My.Resources.Resources.SAVE_DK
        Me.TmsSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TmsSav.Name = "TmsSav"
        Me.TmsSav.Size = New System.Drawing.Size(23, 22)
        Me.TmsSav.Tag = "SAVE"
        Me.TmsSav.Text = "Save TMS File"
        '
        'SrvOne
        '
        Me.SrvOne.Name = "SrvOne"
        Me.SrvOne.Size = New System.Drawing.Size(6, 25)
        '
        'TmsWeb
        '
        Me.TmsWeb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TmsWeb.Image = My.Resources.Resources.BROWSER_DK
        Me.TmsWeb.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TmsWeb.Name = "TmsWeb"
        Me.TmsWeb.Size = New System.Drawing.Size(23, 22)
        Me.TmsWeb.Tag = "BROWSER"
        Me.TmsWeb.Text = "Tile Server Webpage"
        '
        'SrvCod
        '
        Me.SrvCod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.SrvCod, 7)
        Me.SrvCod.Location = New System.Drawing.Point(68, 51)
        Me.SrvCod.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SrvCod.MaxLength = 3
        Me.SrvCod.Name = "SrvCod"
        Me.SrvCod.Size = New System.Drawing.Size(663, 20)
        '
        'CodLbl
        '
        Me.CodLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CodLbl.AutoSize = True
        Me.CodLbl.Location = New System.Drawing.Point(29, 54)
        Me.CodLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.CodLbl.Name = "CodLbl"
        Me.CodLbl.Size = New System.Drawing.Size(35, 13)
        Me.CodLbl.Text = "Code:"
        Me.CodLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Location = New System.Drawing.Point(1, 76)
        Me.DesLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.DesLbl.Name = "DesLbl"
        Me.DesLbl.Size = New System.Drawing.Size(63, 13)
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrvDes
        '
        Me.SrvDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.SrvDes, 7)
        Me.SrvDes.Location = New System.Drawing.Point(68, 75)
        Me.SrvDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SrvDes.Multiline = True
        Me.SrvDes.Name = "SrvDes"
        Me.SrvDes.Size = New System.Drawing.Size(663, 40)
        '
        'UrlLbl
        '
        Me.UrlLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UrlLbl.AutoSize = True
        Me.UrlLbl.Location = New System.Drawing.Point(10, 120)
        Me.UrlLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.UrlLbl.Name = "UrlLbl"
        Me.UrlLbl.Size = New System.Drawing.Size(54, 13)
        Me.UrlLbl.Text = "Template:"
        Me.UrlLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrvUrl
        '
        Me.SrvUrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.SrvUrl, 7)
        Me.SrvUrl.Location = New System.Drawing.Point(68, 119)
        Me.SrvUrl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SrvUrl.Multiline = True
        Me.SrvUrl.Name = "SrvUrl"
        Me.SrvUrl.Size = New System.Drawing.Size(663, 40)
        '
        'FilExt
        '
        Me.FilExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilExt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilExt.FormattingEnabled = True
        Me.FilExt.Items.AddRange(New Object() {"JPG", "PNG"})
        Me.FilExt.Location = New System.Drawing.Point(68, 163)
        Me.FilExt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FilExt.Name = "FilExt"
        Me.FilExt.Size = New System.Drawing.Size(125, 21)
        '
        'ExtLbl
        '
        Me.ExtLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ExtLbl.AutoSize = True
        Me.ExtLbl.Location = New System.Drawing.Point(30, 167)
        Me.ExtLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.ExtLbl.Name = "ExtLbl"
        Me.ExtLbl.Size = New System.Drawing.Size(34, 13)
        Me.ExtLbl.Text = "Type:"
        Me.ExtLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UsrNam
        '
        Me.UsrNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.UsrNam, 3)
        Me.UsrNam.Location = New System.Drawing.Point(68, 265)
        Me.UsrNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UsrNam.Name = "UsrNam"
        Me.UsrNam.Size = New System.Drawing.Size(300, 20)
        '
        'RefUrl
        '
        Me.RefUrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.RefUrl, 7)
        Me.RefUrl.Location = New System.Drawing.Point(68, 215)
        Me.RefUrl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.RefUrl.Multiline = True
        Me.RefUrl.Name = "RefUrl"
        Me.RefUrl.Size = New System.Drawing.Size(663, 40)
        '
        'UsrLbl
        '
        Me.UsrLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.UsrLbl.AutoSize = True
        Me.UsrLbl.Location = New System.Drawing.Point(4, 268)
        Me.UsrLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.UsrLbl.Name = "UsrLbl"
        Me.UsrLbl.Size = New System.Drawing.Size(60, 13)
        Me.UsrLbl.Text = "UserName:"
        Me.UsrLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RefLbl
        '
        Me.RefLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefLbl.AutoSize = True
        Me.RefLbl.Location = New System.Drawing.Point(4, 216)
        Me.RefLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.RefLbl.Name = "RefLbl"
        Me.RefLbl.Size = New System.Drawing.Size(60, 13)
        Me.RefLbl.Text = "Reference:"
        Me.RefLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PasLbl
        '
        Me.PasLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PasLbl.AutoSize = True
        Me.PasLbl.Location = New System.Drawing.Point(8, 292)
        Me.PasLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.PasLbl.Name = "PasLbl"
        Me.PasLbl.Size = New System.Drawing.Size(56, 13)
        Me.PasLbl.Text = "Password:"
        Me.PasLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PasWrd
        '
        Me.PasWrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.PasWrd, 3)
        Me.PasWrd.Location = New System.Drawing.Point(68, 289)
        Me.PasWrd.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PasWrd.Name = "PasWrd"
        Me.PasWrd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasWrd.Size = New System.Drawing.Size(300, 20)
        '
        'ApiLbl
        '
        Me.ApiLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ApiLbl.AutoSize = True
        Me.ApiLbl.Location = New System.Drawing.Point(377, 280)
        Me.ApiLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.ApiLbl.Name = "ApiLbl"
        Me.CfgLyo.SetRowSpan(Me.ApiLbl, 2)
        Me.ApiLbl.Size = New System.Drawing.Size(43, 13)
        Me.ApiLbl.Text = "ApiKey:"
        Me.ApiLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ApiKey
        '
        Me.ApiKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.ApiKey, 3)
        Me.ApiKey.Location = New System.Drawing.Point(424, 277)
        Me.ApiKey.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ApiKey.MaxLength = 1000
        Me.ApiKey.Name = "ApiKey"
        Me.CfgLyo.SetRowSpan(Me.ApiKey, 2)
        Me.ApiKey.Size = New System.Drawing.Size(307, 20)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CfgLyo.SetColumnSpan(Me.Label1, 5)
        Me.Label1.Location = New System.Drawing.Point(68, 257)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(481, 6)
        '
        'TmsRef
        '
        Me.TmsRef.Location = New System.Drawing.Point(737, 216)
        Me.TmsRef.Name = "TmsRef"
        Me.TmsRef.Size = New System.Drawing.Size(24, 20)
        Me.TmsRef.Text = "..."
        Me.TooTip.SetToolTip(Me.TmsRef, "Open URL in default browser")
        '
        'LolLbl
        '
        Me.LolLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LolLbl.AutoSize = True
        Me.LolLbl.Location = New System.Drawing.Point(19, 193)
        Me.LolLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LolLbl.Name = "LolLbl"
        Me.LolLbl.Size = New System.Drawing.Size(45, 13)
        Me.LolLbl.Text = "LonMin:"
        Me.LolLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LalLbl
        '
        Me.LalLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LalLbl.AutoSize = True
        Me.LalLbl.Location = New System.Drawing.Point(197, 193)
        Me.LalLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LalLbl.Name = "LalLbl"
        Me.LalLbl.Size = New System.Drawing.Size(42, 13)
        Me.LalLbl.Text = "LatMin:"
        Me.LalLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LonMin
        '
        Me.LonMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LonMin.Location = New System.Drawing.Point(68, 189)
        Me.LonMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LonMin.Name = "LonMin"
        Me.LonMin.Size = New System.Drawing.Size(125, 20)
        Me.LonMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LatMin
        '
        Me.LatMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LatMin.Location = New System.Drawing.Point(243, 189)
        Me.LatMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LatMin.Name = "LatMin"
        Me.LatMin.Size = New System.Drawing.Size(125, 20)
        Me.LatMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LonMax
        '
        Me.LonMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LonMax.Location = New System.Drawing.Point(424, 189)
        Me.LonMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LonMax.Name = "LonMax"
        Me.LonMax.Size = New System.Drawing.Size(125, 20)
        Me.LonMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LatMax
        '
        Me.LatMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LatMax.Location = New System.Drawing.Point(606, 189)
        Me.LatMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LatMax.Name = "LatMax"
        Me.LatMax.Size = New System.Drawing.Size(125, 20)
        Me.LatMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LohLbl
        '
        Me.LohLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LohLbl.AutoSize = True
        Me.LohLbl.Location = New System.Drawing.Point(372, 193)
        Me.LohLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LohLbl.Name = "LohLbl"
        Me.LohLbl.Size = New System.Drawing.Size(48, 13)
        Me.LohLbl.Text = "LonMax:"
        Me.LohLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LahLbl
        '
        Me.LahLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LahLbl.AutoSize = True
        Me.LahLbl.Location = New System.Drawing.Point(557, 193)
        Me.LahLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LahLbl.Name = "LahLbl"
        Me.LahLbl.Size = New System.Drawing.Size(45, 13)
        Me.LahLbl.Text = "LatMax:"
        Me.LahLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'KeyLbl
        '
        Me.KeyLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KeyLbl.AutoSize = True
        Me.KeyLbl.Location = New System.Drawing.Point(26, 30)
        Me.KeyLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.KeyLbl.Name = "KeyLbl"
        Me.KeyLbl.Size = New System.Drawing.Size(38, 13)
        Me.KeyLbl.Text = "Name:"
        Me.KeyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SrvKey
        '
        Me.SrvKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CfgLyo.SetColumnSpan(Me.SrvKey, 7)
        Me.SrvKey.Location = New System.Drawing.Point(68, 27)
        Me.SrvKey.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SrvKey.Name = "SrvKey"
        Me.SrvKey.Size = New System.Drawing.Size(663, 20)
        '
        'MinLbl
        '
        Me.MinLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MinLbl.AutoSize = True
        Me.MinLbl.Location = New System.Drawing.Point(212, 167)
        Me.MinLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.MinLbl.Name = "MinLbl"
        Me.MinLbl.Size = New System.Drawing.Size(27, 13)
        Me.MinLbl.Text = "Min:"
        Me.MinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZomMin
        '
        Me.ZomMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZomMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZomMin.FormattingEnabled = True
        Me.ZomMin.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25"})
        Me.ZomMin.Location = New System.Drawing.Point(243, 163)
        Me.ZomMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ZomMin.Name = "ZomMin"
        Me.ZomMin.Size = New System.Drawing.Size(125, 21)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(390, 167)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.Text = "Max:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZomMax
        '
        Me.ZomMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZomMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ZomMax.FormattingEnabled = True
        Me.ZomMax.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25"})
        Me.ZomMax.Location = New System.Drawing.Point(424, 163)
        Me.ZomMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ZomMax.Name = "ZomMax"
        Me.ZomMax.Size = New System.Drawing.Size(125, 21)
        '
        'SecLbl
        '
        Me.SecLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SecLbl.AutoSize = True
        Me.SecLbl.Location = New System.Drawing.Point(553, 167)
        Me.SecLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.SecLbl.Name = "SecLbl"
        Me.SecLbl.Size = New System.Drawing.Size(49, 13)
        Me.SecLbl.Text = "Protocol:"
        Me.SecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecPro
        '
        Me.SecPro.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecPro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SecPro.FormattingEnabled = True
        Me.SecPro.Items.AddRange(New Object() {"Default", "SSL3", "TLS1.0", "TLS1.1", "TLS1.2", "TLS1.3"})
        Me.SecPro.Location = New System.Drawing.Point(606, 163)
        Me.SecPro.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SecPro.Name = "SecPro"
        Me.SecPro.Size = New System.Drawing.Size(125, 21)
        '
        'TabCon
        '
        Me.TabCon.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TabCon.Controls.Add(Me.TabVue)
        Me.TabCon.Controls.Add(Me.TabCfg)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(0, 0)
        Me.TabCon.Margin = New System.Windows.Forms.Padding(0)
        Me.TabCon.Multiline = True
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(792, 569)
        '
        'TabVue
        '
        Me.TabVue.BackColor = System.Drawing.SystemColors.Control
        Me.TabVue.Controls.Add(Me.FrmLyo)
        Me.TabVue.Location = New System.Drawing.Point(4, 4)
        Me.TabVue.Name = "TabVue"
        Me.TabVue.Size = New System.Drawing.Size(765, 561)
        Me.TabVue.Text = "Create"
        '
        'TabCfg
        '
        Me.TabCfg.BackColor = System.Drawing.SystemColors.Control
        Me.TabCfg.Controls.Add(Me.CfgLyo)
        Me.TabCfg.Location = New System.Drawing.Point(4, 4)
        Me.TabCfg.Name = "TabCfg"
        Me.TabCfg.Size = New System.Drawing.Size(765, 561)
        Me.TabCfg.Text = "Configure"
        '
        'ImgLst
        '
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgLst.Images.SetKeyName(0, "RowAddTop-LT")
        Me.ImgLst.Images.SetKeyName(1, "RowDelBot-LT")
        Me.ImgLst.Images.SetKeyName(2, "RowDelTop-LT")
        Me.ImgLst.Images.SetKeyName(3, "ColDelRgt-LT")
        Me.ImgLst.Images.SetKeyName(4, "ColDelLft-LT")
        Me.ImgLst.Images.SetKeyName(5, "ColAddLft-LT")
        Me.ImgLst.Images.SetKeyName(6, "ColAddRgt-LT")
        Me.ImgLst.Images.SetKeyName(7, "RowAddBot-LT")
        '
        'TilSrv
        '
        Me.TilSrv.Name = "TilSrv"
        Me.TilSrv.ReadOnly = True
        Me.TilSrv.Size = New System.Drawing.Size(250, 25)
        Me.TilSrv.ToolTipText = "Server"
        '
        'ImgTmsTiles
        '
        Me.ClientSize = New System.Drawing.Size(792, 569)
        Me.Controls.Add(Me.TabCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 360)
        Me.Name = "ImgTmsTiles"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TMS Slippy Tiles"
        Me.VuePan.ResumeLayout(False)
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.LftBar.ResumeLayout(False)
        Me.LftBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.MidPan.ResumeLayout(False)
        Me.CfgLyo.ResumeLayout(False)
        Me.CfgLyo.PerformLayout()
        Me.SrvBar.ResumeLayout(False)
        Me.SrvBar.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.TabVue.ResumeLayout(False)
        Me.TabCfg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VuePan As Windows.Forms.Panel
    Friend WithEvents VuePic As Windows.Forms.PictureBox
    Friend WithEvents StaStr As Windows.Forms.StatusStrip
    Friend WithEvents StaNot As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TopBar As Windows.Forms.ToolStrip
    Friend WithEvents ZomLev As Windows.Forms.ToolStripComboBox
    Friend WithEvents TmsOne As Windows.Forms.ToolStripSeparator
    Friend WithEvents GenImg As Windows.Forms.ToolStripButton
    Friend WithEvents ImgIns As Windows.Forms.ToolStripButton
    Friend WithEvents WinPik As Windows.Forms.ToolStripButton
    Friend WithEvents LftBar As Windows.Forms.ToolStrip
    Friend WithEvents TilRat As Windows.Forms.ToolStripButton
    Friend WithEvents TilRab As Windows.Forms.ToolStripButton
    Friend WithEvents TilRrt As Windows.Forms.ToolStripButton
    Friend WithEvents TilRrb As Windows.Forms.ToolStripButton
    Friend WithEvents LftOne As Windows.Forms.ToolStripSeparator
    Friend WithEvents TilCal As Windows.Forms.ToolStripButton
    Friend WithEvents TilCar As Windows.Forms.ToolStripButton
    Friend WithEvents TilCrl As Windows.Forms.ToolStripButton
    Friend WithEvents TilCrr As Windows.Forms.ToolStripButton
    Friend WithEvents TilLbl As Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ShoHlp As Windows.Forms.ToolStripButton
    Friend WithEvents FrmLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents MidPan As Windows.Forms.Panel
    Friend WithEvents TooTip As Windows.Forms.ToolTip
    Friend WithEvents CfgLyo As Windows.Forms.TableLayoutPanel
    Friend WithEvents ExtLbl As Windows.Forms.Label
    Friend WithEvents SrvCod As Windows.Forms.TextBox
    Friend WithEvents SrvDes As Windows.Forms.TextBox
    Friend WithEvents UsrNam As Windows.Forms.TextBox
    Friend WithEvents CodLbl As Windows.Forms.Label
    Friend WithEvents DesLbl As Windows.Forms.Label
    Friend WithEvents KeyLbl As Windows.Forms.Label
    Friend WithEvents SrvBar As Windows.Forms.ToolStrip
    Friend WithEvents TmsNew As Windows.Forms.ToolStripButton
    Friend WithEvents UsrLbl As Windows.Forms.Label
    Friend WithEvents UrlLbl As Windows.Forms.Label
    Friend WithEvents SrvUrl As Windows.Forms.TextBox
    Friend WithEvents FilExt As Windows.Forms.ComboBox
    Friend WithEvents MinLbl As Windows.Forms.Label
    Friend WithEvents ZomMax As Windows.Forms.ComboBox
    Friend WithEvents RefUrl As Windows.Forms.TextBox
    Friend WithEvents RefLbl As Windows.Forms.Label
    Friend WithEvents PasLbl As Windows.Forms.Label
    Friend WithEvents PasWrd As Windows.Forms.TextBox
    Friend WithEvents ApiLbl As Windows.Forms.Label
    Friend WithEvents ApiKey As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents TmsRef As Windows.Forms.Button
    Friend WithEvents SrvOne As Windows.Forms.ToolStripSeparator
    Friend WithEvents TmsSav As Windows.Forms.ToolStripButton
    Friend WithEvents TabCon As Windows.Forms.TabControl
    Friend WithEvents TabVue As Windows.Forms.TabPage
    Friend WithEvents TabCfg As Windows.Forms.TabPage
    Friend WithEvents TmsWeb As Windows.Forms.ToolStripButton
    Friend WithEvents ZomMin As Windows.Forms.ComboBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents LolLbl As Windows.Forms.Label
    Friend WithEvents LalLbl As Windows.Forms.Label
    Friend WithEvents LonMin As Windows.Forms.TextBox
    Friend WithEvents LatMin As Windows.Forms.TextBox
    Friend WithEvents LonMax As Windows.Forms.TextBox
    Friend WithEvents LatMax As Windows.Forms.TextBox
    Friend WithEvents LohLbl As Windows.Forms.Label
    Friend WithEvents LahLbl As Windows.Forms.Label
    Friend WithEvents ImgLst As Windows.Forms.ImageList
    Friend WithEvents TmsLod As Windows.Forms.ToolStripButton
    Friend WithEvents SrvKey As Windows.Forms.TextBox
    Friend WithEvents TilSrv As Windows.Forms.ToolStripTextBox
    Friend WithEvents SrvLbl As Windows.Forms.ToolStripLabel
    Friend WithEvents SecLbl As Windows.Forms.Label
    Friend WithEvents SecPro As Windows.Forms.ComboBox
End Class
