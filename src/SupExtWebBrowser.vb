' Builds an HTML report from a DataTable and shows it in a WinForms WebBrowser. It can also pass
' the displayed page on to a file, the default browser, the clipboard, Excel, Word, a drawing
' MText entity or an RTF string. Formatting settings are read from the registry once when the
' module loads and cached in private fields; the Set routines write the registry and the cache
' together, so ReportGenerate uses a new value on its next call. Every export routine reads the
' browser's DocumentText or Document, so ReportGenerate has to run first, and the Excel and Word
' routines copy through SendToClipboard. ReportGenerate and SendToBrowser write to the same temp
' file, and each call overwrites it.
Option Explicit On

Imports IntelliCAD.ApplicationServices.Core
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports DotNetSupp
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports IC_Geometry = Teigha.Geometry
Imports WIN_Windows = System.Windows.Forms
Imports IC_ApplicationServices = IntelliCAD.ApplicationServices.Core

Public Module SupExtWebBrowser

#Region "Variables"

    ''' <summary>
    ''' Cached settings, read from the MapWorks/AppGenSet registry values when the module loads,
    ''' with defaults of 3, False, "Arial", 2, False and 2 for RepDec, RepCom, RepFnt, RepPad,
    ''' RepBdr and RepSiz.
    ''' </summary>
    Private RepDec As Integer = CInt(RegGetValue("MapWorks", "AppGenSet", "RepDec", 3))
    Private RepCom As Boolean = CBool(RegGetValue("MapWorks", "AppGenSet", "RepCom", False))
    Private RepFnt As String = CStr(RegGetValue("MapWorks", "AppGenSet", "RepFnt", "Arial"))
    Private RepPad As Integer = CInt(RegGetValue("MapWorks", "AppGenSet", "RepPad", 2))
    Private RepBdr As Boolean = CBool(RegGetValue("MapWorks", "AppGenSet", "RepBdr", False))
    Private RepSiz As Integer = CInt(RegGetValue("MapWorks", "AppGenSet", "RepSiz", 2))

    ''' <summary>
    ''' One fixed temp file that holds the generated page, so each report or SendToBrowser call
    ''' replaces the previous one.
    ''' </summary>
    Private HtmFil As String = Path.GetTempPath() & "tempfile.htm"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each setter in this region writes the registry value first and then the cached field, so the
    ''' current session and later sessions see the same value; each getter returns only the cached
    ''' field.
    ''' </summary>
    Public Sub SetReportBorder(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewBoo As Boolean)
        RegPutValue("MapWorks", "AppGenSet", "RepBdr", NewBoo)
        RepBdr = NewBoo
    End Sub

    Public Function ReportBorder(ByVal WrkWeb As WIN_Windows.WebBrowser) As Boolean
        Return RepBdr
    End Function

    Public Sub SetReportCommas(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewBoo As Boolean)
        RegPutValue("MapWorks", "AppGenSet", "RepCom", NewBoo)
        RepCom = NewBoo
    End Sub

    Public Function ReportCommas(ByVal WrkWeb As WIN_Windows.WebBrowser) As Boolean
        Return RepCom
    End Function

    Public Sub SetReportDecimals(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewInt As Integer)
        RegPutValue("MapWorks", "AppGenSet", "RepDec", NewInt)
        RepDec = NewInt
    End Sub

    Public Function ReportDecimals(ByVal WrkWeb As WIN_Windows.WebBrowser) As Integer
        Return RepDec
    End Function

    Public Sub SetReportFont(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewStr As String)
        RegPutValue("MapWorks", "AppGenSet", "RepFnt", NewStr)
        RepFnt = NewStr
    End Sub

    Public Function ReportFont(ByVal WrkWeb As WIN_Windows.WebBrowser) As String
        Return RepFnt
    End Function

    ''' <summary>
    ''' Writes the title, an optional two-column header table, the data table and an optional footer
    ''' table into one HTML string, saves it to the temp file and loads that file into the browser.
    ''' When WrkDat is Nothing, nothing is written and the browser keeps its old page.
    ''' </summary>
    Public Sub ReportGenerate(ByVal WrkWeb As WIN_Windows.WebBrowser,
                              ByVal WrkTit As String,
                              ByVal WrkHdr As Dictionary(Of String, String),
                              ByVal WrkDat As DataTable,
                              ByVal WrkFtr As Dictionary(Of String, String))
        If WrkDat IsNot Nothing Then
            Dim DecStr As String = FormatStr(RepDec, RepCom)
            ' Every cell's content is wrapped in this font tag, so the font and size settings
            ' apply cell by cell; RepFnt goes into the attribute exactly as stored.
            Dim FntTag As String = "<font face='" & RepFnt & "' size='" & RepSiz.ToString & "'>"
            Dim FntEnd As String = "</font>"
            ' Header cells and data cells are padded with a non-breaking space on each side; the
            ' multi-line string branch below strips this padding out again.
            Dim StrTag As String = "<th>" & FntTag & "&nbsp;"
            Dim StrEnd As String = "&nbsp;" & FntEnd & "</th>"
            Dim DatTag As String = "<td>" & FntTag & "&nbsp;"
            Dim DatEnd As String = "&nbsp;" & FntEnd & "</td>"

            Dim HtmBld As New StringBuilder(100000)

            HtmBld.Append("<html><body>")
            ' A valid title appears twice: once as the page title and once as a bold heading above
            ' the tables. It is inserted without HTML encoding.
            If GenStrings.IsValid(WrkTit) Then
                HtmBld.Append("<title>" & WrkTit & "</title>")
                HtmBld.Append(FntTag & "<b>" & WrkTit & "</b>" & FntEnd & "<br><br>")
            End If
            If WrkHdr IsNot Nothing AndAlso
               WrkHdr.Count > 0 Then
                ' CInt(True) is -1 in VB, so Math.Abs gives border='1' when RepBdr is set and
                ' border='0' when it is not. Header keys and values are inserted without encoding.
                HtmBld.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(RepBdr)).ToString & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")
                For Each WrkRow As KeyValuePair(Of String, String) In WrkHdr
                    HtmBld.Append("<tr>")
                    ' Keys are right-aligned and values bold, so the header reads as label and
                    ' value pairs.
                    HtmBld.Append(DatTag.Replace("<td>", "<td align='right'>") & WrkRow.Key & DatEnd)
                    HtmBld.Append(DatTag & "<b>" & WrkRow.Value & "</b>" & DatEnd)
                    HtmBld.Append("</tr>")
                Next
                HtmBld.Append("</table>")
                HtmBld.Append("<br>")
            End If
            ' The data table always gets a header row, even when WrkDat has no rows.
            HtmBld.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(RepBdr)).ToString & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")
            HtmBld.Append("<tr>")
            For Colidx = 0 To WrkDat.Columns.Count - 1
                ' Column names are HTML-encoded, and their spaces become &nbsp; so headers do not
                ' wrap.
                Dim HedStr As String = System.Net.WebUtility.HtmlEncode(WrkDat.Columns(Colidx).ColumnName).Replace(" ", "&nbsp;")
                HtmBld.Append(StrTag & HedStr & StrEnd)
            Next Colidx
            HtmBld.Append("</tr>")
            For RowIdx = 0 To WrkDat.Rows.Count - 1
                HtmBld.Append("<tr>")
                For ColIdx = 0 To WrkDat.Columns.Count - 1
                    ' A DBNull value gets a bare empty cell with no font tag and no padding.
                    If IsDBNull(WrkDat.Rows(RowIdx).Item(ColIdx)) Then
                        HtmBld.Append("<td></td>")
                    Else
                        ' Double, Integer and String columns have their own formatting; a column of
                        ' any other type writes its encoded text in a plain cell.
                        If WrkDat.Columns(ColIdx).DataType Is GetType(Double) Then
                            ' Doubles are right-aligned and formatted with the pattern that
                            ' FormatStr builds from RepDec and RepCom.
                            HtmBld.Append(DatTag.Replace("<td>", "<td align='right' valign='top'>") & Format(WrkDat.Rows(RowIdx).Item(ColIdx), DecStr) & DatEnd)
                        ElseIf WrkDat.Columns(ColIdx).DataType Is GetType(Integer) Then
                            HtmBld.Append(DatTag.Replace("<td>", "<td align='right' valign='top'>") & WrkDat.Rows(RowIdx).Item(ColIdx).ToString & DatEnd)
                        ElseIf WrkDat.Columns(ColIdx).DataType Is GetType(String) Then
                            ' The text is encoded before CrLf becomes <br>, so the only <br> tags
                            ' in WrkStr come from line breaks in the data and never from markup
                            ' inside the value.
                            Dim WrkStr As String = System.Net.WebUtility.HtmlEncode(WrkDat.Rows(RowIdx).Item(ColIdx).ToString).Replace(ControlChars.CrLf, "<br>")
                            If WrkStr.Contains("<br>") Then
                                ' Multi-line text drops the &nbsp; padding around the cell
                                ' content.
                                HtmBld.Append(DatTag.Replace("&nbsp;", "").Replace("<td>", "<td valign='top'>") & WrkStr & DatEnd.Replace("&nbsp;", ""))
                            Else
                                HtmBld.Append(DatTag.Replace("<td>", "<td valign='top'>") & WrkStr & DatEnd)
                            End If
                        Else
                            HtmBld.Append(DatTag.Replace("<td>", "<td valign='top'>") & System.Net.WebUtility.HtmlEncode(WrkDat.Rows(RowIdx).Item(ColIdx).ToString) & DatEnd)
                        End If
                    End If
                Next ColIdx
                HtmBld.Append("</tr>")
            Next RowIdx
            HtmBld.Append("</table>")
            If WrkFtr IsNot Nothing AndAlso
               WrkFtr.Count > 0 Then
                HtmBld.Append("<br>")
                HtmBld.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(RepBdr)).ToString & "' bordercolor='#CCCCCC' cellpadding='" & RepPad.ToString & "'>")
                For Each WrkRow As KeyValuePair(Of String, String) In WrkFtr
                    HtmBld.Append("<tr>")
                    HtmBld.Append(DatTag.Replace("<td>", "<td align='right'>") & WrkRow.Key & DatEnd)
                    ' Unlike the header table, footer values are not bold.
                    HtmBld.Append(DatTag & WrkRow.Value & DatEnd)
                    HtmBld.Append("</tr>")
                Next
                HtmBld.Append("</table>")
            End If
            HtmBld.Append("</body></html>")

            ' False overwrites rather than appends, and the file is written in the system default
            ' encoding.
            Using OutStream As New StreamWriter(HtmFil, False, Encoding.Default)
                OutStream.Write(HtmBld.ToString)
                OutStream.Close()
            End Using

            WrkWeb.Navigate(HtmFil)

            ' Pumps messages until the page has finished loading, so callers can read DocumentText
            ' or Document as soon as this returns.
            While WrkWeb.IsBusy OrElse WrkWeb.ReadyState <> WebBrowserReadyState.Complete
                DoEvents()
            End While
            DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Converts the displayed page to RTF. It splits DocumentText into tags and text runs, rebuilds
    ''' the plain text while noting where bold and italic ranges and paragraph breaks fall, then
    ''' applies those marks in a hidden RichTextBox. Only bare &lt;b&gt;, &lt;i&gt; and &lt;p&gt;
    ''' tags are recognised; all other tags are dropped.
    ''' </summary>
    Public Function RichText(ByVal WrkWeb As WIN_Windows.WebBrowser) As String
        Dim WrkDoc As String = WrkWeb.DocumentText
        Dim WrkRtf As String = ""

        Dim TagLft As String = ""
        Dim TagSin As String = ""

        Dim TagIdx As Integer = 0
        Dim EndIdx As Integer = 0
        Dim BegIdx As Integer = 0

        Dim EndLoo As Boolean = False

        Dim WrkTxt As String = ""
        Dim WrkStk As New Collection()
        Do
            ' Each pass finds the next tag from the end of the previous one; BegIdx holds the
            ' position of the previous '>'.
            TagIdx = WrkDoc.IndexOf("<", EndIdx)
            If TagIdx > -1 Then
                EndIdx = WrkDoc.IndexOf(">", TagIdx)
                TagSin = WrkDoc.Substring(TagIdx, EndIdx - TagIdx + 1)
            Else
                EndLoo = True
            End If

            ' Pushes the text between the previous '>' and this '<' when there is any. For
            ' "<b>Hi</b>", the second pass has BegIdx 2, TagIdx 5 and EndIdx 8; since 2 + 4 < 8,
            ' it pushes Substring(3, 2) = "Hi" and then "</b>".
            If BegIdx + TagSin.Length < EndIdx Then
                TagLft = WrkDoc.Substring(BegIdx + 1, TagIdx - BegIdx - 1)
                WrkStk.Add(TagLft)
            End If

            WrkStk.Add(TagSin)
            BegIdx = EndIdx
        Loop Until EndLoo

        If WrkStk.Count > 0 Then
            Dim WrkTag As String = ""

            Dim StrIdx As Integer
            Dim StrBeg As Integer
            Dim StrLen As Integer
            Dim TagCol As New Collection()
            Dim BrkCol As New Collection()

            ' Second pass: the text runs are decoded and concatenated into WrkTxt, and the
            ' recognised tags record offsets into that text.
            For Each WrkObj As Object In WrkStk
                TagLft = CStr(WrkObj)
                ' A whole "<br>" element becomes a carriage return here, and since it no longer
                ' starts with "<" it is added to the text as a line break.
                TagLft = TagLft.Replace("<br>", ControlChars.Cr)

                If TagLft.StartsWith("<") AndAlso
                   TagLft.EndsWith(">") Then
                    ' Matching is on the whole upper-cased tag, so a tag that carries attributes,
                    ' such as <td align='right'>, falls through and is ignored.
                    Select Case TagLft.ToUpper
                        Case "<P>", "</P>"
                            ' Paragraph tags record a break at the current text length. The string
                            ' key prevents duplicate positions, and position 0 is skipped.
                            EndIdx = WrkTxt.Length
                            If EndIdx > 0 AndAlso
                               Not BrkCol.Contains(EndIdx.ToString) Then
                                BrkCol.Add(EndIdx, EndIdx.ToString)
                            End If
                        Case "<B>"
                            StrBeg = WrkTxt.Length
                        Case "</B>"
                            StrLen = WrkTxt.Length - StrBeg
                            ' Each range is stored as "Style,start,length", for example
                            ' "Bold,12,5" when the bold text starts at offset 12 and is 5
                            ' characters long.
                            TagCol.Add("Bold," & StrBeg.ToString & "," & StrLen.ToString)
                        Case "<I>"
                            StrBeg = WrkTxt.Length
                        Case "</I>"
                            StrLen = WrkTxt.Length - StrBeg
                            TagCol.Add("Italic," & StrBeg.ToString & "," & StrLen.ToString)
                    End Select
                Else
                    WrkTxt &= System.Net.WebUtility.HtmlDecode(TagLft)
                End If
            Next

            Using WrkBox As New System.Windows.Forms.RichTextBox()
            With WrkBox
                .SuspendLayout()
                ' Styles are applied after the text is set, so the stored offsets point at the
                ' same characters that WrkTxt held.
                .Text = WrkTxt
                For Each WrkTag In TagCol
                    Dim WrkShr() As String = WrkTag.Split(","c)
                    .SelectionStart = CInt(WrkShr(1))
                    .SelectionLength = CInt(WrkShr(2))
                    TagLft = WrkTxt.Substring(.SelectionStart, .SelectionLength)
                    Select Case WrkShr(0)
                        Case "Bold"
                            Using WrkFnt As New Font(.Font, FontStyle.Bold)
                                .SelectionFont = WrkFnt
                            End Using
                        Case "Italic"
                            Using WrkFnt As New Font(.Font, FontStyle.Italic)
                                .SelectionFont = WrkFnt
                            End Using
                    End Select
                Next
                ' Breaks are inserted from the highest position down, so the two characters added
                ' at each break do not shift the positions still to be processed.
                For StrIdx = BrkCol.Count To 1 Step -1
                    .SelectionStart = CInt(BrkCol(StrIdx))
                    .SelectionLength = 0
                    .SelectedText = ControlChars.CrLf & ControlChars.CrLf
                Next
                .ResumeLayout()
                ' The RTF is read before the box is disposed; when no elements were collected, the
                ' function returns an empty string.
                WrkRtf = .Rtf
            End With
            End Using
        End If
        Return WrkRtf
    End Function

    Public Sub SetReportPadding(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewInt As Integer)
        RegPutValue("MapWorks", "AppGenSet", "RepPad", NewInt)
        RepPad = NewInt
    End Sub

    Public Function ReportPadding(ByVal WrkWeb As WIN_Windows.WebBrowser) As Integer
        Return RepPad
    End Function

    Public Sub SetReportSize(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal NewInt As Integer)
        RegPutValue("MapWorks", "AppGenSet", "RepSiz", NewInt)
        RepSiz = NewInt
    End Sub

    Public Function ReportSize(ByVal WrkWeb As WIN_Windows.WebBrowser) As Integer
        Return RepSiz
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Saves the current page as UTF-8 to the given path, or just beeps when GenStrings.IsValid
    ''' rejects the document text.
    ''' </summary>
    Public Sub SaveAsFile(ByVal WrkWeb As WIN_Windows.WebBrowser, ByVal FilNam As String)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim OutStr As String = WrkWeb.DocumentText
            File.WriteAllText(FilNam, OutStr, Encoding.UTF8)
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the shared temp file as UTF-8 from the displayed text and opens it with the shell's
    ''' default handler for .htm files.
    ''' </summary>
    Public Sub SendToBrowser(ByVal WrkWeb As WIN_Windows.WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim OutStr As String = WrkWeb.DocumentText.Replace("�", "&#176;")
            File.WriteAllText(HtmFil, OutStr, Encoding.UTF8)
            Process.Start(HtmFil)
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Copies the whole rendered page to the clipboard with the document's own commands and then
    ''' clears the selection; SendToExcel and SendToWord paste from this clipboard content.
    ''' </summary>
    Public Sub SendToClipboard(ByVal WrkWeb As WIN_Windows.WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            WrkWeb.Document.ExecCommand("SelectAll", True, Nothing)
            WrkWeb.Document.ExecCommand("Copy", False, Nothing)
            WrkWeb.Document.ExecCommand("Unselect", False, Nothing)
        Else
            Beep()
        End If
    End Sub

    Public Sub SendToExcel(ByVal WrkWeb As WIN_Windows.WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            ' ExcelKillDead runs before the copy and before attaching to Excel.
            ExcelKillDead()
            SendToClipboard(WrkWeb)
            Dim ExlApp As Object = Nothing
            Try
                ' GetObject fails when no Excel instance is running, and the Catch then starts a
                ' visible one with a new workbook; the Finally block pastes in either case.
                ExlApp = GetObject(, "Excel.Application")        'Link to an instance of Excel that is already open
            Catch WrkExp As Exception
                ExlApp = CreateObject("Excel.Application")       'Create an instance of Excel
                With ExlApp.Application
                    .Visible = True
                End With
                ExlApp.Workbooks.Add
            Finally
                ' Pastes into the active sheet, autofits the pasted columns, and trims every
                ' selected cell value while screen updating is off and the calculation setting is
                ' changed; both settings are set back afterwards.
                If ExlApp IsNot Nothing Then
                    ExlApp.ActiveSheet.Paste
                    ExlApp.Selection.Columns.AutoFit
                    ExlApp.Calculation = -4135
                    ExlApp.ScreenUpdating = False
                    For Each CelObj As Object In ExlApp.Selection
                        If CelObj.Value IsNot Nothing Then
                            CelObj.Value = CelObj.Value.ToString.Trim
                        End If
                    Next
                    ExlApp.Calculation = -4105
                    ExlApp.ScreenUpdating = True
                End If
                If ExlApp IsNot Nothing Then
                    ' The COM reference is released and the collector is run twice around
                    ' WaitForPendingFinalizers, so the runtime wrappers for the Excel objects are
                    ' finalised before the routine returns.
                    Call System.Runtime.InteropServices.Marshal.ReleaseComObject(ExlApp)
                End If
                ExlApp = Nothing
                DoEvents()
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            End Try
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Places the page's plain text as one MText entity in the current space, with its top-left
    ''' corner at a point the user picks.
    ''' </summary>
    Public Sub SendToMtext(ByVal WrkWeb As WIN_Windows.WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            Dim OldFrm As Form = Nothing
            ' The hosting form is hidden and disabled while the user picks in the drawing, and it
            ' is shown again afterwards even when the pick is cancelled.
            If WrkWeb.Parent IsNot Nothing Then
                OldFrm = WrkWeb.FindForm
                OldFrm.Hide()
                OldFrm.Enabled = False
            End If

            Dim PtsOpt As New PromptPointOptions(ControlChars.CrLf & "DS> Pick Upper Left Corner:")
            Dim PtsRes As PromptPointResult = ActEdt.GetPoint(PtsOpt)
            If PtsRes.Status = PromptStatus.OK Then
                Dim BasPnt As IC_Geometry.Point3d = PtsRes.Value
                Dim ActDwg As Database = IC_ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
                Using WrkTrn As Transaction = ActDwg.TransactionManager.StartTransaction()
                    Dim WrkTab As BlockTable = DirectCast(ActDwg.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
                    ' The entity goes into CurrentSpaceId, so it lands in whichever model or paper
                    ' space is active.
                    Dim WrkRec As BlockTableRecord = DirectCast(WrkTrn.GetObject(ActDwg.CurrentSpaceId, OpenMode.ForWrite), BlockTableRecord)
                    Using NewTxt As New MText
                        NewTxt.SetDatabaseDefaults(ActDwg)
                        NewTxt.Location = BasPnt
                        NewTxt.Attachment = AttachmentPoint.TopLeft
                        ' A width of 0 lets the contents lay out without wrapping before the real
                        ' width is measured.
                        NewTxt.Width = 0
                        ' Line breaks in the body's inner text become the MText paragraph code \P.
                        NewTxt.Contents = TextString(WrkWeb).Replace(ControlChars.CrLf, "\P")
                        WrkRec.AppendEntity(NewTxt)
                        WrkTrn.AddNewlyCreatedDBObject(NewTxt, True)
                        ' The width is set after the entity is added, to 5% more than the measured
                        ' width; an actual width of 100 becomes 105.
                        NewTxt.Width = NewTxt.ActualWidth * 1.05
                    End Using
                    WrkTrn.Commit()
                End Using
            End If

            If WrkWeb.Parent IsNot Nothing Then
                OldFrm.Enabled = True
                OldFrm.Show()
            End If
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Works like SendToExcel: it copies the page, attaches to a running Word instance or starts a
    ''' visible one with a new document, then pastes at the collapsed selection.
    ''' </summary>
    Public Sub SendToWord(ByVal WrkWeb As WIN_Windows.WebBrowser)
        If GenStrings.IsValid(WrkWeb.DocumentText) Then
            SendToClipboard(WrkWeb)
            Dim WrdApp As Object = Nothing
            Try
                WrdApp = GetObject(, "Word.Application")          'Link to an instance of Word that is already open
            Catch WrkExp As Exception
                WrdApp = CreateObject("Word.Application")
                With WrdApp.Application
                    .Visible = True
                End With
                WrdApp.Documents.Add
            Finally
                If WrdApp IsNot Nothing Then
                    ' The selection is collapsed first, so the paste goes at a single point.
                    WrdApp.Selection.Collapse(Direction:=1)
                    WrdApp.Selection.Paste
                End If
                If WrdApp IsNot Nothing Then
                    Call System.Runtime.InteropServices.Marshal.ReleaseComObject(WrdApp)
                End If
                WrdApp = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            End Try
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Returns the rendered body text without markup; SendToMtext uses it.
    ''' </summary>
    Public Function TextString(ByVal WrkWeb As WIN_Windows.WebBrowser) As String
        Return WrkWeb.Document.Body.InnerText
    End Function

    ''' <summary>
    ''' Opens a standalone page that WebFooter closes. The head and title are written only when
    ''' TitTxt is not empty, and the font name and size go into the body's inline style. For
    ''' example, WebHeader("Lots") gives Arial at 10pt.
    ''' </summary>
    Public Function WebHeader(ByVal TitTxt As String, Optional ByVal FntNam As String = "Arial", Optional ByVal FntSiz As Integer = 10) As String
        Dim DocStr As String = "<html>"
        If TitTxt.Length > 0 Then
            DocStr &= "<head><title>" & TitTxt & "</title></head>"
        End If
        ' The centred div opened here is closed by WebFooter.
        DocStr &= "<body 'align='center' style='font-family: " & FntNam & "; font-size: " & FntSiz.ToString & "pt;'>"
        DocStr &= "<div align='center'>"
        Return DocStr
    End Function

    ''' <summary>
    ''' Closes the div, body and html elements that WebHeader opened, in reverse order.
    ''' </summary>
    Public Function WebFooter() As String
        Return "</div></body></html>"
    End Function

#End Region

End Module
