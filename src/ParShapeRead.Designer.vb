<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParShapeRead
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
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.ShpLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShpLab = New System.Windows.Forms.Label()
        Me.ShpFil = New System.Windows.Forms.Label()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.FldFrm = New System.Windows.Forms.GroupBox()
        Me.FldLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NamLab = New System.Windows.Forms.Label()
        Me.NamLst = New System.Windows.Forms.ComboBox()
        Me.DesLab = New System.Windows.Forms.Label()
        Me.DesLst = New System.Windows.Forms.ComboBox()
        Me.LayLab = New System.Windows.Forms.Label()
        Me.LayLst = New System.Windows.Forms.ComboBox()
        Me.ExtTog = New System.Windows.Forms.CheckBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.ShpLyo.SuspendLayout()
        Me.FldFrm.SuspendLayout()
        Me.FldLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.ShpLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(275, 60)
        Me.PrmFrm.Text = "Process"
        '
        'ShpLyo
        '
        Me.ShpLyo.AutoSize = True
        Me.ShpLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ShpLyo.ColumnCount = 3
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.ShpLyo.Controls.Add(Me.ShpLab, 0, 0)
        Me.ShpLyo.Controls.Add(Me.ShpFil, 1, 0)
        Me.ShpLyo.Controls.Add(Me.ShpSel, 2, 0)
        Me.ShpLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShpLyo.Location = New System.Drawing.Point(6, 19)
        Me.ShpLyo.Name = "ShpLyo"
        Me.ShpLyo.RowCount = 1
        Me.ShpLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ShpLyo.Size = New System.Drawing.Size(263, 35)
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(3, 11)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(26, 13)
        Me.ShpLab.Text = "File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShpFil
        '
        Me.ShpFil.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShpFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShpFil.Location = New System.Drawing.Point(35, 2)
        Me.ShpFil.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpFil.Name = "ShpFil"
        Me.ShpFil.Size = New System.Drawing.Size(193, 31)
        Me.ShpFil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'FldFrm
        '
        Me.FldFrm.AutoSize = True
        Me.FldFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldFrm.Controls.Add(Me.FldLyo)
        Me.FldFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldFrm.Location = New System.Drawing.Point(3, 69)
        Me.FldFrm.Name = "FldFrm"
        Me.FldFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.FldFrm.Size = New System.Drawing.Size(275, 130)
        Me.FldFrm.Text = "Fields"
        '
        'FldLyo
        '
        Me.FldLyo.AutoSize = True
        Me.FldLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FldLyo.ColumnCount = 2
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FldLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FldLyo.Controls.Add(Me.NamLab, 0, 0)
        Me.FldLyo.Controls.Add(Me.NamLst, 1, 0)
        Me.FldLyo.Controls.Add(Me.DesLab, 0, 1)
        Me.FldLyo.Controls.Add(Me.DesLst, 1, 1)
        Me.FldLyo.Controls.Add(Me.LayLab, 0, 2)
        Me.FldLyo.Controls.Add(Me.LayLst, 1, 2)
        Me.FldLyo.Controls.Add(Me.ExtTog, 0, 3)
        Me.FldLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLyo.Location = New System.Drawing.Point(6, 19)
        Me.FldLyo.Name = "FldLyo"
        Me.FldLyo.RowCount = 4
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FldLyo.Size = New System.Drawing.Size(263, 105)
        '
        'NamLab
        '
        Me.NamLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLab.AutoSize = True
        Me.NamLab.Location = New System.Drawing.Point(35, 6)
        Me.NamLab.Name = "NamLab"
        Me.NamLab.Size = New System.Drawing.Size(38, 13)
        Me.NamLab.Text = "Name:"
        Me.NamLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NamLst
        '
        Me.NamLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NamLst.FormattingEnabled = True
        Me.NamLst.Location = New System.Drawing.Point(79, 2)
        Me.NamLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NamLst.Name = "NamLst"
        Me.NamLst.Size = New System.Drawing.Size(181, 21)
        '
        'DesLab
        '
        Me.DesLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DesLab.AutoSize = True
        Me.DesLab.Location = New System.Drawing.Point(3, 31)
        Me.DesLab.Name = "DesLab"
        Me.DesLab.Size = New System.Drawing.Size(70, 13)
        Me.DesLab.Text = "Description:"
        Me.DesLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLst
        '
        Me.DesLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DesLst.FormattingEnabled = True
        Me.DesLst.Location = New System.Drawing.Point(79, 27)
        Me.DesLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DesLst.Name = "DesLst"
        Me.DesLst.Size = New System.Drawing.Size(181, 21)
        '
        'LayLab
        '
        Me.LayLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLab.AutoSize = True
        Me.LayLab.Location = New System.Drawing.Point(37, 56)
        Me.LayLab.Name = "LayLab"
        Me.LayLab.Size = New System.Drawing.Size(36, 13)
        Me.LayLab.Text = "Layer:"
        Me.LayLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayLst
        '
        Me.LayLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayLst.FormattingEnabled = True
        Me.LayLst.Location = New System.Drawing.Point(79, 52)
        Me.LayLst.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LayLst.Name = "LayLst"
        Me.LayLst.Size = New System.Drawing.Size(181, 21)
        Me.LayLst.Sorted = True
        '
        'ExtTog
        '
        Me.ExtTog.AutoSize = True
        Me.FldLyo.SetColumnSpan(Me.ExtTog, 2)
        Me.ExtTog.Location = New System.Drawing.Point(3, 78)
        Me.ExtTog.Name = "ExtTog"
        Me.ExtTog.Size = New System.Drawing.Size(170, 17)
        Me.ExtTog.Text = "Store Fields as Parcel Data"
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
        Me.BtnLyo.Location = New System.Drawing.Point(55, 205)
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
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FldFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(281, 237)
        '
        'ParShapeRead
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(287, 243)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(295, 275)
        Me.Name = "ParShapeRead"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parcel Shapefile Read"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.ShpLyo.ResumeLayout(False)
        Me.ShpLyo.PerformLayout()
        Me.FldFrm.ResumeLayout(False)
        Me.FldFrm.PerformLayout()
        Me.FldLyo.ResumeLayout(False)
        Me.FldLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ShpLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents ShpLab As System.Windows.Forms.Label
    Friend WithEvents ShpFil As System.Windows.Forms.Label
    Public WithEvents ShpSel As System.Windows.Forms.Button
    Public WithEvents FldFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FldLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents NamLab As System.Windows.Forms.Label
    Friend WithEvents NamLst As System.Windows.Forms.ComboBox
    Public WithEvents DesLab As System.Windows.Forms.Label
    Friend WithEvents DesLst As System.Windows.Forms.ComboBox
    Public WithEvents LayLab As System.Windows.Forms.Label
    Friend WithEvents LayLst As System.Windows.Forms.ComboBox
    Friend WithEvents ExtTog As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
