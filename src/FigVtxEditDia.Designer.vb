<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FigVtxEditDia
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
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.VtxElv = New System.Windows.Forms.TextBox()
        Me.VtxNor = New System.Windows.Forms.TextBox()
        Me.VtxEas = New System.Windows.Forms.TextBox()
        Me.CrdFrm = New System.Windows.Forms.GroupBox()
        Me.CrdLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.CrdFrm.SuspendLayout()
        Me.CrdLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Accept
        '
        Me.Accept.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(69, 25)
        Me.Accept.Text = "OK"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(78, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(69, 25)
        Me.Cancel.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.Text = "Easting:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.Text = "Elevation:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VtxElv
        '
        Me.VtxElv.AcceptsReturn = True
        Me.VtxElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VtxElv.BackColor = System.Drawing.SystemColors.Window
        Me.VtxElv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VtxElv.Location = New System.Drawing.Point(63, 56)
        Me.VtxElv.MaxLength = 0
        Me.VtxElv.Name = "VtxElv"
        Me.VtxElv.Size = New System.Drawing.Size(150, 20)
        '
        'VtxNor
        '
        Me.VtxNor.AcceptsReturn = True
        Me.VtxNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VtxNor.BackColor = System.Drawing.SystemColors.Window
        Me.VtxNor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VtxNor.Location = New System.Drawing.Point(63, 3)
        Me.VtxNor.MaxLength = 0
        Me.VtxNor.Name = "VtxNor"
        Me.VtxNor.Size = New System.Drawing.Size(150, 20)
        '
        'VtxEas
        '
        Me.VtxEas.AcceptsReturn = True
        Me.VtxEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VtxEas.BackColor = System.Drawing.SystemColors.Window
        Me.VtxEas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VtxEas.Location = New System.Drawing.Point(63, 29)
        Me.VtxEas.MaxLength = 0
        Me.VtxEas.Name = "VtxEas"
        Me.VtxEas.Size = New System.Drawing.Size(150, 20)
        '
        'CrdFrm
        '
        Me.CrdFrm.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrdFrm.Controls.Add(Me.CrdLyo)
        Me.CrdFrm.Location = New System.Drawing.Point(6, 6)
        Me.CrdFrm.Name = "CrdFrm"
        Me.CrdFrm.Size = New System.Drawing.Size(222, 99)
        Me.CrdFrm.Text = "Coordinates"
        '
        'CrdLyo
        '
        Me.CrdLyo.ColumnCount = 2
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CrdLyo.Controls.Add(Me.VtxElv, 1, 2)
        Me.CrdLyo.Controls.Add(Me.Label1, 0, 0)
        Me.CrdLyo.Controls.Add(Me.VtxEas, 1, 1)
        Me.CrdLyo.Controls.Add(Me.VtxNor, 1, 0)
        Me.CrdLyo.Controls.Add(Me.Label2, 0, 1)
        Me.CrdLyo.Controls.Add(Me.Label3, 0, 2)
        Me.CrdLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrdLyo.Location = New System.Drawing.Point(3, 16)
        Me.CrdLyo.Name = "CrdLyo"
        Me.CrdLyo.RowCount = 3
        Me.CrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.CrdLyo.Size = New System.Drawing.Size(216, 80)
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.Text = "Northing:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnLyo.ColumnCount = 2
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(43, 111)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(150, 31)
        '
        'SupVtxEditDia
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(240, 146)
        Me.Controls.Add(Me.BtnLyo)
        Me.Controls.Add(Me.CrdFrm)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupVtxEditDia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vertex Edit"
        Me.CrdFrm.ResumeLayout(False)
        Me.CrdLyo.ResumeLayout(False)
        Me.CrdLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents VtxElv As System.Windows.Forms.TextBox
    Public WithEvents VtxNor As System.Windows.Forms.TextBox
    Public WithEvents VtxEas As System.Windows.Forms.TextBox
    Public WithEvents CrdFrm As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CrdLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
End Class
