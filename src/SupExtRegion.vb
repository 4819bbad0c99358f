' Turns a region into polylines and other closed curves by exploding it and stitching the open
' pieces end to end. Exploded pieces are sorted into three groups. Closed curves go straight to
' the output, open curves are chained into one polyline per pass of the outer loop, and non-curve
' items that are regions are converted by a recursive call. RegionBulge gives each chained arc its
' bulge. The output lies in the XY plane because points pass through a plane at the origin with a
' Z normal.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public module SupExtRegion

    Public Function ToPolylines(ByVal RegObj As Region) As DBObjectCollection
        Dim wrkCol As New DBObjectCollection
        Dim crvCol As New DBObjectCollection : RegObj.Explode(crvCol) : Dim curPlf As New Plane(New Point3d(0, 0, 0), Vector3d.ZAxis)
        Using curPlf
            Dim allOut As Boolean = False
            While Not allOut
                ' iClsCrv counts items that are not curves, iOpnCrv counts open curves, and istCrv
                ' keeps the index of the first open curve found.
                Dim iOpnCrv As Integer = 0 : Dim iClsCrv As Integer = 0 : Dim istCrv As Integer = -1
                For tmpIdx As Integer = 0 To crvCol.Count - 1
                    ' The For bound is fixed when the loop starts, but closed curves are removed
                    ' inside it, so this guard stops reads past the shrunken collection.
                    If tmpIdx >= crvCol.Count Then Exit For
                    Dim tmpCrv As Curve = TryCast(crvCol.Item(tmpIdx), Curve)
                    If tmpCrv Is Nothing Then
                        iClsCrv += 1 'Curve object type has closed Boolean property but is not an actual Curve class object
                    Else
                        ' Stepping the index back after a removal keeps the item that slid into
                        ' this slot from being skipped. Closed curves are not disposed because
                        ' they become part of the result.
                        If tmpCrv.Closed Then : wrkCol.Add(tmpCrv) : crvCol.Remove(tmpCrv) : tmpIdx -= 1 : If crvCol.Count = 0 Then Exit For
                        Else : iOpnCrv += 1 : If istCrv = -1 Then : istCrv = tmpIdx : End If : End If
                    End If
                Next
                If istCrv >= 0 Then
                    ' The first open curve seeds the polyline, which copies its properties from
                    ' the region.
                    Dim istCrvObj As Curve = crvCol.Item(istCrv) : Dim curPln As New Polyline : curPln.SetPropertiesFrom(RegObj)
                    curPln.AddVertexAt(curPln.NumberOfVertices, istCrvObj.StartPoint.Convert2d(curPlf), RegionBulge(istCrvObj, False), 0, 0)
                    curPln.AddVertexAt(curPln.NumberOfVertices, istCrvObj.EndPoint.Convert2d(curPlf), 0, 0, 0)
                    crvCol.Remove(istCrvObj) : Dim curEpt As Point3d = istCrvObj.EndPoint
                    istCrvObj.Dispose() : Dim curSiz As Integer = crvCol.Count + 1
                    ' Each pass attaches at most one curve. The loop ends once a pass attaches
                    ' nothing or only non-curve items remain.
                    Do While crvCol.Count > iClsCrv AndAlso crvCol.Count < curSiz
                        curSiz = crvCol.Count
                        For Each curCol As Object In crvCol
                            Dim crvObj As Curve = TryCast(curCol, Curve)
                            If Not crvObj Is Nothing Then
                                ' A curve matched by its end point is walked backwards, so its
                                ' bulge is negated and its start point becomes the next vertex.
                                ' The bulge goes on the current last vertex because it describes
                                ' the segment leaving that vertex.
                                If crvObj.StartPoint = curEpt OrElse crvObj.EndPoint = curEpt Then
                                    Dim curBlg As Double = RegionBulge(crvObj, crvObj.EndPoint = curEpt)
                                    If Not curBlg = 0 Then curPln.SetBulgeAt(curPln.NumberOfVertices - 1, curBlg)
                                    If crvObj.StartPoint = curEpt Then : curEpt = crvObj.EndPoint : Else : curEpt = crvObj.StartPoint : End If
                                    curPln.AddVertexAt(curPln.NumberOfVertices, curEpt.Convert2d(curPlf), 0, 0, 0)
                                    ' Leaving the For Each right after the removal stops
                                    ' enumeration over the changed collection.
                                    crvCol.Remove(crvObj) : crvObj.Dispose() : Exit For
                                End If
                            End If
                        Next
                    Loop
                    ' Convert2d and PlaneToWorld use the same plane, so each vertex keeps its X
                    ' and Y and loses Z.
                    curPln.TransformBy(Matrix3d.PlaneToWorld(curPlf)) : wrkCol.Add(curPln)
                    If crvCol.Count = iClsCrv Then allOut = True
                End If
                If crvCol.Count > 0 Then
                    For Each curCol As Object In crvCol
                        Dim subReg As Region = TryCast(curCol, Region)
                        If Not subReg Is Nothing Then
                            Dim subCol As DBObjectCollection = ToPolylines(subReg)
                            For Each subObj As DBObject In subCol : wrkCol.Add(subObj) : Next
                            crvCol.Remove(subReg) : subReg.Dispose()
                        End If
                    Next
                End If
                ' The outer loop ends when nothing is left or the last sweep found no open curve.
                If crvCol.Count = 0 OrElse iOpnCrv = 0 Then allOut = True
            End While
        End Using
        Return wrkCol
    End Function

    ''' <summary>
    ''' Bulge is the tangent of a quarter of the included angle, and tAng is 2π. A start angle above
    ''' the end angle means the arc passes zero, so 2π comes off the start. For example, start 3π/2
    ''' and end π/2 give a start of −π/2, an included angle of π and a bulge of 1. Non-arcs return
    ''' 0, a straight segment.
    ''' </summary>
    Private Function RegionBulge(ByVal CrvObj As Curve, ByVal ClkWis As Boolean) As Double
        RegionBulge = 0
        Dim arcObj As Arc = TryCast(CrvObj, Arc)
        If Not arcObj Is Nothing Then
            Dim sAng As Double = 0, tAng As Double = 8 * Math.Atan(1)
            If arcObj.StartAngle > arcObj.EndAngle Then : sAng = arcObj.StartAngle - tAng : Else : sAng = arcObj.StartAngle : End If
            RegionBulge = Math.Tan((arcObj.EndAngle - sAng) / 4)
            If ClkWis Then RegionBulge = -RegionBulge
        End If
    End Function

End Module
