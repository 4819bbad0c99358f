Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class CloudFile
  Implements IDisposable
#Region "Private Fields"
  Private _DatLst As New List(Of CloudSupport.CloudPoint)
  Private _HdrCnt As UInteger = 0
  Private _ValFil As Boolean = False
  Private _PrjCod As String = ""
  Private _HasCls As Boolean = False
  Private _HasInt As Boolean = False
  Private _HasCol As Boolean = False
  ''' <summary>
  ''' Until Limits is set, this box spans every double and _LimAct stays False, so HeaderPass and
  ''' UpdateExtents ignore it.
  ''' </summary>
  Private _LimExt As New Extents3d(New Point3d(Double.MinValue, Double.MinValue, Double.MinValue), New Point3d(Double.MaxValue, Double.MaxValue, Double.MaxValue))
  Private _LimAct As Boolean = False
  ''' <summary>
  ''' Minimums start at Double.MaxValue and maximums at Double.MinValue so the first point sets
  ''' both. With no points and no header they stay inverted.
  ''' </summary>
  Private _MinEas As Double = Double.MaxValue
  Private _MinNor As Double = Double.MaxValue
  Private _MinElv As Double = Double.MaxValue
  Private _MaxEas As Double = Double.MinValue
  Private _MaxNor As Double = Double.MinValue
  Private _MaxElv As Double = Double.MinValue
  Private _ClsArr(0 To 255) As Byte
  Private _ClsLim As New List(Of Byte)
  Private _CurCol As Drawing.Color = Drawing.Color.Empty
  Private _Disposed As Boolean = False
