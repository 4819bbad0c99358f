' Adds survey points one at a time to the active drawing from typed or picked coordinates. On load
' it restores five "retain" checkbox states from the registry and fills the group list, next point
' number and surface names inside a transaction on the active database; closing the form writes
' those checkboxes back. Process_Click builds a SurveyPoint, hands it to Points.Add with the
' chosen group, then advances the number and clears each field whose retain box is unchecked.
' Ctrl+Enter in any input field triggers Process, and Escape closes the form.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Windows.Forms

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.EditorInput

Imports DotNetSupp

Public Class PntAddDialog
  ''' <summary>
  ''' Re-entry guard for Process_Click, set True only while the fields are being reset after a
  ''' successful add.
  ''' </summary>
  Private AddAct As Boolean = False
  ''' <summary>
  ''' Serves both as the registry subkey for the retain flags and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "PntAddSng"

  Private Sub NxtNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NxtNum.Click
    Using act_tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      PntNum.Text = Points.GetNext.ToString
      ' The whole number is selected so typing replaces the suggested value.
      PntNum.SelectionStart = 0
      PntNum.SelectionLength = Len(PntNum.Text)
      PntNum.Focus()
      act_tr.Commit()
    End Using
  End Sub

  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    GenRegistry.RegPutValue("MapWorks", ObjKey, "RetGrp", RetGrp.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "RetNor", RetNor.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "RetEas", RetEas.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "RetElv", RetElv.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "RetDes", RetDes.Checked)
  End Sub

  Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    End If
  End Sub

  Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
      GenForms.SetDark(Me, AppSupport.AppUseBlu)
    End If
    If Not Debugger.IsAttached() Then
      Me.Text = "MapWorks " & Me.Text
    End If

    RetGrp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "RetGrp", False)
    RetNor.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "RetNor", False)
    RetEas.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "RetEas", False)
    RetElv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "RetElv", False)
    RetDes.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "RetDes", False)

    Using act_tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

      Dim GroName As List(Of String) = Points.GroupNames
      ' The first group is preselected only when groups exist; otherwise the group text stays
      ' empty.
      If GroName.Count > 0 Then
        PntGrp.Items.AddRange(GroName.ToArray)
        PntGrp.Text = PntGrp.Items(0)
      End If
      PntNum.Text = Points.GetNext.ToString
      ' Surface names let the elevation box take either a number or a surface to sample at Process
      ' time.
      PntElv.Items.AddRange(SupExtDictionary.KeyArray(Surfaces.GetNameDict))

      act_tr.Commit()
    End Using
    Me.KeyPreview = True
    GenSystem.DoEvents()
  End Sub

  Private Sub PntPik_Click(sender As System.Object, e As System.EventArgs) Handles PntPik.Click
    ' The form is hidden so the user can pick in the drawing, and it is shown again whatever the
    ' prompt result.
    SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

    Dim pntopts As New PromptPointOptions(vbCrLf & "DS> Point Location: ")
    Dim pntres As PromptPointResult = SupExtEditor.ActEdt.GetPoint(pntopts)
    If pntres.Status = PromptStatus.OK Then
      PntNor.Text = Format(pntres.Value.Y, "0.00000000")
      PntEas.Text = Format(pntres.Value.X, "0.00000000")
      ' Z overwrites the elevation only when elevation is not retained and the box is empty or
      ' numeric, so a chosen surface name survives.
      If Not RetElv.Checked AndAlso (PntElv.Text = "" Or IsNumeric(PntElv.Text) = True) Then
        PntElv.Text = Format(pntres.Value.Z, "0.00000000")
      End If
      PntElv.Focus()
    End If
    SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
  End Sub

  Private Sub Process_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Process.Click
    If AddAct Then
      Exit Sub
    End If

    Using act_tr As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
      Dim adding As New SurveyPoint
      ' Both northing and easting must be numeric, or no point is built; the transaction is
      ' committed either way.
      If PntNor.Text.Length > 0 AndAlso PntEas.Text.Length > 0 AndAlso IsNumeric(PntNor.Text) AndAlso IsNumeric(PntEas.Text) Then
        adding.Point = PntNum.Text
        adding.Northing = PntNor.Text
        adding.Easting = PntEas.Text
        If PntElv.Text = "" Then
          adding.Elevation = 0
        ElseIf IsNumeric(PntElv.Text) Then
          adding.Elevation = PntElv.Text
        Else
          ' Non-numeric text is taken as a surface name and sampled at the location built from the
          ' northing and easting set above; a result of -32000 or below leaves the elevation
          ' unchanged.
          Dim Elv As Double = Surfaces.ElevAtPoint(adding.Location, PntElv.Text)
          If Elv > -32000 Then
            SupExtPoint3d.SetElevAbsolute(adding.Location, Elv)
          End If
        End If
        adding.RawDescription = PntDes.Text
        adding.FullDescription = PntDes.Text
        Dim lst As New List(Of SurveyPoint)({adding})
        ' The add counts as successful only when Add returns as many entries as were passed, here
        ' one.
        If Points.Add(lst, True, PntGrp.Text).Count = lst.Count Then
          AddAct = True
          If IsNumeric(PntNum.Text) Then
            ' A numeric number advances, so "1005" becomes "1006"; any other text is cleared.
            PntNum.Text = Format(CLng(PntNum.Text) + 1, "")
          Else
            PntNum.Text = ""
          End If
          If Not RetGrp.Checked Then
            PntGrp.Text = ""
          End If
          If Not RetNor.Checked Then
            PntNor.Text = ""
          End If
          If Not RetEas.Checked Then
            PntEas.Text = ""
          End If
          If Not RetElv.Checked Then
            PntElv.Text = ""
          End If
          If Not RetDes.Checked Then
            PntDes.Text = ""
          End If
          PntNum.Focus()
          AddAct = False
        Else
          MsgBox("Error Creating Point", MsgBoxStyle.Exclamation, Me.Text)
        End If
      Else
        MsgBox("Error Creating Point", MsgBoxStyle.Exclamation, Me.Text)
      End If
      act_tr.Commit()
    End Using
    ' The screen is refreshed after the commit so the new point appears.
    SupExtEditor.ActEdt.UpdateScreen()
    GenSystem.DoEvents()
  End Sub

  Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub TilesKeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles PntElv.KeyDown, PntDes.KeyDown,
  PntNum.KeyDown, PntEas.KeyDown, PntNor.KeyDown
    ' Because = binds tighter than And, this tests Control And (KeyCode = Enter), so only
    ' Ctrl+Enter clicks Process.
    If e.Control And e.KeyCode = Keys.Enter Then
      Process.PerformClick()
    End If
  End Sub

End Class
