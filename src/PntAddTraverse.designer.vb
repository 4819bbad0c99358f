Partial Class PntAddTraverse
    Inherits System.Windows.Forms.Form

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
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PntAddTraverse))
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabPag = New DotNetSupp.TabControlX()
        Me.TabEdt = New System.Windows.Forms.TabPage()
        Me.TrvFrm = New System.Windows.Forms.GroupBox()
        Me.WrkPan = New System.Windows.Forms.Panel()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.RecTog = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.OccPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShtCod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AngTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BakPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HorAng = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerAng = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SlpDis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InsHgt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RodHgt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoPnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RawNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RawEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RawElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BalElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EdtBar = New System.Windows.Forms.ToolStrip()
        Me.CalCrd = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrOpn = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoCom = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.RowAdd = New System.Windows.Forms.ToolStripButton()
        Me.RowIns = New System.Windows.Forms.ToolStripButton()
        Me.RowDel = New System.Windows.Forms.ToolStripButton()
        Me.RowMup = New System.Windows.Forms.ToolStripButton()
        Me.RowMdn = New System.Windows.Forms.ToolStripButton()
        Me.SepFou = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCut = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrPst = New System.Windows.Forms.ToolStripButton()
        Me.SepFiv = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.SepSix = New System.Windows.Forms.ToolStripSeparator()
        Me.ColMnu = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ColBsp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColVer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColRod = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColSe1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColNor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColEas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColElv = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColDes = New System.Windows.Forms.ToolStripMenuItem()
        Me.SepSev = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.TabClo = New System.Windows.Forms.TabPage()
        Me.CmpFrm = New System.Windows.Forms.GroupBox()
        Me.CmpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmpFor = New System.Windows.Forms.TextBox()
        Me.CmpNum = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.EndFrm = New System.Windows.Forms.GroupBox()
        Me.EndLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EndFor = New System.Windows.Forms.TextBox()
        Me.EndNum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CloCal = New System.Windows.Forms.Button()
        Me.BalFrm = New System.Windows.Forms.GroupBox()
        Me.BalCom = New System.Windows.Forms.RadioButton()
        Me.BalTrn = New System.Windows.Forms.RadioButton()
        Me.BalCrn = New System.Windows.Forms.RadioButton()
        Me.AngBal = New System.Windows.Forms.CheckBox()
        Me.ElvBal = New System.Windows.Forms.CheckBox()
        Me.BalNon = New System.Windows.Forms.RadioButton()
        Me.TrnSid = New System.Windows.Forms.CheckBox()
        Me.PrcBal = New System.Windows.Forms.Button()
        Me.CloFrm = New System.Windows.Forms.GroupBox()
        Me.CloLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CloAng = New System.Windows.Forms.Label()
        Me.CloRat = New System.Windows.Forms.Label()
        Me.CloDis = New System.Windows.Forms.Label()
        Me.CloErr = New System.Windows.Forms.Label()
        Me.CloAzi = New System.Windows.Forms.Label()
        Me.CloEas = New System.Windows.Forms.Label()
        Me.CloNor = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CloElv = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.BegFrm = New System.Windows.Forms.GroupBox()
        Me.BegLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BegBak = New System.Windows.Forms.TextBox()
        Me.BegNum = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LupFrm = New System.Windows.Forms.GroupBox()
        Me.CloGrd = New System.Windows.Forms.DataGridView()
        Me.CloLpt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CloBar = New System.Windows.Forms.ToolStrip()
        Me.CloLup = New System.Windows.Forms.ToolStripButton()
        Me.CloAdd = New System.Windows.Forms.ToolStripButton()
        Me.CloDel = New System.Windows.Forms.ToolStripButton()
        Me.CloIns = New System.Windows.Forms.ToolStripButton()
        Me.CloClr = New System.Windows.Forms.ToolStripButton()
        Me.TabPlt = New System.Windows.Forms.TabPage()
        Me.StaFrm = New System.Windows.Forms.GroupBox()
        Me.StaLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ActPrc = New System.Windows.Forms.Label()
        Me.LinPro = New System.Windows.Forms.ProgressBar()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PntPro = New System.Windows.Forms.ProgressBar()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PltTrp = New System.Windows.Forms.CheckBox()
        Me.PltSl2 = New System.Windows.Forms.ComboBox()
        Me.PltSl1 = New System.Windows.Forms.ComboBox()
        Me.PltSsl = New System.Windows.Forms.CheckBox()
        Me.PltSp1 = New System.Windows.Forms.ComboBox()
        Me.PltSsp = New System.Windows.Forms.CheckBox()
        Me.PltTl2 = New System.Windows.Forms.ComboBox()
        Me.PltTl1 = New System.Windows.Forms.ComboBox()
        Me.PltTrl = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PltTp1 = New System.Windows.Forms.ComboBox()
        Me.PltBeg = New System.Windows.Forms.Button()
        Me.TabSet = New System.Windows.Forms.TabPage()
        Me.SetLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.AutRow = New System.Windows.Forms.CheckBox()
        Me.DisScl = New System.Windows.Forms.TextBox()
        Me.PrcEnt = New System.Windows.Forms.CheckBox()
        Me.TabPag.SuspendLayout()
        Me.TabEdt.SuspendLayout()
        Me.TrvFrm.SuspendLayout()
        Me.WrkPan.SuspendLayout()
        Me.EdtBar.SuspendLayout()
        Me.TabClo.SuspendLayout()
        Me.CmpFrm.SuspendLayout()
        Me.CmpLyo.SuspendLayout()
        Me.EndFrm.SuspendLayout()
        Me.EndLyo.SuspendLayout()
        Me.BalFrm.SuspendLayout()
        Me.CloFrm.SuspendLayout()
        Me.CloLyo.SuspendLayout()
        Me.BegFrm.SuspendLayout()
        Me.BegLyo.SuspendLayout()
        Me.LupFrm.SuspendLayout()
        Me.CloBar.SuspendLayout()
        Me.TabPlt.SuspendLayout()
        Me.StaFrm.SuspendLayout()
        Me.StaLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.TabSet.SuspendLayout()
        Me.SetLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPag
        '
        Me.TabPag.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabPag.Controls.Add(Me.TabEdt)
        Me.TabPag.Controls.Add(Me.TabClo)
        Me.TabPag.Controls.Add(Me.TabPlt)
        Me.TabPag.Controls.Add(Me.TabSet)
        Me.TabPag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPag.Location = New System.Drawing.Point(3, 3)
        Me.TabPag.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPag.Name = "TabPag"
        Me.TabPag.Padding = New System.Drawing.Point(3, 3)
        Me.TabPag.SelectedIndex = 0
        Me.TabPag.Size = New System.Drawing.Size(784, 464)
        '
        'TabEdt
        '
        Me.TabEdt.Controls.Add(Me.TrvFrm)
        Me.TabEdt.Location = New System.Drawing.Point(4, 4)
        Me.TabEdt.Margin = New System.Windows.Forms.Padding(0)
        Me.TabEdt.Name = "TabEdt"
        Me.TabEdt.Size = New System.Drawing.Size(776, 435)
        Me.TabEdt.Text = "Editor"
        '
        'TrvFrm
        '
        Me.TrvFrm.BackColor = System.Drawing.SystemColors.Control
        Me.TrvFrm.Controls.Add(Me.WrkPan)
        Me.TrvFrm.Controls.Add(Me.EdtBar)
        Me.TrvFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrvFrm.Location = New System.Drawing.Point(0, 0)
        Me.TrvFrm.Margin = New System.Windows.Forms.Padding(0)
        Me.TrvFrm.Name = "TrvFrm"
        Me.TrvFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.TrvFrm.Size = New System.Drawing.Size(776, 435)
        Me.TrvFrm.Text = "Raw Data"
        '
        'WrkPan
        '
        Me.WrkPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WrkPan.Controls.Add(Me.WrkGrd)
        Me.WrkPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkPan.Location = New System.Drawing.Point(6, 42)
        Me.WrkPan.Name = "WrkPan"
        Me.WrkPan.Size = New System.Drawing.Size(764, 387)
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RecTog, Me.OccPnt, Me.ShtCod, Me.AngTyp, Me.BakPnt, Me.HorAng, Me.VerAng, Me.SlpDis, Me.InsHgt, Me.RodHgt, Me.StoPnt, Me.RawNor, Me.RawEas, Me.RawElv, Me.BalNor, Me.BalEas, Me.BalElv, Me.PntDes})
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.EnableHeadersVisualStyles = False
        Me.WrkGrd.Location = New System.Drawing.Point(0, 0)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 25
        Me.WrkGrd.Size = New System.Drawing.Size(760, 383)
        '
        'RecTog
        '
        Me.RecTog.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RecTog.FillWeight = 3.928934!
        Me.RecTog.HeaderText = "*"
        Me.RecTog.MinimumWidth = 6
        Me.RecTog.Name = "RecTog"
        Me.RecTog.Width = 21
        '
        'OccPnt
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.OccPnt.DefaultCellStyle = DataGridViewCellStyle2
        Me.OccPnt.FillWeight = 7.94102!
        Me.OccPnt.HeaderText = "Occupy Point"
        Me.OccPnt.Name = "OccPnt"
        '
        'ShtCod
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ShtCod.DefaultCellStyle = DataGridViewCellStyle3
        Me.ShtCod.FillWeight = 5.955765!
        Me.ShtCod.HeaderText = "Shot Code"
        Me.ShtCod.Name = "ShtCod"
        '
        'AngTyp
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.AngTyp.DefaultCellStyle = DataGridViewCellStyle4
        Me.AngTyp.FillWeight = 5.955765!
        Me.AngTyp.HeaderText = "Angle Type"
        Me.AngTyp.Name = "AngTyp"
        '
        'BakPnt
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BakPnt.DefaultCellStyle = DataGridViewCellStyle5
        Me.BakPnt.FillWeight = 7.94102!
        Me.BakPnt.HeaderText = "Back Sight"
        Me.BakPnt.Name = "BakPnt"
        '
        'HorAng
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.HorAng.DefaultCellStyle = DataGridViewCellStyle6
        Me.HorAng.FillWeight = 9.926275!
        Me.HorAng.HeaderText = "Horz Angle"
        Me.HorAng.Name = "HorAng"
        '
        'VerAng
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.VerAng.DefaultCellStyle = DataGridViewCellStyle7
        Me.VerAng.FillWeight = 9.926275!
        Me.VerAng.HeaderText = "Vert Angle"
        Me.VerAng.Name = "VerAng"
        '
        'SlpDis
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.SlpDis.DefaultCellStyle = DataGridViewCellStyle8
        Me.SlpDis.FillWeight = 7.94102!
        Me.SlpDis.HeaderText = "Slope Dist"
        Me.SlpDis.Name = "SlpDis"
        '
        'InsHgt
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.InsHgt.DefaultCellStyle = DataGridViewCellStyle9
        Me.InsHgt.FillWeight = 4.963138!
        Me.InsHgt.HeaderText = "Ins Hgt"
        Me.InsHgt.Name = "InsHgt"
        '
        'RodHgt
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        Me.RodHgt.DefaultCellStyle = DataGridViewCellStyle10
        Me.RodHgt.FillWeight = 4.963138!
        Me.RodHgt.HeaderText = "Rod Hgt"
        Me.RodHgt.Name = "RodHgt"
        '
        'StoPnt
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.StoPnt.DefaultCellStyle = DataGridViewCellStyle11
        Me.StoPnt.FillWeight = 7.94102!
        Me.StoPnt.HeaderText = "Store Point"
        Me.StoPnt.Name = "StoPnt"
        '
        'RawNor
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "F3"
        Me.RawNor.DefaultCellStyle = DataGridViewCellStyle12
        Me.RawNor.FillWeight = 11.91153!
        Me.RawNor.HeaderText = "Raw North"
        Me.RawNor.Name = "RawNor"
        '
        'RawEas
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "F3"
        Me.RawEas.DefaultCellStyle = DataGridViewCellStyle13
        Me.RawEas.FillWeight = 11.91153!
        Me.RawEas.HeaderText = "Raw East"
        Me.RawEas.Name = "RawEas"
        '
        'RawElv
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "F3"
        Me.RawElv.DefaultCellStyle = DataGridViewCellStyle14
        Me.RawElv.FillWeight = 7.94102!
        Me.RawElv.HeaderText = "Raw Elev"
        Me.RawElv.Name = "RawElv"
        '
        'BalNor
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "F3"
        Me.BalNor.DefaultCellStyle = DataGridViewCellStyle15
        Me.BalNor.HeaderText = "Bal North"
        Me.BalNor.Name = "BalNor"
        Me.BalNor.Visible = False
        '
        'BalEas
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "F3"
        Me.BalEas.DefaultCellStyle = DataGridViewCellStyle16
        Me.BalEas.HeaderText = "Bal East"
        Me.BalEas.Name = "BalEas"
        Me.BalEas.Visible = False
        '
        'BalElv
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "F2"
        Me.BalElv.DefaultCellStyle = DataGridViewCellStyle17
        Me.BalElv.HeaderText = "Bal Elev"
        Me.BalElv.Name = "BalElv"
        Me.BalElv.Visible = False
        '
        'PntDes
        '
        Me.PntDes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PntDes.FillWeight = 19.85255!
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        '
        'EdtBar
        '
        Me.EdtBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.EdtBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CalCrd, Me.SepOne, Me.TbrNew, Me.TbrOpn, Me.TbrSav, Me.TbrPrt, Me.SepTwo, Me.ShoCom, Me.SepThr, Me.RowAdd, Me.RowIns, Me.RowDel, Me.RowMup, Me.RowMdn, Me.SepFou, Me.TbrCut, Me.TbrCpy, Me.TbrPst, Me.SepFiv, Me.TbrTbl, Me.TbrExl, Me.TbrWrd, Me.SepSix, Me.ColMnu, Me.SepSev, Me.TbrHlp})
        Me.EdtBar.Location = New System.Drawing.Point(6, 16)
        Me.EdtBar.Name = "EdtBar"
        Me.EdtBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.EdtBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.EdtBar.Size = New System.Drawing.Size(764, 26)
        '
        'CalCrd
        '
        Me.CalCrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CalCrd.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.CalCrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CalCrd.Name = "CalCrd"
        Me.CalCrd.Size = New System.Drawing.Size(23, 20)
        Me.CalCrd.Tag = "COG"
        Me.CalCrd.Text = "Calculate Coordinates"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 20)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "New"
        '
        'TbrOpn
        '
        Me.TbrOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrOpn.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.TbrOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrOpn.Name = "TbrOpn"
        Me.TbrOpn.Size = New System.Drawing.Size(23, 20)
        Me.TbrOpn.Tag = "OPEN"
        Me.TbrOpn.Text = "Open"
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
        'ShoCom
        '
        Me.ShoCom.CheckOnClick = True
        Me.ShoCom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoCom.Image = Global.TorneTix.My.Resources.Resources.BULLETS_DK
        Me.ShoCom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoCom.Name = "ShoCom"
        Me.ShoCom.Size = New System.Drawing.Size(23, 20)
        Me.ShoCom.Tag = "BULLETS"
        Me.ShoCom.Text = "Show Comments"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(6, 23)
        '
        'RowAdd
        '
        Me.RowAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowAdd.Image = Global.TorneTix.My.Resources.Resources.ROWADDBOT_DK
        Me.RowAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowAdd.Name = "RowAdd"
        Me.RowAdd.Size = New System.Drawing.Size(23, 20)
        Me.RowAdd.Tag = "ROWADDBOT"
        Me.RowAdd.Text = "Add Row"
        '
        'RowIns
        '
        Me.RowIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowIns.Image = Global.TorneTix.My.Resources.Resources.ROWINSMID_DK
        Me.RowIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowIns.Name = "RowIns"
        Me.RowIns.Size = New System.Drawing.Size(23, 20)
        Me.RowIns.Tag = "ROWINSMID"
        Me.RowIns.Text = "Insert Row"
        '
        'RowDel
        '
        Me.RowDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowDel.Image = Global.TorneTix.My.Resources.Resources.ROWDELBOT_DK
        Me.RowDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowDel.Name = "RowDel"
        Me.RowDel.Size = New System.Drawing.Size(23, 20)
        Me.RowDel.Tag = "ROWDELBOT"
        Me.RowDel.Text = "Delete Row"
        '
        'RowMup
        '
        Me.RowMup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowMup.Image = Global.TorneTix.My.Resources.Resources.ROWMOVUPP_DK
        Me.RowMup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowMup.Name = "RowMup"
        Me.RowMup.Size = New System.Drawing.Size(23, 20)
        Me.RowMup.Tag = "ROWMOVUPP"
        Me.RowMup.Text = "Move Up"
        '
        'RowMdn
        '
        Me.RowMdn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RowMdn.Image = Global.TorneTix.My.Resources.Resources.ROWMOVDNN_DK
        Me.RowMdn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RowMdn.Name = "RowMdn"
        Me.RowMdn.Size = New System.Drawing.Size(23, 20)
        Me.RowMdn.Tag = "ROWMOVDNN"
        Me.RowMdn.Text = "Move Down"
        '
        'SepFou
        '
        Me.SepFou.Name = "SepFou"
        Me.SepFou.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCut
        '
        Me.TbrCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCut.Image = Global.TorneTix.My.Resources.Resources.CUT_DK
        Me.TbrCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCut.Name = "TbrCut"
        Me.TbrCut.Size = New System.Drawing.Size(23, 20)
        Me.TbrCut.Tag = "CUT"
        Me.TbrCut.Text = "Cut"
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
        'TbrPst
        '
        Me.TbrPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPst.Image = Global.TorneTix.My.Resources.Resources.PASTE_DK
        Me.TbrPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPst.Name = "TbrPst"
        Me.TbrPst.Size = New System.Drawing.Size(23, 20)
        Me.TbrPst.Tag = "PASTE"
        Me.TbrPst.Text = "Paste"
        '
        'SepFiv
        '
        Me.SepFiv.Name = "SepFiv"
        Me.SepFiv.Size = New System.Drawing.Size(6, 23)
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
        'SepSix
        '
        Me.SepSix.Name = "SepSix"
        Me.SepSix.Size = New System.Drawing.Size(6, 23)
        '
        'ColMnu
        '
        Me.ColMnu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColMnu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColBsp, Me.ColVer, Me.ColIns, Me.ColRod, Me.ColSe1, Me.ColNor, Me.ColEas, Me.ColElv, Me.ColSep2, Me.ColDes})
        Me.ColMnu.Image = Global.TorneTix.My.Resources.Resources.COLUMNS_DK
        Me.ColMnu.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ColMnu.Name = "ColMnu"
        Me.ColMnu.Size = New System.Drawing.Size(29, 20)
        Me.ColMnu.Tag = "COLUMNS"
        Me.ColMnu.Text = "Columns"
        '
        'ColBsp
        '
        Me.ColBsp.Checked = True
        Me.ColBsp.CheckOnClick = True
        Me.ColBsp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColBsp.Name = "ColBsp"
        Me.ColBsp.Size = New System.Drawing.Size(147, 22)
        Me.ColBsp.Text = "Back Sight"
        '
        'ColVer
        '
        Me.ColVer.Checked = True
        Me.ColVer.CheckOnClick = True
        Me.ColVer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColVer.Name = "ColVer"
        Me.ColVer.Size = New System.Drawing.Size(147, 22)
        Me.ColVer.Text = "Vertical Angle"
        '
        'ColIns
        '
        Me.ColIns.Checked = True
        Me.ColIns.CheckOnClick = True
        Me.ColIns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColIns.Name = "ColIns"
        Me.ColIns.Size = New System.Drawing.Size(147, 22)
        Me.ColIns.Text = "Ins Height"
        '
        'ColRod
        '
        Me.ColRod.Checked = True
        Me.ColRod.CheckOnClick = True
        Me.ColRod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColRod.Name = "ColRod"
        Me.ColRod.Size = New System.Drawing.Size(147, 22)
        Me.ColRod.Text = "Rod Height"
        '
        'ColSe1
        '
        Me.ColSe1.Name = "ColSe1"
        Me.ColSe1.Size = New System.Drawing.Size(144, 6)
        '
        'ColNor
        '
        Me.ColNor.Checked = True
        Me.ColNor.CheckOnClick = True
        Me.ColNor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColNor.Name = "ColNor"
        Me.ColNor.Size = New System.Drawing.Size(147, 22)
        Me.ColNor.Text = "Raw North"
        '
        'ColEas
        '
        Me.ColEas.Checked = True
        Me.ColEas.CheckOnClick = True
        Me.ColEas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColEas.Name = "ColEas"
        Me.ColEas.Size = New System.Drawing.Size(147, 22)
        Me.ColEas.Text = "Raw East"
        '
        'ColElv
        '
        Me.ColElv.Checked = True
        Me.ColElv.CheckOnClick = True
        Me.ColElv.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColElv.Name = "ColElv"
        Me.ColElv.Size = New System.Drawing.Size(147, 22)
        Me.ColElv.Text = "Raw Elevation"
        '
        'ColSep2
        '
        Me.ColSep2.Name = "ColSep2"
        Me.ColSep2.Size = New System.Drawing.Size(144, 6)
        '
        'ColDes
        '
        Me.ColDes.Checked = True
        Me.ColDes.CheckOnClick = True
        Me.ColDes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ColDes.Name = "ColDes"
        Me.ColDes.Size = New System.Drawing.Size(147, 22)
        Me.ColDes.Text = "Description"
        '
        'SepSev
        '
        Me.SepSev.Name = "SepSev"
        Me.SepSev.Size = New System.Drawing.Size(6, 23)
        '
        'TbrHlp
        '
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Help"
        '
        'TabClo
        '
        Me.TabClo.Controls.Add(Me.CmpFrm)
        Me.TabClo.Controls.Add(Me.EndFrm)
        Me.TabClo.Controls.Add(Me.CloCal)
        Me.TabClo.Controls.Add(Me.BalFrm)
        Me.TabClo.Controls.Add(Me.CloFrm)
        Me.TabClo.Controls.Add(Me.BegFrm)
        Me.TabClo.Controls.Add(Me.LupFrm)
        Me.TabClo.Location = New System.Drawing.Point(4, 4)
        Me.TabClo.Name = "TabClo"
        Me.TabClo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabClo.Size = New System.Drawing.Size(776, 435)
        Me.TabClo.Text = "Closure"
        '
        'CmpFrm
        '
        Me.CmpFrm.Controls.Add(Me.CmpLyo)
        Me.CmpFrm.Location = New System.Drawing.Point(0, 156)
        Me.CmpFrm.Name = "CmpFrm"
        Me.CmpFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.CmpFrm.Size = New System.Drawing.Size(144, 72)
        Me.CmpFrm.Text = "Comparison"
        '
        'CmpLyo
        '
        Me.CmpLyo.ColumnCount = 2
        Me.CmpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.CmpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CmpLyo.Controls.Add(Me.Label14, 0, 0)
        Me.CmpLyo.Controls.Add(Me.CmpFor, 1, 1)
        Me.CmpLyo.Controls.Add(Me.CmpNum, 1, 0)
        Me.CmpLyo.Controls.Add(Me.Label16, 0, 1)
        Me.CmpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmpLyo.Location = New System.Drawing.Point(6, 19)
        Me.CmpLyo.Name = "CmpLyo"
        Me.CmpLyo.RowCount = 2
        Me.CmpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.CmpLyo.Size = New System.Drawing.Size(132, 47)
        '
        'Label14
        '
        Me.Label14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(0, 3)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 20)
        Me.Label14.Text = "Point:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmpFor
        '
        Me.CmpFor.AcceptsReturn = True
        Me.CmpFor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpFor.BackColor = System.Drawing.SystemColors.Window
        Me.CmpFor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CmpFor.Location = New System.Drawing.Point(43, 26)
        Me.CmpFor.MaxLength = 0
        Me.CmpFor.Name = "CmpFor"
        Me.CmpFor.Size = New System.Drawing.Size(86, 20)
        '
        'CmpNum
        '
        Me.CmpNum.AcceptsReturn = True
        Me.CmpNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmpNum.BackColor = System.Drawing.SystemColors.Window
        Me.CmpNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CmpNum.Location = New System.Drawing.Point(43, 3)
        Me.CmpNum.MaxLength = 0
        Me.CmpNum.Name = "CmpNum"
        Me.CmpNum.Size = New System.Drawing.Size(86, 20)
        '
        'Label16
        '
        Me.Label16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.Location = New System.Drawing.Point(0, 26)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 21)
        Me.Label16.Text = "Sight:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EndFrm
        '
        Me.EndFrm.Controls.Add(Me.EndLyo)
        Me.EndFrm.Location = New System.Drawing.Point(0, 78)
        Me.EndFrm.Name = "EndFrm"
        Me.EndFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.EndFrm.Size = New System.Drawing.Size(144, 72)
        Me.EndFrm.Text = "Ending"
        '
        'EndLyo
        '
        Me.EndLyo.ColumnCount = 2
        Me.EndLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.EndLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EndLyo.Controls.Add(Me.Label5, 0, 0)
        Me.EndLyo.Controls.Add(Me.EndFor, 1, 1)
        Me.EndLyo.Controls.Add(Me.EndNum, 1, 0)
        Me.EndLyo.Controls.Add(Me.Label6, 0, 1)
        Me.EndLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EndLyo.Location = New System.Drawing.Point(6, 19)
        Me.EndLyo.Name = "EndLyo"
        Me.EndLyo.RowCount = 2
        Me.EndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EndLyo.Size = New System.Drawing.Size(132, 47)
        '
        'Label5
        '
        Me.Label5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(0, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 20)
        Me.Label5.Text = "Point:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EndFor
        '
        Me.EndFor.AcceptsReturn = True
        Me.EndFor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndFor.BackColor = System.Drawing.SystemColors.Window
        Me.EndFor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EndFor.Location = New System.Drawing.Point(43, 26)
        Me.EndFor.MaxLength = 0
        Me.EndFor.Name = "EndFor"
        Me.EndFor.Size = New System.Drawing.Size(86, 20)
        '
        'EndNum
        '
        Me.EndNum.AcceptsReturn = True
        Me.EndNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndNum.BackColor = System.Drawing.SystemColors.Window
        Me.EndNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EndNum.Location = New System.Drawing.Point(43, 3)
        Me.EndNum.MaxLength = 0
        Me.EndNum.Name = "EndNum"
        Me.EndNum.Size = New System.Drawing.Size(86, 20)
        '
        'Label6
        '
        Me.Label6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(0, 26)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 21)
        Me.Label6.Text = "Sight:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloCal
        '
        Me.CloCal.Location = New System.Drawing.Point(316, 200)
        Me.CloCal.Name = "CloCal"
        Me.CloCal.Size = New System.Drawing.Size(204, 28)
        Me.CloCal.Text = "Calculate Closure"
        '
        'BalFrm
        '
        Me.BalFrm.Controls.Add(Me.BalCom)
        Me.BalFrm.Controls.Add(Me.BalTrn)
        Me.BalFrm.Controls.Add(Me.BalCrn)
        Me.BalFrm.Controls.Add(Me.AngBal)
        Me.BalFrm.Controls.Add(Me.ElvBal)
        Me.BalFrm.Controls.Add(Me.BalNon)
        Me.BalFrm.Controls.Add(Me.TrnSid)
        Me.BalFrm.Controls.Add(Me.PrcBal)
        Me.BalFrm.Location = New System.Drawing.Point(0, 234)
        Me.BalFrm.Name = "BalFrm"
        Me.BalFrm.Size = New System.Drawing.Size(523, 92)
        Me.BalFrm.Text = "Balance Options"
        Me.BalFrm.Visible = False
        '
        'BalCom
        '
        Me.BalCom.AutoSize = True
        Me.BalCom.Location = New System.Drawing.Point(10, 34)
        Me.BalCom.Name = "BalCom"
        Me.BalCom.Size = New System.Drawing.Size(68, 17)
        Me.BalCom.Text = "Compass"
        '
        'BalTrn
        '
        Me.BalTrn.AutoSize = True
        Me.BalTrn.Location = New System.Drawing.Point(10, 51)
        Me.BalTrn.Name = "BalTrn"
        Me.BalTrn.Size = New System.Drawing.Size(57, 17)
        Me.BalTrn.Text = "Transit"
        '
        'BalCrn
        '
        Me.BalCrn.AutoSize = True
        Me.BalCrn.Location = New System.Drawing.Point(10, 68)
        Me.BalCrn.Name = "BalCrn"
        Me.BalCrn.Size = New System.Drawing.Size(63, 17)
        Me.BalCrn.Text = "Crandall"
        '
        'AngBal
        '
        Me.AngBal.AutoSize = True
        Me.AngBal.Location = New System.Drawing.Point(86, 16)
        Me.AngBal.Name = "AngBal"
        Me.AngBal.Size = New System.Drawing.Size(95, 17)
        Me.AngBal.Text = "Angle Balance"
        '
        'ElvBal
        '
        Me.ElvBal.AutoSize = True
        Me.ElvBal.Location = New System.Drawing.Point(86, 36)
        Me.ElvBal.Name = "ElvBal"
        Me.ElvBal.Size = New System.Drawing.Size(112, 17)
        Me.ElvBal.Text = "Elevation Balance"
        '
        'BalNon
        '
        Me.BalNon.AutoSize = True
        Me.BalNon.Checked = True
        Me.BalNon.Location = New System.Drawing.Point(10, 16)
        Me.BalNon.Name = "BalNon"
        Me.BalNon.Size = New System.Drawing.Size(51, 17)
        Me.BalNon.Text = "None"
        '
        'TrnSid
        '
        Me.TrnSid.AutoSize = True
        Me.TrnSid.Location = New System.Drawing.Point(86, 56)
        Me.TrnSid.Name = "TrnSid"
        Me.TrnSid.Size = New System.Drawing.Size(114, 17)
        Me.TrnSid.Text = "Re-Turn Sideshots"
        '
        'PrcBal
        '
        Me.PrcBal.Enabled = False
        Me.PrcBal.Location = New System.Drawing.Point(206, 34)
        Me.PrcBal.Name = "PrcBal"
        Me.PrcBal.Size = New System.Drawing.Size(69, 24)
        Me.PrcBal.Text = "Balance"
        Me.PrcBal.Visible = False
        '
        'CloFrm
        '
        Me.CloFrm.Controls.Add(Me.CloLyo)
        Me.CloFrm.Location = New System.Drawing.Point(316, 0)
        Me.CloFrm.Name = "CloFrm"
        Me.CloFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.CloFrm.Size = New System.Drawing.Size(204, 194)
        Me.CloFrm.Text = "Closure Results"
        '
        'CloLyo
        '
        Me.CloLyo.ColumnCount = 2
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloLyo.Controls.Add(Me.Label7, 0, 0)
        Me.CloLyo.Controls.Add(Me.CloAng, 1, 7)
        Me.CloLyo.Controls.Add(Me.CloRat, 1, 6)
        Me.CloLyo.Controls.Add(Me.CloDis, 1, 5)
        Me.CloLyo.Controls.Add(Me.CloErr, 1, 4)
        Me.CloLyo.Controls.Add(Me.CloAzi, 1, 3)
        Me.CloLyo.Controls.Add(Me.CloEas, 1, 1)
        Me.CloLyo.Controls.Add(Me.CloNor, 1, 0)
        Me.CloLyo.Controls.Add(Me.Label9, 0, 3)
        Me.CloLyo.Controls.Add(Me.Label10, 0, 4)
        Me.CloLyo.Controls.Add(Me.CloElv, 1, 2)
        Me.CloLyo.Controls.Add(Me.Label11, 0, 5)
        Me.CloLyo.Controls.Add(Me.Label12, 0, 6)
        Me.CloLyo.Controls.Add(Me.Label8, 0, 1)
        Me.CloLyo.Controls.Add(Me.Label15, 0, 7)
        Me.CloLyo.Controls.Add(Me.Label13, 0, 2)
        Me.CloLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloLyo.Location = New System.Drawing.Point(6, 19)
        Me.CloLyo.Name = "CloLyo"
        Me.CloLyo.RowCount = 8
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.CloLyo.Size = New System.Drawing.Size(192, 169)
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 21)
        Me.Label7.Text = "North Difference:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloAng
        '
        Me.CloAng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloAng.Location = New System.Drawing.Point(96, 147)
        Me.CloAng.Name = "CloAng"
        Me.CloAng.Size = New System.Drawing.Size(93, 22)
        Me.CloAng.Text = "."
        Me.CloAng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloRat
        '
        Me.CloRat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloRat.Location = New System.Drawing.Point(96, 126)
        Me.CloRat.Name = "CloRat"
        Me.CloRat.Size = New System.Drawing.Size(93, 21)
        Me.CloRat.Text = "."
        Me.CloRat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloDis
        '
        Me.CloDis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloDis.Location = New System.Drawing.Point(96, 105)
        Me.CloDis.Name = "CloDis"
        Me.CloDis.Size = New System.Drawing.Size(93, 21)
        Me.CloDis.Text = "."
        Me.CloDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloErr
        '
        Me.CloErr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloErr.Location = New System.Drawing.Point(96, 84)
        Me.CloErr.Name = "CloErr"
        Me.CloErr.Size = New System.Drawing.Size(93, 21)
        Me.CloErr.Text = "."
        Me.CloErr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloAzi
        '
        Me.CloAzi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloAzi.Location = New System.Drawing.Point(96, 63)
        Me.CloAzi.Name = "CloAzi"
        Me.CloAzi.Size = New System.Drawing.Size(93, 21)
        Me.CloAzi.Text = "."
        Me.CloAzi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloEas
        '
        Me.CloEas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloEas.Location = New System.Drawing.Point(96, 21)
        Me.CloEas.Name = "CloEas"
        Me.CloEas.Size = New System.Drawing.Size(93, 21)
        Me.CloEas.Text = "."
        Me.CloEas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloNor
        '
        Me.CloNor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloNor.Location = New System.Drawing.Point(96, 0)
        Me.CloNor.Name = "CloNor"
        Me.CloNor.Size = New System.Drawing.Size(93, 21)
        Me.CloNor.Text = "."
        Me.CloNor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(0, 63)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 21)
        Me.Label9.Text = "Closing Azimuth:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Location = New System.Drawing.Point(0, 84)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(93, 21)
        Me.Label10.Text = "Error Distance:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloElv
        '
        Me.CloElv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloElv.Location = New System.Drawing.Point(96, 42)
        Me.CloElv.Name = "CloElv"
        Me.CloElv.Size = New System.Drawing.Size(93, 21)
        Me.CloElv.Text = "."
        Me.CloElv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Location = New System.Drawing.Point(0, 105)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 21)
        Me.Label11.Text = "Total Distance:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(0, 126)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 21)
        Me.Label12.Text = "Closure Ratio:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(0, 21)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 21)
        Me.Label8.Text = "East Difference:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(0, 147)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 22)
        Me.Label15.Text = "Angle Error:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(0, 42)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 21)
        Me.Label13.Text = "Elev Difference:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegFrm
        '
        Me.BegFrm.Controls.Add(Me.BegLyo)
        Me.BegFrm.Location = New System.Drawing.Point(0, 0)
        Me.BegFrm.Name = "BegFrm"
        Me.BegFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.BegFrm.Size = New System.Drawing.Size(144, 72)
        Me.BegFrm.Text = "Beginning"
        '
        'BegLyo
        '
        Me.BegLyo.ColumnCount = 2
        Me.BegLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.BegLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BegLyo.Controls.Add(Me.Label1, 0, 0)
        Me.BegLyo.Controls.Add(Me.BegBak, 1, 1)
        Me.BegLyo.Controls.Add(Me.BegNum, 1, 0)
        Me.BegLyo.Controls.Add(Me.Label2, 0, 1)
        Me.BegLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BegLyo.Location = New System.Drawing.Point(6, 19)
        Me.BegLyo.Name = "BegLyo"
        Me.BegLyo.RowCount = 2
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BegLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BegLyo.Size = New System.Drawing.Size(132, 47)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(0, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.Text = "Point:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegBak
        '
        Me.BegBak.AcceptsReturn = True
        Me.BegBak.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegBak.BackColor = System.Drawing.SystemColors.Window
        Me.BegBak.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BegBak.Location = New System.Drawing.Point(43, 26)
        Me.BegBak.MaxLength = 0
        Me.BegBak.Name = "BegBak"
        Me.BegBak.Size = New System.Drawing.Size(86, 20)
        '
        'BegNum
        '
        Me.BegNum.AcceptsReturn = True
        Me.BegNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegNum.BackColor = System.Drawing.SystemColors.Window
        Me.BegNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BegNum.Location = New System.Drawing.Point(43, 3)
        Me.BegNum.MaxLength = 0
        Me.BegNum.Name = "BegNum"
        Me.BegNum.Size = New System.Drawing.Size(86, 20)
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(0, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 21)
        Me.Label2.Text = "Sight:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LupFrm
        '
        Me.LupFrm.Controls.Add(Me.CloGrd)
        Me.LupFrm.Controls.Add(Me.CloBar)
        Me.LupFrm.Location = New System.Drawing.Point(150, 0)
        Me.LupFrm.Name = "LupFrm"
        Me.LupFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.LupFrm.Size = New System.Drawing.Size(160, 228)
        Me.LupFrm.Text = "Loop Points"
        '
        'CloGrd
        '
        Me.CloGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.CloGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CloGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.CloGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CloGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CloLpt})
        Me.CloGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CloGrd.Location = New System.Drawing.Point(6, 41)
        Me.CloGrd.Name = "CloGrd"
        Me.CloGrd.RowHeadersWidth = 24
        Me.CloGrd.RowTemplate.Height = 18
        Me.CloGrd.Size = New System.Drawing.Size(148, 181)
        '
        'CloLpt
        '
        Me.CloLpt.HeaderText = "Point"
        Me.CloLpt.Name = "CloLpt"
        '
        'CloBar
        '
        Me.CloBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.CloBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CloBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloLup, Me.CloAdd, Me.CloDel, Me.CloIns, Me.CloClr})
        Me.CloBar.Location = New System.Drawing.Point(6, 16)
        Me.CloBar.Name = "CloBar"
        Me.CloBar.Padding = New System.Windows.Forms.Padding(0)
        Me.CloBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.CloBar.Size = New System.Drawing.Size(148, 25)
        '
        'CloLup
        '
        Me.CloLup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloLup.Image = Global.TorneTix.My.Resources.Resources.POLYLOOP_DK
        Me.CloLup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloLup.Name = "CloLup"
        Me.CloLup.Size = New System.Drawing.Size(23, 22)
        Me.CloLup.Tag = "POLYLOOP"
        Me.CloLup.Text = "Determine Loop"
        '
        'CloAdd
        '
        Me.CloAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloAdd.Image = Global.TorneTix.My.Resources.Resources.ROWADDBOT_DK
        Me.CloAdd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloAdd.Name = "CloAdd"
        Me.CloAdd.Size = New System.Drawing.Size(23, 22)
        Me.CloAdd.Tag = "ROWADDBOT"
        Me.CloAdd.Text = "Add Row"
        '
        'CloDel
        '
        Me.CloDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloDel.Image = Global.TorneTix.My.Resources.Resources.ROWDELBOT_DK
        Me.CloDel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloDel.Name = "CloDel"
        Me.CloDel.Size = New System.Drawing.Size(23, 22)
        Me.CloDel.Tag = "ROWDELBOT"
        Me.CloDel.Text = "Delete Row"
        '
        'CloIns
        '
        Me.CloIns.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloIns.Image = Global.TorneTix.My.Resources.Resources.ROWINSMID_DK
        Me.CloIns.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloIns.Name = "CloIns"
        Me.CloIns.Size = New System.Drawing.Size(23, 22)
        Me.CloIns.Tag = "ROWINSMID"
        Me.CloIns.Text = "Insert Row"
        '
        'CloClr
        '
        Me.CloClr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CloClr.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.CloClr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloClr.Name = "CloClr"
        Me.CloClr.Size = New System.Drawing.Size(23, 22)
        Me.CloClr.Tag = "NEW"
        Me.CloClr.Text = "Clear Grid"
        '
        'TabPlt
        '
        Me.TabPlt.Controls.Add(Me.StaFrm)
        Me.TabPlt.Controls.Add(Me.OptFrm)
        Me.TabPlt.Controls.Add(Me.PltBeg)
        Me.TabPlt.Location = New System.Drawing.Point(4, 4)
        Me.TabPlt.Name = "TabPlt"
        Me.TabPlt.Size = New System.Drawing.Size(776, 435)
        Me.TabPlt.Text = "Plot"
        '
        'StaFrm
        '
        Me.StaFrm.Controls.Add(Me.StaLyo)
        Me.StaFrm.Location = New System.Drawing.Point(0, 157)
        Me.StaFrm.Name = "StaFrm"
        Me.StaFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 6)
        Me.StaFrm.Size = New System.Drawing.Size(524, 64)
        Me.StaFrm.Text = "Process"
        '
        'StaLyo
        '
        Me.StaLyo.ColumnCount = 2
        Me.StaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.StaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.StaLyo.Controls.Add(Me.ActPrc, 0, 0)
        Me.StaLyo.Controls.Add(Me.LinPro, 1, 1)
        Me.StaLyo.Controls.Add(Me.Label17, 0, 1)
        Me.StaLyo.Controls.Add(Me.PntPro, 1, 0)
        Me.StaLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaLyo.Location = New System.Drawing.Point(3, 16)
        Me.StaLyo.Name = "StaLyo"
        Me.StaLyo.RowCount = 2
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.StaLyo.Size = New System.Drawing.Size(515, 42)
        '
        'ActPrc
        '
        Me.ActPrc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActPrc.Location = New System.Drawing.Point(3, 0)
        Me.ActPrc.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ActPrc.Name = "ActPrc"
        Me.ActPrc.Size = New System.Drawing.Size(47, 21)
        Me.ActPrc.Text = "Points:"
        Me.ActPrc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinPro
        '
        Me.LinPro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinPro.Location = New System.Drawing.Point(53, 25)
        Me.LinPro.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LinPro.Name = "LinPro"
        Me.LinPro.Size = New System.Drawing.Size(459, 13)
        Me.LinPro.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Label17
        '
        Me.Label17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.Location = New System.Drawing.Point(3, 21)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 21)
        Me.Label17.Text = "Lines:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntPro
        '
        Me.PntPro.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntPro.Location = New System.Drawing.Point(53, 4)
        Me.PntPro.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PntPro.Name = "PntPro"
        Me.PntPro.Size = New System.Drawing.Size(459, 13)
        Me.PntPro.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'OptFrm
        '
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Location = New System.Drawing.Point(0, 0)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OptFrm.Size = New System.Drawing.Size(524, 151)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.ColumnCount = 3
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.OptLyo.Controls.Add(Me.PltTrp, 0, 1)
        Me.OptLyo.Controls.Add(Me.PltSl2, 2, 4)
        Me.OptLyo.Controls.Add(Me.PltSl1, 1, 4)
        Me.OptLyo.Controls.Add(Me.PltSsl, 0, 4)
        Me.OptLyo.Controls.Add(Me.PltSp1, 1, 3)
        Me.OptLyo.Controls.Add(Me.PltSsp, 0, 3)
        Me.OptLyo.Controls.Add(Me.PltTl2, 2, 2)
        Me.OptLyo.Controls.Add(Me.PltTl1, 1, 2)
        Me.OptLyo.Controls.Add(Me.PltTrl, 0, 2)
        Me.OptLyo.Controls.Add(Me.Label3, 1, 0)
        Me.OptLyo.Controls.Add(Me.Label4, 2, 0)
        Me.OptLyo.Controls.Add(Me.PltTp1, 1, 1)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(6, 19)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 5
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptLyo.Size = New System.Drawing.Size(512, 126)
        '
        'PltTrp
        '
        Me.PltTrp.AutoSize = True
        Me.PltTrp.Checked = True
        Me.PltTrp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PltTrp.Location = New System.Drawing.Point(3, 19)
        Me.PltTrp.Name = "PltTrp"
        Me.PltTrp.Size = New System.Drawing.Size(128, 17)
        Me.PltTrp.Text = "Draw Traverse Points"
        '
        'PltSl2
        '
        Me.PltSl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltSl2.BackColor = System.Drawing.SystemColors.Window
        Me.PltSl2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PltSl2.Location = New System.Drawing.Point(401, 100)
        Me.PltSl2.Name = "PltSl2"
        Me.PltSl2.Size = New System.Drawing.Size(108, 21)
        '
        'PltSl1
        '
        Me.PltSl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltSl1.BackColor = System.Drawing.SystemColors.Window
        Me.PltSl1.Location = New System.Drawing.Point(137, 100)
        Me.PltSl1.Name = "PltSl1"
        Me.PltSl1.Size = New System.Drawing.Size(258, 21)
        '
        'PltSsl
        '
        Me.PltSsl.AutoSize = True
        Me.PltSsl.Location = New System.Drawing.Point(3, 100)
        Me.PltSsl.Name = "PltSsl"
        Me.PltSsl.Size = New System.Drawing.Size(123, 17)
        Me.PltSsl.Text = "Draw Sideshot Lines"
        '
        'PltSp1
        '
        Me.PltSp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltSp1.BackColor = System.Drawing.SystemColors.Window
        Me.PltSp1.Location = New System.Drawing.Point(137, 73)
        Me.PltSp1.Name = "PltSp1"
        Me.PltSp1.Size = New System.Drawing.Size(258, 21)
        '
        'PltSsp
        '
        Me.PltSsp.AutoSize = True
        Me.PltSsp.Checked = True
        Me.PltSsp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PltSsp.Location = New System.Drawing.Point(3, 73)
        Me.PltSsp.Name = "PltSsp"
        Me.PltSsp.Size = New System.Drawing.Size(127, 17)
        Me.PltSsp.Text = "Draw Sideshot Points"
        '
        'PltTl2
        '
        Me.PltTl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltTl2.BackColor = System.Drawing.SystemColors.Window
        Me.PltTl2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PltTl2.Location = New System.Drawing.Point(401, 46)
        Me.PltTl2.Name = "PltTl2"
        Me.PltTl2.Size = New System.Drawing.Size(108, 21)
        '
        'PltTl1
        '
        Me.PltTl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltTl1.BackColor = System.Drawing.SystemColors.Window
        Me.PltTl1.Location = New System.Drawing.Point(137, 46)
        Me.PltTl1.Name = "PltTl1"
        Me.PltTl1.Size = New System.Drawing.Size(258, 21)
        '
        'PltTrl
        '
        Me.PltTrl.AutoSize = True
        Me.PltTrl.Location = New System.Drawing.Point(3, 46)
        Me.PltTrl.Name = "PltTrl"
        Me.PltTrl.Size = New System.Drawing.Size(124, 17)
        Me.PltTrl.Text = "Draw Traverse Lines"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(137, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(258, 16)
        Me.Label3.Text = "Layer"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(401, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.Text = "Linetype"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PltTp1
        '
        Me.PltTp1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PltTp1.BackColor = System.Drawing.SystemColors.Window
        Me.PltTp1.Location = New System.Drawing.Point(137, 19)
        Me.PltTp1.Name = "PltTp1"
        Me.PltTp1.Size = New System.Drawing.Size(258, 21)
        '
        'PltBeg
        '
        Me.PltBeg.Location = New System.Drawing.Point(223, 227)
        Me.PltBeg.Name = "PltBeg"
        Me.PltBeg.Size = New System.Drawing.Size(92, 28)
        Me.PltBeg.Text = "Plot"
        '
        'TabSet
        '
        Me.TabSet.Controls.Add(Me.SetLyo)
        Me.TabSet.Location = New System.Drawing.Point(4, 4)
        Me.TabSet.Name = "TabSet"
        Me.TabSet.Size = New System.Drawing.Size(776, 435)
        Me.TabSet.Text = "Settings"
        '
        'SetLyo
        '
        Me.SetLyo.AutoSize = True
        Me.SetLyo.ColumnCount = 2
        Me.SetLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SetLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SetLyo.Controls.Add(Me.Label18, 0, 0)
        Me.SetLyo.Controls.Add(Me.AutRow, 1, 1)
        Me.SetLyo.Controls.Add(Me.DisScl, 1, 0)
        Me.SetLyo.Controls.Add(Me.PrcEnt, 1, 2)
        Me.SetLyo.Location = New System.Drawing.Point(8, 8)
        Me.SetLyo.Name = "SetLyo"
        Me.SetLyo.RowCount = 3
        Me.SetLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SetLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SetLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SetLyo.Size = New System.Drawing.Size(297, 72)
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.Text = "Distance Scaler:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AutRow
        '
        Me.AutRow.AutoSize = True
        Me.AutRow.Location = New System.Drawing.Point(94, 29)
        Me.AutRow.Name = "AutRow"
        Me.AutRow.Size = New System.Drawing.Size(200, 17)
        Me.AutRow.Text = "Auto Fill In New Rows From Previous"
        '
        'DisScl
        '
        Me.DisScl.AcceptsReturn = True
        Me.DisScl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DisScl.BackColor = System.Drawing.SystemColors.Window
        Me.DisScl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DisScl.Location = New System.Drawing.Point(94, 3)
        Me.DisScl.MaxLength = 0
        Me.DisScl.Name = "DisScl"
        Me.DisScl.Size = New System.Drawing.Size(200, 20)
        '
        'PrcEnt
        '
        Me.PrcEnt.AutoSize = True
        Me.PrcEnt.Location = New System.Drawing.Point(94, 52)
        Me.PrcEnt.Name = "PrcEnt"
        Me.PrcEnt.Size = New System.Drawing.Size(184, 17)
        Me.PrcEnt.Text = "Process Coordinates During Entry"
        '
        'PntAddTraverse
        '
        Me.ClientSize = New System.Drawing.Size(790, 470)
        Me.Controls.Add(Me.TabPag)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(575, 350)
        Me.Name = "PntAddTraverse"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Traverse"
        Me.TabPag.ResumeLayout(False)
        Me.TabEdt.ResumeLayout(False)
        Me.TrvFrm.ResumeLayout(False)
        Me.TrvFrm.PerformLayout()
        Me.WrkPan.ResumeLayout(False)
        Me.EdtBar.ResumeLayout(False)
        Me.EdtBar.PerformLayout()
        Me.TabClo.ResumeLayout(False)
        Me.CmpFrm.ResumeLayout(False)
        Me.CmpLyo.ResumeLayout(False)
        Me.CmpLyo.PerformLayout()
        Me.EndFrm.ResumeLayout(False)
        Me.EndLyo.ResumeLayout(False)
        Me.EndLyo.PerformLayout()
        Me.BalFrm.ResumeLayout(False)
        Me.BalFrm.PerformLayout()
        Me.CloFrm.ResumeLayout(False)
        Me.CloLyo.ResumeLayout(False)
        Me.BegFrm.ResumeLayout(False)
        Me.BegLyo.ResumeLayout(False)
        Me.BegLyo.PerformLayout()
        Me.LupFrm.ResumeLayout(False)
        Me.LupFrm.PerformLayout()
        Me.CloBar.ResumeLayout(False)
        Me.CloBar.PerformLayout()
        Me.TabPlt.ResumeLayout(False)
        Me.StaFrm.ResumeLayout(False)
        Me.StaLyo.ResumeLayout(False)
        Me.OptFrm.ResumeLayout(False)
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.TabSet.ResumeLayout(False)
        Me.TabSet.PerformLayout()
        Me.SetLyo.ResumeLayout(False)
        Me.SetLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
