' Shows entity data records from one named data table in an editable grid and writes changed
' values back to the drawing. On load the form starts one transaction, gathers model-space
' entities on layers that are not frozen, off or locked, and fills the table list. Choosing a
' table rebuilds WrkTbl through EntityData.GetDataTable and binds it to WrkGrd, whose column 0
' holds each object's hexadecimal handle. Editing cells, importing a sheet or pulling entity
' properties colours the changed cell red and tags column 0 of its row with "*". Accept writes
' only those red cells of tagged, visible rows through EntityData.SetDataDict and commits; Cancel
' or Escape aborts. Column add, delete and rename call EntityData at once, and closing the form
' stores layout and option settings in the registry and disposes the transaction.
Option Explicit On

Imports System.IO
Imports System.Reflection

Imports DotNetSupp
Imports DotNetSupp.GenStrings

Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Imports IntelliCAD.EditorInput

Public Class EntDataGrid

    Private IsInit As Boolean = True
    ''' <summary>
    ''' Used both as the registry section for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "EntDatMan"
    ''' <summary>
    ''' Name of the handle column. It is looked up in the grid and in imported sheets, and delete
    ''' and rename refuse it, comparing without regard to case.
    ''' </summary>
    Private HndStr As String = "Handle"

    ''' <summary>
    ''' Entities collected in MainForm_Load. The list is passed to GetDataTable, FieldAdd,
    ''' FieldDelete and FieldRename. DatIni_Click declares its own local list and leaves this one
    ''' unchanged.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Replaced each time a table is chosen and bound as the grid's DataSource, so grid edits land
    ''' in this table. ColAdd and PrpAdd add columns to it.
    ''' </summary>
    Private WrkTbl As New DataTable
    ''' <summary>
    ''' Opened in MainForm_Load before any GetObject call. Objects are opened through it for the
    ''' form's whole life, until Accept commits it or Cancel aborts it, and it is disposed in
    ''' FormClosing.
    ''' </summary>
    Private TrnAct As Transaction = Nothing
    ''' <summary>
    ''' Background colour of the handle column; MainForm_Load switches it to dark grey under the
    ''' dark theme.
    ''' </summary>
    Private NulCol As Color = Color.LightGray
    ''' <summary>
    ''' Maps a property name to its type name without the "System." prefix. Lookups ignore case, and
    ''' the map is reset to Color, Layer and Linetype whenever a table is chosen.
    ''' </summary>
    Private PrpDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        ' With no valid table name nothing is written, but the transaction is still committed
        ' below.
        If GenStrings.IsValid(TblNam.Text) Then
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                ' Rows hidden by the DatTyp filter are skipped, so edits made in them are not
                ' written.
                If WrkGrd(0, RowNdx).Tag = "*" AndAlso WrkGrd.Rows(RowNdx).Visible Then
                    Dim ObjId As ObjectId = ObjMix2Oid(WrkGrd.Item(HndStr, RowNdx).Value)
                    Dim NwrDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

                    ' Column names are taken from FldLst, so that list must name exactly the
                    ' grid's columns.
                    For Each ColNam As String In FldLst.Items
                        ' Red text marks a changed cell; CellEndEdit, DatImp_Click and
                        ' PrpAdd_Click set it. Cells not marked red are left out of the write.
                        If WrkGrd.Rows(RowNdx).Cells(ColNam).Style.ForeColor = Color.Red Then
                            Dim NwrVal As Object = WrkGrd.Rows(RowNdx).Cells(ColNam).Value
                            ' DBNull becomes an empty string so the dictionary holds only String
                            ' values.
                            NwrVal = IIf(IsDBNull(NwrVal), "", NwrVal)
                            NwrDic.Add(ColNam, CStr(NwrVal))
                        End If
                    Next

                    ' A tagged row with no red cells, such as every row after ColDel_Click, writes
                    ' nothing.
                    If NwrDic.Count > 0 Then
                        EntityData.SetDataDict(ObjId, TblNam.Text, NwrDic)
                    End If
                End If
            Next
        End If

        TrnAct.Commit()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the two input boxes for the chosen action so they match what CmdBeg_Click reads. Names
    ''' ending in "Value" get Value and Round, with Round defaulting to 8 digits. Names ending in
    ''' "Range" get Begin and End. The case actions fall into the last branch, which disables both
    ''' boxes.
    ''' </summary>
    Private Sub ActLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActLst.SelectedIndexChanged
        If ActLst.Text.EndsWith("Value") Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Value:"
            ValOne.Text = ""

            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Round:"
            ValTwo.Text = "8"

        ElseIf ActLst.Text.EndsWith("Range") Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Begin:"
            ValOne.Text = ""

            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "End:"
            ValTwo.Text = ""

        ElseIf ActLst.Text.EndsWith("Set String") Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Value:"
            ValOne.Text = ""

            LabTwo.Enabled = False
            ValTwo.Enabled = False
            LabTwo.Text = "Value:"
            ValTwo.Text = ""

        ElseIf ActLst.Text = "Prefix/Suffix" Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Prefix:"
            ValOne.Text = ""

            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Suffix:"
            ValTwo.Text = ""

        ElseIf ActLst.Text = "Find/Replace" Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Find:"
            ValOne.Text = ""

            LabTwo.Enabled = True
            ValTwo.Enabled = True
            LabTwo.Text = "Replace:"
            ValTwo.Text = ""

        ElseIf ActLst.Text = "Find Fragment" Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Find:"
            ValOne.Text = ""

            LabTwo.Enabled = False
            ValTwo.Enabled = False
            LabTwo.Text = ""
            ValTwo.Text = ""

        ElseIf ActLst.Text = "Select Content" Then

            LabOne.Enabled = True
            ValOne.Enabled = True
            LabOne.Text = "Find:"
            ValOne.Text = ""

            ' This branch leaves LabTwo's caption as the previous action set it.
            LabTwo.Enabled = False
            ValTwo.Enabled = False
            ValTwo.Text = ""

        Else

            LabOne.Enabled = False
            ValOne.Enabled = False
            ValOne.Text = ""

            LabTwo.Enabled = False
            ValTwo.Enabled = False
            ValTwo.Text = ""

        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Aborting discards what was done through the form's transaction before the form closes.
        TrnAct.Abort()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the action named in ActLst to every selected cell, reading parameters from ValOne
    ''' and ValTwo. Each branch walks SelectedCells by index up to the count taken here.
    ''' </summary>
    Private Sub CmdBeg_Click(sender As Object, e As EventArgs) Handles CmdBeg.Click
        Dim CelCnt As Integer = WrkGrd.GetCellCount(DataGridViewElementStates.Selected)
        If CelCnt > 0 Then
            Dim RowNdx, ColNdx As Integer

            ' The part returned by SplitFirst, upper-cased, picks the ToCase method number:
            ' "UPPER" gives 1 and "TITLE" gives 4. An unmatched word leaves 0.
            If ActLst.Text.EndsWith("Case") Then
                Dim CasMet As Integer = 0

                Select Case SplitFirst(ActLst.Text, "").ToUpper
                    Case "UPPER" : CasMet = 1
                    Case "LOWER" : CasMet = 2
                    Case "SENTENCE" : CasMet = 3
                    Case "TITLE" : CasMet = 4
                End Select

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    WrkGrd.Item(ColNdx, RowNdx).Value = ToCase(WrkGrd.Item(ColNdx, RowNdx).Value.ToString, CasMet)
                Next

            ElseIf ActLst.Text.Equals("Find/Replace") Then

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    ' String.Replace matches case-sensitively, so replacing "ab" changes "xaby"
                    ' but not "xABy".
                    Dim Newer As String = CStr(WrkGrd.Item(ColNdx, RowNdx).Value).Replace(ValOne.Text, ValTwo.Text)
                    WrkGrd.Item(ColNdx, RowNdx).Value = Newer
                Next

            ElseIf ActLst.Text.Equals("Find Fragment") Then

                ' The match ignores case by upper-casing both sides. The first selected cell that
                ' matches, in SelectedCells order, has its row scrolled to the top, and the search
                ' stops there.
                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    If WrkGrd.Item(ColNdx, RowNdx).Value.ToString.ToUpper.Contains(ValOne.Text.ToUpper) Then
                        WrkGrd.FirstDisplayedScrollingRowIndex = RowNdx
                        Exit For
                    End If
                Next

            ElseIf ActLst.Text.Equals("Prefix/Suffix") Then

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    Dim ValStr As String = CStr(WrkGrd.Item(ColNdx, RowNdx).Value)
                    ' With prefix "A-" and suffix "-B", a cell holding "12" becomes "A-12-B".
                    Dim NewStr As String = ValOne.Text & ValStr & ValTwo.Text
                    WrkGrd.Item(ColNdx, RowNdx).Value = NewStr
                Next

            ElseIf ActLst.Text.Equals("Round Value") Then

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    ' Only ValTwo is used here, as the number of rounding digits (ActLst's default
                    ' is 8); ValOne is ignored.
                    Dim ValNew As String = CStr(DotNetSupp.GenDouble.RoundTo(DotNetSupp.GenStrings.ToDouble(CStr(WrkGrd.Item(ColNdx, RowNdx).Value)), CInt(ValTwo.Text)))
                    WrkGrd.Item(ColNdx, RowNdx).Value = ValNew
                Next

            ElseIf ActLst.Text.Equals("Select Content") Then

                ' Keeps selected only the cells whose whole text equals ValOne, ignoring case. The
                ' handles in column 0 of the matching rows are then selected and highlighted in
                ' the drawing.
                Dim ColOid As New List(Of String)

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    Dim ColVal As String = CStr(WrkGrd(ColNdx, RowNdx).Value)

                    If ValOne.Text.ToUpper.Equals(ColVal.ToUpper) Then
                        WrkGrd.Item(ColNdx, RowNdx).Selected = True
                        ColOid.Add(CStr(WrkGrd.Item(0, RowNdx).Value))
                    Else
                        WrkGrd.Item(ColNdx, RowNdx).Selected = False
                    End If
                Next

                If ColOid.Count > 0 Then
                    Dim SelLst As New List(Of ObjectId)
                    For Each Item As String In ColOid
                        SelLst.Add(ObjMix2Oid(Item))
                    Next
                    SetSelection(ActEdt, SelLst)
                    SupExtEditor.Highlight(ActEdt, SelLst)
                End If

            ElseIf ActLst.Text.Equals("Select Range") Then

                ' Row and column indices are copied first because the loop below changes Selected,
                ' which alters SelectedCells while it is being read. Each Point carries the row in
                ' X and the column in Y.
                Dim RowIdx, ColIdx As List(Of Integer)
                RowIdx = New List(Of Integer)
                ColIdx = New List(Of Integer)

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    RowIdx.Add(RowNdx)
                    ColIdx.Add(ColNdx)
                Next

                For Each Item As Point In RowIdx.Zip(ColIdx, Function(x, y) New Point(x, y))
                    RowNdx = Item.X
                    ColNdx = Item.Y
                    Dim ColVal As String = CStr(WrkGrd.Item(ColNdx, RowNdx).Value)

                    ' Numeric cells are compared as numbers: with Begin 10 and End 20, "15" stays
                    ' selected and "25" is deselected. Other text is compared as strings, so "B"
                    ' lies between "A" and "C".
                    If IsNumeric(ColVal) Then

                        Dim NumVal As Double = ToDouble(ColVal)
                        If (NumVal >= ToDouble(ValOne.Text) AndAlso NumVal <= ToDouble(ValTwo.Text)) Then
                            WrkGrd.Item(ColNdx, RowNdx).Selected = True
                        Else
                            WrkGrd.Item(ColNdx, RowNdx).Selected = False
                        End If

                    Else

                        If ColVal >= ValOne.Text AndAlso ColVal <= ValTwo.Text Then
                            WrkGrd.Item(ColNdx, RowNdx).Selected = True
                        Else
                            WrkGrd.Item(ColNdx, RowNdx).Selected = False
                        End If

                    End If

                Next

            ElseIf ActLst.Text.Equals("Set String") Then

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    WrkGrd.Item(ColNdx, RowNdx).Value = ValOne.Text
                Next

            ElseIf ActLst.Text.EndsWith("Value") Then

                ' The part returned by SplitFirst picks the operation. For example, "Add Value"
                ' with Value 2.5 turns a cell holding 1.234 into 3.734, which is then passed to
                ' RoundTo with the Round digits. Cells that do not parse as Double are skipped.
                ' Divide by 0 follows Double rules and yields infinity or NaN rather than an
                ' exception.
                Dim CmeTyp As String = SplitFirst(ActLst.Text, "").ToUpper
                Dim CmeVal As Double = ToDouble(ValOne.Text)
                Dim RndDig As Double = GenStrings.ToInteger(ValTwo.Text)
                Dim OldVal, NewVal As Double

                For Ndx As Integer = 0 To CelCnt - 1
                    RowNdx = WrkGrd.SelectedCells.Item(Ndx).RowIndex
                    ColNdx = WrkGrd.SelectedCells.Item(Ndx).ColumnIndex
                    If Not Double.TryParse(System.Convert.ToString(WrkGrd.Item(ColNdx, RowNdx).Value), OldVal) Then Continue For

                    Select Case CmeTyp
                        Case "ADD" : NewVal = OldVal + CmeVal
                        Case "SUBTRACT" : NewVal = OldVal - CmeVal
                        Case "MULTIPLY" : NewVal = OldVal * CmeVal
                        Case "DIVIDE" : NewVal = OldVal / CmeVal
                        Case "INVERT" : NewVal = DotNetSupp.GenDouble.Inverted(OldVal)
                    End Select

                    WrkGrd.Item(ColNdx, RowNdx).Value = DotNetSupp.GenDouble.RoundTo(NewVal, CInt(RndDig))
                Next

            End If
        Else
            MsgBox("No Cells Selected", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Exports WrkTbl rather than the grid, so rows hidden by the type filter are included. The
    ''' file name defaults to the drawing's path with an .xlsx extension.
    ''' </summary>
    Private Sub DatExp_Click(sender As Object, e As EventArgs) Handles DatExp.Click
        Using BrsDlg As New SaveFileDialog
            With BrsDlg
                .Filter = "Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
                .Title = "Specify Output File"
                .FileName = IO.Path.ChangeExtension(ActEdt.FullName(), ".xlsx")
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not GenSystem.FileInUse(.FileName) Then
                        Using WrkSet As New DataSet
                            WrkSet.DataSetName = IO.Path.GetFileName(.FileName)
                            ' A copy is added because a DataTable can belong to only one DataSet,
                            ' and the original stays bound to the grid.
                            WrkSet.Tables.Add(WrkTbl.Copy)
                            ' The sheet takes the table name minus its first three characters;
                            ' "XD¦DSMW_XDATA" becomes "DSMW_XDATA".
                            WrkSet.Tables(0).TableName = TblNam.Text.Substring(3)
                            GenDataTable.SaveXLSx(WrkSet, .FileName, True)
                        End Using
                    Else
                        MsgBox("File Appears Open (In Excel)", MsgBoxStyle.Exclamation)
                    End If
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Merges an .xlsx sheet into the grid by handle. Only the first sheet is used, and it must
    ''' have a Handle column. A grid row is updated only when exactly one sheet row carries its
    ''' handle. Each non-null value is copied, turned red and its row tagged, so Accept writes it.
    ''' </summary>
    Private Sub DatImp_Click(sender As Object, e As EventArgs) Handles DatImp.Click
        Using BrsDlg As New OpenFileDialog
            With BrsDlg
                .Filter = "Microsoft Excel OpenXML (*.xlsx)|*.xlsx"
                .Title = "Specify Source File"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    If Not GenSystem.FileInUse(.FileName) Then
                        Using WrkSet As New DataSet
                            GenDataTable.LoadXLSx(WrkSet, .FileName)

                            If WrkSet.Tables.Count Then

                                If WrkSet.Tables(0).Columns.Contains(HndStr) Then
                                    For RowNdx As Integer = 0 To WrkGrd.RowCount - 1

                                        Dim HndVal As String = CStr(WrkGrd.Item(HndStr, RowNdx).Value)
                                        Dim MtcRow As DataRow()
                                        MtcRow = WrkSet.Tables(0).Select("Handle = '" & HndVal & "'")

                                        If MtcRow.Length = 1 Then

                                            ' Column 0 is the handle, so copying starts at 1. Each
                                            ' grid column is read by name from the matched sheet
                                            ' row.
                                            For ColNdx As Integer = 1 To WrkGrd.ColumnCount - 1
                                                Dim ColNam As String = WrkGrd.Columns(ColNdx).Name
                                                If Not IsDBNull(MtcRow(0)(ColNam)) Then
                                                    Dim CelVal As String = CStr(MtcRow(0)(ColNam))
                                                    WrkGrd.Item(ColNam, RowNdx).Value = CelVal
                                                    WrkGrd.Item(ColNam, RowNdx).Style.ForeColor = Color.Red
                                                    WrkGrd.Item(0, RowNdx).Tag = "*"
                                                End If
                                            Next

                                        End If
                                    Next
                                Else
                                    MsgBox("Data Content Missing Handle Column", MsgBoxStyle.Exclamation)
                                End If

                            Else
                                MsgBox("Error Reading File Content", MsgBoxStyle.Exclamation)
                            End If
                        End Using
                    Else
                        MsgBox("File Appears Open (In Excel)", MsgBoxStyle.Exclamation)
                    End If
                End If
            End With
        End Using
    End Sub

    Private Sub DatIni_Click(sender As Object, e As EventArgs) Handles DatIni.Click
        'do selection of all objects and add if not part of current dictionary data
        ActEdt.FormHide(Me, False)
        ActEdt.WriteMessage(Chr(10) & "DS> Select " & DatTyp.Text & " Objects ...")

        Dim SftLst As New List(Of TypedValue)
        ' DXF group code 0 filters by entity type name, taken from the DatTyp filter.
        SftLst.Add(New TypedValue(0, DatTyp.Text))

        Dim SftExp As SelectionFilter = New SelectionFilter(SftLst.ToArray)
        Dim PmtRes As PromptSelectionResult = ActEdt.GetSelection(SftExp)
        If (PmtRes.Status = PromptStatus.OK) Then
            WrkGrd.SuspendLayout()
            Dim OidLst As New List(Of ObjectId)(PmtRes.Value.GetObjectIds)

            Dim ColRem As ObjectId
            ' Objects that already have a grid row are dropped from the picked set.
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                ColRem = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, RowNdx).Value))
                If OidLst.Contains(ColRem) Then
                    OidLst.Remove(ColRem)
                End If
            Next

            For Each objId As ObjectId In OidLst
                ' A row is added only when EntityData.Initialize reports success. The handle is
                ' written in hexadecimal, so handle 255 becomes "FF", and the new row appears in
                ' the grid through the binding.
                If EntityData.Initialize(objId, TblNam.Text) Then
                    Dim WrkRow As DataRow = WrkTbl.Rows.Add
                    WrkRow.Item(HndStr) = objId.Handle.Value.ToString("X")
                End If
            Next

            ' New rows get default styling, so the handle column is coloured again.
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                WrkGrd.Item(0, RowNdx).Style.BackColor = NulCol
            Next

            WrkGrd.ResumeLayout()
        End If

        ActEdt.FormShow(Me, False)
    End Sub

    Private Sub DatTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DatTyp.SelectedIndexChanged
        ' The current cell is cleared first because a DataGridView cannot hide the row holding its
        ' current cell.
        WrkGrd.CurrentCell = Nothing

        If DatTyp.Text = "*" Then
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                WrkGrd.Rows(RowNdx).Visible = True
            Next
        Else
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                Dim ObjId As ObjectId = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, RowNdx).Value))
                ' A row stays visible only when its object's DXF class name equals the chosen
                ' type; "*" shows every row.
                WrkGrd.Rows(RowNdx).Visible = (ObjId.ObjectClass.DxfName = DatTyp.Text)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Selects every cell of the field picked in FldLst. The list index is used as the grid column
    ''' index, which holds while FldLst lists columns in WrkTbl's order. Integer counts are used as
    ''' conditions here, so a count of zero reads as False.
    ''' </summary>
    Private Sub FldLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FldLst.SelectedIndexChanged
        If WrkTbl.Columns.Count AndAlso FldLst.SelectedIndex > -1 AndAlso WrkGrd.ColumnCount Then
            WrkGrd.ClearSelection()

            ' The index is read before setting CurrentCell below. That change fires
            ' WrkGrd_CurrentCellChanged, which resets FldLst.SelectedIndex to -1, and the handler
            ' then re-entered does nothing because of the check above.
            Dim ColNdx As Integer = FldLst.SelectedIndex
            ' Index 0 is the handle column and is treated as False, so picking it selects nothing.
            ' The current cell is placed on the first visible grid row, if there is one.
            If ColNdx Then
                WrkGrd.SuspendLayout()
                Dim FstRow As Integer = WrkGrd.Rows.GetFirstRow(DataGridViewElementStates.Visible)
                If FstRow > -1 Then WrkGrd.CurrentCell = WrkGrd.Item(ColNdx, FstRow)
                WrkGrd.FirstDisplayedScrollingColumnIndex = ColNdx
                For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                    WrkGrd(ColNdx, RowNdx).Selected = True
                Next
                WrkGrd.ResumeLayout()
            End If
        End If

    End Sub


    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DatOnl", DatOnl.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrpObj", PrpObj.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ColObj", ColObj.Checked)

        ' Runs after Commit or Abort, or with the transaction still open when the form is closed
        ' another way.
        DirectCast(Me.TrnAct, IDisposable).Dispose()
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' This works because MainForm_Load sets KeyPreview, so the form sees keys before its
        ' controls.
        If e.KeyCode = Keys.Escape Then
            Cancel_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ActEdt.DarkTheme Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
            NulCol = Color.FromArgb(80, 80, 80)
        End If

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' The current panel width serves as the default when nothing is stored yet.
        SplCon.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))
        DatOnl.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DatOnl", True))
        PrpObj.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrpObj", False))
        ColObj.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ColObj", False))

        ' Started before any GetObject call in the form, since all of them open objects through
        ' this transaction.
        TrnAct = ActDbs.TransactionManager.StartTransaction

        Dim LokTbl As List(Of String) = EntityData.TableList(ObjectId.Null)

        ' When no tables exist, a default table name is offered so the list is never empty.
        If LokTbl.Count = 0 Then LokTbl.Add("XD¦DSMW_XDATA")

        TblNam.Items.AddRange(LokTbl.ToArray)

        If TblNam.Items.Count > 0 Then
            Dim TimBeg As Date = Now
            ActEdt.EchoString("DS> Collecting Objects on Visible/Unlocked Layers ... ", False)
            ' DoEvents lets the message show before the possibly long scan.
            GenSystem.DoEvents()
            Using TblRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForRead)
                Using LayTbl As LayerTable = DirectCast(ActDbs.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
                    For Each Item As ObjectId In TblRec
                        ' Each model-space object is cast to Entity to reach its layer record.
                        Dim LayRec = DirectCast(DirectCast(Item.GetObject(OpenMode.ForRead), Entity).LayerId.GetObject(OpenMode.ForRead), LayerTableRecord)
                        If Not LayRec.IsFrozen AndAlso Not LayRec.IsOff AndAlso Not LayRec.IsLocked Then
                            OidLst.Add(Item)
                        End If
                    Next
                End Using
            End Using
            ActEdt.EchoString("DS> Collecting Objects on Visible/Unlocked Layers ... " & Now.Subtract(TimBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
            GenSystem.DoEvents()
            ' Selecting the first table raises TblNam_SelectedIndexChanged, which loads and binds
            ' the grid.
            TblNam.SelectedIndex = 0
        End If

        ColTyp.Text = "String"
        Me.KeyPreview = True
        IsInit = False
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(ObjKey)
    End Sub

    ''' <summary>
    ''' Rebuilds everything that depends on the chosen table: the data table, the field list, the
    ''' grid binding, the type filter and the property list. DatOnl is passed through to
    ''' GetDataTable.
    ''' </summary>
    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged
        WrkTbl = EntityData.GetDataTable(TblNam.Text, OidLst, DatOnl.Checked)
        FldLst.Items.Clear()
        PrpDic.Clear()
        PrpDic.Add("Color", "Integer")
        PrpDic.Add("Layer", "String")
        PrpDic.Add("Linetype", "String")

        For Each Col As DataColumn In WrkTbl.Columns
            FldLst.Items.Add(Col.ColumnName)
        Next

        ' The grid is bound and set up only when entities were collected at load.
        If OidLst.Count > 0 Then

            WrkGrd.SuspendLayout()
            WrkGrd.DataSource = WrkTbl
            WrkGrd.AutoResizeColumns()
            WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            WrkGrd.ResumeLayout()

            If WrkGrd.ColumnCount > 0 Then
                ' Column 0 holds the handle, so it is made read-only and frozen to stay in view.
                WrkGrd.Columns(0).ReadOnly = True
                WrkGrd.Columns(0).Frozen = True
                WrkGrd.Columns(0).HeaderText = "HND"
                WrkGrd.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            End If

            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                WrkGrd.Item(0, RowNdx).Style.BackColor = NulCol
            Next
            WrkGrd.ResumeLayout()
            WrkGrd.Focus()

            Me.RgtFrm.Text = "Data Grid Editor" & " (" & CStr(WrkGrd.RowCount) & ") Records"

            Dim DxfLst As New List(Of String)

            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                Dim ObjId As ObjectId
                ObjId = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, RowNdx).Value))
                ' CheckAdd keeps each DXF class name once, giving the distinct types for the
                ' DatTyp filter.
                GenStrings.CheckAdd(DxfLst, ObjId.ObjectClass.DxfName)
            Next

            ' IsInit is True while DatTyp is refilled and its text set, and False again
            ' afterwards.
            IsInit = True
            DatTyp.Items.Clear()
            For Each Itm As String In DxfLst
                DatTyp.Items.Add(Itm)
            Next

            ' Entity properties are only offered when every row has the same DXF type, read from
            ' the object of the first grid row.
            If DxfLst.Count = 1 Then
                Dim Proper As New List(Of PropertyInfo)
                Dim ObjId As ObjectId = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, 0).Value))
                Using ObjEnt As Entity = DirectCast(ObjId.GetObject(OpenMode.ForRead), Entity)
                    Proper = New List(Of PropertyInfo)(ObjEnt.GetType.GetProperties)
                End Using

                If Proper.Count > 0 Then
                    For Each itm As PropertyInfo In Proper
                        Dim PrpNam As String = itm.PropertyType.ToString
                        ' Only properties whose type lives directly under System are offered,
                        ' named by the stripped type; for example, System.Double becomes "Double".
                        If PrpNam.StartsWith("System.") AndAlso Not PrpDic.ContainsKey(itm.Name) Then
                            PrpDic.Add(itm.Name, PrpNam.Substring(7))
                        End If
                    Next
                End If

                DatTyp.Text = DxfLst(0)
            Else
                DatTyp.Text = "*"
            End If
            IsInit = False

            PrpLst.Items.Clear()
            For Each KeyPair As KeyValuePair(Of String, String) In PrpDic
                PrpLst.Items.Add(KeyPair.Key)
            Next

        End If

    End Sub

    Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit, WrkGrd.CellEndEdit
        ' Marks the cell as changed and tags its row so Accept_Click writes it.
        WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
        WrkGrd.Item(0, e.RowIndex).Tag = "*"
    End Sub

    Private Sub WrkGrd_CurrentCellChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellChanged
        ' Clears FldLst so it no longer shows a whole column as selected once the user moves to
        ' another cell.
        FldLst.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Adds an empty field of the type named in ColTyp to both WrkTbl and the entity data
    ''' definition. FieldAdd gets Nothing for the object list here, where PrpAdd passes OidLst.
    ''' </summary>
    Private Sub ColAdd_Click(sender As Object, e As EventArgs) Handles ColAdd.Click
        If GenStrings.IsValid(SngNam.Text) Then
            ' FldLst.Items.Contains matches exactly, while DataColumnCollection.Contains ignores
            ' case. A name differing only in case passes this check and is then turned away by the
            ' column check below.
            If Not FldLst.Items.Contains(SngNam.Text) Then
                If GenStrings.IsValid(WrkTbl.TableName) AndAlso Not WrkTbl.Columns.Contains(SngNam.Text) Then
                    Select Case ColTyp.Text.ToUpper
                        Case "INTEGER" : WrkTbl.Columns.Add(SngNam.Text, GetType(Integer))
                        Case "DOUBLE" : WrkTbl.Columns.Add(SngNam.Text, GetType(Double))
                        Case "STRING" : WrkTbl.Columns.Add(SngNam.Text, GetType(String))
                    End Select
                    EntityData.FieldAdd(TblNam.Text, SngNam.Text, ColTyp.Text, "", Nothing)
                    FldLst.Items.Add(SngNam.Text)
                End If
            Else
                MsgBox("Column Name Already Exists !!!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Column Name is Blank !!!", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the chosen field from the entity data of every collected object, then from the grid
    ''' and from FldLst. The handle column is refused.
    ''' </summary>
    Private Sub ColDel_Click(sender As Object, e As EventArgs) Handles ColDel.Click
        If WrkGrd.ColumnCount > 0 AndAlso FldLst.SelectedIndex > -1 AndAlso Not FldLst.Text.ToUpper.Equals(HndStr.ToUpper) Then
            Dim DatNam As String = FldLst.Text
            EntityData.FieldDelete(TblNam.Text, DatNam, OidLst)
            WrkGrd.Columns.Remove(DatNam)
            FldLst.Items.Remove(DatNam)
            FldLst.SelectedIndex = -1

            ' Every row is tagged, but no cell is red, so Accept_Click writes nothing more for
            ' them.
            For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                WrkGrd.Item(0, RowNdx).Tag = "*"
            Next
        End If
    End Sub

    Private Sub ColRen_Click(sender As Object, e As EventArgs) Handles ColRen.Click
        If WrkGrd.CurrentCell IsNot Nothing AndAlso Not WrkGrd.CurrentCell.OwningColumn.Name.ToUpper.Equals(HndStr.ToUpper) Then
            ' WrkGrd.Text is used only to hold the current column's name for the lookup in WrkTbl.
            WrkGrd.Text = WrkGrd.Columns.Item(WrkGrd.CurrentCell.ColumnIndex).Name
            Dim ColTbl As DataColumn = WrkTbl.Columns.Item(WrkGrd.Text)
            Dim OldNam As String = ColTbl.ColumnName
            Dim NewNam As String = InputBox("Enter the new name to use for this column." & vbCrLf, Me.Text, OldNam).Trim
            If GenStrings.IsValid(NewNam) AndAlso Not FldLst.Items.Contains(NewNam) Then
                ' The entity data is renamed first, then the FldLst entry and the DataColumn, so
                ' all three agree on the new name.
                EntityData.FieldRename(TblNam.Text, OldNam, NewNam, OidLst)
                FldLst.Items(FldLst.FindStringExact(OldNam)) = NewNam
                ColTbl.ColumnName = NewNam
                FldLst.Text = NewNam
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected entity properties as columns and fills them from each row's entity. Only
    ''' the type names Boolean, Integer, Double and String produce a column. When ColObj is checked,
    ''' the field is also added to the entity data of the collected objects.
    ''' </summary>
    Private Sub PrpAdd_Click(sender As Object, e As EventArgs) Handles PrpAdd.Click
        If PrpLst.SelectedItems.Count > 0 Then
            If GenStrings.IsValid(WrkTbl.TableName) Then

                Dim TimBeg As Date = Now
                Dim SmmErr As Boolean = False
                Dim ErrLst As New List(Of String)

                ActEdt.EchoString("DS> Adding Column Data ... ", False)
                GenSystem.DoEvents()

                For Each ColNam As String In PrpLst.SelectedItems
                    Dim ColTbl As DataColumn = Nothing

                    If Not WrkTbl.Columns.Contains(ColNam) Then
                        Select Case PrpDic.Item(ColNam)
                            Case "Boolean" : ColTbl = WrkTbl.Columns.Add(ColNam, GetType(Boolean))
                            Case "Integer" : ColTbl = WrkTbl.Columns.Add(ColNam, GetType(Int32))
                            Case "Double" : ColTbl = WrkTbl.Columns.Add(ColNam, GetType(Double))
                            Case "String" : ColTbl = WrkTbl.Columns.Add(ColNam, GetType(String))
                        End Select

                        If ColTbl IsNot Nothing Then
                            FldLst.Items.Add(ColNam)
                        End If

                        If ColObj.Checked Then
                            EntityData.FieldAdd(TblNam.Text, ColNam, PrpDic.Item(ColNam), "", OidLst)
                        End If
                    Else
                        ' A property already present as a column is refilled in place.
                        ColTbl = WrkTbl.Columns.Item(ColNam)
                    End If

                    If ColTbl IsNot Nothing Then
                        ' Every row is filled, including rows hidden by the type filter.
                        For RowNdx As Integer = 0 To WrkGrd.RowCount - 1
                            Dim ColOid As ObjectId

                            ColOid = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, RowNdx).Value))
                            Dim ColEnt As Entity = DirectCast(ColOid.GetObject(OpenMode.ForRead), Entity)
                            Try
                                ' The property is read by late binding through CallByName, by
                                ' name.
                                Dim ColVal As Object = CallByName(ColEnt, ColNam, CallType.Get)

                                If ColNam.Equals("Latitude") Or ColNam.Equals("Longitude") Then
                                    ' Latitude and Longitude are passed through ToDegrees before
                                    ' display.
                                    ColVal = DotNetSupp.GenDouble.ToDegrees(CDbl(ColVal))
                                End If

                                WrkGrd.Item(ColTbl.ColumnName, RowNdx).Value = ColVal
                                WrkGrd.Item(ColNam, RowNdx).Style.ForeColor = Color.Red
                                WrkGrd.Item(0, RowNdx).Tag = "*"
                            Catch ex As Exception
                                ' A property that fails on any row is recorded once and reported
                                ' after the loop; the other rows carry on.
                                GenStrings.CheckAdd(ErrLst, ColNam)
                                SmmErr = True
                            End Try
                        Next
                    End If

                Next

                ActEdt.EchoString("DS> Adding Column Data ... " & Now.Subtract(TimBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()

                If SmmErr Then
                    ActEdt.EchoString("DS> Warning: One or more fields could not be obtained !!!", True)
                    ErrLst.Sort()
                    ActEdt.EchoString("DS> " & Joined(ErrLst, ","), True)
                End If

            End If
        Else
            MsgBox("No Properties Selected !!!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Orders the displayed columns by name, handle column included, by changing only DisplayIndex.
    ''' Columns Handle, Area and Layer, for example, show as Area, Handle, Layer. Column indices are
    ''' unchanged, so code that reads column 0 as the handle still works.
    ''' </summary>
    Private Sub TbrAsc_Click(sender As Object, e As EventArgs) Handles TbrAsc.Click
        Dim ColHdr As New List(Of String)

        For Each itm As DataGridViewColumn In WrkGrd.Columns
            ColHdr.Add(itm.Name)
        Next

        ColHdr.Sort()

        Dim ColNdx As Integer = 0
        For Each ColNam As String In ColHdr
            WrkGrd.Columns.Item(ColNam).DisplayIndex = ColNdx
            ColNdx += 1
        Next
    End Sub

    ''' <summary>
    ''' The toolbar buttons from here on pass the whole grid to shared export helpers.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    ''' <summary>
    ''' Same as TbrAsc_Click, but with the sorted names reversed, so Layer, Handle, Area in the
    ''' example there.
    ''' </summary>
    Private Sub TbrDes_Click(sender As Object, e As EventArgs) Handles TbrDes.Click
        Dim ColHdr As New List(Of String)

        For Each itm As DataGridViewColumn In WrkGrd.Columns
            ColHdr.Add(itm.Name)
        Next

        ColHdr.Sort()
        ColHdr.Reverse()

        Dim ColNdx As Integer = 0
        For Each ColNam As String In ColHdr
            WrkGrd.Columns.Item(ColNam).DisplayIndex = ColNdx
            ColNdx += 1
        Next
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, True)
    End Sub

    ''' <summary>
    ''' Zooms to the geometric extents of the current row's entity, with 0.05 passed as the margin.
    ''' The entity is highlighted while the form is hidden, and the view waits for Enter before the
    ''' highlight is removed and the form returns.
    ''' </summary>
    Private Sub TbrZom_Click(sender As Object, e As EventArgs) Handles TbrZom.Click
        If WrkGrd.CurrentCell IsNot Nothing Then
            Dim ObjId As ObjectId = ObjMix2Oid(CStr(WrkGrd.Item(HndStr, WrkGrd.CurrentCell.RowIndex).Value))
            Dim ObjEnt As Entity = DirectCast(ObjId.GetObject(OpenMode.ForRead), Entity)
            Dim GeoExt As Extents3d = ObjEnt.GeometricExtents
            With ActEdt
                .FormHide(Me, False)
                .ZoomWindow(GeoExt.MinPoint, GeoExt.MaxPoint, 0.05F)
                ObjEnt.Highlight()
                Dim PmpOpt As New PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
                .GetString(PmpOpt)
                ObjEnt.Unhighlight()
                .FormShow(Me, False)
            End With
        End If
    End Sub

End Class
