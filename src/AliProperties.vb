' Lets the user pick a polyline in the drawing, shows its alignment name, description and starting
' station, and writes edits back. On load, the form prompts for an entity and fills the boxes from
' GetInfo, or closes if nothing is selected. Accept rejects a blank name or one another alignment
' already uses, ignoring case. It then saves through SetInfo for lightweight polylines and
' commits. AliInf is the state shared between loading and accepting.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports TorneTix.SupExtDatabase

Imports IntelliCAD.EditorInput
Imports TorneTix.SupExtEditor

Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenSystem


Public Class AliProperties
  ''' <summary>
  ''' Filled in MainForm_Load; Accept is enabled only after that succeeds, so Accept_Click can read
  ''' it.
  ''' </summary>
  Dim AliInf As AlignInfo = Nothing
  Dim ObjKey As String = "AliSetPrp"

  Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

    If GenStrings.IsValid(AliNam.Text) Then ' text has characters
      Dim ObjAli = AliInf
      Using Tx = ActDbs.TransactionManager.StartTransaction
        ModelSpace(ActDbs, OpenMode.ForWrite)
        Dim ErrMsg As String = ""
        Dim Names As List(Of String) = Alignments.GetList()
        ' A new alignment clashes with any existing name; an existing one clashes only if renamed
        ' to a taken name, so "Main" to "MAIN" passes.
        If Not AliInf.ValAli And GenStrings.Contains(Names, AliNam.Text, True) Then
          ErrMsg = "Name Already Exists"
        ElseIf AliInf.ValAli AndAlso (AliInf.AliNam.ToUpper <> AliNam.Text.ToUpper And GenStrings.Contains(Names, AliNam.Text, True)) Then
          ErrMsg = "Name Already Exists"
        End If
        If ErrMsg = "" Then
          ' Other object types skip the update, yet the transaction still commits and the form
          ' closes.
          If AliInf.HorOid.ObjectClass.DxfName = "LWPOLYLINE" Then
            AliInf.AliNam = AliNam.Text
            AliInf.AliDes = AliDes.Text
            AliInf.BegSta = ToDouble(AliBeg.Text)
            SetInfo(AliInf)
          End If
          Tx.Commit()
          Close()
        Else
          MsgBox(ErrMsg, vbExclamation, "MapWorks")
        End If
      End Using
    Else
      MsgBox("Name Cannot Be Blank", vbExclamation, "MapWorks")
    End If

  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
    Close()
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If DarkTheme(ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

    Dim SelOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
    SelOpt.SetRejectMessage(vbLf & "DS> Selection Error, No Alignment Selected !")
    ' True requests an exact match on the Polyline class.
    SelOpt.AddAllowedClass(GetType(Polyline), True)
    Dim SelRes As PromptEntityResult = ActEdt.GetEntity(SelOpt)
    If SelRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
      Using Tx = ActDbs.TransactionManager.StartTransaction
        AliInf = GetInfo(SelRes.ObjectId)
        AliNam.Text = AliInf.AliNam
        AliDes.Text = AliInf.AliDes
        AliBeg.Text = AliInf.BegSta.ToString
      End Using
      Accept.Enabled = True
      AliNam.Focus()
    Else
      ' Hidden before closing, since no selection leaves nothing to edit.
      Opacity = 0
      DoEvents()
      Close()
    End If

  End Sub
End Class
