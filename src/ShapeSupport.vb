Imports TorneTix.ICComIC

#Region "=================================================================== ICShapeSupport "
Public Module ShapeSupport
#Region "--------------------------------------------------------------- ShapeType Enumeration"
''' <summary>
''' Values are integer shape-type codes with gaps, so 2, 4 or 12 name no member; ShapeIntType maps
''' such codes to Null.
''' </summary>
Public Enum ShapeType As Integer
  Null = 0
  Point = 1 'shpftPoint
  Polyline = 3 'shpftPolyline
  Polygon = 5 'shpftPolygon
  PointZ = 11 'shpftPointZ
  PolylineZ = 13 'shpftPolylineZ
  PolygonZ = 15 'shpftPolygonZ
  PointM = 21 'shpftPointM
  PolylineM = 23 'shpftPolylineM
  PolygonM = 25 'shpftPolygonM
End Enum
#End Region
#Region "--------------------------------------------------------------- TypeByClass Function"
''' <summary>
''' Returns a code for ShapeIntType from a class name. Only the two names below are recognised, and
''' both give 11 (PointZ). Any other name returns 0, which ShapeIntType reads as Null.
''' </summary>
Public Function TypeByClass(ByVal ClsNam As String) As Integer
  Dim Shptyp As Integer = 0
  Select Case ClsNam
    Case "AeccDbCogoPoint" : Shptyp = 11 ' Default point type for now
    Case "AcDbBlockReference" : Shptyp = 11 ' Default point type for now
  End Select
  Return Shptyp
End Function
#End Region
#Region "--------------------------------------------------------------- ShapeIntType Function"
''' <summary>
''' Checks each code explicitly instead of casting it, so an undefined code such as 7 comes back as
''' Null rather than as an enum value with no member.
''' </summary>
Public Function ShapeIntType(ByVal ShpTyp As Integer) As ShapeType
  Select Case ShpTyp
    Case 1 : Return ShapeType.Point
    Case 3 : Return ShapeType.Polyline
    Case 5 : Return ShapeType.Polygon
    Case 11 : Return ShapeType.PointZ
    Case 13 : Return ShapeType.PolylineZ
    Case 15 : Return ShapeType.PolygonZ
    Case 21 : Return ShapeType.PointM
    Case 23 : Return ShapeType.PolylineM
    Case 25 : Return ShapeType.PolygonM
    Case Else : Return ShapeType.Null
  End Select
End Function
#End Region
End Module
#End Region
