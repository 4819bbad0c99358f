' Stand-in for the CAD host (not the real host API): multiline text (MTEXT) and its fragments.
Imports System.Text
Imports Teigha.Geometry

Namespace Teigha.DatabaseServices

    Public Enum MTextFragmentCallbackStatus
        Terminate = 0
        [Continue] = 1
    End Enum

    ''' <summary>Called by MText.ExplodeFragments for each run of text.</summary>
    Public Delegate Function MTextFragmentCallback(fragment As MTextFragment, userData As Object) As MTextFragmentCallbackStatus

    ''' <summary>One run of text of an MText, as laid out: here one line, since no formats are drawn.</summary>
    Partial Public Class MTextFragment
        Implements IDisposable

        ''' <summary>The left end of the run's baseline.</summary>
        Public Property Location As Point3d
        Public Property Normal As Vector3d
        Public Property Direction As Vector3d
        Public Property Text As String = ""
        ''' <summary>X is the run's width, Y its height.</summary>
        Public Property Extents As Point2d
        Public Property CapsHeight As Double
        Public Property WidthFactor As Double = 1.0
        Public Property ObliqueAngle As Double

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Multiline text. Contents keeps the format codes; Text is the plain text. Lines break at \P
    ''' and, when Width is set, wrap at word boundaries. There are no fonts: a character is taken to
    ''' be DBText.TextCharWidth × TextHeight wide and lines are 5/3 × TextHeight apart, which is what
    ''' ActualWidth, ActualHeight, the extents and the fragments are computed from.
    ''' </summary>
    Partial Public Class MText
        Inherits Entity

        Private Con As String = ""
        Private Loc As Point3d
        Private Dir As New Vector3d(1, 0, 0)
        Private Nrm As New Vector3d(0, 0, 1)
        Private TxtHgt As Double = 0.2

        Public Sub New()
        End Sub

        ''' <summary>The text with its format codes (\P new paragraph, {\H2;...}, ...).</summary>
        Public Property Contents As String
            Get
                Return Con
            End Get
            Set(value As String)
                Con = If(value, "")
            End Set
        End Property

        ''' <summary>The plain text: format codes taken out, paragraphs separated by CR LF.</summary>
        Public ReadOnly Property Text As String
            Get
                Return PlainText(Con, True)
            End Get
        End Property

        ''' <summary>Sets the contents from rich text: the characters and paragraph breaks are kept, the formatting is not.</summary>
        Public Function SetContentsRtf(rtfString As String) As Integer
            Con = RtfToContents(rtfString)
            Return Con.Length
        End Function

        Public Property Location As Point3d
            Get
                Return Loc
            End Get
            Set(value As Point3d)
                Loc = value
            End Set
        End Property

        Public Property TextHeight As Double
            Get
                Return TxtHgt
            End Get
            Set(value As Double)
                TxtHgt = value
            End Set
        End Property

        ''' <summary>The defined height of the text box (0 when not set).</summary>
        Public Property Height As Double
        ''' <summary>The width the lines wrap at (0: no wrapping).</summary>
        Public Property Width As Double
        Public Property Attachment As AttachmentPoint = AttachmentPoint.TopLeft
        Public Property LineSpacingFactor As Double = 1.0
        Public Property TextStyleId As ObjectId
        Public Property BackgroundFill As Boolean
        Public Property BackgroundScaleFactor As Double = 1.5
        Public Property UseBackgroundColor As Boolean

        Public Property Normal As Vector3d
            Get
                Return Nrm
            End Get
            Set(value As Vector3d)
                Dim Ang As Double = Rotation
                Nrm = Unit3(value)
                Dir = DirInPlane(Nrm, Ang)
            End Set
        End Property

        ''' <summary>The direction of the lines (unit vector in world coordinates).</summary>
        Public Property Direction As Vector3d
            Get
                Return Dir
            End Get
            Set(value As Vector3d)
                ' Only the part in the text's plane counts.
                Dim V As Vector3d = Add3(value, Scale3(Nrm, -Dot3(value, Nrm)))
                If Len3(V) > OthTol Then Dir = Unit3(V)
            End Set
        End Property

        ''' <summary>The angle of the lines in the text's plane, in radians.</summary>
        Public Property Rotation As Double
            Get
                Return AngleInPlane(Nrm, Dir)
            End Get
            Set(value As Double)
                Dir = DirInPlane(Nrm, value)
            End Set
        End Property

        ''' <summary>The width of the longest line.</summary>
        Public ReadOnly Property ActualWidth As Double
            Get
                Dim Lns As List(Of String) = Lines()
                Return If(Lns.Count = 0, 0.0, Lns.Max(Function(L) L.Length) * TxtHgt * DBText.TextCharWidth)
            End Get
        End Property

        ''' <summary>From the top of the first line to the baseline of the last.</summary>
        Public ReadOnly Property ActualHeight As Double
            Get
                Dim N As Integer = Lines().Count
                Return If(N = 0, 0.0, TxtHgt + (N - 1) * LineGap())
            End Get
        End Property

        ''' <summary>The distance between baselines.</summary>
        Private Function LineGap() As Double
            Return TxtHgt * 5 / 3 * LineSpacingFactor
        End Function

        ''' <summary>The laid-out lines: paragraphs, each wrapped at Width when Width is set.</summary>
        Friend Function Lines() As List(Of String)
            Dim Res As New List(Of String)
            If Con.Length = 0 Then Return Res
            Dim Cap As Integer = If(Width > 0 AndAlso TxtHgt > 0, Math.Max(1, CInt(Math.Floor(Width / (TxtHgt * DBText.TextCharWidth) + 0.000001))), Integer.MaxValue)
            For Each Par As String In PlainText(Con, True).Split({vbCrLf}, StringSplitOptions.None)
                If Par.Length <= Cap Then Res.Add(Par) : Continue For
                Dim Cur As New StringBuilder()
                For Each Wrd As String In Par.Split(" "c)
                    If Cur.Length > 0 AndAlso Cur.Length + 1 + Wrd.Length > Cap Then
                        Res.Add(Cur.ToString()) : Cur.Clear()
                    End If
                    If Cur.Length > 0 Then Cur.Append(" ")
                    Cur.Append(Wrd)
                Next
                Res.Add(Cur.ToString())
            Next
            Return Res
        End Function

        ''' <summary>The share of the width left of, and of the height above, the location, by attachment.</summary>
        Private Sub AttachFractions(ByRef hFrac As Double, ByRef vFrac As Double)
            Dim A As Integer = CInt(Attachment)
            If A < 1 OrElse A > 9 Then A = 1
            hFrac = ((A - 1) Mod 3) / 2.0
            vFrac = ((A - 1) \ 3) / 2.0
        End Sub

        ''' <summary>The box around the text: top left, top right, bottom right, bottom left.</summary>
        Friend Function TextBox() As List(Of Point3d)
            Dim W As Double = ActualWidth, H As Double = ActualHeight
            Dim HFrac, VFrac As Double
            AttachFractions(HFrac, VFrac)
            Dim U As Vector3d = Cross3(Nrm, Dir)
            Dim TL As Point3d = PntAdd(PntAdd(Loc, Scale3(Dir, -HFrac * W)), Scale3(U, VFrac * H))
            Dim TR As Point3d = PntAdd(TL, Scale3(Dir, W))
            Return New List(Of Point3d) From {TL, TR, PntAdd(TR, Scale3(U, -H)), PntAdd(TL, Scale3(U, -H))}
        End Function

        ''' <summary>Each line with the left end of its baseline and its width.</summary>
        Private Function LineSpots() As List(Of Tuple(Of String, Point3d, Double))
            Dim Res As New List(Of Tuple(Of String, Point3d, Double))
            Dim Lns As List(Of String) = Lines()
            If Lns.Count = 0 Then Return Res
            Dim Box As List(Of Point3d) = TextBox()
            Dim W As Double = ActualWidth
            Dim HFrac, VFrac As Double
            AttachFractions(HFrac, VFrac)
            Dim U As Vector3d = Cross3(Nrm, Dir)
            For I As Integer = 0 To Lns.Count - 1
                Dim LinW As Double = Lns(I).Length * TxtHgt * DBText.TextCharWidth
                Dim P As Point3d = PntAdd(PntAdd(Box(0), Scale3(U, -(TxtHgt + I * LineGap()))), Scale3(Dir, HFrac * (W - LinW)))
                Res.Add(Tuple.Create(Lns(I), P, LinW))
            Next
            Return Res
        End Function

        ''' <summary>Hands each line, as a fragment, to the callback until it says Terminate.</summary>
        Public Sub ExplodeFragments(value As MTextFragmentCallback, userData As Object)
            For Each Spot In LineSpots()
                Dim Frg As New MTextFragment With {.Location = Spot.Item2, .Normal = Nrm, .Direction = Dir, .Text = Spot.Item1,
                    .Extents = New Point2d(Spot.Item3, TxtHgt), .CapsHeight = TxtHgt}
                If value(Frg, userData) = MTextFragmentCallbackStatus.Terminate Then Exit For
            Next
        End Sub

        ''' <summary>One single-line text per line, with the MText's display properties.</summary>
        Friend Overrides Function ExplodeParts() As List(Of Entity)
            Dim Res As New List(Of Entity)
            For Each Spot In LineSpots()
                Dim Txt As New DBText()
                Txt.SetPropertiesFrom(Me)
                Txt.Normal = Nrm
                Txt.TextString = Spot.Item1
                Txt.Height = TxtHgt
                Txt.Rotation = Rotation
                Txt.Position = Spot.Item2
                Txt.TextStyleId = TextStyleId
                Res.Add(Txt)
            Next
            Return Res
        End Function

        Friend Overrides ReadOnly Property DxfName As String
            Get
                Return "MTEXT"
            End Get
        End Property

        Friend Overrides Function DxfValues() As List(Of TypedValue)
            Dim Lst As List(Of TypedValue) = MyBase.DxfValues()
            Lst.Add(New TypedValue(DxfCode.Text, Con))
            Lst.Add(New TypedValue(DxfCode.TxtSize, TxtHgt))
            Return Lst
        End Function

        Public Overrides Sub TransformBy(transform As Matrix3d)
            Dim U As Vector3d = Cross3(Nrm, Dir)
            Dim D2 As Vector3d = XfVec(transform, Dir)
            Dim U2 As Vector3d = XfVec(transform, U)
            Dim N2 As Vector3d = Unit3(Cross3(D2, U2))
            Dim UPerp As Double = Len3(Cross3(Unit3(D2), U2))
            Loc = XfPnt(transform, Loc)
            TxtHgt *= UPerp
            Height *= UPerp
            Width *= Len3(D2)
            If Len3(N2) > OthTol Then Nrm = N2
            If Len3(D2) > OthTol Then Dir = Unit3(D2)
        End Sub

        Public Overrides ReadOnly Property GeometricExtents As Extents3d
            Get
                Return ExtOf(TextBox())
            End Get
        End Property

        Public Overrides Function Describe() As String
            Return """" & Text.Replace(vbCrLf, "\P") & """ at " & Pnt(Loc) & " height " & Num(TxtHgt) & " width " & Num(Width) &
                " rotation " & Num(Rotation * 180 / Math.PI) & " attachment " & Attachment.ToString()
        End Function

        ''' <summary>
        ''' The characters of MText contents without the format codes: \P is a paragraph break (CR LF),
        ''' \~ a space, \\ \{ \} literal characters, \S stacks show as a/b, \U+XXXX a character,
        ''' codes ending in ";" (\A \C \c \F \f \H \Q \T \W \p) and toggles (\L \l \O \o \K \k) go,
        ''' braces go, and with percent set %%d %%p %%c %%% become ° ± ⌀ %.
        ''' </summary>
        Friend Shared Function PlainText(contents As String, percent As Boolean) As String
            Dim Sb As New StringBuilder()
            Dim I As Integer = 0
            Dim S As String = If(contents, "")
            While I < S.Length
                Dim C As Char = S(I)
                If C = "\"c AndAlso I + 1 < S.Length Then
                    Dim K As Char = S(I + 1)
                    Select Case K
                        Case "P"c, "X"c : Sb.Append(vbCrLf) : I += 2
                        Case "~"c : Sb.Append(" "c) : I += 2
                        Case "\"c, "{"c, "}"c : Sb.Append(K) : I += 2
                        Case "A"c, "C"c, "c"c, "F"c, "f"c, "H"c, "Q"c, "T"c, "W"c, "p"c
                            Dim E As Integer = S.IndexOf(";"c, I + 2)
                            I = If(E < 0, S.Length, E + 1)
                        Case "L"c, "l"c, "O"c, "o"c, "K"c, "k"c : I += 2
                        Case "S"c
                            Dim E As Integer = S.IndexOf(";"c, I + 2)
                            If E < 0 Then E = S.Length
                            Sb.Append(S.Substring(I + 2, E - I - 2).Replace("^"c, "/"c).Replace("#"c, "/"c))
                            I = E + 1
                        Case "U"c
                            Dim Hex As Integer
                            If I + 7 <= S.Length AndAlso S(I + 2) = "+"c AndAlso Integer.TryParse(S.Substring(I + 3, 4), Globalization.NumberStyles.HexNumber, Nothing, Hex) Then
                                Sb.Append(ChrW(Hex)) : I += 7
                            Else
                                Sb.Append(K) : I += 2
                            End If
                        Case Else : Sb.Append(K) : I += 2
                    End Select
                ElseIf C = "{"c OrElse C = "}"c Then
                    I += 1
                ElseIf C = "^"c AndAlso I + 1 < S.Length AndAlso (S(I + 1) = "I"c OrElse S(I + 1) = "J"c) Then
                    Sb.Append(If(S(I + 1) = "I"c, vbTab, vbCrLf)) : I += 2
                ElseIf percent AndAlso C = "%"c AndAlso I + 2 < S.Length AndAlso S(I + 1) = "%"c Then
                    Select Case Char.ToLowerInvariant(S(I + 2))
                        Case "d"c : Sb.Append("°"c)
                        Case "p"c : Sb.Append("±"c)
                        Case "c"c : Sb.Append("⌀"c)
                        Case "%"c : Sb.Append("%"c)
                        Case "u"c, "o"c
                        Case Else : Sb.Append(S, I, 3)
                    End Select
                    I += 3
                Else
                    Sb.Append(C) : I += 1
                End If
            End While
            Return Sb.ToString()
        End Function

        ''' <summary>
        ''' MText contents from rich text: the text characters (escaped for MText), \par and \line as
        ''' \P, \tab as ^I, \'hh and \uN characters; font, colour, style and information groups and
        ''' all other control words are dropped.
        ''' </summary>
        Friend Shared Function RtfToContents(rtf As String) As String
            Dim Sb As New StringBuilder()
            Dim S As String = If(rtf, "")
            Dim Skip As New Stack(Of Boolean)
            Dim Skipping As Boolean = False
            Dim UcSkip As Integer = 1
            Dim I As Integer = 0
            Dim Enc As Encoding = Encoding.GetEncoding(1252)
            While I < S.Length
                Dim C As Char = S(I)
                If C = "{"c Then
                    Skip.Push(Skipping) : I += 1
                    ' A group that opens with a destination word not shown as text is skipped whole.
                    If I < S.Length AndAlso S(I) = "\"c Then
                        Dim J As Integer = I + 1
                        If J < S.Length AndAlso S(J) = "*"c Then
                            Skipping = True
                        Else
                            Dim W As New StringBuilder()
                            While J < S.Length AndAlso Char.IsLetter(S(J)) : W.Append(S(J)) : J += 1 : End While
                            Select Case W.ToString()
                                Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "header", "footer", "listtable", "listoverridetable", "generator", "themedata", "latentstyles", "rsidtbl", "xmlnstbl", "datastore", "mmathPr"
                                    Skipping = True
                            End Select
                        End If
                    End If
                ElseIf C = "}"c Then
                    Skipping = If(Skip.Count > 0, Skip.Pop(), False) : I += 1
                ElseIf C = "\"c AndAlso I + 1 < S.Length Then
                    Dim K As Char = S(I + 1)
                    If Char.IsLetter(K) Then
                        Dim J As Integer = I + 1
                        Dim W As New StringBuilder()
                        While J < S.Length AndAlso Char.IsLetter(S(J)) : W.Append(S(J)) : J += 1 : End While
                        Dim NumStr As New StringBuilder()
                        If J < S.Length AndAlso (S(J) = "-"c OrElse Char.IsDigit(S(J))) Then
                            NumStr.Append(S(J)) : J += 1
                            While J < S.Length AndAlso Char.IsDigit(S(J)) : NumStr.Append(S(J)) : J += 1 : End While
                        End If
                        If J < S.Length AndAlso S(J) = " "c Then J += 1
                        I = J
                        If Skipping Then Continue While
                        Select Case W.ToString()
                            Case "par", "line" : Sb.Append("\P")
                            Case "tab" : Sb.Append("^I")
                            Case "uc" : Integer.TryParse(NumStr.ToString(), UcSkip)
                            Case "u"
                                Dim Code As Integer
                                If Integer.TryParse(NumStr.ToString(), Code) Then
                                    If Code < 0 Then Code += 65536
                                    AppendEscaped(Sb, ChrW(Code))
                                    ' The fallback characters after \uN are not shown.
                                    Dim N As Integer = UcSkip
                                    While N > 0 AndAlso I < S.Length AndAlso S(I) <> "\"c AndAlso S(I) <> "{"c AndAlso S(I) <> "}"c
                                        I += 1 : N -= 1
                                    End While
                                End If
                        End Select
                    ElseIf K = "'"c AndAlso I + 3 < S.Length Then
                        Dim B As Integer
                        If Not Skipping AndAlso Integer.TryParse(S.Substring(I + 2, 2), Globalization.NumberStyles.HexNumber, Nothing, B) Then
                            AppendEscaped(Sb, Enc.GetString(New Byte() {CByte(B)})(0))
                        End If
                        I += 4
                    Else
                        If Not Skipping Then
                            Select Case K
                                Case "\"c, "{"c, "}"c : AppendEscaped(Sb, K)
                                Case "~"c : Sb.Append(" "c)
                                Case "-"c, "_"c
                                Case Else
                            End Select
                        End If
                        I += 2
                    End If
                ElseIf C = vbCr OrElse C = vbLf Then
                    I += 1
                Else
                    If Not Skipping Then AppendEscaped(Sb, C)
                    I += 1
                End If
            End While
            Dim Res As String = Sb.ToString()
            ' Rich text usually ends with a closing \par, which is not an empty last line.
            If Res.EndsWith("\P") Then Res = Res.Substring(0, Res.Length - 2)
            Return Res
        End Function

        Private Shared Sub AppendEscaped(sb As StringBuilder, c As Char)
            If c = "\"c OrElse c = "{"c OrElse c = "}"c Then sb.Append("\"c)
            sb.Append(c)
        End Sub
    End Class

End Namespace
