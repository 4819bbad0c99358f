<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EntDataCont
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EntDataCont))
        Me.ObjSel = New System.Windows.Forms.Button()
        Me.PlnFrm = New System.Windows.Forms.GroupBox()
        Me.PlnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ObjRes = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.FldLst = New System.Windows.Forms.CheckedListBox()
        Me.TblNam = New System.Windows.Forms.ComboBox()
        Me.TooStr = New System.Windows.Forms.ToolStrip()
        Me.MovUpp = New System.Windows.Forms.ToolStripButton()
        Me.MovDnn = New System.Windows.Forms.ToolStripButton()
        Me.SelAll = New System.Windows.Forms.ToolStripButton()
        Me.SelNon = New System.Windows.Forms.ToolStripButton()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Help = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.FndFrm = New System.Windows.Forms.GroupBox()
        Me.FndLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OptSlp = New System.Windows.Forms.RadioButton()
        Me.OptAtt = New System.Windows.Forms.RadioButton()
        Me.OptSta = New System.Windows.Forms.RadioButton()
        Me.OptLay = New System.Windows.Forms.RadioButton()
        Me.PlnFrm.SuspendLayout()
        Me.PlnLyo.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.TooStr.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.ButtonLayout.SuspendLayout()
        Me.FndFrm.SuspendLayout()
        Me.FndLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ObjSel
        '
        Me.ObjSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjSel.Location = New System.Drawing.Point(3, 3)
        Me.ObjSel.Name = "ObjSel"
        Me.ObjSel.Size = New System.Drawing.Size(64, 21)
        Me.ObjSel.Text = "< Select"
        '
        'PlnFrm
        '
        Me.PlnFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlnFrm.AutoSize = True
        Me.PlnFrm.Controls.Add(Me.PlnLyo)
        Me.PlnFrm.Location = New System.Drawing.Point(3, 3)
        Me.PlnFrm.Name = "PlnFrm"
        Me.PlnFrm.Size = New System.Drawing.Size(212, 46)
        Me.PlnFrm.Text = "Closed Objects"
        '
        'PlnLyo
        '
        Me.PlnLyo.AutoSize = True
        Me.PlnLyo.ColumnCount = 2
        Me.PlnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PlnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PlnLyo.Controls.Add(Me.ObjSel, 0, 0)
        Me.PlnLyo.Controls.Add(Me.ObjRes, 1, 0)
        Me.PlnLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlnLyo.Location = New System.Drawing.Point(3, 16)
        Me.PlnLyo.Name = "PlnLyo"
        Me.PlnLyo.RowCount = 1
        Me.PlnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PlnLyo.Size = New System.Drawing.Size(206, 27)
        '
        'ObjRes
        '
        Me.ObjRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ObjRes.AutoSize = True
        Me.ObjRes.Location = New System.Drawing.Point(73, 7)
        Me.ObjRes.Name = "ObjRes"
        Me.ObjRes.Size = New System.Drawing.Size(103, 13)
        Me.ObjRes.Text = "(0) Objects Selected"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.FldLst)
        Me.Frame2.Controls.Add(Me.TblNam)
        Me.Frame2.Controls.Add(Me.TooStr)
        Me.Frame2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Frame2.Location = New System.Drawing.Point(3, 157)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(6, 6, 3, 3)
        Me.Frame2.Size = New System.Drawing.Size(212, 157)
        Me.Frame2.Text = "Table"
        '
        'FldLst
        '
        Me.FldLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldLst.FormattingEnabled = True
        Me.FldLst.Location = New System.Drawing.Point(6, 40)
        Me.FldLst.Name = "FldLst"
        Me.FldLst.Size = New System.Drawing.Size(172, 114)
        '
        'TblNam
        '
        Me.TblNam.Dock = System.Windows.Forms.DockStyle.Top
        Me.TblNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TblNam.FormattingEnabled = True
        Me.TblNam.Location = New System.Drawing.Point(6, 19)
        Me.TblNam.Name = "TblNam"
        Me.TblNam.Size = New System.Drawing.Size(172, 21)
        Me.TblNam.Sorted = True
        '
        'TooStr
        '
        Me.TooStr.Dock = System.Windows.Forms.DockStyle.Right
        Me.TooStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MovUpp, Me.MovDnn, Me.SelAll, Me.SelNon})
        Me.TooStr.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.TooStr.Location = New System.Drawing.Point(178, 19)
        Me.TooStr.Name = "TooStr"
        Me.TooStr.Padding = New System.Windows.Forms.Padding(0, 30, 0, 0)
        Me.TooStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooStr.Size = New System.Drawing.Size(31, 135)
        '
        'MovUpp
        '
        Me.MovUpp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MovUpp.Image = Global.TorneTix.My.Resources.Resources.ROWMOVUPP_DK
        Me.MovUpp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MovUpp.Name = "MovUpp"
        Me.MovUpp.Size = New System.Drawing.Size(30, 20)
        Me.MovUpp.Tag = "ROWMOVUPP"
        Me.MovUpp.Text = "Move Up"
        '
        'MovDnn
        '
        Me.MovDnn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MovDnn.Image = Global.TorneTix.My.Resources.Resources.ROWMOVDNN_DK
        Me.MovDnn.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MovDnn.Name = "MovDnn"
        Me.MovDnn.Size = New System.Drawing.Size(30, 20)
        Me.MovDnn.Tag = "ROWMOVDNN"
        Me.MovDnn.Text = "Move Down"
        '
        'SelAll
        '
        Me.SelAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.SelAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(30, 20)
        Me.SelAll.Tag = "CHECK1"
        Me.SelAll.Text = "Check All"
        '
        'SelNon
        '
        Me.SelNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.SelNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(23, 20)
        Me.SelNon.Tag = "CHECK0"
        Me.SelNon.Text = "Clear All"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(73, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(64, 26)
        Me.Cancel.Text = "Cancel"
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(64, 26)
        Me.Accept.Text = "OK"
        '
        'Help
        '
        Me.Help.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Help.Location = New System.Drawing.Point(143, 3)
        Me.Help.Name = "Help"
        Me.Help.Size = New System.Drawing.Size(66, 26)
        Me.Help.Text = "Help ..."
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.ButtonLayout, 0, 3)
        Me.FrmLyo.Controls.Add(Me.Frame2, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PlnFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.FndFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(218, 355)
        '
        'ButtonLayout
        '
        Me.ButtonLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.ButtonLayout.ColumnCount = 3
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.ButtonLayout.Controls.Add(Me.Accept, 0, 0)
        Me.ButtonLayout.Controls.Add(Me.Cancel, 1, 0)
        Me.ButtonLayout.Controls.Add(Me.Help, 2, 0)
        Me.ButtonLayout.Location = New System.Drawing.Point(3, 320)
        Me.ButtonLayout.Name = "ButtonLayout"
        Me.ButtonLayout.RowCount = 1
        Me.ButtonLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ButtonLayout.Size = New System.Drawing.Size(212, 32)
        '
        'FndFrm
        '
        Me.FndFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FndFrm.AutoSize = True
        Me.FndFrm.Controls.Add(Me.FndLyo)
        Me.FndFrm.Location = New System.Drawing.Point(3, 55)
        Me.FndFrm.Name = "FndFrm"
        Me.FndFrm.Size = New System.Drawing.Size(212, 96)
        Me.FndFrm.Text = "Find Contained"
        '
        'FndLyo
        '
        Me.FndLyo.AutoSize = True
        Me.FndLyo.ColumnCount = 1
        Me.FndLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FndLyo.Controls.Add(Me.OptSlp, 0, 2)
        Me.FndLyo.Controls.Add(Me.OptAtt, 0, 0)
        Me.FndLyo.Controls.Add(Me.OptSta, 0, 2)
        Me.FndLyo.Controls.Add(Me.OptLay, 0, 1)
        Me.FndLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FndLyo.Location = New System.Drawing.Point(3, 16)
        Me.FndLyo.Name = "FndLyo"
        Me.FndLyo.RowCount = 3
        Me.FndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FndLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FndLyo.Size = New System.Drawing.Size(206, 77)
        '
        'OptSlp
        '
        Me.OptSlp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptSlp.AutoSize = True
        Me.OptSlp.Location = New System.Drawing.Point(3, 39)
        Me.OptSlp.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OptSlp.Name = "OptSlp"
        Me.OptSlp.Size = New System.Drawing.Size(86, 17)
        Me.OptSlp.Text = "Slope Labels"
        '
        'OptAtt
        '
        Me.OptAtt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptAtt.AutoSize = True
        Me.OptAtt.Checked = True
        Me.OptAtt.Location = New System.Drawing.Point(3, 1)
        Me.OptAtt.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OptAtt.Name = "OptAtt"
        Me.OptAtt.Size = New System.Drawing.Size(117, 17)
        Me.OptAtt.Text = "Blocks w/Attributes"
        '
        'OptSta
        '
        Me.OptSta.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptSta.AutoSize = True
        Me.OptSta.Location = New System.Drawing.Point(3, 58)
        Me.OptSta.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OptSta.Name = "OptSta"
        Me.OptSta.Size = New System.Drawing.Size(89, 17)
        Me.OptSta.Text = "Stacked Text"
        '
        'OptLay
        '
        Me.OptLay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.OptLay.AutoSize = True
        Me.OptLay.Location = New System.Drawing.Point(3, 20)
        Me.OptLay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.OptLay.Name = "OptLay"
        Me.OptLay.Size = New System.Drawing.Size(87, 17)
        Me.OptLay.Text = "Layered Text"
        '
        'EntDataCont
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(224, 361)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(240, 400)
        Me.Name = "EntDataCont"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Entity Data Contained"
        Me.PlnFrm.ResumeLayout(False)
        Me.PlnFrm.PerformLayout()
        Me.PlnLyo.ResumeLayout(False)
        Me.PlnLyo.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.TooStr.ResumeLayout(False)
        Me.TooStr.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ButtonLayout.ResumeLayout(False)
        Me.FndFrm.ResumeLayout(False)
        Me.FndFrm.PerformLayout()
        Me.FndLyo.ResumeLayout(False)
        Me.FndLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ObjSel As System.Windows.Forms.Button
    Public WithEvents PlnFrm As System.Windows.Forms.GroupBox
    Public WithEvents ObjRes As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents TblNam As System.Windows.Forms.ComboBox
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Help As System.Windows.Forms.Button
    Friend WithEvents FldLst As System.Windows.Forms.CheckedListBox
    Friend WithEvents TooStr As System.Windows.Forms.ToolStrip
    Friend WithEvents MovUpp As System.Windows.Forms.ToolStripButton
    Friend WithEvents MovDnn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents SelNon As System.Windows.Forms.ToolStripButton
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FndFrm As System.Windows.Forms.GroupBox
    Friend WithEvents OptAtt As System.Windows.Forms.RadioButton
    Friend WithEvents OptSta As System.Windows.Forms.RadioButton
    Friend WithEvents OptLay As System.Windows.Forms.RadioButton
    Friend WithEvents PlnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FndLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OptSlp As System.Windows.Forms.RadioButton

End Class
