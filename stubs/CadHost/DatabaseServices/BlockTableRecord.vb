' Stand-in for the CAD host (not the real host API): block definitions (model space and paper space are blocks too).
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>Steps through the entity ids of a block.</summary>
    Partial Public Class BlockTableRecordEnumerator
        Inherits HostEnumerator(Of ObjectId)

        Friend Sub New(ids As List(Of ObjectId))
            MyBase.New(ids)
        End Sub
    End Class

    ''' <summary>A block definition; model space and paper space are blocks too. It owns its entities.</summary>
    Partial Public Class BlockTableRecord
        Inherits SymbolTableRecord
        Implements IEnumerable(Of ObjectId)

        Public Const ModelSpace As String = "*Model_Space"
        Public Const PaperSpace As String = "*Paper_Space"

        Private Ents As New List(Of ObjectId)
        Private XrefFlag, OverlayFlag As Boolean

        Public Sub New()
        End Sub

        ''' <summary>The block's description.</summary>
        Public Property Comments As String = ""
        ''' <summary>The base point of the block, in its own coordinates.</summary>
        Public Property Origin As Point3d
        ''' <summary>The file of an external reference.</summary>
        Public Property PathName As String = ""
        Public Property PreviewIcon As System.Drawing.Bitmap
        Public Property Explodable As Boolean = True
        Public Property Units As UnitsValue = UnitsValue.Undefined
        ''' <summary>The layout of model space or a paper space.</summary>
        Public Property LayoutId As ObjectId

        ''' <summary>Adds the entity to the drawing in this block and returns its id.</summary>
        Public Function AppendEntity(entity As Entity) As ObjectId
            If ObjectId.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            AssertWriteEnabled()
            Dim Id As ObjectId = Database.AddObject(entity, ObjectId)
            Ents.Add(Id)
            Return Id
        End Function

        ''' <summary>Puts an object already in the drawing (a copy made by a clone) at the end of this block.</summary>
        Friend Sub TakeEntity(id As ObjectId)
            If Not Ents.Contains(id) Then Ents.Add(id)
        End Sub

        ''' <summary>The ids of the block's entities, erased ones too.</summary>
        Friend ReadOnly Property AllEntityIds As List(Of ObjectId)
            Get
                Return New List(Of ObjectId)(Ents)
            End Get
        End Property

        Public Function GetEnumerator() As BlockTableRecordEnumerator
            Return New BlockTableRecordEnumerator(Ents.Where(Function(Id) Not Id.IsErased).ToList())
        End Function

        Private Function GetEnumeratorOfT() As IEnumerator(Of ObjectId) Implements IEnumerable(Of ObjectId).GetEnumerator
            Return GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>True for model space and the paper spaces.</summary>
        Public ReadOnly Property IsLayout As Boolean
            Get
                Return String.Equals(Name, ModelSpace, StringComparison.OrdinalIgnoreCase) OrElse Name.StartsWith(PaperSpace, StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>True for a block whose name the host made up (*U1, *D2, ...).</summary>
        Public ReadOnly Property IsAnonymous As Boolean
            Get
                Return Name.StartsWith("*") AndAlso Not IsLayout
            End Get
        End Property

        ''' <summary>The parameters of a dynamic block, with their default values (none for a plain block, or a block read from a file saved without them).</summary>
        Private DynLst As New List(Of DynamicBlockReferenceProperty)

        Friend Property DynDefs As List(Of DynamicBlockReferenceProperty)
            Get
                If DynLst Is Nothing Then DynLst = New List(Of DynamicBlockReferenceProperty)
                Return DynLst
            End Get
            Set(value As List(Of DynamicBlockReferenceProperty))
                DynLst = value
            End Set
        End Property

        ''' <summary>True for a block with dynamic parameters.</summary>
        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Return DynDefs.Count > 0
            End Get
        End Property

        Public Property IsFromExternalReference As Boolean
            Get
                Return XrefFlag
            End Get
            Friend Set(value As Boolean)
                XrefFlag = value
            End Set
        End Property

        Public Property IsFromOverlayReference As Boolean
            Get
                Return OverlayFlag
            End Get
            Friend Set(value As Boolean)
                OverlayFlag = value
            End Set
        End Property

        Public ReadOnly Property HasPreviewIcon As Boolean
            Get
                Return PreviewIcon IsNot Nothing
            End Get
        End Property

        ''' <summary>True when a live entity of the block is an attribute definition.</summary>
        Public ReadOnly Property HasAttributeDefinitions As Boolean
            Get
                Return Ents.Any(Function(Id)
                                    Dim Obj As DBObject = Database.Lookup(Id.H)
                                    Return Obj IsNot Nothing AndAlso Not Obj.IsErased AndAlso IsTypeNamed(Obj, "AttributeDefinition")
                                End Function)
            End Get
        End Property

        ''' <summary>True when the object's type, or a base of it, has this name.</summary>
        Friend Shared Function IsTypeNamed(obj As Object, typeName As String) As Boolean
            Dim Typ As Type = obj.GetType()
            While Typ IsNot Nothing
                If Typ.Name = typeName Then Return True
                Typ = Typ.BaseType
            End While
            Return False
        End Function

        ''' <summary>The block a reference inserts (its BlockTableRecord property), or Null for other objects.</summary>
        Friend Shared Function ReferencedBlock(obj As DBObject) As ObjectId
            Dim Prp = obj.GetType().GetProperty("BlockTableRecord", GetType(ObjectId))
            If Prp Is Nothing Then Return ObjectId.Null
            Return DirectCast(Prp.GetValue(obj), ObjectId)
        End Function

        ''' <summary>The live block references that insert this block (nested ones too unless directOnly).</summary>
        Public Function GetBlockReferenceIds(directOnly As Boolean, forceValidity As Boolean) As ObjectIdCollection
            Dim Res As New ObjectIdCollection()
            Dim Db As Database = Database
            If Db Is Nothing Then Return Res
            Dim Targets As New HashSet(Of ObjectId) From {ObjectId}
            Dim Found As New HashSet(Of ObjectId)
            Dim Grew As Boolean = True
            While Grew
                Grew = False
                For Each Obj In Db.AllObjects()
                    If Obj.IsErased OrElse Found.Contains(Obj.ObjectId) Then Continue For
                    Dim Blk As ObjectId = ReferencedBlock(Obj)
                    If Blk.IsNull OrElse Not Targets.Contains(Blk) Then Continue For
                    Found.Add(Obj.ObjectId) : Res.Add(Obj.ObjectId)
                    If Not directOnly AndAlso Targets.Add(Obj.OwnerId) Then Grew = True
                Next
            End While
            Return Res
        End Function

        ''' <summary>The anonymous blocks made from this one as a dynamic block; none, as no block is dynamic here.</summary>
        Public Function GetAnonymousBlockIds() As ObjectIdCollection
            Return New ObjectIdCollection()
        End Function

        ''' <summary>The block's draw order table (in its extension dictionary), made when first asked for.</summary>
        Public ReadOnly Property DrawOrderTableId As ObjectId
            Get
                If ObjectId.IsNull Then Return ObjectId.Null
                Dim Db As Database = Database
                If ExtensionDictionary.IsNull OrElse ExtensionDictionary.IsErased Then MakeExtensionDictionary()
                Dim Dic As DBDictionary = DirectCast(Db.Lookup(ExtensionDictionary.H), DBDictionary)
                If Dic.Contains("ACAD_SORTENTS") Then Return Dic.GetAt("ACAD_SORTENTS")
                Dim Dot As New DrawOrderTable()
                Dim Id As ObjectId = Db.AddObject(Dot, Dic.ObjectId)
                Dic.PutEntry("ACAD_SORTENTS", Id)
                Dot.BlockId = ObjectId
                Return Id
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "BLOCK_RECORD"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As BlockTableRecord = DirectCast(MyBase.CloneForUndo(), BlockTableRecord)
            Copy.Ents = New List(Of ObjectId)(Ents)
            Copy.DynDefs = DynDefs.Select(Function(P) P.Copy()).ToList()
            Return Copy
        End Function
    End Class

End Namespace
