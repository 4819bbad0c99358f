<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProQuickGen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SurLst = New System.Windows.Forms.ListBox()
        Me.PrmStr = New System.Windows.Forms.ToolStrip()
        Me.PrmLab = New System.Windows.Forms.ToolStripLabel()
        Me.SrcMth = New System.Windows.Forms.ToolStripComboBox()
        Me.SrcPrc = New System.Windows.Forms.ToolStripButton()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.BlkStr = New System.Windows.Forms.ToolStrip()
        Me.TbrExp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.PrmStr.SuspendLayout()
        Me.BlkStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(3, 0)
        Me.SplCon.Margin = New System.Windows.Forms.Padding(0)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.PrmLyo)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.PicBox)
        Me.SplCon.Panel2.Controls.Add(Me.BlkStr)
        Me.SplCon.Size = New System.Drawing.Size(826, 565)
        Me.SplCon.SplitterDistance = 204
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 1
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Controls.Add(Me.SurLst, 0, 1)
        Me.PrmLyo.Controls.Add(Me.PrmStr, 0, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.PrmLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 3
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 202.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(204, 565)
        '
        'SurLst
        '
        Me.SurLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurLst.FormattingEnabled = True
        Me.SurLst.Location = New System.Drawing.Point(3, 32)
        Me.SurLst.Name = "SurLst"
        Me.SurLst.Size = New System.Drawing.Size(198, 328)
        '
        'PrmStr
        '
        Me.PrmStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.PrmStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrmLab, Me.SrcMth, Me.SrcPrc})
        Me.PrmStr.Location = New System.Drawing.Point(0, 0)
        Me.PrmStr.Name = "PrmStr"
        Me.PrmStr.Padding = New System.Windows.Forms.Padding(0, 2, 0, 4)
        Me.PrmStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.PrmStr.Size = New System.Drawing.Size(204, 29)
        '
        'PrmLab
        '
        Me.PrmLab.Name = "PrmLab"
        Me.PrmLab.Size = New System.Drawing.Size(52, 20)
        Me.PrmLab.Text = "Method:"
        '
        'SrcMth
        '
        Me.SrcMth.AutoSize = False
        Me.SrcMth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SrcMth.Items.AddRange(New Object() {"Two Points", "Multi Point"})
        Me.SrcMth.Name = "SrcMth"
        Me.SrcMth.Size = New System.Drawing.Size(99, 23)
        '
        'SrcPrc
        '
        Me.SrcPrc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SrcPrc.Image = Global.TorneTix.My.Resources.Resources.APPLY_DK
        Me.SrcPrc.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SrcPrc.Name = "SrcPrc"
        Me.SrcPrc.Size = New System.Drawing.Size(23, 20)
        Me.SrcPrc.Tag = "APPLY"
        Me.SrcPrc.Text = "Process"
        '
        'PicBox
        '
        Me.PicBox.BackColor = System.Drawing.Color.White
        Me.PicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox.Location = New System.Drawing.Point(0, 29)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(618, 536)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'BlkStr
        '
        Me.BlkStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.BlkStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrExp, Me.ToolStripSeparator2, Me.TbrCpy, Me.TbrSav, Me.ToolStripSeparator1, Me.TbrHlp})
        Me.BlkStr.Location = New System.Drawing.Point(0, 0)
        Me.BlkStr.Name = "BlkStr"
        Me.BlkStr.Padding = New System.Windows.Forms.Padding(0, 2, 0, 4)
        Me.BlkStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.BlkStr.Size = New System.Drawing.Size(618, 29)
        '
        'TbrExp
        '
        Me.TbrExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExp.Image = Global.TorneTix.My.Resources.Resources.EXPORT_DK
        Me.TbrExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExp.Name = "TbrExp"
        Me.TbrExp.Size = New System.Drawing.Size(23, 20)
        Me.TbrExp.Tag = "EXPORT"
        Me.TbrExp.Text = "Export to DWG"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save Image File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'TbrHlp
        '
        Me.TbrHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Show Help"
        '
        'ProQuickGen
        '
        Me.ClientSize = New System.Drawing.Size(832, 568)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProQuickGen"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick Profile"
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.PrmStr.ResumeLayout(False)
        Me.PrmStr.PerformLayout()
        Me.BlkStr.ResumeLayout(False)
        Me.BlkStr.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplCon As SplitContainer
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents SurLst As ListBox
    Friend WithEvents PicBox As PictureBox
    Friend WithEvents BlkStr As ToolStrip
    Friend WithEvents TbrExp As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TbrCpy As ToolStripButton
    Friend WithEvents TbrSav As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TbrHlp As ToolStripButton
    Friend WithEvents PrmStr As ToolStrip
    Friend WithEvents SrcMth As ToolStripComboBox
    Friend WithEvents SrcPrc As ToolStripButton
    Friend WithEvents PrmLab As ToolStripLabel
End Class
