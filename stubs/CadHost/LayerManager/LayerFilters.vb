' Stand-in for the CAD host (not the real host API): Teigha.LayerManager, the layer filters of a drawing.
Imports Teigha.DatabaseServices

Namespace Teigha.LayerManager

    ''' <summary>
    ''' A property filter of layers: its expression is clauses PROP=="pattern" or PROP!="pattern"
    ''' joined by AND / OR (AND first), PROP one of NAME, COLOR, ON, OFF, FROZEN, LOCKED, USED;
    ''' patterns are wildcards, any case. Its nested filters hang below it in the tree.
    ''' </summary>
    Partial Public Class LayerFilter
        Public Property Name As String = ""
        Public Property FilterExpression As String = ""
        Public ReadOnly Property NestedFilters As New LayerFilterCollection()
        ''' <summary>True for the filters the host makes itself (All Used Layers).</summary>
        Public Property DynamicallyGenerated As Boolean

        Public Sub New()
        End Sub

        ''' <summary>True for a group of chosen layers (LayerGroup).</summary>
        Public Overridable ReadOnly Property IsIdFilter As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>True when the layer passes the filter.</summary>
        Public Overridable Function Filter(layer As LayerTableRecord) As Boolean
            Dim Exp As String = If(FilterExpression, "").Trim()
            If Exp = "" Then Return True
            For Each OrPart As String In System.Text.RegularExpressions.Regex.Split(Exp, "\s+OR\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Dim All As Boolean = True
                For Each AndPart As String In System.Text.RegularExpressions.Regex.Split(OrPart, "\s+AND\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If Not Clause(layer, AndPart) Then All = False : Exit For
                Next
                If All Then Return True
            Next
            Return False
        End Function

        Private Shared Function Clause(layer As LayerTableRecord, text As String) As Boolean
            Dim M = System.Text.RegularExpressions.Regex.Match(text.Trim(), "^(\w+)\s*(==|!=)\s*""([^""]*)""$")
            If Not M.Success Then Throw New ArgumentException("Bad layer filter clause " & text)
            Dim Val As String
            Select Case M.Groups(1).Value.ToUpperInvariant()
                Case "NAME" : Val = layer.Name
                Case "COLOR" : Val = layer.Color.ColorIndex.ToString(Globalization.CultureInfo.InvariantCulture)
                Case "ON" : Val = (Not layer.IsOff).ToString()
                Case "OFF" : Val = layer.IsOff.ToString()
                Case "FROZEN" : Val = layer.IsFrozen.ToString()
                Case "LOCKED" : Val = layer.IsLocked.ToString()
                Case "USED" : Val = layer.IsUsed.ToString()
                Case Else : Throw New ArgumentException("Unknown layer filter property " & M.Groups(1).Value)
            End Select
            Dim Hit As Boolean = IntelliCAD.EditorInput.SelectionFilter.WildMatch(Val, M.Groups(3).Value)
            Return If(M.Groups(2).Value = "==", Hit, Not Hit)
        End Function
    End Class

    ''' <summary>A group filter: the layers chosen by id.</summary>
    Partial Public Class LayerGroup
        Inherits LayerFilter

        Public ReadOnly Property LayerIds As New ObjectIdCollection()

        Public Sub New()
        End Sub

        Public Overrides ReadOnly Property IsIdFilter As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Function Filter(layer As LayerTableRecord) As Boolean
            Return LayerIds.Contains(layer.ObjectId)
        End Function
    End Class

    ''' <summary>The filters nested in a filter.</summary>
    Partial Public Class LayerFilterCollection
        Implements IEnumerable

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

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Lst.GetEnumerator()
        End Function
    End Class

    ''' <summary>A drawing's layer filters: the root ("All") and the one in use.</summary>
    Partial Public Class LayerFilterTree
        Public ReadOnly Property Root As LayerFilter
        Public ReadOnly Property Current As LayerFilter

        Public Sub New(root As LayerFilter, current As LayerFilter)
            Me.Root = root : Me.Current = If(current, root)
        End Sub
    End Class

End Namespace

Namespace Teigha.DatabaseServices

    Partial Public Class Database
        Private LayFlt As Teigha.LayerManager.LayerFilterTree

        ''' <summary>
        ''' The drawing's layer filters. A new drawing has the root "All" with the host's own
        ''' "All Used Layers" filter below it.
        ''' </summary>
        Public Property LayerFilters As Teigha.LayerManager.LayerFilterTree
            Get
                If LayFlt Is Nothing Then
                    Dim Root As New Teigha.LayerManager.LayerFilter() With {.Name = "All"}
                    Root.NestedFilters.Add(New Teigha.LayerManager.LayerFilter() With {.Name = "All Used Layers", .FilterExpression = "USED==""True""", .DynamicallyGenerated = True})
                    LayFlt = New Teigha.LayerManager.LayerFilterTree(Root, Root)
                End If
                Return LayFlt
            End Get
            Set(value As Teigha.LayerManager.LayerFilterTree)
                LayFlt = value
            End Set
        End Property
    End Class

End Namespace
