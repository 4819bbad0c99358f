<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliSample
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
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliLab = New System.Windows.Forms.Label()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.BegLab = New System.Windows.Forms.Label()
        Me.BegSta = New System.Windows.Forms.TextBox()
        Me.EndLab = New System.Windows.Forms.Label()
        Me.EndSta = New System.Windows.Forms.TextBox()
        Me.IntLab = New System.Windows.Forms.Label()
        Me.StaInt = New System.Windows.Forms.TextBox()
        Me.WidLab = New System.Windows.Forms.Label()
        Me.OfsMax = New System.Windows.Forms.TextBox()
        Me.FigFrm = New System.Windows.Forms.GroupBox()
        Me.FigLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FigLst = New System.Windows.Forms.CheckedListBox()
        Me.FigSel = New System.Windows.Forms.Button()
        Me.SmpFrm = New System.Windows.Forms.GroupBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.SmpBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCal = New System.Windows.Forms.ToolStripButton()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.FigFrm.SuspendLayout()
        Me.FigLyo.SuspendLayout()
        Me.SmpFrm.SuspendLayout()
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SmpBar.SuspendLayout()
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
        Me.PrmFrm.Size = New System.Drawing.Size(274, 160)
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
        Me.PrmLyo.Controls.Add(Me.BegLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.BegSta, 1, 1)
        Me.PrmLyo.Controls.Add(Me.EndLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.EndSta, 1, 2)
        Me.PrmLyo.Controls.Add(Me.IntLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.StaInt, 1, 3)
        Me.PrmLyo.Controls.Add(Me.WidLab, 0, 4)
        Me.PrmLyo.Controls.Add(Me.OfsMax, 1, 4)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(262, 135)
        '
        'AliLab
        '
        Me.AliLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLab.AutoSize = True
        Me.AliLab.Location = New System.Drawing.Point(25, 8)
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
        Me.AliLst.Location = New System.Drawing.Point(87, 4)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(140, 21)
        '
        'AliPik
        '
        Me.AliPik.AutoSize = True
        Me.AliPik.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AliPik.Location = New System.Drawing.Point(233, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(26, 23)
        Me.AliPik.Text = "<"
        '
        'BegLab
        '
        Me.BegLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BegLab.AutoSize = True
        Me.BegLab.Location = New System.Drawing.Point(3, 35)
        Me.BegLab.Name = "BegLab"
        Me.BegLab.Size = New System.Drawing.Size(78, 13)
        Me.BegLab.Text = "Begin Station:"
        Me.BegLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegSta
        '
        Me.BegSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegSta.Location = New System.Drawing.Point(87, 32)
        Me.BegSta.Name = "BegSta"
        Me.BegSta.Size = New System.Drawing.Size(140, 20)
        Me.BegSta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EndLab
        '
        Me.EndLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EndLab.AutoSize = True
        Me.EndLab.Location = New System.Drawing.Point(11, 61)
        Me.EndLab.Name = "EndLab"
        Me.EndLab.Size = New System.Drawing.Size(70, 13)
        Me.EndLab.Text = "End Station:"
        Me.EndLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EndSta
        '
        Me.EndSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndSta.Location = New System.Drawing.Point(87, 58)
        Me.EndSta.Name = "EndSta"
        Me.EndSta.Size = New System.Drawing.Size(140, 20)
        Me.EndSta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntLab
        '
        Me.IntLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.IntLab.AutoSize = True
        Me.IntLab.Location = New System.Drawing.Point(33, 87)
        Me.IntLab.Name = "IntLab"
        Me.IntLab.Size = New System.Drawing.Size(48, 13)
        Me.IntLab.Text = "Interval:"
        Me.IntLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaInt
        '
        Me.StaInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaInt.Location = New System.Drawing.Point(87, 84)
        Me.StaInt.Name = "StaInt"
        Me.StaInt.Size = New System.Drawing.Size(140, 20)
        Me.StaInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WidLab
        '
        Me.WidLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WidLab.AutoSize = True
        Me.WidLab.Location = New System.Drawing.Point(7, 113)
        Me.WidLab.Name = "WidLab"
        Me.WidLab.Size = New System.Drawing.Size(74, 13)
        Me.WidLab.Text = "Search Width:"
        Me.WidLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OfsMax
        '
        Me.OfsMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsMax.Location = New System.Drawing.Point(87, 110)
        Me.OfsMax.Name = "OfsMax"
        Me.OfsMax.Size = New System.Drawing.Size(140, 20)
        Me.OfsMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FigFrm
        '
        Me.FigFrm.Controls.Add(Me.FigLyo)
        Me.FigFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FigFrm.Location = New System.Drawing.Point(3, 169)
        Me.FigFrm.Name = "FigFrm"
        Me.FigFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FigFrm.Size = New System.Drawing.Size(274, 180)
        Me.FigFrm.Text = "Figures"
        '
        'FigLyo
        '
        Me.FigLyo.ColumnCount = 1
        Me.FigLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FigLyo.Controls.Add(Me.FigLst, 0, 0)
        Me.FigLyo.Controls.Add(Me.FigSel, 0, 1)
        Me.FigLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FigLyo.Location = New System.Drawing.Point(6, 19)
        Me.FigLyo.Name = "FigLyo"
        Me.FigLyo.RowCount = 2
        Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FigLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FigLyo.Size = New System.Drawing.Size(262, 155)
        '
        'FigLst
        '
        Me.FigLst.CheckOnClick = True
        Me.FigLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FigLst.FormattingEnabled = True
        Me.FigLst.IntegralHeight = False
        Me.FigLst.Location = New System.Drawing.Point(3, 3)
        Me.FigLst.Name = "FigLst"
        Me.FigLst.Size = New System.Drawing.Size(256, 120)
        Me.FigLst.Sorted = True
        '
        'FigSel
        '
        Me.FigSel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FigSel.AutoSize = True
        Me.FigSel.Location = New System.Drawing.Point(159, 129)
        Me.FigSel.Name = "FigSel"
        Me.FigSel.Size = New System.Drawing.Size(100, 23)
        Me.FigSel.Text = "Add Objects <"
        '
        'SmpFrm
        '
        Me.SmpFrm.Controls.Add(Me.WrkGrd)
        Me.SmpFrm.Controls.Add(Me.SmpBar)
        Me.SmpFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SmpFrm.Location = New System.Drawing.Point(283, 3)
        Me.SmpFrm.Name = "SmpFrm"
        Me.FrmLyo.SetRowSpan(Me.SmpFrm, 2)
        Me.SmpFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.SmpFrm.Size = New System.Drawing.Size(400, 346)
        Me.SmpFrm.Text = "Samples"
        '
        'WrkGrd
        '
        Me.WrkGrd.AllowUserToAddRows = False
        Me.WrkGrd.AllowUserToDeleteRows = False
        Me.WrkGrd.AllowUserToResizeRows = False
        Me.WrkGrd.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(6, 44)
        Me.WrkGrd.Name = "WrkGrd"
        Me.WrkGrd.ReadOnly = True
        Me.WrkGrd.RowHeadersVisible = False
        Me.WrkGrd.Size = New System.Drawing.Size(388, 296)
        '
        'SmpBar
        '
        Me.SmpBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SmpBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCal, Me.TbrCpy, Me.TbrExl})
        Me.SmpBar.Location = New System.Drawing.Point(6, 19)
        Me.SmpBar.Name = "SmpBar"
        Me.SmpBar.Size = New System.Drawing.Size(388, 25)
        '
        'TbrCal
        '
        Me.TbrCal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TbrCal.Name = "TbrCal"
        Me.TbrCal.Size = New System.Drawing.Size(50, 22)
        Me.TbrCal.Text = "Sample"
        Me.TbrCal.ToolTipText = "Sample the Checked Figures"
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(39, 22)
        Me.TbrCpy.Text = "Copy"
        Me.TbrCpy.ToolTipText = "Copy to Clipboard"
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
        Me.BtnLyo.ColumnCount = 3
        Me.FrmLyo.SetColumnSpan(Me.BtnLyo, 2)
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(500, 355)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(183, 29)
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(55, 23)
        Me.Accept.Text = "Export ..."
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(64, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(55, 23)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(125, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(55, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FigFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.SmpFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(686, 387)
        '
        'AliSample
        '
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(692, 393)
        Me.Controls.Add(Me.FrmLyo)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 420)
        Me.Name = "AliSample"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Sample Figures"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.FigFrm.ResumeLayout(False)
        Me.FigLyo.ResumeLayout(False)
        Me.FigLyo.PerformLayout()
        Me.SmpFrm.ResumeLayout(False)
        Me.SmpFrm.PerformLayout()
        CType(Me.WrkGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SmpBar.ResumeLayout(False)
        Me.SmpBar.PerformLayout()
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
    Public WithEvents BegLab As System.Windows.Forms.Label
    Friend WithEvents BegSta As System.Windows.Forms.TextBox
    Public WithEvents EndLab As System.Windows.Forms.Label
    Friend WithEvents EndSta As System.Windows.Forms.TextBox
    Public WithEvents IntLab As System.Windows.Forms.Label
    Friend WithEvents StaInt As System.Windows.Forms.TextBox
    Public WithEvents WidLab As System.Windows.Forms.Label
    Friend WithEvents OfsMax As System.Windows.Forms.TextBox
    Public WithEvents FigFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FigLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FigLst As System.Windows.Forms.CheckedListBox
    Friend WithEvents FigSel As System.Windows.Forms.Button
    Public WithEvents SmpFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents SmpBar As System.Windows.Forms.ToolStrip
    Friend WithEvents TbrCal As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
