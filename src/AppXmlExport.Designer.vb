<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppXmlExport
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
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilNam = New System.Windows.Forms.TextBox()
        Me.FilSel = New System.Windows.Forms.Button()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.AliFrm = New System.Windows.Forms.GroupBox()
        Me.AliLst = New System.Windows.Forms.ListBox()
        Me.AliBar = New System.Windows.Forms.ToolStrip()
        Me.AliAll = New System.Windows.Forms.ToolStripButton()
        Me.AliNon = New System.Windows.Forms.ToolStripButton()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PntFrm = New System.Windows.Forms.GroupBox()
        Me.PntLst = New System.Windows.Forms.ListBox()
        Me.PntBar = New System.Windows.Forms.ToolStrip()
        Me.PntAll = New System.Windows.Forms.ToolStripButton()
        Me.PntNon = New System.Windows.Forms.ToolStripButton()
        Me.ParFtm = New System.Windows.Forms.GroupBox()
        Me.ParLst = New System.Windows.Forms.ListBox()
        Me.ParBar = New System.Windows.Forms.ToolStrip()
        Me.ParAll = New System.Windows.Forms.ToolStripButton()
        Me.ParNon = New System.Windows.Forms.ToolStripButton()
        Me.SurFrm = New System.Windows.Forms.GroupBox()
        Me.SurLst = New System.Windows.Forms.ListBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SurAll = New System.Windows.Forms.ToolStripButton()
        Me.SurNon = New System.Windows.Forms.ToolStripButton()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.AliFrm.SuspendLayout()
        Me.AliBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.PntFrm.SuspendLayout()
        Me.PntBar.SuspendLayout()
        Me.ParFtm.SuspendLayout()
        Me.ParBar.SuspendLayout()
        Me.SurFrm.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(28, 397)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(180, 30)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(54, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(63, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(54, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(123, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(54, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 343)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrmFrm.Size = New System.Drawing.Size(230, 48)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.FilNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.FilSel, 2, 0)
        Me.PrmLyo.Controls.Add(Me.FilLbl, 0, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 1
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(218, 26)
        '
        'FilNam
        '
        Me.FilNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilNam.Location = New System.Drawing.Point(45, 3)
        Me.FilNam.Name = "FilNam"
        Me.FilNam.Size = New System.Drawing.Size(140, 20)
        '
        'FilSel
        '
        Me.FilSel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.FilSel.Location = New System.Drawing.Point(191, 3)
        Me.FilSel.Name = "FilSel"
        Me.FilSel.Size = New System.Drawing.Size(24, 20)
        Me.FilSel.Text = "..."
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Location = New System.Drawing.Point(0, 6)
        Me.FilLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(42, 13)
        Me.FilLbl.Text = "Output:"
        Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliFrm
        '
        Me.AliFrm.AutoSize = True
        Me.AliFrm.Controls.Add(Me.AliLst)
        Me.AliFrm.Controls.Add(Me.AliBar)
        Me.AliFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliFrm.Location = New System.Drawing.Point(3, 3)
        Me.AliFrm.Name = "AliFrm"
        Me.AliFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.AliFrm.Size = New System.Drawing.Size(230, 79)
        Me.AliFrm.Text = "Alignments"
        '
        'AliLst
        '
        Me.AliLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(6, 16)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.AliLst.Size = New System.Drawing.Size(195, 57)
        Me.AliLst.Sorted = True
        '
        'AliBar
        '
        Me.AliBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.AliBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.AliBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AliBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AliAll, Me.AliNon})
        Me.AliBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.AliBar.Location = New System.Drawing.Point(201, 16)
        Me.AliBar.Name = "AliBar"
        Me.AliBar.Padding = New System.Windows.Forms.Padding(0)
        Me.AliBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AliBar.Size = New System.Drawing.Size(23, 57)
        '
        'AliAll
        '
        Me.AliAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AliAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.AliAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AliAll.Name = "AliAll"
        Me.AliAll.Size = New System.Drawing.Size(22, 20)
        Me.AliAll.Tag = "CHECK1"
        Me.AliAll.Text = "Select All"
        '
        'AliNon
        '
        Me.AliNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AliNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.AliNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AliNon.Name = "AliNon"
        Me.AliNon.Size = New System.Drawing.Size(22, 20)
        Me.AliNon.Tag = "CHECK0"
        Me.AliNon.Text = "Clear All"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.SurFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 5)
        Me.FrmLyo.Controls.Add(Me.AliFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 4)
        Me.FrmLyo.Controls.Add(Me.PntFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.ParFtm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 6
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(236, 430)
        '
        'PntFrm
        '
        Me.PntFrm.AutoSize = True
        Me.PntFrm.Controls.Add(Me.PntLst)
        Me.PntFrm.Controls.Add(Me.PntBar)
        Me.PntFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntFrm.Location = New System.Drawing.Point(3, 173)
        Me.PntFrm.Name = "PntFrm"
        Me.PntFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PntFrm.Size = New System.Drawing.Size(230, 79)
        Me.PntFrm.Text = "Points"
        '
        'PntLst
        '
        Me.PntLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntLst.FormattingEnabled = True
        Me.PntLst.Location = New System.Drawing.Point(6, 16)
        Me.PntLst.Name = "PntLst"
        Me.PntLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.PntLst.Size = New System.Drawing.Size(195, 57)
        Me.PntLst.Sorted = True
        '
        'PntBar
        '
        Me.PntBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.PntBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.PntBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PntBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PntAll, Me.PntNon})
        Me.PntBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.PntBar.Location = New System.Drawing.Point(201, 16)
        Me.PntBar.Name = "PntBar"
        Me.PntBar.Padding = New System.Windows.Forms.Padding(0)
        Me.PntBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PntBar.Size = New System.Drawing.Size(23, 57)
        '
        'PntAll
        '
        Me.PntAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PntAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.PntAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PntAll.Name = "PntAll"
        Me.PntAll.Size = New System.Drawing.Size(22, 20)
        Me.PntAll.Tag = "CHECK1"
        Me.PntAll.Text = "Select All"
        '
        'PntNon
        '
        Me.PntNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PntNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.PntNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PntNon.Name = "PntNon"
        Me.PntNon.Size = New System.Drawing.Size(22, 20)
        Me.PntNon.Tag = "CHECK0"
        Me.PntNon.Text = "Clear All"
        '
        'ParFtm
        '
        Me.ParFtm.AutoSize = True
        Me.ParFtm.Controls.Add(Me.ParLst)
        Me.ParFtm.Controls.Add(Me.ParBar)
        Me.ParFtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParFtm.Location = New System.Drawing.Point(3, 88)
        Me.ParFtm.Name = "ParFtm"
        Me.ParFtm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.ParFtm.Size = New System.Drawing.Size(230, 79)
        Me.ParFtm.Text = "Parcels"
        '
        'ParLst
        '
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.Location = New System.Drawing.Point(6, 16)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ParLst.Size = New System.Drawing.Size(195, 57)
        Me.ParLst.Sorted = True
        '
        'ParBar
        '
        Me.ParBar.Dock = System.Windows.Forms.DockStyle.Right
        Me.ParBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ParBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ParBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParAll, Me.ParNon})
        Me.ParBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ParBar.Location = New System.Drawing.Point(201, 16)
        Me.ParBar.Name = "ParBar"
        Me.ParBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ParBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ParBar.Size = New System.Drawing.Size(23, 57)
        '
        'ParAll
        '
        Me.ParAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.ParAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParAll.Name = "ParAll"
        Me.ParAll.Size = New System.Drawing.Size(22, 20)
        Me.ParAll.Tag = "CHECK1"
        Me.ParAll.Text = "Select All"
        '
        'ParNon
        '
        Me.ParNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.ParNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ParNon.Name = "ParNon"
        Me.ParNon.Size = New System.Drawing.Size(22, 20)
        Me.ParNon.Tag = "CHECK0"
        Me.ParNon.Text = "Clear All"
        '
        'SurFrm
        '
        Me.SurFrm.AutoSize = True
        Me.SurFrm.Controls.Add(Me.SurLst)
        Me.SurFrm.Controls.Add(Me.ToolStrip1)
        Me.SurFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurFrm.Location = New System.Drawing.Point(3, 258)
        Me.SurFrm.Name = "SurFrm"
        Me.SurFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.SurFrm.Size = New System.Drawing.Size(230, 79)
        Me.SurFrm.Text = "Surfaces"
        '
        'SurLst
        '
        Me.SurLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurLst.FormattingEnabled = True
        Me.SurLst.Location = New System.Drawing.Point(6, 16)
        Me.SurLst.Name = "SurLst"
        Me.SurLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SurLst.Size = New System.Drawing.Size(195, 57)
        Me.SurLst.Sorted = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurAll, Me.SurNon})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(201, 16)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(23, 57)
        '
        'SurAll
        '
        Me.SurAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.SurAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurAll.Name = "SurAll"
        Me.SurAll.Size = New System.Drawing.Size(22, 20)
        Me.SurAll.Tag = "CHECK1"
        Me.SurAll.Text = "Select All"
        '
        'SurNon
        '
        Me.SurNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.SurNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurNon.Name = "SurNon"
        Me.SurNon.Size = New System.Drawing.Size(22, 20)
        Me.SurNon.Tag = "CHECK0"
        Me.SurNon.Text = "Clear All"
        '
        'AppXmlExport
        '
        Me.ClientSize = New System.Drawing.Size(242, 430)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(250, 350)
        Me.Name = "AppXmlExport"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MapWorks LandXML Export"
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.AliFrm.ResumeLayout(False)
        Me.AliFrm.PerformLayout()
        Me.AliBar.ResumeLayout(False)
        Me.AliBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.PntFrm.ResumeLayout(False)
        Me.PntFrm.PerformLayout()
        Me.PntBar.ResumeLayout(False)
        Me.PntBar.PerformLayout()
        Me.ParFtm.ResumeLayout(False)
        Me.ParFtm.PerformLayout()
        Me.ParBar.ResumeLayout(False)
        Me.ParBar.PerformLayout()
        Me.SurFrm.ResumeLayout(False)
        Me.SurFrm.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Public WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents FilLbl As Label
    Friend WithEvents FilNam As TextBox
    Public WithEvents AliFrm As GroupBox
    Friend WithEvents AliLst As ListBox
    Friend WithEvents AliBar As ToolStrip
    Friend WithEvents AliAll As ToolStripButton
    Friend WithEvents AliNon As ToolStripButton
    Friend WithEvents FilSel As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Public WithEvents PntFrm As GroupBox
    Friend WithEvents PntLst As ListBox
    Friend WithEvents PntBar As ToolStrip
    Friend WithEvents PntAll As ToolStripButton
    Friend WithEvents PntNon As ToolStripButton
    Public WithEvents ParFtm As GroupBox
    Friend WithEvents ParLst As ListBox
    Friend WithEvents ParBar As ToolStrip
    Friend WithEvents ParAll As ToolStripButton
    Friend WithEvents ParNon As ToolStripButton
    Public WithEvents SurFrm As GroupBox
    Friend WithEvents SurLst As ListBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents SurAll As ToolStripButton
    Friend WithEvents SurNon As ToolStripButton
End Class
