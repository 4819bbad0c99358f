' Turns a pasted or opened legal description into a traverse of bearing, distance and curve
' courses, checks how well it closes, and can draw it in the CAD drawing. DataEval first rewrites
' the raw text so each course is one line starting with THENCE. PrcTxt_Click splits each line into
' positioned words, finds the bearing, distance, curve and remark text, highlights them in DesTxt
' and adds one grid row per course. CalcGrid walks the grid from the start row to fill in
' coordinates and closure figures, and DrwRes_Click builds a polyline from those coordinates and
' the bulge column. A curve panel solves a curve from any two known values and writes its bulge
' back to the current row.
Imports DotNetSupp

''' <summary>
''' WrkGrd columns as used throughout: 0 bearing text, 1 distance, 2 bulge, 3 northing (Y), 4
''' easting (X), 5 remark; row 0 holds the starting point seeded by FormatGrid and course rows begin
''' at 1.
''' </summary>
Public Class ParLegReader
    ''' <summary>
    ''' Used as the registry value group for the splitter width and the distance factor, and as the
    ''' help topic key.
    ''' </summary>
    Private ObjKey As String = "ParLegRed"  ' Application name
    ''' <summary>
    ''' Base window caption, captured at load after any prefix; opening a file appends the file name
    ''' to it and pasting restores it.
    ''' </summary>
    Private DiaCap As String = ""           ' Dialog Caption
    ''' <summary>
    ''' Set from the editor theme at load; it picks the highlight palette and forces black text over
    ''' highlighted spans.
    ''' </summary>
    Private FrmDrk As Boolean = False       ' IsDarkTheme
    ''' <summary>
    ''' One word of a parsed line with its position in the working line; for "N 45 " the word "N"
    ''' gets WrdBeg 0, WrdEnd 2, WrdLen 1 and "45" gets WrdBeg 2, WrdEnd 5, WrdLen 2, so WrdBeg is
    ''' the zero-based start and WrdEnd is one past the zero-based index of the trailing space.
    ''' </summary>
    Private Structure WordIndex             ' Array Structure
        Dim WrdStr As String
        Dim WrdBeg As Int16
        Dim WrdEnd As Int16
        Dim WrdLen As Int16
    End Structure
    Private Const BegWrd As String = "Thence"
    ''' <summary>
    ''' Recomputes coordinates and closure from the grid's current values, for example after
    ''' distances were edited or scaled.
    ''' </summary>
    Private Sub CalRes_Click(sender As Object, e As EventArgs) Handles CalRes.Click
        ' Calculate Results
        CalcGrid()
    End Sub
    ''' <summary>
    ''' Reads the delta as DDD.MMSS, converts it to decimal degrees with Dms2DD and writes it to the
    ''' delta field with eight-place formatting; an entry rejected by GenStrings.IsValid leaves the
    ''' field as it is.
    ''' </summary>
    Private Sub CrvDms_Click(sender As Object, e As EventArgs) Handles CrvDms.Click
        ' Delta Angle DMS
        Dim RetVal As String = InputBox("Enter delta angle in DDD.MMSS format:", Text)
        If GenStrings.IsValid(RetVal) Then
            FDA.Text = Format(GenConvert.Dms2DD(RetVal), CStr(GenFormat.FormatStr(8, False)))
        End If
    End Sub
    ''' <summary>
    ''' Solves a curve from the two values named by the selected list entry, fills every curve field
    ''' from the solution and stores the bulge in column 2 of the grid's current row; with no entry
    ''' selected nothing happens.
    ''' </summary>
    Private Sub CrvCal_Click(sender As Object, e As EventArgs) Handles CrvCal.Click
        ' Calculate Curve
        If CmdLst.SelectedIndex > -1 Then
            Dim CmdKnw As String = ""
            Dim Val1 As Double = 0
            Dim Val2 As Double = 0
            ' Each entry maps to a two-letter code plus the two values in the order ExtCurveX
            ' receives them; "Radius, Chord" sends CR with chord first and radius second, the same
            ' order PrcTxt_Click uses. Unmatched text leaves the code empty and both values zero.
            Select Case CmdLst.Text
                Case "Bulge, Chord" : CmdKnw = "BC" : Val1 = GenStrings.ToDouble(FBF.Text) : Val2 = GenStrings.ToDouble(FCL.Text)
                Case "Delta, Chord" : CmdKnw = "CD" : Val1 = GenStrings.ToDouble(FCL.Text) : Val2 = GenStrings.ToDouble(FDA.Text)
                Case "Delta, Radius" : CmdKnw = "DR" : Val1 = GenStrings.ToDouble(FDA.Text) : Val2 = GenStrings.ToDouble(FRD.Text)
                Case "Delta, Length" : CmdKnw = "DL" : Val1 = GenStrings.ToDouble(FDA.Text) : Val2 = GenStrings.ToDouble(FAL.Text)
                Case "Delta, Tangent" : CmdKnw = "DT" : Val1 = GenStrings.ToDouble(FDA.Text) : Val2 = GenStrings.ToDouble(FTD.Text)
                Case "Radius, Chord" : CmdKnw = "CR" : Val1 = GenStrings.ToDouble(FCL.Text) : Val2 = GenStrings.ToDouble(FRD.Text)
                Case "Radius, Length" : CmdKnw = "LR" : Val1 = GenStrings.ToDouble(FAL.Text) : Val2 = GenStrings.ToDouble(FRD.Text)
                Case "Radius, Tangent" : CmdKnw = "RT" : Val1 = GenStrings.ToDouble(FRD.Text) : Val2 = GenStrings.ToDouble(FTD.Text)
            End Select
            Dim ExCrv As New ExtCurveX(CmdKnw, Val1, Val2)
            If ExCrv.CrvSol Then
                FAL.Text = ExCrv.ArcLen.ToString
                FBF.Text = ExCrv.BulFac.ToString
                FCL.Text = ExCrv.ChdDis.ToString
                FDA.Text = ExCrv.TotDeg.ToString
                FED.Text = ExCrv.ExtDis.ToString
                FMO.Text = ExCrv.MidOrd.ToString
                FRD.Text = ExCrv.Radius.ToString
                FTD.Text = ExCrv.TanLen.ToString
                ' DrwRes_Click reads this cell as the arc on the segment ending at this row;
                ' CalcGrid ignores the bulge, so coordinates do not change.
                WrkGrd.Item(2, WrkGrd.CurrentCell.RowIndex).Value = ExCrv.BulFac
            End If
        End If
    End Sub
    Private Sub DesClr_Click(sender As Object, e As EventArgs) Handles DesClr.Click
        ' Clear Text
        DesRaw.Clear()
        DesTxt.Clear()
    End Sub
    ''' <summary>
    ''' Replaces the raw text with the clipboard text, resets the caption so no file name shows, and
    ''' reparses at once through PrcTxt.
    ''' </summary>
    Private Sub DesPas_Click(sender As Object, e As EventArgs) Handles DesPas.Click
        ' Paste from Clipboard
        If My.Computer.Clipboard.ContainsText = True Then
            DesRaw.ResetText()
            DesRaw.Paste()
            Text = DiaCap
            PrcTxt.PerformClick()
        Else
            MsgBox("Clipboard does not appear to contain text.", 48, Text)
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+Enter is a shortcut for parsing; focus goes back to the raw text box afterwards.
    ''' </summary>
    Private Sub DesRaw_KeyDown(sender As Object, e As KeyEventArgs) Handles DesRaw.KeyDown
        If e.KeyCode = Keys.Enter AndAlso e.Control Then
            Me.PrcTxt.PerformClick()
            e.Handled = True
            Me.DesRaw.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Saves the raw text as plain or rich text depending on the chosen extension; a name with any
    ''' other extension is not written. Empty text only shows a message.
    ''' </summary>
    Private Sub DesSav_Click(sender As Object, e As EventArgs) Handles DesSav.Click
        ' Save Text
        If DesRaw.Text.Length > 0 Then
            With New SaveFileDialog
                .Filter = "All Supported Formats|*.rtf;*.txt|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt"
                .Title = "Save Document"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim DosNam As String = .FileName
                    Select Case IO.Path.GetExtension(.FileName.ToUpper)
                        Case ".TXT" : DesRaw.SaveFile(DosNam, RichTextBoxStreamType.PlainText)
                        Case ".RTF" : DesRaw.SaveFile(DosNam, RichTextBoxStreamType.RichText)
                    End Select
                End If
            End With
            DesRaw.Focus()
        Else
            MsgBox("Nothing To Save", 48, Text)
        End If
    End Sub
    ''' <summary>
    ''' Loads a document into the raw box by extension and parses it. HTML is rendered in a hidden
    ''' WebBrowser and converted to RTF; RTF is loaded only when GenSystem.FileInUse reports the
    ''' file free; text files load as plain text. Grid layout is suspended for the load and the
    ''' parse, and Finally resumes it even if either throws.
    ''' </summary>
    Private Sub DesOpn_Click(sender As Object, e As EventArgs) Handles DesOpn.Click
        ' Open Document
        With New OpenFileDialog
            .Filter = "All Supported Formats|*.htm;*.rtf;*.txt|Hypertext Markup Language (*.htm)|*.htm|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt"
            .Title = "Open Document"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim DosNam As String = .FileName
                WrkGrd.SuspendLayout()
                Try
                Select Case IO.Path.GetExtension(DosNam).ToUpper
                    ' Navigate returns before the page is loaded, so the loop keeps pumping
                    ' messages until the browser reports it is complete.
                    Case ".HTM" : Using WebBro As New WebBrowser
                            WebBro.Navigate(DosNam)
                            While WebBro.IsBusy = True OrElse WebBro.ReadyState <> WebBrowserReadyState.Complete
                                GenSystem.DoEvents()
                            End While
                            DesRaw.Rtf = SupExtWebBrowser.RichText(WebBro)
                        End Using
                    Case ".RTF" : If GenSystem.FileInUse(DosNam) = False Then DesRaw.LoadFile(DosNam, RichTextBoxStreamType.RichText) Else MsgBox("File Appears Open In Another Application", 48)
                    Case ".TXT" : DesRaw.LoadFile(DosNam, RichTextBoxStreamType.PlainText)
                End Select
                Text = DiaCap & " " & "[" & DosNam & "]"
                PrcTxt.PerformClick()
                Finally
                    WrkGrd.ResumeLayout()
                End Try
            End If
        End With
        DesTxt.Focus()
    End Sub
    ''' <summary>
    ''' Needs the start row plus at least two course rows. Adds one vertex per grid row at (easting,
    ''' northing) inside one transaction, then zooms to the polyline's extents and echoes its area
    ''' and length.
    ''' </summary>
    Private Sub DrwRes_Click(sender As Object, e As EventArgs) Handles DrwRes.Click
        ' Draw Results LwPolyline
        If WrkGrd.Rows.Count > 2 Then
            Dim GeoExt As New Teigha.DatabaseServices.Extents3d
            Dim DwgAre As Double
            Dim DwgLen As Double
            Using DwgTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim CurSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
                Using LwcPli As New Teigha.DatabaseServices.Polyline(WrkGrd.Rows.Count)
                    For Ind As Integer = 0 To WrkGrd.Rows.Count - 1
                        Dim LwcPtx As Double = CDbl(WrkGrd.Item(4, Ind).Value)
                        Dim LwcPty As Double = CDbl(WrkGrd.Item(3, Ind).Value)
                        Dim LwcPtb As Double = 0
                        ' A polyline bulge belongs to the vertex that starts a segment, but the
                        ' grid keeps it on the row that ends the course, so vertex Ind takes row
                        ' Ind+1's column 2; empty cells and the last vertex stay straight with 0.
                        If Ind < WrkGrd.RowCount - 1 AndAlso WrkGrd.Item(2, Ind + 1).Value.ToString.Length > 0 Then LwcPtb = CDbl(WrkGrd.Item(2, Ind + 1).Value)
                        Dim LwcPt2 As New Teigha.Geometry.Point2d(LwcPtx, LwcPty)
                        LwcPli.AddVertexAt(Ind, LwcPt2, LwcPtb, 0, 0)
                    Next
                    CurSpc.AppendEntity(LwcPli)
                    DwgTrn.AddNewlyCreatedDBObject(LwcPli, True)
                    ' Extents, area and length are read while the entity is still open in the
                    ' transaction and used after the commit.
                    GeoExt = LwcPli.GeometricExtents
                    DwgAre = LwcPli.Area
                    DwgLen = LwcPli.Length
                End Using
                DwgTrn.Commit()
            End Using
            SupExtEditor.ZoomWindow(ActEdt, GeoExt.MinPoint, GeoExt.MaxPoint, 0.05F)
            SupExtEditor.EchoString(ActEdt, "DS> Polyline Drawn, Area: " & DwgAre.ToString("0.000") & ", Length: " & DwgLen.ToString("0.000"), True)
            GenSystem.DoEvents()
        End If
    End Sub
    Private Sub DisBro_Click(sender As Object, e As EventArgs) Handles DisBro.Click
        ' Display in Browser Text
        GenRichTextBox.SendToBrowser(DesTxt)
    End Sub
    ''' <summary>
    ''' Stores the splitter's left panel width so MainForm_Load can restore it on the next open.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Form Closing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub
    ''' <summary>
    ''' Escape closes the form; KeyPreview, set at load, lets this fire whichever control has focus.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' DiaCap is taken last, after the optional caption prefix, so later caption resets keep the
    ''' prefix; FormatGrid seeds the start row before any text is parsed.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form Load
        FrmDrk = SupExtEditor.DarkTheme(ActEdt)
        If FrmDrk Then GenForms.SetDark(Me, AppUseBlu)
        If Debugger.IsAttached = False Then Text = "MapWorks " & Text
        SplCon.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        LftLyo.Dock = DockStyle.Fill
        RgtLyo.Dock = DockStyle.Fill
        DesTxt.ReadOnly = True
        Me.KeyPreview = True
        FormatGrid()
        DiaCap = Text
    End Sub
    ''' <summary>
    ''' Hides the form so the user can pick in the drawing. Forces OSMODE to 1 for the pick and
    ''' restores the saved value afterwards whether or not a point was picked. A picked point
    ''' becomes row 0's northing and easting, and the traverse is recomputed when course rows exist.
    ''' </summary>
    Private Sub PikPnt_Click(sender As Object, e As EventArgs) Handles PikPnt.Click
        ' Pick Beginning Point
        Me.Hide()
        Dim OsnVar As Int16 = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
        SupExtEditor.EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
        Dim PtaOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Starting Point: ")
        PtaOpt.AllowNone = False
        Dim PtaRes As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PtaOpt)
        If PtaRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            WrkGrd.Item(3, 0).Value = PtaRes.Value.Y
            WrkGrd.Item(4, 0).Value = PtaRes.Value.X
            If WrkGrd.RowCount > 1 Then CalcGrid()
        End If
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsnVar)
        Me.Show()
    End Sub
    ''' <summary>
    ''' Main parse. DataEval turns the upper-cased raw text into course lines shown in DesTxt, and
    ''' the grid is reset to its default start row. Each line that passes GenStrings.IsValid is
    ''' tokenized, scanned for bearing, distance, curve and remark words, highlighted, and appended
    ''' as one grid row. The running point list PolLst follows the courses so that a later line
    ''' holding only an arc can take its direction from the last two points.
    ''' </summary>
    Private Sub PrcTxt_Click(sender As Object, e As EventArgs) Handles PrcTxt.Click
        ' Parse Document
        Dim ClrDis As Color = Color.Yellow
        Dim ClrCrv As Color = Color.Yellow
        Dim ClrCrd As Color = Color.LightCyan
        Dim ClrArc As Color = Color.PaleGreen
        Dim ClrRem As Color = Color.Gainsboro
        If FrmDrk Then
            ClrDis = Color.Khaki
            ClrCrv = Color.Khaki
            ClrCrd = Color.MediumTurquoise
            ClrArc = Color.LimeGreen
            ClrRem = Color.DeepSkyBlue
        End If
        Dim SrwLst As New List(Of String) From {"CHORD", "CURVE", "RADIUS"}
        ' The text is upper-cased here so every keyword test below compares against upper-case
        ' words.
        DesTxt.Text = DataEval(DesRaw.Text.ToUpper)
        ' A result of one character or less is treated as nothing to parse.
        If DesTxt.Text.Length > 1 Then
            FormatPage()
            FormatGrid()
            ' TotOff is the offset of the current line within DesTxt; word offsets are added to it
            ' to place the highlights.
            Dim TotOff As Int16 = 0
            Dim PolLst As New List(Of Teigha.Geometry.Point3d)
            Dim PolPnt As New Teigha.Geometry.Point3d(CDbl(WrkGrd.Item(4, 0).Value), CDbl(WrkGrd.Item(3, 0).Value), 0)
            PolLst.Add(PolPnt)
            For Each LinTxt As String In DesTxt.Lines
                If GenStrings.IsValid(LinTxt) Then
                    Dim LinWrk As String = LinTxt  ' Have work variable
                    LinWrk = GenStrings.StripDouble(LinWrk).Trim  ' Remove multiple spaces
                    ' Splits a quadrant letter glued to digits, so "N45" becomes "N 45" and the
                    ' letter is its own word.
                    For RepInt As Int32 = 0 To 9
                        LinWrk = LinWrk.Replace("N" & RepInt.ToString, "N " & RepInt.ToString) ' Pad bearings
                        LinWrk = LinWrk.Replace("S" & RepInt.ToString, "S " & RepInt.ToString) ' Pad bearings
                    Next
                    ' Words are only emitted when a space is reached, so this trailing space
                    ' closes the last word.
                    LinWrk &= " " ' Pad one space for last word ...
                    Dim WrkStr As String = ""
                    Dim WrkTmp As New WordIndex
                    Dim WrdLst As New List(Of WordIndex)  ' Word list
                    Dim WrdLen As Integer = LinWrk.Length
                    ' Each space emits the collected word with its positions and starts the next
                    ' word just after the space; two spaces in a row would emit an empty word.
                    For WrdInt As Integer = 1 To WrdLen
                        Dim WrkSub As String = LinWrk.Substring(WrdInt - 1, 1)
                        If WrkSub = " " Then
                            WrkTmp.WrdStr = WrkStr.Replace(";", "") ' Remove trailing semi's
                            WrkTmp.WrdEnd = CInt(WrdInt)
                            WrkTmp.WrdLen = WrkStr.Length
                            WrdLst.Add(WrkTmp)
                            WrkTmp.WrdBeg = CInt(WrdInt)
                            WrkTmp.WrdEnd = CInt(0)
                            WrkStr = ""
                        Else
                            WrkStr &= WrkSub
                        End If
                    Next
                    ' Check for search word ...
                    Dim SrwFnd As Boolean = False
                    ' SrwFnd only records that CHORD, CURVE or RADIUS appears; further down it is
                    ' replaced by whether a curve was actually solved.
                    For Each WrkTmp In WrdLst
                        If SrwLst.Contains(WrkTmp.WrdStr) Then SrwFnd = True : Exit For
                    Next
                    ' Remove degree, minute, second designation ...
                    Dim IntDel As New List(Of Int32)
                    Dim StrTmp As New List(Of String) From {"DEGREES", "MINUTES", "SECONDS"}
                    For WrkInt As Int32 = 0 To WrdLst.Count - 1
                        If StrTmp.Contains(WrdLst.Item(WrkInt).WrdStr) Then IntDel.Add(WrkInt)
                    Next
                    DeleteItems(WrdLst, IntDel)
                    ' Look for bearing and distance ...
                    Dim BrgBeg As Int16 = -1
                    Dim BrgEnd As Int16 = -1
                    Dim BrgTxt As String = ""
                    Dim DisBeg As Int16 = -1
                    Dim DisTxt As String = ""
                    Dim BrgStr As New List(Of String) From {"N", "NORTH", "S", "SOUTH"}
                    Dim DirStr As New List(Of String) From {"E", "EAST", "W", "WEST"}
                    For WrkInt As Int32 = 0 To WrdLst.Count - 1
                        If BrgStr.Contains(WrdLst.Item(WrkInt).WrdStr) Then ' North\South
                            If BrgBeg = -1 Then BrgBeg = CInt(WrkInt)
                            Continue For
                        End If
                        If DirStr.Contains(WrdLst.Item(WrkInt).WrdStr) Then ' East\West
                            If BrgBeg > -1 AndAlso BrgEnd = -1 Then BrgEnd = CInt(WrkInt)
                            Continue For
                        End If
                        ' Getting greedy ... may need work ...
                        With WrdLst.Item(WrkInt)
                            ' The decimal-point test skips whole numbers such as 45, so degree and
                            ' minute values inside the bearing are not taken as the distance.
                            If IsNumeric(WrdLst.Item(WrkInt).WrdStr) AndAlso .WrdStr.Contains(".") Then
                                ' Setup Numeric distance swag ...
                                If BrgEnd > -1 AndAlso WrkInt > BrgEnd AndAlso DisBeg = -1 Then DisBeg = CInt(WrkInt)
                            End If
                        End With
                    Next
                    ' Index 0 is the leading THENCE that DataEval adds, so real matches are above
                    ' 0.
                    If (BrgBeg > 0 And BrgEnd > 0 And DisBeg > 0) Then
                        ' A lone "0" word is widened to "00" so that part of the joined bearing
                        ' keeps two digits.
                        For WrkInt As Int32 = BrgBeg To BrgEnd ' Fix mistake where bearing is N 0.0000 E instead of 0.0000
                            WrkTmp = WrdLst.Item(WrkInt)
                            If WrkTmp.WrdStr = "0" Then WrkTmp.WrdStr = "00"
                            WrdLst.Item(WrkInt) = WrkTmp
                        Next
                        ' Words are joined with no separator, so N, 45°30'15", E gives
                        ' "N45°30'15"E", which the replacements below reduce to "N453015E".
                        BrgTxt = JoinItems(WrdLst, BrgBeg, BrgEnd, "")  ' Should be 3 items if segment, North*West
                        BrgTxt = BrgTxt.Replace("NORTH", "N").Replace("SOUTH", "S") ' Kludge to account for full bearing text
                        BrgTxt = BrgTxt.Replace("°", "").Replace("'", "").Replace("’", "").Replace("""", "") ' Kludge to kill degree markings
                        BrgTxt = BrgTxt.Replace("EAST", "E").Replace("WEST", "W") ' Kludge to account for E\W as location
                        GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(BrgBeg).WrdBeg), CShort(TotOff + WrdLst.Item(BrgEnd).WrdEnd), ClrDis)
                        GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(BrgBeg).WrdBeg), CShort(TotOff + WrdLst.Item(BrgEnd).WrdEnd), Color.Black)
                    End If
                    If DisBeg > 0 Then ' Have distance
                        DisTxt = WrdLst.Item(DisBeg).WrdStr
                        GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(DisBeg).WrdBeg), CShort(TotOff + WrdLst.Item(DisBeg).WrdEnd), ClrCrv)
                        GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(DisBeg).WrdBeg), CShort(TotOff + WrdLst.Item(DisBeg).WrdEnd), Color.Black)
                    End If
                    ' Bearing and curve vs bearing and distance
                    Dim CrvTxt As String = ""  ' Curve factor
                    If SrwFnd Then
                        Dim SrwDon As Boolean = False
                        ' WordFindFrag returns the keyword's index and the next word that is not
                        ' OF, TO or THE, so "RADIUS OF 500.00" yields RADIUS and 500.00.
                        Dim SrwCrv As GenInteger.Int16Pair = WordFindFrag(WrdLst, "CURVE")
                        Dim SrwRad As GenInteger.Int16Pair = WordFindFrag(WrdLst, "RADIUS")
                        ' With a radius value and a bearing and distance, the distance is taken as
                        ' the chord and ExtCurveX gives the bulge. With a radius but no bearing,
                        ' an arc length after DISTANCE or LENGTH plus a LEFT or RIGHT word lets
                        ' the chord be built from the previous course.
                        If SrwRad.Item1 > -1 AndAlso SrwRad.Item2 > -1 Then   ' Want both indexes found
                            Dim CrvVal As Double = GenStrings.ToDouble(WrdLst.Item(SrwRad.Item2).WrdStr)
                            If GenStrings.IsValid(BrgTxt) AndAlso GenStrings.IsValid(DisTxt) Then
                                GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwRad.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwRad.Item2).WrdEnd), ClrCrd)
                                If FrmDrk Then GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwRad.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwRad.Item2).WrdEnd), Color.Black)
                                If BrgTxt.Length > 6 Then GenConvert.Brg2Az(BrgTxt.Substring(1, 2) & "." & BrgTxt.Substring(3, 4))
                                CrvTxt = New ExtCurveX("CR", GenStrings.ToDouble(DisTxt), CrvVal).BulFac.ToString
                                If SrwCrv.Item2 > -1 Then
                                    GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwCrv.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwCrv.Item2).WrdEnd), ClrArc)
                                    If FrmDrk Then GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwCrv.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwCrv.Item2).WrdEnd), Color.Black)
                                    ' When the word after CURVE starts with R, such as RIGHT, the
                                    ' bulge is passed through GenDouble.Inverted.
                                    CrvTxt = CStr(IIf(WrdLst.Item(SrwCrv.Item2).WrdStr.Substring(0, 1) = "R", GenDouble.Inverted(GenStrings.ToDouble(CrvTxt)).ToString, CrvTxt))
                                End If
                                SrwDon = True
                            Else
                                Dim DotDis As GenInteger.Int16Pair = WordFindFrag(WrdLst, "DISTANCE")
                                If DotDis.Item1 = -1 Then DotDis = WordFindFrag(WrdLst, "LENGTH")  ' Scan arc pattern for "LENGTH"
                                If DotDis.Item1 > -1 AndAlso DotDis.Item2 > -1 Then
                                    Dim DotVal As Double = GenStrings.ToDouble(WrdLst.Item(DotDis.Item2).WrdStr)
                                    If DotVal > 0 Then
                                        Dim DirLft As GenInteger.Int16Pair = WordFindFrag(WrdLst, "LEFT")
                                        Dim DirRgt As GenInteger.Int16Pair = WordFindFrag(WrdLst, "RIGHT")
                                        If DirLft.Item1 > -1 OrElse DirRgt.Item1 > -1 Then
                                            If PolLst.Count > 1 Then ' Should have had previous point, should be at least one or two points down the road
                                                ' Example: an arc of 50 on a radius of 100 gives
                                                ' CrvRad 0.5 radians (about 28.65 degrees) and a
                                                ' bulge of tan(0.125), about 0.1257. The center
                                                ' TanPnt is set off square to the previous course by
                                                ' the radius, the end point is the current point
                                                ' turned about the center by the delta, and the
                                                ' chord from the current point is about 49.48.
                                                Dim CrvRad As Double = DotVal / CrvVal
                                                Dim TanDis As Double = Math.Tan(CrvRad / 4)
                                                Dim TotPnt As Teigha.Geometry.Point3d = PolLst.Item(PolLst.Count - 1)
                                                Dim PrvAzi As Double = SupExtMath.Azimuth(PolLst.Item(PolLst.Count - 2), TotPnt)
                                                ' DirRgt.Item1 > 0 tests the index of RIGHT; a right
                                                ' curve puts the center at the previous azimuth plus
                                                ' 90 and a left one at plus 270.
                                                Dim TanAng As Double = IIf(DirRgt.Item1 > 0, PrvAzi + 90, PrvAzi + 270)
                                                Dim TanPnt As Teigha.Geometry.Point3d = SupExtMath.PntPolar(TotPnt, TanAng, CrvVal, Double.MinValue)
                                                Dim CrvAzi As Double = SupExtMath.Azimuth(TanPnt, TotPnt)
                                                Dim ChdAng As Double = IIf(DirRgt.Item1 > 0, CrvAzi + GenDouble.ToDegrees(CrvRad), CrvAzi - GenDouble.ToDegrees(CrvRad))
                                                Dim ChdPnt As Teigha.Geometry.Point3d = SupExtMath.PntPolar(TanPnt, ChdAng, CrvVal, Double.MinValue)
                                                ' The bearing and distance are replaced by the
                                                ' computed chord, with the distance rounded to two
                                                ' places.
                                                BrgTxt = GenFormat.FmtBearing(SupExtMath.Azimuth(TotPnt, ChdPnt), 0, 2)
                                                DisTxt = SupExtMath.Distance(TotPnt, ChdPnt, False).ToString("0.00")
                                                CrvTxt = IIf(DirRgt.Item1 > 0, GenDouble.Inverted(TanDis).ToString, TanDis.ToString) ' Positve or Negative
                                                If SrwCrv.Item1 > -1 AndAlso SrwCrv.Item2 > -1 Then GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwCrv.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwCrv.Item2).WrdEnd), ClrArc)
                                                GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwRad.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwRad.Item2).WrdEnd), ClrArc)
                                                GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(DotDis.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(DotDis.Item2).WrdEnd), ClrArc)
                                                If FrmDrk Then ' Set foreground
                                                    If SrwCrv.Item1 > -1 AndAlso SrwCrv.Item2 > -1 Then GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwCrv.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwCrv.Item2).WrdEnd), Color.Black)
                                                    GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(SrwRad.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(SrwRad.Item2).WrdEnd), Color.Black)
                                                    GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(DotDis.Item1).WrdBeg), CShort(TotOff + WrdLst.Item(DotDis.Item2).WrdEnd), Color.Black)
                                                End If
                                                SrwDon = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' From here SrwFnd means a curve was solved, and it decides whether the
                        ' bulge cell is shaded gray.
                        SrwFnd = SrwDon
                    End If
                    ' Scans backwards for the last TO that does not follow CURVE. The words after
                    ' it, skipping one leading A, AN or THE, become the remark in column 5, so "TO
                    ' THE POINT OF BEGINNING" gives "POINT OF BEGINNING"; a TO at the end takes
                    ' nothing.
                    Dim RemTxt As String = ""  ' Possible remaining string like BP called by.
                    Dim RemLst As New List(Of String) From {"A", "AN", "THE"}
                    For RemInt As Int32 = WrdLst.Count - 1 To 0 Step -1  ' Count backwards to find " TO "
                        WrkTmp = WrdLst.Item(RemInt)
                        If WrkTmp.WrdStr = "TO" AndAlso Not WrdLst.Item(RemInt - 1).WrdStr = "CURVE" Then   '  TO in string and not part of "ARC TO"
                            Dim RemBeg As Int32 = RemInt + 1
                            If RemBeg < WrdLst.Count AndAlso RemLst.Contains(WrdLst.Item(RemBeg).WrdStr) Then RemBeg += 1
                            If RemBeg > WrdLst.Count - 1 Then Exit For
                            RemTxt = JoinItems(WrdLst, RemBeg, WrdLst.Count - 1, " ")
                            ' Addendum extending ahead one character 08/13/14
                            GenRichTextBox.SetBackColor(DesTxt, CShort(TotOff + WrdLst.Item(RemBeg).WrdBeg), CShort(TotOff + WrdLst.Item(WrdLst.Count - 1).WrdEnd) - 1, ClrRem)
                            If FrmDrk Then ' Set foreground color
                                GenRichTextBox.SetForeColor(DesTxt, CShort(TotOff + WrdLst.Item(RemBeg).WrdBeg), CShort(TotOff + WrdLst.Item(WrdLst.Count - 1).WrdEnd) - 1, Color.Black)
                            End If
                            Exit For
                        End If
                    Next
                    BrgTxt = BrgTxt.Replace("-", "") ' 08/13/2015 Kludge to kill trailing "-"
                    ' The bulge cell gets a number only when a curve value was produced, otherwise
                    ' an empty string, which DrwRes_Click reads as a straight segment.
                    WrkGrd.Rows.Add(BrgTxt, GenStrings.ToDouble(DisTxt), IIf(GenStrings.IsValid(CrvTxt), GenStrings.ToDouble(CrvTxt), ""), "", "", RemTxt)
                    ' Gray marks the bulge cell as not a solved curve; WrkGrd_CellEnter keeps the
                    ' curve panel disabled for gray cells.
                    If Not SrwFnd Then WrkGrd.Item(2, WrkGrd.Rows.Count - 1).Style.BackColor = Color.LightGray
                    ' Grid Calculation
                    If GenStrings.IsValid(BrgTxt) AndAlso GenStrings.IsValid(DisTxt) Then
                        Dim cbr As Double = GenConvert.Brg2Az(BrgTxt)
                        Dim cds As Double = GenStrings.ToDouble(DisTxt)
                        PolPnt = SupExtMath.PntPolar(PolPnt, cbr, cds, Double.MinValue)
                        PolLst.Add(PolPnt)
                    End If
                    GenSystem.DoEvents()
                End If
                ' Adds one to the line length for the line break, so the next line's offsets line
                ' up in DesTxt.
                TotOff = TotOff + (LinTxt.Length + 1)
            Next
            ' After all lines: fills coordinates and closure, clears the grid selection and the
            ' caret, then shows the results tab.
            CalcGrid()
            WrkGrd.CurrentCell = Nothing
            DesTxt.SelectionStart = 0
            DesTxt.SelectionLength = 0
            If FrmDrk = False Then DesTxt.BackColor = SystemColors.Window
            TabCon.SelectTab(1)
        End If
    End Sub
    ''' <summary>
    ''' The Res handlers pass the whole grid, start row included, to shared export helpers.
    ''' </summary>
    Private Sub ResBro_Click(sender As Object, e As EventArgs) Handles ResBro.Click
        ' Send Results to Browser
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub
    Private Sub ResCpy_Click(sender As Object, e As EventArgs) Handles ResCpy.Click
        ' Send Results to Clipboard
        GenDataGrid.SendToClipboard(WrkGrd)
    End Sub
    Private Sub ResExl_Click(sender As Object, e As EventArgs) Handles ResExl.Click
        ' Send Results To Excel
        GenDataGrid.SendToExcel(WrkGrd, True)
    End Sub
    Private Sub ResSav_Click(sender As Object, e As EventArgs) Handles ResSav.Click
        ' Send Results To File
        GenDataGrid.SendToFile(WrkGrd)
    End Sub
    Private Sub ResTbl_Click(sender As Object, e As EventArgs) Handles ResTbl.Click
        ' Send Results To Table
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub
    Private Sub ResWrd_Click(sender As Object, e As EventArgs) Handles ResWrd.Click
        ' Send Results To Word
        GenDataGrid.SendToWord(WrkGrd, True)
    End Sub
    ''' <summary>
    ''' Applies one arithmetic step to every course distance, so "* 3.2808" turns 100 into 328.08.
    ''' The entry must be an operator and a number separated by one space, and anything else is
    ''' ignored. Coordinates are not updated here, so CalcGrid has to run afterwards; the last entry
    ''' that was applied becomes the next default.
    ''' </summary>
    Private Sub SclDis_Click(sender As Object, e As EventArgs) Handles SclDis.Click
        ' Scale Grid Displacements by Applier
        Dim AppMsg As String = ""
        AppMsg &= "Enter a code and factor to apply to the distances shown in the grid." & vbCrLf & vbCrLf
        AppMsg &= "Examples Below:" & vbCrLf
        AppMsg &= "+ 0.0001 (Add 0.0001)" & vbCrLf
        AppMsg &= "- 0.0001 (Subtract 0.0001)" & vbCrLf
        AppMsg &= "* 3.2808 (Multiply by 3.2808)" & vbCrLf
        AppMsg &= "/ 0.3048 (Divide by 0.3048)" & vbCrLf
        AppMsg &= vbCrLf
        AppMsg &= "After applying factors be sure to recalculate!" & vbCrLf & vbCrLf
        Dim AppSeg As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "AppFac", "* 1.0")
        Dim RetVal As String = InputBox(AppMsg, "Factor Distances", AppSeg)
        ' A cancelled box returns an empty string, and the unchanged default "* 1.0" is treated as
        ' no change.
        If RetVal.Length > 0 AndAlso Not RetVal = "* 1.0" Then
            AppSeg = RetVal
            Dim AppLst As New List(Of String)(AppSeg.Trim().Split(New Char() {" "c}))
            If AppLst.Count = 2 Then   ' Two elements
                ' Starts at 1 to skip the start row; rows with an empty distance cell are left
                ' alone, and an unknown operator writes the distance back unchanged.
                For AppInd As Integer = 1 To WrkGrd.Rows.Count - 1
                    If WrkGrd.Item(1, AppInd).Value.ToString.Length > 0 Then ' Stupid distance should have "length"
                        Dim AppVal As Double = GenStrings.ToDouble(AppLst.Item(1))
                        Dim WrkDis As Double = CDbl(WrkGrd.Item(1, AppInd).Value)
                        Select Case AppLst.Item(0) ' Move it
                            Case "+" : WrkDis = WrkDis + AppVal
                            Case "-" : WrkDis = WrkDis - AppVal
                            Case "*" : WrkDis = WrkDis * AppVal
                            Case "/" : WrkDis = WrkDis / AppVal
                        End Select
                        WrkGrd.Item(1, AppInd).Value = WrkDis
                    End If
                Next
                GenRegistry.RegPutValue("MapWorks", ObjKey, "AppFac", AppSeg)
            End If
        End If
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Display Help
        SupExtEditor.ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' When a course row's bulge cell is entered, clears the curve fields. If the cell is not gray
    ''' and holds a nonzero bulge, it solves the curve from that bulge and the chord between the
    ''' previous row's and this row's coordinates, and shows the results to eight places. CrvLyo is
    ''' enabled only for such a non-gray bulge cell, so entering any other cell disables it.
    ''' </summary>
    Private Sub WrkGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
        Dim EdtBol As Boolean = False
        If e.RowIndex > 0 AndAlso e.ColumnIndex = 2 Then   ' Kludge locked to colum 2
            CmdLst.SelectedIndex = -1
            FAL.Text = ""
            FBF.Text = ""
            FCL.Text = ""
            FDA.Text = ""
            FED.Text = ""
            FMO.Text = ""
            FRD.Text = ""
            FTD.Text = ""
            If WrkGrd.Item(2, e.RowIndex).Style.BackColor <> Color.LightGray Then
                Dim DAngle As Double = GenStrings.ToDouble(WrkGrd.Item(2, e.RowIndex).Value.ToString)
                If DAngle.Equals(0) = False Then
                    Dim CrvBeg As Teigha.Geometry.Point3d = GridPoint(e.RowIndex - 1)
                    Dim CrvEnd As Teigha.Geometry.Point3d = GridPoint(e.RowIndex - 0)
                    Dim DDistn As Double = SupExtMath.Distance(CrvBeg, CrvEnd, False)
                    Dim ExCrv As New ExtCurveX("BC", DAngle, DDistn)
                    If ExCrv.CrvSol Then
                        FAL.Text = ExCrv.ArcLen.ToString("N8")
                        FBF.Text = ExCrv.BulFac.ToString("N8")
                        FCL.Text = ExCrv.ChdDis.ToString("N8")
                        FDA.Text = ExCrv.TotDeg.ToString("N8")
                        FED.Text = ExCrv.ExtDis.ToString("N8")
                        FMO.Text = ExCrv.MidOrd.ToString("N8")
                        FRD.Text = ExCrv.Radius.ToString("N8")
                        FTD.Text = ExCrv.TanLen.ToString("N8")
                    End If
                End If
                EdtBol = True
            End If
        End If
        CrvLyo.Enabled = EdtBol
        WrkGrd.Refresh()
    End Sub
    ''' <summary>
    ''' Traverses from row 0's northing and easting. Each course row with a valid bearing and
    ''' distance moves the point by azimuth and distance and adds to the total length; rows without
    ''' both repeat the previous point. Curved rows hold chords in column 1, so the walk follows the
    ''' chords.
    ''' </summary>
    Private Sub CalcGrid()

        Dim StaNor As Double = CDbl(WrkGrd.Rows(0).Cells(3).Value)
        Dim StaEas As Double = CDbl(WrkGrd.Rows(0).Cells(4).Value)
        Dim StaPtw As New Teigha.Geometry.Point3d(StaEas, StaNor, 0)
        Dim GrdPtw As Teigha.Geometry.Point3d = StaPtw
        Dim GrdLen As Double = 0
        ' Calc grid points
        For Ind As Integer = 1 To WrkGrd.Rows.Count - 1
            Dim DirStr As String = WrkGrd.Item(0, Ind).Value
            Dim DisStr As String = WrkGrd.Item(1, Ind).Value
            If GenStrings.IsValid(DirStr) And GenStrings.IsValid(DisStr) Then  ' Valid string?
                Dim DirAng As Double = GenConvert.Brg2Az(DirStr)
                Dim DisCal As Double = GenStrings.ToDouble(DisStr)
                GrdPtw = SupExtMath.PntPolar(GrdPtw, DirAng, DisCal, Double.MinValue)
                GrdLen = GrdLen + DisCal
            End If
            WrkGrd.Item(3, Ind).Value = GrdPtw.Y
            WrkGrd.Item(4, Ind).Value = GrdPtw.X
        Next
        ' Set control data
        CloNor.Text = Format(Math.Abs(GrdPtw.Y - StaPtw.Y), "0.0000")
        CloEas.Text = Format(Math.Abs(Math.Abs(GrdPtw.X - StaPtw.X)), "0.0000")
        CloAzi.Text = GenFormat.FmtDmsAng(SupExtMath.Azimuth(GrdPtw, StaPtw), 0)
        Dim lnDis As Double = SupExtMath.Distance(GrdPtw, StaPtw, False) ' Line distance
        If lnDis > 0 Then
            Dim ratVal As Double = GrdLen / lnDis ' Ratio
            If ratVal > 1000000 Then
                CloRat.Text = "1/1,000,000+"
            Else
                CloRat.Text = "1/" & Format(ratVal, "#,###")
            End If
        Else
            CloRat.Text = "1/Infinity"
        End If
        ' Display Fields
        CloErr.Text = Format(lnDis, "0.0000")
        CloDis.Text = Format(GrdLen, "0.000")
    End Sub
    ''' <summary>
    ''' Rewrites upper-case text as course lines that each start with THENCE. When THENCE is
    ''' present, connector phrases, punctuation, tabs and abbreviations are normalized and numbered
    ''' courses become THENCE. The text is then split on carriage returns, keeping only the trimmed
    ''' pieces that begin with THENCE, joined by CrLf. Without THENCE, each line of the text gets
    ''' THENCE put in front.
    ''' </summary>
    Private Function DataEval(ByVal ParTxt As String) As String
        ' Convert string data to label data
        Dim RtnTxt As String = ""
        If ParTxt.Contains("THENCE") Then
            ParTxt = ParTxt.Replace(vbCrLf, vbCrLf)
            ParTxt = ParTxt.Replace("THENCE CONTINUE", "THENCE")
            ParTxt = ParTxt.Replace("THENCE RUN", "THENCE")
            ParTxt = ParTxt.Replace(": THENCE", vbCrLf & "THENCE")  ' 08/12/2014
            ParTxt = ParTxt.Replace("CURVE TURNING", "CURVE")  ' Remove junk
            ParTxt = ParTxt.Replace("RIGHT OF WAY", "ROW")  ' Square away right-of-way
            ParTxt = ParTxt.Replace("AND RUNNING", "")  ' Remove junk
            ParTxt = ParTxt.Replace("(", "")  ' Remove open parentheses
            ParTxt = ParTxt.Replace(")", "")  ' Remove close parentheses
            ParTxt = ParTxt.Replace(",", "")  ' Remove commas
            ParTxt = ParTxt.Replace("' ", "")  ' Remove errant distance foot marking
            ' Bare line feeds become spaces, so a course wrapped over several lines becomes one
            ' run of text; breaks are put back after semicolons and, when the text then holds no
            ' CrLf, before each THENCE.
            ParTxt = ParTxt.Replace(vbLf, " ")  ' Remove line feed
            ParTxt = ParTxt.Replace(vbTab, " ")  ' Remove tab
            ParTxt = ParTxt.Replace(Chr(147), """"c)  ' Smart Quotes
            ParTxt = ParTxt.Replace(Chr(148), """"c)  ' Smart Quotes
            ParTxt = ParTxt.Replace("; ", ";" & vbCrLf)  ' Previously removed carriage return-line feed
            ParTxt = ParTxt.Replace("%%d", "°")  ' Autocad text string
            ParTxt = ParTxt.Replace("º", "°")  ' Lower Case Demented Mdash
            ParTxt = ParTxt.Replace("DEG ", "DEGREES ")  ' Clear "DEG"
            ParTxt = ParTxt.Replace("DEG.", "DEGREES")  ' Clear "DEG."
            ParTxt = ParTxt.Replace("MIN ", "MINUTES ")  ' Clear "MIN"
            ParTxt = ParTxt.Replace("MIN.", "MINUTES")  ' Clear "MIN."
            ParTxt = ParTxt.Replace("SEC ", "SECONDS ")  ' Clear "SEC"
            ParTxt = ParTxt.Replace("SEC.", "SECONDS")  ' Clear "SEC."
            ' Actually 08/12/2014 or so ... Kludge to try to correct format
            For InsInt As Int32 = 0 To 9
                ParTxt = ParTxt.Replace(" " & InsInt.ToString & "°", " 0" & InsInt.ToString & "°")   ' Inserts a preceeding zero in degree minute second formatted bearing
                ParTxt = ParTxt.Replace(" N" & InsInt.ToString, " N " & InsInt.ToString)  ' Same thing with quadrants
                ParTxt = ParTxt.Replace(" S" & InsInt.ToString, " S " & InsInt.ToString)
            Next
            ParTxt = ParTxt.Replace("""E ", """ E ")
            ParTxt = ParTxt.Replace("""W ", """ W ")
            ' Counts down so "12. " is replaced before "2. " could match its tail and leave a
            ' stray 1.
            For CouInt As Int32 = 99 To 1 Step -1  ' Find and replace course number
                ParTxt = ParTxt.Replace(CouInt.ToString & ". ", "THENCE ")
            Next
            ParTxt = GenStrings.StripDouble(ParTxt)
            Dim CouHld As New List(Of String)
            If ParTxt.Contains(vbCrLf) = False Then ParTxt = ParTxt.Replace("THENCE", vbCrLf & "THENCE")  ' Singles CrLf Junk 08/12/2014
            ' Pieces that follow a CrLf start with a line feed, which Trim removes before the
            ' THENCE test.
            Dim CouLst As New List(Of String)(ParTxt.Split(CChar(vbCr)))
            For Each ParLin As String In CouLst
                If ParLin.Trim.StartsWith("THENCE") Then CouHld.Add(ParLin.Trim)
            Next
            RtnTxt = GenStrings.Joined(CouHld, vbCrLf)
        Else
            ' Without THENCE, "N 45 E 100.00" and "S 10 W 50.00" on two lines become two lines
            ' each starting with "THENCE ". The carriage return is the separator when present,
            ' otherwise the line feed. Trailing separators are dropped first so no empty course is
            ' made, and text with neither character builds nothing before StripDouble.
            ParTxt = ParTxt.Replace("COURSE:", "")  ' Remove starting course number string in ProjNot document
            ParTxt = ParTxt.Replace(vbTab, " ") ' Remove tabs from ProjNot document
            Dim CruCha As String = ""
            If ParTxt.Contains(vbCr) Then
                CruCha = vbCr
            ElseIf ParTxt.Contains(vbLf) Then
                CruCha = vbLf
            End If
            If GenStrings.IsValid(CruCha) Then
                Do While ParTxt.EndsWith(CruCha) = True
                    ParTxt = ParTxt.Substring(0, ParTxt.Length - CruCha.Length)  ' Remove trailing CrLf or LfLf or CrCr constructs
                Loop
                Dim CouLst As New List(Of String)(ParTxt.Split(CChar(CruCha)))
                For Each ParLin As String In CouLst
                    RtnTxt &= "THENCE " & ParLin & vbLf  ' Build text string
                Next
            End If
            RtnTxt = GenStrings.StripDouble(RtnTxt)
        End If
        Return RtnTxt
    End Function
    ''' <summary>
    ''' Reads a row's northing (column 3) and easting (column 4) as a point with X as easting and Y
    ''' as northing, the same mapping CalcGrid and DrwRes_Click use.
    ''' </summary>
    Private Function GridPoint(ByVal RowInd As Integer) As Teigha.Geometry.Point3d
        Dim PtaNor As Double = CDbl(WrkGrd.Rows(RowInd).Cells(3).Value)
        Dim PtaEas As Double = CDbl(WrkGrd.Rows(RowInd).Cells(4).Value)
        Return New Teigha.Geometry.Point3d(PtaEas, PtaNor, 0)
    End Function
    ''' <summary>
    ''' Empties the grid and adds the start row at northing 5000 and easting 10000 with the remark
    ''' POB; its bearing, distance and bulge cells are grayed.
    ''' </summary>
    Private Sub FormatGrid()
        WrkGrd.Rows.Clear()
        WrkGrd.Rows.Add(Nothing, Nothing, Nothing, 5000.0, 10000.0, "POB")
        For Ind As Integer = 0 To 2
            WrkGrd.Item(Ind, WrkGrd.Rows.Count - 1).Style.BackColor = Color.LightGray  ' Disable last row
        Next
    End Sub
    ''' <summary>
    ''' Selects all of DesTxt, with MaxLength as the length so all text is covered, to reset colors
    ''' in the light theme and set bullets, then clears the selection so highlighting starts from
    ''' plain text.
    ''' </summary>
    Private Sub FormatPage()
        DesTxt.BulletIndent = 20
        DesTxt.SelectionStart = 0
        DesTxt.SelectionLength = DesTxt.MaxLength
        If FrmDrk = False Then
            DesTxt.SelectionColor = Color.Black  ' Set foreground color
            DesTxt.SelectionBackColor = Color.White  ' Set background color
        End If
        DesTxt.SelectionBullet = True  ' Does nothing to richtextbox control façade
        DesTxt.SelectionStart = 0
        DesTxt.SelectionLength = 0
    End Sub
    ''' <summary>
    ''' Returns -1 in both items when the keyword is missing. Item1 moves to each match until a
    ''' following word other than OF, TO or THE is found, which becomes Item2; a keyword with no
    ''' such word after it leaves Item2 at -1.
    ''' </summary>
    Private Function WordFindFrag(ByRef WrdLst As List(Of WordIndex), ByVal FndStr As String) As GenInteger.Int16Pair
        Dim IntPai As New GenInteger.Int16Pair
        IntPai.Item1 = -1
        IntPai.Item2 = -1
        ' Ignore "OF", "TO", "THE"
        Dim SrwIgn As New List(Of String) From {"OF", "TO", "THE"}
        For WrdInd = 0 To WrdLst.Count - 1
            If WrdLst.Item(WrdInd).WrdStr = FndStr Then
                IntPai.Item1 = CShort(WrdInd)
            ElseIf IntPai.Item1 > -1 AndAlso Not SrwIgn.Contains(WrdLst.Item(WrdInd).WrdStr) Then
                IntPai.Item2 = CShort(WrdInd) : Exit For
            End If
        Next
        Return IntPai
    End Function
    ''' <summary>
    ''' Removes entries by index from the highest down, so each removal leaves the indices still to
    ''' come unchanged; DelLst must be ascending, as PrcTxt_Click builds it, and the caller's list
    ''' is left reversed.
    ''' </summary>
    Private Sub DeleteItems(ByRef WrdLst As List(Of WordIndex), ByVal DelLst As List(Of Int32))
        DelLst.Reverse()  ' Reverse key list
        For Each Value As Int32 In DelLst
            WrdLst.RemoveAt(Value)
        Next
    End Sub
    ''' <summary>
    ''' Joins words BegInd through EndInd inclusive with SepChr between them; the separator is added
    ''' only once the result is non-empty, so N, 45, E gives "N45E" with "" and "N 45 E" with " ".
    ''' </summary>
    Private Function JoinItems(ByRef WrdLst As List(Of WordIndex), ByVal BegInd As Integer, ByVal EndInd As Integer, Optional SepChr As String = "") As String
        Dim SrwRtn As String = ""
        For Ind As Integer = BegInd To EndInd
            SrwRtn &= IIf(GenStrings.IsValid(SrwRtn), SepChr, "")
            SrwRtn &= WrdLst.Item(Ind).WrdStr
        Next
        Return SrwRtn
    End Function
End Class
