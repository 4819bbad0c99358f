<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurGradePath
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
        Accept = New System.Windows.Forms.Button()
        Cancel = New System.Windows.Forms.Button()
        PrmFrm = New System.Windows.Forms.GroupBox()
        PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        TinLbl = New System.Windows.Forms.Label()
        PanSwp = New System.Windows.Forms.CheckBox()
        SurLbl = New System.Windows.Forms.Label()
        SurNam = New System.Windows.Forms.ComboBox()
        Label18 = New System.Windows.Forms.Label()
        PerLbl = New System.Windows.Forms.Label()
        PerGrd = New System.Windows.Forms.NumericUpDown()
        PrcLab = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        SurTyp = New System.Windows.Forms.Label()
        MaxLbl = New System.Windows.Forms.Label()
        MaxVal = New System.Windows.Forms.NumericUpDown()
        Label2 = New System.Windows.Forms.Label()
        MthPol = New System.Windows.Forms.RadioButton()
        HorLbl = New System.Windows.Forms.Label()
        HorVal = New System.Windows.Forms.NumericUpDown()
        HorPik = New System.Windows.Forms.Button()
        PolLbl = New System.Windows.Forms.Label()
        TolVal = New System.Windows.Forms.NumericUpDown()
        TolPer = New System.Windows.Forms.Label()
        MthTin = New System.Windows.Forms.RadioButton()
        TinDec = New System.Windows.Forms.ComboBox()
        ShoHlp = New System.Windows.Forms.Button()
        FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        PrmFrm.SuspendLayout()
        PrmLyo.SuspendLayout()
        FrmLyo.SuspendLayout()
        BtnLyo.SuspendLayout()
        SuspendLayout()
        ' 
        ' Accept
        ' 
        Accept.AutoSize = True
        Accept.Location = New System.Drawing.Point(3, 3)
        Accept.Name = "Accept"
        Accept.Size = New System.Drawing.Size(63, 26)
        Accept.Text = "OK"
        ' 
        ' Cancel
        ' 
        Cancel.AutoSize = True
        Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel.Location = New System.Drawing.Point(74, 3)
        Cancel.Name = "Cancel"
        Cancel.Size = New System.Drawing.Size(63, 26)
        Cancel.Text = "Cancel"
        ' 
        ' PrmFrm
        ' 
        PrmFrm.AutoSize = True
        PrmFrm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        PrmFrm.Controls.Add(PrmLyo)
        PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        PrmFrm.Location = New System.Drawing.Point(3, 3)
        PrmFrm.Name = "PrmFrm"
        PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        PrmFrm.Size = New System.Drawing.Size(241, 276)
        PrmFrm.Text = "Parameters"
        ' 
        ' PrmLyo
        ' 
        PrmLyo.AutoSize = True
        PrmLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        PrmLyo.ColumnCount = 3
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        PrmLyo.Controls.Add(TinLbl, 0, 11)
        PrmLyo.Controls.Add(PanSwp, 1, 9)
        PrmLyo.Controls.Add(SurLbl, 0, 0)
        PrmLyo.Controls.Add(SurNam, 1, 0)
        PrmLyo.Controls.Add(Label18, 2, 2)
        PrmLyo.Controls.Add(PerLbl, 0, 2)
        PrmLyo.Controls.Add(PerGrd, 1, 2)
        PrmLyo.Controls.Add(PrcLab, 0, 5)
        PrmLyo.Controls.Add(Label1, 0, 1)
        PrmLyo.Controls.Add(SurTyp, 1, 1)
        PrmLyo.Controls.Add(MaxLbl, 0, 3)
        PrmLyo.Controls.Add(MaxVal, 1, 3)
        PrmLyo.Controls.Add(Label2, 0, 4)
        PrmLyo.Controls.Add(MthPol, 0, 6)
        PrmLyo.Controls.Add(HorLbl, 0, 7)
        PrmLyo.Controls.Add(HorVal, 1, 7)
        PrmLyo.Controls.Add(HorPik, 2, 7)
        PrmLyo.Controls.Add(PolLbl, 0, 8)
        PrmLyo.Controls.Add(TolVal, 1, 8)
        PrmLyo.Controls.Add(TolPer, 2, 8)
        PrmLyo.Controls.Add(MthTin, 0, 10)
        PrmLyo.Controls.Add(TinDec, 1, 11)
        PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        PrmLyo.Location = New System.Drawing.Point(3, 16)
        PrmLyo.Name = "PrmLyo"
        PrmLyo.RowCount = 13
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        PrmLyo.Size = New System.Drawing.Size(235, 254)
        ' 
        ' TinLbl
        ' 
        TinLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        TinLbl.AutoSize = True
        TinLbl.Location = New System.Drawing.Point(32, 250)
        TinLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        TinLbl.Name = "TinLbl"
        TinLbl.Size = New System.Drawing.Size(58, 13)
        TinLbl.Text = "Tolerance:"
        TinLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' PanSwp
        ' 
        PanSwp.AutoSize = True
        PrmLyo.SetColumnSpan(PanSwp, 2)
        PanSwp.Location = New System.Drawing.Point(93, 202)
        PanSwp.Name = "PanSwp"
        PanSwp.Size = New System.Drawing.Size(130, 18)
        PanSwp.Text = "Pan to Switch Points"
        ' 
        ' SurLbl
        ' 
        SurLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        SurLbl.AutoSize = True
        SurLbl.Location = New System.Drawing.Point(43, 7)
        SurLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        SurLbl.Name = "SurLbl"
        SurLbl.Size = New System.Drawing.Size(47, 13)
        SurLbl.Text = "Surface:"
        SurLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' SurNam
        ' 
        SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SurNam.BackColor = System.Drawing.SystemColors.Window
        SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        SurNam.Location = New System.Drawing.Point(93, 3)
        SurNam.Name = "SurNam"
        SurNam.Size = New System.Drawing.Size(113, 21)
        ' 
        ' Label18
        ' 
        Label18.Anchor = System.Windows.Forms.AnchorStyles.Left
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(212, 59)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(15, 13)
        Label18.Text = "%"
        Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' PerLbl
        ' 
        PerLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        PerLbl.AutoSize = True
        PerLbl.Location = New System.Drawing.Point(15, 59)
        PerLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        PerLbl.Name = "PerLbl"
        PerLbl.Size = New System.Drawing.Size(75, 13)
        PerLbl.Text = "Design Grade:"
        PerLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' PerGrd
        ' 
        PerGrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PerGrd.AutoSize = True
        PerGrd.DecimalPlaces = 2
        PerGrd.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        PerGrd.Location = New System.Drawing.Point(93, 56)
        PerGrd.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        PerGrd.Name = "PerGrd"
        PerGrd.Size = New System.Drawing.Size(113, 20)
        PerGrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        ' 
        ' PrcLab
        ' 
        PrcLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        PrcLab.AutoSize = True
        PrcLab.Location = New System.Drawing.Point(3, 111)
        PrcLab.Margin = New System.Windows.Forms.Padding(3, 0, 0, 3)
        PrcLab.Name = "PrcLab"
        PrcLab.Size = New System.Drawing.Size(87, 13)
        PrcLab.Text = "Process Method:"
        PrcLab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Label1
        ' 
        Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(16, 33)
        Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(74, 13)
        Label1.Text = "Surface Type:"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' SurTyp
        ' 
        SurTyp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SurTyp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SurTyp.Location = New System.Drawing.Point(93, 30)
        SurTyp.Margin = New System.Windows.Forms.Padding(3)
        SurTyp.Name = "SurTyp"
        SurTyp.Size = New System.Drawing.Size(113, 20)
        SurTyp.Text = "..."
        SurTyp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' MaxLbl
        ' 
        MaxLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        MaxLbl.AutoSize = True
        MaxLbl.Location = New System.Drawing.Point(15, 85)
        MaxLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        MaxLbl.Name = "MaxLbl"
        MaxLbl.Size = New System.Drawing.Size(75, 13)
        MaxLbl.Text = "Max Distance:"
        MaxLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' MaxVal
        ' 
        MaxVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        MaxVal.AutoSize = True
        MaxVal.DecimalPlaces = 2
        MaxVal.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        MaxVal.Location = New System.Drawing.Point(93, 82)
        MaxVal.Maximum = New Decimal(New Integer() {32000, 0, 0, 0})
        MaxVal.Name = "MaxVal"
        MaxVal.Size = New System.Drawing.Size(113, 20)
        MaxVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        MaxVal.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        ' 
        ' Label2
        ' 
        Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PrmLyo.SetColumnSpan(Label2, 3)
        Label2.Location = New System.Drawing.Point(3, 105)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(229, 6)
        ' 
        ' MthPol
        ' 
        MthPol.AutoSize = True
        PrmLyo.SetColumnSpan(MthPol, 2)
        MthPol.Location = New System.Drawing.Point(19, 128)
        MthPol.Margin = New System.Windows.Forms.Padding(19, 1, 3, 1)
        MthPol.Name = "MthPol"
        MthPol.Size = New System.Drawing.Size(101, 18)
        MthPol.Text = "Polar Sampling"
        ' 
        ' HorLbl
        ' 
        HorLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        HorLbl.AutoSize = True
        HorLbl.Location = New System.Drawing.Point(13, 153)
        HorLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        HorLbl.Name = "HorLbl"
        HorLbl.Size = New System.Drawing.Size(77, 13)
        HorLbl.Text = "Horz Distance:"
        HorLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' HorVal
        ' 
        HorVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HorVal.AutoSize = True
        HorVal.DecimalPlaces = 2
        HorVal.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        HorVal.Location = New System.Drawing.Point(93, 150)
        HorVal.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        HorVal.Minimum = New Decimal(New Integer() {10, 0, 0, 65536})
        HorVal.Name = "HorVal"
        HorVal.Size = New System.Drawing.Size(113, 20)
        HorVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        HorVal.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        ' 
        ' HorPik
        ' 
        HorPik.Location = New System.Drawing.Point(212, 150)
        HorPik.Name = "HorPik"
        HorPik.Size = New System.Drawing.Size(20, 20)
        HorPik.Text = "<"
        ' 
        ' PolLbl
        ' 
        PolLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        PolLbl.AutoSize = True
        PolLbl.Location = New System.Drawing.Point(32, 179)
        PolLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        PolLbl.Name = "PolLbl"
        PolLbl.Size = New System.Drawing.Size(58, 13)
        PolLbl.Text = "Tolerance:"
        PolLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' TolVal
        ' 
        TolVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TolVal.AutoSize = True
        TolVal.DecimalPlaces = 2
        TolVal.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        TolVal.Location = New System.Drawing.Point(93, 176)
        TolVal.Maximum = New Decimal(New Integer() {250, 0, 0, 65536})
        TolVal.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        TolVal.Name = "TolVal"
        TolVal.Size = New System.Drawing.Size(113, 20)
        TolVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        TolVal.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        ' 
        ' TolPer
        ' 
        TolPer.Anchor = System.Windows.Forms.AnchorStyles.Left
        TolPer.AutoSize = True
        TolPer.Location = New System.Drawing.Point(212, 179)
        TolPer.Name = "TolPer"
        TolPer.Size = New System.Drawing.Size(15, 13)
        TolPer.Text = "%"
        TolPer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' MthTin
        ' 
        MthTin.AutoSize = True
        PrmLyo.SetColumnSpan(MthTin, 2)
        MthTin.Location = New System.Drawing.Point(19, 224)
        MthTin.Margin = New System.Windows.Forms.Padding(19, 1, 3, 1)
        MthTin.Name = "MthTin"
        MthTin.Size = New System.Drawing.Size(105, 18)
        MthTin.Text = "TIN Edge Walk"
        ' 
        ' TinDec
        ' 
        TinDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TinDec.BackColor = System.Drawing.SystemColors.Window
        TinDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        TinDec.Items.AddRange(New Object() {"0.0", "0.00", "0.000", "0.0000", "0.00000", "0.000000", "0.0000000", "0.00000000"})
        TinDec.Location = New System.Drawing.Point(93, 246)
        TinDec.Name = "TinDec"
        TinDec.Size = New System.Drawing.Size(113, 21)
        ' 
        ' ShoHlp
        ' 
        ShoHlp.AutoSize = True
        ShoHlp.Location = New System.Drawing.Point(145, 3)
        ShoHlp.Name = "ShoHlp"
        ShoHlp.Size = New System.Drawing.Size(65, 26)
        ShoHlp.Text = "Help ..."
        ' 
        ' FrmLyo
        ' 
        FrmLyo.AutoSize = True
        FrmLyo.ColumnCount = 1
        FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F))
        FrmLyo.Controls.Add(PrmFrm, 0, 0)
        FrmLyo.Controls.Add(BtnLyo, 0, 1)
        FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        FrmLyo.Location = New System.Drawing.Point(3, 3)
        FrmLyo.Name = "FrmLyo"
        FrmLyo.RowCount = 2
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F))
        FrmLyo.Size = New System.Drawing.Size(247, 320)
        ' 
        ' BtnLyo
        ' 
        BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom
        BtnLyo.AutoSize = True
        BtnLyo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        BtnLyo.ColumnCount = 3
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333F))
        BtnLyo.Controls.Add(Accept, 0, 0)
        BtnLyo.Controls.Add(ShoHlp, 2, 0)
        BtnLyo.Controls.Add(Cancel, 1, 0)
        BtnLyo.Location = New System.Drawing.Point(17, 285)
        BtnLyo.Name = "BtnLyo"
        BtnLyo.RowCount = 1
        BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F))
        BtnLyo.Size = New System.Drawing.Size(213, 32)
        ' 
        ' SurGradePath
        ' 
        AcceptButton = Accept
        AutoSize = True
        CancelButton = Cancel
        ClientSize = New System.Drawing.Size(253, 326)
        Controls.Add(FrmLyo)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New System.Drawing.Size(265, 300)
        Name = "SurGradePath"
        Padding = New System.Windows.Forms.Padding(3)
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Grade Polyline"
        PrmFrm.ResumeLayout(False)
        PrmFrm.PerformLayout()
        PrmLyo.ResumeLayout(False)
        PrmLyo.PerformLayout()
        FrmLyo.ResumeLayout(False)
        FrmLyo.PerformLayout()
        BtnLyo.ResumeLayout(False)
        BtnLyo.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Public WithEvents SurNam As System.Windows.Forms.ComboBox
    Public WithEvents SurLbl As System.Windows.Forms.Label
    Public WithEvents HorLbl As System.Windows.Forms.Label
    Public WithEvents PerLbl As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents PolLbl As System.Windows.Forms.Label
    Public WithEvents TolPer As System.Windows.Forms.Label
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents PanSwp As CheckBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents BtnLyo As TableLayoutPanel
    Friend WithEvents PerGrd As NumericUpDown
    Friend WithEvents HorVal As NumericUpDown
    Friend WithEvents TolVal As NumericUpDown
    Public WithEvents MaxLbl As Label
    Friend WithEvents MaxVal As NumericUpDown
    Friend WithEvents HorPik As Button
    Public WithEvents PrcLab As Label
    Friend WithEvents MthTin As RadioButton
    Friend WithEvents MthPol As RadioButton
    Public WithEvents Label1 As Label
    Public WithEvents SurTyp As Label
    Friend WithEvents Label2 As Label
    Public WithEvents TinLbl As Label
    Public WithEvents TinDec As ComboBox
End Class
