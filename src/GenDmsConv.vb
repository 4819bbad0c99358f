''' <summary>
''' Converts coordinates in both directions between decimal degrees and degrees-minutes-seconds. The
''' Dec side formats its two decimal inputs through DotNetSupp.GenConvert.Dd2Dms, and the Dms side
''' adds minutes/60 and seconds/3600 to the degree magnitude. Each side has a template (DecOpt,
''' DmsOpt) in which "Lat" and "Lon" become the results and "(CR)" becomes a line break. The
''' finished text goes to the clipboard or to the active editor. Templates are loaded from the
''' registry under ObjKey when the form loads, and saved whenever a template selection changes.
''' </summary>
Public Class GenDmsConv
    ''' <summary>
    ''' Used both as the registry subkey for the saved templates and as the help topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "GenDmsDec"

    Private Sub DecCnv_Click(sender As Object, e As EventArgs) Handles DecCnv.Click
        ' Both inputs must be numeric; otherwise nothing is converted and the outputs keep their
        ' previous text.
        If IsNumeric(DecLad.Text) AndAlso IsNumeric(DecLod.Text) Then
            DecLat.Text = DotNetSupp.GenConvert.Dd2Dms(CDbl(DecLad.Text),4)
            DecLon.Text = DotNetSupp.GenConvert.Dd2Dms(CDbl(DecLod.Text),4)
        End If
    End Sub

    Private Sub DecCpy_Click(sender As Object, e As EventArgs) Handles DecCpy.Click
        ' Replace is case-sensitive and hits every occurrence, so a template "Lat(CR)Lon" gives
        ' the latitude and longitude on two lines.
        Clipboard.SetText(DecOpt.Text.Replace("Lat",DecLat.Text).Replace("Lon",DecLon.Text).Replace("(CR)","" & vbCrLf & ""))
    End Sub

    Private Sub DecLad_GotFocus(sender As Object, e As EventArgs) Handles DecLad.GotFocus
        ' Selecting the whole text on focus lets a new value overwrite the old one instead of
        ' being inserted into it.
        DecLad.Select(0, DecLad.Text.Length)
    End Sub

    Private Sub DecLod_GotFocus(sender As Object, e As EventArgs) Handles DecLod.GotFocus
        DecLod.Select(0, DecLod.Text.Length)
    End Sub

    Private Sub DecOpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DecOpt.SelectedIndexChanged
        DotNetSupp.GenRegistry.RegPutValue("MapWorks",ObjKey,"DecOpt",DecOpt.Text)
    End Sub

    Private Sub DecPst_Click(sender As Object, e As EventArgs) Handles DecPst.Click
        Dim CmdStr As String = ""
        CmdStr = DecOpt.Text.Replace("Lat",DecLat.Text).Replace("Lon",DecLon.Text)
        ' "(CR)" is expanded only after the coordinates are substituted, the same order the copy
        ' button uses.
        SupExtEditor.SendCommand(SupExtEditor.ActEdt,CmdStr.Replace("(CR)","" & vbCrLf & ""),False,True,True)
    End Sub

    Private Sub DecHlp_Click(sender As Object, e As EventArgs) Handles DecHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt,ObjKey)
    End Sub

    Private Sub DmsCnv_Click(sender As Object, e As EventArgs) Handles DmsCnv.Click
        ' Abs makes minutes and seconds add to the magnitude: degrees -33, minutes 30, seconds 36
        ' give 33 + 0.5 + 0.01 = 33.51, negated below to -33.51. Minute or second text that is not
        ' numeric makes the division throw.
        Dim Lat As Double = Math.Abs(CType(DmsLad.Value,Double)) + DmsLam.Text/60 + DmsLas.Text/3600
        Dim Lon As Double = Math.Abs(CType(DmsLod.Value,Double)) + DmsLom.Text/60 + DmsLos.Text/3600
        ' Only the degree field carries the sign; minutes and seconds are never negative.
        ' A degree of zero takes its sign from the text last typed (DmsDeg_TextChanged), e.g. -0° 30'.
        If CType(DmsLad.Value,Double) < 0 OrElse System.Convert.ToString(DmsLad.Tag).Trim().StartsWith("-") then Lat = -Lat
        if CType(DmsLod.Value,Double) < 0 OrElse System.Convert.ToString(DmsLod.Tag).Trim().StartsWith("-") then Lon = -Lon
        ' "n8" always shows eight decimals, so 33.51 appears as 33.51000000.
        DmsLat.Text = Lat.ToString("n8")
        DmsLon.Text = Lon.ToString("n8")
    End Sub

    Private Sub DmsCpy_Click(sender As Object, e As EventArgs) Handles DmsCpy.Click
        Clipboard.SetText(DmsOpt.Text.Replace("Lat",DmsLat.Text).Replace("Lon",DmsLon.Text).Replace("(CR)","" & vbCrLf & ""))
    End Sub

    ''' <summary>
    ''' A degree box rewrites a typed "-0" as "0" once its value is read, so its Tag keeps the text
    ''' last typed, the minus of a zero included.
    ''' </summary>
    Private Sub DmsDeg_TextChanged(sender As Object, e As EventArgs) Handles DmsLad.TextChanged, DmsLod.TextChanged
        ' The cast holds because this handler is wired only to the two degree boxes.
        Dim DegNud As NumericUpDown = sender
        Dim OldStr As String = System.Convert.ToString(DegNud.Tag)
        ' Case: Tag "-0" and Text now "0" means the box only rewrote the typed zero, so the minus
        ' is kept for DmsCnv. Any nonzero text replaces the Tag.
        If OldStr.Trim().StartsWith("-") AndAlso Val(OldStr) = 0 AndAlso Val(DegNud.Text) = 0 Then Exit Sub
        DegNud.Tag = DegNud.Text
    End Sub

    Private Sub DmsLad_GotFocus(sender As Object, e As EventArgs) Handles DmsLad.GotFocus
        DmsLad.Select(0, DmsLad.Text.Length)
    End Sub

    Private Sub DmsLam_GotFocus(sender As Object, e As EventArgs) Handles DmsLam.GotFocus
        DmsLam.Select(0, DmsLam.Text.Length)
    End Sub

    Private Sub DmsLas_GotFocus(sender As Object, e As EventArgs) Handles DmsLas.GotFocus
        DmsLas.Select(0, DmsLas.Text.Length)
    End Sub

    Private Sub DmsLod_GotFocus(sender As Object, e As EventArgs) Handles DmsLod.GotFocus
        DmsLod.Select(0, DmsLod.Text.Length)
    End Sub

    Private Sub DmsLom_GotFocus(sender As Object, e As EventArgs) Handles DmsLom.GotFocus
        DmsLom.Select(0, DmsLom.Text.Length)
    End Sub

    Private Sub DmsLos_GotFocus(sender As Object, e As EventArgs) Handles DmsLos.GotFocus
        DmsLos.Select(0, DmsLos.Text.Length)
    End Sub

    Private Sub DmsOpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DmsOpt.SelectedIndexChanged
        DotNetSupp.GenRegistry.RegPutValue("MapWorks",ObjKey,"DmsOpt",DmsOpt.Text)
    End Sub

    Private Sub DmsPst_Click(sender As Object, e As EventArgs) Handles DmsPst.Click
        Dim CmdStr As String = ""
        CmdStr = DmsOpt.Text.Replace("Lat",DmsLat.Text).Replace("Lon",DmsLon.Text)
        SupExtEditor.SendCommand(SupExtEditor.ActEdt,CmdStr.Replace("(CR)","" & vbCrLf & ""),False,True,True)
    End Sub

    Private Sub DmsHlp_Click(sender As Object, e As EventArgs) Handles DmsHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt,ObjKey)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Dark styling is applied only when the active editor reports a dark theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' If no template has been saved yet, both sides fall back to "Lon,Lat".
        DecOpt.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks",ObjKey,"DecOpt","Lon,Lat")
        DmsOpt.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks",ObjKey,"DmsOpt","Lon,Lat")
    End Sub
End Class
