' A dialog edits four parking settings (StaAng, StaLen, StaWid, StrWid), saves and loads them as
' .dps files, and returns OK or Cancel to the code that opened it. Load and Save read and write
' the same "Parking Specs 1.0" section under the same four keys, so a file saved here loads back
' into the same controls. Both use AppDatFol as their starting folder and create it if it is
' missing.
Option Explicit On
Imports Ic = Ice.Core
Imports IcDr = Ice.Drawing
Imports Int = Ice.Interop
Imports IcEd = Ice.Editor
Imports TD = Teigha.Core
Imports TDh = Teigha.Heidi
Imports TDv = Teigha.Visualize
Imports TG = Teigha.GeoPoint
Imports Ice = Ice
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DotNetSupp

Public Class DrwParkCls
	Inherits Form
    ''' <summary>
    ''' IsInit stays True from construction until the Shown handler clears it.
    ''' </summary>
    Dim IsInit As Boolean = True


    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' Setting DialogResult before Close is what lets the caller of ShowDialog tell Accept from
        ' Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub FilLod_Click(sender As Object, e As System.EventArgs) Handles FilLod.Click

        ' The folder is created first so the dialog can start in it.
        If Not System.IO.Directory.Exists(AppDatFol) Then System.IO.Directory.CreateDirectory(AppDatFol)

        Using Dlg As New OpenFileDialog

            Dlg.Filter = "Draw Parking Specs (*.dps)|*.dps"
            Dlg.Title = "Select File"
            Dlg.InitialDirectory = AppDatFol

            If Dlg.ShowDialog = DialogResult.OK Then

                Dim Flds As Dictionary(Of String, String) = New Dictionary(Of String, String)
                ReadIniFile(Flds, Dlg.FileName, "Parking Specs 1.0")

                ' The dictionary indexer throws KeyNotFoundException if the file lacks a key. A
                ' NumericUpDown also throws if the value is outside its Minimum and Maximum.
                StaAng.Text = Flds("StaAng")
                StaLen.Value = CDec(ToDouble(Flds("StaLen")))
                StaWid.Value = CDec(ToDouble(Flds("StaWid")))
                StrWid.Value = CDec(ToDouble(Flds("StrWid")))

            End If

        End Using

    End Sub



    Private Sub FilSav_Click(sender As Object, e As System.EventArgs) Handles FilSav.Click

        If Not System.IO.Directory.Exists(AppDatFol) Then System.IO.Directory.CreateDirectory(AppDatFol)

        Using Dlg As New SaveFileDialog

            Dlg.Filter = "Draw Parking Specs (*.dps)|*.dps"
            Dlg.Title = "Select File"
            Dlg.InitialDirectory = AppDatFol

            If Dlg.ShowDialog = DialogResult.OK Then
                WriteIniFile(New Dictionary(Of String, String) From {
                    {"StaAng", StaAng.Text},
                    {"StaLen", StaLen.Value.ToString},
                    {"StaWid", StaWid.Value.ToString},
                    {"StrWid", StrWid.Value.ToString}
                }, Dlg.FileName, "Parking Specs 1.0")
            End If

        End Using

    End Sub


	Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

		' Tag the form as dark so colors may change programmatically
		' Note: We cannot find these forms programmatically, so must tag manually
		If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
		' Show that we are running in debug mode (testing)
		If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Applied at every load, so Load and Save are always enabled while this dialog is shown.
        ' They keep the dialog open: the designer gave them the Cancel result, which closed it.
        FilLod.Enabled = True
        FilSav.Enabled = True
        FilLod.DialogResult = System.Windows.Forms.DialogResult.None
        FilSav.DialogResult = System.Windows.Forms.DialogResult.None

	End Sub


	Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' Shown fires after the first display, so IsInit is False only once the form is visible.
        IsInit = False
        DoEvents()

	End Sub


End Class
