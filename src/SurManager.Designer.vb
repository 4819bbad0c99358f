<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurManager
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
        Me.SurBar = New System.Windows.Forms.ToolStrip()
        Me.SurImp = New System.Windows.Forms.ToolStripButton()
        Me.SurAtt = New System.Windows.Forms.ToolStripButton()
        Me.SurExp = New System.Windows.Forms.ToolStripButton()
        Me.SurSep = New System.Windows.Forms.ToolStripSeparator()
        Me.SurRen = New System.Windows.Forms.ToolStripButton()
        Me.SurDel = New System.Windows.Forms.ToolStripButton()
        Me.SurSho = New System.Windows.Forms.ToolStripButton()
        Me.HorSpl = New System.Windows.Forms.SplitContainer()
        Me.SurGrd = New System.Windows.Forms.DataGridView()
        Me.SurCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StoCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrpGrd = New System.Windows.Forms.DataGridView()
        Me.PrpCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValCol = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.SurBar.SuspendLayout()
        Me.HorSpl.Panel1.SuspendLayout()
        Me.HorSpl.Panel2.SuspendLayout()
        Me.HorSpl.SuspendLayout()
        CType(Me.SurGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrpGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.SurBar, 0, 0)
        Me.FrmLyo.Controls.Add(Me.HorSpl, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'SurBar
        '
        Me.SurBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurImp, Me.SurAtt, Me.SurExp, Me.SurSep, Me.SurRen, Me.SurDel, Me.SurSho})
        Me.SurBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SurBar.Name = "SurBar"
        '
        'SurImp
        '
        Me.SurImp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurImp.Text = "Import ..."
        Me.SurImp.Name = "SurImp"
        '
        'SurAtt
        '
        Me.SurAtt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurAtt.Text = "Attach ..."
        Me.SurAtt.Name = "SurAtt"
        '
        'SurExp
        '
        Me.SurExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurExp.Text = "Export ..."
        Me.SurExp.Name = "SurExp"
        '
        'SurSep
        '
        Me.SurSep.Name = "SurSep"
        '
        'SurRen
        '
        Me.SurRen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurRen.Text = "Rename"
        Me.SurRen.Name = "SurRen"
        '
        'SurDel
        '
        Me.SurDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurDel.Text = "Remove"
        Me.SurDel.Name = "SurDel"
        '
        'SurSho
        '
        Me.SurSho.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SurSho.Text = "Show"
        Me.SurSho.Name = "SurSho"
        '
        'HorSpl
        '
        Me.HorSpl.Panel1.Controls.Add(Me.SurGrd)
        Me.HorSpl.Panel2.Controls.Add(Me.PrpGrd)
        Me.HorSpl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HorSpl.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.HorSpl.Size = New System.Drawing.Size(378, 300)
        Me.HorSpl.SplitterDistance = 150
        Me.HorSpl.Name = "HorSpl"
        '
        'SurGrd
        '
        Me.SurGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SurCol, Me.TypCol, Me.StoCol})
        Me.SurGrd.AllowUserToAddRows = False
        Me.SurGrd.AllowUserToDeleteRows = False
        Me.SurGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SurGrd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.SurGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SurGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurGrd.MultiSelect = False
        Me.SurGrd.ReadOnly = True
        Me.SurGrd.RowHeadersVisible = False
        Me.SurGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SurGrd.Size = New System.Drawing.Size(300, 150)
        Me.SurGrd.Name = "SurGrd"
        '
        'SurCol
        '
        Me.SurCol.FillWeight = 50.0!
        Me.SurCol.HeaderText = "Surface"
        Me.SurCol.Name = "SurCol"
        '
        'TypCol
        '
        Me.TypCol.FillWeight = 25.0!
        Me.TypCol.HeaderText = "Type"
        Me.TypCol.Name = "TypCol"
        '
        'StoCol
        '
        Me.StoCol.FillWeight = 25.0!
        Me.StoCol.HeaderText = "Storage"
        Me.StoCol.Name = "StoCol"
        '
        'PrpGrd
        '
        Me.PrpGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PrpCol, Me.ValCol})
        Me.PrpGrd.AllowUserToAddRows = False
        Me.PrpGrd.AllowUserToDeleteRows = False
        Me.PrpGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.PrpGrd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.PrpGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpGrd.ReadOnly = True
        Me.PrpGrd.RowHeadersVisible = False
        Me.PrpGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrpGrd.Size = New System.Drawing.Size(300, 150)
        Me.PrpGrd.Name = "PrpGrd"
        '
        'PrpCol
        '
        Me.PrpCol.FillWeight = 50.0!
        Me.PrpCol.HeaderText = "Property"
        Me.PrpCol.Name = "PrpCol"
        '
        'ValCol
        '
        Me.ValCol.FillWeight = 50.0!
        Me.ValCol.HeaderText = "Value"
        Me.ValCol.Name = "ValCol"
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
        'SurManager
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(464, 381)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 320)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "SurManager"
        Me.Text = "Surface Manager"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.SurBar.ResumeLayout(False)
        Me.SurBar.PerformLayout()
        Me.HorSpl.Panel1.ResumeLayout(False)
        Me.HorSpl.Panel2.ResumeLayout(False)
        Me.HorSpl.ResumeLayout(False)
        CType(Me.SurGrd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrpGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SurBar As System.Windows.Forms.ToolStrip
    Friend WithEvents SurImp As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurAtt As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurExp As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SurRen As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents SurSho As System.Windows.Forms.ToolStripButton
    Friend WithEvents HorSpl As System.Windows.Forms.SplitContainer
    Friend WithEvents SurGrd As System.Windows.Forms.DataGridView
    Friend WithEvents SurCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrpGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PrpCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
