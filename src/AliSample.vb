Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

''' <summary>
''' Samples the checked figures along an alignment: at each station of the interval the figure's
''' crossing with the alignment's normal gives an offset and an elevation, one row per station and
''' two columns per figure; the table can then be exported to a file.
''' </summary>
Public Class AliSample

    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Figure names, as listed, to their objects; the related figures of the alignment come first.
    ''' </summary>
    Private FigDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
    Private ObjKey As String = "AliSmpFig"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If WrkGrd.Rows.Count = 0 Then
            MsgBox("Nothing to Export", MsgBoxStyle.Exclamation, Text)
        ElseIf GenStrings.IsValid(GenDataGrid.SendToFile(WrkGrd)) Then
            Close()
        End If
    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        AliInf = AliLoad(AliLst.Text, FigDic, FigLst, BegSta, EndSta)
    End Sub

    ''' <summary>
    ''' Loads the named alignment, its station range and its related figures, all checked (this form
    ''' and AliLabEdges).
    ''' </summary>
    Friend Shared Function AliLoad(AliNam As String, FigDic As Dictionary(Of String, ObjectId), FigLst As CheckedListBox, BegSta As TextBox, EndSta As TextBox) As Alignments.AlignInfo
        Dim AliInf As Alignments.AlignInfo
        FigDic.Clear()
        FigLst.Items.Clear()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliNam)
            If AliInf.ValAli Then
                For Each FigPar As KeyValuePair(Of String, ObjectId) In Alignments.RelatedFigures(AliInf.HorOid)
                    FigDic.Add(FigPar.Key, FigPar.Value)
                    FigLst.Items.Add(FigPar.Key, True)
                Next
            End If
        End Using
        BegSta.Text = AliInf.BegSta.ToString("0.00")
        EndSta.Text = AliInf.EndSta.ToString("0.00")
        Return AliInf
    End Function

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        AliPick(Me, AliLst)
    End Sub

    ''' <summary>
    ''' Names the picked alignment in the form's list (this form and AliLabEdges).
    ''' </summary>
    Friend Shared Sub AliPick(FrmObj As Form, AliLst As ComboBox)
        FormHide(ActEdt, FrmObj, False)
        Dim PntOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim EntRes As PromptEntityResult = ActEdt.GetEntity(PntOpt)
        If EntRes.Status = PromptStatus.OK Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim PikInf As Alignments.AlignInfo = Alignments.GetInfo(EntRes.ObjectId)
                If PikInf.ValAli Then
                    AliLst.Text = PikInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & PikInf.AliNam & " (" & PikInf.BegSta.ToString("0.00") & " > " & PikInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        FormShow(ActEdt, FrmObj, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
        FigPick(Me, "Figures", AliInf, FigDic, FigLst)
    End Sub

    ''' <summary>
    ''' Adds picked lines, arcs and polylines to the figures (AliLabEdges: the edges), checked, under
    ''' their figure names.
    ''' </summary>
    Friend Shared Sub FigPick(FrmObj As Form, FigTxt As String, AliInf As Alignments.AlignInfo, FigDic As Dictionary(Of String, ObjectId), FigLst As CheckedListBox)
        FormHide(ActEdt, FrmObj, False)
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE,POLYLINE"))
        EchoString(ActEdt, "DS> Select " & FigTxt & " ...", True)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
        If SelRes.Status = PromptStatus.OK Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                    If Not SelOid.Equals(AliInf.HorOid) AndAlso Not FigDic.ContainsValue(SelOid) Then
                        Dim FigNam As String = GenFigures.GetNameDesc(SelOid.GetObject(OpenMode.ForRead)).Item1
                        If FigDic.ContainsKey(FigNam) Then FigNam &= " (" & SelOid.Handle.ToString & ")"
                        FigDic.Add(FigNam, SelOid)
                        FigLst.Items.Add(FigNam, True)
                    End If
                Next
            End Using
        End If
        FormShow(ActEdt, FrmObj, False)
    End Sub

    ''' <summary>
    ''' Tells what is missing for a run (this form and AliLabEdges): an alignment, a checked figure
    ''' (or edge), a positive interval and search width.
    ''' </summary>
    Friend Shared Function InpValid(FrmObj As Form, FigTxt As String, AliInf As Alignments.AlignInfo, FigLst As CheckedListBox, IntVal As Double, WidVal As Double) As Boolean
        If Not AliInf.ValAli Then
            MsgBox("No Alignment Selected", MsgBoxStyle.Exclamation, FrmObj.Text)
        ElseIf FigLst.CheckedItems.Count = 0 Then
            MsgBox("No " & FigTxt & " Selected", MsgBoxStyle.Exclamation, FrmObj.Text)
        ElseIf IntVal <= 0 OrElse WidVal <= 0 Then
            MsgBox("Interval and Search Width Must Be Positive", MsgBoxStyle.Exclamation, FrmObj.Text)
        Else
            Return True
        End If
        Return False
    End Function

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StaInt", StaInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsMax", OfsMax.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        FormPrep(Me, ObjKey, "25.00", StaInt, OfsMax, AliLst)
    End Sub

    ''' <summary>
    ''' Loads the interval (StaDef when none is saved), the search width and the alignments (this form
    ''' and AliLabEdges).
    ''' </summary>
    Friend Shared Sub FormPrep(FrmObj As Form, ObjKey As String, StaDef As String, StaInt As TextBox, OfsMax As TextBox, AliLst As ComboBox)
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(FrmObj, AppUseBlu)
        If Not Debugger.IsAttached Then FrmObj.Text = "MapWorks " & FrmObj.Text
        StaInt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaInt", StaDef))
        OfsMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "OfsMax", "100.00"))
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliLst.Items.AddRange(Alignments.GetList.ToArray)
        End Using
        ' Selecting the first name raises SelectedIndexChanged, which loads the alignment.
        If AliLst.Items.Count > 0 Then AliLst.SelectedIndex = 0
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The alignment's normal, from the left end to the right end, at each station of the interval
    ''' (this form and AliLabEdges); stations outside the alignment are clipped to its ends.
    ''' </summary>
    Friend Shared Function StaNormals(AliInf As Alignments.AlignInfo, BegTxt As String, EndTxt As String, IntVal As Double, WidVal As Double) As Dictionary(Of Double, List(Of Point3d))
        Dim BegVal As Double = Math.Max(AliInf.BegSta, GenStrings.ToDouble(BegTxt))
        Dim EndVal As Double = Math.Min(AliInf.EndSta, GenStrings.ToDouble(EndTxt))
        Dim StaLst As New List(Of Double)
        Dim CurSta As Double = BegVal
        While CurSta < EndVal - 0.000001
            StaLst.Add(CurSta)
            CurSta += IntVal
        End While
        StaLst.Add(EndVal)
        Dim NrmDic As New Dictionary(Of Double, List(Of Point3d))
        For Each StaVal As Double In StaLst
            Dim LftNor As Double, LftEas As Double, RgtNor As Double, RgtEas As Double
            Alignments.PointLocation(AliInf.HorOid, StaVal, -WidVal, LftNor, LftEas)
            Alignments.PointLocation(AliInf.HorOid, StaVal, WidVal, RgtNor, RgtEas)
            NrmDic.Add(StaVal, New List(Of Point3d)({New Point3d(LftEas, LftNor, 0), New Point3d(RgtEas, RgtNor, 0)}))
        Next
        Return NrmDic
    End Function

    ''' <summary>
    ''' Fills the table: a Station column, then an Offset and an Elev column per checked figure.
    ''' Offsets are negative left of the alignment; of several crossings the one nearest the
    ''' alignment is taken, and a figure not crossing within the search width leaves its cells blank.
    ''' </summary>
    Private Sub TbrCal_Click(sender As Object, e As EventArgs) Handles TbrCal.Click
        Dim IntVal As Double = GenStrings.ToDouble(StaInt.Text)
        Dim WidVal As Double = GenStrings.ToDouble(OfsMax.Text)
        If Not InpValid(Me, "Figures", AliInf, FigLst, IntVal, WidVal) Then Exit Sub
        Dim SmpTbl As New DataTable
        SmpTbl.Columns.Add("Station", GetType(Double))
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim FigPts As New List(Of List(Of Point3d))
            For Each FigNam As String In FigLst.CheckedItems
                Dim FigEnt As Entity = FigDic(FigNam).GetObject(OpenMode.ForRead)
                FigPts.Add(SupExtEntity.Points(FigEnt, -1.0))
                SmpTbl.Columns.Add(FigNam & " Offset", GetType(Double))
                SmpTbl.Columns.Add(FigNam & " Elev", GetType(Double))
            Next
            For Each StaPar As KeyValuePair(Of Double, List(Of Point3d)) In StaNormals(AliInf, BegSta.Text, EndSta.Text, IntVal, WidVal)
                Dim LftPnt As Point3d = StaPar.Value(0)
                Dim SmpRow As DataRow = SmpTbl.Rows.Add()
                SmpRow(0) = StaPar.Key
                For FigIdx As Integer = 0 To FigPts.Count - 1
                    Dim BstOfs As Double = Double.MaxValue
                    Dim BstElv As Double = 0.0
                    For Each HitPnt As Point3d In SecSampleObjects.Crossings(StaPar.Value, FigPts(FigIdx))
                        ' The normal runs from the left end to the right end, so the distance
                        ' from its left end less the width is the signed offset.
                        Dim HitOfs As Double = SupExtMath.Distance(LftPnt, HitPnt, False) - WidVal
                        If Math.Abs(HitOfs) < Math.Abs(BstOfs) Then
                            BstOfs = HitOfs
                            BstElv = HitPnt.Z
                        End If
                    Next
                    If BstOfs < Double.MaxValue Then
                        SmpRow(1 + FigIdx * 2) = BstOfs
                        SmpRow(2 + FigIdx * 2) = BstElv
                    End If
                Next
            Next
        End Using
        GenDataGrid.FillFromData(WrkGrd, SmpTbl)
        WrkGrd.Columns(0).DefaultCellStyle.Format = MapDefault.AliStaFmt
        For ColIdx As Integer = 1 To WrkGrd.Columns.Count - 1
            WrkGrd.Columns(ColIdx).DefaultCellStyle.Format = "N3"
        Next
        WrkGrd.CurrentCell = Nothing
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub

End Class
