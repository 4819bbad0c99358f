<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParSumReport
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
        Me.ParFrm = New System.Windows.Forms.GroupBox()
        Me.ParLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ParLst = New System.Windows.Forms.ListBox()
        Me.SelAll = New System.Windows.Forms.Button()
        Me.SelNon = New System.Windows.Forms.Button()
        Me.RepFrm = New System.Windows.Forms.GroupBox()
        Me.RepGrd = New System.Windows.Forms.DataGridView()
        Me.RepBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ParFrm.SuspendLayout()
        Me.ParLyo.SuspendLayout()
        Me.RepFrm.SuspendLayout()
        CType(Me.RepGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RepBar.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ParFrm
        '
        Me.ParFrm.Controls.Add(Me.ParLyo)
        Me.ParFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParFrm.Location = New System.Drawing.Point(3, 3)
        Me.ParFrm.Name = "ParFrm"
        Me.ParFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.ParFrm.Size = New System.Drawing.Size(164, 314)
        Me.ParFrm.Text = "Parcels"
        '
        'ParLyo
        '
        Me.ParLyo.ColumnCount = 2
        Me.ParLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ParLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ParLyo.Controls.Add(Me.ParLst, 0, 0)
        Me.ParLyo.Controls.Add(Me.SelAll, 0, 1)
        Me.ParLyo.Controls.Add(Me.SelNon, 1, 1)
        Me.ParLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLyo.Location = New System.Drawing.Point(6, 19)
        Me.ParLyo.Name = "ParLyo"
        Me.ParLyo.RowCount = 2
        Me.ParLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ParLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ParLyo.Size = New System.Drawing.Size(152, 289)
        '
        'ParLst
        '
        Me.ParLyo.SetColumnSpan(Me.ParLst, 2)
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.IntegralHeight = False
        Me.ParLst.Location = New System.Drawing.Point(3, 3)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ParLst.Size = New System.Drawing.Size(146, 254)
        '
        'SelAll
        '
        Me.SelAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelAll.Location = New System.Drawing.Point(3, 263)
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(70, 23)
        Me.SelAll.Text = "All"
        '
        'SelNon
        '
        Me.SelNon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelNon.Location = New System.Drawing.Point(79, 263)
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(70, 23)
        Me.SelNon.Text = "None"
        '
        'RepFrm
        '
        Me.RepFrm.Controls.Add(Me.RepGrd)
        Me.RepFrm.Controls.Add(Me.RepBar)
        Me.RepFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RepFrm.Location = New System.Drawing.Point(173, 3)
        Me.RepFrm.Name = "RepFrm"
        Me.RepFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.RepFrm.Size = New System.Drawing.Size(448, 314)
        Me.RepFrm.Text = "Summary"
        '
        'RepGrd
        '
        Me.RepGrd.AllowUserToAddRows = False
        Me.RepGrd.AllowUserToDeleteRows = False
        Me.RepGrd.AllowUserToResizeRows = False
        Me.RepGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.RepGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RepGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RepGrd.Location = New System.Drawing.Point(6, 44)
        Me.RepGrd.Name = "RepGrd"
        Me.RepGrd.ReadOnly = True
        Me.RepGrd.RowHeadersVisible = False
        Me.RepGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RepGrd.Size = New System.Drawing.Size(436, 264)
        '
        'RepBar
        '
        Me.RepBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RepBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrExl})
        Me.RepBar.Location = New System.Drawing.Point(6, 19)
        Me.RepBar.Name = "RepBar"
        Me.RepBar.Size = New System.Drawing.Size(436, 25)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(39, 22)
        Me.TbrCpy.Text = "Copy"
        Me.TbrCpy.ToolTipText = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(44, 22)
        Me.TbrSav.Text = "Save ..."
        Me.TbrSav.ToolTipText = "Save to File"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(37, 22)
        Me.TbrExl.Text = "Excel"
        Me.TbrExl.ToolTipText = "Send to Excel"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 2
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(507, 323)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(114, 29)
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(3, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Cancel.Text = "Close"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(60, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(51, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ParFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.RepFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(624, 355)
        '
        'ParSumReport
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(630, 361)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "ParSumReport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Summary Report"
        Me.ParFrm.ResumeLayout(False)
        Me.ParLyo.ResumeLayout(False)
        Me.RepFrm.ResumeLayout(False)
        Me.RepFrm.PerformLayout()
        CType(Me.RepGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RepBar.ResumeLayout(False)
        Me.RepBar.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ParFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ParLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ParLst As System.Windows.Forms.ListBox
    Public WithEvents SelAll As System.Windows.Forms.Button
    Public WithEvents SelNon As System.Windows.Forms.Button
    Public WithEvents RepFrm As System.Windows.Forms.GroupBox
    Friend WithEvents RepGrd As System.Windows.Forms.DataGridView
    Friend WithEvents RepBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
