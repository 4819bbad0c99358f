<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImgLinkInspect
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.StaStr = New System.Windows.Forms.StatusStrip()
        Me.FilLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.ImgClr = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ShoHlp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StaStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'StaStr
        '
        Me.StaStr.BackColor = System.Drawing.Color.Transparent
        Me.StaStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImgClr, Me.ShoHlp, Me.FilLbl})
        Me.StaStr.Location = New System.Drawing.Point(0, 331)
        Me.StaStr.Name = "StaStr"
        Me.StaStr.Size = New System.Drawing.Size(226, 24)
        Me.StaStr.SizingGrip = False
        '
        'FilLbl
        '
        Me.FilLbl.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.FilLbl.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(20, 19)
        Me.FilLbl.Text = "..."
        '
        'PicBox
        '
        Me.PicBox.BackColor = System.Drawing.Color.White
        Me.PicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox.Location = New System.Drawing.Point(0, 0)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(226, 331)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        '
        'ImgClr
        '
        Me.ImgClr.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ImgClr.Name = "ImgClr"
        Me.ImgClr.Size = New System.Drawing.Size(19, 19)
        Me.ImgClr.Text = "C"
        Me.ImgClr.ToolTipText = "Clear current image"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = False
        Me.ShoHlp.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(19, 19)
        Me.ShoHlp.Text = "?"
        Me.ShoHlp.ToolTipText = "Show Help"
        '
        'ImgLinkInspect
        '
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.StaStr)
        Me.Name = "ImgLinkInspect"
        Me.Size = New System.Drawing.Size(226, 355)
        Me.StaStr.ResumeLayout(False)
        Me.StaStr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StaStr As StatusStrip
    Friend WithEvents FilLbl As ToolStripStatusLabel
    Friend WithEvents PicBox As PictureBox
    Friend WithEvents ImgClr As ToolStripStatusLabel
    Friend WithEvents ShoHlp As ToolStripStatusLabel
End Class
