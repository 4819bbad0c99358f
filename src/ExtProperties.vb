' Turns drawing entities into an editable DataSet and writes edited values back to the drawing.
' PropertyDetails is the single source of fields: for each object it builds keys of the form
' Field|Type|Access with the current values. GetDataSet turns those keys into typed columns, one
' table per object class, and GetProperties flattens the same values to strings. PutDataSet walks
' the edited tables, resolves each Handle back to its entity, and sets changed values by
' reflection. The ".X/.Y/.Z" and ".A" suffixes in field names are a convention shared by the
' reader and the writer.
Imports Teigha
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports System.Reflection

Public Module ExtProperties

#Region "Public"
    ''' <summary>
    ''' The DataSet name is the upper-cased drawing name with ".DWG" removed. Each id becomes one
    ''' row in the table named after its class, so an id listed twice gives two rows.
    ''' </summary>
    Public Function GetDataSet(OidLst As List(Of ObjectId)) As DataSet

        'Function returns all valid handles as a dataset (tables with columns) for editing
        GetDataSet = New DataSet(DwgName(ActEdt).ToUpper.Replace(".DWG", ""))

        For Each Oid As ObjectId In OidLst
            Dim Dtype As String = Oid.ObjectClass.Name
            Dim Dict As Dictionary(Of String, Object) = PropertyDetails(Oid)
            Dim Tbl As DataTable = Nothing

            'setup table and columns
            If Not GetDataSet.Tables.Contains(Dtype) Then
                ' A table is created the first time its class name is met, and later objects of
                ' the same class reuse it.
                Tbl = GetDataSet.Tables.Add(Dtype)
            Else
                Tbl = GetDataSet.Tables(Dtype)
            End If
            ' Columns are added on demand, so a later object with extra keys (a block reference
            ' with another attribute tag) adds a column after rows already exist, and those
            ' earlier rows hold DBNull in it.
            For Each k In Dict
                Dim kLst As New List(Of String)(k.Key.Split("|")) 'split name into FieldName|Style|Caption
                If Not Tbl.Columns.Contains(kLst(0)) Then
                    Dim Dc As New DataColumn
                    Dc.ColumnName = kLst(0)
                    ' The middle part of the key picks the column type; any other letter leaves
                    ' the DataColumn at its default String type.
                    Select Case kLst(1)
                        Case "B"
                            Dc.DataType = GetType(Boolean)
                        Case "D"
                            Dc.DataType = GetType(Double)
                        Case "I"
                            Dc.DataType = GetType(Integer)
                        Case "S"
                            Dc.DataType = GetType(String)
                    End Select
                    ' The caption carries "RO" or "RW"; PutDataSet reads it to skip read-only
                    ' columns.
                    Dc.Caption = kLst(2)
                    Tbl.Columns.Add(Dc)
                End If
            Next

            'intert the new row
            Dim R As DataRow = GetDataSet.Tables(Dtype).Rows.Add()
            ' Values are placed by column name, so their order in the row follows the column order
            ' and not the key order.
            For Each k In Dict
                Dim kLst As New List(Of String)(k.Key.Split("|")) 'split name into FieldName|Style|Caption
                R(kLst(0)) = k.Value
            Next
        Next
    End Function
    ''' <summary>
    ''' Returns the same fields as GetDataSet for a single object, with the key cut down by
    ''' SplitFirst and every value turned into text.
    ''' </summary>
    Public Function GetProperties(OidVal As ObjectId) As Dictionary(Of String, String)

        'Function returns all properties in a dictionary key is the field name, value is the field value
        GetProperties = New Dictionary(Of String, String)
        Dim Dict As Dictionary(Of String, Object) = PropertyDetails(OidVal)

        For Each kv In Dict
            Dim KeyString As String = SplitFirst(kv.Key, "|")
            ' Doubles are formatted by ToString with the current culture, and Booleans become
            ' "True" or "False".
            Dim ValStr As String = kv.Value.ToString
            GetProperties.Add(KeyString, ValStr)
        Next

    End Function
    ''' <summary>
    ''' Applies a DataSet shaped like GetDataSet's output back to the drawing, comparing each
    ''' editable cell with the live property and writing only real differences.
    ''' </summary>
    Public Function PutDataSet(DatSet As DataSet) As Boolean

        PutDataSet = False

        ' Change counts individual property writes across all entities.
        Dim Change As Integer
        ' Valid counts rows whose handle resolved to an object of the table's class.
        Dim Valid As Integer

        ' Collects the ids of edited entities so they can be selected at the end.
        Dim ChangeDict As New List(Of ObjectId)

        For Each tbl As DataTable In DatSet.Tables
            ' Tables without a Handle column are ignored entirely.
            If tbl.Columns.Contains("Handle") Then
                For Each row As DataRow In tbl.Rows

                    ' The handle text is turned back into an ObjectId; rows whose id is not valid
                    ' are skipped without any message.
                    Dim Oid As ObjectId = ObjMix2Oid(CStr(row("Handle")))
                    If Oid.IsValid Then
                        ' The class must equal the table name, so a row whose handle now points at
                        ' a different kind of object is not touched.
                        If Oid.ObjectClass.Name.Equals(tbl.TableName) Then
                            Dim Ent As Entity = Oid.GetObject(OpenMode.ForWrite)

                            'check the handle valid to oid and type

                            Dim PiAry() As PropertyInfo = Ent.GetType.GetProperties
                            ' Indexes the entity's public properties by name so column names can
                            ' be matched to them.
                            Dim PiDict As New Dictionary(Of String, PropertyInfo)
                            For Each p In PiAry
                                PiDict.Add(p.Name, p)
                            Next
                            ' Starts at 1 because column 0 is Handle, the first key
                            ' PropertyDetails adds.
                            For i = 1 To tbl.Columns.Count - 1

                                'filter out read only..
                                Dim Editable As Boolean = IIf(tbl.Columns(i).Caption = "RO", False, True)

                                ' Any caption other than "RO" counts as editable, including a
                                ' caption left at its default, which equals the column name.
                                If Editable Then

                                    Dim ColName As String = tbl.Columns(i).ColumnName 'contains the property
                                    Dim Prop As String = ColName
                                    Dim Suff As String = ""
                                    ' The name is split at the last dot: "Center.X" gives Prop
                                    ' "Center" and Suff "X", "Rotation.A" gives "Rotation" and
                                    ' "A", and "Radius" keeps an empty suffix.
                                    If ColName.Contains(".") Then
                                        Prop = ColName.Substring(0, ColName.LastIndexOf("."))
                                        Suff = ColName.Substring(ColName.LastIndexOf(".") + 1)
                                    End If

                                    ' Columns with no matching property name on the entity type
                                    ' are skipped; the lookup is case-sensitive.
                                    If PiDict.ContainsKey(Prop) Then

                                        Dim PropInfo As PropertyInfo = PiDict(Prop) 'base to the property info to branch
                                        If PropInfo.CanWrite Then
                                            ' Only Double, Point2d, Point3d and String properties
                                            ' are written; Boolean, Integer and enum columns are
                                            ' shown but never applied.
                                            Select Case PropInfo.PropertyType.Name
                                                Case "Double"

                                                    'for doubles test for angles - property is the angle, but the suffix is
                                                    'the same as the points property

                                                    Dim CV As Double = CallByName(Ent, Prop, CallType.Get) 'generic data type

                                                    ' The ".A" columns were filled in degrees, so they
                                                    ' are turned back to radians: 90 becomes about
                                                    ' 1.5708.
                                                    Dim RV As Double = row(i)
                                                    RV = IIf(Suff = "A", RV * Math.PI / 180.0, RV)

                                                    ' Compares in the property's own units, so for
                                                    ' angles the 0.00001 tolerance is in radians.
                                                    If FuzzEqual(RV, CV, 0.00001) Then 'do nothing if no change
                                                    Else
                                                        'handle block rotation here
                                                        If Oid.ObjectClass.Name = "AcDbBlockReference" AndAlso Prop = "Rotation" Then
                                                            ' A block rotation is applied as a turn by the
                                                            ' difference about Position around the world Z axis:
                                                            ' from 30° to 90° is a turn of about 1.0472 rad.
                                                            Dim Multi As Double = RV - DirectCast(Ent, BlockReference).Rotation
                                                            Ent.TransformBy(Matrix3d.Rotation(Multi, New Vector3d(0, 0, 1), DirectCast(Ent, BlockReference).Position))
                                                        Else
                                                            CallByName(Ent, Prop, CallType.Set, RV)
                                                        End If

                                                        ' The id is handed to CheckAdd for every write, and
                                                        ' each written property adds one to Change.
                                                        SupExtObjectId.CheckAdd(ChangeDict, Oid)
                                                        Change += 1
                                                    End If
                                                Case "Point2d"

                                                    'for points use the suffix to pick X or Y value
                                                    Dim CV As Point2d = CallByName(Ent, Prop, CallType.Get)
                                                    Dim xy As List(Of Double) = New List(Of Double) From {CV.X, CV.Y}
                                                    ' The suffix letter picks the coordinate by
                                                    ' character code: "X" is 88 and gives 0, "Y" is 89
                                                    ' and gives 1. Only upper-case X or Y work here.
                                                    xy(Asc(Suff) - 88) = row(i) 'X=0  Y=1
                                                    Dim RV As New Point2d(xy(0), xy(1))
                                                    ' Both points are rounded to 5 decimals before
                                                    ' comparing, so smaller edits are treated as no
                                                    ' change.
                                                    If SupExtPoint2d.Rounded(RV, 5).Equals(SupExtPoint2d.Rounded(CV, 5)) Then
                                                        'do nothng
                                                    Else
                                                        CallByName(Ent, Prop, CallType.Set, RV)
                                                        SupExtObjectId.CheckAdd(ChangeDict, Oid)
                                                        Change += 1
                                                    End If
                                                Case "Point3d"

                                                    'for points use the suffix to pick X, Y or Z value
                                                    Dim CV As Point3d = CallByName(Ent, Prop, CallType.Get)
                                                    Dim xy As List(Of Double) = New List(Of Double) From {CV.X, CV.Y, CV.Z}
                                                    ' Example: with Center (1,2,3) and an edited
                                                    ' Center.Y of 12.5, code 89-88=1 replaces Y and
                                                    ' gives (1,12.5,3). "Z" (90) selects index 2.
                                                    xy(Asc(Suff) - 88) = row(i) 'X=0  Y=1  Z=2
                                                    Dim RV As New Point3d(xy(0), xy(1), xy(2))

                                                    If SupExtPoint3d.Rounded(RV, 5).Equals(SupExtPoint3d.Rounded(CV, 5)) Then
                                                        'do nothng
                                                    Else
                                                        CallByName(Ent, Prop, CallType.Set, RV)
                                                        SupExtObjectId.CheckAdd(ChangeDict, Oid)
                                                        Change += 1
                                                    End If
                                                ' Both the Layer and TextString columns come through
                                                ' here, and the comparison is case-sensitive.
                                                Case "String" 'String
                                                    Dim CV As String = CallByName(Ent, Prop, CallType.Get)
                                                    Dim RV As String = row(i)
                                                    If RV.Equals(CV) Then
                                                        'equal - do nothing
                                                    Else
                                                        CallByName(Ent, Prop, CallType.Set, RV)
                                                        SupExtObjectId.CheckAdd(ChangeDict, Oid)
                                                        Change += 1
                                                    End If
                                            End Select
                                        End If
                                    End If
                                End If
                            Next
                            ' Update runs for every matched entity, even when no property changed.
                            SupExtEntity.Update(Ent)
                            Valid += 1
                        End If
                    End If
                Next
            End If
        Next

        ' Reports the totals on the active editor.
        EchoString(ActEdt(), "DS: Total of (" & Valid & ") Valid Handles (" & Change & ") Changes Processed.", True)
        ' Edited entities become the current selection, so the user can see what changed.
        If ChangeDict.Count > 0 Then SetSelection(ActEdt(), ChangeDict)

    End Function
