' Lets the user pick lightweight polylines in the drawing, list them in a grid, change their
' elevations in bulk and write those changes back. Selection adds one row per polyline and stores
' its ObjectId in the row's Tag, which the save and zoom handlers use to reopen the entity. Any
' edit turns a cell's text red. Saving treats a red elevation cell as the only sign that a row
' changed.
Option Explicit On
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class PlcElevEdit
    ''' <summary>
    ''' Passed to ShowHelp as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PlcEdtElv"

    Private Sub CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
        ' The red colour marks the cell as edited, and TbrSav_Click checks this colour on column
        ' 3.
        sender.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Supporting Dark Mode Editor
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        'debug
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
    End Sub

    Private Sub TbrSel_Click(sender As Object, e As EventArgs) Handles TbrSel.Click
        Dim ObjIds As List(Of ObjectId)
        Dim ObjAtt As Polyline
        Dim ObjRow As Integer
        'Step 1
        FormHide(ActEdt, Me, False)
        ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")
        'Step 2
        Dim SSF As List(Of TypedValue) = New List(Of TypedValue)
        ' DXF group code 0 is the entity type, so only LWPOLYLINE entities can be selected.
        SSF.Add(New TypedValue(0, "LWPOLYLINE"))
        Dim FIL As SelectionFilter = New SelectionFilter(SSF.ToArray())
        Dim SEL As PromptSelectionResult = ActEdt.GetSelection(FIL)
        ' On cancel or an empty pick, control jumps to Step9 so the hidden form is shown again.
        If SEL.Status = PromptStatus.OK Then ObjIds = New List(Of ObjectId)(SEL.value.GetObjectIds) Else GoTo Step9
        'Step 3
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
            For Each ObjId As ObjectId In ObjIds
                ObjAtt = ObjId.GetObject(OpenMode.ForRead)
                ' The columns are handle, area, length and elevation, so elevation is column 3,
                ' the one read back on save.
                ObjRow = WrkGrd.Rows.Add(ObjAtt.Handle.ToString, ObjAtt.Area, ObjAtt.Length, ObjAtt.Elevation)
                WrkGrd.Rows(ObjRow).Tag = ObjId
            Next
            TR.Commit()
        End Using
        ' The count covers only this pick, because new rows are added after any rows already in
        ' the grid.
        StaLbl.Text = "(" & CStr(ObjIds.Count) & ") Objects Selected"
Step9:
        'Step 9
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub TbrPrc_Click(sender As Object, e As EventArgs) Handles TbrPrc.Click
        For Each WrkCell As DataGridViewCell In WrkGrd.SelectedCells
            ' Read-only cells are skipped, so only editable columns change.
            If WrkCell.ReadOnly Then Continue For
            ' For example, a cell holding 10 with "Add" and a value of 2.5 becomes 12.5. Command
            ' text that matches no case leaves the value as it is, but the cell is still turned
            ' red.
            Select Case TbrCmd.Text
                Case "Add"
                    WrkCell.Value += ToDouble(TbrVal.Text)
                Case "Divide"
                    WrkCell.Value /= ToDouble(TbrVal.Text)
                Case "Multiply"
                    WrkCell.Value *= ToDouble(TbrVal.Text)
                Case "Set"
                    WrkCell.Value = ToDouble(TbrVal.Text)
                Case "Subtract"
                    WrkCell.Value -= ToDouble(TbrVal.Text)
            End Select
            WrkCell.Style.ForeColor = Color.Red
        Next
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Dim ObjId As ObjectId
        Dim ObjAtt As Polyline
        Dim AttVal As Double
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
            For X = 0 To WrkGrd.RowCount - 1
                ' Only the elevation cell's colour is checked, so red cells in other columns are
                ' never written.
                If WrkGrd(3, X).Style.ForeColor = Color.Red Then
                    ObjId = CType(WrkGrd.Rows(X).Tag, ObjectId)
                    ObjAtt = ObjId.GetObject(OpenMode.ForWrite)
                    AttVal = WrkGrd(3, X).Value
                    ObjAtt.Elevation = AttVal
                End If
            Next
            TR.Commit()
        End Using
    End Sub

    Private Sub TbrSho_Click(sender As Object, e As EventArgs) Handles TbrSho.Click
        ' Exactly one selected cell is required, and the row comes from the current cell.
        If WrkGrd.SelectedCells.Count <> 1 Then
            MsgBox("Select One Row!", MsgBoxStyle.Exclamation, Me.Text) : Exit Sub
        End If
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim ObjId As ObjectId = WrkGrd.Rows(WrkGrd.CurrentCell.RowIndex).Tag
            Dim ObjAtt As Polyline = ObjId.GetObject(OpenMode.ForWrite)
            Dim ObjExt As Extents3d = ObjAtt.GeometricExtents
            FormHide(ActEdt, Me, False)
            ZoomWindow(ActEdt, ObjExt.MinPoint, ObjExt.MaxPoint, 0.05F)
            ObjAtt.Highlight()
            Dim MsgOpt As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
            ' Waits for Enter so the highlight stays visible until the user moves on.
            ActEdt.GetString(MsgOpt)
            ObjAtt.Unhighlight()
            FormShow(ActEdt, Me, False)
            TR.Commit()
        End Using
    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
End Class
