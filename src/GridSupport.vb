' Holds the layout of a grid file header, a table of grid file format filter strings, and helpers
' built on that table. Each table entry carries two flags: the first marks the format for import
' and the second for export. The import and export functions filter the table by those flags into
' filter lists. GrdOutputOption maps a chosen filter string back to a number that picks the .grd
' output variant.
Imports DotNetSupp
Imports DotNetSupp.GenBoolean

Public Module GridSupport

    ''' <summary>
    ''' Fields are laid out in declaration order. When VB FileGet/FilePut write the header,
    ''' VBFixedString pads or truncates the three strings to 21, 80 and 30 characters, so the record
    ''' has a fixed size.
    ''' </summary>
    Public Structure GridHeader
        <VBFixedString(21)> Dim HdrStr As String
        Dim HdrVer As Short
        <VBFixedString(80)> Dim DesStr As String
        Dim PrjCod As Integer       ' Coordinate System Code
        <VBFixedString(30)> Dim CreNam As String
        Dim DatTim As Date
        Dim EasMin As Double
        Dim NorMin As Double
        Dim EasMax As Double
        Dim NorMax As Double
        Dim ElvMin As Double
        Dim ElvMax As Double
        Dim NumRow As Integer
        Dim NumCol As Integer
        Dim CelWid As Double
        Dim CelHgt As Double
        Dim Rotate As Double
        Dim NulVal As Double
    End Structure

    ''' <summary>
    ''' This text is 21 characters long, which matches the fixed width of HdrStr exactly.
    ''' </summary>
    Public Const GrdIds = "MapWorks Surface Grid"

    ''' <summary>
    ''' Each call builds a new dictionary, so callers cannot change the shared table. The keys come
    ''' back in sorted order.
    ''' </summary>
    Private Function GrdFiltDict() As SortedDictionary(Of String, BooleanPair)
        Return New SortedDictionary(Of String, BooleanPair) From {
            {"Carlson SurvCADD Grid (*.grd)", New BooleanPair(True, True)},
            {"Comma Separate ASCII (*.csv)", New BooleanPair(False, True)},
            {"Drawing Exchange File (*.dxf)", New BooleanPair(False, True)},
            {"ENVI Raster Band Interleaved (*.bil)", New BooleanPair(True, True)},
            {"Erdas Imagine Raster Image (*.img)", New BooleanPair(True, True)},
            {"ESRI ArcInfo Interchange File (*.e00)", New BooleanPair(True, False)},
            {"ESRI ArcView Ascii Grid (*.asc)", New BooleanPair(True, True)},
            {"ESRI ArcView Grid Float (*.flt)", New BooleanPair(True, True)},
            {"ESRI ArcGrid Floating Point (w001001.adf)", New BooleanPair(True, False)},
            {"GeoReferenced Tagged Image Format (*.tif)", New BooleanPair(True, True)},
            {"Grid Exchange File (*.gxf)", New BooleanPair(True, True)},
            {"MapWorks Surface Grid (*.msg)", New BooleanPair(True, True)},
            {"NGA Digital Terrain Elev Level 0 (*.dt0)", New BooleanPair(True, False)},
            {"NGA Digital Terrain Elev Level 1 (*.dt1)", New BooleanPair(True, False)},
            {"NGA Digital Terrain Elev Level 2 (*.dt2)", New BooleanPair(True, False)},
            {"SAGA Binary Grid (*.sdat)", New BooleanPair(True, True)},
            {"Surfer Ascii/Binary Grid (*.grd)", New BooleanPair(True, True)},
            {"USGS Digital Elevation Model (*.dem)", New BooleanPair(True, False)},
            {"VTP Binary Terrain (*.bt)", New BooleanPair(True, True)}
            }
    End Function

    Public Function GrdImportFilters() As List(Of String)
        Dim FltLst As New List(Of String)
        For Each kvp In GrdFiltDict()
            If kvp.Value.Item1 Then FltLst.Add(kvp.Key)
        Next
        FltLst.Sort()
        Return FltLst
    End Function

    ''' <summary>
    ''' No Sort is called here, so the list follows the dictionary's key order.
    ''' </summary>
    Public Function GrdExportFilters() As List(Of String)
        Dim FltLst As New List(Of String)
        For Each kvp In GrdFiltDict()
            If kvp.Value.Item2 Then FltLst.Add(kvp.Key)
        Next
        Return FltLst
    End Function

    '-- Return a specifier for the type of output grid file, used to determine 
    '-- proper filter for output file
    Public Function GrdOutputOption(ByVal FltStr As String) As Integer
        ' Matching is case-insensitive because of ToUpper, and any filter without "*.grd" returns
        ' 0. For example, "Surfer Ascii/Binary Grid (*.grd)" contains "ASCII" and gives 2, so 3
        ' comes only from other .grd text.
        Dim FilOpt As Integer = 0
        If FltStr.ToUpper.Contains("*.GRD") Then
            If FltStr.ToUpper.Contains("CARLSON") Then
                FilOpt = 1
                '-- Surfer grid
            ElseIf FltStr.ToUpper.Contains("ASCII") Then
                FilOpt = 2
                '-- Surfer Binary grid
            Else
                FilOpt = 3
            End If
        End If
        Return FilOpt
    End Function

End Module
