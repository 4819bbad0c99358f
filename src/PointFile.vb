Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml.Linq
Imports DotNetSupp

''' <summary>
''' A point file: Import reads its survey points, Export writes SurveyPoints. The extension picks
''' the format. Read and written: comma/tab/space delimited P,N,E,Z,D text (*.asc, *.auf, *.csv,
''' *.dat, *.txt; "#" starts a comment) and Excel OpenXML sheets (*.xlsx, columns A to E as
''' P,N,E,Z,D). Read only: Leica GSI (*.gsi) and Trimble JobXML (*.jxl). Written only: dBase
''' (*.dbf), DXF points (*.dxf), script (*.scr), ESRI PointZ shape (*.shp with *.shx, *.dbf) and
''' LandXML CgPoints (*.xml). Any other extension is not read (IsValid stays False) or written
''' (Export returns False).
''' </summary>
Public Class PointFile
  '
  Private _PntLst As New List(Of SurveyPoint)               'Survey Points
  Private _ValFil As Boolean = False                        'File Read
  '
  ''' <summary>
  ''' True once Import has read a file of a known format, even one with no points.
  ''' </summary>
  Public ReadOnly Property IsValid() As Boolean
    Get
      Return _ValFil
    End Get
  End Property
  '
  ''' <summary>
  ''' The points read by Import, or the points Export writes. The list itself is kept, not a copy.
  ''' </summary>
  Public Property SurveyPoints() As List(Of SurveyPoint)
    Get
      Return _PntLst
    End Get
    Set(ByVal value As List(Of SurveyPoint))
      _PntLst = If(value, New List(Of SurveyPoint))
    End Set
  End Property
  '
  ''' <summary>
  ''' Replaces SurveyPoints with the points of FilNam. A missing file or an unread format leaves
  ''' the list empty and IsValid False.
  ''' </summary>
  Public Sub Import(ByVal FilNam As String)
    _PntLst = New List(Of SurveyPoint)
    _ValFil = False
    If Not File.Exists(FilNam) Then Exit Sub
    Select Case Path.GetExtension(FilNam).ToUpper
      Case ".ASC", ".AUF", ".CSV", ".DAT", ".TXT"
        For Each LinStr As String In File.ReadAllLines(FilNam, Encoding.Default)
          Dim AddPnt As SurveyPoint = TextPoint(LinStr)
          If AddPnt IsNot Nothing Then _PntLst.Add(AddPnt)
        Next
        _ValFil = True
      Case ".GSI"
        For Each LinStr As String In File.ReadAllLines(FilNam, Encoding.Default)
          Dim AddPnt As SurveyPoint = GsiPoint(LinStr)
          If AddPnt IsNot Nothing Then _PntLst.Add(AddPnt)
        Next
        _ValFil = True
      Case ".JXL"
        Dim JobDoc As XDocument = XDocument.Load(FilNam)
        For Each PntRec As XElement In JobDoc.Descendants("PointRecord")
          ' A deleted record, or one without grid coordinates (an observation), is not a point.
          If CStr(PntRec.Element("Deleted")) = "true" Then Continue For
          Dim GrdRec As XElement = If(PntRec.Element("Grid"), PntRec.Element("ComputedGrid"))
          If GrdRec Is Nothing OrElse GrdRec.Element("North") Is Nothing OrElse GrdRec.Element("East") Is Nothing Then Continue For
          Dim AddPnt As New SurveyPoint
          AddPnt.Point = CStr(PntRec.Element("Name"))
          AddPnt.Northing = GenStrings.ToDouble(CStr(GrdRec.Element("North")))
          AddPnt.Easting = GenStrings.ToDouble(CStr(GrdRec.Element("East")))
          AddPnt.Elevation = GenStrings.ToDouble(CStr(GrdRec.Element("Elevation")))
          AddPnt.RawDescription = If(CStr(PntRec.Element("Code")), "")
          AddPnt.IsValid = True
          _PntLst.Add(AddPnt)
        Next
        _ValFil = True
      Case ".XLSX"
        For Each RowLst As List(Of String) In SheetRows(FilNam)
          Dim AddPnt As SurveyPoint = FieldPoint(RowLst)
          If AddPnt IsNot Nothing Then _PntLst.Add(AddPnt)
        Next
        _ValFil = True
    End Select
  End Sub
  '
  ''' <summary>
  ''' Writes SurveyPoints to FilNam, replacing it. Returns False for a format not written.
  ''' </summary>
  Public Function Export(ByVal FilNam As String) As Boolean
    Dim InvCul As CultureInfo = CultureInfo.InvariantCulture
    Select Case Path.GetExtension(FilNam).ToUpper
      Case ".ASC", ".AUF", ".CSV", ".DAT", ".TXT"
        Using StrWri As New StreamWriter(FilNam, False, Encoding.Default)
          For Each SvyPnt As SurveyPoint In _PntLst
            StrWri.WriteLine(String.Join(",", PointFields(SvyPnt)))
          Next
          StrWri.Close()
        End Using
        Return True
      Case ".DBF"
        DbfWrite(FilNam)
        Return True
      Case ".DXF"  'A POINT and a TEXT of its number for each point, on the point's layer
        Using StrWri As New StreamWriter(FilNam, False, Encoding.Default)
          StrWri.NewLine = vbCrLf
          StrWri.WriteLine("  0" & vbCrLf & "SECTION" & vbCrLf & "  2" & vbCrLf & "ENTITIES")
          For Each SvyPnt As SurveyPoint In _PntLst
            Dim LayNam As String = If(GenStrings.IsValid(SvyPnt.Layer), SvyPnt.Layer, "0")
            Dim CrdStr As String = " 10" & vbCrLf & SvyPnt.Easting.ToString(InvCul) & vbCrLf & " 20" & vbCrLf & SvyPnt.Northing.ToString(InvCul) & vbCrLf & " 30" & vbCrLf & SvyPnt.Elevation.ToString(InvCul)
            StrWri.WriteLine("  0" & vbCrLf & "POINT" & vbCrLf & "  8" & vbCrLf & LayNam & vbCrLf & CrdStr)
            StrWri.WriteLine("  0" & vbCrLf & "TEXT" & vbCrLf & "  8" & vbCrLf & LayNam & vbCrLf & CrdStr & vbCrLf & " 40" & vbCrLf & "1.0" & vbCrLf & "  1" & vbCrLf & SvyPnt.Point)
          Next
          StrWri.WriteLine("  0" & vbCrLf & "ENDSEC" & vbCrLf & "  0" & vbCrLf & "EOF")
          StrWri.Close()
        End Using
        Return True
      Case ".SCR"  'A POINT command for each point
        Using StrWri As New StreamWriter(FilNam, False, Encoding.Default)
          For Each SvyPnt As SurveyPoint In _PntLst
            StrWri.WriteLine("_.POINT " & SvyPnt.Easting.ToString(InvCul) & "," & SvyPnt.Northing.ToString(InvCul) & "," & SvyPnt.Elevation.ToString(InvCul))
          Next
          StrWri.Close()
        End Using
        Return True
      Case ".SHP"
        ShpWrite(FilNam)
        DbfWrite(Path.ChangeExtension(FilNam, ".dbf"))
        Return True
      Case ".XLSX"
        Dim RowLst As New List(Of List(Of String))
        RowLst.Add(New List(Of String) From {"Point", "Northing", "Easting", "Elevation", "Description"})
        For Each SvyPnt As SurveyPoint In _PntLst
          RowLst.Add(PointFields(SvyPnt))
        Next
        SheetWrite(FilNam, RowLst)
        Return True
      Case ".XML"  'LandXML 1.2 CgPoints, coordinates as northing easting elevation
        Dim LxmNsp As XNamespace = "http://www.landxml.org/schema/LandXML-1.2"
        Dim CgpElm As New XElement(LxmNsp + "CgPoints")
        For Each SvyPnt As SurveyPoint In _PntLst
          CgpElm.Add(New XElement(LxmNsp + "CgPoint", New XAttribute("name", SvyPnt.Point), New XAttribute("desc", If(SvyPnt.RawDescription, "")),
                                  SvyPnt.Northing.ToString(InvCul) & " " & SvyPnt.Easting.ToString(InvCul) & " " & SvyPnt.Elevation.ToString(InvCul)))
        Next
        Dim LxmDoc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                                    New XElement(LxmNsp + "LandXML", New XAttribute("version", "1.2"),
                                                 New XAttribute("date", Now.ToString("yyyy-MM-dd")), New XAttribute("time", Now.ToString("HH:mm:ss")), CgpElm))
        LxmDoc.Save(FilNam)
        Return True
    End Select
    Return False
  End Function
  '
  '------------------
  ' Private Functions
  '------------------
  '
  ''' <summary>
  ''' Point number, northing, easting, elevation and description as text.
  ''' </summary>
  Private Function PointFields(ByVal SvyPnt As SurveyPoint) As List(Of String)
    Dim InvCul As CultureInfo = CultureInfo.InvariantCulture
    Return New List(Of String) From {SvyPnt.Point, SvyPnt.Northing.ToString(InvCul), SvyPnt.Easting.ToString(InvCul), SvyPnt.Elevation.ToString(InvCul), If(SvyPnt.RawDescription, "")}
  End Function
  '
  ''' <summary>
  ''' A point from P,N,E,Z[,D] fields, or Nothing when there are fewer than four or N, E or Z is
  ''' not a number (a heading line). Fields after the fifth belong to the description.
  ''' </summary>
  Private Function FieldPoint(ByVal FldLst As List(Of String), Optional ByVal FldSep As String = ",") As SurveyPoint
    If FldLst.Count < 4 Then Return Nothing
    Dim NorVal, EasVal, ElvVal As Double
    If Not Double.TryParse(FldLst(1), NumberStyles.Float, CultureInfo.InvariantCulture, NorVal) Then Return Nothing
    If Not Double.TryParse(FldLst(2), NumberStyles.Float, CultureInfo.InvariantCulture, EasVal) Then Return Nothing
    If Not Double.TryParse(FldLst(3), NumberStyles.Float, CultureInfo.InvariantCulture, ElvVal) Then Return Nothing
    Dim AddPnt As New SurveyPoint
    AddPnt.Point = FldLst(0)
    AddPnt.Northing = NorVal
    AddPnt.Easting = EasVal
    AddPnt.Elevation = ElvVal
    AddPnt.RawDescription = String.Join(FldSep, FldLst.Skip(4))
    AddPnt.IsValid = True
    Return AddPnt
  End Function
  '
  ''' <summary>
  ''' A point from a delimited line: comma, else tab, else runs of spaces separate the fields, and
  ''' quotes around a field are dropped. Blank and "#" comment lines give Nothing.
  ''' </summary>
  Private Function TextPoint(ByVal LinStr As String) As SurveyPoint
    LinStr = LinStr.Trim
    If LinStr.Length = 0 OrElse LinStr.StartsWith("#") Then Return Nothing
    Dim FldSep As String = " "
    Dim FldArr As String()
    If LinStr.Contains(",") Then
      FldSep = ","
      FldArr = LinStr.Split(","c)
    ElseIf LinStr.Contains(vbTab) Then
      FldSep = vbTab
      FldArr = LinStr.Split(CChar(vbTab))
    Else
      FldArr = LinStr.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
    End If
    Return FieldPoint(FldArr.Select(Function(FldStr) FldStr.Trim.Trim(""""c)).ToList, FldSep)
  End Function
  '
  ''' <summary>
  ''' A point from one GSI block (GSI-8, or GSI-16 when it starts with "*"). Word 11 holds the
  ''' point number, 81, 82 and 83 easting, northing and elevation, 71 the code. The sixth character
  ''' of a word is its unit: 0 and 1 give three decimals, 6 and 7 four, 8 five. A block without
  ''' a point number and coordinates gives Nothing.
  ''' </summary>
  Private Function GsiPoint(ByVal LinStr As String) As SurveyPoint
    Dim AddPnt As New SurveyPoint
    Dim HasNum As Boolean = False, HasCrd As Boolean = False
    For Each GsiWrd As String In LinStr.Replace("*", "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      If GsiWrd.Length < 8 Then Continue For
      Dim DatStr As String = GsiWrd.Substring(7)
      Select Case GsiWrd.Substring(0, 2)
        Case "11"
          AddPnt.Point = DatStr.TrimStart("0"c)
          If AddPnt.Point.Length = 0 Then AddPnt.Point = "0"
          HasNum = True
        Case "71"
          AddPnt.RawDescription = DatStr.TrimStart("0"c)
        Case "81", "82", "83"
          Dim DecCnt As Integer = 3
          Select Case GsiWrd.Substring(5, 1)
            Case "6", "7" : DecCnt = 4
            Case "8" : DecCnt = 5
          End Select
          Dim CrdVal As Double = GenStrings.ToDouble(DatStr) / (10 ^ DecCnt)
          If GsiWrd.Substring(6, 1) = "-" Then CrdVal = -CrdVal
          Select Case GsiWrd.Substring(0, 2)
            Case "81" : AddPnt.Easting = CrdVal : HasCrd = True
            Case "82" : AddPnt.Northing = CrdVal : HasCrd = True
            Case "83" : AddPnt.Elevation = CrdVal
          End Select
      End Select
    Next
    If Not (HasNum AndAlso HasCrd) Then Return Nothing
    AddPnt.IsValid = True
    Return AddPnt
  End Function
  '
  ''' <summary>
  ''' The cell texts of the first worksheet of an OpenXML workbook, row by row, columns A onward
  ''' (an empty cell gives an empty text). Shared and inline strings are both read.
  ''' </summary>
  Private Function SheetRows(ByVal FilNam As String) As List(Of List(Of String))
    Dim RetLst As New List(Of List(Of String))
    Dim SsmNsp As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
    Using ZipArc As New System.IO.Compression.ZipArchive(File.OpenRead(FilNam), System.IO.Compression.ZipArchiveMode.Read)
      Dim StrLst As New List(Of String)
      Dim StrEnt As System.IO.Compression.ZipArchiveEntry = ZipArc.GetEntry("xl/sharedStrings.xml")
      If StrEnt IsNot Nothing Then
        Using StrStm As Stream = StrEnt.Open()
          For Each SiElm As XElement In XDocument.Load(StrStm).Root.Elements(SsmNsp + "si")
            StrLst.Add(String.Concat(SiElm.Descendants(SsmNsp + "t").Select(Function(TxtElm) TxtElm.Value)))
          Next
        End Using
      End If
      Dim ShtEnt As System.IO.Compression.ZipArchiveEntry = ZipArc.Entries.Where(Function(ZipEnt) ZipEnt.FullName.StartsWith("xl/worksheets/sheet")).OrderBy(Function(ZipEnt) ZipEnt.FullName).FirstOrDefault
      If ShtEnt Is Nothing Then Return RetLst
      Using ShtStm As Stream = ShtEnt.Open()
        For Each RowElm As XElement In XDocument.Load(ShtStm).Descendants(SsmNsp + "row")
          Dim RowLst As New List(Of String)
          For Each CelElm As XElement In RowElm.Elements(SsmNsp + "c")
            ' The column letters of the reference place the cell, so skipped cells stay empty.
            Dim ColInd As Integer = 0
            For Each RefChr As Char In CStr(CelElm.Attribute("r")).TakeWhile(Function(ChkChr) Char.IsLetter(ChkChr))
              ColInd = ColInd * 26 + (AscW(Char.ToUpper(RefChr)) - AscW("A"c) + 1)
            Next
            Do While RowLst.Count < ColInd - 1
              RowLst.Add("")
            Loop
            Dim CelTxt As String
            Select Case CStr(CelElm.Attribute("t"))
              Case "s" : CelTxt = StrLst(GenStrings.ToInteger(CStr(CelElm.Element(SsmNsp + "v"))))
              Case "inlineStr" : CelTxt = String.Concat(CelElm.Descendants(SsmNsp + "t").Select(Function(TxtElm) TxtElm.Value))
              Case Else : CelTxt = If(CStr(CelElm.Element(SsmNsp + "v")), "")
            End Select
            RowLst.Add(CelTxt)
          Next
          RetLst.Add(RowLst)
        Next
      End Using
    End Using
    Return RetLst
  End Function
  '
  ''' <summary>
  ''' Writes an OpenXML workbook of one sheet: texts as inline strings, numbers as numbers.
  ''' </summary>
  Private Sub SheetWrite(ByVal FilNam As String, ByVal RowLst As List(Of List(Of String)))
    Dim SsmNsp As XNamespace = "http://schemas.openxmlformats.org/spreadsheetml/2006/main"
    Dim RelNsp As XNamespace = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
    Dim PkgNsp As XNamespace = "http://schemas.openxmlformats.org/package/2006/relationships"
    Dim CtpNsp As XNamespace = "http://schemas.openxmlformats.org/package/2006/content-types"
    Dim DatElm As New XElement(SsmNsp + "sheetData")
    For RowInd As Integer = 0 To RowLst.Count - 1
      Dim RowElm As New XElement(SsmNsp + "row", New XAttribute("r", RowInd + 1))
      For ColInd As Integer = 0 To RowLst(RowInd).Count - 1
        Dim CelRef As String = ChrW(AscW("A"c) + ColInd) & (RowInd + 1)
        Dim CelTxt As String = RowLst(RowInd)(ColInd)
        Dim NumVal As Double
        If ColInd > 0 AndAlso Double.TryParse(CelTxt, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal) Then
          RowElm.Add(New XElement(SsmNsp + "c", New XAttribute("r", CelRef), New XElement(SsmNsp + "v", CelTxt)))
        Else
          RowElm.Add(New XElement(SsmNsp + "c", New XAttribute("r", CelRef), New XAttribute("t", "inlineStr"), New XElement(SsmNsp + "is", New XElement(SsmNsp + "t", CelTxt))))
        End If
      Next
      DatElm.Add(RowElm)
    Next
    Dim ZipDic As New Dictionary(Of String, XDocument) From {
      {"[Content_Types].xml", New XDocument(New XElement(CtpNsp + "Types",
        New XElement(CtpNsp + "Default", New XAttribute("Extension", "rels"), New XAttribute("ContentType", "application/vnd.openxmlformats-package.relationships+xml")),
        New XElement(CtpNsp + "Default", New XAttribute("Extension", "xml"), New XAttribute("ContentType", "application/xml")),
        New XElement(CtpNsp + "Override", New XAttribute("PartName", "/xl/workbook.xml"), New XAttribute("ContentType", "application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml")),
        New XElement(CtpNsp + "Override", New XAttribute("PartName", "/xl/worksheets/sheet1.xml"), New XAttribute("ContentType", "application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml"))))},
      {"_rels/.rels", New XDocument(New XElement(PkgNsp + "Relationships",
        New XElement(PkgNsp + "Relationship", New XAttribute("Id", "rId1"), New XAttribute("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"), New XAttribute("Target", "xl/workbook.xml"))))},
      {"xl/workbook.xml", New XDocument(New XElement(SsmNsp + "workbook", New XAttribute(XNamespace.Xmlns + "r", RelNsp.NamespaceName),
        New XElement(SsmNsp + "sheets", New XElement(SsmNsp + "sheet", New XAttribute("name", "Points"), New XAttribute("sheetId", "1"), New XAttribute(RelNsp + "id", "rId1")))))},
      {"xl/_rels/workbook.xml.rels", New XDocument(New XElement(PkgNsp + "Relationships",
        New XElement(PkgNsp + "Relationship", New XAttribute("Id", "rId1"), New XAttribute("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"), New XAttribute("Target", "worksheets/sheet1.xml"))))},
      {"xl/worksheets/sheet1.xml", New XDocument(New XElement(SsmNsp + "worksheet", DatElm))}}
    Using ZipArc As New System.IO.Compression.ZipArchive(File.Open(FilNam, FileMode.Create), System.IO.Compression.ZipArchiveMode.Create)
      For Each ZipKvp As KeyValuePair(Of String, XDocument) In ZipDic
        Using EntStm As Stream = ZipArc.CreateEntry(ZipKvp.Key).Open()
          ZipKvp.Value.Save(EntStm)
        End Using
      Next
    End Using
  End Sub
  '
  ''' <summary>
  ''' Writes a dBase III table with the fields POINT, NORTHING, EASTING, ELEVATION and DESC, one
  ''' record a point in list order (the attribute table of the shape file too).
  ''' </summary>
  Private Sub DbfWrite(ByVal FilNam As String)
    Dim FldLst As New List(Of Tuple(Of String, Char, Integer, Integer)) From {
      Tuple.Create("POINT", "C"c, 20, 0), Tuple.Create("NORTHING", "N"c, 18, 4), Tuple.Create("EASTING", "N"c, 18, 4),
      Tuple.Create("ELEVATION", "N"c, 18, 4), Tuple.Create("DESC", "C"c, 64, 0)}
    Dim RecLen As Integer = 1 + FldLst.Sum(Function(FldDef) FldDef.Item3)
    Using BinWri As New BinaryWriter(File.Open(FilNam, FileMode.Create), Encoding.ASCII)
      BinWri.Write(CByte(3))
      BinWri.Write(CByte(Now.Year - 1900)) : BinWri.Write(CByte(Now.Month)) : BinWri.Write(CByte(Now.Day))
      BinWri.Write(_PntLst.Count)
      BinWri.Write(CShort(32 + 32 * FldLst.Count + 1))
      BinWri.Write(CShort(RecLen))
      BinWri.Write(New Byte(19) {})
      For Each FldDef In FldLst
        Dim NamByt(10) As Byte
        Encoding.ASCII.GetBytes(FldDef.Item1).CopyTo(NamByt, 0)
        BinWri.Write(NamByt)
        BinWri.Write(CByte(AscW(FldDef.Item2)))
        BinWri.Write(0)
        BinWri.Write(CByte(FldDef.Item3)) : BinWri.Write(CByte(FldDef.Item4))
        BinWri.Write(New Byte(13) {})
      Next
      BinWri.Write(CByte(&HD))
      For Each SvyPnt As SurveyPoint In _PntLst
        Dim ValLst As New List(Of String) From {SvyPnt.Point, SvyPnt.Northing.ToString("F4", CultureInfo.InvariantCulture),
                                                SvyPnt.Easting.ToString("F4", CultureInfo.InvariantCulture), SvyPnt.Elevation.ToString("F4", CultureInfo.InvariantCulture), If(SvyPnt.RawDescription, "")}
        Dim RecStr As New StringBuilder(" ")
        For FldInd As Integer = 0 To FldLst.Count - 1
          Dim FldWid As Integer = FldLst(FldInd).Item3
          Dim FldStr As String = If(ValLst(FldInd), "")
          If FldStr.Length > FldWid Then FldStr = FldStr.Substring(0, FldWid)
          ' Text is left aligned and numbers right aligned in their width.
          RecStr.Append(If(FldLst(FldInd).Item2 = "C"c, FldStr.PadRight(FldWid), FldStr.PadLeft(FldWid)))
        Next
        BinWri.Write(Encoding.ASCII.GetBytes(RecStr.ToString))
      Next
      BinWri.Write(CByte(&H1A))
      BinWri.Close()
    End Using
  End Sub
  '
  ''' <summary>
  ''' Writes the points as an ESRI PointZ shape file (type 11) and its index (*.shx).
  ''' </summary>
  Private Sub ShpWrite(ByVal FilNam As String)
    Dim MinEas As Double = 0.0, MinNor As Double = 0.0, MinElv As Double = 0.0
    Dim MaxEas As Double = 0.0, MaxNor As Double = 0.0, MaxElv As Double = 0.0
    If _PntLst.Count > 0 Then
      MinEas = _PntLst.Min(Function(SvyPnt) SvyPnt.Easting) : MaxEas = _PntLst.Max(Function(SvyPnt) SvyPnt.Easting)
      MinNor = _PntLst.Min(Function(SvyPnt) SvyPnt.Northing) : MaxNor = _PntLst.Max(Function(SvyPnt) SvyPnt.Northing)
      MinElv = _PntLst.Min(Function(SvyPnt) SvyPnt.Elevation) : MaxElv = _PntLst.Max(Function(SvyPnt) SvyPnt.Elevation)
    End If
    ' A record is an 8-byte header and 36 bytes of content (type, X, Y, Z, M); lengths count
    ' 16-bit words.
    Using ShpWri As New BinaryWriter(File.Open(FilNam, FileMode.Create)), ShxWri As New BinaryWriter(File.Open(Path.ChangeExtension(FilNam, ".shx"), FileMode.Create))
      For Each HdrWri As BinaryWriter In {ShpWri, ShxWri}
        HdrWri.Write(GenConvert.EndianInteger(9994))
        HdrWri.Write(New Byte(19) {})
        Dim FilLen As Integer = If(HdrWri Is ShpWri, 100 + 44 * _PntLst.Count, 100 + 8 * _PntLst.Count)
        HdrWri.Write(GenConvert.EndianInteger(FilLen \ 2))
        HdrWri.Write(1000)
        HdrWri.Write(11)
        HdrWri.Write(MinEas) : HdrWri.Write(MinNor) : HdrWri.Write(MaxEas) : HdrWri.Write(MaxNor)
        HdrWri.Write(MinElv) : HdrWri.Write(MaxElv) : HdrWri.Write(0.0) : HdrWri.Write(0.0)
      Next
      For PntInd As Integer = 0 To _PntLst.Count - 1
        ShxWri.Write(GenConvert.EndianInteger((100 + 44 * PntInd) \ 2))
        ShxWri.Write(GenConvert.EndianInteger(18))
        ShpWri.Write(GenConvert.EndianInteger(PntInd + 1))
        ShpWri.Write(GenConvert.EndianInteger(18))
        ShpWri.Write(11)
        ShpWri.Write(_PntLst(PntInd).Easting) : ShpWri.Write(_PntLst(PntInd).Northing)
        ShpWri.Write(_PntLst(PntInd).Elevation) : ShpWri.Write(0.0)
      Next
    End Using
  End Sub
  '
End Class
