' Rebuilds true arcs in selected figures, extends or moves one vertex of a picked open segment,
' reverses figures and rescales them to a target area or length. Each command prompts the editor,
' opens the chosen entities in a transaction, reads their vertices through GenFigures.GetData, and
' writes changes back through SetData or a transform before committing. RestoreArcs finds runs of
' closely spaced points, fits a three-point arc to each run, and swaps the run for one bulged
' vertex. Scale and Segment remember the last chosen method in the registry and offer it as the
' default next time. When DisGlyTog is set, temporary glyphs mark the result.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

Partial Module FigCmdUtils

    ''' <summary>
    ''' Only a run whose every point lies within MinDis of the fitted arc is replaced. Fitted
    ''' figures turn red, and the arc centres and run points can be marked afterwards.
    ''' </summary>
    Public Sub RestoreArcs()

        SetCommandHelp(ActEdt, "")

        ActEdt.WriteMessage("" & vbLf & "DS> Select Figures ...")

        Dim Lst As New List(Of TypedValue)
        ' The DXF start filter limits the selection to these entity types; anything else is
        ' skipped by the selection itself.
        Lst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

        Dim Fil As New SelectionFilter(Lst.ToArray)

        Dim ValRes As PromptSelectionResult = ActEdt.GetSelection(Fil)

        If ValRes.Status <> PromptStatus.OK Then Exit Sub

        Dim ObjCnt As Integer = 0
        Dim FigCnt As Integer = 0
        ' A short-span run must reach this span, as measured by GenInteger.Subtract on its start
        ' and end indices, before an arc is tried on it.
        Dim MinLen As Integer = 5
        Dim OldPct As Integer = 0

        ' Both lists gather marker data across every figure and are drawn only after the
        ' transaction commits.
        Dim SegPnts As New List(Of Point3d)
        Dim Segments As New List(Of Segment)

        Dim Ids As New List(Of ObjectId)(ValRes.Value.GetObjectIds)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            For Each Fid As ObjectId In Ids

                Dim Fig As Entity = Trans.GetObject(Fid, OpenMode.ForRead)

                GenFigures.GetData(Fig)

                '-from here-
                Dim Pnts As List(Of Point3d) = SupExtEntity.Points(Fig, 0)

                Dim FigLen As Double = Pnts.Length(False)

                ' Appending the second point lets the span after the start point appear again at
                ' the end of a closed figure, so a run of short spans can carry on past the
                ' closing point.
                If Fig.IsClosed Then Pnts.Add(Pnts(1))

                Dim Dists As List(Of Double) = Pnts.Distances

                ' This value is both the limit for a "short" span and the arc fit tolerance. A
                ' shortest spacing of 0.2 gives 0.35. The first entry, the first point to itself,
                ' is no span.
                Dim MinDis As Double = Dists.GetRange(1, Dists.Count - 1).Minimum * 1.75

                Dim IntPrs As New List(Of GenInteger.IntegerPair)

                ' Only figures that are long compared with their shortest spacing are searched.
                ' For example, a length of 5 with MinDis 0.35 gives about 14.3, which passes.
                If FigLen / MinDis > 10 Then

                    Dim Lst1 As New List(Of Integer)

                    For I = 0 To Dists.Count - 1

                        ' Entry 0 is zero and always passes, so any run that starts at the first
                        ' point includes it.
                        If Dists(I) <= MinDis Then Lst1.Add(I)

                    Next

                    ' The indices are turned into a range string; only entries with a dash, which
                    ' are runs, become pairs, and single indices are dropped.
                    Dim Str1 As String = Points.RangeString(Lst1)

                    Dim Lst2 As New List(Of String)(Str1.Split(CChar(",")))

                    For Each Str1 In Lst2

                        If Str1.Contains("-") Then

                            Dim GrpPrts As New List(Of String)(Str1.Split(CChar("-")))

                            Dim Beg As Integer = CInt(GrpPrts(0) - 1)
                            Dim Fin As Integer = CInt(GrpPrts(1) - 0)

                            If Beg < 0 Then Beg = 0

                            IntPrs.Add(New GenInteger.IntegerPair(Beg, Fin))

                        End If

                    Next

                End If

                If IntPrs.Count > 0 Then

                    Dim DoSave As Boolean = False

                    Dim RngNdcs As New List(Of Integer)
                    Dim Vtcs As New List(Of Vertex3d)

                    ' The vertices run to the last point of an open figure, and to the last one
                    ' before the repeated start of a closed one.
                    Dim Ndx As Integer = 0
                    Do Until (Ndx >= Pnts.Count - If(Fig.IsClosed, 2, 0))

                        Dim DoAdd As Boolean = True

                        ' RangeOf gives the position of the pair that contains Ndx, or -1 when Ndx
                        ' lies in no run.
                        Dim IntRng As Integer = GenInteger.RangeOf(IntPrs, Ndx)

                        ' After a fit, Ndx jumps to the run's end, which still lies in the same
                        ' run; without the RngNdcs check that run would be fitted again on every
                        ' pass, and the loop would never end.
                        If IntRng > -1 AndAlso Not RngNdcs.Contains(IntRng) Then

                            Dim IntPrg As GenInteger.IntegerPair = IntPrs(IntRng)

                            If GenInteger.Subtract(IntPrg.Item2, IntPrg.Item1) >= MinLen Then

                                Dim Idx0 As Integer = IntPrg.Item1
                                Dim Idx2 As Integer = IntPrg.Item2

                                Dim Pnt0 As Point3d = Pnts(Idx0)
                                Dim Pnt2 As Point3d = Pnts(Idx2)

                                ' Integer division picks the middle point for the three-point arc.
                                ' For a run from 10 to 16 it gives 10 + 3 = 13.
                                Dim Idx1 As Integer = Idx0 + ((Idx2 - Idx0) \ 2)
                                Dim Pnt1 As Point3d = Pnts(Idx1)

                                Dim Arc As New CircularArc3d(Pnt0, Pnt1, Pnt2)

                                Dim Flgs As New List(Of Boolean)

                                ' Each point in the run, ends included, is tested against the arc
                                ' with MinDis as the tolerance, so one stray point rejects the
                                ' whole run and its points stay as plain vertices.
                                For X = Idx0 To Idx2

                                    Dim Dist As Double = ((Arc.GetClosestPointTo(Pnts(X))).Point.Distance(Pnts(X), False))

                                    Flgs.Add(Dist <= MinDis)

                                Next

                                If GenBoolean.AllTrue(Flgs) Then

                                    Dim Vtx As New Vertex3d
                                    ' The bulge sits on the run's start vertex, so the arc runs
                                    ' from that vertex to the next vertex added, which is the
                                    ' run's end point.
                                    Vtx.Bulge = Arc.BulgeFactor
                                    Vtx.Point = Pnts(Idx0)

                                    Vtcs.Add(Vtx)

                                    ' The two segments run from the arc centre to each end of the
                                    ' run; they are drawn as markers after the commit.
                                    Segments.Add(New Segment(Arc.Center, Pnt0, 0))
                                    Segments.Add(New Segment(Arc.Center, Pnt2, 0))

                                    SegPnts.Add(Arc.Center)

                                    For X = Idx0 To Idx2
                                        SegPnts.CheckAdd(Pnts(X))
                                    Next

                                    RngNdcs.Add(IntRng)

                                    ' Setting Ndx to the run's end without adding that point keeps
                                    ' it as the next vertex, where it closes the arc and begins
                                    ' the following span.
                                    Ndx = Idx2

                                    DoAdd = False

                                    DoSave = True

                                    ObjCnt += 1

                                End If

                            End If

                        End If

                        If DoAdd Then

                            ' The point is copied as a straight vertex with no bulge, then the
                            ' walk moves on by one point.
                            Dim Vtx As New Vertex3d(Pnts(Ndx))

                            Vtcs.Add(Vtx)

                            Ndx += 1

                        End If

                    Loop

                    ' Vertices are written back only when at least one arc was fitted, so figures
                    ' with no fit keep their data and colour.
                    If DoSave Then
                        GenFigures.SetData(Fig, Vtcs)
                        '-to here-
                        Fig.ColorIndex = 1
                    End If

                End If

                FigCnt += 1

                ' The status line and DoEvents run only when the whole percentage changes. Three
                ' figures of eight gives 37.5, which CInt rounds to 38.
                Dim Pct As Integer = CInt((FigCnt / Ids.Count) * 100)

                If Pct <> OldPct Then

                    SetStatus(ActEdt, CStr(Pct) & "% Complete")

                    OldPct = Pct

                    GenSystem.DoEvents()

                End If

            Next

            Trans.Commit()
        End Using

        SetStatus(ActEdt, "")

        EchoString(ActEdt, "DS> Restored (" & CStr(ObjCnt) & ") Arcs on (" & CStr(Ids.Count) & ") Figures.", True)

        ' Markers are temporary drawings and are shown only when arcs were made and glyph display
        ' is on.
        If ObjCnt > 0 AndAlso DisGlyTog Then

            For Each Seg As Segment In Segments
                DrawLine(ActEdt, Seg.BegPnt, Seg.EndPnt, 4)
            Next

            For Each Pnt As Point3d In SegPnts
                DrawDot(ActEdt, Pnt, 2)
            Next

            EchoString(ActEdt, "DS> Use GMCLEAR to remove temporary markers !!!", True)

        End If


    End Sub

    ''' <summary>
    ''' Reverses the direction of each selected figure. A closed figure keeps its original start
    ''' point.
    ''' </summary>
    Public Sub Reverse()

        SetCommandHelp(ActEdt, "")

        ActEdt.WriteMessage("" & vbLf & "DS> Select Figures ...")

        Dim Lst As New List(Of TypedValue)
        Lst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))

        Dim Fil As New SelectionFilter(Lst.ToArray)

        Dim ValRes As PromptSelectionResult = ActEdt.GetSelection(Fil)

        If ValRes.Status <> PromptStatus.OK Then Exit Sub

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each ID As ObjectId In ValRes.Value.GetObjectIds

                Dim Fig As Entity = ID.GetObject(OpenMode.ForWrite)

                ' The points are read before FigReverse runs, so Pts(0) is the start point from
                ' before the reversal.
                Dim Pts As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Fig))

                FigReverse(ID)

                ' For a closed figure, the origin is set back to the old first point after
                ' reversing.
                If Fig.IsClosed Then FigOrigin(ID, Pts(0))

            Next

            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Scales one picked figure about a base point, so that it reaches a target area by iterative
    ''' search or a target length by a direct ratio.
    ''' </summary>
    Public Sub Scale()

        SetCommandHelp(ActEdt, "")

        Dim FigOpts As New PromptEntityOptions("" & vbLf & "DS> Select Figure:")

        FigOpts.SetRejectMessage("" & vbLf & "DS> Selection Error !")
        FigOpts.AddAllowedClass(GetType(Line), True)
        FigOpts.AddAllowedClass(GetType(Polyline), True)
        FigOpts.AddAllowedClass(GetType(Polyline3d), True)

        Dim FigRes As PromptEntityResult = ActEdt.GetEntity(FigOpts)

        If FigRes.Status <> PromptStatus.OK Then Exit Sub

        Dim PntOpts As New PromptPointOptions("" & vbCrLf & "DS> Base Point:")

        Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpts)

        If PntRes.Status <> PromptStatus.OK Then Exit Sub

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ID As ObjectId = FigRes.ObjectId
            Dim Fig As Entity = Trans.GetObject(ID, OpenMode.ForWrite)

            Dim Vtcs As List(Of Vertex3d) = GenFigures.GetData(Fig)

            Dim KeyOpts As New PromptKeywordOptions("" & vbCrLf & "DS> Method:")

            KeyOpts.Keywords.Add("Area")
            KeyOpts.Keywords.Add("Length")
            ' The last method used is kept in the registry and offered as the default; it is
            ' stored again after each valid choice.
            KeyOpts.Keywords.Default = CStr(RegGetValue("MapWorks", "FigSclOpt", "PrcMth", "Area"))

            Dim KeyRes As PromptResult = ActEdt.GetKeywords(KeyOpts)

            ' Pressing Enter on the default returns OK, and typing a keyword returns Keyword; both
            ' carry the method in StringResult.
            If KeyRes.Status = PromptStatus.OK Or KeyRes.Status = PromptStatus.Keyword Then

                RegPutValue("MapWorks", "FigSclOpt", "PrcMth", KeyRes.StringResult)

                If DisGlyTog Then DrawTriangle(ActEdt, PntRes.Value, 10)

                Select Case KeyRes.StringResult

                    Case "Area"

                        Dim Area As Double = Vtcs.Area

                        Dim RelOpts As New PromptDoubleOptions("" & vbCrLf & "DS> Target Area:")
                        RelOpts.DefaultValue = Area

                        Dim RelRes As PromptDoubleResult = ActEdt.GetDouble(RelOpts)

                        If RelRes.Status <> PromptStatus.OK Then Exit Select

                        Dim TgtAra As Double = CDbl(RelRes.Value)

                        If TgtAra.FuzzEqual(Area, 0.00000001) Then Exit Select

                        Dim IterCnt As Integer = 0
                        Dim AreaRes As Double = 0
                        Dim FoundIt As Boolean = False

                        ' The search starts from 1.5 times the area ratio. For area 100 and target
                        ' 200 it begins at 3, scales a fresh copy each pass, and stops once the
                        ' new area is fuzz-equal to the target.
                        Dim ScaFtr = (TgtAra / Area) * 1.5

                        EchoString(ActEdt, "DS> Finding Scale Factor ... ", False)

                        GenSystem.DoEvents()

                        For Cnt = 1 To 100000

                            Dim VtxCpy As List(Of Vertex3d) = Vertex3dList.Clone(Vtcs)
                            Dim AreNew As Double

                            Vertex3dList.Scale(VtxCpy, PntRes.Value, ScaFtr)

                            AreNew = VtxCpy.Area
                            AreaRes = AreNew

                            ' The step is the area error divided by the new area, then by ten, so
                            ' it shrinks as the area nears the target. In the example above the
                            ' first pass gives 900, so the factor drops by about 0.078.
                            Dim AraDif As Double = (AreNew - TgtAra) / AreNew / 10

                            If AreNew.FuzzEqual(TgtAra, 0.001) Then

                                FoundIt = True

                                Exit For

                            Else

                                If AreNew < TgtAra Then
                                    ScaFtr += Math.Abs(AraDif)
                                ElseIf AreNew > TgtAra Then
                                    ScaFtr -= Math.Abs(AraDif)
                                End If

                            End If

                            IterCnt += 1

                        Next

                        If FoundIt Then

                            EchoString(ActEdt, "DS> Final Area " & AreaRes.ToString("0.0000") & " (" & GenDouble.Variance(AreaRes, TgtAra).ToString("0.00") & "% Variance) in " & CStr(IterCnt) & " Iterations", True)

                            ' The figure itself is changed only by this single transform; the
                            ' trial copies are discarded.
                            Fig.TransformBy(Matrix3d.Scaling(ScaFtr, PntRes.Value))

                        Else

                            EchoString(ActEdt, "DS> Scale By Area Failed!", True)

                        End If

                    Case "Length"

                        Dim Length As Double = Vtcs.Length

                        Dim RelOpts As New PromptDoubleOptions("" & vbCrLf & "DS> Target Length:")
                        RelOpts.DefaultValue = Length

                        Dim RelRes As PromptDoubleResult = ActEdt.GetDouble(RelOpts)

                        If RelRes.Status <> PromptStatus.OK Then Exit Select

                        Dim TgtLen As Double = CDbl(RelRes.Value)

                        If TgtLen.FuzzEqual(Length, 0.00000001) Then Exit Select

                        ' Length grows in proportion to the factor, so the ratio is used directly.
                        ' Going from 50 to 75 gives 1.5.
                        Dim ScaFtr = TgtLen / Length

                        Fig.TransformBy(Matrix3d.Scaling(ScaFtr, PntRes.Value))

                End Select

            End If

            ' Clears the base-point triangle drawn before the method prompt.
            If DisGlyTog Then DrawClear(ActEdt)

            Trans.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Moves one vertex of the picked open segment, keeping its azimuth from the anchor vertex. It
    ''' can set a new 3D length at the same grade, reach a new elevation along the current slope, or
    ''' stop where the segment meets a surface.
    ''' </summary>
    Public Sub Segment()

        SetCommandHelp(ActEdt, "")

        Dim FigOpts As New PromptEntityOptions("" & vbLf & "DS> Select Figure Segment:")

        FigOpts.SetRejectMessage("" & vbLf & "DS> Selection Error !")
        FigOpts.AddAllowedClass(GetType(Line), True)
        FigOpts.AddAllowedClass(GetType(Polyline3d), True)

        Dim FigRes As PromptEntityResult = ActEdt.GetEntity(FigOpts)

        If FigRes.Status <> PromptStatus.OK Then Exit Sub

        Dim DoSave As Boolean = True

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ID As ObjectId = FigRes.ObjectId
            Dim Fig As Entity = Trans.GetObject(ID, OpenMode.ForWrite)
            Dim PikPnt As Point3d = FigRes.PickedPoint

            ' Closed figures and figures whose ends meet without being marked closed are refused;
            ' nothing is written, and the transaction only commits unchanged data.
            If Fig.IsClosed Then

                EchoString(ActEdt, "DS> Selected Figure Is Closed !!!", True)

            Else

                Dim Vtcs As List(Of Vertex3d) = GenFigures.GetData(Fig)

                If Vertex3dList.ClosesBad(Vtcs) Then

                    EchoString(ActEdt, "DS> Selected Figure Is Improperly Closed !!!", True)

                Else

                    ' The whole part of SegNdx is the segment's start vertex, and the fractional
                    ' part shows where along that segment the pick fell.
                    Dim SegNdx As Double = SupExtCurve.Segment(CType(Fig, Curve), PikPnt)
                    Dim SegRem As Double = SegNdx - Fix(SegNdx)

                    Dim SatIdx As Integer
                    Dim EndIdx As Integer

                    If SegRem = 0 Then
                        SatIdx = CInt(Fix(SegNdx) - 0)
                        ' SegRem picks which vertex moves. At 2.3 the pick is nearer vertex 2, so
                        ' vertex 2 moves with vertex 3 as the anchor; at 2.7 vertex 3 moves,
                        ' anchored at vertex 2. A whole number moves that vertex, anchored at the
                        ' one before it; the first vertex, at 0, is anchored at the one after it.
                        EndIdx = If(SegNdx = 0, 1, CInt(Fix(SegNdx) - 1))
                    ElseIf SegRem < 0.5 Then
                        SatIdx = CInt(Fix(SegNdx) + 0)
                        EndIdx = CInt(Fix(SegNdx) + 1)
                    Else
                        SatIdx = CInt(Fix(SegNdx) + 1)
                        EndIdx = CInt(Fix(SegNdx) + 0)
                    End If

                    Dim SatPnt As Point3d = Vtcs(SatIdx).Point
                    Dim EndPnt As Point3d = Vtcs(EndIdx).Point

                    ' The azimuth and horizontal length run from the anchor to the moving vertex;
                    ' the False argument gives the length without height, unlike the 3D length
                    ' used below.
                    Dim SegAzm As Double = (EndPnt.Azimuth(SatPnt))
                    Dim SegLen As Double = (EndPnt).Distance(SatPnt, False)
                    Dim SegSlp As Double = (EndPnt).SlopeTo(SatPnt)

                    If DisGlyTog Then

                        DrawDot(ActEdt, EndPnt, 10)
                        DrawPlus(ActEdt, PikPnt, 10)
                        DrawArrow(ActEdt, SatPnt, SegAzm, 10)

                    End If

                    Dim KeyOpts As New PromptKeywordOptions("" & vbCrLf & "DS> Method:")

                    KeyOpts.Keywords.Add("Distance")
                    KeyOpts.Keywords.Add("Elevation")
                    KeyOpts.Keywords.Add("Surface")
                    ' The default method comes from the registry, as in Scale.
                    KeyOpts.Keywords.Default = CStr(RegGetValue("MapWorks", "FigExtEnd", "PrcMth", "Elevation"))

                    Dim KeyRes As PromptResult = ActEdt.GetKeywords(KeyOpts)

                    If KeyRes.Status = PromptStatus.OK Or KeyRes.Status = PromptStatus.Keyword Then

                        RegPutValue("MapWorks", "FigExtEnd", "PrcMth", KeyRes.StringResult)

                        Select Case KeyRes.StringResult.ToUpper

                            Case "DISTANCE"

                                Dim OldDis As Double = (EndPnt).Distance(SatPnt, True)

                                EchoString(ActEdt, "DS> Current Segment (3D): " & OldDis.ToString("0.000"), True)

                                Dim NewOpts As New PromptDoubleOptions("" & vbCrLf & "DS> Distance (3D):")

                                Dim NewRes As PromptDoubleResult = ActEdt.GetDouble(NewOpts)

                                If NewRes.Status <> PromptStatus.OK Then Exit Select

                                ' Dividing by the ratio of 3D to horizontal length keeps the
                                ' grade. Anchor (0,0,0) and vertex (3,0,4) give a ratio of 5/3, so
                                ' a new length of 10 gives a horizontal length of 6 and an
                                ' elevation of 8.
                                Dim DisRat As Double = OldDis / SegLen
                                Dim VerDif As Double = (SatPnt.Z - EndPnt.Z)
                                Dim NewScl As Double = (NewRes.Value / DisRat)
                                Dim NewElv As Double = EndPnt.Z + VerDif * (NewScl / SegLen)

                                Vtcs(SatIdx).Point = SupExtMath.PntPolar(EndPnt, SegAzm, NewScl, NewElv)

                            Case "ELEVATION"

                                If SegSlp <> 0 Then

                                    Dim NewOpts As New PromptDoubleOptions("" & vbCrLf & "DS> Elevation:")
                                    NewOpts.DefaultValue = SatPnt.Z

                                    Dim NewRes As PromptDoubleResult = ActEdt.GetDouble(NewOpts)

                                    If NewRes.Status <> PromptStatus.OK Then Exit Select

                                    ' The horizontal change is the height change divided by
                                    ' SegSlp. With a slope of 0.5, a horizontal length of 10 and a
                                    ' rise of 2, the vertex moves out to 14.
                                    Dim ElvDif As Double = NewRes.Value - SatPnt.Z
                                    Dim LenDif As Double = ElvDif / SegSlp
                                    Dim TotLen As Double = SegLen + LenDif
                                    Dim NewPnt As Point3d = SupExtMath.PntPolar(EndPnt, SegAzm, TotLen, NewRes.Value)

                                    Vtcs(SatIdx).Point = NewPnt

                                Else

                                    EchoString(ActEdt, "DS> Flat Segment, Elevation Option Not Applicable !!!", True)

                                    ' Clearing DoSave keeps the vertices from being written back.
                                    DoSave = False

                                End If

                            Case "SURFACE"

                                Dim SurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect

                                If SurInf.ValRes Then

                                    ' The line from the anchor through the moving vertex is tested
                                    ' against the chosen surface, and the vertex is replaced only
                                    ' when the intersection is valid.
                                    Dim SegPnt As Point3d = Surfaces.Intersection(SurInf.SurNam, EndPnt, SatPnt)

                                    If SegPnt.IsValid Then

                                        Vtcs(SatIdx).Point = SegPnt

                                        EchoString(ActEdt, "DS> Insersect: " & SegPnt.ToStringXYZ("0.00"), True)

                                    End If

                                End If

                        End Select

                        ' DoSave stays set for the Distance and Surface choices even when their
                        ' prompt is cancelled or no intersection is found, so the vertices are
                        ' written back unchanged in those cases.
                        If DoSave Then SetData(Fig, Vtcs)

                    End If

                End If

                If DisGlyTog Then DrawClear(ActEdt)

            End If

            Trans.Commit()
        End Using

    End Sub

End Module
