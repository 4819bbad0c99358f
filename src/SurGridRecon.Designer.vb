<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SurGridRecon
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
        Me.IgnZer = New System.Windows.Forms.CheckBox()
        Me.TarFrm = New System.Windows.Forms.GroupBox()
        Me.TarLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TarSel = New System.Windows.Forms.Button()
        Me.TarFil = New System.Windows.Forms.TextBox()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SrcFrm = New System.Windows.Forms.GroupBox()
        Me.SrcLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.ObjRes = New System.Windows.Forms.Label()
        Me.ObjSel = New System.Windows.Forms.Button()
        Me.ShoHlp = New System.Windows.Forms.Button()
        Me.Accept = New System.Windows.Forms.Button()
        Me.WidLbl = New System.Windows.Forms.Label()
        Me.PrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.NumRow = New System.Windows.Forms.Label()
        Me.NumCol = New System.Windows.Forms.Label()
        Me.DesLbl = New System.Windows.Forms.Label()
        Me.HgtLbl = New System.Windows.Forms.Label()
        Me.GrdDes = New System.Windows.Forms.TextBox()
        Me.ColLbl = New System.Windows.Forms.Label()
        Me.RowLbl = New System.Windows.Forms.Label()
        Me.CelPik = New System.Windows.Forms.Button()
        Me.CelWid = New System.Windows.Forms.TextBox()
        Me.CelHgt = New System.Windows.Forms.TextBox()
        Me.PrmFrm = New System.Windows.Forms.GroupBox()
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.FrmLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.TarFrm.SuspendLayout()
        Me.TarLyo.SuspendLayout()
        Me.SrcFrm.SuspendLayout()
        Me.SrcLyo.SuspendLayout()
        Me.PrmLyo.SuspendLayout()
        Me.PrmFrm.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.FrmLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'IgnZer
        '
        Me.IgnZer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.IgnZer.AutoSize = True
        Me.SrcLyo.SetColumnSpan(Me.IgnZer, 2)
        Me.IgnZer.Location = New System.Drawing.Point(3, 32)
        Me.IgnZer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.IgnZer.Name = "IgnZer"
        Me.IgnZer.Size = New System.Drawing.Size(133, 17)
        Me.IgnZer.Text = "Ignore Zero Elevations"
        '
        'TarFrm
        '
        Me.TarFrm.Controls.Add(Me.TarLyo)
        Me.TarFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarFrm.Location = New System.Drawing.Point(3, 189)
        Me.TarFrm.Name = "TarFrm"
        Me.TarFrm.Size = New System.Drawing.Size(297, 104)
        Me.TarFrm.Text = "Target File"
        '
        'TarLyo
        '
        Me.TarLyo.ColumnCount = 2
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TarLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TarLyo.Controls.Add(Me.TarSel, 1, 0)
        Me.TarLyo.Controls.Add(Me.TarFil, 0, 0)
        Me.TarLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarLyo.Location = New System.Drawing.Point(3, 16)
        Me.TarLyo.Name = "TarLyo"
        Me.TarLyo.RowCount = 1
        Me.TarLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TarLyo.Size = New System.Drawing.Size(291, 85)
        '
        'TarSel
        '
        Me.TarSel.Location = New System.Drawing.Point(264, 3)
        Me.TarSel.Name = "TarSel"
        Me.TarSel.Size = New System.Drawing.Size(24, 24)
        Me.TarSel.Text = "..."
        '
        'TarFil
        '
        Me.TarFil.AcceptsReturn = True
        Me.TarFil.BackColor = System.Drawing.SystemColors.Window
        Me.TarFil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TarFil.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TarFil.Location = New System.Drawing.Point(3, 3)
        Me.TarFil.MaxLength = 0
        Me.TarFil.Multiline = True
        Me.TarFil.Name = "TarFil"
        Me.TarFil.ReadOnly = True
        Me.TarFil.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TarFil.Size = New System.Drawing.Size(255, 79)
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel.Location = New System.Drawing.Point(74, 3)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(65, 24)
        Me.Cancel.Text = "Cancel"
        '
        'SrcFrm
        '
        Me.SrcFrm.AutoSize = True
        Me.SrcFrm.Controls.Add(Me.SrcLyo)
        Me.SrcFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcFrm.Location = New System.Drawing.Point(3, 3)
        Me.SrcFrm.Name = "SrcFrm"
        Me.SrcFrm.Size = New System.Drawing.Size(297, 70)
        Me.SrcFrm.Text = "Source Objects"
        '
        'SrcLyo
        '
        Me.SrcLyo.AutoSize = True
        Me.SrcLyo.ColumnCount = 2
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.SrcLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SrcLyo.Controls.Add(Me.IgnZer, 0, 1)
        Me.SrcLyo.Controls.Add(Me.ObjRes, 1, 0)
        Me.SrcLyo.Controls.Add(Me.ObjSel, 0, 0)
        Me.SrcLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SrcLyo.Location = New System.Drawing.Point(3, 16)
        Me.SrcLyo.Name = "SrcLyo"
        Me.SrcLyo.RowCount = 2
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.SrcLyo.Size = New System.Drawing.Size(291, 51)
        '
        'ObjRes
        '
        Me.ObjRes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ObjRes.AutoSize = True
        Me.ObjRes.Location = New System.Drawing.Point(75, 8)
        Me.ObjRes.Name = "ObjRes"
        Me.ObjRes.Size = New System.Drawing.Size(103, 13)
        Me.ObjRes.Text = "(0) Objects Selected"
        '
        'ObjSel
        '
        Me.ObjSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjSel.Location = New System.Drawing.Point(3, 3)
        Me.ObjSel.Name = "ObjSel"
        Me.ObjSel.Size = New System.Drawing.Size(66, 24)
        Me.ObjSel.Text = "< Select"
        '
        'ShoHlp
        '
        Me.ShoHlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShoHlp.Location = New System.Drawing.Point(145, 3)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(65, 24)
        Me.ShoHlp.Text = "Help ..."
        '
        'Accept
        '
        Me.Accept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Accept.Location = New System.Drawing.Point(3, 3)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(65, 24)
        Me.Accept.Text = "OK"
        '
        'WidLbl
        '
        Me.WidLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.WidLbl.AutoSize = True
        Me.WidLbl.Location = New System.Drawing.Point(8, 7)
        Me.WidLbl.Margin = New System.Windows.Forms.Padding(0)
        Me.WidLbl.Name = "WidLbl"
        Me.WidLbl.Size = New System.Drawing.Size(58, 13)
        Me.WidLbl.Text = "Cell Width:"
        Me.WidLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrmLyo
        '
        Me.PrmLyo.AutoSize = True
        Me.PrmLyo.ColumnCount = 5
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.PrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.PrmLyo.Controls.Add(Me.NumRow, 4, 1)
        Me.PrmLyo.Controls.Add(Me.NumCol, 4, 0)
        Me.PrmLyo.Controls.Add(Me.DesLbl, 0, 2)
        Me.PrmLyo.Controls.Add(Me.WidLbl, 0, 0)
        Me.PrmLyo.Controls.Add(Me.HgtLbl, 0, 1)
        Me.PrmLyo.Controls.Add(Me.GrdDes, 1, 2)
        Me.PrmLyo.Controls.Add(Me.ColLbl, 3, 0)
        Me.PrmLyo.Controls.Add(Me.RowLbl, 3, 1)
        Me.PrmLyo.Controls.Add(Me.CelPik, 2, 0)
        Me.PrmLyo.Controls.Add(Me.CelWid, 1, 0)
        Me.PrmLyo.Controls.Add(Me.CelHgt, 1, 1)
        Me.PrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmLyo.Location = New System.Drawing.Point(6, 16)
        Me.PrmLyo.Name = "PrmLyo"
        Me.PrmLyo.RowCount = 3
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.PrmLyo.Size = New System.Drawing.Size(285, 82)
        '
        'NumRow
        '
        Me.NumRow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumRow.Location = New System.Drawing.Point(241, 32)
        Me.NumRow.Margin = New System.Windows.Forms.Padding(4)
        Me.NumRow.Name = "NumRow"
        Me.NumRow.Size = New System.Drawing.Size(40, 20)
        Me.NumRow.Text = "0"
        Me.NumRow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NumCol
        '
        Me.NumCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumCol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumCol.Location = New System.Drawing.Point(241, 4)
        Me.NumCol.Margin = New System.Windows.Forms.Padding(4)
        Me.NumCol.Name = "NumCol"
        Me.NumCol.Size = New System.Drawing.Size(40, 20)
        Me.NumCol.Text = "0"
        Me.NumCol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DesLbl
        '
        Me.DesLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DesLbl.AutoSize = True
        Me.DesLbl.Location = New System.Drawing.Point(3, 62)
        Me.DesLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.DesLbl.Name = "DesLbl"
        Me.DesLbl.Size = New System.Drawing.Size(63, 13)
        Me.DesLbl.Text = "Description:"
        Me.DesLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HgtLbl
        '
        Me.HgtLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HgtLbl.AutoSize = True
        Me.HgtLbl.Location = New System.Drawing.Point(5, 35)
        Me.HgtLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.HgtLbl.Name = "HgtLbl"
        Me.HgtLbl.Size = New System.Drawing.Size(61, 13)
        Me.HgtLbl.Text = "Cell Height:"
        Me.HgtLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrdDes
        '
        Me.GrdDes.AcceptsReturn = True
        Me.GrdDes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdDes.BackColor = System.Drawing.SystemColors.Window
        Me.PrmLyo.SetColumnSpan(Me.GrdDes, 4)
        Me.GrdDes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GrdDes.Location = New System.Drawing.Point(69, 59)
        Me.GrdDes.MaxLength = 0
        Me.GrdDes.Name = "GrdDes"
        Me.GrdDes.Size = New System.Drawing.Size(213, 20)
        '
        'ColLbl
        '
        Me.ColLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ColLbl.AutoSize = True
        Me.ColLbl.Location = New System.Drawing.Point(187, 7)
        Me.ColLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.ColLbl.Name = "ColLbl"
        Me.ColLbl.Size = New System.Drawing.Size(50, 13)
        Me.ColLbl.Text = "Columns:"
        Me.ColLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RowLbl
        '
        Me.RowLbl.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.RowLbl.AutoSize = True
        Me.RowLbl.Location = New System.Drawing.Point(200, 35)
        Me.RowLbl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RowLbl.Name = "RowLbl"
        Me.RowLbl.Size = New System.Drawing.Size(37, 13)
        Me.RowLbl.Text = "Rows:"
        Me.RowLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CelPik
        '
        Me.CelPik.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CelPik.Enabled = False
        Me.CelPik.Location = New System.Drawing.Point(157, 16)
        Me.CelPik.Name = "CelPik"
        Me.PrmLyo.SetRowSpan(Me.CelPik, 2)
        Me.CelPik.Size = New System.Drawing.Size(24, 24)
        Me.CelPik.Text = "<"
        '
        'CelWid
        '
        Me.CelWid.AcceptsReturn = True
        Me.CelWid.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CelWid.BackColor = System.Drawing.SystemColors.Window
        Me.CelWid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CelWid.Location = New System.Drawing.Point(69, 4)
        Me.CelWid.MaxLength = 0
        Me.CelWid.Name = "CelWid"
        Me.CelWid.Size = New System.Drawing.Size(82, 20)
        Me.CelWid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CelHgt
        '
        Me.CelHgt.AcceptsReturn = True
        Me.CelHgt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CelHgt.BackColor = System.Drawing.SystemColors.Window
        Me.CelHgt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CelHgt.Location = New System.Drawing.Point(69, 32)
        Me.CelHgt.MaxLength = 0
        Me.CelHgt.Name = "CelHgt"
        Me.CelHgt.Size = New System.Drawing.Size(82, 20)
        Me.CelHgt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrmFrm
        '
        Me.PrmFrm.AutoSize = True
        Me.PrmFrm.Controls.Add(Me.PrmLyo)
        Me.PrmFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrmFrm.Location = New System.Drawing.Point(3, 79)
        Me.PrmFrm.Name = "PrmFrm"
        Me.PrmFrm.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.PrmFrm.Size = New System.Drawing.Size(297, 104)
        Me.PrmFrm.Text = "Parameters"
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(45, 298)
        Me.BtnLyo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(213, 30)
        '
        'FrmLyo
        '
        Me.FrmLyo.ColumnCount = 1
        Me.FrmLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.Controls.Add(Me.BtnLyo, 0, 3)
        Me.FrmLyo.Controls.Add(Me.SrcFrm, 0, 0)
        Me.FrmLyo.Controls.Add(Me.TarFrm, 0, 2)
        Me.FrmLyo.Controls.Add(Me.PrmFrm, 0, 1)
        Me.FrmLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmLyo.Location = New System.Drawing.Point(3, 3)
        Me.FrmLyo.Name = "FrmLyo"
        Me.FrmLyo.RowCount = 4
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FrmLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FrmLyo.Size = New System.Drawing.Size(303, 330)
        '
        'SurGridRecon
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(309, 336)
        Me.Controls.Add(Me.FrmLyo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SurGridRecon"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Surface Grid Reconstruct"
        Me.TarFrm.ResumeLayout(False)
        Me.TarLyo.ResumeLayout(False)
        Me.TarLyo.PerformLayout()
        Me.SrcFrm.ResumeLayout(False)
        Me.SrcFrm.PerformLayout()
        Me.SrcLyo.ResumeLayout(False)
        Me.SrcLyo.PerformLayout()
        Me.PrmLyo.ResumeLayout(False)
        Me.PrmLyo.PerformLayout()
        Me.PrmFrm.ResumeLayout(False)
        Me.PrmFrm.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.FrmLyo.ResumeLayout(False)
        Me.FrmLyo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents IgnZer As System.Windows.Forms.CheckBox
    Public WithEvents TarFrm As System.Windows.Forms.GroupBox
    Public WithEvents TarFil As System.Windows.Forms.TextBox
    Public WithEvents TarSel As System.Windows.Forms.Button
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents SrcFrm As System.Windows.Forms.GroupBox
    Friend WithEvents ObjRes As System.Windows.Forms.Label
    Public WithEvents ObjSel As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents WidLbl As System.Windows.Forms.Label
    Friend WithEvents PrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HgtLbl As System.Windows.Forms.Label
    Public WithEvents PrmFrm As System.Windows.Forms.GroupBox
    Friend WithEvents DesLbl As System.Windows.Forms.Label
    Public WithEvents GrdDes As System.Windows.Forms.TextBox
    Friend WithEvents ColLbl As System.Windows.Forms.Label
    Friend WithEvents NumRow As System.Windows.Forms.Label
    Friend WithEvents NumCol As System.Windows.Forms.Label
    Friend WithEvents RowLbl As System.Windows.Forms.Label
    Friend WithEvents CelPik As System.Windows.Forms.Button
    Friend WithEvents TarLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FrmLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SrcLyo As System.Windows.Forms.TableLayoutPanel
    Public WithEvents CelWid As System.Windows.Forms.TextBox
    Public WithEvents CelHgt As System.Windows.Forms.TextBox
End Class
