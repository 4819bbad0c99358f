<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrwSlopeLines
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
        Me.TopLab = New System.Windows.Forms.Label()
        Me.TopTxt = New System.Windows.Forms.Label()
        Me.TopSel = New System.Windows.Forms.Button()
        Me.BotLab = New System.Windows.Forms.Label()
        Me.BotTxt = New System.Windows.Forms.Label()
        Me.BotSel = New System.Windows.Forms.Button()
        Me.IntLab = New System.Windows.Forms.Label()
        Me.SlpInt = New System.Windows.Forms.TextBox()
        Me.RatLab = New System.Windows.Forms.Label()
        Me.ShtRat = New System.Windows.Forms.TextBox()
        Me.AltTog = New System.Windows.Forms.CheckBox()
        Me.LayLab = New System.Windows.Forms.Label()
        Me.LayLst = New System.Windows.Forms.ComboBox()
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
        Me.PrmFrm.Size = New System.Drawing.Size(275, 185)
        Me.PrmFrm.Text = "Slope"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.TopLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.TopTxt, 1, 0)
        Me.PrmLyo.Controls.Add(Me.TopSel, 2, 0)
        Me.PrmLyo.Controls.Add(Me.BotLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.BotTxt, 1, 1)
        Me.PrmLyo.Controls.Add(Me.BotSel, 2, 1)
        Me.PrmLyo.Controls.Add(Me.IntLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.SlpInt, 1, 2)
        Me.PrmLyo.Controls.Add(Me.RatLab, 0, 3)
        Me.PrmLyo.Controls.Add(Me.ShtRat, 1, 3)
        Me.PrmLyo.Controls.Add(Me.AltTog, 0, 4)
        Me.PrmLyo.Controls.Add(Me.LayLab, 0, 5)
        Me.PrmLyo.Controls.Add(Me.LayLst, 1, 5)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 19)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 6
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(263, 160)
        '
        'TopLab
        '
        Me.TopLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TopLab.AutoSize = True
        Me.TopLab.Location = New System.Drawing.Point(4, 8)
        Me.TopLab.Name = "TopLab"
        Me.TopLab.Size = New System.Drawing.Size(72, 13)
        Me.TopLab.Text = "Top of Slope:"
        Me.TopLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TopTxt
        '
        Me.TopTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TopTxt.Location = New System.Drawing.Point(82, 5)
        Me.TopTxt.Name = "TopTxt"
        Me.TopTxt.Size = New System.Drawing.Size(146, 19)
        Me.TopTxt.Text = "(None)"
        Me.TopTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TopSel
        '
        Me.TopSel.AutoSize = True
        Me.TopSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TopSel.Location = New System.Drawing.Point(234, 3)
        Me.TopSel.Name = "TopSel"
        Me.TopSel.Size = New System.Drawing.Size(26, 23)
        Me.TopSel.Text = "<"
        '
        'BotLab
        '
        Me.BotLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BotLab.AutoSize = True
        Me.BotLab.Location = New System.Drawing.Point(3, 37)
        Me.BotLab.Name = "BotLab"
        Me.BotLab.Size = New System.Drawing.Size(73, 13)
        Me.BotLab.Text = "Toe of Slope:"
        Me.BotLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BotTxt
        '
        Me.BotTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BotTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BotTxt.Location = New System.Drawing.Point(82, 34)
        Me.BotTxt.Name = "BotTxt"
        Me.BotTxt.Size = New System.Drawing.Size(146, 19)
        Me.BotTxt.Text = "(None)"
        Me.BotTxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BotSel
        '
        Me.BotSel.AutoSize = True
        Me.BotSel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BotSel.Location = New System.Drawing.Point(234, 32)
        Me.BotSel.Name = "BotSel"
        Me.BotSel.Size = New System.Drawing.Size(26, 23)
        Me.BotSel.Text = "<"
        '
        'IntLab
        '
        Me.IntLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.IntLab.AutoSize = True
        Me.IntLab.Location = New System.Drawing.Point(28, 64)
        Me.IntLab.Name = "IntLab"
        Me.IntLab.Size = New System.Drawing.Size(48, 13)
        Me.IntLab.Text = "Interval:"
        Me.IntLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SlpInt
        '
        Me.SlpInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SlpInt.Location = New System.Drawing.Point(82, 61)
        Me.SlpInt.Name = "SlpInt"
        Me.SlpInt.Size = New System.Drawing.Size(146, 20)
        Me.SlpInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RatLab
        '
        Me.RatLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RatLab.AutoSize = True
        Me.RatLab.Location = New System.Drawing.Point(3, 90)
        Me.RatLab.Name = "RatLab"
        Me.RatLab.Size = New System.Drawing.Size(73, 13)
        Me.RatLab.Text = "Short Line %:"
        Me.RatLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShtRat
        '
        Me.ShtRat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShtRat.Location = New System.Drawing.Point(82, 87)
        Me.ShtRat.Name = "ShtRat"
        Me.ShtRat.Size = New System.Drawing.Size(146, 20)
        Me.ShtRat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AltTog
        '
        Me.AltTog.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.AltTog, 3)
        Me.AltTog.Location = New System.Drawing.Point(3, 113)
        Me.AltTog.Name = "AltTog"
        Me.AltTog.Size = New System.Drawing.Size(180, 17)
        Me.AltTog.Text = "Alternate Long and Short Lines"
        '
        'LayLab
        '
        Me.LayLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LayLab.AutoSize = True
        Me.LayLab.Location = New System.Drawing.Point(40, 140)
        Me.LayLab.Name = "LayLab"
        Me.LayLab.Size = New System.Drawing.Size(36, 13)
        Me.LayLab.Text = "Layer:"
        Me.LayLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LayLst
        '
        Me.LayLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayLst.FormattingEnabled = True
        Me.LayLst.Location = New System.Drawing.Point(82, 136)
        Me.LayLst.Name = "LayLst"
        Me.LayLst.Size = New System.Drawing.Size(146, 21)
        Me.LayLst.Sorted = True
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
        Me.BtnLyo.Location = New System.Drawing.Point(55, 194)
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
        Me.FrmLyo.Size = New System.Drawing.Size(281, 226)
        '
        'DrwSlopeLines
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(287, 232)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(295, 264)
        Me.Name = "DrwSlopeLines"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Draw Slope Lines"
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
    Public WithEvents TopLab As System.Windows.Forms.Label
    Friend WithEvents TopTxt As System.Windows.Forms.Label
    Friend WithEvents TopSel As System.Windows.Forms.Button
    Public WithEvents BotLab As System.Windows.Forms.Label
    Friend WithEvents BotTxt As System.Windows.Forms.Label
    Friend WithEvents BotSel As System.Windows.Forms.Button
    Public WithEvents IntLab As System.Windows.Forms.Label
    Friend WithEvents SlpInt As System.Windows.Forms.TextBox
    Public WithEvents RatLab As System.Windows.Forms.Label
    Friend WithEvents ShtRat As System.Windows.Forms.TextBox
    Friend WithEvents AltTog As System.Windows.Forms.CheckBox
    Public WithEvents LayLab As System.Windows.Forms.Label
    Friend WithEvents LayLst As System.Windows.Forms.ComboBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel

End Class
