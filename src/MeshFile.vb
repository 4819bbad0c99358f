' Loads a triangle mesh from .3DS, .DAE, .OBJ, .PLY or .STL files into one shared point list and
' one triangle list, whose three Id fields index that point list. It writes those lists back out
' as .CSV, .DXF, or ASCII or binary .STL. Import fills the private fields that the properties
' expose, while Export only reads them, so every triangle Id must be a valid position in Points
' before exporting. Materials maps a material name to a colour string; it is seeded with EMPTY and
' filled from a sibling .mtl file and from OBJ usemtl names. UpdateExtents widens a running
' bounding box that Extents reports, and progress and timing are echoed to the active editor
' around both operations.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Public Class MeshFile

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
    ''' Built on each read from the six fields kept by UpdateExtents. Only the OBJ, PLY and STL
    ''' readers feed that method, so DAE points and lists assigned through Points leave it
    ''' unchanged. Before any point is added, the minimum corner holds Double.MaxValue and the
    ''' maximum corner holds Double.MinValue.
    ''' </summary>
    Public ReadOnly Property Extents As Extents3d
        Get
            Dim MinPnt As New Point3d(_MinEas, _MinNor, _MinElv)
            Dim MaxPnt As New Point3d(_MaxEas, _MaxNor, _MaxElv)
            Return New Extents3d(MinPnt, MaxPnt)
        End Get
    End Property
    ''' <summary>
    ''' Returns the live dictionary, so callers that add to it change what Import later finds. Keys
    ''' are material names as Import stored them, uppercased. Values are four comma-separated
    ''' numbers: a leading 255 (128 for GLASS) followed by red, green and blue.
    ''' </summary>
    Public ReadOnly Property Materials As Dictionary(Of String, String)
        Get
            Return _MatDic
        End Get
    End Property
    ''' <summary>
    ''' Replacing this list does not touch the extents or the validity flag, and every triangle Id
    ''' must stay a valid index into it for Export to succeed.
    ''' </summary>
    Public Property Points As List(Of Point3d)
        Get
            Return _PntLst
        End Get
        Set(value As List(Of Point3d))
            _PntLst = value
        End Set
    End Property
    ''' <summary>
    ''' Each MesTriangle carries three zero-based indices into Points and a material name, which
    ''' Import sets to a key of Materials.
    ''' </summary>
    Public Property Triangles As List(Of MeshSupport.MesTriangle)
        Get
            Return _TriLst
        End Get
        Set(value As List(Of MeshSupport.MesTriangle))
            _TriLst = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by Import. It is true when the DAE, OBJ or PLY reader ends with at least one point
    ''' and one triangle, and true after any STL read even if the file held no facets.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return _ValMes
        End Get
    End Property

    ''' <summary>
    ''' Appends to the lists and adds the EMPTY material with Dictionary.Add, so it expects a fresh
    ''' instance; a second call on the same object throws ArgumentException at that Add.
    ''' </summary>
    Public Sub Import(FilNam As String)
        ' Start time for the elapsed seconds echoed at the end.
        Dim DtaTim As Date = Now
        ' Material given to each new triangle; it stays EMPTY unless an OBJ usemtl line changes
        ' it.
        Dim ColNam As String = "EMPTY"

        _MatDic.Add(ColNam, "255,128,128,128")

        ' The optional .mtl file is looked for beside the mesh file with the same base name,
        ' whatever the mesh format.
        Dim MatNam As String = System.IO.Path.ChangeExtension(FilNam, ".mtl")
        If System.IO.File.Exists(MatNam) Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading Material File ... ", False)
            DoEvents()

            Dim ColKey As String = ""
            Using MatSR As IO.StreamReader = New IO.StreamReader(MatNam)
                While MatSR.Peek >= 0
                    ' Uppercasing here is what lets NEWMTL names match OBJ USEMTL names, which are
                    ' uppercased the same way.
                    Dim ActLin As String = StripDouble(MatSR.ReadLine.Trim).ToUpper
                    Dim LinArr As New List(Of String)(ActLin.Split(CChar(" ")))
                    If LinArr(0) = "NEWMTL" Then
                        ' A Kd line that comes before any newmtl line is stored under the empty
                        ' key.
                        ColKey = LinArr(1)
                    ElseIf LinArr(0) = "KD" Then
                        ' Kd holds diffuse red, green and blue in 0..1. Each is scaled to 0..255
                        ' and converted to Byte with rounding: Kd 0.5 0.25 1 gives 127.5, 63.75
                        ' and 255, so the entry is "255,128,64,255". A component above 1 or below
                        ' 0 overflows Byte and throws.
                        Dim R As Byte = CDbl(LinArr(1)) * 255
                        Dim G As Byte = CDbl(LinArr(2)) * 255
                        Dim B As Byte = CDbl(LinArr(3)) * 255
                        ' Add throws on a repeated material name, including one named EMPTY.
                        _MatDic.Add(ColKey, "255," & R & "," & G & "," & B)
                    End If
                End While
                MatSR.Close()
            End Using

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading Material File, Done.", True)
            DoEvents()
        End If

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading MESH File ... ", False)
        DoEvents()

        ' Matched on the uppercased extension. Any other extension reads nothing and leaves
        ' _ValMes as it was, so the closing echo reports on its earlier value.
        Select Case System.IO.Path.GetExtension(FilNam).ToUpper
            Case ".3DS"
                Using BinR As New System.IO.BinaryReader(IO.File.Open(FilNam, IO.FileMode.Open, IO.FileAccess.Read))
                    BinR.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                    ' The file opens with one head chunk: a 2-byte id, then a 4-byte length that
                    ' counts the 6 header bytes.
                    Dim HdrUID As UInt16 = BinR.ReadUInt16 'Head Chunk
                    Dim HdrLen As UInt32 = BinR.ReadUInt32
                    ' Walks the sub-chunks in order. Seeking ActLen - 6 past each 6-byte header
                    ' lands on the next header; for example, a chunk of length 20 has its 14 body
                    ' bytes skipped.
                    Do Until BinR.BaseStream.Position >= BinR.BaseStream.Length
                        Dim ActUID As UInt16 = BinR.ReadUInt16 'Sub Chunk
                        Dim ActLen As UInt32 = BinR.ReadUInt32
                        Dim ActHex As String = Hex(ActUID)
                        ' A length below 6 cannot cover its own header, so the walk stops there.
                        If ActLen < 6 Then Exit Do
                        BinR.BaseStream.Seek(ActLen - 6, IO.SeekOrigin.Current)
                    Loop
                    BinR.Close()
                End Using
                _DesStr = "Imported Binary 3DS file " & FilNam
                _DatTim = Now
            Case ".DAE"
                Dim XmlDoc As New System.Xml.XmlDocument
                XmlDoc.Load(FilNam)
                XmlDoc.Normalize()

                Dim PntIdx As Integer = 0
                ' Every mesh element anywhere in the document is read, and each appends its points
                ' and triangles to the shared lists.
                Dim MshLst As Xml.XmlNodeList = XmlDoc.DocumentElement.GetElementsByTagName("mesh")
                For Each MshNod As Xml.XmlNode In MshLst
                    ' Position sources of this mesh only, keyed by their id so the vertices
                    ' element can look them up.
                    Dim SouDic As New Dictionary(Of String, List(Of Point3d))
                    For Each SubNod As Xml.XmlNode In MshNod.ChildNodes
                        If SubNod.Name = "source" Then
                            ' Only sources whose first child is a float_array are considered. The
                            ' accessor's param names are concatenated, so a source is used as
                            ' positions only when they spell X, Y, Z in that order.
                            If SubNod.HasChildNodes AndAlso SubNod.FirstChild.Name = "float_array" Then
                                Dim AccTyp As String = ""
                                Dim SubIDX As String = SubNod.Attributes.GetNamedItem("id").Value()
                                If SubNod.LastChild.Name = "technique_common" AndAlso SubNod.LastChild.FirstChild.Name = "accessor" Then
                                    Dim AccNod As Xml.XmlNode = SubNod.LastChild.FirstChild
                                    For Each ParNod As Xml.XmlNode In AccNod
                                        AccTyp &= ParNod.Attributes.Item("name").Value
                                    Next
                                End If
                                If AccTyp = "XYZ" Then
                                    ' The source's inner text is split on spaces, and the tokens
                                    ' are taken in threes as x, y, z.
                                    Dim ValLst As New List(Of String)(StripDouble(SubNod.InnerText).Trim.Split(CChar(" ")))
                                    Dim LinIdx As Integer = 0
                                    Dim SubPnt As New List(Of Point3d)
                                    For Each ValTxt As String In ValLst
                                        Dim ActEas As Double = ToDouble(ValLst.Item(LinIdx + 0))
                                        Dim ActNor As Double = ToDouble(ValLst.Item(LinIdx + 1))
                                        Dim ActElv As Double = ToDouble(ValLst.Item(LinIdx + 2))
                                        Dim CooPnt As New Point3d(ActEas, ActNor, ActElv)
                                        SubPnt.Add(CooPnt)
                                        LinIdx += 3
                                        ' Stops once every token is consumed; 9 tokens make three
                                        ' points with LinIdx 0, 3 and 6. A token count not
                                        ' divisible by three makes Item throw
                                        ' ArgumentOutOfRangeException.
                                        If LinIdx = ValLst.Count Then Exit For
                                    Next
                                    SouDic.Add(SubIDX, SubPnt)
                                End If
                            End If
                        ElseIf SubNod.Name = "vertices" Then
                            For Each VerNod As Xml.XmlNode In SubNod.ChildNodes
                                Dim VerSem As String = VerNod.Attributes.GetNamedItem("semantic").Value()
                                Dim VerSou As String = VerNod.Attributes.GetNamedItem("source").Value()
                                If VerSem = "POSITION" Then
                                    ' PntIdx records where this mesh's positions start in the
                                    ' shared list, so its zero-based triangle indices can be
                                    ' shifted to global ones; if 100 points were already loaded,
                                    ' local index 5 becomes 105.
                                    PntIdx = _PntLst.Count
                                    ' Substring(1) drops the leading '#' of the COLLADA source
                                    ' reference so it matches the source id key.
                                    _PntLst.AddRange(SouDic(VerSou.Substring(1)))
                                End If
                            Next
                        ElseIf SubNod.Name = "triangles" AndAlso SubNod.HasChildNodes Then
                            ' Counts the inputs other than VERTEX, because each triangle corner in
                            ' the index list occupies that many indices plus one.
                            Dim InpCnt As Integer = 0
                            For Each TriNod As Xml.XmlNode In SubNod.ChildNodes
                                If TriNod.Attributes.Count > 0 AndAlso TriNod.Attributes.GetNamedItem("semantic").Value <> "VERTEX" Then
                                    InpCnt += 1
                                End If
                            Next
                            ' The triangles element's inner text gathers its children's text,
                            ' which here is the index list.
                            Dim TriLst As New List(Of String)(SubNod.InnerText.Trim.Split(CChar(" ")))
                            Dim LinIdx As Integer = 0
                            ' Stride between corners. With VERTEX and NORMAL inputs InpCnt is 1
                            ' and the stride is 2, so "0 0 1 1 2 2" yields Id1 0, Id2 1, Id3 2.
                            ' The vertex index is read from the first slot of each group.
                            InpCnt = IIf(InpCnt = 0, 1, InpCnt + 1)
                            ' The For Each only drives repetition. LinIdx advances three strides
                            ' per triangle, and the loop ends when it reaches exactly the token
                            ' count.
                            For Each ValTxt As String In TriLst
                                Dim AddMes As New MeshSupport.MesTriangle
                                AddMes.Id1 = GenStrings.ToInteger(TriLst.Item(LinIdx)) + PntIdx
                                LinIdx = LinIdx + InpCnt
                                AddMes.Id2 = GenStrings.ToInteger(TriLst.Item(LinIdx)) + PntIdx
                                LinIdx = LinIdx + InpCnt
                                AddMes.Id3 = GenStrings.ToInteger(TriLst.Item(LinIdx)) + PntIdx
                                AddMes.Mat = ColNam
                                _TriLst.Add(AddMes)
                                LinIdx = LinIdx + InpCnt
                                If LinIdx = TriLst.Count Then Exit For
                            Next
                        End If
                    Next
                    ' Recomputed after each mesh from the cumulative lists, so the value left by
                    ' the last mesh stands.
                    _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
                Next
            Case ".OBJ"
                Using ObjTR As New IO.StreamReader(FilNam)
                    Do While ObjTR.Peek >= 0
                        ' Lines are uppercased, so the V, F and USEMTL keywords and the material
                        ' names are compared in upper case.
                        Dim ActLin As String = StripDouble(ObjTR.ReadLine.Trim).ToUpper
                        Dim LinArr As New List(Of String)(ActLin.Split(CChar(" ")))
                        If LinArr(0) = "V" Then
                            Dim ActEas As Double = ToDouble(LinArr(1))
                            Dim ActNor As Double = ToDouble(LinArr(2))
                            Dim ActElv As Double = ToDouble(LinArr(3))
                            Dim CooPnt As New Point3d(ActEas, ActNor, ActElv)
                            UpdateExtents(CooPnt)
                            _PntLst.Add(CooPnt)
                        ElseIf LinArr(0) = "F" Then
                            'Remove all unnecessary information that's not needed
                            For LinIdx As Integer = 1 To LinArr.Count - 1
                                LinArr.Item(LinIdx) = StripAfter(LinArr.Item(LinIdx), "/")
                            Next
                            Dim AddMes As New MeshSupport.MesTriangle
                            ' OBJ indices start at 1, so 1 is subtracted to index _PntLst.
                            AddMes.Id1 = GenStrings.ToInteger(LinArr(1)) - 1
                            AddMes.Id2 = GenStrings.ToInteger(LinArr(2)) - 1
                            AddMes.Id3 = GenStrings.ToInteger(LinArr(3)) - 1
                            AddMes.Mat = ColNam
                            _TriLst.Add(AddMes)
                            ' Faces with more than three corners are split as a fan. "F 1 2 3 4 5"
                            ' gives (0,1,2) above, then (2,3,0) and (3,4,0) here: n - 2 triangles
                            ' for n corners.
                            If LinArr.Count > 4 Then
                                For FacAdd As Integer = 1 To LinArr.Count - 4
                                    AddMes.Id1 = GenStrings.ToInteger(LinArr(2 + FacAdd)) - 1
                                    AddMes.Id2 = GenStrings.ToInteger(LinArr(3 + FacAdd)) - 1
                                    AddMes.Id3 = GenStrings.ToInteger(LinArr(1)) - 1
                                    _TriLst.Add(AddMes)
                                Next
                            End If
                        ElseIf LinArr(0) = "USEMTL" Then
                            ' Triangles after this line take the new material. A name with no .mtl
                            ' entry gets a colour from NameToString.
                            ColNam = LinArr(1)
                            If Not _MatDic.ContainsKey(ColNam) Then _MatDic.Add(ColNam, NameToString(ColNam))
                        End If
                    Loop
                    ObjTR.Close()
                End Using
                _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
            Case ".PLY"
                Using PlyTR As New IO.StreamReader(FilNam)
                    PlyTR.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                    ' Only files whose first line reads ply, in any case, are parsed; otherwise
                    ' the lists stay as they were.
                    If PlyTR.ReadLine.ToUpper = "PLY" Then
                        Dim AddMes As New MeshSupport.MesTriangle
                        ' One MesTriangle is filled for every face, and its material stays EMPTY.
                        AddMes.Mat = ColNam

                        ' False while the header is read; END_HEADER switches to the data section.
                        Dim VerReg As Boolean = False
                        Dim VerStr As String = ""
                        Dim VerNum As Integer
                        Dim VerCnt As Integer
                        Dim FacNum As Integer
                        Dim FacCnt As Integer
                        Do While PlyTR.Peek >= 0
                            Dim ActLin As String = StripDouble(PlyTR.ReadLine.Trim).ToUpper
                            Dim LinArr As New List(Of String)(ActLin.Split(CChar(" ")))
                            If VerReg Then
                                ' After the header, the first VerNum lines are vertices, with the
                                ' first three tokens as x, y, z and any further tokens ignored.
                                ' The next FacNum lines are faces.
                                If VerCnt < VerNum Then
                                    Dim ActEas As Double = ToDouble(LinArr(0))
                                    Dim ActNor As Double = ToDouble(LinArr(1))
                                    Dim ActElv As Double = ToDouble(LinArr(2))
                                    Dim CooPnt As New Point3d(ActEas, ActNor, ActElv)
                                    UpdateExtents(CooPnt)
                                    _PntLst.Add(CooPnt)
                                    VerCnt += 1
                                ElseIf FacCnt < FacNum Then
                                    ' The first token is the corner count. Triangles are kept as
                                    ' they are, and a quad a b c d is split into (a,b,c) and
                                    ' (c,d,a). Other counts add no triangle but still count as a
                                    ' face line.
                                    Select Case LinArr(0)
                                        Case "3"
                                            ' PLY indices are zero-based and are used without
                                            ' offset.
                                            AddMes.Id1 = GenStrings.ToInteger(LinArr(1))
                                            AddMes.Id2 = GenStrings.ToInteger(LinArr(2))
                                            AddMes.Id3 = GenStrings.ToInteger(LinArr(3))
                                            _TriLst.Add(AddMes)
                                        Case "4"
                                            AddMes.Id1 = GenStrings.ToInteger(LinArr(1))
                                            AddMes.Id2 = GenStrings.ToInteger(LinArr(2))
                                            AddMes.Id3 = GenStrings.ToInteger(LinArr(3))
                                            _TriLst.Add(AddMes)
                                            AddMes.Id1 = GenStrings.ToInteger(LinArr(3))
                                            AddMes.Id2 = GenStrings.ToInteger(LinArr(4))
                                            AddMes.Id3 = GenStrings.ToInteger(LinArr(1))
                                            _TriLst.Add(AddMes)
                                    End Select
                                    FacCnt += 1
                                End If
                            Else
                                ' Header lines set the element counts from their third token;
                                ' "element vertex 8" gives VerNum 8.
                                If ActLin.StartsWith("ELEMENT FACE") Then
                                    FacNum = GenStrings.ToInteger(LinArr.Item(2))
                                ElseIf ActLin.StartsWith("ELEMENT VERTEX") Then
                                    VerNum = GenStrings.ToInteger(LinArr.Item(2))
                                ElseIf ActLin.EndsWith("RED") Then
                                    VerStr &= "R"
                                ElseIf ActLin.EndsWith("GREEN") Then
                                    VerStr &= "G"
                                ElseIf ActLin.EndsWith("BLUE") Then
                                    VerStr &= "B"
                                ElseIf ActLin = "END_HEADER" Then
                                    VerReg = True
                                End If
                            End If
                        Loop
                    End If
                    PlyTR.Close()
                End Using
                _ValMes = _PntLst.Count > 0 AndAlso _TriLst.Count > 0
            Case ".STL"
                Dim FilHdl As Integer = FreeFile()
                ' Opened with the VB runtime only to sniff the format. It reads six leading
                ' characters, the file length and, at 1-based byte position 81, the 32-bit binary
                ' facet count.
                FileOpen(FilHdl, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Read, OpenShare.Default, -1)
                Dim ActStr As String = InputString(FilHdl, 6)
                Dim FilLen As Long = LOF(FilHdl)
                Dim BinCnt As Integer = 0
                ' Files shorter than 84 bytes cannot hold a binary header, so BinCnt stays 0.
                If FilLen >= 84 Then FileGet(FilHdl, BinCnt, 81)
                FileClose(FilHdl)
                ' An ASCII STL starts with "solid", so the first six characters select the
                ' ASCII reader, unless the file length matches the binary facet count.
                If ActStr.Trim.ToUpper = "SOLID" AndAlso FilLen <> 84 + 50L * (BinCnt And &HFFFFFFFFL) Then
                    _DesStr = "Imported Ascii STL file " & FilNam
                    ' Read with the system default encoding.
                    Using StlTR As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
                        Do While StlTR.Peek >= 0
                            Dim ActLin As String = StripDouble(StlTR.ReadLine.Trim).ToUpper
                            If ActLin.StartsWith("SOLID") Then
                                ' The remaining text of the solid line, uppercased, replaces the
                                ' description set above.
                                _DesStr = ActLin.Substring(5).Trim
                            ElseIf ActLin.StartsWith("ENDSOLID") Then
                                Exit Do
                            ElseIf ActLin.StartsWith("OUTER LOOP") Then
                                Dim AddMes As New MeshSupport.MesTriangle
                                ' The three lines after outer loop are taken as the corners: token
                                ' 0 is the keyword and tokens 1 to 3 are x, y, z.
                                For VerIdx As Int16 = 1 To 3
                                    Dim AdtLin As String = StripDouble(StlTR.ReadLine.Trim).ToUpper
                                    Dim VerLst As New List(Of String)(AdtLin.Split(CChar(" ")))
                                    Dim VerLin As New Point3d(ToDouble(VerLst.Item(1)), ToDouble(VerLst.Item(2)), ToDouble(VerLst.Item(3)))
                                    ' Shared corners are merged by looking each point up in the
                                    ' list. Every lookup scans the whole list, so load time grows
                                    ' with the square of the vertex count.
                                    Dim VerIdx2 As Integer = _PntLst.IndexOf(VerLin)
                                    If VerIdx2 = -1 Then
                                        VerIdx2 = _PntLst.Count
                                        UpdateExtents(VerLin)
                                        _PntLst.Add(VerLin)
                                    End If
                                    Select Case VerIdx
                                        Case 1 : AddMes.Id1 = VerIdx2
                                        Case 2 : AddMes.Id2 = VerIdx2
                                        Case 3 : AddMes.Id3 = VerIdx2
                                    End Select
                                Next
                                AddMes.Mat = ColNam
                                _TriLst.Add(AddMes)
                            End If
                        Loop
                        StlTR.Close()
                    End Using
                    _DatTim = Now
                    ' Set however many facets were read.
                    _ValMes = True
                Else
                    _DesStr = "Imported Binary STL file " & FilNam
                    Using BinR As New System.IO.BinaryReader(IO.File.Open(FilNam, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                        BinR.BaseStream.Seek(80, System.IO.SeekOrigin.Begin)
                        Dim TriNum As UInt32 = BinR.ReadUInt32
                        ' Caps the header count at the number of whole 50-byte records the file
                        ' holds. A 684-byte file allows 12, so a header claiming 20 reads only 12.
                        Dim MaxNum As Long = Math.Max(0L, (BinR.BaseStream.Length - 84) \ 50)
                        If TriNum > MaxNum Then TriNum = CUInt(MaxNum)
                        For TriIdx As UInt32 = 1 To TriNum
                            ' Skips the stored 12-byte facet normal; Export computes normals again
                            ' from the corners.
                            BinR.BaseStream.Seek(12, IO.SeekOrigin.Current)
                            Dim AddMes As New MeshSupport.MesTriangle
                            For VerIdx As Int16 = 1 To 3
                                Dim ActEas As Single = BinR.ReadSingle
                                Dim ActNor As Single = BinR.ReadSingle
                                Dim ActElv As Single = BinR.ReadSingle
                                Dim VerLin As New Point3d(GenSingle.ToDouble(ActEas), GenSingle.ToDouble(ActNor), GenSingle.ToDouble(ActElv))
                                ' Same merge of shared corners by list lookup as in the ASCII
                                ' reader.
                                Dim VerIdx2 As Integer = _PntLst.IndexOf(VerLin)
                                If VerIdx2 = -1 Then
                                    VerIdx2 = _PntLst.Count
                                    UpdateExtents(VerLin)
                                    _PntLst.Add(VerLin)
                                End If
                                Select Case VerIdx
                                    Case 1 : AddMes.Id1 = VerIdx2
                                    Case 2 : AddMes.Id2 = VerIdx2
                                    Case 3 : AddMes.Id3 = VerIdx2
                                End Select
                            Next
                            AddMes.Mat = "EMPTY"
                            _TriLst.Add(AddMes)
                            ' Skips the 2-byte attribute field, completing the 50-byte record.
                            BinR.BaseStream.Seek(2, IO.SeekOrigin.Current)
                        Next
                        BinR.Close()
                    End Using
                    _DesStr = "Imported Binary STL file " & FilNam
                    _DatTim = Now
                    _ValMes = True
                End If
        End Select

        If _ValMes Then
            ' Elapsed time is printed with three decimals; 1.5 seconds shows as "1.500 Seconds".
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading MESH File ... " & (Now.Subtract(DtaTim).TotalSeconds.ToString("0.000 Seconds")), True)
            DoEvents()
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading MESH File ... Error Occurred!", True)
            DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Writes the current lists in the format chosen by the extension of FilNam; for .STL, FilOpt 0
    ''' or 1 selects ASCII and 2 selects binary. It returns True only when a writer ran; any other
    ''' extension or FilOpt leaves it False and echoes the error line. An existing file is
    ''' overwritten.
    ''' </summary>
    Public Function Export(FilNam As String, Optional FilOpt As Integer = 0) As Boolean
        Dim DtaTim As Date = Now
        Dim RtnVal As Boolean = False

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing MESH File ... ", False)
        DoEvents()

        Select Case System.IO.Path.GetExtension(FilNam).ToUpper
            Case ".CSV"
                Using VrtTW As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    ' CSV holds only the points, one x,y,z line each, in invariant culture so the
                    ' decimal separator is always a period.
                    For Each VrtLin As Point3d In _PntLst
                        VrtTW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}", VrtLin.X, VrtLin.Y, VrtLin.Z))
                    Next
                    VrtTW.Close()
                    RtnVal = True
                End Using
            Case ".DXF"
                ' Minimal DXF: an empty HEADER section and one ENTITIES section.
                Using Dxf12 As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                    Dxf12.WriteLine("  0")
                    Dxf12.WriteLine("SECTION")
                    Dxf12.WriteLine("  2")
                    Dxf12.WriteLine("HEADER")
                    Dxf12.WriteLine("  0")
                    Dxf12.WriteLine("ENDSEC")
                    Dxf12.WriteLine("  0")
                    Dxf12.WriteLine("SECTION")
                    Dxf12.WriteLine("  2")
                    Dxf12.WriteLine("ENTITIES")
                    ' Each triangle becomes a 3DFACE on layer 0. The fourth corner (codes
                    ' 13/23/33) repeats the third, which is how a 3DFACE stores a triangle.
                    For Each AddFac As MeshSupport.MesTriangle In _TriLst
                        Dxf12.WriteLine("  0")
                        Dxf12.WriteLine("3DFACE")
                        Dxf12.WriteLine("  8")
                        Dxf12.WriteLine("0")
                        Dxf12.WriteLine(" 10")
                        Dxf12.WriteLine(_PntLst(AddFac.Id1).X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 20")
                        Dxf12.WriteLine(_PntLst(AddFac.Id1).Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 30")
                        Dxf12.WriteLine(_PntLst(AddFac.Id1).Z.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 11")
                        Dxf12.WriteLine(_PntLst(AddFac.Id2).X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 21")
                        Dxf12.WriteLine(_PntLst(AddFac.Id2).Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 31")
                        Dxf12.WriteLine(_PntLst(AddFac.Id2).Z.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 12")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 22")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 32")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).Z.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 13")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).X.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 23")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        Dxf12.WriteLine(" 33")
                        Dxf12.WriteLine(_PntLst(AddFac.Id3).Z.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    Next
                    Dxf12.WriteLine("  0")
                    Dxf12.WriteLine("ENDSEC")
                    Dxf12.WriteLine("  0")
                    Dxf12.WriteLine("EOF")
                    Dxf12.Close()
                    RtnVal = True
                End Using
            Case ".OBJ"
                'Wavefront 3D Object
                'https://www.loc.gov/preservation/digital/formats/fdd/fdd000504.shtml#sources
            Case ".STL"
                'Stereolithography data format
                '0	"solid" followed by optional object name 
                '1	"facet",  int: num_tris
                'for each t in range(tris):
                '2	"facet normal" float, float, float
                '3	Three floats, x,y,z describe the line perpendicular to the each facet.
                '   Some STL printing software will not calculate this line and just put 0.0,0.0,0.0 instead.
                '4	"outer loop"
                'for each v in range(vertices):
                '5	"vertex" float, float, float
                '6	Again three floats describe the x,y,z coordinates of a single point
                '        "endloop"
                '        "endfacet"
                '"endsolid" followed by optional object name 
                Select FilOpt
                    Case 0, 1
                        ' The lowercased file name, without its extension, names the solid on the
                        ' first and last lines.
                        Dim ObjNam As String = System.IO.Path.GetFileNameWithoutExtension(FilNam).ToLower
                        Using StlTW As New IO.StreamWriter(FilNam, False, System.Text.Encoding.Default)
                            StlTW.WriteLine("solid " & ObjNam)
                            For TriIdx As Integer = 0 To _TriLst.Count - 1
                                Dim PntOne As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id1)
                                Dim PntTw2 As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id2)
                                Dim PntTh3 As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id3)
                                ' The normal is the cross product (P2 - P1) x (P3 - P1), left
                                ' unnormalised, so its length is twice the triangle area. P1
                                ' (0,0,0), P2 (1,0,0), P3 (0,1,0) gives (0,0,1).
                                Dim ActX As Double = ((PntTw2.Y - PntOne.Y) * (PntTh3.Z - PntOne.Z)) - ((PntTh3.Y - PntOne.Y) * (PntTw2.Z - PntOne.Z))
                                Dim ActY As Double = ((PntTw2.Z - PntOne.Z) * (PntTh3.X - PntOne.X)) - ((PntTh3.Z - PntOne.Z) * (PntTw2.X - PntOne.X))
                                Dim ActZ As Double = ((PntTw2.X - PntOne.X) * (PntTh3.Y - PntOne.Y)) - ((PntTh3.X - PntOne.X) * (PntTw2.Y - PntOne.Y))
                                Dim VctNrm As New Point3d(ActX, ActY, ActZ)
                                StlTW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "  facet normal {0} {1} {2}", VctNrm.X, VctNrm.Y, VctNrm.Z))
                                StlTW.WriteLine("    outer loop")
                                StlTW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "      vertex {0} {1} {2}", PntOne.X, PntOne.Y, PntOne.Z))
                                StlTW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "      vertex {0} {1} {2}", PntTw2.X, PntTw2.Y, PntTw2.Z))
                                StlTW.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "      vertex {0} {1} {2}", PntTh3.X, PntTh3.Y, PntTh3.Z))
                                StlTW.WriteLine("    endloop")
                                StlTW.WriteLine("  endfacet")
                            Next
                            StlTW.WriteLine("endsolid " & ObjNam)
                            StlTW.Close()
                        End Using
                        RtnVal = True
                    Case 2
                        ' FileOpen in Binary mode does not truncate an existing file, so the file
                        ' is deleted first to leave no old bytes past the new end.
                        IO.File.Delete(FilNam)
                        ' The description is padded with spaces and cut to exactly 80 characters
                        ' to fill the binary header.
                        Dim ObjHdr As String = Mid(_DesStr & StrDup(80, " "), 1, 80)
                        Dim ObjFac As Int32 = _TriLst.Count

                        Dim FilHdl As Integer = FreeFile()
                        FileOpen(FilHdl, FilNam, Microsoft.VisualBasic.OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1)
                        FilePut(FilHdl, ObjHdr, -1, False)
                        ' Int32 facet count directly after the header, followed by one 50-byte
                        ' record per triangle.
                        FilePut(FilHdl, ObjFac, -1)
                        For TriIdx As Integer = 0 To _TriLst.Count - 1
                            Dim PntOne As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id1)
                            Dim PntTw2 As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id2)
                            Dim PntTh3 As Point3d = _PntLst.Item(_TriLst.Item(TriIdx).Id3)
                            ' Same unnormalised cross product as in the ASCII writer.
                            Dim ActX As Double = ((PntTw2.Y - PntOne.Y) * (PntTh3.Z - PntOne.Z)) - ((PntTh3.Y - PntOne.Y) * (PntTw2.Z - PntOne.Z))
                            Dim ActY As Double = ((PntTw2.Z - PntOne.Z) * (PntTh3.X - PntOne.X)) - ((PntTh3.Z - PntOne.Z) * (PntTw2.X - PntOne.X))
                            Dim ActZ As Double = ((PntTw2.X - PntOne.X) * (PntTh3.Y - PntOne.Y)) - ((PntTh3.X - PntOne.X) * (PntTw2.Y - PntOne.Y))
                            Dim VctNrm As New Point3d(ActX, ActY, ActZ)
                            ' Values are narrowed to Single because binary STL stores 32-bit
                            ' floats.
                            FilePut(FilHdl, CSng(VctNrm.X), -1)
                            FilePut(FilHdl, CSng(VctNrm.Y), -1)
                            FilePut(FilHdl, CSng(VctNrm.Z), -1)
                            Dim ActPnt As New Point3d
                            For IdxOff As Byte = 0 To 2
                                Select Case IdxOff
                                    Case 0 : ActPnt = _PntLst.Item(_TriLst.Item(TriIdx).Id1)
                                    Case 1 : ActPnt = _PntLst.Item(_TriLst.Item(TriIdx).Id2)
                                    Case 2 : ActPnt = _PntLst.Item(_TriLst.Item(TriIdx).Id3)
                                End Select
                                FilePut(FilHdl, CSng(ActPnt.X), -1)
                                FilePut(FilHdl, CSng(ActPnt.Y), -1)
                                FilePut(FilHdl, CSng(ActPnt.Z), -1)
                            Next
                            ' Two-byte attribute field, written as zero.
                            FilePut(FilHdl, CShort(0), -1)
                        Next
                        FileClose(FilHdl)
                        RtnVal = True
                End Select
        End Select

        If RtnVal Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing MESH File ... " & (Now.Subtract(DtaTim).TotalSeconds.ToString("0.000 Seconds")), True)
            DoEvents()
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing MESH File ... Error Occurred!", True)
            DoEvents()
        End If

        Return RtnVal
    End Function

    ''' <summary>
    ''' Backing fields for the public properties; Import and Export work on them directly.
    ''' </summary>
    Private _CreNam As String = ""
    Private _DesStr As String = ""
    Private _DatTim As Date = Now
    ''' <summary>
    ''' Triangles whose Ids index _PntLst. Both lists keep growing across imports on one instance.
    ''' </summary>
    Private _TriLst As New List(Of MeshSupport.MesTriangle)
    Private _PntLst As New List(Of Point3d)
    Private _MatDic As New Dictionary(Of String, String)
    Private _ValMes As Boolean = False
    Private _HorUni As Integer = 0
    ''' <summary>
    ''' The extents start inverted, so the first real coordinate replaces them through Math.Min and
    ''' Math.Max.
    ''' </summary>
    Private _MinEas As Double = Double.MaxValue
    Private _MinNor As Double = Double.MaxValue
    Private _MinElv As Double = Double.MaxValue
    Private _MaxEas As Double = Double.MinValue
    Private _MaxNor As Double = Double.MinValue
    Private _MaxElv As Double = Double.MinValue

    ''' <summary>
    ''' Maps a usemtl name to the colour string format of Materials. Names outside the list get the
    ''' same default as EMPTY.
    ''' </summary>
    Private Function NameToString(ColNam As String) As String
        Dim RtnVal As String = "255,128,128,128" '  Empty

        Select Case ColNam.ToUpper
            Case "BLACK" : RtnVal = "255,0,0,0"
            Case "BLUE" : RtnVal = "255,0,0,255"
            Case "DKGREY" : RtnVal = "255,64,64,64"
            Case "GLASS" : RtnVal = "128,201,219,220"
            Case "GOLD" : RtnVal = "255,255,215,0"
            Case "GREEN" : RtnVal = "255,0,128,0"
            Case "ORANGE" : RtnVal = "255,255,165,0"
            Case "PURPLE" : RtnVal = "255,128,0,128"
            Case "RED" : RtnVal = "255,255,0,0"
            Case "WHITE" : RtnVal = "255,255,255,255"
            Case "YELLOW" : RtnVal = "255,255,255,0"
        End Select

        Return RtnVal
    End Function
    ''' <summary>
    ''' Widens the running bounding box by one point. Because the fields start at MaxValue and
    ''' MinValue, the first point sets both corners.
    ''' </summary>
    Private Sub UpdateExtents(AddPnt As Point3d)
        _MinNor = Math.Min(_MinNor, AddPnt.Y)
        _MaxNor = Math.Max(_MaxNor, AddPnt.Y)
        _MinEas = Math.Min(_MinEas, AddPnt.X)
        _MaxEas = Math.Max(_MaxEas, AddPnt.X)
        _MinElv = Math.Min(_MinElv, AddPnt.Z)
        _MaxElv = Math.Max(_MaxElv, AddPnt.Z)
    End Sub

End Class
