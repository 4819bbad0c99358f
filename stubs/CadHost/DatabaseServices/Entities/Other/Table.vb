' Stand-in for the CAD host (not the real host API): the table entity (ACAD_TABLE), its cells, rows, columns and ranges.
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    ''' <summary>
    ''' Imitates the host's table entity. A Table keeps four kinds of state: its cells as a list of
    ''' rows of cell data, and parallel lists of row heights, column widths and column names. It
    ''' also keeps its merged ranges as four-integer arrays of top row, left column, bottom row and
    ''' right column. The Cells, Rows and Columns properties build new CellRange-derived views on
    ''' every call, and these read and write that shared state. A merged cell resolves to its
    ''' range's top left cell. Row and column inserts and deletes move or drop the merged ranges to
    ''' match the changed lists. Layout, explode and extents are worked out from the stored widths
    ''' and heights, with fixed margins and a fixed text height when no table style is set.
    ''' </summary>
    Public Enum CellAlignment
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum

    <Flags>
    Public Enum FormatOption
        ForEditing = 1
        ForExpression = 2
        UseMaximumPrecision = 4
        IgnoreMtextFormat = 8
    End Enum

    ''' <summary>What one cell holds: a value or a block, and its own format where set.</summary>
    Friend Class TableCellData
        Public Value As Object
        Public Alignment As CellAlignment?
        Public TextHeight As Double?
        Public Style As String = ""
        Public BackgroundColor As Teigha.Colors.Color
        Public ContentColor As Teigha.Colors.Color
        Public BlockId As ObjectId
        Public BlockScale As Double = 1.0
        Public BlockAutoFit As Boolean
        Public BlockAttrs As New Dictionary(Of ObjectId, String)

        ''' <summary>A cell with this one's format and no content.</summary>
        Public Function FormatCopy() As TableCellData
            Return New TableCellData With {.Alignment = Alignment, .TextHeight = TextHeight, .Style = Style,
                .BackgroundColor = BackgroundColor, .ContentColor = ContentColor}
        End Function

        Public Function Copy() As TableCellData
            Dim C As TableCellData = FormatCopy()
            C.Value = Value : C.BlockId = BlockId : C.BlockScale = BlockScale : C.BlockAutoFit = BlockAutoFit
            C.BlockAttrs = New Dictionary(Of ObjectId, String)(BlockAttrs)
            Return C
        End Function
    End Class

    ''' <summary>
    ''' A grid of cells placed with its top left corner at Position, columns running along Direction
    ''' and rows downwards. Cells hold text values or blocks; merged ranges show their top left cell.
    ''' There are no fonts: GenerateLayout grows rows to hold their text at 5/3 × text height a line.
    ''' </summary>
    Partial Public Class Table
        Inherits BlockReference

        Friend Cls As New List(Of List(Of TableCellData)) From {New List(Of TableCellData) From {New TableCellData()}}
        Friend RowHgts As New List(Of Double) From {1.0}
        Friend ColWids As New List(Of Double) From {2.5}
        Friend ColNams As New List(Of String) From {""}
        Friend Merges As New List(Of Integer())

        Public Sub New()
        End Sub

        Public Property TableStyle As ObjectId

        Public ReadOnly Property Cells As TableCells
            Get
                Return New TableCells(Me)
            End Get
        End Property

        Public ReadOnly Property Rows As TableRows
            Get
                Return New TableRows(Me)
            End Get
        End Property

        Public ReadOnly Property Columns As TableColumns
            Get
                Return New TableColumns(Me)
            End Get
        End Property

        Public Property BreakEnabled As Boolean

        ''' <summary>The direction the columns run in (unit vector).</summary>
        Public Property Direction As Vector3d
            Get
                Return DirInPlane(Normal, Rotation)
            End Get
            Set(value As Vector3d)
                If Len3(value) > OthTol Then Rotation = AngleInPlane(Normal, value)
            End Set
        End Property

        ''' <summary>The sum of the column widths; setting it scales the columns alike.</summary>
        Public Property Width As Double
            Get
                Return ColWids.Sum()
            End Get
            Set(value As Double)
                Dim Old As Double = ColWids.Sum()
                If Old <= 0 Then Return
                For I As Integer = 0 To ColWids.Count - 1 : ColWids(I) *= value / Old : Next
            End Set
        End Property

        ''' <summary>The sum of the row heights; setting it scales the rows alike.</summary>
        Public Property Height As Double
            Get
                Return RowHgts.Sum()
            End Get
            Set(value As Double)
                Dim Old As Double = RowHgts.Sum()
                If Old <= 0 Then Return
                For I As Integer = 0 To RowHgts.Count - 1 : RowHgts(I) *= value / Old : Next
            End Set
        End Property

        Friend Sub CheckCell(row As Integer, col As Integer)
            If row < 0 OrElse row >= Cls.Count OrElse col < 0 OrElse col >= ColWids.Count Then
                Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            End If
        End Sub

        ''' <summary>The data of a cell; a cell inside a merged range gives the range's top left cell.</summary>
        Friend Function CellAt(row As Integer, col As Integer) As TableCellData
            CheckCell(row, col)
            For Each M In Merges
                If row >= M(0) AndAlso row <= M(2) AndAlso col >= M(1) AndAlso col <= M(3) Then Return Cls(M(0))(M(1))
            Next
            Return Cls(row)(col)
        End Function

        ''' <summary>Title, header or data, by the table style (title row first, then the header row).</summary>
        Friend Function TypeOfRow(row As Integer) As RowType
            Dim Stl As TableStyle = StyleObj()
            Dim First As Integer = 0
            If Stl Is Nothing OrElse Not Stl.IsTitleSuppressed Then
                If row = First Then Return RowType.TitleRow
                First += 1
            End If
            If Stl Is Nothing OrElse Not Stl.IsHeaderSuppressed Then
                If row = First Then Return RowType.HeaderRow
            End If
            Return RowType.DataRow
        End Function

        Private Function StyleObj() As TableStyle
            If TableStyle.IsNull Then Return Nothing
            Return TryCast(TableStyle.Database.Lookup(TableStyle.Handle.Value), TableStyle)
        End Function

        ''' <summary>The text height a cell uses: its own, else the style's for its row type, else 0.18.</summary>
        Friend Function CellTextHeight(row As Integer, col As Integer) As Double
            Dim D As TableCellData = CellAt(row, col)
            If D.TextHeight.HasValue Then Return D.TextHeight.Value
            Dim Stl As TableStyle = StyleObj()
            If Stl IsNot Nothing Then Return Stl.TextHeight(TypeOfRow(row))
            Return 0.18
        End Function

        ''' <summary>Inserts rows before a row, each of a height, formatted like the row above (or below at the top).</summary>
        Public Sub InsertRows(row As Integer, height As Double, rows As Integer)
            If row < 0 OrElse row > Cls.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Dim Src As Integer = If(row > 0, row - 1, 0)
            For K As Integer = 1 To rows
                Dim NewRow As New List(Of TableCellData)
                For C As Integer = 0 To ColWids.Count - 1
                    NewRow.Add(If(Cls.Count = 0, New TableCellData(), Cls(Src)(C).FormatCopy()))
                Next
                Cls.Insert(row, NewRow)
                RowHgts.Insert(row, height)
                ShiftMerges(row, 0, 1, 0)
            Next
        End Sub

        Public Sub DeleteRows(row As Integer, rows As Integer)
            If row < 0 OrElse rows < 0 OrElse row + rows > Cls.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Cls.RemoveRange(row, rows)
            RowHgts.RemoveRange(row, rows)
            Merges.RemoveAll(Function(M) M(2) >= row AndAlso M(0) < row + rows)
            ShiftMerges(row + rows, 0, -rows, 0)
        End Sub

        ''' <summary>Inserts columns before a column, each of a width, formatted like the column to the left (or right at the start).</summary>
        Public Sub InsertColumns(col As Integer, width As Double, columns As Integer)
            If col < 0 OrElse col > ColWids.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            Dim Src As Integer = If(col > 0, col - 1, 0)
            For K As Integer = 1 To columns
                For Each R In Cls
                    R.Insert(col, If(R.Count = 0, New TableCellData(), R(Src).FormatCopy()))
                Next
                ColWids.Insert(col, width)
                ColNams.Insert(col, "")
                ShiftMerges(0, col, 0, 1)
            Next
        End Sub

        Public Sub DeleteColumns(col As Integer, columns As Integer)
            If col < 0 OrElse columns < 0 OrElse col + columns > ColWids.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
            For Each R In Cls : R.RemoveRange(col, columns) : Next
            ColWids.RemoveRange(col, columns)
            ColNams.RemoveRange(col, columns)
            Merges.RemoveAll(Function(M) M(3) >= col AndAlso M(1) < col + columns)
            ShiftMerges(0, col + columns, 0, -columns)
        End Sub

        ''' <summary>Moves the merged ranges at or past a row (or column) by a number of rows (or columns).</summary>
        Private Sub ShiftMerges(fromRow As Integer, fromCol As Integer, dRow As Integer, dCol As Integer)
            For Each M In Merges
                If dRow <> 0 AndAlso M(0) >= fromRow Then M(0) += dRow : M(2) += dRow
                If dCol <> 0 AndAlso M(1) >= fromCol Then M(1) += dCol : M(3) += dCol
            Next
        End Sub

        ''' <summary>Makes the table so many rows and columns, adding or removing at the end.</summary>
        Public Sub SetSize(rows As Integer, columns As Integer)
            If rows < 1 OrElse columns < 1 Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput)
            If rows > Cls.Count Then
                InsertRows(Cls.Count, RowHgts(RowHgts.Count - 1), rows - Cls.Count)
            ElseIf rows < Cls.Count Then
                DeleteRows(rows, Cls.Count - rows)
            End If
            If columns > ColWids.Count Then
                InsertColumns(ColWids.Count, ColWids(ColWids.Count - 1), columns - ColWids.Count)
            ElseIf columns < ColWids.Count Then
                DeleteColumns(columns, ColWids.Count - columns)
            End If
        End Sub

        ''' <summary>Merges a range of cells: it shows the content of its top left cell.</summary>
        Public Sub MergeCells(range As CellRange)
            CheckCell(range.TopRow, range.LeftColumn)
            CheckCell(range.BottomRow, range.RightColumn)
            Merges.RemoveAll(Function(M) M(0) <= range.BottomRow AndAlso M(2) >= range.TopRow AndAlso M(1) <= range.RightColumn AndAlso M(3) >= range.LeftColumn)
            Merges.Add(New Integer() {range.TopRow, range.LeftColumn, range.BottomRow, range.RightColumn})
        End Sub

        Public Sub UnmergeCells(range As CellRange)
            Merges.RemoveAll(Function(M) M(0) = range.TopRow AndAlso M(1) = range.LeftColumn)
        End Sub

        ''' <summary>Puts a block in a cell; with autoFit it is scaled to the cell when laid out.</summary>
        Public Sub SetBlockTableRecordId(row As Integer, col As Integer, blkId As ObjectId, autoFit As Boolean)
            Dim D As TableCellData = CellAt(row, col)
            D.BlockId = blkId : D.BlockAutoFit = autoFit : D.Value = Nothing
        End Sub

        Public Sub SetBlockScale(row As Integer, col As Integer, scale As Double)
            CellAt(row, col).BlockScale = scale
        End Sub

        Public Sub SetAlignment(row As Integer, col As Integer, align As CellAlignment)
            CellAt(row, col).Alignment = align
        End Sub

        ''' <summary>Layout switches of the host's table: the stand-in lays out on GenerateLayout only.</summary>
        Public Sub SuppressRegenerateTable(suppress As Boolean)
        End Sub

        ''' <summary>
        ''' The forceUpdate argument is ignored, and here this only grows row heights through
        ''' GenerateLayout. The host's table rebuilds the block that draws the table.
        ''' </summary>
        Public Sub RecomputeTableBlock(forceUpdate As Boolean)
            GenerateLayout()
        End Sub

        ''' <summary>Grows each row to hold its tallest cell's text lines with the style's cell margins.</summary>
        Public Sub GenerateLayout()
            Dim Mrg As Double = 0.06
            Dim Stl As TableStyle = StyleObj()
            If Stl IsNot Nothing Then Mrg = Stl.VerticalCellMargin
            For R As Integer = 0 To Cls.Count - 1
                Dim Need As Double = 0
                For C As Integer = 0 To ColWids.Count - 1
                    Dim Txt As String = CellText(R, C, True)
                    If Txt.Length = 0 Then Continue For
                    Dim Lns As Integer = Txt.Split({vbCrLf}, StringSplitOptions.None).Length
                    Dim H As Double = CellTextHeight(R, C)
                    Need = Math.Max(Need, H + (Lns - 1) * H * 5 / 3 + 2 * Mrg)
                Next
                If RowHgts(R) < Need Then RowHgts(R) = Need
            Next
        End Sub

        ''' <summary>A cell's value as text; plain strips the MText format codes.</summary>
        Friend Function CellText(row As Integer, col As Integer, plain As Boolean) As String
            Dim V As Object = CellAt(row, col).Value
            Dim S As String = If(V Is Nothing, "", Convert.ToString(V, Globalization.CultureInfo.CurrentCulture))
            Return If(plain, MText.PlainText(S, True), S)
        End Function

        ''' <summary>The corners: top left (Position), top right, bottom right, bottom left.</summary>
        Private Function Corners() As List(Of Point3d)
            Dim D As Vector3d = DirInPlane(Normal, Rotation)
            Dim Dn As Vector3d = Scale3(Cross3(Normal, D), -1)
            Dim P As Point3d = Position
            Dim W As Double = Width, H As Double = Height
            Return New List(Of Point3d) From {P, PntAdd(P, Scale3(D, W)), PntAdd(PntAdd(P, Scale3(D, W)), Scale3(Dn, H)), PntAdd(P, Scale3(Dn, H))}
        End Function

        ''' <summary>Moves, turns or scales the table: widths, heights and text heights scale with it.</summary>
        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim F As Double = Len3(XfVec(transform, DirInPlane(Normal, Rotation)))
            MyBase.TransformBy(transform)
            ScaleFactors = New Scale3d(1, 1, 1)
            If Math.Abs(F - 1) < OthTol Then Return
            For I As Integer = 0 To RowHgts.Count - 1 : RowHgts(I) *= F : Next
            For I As Integer = 0 To ColWids.Count - 1 : ColWids(I) *= F : Next
            For Each R In Cls
                For Each D In R
                    If D.TextHeight.HasValue Then D.TextHeight = D.TextHeight.Value * F
                Next
            Next
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(Corners())
            End Get
        End Property

        ''' <summary>The index of the merged range holding a cell, or -1.</summary>
        Private Function MergeOf(row As Integer, col As Integer) As Integer
            For I As Integer = 0 To Merges.Count - 1
                Dim M As Integer() = Merges(I)
                If row >= M(0) AndAlso row <= M(2) AndAlso col >= M(1) AndAlso col <= M(3) Then Return I
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The grid lines (runs between cells of different merged ranges), an MText for each cell
        ''' with text (placed by its alignment inside the cell margins) and a block reference for
        ''' each cell holding a block.
        ''' </summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Res As New List(Of Entity)
            Dim D As Vector3d = DirInPlane(Normal, Rotation)
            Dim Dn As Vector3d = Scale3(Cross3(Normal, D), -1)
            Dim Xs As New List(Of Double) From {0}, Ys As New List(Of Double) From {0}
            For Each W In ColWids : Xs.Add(Xs(Xs.Count - 1) + W) : Next
            For Each H In RowHgts : Ys.Add(Ys(Ys.Count - 1) + H) : Next
            Dim At = Function(X As Double, Y As Double) PntAdd(PntAdd(Position, Scale3(D, X)), Scale3(Dn, Y))
            Dim AddLine = Sub(A As Point3d, B As Point3d)
                              Dim Ln As New Line(A, B)
                              Ln.SetPropertiesFrom(Me)
                              Res.Add(Ln)
                          End Sub
            ' A boundary between two cells is drawn unless both lie in one merged range.
            Dim Split = Function(r0 As Integer, c0 As Integer, r1 As Integer, c1 As Integer) As Boolean
                            If r0 < 0 OrElse c0 < 0 OrElse r1 >= Cls.Count OrElse c1 >= ColWids.Count Then Return True
                            Dim M As Integer = MergeOf(r0, c0)
                            Return M < 0 OrElse M <> MergeOf(r1, c1)
                        End Function
            For R As Integer = 0 To Cls.Count
                Dim RunStart As Integer = -1
                For C As Integer = 0 To ColWids.Count
                    Dim Drawn As Boolean = C < ColWids.Count AndAlso Split(R - 1, C, R, C)
                    If Drawn AndAlso RunStart < 0 Then RunStart = C
                    If Not Drawn AndAlso RunStart >= 0 Then AddLine(At(Xs(RunStart), Ys(R)), At(Xs(C), Ys(R))) : RunStart = -1
                Next
            Next
            For C As Integer = 0 To ColWids.Count
                Dim RunStart As Integer = -1
                For R As Integer = 0 To Cls.Count
                    Dim Drawn As Boolean = R < Cls.Count AndAlso Split(R, C - 1, R, C)
                    If Drawn AndAlso RunStart < 0 Then RunStart = R
                    If Not Drawn AndAlso RunStart >= 0 Then AddLine(At(Xs(C), Ys(RunStart)), At(Xs(C), Ys(R))) : RunStart = -1
                Next
            Next
            Dim Hm As Double = 0.06, Vm As Double = 0.06
            Dim Stl As TableStyle = StyleObj()
            If Stl IsNot Nothing Then Hm = Stl.HorizontalCellMargin : Vm = Stl.VerticalCellMargin
            For R As Integer = 0 To Cls.Count - 1
                For C As Integer = 0 To ColWids.Count - 1
                    Dim M As Integer = MergeOf(R, C)
                    If M >= 0 AndAlso (Merges(M)(0) <> R OrElse Merges(M)(1) <> C) Then Continue For
                    Dim R1 As Integer = If(M >= 0, Merges(M)(2), R), C1 As Integer = If(M >= 0, Merges(M)(3), C)
                    Dim Dat As TableCellData = Cls(R)(C)
                    Dim X0 As Double = Xs(C), X1 As Double = Xs(C1 + 1), Y0 As Double = Ys(R), Y1 As Double = Ys(R1 + 1)
                    If Not Dat.BlockId.IsNull Then
                        Dim Br As New BlockReference(At((X0 + X1) / 2, (Y0 + Y1) / 2), Dat.BlockId) With {.Rotation = Rotation, .Normal = Normal}
                        Br.ScaleFactors = New Scale3d(Dat.BlockScale, Dat.BlockScale, Dat.BlockScale)
                        Br.SetPropertiesFrom(Me)
                        Res.Add(Br)
                        Continue For
                    End If
                    Dim Txt As String = CellText(R, C, False)
                    If Txt.Length = 0 Then Continue For
                    Dim Aln As Integer = CInt(If(Dat.Alignment, CellAlignment.TopLeft))
                    Dim Hx As Double = {X0 + Hm, (X0 + X1) / 2, X1 - Hm}((Aln - 1) Mod 3)
                    Dim Vy As Double = {Y0 + Vm, (Y0 + Y1) / 2, Y1 - Vm}((Aln - 1) \ 3)
                    Dim Mt As New MText() With {.Contents = Txt, .TextHeight = CellTextHeight(R, C), .Attachment = CType(Aln, AttachmentPoint), .Normal = Normal}
                    Mt.Rotation = Rotation
                    Mt.Location = At(Hx, Vy)
                    Mt.SetPropertiesFrom(Me)
                    Res.Add(Mt)
                Next
            Next
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "ACAD_TABLE"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.RemoveAll(Function(Tv) Tv.TypeCode = DxfCode.BlockName OrElse Tv.TypeCode = DxfCode.HasSubentities)
            Return Lst
        End Function

        Public Overrides Function Describe() As String
            Return "table " & Cls.Count & " rows x " & ColWids.Count & " columns at " & Pnt(Position) & " width " & Num(Width) & " height " & Num(Height) &
                If(Cls.Count > 0 AndAlso CellText(0, 0, True).Length > 0, " title """ & CellText(0, 0, True) & """", "")
        End Function

        Protected Friend Overrides Function CloneForUndo() As DBObject
            Dim Copy As Table = DirectCast(MyBase.CloneForUndo(), Table)
            Copy.Cls = Cls.Select(Function(R) R.Select(Function(D) D.Copy()).ToList()).ToList()
            Copy.RowHgts = New List(Of Double)(RowHgts)
            Copy.ColWids = New List(Of Double)(ColWids)
            Copy.ColNams = New List(Of String)(ColNams)
            Copy.Merges = Merges.Select(Function(M) CType(M.Clone(), Integer())).ToList()
            Return Copy
        End Function
    End Class

    ''' <summary>A rectangle of cells of a table, from its top left to its bottom right cell.</summary>
    Partial Public Class CellRange
        Friend ReadOnly Tbl As Table

        Public ReadOnly Property TopRow As Integer
        Public ReadOnly Property LeftColumn As Integer
        Public ReadOnly Property BottomRow As Integer
        Public ReadOnly Property RightColumn As Integer

        Friend Sub New(table As Table, topRow As Integer, leftColumn As Integer, bottomRow As Integer, rightColumn As Integer)
            Tbl = table
            Me.TopRow = topRow : Me.LeftColumn = leftColumn : Me.BottomRow = bottomRow : Me.RightColumn = rightColumn
        End Sub

        Public Shared Function Create(table As Table, topRow As Integer, leftColumn As Integer, bottomRow As Integer, rightColumn As Integer) As CellRange
            Return New CellRange(table, topRow, leftColumn, bottomRow, rightColumn)
        End Function

        ''' <summary>Every cell's data in the range.</summary>
        Friend Iterator Function AllCells() As IEnumerable(Of TableCellData)
            For R As Integer = TopRow To Math.Min(BottomRow, Tbl.Cls.Count - 1)
                For C As Integer = LeftColumn To Math.Min(RightColumn, Tbl.ColWids.Count - 1)
                    Yield Tbl.Cls(R)(C)
                Next
            Next
        End Function

        ''' <summary>The alignment of the range's cells (Nothing when they differ); setting it sets every cell.</summary>
        Public Property Alignment As CellAlignment?
            Get
                Dim Vals = AllCells().Select(Function(D) If(D.Alignment, CellAlignment.TopLeft)).Distinct().ToList()
                If Vals.Count = 1 Then Return Vals(0)
                Return Nothing
            End Get
            Set(value As CellAlignment?)
                For Each D In AllCells() : D.Alignment = value : Next
            End Set
        End Property

        ''' <summary>The text height of the range's first cell (as the cells use it); setting it sets every cell.</summary>
        Public Property TextHeight As Double?
            Get
                Return Tbl.CellTextHeight(TopRow, LeftColumn)
            End Get
            Set(value As Double?)
                For Each D In AllCells() : D.TextHeight = value : Next
            End Set
        End Property

        Public Property BackgroundColor As Teigha.Colors.Color
            Get
                Return Tbl.CellAt(TopRow, LeftColumn).BackgroundColor
            End Get
            Set(value As Teigha.Colors.Color)
                For Each D In AllCells() : D.BackgroundColor = value : Next
            End Set
        End Property

        Public Property ContentColor As Teigha.Colors.Color
            Get
                Return Tbl.CellAt(TopRow, LeftColumn).ContentColor
            End Get
            Set(value As Teigha.Colors.Color)
                For Each D In AllCells() : D.ContentColor = value : Next
            End Set
        End Property

        ''' <summary>The name of the cell style.</summary>
        Public Property Style As String
            Get
                Return Tbl.CellAt(TopRow, LeftColumn).Style
            End Get
            Set(value As String)
                For Each D In AllCells() : D.Style = If(value, "") : Next
            End Set
        End Property
    End Class

    ''' <summary>One cell of a table.</summary>
    Partial Public Class Cell
        Inherits CellRange

        Friend Sub New(table As Table, row As Integer, col As Integer)
            MyBase.New(table, row, col, row, col)
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return TopRow
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return LeftColumn
            End Get
        End Property

        ''' <summary>The value (text, number, ...) the cell shows.</summary>
        Public Property Value As Object
            Get
                Return Tbl.CellAt(TopRow, LeftColumn).Value
            End Get
            Set(value As Object)
                Dim D As TableCellData = Tbl.CellAt(TopRow, LeftColumn)
                D.Value = value : D.BlockId = ObjectId.Null
            End Set
        End Property

        ''' <summary>The cell's text, with MText format codes.</summary>
        Public Property TextString As String
            Get
                Return Tbl.CellText(TopRow, LeftColumn, False)
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Public Function GetTextString(nOption As FormatOption) As String
            ' Only IgnoreMtextFormat is read here; ForEditing, ForExpression and
            ' UseMaximumPrecision are ignored. In the host these options change how the cell's
            ' value is formatted.
            Return Tbl.CellText(TopRow, LeftColumn, (nOption And FormatOption.IgnoreMtextFormat) <> 0)
        End Function

        ''' <summary>The block the cell shows, or Null.</summary>
        Public ReadOnly Property BlockTableRecordId As ObjectId
            Get
                Return Tbl.CellAt(TopRow, LeftColumn).BlockId
            End Get
        End Property

        Public Sub SetBlockAttributeValue(attdefId As ObjectId, value As String)
            Tbl.CellAt(TopRow, LeftColumn).BlockAttrs(attdefId) = value
        End Sub

        Public Function GetBlockAttributeValue(attdefId As ObjectId) As String
            Dim S As String = Nothing
            Return If(Tbl.CellAt(TopRow, LeftColumn).BlockAttrs.TryGetValue(attdefId, S), S, "")
        End Function
    End Class

    ''' <summary>One row of a table.</summary>
    Partial Public Class Row
        Inherits CellRange

        Friend Sub New(table As Table, index As Integer)
            MyBase.New(table, index, 0, index, table.ColWids.Count - 1)
        End Sub

        Public Property Height As Double
            Get
                Return Tbl.RowHgts(TopRow)
            End Get
            Set(value As Double)
                Tbl.RowHgts(TopRow) = value
            End Set
        End Property
    End Class

    ''' <summary>One column of a table.</summary>
    Partial Public Class Column
        Inherits CellRange

        Friend Sub New(table As Table, index As Integer)
            MyBase.New(table, 0, index, table.Cls.Count - 1, index)
        End Sub

        Public Property Width As Double
            Get
                Return Tbl.ColWids(LeftColumn)
            End Get
            Set(value As Double)
                Tbl.ColWids(LeftColumn) = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return Tbl.ColNams(LeftColumn)
            End Get
            Set(value As String)
                Tbl.ColNams(LeftColumn) = If(value, "")
            End Set
        End Property
    End Class

    ''' <summary>The cells of a table, by row and column.</summary>
    Partial Public Class TableCells
        Private ReadOnly Tbl As Table

        Friend Sub New(table As Table)
            Tbl = table
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Tbl.CheckCell(row, column)
                Return New Cell(Tbl, row, column)
            End Get
        End Property
    End Class

    ''' <summary>The rows of a table.</summary>
    Partial Public Class TableRows
        Implements IEnumerable

        Private ReadOnly Tbl As Table

        Friend Sub New(table As Table)
            Tbl = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Tbl.Cls.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                If index < 0 OrElse index >= Tbl.Cls.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
                Return New Row(Tbl, index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(I) New Row(Tbl, I)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>The columns of a table.</summary>
    Partial Public Class TableColumns
        Implements IEnumerable

        Private ReadOnly Tbl As Table

        Friend Sub New(table As Table)
            Tbl = table
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Tbl.ColWids.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                If index < 0 OrElse index >= Tbl.ColWids.Count Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidIndex)
                Return New Column(Tbl, index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(I) New Column(Tbl, I)).ToList().GetEnumerator()
        End Function
    End Class

End Namespace
