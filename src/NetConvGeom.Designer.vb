<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetConvGeom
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
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NetLab = New System.Windows.Forms.Label()
        Me.NetNam = New System.Windows.Forms.TextBox()
        Me.PipLab = New System.Windows.Forms.Label()
        Me.PipTxt = New System.Windows.Forms.Label()
        Me.PipSel = New System.Windows.Forms.Button()
        Me.StrLab = New System.Windows.Forms.Label()
        Me.StrTxt = New System.Windows.Forms.Label()
        Me.StrSel = New System.Windows.Forms.Button()
        Me.SizLab = New System.Windows.Forms.Label()
        Me.PipSiz = New System.Windows.Forms.TextBox()
        Me.DiaLab = New System.Windows.Forms.Label()
        Me.StrDia = New System.Windows.Forms.TextBox()
        Me.TolLab = New System.Windows.Forms.Label()
        Me.SnpTol = New System.Windows.Forms.TextBox()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.PrmFrm.Size = New System.Drawing.Size(285, 210)
        Me.PrmFrm.Text = "Network"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.NetLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.NetNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.PipLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.PipTxt, 1, 1)
        Me.PrmLyo.Controls.Add(Me.PipSel, 2, 1)
        Me.PrmLyo.Controls.Add(Me.StrLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.StrTxt, 1, 2)
        Me.PrmLyo.Controls.Add(Me.StrSel, 2, 2)
        Me.PrmLyo.Controls.Add(Me.SizLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.PipSiz, 1, 3)
        Me.PrmLyo.Controls.Add(Me.DiaLab, 0, 4)
        Me.PrmLyo.Controls.Add(Me.StrDia, 1, 4)
        Me.PrmLyo.Controls.Add(Me.TolLab, 0, 5)
        Me.PrmLyo.Controls.Add(Me.SnpTol, 1, 5)
        Me.PrmLyo.Controls.Add(Me.DelOld, 0, 6)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 7
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(273, 185)
        '
        'NetLab
        '
        Me.NetLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NetLab.AutoSize = True
        Me.NetLab.Location = New System.Drawing.Point(22, 6)
        Me.NetLab.Name = "NetLab"
        Me.NetLab.Size = New System.Drawing.Size(38, 13)
        Me.NetLab.Text = "Name:"
        Me.NetLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NetNam
        '
        Me.NetNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NetNam.Location = New System.Drawing.Point(96, 3)
        Me.NetNam.Name = "NetNam"
        Me.NetNam.Size = New System.Drawing.Size(142, 20)
        '
        'PipLab
        '
        Me.PipLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PipLab.AutoSize = True
        Me.PipLab.Location = New System.Drawing.Point(55, 34)
        Me.PipLab.Name = "PipLab"
        Me.PipLab.Size = New System.Drawing.Size(35, 13)
        Me.PipLab.Text = "Pipes:"
        Me.PipLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PipTxt
        '
        Me.PipTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PipTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PipTxt.Location = New System.Drawing.Point(96, 31)
        Me.PipTxt.Name = "PipTxt"
        Me.PipTxt.Size = New System.Drawing.Size(142, 19)
        Me.PipTxt.Text = "0 Selected"
        Me.PipTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PipSel
        '
        Me.PipSel.AutoSize = True
        Me.PipSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PipSel.Location = New System.Drawing.Point(244, 29)
        Me.PipSel.Name = "PipSel"
        Me.PipSel.Size = New System.Drawing.Size(26, 23)
        Me.PipSel.Text = "<"
        '
        'StrLab
        '
        Me.StrLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.StrLab.AutoSize = True
        Me.StrLab.Location = New System.Drawing.Point(30, 63)
        Me.StrLab.Name = "StrLab"
        Me.StrLab.Size = New System.Drawing.Size(60, 13)
        Me.StrLab.Text = "Structures:"
        Me.StrLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StrTxt
        '
        Me.StrTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StrTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.StrTxt.Location = New System.Drawing.Point(96, 60)
        Me.StrTxt.Name = "StrTxt"
        Me.StrTxt.Size = New System.Drawing.Size(142, 19)
        Me.StrTxt.Text = "0 Selected"
        Me.StrTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StrSel
        '
        Me.StrSel.AutoSize = True
        Me.StrSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.StrSel.Location = New System.Drawing.Point(244, 58)
        Me.StrSel.Name = "StrSel"
        Me.StrSel.Size = New System.Drawing.Size(26, 23)
        Me.StrSel.Text = "<"
        '
        'SizLab
        '
        Me.SizLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SizLab.AutoSize = True
        Me.SizLab.Location = New System.Drawing.Point(34, 90)
        Me.SizLab.Name = "SizLab"
        Me.SizLab.Size = New System.Drawing.Size(56, 13)
        Me.SizLab.Text = "Pipe Size:"
        Me.SizLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PipSiz
        '
        Me.PipSiz.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PipSiz.Location = New System.Drawing.Point(96, 87)
        Me.PipSiz.Name = "PipSiz"
        Me.PipSiz.Size = New System.Drawing.Size(142, 20)
        Me.PipSiz.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DiaLab
        '
        Me.DiaLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DiaLab.AutoSize = True
        Me.DiaLab.Location = New System.Drawing.Point(3, 116)
        Me.DiaLab.Name = "DiaLab"
        Me.DiaLab.Size = New System.Drawing.Size(87, 13)
        Me.DiaLab.Text = "Structure Size:"
        Me.DiaLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StrDia
        '
        Me.StrDia.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StrDia.Location = New System.Drawing.Point(96, 113)
        Me.StrDia.Name = "StrDia"
        Me.StrDia.Size = New System.Drawing.Size(142, 20)
        Me.StrDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TolLab
        '
        Me.TolLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TolLab.AutoSize = True
        Me.TolLab.Location = New System.Drawing.Point(6, 142)
        Me.TolLab.Name = "TolLab"
        Me.TolLab.Size = New System.Drawing.Size(84, 13)
        Me.TolLab.Text = "Snap Tolerance:"
        Me.TolLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SnpTol
        '
        Me.SnpTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SnpTol.Location = New System.Drawing.Point(96, 139)
        Me.SnpTol.Name = "SnpTol"
        Me.SnpTol.Size = New System.Drawing.Size(142, 20)
        Me.SnpTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DelOld
        '
        Me.DelOld.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DelOld, 3)
        Me.DelOld.Location = New System.Drawing.Point(3, 165)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(143, 17)
        Me.DelOld.Text = "Erase Source Geometry"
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
        Me.BtnLyo.Location = New System.Drawing.Point(60, 219)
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
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(291, 251)
        '
        'NetConvGeom
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(297, 257)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(305, 289)
        Me.Name = "NetConvGeom"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Network Convert Geometry"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents NetLab As System.Windows.Forms.Label
    Friend WithEvents NetNam As System.Windows.Forms.TextBox
    Public WithEvents PipLab As System.Windows.Forms.Label
    Friend WithEvents PipTxt As System.Windows.Forms.Label
    Friend WithEvents PipSel As System.Windows.Forms.Button
    Public WithEvents StrLab As System.Windows.Forms.Label
    Friend WithEvents StrTxt As System.Windows.Forms.Label
    Friend WithEvents StrSel As System.Windows.Forms.Button
    Public WithEvents SizLab As System.Windows.Forms.Label
    Friend WithEvents PipSiz As System.Windows.Forms.TextBox
    Public WithEvents DiaLab As System.Windows.Forms.Label
    Friend WithEvents StrDia As System.Windows.Forms.TextBox
    Public WithEvents TolLab As System.Windows.Forms.Label
    Friend WithEvents SnpTol As System.Windows.Forms.TextBox
    Friend WithEvents DelOld As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
