<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SurContour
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
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SurLab = New System.Windows.Forms.Label()
        Me.SurNam = New System.Windows.Forms.ComboBox()
        Me.IntLbl = New System.Windows.Forms.Label()
        Me.IntVal = New System.Windows.Forms.TextBox()
        Me.MajLbl = New System.Windows.Forms.Label()
        Me.MajCnt = New System.Windows.Forms.NumericUpDown()
        Me.LowLbl = New System.Windows.Forms.Label()
        Me.LowElv = New System.Windows.Forms.TextBox()
        Me.HghLbl = New System.Windows.Forms.Label()
        Me.HghElv = New System.Windows.Forms.TextBox()
        Me.LayFrm = New System.Windows.Forms.GroupBox()
        Me.LayLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.MajLab = New System.Windows.Forms.Label()
        Me.MajLay = New System.Windows.Forms.TextBox()
        Me.MinLab = New System.Windows.Forms.Label()
        Me.MinLay = New System.Windows.Forms.TextBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        CType(Me.MajCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayFrm.SuspendLayout()
        Me.LayLyo.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.LayFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 2)
        Me.FrmLyo.AutoSize = True
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 3
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'PrmFrm
        '
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Text = "Parameters"
        Me.PrmFrm.Name = "PrmFrm"
        '
        'PrmLyo
        '
        Me.PrmLyo.Controls.Add(Me.SurLab, 0, 0)
        Me.PrmLyo.Controls.Add(Me.SurNam, 1, 0)
        Me.PrmLyo.Controls.Add(Me.IntLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.IntVal, 1, 1)
        Me.PrmLyo.Controls.Add(Me.MajLbl, 0, 2)
        Me.PrmLyo.Controls.Add(Me.MajCnt, 1, 2)
        Me.PrmLyo.Controls.Add(Me.LowLbl, 0, 3)
        Me.PrmLyo.Controls.Add(Me.LowElv, 1, 3)
        Me.PrmLyo.Controls.Add(Me.HghLbl, 0, 4)
        Me.PrmLyo.Controls.Add(Me.HghElv, 1, 4)
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 2
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrmLyo.RowCount = 5
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'SurLab
        '
        Me.SurLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SurLab.AutoSize = True
        Me.SurLab.Text = "Surface:"
        Me.SurLab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SurLab.Name = "SurLab"
        '
        'SurNam
        '
        Me.SurNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurNam.FormattingEnabled = True
        Me.SurNam.Size = New System.Drawing.Size(120, 21)
        Me.SurNam.Name = "SurNam"
        '
        'IntLbl
        '
        Me.IntLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.IntLbl.AutoSize = True
        Me.IntLbl.Text = "Interval:"
        Me.IntLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IntLbl.Name = "IntLbl"
        '
        'IntVal
        '
        Me.IntVal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntVal.Size = New System.Drawing.Size(100, 20)
        Me.IntVal.Text = "1.00"
        Me.IntVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.IntVal.Name = "IntVal"
        '
        'MajLbl
        '
        Me.MajLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MajLbl.AutoSize = True
        Me.MajLbl.Text = "Major Every:"
        Me.MajLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.MajLbl.Name = "MajLbl"
        '
        'MajCnt
        '
        Me.MajCnt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MajCnt.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.MajCnt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MajCnt.Size = New System.Drawing.Size(60, 20)
        Me.MajCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MajCnt.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.MajCnt.Name = "MajCnt"
        '
        'LowLbl
        '
        Me.LowLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LowLbl.AutoSize = True
        Me.LowLbl.Text = "Low Elevation:"
        Me.LowLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LowLbl.Name = "LowLbl"
        '
        'LowElv
        '
        Me.LowElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowElv.Size = New System.Drawing.Size(100, 20)
        Me.LowElv.Text = "0.00"
        Me.LowElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LowElv.Name = "LowElv"
        '
        'HghLbl
        '
        Me.HghLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HghLbl.AutoSize = True
        Me.HghLbl.Text = "High Elevation:"
        Me.HghLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HghLbl.Name = "HghLbl"
        '
        'HghElv
        '
        Me.HghElv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghElv.Size = New System.Drawing.Size(100, 20)
        Me.HghElv.Text = "0.00"
        Me.HghElv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HghElv.Name = "HghElv"
        '
        'LayFrm
        '
        Me.LayFrm.Controls.Add(Me.LayLyo)
        Me.LayFrm.AutoSize = True
        Me.LayFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayFrm.Text = "Layers"
        Me.LayFrm.Name = "LayFrm"
        '
        'LayLyo
        '
        Me.LayLyo.Controls.Add(Me.MajLab, 0, 0)
        Me.LayLyo.Controls.Add(Me.MajLay, 1, 0)
        Me.LayLyo.Controls.Add(Me.MinLab, 0, 1)
        Me.LayLyo.Controls.Add(Me.MinLay, 1, 1)
        Me.LayLyo.AutoSize = True
        Me.LayLyo.ColumnCount = 2
        Me.LayLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.LayLyo.RowCount = 2
        Me.LayLyo.Name = "LayLyo"
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.LayLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.LayLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'MajLab
        '
        Me.MajLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MajLab.AutoSize = True
        Me.MajLab.Text = "Major:"
        Me.MajLab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.MajLab.Name = "MajLab"
        '
        'MajLay
        '
        Me.MajLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MajLay.Size = New System.Drawing.Size(120, 20)
        Me.MajLay.Text = ""
        Me.MajLay.Name = "MajLay"
        '
        'MinLab
        '
        Me.MinLab.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.MinLab.AutoSize = True
        Me.MinLab.Text = "Minor:"
        Me.MinLab.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.MinLab.Name = "MinLab"
        '
        'MinLay
        '
        Me.MinLay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MinLay.Size = New System.Drawing.Size(120, 20)
        Me.MinLay.Text = ""
        Me.MinLay.Name = "MinLay"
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
        'SurContour
        '
        Me.AcceptButton = Me.Accept
        Me.AutoSize = True
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(230, 260)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(240, 290)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "SurContour"
        Me.Text = "Generate Contours"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        CType(Me.MajCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayFrm.ResumeLayout(False)
        Me.LayFrm.PerformLayout()
        Me.LayLyo.ResumeLayout(False)
        Me.LayLyo.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SurLab As System.Windows.Forms.Label
    Friend WithEvents SurNam As System.Windows.Forms.ComboBox
    Friend WithEvents IntLbl As System.Windows.Forms.Label
    Friend WithEvents IntVal As System.Windows.Forms.TextBox
    Friend WithEvents MajLbl As System.Windows.Forms.Label
    Friend WithEvents MajCnt As System.Windows.Forms.NumericUpDown
    Friend WithEvents LowLbl As System.Windows.Forms.Label
    Friend WithEvents LowElv As System.Windows.Forms.TextBox
    Friend WithEvents HghLbl As System.Windows.Forms.Label
    Friend WithEvents HghElv As System.Windows.Forms.TextBox
    Friend WithEvents LayFrm As System.Windows.Forms.GroupBox
    Friend WithEvents LayLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MajLab As System.Windows.Forms.Label
    Friend WithEvents MajLay As System.Windows.Forms.TextBox
    Friend WithEvents MinLab As System.Windows.Forms.Label
    Friend WithEvents MinLay As System.Windows.Forms.TextBox
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
