<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurGridCreate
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
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private  Sub InitializeComponent()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.MthFrm = New System.Windows.Forms.GroupBox()
        Me.MthLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MthTri = New System.Windows.Forms.RadioButton()
        Me.MthInv = New System.Windows.Forms.RadioButton()
        Me.InvRad = New System.Windows.Forms.TextBox()
        Me.PowLbl = New System.Windows.Forms.Label()
        Me.RadLbl = New System.Windows.Forms.Label()
        Me.InvVal = New System.Windows.Forms.ComboBox()
        Me.SizLbl = New System.Windows.Forms.Label()
        Me.CelSiz = New System.Windows.Forms.TextBox()
        Me.TarPik = New System.Windows.Forms.Button()
        Me.IgnZer = New System.Windows.Forms.CheckBox()
        Me.SngObj = New System.Windows.Forms.RadioButton()
        Me.SngTin = New System.Windows.Forms.RadioButton()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.TarFrm = New System.Windows.Forms.GroupBox()
        Me.TarLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ExtFil = New System.Windows.Forms.TextBox()
        Me.ExtSel = New System.Windows.Forms.Button()
        Me.SngExt = New System.Windows.Forms.RadioButton()
        Me.SngDwg = New System.Windows.Forms.RadioButton()
        Me.SngNam = New System.Windows.Forms.ComboBox()
        Me.SrcFrm = New System.Windows.Forms.GroupBox()
        Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SrcSel = New System.Windows.Forms.Button()
        Me.SrcInf = New System.Windows.Forms.TextBox()
        Me.SngLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DatLbl = New System.Windows.Forms.Label()
        Me.CelDat = New System.Windows.Forms.TextBox()
        Me.AppBrk = New System.Windows.Forms.CheckBox()
        Me.GrdDes = New System.Windows.Forms.TextBox()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.AppBnd = New System.Windows.Forms.CheckBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TabCon = New System.Windows.Forms.TabControl()
        Me.SngPag = New System.Windows.Forms.TabPage()
        Me.MulPag = New System.Windows.Forms.TabPage()
        Me.MulLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmOne = New System.Windows.Forms.GroupBox()
        Me.LyoOne = New System.Windows.Forms.TableLayoutPanel()
        Me.LayLst = New System.Windows.Forms.CheckedListBox()
        Me.LayBar = New System.Windows.Forms.ToolStrip()
        Me.LayAll = New System.Windows.Forms.ToolStripButton()
        Me.LayNon = New System.Windows.Forms.ToolStripButton()
        Me.MulLay = New System.Windows.Forms.RadioButton()
        Me.FrmTwo = New System.Windows.Forms.GroupBox()
        Me.LyoTwo = New System.Windows.Forms.TableLayoutPanel()
        Me.MulExt = New System.Windows.Forms.RadioButton()
        Me.MulFol = New System.Windows.Forms.TextBox()
        Me.FolSel = New System.Windows.Forms.Button()
        Me.MulNam = New System.Windows.Forms.ComboBox()
        Me.MulDwg = New System.Windows.Forms.RadioButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MthFrm.SuspendLayout()
        Me.MthLyo.SuspendLayout()
        Me.TarFrm.SuspendLayout()
        Me.TarLyo.SuspendLayout()
        Me.SrcFrm.SuspendLayout()
        Me.SrcLyo.SuspendLayout()
        Me.SngLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.TabCon.SuspendLayout()
        Me.SngPag.SuspendLayout()
        Me.MulPag.SuspendLayout()
        Me.MulLyo.SuspendLayout()
        Me.FrmOne.SuspendLayout()
        Me.LyoOne.SuspendLayout()
        Me.LayBar.SuspendLayout()
        Me.FrmTwo.SuspendLayout()
        Me.LyoTwo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(197, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(91, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'MthFrm
        '
        Me.MthFrm.AutoSize = True
        Me.MthFrm.Controls.Add(Me.MthLyo)
        Me.MthFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MthFrm.Location = New System.Drawing.Point(220, 247)
        Me.MthFrm.Margin = New System.Windows.Forms.Padding(3, 0, 6, 3)
        Me.MthFrm.Name = "MthFrm"
        Me.MthFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.MthFrm.Size = New System.Drawing.Size(131, 174)
        Me.MthFrm.Text = "Method"
        '
        'MthLyo
        '
        Me.MthLyo.AutoSize = True
        Me.MthLyo.ColumnCount = 3
        Me.MthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.MthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MthLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.MthLyo.Controls.Add(Me.MthTri, 0, 0)
        Me.MthLyo.Controls.Add(Me.MthInv, 0, 1)
        Me.MthLyo.Controls.Add(Me.InvRad, 2, 3)
        Me.MthLyo.Controls.Add(Me.PowLbl, 1, 2)
        Me.MthLyo.Controls.Add(Me.RadLbl, 1, 3)
        Me.MthLyo.Controls.Add(Me.InvVal, 2, 2)
        Me.MthLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MthLyo.Location = New System.Drawing.Point(6, 16)
        Me.MthLyo.Name = "MthLyo"
        Me.MthLyo.RowCount = 5
        Me.MthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MthLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MthLyo.Size = New System.Drawing.Size(119, 152)
        '
        'MthTri
        '
        Me.MthTri.AutoSize = True
        Me.MthTri.Checked = True
        Me.MthLyo.SetColumnSpan(Me.MthTri, 3)
        Me.MthTri.Location = New System.Drawing.Point(3, 3)
        Me.MthTri.Name = "MthTri"
        Me.MthTri.Size = New System.Drawing.Size(86, 17)
        Me.MthTri.Text = "Triangulation"
        '
        'MthInv
        '
        Me.MthInv.AutoSize = True
        Me.MthLyo.SetColumnSpan(Me.MthInv, 3)
        Me.MthInv.Location = New System.Drawing.Point(3, 26)
        Me.MthInv.Name = "MthInv"
        Me.MthInv.Size = New System.Drawing.Size(105, 17)
        Me.MthInv.Text = "Inverse Distance"
        '
        'InvRad
        '
        Me.InvRad.AcceptsReturn = True
        Me.InvRad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InvRad.BackColor = System.Drawing.SystemColors.Window
        Me.InvRad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InvRad.Location = New System.Drawing.Point(64, 76)
        Me.InvRad.MaxLength = 0
        Me.InvRad.Name = "InvRad"
        Me.InvRad.Size = New System.Drawing.Size(54, 20)
        Me.InvRad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PowLbl
        '
        Me.PowLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PowLbl.AutoSize = True
        Me.PowLbl.Location = New System.Drawing.Point(21, 54)
        Me.PowLbl.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.PowLbl.Name = "PowLbl"
        Me.PowLbl.Size = New System.Drawing.Size(40, 13)
        Me.PowLbl.Text = "Power:"
        Me.PowLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadLbl
        '
        Me.RadLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RadLbl.AutoSize = True
        Me.RadLbl.Location = New System.Drawing.Point(17, 81)
        Me.RadLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 0)
        Me.RadLbl.Name = "RadLbl"
        Me.RadLbl.Size = New System.Drawing.Size(43, 13)
        Me.RadLbl.Text = "Radius:"
        Me.RadLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InvVal
        '
        Me.InvVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.InvVal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InvVal.FormattingEnabled = True
        Me.InvVal.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.InvVal.Location = New System.Drawing.Point(64, 49)
        Me.InvVal.Name = "InvVal"
        Me.InvVal.Size = New System.Drawing.Size(52, 21)
        '
        'SizLbl
        '
        Me.SizLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SizLbl.AutoSize = True
        Me.SizLbl.Location = New System.Drawing.Point(14, 8)
        Me.SizLbl.Margin = New System.Windows.Forms.Padding(0, 3, 1, 0)
        Me.SizLbl.Name = "SizLbl"
        Me.SizLbl.Size = New System.Drawing.Size(50, 13)
        Me.SizLbl.Text = "Cell Size:"
        Me.SizLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CelSiz
        '
        Me.CelSiz.AcceptsReturn = True
        Me.CelSiz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CelSiz.BackColor = System.Drawing.SystemColors.Window
        Me.CelSiz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CelSiz.Location = New System.Drawing.Point(68, 3)
        Me.CelSiz.MaxLength = 0
        Me.CelSiz.Name = "CelSiz"
        Me.CelSiz.Size = New System.Drawing.Size(99, 20)
        Me.CelSiz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TarPik
        '
        Me.TarPik.Location = New System.Drawing.Point(173, 3)
        Me.TarPik.Name = "TarPik"
        Me.TarPik.Size = New System.Drawing.Size(20, 20)
        Me.TarPik.Text = "<"
        '
        'IgnZer
        '
        Me.IgnZer.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.IgnZer, 3)
        Me.IgnZer.Location = New System.Drawing.Point(3, 99)
        Me.IgnZer.Margin = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(133, 17)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'SngObj
        '
        Me.SngObj.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SngObj.AutoSize = True
        Me.SngObj.Checked = True
        Me.SngObj.Location = New System.Drawing.Point(3, 3)
        Me.SngObj.Name = "SngObj"
        Me.SngObj.Size = New System.Drawing.Size(103, 17)
        Me.SngObj.Text = "Drawing Objects"
        '
        'SngTin
        '
        Me.SngTin.AutoSize = True
        Me.SngTin.Location = New System.Drawing.Point(3, 26)
        Me.SngTin.Name = "SngTin"
        Me.SngTin.Size = New System.Drawing.Size(104, 17)
        Me.SngTin.Text = "Triangulation File"
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(91, 27)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(100, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(91, 27)
        Me.Cancel.Text = "Cancel"
        '
        'TarFrm
        '
        Me.TarFrm.Controls.Add(Me.TarLyo)
        Me.TarFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarFrm.Location = New System.Drawing.Point(3, 112)
        Me.TarFrm.Name = "TarFrm"
        Me.TarFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.TarFrm.Size = New System.Drawing.Size(343, 103)
        Me.TarFrm.Text = "Target"
        '
        'TarLyo
        '
        Me.TarLyo.ColumnCount = 3
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TarLyo.Controls.Add(Me.ExtFil, 1, 1)
        Me.TarLyo.Controls.Add(Me.ExtSel, 2, 1)
        Me.TarLyo.Controls.Add(Me.SngExt, 0, 1)
        Me.TarLyo.Controls.Add(Me.SngDwg, 0, 0)
        Me.TarLyo.Controls.Add(Me.SngNam, 1, 0)
        Me.TarLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarLyo.Location = New System.Drawing.Point(6, 16)
        Me.TarLyo.Name = "TarLyo"
        Me.TarLyo.RowCount = 2
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TarLyo.Size = New System.Drawing.Size(331, 81)
        '
        'ExtFil
        '
        Me.ExtFil.AcceptsReturn = True
        Me.ExtFil.BackColor = System.Drawing.SystemColors.Window
        Me.ExtFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExtFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExtFil.Location = New System.Drawing.Point(113, 30)
        Me.ExtFil.MaxLength = 0
        Me.ExtFil.Multiline = True
        Me.ExtFil.Name = "ExtFil"
        Me.ExtFil.ReadOnly = True
        Me.ExtFil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExtFil.Size = New System.Drawing.Size(185, 48)
        '
        'ExtSel
        '
        Me.ExtSel.Location = New System.Drawing.Point(304, 30)
        Me.ExtSel.Name = "ExtSel"
        Me.ExtSel.Size = New System.Drawing.Size(24, 21)
        Me.ExtSel.Text = "..."
        '
        'SngExt
        '
        Me.SngExt.AutoSize = True
        Me.SngExt.Checked = True
        Me.SngExt.Location = New System.Drawing.Point(3, 30)
        Me.SngExt.Name = "SngExt"
        Me.SngExt.Size = New System.Drawing.Size(82, 17)
        Me.SngExt.Text = "External File"
        '
        'SngDwg
        '
        Me.SngDwg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SngDwg.AutoSize = True
        Me.SngDwg.Location = New System.Drawing.Point(3, 5)
        Me.SngDwg.Name = "SngDwg"
        Me.SngDwg.Size = New System.Drawing.Size(103, 17)
        Me.SngDwg.Text = "Store in Drawing"
        '
        'SngNam
        '
        Me.SngNam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SngNam.FormattingEnabled = True
        Me.SngNam.Location = New System.Drawing.Point(113, 3)
        Me.SngNam.Name = "SngNam"
        Me.SngNam.Size = New System.Drawing.Size(185, 21)
        '
        'SrcFrm
        '
        Me.SrcFrm.Controls.Add(Me.SrcLyo)
        Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcFrm.Location = New System.Drawing.Point(3, 3)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SrcFrm.Size = New System.Drawing.Size(343, 103)
        Me.SrcFrm.Text = "Source"
        '
        'SrcLyo
        '
        Me.SrcLyo.ColumnCount = 3
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.Controls.Add(Me.SrcSel, 2, 0)
        Me.SrcLyo.Controls.Add(Me.SrcInf, 1, 0)
        Me.SrcLyo.Controls.Add(Me.SngObj, 0, 0)
        Me.SrcLyo.Controls.Add(Me.SngTin, 0, 1)
        Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLyo.Location = New System.Drawing.Point(6, 16)
        Me.SrcLyo.Name = "SrcLyo"
        Me.SrcLyo.RowCount = 2
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SrcLyo.Size = New System.Drawing.Size(331, 81)
        '
        'SrcSel
        '
        Me.SrcSel.Location = New System.Drawing.Point(304, 3)
        Me.SrcSel.Name = "SrcSel"
        Me.SrcLyo.SetRowSpan(Me.SrcSel, 2)
        Me.SrcSel.Size = New System.Drawing.Size(24, 21)
        Me.SrcSel.Text = "<"
        '
        'SrcInf
        '
        Me.SrcInf.AcceptsReturn = True
        Me.SrcInf.BackColor = System.Drawing.SystemColors.Window
        Me.SrcInf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SrcInf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcInf.Location = New System.Drawing.Point(113, 3)
        Me.SrcInf.MaxLength = 0
        Me.SrcInf.Multiline = True
        Me.SrcInf.Name = "SrcInf"
        Me.SrcInf.ReadOnly = True
        Me.SrcLyo.SetRowSpan(Me.SrcInf, 2)
        Me.SrcInf.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SrcInf.Size = New System.Drawing.Size(185, 75)
        '
        'SngLyo
        '
        Me.SngLyo.ColumnCount = 1
        Me.SngLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SngLyo.Controls.Add(Me.SrcFrm, 0, 0)
        Me.SngLyo.Controls.Add(Me.TarFrm, 0, 1)
        Me.SngLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SngLyo.Location = New System.Drawing.Point(0, 0)
        Me.SngLyo.Name = "SngLyo"
        Me.SngLyo.RowCount = 2
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SngLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SngLyo.Size = New System.Drawing.Size(349, 218)
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(6, 247)
        Me.PrmFrm.Margin = New System.Windows.Forms.Padding(6, 0, 3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrmFrm.Size = New System.Drawing.Size(208, 174)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.DatLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.CelDat, 1, 1)
        Me.PrmLyo.Controls.Add(Me.AppBrk, 0, 5)
        Me.PrmLyo.Controls.Add(Me.GrdDes, 1, 2)
        Me.PrmLyo.Controls.Add(Me.IgnZer, 0, 3)
        Me.PrmLyo.Controls.Add(Me.SizLbl, 0, 0)
        Me.PrmLyo.Controls.Add(Me.DesLbl, 0, 2)
        Me.PrmLyo.Controls.Add(Me.CelSiz, 1, 0)
        Me.PrmLyo.Controls.Add(Me.TarPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.AppBnd, 0, 4)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(196, 152)
        '
        'DatLbl
        '
        Me.DatLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DatLbl.AutoSize = True
        Me.DatLbl.Location = New System.Drawing.Point(8, 34)
        Me.DatLbl.Margin = New System.Windows.Forms.Padding(0, 3, 1, 0)
        Me.DatLbl.Name = "DatLbl"
        Me.DatLbl.Size = New System.Drawing.Size(56, 13)
        Me.DatLbl.Text = "Data Size:"
        Me.DatLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CelDat
        '
        Me.CelDat.AcceptsReturn = True
        Me.CelDat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CelDat.BackColor = System.Drawing.SystemColors.Control
        Me.PrmLyo.SetColumnSpan(Me.CelDat, 2)
        Me.CelDat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CelDat.Location = New System.Drawing.Point(68, 29)
        Me.CelDat.MaxLength = 0
        Me.CelDat.Name = "CelDat"
        Me.CelDat.ReadOnly = True
        Me.CelDat.Size = New System.Drawing.Size(125, 20)
        Me.CelDat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AppBrk
        '
        Me.AppBrk.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.AppBrk, 3)
        Me.AppBrk.Location = New System.Drawing.Point(3, 135)
        Me.AppBrk.Margin = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.AppBrk.Name = "AppBrk"
        Me.AppBrk.Size = New System.Drawing.Size(149, 17)
        Me.AppBrk.Text = "Apply Selected Breaklines"
        '
        'GrdDes
        '
        Me.GrdDes.AcceptsReturn = True
        Me.GrdDes.BackColor = System.Drawing.SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.GrdDes, 2)
        Me.GrdDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GrdDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdDes.Location = New System.Drawing.Point(68, 55)
        Me.GrdDes.MaxLength = 80
        Me.GrdDes.Multiline = True
        Me.GrdDes.Name = "GrdDes"
        Me.GrdDes.Size = New System.Drawing.Size(125, 40)
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Location = New System.Drawing.Point(1, 55)
        Me.DesLbl.Margin = New System.Windows.Forms.Padding(1, 3, 1, 0)
        Me.DesLbl.Name = "DesLbl"
        Me.DesLbl.Size = New System.Drawing.Size(63, 43)
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AppBnd
        '
        Me.AppBnd.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.AppBnd, 3)
        Me.AppBnd.Location = New System.Drawing.Point(3, 117)
        Me.AppBnd.Margin = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.AppBnd.Name = "AppBnd"
        Me.AppBnd.Size = New System.Drawing.Size(153, 17)
        Me.AppBnd.Text = "Apply Selected Boundaries"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(33, 427)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(291, 33)
        '
        'TabCon
        '
        Me.TabCon.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.FrmLyo.SetColumnSpan(Me.TabCon, 2)
        Me.TabCon.Controls.Add(Me.SngPag)
        Me.TabCon.Controls.Add(Me.MulPag)
        Me.TabCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCon.Location = New System.Drawing.Point(0, 0)
        Me.TabCon.Margin = New System.Windows.Forms.Padding(0)
        Me.TabCon.Name = "TabCon"
        Me.TabCon.Padding = New System.Drawing.Point(0, 0)
        Me.TabCon.SelectedIndex = 0
        Me.TabCon.Size = New System.Drawing.Size(357, 247)
        '
        'SngPag
        '
        Me.SngPag.Controls.Add(Me.SngLyo)
        Me.SngPag.Location = New System.Drawing.Point(4, 25)
        Me.SngPag.Name = "SngPag"
        Me.SngPag.Size = New System.Drawing.Size(349, 218)
        Me.SngPag.Text = "Single"
        '
        'MulPag
        '
        Me.MulPag.Controls.Add(Me.MulLyo)
        Me.MulPag.Location = New System.Drawing.Point(4, 25)
        Me.MulPag.Name = "MulPag"
        Me.MulPag.Size = New System.Drawing.Size(349, 218)
        Me.MulPag.Text = "Multiple"
        '
        'MulLyo
        '
        Me.MulLyo.ColumnCount = 1
        Me.MulLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MulLyo.Controls.Add(Me.FrmOne, 0, 0)
        Me.MulLyo.Controls.Add(Me.FrmTwo, 0, 1)
        Me.MulLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MulLyo.Location = New System.Drawing.Point(0, 0)
        Me.MulLyo.Name = "MulLyo"
        Me.MulLyo.RowCount = 2
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MulLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.MulLyo.Size = New System.Drawing.Size(349, 218)
        '
        'FrmOne
        '
        Me.FrmOne.Controls.Add(Me.LyoOne)
        Me.FrmOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmOne.Location = New System.Drawing.Point(3, 3)
        Me.FrmOne.Name = "FrmOne"
        Me.FrmOne.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.FrmOne.Size = New System.Drawing.Size(343, 103)
        Me.FrmOne.Text = "Source"
        '
        'LyoOne
        '
        Me.LyoOne.ColumnCount = 3
        Me.LyoOne.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.LyoOne.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LyoOne.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LyoOne.Controls.Add(Me.LayLst, 1, 0)
        Me.LyoOne.Controls.Add(Me.LayBar, 2, 0)
        Me.LyoOne.Controls.Add(Me.MulLay, 0, 0)
        Me.LyoOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LyoOne.Location = New System.Drawing.Point(6, 16)
        Me.LyoOne.Name = "LyoOne"
        Me.LyoOne.RowCount = 1
        Me.LyoOne.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LyoOne.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.LyoOne.Size = New System.Drawing.Size(331, 81)
        '
        'LayLst
        '
        Me.LayLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayLst.FormattingEnabled = True
        Me.LayLst.Location = New System.Drawing.Point(123, 3)
        Me.LayLst.Name = "LayLst"
        Me.LayLst.Size = New System.Drawing.Size(173, 75)
        Me.LayLst.Sorted = True
        '
        'LayBar
        '
        Me.LayBar.Dock = System.Windows.Forms.DockStyle.None
        Me.LayBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.LayBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LayAll, Me.LayNon})
        Me.LayBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.LayBar.Location = New System.Drawing.Point(299, 0)
        Me.LayBar.Name = "LayBar"
        Me.LayBar.Size = New System.Drawing.Size(32, 67)
        '
        'LayAll
        '
        Me.LayAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LayAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.LayAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LayAll.Name = "LayAll"
        Me.LayAll.Size = New System.Drawing.Size(30, 20)
        Me.LayAll.Tag = "CHECK1"
        Me.LayAll.Text = "Select All"
        '
        'LayNon
        '
        Me.LayNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LayNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.LayNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.LayNon.Name = "LayNon"
        Me.LayNon.Size = New System.Drawing.Size(30, 20)
        Me.LayNon.Tag = "CHECK0"
        Me.LayNon.Text = "Clear All"
        '
        'MulLay
        '
        Me.MulLay.AutoSize = True
        Me.MulLay.Checked = True
        Me.MulLay.Location = New System.Drawing.Point(3, 3)
        Me.MulLay.Name = "MulLay"
        Me.MulLay.Size = New System.Drawing.Size(98, 17)
        Me.MulLay.Text = "Drawing Layers"
        '
        'FrmTwo
        '
        Me.FrmTwo.AutoSize = True
        Me.FrmTwo.Controls.Add(Me.LyoTwo)
        Me.FrmTwo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmTwo.Location = New System.Drawing.Point(3, 112)
        Me.FrmTwo.Name = "FrmTwo"
        Me.FrmTwo.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.FrmTwo.Size = New System.Drawing.Size(343, 103)
        Me.FrmTwo.Text = "Target"
        '
        'LyoTwo
        '
        Me.LyoTwo.AutoSize = True
        Me.LyoTwo.ColumnCount = 3
        Me.LyoTwo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.LyoTwo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LyoTwo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.LyoTwo.Controls.Add(Me.MulExt, 0, 1)
        Me.LyoTwo.Controls.Add(Me.MulFol, 1, 1)
        Me.LyoTwo.Controls.Add(Me.FolSel, 2, 1)
        Me.LyoTwo.Controls.Add(Me.MulNam, 1, 0)
        Me.LyoTwo.Controls.Add(Me.MulDwg, 0, 0)
        Me.LyoTwo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LyoTwo.Location = New System.Drawing.Point(6, 16)
        Me.LyoTwo.Name = "LyoTwo"
        Me.LyoTwo.RowCount = 2
        Me.LyoTwo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LyoTwo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LyoTwo.Size = New System.Drawing.Size(331, 81)
        '
        'MulExt
        '
        Me.MulExt.AutoSize = True
        Me.MulExt.Checked = True
        Me.MulExt.Location = New System.Drawing.Point(3, 30)
        Me.MulExt.Name = "MulExt"
        Me.MulExt.Size = New System.Drawing.Size(95, 17)
        Me.MulExt.Text = "External Folder"
        '
        'MulFol
        '
        Me.MulFol.AcceptsReturn = True
        Me.MulFol.BackColor = System.Drawing.SystemColors.Window
        Me.MulFol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MulFol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MulFol.Location = New System.Drawing.Point(123, 30)
        Me.MulFol.MaxLength = 0
        Me.MulFol.Multiline = True
        Me.MulFol.Name = "MulFol"
        Me.MulFol.ReadOnly = True
        Me.MulFol.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MulFol.Size = New System.Drawing.Size(175, 48)
        '
        'FolSel
        '
        Me.FolSel.Location = New System.Drawing.Point(304, 30)
        Me.FolSel.Name = "FolSel"
        Me.FolSel.Size = New System.Drawing.Size(24, 21)
        Me.FolSel.Text = "..."
        '
        'MulNam
        '
        Me.MulNam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MulNam.FormattingEnabled = True
        Me.MulNam.Location = New System.Drawing.Point(123, 3)
        Me.MulNam.Name = "MulNam"
        Me.MulNam.Size = New System.Drawing.Size(175, 21)
        Me.MulNam.Text = "[LayNam]"
        '
        'MulDwg
        '
        Me.MulDwg.AutoSize = True
        Me.MulDwg.Location = New System.Drawing.Point(3, 3)
        Me.MulDwg.Name = "MulDwg"
        Me.MulDwg.Size = New System.Drawing.Size(103, 17)
        Me.MulDwg.Text = "Store in Drawing"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.FrmLyo.Controls.Add(Me.MthFrm, 1, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.TabCon, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(357, 463)
        '
        'SurGridCreate
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(357, 469)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(365, 500)
        Me.Name = "SurGridCreate"
        Me.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Grid"
        Me.MthFrm.ResumeLayout(False)
        Me.MthFrm.PerformLayout()
        Me.MthLyo.ResumeLayout(False)
        Me.MthLyo.PerformLayout()
        Me.TarFrm.ResumeLayout(False)
        Me.TarLyo.ResumeLayout(False)
        Me.TarLyo.PerformLayout()
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcLyo.ResumeLayout(False)
        Me.SrcLyo.PerformLayout()
        Me.SngLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.TabCon.ResumeLayout(False)
        Me.SngPag.ResumeLayout(False)
        Me.MulPag.ResumeLayout(False)
        Me.MulLyo.ResumeLayout(False)
        Me.MulLyo.PerformLayout()
        Me.FrmOne.ResumeLayout(False)
        Me.LyoOne.ResumeLayout(False)
        Me.LyoOne.PerformLayout()
        Me.LayBar.ResumeLayout(False)
        Me.LayBar.PerformLayout()
        Me.FrmTwo.ResumeLayout(False)
        Me.FrmTwo.PerformLayout()
        Me.LyoTwo.ResumeLayout(False)
        Me.LyoTwo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents SngObj As System.Windows.Forms.RadioButton
    Public WithEvents SngTin As System.Windows.Forms.RadioButton
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents CelSiz As System.Windows.Forms.TextBox
    Public WithEvents IgnZer As System.Windows.Forms.CheckBox
    Public WithEvents SizLbl As System.Windows.Forms.Label
    Public WithEvents ExtFil As System.Windows.Forms.TextBox
    Public WithEvents ExtSel As System.Windows.Forms.Button
    Public WithEvents SrcInf As System.Windows.Forms.TextBox
    Public WithEvents SrcSel As System.Windows.Forms.Button
    Friend WithEvents MthLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TarPik As System.Windows.Forms.Button
    Public WithEvents MthTri As System.Windows.Forms.RadioButton
    Public WithEvents MthInv As System.Windows.Forms.RadioButton
    Friend WithEvents InvVal As System.Windows.Forms.ComboBox
    Friend WithEvents SngLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SrcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TarLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents GrdDes As System.Windows.Forms.TextBox
    Public WithEvents DesLbl As System.Windows.Forms.Label
    Friend WithEvents MthFrm As System.Windows.Forms.GroupBox
    Friend WithEvents TarFrm As System.Windows.Forms.GroupBox
    Friend WithEvents SrcFrm As System.Windows.Forms.GroupBox
    Public WithEvents InvRad As System.Windows.Forms.TextBox
    Friend WithEvents PowLbl As System.Windows.Forms.Label
    Friend WithEvents RadLbl As System.Windows.Forms.Label
    Public WithEvents SngExt As System.Windows.Forms.RadioButton
    Public WithEvents SngDwg As System.Windows.Forms.RadioButton
    Friend WithEvents SngNam As System.Windows.Forms.ComboBox
    Friend WithEvents TabCon As System.Windows.Forms.TabControl
    Friend WithEvents SngPag As System.Windows.Forms.TabPage
    Friend WithEvents MulPag As System.Windows.Forms.TabPage
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MulLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmOne As System.Windows.Forms.GroupBox
    Friend WithEvents LyoOne As System.Windows.Forms.TableLayoutPanel
    Public WithEvents MulLay As System.Windows.Forms.RadioButton
    Friend WithEvents FrmTwo As System.Windows.Forms.GroupBox
    Friend WithEvents LyoTwo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents MulExt As System.Windows.Forms.RadioButton

    Public WithEvents FolSel As System.Windows.Forms.Button
    Public WithEvents MulFol As System.Windows.Forms.TextBox
    Public WithEvents MulDwg As System.Windows.Forms.RadioButton
    Friend WithEvents MulNam As System.Windows.Forms.ComboBox
    Friend WithEvents LayLst As System.Windows.Forms.CheckedListBox
    Friend WithEvents LayBar As System.Windows.Forms.ToolStrip
    Friend WithEvents LayAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents LayNon As System.Windows.Forms.ToolStripButton
    Public WithEvents AppBnd As System.Windows.Forms.CheckBox
    Public WithEvents AppBrk As System.Windows.Forms.CheckBox
    Public WithEvents DatLbl As System.Windows.Forms.Label
    Public WithEvents CelDat As System.Windows.Forms.TextBox
End Class
