' Shows the survey points of a chosen group as an HTML table in the embedded browser, with columns
' picked and ordered in a field grid. Load restores settings from the registry, merges saved
' fields with defaults into the grid, and keeps IsInit set so control events do nothing meanwhile.
' Shown calls the group handler, which loads the points, adds group-specific extended-field rows
' tagged "X", converts to latitude/longitude when a coordinate system is assigned, and then calls
' GenRep_Click. GenRep_Click rebuilds RepHdr and RepTbl, which the formatting handlers reuse to
' re-render without rebuilding. FormClosing writes the non-extended grid rows back in their
' current order.
Imports System.Data
Imports System.Linq
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms
Imports Teigha.Geometry
Imports DotNetSupp


Public Class PntInqReport

    ''' <summary>
    ''' Stays True from construction until the end of Load; every handler that checks it returns
    ''' early, so filling the controls with their initial values cannot trigger a report before any
    ''' points are loaded.
    ''' </summary>
    Private IsInit As Boolean = True
    Private RepTit As String = ""
    ''' <summary>
    ''' RepHdr and RepTbl are rebuilt by GenRep_Click and reused unchanged by the title and
    ''' formatting handlers, which only re-render them.
    ''' </summary>
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)
    ''' <summary>
    ''' Replaced on each group change; NameIndex values index this list, and CnvPts is built from it
    ''' in the same order, so one index serves both.
    ''' </summary>
    Private PntLst As New List(Of SurveyPoint)               'list of survey points
    ''' <summary>
    ''' Only filled when the project has a coordinate system assigned; while it is empty the
    ''' latitude and longitude cells are left blank.
    ''' </summary>
    Private CnvPts As New List(Of Point3d)                   'list of geographic coordinates
    ''' <summary>
    ''' Used as the registry subkey under "MapWorks" for all saved settings and as the help topic.
    ''' </summary>
    Private ObjKey As String = "PntInqRep"


    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub


    ''' <summary>
    ''' Each grid row not tagged "X" is saved as "Fld000", "Fld001" and so on in the grid's current
    ''' order, so a reordered layout comes back the same way on the next Load; extended rows are
    ''' skipped because they depend on the group.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        'save dialog values
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RepTit", RepTit)

        'save field settings
        Dim FldCnt As Integer = 0                               'field count
        For FldIdx As Integer = 0 To FldGrd.RowCount - 1                'loop through all rows
            If FldGrd.Rows(FldIdx).Tag <> "X" Then
                Dim OutKey As String = "Fld" & Format(FldCnt, "000")
                ' Stored as "key¦flag¦heading" with the colon removed. A checked "PntNor:" row
                ' headed "Northing" gives "PntNor¦1¦Northing", since CType(True, Integer) is -1 in
                ' VB and Math.Abs turns it into 1.
                Dim OutVal As String = FldGrd(0, FldIdx).Value.ToString.Replace(":", "") &
                                       "¦" & Math.Abs(CType(FldGrd(1, FldIdx).Value, Integer)) & "¦" & FldGrd(2, FldIdx).Value
                GenRegistry.RegPutValue("MapWorks", ObjKey, OutKey, OutVal)
                FldCnt += 1                                     'increment field counter
            End If
        Next FldIdx

        'save field count
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldCnt)
    End Sub


    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'enable darktheme
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        'add mapworks to dialog title
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        'add fonts to list
        For Each MyFamily As FontFamily In FontFamily.Families
            HtmFnt.Items.Add(MyFamily.Name)
        Next MyFamily


        '***** READ REGISTRY *****

        VerSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        TolVal.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 250.0)
        RepTit = GenRegistry.RegGetValue("MapWorks", ObjKey, "RepTit", "Point Report")

        ' read list of field out field names
        Using TX As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            'get field settings from registry
            Dim RegFld As New Dictionary(Of String, String)
            ' Each stored entry is split on "¦" into its key and a "flag¦heading" value; the grid
            ' rows are later added in this dictionary's enumeration order.
            For RegIdx As Integer = 0 To CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0), Integer) - 1
                Dim RegVal = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "Fld" & Format(RegIdx, "000"), ""), String) 'get registry key value
                Dim RegPrt = New List(Of String)(RegVal.Split("¦"))                                                      'split key value into parts
                RegFld.Add(RegPrt(0), RegPrt(1) & "¦" & RegPrt(2))                                                       'add registry key value to registry dictionary
            Next RegIdx

            'add algnment list to alignments combo box
            Dim AliLst As List(Of String) = Alignments.GetList
            ' With no alignments the alignment list stays disabled, so its SelectedIndex stays -1
            ' and GenRep_Click never computes station or offset.
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
            Else
                Me.AliLbl.Enabled = False
                Me.AliLst.Enabled = False
                Me.TolLbl.Enabled = False
                Me.TolVal.Enabled = False
            End If


            '***** LOAD REPORT FIELDS *****

            'build list of default fields
            Dim DefFld As New List(Of String)
            ' Each default is "key¦shown¦heading"; only the first five start checked.
            DefFld.Add("PntNum¦1¦Point")
            DefFld.Add("PntNor¦1¦Northing")
            DefFld.Add("PntEas¦1¦Easting")
            DefFld.Add("PntElv¦1¦Elevation")
            DefFld.Add("PntDes¦1¦Description")
            DefFld.Add("PntRaw¦0¦Raw Description")
            DefFld.Add("PntLat¦0¦Latitude")
            DefFld.Add("PntLon¦0¦Longitude")
            DefFld.Add("PntLay¦0¦Layer")
            DefFld.Add("AliSta¦0¦Station")
            DefFld.Add("AliOfs¦0¦Offset")
            DefFld.Add("AliNam¦0¦Alignment")

            'add non registry default fields to registry fields
            For Each FldStr As String In DefFld
                Dim FldLst = New List(Of String)(FldStr.Split("¦"))
                ' A default is added only when its key was not saved, so saved visibility and
                ' headings take priority; on a first run all twelve defaults appear in this order.
                If Not RegFld.ContainsKey(FldLst(0)) Then   'if default field not in registry then
                    RegFld.Add(FldLst(0), FldLst(1) & "¦" & FldLst(2))
                End If
            Next FldStr

            'add registry field names to field grid
            For Each RegPtr As KeyValuePair(Of String, String) In RegFld
                Dim DefLst As List(Of String) = New List(Of String)(RegPtr.Value.Split("¦"))
                ' The trailing colon forms the grid names such as "PntNum:" that GenRep_Click
                ' matches; the "1" or "0" flag becomes the checkbox value through CType.
                Me.FldGrd.Rows.Add(RegPtr.Key & ":", CType(DefLst(0), Boolean), DefLst(1))
            Next RegPtr

            'add group name to group list
            GrpLst.Items.AddRange(Points.GroupNames.ToArray)

        End Using

        'format the web browser
        HtmBdr.Checked = SupExtWebBrowser.ReportBorder(WebWin)                      'set html border
        HtmFnt.Text = SupExtWebBrowser.ReportFont(WebWin)                           'set html font
        ' The size and padding lists are offset by one, so index 0 stands for value 1; the
        ' decimals list index equals the decimal count.
        HtmSiz.SelectedIndex = SupExtWebBrowser.ReportSize(WebWin) - 1              'set html size
        HtmPad.SelectedIndex = SupExtWebBrowser.ReportPadding(WebWin) - 1           'set html padding
        NumDec.SelectedIndex = SupExtWebBrowser.ReportDecimals(WebWin)              'set html decimals
        UseCom.Checked = SupExtWebBrowser.ReportCommas(WebWin)                      'set html commas
        ' Set while IsInit is still True, so the group handler ignores it; the first report is
        ' produced from Shown instead.
        GrpLst.Text = "_All Points"                                                 'initialize with all points

        ' show keypreview
        Me.KeyPreview = True            'indicate keypreview is active
        ' From here on, control events regenerate the report.
        IsInit = False                  'indicate events can fire

    End Sub


    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Lets the form finish painting before the group is loaded and the report is built.
        GenSystem.DoEvents()
        GrpLst_SelectedIndexChanged(Nothing, Nothing)       'generate the report
        FldGrd.CurrentCell = Nothing                        'set no cell active
    End Sub


    'generate the report
    Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click
        ' GenRep_Click builds the header and table from PntLst and the checked grid rows, then
        ' renders them.
        Using TX As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            ' For an empty group the browser is blanked and RepHdr and RepTbl keep their previous
            ' contents, so later formatting changes re-render the old report.
            If PntLst.Count > 0 Then

                'get alignment info
                Dim AliInf As New Alignments.AlignInfo

                'bild the name index
                Dim NamIdx As SortedDictionary(Of String, Integer) = Points.NameIndex(PntLst)

                'set report header
                RepHdr = New Dictionary(Of String, String)
                RepHdr.Add("Drawing:", SupExtEditor.DwgFull(SupExtEditor.ActEdt))
                RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))
                RepHdr.Add("Group:", GrpLst.Text)
                ' The alignment header and station/offset data appear only when an alignment is
                ' selected.
                If AliLst.SelectedIndex > -1 Then
                    RepHdr.Add("Alignment:", AliLst.Text.Replace("<none> | ", ""))
                    AliInf = Alignments.GetInfo(AliLst.Text)
                End If

                'create data table
                RepTbl = New DataTable
                ' These fields and the "X:" extended fields become String columns and every other
                ' field a Double column, so values placed in the other columns must be numeric;
                ' station is a string because it is formatted as "0+00.000".
                Dim ConPrp As New List(Of String)(New String() {"AliSta:", "AliNam:", "PntNum:", "PntDes:", "PntRaw:", "PntLat:", "PntLon:", "PntLay:"})
                For FldItm As Integer = 0 To FldGrd.RowCount - 1
                    If FldGrd.Item(1, FldItm).Value = True Then

                        'set column type to string for certain fields else double
                        Dim FldNam As String = FldGrd.Item(0, FldItm).Value
                        If ConPrp.Contains(FldNam) Or FldNam.StartsWith("X:") Then
                            ' The column name is the grid heading, and cells are later addressed
                            ' by that heading, so headings of checked rows must be distinct.
                            RepTbl.Columns.Add(FldGrd.Item(2, FldItm).Value, GetType(String))
                        Else
                            RepTbl.Columns.Add(FldGrd.Item(2, FldItm).Value, GetType(Double))
                        End If

                    End If
                Next FldItm

                'add point details to data table 
                For Each NamItm In NamIdx

                    'get survey point
                    Dim SrvPnt As SurveyPoint = PntLst(NamItm.Value)

                    'check alignment tolerance
                    Dim SrvSta As Double, SrvOff As Double
                    ' SrvTol is True only when an alignment is selected, StationOffset succeeds
                    ' and the absolute offset is within the tolerance. With a tolerance of 250, an
                    ' offset of -180 qualifies, while 300 leaves the station, offset and alignment
                    ' cells empty.
                    Dim SrvTol As Boolean = False
                    If AliLst.SelectedIndex > -1 Then
                        If Alignments.StationOffset(AliInf.HorOid, SrvPnt.Northing, SrvPnt.Easting, SrvSta, SrvOff) Then
                            If Math.Abs(SrvOff) <= TolVal.Value Then SrvTol = True
                        End If
                    End If

                    'add row to output datatable
                    Dim DatRow As DataRow = RepTbl.Rows.Add
                    For FldItm As Integer = 0 To FldGrd.RowCount - 1
                        If FldGrd.Item(1, FldItm).Value = True Then
                            Dim FldNam As String = FldGrd.Item(0, FldItm).Value
                            Select Case FldNam
                                Case "AliSta:"
                                    ' With NumDec "3" the pattern is "0+00.000", so a station of
                                    ' 1234.5678 shows as "12+34.568".
                                    If SrvTol Then DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvSta.ToString("0+00." & StrDup(GenStrings.ToInteger(NumDec.Text), "0"))
                                Case "AliOfs:"
                                    If SrvTol Then DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvOff
                                Case "AliNam:"
                                    If SrvTol Then DatRow.Item(FldGrd.Item(2, FldItm).Value) = AliLst.Text.Replace("<none> | ", "")
                                Case "PntNum:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Point
                                Case "PntNor:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Northing
                                Case "PntEas:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Easting
                                Case "PntElv:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Elevation
                                Case "PntRaw:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.RawDescription
                                Case "PntDes:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.FullDescription
                                Case "PntLat:"
                                    ' CnvPts is indexed with the same PntLst index as the point,
                                    ' relying on ToLatLon returning results in input order.
                                    If CnvPts.Count > 0 Then
                                        DatRow.Item(FldGrd.Item(2, FldItm).Value) = GenFormat.FmtLatitude(CnvPts.Item(NamItm.Value).Y, 2)
                                    End If
                                Case "PntLon:"
                                    If CnvPts.Count > 0 Then
                                        DatRow.Item(FldGrd.Item(2, FldItm).Value) = GenFormat.FmtLongitude(CnvPts.Item(NamItm.Value).X, 2)
                                    End If
                                Case "PntLay:"
                                    DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Layer
                                Case Else
                                    ' For an extended row the heading holds the extended field
                                    ' name, so it serves both as the column name and as the lookup
                                    ' key into SrvPnt.Extended.
                                    If FldNam.StartsWith("X:") AndAlso SrvPnt.Extended.Count > 0 Then
                                        Dim ExtKey As String = CType(FldGrd.Item(2, FldItm).Value, String)
                                        If SrvPnt.Extended.ContainsKey(ExtKey) Then
                                            DatRow.Item(FldGrd.Item(2, FldItm).Value) = SrvPnt.Extended.Item(ExtKey)
                                        End If
                                    End If
                            End Select
                        End If
                    Next FldItm
                Next NamItm

                'write the report
                SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

                'points not found
            Else
                WebWin.Navigate("about:blank")
                MsgBox("Group Contain No Points", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End Using
    End Sub


    'handle selected group change
    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        If Not IsInit Then

            'clear existing extended fields
            For RowIdx As Integer = FldGrd.Rows.Count - 1 To 0 Step -1
                If FldGrd.Rows(RowIdx).Tag = "X" Then FldGrd.Rows.RemoveAt(RowIdx)
            Next RowIdx

            'action upon group change
            Using TX As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

                'get selected points
                PntLst = Points.GetGroup(GrpLst.Text)

                'add extended fields
                If PointList.HasExtended(PntLst) Then
                    Dim XFldLst = PointList.FieldList(PntLst, True)
                    For FldIdx As Integer = 0 To XFldLst.Count - 1
                        ' Extended rows get names like "X:0000:", start unchecked and are headed
                        ' by the field name; the "X" tag marks them for removal on the next group
                        ' change and for exclusion when saving.
                        Dim NewRow As Integer = FldGrd.Rows.Add("X:" & FldIdx.ToString("0000") & ":", False, XFldLst(FldIdx))
                        FldGrd.Rows(NewRow).Tag = "X"
                    Next FldIdx
                End If

                'get geographic coordinates
                If Project.SystemAssigned Then CnvPts = Project.ToLatLon(PntLst.Select(Function(SvyPnt) SvyPnt.Location).ToList(), False)

                TX.Commit()

            End Using

            'run report
            GenRep_Click(Nothing, Nothing)

        End If
    End Sub


    'handle report title changes
    Private Sub HdrTxt_Click(sender As Object, e As EventArgs) Handles HdrTxt.Click
        ' InputBox returns an empty string on cancel; after trimming, the title is replaced only
        ' when GenStrings.IsValid accepts the text.
        Dim TitTxt As String = InputBox("Enter the text contents to use for the report title.  To create a new line " &
                                        "use the html <br> tag, here is a three line example." & vbCrLf & vbCrLf &
                                        "ABC Inc.<br>123 Main<br>Anytown, DC 12345", Me.Text, RepTit).Trim
        If GenStrings.IsValid(TitTxt) Then
            RepTit = TitTxt
            ' Re-renders the cached table with the new title without rebuilding it.
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub


    'move all rows to bottom
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
        ' Column order follows the grid row order, so each move rebuilds the table.
        GenDataGrid.MoveRowsToBottom(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub


    'move all rows down
    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
        GenDataGrid.MoveRowsDown(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub


    'move all rows to top
    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
        GenDataGrid.MoveRowsToTop(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub


    'move all rows up
    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
        GenDataGrid.MoveRowsUp(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub


    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
        If FldGrd.IsCurrentCellDirty Then
            ' Commits the checkbox edit at once; otherwise the grid keeps the new value pending
            ' until the cell loses focus and the rebuilt report would read the old one.
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            GenRep_Click(Nothing, Nothing)
        End If
    End Sub


    'show help
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub


    'handle browse export
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        SupExtWebBrowser.SendToBrowser(WebWin)
    End Sub


    'handle clipboard export
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        SupExtWebBrowser.SendToClipboard(WebWin)
    End Sub


    'handle excel export
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SupExtWebBrowser.SendToExcel(WebWin)
    End Sub


    'handle file export
    Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click
        Using FD As New SaveFileDialog
            FD.Filter = "All Supported Formats|*.csv;*.dbf;*.xml" &
                        "|Comma Separated Values File (*.csv)|*.csv" &
                        "|dBase III Database (*.dbf)|*.dbf" &
                        "|Extensible Markup Language (*.xml)|*.xml"
            FD.Title = "Specify Output File"
            ' The chosen file's extension selects the writer; any other extension writes nothing.
            If FD.ShowDialog() = DialogResult.OK Then
                ' The file's extension picks the format (the first filter lists all three).
                Select Case IO.Path.GetExtension(FD.FileName).ToUpper
                    Case ".CSV"
                        GenDataTable.SaveCSV(RepTbl, FD.FileName)
                    Case ".DBF"
                        GenDataTable.SaveDBF(RepTbl, FD.FileName)
                    Case ".XML"
                        GenDataTable.SaveXML(RepTbl, FD.FileName)
                End Select
            End If
        End Using
    End Sub


    'handle save to
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ' Opens the browser's own save dialog for the rendered HTML page.
        WebWin.ShowSaveAsDialog()
    End Sub


    'handle mtext export
    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        SupExtWebBrowser.SendToMtext(WebWin)
    End Sub


    'handle word export
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SupExtWebBrowser.SendToWord(WebWin)
    End Sub


    'handle change of html border
    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
        If Not IsInit Then
            SupExtWebBrowser.SetReportBorder(WebWin, HtmBdr.Checked)
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub


    'handle change of html font
    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            SupExtWebBrowser.SetReportFont(WebWin, HtmFnt.Text)
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub


    'handle change of html cell padding
    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            ' The padding value is parsed straight from the item text, so each item must be a
            ' plain integer.
            SupExtWebBrowser.SetReportPadding(WebWin, CInt(HtmPad.Text))
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub


    'handle change of html font size
    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character is parsed, so each size item must start with a single
            ' digit.
            SupExtWebBrowser.SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub


    'handle change of html decimal places
    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            ' A decimal change rebuilds the table through the GenRep button, because station
            ' strings embed the decimal count; the other formatting handlers only re-render.
            SupExtWebBrowser.SetReportDecimals(WebWin, CInt(NumDec.Text))
            GenRep.PerformClick()
        End If
    End Sub


    'handle change of html commas
    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            SupExtWebBrowser.SetReportCommas(WebWin, UseCom.Checked)
            SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

End Class
