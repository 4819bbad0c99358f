<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurMultiProc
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
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilFrm = New System.Windows.Forms.GroupBox()
        Me.FilLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FilBar = New System.Windows.Forms.ToolStrip()
        Me.FilAdd = New System.Windows.Forms.ToolStripButton()
        Me.FilDel = New System.Windows.Forms.ToolStripButton()
        Me.FilClr = New System.Windows.Forms.ToolStripButton()
        Me.FilLst = New System.Windows.Forms.ListBox()
        Me.PrcFrm = New System.Windows.Forms.GroupBox()
        Me.PrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.PrcOne = New System.Windows.Forms.RadioButton()
        Me.NamLbl = New System.Windows.Forms.Label()
        Me.SurNam = New System.Windows.Forms.TextBox()
        Me.PrcEac = New System.Windows.Forms.RadioButton()
        Me.WinChk = New System.Windows.Forms.CheckBox()
        Me.WinStr = New System.Windows.Forms.Label()
        Me.WinPik = New System.Windows.Forms.Button()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.FilFrm.SuspendLayout()
        Me.FilLyo.SuspendLayout()
        Me.FilBar.SuspendLayout()
        Me.PrcFrm.SuspendLayout()
        Me.PrcLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.FilFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.PrcFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'FilFrm
        '
        Me.FilFrm.Controls.Add(Me.FilLyo)
        Me.FilFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilFrm.Text = "Files"
        Me.FilFrm.Name = "FilFrm"
        '
        'FilLyo
        '
        Me.FilLyo.Controls.Add(Me.FilBar, 0, 0)
        Me.FilLyo.Controls.Add(Me.FilLst, 0, 1)
        Me.FilLyo.ColumnCount = 1
        Me.FilLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLyo.RowCount = 2
        Me.FilLyo.Name = "FilLyo"
        Me.FilLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FilLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'FilBar
        '
        Me.FilBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FilAdd, Me.FilDel, Me.FilClr})
        Me.FilBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.FilBar.Name = "FilBar"
        '
        'FilAdd
        '
        Me.FilAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FilAdd.Text = "Add ..."
        Me.FilAdd.Name = "FilAdd"
        '
        'FilDel
        '
        Me.FilDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FilDel.Text = "Remove"
        Me.FilDel.Name = "FilDel"
        '
        'FilClr
        '
        Me.FilClr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.FilClr.Text = "Clear"
        Me.FilClr.Name = "FilClr"
        '
        'FilLst
        '
        Me.FilLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilLst.FormattingEnabled = True
        Me.FilLst.HorizontalScrollbar = True
        Me.FilLst.IntegralHeight = False
        Me.FilLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.FilLst.Size = New System.Drawing.Size(280, 150)
        Me.FilLst.Name = "FilLst"
        '
        'PrcFrm
        '
        Me.PrcFrm.Controls.Add(Me.PrcLyo)
        Me.PrcFrm.AutoSize = True
        Me.PrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrcFrm.Text = "Process"
        Me.PrcFrm.Name = "PrcFrm"
        '
        'PrcLyo
        '
        Me.PrcLyo.Controls.Add(Me.PrcOne, 0, 0)
        Me.PrcLyo.Controls.Add(Me.NamLbl, 0, 1)
        Me.PrcLyo.Controls.Add(Me.SurNam, 1, 1)
        Me.PrcLyo.Controls.Add(Me.PrcEac, 0, 2)
        Me.PrcLyo.Controls.Add(Me.WinChk, 0, 3)
        Me.PrcLyo.Controls.Add(Me.WinStr, 1, 3)
        Me.PrcLyo.Controls.Add(Me.WinPik, 2, 3)
        Me.PrcLyo.AutoSize = True
        Me.PrcLyo.ColumnCount = 3
        Me.PrcLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrcLyo.RowCount = 4
        Me.PrcLyo.Name = "PrcLyo"
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrcLyo.SetColumnSpan(Me.PrcOne, 3)
        Me.PrcLyo.SetColumnSpan(Me.PrcEac, 3)
        Me.PrcLyo.SetColumnSpan(Me.SurNam, 2)
        '
        'PrcOne
        '
        Me.PrcOne.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PrcOne.AutoSize = True
        Me.PrcOne.Checked = True
        Me.PrcOne.Text = "One surface from all the files"
        Me.PrcOne.Name = "PrcOne"
        '
        'NamLbl
        '
        Me.NamLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.NamLbl.AutoSize = True
        Me.NamLbl.Text = "Surface:"
        Me.NamLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NamLbl.Name = "NamLbl"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.Size = New System.Drawing.Size(120, 20)
        Me.SurNam.Text = ""
        Me.SurNam.Name = "SurNam"
        '
        'PrcEac
        '
        Me.PrcEac.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PrcEac.AutoSize = True
        Me.PrcEac.Text = "One surface for each file, named after it"
        Me.PrcEac.Name = "PrcEac"
        '
        'WinChk
        '
        Me.WinChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.WinChk.AutoSize = True
        Me.WinChk.Text = "Window:"
        Me.WinChk.Name = "WinChk"
        '
        'WinStr
        '
        Me.WinStr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WinStr.AutoSize = True
        Me.WinStr.Text = "(None)"
        Me.WinStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.WinStr.Name = "WinStr"
        '
        'WinPik
        '
        Me.WinPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WinPik.AutoSize = True
        Me.WinPik.Text = "<"
        Me.WinPik.Name = "WinPik"
        '
        'BtnLyo
        '
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.AutoSize = True
        Me.Accept.Enabled = False
        Me.Accept.Text = "OK"
        Me.Accept.Name = "Accept"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.AutoSize = True
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Text = "Cancel"
        Me.Cancel.Name = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.AutoSize = True
        Me.ShoHlp.Text = "Help ..."
        Me.ShoHlp.Name = "ShoHlp"
        '
        'SurMultiProc
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(314, 381)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 350)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "SurMultiProc"
        Me.Text = "Surface Multiple Process"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.FilFrm.ResumeLayout(False)
        Me.FilFrm.PerformLayout()
        Me.FilLyo.ResumeLayout(False)
        Me.FilLyo.PerformLayout()
        Me.FilBar.ResumeLayout(False)
        Me.FilBar.PerformLayout()
        Me.PrcFrm.ResumeLayout(False)
        Me.PrcFrm.PerformLayout()
        Me.PrcLyo.ResumeLayout(False)
        Me.PrcLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilFrm As System.Windows.Forms.GroupBox
    Friend WithEvents FilLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilBar As System.Windows.Forms.ToolStrip
    Friend WithEvents FilAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilClr As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilLst As System.Windows.Forms.ListBox
    Friend WithEvents PrcFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrcLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrcOne As System.Windows.Forms.RadioButton
    Friend WithEvents NamLbl As System.Windows.Forms.Label
    Friend WithEvents SurNam As System.Windows.Forms.TextBox
    Friend WithEvents PrcEac As System.Windows.Forms.RadioButton
    Friend WithEvents WinChk As System.Windows.Forms.CheckBox
    Friend WithEvents WinStr As System.Windows.Forms.Label
    Friend WithEvents WinPik As System.Windows.Forms.Button
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
