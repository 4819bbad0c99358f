' Stores 3D points in a list, each tagged with a grid row, a grid column and an integer type, so
' that XY lookups near a location only examine points in nearby cells. Points arrive through the
' constructors, Add or AddList, which mark the index stale. Audit then rebuilds the extents and
' cell sizes and gives every point its row and column. PointAt and PointNear rely on those row,
' column and cell-size values being current. BinaryWrite and BinaryRead save and restore the
' points together with the grid settings, so a loaded list needs no Audit.
Imports System.Collections.Generic
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Public Class IndexedPointList
    Implements IDisposable

  ''' <summary>
  ''' Only points whose T equals this value are considered by PointAt and PointNear.
  ''' </summary>
  Private _CurTyp As Integer = 0
  Private _DatExt As New Extents3d
  Private _DatLst As New List(Of Point3DX)
  Private _DatMod As Boolean = False
  ''' <summary>
  ''' Number of cells along each axis of the extents, used by Audit; changing it takes effect only
  ''' at the next Audit.
  ''' </summary>
  Private _NumDiv As Integer = 500

  Private _RowHgt As Double = 0.0
  Private _ColWid As Double = 0.0

  ''' <summary>
  ''' R and C hold the grid row and column set by Audit or BinaryRead, and T holds the type set by
  ''' SetTypeData; all three stay zero for newly added points.
  ''' </summary>
  Private Structure Point3DX
    Dim X As Double
    Dim Y As Double
    Dim Z As Double
    Dim R As Integer
    Dim C As Integer
    Dim T As Integer
  End Structure

  Public Sub Add(AddPnt As Point3d)
    Dim NewPnt As New Point3DX
    NewPnt.X = AddPnt.X
    NewPnt.Y = AddPnt.Y
    NewPnt.Z = AddPnt.Z
    _DatLst.Add(NewPnt)
    _DatMod = True
  End Sub

  Public Sub AddList(AddLst As List(Of Point3d))
    ' One structure is reused for every point; because it is a value type, each Add stores its own
    ' copy.
    Dim NewPnt As New Point3DX
    For Each AddPnt As Point3d In AddLst
      NewPnt.X = AddPnt.X
      NewPnt.Y = AddPnt.Y
      NewPnt.Z = AddPnt.Z
      _DatLst.Add(NewPnt)
    Next
    _DatMod = True
  End Sub

  Public Sub Audit()
    _DatExt = New Extents3d
    Dim CurPnt As New Point3DX
    For Each LstPnt As Point3DX In _DatLst
      _DatExt.AddPoint(New Point3d(LstPnt.X, LstPnt.Y, LstPnt.Z))
    Next
    ' With extents from Y 0 to 1000 and 500 divisions, each row is 2 units high; a flat extent
    ' gives 0 and falls back to 1 below, so the divisions never divide by zero.
    _RowHgt = _DatExt.Height / _NumDiv
    _ColWid = _DatExt.Width / _NumDiv
    If _RowHgt = 0 Then _RowHgt = 1.0
    If _ColWid = 0 Then _ColWid = 1.0
    For Ix As Integer = 0 To Count - 1
      CurPnt = _DatLst.Item(Ix)
      ' CInt rounds to the nearest integer with ties going to even, so Y = 5 with row height 2
      ' gives 2.5 and then row 2; cells are centred on multiples of the cell size rather than
      ' starting at them.
      CurPnt.R = CInt((CurPnt.Y - _DatExt.MinPoint.Y) / _RowHgt)
      CurPnt.C = CInt((CurPnt.X - _DatExt.MinPoint.X) / _ColWid)
      _DatLst.Item(Ix) = CurPnt
    Next
    _DatMod = False
  End Sub

  Public Sub BinaryRead(FilNam As String)
    _DatLst.Clear()
    Dim CurPnt As New Point3DX
    Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, System.IO.FileMode.Open, System.IO.FileAccess.Read))
      ' Reads fields in exactly the order BinaryWrite emits them: count, row height, column width,
      ' minimum and maximum extent corners, then X, Y, Z and Int16 row, column and type for each
      ' point.
      Dim LstCnt As Integer = BinRdr.ReadInt32
      _RowHgt = BinRdr.ReadDouble
      _ColWid = BinRdr.ReadDouble
      'Store the Extents.
      Dim X1 As Double = BinRdr.ReadDouble
      Dim Y1 As Double = BinRdr.ReadDouble
      Dim Z1 As Double = BinRdr.ReadDouble
      Dim X2 As Double = BinRdr.ReadDouble
      Dim Y2 As Double = BinRdr.ReadDouble
      Dim Z2 As Double = BinRdr.ReadDouble
      Dim Pt1 As New Point3d(X1, Y1, Z1)
      Dim Pt2 As New Point3d(X2, Y2, Z2)
      _DatExt = New Extents3d(Pt1, Pt2)
      For Ix = 1 To LstCnt
        CurPnt.X = BinRdr.ReadDouble
        CurPnt.Y = BinRdr.ReadDouble
        CurPnt.Z = BinRdr.ReadDouble
        CurPnt.R = BinRdr.ReadInt16
        CurPnt.C = BinRdr.ReadInt16
        CurPnt.T = BinRdr.ReadInt16
        _DatLst.Add(CurPnt)
      Next
    End Using
    ' Stored rows and columns are trusted as they are, so the list counts as indexed without
    ' calling Audit.
    _DatMod = False
  End Sub

  Public Sub BinaryWrite(FilNam As String)
    Using BinWrt As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, System.IO.FileMode.Create))
      GenBinary.WriteInt32(BinWrt, _DatLst.Count, 1)
      GenBinary.WriteDouble(BinWrt, _RowHgt, 1)
      GenBinary.WriteDouble(BinWrt, _ColWid, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MinPoint.X, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MinPoint.Y, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MinPoint.Z, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MaxPoint.X, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MaxPoint.Y, 1)
      GenBinary.WriteDouble(BinWrt, _DatExt.MaxPoint.Z, 1)
      For Each CurPnt In _DatLst
        GenBinary.WriteDouble(BinWrt, CurPnt.X, 1)
        GenBinary.WriteDouble(BinWrt, CurPnt.Y, 1)
        GenBinary.WriteDouble(BinWrt, CurPnt.Z, 1)
        ' CShort raises an OverflowException if a row, column or type falls outside the Int16
        ' range.
        GenBinary.WriteInt16(BinWrt, CShort(CurPnt.R), 1)
        GenBinary.WriteInt16(BinWrt, CShort(CurPnt.C), 1)
        GenBinary.WriteInt16(BinWrt, CShort(CurPnt.T), 1)
      Next
      BinWrt.Close()
    End Using
  End Sub

  Public ReadOnly Property Count As Integer
    Get
      Return _DatLst.Count
    End Get
  End Property

  Public Property Divisions As Integer
    Get
      Return _NumDiv
    End Get
    Set(ByVal value As Integer)
      _NumDiv = value
    End Set
  End Property

  Public ReadOnly Property Extents As Extents3d
    Get
      Return _DatExt
    End Get
  End Property

  ''' <summary>
  ''' True after Audit or BinaryRead, and false again after any Add or AddList.
  ''' </summary>
  Public ReadOnly Property Indexed As Boolean
    Get
      Return Not _DatMod
    End Get
  End Property

  Public Sub New()
    _DatLst = New List(Of Point3DX)
    _DatMod = True
  End Sub

  Public Sub New(ByVal PntLst As List(Of Point3d))
    _DatLst = New List(Of Point3DX)
    AddList(PntLst)
    _DatMod = True
  End Sub

  Public Function PointAt(PntLoc As Point3d, Optional SrcRad As Double = 100) As Point3d
    Dim RetPnt As New Point3d
    Dim NumLen As Integer
    Dim NumWid As Integer
    Dim PntLst As New List(Of Point3d)
    'Determine the number of cells to search.
    NumLen = CInt(Math.Ceiling(SrcRad / _RowHgt)) + 2
    If NumLen < 2 Then NumLen = 2
    NumWid = CInt(Math.Ceiling(SrcRad / _ColWid)) + 2
    If NumWid < 2 Then NumWid = 2
    Dim CurRow As Integer = CInt((PntLoc.Y - _DatExt.MinPoint.Y) / _RowHgt)
    Dim CurCol As Integer = CInt((PntLoc.X - _DatExt.MinPoint.X) / _ColWid)
    For Ix = 0 To _DatLst.Count - 1
      If _DatLst.Item(Ix).T = _CurTyp Then
        If Math.Abs(_DatLst.Item(Ix).R - CurRow) < NumLen Then
          If Math.Abs(_DatLst.Item(Ix).C - CurCol) < NumWid Then
            Dim XDif As Double = _DatLst.Item(Ix).X - PntLoc.X
            Dim YDif As Double = _DatLst.Item(Ix).Y - PntLoc.Y
            Dim CurRad As Double = Math.Sqrt(YDif * YDif + XDif * XDif)
            ' The distance is measured in XY only, and Z is ignored.
            If CurRad <= SrcRad Then
              PntLst.Add(New Point3d(_DatLst.Item(Ix).X, _DatLst.Item(Ix).Y, _DatLst.Item(Ix).Z))
            End If
          End If
        End If
      End If
    Next
    'Build the triangles.
    If PntLst.Count >= 3 Then
      ' Triangulates only the points within the radius. If several triangles enclose the location,
      ' the last one in the list sets the elevation.
      Dim TriLst As List(Of Triangle) = Triangulation.Triangulate(PntLst, False)
      For Each Tri In TriLst
        If Tri.Encloses(PntLoc, True) Then
          Dim Elev As Double = Tri.ElevationAt(PntLoc)
          RetPnt = New Point3d(PntLoc.X, PntLoc.Y, Elev)
        End If
      Next
    End If
    ' If fewer than three points are found or no triangle encloses the location, the default
    ' Point3d is returned.
    Return RetPnt
  End Function

  Public Function PointNear(SrcLoc As Point3d) As Point3d
    Dim SrcDis = 0.0
    Dim SrcPtr = -1
    Dim MinDis = Double.MaxValue
    Dim CurRow As Integer = CInt((SrcLoc.Y - _DatExt.MinPoint.Y) / _RowHgt)
    Dim CurCol As Integer = CInt((SrcLoc.X - _DatExt.MinPoint.X) / _ColWid)
    For Ix = 0 To _DatLst.Count - 1
      If _DatLst.Item(Ix).T = _CurTyp Then
        ' Only the 3 by 3 block of cells around the location is searched, so a closer point lying
        ' further out is missed. If nothing is found, the default Point3d is returned.
        If Math.Abs(_DatLst.Item(Ix).R - CurRow) < 2 Then
          If Math.Abs(_DatLst.Item(Ix).C - CurCol) < 2 Then
            Dim XDif As Double = _DatLst.Item(Ix).X - SrcLoc.X
            Dim YDif As Double = _DatLst.Item(Ix).Y - SrcLoc.Y
            SrcDis = Math.Sqrt(YDif * YDif + XDif * XDif)
            ' The strict comparison keeps the earliest point in the list when two are equally
            ' distant.
            If SrcDis < MinDis Then
              MinDis = SrcDis
              SrcPtr = Ix
            End If
          End If
        End If
      End If
    Next
    If SrcPtr = -1 Then
      Return New Point3d
    Else
      Return New Point3d(_DatLst.Item(SrcPtr).X, _DatLst.Item(SrcPtr).Y, _DatLst.Item(SrcPtr).Z)
    End If
  End Function

  Public Property PointType As Integer
    Get
      Return _CurTyp
    End Get
    Set(value As Integer)
      _CurTyp = value
    End Set
  End Property

  Public Sub SetTypeData(TypLst As List(Of Integer))
    'The number of items in TypLst should be the same as in the PointList.
    Dim CurPnt As New Point3DX
    ' Types are matched to points by position. A shorter list leaves the remaining types
    ' unchanged, and a longer list makes the List indexer throw ArgumentOutOfRangeException.
    For Ix As Integer = 0 To TypLst.Count - 1
      CurPnt = _DatLst.Item(Ix)
      CurPnt.T = TypLst.Item(Ix)
      _DatLst.Item(Ix) = CurPnt
    Next
  End Sub

  Private _Disposed As Boolean = False

  Protected Overridable Sub Dispose(Disposing As Boolean)
    ' The flag makes repeated Dispose calls do nothing, and only an explicit Dispose releases the
    ' point list.
    If Not _Disposed Then
      If Disposing Then
        ' -----------------------------------
        'dispose-only, i.e. non-finalizable logic
        ' -----------------------------------
        _DatLst.Clear()
        _DatLst = Nothing
      End If
    End If
    _Disposed = True
  End Sub

  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Me.Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

End Class
