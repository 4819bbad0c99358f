' Drives the import and export tabs of the shape manager form. On load it restores control states,
' splitter positions, the active tab and the settings file path from the registry, and on first
' show it fills the import list and picks the first export grouping. Each import row keeps its
' extra properties as one text cell of newline-separated name:value pairs: ImportMainToGrid splits
' that cell into PrpGrd for editing, and ImportGridToMain writes PrpGrd back into the current row.
' Import rows can be saved to and loaded from a settings table keyed by file name. On the export
' side the grouping chosen in ExpCbo rebuilds ExpDic, a map from group name to object ids, which
' feeds the checked list and the count grid.
Imports System.Windows.Forms
Imports System.IO
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports DotNetSupp

Partial Public Class MapShapeMan
    Inherits Form

    ''' <summary>
    ''' Runs the whole restore in a fixed order: registry values first, then the folders built from
    ''' the drawing path, then the saved tab. IsInit is cleared only as the last step, after every
    ''' control has its value.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' The current panel width is the fallback, so with no stored value the splitter stays
        ' where the designer put it.
        VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        DrwCol.Items.AddRange(BuildDrawCodes.ToArray)

        ImpHyp.Checked = RegGetValue("MapWorks", ObjKey, "ImpHyp", True)
        ImpGrp.Checked = RegGetValue("MapWorks", ObjKey, "ImpGrp", True)
        ImpUpd.Checked = RegGetValue("MapWorks", ObjKey, "ImpUpd", True)

        ExpChd.Checked = RegGetValue("MapWorks", ObjKey, "ExpChd", True)
        ExpChp.Checked = RegGetValue("MapWorks", ObjKey, "ExpChp", True)
        ExpChl.Checked = RegGetValue("MapWorks", ObjKey, "ExpChl", True)
        ExpNum.Checked = RegGetValue("MapWorks", ObjKey, "ExpNum", True)

        RevSiz.Text = RegGetValue("MapWorks", ObjKey, "LabSiz", "8")
        RevSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "RevSpl", RevSpl.Panel1.Height)
        RevZom.Text = RegGetValue("MapWorks", ObjKey, "ZomBuf", "50.0")

        DwgFol.Text = DwgPath(ActEdt)
        ' The folder name is added with no separator, so the result is a subfolder only when the
        ' drawing path already ends in one, e.g. "C:\Maps\" gives "C:\Maps\Import".
        ImpFol.Text = DwgFol.Text + "Import"
        ExpFol.Text = DwgFol.Text + "Export"

        Dim StrPag As String = RegGetValue("MapWorks", ObjKey, "TabPag", "TabImp")
        ' The stored value is a tab page name used as the lookup key, defaulting to the import
        ' tab.
        TabCon.SelectTab(TabCon.TabPages.Item(StrPag))

        TrnSmt = RegGetValue("MapWorks", ObjKey, "TrnSmt", DwgFol.Text + "Settings.smt")

        ' Called by hand after the tab is restored, so a form that reopens on the review tab has
        ' its view drawn at once.
        MainForm_Resize(Nothing, Nothing)
        ' The settings grid is loaded only when the stored or default file exists; otherwise
        ' TrnGrd keeps its designer contents.
        If File.Exists(TrnSmt) Then FileLoad(TrnGrd, "", TrnSmt)

        Me.KeyPreview = True
        ClearAll(DwgVue)

        TabCon.Focus()
        IsInit = False
    End Sub

    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If TabCon.SelectedTab.Name = "TabRev" Then
            RedrawAll(DwgVue)
        End If
    End Sub

    ''' <summary>
    ''' Once the form is on screen, the import list is filled from the import folder when that
    ''' folder exists, and the export list from the first grouping when none is chosen yet.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Done on Shown rather than Load so the form is already visible while the import folder is
        ' read.
        If Directory.Exists(ImpFol.Text) Then ImpFil_Click(Nothing, Nothing)
        ' Setting the index raises ExpCbo_SelectedIndexChanged, which scans the drawing for the
        ' first grouping mode.
        If ExpCbo.SelectedIndex < 0 Then ExpCbo.SelectedIndex = 0
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub TabCon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabCon.SelectedIndexChanged
        ' The folder controls are hidden only on the review tab, which does not use the import or
        ' export folders.
        If TabCon.SelectedTab.Name = "TabRev" Then
            FolFrm.Visible = False
        Else
            FolFrm.Visible = True
        End If
    End Sub

    Private Sub FldAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FldAll.Click
        ' Column 0 of FldGrd holds the checkbox for each field.
        For J As Integer = 0 To FldGrd.RowCount - 1
            FldGrd(0, J).Value = True
        Next
    End Sub
    Private Sub FldGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
        ' Commits checkbox edits at once so the new value is stored without leaving the cell, then
        ' redraws ImpGrd so it reflects the changed field choice. Text cells keep the normal
        ' commit-on-leave behaviour.
        If FldGrd.IsCurrentCellDirty AndAlso (FldGrd.Columns(FldGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell))) Then
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ImpGrd.Refresh()
        End If
    End Sub
    Private Sub FldInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FldInv.Click
        For J As Integer = 0 To FldGrd.RowCount - 1
            ' Flips each row's check, so checked rows become unchecked and the reverse.
            FldGrd(0, J).Value = Not FldGrd(0, J).Value
        Next
    End Sub
    Private Sub FldNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FldNon.Click
        For J As Integer = 0 To FldGrd.RowCount - 1
            FldGrd(0, J).Value = False
        Next
    End Sub
    ''' <summary>
    ''' Replaces every "[Key]" token in the text with that key's value, e.g. "Pole [ID]" with ID =
    ''' "17" gives "Pole 17". Tokens with no matching key are left as they are.
    ''' </summary>
    Private Function FieldParse(ByVal FldTxt As String, ByVal DatDic As Dictionary(Of String, String)) As String
        Dim ParStr As String = FldTxt
        For Each Entry As KeyValuePair(Of String, String) In DatDic
            Dim TmpStr As String = "[" + Entry.Key + "]"
            If ParStr.Contains(TmpStr) Then ParStr = ParStr.Replace(TmpStr, Entry.Value)
        Next
        Return ParStr
    End Function

#Region "Import"
    Private Sub ImpExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpExl.Click
        SupExtDataGrid.SendToExcel(ImpGrd, True)
    End Sub
    Private Sub ImpGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImpGrd.CurrentCellDirtyStateChanged
        ' Commits every dirty cell at once, not only checkboxes, so a drop-down choice is stored
        ' the moment it is picked.
        If ImpGrd.IsCurrentCellDirty Then ImpGrd.CommitEdit(DataGridViewDataErrorContexts.Commit) : ImpGrd.Refresh()
    End Sub
    ''' <summary>
    ''' Handling the event with an empty body stops the grid from showing its default error dialog
    ''' for bad cell values.
    ''' </summary>
    Private Sub ImpGrd_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles ImpGrd.DataError
    End Sub
    Private Sub ImpLod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpImp.Click
        Using Dialog As New OpenFileDialog
            Dialog.Filter = "Shapefile Import Settings (*.smi)|*.smi"
            Dialog.Title = "Select Load File"
            If Dialog.ShowDialog = DialogResult.OK Then ImportLoadSet(Dialog.FileName)
        End Using
    End Sub
    Private Sub ImpPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpPrt.Click
        SupExtDataGrid.SendToBrowser(ImpGrd)
    End Sub
    Private Sub ImpSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpExp.Click
        Using Dialog As New SaveFileDialog
            Dialog.Filter = "Shapefile Import Settings (*.smi)|*.smi"
            Dialog.Title = "Specify Save File"
            If Dialog.ShowDialog = DialogResult.OK Then ImportSaveSet(Dialog.FileName)
        End Using
    End Sub
    Private Sub ImpSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpSel.Click
        Using Browse As New FolderBrowserDialog
            Browse.Description = "Select Folder"
            Browse.ShowNewFolderButton = False
            Browse.RootFolder = Environment.SpecialFolder.MyComputer
            Browse.SelectedPath = DwgPath(ActEdt)
            ' The caption is overwritten with the start path, so the dialog shows which folder it
            ' opened in.
            Browse.Description = Browse.SelectedPath
            If Browse.ShowDialog(Me) = DialogResult.OK Then ImpFol.Text = Browse.SelectedPath
        End Using
    End Sub
    Private Sub ImpTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpTbl.Click
        SendToTable(ImpGrd)
    End Sub
    Private Sub ImpWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpWrd.Click
        SupExtDataGrid.SendToWord(ImpGrd, True)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Adds a pair only when both name and value are filled. With a current row it overwrites that
    ''' row, otherwise it appends one. The current cell is then cleared, so the next add appends
    ''' unless a row is picked again.
    ''' </summary>
    Private Sub PrpAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrpAdd.Click
        If GenStrings.IsValid(PrpNam.Text) AndAlso GenStrings.IsValid(PrpVal.Text) Then
            If PrpGrd.CurrentCell IsNot Nothing Then
                PrpGrd(0, PrpGrd.CurrentCell.RowIndex).Value = PrpNam.Text
                PrpGrd(1, PrpGrd.CurrentCell.RowIndex).Value = PrpVal.Text
            Else
                PrpGrd.Rows.Add(PrpNam.Text, PrpVal.Text)
            End If
            PrpGrd.CurrentCell = Nothing
            ImportGridToMain()
            PrpNam.SelectedIndex = -1
            PrpVal.SelectedIndex = -1
        End If
    End Sub
    Private Sub PrpDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrpDel.Click
        ' Only acts when exactly one row is selected, and then rewrites the import row's property
        ' text.
        If PrpGrd.SelectedRows.Count = 1 Then RowDelete(PrpGrd) : ImportGridToMain()
    End Sub
    Private Sub PrpGrd_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles PrpGrd.DataError
    End Sub
    Private Sub PrpGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrpGrd.CurrentCellDirtyStateChanged
        If PrpGrd.IsCurrentCellDirty Then PrpGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
    Private Sub PrpUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrpUpd.Click
        ImportGridToMain()
    End Sub
    ''' <summary>
    ''' Joins all PrpGrd rows into the property cell of the current import row, so ImpGrd must have
    ''' a current cell. Colons are removed from names and values because the colon is the pair
    ''' separator. This also drops the trailing colon that ImportMainToGrid adds to names: rows
    ''' ("Type:", "Pole") and ("Height:", "12") become "Type:Pole" and "Height:12" on two lines.
    ''' </summary>
    Private Sub ImportGridToMain()
        Dim PrpStr As String = ""
        For J As Integer = 0 To PrpGrd.RowCount - 1
            Dim NamStr As String = PrpGrd(0, J).Value.ToString.Replace(":", "")
            Dim ValStr As String = PrpGrd(1, J).Value.ToString.Replace(":", "")
            ' A line break goes in only before the second and later pairs, so the text never
            ' starts with an empty line.
            PrpStr += IIf(GenStrings.IsValid(PrpStr), Environment.NewLine, "")
            PrpStr += NamStr + ":" + ValStr
        Next
        ImpGrd(PrpCol.Index, ImpGrd.CurrentCell.RowIndex).Value = PrpStr
    End Sub
