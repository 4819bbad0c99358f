' Stand-in for the CAD host (not the real host API): multiline and table styles, layouts and draw order tables.
Namespace Teigha.DatabaseServices

    ''' <summary>One line of a multiline style: its offset, colour and linetype.</summary>
    Partial Public Class MlineStyleElement
        Public Property Offset As Double
        Public Property Color As Teigha.Colors.Color
        Public Property LinetypeId As ObjectId

        Public Sub New(offset As Double, color As Teigha.Colors.Color, linetypeId As ObjectId)
            Me.Offset = offset : Me.Color = color : Me.LinetypeId = linetypeId
        End Sub
    End Class

    ''' <summary>The lines of a multiline style, kept in order of offset.</summary>
    Partial Public Class MlineStyleElementCollection
        Implements IEnumerable(Of MlineStyleElement)

        Friend Lst As New List(Of MlineStyleElement)

        ''' <summary>Adds a line; with checkIfReferenced the style must not be used yet (it never is here).</summary>
        Public Function Add(element As MlineStyleElement, checkIfReferenced As Boolean) As Integer
            Dim Idx As Integer = Lst.FindIndex(Function(E) E.Offset < element.Offset)
            If Idx < 0 Then Idx = Lst.Count
            Lst.Insert(Idx, element)
            Return Idx
        End Function

        Public Sub RemoveAt(index As Integer)
            Lst.RemoveAt(index)
        End Sub

        Public Sub Clear()
            Lst.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lst.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As MlineStyleElement
            Get
                Return Lst(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of MlineStyleElement) Implements IEnumerable(Of MlineStyleElement).GetEnumerator
            Return Lst.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A multiline style, filed in the ACAD_MLINESTYLE dictionary.</summary>
    Partial Public Class MlineStyle
        Inherits DBObject

        Public Sub New()
        End Sub

        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property StartAngle As Double = Math.PI / 2
        Public Property EndAngle As Double = Math.PI / 2
        Public Property StartInnerArcs As Boolean
        Public Property EndInnerArcs As Boolean
        Public Property StartSquareCap As Boolean
        Public Property EndSquareCap As Boolean
        Public Property StartRoundCap As Boolean
        Public Property EndRoundCap As Boolean
        Public Property ShowMiters As Boolean
        Public Property Filled As Boolean
        Public Property FillColor As Teigha.Colors.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByLayer, 256)

        Private Elems As New MlineStyleElementCollection()

        Public ReadOnly Property Elements As MlineStyleElementCollection
            Get
                Return Elems
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MLINESTYLE"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As MlineStyle = DirectCast(MyBase.CloneForUndo(), MlineStyle)
            Copy.Elems = New MlineStyleElementCollection() With {.Lst = New List(Of MlineStyleElement)(Elems.Lst)}
            Return Copy
        End Function
    End Class

    ''' <summary>The kinds of table rows, as flags.</summary>
    <Flags>
    Public Enum RowType
        UnknownRow = 0
        DataRow = 1
        TitleRow = 2
        HeaderRow = 4
    End Enum

    ''' <summary>A table style: per kind of row its text height and background, the cell margins and which rows show.</summary>
    Partial Public Class TableStyle
        Inherits DBObject

        Private Heights As Double() = {0.18, 0.25, 0.18}
        Private Backs As Teigha.Colors.Color() = {Nothing, Nothing, Nothing}

        Public Sub New()
        End Sub

        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property IsTitleSuppressed As Boolean
        Public Property IsHeaderSuppressed As Boolean
        Public Property HorizontalCellMargin As Double = 0.06
        Public Property VerticalCellMargin As Double = 0.06
        Public Property TextStyle As ObjectId

        ''' <summary>The slot of one kind of row: 0 data, 1 title, 2 header.</summary>
        Private Shared Function Slot(rowType As RowType) As Integer
            If (rowType And RowType.TitleRow) <> 0 Then Return 1
            If (rowType And RowType.HeaderRow) <> 0 Then Return 2
            Return 0
        End Function

        Private Shared Iterator Function Slots(rowTypes As Integer) As IEnumerable(Of Integer)
            If (rowTypes And RowType.DataRow) <> 0 Then Yield 0
            If (rowTypes And RowType.TitleRow) <> 0 Then Yield 1
            If (rowTypes And RowType.HeaderRow) <> 0 Then Yield 2
        End Function

        Public Function TextHeight(rowType As RowType) As Double
            Return Heights(Slot(rowType))
        End Function

        ''' <summary>Sets the text height of the kinds of rows given as RowType flags.</summary>
        Public Sub SetTextHeight(height As Double, rowTypes As Integer)
            For Each S In Slots(rowTypes) : Heights(S) = height : Next
        End Sub

        ''' <summary>The background colour of a kind of row (ByBlock, i.e. none, unless set).</summary>
        Public Function BackgroundColor(rowType As RowType) As Teigha.Colors.Color
            Dim Clr As Teigha.Colors.Color = Backs(Slot(rowType))
            Return If(Clr, Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0))
        End Function

        Public Sub SetBackgroundColor(color As Teigha.Colors.Color, rowTypes As Integer)
            For Each S In Slots(rowTypes) : Backs(S) = color : Next
        End Sub

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "TABLESTYLE"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As TableStyle = DirectCast(MyBase.CloneForUndo(), TableStyle)
            Copy.Heights = DirectCast(Heights.Clone(), Double())
            Copy.Backs = DirectCast(Backs.Clone(), Teigha.Colors.Color())
            Return Copy
        End Function
    End Class

    ''' <summary>A layout (Model, Layout1, ...) filed in the ACAD_LAYOUT dictionary, tied to its block.</summary>
    Partial Public Class Layout
        Inherits DBObject

        Public Sub New()
        End Sub

        Public Property LayoutName As String = ""
        Public Property TabOrder As Integer
        Public Property BlockTableRecordId As ObjectId

        Public ReadOnly Property ModelType As Boolean
            Get
                Return String.Equals(LayoutName, "Model", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "LAYOUT"
            End Get
        End Property
    End Class

    ''' <summary>The draw order of a block's entities: the first is drawn first (bottom), the last on top.</summary>
    Partial Public Class DrawOrderTable
        Inherits DBObject

        Private Order As New List(Of ObjectId)

        Public Sub New()
        End Sub

        ''' <summary>The block the table orders.</summary>
        Public Property BlockId As ObjectId

        ''' <summary>The block's live entities in drawing order.</summary>
        Private Function Current() As List(Of ObjectId)
            Dim Blk As BlockTableRecord = TryCast(Database?.Lookup(BlockId.H), BlockTableRecord)
            Dim Live As List(Of ObjectId) = If(Blk Is Nothing, New List(Of ObjectId), Blk.AllEntityIds.Where(Function(Id) Not Id.IsErased).ToList())
            Dim Res As List(Of ObjectId) = Order.Where(Function(Id) Live.Contains(Id)).ToList()
            For Each LivId In Live
                If Not Res.Contains(LivId) Then Res.Add(LivId)
            Next
            Return Res
        End Function

        ''' <summary>Draws these entities last, keeping their order among themselves.</summary>
        Public Sub MoveToTop(objectIds As ObjectIdCollection)
            AssertWriteEnabled()
            Dim Lst As List(Of ObjectId) = Current()
            Dim Mov As List(Of ObjectId) = Lst.Where(Function(Id) objectIds.Contains(Id)).ToList()
            Lst.RemoveAll(Function(Id) Mov.Contains(Id))
            Lst.AddRange(Mov)
            Order = Lst
        End Sub

        ''' <summary>Draws these entities first, keeping their order among themselves.</summary>
        Public Sub MoveToBottom(objectIds As ObjectIdCollection)
            AssertWriteEnabled()
            Dim Lst As List(Of ObjectId) = Current()
            Dim Mov As List(Of ObjectId) = Lst.Where(Function(Id) objectIds.Contains(Id)).ToList()
            Lst.RemoveAll(Function(Id) Mov.Contains(Id))
            Lst.InsertRange(0, Mov)
            Order = Lst
        End Sub

        ''' <summary>The block's entities in drawing order.</summary>
        Public Function GetFullDrawOrder(honorSortentsMask As Byte) As ObjectIdCollection
            ' The honorSortentsMask argument is ignored here, so the stored draw order is always
            ' returned; in the host, draw order applies only to the SORTENTS bits in the mask that
            ' the SORTENTS setting enables, and otherwise the entities come back in database
            ' order.
            Return New ObjectIdCollection(Current().ToArray())
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "SORTENTSTABLE"
            End Get
        End Property

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As DrawOrderTable = DirectCast(MyBase.CloneForUndo(), DrawOrderTable)
            Copy.Order = New List(Of ObjectId)(Order)
            Return Copy
        End Function
    End Class

End Namespace

Namespace Teigha.DatabaseServices

    ''' <summary>The layouts of the working drawing: Model and the paper space layouts.</summary>
    Partial Public NotInheritable Class LayoutManager
        Private Shared ReadOnly Inst As New LayoutManager()

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Current As LayoutManager
            Get
                Return Inst
            End Get
        End Property

        Private Shared Function Db() As Database
            Return HostApplicationServices.WorkingDatabase
        End Function

        Private Shared Function LayoutDictionary(forWrite As Boolean) As DBDictionary
            Dim Wdb As Database = Db()
            If forWrite Then Return DirectCast(Wdb.OpenObject(Wdb.LayoutDictionaryId, OpenMode.ForWrite, False, Wdb.TransactionManager.TopTransaction), DBDictionary)
            Return DirectCast(Wdb.Lookup(Wdb.LayoutDictionaryId.H), DBDictionary)
        End Function

        Public ReadOnly Property LayoutCount As Integer
            Get
                Return LayoutDictionary(False).Count
            End Get
        End Property

        Public Function LayoutExists(name As String) As Boolean
            Return LayoutDictionary(False).Contains(name)
        End Function

        ''' <summary>The layout's id, or Null.</summary>
        Public Function GetLayoutId(name As String) As ObjectId
            Dim Dic As DBDictionary = LayoutDictionary(False)
            Return If(Dic.Contains(name), Dic.GetAt(name), ObjectId.Null)
        End Function

        Private Function LayoutOf(name As String) As Layout
            Dim Id As ObjectId = GetLayoutId(name)
            If Id.IsNull Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.KeyNotFound, "Layout " & name & " not found.")
            Dim Wdb As Database = Db()
            Return DirectCast(Wdb.OpenObject(Id, OpenMode.ForWrite, False, Wdb.TransactionManager.TopTransaction), Layout)
        End Function

        ''' <summary>The layout whose block is the current space; setting it makes that layout's block current.</summary>
        Public Property CurrentLayout As String
            Get
                Dim Wdb As Database = Db()
                For Each Ent As DBDictionaryEntry In LayoutDictionary(False)
                    Dim Lay As Layout = TryCast(Wdb.Lookup(Ent.Value.H), Layout)
                    If Lay IsNot Nothing AndAlso Lay.BlockTableRecordId = Wdb.CurrentSpaceId Then Return Lay.LayoutName
                Next
                Return "Model"
            End Get
            Set(value As String)
                Db().CurrentSpaceId = LayoutOf(value).BlockTableRecordId
            End Set
        End Property

        ''' <summary>A new empty paper space layout with its own block.</summary>
        Public Function CreateLayout(newName As String) As ObjectId
            Return AddLayout(newName, Nothing)
        End Function

        ''' <summary>A new layout holding a copy of another's entities.</summary>
        Public Sub CopyLayout(copyName As String, newName As String)
            AddLayout(newName, LayoutOf(copyName))
        End Sub

        Private Function AddLayout(newName As String, src As Layout) As ObjectId
            SymbolUtilityServices.ValidateSymbolName(newName, False)
            If LayoutExists(newName) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.DuplicateRecordName)
            Dim Wdb As Database = Db()
            Dim Trn As Transaction = Wdb.TransactionManager.TopTransaction
            Dim Bt As BlockTable = DirectCast(Wdb.OpenObject(Wdb.BlockTableId, OpenMode.ForWrite, False, Trn), BlockTable)
            Dim N As Integer = 0
            While Bt.Has(BlockTableRecord.PaperSpace & N) : N += 1 : End While
            Dim Blk As New BlockTableRecord() With {.Name = BlockTableRecord.PaperSpace & N}
            Dim BlkId As ObjectId = Bt.AddRecord(Blk)
            Dim Dic As DBDictionary = LayoutDictionary(True)
            Dim MaxTab As Integer = 0
            For Each Ent As DBDictionaryEntry In Dic
                Dim Lay As Layout = TryCast(Wdb.Lookup(Ent.Value.H), Layout)
                If Lay IsNot Nothing Then MaxTab = Math.Max(MaxTab, Lay.TabOrder)
            Next
            Dim NewLay As New Layout() With {.LayoutName = newName, .TabOrder = MaxTab + 1, .BlockTableRecordId = BlkId}
            Dim LayId As ObjectId = Dic.SetAt(newName, NewLay)
            Blk.LayoutId = LayId
            If src IsNot Nothing Then
                Dim SrcBlk As BlockTableRecord = DirectCast(Wdb.Lookup(src.BlockTableRecordId.H), BlockTableRecord)
                Dim Copies As List(Of ObjectId) = Wdb.CloneInto(SrcBlk.AllEntityIds.Where(Function(Id) Not Id.IsErased), Wdb, BlkId, Nothing)
                For Each Id In Copies : Blk.TakeEntity(Id) : Next
            End If
            Return LayId
        End Function

        ''' <summary>Erases a paper space layout and its block; Model cannot go.</summary>
        Public Sub DeleteLayout(delName As String)
            If String.Equals(delName, "Model", StringComparison.OrdinalIgnoreCase) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "The Model layout cannot be deleted.")
            Dim Lay As Layout = LayoutOf(delName)
            Dim Wdb As Database = Db()
            Dim Trn As Transaction = Wdb.TransactionManager.TopTransaction
            Dim Blk As DBObject = Wdb.OpenObject(Lay.BlockTableRecordId, OpenMode.ForWrite, False, Trn)
            If Wdb.CurrentSpaceId = Blk.ObjectId Then Wdb.CurrentSpaceId = Wdb.ModelSpaceId
            Blk.Erase()
            Lay.Erase()
        End Sub

        ''' <summary>Gives a paper space layout a new name; Model keeps its name.</summary>
        Public Sub RenameLayout(oldName As String, newName As String)
            If String.Equals(oldName, "Model", StringComparison.OrdinalIgnoreCase) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "The Model layout cannot be renamed.")
            SymbolUtilityServices.ValidateSymbolName(newName, False)
            Dim Lay As Layout = LayoutOf(oldName)
            LayoutDictionary(True).SetName(oldName, newName)
            Lay.LayoutName = newName
        End Sub
    End Class

End Namespace
