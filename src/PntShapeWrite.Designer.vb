<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntShapeWrite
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.OutFil = New System.Windows.Forms.Label()
        Me.ShpSel = New System.Windows.Forms.Button()
        Me.ShpLab = New System.Windows.Forms.Label()
        Me.GrpLab = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FldGrd = New System.Windows.Forms.DataGridView()
        Me.FldInc = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FldHdr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldNam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FldTyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrpLst = New System.Windows.Forms.ComboBox()
        Me.DatStr = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrBro = New System.Windows.Forms.ToolStripButton()
        Me.TbrTbl = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.GrpTmp = New System.Windows.Forms.Button()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.SelAll = New System.Windows.Forms.ToolStripButton()
        Me.SelNon = New System.Windows.Forms.ToolStripButton()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.DatStr.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Size = New System.Drawing.Size(435, 416)
        Me.PrmFrm.Text = "Source"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.OutFil, 1, 2)
        Me.PrmLyo.Controls.Add(Me.ShpSel, 2, 2)
        Me.PrmLyo.Controls.Add(Me.ShpLab, 0, 2)
        Me.PrmLyo.Controls.Add(Me.GrpLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 1)
        Me.PrmLyo.Controls.Add(Me.FldGrd, 1, 1)
        Me.PrmLyo.Controls.Add(Me.GrpLst, 1, 0)
        Me.PrmLyo.Controls.Add(Me.DatStr, 2, 1)
        Me.PrmLyo.Controls.Add(Me.GrpTmp, 2, 0)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 3
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PrmLyo.Size = New System.Drawing.Size(429, 397)
        '
        'OutFil
        '
        Me.OutFil.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutFil.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OutFil.Location = New System.Drawing.Point(75, 373)
        Me.OutFil.Name = "OutFil"
        Me.OutFil.Size = New System.Drawing.Size(319, 21)
        Me.OutFil.Text = " "
        Me.OutFil.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShpSel
        '
        Me.ShpSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShpSel.Location = New System.Drawing.Point(400, 373)
        Me.ShpSel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShpSel.Name = "ShpSel"
        Me.ShpSel.Size = New System.Drawing.Size(26, 22)
        Me.ShpSel.Text = "..."
        '
        'ShpLab
        '
        Me.ShpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ShpLab.AutoSize = True
        Me.ShpLab.Location = New System.Drawing.Point(9, 377)
        Me.ShpLab.Name = "ShpLab"
        Me.ShpLab.Size = New System.Drawing.Size(60, 13)
        Me.ShpLab.Text = "Shape File:"
        Me.ShpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpLab
        '
        Me.GrpLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.GrpLab.AutoSize = True
        Me.GrpLab.Location = New System.Drawing.Point(3, 7)
        Me.GrpLab.Name = "GrpLab"
        Me.GrpLab.Size = New System.Drawing.Size(66, 13)
        Me.GrpLab.Text = "Point Group:"
        Me.GrpLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 33)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.Text = "Data Fields:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FldGrd
        '
        Me.FldGrd.AllowUserToAddRows = False
        Me.FldGrd.AllowUserToDeleteRows = False
        Me.FldGrd.AllowUserToResizeRows = False
        Me.FldGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FldGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FldGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FldGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FldInc, Me.FldHdr, Me.FldNam, Me.FldTyp})
        Me.FldGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FldGrd.Location = New System.Drawing.Point(75, 30)
        Me.FldGrd.MultiSelect = False
        Me.FldGrd.Name = "FldGrd"
        Me.FldGrd.RowHeadersVisible = False
        Me.FldGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FldGrd.Size = New System.Drawing.Size(319, 338)
        '
        'FldInc
        '
        Me.FldInc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FldInc.HeaderText = "*"
        Me.FldInc.Name = "FldInc"
        Me.FldInc.Width = 17
        '
        'FldHdr
        '
        Me.FldHdr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.FldHdr.DefaultCellStyle = DataGridViewCellStyle2
        Me.FldHdr.HeaderText = "Field"
        Me.FldHdr.Name = "FldHdr"
        Me.FldHdr.ReadOnly = True
        Me.FldHdr.Width = 54
        '
        'FldNam
        '
        Me.FldNam.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FldNam.DefaultCellStyle = DataGridViewCellStyle3
        Me.FldNam.HeaderText = "Name"
        Me.FldNam.Name = "FldNam"
        '
        'FldTyp
        '
        Me.FldTyp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.FldTyp.DefaultCellStyle = DataGridViewCellStyle4
        Me.FldTyp.HeaderText = "Type"
        Me.FldTyp.Name = "FldTyp"
        Me.FldTyp.ReadOnly = True
        Me.FldTyp.Width = 56
        '
        'GrpLst
        '
        Me.GrpLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GrpLst.FormattingEnabled = True
        Me.GrpLst.Location = New System.Drawing.Point(75, 3)
        Me.GrpLst.Name = "GrpLst"
        Me.GrpLst.Size = New System.Drawing.Size(319, 21)
        Me.GrpLst.Sorted = True
        '
        'DatStr
        '
        Me.DatStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.DatStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelAll, Me.SelNon, Me.SepOne, Me.TbrCpy, Me.TbrSav, Me.SepTwo, Me.TbrBro, Me.TbrTbl, Me.TbrExl, Me.TbrWrd})
        Me.DatStr.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.DatStr.Location = New System.Drawing.Point(397, 27)
        Me.DatStr.Name = "DatStr"
        Me.DatStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.DatStr.Size = New System.Drawing.Size(32, 217)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(30, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(30, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(30, 6)
        '
        'TbrBro
        '
        Me.TbrBro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrBro.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.TbrBro.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrBro.Name = "TbrBro"
        Me.TbrBro.Size = New System.Drawing.Size(30, 20)
        Me.TbrBro.Tag = "PRINT"
        Me.TbrBro.Text = "Display in Browser"
        '
        'TbrTbl
        '
        Me.TbrTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrTbl.Image = Global.TorneTix.My.Resources.Resources.CAD_DK
        Me.TbrTbl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrTbl.Name = "TbrTbl"
        Me.TbrTbl.Size = New System.Drawing.Size(30, 20)
        Me.TbrTbl.Tag = "CAD"
        Me.TbrTbl.Text = "Send to CAD"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(30, 20)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Send to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(30, 20)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Send to Word"
        '
        'GrpTmp
        '
        Me.GrpTmp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GrpTmp.Location = New System.Drawing.Point(400, 2)
        Me.GrpTmp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpTmp.Name = "GrpTmp"
        Me.GrpTmp.Size = New System.Drawing.Size(26, 23)
        Me.GrpTmp.Text = "<"
        '
        'FrmLyo
        '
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
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(441, 458)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(89, 425)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(263, 30)
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Enabled = False
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(81, 24)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(90, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 24)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(177, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(83, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(30, 6)
        '
        'SelAll
        '
        Me.SelAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelAll.Image = Global.TorneTix.My.Resources.Resources.CHECK1_DK
        Me.SelAll.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(30, 20)
        Me.SelAll.Tag = "CHECK1"
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelNon.Image = Global.TorneTix.My.Resources.Resources.CHECK0_DK
        Me.SelNon.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(30, 20)
        Me.SelNon.Tag = "CHECK0"
        Me.SelNon.Text = "Clear All"
        '
        'PntShapeWrite
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(447, 464)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "PntShapeWrite"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point Shape Write"
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.DatStr.ResumeLayout(False)
        Me.DatStr.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
	Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents FldGrd As System.Windows.Forms.DataGridView
	Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
	Public WithEvents Accept As System.Windows.Forms.Button
	Public WithEvents Cancel As System.Windows.Forms.Button
	Public WithEvents ShoHlp As System.Windows.Forms.Button
	Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
	Public WithEvents ShpLab As Label
	Public WithEvents ShpSel As Button
	Friend WithEvents OutFil As Label
	Public WithEvents GrpLab As Label
	Friend WithEvents GrpLst As ComboBox
	Public WithEvents Label6 As Label
	Friend WithEvents DatStr As System.Windows.Forms.ToolStrip
	Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
	Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents TbrBro As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrTbl As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
	Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
	Public WithEvents GrpTmp As Button
	Friend WithEvents FldInc As System.Windows.Forms.DataGridViewCheckBoxColumn
	Friend WithEvents FldHdr As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents FldNam As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents FldTyp As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents SelAll As System.Windows.Forms.ToolStripButton
	Friend WithEvents SelNon As System.Windows.Forms.ToolStripButton
End Class
