<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliProperties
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
    Me.ShoHlp = New System.Windows.Forms.Button()
    Me.Cancel = New System.Windows.Forms.Button()
    Me.Accept = New System.Windows.Forms.Button()
    Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.AliDes = New System.Windows.Forms.TextBox()
    Me.LblNam = New System.Windows.Forms.Label()
    Me.AliNam = New System.Windows.Forms.TextBox()
    Me.LblSta = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.AliBeg = New System.Windows.Forms.TextBox()
    Me.PrmFrm = New System.Windows.Forms.GroupBox()
    Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
    Me.BtnLyo.SuspendLayout()
    Me.PrmLyo.SuspendLayout()
    Me.PrmFrm.SuspendLayout()
    Me.FrmLyo.SuspendLayout()
    Me.SuspendLayout()
    '
    'BtnLyo
    '
    Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    Me.BtnLyo.ColumnCount = 3
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
    Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
    Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
    Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
    Me.BtnLyo.Location = New System.Drawing.Point(80, 131)
    Me.BtnLyo.Name = "BtnLyo"
    Me.BtnLyo.RowCount = 1
    Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.BtnLyo.Size = New System.Drawing.Size(219, 32)
    '
    'ShoHlp
    '
    Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ShoHlp.Location = New System.Drawing.Point(149, 3)
    Me.ShoHlp.Name = "ShoHlp"
    Me.ShoHlp.Size = New System.Drawing.Size(67, 26)
    Me.ShoHlp.Text = "Help ..."
    '
    'Cancel
    '
    Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Cancel.Location = New System.Drawing.Point(76, 3)
    Me.Cancel.Name = "Cancel"
    Me.Cancel.Size = New System.Drawing.Size(67, 26)
    Me.Cancel.Text = "Cancel"
    '
    'Accept
    '
    Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Accept.Enabled = False
    Me.Accept.Location = New System.Drawing.Point(3, 3)
    Me.Accept.Name = "Accept"
    Me.Accept.Size = New System.Drawing.Size(67, 26)
    Me.Accept.Text = "OK"
    '
    'PrmLyo
    '
    Me.PrmLyo.AutoSize = True
    Me.PrmLyo.ColumnCount = 2
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.PrmLyo.Controls.Add(Me.AliDes, 1, 1)
    Me.PrmLyo.Controls.Add(Me.LblNam, 0, 0)
    Me.PrmLyo.Controls.Add(Me.AliNam, 1, 0)
    Me.PrmLyo.Controls.Add(Me.LblSta, 0, 2)
    Me.PrmLyo.Controls.Add(Me.Label1, 0, 1)
    Me.PrmLyo.Controls.Add(Me.AliBeg, 1, 2)
    Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
    Me.PrmLyo.Name = "PrmLyo"
    Me.PrmLyo.RowCount = 3
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.PrmLyo.Size = New System.Drawing.Size(362, 103)
    '
    'AliDes
    '
    Me.AliDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AliDes.Location = New System.Drawing.Point(82, 29)
    Me.AliDes.Multiline = True
    Me.AliDes.Name = "AliDes"
    Me.AliDes.Size = New System.Drawing.Size(277, 45)
    '
    'LblNam
    '
    Me.LblNam.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.LblNam.AutoSize = True
    Me.LblNam.Location = New System.Drawing.Point(38, 6)
    Me.LblNam.Name = "LblNam"
    Me.LblNam.Size = New System.Drawing.Size(38, 13)
    Me.LblNam.Text = "Name:"
    Me.LblNam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'AliNam
    '
    Me.AliNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AliNam.Location = New System.Drawing.Point(82, 3)
    Me.AliNam.Name = "AliNam"
    Me.AliNam.Size = New System.Drawing.Size(277, 20)
    '
    'LblSta
    '
    Me.LblSta.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.LblSta.AutoSize = True
    Me.LblSta.Location = New System.Drawing.Point(3, 83)
    Me.LblSta.Name = "LblSta"
    Me.LblSta.Size = New System.Drawing.Size(73, 13)
    Me.LblSta.Text = "Begin Station:"
    Me.LblSta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label1
    '
    Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(13, 32)
    Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(63, 13)
    Me.Label1.Text = "Description:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'AliBeg
    '
    Me.AliBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AliBeg.Location = New System.Drawing.Point(82, 80)
    Me.AliBeg.Name = "AliBeg"
    Me.AliBeg.Size = New System.Drawing.Size(277, 20)
    Me.AliBeg.Text = "0.00"
    '
    'PrmFrm
    '
    Me.PrmFrm.Controls.Add(Me.PrmLyo)
    Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
    Me.PrmFrm.Name = "PrmFrm"
    Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
    Me.PrmFrm.Size = New System.Drawing.Size(374, 122)
    Me.PrmFrm.Text = "Parameters"
    '
    'FrmLyo
    '
    Me.FrmLyo.ColumnCount = 1
    Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
    Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
    Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FrmLyo.Location = New System.Drawing.Point(6, 3)
    Me.FrmLyo.Name = "FrmLyo"
    Me.FrmLyo.RowCount = 2
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.FrmLyo.Size = New System.Drawing.Size(380, 166)
    '
    'AliProperties
    '
    Me.AcceptButton = Me.Accept
    Me.AutoSize = True
    Me.CancelButton = Me.Cancel
    Me.ClientSize = New System.Drawing.Size(392, 169)
    Me.Controls.Add(Me.FrmLyo)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(300, 200)
    Me.Name = "AliTagInfo"
    Me.Padding = New System.Windows.Forms.Padding(6, 3, 6, 0)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Alignment Tag Info"
    Me.BtnLyo.ResumeLayout(False)
    Me.PrmLyo.ResumeLayout(False)
    Me.PrmLyo.PerformLayout()
    Me.PrmFrm.ResumeLayout(False)
    Me.PrmFrm.PerformLayout()
    Me.FrmLyo.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents BtnLyo As TableLayoutPanel
  Friend WithEvents ShoHlp As Button
  Friend WithEvents Cancel As Button
  Friend WithEvents Accept As Button
  Friend WithEvents PrmLyo As TableLayoutPanel
  Friend WithEvents LblSta As Label
  Friend WithEvents LblNam As Label
  Friend WithEvents AliNam As TextBox
  Friend WithEvents AliBeg As TextBox
  Friend WithEvents PrmFrm As GroupBox
  Friend WithEvents AliDes As TextBox
  Friend WithEvents Label1 As Label
  Friend WithEvents FrmLyo As TableLayoutPanel
End Class
