' Replacement for the DotNetSupp support library (GenInteger), written from its callers in src/.

''' <summary>
''' Integer helpers and integer pairs. A class rather than a module: its ToDouble, Add, Between,
''' Subtract and CheckAdd share names with GenStrings and GenDouble, which callers use without a
''' qualifier, so these are reached only as GenInteger.Member.
''' </summary>
Public NotInheritable Class GenInteger

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Two integers, typically a first and last index.
    ''' </summary>
    Public Class IntegerPair
        Public Property Item1 As Integer
        Public Property Item2 As Integer
        Public Sub New()
        End Sub
        Public Sub New(ByVal ValOne As Integer, ByVal ValTwo As Integer)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub
    End Class

    ''' <summary>
    ''' Two 16-bit integers, typically a keyword index and a value index.
    ''' </summary>
    Public Class Int16Pair
        Public Property Item1 As Short
        Public Property Item2 As Short
        Public Sub New()
        End Sub
        Public Sub New(ByVal ValOne As Short, ByVal ValTwo As Short)
            Item1 = ValOne
            Item2 = ValTwo
        End Sub
    End Class

    Public Shared Function ToDouble(ByVal ChkVal As Integer) As Double
        Return CDbl(ChkVal)
    End Function

    Public Shared Function Add(ByVal ValOne As Integer, ByVal ValTwo As Integer) As Integer
        Return ValOne + ValTwo
    End Function

    Public Shared Function Subtract(ByVal ValOne As Integer, ByVal ValTwo As Integer) As Integer
        Return ValOne - ValTwo
    End Function

    ''' <summary>
    ''' True when the value lies between the limits, inclusive, in either order.
    ''' </summary>
    Public Shared Function Between(ByVal ChkVal As Integer, ByVal LimOne As Integer, ByVal LimTwo As Integer) As Boolean
        Return ChkVal >= Math.Min(LimOne, LimTwo) AndAlso ChkVal <= Math.Max(LimOne, LimTwo)
    End Function

    ''' <summary>
    ''' The index of the first pair whose range (Item1 to Item2, inclusive) holds the value, or -1.
    ''' </summary>
    Public Shared Function RangeOf(ByVal PrsLst As List(Of IntegerPair), ByVal ChkVal As Integer) As Integer
        If PrsLst Is Nothing Then Return -1
        For PrsIdx As Integer = 0 To PrsLst.Count - 1
            If Between(ChkVal, PrsLst(PrsIdx).Item1, PrsLst(PrsIdx).Item2) Then Return PrsIdx
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Adds the value unless the list already holds it.
    ''' </summary>
    Public Shared Sub CheckAdd(ByVal IntLst As List(Of Integer), ByVal AddVal As Integer)
        If IntLst Is Nothing Then Exit Sub
        If Not IntLst.Contains(AddVal) Then IntLst.Add(AddVal)
    End Sub

    ''' <summary>
    ''' Removes repeated values in place, keeping each first occurrence; with SrtLst the list is
    ''' then sorted.
    ''' </summary>
    Public Shared Sub PurgeDups(ByVal IntLst As List(Of Integer), Optional ByVal SrtLst As Boolean = False)
        If IntLst Is Nothing Then Exit Sub
        Dim SeeSet As New HashSet(Of Integer)
        IntLst.RemoveAll(Function(CurVal) Not SeeSet.Add(CurVal))
        If SrtLst Then IntLst.Sort()
    End Sub

End Class
