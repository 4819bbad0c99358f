' Replacement for the DotNetSupp support library (GenRichTextBox), written from its callers in src/.
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' RichTextBox helpers: colouring ranges, simple HTML in and out (bold, italic, underline,
''' colour, line breaks), showing the text in a browser, and a find dialog.
''' </summary>
Public Module GenRichTextBox

    ''' <summary>
    ''' Colours the background of the characters from BegPos up to (not including) EndPos. The
    ''' user's selection is kept.
    ''' </summary>
    Public Sub SetBackColor(ByVal RtfBox As RichTextBox, ByVal BegPos As Integer, ByVal EndPos As Integer, ByVal BakClr As Color)
        ColorRange(RtfBox, BegPos, EndPos, BakClr, True)
    End Sub

    ''' <summary>
    ''' Colours the text of the characters from BegPos up to (not including) EndPos. The user's
    ''' selection is kept.
    ''' </summary>
    Public Sub SetForeColor(ByVal RtfBox As RichTextBox, ByVal BegPos As Integer, ByVal EndPos As Integer, ByVal ForClr As Color)
        ColorRange(RtfBox, BegPos, EndPos, ForClr, False)
    End Sub

    Private Sub ColorRange(ByVal RtfBox As RichTextBox, ByVal BegPos As Integer, ByVal EndPos As Integer, ByVal SetClr As Color, ByVal IsBak As Boolean)
        Dim TxtLen As Integer = RtfBox.TextLength
        Dim UseBeg As Integer = Math.Max(0, Math.Min(BegPos, TxtLen))
        Dim UseEnd As Integer = Math.Max(UseBeg, Math.Min(EndPos, TxtLen))
        If UseEnd = UseBeg Then Exit Sub
        Dim OldBeg As Integer = RtfBox.SelectionStart, OldLen As Integer = RtfBox.SelectionLength
        RtfBox.Select(UseBeg, UseEnd - UseBeg)
        If IsBak Then RtfBox.SelectionBackColor = SetClr Else RtfBox.SelectionColor = SetClr
        RtfBox.Select(OldBeg, OldLen)
    End Sub

    ''' <summary>
    ''' The box's text as HTML: runs of bold, italic, underlined or coloured text are wrapped in
    ''' b, i, u and span tags; line breaks become br. Characters are HTML-encoded.
    ''' </summary>
    Public Function GetHtml(ByVal RtfBox As RichTextBox) As String
        Dim StrBld As New StringBuilder
        Dim OldBeg As Integer = RtfBox.SelectionStart, OldLen As Integer = RtfBox.SelectionLength
        Dim TxtStr As String = RtfBox.Text
        Dim BasClr As Color = RtfBox.ForeColor
        Dim RunBeg As Integer = 0
        Dim RunSty As FontStyle = FontStyle.Regular, RunClr As Color = BasClr
        Dim RunTxt As New StringBuilder
        For ChrIdx As Integer = 0 To TxtStr.Length
            Dim CurSty As FontStyle = RunSty, CurClr As Color = RunClr
            If ChrIdx < TxtStr.Length Then
                RtfBox.Select(ChrIdx, 1)
                CurSty = If(RtfBox.SelectionFont Is Nothing, FontStyle.Regular, RtfBox.SelectionFont.Style)
                CurClr = RtfBox.SelectionColor
            End If
            If ChrIdx = TxtStr.Length OrElse CurSty <> RunSty OrElse CurClr.ToArgb <> RunClr.ToArgb Then
                StrBld.Append(WrapRun(RunTxt.ToString, RunSty, RunClr, BasClr))
                RunTxt.Clear()
                RunSty = CurSty : RunClr = CurClr
            End If
            If ChrIdx < TxtStr.Length Then RunTxt.Append(TxtStr(ChrIdx))
        Next
        RtfBox.Select(OldBeg, OldLen)
        Return StrBld.ToString
    End Function

    Private Function WrapRun(ByVal RunTxt As String, ByVal RunSty As FontStyle, ByVal RunClr As Color, ByVal BasClr As Color) As String
        If RunTxt.Length = 0 Then Return ""
        Dim RetStr As String = WebUtility.HtmlEncode(RunTxt).Replace(vbCrLf, "<br>").Replace(vbLf, "<br>").Replace(vbCr, "<br>")
        If RunClr.ToArgb <> BasClr.ToArgb AndAlso Not RunClr.IsEmpty Then
            RetStr = "<span style=""color:" & GenColor.ToHtmlRGB(RunClr) & """>" & RetStr & "</span>"
        End If
        If (RunSty And FontStyle.Underline) <> 0 Then RetStr = "<u>" & RetStr & "</u>"
        If (RunSty And FontStyle.Italic) <> 0 Then RetStr = "<i>" & RetStr & "</i>"
        If (RunSty And FontStyle.Bold) <> 0 Then RetStr = "<b>" & RetStr & "</b>"
        Return RetStr
    End Function

    ''' <summary>
    ''' Replaces the box's content with the HTML's text and formatting: b/strong, i/em, u, span or
    ''' font colours, br and paragraph breaks. Other tags are dropped; entities are decoded. The
    ''' box's own font is the base.
    ''' </summary>
    Public Sub SetHtml(ByVal RtfBox As RichTextBox, ByVal HtmStr As String)
        RtfBox.Clear()
        Dim BasFnt As Font = RtfBox.Font
        Dim BasClr As Color = RtfBox.ForeColor
        Dim BldCnt As Integer = 0, ItaCnt As Integer = 0, UndCnt As Integer = 0
        Dim ClrStk As New Stack(Of Color)
        Dim TagRgx As New Regex("<(/?)([a-zA-Z0-9]+)([^>]*)>|([^<]+)", RegexOptions.Singleline)
        Dim BodStr As String = If(HtmStr, "")
        Dim BodMat As Match = Regex.Match(BodStr, "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If BodMat.Success Then BodStr = BodMat.Groups(1).Value
        BodStr = Regex.Replace(BodStr, "\r?\n", " ")
        For Each TokMat As Match In TagRgx.Matches(BodStr)
            If TokMat.Groups(4).Success Then
                Dim TxtStr As String = WebUtility.HtmlDecode(TokMat.Groups(4).Value).Replace(ChrW(160), " "c)
                Dim CurSty As FontStyle = FontStyle.Regular
                If BldCnt > 0 Then CurSty = CurSty Or FontStyle.Bold
                If ItaCnt > 0 Then CurSty = CurSty Or FontStyle.Italic
                If UndCnt > 0 Then CurSty = CurSty Or FontStyle.Underline
                AppendRun(RtfBox, TxtStr, New Font(BasFnt, CurSty), If(ClrStk.Count > 0, ClrStk.Peek, BasClr))
                Continue For
            End If
            Dim IsEnd As Boolean = TokMat.Groups(1).Value = "/"
            Dim TagNam As String = TokMat.Groups(2).Value.ToLowerInvariant
            Dim Delta As Integer = If(IsEnd, -1, 1)
            Select Case TagNam
                Case "b", "strong" : BldCnt = Math.Max(0, BldCnt + Delta)
                Case "i", "em" : ItaCnt = Math.Max(0, ItaCnt + Delta)
                Case "u" : UndCnt = Math.Max(0, UndCnt + Delta)
                Case "br"
                    AppendRun(RtfBox, vbLf, BasFnt, BasClr)
                Case "p", "div"
                    If IsEnd OrElse RtfBox.TextLength > 0 Then AppendRun(RtfBox, vbLf, BasFnt, BasClr)
                Case "span", "font"
                    If IsEnd Then
                        If ClrStk.Count > 0 Then ClrStk.Pop()
                    Else
                        Dim ClrMat As Match = Regex.Match(TokMat.Groups(3).Value, "color\s*[:=]\s*[""']?\s*(#[0-9a-fA-F]{6}|[a-zA-Z]+)", RegexOptions.IgnoreCase)
                        ClrStk.Push(If(ClrMat.Success, ColorTranslator.FromHtml(ClrMat.Groups(1).Value), If(ClrStk.Count > 0, ClrStk.Peek, BasClr)))
                    End If
            End Select
        Next
    End Sub

    Private Sub AppendRun(ByVal RtfBox As RichTextBox, ByVal RunTxt As String, ByVal RunFnt As Font, ByVal RunClr As Color)
        If RunTxt.Length = 0 Then Exit Sub
        RtfBox.Select(RtfBox.TextLength, 0)
        RtfBox.SelectionFont = RunFnt
        RtfBox.SelectionColor = RunClr
        RtfBox.AppendText(RunTxt)
    End Sub

    ''' <summary>
    ''' Writes the content as an HTML page to a temporary file and opens it with the default
    ''' browser.
    ''' </summary>
    Public Sub SendToBrowser(ByVal RtfBox As RichTextBox)
        Dim HtmFil As String = Path.Combine(Path.GetTempPath, "richtext.htm")
        File.WriteAllText(HtmFil, "<html><head><meta charset='utf-8'></head><body style=""font-family:" & RtfBox.Font.Name & "; font-size:" &
                          RtfBox.Font.SizeInPoints.ToString(Globalization.CultureInfo.InvariantCulture) & "pt"">" & GetHtml(RtfBox) & "</body></html>", Encoding.UTF8)
        Process.Start(HtmFil)
    End Sub

    ''' <summary>
    ''' Shows a modeless find dialog over the box's form. Find Next selects the next match after
    ''' the caret (wrapping to the top once); Match Case makes the search case-sensitive.
    ''' </summary>
    Public Sub FindDialog(ByVal RtfBox As RichTextBox)
        Dim FndFrm As New Form With {.Text = "Find", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ShowInTaskbar = False,
                                     .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(330, 70)}
        Dim FndTxt As New TextBox With {.Location = New Point(8, 10), .Width = 220, .Text = RtfBox.SelectedText}
        Dim FndBtn As New Button With {.Text = "Find Next", .Location = New Point(236, 8), .Width = 86}
        Dim CasChk As New CheckBox With {.Text = "Match Case", .Location = New Point(8, 40), .AutoSize = True}
        Dim ClsBtn As New Button With {.Text = "Close", .Location = New Point(236, 38), .Width = 86, .DialogResult = DialogResult.Cancel}
        FndFrm.Controls.AddRange(New Control() {FndTxt, FndBtn, CasChk, ClsBtn})
        FndFrm.AcceptButton = FndBtn
        FndFrm.CancelButton = ClsBtn
        AddHandler ClsBtn.Click, Sub() FndFrm.Close()
        AddHandler FndBtn.Click, Sub()
                                     If FndTxt.TextLength = 0 Then Exit Sub
                                     Dim FndOpt As RichTextBoxFinds = If(CasChk.Checked, RichTextBoxFinds.MatchCase, RichTextBoxFinds.None)
                                     Dim BegPos As Integer = Math.Min(RtfBox.SelectionStart + RtfBox.SelectionLength, RtfBox.TextLength)
                                     Dim FndPos As Integer = If(BegPos < RtfBox.TextLength, RtfBox.Find(FndTxt.Text, BegPos, FndOpt), -1)
                                     If FndPos < 0 Then FndPos = RtfBox.Find(FndTxt.Text, 0, FndOpt)
                                     If FndPos < 0 Then
                                         Media.SystemSounds.Beep.Play()
                                     Else
                                         RtfBox.Select(FndPos, FndTxt.TextLength)
                                         RtfBox.ScrollToCaret()
                                     End If
                                 End Sub
        Dim OwnFrm As Form = RtfBox.FindForm
        If OwnFrm IsNot Nothing Then FndFrm.Show(OwnFrm) Else FndFrm.Show()
    End Sub

End Module
