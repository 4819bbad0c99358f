' Shows the drawing's survey points, taken from Points.GetAll, in an editable grid. The user can
' edit cells directly, run batch actions on the selected rows, mark rows for deletion, select rows
' by several rules and export them. Changes are tracked only through cell styles. CellValueChanged
' paints edited cells with ForChg, and TbrDel toggles the BakDel background. Accept_Click reads
' those colours back, erases the marked entities and passes the added or changed rows to
' Points.Add in one transaction. PrcChg is cleared while the grid is filled so that loading is not
' recorded as editing.
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports DotNetSupp

Public Class PntEditSpread

    ''' <summary>
    ''' While False, CellValueChanged does not colour cells. MainForm_Load clears it during
    ''' Points.FillGrid so that filling the grid does not paint every cell as edited.
    ''' </summary>
    Private PrcChg As Boolean = True
    ''' <summary>
    ''' Accept_Click treats a row whose first cell has this background as added and writes it
    ''' without looking for edited cells.
    ''' </summary>
    Private BakNew As Color = Color.WhiteSmoke
    ''' <summary>
    ''' Foreground given to any cell whose value changes after loading. Accept_Click writes every
    ''' row with at least one such cell.
    ''' </summary>
    Private ForChg As Color = Color.Red
    ''' <summary>
    ''' Background that marks a row for deletion. TbrDel toggles it on whole rows, and Accept_Click
    ''' tests only the first cell of each row.
    ''' </summary>
    Private BakDel As Color = Color.LightPink

    ''' <summary>
    ''' Column positions in WrkGrd. Some code uses column 0 directly, not PntCol, both for selection
    ''' tests and for the numeric sort.
    ''' </summary>
    Private PntCol As Integer = 0
    Private NorCol As Integer = 1
    Private EasCol As Integer = 2
    Private ElvCol As Integer = 3
    Private DesCol As Integer = 4

    ''' <summary>
    ''' Key passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntEdtSpr"

