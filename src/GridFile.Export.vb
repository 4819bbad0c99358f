Imports DotNetSupp
Imports Teigha.Geometry

''' <summary>
''' The writing half of GridFile. Node (Row, Col) stands at MinPoint + (Col x CellWidth, Row x
''' CellHeight), row 0 to the south. The readers in GridFile.vb take a file's origin as a cell
''' corner and add half a cell, so each format here stores MinPoint less half a cell and Import
''' gives back the same nodes.
''' </summary>
Partial Public Class GridFile
  ''' <summary>Surfer's blank value: a Surfer reader drops any value outside the Z range written.</summary>
  Private Const SrfBlk As Double = 1.70141E+38
  ''' <summary>The value VTP terrain files use for a node with no elevation.</summary>
  Private Const BtnNul As Single = -32768.0F
  ''' <summary>
  ''' Writes the grid in the format the extension names. For *.grd, FilOpt is the value
  ''' GridSupport.GrdOutputOption gives for the dialog's filter: 1 Carlson, 2 Surfer ASCII, 3
  ''' Surfer binary (0 writes Surfer ASCII). A *.flt, *.bil or *.sdat also gets its companion
  ''' header file (*.hdr, *.hdr, *.sgrd). Returns False for an empty grid or an extension not
  ''' written (*.img).
  ''' </summary>
  Public Function Export(ByVal FilNam As String, Optional ByVal FilOpt As Integer = 0) As Boolean
    If _ElvDat Is Nothing OrElse _NumRow < 1 OrElse _NumCol < 1 Then Return False
    Dim OldCul As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
    System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
    Dim ExpRes As Boolean = False
    Dim OrgEas As Double = _MinEas - (_CelWid * 0.5)          'Corner of the first cell
    Dim OrgNor As Double = _MinNor - (_CelHgt * 0.5)
    Dim EndEas As Double = OrgEas + (_CelWid * (_NumCol - 1))
    Dim EndNor As Double = OrgNor + (_CelHgt * (_NumRow - 1))
    Dim ZedLo As Double, ZedHi As Double
    ElevRange(ZedLo, ZedHi)
    Try
      Select Case System.IO.Path.GetExtension(FilNam).ToUpper
        Case ".ASC"  'ESRI ArcView Ascii Grid, rows north to south
          Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
            StrWri.WriteLine("ncols " & _NumCol)
            StrWri.WriteLine("nrows " & _NumRow)
            StrWri.WriteLine("xllcorner " & OrgEas)
            StrWri.WriteLine("yllcorner " & OrgNor)
            StrWri.WriteLine("cellsize " & _CelWid)
            StrWri.WriteLine("NODATA_value " & _NulVal)
            For i As Integer = _NumRow - 1 To 0 Step -1
              StrWri.WriteLine(RowString(i, " ", _NulVal.ToString))
            Next
            StrWri.Close()
          End Using
          ExpRes = True
        Case ".BIL"  'ENVI band interleaved by line, one band of 32-bit floats, rows north to south
          Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
            For i As Integer = _NumRow - 1 To 0 Step -1
              For j As Integer = 0 To _NumCol - 1
                BinWri.Write(CSng(_ElvDat(i, j)))
              Next
            Next
            BinWri.Close()
          End Using
          Using StrWri As New System.IO.StreamWriter(System.IO.Path.ChangeExtension(FilNam, ".hdr"), False, System.Text.Encoding.ASCII)
            StrWri.WriteLine("ENVI")
            StrWri.WriteLine("description = {" & _DesStr.Trim & "}")
            StrWri.WriteLine("samples = " & _NumCol)
            StrWri.WriteLine("lines = " & _NumRow)
            StrWri.WriteLine("bands = 1")
            StrWri.WriteLine("header offset = 0")
            StrWri.WriteLine("file type = ENVI Standard")
            StrWri.WriteLine("data type = 4")
            StrWri.WriteLine("interleave = bil")
            StrWri.WriteLine("byte order = 0")
            ' The tie point is the upper left corner of the upper left pixel.
            StrWri.WriteLine("map info = {Arbitrary, 1, 1, " & OrgEas & ", " & (OrgNor + (_CelHgt * _NumRow)) & ", " & _CelWid & ", " & _CelHgt & "}")
            StrWri.WriteLine("data ignore value = " & _NulVal)
            StrWri.Close()
          End Using
          ExpRes = True
        Case ".BT"  'VTP Binary Terrain 1.3: 256-byte header, then columns west to east, each south to north
          Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
            BinWri.Write(System.Text.Encoding.ASCII.GetBytes("binterr1.3"))
            BinWri.Write(_NumCol)
            BinWri.Write(_NumRow)
            BinWri.Write(CShort(4))                             'Bytes per elevation
            BinWri.Write(CShort(1))                             'Floating point data
            BinWri.Write(CShort(_HorUni))
            BinWri.Write(CShort(0))                             'UTM zone
            Dim PrjNum As Integer = GenStrings.ToInteger(_PrjCod)
            BinWri.Write(CShort(IIf(PrjNum > 100 AndAlso PrjNum <= Short.MaxValue, PrjNum, 0)))
            BinWri.Write(OrgEas)
            BinWri.Write(EndEas)
            BinWri.Write(OrgNor)
            BinWri.Write(EndNor)
            BinWri.Write(CShort(0))                             'No external projection file
            BinWri.Write(1.0F)                                  'Vertical scale
            BinWri.Write(New Byte(256 - 66 - 1) {})
            For j As Integer = 0 To _NumCol - 1
              For i As Integer = 0 To _NumRow - 1
                BinWri.Write(CSng(IIf(_ElvDat(i, j) = _NulVal, BtnNul, _ElvDat(i, j))))
              Next
            Next
            BinWri.Close()
          End Using
          ExpRes = True
        Case ".CSV"  'One easting, northing, elevation line per node with an elevation
          Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
            For i As Integer = 0 To _NumRow - 1
              For j As Integer = 0 To _NumCol - 1
                If _ElvDat(i, j) <> _NulVal Then StrWri.WriteLine("{0},{1},{2}", _MinEas + (j * _CelWid), _MinNor + (i * _CelHgt), _ElvDat(i, j))
              Next
            Next
            StrWri.Close()
          End Using
          ExpRes = True
        Case ".DXF"  'A 3DFACE for every cell whose four nodes have elevations
          Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
            StrWri.NewLine = vbCrLf
            StrWri.WriteLine("  0" & vbCrLf & "SECTION" & vbCrLf & "  2" & vbCrLf & "HEADER" & vbCrLf & "  0" & vbCrLf & "ENDSEC")
            StrWri.WriteLine("  0" & vbCrLf & "SECTION" & vbCrLf & "  2" & vbCrLf & "ENTITIES")
            For i As Integer = 0 To _NumRow - 2
              For j As Integer = 0 To _NumCol - 2
                Dim CelPts() As Point3d = {GridNodePnt(i, j), GridNodePnt(i, j + 1), GridNodePnt(i + 1, j + 1), GridNodePnt(i + 1, j)}
                If CelPts.All(Function(CelPnt) CelPnt.Z <> _NulVal) Then
                  StrWri.WriteLine("  0" & vbCrLf & "3DFACE" & vbCrLf & "  8" & vbCrLf & "0")
                  For k As Integer = 0 To 3
                    StrWri.WriteLine(" 1" & k & vbCrLf & CelPts(k).X & vbCrLf & " 2" & k & vbCrLf & CelPts(k).Y & vbCrLf & " 3" & k & vbCrLf & CelPts(k).Z)
                  Next
                End If
              Next
            Next
            StrWri.WriteLine("  0" & vbCrLf & "ENDSEC" & vbCrLf & "  0" & vbCrLf & "EOF")
            StrWri.Close()
          End Using
          ExpRes = True
        Case ".FLT"  'ESRI Grid Float: little-endian 32-bit floats, rows north to south, and a *.hdr
          Using StrWri As New System.IO.StreamWriter(System.IO.Path.ChangeExtension(FilNam, ".hdr"), False, System.Text.Encoding.ASCII)
            StrWri.WriteLine("ncols " & _NumCol)
            StrWri.WriteLine("nrows " & _NumRow)
            StrWri.WriteLine("xllcorner " & OrgEas)
            StrWri.WriteLine("yllcorner " & OrgNor)
            StrWri.WriteLine("cellsize " & _CelWid)
            StrWri.WriteLine("NODATA_value " & _NulVal)
            StrWri.WriteLine("byteorder LSBFIRST")
            StrWri.Close()
          End Using
          Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
            For i As Integer = _NumRow - 1 To 0 Step -1
              For j As Integer = 0 To _NumCol - 1
                BinWri.Write(CSng(_ElvDat(i, j)))
              Next
            Next
            BinWri.Close()
          End Using
          ExpRes = True
        Case ".GRD"
          Select Case FilOpt
            Case 1  'Carlson: the six header lines the reader's CSAG branch takes, then one value a line, "N" for none
              Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
                StrWri.WriteLine(_MinNor)
                StrWri.WriteLine(_MinEas)
                StrWri.WriteLine(_MinNor + (_CelHgt * (_NumRow - 1)))
                StrWri.WriteLine(_MinEas + (_CelWid * (_NumCol - 1)))
                StrWri.WriteLine(_NumRow - 1)
                StrWri.WriteLine(_NumCol - 1)
                For i As Integer = 0 To _NumRow - 1
                  For j As Integer = 0 To _NumCol - 1
                    StrWri.WriteLine(IIf(_ElvDat(i, j) = _NulVal, "N", _ElvDat(i, j).ToString))
                  Next
                Next
                StrWri.Close()
              End Using
            Case 3  'Surfer 6 binary (DSBB), rows south to north
              Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
                BinWri.Write(System.Text.Encoding.ASCII.GetBytes("DSBB"))
                BinWri.Write(CShort(_NumCol))
                BinWri.Write(CShort(_NumRow))
                BinWri.Write(OrgEas) : BinWri.Write(EndEas)
                BinWri.Write(OrgNor) : BinWri.Write(EndNor)
                ' The range is that of the 32-bit values written, since the reader blanks any value outside it.
                BinWri.Write(CDbl(CSng(ZedLo))) : BinWri.Write(CDbl(CSng(ZedHi)))
                For i As Integer = 0 To _NumRow - 1
                  For j As Integer = 0 To _NumCol - 1
                    BinWri.Write(CSng(IIf(_ElvDat(i, j) = _NulVal, SrfBlk, _ElvDat(i, j))))
                  Next
                Next
                BinWri.Close()
              End Using
            Case Else  'Surfer ASCII (DSAA), rows south to north
              Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
                StrWri.WriteLine("DSAA")
                StrWri.WriteLine(_NumCol & " " & _NumRow)
                StrWri.WriteLine(OrgEas & " " & EndEas)
                StrWri.WriteLine(OrgNor & " " & EndNor)
                StrWri.WriteLine(ZedLo & " " & ZedHi)
                For i As Integer = 0 To _NumRow - 1
                  StrWri.WriteLine(RowString(i, " ", SrfBlk.ToString))
                  StrWri.WriteLine()
                Next
                StrWri.Close()
              End Using
          End Select
          ExpRes = True
        Case ".GXF"  'Grid Exchange File, one line a row, south to north
          Using StrWri As New System.IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
            StrWri.NewLine = vbCrLf
            StrWri.WriteLine("#TITLE" & vbCrLf & _DesStr.Trim)
            StrWri.WriteLine("#POINTS" & vbCrLf & _NumCol)
            StrWri.WriteLine("#ROWS" & vbCrLf & _NumRow)
            StrWri.WriteLine("#PTSEPARATION" & vbCrLf & _CelWid)
            StrWri.WriteLine("#RWSEPARATION" & vbCrLf & _CelHgt)
            StrWri.WriteLine("#XORIGIN" & vbCrLf & OrgEas)
            StrWri.WriteLine("#YORIGIN" & vbCrLf & OrgNor)
            StrWri.WriteLine("#ROTATION" & vbCrLf & _RotAng)
            StrWri.WriteLine("#DUMMY" & vbCrLf & _NulVal)
            StrWri.WriteLine("#ZMINIMUM" & vbCrLf & ZedLo)
            StrWri.WriteLine("#ZMAXIMUM" & vbCrLf & ZedHi)
            StrWri.WriteLine("#GRID")
            For i As Integer = 0 To _NumRow - 1
              StrWri.WriteLine(RowString(i, " ", _NulVal.ToString))
            Next
            StrWri.Close()
          End Using
          ExpRes = True
        Case ".MSG"  'MapWorks surface grid: the GridHeader record, then the elevation array
          Dim NeoHdr As New GridSupport.GridHeader
          NeoHdr.HdrStr = GridSupport.GrdIds
          NeoHdr.HdrVer = 1
          NeoHdr.DesStr = _DesStr
          NeoHdr.PrjCod = GenStrings.ToInteger(_PrjCod)
          NeoHdr.CreNam = _CreNam
          NeoHdr.DatTim = _DatTim
          NeoHdr.EasMin = _MinEas : NeoHdr.NorMin = _MinNor
          NeoHdr.EasMax = _MaxEas : NeoHdr.NorMax = _MaxNor
          NeoHdr.ElvMin = ZedLo : NeoHdr.ElvMax = ZedHi
          NeoHdr.NumRow = _NumRow : NeoHdr.NumCol = _NumCol
          NeoHdr.CelWid = _CelWid : NeoHdr.CelHgt = _CelHgt
          NeoHdr.Rotate = _RotAng
          NeoHdr.NulVal = _NulVal
          System.IO.File.Delete(FilNam)
          Dim ExpChn As Integer = FileSystem.FreeFile
          FileSystem.FileOpen(ExpChn, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
          FileSystem.FilePut(ExpChn, NeoHdr)
          FileSystem.FilePut(ExpChn, _ElvDat)
          FileSystem.FileClose(ExpChn)
          ExpRes = True
        Case ".SDAT"  'SAGA binary grid: little-endian 32-bit floats, rows south to north, and a *.sgrd
          Using StrWri As New System.IO.StreamWriter(System.IO.Path.ChangeExtension(FilNam, ".sgrd"), False, System.Text.Encoding.ASCII)
            StrWri.WriteLine("NAME" & vbTab & "= " & System.IO.Path.GetFileNameWithoutExtension(FilNam))
            StrWri.WriteLine("DESCRIPTION" & vbTab & "= " & _DesStr.Trim)
            StrWri.WriteLine("DATAFILE_OFFSET" & vbTab & "= 0")
            StrWri.WriteLine("DATAFORMAT" & vbTab & "= FLOAT")
            StrWri.WriteLine("BYTEORDER_BIG" & vbTab & "= FALSE")
            StrWri.WriteLine("POSITION_XMIN" & vbTab & "= " & OrgEas)
            StrWri.WriteLine("POSITION_YMIN" & vbTab & "= " & OrgNor)
            StrWri.WriteLine("CELLCOUNT_X" & vbTab & "= " & _NumCol)
            StrWri.WriteLine("CELLCOUNT_Y" & vbTab & "= " & _NumRow)
            StrWri.WriteLine("CELLSIZE" & vbTab & "= " & _CelWid)
            StrWri.WriteLine("Z_FACTOR" & vbTab & "= 1.000000")
            StrWri.WriteLine("NODATA_VALUE" & vbTab & "= " & _NulVal)
            StrWri.WriteLine("TOPTOBOTTOM" & vbTab & "= FALSE")
            StrWri.Close()
          End Using
          Using BinWri As New System.IO.BinaryWriter(System.IO.File.Open(FilNam, IO.FileMode.Create))
            For i As Integer = 0 To _NumRow - 1
              For j As Integer = 0 To _NumCol - 1
                BinWri.Write(CSng(_ElvDat(i, j)))
              Next
            Next
            BinWri.Close()
          End Using
          ExpRes = True
        Case ".TIF"  'GeoTIFF of 32-bit floats, scanline 0 to the north, tied at the upper left corner
          Using TifFmt As BitMiracle.LibTiff.Classic.Tiff = BitMiracle.LibTiff.Classic.Tiff.Open(FilNam, "w")
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEWIDTH, _NumCol)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGELENGTH, _NumRow)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.SAMPLESPERPIXEL, 1)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.BITSPERSAMPLE, 32)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.SAMPLEFORMAT, BitMiracle.LibTiff.Classic.SampleFormat.IEEEFP)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.PHOTOMETRIC, BitMiracle.LibTiff.Classic.Photometric.MINISBLACK)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.PLANARCONFIG, BitMiracle.LibTiff.Classic.PlanarConfig.CONTIG)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.COMPRESSION, BitMiracle.LibTiff.Classic.Compression.NONE)
            TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.ROWSPERSTRIP, 1)
            If GenStrings.IsValid(_CreNam) Then TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.SOFTWARE, _CreNam)
            If GenStrings.IsValid(_DesStr.Trim) Then TifFmt.SetField(BitMiracle.LibTiff.Classic.TiffTag.IMAGEDESCRIPTION, _DesStr.Trim)
            ' The GeoTIFF tags are not among the library's known tags, so they are declared first.
            Dim GeoTag() As BitMiracle.LibTiff.Classic.TiffFieldInfo = {
              New BitMiracle.LibTiff.Classic.TiffFieldInfo(CType(33550, BitMiracle.LibTiff.Classic.TiffTag), -1, -1, BitMiracle.LibTiff.Classic.TiffType.DOUBLE, BitMiracle.LibTiff.Classic.FieldBit.Custom, False, True, "ModelPixelScaleTag"),
              New BitMiracle.LibTiff.Classic.TiffFieldInfo(CType(33922, BitMiracle.LibTiff.Classic.TiffTag), -1, -1, BitMiracle.LibTiff.Classic.TiffType.DOUBLE, BitMiracle.LibTiff.Classic.FieldBit.Custom, False, True, "ModelTiepointTag")}
            TifFmt.MergeFieldInfo(GeoTag, GeoTag.Length)
            TifFmt.SetField(CType(33550, BitMiracle.LibTiff.Classic.TiffTag), 3, New Double() {_CelWid, _CelHgt, 0.0})
            TifFmt.SetField(CType(33922, BitMiracle.LibTiff.Classic.TiffTag), 6, New Double() {0.0, 0.0, 0.0, OrgEas, OrgNor + (_CelHgt * _NumRow), 0.0})
            Dim LinByt(_NumCol * 4 - 1) As Byte
            For i As Integer = _NumRow - 1 To 0 Step -1
              For j As Integer = 0 To _NumCol - 1
                BitConverter.GetBytes(CSng(_ElvDat(i, j))).CopyTo(LinByt, j * 4)
              Next
              TifFmt.WriteScanline(LinByt, _NumRow - 1 - i)
            Next
            TifFmt.Close()
          End Using
          ExpRes = True
      End Select
    Finally
      System.Threading.Thread.CurrentThread.CurrentCulture = OldCul
    End Try
    Return ExpRes
  End Function
  ''' <summary>
  ''' Lowest and highest elevation of the nodes that have one; both 0 when none has.
  ''' </summary>
  Private Sub ElevRange(ByRef ZedLo As Double, ByRef ZedHi As Double)
    ZedLo = Double.MaxValue : ZedHi = Double.MinValue
    For i As Integer = 0 To _NumRow - 1
      For j As Integer = 0 To _NumCol - 1
        If _ElvDat(i, j) <> _NulVal Then
          ZedLo = Math.Min(ZedLo, _ElvDat(i, j))
          ZedHi = Math.Max(ZedHi, _ElvDat(i, j))
        End If
      Next
    Next
    If ZedLo > ZedHi Then ZedLo = 0.0 : ZedHi = 0.0
  End Sub
  ''' <summary>
  ''' The row's elevations joined by SepStr, a node with none written as NulStr.
  ''' </summary>
  Private Function RowString(ByVal RowInd As Integer, ByVal SepStr As String, ByVal NulStr As String) As String
    Dim ValLst As New List(Of String)
    For j As Integer = 0 To _NumCol - 1
      ValLst.Add(IIf(_ElvDat(RowInd, j) = _NulVal, NulStr, _ElvDat(RowInd, j).ToString))
    Next
    Return String.Join(SepStr, ValLst)
  End Function
End Class
