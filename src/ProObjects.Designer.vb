<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProObjects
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
        Me.components = New System.ComponentModel.Container()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DrwPts = New System.Windows.Forms.CheckBox()
        Me.PikPts = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ProLay = New System.Windows.Forms.CheckedListBox()
        Me.SelMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelNon = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtHgt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VerInt = New System.Windows.Forms.TextBox()
        Me.HorInt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GrdLft = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrdRgt = New System.Windows.Forms.TextBox()
        Me.ElvMax = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ElvMin = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.VerScl = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GrdBot = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GrdTop = New System.Windows.Forms.TextBox()
        Me.PikObj = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IgnZer = New System.Windows.Forms.CheckBox()
        Me.ProNam = New System.Windows.Forms.TextBox()
        Me.GrdLay = New System.Windows.Forms.ComboBox()
        Me.TxtLay = New System.Windows.Forms.ComboBox()
        Me.FrmLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.SelMnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 1)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 0)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 2
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.FrmLyo.Size = New System.Drawing.Size(296, 422)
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
        Me.BtnLyo.Location = New System.Drawing.Point(16, 386)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(264, 33)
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
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(91, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(82, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(179, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(82, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 3)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.PrmFrm.Size = New System.Drawing.Size(290, 377)
        Me.PrmFrm.Text = "Parameters"
        '
        'PrmLyo
        '
        Me.PrmLyo.ColumnCount = 4
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PrmLyo.Controls.Add(Me.Label15, 0, 0)
        Me.PrmLyo.Controls.Add(Me.DrwPts, 1, 9)
        Me.PrmLyo.Controls.Add(Me.PikPts, 2, 2)
        Me.PrmLyo.Controls.Add(Me.Label14, 0, 1)
        Me.PrmLyo.Controls.Add(Me.ProLay, 1, 1)
        Me.PrmLyo.Controls.Add(Me.Label10, 0, 8)
        Me.PrmLyo.Controls.Add(Me.Label13, 0, 7)
        Me.PrmLyo.Controls.Add(Me.Label6, 2, 8)
        Me.PrmLyo.Controls.Add(Me.TxtHgt, 3, 8)
        Me.PrmLyo.Controls.Add(Me.Label4, 0, 4)
        Me.PrmLyo.Controls.Add(Me.VerInt, 1, 4)
        Me.PrmLyo.Controls.Add(Me.HorInt, 3, 4)
        Me.PrmLyo.Controls.Add(Me.Label2, 2, 4)
        Me.PrmLyo.Controls.Add(Me.Label3, 0, 6)
        Me.PrmLyo.Controls.Add(Me.GrdLft, 1, 6)
        Me.PrmLyo.Controls.Add(Me.Label5, 2, 6)
        Me.PrmLyo.Controls.Add(Me.GrdRgt, 3, 6)
        Me.PrmLyo.Controls.Add(Me.ElvMax, 3, 3)
        Me.PrmLyo.Controls.Add(Me.Label9, 2, 3)
        Me.PrmLyo.Controls.Add(Me.ElvMin, 1, 3)
        Me.PrmLyo.Controls.Add(Me.Label11, 0, 3)
        Me.PrmLyo.Controls.Add(Me.Label7, 2, 7)
        Me.PrmLyo.Controls.Add(Me.VerScl, 3, 7)
        Me.PrmLyo.Controls.Add(Me.Label8, 0, 5)
        Me.PrmLyo.Controls.Add(Me.GrdBot, 1, 5)
        Me.PrmLyo.Controls.Add(Me.Label12, 2, 5)
        Me.PrmLyo.Controls.Add(Me.GrdTop, 3, 5)
        Me.PrmLyo.Controls.Add(Me.PikObj, 1, 2)
        Me.PrmLyo.Controls.Add(Me.Label1, 0, 2)
        Me.PrmLyo.Controls.Add(Me.IgnZer, 1, 10)
        Me.PrmLyo.Controls.Add(Me.ProNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.GrdLay, 1, 7)
        Me.PrmLyo.Controls.Add(Me.TxtLay, 1, 8)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(3, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 11
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(281, 358)
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 6)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.Text = "Profile Name:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DrwPts
        '
        Me.DrwPts.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.DrwPts, 3)
        Me.DrwPts.Location = New System.Drawing.Point(85, 313)
        Me.DrwPts.Name = "DrwPts"
        Me.DrwPts.Size = New System.Drawing.Size(139, 18)
        Me.DrwPts.Text = "Draw Plan View Points"
        '
        'PikPts
        '
        Me.PikPts.Location = New System.Drawing.Point(147, 123)
        Me.PikPts.Name = "PikPts"
        Me.PikPts.Size = New System.Drawing.Size(55, 24)
        Me.PikPts.Text = "Points"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(3, 29)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 3, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 91)
        Me.Label14.Text = "Sample Layers:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProLay
        '
        Me.ProLay.BackColor = System.Drawing.SystemColors.Window
        Me.ProLay.CheckOnClick = True
        Me.PrmLyo.SetColumnSpan(Me.ProLay, 3)
        Me.ProLay.ContextMenuStrip = Me.SelMnu
        Me.ProLay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProLay.Location = New System.Drawing.Point(85, 29)
        Me.ProLay.Name = "ProLay"
        Me.ProLay.Size = New System.Drawing.Size(193, 88)
        Me.ProLay.Sorted = True
        '
        'SelMnu
        '
        Me.SelMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelAll, Me.SelNon})
        Me.SelMnu.Name = "LayMnu"
        Me.SelMnu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SelMnu.Size = New System.Drawing.Size(123, 48)
        '
        'SelAll
        '
        Me.SelAll.Name = "SelAll"
        Me.SelAll.Size = New System.Drawing.Size(122, 22)
        Me.SelAll.Text = "Select All"
        '
        'SelNon
        '
        Me.SelNon.Name = "SelNon"
        Me.SelNon.Size = New System.Drawing.Size(122, 22)
        Me.SelNon.Text = "Clear All"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 290)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.Text = "Text Layer:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 263)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.Text = "Grid Layer:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(154, 290)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.Text = "Text Height:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtHgt
        '
        Me.TxtHgt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtHgt.Location = New System.Drawing.Point(222, 286)
        Me.TxtHgt.Name = "TxtHgt"
        Me.TxtHgt.Size = New System.Drawing.Size(56, 20)
        Me.TxtHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 184)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.Text = "Vert Interval:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VerInt
        '
        Me.VerInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerInt.Location = New System.Drawing.Point(85, 181)
        Me.VerInt.Name = "VerInt"
        Me.VerInt.Size = New System.Drawing.Size(56, 20)
        Me.VerInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'HorInt
        '
        Me.HorInt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorInt.Location = New System.Drawing.Point(222, 181)
        Me.HorInt.Name = "HorInt"
        Me.HorInt.Size = New System.Drawing.Size(56, 20)
        Me.HorInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(149, 184)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.Text = "Horz Interval:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 236)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.Text = "Grid Left:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdLft
        '
        Me.GrdLft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLft.Location = New System.Drawing.Point(85, 233)
        Me.GrdLft.Name = "GrdLft"
        Me.GrdLft.Size = New System.Drawing.Size(56, 20)
        Me.GrdLft.Text = "0.00"
        Me.GrdLft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(162, 236)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.Text = "Grid Right:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdRgt
        '
        Me.GrdRgt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdRgt.Location = New System.Drawing.Point(222, 233)
        Me.GrdRgt.Name = "GrdRgt"
        Me.GrdRgt.Size = New System.Drawing.Size(56, 20)
        Me.GrdRgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ElvMax
        '
        Me.ElvMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElvMax.Location = New System.Drawing.Point(223, 154)
        Me.ElvMax.Margin = New System.Windows.Forms.Padding(4)
        Me.ElvMax.Name = "ElvMax"
        Me.ElvMax.Size = New System.Drawing.Size(54, 20)
        Me.ElvMax.Text = "0.00"
        Me.ElvMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(165, 157)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.Text = "Elev Max:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ElvMin
        '
        Me.ElvMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ElvMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElvMin.Location = New System.Drawing.Point(86, 154)
        Me.ElvMin.Margin = New System.Windows.Forms.Padding(4)
        Me.ElvMin.Name = "ElvMin"
        Me.ElvMin.Size = New System.Drawing.Size(54, 20)
        Me.ElvMin.Text = "0.00"
        Me.ElvMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(31, 157)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.Text = "Elev Min:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(147, 263)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.Text = "Exaggeration:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VerScl
        '
        Me.VerScl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerScl.Location = New System.Drawing.Point(222, 259)
        Me.VerScl.Name = "VerScl"
        Me.VerScl.Size = New System.Drawing.Size(56, 20)
        Me.VerScl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 210)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.Text = "Grid Bottom:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdBot
        '
        Me.GrdBot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdBot.Location = New System.Drawing.Point(85, 207)
        Me.GrdBot.Name = "GrdBot"
        Me.GrdBot.Size = New System.Drawing.Size(56, 20)
        Me.GrdBot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(168, 210)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.Text = "Grid Top:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdTop
        '
        Me.GrdTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdTop.Location = New System.Drawing.Point(222, 207)
        Me.GrdTop.Name = "GrdTop"
        Me.GrdTop.Size = New System.Drawing.Size(56, 20)
        Me.GrdTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PikObj
        '
        Me.PikObj.Location = New System.Drawing.Point(85, 123)
        Me.PikObj.Name = "PikObj"
        Me.PikObj.Size = New System.Drawing.Size(56, 24)
        Me.PikObj.Text = "Object"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.Text = "Path By:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IgnZer
        '
        Me.IgnZer.AutoSize = True
        Me.PrmLyo.SetColumnSpan(Me.IgnZer, 3)
        Me.IgnZer.Location = New System.Drawing.Point(85, 337)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(139, 18)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'ProNam
        '
        Me.ProNam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrmLyo.SetColumnSpan(Me.ProNam, 3)
        Me.ProNam.Location = New System.Drawing.Point(85, 3)
        Me.ProNam.Name = "ProNam"
        Me.ProNam.Size = New System.Drawing.Size(193, 20)
        '
        'GrdLay
        '
        Me.GrdLay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdLay.FormattingEnabled = True
        Me.GrdLay.Location = New System.Drawing.Point(85, 259)
        Me.GrdLay.Name = "GrdLay"
        Me.GrdLay.Size = New System.Drawing.Size(56, 21)
        '
        'TxtLay
        '
        Me.TxtLay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLay.FormattingEnabled = True
        Me.TxtLay.Location = New System.Drawing.Point(85, 286)
        Me.TxtLay.Name = "TxtLay"
        Me.TxtLay.Size = New System.Drawing.Size(56, 21)
        '
        'ProObjects
        '
        Me.AcceptButton = Me.Accept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(302, 425)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(310, 455)
        Me.Name = "ProObjects"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Objects Profile"
        Me.FrmLyo.ResumeLayout(False)
        Me.BtnLyo.ResumeLayout(False)
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.SelMnu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents VerInt As System.Windows.Forms.TextBox
    Friend WithEvents HorInt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GrdLft As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GrdRgt As System.Windows.Forms.TextBox
    Friend WithEvents ElvMax As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ElvMin As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents VerScl As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GrdBot As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GrdTop As System.Windows.Forms.TextBox
    Public WithEvents ProLay As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PikObj As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PikPts As System.Windows.Forms.Button
    Friend WithEvents SelMnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelNon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TxtHgt As System.Windows.Forms.TextBox
    Friend WithEvents IgnZer As System.Windows.Forms.CheckBox
    Friend WithEvents DrwPts As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ProNam As System.Windows.Forms.TextBox
    Friend WithEvents GrdLay As System.Windows.Forms.ComboBox
    Friend WithEvents TxtLay As System.Windows.Forms.ComboBox
End Class
