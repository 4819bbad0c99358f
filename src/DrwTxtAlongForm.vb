' Dialog that closes with OK or Cancel in DialogResult, switches to the dark theme on load when
' the active editor uses one, and recomputes SpcFac and VerOfs from TxtHgt each time TxtHgt is
' validated.
Option Explicit On
Option Strict On
Imports DotNetSupp
Imports System.Windows.Forms

Public Class DrwTxtAlongForm
    Dim IsInit As Boolean = True

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        ' Setting DialogResult before closing lets the code that opened the form tell Accept from
        ' Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    End Sub

    Private Sub MainForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        GenSystem.DoEvents()
    End Sub
	
	Private Sub TxtHgt_Validated(sender As System.Object, e As System.EventArgs) Handles TxtHgt.Validated
        ' This runs after focus leaves TxtHgt and overwrites any values typed into SpcFac or
        ' VerOfs; a TxtHgt of 10 gives 0.25 and 2.5.
        SpcFac.Value = CDec(CDbl(TxtHgt.Value) * 0.025)
        VerOfs.Value = CDec(CDbl(TxtHgt.Value) * 0.25)
	End Sub
        
End Class
