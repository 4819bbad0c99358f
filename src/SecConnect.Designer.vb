<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecConnect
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
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.LftLbl = New System.Windows.Forms.Label()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.MaxLft = New System.Windows.Forms.TextBox()
        Me.MaxRgt = New System.Windows.Forms.TextBox()
        Me.RgtLbl = New System.Windows.Forms.Label()
        Me.DefLbl = New System.Windows.Forms.Label()
        Me.DefTol = New System.Windows.Forms.TextBox()
        Me.CenLbl = New System.Windows.Forms.Label()
        Me.CenTol = New System.Windows.Forms.TextBox()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.SerLab = New System.Windows.Forms.Label()
        Me.SerNam = New System.Windows.Forms.TextBox()
        Me.DrwLay = New System.Windows.Forms.ComboBox()
        Me.LayLbl = New System.Windows.Forms.Label()
        Me.MaxRgp = New System.Windows.Forms.Button()
        Me.MaxLfp = New System.Windows.Forms.Button()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.AliLbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GrpTmp = New System.Windows.Forms.Button()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.SerPik = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(91, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(82, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(179, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(82, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(373, 250)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(54, 214)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(264, 33)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(82, 27)
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(367, 205)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 6
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.LftLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 1)
        Me.PrmLyo.Controls.Add(Me.MaxLft, 1, 4)
        Me.PrmLyo.Controls.Add(Me.MaxRgt, 4, 4)
        Me.PrmLyo.Controls.Add(Me.RgtLbl, 3, 4)
        Me.PrmLyo.Controls.Add(Me.DefLbl, 3, 3)
        Me.PrmLyo.Controls.Add(Me.DefTol, 4, 3)
        Me.PrmLyo.Controls.Add(Me.CenLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.CenTol, 1, 3)
        Me.PrmLyo.Controls.Add(Me.DelOld, 1, 6)
        Me.PrmLyo.Controls.Add(Me.SerLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.SerNam, 1, 2)
        Me.PrmLyo.Controls.Add(Me.DrwLay, 1, 5)
        Me.PrmLyo.Controls.Add(Me.LayLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.MaxRgp, 5, 4)
        Me.PrmLyo.Controls.Add(Me.MaxLfp, 2, 4)
        Me.PrmLyo.Controls.Add(Me.GrpLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.AliLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.GrpTmp, 5, 0)
        Me.PrmLyo.Controls.Add(Me.AliPik, 5, 1)
        Me.PrmLyo.Controls.Add(Me.SerPik, 5, 2)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 8
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(361, 186)
        '
        'LftLbl
        '
        Me.LftLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LftLbl.AutoSize = True
        Me.LftLbl.Location = New System.Drawing.Point(20, 114)
        Me.LftLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LftLbl.Name = "LftLbl"
        Me.LftLbl.Size = New System.Drawing.Size(75, 13)
        Me.LftLbl.Text = "Maximum Left:"
        Me.LftLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.AliLst, 4)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(98, 30)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(232, 21)
        Me.AliLst.Sorted = True
        '
        'MaxLft
        '
        Me.MaxLft.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaxLft.Location = New System.Drawing.Point(98, 110)
        Me.MaxLft.Name = "MaxLft"
        Me.MaxLft.Size = New System.Drawing.Size(52, 20)
        Me.MaxLft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MaxRgt
        '
        Me.MaxRgt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaxRgt.Location = New System.Drawing.Point(278, 110)
        Me.MaxRgt.Name = "MaxRgt"
        Me.MaxRgt.Size = New System.Drawing.Size(52, 20)
        Me.MaxRgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RgtLbl
        '
        Me.RgtLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RgtLbl.AutoSize = True
        Me.RgtLbl.Location = New System.Drawing.Point(193, 114)
        Me.RgtLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RgtLbl.Name = "RgtLbl"
        Me.RgtLbl.Size = New System.Drawing.Size(82, 13)
        Me.RgtLbl.Text = "Maximum Right:"
        Me.RgtLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DefLbl
        '
        Me.DefLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DefLbl.AutoSize = True
        Me.DefLbl.Location = New System.Drawing.Point(180, 87)
        Me.DefLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.DefLbl.Name = "DefLbl"
        Me.DefLbl.Size = New System.Drawing.Size(95, 13)
        Me.DefLbl.Text = "Deflect Tolerance:"
        Me.DefLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DefTol
        '
        Me.DefTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DefTol.Location = New System.Drawing.Point(278, 84)
        Me.DefTol.Name = "DefTol"
        Me.DefTol.Size = New System.Drawing.Size(52, 20)
        Me.DefTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CenLbl
        '
        Me.CenLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CenLbl.AutoSize = True
        Me.CenLbl.Location = New System.Drawing.Point(3, 87)
        Me.CenLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.CenLbl.Name = "CenLbl"
        Me.CenLbl.Size = New System.Drawing.Size(92, 13)
        Me.CenLbl.Text = "Center Tolerance:"
        Me.CenLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CenTol
        '
        Me.CenTol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CenTol.Location = New System.Drawing.Point(98, 84)
        Me.CenTol.Name = "CenTol"
        Me.CenTol.Size = New System.Drawing.Size(52, 20)
        Me.CenTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DelOld
        '
        Me.DelOld.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DelOld, 5)
        Me.DelOld.Location = New System.Drawing.Point(98, 161)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(149, 17)
        Me.DelOld.Text = "Delete Previous Geometry"
        '
        'SerLab
        '
        Me.SerLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SerLab.AutoSize = True
        Me.SerLab.Location = New System.Drawing.Point(17, 61)
        Me.SerLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SerLab.Name = "SerLab"
        Me.SerLab.Size = New System.Drawing.Size(78, 13)
        Me.SerLab.Text = "Section Series:"
        Me.SerLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerNam
        '
        Me.SerNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.SerNam, 4)
        Me.SerNam.Location = New System.Drawing.Point(98, 57)
        Me.SerNam.Name = "SerNam"
        Me.SerNam.Size = New System.Drawing.Size(232, 20)
        '
        'DrwLay
        '
        Me.DrwLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.DrwLay, 5)
        Me.DrwLay.FormattingEnabled = True
        Me.DrwLay.Location = New System.Drawing.Point(98, 136)
        Me.DrwLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DrwLay.Name = "DrwLay"
        Me.DrwLay.Size = New System.Drawing.Size(260, 21)
        Me.DrwLay.Sorted = True
        '
        'LayLbl
        '
        Me.LayLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLbl.AutoSize = True
        Me.LayLbl.Location = New System.Drawing.Point(31, 140)
        Me.LayLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LayLbl.Name = "LayLbl"
        Me.LayLbl.Size = New System.Drawing.Size(64, 13)
        Me.LayLbl.Text = "Draw Layer:"
        Me.LayLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxRgp
        '
        Me.MaxRgp.Location = New System.Drawing.Point(333, 110)
        Me.MaxRgp.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.MaxRgp.Name = "MaxRgp"
        Me.MaxRgp.Size = New System.Drawing.Size(21, 21)
        Me.MaxRgp.Text = "<"
        '
        'MaxLfp
        '
        Me.MaxLfp.Location = New System.Drawing.Point(153, 110)
        Me.MaxLfp.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.MaxLfp.Name = "MaxLfp"
        Me.MaxLfp.Size = New System.Drawing.Size(21, 21)
        Me.MaxLfp.Text = "<"
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.GrpLst, 4)
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(98, 3)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(232, 21)
        Me.GrpLst.Sorted = True
        '
        'AliLbl
        '
        Me.AliLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLbl.AutoSize = True
        Me.AliLbl.Location = New System.Drawing.Point(39, 34)
        Me.AliLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.AliLbl.Name = "AliLbl"
        Me.AliLbl.Size = New System.Drawing.Size(56, 13)
        Me.AliLbl.Text = "Alignment:"
        Me.AliLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.Text = "Point Group:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpTmp
        '
        Me.GrpTmp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpTmp.Location = New System.Drawing.Point(336, 3)
        Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpTmp.Name = "GrpTmp"
        Me.GrpTmp.Size = New System.Drawing.Size(22, 21)
        Me.GrpTmp.Text = "<"
        '
        'AliPik
        '
        Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliPik.Location = New System.Drawing.Point(336, 30)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(21, 21)
        Me.AliPik.Text = "<"
        '
        'SerPik
        '
        Me.SerPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SerPik.Location = New System.Drawing.Point(336, 57)
        Me.SerPik.Name = "SerPik"
        Me.SerPik.Size = New System.Drawing.Size(21, 21)
        Me.SerPik.Text = "<"
        '
        'SecConnect
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(379, 250)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SecConnect"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Connect"
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliLbl As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents LftLbl As System.Windows.Forms.Label
    Friend WithEvents MaxLft As System.Windows.Forms.TextBox
    Friend WithEvents RgtLbl As System.Windows.Forms.Label
    Friend WithEvents MaxRgt As System.Windows.Forms.TextBox
    Friend WithEvents DefLbl As System.Windows.Forms.Label
    Friend WithEvents DefTol As System.Windows.Forms.TextBox
    Friend WithEvents CenLbl As System.Windows.Forms.Label
    Friend WithEvents CenTol As System.Windows.Forms.TextBox
    Friend WithEvents LayLbl As System.Windows.Forms.Label
    Friend WithEvents DrwLay As System.Windows.Forms.ComboBox
    Public WithEvents DelOld As System.Windows.Forms.CheckBox
    Friend WithEvents SerLab As System.Windows.Forms.Label
    Friend WithEvents SerNam As System.Windows.Forms.TextBox
    Friend WithEvents MaxRgp As System.Windows.Forms.Button
    Friend WithEvents MaxLfp As System.Windows.Forms.Button
    Friend WithEvents GrpLst As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents GrpTmp As System.Windows.Forms.Button
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Friend WithEvents SerPik As System.Windows.Forms.Button
End Class
