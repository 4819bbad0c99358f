<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntAddDialog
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
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.PntPik = New System.Windows.Forms.Button()
      Me.NxtNum = New System.Windows.Forms.Button()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.Frame1 = New System.Windows.Forms.GroupBox()
      Me.MainLayout = New System.Windows.Forms.TableLayoutPanel()
      Me.PntDes = New System.Windows.Forms.TextBox()
      Me.PntElv = New System.Windows.Forms.ComboBox()
      Me.PntNum = New System.Windows.Forms.TextBox()
      Me.PntGrp = New System.Windows.Forms.ComboBox()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.RetGrp = New System.Windows.Forms.CheckBox()
      Me.RetNor = New System.Windows.Forms.CheckBox()
      Me.RetEas = New System.Windows.Forms.CheckBox()
      Me.RetElv = New System.Windows.Forms.CheckBox()
      Me.RetDes = New System.Windows.Forms.CheckBox()
      Me.PntNor = New System.Windows.Forms.NumericUpDown()
      Me.PntEas = New System.Windows.Forms.NumericUpDown()
      Me.Process = New System.Windows.Forms.Button()
      Me.ShoHlp = New System.Windows.Forms.Button()
      Me.Frame1.SuspendLayout()
      Me.MainLayout.SuspendLayout()
      Me.SuspendLayout()
      '
      'Label1
      '
      Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(20, 50)
      Me.Label1.Margin = New System.Windows.Forms.Padding(0)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(47, 13)
      Me.Label1.Text = "Number:"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label2
      '
      Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(17, 76)
      Me.Label2.Margin = New System.Windows.Forms.Padding(0)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(50, 13)
      Me.Label2.Text = "Northing:"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label4
      '
      Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label4.AutoSize = True
      Me.Label4.Location = New System.Drawing.Point(13, 129)
      Me.Label4.Margin = New System.Windows.Forms.Padding(0)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(54, 13)
      Me.Label4.Text = "Elevation:"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label3
      '
      Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label3.AutoSize = True
      Me.Label3.Location = New System.Drawing.Point(22, 102)
      Me.Label3.Margin = New System.Windows.Forms.Padding(0)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(45, 13)
      Me.Label3.Text = "Easting:"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Label5
      '
      Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.Label5.AutoSize = True
      Me.Label5.Location = New System.Drawing.Point(4, 152)
      Me.Label5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(63, 13)
      Me.Label5.Text = "Description:"
      Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'PntPik
      '
      Me.PntPik.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntPik.Location = New System.Drawing.Point(233, 73)
      Me.PntPik.Name = "PntPik"
      Me.MainLayout.SetRowSpan(Me.PntPik, 2)
      Me.PntPik.Size = New System.Drawing.Size(21, 46)
      Me.PntPik.Text = "<"
      '
      'NxtNum
      '
      Me.NxtNum.Location = New System.Drawing.Point(233, 46)
      Me.NxtNum.Name = "NxtNum"
      Me.NxtNum.Size = New System.Drawing.Size(21, 21)
      Me.NxtNum.Text = "N"
      '
      'Label6
      '
      Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(1, 23)
      Me.Label6.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(66, 13)
      Me.Label6.Text = "Point Group:"
      Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      '
      'Frame1
      '
      Me.Frame1.Controls.Add(Me.MainLayout)
      Me.Frame1.Location = New System.Drawing.Point(6, 6)
      Me.Frame1.Name = "Frame1"
      Me.Frame1.Padding = New System.Windows.Forms.Padding(6)
      Me.Frame1.Size = New System.Drawing.Size(309, 242)
      Me.Frame1.Text = "Point Information"
      '
      'MainLayout
      '
      Me.MainLayout.ColumnCount = 4
      Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
      Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
      Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
      Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
      Me.MainLayout.Controls.Add(Me.Label6, 0, 1)
      Me.MainLayout.Controls.Add(Me.PntDes, 1, 6)
      Me.MainLayout.Controls.Add(Me.Label5, 0, 6)
      Me.MainLayout.Controls.Add(Me.PntElv, 1, 5)
      Me.MainLayout.Controls.Add(Me.PntPik, 2, 3)
      Me.MainLayout.Controls.Add(Me.Label4, 0, 5)
      Me.MainLayout.Controls.Add(Me.PntNum, 1, 2)
      Me.MainLayout.Controls.Add(Me.Label3, 0, 4)
      Me.MainLayout.Controls.Add(Me.PntGrp, 1, 1)
      Me.MainLayout.Controls.Add(Me.Label1, 0, 2)
      Me.MainLayout.Controls.Add(Me.NxtNum, 2, 2)
      Me.MainLayout.Controls.Add(Me.Label2, 0, 3)
      Me.MainLayout.Controls.Add(Me.Label7, 3, 0)
      Me.MainLayout.Controls.Add(Me.RetGrp, 3, 1)
      Me.MainLayout.Controls.Add(Me.RetNor, 3, 3)
      Me.MainLayout.Controls.Add(Me.RetEas, 3, 4)
      Me.MainLayout.Controls.Add(Me.RetElv, 3, 5)
      Me.MainLayout.Controls.Add(Me.RetDes, 3, 6)
      Me.MainLayout.Controls.Add(Me.PntNor, 1, 3)
      Me.MainLayout.Controls.Add(Me.PntEas, 1, 4)
      Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
      Me.MainLayout.Location = New System.Drawing.Point(6, 19)
      Me.MainLayout.Name = "MainLayout"
      Me.MainLayout.RowCount = 8
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
      Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
      Me.MainLayout.Size = New System.Drawing.Size(297, 217)
      '
      'PntDes
      '
      Me.PntDes.AcceptsReturn = True
      Me.PntDes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntDes.BackColor = System.Drawing.SystemColors.Window
      Me.MainLayout.SetColumnSpan(Me.PntDes, 2)
      Me.PntDes.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.PntDes.Location = New System.Drawing.Point(70, 152)
      Me.PntDes.MaxLength = 0
      Me.PntDes.Multiline = True
      Me.PntDes.Name = "PntDes"
      Me.PntDes.Size = New System.Drawing.Size(184, 60)
      '
      'PntElv
      '
      Me.PntElv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntElv.BackColor = System.Drawing.SystemColors.Window
      Me.PntElv.Location = New System.Drawing.Point(70, 125)
      Me.PntElv.Name = "PntElv"
      Me.PntElv.Size = New System.Drawing.Size(157, 21)
      '
      'PntNum
      '
      Me.PntNum.AcceptsReturn = True
      Me.PntNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntNum.BackColor = System.Drawing.SystemColors.Window
      Me.PntNum.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.PntNum.Location = New System.Drawing.Point(70, 46)
      Me.PntNum.MaxLength = 0
      Me.PntNum.Name = "PntNum"
      Me.PntNum.Size = New System.Drawing.Size(157, 20)
      Me.PntNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'PntGrp
      '
      Me.PntGrp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntGrp.BackColor = System.Drawing.SystemColors.Window
      Me.PntGrp.Location = New System.Drawing.Point(70, 19)
      Me.PntGrp.Name = "PntGrp"
      Me.PntGrp.Size = New System.Drawing.Size(157, 21)
      '
      'Label7
      '
      Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
      Me.Label7.Location = New System.Drawing.Point(257, 0)
      Me.Label7.Margin = New System.Windows.Forms.Padding(0)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(40, 16)
      Me.Label7.Text = "Retain"
      Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'RetGrp
      '
      Me.RetGrp.AutoSize = True
      Me.RetGrp.CheckAlign = System.Drawing.ContentAlignment.TopCenter
      Me.RetGrp.Dock = System.Windows.Forms.DockStyle.Fill
      Me.RetGrp.Location = New System.Drawing.Point(260, 19)
      Me.RetGrp.Name = "RetGrp"
      Me.RetGrp.Size = New System.Drawing.Size(34, 21)
      Me.RetGrp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'RetNor
      '
      Me.RetNor.AutoSize = True
      Me.RetNor.CheckAlign = System.Drawing.ContentAlignment.TopCenter
      Me.RetNor.Dock = System.Windows.Forms.DockStyle.Fill
      Me.RetNor.Location = New System.Drawing.Point(260, 73)
      Me.RetNor.Name = "RetNor"
      Me.RetNor.Size = New System.Drawing.Size(34, 20)
      Me.RetNor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'RetEas
      '
      Me.RetEas.AutoSize = True
      Me.RetEas.CheckAlign = System.Drawing.ContentAlignment.TopCenter
      Me.RetEas.Dock = System.Windows.Forms.DockStyle.Fill
      Me.RetEas.Location = New System.Drawing.Point(260, 99)
      Me.RetEas.Name = "RetEas"
      Me.RetEas.Size = New System.Drawing.Size(34, 20)
      Me.RetEas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'RetElv
      '
      Me.RetElv.AutoSize = True
      Me.RetElv.CheckAlign = System.Drawing.ContentAlignment.TopCenter
      Me.RetElv.Dock = System.Windows.Forms.DockStyle.Fill
      Me.RetElv.Location = New System.Drawing.Point(260, 125)
      Me.RetElv.Name = "RetElv"
      Me.RetElv.Size = New System.Drawing.Size(34, 21)
      Me.RetElv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'RetDes
      '
      Me.RetDes.AutoSize = True
      Me.RetDes.CheckAlign = System.Drawing.ContentAlignment.TopCenter
      Me.RetDes.Dock = System.Windows.Forms.DockStyle.Fill
      Me.RetDes.Location = New System.Drawing.Point(260, 152)
      Me.RetDes.Name = "RetDes"
      Me.RetDes.Size = New System.Drawing.Size(34, 60)
      Me.RetDes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'PntNor
      '
      Me.PntNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntNor.AutoSize = True
      Me.PntNor.DecimalPlaces = 4
      Me.PntNor.Location = New System.Drawing.Point(70, 73)
      Me.PntNor.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
      Me.PntNor.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
      Me.PntNor.Name = "PntNor"
      Me.PntNor.Size = New System.Drawing.Size(157, 20)
      Me.PntNor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'PntEas
      '
      Me.PntEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.PntEas.AutoSize = True
      Me.PntEas.DecimalPlaces = 4
      Me.PntEas.Location = New System.Drawing.Point(70, 99)
      Me.PntEas.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
      Me.PntEas.Minimum = New Decimal(New Integer() {999999999, 0, 0, -2147483648})
      Me.PntEas.Name = "PntEas"
      Me.PntEas.Size = New System.Drawing.Size(157, 20)
      Me.PntEas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'Process
      '
      Me.Process.Location = New System.Drawing.Point(79, 254)
      Me.Process.Name = "Process"
      Me.Process.Size = New System.Drawing.Size(79, 28)
      Me.Process.Text = "Create Point"
      '
      'ShoHlp
      '
      Me.ShoHlp.Location = New System.Drawing.Point(160, 254)
      Me.ShoHlp.Name = "ShoHlp"
      Me.ShoHlp.Size = New System.Drawing.Size(79, 28)
      Me.ShoHlp.Text = "Help"
      '
      'PntAddDialog
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(323, 288)
      Me.Controls.Add(Me.ShoHlp)
      Me.Controls.Add(Me.Frame1)
      Me.Controls.Add(Me.Process)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "PntAddDialog"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Point Place"
      Me.Frame1.ResumeLayout(False)
      Me.MainLayout.ResumeLayout(False)
      Me.MainLayout.PerformLayout()
      Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents PntPik As System.Windows.Forms.Button
    Public WithEvents NxtNum As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents PntNum As System.Windows.Forms.TextBox
    Public WithEvents PntDes As System.Windows.Forms.TextBox
    Public WithEvents PntGrp As System.Windows.Forms.ComboBox
    Public WithEvents PntElv As System.Windows.Forms.ComboBox
    Public WithEvents Process As System.Windows.Forms.Button
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RetGrp As System.Windows.Forms.CheckBox
    Friend WithEvents RetNor As System.Windows.Forms.CheckBox
    Friend WithEvents RetEas As System.Windows.Forms.CheckBox
    Friend WithEvents RetElv As System.Windows.Forms.CheckBox
    Friend WithEvents RetDes As System.Windows.Forms.CheckBox
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PntNor As System.Windows.Forms.NumericUpDown
    Friend WithEvents PntEas As System.Windows.Forms.NumericUpDown
End Class