#End Region
#Region "Hyperlink check"
    ''' <summary>
    ''' When hyperlinks are enabled and the source record has a non-empty Photo field, searches the
    ''' drawing folder and all its subfolders for that file name. A link is added only when exactly
    ''' one file matches; zero or several matches add nothing.
    ''' </summary>
    Public Sub ImportHyperCheck(ByRef AddEnt As Teigha.DatabaseServices.Entity, ByVal SrcDic As Dictionary(Of String, String))
        If ImpHyp.Checked Then ' Try to apply hyperlinks
            If SrcDic.ContainsKey("Photo") AndAlso GenStrings.IsValid(SrcDic("Photo")) Then
                Dim PhoNam As String = Path.GetFileName(SrcDic("Photo")).Replace("/", "\")
                Dim PhoMat As New List(Of String)(Directory.GetFiles(DwgFol.Text, PhoNam, SearchOption.AllDirectories))
                If PhoMat.Count = 1 Then
                    ' The link is stored relative to the drawing file, so it still resolves if the
                    ' drawing folder is moved as a whole.
                    Dim PhoRel As String = GetRelativePath(DwgFull(ActEdt), PhoMat.Item(0))
                    Using HypLkc As HyperLinkCollection = AddEnt.Hyperlinks
                        Using HypLnk As New HyperLink
                            ' The relative path is the link target and the bare file name is its
                            ' description, e.g. "Photos\P001.jpg" gives "P001".
                            HypLnk.Name = PhoRel : HypLnk.Description = IO.Path.GetFileNameWithoutExtension(PhoRel)
                            HypLkc.Add(HypLnk)
                        End Using
                    End Using
                End If
            End If
        End If
    End Sub
#End Region

#Region "Import save/load"
    ''' <summary>
    ''' Applies saved rows only to import rows whose file name matches exactly; saved rows for files
    ''' not in the grid are ignored. Exit For stops at the first matching grid row, so the same file
    ''' listed twice gets the settings only once.
    ''' </summary>
    Private Sub ImportLoadSet(ByVal FilNam As String)
        Dim SetTab As New DataTable("SET-SMI")
        LoadData(SetTab, FilNam)
        For Each DatRow As DataRow In SetTab.Rows
            For J As Integer = 0 To ImpGrd.RowCount - 1
                If ImpGrd(FilCol.Index, J).Value.Equals(DatRow("Fil")) Then
                    ' Column 1 is Drw in the order ImportSaveSet writes, so a saved drawing code
                    ' is applied only if it is still one of the drop-down's items. This keeps the
                    ' combo column from holding a value it cannot show.
                    If DrwCol.Items.Contains(DatRow.Item(1)) Then ImpGrd(FilCol.Index, J).Value = DatRow("Fil")
                    If DrwCol.Items.Contains(DatRow.Item(1)) Then ImpGrd(DrwCol.Index, J).Value = DatRow("Drw")
                    ImpGrd(PrpCol.Index, J).Value = DatRow("Prp")
                    For K As Integer = 1 To ImpGrd.ColumnCount - 1
                        ' Column 0 is skipped. Empty fields read back as DBNull and are turned
                        ' into empty text so later ToString calls on these cells get a string.
                        If IsDBNull(ImpGrd(K, J).Value) Then ImpGrd(K, J).Value = ""
                    Next
                    Exit For
                End If
            Next
        Next
    End Sub
    Private Sub ImportMainToGrid()
        If ImpGrd.CurrentCell IsNot Nothing Then
            PrpGrd.Rows.Clear()

            ' The formatted text is used and trimmed, so a blank or whitespace-only cell leaves
            ' PrpGrd empty.
            Dim PrpStr As String = ImpGrd(PrpCol.Index, ImpGrd.CurrentCell.RowIndex).FormattedValue.Trim()
            If GenStrings.IsValid(PrpStr) Then
                Dim PrpDic As Dictionary(Of String, String) = ImportPropToDict(PrpStr)
                For Each PrpEnt As KeyValuePair(Of String, String) In PrpDic
                    ' Names are shown with a trailing colon, which ImportGridToMain strips again
                    ' when writing back.
                    PrpGrd.Rows.Add(PrpEnt.Key + ":", PrpEnt.Value)
                Next
            End If
            ' No current cell means the next PrpAdd appends a new pair instead of overwriting the
            ' first row.
            PrpGrd.CurrentCell = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Turns "Type:Pole" and "Height:12" on separate lines into two entries by making line breaks
    ''' into "|" and splitting on it. A "|" inside a value therefore also splits it. A repeated name
    ''' makes Dictionary.Add throw.
    ''' </summary>
    Private Function ImportPropToDict(ByVal PrpStr As String) As Dictionary(Of String, String)
        Dim PrpDic As New Dictionary(Of String, String)
        PrpStr = PrpStr.Replace(Environment.NewLine, "|")
        Dim PrpMat As New List(Of String)(PrpStr.Split(CChar("|")))
        For Each SinStr As String In PrpMat
            ' SplitFirst and SplitLast, both with ":", supply the name and value, which are then
            ' trimmed.
            Dim NamStr As String = SplitFirst(SinStr, ":").Trim : Dim ValStr As String = SplitLast(SinStr, ":").Trim
            PrpDic.Add(NamStr, ValStr)
        Next
        Return PrpDic
    End Function
    ''' <summary>
    ''' Writes one row per import row with the three columns in the order ImportLoadSet reads them.
    ''' Fil is the key used to match rows back on load.
    ''' </summary>
    Private Sub ImportSaveSet(ByVal FilNam As String)
        Dim SetTab As New DataTable("SET-SMI")
        SetTab.Columns.Add("Fil", GetType(String))
        SetTab.Columns.Add("Drw", GetType(String))
        SetTab.Columns.Add("Prp", GetType(String))
        For J As Integer = 0 To ImpGrd.RowCount - 1
            Dim Newrow As DataRow = SetTab.Rows.Add()
            Newrow("Fil") = ImpGrd(FilCol.Index, J).Value
            Newrow("Drw") = ImpGrd(DrwCol.Index, J).Value
            Newrow("Prp") = ImpGrd(PrpCol.Index, J).Value
        Next
        SaveData(SetTab, FilNam)
    End Sub
#End Region

#End Region
    Private Sub ConAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConAll.Click
        ' Only the top-level nodes are changed; nested nodes keep their check state.
        For Each WrkNod As TreeNode In ExpNod.Nodes
            WrkNod.Checked = True
        Next
    End Sub
    Private Sub ConNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConNon.Click
        For Each WrkNod As TreeNode In ExpNod.Nodes
            WrkNod.Checked = False
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the export list and ExpDic for the chosen grouping, then fills ExpGrd with each
    ''' group's object count. Each mode clears ExpDic itself, so ExpDic is emptied and refilled for
    ''' every mode the Select handles.
    ''' </summary>
    Private Sub ExpCbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpCbo.SelectedIndexChanged
        ExpLst.Items.Clear()
        Select Case ExpCbo.Text
            Case "Group Name"
                Using TrnAct As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim MdlIdn As ObjectId = ActDbs.GroupDictionaryId
                    Dim DicEnt As DBDictionary = MdlIdn.GetObject(OpenMode.ForRead)

                    For Each GrpEnt As DictionaryEntry In DicEnt
                        Dim GrpObj As Group = GrpEnt.Value.GetObject(OpenMode.ForRead)
                        If ExpNum.Checked Then
                            ' With ExpNum on, only group names with both an opening and a closing
                            ' parenthesis are listed, e.g. "Poles (03)".
                            If GrpObj.Name.Contains("(") AndAlso GrpObj.Name.Contains(")") Then ExpLst.Items.Add(GrpObj.Name, True)
                        Else
                            ExpLst.Items.Add(GrpObj.Name, True)
                        End If
                    Next

                    ExpDic.Clear()
                    ' Every group was just added checked, so this fills ExpDic for each listed
                    ' group.
                    For Each GrpNam As String In CheckedStrings(ExpLst)
                        Dim GrpRef As Group = GroupByName(GrpNam)
                        ExpDic.Add(GrpNam, ObjectIds(GrpRef))
                    Next
                    TrnAct.Commit()
                End Using

            Case "Layer Group"
                Dim StrTim As DateTime = Now
                EchoString(ActEdt, "DS> Scanning Model Space Objects ... ", False)
                DoEvents()
                Using TrnAct As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim MdlSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForRead)
                    Dim LayFil As Teigha.LayerManager.LayerFilterTree = ActDbs.LayerFilters
                    Dim FilCol As Teigha.LayerManager.LayerFilterCollection = LayFil.Root.NestedFilters
                    Dim GrpDic As New Dictionary(Of String, List(Of ObjectId))
                    Dim LayIds As New List(Of ObjectId)
                    For Each LayFlt As Teigha.LayerManager.LayerFilter In FilCol
                        ' Only ID filters, which hold explicit layer lists, count as layer groups;
                        ' property filters are skipped.
                        If LayFlt.IsIdFilter Then
                            Dim LayGrp As Teigha.LayerManager.LayerGroup = Nothing
                            If ExpNum.Checked Then
                                If LayFlt.Name.Contains("(") AndAlso LayFlt.Name.Contains(")") Then LayGrp = LayFlt
                            Else
                                LayGrp = LayFlt
                            End If
                            If LayGrp IsNot Nothing Then
                                Dim GrpIds As New List(Of ObjectId)
                                For Each LayIdn As ObjectId In LayGrp.LayerIds
                                    GrpIds.Add(LayIdn)
                                Next
                                ' Groups that share a name are merged into one entry holding all
                                ' their layers.
                                If Not GrpDic.ContainsKey(LayGrp.Name) Then GrpDic.Add(LayGrp.Name, GrpIds) Else GrpDic(LayGrp.Name).AddRange(GrpIds)
                                LayIds.AddRange(GrpIds)
                            End If
                        End If
                    Next
                    ' Names go into ExpLst from GrpDic. ExpDic gets only groups that have at least
                    ' one entity, so ExpGrd can show fewer groups than the list.
                    For Each GrpEnt As KeyValuePair(Of String, List(Of ObjectId)) In GrpDic
                        ExpLst.Items.Add(GrpEnt.Key, True)
                    Next
                    ExpDic.Clear()
                    For Each EntIdn As ObjectId In MdlSpc
                        Dim WrkEnt As Entity = EntIdn.GetObject(OpenMode.ForRead)
                        ' A quick check against all grouped layers skips entities on ungrouped
                        ' layers before the per-group loop. An entity whose layer belongs to two
                        ' groups is added to both.
                        If LayIds.Contains(WrkEnt.LayerId) Then
                            For Each GrpEnt As KeyValuePair(Of String, List(Of ObjectId)) In GrpDic
                                If GrpEnt.Value.Contains(WrkEnt.LayerId) Then
                                    If Not ExpDic.ContainsKey(GrpEnt.Key) Then ExpDic.Add(GrpEnt.Key, New List(Of ObjectId))
                                    ExpDic(GrpEnt.Key).Add(EntIdn)
                                End If
                            Next
                        End If
                    Next
                    TrnAct.Commit()
                End Using
                ' Echoes the scan time in seconds to four places, measured from StrTim.
                EchoString(ActEdt, "DS> Scanning Model Space Objects ... " & (Now.Subtract(StrTim).TotalSeconds).ToString("0.0000 Seconds"), True)
                DoEvents()
            Case "Object Type"
                ExpDic.Clear()
                Dim StrTim As DateTime = Now
                Dim DxfDic As New SortedDictionary(Of String, List(Of ObjectId))
                EchoString(ActEdt, "DS> Scanning Model Space Objects ... ", False)
                DoEvents()
                Using TrnAct As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim MdlSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForRead)
                    For Each EntIdn As ObjectId In MdlSpc
                        ' Groups by the runtime class name of each object. The sorted dictionary
                        ' keeps the groups in alphabetical class-name order.
                        Dim EntNam As String = EntIdn.ObjectClass.Name
                        If Not DxfDic.ContainsKey(EntNam) Then DxfDic.Add(EntNam, New List(Of ObjectId)(New ObjectId() {EntIdn})) Else DxfDic(EntNam).Add(EntIdn)
                    Next
                    TrnAct.Commit()
                End Using
                For Each DxfEnt As KeyValuePair(Of String, List(Of ObjectId)) In DxfDic
                    ' The shown name is the lookup text for the class plus the two-digit code from
                    ' TypeByClass, so a code of 3 is shown as "(03)".
                    Dim GrpNam As String = ExtProperties.DxfNameDict.Item(DxfEnt.Key) + " (" + ShapeSupport.TypeByClass(DxfEnt.Key).ToString("00") + ")"
                    Dim GrpLst As List(Of ObjectId) = DxfEnt.Value
                    ExpLst.Items.Add(GrpNam, True)
                    ExpDic.Add(GrpNam, GrpLst)
                Next
                DxfDic.Clear()
                EchoString(ActEdt, "DS> Scanning Model Space Objects ... " & (Now.Subtract(StrTim).TotalSeconds).ToString("0.0000 Seconds"), True)
                DoEvents()
        End Select
        ExpGrd.Rows.Clear()
        If ExpDic.Count > 0 Then
            For Each GrpEnt As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic
                ExpGrd.Rows.Add(GrpEnt.Key, GrpEnt.Value.Count)
            Next
        End If
        ExpGrd.CurrentCell = Nothing
        ' Sorted by group name in ascending order.
        Sort(ExpGrd, 0, "A")
    End Sub

End Class
