Imports System.IO
Imports System.Text
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp

''' <summary>
''' Holds one triangulated surface: a point list, plus triangles and edges whose Id fields are
''' zero-based positions in that point list, six extents fields and descriptive metadata. Import
''' fills these from a file chosen by extension, and Export writes them back out. The readers shift
''' or map the file's one-based or id-based numbering to these positions, so the same lists serve
''' every writer.
''' </summary>
Public Class TinFile

#Region "Properties"
    ''' <summary>
    ''' Rebuilt on every read. Each index in _BndLst is looked up in _PntLst, so the result is a new
    ''' list and editing it does not touch the stored indices. An index at or beyond PointCount
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Boundary As List(Of Point3d)
        Get
            Dim TmpPnts As New List(Of Point3d)
            For Each Ind In _BndLst
                TmpPnts.Add(_PntLst(Ind))
            Next
            Return TmpPnts
        End Get
    End Property
    Public Property Creator As String
        Get
            Return _CreNam
        End Get
        Set(value As String)
            _CreNam = value
        End Set
    End Property
    Public Property DateTime As Date
        Get
            Return _DatTim
        End Get
        Set(value As Date)
            _DatTim = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _DesStr
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property
    ''' <summary>
    ''' Getter and setter hand over the live list, not a copy. Triangle and edge Ids index into
    ''' Points, so replacing one list without the other must keep those indices in range. No setter
    ''' here recomputes the extents.
    ''' </summary>
    Public Property Edges As List(Of TinEdge)
        Get
            Return _EdgLst
        End Get
        Set(value As List(Of TinEdge))
            _EdgLst = value
        End Set
    End Property
    ''' <summary>
    ''' The box is assembled from the six extents fields on each read. Before any import or
    ''' UpdateExtents call, those fields still hold the constructor sentinels: every minimum is
    ''' Double.MaxValue and every maximum is Double.MinValue. The setter copies the MinPoint and
    ''' MaxPoint coordinates without checking their order.
    ''' </summary>
    Public Property Extents As Extents3d
        Get
            Dim TmpPnt1 As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim TmpPnt2 As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Return New Extents3d(TmpPnt1, TmpPnt2)
        End Get
        Set(value As Extents3d)
            _MinEas = value.MinPoint.X
            _MinNor = value.MinPoint.Y
            _MinElv = value.MinPoint.Z
            _MaxEas = value.MaxPoint.X
            _MaxNor = value.MaxPoint.Y
            _MaxElv = value.MaxPoint.Z
        End Set
    End Property
    ''' <summary>
    ''' Becomes True when an Import branch finishes, or at the end of any Export call; nothing in
    ''' this class sets it back to False.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _ValSur
        End Get
    End Property
    ''' <summary>
    ''' Filters by plan position only: the Z range of LimExt is ignored and both bounds are
    ''' inclusive. For a limit box from (0,0) to (10,10), a point at (10,5,99) is returned but
    ''' (10.001,5,0) is not. The scan is linear over all points and yields a new list each time.
    ''' </summary>
    Public ReadOnly Property Points(LimExt As Extents3d) As List(Of Point3d)
        Get
            Dim TmpPnts As New List(Of Point3d)
            For Each Pnt In _PntLst
                If Pnt.Y >= LimExt.MinPoint.Y And Pnt.Y <= LimExt.MaxPoint.Y Then
                    If Pnt.X >= LimExt.MinPoint.X And Pnt.X <= LimExt.MaxPoint.X Then
                        TmpPnts.Add(Pnt)
                    End If
                End If
            Next
            Return TmpPnts
        End Get
    End Property
    Public Property Points As List(Of Point3d)
        Get
            Return _PntLst
        End Get
        Set(value As List(Of Point3d))
            _PntLst = value
        End Set
    End Property
    Public ReadOnly Property PointCount As Integer
        Get
            Return _PntLst.Count
        End Get
    End Property
    Public Property ProjectCode As String
        Get
            Return _PrjCod
        End Get
        Set(value As String)
            _PrjCod = value
        End Set
    End Property
    ''' <summary>
    ''' Each element's Id1, Id2 and Id3 are zero-based positions in Points, and every writer in
    ''' Export indexes _PntLst with them directly.
    ''' </summary>
    Public Property Triangles As List(Of TinTriangle)
        Get
            Return _TriLst
        End Get
        Set(value As List(Of TinTriangle))
            _TriLst = value
        End Set
    End Property
    ''' <summary>
    ''' Read by the LandXML export: 2 writes an imperial Units block, 6 a metric one, any other
    ''' positive value an empty Units element, and 0 or less omits Units entirely.
    ''' </summary>
    Public Property Units As Integer
        Get
            Return _InsUni
        End Get
        Set(value As Integer)
            _InsUni = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Zero-based indices into _PntLst that Boundary resolves; the constructor leaves it empty.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _BndLst As List(Of Integer)

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _CreNam As String

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _DatTim As Date

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _DesStr As String

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _EdgLst As List(Of TinEdge)

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _InsUni As Integer

    ''' <summary>
    ''' One of six extents fields, in east, north and elevation pairs. Some Import branches read
    ''' them straight from a file header; others grow them point by point through UpdateExtents or
    ''' inline Math.Min and Math.Max calls.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxEas As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxElv As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MaxNor As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinEas As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinElv As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _MinNor As Double

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _PntLst As List(Of Point3d)

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _PrjCod As String

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _TriLst As List(Of TinTriangle)

    ''' <summary>
    ''' Backs IsValid. Import tests it at the end to choose between the timing message and the error
    ''' message.
    ''' </summary>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Private _ValSur As Boolean

    ''' <summary>
    ''' Starts with empty lists, empty strings and the current time. Minima start at Double.MaxValue
    ''' and maxima at Double.MinValue, so the first Math.Min and Math.Max against a real point
    ''' replace them; after adding (5,7,2), all six fields describe that one point.
    ''' </summary>
    Public Sub New()
        _CreNam = ""
        _DesStr = ""
        _PrjCod = ""
        _DatTim = Now
        _EdgLst = New List(Of TinEdge)
        _TriLst = New List(Of TinTriangle)
        _BndLst = New List(Of Integer)
        _PntLst = New List(Of Point3d)
        _ValSur = False
        _InsUni = 0
        _MinEas = Double.MaxValue
        _MinNor = Double.MaxValue
        _MinElv = Double.MaxValue
        _MaxEas = Double.MinValue
        _MaxNor = Double.MinValue
        _MaxElv = Double.MinValue
        _InsUni = 0
    End Sub

    ''' <summary>
    ''' Reads a surface from FilNam, choosing the reader by the upper-cased extension. Only the
    ''' .ITF, .MST and .TTM branches honour HdrOnl, filling metadata and extents but no points or
    ''' triangles. The .ADF, .NET, .TIN, .TN3, .XML, .TS and .TTM readers append to the existing
    ''' lists. Their file indices start at zero, so they line up with the points only when the lists
    ''' were empty beforehand. An extension with no matching Case reads nothing.
    ''' </summary>
    Public Sub Import(FilNam As String, Optional HdrOnl As Boolean = False)
        Dim FilExt As String, Num As Integer, Ind As Integer, LinStr As String, Tmp() As String, TemStr As String
        Dim Par1 As Double, Par2 As Double, Par3 As Single, Par4 As Double
        Dim TmpTri As TinTriangle
        ' Start time for the elapsed seconds shown in the closing message.
        Dim StpTim As Date = Now

        'Write Info to the Command Window
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN File ... ", False)
        GenSystem.DoEvents()

        'Set the Locale for floating point values
        Dim SavLoc As System.Globalization.CultureInfo
        SavLoc = System.Threading.Thread.CurrentThread.CurrentCulture
        ' CDbl, number parsing and formatting follow the thread culture, so en-US is forced here
        ' to read '.' as the decimal separator whatever the user's locale. The saved culture is
        ' restored after the Select, a point reached only when no reader throws.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

        'Retrieve File Information
        FilExt = IO.Path.GetExtension(FilNam).ToUpper

        Select Case FilExt
            Case ".ADF"
                Dim ErrMsg As String = ""
                ' Only the folder of FilNam is used. The surface is spread over four fixed-name
                ' files in that folder, and FilNam itself is never opened here.
                Dim FilDir As String = IO.Path.GetDirectoryName(FilNam) & "\"
                Dim TnxyFil As String = FilDir & "tnxy.adf"
                Dim TnzFil As String = FilDir & "tnz.adf"
                Dim TnodFil As String = FilDir & "tnod.adf"
                Dim TdefFil As String = FilDir & "tdenv.adf"
                ' Each missing file overwrites ErrMsg, so when several are absent the message
                ' names the last one in this check order.
                If Not IO.File.Exists(TnxyFil) Then ErrMsg = "TNXY.ADF File Not Found!"
                If Not IO.File.Exists(TnzFil) Then ErrMsg = "TNZ.ADF File Not Found!"
                If Not IO.File.Exists(TnodFil) Then ErrMsg = "TNOD.ADF File Not Found!"
                If Not IO.File.Exists(TdefFil) Then ErrMsg = "TDENV.ADF File Not Found!"
                ' ErrMsg keeps its initial value only when all four files exist. Otherwise the
                ' Else branch echoes the message and _ValSur is left as it was.
                If GenStrings.IsInvalid(ErrMsg) Then
                    Dim NumPnt As Integer = 0
                    Dim NumTri As Integer = 0
                    Dim FirPnt As Integer = 0
                    ' Environment header layout: point count, triangle count, four skipped Int32
                    ' values, and the first point number. Then minimum and maximum elevation as
                    ' Single, four padding bytes, and minimum east, minimum north, maximum east
                    ' and maximum north as Double. Every value passes through the
                    ' GenConvert.Endian helpers before use.
                    Using ADFBin As New BinaryReader(File.Open(TdefFil, FileMode.Open, FileAccess.Read))
                        NumPnt = GenConvert.EndianInt32(ADFBin.ReadInt32())
                        NumTri = GenConvert.EndianInt32(ADFBin.ReadInt32())
                        ADFBin.ReadInt32()
                        ADFBin.ReadInt32()
                        ADFBin.ReadInt32()
                        ADFBin.ReadInt32()
                        FirPnt = GenConvert.EndianInt32(ADFBin.ReadInt32())
                        _MinElv = GenConvert.EndianSingle(ADFBin.ReadSingle())
                        _MaxElv = GenConvert.EndianSingle(ADFBin.ReadSingle())
                        ADFBin.BaseStream.Seek(4, IO.SeekOrigin.Current)
                        _MinEas = GenConvert.EndianDouble(ADFBin.ReadDouble())
                        _MinNor = GenConvert.EndianDouble(ADFBin.ReadDouble())
                        _MaxEas = GenConvert.EndianDouble(ADFBin.ReadDouble())
                        _MaxNor = GenConvert.EndianDouble(ADFBin.ReadDouble())
                        'Skip Remaining Environment Variables
                        ADFBin.BaseStream.Seek(32, IO.SeekOrigin.Current)
                    End Using
                    ' Zero-based numbers of points rejected for elevation; any triangle using one
                    ' of them is dropped below.
                    Dim DelLst As New List(Of Integer)
                    ' Two files are read in lockstep. Record NumCnt takes 16 bytes of X and Y from
                    ' tnxy and 4 bytes of Z from tnz, so both must hold at least NumPnt records.
                    Using TnxyBin As New BinaryReader(File.Open(TnxyFil, FileMode.Open, FileAccess.Read))
                        Using TnzBin As New BinaryReader(File.Open(TnzFil, FileMode.Open, FileAccess.Read))
                            For NumCnt As Integer = 0 To NumPnt - 1
                                ' The first Double of each pair becomes X and the second becomes
                                ' Y.
                                Par2 = GenConvert.EndianDouble(TnxyBin.ReadDouble())
                                Par1 = GenConvert.EndianDouble(TnxyBin.ReadDouble())
                                Par3 = GenConvert.EndianSingle(TnzBin.ReadSingle())
                                ' A point whose elevation GenDouble.Between places outside the
                                ' header's elevation range is not added; its loop number goes into
                                ' DelLst instead.
                                If GenDouble.Between(GenSingle.ToDouble(Par3), _MinElv, _MaxElv) Then
                                    _PntLst.Add(New Point3d(Par2, Par1, Par3))
                                Else
                                    DelLst.Add(NumCnt)
                                End If
                            Next
                        End Using
                    End Using
                    Using TnoBin As New BinaryReader(File.Open(TnodFil, FileMode.Open, FileAccess.Read))
                        For NumCnt As Integer = 0 To NumTri - 1
                            ' Stored vertex numbers are one-based; subtracting 1 gives the
                            ' zero-based form that is compared against DelLst. A stored 0 gives
                            ' -1, and CUInt of a negative value throws OverflowException.
                            TmpTri.Id1 = CUInt(GenConvert.EndianInt32(TnoBin.ReadInt32()) - 1)
                            TmpTri.Id2 = CUInt(GenConvert.EndianInt32(TnoBin.ReadInt32()) - 1)
                            TmpTri.Id3 = CUInt(GenConvert.EndianInt32(TnoBin.ReadInt32()) - 1)
                            If Not DelLst.Contains(CInt(TmpTri.Id1)) AndAlso Not DelLst.Contains(CInt(TmpTri.Id2)) AndAlso Not DelLst.Contains(CInt(TmpTri.Id3)) Then
                                ' Surviving triangles are shifted by the header's first point
                                ' number, then Id1 and Id3 are swapped to reverse the vertex
                                ' order. Stored (5,6,7) with FirPnt 0 becomes (4,5,6) and then
                                ' (6,5,4).
                                TmpTri.Id1 -= FirPnt
                                TmpTri.Id2 -= FirPnt
                                TmpTri.Id3 -= FirPnt
                                GenSystem.SwapWith(TmpTri.Id1, TmpTri.Id3)
                                _TriLst.Add(TmpTri)
                            End If
                        Next
                    End Using
                    _ValSur = True
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), ErrMsg, True)
                End If

            ' Layout: five signature characters, point count, triangle count, byte offset of the
            ' data block, project code length and the code itself. For a tin02 signature the data
            ' block opens with the extents; for any other signature the points start at the offset
            ' directly.
            Case ".ITF"
                Using ItfBin As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    ItfBin.BaseStream.Seek(0, SeekOrigin.Begin)
                    Dim TmpSig As String = New String(ItfBin.ReadChars(5))
                    Dim NumPts As Integer = ItfBin.ReadInt32
                    Dim NumTri As Integer = ItfBin.ReadInt32
                    Dim OffSet As Integer = ItfBin.ReadInt32
                    Dim LenPrjCod As Integer = ItfBin.ReadInt32
                    Dim PrjStr As String = New String(ItfBin.ReadChars(LenPrjCod))
                    ' Codes shorter than 20 characters are kept as read; longer ones are passed
                    ' through Project.EvaluatePrjString first.
                    If PrjStr.Length < 20 Then
                        _PrjCod = PrjStr
                    Else
                        _PrjCod = Project.EvaluatePrjString(PrjStr)
                    End If
                    ' Seeking to the stored offset skips anything between the project code and the
                    ' data block. Export writes 21 plus the code length, so the block follows the
                    ' code directly; a code "ABC" gives offset 24.
                    ItfBin.BaseStream.Seek(OffSet, SeekOrigin.Begin)
                    If TmpSig.ToUpper = "TIN02" Then
                        ' This order matches the order Export writes for .ITF: minimum east,
                        ' maximum north, maximum east, minimum north, then the two elevations as
                        ' Single.
                        _MinEas = ItfBin.ReadDouble
                        _MaxNor = ItfBin.ReadDouble
                        _MaxEas = ItfBin.ReadDouble
                        _MinNor = ItfBin.ReadDouble
                        _MinElv = ItfBin.ReadSingle
                        _MaxElv = ItfBin.ReadSingle
                    End If
                    If Not HdrOnl Then
                        ' Point records are 20 bytes: two Double values and one Single.
                        ' BoundedCapacity caps the initial capacity at the records that still fit
                        ' in the stream, so a corrupt count does not force a huge allocation. The
                        ' loop still reads NumPts records, and BinaryReader throws
                        ' EndOfStreamException if the file runs short.
                        _PntLst = New List(Of Point3d)(BoundedCapacity(NumPts, ItfBin.BaseStream, 20))
                        For NumLop As Integer = 0 To NumPts - 1
                            Par1 = ItfBin.ReadDouble
                            Par2 = ItfBin.ReadDouble
                            Par3 = ItfBin.ReadSingle
                            _PntLst.Add(New Point3d(Par1, Par2, Par3))
                        Next
                        ' A tin01 file carries no extents block, so its extents are computed from
                        ' the loaded points. With HdrOnl set, they keep whatever values they held
                        ' before the call.
                        If TmpSig.ToUpper = "TIN01" Then
                            Dim StpExt As Extents3d = SupExtPoint3d.Extents(_PntLst)
                            _MinEas = StpExt.MinPoint.X
                            _MaxNor = StpExt.MaxPoint.Y
                            _MaxEas = StpExt.MaxPoint.X
                            _MinNor = StpExt.MinPoint.Y
                            _MinElv = StpExt.MinPoint.Z
                            _MaxElv = StpExt.MaxPoint.Z
                        End If
                        ' Triangle records are three UInt32 values, 12 bytes in all, taken as
                        ' zero-based indices without adjustment.
                        _TriLst = New List(Of TinTriangle)(BoundedCapacity(NumTri, ItfBin.BaseStream, 12))
                        Dim StpTri As TinTriangle = Nothing
                        For NumLop As Integer = 0 To NumTri - 1
                            StpTri.Id1 = ItfBin.ReadUInt32
                            StpTri.Id2 = ItfBin.ReadUInt32
                            StpTri.Id3 = ItfBin.ReadUInt32
                            _TriLst.Add(StpTri)
                        Next
                    End If
                    ItfBin.Close()
                    _ValSur = True
                End Using

            Case ".MST"
                ' ASCII encoding makes each ReadChars character one byte, so the 5-character
                ' signature and 14-character timestamp take exactly 5 and 14 bytes.
                Using AutToBin As New BinaryReader(File.OpenRead(FilNam), Encoding.ASCII)
                    ' Current layout, as Export writes it: Int16 description length and text, and
                    ' a 14-character yyyyMMddHHmmss timestamp. Then six Double extents (minimum
                    ' east, north and elevation, then the maxima), an Int32 point count and
                    ' 24-byte points. Last come an Int32 triangle count and three UInt32 per
                    ' triangle. The point list is replaced, but triangles are added to the current
                    ' _TriLst.
                    If New String(AutToBin.ReadChars(5)) = "MST02" Then
                        Dim LenStr As Int16 = AutToBin.ReadInt16
                        _DesStr = New String(AutToBin.ReadChars(LenStr))
                        TemStr = New String(AutToBin.ReadChars(14))
                        _DatTim = GenStrings.ToDate(TemStr)
                        _MinEas = AutToBin.ReadDouble
                        _MinNor = AutToBin.ReadDouble
                        _MinElv = AutToBin.ReadDouble
                        _MaxEas = AutToBin.ReadDouble
                        _MaxNor = AutToBin.ReadDouble
                        _MaxElv = AutToBin.ReadDouble
                        Dim NumPts As Integer = AutToBin.ReadInt32
                        ' With HdrOnl set, only the header up to the point count is consumed and
                        ' both lists keep their previous contents.
                        If Not HdrOnl Then
                            _PntLst = New List(Of Point3d)(BoundedCapacity(NumPts, AutToBin.BaseStream, 24))
                            For NumLop As Integer = 0 To NumPts - 1
                                Par1 = AutToBin.ReadDouble
                                Par2 = AutToBin.ReadDouble
                                Par4 = AutToBin.ReadDouble
                                _PntLst.Add(New Point3d(Par1, Par2, Par4))
                            Next
                            Dim NumTri As Integer = AutToBin.ReadInt32
                            Dim StpTri As TinTriangle = Nothing
                            For NumLop As Integer = 0 To NumTri - 1
                                StpTri.Id1 = AutToBin.ReadUInt32
                                StpTri.Id2 = AutToBin.ReadUInt32
                                StpTri.Id3 = AutToBin.ReadUInt32
                                _TriLst.Add(StpTri)
                            Next
                        End If
                        AutToBin.Close()
                        _ValSur = True
                        ' Exit Select leaves the Using block, which disposes the reader, and skips
                        ' the older-format fallback below.
                        Exit Select
                    End If
                    'Close the Binary File ... 
                    AutToBin.Close()

                    'Try Old Style TIN File Format Here
                    Dim TmpHdr As New OldHeader
                    ' FreeFile returns an unused number for the classic file functions. The
                    ' fallback reopens the file with them and reads the OldHeader structure and
                    ' the arrays with FileGet, starting from the first byte.
                    Dim FilNum As Integer = FreeFile()

                    'Open Binary File
                    FileOpen(FilNum, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)

                    'Load TmpHdr from Beginning of File ...
                    FileGet(FilNum, TmpHdr)

                    'Set Variables
                    SetVarsFromHeader(TmpHdr)

                    If Not HdrOnl Then
                        'Load Remaining Data
                        Dim TmpPnt As Point3d = Nothing
                        ' The body is read only when the header text matches, all three counts are
                        ' non-negative and their sum is no larger than the file length. CLng keeps
                        ' that sum from overflowing Integer, so three counts of 2,000,000,000 fail
                        ' the test instead of throwing. A header that fails still leaves its
                        ' metadata and extents applied and _ValSur set.
                        If TmpHdr.HdrStr = "MapWorks Surface Tin" AndAlso TmpHdr.NumPts >= 0 AndAlso TmpHdr.NumEdg >= 0 AndAlso TmpHdr.NumTri >= 0 AndAlso CLng(TmpHdr.NumPts) + CLng(TmpHdr.NumEdg) + CLng(TmpHdr.NumTri) <= LOF(FilNum) Then
                            ' An upper bound of count minus one makes a count of zero give an
                            ' empty array, so FileGet then reads nothing for that block.
                            Dim TmpPtsAry(TmpHdr.NumPts - 1) As PointD3
                            Dim TmpEdgAry(TmpHdr.NumEdg - 1) As OldEdge
                            Dim TmpTriAry(TmpHdr.NumTri - 1) As OldTriangle
                            ' FileGet fills each array from the current position in turn, so
                            ' points, edges and triangles must follow the header back to back in
                            ' that order.
                            FileGet(FilNum, TmpPtsAry)
                            FileGet(FilNum, TmpEdgAry)
                            FileGet(FilNum, TmpTriAry)
                            'Put Data into the TIN Class
                            _PntLst = New List(Of Point3d)(TmpHdr.NumPts)
                            For CntLop = 0 To TmpHdr.NumPts - 1
                                TmpPnt = New Point3d(TmpPtsAry(CntLop).X, TmpPtsAry(CntLop).Y, TmpPtsAry(CntLop).Z)
                                _PntLst.Add(TmpPnt)
                            Next
                            _EdgLst = New List(Of TinEdge)(TmpHdr.NumEdg)
                            Dim TmpEdg As TinEdge
                            For CntLop = 0 To TmpHdr.NumEdg - 1
                                TmpEdg.Id1 = CUInt(TmpEdgAry(CntLop).Id1)
                                TmpEdg.Id2 = CUInt(TmpEdgAry(CntLop).Id2)
                                _EdgLst.Add(TmpEdg)
                            Next
                            _TriLst = New List(Of TinTriangle)(TmpHdr.NumTri)
                            Dim OldTri As TinTriangle
                            For CntLop = 0 To TmpHdr.NumTri - 1
                                OldTri.Id1 = CUInt(TmpTriAry(CntLop).Id1)
                                OldTri.Id2 = CUInt(TmpTriAry(CntLop).Id2)
                                OldTri.Id3 = CUInt(TmpTriAry(CntLop).Id3)
                                _TriLst.Add(OldTri)
                            Next
                        End If
                    End If

                    'Close File
                    FileClose(FilNum)
                    _ValSur = True
                End Using

            Case ".NET"
                'Import from .NET File Format
                'ASCII file with NODES, EDGES, TRIANGLES Sections
                Dim ActSec As String = ""
                ' A line that equals one of these names after trimming and upper-casing switches
                ' the active section. Every other line is treated as a numbered record:
                ' GenStrings.StripDouble is applied, then the fields are split on single spaces.
                Dim SecLst As New List(Of String) From {"NODES", "EDGES", "TRIANGLES"}
                Using NetIO As New StreamReader(FilNam, Encoding.Default)
                    While NetIO.Peek >= 0
                        LinStr = NetIO.ReadLine.Trim.ToUpper
                        If SecLst.Contains(LinStr) Then
                            ActSec = LinStr
                            Continue While
                        Else
                            LinStr = GenStrings.StripDouble(LinStr)
                            Tmp = LinStr.Split(" "c)
                            Num = CInt(Tmp(0))
                        End If
                        ' Records are stored in file order, so a node's index is its list
                        ' position, not its written number. The .NET writer in Export numbers
                        ' nodes 1 to N in list order, which keeps the two in step.
                        Select Case ActSec
                            Case "NODES"
                                Par1 = CDbl(Tmp(1))
                                Par2 = CDbl(Tmp(2))
                                Par4 = CDbl(Tmp(3))
                                Dim TmpPnt As New Point3d(Par1, Par2, Par4)
                                UpdateExtents(TmpPnt)
                                _PntLst.Add(TmpPnt)
                            Case "EDGES"
                                Dim TmpEdg As New TinEdge
                                ' Edge endpoints are written one-based and stored zero-based. The
                                ' flag field is compared after subtracting 1, so a written 1 gives
                                ' Int = False and any other number gives True, matching Export's
                                ' ToByte(Int) + 1.
                                TmpEdg.Id1 = CUInt(CDbl(Tmp(1)) - 1)
                                TmpEdg.Id2 = CUInt(CDbl(Tmp(2)) - 1)
                                TmpEdg.Int = (CDbl(Tmp(3)) - 1 <> 0.0)
                                _EdgLst.Add(TmpEdg)
                            Case "TRIANGLES"
                                ' A triangle line names three one-based edge numbers, so EDGES
                                ' must come before TRIANGLES. The distinct endpoints of the three
                                ' edges are collected: edges (0,1), (1,2) and (2,0) give [0,1,2].
                                ' Edges that do not close a triangle give a count other than
                                ' three, and the line is skipped.
                                Dim TriLst As New List(Of Integer)
                                For TriLop = 1 To 3
                                    Dim StpEdg = _EdgLst(CInt(CDbl(Tmp(TriLop)) - 1))
                                    If Not TriLst.Contains(CInt(StpEdg.Id1)) Then TriLst.Add(CInt(StpEdg.Id1))
                                    If Not TriLst.Contains(CInt(StpEdg.Id2)) Then TriLst.Add(CInt(StpEdg.Id2))
                                Next
                                If TriLst.Count = 3 Then
                                    'Make Sure the Triangle is Counter-Clockwise
                                    If SupExtPoint3d.Clockwise(New List(Of Point3d) From {_PntLst(TriLst(0)), _PntLst(TriLst(1)), _PntLst(TriLst(2))}) Then
                                        ' Reverse turns [a,b,c] into [c,b,a], keeping the same
                                        ' three vertices but flipping the winding.
                                        TriLst.Reverse()
                                    End If
                                    'Add Triangle
                                    Dim NetTri As New TinTriangle With {
                                        .Id1 = CUInt(TriLst(0)),
                                        .Id2 = CUInt(TriLst(1)),
                                        .Id3 = CUInt(TriLst(2))
                                    }
                                    _TriLst.Add(NetTri)
                                End If
                        End Select
                    End While
                    'Close the Data File
                    NetIO.Close()
                    _DesStr = "Imported .NET file " & FilNam
                End Using
                _ValSur = True

            Case ".TIN"
                'Open the .PNT File
                Dim SvyFil As String = Path.ChangeExtension(FilNam, ".PNT")
                If File.Exists(SvyFil) Then
                    'Setup for Reading .PNT File
                    Dim NumPnt As Integer = CInt((FileLen(SvyFil) - 30) / 30)
                    Dim SvyPnts As New List(Of SvyPoint)
                    Dim Easting As Double, Northing As Double, Elevation As Double
                    Dim Point As Integer, Code As Short, FileId As Integer = FreeFile()

                    'Open Binary File
                    FileOpen(FileId, SvyFil, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                    ' Reading 30 characters discards the header, so the next FileGet starts at the
                    ' first record.
                    InputString(FileId, 30)
                    For LopInd = 0 To NumPnt - 1
                        FileGet(FileId, Easting)
                        FileGet(FileId, Northing)
                        FileGet(FileId, Elevation)
                        FileGet(FileId, Point)
                        FileGet(FileId, Code)
                        'Create a Record
                        Dim SvyRcd As New SvyPoint
                        SvyRcd.Point = CStr(Point)
                        SvyRcd.Northing = Northing
                        SvyRcd.Easting = Easting
                        SvyRcd.Elevation = Elevation
                        SvyRcd.Description = Code.ToString
                        SvyPnts.Add(SvyRcd)
                    Next
                    'Close the File
                    FileClose(FileId)

                    'Now Convert Points from SvyPnts to TIN Point List
                    For LopInd = 0 To NumPnt - 1
                        ' Only records numbered above 7 become surface points, appended in file
                        ' order. The triangle reader below maps node n to index n minus 8. That
                        ' matches these positions only when the kept records run 8, 9, 10 and so
                        ' on without gaps, and _PntLst was empty before.
                        If CDbl(SvyPnts(LopInd).Point) > 7 Then
                            Dim Spts = SvyPnts(LopInd)
                            Dim TmpPnt As New Point3d(Spts.Easting, Spts.Northing, Spts.Elevation)
                            UpdateExtents(TmpPnt)
                            _PntLst.Add(TmpPnt)
                        End If
                    Next

                    'Open TIN File ...
                    Dim VerSup As Integer = 0
                    Dim Ver0 As Double
                    Dim PtId1 As Integer
                    Dim PtId2 As Integer
                    Dim PtId3 As Integer
                    Dim FilId As Integer = FreeFile()

                    ' Open existing file
                    FileOpen(FilId, FilNam, Microsoft.VisualBasic.OpenMode.Binary)
                    'Bypass First Byte, then Read Version of File
                    Seek(FilId, 1)
                    ' The two version values are read to move past them. The six extents then go
                    ' straight into the fields: minimum east, minimum north, maximum east, maximum
                    ' north, then minimum and maximum elevation.
                    FileGet(FilId, Ver0)
                    FileGet(FilId, VerSup)

                    'Get Extents Properties
                    FileGet(FilId, _MinEas)
                    FileGet(FilId, _MinNor)
                    FileGet(FilId, _MaxEas)
                    FileGet(FilId, _MaxNor)
                    FileGet(FilId, _MinElv)
                    FileGet(FilId, _MaxElv)

                    'Seek Triangles
                    Seek(FilId, 472)
                    For Ind = 1 To 1000000000
                        'Read Data from File 
                        FileGet(FilId, PtId1)  'Node 1
                        FileGet(FilId, PtId2)  'Node 2
                        FileGet(FilId, PtId3)  'Node 3
                        ' Triangles touching any node numbered 7 or lower are dropped. The rest
                        ' map n to n minus 8, so nodes (8,9,10) become (0,1,2).
                        If PtId1 > 7 And PtId2 > 7 And PtId3 > 7 Then
                            Dim TmpTin As New TinTriangle With {
                                .Id1 = CUInt(PtId1 - 7 - 1),
                                .Id2 = CUInt(PtId2 - 7 - 1),
                                .Id3 = CUInt(PtId3 - 7 - 1)
                            }
                            _TriLst.Add(TmpTin)
                        End If
                        'Read Triangle Attributes and Discard
                        InputString(FilId, 19)
                        'If still Data in File then ...
                        If Seek(FilId) < LOF(FilId) Then Continue For
                        ' The loop ends once the position reaches the file length; the For upper
                        ' bound only caps the record count.
                        Exit For
                    Next

                    'Close the TIN File
                    FileClose(FilId)
                    _ValSur = True

                Else
                    'Try Carlson TIN File
                    'Open the File
                    Using TinStr As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                        'Read First Four Characters
                        Dim ByeAry() As Byte = TinStr.ReadBytes(4)
                        ' A leading TKPG tag leaves the lists untouched and _ValSur unchanged. Any
                        ' other start is parsed from byte 0 as a stream of records, each opening
                        ' with an action byte, a length byte and a string-length byte.
                        Dim ChkStr As String = Encoding.ASCII.GetString(ByeAry)
                        If Not ChkStr.Equals("TKPG") Then
                            TinStr.BaseStream.Seek(0, SeekOrigin.Begin)
                            While TinStr.PeekChar <> (-1)
                                Dim Act As Integer = TinStr.ReadByte  'Action
                                Dim EndLen As Integer = TinStr.ReadByte  'Length to End
                                Dim StrLen As Integer = TinStr.ReadByte  'Length of String (if Present)
                                Select Case Act
                                    Case 0  'Info
                                        Dim InfByt As Byte() = TinStr.ReadBytes(254)
                                        Dim InfStr As String = Encoding.ASCII.GetString(InfByt)
                                        ' The info record carries 254 bytes of text, of which only
                                        ' the first StrLen characters are kept, with null
                                        ' characters removed. Text not starting with the expected
                                        ' signature ends the loop.
                                        Dim InfSub As String = InfStr.Substring(0, StrLen)
                                        Dim InfTxt As String = InfSub.Replace(vbNullChar, "")
                                        If Not InfTxt.StartsWith("Carlson DTM") Then
                                            Exit While
                                        End If
                                    Case 1  'Point
                                        ' Point and triangle records step back one byte, so the
                                        ' third header byte is read again as the first byte of the
                                        ' next Int32. A point is then an Int32 number and three
                                        ' Double coordinates, appended in file order whatever its
                                        ' number.
                                        TinStr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        Dim Pid As Long = TinStr.ReadInt32  'Point Number
                                        Dim Pe1 As Double = TinStr.ReadDouble  'Easting
                                        Dim Pn1 As Double = TinStr.ReadDouble  'Northing
                                        Dim Pz1 As Double = TinStr.ReadDouble  'Elevation
                                        Dim Pt1 As New Point3d(Pe1, Pn1, Pz1)
                                        UpdateExtents(Pt1)
                                        _PntLst.Add(Pt1)
                                    Case 4  'Triangle
                                        TinStr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        Dim NewTri As New TinTriangle
                                        ' Triangle vertices are one-based positions among the
                                        ' point records, so they index correctly only when _PntLst
                                        ' held no points before this call. One trailing byte
                                        ' follows each triangle.
                                        NewTri.Id1 = CUInt(TinStr.ReadInt32 - 1)   'First Point
                                        NewTri.Id2 = CUInt(TinStr.ReadInt32 - 1)   'Second Point
                                        NewTri.Id3 = CUInt(TinStr.ReadInt32 - 1)   'Third Point
                                        Dim Txx As Byte = TinStr.ReadByte  'Unknown
                                        _TriLst.Add(NewTri)
                                    Case Else
                                        ' Any other action steps back one byte and skips EndLen
                                        ' bytes, so EndLen counts from the byte just after the
                                        ' length byte.
                                        TinStr.BaseStream.Seek(-1, SeekOrigin.Current)
                                        TinStr.ReadBytes(EndLen)
                                End Select
                            End While
                            _ValSur = True
                        End If
                        TinStr.Close()
                    End Using
                End If

            Case ".TN3"
                'Check the Header of the ASCII File
                Dim FilId As Integer = FreeFile()
                ' The first 256 characters are read with the classic file functions only to check
                ' the header text, ignoring case. Export writes "TIN triangles" as its first line.
                FileOpen(FilId, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
                Dim HdrStr As String = InputString(FilId, 256)
                FileClose(FilId)
                If HdrStr.ToUpper.StartsWith("TIN TRIANGLES") Then
                    Using Tn3IO As New StreamReader(FilNam, Encoding.Default)
                        ' Reads and drops the header line so the loop starts at the first triangle
                        ' line.
                        Tn3IO.ReadLine().Trim().ToUpper()
                        While Tn3IO.Peek >= 0
                            Dim TriPnts As New List(Of Point3d)
                            Dim StrRcd As String = Tn3IO.ReadLine.Trim.ToUpper
                            ' Dropping the space after each N, E and Z tag and applying
                            ' GenStrings.StripDouble turns each vertex into one comma-separated
                            ' token. For "N 100',E 200',Z 5'" the token becomes N100',E200',Z5'.
                            ' The quotes are then stripped, giving the vertex (200,100,5) with X
                            ' as east and Y as north.
                            StrRcd = GenStrings.StripDouble(StrRcd.Replace("N ", "N").Replace("E ", "E").Replace("Z ", "Z"))
                            Dim StrAry As New List(Of String)(StrRcd.Split(" "c))
                            ' A line that does not split into exactly three tokens adds nothing
                            ' and is skipped.
                            If StrAry.Count = 3 Then
                                For Each StrItm In StrAry
                                    Dim PntNor As Double = 0
                                    Dim PntEas As Double = 0
                                    Dim PntElv As Double = 0
                                    Dim ItmAry As New List(Of String)(StrItm.ToUpper.Split(","c))
                                    For Each ItmStr In ItmAry
                                        ItmStr = ItmStr.Replace("'", "")
                                        ' The first character of a field selects the coordinate; a
                                        ' field with any other tag is ignored, and that coordinate
                                        ' stays 0.
                                        Dim ItmKey As String = ItmStr.Substring(0, 1)
                                        Select Case ItmKey
                                            Case "N"
                                                PntNor = GenStrings.ToDouble(ItmStr.Substring(1))
                                            Case "E"
                                                PntEas = GenStrings.ToDouble(ItmStr.Substring(1))
                                            Case "Z"
                                                PntElv = GenStrings.ToDouble(ItmStr.Substring(1))
                                        End Select
                                    Next
                                    Dim TmpPnt As New Point3d(PntEas, PntNor, PntElv)
                                    UpdateExtents(TmpPnt)
                                    TriPnts.Add(TmpPnt)
                                Next
                            End If
                            If TriPnts.Count = 3 Then
                                ' Each vertex is passed through SupExtPoint3d.CheckAdd, then
                                ' located with IndexOf, which returns the first equal entry. A
                                ' vertex repeated on later lines therefore reuses the index of its
                                ' first occurrence whenever it compares equal.
                                SupExtPoint3d.CheckAdd(_PntLst, TriPnts(0))
                                SupExtPoint3d.CheckAdd(_PntLst, TriPnts(1))
                                SupExtPoint3d.CheckAdd(_PntLst, TriPnts(2))
                                Dim TmpTin As New TinTriangle
                                TmpTin.Id1 = CUInt(_PntLst.IndexOf(TriPnts(0)))
                                TmpTin.Id2 = CUInt(_PntLst.IndexOf(TriPnts(1)))
                                TmpTin.Id3 = CUInt(_PntLst.IndexOf(TriPnts(2)))
                                _TriLst.Add(TmpTin)
                            End If
                        End While
                        Tn3IO.Close()
                        _DesStr = "Imported ASCII .TN3 file " & FilNam
                        _DatTim = Now
                    End Using
                    _ValSur = True
                End If

            Case ".XML"
                'LandXML File Format
                Dim XmlDoc As New Xml.XmlDocument
                ' Setting XmlResolver to Nothing stops Load from fetching external DTDs or
                ' entities.
                XmlDoc.XmlResolver = Nothing
                XmlDoc.Load(FilNam)
                XmlDoc.Normalize()
                Dim XmlRoot As Xml.XmlElement = XmlDoc.DocumentElement
                If XmlRoot.Name = "LandXML" Then
                    Dim XmlNam As New Xml.XmlNamespaceManager(XmlDoc.NameTable)
                    ' The lx prefix is bound to the root's namespace so XPath can match elements
                    ' in a default namespace; an unprefixed name would only match elements in no
                    ' namespace.
                    XmlNam.AddNamespace("lx", XmlDoc.DocumentElement.NamespaceURI)
                    'Read the Surface Information from the LandXml File
                    Dim XndSufs As Xml.XmlNodeList = XmlRoot.SelectNodes(".//lx:Surfaces", XmlNam)
                    ' Exactly one Surfaces element is required; with none or several, nothing is
                    ' read and _ValSur stays as it was. Every Surface inside that element is read
                    ' into the same lists.
                    If XndSufs.Count = 1 Then
                        'Can only Process One Surface in This Version!
                        Dim OldNewId As New Dictionary(Of UInteger, UInteger)
                        For Each XndSuf As Xml.XmlNode In XndSufs
                            Dim XndSurfs As Xml.XmlNodeList = XndSuf.SelectNodes(".//lx:Surface", XmlNam)
                            For Each XndSurf As Xml.XmlNode In XndSurfs
                                'Read the Points in the Surface
                                Dim XndPnts As Xml.XmlNode = XndSurf.SelectSingleNode(".//lx:Pnts", XmlNam)
                                For Each XndPnt As Xml.XmlNode In XndPnts
                                    ' The id attribute maps to the point's zero-based position in
                                    ' _PntLst; Dictionary.Add throws ArgumentException on a
                                    ' repeated id.
                                    Dim PntIdx As UInteger = CUInt(XndPnt.Attributes.GetNamedItem("id").Value)
                                    'Northing, Easting, Elevation
                                    Dim PntAry As New List(Of String)(XndPnt.InnerText.Trim().Split(" "c))
                                    ' Point text is northing, easting, elevation, so the second
                                    ' value becomes X and the first Y; "5000 1000 25" gives
                                    ' (1000,5000,25).
                                    Dim TmpPnt As New Point3d(CDbl(PntAry(1)), CDbl(PntAry(0)), CDbl(PntAry(2)))
                                    OldNewId.Add(PntIdx, CUInt(_PntLst.Count))
                                    UpdateExtents(TmpPnt)
                                    _PntLst.Add(TmpPnt)
                                Next
                                'Read the Faces in the XML File
                                Dim XndFcs As Xml.XmlNode = XndSurf.SelectSingleNode(".//lx:Faces", XmlNam)
                                For Each XndFc As Xml.XmlNode In XndFcs
                                    Dim Texts As String = XndFc.InnerText.Trim()
                                    Dim TxtAry As New List(Of String)(Texts.Split(" "c))
                                    Dim StpTri As New TinTriangle
                                    ' Face values are point ids, translated through OldNewId; an
                                    ' id with no matching point throws KeyNotFoundException.
                                    ' Export writes zero-based positions as ids, so reading its
                                    ' file into an empty instance maps each id to the same number.
                                    StpTri.Id1 = OldNewId(CUInt(GenStrings.ToInteger(TxtAry(0))))
                                    StpTri.Id2 = OldNewId(CUInt(GenStrings.ToInteger(TxtAry(1))))
                                    StpTri.Id3 = OldNewId(CUInt(GenStrings.ToInteger(TxtAry(2))))
                                    _TriLst.Add(StpTri)
                                Next
                            Next
                        Next
                        _DatTim = Now
                        _ValSur = True
                    End If
                End If

            Case ".TRM"
                'Trimble Trm File ... 
                Dim GeoUni As Double = CDbl(IIf(Project.SystemDetails("").UniVal = 6, 1.0, 3.28083333))
                Using TrmBin As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    'First Section is the Header
                    TrmBin.BaseStream.Seek(0, SeekOrigin.Begin)
                    Dim Sig As String = New String(TrmBin.ReadChars(32))
                    ' Counts are read at byte 80 and records start at byte 100. A point record is
                    ' 33 bytes: one format byte, point and feature ids, then northing, easting and
                    ' elevation as Double. A triangle record is 24 bytes: three Int32 header
                    ' values and three one-based vertex numbers.
                    If Sig.StartsWith("GEO_POINT TRMFIL,V1.0") Then
                        TrmBin.BaseStream.Seek(80, SeekOrigin.Begin)
                        Dim NumPts As Integer = TrmBin.ReadInt32
                        Dim NumTri As Integer = TrmBin.ReadInt32
                        TrmBin.BaseStream.Seek(100, SeekOrigin.Begin)
                        'Save North up Points to _PntLst
                        _PntLst = New List(Of Point3d)(BoundedCapacity(NumPts, TrmBin.BaseStream, 33))
                        _TriLst = New List(Of TinTriangle)(BoundedCapacity(NumTri, TrmBin.BaseStream, 24))
                        For NumLop As Integer = 0 To NumPts - 1
                            Dim BB_x As Byte = TrmBin.ReadByte  'Collection Fmt
                            Dim PtId As Integer = TrmBin.ReadInt32  'Point Id
                            Dim FeId As Integer = TrmBin.ReadInt32  'Feature Id
                            Dim No_y As Double = TrmBin.ReadDouble * GeoUni  'Northing
                            Dim Ea_x As Double = TrmBin.ReadDouble * GeoUni  'Easting
                            Dim El_z As Double = TrmBin.ReadDouble * GeoUni  'Elevation
                            _PntLst.Add(New Point3d(Ea_x, No_y, El_z))
                            ' Same effect as UpdateExtents, applied to the scaled values.
                            _MinEas = Math.Min(_MinEas, Ea_x)
                            _MinNor = Math.Min(_MinNor, No_y)
                            _MinElv = Math.Min(_MinElv, El_z)
                            _MaxEas = Math.Max(_MaxEas, Ea_x)
                            _MaxNor = Math.Max(_MaxNor, No_y)
                            _MaxElv = Math.Max(_MaxElv, El_z)
                        Next
                        For TriLop = 0 To NumTri - 1
                            Dim TriId As Integer = TrmBin.ReadInt32
                            Dim TypCod As Integer = TrmBin.ReadInt32
                            Dim ArgTyp As Integer = TrmBin.ReadInt32
                            Dim VerAdr As Integer = TrmBin.ReadInt32 - 1
                            Dim VerBdr As Integer = TrmBin.ReadInt32 - 1
                            Dim VerCdr As Integer = TrmBin.ReadInt32 - 1
                            Dim StpTri As New TinTriangle
                            ' Vertices are looked up among the points just read, so every point
                            ' record must precede the triangles. A triangle that
                            ' SupExtPoint3d.Clockwise flags is stored with its first and third
                            ' vertices swapped, reversing its winding.
                            If Not SupExtPoint3d.Clockwise(New List(Of Point3d) From {_PntLst(VerAdr), _PntLst(VerBdr), _PntLst(VerCdr)}) Then
                                StpTri.Id1 = CUInt(VerAdr)
                                StpTri.Id2 = CUInt(VerBdr)
                                StpTri.Id3 = CUInt(VerCdr)
                            Else
                                'Clockwise : reverse sequence
                                StpTri.Id1 = CUInt(VerCdr)
                                StpTri.Id2 = CUInt(VerBdr)
                                StpTri.Id3 = CUInt(VerAdr)
                            End If
                            _TriLst.Add(StpTri)
                        Next
                        _ValSur = True
                    End If
                    TrmBin.Close()
                End Using

            Case ".TS"
                Using GocIO As New StreamReader(FilNam, Encoding.Default)
                    GocIO.BaseStream.Seek(0, SeekOrigin.Begin)
                    Dim StrCmp As String = GocIO.ReadLine.Trim.ToUpper
                    ' The first line must start with the TSURF signature. After it, only lines
                    ' starting with VRTX or TRGL are used; all others are ignored.
                    If StrCmp.StartsWith("GOCAD TSURF") Then
                        Dim LstGoc As New Dictionary(Of Integer, Integer)
                        While GocIO.Peek >= 0
                            Dim StrRcd As String = GocIO.ReadLine.Trim.ToUpper
                            If StrRcd.StartsWith("VRTX") Then
                                ' Fields after the tag are split on single spaces: id, then X, Y
                                ' and Z. The id maps to the point's zero-based position, and a
                                ' repeated id makes Dictionary.Add throw.
                                Dim SubStr As String = StrRcd.Substring(4).Trim
                                Dim SubAry As New List(Of String)(SubStr.Split(" "c))
                                Dim TmpPnt As New Point3d(CDbl(SubAry(1)), CDbl(SubAry(2)), CDbl(SubAry(3)))
                                LstGoc.Add(GenStrings.ToInteger(SubAry(0)), _PntLst.Count)
                                _PntLst.Add(TmpPnt)
                                UpdateExtents(TmpPnt)
                            ElseIf StrRcd.StartsWith("TRGL") Then
                                Dim SubStr As String = StrRcd.Substring(4).Trim
                                Dim SubAry As New List(Of String)(SubStr.Split(" "c))
                                Dim TmpTin As New TinTriangle
                                ' TRGL ids go through the same map, so each vertex must be
                                ' declared before a triangle uses it, or KeyNotFoundException is
                                ' thrown.
                                TmpTin.Id1 = CUInt(LstGoc(GenStrings.ToInteger(SubAry(0))))
                                TmpTin.Id2 = CUInt(LstGoc(GenStrings.ToInteger(SubAry(1))))
                                TmpTin.Id3 = CUInt(LstGoc(GenStrings.ToInteger(SubAry(2))))
                                _TriLst.Add(TmpTin)
                            End If
                        End While
                        GocIO.Close()
                        _DesStr = "Imported GoCAD .TS file " & FilNam
                        _DatTim = Now
                        _ValSur = True
                    End If
                End Using

            Case ".TTM"
                'Trimble Terramodel .TTM File Format
                Using TtmIO As New BinaryReader(File.Open(FilNam, FileMode.Open, FileAccess.Read))
                    'Read the File Header
                    Dim NumByt As Byte = TtmIO.ReadByte  'Count of Bytes Following
                    Dim Flags1 As Byte = TtmIO.ReadByte  'Flags
                    Dim Makers As String = New String(TtmIO.ReadChars(20))
                    Dim XmlTrm As String = New String(TtmIO.ReadChars(32))
                    Dim Deflct As Byte = TtmIO.ReadByte  'Int Point Z Dec
                    Dim PntDec As Byte = TtmIO.ReadByte  'Int Point N / E Dec
                    Dim CoorFm As Byte = TtmIO.ReadByte  'Int Coor Format
                    ' Stored northings and eastings are offsets from this origin; elevations are
                    ' stored absolute.
                    Dim OriginN As Double = TtmIO.ReadDouble  'Origin N Total
                    Dim OriginE As Double = TtmIO.ReadDouble  'Origin E Total
                    _MinNor = TtmIO.ReadDouble  'Minimum N
                    _MinEas = TtmIO.ReadDouble  'Minimum E
                    _MaxNor = TtmIO.ReadDouble  'Maximum N
                    _MaxEas = TtmIO.ReadDouble  'Maximum E
                    Dim NESize As Byte = TtmIO.ReadByte  'Int Easting and Northing Fmt
                    Dim ElvSiz As Byte = TtmIO.ReadByte  'Int Elevation Fmt
                    Dim IdxSiz As Byte = TtmIO.ReadByte  'Int Index Fmt
                    Dim Remark As Byte = TtmIO.ReadByte  'Remark Type
                    Dim StpVrp As Integer = TtmIO.ReadInt32  'Verto Start Position
                    Dim NumVrt As Integer = TtmIO.ReadInt32  'Verto Count
                    Dim Vertos As Int16 = TtmIO.ReadInt16  'Bytes Per Verto Block
                    Dim StpLnp As Integer = TtmIO.ReadInt32  'Lincod Start Position
                    Dim NumLnc As Integer = TtmIO.ReadInt32  'Lincod Count
                    Dim Lincodq As Int16 = TtmIO.ReadInt16  'Bytes Per Lincod Block
                    Dim StpFlp As Integer = TtmIO.ReadInt32  'Flink Start Position
                    Dim NumFlk As Integer = TtmIO.ReadInt32  'Flink Count
                    Dim Flnkqty As Int16 = TtmIO.ReadInt16  'Bytes Per Flink Block
                    Dim StpBlb As Integer = TtmIO.ReadInt32  'Blink Start Position
                    Dim NumBlk As Integer = TtmIO.ReadInt32  'Blink Count
                    Dim Blnkcnt As Int16 = TtmIO.ReadInt16  'Bytes Per Blink Block
                    ' The header holds no elevation range, so elevations restart at the sentinels
                    ' and widen from the vertices; with HdrOnl set they stay at the sentinels.
                    _MinElv = Double.MaxValue
                    _MaxElv = Double.MinValue
                    If Not HdrOnl Then
                        Dim North As Double, East As Double, Elevation As Double
                        Dim VerAdr, VerBdr, VerCdr As Integer
                        '------------------------------------------------------
                        'Get Points
                        TtmIO.BaseStream.Seek(StpVrp, SeekOrigin.Begin)
                        ' Each vertex is a northing then an easting, sized 4 or 8 bytes by NESize,
                        ' then an elevation sized by ElvSiz. Vertices are appended after any
                        ' existing points.
                        For PntLop = 1 To NumVrt
                            'Read Northing and Easting
                            Select Case NESize
                                Case 4  'Single
                                    North = OriginN + TtmIO.ReadSingle
                                    East = OriginE + TtmIO.ReadSingle
                                Case 8  'Double
                                    North = OriginN + TtmIO.ReadDouble
                                    East = OriginE + TtmIO.ReadDouble
                            End Select
                            Select Case ElvSiz
                                Case 4  'Single
                                    Elevation = TtmIO.ReadSingle
                                Case 8  'Double
                                    Elevation = TtmIO.ReadDouble
                            End Select
                            'Create the Point
                            _PntLst.Add(New Point3d(East, North, Elevation))
                            _MinElv = Math.Min(_MinElv, Elevation)
                            _MaxElv = Math.Max(_MaxElv, Elevation)
                        Next

                        '------------------------------------------------------
                        'Build the Triangles
                        TtmIO.BaseStream.Seek(StpLnp, SeekOrigin.Begin)
                        ' Each triangle record holds six indices of IdxSiz bytes. The first three
                        ' are one-based vertices, stored zero-based; the last three are skipped.
                        ' Export writes neighbour values in that second trio.
                        For Flnloop = 1 To NumLnc
                            'Read Elements 1, 2 and 3
                            Select Case IdxSiz
                                Case 2  'Int16
                                    VerAdr = TtmIO.ReadInt16
                                    VerBdr = TtmIO.ReadInt16
                                    VerCdr = TtmIO.ReadInt16
                                    'Discard Elements 4, 5 and 6
                                    TtmIO.ReadInt16()
                                    TtmIO.ReadInt16()
                                    TtmIO.ReadInt16()
                                Case 4  'Int32
                                    VerAdr = TtmIO.ReadInt32
                                    VerBdr = TtmIO.ReadInt32
                                    VerCdr = TtmIO.ReadInt32
                                    'Discard Elements 4, 5 and 6
                                    TtmIO.ReadInt32()
                                    TtmIO.ReadInt32()
                                    TtmIO.ReadInt32()
                            End Select
                            Dim StpTri As New TinTriangle
                            StpTri.Id1 = CUInt(VerAdr - 1)    '1 -> 0
                            StpTri.Id2 = CUInt(VerBdr - 1)
                            StpTri.Id3 = CUInt(VerCdr - 1)
                            _TriLst.Add(StpTri)
                        Next

                        '------------------------------------------------------
                        'Build the Edge FLINKs ...
                        TtmIO.BaseStream.Seek(StpFlp, SeekOrigin.Begin)
                        ' Flnkqty is the per-edge block size: 2 reads one byte per end, 4 reads an
                        ' Int16 per end. Both ends are one-based and stored zero-based.
                        For BlnLop = 1 To NumFlk
                            'Read Element 1 and 2
                            Select Case Flnkqty
                                Case 2
                                    VerAdr = TtmIO.ReadByte
                                    VerBdr = TtmIO.ReadByte
                                Case 4
                                    VerAdr = TtmIO.ReadInt16
                                    VerBdr = TtmIO.ReadInt16
                            End Select
                            Dim StpEdg As New TinEdge
                            StpEdg.Id1 = CUInt(VerAdr - 1)    '1 -> 0
                            StpEdg.Id2 = CUInt(VerBdr - 1)
                            _EdgLst.Add(StpEdg)
                        Next
                        'Position for Position Record
                        TtmIO.BaseStream.Seek(StpBlb, SeekOrigin.Begin)
                        ' The last block is only read through to advance the position; its values
                        ' are not kept.
                        For PstLop = 1 To NumBlk
                            Select Case Blnkcnt
                                Case 16
                                    North = OriginN + TtmIO.ReadDouble
                                    East = OriginE + TtmIO.ReadDouble
                                Case 18
                                    North = OriginN + TtmIO.ReadDouble
                                    East = OriginE + TtmIO.ReadDouble
                                    VerAdr = TtmIO.ReadInt16
                            End Select
                        Next
                    End If
                    'Close the File
                    TtmIO.Close()
                    ' The header carries no date, so the read time is recorded instead.
                    _DatTim = Now
                    _ValSur = True
                End Using

        End Select

        'Return the Current Culture
        System.Threading.Thread.CurrentThread.CurrentCulture = SavLoc

        'Track Invalid Surfaces
        If _ValSur Then
            ' Reports the elapsed seconds with three decimals, so 2.5 seconds shows as 2.500
            ' Seconds.
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN File ... " & (Now.Subtract(StpTim).TotalSeconds).ToString("0.000 Seconds"), True)
            GenSystem.DoEvents()
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Reading TIN File ... Error Occurred!", True)
            GenSystem.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Writes the surface in the format chosen by the upper-cased extension, creating or
    ''' overwriting FilNam. Returns True when a branch completes; an extension with no matching Case
    ''' writes nothing and returns False. Each writer turns the zero-based Ids into the numbering
    ''' its format uses.
    ''' </summary>
    Public Function Export(FilNam As String, Optional FilOpt As Integer = 0) As Boolean
        'Variables
        Dim FilExt As String, FilOk As Boolean = False

        'Set the Locale for floating point values
        Dim SavLoc As System.Globalization.CultureInfo
        SavLoc = System.Threading.Thread.CurrentThread.CurrentCulture
        ' Interpolated strings and ToString use the thread culture, so forcing en-US writes '.' as
        ' the decimal separator in every text format below.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")

        'Get the File Extension
        FilExt = IO.Path.GetExtension(FilNam).ToUpper
        Select Case FilExt
            Case ".CSV"
                Using TinCsv As New StreamWriter(FilNam, False, Encoding.Default)
                    For Each Pnt In _PntLst
                        ' One X,Y,Z line per point, with no header; triangles are not written.
                        TinCsv.WriteLine($"{Pnt.X},{Pnt.Y},{Pnt.Z}")
                    Next
                    TinCsv.Close()
                    FilOk = True
                End Using

            ' A minimal file: an empty HEADER section and one 3DFACE per triangle on layer 0.
            Case ".DXF"
                'Setup for 3DFace Entities
                Using DxfIO As New StreamWriter(FilNam, False, Encoding.Default)
                    DxfIO.WriteLine("  0")
                    DxfIO.WriteLine("SECTION")
                    DxfIO.WriteLine("  2")
                    DxfIO.WriteLine("HEADER")
                    DxfIO.WriteLine("  0")
                    DxfIO.WriteLine("ENDSEC")
                    DxfIO.WriteLine("  0")
                    DxfIO.WriteLine("SECTION")
                    DxfIO.WriteLine("  2")
                    DxfIO.WriteLine("ENTITIES")
                    ' Vertices are written in stored order, so each face keeps the triangle's
                    ' winding.
                    For Each Tri In _TriLst
                        DxfIO.WriteLine("  0")
                        DxfIO.WriteLine("3DFACE")
                        DxfIO.WriteLine("  8")
                        DxfIO.WriteLine("0")
                        DxfIO.WriteLine(" 10")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id1)).X.ToString)
                        DxfIO.WriteLine(" 20")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id1)).Y.ToString)
                        DxfIO.WriteLine(" 30")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id1)).Z.ToString)
                        DxfIO.WriteLine(" 11")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id2)).X.ToString)
                        DxfIO.WriteLine(" 21")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id2)).Y.ToString)
                        DxfIO.WriteLine(" 31")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id2)).Z.ToString)
                        DxfIO.WriteLine(" 12")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).X.ToString)
                        DxfIO.WriteLine(" 22")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).Y.ToString)
                        DxfIO.WriteLine(" 32")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).Z.ToString)
                        ' The fourth corner (codes 13, 23, 33) repeats the third vertex, which is
                        ' how a three-sided 3DFACE is written.
                        DxfIO.WriteLine(" 13")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).X.ToString)
                        DxfIO.WriteLine(" 23")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).Y.ToString)
                        DxfIO.WriteLine(" 33")
                        DxfIO.WriteLine(_PntLst(CInt(Tri.Id3)).Z.ToString)
                    Next
                    DxfIO.WriteLine("  0")
                    DxfIO.WriteLine("ENDSEC")
                    DxfIO.WriteLine("  0")
                    DxfIO.WriteLine("EOF")
                    DxfIO.Close()
                    FilOk = True
                End Using

            ' Writes the layout the .ITF reader expects. A 5-byte tin02 signature, the counts and
            ' the data offset come first; the offset is 21 plus the code length, since the
            ' signature and four Int32 values precede the code. Next come the code length, the
            ' code, then the extents in tin02 order. A project code "ABC" gives offset 24.
            Case ".ITF"
                Using ItfBin As New BinaryWriter(File.Open(FilNam, FileMode.Create), Encoding.ASCII)
                    'Write TIN Type
                    GenBinary.WriteString(ItfBin, "tin02", 5, False)
                    'Write Number of Points
                    GenBinary.WriteInt32(ItfBin, _PntLst.Count, 1)
                    'Write Number of Triangles
                    GenBinary.WriteInt32(ItfBin, _TriLst.Count, 1)
                    'Write Offset to Start of Points Block
                    GenBinary.WriteInt32(ItfBin, 21 + _PrjCod.Length, 1)
                    'Write Project Code Length
                    GenBinary.WriteInt32(ItfBin, _PrjCod.Length, 1)
                    'Write Project Code
                    GenBinary.WriteString(ItfBin, _PrjCod, 0, False)

                    'Write TIN Parameters
                    GenBinary.WriteDouble(ItfBin, _MinEas, 1)
                    GenBinary.WriteDouble(ItfBin, _MaxNor, 1)
                    GenBinary.WriteDouble(ItfBin, _MaxEas, 1)
                    GenBinary.WriteDouble(ItfBin, _MinNor, 1)
                    GenBinary.WriteSingle(ItfBin, CSng(_MinElv), 1)
                    ' Elevation extents are narrowed to Single, the width the reader takes.
                    GenBinary.WriteSingle(ItfBin, CSng(_MaxElv), 1)

                    'Write TIN Points to the File
                    For Each Pnt In _PntLst
                        GenBinary.WriteDouble(ItfBin, Pnt.X, 1)
                        GenBinary.WriteDouble(ItfBin, Pnt.Y, 1)
                        ' Elevations are narrowed to Single, so a round trip keeps only about
                        ' seven significant digits of Z.
                        GenBinary.WriteSingle(ItfBin, CSng(Pnt.Z), 1)
                    Next

                    'Write TIN Triangles to the File
                    For Each Tri In _TriLst
                        GenBinary.WriteInt32(ItfBin, CInt(Tri.Id1), 1)
                        GenBinary.WriteInt32(ItfBin, CInt(Tri.Id2), 1)
                        GenBinary.WriteInt32(ItfBin, CInt(Tri.Id3), 1)
                    Next
                    ItfBin.Close()
                End Using
                'Successful Output
                FilOk = True

            ' Mirrors the MST02 reader: 5 signature bytes, Int16 description length, ASCII
            ' description and a 14-character timestamp. Then the extents, the point count with
            ' 24-byte points, and the triangle count with the triangles.
            Case ".MST"
                Using SrfBin As New BinaryWriter(File.Open(FilNam, FileMode.Create), Encoding.ASCII)
                    'Write TIN Type
                    SrfBin.Write(Encoding.ASCII.GetBytes("MST02"))
                    'Write Description
                    SrfBin.Write(GenConvert.CInt16(_DesStr.Length))
                    SrfBin.Write(Encoding.ASCII.GetBytes(_DesStr))
                    'Write DateTime
                    SrfBin.Write(Encoding.ASCII.GetBytes(_DatTim.ToString("yyyyMMddHHmmss")))
                    'Write Extents
                    SrfBin.Write(_MinEas)
                    SrfBin.Write(_MinNor)
                    SrfBin.Write(_MinElv)
                    SrfBin.Write(_MaxEas)
                    SrfBin.Write(_MaxNor)
                    SrfBin.Write(_MaxElv)
                    ' Each block is preceded by its record count, which the reader uses to size
                    ' its loop.
                    SrfBin.Write(GenConvert.CInt32(_PntLst.Count))
                    'Write Points to File
                    For Each Pa0 In _PntLst
                        SrfBin.Write(Pa0.X)
                        SrfBin.Write(Pa0.Y)
                        SrfBin.Write(Pa0.Z)
                    Next
                    SrfBin.Write(GenConvert.CInt32(_TriLst.Count))
                    'Write Triangles to File
                    For Each TinTri In _TriLst
                        SrfBin.Write(TinTri.Id1)
                        SrfBin.Write(TinTri.Id2)
                        SrfBin.Write(TinTri.Id3)
                    Next
                    'Close the TIN File
                    SrfBin.Close()
                End Using
                'Mark as File Output Successful 
                FilOk = True

            ' Writes NODES, EDGES and TRIANGLES sections with one-based numbers, the layout the
            ' .NET reader parses.
            Case ".NET"
                Using TinIO As New StreamWriter(FilNam, False, Encoding.Default)
                    TinIO.WriteLine("NODES")
                    Dim StpPnt As Point3d = Nothing
                    For PntLop = 0 To _PntLst.Count - 1
                        StpPnt = _PntLst(PntLop)
                        TinIO.WriteLine(String.Format("{0} {1} {2} {3}", PntLop + 1, StpPnt.X, StpPnt.Y, StpPnt.Z))
                    Next
                    TinIO.WriteLine("EDGES")
                    For EdgLop = 0 To _EdgLst.Count - 1
                        ' The edge flag is written as GenBoolean.ToByte(Int) + 1; the reader
                        ' treats 1 as False and any other number as True.
                        TinIO.WriteLine(String.Format("{0} {1} {2} {3}", EdgLop + 1, _EdgLst(EdgLop).Id1 + 1, _EdgLst(EdgLop).Id2 + 1, GenBoolean.ToByte(_EdgLst(EdgLop).Int) + 1))
                    Next
                    TinIO.WriteLine("TRIANGLES")
                    For TriLop = 0 To _TriLst.Count - 1
                        ' Each triangle is written as three edge numbers. Each side is normalised
                        ' with the smaller index first, then all edges are scanned, so a side
                        ' matches only an edge stored with its smaller end in Id1. Triangle
                        ' (5,2,9) gives sides (2,5), (2,9) and (5,9). The work grows with
                        ' triangles times edges.
                        Dim Op1 As Integer = 0, Op2 As Integer = 0, Op3 As Integer = 0
                        Dim Ts1, Ts2, Ts3, Te1, Te2, Te3 As Integer
                        Ts1 = CInt(_TriLst(TriLop).Id1)
                        Te1 = CInt(_TriLst(TriLop).Id2)
                        If Ts1 > Te1 Then GenSystem.SwapWith(Ts1, Te1)
                        Ts2 = CInt(_TriLst(TriLop).Id2)
                        Te2 = CInt(_TriLst(TriLop).Id3)
                        If Ts2 > Te2 Then GenSystem.SwapWith(Ts2, Te2)
                        Ts3 = CInt(_TriLst(TriLop).Id3)
                        Te3 = CInt(_TriLst(TriLop).Id1)
                        If Ts3 > Te3 Then GenSystem.SwapWith(Ts3, Te3)
                        For EdgLop = 0 To _EdgLst.Count - 1
                            If _EdgLst(EdgLop).Id1 = Ts1 AndAlso _EdgLst(EdgLop).Id2 = Te1 Then Op1 = EdgLop
                            If _EdgLst(EdgLop).Id1 = Ts2 AndAlso _EdgLst(EdgLop).Id2 = Te2 Then Op2 = EdgLop
                            If _EdgLst(EdgLop).Id1 = Ts3 AndAlso _EdgLst(EdgLop).Id2 = Te3 Then Op3 = EdgLop
                        Next
                        TinIO.WriteLine(String.Format("{0} {1} {2} {3}", TriLop + 1, Op1 + 1, Op2 + 1, Op3 + 1))
                    Next
                    TinIO.Close()
                    FilOk = True
                End Using

            ' Writes a "TIN triangles" header line, then one line per triangle giving each vertex
            ' as northing, easting and elevation, each followed by a quote: the shape the .TN3
            ' reader parses back.
            Case ".TN3"
                Dim StrRcd As String
                Dim Nod As UInteger
                Dim LatStr As String
                Dim NordPt As Point3d
                Dim LastPt As Point3d
                Dim FirsPt As Point3d
                Using TinIO As New StreamWriter(FilNam, False, Encoding.Default)
                    TinIO.WriteLine("TIN triangles")
                    StrRcd = " N {0}',E {1}',Z {2}'    N {3}',E {4}',Z {5}'    N {6}',E {7}',Z {8}'    "
                    For Nod = 0 To _TriLst.Count - 1
                        'Get Points
                        FirsPt = _PntLst(CInt(_TriLst(CInt(Nod)).Id1))
                        LastPt = _PntLst(CInt(_TriLst(CInt(Nod)).Id2))
                        NordPt = _PntLst(CInt(_TriLst(CInt(Nod)).Id3))
                        LatStr = String.Format(StrRcd, FirsPt.Y, FirsPt.X, FirsPt.Z, LastPt.Y, LastPt.X, LastPt.Z, NordPt.Y, NordPt.X, NordPt.Z)
                        TinIO.WriteLine(LatStr)
                    Next
                    TinIO.Close()
                    FilOk = True
                End Using

            Case ".TTM"
                'Get Center of Extents
                Dim MiddPt As Point3d = SupExtExtents3d.Center(Extents)
                ' Neighbour values come from ComSurFileIO.TinGetNeighbors and are written
                ' unadjusted, matched to triangles by the running TmpCnt in _TriLst order.
                Dim CurNgh As List(Of ComSurFileIO.TinNeighbor) = ComSurFileIO.TinGetNeighbors(_TriLst.ToArray)

                'TTM Version Marker
                Dim SigStr As String = ("TNL TIN DTM FILE" & StrDup(20, " ")).Substring(0, 20)
                'Create TTM Description
                If GenStrings.IsInvalid(_DesStr) Then _DesStr = IO.Path.GetFileNameWithoutExtension(FilNam)
                Dim DesStr As String = (_DesStr & StrDup(32, " ")).Substring(0, 32)
                'Vertos Positions
                Dim StpVrp As Integer = 152 + (24 * _PntLst.Count)
                Dim EndVrp As Integer = StpVrp + (12 * _TriLst.Count)
                Dim StpLnp As Integer = EndVrp + (4 * _EdgLst.Count)
                Using TtmBin As New BinaryWriter(File.Open(FilNam, FileMode.Create), Encoding.ASCII)
                    'Write Header for TTM File 
                    GenBinary.WriteByte(TtmBin, 1, 1)      'Number of Bytes Following
                    GenBinary.WriteByte(TtmBin, 0, 1)      'Version Flag
                    GenBinary.WriteString(TtmBin, SigStr, 0, False)
                    GenBinary.WriteString(TtmBin, DesStr, 0, False)
                    GenBinary.WriteByte(TtmBin, 1, 1)      'Int Point Z Dec
                    GenBinary.WriteByte(TtmBin, 1, 1)      'Int Point N and E Dec
                    GenBinary.WriteByte(TtmBin, 1, 1)      'Int Coor Format
                    GenBinary.WriteDouble(TtmBin, MiddPt.Y, 1)    'Origin N Total
                    GenBinary.WriteDouble(TtmBin, MiddPt.X, 1)    'Origin E Total
                    GenBinary.WriteDouble(TtmBin, _MinNor, 1)
                    GenBinary.WriteDouble(TtmBin, _MinEas, 1)
                    GenBinary.WriteDouble(TtmBin, _MaxNor, 1)
                    GenBinary.WriteDouble(TtmBin, _MaxEas, 1)
                    GenBinary.WriteByte(TtmBin, 8, 1)      'Int Easting and Northing Fmt
                    GenBinary.WriteByte(TtmBin, 8, 1)      'Int Elevation Fmt
                    GenBinary.WriteByte(TtmBin, 2, 1)      'Int Index Fmt
                    GenBinary.WriteByte(TtmBin, 2, 1)      'Int Remark Type
                    ' Block table: start, count and bytes per block for vertices, triangles and
                    ' edges, then one final 18-byte record, in the order the reader takes them.
                    GenBinary.WriteInt32(TtmBin, 152, 1)
                    GenBinary.WriteInt32(TtmBin, _PntLst.Count, 1)
                    GenBinary.WriteInt16(TtmBin, 24, 1)
                    GenBinary.WriteInt32(TtmBin, StpVrp, 1)
                    GenBinary.WriteInt32(TtmBin, _TriLst.Count, 1)
                    GenBinary.WriteInt16(TtmBin, 12, 1)
                    GenBinary.WriteInt32(TtmBin, EndVrp, 1)
                    GenBinary.WriteInt32(TtmBin, _EdgLst.Count, 1)
                    GenBinary.WriteInt16(TtmBin, 4, 1)
                    GenBinary.WriteInt32(TtmBin, StpLnp, 1)
                    GenBinary.WriteInt32(TtmBin, 1, 1)
                    GenBinary.WriteInt16(TtmBin, 18, 1)
                    'Write Padding Data for Unused Empty Item Type Descriptions
                    Dim Lenact As Integer = CInt(152 - TtmBin.BaseStream.Position)
                    GenBinary.WriteString(TtmBin, StrDup(Lenact, ControlChars.NullChar), 0, False)
                    'Fill the Vertos ... 
                    For Each Pnt In _PntLst
                        GenBinary.WriteDouble(TtmBin, Pnt.Y - MiddPt.Y, 1)
                        GenBinary.WriteDouble(TtmBin, Pnt.X - MiddPt.X, 1)
                        GenBinary.WriteDouble(TtmBin, Pnt.Z, 1)
                    Next
                    'Fill the Lincod Rows
                    Dim TmpCnt As Integer = 0
                    For Each Tri In _TriLst
                        ' Indices are written one-based as Int16. CShort throws OverflowException
                        ' once an index plus one exceeds 32767, which limits this writer to 32767
                        ' points.
                        GenBinary.WriteInt16(TtmBin, CShort(Tri.Id1 + 1), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(Tri.Id2 + 1), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(Tri.Id3 + 1), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(CurNgh(TmpCnt).Id1), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(CurNgh(TmpCnt).Id2), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(CurNgh(TmpCnt).Id3), 1)
                        TmpCnt += 1
                    Next
                    'Now Write the Remainder of the Data
                    For Each Edg In _EdgLst
                        GenBinary.WriteInt16(TtmBin, CShort(Edg.Id1 + 1), 1)
                        GenBinary.WriteInt16(TtmBin, CShort(Edg.Id2 + 1), 1)
                    Next
                    ' The final record needs at least one triangle, since _TriLst(0) throws
                    ' ArgumentOutOfRangeException on an empty surface. A Triangle is built from
                    ' the first triangle's vertices and indexed with -1. The record holds that
                    ' point's northing and easting offsets, then the Int16 value 1: 18 bytes in
                    ' all.
                    Dim FilTri As TinTriangle = _TriLst(0)
                    Dim FirsPt As Point3d = _PntLst(CInt(_TriLst(0).Id1))
                    Dim SecdPt As Point3d = _PntLst(CInt(_TriLst(0).Id2))
                    Dim ThirdPt As Point3d = _PntLst(CInt(_TriLst(0).Id3))
                    Dim FourTri As New Triangle(FirsPt, SecdPt, ThirdPt, 0)
                    Dim FourPt As Point3d = FourTri(-1)
                    GenBinary.WriteDouble(TtmBin, FourPt.Y - MiddPt.Y, 1)
                    GenBinary.WriteDouble(TtmBin, FourPt.X - MiddPt.X, 1)
                    GenBinary.WriteInt16(TtmBin, 1, 1)
                    TtmBin.Close()
                End Using
                FilOk = True

            ' Writes the TSURF text format with one-based VRTX ids and TRGL lines referring to
            ' them; the .TS reader maps these back to zero-based positions.
            Case ".TS"
                'Write a GoCAD File
                Using GocIO As New StreamWriter(FilNam, False, Encoding.Default)
                    GocIO.WriteLine("GOCAD TSurf 1")
                    GocIO.WriteLine("HEADER {")
                    GocIO.WriteLine("name:" & IO.Path.GetFileNameWithoutExtension(FilNam))
                    GocIO.WriteLine("}")
                    GocIO.WriteLine("TFACE")
                    'Vertos
                    For VerLop = 0 To _PntLst.Count - 1
                        GocIO.WriteLine(String.Format("VRTX {0} {1} {2} {3}", VerLop + 1, _PntLst(VerLop).X, _PntLst(VerLop).Y, _PntLst(VerLop).Z))
                    Next
                    'Triangles
                    Dim GocTri As TinTriangle
                    For TriLop = 0 To _TriLst.Count - 1
                        GocTri = _TriLst(TriLop)
                        GocIO.WriteLine($"TRGL {GocTri.Id1 + 1} {GocTri.Id2 + 1} {GocTri.Id3 + 1}")
                    Next
                    GocIO.WriteLine("END")
                    GocIO.Close()
                    FilOk = True
                End Using

            ' Points are written as northing, easting and elevation with zero-based ids, and faces
            ' list those ids, the forms the .XML reader expects. Names and the description are
            ' wrapped by GenStrings.InQuotes.
            Case ".XML"
                'Export a LandXML File
                Using XmlFil As New StreamWriter(FilNam, False, Encoding.Default)
                    XmlFil.WriteLine("<?xml version='1.0'?>")
                    XmlFil.WriteLine("<LandXML xmlns='http://www.landxml.org/schema/LandXML-1.2' xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xsi:schemaLocation='http://www.landxml.org/schema/LandXML-1.2 http://www.landxml.org/schema/LandXML-1.2/LandXML-1.2.xsd' date='2020-06-29' time='18:14:22' version='1.2' language='English' readOnly='false'>")
                    XmlFil.WriteLine("  <Project name='" & IO.Path.GetFileNameWithoutExtension(FilNam) & "'/>")
                    If _InsUni > 0 Then
                        XmlFil.WriteLine("  <Units>")
                        Select Case _InsUni
                            Case 2
                                XmlFil.WriteLine(StrDup(4, " ") & "<Imperial linearUnit='foot' areaUnit='squareFoot' volumeUnit='cubicYard' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                            Case 6
                                XmlFil.WriteLine(StrDup(4, " ") & "<Metric linearUnit='meter' areaUnit='squareMeter' volumeUnit='cubicMeter' angularUnit='decimal degrees' directionUnit='decimal degrees' temperatureUnit='fahrenheit' pressureUnit='inHG'/>")
                        End Select
                        XmlFil.WriteLine("  </Units>")
                    End If
                    XmlFil.WriteLine("  <Application name='MapWorks' version='" & My.Application.Info.Version.ToString & "' manufacturer='AlreMex LLC' manufacturerURL='www.alremex.com'/>")
                    'Write <Surfaces> Section
                    XmlFil.WriteLine("  <Surfaces>")
                    XmlFil.WriteLine("    <Surface name=" & GenStrings.InQuotes(IO.Path.GetFileNameWithoutExtension(FilNam), """") & " desc=" & GenStrings.InQuotes(_DesStr, """") & ">")
                    XmlFil.WriteLine("      <Definition surfType=" & GenStrings.InQuotes("TIN", """") & ">")
                    XmlFil.WriteLine("        <Pnts>")
                    'Write Points
                    For VerLop = 0 To _PntLst.Count - 1
                        ' The single quotes in the format string are swapped for double quotes
                        ' before formatting.
                        XmlFil.WriteLine(String.Format("          <P id='{0}'>{1} {2} {3}</P>".Replace("'", """"), VerLop, _PntLst(VerLop).Y, _PntLst(VerLop).X, _PntLst(VerLop).Z))
                    Next
                    XmlFil.WriteLine("        </Pnts>")
                    'Write Triangles
                    XmlFil.WriteLine("        <Faces>")
                    For TriLop = 0 To _TriLst.Count - 1
                        XmlFil.WriteLine($"          <F>{_TriLst(TriLop).Id1} {_TriLst(TriLop).Id2} {_TriLst(TriLop).Id3}</F>")
                    Next
                    XmlFil.WriteLine("        </Faces>")
                    XmlFil.WriteLine("      </Definition>")
                    XmlFil.WriteLine("    </Surface>")
                    XmlFil.WriteLine("  </Surfaces>")
                    XmlFil.WriteLine("</LandXML>")
                    'Close the File
                    XmlFil.Close()
                End Using
                FilOk = True

        End Select

        'Restore the Locale
        System.Threading.Thread.CurrentThread.CurrentCulture = SavLoc
        _ValSur = True
        Return FilOk
    End Function

    ''' <summary>
    ''' Copies the older header's description, project code, date and extents into the fields. The
    ''' older .MST path calls this before deciding whether the body is readable, so these values
    ''' apply even when the body is skipped.
    ''' </summary>
    Private Sub SetVarsFromHeader(UseHed As OldHeader)
        _DesStr = UseHed.DesStr
        _PrjCod = UseHed.PrjCod.ToString
        _DatTim = UseHed.DatTim
        _MinEas = UseHed.EasMin
        _MinNor = UseHed.NorMin
        _MinElv = UseHed.ElvMin
        _MaxEas = UseHed.EasMax
        _MaxNor = UseHed.NorMax
        _MaxElv = UseHed.ElvMax
    End Sub

    ''' <summary>
    ''' Returns the smaller of Count and the number of whole records that fit in the bytes after the
    ''' current position, and never less than zero. With 200 bytes left, 20-byte records and a
    ''' claimed count of 1,000,000, it returns 10; a negative count returns 0. Long arithmetic keeps
    ''' the subtraction and comparison from overflowing.
    ''' </summary>
    Private Shared Function BoundedCapacity(Count As Integer, DatStr As Stream, RcdLen As Integer) As Integer
        Dim AvlRcd As Long = Math.Max(0L, DatStr.Length - DatStr.Position) \ RcdLen
        Return CInt(Math.Max(0L, Math.Min(CLng(Count), AvlRcd)))
    End Function

    ''' <summary>
    ''' Widens the six extents fields to include AddPnt; starting from the constructor sentinels,
    ''' the first call sets them all to that point.
    ''' </summary>
    Private Sub UpdateExtents(AddPnt As Point3d)
        _MinNor = Math.Min(_MinNor, AddPnt.Y)
        _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
        _MinEas = Math.Min(_MinEas, AddPnt.X)
        _MaxEas = Math.Max(_MaxEas, AddPnt.X)
        _MinElv = Math.Min(_MinElv, AddPnt.Z)
        _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
    End Sub

#Region "Structures"
    ''' <summary>
    ''' Temporary record used while reading a .PNT file. The point number is kept as a string and
    ''' converted back with CDbl for the above-7 filter, and the code is kept as text. Only the
    ''' coordinates reach the surface.
    ''' </summary>
    Private Structure SvyPoint
        Public Point As String
        Public Easting As Double
        Public Northing As Double
        Public Elevation As Double
        Public Description As String
    End Structure

#End Region

End Class
