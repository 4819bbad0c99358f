<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlcElevLabel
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
        Me.OvrLab = New System.Windows.Forms.Label()
        Me.SclLab = New System.Windows.Forms.Label()
        Me.XofLbl = New System.Windows.Forms.Label()
        Me.YofLbl = New System.Windows.Forms.Label()
        Me.ObjFrm = New System.Windows.Forms.GroupBox()
        Me.ObjLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SelPol = New System.Windows.Forms.Button()
        Me.SelLay = New System.Windows.Forms.ComboBox()
        Me.LayLbl = New System.Windows.Forms.Label()
        Me.SelLab = New System.Windows.Forms.Label()
        Me.RotLbl = New System.Windows.Forms.Label()
        Me.Accept = New System.Windows.Forms.Button()
        Me.StyLst = New System.Windows.Forms.ComboBox()
        Me.SpcLbl = New System.Windows.Forms.Label()
        Me.StyLbl = New System.Windows.Forms.Label()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.WidLbl = New System.Windows.Forms.Label()
        Me.SpcFrm = New System.Windows.Forms.GroupBox()
        Me.SpcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LabDec = New System.Windows.Forms.Label()
        Me.YofVal = New System.Windows.Forms.NumericUpDown()
        Me.XofVal = New System.Windows.Forms.NumericUpDown()
        Me.RotVal = New System.Windows.Forms.NumericUpDown()
        Me.SclVal = New System.Windows.Forms.NumericUpDown()
        Me.WidVal = New System.Windows.Forms.NumericUpDown()
        Me.GapVal = New System.Windows.Forms.NumericUpDown()
        Me.RunLen = New System.Windows.Forms.NumericUpDown()
        Me.ObjScl = New System.Windows.Forms.NumericUpDown()
        Me.LenLbl = New System.Windows.Forms.Label()
        Me.NumDec = New System.Windows.Forms.ComboBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ObjFrm.SuspendLayout()
        Me.ObjLyo.SuspendLayout()
        Me.SpcFrm.SuspendLayout()
        Me.SpcLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'OvrLab
        '
        Me.OvrLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OvrLab.AutoSize = True
        Me.OvrLab.Location = New System.Drawing.Point(13, 6)
        Me.OvrLab.Name = "OvrLab"
        Me.OvrLab.Size = New System.Drawing.Size(43, 13)
        Me.OvrLab.Text = "Overall:"
        Me.OvrLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SclLab
        '
        Me.SclLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SclLab.AutoSize = True
        Me.SclLab.Location = New System.Drawing.Point(19, 85)
        Me.SclLab.Name = "SclLab"
        Me.SclLab.Size = New System.Drawing.Size(37, 13)
        Me.SclLab.Text = "Scale:"
        Me.SclLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XofLbl
        '
        Me.XofLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.XofLbl.AutoSize = True
        Me.XofLbl.Location = New System.Drawing.Point(11, 111)
        Me.XofLbl.Name = "XofLbl"
        Me.XofLbl.Size = New System.Drawing.Size(45, 13)
        Me.XofLbl.Text = "XOffset:"
        Me.XofLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'YofLbl
        '
        Me.YofLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.YofLbl.AutoSize = True
        Me.YofLbl.Location = New System.Drawing.Point(128, 111)
        Me.YofLbl.Name = "YofLbl"
        Me.YofLbl.Size = New System.Drawing.Size(45, 13)
        Me.YofLbl.Text = "YOffset:"
        Me.YofLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ObjFrm
        '
        Me.ObjFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.ObjFrm, 2)
        Me.ObjFrm.Controls.Add(Me.ObjLyo)
        Me.ObjFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjFrm.Location = New System.Drawing.Point(3, 3)
        Me.ObjFrm.Name = "ObjFrm"
        Me.ObjFrm.Size = New System.Drawing.Size(254, 75)
        Me.ObjFrm.Text = "Objects"
        '
        'ObjLyo
        '
        Me.ObjLyo.AutoSize = True
        Me.ObjLyo.ColumnCount = 3
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ObjLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ObjLyo.Controls.Add(Me.SelPol, 0, 0)
        Me.ObjLyo.Controls.Add(Me.SelLay, 1, 1)
        Me.ObjLyo.Controls.Add(Me.LayLbl, 0, 1)
        Me.ObjLyo.Controls.Add(Me.SelLab, 2, 0)
        Me.ObjLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ObjLyo.Location = New System.Drawing.Point(3, 16)
        Me.ObjLyo.Name = "ObjLyo"
        Me.ObjLyo.RowCount = 2
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ObjLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ObjLyo.Size = New System.Drawing.Size(248, 56)
        '
        'SelPol
        '
        Me.SelPol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelPol.AutoSize = True
        Me.ObjLyo.SetColumnSpan(Me.SelPol, 2)
        Me.SelPol.Location = New System.Drawing.Point(3, 3)
        Me.SelPol.Name = "SelPol"
        Me.SelPol.Size = New System.Drawing.Size(133, 23)
        Me.SelPol.Text = "< Select Polylines"
        '
        'SelLay
        '
        Me.SelLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelLay.BackColor = System.Drawing.SystemColors.Window
        Me.ObjLyo.SetColumnSpan(Me.SelLay, 2)
        Me.SelLay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelLay.Location = New System.Drawing.Point(45, 32)
        Me.SelLay.Name = "SelLay"
        Me.SelLay.Size = New System.Drawing.Size(200, 21)
        '
        'LayLbl
        '
        Me.LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLbl.AutoSize = True
        Me.LayLbl.Location = New System.Drawing.Point(3, 36)
        Me.LayLbl.Name = "LayLbl"
        Me.LayLbl.Size = New System.Drawing.Size(36, 13)
        Me.LayLbl.Text = "Layer:"
        Me.LayLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SelLab
        '
        Me.SelLab.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SelLab.AutoSize = True
        Me.SelLab.Location = New System.Drawing.Point(142, 8)
        Me.SelLab.Name = "SelLab"
        Me.SelLab.Size = New System.Drawing.Size(103, 13)
        Me.SelLab.Text = "(0) Objects Selected"
        '
        'RotLbl
        '
        Me.RotLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RotLbl.AutoSize = True
        Me.RotLbl.Location = New System.Drawing.Point(131, 85)
        Me.RotLbl.Name = "RotLbl"
        Me.RotLbl.Size = New System.Drawing.Size(42, 13)
        Me.RotLbl.Text = "Rotate:"
        Me.RotLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Accept
        '
        Me.Accept.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Accept.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(53, 23)
        Me.Accept.Text = "OK"
        '
        'StyLst
        '
        Me.StyLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StyLst.BackColor = System.Drawing.SystemColors.Window
        Me.SpcLyo.SetColumnSpan(Me.StyLst, 3)
        Me.StyLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StyLst.Location = New System.Drawing.Point(62, 55)
        Me.StyLst.Name = "StyLst"
        Me.StyLst.Size = New System.Drawing.Size(177, 21)
        '
        'SpcLbl
        '
        Me.SpcLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SpcLbl.AutoSize = True
        Me.SpcLbl.Location = New System.Drawing.Point(15, 32)
        Me.SpcLbl.Name = "SpcLbl"
        Me.SpcLbl.Size = New System.Drawing.Size(41, 13)
        Me.SpcLbl.Text = "Space:"
        Me.SpcLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StyLbl
        '
        Me.StyLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.StyLbl.AutoSize = True
        Me.StyLbl.Location = New System.Drawing.Point(23, 59)
        Me.StyLbl.Name = "StyLbl"
        Me.StyLbl.Size = New System.Drawing.Size(33, 13)
        Me.StyLbl.Text = "Style:"
        Me.StyLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ShoHlp.Location = New System.Drawing.Point(121, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(55, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'WidLbl
        '
        Me.WidLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WidLbl.AutoSize = True
        Me.WidLbl.Location = New System.Drawing.Point(135, 32)
        Me.WidLbl.Name = "WidLbl"
        Me.WidLbl.Size = New System.Drawing.Size(38, 13)
        Me.WidLbl.Text = "Width:"
        Me.WidLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SpcFrm
        '
        Me.SpcFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.SpcFrm, 2)
        Me.SpcFrm.Controls.Add(Me.SpcLyo)
        Me.SpcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpcFrm.Location = New System.Drawing.Point(3, 84)
        Me.SpcFrm.Name = "SpcFrm"
        Me.SpcFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SpcFrm.Size = New System.Drawing.Size(254, 180)
        Me.SpcFrm.Text = "Specifications"
        '
        'SpcLyo
        '
        Me.SpcLyo.AutoSize = True
        Me.SpcLyo.ColumnCount = 4
        Me.SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SpcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SpcLyo.Controls.Add(Me.LabDec, 0, 5)
        Me.SpcLyo.Controls.Add(Me.YofVal, 3, 4)
        Me.SpcLyo.Controls.Add(Me.XofVal, 1, 4)
        Me.SpcLyo.Controls.Add(Me.RotVal, 3, 3)
        Me.SpcLyo.Controls.Add(Me.SclVal, 1, 3)
        Me.SpcLyo.Controls.Add(Me.WidVal, 3, 1)
        Me.SpcLyo.Controls.Add(Me.GapVal, 1, 1)
        Me.SpcLyo.Controls.Add(Me.RunLen, 3, 0)
        Me.SpcLyo.Controls.Add(Me.StyLst, 1, 2)
        Me.SpcLyo.Controls.Add(Me.StyLbl, 0, 2)
        Me.SpcLyo.Controls.Add(Me.XofLbl, 0, 4)
        Me.SpcLyo.Controls.Add(Me.YofLbl, 2, 4)
        Me.SpcLyo.Controls.Add(Me.SclLab, 0, 3)
        Me.SpcLyo.Controls.Add(Me.ObjScl, 1, 0)
        Me.SpcLyo.Controls.Add(Me.OvrLab, 0, 0)
        Me.SpcLyo.Controls.Add(Me.SpcLbl, 0, 1)
        Me.SpcLyo.Controls.Add(Me.WidLbl, 2, 1)
        Me.SpcLyo.Controls.Add(Me.RotLbl, 2, 3)
        Me.SpcLyo.Controls.Add(Me.LenLbl, 2, 0)
        Me.SpcLyo.Controls.Add(Me.NumDec, 1, 5)
        Me.SpcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpcLyo.Location = New System.Drawing.Point(6, 16)
        Me.SpcLyo.Name = "SpcLyo"
        Me.SpcLyo.RowCount = 6
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SpcLyo.Size = New System.Drawing.Size(242, 158)
        '
        'LabDec
        '
        Me.LabDec.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabDec.AutoSize = True
        Me.LabDec.Location = New System.Drawing.Point(3, 138)
        Me.LabDec.Name = "LabDec"
        Me.LabDec.Size = New System.Drawing.Size(53, 13)
        Me.LabDec.Text = "Decimals:"
        Me.LabDec.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'YofVal
        '
        Me.YofVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YofVal.DecimalPlaces = 3
        Me.YofVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.YofVal.Location = New System.Drawing.Point(179, 108)
        Me.YofVal.Name = "YofVal"
        Me.YofVal.Size = New System.Drawing.Size(60, 20)
        Me.YofVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.YofVal.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'XofVal
        '
        Me.XofVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XofVal.DecimalPlaces = 3
        Me.XofVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.XofVal.Location = New System.Drawing.Point(62, 108)
        Me.XofVal.Name = "XofVal"
        Me.XofVal.Size = New System.Drawing.Size(60, 20)
        Me.XofVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.XofVal.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'RotVal
        '
        Me.RotVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RotVal.DecimalPlaces = 3
        Me.RotVal.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RotVal.Location = New System.Drawing.Point(179, 82)
        Me.RotVal.Name = "RotVal"
        Me.RotVal.Size = New System.Drawing.Size(60, 20)
        Me.RotVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RotVal.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'SclVal
        '
        Me.SclVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SclVal.DecimalPlaces = 3
        Me.SclVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.SclVal.Location = New System.Drawing.Point(62, 82)
        Me.SclVal.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.SclVal.Name = "SclVal"
        Me.SclVal.Size = New System.Drawing.Size(60, 20)
        Me.SclVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SclVal.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'WidVal
        '
        Me.WidVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WidVal.DecimalPlaces = 3
        Me.WidVal.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.WidVal.Location = New System.Drawing.Point(179, 29)
        Me.WidVal.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.WidVal.Name = "WidVal"
        Me.WidVal.Size = New System.Drawing.Size(60, 20)
        Me.WidVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WidVal.Value = New Decimal(New Integer() {8, 0, 0, 131072})
        '
        'GapVal
        '
        Me.GapVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GapVal.DecimalPlaces = 3
        Me.GapVal.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.GapVal.Location = New System.Drawing.Point(62, 29)
        Me.GapVal.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.GapVal.Name = "GapVal"
        Me.GapVal.Size = New System.Drawing.Size(60, 20)
        Me.GapVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GapVal.Value = New Decimal(New Integer() {135, 0, 0, 196608})
        '
        'RunLen
        '
        Me.RunLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunLen.DecimalPlaces = 3
        Me.RunLen.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.RunLen.Location = New System.Drawing.Point(179, 3)
        Me.RunLen.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.RunLen.Name = "RunLen"
        Me.RunLen.Size = New System.Drawing.Size(60, 20)
        Me.RunLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RunLen.Value = New Decimal(New Integer() {30, 0, 0, 65536})
        '
        'ObjScl
        '
        Me.ObjScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjScl.DecimalPlaces = 3
        Me.ObjScl.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ObjScl.Location = New System.Drawing.Point(62, 3)
        Me.ObjScl.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.ObjScl.Name = "ObjScl"
        Me.ObjScl.Size = New System.Drawing.Size(60, 20)
        Me.ObjScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ObjScl.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'LenLbl
        '
        Me.LenLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LenLbl.AutoSize = True
        Me.LenLbl.Location = New System.Drawing.Point(130, 6)
        Me.LenLbl.Name = "LenLbl"
        Me.LenLbl.Size = New System.Drawing.Size(43, 13)
        Me.LenLbl.Text = "Length:"
        Me.LenLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumDec
        '
        Me.NumDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumDec.BackColor = System.Drawing.SystemColors.Window
        Me.NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Location = New System.Drawing.Point(62, 134)
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(60, 21)
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.Controls.Add(Me.ObjFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.SpcFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(260, 302)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(40, 270)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(179, 29)
        '
        'Cancel
        '
        Me.Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(62, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(53, 23)
        Me.Cancel.Text = "Cancel"
        '
        'PlcElevLabel
        '
        Me.AcceptButton = Me.Accept
        Me.ClientSize = New System.Drawing.Size(266, 308)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PlcElevLabel"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Polyline Contour Label"
        Me.ObjFrm.ResumeLayout(False)
        Me.ObjFrm.PerformLayout()
        Me.ObjLyo.ResumeLayout(False)
        Me.ObjLyo.PerformLayout()
        Me.SpcFrm.ResumeLayout(False)
        Me.SpcFrm.PerformLayout()
        Me.SpcLyo.ResumeLayout(False)
        Me.SpcLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents OvrLab As System.Windows.Forms.Label
    Public WithEvents SclLab As System.Windows.Forms.Label
    Public WithEvents XofLbl As System.Windows.Forms.Label
    Public WithEvents YofLbl As System.Windows.Forms.Label
    Public WithEvents ObjFrm As System.Windows.Forms.GroupBox
    Public WithEvents SelPol As System.Windows.Forms.Button
    Public WithEvents SelLab As System.Windows.Forms.Label
    Public WithEvents SelLay As System.Windows.Forms.ComboBox
    Public WithEvents LayLbl As System.Windows.Forms.Label
    Public WithEvents RotLbl As System.Windows.Forms.Label
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents StyLst As System.Windows.Forms.ComboBox
    Public WithEvents SpcLbl As System.Windows.Forms.Label
    Public WithEvents StyLbl As System.Windows.Forms.Label
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents WidLbl As System.Windows.Forms.Label
    Public WithEvents SpcFrm As System.Windows.Forms.GroupBox
    Public WithEvents LenLbl As System.Windows.Forms.Label
    Friend WithEvents ObjScl As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents WidVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents GapVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RunLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents YofVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents XofVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents RotVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents SclVal As System.Windows.Forms.NumericUpDown
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents LabDec As System.Windows.Forms.Label
    Public WithEvents NumDec As System.Windows.Forms.ComboBox
    Friend WithEvents ObjLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Cancel As System.Windows.Forms.Button

End Class
