<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurShapeRead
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
        Me.Accept = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.OutFrm = New System.Windows.Forms.GroupBox
        Me.PrmFrm = New System.Windows.Forms.GroupBox
        Me.ShpLyo = New System.Windows.Forms.TableLayoutPanel
        Me.ShpLab = New System.Windows.Forms.Label
        Me.ShpSel = New System.Windows.Forms.Button
        Me.ShpFil = New System.Windows.Forms.Label
        Me.FldFrm = New System.Windows.Forms.GroupBox
        Me.FldLst = New System.Windows.Forms.ListBox
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.DatFrm = New System.Windows.Forms.GroupBox
        Me.DatLyo = New System.Windows.Forms.TableLayoutPanel
        Me.PntCnt = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.MinNor = New System.Windows.Forms.Label
        Me.MinEas = New System.Windows.Forms.Label
        Me.MaxNor = New System.Windows.Forms.Label
        Me.MaxEas = New System.Windows.Forms.Label
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.OutLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.SurNam = New System.Windows.Forms.TextBox
        Me.SurDes = New System.Windows.Forms.TextBox
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.FldTyp = New System.Windows.Forms.Label
        Me.FldLen = New System.Windows.Forms.Label
        Me.FldDec = New System.Windows.Forms.Label
        Me.ExtSho = New System.Windows.Forms.Button
        Me.OutFrm.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.ShpLyo.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.DatFrm.SuspendLayout()
        Me.DatLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(51, 23)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(60, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(117, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(51, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'OutFrm
        '
        Me.OutFrm.AutoSize = True
        Me.OutFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.SetColumnSpan(Me.OutFrm, 2)
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutFrm.Location = New System.Drawing.Point(3, 252)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OutFrm.Size = New System.Drawing.Size(305, 73)
        Me.OutFrm.Text = "Output"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.FrmLyo.SetColumnSpan(Me.PrmFrm, 2)
        Me.PrmFrm.Controls.Add(Me.ShpLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(305, 71)
        Me.PrmFrm.Text = "Process"
        '
        'ShpLyo
        '
        Me.ShpLyo.AutoSize = True
        Me.ShpLyo.ColumnCount = 3
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.ShpLyo.Controls.Add(Me.ShpLab, 0, 0)
        Me.ShpLyo.Controls.Add(Me.ShpSel, 2, 0)
        Me.ShpLyo.Controls.Add(Me.ShpFil, 1, 0)
        Me.ShpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShpLyo.Location = New System.Drawing.Point(6, 19)
        Me.ShpLyo.Name = "ShpLyo"
        Me.ShpLyo.RowCount = 1
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.ShpLyo.Size = New System.Drawing.Size(293, 46)
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(3, 3)
        Me.ShpLab.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(26, 13)
        Me.ShpLab.Text = "File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShpSel
        '
        Me.ShpSel.Location = New System.Drawing.Point(268, 3)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(22, 22)
        Me.ShpSel.Text = "..."
        '
        'ShpFil
        '
        Me.ShpFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShpFil.Location = New System.Drawing.Point(35, 2)
        Me.ShpFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpFil.Name = "ShpFil"
        Me.ShpFil.Size = New System.Drawing.Size(227, 42)
        Me.ShpFil.Text = " "
        '
        'FldFrm
        '
        Me.FldFrm.AutoSize = True
        Me.FldFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldFrm.Controls.Add(Me.FldLyo)
        Me.FldFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldFrm.Location = New System.Drawing.Point(147, 80)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FldFrm.Size = New System.Drawing.Size(161, 166)
        Me.FldFrm.Text = "Elevation"
        '
        'FldLst
        '
        Me.FldLyo.SetColumnSpan(Me.FldLst, 2)
        Me.FldLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLst.FormattingEnabled = True
        Me.FldLst.Location = New System.Drawing.Point(3, 3)
        Me.FldLst.Name = "FldLst"
        Me.FldLst.Size = New System.Drawing.Size(143, 90)
        Me.FldLst.Sorted = True
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.DatFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FldFrm, 1, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(311, 363)
        '
        'DatFrm
        '
        Me.DatFrm.AutoSize = True
        Me.DatFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DatFrm.Controls.Add(Me.DatLyo)
        Me.DatFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatFrm.Location = New System.Drawing.Point(3, 80)
        Me.DatFrm.Name = "DatFrm"
        Me.DatFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.DatFrm.Size = New System.Drawing.Size(138, 166)
        Me.DatFrm.Text = "Data"
        '
        'DatLyo
        '
        Me.DatLyo.AutoSize = True
        Me.DatLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DatLyo.ColumnCount = 2
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.DatLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.DatLyo.Controls.Add(Me.PntCnt, 1, 0)
        Me.DatLyo.Controls.Add(Me.Label1, 0, 0)
        Me.DatLyo.Controls.Add(Me.Label2, 0, 1)
        Me.DatLyo.Controls.Add(Me.Label3, 0, 2)
        Me.DatLyo.Controls.Add(Me.Label4, 0, 3)
        Me.DatLyo.Controls.Add(Me.Label5, 0, 4)
        Me.DatLyo.Controls.Add(Me.MinNor, 1, 1)
        Me.DatLyo.Controls.Add(Me.MinEas, 1, 2)
        Me.DatLyo.Controls.Add(Me.MaxNor, 1, 3)
        Me.DatLyo.Controls.Add(Me.MaxEas, 1, 4)
        Me.DatLyo.Controls.Add(Me.ExtSho, 1, 5)
        Me.DatLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatLyo.Location = New System.Drawing.Point(6, 19)
        Me.DatLyo.Name = "DatLyo"
        Me.DatLyo.RowCount = 6
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.DatLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DatLyo.Size = New System.Drawing.Size(126, 141)
        '
        'PntCnt
        '
        Me.PntCnt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PntCnt.AutoSize = True
        Me.PntCnt.Location = New System.Drawing.Point(57, 1)
        Me.PntCnt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.PntCnt.Name = "PntCnt"
        Me.PntCnt.Size = New System.Drawing.Size(16, 13)
        Me.PntCnt.Text = "..."
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.Text = "Points:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 16)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.Text = "MinNor:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.Text = "MinEas:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 46)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.Text = "MaxNor:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 61)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.Text = "MaxEas:"
        '
        'MinNor
        '
        Me.MinNor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MinNor.AutoSize = True
        Me.MinNor.Location = New System.Drawing.Point(57, 16)
        Me.MinNor.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MinNor.Name = "MinNor"
        Me.MinNor.Size = New System.Drawing.Size(16, 13)
        Me.MinNor.Text = "..."
        '
        'MinEas
        '
        Me.MinEas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MinEas.AutoSize = True
        Me.MinEas.Location = New System.Drawing.Point(57, 31)
        Me.MinEas.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MinEas.Name = "MinEas"
        Me.MinEas.Size = New System.Drawing.Size(16, 13)
        Me.MinEas.Text = "..."
        '
        'MaxNor
        '
        Me.MaxNor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MaxNor.AutoSize = True
        Me.MaxNor.Location = New System.Drawing.Point(57, 46)
        Me.MaxNor.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MaxNor.Name = "MaxNor"
        Me.MaxNor.Size = New System.Drawing.Size(16, 13)
        Me.MaxNor.Text = "..."
        '
        'MaxEas
        '
        Me.MaxEas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.MaxEas.AutoSize = True
        Me.MaxEas.Location = New System.Drawing.Point(57, 61)
        Me.MaxEas.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.MaxEas.Name = "MaxEas"
        Me.MaxEas.Size = New System.Drawing.Size(16, 13)
        Me.MaxEas.Text = "..."
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(70, 331)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(171, 29)
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutLyo.ColumnCount = 2
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OutLyo.Controls.Add(Me.SurDes, 1, 1)
        Me.OutLyo.Controls.Add(Me.Label7, 0, 0)
        Me.OutLyo.Controls.Add(Me.Label8, 0, 1)
        Me.OutLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(6, 19)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 2
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OutLyo.Size = New System.Drawing.Size(293, 48)
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.Text = "Name:"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.Text = "Desc:"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.Location = New System.Drawing.Point(47, 2)
        Me.SurNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(243, 20)
        '
        'SurDes
        '
        Me.SurDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurDes.Location = New System.Drawing.Point(47, 26)
        Me.SurDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SurDes.Name = "SurDes"
        Me.SurDes.Size = New System.Drawing.Size(243, 20)
        '
        'FldLyo
        '
        Me.FldLyo.AutoSize = True
        Me.FldLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldLyo.ColumnCount = 2
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Controls.Add(Me.FldTyp, 1, 1)
        Me.FldLyo.Controls.Add(Me.Label6, 0, 1)
        Me.FldLyo.Controls.Add(Me.FldLst, 0, 0)
        Me.FldLyo.Controls.Add(Me.Label9, 0, 2)
        Me.FldLyo.Controls.Add(Me.Label10, 0, 3)
        Me.FldLyo.Controls.Add(Me.FldLen, 1, 2)
        Me.FldLyo.Controls.Add(Me.FldDec, 1, 3)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(6, 19)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 4
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FldLyo.Size = New System.Drawing.Size(149, 141)
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 97)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.Text = "FldTyp:"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 112)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 13)
        Me.Label9.Text = "FldLen:"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 127)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.Text = "FldDec:"
        '
        'FldTyp
        '
        Me.FldTyp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FldTyp.AutoSize = True
        Me.FldTyp.Location = New System.Drawing.Point(53, 97)
        Me.FldTyp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FldTyp.Name = "FldTyp"
        Me.FldTyp.Size = New System.Drawing.Size(16, 13)
        Me.FldTyp.Text = "..."
        '
        'FldLen
        '
        Me.FldLen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FldLen.AutoSize = True
        Me.FldLen.Location = New System.Drawing.Point(53, 112)
        Me.FldLen.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FldLen.Name = "FldLen"
        Me.FldLen.Size = New System.Drawing.Size(16, 13)
        Me.FldLen.Text = "..."
        '
        'FldDec
        '
        Me.FldDec.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.FldDec.AutoSize = True
        Me.FldDec.Location = New System.Drawing.Point(53, 127)
        Me.FldDec.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FldDec.Name = "FldDec"
        Me.FldDec.Size = New System.Drawing.Size(16, 13)
        Me.FldDec.Text = "..."
        '
        'ExtSho
        '
        Me.ExtSho.AutoSize = True
        Me.ExtSho.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExtSho.Location = New System.Drawing.Point(57, 78)
        Me.ExtSho.Name = "ExtSho"
        Me.ExtSho.Size = New System.Drawing.Size(44, 23)
        Me.ExtSho.Text = "Show"
        '
        'SurShapeRead
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(317, 369)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 400)
        Me.Name = "SurShapeRead"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Shapefile Read"
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.ShpLyo.ResumeLayout(False)
        Me.ShpLyo.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.DatFrm.ResumeLayout(False)
        Me.DatFrm.PerformLayout()
        Me.DatLyo.ResumeLayout(False)
        Me.DatLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents OutFrm As System.Windows.Forms.GroupBox
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Public WithEvents ShpSel As System.Windows.Forms.Button
    Friend WithEvents ShpLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents FldFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ShpFil As System.Windows.Forms.Label
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ShpLab As System.Windows.Forms.Label
    Friend WithEvents FldLst As System.Windows.Forms.ListBox
    Public WithEvents DatFrm As System.Windows.Forms.GroupBox
    Friend WithEvents DatLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PntCnt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents MinNor As System.Windows.Forms.Label
    Friend WithEvents MinEas As System.Windows.Forms.Label
    Friend WithEvents MaxNor As System.Windows.Forms.Label
    Friend WithEvents MaxEas As System.Windows.Forms.Label
    Friend WithEvents OutLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SurDes As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SurNam As System.Windows.Forms.TextBox
    Friend WithEvents FldLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FldTyp As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FldLen As System.Windows.Forms.Label
    Friend WithEvents FldDec As System.Windows.Forms.Label
    Friend WithEvents ExtSho As System.Windows.Forms.Button
End Class
