Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Holds one elevation grid in memory, filled by Import from any of a dozen file layouts and read
''' back as points, triangles or a binary point file. Row index i runs north from _MinNor in steps
''' of _CelHgt and column index j runs east from _MinEas in steps of _CelWid, so row 0 is the
''' southern edge. Every cell equal to _NulVal is treated as missing and is skipped by every reader.
''' </summary>
Public Class GridFile
  Private _CreNam As String = ""
  Private _DesStr As String = ""
  Private _PrjCod As String = ""
  ''' <summary>
  ''' Takes the time at which the object was constructed; only a .MSG import or the DateTime setter
  ''' replaces it.
  ''' </summary>
  Private _DatTim As Date = Now
  Private _EchRes As Boolean = True
  Private _CelWid As Double = 0.0
  Private _CelHgt As Double = 0.0
  Private _NumCol As Integer = 0
  Private _NumRow As Integer = 0
  ''' <summary>
  ''' Marker for a missing cell, compared with = and &lt;&gt; against the stored doubles; most
  ''' importers overwrite it from the file header or set their own fixed value.
  ''' </summary>
  Private _NulVal As Double = -32767.0
  Private _RotAng As Double = 0.0
  ''' <summary>
  ''' Indexed (row, column) with row 0 at the minimum northing; stays Nothing until an importer or
  ''' ResetElevData allocates it, so every reader here depends on that having happened first.
  ''' </summary>
  Private _ElvDat(,) As Double = Nothing
  ''' <summary>
  ''' Set only by Import, once a format branch has finished; Points and WritePoints return nothing
  ''' while it is False.
  ''' </summary>
  Private _ValSur As Boolean = False
  Private _HorUni As Integer = 0
  Private _VerUni As Integer = 0
  ''' <summary>
  ''' The minimums start at Double.MaxValue and the maximums at Double.MinValue so the first
  ''' Math.Min or Math.Max against a real value replaces them; Extents and the end of Import both
  ''' test for these starting values to tell "never set" apart from a real range.
  ''' </summary>
  Private _MinEas As Double = Double.MaxValue
  Private _MinNor As Double = Double.MaxValue
  Private _MinElv As Double = Double.MaxValue
  Private _MaxEas As Double = Double.MinValue
  Private _MaxNor As Double = Double.MinValue
  Private _MaxElv As Double = Double.MinValue
#Region "Properties"
  Public Property CellHeight() As Double
    Get
      Return _CelHgt
    End Get
    Set(ByVal value As Double)
      _CelHgt = value
    End Set
  End Property
  Public Property CellWidth() As Double
    Get
      Return _CelWid
    End Get
    Set(ByVal value As Double)
      _CelWid = value
    End Set
  End Property
  Public Property ColumnCount() As Integer
    Get
      Return _NumCol
    End Get
    Set(ByVal value As Integer)
      _NumCol = value
    End Set
  End Property
  Public Property Creator() As String
    Get
      Return _CreNam
    End Get
    Set(ByVal value As String)
      _CreNam = value
    End Set
  End Property
  Public Property DateTime() As Date
    Get
      Return _DatTim
    End Get
    Set(ByVal value As Date)
      _DatTim = value
    End Set
  End Property
  Public Property Description() As String
    Get
      Return _DesStr
    End Get
    Set(ByVal value As String)
      _DesStr = value
    End Set
  End Property
  Public Property EchoOutput() As Boolean
    Get
      Return _EchRes
    End Get
    Set(ByVal value As Boolean)
      _EchRes = value
    End Set
  End Property
  ''' <summary>
  ''' Hands out the grid array itself rather than a copy, since arrays are reference types, so
  ''' writes through the returned array change this grid; the setter does not check the new array
  ''' against RowCount or ColumnCount.
  ''' </summary>
  Public Property Elevations() As Double(,)
    Get
      Return _ElvDat
    End Get
    Set(ByVal value As Double(,))
      _ElvDat = value
    End Set
  End Property
  Public Property ElevUnits() As Integer
    Get
      Return _VerUni
    End Get
    Set(ByVal value As Integer)
      _VerUni = value
    End Set
  End Property
  ''' <summary>
  ''' Builds a 3D box from the stored minimum and maximum corners, falling back to an empty
  ''' Extents3d when the plan range was never set.
  ''' </summary>
  Public ReadOnly Property Extents() As Extents3d
    Get
      Dim MinPnt As Point3d = New Point3d(_MinEas, _MinNor, _MinElv)
      Dim MaxPnt As Point3d = New Point3d(_MaxEas, _MaxNor, _MaxElv)
      ' Math.Abs folds Double.MinValue onto Double.MaxValue, so one comparison per coordinate
      ' catches both starting values; elevation is not tested, so a grid with a plan range but no
      ' elevation range still returns its corners.
      If (Math.Abs(MinPnt.X).Equals(Double.MaxValue) = True AndAlso Math.Abs(MinPnt.Y).Equals(Double.MaxValue) = True AndAlso
      Math.Abs(MaxPnt.X).Equals(Double.MaxValue) = True AndAlso Math.Abs(MaxPnt.Y).Equals(Double.MaxValue) = True) Then Return New Extents3d
      Return New Extents3d(MinPnt, MaxPnt)
    End Get
  End Property
  ''' <summary>
  ''' Grows the stored range so that it takes in AddPnt: each axis keeps the smaller minimum and the
  ''' larger maximum. With the starting values still in place, the first point becomes both corners.
  ''' </summary>
  Private Sub UpdateExtents(ByVal AddPnt As Point3d)
    _MinNor = Math.Min(_MinNor, AddPnt.Y)
    _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
    _MinEas = Math.Min(_MinEas, AddPnt.X)
    _MaxEas = Math.Max(_MaxEas, AddPnt.X)
    _MinElv = Math.Min(_MinElv, AddPnt.Z)
    _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
  End Sub
  ''' <summary>
  ''' Appends one point per non-null node to PntLst and one triangle per covered half-cell to
  ''' TriLst, with each triangle holding indexes into PntLst. Both lists are passed in and extended,
  ''' not replaced, so a caller can gather several grids into one list.
  ''' </summary>
  Public Sub GetLinkData(ByRef PntLst As List(Of Point3d), ByRef TriLst As List(Of TinSupport.TinTriangle))
    ' ##Step 1: create array of index numbers of points
    Dim SurInd(_NumRow - 1, _NumCol - 1) As Integer
    For i As Long = 0 To _NumRow - 1
      Dim CurNor As Double = _MinNor + (i * _CelHgt)
      For j As Long = 0 To _NumCol - 1
        Dim CurEas As Double = _MinEas + (j * _CelWid)
        If _ElvDat(i, j) <> _NulVal Then
          PntLst.Add(New Point3d(CurEas, CurNor, _ElvDat(i, j)))
          ' Count - 1 after the Add gives the index of the point just added, so indexes already in
          ' PntLst stay valid. If PntLst already held 10 points, the first grid node gets index
          ' 10.
          SurInd(i, j) = PntLst.Count - 1
        Else
          SurInd(i, j) = -1
        End If
      Next
    Next
    ' ##Step 2: create triangles using Index numbers of points in tin pnt list
    Dim MsgStr As String = "Building Tin: "
    ' The progress bar is sized by row count and bumped once for each row of cells processed
    ' below.
    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, MsgStr, _NumRow)
    ' Each pass handles the cell whose south-west node is (i, j); corners are numbered 1 = (i, j),
    ' 2 = (i+1, j), 3 = (i+1, j+1) and 4 = (i, j+1), so 1 to 3 is the diagonal from south-west to
    ' north-east.
    For i As UInt32 = 0 To _NumRow - 2
      For j As UInt32 = 0 To _NumCol - 2
        Dim Inx1 As Integer = SurInd(i, j)
        Dim Inx2 As Integer = SurInd(i + 1, j)
        Dim Inx3 As Integer = SurInd(i + 1, j + 1)
        Dim Inx4 As Integer = SurInd(i, j + 1)

        Dim Has1 As Boolean = CType(IIf(Inx1 > -1, True, False), Boolean)
        Dim Has2 As Boolean = CType(IIf(Inx2 > -1, True, False), Boolean)
        Dim Has3 As Boolean = CType(IIf(Inx3 > -1, True, False), Boolean)
        Dim Has4 As Boolean = CType(IIf(Inx4 > -1, True, False), Boolean)
        Dim Add123 As Boolean = False
        Dim Add134 As Boolean = False
        Dim Add124 As Boolean = False
        Dim Add234 As Boolean = False
        ' A full cell is always split along the 1-3 diagonal into triangles 123 and 134. With
        ' exactly three corners present, exactly one of the four tests in the Else branch passes.
        ' For example, with only corner 3 missing, only 124 is added. With two or fewer corners
        ' present, the cell adds nothing.
        If Has1 And Has2 And Has3 And Has4 Then
          Add123 = True
          Add134 = True
        Else
          If Has1 And Has2 And Has3 Then Add123 = True
          If Has1 And Has3 And Has4 Then Add134 = True
          If Has1 And Has2 And Has4 Then Add124 = True
          If Has2 And Has3 And Has4 Then Add234 = True
        End If
        If Add123 = True Then
          Dim TinTri As New TinSupport.TinTriangle
          ' Corner order is kept as given in each combination, so triangles from full cells share
          ' the same winding: 1, 2, 3 then 1, 3, 4.
          TinTri.Id1 = Inx1 : TinTri.Id2 = Inx2 : TinTri.Id3 = Inx3
          TriLst.Add(TinTri)
        End If
        If Add134 = True Then
          Dim TinTri As New TinSupport.TinTriangle
          TinTri.Id1 = Inx1 : TinTri.Id2 = Inx3 : TinTri.Id3 = Inx4
          TriLst.Add(TinTri)
        End If
        If Add124 = True Then
          Dim TinTri As New TinSupport.TinTriangle
          TinTri.Id1 = Inx1 : TinTri.Id2 = Inx2 : TinTri.Id3 = Inx4
          TriLst.Add(TinTri)
        End If
        If Add234 = True Then
          Dim TinTri As New TinSupport.TinTriangle
          TinTri.Id1 = Inx2 : TinTri.Id2 = Inx3 : TinTri.Id3 = Inx4
          TriLst.Add(TinTri)
        End If
      Next
      SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
    Next
    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
  End Sub
  Public ReadOnly Property IsValid() As Boolean
    Get
      Return _ValSur
    End Get
  End Property
  Public Property MinPoint() As Point3d
    Get
      Return New Point3d(_MinEas, _MinNor, _MinElv)
    End Get
    Set(ByVal value As Point3d)
      _MinEas = value.X : _MinNor = value.Y : _MinElv = value.Z
    End Set
  End Property
  Public Property MaxPoint() As Point3d
    Get
      Return New Point3d(_MaxEas, _MaxNor, _MaxElv)
    End Get
    Set(ByVal value As Point3d)
      _MaxEas = value.X : _MaxNor = value.Y : _MaxElv = value.Z
    End Set
  End Property
  Public Property NullValue() As Double
    Get
      Return _NulVal
    End Get
    Set(ByVal value As Double)
      _NulVal = value
    End Set
  End Property
  Public Property PlanUnits() As Integer
    Get
      Return _HorUni
    End Get
    Set(ByVal value As Integer)
      _HorUni = value
    End Set
  End Property
  ''' <summary>
  ''' Returns the non-null nodes whose easting and northing both lie within LimExt, with the edges
  ''' counted as inside; the elevation range of LimExt is ignored.
  ''' </summary>
  Default Public ReadOnly Property Points(ByVal LimExt As Extents3d) As List(Of Point3d)
    Get
      If _ValSur = True Then
        Dim PntLst As New List(Of Point3d)
        For i As UInt32 = 0 To _NumRow - 1
          Dim CurNor As Double = _MinNor + (i * _CelHgt)
          ' Whole rows outside the northing band are skipped before any column is tested, so only
          ' the rows that overlap LimExt are scanned.
          If CurNor >= LimExt.MinPoint.Y And CurNor <= LimExt.MaxPoint.Y Then   ' Add pnts only if inside limit extents
            For j As UInt32 = 0 To _NumCol - 1
              Dim CurEas As Double = _MinEas + (j * _CelWid)
              If CurEas >= LimExt.MinPoint.X And CurEas <= LimExt.MaxPoint.X Then
                If _ElvDat(i, j) <> _NulVal Then
                  PntLst.Add(New Point3d(CurEas, CurNor, _ElvDat(i, j)))
                End If
              End If
            Next
          End If
        Next
        Return PntLst
      Else
        Return New List(Of Point3d)
      End If
    End Get
  End Property
  ''' <summary>
  ''' Returns a thinned copy of the surface: only rows and columns that are multiples of StpVal are
  ''' visited. With a 5 by 5 grid and StpVal 2, rows and columns 0, 2 and 4 are read, giving at most
  ''' 9 points. A StpVal of 1 returns every non-null node.
  ''' </summary>
  Default Public ReadOnly Property Points(ByVal StpVal As Integer) As List(Of Point3d)
    Get
      If _ValSur = True Then
        Dim PntLst As New List(Of Point3d)
        For i As UInt32 = 0 To _NumRow - 1 Step StpVal
          Dim CurNor As Double = _MinNor + (i * _CelHgt)
          For j As UInt32 = 0 To _NumCol - 1 Step StpVal
            If _ElvDat(i, j) <> _NulVal Then
              Dim CurEas As Double = _MinEas + (j * _CelWid)
              PntLst.Add(New Point3d(CurEas, CurNor, _ElvDat(i, j)))
            End If
          Next
        Next
        Return PntLst
      Else
        Return New List(Of Point3d)
      End If
    End Get
  End Property
  Public Property ProjectCode() As String
    Get
      Return _PrjCod
    End Get
    Set(ByVal value As String)
      _PrjCod = value
    End Set
  End Property
  ''' <summary>
  ''' Reallocates the grid to the current RowCount by ColumnCount and fills every cell with SetVal,
  ''' discarding any previous data; the counts must be set before this call. Import calls it with
  ''' _NulVal so that tiles absent from the file stay null.
  ''' </summary>
  Public Sub ResetElevData(ByVal SetVal As Double)
    ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
    For i As Integer = 0 To _NumRow - 1
      For j As Integer = 0 To _NumCol - 1
        _ElvDat(i, j) = SetVal
      Next
    Next
  End Sub
  ''' <summary>
  ''' Stored as read from .GRD (tagged binary), .GXF or .MSG headers; no coordinate in this class is
  ''' rotated by it.
  ''' </summary>
  Public Property Rotation() As Double
    Get
      Return _RotAng
    End Get
    Set(ByVal value As Double)
      _RotAng = value
    End Set
  End Property
  Public Property RowCount() As Integer
    Get
      Return _NumRow
    End Get
    Set(ByVal value As Integer)
      _NumRow = value
    End Set
  End Property
  ''' <summary>
  ''' Overrides the elevation range directly. Once both values are set, the end of Import no longer
  ''' rescans the grid to find them.
  ''' </summary>
  Public Sub SetElevRange(ByVal MinElv As Double, ByVal MaxElv As Double)
    _MinElv = MinElv : _MaxElv = MaxElv
  End Sub
  ''' <summary>
  ''' Writes each non-null node as three doubles (easting, northing, elevation) in row order from
  ''' the south, with no header or count, so a reader infers the point count from the file length
  ''' divided by 24 bytes. Nothing is written while no valid surface is loaded.
  ''' </summary>
  Public Sub WritePoints(ByVal FilNam As String)
    If _ValSur = True Then
      Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
        For i As UInt32 = 0 To _NumRow - 1
          Dim CurNor As Double = _MinNor + (i * _CelHgt)
          For j As UInt32 = 0 To _NumCol - 1
            If _ElvDat(i, j) <> _NulVal Then
              Dim CurEas As Double = _MinEas + (j * _CelWid)
              GenBinary.WriteDouble(BinWri, CurEas, 1)
              GenBinary.WriteDouble(BinWri, CurNor, 1)
              GenBinary.WriteDouble(BinWri, _ElvDat(i, j), 1)
            End If
          Next
        Next
        BinWri.Close() ' Closes the stream
      End Using
    End If
  End Sub
