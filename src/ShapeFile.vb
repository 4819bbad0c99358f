' Reads and writes shapefile geometry (.shp) together with its DBF attribute table, and writes the
' .shx index when a written file is closed. Open parses the .shp header and scans the record
' headers into a list of offsets and a list of lengths, then parses the DBF field descriptors.
' ReadPoint, ReadPoints and ReadData then seek by record index using those lists. For writing,
' Create lays down placeholder headers, and all fields must be added before the first WriteData.
' Each WritePoint or WritePoints call should be paired with one WriteData call, because only the
' geometry writers bump the record number that becomes the DBF record count. Dispose back-fills
' both headers, writes the index and closes the streams.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports DotNetSupp
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>
''' One instance serves either reading (after Open) or writing (after Create). The offset and length
''' lists are filled by whichever path runs, and their meaning differs between the two.
''' </summary>
Public Class ShapeFile
    Implements IDisposable

#Region " Class Members "

    ''' <summary>
    ''' Shape type code held as an integer. It is compared against ShapeSupport.ShapeType members,
    ''' and in WritePoints against the literal codes 3, 5, 13 and 15.
    ''' </summary>
    Private _ShpTyp As Integer = 0 'File Type Code             / 0
    ''' <summary>
    ''' Set only by Open, as the header's word count times two; the record scan stops at this byte
    ''' position.
    ''' </summary>
    Private _FilLen As Integer = 0 'File Length (bytes)        / Unknown

    ''' <summary>
    ''' Running box of all written geometry, or the box read from the header on Open; Dispose and
    ''' WriteIndex copy it into the file headers.
    ''' </summary>
    Private _ExtBox As Extents3d = Nothing '(4 Doubles)
    ''' <summary>
    ''' Becomes true once WriteData has emitted the DBF field descriptors, so the header is written
    ''' on the first call only.
    ''' </summary>
    Private _DbfHed As Boolean = False
    ''' <summary>
    ''' Distance tolerance handed to SupExtPoint3d.Closed when parts are built; Open lowers it to
    ''' 1e-15 for small coordinate boxes.
    ''' </summary>
    Private _ErrDis As Double = 0.00000001
    ''' <summary>
    ''' Collects text messages about records that ReadPoints rejected; the class itself never clears
    ''' it.
    ''' </summary>
    Private _ErrLst As New List(Of String)
    Private _FldLst As New List(Of GenDataTable.DataField)
    ''' <summary>
    ''' DBF record length in bytes, including the leading deletion-flag byte. Open reads it from the
    ''' header; the first WriteData sums it from the fields.
    ''' </summary>
    Private _RecLen As Integer = 0
    ''' <summary>
    ''' Number of the last shape record written, counting from 1; Dispose writes it as the DBF
    ''' record count.
    ''' </summary>
    Private _CurInd As UInteger = 0
    Private _SysCod As UInteger = 0

    ''' <summary>
    ''' Open sets the reader and Create sets the writer; Dispose tells the two modes apart by which
    ''' of them is set.
    ''' </summary>
    Private _ShpStr As FileStream = Nothing
    Private _ShpRed As BinaryReader = Nothing
    Private _ShpWrt As BinaryWriter = Nothing

    ''' <summary>
    ''' Measure of the last point read, or of the next point to write; each WritePoint resets it to
    ''' zero after use.
    ''' </summary>
    Private _MeaVal As Double
    ''' <summary>
    ''' One list of measures per part returned by the last ReadPoints, aligned with its point lists.
    ''' </summary>
    Private _MeaLst As New List(Of List(Of Double))
    Private _DbfStr As FileStream = Nothing
    Private _DbfRed As BinaryReader = Nothing
    Private _DbfWrt As BinaryWriter = Nothing
    ''' <summary>
    ''' One entry per record. In read mode it is the byte position just past the shape-type integer
    ''' of the record's content; in write mode it is the byte position of the record's 8-byte
    ''' header.
    ''' </summary>
    Private _PosLst As New List(Of Integer)
    ''' <summary>
    ''' One entry per record. It holds the content length in bytes when filled by Open, but in
    ''' 16-bit words when written, which is the unit WriteIndex puts in the .shx.
    ''' </summary>
    Private _ConLst As New List(Of Integer)

    Private _EchoCmds As Boolean = True
    Private _Disposed As Boolean = False

#End Region

#Region " Class Properties "

    ''' <summary>
    ''' Number of records indexed by Open or written so far.
    ''' </summary>
    Public ReadOnly Property Count As UInteger
        Get
            Return _PosLst.Count
        End Get
    End Property

#End Region

