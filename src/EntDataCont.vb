' A dialog that copies text found inside user-picked closed boundaries into each boundary's entity
' data. ObjSel fills BndLst. Load and the table combo fill the field list. Accept then walks
' BndLst: for each boundary it selects attribute blocks or text lying inside the boundary's
' vertices and turns them into TxtRec name/value pairs. It can average slope labels, or map
' stacked text to checked fields by height. It then writes matching names into every table
' TableList returns. The four option states are read from the registry in Load and saved in
' FormClosing.
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports SupExt = DotNetSupp
Imports System.Text

Public Class EntDataCont

    ''' <summary>
    ''' Serves both as the registry subkey for the saved options and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "EntDatCon"
    ''' <summary>
    ''' Boundary ids from the last successful selection in ObjSel; Accept does nothing but warn
    ''' while this is empty.
    ''' </summary>
    Private BndLst As New List(Of ObjectId)

    ''' <summary>
    ''' One harvested value. VerPos holds the text's Y coordinate, or 0 for attributes and the
    ''' averaged slope, and matters only for the stacked sort. A record whose FldNam stays Nothing
    ''' is skipped when writing.
    ''' </summary>
    Private Structure TxtRec
        Dim VerPos As Double
        Dim FldNam As String
        Dim FldVal As String
    End Structure

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If BndLst.Count > 0 Then
            Dim RowCnt As Integer
            ' One progress tick per boundary, bumped at the end of each pass and stopped after the
            ' loop.
            ProgressInit(ActEdt(), "Processing:", BndLst.Count)
            RowCnt = 0
            Dim SccBld As New StringBuilder
            SccBld.AppendLine("Name" & vbTab & "Slope" & vbTab & "Distance")
            ' All boundaries are handled inside this single transaction and nothing is committed
            ' until the last one is done.
            Using AcTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each ObjId As ObjectId In BndLst
                    'Retrieve all the Text from within the Bounding Polygon, if any info, update the Extended Data
                    Dim XtdRec As TxtRec = Nothing
                    Dim XtdDat As New List(Of TxtRec)
                    Dim SlpLst As New List(Of Double) : Dim DisLst As New List(Of Double)
                    Dim Ent As Entity = ObjId.GetObject(OpenMode.ForWrite)
                    ' The boundary's vertices are used directly as the selection polygon below.
                    Dim BndPts As List(Of Point3d) = SupExtEntity.Points(Ent, 0.0)
                    Dim BndNam As String = GenFigures.GetNameDesc(Ent).Item1
                    ' Fewer than three vertices cannot enclose an area, so such an entity gets no
                    ' selection, though it is still counted by the progress bar.
                    If BndPts.Count > 2 Then
                        'A proper bounding polygon ... not a LINE or whatever
                        Dim FltLst As New List(Of TypedValue)
                        ' The filter follows the option buttons: attribute mode takes any block
                        ' insertion, layer and stacked modes take single and multiline text, and
                        ' slope mode narrows insertions to one block name carrying the given xdata
                        ' application. With no option checked the filter stays empty.
                        If OptAtt.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
                        ElseIf OptLay.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
                        ElseIf OptSlp.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
                            FltLst.Add(New TypedValue(DxfCode.BlockName, "SurSlpArr"))
                            FltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                        ElseIf OptSta.Checked Then
                            FltLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
                        End If
                        Dim FltTxt As New SelectionFilter(FltLst.ToArray)
                        ' Window-polygon selection only picks objects lying fully inside the
                        ' polygon, and needs the area in view, which is why ObjSel asks the user
                        ' to zoom out first.
                        Dim SldRes As PromptSelectionResult = ActEdt().SelectWindowPolygon(SupExtPntCollection.ToCollection(BndPts), FltTxt)
                        If SldRes.Status = PromptStatus.OK Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Processing [" & BndNam & "], (" & SldRes.Value.GetObjectIds.Length & ") Objects.", True)
                            For Each SelId As ObjectId In SldRes.Value.GetObjectIds
                                ' Dispatch is by runtime class name, so only these three classes
                                ' produce records; anything else the filter lets through is
                                ' ignored.
                                Select Case SelId.ObjectClass.Name
                                    Case "AcDbBlockReference"
                                        'Only exists if it's an ATTRIB Block 
                                        Dim DatDic As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(SelId.GetObject(OpenMode.ForRead))
                                        ' A LABEL attribute also feeds the slope list after
                                        ' dropping its percent sign, e.g. "2.5%" becomes "2.5" and
                                        ' then 2.5. It is still added as an ordinary record by the
                                        ' loop below.
                                        If DatDic.ContainsKey("LABEL") Then
                                            Dim StrVal As String = DatDic.Item("LABEL").Replace("%", "")
                                            SlpLst.Add(SupExt.GenStrings.ToDouble(StrVal))
                                        End If
                                        ' Every attribute tag becomes a field name, so attributes
                                        ' land in table fields whose names equal their tags.
                                        For Each DatKvp As KeyValuePair(Of String, String) In DatDic
                                            XtdRec.VerPos = 0.0
                                            XtdRec.FldNam = DatKvp.Key
                                            XtdRec.FldVal = DatKvp.Value
                                            XtdDat.Add(XtdRec)
                                        Next
                                    Case "AcDbMText"
                                        Dim MTxt As MText = SelId.GetObject(OpenMode.ForRead)
                                        Dim TxtPos As Point3d = MTxt.Location
                                        XtdRec.VerPos = TxtPos.Y
                                        ' Only layer mode names the target field here; in stacked
                                        ' mode the name is assigned later from the checked fields.
                                        If OptLay.Checked Then
                                            XtdRec.FldNam = MTxt.Layer
                                        End If
                                        XtdRec.FldVal = MTxt.Text
                                        XtdDat.Add(XtdRec)
                                    Case "AcDbText"
                                        Dim Txt As DBText = SelId.GetObject(OpenMode.ForRead)
                                        Dim TxtPos As Point3d = Txt.Position
                                        XtdRec.VerPos = TxtPos.Y.ToString
                                        If OptLay.Checked Then
                                            XtdRec.FldNam = Txt.Layer
                                        End If
                                        XtdRec.FldVal = Txt.TextString
                                        XtdDat.Add(XtdRec)
                                End Select
                            Next
                        ElseIf SldRes.Status = PromptStatus.Error Then
                            'Bad selection error
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> No Qualifying Items Found, Zoom Object Extents?", True)
                        End If
                    End If
                    ' Averaging runs whenever any LABEL value was collected, whatever option is
                    ' selected.
                    If SlpLst.Count > 0 Then
                        'Process the slope arrows and calculate an average
                        Dim AvrSlp As Double = SupExt.GenDouble.Average(SlpLst)
                        ' The weighted form replaces the plain average only when distances exist
                        ' and none is zero.
                        If DisLst.Count > 0 AndAlso Not DisLst.Contains(0.0) Then
                            'We have a distance as well, so use weighted average of the two, assuming distance is ALWAYS avalable
                            AvrSlp = SupExt.GenDouble.Average(SlpLst, DisLst)
                            'build the simple text report
                            For SlpNdx As Integer = 0 To SlpLst.Count - 1
                                ' Pairs slopes and distances by index, so DisLst must be at least
                                ' as long as SlpLst.
                                SccBld.AppendLine(BndNam & vbTab & SlpLst.Item(SlpNdx) & vbTab & DisLst.Item(SlpNdx))
                                RowCnt = RowCnt + 1
                            Next
                        End If
                        'Replace the EdtFld field with the new value and add to the list
                        If SupExt.GenStrings.IsValid(FldLst.Text) Then
                            XtdRec.VerPos = 0.0
                            XtdRec.FldNam = FldLst.Text
                            XtdRec.FldVal = AvrSlp
                            XtdDat.Add(XtdRec)
                        End If
                    End If
                    'If any valid Text within the Bounding Polygon, update it (if any XtdDat) ...
                    If XtdDat.Count > 0 Then
                        ' Records are sorted by Y ascending, then reversed so the top-most text
                        ' comes first. The nth record takes the nth checked field name. Example:
                        ' texts at Y 10, 30 and 20 with checked fields A and B give 30→A and 20→B,
                        ' while the text at 10 keeps its Nothing name and is skipped.
                        If OptSta.Checked And FldLst.CheckedIndices.Count > 0 Then
                            'Process the stacked text ... sort descending (like in an AutoCAD internal TableRecord Table)
                            XtdDat.Sort(AddressOf CompareVerPos)
                            XtdDat.Reverse()
                            'All we have to do is align all the stacked string in the XtdDat entries with the CheckLst entries
                            Dim ChkNdx As Integer = 0
                            Dim ChkDat As New List(Of TxtRec)
                            ' The loop variable is the outer XtdRec, and each iteration copies a
                            ' record into it. Renaming changes only that copy, which goes into
                            ' ChkDat before the list is swapped.
                            For Each XtdRec In XtdDat
                                If ChkNdx < FldLst.CheckedIndices.Count Then
                                    XtdRec.FldNam = FldLst.CheckedItems.Item(ChkNdx)
                                End If
                                ChkDat.Add(XtdRec)
                                ChkNdx = ChkNdx + 1
                            Next
                            XtdDat = ChkDat
                        End If
                        'If there is valid data ... whether averaged or stacked, put it back to the CAD data
                        Dim TblLst As List(Of String) = TableList(ObjectId.Null)
                        For Each TblNam As String In TblLst
                            Dim DatFnd As Boolean = False
                            ' Each table is prepared for this boundary before its field dictionary
                            ' is read.
                            TorneTix.EntityData.Initialize(ObjId, TblNam)
                            Dim EntDic As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, TblNam)
                            'Who's got the field to update ?
                            For Each FldTxt As TxtRec In XtdDat
                                ' When two records share a field name, the later one in XtdDat
                                ' wins.
                                If FldTxt.FldNam IsNot Nothing AndAlso EntDic.ContainsKey(FldTxt.FldNam) Then
                                    'Got a field to update
                                    EntDic.Item(FldTxt.FldNam) = FldTxt.FldVal
                                    DatFnd = True
                                End If
                            Next
                            ' A table is written back only if at least one of its fields was
                            ' matched.
                            If DatFnd Then EntityData.SetDataDict(ObjId, TblNam, EntDic)
                        Next
                    End If
                    ProgressBump(ActEdt())
                Next
                AcTrn.Commit()
            End Using

            ' RowCnt counts report rows, not boundaries. The clipboard is replaced only when at least
            ' one row was added.
            If RowCnt > 0 Then
                Windows.Forms.Clipboard.Clear()
                Windows.Forms.Clipboard.SetText(SccBld.ToString)
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Copied (" & RowCnt & ") Detail Records to Clipboard", True)
            End If
            ProgressStop(ActEdt)
            ' Closing here fires FormClosing, so the current options are saved after every run.
            Me.Close()
        Else
            MsgBox("No Objects Selected !!!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Help_Click(sender As Object, e As EventArgs) Handles Help.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    ''' <summary>
    ''' Raises the selection one place by reinserting the item above it just below it and removing
    ''' the old copy. The reinserted entry does not carry its check state, so the state is read
    ''' first and reapplied. Order matters because stacked mode assigns checked fields top-down.
    ''' </summary>
    Private Sub MovUpp_Click(sender As Object, e As EventArgs) Handles MovUpp.Click
        If FldLst.SelectedIndex > 0 Then
            'Swap the current CheckState with the OneAbove state
            Dim ChkSta As Boolean = FldLst.GetItemChecked(FldLst.SelectedIndex - 1)
            'Move it down below ...
            FldLst.Items.Insert(FldLst.SelectedIndex + 1, FldLst.Items.Item(FldLst.SelectedIndex - 1))
            'remove previous
            FldLst.Items.RemoveAt(FldLst.SelectedIndex - 1)
            'Set checkstate
            FldLst.SetItemChecked(FldLst.SelectedIndex + 1, ChkSta)
        End If
    End Sub

    Private Sub MovDnn_Click(sender As Object, e As EventArgs) Handles MovDnn.Click
        ' Requires a selection that is not already the last item; the neighbour below is
        ' reinserted above and its old copy removed.
        If FldLst.SelectedIndex >= 0 AndAlso FldLst.SelectedIndex < FldLst.Items.Count - 1 Then
            'Swap the current CheckState with the OneBelow state
            Dim ChkSta As Boolean = FldLst.GetItemChecked(FldLst.SelectedIndex + 1)
            'Move it up above ...
            FldLst.Items.Insert(FldLst.SelectedIndex, FldLst.Items.Item(FldLst.SelectedIndex + 1))
            'remove next
            FldLst.Items.RemoveAt(FldLst.SelectedIndex + 1)
            'Set checkstate
            FldLst.SetItemChecked(FldLst.SelectedIndex - 1, ChkSta)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including Cancel and the close after Accept.
        SupExt.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptAtt", OptAtt.Checked)
        SupExt.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptLay", OptLay.Checked)
        SupExt.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptSlp", OptSlp.Checked)
        SupExt.GenRegistry.RegPutValue("MapWorks", ObjKey, "OptSta", OptSta.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If DarkTheme(SupExtEditor.ActEdt()) Then
            SupExt.GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        'Add AppLabel here ... assuming main form
        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        'retrieve the last used values ...
        OptAtt.Checked = CBool(SupExt.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptAtt", True))
        ' Each restore raises CheckedChanged, so DoGray runs now, while the field list is still
        ' empty.
        OptLay.Checked = CBool(SupExt.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptLay", False))
        OptSlp.Checked = CBool(SupExt.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptSlp", False))
        OptSta.Checked = CBool(SupExt.GenRegistry.RegGetValue("MapWorks", ObjKey, "OptSta", False))
        'Go prepare the SupExtDatabase Tablenames
        Using AcTrn As Transaction = ActDbs().TransactionManager.StartTransaction()
            ' TableList is called inside an open transaction, both here and in Accept.
            Dim TblLst As List(Of String) = TableList(ObjectId.Null)
            TblNam.Items.AddRange(TblLst.ToArray)
            AcTrn.Commit()
        End Using
        'Initialize Dialog controls 
        If TblNam.Items.Count > 0 Then
            ' Selecting the first table raises TblNam_SelectedIndexChanged, which loads its
            ' fields. These fields start unchecked and enabled whatever mode was restored.
            TblNam.SelectedIndex = 0
            FldLst.Enabled = True
            TooStr.Enabled = True
        End If
        KeyPreview = True   'FormClosing key response !!!
    End Sub

    Private Sub ObjSel_Click(sender As System.Object, e As System.EventArgs) Handles ObjSel.Click
        ' The form is hidden so the user can pick in the drawing, then shown again whatever the
        ' outcome.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        ActEdt.WriteMessage(vbLf & "DS> Zoom to show the full extents of boundaries first !!!")
        ActEdt.WriteMessage(vbLf & "DS> Select Linear Closed Objects ...")
        Dim FltLst As New List(Of TypedValue)
        ' Any object type is accepted here; open or two-point objects are weeded out later by the
        ' vertex count in Accept.
        FltLst.Add(New TypedValue(DxfCode.Start, "*"))
        Dim FltTxt As New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(FltTxt)
        If SelRes.Status = PromptStatus.OK Then
            ' A cancelled or failed selection leaves the previous BndLst and button state
            ' untouched.
            BndLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(BndLst.Count, "") & ") Objects Selected"
            Accept.Enabled = True
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    Private Sub OptChanged(sender As Object, e As System.EventArgs) Handles OptAtt.CheckedChanged, OptLay.CheckedChanged, OptSta.CheckedChanged
        DoGray()
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        ' Checked order, not list order alone, is what the stacked mode maps onto the texts.
        For LstNdx As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetItemChecked(LstNdx, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For LstNdx As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetItemChecked(LstNdx, False)
        Next
    End Sub

    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TblNam.SelectedIndexChanged
        ' Changing the table discards the previous field order and check marks.
        FldLst.Items.Clear()
        Using AcTrn As Transaction = ActDbs().TransactionManager.StartTransaction()
            Dim FldCol As List(Of System.Data.DataColumn) = EntityData.FieldList(TblNam.Text)
            Dim FldNam As List(Of String) = SupExt.GenDataTable.Names(FldCol)
            FldLst.Items.AddRange(FldNam.ToArray)
            FldLst.Enabled = True
            AcTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Orders records by ascending Y; List.Sort is not stable, so texts at equal heights may come
    ''' out in either order.
    ''' </summary>
    Private Function CompareVerPos(RecOne As TxtRec, RecTwo As TxtRec) As Integer
        If RecOne.VerPos = RecTwo.VerPos Then
            CompareVerPos = 0
        ElseIf RecOne.VerPos < RecTwo.VerPos Then
            CompareVerPos = -1
        Else
            CompareVerPos = 1
        End If
    End Function
    Private Sub DoGray()
        ' Stacked mode starts with every field checked. Other modes clear all checks and disable
        ' the list, so CheckedIndices is empty outside stacked mode.
        If OptSta.Checked Then 'Enable the Data List so we can actually checkoff the items
            FldLst.Enabled = True
            FldLst.SelectedIndex = -1
            TooStr.Enabled = True
            For FlsNdx As Integer = 0 To FldLst.Items.Count - 1
                FldLst.SetItemChecked(FlsNdx, True)
            Next
        Else
            For FlsNdx As Integer = 0 To FldLst.Items.Count - 1
                FldLst.SetItemChecked(FlsNdx, False)
            Next
            FldLst.Enabled = False
            FldLst.SelectedIndex = -1
            TooStr.Enabled = False
        End If
    End Sub


End Class
