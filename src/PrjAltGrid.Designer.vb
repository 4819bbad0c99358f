<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrjAltGrid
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
        Me.SysFrm = New System.Windows.Forms.GroupBox()
        Me.SysLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.SysLbl = New System.Windows.Forms.Label()
        Me.SysNam = New System.Windows.Forms.TextBox()
        Me.SysSel = New System.Windows.Forms.Button()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.SysDes = New System.Windows.Forms.Label()
        Me.WinFrm = New System.Windows.Forms.GroupBox()
        Me.WinLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.EasLbl = New System.Windows.Forms.Label()
        Me.NorLbl = New System.Windows.Forms.Label()
        Me.LowLbl = New System.Windows.Forms.Label()
        Me.LowEas = New System.Windows.Forms.TextBox()
        Me.LowNor = New System.Windows.Forms.TextBox()
        Me.CrdPik = New System.Windows.Forms.Button()
        Me.HghLbl = New System.Windows.Forms.Label()
        Me.HghEas = New System.Windows.Forms.TextBox()
        Me.HghNor = New System.Windows.Forms.TextBox()
        Me.GrdFrm = New System.Windows.Forms.GroupBox()
        Me.GrdLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.HorLbl = New System.Windows.Forms.Label()
        Me.HorInt = New System.Windows.Forms.TextBox()
        Me.VerLbl = New System.Windows.Forms.Label()
        Me.VerInt = New System.Windows.Forms.TextBox()
        Me.DecLbl = New System.Windows.Forms.Label()
        Me.DecFld = New System.Windows.Forms.NumericUpDown()
        Me.SetFrm = New System.Windows.Forms.GroupBox()
        Me.PrpGrd = New System.Windows.Forms.PropertyGrid()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.Accept = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.FrmLyo.SuspendLayout()
        Me.SysFrm.SuspendLayout()
        Me.SysLyo.SuspendLayout()
        Me.WinFrm.SuspendLayout()
        Me.WinLyo.SuspendLayout()
        Me.GrdFrm.SuspendLayout()
        Me.GrdLyo.SuspendLayout()
        CType(Me.DecFld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SetFrm.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrmLyo
        '
        Me.FrmLyo.Controls.Add(Me.SysFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.WinFrm, 0, 1)
        Me.FrmLyo.Controls.Add(Me.GrdFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.SetFrm, 0, 3)
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 4)
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.RowCount = 5
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'SysFrm
        '
        Me.SysFrm.Controls.Add(Me.SysLyo)
        Me.SysFrm.AutoSize = True
        Me.SysFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SysFrm.Text = "Alternate System"
        Me.SysFrm.Name = "SysFrm"
        '
        'SysLyo
        '
        Me.SysLyo.Controls.Add(Me.SysLbl, 0, 0)
        Me.SysLyo.Controls.Add(Me.SysNam, 1, 0)
        Me.SysLyo.Controls.Add(Me.SysSel, 2, 0)
        Me.SysLyo.Controls.Add(Me.DesLbl, 0, 1)
        Me.SysLyo.Controls.Add(Me.SysDes, 1, 1)
        Me.SysLyo.AutoSize = True
        Me.SysLyo.ColumnCount = 3
        Me.SysLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.SysLyo.RowCount = 2
        Me.SysLyo.Name = "SysLyo"
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SysLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SysLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.SysLyo.SetColumnSpan(Me.SysDes, 2)
        '
        'SysLbl
        '
        Me.SysLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.SysLbl.AutoSize = True
        Me.SysLbl.Text = "System:"
        Me.SysLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.SysLbl.Name = "SysLbl"
        '
        'SysNam
        '
        Me.SysNam.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysNam.Size = New System.Drawing.Size(120, 20)
        Me.SysNam.Text = ""
        Me.SysNam.Name = "SysNam"
        '
        'SysSel
        '
        Me.SysSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysSel.AutoSize = True
        Me.SysSel.Text = "..."
        Me.SysSel.Name = "SysSel"
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DesLbl.Name = "DesLbl"
        '
        'SysDes
        '
        Me.SysDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SysDes.AutoSize = True
        Me.SysDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SysDes.Name = "SysDes"
        '
        'WinFrm
        '
        Me.WinFrm.Controls.Add(Me.WinLyo)
        Me.WinFrm.AutoSize = True
        Me.WinFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WinFrm.Text = "Window (Drawing)"
        Me.WinFrm.Name = "WinFrm"
        '
        'WinLyo
        '
        Me.WinLyo.Controls.Add(Me.EasLbl, 1, 0)
        Me.WinLyo.Controls.Add(Me.NorLbl, 2, 0)
        Me.WinLyo.Controls.Add(Me.LowLbl, 0, 1)
        Me.WinLyo.Controls.Add(Me.LowEas, 1, 1)
        Me.WinLyo.Controls.Add(Me.LowNor, 2, 1)
        Me.WinLyo.Controls.Add(Me.CrdPik, 3, 1)
        Me.WinLyo.Controls.Add(Me.HghLbl, 0, 2)
        Me.WinLyo.Controls.Add(Me.HghEas, 1, 2)
        Me.WinLyo.Controls.Add(Me.HghNor, 2, 2)
        Me.WinLyo.AutoSize = True
        Me.WinLyo.ColumnCount = 4
        Me.WinLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.WinLyo.RowCount = 3
        Me.WinLyo.Name = "WinLyo"
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.WinLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.WinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.WinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.WinLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'EasLbl
        '
        Me.EasLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EasLbl.AutoSize = True
        Me.EasLbl.Text = "East (X)"
        Me.EasLbl.Name = "EasLbl"
        '
        'NorLbl
        '
        Me.NorLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NorLbl.AutoSize = True
        Me.NorLbl.Text = "North (Y)"
        Me.NorLbl.Name = "NorLbl"
        '
        'LowLbl
        '
        Me.LowLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LowLbl.AutoSize = True
        Me.LowLbl.Text = "Lower Left:"
        Me.LowLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LowLbl.Name = "LowLbl"
        '
        'LowEas
        '
        Me.LowEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowEas.Size = New System.Drawing.Size(90, 20)
        Me.LowEas.Text = ""
        Me.LowEas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LowEas.Name = "LowEas"
        '
        'LowNor
        '
        Me.LowNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LowNor.Size = New System.Drawing.Size(90, 20)
        Me.LowNor.Text = ""
        Me.LowNor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LowNor.Name = "LowNor"
        '
        'CrdPik
        '
        Me.CrdPik.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CrdPik.AutoSize = True
        Me.CrdPik.Text = "<"
        Me.CrdPik.Name = "CrdPik"
        '
        'HghLbl
        '
        Me.HghLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HghLbl.AutoSize = True
        Me.HghLbl.Text = "Upper Right:"
        Me.HghLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HghLbl.Name = "HghLbl"
        '
        'HghEas
        '
        Me.HghEas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghEas.Size = New System.Drawing.Size(90, 20)
        Me.HghEas.Text = ""
        Me.HghEas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HghEas.Name = "HghEas"
        '
        'HghNor
        '
        Me.HghNor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HghNor.Size = New System.Drawing.Size(90, 20)
        Me.HghNor.Text = ""
        Me.HghNor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HghNor.Name = "HghNor"
        '
        'GrdFrm
        '
        Me.GrdFrm.Controls.Add(Me.GrdLyo)
        Me.GrdFrm.AutoSize = True
        Me.GrdFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdFrm.Text = "Grid Interval (Alternate System)"
        Me.GrdFrm.Name = "GrdFrm"
        '
        'GrdLyo
        '
        Me.GrdLyo.Controls.Add(Me.HorLbl, 0, 0)
        Me.GrdLyo.Controls.Add(Me.HorInt, 1, 0)
        Me.GrdLyo.Controls.Add(Me.VerLbl, 0, 1)
        Me.GrdLyo.Controls.Add(Me.VerInt, 1, 1)
        Me.GrdLyo.Controls.Add(Me.DecLbl, 0, 2)
        Me.GrdLyo.Controls.Add(Me.DecFld, 1, 2)
        Me.GrdLyo.AutoSize = True
        Me.GrdLyo.ColumnCount = 2
        Me.GrdLyo.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrdLyo.RowCount = 3
        Me.GrdLyo.Name = "GrdLyo"
        Me.GrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.GrdLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.GrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.GrdLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        '
        'HorLbl
        '
        Me.HorLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HorLbl.AutoSize = True
        Me.HorLbl.Text = "East / Longitude:"
        Me.HorLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.HorLbl.Name = "HorLbl"
        '
        'HorInt
        '
        Me.HorInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorInt.Size = New System.Drawing.Size(100, 20)
        Me.HorInt.Text = "0.00"
        Me.HorInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HorInt.Name = "HorInt"
        '
        'VerLbl
        '
        Me.VerLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.VerLbl.AutoSize = True
        Me.VerLbl.Text = "North / Latitude:"
        Me.VerLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.VerLbl.Name = "VerLbl"
        '
        'VerInt
        '
        Me.VerInt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VerInt.Size = New System.Drawing.Size(100, 20)
        Me.VerInt.Text = "0.00"
        Me.VerInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.VerInt.Name = "VerInt"
        '
        'DecLbl
        '
        Me.DecLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DecLbl.AutoSize = True
        Me.DecLbl.Text = "Label Decimals:"
        Me.DecLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.DecLbl.Name = "DecLbl"
        '
        'DecFld
        '
        Me.DecFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DecFld.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.DecFld.Size = New System.Drawing.Size(60, 20)
        Me.DecFld.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DecFld.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.DecFld.Name = "DecFld"
        '
        'SetFrm
        '
        Me.SetFrm.Controls.Add(Me.PrpGrd)
        Me.SetFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetFrm.Text = "Settings"
        Me.SetFrm.Name = "SetFrm"
        '
        'PrpGrd
        '
        Me.PrpGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrpGrd.HelpVisible = True
        Me.PrpGrd.PropertySort = System.Windows.Forms.PropertySort.Alphabetical
        Me.PrpGrd.Size = New System.Drawing.Size(300, 200)
        Me.PrpGrd.ToolbarVisible = False
        Me.PrpGrd.Name = "PrpGrd"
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
        'PrjAltGrid
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(334, 571)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 520)
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "PrjAltGrid"
        Me.Text = "Alternate Coordinate Grid"
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.SysFrm.ResumeLayout(False)
        Me.SysFrm.PerformLayout()
        Me.SysLyo.ResumeLayout(False)
        Me.SysLyo.PerformLayout()
        Me.WinFrm.ResumeLayout(False)
        Me.WinFrm.PerformLayout()
        Me.WinLyo.ResumeLayout(False)
        Me.WinLyo.PerformLayout()
        Me.GrdFrm.ResumeLayout(False)
        Me.GrdFrm.PerformLayout()
        Me.GrdLyo.ResumeLayout(False)
        Me.GrdLyo.PerformLayout()
        CType(Me.DecFld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SetFrm.ResumeLayout(False)
        Me.SetFrm.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.BtnLyo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SysFrm As System.Windows.Forms.GroupBox
    Friend WithEvents SysLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SysLbl As System.Windows.Forms.Label
    Friend WithEvents SysNam As System.Windows.Forms.TextBox
    Friend WithEvents SysSel As System.Windows.Forms.Button
    Friend WithEvents DesLbl As System.Windows.Forms.Label
    Friend WithEvents SysDes As System.Windows.Forms.Label
    Friend WithEvents WinFrm As System.Windows.Forms.GroupBox
    Friend WithEvents WinLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents EasLbl As System.Windows.Forms.Label
    Friend WithEvents NorLbl As System.Windows.Forms.Label
    Friend WithEvents LowLbl As System.Windows.Forms.Label
    Friend WithEvents LowEas As System.Windows.Forms.TextBox
    Friend WithEvents LowNor As System.Windows.Forms.TextBox
    Friend WithEvents CrdPik As System.Windows.Forms.Button
    Friend WithEvents HghLbl As System.Windows.Forms.Label
    Friend WithEvents HghEas As System.Windows.Forms.TextBox
    Friend WithEvents HghNor As System.Windows.Forms.TextBox
    Friend WithEvents GrdFrm As System.Windows.Forms.GroupBox
    Friend WithEvents GrdLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HorLbl As System.Windows.Forms.Label
    Friend WithEvents HorInt As System.Windows.Forms.TextBox
    Friend WithEvents VerLbl As System.Windows.Forms.Label
    Friend WithEvents VerInt As System.Windows.Forms.TextBox
    Friend WithEvents DecLbl As System.Windows.Forms.Label
    Friend WithEvents DecFld As System.Windows.Forms.NumericUpDown
    Friend WithEvents SetFrm As System.Windows.Forms.GroupBox
    Friend WithEvents PrpGrd As System.Windows.Forms.PropertyGrid
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Accept As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents ShoHlp As System.Windows.Forms.Button
End Class
