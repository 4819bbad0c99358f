' Replacement of MapFilGdb's FileGDB import helper FileGDBIMP.exe (not the real tool), written from its caller
' MapFileGdb.vb (FilSel_Click of the import page, then DrawDataSet), taking the arguments it passes:
'   FileGDBIMP.exe "<folder.gdb>" "<temp>tempfile"
' GDAL's ogr2ogr writes each feature class of the .gdb as CSV (geometry as WKT, the field types beside it, the
' system as .prj); from those it writes tempfile.xsd / tempfile.xml in the layout the import reads: _ALLPRJ_
' (TblNam, ShpTyp Point / Polyline / Polygon, RowCnt, EpsCod, 0 when the system has no EPSG code),
' _ALLPTS_ (I, X, Y, Z) and one table per feature class whose rows point into _ALLPTS_ by _CRDBEG_ / _CRDEND_
' and carry the fields. Each part of a multi-part feature (a point, a line or a polygon's ring, closed) is a row.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Namespace FileGDBIMP

  Module Program

    Function Main(Args As String()) As Integer
      If Args.Length <> 2 Then Return Fail("usage: FileGDBIMP.exe <folder.gdb> <data file, no extension>")
      Dim GdbFol As String = Args(0)
      Dim DatFil As String = Args(1)
      Dim CsvFol As String = DatFil & "_gdb"
      Try
        If Directory.Exists(CsvFol) Then Directory.Delete(CsvFol, True)
        If GdalTool.Run("ogr2ogr", "-f", "CSV", CsvFol, GdbFol, "-lco", "GEOMETRY=AS_WKT", "-lco", "CREATE_CSVT=YES") <> 0 Then Return Fail("FileGDBIMP: ogr2ogr could not read " & GdbFol)
        Dim DatSet As New DataSet(Path.GetFileNameWithoutExtension(GdbFol.TrimEnd("\"c, "/"c)))
        Dim PrjTbl As DataTable = DatSet.Tables.Add("_ALLPRJ_")
        PrjTbl.Columns.Add("TblNam", GetType(String))
        PrjTbl.Columns.Add("ShpTyp", GetType(String))
        PrjTbl.Columns.Add("RowCnt", GetType(Integer))
        PrjTbl.Columns.Add("EpsCod", GetType(Integer))
        Dim PtsTbl As DataTable = DatSet.Tables.Add("_ALLPTS_")
        PtsTbl.Columns.Add("I", GetType(Integer))
        For Each ColNam As String In {"X", "Y", "Z"} : PtsTbl.Columns.Add(ColNam, GetType(Double)) : Next
        For Each CsvFil As String In Directory.GetFiles(CsvFol, "*.csv")
          Dim TblNam As String = Path.GetFileNameWithoutExtension(CsvFil)
          Dim TypLst As String() = File.ReadAllText(Path.ChangeExtension(CsvFil, ".csvt")).Trim.Replace("""", "").Split(","c)
          Dim DatTbl As DataTable = DatSet.Tables.Add(TblNam)
          DatTbl.Columns.Add("_CRDBEG_", GetType(Integer))
          DatTbl.Columns.Add("_CRDEND_", GetType(Integer))
          Dim ShpTyp As String = ""
          Using CsvRdr As New Microsoft.VisualBasic.FileIO.TextFieldParser(CsvFil)
            CsvRdr.SetDelimiters(",")
            CsvRdr.HasFieldsEnclosedInQuotes = True
            Dim FldNam As String() = CsvRdr.ReadFields
            For FldIdx As Integer = 1 To FldNam.Length - 1
              Dim FldTyp As String = TypLst(FldIdx).Split("("c)(0)
              DatTbl.Columns.Add(FldNam(FldIdx), If(FldTyp = "Integer", GetType(Integer), If(FldTyp = "Integer64", GetType(Long), If(FldTyp = "Real", GetType(Double), GetType(String)))))
            Next
            While Not CsvRdr.EndOfData
              Dim FldVal As String() = CsvRdr.ReadFields
              Dim WktStr As String = FldVal(0).ToUpperInvariant
              If ShpTyp = "" Then ShpTyp = If(WktStr.Contains("POLYGON"), "Polygon", If(WktStr.Contains("LINESTRING"), "Polyline", If(WktStr.Contains("POINT"), "Point", "")))
              ' The innermost parentheses hold a point, a line or a ring.
              For Each PrtMat As Match In Regex.Matches(WktStr, "\(([^()]+)\)")
                Dim DatRow As DataRow = DatTbl.NewRow
                DatRow("_CRDBEG_") = PtsTbl.Rows.Count + 1
                For Each CrdStr As String In PrtMat.Groups(1).Value.Split(","c)
                  Dim CrdVal As Double() = CrdStr.Trim.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(V) Double.Parse(V, CultureInfo.InvariantCulture)).ToArray
                  PtsTbl.Rows.Add(PtsTbl.Rows.Count + 1, CrdVal(0), CrdVal(1), If(CrdVal.Length > 2, CrdVal(2), 0.0))
                Next
                DatRow("_CRDEND_") = PtsTbl.Rows.Count
                For FldIdx As Integer = 1 To FldNam.Length - 1
                  If FldVal(FldIdx) <> "" Then DatRow(FldIdx + 1) = Convert.ChangeType(FldVal(FldIdx), DatTbl.Columns(FldIdx + 1).DataType, CultureInfo.InvariantCulture)
                Next
                DatTbl.Rows.Add(DatRow)
              Next
            End While
          End Using
          Dim PrjRow As DataRow = PrjTbl.Rows.Add(TblNam)
          PrjRow("ShpTyp") = ShpTyp
          PrjRow("RowCnt") = DatTbl.Rows.Count
          ' The system's EPSG code: the authority of the whole definition, which ends the .prj.
          Dim PrjFil As String = Path.ChangeExtension(CsvFil, ".prj")
          Dim EpsMat As Match = Regex.Match(If(File.Exists(PrjFil), File.ReadAllText(PrjFil), ""), "AUTHORITY\[""EPSG"",""(\d+)""\]\]\s*$")
          PrjRow("EpsCod") = If(EpsMat.Success, CInt(EpsMat.Groups(1).Value), 0)
        Next
        DatSet.WriteXmlSchema(DatFil & ".xsd")
        DatSet.WriteXml(DatFil & ".xml")
        Return 0
      Catch Ex As Exception
        Return Fail("FileGDBIMP: " & Ex.Message)
      Finally
        If Directory.Exists(CsvFol) Then Directory.Delete(CsvFol, True)
      End Try
    End Function

  End Module

End Namespace
