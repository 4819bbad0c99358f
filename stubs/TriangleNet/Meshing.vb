' Replacement for Triangle.NET (not the real library): TriangleNet.Meshing's mesher and mesh. The
' triangulation is a Delaunay triangulation computed here by Bowyer-Watson insertion.
Imports TriangleNet.Geometry
Imports TriangleNet.Topology

Namespace TriangleNet.Meshing

  ''' <summary>A triangle mesh.</summary>
  Public Interface IMesh
    ReadOnly Property Triangles As ICollection(Of Triangle)
  End Interface

  Friend Class Mesh
    Implements IMesh

    Private ReadOnly _TriLst As List(Of Triangle)

    Friend Sub New(ByVal TriLst As List(Of Triangle))
      _TriLst = TriLst
    End Sub

    Public ReadOnly Property Triangles As ICollection(Of Triangle) Implements IMesh.Triangles
      Get
        Return _TriLst
      End Get
    End Property
  End Class

  ''' <summary>
  ''' Triangulates a point set. Each input vertex gets its index in the list as ID; a vertex at
  ''' the same place as an earlier one is left out of the mesh.
  ''' </summary>
  Public Class GenericMesher

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The Delaunay triangulation of the points' convex hull, triangles counter-clockwise. Fewer
    ''' than three points, or all on one line, give no triangles.
    ''' </summary>
    Public Function Triangulate(ByVal points As IList(Of Vertex)) As IMesh
      For Idx As Integer = 0 To points.Count - 1
        points(Idx).ID = Idx
      Next
      Dim DelObj As New Delaunay(points)
      Dim TriLst As New List(Of Triangle)
      For Each TriIdx As Integer() In DelObj.Build()
        TriLst.Add(New Triangle(points(TriIdx(0)), points(TriIdx(1)), points(TriIdx(2))))
      Next
      Return New Mesh(TriLst)
    End Function
  End Class

  ''' <summary>
  ''' Bowyer-Watson Delaunay triangulation with one vertex at infinity: each hull edge carries a
  ''' ghost triangle (a, b, Inf), whose "circumcircle" is the open half-plane left of a->b plus
  ''' the open segment ab. Points are inserted in Hilbert-curve order and located by walking.
  ''' </summary>
  Friend Class Delaunay
    Private Const Inf As Integer = -1
    Private ReadOnly _PntX As Double()
    Private ReadOnly _PntY As Double()
    Private ReadOnly _VtxLst As New List(Of Integer)        'three vertex indices a triangle, CCW
    Private ReadOnly _NbrLst As New List(Of Integer)        'neighbour across the edge opposite each vertex
    Private ReadOnly _LivLst As New List(Of Boolean)
    Private _LstTri As Integer = 0                          'where the next walk starts

    Friend Sub New(ByVal Pnts As IList(Of Vertex))
      ' Coordinates are taken relative to the centre of the points' box, so large easting and
      ' northing values keep their precision in the predicates.
      Dim MinX As Double = Double.MaxValue, MinY As Double = Double.MaxValue
      Dim MaxX As Double = Double.MinValue, MaxY As Double = Double.MinValue
      For Each PntObj As Vertex In Pnts
        MinX = Math.Min(MinX, PntObj.X) : MaxX = Math.Max(MaxX, PntObj.X)
        MinY = Math.Min(MinY, PntObj.Y) : MaxY = Math.Max(MaxY, PntObj.Y)
      Next
      ReDim _PntX(Pnts.Count - 1)
      ReDim _PntY(Pnts.Count - 1)
      For Idx As Integer = 0 To Pnts.Count - 1
        _PntX(Idx) = Pnts(Idx).X - (MinX + MaxX) / 2
        _PntY(Idx) = Pnts(Idx).Y - (MinY + MaxY) / 2
      Next
    End Sub

    ''' <summary>The vertex indices of the real triangles.</summary>
    Friend Function Build() As List(Of Integer())
      Dim RetLst As New List(Of Integer())
      Dim OrdArr As Integer() = HilbertOrder()
      If OrdArr.Length < 3 Then Return RetLst
      ' The first triangle: the first point, the next distinct one, and the next off their line.
      Dim IdxA As Integer = OrdArr(0), PosB As Integer = -1, PosC As Integer = -1
      For Pos As Integer = 1 To OrdArr.Length - 1
        If PosB < 0 Then
          If _PntX(OrdArr(Pos)) <> _PntX(IdxA) OrElse _PntY(OrdArr(Pos)) <> _PntY(IdxA) Then PosB = Pos
        ElseIf Orient(IdxA, OrdArr(PosB), OrdArr(Pos)) <> 0 Then
          PosC = Pos : Exit For
        End If
      Next
      If PosC < 0 Then Return RetLst
      Dim IdxB As Integer = OrdArr(PosB), IdxC As Integer = OrdArr(PosC)
      If Orient(IdxA, IdxB, IdxC) < 0 Then
        Dim TmpIdx As Integer = IdxB : IdxB = IdxC : IdxC = TmpIdx
      End If
      ' Triangle 0 is (A, B, C); ghosts 1, 2, 3 lie across its edges BC, CA and AB.
      AddTri(IdxA, IdxB, IdxC) : AddTri(IdxC, IdxB, Inf) : AddTri(IdxA, IdxC, Inf) : AddTri(IdxB, IdxA, Inf)
      FixGhostNbrs()
      For Pos As Integer = 1 To OrdArr.Length - 1
        If Pos <> PosB AndAlso Pos <> PosC Then Insert(OrdArr(Pos))
      Next
      For TriIdx As Integer = 0 To _LivLst.Count - 1
        If _LivLst(TriIdx) AndAlso _VtxLst(TriIdx * 3 + 2) <> Inf AndAlso _VtxLst(TriIdx * 3) <> Inf AndAlso _VtxLst(TriIdx * 3 + 1) <> Inf Then
          RetLst.Add({_VtxLst(TriIdx * 3), _VtxLst(TriIdx * 3 + 1), _VtxLst(TriIdx * 3 + 2)})
        End If
      Next
      Return RetLst
    End Function

    Private Function AddTri(ByVal VtxA As Integer, ByVal VtxB As Integer, ByVal VtxC As Integer) As Integer
      _VtxLst.Add(VtxA) : _VtxLst.Add(VtxB) : _VtxLst.Add(VtxC)
      _NbrLst.Add(-1) : _NbrLst.Add(-1) : _NbrLst.Add(-1)
      _LivLst.Add(True)
      Return _LivLst.Count - 1
    End Function

    ''' <summary>Sets the neighbours of the four starting triangles from their shared edges.</summary>
    Private Sub FixGhostNbrs()
      For TriIdx As Integer = 0 To 3
        For EdgIdx As Integer = 0 To 2
          Dim VtxP As Integer = _VtxLst(TriIdx * 3 + (EdgIdx + 1) Mod 3)
          Dim VtxQ As Integer = _VtxLst(TriIdx * 3 + (EdgIdx + 2) Mod 3)
          For OthIdx As Integer = 0 To 3
            If OthIdx = TriIdx Then Continue For
            For OthEdg As Integer = 0 To 2
              If _VtxLst(OthIdx * 3 + (OthEdg + 1) Mod 3) = VtxQ AndAlso _VtxLst(OthIdx * 3 + (OthEdg + 2) Mod 3) = VtxP Then
                _NbrLst(TriIdx * 3 + EdgIdx) = OthIdx
              End If
            Next
          Next
        Next
      Next
    End Sub

    ''' <summary>Twice the signed area of (A, B, P): positive when P is left of A->B.</summary>
    Private Function Orient(ByVal VtxA As Integer, ByVal VtxB As Integer, ByVal VtxP As Integer) As Double
      Return (_PntX(VtxB) - _PntX(VtxA)) * (_PntY(VtxP) - _PntY(VtxA)) - (_PntY(VtxB) - _PntY(VtxA)) * (_PntX(VtxP) - _PntX(VtxA))
    End Function

    ''' <summary>True when point P lies inside the circumcircle of triangle TriIdx (see the class note for ghosts).</summary>
    Private Function InConflict(ByVal TriIdx As Integer, ByVal VtxP As Integer) As Boolean
      Dim VtxA As Integer = _VtxLst(TriIdx * 3), VtxB As Integer = _VtxLst(TriIdx * 3 + 1), VtxC As Integer = _VtxLst(TriIdx * 3 + 2)
      ' Ghosts are stored with Inf last.
      If VtxC = Inf Then
        Dim OriVal As Double = Orient(VtxA, VtxB, VtxP)
        If OriVal > 0 Then Return True
        If OriVal < 0 Then Return False
        Dim DotVal As Double = (_PntX(VtxP) - _PntX(VtxA)) * (_PntX(VtxB) - _PntX(VtxA)) + (_PntY(VtxP) - _PntY(VtxA)) * (_PntY(VtxB) - _PntY(VtxA))
        Dim LenSqr As Double = (_PntX(VtxB) - _PntX(VtxA)) ^ 2 + (_PntY(VtxB) - _PntY(VtxA)) ^ 2
        Return DotVal > 0 AndAlso DotVal < LenSqr
      End If
      Dim AdX As Double = _PntX(VtxA) - _PntX(VtxP), AdY As Double = _PntY(VtxA) - _PntY(VtxP)
      Dim BdX As Double = _PntX(VtxB) - _PntX(VtxP), BdY As Double = _PntY(VtxB) - _PntY(VtxP)
      Dim CdX As Double = _PntX(VtxC) - _PntX(VtxP), CdY As Double = _PntY(VtxC) - _PntY(VtxP)
      Dim DetVal As Double = (AdX * AdX + AdY * AdY) * (BdX * CdY - CdX * BdY) -
                             (BdX * BdX + BdY * BdY) * (AdX * CdY - CdX * AdY) +
                             (CdX * CdX + CdY * CdY) * (AdX * BdY - BdX * AdY)
      Return DetVal > 0
    End Function

    ''' <summary>A triangle whose closed area holds P (or a ghost beyond the hull in conflict with P).</summary>
    Private Function Locate(ByVal VtxP As Integer) As Integer
      Dim TriIdx As Integer = _LstTri
      If Not _LivLst(TriIdx) OrElse _VtxLst(TriIdx * 3 + 2) = Inf Then
        TriIdx = _NbrLst(TriIdx * 3 + 2) ' a ghost's edge a->b borders a real triangle
        If Not _LivLst(TriIdx) OrElse _VtxLst(TriIdx * 3 + 2) = Inf Then
          TriIdx = _LivLst.FindIndex(Function(Liv As Boolean) Liv)
          While _VtxLst(TriIdx * 3 + 2) = Inf OrElse Not _LivLst(TriIdx)
            TriIdx += 1
          End While
        End If
      End If
      Do
        If _VtxLst(TriIdx * 3 + 2) = Inf Then Return TriIdx
        Dim MovIdx As Integer = -1
        For EdgIdx As Integer = 0 To 2
          If Orient(_VtxLst(TriIdx * 3 + (EdgIdx + 1) Mod 3), _VtxLst(TriIdx * 3 + (EdgIdx + 2) Mod 3), VtxP) < 0 Then
            MovIdx = _NbrLst(TriIdx * 3 + EdgIdx) : Exit For
          End If
        Next
        If MovIdx < 0 Then Return TriIdx
        TriIdx = MovIdx
      Loop
    End Function

    Private Sub Insert(ByVal VtxP As Integer)
      Dim StrTri As Integer = Locate(VtxP)
      ' A point on an existing vertex is a duplicate and is left out.
      For VtxIdx As Integer = 0 To 2
        Dim VtxQ As Integer = _VtxLst(StrTri * 3 + VtxIdx)
        If VtxQ <> Inf AndAlso _PntX(VtxQ) = _PntX(VtxP) AndAlso _PntY(VtxQ) = _PntY(VtxP) Then Return
      Next
      ' The cavity: every triangle connected to the start whose circumcircle holds P.
      Dim CavSet As New HashSet(Of Integer) From {StrTri}
      Dim TodLst As New Stack(Of Integer)
      TodLst.Push(StrTri)
      While TodLst.Count > 0
        Dim TriIdx As Integer = TodLst.Pop()
        For EdgIdx As Integer = 0 To 2
          Dim NbrIdx As Integer = _NbrLst(TriIdx * 3 + EdgIdx)
          If Not CavSet.Contains(NbrIdx) AndAlso InConflict(NbrIdx, VtxP) Then
            CavSet.Add(NbrIdx) : TodLst.Push(NbrIdx)
          End If
        Next
      End While
      ' Each boundary edge (a, b) of the cavity and P make a new triangle (a, b, P).
      Dim BegDic As New Dictionary(Of Integer, Integer)     'new triangle by its edge's first vertex
      Dim EndDic As New Dictionary(Of Integer, Integer)     'new triangle by its edge's second vertex
      Dim NewLst As New List(Of Integer)
      For Each TriIdx As Integer In CavSet
        For EdgIdx As Integer = 0 To 2
          Dim NbrIdx As Integer = _NbrLst(TriIdx * 3 + EdgIdx)
          If CavSet.Contains(NbrIdx) Then Continue For
          Dim VtxA As Integer = _VtxLst(TriIdx * 3 + (EdgIdx + 1) Mod 3)
          Dim VtxB As Integer = _VtxLst(TriIdx * 3 + (EdgIdx + 2) Mod 3)
          Dim NewIdx As Integer
          ' Stored with Inf last: (a, Inf, P) becomes (P, a, Inf) and (Inf, b, P) becomes (b, P, Inf).
          If VtxB = Inf Then
            NewIdx = AddTri(VtxP, VtxA, Inf) : _NbrLst(NewIdx * 3) = NbrIdx
          ElseIf VtxA = Inf Then
            NewIdx = AddTri(VtxB, VtxP, Inf) : _NbrLst(NewIdx * 3 + 1) = NbrIdx
          Else
            NewIdx = AddTri(VtxA, VtxB, VtxP) : _NbrLst(NewIdx * 3 + 2) = NbrIdx
          End If
          For NbrEdg As Integer = 0 To 2
            If _NbrLst(NbrIdx * 3 + NbrEdg) = TriIdx Then _NbrLst(NbrIdx * 3 + NbrEdg) = NewIdx
          Next
          BegDic(VtxA) = NewIdx : EndDic(VtxB) = NewIdx
          NewLst.Add(NewIdx)
        Next
      Next
      ' The new triangles' other edges run to P and are shared between them.
      For Each NewIdx As Integer In NewLst
        For EdgIdx As Integer = 0 To 2
          If _NbrLst(NewIdx * 3 + EdgIdx) >= 0 Then Continue For
          Dim VtxA As Integer = _VtxLst(NewIdx * 3 + (EdgIdx + 1) Mod 3)
          Dim VtxB As Integer = _VtxLst(NewIdx * 3 + (EdgIdx + 2) Mod 3)
          ' Edge a->P is shared with the new triangle whose cavity edge begins at a; P->b with the
          ' one whose cavity edge ends at b.
          _NbrLst(NewIdx * 3 + EdgIdx) = If(VtxB = VtxP, BegDic(VtxA), EndDic(VtxB))
        Next
      Next
      For Each TriIdx As Integer In CavSet
        _LivLst(TriIdx) = False
      Next
      _LstTri = NewLst(0)
    End Sub

    ''' <summary>Point indices sorted along a Hilbert curve over the points' box.</summary>
    Private Function HilbertOrder() As Integer()
      Dim PntCnt As Integer = _PntX.Length
      Dim OrdArr(PntCnt - 1) As Integer
      Dim KeyArr(PntCnt - 1) As Long
      If PntCnt = 0 Then Return OrdArr
      Dim MinX As Double = _PntX.Min(), MinY As Double = _PntY.Min()
      Dim SpnVal As Double = Math.Max(Math.Max(_PntX.Max() - MinX, _PntY.Max() - MinY), Double.Epsilon)
      Const GrdSiz As Integer = 65536
      For Idx As Integer = 0 To PntCnt - 1
        OrdArr(Idx) = Idx
        Dim GrdX As Integer = CInt(Math.Min(GrdSiz - 1, Math.Floor((_PntX(Idx) - MinX) / SpnVal * (GrdSiz - 1))))
        Dim GrdY As Integer = CInt(Math.Min(GrdSiz - 1, Math.Floor((_PntY(Idx) - MinY) / SpnVal * (GrdSiz - 1))))
        KeyArr(Idx) = HilbertKey(GrdSiz, GrdX, GrdY)
      Next
      Array.Sort(KeyArr, OrdArr)
      Return OrdArr
    End Function

    Private Shared Function HilbertKey(ByVal GrdSiz As Integer, ByVal GrdX As Integer, ByVal GrdY As Integer) As Long
      Dim KeyVal As Long = 0
      Dim StpSiz As Integer = GrdSiz \ 2
      While StpSiz > 0
        Dim RotX As Integer = If((GrdX And StpSiz) > 0, 1, 0)
        Dim RotY As Integer = If((GrdY And StpSiz) > 0, 1, 0)
        KeyVal += CLng(StpSiz) * StpSiz * ((3 * RotX) Xor RotY)
        If RotY = 0 Then
          If RotX = 1 Then
            GrdX = StpSiz - 1 - GrdX : GrdY = StpSiz - 1 - GrdY
          End If
          Dim TmpVal As Integer = GrdX : GrdX = GrdY : GrdY = TmpVal
        End If
        StpSiz \= 2
      End While
      Return KeyVal
    End Function

  End Class

End Namespace
