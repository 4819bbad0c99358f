' Draws an alternate-system grid inside a rectangular window of the drawing. Accept_Click traces
' the window's outline into the alternate system to find which grid values fall inside it. Each
' constant-value line is then sampled across that range and transformed back. ClipRuns and
' ClipSegment cut the line to the window, and AddLabel places labels at the cut ends. Settings go
' to the registry under ObjKey when the dialog closes and are read back with defaults in
' MainForm_Load, and everything drawn in one run is committed in one transaction.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

''' <summary>
''' This dialog draws the grid of an alternate coordinate system over a window of the drawing: the
''' lines of constant alternate X and Y (curved where the systems differ), or tic marks at their
''' crossings, labelled with their alternate values on the chosen sides of the window.
''' </summary>
Public Class PrjAltGrid

    Private ObjKey As String = "PrjAltGrd"
    ''' <summary>
    ''' The settings shown in the property grid: label sides, tics, sizes, colour and layer.
    ''' </summary>
    Private AltSet As New AltSetClass
    ''' <summary>
    ''' Each grid line is traced through this many segments, so it follows a curved projection.
    ''' </summary>
    Private Const SmpCnt As Integer = 64

    ''' <summary>
    ''' The part of segment PntBeg-PntEnd inside the plan box, as the parameters BegPar to EndPar
    ''' (0 at PntBeg, 1 at PntEnd). False when the segment misses the box.
    ''' </summary>
    Private Function ClipSegment(ByVal PntBeg As Point3d, ByVal PntEnd As Point3d, ByVal BoxExt As Extents3d,
                                 ByRef BegPar As Double, ByRef EndPar As Double) As Boolean

        Dim DelX As Double = PntEnd.X - PntBeg.X
        Dim DelY As Double = PntEnd.Y - PntBeg.Y
        ' Each side of the box gives a pair (p, q): the segment stays inside that side where p*t
        ' <= q. For (-5,5) to (15,5) in a 0..10 box, p = {-20,20,0,0} and q = {-5,15,5,5}.
        Dim PrpLst() As Double = {-DelX, DelX, -DelY, DelY}
        Dim QtyLst() As Double = {PntBeg.X - BoxExt.MinPoint.X, BoxExt.MaxPoint.X - PntBeg.X, PntBeg.Y - BoxExt.MinPoint.Y, BoxExt.MaxPoint.Y - PntBeg.Y}

        BegPar = 0.0 : EndPar = 1.0
        For SidIdx As Integer = 0 To 3
            If PrpLst(SidIdx) = 0 Then
                ' Parallel to this side: outside it means outside the box.
                If QtyLst(SidIdx) < 0 Then Return False
            Else
                ' RatVal is where the segment crosses this side. A negative p marks an entry,
                ' which can raise BegPar; a positive p marks an exit, which can lower EndPar. In
                ' the example, side 0 gives 0.25 and side 1 gives 0.75, so the kept part runs from
                ' (0,5) to (10,5).
                Dim RatVal As Double = QtyLst(SidIdx) / PrpLst(SidIdx)
                If PrpLst(SidIdx) < 0 Then
                    If RatVal > EndPar Then Return False
                    If RatVal > BegPar Then BegPar = RatVal
                Else
                    If RatVal < BegPar Then Return False
                    If RatVal < EndPar Then EndPar = RatVal
                End If
            End If
        Next

        ' A strict test, so a segment that only touches a corner, with zero length inside the box,
        ' is rejected.
        Return EndPar > BegPar

    End Function

    ''' <summary>
    ''' The runs of a traced line that lie inside the plan box, each cut exactly at the box's sides.
    ''' </summary>
    Private Function ClipRuns(ByVal PntLst As List(Of Point3d), ByVal BoxExt As Extents3d) As List(Of List(Of Point3d))

        Dim RunLst As New List(Of List(Of Point3d))
        Dim CurRun As List(Of Point3d) = Nothing

        ' Walks consecutive point pairs. With fewer than two points the loop never runs and no
        ' runs are returned.
        For PntIdx As Integer = 0 To PntLst.Count - 2
            Dim BegPar As Double, EndPar As Double
            Dim PntBeg As Point3d = PntLst(PntIdx), PntEnd As Point3d = PntLst(PntIdx + 1)
            If ClipSegment(PntBeg, PntEnd, BoxExt, BegPar, EndPar) Then
                ' A segment entering the box starts a new run.
                If CurRun Is Nothing OrElse BegPar > 0 Then
                    CurRun = New List(Of Point3d)
                    RunLst.Add(CurRun)
                    ' A new run begins at the clipped entry point, so every run holds at least two
                    ' points.
                    CurRun.Add(PntBeg + (PntEnd - PntBeg) * BegPar)
                End If
                ' Only the clipped end is added. A segment continuing a run starts at BegPar 0,
                ' which is the point the previous segment already added.
                CurRun.Add(PntBeg + (PntEnd - PntBeg) * EndPar)
                ' A segment leaving the box ends the run.
                If EndPar < 1 Then CurRun = Nothing
            Else
                ' A segment wholly outside breaks the run, so the line's next entry into the box
                ' starts a separate run.
                CurRun = Nothing
            End If
        Next

        Return RunLst

    End Function

    ''' <summary>
    ''' The label of an alternate value: a fixed number of decimals in a projected system, and
    ''' formatted longitude or latitude in a geographic one.
    ''' </summary>
    Private Function LabelText(ByVal AltVal As Double, ByVal IsEast As Boolean, ByVal IsPrj As Boolean) As String

        Dim NumDec As Integer = CInt(DecFld.Value)
        ' In a projected system the value is fixed-point, for example 1234.5 with 2 decimals gives
        ' "1234.50".
        If IsPrj Then Return AltVal.ToString("F" & NumDec.ToString)
        If IsEast Then Return GenFormat.FmtLongitude(AltVal, NumDec)
        Return GenFormat.FmtLatitude(AltVal, NumDec)

    End Function

    ''' <summary>
    ''' Adds one label at the end of a run, moved half a text height further along the run so it
    ''' stands just outside the window, and attached on the side facing the window.
    ''' </summary>
    Private Sub AddLabel(ByVal BtrMod As BlockTableRecord, ByVal LabTrn As Transaction, ByVal LayOid As ObjectId,
                         ByVal PntEnd As Point3d, ByVal PntPre As Point3d, ByVal LabTxt As String, ByVal LabSid As String)

        ' PntPre is the run point next to the end, so this direction points outward through the
        ' window's side.
        Dim DirVec As Vector3d = PntEnd - PntPre
        ' A zero vector is left as it is, so the label then sits at the end point itself.
        If DirVec.Length > 0 Then DirVec = DirVec.GetNormal

        Using NewTxt As New MText
            NewTxt.SetDatabaseDefaults()
            NewTxt.LayerId = LayOid
            NewTxt.ColorIndex = AltSet.DrwCol
            NewTxt.TextHeight = AltSet.TxtSiz
            NewTxt.Contents = LabTxt
            NewTxt.Location = PntEnd + DirVec * (AltSet.TxtSiz * 0.5)
            Select Case LabSid
                Case "Bottom"
                    ' When rotated a quarter turn, bottom text reads upward and ends at the
                    ' location, hanging below the window. Unrotated, it is centred under the
                    ' location.
                    NewTxt.Attachment = IIf(AltSet.CrdRot, AttachmentPoint.MiddleRight, AttachmentPoint.TopCenter)
                    If AltSet.CrdRot Then NewTxt.Rotation = Math.PI / 2
                Case "Top"
                    ' Top text mirrors the bottom case: rotated it starts at the location and runs
                    ' upward, and unrotated it sits centred above it.
                    NewTxt.Attachment = IIf(AltSet.CrdRot, AttachmentPoint.MiddleLeft, AttachmentPoint.BottomCenter)
                    If AltSet.CrdRot Then NewTxt.Rotation = Math.PI / 2
                Case "Left"
                    NewTxt.Attachment = AttachmentPoint.MiddleRight
                Case "Right"
                    NewTxt.Attachment = AttachmentPoint.MiddleLeft
            End Select
            BtrMod.AppendEntity(NewTxt)
            LabTrn.AddNewlyCreatedDBObject(NewTxt, True)
        End Using

    End Sub

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        ' Grid values are computed in the alternate system, and every drawn point is transformed
        ' between it and this drawing system.
        Dim DwgCod As String = Project.DwgCodeGet
        Dim AltSys As String = SysNam.Text

        If Not Project.SystemDetails(AltSys).ValRes Then
            MsgBox("Invalid Alternate System", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If LowEas.Text.Length = 0 Or HghEas.Text.Length = 0 Or LowNor.Text.Length = 0 Or HghNor.Text.Length = 0 Then
            MsgBox("No Grid Window Designated", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' Negative intervals are taken as positive, and a zero interval is refused because it
        ' would give unbounded line counts.
        Dim XInt As Double = Math.Abs(ToDouble(HorInt.Text))
        Dim YInt As Double = Math.Abs(ToDouble(VerInt.Text))
        If XInt = 0 Or YInt = 0 Then
            MsgBox("Grid Interval Must Not Be Zero", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Dim WinExt As New Extents3d
        WinExt.AddPoint(New Point3d(ToDouble(LowEas.Text), ToDouble(LowNor.Text), 0))
        WinExt.AddPoint(New Point3d(ToDouble(HghEas.Text), ToDouble(HghNor.Text), 0))

        ' The window's outline, traced in the alternate system, bounds the grid values to draw.
        Dim BrdLst As New List(Of Point3d)
        ' The first corner is repeated so that CrnIdx + 1 stays valid for all four sides.
        Dim CrnLst As New List(Of Point3d) From {WinExt.MinPoint, New Point3d(WinExt.MaxPoint.X, WinExt.MinPoint.Y, 0), WinExt.MaxPoint, New Point3d(WinExt.MinPoint.X, WinExt.MaxPoint.Y, 0), WinExt.MinPoint}
        For CrnIdx As Integer = 0 To 3
            For SmpIdx As Integer = 0 To SmpCnt - 1
                ' Each side gets 64 samples, excluding its own far corner, which is the next
                ' side's start: 256 points in all. Sampling the sides catches a window edge that
                ' bows in the alternate system.
                BrdLst.Add(CrnLst(CrnIdx) + (CrnLst(CrnIdx + 1) - CrnLst(CrnIdx)) * (SmpIdx / SmpCnt))
            Next
        Next
        Dim AltExt As Extents3d = SupExtPoint3d.Extents(Project.TransformPoints(DwgCod, AltSys, BrdLst))

        Dim XBeg As Double = GenDouble.RoundBy(AltExt.MinPoint.X, XInt)
        Dim YBeg As Double = GenDouble.RoundBy(AltExt.MinPoint.Y, YInt)
        ' Counts the grid values from XBeg up to the alternate maximum. For XBeg 1000, a maximum
        ' of 4500 and an interval of 1000: floor(3.5) + 1 = 4 lines, at 1000, 2000, 3000 and 4000.
        Dim XCnt As Integer = CInt(Math.Floor((AltExt.MaxPoint.X - XBeg) / XInt)) + 1
        Dim YCnt As Integer = CInt(Math.Floor((AltExt.MaxPoint.Y - YBeg) / YInt)) + 1
        ' Caps each direction at 1000 lines, which also bounds the tic crossings at a million.
        If XCnt > 1000 Or YCnt > 1000 Then
            MsgBox("Grid Interval Too Small For the Window", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Dim IsPrj As Boolean = Project.IsProjected(AltSys)
        Dim LinCnt As Integer = 0

        ' All checks that can exit have run before this transaction opens, and its entities are
        ' committed together at the end.
        Using GrdTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

            Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim LayOid As ObjectId = LayerAdd(ActDbs, AltSet.LayNam)

            ' Lines of constant alternate X run south to north, lines of constant Y west to east.
            For LinDir As Integer = 0 To 1
                ' LinDir 0 draws lines of constant alternate X, and 1 draws lines of constant Y.
                Dim LinQty As Integer = IIf(LinDir = 0, XCnt, YCnt)
                For LinIdx As Integer = 0 To LinQty - 1

                    Dim AltVal As Double
                    Dim AltLst As New List(Of Point3d)
                    ' Each line gets SmpCnt + 1 points spanning the whole alternate range of the
                    ' other axis. It may therefore reach beyond the window and is cut back by
                    ' ClipRuns.
                    For SmpIdx As Integer = 0 To SmpCnt
                        If LinDir = 0 Then
                            AltVal = XBeg + LinIdx * XInt
                            AltLst.Add(New Point3d(AltVal, AltExt.MinPoint.Y + (AltExt.MaxPoint.Y - AltExt.MinPoint.Y) * SmpIdx / SmpCnt, 0))
                        Else
                            AltVal = YBeg + LinIdx * YInt
                            AltLst.Add(New Point3d(AltExt.MinPoint.X + (AltExt.MaxPoint.X - AltExt.MinPoint.X) * SmpIdx / SmpCnt, AltVal, 0))
                        End If
                    Next

                    Dim DwgLst As List(Of Point3d) = Project.TransformPoints(AltSys, DwgCod, AltLst)
                    ' A line can leave and re-enter the window, which gives several runs, each
                    ' drawn and labelled on its own.
                    For Each RunLst As List(Of Point3d) In ClipRuns(DwgLst, WinExt)

                        ' In tic mode no polylines are drawn, but the runs are still used to place
                        ' labels at the window's sides.
                        If Not AltSet.DrwTic Then
                            Using NewPly As New Polyline
                                NewPly.SetDatabaseDefaults()
                                NewPly.LayerId = LayOid
                                NewPly.ColorIndex = AltSet.DrwCol
                                For Each RunPnt As Point3d In RunLst
                                    ' Vertices are 2D with zero bulge and width, so the run is
                                    ' drawn as straight segments between the samples.
                                    NewPly.AddVertexAt(NewPly.NumberOfVertices, SupExtPoint3d.To2D(RunPnt), 0, 0, 0)
                                Next
                                BtrMod.AppendEntity(NewPly)
                                GrdTrn.AddNewlyCreatedDBObject(NewPly, True)
                            End Using
                            ' LinCnt counts drawn runs, not grid values, so a line split by the
                            ' window counts more than once.
                            LinCnt += 1
                        End If

                        ' Labels go at the run's ends: X values along the bottom and top, Y values
                        ' along the left and right.
                        Dim RunBeg As Point3d = RunLst(0), RunEnd As Point3d = RunLst(RunLst.Count - 1)
                        ' Index 1 and Count - 2 exist because a run always has at least two
                        ' points.
                        Dim PreBeg As Point3d = RunLst(1), PreEnd As Point3d = RunLst(RunLst.Count - 2)
                        Dim LabTxt As String = LabelText(AltVal, LinDir = 0, IsPrj)
                        If LinDir = 0 Then
                            ' The lower end of a constant-X run gets the bottom label, whichever
                            ' way the run was traced.
                            Dim BegLow As Boolean = RunBeg.Y <= RunEnd.Y
                            If AltSet.CrdBot Then AddLabel(BtrMod, GrdTrn, LayOid, IIf(BegLow, RunBeg, RunEnd), IIf(BegLow, PreBeg, PreEnd), LabTxt, "Bottom")
                            If AltSet.CrdTop Then AddLabel(BtrMod, GrdTrn, LayOid, IIf(BegLow, RunEnd, RunBeg), IIf(BegLow, PreEnd, PreBeg), LabTxt, "Top")
                        Else
                            ' Likewise the left end of a constant-Y run gets the left label.
                            Dim BegLft As Boolean = RunBeg.X <= RunEnd.X
                            If AltSet.CrdLft Then AddLabel(BtrMod, GrdTrn, LayOid, IIf(BegLft, RunBeg, RunEnd), IIf(BegLft, PreBeg, PreEnd), LabTxt, "Left")
                            If AltSet.CrdRgt Then AddLabel(BtrMod, GrdTrn, LayOid, IIf(BegLft, RunEnd, RunBeg), IIf(BegLft, PreEnd, PreBeg), LabTxt, "Right")
                        End If

                    Next

                Next
            Next

            ' Tic marks are small crosses at the crossings of the grid lines inside the window.
            If AltSet.DrwTic Then
                ' Every grid crossing is built, XCnt times YCnt, and is then filtered to the
                ' window after transforming.
                Dim AltLst As New List(Of Point3d)
                For XIdx As Integer = 0 To XCnt - 1
                    For YIdx As Integer = 0 To YCnt - 1
                        AltLst.Add(New Point3d(XBeg + XIdx * XInt, YBeg + YIdx * YInt, 0))
                    Next
                Next
                Dim TicHlf As Double = AltSet.TicSiz * 0.5
                For Each TicPnt As Point3d In Project.TransformPoints(AltSys, DwgCod, AltLst)
                    If SupExtExtents3d.Encloses(WinExt, TicPnt, True) Then
                        ' The two half-vectors make the horizontal and vertical arms of the cross,
                        ' each TicSiz long in total.
                        For Each TicVec As Vector3d In New Vector3d() {New Vector3d(TicHlf, 0, 0), New Vector3d(0, TicHlf, 0)}
                            ' The cross is flattened to Z 0, matching the polylines.
                            Using NewLin As New Line(New Point3d(TicPnt.X, TicPnt.Y, 0) - TicVec, New Point3d(TicPnt.X, TicPnt.Y, 0) + TicVec)
                                NewLin.SetDatabaseDefaults()
                                NewLin.LayerId = LayOid
                                NewLin.ColorIndex = AltSet.DrwCol
                                BtrMod.AppendEntity(NewLin)
                                GrdTrn.AddNewlyCreatedDBObject(NewLin, True)
                            End Using
                        Next
                        ' In tic mode LinCnt counts crosses.
                        LinCnt += 1
                    End If
                Next
            End If

            ' The layer is locked last, so the grid just drawn is protected from edits.
            If AltSet.LayLok Then
                ' Locking inside the same transaction happens after the entities are added, so it
                ' does not block this run's drawing.
                Dim LayRec As LayerTableRecord = LayOid.GetObject(OpenMode.ForWrite)
                LayRec.IsLocked = True
            End If

            GrdTrn.Commit()

        End Using

        EchoString(ActEdt, "DS> Alternate Grid (" & AltSys & ") ... (" & LinCnt.ToString & ") " & IIf(AltSet.DrwTic, "Tics", "Lines"), True)
        ' Closing raises FormClosing, which saves the current settings.
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Close()

    End Sub

    Private Sub CrdPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CrdPik.Click

        FormHide(ActEdt, Me, False)

        Dim LowRes As PromptPointResult = ActEdt.GetPoint(New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:"))
        If LowRes.Status = PromptStatus.OK Then
            Dim CrnOpt As New PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", LowRes.Value)
            Dim UprRes As PromptPointResult = ActEdt.GetCorner(CrnOpt)
            If UprRes.Status = PromptStatus.OK Then
                ' Min and Max sort the two picks, so the low fields hold the lower values
                ' whichever corner was picked first.
                LowEas.Text = Math.Min(LowRes.Value.X, UprRes.Value.X).ToString("0.00")
                LowNor.Text = Math.Min(LowRes.Value.Y, UprRes.Value.Y).ToString("0.00")
                HghEas.Text = Math.Max(LowRes.Value.X, UprRes.Value.X).ToString("0.00")
                HghNor.Text = Math.Max(LowRes.Value.Y, UprRes.Value.Y).ToString("0.00")
            End If
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' These keys match the ones read in MainForm_Load, so the next opening restores this
        ' state.
        RegPutValue("MapWorks", ObjKey, "AltSys", SysNam.Text)
        RegPutValue("MapWorks", ObjKey, "HorInt", HorInt.Text)
        RegPutValue("MapWorks", ObjKey, "VerInt", VerInt.Text)
        RegPutValue("MapWorks", ObjKey, "NumDec", DecFld.Value)
        RegPutValue("MapWorks", ObjKey, "CrdLft", AltSet.CrdLft)
        RegPutValue("MapWorks", ObjKey, "CrdRgt", AltSet.CrdRgt)
        RegPutValue("MapWorks", ObjKey, "CrdTop", AltSet.CrdTop)
        RegPutValue("MapWorks", ObjKey, "CrdBot", AltSet.CrdBot)
        RegPutValue("MapWorks", ObjKey, "CrdRot", AltSet.CrdRot)
        RegPutValue("MapWorks", ObjKey, "DrwCol", AltSet.DrwCol)
        RegPutValue("MapWorks", ObjKey, "DrwTic", AltSet.DrwTic)
        RegPutValue("MapWorks", ObjKey, "TicSiz", AltSet.TicSiz)
        RegPutValue("MapWorks", ObjKey, "TxtSiz", AltSet.TxtSiz)
        RegPutValue("MapWorks", ObjKey, "LayNam", AltSet.LayNam)
        RegPutValue("MapWorks", ObjKey, "LayLok", AltSet.LayLok)

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If

        ' The alternate system starts as the one set for alternate coordinates (PrjAltSys).
        SysNam.Text = RegGetValue("MapWorks", ObjKey, "AltSys", RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys))
        ' Fills the system description for the loaded system name.
        SysNam_Validated(Nothing, Nothing)

        ' Geographic systems step in degrees, projected ones in their units.
        Dim DefInt As String = IIf(Project.IsProjected(SysNam.Text), "1000.00", "0.0100")
        ' DefInt is used only when no interval has been saved.
        HorInt.Text = RegGetValue("MapWorks", ObjKey, "HorInt", DefInt)
        VerInt.Text = RegGetValue("MapWorks", ObjKey, "VerInt", DefInt)
        DecFld.Value = RegGetValue("MapWorks", ObjKey, "NumDec", AppSupport.AppAltDec)

        AltSet.CrdLft = RegGetValue("MapWorks", ObjKey, "CrdLft", True)
        AltSet.CrdRgt = RegGetValue("MapWorks", ObjKey, "CrdRgt", False)
        AltSet.CrdTop = RegGetValue("MapWorks", ObjKey, "CrdTop", False)
        AltSet.CrdBot = RegGetValue("MapWorks", ObjKey, "CrdBot", True)
        AltSet.CrdRot = RegGetValue("MapWorks", ObjKey, "CrdRot", False)
        ' 256 is the colour index ByLayer, so the grid takes the colour of its layer by default.
        AltSet.DrwCol = RegGetValue("MapWorks", ObjKey, "DrwCol", 256)
        AltSet.DrwTic = RegGetValue("MapWorks", ObjKey, "DrwTic", False)
        ' Sizes default from the drawing's text size, with tics twice as large as text.
        AltSet.TicSiz = RegGetValue("MapWorks", ObjKey, "TicSiz", ActDbs.Textsize * 2.0)
        AltSet.TxtSiz = RegGetValue("MapWorks", ObjKey, "TxtSiz", ActDbs.Textsize)
        AltSet.LayNam = RegGetValue("MapWorks", ObjKey, "LayNam", "ALT-GRID")
        AltSet.LayLok = RegGetValue("MapWorks", ObjKey, "LayLok", False)
        ' Binding AltSet lets the property grid edit the same object that Accept_Click reads.
        PrpGrd.SelectedObject = AltSet

        ' The window starts as the drawing's extents when the drawing has any.
        If ActDbs.Extmin.X <= ActDbs.Extmax.X AndAlso ActDbs.Extmin.Y <= ActDbs.Extmax.Y Then
            LowEas.Text = ActDbs.Extmin.X.ToString("0.00")
            LowNor.Text = ActDbs.Extmin.Y.ToString("0.00")
            HghEas.Text = ActDbs.Extmax.X.ToString("0.00")
            HghNor.Text = ActDbs.Extmax.Y.ToString("0.00")
        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub SysNam_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysNam.Validated

        ' The description is cleared first, so an empty or unknown system leaves it blank.
        SysDes.Text = ""
        If SysNam.Text.Length > 0 Then
            Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(SysNam.Text)
            If PrjDat.ValRes Then SysDes.Text = Project.DisplayDescription(PrjDat)
        End If

    End Sub

    Private Sub SysSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SysSel.Click

        Dim SysCod As String = Project.SelectSystem(SysNam.Text)
        ' The name is changed only when SelectSystem returns a valid code, so cancelling the
        ' selector keeps the current system.
        If GenStrings.IsValid(SysCod) Then
            SysNam.Text = SysCod
            SysNam_Validated(Nothing, Nothing)
        End If

    End Sub

End Class
