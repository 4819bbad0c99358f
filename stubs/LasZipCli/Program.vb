' Replacement of the LAS zip command-line tool LasZipCli.exe (not the real tool), written from its callers
' (LidarWriter.SaveAs, LidarConverter.ProcessFile, SurLidarEdit's save), taking only the arguments they pass:
'   LasZipCli.exe -i <text file> -o <file.las> -iparse <letters>    the points of a text file to LAS
'   LasZipCli.exe -i <file.las> -compatible -o <file.las>           the points of a LAS file to another
' It writes uncompressed LAS 1.2 through the LASzip.Net replacement, which has no LAZ compressor or
' decompressor: a .laz input or output ends with exit code 1 and the reason on standard error.
Imports System.Globalization
Imports System.IO

Namespace LasZipCli

  Module Program

    ''' <summary>One point of the text file, in the fields the -iparse letters name.</summary>
    Private Class TxtPnt
      Public Crd As Double() = New Double(2) {}
      Public Int As UShort = 0
      Public Cla As Byte = 0
      Public Rgb As UShort() = New UShort(2) {}
    End Class

    Function Main(Args As String()) As Integer
      Dim SrcFil As String = Nothing
      Dim TarFil As String = Nothing
      Dim ParStr As String = "xyz"                          'the tool's parse string when none is given
      Dim ArgIdx As Integer = 0
      While ArgIdx < Args.Length
        Select Case Args(ArgIdx)
          Case "-i", "-o", "-iparse"
            If ArgIdx + 1 >= Args.Length Then Return Fail(Args(ArgIdx) & " needs a value")
            Select Case Args(ArgIdx)
              Case "-i" : SrcFil = Args(ArgIdx + 1)
              Case "-o" : TarFil = Args(ArgIdx + 1)
              Case "-iparse" : ParStr = Args(ArgIdx + 1)
            End Select
            ArgIdx += 1
          Case "-compatible"
            ' It changes only how LAS 1.4 point types 6 to 10 are compressed; the points of formats 0 to 3,
            ' the only ones the replacement reads, are copied as they are.
          Case Else
            Return Fail("unknown argument '" & Args(ArgIdx) & "'")
        End Select
        ArgIdx += 1
      End While
      If SrcFil Is Nothing OrElse TarFil Is Nothing Then Return Fail("usage: LasZipCli.exe -i <input> -o <output.las> [-iparse xyzicRGB] [-compatible]")
      Try
        Select Case Path.GetExtension(SrcFil).ToLowerInvariant
          Case ".las", ".laz"
            Return CopyLas(SrcFil, TarFil)
          Case Else
            Return TextToLas(SrcFil, TarFil, ParStr)
        End Select
      Catch Ex As Exception
        Return Fail(Ex.Message)
      End Try
    End Function

    Private Function Fail(ByVal ErrStr As String) As Integer
      Console.Error.WriteLine("LasZipCli: " & ErrStr)
      Return 1
    End Function

    ''' <summary>The reason the replacement gives for a failed call, and why compressed LAS fails.</summary>
    Private Function LasFail(ByVal LasObj As LASzip.Net.laszip) As Integer
      Dim ErrStr As String = LasObj.get_error()
      If ErrStr.Contains("compressed") Then
        ErrStr &= " (LAZ is LASzip's compressed LAS: this replacement of LasZipCli has no LASzip compressor or decompressor; use .las files)"
      End If
      Return Fail(ErrStr)
    End Function

    ''' <summary>
    ''' Reads the text file, one point a line, the comma-separated columns in the order of the parse
    ''' letters: x, y, z the coordinates, i intensity, c classification, R, G, B the colour. Writes the
    ''' points to a LAS file of point format 0, or 2 when the letters hold a colour.
    ''' </summary>
    Private Function TextToLas(ByVal SrcFil As String, ByVal TarFil As String, ByVal ParStr As String) As Integer
      For Each ParChr As Char In ParStr
        If "xyzicRGB".IndexOf(ParChr) < 0 Then Return Fail("-iparse letter '" & ParChr & "' is not one this replacement reads (x, y, z, i, c, R, G, B)")
      Next
      Dim PntLst As New List(Of TxtPnt)
      Dim DecCnt As Integer() = New Integer(2) {}           'most decimals of x, y, z
      Dim LinNum As Integer = 0
      For Each LinStr As String In File.ReadLines(SrcFil)
        LinNum += 1
        If LinStr.Trim.Length = 0 Then Continue For
        Dim FldArr As String() = LinStr.Split(","c)
        If FldArr.Length < ParStr.Length Then Return Fail("line " & LinNum & " of '" & SrcFil & "' has " & FldArr.Length & " fields, the parse string '" & ParStr & "' names " & ParStr.Length)
        Dim NewPnt As New TxtPnt
        For Idx As Integer = 0 To ParStr.Length - 1
          Dim FldStr As String = FldArr(Idx).Trim
          Dim CrdIdx As Integer = "xyz".IndexOf(ParStr(Idx))
          If CrdIdx >= 0 Then
            ' The decimals written give the scale: a Decimal keeps the number's own decimals.
            Dim DecVal As Decimal = Decimal.Parse(FldStr, NumberStyles.Float, CultureInfo.InvariantCulture)
            DecCnt(CrdIdx) = Math.Max(DecCnt(CrdIdx), (Decimal.GetBits(DecVal)(3) >> 16) And &HFF)
            NewPnt.Crd(CrdIdx) = Double.Parse(FldStr, NumberStyles.Float, CultureInfo.InvariantCulture)
          Else
            Dim FldVal As Double = Double.Parse(FldStr, NumberStyles.Float, CultureInfo.InvariantCulture)
            Select Case ParStr(Idx)
              Case "i"c : NewPnt.Int = CUShort(FldVal)
              Case "c"c : NewPnt.Cla = CByte(FldVal)
              Case Else : NewPnt.Rgb("RGB".IndexOf(ParStr(Idx))) = CUShort(FldVal)
            End Select
          End If
        Next
        PntLst.Add(NewPnt)
      Next
      '
      Dim LasObj As New LASzip.Net.laszip
      With LasObj.header
        .point_data_format = CByte(If(ParStr.IndexOfAny("RGB".ToCharArray) >= 0, 2, 0))
        .number_of_point_records = CUInt(PntLst.Count)
        If PntLst.Count > 0 Then
          Dim MinArr As Double() = New Double(2) {}
          Dim MaxArr As Double() = New Double(2) {}
          Dim SclArr As Double() = New Double(2) {}
          Dim OfsArr As Double() = New Double(2) {}
          For Axs As Integer = 0 To 2
            Dim AxsIdx As Integer = Axs
            MinArr(Axs) = PntLst.Min(Function(P) P.Crd(AxsIdx))
            MaxArr(Axs) = PntLst.Max(Function(P) P.Crd(AxsIdx))
            ' Offset: the whole number below the least value; scale: the finest the decimals ask for
            ' that still fits the stored 32-bit integers.
            OfsArr(Axs) = Math.Floor(MinArr(Axs))
            Dim DecNum As Integer = DecCnt(Axs)
            While DecNum > 0 AndAlso (MaxArr(Axs) - OfsArr(Axs)) * Math.Pow(10, DecNum) > Integer.MaxValue
              DecNum -= 1
            End While
            SclArr(Axs) = Math.Pow(10, -DecNum)
          Next
          .x_scale_factor = SclArr(0) : .y_scale_factor = SclArr(1) : .z_scale_factor = SclArr(2)
          .x_offset = OfsArr(0) : .y_offset = OfsArr(1) : .z_offset = OfsArr(2)
          .min_x = MinArr(0) : .min_y = MinArr(1) : .min_z = MinArr(2)
          .max_x = MaxArr(0) : .max_y = MaxArr(1) : .max_z = MaxArr(2)
        End If
      End With
      If LasObj.open_writer(TarFil, Path.GetExtension(TarFil).ToLowerInvariant = ".laz") <> 0 Then Return LasFail(LasObj)
      For Each TxtRec As TxtPnt In PntLst
        If LasObj.set_coordinates(TxtRec.Crd) <> 0 Then
          LasObj.close_writer()
          File.Delete(TarFil)
          Return LasFail(LasObj)
        End If
        LasObj.point.intensity = TxtRec.Int
        LasObj.point.classification = TxtRec.Cla
        Array.Copy(TxtRec.Rgb, LasObj.point.rgb, 3)
        LasObj.write_point()
      Next
      LasObj.close_writer()
      Return 0
    End Function

    ''' <summary>
    ''' Copies the points of a LAS file to another with the source's point format, scale, offset and
    ''' extents. Extra bytes after a record's standard fields are not carried over.
    ''' </summary>
    Private Function CopyLas(ByVal SrcFil As String, ByVal TarFil As String) As Integer
      Dim RdrObj As New LASzip.Net.laszip
      Dim WrtObj As New LASzip.Net.laszip
      If RdrObj.open_reader(SrcFil, False) <> 0 Then Return LasFail(RdrObj)
      WrtObj.header = RdrObj.header
      WrtObj.header.point_data_record_length = 0            'open_writer sets the format's own length
      ' The writer writes the point object the reader fills.
      WrtObj.point = RdrObj.point
      If WrtObj.open_writer(TarFil, Path.GetExtension(TarFil).ToLowerInvariant = ".laz") <> 0 Then
        RdrObj.close_reader()
        Return LasFail(WrtObj)
      End If
      While RdrObj.read_point() = 0
        WrtObj.write_point()
      End While
      RdrObj.close_reader()
      WrtObj.close_writer()
      Return 0
    End Function

  End Module

End Namespace
