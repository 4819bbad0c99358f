' Builds a Delaunay triangulation by incremental insertion (Bowyer-Watson). After duplicate points
' are purged, a large super triangle around all points is seeded. Each point in turn deletes every
' triangle whose circumcircle contains it, and the point is then joined to the boundary edges of
' the hole left behind. Triangles are held as parallel index arrays Vert1 to Vert3, with
' circumcentres X and Y and squared radii X2Y2 filled by CircumCircle. At the end, triangles that
' use a super triangle vertex are dropped, and when IsPoly is set only triangles whose centroid
' lies inside the input outline are returned.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Public Module Triangulation
    Public Function Triangulate(PntLst As List(Of Point3d), Optional IsPoly As Boolean = True) As List(Of Triangle)
        Dim Start As Date = Now()

        ' Copies the input so PurgeDups can remove repeats without changing the caller's list;
        ' PntLst itself is used later as the outline for the enclosure test.
        Dim Pnts As New List(Of Point3d)(PntLst.ToArray())
        SupExtPoint3d.PurgeDups(Pnts, False)

        Dim I1 As Integer, N As UInteger, J As UInteger, K As UInteger = Nothing
        Dim nv As Integer = Pnts.Count

        ' Array sizes are bounded by the unique point count nv: up to nv*4 triangles, and up to
        ' nv*5 buffered edges for each insertion.
        Dim Vert1(nv * 4) As UInteger
        Dim Vert2(nv * 4) As UInteger
        Dim Vert3(nv * 4) As UInteger

        Dim X(nv * 4) As Double
        Dim Y(nv * 4) As Double
        Dim X2Y2(nv * 4) As Double

        Dim EdgeBeg(nv * 5) As Integer
        Dim EdgeEnd(nv * 5) As Integer

        Dim Exts As Extents3d = Pnts.Extents
        Dim Center As Point3d = Exts.Center

        ' The super triangle's vertices go after the real points at indices nv, nv+1 and nv+2,
        ' which is how the final pass recognises them. Its size scales with width plus height, and
        ' the added constants keep it from collapsing when the extents are zero.
        Pnts.Add(New Point3d(Center.X - 90 * (Exts.Width + Exts.Height) - 100, Center.Y - 50 * (Exts.Width + Exts.Height) - 100, 0))
        Vert1(0) = Pnts.Count - 1
        Pnts.Add(New Point3d(Center.X + 90 * (Exts.Width + Exts.Height) + 100, Center.Y - 50 * (Exts.Width + Exts.Height) - 100, 0))
        Vert2(0) = Pnts.Count - 1
        Pnts.Add(New Point3d(Center.X, Center.Y + 100 * (Exts.Width + Exts.Height + 1), 0))
        Vert3(0) = Pnts.Count - 1
        N = 1

        Call CircumCircle(Pnts(Vert1(0)), Pnts(Vert2(0)), Pnts(Vert3(0)), X(0), Y(0), X2Y2(0))

        For I As Integer = 0 To nv - 1
            I1 = 0
            J = 0
            'Set up the edge buffer.
            'If the point (Xp,Yp) lies inside the circumcircle then the
            'three edges of that triangle are added to the edge buffer
            'and that triangle is removed.
            Do While I1 < N
                ' The offset from the stored circumcentre is squared and compared with X2Y2, which
                ' is already squared, so no square root is needed. A point exactly on the circle
                ' does not remove the triangle.
                Dim Xi As Double = X(I1) - Pnts(I).X
                Dim Yi As Double = Y(I1) - Pnts(I).Y
                If Xi * Xi + Yi * Yi < X2Y2(I1) Then 'if inside circum-circle segment
                    EdgeBeg(J) = Vert1(I1) : EdgeEnd(J) = Vert2(I1) : J += 1
                    EdgeBeg(J) = Vert2(I1) : EdgeEnd(J) = Vert3(I1) : J += 1
                    EdgeBeg(J) = Vert3(I1) : EdgeEnd(J) = Vert1(I1) : J += 1
                    ' Deletes the triangle by moving the last one into its slot; I1 steps back so
                    ' the moved triangle is tested too.
                    N -= 1 : Vert1(I1) = Vert1(N) : Vert2(I1) = Vert2(N) : Vert3(I1) = Vert3(N) : X(I1) = X(N) : Y(I1) = Y(N) : X2Y2(I1) = X2Y2(N)
                    I1 -= 1
                End If
                I1 += 1
            Loop
            'Tag the multiple edges by setting their endpoints to -1
            For I1 = 0 To J - 2
                Dim I2 As Integer = I1 + 1
                Do While I2 < J
                    If EdgeBeg(I1) = EdgeEnd(I2) AndAlso EdgeEnd(I1) = EdgeBeg(I2) Then 'repeated line
                        EdgeBeg(I1) = -1 : EdgeEnd(I1) = -1 : EdgeBeg(I2) = -1 : EdgeEnd(I2) = -1
                    End If
                    I2 += 1
                Loop
            Next
            'Form new triangles for the current point
            'Skipping over any tagged edges.
            For I1 = 0 To J - 1
                If EdgeBeg(I1) >= 0 AndAlso EdgeEnd(I1) >= 0 Then
                    Vert1(N) = EdgeBeg(I1) : Vert2(N) = EdgeEnd(I1) : Vert3(N) = I
                    If CircumCircle(Pnts(Vert1(N)), Pnts(Vert2(N)), Pnts(Vert3(N)), X(N), Y(N), X2Y2(N)) = False Then K += 1
                    N += 1
                End If
            Next
        Next

        'Throw out super triangle
        Dim Idx As Integer = 0
        Do While Idx < N
            ' Any index at or above nv is a super triangle vertex; the removal uses the same
            ' swap-and-step-back pattern as the insertion loop.
            If Vert1(Idx) >= nv OrElse Vert2(Idx) >= nv OrElse Vert3(Idx) >= nv Then
                N -= 1
                Vert1(Idx) = Vert1(N) : Vert2(Idx) = Vert2(N) : Vert3(Idx) = Vert3(N) : X(Idx) = X(N) : Y(Idx) = Y(N) : X2Y2(Idx) = X2Y2(N)
                Idx -= 1
            End If
            Idx += 1
        Loop

        Debug.Print("Triangulation Points: " & PntLst.Count & " Triangles: " & N & " Time: " & (Now() - Start).ToString())

        Dim Rtn As New List(Of Triangle)
        ' N is unsigned, so this guard keeps 0 - 1 out of the loop bound.
        If N > 0 Then
            For TriIdx As UInteger = 0 To N - 1
                Dim Sel As Boolean = True
                Dim Tri As New Triangle(Pnts(Vert1(TriIdx)), Pnts(Vert2(TriIdx)), Pnts(Vert3(TriIdx)), 0)
                ' The original list is treated as a closed outline, and triangles whose centroid
                ' falls outside it are dropped.
                If IsPoly Then Sel = PntLst.Encloses(Tri.Centroid(-1))
                If Sel Then Rtn.Add(Tri)
            Next
        End If

        Return Rtn
    End Function

    ''' <summary>
    ''' Intersects the perpendicular bisectors of P1P2 and P2P3, and r receives the squared distance
    ''' from the centre to P2. Example: (0,0), (2,0), (0,2) takes the d1 branch, giving xc = 1, m2 =
    ''' 1, yc = 1 and r = 2.
    ''' </summary>
    Public Function CircumCircle(P1 As Point3d, P2 As Point3d, P3 As Point3d, ByRef xc As Double, ByRef yc As Double, ByRef r As Double) As Boolean
        'Return TRUE if a valid circumcircle exists for the given
        'The coordinates of the circumcircle are returned in (Xc,Yc), and
        'the radius is returned in R.

        Dim CrcmCrc As Boolean = True
        Dim d1 As Double = Math.Abs(P1.Y - P2.Y)
        Dim d2 As Double = Math.Abs(P2.Y - P3.Y)

        ' If both edges are horizontal, all three points share one Y, so they are collinear and no
        ' circle exists.
        If d1 < 0.000001 AndAlso d2 < 0.000001 Then
            CrcmCrc = False
            xc = P1.X
            yc = P1.Y
            r = Double.MaxValue
        ElseIf d1 < 0.000001 Then
            Dim m2 As Double = -(P3.X - P2.X) / (P3.Y - P2.Y)
            Dim mx2 As Double = (P2.X + P3.X) / 2.0
            Dim my2 As Double = (P2.Y + P3.Y) / 2.0
            xc = (P2.X + P1.X) / 2.0
            yc = m2 * (xc - mx2) + my2
        ElseIf d2 < 0.000001 Then
            Dim m1 As Double = -(P2.X - P1.X) / (P2.Y - P1.Y)
            Dim mx1 As Double = (P1.X + P2.X) / 2.0
            Dim my1 As Double = (P1.Y + P2.Y) / 2.0
            xc = (P3.X + P2.X) / 2.0
            yc = m1 * (xc - mx1) + my1
        Else
            Dim m1 As Double = -(P2.X - P1.X) / (P2.Y - P1.Y)
            Dim m2 As Double = -(P3.X - P2.X) / (P3.Y - P2.Y)
            ' Equal bisector slopes mean the bisectors are parallel, which happens for collinear
            ' points, so they have no intersection.
            If Math.Abs(m1 - m2) < 0.000001 Then
                CrcmCrc = False
                xc = P1.X
                yc = P1.Y
                r = Double.MaxValue
            Else
                Dim mx1 As Double = (P1.X + P2.X) / 2.0
                Dim mx2 As Double = (P2.X + P3.X) / 2.0
                Dim my1 As Double = (P1.Y + P2.Y) / 2.0
                Dim my2 As Double = (P2.Y + P3.Y) / 2.0
                xc = (m1 * mx1 - m2 * mx2 + my2 - my1) / (m1 - m2)
                yc = m1 * (xc - mx1) + my1
            End If
        End If

        ' r is recomputed here on every path, including the ones that return False.
        Dim dx As Double = P2.X - xc
        Dim dy As Double = P2.Y - yc
        r = (dx * dx + dy * dy)

        Return CrcmCrc
    End Function

    ''' <summary>
    ''' Plain field holder; no code in this module fills or reads it.
    ''' </summary>
    Public Structure VolResults
        Dim ValRes As Boolean
        Dim CutAre As Double
        Dim CutVol As Double
        Dim FilAre As Double
        Dim FilVol As Double
        Dim NonAre As Double
        Dim FltAre As Double
        Dim PriAre As Double
        Dim SecAre As Double
        Dim TotAre As Double
    End Structure

End Module
