Imports System.Globalization
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

''' <summary>
''' Borehole support for the Geo forms. A borehole is an insert of the borehole block
''' (MapDefault.GeoBorBlk) carrying xdata under GeoDatNam: "NAME¦hole" first, then one
''' "field¦value" string per header field. Its strata table (Code, Description, Thick, Depth,
''' Elevation, Strata, Split, Comment and any added columns) is kept in an Xrecord of the same
''' name in the insert's extension dictionary. Code strata tables (*.cst) are DataTable XML files.
''' </summary>
Public Module GeoBoreSupport

  ''' <summary> The registered application of the borehole xdata, also the key of its strata Xrecord. </summary>
  Public Const GeoDatNam As String = "DSMW_GEOBORE"

#Region "Borehole Objects"

  ''' <summary>
  ''' Defines the borehole block when the drawing lacks it: a circle with a cross and the name
  ''' (MapDefault.GeoBorTag) and COLLAR attributes, drawn small as it is inserted at
  ''' MapDefault.GeoBorScl. True when the block had to be made.
  ''' </summary>
  Public Function CoreBlockCheck() As Boolean
    Dim RetBol As Boolean = False
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      If SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, MapDefault.GeoBorBlk) Is Nothing Then
        Dim BlkOid As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, MapDefault.GeoBorBlk)
        Dim BlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
        ' Colour 256 is ByLayer; with the parts on layer 0 the insert's layer colours them.
        Dim DrwLst As New List(Of String)
        DrwLst.Add("LC,256,0.0,0.0,0.01")
        DrwLst.Add("LL,256,-0.015,0.0,0.015,0.0")
        DrwLst.Add("LL,256,0.0,-0.015,0.0,0.015")
        DrwLst.Add("TA,256,0.015,0.005," & MapDefault.GeoBorTag.ToUpper & ",0.01,BL")
        DrwLst.Add("TA,256,0.015,-0.015,COLLAR,0.01,BL")
        For Each EntOid As ObjectId In SupExtBlockRec.AddStrings(BlkRec, DrwLst)
          Dim BlkEnt As Entity = EntOid.GetObject(OpenMode.ForWrite)
          BlkEnt.LayerId = SupExtDatabase.ActDbs.LayerZero
        Next
        RetBol = True
      End If
      ActTrn.Commit()
    End Using
    Return RetBol
  End Function

  ''' <summary>
  ''' The borehole inserts of the drawing by hole name (the NAME entry of their xdata); a repeated
  ''' name keeps the first. The caller holds the transaction.
  ''' </summary>
  Public Function CoresInDrawing() As Dictionary(Of String, ObjectId)
    Dim RetDic As New Dictionary(Of String, ObjectId)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
    FltLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, GeoDatNam))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status = PromptStatus.OK Then
      For Each BorOid As ObjectId In SelRes.Value.GetObjectIds
        Dim BorRef As BlockReference = BorOid.GetObject(OpenMode.ForRead)
        Dim BorHed As Dictionary(Of String, String) = SupExtEntity.GetExtended(BorRef, GeoDatNam)
        If BorHed.ContainsKey("NAME") AndAlso Not RetDic.ContainsKey(BorHed("NAME")) Then RetDic.Add(BorHed("NAME"), BorOid)
      Next
    End If
    Return RetDic
  End Function

  ''' <summary>
  ''' The header of a borehole: its xdata "field¦value" entries, NAME included, keys in any case.
  ''' </summary>
  Public Function GetBoreHead(ByVal BorOid As ObjectId) As Dictionary(Of String, String)
    SupExtEditor.TransPush(SupExtEditor.ActEdt)
    Dim BorEnt As Entity = BorOid.GetObject(OpenMode.ForRead)
    Dim RetDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(BorEnt, GeoDatNam)
    SupExtEditor.TransPop(SupExtEditor.ActEdt)
    Return RetDic
  End Function

  ''' <summary>
  ''' The strata table stored with a borehole, with its own columns and types; an empty borehole
  ''' table (NewBoreEmpty) when none is stored.
  ''' </summary>
  Public Function GetBoreData(ByVal BorOid As ObjectId) As DataTable
    SupExtEditor.TransPush(SupExtEditor.ActEdt)
    Dim BorEnt As Entity = BorOid.GetObject(OpenMode.ForRead)
    Dim ResBuf As ResultBuffer = SupExtEntity.XRecordGet(BorEnt, GeoDatNam)
    SupExtEditor.TransPop(SupExtEditor.ActEdt)
    If ResBuf Is Nothing Then Return NewBoreEmpty()

    ' Layout (see SetBoreData): 70 column count, per column 2 name and 1 type, 90 row count,
    ' then one 1 text value per cell, row by row.
    Dim ResArr As TypedValue() = ResBuf.AsArray
    Dim RetTbl As New DataTable("BoreHole")
    Dim ResInd As Integer = 0
    Dim ColCnt As Integer = CInt(ResArr(ResInd).Value) : ResInd += 1
    For ColInd As Integer = 1 To ColCnt
      Dim ColNam As String = CStr(ResArr(ResInd).Value)
      Dim ColTyp As Type = Type.GetType(CStr(ResArr(ResInd + 1).Value), False)
      If ColTyp Is Nothing Then ColTyp = GetType(String)
      RetTbl.Columns.Add(ColNam, ColTyp)
      ResInd += 2
    Next
    Dim RowCnt As Integer = CInt(ResArr(ResInd).Value) : ResInd += 1
    For RowInd As Integer = 1 To RowCnt
      Dim NewRow As DataRow = RetTbl.NewRow
      For Each DatCol As DataColumn In RetTbl.Columns
        Dim CelTxt As String = CStr(ResArr(ResInd).Value) : ResInd += 1
        If DatCol.DataType Is GetType(String) Then
          NewRow(DatCol) = CelTxt
        ElseIf CelTxt.Length = 0 Then
          NewRow(DatCol) = DBNull.Value
        Else
          NewRow(DatCol) = System.Convert.ChangeType(CelTxt, DatCol.DataType, CultureInfo.InvariantCulture)
        End If
      Next
      RetTbl.Rows.Add(NewRow)
    Next
    Return RetTbl
  End Function

  ''' <summary>
  ''' Stores a strata table with a borehole, replacing any stored before; values are kept as
  ''' invariant text with the column types. The caller holds the transaction.
  ''' </summary>
  Public Sub SetBoreData(ByVal BorOid As ObjectId, ByVal DatTbl As DataTable)
    Dim ResBuf As New ResultBuffer
    ResBuf.Add(New TypedValue(70, CShort(DatTbl.Columns.Count)))
    For Each DatCol As DataColumn In DatTbl.Columns
      ResBuf.Add(New TypedValue(2, DatCol.ColumnName))
      ResBuf.Add(New TypedValue(1, DatCol.DataType.FullName))
    Next
    Dim RowLst As New List(Of DataRow)
    For Each DatRow As DataRow In DatTbl.Rows
      If DatRow.RowState <> DataRowState.Deleted Then RowLst.Add(DatRow)
    Next
    ResBuf.Add(New TypedValue(90, RowLst.Count))
    For Each DatRow As DataRow In RowLst
      For Each DatCol As DataColumn In DatTbl.Columns
        Dim CelVal As Object = DatRow(DatCol)
        Dim CelTxt As String = ""
        If Not IsDBNull(CelVal) AndAlso CelVal IsNot Nothing Then CelTxt = System.Convert.ToString(CelVal, CultureInfo.InvariantCulture)
        ResBuf.Add(New TypedValue(1, CelTxt))
      Next
    Next

    Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim BorEnt As Entity = BorOid.GetObject(OpenMode.ForWrite)
    If BorEnt.ExtensionDictionary.IsNull Then BorEnt.CreateExtensionDictionary()
    Dim ExtDic As DBDictionary = BorEnt.ExtensionDictionary.GetObject(OpenMode.ForWrite)
    If ExtDic.Contains(GeoDatNam) Then
      Dim OldXrc As Xrecord = CType(ExtDic(GeoDatNam), ObjectId).GetObject(OpenMode.ForWrite)
      OldXrc.Data = ResBuf
    Else
      Dim NewXrc As New Xrecord
      NewXrc.Data = ResBuf
      ExtDic.SetAt(GeoDatNam, NewXrc)
      ActTrn.AddNewlyCreatedDBObject(NewXrc, True)
    End If
  End Sub

  ''' <summary>
  ''' An empty borehole strata table: Code, Description, Thick, Depth, Elevation, Strata, Split
  ''' and Comment, in the order the editor's grid reads by position.
  ''' </summary>
  Public Function NewBoreEmpty() As DataTable
    Dim RetTbl As New DataTable("BoreHole")
    RetTbl.Columns.Add("Code", GetType(String))
    RetTbl.Columns.Add("Description", GetType(String))
    RetTbl.Columns.Add("Thick", GetType(Double))
    RetTbl.Columns.Add("Depth", GetType(Double))
    RetTbl.Columns.Add("Elevation", GetType(Double))
    RetTbl.Columns.Add("Strata", GetType(String))
    RetTbl.Columns.Add("Split", GetType(String))
    RetTbl.Columns.Add("Comment", GetType(String))
    Return RetTbl
  End Function

  ''' <summary>
  ''' An empty borehole strata table with the saved editor layout: column name to type name
  ''' ("String", "Double", "Long" ...); an unknown type name gives a text column.
  ''' </summary>
  Public Function NewBoreFields(ByVal ColFld As Dictionary(Of String, String)) As DataTable
    Dim RetTbl As New DataTable("BoreHole")
    For Each ColDef As KeyValuePair(Of String, String) In ColFld
      Dim ColTyp As Type = Nothing
      ' The Visual Basic names first (the editor tags BTU "Long"), then the System type names.
      Select Case ColDef.Value.Trim.ToUpper
        Case "LONG" : ColTyp = GetType(Long)
        Case "INTEGER" : ColTyp = GetType(Integer)
        Case "SHORT" : ColTyp = GetType(Short)
        Case "DATE" : ColTyp = GetType(Date)
        Case Else : ColTyp = Type.GetType("System." & ColDef.Value.Trim, False, True)
      End Select
      If ColTyp Is Nothing Then ColTyp = GetType(String)
      RetTbl.Columns.Add(ColDef.Key, ColTyp)
    Next
    Return RetTbl
  End Function

  ''' <summary>
  ''' Reads a CorePro drillhole file (*.hol): "field=value" header lines (blank and ";" lines
  ''' skipped), then a comma or tab separated heading line naming the strata columns, then one line
  ''' per stratum from the top down. HolDat gets NAME (the file name unless the header gives one)
  ''' and the header fields; HolTbl gets the borehole columns plus the file's other columns as
  ''' text, and Depth and Elevation are run down from Thick and COLLAR where the file leaves them
  ''' out. False when the file cannot be read.
  ''' </summary>
  Public Function CoreProRead(ByVal FilNam As String, ByVal HolDat As Dictionary(Of String, String), ByVal HolTbl As DataTable) As Boolean
    If Not IO.File.Exists(FilNam) Then Return False
    Dim FilLin As String()
    Try
      FilLin = IO.File.ReadAllLines(FilNam, System.Text.Encoding.Default)
    Catch ex As IO.IOException
      Return False
    End Try

    ' NAME goes in first so that it is the first xdata entry written from HolDat.
    HolDat("NAME") = IO.Path.GetFileNameWithoutExtension(FilNam)
    For Each BorCol As DataColumn In NewBoreEmpty().Columns
      If Not HolTbl.Columns.Contains(BorCol.ColumnName) Then HolTbl.Columns.Add(BorCol.ColumnName, BorCol.DataType)
    Next

    Dim ColLst As List(Of String) = Nothing
    Dim SepChr As Char = ","c
    Dim HasDep As Boolean = False
    Dim HasElv As Boolean = False
    For Each LinStr As String In FilLin
      Dim LinTxt As String = LinStr.Trim
      If LinTxt.Length = 0 OrElse LinTxt.StartsWith(";") Then Continue For
      If ColLst Is Nothing Then
        If LinTxt.Contains("=") Then
          Dim EquPos As Integer = LinTxt.IndexOf("="c)
          Dim HdrKey As String = LinTxt.Substring(0, EquPos).Trim
          If HdrKey.Length > 0 Then HolDat(HdrKey) = LinTxt.Substring(EquPos + 1).Trim
        Else
          ' The first other line is the strata heading; its separator serves the rows too.
          SepChr = IIf(LinTxt.Contains(ControlChars.Tab), ControlChars.Tab, ","c)
          ColLst = New List(Of String)
          For Each ColNam As String In LinTxt.Split(SepChr)
            Dim UseNam As String = ColNam.Trim
            ' Heading names match the borehole columns in any case.
            For Each BorCol As DataColumn In HolTbl.Columns
              If BorCol.ColumnName.ToUpper = UseNam.ToUpper Then UseNam = BorCol.ColumnName
            Next
            If UseNam.Length > 0 AndAlso Not HolTbl.Columns.Contains(UseNam) Then HolTbl.Columns.Add(UseNam, GetType(String))
            If UseNam = "Depth" Then HasDep = True
            If UseNam = "Elevation" Then HasElv = True
            ColLst.Add(UseNam)
          Next
        End If
      Else
        Dim ValLst As String() = LinTxt.Split(SepChr)
        Dim NewRow As DataRow = HolTbl.NewRow
        For ColInd As Integer = 0 To Math.Min(ColLst.Count, ValLst.Length) - 1
          If ColLst(ColInd).Length = 0 Then Continue For
          Dim ValTxt As String = ValLst(ColInd).Trim
          If HolTbl.Columns(ColLst(ColInd)).DataType Is GetType(Double) Then
            NewRow(ColLst(ColInd)) = GenStrings.ToDouble(ValTxt)
          Else
            NewRow(ColLst(ColInd)) = ValTxt
          End If
        Next
        HolTbl.Rows.Add(NewRow)
      End If
    Next

    ' As in the other imports, depth runs down from 0 and elevation from the collar by thickness.
    Dim ColElv As Double = 0.0
    For Each HdrEnt As KeyValuePair(Of String, String) In HolDat
      If HdrEnt.Key.ToUpper.StartsWith("COLLAR") Then ColElv = GenStrings.ToDouble(HdrEnt.Value)
    Next
    Dim DepSum As Double = 0.0
    Dim ElvSum As Double = ColElv
    For Each DatRow As DataRow In HolTbl.Rows
      Dim ThkVal As Double = GenStrings.ToDouble(DatRow("Thick"))
      DepSum += ThkVal
      ElvSum -= ThkVal
      If Not HasDep Then DatRow("Depth") = DepSum
      If Not HasElv Then DatRow("Elevation") = ElvSum
    Next
    Return True
  End Function

#End Region

#Region "Strata Tables"

  ''' <summary>
  ''' An empty code strata table: Code, Strata, Color, Layer, Fill (hatch pattern), Scale, Angle and
  ''' Highlight ("R,G,B"); the text columns default to "", but Layer to none (DBNull), which the
  ''' drawing forms read as "keep the layer of the dialog".
  ''' </summary>
  Public Function StrataTableNew() As DataTable
    Dim RetTbl As New DataTable("Strata")
    For Each ColNam As String In New String() {"Code", "Strata", "Color", "Layer", "Fill"}
      RetTbl.Columns.Add(ColNam, GetType(String)).DefaultValue = If(ColNam = "Layer", CObj(DBNull.Value), "")
    Next
    RetTbl.Columns.Add("Scale", GetType(Double))
    RetTbl.Columns.Add("Angle", GetType(Double))
    RetTbl.Columns.Add("Highlight", GetType(String)).DefaultValue = ""
    Return RetTbl
  End Function

  ''' <summary>
  ''' Reads a code strata table written by StrataTablePut into the StrataTableNew columns (a
  ''' missing file gives the empty table); empty text cells read as "", but an empty Layer stays none.
  ''' </summary>
  Public Function StrataTableGet(ByVal FilNam As String) As DataTable
    Dim RetTbl As DataTable = StrataTableNew()
    GenDataTable.LoadData(RetTbl, FilNam)
    For Each DatRow As DataRow In RetTbl.Rows
      For Each DatCol As DataColumn In RetTbl.Columns
        If DatCol.ColumnName = "Layer" AndAlso Not IsDBNull(DatRow(DatCol)) AndAlso CStr(DatRow(DatCol)).Length = 0 Then DatRow(DatCol) = DBNull.Value
        If DatCol.DataType Is GetType(String) AndAlso DatCol.ColumnName <> "Layer" AndAlso IsDBNull(DatRow(DatCol)) Then DatRow(DatCol) = ""
      Next
    Next
    RetTbl.AcceptChanges()
    Return RetTbl
  End Function

  ''' <summary> Writes a code strata table (schema and rows) as XML. </summary>
  Public Sub StrataTablePut(ByVal FilNam As String, ByVal DatTbl As DataTable)
    GenDataTable.SaveData(DatTbl, FilNam)
  End Sub

#End Region

End Module
