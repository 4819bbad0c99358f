' Reassigns selected lightweight polylines to a major or a minor layer, depending on whether their
' elevation is a multiple of an integer interval. Load fills both layer combo boxes from the
' drawing's layers and restores the interval from the registry. Closing saves it back. Accept
' stays disabled until a selection succeeds, so a selection must come before the layer pass.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.Runtime
Imports SupportEditor
Imports SupportDatabase
Imports DotNetSupp

Partial Public Class PlcIndexLayer
    Dim LayLst As List(Of String)
    ''' <summary>
    ''' Starts empty and is replaced on each successful selection.
    ''' </summary>
    Dim OidLst As List(Of ObjectId) = New List(Of ObjectId)
    ''' <summary>
    ''' Serves as both the registry key and the help topic.
    ''' </summary>
    Dim ObjKey As String = "PlcLayInd"
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        Dim Ind As Integer = GenStrings.ToInteger(MajInt.Text)
        ' A zero interval is rejected here, so no elevation is ever tested against zero.
        If Ind = 0 Then
            MajInt.Focus()
            Exit Sub
        End If
        Using lTrx As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim laymaj As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LayerAdd(ActDbs, MajLay.Text, -1)
            Dim laymin As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LayerAdd(ActDbs, MinLay.Text, -1)
            For Each aOid As Teigha.DatabaseServices.ObjectId In OidLst
                ' The cast relies on the LWPOLYLINE selection filter. Objects are opened for write
                ' inside the transaction.
                Dim PlcEnt As Teigha.DatabaseServices.Polyline = aOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                ' Rounding to three decimals first means 20.0004 becomes 20, and 20 Mod 10 = 0
                ' gives the major layer. 25 or 20.5 leave a remainder and go to the minor layer.
                If Math.Round(PlcEnt.Elevation, 3) Mod Ind = 0 Then
                    PlcEnt.LayerId = laymaj
                Else
                    PlcEnt.LayerId = laymin
                End If
            Next
            lTrx.Commit()
        End Using
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub HelpShow_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub MainForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, Cancel included, so the typed interval is kept either way.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MajInt", MajInt.Text)
    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        MajInt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MajInt", "10")
        Using lTrx As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
            LayLst = SupExtDatabase.LayerList(ActDbs, False)
            lTrx.Commit()
        End Using
        LayLst.Sort()
        MajLay.Items.AddRange(LayLst.ToArray)
        ' The default names are set as text even when no such layer exists in the list.
        MajLay.Text = "CONTMAJ"
        MinLay.Items.AddRange(LayLst.ToArray)
        MinLay.Text = "CONTMIN"
        If MajInt.Text = "" Then MajInt.Text = "10"
        SelInf.Text = ""
        Accept.Enabled = False
        Cancel.Focus()
    End Sub

    Private Sub SelPol_Click(sender As System.Object, e As System.EventArgs) Handles SelPol.Click
        ' The form is hidden so the user can pick in the drawing. It is shown again whatever the
        ' result.
        Me.Hide()
        ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")
        Dim FltLst As List(Of TypedValue) = New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
        Dim TypFlt As SelectionFilter = New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(TypFlt)
        If SelRes.Status = PromptStatus.OK Then
            ' A cancelled or failed selection keeps the previous list and Accept state.
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            SelInf.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
            Accept.Enabled = True
        End If
        Me.Show()
    End Sub
End Class
