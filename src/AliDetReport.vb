' A Windows form that reports one alignment's vertex geometry, and the survey points near it, as
' an HTML table in the WebWin browser control. Load collects every survey point and alignment
' name, restores saved settings and then selects the first alignment. Selecting an alignment reads
' its polyline vertices into WrkDat, takes vertex elevations from survey points at the same
' location, and builds the station/offset rows in OfsPts. GenReport turns WrkDat, AliInf and
' OfsPts into a single HTML string and loads it. IsInit stays True until Load finishes, which
' keeps every report rebuild from running while controls are being filled.
Imports System.Drawing.Text
Imports System.Text
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class AliDetReport

    ''' <summary>
    ''' GenReport and the format handlers do nothing while this is True. Load sets it False only
    ''' after all controls have their values, so each assignment there does not trigger its own
    ''' render.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Vertices of the selected alignment polyline, in polyline order. GenReport walks this order
    ''' to add up stations, and reads Bulge to tell arcs from straight segments.
    ''' </summary>
    Private WrkDat As New List(Of Vertex3d)
    ''' <summary>
    ''' One row per point for the point table, sorted by station and then by offset. It is rebuilt
    ''' only when an alignment is selected.
    ''' </summary>
    Private OfsPts As New List(Of CenPntType)
    ''' <summary>
    ''' Name, begin and end station and polyline id of the current alignment. Both the list
    ''' selection and an on-screen pick replace it.
    ''' </summary>
    Private AliInf As New AlignInfo
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "AliDetRep"

    ''' <summary>
    ''' Every survey point in the drawing, read once at load. It supplies vertex elevations and the
    ''' rows of the point table.
    ''' </summary>
    Private WrkPts As New List(Of SurveyPoint)

    ''' <summary>
    ''' One row of the point table. StationOffset fills StaVal and OfsVal, and the caller fills the
    ''' other fields.
    ''' </summary>
    Private Structure CenPntType
        Dim PntNam As String
        Dim StaVal As Double
        Dim ElvVal As Double
        Dim OfsVal As Double
        Dim DesStr As String
    End Structure

    Private Sub AliLst_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles AliLst.SelectedIndexChanged
        ' The transaction wraps database reads only and is disposed without a commit.
        Using MyTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
            AliInf = GetInfo(AliLst.Text)
            WrkDat = GenFigures.GetData(GetPolyLine(AliInf.HorOid))
            ' For each vertex, a survey point at the same location replaces the vertex Z with that
            ' point's elevation. Vertices with no match keep the polyline's own Z. The point is
            ' copied to a local, changed, and written back through .Point.
            For I = 0 To WrkDat.Count - 1
                Dim IdxVal As Integer = PointList.IndexOf(WrkPts, WrkDat(I).Point)
                If IdxVal > -1 Then
                    With WrkDat(I)
                        Dim TmpPnt As Point3d = .Point
                        SupExtPoint3d.SetElevAbsolute(TmpPnt, WrkPts(IdxVal).Elevation)
                        .Point = TmpPnt
                    End With
                End If
            Next
            ' Clearing here means an unchecked IncPts leaves the table empty, and rows from the
            ' previously selected alignment never carry over. GenReport reuses whatever this
            ' handler last built.
            OfsPts.Clear()
            If IncPts.Checked Then
                ' With no survey points in the drawing, the alignment vertices themselves become
                ' the rows, named "None" and described as vertices.
                If WrkPts.Count = 0 Then
                    For Each RecDat As Vertex3d In WrkDat
                        Dim MyRec As New CenPntType
                        ' A record is kept only when StationOffset returns True. The station and
                        ' offset are written straight into the record's fields.
                        If StationOffset(AliInf.HorOid,
                                         RecDat.Point.Y, RecDat.Point.X,
                                         MyRec.StaVal, MyRec.OfsVal) Then
                            MyRec.PntNam = "None"
                            MyRec.ElvVal = RecDat.Point.Z
                            MyRec.DesStr = "Alignment Vertex"
                            OfsPts.Add(MyRec)
                        End If
                    Next
                    ' Sorted so that the table reads in station order along the alignment; see
                    ' CompNode.
                    OfsPts.Sort(AddressOf CompNode)
                ElseIf WrkPts.Count > 0 Then
                    For Each RecDat As SurveyPoint In WrkPts
                        Dim MyRec As New CenPntType
                        If StationOffset(AliInf.HorOid,
                                         RecDat.Northing, RecDat.Easting,
                                         MyRec.StaVal, MyRec.OfsVal) Then
                            MyRec.PntNam = RecDat.Point
                            MyRec.ElvVal = RecDat.Elevation
                            MyRec.DesStr = RecDat.RawDescription
                            OfsPts.Add(MyRec)
                        End If
                    Next
                    OfsPts.Sort(AddressOf CompNode)
                End If
            End If
        End Using
        ' The report is rebuilt after the transaction is disposed, from the lists filled above.
        GenReport()
    End Sub

    Private Sub AliPik_Click(sender As System.Object, e As System.EventArgs) Handles AliPik.Click
        ' Prompts in the drawing editor for one entity. Nothing changes if the prompt is cancelled
        ' or fails.
        Dim PtsOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PtsOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PtsRes As PromptEntityResult = ActEdt.GetEntity(PtsOpt)
        If PtsRes.Status = PromptStatus.OK Then
            Dim PntOid As ObjectId = PtsRes.ObjectId
            Using MyTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim PikInf As AlignInfo = GetInfo(PntOid)
                ' A pick whose HorOid is not valid leaves AliInf and the list as they were. A
                ' valid pick replaces AliInf, shows its name in AliLst and echoes its station
                ' range.
                If PikInf.HorOid.IsValid Then
                    AliInf = PikInf
                    AliLst.Text = AliInf.AliNam
                    ActEdt.EchoString("DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
    End Sub

    Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click
        GenReport()
    End Sub

    Private Sub IncPts_CheckedChanged(sender As Object, e As EventArgs) Handles IncPts.CheckedChanged
        ' The offset limit label and box matter only to the point table, so they are usable only
        ' while that section is on.
        IncLbl.Enabled = IncPts.Checked
        IncLim.Enabled = IncPts.Checked
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the splitter width, two section switches and the offset limit under ObjKey. Load
        ' reads back these same four names, with defaults.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IncPth", IncPth.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IncPts", IncPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IncLim", IncLim.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Load sets KeyPreview, so the form sees Escape even while a child control has focus.
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Switches the form to the dark theme when the editor uses one.
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' Fills the font list with every installed font family name.
        For Each MyFamily As FontFamily In FontFamily.Families
            HtmFnt.Items.Add(MyFamily.Name)
        Next
        ' Each registry read passes a default, used when no value has been saved yet.
        SplCon.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        IncPth.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IncPth", True)
        IncPts.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IncPts", True)
        IncLim.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IncLim", "100")
        ' The report format settings are kept through WebWin. Size and padding are stored starting
        ' at 1, while list indexes start at 0, so a stored size of 3 selects index 2. The decimals
        ' value is used as the index directly, so 0 decimals selects index 0.
        HtmBdr.Checked = ReportBorder(WebWin)
        HtmFnt.Text = ReportFont(WebWin)
        HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = ReportDecimals(WebWin)
        UseCom.Checked = ReportCommas(WebWin)
        Using MyTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
            ActEdt.EchoString("DS> Collecting Points ... ", False)
            ' All survey points are loaded once here. Later elevation lookups and offset rows use
            ' this list, not the drawing.
            WrkPts = GetAll()
            ActEdt.EchoString("DS> Collecting Points ... Done.", True)
            ' This local list has the same name as the control, so the control is reached through
            ' Me.AliLst.
            Dim AliLst As List(Of String) = Alignments.GetList()
            If AliLst.Count > 0 Then Me.AliLst.Items.AddRange(AliLst.ToArray)
        End Using
        Me.KeyPreview = True
        ' IsInit is cleared before selecting index 0, so the selection change that follows
        ' produces the first report. With no alignments, no report appears until one is picked.
        IsInit = False
        If Me.AliLst.Items.Count > 0 Then Me.AliLst.SelectedIndex = 0
    End Sub

    Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click
        ' The toolbar handlers pass the rendered WebWin document to the clipboard, Excel, a
        ' browser, a save dialog or Word.
        SupExtWebBrowser.SendToClipboard(WebWin)
    End Sub

    Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click
        SupExtWebBrowser.SendToExcel(WebWin)
    End Sub

    Private Sub TbrHlp_Click(sender As System.Object, e As System.EventArgs) Handles TbrHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrPrt.Click
        SupExtWebBrowser.SendToBrowser(WebWin)
    End Sub

    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
        WebWin.ShowSaveAsDialog()
    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click
        SupExtWebBrowser.SendToWord(WebWin)
    End Sub

    ''' <summary>
    ''' Orders rows by station ascending, and breaks ties by offset ascending. For example, (10, -3)
    ''' comes before (10, 2), and both come after (9.5, 40). Stations count as equal only when the
    ''' Doubles are exactly equal.
    ''' </summary>
    Private Function CompNode(RecOne As CenPntType, RecTwo As CenPntType) As Integer
        If RecOne.StaVal = RecTwo.StaVal Then
            If RecOne.OfsVal > RecTwo.OfsVal Then
                Return 1
            ElseIf RecOne.OfsVal < RecTwo.OfsVal Then
                Return -1
            Else
                Return 0
            End If
        Else
            If RecOne.StaVal > RecTwo.StaVal Then
                Return 1
            ElseIf RecOne.StaVal < RecTwo.StaVal Then
                Return -1
            Else
                Return 0
            End If
        End If
    End Function

    Private Sub GenReport()
        ' Does nothing until Load has finished, so control changes during start-up cannot render a
        ' partial report.
        If Not IsInit Then
            ' At least one section must be on; otherwise the user is told there is nothing to do.
            If IncPth.Checked Or IncPts.Checked Then
                ' When IsFlat reports the vertices flat, the report drops the Elev column, the
                ' rise/grade text and the maximum grade row.
                Dim FltPts As Boolean = SupExtPoint3d.IsFlat(Vertex3dList.Points(WrkDat), -1)
                ' Coordinates, distances and elevations use the chosen decimals and comma
                ' grouping. Grade and degree always use one decimal.
                Dim FmtStr As String = GenFormat.FormatStr(CInt(NumDec.Text), UseCom.Checked)
                ' Label prefix for the curve's in and out angles, following the same
                ' azimuth-or-bearing setting as the angle column.
                Dim AngStr As String = IIf(MapDefault.GenUseAzi, "Azi", "Brg")
                ' Only the first character of the size entry is used, so each entry must begin
                ' with an HTML font size digit. An entry starting with 3 gives size='3'.
                Dim FntBeg As String = "<font face='" & HtmFnt.Text & "' size='" & HtmSiz.Text.Substring(0, 1) & "'>"
                Dim FntEnd As String = "</font>"
                ' Header and data cells pad their text with &nbsp; on both sides.
                Dim LftBeg As String = "<th>" & FntBeg & "&nbsp;"
                Dim RhtEnd As String = "&nbsp;" & FntEnd & "</th>"
                Dim HdrCol As String = ""
                Dim DatBeg As String = "<td>" & FntBeg & "&nbsp;"
                Dim DatEnd As String = "&nbsp;" & FntEnd & "</td>"
                Dim HtmRep As New StringBuilder(100000)
                HtmRep.Append("<title>" & AliInf.AliNam & " - Alignment Report</title>")
                HtmRep.Append("<html><body>")
                HtmRep.Append("<font face='" & HtmFnt.Text & "' size='" & HtmSiz.Text.Substring(0, 1) & "'>")
                ' In VB, CInt(True) is -1, so Math.Abs turns a checked box into border='1'.
                ' Unchecked gives border='0'.
                HtmRep.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(HtmBdr.Checked)) & " ' bordercolor='#000000' cellpadding='" & HtmPad.Text & "'>")
                HtmRep.Append("<tr>")
                HtmRep.Append("<td>" & FntBeg & "Alignment:" & FntEnd & "</td>")
                HtmRep.Append("<td>" & FntBeg & "<b>" & AliInf.AliNam & "</b>" & FntEnd & "</td>")
                HtmRep.Append("</tr>")
                HtmRep.Append("<tr>")
                HtmRep.Append("<td>" & FntBeg & "Drawing:" & FntEnd & "</td>")
                HtmRep.Append("<td>" & FntBeg & "<b>" & DwgFull(ActEdt) & "</b>" & FntEnd & "</td>")
                HtmRep.Append("</tr>")
                HtmRep.Append("<tr>")
                HtmRep.Append("<td>" & FntBeg & "Date/Time:" & FntEnd & "</td>")
                HtmRep.Append("<td>" & FntBeg & "<b>" & Format(Now, "Long Date") & "  " & Format(Now, "Long Time") & "</b>" & FntEnd & "</td>")
                HtmRep.Append("</tr>")
                HtmRep.Append("</table>")
                ' Second table: one row per vertex, with a segment row between each pair of
                ' consecutive vertices.
                HtmRep.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(HtmBdr.Checked)) & " ' bordercolor='#000000' cellpadding='" & HtmPad.Text & "'>")
                HtmRep.Append("<tr>")
                If IncPth.Checked Then
                    HdrCol = LftBeg & "Station" & RhtEnd
                    HtmRep.Append(HdrCol)
                    HdrCol = LftBeg & "Northing" & RhtEnd
                    HtmRep.Append(HdrCol)
                    HdrCol = LftBeg & "Easting" & RhtEnd
                    HtmRep.Append(HdrCol)
                    If Not FltPts Then
                        HdrCol = LftBeg & "Elev" & RhtEnd
                        HtmRep.Append(HdrCol)
                    End If
                    HdrCol = LftBeg & IIf(MapDefault.GenUseAzi, "Azimith", "Bearing") & RhtEnd
                    HtmRep.Append(HdrCol)
                    HdrCol = LftBeg & "Dist" & RhtEnd
                    HtmRep.Append(HdrCol)
                    HdrCol = LftBeg & "Additional&nbsp;Data" & RhtEnd
                    HtmRep.Append(HdrCol)
                    HtmRep.Append("</tr>")
                    HtmRep.Append("<br>")
                    ' The station column starts at the alignment's begin station and grows by each
                    ' segment's horizontal length. A begin station of 1000 and a first segment of
                    ' 150.25 give 1150.25 at the second vertex.
                    Dim BegSta As Double = AliInf.BegSta
                    ' The maximum grade values start at 0. If every segment is level they stay 0,
                    ' and the summary reads 0.0% from 0 to 0.
                    Dim AliMaxGrd As Double, AliMaxBeg As Double, AliMaxEnd As Double
                    For J As Integer = 0 To WrkDat.Count - 1
                        HtmRep.Append("<tr>")
                        HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' align='right'>") _
                                      & BegSta.ToString(MapDefault.AliStaFmt) & DatEnd)
                        HtmRep.Append(DatBeg & Format(WrkDat(J).Point.Y, FmtStr) & DatEnd)
                        HtmRep.Append(DatBeg & Format(WrkDat(J).Point.X, FmtStr) & DatEnd)
                        If Not FltPts Then
                            HtmRep.Append(DatBeg & Format(WrkDat(J).Point.Z, FmtStr) & DatEnd)
                        End If
                        ' Blank cells fill the angle, distance and additional data columns of a
                        ' vertex row.
                        HtmRep.Append("<td>&nbsp;</td>")
                        HtmRep.Append("<td>&nbsp;</td>")
                        HtmRep.Append("<td>&nbsp;</td>")
                        HtmRep.Append("</tr>")
                        HtmRep.AppendLine()
                        ' The last vertex has no following vertex, so no segment row comes after
                        ' it.
                        If J < WrkDat.Count - 1 Then
                            ' Blank cells under station, northing, easting and (when shown)
                            ' elevation put the segment values under the angle, distance and data
                            ' headers.
                            HtmRep.Append("<td>&nbsp;</td>")
                            HtmRep.Append("<td>&nbsp;</td>")
                            HtmRep.Append("<td>&nbsp;</td>")
                            If Not FltPts Then
                                HtmRep.Append("<td>&nbsp;</td>")
                            End If
                            ' Direction and straight-line distance from this vertex to the next.
                            ' The Dist column shows this chord even for arcs.
                            Dim BegAzi As Double = Azimuth(WrkDat(J).Point, WrkDat(J + 1).Point)
                            Dim BegDst As Double = Distance(WrkDat(J).Point, WrkDat(J + 1).Point, False)
                            Dim AziStr As String = IIf(MapDefault.GenUseAzi, GenFormat.FmtDmsAng(BegAzi, 0), GenFormat.FmtBearing(BegAzi, 0, 0))
                            Dim DstStr As String = Format(BegDst, FmtStr)
                            ' Spaces become &nbsp; and the cell is nowrap so an angle stays on one
                            ' line.
                            HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' nowrap>") & AziStr.Replace(" ", "&nbsp;") & DatEnd)
                            HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' align='right'>") & DstStr & DatEnd)
                            Dim CurStr As String = ""
                            Dim HorLen As Double = 0R
                            ' A non-zero bulge marks an arc. The curve is solved from the bulge,
                            ' the chord and the two end points, and HorLen becomes the arc length,
                            ' so stations follow the curve rather than the chord.
                            If WrkDat(J).Bulge <> 0.0R Then
                                Using MyArc As New ExtCurveX("BC", WrkDat(J).Bulge, BegDst)
                                    MyArc.BegPnt = WrkDat(J + 0).Point
                                    MyArc.EndPnt = WrkDat(J + 1).Point
                                    MyArc.SolvePoints()
                                    HorLen = MyArc.ArcLen
                                    ' Curve details go into the additional data cell: centre
                                    ' coordinates, in and out angles, arc length, delta, radius
                                    ' and tangent.
                                    CurStr += "Center:&nbsp;N:" & Format(MyArc.CenPnt.Y, FmtStr) & "&nbsp;E:" & Format(MyArc.CenPnt.X, FmtStr)
                                    CurStr += " "
                                    Dim BegBrg As String, EndBrg As String
                                    If MapDefault.GenUseAzi Then
                                        BegBrg = GenFormat.FmtDmsAng(MyArc.BegCen, 0)
                                        EndBrg = GenFormat.FmtDmsAng(MyArc.CenEnd, 0)
                                    Else
                                        BegBrg = GenFormat.FmtBearing(MyArc.BegCen, 0, 0)
                                        EndBrg = GenFormat.FmtBearing(MyArc.CenEnd, 0, 0)
                                    End If
                                    CurStr += AngStr & "In:&nbsp;" & BegBrg.Replace(" ", "&nbsp;")
                                    CurStr += " "
                                    CurStr += AngStr & "Out:&nbsp;" & EndBrg.Replace(" ", "&nbsp;")
                                    CurStr += " "
                                    CurStr += "ArcLen:&nbsp;" & Format(MyArc.ArcLen, FmtStr)
                                    CurStr += " "
                                    CurStr += "Delta:&nbsp;" & GenFormat.FmtDmsAng(MyArc.TotDeg, 0)
                                    CurStr += " "
                                    CurStr += "Radius:&nbsp;" & Format(MyArc.Radius, FmtStr)
                                    CurStr += " "
                                    CurStr += "Tangent:&nbsp;" & Format(MyArc.TanLen, FmtStr)
                                End Using
                            Else
                                ' A straight segment's horizontal length is its chord.
                                HorLen = BegDst
                            End If
                            ' Worked example with HorLen 100 and a rise of 2: slope length is
                            ' sqrt(10004) ≈ 100.02, grade is 2.0%, degree is atan(0.02) ≈ 1.1°,
                            ' and ratio is 50:1.
                            If Not FltPts Then
                                Dim VrtLen As Double = WrkDat(J + 1).Point.Z - WrkDat(J).Point.Z
                                Dim DiaLen As Double = Math.Sqrt(Math.Pow(HorLen, 2.0R) + Math.Pow(VrtLen, 2.0R))
                                ' IIf evaluates both branches. A Double division by zero gives
                                ' Infinity or NaN rather than an error, and the guard then picks 0
                                ' instead. So a zero run reports 0 grade and 0 degree, and a zero
                                ' rise reports ratio 0.
                                Dim CurGrd As Double = IIf(HorLen > 0.0R, VrtLen / HorLen * 100.0R, 0)
                                Dim CurDeg As Double = IIf(HorLen > 0.0R, GenConvert.Rad2Deg(Math.Atan(VrtLen / HorLen)), 0)
                                Dim CurRat As Double = IIf(VrtLen <> 0.0R, Math.Abs(HorLen) / Math.Abs(VrtLen), 0)
                                ' The comparison uses absolute values but stores the signed grade,
                                ' so -5% beats +3% and is reported as -5.0%. The end station is
                                ' BegSta + HorLen because BegSta is not yet advanced for this
                                ' segment.
                                If Math.Abs(CurGrd) > Math.Abs(AliMaxGrd) Then
                                    AliMaxGrd = CurGrd
                                    AliMaxBeg = BegSta
                                    AliMaxEnd = BegSta + HorLen
                                End If
                                ' A separating space is added only when curve text already exists.
                                CurStr = CurStr & IIf(CurStr.Length > 0, " ", "")
                                CurStr += "Rise:&nbsp;" & Format(VrtLen, FmtStr)
                                CurStr += " "
                                CurStr += "Run:&nbsp;" & Format(HorLen, FmtStr)
                                CurStr += " "
                                CurStr += "Slope:&nbsp;" & Format(DiaLen, FmtStr)
                                CurStr += " "
                                CurStr += "Grade:&nbsp;" & Format(CurGrd, "0.0") & "%"
                                CurStr += " "
                                CurStr += "Degree:&nbsp;" & Format(CurDeg, "0.0") & "°"
                                CurStr += " "
                                CurStr += "Ratio:&nbsp;" & Format(CurRat, "0") & ":1"
                            End If
                            If CurStr.Length > 0 Then
                                ' The &nbsp; padding is removed here so the long text can wrap
                                ' between items. Each item joins its own words with &nbsp;, so it
                                ' never splits inside itself.
                                HtmRep.Append(DatBeg.Replace("&nbsp;", "") & CurStr & DatEnd.Replace("&nbsp;", ""))
                            Else
                                HtmRep.Append("<td>&nbsp;</td>")
                            End If
                            ' Advanced only after the segment row is written, so the next vertex
                            ' row shows the station at its own position.
                            BegSta += HorLen
                            HtmRep.AppendLine()
                        End If
                    Next
                    HtmRep.Append("</table>")
                    HtmRep.Append("<br>")
                    ' Total distance comes from the alignment's end station minus its begin
                    ' station, not from the lengths added up in the loop.
                    Dim TotLen As Double = AliInf.EndSta - AliInf.BegSta
                    HtmRep.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(HtmBdr.Checked)) & " ' bordercolor='#000000' cellpadding='" & HtmPad.Text & "'>")
                    HtmRep.Append("<tr>")
                    HtmRep.Append(DatBeg & "Total Distance:" & DatEnd)
                    HtmRep.Append(DatBeg & Format(TotLen, FmtStr) & DatEnd)
                    HtmRep.Append("</tr>")
                    If Not FltPts Then
                        HtmRep.Append("<tr>")
                        HtmRep.Append(DatBeg & "Maximum Grade:" & DatEnd)
                        HtmRep.Append(DatBeg & Format(AliMaxGrd, "0.0") & "% (" & AliMaxBeg.ToString(MapDefault.AliStaFmt) & " to " & AliMaxEnd.ToString(MapDefault.AliStaFmt) & ")" & DatEnd)
                        HtmRep.Append("</tr>")
                    End If
                    HtmRep.Append("</table>")
                End If
                If IncPts.Checked Then
                    If OfsPts.Count > 0 Then
                        HtmRep.Append("<hr>")
                        HtmRep.Append("<table style='border-collapse: collapse' border='" & Math.Abs(CInt(HtmBdr.Checked)) & " ' bordercolor='#000000' cellpadding='" & HtmPad.Text & "'>")
                        HtmRep.Append("<tr>")
                        HdrCol = LftBeg & "Point" & RhtEnd
                        HtmRep.Append(HdrCol)
                        HdrCol = LftBeg & "Station" & RhtEnd
                        HtmRep.Append(HdrCol)
                        HdrCol = LftBeg & "Offset" & RhtEnd
                        HtmRep.Append(HdrCol)
                        HdrCol = LftBeg & "Elev" & RhtEnd
                        HtmRep.Append(HdrCol)
                        HdrCol = LftBeg & "Description" & RhtEnd
                        HtmRep.Append(HdrCol)
                        HtmRep.Append("</tr>")
                        ' A limit of 0 shows every row. Otherwise, rows whose absolute offset
                        ' exceeds the limit are left out: with 100, an offset of -85 is shown and
                        ' 120 is not.
                        Dim LimVal As Double = GenStrings.ToDouble(IncLim.Text)
                        For Each RecDat As CenPntType In OfsPts
                            Dim FltOut As Boolean = True
                            If Not LimVal.Equals(0.0R) Then
                                FltOut = Math.Abs(RecDat.OfsVal) <= LimVal
                            End If
                            If FltOut Then
                                HtmRep.Append("<tr>")
                                HtmRep.Append(DatBeg & RecDat.PntNam & DatEnd)
                                HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' align='right'>") & Format(RecDat.StaVal, MapDefault.AliStaFmt) & DatEnd)
                                HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' align='right'>") & Format(RecDat.OfsVal, FmtStr) & DatEnd)
                                HtmRep.Append(DatBeg.Replace("<td>", "<td valign='top' align='right'>") & Format(RecDat.ElvVal, FmtStr) & DatEnd)
                                HtmRep.Append(DatBeg & RecDat.DesStr & DatEnd)
                                HtmRep.Append("</tr>")
                            End If
                        Next
                        HtmRep.Append("</table>")
                    End If
                End If
                HtmRep.Append("</body></html>")
                HtmRep.ToString()
                ' After the document is assigned, messages are pumped until the browser has
                ' finished loading. Code that runs afterwards, such as the toolbar exports, then
                ' sees the new report.
                WebWin.SuspendLayout()
                WebWin.DocumentText = HtmRep.ToString
                While WebWin.IsBusy OrElse WebWin.ReadyState <> WebBrowserReadyState.Complete
                    GenSystem.DoEvents()
                End While
                WebWin.ResumeLayout()
                GenSystem.DoEvents()
            Else
                MsgBox("Nothing To Do", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each format handler stores its new value through WebWin, where Load reads it back next time,
    ''' and then rebuilds the report. Nothing happens during start-up.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles HtmBdr.CheckedChanged
        If Not IsInit Then
            SetReportBorder(WebWin, HtmBdr.Checked)
            GenReport()
        End If
    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles HtmFnt.SelectedIndexChanged
        If Not IsInit Then
            SetReportFont(WebWin, HtmFnt.Text)
            GenReport()
        End If
    End Sub

    Private Sub HtmPad_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles HtmPad.SelectedIndexChanged
        If Not IsInit Then
            ' The whole padding entry text must convert to an integer.
            SetReportPadding(WebWin, CInt(HtmPad.Text))
            GenReport()
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character of the size entry is stored, matching how GenReport reads
            ' it.
            SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            GenReport()
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            ' The decimals entry text is stored as an integer, and Load uses that value directly
            ' as the list index.
            SetReportDecimals(WebWin, CInt(NumDec.Text))
            GenReport()
        End If
    End Sub

    Private Sub UseCom_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles UseCom.CheckedChanged
        If Not IsInit Then
            ' The comma setting changes FmtStr, so every coordinate and distance is regrouped on
            ' the rebuild.
            SetReportCommas(WebWin, UseCom.Checked)
            GenReport()
        End If
    End Sub

End Class
