' Stand-in for Microsoft Word (not the real program): the Word.Application object that
' CreateObject("Word.Application") makes, with its documents and the selection. A document holds
' plain text (paragraphs end with a carriage return, as Word's do); a paste inserts the clipboard's
' text; a document saves as text.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Word

    ''' <summary>Word's Application object.</summary>
    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Inherits OfficeApp(Of Application)

        Public ReadOnly Property Documents As Documents
        Public Property Visible As Boolean = False

        Public Sub New()
            Documents = New Documents(Me)
        End Sub

        ''' <summary>Fails as Word's does when no document is open.</summary>
        Public ReadOnly Property ActiveDocument As Document
            Get
                If Documents.Active Is Nothing Then Throw NoDocument()
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveDocument.Selection
            End Get
        End Property

        Friend Shared Function NoDocument() As COMException
            Return WordError(4248, "This command is not available because no document is open.")
        End Function

        ''' <summary>Word's run-time error ErrNum, as its HRESULT 0x800Annnn.</summary>
        Friend Shared Function WordError(ErrNum As Integer, MsgStr As String) As COMException
            Return New COMException(MsgStr, &H800A0000 Or ErrNum)
        End Function

    End Class

    Public Class Documents
        Inherits OfficeItems(Of Document)

        Private ReadOnly AppObj As Application
        Private DocNum As Integer = 0
        Friend Active As Document

        Friend Sub New(OwnApp As Application)
            MyBase.New(Function(D) D.Name, Function() Application.WordError(5941, "The requested member of the collection does not exist."))
            AppObj = OwnApp
        End Sub

        ''' <summary>A new empty document "DocumentN", which becomes the active document.</summary>
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            DocNum += 1
            Dim NewDoc As New Document(AppObj, "Document" & DocNum)
            ItmLst.Add(NewDoc)
            Active = NewDoc
            Return NewDoc
        End Function

        Friend Sub Remove(OldDoc As Document)
            ItmLst.Remove(OldDoc)
            If Active Is OldDoc Then Active = If(ItmLst.Count > 0, ItmLst(ItmLst.Count - 1), Nothing)
        End Sub

    End Class

    Public Class Document

        Private ReadOnly AppObj As Application
        ''' <summary>The text; it always ends with the final paragraph mark (vbCr).</summary>
        Friend ReadOnly DocTxt As New StringBuilder(vbCr)

        Public Property Name As String
        Public Property FullName As String
        Public ReadOnly Property Selection As Selection

        Friend Sub New(OwnApp As Application, DocNam As String)
            AppObj = OwnApp
            Name = DocNam
            FullName = DocNam
            Selection = New Selection(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return AppObj
            End Get
        End Property

        ''' <summary>The whole text, paragraphs ending with vbCr.</summary>
        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me)
            End Get
        End Property

        Public Sub Activate()
            AppObj.Documents.Active = Me
        End Sub

        ''' <summary>
        ''' Saves the text, one paragraph a line: wdFormatText (2, UTF-8) or wdFormatUnicodeText (7,
        ''' UTF-16); without a format, a .txt name means wdFormatText. The document then takes the
        ''' file's name, as Word's does.
        ''' </summary>
        Public Sub SaveAs(Optional FileName As Object = Nothing, Optional FileFormat As Object = Nothing)
            If FileName Is Nothing OrElse CStr(FileName).Length = 0 Then Throw Application.WordError(5152, "SaveAs needs a file name.")
            Dim FulNam As String = Path.GetFullPath(CStr(FileName))
            Dim FilFmt As Integer
            If FileFormat IsNot Nothing Then
                FilFmt = CInt(FileFormat)
            ElseIf Path.GetExtension(FulNam).ToLowerInvariant = ".txt" Then
                FilFmt = 2
            Else
                Throw Application.WordError(5152, "This stand-in saves text (wdFormatText, wdFormatUnicodeText) only.")
            End If
            Dim FilEnc As Encoding
            Select Case FilFmt
                Case 2 : FilEnc = New UTF8Encoding(False)
                Case 7 : FilEnc = New UnicodeEncoding(False, True)
                Case Else : Throw Application.WordError(5152, "This stand-in saves text (wdFormatText, wdFormatUnicodeText) only.")
            End Select
            File.WriteAllText(FulNam, DocTxt.ToString.Replace(vbCr, vbCrLf), FilEnc)
            Name = Path.GetFileName(FulNam)
            FullName = FulNam
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing)
            AppObj.Documents.Remove(Me)
        End Sub

    End Class

    ''' <summary>The whole text of a document (its Content).</summary>
    Public Class Range

        Private ReadOnly DocObj As Document

        Friend Sub New(OwnDoc As Document)
            DocObj = OwnDoc
        End Sub

        Public ReadOnly Property Start As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property [End] As Integer
            Get
                Return DocObj.DocTxt.Length
            End Get
        End Property

        ''' <summary>
        ''' Setting replaces the document's text: line breaks become paragraph marks, and the final
        ''' paragraph mark follows, as in Word.
        ''' </summary>
        Public Property Text As String
            Get
                Return DocObj.DocTxt.ToString
            End Get
            Set(value As String)
                DocObj.DocTxt.Clear()
                DocObj.DocTxt.Append(If(value, "").Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)).Append(vbCr)
                DocObj.Selection.Reset()
            End Set
        End Property

        ''' <summary>
        ''' Makes the paragraphs a table, cells split at tabs (Separator 1, wdSeparateByTabs) or commas
        ''' (2, wdSeparateByCommas). Only the text is held, so the table stays as Word's text save
        ''' writes it: one row a line, cells separated by tabs.
        ''' </summary>
        Public Sub ConvertToTable(Optional Separator As Object = 1)
            Select Case CInt(Separator)
                Case 1
                Case 2 : DocObj.DocTxt.Replace(",", vbTab)
                Case Else : Throw Application.WordError(5152, "This stand-in splits table cells at tabs or commas only.")
            End Select
        End Sub

    End Class

    ''' <summary>The selection of a document: the characters from Start to End (equal for an insertion point).</summary>
    Public Class Selection

        Private ReadOnly DocObj As Document
        Private SelBeg As Integer = 0
        Private SelEnd As Integer = 0

        ''' <summary>wdCollapseStart and wdCollapseEnd.</summary>
        Public Const WdColBeg As Integer = 1
        Public Const WdColEnd As Integer = 0

        Friend Sub New(OwnDoc As Document)
            DocObj = OwnDoc
        End Sub

        Public ReadOnly Property Start As Integer
            Get
                Return SelBeg
            End Get
        End Property

        Public ReadOnly Property [End] As Integer
            Get
                Return SelEnd
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return DocObj.DocTxt.ToString(SelBeg, SelEnd - SelBeg)
            End Get
        End Property

        Friend Sub Reset()
            SelBeg = 0
            SelEnd = 0
        End Sub

        ''' <summary>Makes the selection an insertion point at its start (Direction 1) or its end (0).</summary>
        Public Sub Collapse(Optional Direction As Object = WdColBeg)
            If CInt(Direction) = WdColEnd Then SelBeg = SelEnd Else SelEnd = SelBeg
        End Sub

        ''' <summary>
        ''' Replaces the selection with the clipboard's text (line breaks become paragraph marks) and
        ''' leaves the insertion point after it. Fails as Word's does when the clipboard holds no text.
        ''' </summary>
        Public Sub Paste()
            Dim ClpTxt As String = ""
            If System.Windows.Forms.Clipboard.ContainsText Then ClpTxt = System.Windows.Forms.Clipboard.GetText
            If ClpTxt.Length = 0 Then Throw Application.WordError(4605, "This method or property is not available because the Clipboard is empty or not valid.")
            ClpTxt = ClpTxt.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)
            ' The final paragraph mark stays last: a selection reaching it keeps it.
            Dim RepEnd As Integer = Math.Min(SelEnd, DocObj.DocTxt.Length - 1)
            DocObj.DocTxt.Remove(SelBeg, Math.Max(0, RepEnd - SelBeg))
            DocObj.DocTxt.Insert(SelBeg, ClpTxt)
            SelBeg += ClpTxt.Length
            SelEnd = SelBeg
        End Sub

    End Class

End Namespace
