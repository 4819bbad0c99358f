' Lets the user choose an alternate coordinate system, a spherical and a planar display template,
' and a decimal count, all kept under the registry section PrjAltCrd. Load fills the fields from
' the registry, falling back to the current AppSupport values, and Shown then turns the stored
' "\P" separators into real line breaks and looks up the system's details. Accept writes the
' fields to both the registry and AppSupport.
Imports DotNetSupp

Public Class PrjAltSysSet
  Private ObjKey As String = "PrjAltSys"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
    ' This reverses the conversion in Shown, so each template is stored as a single line with "\P"
    ' between its lines.
    SphTpl.Text = SphTpl.Text.Replace(vbCrLf, "\P")
    PlnTpl.Text = PlnTpl.Text.Replace(vbCrLf, "\P")
    GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "AltSys", SysNam.Text)
    GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "SphTpl", SphTpl.Text)
    GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "PlnTpl", PlnTpl.Text)
    GenRegistry.RegPutValue("MapWorks", "PrjAltCrd", "AltDec", DecFld.Value)
    AppSupport.AppAltSys = SysNam.Text
    AppSupport.AppAltSph = SphTpl.Text
    AppSupport.AppAltPln = PlnTpl.Text
    AppSupport.AppAltDec = System.Convert.ToInt32(DecFld.Value)

    Close()
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Close()
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

    If Not Diagnostics.Debugger.IsAttached Then
      Text = "MapWorks " & Text
    End If

    SysNam.Text = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys)
    SphTpl.Text = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "SphTpl", AppSupport.AppAltSph)
    PlnTpl.Text = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "PlnTpl", AppSupport.AppAltPln)
    DecFld.Value = GenRegistry.RegGetValue("MapWorks", "PrjAltCrd", "AltDec", AppSupport.AppAltDec)

    ' The system name can't be edited when the application's directory path contains ".bundle".
    If My.Application.Info.DirectoryPath.Contains(".bundle") Then
      SysNam.ReadOnly = True
    End If
  End Sub

  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    SphTpl.Text = SphTpl.Text.Replace("\P", vbCrLf)
    PlnTpl.Text = PlnTpl.Text.Replace("\P", vbCrLf)

    If IsNumeric(SysNam.Text) Then
      ' A purely numeric entry is treated as an EPSG code and replaced by its alias.
      SysNam.Text = TorneTix.Project.FindAliasFromEpsg(CInt(SysNam.Text))
    End If
    SysNam_Validated(Nothing, Nothing)
  End Sub

  Private Sub ResPrm_Click(sender As Object, e As EventArgs) Handles ResPrm.Click
    SysNam.Text = "LL84"
    SphTpl.Text = "<Y>\P<X>"
    PlnTpl.Text = "N:<Y>\PE:<X>"
    ' Running Shown again turns the "\P" in these defaults into line breaks, so "N:<Y>\PE:<X>"
    ' shows as two lines, and it refreshes the system details.
    MainForm_Shown(Nothing, Nothing)
  End Sub

  Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
    Dim SrcSys As String = TorneTix.Project.SelectSystem(SysNam.Text)
    If GenStrings.IsValid(SrcSys) Then
      SysNam.Text = SrcSys
      SysNam_Validated(Nothing, Nothing)
    End If
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub SysNam_Validated(sender As Object, e As EventArgs) Handles SysNam.Validated
    ' The fields are cleared first, so an empty or unrecognised name leaves them blank.
    SysAli.Text = ""
    SysUni.Text = ""
    SysDes.Text = ""

    If SysNam.Text.Length > 0 Then
      Dim PrjDat As TorneTix.Project.PrjDatRec = TorneTix.Project.SystemDetails(SysNam.Text)
      If PrjDat.ValRes Then
        SysAli.Text = PrjDat.EpsCod
        SysDes.Text = PrjDat.DesStr
        ' Only unit codes 2 and 6 get a label; any other code leaves the unit field empty.
        Select Case PrjDat.UniVal
          Case 2 : SysUni.Text = "FOOT"
          Case 6 : SysUni.Text = "METER"
        End Select
      End If
    End If
  End Sub
End Class
