<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParShapeWrite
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
        Me.ParFrm = New System.Windows.Forms.GroupBox()
        Me.ParLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ParLst = New System.Windows.Forms.CheckedListBox()
        Me.SelAll = New System.Windows.Forms.Button()
        Me.SelNon = New System.Windows.Forms.Button()
        Me.OutFrm = New System.Windows.Forms.GroupBox()
        Me.OutLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OutLab = New System.Windows.Forms.Label()
        Me.OutFil = New System.Windows.Forms.Label()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.ExtTog = New System.Windows.Forms.CheckBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ParFrm.SuspendLayout()
        Me.ParLyo.SuspendLayout()
        Me.OutFrm.SuspendLayout()
        Me.OutLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ParFrm
        '
        Me.ParFrm.Controls.Add(Me.ParLyo)
        Me.ParFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParFrm.Location = New System.Drawing.Point(3, 3)
        Me.ParFrm.Name = "ParFrm"
        Me.ParFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.ParFrm.Size = New System.Drawing.Size(275, 200)
        Me.ParFrm.Text = "Parcels"
        '
        'ParLyo
        '
        Me.ParLyo.ColumnCount = 2
        Me.ParLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ParLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ParLyo.Controls.Add(Me.ParLst, 0, 0)
        Me.ParLyo.Controls.Add(Me.SelAll, 0, 1)
        Me.ParLyo.Controls.Add(Me.SelNon, 1, 1)
        Me.ParLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLyo.Location = New System.Drawing.Point(6, 19)
        Me.ParLyo.Name = "ParLyo"
        Me.ParLyo.RowCount = 2
        Me.ParLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ParLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.ParLyo.Size = New System.Drawing.Size(263, 175)
        '
        'ParLst
        '
        Me.ParLst.CheckOnClick = True
        Me.ParLyo.SetColumnSpan(Me.ParLst, 2)
        Me.ParLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParLst.FormattingEnabled = True
        Me.ParLst.IntegralHeight = False
        Me.ParLst.Location = New System.Drawing.Point(3, 3)
        Me.ParLst.Name = "ParLst"
        Me.ParLst.Size = New System.Drawing.Size(257, 140)
        '
        'SelAll
        '
        Me.SelAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelAll.Location = New System.Drawing.Point(3, 149)
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(125, 23)
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelNon.Location = New System.Drawing.Point(134, 149)
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(126, 23)
        Me.SelNon.Text = "Clear All"
        '
        'OutFrm
        '
        Me.OutFrm.AutoSize = True
        Me.OutFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutFrm.Controls.Add(Me.OutLyo)
        Me.OutFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutFrm.Location = New System.Drawing.Point(3, 209)
        Me.OutFrm.Name = "OutFrm"
        Me.OutFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.OutFrm.Size = New System.Drawing.Size(275, 83)
        Me.OutFrm.Text = "Output"
        '
        'OutLyo
        '
        Me.OutLyo.AutoSize = True
        Me.OutLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutLyo.ColumnCount = 3
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OutLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OutLyo.Controls.Add(Me.OutLab, 0, 0)
        Me.OutLyo.Controls.Add(Me.OutFil, 1, 0)
        Me.OutLyo.Controls.Add(Me.ShpSel, 2, 0)
        Me.OutLyo.Controls.Add(Me.ExtTog, 0, 1)
        Me.OutLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutLyo.Location = New System.Drawing.Point(6, 19)
        Me.OutLyo.Name = "OutLyo"
        Me.OutLyo.RowCount = 2
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutLyo.Size = New System.Drawing.Size(263, 58)
        '
        'OutLab
        '
        Me.OutLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.OutLab.AutoSize = True
        Me.OutLab.Location = New System.Drawing.Point(3, 8)
        Me.OutLab.Name = "OutLab"
        Me.OutLab.Size = New System.Drawing.Size(26, 13)
        Me.OutLab.Text = "File:"
        Me.OutLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OutFil
        '
        Me.OutFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OutFil.Location = New System.Drawing.Point(35, 2)
        Me.OutFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(193, 25)
        Me.OutFil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShpSel
        '
        Me.ShpSel.AutoSize = True
        Me.ShpSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShpSel.Location = New System.Drawing.Point(234, 3)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(26, 23)
        Me.ShpSel.Text = "..."
        '
        'ExtTog
        '
        Me.ExtTog.AutoSize = True
        Me.OutLyo.SetColumnSpan(Me.ExtTog, 3)
        Me.ExtTog.Location = New System.Drawing.Point(3, 32)
        Me.ExtTog.Name = "ExtTog"
        Me.ExtTog.Size = New System.Drawing.Size(160, 17)
        Me.ExtTog.Text = "Include Parcel Data Fields"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(55, 298)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(171, 29)
        '
        'Accept
        '
        Me.Accept.AutoSize = True
        Me.Accept.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(51, 23)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.AutoSize = True
        Me.Cancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(60, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(51, 23)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(117, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(51, 23)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ParFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OutFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(281, 330)
        '
        'ParShapeWrite
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(287, 336)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(295, 368)
        Me.Name = "ParShapeWrite"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Shapefile Write"
        Me.ParFrm.ResumeLayout(False)
        Me.ParLyo.ResumeLayout(False)
        Me.OutFrm.ResumeLayout(False)
        Me.OutFrm.PerformLayout()
        Me.OutLyo.ResumeLayout(False)
        Me.OutLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ParFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ParLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ParLst As System.Windows.Forms.CheckedListBox
    Public WithEvents SelAll As System.Windows.Forms.Button
    Public WithEvents SelNon As System.Windows.Forms.Button
    Public WithEvents OutFrm As System.Windows.Forms.GroupBox
    Friend WithEvents OutLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents OutLab As System.Windows.Forms.Label
    Friend WithEvents OutFil As System.Windows.Forms.Label
    Public WithEvents ShpSel As System.Windows.Forms.Button
    Friend WithEvents ExtTog As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
