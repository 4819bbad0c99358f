<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjDwgSysSet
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
        Me.components = New System.ComponentModel.Container()
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DwgSel = New System.Windows.Forms.Button()
        Me.SysDes = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NamLbl = New System.Windows.Forms.Label()
        Me.NumLbl = New System.Windows.Forms.Label()
        Me.SysNam = New System.Windows.Forms.TextBox()
        Me.SysSel = New System.Windows.Forms.Button()
        Me.UniLab = New System.Windows.Forms.Label()
        Me.SysNum = New System.Windows.Forms.TextBox()
        Me.SysUni = New System.Windows.Forms.TextBox()
        Me.ZomExt = New System.Windows.Forms.CheckBox()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.DrwExt = New System.Windows.Forms.CheckBox()
        Me.GeoMrk = New System.Windows.Forms.CheckBox()
        Me.SetUni = New System.Windows.Forms.CheckBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TooTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrjSel = New System.Windows.Forms.Button()
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'SysFrm
        '
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysFrm.Location = New System.Drawing.Point(3, 3)
        Me.SysFrm.Name = "SysFrm"
        Me.SysFrm.Size = New System.Drawing.Size(572, 104)
        Me.SysFrm.Text = "System Selection"
        '
        'SysLyo
        '
        Me.SysLyo.ColumnCount = 9
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SysLyo.Controls.Add(Me.PrjSel, 4, 0)
        Me.SysLyo.Controls.Add(Me.DwgSel, 3, 0)
        Me.SysLyo.Controls.Add(Me.SysDes, 1, 1)
        Me.SysLyo.Controls.Add(Me.Label1, 0, 1)
        Me.SysLyo.Controls.Add(Me.NamLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.NumLbl, 5, 0)
        Me.SysLyo.Controls.Add(Me.SysNam, 1, 0)
        Me.SysLyo.Controls.Add(Me.SysSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.UniLab, 7, 0)
        Me.SysLyo.Controls.Add(Me.SysNum, 6, 0)
        Me.SysLyo.Controls.Add(Me.SysUni, 8, 0)
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysLyo.Location = New System.Drawing.Point(3, 16)
        Me.SysLyo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.RowCount = 2
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.Size = New System.Drawing.Size(566, 85)
        '
        'DwgSel
        '
        Me.DwgSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DwgSel.Location = New System.Drawing.Point(235, 3)
        Me.DwgSel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.DwgSel.Name = "DwgSel"
        Me.DwgSel.Size = New System.Drawing.Size(45, 20)
        Me.DwgSel.Tag = ""
        Me.DwgSel.Text = "DWG"
        Me.TooTip.SetToolTip(Me.DwgSel, "Select DWG File")
        '
        'SysDes
        '
        Me.SysDes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SysLyo.SetColumnSpan(Me.SysDes, 8)
        Me.SysDes.Location = New System.Drawing.Point(69, 29)
        Me.SysDes.Margin = New System.Windows.Forms.Padding(3)
        Me.SysDes.Name = "SysDes"
        Me.SysDes.Size = New System.Drawing.Size(494, 53)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 29)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.Text = "Description:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NamLbl
        '
        Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLbl.AutoSize = True
        Me.NamLbl.Location = New System.Drawing.Point(19, 6)
        Me.NamLbl.Name = "NamLbl"
        Me.NamLbl.Size = New System.Drawing.Size(44, 13)
        Me.NamLbl.Text = "System:"
        Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumLbl
        '
        Me.NumLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NumLbl.AutoSize = True
        Me.NumLbl.Location = New System.Drawing.Point(337, 6)
        Me.NumLbl.Name = "NumLbl"
        Me.NumLbl.Size = New System.Drawing.Size(39, 13)
        Me.NumLbl.Text = "EPSG:"
        Me.NumLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SysNam
        '
        Me.SysNam.AcceptsReturn = True
        Me.SysNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNam.BackColor = System.Drawing.SystemColors.Window
        Me.SysNam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SysNam.Location = New System.Drawing.Point(69, 3)
        Me.SysNam.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SysNam.MaxLength = 0
        Me.SysNam.Name = "SysNam"
        Me.SysNam.Size = New System.Drawing.Size(127, 20)
        '
        'SysSel
        '
        Me.SysSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysSel.Location = New System.Drawing.Point(202, 3)
        Me.SysSel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SysSel.Name = "SysSel"
        Me.SysSel.Size = New System.Drawing.Size(27, 20)
        Me.SysSel.Text = "..."
        Me.TooTip.SetToolTip(Me.SysSel, "Select Map Dialog")
        '
        'UniLab
        '
        Me.UniLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.UniLab.AutoSize = True
        Me.UniLab.Location = New System.Drawing.Point(469, 6)
        Me.UniLab.Name = "UniLab"
        Me.UniLab.Size = New System.Drawing.Size(34, 13)
        Me.UniLab.Text = "Units:"
        Me.UniLab.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SysNum
        '
        Me.SysNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNum.Location = New System.Drawing.Point(382, 3)
        Me.SysNum.Name = "SysNum"
        Me.SysNum.ReadOnly = True
        Me.SysNum.Size = New System.Drawing.Size(81, 20)
        Me.SysNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SysUni
        '
        Me.SysUni.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysUni.Location = New System.Drawing.Point(509, 3)
        Me.SysUni.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SysUni.Name = "SysUni"
        Me.SysUni.ReadOnly = True
        Me.SysUni.Size = New System.Drawing.Size(54, 20)
        Me.SysUni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ZomExt
        '
        Me.ZomExt.AutoSize = True
        Me.ZomExt.Location = New System.Drawing.Point(3, 0)
        Me.ZomExt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.ZomExt.Name = "ZomExt"
        Me.ZomExt.Size = New System.Drawing.Size(176, 17)
        Me.ZomExt.Text = "Zoom window to system extents"
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(66, 27)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(75, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(66, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(147, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(66, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(3, 113)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Size = New System.Drawing.Size(572, 57)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 3
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.DrwExt, 0, 1)
        Me.OptLyo.Controls.Add(Me.ZomExt, 0, 0)
        Me.OptLyo.Controls.Add(Me.GeoMrk, 1, 0)
        Me.OptLyo.Controls.Add(Me.SetUni, 1, 1)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptLyo.Location = New System.Drawing.Point(3, 16)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 2
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptLyo.Size = New System.Drawing.Size(566, 38)
        '
        'DrwExt
        '
        Me.DrwExt.AutoSize = True
        Me.DrwExt.Location = New System.Drawing.Point(3, 18)
        Me.DrwExt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.DrwExt.Name = "DrwExt"
        Me.DrwExt.Size = New System.Drawing.Size(182, 17)
        Me.DrwExt.Text = "Draw rectangle of system extents"
        '
        'GeoMrk
        '
        Me.GeoMrk.AutoSize = True
        Me.GeoMrk.Location = New System.Drawing.Point(191, 0)
        Me.GeoMrk.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.GeoMrk.Name = "GeoMrk"
        Me.GeoMrk.Size = New System.Drawing.Size(188, 17)
        Me.GeoMrk.Text = "Turn on GEOMARKERVISIBILITY"
        '
        'SetUni
        '
        Me.SetUni.AutoSize = True
        Me.SetUni.Location = New System.Drawing.Point(191, 18)
        Me.SetUni.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.SetUni.Name = "SetUni"
        Me.SetUni.Size = New System.Drawing.Size(179, 17)
        Me.SetUni.Text = "Set drawing units to system units"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(181, 176)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(216, 33)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(578, 212)
        '
        'PrjSel
        '
        Me.PrjSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrjSel.Location = New System.Drawing.Point(286, 3)
        Me.PrjSel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.PrjSel.Name = "PrjSel"
        Me.PrjSel.Size = New System.Drawing.Size(45, 20)
        Me.PrjSel.Tag = ""
        Me.PrjSel.Text = "PRJ"
        Me.TooTip.SetToolTip(Me.PrjSel, "Select Projection File")
        '
        'PrjDwgSysSet
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(584, 212)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 240)
        Me.Name = "PrjDwgSysSet"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Drawing System Set"
        Me.SysFrm.ResumeLayout(False)
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SysFrm As System.Windows.Forms.GroupBox
    Public WithEvents NamLbl As System.Windows.Forms.Label
    Public WithEvents SysNam As System.Windows.Forms.TextBox
    Public WithEvents SysSel As System.Windows.Forms.Button
    Public WithEvents SysDes As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents ZomExt As System.Windows.Forms.CheckBox
    Friend WithEvents OptFrm As System.Windows.Forms.GroupBox
    Public WithEvents NumLbl As System.Windows.Forms.Label
    Friend WithEvents SysLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents UniLab As System.Windows.Forms.Label
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GeoMrk As System.Windows.Forms.CheckBox
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SetUni As System.Windows.Forms.CheckBox
    Friend WithEvents SysNum As System.Windows.Forms.TextBox
    Friend WithEvents SysUni As System.Windows.Forms.TextBox
    Friend WithEvents DrwExt As System.Windows.Forms.CheckBox
    Public WithEvents DwgSel As System.Windows.Forms.Button
    Friend WithEvents TooTip As System.Windows.Forms.ToolTip
    Public WithEvents PrjSel As System.Windows.Forms.Button

End Class
