' Keeps one table of point-file formats, each filter description paired with a flag for import
' support and a flag for export support, and builds the file-dialog filter lists from it. Reading
' and writing go through PointFile: reading calls Import and then takes SurveyPoints only when
' IsValid, while writing sets SurveyPoints and then calls Export.
Option Explicit On
Option Infer Off
Option Strict On
Imports System.Drawing
Imports DotNetSupp.GenBoolean

Public Module PointSupport
  '=====================================================================================================================================

  Private Function PntFiltDict() As Dictionary(Of String, BooleanPair)
    ' A new dictionary is built on every call. Item1 marks import support and Item2 marks export
    ' support. Two entries share the *.crd pattern but have different descriptions, so the keys
    ' stay unique: the C&G entry is import only, while the Carlson entry supports both directions.
    Return New Dictionary(Of String, BooleanPair) From {
      {"AASHTO SDMS Calculated File (*.cal)", New BooleanPair(True, True)},
      {"ASCII Data File (*.dat)", New BooleanPair(True, True)},
      {"ASCII Text File (*.asc)", New BooleanPair(True, True)},
      {"ASCII Text File (*.txt)", New BooleanPair(True, True)},
      {"AGT ProCogo File (*.cgo)", New BooleanPair(True, False)},
      {"AGT ProCogo Database (*.cgx)", New BooleanPair(True, False)},
      {"Autodesk Land Desktop Database (*.mdb)", New BooleanPair(True, False)},
      {"Autodesk Uploadable File (*.auf)", New BooleanPair(True, True)},
      {"Carlson Civil/Survey File (*.crdb)", New BooleanPair(True, True)},
      {"Carlson Survey/SurvCADD File (*.crd)", New BooleanPair(True, True)},
      {"C&G Survey Coordinates (*.crd)", New BooleanPair(True, False)},
      {"Comma Separated Values (*.csv)", New BooleanPair(True, False)},
      {"CivilSoft Coordinates (*.pro)", New BooleanPair(True, True)},
      {"dBase Database File (*.dbf)", New BooleanPair(False, True)},
      {"Drawing Exchange File (*.dxf)", New BooleanPair(False, True)},
      {"Drawing Script File (*.scr)", New BooleanPair(False, True)},
      {"ESRI Shape File (*.shp)", New BooleanPair(False, True)},
      {"Extensible Markup Language (*.xml)", New BooleanPair(False, True)},
      {"Leica GSI Coordinates (*.gsi)", New BooleanPair(True, False)},
      {"Microsoft Excel OpenXML Spreadsheet (*.xlsx)", New BooleanPair(True, True)},
      {"MinePro Loop Coordinates (*.lup)", New BooleanPair(True, False)},
      {"Simplicity Point File (*.zak)", New BooleanPair(True, False)},
      {"Trimble JOB XML Export (*.jxl)", New BooleanPair(True, False)},
      {"Tripod Data Systems CR5 File (*.cr5)", New BooleanPair(True, True)},
      {"Tripod Data Systems TDS File (*.tds)", New BooleanPair(True, False)}
    }
  End Function

  Public Function PntImportFilters() As List(Of String)
    Dim [Imports] As New List(Of String)
    For Each Element As KeyValuePair(Of String, BooleanPair) In PntFiltDict()
      ' Only entries whose import flag is set are kept, so the dBase entry (False, True) is left
      ' out.
      If Element.Value.Item1 Then [Imports].Add(Element.Key)
    Next
    ' Sorted alphabetically by description, unlike the export list, which is returned unsorted.
    [Imports].Sort()
    Return [Imports]
  End Function

  Public Function PntExportFilters() As List(Of String)
    Dim Exports As New List(Of String)
    For Each Element As KeyValuePair(Of String, BooleanPair) In PntFiltDict()
      If Element.Value.Item2 Then Exports.Add(Element.Key)
    Next
    Return Exports
  End Function

  Public Function PntFileRead(ByVal FilNam As String) As List(Of SurveyPoint)
    Dim PntLst As New List(Of SurveyPoint)
    Dim PntFil As PointFile = New PointFile
    PntFil.Import(FilNam)
    ' When the import is not valid, the empty list made above is returned rather than Nothing, so
    ' callers can loop over the result without a null check.
    If PntFil.IsValid Then PntLst = PntFil.SurveyPoints
    PntFil = Nothing
    Return PntLst
  End Function

  Public Function PntFileWrite(ByVal FilNam As String, ByRef PntLst As List(Of SurveyPoint)) As Boolean
    Dim PntFil As New PointFile With {.SurveyPoints = PntLst}
    ' Export's Boolean result is returned as is, so a failed write reaches the caller.
    Return PntFil.Export(FilNam)
  End Function

  '=====================================================================================================================================
End Module
