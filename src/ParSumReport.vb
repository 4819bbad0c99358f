Imports DotNetSupp
Imports Teigha.DatabaseServices

''' <summary>
''' One row per selected parcel (name, description, area, perimeter, direction and object count)
''' and a closing {SUM} row with the total area and perimeter; the table rebuilds whenever the
''' selection changes.
''' </summary>
Public Class ParSumReport

    ''' <summary>
    ''' Stays True while Load fills and selects the list, so the table is built once at the end.
    ''' </summary>
    Private IsInit As Boolean = True
    Private RepTbl As DataTable
    Private ObjKey As String = "ParSumRep"

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub GenReport()
        RepTbl = New DataTable
        RepTbl.Columns.Add("Parcel", GetType(String))
        RepTbl.Columns.Add("Description", GetType(String))
        RepTbl.Columns.Add("Area", GetType(Double))
        RepTbl.Columns.Add("Perimeter", GetType(Double))
        RepTbl.Columns.Add("Direction", GetType(String))
        RepTbl.Columns.Add("Objects", GetType(Integer))
        Dim AreSum As Double = 0.0
        Dim PerSum As Double = 0.0
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            For Each ParNam As String In ParLst.SelectedItems
                Dim ParInf As Parcels.ParcelInfo = Parcels.GetData(ParNam, False)
                ' Parcels with no boundary are left out of the table and the totals.
                If ParInf.ValPar Then
                    RepTbl.Rows.Add(ParNam, ParInf.DesVal, ParInf.AreVal, ParInf.PerVal,
                                    If(ParInf.ClkWis, "Clockwise", "CounterClockwise"), ParInf.ObjCnt)
                    AreSum += ParInf.AreVal
                    PerSum += ParInf.PerVal
                End If
            Next
            Trans.Commit()
        End Using
        ' Braces mark the totals row as a summary rather than a parcel name.
        If RepTbl.Rows.Count > 0 Then RepTbl.Rows.Add("{SUM}", Nothing, AreSum, PerSum, Nothing, Nothing)
        GenDataGrid.FillFromData(RepGrd, RepTbl)
        Dim NumFmt As String = "N" & SupExtEditor.Decimals(SupExtEditor.ActEdt).ToString
        RepGrd.Columns("Area").DefaultCellStyle.Format = NumFmt
        RepGrd.Columns("Perimeter").DefaultCellStyle.Format = NumFmt
        RepGrd.CurrentCell = Nothing
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        Using Trans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            ParLst.Items.AddRange(Parcels.List.ToArray)
        End Using
        SelAll_Click(Nothing, Nothing)
        KeyPreview = True
        IsInit = False
        GenReport()
    End Sub

    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParLst.SelectedIndexChanged
        If Not IsInit Then GenReport()
    End Sub

    ''' <summary>
    ''' Selects every parcel; the table is rebuilt once, after the last item.
    ''' </summary>
    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        Dim WasInit As Boolean = IsInit
        IsInit = True
        For ParIdx As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(ParIdx, True)
        Next
        IsInit = WasInit
        If Not IsInit Then GenReport()
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        ParLst.ClearSelected()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(RepGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(RepGrd, True)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        GenDataGrid.SendToFile(RepGrd)
    End Sub

End Class
