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

    ''' <summary>
    ''' Loads the alignment, its station range and its related figures, all checked.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        FigDic.Clear()
        FigLst.Items.Clear()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            If AliInf.ValAli Then
                For Each FigPar As KeyValuePair(Of String, ObjectId) In Alignments.RelatedFigures(AliInf.HorOid)
                    FigDic.Add(FigPar.Key, FigPar.Value)
                    FigLst.Items.Add(FigPar.Key, True)
                Next
            End If
        End Using
        BegSta.Text = AliInf.BegSta.ToString("0.00")
        EndSta.Text = AliInf.EndSta.ToString("0.00")
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        FormHide(ActEdt, Me, False)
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
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Where the line crosses the vertex path in plan, each once, with the elevation of the path:
    ''' crossings inside a segment and vertices lying on the line.
    ''' </summary>
    Private Function Crossings(LinLst As List(Of Point3d), VtxLst As List(Of Point3d)) As List(Of Point3d)
        Dim HitLst As New List(Of Point3d)
        For VtxIdx As Integer = 0 To VtxLst.Count - 1
            Dim NewLst As New List(Of Point3d)
            If SupExtPoint3d.IsOnLine(LinLst, VtxLst(VtxIdx)) Then NewLst.Add(VtxLst(VtxIdx))
            If VtxIdx < VtxLst.Count - 1 Then NewLst.AddRange(SupExtPoint3d.PntIntersects(LinLst, VtxLst(VtxIdx), VtxLst(VtxIdx + 1), New List(Of Integer)({1, 3, 4})))
            For Each HitPnt As Point3d In NewLst
                If Not HitLst.Exists(Function(OldPnt) SupExtPoint3d.FuzzEquals(OldPnt, HitPnt, False)) Then HitLst.Add(HitPnt)
            Next
        Next
        Return HitLst
    End Function

    ''' <summary>
    ''' Adds picked lines, arcs and polylines to the figures, checked, under their figure names.
    ''' </summary>
    Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
        FormHide(ActEdt, Me, False)
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE,POLYLINE"))
        EchoString(ActEdt, "DS> Select Figures ...", True)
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
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StaInt", StaInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsMax", OfsMax.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        StaInt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaInt", "25.00"))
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
    ''' Fills the table: a Station column, then an Offset and an Elev column per checked figure.
    ''' Offsets are negative left of the alignment; of several crossings the one nearest the
    ''' alignment is taken, and a figure not crossing within the search width leaves its cells blank.
    ''' </summary>
    Private Sub TbrCal_Click(sender As Object, e As EventArgs) Handles TbrCal.Click
        Dim IntVal As Double = GenStrings.ToDouble(StaInt.Text)
        Dim WidVal As Double = GenStrings.ToDouble(OfsMax.Text)
        If Not AliInf.ValAli Then
            MsgBox("No Alignment Selected", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        ElseIf FigLst.CheckedItems.Count = 0 Then
            MsgBox("No Figures Selected", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        ElseIf IntVal <= 0 OrElse WidVal <= 0 Then
            MsgBox("Interval and Search Width Must Be Positive", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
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
            ' Stations outside the alignment are clipped to its ends.
            Dim BegVal As Double = Math.Max(AliInf.BegSta, GenStrings.ToDouble(BegSta.Text))
            Dim EndVal As Double = Math.Min(AliInf.EndSta, GenStrings.ToDouble(EndSta.Text))
            Dim StaLst As New List(Of Double)
            Dim CurSta As Double = BegVal
            While CurSta < EndVal - 0.000001
                StaLst.Add(CurSta)
                CurSta += IntVal
            End While
            StaLst.Add(EndVal)
            For Each StaVal As Double In StaLst
                Dim LftNor As Double, LftEas As Double, RgtNor As Double, RgtEas As Double
                Alignments.PointLocation(AliInf.HorOid, StaVal, -WidVal, LftNor, LftEas)
                Alignments.PointLocation(AliInf.HorOid, StaVal, WidVal, RgtNor, RgtEas)
                Dim LftPnt As New Point3d(LftEas, LftNor, 0)
                Dim NrmLst As New List(Of Point3d)({LftPnt, New Point3d(RgtEas, RgtNor, 0)})
                Dim SmpRow As DataRow = SmpTbl.Rows.Add()
                SmpRow(0) = StaVal
                For FigIdx As Integer = 0 To FigPts.Count - 1
                    Dim BstOfs As Double = Double.MaxValue
                    Dim BstElv As Double = 0.0
                    For Each HitPnt As Point3d In Crossings(NrmLst, FigPts(FigIdx))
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
