' Helpers for lightweight Teigha polylines. They read vertices and bulges, find the nearest vertex
' and clean up outlines (closing near-closed ones, dropping collinear or weeded vertices). They
' also change the start vertex, reverse, flatten 3D polylines, find a closing corner for a
' building point list and build shadow outlines. Reverse depends on SetOrigin, which depends on
' IndexOf for the new start vertex. Every method that deletes vertices first collects indexes in
' ascending order and then removes them highest first, so indexes still pending stay valid.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports TorneTix.SupExtPoint3d
Imports TorneTix.SupExtMath

Public Module SupExtPolyline

#Region "Check" ' #################################################################################

    ''' <summary>
    ''' When the gap between the first and last vertex, rounded to two decimals, is below 0.05, the
    ''' last vertex is removed and the polyline is closed. The closing segment then replaces the
    ''' duplicate end. For example, a gap of 0.044 rounds to 0.04 and closes, while 0.046 rounds to
    ''' 0.05 and stays open. UpgradeOpen requires the object to come from a transaction.
    ''' </summary>
    Public Sub Audit(ByRef PlnObj As Polyline)
        If Not PlnObj.Closed Then
            Dim StrPnt As Point3d = PlnObj.GetPoint3dAt(0)
            Dim EndPnt As Point3d = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
            If DotNetSupp.GenDouble.RoundTo(SupExtPoint3d.DistanceTo(StrPnt, EndPnt, False), 2) < 0.05 Then
                PlnObj.UpgradeOpen()
                PlnObj.RemoveVertexAt(PlnObj.NumberOfVertices - 1)
                PlnObj.Closed = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only vertex positions go to SupExtPoint3d.Clockwise, so bulges do not affect the result.
    ''' </summary>
    Public Function Clockwise(PlnObj As Polyline) As Boolean

        Dim PntLst As New List(Of Point3d)
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            PntLst.Add(PlnObj.GetPoint3dAt(I))
        Next

        Return SupExtPoint3d.Clockwise(PntLst)

    End Function

    ''' <summary>
    ''' The points come back in vertex order, and the closing segment of a closed polyline adds no
    ''' repeated start point.
    ''' </summary>
    Public Function EndPoints(PlnObj As Polyline) As List(Of Point3d)
        Dim PntLst As New List(Of Point3d)
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            PntLst.Add(PlnObj.GetPoint3dAt(I))
        Next

        Return PntLst
    End Function

    Public Function First(PlnObj As Polyline) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Both ByRef lists are replaced, never appended to. BulLst(i) is the bulge of the segment that
    ''' starts at PntLst(i).
    ''' </summary>
    <Extension()>
    Public Sub GetData(PlnObj As Polyline, ByRef PntLst As List(Of Point3d),
                       ByRef BulLst As List(Of Double))
        PntLst = New List(Of Point3d)
        BulLst = New List(Of Double)
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            PntLst.Add(PlnObj.GetPoint3dAt(I))
            BulLst.Add(PlnObj.GetBulgeAt(I))
        Next

    End Sub

    ''' <summary>
    ''' Returns -1 for a polyline with no vertices.
    ''' </summary>
    Public Function Last(PlnObj As Polyline) As Integer
        Return PlnObj.NumberOfVertices - 1
    End Function

    ''' <summary>
    ''' Distances are measured in XY only, and the nearest vertex within TolVal wins. A tie keeps
    ''' the lower index because the test is strictly less. With the default tolerance, any non-empty
    ''' polyline gives its nearest vertex. Example: vertices (0,0) and (10,0) with check point (7,0)
    ''' give distances 7 and 3, so TolVal 5 returns 1 and TolVal 2 returns -1.
    ''' </summary>
    Public Function IndexOf(PlnObj As Polyline, ChkPnt As Point3d,
                            Optional TolVal As Double = Double.MaxValue) As Integer
        Dim IdxNum As Integer = -1
        Dim ChkPnt2d As Point2d = SupExtPoint3d.To2D(ChkPnt)
        Dim ChkDis As Double = Double.MaxValue
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            Dim ObjPnt = PlnObj.GetPoint2dAt(I)
            Dim Dist As Double = ChkPnt2d.GetDistanceTo(ObjPnt)
            If Dist <= TolVal Then
                If Dist < ChkDis Then
                    IdxNum = I
                    ChkDis = Dist
                End If
            End If
        Next

        Return IdxNum
    End Function

    ''' <summary>
    ''' Applies only to straight-segment polylines. A vertex is dropped when the angle Angle3P
    ''' measures at it, between its two neighbours, equals 180 within 0.01. Every vertex is tested
    ''' against the original geometry before any removal.
    ''' </summary>
    Public Sub RemoveInline(PlnObj As Polyline)
        If Not PlnObj.HasBulges Then
            Dim NumLst As New List(Of Integer)
            ' On a closed polyline, vertex 0 has the last vertex as its previous neighbour. It is
            ' tested first so that NumLst stays in ascending order.
            If PlnObj.Closed Then
                Dim PntA As Point3d = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
                Dim PntB As Point3d = PlnObj.GetPoint3dAt(0)
                Dim PntC As Point3d = PlnObj.GetPoint3dAt(1)
                Dim Ang As Double = SupExtMath.Angle3P(PntB, PntA, PntC, True)
                If DotNetSupp.GenDouble.FuzzEqual(Ang, 180, 0.01) Then
                    NumLst.Add(0)
                End If
            End If
            For I As Integer = 1 To PlnObj.NumberOfVertices - 2
                Dim PntA As Point3d = PlnObj.GetPoint3dAt(I - 1)
                Dim PntB As Point3d = PlnObj.GetPoint3dAt(I - 0)
                Dim PntC As Point3d = PlnObj.GetPoint3dAt(I + 1)
                Dim Ang As Double = SupExtMath.Angle3P(PntB, PntA, PntC, True)
                If DotNetSupp.GenDouble.FuzzEqual(Ang, 180, 0.01) Then
                    NumLst.Add(I)
                End If
            Next
            ' The last vertex of a closed polyline wraps to vertex 0 as its next neighbour. It is
            ' added last, which keeps the list ascending for the reverse below.
            If PlnObj.Closed Then
                Dim PntA As Point3d = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 2)
                Dim PntB As Point3d = PlnObj.GetPoint3dAt(PlnObj.NumberOfVertices - 1)
                Dim PntC As Point3d = PlnObj.GetPoint3dAt(0)
                Dim Ang As Double = SupExtMath.Angle3P(PntB, PntA, PntC, True)
                If DotNetSupp.GenDouble.FuzzEqual(Ang, 180, 0.01) Then
                    NumLst.Add(PlnObj.NumberOfVertices - 1)
                End If
            End If
            NumLst.Reverse()
            For Each I As Integer In NumLst
                PlnObj.RemoveVertexAt(I)
            Next
        End If
    End Sub

    ''' <summary>
    ''' The ByRef variable is replaced by a reversed clone; on a closed polyline the start point is
    ''' restored, so the same vertex stays first.
    ''' </summary>
    Public Sub Reverse(ByRef PlnObj As Polyline)
        ' The start point is captured before cloning, because ReverseCurve makes the old last
        ' vertex the start. The caller's original object is left unchanged.
        Dim OrgPnt As Point3d = PlnObj.StartPoint
        PlnObj = PlnObj.Clone
        PlnObj.ReverseCurve()
        If PlnObj.Closed Then SetOrigin(PlnObj, OrgPnt)
    End Sub

    ''' <summary>
    ''' Rotates the vertex order so the vertex nearest NewOrg becomes index 0. Bulge and widths move
    ''' with each vertex, so each arc stays on its segment. Example: four vertices with StrNum 2 are
    ''' rewritten in the order 2, 3, 0, 1. Vertices are overwritten in place, so the count never
    ''' changes.
    ''' </summary>
    Public Sub SetOrigin(ByRef PlnObj As Polyline, NewOrg As Point3d)
        Dim StrNum As Integer = SupExtPolyline.IndexOf(PlnObj, NewOrg)

        Dim P2DLst As New List(Of Point2d)(PlnObj.NumberOfVertices)
        Dim BulLst As New List(Of Double)(PlnObj.NumberOfVertices)
        Dim StaLst As New List(Of Double)(PlnObj.NumberOfVertices)
        Dim EndLst As New List(Of Double)(PlnObj.NumberOfVertices)
        For I As Integer = StrNum To PlnObj.NumberOfVertices - 1
            P2DLst.Add(PlnObj.GetPoint2dAt(I))
            BulLst.Add(PlnObj.GetBulgeAt(I))
            StaLst.Add(PlnObj.GetStartWidthAt(I))
            EndLst.Add(PlnObj.GetEndWidthAt(I))
        Next
        For I As Integer = 0 To StrNum - 1
            P2DLst.Add(PlnObj.GetPoint2dAt(I))
            BulLst.Add(PlnObj.GetBulgeAt(I))
            StaLst.Add(PlnObj.GetStartWidthAt(I))
            EndLst.Add(PlnObj.GetEndWidthAt(I))
        Next

        ' Upgrades only when needed, so a polyline already open for write, or a clone outside any
        ' database, is written directly.
        If Not PlnObj.IsWriteEnabled Then PlnObj.UpgradeOpen()
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            PlnObj.SetPointAt(I, P2DLst(I))
            PlnObj.SetBulgeAt(I, BulLst(I))
            PlnObj.SetStartWidthAt(I, StaLst(I))
            PlnObj.SetEndWidthAt(I, EndLst(I))
        Next

    End Sub

    Public Sub Weed(ByRef PlnObj As Polyline, DefAng As Double, MinDis As Double, MaxDis As Double)
        Dim OldAng As Double = 0
        Dim NumLst As New List(Of Integer)
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            ' The last vertex of an open polyline has no outgoing segment and is always kept.
            If I = PlnObj.NumberOfVertices - 1 AndAlso Not PlnObj.Closed Then
                NumLst.Add(I)
                Exit For
            End If
            ' On a closed polyline, the last segment wraps back to vertex 0.
            Dim NxtNum As Integer = IIf(I < PlnObj.NumberOfVertices - 1,
                                        I + 1, 0)
            Dim PntA As Point3d = PlnObj.GetPoint3dAt(I)
            Dim PntB As Point3d = PlnObj.GetPoint3dAt(NxtNum)
            Dim DirAng As Double = SupExtMath.Azimuth(PntA, PntB)
            Dim Dist As Double = SupExtMath.Distance(PntA, PntB, False)
            ' IEEERemainder folds the difference into -180..180, so 350 against 10 counts as a 20
            ' degree turn. Because OldAng starts at 0, the first segment is compared with azimuth
            ' 0.
            If Math.Abs(Math.IEEERemainder(DirAng - OldAng, 360)) >= DefAng Then
                If Dist >= MinDis Then
                    NumLst.Add(I)
                    OldAng = DirAng
                End If
            Else
                If Dist >= MaxDis Then
                    NumLst.Add(I)
                    OldAng = DirAng
                End If
            End If
        Next

        Dim ExtLst As New List(Of Integer)
        For I As Integer = 0 To PlnObj.NumberOfVertices - 1
            If Not NumLst.Contains(I) Then ExtLst.Add(I)
        Next

        ExtLst.Reverse()
        For Each I As Integer In ExtLst
            PlnObj.RemoveVertexAt(I)
        Next

    End Sub

#End Region ' Check-Properties ###################################################################

#Region "Conversion" ' ############################################################################

    ''' <summary>
    ''' Counts by walking the vertex ObjectIds and opening each one. This needs a database-resident
    ''' polyline and an active transaction.
    ''' </summary>
    Public Function NumberOfVertices(PlnObj As Polyline3d) As Integer
        Dim Num As Integer = 0
        For Each ObjId As ObjectId In PlnObj
            Dim DbjVtx As PolylineVertex3d =
                ObjId.GetObject(OpenMode.ForRead)
            Num += 1
        Next
        Return Num
    End Function

    Public Function ToPolyline(PlnObj As Polyline3d) As Polyline

        Dim NewPln As New Polyline
        ' Copies the common entity properties of the 3D polyline, such as layer and colour.
        NewPln.SetPropertiesFrom(PlnObj)

        ' For a polyline in a database, vertex positions are read directly, and Z is dropped along
        ' with any bulge or width.
        If PlnObj.Database IsNot Nothing Then
            Dim Idx As Integer = 0
            For Each ObjId As ObjectId In PlnObj
                Dim DbjVtx As PolylineVertex3d =
                    ObjId.GetObject(OpenMode.ForRead)
                NewPln.AddVertexAt(Idx, SupExtPoint3d.To2D(DbjVtx.Position), 0, 0, 0)
                Idx += 1
            Next
            NewPln.Closed = PlnObj.Closed
        Else
            Dim PntLst As New List(Of Point3d)
            Dim CurEnd As Double = PlnObj.EndParam
            ' Outside a database, the code samples points at whole-number parameters 0, 1, 2 …
            ' EndParam, since the Double loop steps by 1. On a closed polyline, the sample at
            ' EndParam lands back on the start.
            For I As Double = 0 To CurEnd
                Dim Pnt As Point3d = PlnObj.GetPointAtParameter(I)
                PntLst.Add(Pnt)
            Next
            ' The sampled points go through SupExtPoint3d.Closed with a 1e-8 tolerance before they
            ' become vertices.
            PntLst = SupExtPoint3d.Closed(PntLst, False, 0.00000001)
            For I As Integer = 0 To PntLst.Count - 1
                NewPln.AddVertexAt(I, SupExtPoint3d.To2D(PntLst(I)), 0, 0, 0)
            Next
            NewPln.Closed = PlnObj.Closed
        End If

        Return NewPln

    End Function

    ''' <summary>
    ''' Finds where a line perpendicular to the first segment at the start point meets a line
    ''' perpendicular to the last segment at the end point. Each perpendicular is built both ways,
    ''' 100 times the start-to-end gap long, and the first pairing for which PntIntDirDir returns 1
    ''' supplies the result. With fewer than three points or no hit, the returned Point3d is the
    ''' default (0,0,0).
    ''' </summary>
    Public Function PolyBldgClose(ByRef PrcDat As List(Of Point3d)) As Point3d

        Dim TmpPnt As Point3d = Nothing
        Dim IntPnt As New Point3d
        If PrcDat.Count > 2 Then
            Dim StrPnt As Point3d = PrcDat(0)
            Dim SecPnt As Point3d = PrcDat(1)
            Dim EndPnt As Point3d = PrcDat(PrcDat.Count - 1)
            Dim PenPnt As Point3d = PrcDat(PrcDat.Count - 2)

            '#### Build Temp Plines
            Dim RefDir As Double = SupExtMath.Azimuth(StrPnt, SecPnt)
            Dim EndDir As Double = SupExtMath.Azimuth(EndPnt, PenPnt)
            Dim LinLen As Double = SupExtMath.Distance(StrPnt, EndPnt, False) * 100
            Dim StrHgh As Point3d = SupExtMath.PntPolar(StrPnt, RefDir + 90, LinLen, Double.MinValue)
            Dim StrTip As Point3d = SupExtMath.PntPolar(StrPnt, RefDir + 270, LinLen, Double.MinValue)
            Dim EndHgh As Point3d = SupExtMath.PntPolar(EndPnt, EndDir + 90, LinLen, Double.MinValue)
            Dim EndTip As Point3d = SupExtMath.PntPolar(EndPnt, EndDir + 270, LinLen, Double.MinValue)

            If SupExtMath.PntIntDirDir(StrPnt, StrHgh, EndPnt, EndHgh, IntPnt) = 1 OrElse
                SupExtMath.PntIntDirDir(StrPnt, StrTip, EndPnt, EndHgh, IntPnt) = 1 OrElse
                SupExtMath.PntIntDirDir(StrPnt, StrHgh, EndPnt, EndTip, IntPnt) = 1 OrElse
                SupExtMath.PntIntDirDir(StrPnt, StrTip, EndPnt, EndTip, IntPnt) = 1 Then
                Dim SecAng As Double = SupExtMath.Azimuth(EndPnt, StrPnt)
                Dim SecDis As Double = SupExtMath.Distance(EndPnt, StrPnt, False)
                Dim FirAng As Double = SupExtMath.Azimuth(EndPnt, IntPnt)
                Dim FirDis As Double = SupExtMath.Distance(EndPnt, IntPnt, False)
                ' CInt rounds the angle difference, so differences below 1.5 degrees fall through.
                ' Only a real corner is considered for the elevation step.
                If CInt(Math.Abs(SecAng - FirAng)) > 1 Then
                    ' When SupExtPoint3d.IsFlat reports the list as flat, IntPnt is passed to
                    ' SetElevAbsolute with the Z of the first point.
                    If SupExtPoint3d.IsFlat(PrcDat, -1) Then
                        '#### Adjust Point Elev
                        SupExtPoint3d.SetElevAbsolute(IntPnt, PrcDat(0).Z)
                    End If
                End If
                TmpPnt = IntPnt
            End If
        End If

        Return TmpPnt
    End Function