#End Region

#Region "Private"
    Private Function PropertyDetails(OidVal As ObjectId) As Dictionary(Of String, Object)

        Dim Dtype As String = OidVal.ObjectClass.Name
        PropertyDetails = New Dictionary(Of String, Object)

        ' Added first so it becomes column 0, which PutDataSet relies on when it starts at column
        ' 1.
        PropertyDetails.Add("Handle|S|RO", HandleString(OidVal)) 'all have a handle at least - from some types the dat is readonly

        Select Case Dtype

            Case "AcDbArc"
                Using Arc As Arc = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Arc.Area)
                    ' Point properties are split into one Double per coordinate, named
                    ' Property.X/Y/Z, so PutDataSet can rebuild the point from the suffix.
                    PropertyDetails.Add("Center.X|D|RW", Arc.Center.X)
                    PropertyDetails.Add("Center.Y|D|RW", Arc.Center.Y)
                    PropertyDetails.Add("Center.Z|D|RW", Arc.Center.Z)
                    ' Angles are shown in degrees and marked with ".A" so PutDataSet converts them
                    ' back to radians.
                    PropertyDetails.Add("EndAngle.A|D|RW", Rad2Deg(Arc.EndAngle))
                    PropertyDetails.Add("Radius|D|RW", Arc.Radius)
                    PropertyDetails.Add("StartAngle.A|D|RW", Rad2Deg(Arc.StartAngle))
                    PropertyDetails.Add("Thickness|D|RW", Arc.Thickness)
                End Using

            Case "AcDbBlockReference"
                Using BlkRef As BlockReference = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Name|S|RW", BlkRef.Name)
                    PropertyDetails.Add("Position.X|D|RW", BlkRef.Position.X)
                    PropertyDetails.Add("Position.Y|D|RW", BlkRef.Position.Y)
                    PropertyDetails.Add("Position.Z|D|RW", BlkRef.Position.Z)
                    PropertyDetails.Add("Rotation.A|D|RW", Rad2Deg(BlkRef.Rotation))
                    ' Each attribute becomes a string field named by its upper-cased tag. Repeated
                    ' tags are joined with a space, so two "NOTE" attributes holding "A" and "B"
                    ' give "A B".
                    For Each i In BlkRef.AttributeCollection
                        Dim ObjId As ObjectId = i
                        Dim AtrRef As AttributeReference = ObjId.GetObject(OpenMode.ForRead)
                        Dim KeyStr As String = AtrRef.Tag.ToUpper & "|S|RW"
                        If PropertyDetails.ContainsKey(KeyStr) Then
                            ' The value is held as Object, so += relies on late-bound string
                            ' concatenation.
                            PropertyDetails.Item(KeyStr) += " " & AtrRef.TextString
                        Else
                            PropertyDetails.Add(KeyStr, AtrRef.TextString)
                        End If
                    Next
                End Using

            Case "AcDbCircle"
                Using Circ As Circle = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Circ.Area)
                    PropertyDetails.Add("Center.X|D|RW", Circ.Center.X)
                    PropertyDetails.Add("Center.Y|D|RW", Circ.Center.Y)
                    PropertyDetails.Add("Center.Z|D|RW", Circ.Center.Z)
                    PropertyDetails.Add("Radius|D|RW", Circ.Radius)
                    PropertyDetails.Add("Circumference|D|RO", Circ.Circumference)
                    PropertyDetails.Add("Diameter|D|RO", Circ.Diameter)
                    PropertyDetails.Add("Thickness|D|RW", Circ.Thickness)
                End Using

            Case "AcDbFace"
                Using Face3D As Face = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("IsPlanar|B|RO", Face3D.IsPlanar)
                End Using

            Case "AcDbHatch"
                Using Hth As Hatch = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Hth.Area)
                    ' The enum-like value is stored as text and marked read-only.
                    PropertyDetails.Add("Annotative|S|RO", Hth.Annotative.ToString)
                    PropertyDetails.Add("Elevation|D|RW", Hth.Elevation)
                    PropertyDetails.Add("IsPlanar|B|RO", Hth.IsPlanar)
                    PropertyDetails.Add("Origin.X|D|RW", Hth.Origin.X)
                    PropertyDetails.Add("Origin.Y|D|RW", Hth.Origin.Y)
                    ' PatternAngle has no ".A" suffix, so it is shown and written in radians.
                    PropertyDetails.Add("PatternAngle|D|RW", Hth.PatternAngle)
                    PropertyDetails.Add("PatternScale|D|RW", Hth.PatternScale)
                    PropertyDetails.Add("PatternName|S|RO", Hth.PatternName)
                    PropertyDetails.Add("PatternType|S|RO", Hth.PatternType.ToString)
                End Using

            Case "AcDbLeader"
                Using Lead As Leader = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("StartPoint.X|D|RW", Lead.StartPoint.X)
                    PropertyDetails.Add("StartPoint.Y|D|RW", Lead.StartPoint.Y)
                    PropertyDetails.Add("StartPoint.Z|D|RW", Lead.StartPoint.Z)
                End Using

            Case "AcDbLine"
                Using Line As Line = OidVal.GetObject(OpenMode.ForRead)
                    ' Read-only: the angle follows from the two end points.
                    PropertyDetails.Add("Angle.A|D|RO", Rad2Deg(Line.Angle))
                    PropertyDetails.Add("Length|D|RO", Line.Length)
                    PropertyDetails.Add("StartPoint.X|D|RW", Line.StartPoint.X)
                    PropertyDetails.Add("StartPoint.Y|D|RW", Line.StartPoint.Y)
                    PropertyDetails.Add("StartPoint.Z|D|RW", Line.StartPoint.Z)
                    PropertyDetails.Add("EndPoint.X|D|RW", Line.EndPoint.X)
                    PropertyDetails.Add("EndPoint.Y|D|RW", Line.EndPoint.Y)
                    PropertyDetails.Add("EndPoint.Z|D|RW", Line.EndPoint.Z)
                    PropertyDetails.Add("Thickness|D|RW", Line.Thickness)
                End Using

            Case "AcDbMline"
                Using Mline As Mline = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Closed|B|RW", Mline.IsClosed)
                    PropertyDetails.Add("NumberOfVertices|I|RO", Mline.NumberOfVertices)
                    PropertyDetails.Add("Scale|D|RW", Mline.Scale)
                End Using

            Case "AcDbMLeader"
                Using Ml As MLeader = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("ArrowSize|D|RW", Ml.ArrowSize)
                    PropertyDetails.Add("BlockScale.X|D|RW", Ml.BlockScale.X)
                    PropertyDetails.Add("BlockScale.Y|D|RW", Ml.BlockScale.Y)
                    PropertyDetails.Add("BlockScale.Z|D|RW", Ml.BlockScale.Z)
                    PropertyDetails.Add("TextHeight|D|RW", Ml.TextHeight)
                    PropertyDetails.Add("TextLocation.X|D|RW", Ml.TextLocation.X)
                    PropertyDetails.Add("TextLocation.Y|D|RW", Ml.TextLocation.Y)
                    PropertyDetails.Add("TextLocation.Z|D|RW", Ml.TextLocation.Z)
                End Using

            Case "AcDbMText"
                Using Mtext As MText = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("ActualHeight|D|RO", Mtext.ActualHeight)
                    PropertyDetails.Add("ActualWidth|D|RO", Mtext.ActualWidth)
                    ' The attachment enum is stored as its integer value, and PutDataSet does not
                    ' write Integer properties back.
                    PropertyDetails.Add("Attachment|I|RW", Mtext.Attachment)
                    PropertyDetails.Add("Contents|S|RW", Mtext.Contents)
                    PropertyDetails.Add("Height|D|RW", Mtext.Height)
                    PropertyDetails.Add("Location.X|D|RW", Mtext.Location.X)
                    PropertyDetails.Add("Location.Y|D|RW", Mtext.Location.Y)
                    PropertyDetails.Add("Location.Z|D|RW", Mtext.Location.Z)
                    PropertyDetails.Add("Rotation.A|D|RW", Rad2Deg(Mtext.Rotation))
                    PropertyDetails.Add("Text|S|RO", Mtext.Text)
                    PropertyDetails.Add("Width|D|RW", Mtext.Width)
                End Using

            Case "AcDbPoint"
                Using Pnt As DBPoint = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Position.X|D|RW", Pnt.Position.X)
                    PropertyDetails.Add("Position.Y|D|RW", Pnt.Position.Y)
                    PropertyDetails.Add("Position.Z|D|RW", Pnt.Position.Z)
                    PropertyDetails.Add("Thickness|D|RW", Pnt.Thickness)
                End Using

            Case "AcDbPolyline" 'lwpolyline
                Using Plyln As Polyline = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Plyln.Area)
                    PropertyDetails.Add("Closed|B|RW", Plyln.Closed)
                    PropertyDetails.Add("ConstantWidth|D|RW", Plyln.ConstantWidth)
                    PropertyDetails.Add("Elevation|D|RW", Plyln.Elevation)
                    ' Marked RW, but PutDataSet writes it only when the Length property itself can
                    ' be written.
                    PropertyDetails.Add("Length|D|RW", Plyln.Length)
                    PropertyDetails.Add("NumberOfVertices|I|RO", Plyln.NumberOfVertices)
                    PropertyDetails.Add("Plinegen|B|RW", Plyln.Plinegen)
                    PropertyDetails.Add("Thickness|D|RW", Plyln.Thickness)
                End Using

            Case "AcDb2dPolyline"
                Using Plyln As Polyline2d = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Plyln.Area)
                    PropertyDetails.Add("Closed|B|RW", Plyln.Closed)
                    PropertyDetails.Add("ConstantWidth|D|RW", Plyln.ConstantWidth)
                    PropertyDetails.Add("Elevation|D|RW", Plyln.Elevation)
                    PropertyDetails.Add("Length|D|RO", Plyln.Length)
                    PropertyDetails.Add("Thickness|D|RW", Plyln.Thickness)
                End Using

            Case "AcDb3dPolyline"
                Using Plyln As Polyline3d = OidVal.GetObject(OpenMode.ForRead)
                    ' The area is computed from the vertex list only for closed polylines, and
                    ' open ones report 0.
                    PropertyDetails.Add("Area|D|RO", IIf(Plyln.Closed, SupExtPoint3d.Area(SupExtEntity.Points(Plyln, -1)), 0.0))
                    PropertyDetails.Add("Length|D|RO", Plyln.Length)
                End Using

            ' No extra fields for this class; it still gets Handle and Layer.
            Case "AcDbPolygonMesh"

            Case "AcDbRasterImage"
                Using Rimg As RasterImage = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Position.X|D|RW", Rimg.Position.X)
                    PropertyDetails.Add("Position.Y|D|RW", Rimg.Position.Y)
                    PropertyDetails.Add("Position.Z|D|RW", Rimg.Position.Z)
                    PropertyDetails.Add("Brightness|D|RW", Rimg.Brightness)
                    PropertyDetails.Add("Contrast|D|RW", Rimg.Contrast)
                    PropertyDetails.Add("Fade|D|RW", Rimg.Fade)
                    PropertyDetails.Add("Height|D|RW", Rimg.Height)
                    PropertyDetails.Add("ImageHeight|D|RW", Rimg.ImageHeight)
                    PropertyDetails.Add("ImageTransparency|B|RW", Rimg.ImageTransparency)
                    PropertyDetails.Add("ImageWidth|D|RW", Rimg.ImageWidth)
                    PropertyDetails.Add("IsClipped|B|RW", Rimg.IsClipped)
                    PropertyDetails.Add("Name|S|RW", Rimg.Name)
                    PropertyDetails.Add("Path|S|RW", Rimg.Path)
                    ' Unlike the other rotations, this one has no ".A" suffix and stays in
                    ' radians.
                    PropertyDetails.Add("Rotation|D|RW", Rimg.Rotation)
                    PropertyDetails.Add("Scale.X|D|RW", Rimg.Scale.X)
                    PropertyDetails.Add("Scale.Y|D|RW", Rimg.Scale.Y)
                    PropertyDetails.Add("ShowImage|B|RW", Rimg.ShowImage)
                    PropertyDetails.Add("Width|D|RW", Rimg.Width)
                End Using

            Case "AcDbSpline"
                Using Splin As Spline = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Area|D|RO", Splin.Area)
                    PropertyDetails.Add("Closed|B|RO", Splin.Closed)
                    ' Stored as a Double column even though it is a degree count.
                    PropertyDetails.Add("Degree|D|RO", Splin.Degree)
                    PropertyDetails.Add("IsPlanar|B|RO", Splin.IsPlanar)
                    PropertyDetails.Add("IsRational|B|RO", Splin.IsRational)
                    PropertyDetails.Add("NumControlPoints|I|RO", Splin.NumControlPoints)
                End Using

            Case "AcDbTable"
                Using Tble As Table = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("Position.X|D|RW", Tble.Position.X)
                    PropertyDetails.Add("Position.Y|D|RW", Tble.Position.Y)
                    PropertyDetails.Add("Position.Z|D|RW", Tble.Position.Z)
                    PropertyDetails.Add("Height|D|RW", Tble.Height)
                    PropertyDetails.Add("Rotation.A|D|RW", Rad2Deg(Tble.Rotation))
                    PropertyDetails.Add("BreakEnabled|B|RW", Tble.BreakEnabled)
                End Using

            Case "AcDbText"
                Using Txt As DBText = OidVal.GetObject(OpenMode.ForRead)
                    PropertyDetails.Add("AlignmentPoint.X|D|RW", Txt.AlignmentPoint.X)
                    PropertyDetails.Add("AlignmentPoint.Y|D|RW", Txt.AlignmentPoint.Y)
                    PropertyDetails.Add("AlignmentPoint.Z|D|RW", Txt.AlignmentPoint.Z)
                    PropertyDetails.Add("Position.X|D|RW", Txt.Position.X)
                    PropertyDetails.Add("Position.Y|D|RW", Txt.Position.Y)
                    PropertyDetails.Add("Position.Z|D|RW", Txt.Position.Z)
                    PropertyDetails.Add("Height|D|RW", Txt.Height)
                    PropertyDetails.Add("Rotation.A|D|RW", Rad2Deg(Txt.Rotation))
                    PropertyDetails.Add("TextString|S|RW", Txt.TextString)
                End Using

        End Select

        'also covers props that are available to all types, in theory

        Using Ent As Entity = OidVal.GetObject(OpenMode.ForRead)
            ' Layer is added after the class-specific fields for every object, so it is always the
            ' last key, and a String column that PutDataSet can write.
            PropertyDetails.Add("Layer|S|RW", Ent.Layer)
        End Using

    End Function
