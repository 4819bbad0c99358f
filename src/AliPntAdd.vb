Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

''' <summary>
''' Survey points typed as station and offset along an alignment: each row's northing and easting
''' follow from the alignment as the station or offset changes, and OK adds the rows as points to
''' the chosen point group.
''' </summary>
Public Class AliPntAdd

    ''' <summary>
    ''' Set by AliLst_SelectedIndexChanged and read by CalcRow for the valid flag, the station range
    ''' and the horizontal object, so changing the chosen alignment changes every row's coordinates.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = Nothing
    Private ObjKey As String = "AliPntAdd"

    ''' <summary>
    ''' Each row is recomputed here rather than trusted from the grid, so a row with no station, or
    ''' with a station outside the alignment, is left out without a message; the grid's empty
    ''' new-entry row is skipped.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim NewPts As New List(Of SurveyPoint)
        For RowIdx As Integer = 0 To WrkGrd.Rows.Count - 1
            If Not WrkGrd.Rows(RowIdx).IsNewRow AndAlso CalcRow(RowIdx) Then
                Dim SurPnt As New SurveyPoint
                ' A blank point number falls back to "<Auto>", the same value new rows start with.
                SurPnt.Point = CStr(IIf(GenStrings.IsValid(WrkGrd("PntNum", RowIdx).Value), WrkGrd("PntNum", RowIdx).Value, "<Auto>"))
                SurPnt.Northing = GenStrings.ToDouble(WrkGrd("PntNor", RowIdx).Value)
                SurPnt.Easting = GenStrings.ToDouble(WrkGrd("PntEas", RowIdx).Value)
                SurPnt.Elevation = GenStrings.ToDouble(WrkGrd("PntElv", RowIdx).Value)
                SurPnt.RawDescription = CStr(IIf(WrkGrd("PntDes", RowIdx).Value Is Nothing, "", WrkGrd("PntDes", RowIdx).Value))
                NewPts.Add(SurPnt)
            End If
        Next
        If NewPts.Count > 0 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Points.Add returns the points it created, so a shorter result means some rows
                ' failed; the transaction is committed either way, so whatever was written in it
                ' is kept.
                If Points.Add(NewPts, False, PntGrp.Text).Count < NewPts.Count Then MsgBox("Error Creating One or More Points", MsgBoxStyle.Exclamation, Text)
                Trans.Commit()
            End Using
            Close()
        Else
            ' The form stays open here, so the user can fix the rows and try again.
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' The transaction only reads the alignment, so it is disposed without a commit.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
        End Using
        ' Every existing row is refreshed because its northing and easting depend on the alignment
        ' just loaded.
        For RowIdx As Integer = 0 To WrkGrd.Rows.Count - 1
            If Not WrkGrd.Rows(RowIdx).IsNewRow Then CalcRow(RowIdx)
        Next
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        ' The form is hidden so the user can pick in the drawing, and it is shown again below
        ' whatever the pick returns.
        FormHide(ActEdt, Me, False)
        Dim PntOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim EntRes As PromptEntityResult = ActEdt.GetEntity(PntOpt)
        If EntRes.Status = PromptStatus.OK Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim PikInf As Alignments.AlignInfo = Alignments.GetInfo(EntRes.ObjectId)
                ' Setting the text selects the listed name, which reloads the alignment.
                If PikInf.ValAli Then
                    AliLst.Text = PikInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & PikInf.AliNam & " (" & PikInf.BegSta.ToString("0.00") & " > " & PikInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Fills the row's northing and easting from its station and offset and returns True; a row
    ''' without a station, or with one outside the alignment, gets blank coordinates and False.
    ''' </summary>
    Private Function CalcRow(RowIdx As Integer) As Boolean
        Dim RowNor As Object = Nothing
        Dim RowEas As Object = Nothing
        Dim StaTxt As Object = WrkGrd("PntSta", RowIdx).Value
        If AliInf.ValAli AndAlso GenStrings.IsValid(StaTxt) Then
            Dim StaVal As Double = GenStrings.ToDouble(StaTxt)
            Dim OfsVal As Double = GenStrings.ToDouble(WrkGrd("PntOfs", RowIdx).Value)
            ' For example, on an alignment running from 0 to 500, a station of 520 fails this test
            ' and the row gets blank coordinates and False.
            If GenDouble.Between(StaVal, AliInf.BegSta, AliInf.EndSta) Then
                Dim NorVal As Double, EasVal As Double
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' If the alignment cannot place the point, both values stay Nothing and the
                    ' row is blanked as well.
                    If Alignments.PointLocation(AliInf.HorOid, StaVal, OfsVal, NorVal, EasVal) Then
                        RowNor = NorVal
                        RowEas = EasVal
                    End If
                End Using
            End If
        End If
        ' Writing these cells raises CellValueChanged again, but that handler only reacts to the
        ' station and offset columns, so it does not loop.
        WrkGrd("PntNor", RowIdx).Value = RowNor
        WrkGrd("PntEas", RowIdx).Value = RowEas
        ' Northing and easting are always set together, so checking one of them is enough.
        Return RowNor IsNot Nothing
    End Function

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The group name saved here is restored when the form loads.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntGrp", PntGrp.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            PntGrp.Items.AddRange(Points.GroupNames.ToArray)
            AliLst.Items.AddRange(Alignments.GetList.ToArray)
        End Using
        ' The saved name is put in as text, so a group that no longer exists still appears and is
        ' passed to Points.Add as it stands.
        PntGrp.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntGrp", ""))
        ' Selecting the first name raises SelectedIndexChanged, which loads the alignment.
        If AliLst.Items.Count > 0 Then
            AliLst.SelectedIndex = 0
        Else
            ' With no alignments nothing can be placed, so OK is disabled and the Shown handler
            ' tells the user once the form is visible.
            Accept.Enabled = False
        End If
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If AliLst.Items.Count = 0 Then MsgBox("No Alignments Found!", MsgBoxStyle.Exclamation, Text)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub WrkGrd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellValueChanged
        ' A row index of -1 means a header cell, which has no row to recompute.
        If e.RowIndex > -1 Then
            Dim ColNam As String = WrkGrd.Columns(e.ColumnIndex).Name
            ' Only the station and offset feed the calculation; edits to the number, elevation or
            ' description need no recompute.
            If ColNam = "PntSta" OrElse ColNam = "PntOfs" Then CalcRow(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' New rows start with an automatic point number at offset and elevation zero.
    ''' </summary>
    Private Sub WrkGrd_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded
        e.Row.Cells("PntNum").Value = "<Auto>"
        e.Row.Cells("PntOfs").Value = "0.00"
        e.Row.Cells("PntElv").Value = "0.00"
    End Sub

End Class