#End Region ' Private Fields
#Region "Methods"
  Sub New()
    'Populate a Class Limit Array with allowable Class Values
    _ClsLim = New List(Of Byte)
    ' The Byte counter stops at 254 because ending at 255 would overflow the Byte on its last
    ' increment. Class 255 is therefore not in the default limits, so LAS and LAZ imports drop
    ' points whose stored class is 255.
    For clsInd As Byte = 0 To 254
      _ClsLim.Add(clsInd)
    Next
  End Sub
  ''' <summary>
  ''' With Limits set, a point outside them is still stored but does not widen the extents.
  ''' </summary>
  Public Overloads Sub Add(ByVal AddRec As CloudSupport.CloudPoint)
    UpdateExtents(AddRec)
    _DatLst.Add(AddRec)
  End Sub
  Public Overloads Sub AddList(ByVal AddLst As List(Of CloudSupport.CloudPoint))
    _DatLst.AddRange(AddLst.ToArray)
    For Each datRec As CloudSupport.CloudPoint In AddLst
      UpdateExtents(datRec)
    Next
  End Sub
  ''' <summary>
  ''' Each point becomes an active class 0 record in the current Color; Color.Empty gives 0, 0, 0.
  ''' </summary>
  Public Overloads Sub AddList(ByVal PntLst As List(Of Point3d))
    For Each pntRec As Point3d In PntLst
      Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
      datRec.S = 1 'Active
      datRec.C = 0 'Classification
      datRec.X = pntRec.X 'Easting
      datRec.Y = pntRec.Y 'Northing
      datRec.Z = pntRec.Z 'Elevation
      datRec.R = _CurCol.R
      datRec.G = _CurCol.G
      datRec.B = _CurCol.B
      UpdateExtents(datRec)
      _DatLst.Add(datRec)
    Next
  End Sub
  ''' <summary>
  ''' Unlike Add and AddList, extents are left unchanged, so Extents and the exported header bounds
  ''' exclude points added here.
  ''' </summary>
  Public Overloads Sub AddPoint(ByVal PntRec As Point3d)
    Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
    datRec.S = 1 'Active
    datRec.C = 0 'Classification
    datRec.X = PntRec.X 'Easting
    datRec.Y = PntRec.Y 'Northing
    datRec.Z = PntRec.Z 'Elevation
    datRec.R = _CurCol.R
    datRec.G = _CurCol.G
    datRec.B = _CurCol.B
    _DatLst.Add(datRec)
  End Sub
  ''' <summary>
  ''' Builds the same record as AddPoint(Point3d), and extents are likewise left unchanged.
  ''' </summary>
  Public Overloads Sub AddPoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
    Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
    datRec.S = 1 'Active
    datRec.C = 0 'Classification
    datRec.X = X 'Easting
    datRec.Y = Y 'Northing
    datRec.Z = Z 'Elevation
    datRec.R = _CurCol.R
    datRec.G = _CurCol.G
    datRec.B = _CurCol.B
    _DatLst.Add(datRec)
  End Sub
  ''' <summary>
  ''' Only active points are tested; marked points stay in the list until Compact.
  ''' </summary>
  Public Sub ApplyAboveBelow(ByVal MinElv As Double, ByVal MaxElv As Double)
    'Check each point and mark points out of Elevation range as Destroy
    For datInd As Integer = 0 To _DatLst.Count - 1
      ' The record is written back by index, so the change holds whether CloudPoint is a structure
      ' or a class.
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then
        If GenDouble.Between(datRec.Z, MinElv, MaxElv) = False Then
          datRec.S = 0
          _DatLst(datInd) = datRec
        End If
      End If
    Next
  End Sub
  ''' <summary>
  ''' Polygon extents are computed once here and handed to every PntInPoly call instead of being
  ''' rebuilt per point.
  ''' </summary>
  Public Sub ApplyBoundary(ByVal PntLst As List(Of Point3d))
    'Check each point and mark points outside Polygon boundary as Destroy
    Dim polExt As Extents3d = SupExtPoint3d.Extents(PntLst)
    For datInd As Integer = 0 To _DatLst.Count - 1
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then
        If SupExtMath.PntInPoly(New Point3d(datRec.X, datRec.Y, datRec.Z), polExt, PntLst, False) = False Then
          datRec.S = 0
          _DatLst(datInd) = datRec
        End If
      End If
    Next
  End Sub
  ''' <summary>
  ''' Classes listed in ClsLst are removed, not kept; an empty list changes nothing.
  ''' </summary>
  Public Sub ApplyClasses(ByVal ClsLst As List(Of Integer))
    For datInd As Integer = 0 To _DatLst.Count - 1
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then 'Only process Active points
        If ClsLst.Contains(datRec.C) Then
          datRec.S = 0 'Mark as Destroyed
          _DatLst(datInd) = datRec
        End If
      End If
    Next
  End Sub
  ''' <summary>
  ''' Active points whose class has no entry keep their colour. HasColor becomes True even when no
  ''' entry matched, so later exports write RGB.
  ''' </summary>
  Public Sub ApplyColorByClass(ByVal ClsDic As Dictionary(Of Integer, System.Drawing.Color))
    'Assign colors based on point classification
    Dim clsCol As System.Drawing.Color = System.Drawing.Color.Empty 'Default class color
    For datInd As Integer = 0 To _DatLst.Count - 1
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then 'Only process Active points
        If ClsDic.ContainsKey(datRec.C) Then 'If Class has entry in Dictionary
          clsCol = ClsDic.Item(datRec.C) 'Retrieve color for Class
          datRec.R = clsCol.R
          datRec.G = clsCol.G
          datRec.B = clsCol.B
          _DatLst(datInd) = datRec
        End If
      End If
    Next
    _HasCol = True
  End Sub
  ''' <summary>
  ''' Multiply and Divide scale the height above BasElv: Z 110, BasElv 100 and Multiply by 2 give
  ''' 100 + 10 x 2 = 120. Add and Subtract cancel BasElv, giving Z plus or minus FacVal. Invert
  ''' ignores both arguments, and an unlisted mode leaves Z as it was.
  ''' </summary>
  Public Sub ApplyFactor(ByVal BasElv As Double, ByVal FacOpt As CloudSupport.FactorMode, ByVal FacVal As Double)
    Dim newElv As Double = 0.0 'New Elevation Value
    For datInd As Integer = 0 To Me._DatLst.Count - 1
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then 'Only process Active points
        newElv = datRec.Z 'Assign Starting Elevation
        Select Case FacOpt
          Case CloudSupport.FactorMode.Add
            newElv = BasElv + (newElv - BasElv + FacVal)
          Case CloudSupport.FactorMode.Subtract
            newElv = BasElv + (newElv - BasElv - FacVal)
          Case CloudSupport.FactorMode.Multiply
            newElv = BasElv + (newElv - BasElv) * FacVal
          Case CloudSupport.FactorMode.Divide
            ' With FacVal 0 the double division gives plus or minus Infinity, or NaN where Z
            ' equals BasElv; no exception is raised.
            newElv = BasElv + (newElv - BasElv) / FacVal
          Case CloudSupport.FactorMode.Invert
            newElv = GenDouble.Inverted(newElv)
        End Select
        datRec.Z = newElv 'Assign New Elevation
        Me._DatLst(datInd) = datRec
      End If
    Next
  End Sub
  ''' <summary>
  ''' Every active point is compared with every other active point, so time grows with the square of
  ''' the count. Marks are made while looping, so a point destroyed earlier is skipped by later
  ''' comparisons and the result depends on point order.
  ''' </summary>
  Public Sub ApplyRelative(ByVal HorTol As Double, ByVal VerTol As Double, ByVal RetInt As Integer)
    'Compare points and mark higher or lower points (in range) as Destroy
    Dim prgVal As Integer, prgLst As Integer 'Progress Value
    Dim xdtVal As Double 'Horizontal X Offset
    Dim vdtVal As Double 'Vertical Offset
    Dim datRec As CloudSupport.CloudPoint = Nothing
    Dim lstInd As Integer = _DatLst.Count - 1
    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", 100)
    For datInd As Integer = 0 To lstInd
      If Me._DatLst(datInd).S = 1 Then 'Only process active points
        For tstInd As Integer = 0 To lstInd
          If Me._DatLst(tstInd).S = 1 Then 'Only compare to curent active points
            If datInd.Equals(tstInd) = False Then
              vdtVal = Me._DatLst(datInd).Z - Me._DatLst(tstInd).Z 'Vertical Offset
              ' The cheap vertical test runs first; the horizontal distance is only computed for
              ' pairs within VerTol.
              If Math.Abs(vdtVal) <= VerTol Then
                xdtVal = Me._DatLst(datInd).X - Me._DatLst(tstInd).X 'Horizontal X Offset
                Dim ydtVal As Double = Me._DatLst(datInd).Y - Me._DatLst(tstInd).Y 'Horizontal Y Offset
                If (Math.Sqrt((ydtVal * ydtVal) + (xdtVal * xdtVal)) <= HorTol) Then
                  ' RetInt -1 keeps the lower point by destroying the current one when it is
                  ' higher. RetInt 1 keeps the higher point by destroying the lower test point.
                  ' Any other value marks nothing. With RetInt -1, points at Z 10.0 and 10.1
                  ' within tolerance leave only the 10.0 point active.
                  If RetInt = -1 And vdtVal > 0 Then 'Retain point is Lower and current is Higher
                    datRec = Me._DatLst(datInd) 'Retrieve higher point
                    datRec.S = 0 'Mark point as destroy
                    Me._DatLst(datInd) = datRec 'Save point
                  ElseIf RetInt = 1 And vdtVal < 0 Then 'Retain point is Higher and current is Lower
                    datRec = Me._DatLst(tstInd) 'Retrieve lower point
                    datRec.S = 0 'Mark point as destroy
                    Me._DatLst(tstInd) = datRec 'Save point
                  End If
                End If
              End If
            End If
          End If
        Next
        ' Percent done as an integer: lstInd 1000 and datInd 10 give 1. Math.Max avoids dividing
        ' by zero when there is one point. The bar is bumped only when the percent changes, about
        ' 100 times in line with ProgressInit, and inactive outer points do not advance it.
        prgVal = CInt((datInd / Math.Max(lstInd, 1)) * 100)
        If prgVal <> prgLst Then
          SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
          prgLst = prgVal
          ' Lets the host process pending window messages during the long comparison.
          GenSystem.DoEvents()
        End If
      End If
    Next
    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
  End Sub
  ''' <summary>
  ''' Int floors toward negative infinity, so for a positive IntVal the remainder lies between 0 and
  ''' IntVal. With IntVal 0.5, Z 10.62 gives 10.62 - 21 x 0.5 = 0.12, which is destroyed when TolVal
  ''' is 0.1. Z -10.62 gives -10.62 - (-22 x 0.5) = 0.38.
  ''' </summary>
  Public Sub ApplyThrowOut(ByVal IntVal As Double, ByVal TolVal As Double)
    'Check each point and mark points out of Throw Out tolerance as Destroy
    For datInd As Integer = 0 To _DatLst.Count - 1
      Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
      If datRec.S = 1 Then
        If Math.Abs(datRec.Z - Int(datRec.Z / IntVal) * IntVal) > TolVal Then
          datRec.S = 0
          _DatLst(datInd) = datRec
        End If
      End If
    Next
  End Sub
  ''' <summary>
  ''' Extents keep the values they had before removal.
  ''' </summary>
  Public Sub Compact()
    'Removes Destroyed points to reduce memory foot-print
    'Necessary for processing large point files to reduce memory footprint
    If _DatLst.Count > 0 Then
      Dim delLst As New List(Of UInteger)
      For delInd As UInteger = 0 To _DatLst.Count - 1
        If _DatLst(delInd).S = 0 Then
          delLst.Add(delInd)
        End If
      Next
      If delLst.Count > 0 Then
        ' Indices were collected in ascending order, so removing from the end first keeps the
        ' remaining indices valid.
        delLst.Reverse() 'Remove from end of List
        For Each remInd As UInteger In delLst
          _DatLst.RemoveAt(remInd)
        Next
      End If
    End If
  End Sub
  ''' <summary>
  ''' Points are appended to any already held; nothing is cleared first. The extension alone picks
  ''' the reader, ignoring case. An unknown extension does nothing and leaves IsValid unchanged.
  ''' IsValid is set for any known extension, whether or not the signature matched or any points
  ''' were read.
  ''' </summary>
  Public Sub Import(ByVal FilNam As String, Optional ByVal HdrOnl As Boolean = False)
    Select Case IO.Path.GetExtension(FilNam).ToUpper
      Case ".CL3"
        Dim facDgt As Double = 1.0
        Using binRdr As New IO.BinaryReader(IO.File.OpenRead(FilNam), System.Text.Encoding.ASCII)
          Dim sigStr As String = New String(binRdr.ReadChars(3))
          ' The signature is the start of the 32-character name field, so the reader seeks back
          ' and reads that field whole.
          If sigStr = "CL3" Then
            binRdr.BaseStream.Seek(0, IO.SeekOrigin.Begin) 'Move to start of file
            Dim datNam As String = New String(binRdr.ReadChars(32))
            Dim projCod As String = New String(binRdr.ReadChars(12))
            Dim versNum As String = New String(binRdr.ReadChars(4))
            Dim spfNum As String = New String(binRdr.ReadChars(4))
            ' If either version field has anything other than '.' as its second character, the
            ' file yields no points and no message.
            If versNum.Substring(1, 1) = "." And spfNum.Substring(1, 1) = "." Then
              Dim spfDat As String = New String(binRdr.ReadChars(12))
              Dim spfTim As String = New String(binRdr.ReadChars(8))
              Dim spfAna As String = New String(binRdr.ReadChars(6))
              Dim spfEas As Single = binRdr.ReadSingle
              Dim spfNor As Single = binRdr.ReadSingle
              Dim spfElv As Single = binRdr.ReadSingle
              Dim spfRot As Single = binRdr.ReadSingle
              Dim spfMaj As Single = binRdr.ReadSingle
              Dim spfMin As Single = binRdr.ReadSingle
              Dim reqSca As Single = binRdr.ReadSingle
              Dim reqShf As Single = binRdr.ReadSingle
              ' A value of 1 means every record ends in three RGB bytes; any other value means no
              ' colour bytes.
              Dim isClrd As Byte = binRdr.ReadByte
              Dim descLen As Integer = binRdr.ReadUInt32
              Dim ptCnt As Integer = binRdr.ReadUInt32
              Dim cnvUni As Byte = binRdr.ReadByte
              If HdrOnl = False Then
                For datInd As Integer = 1 To ptCnt
                  Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
                  datRec.S = 1 'Active
                  datRec.C = 0 'Classification
                  datRec.X = GenDouble.MultiplyBy(binRdr.ReadDouble, facDgt) 'Easting
                  datRec.Y = GenDouble.MultiplyBy(binRdr.ReadDouble, facDgt) 'Northing
                  datRec.Z = GenDouble.MultiplyBy(binRdr.ReadDouble, facDgt) 'Elevation
                  ' Intensity is stored as a Single and kept x100 as a Short, so 0.75 becomes 75.
                  ' Values beyond the Short range make CShort throw.
                  datRec.I = CShort(binRdr.ReadSingle * 100.0!) 'Intensity
                  If isClrd = 1 Then
                    datRec.R = binRdr.ReadByte 'Red
                    datRec.G = binRdr.ReadByte 'Green
                    datRec.B = binRdr.ReadByte 'Blue
                  End If
                  UpdateExtents(datRec)
                  _DatLst.Add(datRec)
                Next
              Else
                _HdrCnt = ptCnt
              End If
            End If
          Else
            MsgBox("Invalid File Format! ", MsgBoxStyle.Information)
          End If
          binRdr.Close()
        End Using
        _ValFil = True
      Case ".CSV"
        'X, Y, Z
        'Read each Line to build point records
        Using endRdr As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
          While endRdr.Peek >= 0
            Dim lneImp As String = GenStrings.StripDouble(endRdr.ReadLine)
            ' Spaces become commas, so space-, comma- or mixed-separated lines split the same way.
            ' Every line needs at least three fields or Item throws.
            lneImp = lneImp.Replace(" ", ",")
            Dim impLst As New List(Of String)(lneImp.Split(CChar(",")))
            ' The header line the CSV writer puts first (X,Y,Z) holds no point.
            If Not IsNumeric(impLst.Item(0)) Then Continue While
            Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
            datRec.S = 1 'Active
            datRec.C = 0 'Classification
            datRec.X = GenStrings.ToDouble(impLst.Item(0)) 'Easting
            datRec.Y = GenStrings.ToDouble(impLst.Item(1)) 'Northing
            datRec.Z = GenStrings.ToDouble(impLst.Item(2)) 'Elevation
            UpdateExtents(datRec)
            _DatLst.Add(datRec)
          End While
          endRdr.Close()
        End Using
        _ValFil = True
      Case ".E57"
        ' The unpacker is extracted from SupportExec.bin in the add-in folder into the temp folder
        ' and deleted after use.
        Dim impExe As String = IO.Path.GetTempPath & "E57Unpack.exe"
        GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", IO.Path.GetFileName(impExe), IO.Path.GetTempPath)
        Dim E57Pth As String = IO.Path.GetTempPath
        ' A fresh GUID-named folder keeps this run's output apart from other temp files; it is
        ' deleted with its contents below.
        Dim E57Dir As String = IO.Path.Combine(E57Pth, Guid.NewGuid.ToString)
        IO.Directory.CreateDirectory(E57Dir)
        'Run Utility to Unpack the E57 File
        Dim tikVal As Date = Now
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unpacking E57 File ... ", False)
        GenSystem.DoEvents()
        Using sysPrc As New Process
          With sysPrc
            .StartInfo.UseShellExecute = False
            .StartInfo.RedirectStandardOutput = True
            .StartInfo.CreateNoWindow = True
            .StartInfo.Arguments = GenStrings.InQuotes(FilNam, """") & " --dst " & GenStrings.InQuotes(E57Dir, """")
            .StartInfo.FileName = impExe
            .Start()
            .StandardOutput.ReadToEnd()
            ' The import waits here until the unpacker exits.
            .WaitForExit()
          End With
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Unpacking E57 File ... " & (Now.Subtract(tikVal).TotalSeconds).ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
        'Import Point Data
        Dim tstFil() As String = IO.Directory.GetFiles(E57Dir, "*.csv")
        ' Exactly one CSV is expected; none or several leave the cloud without new points. Rows
        ' with six fields carry RGB, others only XYZ.
        If tstFil.Length = 1 Then
          Using rdrCsv As New IO.StreamReader(tstFil(0), System.Text.Encoding.Default)
            While rdrCsv.Peek >= 0
              Dim lneImp As String = rdrCsv.ReadLine.Trim
              Dim impLst As New List(Of String)(lneImp.Split(CChar(",")))
              Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
              datRec.S = 1 'Active
              datRec.C = 0 'Classification
              datRec.X = GenStrings.ToDouble(impLst.Item(0)) 'Easting
              datRec.Y = GenStrings.ToDouble(impLst.Item(1)) 'Northing
              datRec.Z = GenStrings.ToDouble(impLst.Item(2)) 'Elevation
              If impLst.Count = 6 Then
                datRec.R = GenStrings.ToByte(impLst.Item(3)) 'Red
                datRec.G = GenStrings.ToByte(impLst.Item(4)) 'Green
                datRec.B = GenStrings.ToByte(impLst.Item(5)) 'Blue
              End If
              UpdateExtents(datRec)
              _DatLst.Add(datRec)
            End While
            rdrCsv.Close()
          End Using
        End If
        System.IO.Directory.Delete(E57Dir, True)
        System.IO.File.Delete(impExe)
        _ValFil = True
      Case ".LAS"
        Dim clsVal As Byte = 0
        Dim itmCnt As UInt64, recLen As Short = 0, recTyp As Byte = 0
        Dim facEas As Double, facNor As Double, facElv As Double
        Dim orgEas As Double, orgNor As Double, orgElv As Double
        Dim ptrEas As Double, ptrNor As Double, ptrElv As Double
        Using binRdr As New IO.BinaryReader(IO.File.OpenRead(FilNam), System.Text.Encoding.ASCII)
          binRdr.BaseStream.Seek(0, IO.SeekOrigin.Begin) 'Move to start of file
          If New String(binRdr.ReadChars(4)) = "LASF" Then 'Verify file type by reading SIGNATURE field
            Dim resFld As String = New String(binRdr.ReadChars(20)) 'Read SYSTEM_ID field
            Dim verMaj As Byte = binRdr.ReadByte 'Version Major
            Dim verMin As Byte = binRdr.ReadByte 'Version Minor
            ' Skips the 70 bytes of system ID, generating software, creation day and year, and
            ' header size.
            resFld = New String(binRdr.ReadChars(70))
            Dim ptrDat As UInt64 = binRdr.ReadInt32 'Offset to Point Data
            'Identify header fields for first format
            resFld = New String(binRdr.ReadChars(4))
            recTyp = binRdr.ReadByte 'Point Record Type
            recLen = binRdr.ReadInt16 'Point Record Length
            itmCnt = binRdr.ReadInt32 'Number of Points Records
            ' Legacy point counts by return, 5 x 4 bytes.
            resFld = New String(binRdr.ReadChars(20)) 'Skip past selected header fields
            facEas = binRdr.ReadDouble 'Easting Scale Factor
            facNor = binRdr.ReadDouble 'Northing Scale Factor
            facElv = binRdr.ReadDouble 'Elevation Scale Factor
            orgEas = binRdr.ReadDouble 'Offset Easting
            orgNor = binRdr.ReadDouble 'Offset Northing
            orgElv = binRdr.ReadDouble 'Offset Elevation
            ' These header bounds replace any tracked extents and are what HeaderPass tests. LAS
            ' points never pass through UpdateExtents.
            _MaxEas = binRdr.ReadDouble 'Maximum Easting
            _MinEas = binRdr.ReadDouble 'Minimum Easting
            _MaxNor = binRdr.ReadDouble 'Maximum Northing
            _MinNor = binRdr.ReadDouble 'Minimum Northing
            _MaxElv = binRdr.ReadDouble 'Maximum Elevation
            _MinElv = binRdr.ReadDouble 'Minimum Elevation
            'Read Extended Header
            If verMaj = 1 And verMin = 4 Then
              Dim resELH As String = New String(binRdr.ReadChars(20))
              ' LAS 1.4 skips the waveform and extended-record pointers and takes the 64-bit point
              ' count in place of the legacy 32-bit one.
              itmCnt = binRdr.ReadUInt64 'Number of Point Records Extended
            End If
            If HdrOnl = False Then 'Import Point Records
              ' When Limits is set and the header box misses it, no points are read.
              If HeaderPass() Then
                binRdr.BaseStream.Seek(ptrDat, IO.SeekOrigin.Begin) 'Move to start of Point Data
                For datInd As Integer = 1 To itmCnt
                  Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
                  datRec.S = 1 'Active
                  ' Raw integers are scaled and then offset: raw 123456, scale 0.01 and offset
                  ' 500000 give 501234.56.
                  ptrEas = (binRdr.ReadInt32 * facEas) + orgEas 'Read Easting
                  ptrNor = (binRdr.ReadInt32 * facNor) + orgNor 'Read Northing
                  ptrElv = (binRdr.ReadInt32 * facElv) + orgElv 'Read Elevation
                  datRec.X = ptrEas 'Easting
                  datRec.Y = ptrNor 'Northing
                  datRec.Z = ptrElv 'Elevation
                  ' Each branch consumes exactly recLen bytes so the next record starts aligned.
                  ' For type 1, length 28, that is the 20 core bytes plus 8 bytes of GPS time.
                  If recTyp = 1 AndAlso recLen = 28 Then
                    ' Intensity is held as a Short: a 16-bit one above 32767 is held to 32767.
                    datRec.I = Math.Min(binRdr.ReadUInt16, Short.MaxValue)
                    binRdr.ReadBytes(1) 'Flags
                    clsVal = binRdr.ReadByte 'Classification Value
                    Dim scnAng As Byte = binRdr.ReadByte 'Scanner Angle Range
                    Dim uskDat As Byte = binRdr.ReadByte 'User Data
                    Dim pntSrc As UInt16 = binRdr.ReadUInt16 'Point Source ID
                    Dim globTik As Double = binRdr.ReadDouble 'GPS Time
                    datRec.C = CloudSupport.ClassValue(clsVal)
                  ElseIf recTyp = 2 AndAlso recLen = 25 Then
                    datRec.I = Math.Min(binRdr.ReadUInt16, Short.MaxValue)
                    binRdr.ReadBytes(1) 'Flags
                    clsVal = binRdr.ReadByte 'Classification Value
                    datRec.C = CloudSupport.ClassValue(clsVal)
                    Dim uskDat As Byte = binRdr.ReadByte 'User Data
                    Dim pntSrc As UInt16 = binRdr.ReadUInt16 'Point Source ID
                    ' Export writes colours of 0-255; other programs write 16-bit ones, reduced to a
                    ' byte by integer division (65535 \ 256 = 255) when any channel is above 255.
                    Dim colRed As UInt16 = binRdr.ReadUInt16, colGrn As UInt16 = binRdr.ReadUInt16, colBlu As UInt16 = binRdr.ReadUInt16
                    Dim colDiv As Integer = If(colRed > 255 OrElse colGrn > 255 OrElse colBlu > 255, 256, 1)
                    datRec.R = CByte(colRed \ colDiv) 'Red
                    datRec.G = CByte(colGrn \ colDiv) 'Green
                    datRec.B = CByte(colBlu \ colDiv) ' Blue
                  ElseIf recTyp = 2 AndAlso recLen = 26 Then
                    datRec.I = Math.Min(binRdr.ReadUInt16, Short.MaxValue)
                    binRdr.ReadBytes(1) 'Flags
                    clsVal = binRdr.ReadByte 'Classification Value
                    datRec.C = CloudSupport.ClassValue(clsVal)
                    Dim scnAng As Byte = binRdr.ReadByte 'Scanner Angle Range
                    Dim uskDat As Byte = binRdr.ReadByte 'User Data
                    Dim pntSrc As UInt16 = binRdr.ReadUInt16 'Point Source ID
                    ' Colours as in the branch for 25-byte records above.
                    Dim colRed As UInt16 = binRdr.ReadUInt16, colGrn As UInt16 = binRdr.ReadUInt16, colBlu As UInt16 = binRdr.ReadUInt16
                    Dim colDiv As Integer = If(colRed > 255 OrElse colGrn > 255 OrElse colBlu > 255, 256, 1)
                    datRec.R = CByte(colRed \ colDiv) 'Red
                    datRec.G = CByte(colGrn \ colDiv) 'Green
                    datRec.B = CByte(colBlu \ colDiv) ' Blue
                  ElseIf recTyp = 7 Then
                    datRec.I = Math.Min(binRdr.ReadUInt16, Short.MaxValue)
                    binRdr.ReadBytes(2) 'Flags
                    clsVal = binRdr.ReadByte 'Classification Value
                    datRec.C = CloudSupport.ClassValue(clsVal)
                    binRdr.ReadBytes(recLen - 23) 'Skip remaining fields
                    ' 16-bit colour is reduced to a byte by integer division: 65280 \ 256 = 255.
                    datRec.R = CByte(binRdr.ReadUInt16 \ 256) 'Red
                    datRec.G = CByte(binRdr.ReadUInt16 \ 256) 'Green
                    datRec.B = CByte(binRdr.ReadUInt16 \ 256) ' Blue
                  Else 'LAS 1.1 / Others
                    binRdr.ReadBytes(3)
                    clsVal = binRdr.ReadByte 'Classification Value
                    binRdr.ReadBytes(recLen - 16)
                    datRec.C = CloudSupport.ClassValue(clsVal)
                  End If
                  'Add to Point Container (Classification Filter)
                  If _ClsLim.Contains(CByte(datRec.C)) Then
                    _DatLst.Add(datRec)
                  End If
                Next
              End If
            Else
              _HdrCnt = itmCnt
            End If
          Else
            MsgBox("Invalid File Format! ", MsgBoxStyle.Information)
          End If
          binRdr.Close()
        End Using
        _ValFil = True
      Case ".LAZ"
        Dim clsVal As Byte = 0
        Dim lazIn As New LASzip.Net.laszip()
        Dim lazFlg As Boolean = True
        lazIn.open_reader(FilNam, lazFlg)
        Dim ptrCnt As UInt32 = lazIn.header.number_of_point_records
        _MinEas = lazIn.header.min_x : _MinNor = lazIn.header.min_y : _MinElv = lazIn.header.min_z
        _MaxEas = lazIn.header.max_x : _MaxNor = lazIn.header.max_y : _MaxElv = lazIn.header.max_z
        If HdrOnl = False Then 'Import Point Records
          If HeaderPass() = True Then 'Perform Extents Check
            Dim datPnt(0 To 2) As Double
            Dim useCol(0 To 4) As UShort
            ' get_coordinates returns values already scaled and offset, so no factors are applied
            ' here.
            For datInd As Integer = 0 To ptrCnt - 1
              lazIn.read_point()
              lazIn.get_coordinates(datPnt)
              clsVal = CloudSupport.ClassValue(lazIn.point.classification)
              useCol = lazIn.point.rgb '65024 (R), 0 (G), 0 (B), 0
              ' Class filter as for LAS. Points here do not update extents either; those come from
              ' the header.
              If _ClsLim.Contains(clsVal) Then
                Dim setPnt As New CloudSupport.CloudPoint 'Create a Base Record
                setPnt.S = 1 'Set as Active
                setPnt.X = datPnt(0) : setPnt.Y = datPnt(1) : setPnt.Z = datPnt(2)
                setPnt.C = clsVal
                setPnt.R = CByte(useCol(0) \ 256) : setPnt.G = CByte(useCol(1) \ 256) : setPnt.B = CByte(useCol(2) \ 256)
                _DatLst.Add(setPnt)
              End If
            Next
          End If
        Else 'Import Header Only
          _HdrCnt = ptrCnt
        End If
        lazIn.close_reader()
        _ValFil = True
      Case ".MPB"
        'Based on MPB File Structure
        Dim mpbVer As String = ""
        Using binRdr As New IO.BinaryReader(IO.File.OpenRead(FilNam), System.Text.Encoding.ASCII)
          ' Five characters, "MPB" followed by a two-digit version. The Int32 after them is the
          ' project reference written by Export and is skipped.
          mpbVer = New String(binRdr.ReadChars(5))
          If mpbVer.StartsWith("MPB") Then
            'Read Header Info
            binRdr.ReadInt32()
            Dim mpbCnt As UInteger = CUInt(binRdr.ReadInt32)
            _MinEas = binRdr.ReadDouble
            _MinNor = binRdr.ReadDouble
            _MinElv = binRdr.ReadDouble
            _MaxEas = binRdr.ReadDouble
            _MaxNor = binRdr.ReadDouble
            _MaxElv = binRdr.ReadDouble
            If HdrOnl = False Then 'Import Point Records
              If HeaderPass() Then 'Check if Extents Overlap
                ' Versions other than 01 and 02 read the header but no points.
                If mpbVer.EndsWith("01") Then
                  'Contains X, Y, Z - Version 1
                  For idbFtr As UInteger = 1 To mpbCnt
                    Dim setPol As New CloudSupport.CloudPoint
                    setPol.S = 1
                    setPol.C = 0
                    setPol.X = binRdr.ReadDouble : setPol.Y = binRdr.ReadDouble : setPol.Z = binRdr.ReadDouble
                    _DatLst.Add(setPol)
                  Next
                ElseIf mpbVer.EndsWith("02") Then
                  'Contains X, Y, Z, IntAsh, Class, Red, Green, Blue - Version 2
                  For idbFtr As UInteger = 1 To mpbCnt
                    ' 36-byte record: three doubles, an Int32 intensity, an Int16 class and three
                    ' Int16 colours, matching Export.
                    Dim setPol As New CloudSupport.CloudPoint
                    setPol.S = 1
                    setPol.X = binRdr.ReadDouble : setPol.Y = binRdr.ReadDouble : setPol.Z = binRdr.ReadDouble
                    setPol.I = binRdr.ReadInt32
                    setPol.C = binRdr.ReadInt16
                    setPol.R = CByte(binRdr.ReadInt16)
                    setPol.G = CByte(binRdr.ReadInt16)
                    setPol.B = CByte(binRdr.ReadInt16)
                    _DatLst.Add(setPol)
                  Next
                End If
              End If
            Else 'Import Header Only
              _HdrCnt = mpbCnt
            End If
          Else
            MsgBox("Invalid File Format! ", MsgBoxStyle.Information)
          End If
          binRdr.Close()
        End Using
        _ValFil = True
      Case ".PCD"
        Using txtRdr As New IO.StreamReader(FilNam)
          'PCD Header Info
          Dim pcdVer As String = ""
          Dim pcdSiz As String = ""
          Dim pcdTyp As String = ""
          Dim pcdCnt As String = ""
          Dim pcdNum As String = ""
          Dim pcdWid As String = ""
          Dim pcdHei As String = ""
          Dim pcdPnt As String = ""
          ' Header lines must come in the fixed order read below: VERSION, FIELDS, SIZE, TYPE,
          ' COUNT, WIDTH, HEIGHT, VIEWPOINT, POINTS, DATA. Only the POINTS count and the DATA mode
          ' are used.
          If txtRdr.ReadLine.Contains("PCD") Then
            pcdVer = txtRdr.ReadLine.Replace("VERSION", "").Trim 'Skip Versioning
            'FIELDS x y z rgb is held here
            pcdSiz = txtRdr.ReadLine.Replace("FIELDS", "").Trim 'Information Field
            pcdSiz = txtRdr.ReadLine.Replace("SIZE", "").Trim 'Size Value
            pcdTyp = txtRdr.ReadLine.Replace("TYPE", "").Trim 'Type Value
            pcdCnt = txtRdr.ReadLine.Replace("COUNT", "").Trim 'Count Value
            pcdWid = txtRdr.ReadLine.Replace("WIDTH", "").Trim 'Width Value
            pcdHei = txtRdr.ReadLine.Replace("HEIGHT", "").Trim 'Height Value
            pcdPnt = txtRdr.ReadLine.Replace("VIEWPOINT", "").Trim 'Viewpoint Value
            pcdNum = txtRdr.ReadLine.Replace("POINTS", "").Trim 'Number of Points
            'PCD DATA Field here
            Dim pcdDat As String = txtRdr.ReadLine.Replace("DATA", "").Trim
            ' Only ascii data is read; any other DATA mode yields no points.
            If pcdDat.ToUpper = "ASCII" Then
              Dim pcdVal As Integer = 0
              For pcdInd As Long = 1 To GenStrings.ToInteger(pcdNum)
                'Read the Point Data
                Dim pcdLne As String = txtRdr.ReadLine
                ' Split keeps empty entries, so fields must be separated by single spaces.
                Dim pcdLst As New List(Of String)(pcdLne.Split(CChar(" "))) 'Space Separated File
                Dim setRec As New CloudSupport.CloudPoint
                setRec.S = 1
                setRec.C = 0
                setRec.X = GenStrings.ToDouble(pcdLst.Item(0))
                setRec.Y = GenStrings.ToDouble(pcdLst.Item(1))
                setRec.Z = GenStrings.ToDouble(pcdLst.Item(2))
                If pcdLst.Count >= 4 Then
                  pcdVal = GenStrings.ToInteger(pcdLst.Item(3))
                  ' Shift binds tighter than And, so each byte is masked after shifting: 16744448
                  ' (&HFF8000) gives R 255, G 128, B 0.
                  setRec.R = CByte(pcdVal >> 16 And 255)
                  setRec.G = CByte(pcdVal >> 8 And 255)
                  setRec.B = CByte(pcdVal >> 0 And 255)
                End If
                UpdateExtents(setRec)
                _DatLst.Add(setRec)
              Next
            End If
          End If
          txtRdr.Close()
        End Using
        _ValFil = True
      Case ".PCG"
        Using binRdr As New IO.BinaryReader(IO.File.OpenRead(FilNam), System.Text.Encoding.ASCII)
          binRdr.BaseStream.Seek(0, IO.SeekOrigin.Begin) 'Move to start of file
          If New String(binRdr.ReadChars(3)).StartsWith("PCG") Then 'Verify file type
            binRdr.ReadByte() 'Major version
            binRdr.ReadByte() 'Minor Version
            binRdr.ReadBytes(6) 'Blank Spaces
            binRdr.ReadBytes(8) 'Create Date - UInt64
            _MinEas = binRdr.ReadDouble() 'Minimum Easting
            _MinNor = binRdr.ReadDouble() 'Minimum Northing
            _MinElv = binRdr.ReadDouble() 'Minimum Elevation
            _MaxEas = binRdr.ReadDouble() 'Maximum Easting
            _MaxNor = binRdr.ReadDouble() 'Maximum Northing
            _MaxElv = binRdr.ReadDouble() 'Maximum Elevation
            Dim offEas As Double = binRdr.ReadDouble 'Easting Offset
            Dim offNor As Double = binRdr.ReadDouble 'Northing Offset
            Dim offElv As Double = binRdr.ReadDouble 'Elevation Offset
            binRdr.BaseStream.Seek(19063, IO.SeekOrigin.Begin) 'Move to start of Point Data
            If HdrOnl = False Then 'Import Point Records
              Dim datLen As Long = binRdr.BaseStream.Length
              ' Each record is 19 bytes: three Singles added to the double offsets, 4 skipped
              ' bytes, then R, G, B. Single precision holds about seven significant digits of the
              ' distance from the offset.
              Do Until binRdr.BaseStream.Position > datLen - 20
                Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
                datRec.S = 1 'Active
                datRec.C = 0 'Classification
                datRec.X = offEas + binRdr.ReadSingle 'Easting
                datRec.Y = offNor + binRdr.ReadSingle 'Northing
                datRec.Z = offElv + binRdr.ReadSingle 'Elevation
                binRdr.ReadBytes(4) 'RGB Trailer
                datRec.R = binRdr.ReadByte
                datRec.G = binRdr.ReadByte
                datRec.B = binRdr.ReadByte
                _DatLst.Add(datRec)
              Loop
            End If
          Else
            MsgBox("Invalid File Format! ", MsgBoxStyle.Information)
          End If
          binRdr.Close()
        End Using
        _ValFil = True
      Case ".PTS"
        Using txtRdr As New IO.StreamReader(FilNam)
          ' The first line holds the point count. Exactly that many lines are read, and the count
          ' becomes HeaderCount even on a full import.
          Dim datCnt As Long = CLng(Val(txtRdr.ReadLine.Trim))
          For datInd As Long = 1 To datCnt
            'Read the Point Data
            Dim lneStr As String = txtRdr.ReadLine
            ' Split keeps empty entries, so columns must be separated by single spaces. The fourth
            ' field is read as the class, and seven fields add R, G, B.
            Dim pntLst As New List(Of String)(lneStr.Split(CChar(" ")))
            Dim setRec As New CloudSupport.CloudPoint
            setRec.S = 1
            setRec.C = 0
            setRec.X = GenStrings.ToDouble(pntLst.Item(0))
            setRec.Y = GenStrings.ToDouble(pntLst.Item(1))
            setRec.Z = GenStrings.ToDouble(pntLst.Item(2))
            If pntLst.Count >= 4 Then
              setRec.C = CShort(pntLst.Item(3))
            End If
            If pntLst.Count >= 7 Then
              setRec.R = GenStrings.ToByte(pntLst.Item(4))
              setRec.G = GenStrings.ToByte(pntLst.Item(5))
              setRec.B = GenStrings.ToByte(pntLst.Item(6))
            End If
            UpdateExtents(setRec)
            _DatLst.Add(setRec)
          Next
          _HdrCnt = CUInt(datCnt)
          txtRdr.Close()
        End Using
        _ValFil = True
      Case ".XYZ"
        Dim spcSng As String = ""
        Dim lneStr As String = ""
        Using datRdr As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
          While datRdr.Peek >= 0
            lneStr = datRdr.ReadLine.Trim
            ' The first line containing a comma or a space fixes the separator, with comma taking
            ' precedence; later lines must use the same one.
            If spcSng.Length = 0 Then
              If lneStr.Contains(",") Then
                spcSng = ","
              ElseIf lneStr.Contains(" ") Then
                spcSng = " "
              End If
            End If
            lneStr = GenStrings.StripDouble(lneStr)
            Dim pntLst As New List(Of String)(lneStr.Split(CChar(spcSng))) 'Space or Comma Separated
            Dim setRec As New CloudSupport.CloudPoint
            setRec.S = 1
            setRec.C = 0
            setRec.X = GenStrings.ToDouble(pntLst.Item(0))
            setRec.Y = GenStrings.ToDouble(pntLst.Item(1))
            setRec.Z = GenStrings.ToDouble(pntLst.Item(2))
            UpdateExtents(setRec)
            _DatLst.Add(setRec)
          End While
          datRdr.Close()
        End Using
        _ValFil = True
      Case ".XYZC", ".XYZI"
        Dim frmExt As String = IO.Path.GetExtension(FilNam).ToUpper
        Using datRdr As New IO.StreamReader(FilNam)
          While datRdr.Peek >= 0
            Dim rdrLne As String = datRdr.ReadLine
            ' The fourth field is the class for .XYZC and the intensity for .XYZI.
            Dim pntLst As New List(Of String)(rdrLne.Split(CChar(","))) 'Comma Separated
            Dim setRec As New CloudSupport.CloudPoint
            setRec.S = 1
            setRec.C = 0
            setRec.X = GenStrings.ToDouble(pntLst.Item(0))
            setRec.Y = GenStrings.ToDouble(pntLst.Item(1))
            setRec.Z = GenStrings.ToDouble(pntLst.Item(2))
            If frmExt = ".XYZC" Then 'Classification
              setRec.C = CShort(GenStrings.ToInteger(pntLst.Item(3)))
            ElseIf frmExt = ".XYZI" Then 'Density
              setRec.I = CShort(GenStrings.ToInteger(pntLst.Item(3)))
            End If
            UpdateExtents(setRec)
            _DatLst.Add(setRec)
          End While
          datRdr.Close()
        End Using
        _ValFil = True
    End Select
  End Sub
  Public Function Export(ByVal FilNam As String) As Boolean
    ' Destroyed points are removed from the cloud itself, not only from the output, before any
    ' format is written.
    Compact()
    ' Stays False for an unknown extension and for a LAZ error.
    Export = False
    Select Case IO.Path.GetExtension(FilNam).ToUpper
      Case ".CL3"
        'Based on Carlson v:8 Format
        Dim facDgt As Double = 1.0
        ' The colour flag byte and the RGB bytes in each record both follow HasColor, so the .CL3
        ' reader takes colour exactly when it was written.
        Dim colUni As Byte = IIf(_HasCol, 1, 0)
        Using binWrt As New IO.BinaryWriter(IO.File.Open(FilNam, IO.FileMode.Create))
          binWrt.Seek(0, IO.SeekOrigin.Begin) 'Move to start of file
          GenBinary.WriteString(binWrt, "CL3_0.7", 32, False) : GenBinary.WriteString(binWrt, "ABC1000", 12, False) 'Project Name / Code
          GenBinary.WriteString(binWrt, "1.00", 0, False) : GenBinary.WriteString(binWrt, "1.00", 0, False) : GenBinary.WriteString(binWrt, "000001", 12, False) 'Version Information
          GenBinary.WriteString(binWrt, Format(Now, "yyyyMMdd"), 0, False) : GenBinary.WriteString(binWrt, Format(Now, "HHmmss"), 0, False) 'Date - Time
          GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteSingle(binWrt, 0.0!, 1) 'Easting - Northing - Elevation Values
          GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteSingle(binWrt, 0.0!, 1) 'Rotation - Semi-Major Axis - Semi-Minor Axis
          GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteSingle(binWrt, 0.0!, 1) : GenBinary.WriteByte(binWrt, colUni, 1) 'Support Conversion Options
          GenBinary.WriteUInt32(binWrt, 1, 1) : GenBinary.WriteUInt32(binWrt, CUInt(_DatLst.Count), 1) 'Header fields - Conversion Database - Point Count
          GenBinary.WriteByte(binWrt, 1, 1) 'Convert Units
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            GenBinary.WriteDouble(binWrt, (datRec.X * facDgt), 1) 'Easting
            GenBinary.WriteDouble(binWrt, (datRec.Y * facDgt), 1) 'Northing
            GenBinary.WriteDouble(binWrt, (datRec.Z * facDgt), 1) 'Elevation
            GenBinary.WriteSingle(binWrt, datRec.I, 1) 'Intensity
            If _HasCol = True Then
              GenBinary.WriteByte(binWrt, datRec.R, 1)
              GenBinary.WriteByte(binWrt, datRec.G, 1)
              GenBinary.WriteByte(binWrt, datRec.B, 1)
            End If
          Next
          binWrt.Close()
        End Using
        Export = True
      Case ".CSV"
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          'Save File specified
          'Check if Classifications Held Exists as XYZClass V XYZ
          If _HasCls = False Then 'No Classification
            txtWrt.WriteLine("X,Y,Z")
            For datInd As Integer = 0 To _DatLst.Count - 1
              Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
              txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", datRec.X, datRec.Y, datRec.Z))
            Next
          Else 'Has Classification
            txtWrt.WriteLine("X,Y,Z,Class")
            For datInd As Integer = 0 To _DatLst.Count - 1
              Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
              txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}", datRec.X, datRec.Y, datRec.Z, datRec.C))
            Next
          End If
          txtWrt.Close()
        End Using
        Export = True
      Case ".LAS"
        'LIDAR STANDARD (LAS) FILE FORMAT IMPLEMENTED
        Dim setFac As Double = 0.01 'Scale Factor
        Dim sysIdn As String = "WINPC OTHER" : Dim genDsc As String = "AlreMex CloudFile Driver"
        Using binWrt As New IO.BinaryWriter(IO.File.Open(FilNam, IO.FileMode.Create))
          binWrt.Seek(0, IO.SeekOrigin.Begin) 'Move to start of File
          'Foundation Header
          GenBinary.WriteString(binWrt, "LASF", 0, False) 'Signature
          GenBinary.WriteUShort(binWrt, 0, 1) 'Global Encoding
          GenBinary.WriteUShort(binWrt, 0, 1) 'Year
          GenBinary.WriteUInt32(binWrt, 0, 1) 'Julian Date - 4 Bytes
          GenBinary.WriteUShort(binWrt, 0, 1) 'Time
          GenBinary.WriteUShort(binWrt, 0, 1) 'Time
          GenBinary.WriteString(binWrt, vbNullChar, 8, False) 'Project GUID
          GenBinary.WriteByte(binWrt, 1, 1) 'Version Major
          GenBinary.WriteByte(binWrt, 2, 1) 'Version Minor
          GenBinary.WriteString(binWrt, sysIdn, 32, False) 'System ID
          GenBinary.WriteString(binWrt, genDsc, 32, False) 'Description
          GenBinary.WriteUShort(binWrt, 0, 1) 'File Date - Day in Year
          GenBinary.WriteUShort(binWrt, 0, 1) 'File Date - Year
          'Public Header Block
          Dim refEls As Integer = CInt(binWrt.BaseStream.Position)
          GenBinary.WriteUInt16(binWrt, 0, 1) 'Header Size
          GenBinary.WriteUInt32(binWrt, 0, 1) 'Offset to Point Data
          GenBinary.WriteUInt32(binWrt, 0, 1) 'Number of Variable Length Records
          GenBinary.WriteByte(binWrt, 2, 1) 'Data Format ID
          ' Format 2 with 26-byte records: each record below writes 12 + 2 + 1 + 1 + 1 + 1 + 2 + 6
          ' bytes, the layout the .LAS reader handles in its type 2, length 26 branch.
          GenBinary.WriteUShort(binWrt, 26, 1) 'Data Record Length (Bytes)
          GenBinary.WriteUInt32(binWrt, CUInt(_DatLst.Count), 1) 'Number of Point Records
          GenBinary.WriteUInt32(binWrt, 0, 5) 'Number of Points by Return
          GenBinary.WriteDouble(binWrt, setFac, 1) 'Easting - Scale Factor
          GenBinary.WriteDouble(binWrt, setFac, 1) 'Northing - Scale Factor
          GenBinary.WriteDouble(binWrt, setFac, 1) 'Elevation - Scale Factor
          GenBinary.WriteDouble(binWrt, _MinEas, 1) 'Easting - Offset
          GenBinary.WriteDouble(binWrt, _MinNor, 1) 'Northing - Offset
          GenBinary.WriteDouble(binWrt, _MinElv, 1) 'Elevation - Offset
          GenBinary.WriteDouble(binWrt, _MaxEas, 1) 'Easting - Max
          GenBinary.WriteDouble(binWrt, _MinEas, 1) 'Easting - Min
          GenBinary.WriteDouble(binWrt, _MaxNor, 1) 'Northing - Max
          GenBinary.WriteDouble(binWrt, _MinNor, 1) 'Northing - Min
          GenBinary.WriteDouble(binWrt, _MaxElv, 1) 'Elevation - Max
          GenBinary.WriteDouble(binWrt, _MinElv, 1) 'Elevation - Min
          Dim endEls As Integer = CInt(binWrt.BaseStream.Position)
          'Point Data Records
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            GenBinary.WriteInt32(binWrt, CInt(((datRec.X - _MinEas) / setFac)), 1) 'Easting
            GenBinary.WriteInt32(binWrt, CInt(((datRec.Y - _MinNor) / setFac)), 1) 'Northing
            GenBinary.WriteInt32(binWrt, CInt(((datRec.Z - _MinElv) / setFac)), 1) 'Elevation
            GenBinary.WriteUShort(binWrt, CUShort(datRec.I), 1) 'Intensity
            GenBinary.WriteByte(binWrt, 0, 1) 'Flag - Byte 1
            GenBinary.WriteByte(binWrt, CByte(datRec.C), 1) 'Classification - Byte 2
            GenBinary.WriteByte(binWrt, 0, 1) 'Scan Angle Rank - Byte 3
            GenBinary.WriteByte(binWrt, 0, 1) 'User Data - Byte 4
            GenBinary.WriteShort(binWrt, 0, 1) 'Point Source ID
            ' Colours stay within 0-255, so the reader's CByte conversion of these 16-bit fields
            ' accepts them.
            GenBinary.WriteUShort(binWrt, datRec.R, 1) 'Red
            GenBinary.WriteUShort(binWrt, datRec.G, 1) 'Green
            GenBinary.WriteUShort(binWrt, datRec.B, 1) 'Blue
          Next
          'Fill Length and Offset
          binWrt.Seek(refEls, IO.SeekOrigin.Begin)
          GenBinary.WriteUInt16(binWrt, CUShort(endEls), 1)
          GenBinary.WriteUInt64(binWrt, CULng(endEls), 1)
          binWrt.Close()
        End Using
        Export = True
      Case ".LAZ"
        'Point Format 2
        Dim lasOut As New LASzip.Net.laszip()
        Dim lazFlg As Integer = lasOut.clean()
        ' Returns False without writing anything when clean fails.
        If lazFlg <> 0 Then Exit Select 'Error creating file, Exit immediately
        lasOut.header.number_of_point_records = CUInt(_DatLst.Count)
        lasOut.header.extended_number_of_point_records = CULng(_DatLst.Count)
        lasOut.header.min_x = _MinEas : lasOut.header.min_y = _MinNor : lasOut.header.min_z = _MinElv
        lasOut.header.max_x = _MaxEas : lasOut.header.max_y = _MaxNor : lasOut.header.max_z = _MaxElv
        lasOut.header.x_offset = GenDouble.RoundBy(_MinEas, -1000)
        lasOut.header.y_offset = GenDouble.RoundBy(_MinNor, -1000)
        lasOut.header.z_offset = GenDouble.RoundBy(_MinElv, -100)
        lazFlg = lasOut.open_writer(FilNam, True)
        If lazFlg <> 0 Then Exit Select 'Error opening file for writing
        Dim datPnt(0 To 2) As Double
        For datInd As Integer = 0 To _DatLst.Count - 1
          Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
          datPnt(0) = datRec.X : datPnt(1) = datRec.Y : datPnt(2) = datRec.Z
          lasOut.set_coordinates(datPnt)
          lasOut.point.classification = CByte(datRec.C)
          lasOut.point.rgb(0) = datRec.R : lasOut.point.rgb(1) = datRec.G : lasOut.point.rgb(2) = datRec.B : lasOut.point.rgb(3) = 255
          lazFlg = lasOut.write_point()
          ' Stops at the first failed write. The writer is still closed, and the result reports
          ' that flag.
          If lazFlg <> 0 Then Exit For
        Next
        lasOut.close_writer()
        Export = IIf(lazFlg = 0, True, False)
        lasOut = Nothing
      Case ".MPB"
        'Use Version 2 (V02) for Export
        Dim refPrj As Integer = GenStrings.ToInteger(Project.DwgCodeGet)
        Using binWrt As New IO.BinaryWriter(IO.File.Open(FilNam, IO.FileMode.Create), System.Text.Encoding.ASCII)
          GenBinary.WriteString(binWrt, "MPB02", 0, False) : GenBinary.WriteInt32(binWrt, refPrj, 1)
          ' Written as a 4-byte Int32, matching the reader's ReadInt32.
          binWrt.Write(_DatLst.Count) '04 Bytes - Number of Points
          binWrt.Write(_MinEas) '08 Bytes - Minimum Easting
          binWrt.Write(_MinNor) '08 Bytes - Minimum Northing
          binWrt.Write(_MinElv) '08 Bytes - Minimum Elevation
          binWrt.Write(_MaxEas) '08 Bytes - Maximum Easting
          binWrt.Write(_MaxNor) '08 Bytes - Maximum Northing
          binWrt.Write(_MaxElv) '08 Bytes - Maximum Elevation
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            GenBinary.WriteDouble(binWrt, datRec.X, 1) 'Easting
            GenBinary.WriteDouble(binWrt, datRec.Y, 1) 'Northing
            GenBinary.WriteDouble(binWrt, datRec.Z, 1) 'Elevation
            GenBinary.WriteInt32(binWrt, CInt(datRec.I), 1) 'Intensity
            GenBinary.WriteInt16(binWrt, datRec.C, 1) 'Class
            GenBinary.WriteInt16(binWrt, CShort(datRec.R), 1)
            GenBinary.WriteInt16(binWrt, CShort(datRec.G), 1)
            GenBinary.WriteInt16(binWrt, CShort(datRec.B), 1)
          Next
          binWrt.Close()
        End Using
        Export = True
      Case ".PCD"
        '.PCD ASCII Extension - Write
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          'Based on PCD version .7 standard
          txtWrt.WriteLine("# .PCD v.7 - Point Cloud Data file format")
          txtWrt.WriteLine("VERSION .7")
          txtWrt.WriteLine("FIELDS x y z" & IIf(Me._HasCol, " rgb", ""))
          ' One size, type and count for each field; the packed rgb integer is unsigned. An unordered
          ' cloud is one row: WIDTH is the point count and HEIGHT 1.
          txtWrt.WriteLine("SIZE 4 4 4" & IIf(Me._HasCol, " 4", ""))
          txtWrt.WriteLine("TYPE F F F" & IIf(Me._HasCol, " U", ""))
          txtWrt.WriteLine("COUNT 1 1 1" & IIf(Me._HasCol, " 1", ""))
          txtWrt.WriteLine("WIDTH " & Me._DatLst.Count)
          txtWrt.WriteLine("HEIGHT 1")
          txtWrt.WriteLine("VIEWPOINT 0 0 0 1 0 0 0")
          txtWrt.WriteLine("POINTS " & Me._DatLst.Count)
          txtWrt.WriteLine("DATA ascii")
          If Me._HasCol = False Then 'No Color - No R, G, B
            For datInd As Integer = 0 To Me._DatLst.Count - 1
              Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
              txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", datRec.X, datRec.Y, datRec.Z))
            Next
          Else 'Color - R,G,B
            For datInd As Integer = 0 To Me._DatLst.Count - 1
              Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
              ' Packs R, G and B into one integer in the layout the PCD reader unpacks: 255, 128,
              ' 0 gives &HFF8000 = 16744448.
              Dim RGB As Integer = (CInt(datRec.R) << 16) Or (CInt(datRec.G) << 8) Or (CInt(datRec.B) << 0)
              txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2} {3}", datRec.X, datRec.Y, datRec.Z, RGB))
            Next
          End If
          txtWrt.Close()
        End Using
        Export = True
      Case ".PTS"
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          txtWrt.WriteLine(_DatLst.Count)
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            ' Seven fields in the order the PTS reader takes them, after the count on the first
            ' line.
            txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2} {3} {4} {5} {6}", datRec.X, datRec.Y, datRec.Z, datRec.C, datRec.R, datRec.G, datRec.B))
          Next
          txtWrt.Close()
        End Using
        Export = True
      Case ".XYZ"
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          'Use Simple X-Y-Z (Excel compatible)
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0} {1} {2}", datRec.X, datRec.Y, datRec.Z))
          Next
          txtWrt.Close()
        End Using
        Export = True
      Case ".XYZC"
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}", datRec.X, datRec.Y, datRec.Z, datRec.C)) 'Classification Value
          Next
          txtWrt.Close()
        End Using
        Export = True
      Case ".XYZI"
        Using txtWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
          For datInd As Integer = 0 To _DatLst.Count - 1
            Dim datRec As CloudSupport.CloudPoint = _DatLst(datInd)
            txtWrt.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3}", datRec.X, datRec.Y, datRec.Z, datRec.I)) 'Intensity Value
          Next
          txtWrt.Close()
        End Using
        Export = True
    End Select
  End Function
  Private Function ColorValid(ByVal ChkRec As CloudSupport.CloudPoint) As Boolean
    If ChkRec.R > 0 OrElse ChkRec.G > 0 OrElse ChkRec.B > 0 Then
      Return True
    Else
      Return False
    End If
  End Function
  ''' <summary>
  ''' Axis-aligned overlap test of the header bounds against Limits on all three axes; boxes that
  ''' only touch still pass. Returns True whenever no limits are set.
  ''' </summary>
  Private Function HeaderPass() As Boolean
    'Determine whether or not to Add the point or Ignore it.
    If _LimAct = True Then 'Check Against Extents Passed
      'Here Me._LimExt is the Display Extents of the Actively Viewed par Sheet
      'Me._MinEas, Me._MinNor, Me._MinElv, Me._MaxEas, Me._MaxNor, Me._MaxElv is the Minimum and Maximum Values from the Header Block
      Dim chkFlg As Boolean = True
      If _MaxEas < _LimExt.MinPoint.X Then
        chkFlg = False 'Range does not occur in between X values
      ElseIf _MinEas > _LimExt.MaxPoint.X Then
        chkFlg = False 'Range does not occur in between X values
      ElseIf _MaxNor < _LimExt.MinPoint.Y Then
        chkFlg = False 'Range does not occur in between Y values
      ElseIf _MinNor > _LimExt.MaxPoint.Y Then
        chkFlg = False 'Range does not occur in between Y values
      ElseIf _MaxElv < _LimExt.MinPoint.Z Then
        chkFlg = False 'Range does not occur in between Z values
      ElseIf _MinElv > _LimExt.MaxPoint.Z Then
        chkFlg = False 'Range does not occur in between Z values
      End If
      Return chkFlg
    Else
      Return True
    End If
  End Function
  ''' <summary>
  ''' With Limits set, a point outside them leaves the extents unchanged, though the caller still
  ''' stores it.
  ''' </summary>
  Private Sub UpdateExtents(ByVal AddRec As CloudSupport.CloudPoint)
    Dim addFlg As Boolean = True
    If _LimAct = True Then addFlg = SupExtExtents3d.Encloses(_LimExt, New Point3d(AddRec.X, AddRec.Y, AddRec.Z), False)
    If addFlg = True Then 'Ignore points outside of Limit (if there is one)
      _MinNor = Math.Min(_MinNor, AddRec.Y)
      _MaxNor = Math.Max(_MaxNor, AddRec.Y)
      _MinEas = Math.Min(_MinEas, AddRec.X)
      _MaxEas = Math.Max(_MaxEas, AddRec.X)
      _MinElv = Math.Min(_MinElv, AddRec.Z)
      _MaxElv = Math.Max(_MaxElv, AddRec.Z)
    End If
  End Sub
  ''' <summary>
  ''' Clears and drops the point list; Count, Records and the filters throw NullReferenceException
  ''' afterwards. A second call does nothing.
  ''' </summary>
  Protected Overridable Overloads Sub Dispose(ByVal Disposing As Boolean)
    If Not Me._Disposed Then
      If Disposing Then
        Me._DatLst.Clear()
        Me._DatLst = Nothing
      End If
    End If
    Me._Disposed = True
  End Sub
  Public Overloads Sub Dispose() Implements IDisposable.Dispose
    Me.Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub
#End Region ' Methods
#Region "Properties"
  ''' <summary>
  ''' Live list, not a copy: changes made through it affect later LAS and LAZ imports.
  ''' </summary>
  Public Property ClassLimits() As List(Of Byte)
    Get
      Return _ClsLim
    End Get
    Set(ByVal Value As List(Of Byte))
      _ClsLim = Value
    End Set
  End Property
  Public Property Color() As Drawing.Color
    Get
      Return _CurCol
    End Get
    Set(ByVal Value As Drawing.Color)
      _CurCol = Value
    End Set
  End Property
  Public ReadOnly Property Count() As UInteger
    Get
      Return CUInt(Me._DatLst.Count)
    End Get
  End Property
  ''' <summary>
  ''' Built from the tracked minimum and maximum fields, which come from the points or, for LAS,
  ''' LAZ, MPB and PCG, from the file header.
  ''' </summary>
  Public ReadOnly Property Extents() As Extents3d
    Get
      'Point Extents Defined by Data only
      Dim maxExt As New Point3d(Me._MinEas, Me._MinNor, Me._MinElv)
      Dim minExt As New Point3d(Me._MaxEas, Me._MaxNor, Me._MaxElv)
      Return New Extents3d(maxExt, minExt)
    End Get
  End Property
  ''' <summary>
  ''' ClsInd is converted with CInt and must lie in 0-255.
  ''' </summary>
  Default Public ReadOnly Property HasClass(ByVal ClsInd As Object) As Boolean
    Get
      Return _ClsArr(CInt(ClsInd)) = 1
    End Get
  End Property
  Public ReadOnly Property HasClassifications() As Boolean
    Get
      Return _HasCls
    End Get
  End Property
  Public ReadOnly Property HasColor() As Boolean
    Get
      Return _HasCol
    End Get
  End Property
  Public ReadOnly Property HasIntensity() As Boolean
    Get
      Return _HasInt
    End Get
  End Property
  Public ReadOnly Property HeaderCount() As UInteger
    Get
      Return _HdrCnt
    End Get
  End Property
  ''' <summary>
  ''' Setting Limits also turns them on; nothing in this class turns them off again.
  ''' </summary>
  Public Property Limits() As Extents3d
    Get
      Return _LimExt
    End Get
    Set(ByVal Value As Extents3d)
      _LimExt = Value
      _LimAct = True
    End Set
  End Property
  ''' <summary>
  ''' StaCod 1 returns active points; pass 0 for those marked destroyed.
  ''' </summary>
  Public ReadOnly Property Points(Optional ByVal StaCod As Byte = 1) As List(Of Point3d)
    Get
      Dim useLst As New List(Of Point3d)
      For Each datRec As CloudSupport.CloudPoint In _DatLst
        If datRec.S = StaCod Then
          useLst.Add(New Point3d(datRec.X, datRec.Y, datRec.Z))
        End If
      Next datRec
      Return useLst
    End Get
  End Property
  Public Property ProjectCode() As String
    Get
      Return _PrjCod
    End Get
    Set(ByVal Value As String)
      _PrjCod = Value
    End Set
  End Property
  Public Property Record(ByVal RecInd As UInteger) As CloudSupport.CloudPoint
    Get
      Return _DatLst(CInt(RecInd))
    End Get
    Set(ByVal SetPnt As CloudSupport.CloudPoint)
      _DatLst(CInt(RecInd)) = SetPnt
    End Set
  End Property
  ''' <summary>
  ''' Returns the live list; replacing it does not recompute extents.
  ''' </summary>
  Public Property Records() As List(Of CloudSupport.CloudPoint)
    Get
      Return _DatLst
    End Get
    Set(ByVal Value As List(Of CloudSupport.CloudPoint))
      _DatLst = Value
    End Set
  End Property
  ''' <summary>
  ''' Applies to every record, including destroyed ones.
  ''' </summary>
  Public Sub SetClassValue(ByVal ClaVal As Short)
    'Batch change all Points in the file to the specified Classification Value
    Dim datRec As New CloudSupport.CloudPoint 'Create a Data Record
    For datInd As Integer = 0 To _DatLst.Count - 1
      datRec = _DatLst.Item(datInd)
      datRec.C = ClaVal
      _DatLst(datInd) = datRec
    Next
  End Sub
  Public ReadOnly Property IsValid() As Boolean
    Get
      Return _ValFil
    End Get
  End Property
#End Region ' Properties
End Class
