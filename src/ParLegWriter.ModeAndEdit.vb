' Switches the form between a rich-text description view and a configuration layout, and sends
' Edit menu clicks to the matching toolbar handlers. ActMod_Click reads RtfPan's visibility to
' decide which view to show, then flips panel visibility, docking and the left layout's enablement
' together. The Edit handlers pass Nothing for sender and event args, so the toolbar handlers get
' no event data.
Imports TorneTix.DotNetSupp.SystemStrings
Imports TorneTix.DotNetSupp.GenSystem
Imports TorneTix.IcCoreMgd
Imports TorneTix.IcMgd
Imports TorneTix.TD_Mgd

Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    Public WithEvents TplFrm As System.Windows.Forms.GroupBox
    Public WithEvents KeyWds As System.Windows.Forms.ComboBox
    Public WithEvents KeyIns As System.Windows.Forms.Button
    Public WithEvents KeyLbl As System.Windows.Forms.Label
    Public WithEvents SetImp As System.Windows.Forms.Button
    Public WithEvents SetExp As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents SetSav As System.Windows.Forms.Button
    Public WithEvents AliLbl As System.Windows.Forms.Label
    Public WithEvents TolLbl As System.Windows.Forms.Label
    Public WithEvents PlnLbl As System.Windows.Forms.Label
    Public WithEvents GeoLbl As System.Windows.Forms.Label
    Public WithEvents ParLbl As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents SetRes As System.Windows.Forms.Button
    Public WithEvents SetUnd As System.Windows.Forms.Button

    Private Sub ActMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActMod.Click
        ' RtfPan's visibility is the only mode flag, so the two branches must keep exactly one of
        ' RtfPan and SetLyo visible.
        If RtfPan.Visible Then
            RtfPan.Visible = False
            SetLyo.Visible = True
            ' The left layout is disabled while the configuration view fills the form and
            ' re-enabled when returning to the description.
            LftLyo.Enabled = False
            SetLyo.Dock = DockStyle.Fill
            ' The grid is refreshed only once its layout has become visible and docked.
            PrpGrd.Refresh()
            Call DoEvents()
            ' The tooltip names the view the next click will switch to, not the current one.
            TooTip.SetToolTip(ActMod, "Description Editor")
        Else
            SetLyo.Visible = False
            RtfPan.Visible = True
            LftLyo.Enabled = True
            RtfPan.Dock = DockStyle.Fill
            TooTip.SetToolTip(ActMod, "Configuration Editor")
        End If
    End Sub

    Private Sub EdtPst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdtPst.Click
        Call TbrPst_Click(Nothing, Nothing)
    End Sub

    Private Sub EdtSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdtSel.Click
        Call TbrSel_Click(Nothing, Nothing)
    End Sub

    Private Sub EdtCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdtCpy.Click
        Call TbrCpy_Click(Nothing, Nothing)
    End Sub

    Private Sub EdtCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdtCut.Click
        Call TbrCut_Click(Nothing, Nothing)
    End Sub

End Class
