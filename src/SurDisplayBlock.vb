Public Class SurDisplayBlock
    ''' <summary>
    ''' Registry subkey for saved settings and topic key for help.
    ''' </summary>
    Private ObjKey As String = "SurDisBlk"

#Region "Form and Components"
#Region "Contructor and Dispose()"
#End Region
#End Region

#Region "Form Buttons"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If Not SurLst.SelectedIndex > -1 Then
            MsgBox("No Surface Selected", vbExclamation + vbOKOnly, Me.Text)
            Exit Sub
        End If
        Dim ThisDrw = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument
        Dim db As Teigha.DatabaseServices.Database = ThisDrw.Database
        Using tr As Teigha.DatabaseServices.Transaction = db.TransactionManager.StartTransaction()
            ' Open Model space Block Table Record for instance.
            Dim BlkTbl As Teigha.DatabaseServices.BlockTable = db.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
            Dim BlkTblRec As Teigha.DatabaseServices.BlockTableRecord = tr.GetObject(BlkTbl(Teigha.DatabaseServices.BlockTableRecord.ModelSpace), Teigha.DatabaseServices.OpenMode.ForWrite)

            ' Without Commit, disposing the transaction at End Using rolls it back.
            tr.Commit()
        End Using
        Me.Close()
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' With no saved width the current Panel1 width is the default. Panel1 is the fixed panel,
        ' so this width holds when the form resizes.
        Me.SplCon.SplitterDistance = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        ' Lets the form see Escape in KeyDown before the focused control does.
        Me.KeyPreview = True
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub SurLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SurLst.SelectedIndexChanged
        ' With exactly one item selected, the label keeps its previous text.
        If SurLst.SelectedItems.Count <> 1 Then SurSta.Text = "(" & SurLst.SelectedItems.Count & ") Surfaces Selected"
    End Sub

#End Region

End Class
