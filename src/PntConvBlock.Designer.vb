Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntConvBlock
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.GrpLbl = New System.Windows.Forms.Label()
        Me.BlkLbi = New System.Windows.Forms.Label()
        Me.BlkSel = New System.Windows.Forms.Button()
        Me.BlkPik = New System.Windows.Forms.Button()
        Me.BlkLbb = New System.Windows.Forms.Label()
        Me.BlkLbp = New System.Windows.Forms.Label()
        Me.BlkDar = New System.Windows.Forms.Button()
        Me.BlkEar = New System.Windows.Forms.Button()
        Me.BlkPar = New System.Windows.Forms.Button()
        Me.BlkDes = New System.Windows.Forms.TextBox()
        Me.BlkElv = New System.Windows.Forms.TextBox()
        Me.BlkPnt = New System.Windows.Forms.TextBox()
        Me.BlkLbe = New System.Windows.Forms.Label()
        Me.BlkLbd = New System.Windows.Forms.Label()
        Me.PntGrp = New System.Windows.Forms.ComboBox()
        Me.BlkLst = New System.Windows.Forms.ListBox()
        Me.PntLxy = New System.Windows.Forms.Label()
        Me.BlkPos = New System.Windows.Forms.ComboBox()
        Me.OptFrm = New System.Windows.Forms.GroupBox()
        Me.OptLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BlkDel = New System.Windows.Forms.CheckBox()
        Me.BlkObt = New System.Windows.Forms.CheckBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.OptFrm.SuspendLayout()
        Me.OptLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.OptFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(253, 380)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(27, 347)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(198, 30)
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(135, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(60, 24)
        Me.ShoHlp.Text = "Help"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(69, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(60, 24)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(60, 24)
        Me.Accept.Text = "OK"
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(247, 269)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.GrpLbl, 0, 6)
        Me.PrmLyo.Controls.Add(Me.BlkLbi, 0, 1)
        Me.PrmLyo.Controls.Add(Me.BlkSel, 1, 1)
        Me.PrmLyo.Controls.Add(Me.BlkPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.BlkLbb, 0, 0)
        Me.PrmLyo.Controls.Add(Me.BlkLbp, 0, 2)
        Me.PrmLyo.Controls.Add(Me.BlkDar, 2, 5)
        Me.PrmLyo.Controls.Add(Me.BlkEar, 2, 4)
        Me.PrmLyo.Controls.Add(Me.BlkPar, 2, 2)
        Me.PrmLyo.Controls.Add(Me.BlkDes, 1, 5)
        Me.PrmLyo.Controls.Add(Me.BlkElv, 1, 4)
        Me.PrmLyo.Controls.Add(Me.BlkPnt, 1, 2)
        Me.PrmLyo.Controls.Add(Me.BlkLbe, 0, 4)
        Me.PrmLyo.Controls.Add(Me.BlkLbd, 0, 5)
        Me.PrmLyo.Controls.Add(Me.PntGrp, 1, 6)
        Me.PrmLyo.Controls.Add(Me.BlkLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.PntLxy, 0, 3)
        Me.PrmLyo.Controls.Add(Me.BlkPos, 1, 3)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 7
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(241, 250)
        '
        'GrpLbl
        '
        Me.GrpLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLbl.AutoSize = True
        Me.GrpLbl.Location = New System.Drawing.Point(11, 231)
        Me.GrpLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.GrpLbl.Name = "GrpLbl"
        Me.GrpLbl.Size = New System.Drawing.Size(66, 13)
        Me.GrpLbl.Text = "Point Group:"
        Me.GrpLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkLbi
        '
        Me.BlkLbi.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbi.AutoSize = True
        Me.BlkLbi.Location = New System.Drawing.Point(36, 105)
        Me.BlkLbi.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlkLbi.Name = "BlkLbi"
        Me.BlkLbi.Size = New System.Drawing.Size(41, 13)
        Me.BlkLbi.Text = "Inserts:"
        Me.BlkLbi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkSel
        '
        Me.BlkSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkSel.AutoSize = True
        Me.BlkSel.Location = New System.Drawing.Point(80, 101)
        Me.BlkSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkSel.Name = "BlkSel"
        Me.BlkSel.Size = New System.Drawing.Size(131, 22)
        Me.BlkSel.Text = "< Select"
        '
        'BlkPik
        '
        Me.BlkPik.Location = New System.Drawing.Point(217, 3)
        Me.BlkPik.Name = "BlkPik"
        Me.BlkPik.Size = New System.Drawing.Size(21, 21)
        Me.BlkPik.Text = "<"
        '
        'BlkLbb
        '
        Me.BlkLbb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkLbb.AutoSize = True
        Me.BlkLbb.Location = New System.Drawing.Point(4, 6)
        Me.BlkLbb.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BlkLbb.Name = "BlkLbb"
        Me.BlkLbb.Size = New System.Drawing.Size(73, 13)
        Me.BlkLbb.Text = "Block Names:"
        Me.BlkLbb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkLbp
        '
        Me.BlkLbp.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbp.AutoSize = True
        Me.BlkLbp.Location = New System.Drawing.Point(3, 131)
        Me.BlkLbp.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlkLbp.Name = "BlkLbp"
        Me.BlkLbp.Size = New System.Drawing.Size(74, 13)
        Me.BlkLbp.Text = "Point Number:"
        Me.BlkLbp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkDar
        '
        Me.BlkDar.Location = New System.Drawing.Point(217, 202)
        Me.BlkDar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkDar.Name = "BlkDar"
        Me.BlkDar.Size = New System.Drawing.Size(21, 21)
        Me.BlkDar.Text = "<"
        '
        'BlkEar
        '
        Me.BlkEar.Location = New System.Drawing.Point(217, 177)
        Me.BlkEar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkEar.Name = "BlkEar"
        Me.BlkEar.Size = New System.Drawing.Size(21, 21)
        Me.BlkEar.Text = "<"
        '
        'BlkPar
        '
        Me.BlkPar.Location = New System.Drawing.Point(217, 127)
        Me.BlkPar.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkPar.Name = "BlkPar"
        Me.BlkPar.Size = New System.Drawing.Size(21, 21)
        Me.BlkPar.Text = "<"
        '
        'BlkDes
        '
        Me.BlkDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkDes.BackColor = System.Drawing.SystemColors.Window
        Me.BlkDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BlkDes.Location = New System.Drawing.Point(80, 202)
        Me.BlkDes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkDes.MaxLength = 0
        Me.BlkDes.Name = "BlkDes"
        Me.BlkDes.Size = New System.Drawing.Size(131, 20)
        '
        'BlkElv
        '
        Me.BlkElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkElv.BackColor = System.Drawing.SystemColors.Window
        Me.BlkElv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BlkElv.Location = New System.Drawing.Point(80, 177)
        Me.BlkElv.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkElv.MaxLength = 0
        Me.BlkElv.Name = "BlkElv"
        Me.BlkElv.Size = New System.Drawing.Size(131, 20)
        '
        'BlkPnt
        '
        Me.BlkPnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkPnt.BackColor = System.Drawing.SystemColors.Window
        Me.BlkPnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BlkPnt.Location = New System.Drawing.Point(80, 127)
        Me.BlkPnt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkPnt.MaxLength = 0
        Me.BlkPnt.Name = "BlkPnt"
        Me.BlkPnt.Size = New System.Drawing.Size(131, 20)
        '
        'BlkLbe
        '
        Me.BlkLbe.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbe.AutoSize = True
        Me.BlkLbe.Location = New System.Drawing.Point(23, 181)
        Me.BlkLbe.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlkLbe.Name = "BlkLbe"
        Me.BlkLbe.Size = New System.Drawing.Size(54, 13)
        Me.BlkLbe.Text = "Elevation:"
        Me.BlkLbe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkLbd
        '
        Me.BlkLbd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BlkLbd.AutoSize = True
        Me.BlkLbd.Location = New System.Drawing.Point(14, 206)
        Me.BlkLbd.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BlkLbd.Name = "BlkLbd"
        Me.BlkLbd.Size = New System.Drawing.Size(63, 13)
        Me.BlkLbd.Text = "Description:"
        Me.BlkLbd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PntGrp
        '
        Me.PntGrp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
        Me.PntGrp.Location = New System.Drawing.Point(80, 227)
        Me.PntGrp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PntGrp.Name = "PntGrp"
        Me.PntGrp.Size = New System.Drawing.Size(131, 21)
        '
        'BlkLst
        '
        Me.BlkLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlkLst.FormattingEnabled = True
        Me.BlkLst.Location = New System.Drawing.Point(80, 3)
        Me.BlkLst.Name = "BlkLst"
        Me.BlkLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.BlkLst.Size = New System.Drawing.Size(131, 93)
        Me.BlkLst.Sorted = True
        '
        'PntLxy
        '
        Me.PntLxy.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PntLxy.AutoSize = True
        Me.PntLxy.Location = New System.Drawing.Point(11, 156)
        Me.PntLxy.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.PntLxy.Name = "PntLxy"
        Me.PntLxy.Size = New System.Drawing.Size(66, 13)
        Me.PntLxy.Text = "Coordinates:"
        Me.PntLxy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlkPos
        '
        Me.BlkPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlkPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BlkPos.FormattingEnabled = True
        Me.BlkPos.Items.AddRange(New Object() {"Block Insertion", "Leader Tip"})
        Me.BlkPos.Location = New System.Drawing.Point(80, 152)
        Me.BlkPos.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkPos.Name = "BlkPos"
        Me.BlkPos.Size = New System.Drawing.Size(131, 21)
        '
        'OptFrm
        '
        Me.OptFrm.AutoSize = True
        Me.OptFrm.Controls.Add(Me.OptLyo)
        Me.OptFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptFrm.Location = New System.Drawing.Point(3, 278)
        Me.OptFrm.Name = "OptFrm"
        Me.OptFrm.Size = New System.Drawing.Size(247, 63)
        Me.OptFrm.Text = "Options"
        '
        'OptLyo
        '
        Me.OptLyo.AutoSize = True
        Me.OptLyo.ColumnCount = 1
        Me.OptLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptLyo.Controls.Add(Me.BlkDel, 0, 1)
        Me.OptLyo.Controls.Add(Me.BlkObt, 0, 0)
        Me.OptLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptLyo.Location = New System.Drawing.Point(3, 16)
        Me.OptLyo.Name = "OptLyo"
        Me.OptLyo.RowCount = 2
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptLyo.Size = New System.Drawing.Size(241, 44)
        '
        'BlkDel
        '
        Me.BlkDel.AutoSize = True
        Me.BlkDel.Checked = True
        Me.BlkDel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BlkDel.Location = New System.Drawing.Point(3, 24)
        Me.BlkDel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkDel.Name = "BlkDel"
        Me.BlkDel.Size = New System.Drawing.Size(148, 18)
        Me.BlkDel.Text = "Delete Source Geometry"
        '
        'BlkObt
        '
        Me.BlkObt.AutoSize = True
        Me.BlkObt.Location = New System.Drawing.Point(3, 2)
        Me.BlkObt.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BlkObt.Name = "BlkObt"
        Me.BlkObt.Size = New System.Drawing.Size(175, 18)
        Me.BlkObt.Text = "Obtain Elevation from Attribute"
        '
        'PntConvBlock
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(259, 386)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(275, 425)
        Me.Name = "PntConvBlock"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Convert Block"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.OptFrm.ResumeLayout(False)
        Me.OptFrm.PerformLayout()
        Me.OptLyo.ResumeLayout(False)
        Me.OptLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents BlkLbi As System.Windows.Forms.Label
    Public WithEvents BlkSel As System.Windows.Forms.Button
    Public WithEvents BlkPik As System.Windows.Forms.Button
    Public WithEvents BlkLbb As System.Windows.Forms.Label
    Public WithEvents BlkLbp As System.Windows.Forms.Label
    Public WithEvents BlkDar As System.Windows.Forms.Button
    Public WithEvents BlkEar As System.Windows.Forms.Button
    Public WithEvents BlkPar As System.Windows.Forms.Button
    Public WithEvents BlkDes As System.Windows.Forms.TextBox
    Public WithEvents BlkElv As System.Windows.Forms.TextBox
    Public WithEvents BlkPnt As System.Windows.Forms.TextBox
    Public WithEvents BlkLbe As System.Windows.Forms.Label
    Public WithEvents BlkLbd As System.Windows.Forms.Label
    Public WithEvents OptFrm As System.Windows.Forms.GroupBox
    Friend WithEvents OptLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents BlkDel As System.Windows.Forms.CheckBox
    Public WithEvents BlkObt As System.Windows.Forms.CheckBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents GrpLbl As System.Windows.Forms.Label
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Friend WithEvents BlkLst As System.Windows.Forms.ListBox
    Public WithEvents PntLxy As System.Windows.Forms.Label
    Friend WithEvents BlkPos As System.Windows.Forms.ComboBox
End Class
