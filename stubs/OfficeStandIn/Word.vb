' Stand-in for Microsoft Word (not the real program): the Word.Application object that
' CreateObject("Word.Application") makes, with its documents and the selection. A document holds
' plain text (paragraphs end with a carriage return, as Word's do); a paste inserts the clipboard's
' text; a document saves as text.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Word

    ''' <summary>
    ''' Word's Application object. Each instance made stays in Running until Quit, as a started
    ''' Word stays in the running object table (Mono's Marshal.GetActiveObject does not look there).
    ''' </summary>
    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application

        Private Shared ReadOnly RunLst As New List(Of Application)

        Public ReadOnly Property Documents As Documents
        Public Property Visible As Boolean = False

        Public Sub New()
            Documents = New Documents(Me)
            SyncLock RunLst
                RunLst.Add(Me)
            End SyncLock
        End Sub

        ''' <summary>The instances made and not yet quit, oldest first.</summary>
        Public Shared ReadOnly Property Running As Application()
            Get
                SyncLock RunLst
                    Return RunLst.ToArray
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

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

        Public Sub Quit(Optional SaveChanges As Object = Nothing)
            SyncLock RunLst
                RunLst.Remove(Me)
            End SyncLock
        End Sub

        Friend Shared Function NoDocument() As COMException
            Return WordError(4248, "This command is not available because no document is open.")
        End Function

        ''' <summary>Word's run-time error ErrNum, as its HRESULT 0x800Annnn.</summary>
        Friend Shared Function WordError(ErrNum As Integer, MsgStr As String) As COMException
            Return New COMException(MsgStr, &H800A0000 Or ErrNum)
        End Function

    End Class

    Public Class Documents
        Implements IEnumerable

        Private ReadOnly AppObj As Application
        Private ReadOnly DocLst As New List(Of Document)
        Private DocNum As Integer = 0
        Friend Active As Document

        Friend Sub New(OwnApp As Application)
            AppObj = OwnApp
        End Sub

        ''' <summary>A new empty document "DocumentN", which becomes the active document.</summary>
        Public Function Add(Optional Template As Object = Nothing, Optional NewTemplate As Object = Nothing, Optional DocumentType As Object = Nothing, Optional Visible As Object = Nothing) As Document
            DocNum += 1
            Dim NewDoc As New Document(AppObj, "Document" & DocNum)
            DocLst.Add(NewDoc)
            Active = NewDoc
            Return NewDoc
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return DocLst.Count
            End Get
        End Property

        ''' <summary>By 1-based position or by name.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Document
            Get
                If TypeOf Index Is String Then
                    Dim Fnd = DocLst.Find(Function(D) String.Equals(D.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If Fnd Is Nothing Then Throw Application.WordError(5941, "The requested member of the collection does not exist.")
                    Return Fnd
                End If
                Dim Idx As Integer = CInt(Index)
                If Idx < 1 OrElse Idx > DocLst.Count Then Throw Application.WordError(5941, "The requested member of the collection does not exist.")
                Return DocLst(Idx - 1)
            End Get
        End Property

        Friend Sub Remove(OldDoc As Document)
            DocLst.Remove(OldDoc)
            If Active Is OldDoc Then Active = If(DocLst.Count > 0, DocLst(DocLst.Count - 1), Nothing)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return DocLst.ToArray.GetEnumerator
        End Function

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
