' Interactive figure-editing commands: each prompts in the active editor, limits the selection to
' curve-like entity types where it makes one, and saves the chosen keyword or value in the
' registry under "MapWorks" so it becomes the next default. Geometry is read through
' GenFigures.GetData as a Vertex3d list or point list, changed or tested, and written back through
' GenFigures.SetData or SupExtEntity.Break. All database work runs inside a transaction from the
' active database, committed before it ends. Temporary glyphs and text markers drawn through
' SupExtEditor stay on screen until they are cleared.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Partial Module FigCmdUtils

    ''' <summary>
    ''' Slides one side of a closed figure until its area reaches a target. The picked segment runs
    ''' between vertices Seg(1) and Seg(2), and those two vertices move along the lines
    ''' Seg(0)→Seg(1) and Seg(3)→Seg(2), both by the same offset. The change is computed on the
    ''' in-memory vertex list and written to the entity only when the area converges.
    ''' </summary>
    Sub AreaSlide()
        'Note Current Option: Sliding Side To Attain Area
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        Dim PENOpt As New IntelliCAD.EditorInput.PromptEntityOptions(ControlChars.CrLf & "Select Segment:")
        Dim PENRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PENOpt)
        If PENRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim Ent As Entity = PENRes.ObjectId.GetObject(OpenMode.ForRead)
                Dim VtxLst As List(Of Vertex3d) = GenFigures.GetData(Ent)
                ' The pick is not filtered by type, so an entity that is not a Curve is treated
                ' as not closed.
                Dim Cur As Curve = TryCast(Ent, Curve)
                If Cur IsNot Nothing AndAlso Cur.Closed Then
                    ' Area before any change; it sets the first offset guess and is echoed to the
                    ' user.
                    Dim Ara As Double = Vertex3dList.Area(VtxLst)
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Area: " & Ara.ToString("N4"), True)
                    Dim Itr As Integer = 0
                    Dim Fnd As Boolean = False
                    ' SegmentKeys turns the pick point into four vertex indexes; the code reads
                    ' items 0 to 3 and needs all four.
                    Dim Seg As List(Of Integer) = SupExtCurve.SegmentKeys(Cur, PENRes.PickedPoint)
                    ' Az0 and Az1 are the sliding directions, and Dis0 and Dis1 are the starting
                    ' lengths that each trial offset is added to.
                    Dim Az0 As Double = SupExtMath.Azimuth(VtxLst(Seg.Item(0)).Point, VtxLst(Seg.Item(1)).Point)
                    Dim Az1 As Double = SupExtMath.Azimuth(VtxLst(Seg.Item(3)).Point, VtxLst(Seg.Item(2)).Point)
                    Dim Dis0 As Double = SupExtMath.Distance(VtxLst(Seg.Item(0)).Point, VtxLst(Seg.Item(1)).Point, False)
                    Dim Dis1 As Double = SupExtMath.Distance(VtxLst(Seg.Item(3)).Point, VtxLst(Seg.Item(2)).Point, False)
                    ' With the glyph toggle on, dots mark the two fixed vertices and double-headed
                    ' pointers at the moving vertices show the axis each will slide along.
                    If MapDefault.DisGlyTog Then
                        SupExtEditor.DrawDot(SupExtEditor.ActEdt, VtxLst(Seg.Item(0)).Point, 8)
                        SupExtEditor.DrawPointer(SupExtEditor.ActEdt, VtxLst(Seg.Item(1)).Point, Az0, 8)
                        SupExtEditor.DrawPointer(SupExtEditor.ActEdt, VtxLst(Seg.Item(1)).Point, Az0 + 180.0, 8)
                        SupExtEditor.DrawDot(SupExtEditor.ActEdt, VtxLst(Seg.Item(1)).Point, 8)
                        SupExtEditor.DrawDot(SupExtEditor.ActEdt, VtxLst(Seg.Item(3)).Point, 8)
                        SupExtEditor.DrawPointer(SupExtEditor.ActEdt, VtxLst(Seg.Item(2)).Point, Az1, 8)
                        SupExtEditor.DrawPointer(SupExtEditor.ActEdt, VtxLst(Seg.Item(2)).Point, Az1 + 180.0, 8)
                        SupExtEditor.DrawDot(SupExtEditor.ActEdt, VtxLst(Seg.Item(2)).Point, 8)
                    End If
                    Dim DblOpt As New IntelliCAD.EditorInput.PromptDoubleOptions(ControlChars.CrLf & "DS> Target Area:")
                    ' The last target used is the default; 43560.0 applies when the registry holds
                    ' none.
                    DblOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "FigAraSld", "TarVal", 43560.0)
                    Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
                    If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        GenRegistry.RegPutValue("MapWorks", "FigAraSld", "TarVal", DblRes.Value)
                        ' First guess is half a percent of the area shortfall, e.g. area 40000 and
                        ' target 43560 give Ofs = 3560 × 0.005 = 17.8.
                        Dim Ofs As Double = (DblRes.Value - Ara) * 0.005
                        Dim Rev As Boolean = CBool(IIf(Ara < DblRes.Value, True, False))
                        Dim ChkArea As Double
                        Dim ChkDelta As Double
                        ' At most 100000 trials; when the loop ends without a match, Fnd stays
                        ' False and the figure is not written back.
                        For I As Integer = 1 To 100000
                            ' Both moving vertices are rebuilt from the fixed vertices and the
                            ' original lengths each pass, so Ofs is an absolute offset from the
                            ' starting shape and earlier trials do not pile up.
                            VtxLst(Seg.Item(1)).Point = SupExtMath.PntPolar(VtxLst(Seg.Item(0)).Point, Az0, Dis0 + Ofs, Double.MinValue)
                            VtxLst(Seg.Item(2)).Point = SupExtMath.PntPolar(VtxLst(Seg.Item(3)).Point, Az1, Dis1 + Ofs, Double.MinValue)
                            ChkArea = Vertex3dList.Area(VtxLst)
                            ' The correction is one thousandth of the area error, e.g. a trial
                            ' area of 43500 against 43560 shifts Ofs by 0.06. It shrinks as the
                            ' area gets closer, and larger offsets are taken to mean larger areas.
                            ChkDelta = Math.Abs(Math.Abs(ChkArea - DblRes.Value) / 1000.0)
                            ' Stops as soon as FuzzEqual accepts the trial area against the target
                            ' at 0.001; the last trial positions stay in VtxLst.
                            If GenDouble.FuzzEqual(ChkArea, DblRes.Value, 0.001) Then
                                Fnd = True
                                Exit For
                            ElseIf ChkArea < DblRes.Value Then
                                Ofs += ChkDelta
                            ElseIf ChkArea > DblRes.Value Then
                                Ofs -= ChkDelta
                            End If
                            ' Counts only the trials that missed, so the reported iteration count
                            ' leaves out the matching trial.
                            Itr += 1
                        Next

                        If Fnd Then
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Final Area " & ChkArea.ToString("0.0000") & " (" & GenDouble.Variance(ChkArea, DblRes.Value).ToString("0.00") & "% Variance) in " & Itr & " Iterations", True)
                            ' The figure is written back only on success; otherwise the slid
                            ' vertices exist only in VtxLst.
                            GenFigures.SetData(Ent, VtxLst)
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Sliding Side Area Failed!", True)
                        End If
                    End If
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Object Is Not Closed !!!", True)
                End If
                ' The commit runs on every branch, including a cancelled target prompt or an open
                ' figure, which end with nothing changed.
                T.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Checks the selected curves for the problems chosen by keyword. Each failed check adds a
    ''' label and the entity's extents to ErrLst, so one figure can get several labels. The labels
    ''' are drawn only after the transaction is committed.
    ''' </summary>
    Sub Audit()
        'No Current Options
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")
        Dim Tps As New List(Of TypedValue)()
        Tps.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim Fil As New IntelliCAD.EditorInput.SelectionFilter(Tps.ToArray)
        Dim Res As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Fil)
        If Res.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim KWOOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(ControlChars.CrLf & "DS> Option:")
            KWOOpt.Keywords.Add("All")
            KWOOpt.Keywords.Add("Closing")
            KWOOpt.Keywords.Add("Duplicates")
            KWOOpt.Keywords.Add("Intersects")
            KWOOpt.Keywords.Add("Region")
            ' The previous choice is the default, with "All" when none is stored, and "All" turns
            ' on every check below.
            KWOOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigGeoAud", "PriOpt", "All")
            Dim KWORes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(KWOOpt)
            If KWORes.Status = 5100 Or KWORes.Status = -5005 Then

                GenRegistry.RegPutValue("MapWorks", "FigGeoAud", "PriOpt", KWORes.StringResult)

                Dim Key As String = KWORes.StringResult
                ' Each label uses MText \P codes so it is drawn on three lines, and the extents
                ' give the marker position.
                Dim ErrLst As New List(Of KeyValuePair(Of String, Extents3d))
                Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    For Each Id As ObjectId In Res.Value.GetObjectIds
                        Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                        Dim Vert As List(Of Vertex3d) = GenFigures.GetData(Ent)
                        Dim Point As List(Of Point3d) = SupExtEntity.Points(Ent, -1)

                        'Check For Bad Closing
                        If (Key = "All" Or Key = "Closing") Then
                            ' A figure is reported only when it is not flagged closed and its
                            ' vertex list still fails the ClosesBad test, so a properly closed
                            ' entity is never reported here.
                            If Not SupExtEntity.IsClosed(Ent) And Vertex3dList.ClosesBad(Vert) Then
                                ErrLst.Add(New KeyValuePair(Of String, Extents3d)("Improperly\PClosed\PFigure", Ent.GeometricExtents))
                            End If
                        End If

                        'Check For Duplicate Vertices
                        If (Key = "All" Or Key = "Duplicates") Then
                            If Vertex3dList.HasDuplicates(Vert) Then
                                ErrLst.Add(New KeyValuePair(Of String, Extents3d)("Duplicate\PVertices\PDetected", Ent.GeometricExtents))
                            End If
                        End If

                        'Check for Segments Which Intersect
                        If (Key = "All" Or Key = "Intersects") Then
                            Dim intP As New Point3d
                            ' Only result codes 1, 3 and 4 from PntIntDirDir are considered: code
                            ' 1 is always reported, while codes 3 and 4 go through the adjacency
                            ' test below.
                            Dim iRes As New List(Of Integer)({1, 3, 4})
                            Dim Fnd As Boolean = False
                            ' Compares every consecutive-point segment with every other in both
                            ' orders, so the work grows with the square of the point count and one
                            ' crossing can be dotted twice.
                            For i As Integer = 0 To Point.Count - 2
                                Dim pInt0 As Point3d = Point(i + 0)
                                Dim pInt1 As Point3d = Point(i + 1)
                                For j As Integer = 0 To Point.Count - 2
                                    Dim pTst0 As Point3d = Point(j + 0)
                                    Dim pTst1 As Point3d = Point(j + 1)
                                    Dim IntRes As Integer = SupExtMath.PntIntDirDir(pInt0, pInt1, pTst0, pTst1, intP)
                                    If iRes.Contains(IntRes) Then
                                        If IntRes = 1 Then
                                            SupExtEditor.DrawDot(SupExtEditor.ActEdt, intP, 10)
                                            Fnd = True

                                        ElseIf IntRes = 3 Or IntRes = 4 Then
                                            ' Skips segment pairs that meet end to start, so the
                                            ' shared vertex of neighbouring segments is not
                                            ' counted as a crossing.
                                            If Not pInt1.Equals(pTst0) AndAlso Not pInt0.Equals(pTst1) Then
                                                SupExtEditor.DrawDot(SupExtEditor.ActEdt, intP, 10)
                                                Fnd = True
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                            If Fnd Then
                                ErrLst.Add(New KeyValuePair(Of String, Extents3d)("Self\PIntersecting\PFigure", Ent.GeometricExtents))
                            End If
                        End If


                        'Check If Region Can Be Created
                        If (Key = "All" Or Key = "Region") Then
                            ' The region is built from this one curve and disposed at once; only
                            ' the exception from the platform matters, and it marks the figure.
                            Dim DBOC As New DBObjectCollection
                            DBOC.Add(Ent)
                            Try
                                Region.CreateFromCurves(DBOC).Dispose()
                            Catch ex As Teigha.Runtime.Exception
                                ErrLst.Add(New KeyValuePair(Of String, Extents3d)("Region\PCheck\PFailed", Ent.GeometricExtents))
                            End Try

                        End If
                    Next
                    T.Commit()
                End Using

                If ErrLst.Count > 0 Then
                    'Mark Geometry
                    For Each Itm As KeyValuePair(Of String, Extents3d) In ErrLst
                        ' Each label is centred on the extents of the figure it belongs to, using
                        ' the drawing's current text size.
                        SupExtEditor.DrawText(SupExtEditor.ActEdt, SupExtExtents3d.Center(Itm.Value), Itm.Key, SupExtDatabase.ActDbs.Textsize, 0.0, 1)
                    Next
                    ' Markers are temporary graphics, so the user is told how to remove them.
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Use the GMCLEAR command to remove markers.", True)
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No errors detected in selected geometry.", True)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Splits selected curves at points picked by one of four rules: fixed distance, an elevation
    ''' crossing, a surface intersection, or every vertex. Each rule builds a point list per entity
    ''' and passes it to SupExtEntity.Break with True, even when the list is empty.
    ''' </summary>
    Sub Break()
        'No Current Options
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")
        Dim Tps As New List(Of TypedValue)()
        Tps.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim Fil As New IntelliCAD.EditorInput.SelectionFilter(Tps.ToArray)
        Dim Res As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Fil)
        If Res.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim KWOOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(ControlChars.CrLf & "DS> Option:")
            KWOOpt.Keywords.Add("Distance")
            KWOOpt.Keywords.Add("Elevation")
            KWOOpt.Keywords.Add("Surface")
            KWOOpt.Keywords.Add("Vertices")
            ' Elevation is the fallback default when the registry holds no choice yet.
            KWOOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigBrkElv", "PriOpt", "Elevation")
            Dim KWORes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(KWOOpt)
            If KWORes.Status = 5100 Or KWORes.Status = -5005 Then
                GenRegistry.RegPutValue("MapWorks", "FigBrkElv", "PriOpt", KWORes.StringResult)
                Select Case KWORes.StringResult
                    Case "Distance"
                        Dim DblOpt As New IntelliCAD.EditorInput.PromptDoubleOptions(ControlChars.CrLf & "DS> Break Distance:")
                        ' A zero distance is refused at the prompt, since a zero Step would make
                        ' the loop below run forever.
                        DblOpt.AllowZero = False
                        Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
                        If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            For Each Id As ObjectId In Res.Value.GetObjectIds
                                Dim ObjPnt As New List(Of Point3d)
                                Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                                    Dim Cur As Curve = TryCast(Ent, Curve)
                                    ' A non-curve gets an end distance of 0, so the loop below
                                    ' never runs and GetPointAtDist is never called on Nothing.
                                    Dim EndDis As Double = If(Cur Is Nothing, 0.0, SupExtCurve.Length2D(Cur))
                                    ' Break points fall at whole multiples of the distance from
                                    ' the start, e.g. length 25 and distance 10 give points at 10
                                    ' and 20. A length of exactly 30 would also give a point at
                                    ' the end, 30.
                                    For Dis As Double = DblRes.Value To EndDis Step DblRes.Value
                                        ObjPnt.Add(Cur.GetPointAtDist(Dis))
                                    Next
                                    SupExtEntity.Break(Ent, ObjPnt, True)
                                    T.Commit()
                                End Using
                            Next
                        End If
                    Case "Elevation"
                        'No Need to Add Points to Polyline 2d/3d to Map and Mark Brk Points
                        Dim DblOpt As New IntelliCAD.EditorInput.PromptDoubleOptions(ControlChars.CrLf & "DS> Break Elevation:")
                        Dim DblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
                        If DblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            For Each Id As ObjectId In Res.Value.GetObjectIds
                                Dim ObjPnt As New List(Of Point3d)
                                Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                                    Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                                    Dim PntLst As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Ent))
                                    ' Flat figures cannot cross a single elevation, so they get no
                                    ' points; Break is still called with the empty list.
                                    If Not SupExtPoint3d.IsFlat(PntLst, -1) Then
                                        ' For a closed figure the first point is appended so the
                                        ' closing segment is also tested.
                                        If SupExtEntity.IsClosed(Ent) Then PntLst.Add(PntLst.Item(0))
                                        For i As Integer = 0 To PntLst.Count - 2
                                            Dim P0 As Point3d = PntLst.Item(i + 0)
                                            Dim P1 As Point3d = PntLst.Item(i + 1)
                                            ' A segment gets a break point when its end elevations
                                            ' span the target, and Dis is passed to PntOnLine as a
                                            ' distance along P0–P1.
                                            If GenDouble.Between(DblRes.Value, P0.Z, P1.Z) Then
                                                Dim Dis As Double = SupExtPoint3d.DistOnLine(P0, P1, DblRes.Value)
                                                Dim Pnt As Point3d = SupExtMath.PntOnLine(P0, P1, Dis)
                                                ObjPnt.Add(Pnt)
                                            End If
                                        Next
                                    End If
                                    SupExtEntity.Break(Ent, ObjPnt, True)
                                    T.Commit()
                                End Using
                            Next
                        End If

                    Case "Surface"
                        'NoteCurrent Option: Break Objects Only
                        Dim ObjPnt As New List(Of Point3d)
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            ' The surface is chosen once, after the figures, and used for every
                            ' selected entity; if the choice fails nothing is broken.
                            Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                            If SurInf.ValRes Then
                                For Each Id As ObjectId In Res.Value.GetObjectIds
                                    ' One list is reused across entities, so it is cleared before
                                    ' each one.
                                    ObjPnt.Clear()
                                    Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                                    Dim PntLst As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Ent))
                                    ' Only consecutive points are tested, so unlike the Elevation
                                    ' rule the closing segment of a closed figure is not checked
                                    ' here.
                                    For i As Integer = 0 To PntLst.Count - 2
                                        Dim P0 As Point3d = PntLst.Item(i + 0)
                                        Dim P1 As Point3d = PntLst.Item(i + 1)
                                        Dim Pnt As Point3d = Surfaces.Intersection(SurInf.SurNam, P0, P1)
                                        ' IsValid drops results where the segment does not meet
                                        ' the surface.
                                        If SupExtPoint3d.IsValid(Pnt) Then
                                            ObjPnt.Add(Pnt)
                                        End If
                                    Next
                                    SupExtEntity.Break(Ent, ObjPnt, True)
                                Next
                            End If
                            T.Commit()
                        End Using

                    Case "Vertices"
                        Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                            For Each Id As ObjectId In Res.Value.GetObjectIds
                                Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                                Dim Pnt As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Ent))
                                ' Every vertex of the figure is passed as a break point.
                                SupExtEntity.Break(Ent, Pnt, True)
                            Next
                            T.Commit()
                        End Using
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes each selected figure through GenFigures.FigClose, passing True when the Building
    ''' option is chosen; the chosen option is saved as the next default.
    ''' </summary>
    Sub Close()
        'Note Current Options
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.ActEdt.WriteMessage(ControlChars.Lf & "DS> Select Figures ...")
        Dim Tps As New List(Of TypedValue)()
        ' This filter also accepts AECC_FEATURE_LINE entities and leaves out ARC and LINE, unlike
        ' the Audit and Break filters.
        Tps.Add(New TypedValue(CInt(DxfCode.Start), "AECC_FEATURE_LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim Fil As New IntelliCAD.EditorInput.SelectionFilter(Tps.ToArray)
        Dim Res As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(Fil)
        If Res.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim KWOOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(ControlChars.CrLf & "DS> Close Option ")
            KWOOpt.Keywords.Add("Building")
            KWOOpt.Keywords.Add("Standard")
            KWOOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigEdtCls", "ClsOpt", "Standard")
            Dim KWORes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetKeywords(KWOOpt)
            If KWORes.Status = 5100 Or KWORes.Status = -5005 Then
                GenRegistry.RegPutValue("MapWorks", "FigEdtCls", "ClsOpt", KWORes.StringResult)
                Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    For Each Id As ObjectId In Res.Value.GetObjectIds
                        GenFigures.FigClose(Id, KWORes.StringResult = "Building")
                    Next
                    T.Commit()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one open 3D polyline for each description pattern by chaining the selected survey
    ''' points whose description matches. Each chain starts near a picked point and steps to the
    ''' nearest unused match until no matches remain.
    ''' </summary>
    Sub Connect()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        Dim SurPnt As List(Of SurveyPoint) = Points.SelectPoints("")
        If SurPnt.Count > 0 Then

            Dim PLOpt As New IntelliCAD.EditorInput.PromptPointOptions(ControlChars.CrLf & "DS> Pick Near Starting Point: ")
            Dim PLRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(PLOpt)
            If PLRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                Dim lstDes As New List(Of String)
                Dim STSOpt As New IntelliCAD.EditorInput.PromptStringOptions(ControlChars.CrLf & "DS> Description Match(s):")
                Dim STSRes As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt.GetString(STSOpt)
                If STSRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    ' Several patterns may be entered separated by commas, and each one becomes
                    ' its own polyline.
                    lstDes.AddRange(STSRes.StringResult.Split(","c))
                Else
                    ' When the prompt is not OK the pattern "?" is used; wrapped as "*?*" by Like,
                    ' it matches any description with at least one character.
                    lstDes.Add("?")
                End If

                Dim lstId As New List(Of ObjectId)

                Using T As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim BltTbr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

                    For Each Des As String In lstDes
                        Dim segPnt As New List(Of Point3d)
                        ' Each pattern starts again from the picked point with its own used-point
                        ' list, so one survey point can belong to several polylines.
                        Dim pSeg0 As Point3d = PLRes.Value
                        Dim pSeg1 As Point3d
                        Dim FndBst As Boolean = False
                        Dim lstKey As New List(Of Integer)()
                        Do Until FndBst
                            Dim BstKey As Integer = -1
                            Dim BstDis As Double = Double.MaxValue
                            For k As Integer = 0 To SurPnt.Count - 1
                                If Not lstKey.Contains(k) Then
                                    Dim SrvPnt As SurveyPoint = SurPnt.Item(k)
                                    ' The pattern is wrapped in "*" wildcards, so "EP" matches a
                                    ' description such as "EP12"; any wildcard characters the user
                                    ' typed keep their Like meaning.
                                    If SrvPnt.FullDescription Like "*" & Des & "*" Then
                                        Dim dis As Double = SupExtPoint3d.DistanceTo(pSeg0, SrvPnt.Location, False)
                                        If dis < BstDis Then
                                            pSeg1 = SrvPnt.Location
                                            BstKey = k
                                            BstDis = dis
                                        End If
                                    End If
                                End If
                            Next
                            ' The nearest match becomes the next vertex and the new search origin;
                            ' the loop ends when no unused match is left.
                            If BstKey > -1 Then
                                lstKey.Add(BstKey)
                                segPnt.Add(pSeg1)
                                pSeg0 = pSeg1
                            Else
                                FndBst = True
                            End If

                        Loop

                        ' Fewer than two points cannot form a polyline, so such patterns add
                        ' nothing; the picked point itself is never a vertex.
                        If segPnt.Count > 1 Then
                            ' The polyline is open, and the Using block disposes the managed
                            ' object once it has been added to model space and to the transaction.
                            Using PL3 As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(segPnt), False)
                                PL3.SetDatabaseDefaults()
                                BltTbr.AppendEntity(PL3)
                                T.AddNewlyCreatedDBObject(PL3, True)
                                lstId.Add(PL3.ObjectId)
                            End Using
                        End If
                    Next
                    T.Commit()
                End Using

            End If
        End If
    End Sub


End Module
