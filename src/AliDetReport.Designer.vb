<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AliDetReport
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
        Dim componentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AliDetReport))
        Me.RepBar = New System.Windows.Forms.ToolStrip()
        Me.TbrCpy = New System.Windows.Forms.ToolStripButton()
        Me.TbrSav = New System.Windows.Forms.ToolStripButton()
        Me.TbrPrt = New System.Windows.Forms.ToolStripButton()
        Me.TbrExl = New System.Windows.Forms.ToolStripButton()
        Me.TbrWrd = New System.Windows.Forms.ToolStripButton()
        Me.RepOne = New System.Windows.Forms.ToolStripSeparator()
        Me.HtmBdr = New System.Windows.Forms.ToolStripButton()
        Me.HtmFnt = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmSiz = New System.Windows.Forms.ToolStripComboBox()
        Me.HtmPad = New System.Windows.Forms.ToolStripComboBox()
        Me.RepTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.NumDec = New System.Windows.Forms.ToolStripComboBox()
        Me.UseCom = New System.Windows.Forms.ToolStripButton()
        Me.TbrHlp = New System.Windows.Forms.ToolStripButton()
        Me.WebPan = New System.Windows.Forms.Panel()
        Me.WebWin = New System.Windows.Forms.WebBrowser()
        Me.SplCon = New System.Windows.Forms.SplitContainer()
        Me.AliPan = New System.Windows.Forms.Panel()
        Me.AliLst = New System.Windows.Forms.ListBox()
        Me.AliBar = New System.Windows.Forms.ToolStrip()
        Me.AliPik = New System.Windows.Forms.ToolStripButton()
        Me.AliOne = New System.Windows.Forms.ToolStripSeparator()
        Me.IncPth = New System.Windows.Forms.ToolStripButton()
        Me.IncPts = New System.Windows.Forms.ToolStripButton()
        Me.IncLbl = New System.Windows.Forms.ToolStripLabel()
        Me.IncLim = New System.Windows.Forms.ToolStripTextBox()
        Me.AliTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.GenRep = New System.Windows.Forms.ToolStripButton()
        Me.RepBar.SuspendLayout()
        Me.WebPan.SuspendLayout()
        Me.SplCon.Panel1.SuspendLayout()
        Me.SplCon.Panel2.SuspendLayout()
        Me.SplCon.SuspendLayout()
        Me.AliPan.SuspendLayout()
        Me.AliBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepBar
        '
        Me.RepBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RepBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TbrCpy, Me.TbrSav, Me.TbrPrt, Me.TbrExl, Me.TbrWrd, Me.RepOne, Me.HtmBdr, Me.HtmFnt, Me.HtmSiz, Me.HtmPad, Me.RepTwo, Me.NumDec, Me.UseCom, Me.TbrHlp})
        Me.RepBar.Location = New System.Drawing.Point(0, 0)
        Me.RepBar.Name = "RepBar"
        Me.RepBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.RepBar.Size = New System.Drawing.Size(643, 25)
        '
        'TbrCpy
        '
        Me.TbrCpy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrCpy.Image = Global.TorneTix.My.Resources.Resources.COPY_DK
        Me.TbrCpy.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrCpy.Name = "TbrCpy"
        Me.TbrCpy.Size = New System.Drawing.Size(23, 22)
        Me.TbrCpy.Tag = "COPY"
        Me.TbrCpy.Text = "Copy to Clipboard"
        '
        'TbrSav
        '
        Me.TbrSav.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrSav.Image = Global.TorneTix.My.Resources.Resources.SAVE_DK
        Me.TbrSav.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrSav.Name = "TbrSav"
        Me.TbrSav.Size = New System.Drawing.Size(23, 22)
        Me.TbrSav.Tag = "SAVE"
        Me.TbrSav.Text = "Save to File"
        '
        'TbrPrt
        '
        Me.TbrPrt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrPrt.Image = Global.TorneTix.My.Resources.Resources.PRINT_DK
        Me.TbrPrt.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrPrt.Name = "TbrPrt"
        Me.TbrPrt.Size = New System.Drawing.Size(23, 22)
        Me.TbrPrt.Tag = "PRINT"
        Me.TbrPrt.Text = "Display in Browser"
        '
        'TbrExl
        '
        Me.TbrExl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrExl.Image = Global.TorneTix.My.Resources.Resources.EXCEL_DK
        Me.TbrExl.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrExl.Name = "TbrExl"
        Me.TbrExl.Size = New System.Drawing.Size(23, 22)
        Me.TbrExl.Tag = "EXCEL"
        Me.TbrExl.Text = "Export to Excel"
        '
        'TbrWrd
        '
        Me.TbrWrd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrWrd.Image = Global.TorneTix.My.Resources.Resources.WORD_DK
        Me.TbrWrd.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrWrd.Name = "TbrWrd"
        Me.TbrWrd.Size = New System.Drawing.Size(23, 22)
        Me.TbrWrd.Tag = "WORD"
        Me.TbrWrd.Text = "Export to Word"
        '
        'RepOne
        '
        Me.RepOne.Name = "RepOne"
        Me.RepOne.Size = New System.Drawing.Size(6, 25)
        '
        'HtmBdr
        '
        Me.HtmBdr.CheckOnClick = True
        Me.HtmBdr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HtmBdr.Image = Global.TorneTix.My.Resources.Resources.GRID_DK
        Me.HtmBdr.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HtmBdr.Name = "HtmBdr"
        Me.HtmBdr.Size = New System.Drawing.Size(23, 22)
        Me.HtmBdr.Tag = "GRID"
        Me.HtmBdr.Text = "Include Grid Lines"
        '
        'HtmFnt
        '
        Me.HtmFnt.AutoSize = False
        Me.HtmFnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmFnt.Name = "HtmFnt"
        Me.HtmFnt.Size = New System.Drawing.Size(165, 23)
        Me.HtmFnt.ToolTipText = "Font Name"
        '
        'HtmSiz
        '
        Me.HtmSiz.AutoSize = False
        Me.HtmSiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmSiz.Items.AddRange(New Object() {"1 (8 pt)", "2 (10 pt)", "3 (12 pt)", "4 (14 pt)", "5 (18 pt)", "6 (24 pt)", "7 (36 pt)"})
        Me.HtmSiz.Name = "HtmSiz"
        Me.HtmSiz.Size = New System.Drawing.Size(75, 23)
        Me.HtmSiz.ToolTipText = "Font Size"
        '
        'HtmPad
        '
        Me.HtmPad.AutoSize = False
        Me.HtmPad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HtmPad.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.HtmPad.Name = "HtmPad"
        Me.HtmPad.Size = New System.Drawing.Size(39, 23)
        Me.HtmPad.ToolTipText = "Cell Padding"
        '
        'RepTwo
        '
        Me.RepTwo.Name = "RepTwo"
        Me.RepTwo.Size = New System.Drawing.Size(6, 25)
        '
        'NumDec
        '
        Me.NumDec.AutoSize = False
        Me.NumDec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumDec.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.NumDec.Name = "NumDec"
        Me.NumDec.Size = New System.Drawing.Size(45, 23)
        Me.NumDec.ToolTipText = "Decimal Places"
        '
        'UseCom
        '
        Me.UseCom.Checked = True
        Me.UseCom.CheckOnClick = True
        Me.UseCom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseCom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.UseCom.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.UseCom.Name = "UseCom"
        Me.UseCom.Size = New System.Drawing.Size(23, 22)
        Me.UseCom.Text = ","
        Me.UseCom.ToolTipText = "Use Commas"
        '
        'TbrHlp
        '
        Me.TbrHlp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TbrHlp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TbrHlp.Image = Global.TorneTix.My.Resources.Resources.HELP_DK
        Me.TbrHlp.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TbrHlp.Name = "TbrHlp"
        Me.TbrHlp.Size = New System.Drawing.Size(23, 22)
        Me.TbrHlp.Tag = "HELP"
        Me.TbrHlp.Text = "Help"
        '
        'WebPan
        '
        Me.WebPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WebPan.Controls.Add(Me.WebWin)
        Me.WebPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebPan.Location = New System.Drawing.Point(0, 25)
        Me.WebPan.Name = "WebPan"
        Me.WebPan.Size = New System.Drawing.Size(643, 655)
        '
        'WebWin
        '
        Me.WebWin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebWin.IsWebBrowserContextMenuEnabled = False
        Me.WebWin.Location = New System.Drawing.Point(0, 0)
        Me.WebWin.Margin = New System.Windows.Forms.Padding(0)
        Me.WebWin.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebWin.Name = "WebWin"
        Me.WebWin.Size = New System.Drawing.Size(639, 651)
        '
        'SplCon
        '
        Me.SplCon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplCon.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplCon.Location = New System.Drawing.Point(3, 3)
        Me.SplCon.Name = "SplCon"
        '
        'SplCon.Panel1
        '
        Me.SplCon.Panel1.Controls.Add(Me.AliPan)
        Me.SplCon.Panel1.Controls.Add(Me.AliBar)
        '
        'SplCon.Panel2
        '
        Me.SplCon.Panel2.Controls.Add(Me.WebPan)
        Me.SplCon.Panel2.Controls.Add(Me.RepBar)
        Me.SplCon.Size = New System.Drawing.Size(862, 680)
        Me.SplCon.SplitterDistance = 215
        '
        'AliPan
        '
        Me.AliPan.BackColor = System.Drawing.SystemColors.Window
        Me.AliPan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AliPan.Controls.Add(Me.AliLst)
        Me.AliPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliPan.Location = New System.Drawing.Point(0, 25)
        Me.AliPan.Name = "AliPan"
        Me.AliPan.Size = New System.Drawing.Size(215, 655)
        '
        'AliLst
        '
        Me.AliLst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.AliLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AliLst.FormattingEnabled = True
        Me.AliLst.Location = New System.Drawing.Point(0, 0)
        Me.AliLst.Name = "AliLst"
        Me.AliLst.Size = New System.Drawing.Size(211, 651)
        '
        'AliBar
        '
        Me.AliBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AliBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AliPik, Me.AliOne, Me.IncPth, Me.IncPts, Me.IncLbl, Me.IncLim, Me.AliTwo, Me.GenRep})
        Me.AliBar.Location = New System.Drawing.Point(0, 0)
        Me.AliBar.Name = "AliBar"
        Me.AliBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AliBar.Size = New System.Drawing.Size(215, 25)
        '
        'AliPik
        '
        Me.AliPik.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AliPik.Image = Global.TorneTix.My.Resources.Resources.PICKOBJ_DK
        Me.AliPik.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AliPik.Name = "AliPik"
        Me.AliPik.Size = New System.Drawing.Size(23, 22)
        Me.AliPik.Tag = "PICKOBJ"
        Me.AliPik.Text = "Select in Drawing"
        '
        'AliOne
        '
        Me.AliOne.Name = "AliOne"
        Me.AliOne.Size = New System.Drawing.Size(6, 25)
        '
        'IncPth
        '
        Me.IncPth.Checked = True
        Me.IncPth.CheckOnClick = True
        Me.IncPth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncPth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IncPth.Image = Global.TorneTix.My.Resources.Resources.POLYOPEN_DK
        Me.IncPth.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.IncPth.Name = "IncPth"
        Me.IncPth.Size = New System.Drawing.Size(23, 22)
        Me.IncPth.Tag = "POLYOPEN"
        Me.IncPth.Text = "Include Alignment Path"
        '
        'IncPts
        '
        Me.IncPts.Checked = True
        Me.IncPts.CheckOnClick = True
        Me.IncPts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncPts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.IncPts.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.IncPts.Name = "IncPts"
        Me.IncPts.Size = New System.Drawing.Size(23, 22)
        Me.IncPts.Text = "+"
        Me.IncPts.ToolTipText = "Include Offset Points"
        '
        'IncLbl
        '
        Me.IncLbl.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.IncLbl.Name = "IncLbl"
        Me.IncLbl.Size = New System.Drawing.Size(37, 22)
        Me.IncLbl.Text = "Limit:"
        '
        'IncLim
        '
        Me.IncLim.AutoSize = False
        Me.IncLim.Name = "IncLim"
        Me.IncLim.Size = New System.Drawing.Size(48, 23)
        '
        'AliTwo
        '
        Me.AliTwo.Name = "AliTwo"
        Me.AliTwo.Size = New System.Drawing.Size(6, 25)
        '
        'GenRep
        '
        Me.GenRep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GenRep.Image = Global.TorneTix.My.Resources.Resources.COG_DK
        Me.GenRep.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.GenRep.Name = "GenRep"
        Me.GenRep.Size = New System.Drawing.Size(23, 22)
        Me.GenRep.Tag = "COG"
        Me.GenRep.Text = "Generate Report"
        '
        'AliDetReport
        '
        Me.ClientSize = New System.Drawing.Size(868, 686)
        Me.Controls.Add(Me.SplCon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "AliDetReport"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alignment Report"
        Me.RepBar.ResumeLayout(False)
        Me.RepBar.PerformLayout()
        Me.WebPan.ResumeLayout(False)
        Me.SplCon.Panel1.ResumeLayout(False)
        Me.SplCon.Panel1.PerformLayout()
        Me.SplCon.Panel2.ResumeLayout(False)
        Me.SplCon.Panel2.PerformLayout()
        Me.SplCon.ResumeLayout(False)
        Me.AliPan.ResumeLayout(False)
        Me.AliBar.ResumeLayout(False)
        Me.AliBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RepBar As System.Windows.Forms.ToolStrip
    Friend WithEvents WebPan As System.Windows.Forms.Panel
    Friend WithEvents WebWin As System.Windows.Forms.WebBrowser
    Friend WithEvents TbrSav As System.Windows.Forms.ToolStripButton
    Friend WithEvents RepOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrPrt As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrHlp As System.Windows.Forms.ToolStripButton
    Friend WithEvents RepTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TbrExl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrWrd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TbrCpy As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplCon As System.Windows.Forms.SplitContainer
    Friend WithEvents AliBar As System.Windows.Forms.ToolStrip
    Friend WithEvents AliPik As System.Windows.Forms.ToolStripButton
    Friend WithEvents AliLst As System.Windows.Forms.ListBox
    Friend WithEvents AliPan As System.Windows.Forms.Panel
    Friend WithEvents HtmBdr As System.Windows.Forms.ToolStripButton
    Friend WithEvents HtmFnt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmSiz As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents HtmPad As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents NumDec As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents UseCom As System.Windows.Forms.ToolStripButton
    Friend WithEvents IncPts As System.Windows.Forms.ToolStripButton
    Friend WithEvents AliOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IncLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents IncLim As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents IncPth As System.Windows.Forms.ToolStripButton
    Friend WithEvents AliTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GenRep As System.Windows.Forms.ToolStripButton
End Class
