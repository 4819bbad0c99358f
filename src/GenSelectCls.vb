''' <summary>
''' The list selection dialog of AppSupport.SelectItem: the caller fills LstBox (and DesTxt, which
''' it may hide with DesLbl), sets LstBox's selection mode and, after an OK close, reads LstBox.Text
''' or LstBox.SelectedItems. Accept, Enter or a double-click on an item closes with OK; Cancel or
''' Escape closes with Cancel.
''' </summary>
Public Class GenSelectCls

  Private Sub LstBox_DoubleClick(sender As Object, e As EventArgs) Handles LstBox.DoubleClick
    If LstBox.SelectedItems.Count > 0 Then
      DialogResult = DialogResult.OK
      Close()
    End If
  End Sub

  Private Sub LstBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstBox.SelectedIndexChanged
    ' OK means something was chosen, so Accept waits for a selection.
    Accept.Enabled = LstBox.SelectedItems.Count > 0
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Accept.Enabled = LstBox.SelectedItems.Count > 0
  End Sub

End Class
