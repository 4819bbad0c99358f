<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PntFileConvert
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Cancel = New System.Windows.Forms.Button
        Me.ExpFmt = New System.Windows.Forms.ComboBox
        Me.FmtFrm = New System.Windows.Forms.GroupBox
        Me.FmtLyo = New System.Windows.Forms.TableLayoutPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.PrcAdd = New System.Windows.Forms.Button
        Me.Accept = New System.Windows.Forms.Button
        Me.StaFrm = New System.Windows.Forms.GroupBox
        Me.StaLyo = New System.Windows.Forms.TableLayoutPanel
        Me.OvrPro = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.ProcessLayout = New System.Windows.Forms.TableLayoutPanel
        Me.PrcGrd = New System.Windows.Forms.DataGridView
        Me._File = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._Path = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PrcClear = New System.Windows.Forms.Button
        Me.ShoHlp = New System.Windows.Forms.Button
        Me.MainLayout = New System.Windows.Forms.TableLayoutPanel
        Me.BtnLyo = New System.Windows.Forms.TableLayoutPanel
        Me.FmtFrm.SuspendLayout()
        Me.FmtLyo.SuspendLayout()
        Me.StaFrm.SuspendLayout()
        Me.StaLyo.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.ProcessLayout.SuspendLayout()
        Me.MainLayout.SuspendLayout()
        Me.BtnLyo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(72, 0)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(66, 27)
        Me.Cancel.Text = "Cancel"
        '
        'ExpFmt
        '
        Me.ExpFmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpFmt.BackColor = System.Drawing.SystemColors.Window
        Me.ExpFmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ExpFmt.Location = New System.Drawing.Point(70, 3)
        Me.ExpFmt.Name = "ExpFmt"
        Me.ExpFmt.Size = New System.Drawing.Size(301, 21)
        '
        'FmtFrm
        '
        Me.FmtFrm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FmtFrm.AutoSize = True
        Me.FmtFrm.Controls.Add(Me.FmtLyo)
        Me.FmtFrm.Location = New System.Drawing.Point(3, 340)
        Me.FmtFrm.Name = "FmtFrm"
        Me.FmtFrm.Size = New System.Drawing.Size(380, 46)
        Me.FmtFrm.Text = "Format"
        '
        'FmtLyo
        '
        Me.FmtLyo.AutoSize = True
        Me.FmtLyo.ColumnCount = 2
        Me.FmtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.FmtLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FmtLyo.Controls.Add(Me.ExpFmt, 1, 0)
        Me.FmtLyo.Controls.Add(Me.Label6, 0, 0)
        Me.FmtLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FmtLyo.Location = New System.Drawing.Point(3, 16)
        Me.FmtLyo.Name = "FmtLyo"
        Me.FmtLyo.RowCount = 1
        Me.FmtLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FmtLyo.Size = New System.Drawing.Size(374, 27)
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.Text = "File Format:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrcAdd
        '
        Me.PrcAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrcAdd.Location = New System.Drawing.Point(3, 280)
        Me.PrcAdd.Name = "PrcAdd"
        Me.PrcAdd.Size = New System.Drawing.Size(178, 26)
        Me.PrcAdd.Text = "Add Files ..."
        '
        'Accept
        '
        Me.Accept.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Accept.Location = New System.Drawing.Point(2, 0)
        Me.Accept.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Accept.Name = "Accept"
        Me.Accept.Size = New System.Drawing.Size(66, 27)
        Me.Accept.Text = "OK"
        '
        'StaFrm
        '
        Me.StaFrm.AutoSize = True
        Me.StaFrm.Controls.Add(Me.StaLyo)
        Me.StaFrm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaFrm.Location = New System.Drawing.Point(3, 392)
        Me.StaFrm.Name = "StaFrm"
        Me.StaFrm.Size = New System.Drawing.Size(380, 42)
        Me.StaFrm.Text = "Status Display"
        '
        'StaLyo
        '
        Me.StaLyo.AutoSize = True
        Me.StaLyo.ColumnCount = 2
        Me.StaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.StaLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.StaLyo.Controls.Add(Me.OvrPro, 1, 0)
        Me.StaLyo.Controls.Add(Me.Label5, 0, 0)
        Me.StaLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StaLyo.Location = New System.Drawing.Point(3, 16)
        Me.StaLyo.Name = "StaLyo"
        Me.StaLyo.RowCount = 1
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.StaLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.StaLyo.Size = New System.Drawing.Size(374, 23)
        '
        'OvrPro
        '
        Me.OvrPro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OvrPro.Location = New System.Drawing.Point(53, 4)
        Me.OvrPro.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OvrPro.Name = "OvrPro"
        Me.OvrPro.Size = New System.Drawing.Size(318, 15)
        Me.OvrPro.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.Text = "Overall:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.ProcessLayout)
        Me.Frame3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Frame3.Location = New System.Drawing.Point(3, 3)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.Frame3.Size = New System.Drawing.Size(380, 331)
        Me.Frame3.Text = "Process Files"
        '
        'ProcessLayout
        '
        Me.ProcessLayout.ColumnCount = 2
        Me.ProcessLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ProcessLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.ProcessLayout.Controls.Add(Me.PrcGrd, 0, 0)
        Me.ProcessLayout.Controls.Add(Me.PrcAdd, 0, 1)
        Me.ProcessLayout.Controls.Add(Me.PrcClear, 1, 1)
        Me.ProcessLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProcessLayout.Location = New System.Drawing.Point(6, 16)
        Me.ProcessLayout.Name = "ProcessLayout"
        Me.ProcessLayout.RowCount = 2
        Me.ProcessLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ProcessLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.ProcessLayout.Size = New System.Drawing.Size(368, 309)
        '
        'PrcGrd
        '
        Me.PrcGrd.AllowUserToAddRows = False
        Me.PrcGrd.AllowUserToDeleteRows = False
        Me.PrcGrd.AllowUserToResizeRows = False
        Me.PrcGrd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PrcGrd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PrcGrd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PrcGrd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PrcGrd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me._File, Me._Path})
        Me.ProcessLayout.SetColumnSpan(Me.PrcGrd, 2)
        Me.PrcGrd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.PrcGrd.Location = New System.Drawing.Point(3, 3)
        Me.PrcGrd.MultiSelect = False
        Me.PrcGrd.Name = "PrcGrd"
        Me.PrcGrd.RowHeadersVisible = False
        Me.PrcGrd.RowTemplate.Height = 18
        Me.PrcGrd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PrcGrd.Size = New System.Drawing.Size(362, 271)
        '
        '_File
        '
        Me._File.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me._File.HeaderText = "File"
        Me._File.Name = "_File"
        Me._File.ReadOnly = True
        Me._File.Width = 48
        '
        '_Path
        '
        Me._Path.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me._Path.HeaderText = "Path"
        Me._Path.Name = "_Path"
        Me._Path.ReadOnly = True
        '
        'PrcClear
        '
        Me.PrcClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PrcClear.Location = New System.Drawing.Point(187, 280)
        Me.PrcClear.Name = "PrcClear"
        Me.PrcClear.Size = New System.Drawing.Size(178, 26)
        Me.PrcClear.Text = "Clear List"
        '
        'ShoHlp
        '
        Me.ShoHlp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ShoHlp.Location = New System.Drawing.Point(142, 0)
        Me.ShoHlp.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ShoHlp.Name = "ShoHlp"
        Me.ShoHlp.Size = New System.Drawing.Size(66, 27)
        Me.ShoHlp.Text = "Help ..."
        '
        'MainLayout
        '
        Me.MainLayout.ColumnCount = 1
        Me.MainLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.Controls.Add(Me.BtnLyo, 0, 3)
        Me.MainLayout.Controls.Add(Me.Frame3, 0, 0)
        Me.MainLayout.Controls.Add(Me.FmtFrm, 0, 1)
        Me.MainLayout.Controls.Add(Me.StaFrm, 0, 2)
        Me.MainLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayout.Location = New System.Drawing.Point(3, 0)
        Me.MainLayout.Name = "MainLayout"
        Me.MainLayout.RowCount = 4
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MainLayout.Size = New System.Drawing.Size(386, 470)
        '
        'BtnLyo
        '
        Me.BtnLyo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnLyo.AutoSize = True
        Me.BtnLyo.ColumnCount = 3
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.BtnLyo.Controls.Add(Me.Accept, 0, 0)
        Me.BtnLyo.Controls.Add(Me.Cancel, 1, 0)
        Me.BtnLyo.Controls.Add(Me.ShoHlp, 2, 0)
        Me.BtnLyo.Location = New System.Drawing.Point(88, 440)
        Me.BtnLyo.Name = "BtnLyo"
        Me.BtnLyo.RowCount = 1
        Me.BtnLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.BtnLyo.Size = New System.Drawing.Size(210, 27)
        '
        'PntFileConvert
        '
        Me.AcceptButton = Me.Accept
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(392, 473)
        Me.Controls.Add(Me.MainLayout)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 450)
        Me.Name = "PntFileConvert"
        Me.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Point File Convert"
        Me.FmtFrm.ResumeLayout(False)
        Me.FmtFrm.PerformLayout()
        Me.FmtLyo.ResumeLayout(False)
        Me.FmtLyo.PerformLayout()
        Me.StaFrm.ResumeLayout(False)
        Me.StaFrm.PerformLayout()
        Me.StaLyo.ResumeLayout(False)
        Me.StaLyo.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.ProcessLayout.ResumeLayout(False)
        Me.MainLayout.ResumeLayout(False)
        Me.MainLayout.PerformLayout()
        Me.BtnLyo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents ExpFmt As System.Windows.Forms.ComboBox
    Public WithEvents FmtFrm As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents PrcAdd As System.Windows.Forms.Button
    Public WithEvents Accept As System.Windows.Forms.Button
    Public WithEvents StaFrm As System.Windows.Forms.GroupBox
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents PrcClear As System.Windows.Forms.Button
    Public WithEvents ShoHlp As System.Windows.Forms.Button
    Friend WithEvents PrcGrd As System.Windows.Forms.DataGridView
    Friend WithEvents StaLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OvrPro As System.Windows.Forms.ProgressBar
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FmtLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProcessLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents MainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _File As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents _Path As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
