Imports System.Runtime.InteropServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Colors
Imports Teigha.Runtime

'
Public Module MapSupport
  '
  Private Function MapFiltDict() As SortedDictionary(Of String, DotNetSupp.GenBoolean.BooleanPair)
    ' Maps each filter string to whether it can be imported (Item1) and exported (Item2). Add
    ' throws on a duplicate key, so each string must be unique.
    Dim StrDic As New SortedDictionary(Of String, DotNetSupp.GenBoolean.BooleanPair)
    ' The dictionary has no explicit comparer, so it uses the default string comparer, and
    ' enumeration returns the keys in that comparer's order rather than insertion order.
    StrDic.Add("Autodesk Breakline File (*.flt)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Carlson SurvCADD Polyline File (*.pln)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    ' A pair of (True, False) marks an import-only format. Such an entry appears in
    ' MapImportFilters but never in MapExportFilters.
    StrDic.Add("ContourGPS Export File (*.csv)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    ' Each key is a display label with its file patterns in parentheses, separated by semicolons.
    ' Callers get the label exactly as it is stored here.
    StrDic.Add("ESRI Generate Polyline File (*.ung;*.lf)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("ESRI Shape File (*.shp)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("GeoJSON Open Standard (*.geojson)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Geography Markup Language Format (*.gml)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Golden Software Blanking/Boundary (*.bln)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("GPS Exchange Format (*.gpx)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Keyhole Markup Language (*.kml;*.kmz)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("LandXML Industry Consortium (*.xml)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("MapInfo Data Interchange Format (*.mif)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("MapInfo Data Primary Format (*.tab)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("Moss/MX Genio String Format (*.gen;*.inp;*.mos)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Norwegian SOSI Spatial Info (*.sos)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("NovaPoint Survey Data File (*.kof)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("NovaPoint TenTable Ascii File (*.tit)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("Open Street Maps Files (*.osm)", New DotNetSupp.GenBoolean.BooleanPair(True, True))
    StrDic.Add("Ordnance Survey MasterMap Zip (*.gz)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    StrDic.Add("USGS Digital Line Graph (*.dlg;*.opt)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    '
    If Debugger.IsAttached Then
      ' These two entries appear only when a debugger is attached.
      StrDic.Add("NovaPoint Point Ascii File (*.lin)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
      ' Both debug-only keys differ from the twenty keys above, so Add does not throw. Both are
      ' import-only, so the export list is the same with or without a debugger.
      StrDic.Add("NovaPoint Horz Alignment Ascii (*.nyl)", New DotNetSupp.GenBoolean.BooleanPair(True, False))
    End If
    ' A fresh dictionary is built on every call, so the two list functions share no state and call
    ' order does not matter.
    Return StrDic
  End Function
  '
  Public Function MapImportFilters() As List(Of String)
    ' Lists filters with import enabled. Every entry in MapFiltDict has Item1 set.
    Dim SerArr As New List(Of String)
    '
    For Each KeyVlu As KeyValuePair(Of String, DotNetSupp.GenBoolean.BooleanPair) In MapFiltDict()
      ' Only Item1 is tested, so the export flag has no effect here. The import list holds 20
      ' labels, or 22 when a debugger is attached.
      If KeyVlu.Value.Item1 = True Then
        SerArr.Add(KeyVlu.Key)
      End If
    Next
    ' List.Sort uses the same default string comparer as the dictionary, so this leaves the
    ' enumerated order unchanged.
    SerArr.Sort()
    Return SerArr
  End Function
  '
  Public Function MapExportFilters() As List(Of String)
    ' Lists only filters with export enabled, in the dictionary's sorted key order.
    Dim SerArr As New List(Of String)
    '
    For Each KeyVlu As KeyValuePair(Of String, DotNetSupp.GenBoolean.BooleanPair) In MapFiltDict()
      ' Ten of the twenty base entries have Item2 set, such as the flt, pln and shp labels, so
      ' this returns ten labels.
      If KeyVlu.Value.Item2 = True Then
        SerArr.Add(KeyVlu.Key)
      End If
    Next
    ' No Sort is needed because the dictionary enumeration already yields the keys in order.
    Return SerArr
  End Function
  '
End Module
