''' <summary>
''' Gathers points into a comma-separated text file in the temp folder, opened by the constructor,
''' then packs it into the target file with an external command-line tool. Callers set the current
''' point through the Set methods, whose values carry over between points, and call AddPoint once
''' per point. HasColor and HasIntensity must be fixed before the first AddPoint, since they pick
''' the columns written and SaveAs builds the matching parse string from them: both set gives
''' x,y,z,intensity,class,R,G,B and "xyzicRGB". SaveAs closes the stream, deletes any existing
''' target, runs the tool, removes both temporaries and returns whether the target exists.
''' </summary>
Public Class LidarWriter
  Implements IDisposable
  '
  Private Disposed As Boolean = False
  '
  Private _TmpFil As String = ""                            'Temp File
  '
  Private _HasCol As Boolean = False                        'Has Color
  Private _HasInt As Boolean = False                        'Has Intensity
  Private _TarStr As System.IO.StreamWriter = Nothing       'Target Stream
  '
  Private _PntCnt As UInteger = 0                           'Point Count
  Private _PntNor As Double = 0.0                           'PntNor
  Private _PntEas As Double = 0.0                           'PntEas
  Private _PntElv As Double = 0.0                           'PntElv
  Private _PntCla As Integer = 0                            'PntCla
  Private _PntInt As Int16 = 0                              'PntInt
  Private _PntCol As System.Drawing.Color                   'PntCol
  '
  Private _CmdEch As Boolean = True                         'Command Echo
  Private _BegTim As Date = Nothing                         'Begin Time
  '
  Public Sub Abort()
    _TarStr.Close()
    _TarStr.Dispose()
    System.IO.File.Delete(_TmpFil)
  End Sub
  '
  Public Sub New()
    _BegTim = Now
    _TmpFil = System.IO.Path.GetTempPath & "tempfile.txt"
    _TarStr = New System.IO.StreamWriter(_TmpFil, False, System.Text.Encoding.Default)
  End Sub
  '
  Public Sub AddPoint()
    If Not _HasInt AndAlso Not _HasCol Then
      _TarStr.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}", _PntEas, _PntNor, _PntElv, _PntCla))
    ElseIf Not _HasInt AndAlso _HasCol Then
      _TarStr.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3},{4},{5},{6}", _PntEas, _PntNor, _PntElv, _PntCla, _PntCol.R, _PntCol.G, _PntCol.B))
    ElseIf _HasInt AndAlso _HasCol Then
      _TarStr.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3},{4},{5},{6},{7}", _PntEas, _PntNor, _PntElv, _PntInt, _PntCla, _PntCol.R, _PntCol.G, _PntCol.B))
    ElseIf _HasInt AndAlso Not _HasCol Then
      _TarStr.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3},{4}", _PntEas, _PntNor, _PntElv, _PntInt, _PntCla))
    End If
    _PntCnt += 1
  End Sub
  '
  Public Property CommandEcho() As Boolean
    Get
      Return _CmdEch
    End Get
    Set(ByVal value As Boolean)
      _CmdEch = value
    End Set
  End Property
  '
  Public Property HasColor() As Boolean
    Get
      Return _HasCol
    End Get
    Set(ByVal value As Boolean)
      _HasCol = value
    End Set
  End Property
  '
  Public Property HasIntensity() As Boolean
    Get
      Return _HasInt
    End Get
    Set(ByVal value As Boolean)
      _HasInt = value
    End Set
  End Property
  '
  Public ReadOnly Property PointCount() As UInteger
    Get
      Return _PntCnt
    End Get
  End Property
  '
  Public Sub SetClass(ByVal PntCla As Integer)
    _PntCla = PntCla
  End Sub
  '
  Public Sub SetColor(ByVal PntCol As System.Drawing.Color)
    _PntCol = PntCol
  End Sub
  '
  Public Sub SetColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
    _PntCol = System.Drawing.Color.FromArgb(255, R, G, B)
  End Sub
  '
  Public Sub SetElevation(ByVal SetElv As Double)
    _PntElv = SetElv
  End Sub
  '
  Public Sub SetIntensity(ByVal PntInt As Int16)
    _PntInt = PntInt
  End Sub
  '
  Public Sub SetPoint(ByVal PntEas As Double, ByVal PntNor As Double, ByVal PntElv As Double)
    _PntNor = PntNor
    _PntEas = PntEas
    _PntElv = PntElv
  End Sub
  '
  Public Function SaveAs(ByVal LazFil As String) As Boolean
    Dim NewTim As Date
    Dim StrFmt As String
    Dim CliExe As String                                    'Target Executable
    '
    _TarStr.Close()
    _TarStr.Dispose()
    If _CmdEch = True Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Storing Lidar Points ... " & Now.Subtract(_BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
      Call DotNetSupp.GenSystem.DoEvents()
    End If
    Call System.IO.File.Delete(LazFil)
    '
    NewTim = Now
    '=================================================================================================================
    StrFmt = IIf(_HasInt, "xyzic", "xyzc")
    If _HasCol = True Then StrFmt &= "RGB"
    If _CmdEch = True Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Packing LAZ File ... ", False)
      Call DotNetSupp.GenSystem.DoEvents()
    End If
    '
    CliExe = System.IO.Path.GetTempPath & "LasZipCli.exe"
    Call DotNetSupp.GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", IO.Path.GetFileName(CliExe), IO.Path.GetTempPath)
    '
    Using LazPrc As New System.Diagnostics.Process
      With LazPrc
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "-i " & DotNetSupp.GenStrings.InQuotes(_TmpFil, """") & " -o " & DotNetSupp.GenStrings.InQuotes(LazFil, """") & " -iparse " & StrFmt
        .StartInfo.FileName = CliExe
        Call .Start()
        Call .StandardOutput.ReadToEnd()
        Call .WaitForExit()
      End With
    End Using
    If _CmdEch = True Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Packing LAZ File ... " & Now.Subtract(NewTim).TotalSeconds.ToString("0.0000 Seconds"), True)
      Call DotNetSupp.GenSystem.DoEvents()
    End If
    Call System.IO.File.Delete(_TmpFil)
    Call System.IO.File.Delete(CliExe)
    Return System.IO.File.Exists(LazFil)
  End Function
  '
#Region " IDisposable Support "
  '
  Protected Overridable Sub Dispose(ByVal Disposing As Boolean)
    If Not Me.Disposed Then
      If Disposing AndAlso _TarStr IsNot Nothing AndAlso _TarStr.BaseStream IsNot Nothing Then
        _TarStr.Dispose()
        System.IO.File.Delete(_TmpFil)
      End If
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
