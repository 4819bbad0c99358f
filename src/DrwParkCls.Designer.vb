<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrwParkCls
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
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FloLyo = New System.Windows.Forms.FlowLayoutPanel()
        Me.FilLod = New System.Windows.Forms.Button()
        Me.FilSav = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StaLen = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StaWid = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StrWid = New System.Windows.Forms.NumericUpDown()
        Me.StaAng = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FrmLyo.SuspendLayout()
        Me.FloLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(60, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(3, 29)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(60, 24)
        Me.Cancel.Text = "Cancel"
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.Controls.Add(Me.FloLyo, 1, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 1
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(251, 368)
        '
        'FloLyo
        '
        Me.FloLyo.AutoSize = True
        Me.FloLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FloLyo.Controls.Add(Me.Accept)
        Me.FloLyo.Controls.Add(Me.Cancel)
        Me.FloLyo.Controls.Add(Me.FilLod)
        Me.FloLyo.Controls.Add(Me.FilSav)
        Me.FloLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FloLyo.Location = New System.Drawing.Point(182, 3)
        Me.FloLyo.Name = "FloLyo"
        Me.FloLyo.Size = New System.Drawing.Size(66, 362)
        '
        'FilLod
        '
        Me.FilLod.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FilLod.Location = New System.Drawing.Point(3, 55)
        Me.FilLod.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.FilLod.Name = "FilLod"
        Me.FilLod.Size = New System.Drawing.Size(60, 24)
        Me.FilLod.Text = "Load ..."
        '
        'FilSav
        '
        Me.FilSav.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.FilSav.Location = New System.Drawing.Point(3, 81)
        Me.FilSav.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.FilSav.Name = "FilSav"
        Me.FilSav.Size = New System.Drawing.Size(60, 24)
        Me.FilSav.Text = "Save ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(173, 362)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 1)
        Me.PrmLyo.Controls.Add(Me.StaLen, 1, 1)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 2)
        Me.PrmLyo.Controls.Add(Me.StaWid, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 0)
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 3)
        Me.PrmLyo.Controls.Add(Me.StrWid, 1, 3)
        Me.PrmLyo.Controls.Add(Me.StaAng, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label5, 2, 0)
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 9
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(167, 343)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.Text = "Stall Length:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaLen
        '
        Me.StaLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.StaLen, 2)
        Me.StaLen.DecimalPlaces = 2
        Me.StaLen.Location = New System.Drawing.Point(77, 30)
        Me.StaLen.Name = "StaLen"
        Me.StaLen.Size = New System.Drawing.Size(87, 20)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.Text = "Stall Width:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaWid
        '
        Me.StaWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.StaWid, 2)
        Me.StaWid.DecimalPlaces = 2
        Me.StaWid.Location = New System.Drawing.Point(77, 56)
        Me.StaWid.Name = "StaWid"
        Me.StaWid.Size = New System.Drawing.Size(87, 20)
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.Text = "Stall Angle:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.Text = "Stripe Width:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StrWid
        '
        Me.StrWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.StrWid, 2)
        Me.StrWid.DecimalPlaces = 2
        Me.StrWid.Location = New System.Drawing.Point(77, 82)
        Me.StrWid.Name = "StrWid"
        Me.StrWid.Size = New System.Drawing.Size(87, 20)
        '
        'StaAng
        '
        Me.StaAng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaAng.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StaAng.FormattingEnabled = True
        Me.StaAng.Items.AddRange(New Object() {"30", "45", "60", "75", "90"})
        Me.StaAng.Location = New System.Drawing.Point(77, 3)
        Me.StaAng.Name = "StaAng"
        Me.StaAng.Size = New System.Drawing.Size(71, 21)
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(154, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.Text = "¡"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DrwParkCls
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(257, 374)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(260, 110)
        Me.Name = "DrwParkCls"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parking Parameters"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.FloLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FloLyo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StaLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StaWid As System.Windows.Forms.NumericUpDown
    Friend WithEvents FilLod As System.Windows.Forms.Button
    Friend WithEvents FilSav As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StrWid As System.Windows.Forms.NumericUpDown
    Friend WithEvents StaAng As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
