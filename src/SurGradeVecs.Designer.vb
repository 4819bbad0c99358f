<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurGradeVecs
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
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ElvLst = New System.Windows.Forms.ComboBox()
        Me.EasLst = New System.Windows.Forms.ComboBox()
        Me.NorLst = New System.Windows.Forms.ComboBox()
        Me.BarTwo = New System.Windows.Forms.Panel()
        Me.PriLbl = New System.Windows.Forms.Label()
        Me.PriLst = New System.Windows.Forms.ComboBox()
        Me.BlkLbl = New System.Windows.Forms.Label()
        Me.BlkLst = New System.Windows.Forms.ComboBox()
        Me.BarOne = New System.Windows.Forms.Panel()
        Me.TarLst = New System.Windows.Forms.ComboBox()
        Me.TarLbl = New System.Windows.Forms.Label()
        Me.HndLbl = New System.Windows.Forms.Label()
        Me.HndLst = New System.Windows.Forms.ComboBox()
        Me.SlpLbl = New System.Windows.Forms.Label()
        Me.SlpLst = New System.Windows.Forms.ComboBox()
        Me.LenLbl = New System.Windows.Forms.Label()
        Me.LenLst = New System.Windows.Forms.ComboBox()
        Me.NorLbl = New System.Windows.Forms.Label()
        Me.EasLbl = New System.Windows.Forms.Label()
        Me.ElvLbl = New System.Windows.Forms.Label()
        Me.DrwLbl = New System.Windows.Forms.Label()
        Me.DrwLst = New System.Windows.Forms.ComboBox()
        Me.SetElv = New System.Windows.Forms.CheckBox()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(3, 105)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(146, 33)
        '
        'Accept
        '
        Me.Accept.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(42, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(51, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(42, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Location = New System.Drawing.Point(99, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(44, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(152, 141)
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(146, 96)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.ElvLst, 1, 9)
        Me.PrmLyo.Controls.Add(Me.EasLst, 1, 8)
        Me.PrmLyo.Controls.Add(Me.NorLst, 1, 7)
        Me.PrmLyo.Controls.Add(Me.BarTwo, 0, 10)
        Me.PrmLyo.Controls.Add(Me.PriLbl, 0, 0)
        Me.PrmLyo.Controls.Add(Me.PriLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.BlkLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.BlkLst, 1, 3)
        Me.PrmLyo.Controls.Add(Me.BarOne, 0, 2)
        Me.PrmLyo.Controls.Add(Me.TarLst, 1, 1)
        Me.PrmLyo.Controls.Add(Me.TarLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.HndLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.HndLst, 1, 4)
        Me.PrmLyo.Controls.Add(Me.SlpLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.SlpLst, 1, 5)
        Me.PrmLyo.Controls.Add(Me.LenLbl, 0, 6)
        Me.PrmLyo.Controls.Add(Me.LenLst, 1, 6)
        Me.PrmLyo.Controls.Add(Me.NorLbl, 0, 7)
        Me.PrmLyo.Controls.Add(Me.EasLbl, 0, 8)
        Me.PrmLyo.Controls.Add(Me.ElvLbl, 0, 9)
        Me.PrmLyo.Controls.Add(Me.DrwLbl, 0, 11)
        Me.PrmLyo.Controls.Add(Me.DrwLst, 1, 11)
        Me.PrmLyo.Controls.Add(Me.SetElv, 0, 12)
        Me.PrmLyo.Controls.Add(Me.DelOld, 0, 13)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 14
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(140, 77)
        '
        'ElvLst
        '
        Me.ElvLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ElvLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ElvLst.FormattingEnabled = True
        Me.ElvLst.Location = New System.Drawing.Point(50, 212)
        Me.ElvLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ElvLst.Name = "ElvLst"
        Me.ElvLst.Size = New System.Drawing.Size(87, 21)
        Me.ElvLst.Sorted = True
        '
        'EasLst
        '
        Me.EasLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EasLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EasLst.FormattingEnabled = True
        Me.EasLst.Location = New System.Drawing.Point(50, 187)
        Me.EasLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.EasLst.Name = "EasLst"
        Me.EasLst.Size = New System.Drawing.Size(87, 21)
        Me.EasLst.Sorted = True
        '
        'NorLst
        '
        Me.NorLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NorLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NorLst.FormattingEnabled = True
        Me.NorLst.Location = New System.Drawing.Point(50, 162)
        Me.NorLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NorLst.Name = "NorLst"
        Me.NorLst.Size = New System.Drawing.Size(87, 21)
        Me.NorLst.Sorted = True
        '
        'BarTwo
        '
        Me.BarTwo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BarTwo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrmLyo.SetColumnSpan(Me.BarTwo, 2)
        Me.BarTwo.Location = New System.Drawing.Point(3, 238)
        Me.BarTwo.Name = "BarTwo"
        Me.BarTwo.Size = New System.Drawing.Size(134, 4)
        '
        'PriLbl
        '
        Me.PriLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PriLbl.AutoSize = True
        Me.PriLbl.Location = New System.Drawing.Point(3, 6)
        Me.PriLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PriLbl.Name = "PriLbl"
        Me.PriLbl.Size = New System.Drawing.Size(44, 13)
        Me.PriLbl.Text = "Primary:"
        Me.PriLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PriLst
        '
        Me.PriLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PriLst.FormattingEnabled = True
        Me.PriLst.Location = New System.Drawing.Point(50, 2)
        Me.PriLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PriLst.Name = "PriLst"
        Me.PriLst.Size = New System.Drawing.Size(87, 21)
        Me.PriLst.Sorted = True
        '
        'BlkLbl
        '
        Me.BlkLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbl.AutoSize = True
        Me.BlkLbl.Location = New System.Drawing.Point(10, 66)
        Me.BlkLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlkLbl.Name = "BlkLbl"
        Me.BlkLbl.Size = New System.Drawing.Size(37, 13)
        Me.BlkLbl.Text = "Block:"
        Me.BlkLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkLst
        '
        Me.BlkLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BlkLst.FormattingEnabled = True
        Me.BlkLst.Location = New System.Drawing.Point(50, 62)
        Me.BlkLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkLst.Name = "BlkLst"
        Me.BlkLst.Size = New System.Drawing.Size(87, 21)
        Me.BlkLst.Sorted = True
        '
        'BarOne
        '
        Me.BarOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BarOne.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrmLyo.SetColumnSpan(Me.BarOne, 2)
        Me.BarOne.Location = New System.Drawing.Point(3, 53)
        Me.BarOne.Name = "BarOne"
        Me.BarOne.Size = New System.Drawing.Size(134, 4)
        '
        'TarLst
        '
        Me.TarLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TarLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TarLst.FormattingEnabled = True
        Me.TarLst.Location = New System.Drawing.Point(50, 27)
        Me.TarLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TarLst.Name = "TarLst"
        Me.TarLst.Size = New System.Drawing.Size(87, 21)
        Me.TarLst.Sorted = True
        '
        'TarLbl
        '
        Me.TarLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TarLbl.AutoSize = True
        Me.TarLbl.Location = New System.Drawing.Point(6, 31)
        Me.TarLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TarLbl.Name = "TarLbl"
        Me.TarLbl.Size = New System.Drawing.Size(41, 13)
        Me.TarLbl.Text = "Target:"
        Me.TarLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HndLbl
        '
        Me.HndLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HndLbl.AutoSize = True
        Me.HndLbl.Location = New System.Drawing.Point(3, 91)
        Me.HndLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.HndLbl.Name = "HndLbl"
        Me.HndLbl.Size = New System.Drawing.Size(44, 13)
        Me.HndLbl.Text = "Handle:"
        Me.HndLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HndLst
        '
        Me.HndLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HndLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HndLst.FormattingEnabled = True
        Me.HndLst.Location = New System.Drawing.Point(50, 87)
        Me.HndLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.HndLst.Name = "HndLst"
        Me.HndLst.Size = New System.Drawing.Size(87, 21)
        Me.HndLst.Sorted = True
        '
        'SlpLbl
        '
        Me.SlpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SlpLbl.AutoSize = True
        Me.SlpLbl.Location = New System.Drawing.Point(10, 116)
        Me.SlpLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SlpLbl.Name = "SlpLbl"
        Me.SlpLbl.Size = New System.Drawing.Size(37, 13)
        Me.SlpLbl.Text = "Slope:"
        Me.SlpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SlpLst
        '
        Me.SlpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SlpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SlpLst.FormattingEnabled = True
        Me.SlpLst.Location = New System.Drawing.Point(50, 112)
        Me.SlpLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SlpLst.Name = "SlpLst"
        Me.SlpLst.Size = New System.Drawing.Size(87, 21)
        Me.SlpLst.Sorted = True
        '
        'LenLbl
        '
        Me.LenLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LenLbl.AutoSize = True
        Me.LenLbl.Location = New System.Drawing.Point(4, 141)
        Me.LenLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LenLbl.Name = "LenLbl"
        Me.LenLbl.Size = New System.Drawing.Size(43, 13)
        Me.LenLbl.Text = "Length:"
        Me.LenLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LenLst
        '
        Me.LenLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LenLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LenLst.FormattingEnabled = True
        Me.LenLst.Location = New System.Drawing.Point(50, 137)
        Me.LenLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LenLst.Name = "LenLst"
        Me.LenLst.Size = New System.Drawing.Size(87, 21)
        Me.LenLst.Sorted = True
        '
        'NorLbl
        '
        Me.NorLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NorLbl.AutoSize = True
        Me.NorLbl.Location = New System.Drawing.Point(11, 166)
        Me.NorLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.NorLbl.Name = "NorLbl"
        Me.NorLbl.Size = New System.Drawing.Size(36, 13)
        Me.NorLbl.Text = "North:"
        Me.NorLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EasLbl
        '
        Me.EasLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EasLbl.AutoSize = True
        Me.EasLbl.Location = New System.Drawing.Point(16, 191)
        Me.EasLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.EasLbl.Name = "EasLbl"
        Me.EasLbl.Size = New System.Drawing.Size(31, 13)
        Me.EasLbl.Text = "East:"
        Me.EasLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvLbl
        '
        Me.ElvLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ElvLbl.AutoSize = True
        Me.ElvLbl.Location = New System.Drawing.Point(16, 216)
        Me.ElvLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ElvLbl.Name = "ElvLbl"
        Me.ElvLbl.Size = New System.Drawing.Size(31, 13)
        Me.ElvLbl.Text = "Elev:"
        Me.ElvLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLbl
        '
        Me.DrwLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DrwLbl.AutoSize = True
        Me.DrwLbl.Location = New System.Drawing.Point(12, 251)
        Me.DrwLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.DrwLbl.Name = "DrwLbl"
        Me.DrwLbl.Size = New System.Drawing.Size(35, 13)
        Me.DrwLbl.Text = "Draw:"
        Me.DrwLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLst
        '
        Me.DrwLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrwLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DrwLst.FormattingEnabled = True
        Me.DrwLst.Items.AddRange(New Object() {"Lines", "None", "Temporary"})
        Me.DrwLst.Location = New System.Drawing.Point(50, 247)
        Me.DrwLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwLst.Name = "DrwLst"
        Me.DrwLst.Size = New System.Drawing.Size(87, 21)
        Me.DrwLst.Sorted = True
        '
        'SetElv
        '
        Me.SetElv.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.SetElv, 2)
        Me.SetElv.Location = New System.Drawing.Point(3, 273)
        Me.SetElv.Name = "SetElv"
        Me.SetElv.Size = New System.Drawing.Size(118, 17)
        Me.SetElv.Text = "Set Insert Elevation"
        '
        'DelOld
        '
        Me.DelOld.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DelOld, 2)
        Me.DelOld.Location = New System.Drawing.Point(3, 296)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(133, 17)
        Me.DelOld.Text = "Remove Old Geometry"
        '
        'SurGradeVecs
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(158, 147)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurGradeVecs"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Grade Vectors"
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PriLbl As System.Windows.Forms.Label
    Friend WithEvents PriLst As System.Windows.Forms.ComboBox
    Friend WithEvents BlkLst As System.Windows.Forms.ComboBox
    Friend WithEvents BlkLbl As System.Windows.Forms.Label
    Friend WithEvents BarTwo As System.Windows.Forms.Panel
    Friend WithEvents BarOne As System.Windows.Forms.Panel
    Friend WithEvents TarLbl As System.Windows.Forms.Label
    Friend WithEvents TarLst As System.Windows.Forms.ComboBox
    Friend WithEvents HndLst As System.Windows.Forms.ComboBox
    Friend WithEvents HndLbl As System.Windows.Forms.Label
    Friend WithEvents SlpLbl As System.Windows.Forms.Label
    Friend WithEvents SlpLst As System.Windows.Forms.ComboBox
    Friend WithEvents LenLbl As System.Windows.Forms.Label
    Friend WithEvents LenLst As System.Windows.Forms.ComboBox
    Friend WithEvents NorLbl As System.Windows.Forms.Label
    Friend WithEvents EasLbl As System.Windows.Forms.Label
    Friend WithEvents ElvLbl As System.Windows.Forms.Label
    Friend WithEvents SetElv As System.Windows.Forms.CheckBox
    Friend WithEvents ElvLst As System.Windows.Forms.ComboBox
    Friend WithEvents EasLst As System.Windows.Forms.ComboBox
    Friend WithEvents NorLst As System.Windows.Forms.ComboBox
    Friend WithEvents DrwLbl As System.Windows.Forms.Label
    Friend WithEvents DrwLst As System.Windows.Forms.ComboBox
    Friend WithEvents DelOld As System.Windows.Forms.CheckBox

End Class