#Region " Class Methods "

    Public Sub AddField(ByVal AddFld As GenDataTable.DataField)
        _FldLst.Add(AddFld)
    End Sub

    ''' <summary>
    ''' Builds a descriptor from its parts. WriteData stores only the first character of the type,
    ''' and writes the length and decimals as single bytes.
    ''' </summary>
    Public Sub AddField(ByVal FldNam As String,
                        ByVal FldTyp As String,
                        ByVal FldLen As Integer,
                        Optional ByVal FldDec As Integer = 0)
        Dim NewFld As New GenDataTable.DataField
        NewFld.FldNam = FldNam
        NewFld.FldTyp = FldTyp.Substring(0)
        NewFld.FldLen = FldLen
        NewFld.FldDec = FldDec
        _FldLst.Add(NewFld)
    End Sub

    Public Sub AddFields(ByVal FldLst As List(Of GenDataTable.DataField))
        For Each AddFld As GenDataTable.DataField In FldLst
            _FldLst.Add(AddFld)
        Next
    End Sub

    ''' <summary>
    ''' Both files are deleted and recreated, so an existing shapefile of the same name is replaced.
    ''' The .shp gets a placeholder header and the DBF gets the start of its header.
    ''' </summary>
    Public Sub Create(ByVal ShpFil As String, ByVal ShpTyp As ShapeSupport.ShapeType)
        File.Delete(ShpFil)
        _ShpStr = New FileStream(ShpFil, FileMode.CreateNew, FileAccess.ReadWrite)
        _ShpWrt = New BinaryWriter(_ShpStr)
        ' Placeholder for the 100-byte main header, overwritten in Dispose once the file length
        ' and box are known.
        GenBinary.WriteByte(_ShpWrt, 0, 100)
        _ShpTyp = ShpTyp
        Dim DbfFil As String = System.IO.Path.ChangeExtension(_ShpStr.Name, ".dbf")
        File.Delete(DbfFil)
        _DbfStr = New FileStream(DbfFil, FileMode.CreateNew, FileAccess.ReadWrite)
        _DbfWrt = New BinaryWriter(_DbfStr)
        GenBinary.WriteByte(_DbfWrt, &H3, 1) 'Version
        GenBinary.WriteString(_DbfWrt, Chr(&H75), 0, False) 'YY
        GenBinary.WriteString(_DbfWrt, Chr(&H8), 0, False) 'MM
        GenBinary.WriteString(_DbfWrt, Chr(&H1D), 0, False) 'DD
        ' The stream now sits at byte 8. WriteData continues the header from here, and Dispose
        ' patches this zero count at byte 4.
        GenBinary.WriteInt32(_DbfWrt, 0, 1) 'Record count (4 bytes)
    End Sub

    'Dispose of all Components to Ensure Proper Closure
    Protected Overridable Overloads Sub Dispose(ByVal Disposing As Boolean)
        ' Dispose finishes a written file before closing: header patch, index, DBF terminator and
        ' record count. A second call does nothing because of _Disposed.
        If _Disposed = False Then
            If Disposing Then

                If _ShpRed IsNot Nothing Then
                    _ShpRed.Close()
                    _ShpRed = Nothing
                End If

                If _ShpWrt IsNot Nothing Then
                    ' Rewrites the header over the placeholder. File code and length are
                    ' big-endian; version, type and box are little-endian; 4+20+4+4+4+64 bytes
                    ' make 100. The length in words comes from the stream length, e.g. 1,000 bytes
                    ' gives 500.
                    _ShpStr.Seek(0, SeekOrigin.Begin)
                    GenBinary.WriteInt32(_ShpWrt, 9994, GenBinary.EndianEnum.VB6_Big) 'Big Endian
                    GenBinary.WriteInt32(_ShpWrt, 0, 5) 'Unused
                    GenBinary.WriteInt32(_ShpWrt, _ShpStr.Length \ 2, GenBinary.EndianEnum.VB6_Big) 'File length in 16-bit words
                    GenBinary.WriteInt32(_ShpWrt, 1000, 1)
                    GenBinary.WriteInt32(_ShpWrt, _ShpTyp, 1)
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MinPoint.X, 1)
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MinPoint.Y, 1)
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MaxPoint.X, 1)
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MaxPoint.Y, 1)
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MinPoint.Z, 1) 'Zmin
                    GenBinary.WriteDouble(_ShpWrt, _ExtBox.MaxPoint.Z, 1) 'Zmax
                    GenBinary.WriteDouble(_ShpWrt, 0, 1) 'Mmin
                    GenBinary.WriteDouble(_ShpWrt, 0, 1) 'Mmax
                    _ShpWrt.Close()
                    _ShpWrt = Nothing
                    ' WriteIndex needs the .shp stream's name and the offset and length lists, so
                    ' it runs before the stream field and lists are cleared.
                    WriteIndex()
                End If
                If _ShpStr IsNot Nothing Then
                    _ShpStr.Close()
                    _ShpStr = Nothing
                End If

                If _DbfRed IsNot Nothing Then
                    _DbfRed.Close()
                    _DbfRed = Nothing
                End If

                If _DbfWrt IsNot Nothing Then
                    ' Appends the end-of-file marker after the last record, then seeks back to
                    ' patch the record count that Create left at zero.
                    GenBinary.WriteByte(_DbfWrt, &H1A, 1)
                    _DbfStr.Seek(4, SeekOrigin.Begin)
                    GenBinary.WriteInt32(_DbfWrt, _CurInd, 1)
                    _DbfWrt.Close()
                    _DbfWrt = Nothing
                End If
                If _DbfStr IsNot Nothing Then
                    _DbfStr.Close()
                    _DbfStr = Nothing
                End If

                ' Cleared last, after WriteIndex has used them.
                _PosLst.Clear()
                _ConLst.Clear()

            End If
        End If
        _Disposed = True
    End Sub

    Public Property EchoCmds As Boolean
        Get
            Return _EchoCmds
        End Get
        Set(ByVal Setting As Boolean)
            _EchoCmds = Setting
        End Set
    End Property

    Public ReadOnly Property ErrorList As List(Of String)
        Get
            Return _ErrLst
        End Get
    End Property

    Public Property Extents As Extents3d
        Get
            Return _ExtBox
        End Get
        Set(ByVal Setting As Extents3d)
            ' Setting this replaces the running box that WritePoint and WritePoints widen.
            _ExtBox = Setting
        End Set
    End Property

    Public ReadOnly Property FieldList As List(Of GenDataTable.DataField)
        Get
            Return _FldLst
        End Get
    End Property

    Public ReadOnly Property FileCode As Integer
        Get
            Return _ShpTyp
        End Get
    End Property

    Public ReadOnly Property FileSize As Integer
        Get
            Return _FilLen
        End Get
    End Property

    Public Property FileType As ShapeSupport.ShapeType
        Get
            ' Converts the stored integer code back to the enumeration.
            Return ShapeSupport.ShapeIntType(_ShpTyp)
        End Get
        Set(ByVal Setting As ShapeSupport.ShapeType)
            _ShpTyp = Setting
        End Set
    End Property

    Public Property Measure As Double
        Get
            Return _MeaVal
        End Get
        Set(ByVal Setting As Double)
            _MeaVal = Setting
        End Set
    End Property

    Public Property Measures As List(Of List(Of Double))
        Get
            Return _MeaLst
        End Get
        Set(ByVal Setting As List(Of List(Of Double)))
            _MeaLst = Setting
        End Set
    End Property

    ''' <summary>
    ''' Does nothing when the file is missing or its first big-endian integer isn't the shapefile
    ''' code 9994; in that case Count stays zero.
    ''' </summary>
    Public Sub Open(ByVal ShpFil As String)
        If File.Exists(ShpFil) Then
            _ShpStr = New FileStream(ShpFil, FileMode.Open, FileAccess.Read, FileShare.Read)
            _ShpRed = New BinaryReader(_ShpStr)
            Dim intTmp As Integer = GenBinary.ReadInt32(_ShpRed, True)
            If intTmp = 9994 Then
                ' Byte 24 holds the file length in 16-bit words, big-endian; e.g. 50,000 words
                ' means 100,000 bytes.
                _ShpRed.BaseStream.Seek(24, SeekOrigin.Begin)
                _FilLen = GenBinary.ReadInt32(_ShpRed, True) * 2
                ' Byte 32 starts the little-endian part: shape type, then Xmin, Ymin, Xmax, Ymax,
                ' Zmin and Zmax.
                _ShpRed.BaseStream.Seek(32, SeekOrigin.Begin)
                _ShpTyp = _ShpRed.ReadInt32

                'Get Extents
                Dim dblX1 As Double = _ShpRed.ReadDouble
                Dim dblY1 As Double = _ShpRed.ReadDouble
                Dim dblX2 As Double = _ShpRed.ReadDouble
                Dim dblY2 As Double = _ShpRed.ReadDouble
                Dim dblZ1 As Double = _ShpRed.ReadDouble
                Dim dblZ2 As Double = _ShpRed.ReadDouble

                ' A box whose X ends and Y ends each sum to under 360 in magnitude takes the finer
                ' closing tolerance. E.g. X from -120 to -110 sums to 230.
                If Abs(dblX1) + Abs(dblX2) < 360 AndAlso Abs(dblY1) + Abs(dblY2) < 360 Then
                    _ErrDis = 0.000000000000001
                End If

                ' For the plain 2D types the stored Z range is ignored, and the box is flattened
                ' to Z = 0.
                If FlatTypes.Contains(_ShpTyp) Then
                    dblZ1 = 0
                    dblZ2 = 0
                End If

                Dim P1 As New Point3d(dblX1, dblY1, dblZ1)
                Dim P2 As New Point3d(dblX2, dblY2, dblZ2)

                _ExtBox = New Extents3d

                _ExtBox.AddPoint(P1)
                _ExtBox.AddPoint(P2)

                ' Skips Mmin and Mmax, leaving the stream at byte 100, where the first record
                ' header begins.
                _ShpRed.ReadDouble()
                _ShpRed.ReadDouble()

                Dim StaDat As Date = Now

                If EchoCmds Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Building Index ... ", False)
                    GenSystem.DoEvents()
                End If

                Dim RecInd As Integer = 1
                Dim RecLen As Integer = 0
                ' Each record header is a big-endian record number followed by a content length in
                ' words. A record is indexed only when its number equals the running count from 1.
                ' Its stored position skips the 4-byte shape type, e.g. a header at 100 gives
                ' content at 108 and a stored position of 112.
                While _ShpStr.Position < _FilLen
                    Dim tmpInd As Integer = GenBinary.ReadInt32(_ShpRed, True)
                    RecLen = GenBinary.ReadInt32(_ShpRed, True) * 2
                    If tmpInd = RecInd Then
                        _PosLst.Add(_ShpStr.Position + 4)
                        _ConLst.Add(RecLen)
                        ' Jumps over the content from the position just after the header; the
                        ' content length includes the shape type.
                        _ShpStr.Seek(RecLen, SeekOrigin.Current)
                    End If
                    RecInd += 1
                End While

                If EchoCmds Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Building Index ... " & Now.Subtract(StaDat).TotalSeconds.ToString("0.0000 Seconds"), True)
                    GenSystem.DoEvents()
                End If

                Dim DbfFil As String = System.IO.Path.ChangeExtension(ShpFil, ".dbf")
                ' Attributes are optional. Without a same-named .dbf, _DbfRed stays unset and
                ' ReadData returns empty dictionaries.
                If File.Exists(DbfFil) Then
                    _DbfStr = New FileStream(DbfFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    _DbfRed = New BinaryReader(_DbfStr)
                    ' Reads the record count at byte 4, the header size at 8 and the record length
                    ' at 10, then skips 20 bytes to the first 32-byte field descriptor at byte 32.
                    _DbfStr.Seek(4, SeekOrigin.Begin)
                    Dim RecNum As Integer = _DbfRed.ReadUInt32
                    Dim HedSiz As Short = _DbfRed.ReadUInt16
                    _RecLen = _DbfRed.ReadUInt16
                    _DbfStr.Seek(20, SeekOrigin.Current)

                    ' Header size is 32, plus 32 per field, plus 1 terminator byte, so integer
                    ' division recovers the count: 3 fields give 129 \ 32 - 1 = 3.
                    Dim fldCnt As Integer = HedSiz \ 32 - 1
                    For FldInd As Integer = 1 To fldCnt
                        Dim NewFld As New GenDataTable.DataField
                        ' Each descriptor is an 11-byte name, a 1-byte type, 4 skipped bytes,
                        ' length, decimals and 14 skipped bytes, 32 bytes in all.
                        NewFld.FldNam = GenBinary.ReadString(_DbfRed, 11, True)
                        NewFld.FldTyp = GenBinary.ReadString(_DbfRed, 1, True)
                        _DbfStr.Seek(4, SeekOrigin.Current)
                        NewFld.FldLen = _DbfRed.ReadByte
                        NewFld.FldDec = _DbfRed.ReadByte
                        _DbfStr.Seek(14, SeekOrigin.Current)
                        _FldLst.Add(NewFld)
                    Next

                    'Check for end of header
                    _DbfStr.Seek(1, SeekOrigin.Current)

                End If


            End If
        End If
    End Sub

    ''' <summary>
    ''' RecInd is zero-based. Maps each field name to its trimmed text for one record, or returns an
    ''' empty dictionary when no DBF is open; of duplicate field names, only the first keeps its
    ''' value.
    ''' </summary>
    Public Function ReadData(ByVal RecInd As Integer) As Dictionary(Of String, String)
        Dim tmpVal As New Dictionary(Of String, String)
        If _DbfRed IsNot Nothing Then

            'Position at entity
            Dim RecPos As Long = 32 + _FldLst.Count * 32 + RecInd * _RecLen + 1
            _DbfStr.Seek(RecPos, SeekOrigin.Begin)

            'Read record
            Dim rectxt() As Byte = _DbfRed.ReadBytes(_RecLen)

            Dim valTxt As String = ""
            ' Starts at 1 to skip the deletion-flag byte at the front of every record.
            Dim fldPos As Integer = 1
            For Each ReadFld As GenDataTable.DataField In _FldLst
                    ' Clamps the slice to the bytes actually read, so a short final record yields
                    ' empty strings for the fields past its end.
                    Dim readLen As Integer = Min(ReadFld.FldLen, Max(rectxt.Length - fldPos, 0))
                valTxt = If(readLen > 0, System.Text.Encoding.UTF8.GetString(rectxt, fldPos, readLen).Trim, "")
                If ReadFld.FldTyp = "F" AndAlso valTxt.ToUpper.Contains("E+") Then
                    valTxt = GenStrings.ToDouble(valTxt).ToString
                End If
                If Not tmpVal.ContainsKey(ReadFld.FldNam) Then
                    tmpVal.Add(ReadFld.FldNam, valTxt)
                End If
                fldPos += ReadFld.FldLen
            Next
        End If
        Return tmpVal
    End Function

    ''' <summary>
    ''' Seeks to the stored position, which already lies past the shape type. Reads X and Y; PointZ
    ''' adds Z and then M, and PointM adds M, both read into Measure. Point and PointM return Z = 0.
    ''' </summary>
    Public Function ReadPoint(ByVal PntInd As Integer) As Point3d
        _MeaVal = 0
        _ShpRed.BaseStream.Seek(_PosLst(PntInd), SeekOrigin.Begin)
        If _ShpTyp = ShapeSupport.ShapeType.Point Then
            Dim dblX As Double = _ShpRed.ReadDouble
            Dim dblY As Double = _ShpRed.ReadDouble
            Return New Point3d(dblX, dblY, 0)
        ElseIf _ShpTyp = ShapeSupport.ShapeType.PointZ Then
            Dim dblX As Double = _ShpRed.ReadDouble
            Dim dblY As Double = _ShpRed.ReadDouble
            Dim dblZ As Double = _ShpRed.ReadDouble
            _MeaVal = _ShpRed.ReadDouble()
            Return New Point3d(dblX, dblY, dblZ)
        ElseIf _ShpTyp = ShapeSupport.ShapeType.PointM Then
            Dim dblX As Double = _ShpRed.ReadDouble
            Dim dblY As Double = _ShpRed.ReadDouble
            _MeaVal = _ShpRed.ReadDouble()
            Return New Point3d(dblX, dblY, 0)
        End If
    End Function

    ''' <summary>
    ''' Returns one point list per part that has two or more points. Polyline and polygon parts go
    ''' through SupExtPoint3d.Closed, and Measures gets a matching list per part. A bad count or
    ''' offset adds a message to ErrorList and returns an empty list.
    ''' </summary>
    Public Function ReadPoints(ByVal RecInd As Integer) As List(Of List(Of Point3d))
        _MeaVal = 0
        _MeaLst.Clear()
        Dim tmpLst As New List(Of List(Of Point3d))
        _ShpRed.BaseStream.Seek(_PosLst(RecInd), SeekOrigin.Begin)
        ' Skips the 32-byte record box to reach the part and point counts; the type was already
        ' skipped by the stored position.
        _ShpRed.BaseStream.Seek(32, SeekOrigin.Current)
        Dim numPrt As Integer = _ShpRed.ReadInt32
        Dim numPnt As Integer = _ShpRed.ReadInt32
        ' Every point needs 16 bytes of X and Y, so a count whose bytes exceed the record's
        ' content length is rejected. CLng keeps the product from overflowing for huge counts.
        ' Parts are accepted up to 128.
        If numPnt < 0 OrElse CLng(numPnt) * 16 > _ConLst(RecInd) Then
            _ErrLst.Add("Record: (" & RecInd & ") Number of Points (" & numPnt & ")")
        ElseIf Abs(numPrt) < 129 Then
            Dim prtLst As New List(Of Integer)
            Dim ptsYLst As New List(Of Double)
            Dim ptsXLst As New List(Of Double)
            Dim ptsZLst As New List(Of Double)
            Dim ptsMLst As New List(Of Double)
            For PrtInd As Integer = 0 To numPrt - 1
                prtLst.Add(_ShpRed.ReadInt32)
            Next
            For Each PrtSta As Integer In prtLst
                ' Each part start must lie within 0 through numPnt before any point is read.
                If PrtSta < 0 OrElse PrtSta > numPnt Then
                    _ErrLst.Add("Record: (" & RecInd & ") Part Offset (" & PrtSta & ")")
                    Return tmpLst
                End If
            Next
            For PntInd As Integer = 0 To numPnt - 1
                ptsXLst.Add(_ShpRed.ReadDouble)
                ptsYLst.Add(_ShpRed.ReadDouble)
            Next

            'Get Z
            If _ShpTyp = ShapeSupport.ShapeType.PolylineZ Or _ShpTyp = ShapeSupport.ShapeType.PolygonZ Then '13-15
                ' Skips Zmin and Zmax, then reads one Z per point.
                _ShpRed.BaseStream.Seek(16, SeekOrigin.Current)
                For PntInd As Integer = 0 To numPnt - 1
                    ptsZLst.Add(_ShpRed.ReadDouble)
                Next

                'Get M (optional: a record that ends after its Z values has none)
                If _ShpRed.BaseStream.Position - _PosLst(RecInd) + 4 < _ConLst(RecInd) Then
                    _ShpRed.BaseStream.Seek(16, SeekOrigin.Current)
                    For PntInd As Integer = 0 To numPnt - 1
                        ptsMLst.Add(_ShpRed.ReadDouble())
                    Next
                Else
                    ' Without an M section every measure is zero.
                    GenDouble.AddValues(ptsMLst, numPnt, 0)
                End If
            Else
                ' Types without a Z section get zero Z values and zero measures; this includes the
                ' M types, whose measures aren't read here.
                GenDouble.AddValues(ptsZLst, numPnt, 0)
                GenDouble.AddValues(ptsMLst, numPnt, 0)
            End If

            'Build 3D Polylines
            For PrtInd As Integer = 0 To numPrt - 1
                Dim numPrtPnt As Integer = 0
                Dim prtStaInd As Integer = prtLst(PrtInd)
                ' A part's length is the gap to the next start, or to numPnt for the last part;
                ' starts {0, 3} with 5 points give parts of 3 and 2.
                If PrtInd < numPrt - 1 Then
                    numPrtPnt = prtLst(PrtInd + 1) - prtLst(PrtInd)
                Else
                    numPrtPnt = numPnt - prtLst(PrtInd)
                End If
                ' Parts with one point or none are dropped and get no measure list.
                If numPrtPnt > 1 Then
                    Dim newPnts As New List(Of Point3d)
                    For PntInd As Integer = 0 To numPrtPnt - 1
                        Dim dblX As Double = ptsXLst(prtStaInd + PntInd)
                        Dim dblY As Double = ptsYLst(prtStaInd + PntInd)
                        Dim dblZ As Double = ptsZLst(prtStaInd + PntInd)
                        newPnts.Add(New Point3d(dblX, dblY, dblZ))
                    Next
                    Select Case _ShpTyp
                        Case ShapeSupport.ShapeType.Polyline,
                             ShapeSupport.ShapeType.PolylineZ,
                             ShapeSupport.ShapeType.PolylineM
                            newPnts = SupExtPoint3d.Closed(newPnts, False, _ErrDis)
                        Case ShapeSupport.ShapeType.Polygon,
                             ShapeSupport.ShapeType.PolygonZ,
                             ShapeSupport.ShapeType.PolygonM
                            newPnts = SupExtPoint3d.Closed(newPnts, True, _ErrDis)
                    End Select
                    ' Closed may change the point count. The measure list is matched to it by
                    ' repeating the first measure when there is one more point, or dropping the
                    ' last when there is one fewer.
                    Dim prtMLst As List(Of Double) = ptsMLst.GetRange(prtStaInd, numPrtPnt)
                    If prtMLst.Count < newPnts.Count Then
                        prtMLst.Add(prtMLst(0))
                    ElseIf prtMLst.Count > newPnts.Count Then
                        prtMLst.RemoveAt(prtMLst.Count - 1)
                    End If
                    _MeaLst.Add(prtMLst)
                    tmpLst.Add(newPnts)
                End If
            Next
        Else
            _ErrLst.Add("Record: (" & RecInd & ") Number of Parts (" & numPrt & ")")
        End If
        Return tmpLst
    End Function

    ''' <summary>
    ''' Writes one DBF record. Fields must all be added before the first call, because the header
    ''' and record length are fixed then. Call it once per geometry record, since Dispose stores the
    ''' geometry record count as the DBF count.
    ''' </summary>
    Public Sub WriteData(ByVal DatDic As Dictionary(Of String, String))
        If Not _DbfHed Then
            ' Continues the header from byte 8. First the header size (3 fields give 129), then
            ' the record length (field widths plus one flag byte), then 20 zero bytes to reach
            ' byte 32.
            GenBinary.WriteInt16(_DbfWrt, _FldLst.Count * 32 + 33, 1) 'Header Byte Count
            For Each ItmFld As GenDataTable.DataField In _FldLst
                _RecLen += ItmFld.FldLen
            Next
            _RecLen += 1
            GenBinary.WriteInt16(_DbfWrt, _RecLen, 1) 'Record Byte Count
            GenBinary.WriteByte(_DbfWrt, 0, 20)
            For Each ItmFld As GenDataTable.DataField In _FldLst
                ' Names are zero-padded to 11 bytes, so a field name must be at most 11 characters
                ' for the padding count to be valid.
                GenBinary.WriteString(_DbfWrt, ItmFld.FldNam & StrDup(11 - ItmFld.FldNam.Length, Chr(0)), 0, False)
                GenBinary.WriteString(_DbfWrt, ItmFld.FldTyp.Substring(0, 1), 0, False)
                GenBinary.WriteByte(_DbfWrt, 0, 4)
                GenBinary.WriteByte(_DbfWrt, ItmFld.FldLen, 1)
                GenBinary.WriteByte(_DbfWrt, ItmFld.FldDec, 1)
                GenBinary.WriteByte(_DbfWrt, 0, 14)
            Next
            ' Header terminator byte; the offset in ReadData counts it.
            GenBinary.WriteString(_DbfWrt, Chr(&HD), 0, False)
            _DbfHed = True
        End If


        Dim DatTxt As String = ""
        Dim UsdKey As New List(Of String)
        For Each ItmFld As GenDataTable.DataField In _FldLst
            Dim DatLen As Integer = DatTxt.Length
            For Each keyVal As KeyValuePair(Of String, String) In DatDic
                ' Keys match field names regardless of case, by their first 10 characters (the dBase
                ' limit names are cut to); each key fills one field, the first unused match.
                If Left(keyVal.Key, 10).ToUpper = ItmFld.FldNam.ToUpper AndAlso Not UsdKey.Contains(keyVal.Key) Then
                    UsdKey.Add(keyVal.Key)
                    Dim tmpTxt As String = ""
                    ' Each value is converted by type. C is trimmed text, F is formatted with the
                    ' field's decimals, L keeps its first character, N goes through an integer,
                    ' and any other type is trimmed. E.g. "3.14159" in an F field with 2 decimals
                    ' becomes "3.14".
                    Select Case ItmFld.FldTyp
                        Case "C"
                            tmpTxt = keyVal.Value.Trim
                        Case "F"
                            Dim dblVal As Double = GenStrings.ToDouble(keyVal.Value.Trim)
                            tmpTxt = dblVal.ToString("F" & ItmFld.FldDec)
                        Case "L"
                            tmpTxt = keyVal.Value.ToString.Substring(0, 1)
                        Case "N"
                            Dim intVal As Integer = GenStrings.ToInteger(keyVal.Value.Trim)
                            tmpTxt = intVal.ToString
                        Case Else
                            tmpTxt = keyVal.Value.Trim
                    End Select
                    ' Text that is too long is cut to the width. Short text is space-padded: on
                    ' the right for C fields, on the left for all others, so "3.14" in width 8
                    ' becomes "    3.14".
                    If tmpTxt.Length > ItmFld.FldLen Then
                        tmpTxt = tmpTxt.Substring(0, ItmFld.FldLen)
                    ElseIf tmpTxt.Length < ItmFld.FldLen Then
                        Dim difStr As String = StrDup(ItmFld.FldLen - tmpTxt.Length, " ")
                        tmpTxt = IIf(ItmFld.FldTyp = "C", tmpTxt & difStr, difStr & tmpTxt)
                    End If
                    DatTxt &= tmpTxt
                    Exit For
                End If
            Next
            ' A field with no value in the dictionary is left blank, so the fields after it keep their places.
            If DatTxt.Length = DatLen Then DatTxt &= StrDup(ItmFld.FldLen, " ")
        Next
        ' The leading space is the not-deleted flag byte counted in _RecLen; the field text
        ' follows, written with a length of _RecLen - 1.
        GenBinary.WriteString(_DbfWrt, " ", 0, False)
        GenBinary.WriteString(_DbfWrt, DatTxt, _RecLen - 1, False)

    End Sub

    ''' <summary>
    ''' Writes the .shx beside the .shp: the same 100-byte header layout, then one 8-byte entry per
    ''' record with its offset and content length in 16-bit words, big-endian. Relies on _PosLst
    ''' holding record-header positions, as WritePoint and WritePoints store them.
    ''' </summary>
    Public Sub WriteIndex()
        Dim IndFil As String = System.IO.Path.ChangeExtension(_ShpStr.Name, ".shx")
        File.Delete(IndFil)
        Dim IndBnr As New BinaryWriter(File.Open(IndFil, FileMode.Create))
        GenBinary.WriteInt32(IndBnr, 9994, GenBinary.EndianEnum.VB6_Big)
        For iCou As Integer = 1 To 5
            GenBinary.WriteInt32(IndBnr, 0, 1)
        Next
        ' File-length slot at byte 24, patched after the entries are written.
        GenBinary.WriteInt32(IndBnr, 0, 1)
        GenBinary.WriteInt32(IndBnr, 1000, 1)
        GenBinary.WriteInt32(IndBnr, _ShpTyp, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MinPoint.X, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MinPoint.Y, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MaxPoint.X, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MaxPoint.Y, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MinPoint.Z, 1)
        GenBinary.WriteDouble(IndBnr, _ExtBox.MaxPoint.Z, 1)
        GenBinary.WriteDouble(IndBnr, 0, 1)
        GenBinary.WriteDouble(IndBnr, 0, 1)
        For RecInd As Integer = 0 To _ConLst.Count - 1
            ' Offsets are in words, so a first record at byte 100 gets offset 50.
            GenBinary.WriteInt32(IndBnr, _PosLst(RecInd) \ 2, GenBinary.EndianEnum.VB6_Big)
            GenBinary.WriteInt32(IndBnr, _ConLst(RecInd), GenBinary.EndianEnum.VB6_Big)
        Next
        IndBnr.BaseStream.Seek(24, SeekOrigin.Begin)
        ' Writes the length in words at byte 24; e.g. 100 + 8 × 10 entries = 180 bytes gives 90.
        IndBnr.Write(GenConvert.EndianInteger(IndBnr.BaseStream.Length \ 2))
        IndBnr.Close()
    End Sub

    ''' <summary>
    ''' Appends one point record and widens the running box. PointZ and PointM write the current
    ''' Measure, which is reset to zero afterwards, so set it before each call.
    ''' </summary>
    Public Sub WritePoint(ByVal PntLoc As Point3d)
        _CurInd += 1
        _PosLst.Add(_ShpStr.Position)
        GenBinary.WriteInt32(_ShpWrt, _CurInd, GenBinary.EndianEnum.VB6_Big)
        If _ShpTyp = ShapeSupport.ShapeType.Point Then
            ' Content length in words: 10 words is 20 bytes, holding the shape type, X and Y.
            GenBinary.WriteInt32(_ShpWrt, 10, GenBinary.EndianEnum.VB6_Big)
            GenBinary.WriteInt32(_ShpWrt, _ShpTyp, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.X, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.Y, 1)
            _ConLst.Add(10)
        ElseIf _ShpTyp = ShapeSupport.ShapeType.PointZ Then
            ' 18 words is 36 bytes: shape type, X, Y, Z and M.
            GenBinary.WriteInt32(_ShpWrt, 18, GenBinary.EndianEnum.VB6_Big)
            GenBinary.WriteInt32(_ShpWrt, _ShpTyp, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.X, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.Y, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.Z, 1)
            GenBinary.WriteDouble(_ShpWrt, _MeaVal, 1)
            _ConLst.Add(18)
        ElseIf _ShpTyp = ShapeSupport.ShapeType.PointM Then '21
            ' 14 words is 28 bytes: shape type, X, Y and M.
            GenBinary.WriteInt32(_ShpWrt, 14, GenBinary.EndianEnum.VB6_Big)
            GenBinary.WriteInt32(_ShpWrt, _ShpTyp, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.X, 1)
            GenBinary.WriteDouble(_ShpWrt, PntLoc.Y, 1)
            GenBinary.WriteDouble(_ShpWrt, _MeaVal, 1)
            _ConLst.Add(14)
        End If
        _ExtBox.AddPoint(PntLoc)
        _MeaVal = 0
    End Sub

    ''' <summary>
    ''' Writes all parts of one polyline or polygon as a single record. Each inner list becomes a
    ''' part whose start is its offset in the flattened point list; e.g. parts of 3 and 2 points
    ''' give starts {0, 3}.
    ''' </summary>
    Public Sub WritePoints(ByVal DatLst As List(Of List(Of Point3d)))
        Dim vCoun As Integer = 0
        Dim FulExtBox As New Extents3d
        Dim PrtInd As New List(Of Integer)
        Dim AllPts As New List(Of Point3d)
        For Each PltPts As List(Of Point3d) In DatLst
            PrtInd.Add(vCoun)
            For Each PltPnt As Point3d In PltPts
                FulExtBox.AddPoint(PltPnt)
                AllPts.Add(PltPnt)
                vCoun += 1
            Next
        Next
        _CurInd += 1
        _PosLst.Add(_ShpStr.Position)
        GenBinary.WriteInt32(_ShpWrt, _CurInd, GenBinary.EndianEnum.VB6_Big)

        ' Content length in words. 44 bytes cover the type, box and two counts; each part adds 4
        ' bytes and each point 16. PolylineZ adds Z and M blocks, PolygonZ only a Z block. E.g. 2
        ' parts and 5 points: Polyline (44+8+80)/2 = 66, PolylineZ 244/2 = 122, PolygonZ 188/2 =
        ' 94.
        Dim FilLen_byte As Integer = 0
        Select Case _ShpTyp
            Case 3 'PolyLine
                FilLen_byte = CInt((44 + PrtInd.Count * 4 + AllPts.Count * 16) / 2)
            Case 13 'PolyLine Z
                FilLen_byte = CInt((44 + PrtInd.Count * 4 + AllPts.Count * 16 + 16 + AllPts.Count * 8 + 16 + AllPts.Count * 8) / 2)
            Case 5 'Polygon
                FilLen_byte = CInt((44 + PrtInd.Count * 4 + AllPts.Count * 16) / 2)
            Case 15 'Polygon Z
                FilLen_byte = CInt((44 + PrtInd.Count * 4 + AllPts.Count * 16 + 16 + AllPts.Count * 8) / 2)
        End Select

        GenBinary.WriteInt32(_ShpWrt, FilLen_byte, GenBinary.EndianEnum.VB6_Big)
        GenBinary.WriteInt32(_ShpWrt, _ShpTyp, 1)
        ' The record box is 2D; the Z range goes in the Z block below.
        GenBinary.WriteDouble(_ShpWrt, FulExtBox.MinPoint.X, 1)
        GenBinary.WriteDouble(_ShpWrt, FulExtBox.MinPoint.Y, 1)
        GenBinary.WriteDouble(_ShpWrt, FulExtBox.MaxPoint.X, 1)
        GenBinary.WriteDouble(_ShpWrt, FulExtBox.MaxPoint.Y, 1)
        GenBinary.WriteInt32(_ShpWrt, PrtInd.Count, 1)
        GenBinary.WriteInt32(_ShpWrt, AllPts.Count, 1)
        For Each SavInd As Integer In PrtInd
            GenBinary.WriteInt32(_ShpWrt, SavInd, 1)
        Next
        For PntInd As Integer = 0 To AllPts.Count - 1
            _ShpWrt.Write(AllPts(PntInd).X)
            _ShpWrt.Write(AllPts(PntInd).Y)
        Next

        If _ShpTyp = 13 Then
            GenBinary.WriteDouble(_ShpWrt, FulExtBox.MinPoint.Z, 1)
            GenBinary.WriteDouble(_ShpWrt, FulExtBox.MaxPoint.Z, 1)
            For PntInd As Integer = 0 To AllPts.Count - 1
                _ShpWrt.Write(AllPts(PntInd).Z)
            Next
            ' Measures aren't taken from the input; the M range and every M value are written as
            ' zero.
            GenBinary.WriteDouble(_ShpWrt, 0, 1)
            GenBinary.WriteDouble(_ShpWrt, 0, 1)
            For PntInd As Integer = 0 To AllPts.Count - 1
                _ShpWrt.Write(0.0)
            Next
        ElseIf _ShpTyp = 15 Then
            GenBinary.WriteDouble(_ShpWrt, FulExtBox.MinPoint.Z, 1)
            GenBinary.WriteDouble(_ShpWrt, FulExtBox.MaxPoint.Z, 1)
            For PntInd As Integer = 0 To AllPts.Count - 1
                _ShpWrt.Write(AllPts(PntInd).Z)
            Next
        End If

        ' Stores the word length for WriteIndex, and merges the record box into the file box that
        ' Dispose writes.
        _ConLst.Add(FilLen_byte)
        _ExtBox.AddExtents(FulExtBox)
    End Sub

    ''' <summary>
    ''' Types whose header Z range Open replaces with zero; the list is rebuilt on each call.
    ''' </summary>
    Private Function FlatTypes() As List(Of Integer)
        Return New List(Of Integer)({ShapeSupport.ShapeType.Point,
                                     ShapeSupport.ShapeType.Polyline,
                                     ShapeSupport.ShapeType.Polygon})
    End Function

    ''' <summary>
    ''' Private, so disposal is reached through IDisposable, for example by a Using block.
    ''' </summary>
    Private Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
