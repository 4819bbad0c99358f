' Drives a step-by-step wizard on the TabCon tab control. The Back and Next buttons pick the next
' page from the current tab's name and from which of OutLea, OutGmp and OutKml is checked. With
' OutLea checked the route passes through TabLea before TabHtm. With only OutGmp it goes straight
' to TabHtm, and with neither it goes to TabKml. Both routes end on TabFin. Next checks its inputs
' first and shows a warning instead of moving when a check fails, and each move rebuilds the form
' caption from OrgCap and the new tab's text.
Imports Teigha.DatabaseServices

Partial Public Class MapPublish
    Inherits System.Windows.Forms.Form

    Private Sub PrgBak_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrgBak.Click

        Select Case TabCon.SelectedTab.Name

            Case "TabGeo"
                ' TabBeg is the first page, so Back is disabled here; a later successful Next
                ' turns it back on.
                TabCon.SelectedTab = TabBeg
                PrgBak.Enabled = False

            Case "TabLea"
                TabCon.SelectedTab = TabGeo

            Case "TabHtm"
                ' If neither OutLea nor OutGmp is checked, no branch matches and the current tab
                ' stays selected.
                If OutLea.Checked Then
                    TabCon.SelectedTab = TabLea
                ElseIf OutGmp.Checked Then
                    TabCon.SelectedTab = TabGeo
                End If

            Case "TabKml"
                TabCon.SelectedTab = TabGeo

            Case "TabFin"
                If OutLea.Checked OrElse OutGmp.Checked Then
                    TabCon.SelectedTab = TabHtm
                Else
                    TabCon.SelectedTab = TabKml
                End If
                ' Restores the label that was changed to "Finish" when TabFin was reached.
                PrgFor.Text = "Next >"

        End Select

        Text = OrgCap & " - " & TabCon.SelectedTab.Text

    End Sub

    Private Sub PrgFor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrgFor.Click
        Dim MsgTxt As String = ""

        Select Case TabCon.SelectedTab.Name
            Case "TabBeg"
                If OutGmp.Checked Then
                    If GmpKey.Text.Length > 0 Then
                        TabCon.SelectedTab = TabGeo
                    Else
                        MsgTxt = "Google API Key Blank"
                    End If
                Else
                    TabCon.SelectedTab = TabGeo
                End If


            Case "TabGeo"
                Dim CanMove As Boolean = True
                ' The object check applies only when GeoUsd is checked; otherwise an empty OidLst
                ' still lets the wizard move on.
                If GeoUsd.Checked And OidLst.Count = 0 Then
                    MsgTxt = "No Objects Selected"
                    CanMove = False
                End If
                If CanMove Then
                    If OutLea.Checked Then
                        TabCon.SelectedTab = TabLea
                    Else
                        If OutGmp.Checked Then
                            TabCon.SelectedTab = TabHtm
                        Else
                            TabCon.SelectedTab = TabKml
                        End If
                    End If
                End If

            Case "TabPar"
                If OutLea.Checked Then
                    TabCon.SelectedTab = TabLea
                Else
                    If OutGmp.Checked Then
                        TabCon.SelectedTab = TabHtm
                    Else
                        TabCon.SelectedTab = TabKml
                    End If
                End If

            Case "TabLea"
                TabCon.SelectedTab = TabHtm

            Case "TabHtm", "TabKml"
                TabCon.SelectedTab = TabFin
                PrgFor.Text = "Finish"

            Case "TabFin"
                ' Both buttons stay disabled while output is generated. Only the first checked
                ' option runs, in the order KML, Google Maps, Leaflet.
                PrgBak.Enabled = False
                PrgFor.Enabled = False
                If OutKml.Checked Then
                    GenerateEarth()
                ElseIf OutGmp.Checked Then
                    GenerateMaps()
                ElseIf OutLea.Checked Then
                    GenerateLeaf()
                End If
                Me.Close()

        End Select

        ' A non-empty MsgTxt means a check failed and no tab change happened, so only the warning
        ' is shown. Otherwise Back is enabled, because after any forward move there is a page
        ' behind, and the caption is refreshed.
        If DotNetSupp.GenStrings.IsValid(MsgTxt) Then
            MsgBox(MsgTxt, MsgBoxStyle.Exclamation, Text)
        Else
            PrgBak.Enabled = True
            Me.Text = OrgCap & " - " & TabCon.SelectedTab.Text
        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

End Class