#Region " *** Control Events *** "

    ''' <summary>
    ''' Deletion is tested first, so a row marked for deletion is erased even if some of its cells
    ''' were also edited. Rows with neither marker nor red cells are left alone.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        Dim DelPnt As New List(Of ObjectId)
        Dim UpdPnt As New List(Of SurveyPoint)
        EchoString(ActEdt, "DS> Applying Additions, Changes and Deletions ... ", False)
        ' Lets the command line show the message before the loop runs.
        GenSystem.DoEvents()
        Using TransAct As Transaction = ActDbs.TransactionManager.StartTransaction
            For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                Dim PntUpd As Boolean = False
                If WrkGrd.Item(0, Cnt).Style.BackColor = BakDel Then
                    ' The row Tag is read as the ObjectId of the point's entity.
                    DelPnt.Add(CType(WrkGrd.Rows(Cnt).Tag, ObjectId))
                ElseIf WrkGrd.Item(0, Cnt).Style.BackColor = BakNew Then
                    PntUpd = True
                Else
                    For Scn As Integer = 0 To WrkGrd.ColumnCount - 1
                        If WrkGrd.Item(Scn, Cnt).Style.ForeColor = ForChg Then
                            PntUpd = True
                            Exit For
                        End If
                    Next Scn
                End If
                ' The values are read back with CStr and CDbl, so a coordinate cell that cannot be
                ' converted throws here, and the Using block ends without Commit.
                If PntUpd Then
                    Dim SurPnt As New SurveyPoint
                    SurPnt.Point = CStr(WrkGrd.Item(PntCol, Cnt).Value)
                    SurPnt.Northing = CDbl(WrkGrd.Item(NorCol, Cnt).Value)
                    SurPnt.Easting = CDbl(WrkGrd.Item(EasCol, Cnt).Value)
                    SurPnt.Elevation = CDbl(WrkGrd.Item(ElvCol, Cnt).Value)
                    SurPnt.RawDescription = CStr(WrkGrd.Item(DesCol, Cnt).Value)
                    ' Added and changed rows go to Points.Add together in one list, each carrying
                    ' the ObjectId from its row Tag.
                    SurPnt.ObjectId = CType(WrkGrd.Rows(Cnt).Tag, ObjectId)
                    UpdPnt.Add(SurPnt)
                End If
            Next Cnt
            If DelPnt.Count > 0 Then
                ' Entities are erased before the updated points are added, and both happen before
                ' the single Commit.
                ObjectErase(ActDbs, DelPnt)
            End If
            If UpdPnt.Count > 0 Then
                Points.Add(UpdPnt, False, "")
            End If
            TransAct.Commit()
        End Using
        EchoString(ActEdt, "DS> Applying Additions, Changes and Deletions ... Done.", True)
        GenSystem.DoEvents()
        ' The form closes after applying, so the grid's colour state never has to be reset.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Only relabels and enables the two input boxes for the chosen action, and the tests run in
    ''' order. "Select Number Range" and "Clear Number Range" reach the Range branch, giving
    ''' Begin/End. Only the final Else clears the boxes, so the other branches keep whatever text
    ''' was typed before.
    ''' </summary>
    Private Sub ActLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActLst.SelectedIndexChanged
        If ActLst.Text.StartsWith("Add to") Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False
            ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        ElseIf ActLst.Text.EndsWith("Set String") Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False
            ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        ElseIf ActLst.Text.EndsWith("Range") Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Begin:"
            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "End:"
        ElseIf ActLst.Text = "Desc Prefix/Suffix" Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Prefix:"
            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Suffix:"
        ElseIf ActLst.Text = "Desc Replace" Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Find:"
            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Replace:"
        ElseIf ActLst.Text = "Desc Remove" Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Begin:"
            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Count:"
        ElseIf ActLst.Text = "Point Prefix/Suffix" Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Prefix:"
            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Suffix:"
        ElseIf ActLst.Text.StartsWith("Scale") Then
            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Value:"
            LabTwo.Enabled = False
            ValTwo.Enabled = False
            LabTwo.Text = "Value:"
        Else
            LabOne.Enabled = False
            ValOne.Enabled = False
            ValOne.Text = ""
            LabTwo.Enabled = False
            ValTwo.Enabled = False
            ValTwo.Text = ""
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub CmdBeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBeg.Click

        ' True for "Select Number Range" and False for "Clear Number Range". The range case
        ' assigns it to each matching row's selection.
        Dim SlcOpr As Boolean = ActLst.Text.StartsWith("Select")
        ' Every value written here raises CellValueChanged and turns the cell red, which is how
        ' Accept_Click later picks up batch changes.
        Select Case ActLst.Text
            ' Adds an integer offset to each selected numeric point number, in grid order, unless
            ' another row already holds the result. Given rows 5 and 15 both selected and an
            ' offset of 10, row 5 is refused because 15 exists, and row 15 becomes 25. Names that
            ' are not numeric are skipped.
            Case "Add to Point"
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Rows(Cnt).Selected AndAlso IsNumeric(WrkGrd.Item(PntCol, Cnt).Value) Then
                                Dim NewNum As Integer = CInt(WrkGrd.Item(PntCol, Cnt).Value) + GenStrings.ToInteger(ValOne.Text)
                                Dim PntExi As Boolean = False
                                For Cn2 As Integer = 0 To WrkGrd.RowCount - 1
                                    ' Numbers are compared as integers, so a name such as "007"
                                    ' counts as the same number as 7.
                                    If Cn2 <> Cnt AndAlso IsNumeric(WrkGrd.Item(PntCol, Cn2).Value) Then
                                        Dim OthNum As Integer = CInt(WrkGrd.Item(PntCol, Cn2).Value)
                                        If NewNum.Equals(OthNum) Then
                                            PntExi = True
                                            Exit For
                                        End If
                                    End If
                                Next Cn2
                                If PntExi = False Then
                                    WrkGrd.Item(PntCol, Cnt).Value = NewNum
                                Else
                                    EchoString(ActEdt, "DS> Can't Assign Number (" & NewNum & "), Already Exists", True)
                                End If
                            End If
                        Next Cnt
                    Else
                        MsgBox("Input Value Error")
                    End If
                End If
            ' The last word of the action name picks the column. Selection here is tested on the
            ' column-0 cell rather than on the row.
            Case "Add to Northing", "Add to Easting", "Add to Elevation"
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        Dim Lcn As Integer = 0
                        Select Case GenStrings.SplitLast(ActLst.Text, "")
                            Case "Northing"
                                Lcn = NorCol
                            Case "Easting"
                                Lcn = EasCol
                            Case "Elevation"
                                Lcn = ElvCol
                        End Select
                        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Item(0, Cnt).Selected Then
                                WrkGrd.Item(Lcn, Cnt).Value += GenStrings.ToDouble(ValOne.Text)
                            End If
                        Next Cnt
                    Else
                        MsgBox("Input Value Error")
                    End If
                End If
            ' Reuses the toolbar toggle, so running it twice on the same rows removes the deletion
            ' marker again.
            Case "Delete Selected"
                TbrDel.PerformClick()
            ' Runs only when GenStrings.IsValid accepts the prefix box. The suffix box may be
            ' empty, so a suffix cannot be added on its own.
            Case "Desc Prefix/Suffix"
                If GenStrings.IsValid(ValOne.Text) Then
                    For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(Cnt).Selected Then
                            Dim OldDes As String = CStr(WrkGrd.Item(DesCol, Cnt).Value)
                            WrkGrd.Item(DesCol, Cnt).Value = ValOne.Text & OldDes & ValTwo.Text
                        End If
                    Next Cnt
                End If
            ' Both the test and the Replace ignore case, and a count of -1 replaces every
            ' occurrence. For example, "Tree TREE" with find "tree" and replace "Oak" becomes "Oak
            ' Oak".
            Case "Desc Replace"
                If GenStrings.IsValid(ValOne.Text) Then
                    For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(Cnt).Selected Then
                            If WrkGrd.Item(DesCol, Cnt).Value.ToString.ToUpper.Contains(ValOne.Text.ToUpper) Then
                                WrkGrd.Item(DesCol, Cnt).Value = Microsoft.VisualBasic.Strings.Replace(WrkGrd.Item(DesCol, Cnt).Value.ToString, ValOne.Text, ValTwo.Text, 1, -1, CompareMethod.Text)
                            End If
                        End If
                    Next Cnt
                End If
            ' Keeps Count characters starting at the 1-based position Begin and drops the rest.
            ' "ABCDEFG" with Begin 2 and Count 3 becomes "BCD". A description shorter than Begin +
            ' Count, such as "ABCD" here, is left unchanged.
            Case "Desc Remove"
                If GenStrings.IsValid(ValOne.Text) AndAlso GenStrings.IsValid(ValTwo.Text) Then
                    For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(Cnt).Selected Then
                            If WrkGrd.Item(DesCol, Cnt).Value.ToString.Length >= _
                               (GenStrings.ToInteger(ValOne.Text) + GenStrings.ToInteger(ValTwo.Text)) Then
                                WrkGrd.Item(DesCol, Cnt).Value = WrkGrd.Item(DesCol, Cnt).Value.ToString.Substring(GenStrings.ToInteger(ValOne.Text) - 1, GenStrings.ToInteger(ValTwo.Text))
                            End If
                        End If
                    Next Cnt
                End If
            Case "Desc Set String"
                If GenStrings.IsValid(ValOne.Text) Then
                    For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(Cnt).Selected Then
                            WrkGrd.Item(DesCol, Cnt).Value = ValOne.Text
                        End If
                    Next Cnt
                End If
            ' The second word of the action name picks the case method.
            Case "Desc Upper Case", "Desc Lower Case", "Desc Sentence Case", "Desc Title Case"
                For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(Cnt).Selected Then
                        Dim NewDes As String = CStr(WrkGrd.Item(DesCol, Cnt).Value)
                        Select Case GenStrings.SplitIndex(ActLst.Text, 1, "")
                            Case "Upper"
                                NewDes = GenStrings.ToCase(NewDes, GenStrings.CaseMethod.Upper)
                            Case "Lower"
                                NewDes = GenStrings.ToCase(NewDes, GenStrings.CaseMethod.Lower)
                            Case "Sentence"
                                NewDes = GenStrings.ToCase(NewDes, GenStrings.CaseMethod.Sentence)
                            Case "Title"
                                NewDes = GenStrings.ToCase(NewDes, GenStrings.CaseMethod.Title)
                        End Select
                        WrkGrd.Item(DesCol, Cnt).Value = NewDes
                    End If
                Next Cnt
            Case "Invert Elevations"
                For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(Cnt).Selected Then
                        Dim OldElv As Double = CDbl(WrkGrd.Item(ElvCol, Cnt).Value)
                        WrkGrd.Item(ElvCol, Cnt).Value = GenDouble.Inverted(OldElv)
                    End If
                Next Cnt
            ' Runs without checking the boxes, and empty boxes leave names unchanged. Names set
            ' this way do not go through the duplicate check in WrkGrd_CellValidating.
            Case "Point Prefix/Suffix"
                For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(Cnt).Selected Then
                        Dim NewPnt As String = CStr(WrkGrd.Item(PntCol, Cnt).Value)
                        NewPnt = ValOne.Text & NewPnt & ValTwo.Text
                        WrkGrd.Item(PntCol, Cnt).Value = NewPnt
                    End If
                Next Cnt
            ' Multiplies the chosen column of each selected row, so a factor of 0.3048 turns 100
            ' into 30.48.
            Case "Scale Northing", "Scale Easting", "Scale Elevation"
                If GenStrings.IsValid(ValOne.Text) Then
                    If IsNumeric(ValOne.Text) Then
                        Dim Lcn As Integer = 0
                        Select Case GenStrings.SplitLast(ActLst.Text, "")
                            Case "Northing"
                                Lcn = NorCol
                            Case "Easting"
                                Lcn = EasCol
                            Case "Elevation"
                                Lcn = ElvCol
                        End Select
                        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                            If WrkGrd.Item(0, Cnt).Selected Then
                                WrkGrd.Item(Lcn, Cnt).Value *= GenStrings.ToDouble(ValOne.Text)
                            End If
                        Next Cnt
                    Else
                        MsgBox("Input Value Error")
                    End If
                End If
            ' Changes only rows whose numeric point number passes GenInteger.Between with Begin
            ' and End. Other rows, and names that are not numeric, keep their current selection.
            Case "Select Number Range", "Clear Number Range"
                If GenStrings.IsValid(ValOne.Text) AndAlso GenStrings.IsValid(ValTwo.Text) Then
                    If IsNumeric(ValOne.Text) AndAlso IsNumeric(ValTwo.Text) Then
                        Dim MinNum As Integer = GenStrings.ToInteger(ValOne.Text)
                        Dim MaxNum As Integer = GenStrings.ToInteger(ValTwo.Text)
                        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                            If IsNumeric(WrkGrd.Item(PntCol, Cnt).Value) Then
                                If GenInteger.Between(CInt(WrkGrd.Item(PntCol, Cnt).Value), MinNum, MaxNum) Then
                                    WrkGrd.Rows(Cnt).Selected = SlcOpr
                                End If
                            End If
                        Next Cnt
                    End If
                End If
            ' Asks for confirmation first, then exchanges the two coordinates of each selected
            ' row.
            Case "Swap North/East"
                If MsgBox("Continue to Swap North/East Values?", MsgBoxStyle.OkCancel, Text) = MsgBoxResult.Ok Then
                    For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                        If WrkGrd.Rows(Cnt).Selected Then
                            Dim OldNor As Double = CDbl(WrkGrd.Item(NorCol, Cnt).Value)
                            Dim OldEas As Double = CDbl(WrkGrd.Item(EasCol, Cnt).Value)
                            WrkGrd.Item(EasCol, Cnt).Value = OldNor
                            WrkGrd.Item(NorCol, Cnt).Value = OldEas
                        End If
                    Next Cnt
                End If
        End Select

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Reaches the form because MainForm_Load sets KeyPreview. Escape closes the form without
    ''' applying anything.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            GenForms.SetDark(Me, AppUseBlu)
        End If
        ' The title prefix is added only when no debugger is attached.
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        Using TransAct As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Must stay False until FillGrid returns, otherwise every loaded cell would be painted
            ' red and written back by Accept_Click.
            PrcChg = False

            EchoString(ActEdt, "DS> Obtaining, Sorting & Displaying Points ... ", False)
            GenSystem.DoEvents()
            AddHandler WrkGrd.SortCompare, AddressOf WrkGrd_SortCompare
            Points.FillGrid(WrkGrd, Points.GetAll)
            EchoString(ActEdt, "DS> Obtaining, Sorting & Displaying Points ... Done.", True)
            GenSystem.DoEvents()

            PrcChg = True

        End Using

        ' Lets MainForm_KeyDown see keys before the focused control does.
        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Setting Selected on every row raises SelectionChanged, which enables the action controls.
    ''' </summary>
    Private Sub SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelAll.Click
        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(Cnt).Selected = True
        Next Cnt
    End Sub

    Private Sub SelNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelNon.Click
        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
            WrkGrd.Rows(Cnt).Selected = False
        Next Cnt
    End Sub

    ''' <summary>
    ''' Selects the rows whose northing and easting are those of another row, and clears the rest.
    ''' </summary>
    Private Sub SelDup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelDup.Click
        ' Compares every pair of rows using exact Double equality, so 100.0 and 100.0001 are not
        ' treated as the same location. Both rows of a matching pair end up selected, and a
        ' coordinate that cannot be converted makes CDbl throw.
        For Cnt As Integer = 0 To WrkGrd.RowCount - 1
            Dim DupLoc As Boolean = False
            For Cn2 As Integer = 0 To WrkGrd.RowCount - 1
                If Cn2 <> Cnt AndAlso CDbl(WrkGrd.Item(NorCol, Cn2).Value) = CDbl(WrkGrd.Item(NorCol, Cnt).Value) _
                              AndAlso CDbl(WrkGrd.Item(EasCol, Cn2).Value) = CDbl(WrkGrd.Item(EasCol, Cnt).Value) Then
                    DupLoc = True
                    Exit For
                End If
            Next Cn2
            WrkGrd.Rows(Cnt).Selected = DupLoc
        Next Cnt
    End Sub

    ''' <summary>
    ''' Asks for point numbers as Points.RangeList reads them ("1-10,15,CP1"), selects their rows and
    ''' clears the rest. An empty answer (Cancel) leaves the selection as it was.
    ''' </summary>
    Private Sub SelRng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelRng.Click
        Dim RngStr As String = InputBox("Number Range:", Text)
        If GenStrings.IsValid(RngStr) Then
            Dim RngLst As List(Of String) = Points.RangeList(RngStr)
            For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                ' A row is selected only when GenStrings.Contains finds its point-name text in the
                ' expanded list.
                WrkGrd.Rows(Cnt).Selected = GenStrings.Contains(RngLst, CStr(WrkGrd.Item(PntCol, Cnt).Value))
            Next Cnt
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' While any cell is in edit mode, each cell formatted shows its stored value's ToString in
    ''' place of the formatted text.
    ''' </summary>
    Private Sub WrkGrd_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles WrkGrd.CellFormatting
        If WrkGrd.IsCurrentCellInEditMode Then
            e.Value = WrkGrd.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If
    End Sub

    Private Sub WrkGrd_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles WrkGrd.CellValidating
        ' An edited point name that matches any existing point name, ignoring case, is refused.
        ' Setting e.Cancel keeps the cell in edit mode until the text changes.
        If WrkGrd.IsCurrentCellDirty AndAlso e.ColumnIndex = PntCol Then
            ' The loop also checks the edited row, whose cell still holds the old name. Retyping
            ' "CP1" as "cp1" therefore marks the cell dirty, matches the row's own value, and is
            ' refused.
            Dim MsgErr As String = ""
            Dim CurPnt As String = e.FormattedValue.ToString.ToUpper
            For Cnt As Integer = 0 To WrkGrd.RowCount - 1
                If CStr(WrkGrd.Item(PntCol, Cnt).Value).ToUpper.Equals(CurPnt) Then
                    MsgErr = "Point Name Exists"
                    Exit For
                End If
            Next Cnt
            If GenStrings.IsValid(MsgErr) Then
                MsgBox(MsgErr, MsgBoxStyle.Exclamation, Me.Text)
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change after loading is marked, including one that puts back the original value. The
    ''' colour stays until the form closes.
    ''' </summary>
    Private Sub WrkGrd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellValueChanged
        If PrcChg Then
            WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = ForChg
        End If
    End Sub

    ''' <summary>
    ''' Enables all the action inputs whenever rows are selected, whatever action is chosen. This
    ''' overrides ActLst_SelectedIndexChanged; for example, after picking "Add to Point", a
    ''' selection change re-enables the second box.
    ''' </summary>
    Private Sub WrkGrd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WrkGrd.SelectionChanged
        Dim Slc As Boolean = WrkGrd.SelectedRows.Count > 0
        ActLbl.Enabled = Slc
        ActLst.Enabled = Slc
        LabOne.Enabled = Slc
        ValOne.Enabled = Slc
        LabTwo.Enabled = Slc
        ValTwo.Enabled = Slc
        CmdBeg.Enabled = Slc
        TbrSav.Enabled = Slc
    End Sub

    ''' <summary>
    ''' Column 0 is ordered by integer value. Equal numbers return 1, never 0. When either value
    ''' cannot be converted, CInt throws, Handled stays False, and the grid's default comparison
    ''' decides that pair.
    ''' </summary>
    Private Sub WrkGrd_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles WrkGrd.SortCompare

        If e.Column.Index = 0 Then
            Try
                e.SortResult = IIf(CInt(e.CellValue1) < CInt(e.CellValue2), -1, 1)
                e.Handled = True
            Catch
            End Try
        End If

    End Sub

