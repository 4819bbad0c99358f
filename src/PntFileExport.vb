' A dialog that writes the points of a chosen point group to an output file, optionally rounding
' their coordinates first. On load it fills the group list from the drawing and restores the last
' decimal setting from the registry, and on closing it saves that setting back. Accept reads the
' group inside a transaction, rounds, writes the file through PntFileWrite, removes
' "TempPointGroup" if listed, then closes. The temporary-group button hides the form while
' GroupMakeTemp runs, then adds and selects that group.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime
Imports Bricscad.ApplicationServices
Imports DotNetSupp

Public Class PntFileExport
    ''' <summary>
    ''' Shared key for the registry value read on load and saved on close, and for the help topic.
    ''' </summary>
    Private ObjKey As String = "PntFilExp"
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        If OutFil.Text.Length > 0 Then
            Dim EdtTim As DateTime = Now
            EchoString(ActEdt, "DS> Exporting Points ... ", False)
            DoEvents()
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim GrpPts As List(Of SurveyPoint) = GetGroup(GrpLst.Text)
                If GrpPts.Count > 0 Then
                    Cursor = Cursors.WaitCursor
                    ' Rounding happens only when the decimals text is valid; otherwise points are
                    ' written with their coordinates unchanged.
                    If GenStrings.IsValid(DecLst.Text) Then
                        Dim Dec As Integer = GenStrings.ToInteger(DecLst.Text)
                        For Each Pt As SurveyPoint In GrpPts
                            Pt.Northing = RoundTo(Pt.Northing, Dec)
                            Pt.Easting = RoundTo(Pt.Easting, Dec)
                            Pt.Elevation = RoundTo(Pt.Elevation, Dec)
                            ' Location is rebuilt from the rounded values, with Easting as X and
                            ' Northing as Y, so it matches the rounded fields.
                            Pt.Location = New Point3d(Pt.Easting, Pt.Northing, Pt.Elevation)
                        Next
                    End If
                    If Not PntFileWrite(OutFil.Text, GrpPts) Then MsgBox("Error Creating Output File", MsgBoxStyle.Exclamation, Text)
                    ' The temporary group is deleted whenever its name is in the list, so it is
                    ' gone after export.
                    If GrpLst.Items.Contains("TempPointGroup") Then GroupDelete("TempPointGroup")
                    Cursor = Cursors.Default
                    Me.Close()
                Else
                    MsgBox("Point Group Empty", MsgBoxStyle.Exclamation, Text)
                End If
                ' Committed in both branches, including the empty-group case.
                Trans.Commit()
            End Using
            ' Runs even after Me.Close above; an elapsed time of 1.5 seconds is echoed as "1.5000
            ' Seconds".
            EchoString(ActEdt, "DS> Exporting Points ... " & Now.Subtract(EdtTim).TotalSeconds.ToString("0.0000 Seconds"), True)
            DoEvents()
        Else
            MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me, False)
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            If GroupMakeTemp() Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
            End If
            Trans.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close, including Cancel, so the next load restores it.
        RegPutValue("MapWorks", ObjKey, "NumDec", DecLst.Text)
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        DecLst.Text = RegGetValue("MapWorks", ObjKey, "NumDec", "")
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim Names As List(Of String) = GroupNames()
            If Names.Count > 0 Then
                GrpLst.Items.AddRange(Names.ToArray)
                GrpLst.SelectedIndex = 0
                ' Accept is enabled only here, when the drawing has at least one group.
                Accept.Enabled = True
            End If
        End Using
        ' Under a debugger the output path is prefilled so Accept can run without choosing a file.
        If Debugger.IsAttached Then OutFil.Text = "D:\TEMP\TRASH.AUF"
    End Sub

    Private Sub OutSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OutSel.Click
        Using Dlg As New SaveFileDialog
            Dlg.Filter = ExtFilters(PntExportFilters)
            Dlg.Title = "Select Output File"
            If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then OutFil.Text = Dlg.FileName
        End Using
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
End Class
