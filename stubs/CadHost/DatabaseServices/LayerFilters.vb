' Stand-in for the CAD host (not the real host API): Teigha.LayerManager, the layer filters of a drawing.
Imports Teigha.DatabaseServices

Namespace Teigha.LayerManager

    ''' <summary>
    ''' A layer filter: a name, an expression over layer properties (NAME=="ROAD*" and OFF=="FALSE",
    ''' or/and, == and !=, wildcards * ? #) and the filters nested in it.
    ''' </summary>
    Partial Public Class LayerFilter
        Private Nested As New LayerFilterCollection()
        Private Gen As Boolean

        Public Sub New()
        End Sub

        Public Property Name As String = ""
        Public Property FilterExpression As String = ""
        Public Property Parent As LayerFilter

        Public ReadOnly Property NestedFilters As LayerFilterCollection
            Get
                Return Nested
            End Get
        End Property

        ''' <summary>True for a filter the host makes itself (All Used Layers, ...).</summary>
        Public Property DynamicallyGenerated As Boolean
            Get
                Return Gen
            End Get
            Friend Set(value As Boolean)
                Gen = value
            End Set
        End Property

        ''' <summary>True for a group filter (a fixed list of layers).</summary>
        Public Overridable ReadOnly Property IsIdFilter As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>True when the layer passes the filter's expression (every layer passes an empty one).</summary>
        Public Overridable Function Filter(layer As LayerTableRecord) As Boolean
            Dim Expr As String = If(FilterExpression, "").Trim()
            If Expr = "" Then Return True
            For Each OrPart In Text.RegularExpressions.Regex.Split(Expr, "\s+or\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim AllTrue As Boolean = True
                For Each AndPart In Text.RegularExpressions.Regex.Split(OrPart, "\s+and\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If Not Term(AndPart.Trim().Trim("("c, ")"c), layer) Then AllTrue = False : Exit For
                Next
                If AllTrue Then Return True
            Next
            Return False
        End Function

        ''' <summary>One comparison: PROPERTY=="value" or PROPERTY!="value".</summary>
        Private Shared Function Term(txt As String, layer As LayerTableRecord) As Boolean
            Dim M As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(txt, "^(?<prop>\w+)\s*(?<op>==|!=)\s*""?(?<val>[^""]*)""?$")
            If Not M.Success Then Return False
            Dim Actual As String
            Select Case M.Groups("prop").Value.ToUpperInvariant()
                Case "NAME" : Actual = layer.Name
                Case "COLOR" : Actual = layer.Color.ColorIndex.ToString()
                Case "OFF", "ISOFF" : Actual = layer.IsOff.ToString()
                Case "FROZEN", "ISFROZEN" : Actual = layer.IsFrozen.ToString()
                Case "LOCKED", "ISLOCKED" : Actual = layer.IsLocked.ToString()
                Case "PLOTTABLE", "PLOT" : Actual = layer.IsPlottable.ToString()
                Case "USED", "INUSE" : Actual = layer.IsUsed.ToString()
                Case "LINETYPE"
                    Dim Ltr As SymbolTableRecord = If(layer.LinetypeObjectId.IsNull, Nothing, TryCast(layer.Database?.Lookup(layer.LinetypeObjectId.Handle.Value), SymbolTableRecord))
                    Actual = If(Ltr Is Nothing, "", Ltr.Name)
                Case Else : Return False
            End Select
            Dim Pat As String = "^" & Text.RegularExpressions.Regex.Escape(M.Groups("val").Value).Replace("\*", ".*").Replace("\?", ".").Replace("\#", "\d").Replace("#", "\d") & "$"
            Dim Hit As Boolean = Text.RegularExpressions.Regex.IsMatch(Actual, Pat, Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return If(M.Groups("op").Value = "==", Hit, Not Hit)
        End Function
    End Class

    ''' <summary>A group filter: the layers it lists.</summary>
    Partial Public Class LayerGroup
        Inherits LayerFilter

        Private ReadOnly Ids As New ObjectIdCollection()

        Public Sub New()
        End Sub

        Public ReadOnly Property LayerIds As ObjectIdCollection
            Get
                Return Ids
            End Get
        End Property

        Public Overrides ReadOnly Property IsIdFilter As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Function Filter(layer As LayerTableRecord) As Boolean
            Return Ids.Contains(layer.ObjectId)
        End Function
    End Class

    ''' <summary>The filters nested in a filter.</summary>
    Partial Public Class LayerFilterCollection
        Implements IEnumerable(Of LayerFilter)

        Private ReadOnly Lst As New List(Of LayerFilter)

        Public Sub Add(value As LayerFilter)
            Lst.Add(value)
        End Sub

        Public Sub Remove(value As LayerFilter)
            Lst.Remove(value)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Lst.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As LayerFilter
            Get
                Return Lst(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of LayerFilter) Implements IEnumerable(Of LayerFilter).GetEnumerator
            Return Lst.ToList().GetEnumerator()
        End Function

        Private Function GetEnumeratorObj() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A drawing's filters: the root (All) and the current one.</summary>
    Partial Public Class LayerFilterTree
        Public ReadOnly Property Root As LayerFilter
        Public ReadOnly Property Current As LayerFilter

        Public Sub New(root As LayerFilter, current As LayerFilter)
            Me.Root = root : Me.Current = current
        End Sub

        ''' <summary>The tree of a new drawing: All, holding the generated All Used Layers.</summary>
        Friend Shared Function Standard() As LayerFilterTree
            Dim AllFlt As New LayerFilter() With {.Name = "All", .DynamicallyGenerated = True}
            Dim Used As New LayerFilter() With {.Name = "All Used Layers", .FilterExpression = "USED==""True""", .DynamicallyGenerated = True, .Parent = AllFlt}
            AllFlt.NestedFilters.Add(Used)
            Return New LayerFilterTree(AllFlt, AllFlt)
        End Function
    End Class

End Namespace

Namespace Teigha.DatabaseServices

    Partial Public Class Database
        ''' <summary>The drawing's layer filters (a copy is not made: changes need setting back, as in the host).</summary>
        Public Property LayerFilters As Teigha.LayerManager.LayerFilterTree
            Get
                If Hdr.LayerFilters Is Nothing Then Hdr.LayerFilters = Teigha.LayerManager.LayerFilterTree.Standard()
                Return Hdr.LayerFilters
            End Get
            Set(value As Teigha.LayerManager.LayerFilterTree)
                Hdr.LayerFilters = value
            End Set
        End Property
    End Class

End Namespace
