' Converts coordinates from a source coordinate system to a target one and lists each conversion
' as a row in a results grid; the coordinates are either typed in or picked in the drawing. UseEnt
' holds one of six entry styles, set by the Entry handlers, which relabel the two boxes. The style
' decides which box is north or east (or latitude or longitude) and whether the text passes
' through Dms2DD. Typing Enter in the second box, clicking the process button and a successful
' pick all lead to ProcessRow, which reads the boxes by style, calls Project.TransformPoint and
' appends the row. Systems, style and check states are restored from the registry on load and
' saved on closing, and the source system's type can move the style between the northing/easting
' and latitude/longitude groups.
Imports System.ComponentModel
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

Public Class PrjCoordEntry
            
    ''' <summary>
    ''' Entry style 1 to 6, or 0 until one is chosen or restored; ProcessRow refuses to run with 0.
    ''' Styles 1 and 2 and styles 3 and 4 read plain numbers in either order, while styles 5 and 6
    ''' pass both boxes through Dms2DD.
    ''' </summary>
    Dim UseEnt As Integer = 0                                                   ' Current Coordinate Entry Style
    Dim WasPik As Boolean = False                                               ' Was The Coordinate Pick Used ?
    ''' <summary>
    ''' Names this form's registry section and the help topic passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "PrjCrdEnt"
    
    Private Sub Cancel_Click() 
        Me.Close() 
    End Sub

    ''' <summary>
    ''' Style 1 makes the first box northing and the second easting. The load and validation code
    ''' also calls these handlers directly, with Nothing arguments, to switch style without a click.
    ''' </summary>
    Private Sub Entry1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry1.Click
        
        LabOne.Text = "Northing:"
        LabTwo.Text = "Easting:"
        UseEnt = 1
        
    End Sub

    Private Sub Entry2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry2.Click
        
        LabOne.Text = "Easting:"
        LabTwo.Text = "Northing:"
        UseEnt = 2
        
    End Sub

    Private Sub Entry3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry3.Click
        
        LabOne.Text = "Latitude:"
        LabTwo.Text = "Longitude:"
        UseEnt = 3
        
    End Sub

    Private Sub Entry4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry4.Click
        
        LabOne.Text = "Longitude:"
        LabTwo.Text = "Latitude:"
        UseEnt = 4
        
    End Sub

    ''' <summary>
    ''' Style 5 shows the same labels as style 3; the difference lies only in ProcessRow, which
    ''' reads these boxes through Dms2DD instead of parsing them as plain numbers.
    ''' </summary>
    Private Sub Entry5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry5.Click
        
        LabOne.Text = "Latitude:"
        LabTwo.Text = "Longitude:"
        UseEnt = 5
        
    End Sub

    Private Sub Entry6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Entry6.Click
        
        LabOne.Text = "Longitude:"
        LabTwo.Text = "Latitude:"
        UseEnt = 6
        
    End Sub

    ''' <summary>
    ''' Selecting all existing text on focus lets the next typed value replace the previous one,
    ''' which matters because ProcessRow returns focus here after each row.
    ''' </summary>
    Private Sub EntOne_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntOne.GotFocus
        
        If GenStrings.IsValid(EntOne.Text) Then
            EntOne.SelectionStart = 0
            EntOne.SelectionLength = Len(EntOne.Text)
        End If
        
    End Sub

    ''' <summary>
    ''' The second box selects all on focus in the same way; a pick also moves focus here.
    ''' </summary>
    Private Sub EntTwo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntTwo.GotFocus
        
        If GenStrings.IsValid(EntTwo.Text) Then
            EntTwo.SelectionStart = 0
            EntTwo.SelectionLength = Len(EntTwo.Text)
        End If
        
    End Sub

    ''' <summary>
    ''' Pressing Enter in the second box adds a row from the keyboard, so the user can type both
    ''' values and press Enter.
    ''' </summary>
    Private Sub EntTwo_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EntTwo.KeyDown
        
        Select Case e.KeyCode
            Case Keys.Enter
                ProcessRow()
        End Select
        
    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help.Click, ShoHlp.Click
        
        ShowHelp(ActEdt, ObjKey)
        
    End Sub

    ''' <summary>
    ''' Source and target are stored under the PrjGenCfg section, not ObjKey, and Load reads them
    ''' back from the same place. The style is saved as text, so a 0 is saved when no style was
    ''' chosen.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing   
        
        RegPutValue("MapWorks",  "PrjGenCfg", "LstSrc", SrcTxt.Text)                                  'Last Source
        RegPutValue("MapWorks",  "PrjGenCfg", "LstTar", TarTxt.Text)                                  'Last Target
        RegPutValue("MapWorks",  ObjKey, "LstEnt", Format(UseEnt,""))                                 'Last Entry Method Used
        RegPutValue("MapWorks",  ObjKey, "ResFmt", ResFmt.Checked)                                    'Last Results Format
        RegPutValue("MapWorks",  ObjKey, "Entry1", Entry1.Checked)                                    'Last Entry1 CheckBox
        RegPutValue("MapWorks",  ObjKey, "Entry2", Entry2.Checked)                                    'Last Entry2 CheckBox
        RegPutValue("MapWorks",  ObjKey, "Entry3", Entry3.Checked)                                    'Last Entry3 CheckBox
        RegPutValue("MapWorks",  ObjKey, "Entry4", Entry4.Checked)                                    'Last Entry4 CheckBox
        RegPutValue("MapWorks",  ObjKey, "Entry5", Entry5.Checked)                                    'Last Entry5 CheckBox
        RegPutValue("MapWorks",  ObjKey, "Entry6", Entry6.Checked)                                    'Last Entry6 CheckBox

    End Sub
    
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        
        Dim ValSrc As String                                                                          ' Restored Source String
        Dim ValTar As String                                                                          ' Restored Target String
        Dim ValEnt As String                                                                          ' Restored Entry Method
        
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Me.Text               ' Add MapWorks Title
        ValSrc = RegGetValue("MapWorks", "PrjGenCfg", "LstSrc", "")                                   ' Get Last Source
        ValTar = RegGetValue("MapWorks", "PrjGenCfg", "LstTar", "")                                   ' Get Last Target
        ValEnt = RegGetValue("MapWorks", ObjKey, "LstEnt", "")                                        ' Get Last Entry Method
        ResFmt.Checked  = RegGetValue("MapWorks", ObjKey, "ResFmt", False)                            ' Get Last Results Format
        Entry1.Checked  = RegGetValue("MapWorks", ObjKey, "Entry1", True)                             ' Get Last Entry1 CheckBox
        Entry2.Checked  = RegGetValue("MapWorks", ObjKey, "Entry2", False)                            ' Get Last Entry2 CheckBox
        Entry3.Checked  = RegGetValue("MapWorks", ObjKey, "Entry3", False)                            ' Get Last Entry3 CheckBox
        Entry4.Checked  = RegGetValue("MapWorks", ObjKey, "Entry4", False)                            ' Get Last Entry4 CheckBox
        Entry5.Checked  = RegGetValue("MapWorks", ObjKey, "Entry5", False)                            ' Get Last Entry5 CheckBox
        Entry6.Checked  = RegGetValue("MapWorks", ObjKey, "Entry6", False)                            ' Get Last Entry6 CheckBox

        ' A stored value that IsNumeric accepts is treated as an EPSG code and replaced by the
        ' alias the rest of the form uses.
        If GenStrings.IsValid(ValSrc) Then If IsNumeric(ValSrc) Then ValSrc = Project.FindAliasFromEpsg(CInt(ValSrc))
        If GenStrings.IsValid(ValTar) Then If IsNumeric(ValTar) Then ValTar = Project.FindAliasFromEpsg(CInt(ValTar))
        ' Both values must be present before either is restored; if only one was saved, both boxes
        ' stay empty.
        If GenStrings.IsValid(ValSrc) And GenStrings.IsValid(ValTar) Then
            SrcTxt.Text = ValSrc
            ' Setting Text in code does not raise Validated, so the handlers are called directly
            ' to fill the descriptions. UseEnt is still 0 at this point, so the style check inside
            ' is skipped.
            Call SrcTxt_Validated(Nothing, Nothing)
            TarTxt.Text = ValTar
            Call TarTxt_Validated(Nothing, Nothing)
        End If
        If GenStrings.IsValid(ValEnt) Then
            
            ' CInt fails on stored text that is not numeric. A value outside 1 to 6, such as a
            ' saved 0, matches no case and leaves UseEnt at that value alongside the restored
            ' check states.
            UseEnt = CInt(ValEnt)
            Select Case UseEnt
                Case 1
                    Entry1.Checked = True
                    Call Entry1_Click(Nothing, Nothing)
                Case 2
                    Entry2.Checked = True
                    Call Entry2_Click(Nothing, Nothing)
                Case 3
                    Entry3.Checked = True
                    Call Entry3_Click(Nothing, Nothing)
                Case 4
                    Entry4.Checked = True
                    Call Entry4_Click(Nothing, Nothing)
                Case 5
                    Entry5.Checked = True
                    Call Entry5_Click(Nothing, Nothing)
                Case 6
                    Entry6.Checked = True
                    Call Entry6_Click(Nothing, Nothing)
            End Select
        End If
        ResGrd.ColumnHeadersHeight = 36
        ' Runs the source check again, now with the restored UseEnt, so a style that does not suit
        ' the source system's type is switched; for example, a saved style 5 with a type P source
        ' becomes style 1.
        Call SrcTxt_Validated(Nothing, Nothing)                                                       ' Update System Details
        ' When the application folder path contains .bundle, the system names can change only
        ' through the selection buttons, which set Text in code.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then   
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If
        Cancel.Focus()                                                                                ' Make Sure Tab Order Start Is OK
        
    End Sub

    Private Sub PikPnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PikPnt.Click

        Dim PicPts As PromptPointOptions                                                              ' Selection Point
        Dim PntPik As PromptPointResult                                                               ' Returned Selection

        ' The form is hidden so the drawing can take the pick, and it is shown again at the end
        ' whatever the prompt status, so a cancelled pick simply returns to the form.
        Me.Hide                                                                                       ' Hide This Form To Select 
        PicPts = New PromptPointOptions(vbNewLine & "DS> Pick Point:")                                ' Selection Text
        PntPik = ActEdt().GetPoint(PicPts)                                                            ' Perform Point Selection
        If (PntPik.Status = PromptStatus.OK) Then
            ' Drawing Y goes into whichever box is labelled northing or latitude, and X into the
            ' easting or longitude box; with UseEnt at 0 neither box is changed.
            Select Case UseEnt                                                                        ' Set Point As Selected Coordinates Style
                Case 1, 3, 5
                    EntOne.Text = PntPik.Value.Y.ToString
                    EntTwo.Text = PntPik.Value.X.ToString
                Case 2, 4, 6
                    EntOne.Text = PntPik.Value.X.ToString
                    EntTwo.Text = PntPik.Value.Y.ToString
            End Select
            WasPik = True
            EntTwo.Focus()                                                                            ' Set Focus 
            ' A pick adds its row at once, reading the boxes back as text under the same style
            ' rules as typed input.
            ProcessRow()                                                                              ' Process Row
        End If
        Me.Show                                                                                       ' Display This Form Again

    End Sub

    Private Sub PrcEnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrcEnt.Click    
        
        ProcessRow()
        
    End Sub
    
    Private Sub SrcSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SrcSel.Click
    
        ' Project.SelectSystem starts from the current text; an empty reply leaves the source and
        ' its description unchanged.
        Dim Resp As String = Project.SelectSystem(SrcTxt.Text)                                        ' Refine Choice
        
        If Resp.Length > 0 Then
            SrcTxt.Text = Resp
            ' Assigning Text in code does not raise Validated, so the handler is called here to
            ' refresh the description, units and style.
            Call SrcTxt_Validated(Nothing, Nothing)
        End If
        
    End Sub

    Private Sub SrcTxt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles SrcTxt.Validated
        
        Dim SysDet As Project.PrjDatRec                                                               ' System Details Array
        
        ' An empty box is ignored, leaving the previous description and unit labels in place.
        If SrcTxt.TextLength > 0 Then
            ' Digits typed here are taken as an EPSG code and replaced by its alias before the
            ' lookup, so the box then shows the alias.
            If IsNumeric(SrcTxt.Text) Then SrcTxt.Text = Project.FindAliasFromEpsg(CInt(SrcTxt.Text))
            SysDet = Project.SystemDetails(SrcTxt.Text)
            SrcDes.Text = Project.DisplayDescription(SysDet)
            ' Both unit labels show the same unit, taken from the source system.
            UniOne.Text = ToCase(SupExtUnits.UnitName(SysDet.UniVal), 4)
            UniTwo.Text = ToCase(SupExtUnits.UnitName(SysDet.UniVal), 4)
            ' Keeps the style in the group that suits the system. With type P, any style from 3 to
            ' 6 falls back to style 1; with type G, style 1 or 2 moves to style 3. Only the
            ' handler runs, so the check boxes are not changed here, and other types or a UseEnt
            ' of 0 change nothing.
            If UseEnt > 0 Then
                If SysDet.SysTyp = "P" Then
                    If UseEnt > 2 Then
                        Call Entry1_Click(Nothing, Nothing)
                    End If
                Else
                    If SysDet.SysTyp = "G" Then
                        If UseEnt < 3 Then
                            Call Entry3_Click(Nothing, Nothing)
                        End If
                    End If
                End If
            End If
        End If
        
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
         
        ShowHelp(ActEdt, ObjKey)
        
    End Sub

    Private Sub TarSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TarSel.Click
    
        ' An empty reply from the selector leaves the target as it was.
        Dim Resp As String = Project.SelectSystem(TarTxt.Text)                                        ' Refine Choice
        
        If Resp.Length > 0 Then
            TarTxt.Text = Resp
            Call TarTxt_Validated(Nothing, Nothing)
        End If
        
    End Sub

    Private Sub TarTxt_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TarTxt.Validated
        
        Dim SysDet As Project.PrjDatRec                                                               ' System Details Array
        
        ' The target only updates its own description; it does not affect the unit labels or the
        ' entry style.
        If TarTxt.TextLength > 0 Then
            If IsNumeric(TarTxt.Text) Then TarTxt.Text = Project.FindAliasFromEpsg(CInt(TarTxt.Text))
            SysDet = Project.SystemDetails(TarTxt.Text)
            TarDes.Text = Project.DisplayDescription(SysDet)
        End If
        
    End Sub
    
    ''' <summary>
    ''' The copy, Excel, browser, file, table and Word handlers each pass the whole results grid to
    ''' a helper.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        
        SupExtDataGrid.SendToClipboard(ResGrd)
        
    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        
        SupExtDataGrid.SendToExcel(ResGrd, False)
        
    End Sub

    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click
        
        ResGrd.Rows.Clear()                                                                           ' Clear Grid
        
    End Sub
    
    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
        
        SupExtDataGrid.SendToBrowser(ResGrd)
        
    End Sub

    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
        
        SendToFile(ResGrd)
        
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        
        SendToTable(ResGrd)
        
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        
        SupExtDataGrid.SendToWord(ResGrd, False)
        
    End Sub
    
    Private Sub DoGraySet(ByVal SrcTyp As String)
        
        If SrcTyp = "G" Then
            Entry1.Enabled = False
            Entry2.Enabled = False
            Entry3.Enabled = True
            Entry4.Enabled = True
            Entry5.Enabled = True
            Entry6.Enabled = True
            If Entry1.Checked Or Entry2.Checked Then
                Entry3.Checked = True
            End If
        Else
            Entry1.Enabled = True
            Entry2.Enabled = True
            Entry3.Enabled = False
            Entry4.Enabled = False
            Entry5.Enabled = False
            Entry6.Enabled = False
            If Entry3.Checked Or Entry4.Checked Or Entry5.Checked Or Entry6.Checked Then
                Entry1.Checked = True
            End If
        End If
            
    End Sub

    ''' <summary>
    ''' Empty or invalid text in either box ends the method with no message. Valids starts True so
    ''' that styles 5 and 6, which have no parse check, go on to the transform.
    ''' </summary>
    Private Sub ProcessRow()
    
        Dim North As Double                                                                          ' Northing Value
        Dim East  As Double                                                                          ' Easting Value
        Dim Result As Point3d                                                                        ' Transformation Result
        Dim Valids As Boolean                                                                        ' Valid Entry
    
        If GenStrings.IsValid(EntOne.Text) And GenStrings.IsValid(EntTwo.Text) Then
            Valids = True
            Select Case UseEnt
                Case 1, 3
                    ' TryParse follows the current culture's decimal separator, so typed and picked
                    ' values must use it too. Text that does not read as a number adds no row.
                    Valids = Double.TryParse(EntOne.Text, North) And Double.TryParse(EntTwo.Text, East)
                Case 2, 4
                    ' The order is reversed here: style 2 with EntOne 350000 and EntTwo 6200000
                    ' gives North 6200000 and East 350000.
                    Valids = Double.TryParse(EntTwo.Text, North) And Double.TryParse(EntOne.Text, East)
                Case 5
                    North = Dms2DD(EntOne.Text)
                    East  = Dms2DD(EntTwo.Text)
                Case 6
                    North = Dms2DD(EntTwo.Text)
                    East  = Dms2DD(EntOne.Text)
                ' This case covers UseEnt 0, or any restored value outside 1 to 6.
                Case Else
                    MsgBox("No Entry Method Selected", MsgBoxStyle.Exclamation, Me.Text)
                    Valids = False
            End Select
            If Valids Then
                ' Point3d takes X first, so easting or longitude becomes X and northing or
                ' latitude becomes Y; Z is fixed at 0.
                Result = New Point3d(East, North, 0.0)                                               ' Form Start Point 
                Result = Project.TransformPoint(SrcTxt.Text, TarTxt.Text, Result)                    ' Transform Point
                ' A result that SupExtPoint3d.IsValid rejects adds no row and shows a message
                ' instead.
                If SupExtPoint3d.IsValid(Result) Then
                    ' The columns hold the source, the input north and east, the target, then the
                    ' result Y and X, each rounded to four decimals; for example, 5432100.12345
                    ' shows as 5432100.1235. For styles 5 and 6 the input columns show the Dms2DD
                    ' values, not the typed text.
                    ResGrd.Rows.Add(SrcTxt.Text, North.ToString("0.0000"), East.ToString("0.0000"), TarTxt.Text, Result.Y.ToString("0.0000"), Result.X.ToString("0.0000")) 
                    ' Selecting the new last row and scrolling to it keeps the newest result in
                    ' view.
                    ResGrd.Rows.Item(ResGrd.Rows.Count - 1).Selected = True                          ' Select Last Row
                    ResGrd.FirstDisplayedScrollingRowIndex = ResGrd.Rows.Count - 1                   ' Set at End
                Else
                    MsgBox("Error Projecting Coordinates", MsgBoxStyle.Exclamation, Me.Text)
                End If
                ' Focus returns to the first box, whose GotFocus handler selects its text for the
                ' next entry; a failed parse leaves focus where it was.
                EntOne.Focus()                                                                       ' Return Cursor To Entry First Field
            End If
        End If
        
    End Sub

End Class                                                                                             ' End Class PrjCoordEntry   
