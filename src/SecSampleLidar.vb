' Samples points from a LAS or LAZ lidar file along the cross-section sample lines of a chosen
' alignment and series, and draws them as 3D polylines or as points. Accept_Click first reduces
' each sample to a 2D segment between its first and third sample points and pads the combined
' extents by the offset tolerance. It then streams every lidar record and keeps, per section,
' those close to the segment whose class is listed. Per section and per class, the kept points are
' ordered by SortByOffset or SortByChain and split at gaps by BreakGapDist, with their ends
' optionally dropped onto ground points, before drawing. The form's settings are read from the
' registry on load and written back on closing.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports IntelliCAD.EditorInput

Imports Microsoft.VisualBasic.MsgBoxStyle

Imports LASzip.Net

Imports DotNetSupp
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

''' <summary>
''' Dialog class; Accept_Click does the whole sampling run inside one transaction, while the other
''' handlers only fill lists, pick entities or persist settings.
''' </summary>
Public Class SecSampleLidar
    '
    ' Offset Point Structure (Used for Ordering)
    '
    Structure OffsetPoint
        ''' <summary>
        ''' LAS classification code of the lidar point; it is compared as text with the
        ''' comma-separated entries typed in ClsStr.
        ''' </summary>
        Dim ClsVal As Integer
        ''' <summary>
        ''' Parameter of the point's projection onto the section segment. The fence check keeps only
        ''' values from 0 to 1, so it orders points from the first to the third sample point rather
        ''' than measuring a distance.
        ''' </summary>
        Dim OfsVal As Double
        ''' <summary>
        ''' Either the projection onto the section line carrying the lidar elevation, or the raw
        ''' lidar position, depending on SnpLin.
        ''' </summary>
        Dim PntLoc As Point3d
    End Structure
    '
    ' Module Level Variables
    '
    Dim AliDic As New Dictionary(Of String, ObjectId)

    ''' <summary>
    ''' Registry subkey under "MapWorks" for every persisted setting, also passed to ShowHelp as the
    ''' help topic.
    ''' </summary>
    Dim ObjKey As String = "SecSmpLid" '-- Registry Key
    '
    ' Constructor
    '
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    '
    ' OK Button
    '
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        '
        ' Check Lidar File
        '
        If FilNam.Text.Length > 0 Then
            '
            ' Check Alignment and Series Name
            '
            If GenStrings.IsValid(AliLst.Text) AndAlso GenStrings.IsValid(SerLst.Text) Then
                '
                ' Get Classes
                '
                Dim ClsLst As List(Of String) = New List(Of String)(ClsStr.Text.Split(","c))
                '
                ' Start Transaction
                '
                Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    '
                    ' Database ModelSpace
                    '
                    Dim MS As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite) '-- Database Model Space
                    '
                    ' Get Alignment Info
                    '
                    Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                    ' Runs only for an alignment with a valid horizontal ObjectId; otherwise
                    ' nothing is drawn, the empty transaction still commits and the form closes.
                    If AliInf.HorOid.IsValid Then
                        ' Class 2 points that pass the distance test of any section, whether or
                        ' not class 2 is in ClsLst; they supply end elevations for the drop-ends
                        ' option. A point near several sections is added once per section.
                        Dim AutGrdLst As List(Of Point3d) = New List(Of Point3d)
                        '
                        ' Get Sample Dictionary
                        '
                        Dim SmpDic As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(AliInf.HorOid, SerLst.Text, False)
                        '
                        ' Any Samples ?
                        '
                        If SmpDic.Count > 0 Then
                            ' Start time for the elapsed seconds echoed after the read loop.
                            Dim BmpTim As Date = Now
                            '
                            ' Declarations
                            '
                            Dim LidOfs As Double = GenStrings.ToDouble(OfsTol.Text)
                            '
                            ' Echo
                            '
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Qualifying Points ... ", False)
                            ' Lets the echoed prompt show before the long read loop blocks the UI.
                            GenSystem.DoEvents()
                            '
                            ' Result Extents
                            '
                            Dim ResExt As Extents3d = New Extents3d
                            '
                            ' Found Classes, Section Points & Offsets
                            '
                            Dim ClsFnd As List(Of Integer) = New List(Of Integer)
                            ' Keyed by sample ObjectId; each pair is the 2D segment from sample
                            ' point 0 to sample point 2 used for the distance test.
                            Dim SecPnt As Dictionary(Of ObjectId, SupExtPoint2d.Point2dPair) = New Dictionary(Of ObjectId, SupExtPoint2d.Point2dPair)
                            ' A section gets a key only when at least one point is accepted for
                            ' it, so sections with no hits are skipped entirely in the drawing
                            ' stage.
                            Dim OfsLst As Dictionary(Of ObjectId, List(Of OffsetPoint)) = New Dictionary(Of ObjectId, List(Of OffsetPoint))
                            '
                            ' Section Sample Loop (Construct Section Points & Compile Extents)
                            '
                            For Each SmpKvp As KeyValuePair(Of Double, ObjectId) In SmpDic
                                ' The list must hold at least three points, since index 2 is read
                                ' below. All of its points widen the extents, but only indexes 0
                                ' and 2 define the segment.
                                Dim SmpLst As List(Of Point3d) = ComSections.GetSamplePoints(SmpKvp.Value, False)
                                ' Elevations are dropped here, so the distance test is purely in
                                ' plan.
                                Dim SecPntPr As SupExtPoint2d.Point2dPair = New SupExtPoint2d.Point2dPair With {.Item1 = SupExtPoint3d.To2D(SmpLst(0)), .Item2 = SupExtPoint3d.To2D(SmpLst(2))}
                                ' Add throws if the same sample ObjectId appears twice in SmpDic.
                                SecPnt.Add(SmpKvp.Value, SecPntPr)
                                ' ResExt grows to cover every sample of every section. It is
                                ' padded by LidOfs afterwards, so points within tolerance of a
                                ' segment end near the box edge still pass the box test.
                                SupExtExtents3d.AddPoints(ResExt, SmpLst)
                            Next
                            '
                            ' Expand Extents
                            '
                            ResExt = SupExtExtents3d.ExpandBy(ResExt, LidOfs)
                            '
                            ' Draw Sample Lidar Points (Supplemented By Section End Boundary)
                            '
                            Dim LasFil As LASzip.Net.laszip = New LASzip.Net.laszip
                            ' Records are streamed one at a time. read_point advances the reader,
                            ' and get_coordinates writes the scaled and offset real-world X, Y and
                            ' Z into PntArr.
                            LasFil.open_reader(FilNam.Text, True)
                            '
                            ' Initialize Point Array
                            '
                            Dim PntArr(2) As Double
                            '
                            ' Determine Number Of Points
                            '
                            Dim NumPnt As UInteger = LasFil.header.number_of_point_records

                            ' LAS 1.4 files may store zero in the legacy count and keep the true
                            ' count in the extended field.
                            If NumPnt = 0 Then
                                ' NumPnt is a UInteger, so the extended count must fit in 32 bits
                                ' for the loop bound to be right.
                                NumPnt = LasFil.header.extended_number_of_point_records
                            End If
                            '
                            ' Look Through Points
                            '
                            For PntIdx As Integer = 0 To NumPnt - 1
                                '
                                ' Read Point
                                '
                                LasFil.read_point()
                                '
                                ' Extract Coordinates
                                '
                                LasFil.get_coordinates(PntArr)
                                '
                                ' Check Extents
                                '
                                If PntArr(0) >= ResExt.MinPoint.X Then
                                    ' With the X minimum test above, these four comparisons form a
                                    ' cheap 2D box test on X and Y only, with no elevation filter.
                                    ' Only points inside the box pay for a projection onto every
                                    ' section segment.
                                    If PntArr(0) <= ResExt.MaxPoint.X Then
                                        ' Minimum Y bound of the padded extents.
                                        If PntArr(1) >= ResExt.MinPoint.Y Then
                                            ' Maximum Y bound; a point passing this is inside the
                                            ' plan box.
                                            If PntArr(1) <= ResExt.MaxPoint.Y Then
                                                '
                                                ' Valid Bounding Teritory
                                                '
                                                For Each SecKvp As KeyValuePair(Of ObjectId, SupExtPoint2d.Point2dPair) In SecPnt
                                                    '
                                                    ' Build Section Geometry
                                                    '
                                                    Using SecLin As New LineSegment2d(SecKvp.Value.Item1, SecKvp.Value.Item2)
                                                        ' Lidar X and Y only; the projection and the
                                                        ' tolerance test ignore elevation.
                                                        Dim RefPnt As Point2d = New Point2d(PntArr(0), PntArr(1))
                                                        '
                                                        ' On-Section Line
                                                        '
                                                        Using RefPntOnCrv As PointOnCurve2d = SecLin.GetClosestPointTo(RefPnt)
                                                            '
                                                            ' Check Fence (Allow for skinny section ends)
                                                            '
                                                            If RefPntOnCrv.Parameter >= 0 AndAlso RefPntOnCrv.Parameter <= 1.0 Then
                                                                '
                                                                ' Check Distance
                                                                '
                                                                If RefPnt.GetDistanceTo(RefPntOnCrv.Point) <= LidOfs Then
                                                                    '
                                                                    ' Classes
                                                                    '
                                                                    If ClsLst.Contains(LasFil.point.classification.ToString) Then
                                                                        ' Reached only when the class text matches a ClsStr
                                                                        ' entry exactly. "2,6" splits into "2" and "6", but
                                                                        ' "2, 6" gives "2" and " 6", so class 6 would never
                                                                        ' match.
                                                                        Dim PntOfs As OffsetPoint = New OffsetPoint()
                                                                        '
                                                                        ' Class & Offset
                                                                        '
                                                                        PntOfs.ClsVal = LasFil.point.classification
                                                                        ' For a 60-unit segment, a point projecting 30 units
                                                                        ' from the first sample point gets 0.5, and
                                                                        ' SortByOffset orders points by this value.
                                                                        PntOfs.OfsVal = RefPntOnCrv.Parameter
                                                                        ' ClsFnd collects the classes seen across all
                                                                        ' sections; the drawing loop tries each of them for
                                                                        ' every section, even if that section has none.
                                                                        GenInteger.CheckAdd(ClsFnd, PntOfs.ClsVal)
                                                                        '
                                                                        ' Point Location
                                                                        '
                                                                        If SnpLin.Checked Then
                                                                            '
                                                                            ' Use Computed Section Intersection Point
                                                                            '
                                                                            PntOfs.PntLoc = New Point3d(RefPntOnCrv.Point.X, RefPntOnCrv.Point.Y, PntArr(2))
                                                                            '
                                                                            ' Use Lidar Point
                                                                            '
                                                                        Else
                                                                            ' The raw position keeps the point's sideways
                                                                            ' scatter about the section line, while the snapped
                                                                            ' branch puts every point on the line.
                                                                            PntOfs.PntLoc = New Point3d(PntArr(0), PntArr(1), PntArr(2))
                                                                        End If
                                                                        '
                                                                        ' Check Key
                                                                        '
                                                                        If Not OfsLst.ContainsKey(SecKvp.Key) Then
                                                                            ' First accepted point for this section creates its
                                                                            ' list.
                                                                            OfsLst.Add(SecKvp.Key, New List(Of OffsetPoint)({PntOfs}))
                                                                        Else
                                                                            ' Later points for the same section are appended in
                                                                            ' file order, which is why an ordering step follows.
                                                                            OfsLst(SecKvp.Key).Add(PntOfs)
                                                                        End If
                                                                    End If
                                                                    '
                                                                    ' Add Ground Point
                                                                    '
                                                                    If LasFil.point.classification = 2 Then AutGrdLst.Add(New Point3d(PntArr(0), PntArr(1), PntArr(2)))
                                                                End If
                                                            End If
                                                        End Using
                                                    End Using
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            ' Closed only after all NumPnt records have been read.
                            LasFil.close_reader()
                            ' Releases the reader before the drawing stage.
                            LasFil = Nothing
                            '
                            ' Echo
                            '
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Collecting Qualifying Points ... " & _
                                                                          Now.Subtract(BmpTim).TotalSeconds.ToString("0.00 Seconds"), True)
                            ' Flushes the timing echo to the command line.
                            GenSystem.DoEvents()
                            '
                            ' Section Specific
                            '
                            If OfsLst.Count > 0 Then
                                '
                                ' Set Bump Time
                                '
                                Dim SecTim As Date = Now
                                '
                                ' Echo Prompt
                                '
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing Resulting Geometry ... ", False)
                                ' Lets the drawing prompt appear before the drawing loop runs.
                                GenSystem.DoEvents()
                                '
                                ' Assign Layer
                                '
                                Dim SecLayId As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, DrwLay.Text, -1)
                                '
                                ' Loop Through Offsets
                                '
                                For Each OfsKvp As KeyValuePair(Of ObjectId, List(Of OffsetPoint)) In OfsLst
                                    '
                                    ' Loop Through Classes
                                    '
                                    For Each ClsVal As Integer In ClsFnd
                                        '
                                        ' Class Dependant OffReg
                                        '
                                        Dim ClsOfs As List(Of OffsetPoint) = New List(Of OffsetPoint)
                                        '
                                        ' Populate Class Dependant OffLst
                                        '
                                        For Each OfsVal As OffsetPoint In OfsKvp.Value
                                            ' Each class is filtered out separately, so a section
                                            ' holding classes 2 and 6 yields separate geometry for
                                            ' each class.
                                            If OfsVal.ClsVal = ClsVal Then ClsOfs.Add(OfsVal)
                                        Next
                                        '
                                        ' Ordered Points
                                        '
                                        Dim OrdLst As List(Of Point3d) = New List(Of Point3d)
                                        '
                                        ' Offset
                                        '
                                        If OrdOfs.Checked Then
                                            '
                                            ' Sort
                                            '
                                            ClsOfs.Sort(AddressOf SortByOffset)
                                            '
                                            ' Convert
                                            '
                                            For Each NuwVal As OffsetPoint In ClsOfs
                                                ' Points in ascending offset order, running from the
                                                ' first sample point towards the third.
                                                OrdLst.Add(NuwVal.PntLoc)
                                            Next
                                            '
                                            ' Chain
                                            '
                                        ElseIf OrdCha.Checked Then
                                            ' If neither OrdOfs nor OrdCha is checked, OrdLst
                                            ' stays empty. A list with fewer than two points is
                                            ' never drawn, so a class with a single point on a
                                            ' section is skipped.
                                            OrdLst = SortByChain(ClsOfs)
                                        End If
                                        '
                                        ' Create Geometry
                                        '
                                        If OrdLst.Count > 1 Then
                                            '
                                            ' Gap List
                                            '
                                            Dim GapLst As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))
                                            '
                                            ' Break Gaps
                                            '
                                            If BrkGap.Checked And GenStrings.IsValid(GapDis.Text) Then
                                                '
                                                ' Defaults
                                                '
                                                GapLst = BreakGapDist(OrdLst, GenStrings.ToDouble(GapDis.Text))
                                                '
                                                ' Drop Ends on Surface
                                                '
                                                If DrpEnd.Checked Then
                                                    '
                                                    ' New Gap List
                                                    '
                                                    Dim NuwGap As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))
                                                    '
                                                    ' Project Defaults to Auto Ground
                                                    '
                                                    For Each InrLst As List(Of Point3d) In GapLst
                                                        ' Elevation source for the new start vertex: a
                                                        ' ground point from AutGrdLst chosen relative to the
                                                        ' run's first point. AutGrdLst holds ground hits
                                                        ' from all sections.
                                                        Dim InrBeg As Point3d = SupExtPoint3d.ClosestTo(AutGrdLst, SupExtPoint3d.First(InrLst), 0)
                                                        ' Same for the run's last point, giving the end
                                                        ' vertex's elevation.
                                                        Dim InrEnd As Point3d = SupExtPoint3d.ClosestTo(AutGrdLst, SupExtPoint3d.Last(InrLst), 0)
                                                        '
                                                        ' New Internal List
                                                        '
                                                        Dim PenGap As List(Of Point3d) = New List(Of Point3d)
                                                        '
                                                        ' Add Points
                                                        '
                                                        PenGap.Add(New Point3d(SupExtPoint3d.First(InrLst).X, SupExtPoint3d.First(InrLst).Y, InrBeg.Z))
                                                        ' The original run stays intact between the two
                                                        ' added vertices, so each run grows by two points
                                                        ' that share plan position with its ends but take
                                                        ' ground elevations.
                                                        PenGap.AddRange(InrLst.ToArray)
                                                        ' Closing vertex at the last point's X and Y with
                                                        ' the ground elevation.
                                                        PenGap.Add(New Point3d(SupExtPoint3d.Last(InrLst).X, SupExtPoint3d.Last(InrLst).Y, InrEnd.Z))
                                                        '
                                                        ' Assign
                                                        '
                                                        NuwGap.Add(PenGap)
                                                    Next
                                                    '
                                                    ' Load
                                                    '
                                                    GapLst = New List(Of List(Of Point3d))
                                                    ' Replaces the gap runs with their extended copies
                                                    ' so that drawing uses the dropped ends.
                                                    GapLst.AddRange(NuwGap.ToArray)
                                                    '
                                                    ' End Drop
                                                    '
                                                End If
                                                '
                                                ' End Gap Break
                                                '
                                            Else
                                                '
                                                ' No Break Require
                                                '
                                                GapLst.Add(OrdLst)
                                                '
                                                ' End If
                                                '
                                            End If
                                            '
                                            ' Draw Polyline
                                            '
                                            For Each SegLst As List(Of Point3d) In GapLst
                                                ' Only "3dPolyline" and "Points" draw anything; any
                                                ' other text in DrwLst leaves the run undrawn.
                                                Select Case DrwLst.Text
                                                    ' Each gap run becomes its own polyline, so a
                                                    ' section split by gaps produces several entities.
                                                    Case "3dPolyline"
                                                        '
                                                        ' Draw Polyline
                                                        '
                                                        Dim SecPln As Polyline3d = SupExtBlockRec.Add3dPolyline(MS, SegLst)
                                                        ' Layer from DrwLay, created or found before the
                                                        ' loops.
                                                        SecPln.LayerId = SecLayId
                                                        '
                                                        ' Register App
                                                        '
                                                        SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")
                                                        '
                                                        ' Link Alignment ObjectId & Series Name
                                                        '
                                                        Dim SecDat As ComSections.SectionInfo = New ComSections.SectionInfo
                                                        ' The alignment and series written into the
                                                        ' polyline's DSMW_SECSRC xdata let SerPik recover
                                                        ' the series name by picking this polyline later.
                                                        With SecDat
                                                            ' Horizontal alignment ObjectId of the sampled
                                                            ' alignment.
                                                            .AliOid = AliInf.HorOid
                                                            ' Series name as typed or chosen in SerLst.
                                                            .SerNam = SerLst.Text
                                                        End With
                                                        '
                                                        ' Set Link
                                                        '
                                                        ComSections.SetSectionInfo(SecPln, SecDat)
                                                    ' Points mode draws every point of each run and
                                                    ' attaches no section xdata.
                                                    Case "Points"
                                                        '
                                                        ' Add DbPoint(s)
                                                        '
                                                        For Each PntLoc As Point3d In SegLst
                                                            ' The returned ObjectId is opened for write in the
                                                            ' active transaction so its layer can be set.
                                                            CType(SupExtBlockRec.AddPoint(MS, PntLoc).GetObject(OpenMode.ForWrite), DBPoint).LayerId = SecLayId
                                                        Next
                                                End Select
                                            Next
                                            '
                                            ' OrdLst OK
                                            '
                                        End If
                                        '
                                        ' Next Class (Loop)
                                        '
                                    Next

                                Next
                                '
                                ' Echo Section Sample Time
                                '
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Drawing Resulting Geometry ... " & _
                                                                              Now.Subtract(SecTim).TotalSeconds.ToString("0.00 Seconds"), True)
                                GenSystem.DoEvents()
                                '
                                ' End Draw Project Geometry (If Required)
                                '
                            End If
                            '
                            ' OfsLst.Count
                            '
                        End If
                        '
                        ' End Sample Count
                        '
                    End If
                    ' Commits whatever was added. The form closes afterwards; if the alignment or
                    ' series text is invalid, nothing runs and the form stays open with no
                    ' message.
                    TR.Commit()
                End Using
                '
                ' End Alignment Series Valid
                '
                Me.Close()
            End If
            '
            ' End Lidar File Selected
            '
        Else
            '
            MsgBox("No Lidar File Selected", Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Refills the series list for the chosen alignment and selects the first series, if there is
    ''' one.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliLst.SelectedIndexChanged
        ' Read-only use; the transaction is disposed without a commit.
        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            '
            ' Get Section Name List
            '
            Dim SerNamLst As List(Of String) = ComSections.GetSeriesNames(Alignments.GetInfo(AliLst.Text).HorOid)
            ' Old series are cleared so that series from a previously chosen alignment are not
            ' left in the list.
            SerLst.Items.Clear()
            ' Series names come from the alignment's horizontal ObjectId.
            SerLst.Items.AddRange(SerNamLst.ToArray)
            '
            If SerLst.Items.Count > 0 Then SerLst.SelectedIndex = 0
        End Using
    End Sub
    '
    ' Alignment Pick
    '
    Private Sub AliPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliPik.Click
        '
        ' Hide Form From Editor View
        '
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        '
        Dim EntOptn As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        ' Shown when the picked object is rejected by the prompt.
        EntOptn.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' The form is hidden while this prompt runs and shown again after it, whatever the result.
        Dim EntResult As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOptn)
        '
        If EntResult.Status = PromptStatus.OK Then
            '
            ' Get Text
            '
            Dim ObjOid As ObjectId = EntResult.ObjectId
            ' Read-only lookup of the picked entity's alignment data.
            Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                ' Resolves alignment info from the picked entity rather than from a name.
                Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(ObjOid)
                ' A pick that isn't an alignment leaves AliLst unchanged.
                If AliInf.HorOid.IsValid Then
                    ' Setting the text may change the selection and so refill SerLst.
                    AliLst.Text = AliInf.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & _
                                                                                     AliInf.BegSta.ToString("0.00") & " > " & _
                                                                                     AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
            '
            ' Valid Selection
            '
        End If
        '
        ' Reset Editor View
        '
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        '
        ' End AliPik_Click
        '
    End Sub
    '
    ' Cancel
    '
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Closing fires FormClosing, so settings are saved even on Cancel.
        Me.Close()
    End Sub

    ''' <summary>
    ''' "SectionPoly" forces snapping onto the section line and locks the checkbox; any other choice
    ''' only unlocks it.
    ''' </summary>
    Private Sub DrwLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrwLst.SelectedIndexChanged
        ' "SectionPoly" is not among the items added on load, so it can arrive only as text.
        If DrwLst.Text = "SectionPoly" Then
            ' Forces snapped point locations.
            SnpLin.Checked = True
            ' Stops the user from unchecking it while "SectionPoly" is chosen.
            SnpLin.Enabled = False
        Else
            ' Unlocks the checkbox but keeps its current value.
            SnpLin.Enabled = True
        End If
    End Sub
    '
    ' Select Lidar File
    '
    Private Sub FilSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilSel.Click
        ' The dialog is disposed when the Using block ends.
        Using OpnFil As OpenFileDialog = New OpenFileDialog
            ' The first entry accepts both compressed and uncompressed files.
            OpnFil.Filter = "All Supported Formats|*.las;*.laz|Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz"
            ' Caption of the file dialog.
            OpnFil.Title = "Select Lidar File"
            ' Cancelling leaves the previous file name in place.
            If OpnFil.ShowDialog = Windows.Forms.DialogResult.OK Then FilNam.Text = OpnFil.FileName
        End Using
    End Sub
    '
    ' FormClosing
    '
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '
        RegPutValue("MapWorks", ObjKey, "DrwLst", DrwLst.Text)
        ' Every setting is written on any close, whether by OK or by Cancel.
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        ' Offset tolerance is stored as text, exactly as typed.
        RegPutValue("MapWorks", ObjKey, "OfsTol", OfsTol.Text)
        ' Class list is stored as text.
        RegPutValue("MapWorks", ObjKey, "ClsStr", ClsStr.Text)
        ' Checkbox states are stored as Booleans and read back with Boolean defaults on load.
        RegPutValue("MapWorks", ObjKey, "SnpLin", SnpLin.Checked)
        ' Offset ordering state.
        RegPutValue("MapWorks", ObjKey, "OrdOfs", OrdOfs.Checked)
        ' Chain ordering state.
        RegPutValue("MapWorks", ObjKey, "OrdCha", OrdCha.Checked)
        ' Gap breaking state.
        RegPutValue("MapWorks", ObjKey, "BrkGap", BrkGap.Checked)
        ' Gap distance is stored as text.
        RegPutValue("MapWorks", ObjKey, "GapDis", GapDis.Text)
        ' Drop-ends state.
        RegPutValue("MapWorks", ObjKey, "DrpEnd", DrpEnd.Checked)
        '
    End Sub
    '
    ' Form Load
    '
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        '
        ' Check Theme
        '
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)
        '
        ' Alter MainForm Title if IDE Debugger Not Attached
        '
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        '
        OfsTol.Text = RegGetValue("MapWorks", ObjKey, "OfsTol", "5.0")
        ' Defaults to class 2 alone.
        ClsStr.Text = RegGetValue("MapWorks", ObjKey, "ClsStr", "2")
        ' Default layer name; LayerAdd in Accept_Click makes sure it exists.
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "LidarSamples")
        '
        SnpLin.Checked = RegGetValue("MapWorks", ObjKey, "SnpLin", True)
        ' Offset ordering on by default.
        OrdOfs.Checked = RegGetValue("MapWorks", ObjKey, "OrdOfs", True)
        ' Chain ordering off by default.
        OrdCha.Checked = RegGetValue("MapWorks", ObjKey, "OrdCha", False)
        ' Gap breaking on by default.
        BrkGap.Checked = RegGetValue("MapWorks", ObjKey, "BrkGap", True)
        ' Default gap distance as text.
        GapDis.Text = RegGetValue("MapWorks", ObjKey, "GapDis", "2.5")
        ' Dropping ends on ground on by default.
        DrpEnd.Checked = RegGetValue("MapWorks", ObjKey, "DrpEnd", True)
        '
        ' Draw Options
        '
        DrwLst.Items.AddRange(New String() {"3dPolyline", "Points"})
        ' Set after the items are added so a stored choice can match one of them.
        DrwLst.Text = RegGetValue("MapWorks", ObjKey, "DrwLst", "3dPolyline")
        '
        ' Populate Drawing Layer List
        '
        Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            '
            ' Layer List
            '
            DrwLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)
            '
            ' Populate Alignment Box
            '
            Dim AliLst As List(Of String) = Alignments.GetList()
            ' Me. is needed because the local AliLst shadows the control of the same name.
            Me.AliLst.Items.AddRange(AliLst.ToArray)
            '
        End Using
        '
        ' Check Alignments & Set Selection
        '
        If Me.AliLst.Items.Count > 0 Then
            ' Setting the index raises AliLst_SelectedIndexChanged, which fills SerLst for the
            ' first alignment.
            Me.AliLst.SelectedIndex = 0
        Else
            ' With no alignments there is nothing to sample, so OK is disabled.
            Accept.Enabled = False
        End If
        '
        ' Speed Test
        '
        If Diagnostics.Debugger.IsAttached Then FilNam.Text = "E:\MapData\PointClouds\Lidar House\House.laz"
    End Sub
    '
    ' Series Pick
    '
    Private Sub SerPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerPik.Click
        '
        Dim EntOptn As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        ' Shown when the picked object is rejected by the prompt.
        EntOptn.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' Unlike AliPik, the form stays visible during this pick.
        Dim EntResult As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOptn)
        '
        If EntResult.Status = PromptStatus.OK Then
            '
            ' Get Text
            '
            Dim ObjOid As ObjectId = EntResult.ObjectId
            ' Read-only access to the picked entity.
            Using TR As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                '
                ' Get Entity
                '
                Dim ObjEnt As Entity = ObjOid.GetObject(OpenMode.ForRead)
                ' Names of the applications holding xdata on the entity, checked before any read.
                Dim ObjNamLst As List(Of String) = SupExtEntity.XdataNames(ObjEnt)
                ' Only entities carrying DSMW_SECSRC xdata, such as polylines drawn by
                ' Accept_Click, change SerLst.
                If ObjNamLst.Contains("DSMW_SECSRC") Then
                    ' Xdata of that application as an array of TypedValue items.
                    Dim ObjDat As Array = ObjEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
                    ' Element 3 is read as the series name, following the layout SetSectionInfo
                    ' writes.
                    SerLst.Text = CType(ObjDat(3), TypedValue).Value.ToString
                End If
                '
            End Using
            '
        End If
        '
    End Sub
    '
    ' ShoHlp
    '
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' ObjKey doubles as the help topic key.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    '
    ' Break Gap
    '
    Private Sub BrkGap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrkGap.CheckedChanged
        ' The label and the distance box are usable only while gap breaking is on.
        GapLbl.Enabled = BrkGap.Checked
        ' The distance box follows the same checkbox.
        GapDis.Enabled = BrkGap.Checked
    End Sub
    '
    ' Build List Of Gaps
    '
    Public Function BreakGapDist(ByVal PntLst As List(Of Point3d), ByVal GapDis As Double) As List(Of List(Of Point3d))
        '
        ' Gap List
        '
        Dim GapLst As List(Of List(Of Point3d)) = New List(Of List(Of Point3d))
        '
        ' Starting Point
        '
        Dim StrPnt As Point3d = PntLst(0)
        '
        ' Initialize Running List
        '
        Dim AddLst As List(Of Point3d) = New List(Of Point3d)({StrPnt})
        '
        ' Loop (2nd Element Onwards)
        '
        For PntIdx As Integer = 0 To PntLst.Count - 2
            '
            ' Starting Point Running
            '
            Dim NxtPnt As Point3d = PntLst(PntIdx + 1)
            ' Distance is measured between consecutive points, not from the start of the run. For
            ' points at 0, 1, 5 and 6 along a line with GapDis 2.5, the steps are 1, 4 and 1,
            ' giving runs [0,1] and [5,6]. A step equal to GapDis also breaks.
            If SupExtMath.Distance(StrPnt, NxtPnt, False) >= GapDis Then
                '
                ' Add Current List
                '
                GapLst.Add(AddLst)
                '
                ' Create New List
                '
                AddLst = New List(Of Point3d)({NxtPnt})
            Else
                ' A short step keeps the point in the current run.
                AddLst.Add(NxtPnt)
            End If
            '
            ' Push
            '
            StrPnt = NxtPnt
            '
            ' Next Point (Loop)
            '
        Next
        '
        ' Get Residual
        '
        If AddLst.Count > 0 Then GapLst.Add(AddLst)
        ' Each input point lands in exactly one run, in order. PntLst(0) requires a non-empty
        ' list, which the caller's Count > 1 check provides.
        Return GapLst
        '
        ' End Gap
        '
    End Function
    '
    ' Sort By Chain ('Closest Pop' Concept)
    '
    Public Function SortByChain(ByVal OfsLst As List(Of OffsetPoint)) As List(Of Point3d)
        '
        'check list
        '
        Dim retlst As List(Of Point3d) = New List(Of Point3d)
        ' Indexes into OfsLst already placed in the chain.
        Dim rtnidx As List(Of Integer) = New List(Of Integer)
        '
        'array of points (need fo check for identical)
        '
        Dim arrpnt As List(Of Point2d) = New List(Of Point2d)
        '
        'determine lowest least offset
        '
        Dim loncha As Integer = -1
        ' The chain starts at the point with the smallest offset parameter; on ties, the first one
        ' in list order wins.
        Dim lonofs As Double = Double.MaxValue
        ' Origin default; it is kept only when OfsLst is empty.
        Dim lonpnt As Point3d = New Point3d
        '
        ' Populate Offset Array
        '
        For VarInc As Integer = 0 To OfsLst.Count - 1
            '
            ' Only Consider Minimum Offset (Lowest Chainage)
            '
            If OfsLst(VarInc).OfsVal < lonofs Then
                ' Smallest offset seen so far.
                lonofs = OfsLst(VarInc).OfsVal
                ' Its location becomes the chain's first point.
                lonpnt = OfsLst(VarInc).PntLoc
                ' Its index is marked as used once the chain starts.
                loncha = VarInc
            End If
        Next
        '
        ' Connect First Leg (Minimum Offset)
        '
        Dim refpnt As Point3d = lonpnt
        ' First chain point, the one nearest the section's first sample point.
        retlst.Add(refpnt)
        ' Plan positions rounded to two decimals. A later point sharing one of these, such as the
        ' same X and Y at another elevation, is never added.
        arrpnt.Add(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(refpnt, 2)))
        ' Each pass of the loop below adds one index, so for a non-empty list the result holds
        ' at most OfsLst.Count points. With an empty list, the single returned point is at the
        ' origin, and the caller's Count > 1 check discards it.
        rtnidx.Add(loncha)
        '
        ' Loop Through
        '
        Dim nxtdis As Double = 0
        '
        While rtnidx.Count < OfsLst.Count
            '
            ' Closest Offset Distance
            '
            Dim closdis As Double = Double.MaxValue
            '
            ' Find Closest Point Not In List
            '
            For VarInc As Integer = 0 To OfsLst.Count - 1
                '
                ' Increment Point & Remove Elevation
                '
                Dim confrm As Point3d = OfsLst(VarInc).PntLoc
                ' Rounded the same way as arrpnt entries so the duplicate test compares like with
                ' like.
                Dim conpnt As Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(confrm, 2))
                '
                ' Check Duplicate
                '
                If Not rtnidx.Contains(VarInc) Then
                    '
                    ' Check Rounded Point Not Already Used
                    '
                    If Not arrpnt.Contains(conpnt) Then
                        '
                        ' Compute Confirm Distance
                        '
                        nxtdis = SupExtMath.Distance(refpnt, confrm, True)
                        ' Greedy nearest-neighbour step: the closest unused, non-duplicate point
                        ' to the last chain point wins; on equal distances, the lower index wins.
                        If nxtdis < closdis Then
                            ' Candidate index for the next chain point.
                            loncha = VarInc
                            ' Nearest distance found so far in this pass.
                            closdis = nxtdis
                        End If
                    End If
                End If
                '
                ' Next ChaLst.Count (Loop)
                '
            Next
            '
            ' Closest Point Found (Not Same As Currently On List)
            '
            If closdis = Double.MaxValue Then Exit While
            ' The chosen point becomes the reference for the next pass.
            refpnt = OfsLst(loncha).PntLoc
            ' Its rounded plan position is marked as used.
            arrpnt.Add(SupExtPoint3d.To2D(SupExtPoint3d.Rounded(refpnt, 2)))
            ' Its index is marked as used.
            rtnidx.Add(loncha)
            ' Appended in visiting order, so the polyline follows the nearest-neighbour path.
            retlst.Add(OfsLst(loncha).PntLoc)
            '
            ' Next Point (Actual Points Count - Return Count)
            '
        End While
        ' Fewer points than OfsLst when rounded plan duplicates were skipped, since the loop exits
        ' once no candidate is left.
        Return retlst
        '
        ' Return List
        '
    End Function
    '
    ' Sort Ascending By Offset
    '
    Public Function SortByOffset(ByVal PntOne As OffsetPoint, ByVal PntTwo As OffsetPoint) As Integer
        ' Comparison delegate for List.Sort that orders ascending by offset parameter.
        Dim Rtn As Integer
        ' Smaller offset sorts first.
        If PntOne.OfsVal < PntTwo.OfsVal Then
            ' Negative places PntOne before PntTwo.
            Rtn = -1
        ElseIf PntOne.OfsVal > PntTwo.OfsVal Then
            ' Positive places PntOne after PntTwo.
            Rtn = 1
        Else
            ' Equal offsets return 0, and List.Sort is unstable, so tied points may come out in
            ' any order.
            Rtn = 0
        End If
        ' Only the sign of the result matters to List.Sort.
        Return Rtn
    End Function
    '
    ' End
    '
End Class
