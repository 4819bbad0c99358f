<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PntFileImport))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ProFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrcBar = New System.Windows.Forms.ToolStrip()
        Me.TbrNew = New System.Windows.Forms.ToolStripButton()
        Me.TbrOpn = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrMup = New System.Windows.Forms.ToolStripButton()
        Me.TbrMdn = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrTop = New System.Windows.Forms.ToolStripButton()
        Me.TbrBot = New System.Windows.Forms.ToolStripButton()
        Me.PrcGrd = New System.Windows.Forms.DataGridView()
        Me.ImpFil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImpPth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MatFrm = New System.Windows.Forms.GroupBox()
        Me.MatLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NumRng = New System.Windows.Forms.TextBox()
        Me.NorMin = New System.Windows.Forms.TextBox()
        Me.LblNmi = New System.Windows.Forms.Label()
        Me.LblNum = New System.Windows.Forms.Label()
        Me.MatApp = New System.Windows.Forms.CheckBox()
        Me.WinPik = New System.Windows.Forms.Button()
        Me.NorMax = New System.Windows.Forms.TextBox()
        Me.LblNma = New System.Windows.Forms.Label()
        Me.LblEmi = New System.Windows.Forms.Label()
        Me.EasMin = New System.Windows.Forms.TextBox()
        Me.LblEma = New System.Windows.Forms.Label()
        Me.EasMax = New System.Windows.Forms.TextBox()
        Me.LblZmi = New System.Windows.Forms.Label()
        Me.ElvMin = New System.Windows.Forms.TextBox()
        Me.ElvMax = New System.Windows.Forms.TextBox()
        Me.LblZma = New System.Windows.Forms.Label()
        Me.LblDes = New System.Windows.Forms.Label()
        Me.DesLik = New System.Windows.Forms.TextBox()
        Me.ModFrm = New System.Windows.Forms.GroupBox()
        Me.ModLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AddNum = New System.Windows.Forms.TextBox()
        Me.LblAdd = New System.Windows.Forms.Label()
        Me.LblGrp = New System.Windows.Forms.Label()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.LblFlt = New System.Windows.Forms.Label()
        Me.FltElv = New System.Windows.Forms.TextBox()
        Me.ZomRes = New System.Windows.Forms.CheckBox()
        Me.GrpFil = New System.Windows.Forms.CheckBox()
        Me.ExiFrm = New System.Windows.Forms.GroupBox()
        Me.ExiLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExiUpd = New System.Windows.Forms.RadioButton()
        Me.ExiIgn = New System.Windows.Forms.RadioButton()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ProFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.PrcBar.SuspendLayout()
        Me.MatFrm.SuspendLayout()
        Me.MatLyo.SuspendLayout()
        Me.ModFrm.SuspendLayout()
        Me.ModLyo.SuspendLayout()
        Me.ExiFrm.SuspendLayout()
        Me.ExiLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(141, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(64, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(72, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(63, 24)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(63, 24)
        Me.Accept.Text = "OK"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(67, 507)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(208, 30)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.Controls.Add(Me.ProFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.MatFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ModFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ExiFrm, 0, 3)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(342, 540)
        '
        'ProFrm
        '
        Me.ProFrm.Controls.Add(Me.PrcLyo)
        Me.ProFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProFrm.Location = New System.Drawing.Point(3, 3)
        Me.ProFrm.Name = "ProFrm"
        Me.ProFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.ProFrm.Size = New System.Drawing.Size(336, 158)
        Me.ProFrm.Text = "Process Files"
        '
        'PrcLyo
        '
        Me.PrcLyo.ColumnCount = 2
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrcLyo.Controls.Add(Me.PrcBar, 0, 0)
        Me.PrcLyo.Controls.Add(Me.PrcGrd, 0, 1)
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.RowCount = 2
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrcLyo.Size = New System.Drawing.Size(324, 139)
        '
        'PrcBar
        '
        Me.PrcLyo.SetColumnSpan(Me.PrcBar, 2)
        Me.PrcBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrcBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrNew, Me.TbrOpn, Me.SepOne, Me.TbrMup, Me.TbrMdn, Me.SepTwo, Me.TbrTop, Me.TbrBot})
        Me.PrcBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.PrcBar.Location = New System.Drawing.Point(0, 0)
        Me.PrcBar.Name = "PrcBar"
        Me.PrcBar.Padding = New System.Windows.Forms.Padding(0)
        Me.PrcBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrcBar.Size = New System.Drawing.Size(324, 25)
        '
        'TbrNew
        '
        Me.TbrNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrNew.Image = Global.TorneTix.My.Resources.Resources.NEW_DK
        Me.TbrNew.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrNew.Name = "TbrNew"
        Me.TbrNew.Size = New System.Drawing.Size(23, 22)
        Me.TbrNew.Tag = "NEW"
        Me.TbrNew.Text = "Clear List"
        '
        'TbrOpn
        '
        Me.TbrOpn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrOpn.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.TbrOpn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrOpn.Name = "TbrOpn"
        Me.TbrOpn.Size = New System.Drawing.Size(23, 22)
        Me.TbrOpn.Tag = "OPEN"
        Me.TbrOpn.Text = "Add Files"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 25)
        '
        'TbrMup
        '
        Me.TbrMup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMup.Image = Global.TorneTix.My.Resources.Resources.ROWMOVUPP_DK
        Me.TbrMup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMup.Name = "TbrMup"
        Me.TbrMup.Size = New System.Drawing.Size(23, 22)
        Me.TbrMup.Tag = "ROWMOVUPP"
        Me.TbrMup.Text = "Move Row Up"
        '
        'TbrMdn
        '
        Me.TbrMdn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrMdn.Image = Global.TorneTix.My.Resources.Resources.ROWMOVDNN_DK
        Me.TbrMdn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrMdn.Name = "TbrMdn"
        Me.TbrMdn.Size = New System.Drawing.Size(23, 22)
        Me.TbrMdn.Tag = "ROWMOVDNN"
        Me.TbrMdn.Text = "Move Row Down"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 25)
        '
        'TbrTop
        '
        Me.TbrTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTop.Image = Global.TorneTix.My.Resources.Resources.ROWMOVTOP_DK
        Me.TbrTop.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTop.Name = "TbrTop"
        Me.TbrTop.Size = New System.Drawing.Size(23, 22)
        Me.TbrTop.Tag = "ROWMOVTOP"
        Me.TbrTop.Text = "Move To Top"
        '
        'TbrBot
        '
        Me.TbrBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBot.Image = Global.TorneTix.My.Resources.Resources.ROWMOVBOT_DK
        Me.TbrBot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBot.Name = "TbrBot"
        Me.TbrBot.Size = New System.Drawing.Size(23, 22)
        Me.TbrBot.Tag = "ROWMOVBOT"
        Me.TbrBot.Text = "Move To Bottom"
        '
        'PrcGrd
        '
        Me.PrcGrd.AllowUserToAddRows = False
        Me.PrcGrd.AllowUserToDeleteRows = False
        Me.PrcGrd.AllowUserToResizeRows = False
        Me.PrcGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PrcGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrcGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ImpFil, Me.ImpPth})
        Me.PrcLyo.SetColumnSpan(Me.PrcGrd, 2)
        Me.PrcGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.PrcGrd.Location = New System.Drawing.Point(3, 28)
        Me.PrcGrd.MultiSelect = False
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersVisible = False
        Me.PrcGrd.RowTemplate.Height = 18
        Me.PrcGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrcGrd.Size = New System.Drawing.Size(318, 108)
        '
        'ImpFil
        '
        Me.ImpFil.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ImpFil.HeaderText = "File"
        Me.ImpFil.Name = "ImpFil"
        Me.ImpFil.Width = 48
        '
        'ImpPth
        '
        Me.ImpPth.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ImpPth.HeaderText = "Path"
        Me.ImpPth.Name = "ImpPth"
        '
        'MatFrm
        '
        Me.MatFrm.AutoSize = True
        Me.MatFrm.Controls.Add(Me.MatLyo)
        Me.MatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatFrm.Location = New System.Drawing.Point(3, 167)
        Me.MatFrm.Name = "MatFrm"
        Me.MatFrm.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.MatFrm.Size = New System.Drawing.Size(336, 165)
        Me.MatFrm.Text = "Matching Criteria"
        '
        'MatLyo
        '
        Me.MatLyo.AutoSize = True
        Me.MatLyo.ColumnCount = 5
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MatLyo.Controls.Add(Me.NumRng, 1, 1)
        Me.MatLyo.Controls.Add(Me.NorMin, 1, 2)
        Me.MatLyo.Controls.Add(Me.LblNmi, 0, 2)
        Me.MatLyo.Controls.Add(Me.LblNum, 0, 1)
        Me.MatLyo.Controls.Add(Me.MatApp, 0, 0)
        Me.MatLyo.Controls.Add(Me.WinPik, 4, 2)
        Me.MatLyo.Controls.Add(Me.NorMax, 3, 2)
        Me.MatLyo.Controls.Add(Me.LblNma, 2, 2)
        Me.MatLyo.Controls.Add(Me.LblEmi, 0, 3)
        Me.MatLyo.Controls.Add(Me.EasMin, 1, 3)
        Me.MatLyo.Controls.Add(Me.LblEma, 2, 3)
        Me.MatLyo.Controls.Add(Me.EasMax, 3, 3)
        Me.MatLyo.Controls.Add(Me.LblZmi, 0, 4)
        Me.MatLyo.Controls.Add(Me.ElvMin, 1, 4)
        Me.MatLyo.Controls.Add(Me.ElvMax, 3, 4)
        Me.MatLyo.Controls.Add(Me.LblZma, 2, 4)
        Me.MatLyo.Controls.Add(Me.LblDes, 0, 5)
        Me.MatLyo.Controls.Add(Me.DesLik, 1, 5)
        Me.MatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatLyo.Location = New System.Drawing.Point(3, 16)
        Me.MatLyo.Name = "MatLyo"
        Me.MatLyo.RowCount = 6
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MatLyo.Size = New System.Drawing.Size(330, 143)
        '
        'NumRng
        '
        Me.NumRng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumRng.BackColor = System.Drawing.SystemColors.Window
        Me.NumRng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumRng.Location = New System.Drawing.Point(69, 25)
        Me.NumRng.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumRng.MaxLength = 0
        Me.NumRng.Name = "NumRng"
        Me.NumRng.Size = New System.Drawing.Size(82, 20)
        '
        'NorMin
        '
        Me.NorMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMin.BackColor = System.Drawing.SystemColors.Window
        Me.NorMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMin.Location = New System.Drawing.Point(69, 49)
        Me.NorMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMin.MaxLength = 0
        Me.NorMin.Name = "NorMin"
        Me.NorMin.Size = New System.Drawing.Size(82, 20)
        Me.NorMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNmi
        '
        Me.LblNmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNmi.AutoSize = True
        Me.LblNmi.Location = New System.Drawing.Point(10, 52)
        Me.LblNmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNmi.Name = "LblNmi"
        Me.LblNmi.Size = New System.Drawing.Size(56, 13)
        Me.LblNmi.Text = "North Min:"
        Me.LblNmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNum
        '
        Me.LblNum.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNum.AutoSize = True
        Me.LblNum.Location = New System.Drawing.Point(14, 28)
        Me.LblNum.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblNum.Name = "LblNum"
        Me.LblNum.Size = New System.Drawing.Size(52, 13)
        Me.LblNum.Text = "Numbers:"
        Me.LblNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MatApp
        '
        Me.MatApp.AutoSize = True
        Me.MatLyo.SetColumnSpan(Me.MatApp, 5)
        Me.MatApp.Location = New System.Drawing.Point(6, 3)
        Me.MatApp.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.MatApp.Name = "MatApp"
        Me.MatApp.Size = New System.Drawing.Size(144, 17)
        Me.MatApp.Text = "Apply To Imported Points"
        '
        'WinPik
        '
        Me.WinPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.WinPik.Location = New System.Drawing.Point(307, 49)
        Me.WinPik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.WinPik.Name = "WinPik"
        Me.MatLyo.SetRowSpan(Me.WinPik, 2)
        Me.WinPik.Size = New System.Drawing.Size(20, 44)
        Me.WinPik.Text = "<"
        '
        'NorMax
        '
        Me.NorMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorMax.BackColor = System.Drawing.SystemColors.Window
        Me.NorMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NorMax.Location = New System.Drawing.Point(219, 49)
        Me.NorMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorMax.MaxLength = 0
        Me.NorMax.Name = "NorMax"
        Me.NorMax.Size = New System.Drawing.Size(82, 20)
        Me.NorMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblNma
        '
        Me.LblNma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblNma.AutoSize = True
        Me.LblNma.Location = New System.Drawing.Point(157, 52)
        Me.LblNma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblNma.Name = "LblNma"
        Me.LblNma.Size = New System.Drawing.Size(59, 13)
        Me.LblNma.Text = "North Max:"
        Me.LblNma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblEmi
        '
        Me.LblEmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEmi.AutoSize = True
        Me.LblEmi.Location = New System.Drawing.Point(15, 76)
        Me.LblEmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblEmi.Name = "LblEmi"
        Me.LblEmi.Size = New System.Drawing.Size(51, 13)
        Me.LblEmi.Text = "East Min:"
        Me.LblEmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMin
        '
        Me.EasMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMin.BackColor = System.Drawing.SystemColors.Window
        Me.EasMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMin.Location = New System.Drawing.Point(69, 73)
        Me.EasMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMin.MaxLength = 0
        Me.EasMin.Name = "EasMin"
        Me.EasMin.Size = New System.Drawing.Size(82, 20)
        Me.EasMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblEma
        '
        Me.LblEma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblEma.AutoSize = True
        Me.LblEma.Location = New System.Drawing.Point(162, 76)
        Me.LblEma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblEma.Name = "LblEma"
        Me.LblEma.Size = New System.Drawing.Size(54, 13)
        Me.LblEma.Text = "East Max:"
        Me.LblEma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasMax
        '
        Me.EasMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasMax.BackColor = System.Drawing.SystemColors.Window
        Me.EasMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EasMax.Location = New System.Drawing.Point(219, 73)
        Me.EasMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasMax.MaxLength = 0
        Me.EasMax.Name = "EasMax"
        Me.EasMax.Size = New System.Drawing.Size(82, 20)
        Me.EasMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblZmi
        '
        Me.LblZmi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblZmi.AutoSize = True
        Me.LblZmi.Location = New System.Drawing.Point(15, 100)
        Me.LblZmi.Margin = New System.Windows.Forms.Padding(0)
        Me.LblZmi.Name = "LblZmi"
        Me.LblZmi.Size = New System.Drawing.Size(51, 13)
        Me.LblZmi.Text = "Elev Min:"
        Me.LblZmi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvMin
        '
        Me.ElvMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvMin.BackColor = System.Drawing.SystemColors.Window
        Me.ElvMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvMin.Location = New System.Drawing.Point(69, 97)
        Me.ElvMin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvMin.MaxLength = 0
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.Size = New System.Drawing.Size(82, 20)
        Me.ElvMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvMax
        '
        Me.ElvMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvMax.BackColor = System.Drawing.SystemColors.Window
        Me.ElvMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ElvMax.Location = New System.Drawing.Point(219, 97)
        Me.ElvMax.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvMax.MaxLength = 0
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.Size = New System.Drawing.Size(82, 20)
        Me.ElvMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblZma
        '
        Me.LblZma.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblZma.AutoSize = True
        Me.LblZma.Location = New System.Drawing.Point(162, 100)
        Me.LblZma.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblZma.Name = "LblZma"
        Me.LblZma.Size = New System.Drawing.Size(54, 13)
        Me.LblZma.Text = "Elev Max:"
        Me.LblZma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDes
        '
        Me.LblDes.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblDes.AutoSize = True
        Me.LblDes.Location = New System.Drawing.Point(3, 124)
        Me.LblDes.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LblDes.Name = "LblDes"
        Me.LblDes.Size = New System.Drawing.Size(63, 13)
        Me.LblDes.Text = "Description:"
        Me.LblDes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLik
        '
        Me.DesLik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLik.BackColor = System.Drawing.SystemColors.Window
        Me.MatLyo.SetColumnSpan(Me.DesLik, 3)
        Me.DesLik.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DesLik.Location = New System.Drawing.Point(69, 121)
        Me.DesLik.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesLik.MaxLength = 0
        Me.DesLik.Name = "DesLik"
        Me.DesLik.Size = New System.Drawing.Size(232, 20)
        '
        'ModFrm
        '
        Me.ModFrm.AutoSize = True
        Me.ModFrm.Controls.Add(Me.ModLyo)
        Me.ModFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModFrm.Location = New System.Drawing.Point(3, 338)
        Me.ModFrm.Name = "ModFrm"
        Me.ModFrm.Size = New System.Drawing.Size(336, 115)
        Me.ModFrm.Text = "Modifiers"
        '
        'ModLyo
        '
        Me.ModLyo.AutoSize = True
        Me.ModLyo.ColumnCount = 3
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ModLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ModLyo.Controls.Add(Me.AddNum, 1, 1)
        Me.ModLyo.Controls.Add(Me.LblAdd, 0, 1)
        Me.ModLyo.Controls.Add(Me.LblGrp, 0, 0)
        Me.ModLyo.Controls.Add(Me.PntGrp, 1, 0)
        Me.ModLyo.Controls.Add(Me.LblFlt, 0, 2)
        Me.ModLyo.Controls.Add(Me.FltElv, 1, 2)
        Me.ModLyo.Controls.Add(Me.ZomRes, 1, 3)
        Me.ModLyo.Controls.Add(Me.GrpFil, 2, 0)
        Me.ModLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModLyo.Location = New System.Drawing.Point(3, 16)
        Me.ModLyo.Name = "ModLyo"
        Me.ModLyo.RowCount = 4
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ModLyo.Size = New System.Drawing.Size(330, 96)
        '
        'AddNum
        '
        Me.AddNum.AcceptsReturn = True
        Me.AddNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddNum.BackColor = System.Drawing.SystemColors.Window
        Me.AddNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddNum.Location = New System.Drawing.Point(103, 27)
        Me.AddNum.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AddNum.MaxLength = 0
        Me.AddNum.Name = "AddNum"
        Me.AddNum.Size = New System.Drawing.Size(130, 20)
        '
        'LblAdd
        '
        Me.LblAdd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblAdd.AutoSize = True
        Me.LblAdd.Location = New System.Drawing.Point(7, 30)
        Me.LblAdd.Name = "LblAdd"
        Me.LblAdd.Size = New System.Drawing.Size(90, 13)
        Me.LblAdd.Text = "Add To Numbers:"
        Me.LblAdd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LblGrp
        '
        Me.LblGrp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblGrp.AutoSize = True
        Me.LblGrp.Location = New System.Drawing.Point(31, 6)
        Me.LblGrp.Name = "LblGrp"
        Me.LblGrp.Size = New System.Drawing.Size(66, 13)
        Me.LblGrp.Text = "Point Group:"
        Me.LblGrp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.FormattingEnabled = True
        Me.PntGrp.Location = New System.Drawing.Point(103, 2)
        Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(130, 21)
        '
        'LblFlt
        '
        Me.LblFlt.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LblFlt.AutoSize = True
        Me.LblFlt.Location = New System.Drawing.Point(3, 54)
        Me.LblFlt.Name = "LblFlt"
        Me.LblFlt.Size = New System.Drawing.Size(94, 13)
        Me.LblFlt.Text = "Flatten Elevations:"
        Me.LblFlt.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FltElv
        '
        Me.FltElv.AcceptsReturn = True
        Me.FltElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FltElv.BackColor = System.Drawing.SystemColors.Window
        Me.FltElv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FltElv.Location = New System.Drawing.Point(103, 51)
        Me.FltElv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FltElv.MaxLength = 0
        Me.FltElv.Name = "FltElv"
        Me.FltElv.Size = New System.Drawing.Size(130, 20)
        Me.FltElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ZomRes
        '
        Me.ZomRes.AutoSize = True
        Me.ModLyo.SetColumnSpan(Me.ZomRes, 2)
        Me.ZomRes.Location = New System.Drawing.Point(103, 76)
        Me.ZomRes.Name = "ZomRes"
        Me.ZomRes.Size = New System.Drawing.Size(107, 17)
        Me.ZomRes.Text = "Zoom To Results"
        '
        'GrpFil
        '
        Me.GrpFil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrpFil.AutoSize = True
        Me.GrpFil.Location = New System.Drawing.Point(239, 4)
        Me.GrpFil.Name = "GrpFil"
        Me.GrpFil.Size = New System.Drawing.Size(88, 17)
        Me.GrpFil.Text = "By File Name"
        '
        'ExiFrm
        '
        Me.ExiFrm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExiFrm.AutoSize = True
        Me.ExiFrm.Controls.Add(Me.ExiLyo)
        Me.ExiFrm.Location = New System.Drawing.Point(3, 459)
        Me.ExiFrm.Name = "ExiFrm"
        Me.ExiFrm.Size = New System.Drawing.Size(336, 42)
        Me.ExiFrm.Text = "Existing Points"
        '
        'ExiLyo
        '
        Me.ExiLyo.AutoSize = True
        Me.ExiLyo.ColumnCount = 2
        Me.ExiLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ExiLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ExiLyo.Controls.Add(Me.ExiUpd, 0, 0)
        Me.ExiLyo.Controls.Add(Me.ExiIgn, 1, 0)
        Me.ExiLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExiLyo.Location = New System.Drawing.Point(3, 16)
        Me.ExiLyo.Name = "ExiLyo"
        Me.ExiLyo.RowCount = 1
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExiLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ExiLyo.Size = New System.Drawing.Size(330, 23)
        '
        'ExiUpd
        '
        Me.ExiUpd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExiUpd.AutoSize = True
        Me.ExiUpd.Location = New System.Drawing.Point(3, 3)
        Me.ExiUpd.Name = "ExiUpd"
        Me.ExiUpd.Size = New System.Drawing.Size(86, 17)
        Me.ExiUpd.Text = "Update Data"
        '
        'ExiIgn
        '
        Me.ExiIgn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ExiIgn.AutoSize = True
        Me.ExiIgn.Location = New System.Drawing.Point(95, 3)
        Me.ExiIgn.Name = "ExiIgn"
        Me.ExiIgn.Size = New System.Drawing.Size(81, 17)
        Me.ExiIgn.Text = "Ignore/Skip"
        '
        'PntFileImport
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(348, 546)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(340, 550)
        Me.Name = "PntFileImport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File Import"
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ProFrm.ResumeLayout(False)
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.PrcBar.ResumeLayout(False)
        Me.PrcBar.PerformLayout()
        Me.MatFrm.ResumeLayout(False)
        Me.MatFrm.PerformLayout()
        Me.MatLyo.ResumeLayout(False)
        Me.MatLyo.PerformLayout()
        Me.ModFrm.ResumeLayout(False)
        Me.ModFrm.PerformLayout()
        Me.ModLyo.ResumeLayout(False)
        Me.ModLyo.PerformLayout()
        Me.ExiFrm.ResumeLayout(False)
        Me.ExiFrm.PerformLayout()
        Me.ExiLyo.ResumeLayout(False)
        Me.ExiLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ProFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrcBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrOpn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrMup As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrMdn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrBot As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrcGrd As System.Windows.Forms.DataGridView
    Friend WithEvents ImpFil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ImpPth As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents MatFrm As System.Windows.Forms.GroupBox
    Friend WithEvents MatLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents NumRng As System.Windows.Forms.TextBox
    Public WithEvents NorMin As System.Windows.Forms.TextBox
    Public WithEvents LblNmi As System.Windows.Forms.Label
    Public WithEvents LblNum As System.Windows.Forms.Label
    Friend WithEvents MatApp As System.Windows.Forms.CheckBox
    Public WithEvents LblEmi As System.Windows.Forms.Label
    Public WithEvents EasMin As System.Windows.Forms.TextBox
    Public WithEvents LblEma As System.Windows.Forms.Label
    Public WithEvents EasMax As System.Windows.Forms.TextBox
    Public WithEvents LblNma As System.Windows.Forms.Label
    Public WithEvents NorMax As System.Windows.Forms.TextBox
    Public WithEvents WinPik As System.Windows.Forms.Button
    Public WithEvents LblZmi As System.Windows.Forms.Label
    Public WithEvents ElvMin As System.Windows.Forms.TextBox
    Public WithEvents LblZma As System.Windows.Forms.Label
    Public WithEvents ElvMax As System.Windows.Forms.TextBox
    Public WithEvents LblDes As System.Windows.Forms.Label
    Public WithEvents DesLik As System.Windows.Forms.TextBox
    Public WithEvents ModFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ModLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents FltElv As System.Windows.Forms.TextBox
    Public WithEvents AddNum As System.Windows.Forms.TextBox
    Public WithEvents LblFlt As System.Windows.Forms.Label
    Public WithEvents LblAdd As System.Windows.Forms.Label
    Public WithEvents LblGrp As System.Windows.Forms.Label
    Friend WithEvents PntGrp As System.Windows.Forms.ComboBox
    Friend WithEvents ExiFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ExiLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExiIgn As System.Windows.Forms.RadioButton
    Friend WithEvents ExiUpd As System.Windows.Forms.RadioButton
    Friend WithEvents ZomRes As System.Windows.Forms.CheckBox
    Friend WithEvents GrpFil As System.Windows.Forms.CheckBox

End Class
