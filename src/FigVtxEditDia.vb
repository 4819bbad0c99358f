' A modal dialog with three text boxes, VtxNor, VtxEas and VtxElv, that the caller reads after it
' closes. Accept and Cancel set DialogResult before closing, so the caller can tell the outcome.
' On load the dark styling may be applied, and each box selects its whole text on focus.
Imports DotNetSupp.GenForms

Public Class FigVtxEditDia
    Private ObjKey As String = "FigVtxEdt"

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        ' The title prefix is added only when no debugger is attached, so debug runs keep the bare
        ' caption.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
    End Sub

    Private Sub VtxNor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles VtxNor.GotFocus
        ' Selecting all the text on focus means typing replaces the old value rather than
        ' appending to it.
        VtxNor.SelectionStart = 0
        VtxNor.SelectionLength = Len(VtxNor.Text)
    End Sub

    Private Sub VtxEas_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles VtxEas.GotFocus
        VtxEas.SelectionStart = 0
        VtxEas.SelectionLength = Len(VtxEas.Text)
    End Sub

    Private Sub VtxElv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles VtxElv.GotFocus
        VtxElv.SelectionStart = 0
        VtxElv.SelectionLength = Len(VtxElv.Text)
    End Sub
End Class