#End Region

#Region "Shadow"
    ''' <summary>
    ''' Expects at least four corner points, indexes 0 to 3. It returns a closed outline where each
    ''' corner is replaced by two points FilRad along its adjacent edges, joined by an arc.
    ''' </summary>
    Public Function PolyShadowRnd(PntLst As List(Of Point3d), PlnWid As Double, FilRad As Double) As Polyline
        Dim NewPln As New Polyline(8)

        Dim StrCor As Point3d = SupExtMath.PntPolar(PntLst(0), SupExtMath.Azimuth(PntLst(0), PntLst(1)), FilRad, Double.MinValue)
        Dim StrFil As Point3d = SupExtMath.PntPolar(PntLst(0), SupExtMath.Azimuth(PntLst(0), PntLst(3)), FilRad, Double.MinValue)
        Dim SecCor As Point3d = SupExtMath.PntPolar(PntLst(1), SupExtMath.Azimuth(PntLst(1), PntLst(0)), FilRad, Double.MinValue)
        Dim SecFil As Point3d = SupExtMath.PntPolar(PntLst(1), SupExtMath.Azimuth(PntLst(1), PntLst(2)), FilRad, Double.MinValue)
        Dim EndFil As Point3d = SupExtMath.PntPolar(PntLst(2), SupExtMath.Azimuth(PntLst(2), PntLst(1)), FilRad, Double.MinValue)
        Dim EndCor As Point3d = SupExtMath.PntPolar(PntLst(2), SupExtMath.Azimuth(PntLst(2), PntLst(3)), FilRad, Double.MinValue)
        Dim ThdFil As Point3d = SupExtMath.PntPolar(PntLst(3), SupExtMath.Azimuth(PntLst(3), PntLst(2)), FilRad, Double.MinValue)
        Dim ThdCor As Point3d = SupExtMath.PntPolar(PntLst(3), SupExtMath.Azimuth(PntLst(3), PntLst(0)), FilRad, Double.MinValue)

        Dim StrPnt As Point3d = PntLst(3)
        ' A bulge is tan(θ/4), and tan(22.5°) ≈ 0.41421356, so each arc spans 90 degrees. The
        ' negative sign makes it clockwise. A clean fillet therefore assumes right-angled corners.
        Dim FilVal = -0.41421356

        NewPln.AddVertexAt(0, SupExtPoint3d.To2D(StrCor), 0, 0, 0)
        NewPln.AddVertexAt(1, SupExtPoint3d.To2D(SecCor), FilVal, 0, 0)
        NewPln.AddVertexAt(2, SupExtPoint3d.To2D(SecFil), 0, 0, 0)
        ' Widths start at the arc around corner 2 and taper 0 to PlnWid. Edge 2-3, the arc at
        ' corner 3 and edge 3-0 carry the full width, and the arc at corner 0 tapers back to 0.
        ' The wide band forms the shadow along those two edges.
        NewPln.AddVertexAt(3, SupExtPoint3d.To2D(EndFil), FilVal, 0, PlnWid)
        NewPln.AddVertexAt(4, SupExtPoint3d.To2D(EndCor), 0, PlnWid, PlnWid)
        NewPln.AddVertexAt(5, SupExtPoint3d.To2D(ThdFil), FilVal, PlnWid, PlnWid)
        NewPln.AddVertexAt(6, SupExtPoint3d.To2D(ThdCor), 0, PlnWid, PlnWid)
        NewPln.AddVertexAt(7, SupExtPoint3d.To2D(StrFil), FilVal, PlnWid, 0)
        NewPln.Closed = True

        Return NewPln
    End Function

    ''' <summary>
    ''' Square variant with six vertices. Corners 1 and 3 stay sharp. StrCor and EndFil sit half a
    ''' width along edges 0-1 and 2-1, while StrFil and EndCor sit a full width along edges 0-3 and
    ''' 2-3.
    ''' </summary>
    Public Function PolyShadowSqr(PntLst As List(Of Point3d), PlnWid As Double) As Polyline
        Dim NewPln As New Polyline(6)

        Dim StrCor As Point3d = SupExtMath.PntPolar(PntLst(0), SupExtMath.Azimuth(PntLst(0), PntLst(1)), PlnWid * 0.5, Double.MinValue)
        Dim StrFil As Point3d = SupExtMath.PntPolar(PntLst(0), SupExtMath.Azimuth(PntLst(0), PntLst(3)), PlnWid, Double.MinValue)
        Dim SecCor As Point3d = PntLst(1)
        Dim EndFil As Point3d = SupExtMath.PntPolar(PntLst(2), SupExtMath.Azimuth(PntLst(2), PntLst(1)), PlnWid * 0.5, Double.MinValue)
        Dim EndCor As Point3d = SupExtMath.PntPolar(PntLst(2), SupExtMath.Azimuth(PntLst(2), PntLst(3)), PlnWid, Double.MinValue)
        Dim ThdCor As Point3d = PntLst(3)

        NewPln.AddVertexAt(0, SupExtPoint3d.To2D(StrCor), 0, 0, 0)
        NewPln.AddVertexAt(1, SupExtPoint3d.To2D(SecCor), 0, 0, 0)
        ' The segments from EndFil to EndCor and from StrFil to StrCor cut diagonally across
        ' corners 2 and 0, tapering between 0 and PlnWid. Edges 2-3 and 3-0 carry the full width,
        ' and the two edges through corner 1 have none.
        NewPln.AddVertexAt(2, SupExtPoint3d.To2D(EndFil), 0, 0, PlnWid)
        NewPln.AddVertexAt(3, SupExtPoint3d.To2D(EndCor), 0, PlnWid, PlnWid)
        NewPln.AddVertexAt(4, SupExtPoint3d.To2D(ThdCor), 0, PlnWid, PlnWid)
        NewPln.AddVertexAt(5, SupExtPoint3d.To2D(StrFil), 0, PlnWid, 0)
        NewPln.Closed = True

        Return NewPln
    End Function

#End Region

End Module
