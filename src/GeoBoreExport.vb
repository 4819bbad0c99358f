' Lets the user pick borehole blocks in the active drawing and export their header values and
' per-borehole data rows, either to new sheets in a running Excel session or to a pair of CSV,
' HTML or XML files in a chosen folder. On load the form collects borehole names and ObjectIds
' into WrkDic, fills the core list and selects every entry. Changing the core selection rebuilds
' the header and data field lists from the selected boreholes. Accept then builds two DataTables
' from the chosen cores and fields and writes them out. Output options are read from the registry
' on load and written back on close.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports IntelliCAD.EditorInput

Public Class GeoBoreExport

#Region "Maintained Variables"
    ''' <summary>
    ''' Stays True until MainForm_Load has filled and selected the core list, so the
    ''' SelectedIndexChanged events raised during that setup do not each reread every selected
    ''' borehole.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Upper-cased header keys gathered from boreholes that have been selected; entries are only
    ''' ever added, so the fields of a core stay listed after it is deselected.
    ''' </summary>
    Dim HdrFld As New List(Of String)
    ''' <summary>
    ''' Upper-cased data column names, gathered the same way as HdrFld, that feed HolLst.
    ''' </summary>
    Dim HolFld As New List(Of String)
#End Region

#Region "Form Globals"
    ''' <summary>
    ''' Maps each borehole name to its block ObjectId and is filled once on load; CorLst shows its
    ''' keys, and every lookup by a list entry goes back through it.
    ''' </summary>
    Dim WrkDic As Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Registry subkey for the saved options, and the help topic passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "GeoBorExp"
#End Region

#Region "Form Control"
    ''' <summary>
    ''' Builds the Header table with one row per selected core and the Boreholes table with one row
    ''' per data row of each selected core, then writes both out and closes the form; with no core
    ''' selected it only warns.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        If CorLst.SelectedItems.Count > 0 Then

            Dim HdrTbl As New DataTable()
            HdrTbl.TableName = "Header"
            ' The four fixed header columns come first, followed by the chosen header fields in
            ' HdrLst order, which is the order the user set with the up and down buttons.
            HdrTbl.Columns.Add("BorNam", GetType(String))
            HdrTbl.Columns.Add("BorNor", GetType(String))
            HdrTbl.Columns.Add("BorEas", GetType(String))
            HdrTbl.Columns.Add("BorElv", GetType(String))
            For Each HdrStr As String In HdrLst.SelectedItems
                HdrTbl.Columns.Add(HdrStr, GetType(String))
            Next

            Dim HolTbl As New DataTable()
            HolTbl.TableName = "Boreholes"
            ' Each data row carries the borehole name, so rows from several cores can be told
            ' apart in one table.
            HolTbl.Columns.Add("BorNam", GetType(String))
            For Each HolStr As String In HolLst.SelectedItems
                HolTbl.Columns.Add(HolStr, GetType(String))
            Next

            ' The progress count is the number of selected cores, which matches the single bump
            ' made for each selected core below.
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing: ", CorLst.SelectedItems.Count)

            Using AppTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            ' Walks every index and tests GetSelected, so cores are processed in list order, which
            ' is sorted.
            For I As Integer = 0 To CorLst.Items.Count - 1
                If CorLst.GetSelected(I) Then
                    Dim CorStr As String = CorLst.Items(I)

                    Dim BorOID As ObjectId = WrkDic(CorStr)
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), String.Concat("DS> Processing Borehole [", CorStr, "]", StrDup(10, " ")), False)

                    '* Get Borehole Object
                    Dim BorIns As BlockReference = BorOID.GetObject(OpenMode.ForRead)
                    Dim BorXrc As ResultBuffer = BorIns.GetXDataForApplication(TorneTix.GeoBoreSupport.GeoDatNam)
                    Dim BorHdr As Dictionary(Of String, String) = TorneTix.GeoBoreSupport.GetBoreHead(WrkDic(CorStr))
                    Dim BorTbl As DataTable = TorneTix.GeoBoreSupport.GetBoreData(WrkDic(CorStr))

                    Dim HdrRow As DataRow
                    HdrRow = HdrTbl.Rows.Add
                    HdrRow.Item("BorNam") = CorStr
                    ' Northing is the insertion point's Y and easting its X; a block at (512000,
                    ' 6210000, 45) gives BorNor "6210000", BorEas "512000" and BorElv "45".
                    HdrRow.Item("BorNor") = BorIns.Position.Y.ToString
                    HdrRow.Item("BorEas") = BorIns.Position.X.ToString
                    HdrRow.Item("BorElv") = BorIns.Position.Z.ToString
                    Dim BorHdr1 As Dictionary(Of String, String) = TorneTix.GeoBoreSupport.GetBoreHead(WrkDic(CorStr))
                    ' Header values are copied only for keys that match a column name ignoring
                    ' case, so unselected fields are dropped; the row item is then set by the key
                    ' as stored, which DataTable resolves to the upper-cased column through its
                    ' case-insensitive name lookup.
                    For Each BorKvp As KeyValuePair(Of String, String) In BorHdr1
                        Dim Fnd As Boolean = False
                        For Each BorCol As System.Data.DataColumn In HdrTbl.Columns
                            If BorCol.ColumnName.ToUpper = BorKvp.Key.ToUpper Then Fnd = True : Exit For
                        Next
                        If Fnd Then HdrRow.Item(BorKvp.Key) = BorHdr1(BorKvp.Key)
                    Next

                    ' Each source row becomes one output row and its values are stored as text;
                    ' columns not chosen in HolLst are skipped, and Contains matches names without
                    ' regard to case.
                    For J As Integer = 0 To BorTbl.Rows.Count - 1
                        Dim HolRow As DataRow
                        HolRow = HolTbl.Rows.Add
                        HolRow.Item("BorNam") = CorStr
                        For Each BorCol As System.Data.DataColumn In BorTbl.Columns
                            If HolTbl.Columns.Contains(BorCol.ColumnName) Then HolRow.Item(BorCol.ColumnName) = BorTbl.Rows(J).Item(BorCol.ColumnName).ToString
                        Next
                    Next

                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                End If
            Next
                ' Commit ends the transaction used to open the blocks for reading.
                AppTrs.Commit()
            End Using

            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())

            If OptExl.Checked Then
                Dim WrkEpp As Object
                Try
                    ' With no path given, GetObject attaches to an Excel instance that is already
                    ' running; if none is running or any sheet step fails, the Catch only echoes a
                    ' message.
                    WrkEpp = GetObject(, "Excel.Application")
                    ' Each table goes to a new sheet named after its TableName, filled by copying
                    ' the table to the clipboard and pasting it into the active sheet.
                    WrkEpp.Worksheets.Add().Name = HdrTbl.TableName
                    WrkEpp.Worksheets(HdrTbl.TableName).Activate()
                    DotNetSupp.GenDataTable.SaveClip(HdrTbl)
                    WrkEpp.ActiveSheet.Paste()
                    WrkEpp.Selection.Columns.AutoFit()

                    WrkEpp.Worksheets.Add().Name = HolTbl.TableName
                    WrkEpp.Worksheets(HolTbl.TableName).Activate()
                    DotNetSupp.GenDataTable.SaveClip(HolTbl)
                    WrkEpp.ActiveSheet.Paste()
                    WrkEpp.Selection.Columns.AutoFit()

                Catch ex As Exception
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error Creating or Populating Sheets", True)
                Finally
                    WrkEpp = Nothing
                End Try
            Else
                ' Format index 0 is CSV, 1 is HTML and 2 is XML; each case writes header and
                ' borehole files with fixed names into the chosen folder.
                Select Case FmtLst.SelectedIndex
                    Case 0
                        ' The file name is joined to the folder text, so the files land inside
                        ' the folder with or without a trailing separator.
                        DotNetSupp.GenDataTable.SaveCSV(HdrTbl, System.IO.Path.Combine(FolVal.Text, "header.csv"))
                        DotNetSupp.GenDataTable.SaveCSV(HolTbl, System.IO.Path.Combine(FolVal.Text, "borehole.csv"))
                    Case 1
                        DotNetSupp.GenDataTable.SaveHTML(HdrTbl, System.IO.Path.Combine(FolVal.Text, "header.htm"))
                        DotNetSupp.GenDataTable.SaveHTML(HolTbl, System.IO.Path.Combine(FolVal.Text, "borehole.htm"))
                    Case 2
                        DotNetSupp.GenDataTable.SaveXML(HdrTbl, System.IO.Path.Combine(FolVal.Text, "header.xml"))
                        DotNetSupp.GenDataTable.SaveXML(HolTbl, System.IO.Path.Combine(FolVal.Text, "borehole.xml"))
                End Select
            End If

            Me.Close()
        Else
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gathers the header keys and data column names of every selected core into HdrFld and HolFld,
    ''' then reloads both field lists and selects all of their entries, so any field choices the
    ''' user made are reset whenever the core selection changes.
    ''' </summary>
    Private Sub CorLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorLst.SelectedIndexChanged
        'Disallowed on initialization
        If Not Me.IsInit Then

            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Evaluating: ", CorLst.SelectedItems.Count)

            For I As Integer = 0 To CorLst.Items.Count - 1
                If CorLst.GetSelected(I) Then
                    Dim CorStr As String = CorLst.Items(I)
                    Dim BorHdr As Dictionary(Of String, String) = TorneTix.GeoBoreSupport.GetBoreHead(WrkDic(CorStr))

                    For Each BorKvp As KeyValuePair(Of String, String) In BorHdr
                        Dim BorStr As String = BorKvp.Key.ToUpper()
                        If Not Me.HdrFld.Contains(BorStr) Then Me.HdrFld.Add(BorStr)
                    Next

                    Dim BorTbl As DataTable = TorneTix.GeoBoreSupport.GetBoreData(WrkDic(CorStr))
                    For Each BorCol As System.Data.DataColumn In BorTbl.Columns
                        Dim BorStr As String = BorCol.ColumnName.ToUpper
                        If Not Me.HolFld.Contains(BorStr) Then Me.HolFld.Add(BorStr)
                    Next

                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                End If
            Next

            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())

            Me.HdrLst.Items.Clear()
            Me.HdrLst.Items.AddRange(Me.HdrFld.ToArray())
            Me.HdrAll_Click(Nothing, Nothing)

            Me.HolLst.Items.Clear()
            Me.HolLst.Items.AddRange(Me.HolFld.ToArray())
            Me.HolAll_Click(Nothing, Nothing)

        End If
    End Sub

    Private Sub FolSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FolSel.Click
        Using BrwFld As New FolderBrowserDialog
            With BrwFld
                .Description = "Select Folder"
                .ShowNewFolderButton = False
                If FolVal.Text.Length > 0 Then
                    .SelectedPath = FolVal.Text
                End If
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    FolVal.Text = .SelectedPath
                End If
            End With
        End Using
    End Sub

    Private Sub HdrAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HdrAll.Click
        For I As Integer = 0 To HdrLst.Items.Count - 1
            HdrLst.SetSelected(I, True)
        Next
    End Sub
    ''' <summary>
    ''' Moves the first selected field one place down by inserting a copy of the next entry at its
    ''' position and then removing that entry's original.
    ''' </summary>
    Private Sub HdrDnn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HdrDnn.Click
        If HdrLst.SelectedIndex >= 0 AndAlso HdrLst.SelectedIndex < HdrLst.Items.Count - 1 Then
            HdrLst.Items.Insert(HdrLst.SelectedIndex, HdrLst.Items(HdrLst.SelectedIndex + 1))
            HdrLst.Items.RemoveAt(HdrLst.SelectedIndex + 1)
        End If
    End Sub
    Private Sub HdrNon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HdrNon.Click
        For I As Integer = 0 To HdrLst.Items.Count - 1
            HdrLst.SetSelected(I, False)
        Next
    End Sub
    Private Sub HdrUpp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HdrUpp.Click
        ' Inserting the previous entry after the selected one leaves SelectedIndex unchanged, so
        ' removing at SelectedIndex - 1 drops the original and leaves the selected field one place
        ' higher.
        If HdrLst.SelectedIndex > 0 Then
            HdrLst.Items.Insert(HdrLst.SelectedIndex + 1, HdrLst.Items(HdrLst.SelectedIndex - 1))
            HdrLst.Items.RemoveAt(HdrLst.SelectedIndex - 1)
        End If
    End Sub

    Private Sub HolAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HolAll.Click
        For I As Integer = 0 To HolLst.Items.Count - 1
            HolLst.SetSelected(I, True)
        Next
    End Sub
    Private Sub HolDnn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HolDnn.Click
        If HolLst.SelectedIndex >= 0 AndAlso HolLst.SelectedIndex < HolLst.Items.Count - 1 Then
            HolLst.Items.Insert(HolLst.SelectedIndex, HolLst.Items(HolLst.SelectedIndex + 1))
            HolLst.Items.RemoveAt(HolLst.SelectedIndex + 1)
        End If
    End Sub
    Private Sub HolNon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HolNon.Click
        For I As Integer = 0 To HolLst.Items.Count - 1
            HolLst.SetSelected(I, False)
        Next
    End Sub
    Private Sub HolUpp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HolUpp.Click
        If HolLst.SelectedIndex > 0 Then
            HolLst.Items.Insert(HolLst.SelectedIndex + 1, HolLst.Items(HolLst.SelectedIndex - 1))
            HolLst.Items.RemoveAt(HolLst.SelectedIndex - 1)
        End If
    End Sub

    ''' <summary>
    ''' Saves the output choices under ObjKey so the next load restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptExl", OptExl.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptFil", OptFil.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FmtLst", FmtLst.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Order matters here: the cores are listed and all selected while IsInit is still True, and
    ''' only after IsInit is cleared is the field-list evaluation run, once, by an explicit call.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = String.Concat("MapWorks ", Me.Text)

        ' Defaults when nothing is stored are Excel output on, file output off and CSV format.
        OptExl.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptExl", True)
        OptFil.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptFil", False)
        FmtLst.SelectedIndex = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FmtLst", 0)

        Using AppTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            WrkDic = TorneTix.GeoBoreSupport.CoresInDrawing()

            If WrkDic.Count > 0 Then
                For Each BorItem As KeyValuePair(Of String, ObjectId) In WrkDic
                    CorLst.Items.Add(BorItem.Key)
                Next
                ' Sorting is switched on after the items are added, so the list shows names in
                ' order whatever order WrkDic enumerates them in.
                CorLst.Sorted = True
            End If

            AppTrs.Commit()
        End Using

        SelAll_Click(Nothing, Nothing)
        ' The output folder starts with the value SupExtEditor.Prefix returns for the active
        ' editor.
        FolVal.Text = SupExtEditor.Prefix(SupExtEditor.ActEdt())
        IsInit = False

        'Set the lists
        CorLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The folder and format controls are usable only when file output is chosen.
    ''' </summary>
    Private Sub OptFil_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptFil.CheckedChanged
        FolLbl.Enabled = OptFil.Checked
        FolSel.Enabled = OptFil.Checked

        FmtLbl.Enabled = OptFil.Checked
        FmtLst.Enabled = OptFil.Checked
    End Sub

    Private Sub SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelAll.Click
        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, True)
        Next
    End Sub

    Private Sub SelNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelNon.Click
        For I As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, False)
        Next
    End Sub

    ''' <summary>
    ''' Hides the form, lets the user pick borehole blocks in the drawing and adds the matching
    ''' names to the current core selection without clearing it; the form is shown again whether or
    ''' not the prompt succeeded.
    ''' </summary>
    Private Sub SelDwg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelDwg.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)

        Dim FilLst As New List(Of TypedValue)
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Select Boreholes Process ...", True)

        ' The filter admits only block references that carry extended data registered under
        ' GeoDatNam.
        FilLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        FilLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, GeoBoreSupport.GeoDatNam))

        Dim WrkFil As New SelectionFilter(FilLst.ToArray)
        Dim WrkSel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(WrkFil)

        If WrkSel.Status = PromptStatus.OK Then
            Dim SelLst As New List(Of ObjectId)(WrkSel.Value.GetObjectIds)

            Using AppTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                For Each CorID As ObjectId In SelLst
                    'Get Borehole Number
                    '* Get Borehole Object
                    Dim BorIns As BlockReference = CorID.GetObject(OpenMode.ForRead)

                    ' Item 0 of an xdata buffer is the application name, so item 1 is the first
                    ' stored value; the name is the part SplitLast gives for the ¦ separator.
                    Dim BorNam As String = GenStrings.SplitLast(BorIns.GetXDataForApplication(TorneTix.GeoBoreSupport.GeoDatNam).AsArray()(1).Value.ToString, "¦")

                    For I As Integer = 0 To CorLst.Items.Count - 1
                        ' List entries are compared with the upper-cased name, so a block whose
                        ' name matches no entry is ignored; each newly selected entry raises
                        ' SelectedIndexChanged, which rereads the selected cores.
                        If CorLst.Items(I) = BorNam.ToUpper() Then
                            CorLst.SetSelected(I, True)
                        End If
                    Next
                Next

                AppTrs.Commit()
            End Using
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' ObjKey also serves as the help topic key.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), Me.ObjKey)
    End Sub
#End Region

End Class
