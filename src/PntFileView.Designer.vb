<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileView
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
        Me.FilFrm = New System.Windows.Forms.GroupBox()
        Me.FilLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilLab = New System.Windows.Forms.Label()
        Me.FilNam = New System.Windows.Forms.Label()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.PntFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.PntBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.CntLab = New System.Windows.Forms.ToolStripLabel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilFrm.SuspendLayout()
        Me.FilLyo.SuspendLayout()
        Me.PntFrm.SuspendLayout()
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PntBar.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FilFrm
        '
        Me.FilFrm.AutoSize = True
        Me.FilFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FilFrm.Controls.Add(Me.FilLyo)
        Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFrm.Location = New System.Drawing.Point(3, 3)
        Me.FilFrm.Name = "FilFrm"
        Me.FilFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FilFrm.Size = New System.Drawing.Size(490, 60)
        Me.FilFrm.Text = "Point File"
        '
        'FilLyo
        '
        Me.FilLyo.AutoSize = True
        Me.FilLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FilLyo.ColumnCount = 3
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilLyo.Controls.Add(Me.FilLab, 0, 0)
        Me.FilLyo.Controls.Add(Me.FilNam, 1, 0)
        Me.FilLyo.Controls.Add(Me.FilSel, 2, 0)
        Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLyo.Location = New System.Drawing.Point(6, 19)
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.RowCount = 1
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.Size = New System.Drawing.Size(478, 35)
        '
        'FilLab
        '
        Me.FilLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLab.AutoSize = True
        Me.FilLab.Location = New System.Drawing.Point(3, 11)
        Me.FilLab.Name = "FilLab"
        Me.FilLab.Size = New System.Drawing.Size(26, 13)
        Me.FilLab.Text = "File:"
        Me.FilLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FilNam
        '
        Me.FilNam.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilNam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FilNam.Location = New System.Drawing.Point(35, 2)
        Me.FilNam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FilNam.Name = "FilNam"
        Me.FilNam.Size = New System.Drawing.Size(408, 31)
        Me.FilNam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FilSel
        '
        Me.FilSel.AutoSize = True
        Me.FilSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FilSel.Location = New System.Drawing.Point(449, 3)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(26, 23)
        Me.FilSel.Text = "..."
        '
        'PntFrm
        '
        Me.PntFrm.Controls.Add(Me.WrkGrd)
        Me.PntFrm.Controls.Add(Me.PntBar)
        Me.PntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntFrm.Location = New System.Drawing.Point(3, 69)
        Me.PntFrm.Name = "PntFrm"
        Me.PntFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PntFrm.Size = New System.Drawing.Size(490, 300)
        Me.PntFrm.Text = "Points"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(6, 44)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.ReadOnly = True
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.WrkGrd.Size = New System.Drawing.Size(478, 250)
        '
        'PntBar
        '
        Me.PntBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PntBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrExl, Me.CntLab})
        Me.PntBar.Location = New System.Drawing.Point(6, 19)
        Me.PntBar.Name = "PntBar"
        Me.PntBar.Size = New System.Drawing.Size(478, 25)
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
        'CntLab
        '
        Me.CntLab.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CntLab.Name = "CntLab"
        Me.CntLab.Size = New System.Drawing.Size(52, 22)
        Me.CntLab.Text = "Points: 0"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.Controls.Add(Me.Cancel, 0, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(379, 375)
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
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PntFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(496, 407)
        '
        'PntFileView
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(502, 413)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "PntFileView"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File View"
        Me.FilFrm.ResumeLayout(False)
        Me.FilFrm.PerformLayout()
        Me.FilLyo.ResumeLayout(False)
        Me.FilLyo.PerformLayout()
        Me.PntFrm.ResumeLayout(False)
        Me.PntFrm.PerformLayout()
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PntBar.ResumeLayout(False)
        Me.PntBar.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FilFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FilLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents FilLab As System.Windows.Forms.Label
    Friend WithEvents FilNam As System.Windows.Forms.Label
    Public WithEvents FilSel As System.Windows.Forms.Button
    Public WithEvents PntFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents PntBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents CntLab As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
