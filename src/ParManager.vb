' Implements a parcel manager form that lists the drawing's parcels in one grid and the selected
' parcel's extended properties in a second grid. Each action that reads or changes parcel data
' goes through the Parcels module inside a transaction on the active database, which is then
' committed. Actions that need picks in the drawing hide the form, prompt in the editor and show
' the form again afterwards. Polyline processing takes two steps: PlnSel fills a pending list of
' polylines, and PlnPrc turns each one into a parcel. Layout and option settings are saved to the
' registry on close and read back on load.
Imports DotNetSupp
Imports Teigha.DatabaseServices

Public Class ParManager

    Private IsInit As Boolean = True
    ''' <summary>
    ''' Polylines picked by PlnSel and waiting for PlnPrc. PlnPrc clears the list once it has
    ''' processed them, so a second run needs a new selection.
    ''' </summary>
    Private PlnLst As New List(Of ObjectId)
    ''' <summary>
    ''' Serves as the registry subkey for this form's saved settings and as the help topic key
    ''' passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ParManDia"

    ' List Management
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ListUpdate()

        ' Layout is suspended while the grid is rebuilt so that it does not redraw once per added
        ' row. All rows are cleared first, so the grid always reflects the current Parcels.List
        ' rather than adding to stale rows.
        ParGrd.SuspendLayout()
        ParGrd.Rows.Clear()

        ' Parcel data is read inside a transaction. The transaction is committed even though
        ' nothing is written.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim Lst As List(Of String) = Parcels.List

            ' A null or empty parcel list leaves the grid empty and skips the row loop.
            If Not Lst Is Nothing Then
                If Lst.Count > 0 Then
                    For Each Nam As String In Lst
                        Dim Inf As Parcels.ParcelInfo = Parcels.GetData(Nam, False)
                        ' Each row holds three columns: name (0), object count as text (1) and
                        ' description (2). Other handlers read these cells by column index, so the
                        ' column order must stay as it is.
                        ParGrd.Rows.Add(New Object() {Nam, Inf.ObjCnt.ToString, Inf.DesVal})
                    Next
                End If
            End If

            Trans.Commit()
        End Using

        ParGrd.ResumeLayout()

    End Sub

    ' Form Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Each setting goes under the same MapWorks/ObjKey key that MainForm_Load reads, so the
        ' names here must match the ones used there.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.SplitterDistance)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnPre", PlnPre.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnPad", PlnPad.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnLbl", PlnLbl.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnNum", PlnNum.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PlnTxt", PlnTxt.Checked)

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' This only fires for keys typed into child controls because MainForm_Load sets
        ' KeyPreview.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The dark colour scheme is applied only when the editor reports a dark theme.
        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        ' Set Form Title
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        If Not Debugger.IsAttached Then
            ' The product prefix is added only outside a debugger.
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Set Form Layout Configuration
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        HorSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Height * 0.5)

        ' Set Form Values
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        PlnPre.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PlnPre", "")
        ' The default values apply on first use, when nothing has been saved yet. Padding,
        ' labelling and numbering start on, and text labelling starts off.
        PlnPad.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PlnPad", True)
        PlnLbl.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PlnLbl", True)
        PlnNum.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PlnNum", True)
        PlnTxt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PlnTxt", False)

        ' Active Drawing Features
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        ListUpdate()

        ' Activate Data Grid Row Information
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        ParGrd_CurrentCellChanged(Nothing, Nothing)

        ' Finalize Form Initialization
        '--------------------------------------------------------------------------------------------------------------------------------------------------
        Me.KeyPreview = True

    End Sub

    ' Parcel Button Click Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ObjAdd_Click(sender As System.Object, e As System.EventArgs) Handles ObjAdd.Click

        ' All actions on one parcel require exactly one selected row. The name is still read from
        ' CurrentCell's row, so these actions assume the current cell sits on the selected row.
        If ParGrd.SelectedRows.Count = 1 Then
            ' The form is hidden while the user picks in the drawing. FormShow at the end restores
            ' it whether the selection succeeded or was cancelled.
            FormHide(ActEdt, Me, False)

            Dim TypVal As New List(Of Teigha.DatabaseServices.TypedValue)
            ' The DXF start-code filter limits the pick to lines, arcs, lightweight polylines,
            ' block inserts and MText.
            TypVal.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "LINE,ARC,LWPOLYLINE,INSERT,MTEXT"))

            Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)

            EchoString(ActEdt, "DS> Select Geometry to Add to [" & Nam & "] ...", True)

            Dim Fil As New IntelliCAD.EditorInput.SelectionFilter(TypVal.ToArray)
            Dim Sel As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(Fil)

            If Sel.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                    ' Each picked object is passed to Parcels.ObjectAdd one at a time, all inside
                    ' the same transaction.
                    For Each Id As ObjectId In Sel.Value.GetObjectIds
                        Parcels.ObjectAdd(Nam, Id)
                    Next

                    ' Add objects to grid
                    '----------------------------------------------------------------------------------------------------------------------------------------------
                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(Nam, False)
                    ' The count is read back from Parcels after the adds rather than adding the
                    ' selection size. Only the count cell of the current row is updated, and the
                    ' grid is not rebuilt.
                    ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value = ParInf.ObjCnt

                    Trans.Commit()
                End Using
            End If
            FormShow(ActEdt, Me, False)
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub ObjRem_Click(sender As System.Object, e As System.EventArgs) Handles ObjRem.Click

        If ParGrd.SelectedRows.Count = 1 Then
            FormHide(ActEdt, Me, False)

            Dim TypVal As New List(Of Teigha.DatabaseServices.TypedValue)
            ' This filter matches ObjAdd's except that MText is not listed, so MText cannot be
            ' picked for removal here.
            TypVal.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "LINE,ARC,LWPOLYLINE,INSERT"))

            Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)

            EchoString(ActEdt, "DS> Select Geometry to Remove from [" & Nam & "] ...", True)

            Dim Fil As New IntelliCAD.EditorInput.SelectionFilter(TypVal.ToArray)
            Dim Sel As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(Fil)

            If Sel.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                    For Each Id As ObjectId In Sel.Value.GetObjectIds
                        ' Removal goes through Parcels.ObjectRemove for each picked id. The count
                        ' cell is then refreshed from Parcels as in ObjAdd.
                        Parcels.ObjectRemove(Nam, Id)
                    Next

                    ' Remove objects from grid
                    '----------------------------------------------------------------------------------------------------------------------------------------------
                    Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(Nam, False)
                    ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value = ParInf.ObjCnt

                    Trans.Commit()
                End Using
            End If
            FormShow(ActEdt, Me, False)
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub ParAud_Click(sender As System.Object, e As System.EventArgs) Handles ParAud.Click

        ' The header is echoed once. Problems for each selected parcel follow, each group closed
        ' by a dashed rule.
        EchoString(ActEdt, StrDup(50, "-"), True)
        EchoString(ActEdt, "Problems Found:", True)
        EchoString(ActEdt, StrDup(50, "-"), True)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            ' Every selected row is audited, not just the current one. Rows that are not selected
            ' are skipped.
            For i As Integer = 0 To ParGrd.RowCount - 1
                If ParGrd.Rows(i).Selected Then
                    ' Primary Evaluation Variables
                    Dim PolCnt As Integer = 0
                    Dim PtrCnt As Integer = 0
                    Dim SegCnt As Integer = 0
                    Dim PrbLst As New List(Of String)

                    ' First Establish Object Counts and Parcel Name
                    '--------------------------------------------------------------------------------------------------------------------------------------------------------
                    Dim ParNam As String = CType(ParGrd.Item(0, i).Value, String)
                    ' Parcels.ObjectList returns one string per member. These strings are matched
                    ' case-insensitively against ARC/LINE (segments), LOTPOINT (pointers) and
                    ' POLYLINE. Any other string is ignored.
                    Dim ObjLst As List(Of String) = Parcels.ObjectList(ParNam)
                    For Each Obj As String In ObjLst
                        Select Case Obj.ToUpper
                            Case "ARC", "LINE"
                                SegCnt += 1
                            Case "LOTPOINT"
                                PtrCnt += 1
                            Case "POLYLINE"
                                PolCnt += 1
                        End Select
                    Next

                    ' Begin Parcel Evaluation
                    '--------------------------------------------------------------------------------------------------------------------------------------------------------
                    If PolCnt = 0 Then
                        If PtrCnt <> 1 Then
                            PrbLst.Add(ParNam & " has " & PtrCnt.ToString & " lot pointers in the group!")
                        End If
                        If SegCnt < 4 Then
                            PrbLst.Add(ParNam & " has " & SegCnt.ToString & " only segments which could indicate a problem!")
                        End If
                    ElseIf PolCnt = 1 Then
                        If SegCnt > 0 Then
                            PrbLst.Add(ParNam & " has " & SegCnt.ToString & " undesireable line/arc segments with a polyline!")
                        End If
                    Else
                        PrbLst.Add(ParNam & " has " & PolCnt.ToString & " polylines, only one allowed!")
                    End If

                    ' Echo Parcel Evaluation Strings
                    '--------------------------------------------------------------------------------------------------------------------------------------------------------
                    If PrbLst.Count > 0 Then
                        For Each Str As String In PrbLst
                            EchoString(ActEdt, Str, True)
                        Next
                        EchoString(ActEdt, StrDup(50, "-"), True)
                    End If
                End If
            Next

            ' Close Transaction
            '------------------------------------------------------------------------------------------------------------------------------------------------------
            Trans.Commit()
        End Using

    End Sub

    Private Sub ParCre_Click(sender As System.Object, e As System.EventArgs) Handles ParCre.Click

        ' The suggested name comes from DateTimeKey, and the user can overwrite it in the input
        ' box.
        Dim Nam As String = DateTimeKey(Nothing)

        Nam = InputBox("Enter a name for the new parcel.", "Create Parcel", Nam)

        ' Whether the entered name is acceptable is decided by GenStrings.IsValid. If it is not,
        ' nothing is created and no message is shown.
        If GenStrings.IsValid(Nam) Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' Duplicate names are rejected before AddByName is called, so the Parcels list
                ' keeps unique names.
                If Not Parcels.List.Contains(Nam) Then
                    If Parcels.AddByName(Nam, "") Then
                        ' The grid is rebuilt so that it includes the new parcel. The loop then
                        ' selects only the new row.
                        ListUpdate()
                        For i As Integer = 0 To ParGrd.RowCount - 1
                            If ParGrd.Item(0, i).Value.ToString = Nam Then
                                ParGrd.Rows(i).Selected = True
                                ' Setting CurrentCell to the description column raises
                                ' CurrentCellChanged, which loads the new parcel's properties into
                                ' PrpGrd.
                                ParGrd.CurrentCell = ParGrd.Item(2, i)
                            Else
                                ParGrd.Rows(i).Selected = False
                            End If
                        Next
                    Else
                        MsgBox("Parcel Creation Failed!", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("Parcel Name Already Exists!", MsgBoxStyle.Exclamation, Me.Text)
                End If

                Trans.Commit()
            End Using
        End If

    End Sub

    Private Sub ParDel_Click(sender As System.Object, e As System.EventArgs) Handles ParDel.Click

        ' Yes deletes the parcels together with their drawing objects, No deletes only the parcel
        ' records, and Cancel does nothing.
        Dim Res As MsgBoxResult = MsgBox("Delete Parcel Objects?", MsgBoxStyle.YesNoCancel, Me.Text)

        If Res <> MsgBoxResult.Cancel Then
            Dim Dlt As Boolean = IIf(Res = MsgBoxResult.Yes, True, False)

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' All selected rows are deleted in one transaction. A failed delete is echoed and
                ' the loop continues with the next parcel.
                For i As Integer = 0 To ParGrd.RowCount - 1
                    If ParGrd.Rows(i).Selected Then
                        Dim ParNam As String = CType(ParGrd.Item(0, i).Value, String)
                        If Not Parcels.Delete(ParNam, Dlt) Then
                            EchoString(ActEdt, "DS> Error(s) Deleting Parcel [" & ParNam & "]", True)
                        End If
                    End If
                Next

                Trans.Commit()
            End Using

            ' The grid is rebuilt only after the commit, so it shows the state after deletion.
            ListUpdate()
        End If

    End Sub

    ''' <summary>
    ''' Only the description column is written back to Parcels. The name is read from column 0 of
    ''' the same row.
    ''' </summary>
    Private Sub ParGrd_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ParGrd.CellEndEdit

        Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)
        Dim Des As String = CType(ParGrd.Item(2, ParGrd.CurrentCell.RowIndex).Value, String)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            Parcels.DescPut(Nam, Des)

            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' The property grid is rebuilt from Parcels.GetExtended only when exactly one parcel is
    ''' selected. With zero or several rows selected, PrpGrd keeps whatever it showed before.
    ''' </summary>
    Private Sub ParGrd_CurrentCellChanged(sender As Object, e As System.EventArgs) Handles ParGrd.CurrentCellChanged

        If ParGrd.SelectedRows.Count = 1 Then
            PrpGrd.Rows.Clear()
            Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                ' Each key/value pair from the dictionary becomes one row of PrpGrd, in the order
                ' the dictionary enumerates them.
                Dim Inf As Dictionary(Of String, String) = Parcels.GetExtended(Nam)
                For Each Enm As KeyValuePair(Of String, String) In Inf
                    PrpGrd.Rows.Add(New Object() {Enm.Key, Enm.Value})
                Next

                Trans.Commit()
            End Using
        End If

    End Sub

    Private Sub ParGrd_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles ParGrd.CurrentCellDirtyStateChanged

        ' Edits are committed as soon as the cell becomes dirty, so the cell's Value already holds
        ' the user's entry when CellEndEdit reads it.
        If ParGrd.IsCurrentCellDirty = True Then
            ParGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    Private Sub ParRen_Click(sender As System.Object, e As System.EventArgs) Handles ParRen.Click

        ' Each selected row gets its own rename prompt. Names are read from the grid before it is
        ' rebuilt, so every prompt shows the parcel's old name.
        For i As Integer = 0 To ParGrd.RowCount - 1
            If ParGrd.Rows(i).Selected Then
                Dim NamOld As String = CType(ParGrd.Item(0, i).Value, String)
                Dim NamNew As String = InputBox("Enter a new name for this parcel.", "Rename Parcel", NamOld)

                If GenStrings.IsValid(NamNew) Then
                    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                        ' A new name that is already in use is refused with a message, and the
                        ' rename is not attempted.
                        If Not Parcels.List.Contains(NamNew) Then
                            If Not Parcels.Rename(NamOld, NamNew) Then
                                MsgBox("Parcel Rename Failed!", MsgBoxStyle.Exclamation, Me.Text)
                            End If
                        Else
                            MsgBox("Designated Name Already Exists!", MsgBoxStyle.Exclamation, Me.Text)
                        End If

                        Trans.Commit()
                    End Using
                End If
            End If
        Next

        ' The grid is rebuilt once, after all renames, rather than after each one.
        ListUpdate()

    End Sub

    Private Sub ParSho_Click(sender As System.Object, e As System.EventArgs) Handles ParSho.Click

        If ParGrd.SelectedRows.Count = 1 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)
                ' If the parcel has no geometry, its extents equal a default Extents3d. In that
                ' case nothing is zoomed or highlighted.
                Dim Ext As Extents3d = Parcels.Extents(Nam)

                If Not Ext.IsEqualTo(New Extents3d) Then
                    FormHide(ActEdt, Me, False)

                    ' The view is zoomed to the parcel's extents. The parcel is then highlighted
                    ' until the user presses Enter in the editor, and the highlight is removed
                    ' afterwards.
                    ZoomWindow(ActEdt, Ext.MinPoint, Ext.MaxPoint, 0.05F)
                    Parcels.HighLight(Nam, True)
                    Dim PopStrNam = New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                    ActEdt.GetString(PopStrNam)
                    Parcels.HighLight(Nam, False)

                    FormShow(ActEdt, Me, False)
                End If

                Trans.Commit()
            End Using
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    ' Polyline Processing Button Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PlnPrc_Click(sender As System.Object, e As System.EventArgs) Handles PlnPrc.Click

        If PlnLst.Count > 0 Then
            ' The start number is taken from PlnBeg. NumVal then goes up by one for every polyline
            ' in the list, including polylines that are skipped because they have no name.
            Dim NumVal As Integer = GenStrings.ToInteger(PlnBeg.Text)

            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkTbl As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                For Each ID As ObjectId In PlnLst
                    Dim LblTxt As String = ""
                    Dim LblId As ObjectId = ObjectId.Null
                    ' The polyline's points are taken from SupExtEntity.Points. In text mode they
                    ' form the search window, and in numbering mode they are used to place the
                    ' label's centroid.
                    Dim PntLst As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(CType(ID.GetObject(OpenMode.ForRead), Teigha.DatabaseServices.Polyline), -1.0)

                    If PlnNum.Checked = True Then
                        ' In numbering mode the name is the running number. With padding on, 7
                        ' becomes "0007"; with padding off it becomes "7". Numbers over four
                        ' digits are never shortened.
                        LblTxt = Format(NumVal, IIf(PlnPad.Checked = True, "0000", "0"))
                    Else
                        ' In text mode the name comes from existing text inside the polyline. At
                        ' least three points are needed to form a window polygon.
                        If PntLst.Count > 2 Then
                            ' Query Labeled Object
                            '----------------------------------------------------------------------------------------------------------------------------------------------
                            Dim txtTv As New List(Of Teigha.DatabaseServices.TypedValue)
                            txtTv.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "TEXT,MTEXT"))

                            Dim txtSf As New IntelliCAD.EditorInput.SelectionFilter(txtTv.ToArray)
                            ' Only TEXT and MText entities fully inside the polyline's point
                            ' polygon are selected.
                            Dim txtSr As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectWindowPolygon(SupExtPntCollection.ToCollection(PntLst), txtSf)

                            If txtSr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                ' If several texts fall inside the polygon, only the first
                                ' selected id is used.
                                Dim TxtId As ObjectId = txtSr.Value.GetObjectIds(0)
                                Dim Txt As Teigha.DatabaseServices.Entity = TxtId.GetObject(OpenMode.ForRead)

                                If TypeOf Txt Is Teigha.DatabaseServices.MText Then
                                    LblTxt = CType(Txt, MText).Text
                                Else
                                    LblTxt = CType(Txt, DBText).TextString
                                End If

                                ' The found text is remembered so it can be added to the parcel
                                ' with the polyline.
                                LblId = TxtId
                            End If
                        End If
                    End If

                    ' A polyline that yields no valid name is reported and left out of all
                    ' parcels.
                    If GenStrings.IsValid(LblTxt) Then
                        ' The prefix is added before the name is used. For example, prefix "P"
                        ' with number 7 and padding on gives parcel "P0007".
                        LblTxt = PlnPre.Text & LblTxt
                        ' The result of AddByName is not checked, so the polyline is added under
                        ' this name in either case.
                        Parcels.AddByName(LblTxt, "")
                        Parcels.ObjectAdd(LblTxt, ID)

                        If PlnNum.Checked Then
                            ' A new MText label is created only in numbering mode with labelling
                            ' on. It is centred on a centroid point computed from the polyline's
                            ' points and shows the final prefixed name.
                            If PlnLbl.Checked Then
                                Dim Mtx As New MText
                                Mtx.SetDatabaseDefaults()
                                Mtx.Attachment = Teigha.DatabaseServices.AttachmentPoint.MiddleCenter
                                Mtx.Location = SupExtPoint3d.Centroid(PntLst, SupExtPoint3d.CentroidMethod.AlwaysInside)
                                Mtx.Contents = LblTxt

                                BlkTbl.AppendEntity(Mtx)
                                Trans.AddNewlyCreatedDBObject(Mtx, True)
                                LblId = Mtx.ObjectId
                            End If
                        End If

                        ' LblId stays Null when no label was found or created. In that case only
                        ' the polyline joins the parcel.
                        If LblId.IsValid Then
                            Parcels.ObjectAdd(LblTxt, LblId)
                        End If
                    Else
                        EchoString(ActEdt, "DS> Unnamed Polyline [" & ID.ToString & "] was not processed!", True)
                    End If

                    ' Increment Parcel Numbers
                    '----------------------------------------------------------------------------------------------------------------------------------------------
                    NumVal += 1
                Next

                ' Clean Up Objects and List
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                PlnLst.Clear()
                ' The pending list is emptied and the counter label is reset, so the same
                ' polylines cannot be processed twice.
                PlnRes.Text = "(0) Objects"

                ' Finalize Changes
                '------------------------------------------------------------------------------------------------------------------------------------------------------
                ListUpdate()
                Trans.Commit()
            End Using
        Else
            MsgBox("No Polylines Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub PlnSel_Click(sender As System.Object, e As System.EventArgs) Handles PlnSel.Click

        FormHide(ActEdt, Me, False)

        ' Query Un-Labeled Closed Polylines
        '------------------------------------------------------------------------------------------------------------------------------------------------------
        Dim plnTv As New List(Of Teigha.DatabaseServices.TypedValue)
        EchoString(ActEdt, "DS> Select Polylines ...", True)
        ' Only lightweight polylines can be picked. Whether they are closed or already labelled is
        ' not checked here.
        plnTv.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "LWPOLYLINE"))

        Dim plnSf As New IntelliCAD.EditorInput.SelectionFilter(plnTv.ToArray)
        Dim plnSr As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(plnSf)

        If plnSr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            ' A successful pick replaces the pending list instead of adding to it. A cancelled
            ' pick keeps the previous list and counter.
            PlnLst = New List(Of ObjectId)(plnSr.Value.GetObjectIds)
            PlnRes.Text = "(" & CType(PlnLst.Count, String) & ") Objects"
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    ' Symmetric DataGridView Events
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PrpAdd_Click(sender As System.Object, e As System.EventArgs) Handles PrpAdd.Click

        GenDataGrid.RowAdd(PrpGrd)

    End Sub

    Private Sub PrpCpy_Click(sender As System.Object, e As System.EventArgs) Handles PrpCpy.Click

        GenDataGrid.SendToClipboard(PrpGrd)

    End Sub

    Private Sub PrpFil_Click(sender As System.Object, e As System.EventArgs) Handles PrpFil.Click

        GenDataGrid.SendToFile(PrpGrd)

    End Sub

    Private Sub PrpDel_Click(sender As System.Object, e As System.EventArgs) Handles PrpDel.Click

        GenDataGrid.RowDelete(PrpGrd)

    End Sub

    Private Sub PrpSrt_Click(sender As System.Object, e As System.EventArgs) Handles PrpSrt.Click

        GenDataGrid.Sort(PrpGrd, 0, "A")

    End Sub

    Private Sub PrpSav_Click(sender As System.Object, e As System.EventArgs) Handles PrpSav.Click

        ' Any cell still being edited is committed first, so its value is included in the save.
        PrpGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim PrpDic As New Dictionary(Of String, String)

        ' The loop stops one row short of RowCount, which leaves out the last grid row, the blank
        ' new-entry row of a grid that allows adding rows. Dictionary.Add throws on a repeated
        ' key, so every property name in the grid must be unique.
        For i As Integer = 0 To PrpGrd.RowCount - 2
            Dim Key As String = CType(PrpGrd.Item(0, i).Value, String)
            Dim Val As String = CType(PrpGrd.Item(1, i).Value, String)

            PrpDic.Add(Key, Val)
        Next

        ' The properties are saved to the parcel on the current row, and the whole dictionary is
        ' written through SetExtended.
        Dim Nam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
            Parcels.SetExtended(Nam, PrpDic)
            Trans.Commit()
        End Using

    End Sub

    Private Sub PtrAdd_Click(sender As System.Object, e As System.EventArgs) Handles PtrAdd.Click

        If ParGrd.SelectedRows.Count = 1 Then
            ' Open Database Tables
            '------------------------------------------------------------------------------------------------------------------------------------------------------
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' The block table is opened for write because a LOTPOINT definition may have to be
                ' added to it below.
                Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
                Dim BlkRcd As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                ' Evaluate Primary Objects
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                Dim PolCnt As Integer = 0
                Dim PtrCnt As Integer = 0
                Dim SegCnt As Integer = 0

                ' Members are counted the same way as in ParAud, but only the pointer count
                ' decides what happens next.
                Dim ParNam As String = CType(ParGrd.Item(0, ParGrd.CurrentCell.RowIndex).Value, String)
                Dim ObjLst As List(Of String) = Parcels.ObjectList(ParNam)
                For Each Obj As String In ObjLst
                    Select Case Obj.ToUpper
                        Case "ARC", "LINE"
                            SegCnt += 1
                        Case "LOTPOINT"
                            PtrCnt += 1
                        Case "POLYLINE"
                            PolCnt += 1
                    End Select
                Next

                ' Begin Lot Point Creation
                '--------------------------------------------------------------------------------------------------------------------------------------------------
                If PtrCnt = 0 Then
                    ' Create Block Definition If Necessary
                    '------------------------------------------------------------------------------------------------------------------------------------------
                    Dim BlkNam As String = "LOTPOINT"
                    ' The block definition is created only when it is missing both from
                    ' ActDbs.BlockList and from the block table itself.
                    If Not ActDbs.BlockList(False, False).Contains(BlkNam) Then
                        If Not BlkTbl.Has(BlkNam) Then
                            Using BlkTcr As New Teigha.DatabaseServices.BlockTableRecord
                                BlkTcr.Name = BlkNam

                                ' Append To Block Table
                                '------------------------------------------------------------------------------------------------------------------------------------------
                                BlkTbl.Add(BlkTcr)
                                Trans.AddNewlyCreatedDBObject(BlkTcr, True)

                                ' Create Circle Definition
                                '--------------------------------------------------------------------------------------------------------------------------------------
                                Using Cir As New Teigha.DatabaseServices.Circle
                                    Cir.SetDatabaseDefaults()
                                    ' The definition is a unit circle at the origin. All its parts
                                    ' are on layer 0 with colour 256 (ByLayer), so they take the
                                    ' properties of the layer the reference is placed on.
                                    Cir.Radius = 1

                                    Cir.LayerId = ActDbs.LayerZero
                                    Cir.ColorIndex = 256

                                    BlkTcr.AppendEntity(Cir)
                                    Trans.AddNewlyCreatedDBObject(Cir, True)
                                End Using

                                ' Create Upper Arrow Line
                                '--------------------------------------------------------------------------------------------------------------------------------------
                                Using vVctLin As New Teigha.DatabaseServices.Line
                                    vVctLin.SetDatabaseDefaults()
                                    vVctLin.StartPoint = New Teigha.Geometry.Point3d(5, 0, 0)
                                    ' Both arrow lines run from (5,0) to a point on the circle.
                                    ' 0.2² + 0.9797959² = 0.04 + 0.96 = 1, so each end point lies
                                    ' on the radius-1 circle.
                                    vVctLin.EndPoint = New Teigha.Geometry.Point3d(0.2, 0.9797959, 0)

                                    vVctLin.LayerId = ActDbs.LayerZero
                                    vVctLin.ColorIndex = 256

                                    BlkTcr.AppendEntity(vVctLin)
                                    Trans.AddNewlyCreatedDBObject(vVctLin, True)
                                End Using

                                ' Create Lower Arrow Line
                                '--------------------------------------------------------------------------------------------------------------------------------------
                                Using vHrzLin As New Teigha.DatabaseServices.Line
                                    vHrzLin.SetDatabaseDefaults()
                                    vHrzLin.StartPoint = New Teigha.Geometry.Point3d(5, 0, 0)
                                    vHrzLin.EndPoint = New Teigha.Geometry.Point3d(0.2, -0.9797959, 0)

                                    vHrzLin.LayerId = ActDbs.LayerZero
                                    vHrzLin.ColorIndex = 256

                                    BlkTcr.AppendEntity(vHrzLin)
                                    Trans.AddNewlyCreatedDBObject(vHrzLin, True)
                                End Using
                            End Using
                        End If
                    End If

                    ' Hide Form and Run Insert
                    '------------------------------------------------------------------------------------------------------------------------------------------
                    FormHide(ActEdt, Me, False)

                    ' The user's OSMODE is saved here and restored after both picks, whether they
                    ' succeed or are cancelled. The snap setting is changed for the origin pick
                    ' and changed again for the direction pick.
                    Dim OSMODE As Integer = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)

                    Dim popLoc = New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick Origin Point of Legal Description:")
                    Dim prrLoc As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(popLoc)

                    If prrLoc.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 513)

                        Dim popAxs = New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick Second Point to Define Direction:")
                        ' The direction pick draws a rubber band from the origin point.
                        popAxs.UseBasePoint = True
                        popAxs.BasePoint = prrLoc.Value
                        Dim prrAxs As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(popAxs)

                        If prrAxs.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            ' The scale is 1 when the drawing units are meters and 2.5 for any
                            ' other unit.
                            Dim BlkScl As Double = IIf(ActDbs.Insunits = UnitsValue.Meters, 1, 2.5)

                            ' Output Block To Drawing
                            '--------------------------------------------------------------------------------------------------------------------------------------
                            Using ParPtr As New Teigha.DatabaseServices.BlockReference(prrLoc.Value, BlkTbl.Item(BlkNam))
                                ParPtr.SetDatabaseDefaults()
                                ParPtr.ScaleFactors = New Teigha.Geometry.Scale3d(BlkScl, BlkScl, BlkScl)
                                ' The rotation is the angle from the origin point to the direction
                                ' point, as computed by SupExtMath.AngleMath. The arrow points
                                ' along the block's X axis.
                                ParPtr.Rotation = SupExtMath.AngleMath(prrLoc.Value, prrAxs.Value)

                                ' The pointer goes on the DEFPOINTS layer, which is created
                                ' through LayerAdd if needed.
                                ParPtr.LayerId = ActDbs.LayerAdd("DEFPOINTS", -1)

                                BlkRcd.AppendEntity(ParPtr)
                                Trans.AddNewlyCreatedDBObject(ParPtr, True)

                                ' Add Object to Parcel
                                '----------------------------------------------------------------------------------------------------------------------------------
                                Parcels.ObjectAdd(ParNam, ParPtr.ObjectId)
                            End Using
                            ' The count cell is increased in place by one rather than re-read from
                            ' Parcels. The cell holds an Object, so the addition is late-bound.
                            ParGrd.Item(1, ParGrd.CurrentCell.RowIndex).Value += 1
                        End If
                    End If

                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OSMODE)
                    FormShow(ActEdt, Me, False)
                Else
                    MsgBox("Selected Parcel Already Has Pointer", MsgBoxStyle.Exclamation, Me.Text)
                End If

                Trans.Commit()
            End Using
        Else
            MsgBox("Select Only One Parcel!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub SelAll_Click(sender As System.Object, e As System.EventArgs) Handles SelAll.Click

        For i As Integer = 0 To ParGrd.RowCount - 1
            ParGrd.Rows(i).Selected = True
        Next

    End Sub

    Private Sub SelNon_Click(sender As System.Object, e As System.EventArgs) Handles SelNon.Click

        For i As Integer = 0 To ParGrd.RowCount - 1
            ParGrd.Rows(i).Selected = False
        Next

    End Sub

    Private Sub SelEmp_Click(sender As System.Object, e As System.EventArgs) Handles SelEmp.Click

        For i As Integer = 0 To ParGrd.RowCount - 1
            ' Rows whose count cell equals zero are selected, and all other rows are deselected.
            ' After ListUpdate the cell holds the count as text, so the comparison is late-bound.
            If ParGrd.Item(1, i).Value = 0 Then
                ParGrd.Rows(i).Selected = True
            Else
                ParGrd.Rows(i).Selected = False
            End If
        Next

    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click

        ' The help topic is chosen by ObjKey, the same key used for the registry settings.
        SupExtEditor.ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