#End Region

#Region " *** Tabular Toolbar *** "

    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    ''' <summary>
    ''' Each selected row is toggled on its own, based on its first cell. Marked rows go back to
    ''' White and the others become BakDel. A row that had the BakNew background loses it after
    ''' being marked and unmarked, so Accept_Click then writes it only if one of its cells is red.
    ''' </summary>
    Private Sub TbrDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrDel.Click

        WrkGrd.SuspendLayout()
        For Row As Integer = 0 To WrkGrd.RowCount - 1
            If WrkGrd.Rows(Row).Selected Then
                Dim NewBak As Color = Color.Transparent
                If WrkGrd.Item(0, Row).Style.BackColor = BakDel Then
                    NewBak = Color.White
                Else
                    NewBak = BakDel
                End If
                For Col As Integer = 0 To WrkGrd.ColumnCount - 1
                    WrkGrd.Item(Col, Row).Style.BackColor = NewBak
                Next Col
            End If
        Next Row
        WrkGrd.ResumeLayout()
        ' Clears the current cell once the markers are set.
        WrkGrd.CurrentCell = Nothing

    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrBro.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    ''' <summary>
    ''' Writes only the selected rows, with the five columns but no ObjectId. The message shows the
    ''' count and the upper-case extension without its dot, so "pts.csv" reports "CSV". Nothing is
    ''' reported when PntFileWrite returns False.
    ''' </summary>
    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        Using SaveDlg As New SaveFileDialog
            SaveDlg.Filter = GenSystem.ExtFilters(PntExportFilters)
            SaveDlg.Title = "Specify Output File"
            If SaveDlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                GenSystem.DoEvents()
                Dim FilNam As String = SaveDlg.FileName
                Dim SrvPnt As New List(Of SurveyPoint)
                For Itm As Integer = 0 To WrkGrd.RowCount - 1
                    If WrkGrd.Rows(Itm).Selected Then
                        Dim SurPnt As New SurveyPoint
                        SurPnt.Point = CStr(WrkGrd.Item(PntCol, Itm).Value)
                        SurPnt.Northing = CDbl(WrkGrd.Item(NorCol, Itm).Value)
                        SurPnt.Easting = CDbl(WrkGrd.Item(EasCol, Itm).Value)
                        SurPnt.Elevation = CDbl(WrkGrd.Item(ElvCol, Itm).Value)
                        SurPnt.RawDescription = CStr(WrkGrd.Item(DesCol, Itm).Value)
                        SrvPnt.Add(SurPnt)
                    End If
                Next Itm
                ' PntFileWrite is given the file name from the dialog and the list built above.
                If PntFileWrite(FilNam, SrvPnt) Then
                    EchoString(ActEdt, "DS> (" & SrvPnt.Count & ") points written to " & System.IO.Path.GetExtension(FilNam).ToUpper.Replace(".", "") & " file.", True)
                End If
            End If
        End Using

    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, True)
    End Sub

#End Region


End Class