#End Region

#Region "ExportDXF"
    ''' <summary>
    ''' Maps the object class names used as table names to DXF entity type names. Several classes
    ''' share "POLYLINE" or "DIMENSION", so the map cannot be reversed, and a new dictionary is
    ''' built on each call.
    ''' </summary>
    Public Function DxfNameDict() As Dictionary(Of String, String)
        DxfNameDict = New Dictionary(Of String, String) From {
            {"AcDbArc", "ARC"},
            {"AcDbBlockReference", "INSERT"},
            {"AcDbCircle", "CIRCLE"},
            {"AcDbFace", "3DFACE"},
            {"AcDbFcf", "TOLERANCE"},
            {"AcDbGeoPositionMarker", "POSITIONMARKER"},
            {"AcDbHatch", "HATCH"},
            {"AcDbLeader", "LEADER"},
            {"AcDbLine", "LINE"},
            {"AcDbMLeader", "MULTILEADER"},
            {"AcDbMline", "MLINE"},
            {"AcDbMText", "MTEXT"},
            {"AcDbPoint", "POINT"},
            {"AcDbPolyline", "LWPOLYLINE"},
            {"AcDb2dPolyline", "POLYLINE"},
            {"AcDb3dPolyline", "POLYLINE"},
            {"AcDbPolygonMesh", "POLYLINE"},
            {"AcDbRasterImage", "IMAGE"},
            {"AcDbRegion", "REGION"},
            {"AcDbSpline", "SPLINE"},
            {"AcDbTrace", "TRACE"},
            {"AcDbTable", "ACAD_TABLE"},
            {"AcDbText", "TEXT"},
            {"AeccDbAlignment", "AECC_ALIGNMENT"},
            {"AeccDbCatchmentArea", "AECC_CATCHMENT"},
            {"AeccDbCogoPoint", "AECC_COGO_POINT"},
            {"AeccDbFace", "AECC_PARCEL"},
            {"AeccDbFeatureLine", "AECC_FEATURE_LINE"},
            {"AeccDbFitting", "AECC_FITTING"},
            {"AeccDbPipe", "AECC_PIPE"},
            {"AeccDbPressurePipe", "AECC_PRESSUREPIPE"},
            {"AeccDbSampleLine", "AECC_SAMPLE_LINE"},
            {"AeccDbStructure", "AECC_STRUCTURE"},
            {"AcDb2LineAngularDimension", "DIMENSION"},
            {"AcDb3PointAngularDimension", "DIMENSION"},
            {"AcDbAlignedDimension", "DIMENSION"},
            {"AcDbOrdinateDimension", "DIMENSION"},
            {"AcDbRadialDimension", "DIMENSION"},
            {"AcDbRotatedDimension", "DIMENSION"}
        }
    End Function
#End Region

End Module
