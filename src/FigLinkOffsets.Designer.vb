<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FigLinkOffsets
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
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TopBar = New System.Windows.Forms.ToolStrip()
        Me.FigLod = New System.Windows.Forms.ToolStripButton()
        Me.FigSav = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ShoHlp = New System.Windows.Forms.ToolStripButton()
        Me.GetLst = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.AddSur = New System.Windows.Forms.ToolStripButton()
        Me.SepThr = New System.Windows.Forms.ToolStripSeparator()
        Me.OfsLbl = New System.Windows.Forms.ToolStripLabel()
        Me.FloDir = New System.Windows.Forms.ToolStripComboBox()
        Me.WrkGrd = New System.Windows.Forms.DataGridView()
        Me.HorFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HndFld = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PicPan = New System.Windows.Forms.Panel()
        Me.TopBar.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'TopBar
        '
        Me.TopBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TopBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FigLod, Me.FigSav, Me.SepOne, Me.ShoHlp, Me.GetLst, Me.SepTwo, Me.AddSur, Me.SepThr, Me.OfsLbl, Me.FloDir})
        Me.TopBar.Location = New System.Drawing.Point(6, 6)
        Me.TopBar.Name = "TopBar"
        Me.TopBar.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.TopBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TopBar.Size = New System.Drawing.Size(270, 25)
        '
        'FigLod
        '
        Me.FigLod.AccessibleDescription = ""
        Me.FigLod.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FigLod.Image = Global.TorneTix.My.Resources.Resources.OPEN_DK
        Me.FigLod.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FigLod.Name = "FigLod"
        Me.FigLod.Size = New System.Drawing.Size(23, 20)
        Me.FigLod.Tag = "OPEN"
        Me.FigLod.Text = "Open Figure"
        '
        'FigSav
        '
        Me.FigSav.AccessibleDescription = ""
        Me.FigSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FigSav.Enabled = False
        Me.FigSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.FigSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FigSav.Name = "FigSav"
        Me.FigSav.Size = New System.Drawing.Size(23, 20)
        Me.FigSav.Tag = "SAVE"
        Me.FigSav.Text = "Save Figure"
        '
        'SepOne
        '
        Me.SepOne.AccessibleDescription = ""
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'ShoHlp
        '
        Me.ShoHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ShoHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShoHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.ShoHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(23, 20)
        Me.ShoHlp.Tag = "HELP"
        Me.ShoHlp.Text = "Show Help"
        '
        'GetLst
        '
        Me.GetLst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetLst.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.GetLst.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GetLst.Name = "GetLst"
        Me.GetLst.Size = New System.Drawing.Size(23, 20)
        Me.GetLst.Tag = "COG"
        Me.GetLst.Text = "Recall Last Offsets"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'AddSur
        '
        Me.AddSur.CheckOnClick = True
        Me.AddSur.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AddSur.Enabled = False
        Me.AddSur.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AddSur.Name = "AddSur"
        Me.AddSur.Size = New System.Drawing.Size(23, 20)
        Me.AddSur.Text = "S"
        Me.AddSur.ToolTipText = "Add Offsets To Surfaces"
        '
        'SepThr
        '
        Me.SepThr.Name = "SepThr"
        Me.SepThr.Size = New System.Drawing.Size(6, 23)
        '
        'OfsLbl
        '
        Me.OfsLbl.Enabled = False
        Me.OfsLbl.Name = "OfsLbl"
        Me.OfsLbl.Size = New System.Drawing.Size(35, 20)
        Me.OfsLbl.Text = "Flow:"
        '
        'FloDir
        '
        Me.FloDir.AutoSize = False
        Me.FloDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FloDir.Enabled = False
        Me.FloDir.Items.AddRange(New Object() {"Normal", "Reversed"})
        Me.FloDir.Name = "FloDir"
        Me.FloDir.Size = New System.Drawing.Size(72, 23)
        '
        'WrkGrd
        '
        Me.WrkGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WrkGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WrkGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HorFld, Me.VerFld, Me.HndFld})
        Me.WrkGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WrkGrd.Location = New System.Drawing.Point(3, 3)
        Me.WrkGrd.Name = "WrkGrd"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.NullValue = Nothing
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WrkGrd.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.WrkGrd.RowHeadersWidth = 26
        Me.WrkGrd.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.WrkGrd.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.WrkGrd.RowTemplate.Height = 20
        Me.WrkGrd.Size = New System.Drawing.Size(264, 183)
        '
        'HorFld
        '
        Me.HorFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.HorFld.DefaultCellStyle = DataGridViewCellStyle13
        Me.HorFld.HeaderText = "Horizontal"
        Me.HorFld.Name = "HorFld"
        Me.HorFld.Width = 79
        '
        'VerFld
        '
        Me.VerFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = Nothing
        Me.VerFld.DefaultCellStyle = DataGridViewCellStyle14
        Me.VerFld.HeaderText = "Vertical"
        Me.VerFld.Name = "VerFld"
        Me.VerFld.Width = 67
        '
        'HndFld
        '
        Me.HndFld.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.HndFld.DefaultCellStyle = DataGridViewCellStyle15
        Me.HndFld.HeaderText = "Handle"
        Me.HndFld.Name = "HndFld"
        Me.HndFld.ReadOnly = True
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.WrkGrd, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PicPan, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(6, 31)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(270, 289)
        '
        'PicPan
        '
        Me.PicPan.BackColor = System.Drawing.Color.White
        Me.PicPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicPan.Location = New System.Drawing.Point(3, 192)
        Me.PicPan.Name = "PicPan"
        Me.PicPan.Size = New System.Drawing.Size(264, 94)
        '
        'FigLinkOffsets
        '
        Me.ClientSize = New System.Drawing.Size(282, 326)
        Me.Controls.Add(Me.FrmLyo)
        Me.Controls.Add(Me.TopBar)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(290, 300)
        Me.Name = "FigLinkOffsets"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Linked Offsets"
        Me.TopBar.ResumeLayout(False)
        Me.TopBar.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TopBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FigLod As System.Windows.Forms.ToolStripButton
    Friend WithEvents FigSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShoHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents WrkGrd As System.Windows.Forms.DataGridView
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OfsLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FloDir As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HorFld As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VerFld As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HndFld As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddSur As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepThr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicPan As System.Windows.Forms.Panel
    Friend WithEvents GetLst As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
End Class
