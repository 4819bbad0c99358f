<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenDmsConv
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TopLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DmsLon = New System.Windows.Forms.TextBox()
        Me.DmsOne = New System.Windows.Forms.Label()
        Me.DmsRes = New System.Windows.Forms.Label()
        Me.DmsLat = New System.Windows.Forms.TextBox()
        Me.DmsTwo = New System.Windows.Forms.Label()
        Me.DmsDeg = New System.Windows.Forms.Label()
        Me.DmsMin = New System.Windows.Forms.Label()
        Me.DmsSec = New System.Windows.Forms.Label()
        Me.DmsLad = New System.Windows.Forms.NumericUpDown()
        Me.DmsLod = New System.Windows.Forms.NumericUpDown()
        Me.DmsLam = New System.Windows.Forms.NumericUpDown()
        Me.DmsLom = New System.Windows.Forms.NumericUpDown()
        Me.DmsLas = New System.Windows.Forms.NumericUpDown()
        Me.DmsLos = New System.Windows.Forms.NumericUpDown()
        Me.DmsOpt = New System.Windows.Forms.ComboBox()
        Me.DmsCpy = New System.Windows.Forms.Button()
        Me.DmsPst = New System.Windows.Forms.Button()
        Me.DmsHlp = New System.Windows.Forms.Button()
        Me.DmsCnv = New System.Windows.Forms.Button()
        Me.BotLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DecLon = New System.Windows.Forms.TextBox()
        Me.DecOne = New System.Windows.Forms.Label()
        Me.DecTwo = New System.Windows.Forms.Label()
        Me.DecLat = New System.Windows.Forms.TextBox()
        Me.DecRes = New System.Windows.Forms.Label()
        Me.DecDec = New System.Windows.Forms.Label()
        Me.DecLad = New System.Windows.Forms.NumericUpDown()
        Me.DecLod = New System.Windows.Forms.NumericUpDown()
        Me.DecOpt = New System.Windows.Forms.ComboBox()
        Me.DecCpy = New System.Windows.Forms.Button()
        Me.DecPst = New System.Windows.Forms.Button()
        Me.DecHlp = New System.Windows.Forms.Button()
        Me.DecCnv = New System.Windows.Forms.Button()
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.DmsPag = New System.Windows.Forms.TabPage()
        Me.DecPag = New System.Windows.Forms.TabPage()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TopLyo.SuspendLayout()
        Me.BotLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.DmsPag.SuspendLayout()
        Me.DecPag.SuspendLayout()
        Me.SuspendLayout()
        '
        'TopLyo
        '
        Me.TopLyo.AutoSize = True
        Me.TopLyo.ColumnCount = 9
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.5!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.5!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TopLyo.Controls.Add(Me.DmsLon, 5, 2)
        Me.TopLyo.Controls.Add(Me.DmsOne, 0, 1)
        Me.TopLyo.Controls.Add(Me.DmsRes, 5, 0)
        Me.TopLyo.Controls.Add(Me.DmsLat, 5, 1)
        Me.TopLyo.Controls.Add(Me.DmsTwo, 0, 2)
        Me.TopLyo.Controls.Add(Me.DmsDeg, 1, 0)
        Me.TopLyo.Controls.Add(Me.DmsMin, 2, 0)
        Me.TopLyo.Controls.Add(Me.DmsSec, 3, 0)
        Me.TopLyo.Controls.Add(Me.DmsLad, 1, 1)
        Me.TopLyo.Controls.Add(Me.DmsLod, 1, 2)
        Me.TopLyo.Controls.Add(Me.DmsLam, 2, 1)
        Me.TopLyo.Controls.Add(Me.DmsLom, 2, 2)
        Me.TopLyo.Controls.Add(Me.DmsLas, 3, 1)
        Me.TopLyo.Controls.Add(Me.DmsLos, 3, 2)
        Me.TopLyo.Controls.Add(Me.DmsOpt, 6, 1)
        Me.TopLyo.Controls.Add(Me.DmsCpy, 6, 2)
        Me.TopLyo.Controls.Add(Me.DmsPst, 7, 2)
        Me.TopLyo.Controls.Add(Me.DmsHlp, 8, 2)
        Me.TopLyo.Controls.Add(Me.DmsCnv, 4, 1)
        Me.TopLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLyo.Location = New System.Drawing.Point(3, 3)
        Me.TopLyo.Name = "TopLyo"
        Me.TopLyo.RowCount = 4
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.Size = New System.Drawing.Size(516, 78)
        '
        'DmsLon
        '
        Me.DmsLon.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLon.Location = New System.Drawing.Point(318, 43)
        Me.DmsLon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLon.Name = "DmsLon"
        Me.DmsLon.ReadOnly = True
        Me.DmsLon.Size = New System.Drawing.Size(94, 20)
        Me.DmsLon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsOne
        '
        Me.DmsOne.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DmsOne.AutoSize = True
        Me.DmsOne.Location = New System.Drawing.Point(12, 19)
        Me.DmsOne.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsOne.Name = "DmsOne"
        Me.DmsOne.Size = New System.Drawing.Size(48, 13)
        Me.DmsOne.Text = "Latitude:"
        Me.DmsOne.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DmsRes
        '
        Me.DmsRes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DmsRes.AutoSize = True
        Me.DmsRes.Location = New System.Drawing.Point(336, 0)
        Me.DmsRes.Name = "DmsRes"
        Me.DmsRes.Size = New System.Drawing.Size(57, 13)
        Me.DmsRes.Text = "RESULTS"
        Me.DmsRes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DmsLat
        '
        Me.DmsLat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLat.Location = New System.Drawing.Point(318, 15)
        Me.DmsLat.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLat.Name = "DmsLat"
        Me.DmsLat.ReadOnly = True
        Me.DmsLat.Size = New System.Drawing.Size(94, 20)
        Me.DmsLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsTwo
        '
        Me.DmsTwo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DmsTwo.AutoSize = True
        Me.DmsTwo.Location = New System.Drawing.Point(3, 46)
        Me.DmsTwo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsTwo.Name = "DmsTwo"
        Me.DmsTwo.Size = New System.Drawing.Size(57, 13)
        Me.DmsTwo.Text = "Longitude:"
        Me.DmsTwo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DmsDeg
        '
        Me.DmsDeg.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DmsDeg.AutoSize = True
        Me.DmsDeg.Location = New System.Drawing.Point(78, 0)
        Me.DmsDeg.Name = "DmsDeg"
        Me.DmsDeg.Size = New System.Drawing.Size(30, 13)
        Me.DmsDeg.Text = "DEG"
        Me.DmsDeg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DmsMin
        '
        Me.DmsMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DmsMin.AutoSize = True
        Me.DmsMin.Location = New System.Drawing.Point(141, 0)
        Me.DmsMin.Name = "DmsMin"
        Me.DmsMin.Size = New System.Drawing.Size(27, 13)
        Me.DmsMin.Text = "MIN"
        Me.DmsMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DmsSec
        '
        Me.DmsSec.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DmsSec.AutoSize = True
        Me.DmsSec.Location = New System.Drawing.Point(221, 0)
        Me.DmsSec.Name = "DmsSec"
        Me.DmsSec.Size = New System.Drawing.Size(28, 13)
        Me.DmsSec.Text = "SEC"
        Me.DmsSec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DmsLad
        '
        Me.DmsLad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLad.Location = New System.Drawing.Point(66, 15)
        Me.DmsLad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLad.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.DmsLad.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.DmsLad.Name = "DmsLad"
        Me.DmsLad.Size = New System.Drawing.Size(55, 20)
        Me.DmsLad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsLod
        '
        Me.DmsLod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLod.Location = New System.Drawing.Point(66, 43)
        Me.DmsLod.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLod.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.DmsLod.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.DmsLod.Name = "DmsLod"
        Me.DmsLod.Size = New System.Drawing.Size(55, 20)
        Me.DmsLod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsLam
        '
        Me.DmsLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLam.Location = New System.Drawing.Point(127, 15)
        Me.DmsLam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLam.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.DmsLam.Name = "DmsLam"
        Me.DmsLam.Size = New System.Drawing.Size(55, 20)
        Me.DmsLam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsLom
        '
        Me.DmsLom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLom.Location = New System.Drawing.Point(127, 43)
        Me.DmsLom.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLom.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.DmsLom.Name = "DmsLom"
        Me.DmsLom.Size = New System.Drawing.Size(55, 20)
        Me.DmsLom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsLas
        '
        Me.DmsLas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLas.DecimalPlaces = 8
        Me.DmsLas.Location = New System.Drawing.Point(188, 15)
        Me.DmsLas.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLas.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.DmsLas.Name = "DmsLas"
        Me.DmsLas.Size = New System.Drawing.Size(94, 20)
        Me.DmsLas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsLos
        '
        Me.DmsLos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsLos.DecimalPlaces = 8
        Me.DmsLos.Location = New System.Drawing.Point(188, 43)
        Me.DmsLos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsLos.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.DmsLos.Name = "DmsLos"
        Me.DmsLos.Size = New System.Drawing.Size(94, 20)
        Me.DmsLos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DmsOpt
        '
        Me.DmsOpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopLyo.SetColumnSpan(Me.DmsOpt, 3)
        Me.DmsOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DmsOpt.FormattingEnabled = True
        Me.DmsOpt.Items.AddRange(New Object() {"Lat,Lon", "Lon,Lat", "Lat(CR)Lon", "Lon(CR)Lat"})
        Me.DmsOpt.Location = New System.Drawing.Point(418, 15)
        Me.DmsOpt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DmsOpt.Name = "DmsOpt"
        Me.DmsOpt.Size = New System.Drawing.Size(95, 21)
        Me.TooTip.SetToolTip(Me.DmsOpt, "Format")
        '
        'DmsCpy
        '
        Me.DmsCpy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsCpy.AutoSize = True
        Me.DmsCpy.Image = My.Resources.Resources.COPY_DK
        Me.DmsCpy.Location = New System.Drawing.Point(415, 41)
        Me.DmsCpy.Margin = New System.Windows.Forms.Padding(0)
        Me.DmsCpy.Name = "DmsCpy"
        Me.DmsCpy.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DmsCpy.Size = New System.Drawing.Size(33, 24)
        Me.DmsCpy.Tag = "COPY"
        Me.DmsCpy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DmsCpy, "Copy to Clipboard")
        '
        'DmsPst
        '
        Me.DmsPst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsPst.AutoSize = True
        Me.DmsPst.Image = My.Resources.Resources.PASTE_DK
        Me.DmsPst.Location = New System.Drawing.Point(448, 41)
        Me.DmsPst.Margin = New System.Windows.Forms.Padding(0)
        Me.DmsPst.Name = "DmsPst"
        Me.DmsPst.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DmsPst.Size = New System.Drawing.Size(33, 24)
        Me.DmsPst.Tag = "PASTE"
        Me.DmsPst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DmsPst, "Paste Command")
        '
        'DmsHlp
        '
        Me.DmsHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsHlp.AutoSize = True
        Me.DmsHlp.Image = My.Resources.Resources.HELP_DK
        Me.DmsHlp.Location = New System.Drawing.Point(481, 41)
        Me.DmsHlp.Margin = New System.Windows.Forms.Padding(0)
        Me.DmsHlp.Name = "DmsHlp"
        Me.DmsHlp.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DmsHlp.Size = New System.Drawing.Size(35, 24)
        Me.DmsHlp.Tag = "HELP"
        Me.DmsHlp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DmsHlp, "Show Help")
        '
        'DmsCnv
        '
        Me.DmsCnv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DmsCnv.Location = New System.Drawing.Point(288, 16)
        Me.DmsCnv.Name = "DmsCnv"
        Me.TopLyo.SetRowSpan(Me.DmsCnv, 2)
        Me.DmsCnv.Size = New System.Drawing.Size(24, 49)
        Me.DmsCnv.Text = "C"
        '
        'BotLyo
        '
        Me.BotLyo.AutoSize = True
        Me.BotLyo.ColumnCount = 7
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.BotLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.BotLyo.Controls.Add(Me.DecLon, 3, 2)
        Me.BotLyo.Controls.Add(Me.DecOne, 0, 1)
        Me.BotLyo.Controls.Add(Me.DecTwo, 0, 2)
        Me.BotLyo.Controls.Add(Me.DecLat, 3, 1)
        Me.BotLyo.Controls.Add(Me.DecRes, 3, 0)
        Me.BotLyo.Controls.Add(Me.DecDec, 1, 0)
        Me.BotLyo.Controls.Add(Me.DecLad, 1, 1)
        Me.BotLyo.Controls.Add(Me.DecLod, 1, 2)
        Me.BotLyo.Controls.Add(Me.DecOpt, 4, 1)
        Me.BotLyo.Controls.Add(Me.DecCpy, 4, 2)
        Me.BotLyo.Controls.Add(Me.DecPst, 5, 2)
        Me.BotLyo.Controls.Add(Me.DecHlp, 6, 2)
        Me.BotLyo.Controls.Add(Me.DecCnv, 2, 1)
        Me.BotLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BotLyo.Location = New System.Drawing.Point(3, 3)
        Me.BotLyo.Name = "BotLyo"
        Me.BotLyo.RowCount = 4
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BotLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BotLyo.Size = New System.Drawing.Size(516, 267)
        '
        'DecLon
        '
        Me.DecLon.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecLon.Location = New System.Drawing.Point(323, 41)
        Me.DecLon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecLon.Name = "DecLon"
        Me.DecLon.ReadOnly = True
        Me.DecLon.Size = New System.Drawing.Size(94, 20)
        Me.DecLon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DecOne
        '
        Me.DecOne.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DecOne.AutoSize = True
        Me.DecOne.Location = New System.Drawing.Point(12, 19)
        Me.DecOne.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecOne.Name = "DecOne"
        Me.DecOne.Size = New System.Drawing.Size(48, 13)
        Me.DecOne.Text = "Latitude:"
        Me.DecOne.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DecTwo
        '
        Me.DecTwo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DecTwo.AutoSize = True
        Me.DecTwo.Location = New System.Drawing.Point(3, 44)
        Me.DecTwo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecTwo.Name = "DecTwo"
        Me.DecTwo.Size = New System.Drawing.Size(57, 13)
        Me.DecTwo.Text = "Longitude:"
        Me.DecTwo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DecLat
        '
        Me.DecLat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecLat.Location = New System.Drawing.Point(323, 15)
        Me.DecLat.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecLat.Name = "DecLat"
        Me.DecLat.ReadOnly = True
        Me.DecLat.Size = New System.Drawing.Size(94, 20)
        Me.DecLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DecRes
        '
        Me.DecRes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DecRes.AutoSize = True
        Me.DecRes.Location = New System.Drawing.Point(341, 0)
        Me.DecRes.Name = "DecRes"
        Me.DecRes.Size = New System.Drawing.Size(57, 13)
        Me.DecRes.Text = "RESULTS"
        Me.DecRes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DecDec
        '
        Me.DecDec.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DecDec.AutoSize = True
        Me.DecDec.Location = New System.Drawing.Point(149, 0)
        Me.DecDec.Name = "DecDec"
        Me.DecDec.Size = New System.Drawing.Size(54, 13)
        Me.DecDec.Text = "DECIMAL"
        Me.DecDec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DecLad
        '
        Me.DecLad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecLad.AutoSize = True
        Me.DecLad.DecimalPlaces = 8
        Me.DecLad.Location = New System.Drawing.Point(66, 15)
        Me.DecLad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecLad.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.DecLad.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
        Me.DecLad.Name = "DecLad"
        Me.DecLad.Size = New System.Drawing.Size(221, 20)
        Me.DecLad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DecLod
        '
        Me.DecLod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecLod.AutoSize = True
        Me.DecLod.DecimalPlaces = 8
        Me.DecLod.Location = New System.Drawing.Point(66, 41)
        Me.DecLod.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecLod.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.DecLod.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.DecLod.Name = "DecLod"
        Me.DecLod.Size = New System.Drawing.Size(221, 20)
        Me.DecLod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DecOpt
        '
        Me.DecOpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BotLyo.SetColumnSpan(Me.DecOpt, 3)
        Me.DecOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DecOpt.FormattingEnabled = True
        Me.DecOpt.Items.AddRange(New Object() {"Lat,Lon", "Lon,Lat", "Lat�Lon", "Lon�Lat"})
        Me.DecOpt.Location = New System.Drawing.Point(423, 15)
        Me.DecOpt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DecOpt.Name = "DecOpt"
        Me.DecOpt.Size = New System.Drawing.Size(90, 21)
        Me.TooTip.SetToolTip(Me.DecOpt, "Format")
        '
        'DecCpy
        '
        Me.DecCpy.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecCpy.AutoSize = True
        Me.DecCpy.Image = My.Resources.Resources.COPY_DK
        Me.DecCpy.Location = New System.Drawing.Point(421, 39)
        Me.DecCpy.Margin = New System.Windows.Forms.Padding(1)
        Me.DecCpy.Name = "DecCpy"
        Me.DecCpy.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DecCpy.Size = New System.Drawing.Size(30, 24)
        Me.DecCpy.Tag = "COPY"
        Me.DecCpy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DecCpy, "Copy to Clipboard")
        '
        'DecPst
        '
        Me.DecPst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecPst.AutoSize = True
        Me.DecPst.Image = My.Resources.Resources.PASTE_DK
        Me.DecPst.Location = New System.Drawing.Point(453, 39)
        Me.DecPst.Margin = New System.Windows.Forms.Padding(1)
        Me.DecPst.Name = "DecPst"
        Me.DecPst.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DecPst.Size = New System.Drawing.Size(30, 24)
        Me.DecPst.Tag = "PASTE"
        Me.DecPst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DecPst, "Paste Command")
        '
        'DecHlp
        '
        Me.DecHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecHlp.AutoSize = True
        Me.DecHlp.Image = My.Resources.Resources.HELP_DK
        Me.DecHlp.Location = New System.Drawing.Point(485, 39)
        Me.DecHlp.Margin = New System.Windows.Forms.Padding(1)
        Me.DecHlp.Name = "DecHlp"
        Me.DecHlp.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.DecHlp.Size = New System.Drawing.Size(30, 24)
        Me.DecHlp.Tag = "HELP"
        Me.DecHlp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TooTip.SetToolTip(Me.DecHlp, "Show Help")
        '
        'DecCnv
        '
        Me.DecCnv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecCnv.Location = New System.Drawing.Point(293, 16)
        Me.DecCnv.Name = "DecCnv"
        Me.BotLyo.SetRowSpan(Me.DecCnv, 2)
        Me.DecCnv.Size = New System.Drawing.Size(24, 45)
        Me.DecCnv.Text = "C"
        '
        'TabCon
        '
        Me.TabCon.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TabCon.Controls.Add(Me.DmsPag)
        Me.TabCon.Controls.Add(Me.DecPag)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(0, 0)
        Me.TabCon.Margin = New System.Windows.Forms.Padding(0)
        Me.TabCon.Multiline = True
        Me.TabCon.Name = "TabCon"
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(549, 92)
        '
        'DmsPag
        '
        Me.DmsPag.BackColor = System.Drawing.SystemColors.Control
        Me.DmsPag.Controls.Add(Me.TopLyo)
        Me.DmsPag.Location = New System.Drawing.Point(4, 4)
        Me.DmsPag.Name = "DmsPag"
        Me.DmsPag.Padding = New System.Windows.Forms.Padding(3)
        Me.DmsPag.Size = New System.Drawing.Size(522, 84)
        Me.DmsPag.Text = "DMS"
        '
        'DecPag
        '
        Me.DecPag.BackColor = System.Drawing.SystemColors.Control
        Me.DecPag.Controls.Add(Me.BotLyo)
        Me.DecPag.Location = New System.Drawing.Point(4, 4)
        Me.DecPag.Name = "DecPag"
        Me.DecPag.Padding = New System.Windows.Forms.Padding(3)
        Me.DecPag.Size = New System.Drawing.Size(522, 273)
        Me.DecPag.Text = "DEC"
        '
        'GenDmsConv
        '
        Me.Controls.Add(Me.TabCon)
        Me.Name = "GenDmsConv"
        Me.Size = New System.Drawing.Size(549, 92)
        Me.TopLyo.ResumeLayout(False)
        Me.TopLyo.PerformLayout()
        Me.BotLyo.ResumeLayout(False)
        Me.BotLyo.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.DmsPag.ResumeLayout(False)
        Me.DmsPag.PerformLayout()
        Me.DecPag.ResumeLayout(False)
        Me.DecPag.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TopLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DmsLon As System.Windows.Forms.TextBox
    Friend WithEvents DmsOne As System.Windows.Forms.Label
    Friend WithEvents DmsRes As System.Windows.Forms.Label
    Friend WithEvents DmsLat As System.Windows.Forms.TextBox
    Friend WithEvents DmsTwo As System.Windows.Forms.Label
    Friend WithEvents DmsDeg As System.Windows.Forms.Label
    Friend WithEvents DmsMin As System.Windows.Forms.Label
    Friend WithEvents DmsSec As System.Windows.Forms.Label
    Friend WithEvents DmsCpy As System.Windows.Forms.Button
    Friend WithEvents DmsLad As System.Windows.Forms.NumericUpDown
    Friend WithEvents DmsLod As System.Windows.Forms.NumericUpDown
    Friend WithEvents DmsLam As System.Windows.Forms.NumericUpDown
    Friend WithEvents DmsLom As System.Windows.Forms.NumericUpDown
    Friend WithEvents DmsLas As System.Windows.Forms.NumericUpDown
    Friend WithEvents DmsLos As System.Windows.Forms.NumericUpDown
    Friend WithEvents BotLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DecLon As System.Windows.Forms.TextBox
    Friend WithEvents DecOne As System.Windows.Forms.Label
    Friend WithEvents DecTwo As System.Windows.Forms.Label
    Friend WithEvents DecLat As System.Windows.Forms.TextBox
    Friend WithEvents DecRes As System.Windows.Forms.Label
    Friend WithEvents DecDec As System.Windows.Forms.Label
    Friend WithEvents DecLad As System.Windows.Forms.NumericUpDown
    Friend WithEvents DecLod As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabCon As System.Windows.Forms.TabControl
    Friend WithEvents DmsPag As System.Windows.Forms.TabPage
    Friend WithEvents DecPag As System.Windows.Forms.TabPage
    Friend WithEvents DmsPst As System.Windows.Forms.Button
    Friend WithEvents DmsOpt As System.Windows.Forms.ComboBox
    Friend WithEvents DmsHlp As System.Windows.Forms.Button
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Friend WithEvents DecOpt As System.Windows.Forms.ComboBox
    Friend WithEvents DecCpy As System.Windows.Forms.Button
    Friend WithEvents DecPst As System.Windows.Forms.Button
    Friend WithEvents DecHlp As System.Windows.Forms.Button
    Friend WithEvents DmsCnv As System.Windows.Forms.Button
    Friend WithEvents DecCnv As System.Windows.Forms.Button
End Class
