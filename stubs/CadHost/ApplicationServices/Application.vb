' Stand-in for the CAD host (not the real host API): the application, its documents and system variables.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

Namespace IntelliCAD.ApplicationServices

    Partial Public Class CommandEventArgs
        Inherits EventArgs
        Public ReadOnly Property GlobalCommandName As String
        Public Sub New(name As String)
            GlobalCommandName = name
        End Sub
    End Class

    Public Delegate Sub CommandEventHandler(sender As Object, e As CommandEventArgs)

    Partial Public Class DocumentCollectionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Document As Document
        Public Sub New(doc As Document)
            Document = doc
        End Sub
    End Class

    Public Delegate Sub DocumentCollectionEventHandler(sender As Object, e As DocumentCollectionEventArgs)

    Partial Public Class SystemVariableChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Name As String
        Public ReadOnly Property Changed As Boolean
        Public Sub New(name As String, changed As Boolean)
            Me.Name = name : Me.Changed = changed
        End Sub
    End Class

    Public Delegate Sub SystemVariableChangedEventHandler(sender As Object, e As SystemVariableChangedEventArgs)

    ''' <summary>A lock on a document, released by Dispose.</summary>
    Partial Public Class DocumentLock
        Implements IDisposable

        Private Doc As Document

        Friend Sub New(doc As Document)
            Me.Doc = doc
            ' This lock only adds to a count, and nothing ever reads it to block or refuse work;
            ' in the host, a document lock gives the caller exclusive access to the drawing until
            ' it is disposed.
            doc.LockCount += 1
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Doc Is Nothing Then Return
            Doc.LockCount -= 1
            Doc = Nothing
        End Sub
    End Class

    ''' <summary>An open drawing: its database, its command line and its events.</summary>
    Partial Public Class Document
        Public ReadOnly Property Database As Database
        Public ReadOnly Property Editor As Editor
        Public Property Name As String = "Drawing1.dwg"

        Friend LockCount As Integer

        Public Event CommandWillStart As CommandEventHandler
        Public Event CommandEnded As CommandEventHandler
        Public Event ImpliedSelectionChanged As EventHandler

        Friend Sub New(db As Database, name As String)
            Database = db
            Me.Name = name
            Editor = New Editor(Me)
        End Sub

        Public ReadOnly Property TransactionManager As TransactionManager
            Get
                Return Database.TransactionManager
            End Get
        End Property

        Public Function LockDocument() As DocumentLock
            Return New DocumentLock(Me)
        End Function

        ''' <summary>
        ''' Queues the text to run at the command line once the running command has ended, as if
        ''' typed: spaces, returns and line feeds end each answer, except inside a LISP expression.
        ''' </summary>
        Public Sub SendStringToExecute(command As String, activate As Boolean, wrapUpInactiveDoc As Boolean, echoCommand As Boolean)
            ' Only the command text is used: activate, wrapUpInactiveDoc and echoCommand are
            ' ignored in this stub, whereas the host uses them to decide whether the document is
            ' activated and whether the command is echoed.
            For Each Tok As String In CadHost.HostIO.SplitTyped(command)
                CadHost.HostIO.Pending.Enqueue(Tok)
            Next
        End Sub

        ''' <summary>Saves the drawing under the name and closes it.</summary>
        Public Sub CloseAndSave(fileName As String)
            Core.Application.DocumentManager.SaveDocument(Me, fileName)
            Core.Application.DocumentManager.CloseDocument(Me)
        End Sub

        ''' <summary>Closes the drawing without saving.</summary>
        Public Sub CloseAndDiscard()
            Core.Application.DocumentManager.CloseDocument(Me)
        End Sub

        ''' <summary>Raised by the host around each command it runs.</summary>
        Public Sub OnCommandWillStart(name As String)
            Core.Application.CommandNames.Add(name)
            RaiseEvent CommandWillStart(Me, New CommandEventArgs(name))
        End Sub

        Public Sub OnCommandEnded(name As String)
            RaiseEvent CommandEnded(Me, New CommandEventArgs(name))
            Dim Idx As Integer = Core.Application.CommandNames.LastIndexOf(name)
            If Idx >= 0 Then Core.Application.CommandNames.RemoveAt(Idx)
        End Sub

        Friend Sub OnImpliedSelectionChanged()
            RaiseEvent ImpliedSelectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>The open documents: one drawing unless closed.</summary>
    Partial Public Class DocumentCollection
        Implements IEnumerable

        Private ReadOnly Docs As New List(Of Document)
        Private ActDoc As Document
        Private DocNum As Integer = 1

        Public Event DocumentCreated As DocumentCollectionEventHandler
        Public Event DocumentBecameCurrent As DocumentCollectionEventHandler
        Public Event DocumentToBeDestroyed As DocumentCollectionEventHandler

        Friend Sub New()
            ActDoc = New Document(New Database(True, False), "Drawing1.dwg")
            Docs.Add(ActDoc)
        End Sub

        ''' <summary>Closes the active drawing and opens a new empty one (the host's NEW).</summary>
        Friend Sub NewDrawing()
            If ActDoc IsNot Nothing Then CloseDocument(ActDoc)
            DocNum += 1
            Dim Doc As New Document(New Database(True, False), "Drawing" & DocNum.ToString() & ".dwg")
            ' All variables go back to their defaults here, including those the host keeps across
            ' drawings, such as APERTURE. In the host, only a drawing's own settings start fresh
            ' with a new drawing.
            Core.Application.ResetVariables()
            Docs.Add(Doc)
            ' The new drawing is current while its DocumentCreated handlers run (they read its variables).
            ActDoc = Doc
            Notify(DocumentCreatedEvent, Doc)
            Notify(DocumentBecameCurrentEvent, Doc)
        End Sub

        ''' <summary>
        ''' Calls each handler of a document event. A handler that fails is reported on the command
        ''' line, as the host reports an add-in's error, and the others still run.
        ''' </summary>
        Private Sub Notify(handlers As DocumentCollectionEventHandler, doc As Document)
            If handlers Is Nothing Then Return
            For Each Hnd As DocumentCollectionEventHandler In handlers.GetInvocationList()
                Try
                    Hnd(Me, New DocumentCollectionEventArgs(doc))
                Catch Ex As System.Exception
                    CadHost.HostIO.Write(vbLf & "Error in a document event handler (" & Hnd.Method.DeclaringType.Name & "." & Hnd.Method.Name & "): " & Ex.Message & vbLf)
                End Try
            Next
        End Sub

        ''' <summary>Takes the document away; the active one becomes the last left, or none.</summary>
        Friend Sub CloseDocument(doc As Document)
            If Not Docs.Contains(doc) Then Return
            Notify(DocumentToBeDestroyedEvent, doc)
            Docs.Remove(doc)
            If ActDoc Is doc Then
                ActDoc = Nothing
                If Docs.Count > 0 Then MdiActiveDocument = Docs(Docs.Count - 1)
            End If
        End Sub

        ''' <summary>Writes the drawing to the file and takes the file's name.</summary>
        Friend Sub SaveDocument(doc As Document, fileName As String)
            doc.Database.SaveAs(fileName, DwgVersion.Current)
            doc.Name = IO.Path.GetFileName(fileName)
        End Sub

        Public Property MdiActiveDocument As Document
            Get
                Return ActDoc
            End Get
            Set(value As Document)
                If value Is ActDoc Then Return
                ActDoc = value
                If value IsNot Nothing Then
                    Notify(DocumentBecameCurrentEvent, value)
                End If
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Docs.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Docs.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The host application, as the files that import IntelliCAD.ApplicationServices see it: the
    ''' documents and system variables of Core.Application, dialogs, partial menus and help.
    ''' </summary>
    Partial Public NotInheritable Class Application
        Private Shared ReadOnly Menus As New List(Of String)

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                Return Core.Application.DocumentManager
            End Get
        End Property

        Public Shared Function GetSystemVariable(name As String) As Object
            Return Core.Application.GetSystemVariable(name)
        End Function

        Public Shared Sub SetSystemVariable(name As String, value As Object)
            Core.Application.SetSystemVariable(name, value)
        End Sub

        ''' <summary>Shows the form as a modal window and returns how it was closed.</summary>
        Public Shared Function ShowModalDialog(formToShow As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
            ' The form is shown with no owner window, unlike the host, which parents a modal
            ' dialog to its main window.
            Return formToShow.ShowDialog()
        End Function

        ''' <summary>Shows the form as a window that stays open while the host goes on.</summary>
        Public Shared Sub ShowModelessDialog(formToShow As System.Windows.Forms.Form)
            ' The form is shown with no owner window, unlike the host, which parents a modeless
            ' dialog to its main window.
            formToShow.Show()
        End Sub

        ''' <summary>
        ''' Loads a partial menu file: its group is the file's name without extension. The load is
        ''' reported on the command line; a missing file is reported and not loaded.
        ''' </summary>
        Public Shared Function LoadPartialMenu(fileName As String) As Boolean
            If Not IO.File.Exists(fileName) Then
                CadHost.HostIO.Write(vbLf & "Unable to load menu file " & fileName & "." & vbLf)
                Return False
            End If
            Dim Grp As String = IO.Path.GetFileNameWithoutExtension(fileName)
            If Not IsPartialMenuLoaded(Grp) Then Menus.Add(Grp)
            CadHost.HostIO.Write(vbLf & "Menu group " & Grp & " loaded from " & fileName & "." & vbLf)
            Return True
        End Function

        Public Shared Function UnloadPartialMenu(menuGroupName As String) As Boolean
            Return Menus.RemoveAll(Function(M) String.Equals(M, menuGroupName, StringComparison.OrdinalIgnoreCase)) > 0
        End Function

        Public Shared Function IsPartialMenuLoaded(menuGroupName As String) As Boolean
            Return Menus.Any(Function(M) String.Equals(M, menuGroupName, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Shows a help topic: the host names it on the command line.</summary>
        Public Shared Sub InvokeHelp(helpFile As String, helpTopic As String)
            ' Only a line is written on the command line, and no help window opens; the host opens
            ' the help file at the topic.
            If Not IO.File.Exists(helpFile) Then
                CadHost.HostIO.Write(vbLf & "Help file " & helpFile & " not found." & vbLf)
                Return
            End If
            CadHost.HostIO.Write(vbLf & "Help: " & helpTopic & " (" & helpFile & ")" & vbLf)
        End Sub
    End Class

End Namespace

Namespace IntelliCAD.ApplicationServices.Core

    ''' <summary>The host application: documents and system variables.</summary>
    Partial Public NotInheritable Class Application
        Private Sub New()
        End Sub

        Private Shared Docs As DocumentCollection
        Private Shared ReadOnly SysVars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>The commands running, outermost first (CMDNAMES).</summary>
        Friend Shared ReadOnly CommandNames As New List(Of String)

        Public Shared Event SystemVariableChanged As SystemVariableChangedEventHandler

        Shared Sub New()
            ResetVariables()
        End Sub

        ''' <summary>Puts every system variable at its default: a new drawing starts from them.</summary>
        Friend Shared Sub ResetVariables()
            ' SCREENSIZE stays at 1280 by 720 in this stub, unlike the host, where it follows the
            ' pixel size of the current viewport.
            Dim Defs As Object(,) = {
                {"ACADPREFIX", ""}, {"ANGBASE", 0.0}, {"BKGCOLOR", Teigha.Colors.Color.FromRgb(0, 0, 0)}, {"ANGDIR", CShort(0)}, {"APERTURE", CShort(10)},
                {"AUNITS", CShort(0)}, {"AUPREC", CShort(0)}, {"AUTOSNAP", CShort(63)}, {"CECOLOR", "BYLAYER"},
                {"CGEOCS", ""}, {"CMDECHO", CShort(1)}, {"CMLSCALE", 1.0}, {"CVPORT", CShort(2)},
                {"DELOBJ", CShort(1)}, {"DIMBLK", ""}, {"DIMBLK1", ""}, {"DIMBLK2", ""}, {"DIMLDRBLK", ""},
                {"DIMSCALE", 1.0}, {"DRAWORDERCTL", CShort(3)}, {"ELEVATION", 0.0}, {"FIELDDISPLAY", CShort(1)},
                {"FILLETRAD", 0.0}, {"GEOMARKERVISIBILITY", CShort(1)}, {"ICADVER", "11.1"}, {"INSUNITS", CShort(1)},
                {"LASTPOINT", Point3d.Origin}, {"LTSCALE", 1.0}, {"LUNITS", CShort(2)}, {"LUPREC", CShort(4)},
                {"MLEADERSCALE", 1.0}, {"MODEMACRO", ""}, {"MSLTSCALE", CShort(1)}, {"NOMUTT", CShort(0)},
                {"ORTHOMODE", CShort(0)}, {"OSMODE", CShort(4133)}, {"OSNAPZ", CShort(0)}, {"PICKSTYLE", CShort(1)},
                {"REFEDITNAME", ""}, {"SCREENSIZE", New Point2d(1280, 720)}, {"SNAPANG", 0.0}, {"SNAPMODE", CShort(0)},
                {"SNAPUNIT", New Point2d(0.5, 0.5)}, {"SORTENTS", CShort(127)}, {"SRCHPATH", ""}, {"VIEWTWIST", 0.0},
                {"WIPEOUTFRAME", CShort(1)},
                {"USERI1", CShort(0)}, {"USERI2", CShort(0)}, {"USERI3", CShort(0)}, {"USERI4", CShort(0)}, {"USERI5", CShort(0)},
                {"USERR1", 0.0}, {"USERR2", 0.0}, {"USERR3", 0.0}, {"USERR4", 0.0}, {"USERR5", 0.0},
                {"USERS1", ""}, {"USERS2", ""}, {"USERS3", ""}, {"USERS4", ""}, {"USERS5", ""}}
            For I As Integer = 0 To Defs.GetLength(0) - 1
                SysVars(CStr(Defs(I, 0))) = Defs(I, 1)
            Next
        End Sub

        Public Shared ReadOnly Property DocumentManager As DocumentCollection
            Get
                If Docs Is Nothing Then Docs = New DocumentCollection()
                Return Docs
            End Get
        End Property

        Private Shared ReadOnly Property ActDoc As Document
            Get
                Return DocumentManager.MdiActiveDocument
            End Get
        End Property

        ''' <summary>A folder of the host's own, made on first use.</summary>
        Private Shared Function HostFolder(subFolder As String) As String
            Dim Pth As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CadHost", subFolder)
            IO.Directory.CreateDirectory(Pth)
            Return Pth
        End Function

        ''' <summary>
        ''' The value of a system variable. Drawing-wide ones read the active document (DWGNAME,
        ''' DWGPREFIX, CLAYER, the view) or the Database header property of the same name (TEXTSIZE
        ''' = Database.Textsize ...); the others come from the host's table.
        ''' </summary>
        Public Shared Function GetSystemVariable(name As String) As Object
            Dim Doc As Document = ActDoc
            Dim Db As Database = Doc?.Database
            Select Case name.ToUpperInvariant()
                Case "CMDNAMES" : Return String.Join("'", CommandNames)
                Case "CMDACTIVE" : Return CShort(If(CommandNames.Count > 0, 1, 0))
                Case "DWGNAME" : Return If(Doc Is Nothing, "", Doc.Name)
                Case "DWGPREFIX"
                    Dim Fil As String = If(Db Is Nothing, "", Db.Filename)
                    Dim Dir As String = If(String.IsNullOrEmpty(Fil), Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), IO.Path.GetDirectoryName(IO.Path.GetFullPath(Fil)))
                    If Dir = "" Then Dir = IO.Directory.GetCurrentDirectory()
                    Return Dir.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
                Case "DWGTITLED" : Return CShort(If(Db Is Nothing OrElse String.IsNullOrEmpty(Db.Filename), 0, 1))
                Case "ROAMABLEROOTPREFIX" : Return HostFolder("Roaming")
                Case "LOCALROOTPREFIX" : Return HostFolder("Local")
                Case "MYDOCUMENTSPREFIX" : Return Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                Case "LOGINNAME" : Return Environment.UserName
                Case "CLAYER"
                    If Db Is Nothing Then Return "0"
                    Return DirectCast(Db.Clayer.GetObject(OpenMode.ForRead), LayerTableRecord).Name
                Case "VIEWCTR" : Return Doc.Editor.ViewCenter
                Case "VIEWSIZE" : Return Doc.Editor.ViewHeight
            End Select
            Dim HdrVal As Object = Nothing
            If Db IsNot Nothing AndAlso HeaderValue(Db, name, HdrVal) Then Return HdrVal
            Dim Val As Object = Nothing
            If SysVars.TryGetValue(name, Val) Then Return Val
            Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Unknown system variable " & name)
        End Function

        ''' <summary>Sets a system variable (converted to its type) and raises SystemVariableChanged.</summary>
        Public Shared Sub SetSystemVariable(name As String, value As Object)
            Dim Doc As Document = ActDoc
            Dim Db As Database = Doc?.Database
            Select Case name.ToUpperInvariant()
                Case "CMDNAMES", "CMDACTIVE", "DWGNAME", "DWGPREFIX", "DWGTITLED", "ROAMABLEROOTPREFIX", "LOCALROOTPREFIX", "MYDOCUMENTSPREFIX", "LOGINNAME", "ICADVER", "SCREENSIZE", "VIEWSIZE"
                    Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "System variable " & name & " is read-only")
                Case "CLAYER"
                    Dim Lt As LayerTable = DirectCast(Db.LayerTableId.GetObject(OpenMode.ForRead), LayerTable)
                    If Not Lt.Has(CStr(value)) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "No layer " & CStr(value))
                    Db.Clayer = Lt(CStr(value))
                Case "VIEWCTR"
                    Doc.Editor.ViewCenter = CType(value, Point3d)
                Case Else
                    If Db Is Nothing OrElse Not SetHeaderValue(Db, name, value) Then
                        Dim Old As Object = Nothing
                        If Not SysVars.TryGetValue(name, Old) Then Throw New Teigha.Runtime.Exception(Teigha.Runtime.ErrorStatus.InvalidInput, "Unknown system variable " & name)
                        SysVars(name) = ConvertTo(value, Old.GetType())
                    End If
            End Select
            ' Because of this, the event is raised after every successful set, even when the new
            ' value equals the old one.
            RaiseEvent SystemVariableChanged(Nothing, New SystemVariableChangedEventArgs(name.ToUpperInvariant(), True))
        End Sub

        ''' <summary>The Database header property named like the variable, as the variable's type.</summary>
        Private Shared Function HeaderValue(db As Database, name As String, ByRef value As Object) As Boolean
            Dim Prp As Reflection.PropertyInfo = HeaderProperty(name)
            If Prp Is Nothing OrElse Not Prp.CanRead Then Return False
            Dim Val As Object = Prp.GetValue(db, Nothing)
            Dim Def As Object = Nothing
            If SysVars.TryGetValue(name, Def) Then
                value = ConvertTo(Val, Def.GetType())
            ElseIf TypeOf Val Is Boolean OrElse (Val IsNot Nothing AndAlso Val.GetType().IsEnum) Then
                value = ConvertTo(Val, GetType(Short))
            Else
                value = Val
            End If
            Return True
        End Function

        Private Shared Function SetHeaderValue(db As Database, name As String, value As Object) As Boolean
            Dim Prp As Reflection.PropertyInfo = HeaderProperty(name)
            If Prp Is Nothing OrElse Not Prp.CanWrite Then Return False
            Prp.SetValue(db, ConvertTo(value, Prp.PropertyType), Nothing)
            Return True
        End Function

        Private Shared Function HeaderProperty(name As String) As Reflection.PropertyInfo
            Dim Prp As Reflection.PropertyInfo = GetType(Database).GetProperty(name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
            If Prp Is Nothing OrElse Prp.GetIndexParameters().Length > 0 Then Return Nothing
            Dim T As Type = Prp.PropertyType
            If T.IsPrimitive OrElse T.IsEnum OrElse T Is GetType(String) OrElse T Is GetType(Point3d) OrElse T Is GetType(Point2d) OrElse T Is GetType(Double) Then Return Prp
            Return Nothing
        End Function

        Private Shared Function ConvertTo(value As Object, target As Type) As Object
            If value Is Nothing Then Return Nothing
            If target.IsInstanceOfType(value) Then Return value
            If target.IsEnum Then Return [Enum].ToObject(target, Convert.ToInt64(value, Globalization.CultureInfo.InvariantCulture))
            If TypeOf value Is Boolean AndAlso target IsNot GetType(Boolean) Then value = If(CBool(value), 1, 0)
            If value.GetType().IsEnum Then value = Convert.ToInt64(value, Globalization.CultureInfo.InvariantCulture)
            If TypeOf value Is IConvertible AndAlso GetType(IConvertible).IsAssignableFrom(target) Then Return Convert.ChangeType(value, target, Globalization.CultureInfo.InvariantCulture)
            Return CTypeDynamic(value, target)
        End Function

        ''' <summary>Lets the open windows (forms, palettes) repaint; with none open there is nothing to do.</summary>
        Public Shared Sub UpdateScreen()
            ' Only Windows Forms messages are pumped, and only while a form is open; the host also
            ' redraws its drawing windows.
            If System.Windows.Forms.Application.OpenForms.Count > 0 Then System.Windows.Forms.Application.DoEvents()
        End Sub

        ''' <summary>The host's version (ICADVER).</summary>
        Friend Shared ReadOnly Property Version As Version
            Get
                Return New Version(CStr(SysVars("ICADVER")))
            End Get
        End Property
    End Class

End Namespace
