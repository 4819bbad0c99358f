Imports System.Windows.Forms

''' <summary>
''' What the tests share: a new drawing, answers queued for the editor's prompts, the command line's
''' output, and modal windows driven while they are open (jobs show their forms with ShowDialog).
''' </summary>
Public Module HostTest

    ''' <summary>
    ''' Closes the drawing and opens a new empty one, with no answers or commands left queued and the add-in's
    ''' settings (kept in the registry) back at their defaults.
    ''' </summary>
    Public Sub NewDrawing()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\MapWorks", False)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\TaltaZa", False)
        CadHost.HostIO.Input.Clear() : CadHost.HostIO.Pending.Clear()
        ' The add-in keeps the active surface by name, across drawings: each test's drawing starts without one.
        Surfaces.Deactivate()
        ' The markers drawn on screen go with the drawing, as the add-in's DocDestroyed handler clears them.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        CadHost.HostCommands.NewDrawing()
        ' The host's main window, open for the whole run as CadHost.exe opens it for its session.
        CadHost.MainWindow.Open()
    End Sub

    ''' <summary>Queues the answers the next prompts take, in order.</summary>
    Public Sub Answer(ParamArray lines As String())
        For Each Lin As String In lines : CadHost.HostIO.Input.Enqueue(Lin) : Next
    End Sub

    ''' <summary>Runs the action and returns what it wrote to the command line.</summary>
    Public Function Echoed(act As Action) As String
        Dim OutTxt As New IO.StringWriter()
        Dim OldOut As IO.TextWriter = Console.Out
        Console.SetOut(OutTxt)
        Try
            act()
        Finally
            Console.SetOut(OldOut)
        End Try
        Return OutTxt.ToString()
    End Function

    ''' <summary>
    ''' Runs the action, which opens modal windows. The first window of type T that opens is handed to
    ''' drive, closed afterwards if drive left it open, and disposed. Each message box shown meanwhile is answered
    ''' with its first button (OK or Yes) and each InputBox with an empty text; their captions and texts
    ''' are returned, in order. Any other window still open after ten seconds is closed and reported as
    ''' "unexpected".
    ''' </summary>
    Public Function WhileShown(Of T As Form)(act As Action, drive As Action(Of T)) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim Driven As Boolean = False, Busy As Boolean = False
        Dim DrvFrm As Form = Nothing
        Dim Started As DateTime = DateTime.Now
        Dim Tmr As New Timer With {.Interval = 50}
        AddHandler Tmr.Tick,
            Sub()
                Dim Opn As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Visible AndAlso Not Before.Contains(F)).ToList()
                For Each Frm As Form In Opn
                    If Frm.GetType().Name = "MessageBoxForm" Then
                        Shown.Add(Frm.Text & ": " & MessageText(Frm))
                        Dim Btn As Button = FirstButton(Frm)
                        If Btn IsNot Nothing Then Btn.PerformClick() Else Frm.Close()
                        Return
                    End If
                    If Frm.GetType() Is GetType(Form) Then
                        ' An InputBox: closed, which answers it with an empty text.
                        Shown.Add("input: " & Frm.Text)
                        Frm.Close()
                        Return
                    End If
                Next
                For Each Frm As Form In Opn
                    If Not Driven AndAlso Not Busy AndAlso TypeOf Frm Is T AndAlso Opn.Count = 1 Then
                        Driven = True : Busy = True : DrvFrm = Frm
                        Try
                            drive(DirectCast(Frm, T))
                        Finally
                            Busy = False
                        End Try
                        If Frm.Visible Then Frm.Close()
                        Return
                    End If
                    If Not Busy AndAlso (DateTime.Now - Started).TotalSeconds > 10 AndAlso Not (TypeOf Frm Is T AndAlso Not Driven) Then
                        Shown.Add("unexpected: " & Frm.GetType().Name & " " & Frm.Text)
                        Frm.Close()
                        Return
                    End If
                Next
            End Sub
        Tmr.Start()
        Try
            act()
        Finally
            Tmr.Stop() : Tmr.Dispose()
            ' A dialog shown with ShowDialog is not disposed by closing it; left to Mono's finalizers
            ' it fails once the test run tears its windows down.
            If DrvFrm IsNot Nothing AndAlso Not DrvFrm.IsDisposed Then DrvFrm.Dispose()
        End Try
        Return Shown
    End Function

    ''' <summary>Runs the action, answering each message box it shows with its first button; returns their texts.</summary>
    Public Function Answered(act As Action) As List(Of String)
        Return WhileShown(Of MessageBoxFormPlaceholder)(act, Sub(F) F.Close())
    End Function

    ''' <summary>A window type no job opens, for Answered.</summary>
    Public Class MessageBoxFormPlaceholder
        Inherits Form
    End Class

    Private Function FirstButton(ctl As Control) As Button
        For Each SubCtl As Control In ctl.Controls
            If TypeOf SubCtl Is Button Then Return DirectCast(SubCtl, Button)
            Dim Btn As Button = FirstButton(SubCtl)
            If Btn IsNot Nothing Then Return Btn
        Next
        Return Nothing
    End Function

    ''' <summary>The text of a message box (Mono keeps it in a private field of its form).</summary>
    Private Function MessageText(frm As Form) As String
        For Each Fld In frm.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If Fld.FieldType Is GetType(String) Then
                Dim Val As String = CStr(Fld.GetValue(frm))
                If Not String.IsNullOrEmpty(Val) AndAlso Val <> frm.Text Then Return Val
            End If
        Next
        Return ""
    End Function

    ''' <summary>The ids of the model-space entities, in drawing order.</summary>
    Public Function ModelSpaceIds() As List(Of Teigha.DatabaseServices.ObjectId)
        Dim Db = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Dim Ids As New List(Of Teigha.DatabaseServices.ObjectId)
        Using Trn = Db.TransactionManager.StartTransaction()
            Dim Ms = CType(Trn.GetObject(Db.ModelSpaceId, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTableRecord)
            For Each Id As Teigha.DatabaseServices.ObjectId In Ms : Ids.Add(Id) : Next
            Trn.Commit()
        End Using
        Return Ids
    End Function

    ''' <summary>The drawing open in the editor.</summary>
    Public Function Db() As Teigha.DatabaseServices.Database
        Return IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
    End Function

    ''' <summary>The model-space entities of type T, in drawing order (read after their transaction ends).</summary>
    Public Function Ents(Of T As Teigha.DatabaseServices.Entity)() As List(Of T)
        Using Trn = Db().TransactionManager.StartTransaction()
            Dim Lst As List(Of T) = ModelSpaceIds().Select(Function(Id) Trn.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)).OfType(Of T)().ToList()
            Trn.Commit()
            Return Lst
        End Using
    End Function

    ''' <summary>Asserts the point lies within 1e-6 of the expected one.</summary>
    Public Sub Near(expected As Teigha.Geometry.Point3d, actual As Teigha.Geometry.Point3d)
        Xunit.Assert.True(expected.DistanceTo(actual) < 0.000001, "expected " & expected.ToString() & ", got " & actual.ToString())
    End Sub

    ''' <summary>A new empty folder under the temporary folder, for a test's files.</summary>
    Public Function TempDir() As String
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixTests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Return Dir
    End Function

    ''' <summary>A file of that name in a new temp folder, holding the lines (with none, no file is made); returns its full name.</summary>
    Public Function TempFile(name As String, ParamArray lines As String()) As String
        Dim FilNam As String = IO.Path.Combine(TempDir(), name)
        If lines.Length > 0 Then IO.File.WriteAllLines(FilNam, lines)
        Return FilNam
    End Function

    ''' <summary>A file name in the tests' folder of the temp folder, with no file there yet (files named so sit side by side).</summary>
    Public Function TempName(name As String) As String
        Dim FilNam As String = IO.Path.Combine(IO.Path.GetTempPath(), "TorneTixTests", name)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilNam))
        If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
        Return FilNam
    End Function

#Region "Forms that pump messages while they load"

    ''' <summary>
    ''' Shows the form as a command does (Application.ShowModalDialog) and drives it once it is shown
    ''' and its loading is over (such forms call DoEvents in Load, where WhileShown would drive them
    ''' too early), then closes and disposes it (Mono's finalizer of a dialog left undisposed can end
    ''' the whole run). Message boxes shown meanwhile are answered with their first button; their texts are
    ''' returned.
    ''' </summary>
    Public Function ShownDriven(Of T As Form)(frm As T, drive As Action(Of T)) As List(Of String)
        AddHandler frm.Shown, Sub() frm.BeginInvoke(New Action(Sub()
                                                                   drive(frm)
                                                                   If frm.Visible Then frm.Close()
                                                               End Sub))
        Try
            Return Answered(Sub() IntelliCAD.ApplicationServices.Application.ShowModalDialog(frm))
        Finally
            ' Mono's Dispose can throw laying out a button whose image list went first; the form
            ' is left to the collector without its finalizer either way.
            Try
                frm.Dispose()
            Catch ex As ArgumentOutOfRangeException
            End Try
            GC.SuppressFinalize(frm)
        End Try
    End Function

