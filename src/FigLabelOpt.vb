' This form builds and edits a color table in the grid WrkGrd, where each row holds a range value,
' red, green and blue components, and a sample cell in column 4 painted with that color. Rows come
' from interpolating between the two swatch colors across a min/max/interval range, from a loaded
' .clr file, or from hand edits, and each path ends by calling GenerateSample to repaint the
' sample cell. The table can be saved in the same .clr text format, sorted by value, or sent to
' Excel, Word, a browser or a table. LstFil is shared by load and save, so a save offers the last
' file used.
#Region " Imports "
Imports System.IO
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports DotNetSupp
Imports Teigha.Colors
Imports Teigha.Runtime
Imports Teigha.DatabaseServices

#End Region
Public Class FigLabelOpt

#Region " Class Level Declarations "

    ''' <summary>
    ''' Set by both LoadColorTable and the save button; when non-empty it becomes the save dialog's
    ''' default file name.
    ''' </summary>
    Private LstFil As String = ""          'Last file name
    ''' <summary>
    ''' Key passed to ShowHelp to pick the help topic for this form.
    ''' </summary>
    Private ObjKey As String = "FigLabInf" 'HelpObjectKey

    '' Compares two DataGridView rows based on the value in the first cell.
    Private Class RangeCompare
        Implements System.Collections.IComparer

        ''' <summary>
        ''' When both values are numeric they are compared as Doubles, so "9.00" sorts before
        ''' "10.00" (as text it would sort after); otherwise the raw cell values are compared with
        ''' late-bound comparison.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Cast the x and y parameters to DataGridViewRow
            Dim row1 As DataGridViewRow = DirectCast(x, DataGridViewRow)
            Dim row2 As DataGridViewRow = DirectCast(y, DataGridViewRow)
            Dim val1 As Object = row1.Cells(0).Value
            Dim val2 As Object = row2.Cells(0).Value
            ' Compare numbers as numbers, not as text
            If IsNumeric(val1) AndAlso IsNumeric(val2) Then
                val1 = CDbl(val1)
                val2 = CDbl(val2)
            End If
            If val1 > val2 Then Return 1
            If val1 < val2 Then Return -1
            Return 0
        End Function

    End Class


#End Region

#Region " Controls and Buttons "

    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub RngBld_Click(sender As System.Object, e As System.EventArgs) Handles RngBld.Click

        ' When either value is non-numeric nothing happens and no message is shown; the blank case
        ' is the only one reported.
        If MinVal.Text.Length > 0 And MaxVal.Text.Length > 0 Then
            If IsNumeric(MinVal.Text) And IsNumeric(MaxVal.Text) Then
                'Clear the grid
                WrkGrd.Rows.Clear()

                Dim Min As Double, Max As Double, Int As Double
                Min = DotNetSupp.GenStrings.ToDouble(MinVal.Text)
                Max = DotNetSupp.GenStrings.ToDouble(MaxVal.Text)
                Int = DotNetSupp.GenStrings.ToDouble(IntVal.Text)
                ' A zero step would make the Decimal For loop below never advance, so it is
                ' rejected before the grid is filled.
                If Int = 0 Then
                    MsgBox("Interval Cannot Be Blank Or Zero", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                Dim ClrMin As System.Drawing.Color = RngMin.BackColor
                Dim ClrMax As System.Drawing.Color = RngMax.BackColor
                ' The differences are signed, so the ramp runs toward the Max swatch whether each
                ' channel rises or falls.
                Dim RedDif As Integer = CInt(ClrMax.R) - CInt(ClrMin.R)
                Dim GrnDif As Integer = CInt(ClrMax.G) - CInt(ClrMin.G)
                Dim BluDif As Integer = CInt(ClrMax.B) - CInt(ClrMin.B)
                Dim RngCnt As Integer = ((Max - Min) / Int) + 1
                ' Stepping in Decimal avoids floating drift: Min 0, Max 1, Int 0.1 gives exactly
                ' 11 rows ending at 1.00. With Min greater than Max and a positive step, no rows
                ' are added.
                For Val As Decimal = CDec(Min) To CDec(Max) Step CDec(Int)
                    Dim RowInx = WrkGrd.Rows.Add
                    ' RngPct is the row's fraction of the range, 0 at Min and 1 at Max; the Max =
                    ' Min guard avoids dividing by zero and gives one row in the Min color.
                    Dim RngPct As Double = If(Max = Min, 0, (Val - Min) / (Max - Min))

                    'set R, G, B Values
                    WrkGrd(0, RowInx).Value = Val.ToString("f2")
                    ' Linear interpolation per channel, e.g. Min 0, Max 100, Val 25, red 0 to 200
                    ' gives 0 + 200 * 0.25 = 50.
                    WrkGrd(1, RowInx).Value = CInt(ClrMin.R + RedDif * RngPct)
                    WrkGrd(2, RowInx).Value = CInt(ClrMin.G + GrnDif * RngPct)
                    WrkGrd(3, RowInx).Value = CInt(ClrMin.B + BluDif * RngPct)
                    GenerateSample(RowInx)
                Next
            End If
        Else
            MsgBox("Min/Max Values Cannot Be Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub ColSel_Click(sender As System.Object, e As System.EventArgs) Handles ColSel.Click

        ' Does nothing until a cell is selected; MainForm_Load clears the current cell, so the
        ' user must click a row first.
        If WrkGrd.RowCount > 0 AndAlso WrkGrd.CurrentCell IsNot Nothing Then

            Dim RowInx As Integer = WrkGrd.CurrentCell.RowIndex
            Dim CurRed As String = CType(WrkGrd.Item(1, RowInx).Value, String)
            Dim CurGrn As String = CType(WrkGrd.Item(2, RowInx).Value, String)
            Dim CurBlu As String = CType(WrkGrd.Item(3, RowInx).Value, String)
            Dim CurClr As System.Drawing.Color
            ' The row's current color seeds the dialog; cell values may be text or numbers, so
            ' each is converted through String to Integer.
            CurClr = System.Drawing.Color.FromArgb(255, CInt(CurRed), CInt(CurGrn), CInt(CurBlu))

            Using MyDia = New ColorDialog()
                MyDia.AllowFullOpen = True
                MyDia.AnyColor = True
                MyDia.Color = CurClr
                MyDia.FullOpen = True
                If MyDia.ShowDialog() = DialogResult.OK Then
                    Dim SamClr As System.Drawing.Color = MyDia.Color
                    WrkGrd(1, RowInx).Value = SamClr.R
                    WrkGrd(2, RowInx).Value = SamClr.G
                    WrkGrd(3, RowInx).Value = SamClr.B
                    GenerateSample(RowInx)
                End If
            End Using
        End If

    End Sub

    Private Sub DrwSeg_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DrwSeg.CheckedChanged
        SegArr.Enabled = DrwSeg.Checked
        SegGrd.Enabled = DrwSeg.Checked
        SegDis.Enabled = DrwSeg.Checked
    End Sub

    Private Sub DrwVtx_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DrwVtx.CheckedChanged
        VtxTic.Enabled = DrwVtx.Checked
        VtxSta.Enabled = DrwVtx.Checked
        VtxElv.Enabled = DrwVtx.Checked
    End Sub

    Private Sub GenSmp_Click(sender As System.Object, e As System.EventArgs) Handles GenSmp.Click

        ' Stops one row short because the last grid row is the blank new-row entry, which has no
        ' color values.
        For RowCnt As Integer = 0 To WrkGrd.RowCount - 2
            GenerateSample(RowCnt)
        Next

    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ' The product prefix is added only outside the debugger.
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        LabFea.Enabled = False
        LabFea.Checked = False

        ' Leaves no row selected on open, so ColSel has no target until the user picks a cell.
        WrkGrd.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' Shared by both swatch controls; the swatch's BackColor is the stored endpoint color that
    ''' RngBld_Click reads.
    ''' </summary>
    Private Sub RngPik_Click(sender As System.Object, e As System.EventArgs) Handles RngMin.Click, RngMax.Click
        Using MyDia = New ColorDialog()
            MyDia.AllowFullOpen = True
            MyDia.AnyColor = True
            MyDia.FullOpen = True
            MyDia.Color = CType(sender.BackColor, System.Drawing.Color)
            If MyDia.ShowDialog() = DialogResult.OK Then
                sender.BackColor = MyDia.Color
            End If
        End Using

    End Sub
#End Region '-------------------------------------------------------------------------------------------

#Region " ToolBar Operations "

    Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrLod_Click(sender As System.Object, e As System.EventArgs) Handles TbrLod.Click

        Using FilDlg As New OpenFileDialog
            FilDlg.Filter = "Color Tables (*.clr)|*.clr"
            FilDlg.Title = "Select Text File"

            If FilDlg.ShowDialog() = DialogResult.OK Then
                LoadColorTable(FilDlg.FileName)
            End If

        End Using

    End Sub

    Private Sub TbrHlp_Click(sender As System.Object, e As System.EventArgs) Handles TbrHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)

    End Sub

    Private Sub TbrNew_Click(sender As System.Object, e As System.EventArgs) Handles TbrNew.Click
        WrkGrd.Rows.Clear()

    End Sub

    Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)

    End Sub

    ''' <summary>
    ''' Writes the header line and then one space-separated "value red green blue" line per row, the
    ''' format LoadColorTable expects.
    ''' </summary>
    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click

        Using FilDlg As New SaveFileDialog
            FilDlg.Filter = "Color Tables (*.clr)|*.clr"
            FilDlg.Title = "Select Text File"
            If LstFil.Length > 0 Then FilDlg.FileName = LstFil

            If FilDlg.ShowDialog() = DialogResult.OK Then
                LstFil = FilDlg.FileName

                Using objWriter As New System.IO.StreamWriter(LstFil, False, System.Text.Encoding.Default)
                    objWriter.WriteLine("ColorMap 1 1")

                    ' Using For instead of For Each to control last row
                    For RowCnt As Integer = 0 To WrkGrd.RowCount - 2
                        ' The range value goes through Double, so "1.50" is written as 1.5 in the
                        ' current culture's number format.
                        Dim RngVal As Double = CType(WrkGrd.Item(0, RowCnt).Value, Double)
                        Dim RedVal As String = CType(WrkGrd.Item(1, RowCnt).Value, String)
                        Dim GrnVal As String = CType(WrkGrd.Item(2, RowCnt).Value, String)
                        Dim BluVal As String = CType(WrkGrd.Item(3, RowCnt).Value, String)
                        Dim RGBcolor As Integer = RGB(CType(RedVal, Integer), CType(GrnVal, Integer), CType(BluVal, Integer))
                        objWriter.WriteLine(String.Format("{0} {1} {2} {3}", RngVal, RedVal, GrnVal, BluVal))
                    Next
                    objWriter.Close()
                End Using
            End If

        End Using
    End Sub

    Private Sub TbrSrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrSrt.Click
        WrkGrd.Sort(New RangeCompare)
    End Sub

    Private Sub TbrTbl_Click(sender As System.Object, e As System.EventArgs) Handles TbrTbl.Click
        ' Works on a clone so the three RGB columns can be removed, leaving the value and sample
        ' columns for the legend without altering the form's grid.
        Dim NewGrd As DataGridView = GenDataGrid.Clone(WrkGrd)
        NewGrd.Columns.Remove("ColRed")
        NewGrd.Columns.Remove("ColBlu")
        NewGrd.Columns.Remove("ColGrn")

        NewGrd.Tag = "Color Legend"
        SupExtDataGrid.SendToTable(NewGrd)
        NewGrd.Dispose()

    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

#End Region

#Region " General Routines "

    Private Sub VtxElv_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles VtxElv.CheckedChanged
        VtxLhl.Enabled = VtxElv.Checked
        VtxOhl.Enabled = VtxElv.Checked
    End Sub

    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        If WrkGrd.IsCurrentCellDirty Then
            ' Commits each edit as soon as the cell is dirty, so the Value that GenerateSample
            ' reads already holds the typed text.
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub


    Private Sub WrkGrd_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        Try
            GenerateSample(e.RowIndex)
        Catch ex As System.Exception When TypeOf ex Is System.InvalidCastException OrElse TypeOf ex Is System.FormatException OrElse TypeOf ex Is System.OverflowException OrElse TypeOf ex Is System.ArgumentException
            MsgBox("Red, Green and Blue Must Be Whole Numbers From 0 To 255", MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Each channel is converted String to Integer; FromArgb throws ArgumentException for values
    ''' outside 0 to 255, which WrkGrd_CellEndEdit reports to the user.
    ''' </summary>
    Private Sub GenerateSample(GrdRow As Integer)
        Dim RedVal As String = CType(WrkGrd.Item(1, GrdRow).Value, String)
        Dim GrnVal As String = CType(WrkGrd.Item(2, GrdRow).Value, String)
        Dim BluVal As String = CType(WrkGrd.Item(3, GrdRow).Value, String)
        Dim RGBcolor As System.Drawing.Color = System.Drawing.Color.FromArgb(255, CType(RedVal, Integer), CType(GrnVal, Integer), CType(BluVal, Integer))
        WrkGrd.Item(4, GrdRow).Style.BackColor = RGBcolor
    End Sub
    Private Sub LoadColorTable(FilNam As String)

        If File.Exists(FilNam) Then
            Using CurRdr As StreamReader = New StreamReader(FilNam, System.Text.Encoding.Default)
                Dim Hdr As String = CurRdr.ReadLine
                ' A file whose first line differs leaves the grid untouched, though LstFil is
                ' still set to it below.
                If Hdr = "ColorMap 1 1" Then
                    ' Layout is suspended while rows are cleared and re-added in bulk.
                    WrkGrd.SuspendLayout()
                    WrkGrd.Rows.Clear()
                    Do While (CurRdr.Peek() >= 0)
                        Dim CurLine As String = CurRdr.ReadLine

                        ' Splitting on single spaces means repeated spaces produce empty tokens
                        ' that shift the fields; lines with fewer than four tokens are skipped,
                        ' and any tokens past the fourth are ignored.
                        Dim Splits As New List(Of String)(CurLine.Split(" "c))
                        'Write values to data grid

                        If Splits.Count >= 4 Then
                            WrkGrd.Rows.Add(CDbl(Splits(0)), Splits(1), Splits(2), Splits(3))
                            ' The added row sits at RowCount - 2, just above the blank new-row
                            ' entry.
                            GenerateSample(WrkGrd.RowCount - 2)
                        End If

                    Loop
                    WrkGrd.ResumeLayout()
                End If
                LstFil = FilNam
                CurRdr.Close()
            End Using
        End If
    End Sub

#End Region

End Class
