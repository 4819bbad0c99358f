Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

''' <summary>
''' Point cloud helpers: file filters, lidar class names and point colours.
''' </summary>
Public Module CloudSupport
    Public Structure CloudPoint
        Public S As Byte '1 byte Reserved? - Typically 1
        Public X As Double '8 bytes X value, Double
        Public Y As Double '8 bytes Y value, Double
        Public Z As Double '8 bytes Z value, Double
        Public I As Short '2 bytes Reserved? - Typically 0
        Public C As Short '2 bytes Color Index, not reliable; pure white is typically 16127; used or not depending on program which output comma delimited file.
        Public R As Byte '1 byte Red value from 0 - 255
        Public G As Byte '1 byte Green value from 0 - 255
        Public B As Byte '1 byte Blue value from 0 - 255

        ''' <summary>
        ''' Arguments come northing first, but X holds easting and Y holds northing. The class
        ''' argument is stored in C. I, R, G and B stay zero.
        ''' </summary>
        Public Sub New(ClsVal As Short, NorVal As Double, EasVal As Double, ElvVal As Double)
            S = 1 : C = ClsVal
            X = EasVal : Y = NorVal : Z = ElvVal
        End Sub
    End Structure
    '
    Public Enum FactorMode As Integer
        None
        Add
        Subtract
        Multiply
        Divide
        Invert
    End Enum

    '
    '------------------
    ' Private Overloads
    '------------------
    '
    Private Function CldFiltDict() As SortedDictionary(Of String, DotNetSupp.GenBoolean.BooleanPair)
        ' Item1 marks a format as importable and Item2 as exportable. E57 and PCG are import-only.
        ' A new dictionary is built on every call.
        CldFiltDict = New SortedDictionary(Of String, DotNetSupp.GenBoolean.BooleanPair) From
         {{"ASTM E57 Point Cloud (*.e57)", New DotNetSupp.GenBoolean.BooleanPair(True, False)},
          {"Autodesk Point Cloud File (*.pcg)", New DotNetSupp.GenBoolean.BooleanPair(True, False)},
          {"Comma Separated X,Y,Z Values (*.csv)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Generic XYZ Mass Points (*.xyz)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Generic XYZc Mass Points (*.xyzc)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Generic XYZi Mass Points (*.xyzi)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Leica Cyclone Point Scan (*.pts)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Lidar Light Detection And Ranging (*.las)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"LasZip Compressed Lidar (*.laz)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Mass Points Binary (*.mpb)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Point Cloud Data Ascii (*.pcd)", New DotNetSupp.GenBoolean.BooleanPair(True, True)},
          {"Topcon Point Cloud File (*.cl3)", New DotNetSupp.GenBoolean.BooleanPair(True, True)}}

    End Function
    '
    '----------------
    ' Public Function
    '----------------
    '
    Public Function CldImportFilters() As List(Of String)
        CldImportFilters = New List(Of String)
        For Each FilKvp As KeyValuePair(Of String, DotNetSupp.GenBoolean.BooleanPair) In CldFiltDict()
            If FilKvp.Value.Item1 = True Then
                CldImportFilters.Add(FilKvp.Key)
            End If
        Next
        CldImportFilters.Sort()
    End Function
    '
    Public Function CldExportFilters() As List(Of String)
        ' Not sorted explicitly, but the sorted dictionary already yields the keys in order.
        CldExportFilters = New List(Of String)
        For Each FilKvp As KeyValuePair(Of String, DotNetSupp.GenBoolean.BooleanPair) In CldFiltDict()
            If FilKvp.Value.Item2 = True Then
                CldExportFilters.Add(FilKvp.Key)
            End If
        Next
    End Function
    '
    Public Function CldClassString(ClaNum As Byte) As String
        ' Names for class codes 0 to 18. Every other byte value returns "Undefined Class", so the
        ' empty start value is never returned.
        CldClassString = ""
        Select Case ClaNum
            Case 0 : CldClassString = "Created, never classified"
            Case 1 : CldClassString = "Unclassified"
            Case 2 : CldClassString = "Ground"
            Case 3 : CldClassString = "Low vegetation"
            Case 4 : CldClassString = "Medium vegetation"
            Case 5 : CldClassString = "High vegetation"
            Case 6 : CldClassString = "Buildings"
            Case 7 : CldClassString = "Low point"
            Case 8 : CldClassString = "Model key point"
            Case 9 : CldClassString = "Water"
            Case 10 : CldClassString = "Rail"
            Case 11 : CldClassString = "Road Surface"
            Case 12 : CldClassString = "Reserved"
            Case 13 : CldClassString = "Wire - Guard (Shield)"
            Case 14 : CldClassString = "Wire - Conductor (Phase)"
            Case 15 : CldClassString = "Transmission Tower"
            Case 16 : CldClassString = "Wire-Structure Connector (Insulator)"
            Case 17 : CldClassString = "Bridge Deck"
            Case 18 : CldClassString = "High Noise"
            Case Else : CldClassString = "Undefined Class"
        End Select
    End Function
    '
    Public Function ClassValue(BitCod As Byte) As Byte
        'Classification (bits 0:4)
        '
        'Bits 0, 1, 2, 3, and 4 combined are the class.Bit 0 is the least significant bit.  Meanings:
        '
        '0 - Created, never classified
        '1 - Unclassified
        '2 - Ground
        '3 - Low vegetation
        '4 - Medium vegetation
        '5 - High vegetation
        '6 - Buildings
        '7 - Low point
        '8 - Model key point
        '9 - Water
        '10 - Rail
        '11 - Road Surface
        '12 - Reserved
        '13 - Wire - Guard (Shield)
        '14 - Wire - Conductor (Phase)
        '15 - Transmission Tower
        '16 - Wire-Structure Connector (Insulator)
        '17 - Bridge Deck
        '18 - High Noise
        '
        'Data formats 0 to 5, bits 5, 6, and 7 are set to zero. Synthetic, Key-point, and Withheld
        'bits as described below are used to indicate specific class featu res.Values 1,8, and 12 are reserved
        'values and cannot be used in LAS points as Classification.  If set, may cause software to reject
        'point.
        'Class meanings can be expanded as LAS specifications grow.  Any Class values not explicitly rec-
        'ognized by the application must not affect the operation of the application. An application which
        'modifies a Point Data Record and saves data to a file must rewrite the Classification byte appropri-
        'ately if that Point Data Record contained a Class value not explicitly recognized by the application
        '
        ClassValue = 0
        ' BitArray bit 0 is the least significant bit, so this keeps the low five bits, like
        ' BitCod And &H1F. For example, 229 (11100101) gives 5, and results range 0 to 31.
        Dim BitVal As New BitArray(New Byte() {BitCod})
        If BitVal(0) = True Then ClassValue += 1
        If BitVal(1) = True Then ClassValue += 2
        If BitVal(2) = True Then ClassValue += 4
        If BitVal(3) = True Then ClassValue += 8
        If BitVal(4) = True Then ClassValue += 16
    End Function
    '
    Public Function CloudColor(ByRef ChkRec As CloudPoint) As Drawing.Color
        '4   Contain Red, Green and Blue values in the normal RGB format.The value includes an alpha value, and
        '    may be ignored.When Alpha is 255 (0xff) the color is fixed and always the same, when Alpha is
        '    255 the color value can be modified using the inclination or intensity.
        Return Drawing.Color.FromArgb(255, CInt(ChkRec.R), CInt(ChkRec.G), CInt(ChkRec.B))
    End Function
    '
End Module
