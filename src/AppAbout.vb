Imports System.Drawing
Imports DotNetSupp
Imports IntExt

Public NotInheritable Class AppAbout

    Private Sub Accept_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the shown MAC address so the user can paste it elsewhere.
    ''' </summary>
    Private Sub CpyMac_Click(sender As Object, e As EventArgs) Handles CpyMac.Click
        Clipboard.Clear()
        Clipboard.SetText(Me.PriMac.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If (DarkTheme(ActEdt)) Then
            Me.PicBox.Image = Me.ImgLst.Images("logo-db")
            SetDark(Me, AppUseBlu)
        Else
            Me.PicBox.Image = Me.ImgLst.Images("logo-wb")
        End If
        Me.PrdNam.Text = "MapWorks"
        Me.PrdVer.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())
        Me.AsmNam.Text = My.Application.Info.AssemblyName + ".dll"
        Me.CpyNot.Text = My.Application.Info.Copyright
        Me.ComNam.Text = My.Application.Info.CompanyName
        Me.FilDat.Text = CStr(IO.File.GetLastWriteTime(My.Application.Info.DirectoryPath + "\" + Me.AsmNam.Text))
        Me.PriMac.Text = GenSystem.GetMacAddress()
        ' Lets the form see Escape before the focused child control does, so MainForm_KeyDown can
        ' close the form.
        Me.KeyPreview = True

        ' set stuff from license
        ModUpdList()
    End Sub

    Private Sub ModLic_Click(sender As Object, e As EventArgs) Handles ModLic.Click

        ' get code from user
        Dim LicCod As String = InputBox("License Code:" + vbNewLine + vbNewLine +
                                        "Enter the 24 character license code.  Do" + vbNewLine +
                                        "not include quotation marks if the code" + vbNewLine +
                                        "was supplied enclosed in them." + vbNewLine,
                                           Me.Text).Trim

        If (GenStrings.IsValid(LicCod)) Then

            ' Length is checked on the trimmed code, so surrounding spaces do not count.
            If (LicCod.Length = 24) Then

                ' try to set code
                If Not SysLicSetCode(LicCod) Then MsgBox("Error Creating License File", vbExclamation, "MapWorks License")

            Else

                MsgBox("The code entered was not 24 characters", vbExclamation, "MapWorks License")

            End If

            ' reset
            SysLicValReset()
            ' Runs whether the code was stored or rejected for its length, so the list always
            ' reflects the license value read after the reset.
            ModUpdList()

        End If

    End Sub

    ''' <summary>
    ''' Each module is one bit of the license value. For example, a value of 5 (1 + 4) checks Base
    ''' and Points only.
    ''' </summary>
    Private Sub ModUpdList()

        ' clear list
        Me.ModLst.Items.Clear()

        ' get values
        Dim LicVal As Integer = SysLicValue()

        ' update list
        Me.ModLst.Items.Add("Base", ((LicVal And 1) = 1))
        Me.ModLst.Items.Add("Parcels", ((LicVal And 2) = 2))
        Me.ModLst.Items.Add("Points", ((LicVal And 4) = 4))
        Me.ModLst.Items.Add("Surfaces", ((LicVal And 8) = 8))
        Me.ModLst.Items.Add("Alignments", ((LicVal And 16) = 16))
        Me.ModLst.Items.Add("Sections", ((LicVal And 32) = 32))
        Me.ModLst.Items.Add("GeoTech", ((LicVal And 64) = 64))
        ' Sorting is applied after all items are added, so the list shows alphabetically rather
        ' than in bit order.
        Me.ModLst.Sorted = True

    End Sub

End Class
