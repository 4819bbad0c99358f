' Edits a drawing's point groups against a grid that lists every point, and keeps the grid's row
' selection and the group's point text in step. A transaction starts at load; Accept commits it
' and Cancel or Escape aborts it. Selecting a single row adds or removes that point in the current
' group. A selection change rebuilds the range text, and validating the text reselects the rows
' and replaces the group's point list. GrdRea and TxtRea turn these handlers off while the code
' changes the selection or text itself, so those changes do not feed back into the group.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO

Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports DotNetSupp

Public Class PntGroupMgr

    ''' <summary>
    ''' While False, WrkGrd_RowStateChanged and WrkGrd_SelectionChanged ignore selection changes.
    ''' Each bulk reselection sets it False first and True afterwards. At load it only becomes True
    ''' when the grid has rows.
    ''' </summary>
    Private GrdRea As Boolean = False
    ''' <summary>
    ''' Only True after WrkGrd_SelectionChanged has rebuilt the point text. Until then
    ''' GrpPts_Validating writes nothing. Accept and Cancel set it False before they end the
    ''' transaction, as closing the form may validate the point text again.
    ''' </summary>
    Private TxtRea As Boolean = False
    ''' <summary>
    ''' Started in MainForm_Load, then committed by Accept, aborted by Cancel, and disposed in
    ''' MainForm_FormClosing however the form closes.
    ''' </summary>
    Private TrnAct As Teigha.DatabaseServices.Transaction = Nothing
    ''' <summary>
    ''' Used both as the registry subkey under "MapWorks" for the saved layout and as the help topic
    ''' key.
    ''' </summary>
    Private ObjKey As String = "PntGrpMgr"

    ''' <summary>
    ''' Commits the load-time transaction and then closes the form, which runs MainForm_FormClosing
    ''' to save the layout and dispose the transaction.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        TxtRea = False
        TrnAct.Commit()
        Close()
    End Sub

    ''' <summary>
    ''' Aborts the load-time transaction instead of committing it; MainForm_KeyDown also routes
    ''' Escape here.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        TxtRea = False
        TrnAct.Abort()
        Close()
    End Sub

    ''' <summary>
    ''' Applies the CmdLst command to the grid selection. "Add" commands select the matching rows
    ''' and "Remove" commands deselect them, while rows that do not match keep their state, so
    ''' commands can be stacked. Per-row handlers are off during the loops; afterwards the whole
    ''' selection is written to the group in one step.
    ''' </summary>
    Private Sub CmdBeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBeg.Click

        Dim Sel As Boolean
        Dim Num As Integer
        Dim Min As Integer
        Dim Max As Integer

        GrdRea = False

        ' For example, "Add Number Range" gives True and selects rows, while "Remove Number Range"
        ' gives False and deselects them.
        Sel = CmdLst.Text.StartsWith("Add")

        Select Case CmdLst.Text

            Case "Add All", "Remove All"

                For Num = 0 To WrkGrd.RowCount() - 1

                    WrkGrd.Rows(Num).Selected = Sel

                Next Num

            Case "Add Description Match", "Remove Description Match"

                Dim PntDes As String

                For Num = 0 To WrkGrd.RowCount() - 1

                    ' Column 4 holds the point description.
                    PntDes = WrkGrd.Item(4, Num).Value.ToString

                    ' A row matches when its description contains the field text literally or fits
                    ' it as a VB Like pattern. The default "*" matches every description, and
                    ' "CP*" matches "CP12".
                    If PntDes.Contains(FldOne.Text) OrElse _
                      PntDes Like FldOne.Text Then

                        WrkGrd.Rows(Num).Selected = Sel

                    End If

                Next Num

            Case "Add Elevation Range", "Remove Elevation Range"

                Dim ElvMin As Double
                Dim ElvMax As Double

                ' Both fields must be valid numeric text; otherwise the command changes nothing
                ' and shows no message.
                If GenStrings.IsValid(FldOne.Text) AndAlso _
                  GenStrings.IsValid(FldTwo.Text) AndAlso _
                  IsNumeric(FldOne.Text) AndAlso _
                  IsNumeric(FldTwo.Text) Then

                    ElvMin = GenStrings.ToDouble(FldOne.Text)
                    ElvMax = GenStrings.ToDouble(FldTwo.Text)

                    For Num = 0 To WrkGrd.RowCount() - 1

                        ' Column 3 holds the elevation that is tested against the Min and Max
                        ' fields.
                        If GenDouble.Between(CDbl(WrkGrd.Item(3, Num).Value), ElvMin, ElvMax) = True Then

                            WrkGrd.Rows(Num).Selected = Sel

                        End If

                    Next Num

                End If

            Case "Add Inside Object", "Remove Inside Object"

                ' The form stays disabled while the user picks in the drawing and is re-enabled
                ' afterwards, whatever the pick result.
                Me.Enabled = False

                Dim PntEno As New PromptEntityOptions(vbLf & _
                  "DS> Boundary Object: ")
                PntEno.SetRejectMessage(vbLf & _
                  "DS> Selection Error !")

                Dim PntEnr As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PntEno)

                If PntEnr.Status = PromptStatus.OK Then

                    Dim EntPts As List(Of Point3d) = SupExtEntity.Points(CType(PntEnr.ObjectId.GetObject(OpenMode.ForRead), Entity), -1.0)

                    ' A boundary needs at least three vertices to enclose an area; with fewer, a
                    ' warning is shown and no rows change.
                    If EntPts.Count > 2 Then

                        For Num = 0 To WrkGrd.RowCount() - 1

                            ' Column 2 supplies X and column 1 supplies Y, and Z is fixed at 0 so
                            ' that only plan position is tested against the boundary.
                            Dim PntTgtXY As New Point3d(CDbl(WrkGrd.Item(2, Num).Value), _
                                                        CDbl(WrkGrd.Item(1, Num).Value), 0.0)

                            If SupExtMath.PntInPoly(PntTgtXY, SupExtPoint3d.Extents(EntPts), EntPts, False) = True Then

                                WrkGrd.Rows(Num).Selected = Sel

                            End If

                        Next Num
                    Else

                        MsgBox("Invalid Linear Object!", _
                               MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

                    End If

                End If

                Me.Enabled = True

            Case "Add Inside Window", "Remove Inside Window"

                ' Disabled for the two picks and re-enabled at the end, even if either pick is
                ' cancelled.
                Me.Enabled = False

                Dim PntPoo As New PromptPointOptions(vbCrLf & _
                  "DS> Lower Left Corner:")
                Dim PntPor As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntPoo)

                If PntPor.Status = PromptStatus.OK Then

                    Dim CrnOpt As New PromptCornerOptions(vbCrLf & _
                      "DS> Upper Right Corner:", PntPor.Value)
                    Dim CrnRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CrnOpt)

                    If CrnRes.Status = PromptStatus.OK Then

                        For Num = 0 To WrkGrd.RowCount() - 1

                            ' The first pick is taken as the minimum corner and the second as the
                            ' maximum, both inclusive. For example, picks (0,0) and (10,5) select
                            ' a point at X 4, Y 5.
                            If WrkGrd.Item(2, Num).Value >= PntPor.Value.X AndAlso _
                              WrkGrd.Item(2, Num).Value <= CrnRes.Value.X AndAlso _
                              WrkGrd.Item(1, Num).Value >= PntPor.Value.Y AndAlso _
                              WrkGrd.Item(1, Num).Value <= CrnRes.Value.Y Then

                                WrkGrd.Rows(Num).Selected = Sel

                            End If

                        Next Num

                    End If

                End If

                Me.Enabled = True

            Case "Add Selected", "Remove Selected"

                ' The form is hidden while points are picked in the drawing and shown again once
                ' matching is done.
                SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

                Dim SurCol As List(Of SurveyPoint) = Points.SelectPoints("")
                Dim PntBol As Boolean

                For Num = 0 To WrkGrd.RowCount() - 1

                    PntBol = False

                    For Each PntSur As SurveyPoint In SurCol

                        ' A row matches when any picked survey point has the same point number
                        ' text as grid column 0.
                        If PntSur.Point = WrkGrd.Item(0, Num).Value.ToString Then

                            PntBol = True

                            Exit For

                        End If

                    Next PntSur

                    If PntBol = True Then

                        WrkGrd.Rows(Num).Selected = Sel

                    End If

                Next Num

                SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

            Case "Add Number Range", "Remove Number Range"

                ' Both fields must be numeric; each row's column 0 number is then converted to an
                ' integer and tested against Min and Max.
                If GenStrings.IsValid(FldOne.Text) AndAlso _
                  GenStrings.IsValid(FldTwo.Text) AndAlso _
                  IsNumeric(FldOne.Text) AndAlso _
                  IsNumeric(FldTwo.Text) Then

                    Min = GenStrings.ToInteger(FldOne.Text)
                    Max = GenStrings.ToInteger(FldTwo.Text)

                    For Num = 0 To WrkGrd.RowCount() - 1

                        If GenInteger.Between(GenStrings.ToInteger(WrkGrd(0, Num).Value), Min, Max) = True Then

                            WrkGrd.Rows(Num).Selected = Sel

                        End If

                    Next Num

                End If

        End Select

        ' GrdRea must be True before this call, because WrkGrd_SelectionChanged only rebuilds the
        ' text when it is set. That call also sets TxtRea True, so the GrpPts_Validating call
        ' below then stores the list in the group.
        GrdRea = True

        WrkGrd_SelectionChanged(Nothing, Nothing)

        GrpPts_Validating(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Shows only the inputs the chosen command needs and seeds their defaults. Elevation uses
    ''' -32000 to 32000, number uses 1 to 32000, and description uses "*"; every other command hides
    ''' both fields.
    ''' </summary>
    Private Sub CmdLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLst.SelectedIndexChanged

        Select Case CmdLst.Text

            Case "Add Elevation Range", "Remove Elevation Range"

                LabOne.Visible = True

                LabOne.Text = "Min:"

                FldOne.Visible = True

                FldOne.Text = "-32000"

                LabTwo.Visible = True

                LabTwo.Text = "Max:"

                FldTwo.Visible = True

                FldTwo.Text = "32000"

            Case "Add Number Range", "Remove Number Range"

                LabOne.Visible = True

                LabOne.Text = "Min:"

                FldOne.Visible = True

                FldOne.Text = "1"

                LabTwo.Visible = True

                LabTwo.Text = "Max:"

                FldTwo.Visible = True

                FldTwo.Text = "32000"

            Case "Add Description Match", "Remove Description Match"

                LabOne.Visible = True

                LabOne.Text = "Like:"

                FldOne.Visible = True

                FldOne.Text = "*"

                LabTwo.Visible = False

                FldTwo.Visible = False

            Case Else

                LabOne.Visible = False

                FldOne.Visible = False

                LabTwo.Visible = False

                FldTwo.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' Builds an HTML table with each group's name, description and point range, and writes it to a
    ''' fixed file name in the temp folder. That file is overwritten each time and opened with the
    ''' shell's default program. Nothing happens when the drawing has no groups.
    ''' </summary>
    Private Sub GrpBro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpBro.Click

        Dim GrpNam As List(Of String)
        Dim GrpSum As String

        GrpNam = Points.GroupNames()

        If GrpNam.Count > 0 Then

            GrpSum = ""

            GrpSum = GrpSum & "<html><body>"
            GrpSum = GrpSum & "<font face='Arial' size='2'>"

            GrpSum = GrpSum & "<b>" & "Drawing: " & SupExtEditor.DwgFull(SupExtEditor.ActEdt) & "</b><hr><br>"

            GrpSum = GrpSum & "<table style='font-family: Arial; font-size: 10pt; border-collapse: collapse' border='1' bordercolor='#000000' cellpadding='5'>"

            GrpSum = GrpSum & "<tr><td>" & "<b>Name</b>" & "</td>"
            GrpSum = GrpSum & "<td>" & "<b>Description</b>" & "</td>"
            GrpSum = GrpSum & "<td>" & "<b>Points</b>" & "</td></tr>"

            For Each GrpItm As String In GrpNam

                Dim GrpRng As String = Points.GroupRange(GrpItm)
                Dim GrpDes As String = Points.GroupDescGet(GrpItm)

                GrpSum = GrpSum & "<tr>"

                GrpSum = GrpSum & "<td>" & GrpItm & "</td>"
                GrpSum = GrpSum & "<td>" & GrpDes & "</td>"
                GrpSum = GrpSum & "<td>" & GrpRng & "</td>"

                GrpSum = GrpSum & "</tr>"

            Next GrpItm

            GrpSum = GrpSum & "</table>"
            GrpSum = GrpSum & "</font>"

            GrpSum = GrpSum & "</body></html>"

            Dim HtmFil As String = Path.GetTempPath & "tempfile.htm"

            File.WriteAllText(HtmFil, GrpSum)

            System.Diagnostics.Process.Start(HtmFil)

        End If

    End Sub

    Private Sub GrpCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpCpy.Click

        Dim GrpOld As String = GrpLst.Text
        ' The suggested name is the old name plus "-COPY". An empty or cancelled input trims to
        ' nothing and fails IsValid, so no copy is made.
        Dim GrpNew As String = InputBox("New Name:", "Group Copy", GrpOld & "-COPY").Trim

        If GenStrings.IsValid(GrpNew) = True Then

            If Points.GroupCopy(GrpOld, GrpNew) = False Then

                MsgBox("Error Copying Group", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

            Else

                GrpLst.Items.Add(GrpNew)

                ' Switching Sorted off and on again re-sorts the list to take in the new name.
                GrpLst.Sorted = False

                GrpLst.Sorted = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes the group shown in GrpLst. On success, the first remaining group is selected, which
    ''' loads it through GrpLst_SelectedIndexChanged.
    ''' </summary>
    Private Sub GrpDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpDel.Click

        Dim GrpNam As String = GrpLst.Text

        If Points.GroupDelete(GrpNam) = False Then

            MsgBox("Error Deleting Group", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

        Else

            GrpLst.Items.Remove(GrpNam)

            If GrpLst.Items.Count > 0 Then

                GrpLst.SelectedIndex = 0

            End If

        End If

    End Sub

    ''' <summary>
    ''' Stores the description on every keystroke. This also fires when GrpLst_SelectedIndexChanged
    ''' fills the box, which writes the loaded description back unchanged.
    ''' </summary>
    Private Sub GrpDes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpDes.TextChanged

        Points.GroupDescSet(GrpLst.Text, GrpDes.Text)

    End Sub

    ''' <summary>
    ''' Loads the chosen group. It fills the text and description, then selects exactly the rows
    ''' whose number appears in the expanded range list. GrdRea stays False throughout, so this
    ''' reselection adds or removes nothing in the group.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpLst.SelectedIndexChanged

        GrdRea = False

        If GrpLst.SelectedIndex > -1 Then

            GrpPts.Text = Points.GroupRange(GrpLst.Text)

            GrpDes.Text = Points.GroupDescGet(GrpLst.Text)

            Dim StrGrp As List(Of String) = Points.RangeList(GrpPts.Text)

            For Num As Integer = 0 To WrkGrd.RowCount() - 1

                Dim StrPtd As String = CStr(WrkGrd.Item(0, Num).Value)

                WrkGrd.Rows(Num).Selected = StrGrp.Contains(StrPtd)

                ' With RowHid checked, only the group's rows stay visible.
                If RowHid.Checked = True Then

                    WrkGrd.Rows(Num).Visible = WrkGrd.Rows(Num).Selected

                End If

            Next Num

            ' Clears the current cell once the rows have been reselected.
            WrkGrd.CurrentCell = Nothing

        End If

        GrdRea = True

    End Sub

    Private Sub GrpNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpNew.Click

        ' A blank or cancelled input is ignored. On success, setting Text selects the new item,
        ' which loads the empty group.
        Dim GrpNam As String = InputBox("Group Name:", "Group New").Trim

        If GenStrings.IsValid(GrpNam) = True Then

            If Points.GroupAdd(GrpNam) = False Then

                MsgBox("Error Adding Group", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

            Else

                GrpLst.Items.Add(GrpNam)

                GrpLst.Text = GrpNam

            End If

        End If

    End Sub

    Private Sub GrpPts_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GrpPts.KeyPress

        ' Enter applies the text at once instead of waiting for focus to leave, and Handled stops
        ' the key from reaching the text box.
        If CStr(e.KeyChar) = vbCr Then

            GrpPts_Validating(Nothing, Nothing)

            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Measures the text wrapped to the box width and shows a vertical scrollbar only when it is
    ''' taller than the box.
    ''' </summary>
    Private Sub GrpPts_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpPts.TextChanged

        Dim TxtSiz As Size = TextRenderer.MeasureText(GrpPts.Text, GrpPts.Font, _
                                                      New Size(GrpPts.Width, Integer.MaxValue), TextFormatFlags.TextBoxControl Or TextFormatFlags.WordBreak)

        If TxtSiz.Height > GrpPts.Height Then

            GrpPts.ScrollBars = ScrollBars.Vertical

        Else

            GrpPts.ScrollBars = ScrollBars.None

        End If

    End Sub

    ''' <summary>
    ''' Expands the range text into point numbers, reselects the grid to match exactly, and replaces
    ''' the group's whole point list. GrdRea is False during the loop so that each row change does
    ''' not also add or delete a point through WrkGrd_RowStateChanged.
    ''' </summary>
    Private Sub GrpPts_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GrpPts.Validating

        If TxtRea = True Then

            GrdRea = False

            Dim PtsLst As List(Of String) = Points.RangeList(GrpPts.Text)

            For Num As Integer = 0 To WrkGrd.RowCount() - 1

                Dim GrdPts As String = CStr(WrkGrd.Item(0, Num).Value)

                WrkGrd.Rows(Num).Selected = PtsLst.Contains(GrdPts)

            Next Num

            Points.GroupPointsSet(GrpLst.Text, PtsLst)

            GrdRea = True

        End If

    End Sub

    Private Sub GrpRen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpRen.Click

        Dim GrpOld As String = GrpLst.Text
        Dim GrpNew As String = InputBox("New Name:", "Group Rename", GrpOld).Trim

        If GenStrings.IsValid(GrpNew) = True Then

            If Points.GroupRename(GrpOld, GrpNew) = False Then

                MsgBox("Error Renaming Group", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

            Else

                GrpLst.Items.Item(GrpLst.SelectedIndex) = GrpNew

                GrpLst.Sorted = False

                GrpLst.Sorted = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves the splitter's panel width and the RowHid state for the next MainForm_Load, then
    ''' disposes the transaction.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RowHid", RowHid.Checked)

        TrnAct.Dispose()

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape only reaches the form because KeyPreview is set at load, and that happens only
        ' when the grid has rows.
        If e.KeyCode = Keys.Escape Then

            Cancel_Click(Nothing, Nothing)

        End If

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Order matters in this method. The transaction must exist before the form can close, and
        ' the grid must be filled and sorted before groups are selected against it.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then

            Dim CtlFrm As Control = Me

            GenForms.SetDark(CtlFrm, AppSupport.AppUseBlu)

        End If

        If System.Diagnostics.Debugger.IsAttached = False Then

            Me.Text = "MapWorks" & " " & Me.Text

        End If

        ' Started before anything can close the form, so MainForm_FormClosing always has a
        ' transaction to dispose, including in the empty-drawing case below.
        TrnAct = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

        ' Restores the layout saved in MainForm_FormClosing; the current panel width and False are
        ' the fallbacks when nothing is stored yet.
        SplCon.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        RowHid.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "RowHid", False))

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining, Sorting & Displaying Points ... ", False)

        ' Lets the echoed message appear before the slower grid fill.
        GenSystem.DoEvents()

        AddHandler WrkGrd.SortCompare, AddressOf WrkGrd_SortCompare

        Points.FillGrid(WrkGrd, Points.GetAll)

        If WrkGrd.RowCount > 0 Then

            ' Sorting on column 0 uses WrkGrd_SortCompare, so point numbers order numerically.
            WrkGrd.Sort(WrkGrd.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

        End If

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Obtaining, Sorting & Displaying Points ... " & "Done.", True)

        GenSystem.DoEvents()

        If WrkGrd.RowCount > 0 Then

            Dim GrpNam As List(Of String)

            GrpNam = Points.GroupNames()

            If GrpNam.Count > 0 Then

                GrpLst.Items.AddRange(GrpNam.ToArray)

                ' Selecting the first group loads its points through GrpLst_SelectedIndexChanged.
                GrpLst.SelectedIndex = 0

            End If

            Me.KeyPreview = True

            ' Only now may the per-row and selection-change handlers act on user changes.
            GrdRea = True

        Else

            ' The form is made invisible before closing so it does not flash, and the message
            ' follows.
            Me.Opacity = 0.0#

            Me.Close()

            MsgBox("No Points in Drawing", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)

        End If

    End Sub

    ''' <summary>
    ''' Unchecking shows every row again. Checking hides nothing until the next group load in
    ''' GrpLst_SelectedIndexChanged.
    ''' </summary>
    Private Sub RowHid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowHid.Click

        If RowHid.Checked = False Then

            For Num As Integer = 0 To WrkGrd.RowCount() - 1

                WrkGrd.Rows(Num).Visible = True

            Next Num

        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Handles a user toggling one row while GrdRea is True. For example, Ctrl-clicking the row for
    ''' point "15" calls GroupPointsAdd(group, {"15"}), and clicking it off again calls
    ''' GroupPointsDelete.
    ''' </summary>
    Private Sub WrkGrd_RowStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles WrkGrd.RowStateChanged

        If GrdRea = True AndAlso e.StateChanged = DataGridViewElementStates.Selected Then

            Dim GrdRow As Integer = e.Row.Index()
            Dim GrdStr As String = CStr(WrkGrd.Item(0, GrdRow).Value)

            If WrkGrd.Rows(GrdRow).Selected = True Then

                Points.GroupPointsAdd(GrpLst.Text, New List(Of String) From {GrdStr})

            Else

                Points.GroupPointsDelete(GrpLst.Text, New List(Of String) From {GrdStr})

            End If

        End If

    End Sub

    ''' <summary>
    ''' Collects the selected point numbers, sorts them with SortNumericAlpha, and compresses them
    ''' into the range text. TxtRea is held False while the text is set and becomes True afterwards,
    ''' which is what first allows GrpPts_Validating to write.
    ''' </summary>
    Private Sub WrkGrd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WrkGrd.SelectionChanged

        If GrdRea = True Then

            Dim GrdLst As New List(Of String)

            For Each GrdRow As DataGridViewRow In WrkGrd.SelectedRows()

                GrdLst.Add(CStr(GrdRow.Cells(0).Value))

            Next GrdRow

            TxtRea = False

            GenStrings.SortNumericAlpha(GrdLst)

            GrpPts.Text = Points.RangeString(GrdLst)

            TxtRea = True

        End If

    End Sub

    ''' <summary>
    ''' Compares column 0 as integers, giving -1 when the first value is smaller and 1 otherwise. A
    ''' value that CInt cannot convert throws; the catch leaves Handled False, so the grid's default
    ''' comparison is used for that pair.
    ''' </summary>
    Private Sub WrkGrd_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles WrkGrd.SortCompare

        If e.Column.Index = 0 Then

            Try

                e.SortResult = CInt(IIf(CInt(e.CellValue1) < CInt(e.CellValue2), -1, 1))

                e.Handled = True

            Catch

            End Try

        End If

    End Sub

End Class
