<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapPublish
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

    Friend WithEvents HdrTxt As TextBox
    Friend WithEvents FilNam As TextBox
    Friend WithEvents LeaBak As ComboBox
    Friend WithEvents FilSel As Button
    Friend WithEvents ZomIni As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents HdrLbl As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents HdrBak As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents HdrFor As Panel
    Friend WithEvents FtrLbl As Label
    Friend WithEvents FtrFor As Panel
    Friend WithEvents FtrBak As Panel
    Friend WithEvents FtrTxt As TextBox
    Friend WithEvents IndFor As Panel
    Friend WithEvents IndBak As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents IndZom As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents HdrHgt As NumericUpDown
    Friend WithEvents FtrHgt As NumericUpDown
    Friend WithEvents IndWid As NumericUpDown
    Friend WithEvents LeaOvl As DataGridView
    Friend WithEvents FntSiz As ComboBox
    Friend WithEvents FntNam As ComboBox
    Friend WithEvents ShoHlp As Button
    Friend WithEvents ShoNow As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents AddTog As DataGridViewCheckBoxColumn
    Friend WithEvents OvlNam As DataGridViewTextBoxColumn
    Friend WithEvents OvlDes As DataGridViewTextBoxColumn
    Friend WithEvents FrmLyo As TableLayoutPanel
    Friend WithEvents Cancel As Button
    Friend WithEvents PrgFor As Button
    Friend WithEvents PrgBak As Button
    Friend WithEvents HorLin As GroupBox
    Friend WithEvents TabCon As TabControl
    Friend WithEvents TabBeg As TabPage
    Friend WithEvents ImgPan As Panel
    Friend WithEvents BegLyo As TableLayoutPanel
    Friend WithEvents OutKml As RadioButton
    Friend WithEvents OutGmp As RadioButton
    Friend WithEvents OutLea As RadioButton
    Friend WithEvents TabLea As TabPage
    Friend WithEvents LeaLyo As TableLayoutPanel
    Friend WithEvents Label16 As Label
    Friend WithEvents TabHtm As TabPage
    Friend WithEvents Label17 As Label
    Friend WithEvents TabKml As TabPage
    Friend WithEvents TabFin As TabPage
    Friend WithEvents TabGeo As TabPage
    Friend WithEvents GeoLyo As TableLayoutPanel
    Friend WithEvents GeoLay As ListBox
    Friend WithEvents LayBar As ToolStrip
    Friend WithEvents LayAll As ToolStripButton
    Friend WithEvents LayNon As ToolStripButton
    Friend WithEvents HtmLyo As TableLayoutPanel
    Friend WithEvents HypLyo As TableLayoutPanel
    Friend WithEvents KmlHgt As TextBox
    Friend WithEvents KmlWid As TextBox
    Friend WithEvents KmlEmb As RadioButton
    Friend WithEvents KmlLnk As RadioButton
    Friend WithEvents KmlGrd As DataGridView
    Friend WithEvents BlkNam As DataGridViewTextBoxColumn
    Friend WithEvents ImgFil As DataGridViewTextBoxColumn
    Friend WithEvents ImgScl As DataGridViewTextBoxColumn
    Friend WithEvents ImgCol As DataGridViewCheckBoxColumn
    Friend WithEvents BlkBar As ToolStrip
    Friend WithEvents KmlOpn As ToolStripButton
    Friend WithEvents KmlSav As ToolStripButton
    Friend WithEvents SepOne As ToolStripSeparator
    Friend WithEvents KmlBlk As ToolStripButton
    Friend WithEvents KmlImg As ToolStripButton
    Friend WithEvents SepTwo As ToolStripSeparator
    Friend WithEvents KmlBro As ToolStripButton
    Friend WithEvents KmlTbl As ToolStripButton
    Friend WithEvents KmlExl As ToolStripButton
    Friend WithEvents KmlWrd As ToolStripButton
    Friend WithEvents KmlLyo As TableLayoutPanel
    Friend WithEvents FinLyo As TableLayoutPanel
    Friend WithEvents BegPan As Panel
    Friend WithEvents BegLbl As Label
    Friend WithEvents GeoPan As Panel
    Friend WithEvents GeoLbl As Label
    Friend WithEvents GeoUsd As RadioButton
    Friend WithEvents GeoUsl As RadioButton
    Friend WithEvents LeaPan As Panel
    Friend WithEvents LeaLbl As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents KmlPan As Panel
    Friend WithEvents KmlLbl As Label
    Friend WithEvents FinPan As Panel
    Friend WithEvents FinLbl As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents GmpLb1 As Label
    Friend WithEvents GmpKey As TextBox
    Friend WithEvents GmpBro As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents RngLbl As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents GmpLb2 As Label
    Friend WithEvents GmpOpt As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents ColAdj As NumericUpDown
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents LinWid As NumericUpDown
    Friend WithEvents KmlPrp As CheckBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents KmlAsc As RadioButton
    Friend WithEvents KmlNod As CheckBox
    Friend WithEvents KmlZip As RadioButton
    Friend WithEvents GeoSel As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents FilFlo As FlowLayoutPanel
    Friend WithEvents GeoFno As RadioButton
    Friend WithEvents GeoFal As RadioButton
    Friend WithEvents GeoFda As RadioButton
    Friend WithEvents GeoFpv As NumericUpDown
    Friend WithEvents GeoFlb As Label
    Friend WithEvents GeoEdg As CheckBox
End Class
