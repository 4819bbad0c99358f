<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SecSampleSurface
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecSampleSurface))
        Me.Cancel = New System.Windows.Forms.Button()
        Me.HelpShow = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SerLbl = New System.Windows.Forms.Label()
        Me.SerNam = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SecLay = New System.Windows.Forms.ComboBox()
        Me.SurLst = New System.Windows.Forms.CheckedListBox()
        Me.SurBar = New System.Windows.Forms.ToolStrip()
        Me.SurAll = New System.Windows.Forms.ToolStripButton()
        Me.SurNon = New System.Windows.Forms.ToolStripButton()
        Me.SmpLab = New System.Windows.Forms.Label()
        Me.SmpLst = New System.Windows.Forms.ComboBox()
        Me.DelOld = New System.Windows.Forms.CheckBox()
        Me.AliPik = New System.Windows.Forms.Button()
        Me.SmpPik = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SmpDis = New System.Windows.Forms.NumericUpDown()
        Me.ImgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FrmLyo.SuspendLayout()
        Me.ButtonLayout.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SurBar.SuspendLayout()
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
        'HelpShow
        '
        Me.HelpShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpShow.Location = New System.Drawing.Point(179, 3)
        Me.HelpShow.Name = "HelpShow"
        Me.HelpShow.Size = New System.Drawing.Size(82, 27)
        Me.HelpShow.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ButtonLayout, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(296, 319)
        '
        'ButtonLayout
        '
        Me.ButtonLayout.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonLayout.ColumnCount = 3
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.Controls.Add(Me.Accept, 0, 0)
        Me.ButtonLayout.Controls.Add(Me.Cancel, 1, 0)
        Me.ButtonLayout.Controls.Add(Me.HelpShow, 2, 0)
        Me.ButtonLayout.Location = New System.Drawing.Point(16, 283)
        Me.ButtonLayout.Name = "ButtonLayout"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(264, 33)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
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
        Me.PrmFrm.Size = New System.Drawing.Size(290, 274)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.AliLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.SerLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.SerNam, 1, 3)
        Me.PrmLyo.Controls.Add(Me.Label8, 0, 2)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 6)
        Me.PrmLyo.Controls.Add(Me.SecLay, 1, 6)
        Me.PrmLyo.Controls.Add(Me.SurLst, 1, 2)
        Me.PrmLyo.Controls.Add(Me.SurBar, 2, 2)
        Me.PrmLyo.Controls.Add(Me.SmpLab, 0, 1)
        Me.PrmLyo.Controls.Add(Me.SmpLst, 1, 1)
        Me.PrmLyo.Controls.Add(Me.DelOld, 1, 7)
        Me.PrmLyo.Controls.Add(Me.AliPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.SmpPik, 2, 1)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 5)
        Me.PrmLyo.Controls.Add(Me.SmpDis, 1, 5)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 8
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(284, 255)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.Text = "Alignment:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(96, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(158, 21)
        Me.AliLst.Sorted = True
        '
        'SerLbl
        '
        Me.SerLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SerLbl.AutoSize = True
        Me.SerLbl.Location = New System.Drawing.Point(15, 163)
        Me.SerLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SerLbl.Name = "SerLbl"
        Me.SerLbl.Size = New System.Drawing.Size(78, 13)
        Me.SerLbl.Text = "Section Series:"
        Me.SerLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SerNam
        '
        Me.SerNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SerNam.Location = New System.Drawing.Point(96, 160)
        Me.SerNam.Name = "SerNam"
        Me.SerNam.Size = New System.Drawing.Size(158, 20)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(3, 57)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 100)
        Me.Label8.Text = "Sample Surfaces:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 215)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.Text = "Draw Layer:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecLay
        '
        Me.SecLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecLay.FormattingEnabled = True
        Me.SecLay.Location = New System.Drawing.Point(96, 211)
        Me.SecLay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SecLay.Name = "SecLay"
        Me.SecLay.Size = New System.Drawing.Size(158, 21)
        Me.SecLay.Sorted = True
        '
        'SurLst
        '
        Me.SurLst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurLst.FormattingEnabled = True
        Me.SurLst.Location = New System.Drawing.Point(96, 57)
        Me.SurLst.Name = "SurLst"
        Me.SurLst.Size = New System.Drawing.Size(158, 94)
        Me.SurLst.Sorted = True
        '
        'SurBar
        '
        Me.SurBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SurBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SurBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SurAll, Me.SurNon})
        Me.SurBar.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.SurBar.Location = New System.Drawing.Point(257, 54)
        Me.SurBar.Name = "SurBar"
        Me.SurBar.Size = New System.Drawing.Size(27, 103)
        '
        'SurAll
        '
        Me.SurAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.SurAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurAll.Name = "SurAll"
        Me.SurAll.Size = New System.Drawing.Size(25, 20)
        Me.SurAll.Tag = "CHECK1"
        Me.SurAll.Text = "Select All"
        '
        'SurNon
        '
        Me.SurNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.SurNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SurNon.Name = "SurNon"
        Me.SurNon.Size = New System.Drawing.Size(25, 20)
        Me.SurNon.Tag = "CHECK0"
        Me.SurNon.Text = "Clear All"
        '
        'SmpLab
        '
        Me.SmpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SmpLab.AutoSize = True
        Me.SmpLab.Location = New System.Drawing.Point(16, 34)
        Me.SmpLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.SmpLab.Name = "SmpLab"
        Me.SmpLab.Size = New System.Drawing.Size(77, 13)
        Me.SmpLab.Text = "Sample Series:"
        Me.SmpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SmpLst
        '
        Me.SmpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SmpLst.FormattingEnabled = True
        Me.SmpLst.Location = New System.Drawing.Point(96, 30)
        Me.SmpLst.Name = "SmpLst"
        Me.SmpLst.Size = New System.Drawing.Size(158, 21)
        Me.SmpLst.Sorted = True
        '
        'DelOld
        '
        Me.DelOld.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DelOld.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DelOld, 2)
        Me.DelOld.Location = New System.Drawing.Point(96, 236)
        Me.DelOld.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DelOld.Name = "DelOld"
        Me.DelOld.Size = New System.Drawing.Size(149, 17)
        Me.DelOld.Text = "Delete Previous Geometry"
        '
        'AliPik
        '
        Me.AliPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.AliPik.Location = New System.Drawing.Point(260, 3)
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(21, 21)
        Me.AliPik.Text = "<"
        '
        'SmpPik
        '
        Me.SmpPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SmpPik.Location = New System.Drawing.Point(260, 30)
        Me.SmpPik.Name = "SmpPik"
        Me.SmpPik.Size = New System.Drawing.Size(21, 21)
        Me.SmpPik.Text = "<"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 189)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.Text = "Sample Interval:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SmpDis
        '
        Me.SmpDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmpDis.DecimalPlaces = 1
        Me.SmpDis.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SmpDis.Location = New System.Drawing.Point(96, 186)
        Me.SmpDis.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.SmpDis.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.SmpDis.Name = "SmpDis"
        Me.SmpDis.Size = New System.Drawing.Size(158, 20)
        Me.SmpDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SmpDis.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'ImgLst
        '
        Me.ImgLst.ImageStream = CType(resources.GetObject("ImgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgLst.TransparentColor = System.Drawing.Color.White
        Me.ImgLst.Images.SetKeyName(0, "plus.bmp")
        Me.ImgLst.Images.SetKeyName(1, "ellipses.bmp")
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        '
        'SecSampleSurface
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(302, 319)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 350)
        Me.Name = "SecSampleSurface"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Sample Surfaces"
        Me.FrmLyo.ResumeLayout(False)
        Me.ButtonLayout.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.SurBar.ResumeLayout(False)
        Me.SurBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As Button
    Public WithEvents HelpShow As Button
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents ButtonLayout As TableLayoutPanel
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents Accept As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents AliLst As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents SecLay As ComboBox
    Public WithEvents DelOld As CheckBox
    Friend WithEvents SerLbl As Label
    Friend WithEvents SerNam As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ImgLst As ImageList
    Friend WithEvents SurLst As CheckedListBox
    Friend WithEvents SurBar As ToolStrip
    Friend WithEvents SurAll As ToolStripButton
    Friend WithEvents SurNon As ToolStripButton
    Friend WithEvents SmpLab As Label
    Friend WithEvents SmpLst As ComboBox
    Friend WithEvents AliPik As Button
    Friend WithEvents SmpPik As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents SmpDis As NumericUpDown
End Class
