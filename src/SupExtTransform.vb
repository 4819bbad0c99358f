' Reads and writes the defining points of drawing entities as a flat list of Point3d, so a caller
' can fetch an entity's points, change them and write them back. GetPoints and SetPoints both
' branch on the object's class name and must agree on the order and count of points for each
' class: the index SetPoints reads for a class is the slot GetPoints filled for it. SetPoints also
' takes an optional scale factor that some branches apply to sizes such as widths, text or the
' block scale. It returns True only for the classes whose branch sets it.
Imports System
Imports System.Windows.Forms

Imports Teigha.Core
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.Colors
Imports TEOC = Teigha.ApplicationServices.TransactionManager

Imports IcCoreNet
Imports IcNet

'''' ******************************************** SupExtTransform ********************************************
''' <summary>
''' SupExtTransform Transform Supporting Extensions 
''' </summary>
''' <remarks></remarks>
Public Module SupExtTransform

    ''' <summary>
    ''' Function that return Autocad points 3D collection from a given entity
    ''' </summary>
    ''' <param name="ChkOid">Entity or Object ID to verify</param>
    ''' <returns>Returns a list of points of type Point3d</returns>
    ''' <remarks></remarks>
    <System.Runtime.CompilerServices.Extension()> _
    Function GetPoints(ByVal ChkOid As ObjectId) As List(Of Point3d)
        ' Starts empty and is returned unchanged for Ellipse and for classes with no branch, so
        ' callers get an empty list rather than Nothing for unsupported entities.
        Dim Pnt3LstO As New List(Of Point3d)

        ' Branching uses the runtime class name of the object, so each Case string must match that
        ' name exactly; SetPoints uses the same strings.
        Select Case ChkOid.ObjectClass.Name

            Case Is = "AcDbAlignedDimension"
                Using ObjX As AlignedDimension = CType(ChkOid.GetObject(OpenMode.ForRead), AlignedDimension)
                    ' Order is dimension line point, then the two extension line points; SetPoints
                    ' reads indices 0, 1 and 2 in that order.
                    Pnt3LstO.Add(ObjX.DimLinePoint)
                    Pnt3LstO.Add(ObjX.XLine1Point)
                    Pnt3LstO.Add(ObjX.XLine2Point)
                End Using

            Case Is = "AcDbArc"
                Using ObjX As Arc = CType(ChkOid.GetObject(OpenMode.ForRead), Arc)
                    ' Center first, then start and end points; SetPoints rebuilds the arc from
                    ' these three as a center, two angles and an averaged radius.
                    Pnt3LstO.Add(ObjX.Center)
                    Pnt3LstO.Add(ObjX.StartPoint)
                    Pnt3LstO.Add(ObjX.EndPoint)
                End Using


            Case Is = "AcDbBlockReference"
                Using ObjX As BlockReference = CType(ChkOid.GetObject(OpenMode.ForRead), BlockReference)
                    ' Only the insertion point is returned, so a block reference can be moved and
                    ' scaled through this list but not reshaped.
                    Pnt3LstO.Add(ObjX.Position)
                End Using

            Case Is = "AcDbCircle"
                Using ObjX As Circle = CType(ChkOid.GetObject(OpenMode.ForRead), Circle)

                    Pnt3LstO.Add(ObjX.Center)
                    ' The second point comes from PntPolar using the center and radius; SetPoints
                    ' takes the distance from the center to this point as the new radius, so it
                    ' must stay on the circle to keep the size.
                    Pnt3LstO.Add(PntPolar(ObjX.Center, 45, ObjX.Radius, Double.MinValue))

                End Using

            Case Is = "AcDbEllipse"

            Case Is = "AcDbFace"
                Using ObjX As Teigha.DatabaseServices.Face = CType(ChkOid.GetObject(OpenMode.ForRead), Teigha.DatabaseServices.Face)
                    ' A face gives four corners, indices 0 to 3, which SetPoints writes back one
                    ' for one.
                    For i As Integer = 0 To 3 : Pnt3LstO.Add(ObjX.GetVertexAt(CType(i, Short))) : Next
                End Using

            Case Is = "AcDbHatch"
                Using ObjX As Hatch = CType(ChkOid.GetObject(OpenMode.ForRead), Hatch)
                    Dim Pln As Plane = ObjX.GetPlane
                    For I As Integer = 0 To ObjX.NumberOfLoops - 1
                        Dim Loop2d As Teigha.DatabaseServices.HatchLoop = ObjX.GetLoopAt(I)
                        ' Only polyline loops contribute points; their 2D vertices are lifted to
                        ' 3D with the hatch elevation as Z, so Z carries no per-vertex
                        ' information.
                        If Loop2d.IsPolyline = True Then
                            For Each B_V As BulgeVertex In Loop2d.Polyline
                                Pnt3LstO.Add(New Point3d(B_V.Vertex.X, B_V.Vertex.Y, ObjX.Elevation))
                            Next
                        Else
                            ' Curve-based loops are walked but every branch is empty, so line, arc
                            ' and elliptical arc edges add no points and the list holds
                            ' polyline-loop vertices only.
                            For Each cur As Teigha.Geometry.Curve2d In Loop2d.Curves
                                If TypeOf cur Is Teigha.Geometry.LineSegment2d Then

                                ElseIf TypeOf cur Is Teigha.Geometry.CircularArc2d Then

                                ElseIf TypeOf cur Is Teigha.Geometry.EllipticalArc2d Then

                                Else
                                    Continue For ' not supported
                                End If
                            Next
                        End If
                    Next

                End Using

            Case Is = "AcDbMLeader"
                Using ObjX As MLeader = CType(ChkOid.GetObject(OpenMode.ForRead), MLeader)
                    If ObjX.GetLeaderIndexes().Count > 0 Then _
                        Pnt3LstO.Add(ObjX.GetVertex(0, 0))

                End Using

            Case Is = "AcDbMline"
                Using ObjX As Mline = CType(ChkOid.GetObject(OpenMode.ForRead), Mline)
                    ' One point per multiline vertex in vertex order; SetPoints moves the same
                    ' indices.
                    For i As Integer = 0 To ObjX.NumberOfVertices - 1 : Pnt3LstO.Add(ObjX.VertexAt(i)) : Next

                End Using

            Case Is = "AcDbMText"
                Using ObjX As MText = CType(ChkOid.GetObject(OpenMode.ForRead), MText)
                    Pnt3LstO.Add(ObjX.Location)

                End Using

            Case Is = "AcDbLine"
                Using ObjX As Line = CType(ChkOid.GetObject(OpenMode.ForRead), Line)
                    Pnt3LstO.Add(ObjX.StartPoint)
                    Pnt3LstO.Add(ObjX.EndPoint)
                End Using

            Case Is = "AcDbPdfReference"
                Using ObjX As PdfReference = CType(ChkOid.GetObject(OpenMode.ForRead), PdfReference)
                    Pnt3LstO.Add(ObjX.Position)
                End Using

            Case Is = "AcDbPoint"
                Using ObjX As DBPoint = CType(ChkOid.GetObject(OpenMode.ForRead), DBPoint)
                    Pnt3LstO.Add(ObjX.Position)
                End Using

            Case Is = "AcDbPolyFaceMesh"
                Dim VertexId As ObjectId
                Using objX As PolyFaceMesh = CType(ChkOid.GetObject(OpenMode.ForRead), PolyFaceMesh)
                    ' Enumeration yields the ObjectIds of the mesh's sub-entities; only those that
                    ' open as PolyFaceMeshVertex are collected, so other records add nothing and
                    ' the order follows the enumeration.
                    For Each vrtxId As Object In objX
                        VertexId = CType(vrtxId, ObjectId)

                        Dim DbObj As DBObject = VertexId.GetObject(OpenMode.ForRead)
                        If TypeOf DbObj Is PolyFaceMeshVertex Then
                            Using pm_v As PolyFaceMeshVertex = CType(DbObj, PolyFaceMeshVertex)
                                Pnt3LstO.Add(pm_v.Position)
                            End Using
                        End If
                    Next
                End Using

            Case Is = "AcDbPolygonMesh"
                Dim polyMesh As PolygonMesh = CType(ChkOid.GetObject(OpenMode.ForRead), PolygonMesh)
                Using polyMesh
                    ' Only simple meshes are read; any other mesh type returns an empty list, and
                    ' SetPoints likewise writes nothing for them.
                    If (polyMesh.PolyMeshType = PolyMeshType.SimpleMesh) Then
                        ' get the verticies
                        For Each vid As ObjectId In polyMesh
                            Dim vertex As Entity = CType(vid.GetObject(OpenMode.ForRead), Entity)
                            If TypeOf vertex Is PolygonMeshVertex Then
                                Dim pm_vertex As PolygonMeshVertex = CType(vertex, PolygonMeshVertex)
                                Pnt3LstO.Add(pm_vertex.Position)
                            End If
                        Next
                    End If
                End Using

            Case Is = "AcDbPolyline"
                Using ObjX As Polyline = CType(ChkOid.GetObject(OpenMode.ForRead), Polyline)
                    ' All points share the polyline's single elevation; SetPoints writes only X
                    ' and Y per vertex and takes the elevation from the first point.
                    For i As Integer = 0 To ObjX.NumberOfVertices - 1 : Pnt3LstO.Add(ObjX.GetPoint3dAt(i)) : Next

                End Using


            Case Is = "AcDb2dPolyline"
                Using ObjX As Polyline2d = CType(ChkOid.GetObject(OpenMode.ForRead), Polyline2d)

                    For Each Vid As ObjectId In ObjX
                        ' Erased vertex IDs are skipped here and in SetPoints, keeping list
                        ' position N on the Nth live vertex.
                        If Vid.IsErased = False Then
                            Using Vtx2d As Vertex2d = CType(Vid.GetObject(OpenMode.ForRead), Vertex2d)
                                Pnt3LstO.Add(Vtx2d.Position)

                            End Using
                        End If
                    Next

                End Using

            Case Is = "AcDb3dPolyline"
                Using ObjX As Polyline3d = CType(ChkOid.GetObject(OpenMode.ForRead), Polyline3d)
                    For Each Vid As ObjectId In ObjX
                        ' Same erased-vertex skip as the 2D polyline, so indices line up with the
                        ' counter SetPoints keeps.
                        If Vid.IsErased = False Then
                            Using Vtx3D As PolylineVertex3d = CType(Vid.GetObject(OpenMode.ForRead), PolylineVertex3d)
                                Pnt3LstO.Add(Vtx3D.Position)

                            End Using
                        End If
                    Next

                End Using

            Case Is = "AcDbRasterImage"
                Using ObjX As RasterImage = CType(ChkOid.GetObject(OpenMode.ForRead), RasterImage)
                    ' The list from SupExtRasterRef.Corners replaces the list rather than being
                    ' appended; SetPoints treats index 0 as the origin, index 3 as the end of the
                    ' width edge and index 1 as the end of the height edge.
                    Pnt3LstO = SupExtRasterRef.Corners(ObjX)

                End Using

            Case Is = "AcDbSolid"
                Using ObjX As Solid = CType(ChkOid.GetObject(OpenMode.ForRead), Solid)
                    ' Four corner points in index order, matching the four SetPointAt calls in
                    ' SetPoints.
                    For i As Integer = 0 To 3 : Pnt3LstO.Add(ObjX.GetPointAt(CType(i, Short))) : Next

                End Using

            Case Is = "AcDbSubDMesh"
                Using ObjX As SubDMesh = CType(ChkOid.GetObject(OpenMode.ForRead), SubDMesh)
                    ' Appends the mesh vertex array converted to 3D points; SetPoints clears that
                    ' array and refills it from the whole list.
                    Pnt3LstO.AddRange(SupExtPntCollection.ToList3D(ObjX.Vertices))

                End Using

            Case Is = "AcDbSpline"
                Using ObjX As Spline = CType(ChkOid.GetObject(OpenMode.ForRead), Spline)
                    ' Control points win when present, so a spline that has both never returns its
                    ' fit points.
                    If ObjX.NumControlPoints > 0 Then
                        For i As Integer = 0 To ObjX.NumControlPoints - 1 : Pnt3LstO.Add(ObjX.GetControlPointAt(i)) : Next
                    ElseIf ObjX.NumFitPoints > 0 Then
                        For i As Integer = 0 To ObjX.NumFitPoints - 1 : Pnt3LstO.Add(ObjX.GetFitPointAt(i)) : Next
                    End If
                End Using

            Case Is = "AcDbText"
                Using ObjX As DBText = CType(ChkOid.GetObject(OpenMode.ForRead), DBText)
                    Pnt3LstO.Add(ObjX.Position)
                    Pnt3LstO.Add(ObjX.AlignmentPoint)
                    ' Points are position, alignment point and a third point built by PntPolar
                    ' from the position, angle 0 and the text height; SetPoints recovers the
                    ' height as the distance from point 0 to point 2.
                    Pnt3LstO.Add(PntPolar(Pnt3LstO(0), 0, ObjX.Height, Double.MinValue))
                End Using
        End Select

        Return Pnt3LstO

    End Function

    ''' <summary>
    ''' Function that transform the points of the given entity 
    ''' </summary>
    ''' <param name="ChkOid">Entity or Object ID to verify</param>
    ''' <param name="PntLst">List of points</param>
    ''' <param name="AvgScl">Average scale of text height</param>
    ''' <returns>Returns a Boolean acording the transform</returns>
    ''' <example>  
    ''' <code>
    '''  Dim ChkOid As ObjectId = ThisDrawing.GetSelADObj("Select an Entity") : If ChkOid.IsValid = False Then Exit sub
    '''  Dim PntLst as List(of Point3d) = ChkOid.GetPoints
    ''' 'Modify the Points Lst 
    ''' 'PntLst(0) = 'Manipulation 
    ''' 'PntLst(1) = 'Manipulation 
    ''' 'PntLst(2) = 'Manipulation 
    '''  ChkOid.SetPoints(PntLst)
    ''' </code>
    '''</example>
    ''' <remarks></remarks> 
    <System.Runtime.CompilerServices.Extension()> _
    Function SetPoints(ByVal ChkOid As ObjectId, ByVal PntLst As List(Of Point3d), Optional ByVal AvgScl As Double = 1) As Boolean

        ' Stays False unless the matching branch sets it; the AlignedDimension, Ellipse, Hatch,
        ' MLeader, PolygonMesh and SubDMesh branches and unlisted classes return False even when
        ' they have written points.
        SetPoints = False
        ' Branches index PntLst directly, so a list shorter than what GetPoints produced for the
        ' same class raises ArgumentOutOfRangeException, and a Nothing list raises
        ' NullReferenceException.
        Select Case ChkOid.ObjectClass.Name

            Case Is = "AcDbAlignedDimension"
                Using ObjX As AlignedDimension = CType(ChkOid.GetObject(OpenMode.ForWrite), AlignedDimension)
                    ObjX.DimLinePoint = PntLst.Item(0)
                    ObjX.XLine1Point = PntLst.Item(1)
                    ObjX.XLine2Point = PntLst.Item(2)
                End Using

            Case Is = "AcDbArc"
                Using ObjX As Arc = CType(ChkOid.GetObject(OpenMode.ForWrite), Arc)
                    ObjX.Center = PntLst.Item(0)
                    ' Both angles are taken by AngleMath from the new center toward the start and
                    ' end points, so the sweep comes from the point directions, not their
                    ' distances.
                    ObjX.StartAngle = AngleMath(PntLst.Item(0), PntLst.Item(1))
                    ObjX.EndAngle = AngleMath(PntLst.Item(0), PntLst.Item(2))
                    ' The radius is the mean of the two center distances, so the points need not
                    ' be equidistant: distances of 10 and 12 give a radius of 11, and the arc ends
                    ' then lie on that radius rather than on the given points.
                    ObjX.Radius = (Distance(PntLst.Item(0), PntLst.Item(1), False) + _
                                   Distance(PntLst.Item(0), PntLst.Item(2), False)) / 2
                End Using
                SetPoints = True

            Case Is = "AcDbBlockReference"
                Using ObjX As BlockReference = CType(ChkOid.GetObject(OpenMode.ForWrite), BlockReference)
                    ' The displacement carries only X and Y differences with Z of 0, so the block
                    ' keeps its elevation: moving from (5, 5, 2) toward (8, 1, 9) gives the vector
                    ' (3, -4, 0) and a position of (8, 1, 2).
                    Dim vect As Vector3d = New Vector3d((PntLst.Item(0).X - ObjX.Position.X), (PntLst.Item(0).Y - ObjX.Position.Y), 0)
                    ObjX.TransformBy(Matrix3d.Displacement(vect))
                    ' Scaling is about the requested point after the move and compounds with the
                    ' existing scale; with the default AvgScl of 1 it leaves the block unchanged.
                    ObjX.TransformBy(Matrix3d.Scaling(AvgScl, PntLst.Item(0)))
                End Using
                SetPoints = True

            Case Is = "AcDbCircle"
                Using ObjX As Circle = CType(ChkOid.GetObject(OpenMode.ForWrite), Circle)
                    ObjX.Center = PntLst.Item(0)
                    ' Radius is the distance from the new center to point 1, the point GetPoints
                    ' placed with PntPolar.
                    ObjX.Radius = Distance(ObjX.Center, PntLst.Item(1), False)
                End Using
                SetPoints = True

            Case Is = "AcDbEllipse"

            Case Is = "AcDbFace"
                Using ObjX As Teigha.DatabaseServices.Face = CType(ChkOid.GetObject(OpenMode.ForWrite), Teigha.DatabaseServices.Face)
                    ' Exactly four points are read; extra list entries are ignored.
                    For i As Integer = 0 To 3 : ObjX.SetVertexAt(CType(i, Short), PntLst.Item(i)) : Next
                End Using
                SetPoints = True

            Case Is = "AcDbHatch"
                ' One counter runs across all loops, so list entries are consumed in loop order,
                ' matching how GetPoints appended polyline-loop vertices.
                Dim intCtr As Integer = 0
                Using ObjX As Hatch = CType(ChkOid.GetObject(OpenMode.ForWrite), Hatch)
                    Dim Pln As Plane = ObjX.GetPlane
                    For I As Integer = 0 To ObjX.NumberOfLoops - 1
                        Dim Loop2d As Teigha.DatabaseServices.HatchLoop = ObjX.GetLoopAt(I)
                        Dim type As HatchLoopTypes = ObjX.LoopTypeAt(I)
                        ' Polyline loops are picked by testing the Polyline bit of the loop type.
                        If ((type And HatchLoopTypes.Polyline) <> 0) Then
                            For idx As Integer = 0 To Loop2d.Polyline.Count - 1
                                ' Only X and Y are used; the Z of each point is dropped because
                                ' hatch loop vertices are 2D.
                                Dim b_p As Point2d = New Point2d(PntLst.Item(intCtr).X, PntLst.Item(intCtr).Y)
                                Loop2d.Polyline.Item(idx).Vertex = b_p
                                intCtr += 1
                            Next
                        Else
                            ' As in GetPoints, curve-based loops consume no list entries.
                            For Each cur As Teigha.Geometry.Curve2d In Loop2d.Curves
                                If TypeOf cur Is Teigha.Geometry.LineSegment2d Then

                                ElseIf TypeOf cur Is Teigha.Geometry.CircularArc2d Then

                                ElseIf TypeOf cur Is Teigha.Geometry.EllipticalArc2d Then

                                Else
                                    Continue For ' not supported
                                End If
                            Next
                        End If
                    Next
                    ObjX.EvaluateHatch(True)
                    ' Visibility ends True whatever it was before.
                    ObjX.Visible = False : ObjX.Visible = True

                End Using

            Case Is = "AcDbLine"
                Using ObjX As Line = CType(ChkOid.GetObject(OpenMode.ForWrite), Line)
                    ObjX.StartPoint = PntLst.Item(0)
                    ObjX.EndPoint = PntLst.Item(1)
                End Using
                SetPoints = True

            Case Is = "AcDbMLeader"
                Using ObjX As MLeader = CType(ChkOid.GetObject(OpenMode.ForWrite), MLeader)
                    ObjX.SetFirstVertex(0, PntLst.Item(0))

                End Using

            Case Is = "AcDbMline"
                Using ObjX As Mline = CType(ChkOid.GetObject(OpenMode.ForWrite), Mline)
                    ' The loop bound is the multiline's vertex count, so the list must hold at
                    ' least that many points; Update is called once after all moves.
                    For i As Integer = 0 To ObjX.NumberOfVertices - 1 : ObjX.MoveVertexAt(i, PntLst.Item(i)) : Next
                    ObjX.Update()
                End Using
                SetPoints = True

            Case Is = "AcDbMText"
                Using ObjX As MText = CType(ChkOid.GetObject(OpenMode.ForWrite), MText)
                    ' Scaling is about the old location before the move, so the text is resized by
                    ' AvgScl in place and then placed at PntLst(0).
                    ObjX.TransformBy(Matrix3d.Scaling(AvgScl, ObjX.Location))
                    ObjX.Location = PntLst.Item(0)
                End Using
                SetPoints = True

            Case Is = "AcDbPdfReference"
                Using ObjX As PdfReference = CType(ChkOid.GetObject(OpenMode.ForWrite), PdfReference)
                    ' Same scale-then-move order as MText: resized by AvgScl about the old
                    ' position, then set to PntLst(0).
                    ObjX.TransformBy(Matrix3d.Scaling(AvgScl, ObjX.Position))
                    ObjX.Position = PntLst.Item(0)
                End Using
                SetPoints = True

            Case Is = "AcDbPoint"
                Using ObjX As DBPoint = CType(ChkOid.GetObject(OpenMode.ForWrite), DBPoint)
                    ObjX.Position = PntLst.Item(0)
                End Using
                SetPoints = True

            Case Is = "AcDbPolyFaceMesh"
                Dim PolyMs As PolyFaceMesh = CType(ChkOid.GetObject(OpenMode.ForWrite), PolyFaceMesh)
                Dim intCtr As Integer = 0
                Dim VertexId As ObjectId
                Using PolyMs
                    ' Entries are consumed only for PolyFaceMeshVertex sub-entities, the same
                    ' filter GetPoints used, so other records do not shift the list index.
                    For Each vrtxId As Object In PolyMs
                        VertexId = CType(vrtxId, ObjectId)

                        Using DbObj As DBObject = VertexId.GetObject(OpenMode.ForWrite)
                            If TypeOf DbObj Is PolyFaceMeshVertex Then
                                CType(DbObj, PolyFaceMeshVertex).Position = PntLst.Item(intCtr)
                                intCtr += 1
                            End If
                        End Using
                    Next
                End Using
                SetPoints = True

            Case Is = "AcDbPolygonMesh"
                Dim polyMesh As PolygonMesh = CType(ChkOid.GetObject(OpenMode.ForWrite), PolygonMesh)
                Dim intCtr As Integer = 0
                Using polyMesh
                    ' Non-simple meshes are skipped entirely, with no points consumed.
                    If (polyMesh.PolyMeshType = PolyMeshType.SimpleMesh) Then
                        ' get the verticies
                        For Each vid As ObjectId In polyMesh
                            Dim vertex As Entity = CType(vid.GetObject(OpenMode.ForWrite), Entity)
                            If TypeOf vertex Is PolygonMeshVertex Then
                                Dim pm_vertex As PolygonMeshVertex = CType(vertex, PolygonMeshVertex)
                                pm_vertex.Position = PntLst.Item(intCtr)
                                intCtr += 1
                            End If
                        Next
                    End If
                End Using

            Case Is = "AcDbPolyline"
                Using ObjX As Polyline = CType(ChkOid.GetObject(OpenMode.ForWrite), Polyline)
                    ' One vertex is written per list entry, not per existing vertex, so the list
                    ' must not be longer than the vertex count; a shorter list leaves the later
                    ' vertices as they were.
                    For i As Integer = 0 To PntLst.Count - 1 : ObjX.SetPointAt(i, _
    New Point2d(PntLst.Item(i).X, PntLst.Item(i).Y)) : Next
                    ' Vertices are 2D, so the Z of every point is dropped and the whole polyline
                    ' takes the Z of the first point as its elevation.
                    ObjX.Elevation = PntLst(0).Z
                    ' Width is multiplied by AvgScl only when it is positive.
                    If ObjX.ConstantWidth > 0 Then
                        ObjX.ConstantWidth *= AvgScl
                    End If
                End Using
                SetPoints = True

            Case Is = "AcDb2dPolyline"
                Using ObjX As Polyline2d = CType(ChkOid.GetObject(OpenMode.ForWrite), Polyline2d)
                    Dim intCtr As Integer = 0
                    For Each Vid As ObjectId In ObjX

                        ' Erased vertices are skipped without consuming a list entry, matching
                        ' GetPoints.
                        If Vid.IsErased = False Then
                            Using Vtx2d As Vertex2d = CType(Vid.GetObject(OpenMode.ForWrite), Vertex2d)
                                Vtx2d.Position = PntLst.Item(intCtr)
                            End Using

                            intCtr += 1
                        End If
                    Next
                    ' Constant width is multiplied by AvgScl unconditionally here; with the
                    ' default of 1 it is unchanged.
                    ObjX.ConstantWidth *= AvgScl
                End Using
                SetPoints = True

            Case Is = "AcDb3dPolyline"
                Using ObjX As Polyline3d = CType(ChkOid.GetObject(OpenMode.ForWrite), Polyline3d)
                    Dim intCtr As Integer = 0
                    For Each Vid As ObjectId In ObjX

                        If Vid.IsErased = False Then
                            Using Vtx3d As PolylineVertex3d = CType(Vid.GetObject(OpenMode.ForWrite), PolylineVertex3d)
                                Vtx3d.Position = PntLst.Item(intCtr)
                            End Using

                            intCtr += 1
                        End If
                    Next

                End Using
                SetPoints = True

            Case Is = "AcDbRasterImage"
                Using ObjX As RasterImage = CType(ChkOid.GetObject(OpenMode.ForWrite), RasterImage)
                    ' The angle from index 0 toward index 3 becomes the rotation, which Math.Cos
                    ' and Math.Sin below read as radians.
                    ObjX.Rotation = AngleMath(PntLst.Item(0), PntLst.Item(3))
                    Dim width As Double = Distance(PntLst.Item(0), PntLst.Item(3), False)
                    ' Height is measured along the edge from index 0 to index 1.
                    Dim height As Double = Distance(PntLst.Item(0), PntLst.Item(1), False)
                    Dim X, Y As Vector3d
                    Dim Origin As Point3d = PntLst.Item(0)
                    ' With no rotation the axes are plain: width 4 and height 3 give X = (4, 0, 0)
                    ' and Y = (0, 3, 0).
                    If ObjX.Rotation = 0 Then
                        X = New Vector3d(width, 0, 0)
                        Y = New Vector3d(0, height, 0)
                    Else
                        ' The width and height vectors are rotated by Rotation, and the terms
                        ' multiplied by 0 drop out; at a quarter turn, width 4 and height 3 give X
                        ' = (0, 4, 0) and Y = (-3, 0, 0).
                        X = New Vector3d((Math.Cos(ObjX.Rotation) * width) - (Math.Sin(ObjX.Rotation) * 0), _
                                                 (Math.Sin(ObjX.Rotation) * width) + (Math.Cos(ObjX.Rotation) * 0), 0)
                        Y = New Vector3d((Math.Cos(ObjX.Rotation) * 0) - (Math.Sin(ObjX.Rotation) * height), _
                                        (Math.Sin(ObjX.Rotation) * 0) + (Math.Cos(ObjX.Rotation) * height), 0)
                    End If
                    ' The image is placed from index 0 as origin and the two axis vectors, both
                    ' with Z of 0.
                    ObjX.Orientation = New Teigha.Geometry.CoordinateSystem3d(Origin, X, Y)
                End Using
                SetPoints = True

            Case Is = "AcDbSolid"
                Using ObjX As Solid = CType(ChkOid.GetObject(OpenMode.ForWrite), Solid)
                    For i As Integer = 0 To 3 : ObjX.SetPointAt(CType(i, Short), PntLst.Item(i)) : Next

                End Using
                SetPoints = True

            Case Is = "AcDbSpline"
                Using ObjX As Spline = CType(ChkOid.GetObject(OpenMode.ForWrite), Spline)
                    ' Control points are written when the spline has them, as in GetPoints;
                    ' otherwise fit points are written, one for each existing fit point.
                    If ObjX.NumControlPoints > 0 Then
                        For i As Integer = 0 To ObjX.NumControlPoints - 1 : ObjX.SetControlPointAt(i, PntLst.Item(i)) : Next
                    ElseIf ObjX.NumFitPoints > 0 Then
                        For i As Integer = 0 To ObjX.NumFitPoints - 1 : ObjX.SetFitPointAt(i, PntLst.Item(i)) : Next
                    End If

                End Using
                SetPoints = True

            Case Is = "AcDbSubDMesh"
                Using objX = CType(ChkOid.GetObject(OpenMode.ForWrite), SubDMesh)
                    ' The vertex array is cleared, then SetVertexAt is called for every list index
                    ' from 0 up.
                    objX.Vertices.Clear()
                    For i As Integer = 0 To PntLst.Count - 1 : objX.SetVertexAt(i, PntLst.Item(i)) : Next
                End Using

            Case Is = "AcDbText"
                Using ObjX As DBText = CType(ChkOid.GetObject(OpenMode.ForWrite), DBText)
                    ObjX.Position = PntLst.Item(0)
                    ' Alignment point, the second list entry, is written only for justifications
                    ' other than BaseLeft.
                    If ObjX.Justify <> AttachmentPoint.BaseLeft Then ObjX.AlignmentPoint = PntLst.Item(1)
                    ' Height is the distance from point 0 to point 2, the point GetPoints built
                    ' from the text height, so moving that point relative to the position changes
                    ' the height.
                    ObjX.Height = Distance(PntLst.Item(0), PntLst.Item(2), False)
                End Using
                SetPoints = True
        End Select


    End Function

End Module
