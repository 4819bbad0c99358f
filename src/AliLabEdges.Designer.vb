<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AliLabEdges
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
        Me.AliLab = New System.Windows.Forms.Label()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.BegLab = New System.Windows.Forms.Label()
        Me.BegSta = New System.Windows.Forms.TextBox()
        Me.EndLab = New System.Windows.Forms.Label()
        Me.EndSta = New System.Windows.Forms.TextBox()
        Me.IntLab = New System.Windows.Forms.Label()
        Me.StaInt = New System.Windows.Forms.TextBox()
        Me.WidLab = New System.Windows.Forms.Label()
        Me.OfsMax = New System.Windows.Forms.TextBox()
        Me.EdgFrm = New System.Windows.Forms.GroupBox()
        Me.EdgLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.EdgLst = New System.Windows.Forms.CheckedListBox()
        Me.EdgSel = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.EdgFrm.SuspendLayout()
        Me.EdgLyo.SuspendLayout()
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
        Me.PrmFrm.Size = New System.Drawing.Size(295, 160)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.AliLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.AliPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.BegLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.BegSta, 1, 1)
        Me.PrmLyo.Controls.Add(Me.EndLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.EndSta, 1, 2)
        Me.PrmLyo.Controls.Add(Me.IntLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.StaInt, 1, 3)
        Me.PrmLyo.Controls.Add(Me.WidLab, 0, 4)
        Me.PrmLyo.Controls.Add(Me.OfsMax, 1, 4)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(283, 135)
        '
        'AliLab
        '
        Me.AliLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AliLab.AutoSize = True
        Me.AliLab.Location = New System.Drawing.Point(25, 8)
        Me.AliLab.Name = "AliLab"
        Me.AliLab.Size = New System.Drawing.Size(56, 13)
        Me.AliLab.Text = "Alignment:"
        Me.AliLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(87, 4)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(161, 21)
        '
        'AliPik
        '
        Me.AliPik.AutoSize = True
        Me.AliPik.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AliPik.Location = New System.Drawing.Point(254, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(26, 23)
        Me.AliPik.Text = "<"
        '
        'BegLab
        '
        Me.BegLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BegLab.AutoSize = True
        Me.BegLab.Location = New System.Drawing.Point(3, 35)
        Me.BegLab.Name = "BegLab"
        Me.BegLab.Size = New System.Drawing.Size(78, 13)
        Me.BegLab.Text = "Begin Station:"
        Me.BegLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BegSta
        '
        Me.BegSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BegSta.Location = New System.Drawing.Point(87, 32)
        Me.BegSta.Name = "BegSta"
        Me.BegSta.Size = New System.Drawing.Size(161, 20)
        Me.BegSta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EndLab
        '
        Me.EndLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EndLab.AutoSize = True
        Me.EndLab.Location = New System.Drawing.Point(11, 61)
        Me.EndLab.Name = "EndLab"
        Me.EndLab.Size = New System.Drawing.Size(70, 13)
        Me.EndLab.Text = "End Station:"
        Me.EndLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EndSta
        '
        Me.EndSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EndSta.Location = New System.Drawing.Point(87, 58)
        Me.EndSta.Name = "EndSta"
        Me.EndSta.Size = New System.Drawing.Size(161, 20)
        Me.EndSta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IntLab
        '
        Me.IntLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.IntLab.AutoSize = True
        Me.IntLab.Location = New System.Drawing.Point(33, 87)
        Me.IntLab.Name = "IntLab"
        Me.IntLab.Size = New System.Drawing.Size(48, 13)
        Me.IntLab.Text = "Interval:"
        Me.IntLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StaInt
        '
        Me.StaInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StaInt.Location = New System.Drawing.Point(87, 84)
        Me.StaInt.Name = "StaInt"
        Me.StaInt.Size = New System.Drawing.Size(161, 20)
        Me.StaInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WidLab
        '
        Me.WidLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WidLab.AutoSize = True
        Me.WidLab.Location = New System.Drawing.Point(7, 113)
        Me.WidLab.Name = "WidLab"
        Me.WidLab.Size = New System.Drawing.Size(74, 13)
        Me.WidLab.Text = "Search Width:"
        Me.WidLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OfsMax
        '
        Me.OfsMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OfsMax.Location = New System.Drawing.Point(87, 110)
        Me.OfsMax.Name = "OfsMax"
        Me.OfsMax.Size = New System.Drawing.Size(161, 20)
        Me.OfsMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EdgFrm
        '
        Me.EdgFrm.Controls.Add(Me.EdgLyo)
        Me.EdgFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EdgFrm.Location = New System.Drawing.Point(3, 169)
        Me.EdgFrm.Name = "EdgFrm"
        Me.EdgFrm.Padding = New System.Windows.Forms.Padding(6)
        Me.EdgFrm.Size = New System.Drawing.Size(295, 150)
        Me.EdgFrm.Text = "Edges"
        '
        'EdgLyo
        '
        Me.EdgLyo.ColumnCount = 1
        Me.EdgLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EdgLyo.Controls.Add(Me.EdgLst, 0, 0)
        Me.EdgLyo.Controls.Add(Me.EdgSel, 0, 1)
        Me.EdgLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EdgLyo.Location = New System.Drawing.Point(6, 19)
        Me.EdgLyo.Name = "EdgLyo"
        Me.EdgLyo.RowCount = 2
        Me.EdgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.EdgLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.EdgLyo.Size = New System.Drawing.Size(283, 125)
        '
        'EdgLst
        '
        Me.EdgLst.CheckOnClick = True
        Me.EdgLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EdgLst.FormattingEnabled = True
        Me.EdgLst.IntegralHeight = False
        Me.EdgLst.Location = New System.Drawing.Point(3, 3)
        Me.EdgLst.Name = "EdgLst"
        Me.EdgLst.Size = New System.Drawing.Size(277, 90)
        Me.EdgLst.Sorted = True
        '
        'EdgSel
        '
        Me.EdgSel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.EdgSel.AutoSize = True
        Me.EdgSel.Location = New System.Drawing.Point(180, 99)
        Me.EdgSel.Name = "EdgSel"
        Me.EdgSel.Size = New System.Drawing.Size(100, 23)
        Me.EdgSel.Text = "Add Objects <"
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
        Me.BtnLyo.Location = New System.Drawing.Point(65, 325)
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
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.EdgFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(301, 357)
        '
        'AliLabEdges
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(307, 363)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(315, 395)
        Me.Name = "AliLabEdges"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Label Edges"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.EdgFrm.ResumeLayout(False)
        Me.EdgLyo.ResumeLayout(False)
        Me.EdgLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents AliLab As System.Windows.Forms.Label
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents AliPik As System.Windows.Forms.Button
    Public WithEvents BegLab As System.Windows.Forms.Label
    Friend WithEvents BegSta As System.Windows.Forms.TextBox
    Public WithEvents EndLab As System.Windows.Forms.Label
    Friend WithEvents EndSta As System.Windows.Forms.TextBox
    Public WithEvents IntLab As System.Windows.Forms.Label
    Friend WithEvents StaInt As System.Windows.Forms.TextBox
    Public WithEvents WidLab As System.Windows.Forms.Label
    Friend WithEvents OfsMax As System.Windows.Forms.TextBox
    Public WithEvents EdgFrm As System.Windows.Forms.GroupBox
    Friend WithEvents EdgLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents EdgLst As System.Windows.Forms.CheckedListBox
    Friend WithEvents EdgSel As System.Windows.Forms.Button
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
