' Moves drawing entities to and from a file geodatabase folder through two helper executables,
' which are unpacked into the temp folder on load and deleted on close. For import, picking a
' folder runs the import helper, which writes tempfile.xsd/.xml; these are read into the shared
' DatSet and listed in ImpGrd, and Accept draws the checked tables. For export, a selection is
' grouped into ExpDic and ExtDic under a key made of the upper-cased layer name and a geometry
' suffix. Accept then builds a DataSet with a project table, a shared coordinate table and one
' table per group, writes it as XSD/XML and runs the export helper on it. The selection must come
' before an export Accept, and a folder pick before an import Accept, because each step fills the
' state that Accept reads.
Imports DotNetSupp
Imports TorneTix.Project
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class MapFileGdb
    ''' <summary>
    ''' Drawing coordinate-system code read on load; if it is not valid, the coordinate column and
    ''' the system button stay disabled, and it feeds every EPSG lookup in the export grid and
    ''' project table.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Registry subkey under which the import options and last tab are saved; it also serves as the
    ''' help topic key.
    ''' </summary>
    Private ObjKey As String = "MapFilGdb"        'Registry Key
    ''' <summary>
    ''' Tables read from the import helper's output; reset before each read so that only the last
    ''' extracted folder is listed and drawn.
    ''' </summary>
    Private DatSet As New DataSet
    ''' <summary>
    ''' Merged extents for each group key, filled in the same loop as ExpDic so both dictionaries
    ''' always hold the same keys; Accept relies on this when it looks up ExtDic(WrkTbl).
    ''' </summary>
    Private ExtDic As New Dictionary(Of String, Extents3d)
    ''' <summary>
    ''' Object ids grouped by key such as "ROADS_PL", rebuilt on each selection; Accept exports
    ''' every group in it.
    ''' </summary>
    Private ExpDic As New Dictionary(Of String, List(Of ObjectId))
    ''' <summary>
    ''' Helper files live in the temp folder only between form load and form close.
    ''' </summary>
    Private ExpFil As String = System.IO.Path.GetTempPath() & "FileGDBEXP.exe"
    Private ImpFil As String = System.IO.Path.GetTempPath() & "FileGDBIMP.exe"
    Private WrpFil As String = System.IO.Path.GetTempPath() & "Esri.FileGDBAPI.dll"
    Private DllFil As String = System.IO.Path.GetTempPath() & "FileGDBAPI.dll"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Select Case TabCon.SelectedTab.Name
            Case "ImpPag"
                ' An empty grid means no folder has been extracted yet, so there is nothing to
                ' draw.
                If ImpGrd.RowCount > 0 Then
                    Dim TblLst As New List(Of String)
                    ' Column 0 holds the checkbox and column 1 the table name, so only checked
                    ' table names reach DrawDataSet.
                    For WkwInx As Integer = 0 To ImpGrd.RowCount - 1
                        If ImpGrd(0, WkwInx).Value = True Then
                            TblLst.Add(ImpGrd(1, WkwInx).Value)
                        End If
                    Next
                    DrawDataSet(DatSet, TblLst, ImpExt.Checked, ImpZom.Checked) 'Draw and zoom to table objects
                    Me.Close()
                Else
                    MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "ExpPag"
                If ExpGrd.RowCount > 0 Then
                    ' An empty output folder is refused before any work is done, because the
                    ' folder is passed to the export helper as its target.
                    If GenStrings.IsValid(FilFol.Text) Then
                        Dim StrTim As Date = Now
                        Dim TmpDat As New DataSet
                        TmpDat.DataSetName = System.IO.Path.GetFileNameWithoutExtension(FilFol.Text)
                        ' Project table: one row per exported group, holding its extents, shape
                        ' type, object count and EPSG code.
                        With TmpDat.Tables.Add
                            .TableName = "_ALLPRJ_"                                 'Description of Datasets being Exported
                            .Columns.Add("TblNam", GetType(String))
                            .Columns.Add("EasMin", GetType(Double))
                            .Columns.Add("EasMax", GetType(Double))
                            .Columns.Add("NorMin", GetType(Double))
                            .Columns.Add("NorMax", GetType(Double))
                            .Columns.Add("ElvMin", GetType(Double))
                            .Columns.Add("ElvMax", GetType(Double))
                            .Columns.Add("ShpTyp", GetType(String))
                            .Columns.Add("RowCnt", GetType(Integer))                'Number of Entries in OBJTAB Table
                            .Columns.Add("EpsCod", GetType(Integer))                'EPSG Code
                        End With
                        With TmpDat.Tables.Add
                            .TableName = "_ALLPTS_"                                 'Common Set of X-Y-Z Data
                            .Columns.Add("I", GetType(Integer))
                            .Columns.Add("X", GetType(Double))
                            .Columns.Add("Y", GetType(Double))
                            .Columns.Add("Z", GetType(Double))
                        End With
                        EchoString(ActEdt, "DS> Evaluating Geometry ... ", False)
                        DoEvents()
                        Dim WrkDbs As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                        ' The transaction is needed so that entities can be opened by id; nothing
                        ' is modified, and Commit only closes it.
                        Using WrkTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                            For Each KvpObj In ExpDic
                                Dim WrkTbl As String = KvpObj.Key
                                ' The shape kind is taken from the last two characters of the key,
                                ' e.g. "ROADS_PG" gives "PG"; a key without a suffix is used by
                                ' its own last two characters.
                                Dim TbLyr As String = If(WrkTbl.Length >= 2, WrkTbl.Substring(WrkTbl.Length - 2), WrkTbl)
                                Dim OidLst As List(Of ObjectId) = KvpObj.Value
                                Dim ExtObj As Extents3d = ExtDic(WrkTbl)
                                With TmpDat.Tables("_ALLPRJ_")
                                    With .Rows.Add
                                        .Item("TblNam") = WrkTbl
                                        .Item("EasMin") = ExtObj.MinPoint.X
                                        .Item("EasMax") = ExtObj.MaxPoint.X
                                        .Item("NorMin") = ExtObj.MinPoint.Y
                                        .Item("NorMax") = ExtObj.MaxPoint.Y
                                        .Item("ElvMin") = ExtObj.MinPoint.Z
                                        .Item("ElvMax") = ExtObj.MaxPoint.Z
                                        .Item("RowCnt") = OidLst.Count
                                        ' Only BI, CI, PT, PL and PG set a shape type here; any
                                        ' other suffix leaves ShpTyp empty.
                                        Select Case TbLyr
                                            Case "BI", "CI", "PT" : .Item("ShpTyp") = "Point"
                                            Case "PL" : .Item("ShpTyp") = "Polyline"
                                            Case "PG" : .Item("ShpTyp") = "Polygon"
                                        End Select
                                        ' Every group gets the same EPSG code, the one for the
                                        ' drawing's coordinate system.
                                        .Item("EpsCod") = FindEpsgFromAlias(DwgCod)
                                    End With
                                End With
                                ' One table per group, named by the group key; the fixed columns
                                ' come first and the extended-data fields are added after them.
                                Dim DatTbl As DataTable = TmpDat.Tables.Add
                                With DatTbl
                                    .TableName = WrkTbl                         'Filegeobase Layer Name
                                    .Columns.Add("_CRDBEG_", GetType(Integer))  'Beginning Index for X-Y-Z Data
                                    .Columns.Add("_CRDEND_", GetType(Integer))  'Ending Index for X-Y-Z Data
                                    .Columns.Add("ObjHndVal", GetType(Integer)) 'Object Systems Handle Value
                                    .Columns.Add("ObjElvVal", GetType(Double))  'Single Elevation Value for Entire Entity
                                End With
                                ' Only circle groups store a radius, since a circle is exported as
                                ' its centre point.
                                If TbLyr = "CI" Then
                                    DatTbl.Columns.Add("CirRadVal", GetType(Double))
                                End If
                                ' The columns are built from the union of extended-data keys over
                                ' all objects in the group, so every key set later in the row loop
                                ' has a column.
                                Dim DatLst As List(Of GenDataTable.DataField) = ExtendedFields(OidLst)
                                For Each DatFld As GenDataTable.DataField In DatLst
                                    ' Field types C map to text, while F and N map to Double; any
                                    ' other type adds no column.
                                    Select Case DatFld.FldTyp
                                        Case "C" : DatTbl.Columns.Add(DatFld.FldNam, GetType(String))
                                        Case "F" : DatTbl.Columns.Add(DatFld.FldNam, GetType(Double))
                                        Case "N" : DatTbl.Columns.Add(DatFld.FldNam, GetType(Double))
                                    End Select
                                Next
                                For Each ObjId As ObjectId In OidLst
                                    Dim WkwEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
                                    With DatTbl
                                        With .Rows.Add
                                            ' The handle value lets each exported row be traced
                                            ' back to its entity.
                                            .Item("ObjHndVal") = WkwEnt.ObjectId.Handle.Value
                                            Select Case TbLyr
                                                Case "BI", "CI", "PT"
                                                    Dim WkwPnt As New Point3d
                                                    If TbLyr = "BI" Then
                                                        WkwPnt = DirectCast(WkwEnt, BlockReference).Position
                                                    ElseIf TbLyr = "CI" Then
                                                        Dim WkwCir As Circle = DirectCast(WkwEnt, Circle)
                                                        .Item("CirRadVal") = WkwCir.Radius
                                                        WkwPnt = WkwCir.Center
                                                    ElseIf TbLyr = "PT" Then
                                                        WkwPnt = DirectCast(WkwEnt, DBPoint).Position
                                                    End If
                                                    .Item("ObjElvVal") = WkwPnt.Z
                                                    ' The next index is the row count plus one; for
                                                    ' example, with 3 points already stored, this point
                                                    ' gets 4 as both begin and end.
                                                    Dim GeoIdx As Integer = TmpDat.Tables("_ALLPTS_").Rows.Count + 1
                                                    .Item("_CRDBEG_") = GeoIdx                             'Add Index to X-Y-Z Table
                                                    .Item("_CRDEND_") = GeoIdx
                                                    With TmpDat.Tables("_ALLPTS_").Rows.Add         'Add X-Y-Z Table Record
                                                        .Item("I") = GeoIdx
                                                        .Item("X") = WkwPnt.X
                                                        .Item("Y") = WkwPnt.Y
                                                        .Item("Z") = WkwPnt.Z
                                                    End With
                                                Case "PL", "PG"
                                                    ' Vertices come from SupExtEntity.Points, called
                                                    ' with -1 as its second argument.
                                                    Dim GeoPts As List(Of Point3d) = SupExtEntity.Points(WkwEnt, -1)
                                                    If TbLyr = "PG" Then GeoPts.RemoveAt(GeoPts.Count - 1)                  'Remove Duplicate Ending Point
                                                    Dim GeoIdx As Integer = TmpDat.Tables("_ALLPTS_").Rows.Count + 1
                                                    .Item("_CRDBEG_") = GeoIdx                             'Add Index to X-Y-Z Table
                                                    ' Example: the table holds 4 rows and a polygon
                                                    ' returns 5 points; after its last point is dropped,
                                                    ' 4 remain, so _CRDBEG_ is 5 and _CRDEND_ is 8.
                                                    .Item("_CRDEND_") = GeoIdx + GeoPts.Count - 1
                                                    ' The first vertex's Z is taken as the elevation of
                                                    ' the whole polyline.
                                                    .Item("ObjElvVal") = GeoPts(0).Z
                                                    'Add Significant Points to X-Y-Z Data Table
                                                    For Each WkwPnt As Point3d In GeoPts
                                                        With TmpDat.Tables("_ALLPTS_").Rows.Add             'Add X-Y-Z Table Record
                                                            .Item("I") = GeoIdx
                                                            .Item("X") = WkwPnt.X
                                                            .Item("Y") = WkwPnt.Y
                                                            .Item("Z") = WkwPnt.Z
                                                        End With
                                                        GeoIdx += 1
                                                    Next
                                            End Select
                                            ' Each extended-data value goes into the column of the
                                            ' same name created from ExtendedFields; entities
                                            ' without data leave those cells empty.
                                            Dim ObjExt As Dictionary(Of String, String) = SupExtEntity.GetExtended(WkwEnt, "DSMW_XDATA")
                                            For Each ObjKvp As KeyValuePair(Of String, String) In ObjExt
                                                .Item(ObjKvp.Key) = ObjKvp.Value
                                            Next
                                        End With
                                    End With
                                Next
                            Next
                            WrkTrn.Commit()
                        End Using
                        ' The elapsed time is measured from StrTim, which was set before the
                        ' geometry pass.
                        EchoString(ActEdt, "DS> Evaluating Geometry ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DoEvents()
                        '---Export Data to Temporary XSD/XML Files----------------------------------------------------------------
                        Dim DatFil As String = System.IO.Path.GetTempPath & "tempfile"
                        Dim XsdFil As String = DatFil & ".xsd"
                        Dim XmlFil As String = DatFil & ".xml"
                        ' The schema is written next to the data so the helper can read the column
                        ' types, not just text.
                        TmpDat.WriteXmlSchema(XsdFil)
                        TmpDat.WriteXml(XmlFil)
                        '---Export from XML/XSD Temporary Files to FileGeoDatabase Format-----------------------------------------
                        Me.Cursor = Cursors.WaitCursor
                        Dim GdbNam As String = SplitLast(FilFol.Text, "\")
                        EchoString(ActEdt, "DS> Preparing FileGeodatabase [" & GdbNam & "] ... ", False)
                        DoEvents()
                        Using ExpPrs As New Process()
                            With ExpPrs
                                .StartInfo.UseShellExecute = False
                                .StartInfo.RedirectStandardOutput = True
                                .StartInfo.CreateNoWindow = True
                                ' Export arguments are the data base path, then the output folder;
                                ' import passes them the other way round.
                                .StartInfo.Arguments = InQuotes(DatFil, """") & " " & InQuotes(FilFol.Text, """")
                                .StartInfo.FileName = ExpFil
                                .Start()
                                ' The dialog is blocked until the helper process exits. Its output is
                                ' read to the end first, so a full pipe cannot stall it.
                                .StandardOutput.ReadToEnd()
                                .WaitForExit()
                            End With
                        End Using
                        ' StrTim is not reset, so this time is cumulative from the start of the
                        ' export.
                        EchoString(ActEdt, "DS> Preparing FileGeodatabase [" & GdbNam & "] ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DoEvents()
                        Me.Cursor = Cursors.Default
                        ' Under a debugger the temp XSD/XML files are kept so they can be
                        ' inspected.
                        If Not System.Diagnostics.Debugger.IsAttached Then
                            System.IO.File.Delete(XsdFil)                           'Cleanup the Temporary Export Files
                            System.IO.File.Delete(XmlFil)
                        End If
                        TmpDat = Nothing
                        Me.Close()
                    Else
                        MsgBox("No Output Folder Designated!", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Me.Text)
                End If
        End Select
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ticks every export row's checkbox in column 0.
    ''' </summary>
    Private Sub ExpAll_Click(sender As Object, e As EventArgs) Handles ExpAll.Click
        For WkwInx As Integer = 0 To ExpGrd.Rows.Count - 1
            ExpGrd(0, WkwInx).Value = True
        Next
    End Sub
    ''' <summary>
    ''' Clears every export row's checkbox in column 0.
    ''' </summary>
    Private Sub ExpNon_Click(sender As Object, e As EventArgs) Handles ExpNon.Click
        For WkwInx As Integer = 0 To ExpGrd.Rows.Count - 1
            ExpGrd(0, WkwInx).Value = False
        Next
    End Sub
    Private Sub ExpSel_Click(sender As Object, e As EventArgs) Handles ExpSel.Click
        ' The form is hidden so the user can pick in the drawing, and it is shown again at the end
        ' whatever the prompt result.
        FormHide(ActEdt, Me, False)
        Dim PsrSet As PromptSelectionResult = ActEdt.GetSelection
        ' A cancelled or failed selection leaves the previous groups and grid as they were.
        If PsrSet.Status = PromptStatus.OK Then
            ' Both dictionaries are cleared together so their keys stay in step.
            ExpDic.Clear()
            ExtDic.Clear()
            Dim ExpEpg As Integer = Project.FindEpsgFromAlias(DwgCod)  'Get Current Drawing EPSG Code
            Dim OidLst As New List(Of ObjectId)(PsrSet.Value.GetObjectIds)
            ExpRes.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
            Dim WrkDbs As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
            Using WrkTrn As Transaction = ActDbs.TransactionManager.StartTransaction()   'Select All Objects with the Same Root
                For Each ObjRod As ObjectId In OidLst
                    Dim ObjEnt As Entity = ObjRod.GetObject(OpenMode.ForRead)
                    ' The group key starts as the upper-cased layer name, so layers that differ
                    ' only in case share a group.
                    Dim AppNam As String = ObjEnt.Layer.ToUpper
                    Dim BakIsC As Boolean = SupExtEntity.IsClosed(ObjEnt)
                    ' The key suffix follows the entity type: block reference _BI, circle _CI,
                    ' point _PT, and polyline _PG if closed or _PL if open; any other type adds no
                    ' suffix.
                    Select Case SplitLast(ObjEnt.GetType.ToString, "")
                        Case "BlockReference"
                            Dim BakRod As ObjectId = DirectCast(ObjEnt, BlockReference).BlockTableRecord
                            Dim BakBtr As BlockTableRecord = BakRod.GetObject(OpenMode.ForRead)
                            AppNam &= "_BI"
                        Case "Circle" : AppNam &= "_CI"
                        Case "DBPoint" : AppNam &= "_PT"
                        Case "Polyline" : AppNam &= IIf(BakIsC = True, "_PG", "_PL")
                    End Select
                    ' The first object of a key starts a new list; later objects of that key are
                    ' appended to it.
                    If ExpDic.ContainsKey(AppNam) = False Then
                        ExpDic.Add(AppNam, SupExtObjectId.ToList(ObjRod))
                    Else
                        With ExpDic.Item(AppNam)
                            .Add(ObjRod)
                        End With
                    End If
                    If ExtDic.ContainsKey(AppNam) = False Then
                        ExtDic.Add(AppNam, ObjEnt.GeometricExtents)
                    Else
                        ' Extents3d is a structure, so the merged copy has to be written back into
                        ' the dictionary for the change to stick.
                        Dim WrkExt As Extents3d = ExtDic.Item(AppNam)
                        WrkExt.AddExtents(ObjEnt.GeometricExtents)
                        ExtDic.Item(AppNam) = WrkExt
                    End If
                Next
                WrkTrn.Commit()
            End Using
            ExpGrd.Rows.Clear()
            For Each KvpObj In ExpDic
                ' Grid columns: checkbox ticked by default, group key, object count, shape type
                ' from OutputType, EPSG code and drawing code.
                ExpGrd.Rows.Add(True, KvpObj.Key, KvpObj.Value.Count, OutputType(KvpObj.Key), ExpEpg, DwgCod)
            Next
            GenDataGrid.Sort(ExpGrd, 1, "A")                                        'Sort by Layer
            ' Clearing the current cell keeps the first row from showing as highlighted.
            ExpGrd.CurrentCell = Nothing                                            'Suppress Highlighting of First Cell
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Select Case TabCon.SelectedTab.Name
            Case "ImpPag"
                'Select and Read the Input FileGeoDataBase from Disk---------------------------------------------------------------------------------------
                Using TmpFol As FolderBrowserDialog = New FolderBrowserDialog()
                    TmpFol.Description = "Select Folder"
                    TmpFol.ShowNewFolderButton = False
                    TmpFol.SelectedPath = FilFol.Text
                    If (TmpFol.ShowDialog = Windows.Forms.DialogResult.OK) Then
                        FilFol.Text = TmpFol.SelectedPath                           'Pass Data Back to Dialog
                        Dim GdbNam As String = SplitLast(FilFol.Text, "\")             'Mesage Update

                        ' Old temp files are deleted first, so the existence check after the
                        ' helper runs only sees output from this run.
                        Dim DatFil As String = System.IO.Path.GetTempPath & "tempfile"      'Delete Old Temp* XSD/XML
                        Dim XsdFil As String = DatFil & ".xsd"
                        Dim XmlFil As String = DatFil & ".xml"
                        System.IO.File.Delete(XsdFil)
                        System.IO.File.Delete(XmlFil)

                        Dim StrTim As Date = Now
                        Me.Cursor = Cursors.WaitCursor
                        EchoString(ActEdt, "DS> Extracting [" & GdbNam & "] ... ", False)
                        DoEvents()
                        Using ImpPrs As New Process()
                            With ImpPrs
                                .StartInfo.UseShellExecute = False
                                .StartInfo.RedirectStandardOutput = True
                                .StartInfo.CreateNoWindow = True
                                ' Import arguments are the geodatabase folder, then the base path
                                ' where the helper writes its XSD/XML.
                                .StartInfo.Arguments = InQuotes(FilFol.Text, """") & " " & InQuotes(DatFil, """")
                                .StartInfo.FileName = ImpFil
                                .Start()
                                ' Output is read to the end before waiting, so a full output pipe
                                ' cannot block the helper.
                                .StandardOutput.ReadToEnd()
                                .WaitForExit()
                            End With
                        End Using
                        EchoString(ActEdt, "DS> Extracting [" & GdbNam & "] ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                        DoEvents()
                        Me.Cursor = Cursors.Default
                        DoEvents()
                        ' If either file is missing, the helper is taken to have failed and the
                        ' grid is left as it was.
                        If System.IO.File.Exists(XsdFil) AndAlso System.IO.File.Exists(XmlFil) Then
                            Dim LstTim As Date = Now
                            Me.Cursor = Cursors.WaitCursor
                            EchoString(ActEdt, "DS> Listing Extracted Tables ... ", False)
                            DoEvents()
                            ' Reset drops the old tables and schema, so the new schema can be
                            ' loaded cleanly before the data.
                            DatSet.Reset()
                            DatSet.ReadXmlSchema(XsdFil)                            'Read Schema with Xml Data
                            DatSet.ReadXml(XmlFil)
                            ImpGrd.Rows.Clear()
                            With DatSet.Tables("_ALLPRJ_")
                                For Each PrjDat As DataRow In .Rows
                                    'Strip Coordinate System, Look Up EPSG
                                    Dim EpsCod As String = PrjDat("EpsCod")
                                    Dim CrdSys As String = ""
                                    If EpsCod <> "0" Then                           'We have a Valid EPSG
                                        CrdSys = Project.FindAliasFromEpsg(EpsCod)
                                    Else
                                        EpsCod = ""                                 'No Available EPSG, make blank
                                    End If
                                    ' The row layout (checkbox, table, shape, EPSG, system)
                                    ' matches the column indexes that ImpSys writes into.
                                    ImpGrd.Rows.Add(True, PrjDat("TblNam"), PrjDat("ShpTyp"), EpsCod, CrdSys)
                                Next
                            End With
                            If Not System.Diagnostics.Debugger.IsAttached Then
                                System.IO.File.Delete(XsdFil)                                   'Cleanup the Temporary Extract Files
                                System.IO.File.Delete(XmlFil)
                            End If
                            ActEdt.UpdateScreen()
                            DoEvents()
                            EchoString(ActEdt, "DS> Listing Extracted Tables ... " & Now.Subtract(LstTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                            DoEvents()
                            Me.Cursor = Cursors.Default
                            DoEvents()
                        Else
                            MsgBox("Error Reading Source FileGBD Folder", MsgBoxStyle.Exclamation, Me.Text)
                        End If
                    End If
                End Using
                ' Runs even if the dialog was cancelled, so the grid never shows a highlighted
                ' first cell.
                ImpGrd.CurrentCell = Nothing                                           'Suppress Highlighting of First Cell
            Case "ExpPag"
                Using TmpFol As FolderBrowserDialog = New FolderBrowserDialog()
                    TmpFol.Description = "Output Folder"
                    ' A new folder may be made here, because export writes into this folder.
                    TmpFol.ShowNewFolderButton = True
                    If (TmpFol.ShowDialog = Windows.Forms.DialogResult.OK) Then
                        FilFol.Text = TmpFol.SelectedPath
                    End If
                End Using
        End Select
        DoEvents()
    End Sub

    Private Sub ImpAll_Click(sender As Object, e As EventArgs) Handles ImpAll.Click
        For WkwInx As Integer = 0 To ImpGrd.Rows.Count - 1
            ImpGrd(0, WkwInx).Value = True
        Next
    End Sub

    Private Sub ImpNon_Click(sender As Object, e As EventArgs) Handles ImpNon.Click
        For WkwInx As Integer = 0 To ImpGrd.Rows.Count - 1
            ImpGrd(0, WkwInx).Value = False
        Next
    End Sub

    Private Sub ImpSys_Click(sender As Object, e As EventArgs) Handles ImpSys.Click
        ' An empty result from SelectSystem means nothing was chosen, and no row changes.
        Dim CrdSys As String = SelectSystem("")
        If CrdSys.Length > 0 Then
            For WkwInx As Integer = 0 To ImpGrd.RowCount - 1
                ' This acts on highlighted grid rows, not on the checkboxes, and sets each one's
                ' EPSG (column 3) and system alias (column 4).
                If ImpGrd.Rows(WkwInx).Selected Then
                    ImpGrd(3, WkwInx).Value = FindEpsgFromAlias(CrdSys)
                    ImpGrd(4, WkwInx).Value = CrdSys
                End If
            Next
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The options and the last tab are saved here and read back in MainForm_Load.
        RegPutValue("MapWorks", ObjKey, "ImpExt", ImpExt.Checked)
        RegPutValue("MapWorks", ObjKey, "ImpZom", ImpZom.Checked)
        RegPutValue("MapWorks", ObjKey, "LstPag", TabCon.SelectedTab.Name)
        ' The helpers and their config files unpacked on load are deleted when the form closes.
        System.IO.File.Delete(ExpFil)                                              'Remove Temporary Files
        System.IO.File.Delete(ExpFil & ".config")
        System.IO.File.Delete(ImpFil)
        System.IO.File.Delete(ImpFil & ".config")
        System.IO.File.Delete(WrpFil)
        System.IO.File.Delete(DllFil)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The dark theme follows the CAD editor's setting.
        If DarkTheme(ActEdt) = True Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ImpExt.Checked = RegGetValue("MapWorks", ObjKey, "ImpExt", True)
        ImpZom.Checked = RegGetValue("MapWorks", ObjKey, "ImpZom", False)
        ' The saved tab name is used as the TabPages key, with the import page as the default.
        Dim LstPag As String = RegGetValue("MapWorks", ObjKey, "LstPag", "ImpPag")
        TabCon.SelectedTab = TabCon.TabPages(LstPag)
        'Determine Coordinate System and Extract EPSG Code-------------------------------------------------------------------------------
        Using WrkTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            DwgCod = Project.DwgCodeGet()
            ' Without a valid drawing code, import cannot assign coordinate systems, so that
            ' column and button are turned off.
            If GenStrings.IsValid(DwgCod) Then
                Dim DwgRec As Project.PrjDatRec = SystemDetails(DwgCod)
                Me.Text &= " - " & DisplayDescription(DwgRec)
            Else
                ImpGrd.Columns("CrdSys").Visible = False
                ImpSys.Enabled = False
            End If
            WrkTrn.Commit()
        End Using
        DoEvents()
        'Check for and Extract Embedded Resources FileGeoDatabase-----------------------------------------------------------------------
        Dim ResPth As String = My.Application.Info.DirectoryPath & "\SupportExec.bin"
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(ExpFil), System.IO.Path.GetTempPath)
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(ExpFil & ".config"), System.IO.Path.GetTempPath)
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(ImpFil), System.IO.Path.GetTempPath)
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(ImpFil & ".config"), System.IO.Path.GetTempPath)
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(WrpFil), System.IO.Path.GetTempPath)
        GenCompression.DecompressFile(ResPth, System.IO.Path.GetFileName(DllFil), System.IO.Path.GetTempPath)
        'Set Input/Output Folder to that of CAD Default-------------------------------------------------------------------------------------
        FilFol.Text = DwgPath(ActEdt)
        If System.Diagnostics.Debugger.IsAttached Then
            FilFol.Text = "D:\UserData\SampleUser\2020SampleParcels.gdb"
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Collects the extended-data values of all given entities by key, then lets
    ''' GenDataTable.FieldAnalyze turn them into typed field definitions for the export table
    ''' columns.
    ''' </summary>
    Private Function ExtendedFields(ByVal OidLst As List(Of ObjectId)) As List(Of GenDataTable.DataField)
        ' The comparer ignores case, so keys differing only in case share one list under the first
        ' spelling seen; the ToUpper lookups below find it for the same reason.
        Dim ExtDic As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Dim WkwEnt As Entity
        For Each ObjRod As ObjectId In OidLst                                       'Load Extended Data into Dictionary
            WkwEnt = ObjRod.GetObject(OpenMode.ForRead)
            Dim ExtDat As Dictionary(Of String, String) = SupExtEntity.GetExtended(WkwEnt, "DSMW_XDATA")
            For Each KvpExt As KeyValuePair(Of String, String) In ExtDat
                If ExtDic.ContainsKey(KvpExt.Key) = True Then                       'Append Value to List
                    Dim RowLst As List(Of String) = ExtDic(KvpExt.Key.ToUpper)
                    RowLst.Add(KvpExt.Value)
                    ExtDic(KvpExt.Key.ToUpper) = RowLst
                Else
                    ExtDic.Add(KvpExt.Key, New List(Of String) From {KvpExt.Value})   'New Key-Value Added to Dictionary
                End If
            Next
        Next
        ' FieldAnalyze receives every value of each key, so it can choose a type that fits all of
        ' them.
        Return GenDataTable.FieldAnalyze(ExtDic)
    End Function

    ''' <summary>
    ''' Maps the suffix after the last underscore to a shape type; any other suffix gives "???".
    ''' </summary>
    Private Function OutputType(ByVal LayNam As String) As String
        Dim Result As String = "???"
        ' Example: "ROADS_PG" gives "PG", so the result is "Polygon"; a name with no underscore is
        ' matched whole, since LastIndexOf returns -1 and the substring starts at 0.
        Dim LyrSuf As String = LayNam.Substring(LayNam.LastIndexOf("_") + 1)
        Select Case LyrSuf
            Case "BI", "CI" : Result = "Point"
            Case "PL" : Result = "Polyline"
            Case "PG" : Result = "Polygon"
            Case "PT" : Result = "Point"
        End Select
        Return Result
    End Function

End Class
