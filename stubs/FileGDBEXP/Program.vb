' Replacement of MapFilGdb's FileGDB export helper FileGDBEXP.exe (not the real tool), written from its caller
' MapFileGdb.vb (the export of Accept_Click), taking the arguments it passes:
'   FileGDBEXP.exe "<temp>tempfile" "<folder.gdb>"
' It reads the DataSet the export wrote (tempfile.xsd / tempfile.xml: _ALLPRJ_ lists the tables with their
' shape type and EPSG code, _ALLPTS_ holds the numbered X, Y, Z, each table's rows point into it by _CRDBEG_ and
' _CRDEND_ and carry the attribute columns) and writes each table as a feature class of the .gdb folder: points,
' lines or polygons with Z, its attribute fields and its system, through a CSV file and GDAL's ogr2ogr.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace FileGDBEXP

  Module Program

    Function Main(Args As String()) As Integer
      If Args.Length <> 2 Then Return Fail("usage: FileGDBEXP.exe <data file, no extension> <folder.gdb>")
      Dim DatFil As String = Args(0)
      Dim GdbFol As String = Args(1)
      Try
        Dim DatSet As New DataSet
        DatSet.ReadXmlSchema(DatFil & ".xsd")
        DatSet.ReadXml(DatFil & ".xml")
        Dim PtsDic As New Dictionary(Of Integer, String)
        For Each PntRow As DataRow In DatSet.Tables("_ALLPTS_").Rows
          PtsDic(PntRow("I")) = String.Join(" ", {PntRow("X"), PntRow("Y"), PntRow("Z")}.Select(Function(V) CDbl(V).ToString("R", CultureInfo.InvariantCulture)))
        Next
        ' The folder dialog makes the folder empty: GDAL creates the FileGDB in its place.
        If Directory.Exists(GdbFol) AndAlso Not Directory.EnumerateFileSystemEntries(GdbFol).Any Then Directory.Delete(GdbFol)
        For Each PrjRow As DataRow In DatSet.Tables("_ALLPRJ_").Rows
          Dim TblNam As String = PrjRow("TblNam")
          Dim ShpTyp As String = If(IsDBNull(PrjRow("ShpTyp")), "", PrjRow("ShpTyp"))
          ' Tables without a shape type (no geometry of their own) are not written.
          Dim GeoTyp As String = If(ShpTyp = "Point", "POINT", If(ShpTyp = "Polyline", "LINESTRING", If(ShpTyp = "Polygon", "POLYGON", "")))
          If GeoTyp = "" Then Continue For
          Dim DatTbl As DataTable = DatSet.Tables(TblNam)
          ' The attribute fields: every column but the internal ones (_CRDBEG_, _CRDEND_).
          Dim ColLst As List(Of DataColumn) = DatTbl.Columns.Cast(Of DataColumn).Where(Function(C) Not C.ColumnName.StartsWith("_") AndAlso Not C.ColumnName.EndsWith("_")).ToList
          Dim CsvFil As String = DatFil & "_" & TblNam & ".csv"
          Dim CsvTxt As New StringBuilder("WKT")
          For Each DatCol As DataColumn In ColLst : CsvTxt.Append("," & Quoted(DatCol.ColumnName)) : Next
          CsvTxt.AppendLine()
          For Each DatRow As DataRow In DatTbl.Rows
            If IsDBNull(DatRow("_CRDBEG_")) OrElse IsDBNull(DatRow("_CRDEND_")) Then Continue For
            Dim CrdLst As New List(Of String)
            For CrdIdx As Integer = DatRow("_CRDBEG_") To DatRow("_CRDEND_") : CrdLst.Add(PtsDic(CrdIdx)) : Next
            ' The export keeps a polygon's ring open: the WKT ring ends on its first point.
            If GeoTyp = "POLYGON" Then CrdLst.Add(CrdLst(0))
            Dim CrdStr As String = "(" & String.Join(",", CrdLst) & ")"
            CsvTxt.Append(Quoted(GeoTyp & " Z " & If(GeoTyp = "POLYGON", "(" & CrdStr & ")", CrdStr)))
            For Each DatCol As DataColumn In ColLst
              Dim ColVal As Object = DatRow(DatCol)
              CsvTxt.Append("," & If(IsDBNull(ColVal), "", If(TypeOf ColVal Is String, Quoted(ColVal), Convert.ToString(ColVal, CultureInfo.InvariantCulture))))
            Next
            CsvTxt.AppendLine()
          Next
          File.WriteAllText(CsvFil, CsvTxt.ToString)
          ' The field types, for GDAL's CSV reader.
          File.WriteAllText(Path.ChangeExtension(CsvFil, ".csvt"), "WKT" & String.Concat(ColLst.Select(Function(C) "," & CsvType(C.DataType))))
          Dim EpsCod As Integer = If(IsDBNull(PrjRow("EpsCod")), 0, PrjRow("EpsCod"))
          Dim ExtCod As Integer = GdalTool.Run("ogr2ogr", {"-overwrite", "-f", "OpenFileGDB", GdbFol, CsvFil, "-oo", "KEEP_GEOM_COLUMNS=NO", "-lco", "GEOMETRY_NAME=SHAPE",
                                          "-nln", TblNam, "-nlt", GeoTyp & "Z"}.Concat(If(EpsCod > 0, {"-a_srs", "EPSG:" & EpsCod}, {})).ToArray)
          File.Delete(CsvFil)
          File.Delete(Path.ChangeExtension(CsvFil, ".csvt"))
          If ExtCod <> 0 Then Return Fail("FileGDBEXP: ogr2ogr could not write table " & TblNam & " to " & GdbFol)
        Next
        Return 0
      Catch Ex As Exception
        Return Fail("FileGDBEXP: " & Ex.Message)
      End Try
    End Function

    Private Function Quoted(ByVal TxtStr As String) As String
      Return """" & TxtStr.Replace("""", """""") & """"
    End Function

    ''' <summary>The CSV reader's field type of a column's data type.</summary>
    Private Function CsvType(ByVal ColTyp As Type) As String
      If ColTyp Is GetType(Long) Then Return "Integer64"
      If {GetType(Integer), GetType(Short), GetType(Byte)}.Contains(ColTyp) Then Return "Integer"
      If {GetType(Double), GetType(Single), GetType(Decimal)}.Contains(ColTyp) Then Return "Real"
      Return "String"
    End Function

  End Module

End Namespace
