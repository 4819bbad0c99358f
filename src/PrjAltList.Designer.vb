<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjAltList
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
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SysLbl = New System.Windows.Forms.Label()
        Me.SysNam = New System.Windows.Forms.TextBox()
        Me.SysSel = New System.Windows.Forms.Button()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.SysDes = New System.Windows.Forms.Label()
        Me.PntBar = New System.Windows.Forms.ToolStrip()
        Me.PntSel = New System.Windows.Forms.ToolStripButton()
        Me.PntUpd = New System.Windows.Forms.ToolStripButton()
        Me.PntSep = New System.Windows.Forms.ToolStripSeparator()
        Me.PntExl = New System.Windows.Forms.ToolStripButton()
        Me.PntGrd = New System.Windows.Forms.DataGridView()
        Me.PntCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DesCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NorCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EasCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ElvCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AltNor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AltEas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.PntBar.SuspendLayout()
        CType(Me.PntGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PntBar, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PntGrd, 0, 2)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'SysFrm
        '
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.AutoSize = True
        Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysFrm.Text = "Alternate System"
        Me.SysFrm.Name = "SysFrm"
        '
        'SysLyo
        '
        Me.SysLyo.Controls.Add(Me.SysLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.SysNam, 1, 0)
        Me.SysLyo.Controls.Add(Me.SysSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.DesLbl, 0, 1)
        Me.SysLyo.Controls.Add(Me.SysDes, 1, 1)
        Me.SysLyo.AutoSize = True
        Me.SysLyo.ColumnCount = 3
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.SysLyo.RowCount = 2
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SysLyo.SetColumnSpan(Me.SysDes, 2)
        '
        'SysLbl
        '
        Me.SysLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SysLbl.AutoSize = True
        Me.SysLbl.Text = "System:"
        Me.SysLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SysLbl.Name = "SysLbl"
        '
        'SysNam
        '
        Me.SysNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNam.Size = New System.Drawing.Size(120, 20)
        Me.SysNam.Text = ""
        Me.SysNam.Name = "SysNam"
        '
        'SysSel
        '
        Me.SysSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysSel.AutoSize = True
        Me.SysSel.Text = "..."
        Me.SysSel.Name = "SysSel"
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DesLbl.Name = "DesLbl"
        '
        'SysDes
        '
        Me.SysDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysDes.AutoSize = True
        Me.SysDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SysDes.Name = "SysDes"
        '
        'PntBar
        '
        Me.PntBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PntSel, Me.PntUpd, Me.PntSep, Me.PntExl})
        Me.PntBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PntBar.Name = "PntBar"
        '
        'PntSel
        '
        Me.PntSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PntSel.Text = "Select Points ..."
        Me.PntSel.Name = "PntSel"
        '
        'PntUpd
        '
        Me.PntUpd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PntUpd.Text = "Update Points"
        Me.PntUpd.Name = "PntUpd"
        '
        'PntSep
        '
        Me.PntSep.Name = "PntSep"
        '
        'PntExl
        '
        Me.PntExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PntExl.Text = "Excel"
        Me.PntExl.Name = "PntExl"
        '
        'PntGrd
        '
        Me.PntGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PntCol, Me.DesCol, Me.NorCol, Me.EasCol, Me.ElvCol, Me.AltNor, Me.AltEas})
        Me.PntGrd.AllowUserToAddRows = False
        Me.PntGrd.AllowUserToDeleteRows = False
        Me.PntGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.PntGrd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.PntGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PntGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntGrd.MultiSelect = False
        Me.PntGrd.RowHeadersVisible = False
        Me.PntGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PntGrd.Size = New System.Drawing.Size(300, 150)
        Me.PntGrd.Name = "PntGrd"
        '
        'PntCol
        '
        Me.PntCol.FillWeight = 12.0!
        Me.PntCol.HeaderText = "Point"
        Me.PntCol.ReadOnly = True
        Me.PntCol.Name = "PntCol"
        '
        'DesCol
        '
        Me.DesCol.FillWeight = 18.0!
        Me.DesCol.HeaderText = "Description"
        Me.DesCol.ReadOnly = True
        Me.DesCol.Name = "DesCol"
        '
        'NorCol
        '
        Me.NorCol.FillWeight = 14.0!
        Me.NorCol.HeaderText = "Northing"
        Me.NorCol.ReadOnly = True
        Me.NorCol.Name = "NorCol"
        '
        'EasCol
        '
        Me.EasCol.FillWeight = 14.0!
        Me.EasCol.HeaderText = "Easting"
        Me.EasCol.ReadOnly = True
        Me.EasCol.Name = "EasCol"
        '
        'ElvCol
        '
        Me.ElvCol.FillWeight = 12.0!
        Me.ElvCol.HeaderText = "Elevation"
        Me.ElvCol.ReadOnly = True
        Me.ElvCol.Name = "ElvCol"
        '
        'AltNor
        '
        Me.AltNor.FillWeight = 15.0!
        Me.AltNor.HeaderText = "Alt North (Y)"
        Me.AltNor.Name = "AltNor"
        '
        'AltEas
        '
        Me.AltEas.FillWeight = 15.0!
        Me.AltEas.HeaderText = "Alt East (X)"
        Me.AltEas.Name = "AltEas"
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
        'PrjAltList
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(584, 411)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "PrjAltList"
        Me.Text = "Alternate Point Editor"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.SysFrm.ResumeLayout(False)
        Me.SysFrm.PerformLayout()
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.PntBar.ResumeLayout(False)
        Me.PntBar.PerformLayout()
        CType(Me.PntGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SysFrm As System.Windows.Forms.GroupBox
    Friend WithEvents SysLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SysLbl As System.Windows.Forms.Label
    Friend WithEvents SysNam As System.Windows.Forms.TextBox
    Friend WithEvents SysSel As System.Windows.Forms.Button
    Friend WithEvents DesLbl As System.Windows.Forms.Label
    Friend WithEvents SysDes As System.Windows.Forms.Label
    Friend WithEvents PntBar As System.Windows.Forms.ToolStrip
    Friend WithEvents PntSel As System.Windows.Forms.ToolStripButton
    Friend WithEvents PntUpd As System.Windows.Forms.ToolStripButton
    Friend WithEvents PntSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PntExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents PntGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PntCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NorCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EasCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ElvCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AltNor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AltEas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
