' Dialog that erases selected lightweight polylines whose elevation is not a whole multiple of an
' interval typed by the user. Loading restores the last interval from the registry and keeps
' Accept disabled. A pick step fills the shared id list and then enables Accept. Accept erases the
' matching polylines in one transaction, and closing the form saves the interval text.
Imports System.Collections.Generic

Imports System.Windows.Forms

Imports IntelliCAD.EditorInput

Imports Teigha.Core
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Imports DotNetSupp

Imports TD = Teigha.DatabaseServices

Public Class PlcIntermediate
  Private OidLst As New List(Of ObjectId)
  Private ObjKey As String = "PlcDelInt"

' ------------------------------------------------------------------------------------------------
  Private Sub Accept_Click(ByVal sender As System.Object,
                           ByVal e As System.EventArgs) Handles Accept.Click
  ' Text that is not numeric makes the conversion throw.
  Dim Intvl As Integer = CLng(MajInt.Text)
  ' Zero stops here, before the modulo, and the form stays open.
  If Intvl = 0 Then Exit Sub

    Dim NewPerms As New Dictionary(Of String, String)

    ' All erasures are committed together, and an exception before Commit erases nothing.
    Using ThisTrans As Transaction = ActDbs().TransactionManager.StartTransaction
      For Each Oid As ObjectId In OidLst
      ' The cast relies on the selection filter admitting only LWPOLYLINE entities.
      Dim ThisPlin As Polyline = Oid.GetObject(OpenMode.ForWrite)
        ' Elevation is rounded to 3 decimals first. With interval 10, elevation 20.0004 rounds to
        ' 20, so it is kept, while 15 or 20.0006 (rounds to 20.001) leaves a remainder and is
        ' erased.
        If Math.Round(ThisPlin.Elevation, 3) Mod Intvl <> 0 Then
          ThisPlin.Erase()
        End If
      Next
      ThisTrans.Commit()
    End Using

    Close()
  End Sub

' ------------------------------------------------------------------------------------------------
  Private Sub Cancel_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles Cancel.Click
    Close
  End Sub

' ------------------------------------------------------------------------------------------------
  Private Sub MainForm_FormClosing(ByVal sender As Object, _
                                   ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

    ' This runs on every close, including Cancel, and saves the text as typed.
    GenRegistry.RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
  End Sub

' ------------------------------------------------------------------------------------------------
  Private Sub MainForm_Load(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load

    If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

    MajInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MajInt", "10")

    SelInf.Text = ""
    ' Accept stays disabled until a selection succeeds.
    Accept.Enabled = False
    Cancel.Focus

    GenSystem.DoEvents()
  End Sub

' ------------------------------------------------------------------------------------------------
  Private Sub SelPol_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles SelPol.Click

    ' Hidden so the user can pick in the drawing.
    Me.Hide()
    ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")

    Dim FltLst As New List(Of TypedValue)
  
    FltLst.Add(New TypedValue(CInt(DxfCode.Start), "LWPOLYLINE"))
   
    Dim Filter As SelectionFilter = New SelectionFilter(FltLst.ToArray())
    Dim SelInf As PromptSelectionResult = ActEdt.GetSelection(Filter)

    If SelInf.Status = PromptStatus.OK Then
      ' Only a successful pick replaces the list, so a cancelled pick keeps the earlier selection.
      OidLst = New List(Of ObjectId)(SelInf.Value.GetObjectIds)
      ' Me. is needed because the local SelInf shadows the label.
      Me.SelInf.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
      Accept.Enabled = True
    End If

    Me.Show()
  End Sub

' ------------------------------------------------------------------------------------------------
  Private Sub ShoHlp_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt(), ObjKey)
  End Sub
End Class
