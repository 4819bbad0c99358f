<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParLegReader
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParLegReader))
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DesTxt = New System.Windows.Forms.RichTextBox()
        Me.DesBar = New System.Windows.Forms.ToolStrip()
        Me.DesClr = New System.Windows.Forms.ToolStripButton()
        Me.DesOne = New System.Windows.Forms.ToolStripSeparator()
        Me.DesOpn = New System.Windows.Forms.ToolStripButton()
        Me.DesPas = New System.Windows.Forms.ToolStripButton()
        Me.DesTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.DesSav = New System.Windows.Forms.ToolStripButton()
        Me.DisBro = New System.Windows.Forms.ToolStripButton()
        Me.DesThr = New System.Windows.Forms.ToolStripSeparator()
        Me.PrcTxt = New System.Windows.Forms.ToolStripButton()
        Me.RgtLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ResBar = New System.Windows.Forms.ToolStrip()
        Me.PikPnt = New System.Windows.Forms.ToolStripButton()
        Me.ResOne = New System.Windows.Forms.ToolStripSeparator()
        Me.CalRes = New System.Windows.Forms.ToolStripButton()
        Me.SclDis = New System.Windows.Forms.ToolStripButton()
        Me.DrwRes = New System.Windows.Forms.ToolStripButton()
        Me.ResSav = New System.Windows.Forms.ToolStripButton()
        Me.ResTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ResCpy = New System.Windows.Forms.ToolStripButton()
        Me.ResBro = New System.Windows.Forms.ToolStripButton()
        Me.ResTbl = New System.Windows.Forms.ToolStripButton()
        Me.ResExl = New System.Windows.Forms.ToolStripButton()
        Me.ResWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.BrgCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BulCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EasCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CrvLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdLst = New System.Windows.Forms.ComboBox()
        Me.CrvCal = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FRD = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FCL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FTD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FMO = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FDA = New System.Windows.Forms.TextBox()
        Me.CrvDms = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FAL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FED = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FBF = New System.Windows.Forms.TextBox()
        Me.CloLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CloDis = New System.Windows.Forms.Label()
        Me.CloErr = New System.Windows.Forms.Label()
        Me.DisLbl = New System.Windows.Forms.Label()
        Me.TotLbl = New System.Windows.Forms.Label()
        Me.CloEas = New System.Windows.Forms.Label()
        Me.CloNor = New System.Windows.Forms.Label()
        Me.EasLbl = New System.Windows.Forms.Label()
        Me.AziLbl = New System.Windows.Forms.Label()
        Me.CloAzi = New System.Windows.Forms.Label()
        Me.RatLbl = New System.Windows.Forms.Label()
        Me.CloRat = New System.Windows.Forms.Label()
        Me.NorLbl = New System.Windows.Forms.Label()
        Me.DesRaw = New System.Windows.Forms.RichTextBox()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.RawPag = New System.Windows.Forms.TabPage()
        Me.ParPag = New System.Windows.Forms.TabPage()
        Me.DesBar.SuspendLayout()
        Me.RgtLyo.SuspendLayout()
        Me.ResBar.SuspendLayout()
        Me.CrvLyo.SuspendLayout()
        Me.CloLyo.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.RawPag.SuspendLayout()
        Me.ParPag.SuspendLayout()
        Me.SuspendLayout()
        '
        'DesTxt
        '
        Me.DesTxt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DesTxt.Font = New Font("Consolas", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.DesTxt.Location = New Point(0, 0)
        Me.DesTxt.Margin = New Padding(0)
        Me.DesTxt.Name = "DesTxt"
        Me.DesTxt.Size = New Size(234, 231)
        Me.DesTxt.Text = ""
        '
        'DesBar
        '
        Me.DesBar.Dock = System.Windows.Forms.DockStyle.None
        Me.DesBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DesBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DesClr, Me.DesOne, Me.DesOpn, Me.DesPas, Me.DesTwo, Me.DesSav, Me.DisBro, Me.DesThr, Me.PrcTxt})
        Me.DesBar.Location = New Point(0, 0)
        Me.DesBar.Name = "DesBar"
        Me.DesBar.Padding = New Padding(0)
        Me.DesBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DesBar.Size = New Size(158, 25)
        '
        'DesClr
        '
        Me.DesClr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DesClr.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.DesClr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DesClr.Name = "DesClr"
        Me.DesClr.Size = New Size(23, 22)
        Me.DesClr.Tag = "NEW"
        Me.DesClr.Text = "Clear"
        '
        'DesOne
        '
        Me.DesOne.Name = "DesOne"
        Me.DesOne.Size = New Size(6, 25)
        '
        'DesOpn
        '
        Me.DesOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DesOpn.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.DesOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DesOpn.Name = "DesOpn"
        Me.DesOpn.Size = New Size(23, 22)
        Me.DesOpn.Tag = "OPEN"
        Me.DesOpn.Text = "Open"
        '
        'DesPas
        '
        Me.DesPas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DesPas.Image = Global.TorneTix.My.Resources.Resources.PASTE_DK
        Me.DesPas.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DesPas.Name = "DesPas"
        Me.DesPas.Size = New Size(23, 22)
        Me.DesPas.Tag = "PASTE"
        Me.DesPas.Text = "Paste from Clipboard"
        '
        'DesTwo
        '
        Me.DesTwo.Name = "DesTwo"
        Me.DesTwo.Size = New Size(6, 25)
        '
        'DesSav
        '
        Me.DesSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DesSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.DesSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DesSav.Name = "DesSav"
        Me.DesSav.Size = New Size(23, 22)
        Me.DesSav.Tag = "SAVE"
        Me.DesSav.Text = "Save"
        '
        'DisBro
        '
        Me.DisBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DisBro.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.DisBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DisBro.Name = "DisBro"
        Me.DisBro.Size = New Size(23, 22)
        Me.DisBro.Tag = "PRINT"
        Me.DisBro.Text = "Display in Browser"
        '
        'DesThr
        '
        Me.DesThr.Name = "DesThr"
        Me.DesThr.Size = New Size(6, 25)
        '
        'PrcTxt
        '
        Me.PrcTxt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrcTxt.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.PrcTxt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PrcTxt.Name = "PrcTxt"
        Me.PrcTxt.Size = New Size(23, 22)
        Me.PrcTxt.Text = "Parse to Grid"
        '
        'RgtLyo
        '
        Me.RgtLyo.AutoSize = True
        Me.RgtLyo.ColumnCount = 1
        Me.RgtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.RgtLyo.Controls.Add(Me.ResBar, 1, 0)
        Me.RgtLyo.Controls.Add(Me.WrkGrd, 1, 1)
        Me.RgtLyo.Controls.Add(Me.CrvLyo, 0, 3)
        Me.RgtLyo.Controls.Add(Me.CloLyo, 0, 2)
        Me.RgtLyo.Location = New Point(0, 0)
        Me.RgtLyo.Name = "RgtLyo"
        Me.RgtLyo.RowCount = 4
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RgtLyo.Size = New Size(330, 282)
        '
        'ResBar
        '
        Me.ResBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ResBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PikPnt, Me.ResOne, Me.CalRes, Me.SclDis, Me.DrwRes, Me.ResSav, Me.ResTwo, Me.ResCpy, Me.ResBro, Me.ResTbl, Me.ResExl, Me.ResWrd, Me.ShoHlp})
        Me.ResBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ResBar.Location = New Point(0, 0)
        Me.ResBar.Name = "ResBar"
        Me.ResBar.Padding = New Padding(0)
        Me.ResBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ResBar.Size = New Size(330, 25)
        '
        'PikPnt
        '
        Me.PikPnt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PikPnt.Image = Global.TorneTix.My.Resources.Resources.PICKPNT_DK
        Me.PikPnt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PikPnt.Name = "PikPnt"
        Me.PikPnt.Size = New Size(23, 22)
        Me.PikPnt.Tag = "PICKPNT"
        Me.PikPnt.Text = "Pick Beginning Point"
        '
        'ResOne
        '
        Me.ResOne.Name = "ResOne"
        Me.ResOne.Size = New Size(6, 25)
        '
        'CalRes
        '
        Me.CalRes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalRes.Image = Global.TorneTix.My.Resources.Resources.GRID_DK
        Me.CalRes.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CalRes.Name = "CalRes"
        Me.CalRes.Size = New Size(23, 22)
        Me.CalRes.Tag = "GRID"
        Me.CalRes.Text = "Calculate Grid"
        '
        'SclDis
        '
        Me.SclDis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SclDis.Image = Global.TorneTix.My.Resources.Resources.SCALE_DK
        Me.SclDis.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SclDis.Name = "SclDis"
        Me.SclDis.Size = New Size(23, 22)
        Me.SclDis.Tag = "SCALE"
        Me.SclDis.Text = "Scale Distances"
        '
        'DrwRes
        '
        Me.DrwRes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrwRes.Image = Global.TorneTix.My.Resources.Resources.POLYLOOP_DK
        Me.DrwRes.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DrwRes.Name = "DrwRes"
        Me.DrwRes.Size = New Size(23, 22)
        Me.DrwRes.Tag = "POLYLOOP"
        Me.DrwRes.Text = "Draw Results"
        '
        'ResSav
        '
        Me.ResSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.ResSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResSav.Name = "ResSav"
        Me.ResSav.Size = New Size(23, 22)
        Me.ResSav.Tag = "SAVE"
        Me.ResSav.Text = "Save to File"
        '
        'ResTwo
        '
        Me.ResTwo.Name = "ResTwo"
        Me.ResTwo.Size = New Size(6, 25)
        '
        'ResCpy
        '
        Me.ResCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.ResCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResCpy.Name = "ResCpy"
        Me.ResCpy.Size = New Size(23, 22)
        Me.ResCpy.Tag = "COPY"
        Me.ResCpy.Text = "Copy to Clipboard"
        '
        'ResBro
        '
        Me.ResBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResBro.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.ResBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResBro.Name = "ResBro"
        Me.ResBro.Size = New Size(23, 22)
        Me.ResBro.Tag = "PRINT"
        Me.ResBro.Text = "Display in Browser"
        '
        'ResTbl
        '
        Me.ResTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResTbl.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
        Me.ResTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResTbl.Name = "ResTbl"
        Me.ResTbl.Size = New Size(23, 22)
        Me.ResTbl.Tag = "CAD"
        Me.ResTbl.Text = "Draw as Table"
        '
        'ResExl
        '
        Me.ResExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
        Me.ResExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResExl.Name = "ResExl"
        Me.ResExl.Size = New Size(23, 22)
        Me.ResExl.Tag = "EXCEL"
        Me.ResExl.Text = "Send to Excel"
        '
        'ResWrd
        '
        Me.ResWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ResWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
        Me.ResWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ResWrd.Name = "ResWrd"
        Me.ResWrd.Size = New Size(23, 22)
        Me.ResWrd.Tag = "WORD"
        Me.ResWrd.Text = "Send to Word"
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New Size(23, 22)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Display Help"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BrgCol, Me.DisCol, Me.BulCol, Me.NorCol, Me.EasCol, Me.DesCol})
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New Font("Consolas", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.WrkGrd.DefaultCellStyle = DataGridViewCellStyle22
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New Point(3, 28)
        Me.WrkGrd.MultiSelect = False
        Me.WrkGrd.Name = "WrkGrd"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.RowHeadersWidth = 26
        Me.WrkGrd.RowTemplate.Height = 20
        Me.WrkGrd.Size = New Size(324, 104)
        '
        'BrgCol
        '
        Me.BrgCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.BrgCol.DefaultCellStyle = DataGridViewCellStyle5
        Me.BrgCol.HeaderText = "Bearing"
        Me.BrgCol.Name = "BrgCol"
        Me.BrgCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BrgCol.Width = 49
        '
        'DisCol
        '
        Me.DisCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DisCol.DefaultCellStyle = DataGridViewCellStyle4
        Me.DisCol.HeaderText = "Distance"
        Me.DisCol.Name = "DisCol"
        Me.DisCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DisCol.Width = 55
        '
        'BulCol
        '
        Me.BulCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N4"
        DataGridViewCellStyle18.NullValue = Nothing
        Me.BulCol.DefaultCellStyle = DataGridViewCellStyle18
        Me.BulCol.HeaderText = "Bulge"
        Me.BulCol.Name = "BulCol"
        Me.BulCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.BulCol.Width = 40
        '
        'NorCol
        '
        Me.NorCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        Me.NorCol.DefaultCellStyle = DataGridViewCellStyle11
        Me.NorCol.HeaderText = "Northing"
        Me.NorCol.Name = "NorCol"
        Me.NorCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.NorCol.Width = 53
        '
        'EasCol
        '
        Me.EasCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        Me.EasCol.DefaultCellStyle = DataGridViewCellStyle10
        Me.EasCol.HeaderText = "Easting"
        Me.EasCol.Name = "EasCol"
        Me.EasCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.EasCol.Width = 48
        '
        'DesCol
        '
        Me.DesCol.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DesCol.DefaultCellStyle = DataGridViewCellStyle20
        Me.DesCol.HeaderText = "Description"
        Me.DesCol.Name = "DesCol"
        Me.DesCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CrvLyo
        '
        Me.CrvLyo.AutoSize = True
        Me.CrvLyo.ColumnCount = 7
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrvLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CrvLyo.Controls.Add(Me.Label10, 0, 0)
        Me.CrvLyo.Controls.Add(Me.CmdLst, 1, 0)
        Me.CrvLyo.Controls.Add(Me.CrvCal, 6, 0)
        Me.CrvLyo.Controls.Add(Me.Label7, 2, 1)
        Me.CrvLyo.Controls.Add(Me.FRD, 3, 1)
        Me.CrvLyo.Controls.Add(Me.Label4, 0, 1)
        Me.CrvLyo.Controls.Add(Me.FCL, 1, 1)
        Me.CrvLyo.Controls.Add(Me.Label8, 0, 2)
        Me.CrvLyo.Controls.Add(Me.FTD, 1, 2)
        Me.CrvLyo.Controls.Add(Me.Label6, 2, 2)
        Me.CrvLyo.Controls.Add(Me.FMO, 3, 2)
        Me.CrvLyo.Controls.Add(Me.Label2, 4, 2)
        Me.CrvLyo.Controls.Add(Me.FDA, 5, 2)
        Me.CrvLyo.Controls.Add(Me.CrvDms, 6, 2)
        Me.CrvLyo.Controls.Add(Me.Label1, 4, 1)
        Me.CrvLyo.Controls.Add(Me.FAL, 5, 1)
        Me.CrvLyo.Controls.Add(Me.Label5, 0, 3)
        Me.CrvLyo.Controls.Add(Me.FED, 1, 3)
        Me.CrvLyo.Controls.Add(Me.Label9, 2, 3)
        Me.CrvLyo.Controls.Add(Me.FBF, 3, 3)
        Me.CrvLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrvLyo.Location = New Point(3, 184)
        Me.CrvLyo.Name = "CrvLyo"
        Me.CrvLyo.RowCount = 4
        Me.CrvLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CrvLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CrvLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CrvLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CrvLyo.Size = New Size(324, 95)
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(10, 5)
        Me.Label10.Margin = New Padding(3, 0, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New Size(43, 13)
        Me.Label10.Text = "Known:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmdLst
        '
        Me.CmdLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrvLyo.SetColumnSpan(Me.CmdLst, 5)
        Me.CmdLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmdLst.FormattingEnabled = True
        Me.CmdLst.Items.AddRange(New Object() {"Bulge, Chord", "Delta, Chord", "Delta, Length", "Delta, Radius", "Delta, Tangent", "Radius, Chord", "Radius, Length", "Radius, Tangent"})
        Me.CmdLst.Location = New Point(56, 1)
        Me.CmdLst.Margin = New Padding(3, 1, 3, 1)
        Me.CmdLst.Name = "CmdLst"
        Me.CmdLst.Size = New Size(240, 21)
        '
        'CrvCal
        '
        Me.CrvCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrvCal.Location = New Point(300, 1)
        Me.CrvCal.Margin = New Padding(1)
        Me.CrvCal.Name = "CrvCal"
        Me.CrvCal.Size = New Size(23, 21)
        Me.CrvCal.Text = "C"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(112, 28)
        Me.Label7.Margin = New Padding(3, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New Size(43, 13)
        Me.Label7.Text = "Radius:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FRD
        '
        Me.FRD.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FRD.Location = New Point(158, 25)
        Me.FRD.Margin = New Padding(3, 2, 3, 2)
        Me.FRD.Name = "FRD"
        Me.FRD.Size = New Size(43, 20)
        Me.FRD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(15, 28)
        Me.Label4.Margin = New Padding(3, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(38, 13)
        Me.Label4.Text = "Chord:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FCL
        '
        Me.FCL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FCL.Location = New Point(56, 25)
        Me.FCL.Margin = New Padding(3, 2, 3, 2)
        Me.FCL.Name = "FCL"
        Me.FCL.Size = New Size(43, 20)
        Me.FCL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(3, 52)
        Me.Label8.Margin = New Padding(3, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New Size(50, 13)
        Me.Label8.Text = "Tangent:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FTD
        '
        Me.FTD.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FTD.Location = New Point(56, 49)
        Me.FTD.Margin = New Padding(3, 2, 3, 2)
        Me.FTD.Name = "FTD"
        Me.FTD.Size = New Size(43, 20)
        Me.FTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(105, 52)
        Me.Label6.Margin = New Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New Size(50, 13)
        Me.Label6.Text = "Ordinate:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FMO
        '
        Me.FMO.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FMO.Location = New Point(158, 49)
        Me.FMO.Margin = New Padding(3, 2, 3, 2)
        Me.FMO.Name = "FMO"
        Me.FMO.Size = New Size(43, 20)
        Me.FMO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(215, 52)
        Me.Label2.Margin = New Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(35, 13)
        Me.Label2.Text = "Delta:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FDA
        '
        Me.FDA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FDA.Location = New Point(253, 49)
        Me.FDA.Margin = New Padding(3, 2, 3, 2)
        Me.FDA.Name = "FDA"
        Me.FDA.Size = New Size(43, 20)
        Me.FDA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CrvDms
        '
        Me.CrvDms.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrvDms.Location = New Point(300, 48)
        Me.CrvDms.Margin = New Padding(1)
        Me.CrvDms.Name = "CrvDms"
        Me.CrvDms.Size = New Size(23, 21)
        Me.CrvDms.Text = "..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(207, 28)
        Me.Label1.Margin = New Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(43, 13)
        Me.Label1.Text = "Length:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FAL
        '
        Me.FAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FAL.Location = New Point(253, 25)
        Me.FAL.Margin = New Padding(3, 2, 3, 2)
        Me.FAL.Name = "FAL"
        Me.FAL.Size = New Size(43, 20)
        Me.FAL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(5, 76)
        Me.Label5.Margin = New Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(48, 13)
        Me.Label5.Text = "External:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FED
        '
        Me.FED.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FED.Location = New Point(56, 73)
        Me.FED.Margin = New Padding(3, 2, 3, 2)
        Me.FED.Name = "FED"
        Me.FED.Size = New Size(43, 20)
        Me.FED.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(118, 76)
        Me.Label9.Margin = New Padding(3, 0, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New Size(37, 13)
        Me.Label9.Text = "Bulge:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FBF
        '
        Me.FBF.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FBF.Location = New Point(158, 73)
        Me.FBF.Margin = New Padding(3, 2, 3, 2)
        Me.FBF.Name = "FBF"
        Me.FBF.Size = New Size(43, 20)
        Me.FBF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CloLyo
        '
        Me.CloLyo.AutoSize = True
        Me.CloLyo.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Outset
        Me.CloLyo.ColumnCount = 6
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CloLyo.Controls.Add(Me.CloDis, 3, 1)
        Me.CloLyo.Controls.Add(Me.CloErr, 3, 0)
        Me.CloLyo.Controls.Add(Me.DisLbl, 2, 0)
        Me.CloLyo.Controls.Add(Me.TotLbl, 2, 1)
        Me.CloLyo.Controls.Add(Me.CloEas, 1, 1)
        Me.CloLyo.Controls.Add(Me.CloNor, 1, 0)
        Me.CloLyo.Controls.Add(Me.EasLbl, 0, 1)
        Me.CloLyo.Controls.Add(Me.AziLbl, 4, 0)
        Me.CloLyo.Controls.Add(Me.CloAzi, 5, 0)
        Me.CloLyo.Controls.Add(Me.RatLbl, 4, 1)
        Me.CloLyo.Controls.Add(Me.CloRat, 5, 1)
        Me.CloLyo.Controls.Add(Me.NorLbl, 0, 0)
        Me.CloLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloLyo.Location = New Point(3, 138)
        Me.CloLyo.Name = "CloLyo"
        Me.CloLyo.RowCount = 2
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.Size = New Size(324, 40)
        '
        'CloDis
        '
        Me.CloDis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloDis.AutoSize = True
        Me.CloDis.Location = New Point(172, 23)
        Me.CloDis.Margin = New Padding(0)
        Me.CloDis.Name = "CloDis"
        Me.CloDis.Size = New Size(10, 13)
        Me.CloDis.Text = "."
        Me.CloDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloErr
        '
        Me.CloErr.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloErr.AutoSize = True
        Me.CloErr.Location = New Point(172, 4)
        Me.CloErr.Margin = New Padding(0)
        Me.CloErr.Name = "CloErr"
        Me.CloErr.Size = New Size(10, 13)
        Me.CloErr.Text = "."
        Me.CloErr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DisLbl
        '
        Me.DisLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DisLbl.AutoSize = True
        Me.DisLbl.Location = New Point(93, 4)
        Me.DisLbl.Margin = New Padding(0, 2, 0, 2)
        Me.DisLbl.Name = "DisLbl"
        Me.DisLbl.Size = New Size(77, 13)
        Me.DisLbl.Text = "Error Distance:"
        Me.DisLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotLbl
        '
        Me.TotLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TotLbl.AutoSize = True
        Me.TotLbl.Location = New Point(91, 23)
        Me.TotLbl.Margin = New Padding(0, 2, 0, 2)
        Me.TotLbl.Name = "TotLbl"
        Me.TotLbl.Size = New Size(79, 13)
        Me.TotLbl.Text = "Total Distance:"
        Me.TotLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloEas
        '
        Me.CloEas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloEas.AutoSize = True
        Me.CloEas.Location = New Point(59, 23)
        Me.CloEas.Margin = New Padding(0)
        Me.CloEas.Name = "CloEas"
        Me.CloEas.Size = New Size(10, 13)
        Me.CloEas.Text = "."
        Me.CloEas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloNor
        '
        Me.CloNor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloNor.AutoSize = True
        Me.CloNor.Location = New Point(59, 4)
        Me.CloNor.Margin = New Padding(0)
        Me.CloNor.Name = "CloNor"
        Me.CloNor.Size = New Size(10, 13)
        Me.CloNor.Text = "."
        Me.CloNor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EasLbl
        '
        Me.EasLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EasLbl.AutoSize = True
        Me.EasLbl.Location = New Point(7, 23)
        Me.EasLbl.Margin = New Padding(0, 2, 0, 2)
        Me.EasLbl.Name = "EasLbl"
        Me.EasLbl.Size = New Size(50, 13)
        Me.EasLbl.Text = "East Diff:"
        Me.EasLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AziLbl
        '
        Me.AziLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AziLbl.AutoSize = True
        Me.AziLbl.Location = New Point(204, 4)
        Me.AziLbl.Margin = New Padding(0, 2, 0, 2)
        Me.AziLbl.Name = "AziLbl"
        Me.AziLbl.Size = New Size(84, 13)
        Me.AziLbl.Text = "Closing Azimuth:"
        Me.AziLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloAzi
        '
        Me.CloAzi.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloAzi.AutoSize = True
        Me.CloAzi.Location = New Point(290, 4)
        Me.CloAzi.Margin = New Padding(0)
        Me.CloAzi.Name = "CloAzi"
        Me.CloAzi.Size = New Size(10, 13)
        Me.CloAzi.Text = "."
        Me.CloAzi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RatLbl
        '
        Me.RatLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RatLbl.AutoSize = True
        Me.RatLbl.Location = New Point(215, 23)
        Me.RatLbl.Margin = New Padding(0, 2, 0, 2)
        Me.RatLbl.Name = "RatLbl"
        Me.RatLbl.Size = New Size(73, 13)
        Me.RatLbl.Text = "Closure Ratio:"
        Me.RatLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloRat
        '
        Me.CloRat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloRat.AutoSize = True
        Me.CloRat.Location = New Point(290, 23)
        Me.CloRat.Margin = New Padding(0)
        Me.CloRat.Name = "CloRat"
        Me.CloRat.Size = New Size(10, 13)
        Me.CloRat.Text = "."
        Me.CloRat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NorLbl
        '
        Me.NorLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NorLbl.AutoSize = True
        Me.NorLbl.Location = New Point(2, 4)
        Me.NorLbl.Margin = New Padding(0, 2, 0, 2)
        Me.NorLbl.Name = "NorLbl"
        Me.NorLbl.Size = New Size(55, 13)
        Me.NorLbl.Text = "North Diff:"
        Me.NorLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesRaw
        '
        Me.DesRaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DesRaw.Font = New Font("Consolas", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.DesRaw.Location = New Point(0, 0)
        Me.DesRaw.Margin = New Padding(0)
        Me.DesRaw.Name = "DesRaw"
        Me.DesRaw.Size = New Size(233, 231)
        Me.DesRaw.Text = ""
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New Point(3, 3)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.LftLyo)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.RgtLyo)
        Me.SplCon.Size = New Size(882, 560)
        Me.SplCon.SplitterDistance = 440
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 1
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.DesBar, 0, 0)
        Me.LftLyo.Controls.Add(Me.TabCon, 0, 1)
        Me.LftLyo.Location = New Point(0, 0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 2
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Size = New Size(241, 282)
        '
        'TabCon
        '
        Me.TabCon.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabCon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabCon.Controls.Add(Me.RawPag)
        Me.TabCon.Controls.Add(Me.ParPag)
        Me.TabCon.Location = New Point(0, 25)
        Me.TabCon.Margin = New Padding(0)
        Me.TabCon.Multiline = True
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New Size(241, 257)
        '
        'RawPag
        '
        Me.RawPag.BackColor = System.Drawing.SystemColors.Control
        Me.RawPag.Controls.Add(Me.DesRaw)
        Me.RawPag.Location = New Point(4, 4)
        Me.RawPag.Margin = New Padding(0)
        Me.RawPag.Name = "RawPag"
        Me.RawPag.Size = New Size(233, 231)
        Me.RawPag.Text = "Raw"
        '
        'ParPag
        '
        Me.ParPag.BackColor = System.Drawing.SystemColors.Control
        Me.ParPag.Controls.Add(Me.DesTxt)
        Me.ParPag.Location = New Point(4, 4)
        Me.ParPag.Margin = New Padding(0)
        Me.ParPag.Name = "ParPag"
        Me.ParPag.Size = New Size(234, 231)
        Me.ParPag.Text = "Parsed"
        '
        'ParLegReader
        '
        Me.ClientSize = New Size(888, 566)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(550, 325)
        Me.Name = "ParLegReader"
        Me.Padding = New Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Legal Reader"
        Me.DesBar.ResumeLayout(False)
        Me.DesBar.PerformLayout()
        Me.RgtLyo.ResumeLayout(False)
        Me.RgtLyo.PerformLayout()
        Me.ResBar.ResumeLayout(False)
        Me.ResBar.PerformLayout()
        Me.CrvLyo.ResumeLayout(False)
        Me.CrvLyo.PerformLayout()
        Me.CloLyo.ResumeLayout(False)
        Me.CloLyo.PerformLayout()
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.RawPag.ResumeLayout(False)
        Me.ParPag.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents DesTxt As System.Windows.Forms.RichTextBox
    Friend WithEvents DesBar As System.Windows.Forms.ToolStrip
    Friend WithEvents DesPas As System.Windows.Forms.ToolStripButton
    Friend WithEvents DesOpn As System.Windows.Forms.ToolStripButton
    Friend WithEvents DesSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrcTxt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResBar As System.Windows.Forms.ToolStrip
    Friend WithEvents PikPnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrwRes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResTbl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents SclDis As System.Windows.Forms.ToolStripButton
    Friend WithEvents DesClr As System.Windows.Forms.ToolStripButton
    Friend WithEvents RgtLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CrvLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FAL As System.Windows.Forms.TextBox
    Friend WithEvents FDA As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CrvDms As System.Windows.Forms.Button
    Friend WithEvents FCL As System.Windows.Forms.TextBox
    Friend WithEvents FED As System.Windows.Forms.TextBox
    Friend WithEvents FMO As System.Windows.Forms.TextBox
    Friend WithEvents FRD As System.Windows.Forms.TextBox
    Friend WithEvents FTD As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmdLst As System.Windows.Forms.ComboBox
    Friend WithEvents CrvCal As System.Windows.Forms.Button
    Friend WithEvents BrgCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BulCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EasCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DesTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DesThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResBro As System.Windows.Forms.ToolStripButton
    Friend WithEvents DesRaw As System.Windows.Forms.RichTextBox
    Friend WithEvents CloLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents NorLbl As Label
    Public WithEvents CloDis As Label
    Public WithEvents CloErr As Label
    Public WithEvents DisLbl As Label
    Public WithEvents TotLbl As Label
    Public WithEvents CloEas As Label
    Public WithEvents CloNor As Label
    Public WithEvents EasLbl As Label
    Public WithEvents AziLbl As Label
    Public WithEvents CloAzi As Label
    Public WithEvents RatLbl As Label
    Public WithEvents CloRat As Label
    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents LftLyo As TableLayoutPanel
    Friend WithEvents TabCon As TabControl
    Friend WithEvents RawPag As TabPage
    Friend WithEvents ParPag As TabPage
    Friend WithEvents FBF As TextBox
    Friend WithEvents Label9 As Label
End Class
