<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FigSumReport
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FigSumReport))
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.VerSpl = New System.Windows.Forms.SplitContainer()
    Me.HorSpl = New System.Windows.Forms.SplitContainer()
    Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.BotBar = New System.Windows.Forms.ToolStrip()
    Me.AvgBtn = New System.Windows.Forms.ToolStripButton()
    Me.MinBtn = New System.Windows.Forms.ToolStripButton()
    Me.MaxBtn = New System.Windows.Forms.ToolStripButton()
    Me.SumBtn = New System.Windows.Forms.ToolStripButton()
    Me.ParBar = New System.Windows.Forms.ToolStrip()
    Me.FigAll = New System.Windows.Forms.ToolStripButton()
    Me.FigNon = New System.Windows.Forms.ToolStripButton()
    Me.FigSel = New System.Windows.Forms.ToolStripButton()
    Me.FigOne = New System.Windows.Forms.ToolStripSeparator()
    Me.FigSho = New System.Windows.Forms.ToolStripButton()
    Me.FigTwo = New System.Windows.Forms.ToolStripSeparator()
    Me.RepGen = New System.Windows.Forms.ToolStripButton()
    Me.FigLst = New System.Windows.Forms.ListBox()
    Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.FldGrd = New System.Windows.Forms.DataGridView()
    Me.FldKey = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.FldTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.FldHdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.FldBar = New System.Windows.Forms.ToolStrip()
    Me.FldTop = New System.Windows.Forms.ToolStripButton()
    Me.FldUpp = New System.Windows.Forms.ToolStripButton()
    Me.FldDnn = New System.Windows.Forms.ToolStripButton()
    Me.FldBot = New System.Windows.Forms.ToolStripButton()
    Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.TopBar = New System.Windows.Forms.ToolStrip()
    Me.TbrSav = New System.Windows.Forms.ToolStripButton()
    Me.TbrExp = New System.Windows.Forms.ToolStripButton()
    Me.TbrBro = New System.Windows.Forms.ToolStripButton()
    Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
    Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
    Me.TbrMtx = New System.Windows.Forms.ToolStripButton()
    Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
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
    Me.StaStr = New System.Windows.Forms.StatusStrip()
    Me.StaLab = New System.Windows.Forms.ToolStripStatusLabel()
    Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.VerSpl.Panel1.SuspendLayout()
    Me.VerSpl.Panel2.SuspendLayout()
    Me.VerSpl.SuspendLayout()
    Me.HorSpl.Panel1.SuspendLayout()
    Me.HorSpl.Panel2.SuspendLayout()
    Me.HorSpl.SuspendLayout()
    Me.LftLyo.SuspendLayout()
    Me.BotBar.SuspendLayout()
    Me.ParBar.SuspendLayout()
    Me.FldLyo.SuspendLayout()
    Me.FldBar.SuspendLayout()
    Me.RgtLyo.SuspendLayout()
    Me.TopBar.SuspendLayout()
    Me.WebPan.SuspendLayout()
    Me.StaStr.SuspendLayout()
    Me.SuspendLayout()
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
    Me.VerSpl.Panel1.Controls.Add(Me.HorSpl)
    '
    'VerSpl.Panel2
    '
    Me.VerSpl.Panel2.Controls.Add(Me.RgtLyo)
    Me.VerSpl.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 3, 3)
    Me.VerSpl.Size = New System.Drawing.Size(838, 594)
    Me.VerSpl.SplitterDistance = 188
    '
    'HorSpl
    '
    Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
    Me.HorSpl.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    Me.HorSpl.Location = New System.Drawing.Point(0, 0)
    Me.HorSpl.Name = "HorSpl"
    Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'HorSpl.Panel1
    '
    Me.HorSpl.Panel1.Controls.Add(Me.LftLyo)
    '
    'HorSpl.Panel2
    '
    Me.HorSpl.Panel2.Controls.Add(Me.FldLyo)
    Me.HorSpl.Size = New System.Drawing.Size(188, 594)
    Me.HorSpl.SplitterDistance = 330
    '
    'LftLyo
    '
    Me.LftLyo.ColumnCount = 1
    Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.LftLyo.Controls.Add(Me.BotBar, 0, 2)
    Me.LftLyo.Controls.Add(Me.ParBar, 0, 0)
    Me.LftLyo.Controls.Add(Me.FigLst, 0, 1)
    Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LftLyo.Location = New System.Drawing.Point(0, 0)
    Me.LftLyo.Name = "LftLyo"
    Me.LftLyo.RowCount = 3
    Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.LftLyo.Size = New System.Drawing.Size(188, 330)
    '
    'BotBar
    '
    Me.BotBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.BotBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AvgBtn, Me.MinBtn, Me.MaxBtn, Me.SumBtn})
    Me.BotBar.Location = New System.Drawing.Point(2, 304)
    Me.BotBar.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
    Me.BotBar.Name = "BotBar"
    Me.BotBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
    Me.BotBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.BotBar.Size = New System.Drawing.Size(186, 26)
    '
    'AvgBtn
    '
    Me.AvgBtn.CheckOnClick = True
    Me.AvgBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.AvgBtn.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.AvgBtn.Name = "AvgBtn"
    Me.AvgBtn.Size = New System.Drawing.Size(33, 19)
    Me.AvgBtn.Tag = ""
    Me.AvgBtn.Text = "AVG"
    Me.AvgBtn.ToolTipText = "Average"
    '
    'MinBtn
    '
    Me.MinBtn.CheckOnClick = True
    Me.MinBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.MinBtn.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.MinBtn.Name = "MinBtn"
    Me.MinBtn.Size = New System.Drawing.Size(34, 19)
    Me.MinBtn.Tag = ""
    Me.MinBtn.Text = "MIN"
    Me.MinBtn.ToolTipText = "Minimum"
    '
    'MaxBtn
    '
    Me.MaxBtn.CheckOnClick = True
    Me.MaxBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.MaxBtn.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.MaxBtn.Name = "MaxBtn"
    Me.MaxBtn.Size = New System.Drawing.Size(37, 19)
    Me.MaxBtn.Tag = ""
    Me.MaxBtn.Text = "MAX"
    Me.MaxBtn.ToolTipText = "Maximum"
    '
    'SumBtn
    '
    Me.SumBtn.CheckOnClick = True
    Me.SumBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.SumBtn.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.SumBtn.Name = "SumBtn"
    Me.SumBtn.Size = New System.Drawing.Size(36, 19)
    Me.SumBtn.Tag = ""
    Me.SumBtn.Text = "SUM"
    Me.SumBtn.ToolTipText = "Total"
    '
    'ParBar
    '
    Me.ParBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ParBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FigAll, Me.FigNon, Me.FigSel, Me.FigOne, Me.FigSho, Me.FigTwo, Me.RepGen})
    Me.ParBar.Location = New System.Drawing.Point(2, 2)
    Me.ParBar.Margin = New System.Windows.Forms.Padding(2, 2, 0, 0)
    Me.ParBar.Name = "ParBar"
    Me.ParBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
    Me.ParBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.ParBar.Size = New System.Drawing.Size(186, 27)
    '
    'FigAll
    '
    Me.FigAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.FigAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
    Me.FigAll.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.FigAll.Name = "FigAll"
    Me.FigAll.Size = New System.Drawing.Size(23, 20)
    Me.FigAll.Tag = "CHECK1"
    Me.FigAll.Text = "Select All"
    '
    'FigNon
    '
    Me.FigNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.FigNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
    Me.FigNon.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.FigNon.Name = "FigNon"
    Me.FigNon.Size = New System.Drawing.Size(23, 20)
    Me.FigNon.Tag = "CHECK0"
    Me.FigNon.Text = "Clear All"
    '
    'FigSel
    '
    Me.FigSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.FigSel.Image = Global.TorneTix.My.Resources.Resources.SELECT_DK
    Me.FigSel.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.FigSel.Name = "FigSel"
    Me.FigSel.Size = New System.Drawing.Size(23, 20)
    Me.FigSel.Tag = "SELECT"
    Me.FigSel.ToolTipText = "Select Figures in Drawing"
    '
    'FigOne
    '
    Me.FigOne.Name = "FigOne"
    Me.FigOne.Size = New System.Drawing.Size(6, 23)
    '
    'FigSho
    '
    Me.FigSho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.FigSho.Image = Global.TorneTix.My.Resources.Resources.ZOOMOBJ_DK
    Me.FigSho.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.FigSho.Name = "FigSho"
    Me.FigSho.Size = New System.Drawing.Size(23, 20)
    Me.FigSho.Tag = "ZOOMOBJ"
    Me.FigSho.Text = "Show Selected"
    '
    'FigTwo
    '
    Me.FigTwo.Name = "FigTwo"
    Me.FigTwo.Size = New System.Drawing.Size(6, 23)
    '
    'RepGen
    '
    Me.RepGen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.RepGen.Image = Global.TorneTix.My.Resources.Resources.COG_DK
    Me.RepGen.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.RepGen.Name = "RepGen"
    Me.RepGen.Size = New System.Drawing.Size(23, 20)
    Me.RepGen.Tag = "COG"
    Me.RepGen.Text = "Generate Report"
    '
    'FigLst
    '
    Me.FigLst.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FigLst.FormattingEnabled = True
    Me.FigLst.Location = New System.Drawing.Point(3, 32)
    Me.FigLst.Name = "FigLst"
    Me.FigLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.FigLst.Size = New System.Drawing.Size(182, 267)
    '
    'FldLyo
    '
    Me.FldLyo.ColumnCount = 1
    Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FldLyo.Controls.Add(Me.FldGrd, 0, 1)
    Me.FldLyo.Controls.Add(Me.FldBar, 0, 0)
    Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FldLyo.Location = New System.Drawing.Point(0, 0)
    Me.FldLyo.Margin = New System.Windows.Forms.Padding(0)
    Me.FldLyo.Name = "FldLyo"
    Me.FldLyo.RowCount = 2
    Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FldLyo.Size = New System.Drawing.Size(188, 260)
    '
    'FldGrd
    '
    Me.FldGrd.AllowUserToAddRows = False
    Me.FldGrd.AllowUserToDeleteRows = False
    Me.FldGrd.AllowUserToResizeRows = False
    Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
    Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldKey, Me.FldTog, Me.FldHdr})
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.FldGrd.DefaultCellStyle = DataGridViewCellStyle2
    Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FldGrd.Location = New System.Drawing.Point(3, 28)
    Me.FldGrd.Name = "FldGrd"
    Me.FldGrd.RowHeadersVisible = False
    Me.FldGrd.RowTemplate.Height = 21
    Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.FldGrd.Size = New System.Drawing.Size(182, 229)
    '
    'FldKey
    '
    Me.FldKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.FldKey.DefaultCellStyle = DataGridViewCellStyle3
    Me.FldKey.HeaderText = "Field"
    Me.FldKey.Name = "FldKey"
    Me.FldKey.ReadOnly = True
    Me.FldKey.Width = 54
    '
    'FldTog
    '
    Me.FldTog.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.FldTog.HeaderText = "*"
    Me.FldTog.Name = "FldTog"
    Me.FldTog.Width = 19
    '
    'FldHdr
    '
    Me.FldHdr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.FldHdr.HeaderText = "Header"
    Me.FldHdr.Name = "FldHdr"
    '
    'FldBar
    '
    Me.FldBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.FldBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FldTop, Me.FldUpp, Me.FldDnn, Me.FldBot})
    Me.FldBar.Location = New System.Drawing.Point(0, 0)
    Me.FldBar.Name = "FldBar"
    Me.FldBar.Padding = New System.Windows.Forms.Padding(0)
    Me.FldBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.FldBar.Size = New System.Drawing.Size(188, 25)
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
    Me.RgtLyo.Size = New System.Drawing.Size(643, 588)
    '
    'TopBar
    '
    Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrSav, Me.TbrExp, Me.TbrBro, Me.SepOne, Me.TbrCpy, Me.TbrMtx, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.SepTwo, Me.HtmBdr, Me.HtmFnt, Me.HtmSiz, Me.HtmPad, Me.SepThr, Me.NumDec, Me.UseCom, Me.ShoHlp})
    Me.TopBar.Location = New System.Drawing.Point(0, 0)
    Me.TopBar.Name = "TopBar"
    Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 1, 1, 3)
    Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.TopBar.Size = New System.Drawing.Size(643, 27)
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
    'TbrExp
    '
    Me.TbrExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrExp.Image = Global.TorneTix.My.Resources.Resources.EXPORT_DK
    Me.TbrExp.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrExp.Name = "TbrExp"
    Me.TbrExp.Size = New System.Drawing.Size(23, 20)
    Me.TbrExp.Tag = "EXPORT"
    Me.TbrExp.Text = "Export Data"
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
    Me.TbrCpy.Text = "Copy to Clipboard"
    '
    'TbrMtx
    '
    Me.TbrMtx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.TbrMtx.Image = Global.TorneTix.My.Resources.Resources.INSTEXT_DK
    Me.TbrMtx.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.TbrMtx.Name = "TbrMtx"
    Me.TbrMtx.Size = New System.Drawing.Size(23, 20)
    Me.TbrMtx.Tag = "INSTEXT"
    Me.TbrMtx.Text = "Send to CAD"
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
    Me.UseCom.ImageTransparentColor = System.Drawing.Color.Transparent
    Me.UseCom.Name = "UseCom"
    Me.UseCom.Size = New System.Drawing.Size(23, 20)
    Me.UseCom.Text = ","
    Me.UseCom.ToolTipText = "Use Commas"
    '
    'ShoHlp
    '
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
    Me.WebPan.Size = New System.Drawing.Size(637, 555)
    '
    'WebWin
    '
    Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
    Me.WebWin.IsWebBrowserContextMenuEnabled = False
    Me.WebWin.Location = New System.Drawing.Point(0, 0)
    Me.WebWin.MinimumSize = New System.Drawing.Size(20, 20)
    Me.WebWin.Name = "WebWin"
    Me.WebWin.Size = New System.Drawing.Size(633, 551)
    '
    'StaStr
    '
    Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StaLab})
    Me.StaStr.Location = New System.Drawing.Point(0, 594)
    Me.StaStr.Name = "StaStr"
    Me.StaStr.Size = New System.Drawing.Size(838, 22)
    Me.StaStr.SizingGrip = False
    '
    'StaLab
    '
    Me.StaLab.Name = "StaLab"
    Me.StaLab.Size = New System.Drawing.Size(823, 17)
    Me.StaLab.Spring = True
    Me.StaLab.Text = "..."
    Me.StaLab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'FigSumReport
    '
    Me.ClientSize = New System.Drawing.Size(838, 616)
    Me.Controls.Add(Me.VerSpl)
    Me.Controls.Add(Me.StaStr)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(700, 420)
    Me.Name = "FigSumReport"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Figure Summary Report"
    Me.VerSpl.Panel1.ResumeLayout(False)
    Me.VerSpl.Panel2.ResumeLayout(False)
    Me.VerSpl.ResumeLayout(False)
    Me.HorSpl.Panel1.ResumeLayout(False)
    Me.HorSpl.Panel2.ResumeLayout(False)
    Me.HorSpl.ResumeLayout(False)
    Me.LftLyo.ResumeLayout(False)
    Me.LftLyo.PerformLayout()
    Me.BotBar.ResumeLayout(False)
    Me.BotBar.PerformLayout()
    Me.ParBar.ResumeLayout(False)
    Me.ParBar.PerformLayout()
    Me.FldLyo.ResumeLayout(False)
    Me.FldLyo.PerformLayout()
    Me.FldBar.ResumeLayout(False)
    Me.FldBar.PerformLayout()
    Me.RgtLyo.ResumeLayout(False)
    Me.RgtLyo.PerformLayout()
    Me.TopBar.ResumeLayout(False)
    Me.TopBar.PerformLayout()
    Me.WebPan.ResumeLayout(False)
    Me.StaStr.ResumeLayout(False)
    Me.StaStr.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents VerSpl As System.Windows.Forms.SplitContainer
  Friend WithEvents LftLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents FldGrd As System.Windows.Forms.DataGridView
  Friend WithEvents FldBar As System.Windows.Forms.ToolStrip
  Friend WithEvents FldTop As System.Windows.Forms.ToolStripButton
  Friend WithEvents FldLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents FigLst As System.Windows.Forms.ListBox
  Friend WithEvents FldUpp As System.Windows.Forms.ToolStripButton
  Friend WithEvents FldDnn As System.Windows.Forms.ToolStripButton
  Friend WithEvents FldBot As System.Windows.Forms.ToolStripButton
  Friend WithEvents HorSpl As System.Windows.Forms.SplitContainer
  Friend WithEvents FldKey As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents FldTog As System.Windows.Forms.DataGridViewCheckBoxColumn
  Friend WithEvents FldHdr As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ParBar As System.Windows.Forms.ToolStrip
  Friend WithEvents FigAll As System.Windows.Forms.ToolStripButton
  Friend WithEvents FigNon As System.Windows.Forms.ToolStripButton
  Friend WithEvents RepGen As System.Windows.Forms.ToolStripButton
  Friend WithEvents RgtLyo As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents WebPan As System.Windows.Forms.Panel
  Friend WithEvents WebWin As System.Windows.Forms.WebBrowser
  Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
  Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrExp As System.Windows.Forms.ToolStripButton
  Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
  Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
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
  Friend WithEvents StaStr As System.Windows.Forms.StatusStrip
  Friend WithEvents StaLab As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents FigSel As System.Windows.Forms.ToolStripButton
  Friend WithEvents FigOne As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents TooTip As System.Windows.Forms.ToolTip
  Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
  Friend WithEvents BotBar As System.Windows.Forms.ToolStrip
  Friend WithEvents AvgBtn As System.Windows.Forms.ToolStripButton
  Friend WithEvents MinBtn As System.Windows.Forms.ToolStripButton
  Friend WithEvents MaxBtn As System.Windows.Forms.ToolStripButton
  Friend WithEvents SumBtn As System.Windows.Forms.ToolStripButton
  Friend WithEvents FigSho As System.Windows.Forms.ToolStripButton
  Friend WithEvents FigTwo As System.Windows.Forms.ToolStripSeparator
End Class
