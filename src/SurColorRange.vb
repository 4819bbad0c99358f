' Colors the 3D faces a user selects by a per-face value (average elevation, direction or slope)
' using a table of threshold values and RGB colors. Each grid row holds a value, red, green and
' blue cells and a fifth sample cell whose back color shows the row's color. Rows can be
' interpolated between two picked colors, edited, sorted, or loaded from and saved to a text file
' headed "ColorMap 1 1". Accept stays disabled until a selection is made, then recolors every
' selected face inside one transaction. The choice of value type is written to the registry on
' close and read back on load.
Option Explicit On
Option Infer On

Imports System.IO
Imports System.Text
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class SurColorRange
    ''' <summary>
    ''' Path of the last color table loaded or saved, offered again as the default name when saving.
    ''' </summary>
    Private LstFil As String = ""
    ''' <summary>
    ''' Object ids from the latest successful selection; Accept_Click does nothing to the drawing
    ''' while this is empty.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Serves both as the registry subkey for the saved options and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurColRng"

    ''' <summary>
    ''' Orders grid rows by the Value cell, comparing the cell values as numbers.
    ''' </summary>
    Private Class RangeCompare : Implements IComparer

        ''' <summary>
        ''' Numeric comparison keeps "10" after "9.5", which a text comparison of the stored strings
        ''' would reverse.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer _
            Implements IComparer.Compare

            Dim A As DataGridViewRow = x
            Dim B As DataGridViewRow = y

            If CDbl(A.Cells(0).Value) > CDbl(B.Cells(0).Value) Then Return 1
            If CDbl(A.Cells(0).Value) < CDbl(B.Cells(0).Value) Then Return -1
            Return 0

        End Function

    End Class

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' With no selection the form just closes without touching the drawing.
        If OidLst.Count > 0 Then

            Dim ValLst As New Dictionary(Of Double, Color)
            ' Stops before the last grid row, the blank new-entry row, as every row loop here
            ' does.
            For R As Integer = 0 To WrkGrd.RowCount - 2

                Dim CurRng As Double = CDbl(WrkGrd.Item(0, R).Value)
                Dim CurRed As Integer = CInt(WrkGrd.Item(1, R).Value)
                Dim CurGrn As Integer = CInt(WrkGrd.Item(2, R).Value)
                Dim CurBlu As Integer = CInt(WrkGrd.Item(3, R).Value)
                ' Dictionary.Add throws on a repeated key, so two rows with the same value abort
                ' the command before any face changes.
                ValLst.Add(CurRng, Color.FromArgb(255, CurRed, CurGrn, CurBlu))

            Next R

            Using AppTrn As Transaction = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction

                ' The bar is sized for 100 steps and bumped once per whole percent reached, not
                ' once per face.
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", 100)

                Dim I, Peg, Stp As Integer : Peg = 0 : Stp = 0
                For Each CurOid In OidLst

                    Dim CurFac As Face = AppTrn.GetObject(CurOid, OpenMode.ForWrite)

                    ' Stays 0 if no option is checked, so every face is then judged as value 0.
                    Dim CurVal As Double = 0.0
                    If ElvAvg.Checked Then
                        CurVal = SupExtFace.Average(CurFac)
                    ElseIf NorAzi.Checked Then
                        CurVal = SupExtFace.Direction(CurFac)
                    ElseIf PerSlp.Checked Then
                        CurVal = SupExtFace.Slope(CurFac)
                    End If
                    ' Each row whose value the face reaches overwrites the color, so with rows
                    ' sorted ascending the highest threshold reached decides. Example: rows 0, 10,
                    ' 20 and a face value of 15 match 0 then 10, giving row 10's color. A value
                    ' below every threshold keeps the face's existing color.
                    For Each CurPtr In ValLst
                        If CurVal >= CurPtr.Key Then CurFac.Color = SupExtColor.System2Color(CurPtr.Value)
                    Next CurPtr

                    ' Percent of faces already done; with 400 faces it rises by one about every
                    ' fourth face, so the bar moves no more than about 100 times.
                    Peg = CInt(I / OidLst.Count * 100)
                    If Peg > Stp Then
                        Call SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Stp = Peg
                    End If
                    I = I + 1

                Next CurOid

                Call SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                ' Commit comes only after all faces; an exception earlier leaves the Using block
                ' without committing, so no face keeps a new color.
                AppTrn.Commit()

            End Using

        End If
        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Needs a current cell to know which row to recolor; the load handler clears it, so a row must
    ''' be clicked first.
    ''' </summary>
    Private Sub ColSel_Click(sender As Object, e As EventArgs) Handles ColSel.Click
        If WrkGrd.RowCount > 0 AndAlso WrkGrd.CurrentCell IsNot Nothing Then

            ' The dialog starts from the row's sample, which a component outside 0 to 255 leaves
            ' at its last valid color.
            Dim CurClr As Color = WrkGrd.Item(4, WrkGrd.CurrentCell.RowIndex).Style.BackColor

            Using GnrClr As New ColorDialog
                GnrClr.AllowFullOpen = True
                GnrClr.AnyColor = True
                GnrClr.Color = CurClr
                GnrClr.FullOpen = True
                If GnrClr.ShowDialog = DialogResult.OK Then
                    With GnrClr.Color
                        ' Writes the chosen components as bytes and then refreshes the sample so
                        ' grid and swatch agree.
                        WrkGrd.Item(1, WrkGrd.CurrentCell.RowIndex).Value = .R
                        WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value = .G
                        WrkGrd.Item(3, WrkGrd.CurrentCell.RowIndex).Value = .B
                        GenerateSample(WrkGrd.CurrentCell.RowIndex)
                    End With
                End If
            End Using

        End If

    End Sub

    Private Sub GenSmp_Click(sender As Object, e As EventArgs) Handles GenSmp.Click

        ' Rebuilds every sample, for instance after cells were changed without the end-edit event
        ' firing.
        For R As Integer = 0 To WrkGrd.RowCount - 2 : GenerateSample(R) : Next R

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Saved under the MapWorks key with ObjKey as subkey; MainForm_Load reads the same names
        ' back.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvAvg", ElvAvg.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NorAzi", NorAzi.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PerSlp", PerSlp.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Check current theme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        ' The product prefix is added to the title only outside the debugger.
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ElvAvg.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvAvg", False))
        NorAzi.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "NorAzi", False))
        ' With no saved values, slope is the default choice.
        PerSlp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PerSlp", True))
        ' Accept waits for SelObj_Click to supply faces.
        WrkGrd.CurrentCell = Nothing : Accept.Enabled = False

    End Sub

    ''' <summary>
    ''' Blank limits raise a message, but a non-numeric field or an interval of zero or less returns
    ''' silently with the grid untouched.
    ''' </summary>
    Private Sub RngBld_Click(sender As Object, e As EventArgs) Handles RngBld.Click

        If MinVal.Text.Length > 0 AndAlso MaxVal.Text.Length > 0 Then
            If IsNumeric(MinVal.Text) AndAlso IsNumeric(MaxVal.Text) AndAlso IsNumeric(Me.IntVal.Text) AndAlso CDbl(Me.IntVal.Text) > 0 Then

                WrkGrd.Rows.Clear()

                Dim MinClc As Double = CDbl(MinVal.Text)
                Dim MaxClc As Double = CDbl(MaxVal.Text)
                Dim IntVal As Double = CDbl(Me.IntVal.Text)

                Dim MinClr As Color = RngMin.BackColor
                Dim MaxClr As Color = RngMax.BackColor

                ' The differences are Integer so they can be negative when the max color has the
                ' smaller component.
                Dim RedDif As Integer = CInt(MaxClr.R) - MinClr.R
                Dim GrnDif As Integer = CInt(MaxClr.G) - MinClr.G
                Dim BluDif As Integer = CInt(MaxClr.B) - MinClr.B

                Dim NumInt As Integer = CInt(((MaxClc - MinClc) / IntVal) + 1)
                ' Example: min 0, max 10, interval 2.5 gives rows 0, 2.5, 5, 7.5 and 10; min above
                ' max gives no rows after the clear.
                For CurVal As Double = MinClc To MaxClc Step IntVal

                    Dim NewRow As Integer = WrkGrd.Rows.Add
                    ' Fraction of the way from min to max; min equal to max yields one row at the
                    ' min color instead of dividing by zero.
                    Dim CurPct As Double = If(MaxClc = MinClc, 0.0, (CurVal - MinClc) / (MaxClc - MinClc))

                    ' Stored as text with two decimals; RangeCompare and Accept_Click turn it back
                    ' into a number.
                    WrkGrd.Item(0, NewRow).Value = CurVal.ToString("f2")
                    ' Linear blend per component; at 5 of 0 to 10 with red going 0 to 255, 127.5
                    ' rounds to 128.
                    WrkGrd.Item(1, NewRow).Value = CInt(MinClr.R + (RedDif * CurPct))
                    WrkGrd.Item(2, NewRow).Value = CInt(MinClr.G + (GrnDif * CurPct))
                    WrkGrd.Item(3, NewRow).Value = CInt(MinClr.B + (BluDif * CurPct))
                    GenerateSample(NewRow)

                Next CurVal

            End If
        Else
            MsgBox("Min/Max Values Cannot Be Blank", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Shared by both swatches; the clicked swatch's back color becomes the endpoint RngBld_Click
    ''' reads.
    ''' </summary>
    Private Sub RngPik_Click(sender As Object, e As EventArgs) Handles RngMin.Click, RngMax.Click

        Using ColPik As ColorDialog = New ColorDialog
            ColPik.AllowFullOpen = True
            ColPik.AnyColor = True
            ColPik.FullOpen = True
            ColPik.Color = sender.BackColor
            If ColPik.ShowDialog = DialogResult.OK Then sender.BackColor = ColPik.Color
        End Using

    End Sub

    Private Sub SelObj_Click(sender As Object, e As EventArgs) Handles SelObj.Click

        'Select the faces to change
        Dim FltLst As New List(Of TypedValue)
        ' DXF group code 0 limits the selection to 3DFACE entities, the Face objects Accept_Click
        ' opens.
        FltLst.Add(New TypedValue(0, "3DFACE"))
        Dim SelFil As New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFil)

        'Check the results from the selection object
        If SelRes.Status = PromptStatus.OK Then
            ' A new selection replaces the old list; a cancelled prompt keeps the previous list
            ' and Accept state.
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            ResLbl.Text = "(" & OidLst.Count.ToString & ") Objects Selected" : Accept.Enabled = True
        End If

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click

        Call GenDataGrid.SendToExcel(WrkGrd, False)

    End Sub

    Private Sub TbrLod_Click(sender As Object, e As EventArgs) Handles TbrLod.Click

        Using OpnFil As New OpenFileDialog
            OpnFil.Filter = "Color Tables (*.clr)|*.clr"
            OpnFil.Title = "Select Text File"
            If OpnFil.ShowDialog = DialogResult.OK Then
                LoadColorTable(OpnFil.FileName)
            End If
        End Using

    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click

        WrkGrd.Rows.Clear()

    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click

        Call SupExtDataGrid.SendToBrowser(WrkGrd)

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        Using SavFil As New SaveFileDialog
            SavFil.Filter = "Color Tables (*.clr)|*.clr"
            SavFil.Title = "Select Text File"
            ' Offers the last loaded or saved file as the default name.
            If LstFil.Length > 0 Then SavFil.FileName = LstFil
            If SavFil.ShowDialog = DialogResult.OK Then
                LstFil = SavFil.FileName
                Using ColTbl As StreamWriter = New IO.StreamWriter(LstFil, False, Encoding.Default)

                    ' LoadColorTable refuses any file whose first line differs from this header.
                    ColTbl.WriteLine("ColorMap 1 1")
                    For R As Integer = 0 To WrkGrd.RowCount - 2

                        Dim CurRng As Double = CDbl(WrkGrd.Item(0, R).Value)
                        Dim CurRed As String = CStr(WrkGrd.Item(1, R).Value)
                        Dim CurGrn As String = CStr(WrkGrd.Item(2, R).Value)
                        Dim CurBlu As String = CStr(WrkGrd.Item(3, R).Value)
                        Dim CurSwa As Integer = RGB(CurRed, CurGrn, CurBlu)

                        ' One space-separated line per row, such as "2.5 64 0 191"; the loader
                        ' splits on single spaces, so that layout must be kept.
                        ColTbl.WriteLine(String.Format("{0} {1} {2} {3}", CurRng, CurRed, CurGrn, CurBlu))

                    Next R
                    ColTbl.Close()

                End Using
            End If
        End Using

    End Sub

    Private Sub TbrSrt_Click(sender As Object, e As EventArgs) Handles TbrSrt.Click

        ' Orders rows by numeric value, which the ascending threshold walk in Accept_Click relies
        ' on.
        WrkGrd.Sort(New RangeCompare)

    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click

        ' Works on a copy so the red, green and blue columns can be dropped, leaving value and
        ' sample for the legend table.
        Dim GrdCln As DataGridView = GenDataGrid.Clone(WrkGrd)
        GrdCln.Columns.Remove("ColRed")
        GrdCln.Columns.Remove("ColBlu")
        GrdCln.Columns.Remove("ColGrn")
        GrdCln.Tag = "Color Legend" : SupExtDataGrid.SendToTable(GrdCln) : GrdCln.Dispose()

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        Call GenDataGrid.SendToWord(WrkGrd, False)

    End Sub

    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
        Handles WrkGrd.CurrentCellDirtyStateChanged

        ' Committing on every change pushes an edit into the cell value at once instead of waiting
        ' for the cell to lose focus.
        If Me.WrkGrd.IsCurrentCellDirty Then Me.WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)

    End Sub

    Private Sub WrkGrd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) _
        Handles WrkGrd.CellEndEdit

        ' Keeps the sample swatch in step with whatever was just typed.
        GenerateSample(e.RowIndex)

    End Sub

    Private Sub GenerateSample(ByVal GrdRow As Integer)

        ' Cells can hold numbers or text depending on how the row was filled; reading them as text
        ' and converting in FromArgb handles both.
        Dim CurRed As String = WrkGrd.Item(1, GrdRow).Value
        Dim CurGrn As String = WrkGrd.Item(2, GrdRow).Value
        Dim CurBlu As String = WrkGrd.Item(3, GrdRow).Value
        ' FromArgb throws when a component is outside 0 to 255, so such a row keeps its
        ' previous sample.
        Try
            Dim CurClr As Color = Color.FromArgb(255, CurRed, CurGrn, CurBlu)
            WrkGrd.Item(4, GrdRow).Style.BackColor = CurClr
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
        End Try

    End Sub

    Private Sub LoadColorTable(ByVal FilNam As String)

        If File.Exists(FilNam) Then
            Using ColTbl As StreamReader = New IO.StreamReader(FilNam, Encoding.Default)
                ' A file without the exact header leaves the grid as it was, though LstFil is
                ' still updated below.
                If ColTbl.ReadLine = "ColorMap 1 1" Then

                    WrkGrd.SuspendLayout()

                    WrkGrd.Rows.Clear()
                    While Not ColTbl.Peek < 0
                        Dim CurLin As String = ColTbl.ReadLine
                        ' Splitting on a single space means doubled spaces yield empty fields that
                        ' break the conversions below.
                        Dim CurLst As New List(Of String)(CurLin.Split(" "c))
                        ' Only the value is converted; the colors stay text, and a line with fewer
                        ' than four fields throws.
                        WrkGrd.Rows.Add(CDbl(CurLst.Item(0)), CurLst.Item(1), CurLst.Item(2), CurLst.Item(3))
                        ' RowCount - 2 is the row just added, because the blank new-entry row
                        ' stays last.
                        GenerateSample(WrkGrd.RowCount - 2)
                    End While

                    WrkGrd.ResumeLayout()

                End If
                LstFil = FilNam
                ColTbl.Close()
            End Using
        End If

    End Sub

End Class
