Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput

''' <summary>
''' Labels where the checked edges (the figures tagged to the alignment, or picked objects) cross
''' the alignment's normal at each station of the interval: a leader at each crossing with the
''' station and offset in the alignment leader format, tagged "SO1" so label updates keep it
''' current.
''' </summary>
Public Class AliLabEdges

    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Edge names, as listed, to their objects; the related figures of the alignment come first.
    ''' </summary>
    Private EdgDic As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
    Private ObjKey As String = "AliLabEdg"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim IntVal As Double = GenStrings.ToDouble(StaInt.Text)
        Dim WidVal As Double = GenStrings.ToDouble(OfsMax.Text)
        If Not AliInf.ValAli Then
            MsgBox("No Alignment Selected", MsgBoxStyle.Exclamation, Text)
        ElseIf EdgLst.CheckedItems.Count = 0 Then
            MsgBox("No Edges Selected", MsgBoxStyle.Exclamation, Text)
        ElseIf IntVal <= 0 OrElse WidVal <= 0 Then
            MsgBox("Interval and Search Width Must Be Positive", MsgBoxStyle.Exclamation, Text)
        Else
            Dim LabCnt As Integer = 0
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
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
                ' Each edge as its detailed vertex list, arcs included.
                Dim EdgPts As New List(Of List(Of Point3d))
                For Each EdgNam As String In EdgLst.CheckedItems
                    Dim EdgEnt As Entity = EdgDic(EdgNam).GetObject(OpenMode.ForRead)
                    EdgPts.Add(SupExtEntity.Points(EdgEnt, -1.0))
                Next
                Dim LabOids As New List(Of ObjectId)
                For Each StaVal As Double In StaLst
                    Dim LftNor As Double, LftEas As Double, RgtNor As Double, RgtEas As Double
                    Alignments.PointLocation(AliInf.HorOid, StaVal, -WidVal, LftNor, LftEas)
                    Alignments.PointLocation(AliInf.HorOid, StaVal, WidVal, RgtNor, RgtEas)
                    Dim NrmLst As New List(Of Point3d)({New Point3d(LftEas, LftNor, 0), New Point3d(RgtEas, RgtNor, 0)})
                    For Each VtxLst As List(Of Point3d) In EdgPts
                        For Each HitPnt As Point3d In Crossings(NrmLst, VtxLst)
                            Dim HitSta As Double, HitOfs As Double
                            If Alignments.StationOffset(AliInf.HorOid, HitPnt.Y, HitPnt.X, HitSta, HitOfs) Then
                                ' [ST,n] and [OF,n] in the leader format become the station (0+00
                                ' notation) and the offset with n decimals.
                                Dim LabTxt As String = MapDefault.AliLeaFmt
                                For DecCnt As Integer = 0 To 8
                                    LabTxt = LabTxt.Replace("[ST," & DecCnt.ToString & "]", HitSta.ToString("0+00." & StrDup(DecCnt, "0")))
                                    LabTxt = LabTxt.Replace("[OF," & DecCnt.ToString & "]", HitOfs.ToString("0." & StrDup(DecCnt, "0")))
                                Next
                                ' The landing sits three text heights out, up and to the left of
                                ' crossings left of the alignment and up and to the right otherwise.
                                Dim LabAzi As Double = CDbl(IIf(HitOfs < 0, 315.0, 45.0))
                                Dim LabPnt As Point3d = SupExtMath.PntPolar(HitPnt, LabAzi, ActDbs.Textsize * 3, Double.MinValue)
                                LabOids.Add(SupExtBlockRec.AddMleader(BlkRec, HitPnt, LabPnt, LabTxt))
                            End If
                        Next
                    Next
                Next
                If LabOids.Count > 0 Then
                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                    For Each LabOid As ObjectId In LabOids
                        Using ResBuf As New ResultBuffer
                            ResBuf.Add(New TypedValue(1001, "DSMW_UPDATE"))
                            ResBuf.Add(New TypedValue(1000, "SO1"))
                            ResBuf.Add(New TypedValue(1005, AliInf.HorOid.Handle))
                            Dim LabEnt As Entity = LabOid.GetObject(OpenMode.ForWrite)
                            LabEnt.XData = ResBuf
                        End Using
                    Next
                End If
                LabCnt = LabOids.Count
                Trans.Commit()
            End Using
            EchoString(ActEdt, "DS> Edge Labels Added: " & LabCnt.ToString, True)
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the alignment, its station range and its related figures, all checked.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        EdgDic.Clear()
        EdgLst.Items.Clear()
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            AliInf = Alignments.GetInfo(AliLst.Text)
            If AliInf.ValAli Then
                For Each EdgPar As KeyValuePair(Of String, ObjectId) In Alignments.RelatedFigures(AliInf.HorOid)
                    EdgDic.Add(EdgPar.Key, EdgPar.Value)
                    EdgLst.Items.Add(EdgPar.Key, True)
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
    ''' Adds picked lines, arcs and polylines to the edges, checked, under their figure names.
    ''' </summary>
    Private Sub EdgSel_Click(sender As Object, e As EventArgs) Handles EdgSel.Click
        FormHide(ActEdt, Me, False)
        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE,POLYLINE"))
        EchoString(ActEdt, "DS> Select Edges ...", True)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
        If SelRes.Status = PromptStatus.OK Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                    If Not SelOid.Equals(AliInf.HorOid) AndAlso Not EdgDic.ContainsValue(SelOid) Then
                        Dim EdgNam As String = GenFigures.GetNameDesc(SelOid.GetObject(OpenMode.ForRead)).Item1
                        If EdgDic.ContainsKey(EdgNam) Then EdgNam &= " (" & SelOid.Handle.ToString & ")"
                        EdgDic.Add(EdgNam, SelOid)
                        EdgLst.Items.Add(EdgNam, True)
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
        StaInt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "StaInt", "50.00"))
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

End Class