#End Region
#Region "Import Code"
  ''' <summary>
  ''' Chooses a reader by file extension, fills the header fields, and fills the elevation array
  ''' unless HdrOnl is True. It then fills in any elevation range still left at its starting values.
  ''' Every branch shifts the min and max corners by half a cell, so nodes sit at cell centres
  ''' instead of at cell corners.
  ''' </summary>
  Public Sub Import(ByVal FilNam As String, Optional ByVal HdrOnl As Boolean = False)
    Dim OldCul As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
    ' Forces en-US number rules for the whole import, because several branches turn header strings
    ' into numbers with implicit conversions that follow the current culture; the saved culture is
    ' put back as the last step.
    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
    Select Case System.IO.Path.GetExtension(FilNam).ToUpper
      Case ".ADF"  'ArcInfo binary grid
        Dim ErrMsg As String = ""
        ' The .ADF reader takes its companion files from the folder of the given file, not from
        ' its name, so any .ADF in the folder starts the same read.
        Dim DatStr As String = System.IO.Path.GetDirectoryName(FilNam) & "\"
        Dim FilNamDblBnd As String = DatStr & "dblbnd.adf"
        Dim FilNamHdr As String = DatStr & "hdr.adf"
        Dim FilNamWIdx As String = DatStr & "w001001x.adf"
        Dim FilNamSta As String = DatStr & "sta.adf"
        ' The checks run in sequence and each overwrites ErrMsg, so when several files are missing
        ' the message names the last one that failed.
        If Not IO.File.Exists(FilNamDblBnd) Then ErrMsg = "Boundary File Not Found!"
        If Not IO.File.Exists(FilNamHdr) Then ErrMsg = "Header Data File Not Found!"
        If Not IO.File.Exists(FilNamWIdx) Then ErrMsg = "Tile Index File Not Found!"
        If Not IO.File.Exists(FilNamSta) Then ErrMsg = "Statistics File Not Found!"
        If GenStrings.IsInvalid(ErrMsg) Then
          _PrjCod = Project.FindProjection(FilNam)
          Dim CelCod As Integer
          Dim TilCol, TilRow As Integer
          ' Header reads: after the 8-byte magic and an 8-byte skip, the cell code sits at offset
          ' 16. Skipping 236 bytes from offset 20 lands on offset 256 for cell width, with cell
          ' height at 264. Skipping 16 from 272 lands on tile width at 288 and tile height at 292,
          ' and tile columns sit at 296. After 4 more skipped bytes, tile rows are read at 304.
          Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNamHdr, IO.FileMode.Open, IO.FileAccess.Read))
            Dim HdrStr As New String(BinRdr.ReadChars(8))
            BinRdr.BaseStream.Seek(8, IO.SeekOrigin.Current)
            CelCod = GenBinary.ReadInt32(BinRdr, True)
            BinRdr.BaseStream.Seek(236, IO.SeekOrigin.Current)
            _CelWid = GenBinary.ReadDouble(BinRdr, True)
            _CelHgt = GenBinary.ReadDouble(BinRdr, True)
            BinRdr.BaseStream.Seek(16, IO.SeekOrigin.Current)
            GenBinary.ReadInt32(BinRdr, True) 'Tile width
            GenBinary.ReadInt32(BinRdr, True) 'Tile height
            TilCol = GenBinary.ReadInt32(BinRdr, True) 'Tile columns
            BinRdr.BaseStream.Seek(4, IO.SeekOrigin.Current)
            TilRow = GenBinary.ReadInt32(BinRdr, True) 'Tile rows
            BinRdr.Close() 'Closes the stream
          End Using
          ' The bounds file holds four doubles in the order minimum X, minimum Y, maximum X,
          ' maximum Y.
          Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNamDblBnd, IO.FileMode.Open, IO.FileAccess.Read))
            _MinEas = GenBinary.ReadDouble(BinRdr, True)
            _MinNor = GenBinary.ReadDouble(BinRdr, True)
            _MaxEas = GenBinary.ReadDouble(BinRdr, True)
            _MaxNor = GenBinary.ReadDouble(BinRdr, True)
            BinRdr.Close() 'Closes the stream
          End Using
          ' The count comes from the bounds width divided by the cell size, converted implicitly
          ' to Integer. For example, a 1000-unit width with 10-unit cells gives 100 columns.
          _NumCol = (_MaxEas - _MinEas) / _CelWid
          _NumRow = (_MaxNor - _MinNor) / _CelHgt
          ' The statistics file starts with the minimum and maximum elevation; these values are
          ' used below to null out cells beyond that range.
          Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNamSta, IO.FileMode.Open, IO.FileAccess.Read))
            _MinElv = GenBinary.ReadDouble(BinRdr, True)
            _MaxElv = GenBinary.ReadDouble(BinRdr, True)
            BinRdr.Close() 'Closes the stream
          End Using
          _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
          ' Exit Select skips the pixel read but still reaches the range checks and the culture
          ' restore at the end of Import.
          If HdrOnl = True Then Exit Select
          ' Only cell code 2 has a reader here; any other code is reported as an unsupported
          ' integer format, and the surface stays invalid.
          If CelCod = 2 Then
            ResetElevData(_NulVal)
            Dim TilInx As New Dictionary(Of Integer, Integer) 'used getting row numbers
            ' The tile index begins at byte 100 (8 + 16 + 4 + 72) and then holds pairs of Int32
            ' values. Both are multiplied by 2, so they become byte counts; pairs whose second
            ' value is 0 describe empty tiles and are left out. A repeated first value would make
            ' Dictionary.Add throw.
            Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNamWIdx, IO.FileMode.Open, IO.FileAccess.Read))
              Dim HdrStr As New String(BinRdr.ReadChars(8))
              BinRdr.BaseStream.Seek(16, IO.SeekOrigin.Current) : GenBinary.ReadInt32(BinRdr, True) '- 0127 long  EndOfFile in 16-bit words (ArcInfo: big-endian)
              BinRdr.BaseStream.Seek(72, IO.SeekOrigin.Current) 'skip unused header data
              While BinRdr.BaseStream.Position < BinRdr.BaseStream.Length
                Dim Col As Integer = GenBinary.ReadInt32(BinRdr, True)
                Dim Row As Integer = GenBinary.ReadInt32(BinRdr, True)
                If Row > 0 Then TilInx.Add(Col * 2, Row * 2)
              End While
              BinRdr.Close() 'Closes the stream
            End Using
            ' TilSta holds the tile start offsets in the order the dictionary enumerates them,
            ' which is the order in which tiles are read below.
            Dim TilSta As New List(Of Integer) 'used getting row numbers
            For Each TilKvp As KeyValuePair(Of Integer, Integer) In TilInx
              TilSta.Add(TilKvp.Key)
            Next
            Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
              BinRdr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
              Dim HdrStr As New String(BinRdr.ReadChars(8))
              BinRdr.BaseStream.Seek(16, IO.SeekOrigin.Current) : GenBinary.ReadInt32(BinRdr, True) '- 0127 long  EndOfFile in 16-bit words (ArcInfo: big-endian)
              BinRdr.BaseStream.Seek(72, IO.SeekOrigin.Current) 'skip unused header data
              Dim TilIsx As Integer = 0
              ' Gives the number of tiles across the grid. For example, 500 columns in 256-column
              ' tiles gives 500 \ 256 + 1 = 2; if the column count equals the tile width exactly,
              ' one tile covers each band.
              Dim TilCnt As Integer = IIf(_NumCol = TilCol, 1, _NumCol \ TilCol + 1)
              ' Gives the number of tile bands down the grid, found by dividing the listed tiles
              ' by the tiles per band. The outer loop then reads each band's tiles from west to
              ' east.
              Dim MaxRow As Integer = TilInx.Count \ TilCnt
              Dim CurElv As Single = 0.0
              SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Extracting: ", MaxRow)
              For i As Integer = 0 To MaxRow - 1
                ' ColCnt is the first grid row covered by band i and RowCnt is the first grid
                ' column covered by tile j, counting rows down from the top of the file.
                Dim ColCnt As Integer = i * TilRow

                For j As Integer = 0 To TilCnt - 1
                  Dim RowCnt As Integer = j * TilCol
                  ' The + 2 steps over the size field that opens each tile record; TilIsx moves to
                  ' the next listed tile each time.
                  BinRdr.BaseStream.Seek(TilSta(TilIsx) + 2, IO.SeekOrigin.Begin) : TilIsx += 1
                  For k As Integer = 0 To TilRow - 1
                    Dim CurRow As Integer = ColCnt + k
                    ' Tile rows below the last grid row are not read at all. The next tile is
                    ' found by seeking, so skipping them does not misalign the read.
                    If CurRow < _NumRow Then
                      For L As Integer = 0 To TilCol - 1
                        Dim CurCol As Integer = RowCnt + L
                        ' Every column of a tile row is read, even past the grid's east edge, to
                        ' keep the stream on the next row; each 4-byte float is byte-reversed
                        ' before conversion.
                        Dim btFlt() As Byte = BinRdr.ReadBytes(4)  'float=4 bytes
                        Array.Reverse(btFlt) : CurElv = BitConverter.ToSingle(btFlt, 0)
                        If CurCol < _NumCol Then 'Assign Values To Matrix
                          ' The file lists rows from the top down, so row CurRow is flipped to
                          ' NumRow - CurRow - 1 to keep row 0 at the south edge.
                          _ElvDat(_NumRow - CurRow - 1, CurCol) = CurElv
                        End If
                      Next
                    End If
                  Next
                Next
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
              Next
              SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
              BinRdr.Close() 'Closes the stream
            End Using
            ' Any cell outside the range from the statistics file is set to null. This catches the
            ' tile filler and garbage values that the float read passes through unchanged.
            For i As Integer = 0 To _NumRow - 1
              For j As Integer = 0 To _NumCol - 1
                Dim Elv As Double = _ElvDat(i, j)
                If Elv < _MinElv Or Elv > _MaxElv Then _ElvDat(i, j) = _NulVal
              Next
            Next
            _ValSur = True
          Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unsupported Integer File Format !!!", True)
          End If
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error: " & ErrMsg, True)
        End If
      Case ".ASC"  'Simple Format with 6 block at head of file
        'http://www.gdal.org/frmt_aaigrid.html
        Using StrRdr As New System.IO.StreamReader(FilNam)
          Dim xllcenter, yllcenter As Double
          ' Exactly six header lines are read, with keys matched without regard to case and in any
          ' order; a file with more or fewer header lines puts data lines and header lines out of
          ' step.
          For i As Integer = 1 To 6
            ' Commas become dots so that decimal-comma files convert under the en-US culture set
            ' above.
            Dim TxtLin As String = GenStrings.StripDouble(StrRdr.ReadLine.Trim).Replace(",", ".")
            Dim TxtAry As New List(Of String)(TxtLin.Split(CType(" ", Char)))
            Dim TxtId1 As String = TxtAry(0).ToLower
            Select Case TxtId1
              Case "ncols"
                _NumCol = GenStrings.ToInteger(TxtAry(1))
              Case "nrows"
                _NumRow = GenStrings.ToInteger(TxtAry(1))
              Case "xllcenter"
                xllcenter = GenStrings.ToDouble(TxtAry(1))
              Case "yllcenter"
                yllcenter = GenStrings.ToDouble(TxtAry(1))
              Case "xllcorner"
                _MinEas = GenStrings.ToDouble(TxtAry(1))
              Case "yllcorner"
                _MinNor = GenStrings.ToDouble(TxtAry(1))
              Case "cellsize"
                _CelWid = GenStrings.ToDouble(TxtAry(1)) : _CelHgt = GenStrings.ToDouble(TxtAry(1))
              Case "nodata_value"
                _NulVal = GenStrings.ToDouble(TxtAry(1))
            End Select
          Next
          ' When both centre values are nonzero, the lower-left corner is taken as the centre
          ' minus half a cell, overriding any corner keys. A file with a zero centre on either
          ' axis keeps its corner values.
          If xllcenter <> 0.0 And yllcenter <> 0.0 Then
            _MinEas = xllcenter - (_CelWid / 2.0) : _MinNor = yllcenter - (_CelHgt / 2.0)
          End If
          ' With the corner at 1000, a cell size of 10 and 5 columns, MaxEas = 1000 + 10 × 4 =
          ' 1040; the half-cell shift then gives nodes from 1005 to 1045, the centres of the five
          ' cells.
          _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
          _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
          _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
          If HdrOnl = False Then
            Dim DatLin As String = ""
            Dim DatVal As New List(Of String)
            ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
            ' The first data line is the northern edge, so rows are filled from the top index down
            ' to 0.
            For i As Integer = _NumRow - 1 To 0 Step -1 'Start at bottom of file and move up
              DatLin = GenStrings.StripDouble(StrRdr.ReadLine.Trim).Replace(",", ".")  'convert ',' to '.' in case of German text format
              DatVal = New List(Of String)(DatLin.Split(CType(" ", Char)))
              For j As Integer = 0 To _NumCol - 1
                ' Each line is split on single spaces, and columns are taken by position from the
                ' start of the split; nodata cells keep the header's nodata value, which equals
                ' _NulVal.
                _ElvDat(i, j) = GenStrings.ToDouble(DatVal(j))
              Next
            Next
          End If
          StrRdr.Close()
        End Using
        _ValSur = True
      Case ".BT"  'http://www.vterrain.org/Textures/DEMs/VTBT.html
        Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
          ' A 7-character signature and a 3-character version such as 1.3 make up the first 10
          ' bytes. The version decides which optional fields are read further on in the header.
          Dim HdrStr As New String(BinRdr.ReadChars(7))
          Dim VerStr As New String(BinRdr.ReadChars(3))
          If HdrStr = "binterr" Then
            _NumCol = BinRdr.ReadInt32
            _NumRow = BinRdr.ReadInt32
            Dim NumByt As Int16 = BinRdr.ReadInt16
            Dim DatFmt As Int16 = BinRdr.ReadInt16
            Dim HorUni As Int16 = BinRdr.ReadInt16
            Dim VerUni As Int16 = BinRdr.ReadInt16
            Dim ProCod As Int16 = BinRdr.ReadInt16
            _MinEas = BinRdr.ReadDouble
            _MaxEas = BinRdr.ReadDouble
            _MinNor = BinRdr.ReadDouble
            _MaxNor = BinRdr.ReadDouble
            _MinElv = Double.MaxValue
            _MaxElv = Double.MinValue
            ' Versions after 1.1 carry one more Int16 field, which is read and dropped; versions
            ' after 1.2 also carry the float scale that multiplies every elevation.
            If GenStrings.ToSingle(VerStr) > 1.1 Then BinRdr.ReadInt16()
            Dim VerScl As Single = 1.0F
            If GenStrings.ToSingle(VerStr) > 1.2 Then VerScl = BinRdr.ReadSingle      '- 0274 float BN&  data scale factor
            ' Node spacing comes from dividing the extents by the count minus one. For example, 0
            ' to 100 over 11 columns gives 10.
            _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
            _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
            _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
            _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
            If HdrOnl = False Then
              Dim CurZed As Double = 0.0
              ' Data always starts at byte 256, whatever header fields came before.
              BinRdr.BaseStream.Seek(256, IO.SeekOrigin.Begin) 'the header can be longer than 256 bytes
              ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
              ' Data is stored column by column, with each column running from south to north, so
              ' the outer loop is over columns.
              For j As UInt32 = 0 To _NumCol - 1
                For i As UInt32 = 0 To _NumRow - 1
                  ' Only 4-byte floats with format 1 and 2-byte integers with format 0 are
                  ' decoded; other layouts leave CurZed at the value from the last decoded cell.
                  If DatFmt = 1 And NumByt = 4 Then
                    CurZed = BinRdr.ReadSingle * VerScl
                  ElseIf DatFmt = 0 And NumByt = 2 Then
                    CurZed = BinRdr.ReadInt16 * VerScl
                  End If
                  _ElvDat(i, j) = CurZed
                  ' The elevation range is tracked during the read, so the end of Import does not
                  ' need to rescan the grid for this format.
                  _MinElv = Math.Min(CurZed, _MinElv)
                  _MaxElv = Math.Max(CurZed, _MaxElv)
                Next
              Next
            End If
            _NulVal = -32768
            ' Only a projection code above 100 is kept, as text; smaller codes leave the project
            ' code empty.
            _PrjCod = IIf(ProCod > 100, ProCod.ToString, "")
            ' Choose takes a 1-based index, so a unit code of 0 selects Degrees. A code outside 0
            ' to 3 makes Choose return Nothing, and the text ends after the label.
            _DesStr = "Horz Units: " & Choose(HorUni + 1, "Degrees", "Meters", "International Feet", "US Survey Feet")
          End If
          BinRdr.Close() 'Closes the stream
        End Using
        _ValSur = True
      Case ".DT0", ".DT1" 'http://dds.cr.usgs.gov/pub/data/DEM/250/FAQ
        'Data set ID      Data resolution          Scale      Source        Available get
        'DTED Level 0    3 x 3 arc second      1:250,000     cartographic    across Canada
        'DTED Level 1   1 x 1 arc second      1:50,000         varies             southern Canada
        'DTED Level 2   1 x 1 arc second      1:50,000         varies             southern Canada
        'Caped grid file sizes
        'Level 0 - 121 by 121 grid
        'Level 1 - 1201 by 1201 grid
        'Level 2 - 3 by 3 degrees and is supplied with 3601 by 3601 grid posts --https://www.gdal.org/frmt_dted.html
        FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
        ' Try/Finally makes sure file channel 1 is closed even when a fixed-width read fails
        ' partway through.
        Try
        Dim FilTyp As String = InputString(1, 3)
        If FilTyp = "UHL" Then 'Header file 356 bytes= UHL = $UHL1 leading characters begin at offset 000080
          ' The read goes back to byte 1, since the channel is 1-based, then re-reads the
          ' 80-character leading record and takes the 648-character record after it.
          FileSystem.Seek(1, 0 + 1)
          FilTyp = InputString(1, 80) 'UserHeaderLabel
          FilTyp = InputString(1, 648)
          Dim StaCrd As String = Mid(FilTyp, 186, 9)
          Dim EndCrd As String = Mid(FilTyp, 195, 10)
          ' The start field gives degrees, minutes and seconds as two, two and two digits for the
          ' latitude. The end field gives three, two and two for the longitude, and a trailing W
          ' makes it negative.
          _MinNor = DotNetSupp.GenConvert.Dms2DD(Mid(StaCrd, 1, 2) & "°" & Mid(StaCrd, 3, 2) & "'" & Mid(StaCrd, 5, 2) & """")
          _MinEas = DotNetSupp.GenConvert.Dms2DD(Mid(EndCrd, 1, 3) & "°" & Mid(EndCrd, 4, 2) & "'" & Mid(EndCrd, 6, 2) & """")
          If Right(UCase(EndCrd), 1) = "W" Then _MinEas = -_MinEas
          ' The row and column counts are 4-digit text fields, converted implicitly to Integer.
          _NumRow = Mid(FilTyp, 282, 4)
          _NumCol = Mid(FilTyp, 286, 4)
          ' Skips the next 2700 characters so that the read position sits on the first data
          ' record.
          FilTyp = InputString(1, 2700)
          Dim FilExt As String = System.IO.Path.GetExtension(FilNam).ToUpper.TrimStart("."c)
          If FilExt = "DT0" Then
            _CelWid = 1000 : _CelHgt = 1000
          ElseIf FilExt = "DT1" Then
            _CelWid = 100 : _CelHgt = 100
          ElseIf FilExt = "DT2" Then
            _CelWid = 30 : _CelHgt = 30
          End If
          ' Extents use count minus one times the spacing, then the half-cell shift used by every
          ' branch.
          _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
          _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
          _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
          If HdrOnl = False Then
            ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
            For j As Long = 0 To _NumCol - 1
              ' Each column record must open with a byte of value 170; reading stops at the first
              ' record that does not, and any remaining columns keep the zeros from ReDim.
              If Asc(InputString(1, 1)) <> 170 Then Exit For
              InputString(1, 3) 'Data record sentinel
              Dim CurCol As Int64
              Dim CurRow As Int64
              ' Two Int64 values follow the 3 sentinel bytes; they are read only to advance the
              ' position.
              FileGet(1, CurCol) : FileGet(1, CurRow)
              For i As Long = 0 To _NumRow - 1
                Dim ChkSum As Short
                FileGet(1, ChkSum)
                ' Each post is read as a Short, passed through GenConvert.EndianInt32 and stored;
                ' values fill the column from row 0 upward.
                ChkSum = GenConvert.EndianInt32(ChkSum)
                _ElvDat(i, j) = ChkSum
              Next
              ' The 4 trailing checksum bytes of each record are skipped without checking.
              InputString(1, 4) ' Check Sum
            Next
          End If
        End If
        Finally
        FileClose(1)
        End Try
        _ValSur = True
      Case ".E00" 'ESRI Arc/Info E00 Grid
        Using StrRdr As New System.IO.StreamReader(FilNam, System.Text.Encoding.Default)
          Dim CurLin As String = StrRdr.ReadLine : Dim StrVal As String = "EXP  0"
          ' The first line must start with the 6-character export marker; otherwise the loop is
          ' skipped and an empty but valid surface results.
          If CurLin.Substring(0, 6) = StrVal Then
            While StrRdr.Peek >= 0
              Dim CurLin1 As String = StrRdr.ReadLine
              If CurLin1.StartsWith("GRD") = True Then
                Dim FilVal As String = StrRdr.ReadLine
                ' The line after GRD is fixed-width: columns at characters 1 to 10, rows at 11 to
                ' 20, one character at 21, and the null value from 22 onward.
                _NumCol = GenStrings.ToInteger(FilVal.Substring(1, 10))
                _NumRow = GenStrings.ToInteger(FilVal.Substring(11, 10))
                Dim IntBlk As Int16 = GenStrings.ToInteger(FilVal.Substring(21, 1))
                _NulVal = GenStrings.ToDouble(FilVal.Substring(22))

                Dim CurVal As String = StrRdr.ReadLine
                _CelWid = GenStrings.ToDouble(CurVal.Substring(1, 21))
                _CelHgt = GenStrings.ToDouble(CurVal.Substring(22))
                Dim OrgVal As String = StrRdr.ReadLine
                _MinEas = GenStrings.ToDouble(OrgVal.Substring(1, 21))
                _MinNor = GenStrings.ToDouble(OrgVal.Substring(22))
                ' The limits line is read only to advance the stream; the maxima are worked out
                ' from origin, spacing and count.
                Dim LimVal As String = StrRdr.ReadLine

                _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
                _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
                _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
                _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
                If HdrOnl = False Then
                  ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
                  For i As Integer = 0 To _NumRow - 1
                    For j As Integer = 0 To _NumCol - 1
                      _ElvDat(i, j) = _NulVal
                    Next
                  Next
                  ' All lines up to EOG are joined into one string and then split on spaces;
                  ' values are assigned in file order from row 0 upward, and each row is filled
                  ' before the next begins.
                  Dim Surfac As New System.Text.StringBuilder(65535)
                  While StrRdr.Peek >= 0
                    Dim CurLin2 As String = StrRdr.ReadLine
                    If CurLin2.StartsWith("EOG") = True Then Exit While
                    Surfac.Append(CurLin2)
                  End While
                  Dim SurDat As String = Surfac.ToString.Trim
                  Dim DatAry As New List(Of String)(SurDat.Split(CType(" ", Char)))
                  ' Both large strings are set to Nothing once split, so only the token list stays
                  ' referenced.
                  Surfac = Nothing : SurDat = Nothing 'free up big strings now that done with these
                  Dim IsxCnt As Integer = 0
                  For i As Integer = 0 To _NumRow - 1
                    For j As Integer = 0 To _NumCol - 1
                      _ElvDat(i, j) = GenStrings.ToDouble(DatAry(IsxCnt))
                      IsxCnt += 1
                    Next
                  Next
                End If
              ElseIf CurLin1.StartsWith("PRJ") Then
                ' In the PRJ section, each line with exactly two tokens whose second token has no
                ' dot adds that token to a space-separated string. Lines holding only ~ are
                ' ignored, and the section ends at EOP.
                Dim ProStr As String = "" 'Only if valid string is returned
                While StrRdr.Peek >= 0
                  Dim Prj1 As String = StrRdr.ReadLine
                  If Prj1.StartsWith("EOP") Then Exit While
                  If Not Prj1.Equals("~") Then
                    Prj1 = GenStrings.StripDouble(Prj1)
                    Dim Ary1 As New List(Of String)(Prj1.Split(CType(" ", Char)))
                    If Ary1.Count = 2 Then
                      If Ary1(1).Contains(".") = False Then
                        ProStr &= IIf(GenStrings.IsValid(ProStr), " ", "")
                        ProStr &= Ary1(1)
                      End If
                    End If
                  End If
                End While
                ' The projection result becomes both the project code and the description.
                _PrjCod = Project.EvaluatePrjString(ProStr)
                _DesStr = _PrjCod
              End If
            End While
          End If
          StrRdr.Close() 'close the file
        End Using
        _ValSur = True
      Case ".FLT" 'http://download.unavco.org/software/GeoSyncImport/GeoSyncImport.pdf
        Dim HdrFilNam As String = System.IO.Path.ChangeExtension(FilNam, ".hdr")
        If System.IO.File.Exists(HdrFilNam) Then
          ' Without a byteorder line the data is taken as LSBFIRST; values are byte-swapped only
          ' when the header names any other order.
          Dim ByteOrderStr As String = "LSBFIRST"  'this needs to be defaulted in case the flag is 'missing'
          Dim CelLng, CelLat As Double 'these centers are used if there is a problem with the corners values
          Using StrRdr As New System.IO.StreamReader(HdrFilNam, System.Text.Encoding.Default)
            While StrRdr.Peek >= 0
              Dim TxtLin As String = GenStrings.StripDouble(StrRdr.ReadLine)
              Dim TxtAry As New List(Of String)(TxtLin.Split(CType(" ", Char)))
              Dim TxtId1 As String = TxtAry(0).ToLower
              Select Case TxtId1
                Case "ncols"
                  ' Header text is assigned to numeric fields by implicit conversion, which is why
                  ' the en-US culture is set at the top of Import.
                  _NumCol = TxtAry(1)
                Case "nrows"
                  _NumRow = TxtAry(1)
                Case "xllcenter"
                  CelLng = TxtAry(1)
                Case "yllcenter"
                  CelLat = TxtAry(1)
                Case "xllcorner"
                  _MinEas = TxtAry(1)
                Case "yllcorner"
                  _MinNor = TxtAry(1)
                Case "cellsize"
                  _CelWid = TxtAry(1) : _CelHgt = TxtAry(1)
                Case "nodata_value"
                  _NulVal = TxtAry(1)
                Case "byteorder"
                  ByteOrderStr = TxtAry(1).ToUpper
              End Select
            End While
            StrRdr.Close() 'Closes the stream
          End Using
          ' Centre keys are used only when both are nonzero, and then they replace the corner;
          ' this matches the .ASC branch.
          If CelLng <> 0.0 And CelLat <> 0.0 Then
            _MinEas = CelLng - (_CelWid / 2.0) : _MinNor = CelLat - (_CelHgt / 2.0)
          End If
          _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
          _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
          _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
          If HdrOnl Then Exit Select
          Dim NeedEndianFix As Boolean = CType(IIf(ByteOrderStr = "LSBFIRST", True, False), Boolean)
          ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
          Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
            ' The first float in the file belongs to the northern row, so rows are filled from the
            ' top index down.
            For i As Long = _NumRow - 1 To 0 Step -1
              For j As Long = 0 To _NumCol - 1
                Dim TmpVal As Single = BinRdr.ReadSingle
                If Not NeedEndianFix Then TmpVal = GenConvert.EndianSingle(TmpVal)
                ' Values equal to the header's nodata value are stored as _NulVal exactly; all
                ' others are widened to Double.
                If TmpVal = _NulVal Then
                  _ElvDat(i, j) = _NulVal
                Else
                  _ElvDat(i, j) = GenSingle.ToDouble(TmpVal)
                End If
              Next
            Next
            BinRdr.Close() 'Closes the stream
          End Using
          _ValSur = True
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Companion Header File (*.HDR) Missing !!!", True)
        End If
      Case ".GRD" 'Golden Surfer Grid
        '     DSAA Grid file (Z up- i.e an image whose origin is in the lower left corner)
        '     DSBB  Binary Grid file (Z up)
        '     DSRB Binary Grid file (Z down)
        '     CSAG 6 Ascii grid file (from Genio)
        Dim StrSta As String
        ' Only the first line is read here, to choose the sub-format; each sub-format reopens the
        ' file from the start.
        FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Input)
        Dim Linln1 As String = LineInput(1).Trim : FileClose(1)  'Reads a line from a file into a string variable
        ' A first line starting with DS selects by its first four characters, upper-cased; any
        ' other first line is read as the six-line CSAG layout.
        StrSta = CType(IIf(Mid(Linln1, 1, 2) = "DS", UCase(Mid(Linln1, 1, 4)), "CSAG"), String)
        Select Case StrSta
          Case "DSAA" 'Surfer ASCII grid file (Z up)
            FileOpen(1, FilNam, Microsoft.VisualBasic.OpenMode.Input)
            Dim HdrVal As String = ""
            While EOF(1) = False
              Linln1 = LineInput(1).Trim
              If GenStrings.IsValid(Linln1) = True Then
                Linln1 = Linln1.Replace(vbLf, " ") : Linln1 = Linln1.Replace(vbCr, " ") 'remove returns and new paragraph characters
                Linln1 = GenStrings.StripDouble(Linln1)
                HdrVal &= " " & Linln1
              End If
            End While
            FileClose(1)
            ' The whole file becomes one space-separated token list. Token 0 is the tag, 1 and 2
            ' the column and row counts, 3 to 6 the X and Y limits, and 7 and 8 the Z limits; data
            ' starts at token 9.
            Dim StrVal() As String = HdrVal.Trim.Split(CType(" ", Char))
            _MinEas = GenStrings.ToDouble(StrVal(3)) : _MinNor = GenStrings.ToDouble(StrVal(5))
            _MaxEas = GenStrings.ToDouble(StrVal(4)) : _MaxNor = GenStrings.ToDouble(StrVal(6))
            _MinElv = GenStrings.ToDouble(StrVal(7)) : _MaxElv = GenStrings.ToDouble(StrVal(8))
            _NumRow = CLng(StrVal(2))
            _NumCol = CLng(StrVal(1))
            _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
            _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
            _NulVal = -32767
            _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
            _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
            If HdrOnl = False Then
              ' StrInd starts at 8 and is increased before each read, so the first cell takes
              ' token 9; rows are filled from the south in file order.
              Dim StrInd As Long = 8
              ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
              For i As Long = 0 To _NumRow - 1
                For j As Long = 0 To _NumCol - 1
                  StrInd += 1
                  Dim CurVal As Double = GenStrings.ToDouble(StrVal(StrInd))
                  ' Values outside the header's Z range are stored as the fixed null -32767 set
                  ' above.
                  If CurVal < _MinElv Or CurVal > _MaxElv Then
                    _ElvDat(i, j) = _NulVal
                  Else
                    _ElvDat(i, j) = CurVal
                  End If
                Next
              Next
            End If
            _ValSur = True
          Case "DSBB" 'Surfer Binary grid file (Z up)
            Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
              ' After the 4-byte tag, the counts are Int16 values, so this layout holds at most
              ' 32767 rows or columns.
              Dim HdrStr As New String(BinRdr.ReadChars(4))
              _NumCol = BinRdr.ReadInt16
              _NumRow = BinRdr.ReadInt16
              _MinEas = BinRdr.ReadDouble
              _MaxEas = BinRdr.ReadDouble
              _MinNor = BinRdr.ReadDouble
              _MaxNor = BinRdr.ReadDouble
              _MinElv = BinRdr.ReadDouble
              _MaxElv = BinRdr.ReadDouble
              _CelWid = (_MaxEas - _MinEas) / (_NumCol - 1)
              _CelHgt = (_MaxNor - _MinNor) / (_NumRow - 1)
              _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
              _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
              If HdrOnl = False Then
                ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
                For i As UInt32 = 0 To _NumRow - 1
                  For j As UInt32 = 0 To _NumCol - 1
                    Dim CurVal As Single = BinRdr.ReadSingle
                    ' The Single is compared against the Double range from the header;
                    ' out-of-range cells, the layout's blank cells among them, become null.
                    If CurVal < _MinElv Or CurVal > _MaxElv Then
                      _ElvDat(i, j) = _NulVal
                    Else
                      _ElvDat(i, j) = GenSingle.ToDouble(CurVal)
                    End If
                  Next
                Next
              End If
              BinRdr.Close() 'Closes the stream
            End Using
            _ValSur = True
          Case "DSRB"
            Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
              Dim IsUpd As Boolean = False
              ' Reads tagged sections until the data has been consumed or a FLTI section appears.
              ' Each section opens with an Int32 tag and an Int32 length, and Hex gives the tag's
              ' four ASCII bytes in reversed order, as the hex strings show.
              Do Until IsUpd = True
                Dim GrdUpd As Integer = BinRdr.ReadInt32
                Dim GrdLen As Integer = BinRdr.ReadInt32
                Dim StrVal As String = Hex(GrdUpd)
                If StrVal = "42525344" Then '- 0000 long  signature ("DSRB")
                  Dim Version As Integer = BinRdr.ReadInt32
                ElseIf StrVal = "44495247" Then '- 0000 long  signature ("GRID")
                  _NumRow = BinRdr.ReadInt32
                  _NumCol = BinRdr.ReadInt32
                  _MinEas = BinRdr.ReadDouble
                  _MinNor = BinRdr.ReadDouble
                  _CelWid = BinRdr.ReadDouble
                  _CelHgt = BinRdr.ReadDouble
                  _MinElv = BinRdr.ReadDouble
                  _MaxElv = BinRdr.ReadDouble
                  _RotAng = BinRdr.ReadDouble
                  _NulVal = BinRdr.ReadDouble
                  ' This layout gives origin and spacing, so the maxima use the full count times
                  ' the spacing, not the count minus one used by the other branches.
                  _MaxNor = _MinNor + (_CelHgt * _NumRow)
                  _MaxEas = _MinEas + (_CelWid * _NumCol)
                  ' A positive blank value from the file is replaced by -32767 so that nulls stay
                  ' below real elevations.
                  If _NulVal > 0.0 Then _NulVal = -32767
                  _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
                  _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
                ElseIf StrVal = "41544144" Then '- 0000 long  signature ("DATA")
                  If HdrOnl = False Then
                    ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
                    For i As Long = 0 To _NumRow - 1
                      For j As Long = 0 To _NumCol - 1
                        Dim CurVal As Double = BinRdr.ReadDouble
                        If CurVal < _MinElv Or CurVal > _MaxElv Then
                          _ElvDat(i, j) = _NulVal
                        Else
                          _ElvDat(i, j) = CurVal
                        End If
                      Next
                    Next
                    ' After the data, the loop stops only when the stream is exhausted; otherwise
                    ' it reads another tag.
                    If BinRdr.BaseStream.Position >= BinRdr.BaseStream.Length Then IsUpd = True
                  Else
                    ' A header-only import stops at the DATA tag without reading the values.
                    IsUpd = True
                  End If
                ElseIf StrVal = "49544C46" Then '- 0000 long  signature ("FLTI") 
                  IsUpd = True
                End If
              Loop
              BinRdr.Close() 'Closes the stream
            End Using
            _ValSur = True
          Case "CSAG"
            Using StrRdr As New System.IO.StreamReader(FilNam, System.Text.Encoding.Default)
              ' Six header lines give, in order, minimum northing, minimum easting, maximum
              ' northing, maximum easting, row count and column count.
              _MinNor = GenStrings.ToDouble(StrRdr.ReadLine)
              _MinEas = GenStrings.ToDouble(StrRdr.ReadLine)
              _MaxNor = GenStrings.ToDouble(StrRdr.ReadLine)
              _MaxEas = GenStrings.ToDouble(StrRdr.ReadLine)
              _NumRow = GenStrings.ToInteger(StrRdr.ReadLine)
              _NumCol = GenStrings.ToInteger(StrRdr.ReadLine)
              _CelHgt = (_MaxNor - _MinNor) / GenInteger.ToDouble(_NumCol)
              _CelWid = (_MaxEas - _MinEas) / GenInteger.ToDouble(_NumRow)
              ' Both counts are raised by one after the spacing has been worked out, so the loops
              ' below read one more row and column than the header states.
              _NumRow += 1 : _NumCol += 1 '<- add one extra to view entire grid surface
              _NulVal = -32767
              If HdrOnl = False Then
                Dim DatLin As String = ""
                ReDim _ElvDat(_NumRow, _NumCol)
                For i As Integer = 0 To _NumRow - 1
                  For j As Integer = 0 To _NumCol - 1
                    ' One value per line; a line holding just N marks a missing cell.
                    DatLin = StrRdr.ReadLine.Trim
                    If DatLin = "N" Then
                      _ElvDat(i, j) = _NulVal
                    Else
                      _ElvDat(i, j) = GenStrings.ToDouble(DatLin)
                    End If
                  Next
                Next
              End If
              StrRdr.Close()
            End Using
            _ValSur = True
        End Select
      Case ".GXF" 'Geodetic Transfer Format
        '#ROWS: Number of grid divisions along Y-axis.
        '#POINTS : Number of grid divisions along X-axis.
        '#PTSEPARATION : Grid spacing along X-axis.
        '#RWSEPARATION : Grid spacing along Y-axis.
        '#XORIGIN : X-coordinate of south-west corner.
        '#YORIGIN : Y-coordinate of south-west corner.
        '#DUMMY : Designation of unknown grid value.
        '#ZMINIMUM : Minimum value of grid variable in grid.
        '#ZMAXIMUM : Maximum value of grid variable in grid.
        '#TITLE : Short textual description of data.
        '#GRID : Begin data section.        
        Using StrRdr As New System.IO.StreamReader(FilNam, System.Text.Encoding.Default)
          While StrRdr.Peek >= 0
            ' Each keyword stands alone on a line, and its value is read from the next line; Val
            ' reads numbers with dot decimals whatever the culture.
            Dim CurLine As String = StrRdr.ReadLine.Trim.ToUpper
            Select Case CurLine
              Case "#DUMMY" : _NulVal = Val(StrRdr.ReadLine.Trim)
              Case "#POINTS" : _NumCol = Val(StrRdr.ReadLine.Trim)
              Case "#PTSEPARATION" : _CelWid = Val(StrRdr.ReadLine.Trim)
              Case "#ROTATION" : _RotAng = Val(StrRdr.ReadLine.Trim)
              Case "#ROWS" : _NumRow = Val(StrRdr.ReadLine.Trim)
              Case "#RWSEPARATION" : _CelHgt = Val(StrRdr.ReadLine.Trim)
              Case "#TITLE" : _DesStr = StrRdr.ReadLine.Trim
              Case "#XORIGIN" : _MinEas = Val(StrRdr.ReadLine.Trim)
              Case "#YORIGIN" : _MinNor = Val(StrRdr.ReadLine.Trim)
              Case "#ZMINIMUM" : _MinElv = Val(StrRdr.ReadLine.Trim)
              Case "#ZMAXIMUM" : _MaxElv = Val(StrRdr.ReadLine.Trim)
              Case "#GRID"
                ' GXF extents are origin plus the full count times the spacing, then shifted by
                ' half a cell.
                _MaxNor = _MinNor + (_CelHgt * _NumRow)
                _MaxEas = _MinEas + (_CelWid * _NumCol)
                _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
                _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
                If HdrOnl = False Then
                  Dim CurCol As Integer = 0
                  Dim CurRow As Integer = 0
                  ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
                  While StrRdr.Peek >= 0
                    Dim CurLin1 As String = StrRdr.ReadLine
                    Dim DatAry As New List(Of String)(CurLin1.Split(CType(" ", Char)))
                    ' Values are placed across lines: CurCol carries on from line to line, and the
                    ' row advances only when it reaches the column count exactly. For example,
                    ' with 10 columns, lines of 4, 4 and 2 values give 4, then 8, then 10, and the
                    ' next line starts row 1.
                    For i As Integer = 0 To DatAry.Count - 1
                      _ElvDat(CurRow, CurCol + i) = Val(DatAry(i))
                    Next
                    CurCol += DatAry.Count
                    If CurCol = _NumCol Then
                      CurRow += 1 : CurCol = 0
                    End If
                  End While
                End If
            End Select
          End While
          StrRdr.Close()
        End Using
        _ValSur = True
      Case ".MSG" 'MapWorks surface grid
        ' Files of 200 bytes or less are skipped without setting the surface valid.
        If FileSystem.FileLen(FilNam) <= 200 Then Exit Select
        ' FreeFile picks an unused channel number, so this branch does not rely on channel 1 being
        ' free as the other legacy-I/O branches do.
        Dim ImpChn As Integer = FileSystem.FreeFile
        Dim NeoHdr As New GridSupport.GridHeader
        FileSystem.FileOpen(ImpChn, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
        ' FileGet fills the whole header structure in one binary read. The data read that follows
        ' starts where the header ends.
        FileSystem.FileGet(ImpChn, NeoHdr)
        _CelHgt = NeoHdr.CelHgt
        _CelWid = NeoHdr.CelWid
        _CreNam = NeoHdr.CreNam
        _DatTim = NeoHdr.DatTim
        _DesStr = NeoHdr.DesStr
        ' Extents are copied as stored, with no half-cell shift, unlike every other branch.
        _MaxEas = NeoHdr.EasMax
        _MinEas = NeoHdr.EasMin
        _MaxElv = NeoHdr.ElvMax
        _MinElv = NeoHdr.ElvMin
        _MaxNor = NeoHdr.NorMax
        _MinNor = NeoHdr.NorMin
        _NulVal = NeoHdr.NulVal
        _NumCol = NeoHdr.NumCol
        _NumRow = NeoHdr.NumRow
        _PrjCod = NeoHdr.PrjCod
        _RotAng = NeoHdr.Rotate
        If HdrOnl = False Then
          Dim HdrStr As String = NeoHdr.HdrStr
          ' Elevation data is read only when the header carries the expected identifying text;
          ' otherwise the array stays as it was, but the import is still marked valid.
          If HdrStr = "MapWorks Surface Grid" Then
            ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
            FileGet(ImpChn, _ElvDat)
          End If
        End If
        FileClose(ImpChn)
        _ValSur = True
      Case ".SDAT"
        Dim HdrFilNam As String = System.IO.Path.ChangeExtension(FilNam, ".sgrd")
        If System.IO.File.Exists(HdrFilNam) Then
          ' Without a BYTEORDER_BIG line the data is treated as FALSE, and values are byte-swapped
          ' only when that flag is something other than FALSE.
          Dim ByteOrderStr As String = "FALSE"  'this needs to be defaulted in case the flag is 'missing'
          Using StrRdr As New System.IO.StreamReader(HdrFilNam, System.Text.Encoding.Default)
            While StrRdr.Peek >= 0
              ' Spaces and tabs are stripped from each line, and each is split on = into key and
              ' value; keys are compared in upper case.
              Dim TxtLin As String = GenStrings.StripSpaces(StrRdr.ReadLine).Replace(vbTab, "")
              Dim TxtAry As New List(Of String)(TxtLin.Split(CType("=", Char)))
              Dim TxtId1 As String = TxtAry(0).ToUpper.Trim
              Select Case TxtId1
                Case "CELLCOUNT_X"
                  _NumCol = TxtAry(1)
                Case "CELLCOUNT_Y"
                  _NumRow = TxtAry(1)
                Case "POSITION_XMIN"
                  _MinEas = TxtAry(1)
                Case "POSITION_YMIN"
                  _MinNor = TxtAry(1)
                Case "CELLSIZE"
                  _CelWid = TxtAry(1) : _CelHgt = TxtAry(1)
                Case "NODATA_VALUE"
                  _NulVal = TxtAry(1)
                Case "BYTEORDER_BIG"
                  ByteOrderStr = TxtAry(1).ToUpper
              End Select
            End While
            StrRdr.Close() 'Closes the stream
          End Using
          _MaxEas = _MinEas + (_CelWid * (_NumCol - 1))
          _MaxNor = _MinNor + (_CelHgt * (_NumRow - 1))
          _MinNor += _CelHgt * 0.5 : _MaxNor += _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas += _CelWid * 0.5
          If HdrOnl = True Then Exit Select
          Dim NeedEndianFix As Boolean = CType(IIf(ByteOrderStr = "FALSE", True, False), Boolean)
          ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
          Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
            ' Rows are filled from row 0 upward in file order, with no north-south flip.
            For i As Long = 0 To _NumRow - 1
              For j As Long = 0 To _NumCol - 1
                Dim TmpVal As Single = BinRdr.ReadSingle
                If Not NeedEndianFix Then TmpVal = GenConvert.EndianSingle(TmpVal)
                If TmpVal = _NulVal Then
                  _ElvDat(i, j) = _NulVal
                Else
                  _ElvDat(i, j) = GenSingle.ToDouble(TmpVal)
                End If
              Next
            Next
            BinRdr.Close() 'Closes the stream
          End Using
          _ValSur = True
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Companion Header File (*.SDAT) Missing !!!", True)
        End If
      Case ".TIF"  'http://www.awaresystems.be/imaging/tiff/tifftags/search.html
        Dim TifByt(4) As Byte
        Using BinRdr As New System.IO.BinaryReader(System.IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
          TifByt = BinRdr.ReadBytes(4)
          BinRdr.Close() 'Closes the stream
        End Using
        ' The version field, read little-endian from bytes 2 and 3, must be 42 or 43; any other
        ' value ends the branch without setting the surface valid.
        If Not GenInteger.Between(BitConverter.ToInt16(TifByt, 2), 42, 43) Then Exit Select
        Using TifFmt As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(FilNam, "r")
          Dim tifVal As BitMiracle.LibTiff.Classic.FieldValue()
          tifVal = TifFmt.GetField(CType(34737, BitMiracle.LibTiff.Classic.TiffTag))
          ' The ASCII value of tag 34737 is passed to the projection lookup first; tag 34735 is
          ' consulted only when that gives no valid code.
          If tifVal IsNot Nothing Then _PrjCod = Project.EvaluatePrjString(System.Text.Encoding.ASCII.GetString(tifVal(1).GetBytes))
          If GenStrings.IsInvalid(_PrjCod) Then
            tifVal = TifFmt.GetField(CType(34735, BitMiracle.LibTiff.Classic.TiffTag))
            If tifVal IsNot Nothing Then
              Dim Bytes As Byte() = tifVal(1).GetBytes
              Dim Values As List(Of Int16) = New List(Of Int16)()
              ' The tag bytes are turned into Int16 values, and positions 15, 31 and 27 are
              ' checked in turn; the first positive value found is looked up as an EPSG code.
              For n As Integer = 0 To Bytes.Length - 1 Step 2
                Values.Add(BitConverter.ToInt16(Bytes, n))
              Next
              Dim Index As Integer = 0
              If Index = 0 And Values.Count >= 15 Then If Values(15) > 0 Then Index = Values(15)
              If Index = 0 And Values.Count >= 31 Then If Values(31) > 0 Then Index = Values(31)
              If Index = 0 And Values.Count = 28 Then If Values(27) > 0 Then Index = Values(27)
              If Index > 0 Then _PrjCod = Project.FindAliasFromEpsg(Index)
            End If
          End If
          tifVal = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.SOFTWARE)
          If tifVal IsNot Nothing Then _CreNam = System.Text.Encoding.ASCII.GetString(tifVal(0).GetBytes)
          tifVal = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEDESCRIPTION)
          If tifVal IsNot Nothing Then _DesStr = System.Text.Encoding.ASCII.GetString(tifVal(0).GetBytes)
          'The ModelPixelScaleTag (33550) of tags in a GeoTIFF file specifies the size of raster pixel 
          'spacing in model space units for raster directions I (column index) and J(row index). It does 
          'not specify pixel spacing for any other raster directions.  The K component is ignored by 
          'most, if not all, GeoTIFF readers. In most cases the I and J pixel numbers should be specified 
          'as positive values, with the K component pixel number left as a zero. 
          'For many GeoTIFF files the J element will be a negative number.
          Dim tifPix As BitMiracle.LibTiff.Classic.FieldValue() = TifFmt.GetField(CType(33550, BitMiracle.LibTiff.Classic.TiffTag))
          Dim tifTie As BitMiracle.LibTiff.Classic.FieldValue() = TifFmt.GetField(CType(33922, BitMiracle.LibTiff.Classic.TiffTag))
          Dim pixByt As Byte() = tifPix(1).GetBytes
          ' Absolute values are taken, so a negative scale in either direction still gives a
          ' positive cell size.
          _CelWid = Math.Abs(BitConverter.ToDouble(pixByt, 0))
          _CelHgt = Math.Abs(BitConverter.ToDouble(pixByt, 8) * -1) 'test if negative #
          Dim tieByt As Byte() = tifTie(1).GetBytes
          Dim EasPos As Double = BitConverter.ToDouble(tieByt, 24) 'model X of the tie point
          Dim NorPos As Double = BitConverter.ToDouble(tieByt, 32) 'model Y of the tie point
          _NumCol = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEWIDTH)(0).ToInt : _NumRow = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGELENGTH)(0).ToInt
          ' The tie point is the north-west corner, so it sets the minimum easting and the maximum
          ' northing; the other two limits follow from the full counts.
          _MinEas = EasPos : _MaxNor = NorPos
          _MaxEas = _MinEas + (_CelWid * _NumCol)
          _MinNor = _MaxNor - (_CelHgt * _NumRow)
          ' Both maxima move inward by half a cell, the opposite of the other branches. For
          ' example, a tie at (1000, 2000) with 10-unit cells, 100 columns and 50 rows gives
          ' eastings from 1005 to 1995 and northings from 1505 to 1995.
          _MinNor += _CelHgt * 0.5 : _MaxNor -= _CelHgt * 0.5
          _MinEas += _CelWid * 0.5 : _MaxEas -= _CelWid * 0.5
          If Not HdrOnl Then
            _NulVal = -9999
            ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
            If Not TifFmt.IsTiled Then
              Dim tmpRow As Single = 0.0
              Dim curCol As Integer = 0
              Dim vleAry() As Byte = New Byte(TifFmt.ScanlineSize - 1) {}
              ' Each scanline is read as 4-byte floats and stored in row NumRow - (scanline + 1),
              ' since scanline 0 is the northern edge. curCol counts scanlines and rowVal counts
              ' columns.
              While curCol < _NumRow
                TifFmt.ReadScanline(vleAry, curCol)
                Dim uppBnd As Integer = vleAry.Length
                Dim bitVal As Int32 = 0
                Dim rowVal As Int32 = 0
                While bitVal < uppBnd
                  tmpRow = BitConverter.ToSingle(vleAry, bitVal)
                  If Not Single.IsNaN(tmpRow) Then
                    _ElvDat(_NumRow - (curCol + 1), rowVal) = tmpRow
                    ' _NulVal falls to the smallest of -9999 and every value read so far, so NaN
                    ' cells take whatever null value held at the moment they were read.
                    _NulVal = Math.Min(_NulVal, tmpRow)
                  Else
                    _ElvDat(_NumRow - (curCol + 1), rowVal) = _NulVal
                  End If
                  bitVal += 4
                  rowVal += 1
                End While
                curCol += 1
              End While
            ElseIf TifFmt.IsTiled Then
              Dim tifWid As Integer = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.TILEWIDTH)(0).ToInt 'Tile width in pixels
              Dim tifHgt As Integer = TifFmt.GetField(BitMiracle.LibTiff.Classic.TiffTag.TILELENGTH)(0).ToInt 'Tile height in pixels
              'Get the tile size and the number of bytes per pixel used in the image.
              Dim tSiz As Integer = TifFmt.TileSize, bytPix As Integer = tSiz / (tifWid * tifHgt)
              Dim tBuff As Byte() = New Byte(tSiz - 1) {}
              Dim y, x, i, j, m, n As Integer
              Dim vleSng As Single = 0.0
              While y < _NumRow
                x = 0
                While x < _NumCol
                  ' Tiles are read by their pixel origin (x, y), with x and y increasing by the
                  ' tile size.
                  TifFmt.ReadTile(tBuff, 0, x, y, 0, 0S)
                  For i = 0 To tifWid - 1
                    For j = 0 To tifHgt - 1
                      ' The pixel at tile column i and tile row j sits at byte (i + width × j) ×
                      ' bytes per pixel. Pixels beyond the buffer or outside the grid end the
                      ' inner loop for that column.
                      m = (i + tifWid * j) * bytPix
                      If m >= tBuff.Length Then Exit For
                      n = x + i
                      If n >= _NumCol OrElse y + j >= _NumRow Then Exit For
                      vleSng = BitConverter.ToSingle(tBuff, m)
                      ' Rows are flipped as in the strip read, and values are rounded to 6 decimal
                      ' places; unlike the strip read, NaN is not turned into a null here.
                      _ElvDat(_NumRow - (y + j + 1), n) = Math.Round(CType(vleSng, Double), 6)
                    Next
                  Next
                  x += tifWid
                End While
                y += tifHgt
              End While
            End If
          End If
          TifFmt.Close()
        End Using
        _ValSur = True
      Case Else 'Assume invalid file format and try passing to supporting EXE
        Dim Dem2AscExe As String = System.IO.Path.GetTempPath & "DemZip.exe"
        Dim Dem2AscTxt As String = System.IO.Path.GetTempPath & "tempfile.asc"
        ' Any other extension is handed to a helper unpacked into the temp folder, which is asked
        ' to write an .ASC copy of the input.
        GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", IO.Path.GetFileName(Dem2AscExe), System.IO.Path.GetTempPath)
        ' Deleting any old temp output first means the Exists test below sees only a file written
        ' by this run.
        System.IO.File.Delete(Dem2AscTxt)
        Using MyProcess As New System.Diagnostics.Process()
          With MyProcess
            .StartInfo.UseShellExecute = False
            .StartInfo.RedirectStandardOutput = True
            .StartInfo.CreateNoWindow = True
            .StartInfo.Arguments = "-i " & GenStrings.InQuotes(FilNam, """") & " -o " & GenStrings.InQuotes(Dem2AscTxt, """")
            .StartInfo.FileName = Dem2AscExe  'app used to create conversion image in current thread
            ' Standard output is redirected, so it is read to the end before waiting, which keeps
            ' the helper from blocking on a full output pipe.
            .Start() : .StandardOutput.ReadToEnd() : .WaitForExit() 'Wait for Dem2Asc to complete before reading file 
          End With
        End Using
        ' The .ASC result is imported recursively with HdrOnl False, so the full grid is read even
        ' when the caller asked for the header only. That inner call saves and restores the en-US
        ' culture, and the outer call restores the original culture afterward.
        If System.IO.File.Exists(Dem2AscTxt) Then Import(Dem2AscTxt, False)
        System.IO.File.Delete(Dem2AscTxt)
        System.IO.File.Delete(Dem2AscExe)
    End Select
    If _ValSur = True And HdrOnl = False Then
      ' The scan runs only when a full read left the elevation range at its starting values.
      ' Ranges from a header, or from SetElevRange, are kept as they are, even when the data goes
      ' beyond them.
      If _MinElv = Double.MaxValue Or _MaxElv = Double.MinValue Then
        '[1]determine elevation range of surface
        _MinElv = Double.MaxValue : _MaxElv = Double.MinValue
        For i As UInt32 = 0 To _NumRow - 1 'This routine cycles thru every entry in matrix
          For j As UInt32 = 0 To _NumCol - 1
            Dim CurElv As Double = _ElvDat(i, j)
            If CurElv <> _NulVal Then
              _MaxElv = Math.Max(_MaxElv, CurElv)
              _MinElv = Math.Min(_MinElv, CurElv)
            End If
          Next
        Next
        ' A grid with only null cells ends with the range 0 to 0 instead of the starting values.
        If _MinElv = Double.MaxValue Or _MaxElv = Double.MinValue Then
          _MinElv = 0.0 : _MaxElv = 0.0
        End If
      End If
    Else
      ' After a header-only read or a failed import, any range still at its starting value becomes
      ' 0, so later callers never see Double.MaxValue or Double.MinValue.
      If _MinElv = Double.MaxValue Then _MinElv = 0.0
      If _MaxElv = Double.MinValue Then _MaxElv = 0.0
    End If
    System.Threading.Thread.CurrentThread.CurrentCulture = OldCul
  End Sub
  ''' <summary>
  ''' Gives the node at the given row and column, using the same origin and spacing as Points and
  ''' GetLinkData. The elevation is returned as stored, null value included, and indexes outside the
  ''' array raise the array's own exception.
  ''' </summary>
  Public Function GridNodePnt(ByVal RowInd As Long, ByVal ColInd As Long) As Point3d
    Dim CurEas As Double = _MinEas + (ColInd * _CelWid)
    Dim CurNor As Double = _MinNor + (RowInd * _CelHgt)
    Dim CurElv As Double = _ElvDat(RowInd, ColInd)
    Return New Point3d(CurEas, CurNor, CurElv)
  End Function
#End Region
End Class
