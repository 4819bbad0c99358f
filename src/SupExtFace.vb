''' <summary>
''' Measures and edits four-corner 3D faces: plan and surface area, mean elevation, centroid, unit
''' normal, plan azimuth, percent slope, edge lengths, perimeters and vertex order. Most measures
''' first call UniquePoints, and three unique corners mark a face as a triangle. Centroid and
''' Normal, and so Direction, compute a value only in that case, while Slope returns 0 otherwise.
''' Area3D relies on SubDivide to cut a four-corner face into a grid of small faces, sums their
''' triangles and then disposes every piece. Flatten and Reverse change the passed face in place
''' through SetVertexAt.
''' </summary>
Public Module SupExtFace
    '====================================================================================================
    Public Function Area2D(ByVal FacObj As Teigha.DatabaseServices.Face) As Double
        ' Splits the face along the 0-2 diagonal into triangles 0-1-2 and 0-2-3 and adds their
        ' plan areas; the diagonal choice matters only when the corners are not convex in plan.
        Dim Tri1, Tri2 As Triangle
        Tri1 = New Triangle(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), 0)
        Tri2 = New Triangle(FacObj.GetVertexAt(0), FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), 0)
        Return Tri1.Area2D + Tri2.Area2D
    End Function

    '====================================================================================================
    Public Function Area3D(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        ' Stays 0 when fewer than three unique corners remain, so a collapsed face reports no
        ' area.
        Dim Area As Double = 0
        Dim UniqPnts As List(Of Teigha.Geometry.Point3d)
        UniqPnts = UniquePoints(FacObj)

        ' Three unique corners lie in one plane, so a single triangle gives the exact surface
        ' area.
        If UniqPnts.Count = 3 Then

            Dim Tri As Triangle = New Triangle(UniqPnts(0), UniqPnts(1), UniqPnts(2), 0)
            Area = Tri.Area3D

        ElseIf UniqPnts.Count = 4 Then

            ' Four corners need not be coplanar, so the face is cut by SubDivide's default of 100
            ' into 100 by 100 = 10,000 small faces, each split into two triangles (20,000 in all),
            ' and their surface areas are summed to follow the twisted surface.
            Dim Bklist As List(Of Teigha.DatabaseServices.Face)
            Bklist = SubDivide(FacObj)

            For Each mem In Bklist
                Dim Tri1 As Triangle = New Triangle(mem.GetVertexAt(0), mem.GetVertexAt(1), mem.GetVertexAt(2), 0)
                Dim Tri2 As Triangle = New Triangle(mem.GetVertexAt(0), mem.GetVertexAt(2), mem.GetVertexAt(3), 0)
                Area = Area + Tri1.Area3D + Tri2.Area3D
            Next
            ' SubDivide's faces belong to the caller, so they are disposed here once their areas
            ' are taken.
            For Each mem In Bklist
                mem.Dispose()
            Next
        End If

        Return Area

    End Function

    '====================================================================================================
    Public Function Average(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        ' A triangle's repeated corner would weight one elevation twice, so only the unique
        ' corners are averaged. For Z values 10, 10, 10 and 14 on four distinct corners the result
        ' is 11.
        If IsTriangle(FacObj) Then
            Dim UniqPnts As List(Of Teigha.Geometry.Point3d) = UniquePoints(FacObj)
            Return (UniqPnts(0).Z + UniqPnts(1).Z + UniqPnts(2).Z) / 3
        Else
            Return (FacObj.GetVertexAt(0).Z + FacObj.GetVertexAt(1).Z + FacObj.GetVertexAt(2).Z + FacObj.GetVertexAt(3).Z) / 4
        End If

    End Function

    '====================================================================================================
    Public Function Centroid(ByVal FacObj As Teigha.DatabaseServices.Face) As Teigha.Geometry.Point3d

        ' The mean of the corners is computed only for a three-corner face; a four-corner face
        ' gets no computed value.
        If IsTriangle(FacObj) Then
            Dim UniqPts As List(Of Teigha.Geometry.Point3d)
            UniqPts = UniquePoints(FacObj)
            Dim X As Double = (UniqPts(0).X + UniqPts(1).X + UniqPts(2).X) / 3
            Dim Y As Double = (UniqPts(0).Y + UniqPts(1).Y + UniqPts(2).Y) / 3
            Dim Z As Double = (UniqPts(0).Z + UniqPts(1).Z + UniqPts(2).Z) / 3

            Return New Teigha.Geometry.Point3d(X, Y, Z)
        End If
    End Function

    '====================================================================================================
    Public Function Direction(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        ' Steps one unit along the face normal from the centroid and takes the azimuth of that
        ' step, giving the plan bearing the face leans toward. It inherits the triangle-only
        ' behaviour of Centroid and Normal.
        Dim ctd As Teigha.Geometry.Point3d
        ctd = Centroid(FacObj)
        Dim pnt As Teigha.Geometry.Point3d
        pnt = ctd.Add(Normal(FacObj))
        Return SupExtMath.Azimuth(ctd, pnt)

    End Function

    '====================================================================================================
    Public Sub Flatten(ByRef FacObj As Teigha.DatabaseServices.Face, ByVal SetElv As Double)

        ' Keeps each corner's plan position and overwrites only Z, so plan measures such as Area2D
        ' and Perimeter2D stay the same afterwards.
        For cnt = 0 To 3
            Dim oldPnt As Teigha.Geometry.Point3d = FacObj.GetVertexAt(cnt)
            Dim newPnt As Teigha.Geometry.Point3d = New Teigha.Geometry.Point3d(oldPnt.X, oldPnt.Y, SetElv)
            FacObj.SetVertexAt(cnt, newPnt)
        Next

    End Sub

    '====================================================================================================
    Public Function IsClockwise(ByVal FacObj As Teigha.DatabaseServices.Face) As Boolean
        Dim UniqPnts As List(Of Teigha.Geometry.Point3d)
        UniqPnts = UniquePoints(FacObj)
        ' Winding is judged on the unique corners only, so a triangle stored with a repeated
        ' fourth vertex is tested as three points.
        Return SupExtPoint3d.Clockwise(UniqPnts)
    End Function

    '====================================================================================================
    Public Function IsTriangle(ByVal FacObj As Teigha.DatabaseServices.Face) As Boolean
        Dim UniqPnts As List(Of Teigha.Geometry.Point3d)
        UniqPnts = UniquePoints(FacObj)
        Return (UniqPnts.Count = 3)
    End Function

    '====================================================================================================
    Public Function Lengths2D(ByVal FacObj As Teigha.DatabaseServices.Face, Optional ByVal IncZer As Boolean = False) As List(Of Double)

        ' A zero-length edge comes from a repeated vertex, or in plan from a vertical edge. It is
        ' left out unless IncZer is set. A triangle stored as 0, 1, 2, 2 gives three lengths by
        ' default and four with IncZer.
        Dim Blist As New List(Of Double)
        ' The loop walks this list to measure edges 0-1, 1-2, 2-3 and 3-0.
        Dim dlist As New List(Of Integer)({0, 1, 2, 3, 0})
        For cnt = 0 To dlist.Count - 2
            Dim dist As Double = SupExtMath.Distance(FacObj.GetVertexAt(dlist(cnt + 0)), FacObj.GetVertexAt(dlist(cnt + 1)), False)
            If dist > 0 Then
                Blist.Add(dist)
            Else
                If IncZer Then
                    Blist.Add(dist)
                End If
            End If
        Next

        Return Blist

    End Function

    '====================================================================================================
    Public Function Normal(ByVal FacObj As Teigha.DatabaseServices.Face) As Teigha.Geometry.Vector3d

        ' The zero vector assigned to the function name is what a non-triangle face returns.
        Normal = New Teigha.Geometry.Vector3d

        If IsTriangle(FacObj) Then
            Dim UniqPnts As List(Of Teigha.Geometry.Point3d)
            UniqPnts = UniquePoints(FacObj)
            ' U, V and W are the cross product (P1-P0) x (P2-P0). For P0 (0,0,0), P1 (1,0,0) and
            ' P2 (0,1,0) they are 0, 0 and 1, so a counter-clockwise plan order gives an upward
            ' normal.
            Dim U As Double = (UniqPnts(1).Y - UniqPnts(0).Y) * (UniqPnts(2).Z - UniqPnts(0).Z) - (UniqPnts(2).Y - UniqPnts(0).Y) * (UniqPnts(1).Z - UniqPnts(0).Z)
            Dim V As Double = (UniqPnts(1).Z - UniqPnts(0).Z) * (UniqPnts(2).X - UniqPnts(0).X) - (UniqPnts(2).Z - UniqPnts(0).Z) * (UniqPnts(1).X - UniqPnts(0).X)
            Dim W As Double = (UniqPnts(1).X - UniqPnts(0).X) * (UniqPnts(2).Y - UniqPnts(0).Y) - (UniqPnts(2).X - UniqPnts(0).X) * (UniqPnts(1).Y - UniqPnts(0).Y)
            Dim M As Double = Math.Pow(Math.Pow(U, 2) + Math.Pow(V, 2) + Math.Pow(W, 2), 0.5)
            U /= M : V /= M : W /= M
            Return New Teigha.Geometry.Vector3d(U, V, W)
        End If

    End Function

    '====================================================================================================
    Public Function Perimeter2D(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        Dim Dist As Double = 0
        ' The closing edge 3-0 is included, and a repeated vertex adds a zero-length edge, so
        ' triangles and quads are summed the same way.
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), False)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), False)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), False)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(3), FacObj.GetVertexAt(0), False)

        Return Dist

    End Function

    '====================================================================================================
    Public Function Perimeter3D(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        Dim Dist As Double = 0
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(1), True)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), True)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(2), FacObj.GetVertexAt(3), True)
        Dist += SupExtMath.Distance(FacObj.GetVertexAt(3), FacObj.GetVertexAt(0), True)
        Return Dist

    End Function

    '====================================================================================================
    Public Function Points(ByVal FacObj As Teigha.DatabaseServices.Face) As List(Of Teigha.Geometry.Point3d)

        ' Returns all four stored vertices in order, repeats included, unlike UniquePoints.
        Dim Blist As New List(Of Teigha.Geometry.Point3d)
        For cnt = 0 To 3
            Blist.Add(FacObj.GetVertexAt(cnt))
        Next
        Return Blist

    End Function

    '====================================================================================================
    Public Sub Reverse(ByVal FacObj As Teigha.DatabaseServices.Face)
        ' All corners are read before any is written back, so no vertex is overwritten while still
        ' needed. The order 0, 1, 2, 3 becomes 3, 2, 1, 0, which flips the winding and so the sign
        ' of Normal.
        Dim BList As New List(Of Teigha.Geometry.Point3d)
        For cnt = 0 To 3
            BList.Add(FacObj.GetVertexAt(cnt))
        Next
        BList.Reverse()
        For cnt = 0 To 3
            FacObj.SetVertexAt(cnt, BList(cnt))
        Next

    End Sub

    '====================================================================================================
    Public Function Slope(ByVal FacObj As Teigha.DatabaseServices.Face) As Double

        Dim UniqPnts As List(Of Teigha.Geometry.Point3d)
        UniqPnts = UniquePoints(FacObj)

        If UniqPnts.Count = 3 Then

            ' Same cross product as Normal. The percent grade is the horizontal part over the
            ' vertical part. For the plane z = 0.1x through (0,0,0), (1,0,0.1) and (0,1,0), U =
            ' -0.1, V = 0 and W = 1, giving 10. A clockwise corner order makes W, and so the
            ' result, negative.
            Dim U As Double = (UniqPnts(1).Y - UniqPnts(0).Y) * (UniqPnts(2).Z - UniqPnts(0).Z) - (UniqPnts(2).Y - UniqPnts(0).Y) * (UniqPnts(1).Z - UniqPnts(0).Z)
            Dim V As Double = (UniqPnts(1).Z - UniqPnts(0).Z) * (UniqPnts(2).X - UniqPnts(0).X) - (UniqPnts(2).Z - UniqPnts(0).Z) * (UniqPnts(1).X - UniqPnts(0).X)
            Dim W As Double = (UniqPnts(1).X - UniqPnts(0).X) * (UniqPnts(2).Y - UniqPnts(0).Y) - (UniqPnts(2).X - UniqPnts(0).X) * (UniqPnts(1).Y - UniqPnts(0).Y)

            Return 100 * (Math.Pow(Math.Pow(U, 2) + Math.Pow(V, 2), 0.5) / W)

        Else
            Return 0
        End If
    End Function

    '====================================================================================================
    '---once you have completed this method please call faco.dispose
    Public Function SubDivide(ByVal FacObj As Teigha.DatabaseServices.Face,
                          Optional ByVal NumDiv As Integer = 100) As List(Of Teigha.DatabaseServices.Face)

        ' The returned faces are new objects the caller must dispose, as Area3D does.
        Dim Bklist As New List(Of Teigha.DatabaseServices.Face)

        Dim ii, KIx As Integer, i, Dist, Inc As Double
        Dim PntsA As New List(Of Teigha.Geometry.Point3d)
        ' An edge on one plan position (a wall) is measured by its height, as PntOnLine steps along it.
        Dist = SupExtMath.Distance(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), SupExtMath.PntEqual(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2)))
        ' Each edge is sampled at distances 0, Inc, 2*Inc and so on, and the loop stops once
        ' NumDiv + 1 points exist. With the default 100 that is 101 points from vertex 1 to vertex
        ' 2.
        Inc = Dist / NumDiv
        i = 0
        Do
            PntsA.Add(SupExtMath.PntOnLine(FacObj.GetVertexAt(1), FacObj.GetVertexAt(2), i))
            i += Inc
        Loop Until PntsA.Count > NumDiv

        Dim PntsB As New List(Of Teigha.Geometry.Point3d)
        ' The opposite edge, from vertex 0 to vertex 3, is sampled the same way, so index k on
        ' both edges sits at the same fraction of its length.
        Dist = SupExtMath.Distance(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3), SupExtMath.PntEqual(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3)))
        Inc = Dist / NumDiv
        i = 0
        Do
            PntsB.Add(SupExtMath.PntOnLine(FacObj.GetVertexAt(0), FacObj.GetVertexAt(3), i))
            i += Inc
        Loop Until PntsB.Count > NumDiv

        ' Bounds 0..NumDiv give (NumDiv + 1) squared nodes. Row cnt runs from edge 0-3 at column 0
        ' to edge 1-2 at column NumDiv, so Grid(0,0) is vertex 0 and Grid(NumDiv,NumDiv) is vertex
        ' 2.
        Dim Grid(NumDiv, NumDiv)
        If PntsB.Count = PntsA.Count Then
            For cnt = 0 To PntsB.Count - 1

                Dim Std As Teigha.Geometry.Point3d = PntsB(cnt)
                Dim Ed As Teigha.Geometry.Point3d = PntsA(cnt)
                Dist = SupExtMath.Distance(Std, Ed, SupExtMath.PntEqual(Std, Ed))
                Inc = Dist / NumDiv

                i = 0
                KIx = 0
                Do
                    Grid(cnt, KIx) = SupExtMath.PntOnLine(Std, Ed, i)
                    i += Inc
                    KIx += 1
                Loop Until KIx > NumDiv

            Next
        End If

        ' Each cell takes its corners in the order (row, col), (row, col+1), (row+1, col+1),
        ' (row+1, col), which keeps the winding of the source face. NumDiv squared faces result,
        ' 10,000 by default.
        For jj = 0 To NumDiv - 1
            For ii = 0 To NumDiv - 1

                Dim Fo As New Teigha.DatabaseServices.Face
                Fo.SetVertexAt(0, Grid(jj + 0, ii + 0))
                Fo.SetVertexAt(1, Grid(jj + 0, ii + 1))
                Fo.SetVertexAt(2, Grid(jj + 1, ii + 1))
                Fo.SetVertexAt(3, Grid(jj + 1, ii + 0))
                Bklist.Add(Fo)

            Next
        Next

        Return Bklist

    End Function

    '====================================================================================================
    Public Function UniquePoints(ByVal FacObj As Teigha.DatabaseServices.Face) As List(Of Teigha.Geometry.Point3d)

        ' Vertices are offered to CheckAdd in order 0 to 3. Callers treat a resulting count of 3
        ' as a triangle and 4 as a full quad.
        Dim BList As New List(Of Teigha.Geometry.Point3d)
        For cnt = 0 To 3
            SupExtPoint3d.CheckAdd(BList, FacObj.GetVertexAt(cnt))
        Next
        Return BList

    End Function

End Module
