<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliPntAdd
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
        Dim PntNorCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim PntEasCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliLab = New System.Windows.Forms.Label()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.PntFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.PntNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntSta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntOfs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntElv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PntDes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.PntFrm.SuspendLayout()
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(570, 83)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.AliLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.AliPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.GrpLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.PntGrp, 1, 1)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 2
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(558, 58)
        '
        'AliLab
        '
        Me.AliLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLab.AutoSize = True
        Me.AliLab.Location = New System.Drawing.Point(16, 8)
        Me.AliLab.Name = "AliLab"
        Me.AliLab.Size = New System.Drawing.Size(56, 13)
        Me.AliLab.Text = "Alignment:"
        Me.AliLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(78, 4)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(445, 21)
        '
        'AliPik
        '
        Me.AliPik.AutoSize = True
        Me.AliPik.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AliPik.Location = New System.Drawing.Point(529, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(26, 23)
        Me.AliPik.Text = "<"
        '
        'GrpLab
        '
        Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(3, 36)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(69, 13)
        Me.GrpLab.Text = "Point Group:"
        Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.FormattingEnabled = True
        Me.PntGrp.Location = New System.Drawing.Point(78, 32)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(445, 21)
        Me.PntGrp.Sorted = True
        '
        'PntFrm
        '
        Me.PntFrm.Controls.Add(Me.WrkGrd)
        Me.PntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntFrm.Location = New System.Drawing.Point(3, 92)
        Me.PntFrm.Name = "PntFrm"
        Me.PntFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PntFrm.Size = New System.Drawing.Size(570, 230)
        Me.PntFrm.Text = "Points (Station / Offset)"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntNum, Me.PntSta, Me.PntOfs, Me.PntNor, Me.PntEas, Me.PntElv, Me.PntDes})
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(6, 19)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.RowHeadersWidth = 24
        Me.WrkGrd.RowTemplate.Height = 20
        Me.WrkGrd.Size = New System.Drawing.Size(558, 205)
        '
        'PntNum
        '
        Me.PntNum.FillWeight = 10.0!
        Me.PntNum.HeaderText = "Point"
        Me.PntNum.Name = "PntNum"
        '
        'PntSta
        '
        Me.PntSta.FillWeight = 12.0!
        Me.PntSta.HeaderText = "Station"
        Me.PntSta.Name = "PntSta"
        '
        'PntOfs
        '
        Me.PntOfs.FillWeight = 10.0!
        Me.PntOfs.HeaderText = "Offset"
        Me.PntOfs.Name = "PntOfs"
        '
        'PntNor
        '
        PntNorCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntNorCellStyle.Format = "N3"
        Me.PntNor.DefaultCellStyle = PntNorCellStyle
        Me.PntNor.FillWeight = 14.0!
        Me.PntNor.HeaderText = "Northing"
        Me.PntNor.Name = "PntNor"
        Me.PntNor.ReadOnly = True
        '
        'PntEas
        '
        PntEasCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        PntEasCellStyle.Format = "N3"
        Me.PntEas.DefaultCellStyle = PntEasCellStyle
        Me.PntEas.FillWeight = 14.0!
        Me.PntEas.HeaderText = "Easting"
        Me.PntEas.Name = "PntEas"
        Me.PntEas.ReadOnly = True
        '
        'PntElv
        '
        Me.PntElv.FillWeight = 10.0!
        Me.PntElv.HeaderText = "Elevation"
        Me.PntElv.Name = "PntElv"
        '
        'PntDes
        '
        Me.PntDes.FillWeight = 20.0!
        Me.PntDes.HeaderText = "Description"
        Me.PntDes.Name = "PntDes"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(202, 328)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(171, 29)
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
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
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PntFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(576, 360)
        '
        'AliPntAdd
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(582, 366)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 300)
        Me.Name = "AliPntAdd"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Point Add"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.PntFrm.ResumeLayout(False)
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents AliLab As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Public WithEvents GrpLab As System.Windows.Forms.Label
    Friend WithEvents PntGrp As System.Windows.Forms.ComboBox
    Public WithEvents PntFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PntNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntSta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntOfs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntElv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PntDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
