' Reads point records through the LASzip.Net reader and exposes coordinates, classification,
' intensity and color. Open must be called first: it creates the reader, takes extents, version,
' creation date and point count from the header, and sets a 1-based point index. GetPoint fills
' fields that the properties read back, while GetRecord returns a record, and both advance the
' same index and reader position. AllPointClass and AllPointCoords seek to the first point and
' read every point without touching the index, and Rewind resets both.
Imports System.ComponentModel
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

'
Public Class LidarReader
  Implements IDisposable
  '
  Private Disposed As Boolean = False
  '
  Private _LazObj As LASzip.Net.laszip = Nothing            'Laz File Object
  '
  Private _PntCnt As UInteger = 0                           'Number Of Points In File
  ''' <summary>
  ''' 1-based position of the next point, set to 1 by Open and Rewind. GetPoint and GetRecord read
  ''' only while it is at most _PntCnt: with 3 points, indices 1, 2 and 3 read and the fourth call
  ''' does nothing.
  ''' </summary>
  Private _PntInd As UInteger = 0                           'Current Point Index
  ''' <summary>
  ''' Reused buffer that get_coordinates fills with x, y and z in that order, so no array is made
  ''' per point.
  ''' </summary>
  Private _CrdArr As Double() = New Double(2) {}            'Temporary Coordinate Array
  '
  Private _FilExt As Teigha.DatabaseServices.Extents3d = Nothing
  'File Extents
  Private _FilVer As Version                                'File Version
  ''' <summary>
  ''' Stays at the default Date when the header gives no creation year.
  ''' </summary>
  Private _FltDat As Date                                   'File Creation Date
  '
  Private _PntNor As Double = 0.0                           'PntNor
  Private _PntEas As Double = 0.0                           'PntEas
  Private _PntElv As Double = 0.0                           'PntElv
  Private _PntCla As Integer = 0                            'PntCla
  Private _PntInt As Int16 = 0                              'PntInt
  Private _PntCol As System.Drawing.Color                   'PntCol
  '
  Public Sub New()
  End Sub
  '
  Public Function AllPointClass() As List(Of Integer)
    ' Leaves the reader after the last point while the index is unchanged, so Rewind belongs
    ' before any later GetPoint or GetRecord.
    Dim IntLst As List(Of Integer)
    '
    _LazObj.seek_point(0L)
    IntLst = New List(Of Integer)
    '
    For cntr As UInteger = 1 To _PntCnt
      _LazObj.read_point()
      IntLst.Add(_LazObj.point.classification)
    Next
    Return IntLst
  End Function
  '
  Public Function AllPointCoords() As List(Of Point3d)
    Dim EleLst As List(Of Point3d)
    '
    _LazObj.seek_point(0L)
    EleLst = New List(Of Point3d)
    '
    For cntr As UInteger = 1 To _PntCnt
      ' Also overwrites the current-point fields, so afterwards Easting, Northing and Elevation
      ' return the last point's coordinates.
      _LazObj.read_point()
      _LazObj.get_coordinates(_CrdArr)
      _PntEas = _CrdArr(0)
      _PntNor = _CrdArr(1)
      _PntElv = _CrdArr(2)
      '
      EleLst.Add(New Point3d(_PntEas, _PntNor, _PntElv))
    Next
    Return EleLst
  End Function
  '
  Public ReadOnly Property Classification() As Integer
    Get
      Return _PntCla
    End Get
  End Property
  '
  Public Sub Close()
    ' Close releases the file, and Dispose calls it if the reader is still open. After Close,
    ' every reading member needs a new Open.
    _LazObj.close_reader()
    _LazObj = Nothing
  End Sub
  '
  Public ReadOnly Property Color() As System.Drawing.Color
    Get
      Return _PntCol
    End Get
  End Property
  '
  Public ReadOnly Property Easting() As Double
    Get
      Return _PntEas
    End Get
  End Property
  '
  Public ReadOnly Property Elevation() As Double
    Get
      Return _PntElv
    End Get
  End Property
  '
  Public ReadOnly Property Extents As Teigha.DatabaseServices.Extents3d
    Get
      Return _FilExt
    End Get
  End Property
  '
  Public ReadOnly Property Flight() As Date
    Get
      Return _FltDat
    End Get
  End Property
  '
  Public ReadOnly Property Intensity() As Int16
    Get
      Return _PntInt
    End Get
  End Property
  '
  Public Sub GetPoint()
    If _PntInd <= _PntCnt Then
      _LazObj.read_point()
      _LazObj.get_coordinates(_CrdArr)
      _PntEas = _CrdArr(0)
      _PntNor = _CrdArr(1)
      _PntElv = _CrdArr(2)
      _PntCla = _LazObj.point.classification
      '
      If _LazObj.point.intensity > Int16.MaxValue Then        'Held to the Int16 range, keeping the order
        _PntInt = Int16.MaxValue
      Else
        _PntInt = _LazObj.point.intensity
      End If
      '
      Dim RgbArr As UShort() = _LazObj.point.rgb
      ' Any channel above 256 makes all three count as 16-bit and be divided by 256 with rounding:
      ' (65535, 32768, 0) gives (256, 128, 0). Channels all at 256 or below stay as 8-bit values.
      If RgbArr(0) > 256 OrElse RgbArr(1) > 256 OrElse RgbArr(2) > 256 Then
        RgbArr(0) = CUShort(RgbArr(0) / 256)
        RgbArr(1) = CUShort(RgbArr(1) / 256)
        RgbArr(2) = CUShort(RgbArr(2) / 256)
      End If
      '
      RgbArr(0) = Math.Min(RgbArr(0), 255)
      RgbArr(1) = Math.Min(RgbArr(1), 255)
      RgbArr(2) = Math.Min(RgbArr(2), 255)
      _PntCol = System.Drawing.Color.FromArgb(RgbArr(0), RgbArr(1), RgbArr(2))
      'Incriment Pnt Index
      _PntInd += 1
    End If
  End Sub
  '
  Public Function GetRecord() As TorneTix.CloudSupport.CloudPoint
    ' Intensity is held to the Int16 range, as in GetPoint. Past the last point, a new record
    ' with no fields set is returned.
    Dim FilRec As New TorneTix.CloudSupport.CloudPoint
    '
    If _PntInd <= _PntCnt Then
      _LazObj.read_point()
      _LazObj.get_coordinates(_CrdArr)
      FilRec.X = _CrdArr(0)
      FilRec.Y = _CrdArr(1)
      FilRec.Z = _CrdArr(2)
      FilRec.C = _LazObj.point.classification
      FilRec.I = Math.Min(_LazObj.point.intensity, Int16.MaxValue)
      Dim RgbArr As UShort() = _LazObj.point.rgb
      If RgbArr(0) > 256 OrElse RgbArr(1) > 256 OrElse RgbArr(2) > 256 Then
        RgbArr(0) = CUShort(RgbArr(0) / 256)
        RgbArr(1) = CUShort(RgbArr(1) / 256)
        RgbArr(2) = CUShort(RgbArr(2) / 256)
      End If
      '
      RgbArr(0) = Math.Min(RgbArr(0), 255)
      RgbArr(1) = Math.Min(RgbArr(1), 255)
      RgbArr(2) = Math.Min(RgbArr(2), 255)
      '
      FilRec.R = CByte(RgbArr(0))
      FilRec.G = CByte(RgbArr(1))
      FilRec.B = CByte(RgbArr(2))
      'Incriment Pnt Index
      _PntInd += 1
    End If
    Return FilRec
  End Function
  '
  Public Sub LoadAll()
  End Sub
  '
  Public ReadOnly Property Northing() As Double
    Get
      Return _PntNor
    End Get
  End Property
  '
  Public Function Open(ByVal LazFil As String) As Boolean
    Dim FilMin As Point3d
    Dim FilMax As Point3d
    '
    _LazObj = New LASzip.Net.laszip
    Call _LazObj.open_reader(LazFil, True)
    ' Extents come from the header's stored minimum and maximum, not from the points themselves.
    FilMin = New Point3d(_LazObj.header.min_x, _LazObj.header.min_y, _LazObj.header.min_z)
    FilMax = New Point3d(_LazObj.header.max_x, _LazObj.header.max_y, _LazObj.header.max_z)
    _FilExt = New Teigha.DatabaseServices.Extents3d(FilMin, FilMax)
    '
    _FilVer = New Version(_LazObj.header.version_major, _LazObj.header.version_minor)
    If _LazObj.header.file_creation_year > 0 Then
      ' The header day is 1-based, hence the minus one: day 1 adds no days to the year's start and
      ' day 32 adds 31.
      _FltDat = New Date(_LazObj.header.file_creation_year, 1, 1).AddDays(_LazObj.header.file_creation_day - 1)
    End If
    '
    _PntCnt = _LazObj.header.number_of_point_records
    ' A zero in the legacy count field falls back to the extended point count.
    If _PntCnt = 0 Then _PntCnt = _LazObj.header.extended_number_of_point_records
    _PntInd = 1
    ' False for a file with no points; the reader stays open either way, so Close or Dispose is
    ' still needed.
    Return _PntCnt > 0
  End Function
  '
  Public ReadOnly Property PointCount() As UInteger
    Get
      Return _PntCnt
    End Get
  End Property
  '
  Public Sub Rewind()
    ' Index and reader position are reset together so both reading methods start again at the
    ' first point.
    _PntInd = 1
    _LazObj.seek_point(0L)
  End Sub
  '
  Public ReadOnly Property Version() As Version
    Get
      Return _FilVer
    End Get
  End Property
  '
#Region " IDisposable Support "
  '
  Protected Overridable Sub Dispose(ByVal Disposing As Boolean)
    If Not Me.Disposed Then
      ' Close is called only while a reader exists, since it uses _LazObj; the Disposed flag makes
      ' a second Dispose do nothing.
      If Disposing AndAlso _LazObj IsNot Nothing Then Close()
    End If
    Me.Disposed = True
  End Sub
  '
  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
  '
#End Region
  '
End Class
