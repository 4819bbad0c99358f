<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlcIntermediate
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
    Me.Accept = New System.Windows.Forms.Button
    Me.Cancel = New System.Windows.Forms.Button
    Me.SelInf = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.ShoHlp = New System.Windows.Forms.Button
    Me.SelPol = New System.Windows.Forms.Button
    Me.Label3 = New System.Windows.Forms.Label
    Me.Frame1 = New System.Windows.Forms.GroupBox
    Me.MajInt = New System.Windows.Forms.TextBox
    Me.Frame1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Accept
    '
    Me.Accept.Location = New System.Drawing.Point(56, 100)
    Me.Accept.Name = "Accept"
    Me.Accept.Size = New System.Drawing.Size(80, 28)
    Me.Accept.Text = "OK"
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel.Location = New System.Drawing.Point(140, 100)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(80, 28)
    Me.Cancel.Text = "Cancel"
    '
    'SelInf
    '
    Me.SelInf.Anchor = System.Windows.Forms.AnchorStyles.Left
    Me.SelInf.AutoSize = True
    Me.SelInf.Location = New System.Drawing.Point(128, 26)
    Me.SelInf.Name = "SelInf"
    Me.SelInf.Size = New System.Drawing.Size(103, 13)
    Me.SelInf.Text = "(0) Objects Selected"
    '
    'Label4
    '
    Me.Label4.Location = New System.Drawing.Point(206, 60)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(131, 16)
    Me.Label4.Text = "(these will be retained)"
    '
    'ShoHlp
    '
    Me.ShoHlp.Location = New System.Drawing.Point(224, 100)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.Size = New System.Drawing.Size(80, 28)
    Me.ShoHlp.Text = "Help ..."
    '
    'SelPol
    '
    Me.SelPol.Location = New System.Drawing.Point(10, 20)
    Me.SelPol.Name = "SelPol"
    Me.SelPol.Size = New System.Drawing.Size(112, 28)
    Me.SelPol.Text = "< Select Polylines"
    '
    'Label3
    '
    Me.Label3.Location = New System.Drawing.Point(6, 60)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(125, 16)
    Me.Label3.Text = "Major Contour Interval:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Frame1
    '
    Me.Frame1.Controls.Add(Me.SelPol)
    Me.Frame1.Controls.Add(Me.Label3)
    Me.Frame1.Controls.Add(Me.MajInt)
    Me.Frame1.Controls.Add(Me.SelInf)
    Me.Frame1.Controls.Add(Me.Label4)
    Me.Frame1.Location = New System.Drawing.Point(6, 6)
    Me.Frame1.Name = "Frame1"
    Me.Frame1.Size = New System.Drawing.Size(343, 88)
    Me.Frame1.Text = "Specifications"
    '
    'MajInt
    '
    Me.MajInt.AcceptsReturn = True
    Me.MajInt.BackColor = System.Drawing.SystemColors.Window
    Me.MajInt.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.MajInt.Location = New System.Drawing.Point(134, 56)
    Me.MajInt.MaxLength = 0
    Me.MajInt.Name = "MajInt"
    Me.MajInt.Size = New System.Drawing.Size(64, 20)
    '
    'PlcIntermediate
    '
    Me.AcceptButton = Me.Accept
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.Cancel
    Me.ClientSize = New System.Drawing.Size(357, 135)
    Me.Controls.Add(Me.Accept)
    Me.Controls.Add(Me.Cancel)
    Me.Controls.Add(Me.ShoHlp)
    Me.Controls.Add(Me.Frame1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "PlcIntermediate"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "PolyContour Delete Intermediate"
    Me.Frame1.ResumeLayout(False)
    Me.Frame1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents Accept As System.Windows.Forms.Button
  Public WithEvents Cancel As System.Windows.Forms.Button
  Public WithEvents SelInf As System.Windows.Forms.Label
  Public WithEvents Label4 As System.Windows.Forms.Label
  Public WithEvents ShoHlp As System.Windows.Forms.Button
  Public WithEvents SelPol As System.Windows.Forms.Button
  Public WithEvents Label3 As System.Windows.Forms.Label
  Public WithEvents Frame1 As System.Windows.Forms.GroupBox
  Public WithEvents MajInt As System.Windows.Forms.TextBox
End Class
