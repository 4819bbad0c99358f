<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PntAddRadial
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
        Me.Label9 = New System.Windows.Forms.Label
        Me.BegAzi = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.EndAzi = New System.Windows.Forms.TextBox
        Me.IncAng = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.OptFix = New System.Windows.Forms.RadioButton
        Me.OptTrn = New System.Windows.Forms.RadioButton
        Me.HubPik = New System.Windows.Forms.Button
        Me.HorPik = New System.Windows.Forms.Button
        Me.BegPik = New System.Windows.Forms.Button
        Me.EndPik = New System.Windows.Forms.Button
        Me.PrmFrm = New System.Windows.Forms.GroupBox
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PntGrp = New System.Windows.Forms.ComboBox
        Me.HorDis = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PntDes = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.LabElv = New System.Windows.Forms.Label
        Me.PntElv = New System.Windows.Forms.ComboBox
        Me.TrnEnd = New System.Windows.Forms.TextBox
        Me.TrnBeg = New System.Windows.Forms.TextBox
        Me.LabEnd = New System.Windows.Forms.Label
        Me.LabBeg = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.HubTxt = New System.Windows.Forms.TextBox
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Accept = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.Text = "Begin Azimuth:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BegAzi
        '
        Me.BegAzi.AcceptsReturn = True
        Me.BegAzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegAzi.BackColor = System.Drawing.SystemColors.Window
        Me.BegAzi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BegAzi.Location = New System.Drawing.Point(96, 30)
        Me.BegAzi.MaxLength = 0
        Me.BegAzi.Name = "BegAzi"
        Me.BegAzi.Size = New System.Drawing.Size(150, 20)
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.Text = "End Azimuth:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EndAzi
        '
        Me.EndAzi.AcceptsReturn = True
        Me.EndAzi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndAzi.BackColor = System.Drawing.SystemColors.Window
        Me.EndAzi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EndAzi.Location = New System.Drawing.Point(96, 57)
        Me.EndAzi.MaxLength = 0
        Me.EndAzi.Name = "EndAzi"
        Me.EndAzi.Size = New System.Drawing.Size(150, 20)
        '
        'IncAng
        '
        Me.IncAng.AcceptsReturn = True
        Me.IncAng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IncAng.BackColor = System.Drawing.SystemColors.Window
        Me.IncAng.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IncAng.Location = New System.Drawing.Point(96, 84)
        Me.IncAng.MaxLength = 0
        Me.IncAng.Name = "IncAng"
        Me.IncAng.Size = New System.Drawing.Size(150, 20)
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 13)
        Me.Label11.Text = "Increment Angle:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OptFix
        '
        Me.OptFix.AutoSize = True
        Me.OptFix.Checked = True
        Me.PrmLyo.SetColumnSpan(Me.OptFix, 2)
        Me.OptFix.Location = New System.Drawing.Point(3, 137)
        Me.OptFix.Name = "OptFix"
        Me.OptFix.Size = New System.Drawing.Size(151, 18)
        Me.OptFix.Text = "Elevation Fixed/Assigned"
        '
        'OptTrn
        '
        Me.OptTrn.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.OptTrn, 2)
        Me.OptTrn.Location = New System.Drawing.Point(3, 188)
        Me.OptTrn.Name = "OptTrn"
        Me.OptTrn.Size = New System.Drawing.Size(138, 18)
        Me.OptTrn.Text = "Elevation Transitioning"
        '
        'HubPik
        '
        Me.HubPik.Location = New System.Drawing.Point(252, 3)
        Me.HubPik.Name = "HubPik"
        Me.HubPik.Size = New System.Drawing.Size(21, 21)
        Me.HubPik.Text = "<"
        '
        'HorPik
        '
        Me.HorPik.Location = New System.Drawing.Point(252, 110)
        Me.HorPik.Name = "HorPik"
        Me.HorPik.Size = New System.Drawing.Size(21, 21)
        Me.HorPik.Text = "<"
        '
        'BegPik
        '
        Me.BegPik.Location = New System.Drawing.Point(252, 30)
        Me.BegPik.Name = "BegPik"
        Me.BegPik.Size = New System.Drawing.Size(21, 21)
        Me.BegPik.Text = "<"
        '
        'EndPik
        '
        Me.EndPik.Location = New System.Drawing.Point(252, 57)
        Me.EndPik.Name = "EndPik"
        Me.EndPik.Size = New System.Drawing.Size(21, 21)
        Me.EndPik.Text = "<"
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(282, 400)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 0)
        Me.PrmLyo.Controls.Add(Me.PntGrp, 1, 11)
        Me.PrmLyo.Controls.Add(Me.HorDis, 1, 4)
        Me.PrmLyo.Controls.Add(Me.Label8, 0, 11)
        Me.PrmLyo.Controls.Add(Me.PntDes, 1, 10)
        Me.PrmLyo.Controls.Add(Me.Label7, 0, 10)
        Me.PrmLyo.Controls.Add(Me.LabElv, 0, 6)
        Me.PrmLyo.Controls.Add(Me.HubPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.PntElv, 1, 6)
        Me.PrmLyo.Controls.Add(Me.TrnEnd, 1, 9)
        Me.PrmLyo.Controls.Add(Me.TrnBeg, 1, 8)
        Me.PrmLyo.Controls.Add(Me.LabEnd, 0, 9)
        Me.PrmLyo.Controls.Add(Me.OptTrn, 0, 7)
        Me.PrmLyo.Controls.Add(Me.LabBeg, 0, 8)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 4)
        Me.PrmLyo.Controls.Add(Me.HubTxt, 1, 0)
        Me.PrmLyo.Controls.Add(Me.Label9, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label10, 0, 2)
        Me.PrmLyo.Controls.Add(Me.OptFix, 0, 5)
        Me.PrmLyo.Controls.Add(Me.HorPik, 2, 4)
        Me.PrmLyo.Controls.Add(Me.BegAzi, 1, 1)
        Me.PrmLyo.Controls.Add(Me.BegPik, 2, 1)
        Me.PrmLyo.Controls.Add(Me.EndAzi, 1, 2)
        Me.PrmLyo.Controls.Add(Me.EndPik, 2, 2)
        Me.PrmLyo.Controls.Add(Me.Label11, 0, 3)
        Me.PrmLyo.Controls.Add(Me.IncAng, 1, 3)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 12
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.Size = New System.Drawing.Size(276, 381)
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.Text = "Hub Point:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(96, 357)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(150, 21)
        '
        'HorDis
        '
        Me.HorDis.AcceptsReturn = True
        Me.HorDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorDis.BackColor = System.Drawing.SystemColors.Window
        Me.HorDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HorDis.Location = New System.Drawing.Point(96, 110)
        Me.HorDis.MaxLength = 0
        Me.HorDis.Name = "HorDis"
        Me.HorDis.Size = New System.Drawing.Size(150, 20)
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 361)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.Text = "Point Group:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntDes
        '
        Me.PntDes.AcceptsReturn = True
        Me.PntDes.BackColor = System.Drawing.SystemColors.Window
        Me.PntDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PntDes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PntDes.Location = New System.Drawing.Point(96, 264)
        Me.PntDes.MaxLength = 0
        Me.PntDes.Multiline = True
        Me.PntDes.Name = "PntDes"
        Me.PntDes.Size = New System.Drawing.Size(150, 87)
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(27, 267)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.Text = "Description:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabElv
        '
        Me.LabElv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabElv.AutoSize = True
        Me.LabElv.Location = New System.Drawing.Point(36, 165)
        Me.LabElv.Name = "LabElv"
        Me.LabElv.Size = New System.Drawing.Size(54, 13)
        Me.LabElv.Text = "Elevation:"
        Me.LabElv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PntElv
        '
        Me.PntElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntElv.BackColor = System.Drawing.SystemColors.Window
        Me.PntElv.Location = New System.Drawing.Point(96, 161)
        Me.PntElv.Name = "PntElv"
        Me.PntElv.Size = New System.Drawing.Size(150, 21)
        '
        'TrnEnd
        '
        Me.TrnEnd.AcceptsReturn = True
        Me.TrnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrnEnd.BackColor = System.Drawing.SystemColors.Window
        Me.TrnEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TrnEnd.Location = New System.Drawing.Point(96, 238)
        Me.TrnEnd.MaxLength = 0
        Me.TrnEnd.Name = "TrnEnd"
        Me.TrnEnd.Size = New System.Drawing.Size(150, 20)
        '
        'TrnBeg
        '
        Me.TrnBeg.AcceptsReturn = True
        Me.TrnBeg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrnBeg.BackColor = System.Drawing.SystemColors.Window
        Me.TrnBeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TrnBeg.Location = New System.Drawing.Point(96, 212)
        Me.TrnBeg.MaxLength = 0
        Me.TrnBeg.Name = "TrnBeg"
        Me.TrnBeg.Size = New System.Drawing.Size(150, 20)
        '
        'LabEnd
        '
        Me.LabEnd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabEnd.AutoSize = True
        Me.LabEnd.Location = New System.Drawing.Point(61, 241)
        Me.LabEnd.Name = "LabEnd"
        Me.LabEnd.Size = New System.Drawing.Size(29, 13)
        Me.LabEnd.Text = "End:"
        Me.LabEnd.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabBeg
        '
        Me.LabBeg.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabBeg.AutoSize = True
        Me.LabBeg.Location = New System.Drawing.Point(53, 215)
        Me.LabBeg.Name = "LabBeg"
        Me.LabBeg.Size = New System.Drawing.Size(37, 13)
        Me.LabBeg.Text = "Begin:"
        Me.LabBeg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(47, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.Text = "Radius:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'HubTxt
        '
        Me.HubTxt.AcceptsReturn = True
        Me.HubTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HubTxt.BackColor = System.Drawing.SystemColors.Window
        Me.HubTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HubTxt.Location = New System.Drawing.Point(96, 3)
        Me.HubTxt.MaxLength = 0
        Me.HubTxt.Name = "HubTxt"
        Me.HubTxt.Size = New System.Drawing.Size(150, 20)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(23, 409)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(242, 32)
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(74, 26)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(83, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(74, 26)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(163, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(76, 26)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.Size = New System.Drawing.Size(288, 444)
        '
        'PntAddRadial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 447)
        Me.Controls.Add(Me.FrmLyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PntAddRadial"
        Me.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Radial Points"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents BegAzi As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents EndAzi As System.Windows.Forms.TextBox
    Public WithEvents IncAng As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents OptFix As System.Windows.Forms.RadioButton
    Public WithEvents OptTrn As System.Windows.Forms.RadioButton
    Public WithEvents HubPik As System.Windows.Forms.Button
    Public WithEvents HorPik As System.Windows.Forms.Button
    Public WithEvents BegPik As System.Windows.Forms.Button
    Public WithEvents EndPik As System.Windows.Forms.Button
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Public WithEvents HubTxt As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents HorDis As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Public WithEvents LabElv As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents PntDes As System.Windows.Forms.TextBox
    Public WithEvents PntElv As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents TrnBeg As System.Windows.Forms.TextBox
    Public WithEvents LabBeg As System.Windows.Forms.Label
    Public WithEvents TrnEnd As System.Windows.Forms.TextBox
    Public WithEvents LabEnd As System.Windows.Forms.Label
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
