' A form that lists section views by name and zooms the editor to the selected one, showing its
' description, elevation range and left and right offsets. The entries come from
' ComSections.ViewGetSelection(True). On load it subscribes to document manager events, then calls
' the created and activated handlers itself, so the list is filled before IsInit is cleared.
' Switching drawings or clicking LstUpd rebuilds the list through CollectInfo. The four navigation
' buttons only move the list selection, and SecLst_SelectedIndexChanged does the zooming and field
' updates.
Imports System.ComponentModel

Imports DotNetSupp

Imports TD_Mgd_21
Imports TD_IcApp
Imports TD_IcDb

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.Runtime
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Geometry

Public Class SecViewSelect
    ''' <summary>
    ''' Stays True until MainForm_Load finishes, so selection changes raised while the list is first
    ''' filled neither zoom nor update the fields.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Holds every entry from the last CollectInfo. The list box shows distinct names only, so
    ''' entries can share a name and a lookup takes the first match.
    ''' </summary>
    Dim DatLst As New List(Of ComSections.SectViewData)
    Dim ObjKey As String = "SelVueSel"

#Region " Windows Form Designer generated code "

    Private Sub MainForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
    End Sub

#End Region

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        ' The handlers ignore their arguments, so passing Nothing is enough to enable the form and
        ' fill the list for the drawing already open.
        DocCreated(Nothing, Nothing)
        DocActivated(Nothing, Nothing)
        IsInit = False
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub LstUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstUpd.Click
        CollectInfo()
    End Sub

    Private Sub BakFst_Click(sender As System.Object, e As System.EventArgs) Handles BakFst.Click
        If SecLst.Items.Count > 0 Then SecLst.SelectedIndex = 0
    End Sub

    Private Sub BakOne_Click(sender As System.Object, e As EventArgs) Handles BakOne.Click
        ' With no selection SelectedIndex is -1, so this guard does nothing.
        If SecLst.SelectedIndex > 0 Then SecLst.SelectedIndex -= 1
    End Sub

    Private Sub ForOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForOne.Click
        ' With no selection (-1) and three items, -1 < 2 holds and the first item gets selected.
        If SecLst.SelectedIndex < SecLst.Items.Count - 1 Then SecLst.SelectedIndex += 1
    End Sub

    Private Sub ForLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForLst.Click
        ' On an empty list this sets -1, which clears the selection.
        SecLst.SelectedIndex = SecLst.Items.Count - 1
    End Sub

    Private Sub SecLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecLst.SelectedIndexChanged
        If Not IsInit Then
            ' If no entry's name matches the list text, Sel keeps this default entry, and its
            ' values are used for the zoom and the fields.
            Dim Sel As New ComSections.SectViewData
            For Each Dat As ComSections.SectViewData In DatLst
                If Dat.NamStr.Equals(SecLst.Text) Then
                    Sel = Dat
                    Exit For
                End If
            Next
            SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, Sel.GeoMin, Sel.GeoMax, 0.15F)

            ' For index 0 of three items, both back buttons disable and both forward buttons stay
            ' enabled.
            BakOne.Enabled = Not SecLst.SelectedIndex = 0
            BakFst.Enabled = BakOne.Enabled
            ForOne.Enabled = Not SecLst.SelectedIndex = SecLst.Items.Count - 1
            ForLst.Enabled = ForOne.Enabled

            DesTxt.Text = Sel.DesStr
            ElvMin.Text = Sel.ElvMin.ToString("0.00")
            ElvMax.Text = Sel.ElvMax.ToString("0.00")
            OfsMin.Text = Sel.OfsLft.ToString("0.00")
            OfsMax.Text = Sel.OfsRgt.ToString("0.00")
        End If
    End Sub

    Private Sub CollectInfo()
        ' Wraps the new selection in a fresh list, replacing the previous entries.
        DatLst = New List(Of ComSections.SectViewData)(ComSections.ViewGetSelection(True))

        SecLst.Items.Clear()
        For Each Dat As ComSections.SectViewData In DatLst
            ' Skips names already added, so each name appears once even when several entries share
            ' it.
            If Not SecLst.Items.Contains(Dat.NamStr) Then SecLst.Items.Add(Dat.NamStr)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list whenever another drawing becomes current.
    ''' </summary>
    Private Sub DocActivated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        CollectInfo()
    End Sub

    Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        Me.Enabled = True
    End Sub

    Private Sub DocCommandEnded(ByVal sender As Object, ByVal e As CommandEventArgs)
    End Sub

    Private Sub DocToBeDestroyed(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
        ' The last drawing closing leaves no views to list, so the panel is disabled until
        ' DocCreated enables it again.
        If IntelliCAD.ApplicationServices.Core.Application.DocumentManager.Count = 1 Then Me.Enabled = False
    End Sub
End Class
