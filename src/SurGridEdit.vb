' Loads an elevation grid file into a GridFile object, shows its values in the WrkGrd table for
' editing, and exports the table back to a grid file. SurDat holds the loaded elevations with data
' row 0 at the bottom, and the table shows that row last, so every transfer maps rows with
' RowCount - row - 1. Cell edits and factor operations update SurDat and the table together.
' Saving rebuilds the elevations only from the table's cells, so rows or columns added or deleted
' in the table change the exported size.
Imports Teigha.Geometry
Imports DotNetSupp

Public Class SurGridEdit

    ''' <summary>
    ''' Path of the last loaded or saved file; it is the default name in the save dialog and appears
    ''' in the form title.
    ''' </summary>
    Private SurFil As String
    Private SurObj As New GridFile
    ''' <summary>
    ''' Working copy of the elevations, indexed (row, col) with row 0 at the bottom edge; it is
    ''' Nothing until a file loads.
    ''' </summary>
    Private SurDat As Double(,) = Nothing
    ''' <summary>
    ''' Key passed to the help viewer to open this editor's topic.
    ''' </summary>
    Private ObjKey As String = "SurGrdEdt"
    Private Const FrmTit As String = "MapWorks Grid Editor"

    Private Sub ClpCpy_Click(sender As System.Object, e As System.EventArgs) Handles ClpCpy.Click
        DotNetSupp.GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub ClpCut_Click(sender As System.Object, e As System.EventArgs) Handles ClpCut.Click
        DotNetSupp.GenDataGrid.Cut(WrkGrd)
    End Sub

    Private Sub ClpPst_Click(sender As System.Object, e As System.EventArgs) Handles ClpPst.Click
        DotNetSupp.GenDataGrid.Paste(WrkGrd)
    End Sub

    Private Sub ColAdd_Click(sender As System.Object, e As System.EventArgs) Handles ColAdd.Click
        DotNetSupp.GenDataGrid.ColumnAdd(WrkGrd)
    End Sub

    Private Sub ColDel_Click(sender As System.Object, e As System.EventArgs) Handles ColDel.Click
        DotNetSupp.GenDataGrid.ColumnDelete(WrkGrd)
    End Sub

    ''' <summary>
    ''' "Blank" needs no number, so the value box is cleared and disabled; every other choice clears
    ''' it and enables it again.
    ''' </summary>
    Private Sub FacOpt_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles FacOpt.SelectedIndexChanged
        If (FacOpt.Text = "Blank") Then
            FacVal.Text = ""
            FacVal.Enabled = False
            FacVal.BackColor = Me.BackColor
        Else
            FacVal.Text = ""
            FacVal.Enabled = True
            FacVal.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen operation to every selected cell, changing both SurDat and the visible
    ''' cell, and marks each touched cell red.
    ''' </summary>
    Private Sub FacPrc_Click(sender As System.Object, e As System.EventArgs) Handles FacPrc.Click
        Dim cell As System.Windows.Forms.DataGridViewCell
        Dim row, col As Integer
        Dim vld As Boolean = True
        Dim fac As Double = 0

        'set factor value
        If (FacOpt.Text <> "Blank") Then
            ' Every option but Blank needs a number. On invalid input nothing is applied and no
            ' message is shown.
            If Not IsNumeric(FacVal.Text) Then
                vld = False
            ElseIf (FacOpt.Text = "Divide") Then
                ' VB converts the text to a number for this comparison, so "0" and "0.0" both
                ' reject Divide.
                If (FacVal.Text = 0) Then
                    vld = False
                End If
            End If
        End If
        If (vld = True) Then
            ' For Blank the box is empty, so fac keeps 0 and is not used.
            If (FacVal.Text.Length > 0) Then
                fac = FacVal.Text
            End If
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing: ", WrkGrd.SelectedCells.Count)
            For Each cell In WrkGrd.SelectedCells
                ' Maps the table row to the data row, e.g. with 5 rows table row 0 is data row 4.
                row = SurObj.RowCount - cell.RowIndex - 1
                col = cell.ColumnIndex
                If (FacOpt.Text = "Blank") Then
                    ' Blank stores the grid's null value and shows an empty cell, which save turns
                    ' back into the null value.
                    SurDat(row, col) = SurObj.NullValue
                    cell.Value = ""
                Else
                    If (FacOpt.Text = "Set") Then
                        ' Set writes the number even into cells that held the null value, unlike
                        ' the arithmetic options below.
                        SurDat(row, col) = fac
                        cell.Value = SurDat(row, col)
                    Else
                        'check for null vaue first
                        If (SurDat(row, col) <> SurObj.NullValue) Then
                            Select Case FacOpt.Text
                                Case "Add"
                                    SurDat(row, col) = SurDat(row, col) + fac
                                Case "Subtract"
                                    SurDat(row, col) = SurDat(row, col) - fac
                                Case "Multiply"
                                    SurDat(row, col) = SurDat(row, col) * fac
                                Case "Divide"
                                    SurDat(row, col) = SurDat(row, col) / fac
                                Case "Invert"
                                    SurDat(row, col) = GenDouble.Inverted(SurDat(row, col))
                            End Select
                            cell.Value = SurDat(row, col)
                        End If
                    End If
                End If
                ' Red marks the cell as changed; null cells skipped above are also marked.
                cell.Style.ForeColor = Drawing.Color.Red
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
        End If
    End Sub

    ''' <summary>
    ''' Imports the chosen file and, if it is valid, fills the header fields and rebuilds the table
    ''' from SurDat.
    ''' </summary>
    Private Sub FilLod_Click(sender As System.Object, e As System.EventArgs) Handles FilLod.Click
        Dim odg As OpenFileDialog = New OpenFileDialog
        Dim pos As Point3d
        Dim row As Integer
        Dim col As Integer

        odg.Filter = GenSystem.ExtFilters(GridSupport.GrdImportFilters())
        odg.Title = "Open Source File"
        If (odg.ShowDialog() = DialogResult.OK) Then
            SurFil = odg.FileName
            ' SurObj is reused across loads, so a failed import leaves the earlier table and
            ' SurDat in place.
            SurObj.Import(SurFil, False)
            If (SurObj.IsValid) Then
                SurDat = SurObj.Elevations                                       'copy grid into array
                Me.Text = FrmTit & " [" & SurFil & "]"
                pos = SurObj.Extents.MinPoint
                HorCrd.Text = pos.X.ToString("F2")
                VerCrd.Text = pos.Y.ToString("F2")
                NumRow.Text = SurObj.RowCount
                NumCol.Text = SurObj.ColumnCount
                CelHgt.Text = SurObj.CellHeight.ToString("F2")
                CelWid.Text = SurObj.CellWidth.ToString("F2")
                NulVal.Text = SurObj.NullValue.ToString("F2")
                WrkGrd.Rows.Clear()
                WrkGrd.Columns.Clear()
                ' Scroll bars and column auto-sizing are off while filling so the table does not
                ' re-lay itself for each cell.
                WrkGrd.ScrollBars = ScrollBars.None
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Filling: ", SurObj.RowCount)
                WrkGrd.SuspendLayout()
                WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                For col = 0 To (SurObj.ColumnCount - 1)                           'populate column headers
                    ' Column names get a "_" prefix on the 0-based index, while headers show the
                    ' 1-based number.
                    WrkGrd.Columns.Add("_" & col.ToString, (col + 1).ToString)
                Next
                WrkGrd.Rows.Add(SurObj.RowCount)
                For row = 0 To (SurObj.RowCount - 1)
                    'set row header
                    WrkGrd.Rows(row).HeaderCell.Value = (row + 1).ToString
                    WrkGrd.Rows(row).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    For col = 0 To (SurObj.ColumnCount - 1)                       'set values by row/column
                        ' Null cells are left empty rather than written, and save reads empty
                        ' cells back as the null value.
                        If (SurDat(row, col) <> SurObj.NullValue) Then            'don't write blanks for performance
                            ' Data row 0 goes to the last table row, so north is at the top of the
                            ' table.
                            WrkGrd(col, (SurObj.RowCount - row - 1)).Value = SurDat(row, col)
                        End If
                    Next
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                Next
                WrkGrd.ScrollBars = ScrollBars.Both  'reset scrollbars
                WrkGrd.DefaultCellStyle.Format = "F3"
                WrkGrd.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ' Once filled, columns size to their contents in one pass.
                WrkGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                WrkGrd.ResumeLayout()
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                WrkGrd.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a new elevation array from the table's current cells, sets the size and elevation
    ''' range, and exports to the chosen file and format.
    ''' </summary>
    Private Sub FilSav_Click(sender As System.Object, e As System.EventArgs) Handles FilSav.Click
        Dim sdg As SaveFileDialog = New SaveFileDialog
        Dim row, col, fdx As Integer
        Dim zlo, zhi As Double
        Dim tbl As Double(,)

        sdg.Filter = GenSystem.ExtFilters(GridSupport.GrdExportFilters())
        sdg.Title = "Specify Target File"
        sdg.FileName = SurFil
        If (sdg.ShowDialog() = DialogResult.OK) Then
            'prepare the grid slots
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Evaluating: ", Me.WrkGrd.RowCount)
            ' Size comes from the table, not the loaded file, so added or deleted rows and columns
            ' are saved.
            SurObj.RowCount = Me.WrkGrd.RowCount
            SurObj.ColumnCount = Me.WrkGrd.ColumnCount
            ' Start at the extremes so the first real value sets both; if every cell is empty,
            ' SetElevRange gets Double.MaxValue and Double.MinValue.
            zlo = Double.MaxValue
            zhi = Double.MinValue
            ReDim tbl(Me.WrkGrd.RowCount, Me.WrkGrd.ColumnCount)
            For row = 0 To SurObj.RowCount - 1
                For col = 0 To (SurObj.ColumnCount - 1)                         'create data values for row
                    ' A cell with no value, or with empty text after Blank or a cut, becomes the
                    ' null value and is left out of the range.
                    If (WrkGrd(col, SurObj.RowCount - row - 1).Value Is Nothing) Then                 'use nullvalue if appropriate
                        tbl(row, col) = SurObj.NullValue
                    Else
                        If (WrkGrd(col, SurObj.RowCount - row - 1).Value.ToString = "") Then
                            tbl(row, col) = SurObj.NullValue
                        Else
                            ' The cell value is converted to Double here; only non-null values
                            ' feed the low and high range.
                            tbl(row, col) = WrkGrd(col, SurObj.RowCount - row - 1).Value
                            zlo = Math.Min(zlo, tbl(row, col))
                            zhi = Math.Max(zhi, tbl(row, col))
                        End If
                    End If
                Next
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
            SurObj.SetElevRange(zlo, zhi)                                       'set the lo/hi elevations
            SurObj.Elevations = tbl
            SurFil = sdg.FileName
            ' The export format index comes from the filter the user picked in the dialog.
            fdx = GridSupport.GrdOutputOption(GenForms.FilterString(sdg))
            If (SurObj.Export(SurFil, fdx) = False) Then
                MsgBox("Error Creating File!", MsgBoxStyle.Critical, Me.Text)
            End If
            ' The title shows the new path even when the export reported an error.
            Me.Text = FrmTit & " [" & SurFil & "]"
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SurObj = Nothing
    End Sub

    ''' <summary>
    ''' Applies the host editor's dark theme when it is active, and prefixes the product name to the
    ''' title outside the debugger.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If (SupExtEditor.DarkTheme(SupExtEditor.ActEdt)) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If (Debugger.IsAttached = False) Then
            Me.Text = "MapWorks " & Me.Text
        End If
    End Sub

    Private Sub RowAdd_Click(sender As System.Object, e As System.EventArgs) Handles RowAdd.Click
        DotNetSupp.GenDataGrid.RowAdd(WrkGrd)
    End Sub

    Private Sub RowDel_Click(sender As System.Object, e As System.EventArgs) Handles RowDel.Click
        DotNetSupp.GenDataGrid.RowDelete(WrkGrd)
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

    Private Sub TblExl_Click(sender As Object, e As System.EventArgs) Handles TblExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TblPrt_Click(sender As Object, e As System.EventArgs) Handles TblPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    Private Sub TblTbl_Click(sender As Object, e As System.EventArgs) Handles TblTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TblWrd_Click(sender As Object, e As System.EventArgs) Handles TblWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

    ''' <summary>
    ''' Marks an edited cell red and copies its value into SurDat at the matching data row.
    ''' </summary>
    Private Sub WrkGrd_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        WrkGrd(e.ColumnIndex, e.RowIndex).Style.ForeColor = System.Drawing.Color.Red
        SurDat(SurObj.RowCount - e.RowIndex - 1, e.ColumnIndex) = WrkGrd(e.ColumnIndex, e.RowIndex).Value
    End Sub

    ''' <summary>
    ''' Shows the map position of the entered cell in the status text. With MinPoint Y 1000,
    ''' CellHeight 10 and 5 rows, table row 0 is data row 4, so N is 1000 + 4 × 10 = 1040.
    ''' </summary>
    Private Sub WrkGrd_CellEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
        Dim ys, xs As String
        ys = Format(SurObj.MinPoint.Y + ((SurObj.RowCount - e.RowIndex - 1) * SurObj.CellHeight), "#,###,##0.00")
        ' Columns need no flip: table column c lies c cell widths east of MinPoint.
        xs = Format(SurObj.MinPoint.X + ((e.ColumnIndex - 0) * SurObj.CellWidth), "#,###,##0.00")
        CurPos.Text = "N:" & ys & "  E:" & xs
    End Sub

End Class
