' Stand-in for the CAD host (not the real host API): selection sets and selection filters.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Namespace IntelliCAD.EditorInput

    ''' <summary>One object of a selection set.</summary>
    Partial Public Class SelectedObject
        Public ReadOnly Property ObjectId As ObjectId

        Public Sub New(id As ObjectId)
            ObjectId = id
        End Sub
    End Class

    ''' <summary>The objects a selection prompt returned.</summary>
    Partial Public Class SelectionSet
        Implements IEnumerable

        Private ReadOnly Ids As List(Of ObjectId)

        Friend Sub New(ids As IEnumerable(Of ObjectId))
            Me.Ids = New List(Of ObjectId)(ids)
        End Sub

        Public Shared Function FromObjectIds(ids As ObjectId()) As SelectionSet
            Return New SelectionSet(ids)
        End Function

        Public Function GetObjectIds() As ObjectId()
            Return Ids.ToArray()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Ids.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As SelectedObject
            Get
                Return New SelectedObject(Ids(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Ids.Select(Function(Id) New SelectedObject(Id)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A list of group codes and values an entity must match to be selected: 0 type names, 8 layers,
    ''' 2 block names ... (wildcards and comma lists), -4 "&lt;OR" ... "OR&gt;", "&lt;AND", "&lt;NOT",
    ''' "&lt;XOR" groups and relational operators ("&lt;", "&gt;=", "!=", "*" ...) before a value,
    ''' 1001 an xdata application the entity has data for, other 1000+ codes that application's values.
    ''' </summary>
    Partial Public Class SelectionFilter
        Private ReadOnly Vals As TypedValue()

        Public Sub New(value As TypedValue())
            Vals = If(value, New TypedValue() {})
        End Sub

        Public Function GetFilter() As TypedValue()
            Return CType(Vals.Clone(), TypedValue())
        End Function

        ''' <summary>True when the entity passes the filter.</summary>
        Friend Function Matches(ent As Entity) As Boolean
            ' Unlike the public SelectionFilter, which only carries the list of typed values for
            ' the host's own selection prompts to apply, this stub evaluates the filter itself in
            ' managed code, against the entity's DxfValues and its xdata.
            Dim Ctx As New FilterContext(ent)
            Dim Pos As Integer = 0
            Dim Res As Boolean = True
            While Pos < Vals.Length
                If Not EvalItem(Ctx, Pos) Then Res = False
            End While
            Return Res
        End Function

        ''' <summary>What the tests of one entity read: its DXF values and xdata.</summary>
        Private Class FilterContext
            Public ReadOnly Values As List(Of TypedValue)
            Public ReadOnly XData As TypedValue()
            Public CurApp As String

            Public Sub New(ent As Entity)
                Values = ent.DxfValues()
                Dim Xd As ResultBuffer = ent.XData
                XData = If(Xd Is Nothing, New TypedValue() {}, Xd.AsArray())
            End Sub
        End Class

        ''' <summary>Evaluates the item at pos (a test, a relational test or a group) and moves past it.</summary>
        Private Function EvalItem(ctx As FilterContext, ByRef pos As Integer) As Boolean
            Dim Tv As TypedValue = Vals(pos)
            If Tv.TypeCode = -4 Then
                Dim Op As String = CStr(Tv.Value).Trim()
                If Op.StartsWith("<") AndAlso Op.Length > 2 AndAlso Char.IsLetter(Op(1)) Then
                    Dim Kind As String = Op.Substring(1).ToUpperInvariant()
                    pos += 1
                    Dim Results As New List(Of Boolean)
                    While pos < Vals.Length
                        Dim Nx As TypedValue = Vals(pos)
                        If Nx.TypeCode = -4 AndAlso CStr(Nx.Value).Trim().EndsWith(">") AndAlso CStr(Nx.Value).Trim().Length > 2 AndAlso Char.IsLetter(CStr(Nx.Value).Trim()(0)) Then
                            pos += 1 : Exit While
                        End If
                        Results.Add(EvalItem(ctx, pos))
                    End While
                    Select Case Kind
                        Case "AND" : Return Results.All(Function(R) R)
                        Case "OR" : Return Results.Any(Function(R) R)
                        Case "NOT" : Return Not Results.All(Function(R) R)
                        Case "XOR" : Return Results.Where(Function(R) R).Count() = 1
                        Case Else : Throw New ArgumentException("Bad selection filter operator " & Op)
                    End Select
                End If
                ' A relational operator applies to the next value.
                pos += 1
                If pos >= Vals.Length Then Return False
                Dim Target As TypedValue = Vals(pos)
                pos += 1
                Return TestValue(ctx, Target, Op)
            End If
            pos += 1
            Return TestValue(ctx, Tv, Nothing)
        End Function

        ''' <summary>Tests one filter value against the entity; op is a relational operator or Nothing.</summary>
        Private Function TestValue(ctx As FilterContext, tv As TypedValue, op As String) As Boolean
            Dim Code As Integer = tv.TypeCode
            If Code = 1001 Then
                Dim Pat As String = CStr(tv.Value)
                Dim Apps = ctx.XData.Where(Function(X) X.TypeCode = 1001).Select(Function(X) CStr(X.Value)).ToList()
                Dim Hit As String = Apps.FirstOrDefault(Function(A) WildMatch(A, Pat))
                ctx.CurApp = Hit
                Return Hit IsNot Nothing
            End If
            Dim Cands As IEnumerable(Of TypedValue)
            If Code >= 1000 Then
                Cands = AppValues(ctx)
            Else
                Cands = ctx.Values
            End If
            For Each C As TypedValue In Cands
                If C.TypeCode <> Code Then Continue For
                If ValueMatches(C.Value, tv.Value, op) Then Return True
            Next
            Return False
        End Function

        ''' <summary>The xdata values of the application named by the last 1001 test (else all).</summary>
        Private Shared Function AppValues(ctx As FilterContext) As IEnumerable(Of TypedValue)
            Dim Res As New List(Of TypedValue)
            Dim InApp As Boolean = ctx.CurApp Is Nothing
            For Each X As TypedValue In ctx.XData
                If X.TypeCode = 1001 Then
                    InApp = ctx.CurApp Is Nothing OrElse String.Equals(CStr(X.Value), ctx.CurApp, StringComparison.OrdinalIgnoreCase)
                ElseIf InApp Then
                    Res.Add(X)
                End If
            Next
            Return Res
        End Function

        Private Shared Function ValueMatches(actual As Object, wanted As Object, op As String) As Boolean
            If op Is Nothing Then
                If TypeOf wanted Is String Then Return WildMatch(Convert.ToString(actual, Globalization.CultureInfo.InvariantCulture), CStr(wanted))
                If TypeOf wanted Is Point3d AndAlso TypeOf actual Is Point3d Then Return DirectCast(actual, Point3d).IsEqualTo(DirectCast(wanted, Point3d))
                Return Compare(actual, wanted, "=")
            End If
            If TypeOf wanted Is Point3d AndAlso TypeOf actual Is Point3d Then
                Dim Ops As String() = op.Split(","c)
                Dim A As Point3d = DirectCast(actual, Point3d), W As Point3d = DirectCast(wanted, Point3d)
                Dim Av As Double() = {A.X, A.Y, A.Z}, Wv As Double() = {W.X, W.Y, W.Z}
                For I As Integer = 0 To 2
                    Dim O As String = If(I < Ops.Length, Ops(I).Trim(), Ops(Ops.Length - 1).Trim())
                    If Not Compare(Av(I), Wv(I), O) Then Return False
                Next
                Return True
            End If
            Return Compare(actual, wanted, op)
        End Function

        Private Shared Function Compare(actual As Object, wanted As Object, op As String) As Boolean
            If op = "*" Then Return True
            Dim Cmp As Integer
            Dim Ad, Wd As Double
            If TryNum(actual, Ad) AndAlso TryNum(wanted, Wd) Then
                Cmp = Ad.CompareTo(Wd)
            Else
                Cmp = String.Compare(Convert.ToString(actual, Globalization.CultureInfo.InvariantCulture), Convert.ToString(wanted, Globalization.CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase)
            End If
            Select Case op
                Case "=" : Return Cmp = 0
                Case "!=", "/=", "<>" : Return Cmp <> 0
                Case "<" : Return Cmp < 0
                Case "<=" : Return Cmp <= 0
                Case ">" : Return Cmp > 0
                Case ">=" : Return Cmp >= 0
                Case "&" : Return (CLng(Ad) And CLng(Wd)) <> 0
                Case "&=" : Return (CLng(Ad) And CLng(Wd)) = CLng(Wd)
                Case Else : Throw New ArgumentException("Bad selection filter operator " & op)
            End Select
        End Function

        Private Shared Function TryNum(v As Object, ByRef d As Double) As Boolean
            If v Is Nothing OrElse TypeOf v Is String OrElse TypeOf v Is Point3d Then Return False
            If TypeOf v Is IConvertible Then d = Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture) : Return True
            Return False
        End Function

        ''' <summary>
        ''' The host's wildcard match, any case: comma-separated alternatives, * any text, ? one
        ''' character, # a digit, @ a letter, . a non-alphanumeric, [..] and [~..] sets, ~ at the start
        ''' negates, ` escapes.
        ''' </summary>
        Friend Shared Function WildMatch(text As String, pattern As String) As Boolean
            If text Is Nothing Then text = ""
            For Each Alt As String In SplitAlternatives(pattern)
                Dim Neg As Boolean = Alt.StartsWith("~") AndAlso Alt.Length > 1
                Dim Pat As String = If(Neg, Alt.Substring(1), Alt)
                Dim Rx As New System.Text.RegularExpressions.Regex("^" & ToRegex(Pat) & "$", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
                If Rx.IsMatch(text) Xor Neg Then Return True
            Next
            Return False
        End Function

        Private Shared Function SplitAlternatives(pattern As String) As List(Of String)
            Dim Res As New List(Of String)
            Dim Sb As New Text.StringBuilder()
            Dim I As Integer = 0
            While I < pattern.Length
                Dim C As Char = pattern(I)
                If C = "`"c AndAlso I + 1 < pattern.Length Then
                    Sb.Append(C).Append(pattern(I + 1)) : I += 2 : Continue While
                End If
                If C = ","c Then
                    Res.Add(Sb.ToString()) : Sb.Clear()
                Else
                    Sb.Append(C)
                End If
                I += 1
            End While
            Res.Add(Sb.ToString())
            Return Res
        End Function

        Private Shared Function ToRegex(pat As String) As String
            Dim Sb As New Text.StringBuilder()
            Dim I As Integer = 0
            While I < pat.Length
                Dim C As Char = pat(I)
                Select Case C
                    Case "`"c
                        If I + 1 < pat.Length Then I += 1 : Sb.Append(System.Text.RegularExpressions.Regex.Escape(pat(I).ToString()))
                    Case "*"c : Sb.Append(".*")
                    Case "?"c : Sb.Append(".")
                    Case "#"c : Sb.Append("[0-9]")
                    Case "@"c : Sb.Append("[A-Za-z]")
                    Case "."c : Sb.Append("[^A-Za-z0-9]")
                    Case "["c
                        Dim En As Integer = pat.IndexOf("]"c, I + 1)
                        If En < 0 Then
                            Sb.Append("\[")
                        Else
                            Dim Body As String = pat.Substring(I + 1, En - I - 1)
                            Dim Neg As Boolean = Body.StartsWith("~")
                            If Neg Then Body = Body.Substring(1)
                            Sb.Append(If(Neg, "[^", "[")).Append(Body.Replace("\", "\\").Replace("^", "\^").Replace("[", "\[")).Append("]")
                            I = En
                        End If
                    Case Else : Sb.Append(System.Text.RegularExpressions.Regex.Escape(C.ToString()))
                End Select
                I += 1
            End While
            Return Sb.ToString()
        End Function
    End Class

End Namespace
