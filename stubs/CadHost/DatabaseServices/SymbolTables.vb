' Stand-in for the CAD host (not the real host API): symbol tables and their records.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>A named record of a symbol table.</summary>
    Partial Public Class SymbolTableRecord
        Inherits DBObject

        Private RecNam As String = ""

        Protected Sub New()
        End Sub

        ''' <summary>The record's name; renaming a record of a table to a name the table holds throws eDuplicateRecordName.</summary>
        Public Property Name As String
            Get
                Return RecNam
            End Get
            Set(value As String)
                If value Is Nothing Then value = ""
                If Not ObjectId.IsNull Then
                    AssertWriteEnabled()
                    Dim Tbl As SymbolTable = TryCast(Database.Lookup(OwnerId.H), SymbolTable)
                    If Tbl IsNot Nothing Then
                        Dim Other As ObjectId = Tbl.Find(value)
                        If Not Other.IsNull AndAlso Other <> ObjectId Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateRecordName)
                    End If
                End If
                RecNam = value
            End Set
        End Property

        ''' <summary>True for a record that comes from an external reference (its name holds "|").</summary>
        Public ReadOnly Property IsDependent As Boolean
            Get
                Return RecNam.Contains("|")
            End Get
        End Property

        Public ReadOnly Property IsResolved As Boolean
            Get
                ' This stub always gives True; in the host, a record that depends on an external
                ' reference which is not resolved gives False.
                Return True
            End Get
        End Property
    End Class

    ''' <summary>Enumerates the record ids of a symbol table.</summary>
    Partial Public Class SymbolTableEnumerator
        Inherits HostEnumerator(Of ObjectId)

        Friend Sub New(ids As List(Of ObjectId))
            MyBase.New(ids)
        End Sub
    End Class

    ''' <summary>A table of named records, looked up by name without regard to case.</summary>
    Partial Public Class SymbolTable
        Inherits DBObject
        Implements IEnumerable(Of ObjectId)

        Private Recs As New List(Of ObjectId)
        Private WithErased As Boolean

        Protected Sub New()
        End Sub

        ''' <summary>Adds the record to the drawing under this table and returns its id.</summary>
        Public Function Add(record As SymbolTableRecord) As ObjectId
            AssertWriteEnabled()
            Return AddRecord(record)
        End Function

        Friend Function AddRecord(record As SymbolTableRecord) As ObjectId
            ' A block named "*" and a letter (*U, *D, *X ...) is anonymous: it gets the first free number.
            If TypeOf Me Is BlockTable AndAlso record.Name.Length = 2 AndAlso record.Name(0) = "*"c AndAlso Char.IsLetter(record.Name(1)) Then
                Dim N As Integer = 1
                While Has(record.Name & N) : N += 1 : End While
                record.Name = record.Name.ToUpperInvariant() & N
            End If
            If String.IsNullOrEmpty(record.Name) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "eInvalidInput")
            If Has(record.Name) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateRecordName)
            Dim Id As ObjectId = Database.AddObject(record, ObjectId)
            Recs.Add(Id)
            ' A new layer without a linetype gets Continuous, as in the host.
            Dim Lyr As LayerTableRecord = TryCast(record, LayerTableRecord)
            If Lyr IsNot Nothing AndAlso Lyr.LinetypeObjectId.IsNull Then Lyr.LinetypeObjectId = SymbolUtilityServices.GetLinetypeContinuousId(Database)
            Return Id
        End Function

        ''' <summary>Files a record already in the drawing (a copy made by a clone) in this table.</summary>
        Friend Sub TakeRecord(id As ObjectId)
            If Not Recs.Contains(id) Then Recs.Add(id)
        End Sub

        Public Function Has(name As String) As Boolean
            Return Not Find(name).IsNull
        End Function

        Public Function Has(id As ObjectId) As Boolean
            Return Recs.Contains(id) AndAlso Not id.IsErased
        End Function

        Default Public ReadOnly Property Item(name As String) As ObjectId
            Get
                Dim Id As ObjectId = Find(name)
                If Id.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound)
                Return Id
            End Get
        End Property

        ''' <summary>The id of the live record of this name, or Null.</summary>
        Friend Function Find(name As String) As ObjectId
            If name Is Nothing Then Return ObjectId.Null
            For Each RecId In Recs
                Dim Rec As SymbolTableRecord = TryCast(Database.Lookup(RecId.H), SymbolTableRecord)
                If Rec IsNot Nothing AndAlso Not Rec.IsErased AndAlso String.Equals(Rec.Name, name, StringComparison.OrdinalIgnoreCase) Then Return RecId
            Next
            Return ObjectId.Null
        End Function

        ''' <summary>The ids of every record, erased ones too.</summary>
        Friend ReadOnly Property AllRecordIds As List(Of ObjectId)
            Get
                Return New List(Of ObjectId)(Recs)
            End Get
        End Property

        ''' <summary>The same table, enumerating erased records as well.</summary>
        Public ReadOnly Property IncludingErased As SymbolTable
            Get
                Dim Copy As SymbolTable = DirectCast(MemberwiseClone(), SymbolTable)
                Copy.WithErased = True
                Return Copy
            End Get
        End Property

        Public Function GetEnumerator() As SymbolTableEnumerator
            Return New SymbolTableEnumerator(Recs.Where(Function(Id) WithErased OrElse Not Id.IsErased).ToList())
        End Function

        Private Function GetEnumeratorOfT() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As SymbolTable = DirectCast(MyBase.CloneForUndo(), SymbolTable)
            Copy.Recs = New List(Of ObjectId)(Recs)
            Return Copy
        End Function
    End Class

    ''' <summary>The blocks: model space, paper space and the block definitions.</summary>
    Partial Public Class BlockTable
        Inherits SymbolTable

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "TABLE"
            End Get
        End Property
    End Class

    Partial Public Class LayerTable
        Inherits SymbolTable

        Public Sub New()
        End Sub

        ''' <summary>Marks each layer used when an entity of the drawing lies on it, or it is the current layer.</summary>
        Public Sub GenerateUsageData()
            Dim Db As Database = Database
            Dim Used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each Obj In Db.AllObjects()
                Dim Ent As Entity = TryCast(Obj, Entity)
                If Ent IsNot Nothing AndAlso Not Ent.IsErased Then Used.Add(Ent.Layer)
            Next
            For Each Id As ObjectId In AllRecordIds
                Dim Rec As LayerTableRecord = TryCast(Db.Lookup(Id.H), LayerTableRecord)
                If Rec IsNot Nothing Then Rec.Used = Used.Contains(Rec.Name) OrElse Id = Db.Clayer
            Next
        End Sub
    End Class

    ''' <summary>A layer: colour, linetype, lineweight and its on/frozen/locked states.</summary>
    Partial Public Class LayerTableRecord
        Inherits SymbolTableRecord

        Friend Used As Boolean = True

        Public Sub New()
        End Sub

        Public Property Color As Teigha.Colors.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByAci, 7)
        Public Property IsFrozen As Boolean
        Public Property IsOff As Boolean
        Public Property IsLocked As Boolean
        Public Property IsHidden As Boolean
        Public Property IsPlottable As Boolean = True
        Public Property LinetypeObjectId As ObjectId
        Public Property LineWeight As LineWeight = LineWeight.ByLineWeightDefault
        Public Property Transparency As Teigha.Colors.Transparency
        Public Property Description As String = ""

        ''' <summary>Whether an entity lies on the layer, as of the last LayerTable.GenerateUsageData.</summary>
        Public ReadOnly Property IsUsed As Boolean
            Get
                Return Used
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LAYER"
            End Get
        End Property
    End Class

    Partial Public Class LinetypeTable
        Inherits SymbolTable

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A linetype: its description and its pattern of dashes, gaps, texts and shapes.</summary>
    Partial Public Class LinetypeTableRecord
        Inherits SymbolTableRecord

        ''' <summary>One element of the pattern: a dash (positive), gap (negative) or dot (0), with an optional text or shape.</summary>
        Private Class DashDef
            Friend Length As Double
            Friend Text As String = ""
            Friend ShapeStyle As ObjectId
            Friend ShapeNumber As Integer
            Friend ShapeScale As Double = 1.0
            Friend ShapeRotation As Double
            Friend ShapeOffX, ShapeOffY As Double
            Friend UcsOriented As Boolean

            Friend Function Copy() As DashDef
                Return DirectCast(MemberwiseClone(), DashDef)
            End Function
        End Class

        Private Dashes As New List(Of DashDef)

        Public Sub New()
        End Sub

        Public Property AsciiDescription As String = ""
        Public Property PatternLength As Double
        Public Property IsScaledToFit As Boolean

        ''' <summary>The description (the same text as AsciiDescription).</summary>
        Public Property Comments As String
            Get
                Return AsciiDescription
            End Get
            Set(value As String)
                AsciiDescription = value
            End Set
        End Property

        ''' <summary>The number of pattern elements; setting it adds empty elements or drops the last ones.</summary>
        Public Property NumDashes As Integer
            Get
                Return Dashes.Count
            End Get
            Set(value As Integer)
                While Dashes.Count < value : Dashes.Add(New DashDef()) : End While
                If Dashes.Count > value Then Dashes.RemoveRange(value, Dashes.Count - value)
            End Set
        End Property

        Private Function Dash(index As Integer) As DashDef
            If index < 0 OrElse index >= Dashes.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Return Dashes(index)
        End Function

        Public Function DashLengthAt(index As Integer) As Double
            Return Dash(index).Length
        End Function

        Public Sub SetDashLengthAt(index As Integer, value As Double)
            Dash(index).Length = value
        End Sub

        Public Function TextAt(index As Integer) As String
            Return Dash(index).Text
        End Function

        Public Sub SetTextAt(index As Integer, value As String)
            Dash(index).Text = value
        End Sub

        Public Function ShapeStyleAt(index As Integer) As ObjectId
            Return Dash(index).ShapeStyle
        End Function

        Public Sub SetShapeStyleAt(index As Integer, value As ObjectId)
            Dash(index).ShapeStyle = value
        End Sub

        Public Function ShapeNumberAt(index As Integer) As Integer
            Return Dash(index).ShapeNumber
        End Function

        Public Sub SetShapeNumberAt(index As Integer, value As Integer)
            Dash(index).ShapeNumber = value
        End Sub

        Public Function ShapeScaleAt(index As Integer) As Double
            Return Dash(index).ShapeScale
        End Function

        Public Sub SetShapeScaleAt(index As Integer, value As Double)
            Dash(index).ShapeScale = value
        End Sub

        Public Function ShapeRotationAt(index As Integer) As Double
            Return Dash(index).ShapeRotation
        End Function

        Public Sub SetShapeRotationAt(index As Integer, value As Double)
            Dash(index).ShapeRotation = value
        End Sub

        Public Function ShapeIsUcsOrientedAt(index As Integer) As Boolean
            Return Dash(index).UcsOriented
        End Function

        Public Sub SetShapeIsUcsOrientedAt(index As Integer, value As Boolean)
            Dash(index).UcsOriented = value
        End Sub

        Public Function ShapeOffsetAt(index As Integer) As Vector2d
            Return New Vector2d(Dash(index).ShapeOffX, Dash(index).ShapeOffY)
        End Function

        Public Sub SetShapeOffsetAt(index As Integer, value As Vector2d)
            Dash(index).ShapeOffX = value.X : Dash(index).ShapeOffY = value.Y
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LTYPE"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As LinetypeTableRecord = DirectCast(MyBase.CloneForUndo(), LinetypeTableRecord)
            Copy.Dashes = Dashes.Select(Function(D) D.Copy()).ToList()
            Return Copy
        End Function
    End Class

    Partial Public Class TextStyleTable
        Inherits SymbolTable

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A text style: font file or font description, height, width factor and slant.</summary>
    Partial Public Class TextStyleTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub

        Public Property FileName As String = ""
        Public Property BigFontFileName As String = ""
        Public Property Font As Teigha.GraphicsInterface.FontDescriptor
        Public Property TextSize As Double
        Public Property PriorSize As Double = 0.2
        Public Property XScale As Double = 1.0
        Public Property ObliquingAngle As Double
        Public Property FlagBits As Byte
        ''' <summary>True for a style that only loads a shape file.</summary>
        Public Property IsShapeFile As Boolean
        Public Property IsVertical As Boolean

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "STYLE"
            End Get
        End Property
    End Class

    Partial Public Class RegAppTable
        Inherits SymbolTable

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A registered application name, which extended data is filed under.</summary>
    Partial Public Class RegAppTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "APPID"
            End Get
        End Property
    End Class

    Partial Public Class DimStyleTable
        Inherits SymbolTable

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A dimension style: the DIM* variables its dimensions take.</summary>
    Partial Public Class DimStyleTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub

        Public Property Dimasz As Double = 0.18
        Public Property Dimcen As Double = 0.09
        Public Property Dimdec As Integer = 4
        Public Property Dimexe As Double = 0.18
        Public Property Dimexo As Double = 0.0625
        Public Property Dimgap As Double = 0.09
        Public Property Dimscale As Double = 1.0
        Public Property Dimsd1 As Boolean
        Public Property Dimsd2 As Boolean
        Public Property Dimse1 As Boolean
        Public Property Dimse2 As Boolean
        Public Property Dimtad As Integer
        Public Property Dimtih As Boolean = True
        Public Property Dimtoh As Boolean = True
        Public Property Dimtmove As Integer
        Public Property Dimtxt As Double = 0.18
        Public Property Dimtxsty As ObjectId

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "DIMSTYLE"
            End Get
        End Property
    End Class

    Partial Public Class ViewTable
        Inherits SymbolTable

        Public Sub New()
        End Sub
    End Class

    ''' <summary>A named view: centre and size in the view plane, target, direction and twist.</summary>
    Partial Public Class ViewTableRecord
        Inherits SymbolTableRecord

        Public Sub New()
        End Sub

        Public Property CenterPoint As Point2d
        Public Property Height As Double = 1.0
        Public Property Width As Double = 1.0
        Public Property Target As Point3d
        Public Property ViewDirection As Vector3d = New Vector3d(0, 0, 1)
        Public Property ViewTwist As Double
        Public Property LensLength As Double = 50.0
        Public Property IsPaperspaceView As Boolean
        Public Property UcsOrigin As Point3d
        Public Property UcsXAxis As Vector3d = New Vector3d(1, 0, 0)
        Public Property UcsYAxis As Vector3d = New Vector3d(0, 1, 0)

        ''' <summary>Ties the view to the world coordinate system.</summary>
        Public Sub SetUcsToWorld()
            UcsOrigin = Point3d.Origin
            UcsXAxis = New Vector3d(1, 0, 0)
            UcsYAxis = New Vector3d(0, 1, 0)
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "VIEW"
            End Get
        End Property
    End Class

End Namespace
