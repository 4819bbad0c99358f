' Turns mesh entities into lists of Triangle values or Face entities, and rebuilds a SubDMesh
' either from a grid of points or at a new elevation. The Triangles overloads read either database
' vertex and face records or the SubDMesh face array. In that face array each face is stored as
' its corner count followed by that many vertex indices. ApplyOrtho relies on MeshIndex to infer a
' regular row and column grid from point positions and to build such a face array, which
' SetSubDMesh then pairs with the input points. Flatten and ToFaces reuse the existing face array
' and vertex list of a SubDMesh.
Imports Teigha.DatabaseServices 
Imports Teigha.Geometry

Public Module SupExtMesh

  Public Function Triangles(ByVal MesObj As Teigha.DatabaseServices.PolyFaceMesh) As List(Of Triangle)
    Dim RetLst As New List(Of Triangle)
    Dim MesPnt As New Point3dCollection
    ' Vertex records fill MesPnt as the loop goes, so a face record can only refer to vertices met
    ' before it in the iteration.
    For Each DbjOid As ObjectId In MesObj
      Dim DbjObj As Teigha.DatabaseServices.DBObject = DbjOid.GetObject(OpenMode.ForRead)
      If TypeOf DbjObj Is Teigha.DatabaseServices.PolyFaceMeshVertex Then
        Dim PntPfm As Teigha.DatabaseServices.PolyFaceMeshVertex = DirectCast(DbjObj, Teigha.DatabaseServices.PolyFaceMeshVertex)
        MesPnt.Add(PntPfm.Position)
      ElseIf TypeOf DbjObj Is Teigha.DatabaseServices.FaceRecord Then
        Dim PntLst As New Point3dCollection
        Dim FacPfm As Teigha.DatabaseServices.FaceRecord = DirectCast(DbjObj, Teigha.DatabaseServices.FaceRecord)
        For Inx As Int16 = 0 To 3
          ' Face record indices are 1-based, and a negative value is made positive with Math.Abs;
          ' 0 marks an unused corner. For example, corners 1, -2, 3, 0 give points 0, 1 and 2, and
          ' so one triangle.
          Dim VtxVal As Integer = FacPfm.GetVertexAt(Inx)
          If Not VtxVal = 0 Then
            PntLst.Add(MesPnt(Math.Abs(VtxVal) - 1))
          End If
        Next
        ' Faces with fewer than three used corners add nothing. A quad gives triangles 0-1-2 and
        ' 0-2-3.
        If PntLst.Count = 3 Then
          RetLst.Add(New Triangle(PntLst.Item(0), PntLst.Item(1), PntLst.Item(2), 0))
        ElseIf PntLst.Count = 4 Then
          RetLst.Add(New Triangle(PntLst.Item(0), PntLst.Item(1), PntLst.Item(2), 0))
          RetLst.Add(New Triangle(PntLst.Item(0), PntLst.Item(2), PntLst.Item(3), 0))
        End If
      End If
    Next
    Return RetLst
  End Function
  
  Public Function Triangles(ByVal MesObj As Teigha.DatabaseServices.PolygonMesh) As List(Of Triangle)
    Dim RetLst As New List(Of Triangle)
    Dim MesPnt As New List(Of Point3d)
    ' Only simple meshes are read; other mesh types return an empty list.
    If MesObj.PolyMeshType = PolyMeshType.SimpleMesh Then
      For Each DbjOid As ObjectId In MesObj
        Dim DbjObj As Teigha.DatabaseServices.Entity = DirectCast(DbjOid.GetObject(OpenMode.ForRead), Teigha.DatabaseServices.Entity)
        If TypeOf DbjObj Is Teigha.DatabaseServices.PolygonMeshVertex Then
          Dim PntPmv As Teigha.DatabaseServices.PolygonMeshVertex = DirectCast(DbjObj, Teigha.DatabaseServices.PolygonMeshVertex)
          MesPnt.Add(PntPmv.Position)
        End If
      Next
      Dim StrRow As Integer = 0
      Dim MsiRow As Integer = MesObj.NSize
      Dim NumRow As Integer = MesObj.MSize
      Dim NumCol As Integer = MesObj.NSize
      ' Vertices are taken as MSize rows of NSize points each; a point count that does not match
      ' that grid returns no triangles.
      If Not MesPnt.Count = NumCol * NumRow Then Return RetLst
      ' Each cell gives two triangles. With NSize 4, the cell at row 0, column 0 uses points 1, 0,
      ' 4 and then 1, 4, 5; a 3 by 4 grid has 2 by 3 cells and so gives 12 triangles.
      For RowInx As Integer = 0 To NumRow - 2
        For ColInx As Integer = 0 To NumCol - 2
          Dim OneTri As New Triangle
          OneTri.PointA = MesPnt(StrRow + ColInx + 1)
          OneTri.PointB = MesPnt(StrRow + ColInx + 0)
          OneTri.PointC = MesPnt(StrRow + ColInx + 0 + MsiRow)
          RetLst.Add(OneTri)
          Dim TwoTri As New Triangle
          TwoTri.PointA = MesPnt(StrRow + ColInx + 1)
          TwoTri.PointB = MesPnt(StrRow + ColInx + 0 + MsiRow)
          TwoTri.PointC = MesPnt(StrRow + ColInx + 1 + MsiRow)
          RetLst.Add(TwoTri)
        Next
        ' Moves to the first point of the next row.
        StrRow += MsiRow
      Next
    End If
    Return RetLst
  End Function

  Public Sub ApplyOrtho(ByVal MesObj As Teigha.DatabaseServices.SubDMesh, ByVal PntLst As List(Of Point3d))
    Dim BaseExt As Extents3d = SupExtPoint3d.Extents(PntLst)
    ' The flattened, rounded and shifted copy only feeds MeshIndex. The mesh itself is built from
    ' PntLst as passed, so the face indices refer to positions in that list.
    Dim WrkLst As New List(Of Point3d)(PntLst.ToArray)
    Dim MovVec As Vector3d = BaseExt.MinPoint.GetVectorTo(New Point3d)
    WrkLst = SupExtPoint3d.Moved(SupExtPoint3d.Rounded(SupExtPoint3d.Flattened(WrkLst, 0), 2), MovVec)
    Dim SubRef As New Int32Collection(MeshIndex(WrkLst).ToArray)
    ' The last argument is the subdivision level, 0 here.
    MesObj.SetSubDMesh(SupExtPntCollection.ToCollection(PntLst), SubRef, 0)
  End Sub

  Public Sub Flatten(ByVal MesObj As Teigha.DatabaseServices.SubDMesh, ByVal NewElv As Double)
    ' Only vertex positions change; the face array is passed back as read, so every face keeps its
    ' vertex indices.
    Dim FceLst As Int32Collection = MesObj.FaceArray
    Dim Pm3Lst As List(Of Point3d) = SupExtPntCollection.ToList3D(MesObj.Vertices)
    Pm3Lst = SupExtPoint3d.Flattened(Pm3Lst, NewElv)
    MesObj.SetSubDMesh(SupExtPntCollection.ToCollection(Pm3Lst), FceLst, 0)
  End Sub
  
  Public Function ToFaces(ByVal MesObj As Teigha.DatabaseServices.SubDMesh) As List(Of Teigha.DatabaseServices.Face)
    Dim RetLst As New List(Of Teigha.DatabaseServices.Face)
    Dim Pm3Col As Point3dCollection = MesObj.Vertices
    Dim FceArr As Int32Collection = MesObj.FaceArray
    ' Once reading a face colour throws, no colour is tried for any later face.
    Dim SubChk As Boolean = True
    Dim FacInx As Int32
    Dim LptVal As Int32
    Do While LptVal < FceArr.Count
      Dim NewFce As New Face
      NewFce.SetPropertiesFrom(MesObj)
      If SubChk Then
        Try
          NewFce.Color = MesObj.GetSubentColor(New SubentityId(SubentityType.Face, New IntPtr(FacInx)))
          FacInx += 1
        Catch ex As Exception
          SubChk = False
        End Try
      End If
      ' For FaceArray 3,0,1,2,4,2,1,3,4 the first face is a triangle on vertices 0 to 2, the
      ' second a quad, and LptVal steps from 0 to 4 to 9, which ends the loop.
      Dim GenTyp As Integer = FceArr.Item(LptVal)
      If GenTyp = 3 Then
        NewFce.SetVertexAt(0, Pm3Col(FceArr.Item(LptVal + 1)))
        NewFce.SetVertexAt(1, Pm3Col(FceArr.Item(LptVal + 2)))
        NewFce.SetVertexAt(2, Pm3Col(FceArr.Item(LptVal + 3)))
        ' A triangle repeats its first corner as the fourth, since a Face holds four corners.
        NewFce.SetVertexAt(3, Pm3Col(FceArr.Item(LptVal + 1)))
      ElseIf GenTyp = 4 Then
        NewFce.SetVertexAt(0, Pm3Col(FceArr.Item(LptVal + 1)))
        NewFce.SetVertexAt(1, Pm3Col(FceArr.Item(LptVal + 2)))
        NewFce.SetVertexAt(2, Pm3Col(FceArr.Item(LptVal + 3)))
        NewFce.SetVertexAt(3, Pm3Col(FceArr.Item(LptVal + 4)))
      End If
      ' Faces with other corner counts are still added, with their vertices left unset, and are
      ' stepped over by their count plus one.
      LptVal += GenTyp + 1
      RetLst.Add(NewFce)
    Loop
    Return RetLst
  End Function

  ''' <summary>
  ''' Splits subdivision mesh faces into triangles and skips faces that have other than three or
  ''' four vertices. A quad gives 1-2-3 and 1-3-4.
  ''' </summary>
  Public Function Triangles(ByVal MesObj As Teigha.DatabaseServices.SubDMesh) As List(Of Triangle)
    Dim RetLst As New List(Of Triangle)
    Dim Pm3Col As Point3dCollection = MesObj.Vertices
    Dim FceArr As Int32Collection = MesObj.FaceArray
    Dim LptVal As Int32
    Do While LptVal < FceArr.Count
      Dim GenTyp As Integer = FceArr.Item(LptVal)
      If GenTyp = 3 Then
        RetLst.Add(New Triangle(Pm3Col.Item(FceArr.Item(LptVal + 1)), Pm3Col.Item(FceArr.Item(LptVal + 2)), Pm3Col.Item(FceArr.Item(LptVal + 3)), 0))
      ElseIf GenTyp = 4 Then
        RetLst.Add(New Triangle(Pm3Col.Item(FceArr.Item(LptVal + 1)), Pm3Col.Item(FceArr.Item(LptVal + 2)), Pm3Col.Item(FceArr.Item(LptVal + 3)), 0))
        RetLst.Add(New Triangle(Pm3Col.Item(FceArr.Item(LptVal + 1)), Pm3Col.Item(FceArr.Item(LptVal + 3)), Pm3Col.Item(FceArr.Item(LptVal + 4)), 0))
      End If
      ' The step covers the count slot plus its indices, so faces of any size are passed over
      ' whole, though only triangles and quads give output.
      LptVal += GenTyp + 1
    Loop
    Return RetLst
  End Function

  ''' <summary>
  ''' Grid position of one point, with the row taken from Y and the column from X.
  ''' </summary>
  Private Structure IntPair
    Public RowVal As Integer
    Public ColVal As Integer
  End Structure

  ''' <summary>
  ''' Returns a SubDMesh face array for points lying on a regular grid in XY. Each cell whose four
  ''' corners are all found becomes a quad of point indices.
  ''' </summary>
  Public Function MeshIndex(ByVal WrkLst As List(Of Point3d)) As List(Of Integer)
    Dim BasExt As Extents3d = SupExtPoint3d.Extents(WrkLst)
    Dim MovVec As Vector3d = BasExt.MinPoint.GetVectorTo(New Point3d)
    ' Flattening and shifting puts the lowest extents corner at the origin, so the left column
    ' sits at X 0 and the bottom row at Y 0.
    WrkLst = SupExtPoint3d.Moved(SupExtPoint3d.Flattened(WrkLst, 0), MovVec)
    BasExt = SupExtPoint3d.Extents(WrkLst)
    Dim NewLst As New List(Of Integer)
    Dim RowObj As Integer = 0
    Dim ColObj As Integer = 0
    ' Points whose X converts to 0 lie in the left column, so their count is the number of rows;
    ' points whose Y converts to 0 give the number of columns.
    For Each WrkPnt As Point3d In WrkLst
      Dim MsiVal As Integer = DotNetSupp.GenDouble.ToInteger(WrkPnt.X)
      If MsiVal.Equals(0) Then RowObj += 1
      MsiVal = DotNetSupp.GenDouble.ToInteger(WrkPnt.Y)
      If MsiVal.Equals(0) Then ColObj += 1
    Next
    ' Spacing is the extent divided by the gaps between rows or columns. Example: a 3 by 3 grid
    ' spaced 10 apart gives 20 / 2 = 10, so point (20, 10) lands at column 2, row 1.
    Dim HgtInc As Double = SupExtExtents3d.Height(BasExt) / (RowObj - 1)
    Dim WidInc As Double = SupExtExtents3d.Width(BasExt) / (ColObj - 1)
    Dim LstPth As IntPair = Nothing
    Dim IxyLst As New List(Of IntPair)
    For Each WrkPnt As Point3d In WrkLst
      LstPth.ColVal = CInt(WrkPnt.X / WidInc)
      LstPth.RowVal = CInt(WrkPnt.Y / HgtInc)
      IxyLst.Add(LstPth)
    Next
    Dim BgnInx As Integer = 0
    Dim EndInx As Integer = 1
    For RowInx As Integer = 0 To RowObj - 2
      Dim BgnCol As Integer = 0
      Dim EndCol As Integer = 1
      For ColInx As Integer = 0 To ColObj - 2
        Dim BgnBgn As Integer = -1
        Dim BgnEnd As Integer = -1
        Dim EndBgn As Integer = -1
        Dim EndEnd As Integer = -1
        ' Each cell scans every point; if two points share a grid position, the later one wins.
        For ChkInx As Integer = 0 To IxyLst.Count - 1
          With IxyLst(ChkInx)
            If .ColVal = BgnCol AndAlso .RowVal = BgnInx Then
              BgnBgn = ChkInx
            ElseIf .ColVal = EndCol AndAlso .RowVal = BgnInx Then
              BgnEnd = ChkInx
            ElseIf .ColVal = BgnCol AndAlso .RowVal = EndInx Then
              EndBgn = ChkInx
            ElseIf .ColVal = EndCol AndAlso .RowVal = EndInx Then
              EndEnd = ChkInx
            End If
          End With
        Next
        ' A cell with any corner missing adds no face. Corners are stored bottom left, bottom
        ' right, top right, top left.
        If BgnBgn > -1 AndAlso BgnEnd > -1 AndAlso EndBgn > -1 AndAlso EndEnd > -1 Then
          NewLst.Add(4)
          NewLst.Add(BgnBgn)
          NewLst.Add(BgnEnd)
          NewLst.Add(EndEnd)
          NewLst.Add(EndBgn)
        End If
        BgnCol += 1
        EndCol += 1
      Next
      EndInx += 1
      BgnInx += 1
    Next
    Return NewLst
  End Function
  
End Module
