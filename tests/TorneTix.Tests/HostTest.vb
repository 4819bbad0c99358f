Imports System.Windows.Forms

''' <summary>
''' What the tests share: a new drawing, answers queued for the editor's prompts, the command line's
''' output, and modal windows driven while they are open (jobs show their forms with ShowDialog).
''' </summary>
Public Module HostTest

    ''' <summary>Closes the drawing and opens a new empty one, with no answers left queued.</summary>
    Public Sub NewDrawing()
        CadHost.HostIO.Input.Clear()
        CadHost.HostCommands.NewDrawing()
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
    ''' drive and closed afterwards if drive left it open. Each message box shown meanwhile is answered
    ''' with its first button (OK or Yes) and each InputBox with an empty text; their captions and texts
    ''' are returned, in order. Any other window still open after ten seconds is closed and reported as
    ''' "unexpected".
    ''' </summary>
    Public Function WhileShown(Of T As Form)(act As Action, drive As Action(Of T)) As List(Of String)
        Dim Shown As New List(Of String)
        Dim Before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim Driven As Boolean = False, Busy As Boolean = False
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
                        Driven = True : Busy = True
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
        For Each Sub1 As Control In ctl.Controls
            If TypeOf Sub1 Is Button Then Return DirectCast(Sub1, Button)
            Dim Btn As Button = FirstButton(Sub1)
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

#Region "File dialogs (added by part-app)"

    ''' <summary>
    ''' Answers an open or save file dialog (Mono's, found by WhileShown(Of Form)) as a user does:
    ''' types the file name in its File name box and clicks Open or Save.
    ''' </summary>
    Public Sub FileDialogAnswer(dlg As Form, fileName As String)
        ' Mono's dialog lists its folder on a worker thread that calls back into the file list:
        ' closing the dialog before the list is filled would end the process.
        Dim FilVue As ListView = dlg.Controls.OfType(Of ListView)().First()
        Dim Started As DateTime = DateTime.Now
        While FilVue.Items.Count = 0 AndAlso (DateTime.Now - Started).TotalSeconds < 2
            Application.DoEvents() : Threading.Thread.Sleep(20)
        End While
        Dim NamLbl As Label = dlg.Controls.OfType(Of Label)().First(Function(L) L.Text = "File name:")
        Dim NamBox As ComboBox = dlg.Controls.OfType(Of ComboBox)().OrderBy(Function(C) Math.Abs(C.Top - NamLbl.Top)).First()
        NamBox.Text = fileName
        dlg.Controls.OfType(Of Button)().First(Function(B) B.Text = "Open" OrElse B.Text = "Save").PerformClick()
    End Sub

#End Region

End Module
