<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecReview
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecReview))
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.LftLyo = New System.Windows.Forms.TableLayoutPanel()
        Me.AliLst = New System.Windows.Forms.ComboBox()
        Me.SecLst = New System.Windows.Forms.ListBox()
        Me.ConMnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConNon = New System.Windows.Forms.ToolStripMenuItem()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.TooStr = New System.Windows.Forms.ToolStrip()
        Me.TbrExp = New System.Windows.Forms.ToolStripButton()
        Me.SepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.ZomFac = New System.Windows.Forms.ToolStripTextBox()
        Me.ZomGen = New System.Windows.Forms.ToolStripButton()
        Me.SepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.PrtDoc = New System.Drawing.Printing.PrintDocument()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.LftLyo.SuspendLayout()
        Me.ConMnu.SuspendLayout()
        Me.TooStr.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(0, 0)
        Me.SplCon.Margin = New System.Windows.Forms.Padding(0)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.LftLyo)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.PicBox)
        Me.SplCon.Panel2.Controls.Add(Me.TooStr)
        Me.SplCon.Size = New System.Drawing.Size(781, 398)
        Me.SplCon.SplitterDistance = 165
        '
        'LftLyo
        '
        Me.LftLyo.ColumnCount = 1
        Me.LftLyo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Controls.Add(Me.AliLst, 0, 0)
        Me.LftLyo.Controls.Add(Me.SecLst, 0, 1)
        Me.LftLyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LftLyo.Location = New System.Drawing.Point(0, 0)
        Me.LftLyo.Margin = New System.Windows.Forms.Padding(0)
        Me.LftLyo.Name = "LftLyo"
        Me.LftLyo.RowCount = 2
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.LftLyo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LftLyo.Size = New System.Drawing.Size(165, 398)
        '
        'AliLst
        '
        Me.AliLst.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AliLst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(3, 3)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(159, 21)
        Me.AliLst.Sorted = True
        '
        'SecLst
        '
        Me.SecLst.ContextMenuStrip = Me.ConMnu
        Me.SecLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecLst.FormattingEnabled = True
        Me.SecLst.Location = New System.Drawing.Point(3, 30)
        Me.SecLst.Name = "SecLst"
        Me.SecLst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SecLst.Size = New System.Drawing.Size(159, 365)
        '
        'ConMnu
        '
        Me.ConMnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConAll, Me.ConNon})
        Me.ConMnu.Name = "ConMnu"
        Me.ConMnu.Size = New System.Drawing.Size(123, 48)
        '
        'ConAll
        '
        Me.ConAll.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.ConAll.Name = "ConAll"
        Me.ConAll.Size = New System.Drawing.Size(122, 22)
        Me.ConAll.Text = "Select All"
        '
        'ConNon
        '
        Me.ConNon.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.ConNon.Name = "ConNon"
        Me.ConNon.Size = New System.Drawing.Size(122, 22)
        Me.ConNon.Text = "Clear All"
        '
        'PicBox
        '
        Me.PicBox.BackColor = System.Drawing.Color.White
        Me.PicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicBox.Location = New System.Drawing.Point(0, 29)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(612, 369)
        Me.PicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'TooStr
        '
        Me.TooStr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TooStr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrExp, Me.SepOne, Me.ZomFac, Me.ZomGen, Me.SepTwo, Me.TbrCpy, Me.TbrSav, Me.TbrHlp})
        Me.TooStr.Location = New System.Drawing.Point(0, 0)
        Me.TooStr.Name = "TooStr"
        Me.TooStr.Padding = New System.Windows.Forms.Padding(0, 2, 0, 4)
        Me.TooStr.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.TooStr.Size = New System.Drawing.Size(612, 29)
        '
        'TbrExp
        '
        Me.TbrExp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExp.Image = Global.TorneTix.My.Resources.Resources.EXPORT_DK
        Me.TbrExp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExp.Name = "TbrExp"
        Me.TbrExp.Size = New System.Drawing.Size(23, 20)
        Me.TbrExp.Tag = "EXPORT"
        Me.TbrExp.Text = "Export to DWG"
        '
        'SepOne
        '
        Me.SepOne.Name = "SepOne"
        Me.SepOne.Size = New System.Drawing.Size(6, 23)
        '
        'ZomFac
        '
        Me.ZomFac.Name = "ZomFac"
        Me.ZomFac.Size = New System.Drawing.Size(100, 23)
        '
        'ZomGen
        '
        Me.ZomGen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZomGen.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.ZomGen.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ZomGen.Name = "ZomGen"
        Me.ZomGen.Size = New System.Drawing.Size(23, 20)
        Me.ZomGen.Tag = "COG"
        Me.ZomGen.Text = "ReGenerate"
        '
        'SepTwo
        '
        Me.SepTwo.Name = "SepTwo"
        Me.SepTwo.Size = New System.Drawing.Size(6, 23)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 20)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 20)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save Image File"
        '
        'TbrHlp
        '
        Me.TbrHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 20)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Show Help"
        '
        'SecReview
        '
        Me.ClientSize = New System.Drawing.Size(784, 401)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SecReview"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Section Review"
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.LftLyo.ResumeLayout(False)
        Me.ConMnu.ResumeLayout(False)
        Me.TooStr.ResumeLayout(False)
        Me.TooStr.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplCon As System.Windows.Forms.SplitContainer
    Friend WithEvents TooStr As System.Windows.Forms.ToolStrip
    Friend WithEvents PicBox As System.Windows.Forms.PictureBox
    Friend WithEvents LftLyo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AliLst As System.Windows.Forms.ComboBox
    Friend WithEvents SecLst As System.Windows.Forms.ListBox
    Friend WithEvents TbrHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrExp As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrtDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents SepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZomFac As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ZomGen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConMnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConNon As System.Windows.Forms.ToolStripMenuItem
End Class
