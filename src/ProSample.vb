' Samples elevations from the checked surfaces along a picked polyline or a two-point line, then
' builds a profile grid with one profile per surface and inserts it as a block. PikObj_Click or
' PikPts_Click gather the path vertices and pass them to PolyPathSample. PolyPathSample fills
' WrkCol and DrwLst and the station and elevation ranges, and those ranges set the grid extents
' through the two Validated handlers. PolyPathSample disables Accept and turns it back on only
' when at least one sample was found. Settings are read from the registry on load and written back
' on close.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class ProSample
    Private OrgOfs As Double = 0
    ''' <summary>
    ''' Station and elevation extremes over every sample of every checked surface; PolyPathSample
    ''' resets them to opposite extreme values so the first sample sets both ends.
    ''' </summary>
    Private MinSta As Double
    Private MaxSta As Double
    Private MinElv As Double
    Private MaxElv As Double
    ''' <summary>
    ''' Pairs a sampled 3D point with the name of the surface it came from, which Accept_Click also
    ''' uses as the point's layer name.
    ''' </summary>
    Private Structure ProPntType
        Dim LayNam As String
        Dim PntLoc As Point3d
    End Structure
    Private DrwLst As New List(Of ProPntType)
    ''' <summary>
    ''' One profile per checked surface; each vertex has X as the distance along the path and Y as
    ''' the sampled elevation.
    ''' </summary>
    Private WrkCol As New List(Of List(Of Point2d))
    ''' <summary>
    ''' Registry section for this tool's own settings and key passed to ShowHelp; the grid and text
    ''' settings use the shared "SecGenSet" section instead.
    ''' </summary>
    Private ObjKey As String = "ProSmpSur"

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim BlkTblRcd As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            ' Each sample becomes a DBPoint on a layer named after its surface, so points from
            ' different surfaces stay apart.
            If DrwPts.Checked = True Then
                For Each PntRec As ProPntType In DrwLst
                    Dim DrwPnt As New DBPoint
                    DrwPnt.SetDatabaseDefaults()
                    DrwPnt.Position = PntRec.PntLoc
                    DrwPnt.LayerId = LayerAdd(ActDbs, PntRec.LayNam, -1)
                    BlkTblRcd.AppendEntity(DrwPnt)
                    ActTrn.AddNewlyCreatedDBObject(DrwPnt, True)
                Next
            End If

            BlockAudit(ActDbs)

            Dim StrNam As String = ProNam.Text
            Dim Loc1 As Point3d = New Point3d(ToDouble(GrdLft.Text), ToDouble(GrdBot.Text), 0.0)
            Dim Loc2 As Point3d = New Point3d(ToDouble(GrdRgt.Text), ToDouble(GrdTop.Text), 0.0)
            ' Only the count of this list is used, to wrap the profile index.
            Dim GrdCol As New List(Of Long) From {7, 1, 5, 6, 3}
            DrawInit(StrNam, ToDouble(VerScl.Text))
            DrawSetParms(GrdLay.Text, TxtLay.Text, ToDouble(TxtHgt.Text))
            DrawGrid(StrNam, Loc1, Loc2, New Point3d(ToDouble(HorInt.Text), ToDouble(VerInt.Text), 0))
            ' The index passed to DrawView rises by one per profile and goes back to 0 once it
            ' reaches GrdCol.Count, giving 0,1,2,3,4,5,0 for seven profiles.
            Dim Indx As Byte = 0
            For Each SrvPrf As List(Of Point2d) In WrkCol
                DrawView(StrNam, SrvPrf, Indx, ObjectId.Null, "Continuous")
                Indx = CByte(IIf(Indx < GrdCol.Count, Indx + 1, 0))
            Next

            ' The form is hidden and closed, and DoEvents lets the screen redraw, before the
            ' insertion point is asked for; the transaction stays open the whole time.
            Opacity = 0.0
            Call Close()

            DoEvents()

            Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
            Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpt)
            ' Commit runs whether or not a point was picked, so the DBPoints are kept even when
            ' insertion is cancelled.
            If PntRes.Status = PromptStatus.OK Then
                Dim BlkTbl As BlockTable = CType(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                Dim BlkRcd As BlockTableRecord = CType(BlkTbl.Item(StrNam).GetObject(OpenMode.ForRead, False), BlockTableRecord)

                ' The block looked up here is named by the profile name given to DrawInit and
                ' DrawGrid above.
                Using BlkRef As New BlockReference(PntRes.Value, BlkTbl.Item(StrNam))
                    BlkRef.SetDatabaseDefaults()
                    BlkRef.ScaleFactors = New Scale3d(1, 1, 1)
                    BlkTblRcd.AppendEntity(BlkRef)
                    ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
                End Using
            End If

            ActTrn.Commit()
        End Using
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Call Close()
    End Sub

    Private Sub HelpShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpShow.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub HorInt_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HorInt.Validated
        ' The left grid edge is always reset to 0, and the right edge comes from MaxSta rounded
        ' with the horizontal interval.
        GrdLft.Text = "0.00"
        GrdRgt.Text = RoundBy(MaxSta, 0.0 + GenStrings.ToInteger(HorInt.Text)).ToString("0.00")
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keys written here match the ones MainForm_Load reads, so values carry over between
        ' sessions.
        RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)
        RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)
        RegPutValue("MapWorks", ObjKey, "SmpDis", SmpDis.Text)
        RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) = True Then
            SetDark(Me, AppUseBlu)
        End If

        If Debugger.IsAttached = False Then Text = "MapWorks " & Text

        ' Each setting falls back to the given default when the registry has no value.
        HorInt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0"))
        VerInt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0"))
        VerScl.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0"))
        GrdLay.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0"))
        TxtLay.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0"))
        TxtHgt.Text = CStr(RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5"))
        SmpDis.Text = CStr(RegGetValue("MapWorks", ObjKey, "SmpDis", "10.0"))
        DrwPts.Checked = CBool(RegGetValue("MapWorks", ObjKey, "DrwPts", False))

        Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The default profile name becomes the block name in Accept_Click.
            ProNam.Text = DateTimeKey(Nothing)
            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            ' Only the grid layer box gets the drawing's layer list.
            GrdLay.Items.AddRange(LayLst.ToArray)
            SurLst.Items.AddRange(KeyArray(Surfaces.GetNameDict))
        End Using

        '  PREPARE ONLY IF LIST HAS ITEMS
        If SurLst.Items.Count > 0 Then
            ' A surface whose name matches the drawing's file name, ignoring case, is checked in
            ' advance; when only one surface exists it is always checked.
            Dim StrPth As String = System.IO.Path.GetFileNameWithoutExtension(DwgName(ActEdt))
            For Indx = 0 To SurLst.Items.Count - 1
                If SurLst.Items(Indx).ToString.ToUpper = StrPth.ToUpper Then
                    SurLst.SetItemChecked(Indx, True)
                End If
            Next
            If SurLst.Items.Count = 1 Then SurLst.SetItemChecked(0, True)
            SurLst.SelectedIndex = -1
        End If
    End Sub

    Private Sub PikObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PikObj.Click
        ' Sampling walks only the checked surfaces, so picking is refused when none are checked.
        If SurLst.CheckedItems.Count > 0 Then
            FormHide(ActEdt, Me, False)

            Dim PthOpt As New PromptEntityOptions(vbLf & "DS> Select Profile Path:")
            PthOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' Only Polyline entities are accepted as the profile path.
            PthOpt.AddAllowedClass(GetType(Polyline), True)

            Dim PthRes As PromptEntityResult = ActEdt.GetEntity(PthOpt)
            If PthRes.Status = PromptStatus.OK Then
                ' The transaction covers reading the path entity and the surface work inside
                ' PolyPathSample.
                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim PntLst As List(Of Point3d) = SupExtEntity.Points(CType(PthRes.ObjectId.GetObject(OpenMode.ForRead), Curve), -1.0)
                    PolyPathSample(PntLst)
                    ActTrn.Commit()
                End Using
            End If

            FormShow(ActEdt, Me, False)
        Else
            MsgBox("No Surfaces Selected", vbExclamation, Text)
        End If
    End Sub

    ''' <summary>
    ''' Builds a straight two-point path; the second prompt rubber-bands from the first point. No
    ''' surface check is made here, so with none checked PolyPathSample finds no samples and Accept
    ''' stays disabled.
    ''' </summary>
    Private Sub PikPts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PikPts.Click
        FormHide(ActEdt, Me, False)

        Dim PntOp1 As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim PntRs1 As PromptPointResult = ActEdt.GetPoint(PntOp1)
        If PntRs1.Status = PromptStatus.OK Then
            Dim PntOp2 As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
            PntOp2.UseBasePoint = True
            PntOp2.BasePoint = PntRs1.Value
            Dim PntRs2 As PromptPointResult = ActEdt.GetPoint(PntOp2)
            If PntRs2.Status = PromptStatus.OK Then
                Dim PntLst As New List(Of Point3d)
                PntLst.Add(PntRs1.Value)
                PntLst.Add(PntRs2.Value)
                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    PolyPathSample(PntLst)
                    ActTrn.Commit()
                End Using
            End If
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub SelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelAll.Click
        For Indx = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(Indx, True)
        Next
    End Sub

    Private Sub SelNon_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelNon.Click
        For Indx = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(Indx, False)
        Next
    End Sub

    ''' <summary>
    ''' The prompt rejects zero and negative input, but the value is shown with no decimals, so 12.6
    ''' becomes "13" and 0.4 becomes "0", which PolyPathSample then treats as no regular interval.
    ''' </summary>
    Private Sub SmpPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpPik.Click
        Dim DisOpt As New PromptDistanceOptions(vbCrLf & "DS> Sample Distance:")
        DisOpt.AllowZero = False
        DisOpt.AllowNegative = False

        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        If DisRes.Status = PromptStatus.OK Then
            SmpDis.Text = DisRes.Value.ToString("0")
        End If
    End Sub

    Private Sub VerInt_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerInt.Validated
        GrdTop.Text = RoundBy(ToDouble(ElvMax.Text), 0.0 + GenStrings.ToInteger(VerInt.Text)).ToString("0.00")
        GrdBot.Text = RoundBy(ToDouble(ElvMin.Text), 0.0 - GenStrings.ToInteger(VerInt.Text)).ToString("0.00")
    End Sub

    ''' <summary>
    ''' Results replace, not add to, those of any earlier pick.
    ''' </summary>
    Private Sub PolyPathSample(ByVal PntLst As List(Of Point3d))
        WrkCol.Clear()
        DrwLst.Clear()
        Accept.Enabled = False

        MinSta = Double.MaxValue
        MaxSta = Double.MinValue
        MinElv = Double.MaxValue
        MaxElv = Double.MinValue

        Dim AddDist As Double = ToDouble(SmpDis.Text)
        Dim SrvInt As New List(Of Double)
        ' The path is rebuilt as a 2D polyline, so the vertices' Z values are ignored and stations
        ' are measured in plan.
        Dim ResPoly As New Polyline(PntLst.Count)
        For Indx = 0 To PntLst.Count - 1
            ResPoly.AddVertexAt(Indx, SupExtPoint3d.To2D(PntLst(Indx)), 0, 0, 0)
        Next

        ' The stations are 0, every multiple of the sample distance up to the length, the end, and
        ' the station of each input vertex, sorted. Example: length 25, distance 10 and a vertex
        ' at 13.5 give 0, 10, 13.5, 20, 25. Duplicates are filtered by exact Double equality.
        SrvInt.Add(0.0#)
        If AddDist > 0 Then
            For Stat As Double = AddDist To ResPoly.Length Step AddDist
                SrvInt.Add(Stat)
            Next
        End If
        If SrvInt.Contains(ResPoly.Length) = False Then SrvInt.Add(ResPoly.Length)

        For Each PrfPnt As Point3d In PntLst
            ' Points are flattened to match the plane of the 2D polyline before their distance
            ' along it is measured.
            Dim PrmStn As Double = ResPoly.GetDistAtPoint(SupExtPoint3d.Flattened(PrfPnt))
            If SrvInt.Contains(PrmStn) = False Then
                SrvInt.Add(PrmStn)
            End If
        Next
        SrvInt.Sort()

        Dim DrwSht As New List(Of Point3d)
        ' ProPntType is a structure, so each Add stores a copy and reusing DrwInt does not change
        ' earlier entries.
        Dim DrwInt As New ProPntType

        For Each SrvNam As String In SurLst.CheckedItems
            Dim BgnTim As Date = Now

            ' Each surface is activated before it is sampled and deactivated after.
            Surfaces.Activate(SrvNam)
            Dim OnePrf As New List(Of Point2d)

            ProgressInit(ActEdt, SrvNam, SrvInt.Count)

            For Each SrvInc As Double In SrvInt
                Dim StaPnt As Point3d = ResPoly.GetPointAtDist(SrvInc)
                Dim StaElv As Double = Surfaces.ElevAtPoint(StaPnt, SrvNam)

                ' Stations where ElevAtPoint returns -32767.0 are skipped entirely: no profile
                ' vertex, no point, and no change to the ranges.
                If StaElv <> -32767.0 Then
                    SetElevAbsolute(StaPnt, StaElv)
                    MinSta = Math.Min(MinSta, SrvInc)
                    MaxSta = Math.Max(MaxSta, SrvInc)
                    MinElv = Math.Min(MinElv, StaElv)
                    MaxElv = Math.Max(MaxElv, StaElv)
                    ' The profile's Y value is read from StaPnt.Z after SetElevAbsolute has
                    ' applied the sampled elevation.
                    OnePrf.Add(New Point2d(SrvInc, StaPnt.Z))
                    DrwInt.LayNam = SrvNam
                    DrwInt.PntLoc = StaPnt
                    DrwLst.Add(DrwInt)
                End If

                ProgressBump(ActEdt)
            Next
            ProgressStop(ActEdt)

            EchoString(ActEdt, "DS> Surface [" & SrvNam & "] ... " & Now.Subtract(BgnTim).TotalSeconds.ToString("0.000 Seconds"), True)

            DoEvents()
            ' A profile list is added even when it is empty, so WrkCol keeps one entry per checked
            ' surface in checked order.
            WrkCol.Add(OnePrf)

            Call Surfaces.Deactivate()
        Next

        ' ElvMin and ElvMax must be filled before VerInt_Validated runs, because it reads their
        ' text to set the top and bottom of the grid.
        If DrwLst.Count > 0 Then
            ElvMin.Tag = MinElv
            ElvMin.Text = Format(ElvMin.Tag, "0.00")
            ElvMax.Tag = MaxElv
            ElvMax.Text = Format(ElvMax.Tag, "0.00")
            Call HorInt_Validated(Nothing, Nothing)
            Call VerInt_Validated(Nothing, Nothing)

            Accept.Enabled = True
        End If
    End Sub

End Class
