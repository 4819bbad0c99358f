Public Module TinSupport
    ''' <summary>
    ''' Built fresh on every call. The key is the file dialog filter text and the value marks export
    ''' support. Adding the same text twice throws, so each format needs a distinct description.
    ''' </summary>
    Private Function TinFiltDict() As Dictionary(Of String, Boolean)
        Dim Dict As New Dictionary(Of String, Boolean)

        'for each of the file formats the bool indicates that MapWorks can export this format
        Dict.Add("Autodesk Binary Pnt/Tin (*.tin)", False)
        Dict.Add("Carlson Binary Tin (*.tin)", False)
        Dict.Add("ESRI ArcInfo UnGenTin (*.net)", True)
        Dict.Add("ESRI ADF TinSurface (tdenv.adf)", False)
        Dict.Add("GoCAD Tsurf Format (*.ts)", True)
        Dict.Add("LandXML Single Surface (*.xml)", True)
        Dict.Add("Leica Terrain Model (*.trm)", False)
        Dict.Add("MapWorks Surface Tin (*.mst)", True)
        Dict.Add("Topcon Surface Tin (*.tn3)", True)
        'I am suppressing export of TTM filer due to prospective copyright claims
        If Debugger.IsAttached Then
            Dict.Add("Trimble Tin Models (*.ttm)", True)
        Else
            Dict.Add("Trimble Tin Models (*.ttm)", False)
        End If
        Dict.Add("VTP Intermediate TIN Format (*.itf)", True)

        Return Dict
    End Function
    Public Function TinImportFilters() As List(Of String)
        Dim List As New List(Of String)
        For Each Pair In TinFiltDict()
            List.Add(Pair.Key)
        Next
        ' Import filters are sorted alphabetically, so their order does not depend on the add
        ' order above.
        List.Sort()
        Return List
    End Function
    Public Function TinExportFilters() As List(Of String)
        Dim List As New List(Of String)
        For Each Pair In TinFiltDict()
            ' The export list is left unsorted, unlike the import list.
            If Pair.Value Then List.Add(Pair.Key)
        Next
        Return List
    End Function

    ' Edge structure of the trimmed down Header Record for each TIN
    Public Structure TinEdge
        ''' <summary>
        ''' Point indices here are unsigned, while the older records use signed Integer.
        ''' </summary>
        Dim Id1 As UInteger         ' index of start point in Pnt array
        Dim Id2 As UInteger         ' index of end point in Pnt array
        Dim Int As Boolean          ' is this an internal or a boundary edge
    End Structure

    ' Triangle structure of the trimmed down Header Record for each TIN
    Public Structure TinTriangle
        Dim Id1 As UInteger         ' index of 1st point in Pnt array
        Dim Id2 As UInteger         ' index of 2st point in Pnt array
        Dim Id3 As UInteger         ' index of 3st point in Pnt array
    End Structure

    ' Point structure of the trimmed down Header Record for each TIN
    Public Structure PointD3
        Dim X As Double             ' X, or sometimes labeled Easting.
        Dim Y As Double             ' Y, or sometimes labeled Northing.
        Dim Z As Double             ' Z, or sometimes labeled Elevation.
    End Structure

    ' Older Format Record Structures (updated 1/31/2007)
    Public Structure OldHeader
        ''' <summary>
        ''' Field order, types and fixed lengths set the record's layout, so reordering or resizing
        ''' a field breaks reading older files. "MapWorks Model File" fills 19 of these 20
        ''' characters.
        ''' </summary>
        <VBFixedString(20)> Public HdrStr As String ' "MapWorks Model File"
        Public HdrVer As Short      ' Version of file format structure
        <VBFixedString(80)> Public DesStr As String ' Description of file contents
        Public PrjCod As Integer    ' Ties this header entry to other entries in database
        <VBFixedString(30)> Public CreNam As String ' Creators Name
        Public DatTim As Date       ' Date and time entry was created
        Public EasMin As Double     ' Easting (X) Minimum Value
        Public NorMin As Double     ' Northing (Y) Minimum Value
        Public EasMax As Double     ' Easting (X) Maximum Value
        Public NorMax As Double     ' Northing (Y) Maximum Value
        Public ElvMin As Double     ' Elevation (Z) Minimum Value
        Public ElvMax As Double     ' Elevation (Z) Maximum Value
        Public NumPts As Integer    ' Number of Points in Data Stream
        Public NumEdg As Integer    ' Number of Edges in Data Stream
        Public NumTri As Integer    ' Number of Triangles in Data Stream
    End Structure

    ''' <summary>
    ''' As with OldHeader, the field order here sets the older edge record layout.
    ''' </summary>
    Public Structure OldEdge
        Public Id1 As Integer       ' index of start point in Pnt array
        Public Id2 As Integer       ' index of end point in Pnt array
        Public Int As Boolean       ' is this an internal or a boundary edge
    End Structure

    Public Structure OldTriangle
        Public Id1 As Integer       ' index of 1st point in Pnt array
        Public Id2 As Integer       ' index of 2st point in Pnt array
        Public Id3 As Integer       ' index of 3st point in Pnt array
        Public Vis As Boolean       ' is this tri visible
    End Structure

End Module
