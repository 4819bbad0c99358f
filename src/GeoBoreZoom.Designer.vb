<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeoBoreZoom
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
        Me.ZomLbl = New System.Windows.Forms.Label
        Me.ZomScl = New System.Windows.Forms.TextBox
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.CorLst = New System.Windows.Forms.ListBox
        Me.SclCur = New System.Windows.Forms.Button
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ZomLbl
        '
        Me.ZomLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ZomLbl.AutoSize = True
        Me.ZomLbl.Location = New System.Drawing.Point(3, 159)
        Me.ZomLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ZomLbl.Name = "ZomLbl"
        Me.ZomLbl.Size = New System.Drawing.Size(37, 13)
        Me.ZomLbl.Text = "Scale:"
        Me.ZomLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZomScl
        '
        Me.ZomScl.AcceptsReturn = True
        Me.ZomScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZomScl.BackColor = System.Drawing.SystemColors.Window
        Me.ZomScl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ZomScl.Location = New System.Drawing.Point(43, 156)
        Me.ZomScl.MaxLength = 0
        Me.ZomScl.Name = "ZomScl"
        Me.ZomScl.Size = New System.Drawing.Size(52, 20)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 3
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.FrmLyo.Controls.Add(Me.ZomLbl, 0, 1)
        Me.FrmLyo.Controls.Add(Me.ZomScl, 1, 1)
        Me.FrmLyo.Controls.Add(Me.CorLst, 0, 0)
        Me.FrmLyo.Controls.Add(Me.SclCur, 2, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(129, 179)
        '
        'CorLst
        '
        Me.FrmLyo.SetColumnSpan(Me.CorLst, 3)
        Me.CorLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CorLst.FormattingEnabled = True
        Me.CorLst.Location = New System.Drawing.Point(3, 3)
        Me.CorLst.Name = "CorLst"
        Me.CorLst.Size = New System.Drawing.Size(123, 147)
        '
        'SclCur
        '
        Me.SclCur.Location = New System.Drawing.Point(101, 156)
        Me.SclCur.Name = "SclCur"
        Me.SclCur.Size = New System.Drawing.Size(20, 20)
        Me.SclCur.Text = "C"
        '
        'GeoBoreZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(135, 185)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(145, 215)
        Me.Name = "GeoBoreZoom"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Zoom Borehole"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ZomLbl As System.Windows.Forms.Label
    Public WithEvents ZomScl As System.Windows.Forms.TextBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CorLst As System.Windows.Forms.ListBox
    Friend WithEvents SclCur As System.Windows.Forms.Button
End Class
