' Lets the user pick drawing objects, choose an output target and export those objects through
' MapFile. ObjSel_Click fills OidLst from an editor selection and enables Accept. Accept_Click
' builds the output path from either the shapefile folder and base name or the target file box,
' opens each selected id inside a transaction and hands the entities to MapFile.Export. The two
' output options switch which input controls are enabled, and their checked states are read
' through GenRegistry on load and written back on close.
Imports DotNetSupp

Public Class MapExport
    ''' <summary>
    ''' Ids from the most recent successful selection, replaced as a whole each time rather than
    ''' appended to.
    ''' </summary>
    Private OidLst As New List(Of Teigha.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Also passed to ShowHelp as the help topic key.
    ''' </summary>
    Private ObjKey As String = "MapFilExp"								' Registry Key Suffix
    Private WrkDat As DataTable											' Working Data
    '
    ' ============================================================================================================================================================
    '
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Dim MapFil As String = ""										' Working File
        ' Set by any failed check so a single exit point below handles every validation failure.
        Dim Abrt As Boolean = False
        '
        If OptShp.Checked Then
            If ShpPth.Text.Length > 0 Then
                If ShpBas.Text.Length > 0 Then
                    ' For example, a path of Out and a base of Parcl give Out\Parcl.shp.
                    MapFil = ShpPth.Text & "\" & ShpBas.Text & ".shp"
                Else
                    MsgBox("ShapeFile Base is Blank", MsgBoxStyle.Exclamation, Text) : Abrt = True
                End If
            Else
                MsgBox("ShapeFile Path is Blank", MsgBoxStyle.Exclamation, Text) : Abrt = True
            End If
        Else
            ' In this single-line If, both statements after Else run only when TarFil is blank, so
            ' Abrt is not set when a file is given.
            If TarFil.Text.Length > 0 Then MapFil = TarFil.Text Else MsgBox("No Output File Designated", MsgBoxStyle.Exclamation, Text) : Abrt = True
        End If
        ' Resetting the dialog result to None keeps a modal dialog open so the user can fix the
        ' blank field.
        If Abrt Then DialogResult = Windows.Forms.DialogResult.None : Exit Sub
        '
        Using Trn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), Teigha.DatabaseServices.OpenMode.ForWrite)
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Object Information ... ", False)
            Dim EntLst As New List(Of Teigha.DatabaseServices.Entity)
            For Each ObjId As Teigha.DatabaseServices.ObjectId In OidLst
                ' DirectCast throws if a selected object is not an Entity.
                EntLst.Add(DirectCast(ObjId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity))
            Next ObjId
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Collecting Object Information ... Done.", True)
            Dim MapExp As New MapFile
            MapExp.Entities = EntLst
            MapExp.Export(MapFil)
            Trn.Commit()
        End Using
        ' Closing raises FormClosing, which stores the option states.
        Me.Close()
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' === Save Settings to Registry
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptShp", OptShp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptOth", OptOth.Checked)
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' When nothing is stored yet, the other-format option is checked and the shapefile option
        ' is not.
        OptShp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "OptShp", False))
        OptOth.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "OptOth", True))
        ShpPth.Text = SupExtEditor.DwgPath(SupExtEditor.ActEdt())
        ' Only the first five characters of the drawing name are kept, so Parcels becomes Parce,
        ' and a shorter name is kept whole.
        ShpBas.Text = Strings.Left(SupExtEditor.DwgName(SupExtEditor.ActEdt()), 5)
        ObjSel.Focus()
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub ObjSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjSel.Click
        ' The form is hidden so the user can pick objects in the drawing, then shown again
        ' whatever the prompt status.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Dim SSR As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection()
        ' On cancel or error, the previous selection, its count label and the Accept state stay as
        ' they were.
        If SSR.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(SSR.Value.GetObjectIds())
            ' For example, twelve picked objects show as (12) Objects Selected.
            ObjRes.Text = "(" & Format(OidLst.Count) & ") Objects Selected"
            Accept.Enabled = True
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub OutOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptShp.CheckedChanged, OptOth.CheckedChanged
        ' One handler serves both option buttons, enabling the shapefile controls or the target
        ' file controls to match whichever is checked.
        ShpLb1.Enabled = OptShp.Checked
        ShpLb2.Enabled = OptShp.Checked
        ShpLb3.Enabled = OptShp.Checked
        ShpPth.Enabled = OptShp.Checked
        ShpBas.Enabled = OptShp.Checked
        ShpSel.Enabled = OptShp.Checked
        TarLbl.Enabled = OptOth.Checked
        TarFil.Enabled = OptOth.Checked
        TarSel.Enabled = OptOth.Checked
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub ShpSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShpSel.Click
        Using Dia As New System.Windows.Forms.FolderBrowserDialog
            Dia.Description = "Output Folder"
            ' Without a new-folder button, the user can only choose an existing folder.
            Dia.ShowNewFolderButton = False
            Dia.SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt())
            If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ShpPth.Text = Dia.SelectedPath
            End If
        End Using
    End Sub
    '
    ' ============================================================================================================================================================
    '
    Private Sub TarSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarSel.Click
        Dim Flters As List(Of String) = MapSupport.MapExportFilters()
        ' The shapefile entry is dropped because shapefile output is set through the separate path
        ' and base fields, and Remove changes nothing if the text does not match exactly.
        Flters.Remove("ESRI Shape File (*.shp)")
        Using Dia As New System.Windows.Forms.SaveFileDialog
            Dia.Filter = GenSystem.ExtFilters(Flters)
            Dia.Title = "Specify Target File"
            ' With the prompt off, an existing file can be chosen without a warning.
            Dia.OverwritePrompt = False
            If Dia.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TarFil.Text = Dia.FileName
            End If
        End Using
    End Sub
    '
    ' ============================================================================================================================================================
    '
End Class