#End Region

#Region "File dialogs"

    ''' <summary>
    ''' Answers an open or save file dialog (Mono's, found by WhileShown(Of Form)) as a user does:
    ''' types the file name in its File name box and clicks Open or Save.
    ''' </summary>
    Public Sub FileDialogAnswer(dlg As Form, fileName As String)
        ' Mono shows the dialog's window before it has added its controls.
        Dim Started As DateTime = DateTime.Now
        While Not dlg.Controls.OfType(Of Label)().Any(Function(L) L.Text = "File name:") AndAlso (DateTime.Now - Started).TotalSeconds < 5
            Threading.Thread.Sleep(10) : Application.DoEvents()
        End While
        FileDialogListed(dlg)
        Dim NamLbl As Label = dlg.Controls.OfType(Of Label)().First(Function(L) L.Text = "File name:")
        Dim NamBox As ComboBox = dlg.Controls.OfType(Of ComboBox)().OrderBy(Function(C) Math.Abs(C.Top - NamLbl.Top)).First()
        NamBox.Text = fileName
        dlg.Controls.OfType(Of Button)().First(Function(B) B.Text = "Open" OrElse B.Text = "Save").PerformClick()
    End Sub

    ''' <summary>
    ''' Waits until Mono's file dialog (its form) has listed its folder: a dialog closed sooner makes its
    ''' listing thread throw, which ends the whole test run.
    ''' </summary>
    Public Sub FileDialogListed(dlg As Form)
        Const Flg As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim Owner As Object = dlg.GetType().GetField("owner", Flg).GetValue(dlg)
        Dim View As Object = GetType(FileDialog).GetField("mwfFileView", Flg).GetValue(Owner)
        Dim Vfs As Object = View.GetType().GetField("vfs", Flg).GetValue(View)
        Dim WrkFld As Reflection.FieldInfo = Vfs.GetType().GetField("worker", Flg)
        Application.DoEvents()
        Dim Wrk As Threading.Thread = DirectCast(WrkFld.GetValue(Vfs), Threading.Thread)
        While Wrk IsNot Nothing AndAlso Wrk.IsAlive
            Threading.Thread.Sleep(10) : Application.DoEvents()
            Wrk = DirectCast(WrkFld.GetValue(Vfs), Threading.Thread)
        End While
        Application.DoEvents()
        ' Mono draws thumbnails of the folder's pictures on a thread that, holding a lock, waits for this
        ' thread; a new listing (another file type) takes that lock here first, and both wait for ever.
        ' The thumbnails are stopped, and the one being drawn is let through.
        Dim Thm As Object = View.GetType().GetField("thumbCreator", Flg).GetValue(View)
        If Thm IsNot Nothing Then
            Thm.GetType().GetField("stopped", Flg).SetValue(Thm, True)
            For I As Integer = 1 To 10 : Threading.Thread.Sleep(10) : Application.DoEvents() : Next
        End If
    End Sub

#End Region

#Region "Report pages"

    ''' <summary>
    ''' Runs the action with each page a WebBrowser of an open window starts marked as loaded. Mono's
    ''' WebBrowser has no engine here (its null browser never finishes a page), so the reports, which
    ''' wait While IsBusy after Navigate, would wait forever; a timer ends each load as a loaded page does (not busy, ReadyState Complete).
    ''' </summary>
    Public Sub WithPagesLoaded(act As Action)
        Dim RdyFld As Reflection.FieldInfo = GetType(WebBrowserBase).GetField("documentReady", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim StaFld As Reflection.FieldInfo = GetType(WebBrowser).GetField("readyState", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Dim Seen As New HashSet(Of WebBrowser)
        Dim Tmr As New Timer With {.Interval = 20}
        AddHandler Tmr.Tick,
            Sub()
                ' A closed window leaves OpenForms while its code may still load a page.
                For Each Frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    Seen.UnionWith(Browsers(Frm))
                Next
                For Each Web As WebBrowser In Seen : RdyFld.SetValue(Web, True) : StaFld.SetValue(Web, WebBrowserReadyState.Complete) : Next
            End Sub
        Tmr.Start()
        Try
            act()
        Finally
            Tmr.Stop() : Tmr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' As WhileShown, but the window of type T is handed to drive only when its message loop first
    ''' waits idle: a form whose Load or Shown pumps messages (DoEvents) is visible before they end,
    ''' and WhileShown would drive it half loaded. Message boxes are answered as WhileShown answers them.
    ''' </summary>
    Public Function WhenIdle(Of T As Form)(act As Action, drive As Action(Of T)) As List(Of String)
        Dim Before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim Driven As Boolean = False
        Dim OnIdle As EventHandler =
            Sub(Snd, Arg)
                If Driven Then Return
                Dim Frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(F) F.Visible AndAlso Not Before.Contains(F))
                If Frm Is Nothing Then Return
                Driven = True
                Try
                    drive(Frm)
                Finally
                    If Frm.Visible Then Frm.Close()
                End Try
            End Sub
        AddHandler Application.Idle, OnIdle
        Try
            Return WhileShown(Of MessageBoxFormPlaceholder)(act, Sub(F) F.Close())
        Finally
            RemoveHandler Application.Idle, OnIdle
        End Try
    End Function

    ''' <summary>
    ''' Runs the action and returns the first exception that the windows' message loop caught
    ''' meanwhile (Mono's loop prints one and ends the windows). Only the first is taken: the loop
    ''' treats any later one itself, as a window that fails as it closes would be closed again and again.
    ''' </summary>
    Public Function LoopErrors(act As Action) As List(Of String)
        Dim Errs As New List(Of String)
        Dim OnErr As Threading.ThreadExceptionEventHandler = Nothing
        OnErr = Sub(Snd, Arg)
                    RemoveHandler Application.ThreadException, OnErr
                    Errs.Add(Arg.Exception.GetType().Name & ": " & Arg.Exception.Message)
                End Sub
        AddHandler Application.ThreadException, OnErr
        Try
            act()
        Finally
            RemoveHandler Application.ThreadException, OnErr
        End Try
        Return Errs
    End Function

    Private Function Browsers(ctl As Control) As List(Of WebBrowser)
        Dim Lst As New List(Of WebBrowser)
        For Each SubCtl As Control In ctl.Controls
            If TypeOf SubCtl Is WebBrowser Then Lst.Add(DirectCast(SubCtl, WebBrowser)) Else Lst.AddRange(Browsers(SubCtl))
        Next
        Return Lst
    End Function

#End Region

End Module

''' <summary>
''' File dialogs answered as a user answers them.
''' </summary>
Public Module HostFileDialog

    ''' <summary>
    ''' Runs the action, which opens file dialogs (OpenFileDialog, SaveFileDialog). Each one that opens
    ''' gets the first file type that lists the name's extension, the next of the names typed in its
    ''' file-name box and its Open/Save button clicked (several files in one answer: "a" "b"); a dialog
    ''' beyond the names is cancelled. Message boxes shown meanwhile are answered with their first
    ''' button. Returns the titles of the file dialogs answered and the texts of the message boxes.
    ''' </summary>
    Public Function FileDialogAnswered(act As Action, ParamArray names As String()) As List(Of String)
        Dim Titles As New List(Of String)
        Dim Nxt As Integer = 0
        Dim Tmr As New Timer With {.Interval = 50}
        AddHandler Tmr.Tick,
            Sub()
                For Each Frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Visible).ToList()
                    If Frm.GetType().Name = "MessageBoxForm" Then
                        Titles.Add(String.Join(" ", Frm.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Where(Function(F) F.FieldType Is GetType(String)).Select(Function(F) CStr(F.GetValue(Frm))).Where(Function(T) Not String.IsNullOrEmpty(T) AndAlso T <> Frm.Text)))
                        Dim Btn As Button = Frm.Controls.OfType(Of Button)().FirstOrDefault()
                        If Btn IsNot Nothing Then Btn.PerformClick() Else Frm.Close()
                        Return
                    End If
                    If Frm.GetType().Name <> "DialogForm" Then Continue For
                    Dim Dlg As Object = Frm.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Frm)
                    If Not TypeOf Dlg Is FileDialog Then Continue For
                    Titles.Add(DirectCast(Dlg, FileDialog).Title)
                    If Nxt >= names.Length Then
                        HostTest.FileDialogListed(Frm)
                        Field(Of Button)(Dlg, "cancelButton").PerformClick()
                    Else
                        ' The first file type listing the name's extension is picked, as a user picks it.
                        Dim Ext As String = "*" & IO.Path.GetExtension(names(Nxt).Split(""""c).Where(Function(N) N.Trim() <> "").First()).ToLowerInvariant()
                        HostTest.FileDialogListed(Frm)
                        Dim Typ As ComboBox = Field(Of ComboBox)(Dlg, "fileTypeComboBox")
                        For I As Integer = 0 To Typ.Items.Count - 1
                            If Typ.Items(I).ToString().ToLowerInvariant().Contains(Ext) Then Typ.SelectedIndex = I : Exit For
                        Next
                        HostTest.FileDialogListed(Frm)
                        Field(Of ComboBox)(Dlg, "fileNameComboBox").Text = names(Nxt)
                        Nxt += 1
                        Field(Of Button)(Dlg, "openSaveButton").PerformClick()
                    End If
                    Return
                Next
            End Sub
        Tmr.Start()
        Try
            act()
        Finally
            Tmr.Stop() : Tmr.Dispose()
        End Try
        Return Titles
    End Function

    Private Function Field(Of T)(obj As Object, name As String) As T
        Return DirectCast(GetType(FileDialog).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(obj), T)
    End Function

End Module
