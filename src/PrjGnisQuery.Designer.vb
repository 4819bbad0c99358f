<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjGnisQuery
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
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilFrm = New System.Windows.Forms.GroupBox()
        Me.FilLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.QryFrm = New System.Windows.Forms.GroupBox()
        Me.QryLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NamLbl = New System.Windows.Forms.Label()
        Me.FeaNam = New System.Windows.Forms.TextBox()
        Me.ClsLbl = New System.Windows.Forms.Label()
        Me.FeaCls = New System.Windows.Forms.ComboBox()
        Me.StaLbl = New System.Windows.Forms.Label()
        Me.FeaSta = New System.Windows.Forms.ComboBox()
        Me.DwgChk = New System.Windows.Forms.CheckBox()
        Me.QryRun = New System.Windows.Forms.Button()
        Me.ResBar = New System.Windows.Forms.ToolStrip()
        Me.ResDrw = New System.Windows.Forms.ToolStripButton()
        Me.ResZom = New System.Windows.Forms.ToolStripButton()
        Me.ResSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ResExl = New System.Windows.Forms.ToolStripButton()
        Me.ResCnt = New System.Windows.Forms.ToolStripLabel()
        Me.ResGrd = New System.Windows.Forms.DataGridView()
        Me.IdnCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NamCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClsCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StaCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CouCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LatCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LonCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ElmCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EftCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.FilFrm.SuspendLayout()
        Me.FilLyo.SuspendLayout()
        Me.QryFrm.SuspendLayout()
        Me.QryLyo.SuspendLayout()
        Me.ResBar.SuspendLayout()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.QryFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ResBar, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ResGrd, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'FilFrm
        '
        Me.FilFrm.Controls.Add(Me.FilLyo)
        Me.FilFrm.AutoSize = True
        Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFrm.Text = "GNIS Names File"
        Me.FilFrm.Name = "FilFrm"
        '
        'FilLyo
        '
        Me.FilLyo.Controls.Add(Me.FilLbl, 0, 0)
        Me.FilLyo.Controls.Add(Me.FilNam, 1, 0)
        Me.FilLyo.Controls.Add(Me.FilSel, 2, 0)
        Me.FilLyo.AutoSize = True
        Me.FilLyo.ColumnCount = 3
        Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.FilLyo.RowCount = 1
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Text = "File:"
        Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.FilLbl.Name = "FilLbl"
        '
        'FilNam
        '
        Me.FilNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilNam.Size = New System.Drawing.Size(200, 20)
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
        'QryFrm
        '
        Me.QryFrm.Controls.Add(Me.QryLyo)
        Me.QryFrm.AutoSize = True
        Me.QryFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QryFrm.Text = "Query"
        Me.QryFrm.Name = "QryFrm"
        '
        'QryLyo
        '
        Me.QryLyo.Controls.Add(Me.NamLbl, 0, 0)
        Me.QryLyo.Controls.Add(Me.FeaNam, 1, 0)
        Me.QryLyo.Controls.Add(Me.ClsLbl, 0, 1)
        Me.QryLyo.Controls.Add(Me.FeaCls, 1, 1)
        Me.QryLyo.Controls.Add(Me.StaLbl, 2, 1)
        Me.QryLyo.Controls.Add(Me.FeaSta, 3, 1)
        Me.QryLyo.Controls.Add(Me.DwgChk, 0, 2)
        Me.QryLyo.Controls.Add(Me.QryRun, 3, 2)
        Me.QryLyo.AutoSize = True
        Me.QryLyo.ColumnCount = 4
        Me.QryLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.QryLyo.RowCount = 3
        Me.QryLyo.Name = "QryLyo"
        Me.QryLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.QryLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.QryLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.QryLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.QryLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.QryLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.QryLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.QryLyo.SetColumnSpan(Me.FeaNam, 3)
        Me.QryLyo.SetColumnSpan(Me.DwgChk, 3)
        '
        'NamLbl
        '
        Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLbl.AutoSize = True
        Me.NamLbl.Text = "Name:"
        Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NamLbl.Name = "NamLbl"
        '
        'FeaNam
        '
        Me.FeaNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeaNam.Size = New System.Drawing.Size(200, 20)
        Me.FeaNam.Text = ""
        Me.FeaNam.Name = "FeaNam"
        '
        'ClsLbl
        '
        Me.ClsLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ClsLbl.AutoSize = True
        Me.ClsLbl.Text = "Class:"
        Me.ClsLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ClsLbl.Name = "ClsLbl"
        '
        'FeaCls
        '
        Me.FeaCls.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeaCls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FeaCls.FormattingEnabled = True
        Me.FeaCls.Size = New System.Drawing.Size(120, 21)
        Me.FeaCls.Name = "FeaCls"
        '
        'StaLbl
        '
        Me.StaLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.StaLbl.AutoSize = True
        Me.StaLbl.Text = "State:"
        Me.StaLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.StaLbl.Name = "StaLbl"
        '
        'FeaSta
        '
        Me.FeaSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FeaSta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FeaSta.FormattingEnabled = True
        Me.FeaSta.Size = New System.Drawing.Size(120, 21)
        Me.FeaSta.Name = "FeaSta"
        '
        'DwgChk
        '
        Me.DwgChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DwgChk.AutoSize = True
        Me.DwgChk.Text = "Within drawing extents"
        Me.DwgChk.Name = "DwgChk"
        '
        'QryRun
        '
        Me.QryRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QryRun.AutoSize = True
        Me.QryRun.Enabled = False
        Me.QryRun.Text = "Query"
        Me.QryRun.Name = "QryRun"
        '
        'ResBar
        '
        Me.ResBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResDrw, Me.ResZom, Me.ResSep, Me.ResExl, Me.ResCnt})
        Me.ResBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ResBar.Name = "ResBar"
        '
        'ResDrw
        '
        Me.ResDrw.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ResDrw.Text = "Draw Markers"
        Me.ResDrw.Name = "ResDrw"
        '
        'ResZom
        '
        Me.ResZom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ResZom.Text = "Zoom"
        Me.ResZom.Name = "ResZom"
        '
        'ResSep
        '
        Me.ResSep.Name = "ResSep"
        '
        'ResExl
        '
        Me.ResExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ResExl.Text = "Excel"
        Me.ResExl.Name = "ResExl"
        '
        'ResCnt
        '
        Me.ResCnt.Text = "(0) Features"
        Me.ResCnt.Name = "ResCnt"
        '
        'ResGrd
        '
        Me.ResGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IdnCol, Me.NamCol, Me.ClsCol, Me.StaCol, Me.CouCol, Me.LatCol, Me.LonCol, Me.ElmCol, Me.EftCol})
        Me.ResGrd.AllowUserToAddRows = False
        Me.ResGrd.AllowUserToDeleteRows = False
        Me.ResGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResGrd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.ResGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResGrd.ReadOnly = True
        Me.ResGrd.RowHeadersVisible = False
        Me.ResGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResGrd.Size = New System.Drawing.Size(300, 150)
        Me.ResGrd.Name = "ResGrd"
        '
        'IdnCol
        '
        Me.IdnCol.FillWeight = 8.0!
        Me.IdnCol.HeaderText = "ID"
        Me.IdnCol.Name = "IdnCol"
        '
        'NamCol
        '
        Me.NamCol.FillWeight = 20.0!
        Me.NamCol.HeaderText = "Name"
        Me.NamCol.Name = "NamCol"
        '
        'ClsCol
        '
        Me.ClsCol.FillWeight = 10.0!
        Me.ClsCol.HeaderText = "Class"
        Me.ClsCol.Name = "ClsCol"
        '
        'StaCol
        '
        Me.StaCol.FillWeight = 6.0!
        Me.StaCol.HeaderText = "State"
        Me.StaCol.Name = "StaCol"
        '
        'CouCol
        '
        Me.CouCol.FillWeight = 12.0!
        Me.CouCol.HeaderText = "County"
        Me.CouCol.Name = "CouCol"
        '
        'LatCol
        '
        Me.LatCol.FillWeight = 11.0!
        Me.LatCol.HeaderText = "Latitude"
        Me.LatCol.Name = "LatCol"
        '
        'LonCol
        '
        Me.LonCol.FillWeight = 11.0!
        Me.LonCol.HeaderText = "Longitude"
        Me.LonCol.Name = "LonCol"
        '
        'ElmCol
        '
        Me.ElmCol.FillWeight = 8.0!
        Me.ElmCol.HeaderText = "Elev (m)"
        Me.ElmCol.Name = "ElmCol"
        '
        'EftCol
        '
        Me.EftCol.FillWeight = 8.0!
        Me.EftCol.HeaderText = "Elev (ft)"
        Me.EftCol.Name = "EftCol"
        '
        'BtnLyo
        '
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Text = "Close"
        Me.Cancel.Name = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Text = "Help ..."
        Me.ShoHlp.Name = "ShoHlp"
        '
        'PrjGnisQuery
        '
        Me.AcceptButton = Me.QryRun
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "PrjGnisQuery"
        Me.Text = "GNIS Geographic Query"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.FilFrm.ResumeLayout(False)
        Me.FilFrm.PerformLayout()
        Me.FilLyo.ResumeLayout(False)
        Me.FilLyo.PerformLayout()
        Me.QryFrm.ResumeLayout(False)
        Me.QryFrm.PerformLayout()
        Me.QryLyo.ResumeLayout(False)
        Me.QryLyo.PerformLayout()
        Me.ResBar.ResumeLayout(False)
        Me.ResBar.PerformLayout()
        CType(Me.ResGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FilLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilLbl As System.Windows.Forms.Label
    Friend WithEvents FilNam As System.Windows.Forms.TextBox
    Friend WithEvents FilSel As System.Windows.Forms.Button
    Friend WithEvents QryFrm As System.Windows.Forms.GroupBox
    Friend WithEvents QryLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NamLbl As System.Windows.Forms.Label
    Friend WithEvents FeaNam As System.Windows.Forms.TextBox
    Friend WithEvents ClsLbl As System.Windows.Forms.Label
    Friend WithEvents FeaCls As System.Windows.Forms.ComboBox
    Friend WithEvents StaLbl As System.Windows.Forms.Label
    Friend WithEvents FeaSta As System.Windows.Forms.ComboBox
    Friend WithEvents DwgChk As System.Windows.Forms.CheckBox
    Friend WithEvents QryRun As System.Windows.Forms.Button
    Friend WithEvents ResBar As System.Windows.Forms.ToolStrip
    Friend WithEvents ResDrw As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResZom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ResCnt As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ResGrd As System.Windows.Forms.DataGridView
    Friend WithEvents IdnCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NamCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StaCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CouCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LonCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElmCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EftCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
