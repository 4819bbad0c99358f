<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImgWmsBuild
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImgWmsBuild))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VuePan = New System.Windows.Forms.Panel()
        Me.VuePic = New System.Windows.Forms.PictureBox()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.ImgIns = New System.Windows.Forms.ToolStripButton()
        Me.WinPik = New System.Windows.Forms.ToolStripButton()
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.StaNot = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TopLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HlpBar = New System.Windows.Forms.ToolStrip()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.WmsBar = New System.Windows.Forms.ToolStrip()
        Me.WmsSrv = New System.Windows.Forms.ToolStripComboBox()
        Me.WmsDes = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.WmsCap = New System.Windows.Forms.ToolStripButton()
        Me.WmsMax = New System.Windows.Forms.ToolStripTextBox()
        Me.WmsImg = New System.Windows.Forms.ToolStripButton()
        Me.WmsUrl = New System.Windows.Forms.ToolStripTextBox()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.WmsPan = New System.Windows.Forms.Panel()
        Me.WmsGrd = New System.Windows.Forms.DataGridView()
        Me.LayTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LayDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LatBot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LonLft = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LatTop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LonRgt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WmsMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.WmsAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.WmsNon = New System.Windows.Forms.ToolStripMenuItem()
        Me.WmsOne = New System.Windows.Forms.ToolStripSeparator()
        Me.WmsExl = New System.Windows.Forms.ToolStripMenuItem()
        Me.WmsWrd = New System.Windows.Forms.ToolStripMenuItem()
        Me.VuePan.SuspendLayout()
        Me.TopBar.SuspendLayout()
        Me.StaStr.SuspendLayout()
        Me.TopLyo.SuspendLayout()
        Me.HlpBar.SuspendLayout()
        Me.WmsBar.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.WmsPan.SuspendLayout()
        Me.WmsMnu.SuspendLayout()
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
        Me.VuePan.Size = New System.Drawing.Size(788, 363)
        '
        'VuePic
        '
        Me.VuePic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VuePic.Location = New System.Drawing.Point(0, 0)
        Me.VuePic.Name = "VuePic"
        Me.VuePic.Size = New System.Drawing.Size(784, 359)
        Me.VuePic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'TopBar
        '
        Me.TopBar.Dock = System.Windows.Forms.DockStyle.None
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImgIns, Me.WinPik})
        Me.TopBar.Location = New System.Drawing.Point(0, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(49, 25)
        '
        'ImgIns
        '
        Me.ImgIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImgIns.Image = Global.TorneTix.My.Resources.Resources.ATTACH_DK
        Me.ImgIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ImgIns.Name = "ImgIns"
        Me.ImgIns.Size = New System.Drawing.Size(23, 22)
        Me.ImgIns.Tag = "ATTACH"
        Me.ImgIns.Text = "Insert Image"
        '
        'WinPik
        '
        Me.WinPik.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WinPik.Image = Global.TorneTix.My.Resources.Resources.RECTDASH_DK
        Me.WinPik.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WinPik.Name = "WinPik"
        Me.WinPik.Size = New System.Drawing.Size(23, 22)
        Me.WinPik.Tag = "RECTDASH"
        Me.WinPik.Text = "Select New Window"
        '
        'StaStr
        '
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaNot})
        Me.StaStr.Location = New System.Drawing.Point(0, 544)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.ShowItemToolTips = True
        Me.StaStr.Size = New System.Drawing.Size(788, 22)
        Me.StaStr.SizingGrip = False
        Me.StaStr.Text = "StatusStrip1"
        '
        'StaNot
        '
        Me.StaNot.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.StaNot.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StaNot.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.StaNot.Name = "StaNot"
        Me.StaNot.Size = New System.Drawing.Size(770, 17)
        Me.StaNot.Spring = True
        Me.StaNot.Text = "..."
        Me.StaNot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StaNot.ToolTipText = "Click for more information on using images from this source."
        '
        'TopLyo
        '
        Me.TopLyo.ColumnCount = 4
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.Controls.Add(Me.HlpBar, 4, 0)
        Me.TopLyo.Controls.Add(Me.TopBar, 0, 0)
        Me.TopLyo.Controls.Add(Me.WmsBar, 2, 0)
        Me.TopLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopLyo.Location = New System.Drawing.Point(0, 0)
        Me.TopLyo.Name = "TopLyo"
        Me.TopLyo.RowCount = 1
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.Size = New System.Drawing.Size(788, 28)
        '
        'HlpBar
        '
        Me.HlpBar.Dock = System.Windows.Forms.DockStyle.None
        Me.HlpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HlpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShoHlp})
        Me.HlpBar.Location = New System.Drawing.Point(762, 0)
        Me.HlpBar.Name = "HlpBar"
        Me.HlpBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.HlpBar.Size = New System.Drawing.Size(26, 25)
        '
        'ShoHlp
        '
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 22)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Insert Image"
        '
        'WmsBar
        '
        Me.WmsBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WmsBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.WmsBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WmsSrv, Me.WmsDes, Me.ToolStripSeparator1, Me.WmsCap, Me.WmsMax, Me.WmsImg, Me.WmsUrl})
        Me.WmsBar.Location = New System.Drawing.Point(49, 0)
        Me.WmsBar.Name = "WmsBar"
        Me.WmsBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.WmsBar.Size = New System.Drawing.Size(713, 28)
        Me.WmsBar.Stretch = True
        '
        'WmsSrv
        '
        Me.WmsSrv.AutoSize = False
        Me.WmsSrv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WmsSrv.Name = "WmsSrv"
        Me.WmsSrv.Size = New System.Drawing.Size(66, 23)
        Me.WmsSrv.Sorted = True
        Me.WmsSrv.ToolTipText = "Server"
        '
        'WmsDes
        '
        Me.WmsDes.Name = "WmsDes"
        Me.WmsDes.ReadOnly = True
        Me.WmsDes.Size = New System.Drawing.Size(230, 28)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'WmsCap
        '
        Me.WmsCap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WmsCap.Image = Global.TorneTix.My.Resources.Resources.LAYERS_DK
        Me.WmsCap.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WmsCap.Name = "WmsCap"
        Me.WmsCap.Size = New System.Drawing.Size(23, 25)
        Me.WmsCap.Tag = "LAYERS"
        Me.WmsCap.Text = "Get Server Capabilities"
        '
        'WmsMax
        '
        Me.WmsMax.Enabled = False
        Me.WmsMax.Name = "WmsMax"
        Me.WmsMax.Size = New System.Drawing.Size(42, 28)
        Me.WmsMax.Text = "1600"
        Me.WmsMax.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WmsMax.ToolTipText = "Image Max (Pixels)"
        '
        'WmsImg
        '
        Me.WmsImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WmsImg.Enabled = False
        Me.WmsImg.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.WmsImg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.WmsImg.Name = "WmsImg"
        Me.WmsImg.Size = New System.Drawing.Size(23, 25)
        Me.WmsImg.Tag = "COG"
        Me.WmsImg.Text = "Get Selected Layers"
        '
        'WmsUrl
        '
        Me.WmsUrl.AutoSize = False
        Me.WmsUrl.Name = "WmsUrl"
        Me.WmsUrl.ReadOnly = True
        Me.WmsUrl.Size = New System.Drawing.Size(50, 23)
        Me.WmsUrl.ToolTipText = "WMS Get String"
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(0, 28)
        Me.SplCon.Name = "SplCon"
        Me.SplCon.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.WmsPan)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.VuePan)
        Me.SplCon.Size = New System.Drawing.Size(788, 516)
        Me.SplCon.SplitterDistance = 149
        '
        'WmsPan
        '
        Me.WmsPan.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.WmsPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WmsPan.Controls.Add(Me.WmsGrd)
        Me.WmsPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WmsPan.Location = New System.Drawing.Point(0, 0)
        Me.WmsPan.Name = "WmsPan"
        Me.WmsPan.Size = New System.Drawing.Size(788, 149)
        '
        'WmsGrd
        '
        Me.WmsGrd.AllowUserToAddRows = False
        Me.WmsGrd.AllowUserToDeleteRows = False
        Me.WmsGrd.AllowUserToResizeColumns = False
        Me.WmsGrd.AllowUserToResizeRows = False
        Me.WmsGrd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.WmsGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WmsGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LayTog, Me.LayDes, Me.LatBot, Me.LonLft, Me.LatTop, Me.LonRgt})
        Me.WmsGrd.ContextMenuStrip = Me.WmsMnu
        Me.WmsGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WmsGrd.Location = New System.Drawing.Point(0, 0)
        Me.WmsGrd.Name = "WmsGrd"
        Me.WmsGrd.RowHeadersVisible = False
        Me.WmsGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WmsGrd.Size = New System.Drawing.Size(784, 145)
        '
        'LayTog
        '
        Me.LayTog.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.LayTog.HeaderText = "*"
        Me.LayTog.Name = "LayTog"
        Me.LayTog.Width = 17
        '
        'LayDes
        '
        Me.LayDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LayDes.HeaderText = "Description"
        Me.LayDes.Name = "LayDes"
        Me.LayDes.ReadOnly = True
        '
        'LatBot
        '
        Me.LatBot.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle1.Format = "N4"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.LatBot.DefaultCellStyle = DataGridViewCellStyle1
        Me.LatBot.HeaderText = "LatMin"
        Me.LatBot.Name = "LatBot"
        Me.LatBot.ReadOnly = True
        Me.LatBot.Width = 64
        '
        'LonLft
        '
        Me.LonLft.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Format = "N4"
        Me.LonLft.DefaultCellStyle = DataGridViewCellStyle2
        Me.LonLft.HeaderText = "LonMin"
        Me.LonLft.Name = "LonLft"
        Me.LonLft.ReadOnly = True
        Me.LonLft.Width = 67
        '
        'LatTop
        '
        Me.LatTop.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Format = "N4"
        Me.LatTop.DefaultCellStyle = DataGridViewCellStyle3
        Me.LatTop.HeaderText = "LatMax"
        Me.LatTop.Name = "LatTop"
        Me.LatTop.ReadOnly = True
        Me.LatTop.Width = 67
        '
        'LonRgt
        '
        Me.LonRgt.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Format = "N4"
        Me.LonRgt.DefaultCellStyle = DataGridViewCellStyle4
        Me.LonRgt.HeaderText = "LonMax"
        Me.LonRgt.Name = "LonRgt"
        Me.LonRgt.ReadOnly = True
        Me.LonRgt.Width = 70
        '
        'WmsMnu
        '
        Me.WmsMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WmsAll, Me.WmsNon, Me.WmsOne, Me.WmsExl, Me.WmsWrd})
        Me.WmsMnu.Name = "WmsMnu"
        Me.WmsMnu.Size = New System.Drawing.Size(155, 98)
        '
        'WmsAll
        '
        Me.WmsAll.Image = CType(resources.GetObject("WmsAll.Image"), System.Drawing.Image)
        Me.WmsAll.Name = "WmsAll"
        Me.WmsAll.Size = New System.Drawing.Size(154, 22)
        Me.WmsAll.Text = "Select All"
        '
        'WmsNon
        '
        Me.WmsNon.Image = CType(resources.GetObject("WmsNon.Image"), System.Drawing.Image)
        Me.WmsNon.Name = "WmsNon"
        Me.WmsNon.Size = New System.Drawing.Size(154, 22)
        Me.WmsNon.Text = "Clear All"
        '
        'WmsOne
        '
        Me.WmsOne.Name = "WmsOne"
        Me.WmsOne.Size = New System.Drawing.Size(151, 6)
        '
        'WmsExl
        '
        Me.WmsExl.Image = CType(resources.GetObject("WmsExl.Image"), System.Drawing.Image)
        Me.WmsExl.Name = "WmsExl"
        Me.WmsExl.Size = New System.Drawing.Size(154, 22)
        Me.WmsExl.Text = "Export to Excel"
        '
        'WmsWrd
        '
        Me.WmsWrd.Image = CType(resources.GetObject("WmsWrd.Image"), System.Drawing.Image)
        Me.WmsWrd.Name = "WmsWrd"
        Me.WmsWrd.Size = New System.Drawing.Size(154, 22)
        Me.WmsWrd.Text = "Export to Word"
        '
        'ImgWmsBuild
        '
        Me.ClientSize = New System.Drawing.Size(788, 566)
        Me.Controls.Add(Me.SplCon)
        Me.Controls.Add(Me.TopLyo)
        Me.Controls.Add(Me.StaStr)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImgWmsBuild"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web Image"
        Me.VuePan.ResumeLayout(False)
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.TopLyo.ResumeLayout(False)
        Me.TopLyo.PerformLayout()
        Me.HlpBar.ResumeLayout(False)
        Me.HlpBar.PerformLayout()
        Me.WmsBar.ResumeLayout(False)
        Me.WmsBar.PerformLayout()
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.ResumeLayout(False)
        Me.WmsPan.ResumeLayout(False)
        Me.WmsMnu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents VuePan As Panel
    Friend WithEvents VuePic As PictureBox
    Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
    Friend WithEvents ImgIns As System.Windows.Forms.ToolStripButton
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents StaNot As ToolStripStatusLabel
    Friend WithEvents TopLyo As TableLayoutPanel
    Friend WithEvents WmsBar As ToolStrip
    Friend WithEvents WmsCap As ToolStripButton
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents WmsPan As Panel
    Friend WithEvents WmsGrd As DataGridView
    Friend WithEvents LayTog As DataGridViewCheckBoxColumn
    Friend WithEvents LayDes As DataGridViewTextBoxColumn
    Friend WithEvents LatBot As DataGridViewTextBoxColumn
    Friend WithEvents LonLft As DataGridViewTextBoxColumn
    Friend WithEvents LatTop As DataGridViewTextBoxColumn
    Friend WithEvents LonRgt As DataGridViewTextBoxColumn
    Friend WithEvents WmsImg As ToolStripButton
    Friend WithEvents HlpBar As ToolStrip
    Friend WithEvents ShoHlp As ToolStripButton
    Friend WithEvents WmsMax As ToolStripTextBox
    Friend WithEvents WinPik As ToolStripButton
    Friend WithEvents WmsMnu As ContextMenuStrip
    Friend WithEvents WmsExl As ToolStripMenuItem
    Friend WithEvents WmsWrd As ToolStripMenuItem
    Friend WithEvents WmsAll As ToolStripMenuItem
    Friend WithEvents WmsNon As ToolStripMenuItem
    Friend WithEvents WmsOne As ToolStripSeparator
    Friend WithEvents WmsUrl As ToolStripTextBox
    Friend WithEvents WmsSrv As ToolStripComboBox
    Friend WithEvents WmsDes As ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
End Class
