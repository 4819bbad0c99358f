' Stand-in for the CAD host (not the real host API): the entity, base of everything drawn in a block.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' An object drawn in a block: layer, colour, linetype and the other display properties, and the
    ''' geometric operations each kind of entity answers for itself (extents, transformation,
    ''' explode, intersections).
    ''' </summary>
    Partial Public Class Entity
        Inherits DBObject

        Private LayNam As String = "0"
        Private LtpNam As String = "ByLayer"
        Private ClrIdx As Integer = 256
        ''' <summary>A true colour, when the colour is one (ClrIdx then holds its nearest index).</summary>
        Private TruClr As Teigha.Colors.Color
        Private Links As New List(Of HyperLink)
        Private Lit As Boolean

        Protected Sub New()
        End Sub

        ''' <summary>The owning block's id.</summary>
        Public ReadOnly Property BlockId As ObjectId
            Get
                Return OwnerId
            End Get
        End Property

        ''' <summary>The layer's name.</summary>
        Public Property Layer As String
            Get
                Return LayNam
            End Get
            Set(value As String)
                LayNam = value
            End Set
        End Property

        ''' <summary>The layer's record id, looked up by name in the entity's (or the working) database.</summary>
        Public Property LayerId As ObjectId
            Get
                Return FindRecord(LayTblId(), LayNam)
            End Get
            Set(value As ObjectId)
                LayNam = RecordName(value)
            End Set
        End Property

        ''' <summary>The linetype's name ("ByLayer", "ByBlock", "Continuous", ...).</summary>
        Public Property Linetype As String
            Get
                Return LtpNam
            End Get
            Set(value As String)
                LtpNam = value
            End Set
        End Property

        ''' <summary>The colour index: 0 ByBlock, 1-255 a colour, 256 ByLayer (the nearest index for a true colour).</summary>
        Public Property ColorIndex As Integer
            Get
                Return ClrIdx
            End Get
            Set(value As Integer)
                ClrIdx = value : TruClr = Nothing
            End Set
        End Property

        ''' <summary>The colour: ByLayer, ByBlock, an index or a true colour.</summary>
        Public Property Color As Teigha.Colors.Color
            Get
                If TruClr IsNot Nothing Then Return TruClr
                Dim Mth As Teigha.Colors.ColorMethod = If(ClrIdx = 256, Teigha.Colors.ColorMethod.ByLayer, If(ClrIdx = 0, Teigha.Colors.ColorMethod.ByBlock, Teigha.Colors.ColorMethod.ByAci))
                Return Teigha.Colors.Color.FromColorIndex(Mth, CShort(ClrIdx))
            End Get
            Set(value As Teigha.Colors.Color)
                If value Is Nothing Then Return
                ClrIdx = value.ColorIndex
                TruClr = If(value.ColorMethod = Teigha.Colors.ColorMethod.ByColor, value, Nothing)
            End Set
        End Property

        Public Property Transparency As Teigha.Colors.Transparency = New Teigha.Colors.Transparency(Teigha.Colors.TransparencyMethod.ByLayer)

        ''' <summary>The linetype's record id, looked up by name in the entity's (or the working) database.</summary>
        Public Property LinetypeId As ObjectId
            Get
                Dim Db As Database = HomeDb()
                Return If(Db Is Nothing, ObjectId.Null, FindRecord(Db.LinetypeTableId, LtpNam))
            End Get
            Set(value As ObjectId)
                LtpNam = RecordName(value)
            End Set
        End Property

        Public Property LinetypeScale As Double = 1.0
        Public Property LineWeight As LineWeight = LineWeight.ByLayer
        Public Property Visible As Boolean = True

        ''' <summary>The name of the symbol table record an id names.</summary>
        Private Shared Function RecordName(id As ObjectId) As String
            If id.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NullObjectId)
            Dim Rec As SymbolTableRecord = TryCast(id.Database.Lookup(id.Handle.Value), SymbolTableRecord)
            If Rec Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            Return Rec.Name
        End Function

        ''' <summary>The id of the record of this name in a table, or Null.</summary>
        Private Shared Function FindRecord(tableId As ObjectId, name As String) As ObjectId
            If tableId.IsNull Then Return ObjectId.Null
            Dim Tbl As SymbolTable = TryCast(tableId.Database.Lookup(tableId.Handle.Value), SymbolTable)
            If Tbl Is Nothing OrElse Not Tbl.Has(name) Then Return ObjectId.Null
            Return Tbl.Item(name)
        End Function

        ''' <summary>The database the entity's records are looked up in: its own, else the working one.</summary>
        Friend Function HomeDb() As Database
            If Database IsNot Nothing Then Return Database
            Return HostApplicationServices.WorkingDatabase
        End Function

        Private Function LayTblId() As ObjectId
            Dim Db As Database = HomeDb()
            Return If(Db Is Nothing, ObjectId.Null, Db.LayerTableId)
        End Function

        ''' <summary>Takes the current layer (and the other current properties) of the database.</summary>
        Public Sub SetDatabaseDefaults()
            SetDatabaseDefaults(HomeDb())
        End Sub

        Public Sub SetDatabaseDefaults(db As Database)
            If db Is Nothing Then Return
            If Not db.Clayer.IsNull Then LayNam = RecordName(db.Clayer)
            Color = db.Cecolor
            LtpNam = If(db.Celtype.IsNull, "ByLayer", RecordName(db.Celtype))
            LinetypeScale = 1.0
            LineWeight = LineWeight.ByLayer
        End Sub

        ''' <summary>Copies layer, colour, linetype, linetype scale, lineweight, visibility and transparency from another entity.</summary>
        Public Sub SetPropertiesFrom(entity As Entity)
            LayNam = entity.LayNam
            ClrIdx = entity.ClrIdx
            TruClr = entity.TruClr
            Transparency = entity.Transparency
            LtpNam = entity.LtpNam
            LinetypeScale = entity.LinetypeScale
            LineWeight = entity.LineWeight
            Visible = entity.Visible
        End Sub

        ''' <summary>Shows the entity highlighted (a display state only).</summary>
        Public Sub Highlight()
            Lit = True
        End Sub

        Public Sub Unhighlight()
            Lit = False
        End Sub

        ''' <summary>The entity's hyperlinks; adding to or removing from the collection changes the entity.</summary>
        Public ReadOnly Property Hyperlinks As HyperLinkCollection
            Get
                Return New HyperLinkCollection(Links)
            End Get
        End Property

        ''' <summary>Moves, turns, scales or mirrors the entity. Each kind of entity does its own.</summary>
        Public Overridable Sub TransformBy(transform As Matrix3d)
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
        End Sub

        ''' <summary>A new entity (not in any database) like this one, transformed.</summary>
        Public Function GetTransformedCopy(transform As Matrix3d) As Entity
            Dim Copy As Entity = DirectCast(Clone(), Entity)
            Copy.TransformBy(transform)
            Return Copy
        End Function

        ''' <summary>
        ''' Called on a copy made outside any database: a kind whose parts are objects of the database
        ''' (the vertices of a 2D or 3D polyline) takes copies of the source's parts for its own.
        ''' </summary>
        Friend Overridable Sub DetachParts(source As Entity)
        End Sub

        ''' <summary>
        ''' The pieces (straight and circular) the entity is drawn with in the plane math of
        ''' IntersectWith, or Nothing when the entity has none.
        ''' </summary>
        Friend Overridable Function CrvSegs() As List(Of CrvSeg)
            Return Nothing
        End Function

        ''' <summary>False for a closed outline: extending it then adds nothing.</summary>
        Friend Overridable ReadOnly Property SegsOpen As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The simpler entities this one breaks into (with its properties), or Nothing when it does not break up.</summary>
        Friend Overridable Function ExplodeParts() As List(Of Entity)
            Return Nothing
        End Function

        ''' <summary>Adds to the collection the simpler entities (outside any database) this one breaks into.</summary>
        Public Overridable Sub Explode(entitySet As DBObjectCollection)
            Dim Parts As List(Of Entity) = ExplodeParts()
            If Parts Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            For Each P In Parts : entitySet.Add(P) : Next
        End Sub

        ''' <summary>The world box around the entity. Each kind of entity works out its own.</summary>
        Public Overridable ReadOnly Property GeometricExtents As Extents3d
            Get
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            End Get
        End Property

        ''' <summary>
        ''' Adds to points where this entity and another meet: on both as they are, or with this one,
        ''' the other or both extended (a line or an open polyline's end segments run on, an arc
        ''' becomes its circle). Closed outlines are not extended.
        ''' </summary>
        Public Sub IntersectWith(entityPointer As Entity, intersectType As Intersect, points As Point3dCollection, thisGraphicSystemMarker As IntPtr, otherGraphicSystemMarker As IntPtr)
            For Each P In MeetPoints(entityPointer, intersectType) : points.Add(P) : Next
        End Sub

        ''' <summary>The points where the pieces of two entities meet, each extended as the mode says.</summary>
        Friend Function MeetPoints(other As Entity, mode As Intersect) As List(Of Point3d)
            Dim Res As New List(Of Point3d)
            Dim Mine As List(Of CrvSeg) = CrvSegs(), Theirs As List(Of CrvSeg) = other.CrvSegs()
            If Mine Is Nothing OrElse Theirs Is Nothing Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.NotApplicable, "eNotApplicable")
            Dim ExtMe As Boolean = (mode = Intersect.ExtendThis OrElse mode = Intersect.ExtendBoth) AndAlso SegsOpen
            Dim ExtOther As Boolean = (mode = Intersect.ExtendArgument OrElse mode = Intersect.ExtendBoth) AndAlso other.SegsOpen
            For I As Integer = 0 To Mine.Count - 1
                For J As Integer = 0 To Theirs.Count - 1
                    Dim Pts As List(Of Point3d) = CrvSeg.Meet(Mine(I), Theirs(J),
                        ExtMe AndAlso I = 0, ExtMe AndAlso I = Mine.Count - 1,
                        ExtOther AndAlso J = 0, ExtOther AndAlso J = Theirs.Count - 1)
                    For Each P In Pts
                        If Not Res.Any(Function(Q) Q.DistanceTo(P) < CrvMath.PntTol) Then Res.Add(P)
                    Next
                Next
            Next
            Return Res
        End Function

        ''' <summary>The group codes and values a SelectionFilter tests (0 type, 8 layer, 62 colour, 410 layout).</summary>
        Friend Overridable Function DxfValues() As List(Of TypedValue)
            Dim Lst As New List(Of TypedValue) From {New TypedValue(DxfCode.Start, DxfName), New TypedValue(DxfCode.LayerName, LayNam),
                New TypedValue(DxfCode.Color, CShort(ClrIdx))}
            Dim Db As Database = Database
            If Db IsNot Nothing AndAlso Not OwnerId.IsNull Then
                Dim Blk As BlockTableRecord = TryCast(Db.Lookup(OwnerId.Handle.Value), BlockTableRecord)
                If Blk IsNot Nothing AndAlso String.Equals(Blk.Name, BlockTableRecord.ModelSpace, StringComparison.OrdinalIgnoreCase) Then
                    Lst.Add(New TypedValue(DxfCode.LayoutName, "Model"))
                ElseIf Blk IsNot Nothing AndAlso Blk.Name.StartsWith(BlockTableRecord.PaperSpace, StringComparison.OrdinalIgnoreCase) Then
                    Lst.Add(New TypedValue(DxfCode.LayoutName, "Layout1"))
                End If
            End If
            Return Lst
        End Function

        ''' <summary>The entity's key geometry, as the host's LIST command prints it.</summary>
        Public Overridable Function Describe() As String
            Return ""
        End Function

        ''' <summary>A copy outside any database, with copies of its own parts (the vertices of a 2D or 3D polyline).</summary>
        Public Overrides Function Clone() As Object
            Dim Copy As Entity = DirectCast(MyBase.Clone(), Entity)
            Copy.DetachParts(Me)
            Return Copy
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Entity = DirectCast(MyBase.CloneForUndo(), Entity)
            Copy.Links = Links.Select(Function(L) L.Copy()).ToList()
            Return Copy
        End Function
    End Class

End Namespace
