' A dialog that exports the drawing's TIN and grid surfaces to files in a chosen folder. Load
' fills the two surface lists and the format lists, and restores the last-used format indices from
' the registry; FormClosing saves them again. Accept builds each file name as the folder, the
' surface name, a dot and an extension taken from the chosen filter text. It exports every
' selected surface inside one transaction and echoes progress and errors to the editor.
Imports System.Windows.Forms
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Class SurFileExport
    Private ObjKey As String = "SurFilExp"

    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        If GenStrings.IsValid(FolNam.Text) Then
            With FolNam
                ' A backslash is appended only when missing, so "C:\Out" becomes "C:\Out\" before
                ' names are concatenated; the change is written back into the text box itself.
                .Text &= IIf(FolNam.Text.EndsWith("\"), "", "\")
            End With
            If TinLst.SelectedItems.Count + GrdLst.SelectedItems.Count > 0 Then
                ' One transaction spans both loops and is committed once after all exports; a
                ' failed export does not stop the remaining ones.
                Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                If TinLst.SelectedItems.Count > 0 Then
                    Dim FilExt As String = FilterExt(TinFmt.Text)
                    For Each EntNam As String In TinLst.SelectedItems
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing TIN (" & EntNam & ") ...", True)
                        Dim FilNam As String = FolNam.Text & EntNam & "." & FilExt
                        ' TIN exports always pass output option 0; a failure is only echoed, and
                        ' the form still closes afterwards.
                        If Not Surfaces.Export(EntNam, FilNam, 0) Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Exporting (" & EntNam & ")", True)
                    Next
                End If
                If GrdLst.SelectedItems.Count > 0 Then
                    ' The grid option index and extension are derived once from the grid format
                    ' text and reused for every selected grid.
                    Dim OptIdx As Integer = GridSupport.GrdOutputOption(GrdFmt.Text)
                    Dim FilExt As String = FilterExt(GrdFmt.Text)
                    For Each EntNam As String In GrdLst.SelectedItems
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processing Grid (" & EntNam & ") ...", True)
                        Dim FilNam As String = FolNam.Text & EntNam & "." & FilExt
                        If Not Surfaces.Export(EntNam, FilNam, OptIdx) Then SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Exporting (" & EntNam & ")", True)
                    Next
                End If
                Trans.Commit()
                End Using
                Me.Close()
            Else
                MsgBox("No Surfaces Selected", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Output Folder Error", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub FolSel_Click(sender As System.Object, e As System.EventArgs) Handles FolSel.Click
        Using FolDlg As New FolderBrowserDialog
            With FolDlg
                .Description = "Select Folder"
                .ShowNewFolderButton = False
                If FolNam.Text.Length > 0 Then .SelectedPath = FolNam.Text
                If .ShowDialog = DialogResult.OK Then FolNam.Text = .SelectedPath
            End With
        End Using
    End Sub

    Private Sub GrdAll_Click(sender As Object, e As EventArgs) Handles GrdAll.Click
        ' Selects each grid item one by one, so all are selected even when the list is empty or
        ' already partly selected.
        For Idx As Integer = 0 To GrdLst.Items.Count - 1
            GrdLst.SetSelected(Idx, True)
        Next
    End Sub

    Private Sub GrdNon_Click(sender As Object, e As EventArgs) Handles GrdNon.Click
        For Idx As Integer = 0 To GrdLst.Items.Count - 1
            GrdLst.SetSelected(Idx, False)
        Next
    End Sub

    Private Sub GrdSel_Click(sender As Object, e As EventArgs) Handles GrdSel.Click
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close path (Accept, Cancel, Escape), so the format choice is remembered
        ' even when nothing is exported.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TinInd", TinFmt.SelectedIndex)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GrdInd", GrdFmt.SelectedIndex)
    End Sub

    Private Sub MainForm_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text

        ' Falls back to index 0 when nothing has been stored yet.
        Dim DefTin As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "TinInd", 0)
        Dim DefGrd As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "GrdInd", 0)

        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ' Keys are surface names and values their type; entries that are neither "TIN" nor
            ' "GRID" are left out of both lists.
            Dim SurLst As Dictionary(Of String, String) = Surfaces.GetNameDict
            For Each SurItm As KeyValuePair(Of String, String) In SurLst
                If SurItm.Value = "TIN" Then
                    TinLst.Items.Add(SurItm.Key)
                ElseIf SurItm.Value = "GRID" Then
                    GrdLst.Items.Add(SurItm.Key)
                End If
            Next
            Trans.Commit()
        End Using

        TinFmt.Items.AddRange(TinSupport.TinExportFilters.ToArray)
        ' A stored index beyond the filters now available, e.g. 5 with only 3 filters, resets to
        ' the first filter.
        TinFmt.SelectedIndex = IIf(DefTin < TinFmt.Items.Count, DefTin, 0)

        GrdFmt.Items.AddRange(GridSupport.GrdExportFilters.ToArray)
        GrdFmt.SelectedIndex = IIf(DefGrd < GrdFmt.Items.Count, DefGrd, 0)

        ' Lets the form see key presses before the focused control, so Escape reaches
        ' MainForm_KeyDown and closes the dialog.
        Me.KeyPreview = True
        If System.Diagnostics.Debugger.IsAttached Then
            ' Under the debugger a fixed folder is used; otherwise the folder defaults to the
            ' drawing's path.
            FolNam.Text = "D:\UserData"
        Else
            FolNam.Text = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
        End If

        ' Both selection buttons are disabled, matching their empty click handlers.
        TinSel.Enabled = False
        GrdSel.Enabled = False
    End Sub

    Private Sub MainForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Shown fires after Load has filled the lists, so a drawing without surfaces is reported
        ' once and Accept is disabled.
        If TinLst.Items.Count + GrdLst.Items.Count = 0 Then
            MsgBox("Drawing Contains No Surfaces", MsgBoxStyle.Exclamation, Text)
            Accept.Enabled = False
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TinAll_Click(sender As Object, e As EventArgs) Handles TinAll.Click
        For Idx As Integer = 0 To TinLst.Items.Count - 1
            TinLst.SetSelected(Idx, True)
        Next
    End Sub

    Private Sub TinNon_Click(sender As Object, e As EventArgs) Handles TinNon.Click
        For Idx As Integer = 0 To TinLst.Items.Count - 1
            TinLst.SetSelected(Idx, False)
        Next
    End Sub

    Private Sub TinSel_Click(sender As Object, e As EventArgs) Handles TinSel.Click
    End Sub

    ''' <summary>
    ''' Takes the three characters that start three places after the first "(", so "LandXML (*.xml)"
    ''' has "(" at index 8 and yields "xml". Only extensions of exactly three characters are
    ''' returned intact.
    ''' </summary>
    Private Function FilterExt(FltStr As String) As String
        Dim EndIdx As Integer = FltStr.IndexOf("(")
        Return FltStr.Substring(EndIdx + 3, 3)
    End Function
End Class
