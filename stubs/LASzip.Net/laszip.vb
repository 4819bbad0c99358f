' Replacement for LASzip.Net (not the real library): the laszip class reads and writes
' uncompressed LAS point records (LAS 1.2 layout, point data formats 0 to 3); a LAZ-compressed
' file answers with an error instead of points.
Imports System.IO
Imports System.Text

Namespace LASzip.Net

  ''' <summary>
  ''' The public header block of a LAS file: the fields the callers read or set, and those the
  ''' point layout depends on.
  ''' </summary>
  Public Class laszip_header
    Public version_major As Byte = 1
    Public version_minor As Byte = 2
    Public file_creation_day As UShort = 0
    Public file_creation_year As UShort = 0
    Public point_data_format As Byte = 0
    Public point_data_record_length As UShort = 20
    Public number_of_point_records As UInteger = 0
    Public x_scale_factor As Double = 0.01
    Public y_scale_factor As Double = 0.01
    Public z_scale_factor As Double = 0.01
    Public x_offset As Double = 0.0
    Public y_offset As Double = 0.0
    Public z_offset As Double = 0.0
    Public max_x As Double = 0.0
    Public min_x As Double = 0.0
    Public max_y As Double = 0.0
    Public min_y As Double = 0.0
    Public max_z As Double = 0.0
    Public min_z As Double = 0.0
    Public extended_number_of_point_records As ULong = 0
  End Class

  ''' <summary>
  ''' One point record. X, Y and Z are the stored integers; get_coordinates and set_coordinates
  ''' apply the header's scale and offset. rgb holds red, green, blue and near infrared.
  ''' </summary>
  Public Class laszip_point
    Friend X As Integer = 0
    Friend Y As Integer = 0
    Friend Z As Integer = 0
    Public intensity As UShort = 0
    Public classification As Byte = 0
    Public rgb As UShort() = New UShort(3) {}
  End Class

  ''' <summary>
  ''' Reader and writer of LAS files. Every method returns 0 on success and 1 on failure;
  ''' get_error then tells why.
  ''' </summary>
  Public Class laszip
    Public header As New laszip_header
    Public point As New laszip_point

    Private Const HdrLen As Integer = 227                   'LAS 1.2 header size
    Private _ErrStr As String = ""                          'Last Error
    Private _Rdr As BinaryReader = Nothing                  'Open Reader
    Private _Wrt As BinaryWriter = Nothing                  'Open Writer
    Private _PntOfs As Long = 0                             'Offset To Point Data
    Private _RecLen As Integer = 0                          'Point Record Length
    Private _PntCnt As Long = 0                             'Points In File
    Private _PntIdx As Long = 0                             'Next Point Index
    Private _WrtCnt As Long = 0                             'Points Written

    ''' <summary>Record length of each supported point data format (0 to 3).</summary>
    Private Shared ReadOnly BasLen As Integer() = {20, 28, 26, 34}

    Public Sub New()
      clean()
    End Sub

    ''' <summary>The reason the last call failed, or an empty string.</summary>
    Public Function get_error() As String
      Return _ErrStr
    End Function

    Private Function Fail(ByVal ErrStr As String) As Integer
      _ErrStr = ErrStr
      Return 1
    End Function

    ''' <summary>
    ''' Resets the header to a LAS 1.2 header of point format 0 (scale 0.01, offset 0, today's
    ''' creation date) and the point to zeros.
    ''' </summary>
    Public Function clean() As Integer
      If _Rdr IsNot Nothing Then _Rdr.Close() : _Rdr = Nothing
      If _Wrt IsNot Nothing Then _Wrt.Close() : _Wrt = Nothing
      header = New laszip_header
      header.file_creation_day = CUShort(Date.Today.DayOfYear)
      header.file_creation_year = CUShort(Date.Today.Year)
      point = New laszip_point
      _ErrStr = ""
      _PntCnt = 0 : _PntIdx = 0 : _WrtCnt = 0
      Return 0
    End Function

#Region "Reader"
    ''' <summary>
    ''' Opens a LAS file and reads its header. is_compressed comes back True for a LAZ file, which
    ''' this replacement cannot decompress: that call fails and leaves an empty header.
    ''' </summary>
    Public Function open_reader(ByVal file_name As String, ByRef is_compressed As Boolean) As Integer
      clean()
      is_compressed = False
      If Not File.Exists(file_name) Then Return Fail("cannot open file '" & file_name & "': it does not exist")
      Dim Rdr As New BinaryReader(New FileStream(file_name, FileMode.Open, FileAccess.Read, FileShare.Read))
      Try
        If Rdr.BaseStream.Length < HdrLen OrElse Encoding.ASCII.GetString(Rdr.ReadBytes(4)) <> "LASF" Then
          Rdr.Close()
          Return Fail("file '" & file_name & "' is not a LAS file (no LASF signature)")
        End If
        Rdr.BaseStream.Seek(24, SeekOrigin.Begin)
        Dim VerMaj As Byte = Rdr.ReadByte()
        Dim VerMin As Byte = Rdr.ReadByte()
        Rdr.BaseStream.Seek(90, SeekOrigin.Begin)
        Dim CreDay As UShort = Rdr.ReadUInt16()
        Dim CreYea As UShort = Rdr.ReadUInt16()
        Dim HdrSiz As UShort = Rdr.ReadUInt16()
        Dim PntOfs As UInteger = Rdr.ReadUInt32()
        Dim VlrCnt As UInteger = Rdr.ReadUInt32()
        Dim PntFmt As Byte = Rdr.ReadByte()
        Dim RecLen As UShort = Rdr.ReadUInt16()
        Dim PntCnt As UInteger = Rdr.ReadUInt32()
        Rdr.BaseStream.Seek(131, SeekOrigin.Begin)
        Dim NumArr(11) As Double                            'scale x3, offset x3, max/min x,y,z
        For Idx As Integer = 0 To 11
          NumArr(Idx) = Rdr.ReadDouble()
        Next
        Dim ExtCnt As ULong = 0
        If HdrSiz >= 375 AndAlso Rdr.BaseStream.Length >= 255 Then
          Rdr.BaseStream.Seek(247, SeekOrigin.Begin)
          ExtCnt = Rdr.ReadUInt64()
        End If
        ' LASzip marks a compressed file by setting the two top bits of the point format and by
        ' a "laszip encoded" variable length record.
        If (PntFmt And &HC0) <> 0 OrElse HasLazVlr(Rdr, HdrSiz, VlrCnt) Then
          is_compressed = True
          Rdr.Close()
          Return Fail("file '" & file_name & "' is LAZ-compressed; this LASzip.Net replacement reads uncompressed LAS files only, so convert it to .las first")
        End If
        If PntFmt > 3 Then
          Rdr.Close()
          Return Fail("file '" & file_name & "' has point data format " & PntFmt & "; only formats 0 to 3 are supported")
        End If
        If RecLen < BasLen(PntFmt) Then
          Rdr.Close()
          Return Fail("file '" & file_name & "' has a point record length of " & RecLen & ", too short for point data format " & PntFmt)
        End If
        With header
          .version_major = VerMaj : .version_minor = VerMin
          .file_creation_day = CreDay : .file_creation_year = CreYea
          .point_data_format = PntFmt : .point_data_record_length = RecLen
          .number_of_point_records = PntCnt
          .x_scale_factor = NumArr(0) : .y_scale_factor = NumArr(1) : .z_scale_factor = NumArr(2)
          .x_offset = NumArr(3) : .y_offset = NumArr(4) : .z_offset = NumArr(5)
          .max_x = NumArr(6) : .min_x = NumArr(7)
          .max_y = NumArr(8) : .min_y = NumArr(9)
          .max_z = NumArr(10) : .min_z = NumArr(11)
          .extended_number_of_point_records = ExtCnt
        End With
        _PntOfs = PntOfs
        _RecLen = RecLen
        _PntCnt = If(PntCnt > 0, CLng(PntCnt), CLng(ExtCnt))
        ' A count larger than the records present is cut to the records present.
        _PntCnt = Math.Min(_PntCnt, Math.Max(0L, (Rdr.BaseStream.Length - _PntOfs) \ _RecLen))
        _PntIdx = 0
        Rdr.BaseStream.Seek(_PntOfs, SeekOrigin.Begin)
        _Rdr = Rdr
        Return 0
      Catch Ex As IOException
        Rdr.Close()
        Return Fail("cannot read file '" & file_name & "': " & Ex.Message)
      End Try
    End Function

    ''' <summary>True when one of the variable length records is LASzip's compression record.</summary>
    Private Shared Function HasLazVlr(ByVal Rdr As BinaryReader, ByVal HdrSiz As UShort, ByVal VlrCnt As UInteger) As Boolean
      Dim VlrPos As Long = HdrSiz
      For Idx As UInteger = 1 To VlrCnt
        If VlrPos + 54 > Rdr.BaseStream.Length Then Exit For
        Rdr.BaseStream.Seek(VlrPos + 2, SeekOrigin.Begin)
        Dim UsrId As String = Encoding.ASCII.GetString(Rdr.ReadBytes(16)).TrimEnd(Chr(0))
        Dim RecId As UShort = Rdr.ReadUInt16()
        Dim RecLen As UShort = Rdr.ReadUInt16()
        If UsrId = "laszip encoded" AndAlso RecId = 22204 Then Return True
        VlrPos += 54 + RecLen
      Next
      Return False
    End Function

    ''' <summary>Reads the next point record into point.</summary>
    Public Function read_point() As Integer
      If _Rdr Is Nothing Then Return Fail("no file is open for reading")
      If _PntIdx >= _PntCnt Then Return Fail("no point " & _PntIdx & ": the file has " & _PntCnt & " points")
      Dim RecByt As Byte() = _Rdr.ReadBytes(_RecLen)
      If RecByt.Length < _RecLen Then Return Fail("the file ends inside point " & _PntIdx)
      With point
        .X = BitConverter.ToInt32(RecByt, 0)
        .Y = BitConverter.ToInt32(RecByt, 4)
        .Z = BitConverter.ToInt32(RecByt, 8)
        .intensity = BitConverter.ToUInt16(RecByt, 12)
        .classification = CByte(RecByt(15) And 31)          'the top three bits are flags
        Dim RgbOfs As Integer = RgbOffset(header.point_data_format)
        For Idx As Integer = 0 To 3
          .rgb(Idx) = 0
        Next
        If RgbOfs > 0 Then
          For Idx As Integer = 0 To 2
            .rgb(Idx) = BitConverter.ToUInt16(RecByt, RgbOfs + Idx * 2)
          Next
        End If
      End With
      _PntIdx += 1
      Return 0
    End Function

    ''' <summary>Moves the reader so that the next read_point reads point index (0-based).</summary>
    Public Function seek_point(ByVal index As Long) As Integer
      If _Rdr Is Nothing Then Return Fail("no file is open for reading")
      If index < 0 OrElse index > _PntCnt Then Return Fail("cannot seek to point " & index & ": the file has " & _PntCnt & " points")
      _Rdr.BaseStream.Seek(_PntOfs + index * _RecLen, SeekOrigin.Begin)
      _PntIdx = index
      Return 0
    End Function

    Public Function close_reader() As Integer
      If _Rdr Is Nothing Then Return Fail("no file is open for reading")
      _Rdr.Close()
      _Rdr = Nothing
      Return 0
    End Function
#End Region

#Region "Coordinates"
    ''' <summary>Puts the point's x, y, z, scaled and offset by the header, into coordinates(0..2).</summary>
    Public Function get_coordinates(ByVal coordinates As Double()) As Integer
      coordinates(0) = header.x_scale_factor * point.X + header.x_offset
      coordinates(1) = header.y_scale_factor * point.Y + header.y_offset
      coordinates(2) = header.z_scale_factor * point.Z + header.z_offset
      Return 0
    End Function

    ''' <summary>Stores coordinates(0..2) in the point as integers of the header's scale and offset.</summary>
    Public Function set_coordinates(ByVal coordinates As Double()) As Integer
      Dim IntArr(2) As Double
      IntArr(0) = Math.Round((coordinates(0) - header.x_offset) / header.x_scale_factor, MidpointRounding.AwayFromZero)
      IntArr(1) = Math.Round((coordinates(1) - header.y_offset) / header.y_scale_factor, MidpointRounding.AwayFromZero)
      IntArr(2) = Math.Round((coordinates(2) - header.z_offset) / header.z_scale_factor, MidpointRounding.AwayFromZero)
      For Idx As Integer = 0 To 2
        If Double.IsNaN(IntArr(Idx)) OrElse IntArr(Idx) < Integer.MinValue OrElse IntArr(Idx) > Integer.MaxValue Then
          Return Fail("coordinate " & coordinates(Idx) & " does not fit the header's scale and offset")
        End If
      Next
      point.X = CInt(IntArr(0)) : point.Y = CInt(IntArr(1)) : point.Z = CInt(IntArr(2))
      Return 0
    End Function
#End Region

#Region "Writer"
    ''' <summary>
    ''' Creates a LAS 1.2 file with the header as set, ready for write_point. compress = True asks
    ''' for a LAZ file, which this replacement cannot make: that call fails.
    ''' </summary>
    Public Function open_writer(ByVal file_name As String, ByVal compress As Boolean) As Integer
      If compress Then Return Fail("cannot write '" & file_name & "' compressed: this LASzip.Net replacement writes uncompressed LAS files only")
      If header.point_data_format > 3 Then Return Fail("point data format " & header.point_data_format & " is not supported; only formats 0 to 3")
      If header.point_data_record_length < BasLen(header.point_data_format) Then header.point_data_record_length = CUShort(BasLen(header.point_data_format))
      Try
        _Wrt = New BinaryWriter(New FileStream(file_name, FileMode.Create, FileAccess.Write))
      Catch Ex As Exception When TypeOf Ex Is IOException OrElse TypeOf Ex Is UnauthorizedAccessException
        Return Fail("cannot create file '" & file_name & "': " & Ex.Message)
      End Try
      With header
        _Wrt.Write(Encoding.ASCII.GetBytes("LASF"))
        _Wrt.Write(CUShort(0)) 'file source ID
        _Wrt.Write(CUShort(0)) 'global encoding
        _Wrt.Write(New Byte(15) {}) 'project GUID
        _Wrt.Write(CByte(1)) : _Wrt.Write(CByte(2)) 'the layout written is LAS 1.2
        _Wrt.Write(FixStr("OTHER", 32))
        _Wrt.Write(FixStr("LASzip.Net replacement", 32))
        _Wrt.Write(.file_creation_day)
        _Wrt.Write(.file_creation_year)
        _Wrt.Write(CUShort(HdrLen))
        _Wrt.Write(CUInt(HdrLen)) 'offset to point data
        _Wrt.Write(CUInt(0)) 'variable length records
        _Wrt.Write(.point_data_format)
        _Wrt.Write(.point_data_record_length)
        _Wrt.Write(.number_of_point_records)
        For Idx As Integer = 1 To 5
          _Wrt.Write(CUInt(0)) 'points by return
        Next
        _Wrt.Write(.x_scale_factor) : _Wrt.Write(.y_scale_factor) : _Wrt.Write(.z_scale_factor)
        _Wrt.Write(.x_offset) : _Wrt.Write(.y_offset) : _Wrt.Write(.z_offset)
        _Wrt.Write(.max_x) : _Wrt.Write(.min_x)
        _Wrt.Write(.max_y) : _Wrt.Write(.min_y)
        _Wrt.Write(.max_z) : _Wrt.Write(.min_z)
      End With
      _RecLen = header.point_data_record_length
      _WrtCnt = 0
      Return 0
    End Function

    Private Shared Function FixStr(ByVal Txt As String, ByVal Len As Integer) As Byte()
      Dim RetByt(Len - 1) As Byte
      Dim TxtByt As Byte() = Encoding.ASCII.GetBytes(Txt)
      Array.Copy(TxtByt, RetByt, Math.Min(TxtByt.Length, Len))
      Return RetByt
    End Function

    ''' <summary>Byte offset of red in a record of the format, or 0 when the format has no colour.</summary>
    Private Shared Function RgbOffset(ByVal PntFmt As Byte) As Integer
      Select Case PntFmt
        Case 2 : Return 20
        Case 3 : Return 28
        Case Else : Return 0
      End Select
    End Function

    ''' <summary>Appends point as the next record of the file opened by open_writer.</summary>
    Public Function write_point() As Integer
      If _Wrt Is Nothing Then Return Fail("no file is open for writing")
      Dim RecByt(_RecLen - 1) As Byte
      BitConverter.GetBytes(point.X).CopyTo(RecByt, 0)
      BitConverter.GetBytes(point.Y).CopyTo(RecByt, 4)
      BitConverter.GetBytes(point.Z).CopyTo(RecByt, 8)
      BitConverter.GetBytes(point.intensity).CopyTo(RecByt, 12)
      RecByt(15) = CByte(point.classification And 31)
      Dim RgbOfs As Integer = RgbOffset(header.point_data_format)
      If RgbOfs > 0 Then
        For Idx As Integer = 0 To 2
          BitConverter.GetBytes(point.rgb(Idx)).CopyTo(RecByt, RgbOfs + Idx * 2)
        Next
      End If
      _Wrt.Write(RecByt)
      _WrtCnt += 1
      Return 0
    End Function

    ''' <summary>
    ''' Closes the file. When fewer or more points were written than the header said, the
    ''' header's point count is set to the number written.
    ''' </summary>
    Public Function close_writer() As Integer
      If _Wrt Is Nothing Then Return Fail("no file is open for writing")
      If _WrtCnt <> header.number_of_point_records AndAlso _WrtCnt <= UInteger.MaxValue Then
        header.number_of_point_records = CUInt(_WrtCnt)
        _Wrt.Seek(107, SeekOrigin.Begin)
        _Wrt.Write(header.number_of_point_records)
      End If
      _Wrt.Close()
      _Wrt = Nothing
      Return 0
    End Function
#End Region

  End Class

End Namespace
