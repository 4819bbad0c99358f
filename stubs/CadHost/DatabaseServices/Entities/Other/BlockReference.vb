' Stand-in for the CAD host (not the real host API): block references (INSERT), their attributes and dynamic properties.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An insertion of a block definition: position, rotation, scale and normal place the block's
    ''' entities (taken relative to the block's origin). It owns its attribute references.
    ''' </summary>
    Partial Public Class BlockReference
        Inherits Entity

        Private Pos As Point3d
        Private Rot As Double
        Private Sx As Double = 1, Sy As Double = 1, Sz As Double = 1
        Private Nrm As New Vector3d(0, 0, 1)
        Private BlkId As ObjectId
        ''' <summary>The attribute references this reference owns, in the order appended.</summary>
        Friend AttIds As New List(Of ObjectId)
        Private DynPrps As New List(Of DynamicBlockReferenceProperty)
        ''' <summary>The dynamic block's definition once the reference shows an anonymous copy of it; Null before.</summary>
        Private DynBlkId As ObjectId

        Public Sub New()
        End Sub

        Public Sub New(position As Point3d, blockTableRecord As ObjectId)
            Pos = position : BlkId = blockTableRecord
        End Sub

        Public Property Position As Point3d
            Get
                Return Pos
            End Get
            Set(value As Point3d)
                ' As in the host, the attributes stay where they are (TransformBy moves them).
                Pos = value
            End Set
        End Property

        ''' <summary>The angle about the normal, in radians.</summary>
        Public Property Rotation As Double
            Get
                Return Rot
            End Get
            Set(value As Double)
                Rot = value
            End Set
        End Property

        Public Property ScaleFactors As Scale3d
            Get
                Return New Scale3d(Sx, Sy, Sz)
            End Get
            Set(value As Scale3d)
                Sx = value.X : Sy = value.Y : Sz = value.Z
            End Set
        End Property

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Nrm = Unit3(value)
            End Set
        End Property

        ''' <summary>The block definition inserted.</summary>
        Public Property BlockTableRecord As ObjectId
            Get
                Return BlkId
            End Get
            Set(value As ObjectId)
                BlkId = value
            End Set
        End Property

        ''' <summary>The inserted block's record, or Nothing.</summary>
        Private Function BlockRec() As BlockTableRecord
            If BlkId.IsNull Then Return Nothing
            Return TryCast(BlkId.Database.Lookup(BlkId.Handle.Value), BlockTableRecord)
        End Function

        ''' <summary>The inserted block's name.</summary>
        Public ReadOnly Property Name As String
            Get
                Dim Rec As BlockTableRecord = BlockRec()
                Return If(Rec Is Nothing, "", Rec.Name)
            End Get
        End Property

        Public ReadOnly Property IsDynamicBlock As Boolean
            Get
                Dim Id As ObjectId = DynamicBlockTableRecord
                If Id.IsNull Then Return False
                Dim Rec As BlockTableRecord = TryCast(Id.Database.Lookup(Id.Handle.Value), BlockTableRecord)
                Return Rec IsNot Nothing AndAlso Rec.IsDynamicBlock
            End Get
        End Property

        ''' <summary>The dynamic block's definition: the inserted block, or the one it is an anonymous copy of.</summary>
        Public ReadOnly Property DynamicBlockTableRecord As ObjectId
            Get
                Return If(DynBlkId.IsNull, BlkId, DynBlkId)
            End Get
        End Property

        ''' <summary>The dynamic properties of the reference, at first the definition's parameters with their defaults.</summary>
        Public ReadOnly Property DynamicBlockReferencePropertyCollection As DynamicBlockReferencePropertyCollection
            Get
                If DynPrps.Count = 0 AndAlso IsDynamicBlock Then
                    Dim Id As ObjectId = DynamicBlockTableRecord
                    Dim Rec As BlockTableRecord = DirectCast(Id.Database.Lookup(Id.Handle.Value), BlockTableRecord)
                    For Each Def In Rec.DynDefs
                        Dim Prp As DynamicBlockReferenceProperty = Def.Copy()
                        Prp.RefId = ObjectId
                        DynPrps.Add(Prp)
                    Next
                End If
                Return New DynamicBlockReferencePropertyCollection(DynPrps)
            End Get
        End Property

        ''' <summary>
        ''' A dynamic property changed: as in the host, the reference then shows an anonymous block
        ''' (*U), a copy of the dynamic block's entities made once, which the add-in may change alone.
        ''' </summary>
        Friend Sub DynamicValueChanged()
            If Not DynBlkId.IsNull OrElse BlkId.IsNull OrElse ObjectId.IsNull Then Return
            Dim Db As Database = Database
            Dim Trn As Transaction = Db.TransactionManager.TopTransaction
            Dim Def As BlockTableRecord = DirectCast(Db.Lookup(BlkId.Handle.Value), BlockTableRecord)
            Dim Bt As BlockTable = DirectCast(Db.Lookup(Db.BlockTableId.Handle.Value), BlockTable)
            Trn?.RecordModified(Bt)
            Trn?.RecordModified(Me)
            Dim Anon As New BlockTableRecord() With {.Name = "*U", .Origin = Def.Origin}
            Dim AnonId As ObjectId = Bt.AddRecord(Anon)
            Dim Ents As List(Of ObjectId) = Def.AllEntityIds.Where(Function(EntId) Not EntId.IsErased).ToList()
            For Each NewId As ObjectId In Db.CloneInto(Ents, Db, AnonId, Nothing) : Anon.TakeEntity(NewId) : Next
            DynBlkId = BlkId
            BlkId = AnonId
        End Sub

        Public ReadOnly Property AttributeCollection As AttributeCollection
            Get
                Return New AttributeCollection(Me)
            End Get
        End Property

        ''' <summary>From the block's coordinates to the world: block origin off, scale, rotate, into the normal's plane, to the position.</summary>
        Public ReadOnly Property BlockTransform As Matrix3d
            Get
                Dim Org As Point3d = Point3d.Origin
                Dim Rec As BlockTableRecord = BlockRec()
                If Rec IsNot Nothing Then Org = Rec.Origin
                Dim Ax As Vector3d, Ay As Vector3d
                OcsAxes(Nrm, Ax, Ay)
                Dim Cs As Double = Math.Cos(Rot), Sn As Double = Math.Sin(Rot)
                Dim Xd As Vector3d = Add3(Scale3(Ax, Cs), Scale3(Ay, Sn))
                Dim Yd As Vector3d = Add3(Scale3(Ax, -Sn), Scale3(Ay, Cs))
                Dim Place As Matrix3d = MatAxes(Pos, Scale3(Xd, Sx), Scale3(Yd, Sy), Scale3(Nrm, Sz))
                Return MatMul(Place, MatAxes(New Point3d(-Org.X, -Org.Y, -Org.Z), New Vector3d(1, 0, 0), New Vector3d(0, 1, 0), New Vector3d(0, 0, 1)))
            End Get
        End Property

        ''' <summary>The entities of the block, each a new entity placed by BlockTransform; attribute definitions come as they are in the block, placed.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Xf As Matrix3d = BlockTransform
            Return BlockEntities().Select(Function(Ent) Ent.GetTransformedCopy(Xf)).ToList()
        End Function

        ''' <summary>Explodes the reference into the block that owns it (the reference itself stays).</summary>
        Public Sub ExplodeToOwnerSpace()
            Dim Db As Database = Database
            If Db Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            Dim Owner As BlockTableRecord = DirectCast(Db.OpenObject(OwnerId, OpenMode.ForWrite, False, Db.TransactionManager.TopTransaction), BlockTableRecord)
            For Each Ent As Entity In ExplodeParts()
                Owner.AppendEntity(Ent)
            Next
        End Sub

        ''' <summary>The live entities of the inserted block.</summary>
        Private Function BlockEntities() As List(Of Entity)
            Dim Res As New List(Of Entity)
            Dim Rec As BlockTableRecord = BlockRec()
            If Rec Is Nothing Then Return Res
            For Each EntId As ObjectId In Rec
                Dim Ent As Entity = TryCast(EntId.Database.Lookup(EntId.Handle.Value), Entity)
                If Ent IsNot Nothing AndAlso Not Ent.IsErased Then Res.Add(Ent)
            Next
            Return Res
        End Function

        ''' <summary>The live attribute references.</summary>
        Friend Function Attributes() As List(Of AttributeReference)
            Dim Res As New List(Of AttributeReference)
            Dim Db As Database = Database
            If Db Is Nothing Then Return Res
            For Each AttId In AttIds
                Dim Att As AttributeReference = TryCast(Db.Lookup(AttId.Handle.Value), AttributeReference)
                If Att IsNot Nothing AndAlso Not Att.IsErased Then Res.Add(Att)
            Next
            Return Res
        End Function

        ''' <summary>Applies a transform to each attribute reference, opened for write in the top transaction.</summary>
        Private Sub MoveAttributes(xf As Matrix3d)
            Dim Db As Database = Database
            If Db Is Nothing Then Return
            For Each Att In Attributes()
                Db.OpenObject(Att.ObjectId, OpenMode.ForWrite, False, Db.TransactionManager.TopTransaction)
                Att.TransformBy(xf)
            Next
        End Sub

        ''' <summary>Moves, turns, scales or mirrors the reference and its attributes (a mirror makes the X scale negative).</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim Ax As Vector3d, Ay As Vector3d
            OcsAxes(Nrm, Ax, Ay)
            Dim Cs As Double = Math.Cos(Rot), Sn As Double = Math.Sin(Rot)
            Dim X2 As Vector3d = XfVec(transform, Scale3(Add3(Scale3(Ax, Cs), Scale3(Ay, Sn)), Sx))
            Dim Y2 As Vector3d = XfVec(transform, Scale3(Add3(Scale3(Ax, -Sn), Scale3(Ay, Cs)), Sy))
            Dim Z2 As Vector3d = XfVec(transform, Scale3(Nrm, Sz))
            Pos = XfPnt(transform, Pos)
            Nrm = Unit3(Z2)
            Dim Flip As Double = If(Dot3(Cross3(X2, Y2), Z2) < 0, -1.0, 1.0)
            Sx = Len3(X2) * Flip
            Sy = Len3(Y2)
            Sz = Len3(Z2)
            Rot = AngleInPlane(Nrm, Scale3(X2, Flip))
            MoveAttributes(transform)
        End Sub

        ''' <summary>The box around the block's entities as placed, and the visible attributes.</summary>
        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Dim Pts As New List(Of Point3d)
                Dim Xf As Matrix3d = BlockTransform
                For Each Ent As Entity In BlockEntities()
                    Dim Def As AttributeDefinition = TryCast(Ent, AttributeDefinition)
                    If Def IsNot Nothing AndAlso Not Def.Constant Then Continue For
                    Try
                        Pts.AddRange(BoxCorners(Ent.GetTransformedCopy(Xf).GeometricExtents))
                    Catch ex As Teigha.Runtime.Exception
                        ' Kinds that cannot take the transform (or have no extents) count by their own box, placed.
                        Try
                            Pts.AddRange(BoxCorners(Ent.GeometricExtents).Select(Function(P) XfPnt(Xf, P)))
                        Catch ex2 As Teigha.Runtime.Exception
                        End Try
                    End Try
                Next
                For Each Att In Attributes()
                    If Not Att.Invisible Then Pts.AddRange(BoxCorners(Att.GeometricExtents))
                Next
                Return ExtOf(Pts)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "INSERT"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.BlockName, Name))
            If AttIds.Count > 0 Then Lst.Add(New TypedValue(DxfCode.HasSubentities, CShort(1)))
            Return Lst
        End Function

        Public Overrides Function Describe() As String
            Dim S As String = "block " & Name & " at " & Pnt(Pos) & " scale (" & Num(Sx) & "," & Num(Sy) & "," & Num(Sz) & ") rotation " & Num(Rot * 180 / Math.PI)
            Dim Atts As List(Of AttributeReference) = Attributes()
            If Atts.Count > 0 Then S &= " attributes " & String.Join(" ", Atts.Select(Function(A) A.Tag & "=" & A.TextString))
            Return S
        End Function

        ''' <summary>A copy outside the database owns no attributes (they stay with the original).</summary>
        Friend Overrides Sub DetachParts(source As Entity)
            AttIds = New List(Of ObjectId)
        End Sub

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As BlockReference = DirectCast(MyBase.CloneForUndo(), BlockReference)
            Copy.AttIds = New List(Of ObjectId)(AttIds)
            Copy.DynPrps = DynPrps.Select(Function(P) P.Copy()).ToList()
            For Each Prp In Copy.DynPrps : Prp.RefId = ObjectId : Next
            Return Copy
        End Function
    End Class

    ''' <summary>The attribute references of a block reference, as ids.</summary>
    Partial Public Class AttributeCollection
        Implements IEnumerable

        Private ReadOnly Owner As BlockReference

        Friend Sub New(owner As BlockReference)
            Me.Owner = owner
        End Sub

        ''' <summary>Puts the attribute in the drawing, owned by the block reference (which must be in the drawing).</summary>
        Public Function AppendAttribute(attributeToAppend As AttributeReference) As ObjectId
            Dim Db As Database = Owner.Database
            If Db Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotInDatabase)
            Db.TransactionManager.TopTransaction?.RecordModified(Owner)
            Dim Id As ObjectId = Db.AddObject(attributeToAppend, Owner.ObjectId)
            Owner.AttIds.Add(Id)
            Return Id
        End Function

        Private Function Live() As List(Of ObjectId)
            Return Owner.AttIds.Where(Function(AttId) Not AttId.IsErased).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Live().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ObjectId
            Get
                Return Live()(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Live().GetEnumerator()
        End Function
    End Class

    ''' <summary>One dynamic property of a block reference (a parameter of a dynamic block).</summary>
    Partial Public Class DynamicBlockReferenceProperty
        Public ReadOnly Property PropertyName As String
        ''' <summary>The block reference the property belongs to (Null for a definition's parameter).</summary>
        Friend RefId As ObjectId
        Private Val As Object

        ''' <summary>The value; a new one makes the reference show its own anonymous block.</summary>
        Public Property Value As Object
            Get
                Return Val
            End Get
            Set(value As Object)
                Val = value
                If RefId.IsNull OrElse RefId.IsErased Then Return
                TryCast(RefId.Database.Lookup(RefId.Handle.Value), BlockReference)?.DynamicValueChanged()
            End Set
        End Property
        Public ReadOnly Property [ReadOnly] As Boolean
        ''' <summary>The DXF group code of the value's kind (1 text, 40 real, 11 point, 70 integer).</summary>
        Public ReadOnly Property PropertyTypeCode As Short
        Public ReadOnly Property Description As String

        Friend Sub New(name As String, value As Object, typeCode As Short, isReadOnly As Boolean, description As String)
            PropertyName = name : Me.Value = value : PropertyTypeCode = typeCode : Me.ReadOnly = isReadOnly : Me.Description = description
        End Sub

        Friend Function Copy() As DynamicBlockReferenceProperty
            Return New DynamicBlockReferenceProperty(PropertyName, Value, PropertyTypeCode, [ReadOnly], Description)
        End Function
    End Class

    ''' <summary>The dynamic properties of a block reference.</summary>
    Partial Public Class DynamicBlockReferencePropertyCollection
        Implements IEnumerable

        Private ReadOnly Prps As List(Of DynamicBlockReferenceProperty)

        Friend Sub New(prps As List(Of DynamicBlockReferenceProperty))
            Me.Prps = prps
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Prps.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DynamicBlockReferenceProperty
            Get
                Return Prps(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Prps.GetEnumerator()
        End Function
    End Class

End Namespace
