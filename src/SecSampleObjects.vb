Imports Teigha
Imports Teigha.DatabaseServices
Imports IntelliCAD
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1001:TypesThatOwnDisposableFieldsShouldBeDisposable")> _
Public Class SecSampleObjects

    ''' <summary>
    ''' Stays True while Load fills the lists, so the SelectedIndex = 0 set there does not load
    ''' sample series before the layer lists exist.
    ''' </summary>
    Private IsInit As Boolean = True
    Private AliInf As Alignments.AlignInfo = Nothing
    Private ObjKey As String = "SecIntObj"
    Private StaFmt As String = MapDefault.AliStaFmt

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        If IsInit = False Then
            Using Trans As DatabaseServices.Transaction = ActDbs().TransactionManager.StartTransaction
                Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                ' Overwrites any typed series name on each alignment change, e.g. alignment "Main"
                ' gives "Main-Sections".
                SerNam.Text = AliLst.Text & "-Sections"
                ' Cleared first so series from the previous alignment do not remain in the list.
                SmpLst.Items.Clear()
                SmpLst.Items.AddRange(ComSections.GetSeriesNames(AliInf.HorOid).ToArray)
                If SmpLst.Items.Count > 0 Then
                    SmpLst.SelectedIndex = 0
                End If
                Trans.Commit()
            End Using
            ' OK starts disabled and is enabled only after an alignment has been processed here,
            ' even when it has no sample series.
            Accept.Enabled = True
        End If
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        ' Hidden so the user can pick in the drawing. It is shown again whether or not the pick
        ' succeeds.
        FormHide(ActEdt, Me, False)
        Dim PSO As New EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PSO.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PSR As EditorInput.PromptEntityResult = ActEdt().GetEntity(PSO)
        If PSR.Status = EditorInput.PromptStatus.OK Then
            Dim Oid As DatabaseServices.ObjectId = PSR.ObjectId
            Using Trans As DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ALi As Alignments.AlignInfo = Alignments.GetInfo(Oid)
                If ALi.HorOid.IsValid = True Then
                    ' When the name is listed, this selects it, which fires SelectedIndexChanged
                    ' and reloads the sample series.
                    AliLst.Text = ALi.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & ALi.AliNam & " (" & ALi.BegSta.ToString("0.00") & " > " & ALi.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, False)
        Next
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saved on every close, including Cancel and Escape.
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) = True Then
            SetDark(Me, AppUseBlu)
        End If
        If System.Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections")
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        Using Trans As DatabaseServices.Transaction = ActDbs().TransactionManager.StartTransaction
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                Me.AliLst.SelectedIndex = 0
            End If
            Dim LayLst As List(Of String)
            LayLst = LayerList(ActDbs, False)
            Me.DrwLay.Items.AddRange(LayLst.ToArray)
            SecLay.Items.AddRange(LayLst.ToArray)
            Trans.Commit()
        End Using
        ' Lets the form see Escape in KeyDown whichever control has focus.
        KeyPreview = True
        IsInit = False
        ' The one load of sample series for the first alignment. It runs only after IsInit is
        ' cleared and the layers are filled. The handler ignores sender and e, so Nothing is
        ' passed.
        AliLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click
        Dim PSO As New EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PSO.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PSR As EditorInput.PromptEntityResult = ActEdt().GetEntity(PSO)
        If PSR.Status = EditorInput.PromptStatus.OK Then
            Dim Oid As DatabaseServices.ObjectId = PSR.ObjectId
            Using Trans As DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim Ent As DatabaseServices.Entity = Oid.GetObject(DatabaseServices.OpenMode.ForRead)
                ' Entities without DSMW_SECSRC xdata leave the sample series unchanged.
                If XdataNames(Ent).Contains("DSMW_SECSRC") = True Then
                    Dim Xdt As Array = Ent.GetXDataForApplication("DSMW_SECSRC").AsArray
                    SmpLst.Text = CType(Xdt(3), TypedValue).Value.ToString
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Same action as the SelAll context menu item.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, True)
        Next
    End Sub

    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, False)
        Next
    End Sub


End Class
