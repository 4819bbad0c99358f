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
        If AliSample.InpValid(Me, "Edges", AliInf, EdgLst, IntVal, WidVal) Then
            Dim LabCnt As Integer = 0
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' Each edge as its detailed vertex list, arcs included.
                Dim EdgPts As New List(Of List(Of Point3d))
                For Each EdgNam As String In EdgLst.CheckedItems
                    Dim EdgEnt As Entity = EdgDic(EdgNam).GetObject(OpenMode.ForRead)
                    EdgPts.Add(SupExtEntity.Points(EdgEnt, -1.0))
                Next
                Dim LabOids As New List(Of ObjectId)
                For Each NrmLst As List(Of Point3d) In AliSample.StaNormals(AliInf, BegSta.Text, EndSta.Text, IntVal, WidVal).Values
                    For Each VtxLst As List(Of Point3d) In EdgPts
                        For Each HitPnt As Point3d In SecSampleObjects.Crossings(NrmLst, VtxLst)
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

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        AliInf = AliSample.AliLoad(AliLst.Text, EdgDic, EdgLst, BegSta, EndSta)
    End Sub

    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        AliSample.AliPick(Me, AliLst)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    Private Sub EdgSel_Click(sender As Object, e As EventArgs) Handles EdgSel.Click
        AliSample.FigPick(Me, "Edges", AliInf, EdgDic, EdgLst)
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "StaInt", StaInt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OfsMax", OfsMax.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        AliSample.FormPrep(Me, ObjKey, "50.00", StaInt, OfsMax, AliLst)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
