' Builds a point stakeout report for a survey point group and renders it as HTML in WebWin,
' listing each point's angle, direction, distance, coordinates and optional alignment station and
' offset, as seen from an occupy point with a backsight. MainForm_Load restores the splitter,
' tolerance and field-grid settings from the registry and fills the combos while IsInit holds back
' change handlers, and MainForm_Shown then builds the first report. Picks, group changes and any
' edit or reorder of the field grid all lead to GenRep_Click, which rebuilds RepHdr and RepTbl
' from scratch. The HTML option handlers only re-render those cached fields, and
' MainForm_FormClosing writes the settings back and deletes the temporary group.
Imports System.Data
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.EditorInput
Imports Teigha.Colors
Imports Teigha.GraphicsInterface
Imports Teigha.GraphicsSystem
Imports Teigha.DataExchange
Imports DotNetSupp
Imports DotNetSupp.GenEnums

Public Class PntInqStakeout

    ''' <summary>
    ''' The last built title, header, table and footer are kept here so the HTML option handlers can
    ''' re-render the report without querying the drawing again.
    ''' </summary>
    Private RepTit As String = ""
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)

    ''' <summary>
    ''' Names the registry subkey under MapWorks that holds this form's settings, and is also the
    ''' help topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntInqStk"

    ''' <summary>
    ''' Hides the form so a point can be picked in the drawing, and copies the picked name into
    ''' BakNam only when the pick returns a valid object id. The report is not rebuilt here.
    ''' </summary>
    Private Sub BakPik_Click(sender As Object, e As EventArgs) Handles BakPik.Click

        FormHide(ActEdt, Me, False)
        Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim SelRes As PickPoint = SelectPoint("DS> Point:", Nothing)

            If SelRes.PntOid.IsValid Then
                BakNam.Text = SelRes.PntNam
            End If
            ThsTrn.Commit()
        End Using
        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Grid row order sets the table's column order, so each move is followed by a rebuild that
    ''' reorders the report columns.
    ''' </summary>
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
        GenDataGrid.MoveRowsToBottom(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
        GenDataGrid.MoveRowsDown(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
        GenDataGrid.MoveRowsToTop(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
        GenDataGrid.MoveRowsUp(FldGrd)
        GenRep_Click(Nothing, Nothing)
    End Sub

    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
        If FldGrd.IsCurrentCellDirty Then ' This fires the validation and commits the value
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Rebuilding here means that ticking a field or renaming its caption shows in the
            ' report at once, rather than after the cell loses focus.
            GenRep_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Both the occupy and the backsight must resolve to valid points and the group must hold
    ''' points. Otherwise a message is shown, and an empty group also blanks the browser. Each group
    ''' point other than the occupy and the backsight becomes one row, with one column for each
    ''' ticked field-grid row, in grid order.
    ''' </summary>
    Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click
        If GenStrings.IsValid(OccNam.Text) Or GenStrings.IsValid(BakNam.Text) Then
            Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim OccPnt As SurveyPoint = GetPoint(OccNam.Text)
                Dim BakPnt As SurveyPoint = GetPoint(BakNam.Text)

                If OccPnt.IsValid AndAlso BakPnt.IsValid Then
                    Dim GrpObj As List(Of SurveyPoint) = Points.GetGroup(GrpLst.Text)

                    If GrpObj.Count > 0 Then
                        Dim AliInf As New AlignInfo

                        Dim OccBak As Double = Azimuth(OccPnt.Location, BakPnt.Location)
                        Dim PntIdx As SortedDictionary(Of String, Integer) = Points.NameIndex(GrpObj)

                        ' A new dictionary is made on each run because Dictionary.Add throws on a
                        ' key that is already present, so adding to the previous header would
                        ' fail.
                        RepHdr = New Dictionary(Of String, String)
                        RepHdr.Add("Drawing:", SupExtEditor.DwgFull(SupExtEditor.ActEdt))
                        RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))
                        RepHdr.Add("Group:", GrpLst.Text)
                        RepHdr.Add("Occupy:", String.Format("P:{0} N:{1} E:{2}", OccNam.Text, OccPnt.Northing.ToString("0.0000"), OccPnt.Easting.ToString("0.0000")))
                        RepHdr.Add("Backsight:", String.Format("P:{0} N:{1} E:{2}", BakNam.Text, BakPnt.Northing.ToString("0.0000"), BakPnt.Easting.ToString("0.0000")))

                        ' The alignment header and AliInf are filled only when an alignment is
                        ' chosen. Otherwise AliInf stays a default instance and is never read,
                        ' because the station lookup below is guarded by the same test.
                        If AliLst.SelectedIndex > -1 Then
                            RepHdr.Add("Alignment:", AliLst.Text.Replace("<none> | ", ""))
                            AliInf = Alignments.GetInfo(AliLst.Text)
                        End If

                        'Build Table Structure
                        RepTbl = New DataTable
                        ' Lists the field codes whose values are written as text, such as the
                        ' formatted station, names, formatted angles and descriptions. Every other
                        ' ticked field gets a Double column.
                        Dim TxtCol As New List(Of String)({"AliSta:", "AliNam:", "AngRgt:", "AngAzi:", "AngBrg:", "PntNum:", "PntDes:",
                                                     "PntRaw:", "PntLat:", "PntLon:"})

                        'Add Active Columns to Table
                        For FldIdx As Integer = 0 To FldGrd.RowCount - 1
                            ' Grid column 0 holds the code, column 1 the tick and column 2 the
                            ' caption. The caption becomes the DataTable column name, so ticked
                            ' captions must be distinct or Columns.Add throws
                            ' DuplicateNameException.
                            If FldGrd.Item(1, FldIdx).Value = True Then
                                If TxtCol.Contains(CStr(FldGrd.Item(0, FldIdx).Value)) Then
                                    RepTbl.Columns.Add(CStr(FldGrd.Item(2, FldIdx).Value), GetType(String))
                                Else
                                    RepTbl.Columns.Add(CStr(FldGrd.Item(2, FldIdx).Value), GetType(Double))
                                End If
                            End If
                        Next FldIdx

                        'Fill Data Table
                        For Each GrpPnt As KeyValuePair(Of String, Integer) In PntIdx
                            ' PntIdx maps keys to positions in GrpObj. A SortedDictionary
                            ' enumerates in string key order, so a key "10" comes out before "2".
                            Dim CurPnt As SurveyPoint = GrpObj(GrpPnt.Value)

                            'Skip Occupy and Backsight Points
                            If CurPnt.Point <> OccNam.Text AndAlso CurPnt.Point <> BakNam.Text Then
                                ' InTol is set only when StationOffset succeeds and the absolute
                                ' offset is within AliTol. For example, a tolerance of 250 and an
                                ' offset of -300.5 gives 300.5 > 250, so the station, offset and
                                ' alignment cells stay empty while the other fields still fill.
                                Dim InTol As Boolean = False
                                Dim AliSta As Double, AliOfs As Double

                                If AliLst.SelectedIndex > -1 Then
                                    If Alignments.StationOffset(AliInf.HorOid, CurPnt.Northing, CurPnt.Easting, AliSta, AliOfs) AndAlso
                                            Math.Abs(AliOfs) <= AliTol.Value Then InTol = True
                                End If

                                ' The row is added empty and then filled field by field, so any
                                ' ticked field that no case assigns is left as DBNull.
                                Dim RepRow As DataRow = RepTbl.Rows.Add

                                For FldIdx As Integer = 0 To FldGrd.RowCount - 1
                                    If FldGrd.Item(1, FldIdx).Value = True Then
                                        Select Case FldGrd.Item(0, FldIdx).Value
                                            Case "AliSta:"
                                                If InTol Then RepRow.Item(FldGrd.Item(2, FldIdx).Value) = AliSta.ToString(MapDefault.AliStaFmt)
                                            Case "AliOfs:"
                                                If InTol Then RepRow.Item(FldGrd.Item(2, FldIdx).Value) = AliOfs
                                            Case "AliNam:"
                                                If InTol Then RepRow.Item(FldGrd.Item(2, FldIdx).Value) = AliLst.Text.Replace("<none> | ", "")
                                            Case "AngRgt:"
                                                ' Angle3P takes the occupy, backsight and current
                                                ' point, and the result is turned into DMS text,
                                                ' which is why AngRgt is one of the text columns.
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = FmtDmsAng(Angle3P(OccPnt.Location, BakPnt.Location, CurPnt.Location, True), 0)
                                            Case "AngAzi:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = Azimuth(OccPnt.Location, CurPnt.Location)
                                            Case "AngBrg:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = FmtBearing(Azimuth(OccPnt.Location, CurPnt.Location), 0, 0)
                                            Case "HorDis:"
                                                ' The same Distance call gives the horizontal
                                                ' distance with False and the slope distance with
                                                ' True.
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = Distance(OccPnt.Location, CurPnt.Location, False)
                                            Case "SlpDis:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = Distance(OccPnt.Location, CurPnt.Location, True)
                                            Case "PntNum:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.Point
                                            Case "PntNor:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.Northing
                                            Case "PntEas:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.Easting
                                            Case "PntElv:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.Elevation
                                            Case "PntRaw:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.RawDescription
                                            Case "PntDes:"
                                                RepRow.Item(FldGrd.Item(2, FldIdx).Value) = CurPnt.FullDescription
                                            Case "PntLat:"
                                            Case "PntLon:"
                                            Case Else
                                        End Select

                                    End If
                                Next FldIdx
                            End If
                        Next
                        RepTit = "Point Stakeout"
                        ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
                    Else
                        ' Clearing the browser keeps a report for a previous group from staying on
                        ' screen after an empty group is chosen.
                        WebWin.Navigate("about:blank")
                        MsgBox("Group Contain No Points", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("Error Obtaining Occupy/Backsight Points", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End Using
        End If
    End Sub

    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        ' The IsInit test stops the default group that Load assigns from triggering a report
        ' before the form is shown. MainForm_Shown builds that first report instead.
        If Not IsInit AndAlso (GenStrings.IsValid(OccNam.Text) Or GenStrings.IsValid(BakNam.Text)) Then
            GenRep_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click

        ' The form is hidden while the temporary group is made in the drawing, and shown again
        ' after the transaction is committed.
        FormHide(ActEdt, Me, False)
        Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            ' Selecting the temporary group through Text fires GrpLst_SelectedIndexChanged, which
            ' regenerates the report. When it is already selected the report is regenerated here.
            If Points.GroupMakeTemp Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                If GrpLst.Text = "TempPointGroup" Then
                    GenRep_Click(Nothing, Nothing)
                Else
                    GrpLst.Text = "TempPointGroup"
                End If
            End If
            ThsTrn.Commit()
        End Using
        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The splitter width, distance and tolerance are saved under MapWorks\PntInqStk, and
        ' MainForm_Load reads them back under the same names.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxDis", MaxDis.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", AliTol.Value)

        'Save Field Grid
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
        For FldIdx = 0 To FldGrd.RowCount - 1
            ' Each row gets a zero-padded key, so row 0 is saved as "Fld000" and row 12 as
            ' "Fld012".
            Dim CfgKey As String = "Fld" & Format(FldIdx, "000")
            ' A row is stored as the code without its colon, the tick as 0 or 1, and the caption,
            ' joined by ¦. In VB CInt(True) is -1, so Math.Abs turns it into 1, giving for example
            ' "HorDis¦1¦HorzDist".
            Dim CfgVal As String = FldGrd.Item(0, FldIdx).Value.ToString.Replace(":", "") & "¦" &
                CStr(Math.Abs(CInt(FldGrd.Item(1, FldIdx).Value))) & "¦" &
                FldGrd.Item(2, FldIdx).Value
            GenRegistry.RegPutValue("MapWorks", ObjKey, CfgKey, CfgVal)
        Next

        ' The group is deleted only when GrpTmp has put its name in the combo during this session.
        If GrpLst.Items.Contains("TempPointGroup") Then
            'Delete Temp Group
            Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                Points.GroupDelete("TempPointGroup")
                ThsTrn.Commit()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Stays True until the end of MainForm_Load, so change handlers fired while controls are being
    ''' filled skip their rebuilds and their writes to the report settings.
    ''' </summary>
    Dim IsInit As Boolean = True

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)

        ' The product prefix is left off the title while a debugger is attached.
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text

        'Build Html Fonts
        For Each FntEna In FontFamily.Families
            HtmFnt.Items.Add(FntEna.Name)
        Next FntEna

        'Load Saved Values
        VerSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)

        ' The defaults of 1000 and 250 apply only when nothing has been saved yet.
        MaxDis.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxDis", 1000.0)
        AliTol.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 250.0)

        'Load Field Grid
        Dim FldCnt As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0)

        Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            'Load Saved Values
            Dim FldLst As New Dictionary(Of String, String)
            ' Saved rows are read first, in saved index order. Each value splits into code, tick
            ' flag and caption, and the code is the dictionary key.
            For FldIdx = 0 To FldCnt - 1
                Dim FldVal As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "Fld" & Format(FldIdx, "000"), "")
                Dim FldVar As New List(Of String)(FldVal.Split("¦"c))
                FldLst.Add(FldVar(0), FldVar(1) & "¦" & FldVar(2))
            Next

            'Load Combo with Alignments
            Dim AliLst As List(Of String) = Alignments.GetList

            ' With no alignments the alignment controls are disabled, so AliLst.SelectedIndex
            ' stays -1 and the station, offset and alignment columns are never filled.
            If AliLst.Count > 0 Then
                ' Me.AliLst is the combo box. The local list of the same name hides it inside this
                ' block.
                Me.AliLst.Items.AddRange(AliLst.ToArray)
            Else
                AliPri.Enabled = False
                Me.AliLst.Enabled = False
                AliSec.Enabled = False
                AliTol.Enabled = False
            End If

            'Add Defaults to Missing List
            Dim DflLst As New List(Of String)
            DflLst.Add("PntNum¦1¦Point")
            DflLst.Add("AngRgt¦1¦AngleRight")
            DflLst.Add("AngAzi¦0¦Azimuth")
            DflLst.Add("AngBrg¦0¦Bearing")
            DflLst.Add("HorDis¦1¦HorzDist")
            DflLst.Add("SlpDis¦0¦SlopeDist")
            DflLst.Add("PntNor¦1¦Northing")
            DflLst.Add("PntEas¦1¦Easting")
            DflLst.Add("PntElv¦1¦Elevation")
            DflLst.Add("PntDes¦1¦Description")
            DflLst.Add("PntLat¦0¦Latitude")
            DflLst.Add("PntLon¦0¦Longitude")
            DflLst.Add("AliSta¦0¦Station")
            DflLst.Add("AliOfs¦0¦Offset")
            DflLst.Add("AliNam¦0¦Alignment")

            ' Defaults only fill in codes missing from the saved list, so saved ticks, captions
            ' and order take precedence, and any code not yet saved is added after the saved rows.
            For Each FldEle As String In DflLst
                Dim FldVar As New List(Of String)(FldEle.Split("¦"c))
                If Not FldLst.ContainsKey(FldVar(0)) Then FldLst.Add(FldVar(0), FldVar(1) & "¦" & FldVar(2))
            Next

            'Add Field Rows
            For Each FldRow As KeyValuePair(Of String, String) In FldLst
                Dim FldVar As New List(Of String)(FldRow.Value.Split("¦"c))
                ' The colon is added back so the codes match the Select Case labels in
                ' GenRep_Click. In VB CBool turns "1" into True and "0" into False.
                FldGrd.Rows.Add({FldRow.Key & ":", CBool(FldVar(0)), FldVar(1)})
            Next

            'Load Combo with Groups
            GrpLst.Items.AddRange(Points.GroupNames.ToArray)
        End Using

        'Load Html Options from Browser File
        HtmBdr.Checked = ReportBorder(WebWin)
        HtmFnt.Text = ReportFont(WebWin)
        ' ReportSize is 1-based while the combo index is 0-based, so a stored size of 3 selects
        ' item 2.
        HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        ' Padding and decimals are used directly as indices, and their handlers parse the item
        ' text with CInt. Item i therefore has to read as the number i.
        HtmPad.SelectedIndex = ReportPadding(WebWin)
        NumDec.SelectedIndex = ReportDecimals(WebWin)
        UseCom.Checked = ReportCommas(WebWin)

        'Hide Selection
        FldGrd.CurrentCell = Nothing

        'Set Values
        GrpLst.Text = "_All Points"  'Universal Point Group
        KeyPreview = True

        IsInit = False

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' DoEvents lets the form finish painting before the first report, which may take a while,
        ' is built.
        GenSystem.DoEvents()

        GenRep_Click(Nothing, Nothing)
    End Sub

    Private Sub OccPik_Click(sender As Object, e As EventArgs) Handles OccPik.Click
        FormHide(ActEdt, Me, False)
        Using ThsTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim SelRes As PickPoint = SelectPoint("DS> Point:", Nothing)

            If SelRes.PntOid.IsValid Then
                OccNam.Text = SelRes.PntNam
            End If
            ThsTrn.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The export buttons work on the HTML currently shown in WebWin, not on RepTbl, so they export
    ''' whatever report was last rendered.
    ''' </summary>
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        SupExtWebBrowser.SendToBrowser(WebWin)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        SupExtWebBrowser.SendToClipboard(WebWin)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        SupExtWebBrowser.SendToExcel(WebWin)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        WebWin.ShowSaveAsDialog()
    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        SupExtWebBrowser.SendToMtext(WebWin)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        SupExtWebBrowser.SendToWord(WebWin)
    End Sub

    ''' <summary>
    ''' Each option handler first stores its setting through the matching Set call and then
    ''' re-renders the cached report, so no drawing data is read again.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
        If Not IsInit Then
            SetReportBorder(WebWin, HtmBdr.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            SetReportFont(WebWin, HtmFnt.Text)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            SetReportPadding(WebWin, CInt(HtmPad.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character of the item text is parsed, so an item starting with "4"
            ' sets size 4. Items must therefore begin with a single digit.
            SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            SetReportDecimals(WebWin, CInt(NumDec.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            SetReportCommas(WebWin, UseCom.Checked)
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

End Class
