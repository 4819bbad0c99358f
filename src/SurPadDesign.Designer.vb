<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SurPadDesign
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UseUni = New System.Windows.Forms.ComboBox()
        Me.CutLbl = New System.Windows.Forms.Label()
        Me.CutSlp = New System.Windows.Forms.TextBox()
        Me.FilLbl = New System.Windows.Forms.Label()
        Me.FilSlp = New System.Windows.Forms.TextBox()
        Me.VecLbl = New System.Windows.Forms.Label()
        Me.VecLen = New System.Windows.Forms.TextBox()
        Me.LinLbl = New System.Windows.Forms.Label()
        Me.LinSpc = New System.Windows.Forms.TextBox()
        Me.AngLbl = New System.Windows.Forms.Label()
        Me.AngSpc = New System.Windows.Forms.TextBox()
        Me.DegLbl = New System.Windows.Forms.Label()
        Me.GrpRes = New System.Windows.Forms.CheckBox()
        Me.SurNam = New System.Windows.Forms.ComboBox()
        Me.IntMod = New System.Windows.Forms.CheckBox()
        Me.CalVol = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DrwFac = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DrwLin = New System.Windows.Forms.RadioButton()
        Me.DrwSur = New System.Windows.Forms.CheckBox()
        Me.ColLbl = New System.Windows.Forms.Label()
        Me.DrgCol = New System.Windows.Forms.ComboBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(282, 384)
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
        Me.BtnLyo.Location = New System.Drawing.Point(15, 348)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(252, 33)
        '
        'Accept
        '
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(77, 27)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(87, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(77, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Location = New System.Drawing.Point(171, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(78, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrmFrm.Size = New System.Drawing.Size(276, 339)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.UseUni, 2, 4)
        Me.PrmLyo.Controls.Add(Me.CutLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.CutSlp, 1, 4)
        Me.PrmLyo.Controls.Add(Me.FilLbl, 0, 5)
        Me.PrmLyo.Controls.Add(Me.FilSlp, 1, 5)
        Me.PrmLyo.Controls.Add(Me.VecLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.VecLen, 1, 1)
        Me.PrmLyo.Controls.Add(Me.LinLbl, 0, 2)
        Me.PrmLyo.Controls.Add(Me.LinSpc, 1, 2)
        Me.PrmLyo.Controls.Add(Me.AngLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.AngSpc, 1, 3)
        Me.PrmLyo.Controls.Add(Me.DegLbl, 2, 3)
        Me.PrmLyo.Controls.Add(Me.GrpRes, 1, 13)
        Me.PrmLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.IntMod, 1, 11)
        Me.PrmLyo.Controls.Add(Me.CalVol, 1, 12)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 8)
        Me.PrmLyo.Controls.Add(Me.DrwFac, 1, 8)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 11)
        Me.PrmLyo.Controls.Add(Me.DrwLin, 1, 9)
        Me.PrmLyo.Controls.Add(Me.DrwSur, 1, 10)
        Me.PrmLyo.Controls.Add(Me.ColLbl, 0, 7)
        Me.PrmLyo.Controls.Add(Me.DrgCol, 1, 7)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 15
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(264, 317)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.Text = "Surface:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UseUni
        '
        Me.UseUni.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UseUni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UseUni.FormattingEnabled = True
        Me.UseUni.Location = New System.Drawing.Point(201, 120)
        Me.UseUni.Name = "UseUni"
        Me.PrmLyo.SetRowSpan(Me.UseUni, 2)
        Me.UseUni.Size = New System.Drawing.Size(60, 21)
        '
        'CutLbl
        '
        Me.CutLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CutLbl.AutoSize = True
        Me.CutLbl.Location = New System.Drawing.Point(28, 111)
        Me.CutLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.CutLbl.Name = "CutLbl"
        Me.CutLbl.Size = New System.Drawing.Size(56, 13)
        Me.CutLbl.Text = "Cut Slope:"
        Me.CutLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CutSlp
        '
        Me.CutSlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CutSlp.BackColor = System.Drawing.SystemColors.Window
        Me.CutSlp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CutSlp.Location = New System.Drawing.Point(90, 108)
        Me.CutSlp.MaxLength = 0
        Me.CutSlp.Name = "CutSlp"
        Me.CutSlp.Size = New System.Drawing.Size(105, 20)
        Me.CutSlp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FilLbl
        '
        Me.FilLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.FilLbl.AutoSize = True
        Me.FilLbl.Location = New System.Drawing.Point(32, 137)
        Me.FilLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.FilLbl.Name = "FilLbl"
        Me.FilLbl.Size = New System.Drawing.Size(52, 13)
        Me.FilLbl.Text = "Fill Slope:"
        Me.FilLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FilSlp
        '
        Me.FilSlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilSlp.BackColor = System.Drawing.SystemColors.Window
        Me.FilSlp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilSlp.Location = New System.Drawing.Point(90, 134)
        Me.FilSlp.MaxLength = 0
        Me.FilSlp.Name = "FilSlp"
        Me.FilSlp.Size = New System.Drawing.Size(105, 20)
        Me.FilSlp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'VecLbl
        '
        Me.VecLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.VecLbl.AutoSize = True
        Me.VecLbl.Location = New System.Drawing.Point(7, 33)
        Me.VecLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.VecLbl.Name = "VecLbl"
        Me.VecLbl.Size = New System.Drawing.Size(77, 13)
        Me.VecLbl.Text = "Vector Length:"
        Me.VecLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VecLen
        '
        Me.VecLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VecLen.BackColor = System.Drawing.SystemColors.Window
        Me.VecLen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VecLen.Location = New System.Drawing.Point(90, 30)
        Me.VecLen.MaxLength = 0
        Me.VecLen.Name = "VecLen"
        Me.VecLen.Size = New System.Drawing.Size(105, 20)
        Me.VecLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LinLbl
        '
        Me.LinLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LinLbl.AutoSize = True
        Me.LinLbl.Location = New System.Drawing.Point(3, 59)
        Me.LinLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.LinLbl.Name = "LinLbl"
        Me.LinLbl.Size = New System.Drawing.Size(81, 13)
        Me.LinLbl.Text = "Linear Spacing:"
        Me.LinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinSpc
        '
        Me.LinSpc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinSpc.BackColor = System.Drawing.SystemColors.Window
        Me.LinSpc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LinSpc.Location = New System.Drawing.Point(90, 56)
        Me.LinSpc.MaxLength = 0
        Me.LinSpc.Name = "LinSpc"
        Me.LinSpc.Size = New System.Drawing.Size(105, 20)
        Me.LinSpc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AngLbl
        '
        Me.AngLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.AngLbl.AutoSize = True
        Me.AngLbl.Location = New System.Drawing.Point(5, 85)
        Me.AngLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.AngLbl.Name = "AngLbl"
        Me.AngLbl.Size = New System.Drawing.Size(79, 13)
        Me.AngLbl.Text = "Angle Spacing:"
        Me.AngLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AngSpc
        '
        Me.AngSpc.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AngSpc.BackColor = System.Drawing.SystemColors.Window
        Me.AngSpc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AngSpc.Location = New System.Drawing.Point(90, 82)
        Me.AngSpc.MaxLength = 0
        Me.AngSpc.Name = "AngSpc"
        Me.AngSpc.Size = New System.Drawing.Size(105, 20)
        Me.AngSpc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DegLbl
        '
        Me.DegLbl.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DegLbl.AutoSize = True
        Me.DegLbl.Location = New System.Drawing.Point(201, 85)
        Me.DegLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.DegLbl.Name = "DegLbl"
        Me.DegLbl.Size = New System.Drawing.Size(14, 13)
        Me.DegLbl.Text = "°"
        Me.DegLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpRes
        '
        Me.GrpRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GrpRes.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.GrpRes, 2)
        Me.GrpRes.Location = New System.Drawing.Point(90, 280)
        Me.GrpRes.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GrpRes.Name = "GrpRes"
        Me.GrpRes.Size = New System.Drawing.Size(93, 17)
        Me.GrpRes.Text = "Group Results"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.BackColor = System.Drawing.SystemColors.Window
        Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurNam.Location = New System.Drawing.Point(90, 3)
        Me.SurNam.Name = "SurNam"
        Me.SurNam.Size = New System.Drawing.Size(105, 21)
        Me.SurNam.Sorted = True
        '
        'IntMod
        '
        Me.IntMod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IntMod.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.IntMod, 2)
        Me.IntMod.Location = New System.Drawing.Point(90, 242)
        Me.IntMod.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.IntMod.Name = "IntMod"
        Me.IntMod.Size = New System.Drawing.Size(106, 17)
        Me.IntMod.Text = "Interactive Mode"
        '
        'CalVol
        '
        Me.CalVol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CalVol.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.CalVol, 2)
        Me.CalVol.Location = New System.Drawing.Point(90, 261)
        Me.CalVol.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.CalVol.Name = "CalVol"
        Me.CalVol.Size = New System.Drawing.Size(113, 17)
        Me.CalVol.Text = "Calculate Volumes"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 187)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.Text = "Draw Options:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwFac
        '
        Me.DrwFac.AutoSize = True
        Me.DrwFac.Location = New System.Drawing.Point(90, 185)
        Me.DrwFac.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwFac.Name = "DrwFac"
        Me.DrwFac.Size = New System.Drawing.Size(100, 17)
        Me.DrwFac.Text = "3dFace Objects"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 244)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.Text = "Other Options:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwLin
        '
        Me.DrwLin.AutoSize = True
        Me.DrwLin.Location = New System.Drawing.Point(90, 204)
        Me.DrwLin.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwLin.Name = "DrwLin"
        Me.DrwLin.Size = New System.Drawing.Size(96, 17)
        Me.DrwLin.Text = "3dLine Objects"
        '
        'DrwSur
        '
        Me.DrwSur.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DrwSur.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DrwSur, 2)
        Me.DrwSur.Location = New System.Drawing.Point(90, 223)
        Me.DrwSur.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DrwSur.Name = "DrwSur"
        Me.DrwSur.Size = New System.Drawing.Size(95, 17)
        Me.DrwSur.Text = "Surface Faces"
        '
        'ColLbl
        '
        Me.ColLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ColLbl.AutoSize = True
        Me.ColLbl.Location = New System.Drawing.Point(24, 164)
        Me.ColLbl.Margin = New System.Windows.Forms.Padding(3)
        Me.ColLbl.Name = "ColLbl"
        Me.ColLbl.Size = New System.Drawing.Size(60, 13)
        Me.ColLbl.Text = "Drag Color:"
        Me.ColLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrgCol
        '
        Me.DrgCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrgCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DrgCol.FormattingEnabled = True
        Me.DrgCol.Location = New System.Drawing.Point(90, 160)
        Me.DrgCol.Name = "DrgCol"
        Me.DrgCol.Size = New System.Drawing.Size(105, 21)
        '
        'SurPadDesign
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(288, 390)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "SurPadDesign"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pad Design"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Public WithEvents Accept As Button
    Public WithEvents Cancel As Button
    Public WithEvents ShoHlp As Button
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Public WithEvents FilLbl As Label
    Public WithEvents CutLbl As Label
    Public WithEvents CutSlp As TextBox
    Friend WithEvents UseUni As ComboBox
    Public WithEvents FilSlp As TextBox
    Public WithEvents VecLbl As Label
    Public WithEvents VecLen As TextBox
    Public WithEvents LinLbl As Label
    Public WithEvents LinSpc As TextBox
    Public WithEvents AngLbl As Label
    Public WithEvents AngSpc As TextBox
    Public WithEvents DegLbl As Label
    Public WithEvents GrpRes As CheckBox
    Public WithEvents Label1 As Label
    Public WithEvents SurNam As ComboBox
    Public WithEvents IntMod As CheckBox
    Public WithEvents CalVol As CheckBox
    Public WithEvents Label2 As Label
    Friend WithEvents DrwFac As RadioButton
    Friend WithEvents DrwLin As RadioButton
    Public WithEvents Label3 As Label
    Public WithEvents DrwSur As CheckBox
    Public WithEvents ColLbl As Label
    Friend WithEvents DrgCol As ComboBox
End Class
