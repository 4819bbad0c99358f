' Designer piece of MapPublish: the InitializeComponent that MapPublish.vb calls. It creates and places
' the 138 controls the other designer pieces declare, as a wizard of six pages (Begin, Geometry, Leaflet,
' Web Page, Google Earth, Finish) whose tabs the Load handler hides.

Partial Class MapPublish
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.HorLin = New System.Windows.Forms.GroupBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrgBak = New System.Windows.Forms.Button()
        Me.PrgFor = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.TabBeg = New System.Windows.Forms.TabPage()
        Me.BegLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BegPan = New System.Windows.Forms.Panel()
        Me.BegLbl = New System.Windows.Forms.Label()
        Me.OutLea = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OutGmp = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GmpLb1 = New System.Windows.Forms.Label()
        Me.GmpKey = New System.Windows.Forms.TextBox()
        Me.GmpBro = New System.Windows.Forms.Button()
        Me.GmpLb2 = New System.Windows.Forms.Label()
        Me.GmpOpt = New System.Windows.Forms.ComboBox()
        Me.OutKml = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ImgPan = New System.Windows.Forms.Panel()
        Me.TabGeo = New System.Windows.Forms.TabPage()
        Me.GeoLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GeoPan = New System.Windows.Forms.Panel()
        Me.GeoLbl = New System.Windows.Forms.Label()
        Me.GeoUsl = New System.Windows.Forms.RadioButton()
        Me.LayBar = New System.Windows.Forms.ToolStrip()
        Me.LayAll = New System.Windows.Forms.ToolStripButton()
        Me.LayNon = New System.Windows.Forms.ToolStripButton()
        Me.GeoLay = New System.Windows.Forms.ListBox()
        Me.GeoUsd = New System.Windows.Forms.RadioButton()
        Me.GeoSel = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GeoEdg = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.FilFlo = New System.Windows.Forms.FlowLayoutPanel()
        Me.GeoFno = New System.Windows.Forms.RadioButton()
        Me.GeoFal = New System.Windows.Forms.RadioButton()
        Me.GeoFpv = New System.Windows.Forms.NumericUpDown()
        Me.GeoFlb = New System.Windows.Forms.Label()
        Me.GeoFda = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.LinWid = New System.Windows.Forms.NumericUpDown()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ColAdj = New System.Windows.Forms.NumericUpDown()
        Me.TabLea = New System.Windows.Forms.TabPage()
        Me.LeaLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LeaPan = New System.Windows.Forms.Panel()
        Me.LeaLbl = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LeaBak = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LeaOvl = New System.Windows.Forms.DataGridView()
        Me.AddTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OvlNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OvlDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.RngLbl = New System.Windows.Forms.Label()
        Me.TabHtm = New System.Windows.Forms.TabPage()
        Me.HtmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HdrLbl = New System.Windows.Forms.Label()
        Me.HdrTxt = New System.Windows.Forms.TextBox()
        Me.HdrHgt = New System.Windows.Forms.NumericUpDown()
        Me.HdrFor = New System.Windows.Forms.Panel()
        Me.HdrBak = New System.Windows.Forms.Panel()
        Me.FtrLbl = New System.Windows.Forms.Label()
        Me.FtrTxt = New System.Windows.Forms.TextBox()
        Me.FtrHgt = New System.Windows.Forms.NumericUpDown()
        Me.FtrFor = New System.Windows.Forms.Panel()
        Me.FtrBak = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IndWid = New System.Windows.Forms.NumericUpDown()
        Me.IndFor = New System.Windows.Forms.Panel()
        Me.IndBak = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.IndZom = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ZomIni = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.FntNam = New System.Windows.Forms.ComboBox()
        Me.FntSiz = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TabKml = New System.Windows.Forms.TabPage()
        Me.KmlLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.KmlPan = New System.Windows.Forms.Panel()
        Me.KmlLbl = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BlkBar = New System.Windows.Forms.ToolStrip()
        Me.KmlOpn = New System.Windows.Forms.ToolStripButton()
        Me.KmlSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.KmlBlk = New System.Windows.Forms.ToolStripButton()
        Me.KmlImg = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.KmlBro = New System.Windows.Forms.ToolStripButton()
        Me.KmlTbl = New System.Windows.Forms.ToolStripButton()
        Me.KmlExl = New System.Windows.Forms.ToolStripButton()
        Me.KmlWrd = New System.Windows.Forms.ToolStripButton()
        Me.KmlGrd = New System.Windows.Forms.DataGridView()
        Me.BlkNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgFil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgScl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImgCol = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.HypFrm = New System.Windows.Forms.GroupBox()
        Me.HypLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.KmlLnk = New System.Windows.Forms.RadioButton()
        Me.KmlEmb = New System.Windows.Forms.RadioButton()
        Me.KmlWlb = New System.Windows.Forms.Label()
        Me.KmlWid = New System.Windows.Forms.TextBox()
        Me.KmlHlb = New System.Windows.Forms.Label()
        Me.KmlHgt = New System.Windows.Forms.TextBox()
        Me.KmlFrm = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.KmlAsc = New System.Windows.Forms.RadioButton()
        Me.KmlZip = New System.Windows.Forms.RadioButton()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.KmlPrp = New System.Windows.Forms.CheckBox()
        Me.KmlNod = New System.Windows.Forms.CheckBox()
        Me.TabFin = New System.Windows.Forms.TabPage()
        Me.FinLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FinPan = New System.Windows.Forms.Panel()
        Me.FinLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.ShoNow = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.FrmLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.HorLin.SuspendLayout()
        Me.TabBeg.SuspendLayout()
        Me.BegLyo.SuspendLayout()
        Me.BegPan.SuspendLayout()
        Me.ImgPan.SuspendLayout()
        Me.TabGeo.SuspendLayout()
        Me.GeoLyo.SuspendLayout()
        Me.GeoPan.SuspendLayout()
        Me.LayBar.SuspendLayout()
        Me.FilFlo.SuspendLayout()
        CType(Me.GeoFpv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinWid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColAdj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabLea.SuspendLayout()
        Me.LeaLyo.SuspendLayout()
        Me.LeaPan.SuspendLayout()
        CType(Me.LeaOvl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHtm.SuspendLayout()
        Me.HtmLyo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.HdrHgt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HdrFor.SuspendLayout()
        Me.HdrBak.SuspendLayout()
        CType(Me.FtrHgt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FtrFor.SuspendLayout()
        Me.FtrBak.SuspendLayout()
        CType(Me.IndWid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IndFor.SuspendLayout()
        Me.IndBak.SuspendLayout()
        Me.TabKml.SuspendLayout()
        Me.KmlLyo.SuspendLayout()
        Me.KmlPan.SuspendLayout()
        Me.BlkBar.SuspendLayout()
        CType(Me.KmlGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HypFrm.SuspendLayout()
        Me.HypLyo.SuspendLayout()
        Me.KmlFrm.SuspendLayout()
        Me.TabFin.SuspendLayout()
        Me.FinLyo.SuspendLayout()
        Me.FinPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 0)
        Me.FrmLyo.Controls.Add(Me.HorLin, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ShoHlp, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrgBak, 2, 2)
        Me.FrmLyo.Controls.Add(Me.PrgFor, 3, 2)
        Me.FrmLyo.Controls.Add(Me.Cancel, 4, 2)
        Me.FrmLyo.ColumnCount = 5
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.SetColumnSpan(Me.TabCon, 5)
        Me.FrmLyo.SetColumnSpan(Me.HorLin, 5)
        '
        'TabCon
        '
        Me.TabCon.Controls.Add(Me.TabBeg)
        Me.TabCon.Controls.Add(Me.TabGeo)
        Me.TabCon.Controls.Add(Me.TabLea)
        Me.TabCon.Controls.Add(Me.TabHtm)
        Me.TabCon.Controls.Add(Me.TabKml)
        Me.TabCon.Controls.Add(Me.TabFin)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Size = New System.Drawing.Size(470, 426)
        Me.TabCon.Name = "TabCon"
        '
        'HorLin
        '
        Me.HorLin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorLin.Size = New System.Drawing.Size(470, 2)
        Me.HorLin.Name = "HorLin"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Text = "Help ..."
        Me.ShoHlp.Name = "ShoHlp"
        '
        'PrgBak
        '
        Me.PrgBak.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrgBak.AutoSize = True
        Me.PrgBak.Enabled = False
        Me.PrgBak.Text = "< Back"
        Me.PrgBak.Name = "PrgBak"
        '
        'PrgFor
        '
        Me.PrgFor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrgFor.AutoSize = True
        Me.PrgFor.Text = "Next >"
        Me.PrgFor.Name = "PrgFor"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Text = "Cancel"
        Me.Cancel.Name = "Cancel"
        '
        'TabBeg
        '
        Me.TabBeg.Controls.Add(Me.BegLyo)
        Me.TabBeg.Padding = New System.Windows.Forms.Padding(3)
        Me.TabBeg.Size = New System.Drawing.Size(462, 400)
        Me.TabBeg.Text = "Begin"
        Me.TabBeg.UseVisualStyleBackColor = True
        Me.TabBeg.Name = "TabBeg"
        '
        'BegLyo
        '
        Me.BegLyo.Controls.Add(Me.BegPan, 0, 0)
        Me.BegLyo.Controls.Add(Me.OutLea, 0, 1)
        Me.BegLyo.Controls.Add(Me.Label11, 0, 2)
        Me.BegLyo.Controls.Add(Me.OutGmp, 0, 3)
        Me.BegLyo.Controls.Add(Me.Label13, 0, 4)
        Me.BegLyo.Controls.Add(Me.GmpLb1, 0, 5)
        Me.BegLyo.Controls.Add(Me.GmpKey, 1, 5)
        Me.BegLyo.Controls.Add(Me.GmpBro, 1, 6)
        Me.BegLyo.Controls.Add(Me.GmpLb2, 0, 7)
        Me.BegLyo.Controls.Add(Me.GmpOpt, 1, 7)
        Me.BegLyo.Controls.Add(Me.OutKml, 0, 8)
        Me.BegLyo.Controls.Add(Me.Label14, 0, 9)
        Me.BegLyo.Controls.Add(Me.ImgPan, 0, 10)
        Me.BegLyo.ColumnCount = 2
        Me.BegLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BegLyo.RowCount = 11
        Me.BegLyo.Name = "BegLyo"
        Me.BegLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.BegLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BegLyo.SetColumnSpan(Me.BegPan, 2)
        Me.BegLyo.SetColumnSpan(Me.OutLea, 2)
        Me.BegLyo.SetColumnSpan(Me.Label11, 2)
        Me.BegLyo.SetColumnSpan(Me.OutGmp, 2)
        Me.BegLyo.SetColumnSpan(Me.Label13, 2)
        Me.BegLyo.SetColumnSpan(Me.OutKml, 2)
        Me.BegLyo.SetColumnSpan(Me.Label14, 2)
        Me.BegLyo.SetColumnSpan(Me.ImgPan, 2)
        '
        'BegPan
        '
        Me.BegPan.Controls.Add(Me.BegLbl)
        Me.BegPan.BackColor = System.Drawing.SystemColors.Window
        Me.BegPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BegPan.Size = New System.Drawing.Size(450, 30)
        Me.BegPan.Name = "BegPan"
        '
        'BegLbl
        '
        Me.BegLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BegLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BegLbl.Text = "Choose the Kind of Map to Publish"
        Me.BegLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BegLbl.Name = "BegLbl"
        '
        'OutLea
        '
        Me.OutLea.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutLea.AutoSize = True
        Me.OutLea.Checked = True
        Me.OutLea.Text = "Leaflet Web Map (HTML)"
        Me.OutLea.Name = "OutLea"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Text = "A web page showing the drawing over Leaflet tile maps."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Name = "Label11"
        '
        'OutGmp
        '
        Me.OutGmp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutGmp.AutoSize = True
        Me.OutGmp.Text = "Google Maps Web Page (HTML)"
        Me.OutGmp.Name = "OutGmp"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Text = "A web page showing the drawing on Google Maps; it needs a Google API key."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Name = "Label13"
        '
        'GmpLb1
        '
        Me.GmpLb1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GmpLb1.AutoSize = True
        Me.GmpLb1.Text = "API Key:"
        Me.GmpLb1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GmpLb1.Name = "GmpLb1"
        '
        'GmpKey
        '
        Me.GmpKey.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GmpKey.Size = New System.Drawing.Size(250, 20)
        Me.GmpKey.Text = ""
        Me.GmpKey.Name = "GmpKey"
        '
        'GmpBro
        '
        Me.GmpBro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GmpBro.AutoSize = True
        Me.GmpBro.Text = "Get a Key ..."
        Me.GmpBro.Name = "GmpBro"
        '
        'GmpLb2
        '
        Me.GmpLb2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GmpLb2.AutoSize = True
        Me.GmpLb2.Text = "Map Type:"
        Me.GmpLb2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.GmpLb2.Name = "GmpLb2"
        '
        'GmpOpt
        '
        Me.GmpOpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GmpOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GmpOpt.FormattingEnabled = True
        Me.GmpOpt.Size = New System.Drawing.Size(250, 21)
        Me.GmpOpt.Name = "GmpOpt"
        Me.GmpOpt.Items.AddRange(New Object() {"ROADMAP (Road Map)", "SATELLITE (Satellite Images)", "HYBRID (Satellite Images With Roads)", "TERRAIN (Terrain Map)"})
        '
        'OutKml
        '
        Me.OutKml.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OutKml.AutoSize = True
        Me.OutKml.Text = "Google Earth File (KML or KMZ)"
        Me.OutKml.Name = "OutKml"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Text = "A KML or KMZ file of the drawing's objects, with block images."
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Name = "Label14"
        '
        'ImgPan
        '
        Me.ImgPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImgPan.Size = New System.Drawing.Size(450, 60)
        Me.ImgPan.Name = "ImgPan"
        '
        'TabGeo
        '
        Me.TabGeo.Controls.Add(Me.GeoLyo)
        Me.TabGeo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGeo.Size = New System.Drawing.Size(462, 400)
        Me.TabGeo.Text = "Geometry"
        Me.TabGeo.UseVisualStyleBackColor = True
        Me.TabGeo.Name = "TabGeo"
        '
        'GeoLyo
        '
        Me.GeoLyo.Controls.Add(Me.GeoPan, 0, 0)
        Me.GeoLyo.Controls.Add(Me.GeoUsl, 0, 1)
        Me.GeoLyo.Controls.Add(Me.LayBar, 0, 2)
        Me.GeoLyo.Controls.Add(Me.GeoLay, 0, 3)
        Me.GeoLyo.Controls.Add(Me.GeoUsd, 0, 4)
        Me.GeoLyo.Controls.Add(Me.GeoSel, 1, 4)
        Me.GeoLyo.Controls.Add(Me.Label21, 0, 5)
        Me.GeoLyo.Controls.Add(Me.GeoEdg, 1, 5)
        Me.GeoLyo.Controls.Add(Me.Label29, 0, 6)
        Me.GeoLyo.Controls.Add(Me.FilFlo, 1, 6)
        Me.GeoLyo.Controls.Add(Me.Label31, 0, 7)
        Me.GeoLyo.Controls.Add(Me.LinWid, 1, 7)
        Me.GeoLyo.Controls.Add(Me.Label32, 0, 8)
        Me.GeoLyo.Controls.Add(Me.ColAdj, 1, 8)
        Me.GeoLyo.ColumnCount = 2
        Me.GeoLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeoLyo.RowCount = 9
        Me.GeoLyo.Name = "GeoLyo"
        Me.GeoLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.GeoLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GeoLyo.SetColumnSpan(Me.GeoPan, 2)
        Me.GeoLyo.SetColumnSpan(Me.GeoUsl, 2)
        Me.GeoLyo.SetColumnSpan(Me.LayBar, 2)
        Me.GeoLyo.SetColumnSpan(Me.GeoLay, 2)
        '
        'GeoPan
        '
        Me.GeoPan.Controls.Add(Me.GeoLbl)
        Me.GeoPan.BackColor = System.Drawing.SystemColors.Window
        Me.GeoPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeoPan.Size = New System.Drawing.Size(450, 30)
        Me.GeoPan.Name = "GeoPan"
        '
        'GeoLbl
        '
        Me.GeoLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeoLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeoLbl.Text = "Choose the Objects to Publish"
        Me.GeoLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GeoLbl.Name = "GeoLbl"
        '
        'GeoUsl
        '
        Me.GeoUsl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoUsl.AutoSize = True
        Me.GeoUsl.Checked = True
        Me.GeoUsl.Text = "Objects on the layers selected below"
        Me.GeoUsl.Name = "GeoUsl"
        '
        'LayBar
        '
        Me.LayBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayAll, Me.LayNon})
        Me.LayBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LayBar.Name = "LayBar"
        '
        'LayAll
        '
        Me.LayAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LayAll.Text = "All"
        Me.LayAll.Name = "LayAll"
        '
        'LayNon
        '
        Me.LayNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LayNon.Text = "None"
        Me.LayNon.Name = "LayNon"
        '
        'GeoLay
        '
        Me.GeoLay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GeoLay.FormattingEnabled = True
        Me.GeoLay.IntegralHeight = False
        Me.GeoLay.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.GeoLay.Size = New System.Drawing.Size(450, 120)
        Me.GeoLay.Name = "GeoLay"
        '
        'GeoUsd
        '
        Me.GeoUsd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoUsd.AutoSize = True
        Me.GeoUsd.Text = "Objects selected in the drawing"
        Me.GeoUsd.Name = "GeoUsd"
        '
        'GeoSel
        '
        Me.GeoSel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoSel.AutoSize = True
        Me.GeoSel.Enabled = False
        Me.GeoSel.Text = "Select <"
        Me.GeoSel.Name = "GeoSel"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label21.AutoSize = True
        Me.Label21.Text = "Edges:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label21.Name = "Label21"
        '
        'GeoEdg
        '
        Me.GeoEdg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoEdg.AutoSize = True
        Me.GeoEdg.Text = "Draw polygon outlines"
        Me.GeoEdg.Name = "GeoEdg"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label29.AutoSize = True
        Me.Label29.Text = "Fill:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label29.Name = "Label29"
        '
        'FilFlo
        '
        Me.FilFlo.Controls.Add(Me.GeoFno)
        Me.FilFlo.Controls.Add(Me.GeoFal)
        Me.FilFlo.Controls.Add(Me.GeoFpv)
        Me.FilFlo.Controls.Add(Me.GeoFlb)
        Me.FilFlo.Controls.Add(Me.GeoFda)
        Me.FilFlo.AutoSize = True
        Me.FilFlo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFlo.Size = New System.Drawing.Size(350, 26)
        Me.FilFlo.Name = "FilFlo"
        '
        'GeoFno
        '
        Me.GeoFno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoFno.AutoSize = True
        Me.GeoFno.Checked = True
        Me.GeoFno.Text = "None"
        Me.GeoFno.Name = "GeoFno"
        '
        'GeoFal
        '
        Me.GeoFal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoFal.AutoSize = True
        Me.GeoFal.Text = "All at"
        Me.GeoFal.Name = "GeoFal"
        '
        'GeoFpv
        '
        Me.GeoFpv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GeoFpv.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.GeoFpv.Size = New System.Drawing.Size(50, 20)
        Me.GeoFpv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GeoFpv.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.GeoFpv.Name = "GeoFpv"
        '
        'GeoFlb
        '
        Me.GeoFlb.AutoSize = True
        Me.GeoFlb.Margin = New System.Windows.Forms.Padding(0, 6, 3, 0)
        Me.GeoFlb.Text = "% Opacity"
        Me.GeoFlb.Name = "GeoFlb"
        '
        'GeoFda
        '
        Me.GeoFda.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GeoFda.AutoSize = True
        Me.GeoFda.Text = "From object data (A,R,G,B)"
        Me.GeoFda.Name = "GeoFda"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label31.AutoSize = True
        Me.Label31.Text = "Line Width:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label31.Name = "Label31"
        '
        'LinWid
        '
        Me.LinWid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinWid.DecimalPlaces = 1
        Me.LinWid.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.LinWid.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.LinWid.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.LinWid.Size = New System.Drawing.Size(60, 20)
        Me.LinWid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LinWid.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.LinWid.Name = "LinWid"
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label32.AutoSize = True
        Me.Label32.Text = "Color Adjust:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label32.Name = "Label32"
        '
        'ColAdj
        '
        Me.ColAdj.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ColAdj.DecimalPlaces = 1
        Me.ColAdj.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ColAdj.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ColAdj.Size = New System.Drawing.Size(60, 20)
        Me.ColAdj.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColAdj.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ColAdj.Name = "ColAdj"
        '
        'TabLea
        '
        Me.TabLea.Controls.Add(Me.LeaLyo)
        Me.TabLea.Padding = New System.Windows.Forms.Padding(3)
        Me.TabLea.Size = New System.Drawing.Size(462, 400)
        Me.TabLea.Text = "Leaflet"
        Me.TabLea.UseVisualStyleBackColor = True
        Me.TabLea.Name = "TabLea"
        '
        'LeaLyo
        '
        Me.LeaLyo.Controls.Add(Me.LeaPan, 0, 0)
        Me.LeaLyo.Controls.Add(Me.Label26, 0, 1)
        Me.LeaLyo.Controls.Add(Me.LeaBak, 1, 1)
        Me.LeaLyo.Controls.Add(Me.Label27, 0, 2)
        Me.LeaLyo.Controls.Add(Me.LeaOvl, 0, 3)
        Me.LeaLyo.Controls.Add(Me.Label28, 0, 4)
        Me.LeaLyo.Controls.Add(Me.RngLbl, 1, 4)
        Me.LeaLyo.ColumnCount = 2
        Me.LeaLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaLyo.RowCount = 5
        Me.LeaLyo.Name = "LeaLyo"
        Me.LeaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.LeaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LeaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.LeaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LeaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LeaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LeaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LeaLyo.SetColumnSpan(Me.LeaPan, 2)
        Me.LeaLyo.SetColumnSpan(Me.Label27, 2)
        Me.LeaLyo.SetColumnSpan(Me.LeaOvl, 2)
        '
        'LeaPan
        '
        Me.LeaPan.Controls.Add(Me.LeaLbl)
        Me.LeaPan.BackColor = System.Drawing.SystemColors.Window
        Me.LeaPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaPan.Size = New System.Drawing.Size(450, 30)
        Me.LeaPan.Name = "LeaPan"
        '
        'LeaLbl
        '
        Me.LeaLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LeaLbl.Text = "Choose the Background Maps"
        Me.LeaLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LeaLbl.Name = "LeaLbl"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label26.AutoSize = True
        Me.Label26.Text = "Base Map:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label26.Name = "Label26"
        '
        'LeaBak
        '
        Me.LeaBak.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LeaBak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LeaBak.FormattingEnabled = True
        Me.LeaBak.Size = New System.Drawing.Size(250, 21)
        Me.LeaBak.Name = "LeaBak"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.Label27.Text = "Overlay Maps:"
        Me.Label27.Name = "Label27"
        '
        'LeaOvl
        '
        Me.LeaOvl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AddTog, Me.OvlNam, Me.OvlDes})
        Me.LeaOvl.AllowUserToAddRows = False
        Me.LeaOvl.AllowUserToDeleteRows = False
        Me.LeaOvl.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.LeaOvl.BackgroundColor = System.Drawing.SystemColors.Window
        Me.LeaOvl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LeaOvl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeaOvl.MultiSelect = False
        Me.LeaOvl.RowHeadersVisible = False
        Me.LeaOvl.Size = New System.Drawing.Size(300, 150)
        Me.LeaOvl.Name = "LeaOvl"
        '
        'AddTog
        '
        Me.AddTog.FillWeight = 10.0!
        Me.AddTog.HeaderText = "Add"
        Me.AddTog.Name = "AddTog"
        '
        'OvlNam
        '
        Me.OvlNam.FillWeight = 35.0!
        Me.OvlNam.HeaderText = "Overlay"
        Me.OvlNam.ReadOnly = True
        Me.OvlNam.Name = "OvlNam"
        '
        'OvlDes
        '
        Me.OvlDes.FillWeight = 55.0!
        Me.OvlDes.HeaderText = "Description"
        Me.OvlDes.ReadOnly = True
        Me.OvlDes.Name = "OvlDes"
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label28.AutoSize = True
        Me.Label28.Text = "Zoom Range:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label28.Name = "Label28"
        '
        'RngLbl
        '
        Me.RngLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RngLbl.AutoSize = True
        Me.RngLbl.Text = "1-19"
        Me.RngLbl.Name = "RngLbl"
        '
        'TabHtm
        '
        Me.TabHtm.Controls.Add(Me.HtmLyo)
        Me.TabHtm.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHtm.Size = New System.Drawing.Size(462, 400)
        Me.TabHtm.Text = "Web Page"
        Me.TabHtm.UseVisualStyleBackColor = True
        Me.TabHtm.Name = "TabHtm"
        '
        'HtmLyo
        '
        Me.HtmLyo.Controls.Add(Me.Panel1, 0, 0)
        Me.HtmLyo.Controls.Add(Me.Label4, 1, 1)
        Me.HtmLyo.Controls.Add(Me.Label7, 2, 1)
        Me.HtmLyo.Controls.Add(Me.Label8, 3, 1)
        Me.HtmLyo.Controls.Add(Me.Label10, 4, 1)
        Me.HtmLyo.Controls.Add(Me.HdrLbl, 0, 2)
        Me.HtmLyo.Controls.Add(Me.HdrTxt, 1, 2)
        Me.HtmLyo.Controls.Add(Me.HdrHgt, 2, 2)
        Me.HtmLyo.Controls.Add(Me.HdrFor, 3, 2)
        Me.HtmLyo.Controls.Add(Me.HdrBak, 4, 2)
        Me.HtmLyo.Controls.Add(Me.FtrLbl, 0, 3)
        Me.HtmLyo.Controls.Add(Me.FtrTxt, 1, 3)
        Me.HtmLyo.Controls.Add(Me.FtrHgt, 2, 3)
        Me.HtmLyo.Controls.Add(Me.FtrFor, 3, 3)
        Me.HtmLyo.Controls.Add(Me.FtrBak, 4, 3)
        Me.HtmLyo.Controls.Add(Me.Label5, 0, 4)
        Me.HtmLyo.Controls.Add(Me.Label6, 1, 4)
        Me.HtmLyo.Controls.Add(Me.IndWid, 2, 4)
        Me.HtmLyo.Controls.Add(Me.IndFor, 3, 4)
        Me.HtmLyo.Controls.Add(Me.IndBak, 4, 4)
        Me.HtmLyo.Controls.Add(Me.Label12, 0, 5)
        Me.HtmLyo.Controls.Add(Me.IndZom, 1, 5)
        Me.HtmLyo.Controls.Add(Me.Label15, 0, 6)
        Me.HtmLyo.Controls.Add(Me.ZomIni, 1, 6)
        Me.HtmLyo.Controls.Add(Me.Label16, 0, 7)
        Me.HtmLyo.Controls.Add(Me.FntNam, 1, 7)
        Me.HtmLyo.Controls.Add(Me.FntSiz, 2, 7)
        Me.HtmLyo.Controls.Add(Me.Label17, 0, 8)
        Me.HtmLyo.ColumnCount = 5
        Me.HtmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HtmLyo.RowCount = 10
        Me.HtmLyo.Name = "HtmLyo"
        Me.HtmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HtmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HtmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HtmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HtmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HtmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HtmLyo.SetColumnSpan(Me.Panel1, 5)
        Me.HtmLyo.SetColumnSpan(Me.FntSiz, 3)
        Me.HtmLyo.SetColumnSpan(Me.Label17, 5)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Size = New System.Drawing.Size(450, 30)
        Me.Panel1.Name = "Panel1"
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Text = "Lay Out the Web Page"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Name = "Label9"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label4.AutoSize = True
        Me.Label4.Text = "Text (HTML)"
        Me.Label4.Name = "Label4"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label7.AutoSize = True
        Me.Label7.Text = "Height"
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label8.AutoSize = True
        Me.Label8.Text = "Text"
        Me.Label8.Name = "Label8"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label10.AutoSize = True
        Me.Label10.Text = "Back"
        Me.Label10.Name = "Label10"
        '
        'HdrLbl
        '
        Me.HdrLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HdrLbl.AutoSize = True
        Me.HdrLbl.Text = "Header:"
        Me.HdrLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HdrLbl.Name = "HdrLbl"
        '
        'HdrTxt
        '
        Me.HdrTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HdrTxt.Size = New System.Drawing.Size(200, 20)
        Me.HdrTxt.Text = ""
        Me.HdrTxt.Name = "HdrTxt"
        '
        'HdrHgt
        '
        Me.HdrHgt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HdrHgt.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.HdrHgt.Size = New System.Drawing.Size(60, 20)
        Me.HdrHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HdrHgt.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.HdrHgt.Name = "HdrHgt"
        '
        'HdrFor
        '
        Me.HdrFor.BackColor = System.Drawing.Color.White
        Me.HdrFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HdrFor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HdrFor.Size = New System.Drawing.Size(23, 20)
        Me.HdrFor.Name = "HdrFor"
        '
        'HdrBak
        '
        Me.HdrBak.BackColor = System.Drawing.Color.Navy
        Me.HdrBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HdrBak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HdrBak.Size = New System.Drawing.Size(23, 20)
        Me.HdrBak.Name = "HdrBak"
        '
        'FtrLbl
        '
        Me.FtrLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FtrLbl.AutoSize = True
        Me.FtrLbl.Text = "Footer:"
        Me.FtrLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FtrLbl.Name = "FtrLbl"
        '
        'FtrTxt
        '
        Me.FtrTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FtrTxt.Size = New System.Drawing.Size(200, 20)
        Me.FtrTxt.Text = ""
        Me.FtrTxt.Name = "FtrTxt"
        '
        'FtrHgt
        '
        Me.FtrHgt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FtrHgt.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.FtrHgt.Size = New System.Drawing.Size(60, 20)
        Me.FtrHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.FtrHgt.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.FtrHgt.Name = "FtrHgt"
        '
        'FtrFor
        '
        Me.FtrFor.BackColor = System.Drawing.Color.White
        Me.FtrFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtrFor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FtrFor.Size = New System.Drawing.Size(23, 20)
        Me.FtrFor.Name = "FtrFor"
        '
        'FtrBak
        '
        Me.FtrBak.BackColor = System.Drawing.Color.Navy
        Me.FtrBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FtrBak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FtrBak.Size = New System.Drawing.Size(23, 20)
        Me.FtrBak.Name = "FtrBak"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Text = "Index:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "Feature list beside the map, width in percent"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Name = "Label6"
        '
        'IndWid
        '
        Me.IndWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IndWid.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.IndWid.Size = New System.Drawing.Size(60, 20)
        Me.IndWid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IndWid.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.IndWid.Name = "IndWid"
        '
        'IndFor
        '
        Me.IndFor.BackColor = System.Drawing.Color.Black
        Me.IndFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IndFor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IndFor.Size = New System.Drawing.Size(23, 20)
        Me.IndFor.Name = "IndFor"
        '
        'IndBak
        '
        Me.IndBak.BackColor = System.Drawing.Color.White
        Me.IndBak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IndBak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IndBak.Size = New System.Drawing.Size(23, 20)
        Me.IndBak.Name = "IndBak"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Text = "Index Zoom:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label12.Name = "Label12"
        '
        'IndZom
        '
        Me.IndZom.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IndZom.FormattingEnabled = True
        Me.IndZom.Size = New System.Drawing.Size(60, 21)
        Me.IndZom.Name = "IndZom"
        Me.IndZom.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.Label15.Text = "Initial Zoom:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label15.Name = "Label15"
        '
        'ZomIni
        '
        Me.ZomIni.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ZomIni.FormattingEnabled = True
        Me.ZomIni.Size = New System.Drawing.Size(60, 21)
        Me.ZomIni.Name = "ZomIni"
        Me.ZomIni.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label16.AutoSize = True
        Me.Label16.Text = "Font:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label16.Name = "Label16"
        '
        'FntNam
        '
        Me.FntNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntNam.FormattingEnabled = True
        Me.FntNam.Size = New System.Drawing.Size(200, 21)
        Me.FntNam.Name = "FntNam"
        '
        'FntSiz
        '
        Me.FntSiz.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FntSiz.FormattingEnabled = True
        Me.FntSiz.Size = New System.Drawing.Size(60, 21)
        Me.FntSiz.Name = "FntSiz"
        Me.FntSiz.Items.AddRange(New Object() {"8pt", "9pt", "10pt", "11pt", "12pt", "14pt", "16pt", "18pt"})
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.Text = "Header and footer text may hold HTML and {FileName} or {LongDate}; click a color to change it."
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.Name = "Label17"
        '
        'TabKml
        '
        Me.TabKml.Controls.Add(Me.KmlLyo)
        Me.TabKml.Padding = New System.Windows.Forms.Padding(3)
        Me.TabKml.Size = New System.Drawing.Size(462, 400)
        Me.TabKml.Text = "Google Earth"
        Me.TabKml.UseVisualStyleBackColor = True
        Me.TabKml.Name = "TabKml"
        '
        'KmlLyo
        '
        Me.KmlLyo.Controls.Add(Me.KmlPan, 0, 0)
        Me.KmlLyo.Controls.Add(Me.Label20, 0, 1)
        Me.KmlLyo.Controls.Add(Me.BlkBar, 0, 2)
        Me.KmlLyo.Controls.Add(Me.KmlGrd, 0, 3)
        Me.KmlLyo.Controls.Add(Me.HypFrm, 0, 4)
        Me.KmlLyo.Controls.Add(Me.KmlFrm, 1, 4)
        Me.KmlLyo.ColumnCount = 2
        Me.KmlLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KmlLyo.RowCount = 5
        Me.KmlLyo.Name = "KmlLyo"
        Me.KmlLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.KmlLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.KmlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.KmlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.KmlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.KmlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.KmlLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.KmlLyo.SetColumnSpan(Me.KmlPan, 2)
        Me.KmlLyo.SetColumnSpan(Me.Label20, 2)
        Me.KmlLyo.SetColumnSpan(Me.BlkBar, 2)
        Me.KmlLyo.SetColumnSpan(Me.KmlGrd, 2)
        '
        'KmlPan
        '
        Me.KmlPan.Controls.Add(Me.KmlLbl)
        Me.KmlPan.BackColor = System.Drawing.SystemColors.Window
        Me.KmlPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KmlPan.Size = New System.Drawing.Size(450, 30)
        Me.KmlPan.Name = "KmlPan"
        '
        'KmlLbl
        '
        Me.KmlLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KmlLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KmlLbl.Text = "Set Up the Google Earth File"
        Me.KmlLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.KmlLbl.Name = "KmlLbl"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label20.AutoSize = True
        Me.Label20.Text = "Blocks Shown as Images:"
        Me.Label20.Name = "Label20"
        '
        'BlkBar
        '
        Me.BlkBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KmlOpn, Me.KmlSav, Me.SepOne, Me.KmlBlk, Me.KmlImg, Me.SepTwo, Me.KmlBro, Me.KmlTbl, Me.KmlExl, Me.KmlWrd})
        Me.BlkBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BlkBar.Name = "BlkBar"
        '
        'KmlOpn
        '
        Me.KmlOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlOpn.Text = "Open"
        Me.KmlOpn.Name = "KmlOpn"
        '
        'KmlSav
        '
        Me.KmlSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlSav.Text = "Save"
        Me.KmlSav.Name = "KmlSav"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        '
        'KmlBlk
        '
        Me.KmlBlk.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlBlk.Text = "Block"
        Me.KmlBlk.Name = "KmlBlk"
        '
        'KmlImg
        '
        Me.KmlImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlImg.Text = "Image"
        Me.KmlImg.Name = "KmlImg"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        '
        'KmlBro
        '
        Me.KmlBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlBro.Text = "Browser"
        Me.KmlBro.Name = "KmlBro"
        '
        'KmlTbl
        '
        Me.KmlTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlTbl.Text = "Table"
        Me.KmlTbl.Name = "KmlTbl"
        '
        'KmlExl
        '
        Me.KmlExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlExl.Text = "Excel"
        Me.KmlExl.Name = "KmlExl"
        '
        'KmlWrd
        '
        Me.KmlWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KmlWrd.Text = "Word"
        Me.KmlWrd.Name = "KmlWrd"
        '
        'KmlGrd
        '
        Me.KmlGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BlkNam, Me.ImgFil, Me.ImgScl, Me.ImgCol})
        Me.KmlGrd.AllowUserToAddRows = True
        Me.KmlGrd.AllowUserToDeleteRows = False
        Me.KmlGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.KmlGrd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.KmlGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KmlGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KmlGrd.RowHeadersVisible = False
        Me.KmlGrd.Size = New System.Drawing.Size(300, 150)
        Me.KmlGrd.Name = "KmlGrd"
        '
        'BlkNam
        '
        Me.BlkNam.FillWeight = 30.0!
        Me.BlkNam.HeaderText = "Block"
        Me.BlkNam.Name = "BlkNam"
        '
        'ImgFil
        '
        Me.ImgFil.FillWeight = 45.0!
        Me.ImgFil.HeaderText = "Image File"
        Me.ImgFil.Name = "ImgFil"
        '
        'ImgScl
        '
        Me.ImgScl.FillWeight = 12.0!
        Me.ImgScl.HeaderText = "Scale"
        Me.ImgScl.Name = "ImgScl"
        '
        'ImgCol
        '
        Me.ImgCol.FillWeight = 13.0!
        Me.ImgCol.HeaderText = "Tint"
        Me.ImgCol.Name = "ImgCol"
        '
        'HypFrm
        '
        Me.HypFrm.Controls.Add(Me.HypLyo)
        Me.HypFrm.AutoSize = True
        Me.HypFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HypFrm.Text = "Hyperlinked Images"
        Me.HypFrm.Name = "HypFrm"
        '
        'HypLyo
        '
        Me.HypLyo.Controls.Add(Me.KmlLnk, 0, 0)
        Me.HypLyo.Controls.Add(Me.KmlEmb, 1, 0)
        Me.HypLyo.Controls.Add(Me.KmlWlb, 2, 0)
        Me.HypLyo.Controls.Add(Me.KmlWid, 3, 0)
        Me.HypLyo.Controls.Add(Me.KmlHlb, 4, 0)
        Me.HypLyo.Controls.Add(Me.KmlHgt, 5, 0)
        Me.HypLyo.AutoSize = True
        Me.HypLyo.ColumnCount = 6
        Me.HypLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.HypLyo.RowCount = 1
        Me.HypLyo.Name = "HypLyo"
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.HypLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.HypLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'KmlLnk
        '
        Me.KmlLnk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KmlLnk.AutoSize = True
        Me.KmlLnk.Checked = True
        Me.KmlLnk.Text = "Link"
        Me.KmlLnk.Name = "KmlLnk"
        '
        'KmlEmb
        '
        Me.KmlEmb.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.KmlEmb.AutoSize = True
        Me.KmlEmb.Text = "Embed"
        Me.KmlEmb.Name = "KmlEmb"
        '
        'KmlWlb
        '
        Me.KmlWlb.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KmlWlb.AutoSize = True
        Me.KmlWlb.Enabled = False
        Me.KmlWlb.Text = "W:"
        Me.KmlWlb.Name = "KmlWlb"
        '
        'KmlWid
        '
        Me.KmlWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KmlWid.Enabled = False
        Me.KmlWid.Size = New System.Drawing.Size(50, 20)
        Me.KmlWid.Text = "640"
        Me.KmlWid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.KmlWid.Name = "KmlWid"
        '
        'KmlHlb
        '
        Me.KmlHlb.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KmlHlb.AutoSize = True
        Me.KmlHlb.Enabled = False
        Me.KmlHlb.Text = "H:"
        Me.KmlHlb.Name = "KmlHlb"
        '
        'KmlHgt
        '
        Me.KmlHgt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KmlHgt.Enabled = False
        Me.KmlHgt.Size = New System.Drawing.Size(50, 20)
        Me.KmlHgt.Text = "480"
        Me.KmlHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.KmlHgt.Name = "KmlHgt"
        '
        'KmlFrm
        '
        Me.KmlFrm.Controls.Add(Me.Label33)
        Me.KmlFrm.Controls.Add(Me.KmlAsc)
        Me.KmlFrm.Controls.Add(Me.KmlZip)
        Me.KmlFrm.Controls.Add(Me.Label34)
        Me.KmlFrm.Controls.Add(Me.KmlPrp)
        Me.KmlFrm.Controls.Add(Me.KmlNod)
        Me.KmlFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KmlFrm.Size = New System.Drawing.Size(225, 70)
        Me.KmlFrm.Text = "File"
        Me.KmlFrm.Name = "KmlFrm"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 20)
        Me.Label33.Text = "Format:"
        Me.Label33.Name = "Label33"
        '
        'KmlAsc
        '
        Me.KmlAsc.AutoSize = True
        Me.KmlAsc.Checked = True
        Me.KmlAsc.Location = New System.Drawing.Point(64, 18)
        Me.KmlAsc.Text = "KML"
        Me.KmlAsc.Name = "KmlAsc"
        '
        'KmlZip
        '
        Me.KmlZip.AutoSize = True
        Me.KmlZip.Location = New System.Drawing.Point(130, 18)
        Me.KmlZip.Text = "KMZ"
        Me.KmlZip.Name = "KmlZip"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 45)
        Me.Label34.Text = "Include:"
        Me.Label34.Name = "Label34"
        '
        'KmlPrp
        '
        Me.KmlPrp.AutoSize = True
        Me.KmlPrp.Checked = True
        Me.KmlPrp.Location = New System.Drawing.Point(64, 43)
        Me.KmlPrp.Text = "Properties"
        Me.KmlPrp.Name = "KmlPrp"
        '
        'KmlNod
        '
        Me.KmlNod.AutoSize = True
        Me.KmlNod.Location = New System.Drawing.Point(150, 43)
        Me.KmlNod.Text = "Nodes"
        Me.KmlNod.Name = "KmlNod"
        '
        'TabFin
        '
        Me.TabFin.Controls.Add(Me.FinLyo)
        Me.TabFin.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFin.Size = New System.Drawing.Size(462, 400)
        Me.TabFin.Text = "Finish"
        Me.TabFin.UseVisualStyleBackColor = True
        Me.TabFin.Name = "TabFin"
        '
        'FinLyo
        '
        Me.FinLyo.Controls.Add(Me.FinPan, 0, 0)
        Me.FinLyo.Controls.Add(Me.Label1, 0, 1)
        Me.FinLyo.Controls.Add(Me.FilNam, 1, 1)
        Me.FinLyo.Controls.Add(Me.FilSel, 2, 1)
        Me.FinLyo.Controls.Add(Me.ShoNow, 1, 2)
        Me.FinLyo.Controls.Add(Me.Label2, 1, 3)
        Me.FinLyo.Controls.Add(Me.Label22, 1, 4)
        Me.FinLyo.Controls.Add(Me.Label23, 1, 5)
        Me.FinLyo.ColumnCount = 3
        Me.FinLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FinLyo.RowCount = 7
        Me.FinLyo.Name = "FinLyo"
        Me.FinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FinLyo.SetColumnSpan(Me.FinPan, 3)
        Me.FinLyo.SetColumnSpan(Me.Label2, 2)
        Me.FinLyo.SetColumnSpan(Me.Label22, 2)
        Me.FinLyo.SetColumnSpan(Me.Label23, 2)
        Me.FinLyo.SetColumnSpan(Me.ShoNow, 2)
        '
        'FinPan
        '
        Me.FinPan.Controls.Add(Me.FinLbl)
        Me.FinPan.BackColor = System.Drawing.SystemColors.Window
        Me.FinPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FinPan.Size = New System.Drawing.Size(450, 30)
        Me.FinPan.Name = "FinPan"
        '
        'FinLbl
        '
        Me.FinLbl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FinLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FinLbl.Text = "Write the Published Map"
        Me.FinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FinLbl.Name = "FinLbl"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Text = "Output File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label1.Name = "Label1"
        '
        'FilNam
        '
        Me.FilNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilNam.Size = New System.Drawing.Size(300, 20)
        Me.FilNam.Text = ""
        Me.FilNam.Name = "FilNam"
        '
        'FilSel
        '
        Me.FilSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilSel.AutoSize = True
        Me.FilSel.Text = "..."
        Me.FilSel.Name = "FilSel"
        '
        'ShoNow
        '
        Me.ShoNow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ShoNow.AutoSize = True
        Me.ShoNow.Checked = True
        Me.ShoNow.Text = "Open the file when it is written"
        Me.ShoNow.Name = "ShoNow"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "Press Finish to write the file."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Name = "Label2"
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Text = "Positions are taken from the drawing's coordinate system to longitude and latitude."
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label22.Name = "Label22"
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Text = "Objects without a position in that system are left out."
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label23.Name = "Label23"
        '
        'MapPublish
        '
        Me.AcceptButton = Me.PrgFor
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(484, 481)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 520)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "MapPublish"
        Me.Text = "Map Publish"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.TabCon.ResumeLayout(False)
        Me.HorLin.ResumeLayout(False)
        Me.HorLin.PerformLayout()
        Me.TabBeg.ResumeLayout(False)
        Me.TabBeg.PerformLayout()
        Me.BegLyo.ResumeLayout(False)
        Me.BegLyo.PerformLayout()
        Me.BegPan.ResumeLayout(False)
        Me.BegPan.PerformLayout()
        Me.ImgPan.ResumeLayout(False)
        Me.ImgPan.PerformLayout()
        Me.TabGeo.ResumeLayout(False)
        Me.TabGeo.PerformLayout()
        Me.GeoLyo.ResumeLayout(False)
        Me.GeoLyo.PerformLayout()
        Me.GeoPan.ResumeLayout(False)
        Me.GeoPan.PerformLayout()
        Me.LayBar.ResumeLayout(False)
        Me.LayBar.PerformLayout()
        Me.FilFlo.ResumeLayout(False)
        Me.FilFlo.PerformLayout()
        CType(Me.GeoFpv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinWid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColAdj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabLea.ResumeLayout(False)
        Me.TabLea.PerformLayout()
        Me.LeaLyo.ResumeLayout(False)
        Me.LeaLyo.PerformLayout()
        Me.LeaPan.ResumeLayout(False)
        Me.LeaPan.PerformLayout()
        CType(Me.LeaOvl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHtm.ResumeLayout(False)
        Me.TabHtm.PerformLayout()
        Me.HtmLyo.ResumeLayout(False)
        Me.HtmLyo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.HdrHgt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HdrFor.ResumeLayout(False)
        Me.HdrFor.PerformLayout()
        Me.HdrBak.ResumeLayout(False)
        Me.HdrBak.PerformLayout()
        CType(Me.FtrHgt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FtrFor.ResumeLayout(False)
        Me.FtrFor.PerformLayout()
        Me.FtrBak.ResumeLayout(False)
        Me.FtrBak.PerformLayout()
        CType(Me.IndWid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndFor.ResumeLayout(False)
        Me.IndFor.PerformLayout()
        Me.IndBak.ResumeLayout(False)
        Me.IndBak.PerformLayout()
        Me.TabKml.ResumeLayout(False)
        Me.TabKml.PerformLayout()
        Me.KmlLyo.ResumeLayout(False)
        Me.KmlLyo.PerformLayout()
        Me.KmlPan.ResumeLayout(False)
        Me.KmlPan.PerformLayout()
        Me.BlkBar.ResumeLayout(False)
        Me.BlkBar.PerformLayout()
        CType(Me.KmlGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HypFrm.ResumeLayout(False)
        Me.HypFrm.PerformLayout()
        Me.HypLyo.ResumeLayout(False)
        Me.HypLyo.PerformLayout()
        Me.KmlFrm.ResumeLayout(False)
        Me.KmlFrm.PerformLayout()
        Me.TabFin.ResumeLayout(False)
        Me.TabFin.PerformLayout()
        Me.FinLyo.ResumeLayout(False)
        Me.FinLyo.PerformLayout()
        Me.FinPan.ResumeLayout(False)
        Me.FinPan.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
