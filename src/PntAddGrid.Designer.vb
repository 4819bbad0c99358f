<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntAddGrid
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
        Me.PntDes = New System.Windows.Forms.TextBox
        Me.GenFrm = New System.Windows.Forms.GroupBox
        Me.GenLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.PntGrp = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.PntElv = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.LbIVer = New System.Windows.Forms.Label
        Me.LbIHor = New System.Windows.Forms.Label
        Me.GrdFrm = New System.Windows.Forms.GroupBox
        Me.GrdLyo = New System.Windows.Forms.TableLayoutPanel
        Me.IntHor = New System.Windows.Forms.TextBox
        Me.IntVer = New System.Windows.Forms.TextBox
        Me.CorFrm = New System.Windows.Forms.GroupBox
        Me.CorLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label12 = New System.Windows.Forms.Label
        Me.HghEas = New System.Windows.Forms.TextBox
        Me.HghNor = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LowEas = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LowNor = New System.Windows.Forms.TextBox
        Me.PntPik = New System.Windows.Forms.Button
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Accept = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.GenFrm.SuspendLayout()
        Me.GenLyo.SuspendLayout()
        Me.GrdFrm.SuspendLayout()
        Me.GrdLyo.SuspendLayout()
        Me.CorFrm.SuspendLayout()
        Me.CorLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PntDes
        '
        Me.PntDes.AcceptsReturn = True
        Me.PntDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntDes.BackColor = System.Drawing.SystemColors.Window
        Me.PntDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntDes.Location = New System.Drawing.Point(83, 30)
        Me.PntDes.MaxLength = 0
        Me.PntDes.Multiline = True
        Me.PntDes.Name = "PntDes"
        Me.PntDes.Size = New System.Drawing.Size(152, 63)
        '
        'GenFrm
        '
        Me.GenFrm.Controls.Add(Me.GenLyo)
        Me.GenFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GenFrm.Location = New System.Drawing.Point(3, 261)
        Me.GenFrm.Name = "GenFrm"
        Me.GenFrm.Size = New System.Drawing.Size(268, 142)
        Me.GenFrm.Text = "General"
        '
        'GenLyo
        '
        Me.GenLyo.ColumnCount = 3
        Me.GenLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.GenLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GenLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.GenLyo.Controls.Add(Me.Label4, 0, 0)
        Me.GenLyo.Controls.Add(Me.PntGrp, 1, 2)
        Me.GenLyo.Controls.Add(Me.PntDes, 1, 1)
        Me.GenLyo.Controls.Add(Me.Label15, 0, 2)
        Me.GenLyo.Controls.Add(Me.PntElv, 1, 0)
        Me.GenLyo.Controls.Add(Me.Label5, 0, 1)
        Me.GenLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GenLyo.Location = New System.Drawing.Point(3, 16)
        Me.GenLyo.Name = "GenLyo"
        Me.GenLyo.RowCount = 3
        Me.GenLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GenLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GenLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GenLyo.Size = New System.Drawing.Size(262, 123)
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.Text = "Elevation:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(83, 99)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(152, 21)
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 103)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 13)
        Me.Label15.Text = "Point Group:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntElv
        '
        Me.PntElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntElv.BackColor = System.Drawing.SystemColors.Window
        Me.PntElv.Location = New System.Drawing.Point(83, 3)
        Me.PntElv.Name = "PntElv"
        Me.PntElv.Size = New System.Drawing.Size(152, 21)
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 30)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.Text = "Description:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LbIVer
        '
        Me.LbIVer.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LbIVer.AutoSize = True
        Me.LbIVer.Location = New System.Drawing.Point(32, 6)
        Me.LbIVer.Name = "LbIVer"
        Me.LbIVer.Size = New System.Drawing.Size(45, 13)
        Me.LbIVer.Text = "Vertical:"
        Me.LbIVer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LbIHor
        '
        Me.LbIHor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LbIHor.AutoSize = True
        Me.LbIHor.Location = New System.Drawing.Point(20, 32)
        Me.LbIHor.Name = "LbIHor"
        Me.LbIHor.Size = New System.Drawing.Size(57, 13)
        Me.LbIHor.Text = "Horizontal:"
        Me.LbIHor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GrdFrm
        '
        Me.GrdFrm.AutoSize = True
        Me.GrdFrm.Controls.Add(Me.GrdLyo)
        Me.GrdFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdFrm.Location = New System.Drawing.Point(3, 184)
        Me.GrdFrm.Name = "GrdFrm"
        Me.GrdFrm.Size = New System.Drawing.Size(268, 71)
        Me.GrdFrm.Text = "Grid Interval"
        '
        'GrdLyo
        '
        Me.GrdLyo.AutoSize = True
        Me.GrdLyo.ColumnCount = 3
        Me.GrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.GrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.GrdLyo.Controls.Add(Me.LbIVer, 0, 0)
        Me.GrdLyo.Controls.Add(Me.IntHor, 1, 1)
        Me.GrdLyo.Controls.Add(Me.IntVer, 1, 0)
        Me.GrdLyo.Controls.Add(Me.LbIHor, 0, 1)
        Me.GrdLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdLyo.Location = New System.Drawing.Point(3, 16)
        Me.GrdLyo.Name = "GrdLyo"
        Me.GrdLyo.RowCount = 2
        Me.GrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.GrdLyo.Size = New System.Drawing.Size(262, 52)
        '
        'IntHor
        '
        Me.IntHor.AcceptsReturn = True
        Me.IntHor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntHor.BackColor = System.Drawing.SystemColors.Window
        Me.IntHor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IntHor.Location = New System.Drawing.Point(83, 29)
        Me.IntHor.MaxLength = 0
        Me.IntHor.Name = "IntHor"
        Me.IntHor.Size = New System.Drawing.Size(152, 20)
        '
        'IntVer
        '
        Me.IntVer.AcceptsReturn = True
        Me.IntVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntVer.BackColor = System.Drawing.SystemColors.Window
        Me.IntVer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IntVer.Location = New System.Drawing.Point(83, 3)
        Me.IntVer.MaxLength = 0
        Me.IntVer.Name = "IntVer"
        Me.IntVer.Size = New System.Drawing.Size(152, 20)
        '
        'CorFrm
        '
        Me.CorFrm.AutoSize = True
        Me.CorFrm.Controls.Add(Me.CorLyo)
        Me.CorFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CorFrm.Location = New System.Drawing.Point(3, 3)
        Me.CorFrm.Name = "CorFrm"
        Me.CorFrm.Size = New System.Drawing.Size(268, 175)
        Me.CorFrm.Text = "Coordinate Window"
        '
        'CorLyo
        '
        Me.CorLyo.AutoSize = True
        Me.CorLyo.ColumnCount = 3
        Me.CorLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.CorLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CorLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.CorLyo.Controls.Add(Me.Label12, 0, 0)
        Me.CorLyo.Controls.Add(Me.HghEas, 1, 5)
        Me.CorLyo.Controls.Add(Me.HghNor, 1, 4)
        Me.CorLyo.Controls.Add(Me.Label2, 0, 1)
        Me.CorLyo.Controls.Add(Me.Label14, 0, 5)
        Me.CorLyo.Controls.Add(Me.Label6, 0, 4)
        Me.CorLyo.Controls.Add(Me.LowEas, 1, 2)
        Me.CorLyo.Controls.Add(Me.Label13, 0, 3)
        Me.CorLyo.Controls.Add(Me.Label3, 0, 2)
        Me.CorLyo.Controls.Add(Me.LowNor, 1, 1)
        Me.CorLyo.Controls.Add(Me.PntPik, 2, 3)
        Me.CorLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CorLyo.Location = New System.Drawing.Point(3, 16)
        Me.CorLyo.Name = "CorLyo"
        Me.CorLyo.RowCount = 6
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.CorLyo.Size = New System.Drawing.Size(262, 156)
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 6)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.Text = "Lower Left"
        '
        'HghEas
        '
        Me.HghEas.AcceptsReturn = True
        Me.HghEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghEas.BackColor = System.Drawing.SystemColors.Window
        Me.HghEas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HghEas.Location = New System.Drawing.Point(83, 130)
        Me.HghEas.MaxLength = 0
        Me.HghEas.Name = "HghEas"
        Me.HghEas.Size = New System.Drawing.Size(152, 20)
        '
        'HghNor
        '
        Me.HghNor.AcceptsReturn = True
        Me.HghNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghNor.BackColor = System.Drawing.SystemColors.Window
        Me.HghNor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HghNor.Location = New System.Drawing.Point(83, 103)
        Me.HghNor.MaxLength = 0
        Me.HghNor.Name = "HghNor"
        Me.HghNor.Size = New System.Drawing.Size(152, 20)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.Text = "Northing:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(32, 134)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.Text = "Easting:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.Text = "Northing:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LowEas
        '
        Me.LowEas.AcceptsReturn = True
        Me.LowEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowEas.BackColor = System.Drawing.SystemColors.Window
        Me.LowEas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LowEas.Location = New System.Drawing.Point(83, 53)
        Me.LowEas.MaxLength = 0
        Me.LowEas.Name = "LowEas"
        Me.LowEas.Size = New System.Drawing.Size(152, 20)
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 13)
        Me.Label13.Text = "Upper Right"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.Text = "Easting:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LowNor
        '
        Me.LowNor.AcceptsReturn = True
        Me.LowNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowNor.BackColor = System.Drawing.SystemColors.Window
        Me.LowNor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LowNor.Location = New System.Drawing.Point(83, 28)
        Me.LowNor.MaxLength = 0
        Me.LowNor.Name = "LowNor"
        Me.LowNor.Size = New System.Drawing.Size(152, 20)
        '
        'PntPik
        '
        Me.PntPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.PntPik.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PntPik.Location = New System.Drawing.Point(241, 78)
        Me.PntPik.Name = "PntPik"
        Me.PntPik.Size = New System.Drawing.Size(18, 19)
        Me.PntPik.Text = "<"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(16, 409)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(242, 32)
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(74, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(83, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(74, 26)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(163, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(76, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.CorFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.GrdFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.GenFrm, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(274, 444)
        '
        'PntAddGrid
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(274, 447)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PntAddGrid"
        Me.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Points On Grid"
        Me.GenFrm.ResumeLayout(False)
        Me.GenLyo.ResumeLayout(False)
        Me.GenLyo.PerformLayout()
        Me.GrdFrm.ResumeLayout(False)
        Me.GrdFrm.PerformLayout()
        Me.GrdLyo.ResumeLayout(False)
        Me.GrdLyo.PerformLayout()
        Me.CorFrm.ResumeLayout(False)
        Me.CorFrm.PerformLayout()
        Me.CorLyo.ResumeLayout(False)
        Me.CorLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents PntDes As System.Windows.Forms.TextBox
    Public WithEvents GenFrm As System.Windows.Forms.GroupBox
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Public WithEvents PntElv As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents LbIVer As System.Windows.Forms.Label
    Public WithEvents LbIHor As System.Windows.Forms.Label
    Public WithEvents GrdFrm As System.Windows.Forms.GroupBox
    Public WithEvents IntVer As System.Windows.Forms.TextBox
    Public WithEvents IntHor As System.Windows.Forms.TextBox
    Public WithEvents CorFrm As System.Windows.Forms.GroupBox
    Public WithEvents LowNor As System.Windows.Forms.TextBox
    Public WithEvents LowEas As System.Windows.Forms.TextBox
    Public WithEvents HghNor As System.Windows.Forms.TextBox
    Public WithEvents HghEas As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CorLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GrdLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GenLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PntPik As System.Windows.Forms.Button
End Class
