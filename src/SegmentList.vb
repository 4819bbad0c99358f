Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Public Module SegmentList
    Public Sub BreakCrossing(ByRef SegLst As List(Of Segment), BndPts As List(Of Point3d))

        Dim Returns As New List(Of Segment)

        For i = 0 To SegLst.Count - 1

            'Check if Segment endpoints are on the boundary.
            Dim IntPntCol As New List(Of Point3d)
            Dim OneSeg As Segment = SegLst(i)

            ' A segment that PntCoincident reports on the boundary within 0.01 is never split.
            If Not PntCoincident(BndPts, OneSeg.BegPnt, OneSeg.EndPnt, 0.01) Then

                'Iterate for intersecting points.
                For j = 0 To BndPts.Count - 2

                    Dim IntPnt As Point3d = Nothing
                    Dim IntInt As Integer = PntIntDirDir(OneSeg.BegPnt, OneSeg.EndPnt, BndPts(j), BndPts(j + 1), IntPnt)

                    'Intersection of two lines.
                    If IntInt = 1 Then

                        'Add only intersection points.
                        Dim IntElapsed As Double = PntElevOnLine(OneSeg.BegPnt, OneSeg.EndPnt, IntPnt)
                        SetElevAbsolute(IntPnt, IntElapsed)
                        IntPntCol.Add(IntPnt)

                    End If
                Next
            End If

            'Check for empty and return if empty.
            If IntPntCol.Count > 0 Then

                'Sort by distance ascending from first vertex.
                SortByDist(IntPntCol, OneSeg.BegPnt)

                'Add end vertices to create line start and end vertex.
                IntPntCol.Insert(0, OneSeg.BegPnt)
                IntPntCol.Add(OneSeg.EndPnt)

                For j = 0 To IntPntCol.Count - 2
                    ' The pieces carry only endpoints. Other members of the original, such as
                    ' BulFac, are not copied.
                    Dim SegMod As New Segment
                    SegMod.BegPnt = IntPntCol(j + 0)
                    SegMod.EndPnt = IntPntCol(j + 1)
                    Returns.Add(SegMod)
                Next

            Else

                Returns.Add(OneSeg)

            End If

        Next

        ' A new list replaces the caller's reference, which is why SegLst is ByRef.
        SegLst = New List(Of Segment)(Returns.ToArray)

    End Sub

    Public Sub CheckAdd(ByRef SegLst As List(Of Segment), AddSeg As Segment)

        Dim AlreadyExists As Boolean = False

        For Each OneSeg In SegLst

            ' Duplicates are matched in either direction within FuzzEquals tolerance.
            If FuzzEquals(OneSeg.BegPnt, AddSeg.BegPnt, True) AndAlso
                FuzzEquals(OneSeg.EndPnt, AddSeg.EndPnt, True) Then

                AlreadyExists = True
                Exit For

            End If

            If FuzzEquals(OneSeg.BegPnt, AddSeg.EndPnt, True) AndAlso
                FuzzEquals(OneSeg.EndPnt, AddSeg.BegPnt, True) Then

                AlreadyExists = True
                Exit For

            End If
        Next

        If Not AlreadyExists Then SegLst.Add(AddSeg)

    End Sub

    Public Sub CleanupBounds(ByRef SegLst As List(Of Segment), BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))))

        'Sort bounding polylines ascending by key.
        BndCol.Sort(AddressOf CompareKeys)

        'Add all values to initial index list.
        Dim CntLst As New List(Of Integer)
        For i = 0 To SegLst.Count - 1
            CntLst.Add(i)
        Next

        'Check each clean up line against each bounds in order. 
        For Each OneBnd In BndCol

            'One key.
            Dim Key As Integer = OneBnd.Key

            'One value.
            Dim Val As List(Of Point3d) = OneBnd.Value

            'Get polyline extents.
            Dim OneExt = SupExtPoint3d.Extents(Val)

            For i = 0 To SegLst.Count - 1

                ' CntLst holds segment indexes, not positions. Remove(i) drops the value i, and
                ' the list stays in ascending order, so the output keeps the input order.
                If CntLst.Contains(i) Then

                    'One clean up segment.
                    Dim OneSegLn As Segment = CType(SegLst(i), Segment)

                    'Ignore if clean up segment is coincident with the bounds.
                    If Not SupExtPoint3d.PntCoincident(Val, OneSegLn.BegPnt, OneSegLn.EndPnt, 0.01) Then

                        'One clean up extents.
                        Dim OneOutExt = SupExtPoint3d.Extents(Val)

                        'If not inside a polygon, exclude.
                        Dim BegPntInPoly As Boolean = SupExtMath.PntInPoly(OneSegLn.BegPnt, OneExt, Val, True)
                        Dim MidPntInPoly As Boolean = SupExtMath.PntInPoly(OneSegLn.MidPnt, OneExt, Val, True)
                        Dim EndPntInPoly As Boolean = SupExtMath.PntInPoly(OneSegLn.EndPnt, OneExt, Val, True)

                        ' Keys are 1 for include and 2 for exclude; any other key removes nothing.
                        ' A segment survives only if it lies wholly inside every include boundary
                        ' and not wholly inside any exclude boundary.
                        Select Case Key
                            Case 1 'Include.

                                If BegPntInPoly AndAlso
                           MidPntInPoly AndAlso
                           EndPntInPoly Then
                                Else

                                    'Doesn't qualify, remove from return. Doesn't matter how many times it is removed.
                                    CntLst.Remove(i)

                                End If

                            Case 2 'Exclude.

                                If BegPntInPoly AndAlso
                            MidPntInPoly AndAlso
                            EndPntInPoly Then

                                    'Qualifies, remove from return. Doesn't matter how many times it is removed.
                                    CntLst.Remove(i)

                                End If

                        End Select
                    End If
                End If
            Next

        Next

        'Return only counted line segments.
        Dim Returns As New List(Of Segment)
        For Each Val As Integer In CntLst
            Returns.Add(SegLst(Val))
        Next

        SegLst = New List(Of Segment)(Returns.ToArray)

    End Sub

    Public Function Contains(SegLst As List(Of Segment), IndOne As Integer, IndTwo As Integer) As Boolean

        Dim Returns As Boolean = False

        For Each SupExtSegment In SegLst

            ' Indexes match in either direction.
            If SupExtSegment.BegInd.Equals(IndOne) AndAlso
             SupExtSegment.EndInd.Equals(IndTwo) Then

                Returns = True

            ElseIf SupExtSegment.BegInd.Equals(IndTwo) AndAlso
           SupExtSegment.EndInd.Equals(IndOne) Then

                Returns = True

            End If

            If Returns Then Exit For

        Next

        Return Returns

    End Function

    Public Function Contains(SegLst As List(Of Segment), PntOne As Point3d, PntTwo As Point3d) As Boolean

        Dim Returns As Boolean = False

        For Each SupExtSegment In SegLst

            If SupExtPoint3d.FuzzEquals(SupExtSegment.BegPnt, PntOne, True) AndAlso
             SupExtPoint3d.FuzzEquals(SupExtSegment.EndPnt, PntTwo, True) Then

                Returns = True

            ElseIf SupExtPoint3d.FuzzEquals(SupExtSegment.BegPnt, PntTwo, True) AndAlso
               SupExtPoint3d.FuzzEquals(SupExtSegment.EndPnt, PntOne, True) Then

                Returns = True

            End If

            If Returns Then Exit For

        Next

        Return Returns

    End Function

    Public Sub CloseGaps(SegLst As List(Of Segment), GapTol As Double)
        'Close small gaps to the boundary.

        For i = 0 To SegLst.Count - 1

            Dim CurInd = i
            ' The last segment wraps to the first, so a closed loop also gets its closing gap
            ' checked. With a single segment, its own end is compared with its own begin.
            Dim NxtInd As Int32 = IIf(i = SegLst.Count - 1, 0, i + 1)

            Dim PntTwo As Point3d = SegLst(CurInd).EndPnt
            Dim PntFor As Point3d = SegLst(NxtInd).BegPnt

            ' Both ends move to the midpoint. For example, ends at (0,0) and (0.2,0) with a GapTol
            ' of 0.5 both become (0.1,0). A GapTol of 0 only joins ends that are exactly at the
            ' same distance zero.
            If SupExtMath.Distance(PntTwo, PntFor, False) <= GapTol Then
                Dim TmpPnt As Point3d = HalfWayTo(PntTwo, PntFor)
                SegLst(CurInd).EndPnt = TmpPnt
                SegLst(NxtInd).BegPnt = TmpPnt
            End If
        Next

    End Sub

    Public Function FindByEnds(SegLst As List(Of Segment), BegPnt As Point3d, EndPnt As Point3d) As Segment

        Dim Returns As Segment = Nothing

        For Each SupExtSegment In SegLst

            If SupExtPoint3d.FuzzEquals(SupExtSegment.BegPnt, BegPnt, True) AndAlso
             SupExtPoint3d.FuzzEquals(SupExtSegment.EndPnt, EndPnt, True) Then

                Returns = SupExtSegment
                Exit For

            ElseIf SupExtPoint3d.FuzzEquals(SupExtSegment.BegPnt, EndPnt, True) AndAlso
               SupExtPoint3d.FuzzEquals(SupExtSegment.EndPnt, BegPnt, True) Then

                ' On a backward match the Reversed copy is returned, not the stored segment.
                Returns = SupExtSegment.Reversed()
                Exit For

            End If

        Next

        Return Returns

    End Function

    Public Function HasIntersects(SegLst As List(Of Segment)) As Boolean

        Dim Returns As Boolean = False

        For j = 0 To SegLst.Count - 1

            For i = 0 To SegLst.Count - 1

                ' Every ordered pair is tested, except a segment against itself.
                If Not j.Equals(i) AndAlso
             SegLst(j).Intersects(SegLst(i)) Then

                    Returns = True
                    Exit For

                End If
            Next

        Next

        Return Returns

    End Function

    Public Function JoinVectors(SegLst As List(Of Segment)) As List(Of List(Of Point3d))

        'Declare return value.
        Dim Returns As New List(Of List(Of Point3d))

        'Keep track of survived segments in a loop.
        Dim SurCnt As Integer = 0

        'Keep track of utilized segments.
        Dim UtilLst(SegLst.Count - 1) As Boolean

        'Main loop.
        Do While SurCnt < SegLst.Count

            'Not null seg found.
            Dim NullSegFound As Boolean = False

            'Store utilized segment.
            Dim UtilInd As Integer = 0

            'Count down pointer.
            Dim CntDwn As Integer
            CntDwn = UtilLst.Length - 1

            'Find unutilized segment.
            For i = 0 To CntDwn

                If UtilLst(i) = False Then

                    'Return key.
                    UtilInd = i
                    Exit For

                End If
            Next

            'Declare joined vertices container.
            Dim JoinVert As New List(Of Point3d)

            'Create initial vertex collection.
            JoinVert.Add(SegLst(UtilInd).BegPnt)
            JoinVert.Add(SegLst(UtilInd).EndPnt)

            'Turn on as utilized.
            UtilLst(UtilInd) = True

            'Increase the found count.
            SurCnt += 1

            'Start search iteration when null segment is not found.
            Do Until NullSegFound

                'True only when next segment is found.
                Dim NxtFound As Boolean = False

                For i = 0 To SegLst.Count - 1

                    'Utilized must be false.
                    If UtilLst(i) = False Then

                        'Check the ends only.
                        'The last vertex in the list against either the start or end.
                        'The first vertex in the list against either the start or end.
                        If FuzzEquals(JoinVert(JoinVert.Count - 1), SegLst(i).BegPnt, True) Then

                            JoinVert.Add(SegLst(i).EndPnt)
                            UtilLst(i) = True
                            SurCnt += 1
                            NxtFound = True

                            Exit For

                        ElseIf FuzzEquals(JoinVert(0), SegLst(i).EndPnt, True) Then

                            JoinVert.Insert(0, SegLst(i).BegPnt)
                            UtilLst(i) = True
                            SurCnt += 1
                            NxtFound = True

                            Exit For

                        ElseIf FuzzEquals(JoinVert(JoinVert.Count - 1), SegLst(i).EndPnt, True) Then

                            JoinVert.Add(SegLst(i).BegPnt)
                            UtilLst(i) = True
                            SurCnt += 1
                            NxtFound = True

                            Exit For

                        ElseIf FuzzEquals(JoinVert(0), SegLst(i).BegPnt, True) Then

                            JoinVert.Insert(0, SegLst(i).EndPnt)
                            UtilLst(i) = True
                            SurCnt += 1
                            NxtFound = True

                            Exit For

                        End If
                    End If
                Next

                'No null segment is turned on, that means it was not found and is null.
                If Not NxtFound Then NullSegFound = True

            Loop

            'Add to the main collection.
            Returns.Add(JoinVert)

        Loop

        Return Returns

    End Function

    Public Function Normalized(SegLst As List(Of Segment)) As List(Of Segment)

        'Normalizes the segments to have an increasing X-Coordinate.

        Dim Returns As New List(Of Segment)

        For Each OneSeg In SegLst

            'Normalize the segment.
            OneSeg.Normalize()
            Returns.Add(OneSeg)

        Next

        Return Returns

    End Function

    Public Function Sequenced(SegLst As List(Of Segment), ClsPln As Boolean) As Polyline

        Dim Returns As New Polyline
        For i = 0 To SegLst.Count - 1
            ' Each vertex is the begin point of one segment and takes that segment's bulge. The
            ' last segment's end point is not added.
            Returns.AddVertexAt(i, SupExtPoint3d.To2D(SegLst(i).BegPnt), SegLst(i).BulFac, 0, 0)
        Next

        Return Returns

    End Function

    Public Function ToPolyline(SegLst As List(Of Segment)) As Polyline

        ' Only the first chain is used, so other chains are dropped. An empty list throws here
        ' because there is no chain 0.
        Dim Returns As Polyline = CType(SupExtPoint3d.ToPolyline(JoinVectors(SegLst)(0)), Polyline)

        For i = 0 To Returns.NumberOfVertices - 2
            Dim BegPnt As Point3d = Returns.GetPoint3dAt(i + 0)
            Dim EndPnt As Point3d = Returns.GetPoint3dAt(i + 1)
            ' A bulge is set only where a segment matches the vertex pair in either direction.
            ' Other vertices keep a bulge of 0.
            Dim FndSeg As Segment = FindByEnds(SegLst, BegPnt, EndPnt)
            If Not FndSeg Is Nothing Then
                Returns.SetBulgeAt(i, FndSeg.BulFac)
            End If
        Next

        SupExtPolyline.Audit(Returns)

        Return Returns

    End Function

    Private Function CompareKeys(PntOne As KeyValuePair(Of Integer, List(Of Point3d)),
                                 PntTwo As KeyValuePair(Of Integer, List(Of Point3d))) As Integer

        Dim Returns As Integer
        If PntOne.Key = PntTwo.Key Then
            Returns = 0
        ElseIf PntOne.Key < PntTwo.Key Then
            Returns = -1
        Else
            Returns = 1
        End If
        Return Returns

    End Function

End Module
