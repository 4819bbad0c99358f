<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CrvCalcDia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CrvCalcDia))
        Me.CrvVue = New System.Windows.Forms.PictureBox()
        Me.LabAng = New System.Windows.Forms.Label()
        Me.LabRad = New System.Windows.Forms.Label()
        Me.LabChd = New System.Windows.Forms.Label()
        Me.LabMid = New System.Windows.Forms.Label()
        Me.LabDel = New System.Windows.Forms.Label()
        Me.LabLen = New System.Windows.Forms.Label()
        Me.LabTan = New System.Windows.Forms.Label()
        Me.KnoFrm = New System.Windows.Forms.GroupBox()
        Me.KnoLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CmdLst = New System.Windows.Forms.ComboBox()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ArcLen = New System.Windows.Forms.TextBox()
        Me.DelAng = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DelDms = New System.Windows.Forms.TextBox()
        Me.CalVal = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.EntDms = New System.Windows.Forms.Button()
        Me.ChdLen = New System.Windows.Forms.TextBox()
        Me.ExtDis = New System.Windows.Forms.TextBox()
        Me.MidOrd = New System.Windows.Forms.TextBox()
        Me.RadDis = New System.Windows.Forms.TextBox()
        Me.TanDis = New System.Windows.Forms.TextBox()
        Me.BulFac = New System.Windows.Forms.TextBox()
        Me.SegAre = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DegCrv = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.SecAre = New System.Windows.Forms.TextBox()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CrvPan = New System.Windows.Forms.Panel()
        Me.KnoFrm.SuspendLayout()
        Me.KnoLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.CrvPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'CrvVue
        '
        Me.CrvVue.BackColor = System.Drawing.Color.White
        Me.CrvVue.BackgroundImage = CType(resources.GetObject("CrvVue.BackgroundImage"), System.Drawing.Image)
        Me.CrvVue.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CrvVue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CrvVue.InitialImage = CType(resources.GetObject("CrvVue.InitialImage"), System.Drawing.Image)
        Me.CrvVue.Location = New System.Drawing.Point(0, 0)
        Me.CrvVue.Name = "CrvVue"
        Me.CrvVue.Size = New System.Drawing.Size(456, 444)
        '
        'LabAng
        '
        Me.LabAng.BackColor = System.Drawing.Color.White
        Me.LabAng.ForeColor = System.Drawing.Color.Red
        Me.LabAng.Location = New System.Drawing.Point(187, 323)
        Me.LabAng.Name = "LabAng"
        Me.LabAng.Size = New System.Drawing.Size(90, 15)
        Me.LabAng.Text = "D="
        Me.LabAng.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabRad
        '
        Me.LabRad.BackColor = System.Drawing.Color.White
        Me.LabRad.ForeColor = System.Drawing.Color.Red
        Me.LabRad.Location = New System.Drawing.Point(319, 308)
        Me.LabRad.Name = "LabRad"
        Me.LabRad.Size = New System.Drawing.Size(90, 15)
        Me.LabRad.Text = "R="
        Me.LabRad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabChd
        '
        Me.LabChd.BackColor = System.Drawing.Color.White
        Me.LabChd.ForeColor = System.Drawing.Color.Red
        Me.LabChd.Location = New System.Drawing.Point(231, 185)
        Me.LabChd.Name = "LabChd"
        Me.LabChd.Size = New System.Drawing.Size(90, 15)
        Me.LabChd.Text = "C="
        Me.LabChd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabMid
        '
        Me.LabMid.BackColor = System.Drawing.Color.White
        Me.LabMid.ForeColor = System.Drawing.Color.Red
        Me.LabMid.Location = New System.Drawing.Point(187, 149)
        Me.LabMid.Name = "LabMid"
        Me.LabMid.Size = New System.Drawing.Size(90, 15)
        Me.LabMid.Text = "M="
        Me.LabMid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabDel
        '
        Me.LabDel.BackColor = System.Drawing.Color.White
        Me.LabDel.ForeColor = System.Drawing.Color.Red
        Me.LabDel.Location = New System.Drawing.Point(187, 76)
        Me.LabDel.Name = "LabDel"
        Me.LabDel.Size = New System.Drawing.Size(84, 15)
        Me.LabDel.Text = "D="
        Me.LabDel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabLen
        '
        Me.LabLen.BackColor = System.Drawing.Color.White
        Me.LabLen.ForeColor = System.Drawing.Color.Red
        Me.LabLen.Location = New System.Drawing.Point(231, 103)
        Me.LabLen.Name = "LabLen"
        Me.LabLen.Size = New System.Drawing.Size(70, 15)
        Me.LabLen.Text = "L="
        Me.LabLen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabTan
        '
        Me.LabTan.BackColor = System.Drawing.Color.White
        Me.LabTan.ForeColor = System.Drawing.Color.Red
        Me.LabTan.Location = New System.Drawing.Point(319, 96)
        Me.LabTan.Name = "LabTan"
        Me.LabTan.Size = New System.Drawing.Size(90, 15)
        Me.LabTan.Text = "T="
        Me.LabTan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'KnoFrm
        '
        Me.KnoFrm.Controls.Add(Me.KnoLyo)
        Me.KnoFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KnoFrm.Location = New System.Drawing.Point(468, 3)
        Me.KnoFrm.Name = "KnoFrm"
        Me.KnoFrm.Size = New System.Drawing.Size(263, 49)
        Me.KnoFrm.Text = "Known"
        '
        'KnoLyo
        '
        Me.KnoLyo.AutoSize = True
        Me.KnoLyo.ColumnCount = 2
        Me.KnoLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.KnoLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.KnoLyo.Controls.Add(Me.CmdLst, 0, 0)
        Me.KnoLyo.Controls.Add(Me.ShoHlp, 1, 0)
        Me.KnoLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KnoLyo.Location = New System.Drawing.Point(3, 16)
        Me.KnoLyo.Name = "KnoLyo"
        Me.KnoLyo.RowCount = 1
        Me.KnoLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.KnoLyo.Size = New System.Drawing.Size(257, 30)
        '
        'CmdLst
        '
        Me.CmdLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmdLst.FormattingEnabled = True
        Me.CmdLst.Location = New System.Drawing.Point(3, 4)
        Me.CmdLst.Name = "CmdLst"
        Me.CmdLst.Size = New System.Drawing.Size(218, 21)
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(227, 4)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(27, 21)
        Me.ShoHlp.Text = "?"
        '
        'PrmFrm
        '
        Me.PrmFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Location = New System.Drawing.Point(468, 58)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.FrmLyo.SetRowSpan(Me.PrmFrm, 2)
        Me.PrmFrm.Size = New System.Drawing.Size(263, 371)
        Me.PrmFrm.Text = "Field Values"
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 3
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 0)
        Me.PrmLyo.Controls.Add(Me.ArcLen, 1, 0)
        Me.PrmLyo.Controls.Add(Me.DelAng, 1, 1)
        Me.PrmLyo.Controls.Add(Me.Label2, 0, 1)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 2)
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 3)
        Me.PrmLyo.Controls.Add(Me.Label5, 0, 4)
        Me.PrmLyo.Controls.Add(Me.Label6, 0, 5)
        Me.PrmLyo.Controls.Add(Me.Label7, 0, 6)
        Me.PrmLyo.Controls.Add(Me.Label8, 0, 7)
        Me.PrmLyo.Controls.Add(Me.Label9, 0, 8)
        Me.PrmLyo.Controls.Add(Me.DelDms, 1, 2)
        Me.PrmLyo.Controls.Add(Me.CalVal, 1, 13)
        Me.PrmLyo.Controls.Add(Me.Label10, 0, 12)
        Me.PrmLyo.Controls.Add(Me.EntDms, 2, 1)
        Me.PrmLyo.Controls.Add(Me.ChdLen, 1, 3)
        Me.PrmLyo.Controls.Add(Me.ExtDis, 1, 4)
        Me.PrmLyo.Controls.Add(Me.MidOrd, 1, 5)
        Me.PrmLyo.Controls.Add(Me.RadDis, 1, 6)
        Me.PrmLyo.Controls.Add(Me.TanDis, 1, 7)
        Me.PrmLyo.Controls.Add(Me.BulFac, 1, 8)
        Me.PrmLyo.Controls.Add(Me.SegAre, 1, 12)
        Me.PrmLyo.Controls.Add(Me.Label11, 0, 10)
        Me.PrmLyo.Controls.Add(Me.DegCrv, 1, 10)
        Me.PrmLyo.Controls.Add(Me.Label12, 0, 11)
        Me.PrmLyo.Controls.Add(Me.SecAre, 1, 11)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 14
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(251, 349)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.Text = "Arc Length (L):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ArcLen
        '
        Me.ArcLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ArcLen.Location = New System.Drawing.Point(108, 3)
        Me.ArcLen.Name = "ArcLen"
        Me.ArcLen.Size = New System.Drawing.Size(110, 20)
        Me.ArcLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DelAng
        '
        Me.DelAng.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelAng.Location = New System.Drawing.Point(108, 29)
        Me.DelAng.Name = "DelAng"
        Me.DelAng.Size = New System.Drawing.Size(110, 20)
        Me.DelAng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.Text = "Delta Angle (D):"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 58)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.Text = "Delta DMS (D):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 84)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.Text = "Chord Length (C):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 110)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.Text = "External Dist (E):"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 136)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.Text = "Middle Ordinate (M):"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 162)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.Text = "Radius Dist (R):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 188)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.Text = "Tangent Dist (T):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 214)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.Text = "Bulge Factor (B):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DelDms
        '
        Me.DelDms.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DelDms.Location = New System.Drawing.Point(108, 55)
        Me.DelDms.Name = "DelDms"
        Me.DelDms.Size = New System.Drawing.Size(110, 20)
        Me.DelDms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CalVal
        '
        Me.CalVal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CalVal.Location = New System.Drawing.Point(108, 325)
        Me.CalVal.Name = "CalVal"
        Me.CalVal.Size = New System.Drawing.Size(110, 21)
        Me.CalVal.Text = "Calculate"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 302)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 13)
        Me.Label10.Text = "Segment Area:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EntDms
        '
        Me.EntDms.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EntDms.Location = New System.Drawing.Point(224, 29)
        Me.EntDms.Name = "EntDms"
        Me.EntDms.Size = New System.Drawing.Size(24, 20)
        Me.EntDms.Text = "..."
        '
        'ChdLen
        '
        Me.ChdLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChdLen.Location = New System.Drawing.Point(108, 81)
        Me.ChdLen.Name = "ChdLen"
        Me.ChdLen.Size = New System.Drawing.Size(110, 20)
        Me.ChdLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ExtDis
        '
        Me.ExtDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtDis.Location = New System.Drawing.Point(108, 107)
        Me.ExtDis.Name = "ExtDis"
        Me.ExtDis.Size = New System.Drawing.Size(110, 20)
        Me.ExtDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MidOrd
        '
        Me.MidOrd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MidOrd.Location = New System.Drawing.Point(108, 133)
        Me.MidOrd.Name = "MidOrd"
        Me.MidOrd.Size = New System.Drawing.Size(110, 20)
        Me.MidOrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadDis
        '
        Me.RadDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadDis.Location = New System.Drawing.Point(108, 159)
        Me.RadDis.Name = "RadDis"
        Me.RadDis.Size = New System.Drawing.Size(110, 20)
        Me.RadDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TanDis
        '
        Me.TanDis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TanDis.Location = New System.Drawing.Point(108, 185)
        Me.TanDis.Name = "TanDis"
        Me.TanDis.Size = New System.Drawing.Size(110, 20)
        Me.TanDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BulFac
        '
        Me.BulFac.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BulFac.Location = New System.Drawing.Point(108, 211)
        Me.BulFac.Name = "BulFac"
        Me.BulFac.Size = New System.Drawing.Size(110, 20)
        Me.BulFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SegAre
        '
        Me.SegAre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SegAre.BackColor = System.Drawing.SystemColors.Control
        Me.SegAre.Location = New System.Drawing.Point(108, 299)
        Me.SegAre.Name = "SegAre"
        Me.SegAre.ReadOnly = True
        Me.SegAre.Size = New System.Drawing.Size(110, 20)
        Me.SegAre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 250)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 13)
        Me.Label11.Text = "Degree of Curve:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DegCrv
        '
        Me.DegCrv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DegCrv.BackColor = System.Drawing.SystemColors.Control
        Me.DegCrv.Location = New System.Drawing.Point(108, 247)
        Me.DegCrv.Name = "DegCrv"
        Me.DegCrv.ReadOnly = True
        Me.DegCrv.Size = New System.Drawing.Size(110, 20)
        Me.DegCrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(36, 276)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 13)
        Me.Label12.Text = "Sector Area:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SecAre
        '
        Me.SecAre.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SecAre.BackColor = System.Drawing.SystemColors.Control
        Me.SecAre.Location = New System.Drawing.Point(108, 273)
        Me.SecAre.Name = "SecAre"
        Me.SecAre.ReadOnly = True
        Me.SecAre.Size = New System.Drawing.Size(110, 20)
        Me.SecAre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 2
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.CrvPan, 0, 0)
        Me.FrmLyo.Controls.Add(Me.KnoFrm, 1, 0)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 1, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(0, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 99.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(734, 461)
        '
        'CrvPan
        '
        Me.CrvPan.AutoSize = True
        Me.CrvPan.Controls.Add(Me.LabAng)
        Me.CrvPan.Controls.Add(Me.LabTan)
        Me.CrvPan.Controls.Add(Me.LabRad)
        Me.CrvPan.Controls.Add(Me.LabLen)
        Me.CrvPan.Controls.Add(Me.LabChd)
        Me.CrvPan.Controls.Add(Me.LabDel)
        Me.CrvPan.Controls.Add(Me.LabMid)
        Me.CrvPan.Controls.Add(Me.CrvVue)
        Me.CrvPan.Location = New System.Drawing.Point(3, 3)
        Me.CrvPan.Name = "CrvPan"
        Me.FrmLyo.SetRowSpan(Me.CrvPan, 2)
        Me.CrvPan.Size = New System.Drawing.Size(459, 447)
        '
        'CrvCalcDia
        '
        Me.ClientSize = New System.Drawing.Size(734, 461)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 500)
        Me.Name = "CrvCalcDia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Curve Calculator"
        Me.KnoFrm.ResumeLayout(False)
        Me.KnoFrm.PerformLayout()
        Me.KnoLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.CrvPan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CrvVue As PictureBox
    Friend WithEvents LabAng As Label
    Friend WithEvents LabRad As Label
    Friend WithEvents LabChd As Label
    Friend WithEvents LabMid As Label
    Friend WithEvents LabDel As Label
    Friend WithEvents LabLen As Label
    Friend WithEvents LabTan As Label
    Friend WithEvents KnoFrm As GroupBox
    Friend WithEvents CmdLst As ComboBox
    Friend WithEvents PrmFrm As GroupBox
    Friend WithEvents PrmLyo As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents ArcLen As TextBox
    Friend WithEvents DelAng As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents DelDms As TextBox
    Friend WithEvents CalVal As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents EntDms As Button
    Friend WithEvents ChdLen As TextBox
    Friend WithEvents ExtDis As TextBox
    Friend WithEvents MidOrd As TextBox
    Friend WithEvents RadDis As TextBox
    Friend WithEvents TanDis As TextBox
    Friend WithEvents BulFac As TextBox
    Friend WithEvents SegAre As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents DegCrv As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents SecAre As TextBox
    Friend WithEvents ShoHlp As Button
    Friend WithEvents KnoLyo As TableLayoutPanel
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents CrvPan As Panel
End Class
