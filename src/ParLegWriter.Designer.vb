Partial Class ParLegWriter
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParLegWriter))
        Me.TolVal = New System.Windows.Forms.NumericUpDown()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SelPln = New System.Windows.Forms.Button()
        Me.SelGeo = New System.Windows.Forms.Button()
        Me.AliLbl = New System.Windows.Forms.Label()
        Me.TolLbl = New System.Windows.Forms.Label()
        Me.ParMul = New System.Windows.Forms.CheckBox()
        Me.ParLst = New System.Windows.Forms.ListBox()
        Me.ParPrc = New System.Windows.Forms.Button()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrOpn = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrWav = New System.Windows.Forms.ToolStripButton()
        Me.TopOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrRev = New System.Windows.Forms.ToolStripButton()
        Me.TopTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrUnd = New System.Windows.Forms.ToolStripButton()
        Me.TbrRed = New System.Windows.Forms.ToolStripButton()
        Me.TopFou = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrExt = New System.Windows.Forms.ToolStripButton()
        Me.TbrCut = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrPst = New System.Windows.Forms.ToolStripButton()
        Me.TopFiv = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrOut = New System.Windows.Forms.ToolStripButton()
        Me.TbrInd = New System.Windows.Forms.ToolStripButton()
        Me.TbrBul = New System.Windows.Forms.ToolStripButton()
        Me.TopSiz = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrFnd = New System.Windows.Forms.ToolStripButton()
        Me.TbrImg = New System.Windows.Forms.ToolStripButton()
        Me.TopSev = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTxt = New System.Windows.Forms.ToolStripButton()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrAcd = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.CloLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CloRat = New System.Windows.Forms.Label()
        Me.CloTot = New System.Windows.Forms.Label()
        Me.CloDis = New System.Windows.Forms.Label()
        Me.CloAzi = New System.Windows.Forms.Label()
        Me.CloEas = New System.Windows.Forms.Label()
        Me.NorLab = New System.Windows.Forms.Label()
        Me.EasLab = New System.Windows.Forms.Label()
        Me.AziLab = New System.Windows.Forms.Label()
        Me.ErrLab = New System.Windows.Forms.Label()
        Me.DisLab = New System.Windows.Forms.Label()
        Me.RatLab = New System.Windows.Forms.Label()
        Me.CloNor = New System.Windows.Forms.Label()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PlnLbl = New System.Windows.Forms.Label()
        Me.GeoLbl = New System.Windows.Forms.Label()
        Me.ParLbl = New System.Windows.Forms.Label()
        Me.RtfPan = New System.Windows.Forms.Panel()
        Me.RtfBox = New System.Windows.Forms.RichTextBox()
        Me.EdtMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EdtCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdtCpy = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdtPst = New System.Windows.Forms.ToolStripMenuItem()
        Me.EdtSep = New System.Windows.Forms.ToolStripSeparator()
        Me.EdtSel = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TplFrm = New System.Windows.Forms.GroupBox()
        Me.TplLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SetRtb = New System.Windows.Forms.RichTextBox()
        Me.KeyLbl = New System.Windows.Forms.Label()
        Me.TplBar = New System.Windows.Forms.ToolStrip()
        Me.TplUdo = New System.Windows.Forms.ToolStripButton()
        Me.TplRdo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TplBld = New System.Windows.Forms.ToolStripButton()
        Me.TplIta = New System.Windows.Forms.ToolStripButton()
        Me.TplUnd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TplCut = New System.Windows.Forms.ToolStripButton()
        Me.TplCpy = New System.Windows.Forms.ToolStripButton()
        Me.TplPst = New System.Windows.Forms.ToolStripButton()
        Me.KeyWds = New System.Windows.Forms.ComboBox()
        Me.KeyIns = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TplTyp = New System.Windows.Forms.ComboBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SetImp = New System.Windows.Forms.Button()
        Me.SetExp = New System.Windows.Forms.Button()
        Me.SetSav = New System.Windows.Forms.Button()
        Me.SetRes = New System.Windows.Forms.Button()
        Me.SetUnd = New System.Windows.Forms.Button()
        Me.PrpFrm = New System.Windows.Forms.GroupBox()
        Me.PrpGrd = New System.Windows.Forms.PropertyGrid()
        Me.TopLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ActMod = New System.Windows.Forms.Button()
        Me.BotBar = New System.Windows.Forms.ToolStrip()
        Me.FntNam = New System.Windows.Forms.ToolStripComboBox()
        Me.FntSiz = New System.Windows.Forms.ToolStripComboBox()
        Me.BotTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBld = New System.Windows.Forms.ToolStripButton()
        Me.TbrIta = New System.Windows.Forms.ToolStripButton()
        Me.TbrUdl = New System.Windows.Forms.ToolStripButton()
        Me.BotThr = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrLft = New System.Windows.Forms.ToolStripButton()
        Me.TbrCen = New System.Windows.Forms.ToolStripButton()
        Me.TbrRgt = New System.Windows.Forms.ToolStripButton()
        Me.BotFou = New System.Windows.Forms.ToolStripSeparator()
        Me.RtfTxt = New System.Windows.Forms.ToolStripButton()
        Me.RtfFil = New System.Windows.Forms.ToolStripButton()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TopBar.SuspendLayout()
        Me.CloLyo.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.RtfPan.SuspendLayout()
        Me.EdtMnu.SuspendLayout()
        Me.SetLyo.SuspendLayout()
        Me.TplFrm.SuspendLayout()
        Me.TplLyo.SuspendLayout()
        Me.TplBar.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrpFrm.SuspendLayout()
        Me.TopLyo.SuspendLayout()
        Me.BotBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'TolVal
        '
        Me.TolVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TolVal.DecimalPlaces = 1
        Me.TolVal.Location = New System.Drawing.Point(66, 30)
        Me.TolVal.Name = "TolVal"
        Me.TolVal.Size = New System.Drawing.Size(131, 20)
        Me.TolVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(66, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(131, 21)
        '
        'SelPln
        '
        Me.SelPln.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelPln.Location = New System.Drawing.Point(66, 55)
        Me.SelPln.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SelPln.Name = "SelPln"
        Me.SelPln.Size = New System.Drawing.Size(131, 24)
        Me.SelPln.Text = "< Select"
        '
        'SelGeo
        '
        Me.SelGeo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelGeo.Location = New System.Drawing.Point(66, 83)
        Me.SelGeo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SelGeo.Name = "SelGeo"
        Me.SelGeo.Size = New System.Drawing.Size(131, 24)
        Me.SelGeo.Text = "< Select"
        '
        'AliLbl
        '
        Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLbl.AutoSize = True
        Me.AliLbl.Location = New System.Drawing.Point(4, 8)
        Me.AliLbl.Margin = New System.Windows.Forms.Padding(2, 2, 3, 0)
        Me.AliLbl.Name = "AliLbl"
        Me.AliLbl.Size = New System.Drawing.Size(56, 13)
        Me.AliLbl.Text = "Alignment:"
        Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TolLbl
        '
        Me.TolLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TolLbl.AutoSize = True
        Me.TolLbl.Location = New System.Drawing.Point(2, 34)
        Me.TolLbl.Margin = New System.Windows.Forms.Padding(2, 2, 3, 0)
        Me.TolLbl.Name = "TolLbl"
        Me.TolLbl.Size = New System.Drawing.Size(58, 13)
        Me.TolLbl.Text = "Tolerance:"
        Me.TolLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParMul
        '
        Me.ParMul.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ParMul.AutoSize = True
        Me.ParMul.Location = New System.Drawing.Point(69, 424)
        Me.ParMul.Margin = New System.Windows.Forms.Padding(6, 2, 3, 3)
        Me.ParMul.Name = "ParMul"
        Me.ParMul.Size = New System.Drawing.Size(95, 17)
        Me.ParMul.Text = "Select Multiple"
        '
        'ParLst
        '
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.Location = New System.Drawing.Point(66, 112)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.Size = New System.Drawing.Size(131, 281)
        '
        'ParPrc
        '
        Me.ParPrc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParPrc.Location = New System.Drawing.Point(66, 397)
        Me.ParPrc.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.ParPrc.Name = "ParPrc"
        Me.ParPrc.Size = New System.Drawing.Size(131, 24)
        Me.ParPrc.Text = "Process Selected"
        '
        'TopBar
        '
        Me.TopBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.TbrOpn, Me.TbrSav, Me.TbrWav, Me.TopOne, Me.TbrRev, Me.TopTwo, Me.TbrUnd, Me.TbrRed, Me.TopFou, Me.TbrExt, Me.TbrCut, Me.TbrCpy, Me.TbrPst, Me.TopFiv, Me.TbrOut, Me.TbrInd, Me.TbrBul, Me.TopSiz, Me.TbrFnd, Me.TbrImg, Me.TopSev, Me.TbrTxt, Me.TbrBro, Me.TbrAcd, Me.TbrWrd, Me.ShoHlp})
        Me.TopBar.Location = New System.Drawing.Point(30, 0)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(601, 25)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 22)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear Content"
        '
        'TbrOpn
        '
        Me.TbrOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrOpn.Image = My.Resources.Resources.OPEN_DK
        Me.TbrOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrOpn.Name = "TbrOpn"
        Me.TbrOpn.Size = New System.Drawing.Size(23, 22)
        Me.TbrOpn.Tag = "OPEN"
        Me.TbrOpn.Text = "Open"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 22)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'TbrWav
        '
        Me.TbrWav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWav.Image = My.Resources.Resources.AUDIOF_DK
        Me.TbrWav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWav.Name = "TbrWav"
        Me.TbrWav.Size = New System.Drawing.Size(23, 22)
        Me.TbrWav.Tag = "AUDIOF"
        Me.TbrWav.Text = "Save to audio file"
        '
        'TopOne
        '
        Me.TopOne.Name = "TopOne"
        Me.TopOne.Size = New System.Drawing.Size(6, 25)
        '
        'TbrRev
        '
        Me.TbrRev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrRev.Image = My.Resources.Resources.REVERSE_DK
        Me.TbrRev.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrRev.Name = "TbrRev"
        Me.TbrRev.Size = New System.Drawing.Size(23, 22)
        Me.TbrRev.Tag = "REVERSE"
        Me.TbrRev.Text = "Reverse Description"
        '
        'TopTwo
        '
        Me.TopTwo.Name = "TopTwo"
        Me.TopTwo.Size = New System.Drawing.Size(6, 25)
        '
        'TbrUnd
        '
        Me.TbrUnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrUnd.Image = My.Resources.Resources.UNDO_DK
        Me.TbrUnd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrUnd.Name = "TbrUnd"
        Me.TbrUnd.Size = New System.Drawing.Size(23, 22)
        Me.TbrUnd.Tag = "UNDO"
        Me.TbrUnd.Text = "Undo"
        '
        'TbrRed
        '
        Me.TbrRed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrRed.Image = My.Resources.Resources.REDO_DK
        Me.TbrRed.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrRed.Name = "TbrRed"
        Me.TbrRed.Size = New System.Drawing.Size(23, 22)
        Me.TbrRed.Tag = "REDO"
        Me.TbrRed.Text = "Redo"
        '
        'TopFou
        '
        Me.TopFou.Name = "TopFou"
        Me.TopFou.Size = New System.Drawing.Size(6, 25)
        '
        'TbrExt
        '
        Me.TbrExt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExt.Image = My.Resources.Resources.RECTDASH_DK
        Me.TbrExt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExt.Name = "TbrExt"
        Me.TbrExt.Size = New System.Drawing.Size(23, 22)
        Me.TbrExt.Tag = "RECTDASH"
        Me.TbrExt.Text = "Select All"
        '
        'TbrCut
        '
        Me.TbrCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCut.Image = My.Resources.Resources.CUT_DK
        Me.TbrCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCut.Name = "TbrCut"
        Me.TbrCut.Size = New System.Drawing.Size(23, 22)
        Me.TbrCut.Tag = "CUT"
        Me.TbrCut.Text = "Cut"
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 22)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrPst
        '
        Me.TbrPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPst.Image = My.Resources.Resources.PASTE_DK
        Me.TbrPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPst.Name = "TbrPst"
        Me.TbrPst.Size = New System.Drawing.Size(23, 22)
        Me.TbrPst.Tag = "PASTE"
        Me.TbrPst.Text = "Paste"
        '
        'TopFiv
        '
        Me.TopFiv.Name = "TopFiv"
        Me.TopFiv.Size = New System.Drawing.Size(6, 25)
        '
        'TbrOut
        '
        Me.TbrOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrOut.Image = My.Resources.Resources.OUTDENT_DK
        Me.TbrOut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrOut.Name = "TbrOut"
        Me.TbrOut.Size = New System.Drawing.Size(23, 22)
        Me.TbrOut.Tag = "OUTDENT"
        Me.TbrOut.Text = "Outdent"
        '
        'TbrInd
        '
        Me.TbrInd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrInd.Image = My.Resources.Resources.INDENT_DK
        Me.TbrInd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrInd.Name = "TbrInd"
        Me.TbrInd.Size = New System.Drawing.Size(23, 22)
        Me.TbrInd.Tag = "INDENT"
        Me.TbrInd.Text = "Indent"
        '
        'TbrBul
        '
        Me.TbrBul.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBul.Image = My.Resources.Resources.BULLETS_DK
        Me.TbrBul.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBul.Name = "TbrBul"
        Me.TbrBul.Size = New System.Drawing.Size(23, 22)
        Me.TbrBul.Tag = "BULLETS"
        Me.TbrBul.Text = "Bullets"
        '
        'TopSiz
        '
        Me.TopSiz.Name = "TopSiz"
        Me.TopSiz.Size = New System.Drawing.Size(6, 25)
        '
        'TbrFnd
        '
        Me.TbrFnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrFnd.Image = My.Resources.Resources.FIND_DK
        Me.TbrFnd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrFnd.Name = "TbrFnd"
        Me.TbrFnd.Size = New System.Drawing.Size(23, 22)
        Me.TbrFnd.Tag = "FIND"
        Me.TbrFnd.Text = "Find"
        '
        'TbrImg
        '
        Me.TbrImg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrImg.Image = My.Resources.Resources.IMAGE_DK
        Me.TbrImg.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrImg.Name = "TbrImg"
        Me.TbrImg.Size = New System.Drawing.Size(23, 22)
        Me.TbrImg.Tag = "IMAGE"
        Me.TbrImg.Text = "Insert Image"
        '
        'TopSev
        '
        Me.TopSev.Name = "TopSev"
        Me.TopSev.Size = New System.Drawing.Size(6, 25)
        '
        'TbrTxt
        '
        Me.TbrTxt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTxt.Image = My.Resources.Resources.INSTEXT_DK
        Me.TbrTxt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTxt.Name = "TbrTxt"
        Me.TbrTxt.Size = New System.Drawing.Size(23, 22)
        Me.TbrTxt.Tag = "INSTEXT"
        Me.TbrTxt.Text = "Insert from Drawing"
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(23, 22)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TbrAcd
        '
        Me.TbrAcd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrAcd.Image = My.Resources.Resources.CAD_DK
        Me.TbrAcd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrAcd.Name = "TbrAcd"
        Me.TbrAcd.Size = New System.Drawing.Size(23, 22)
        Me.TbrAcd.Tag = "CAD"
        Me.TbrAcd.Text = "Send to CAD"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 22)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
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
        Me.ShoHlp.Text = "Help"
        '
        'CloLyo
        '
        Me.CloLyo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloLyo.AutoSize = True
        Me.CloLyo.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.CloLyo.ColumnCount = 2
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloLyo.Controls.Add(Me.CloRat, 1, 5)
        Me.CloLyo.Controls.Add(Me.CloTot, 1, 4)
        Me.CloLyo.Controls.Add(Me.CloDis, 1, 3)
        Me.CloLyo.Controls.Add(Me.CloAzi, 1, 2)
        Me.CloLyo.Controls.Add(Me.CloEas, 1, 1)
        Me.CloLyo.Controls.Add(Me.NorLab, 0, 0)
        Me.CloLyo.Controls.Add(Me.EasLab, 0, 1)
        Me.CloLyo.Controls.Add(Me.AziLab, 0, 2)
        Me.CloLyo.Controls.Add(Me.ErrLab, 0, 3)
        Me.CloLyo.Controls.Add(Me.DisLab, 0, 4)
        Me.CloLyo.Controls.Add(Me.RatLab, 0, 5)
        Me.CloLyo.Controls.Add(Me.CloNor, 1, 0)
        Me.CloLyo.Location = New System.Drawing.Point(63, 444)
        Me.CloLyo.Margin = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.CloLyo.Name = "CloLyo"
        Me.CloLyo.RowCount = 6
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.CloLyo.Size = New System.Drawing.Size(137, 116)
        '
        'CloRat
        '
        Me.CloRat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloRat.AutoSize = True
        Me.CloRat.Location = New System.Drawing.Point(71, 99)
        Me.CloRat.Name = "CloRat"
        Me.CloRat.Size = New System.Drawing.Size(10, 13)
        Me.CloRat.Text = "."
        Me.CloRat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloTot
        '
        Me.CloTot.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloTot.AutoSize = True
        Me.CloTot.Location = New System.Drawing.Point(71, 80)
        Me.CloTot.Name = "CloTot"
        Me.CloTot.Size = New System.Drawing.Size(10, 13)
        Me.CloTot.Text = "."
        Me.CloTot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloDis
        '
        Me.CloDis.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloDis.AutoSize = True
        Me.CloDis.Location = New System.Drawing.Point(71, 61)
        Me.CloDis.Name = "CloDis"
        Me.CloDis.Size = New System.Drawing.Size(10, 13)
        Me.CloDis.Text = "."
        Me.CloDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloAzi
        '
        Me.CloAzi.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloAzi.AutoSize = True
        Me.CloAzi.Location = New System.Drawing.Point(71, 42)
        Me.CloAzi.Name = "CloAzi"
        Me.CloAzi.Size = New System.Drawing.Size(10, 13)
        Me.CloAzi.Text = "."
        Me.CloAzi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloEas
        '
        Me.CloEas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloEas.AutoSize = True
        Me.CloEas.Location = New System.Drawing.Point(71, 23)
        Me.CloEas.Name = "CloEas"
        Me.CloEas.Size = New System.Drawing.Size(10, 13)
        Me.CloEas.Text = "."
        Me.CloEas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NorLab
        '
        Me.NorLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NorLab.AutoSize = True
        Me.NorLab.Location = New System.Drawing.Point(8, 4)
        Me.NorLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.NorLab.Name = "NorLab"
        Me.NorLab.Size = New System.Drawing.Size(55, 13)
        Me.NorLab.Text = "North Diff:"
        Me.NorLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasLab
        '
        Me.EasLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EasLab.AutoSize = True
        Me.EasLab.Location = New System.Drawing.Point(13, 23)
        Me.EasLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.EasLab.Name = "EasLab"
        Me.EasLab.Size = New System.Drawing.Size(50, 13)
        Me.EasLab.Text = "East Diff:"
        Me.EasLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AziLab
        '
        Me.AziLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AziLab.AutoSize = True
        Me.AziLab.Location = New System.Drawing.Point(4, 42)
        Me.AziLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.AziLab.Name = "AziLab"
        Me.AziLab.Size = New System.Drawing.Size(59, 13)
        Me.AziLab.Text = "Closing Az:"
        Me.AziLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ErrLab
        '
        Me.ErrLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ErrLab.AutoSize = True
        Me.ErrLab.Location = New System.Drawing.Point(10, 61)
        Me.ErrLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.ErrLab.Name = "ErrLab"
        Me.ErrLab.Size = New System.Drawing.Size(53, 13)
        Me.ErrLab.Text = "Error Dist:"
        Me.ErrLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DisLab
        '
        Me.DisLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DisLab.AutoSize = True
        Me.DisLab.Location = New System.Drawing.Point(8, 80)
        Me.DisLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.DisLab.Name = "DisLab"
        Me.DisLab.Size = New System.Drawing.Size(55, 13)
        Me.DisLab.Text = "Total Dist:"
        Me.DisLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RatLab
        '
        Me.RatLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RatLab.AutoSize = True
        Me.RatLab.Location = New System.Drawing.Point(28, 99)
        Me.RatLab.Margin = New System.Windows.Forms.Padding(2, 2, 3, 2)
        Me.RatLab.Name = "RatLab"
        Me.RatLab.Size = New System.Drawing.Size(35, 13)
        Me.RatLab.Text = "Ratio:"
        Me.RatLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CloNor
        '
        Me.CloNor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CloNor.AutoSize = True
        Me.CloNor.Location = New System.Drawing.Point(71, 4)
        Me.CloNor.Name = "CloNor"
        Me.CloNor.Size = New System.Drawing.Size(10, 13)
        Me.CloNor.Text = "."
        Me.CloNor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(0, 0)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.LftLyo)
        Me.SplCon.Panel1MinSize = 175
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.RtfPan)
        Me.SplCon.Panel2.Controls.Add(Me.SetLyo)
        Me.SplCon.Panel2.Controls.Add(Me.TopLyo)
        Me.SplCon.Size = New System.Drawing.Size(835, 563)
        Me.SplCon.SplitterDistance = 200
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 2
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.Label7, 0, 7)
        Me.LftLyo.Controls.Add(Me.CloLyo, 1, 7)
        Me.LftLyo.Controls.Add(Me.AliLbl, 0, 0)
        Me.LftLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.LftLyo.Controls.Add(Me.TolLbl, 0, 1)
        Me.LftLyo.Controls.Add(Me.TolVal, 1, 1)
        Me.LftLyo.Controls.Add(Me.ParPrc, 1, 5)
        Me.LftLyo.Controls.Add(Me.ParMul, 1, 6)
        Me.LftLyo.Controls.Add(Me.SelPln, 1, 2)
        Me.LftLyo.Controls.Add(Me.SelGeo, 1, 3)
        Me.LftLyo.Controls.Add(Me.ParLst, 1, 4)
        Me.LftLyo.Controls.Add(Me.PlnLbl, 0, 2)
        Me.LftLyo.Controls.Add(Me.GeoLbl, 0, 3)
        Me.LftLyo.Controls.Add(Me.ParLbl, 0, 4)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(0, 0)
        Me.LftLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 8
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.Size = New System.Drawing.Size(200, 563)
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 448)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 4, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.Text = "Closure:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PlnLbl
        '
        Me.PlnLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PlnLbl.AutoSize = True
        Me.PlnLbl.Location = New System.Drawing.Point(14, 61)
        Me.PlnLbl.Margin = New System.Windows.Forms.Padding(2, 2, 3, 0)
        Me.PlnLbl.Name = "PlnLbl"
        Me.PlnLbl.Size = New System.Drawing.Size(46, 13)
        Me.PlnLbl.Text = "Polyline:"
        Me.PlnLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GeoLbl
        '
        Me.GeoLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GeoLbl.AutoSize = True
        Me.GeoLbl.Location = New System.Drawing.Point(5, 89)
        Me.GeoLbl.Margin = New System.Windows.Forms.Padding(2, 2, 3, 0)
        Me.GeoLbl.Name = "GeoLbl"
        Me.GeoLbl.Size = New System.Drawing.Size(55, 13)
        Me.GeoLbl.Text = "Geometry:"
        Me.GeoLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ParLbl
        '
        Me.ParLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParLbl.AutoSize = True
        Me.ParLbl.Location = New System.Drawing.Point(15, 113)
        Me.ParLbl.Margin = New System.Windows.Forms.Padding(2, 4, 3, 0)
        Me.ParLbl.Name = "ParLbl"
        Me.ParLbl.Size = New System.Drawing.Size(45, 13)
        Me.ParLbl.Text = "Parcels:"
        Me.ParLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RtfPan
        '
        Me.RtfPan.BackColor = System.Drawing.SystemColors.Window
        Me.RtfPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RtfPan.Controls.Add(Me.RtfBox)
        Me.RtfPan.Location = New System.Drawing.Point(13, 62)
        Me.RtfPan.Name = "RtfPan"
        Me.RtfPan.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RtfPan.Size = New System.Drawing.Size(58, 456)
        '
        'RtfBox
        '
        Me.RtfBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtfBox.ContextMenuStrip = Me.EdtMnu
        Me.RtfBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtfBox.Location = New System.Drawing.Point(3, 0)
        Me.RtfBox.Name = "RtfBox"
        Me.RtfBox.Size = New System.Drawing.Size(48, 452)
        Me.RtfBox.Text = ""
        '
        'EdtMnu
        '
        Me.EdtMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EdtCut, Me.EdtCpy, Me.EdtPst, Me.EdtSep, Me.EdtSel})
        Me.EdtMnu.Name = "EditorMenu"
        Me.EdtMnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.EdtMnu.Size = New System.Drawing.Size(123, 98)
        '
        'EdtCut
        '
        Me.EdtCut.Image = My.Resources.Resources.CUT_DK
        Me.EdtCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EdtCut.Name = "EdtCut"
        Me.EdtCut.Size = New System.Drawing.Size(122, 22)
        Me.EdtCut.Tag = "CUT"
        Me.EdtCut.Text = "Cut"
        '
        'EdtCpy
        '
        Me.EdtCpy.Image = My.Resources.Resources.COPY_DK
        Me.EdtCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EdtCpy.Name = "EdtCpy"
        Me.EdtCpy.Size = New System.Drawing.Size(122, 22)
        Me.EdtCpy.Tag = "COPY"
        Me.EdtCpy.Text = "Copy"
        '
        'EdtPst
        '
        Me.EdtPst.Image = My.Resources.Resources.PASTE_DK
        Me.EdtPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EdtPst.Name = "EdtPst"
        Me.EdtPst.Size = New System.Drawing.Size(122, 22)
        Me.EdtPst.Tag = "PASTE"
        Me.EdtPst.Text = "Paste"
        '
        'EdtSep
        '
        Me.EdtSep.Name = "EdtSep"
        Me.EdtSep.Size = New System.Drawing.Size(119, 6)
        '
        'EdtSel
        '
        Me.EdtSel.Image = My.Resources.Resources.SELECT_DK
        Me.EdtSel.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.EdtSel.Name = "EdtSel"
        Me.EdtSel.Size = New System.Drawing.Size(122, 22)
        Me.EdtSel.Tag = "SELECT"
        Me.EdtSel.Text = "Select All"
        '
        'SetLyo
        '
        Me.SetLyo.AutoSize = True
        Me.SetLyo.ColumnCount = 2
        Me.SetLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SetLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SetLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.SetLyo.Controls.Add(Me.TplFrm, 0, 0)
        Me.SetLyo.Controls.Add(Me.BtnLyo, 1, 0)
        Me.SetLyo.Controls.Add(Me.PrpFrm, 0, 1)
        Me.SetLyo.Location = New System.Drawing.Point(77, 62)
        Me.SetLyo.Name = "SetLyo"
        Me.SetLyo.RowCount = 2
        Me.SetLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SetLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.SetLyo.Size = New System.Drawing.Size(519, 475)
        '
        'TplFrm
        '
        Me.TplFrm.AutoSize = True
        Me.TplFrm.Controls.Add(Me.TplLyo)
        Me.TplFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TplFrm.Location = New System.Drawing.Point(3, 3)
        Me.TplFrm.Name = "TplFrm"
        Me.TplFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.TplFrm.Size = New System.Drawing.Size(465, 210)
        Me.TplFrm.Text = "Templates"
        '
        'TplLyo
        '
        Me.TplLyo.AutoSize = True
        Me.TplLyo.ColumnCount = 3
        Me.TplLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TplLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TplLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TplLyo.Controls.Add(Me.SetRtb, 0, 3)
        Me.TplLyo.Controls.Add(Me.KeyLbl, 0, 1)
        Me.TplLyo.Controls.Add(Me.TplBar, 0, 2)
        Me.TplLyo.Controls.Add(Me.KeyWds, 1, 1)
        Me.TplLyo.Controls.Add(Me.KeyIns, 2, 1)
        Me.TplLyo.Controls.Add(Me.Label2, 0, 0)
        Me.TplLyo.Controls.Add(Me.TplTyp, 1, 0)
        Me.TplLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TplLyo.Location = New System.Drawing.Point(6, 16)
        Me.TplLyo.Name = "TplLyo"
        Me.TplLyo.RowCount = 4
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TplLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TplLyo.Size = New System.Drawing.Size(453, 188)
        '
        'SetRtb
        '
        Me.TplLyo.SetColumnSpan(Me.SetRtb, 3)
        Me.SetRtb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetRtb.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetRtb.Location = New System.Drawing.Point(3, 85)
        Me.SetRtb.Name = "SetRtb"
        Me.SetRtb.Size = New System.Drawing.Size(447, 100)
        Me.SetRtb.Text = ""
        '
        'KeyLbl
        '
        Me.KeyLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KeyLbl.AutoSize = True
        Me.KeyLbl.Location = New System.Drawing.Point(2, 35)
        Me.KeyLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.KeyLbl.Name = "KeyLbl"
        Me.KeyLbl.Size = New System.Drawing.Size(56, 13)
        Me.KeyLbl.Text = "Keywords:"
        Me.KeyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TplBar
        '
        Me.TplLyo.SetColumnSpan(Me.TplBar, 3)
        Me.TplBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TplBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TplBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TplUdo, Me.TplRdo, Me.ToolStripSeparator4, Me.TplBld, Me.TplIta, Me.TplUnd, Me.ToolStripSeparator2, Me.TplCut, Me.TplCpy, Me.TplPst})
        Me.TplBar.Location = New System.Drawing.Point(3, 57)
        Me.TplBar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TplBar.Name = "TplBar"
        Me.TplBar.Padding = New System.Windows.Forms.Padding(0)
        Me.TplBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TplBar.Size = New System.Drawing.Size(450, 25)
        '
        'TplUdo
        '
        Me.TplUdo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplUdo.Image = My.Resources.Resources.UNDO_DK
        Me.TplUdo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplUdo.Name = "TplUdo"
        Me.TplUdo.Size = New System.Drawing.Size(23, 22)
        Me.TplUdo.Tag = "UNDO"
        Me.TplUdo.Text = "Undo"
        '
        'TplRdo
        '
        Me.TplRdo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplRdo.Image = My.Resources.Resources.REDO_DK
        Me.TplRdo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplRdo.Name = "TplRdo"
        Me.TplRdo.Size = New System.Drawing.Size(23, 22)
        Me.TplRdo.Tag = "REDO"
        Me.TplRdo.Text = "Redo"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'TplBld
        '
        Me.TplBld.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplBld.Image = My.Resources.Resources.FNTBLD_DK
        Me.TplBld.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplBld.Name = "TplBld"
        Me.TplBld.Size = New System.Drawing.Size(23, 22)
        Me.TplBld.Tag = "FNTBLD"
        Me.TplBld.Text = "Bold"
        '
        'TplIta
        '
        Me.TplIta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplIta.Image = My.Resources.Resources.FNTITA_DK
        Me.TplIta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplIta.Name = "TplIta"
        Me.TplIta.Size = New System.Drawing.Size(23, 22)
        Me.TplIta.Tag = "FNTITA"
        Me.TplIta.Text = "Italic"
        '
        'TplUnd
        '
        Me.TplUnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplUnd.Image = My.Resources.Resources.FNTUND_DK
        Me.TplUnd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplUnd.Name = "TplUnd"
        Me.TplUnd.Size = New System.Drawing.Size(23, 22)
        Me.TplUnd.Tag = "FNTUND"
        Me.TplUnd.Text = "Underline"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TplCut
        '
        Me.TplCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplCut.Image = My.Resources.Resources.CUT_DK
        Me.TplCut.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplCut.Name = "TplCut"
        Me.TplCut.Size = New System.Drawing.Size(23, 22)
        Me.TplCut.Tag = "CUT"
        Me.TplCut.Text = "Cut"
        '
        'TplCpy
        '
        Me.TplCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplCpy.Image = My.Resources.Resources.COPY_DK
        Me.TplCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplCpy.Name = "TplCpy"
        Me.TplCpy.Size = New System.Drawing.Size(23, 22)
        Me.TplCpy.Tag = "COPY"
        Me.TplCpy.Text = "Copy"
        '
        'TplPst
        '
        Me.TplPst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TplPst.Image = My.Resources.Resources.PASTE_DK
        Me.TplPst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TplPst.Name = "TplPst"
        Me.TplPst.Size = New System.Drawing.Size(23, 22)
        Me.TplPst.Tag = "PASTE"
        Me.TplPst.Text = "Paste"
        '
        'KeyWds
        '
        Me.KeyWds.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyWds.BackColor = System.Drawing.SystemColors.Window
        Me.KeyWds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KeyWds.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyWds.Location = New System.Drawing.Point(63, 30)
        Me.KeyWds.Name = "KeyWds"
        Me.KeyWds.Size = New System.Drawing.Size(338, 23)
        '
        'KeyIns
        '
        Me.KeyIns.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.KeyIns.AutoSize = True
        Me.KeyIns.Location = New System.Drawing.Point(407, 30)
        Me.KeyIns.Name = "KeyIns"
        Me.KeyIns.Size = New System.Drawing.Size(43, 24)
        Me.KeyIns.Text = "Insert"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.Text = "Section:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TplTyp
        '
        Me.TplTyp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TplTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TplTyp.FormattingEnabled = True
        Me.TplTyp.Items.AddRange(New Object() {"Reference Beginning", "Reference Ending", "Boundary Beginning", "Boundary Ending", "Line Segment", "Curve (Tangent Normal)", "Curve (Tangent Compound)", "Curve (Tangent Reverse)", "Curve (Non Tangent)", "Document Header", "Document Footer"})
        Me.TplTyp.Location = New System.Drawing.Point(63, 3)
        Me.TplTyp.Name = "TplTyp"
        Me.TplTyp.Size = New System.Drawing.Size(338, 21)
        '
        'BtnLyo
        '
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 1
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Controls.Add(Me.SetImp, 0, 1)
        Me.BtnLyo.Controls.Add(Me.SetExp, 0, 2)
        Me.BtnLyo.Controls.Add(Me.SetSav, 0, 0)
        Me.BtnLyo.Controls.Add(Me.SetRes, 0, 4)
        Me.BtnLyo.Controls.Add(Me.SetUnd, 0, 3)
        Me.BtnLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnLyo.Location = New System.Drawing.Point(471, 9)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 6
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(48, 207)
        '
        'SetImp
        '
        Me.SetImp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetImp.AutoSize = True
        Me.SetImp.Location = New System.Drawing.Point(0, 24)
        Me.SetImp.Margin = New System.Windows.Forms.Padding(0)
        Me.SetImp.Name = "SetImp"
        Me.SetImp.Size = New System.Drawing.Size(48, 24)
        Me.SetImp.Text = "Import"
        '
        'SetExp
        '
        Me.SetExp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetExp.AutoSize = True
        Me.SetExp.Location = New System.Drawing.Point(0, 48)
        Me.SetExp.Margin = New System.Windows.Forms.Padding(0)
        Me.SetExp.Name = "SetExp"
        Me.SetExp.Size = New System.Drawing.Size(48, 24)
        Me.SetExp.Text = "Export"
        '
        'SetSav
        '
        Me.SetSav.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetSav.AutoSize = True
        Me.SetSav.Location = New System.Drawing.Point(0, 0)
        Me.SetSav.Margin = New System.Windows.Forms.Padding(0)
        Me.SetSav.Name = "SetSav"
        Me.SetSav.Size = New System.Drawing.Size(48, 24)
        Me.SetSav.Text = "Save"
        '
        'SetRes
        '
        Me.SetRes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetRes.AutoSize = True
        Me.SetRes.Location = New System.Drawing.Point(0, 96)
        Me.SetRes.Margin = New System.Windows.Forms.Padding(0)
        Me.SetRes.Name = "SetRes"
        Me.SetRes.Size = New System.Drawing.Size(48, 24)
        Me.SetRes.Text = "Reset"
        '
        'SetUnd
        '
        Me.SetUnd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetUnd.AutoSize = True
        Me.SetUnd.Location = New System.Drawing.Point(0, 72)
        Me.SetUnd.Margin = New System.Windows.Forms.Padding(0)
        Me.SetUnd.Name = "SetUnd"
        Me.SetUnd.Size = New System.Drawing.Size(48, 24)
        Me.SetUnd.Text = "Undo"
        '
        'PrpFrm
        '
        Me.PrpFrm.Controls.Add(Me.PrpGrd)
        Me.PrpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpFrm.Location = New System.Drawing.Point(3, 219)
        Me.PrpFrm.Name = "PrpFrm"
        Me.PrpFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrpFrm.Size = New System.Drawing.Size(465, 253)
        Me.PrpFrm.Text = "Properties"
        '
        'PrpGrd
        '
        Me.PrpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpGrd.LineColor = System.Drawing.SystemColors.ControlDark
        Me.PrpGrd.Location = New System.Drawing.Point(6, 19)
        Me.PrpGrd.Name = "PrpGrd"
        Me.PrpGrd.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PrpGrd.Size = New System.Drawing.Size(453, 228)
        Me.PrpGrd.ToolbarVisible = False
        '
        'TopLyo
        '
        Me.TopLyo.AutoSize = True
        Me.TopLyo.ColumnCount = 2
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TopLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLyo.Controls.Add(Me.ActMod, 0, 0)
        Me.TopLyo.Controls.Add(Me.TopBar, 1, 0)
        Me.TopLyo.Controls.Add(Me.BotBar, 1, 1)
        Me.TopLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopLyo.Location = New System.Drawing.Point(0, 0)
        Me.TopLyo.Name = "TopLyo"
        Me.TopLyo.RowCount = 2
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TopLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TopLyo.Size = New System.Drawing.Size(631, 50)
        '
        'ActMod
        '
        Me.ActMod.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActMod.Image = My.Resources.Resources.FORM_DK
        Me.ActMod.Location = New System.Drawing.Point(3, 3)
        Me.ActMod.Name = "ActMod"
        Me.TopLyo.SetRowSpan(Me.ActMod, 2)
        Me.ActMod.Size = New System.Drawing.Size(24, 44)
        Me.ActMod.Tag = "FORM"
        Me.TooTip.SetToolTip(Me.ActMod, "Configuration Editor")
        '
        'BotBar
        '
        Me.BotBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BotBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BotBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FntNam, Me.FntSiz, Me.BotTwo, Me.TbrBld, Me.TbrIta, Me.TbrUdl, Me.BotThr, Me.TbrLft, Me.TbrCen, Me.TbrRgt, Me.BotFou, Me.RtfTxt, Me.RtfFil})
        Me.BotBar.Location = New System.Drawing.Point(30, 25)
        Me.BotBar.Name = "BotBar"
        Me.BotBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BotBar.Size = New System.Drawing.Size(601, 25)
        '
        'FntNam
        '
        Me.FntNam.AutoSize = False
        Me.FntNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FntNam.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FntNam.Name = "FntNam"
        Me.FntNam.Size = New System.Drawing.Size(229, 23)
        Me.FntNam.Sorted = True
        '
        'FntSiz
        '
        Me.FntSiz.AutoSize = False
        Me.FntSiz.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FntSiz.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "36", "48", "72"})
        Me.FntSiz.Name = "FntSiz"
        Me.FntSiz.Size = New System.Drawing.Size(60, 23)
        '
        'BotTwo
        '
        Me.BotTwo.Name = "BotTwo"
        Me.BotTwo.Size = New System.Drawing.Size(6, 25)
        '
        'TbrBld
        '
        Me.TbrBld.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBld.Image = My.Resources.Resources.FNTBLD_DK
        Me.TbrBld.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBld.Name = "TbrBld"
        Me.TbrBld.Size = New System.Drawing.Size(23, 22)
        Me.TbrBld.Tag = "FNTBLD"
        Me.TbrBld.Text = "Bold"
        '
        'TbrIta
        '
        Me.TbrIta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrIta.Image = My.Resources.Resources.FNTITA_DK
        Me.TbrIta.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrIta.Name = "TbrIta"
        Me.TbrIta.Size = New System.Drawing.Size(23, 22)
        Me.TbrIta.Tag = "FNTITA"
        Me.TbrIta.Text = "Italic"
        '
        'TbrUdl
        '
        Me.TbrUdl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrUdl.Image = My.Resources.Resources.FNTUND_DK
        Me.TbrUdl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrUdl.Name = "TbrUdl"
        Me.TbrUdl.Size = New System.Drawing.Size(23, 22)
        Me.TbrUdl.Tag = "FNTUND"
        Me.TbrUdl.Text = "Underline"
        '
        'BotThr
        '
        Me.BotThr.Name = "BotThr"
        Me.BotThr.Size = New System.Drawing.Size(6, 25)
        '
        'TbrLft
        '
        Me.TbrLft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrLft.Image = My.Resources.Resources.ALILFT_DK
        Me.TbrLft.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrLft.Name = "TbrLft"
        Me.TbrLft.Size = New System.Drawing.Size(23, 22)
        Me.TbrLft.Tag = "ALILFT"
        Me.TbrLft.Text = "Align Left"
        '
        'TbrCen
        '
        Me.TbrCen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCen.Image = My.Resources.Resources.ALICEN_DK
        Me.TbrCen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCen.Name = "TbrCen"
        Me.TbrCen.Size = New System.Drawing.Size(23, 22)
        Me.TbrCen.Tag = "ALICEN"
        Me.TbrCen.Text = "Align Center"
        '
        'TbrRgt
        '
        Me.TbrRgt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrRgt.Image = My.Resources.Resources.ALIRGT_DK
        Me.TbrRgt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrRgt.Name = "TbrRgt"
        Me.TbrRgt.Size = New System.Drawing.Size(23, 22)
        Me.TbrRgt.Tag = "ALIRGT"
        Me.TbrRgt.Text = "Align Right"
        '
        'BotFou
        '
        Me.BotFou.Name = "BotFou"
        Me.BotFou.Size = New System.Drawing.Size(6, 25)
        '
        'RtfTxt
        '
        Me.RtfTxt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RtfTxt.Image = My.Resources.Resources.COLORDIA_DK
        Me.RtfTxt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RtfTxt.Name = "RtfTxt"
        Me.RtfTxt.Size = New System.Drawing.Size(23, 22)
        Me.RtfTxt.Tag = "COLOR"
        Me.RtfTxt.Text = "Text Color"
        '
        'RtfFil
        '
        Me.RtfFil.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RtfFil.Image = My.Resources.Resources.PAINT_DK
        Me.RtfFil.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RtfFil.Name = "RtfFil"
        Me.RtfFil.Size = New System.Drawing.Size(23, 22)
        Me.RtfFil.Tag = "PAINT"
        Me.RtfFil.Text = "Background Color"
        '
        'ParLegWriter
        '
        Me.ClientSize = New System.Drawing.Size(838, 566)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.Name = "ParLegWriter"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Legal Writer"
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.CloLyo.ResumeLayout(False)
        Me.CloLyo.PerformLayout()
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.LftLyo.PerformLayout()
        Me.RtfPan.ResumeLayout(False)
        Me.EdtMnu.ResumeLayout(False)
        Me.SetLyo.ResumeLayout(False)
        Me.SetLyo.PerformLayout()
        Me.TplFrm.ResumeLayout(False)
        Me.TplFrm.PerformLayout()
        Me.TplLyo.ResumeLayout(False)
        Me.TplLyo.PerformLayout()
        Me.TplBar.ResumeLayout(False)
        Me.TplBar.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.PrpFrm.ResumeLayout(False)
        Me.TopLyo.ResumeLayout(False)
        Me.TopLyo.PerformLayout()
        Me.BotBar.ResumeLayout(False)
        Me.BotBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
