' Builds CAD linework and symbol blocks from survey points whose descriptions carry field codes. A
' grid of code rules drives the work, and those rules can be saved to and loaded from an ADC text
' file. On Accept, points come from a point group or a coordinate file, and one of six coding
' styles turns their descriptions into line strings held in ExaDex. Each string is then drawn in
' model space on its rule's layer, colour and linetype, and block symbols are placed at coded
' points. Every created entity is tagged with XData under AppNam so a later run can erase it, and
' form settings persist in the registry under ObjKey.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp
''' <summary>
''' Dialog form whose handlers all work on the WrkGrd rule grid. The grid's columns by position
''' follow the header line TbrSav writes: toggle, code, symbol, scale, connect, close, a second
''' check box, layer, colour, linetype and description.
''' </summary>
Public Class PntAutoDraw
    ''' <summary>
    ''' Registered application name written as the first XData item on every entity this form
    ''' creates. The DelOld selection filter searches for the same name, so the two must stay
    ''' identical for old output to be found.
    ''' </summary>
    Private AppNam As String = "DSMW_AUTODRAW"
    ''' <summary>
    ''' Registry subkey under MapWorks for the saved form settings, and also the topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntDrwAut"

    ''' <summary>
    ''' Does all its drawing in one transaction, which commits only on the success path; when no
    ''' points load, the message is shown and the transaction is disposed uncommitted. Work runs in
    ''' three phases: a coding-style parser fills ExaDex, each string is drawn, then symbols are
    ''' inserted per point. Each ExaDex value reads "row¦class¦names": row indexes WrkGrd, class is
    ''' one letter (O open, C closed, B building close, or the first letter of the row's class
    ''' text), and names is a comma list in which "{" and "}" bracket the points of one arc.
    ''' </summary>
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        Dim ArcPts As List(Of Point3d)
        Dim ArcWgt As List(Of Double)
        Dim BlkLst As List(Of String)
        Dim BlkNam As String
        Dim BlkTblRec As BlockTableRecord
        Dim ClrNam As String
        Dim ColFlg As String
        Dim CurPts As Point3dCollection
        Dim CurRow As Integer
        Dim CurPnt As SurveyPoint
        Dim CvsLst As List(Of SurveyPoint)
        Dim DataTag As String
        Dim DatLst As List(Of String)
        Dim DpnIdx As Integer
        Dim DupLst As List(Of String)
        ' Keyed by line-string identity. The styles that let one code feed several strings prefix
        ' the key with IndPnt as a five-digit counter, so two rows with the same code never
        ' collide.
        Dim ExaDex As Generic.Dictionary(Of String, String)
        Dim ExaEnm As KeyValuePair(Of String, String)
        Dim ExaKey As String
        ' Arc-open flag: true while a "{" has been written and its matching "}" is still pending.
        Dim EmtBul As Boolean
        Dim EndPnt As Point3d
        Dim ExtDex As Generic.Dictionary(Of String, String)
        Dim FigDex As Generic.Dictionary(Of String, String)
        ' Reused for two purposes: in TGO style it means a figure is being collected, and in the
        ' symbol phase it means the block is available in the drawing.
        Dim FilBul As Boolean
        Dim FitTyp As Poly2dType
        Dim GrpCle As String
        Dim GrpNam As String
        Dim GrpVls As String
        Dim MidOrdDis As Double
        Dim IndPnt As Integer
        Dim IseBox As Boolean
        Dim InsLst As List(Of Point3d)
        Dim BulLst As List(Of Double)
        Dim KvpVal As KeyValuePair(Of String, String)
        Dim LayNam As String
        Dim LinStr As String
        Dim LinTmp As String
        Dim LinTyp As Poly3dType
        Dim LtpNam As String
        Dim MidPnt As Point3d
        Dim NewCrv As CircularArc3d
        ' Reused for two purposes: in EP style it lists line strings already ended by + or !, and
        ' in the drawing phase it holds brace-free point names parallel to PntLst.
        Dim NewLys As List(Of String)
        Dim ObjIds As List(Of ObjectId)
        Dim PnaLst As List(Of String)
        Dim PntCle As String
        Dim PntLst As List(Of String)
        Dim PntNam As String
        ' Vertex list for drawing, kept in step with BulLst so that BulLst(i) is the bulge of the
        ' segment starting at PtsLin(i).
        Dim PtsLin As List(Of Point3d)
        Dim PtsSlt As PromptSelectionResult
        Dim RowCnt As Integer
        Dim SclStr As String
        Dim SegBeg As Integer
        Dim SegCnt As Integer
        Dim SegFin As Integer
        Dim StaPnt As Point3d
        Dim SymCol As String
        Dim SymFil As String
        Dim SymLay As String
        Dim SymNam As String
        Dim SymPnt As Point3d
        Dim SymScl As Double
        Dim TblSqs As List(Of String)
        Dim TagStr As String
        Dim ElvLst As List(Of Double)
        Dim TmpStr As String
        Dim TypeList As List(Of TypedValue)
        Using TraAct As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Model space is opened for write once, and every line and symbol created below is
            ' appended to it within this transaction.
            BlkTblRec = ModelSpace(ActDbs, OpenMode.ForWrite)
            CvsLst = New List(Of SurveyPoint)
            ' A group is read when OptGrp is set, and a file only when OptFil is set and its path
            ' text is valid. With neither, CvsLst stays empty and control falls through to the No
            ' Points message.
            If OptGrp.Checked Then
                CvsLst = Points.GetGroup(GrpLst.Text)
            ElseIf (OptFil.Checked And GenStrings.IsValid(SvyFil.Text)) Then
                CvsLst = PointSupport.PntFileRead(SvyFil.Text)
            End If
            If CvsLst.Count > 0 Then
                IndPnt = 0
                ObjIds = New List(Of ObjectId)
                ExaDex = New Generic.Dictionary(Of String, String)
                ' The wait cursor and DoEvents let the form repaint before the long parse. The
                ' default cursor is restored only on the success path.
                Cursor = Cursors.WaitCursor
                DoEvents()
                ' PrcMth text must match one of these case labels exactly. Any other text leaves
                ' ExaDex empty, so no lines are drawn, but the symbol phase below still places
                ' blocks.
                Select Case PrcMth.Text
                    ' CS style reads space-separated tokens. One token must equal the row's code;
                    ' CLO and RECT set the class, PC opens an arc, and PT closes it.
                    Case "CS Style Coding"
                        ' Any point whose tokens include NE has its elevation set to zero before
                        ' any line is built from it, so it contributes a flat vertex.
                        For CurRow = 0 To CvsLst.Count - 1
                            If GenStrings.IsValid(CvsLst(CurRow).RawDescription) Then
                                If New List(Of String)(CvsLst(CurRow).RawDescription.Trim.ToUpper.Split(Chr(32))).Contains("NE") Then
                                    CvsLst(CurRow).Elevation = 0
                                End If
                            End If
                        Next CurRow
                        ' The progress total is the grid row count less one, matching the rows the
                        ' loop below visits.
                        ProgressInit(ActEdt, "Evaluating:", WrkGrd.Rows.Count - 1)
                        ' Stops at Rows.Count - 2, leaving out the grid's last row, as the ADC
                        ' save routine does. The other parsing styles use the same bound.
                        For CurRow = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", CurRow).Value = True Then
                                GrpNam = "N"
                                GrpCle = ""
                                GrpVls = ""
                                PntCle = WrkGrd("ColCod", CurRow).Value.ToString.ToUpper
                                ' GrpNam holds the full class text, upper-cased; only its first
                                ' letter is stored, so OPEN gives O, CLOSE gives C and BCLOSE
                                ' gives B.
                                GrpNam = WrkGrd("ColCls", CurRow).Value.ToString.ToUpper
                                ' The key is the five-digit string counter plus the code; for
                                ' example, the third string built gets 00002¦CL.
                                GrpCle = IndPnt.ToString("00000") + "¦" + PntCle
                                If GenStrings.IsValid(WrkGrd("ColDrw", CurRow).Value.ToString) Then
                                    For RowCnt = 0 To CvsLst.Count - 1
                                        CurPnt = CvsLst(RowCnt)
                                        If GenStrings.IsValid(CurPnt.RawDescription) Then
                                            DatLst = New List(Of String)(CurPnt.RawDescription.Trim.ToUpper.Split(Chr(32)))
                                            If DatLst.Contains(PntCle) Then
                                                LinStr = CurPnt.Point
                                                ' A CLO or RECT token on any matching point switches
                                                ' the whole string to closed (C) or building-closed
                                                ' (B). The override lasts until the next row resets
                                                ' GrpNam.
                                                If DatLst.Contains("CLO") Then
                                                    GrpNam = "C"
                                                ElseIf DatLst.Contains("RECT") Then
                                                    GrpNam = "B"
                                                End If
                                                ' PT ends an open arc by suffixing "}". If the same
                                                ' point also carries PC, the closed form is appended
                                                ' here and the point is reopened below, so both arcs
                                                ' share it: 1, 2 PC, 3, 4 PT PC gives 1,{2,3,4},{4.
                                                If DatLst.Contains("PT") Then
                                                    If EmtBul Then
                                                        LinStr += "}"
                                                        If DatLst.Contains("PC") Then
                                                            GrpVls = GrpVls + "," + LinStr
                                                            LinStr = LinStr.Replace("{", "").Replace("}", "")
                                                        End If
                                                        EmtBul = False
                                                    End If
                                                End If
                                                ' PC opens an arc at this point unless one is
                                                ' already open, so a second PC before any PT adds no
                                                ' extra brace.
                                                If DatLst.Contains("PC") Then
                                                    If Not EmtBul Then
                                                        LinStr = "{" + LinStr
                                                        EmtBul = True
                                                    End If
                                                End If
                                                ' A comma is placed only between names, never before
                                                ' the first one.
                                                GrpVls += IIf(GenStrings.IsValid(GrpVls), ",", "")
                                                GrpVls += LinStr
                                            End If
                                        End If
                                    Next RowCnt
                                    ' A row whose code matched no point adds no entry and does not
                                    ' advance IndPnt, so the counter stays dense.
                                    If GenStrings.IsValid(GrpVls) Then
                                        ExaDex.Add(GrpCle, CurRow.ToString + "¦" + GrpNam.Substring(0, 1) + "¦" + GrpVls)
                                        IndPnt += 1
                                    End If
                                End If
                            End If
                            ProgressBump(ActEdt)
                        Next CurRow
                        ProgressStop(ActEdt)
                    ' EP style descriptions join a code and line numbers with dots, e.g. FL.1.2. A
                    ' trailing - marks an arc midpoint, + closes the string and ! ends it open.
                    ' Each code-number pair is its own line string, keyed as code-number, so
                    ' FL.1.2 feeds both FL-1 and FL-2.
                    Case "EP Style Coding"
                        TagStr = ""
                        NewLys = New List(Of String)
                        DupLst = New List(Of String)
                        TblSqs = New List(Of String)
                        For CurRow = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", CurRow).Value = True Then
                                If GenStrings.IsValid(WrkGrd("ColDrw", CurRow).Value.ToString) Then
                                    ' The class letter is taken from the raw class text, without
                                    ' upper-casing.
                                    GrpNam = WrkGrd("ColCls", CurRow).Value.ToString.Substring(0, 1)
                                    ' Dots are removed from the row's code so it can equal the
                                    ' first dot-separated token of a description.
                                    PntCle = WrkGrd("ColCod", CurRow).Value.ToString.ToUpper.Replace(".", "")
                                    For Each CurPnt In CvsLst
                                        LinStr = CurPnt.RawDescription
                                        If GenStrings.IsValid(LinStr) Then
                                            ' The marker characters are stripped before splitting
                                            ' so they do not stick to the numbers. The raw
                                            ' description is still tested for them further down.
                                            LinStr = RemoveChars(LinStr, "+-!/")
                                            DatLst = New List(Of String)(LinStr.ToUpper.Split(Chr(46)))
                                            If DatLst(0).Equals(PntCle.ToUpper) Then
                                                If DatLst.Count > 1 Then
                                                    ' Every number token after the code is passed
                                                    ' through StripNonNumber before it forms a string
                                                    ' key.
                                                    For DpnIdx = 1 To DatLst.Count - 1
                                                        DatLst(DpnIdx) = StripNonNumber(DatLst(DpnIdx), True)
                                                    Next DpnIdx
                                                    For DpnIdx = 1 To DatLst.Count - 1
                                                        TmpStr = PntCle + "-" + DatLst(DpnIdx)
                                                        ' Once a string has been ended by + or !, later
                                                        ' points naming it are not added. They are recorded
                                                        ' in DupLst instead, for the report after the loop.
                                                        If Not NewLys.Contains(TmpStr) Then
                                                            LinTmp = CurPnt.Point.ToString
                                                            ' The first point of a string creates an entry with
                                                            ' an empty name list and records the key in TblSqs.
                                                            If Not ExaDex.ContainsKey(TmpStr) Then
                                                                ExaDex.Add(TmpStr, CurRow.ToString + "¦" + GrpNam + "¦")
                                                                TblSqs.Add(TmpStr)
                                                            End If
                                                            If Not ExaDex.Item(TmpStr).EndsWith("¦") Then
                                                                ExaDex.Item(TmpStr) += ","
                                                            End If
                                                            ExaDex.Item(TmpStr) += LinTmp
                                                            ' A pending arc from the previous point closes on
                                                            ' this one. Trace: 10 FL.1, then 11 FL.1-, then 12
                                                            ' FL.1 gives 10, then {10,11 when the - is seen,
                                                            ' then {10,11,12}.
                                                            If EmtBul Then
                                                                ExaDex.Item(TmpStr) += "}"
                                                                EmtBul = False
                                                            End If
                                                            ' A trailing - makes this point an arc midpoint by
                                                            ' opening the arc at the previous point, TagStr.
                                                            ' When the string already ends with a closed arc
                                                            ' followed by this point, the previous point is
                                                            ' repeated to start the new arc, so {10,11,12},13
                                                            ' becomes {10,11,12},{12,13.
                                                            If CurPnt.RawDescription.EndsWith("-") Then
                                                                If ExaDex.Item(TmpStr).EndsWith("}," + LinTmp) Then
                                                                    ExaDex.Item(TmpStr) = ExaDex.Item(TmpStr).Replace(LinTmp, "{" + TagStr + "," + LinTmp)
                                                                Else
                                                                    ExaDex.Item(TmpStr) = ExaDex.Item(TmpStr).Replace(TagStr, "{" + TagStr)
                                                                End If
                                                                EmtBul = True
                                                            End If
                                                            ' A + rewrites the class field to C and ends the
                                                            ' string; a ! only ends it.
                                                            If CurPnt.RawDescription.EndsWith("+") Then
                                                                ExaDex.Item(TmpStr) = ExaDex.Item(TmpStr).Replace("¦" + GrpNam + "¦", "¦C¦")
                                                                GenStrings.CheckAdd(NewLys, TmpStr)
                                                            ElseIf CurPnt.RawDescription.EndsWith("!") Then
                                                                GenStrings.CheckAdd(NewLys, TmpStr)
                                                            End If
                                                            ' Remembered as the previous point for the next -
                                                            ' marker.
                                                            TagStr = LinTmp
                                                        Else
                                                            GenStrings.CheckAdd(DupLst, TmpStr)
                                                        End If
                                                    Next DpnIdx
                                                End If
                                            End If
                                        End If
                                    Next CurPnt
                                End If
                            End If
                        Next CurRow
                        ' The report appears only when duplicates occurred, listing the strings
                        ' built and those refused, both sorted for reading.
                        If DupLst.Count > 0 Then
                            TblSqs.Sort()
                            DupLst.Sort()
                            EchoString(ActEdt, vbCrLf + "DS> Used: " + Joined(TblSqs, ", "), True)
                            EchoString(ActEdt, vbCrLf + "DS> Dups: " + Joined(DupLst, ", "), True)
                        End If
                    ' FBK style walks points in order and tests each against every enabled rule.
                    ' C3 starts a three-point arc at this point, MCS starts an arc running to the
                    ' next point tagged MCE, and C closes the last string touched.
                    Case "FBK Style Coding"
                        TagStr = ""
                        LinTmp = ""
                        SegBeg = 0
                        SegFin = 0
                        GrpNam = "O"
                        EmtBul = False
                        For RowCnt = 0 To CvsLst.Count - 1
                            CurPnt = CvsLst(RowCnt)
                            If GenStrings.IsValid(CurPnt.RawDescription) Then
                                ' Double spaces are collapsed once before splitting on spaces.
                                ' Unlike the other styles, these tokens are not upper-cased.
                                PnaLst = New List(Of String)(CurPnt.RawDescription.Replace("  ", " ").Split(" "))
                                If PnaLst.Contains("C3") Then
                                    EmtBul = True
                                    SegBeg = 1
                                    SegFin = 3
                                ElseIf PnaLst.Contains("MCS") Then
                                    EmtBul = True
                                    SegBeg = 1
                                    ' SegFin counts points from MCS through MCE inclusive. MCS at
                                    ' point index 5 and MCE at 8 gives 4.
                                    For IndPnt = RowCnt To CvsLst.Count - 1
                                        If New List(Of String)(CvsLst(IndPnt).RawDescription.Split(" ")).Contains("MCE") Then
                                            SegFin = IndPnt - RowCnt + 1
                                            Exit For
                                        End If
                                    Next IndPnt
                                End If
                                For CurRow = 0 To WrkGrd.Rows.Count - 2
                                    If WrkGrd("ColTog", CurRow).Value = True Then
                                        GrpNam = WrkGrd("ColCls", CurRow).Value.ToString.Substring(0, 1)
                                        PntCle = WrkGrd("ColCod", CurRow).Value.ToString.ToUpper
                                        If GenStrings.IsValid(WrkGrd("ColDrw", CurRow).Value.ToString.ToUpper) Then
                                            For Each SymNam In PnaLst
                                                ' Like applies VB pattern matching, so a code such
                                                ' as FL# matches the tokens FL1 and FL2. The matched
                                                ' token, not the pattern, keys the string, so each
                                                ' token value becomes its own line.
                                                If SymNam Like PntCle Then
                                                    LinStr = CurPnt.Point
                                                    ' SegBeg counts arc points as they match. The first
                                                    ' gets "{", the one where SegBeg reaches SegFin gets
                                                    ' "}", and those between only advance the count; for
                                                    ' C3 this gives {p1,p2,p3}.
                                                    If EmtBul Then
                                                        If SegBeg = 1 Then
                                                            LinStr = "{" + LinStr
                                                            SegBeg += 1
                                                        ElseIf SegBeg = SegFin Then
                                                            LinStr = LinStr + "}"
                                                            EmtBul = False
                                                        Else
                                                            SegBeg += 1
                                                        End If
                                                    End If
                                                    ' GoTo ParHit leaves the token loop after the first
                                                    ' match and resumes with the next grid row, so a
                                                    ' point adds at most one token per rule.
                                                    If ExaDex.ContainsKey(SymNam) Then
                                                        LinTmp = ExaDex.Item(SymNam) + "," + LinStr
                                                        ExaDex.Item(SymNam) = LinTmp
                                                        TagStr = SymNam
                                                        GoTo ParHit
                                                    Else
                                                        TagStr = SymNam
                                                        ExaDex.Add(SymNam, CurRow.ToString + "¦" + GrpNam + "¦" + LinStr)
                                                        GoTo ParHit
                                                    End If
                                                End If
                                            Next SymNam
                                        End If
                                    End If
ParHit:                         Next CurRow
                                ' C replaces the class field of the string named by TagStr,
                                ' located through GrpNam, with C. The entry is removed and added
                                ' back with the new value.
                                If PnaLst.Contains("C") Then
                                    If GenStrings.IsValid(TagStr) Then
                                        TmpStr = ExaDex.Item(TagStr)
                                        ExaDex.Remove(TagStr)
                                        LinTmp = TmpStr.Replace("¦" + GrpNam + "¦", "¦C¦")
                                        ExaDex.Add(TagStr, LinTmp)
                                    End If
                                End If
                            End If
                        Next RowCnt
                    ' Each enabled row collects, in point order, every point that has its code as
                    ' a space-separated token. No arc or closure markers are read in this style.
                    Case "Generic Connect"
                        For CurRow = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", CurRow).Value = True Then
                                GrpNam = ""
                                GrpCle = ""
                                GrpVls = ""
                                PntCle = WrkGrd("ColCod", CurRow).Value.ToString.ToUpper
                                GrpNam = WrkGrd("ColCls", CurRow).Value.ToString.ToUpper
                                GrpCle = IndPnt.ToString("00000") + "¦" + PntCle
                                If GenStrings.IsValid(WrkGrd("ColDrw", CurRow).Value.ToString) Then
                                    For RowCnt = 0 To CvsLst.Count - 1
                                        CurPnt = CvsLst(RowCnt)
                                        If GenStrings.IsValid(CurPnt.RawDescription) Then
                                            If New List(Of String)(CurPnt.RawDescription.Trim.ToUpper.Split(Chr(32))).Contains(PntCle) Then
                                                LinStr = CurPnt.Point
                                                GrpVls += IIf(GenStrings.IsValid(GrpVls), ",", "")
                                                GrpVls += LinStr
                                            End If
                                        End If
                                    Next RowCnt
                                    If GenStrings.IsValid(GrpVls) Then
                                        ExaDex.Add(GrpCle, CurRow.ToString + "¦" + GrpNam.Substring(0, 1) + "¦" + GrpVls)
                                        IndPnt += 1
                                    End If
                                End If
                            End If
                        Next CurRow

                    ' SDMS style takes figures from two sources: FG extended fields on each point,
                    ' and FE:/PL: line pairs in the coordinate file itself. Both append to FigDex
                    ' under the figure name, so the file path must be valid even when points came
                    ' from a group.
                    Case "SDMS Figure Code"
                        If GenStrings.IsValid(SvyFil.Text) Then
                            TagStr = ""
                            Points.Add(CvsLst, True, "")
                            FigDex = New Generic.Dictionary(Of String, String)
                            For Each CurPnt In CvsLst
                                ExtDex = CurPnt.Extended
                                If ExtDex IsNot Nothing Then
                                    If ExtDex.Count > 0 Then
                                        ' An FE field replaces the description, so the symbol
                                        ' phase matches codes against it.
                                        If ExtDex.ContainsKey("FE") Then
                                            CurPnt.RawDescription = ExtDex.Item("FE")
                                        End If
                                        If ExtDex.ContainsKey("FG") Then
                                            TagStr = ExtDex.Item("FG")
                                            If GenStrings.IsValid(TagStr) Then
                                                If Not FigDex.ContainsKey(TagStr) Then
                                                    FigDex.Add(TagStr, CurPnt.Point)
                                                Else
                                                    FigDex.Item(TagStr) += "," + CurPnt.Point
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            ' The file is read with the system default encoding. An FE: line sets
                            ' the current figure, and each following PL: line appends its range,
                            ' expanded by Points.RangeList, to that figure.
                            Using SrdTxt As System.IO.StreamReader = New System.IO.StreamReader(SvyFil.Text, System.Text.Encoding.Default)
                                Do While SrdTxt.Peek >= 0
                                    LinStr = SrdTxt.ReadLine.Trim
                                    If LinStr.StartsWith("FE:") Then
                                        TagStr = LinStr.Substring(3)
                                    ElseIf LinStr.StartsWith("PL:") Then
                                        LinStr = LinStr.Substring(3)
                                        TmpStr = Join(Points.RangeList(LinStr).ToArray, ",")
                                        If Not FigDex.ContainsKey(TagStr) Then
                                            FigDex.Add(TagStr, TmpStr)
                                        Else
                                            FigDex.Item(TagStr) += "," + TmpStr
                                        End If
                                    End If
                                Loop
                                SrdTxt.Close()
                            End Using
                            ' Each figure is matched to a grid row by exact code. This search runs
                            ' over every grid row and ignores the enabled toggle.
                            For Each KvpVal In FigDex
                                RowCnt = -1
                                For CurRow = 0 To WrkGrd.RowCount - 1
                                    If WrkGrd("ColCod", CurRow).Value = KvpVal.Key Then
                                        RowCnt = CurRow
                                        Exit For
                                    End If
                                Next CurRow
                                ' An unmatched figure gets a new enabled Open row. Its connect
                                ' type is 2DPoly when GenDouble.IsFlat finds the figure's
                                ' elevations flat, otherwise 3DPoly, and it is set after Rows.Add
                                ' so it replaces whatever the new row held.
                                If RowCnt = -1 Then
                                    ElvLst = New List(Of Double)
                                    For Each LinStr In Points.RangeList(KvpVal.Value)
                                        IndPnt = PointList.IndexOf(CvsLst, LinStr)
                                        If IndPnt > -1 Then
                                            CurPnt = CvsLst(IndPnt)
                                            ElvLst.Add(CurPnt.Location.Z)
                                        End If
                                    Next
                                    RowCnt = WrkGrd.Rows.Add(True, KvpVal.Key, "", "", "", "Open", False, "", "", "", "")
                                    WrkGrd("ColDrw", RowCnt).Value = IIf(GenDouble.IsFlat(ElvLst), "2DPoly", "3DPoly")
                                End If
                                ' Figures are always stored as open (O) and keyed by figure name,
                                ' so the row's class setting is not applied.
                                ExaDex.Add(KvpVal.Key, CStr(RowCnt) + "¦O¦" + KvpVal.Value)
                                IndPnt += 1
                            Next
                        Else
                            MsgBox("Data File Not Found", vbOKOnly + vbExclamation, Text)
                        End If
                    ' TGO style runs each enabled row through all points. S opens a figure, a code
                    ' followed directly by S or F ends the current one, SC within two tokens after
                    ' the code starts an arc, and FC ends one. C closes the figure and CR makes it
                    ' building-closed; points seen while no figure is open are skipped.
                    Case "TGO Style Coding"
                        EmtBul = False
                        TmpStr = ""
                        GrpNam = ""
                        ExaKey = ""
                        TagStr = ""
                        For CurRow = 0 To WrkGrd.Rows.Count - 2
                            If WrkGrd("ColTog", CurRow).Value = True Then
                                PntCle = WrkGrd("ColCod", CurRow).Value.ToString.ToUpper
                                GrpNam = WrkGrd("ColCls", CurRow).Value.ToString.ToUpper
                                If GenStrings.IsValid(WrkGrd("ColDrw", CurRow).Value.ToString) Then
                                    For RowCnt = 0 To CvsLst.Count - 1
                                        CurPnt = CvsLst(RowCnt)
                                        If GenStrings.IsValid(CurPnt.RawDescription) Then
                                            PnaLst = New List(Of String)(CurPnt.RawDescription.Trim.ToUpper.Split(Chr(32)))
                                            If PnaLst.Contains(PntCle) Then
                                                ' A code followed at once by S, while a figure is
                                                ' open, ends that figure with the row's class. The
                                                ' check below then opens a new figure at this same
                                                ' point.
                                                If FilBul And PnaLst.Contains("S") Then
                                                    If PnaLst.IndexOf("S") = PnaLst.IndexOf(PntCle) + 1 Then
                                                        FilBul = False
                                                        If EmtBul And Not TagStr.EndsWith("}") Then
                                                            TagStr += "}"
                                                        End If
                                                        If GenStrings.IsValid(TagStr) Then
                                                            ExaDex.Add(ExaKey, CurRow.ToString + "¦" + GrpNam.Substring(0, 1) + "¦" + TagStr)
                                                        End If
                                                    End If
                                                End If
                                                ' Starting a figure reserves a new IndPnt-prefixed
                                                ' key. The figure's entry is added only when the
                                                ' figure ends.
                                                If Not FilBul AndAlso PnaLst.Contains("S") Then
                                                    ExaKey = IndPnt.ToString("00000") + "¦" + PntCle
                                                    TagStr = ""
                                                    EmtBul = False
                                                    FilBul = True
                                                    IndPnt += 1
                                                End If
                                                If FilBul Then
                                                    TmpStr = CurPnt.Point
                                                    ' JTP replaces the whole accumulated name list with
                                                    ' the token that follows it.
                                                    If PnaLst.Contains("JTP") Then
                                                        TagStr = PnaLst.Item(PnaLst.IndexOf("JTP") + 1)
                                                    End If
                                                    ' Trace with code EP: 1 EP S, 2 EP, 3 EP SC, 4 EP, 5
                                                    ' EP FC, 6 EP F gives 1,2,{3,4,5},6. If an arc is
                                                    ' already open, SC first closes it at this point, so
                                                    ' the point ends one arc and starts the next, as in
                                                    ' ...,3},{3.
                                                    If PnaLst.Contains("SC") Then
                                                        If PnaLst.IndexOf("SC") - PnaLst.IndexOf(PntCle) <= 2 Then
                                                            If EmtBul Or PnaLst.Contains("FC") Then
                                                                TagStr += "," + TmpStr + "}"
                                                            End If
                                                            If GenStrings.IsValid(TagStr) Then
                                                                TagStr += IIf(GenStrings.IsValid(TagStr), ",", "")
                                                            End If
                                                            TagStr += "{"
                                                            EmtBul = True
                                                        End If
                                                    End If
                                                    ' A comma is inserted unless the list is empty or
                                                    ' already ends in a separator or an opening brace.
                                                    If Not TagStr.EndsWith("¦") AndAlso Not TagStr.EndsWith(",") AndAlso Not TagStr.EndsWith("{") Then
                                                        TagStr += IIf(GenStrings.IsValid(TagStr), ",", "")
                                                    End If
                                                    TagStr += TmpStr
                                                    If PnaLst.Contains("FC") Then
                                                        TagStr += "}"
                                                        EmtBul = False
                                                    End If
                                                    ' C and CR end the figure immediately with class C
                                                    ' or B, whatever the row's class is.
                                                    If PnaLst.Contains("C") Then
                                                        If GenStrings.IsValid(TagStr) Then
                                                            ExaDex.Add(ExaKey, CurRow.ToString + "¦C¦" + TagStr)
                                                        End If
                                                        FilBul = False
                                                    End If
                                                    If PnaLst.Contains("CR") Then
                                                        If GenStrings.IsValid(TagStr) Then
                                                            ExaDex.Add(ExaKey, CurRow.ToString + "¦B¦" + TagStr)
                                                        End If
                                                        FilBul = False
                                                    End If
                                                    ' F directly after the code ends the figure with the
                                                    ' row's class, closing any pending arc first.
                                                    If PnaLst.Contains("F") Then
                                                        If PnaLst.IndexOf("F") = PnaLst.IndexOf(PntCle) + 1 Then
                                                            If EmtBul And Not TagStr.EndsWith("}") Then
                                                                TagStr += "}"
                                                            End If
                                                            If GenStrings.IsValid(TagStr) Then
                                                                ExaDex.Add(ExaKey, CurRow.ToString + "¦" + GrpNam.Substring(0, 1) + "¦" + TagStr)
                                                            End If
                                                            FilBul = False
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next RowCnt
                                End If
                                ' A figure still open when the points run out is flushed with the
                                ' row's class and any pending arc closed. FilBul is then cleared,
                                ' so no figure spans two rows.
                                If FilBul Then
                                    If EmtBul And Not TagStr.EndsWith("}") Then
                                        TagStr += "}"
                                    End If
                                    If GenStrings.IsValid(TagStr) Then
                                        ExaDex.Add(ExaKey, CurRow.ToString + "¦" + GrpNam.Substring(0, 1) + "¦" + TagStr)
                                    End If
                                End If
                                FilBul = False
                            End If
                        Next CurRow
                End Select
                ' Erases every entity carrying XData for AppNam, which covers all entities tagged
                ' by earlier runs. This happens in the same transaction, before the new work is
                ' drawn.
                If DelOld.Checked Then
                    TypeList = New List(Of TypedValue)
                    TypeList.Add(New TypedValue(1001, AppNam))
                    PtsSlt = ActEdt.SelectAll(New SelectionFilter(TypeList.ToArray))
                    If PtsSlt.Value IsNot Nothing Then
                        ObjectErase(ActDbs, New List(Of ObjectId)(PtsSlt.Value.GetObjectIds))
                    End If
                End If
                ' MidOrdDis is the middle-ordinate tolerance handed to ExtCircularArc.Points when
                ' arcs are densified for 3DPolyArc.
                MidOrdDis = ToDouble(MidOrd.Text)
                For Each ExaEnm In ExaDex
                    TagStr = ExaEnm.Value
                    PnaLst = New List(Of String)(TagStr.Split("¦"))
                    DateTimeKey(Nothing)
                    ' The row index stored by the parser is converted back from text. Layer,
                    ' colour, linetype and connect type are read from that row at draw time, not
                    ' at parse time.
                    CurRow = PnaLst(0)
                    DataTag = PnaLst(1)
                    SymNam = WrkGrd("ColDrw", CurRow).Value.ToString.ToUpper
                    ' Y flattens the string to elevation zero, either for all rows through FltAll
                    ' or for this row through its ColFlt box.
                    ColFlg = IIf(FltAll.Checked, "Y", IIf(WrkGrd("ColFlt", CurRow).Value = True, "Y", "N"))
                    LayNam = WrkGrd("ColLay", CurRow).Value
                    ClrNam = WrkGrd("ColCol", CurRow).Value
                    LtpNam = WrkGrd("ColLtp", CurRow).Value
                    ' Only class C closes the line here; B can close it later if a building corner
                    ' is found.
                    IseBox = IIf(DataTag = "C", True, False)
                    PntLst = New List(Of String)(PnaLst(2).Split(","))
                    If PntLst.Count > 0 Then
                        PtsLin = New List(Of Point3d)
                        BulLst = New List(Of Double)
                        InsLst = New List(Of Point3d)
                        ' Without braces, each name maps straight to one vertex with zero bulge.
                        If Not TagStr.Contains("{") Then
                            For Each PntCle In PntLst
                                PntCle = PntCle.Replace("{", "").Replace("}", "")
                                PtsLin.Add(PointList.LocationOf(CvsLst, PntCle))
                                BulLst.Add(0)
                            Next
                        Else
                            ' NewLys holds the brace-free names at the same indexes as PntLst, so
                            ' arc points can be looked up by position.
                            NewLys = New List(Of String)(PntLst.Count)
                            For Each PntCle In PntLst
                                NewLys.Add(PntCle.Replace("{", "").Replace("}", ""))
                            Next
                            ' An opening brace starts an arc run to the first later name ending in
                            ' a brace. A run of three gives a circular arc through start, middle
                            ' and end; a longer run is fitted by ExtCircularArc.SetWeighted with
                            ' every weight 1.0. The arc adds its start and end as vertices, and
                            ' its bulge goes on the start vertex.
                            For IndPnt = 0 To PntLst.Count - 1
                                If PntLst(IndPnt).StartsWith("{") Then
                                    SegBeg = IndPnt
                                    SegFin = 0
                                    For RowCnt = IndPnt + 1 To PntLst.Count - 1
                                        If PntLst(RowCnt).EndsWith("}") Then
                                            SegFin = RowCnt
                                            Exit For
                                        End If
                                    Next RowCnt
                                    ' When no later name ends with a brace, or the run is shorter
                                    ' than three, the opening name adds no vertex. The names after
                                    ' it are then taken as plain vertices.
                                    If SegFin > 0 Then
                                        SegCnt = SegFin - SegBeg + 1
                                        If SegCnt > 2 Then
                                            NewCrv = New CircularArc3d
                                            If SegCnt = 3 Then
                                                StaPnt = PointList.LocationOf(CvsLst, NewLys(IndPnt + 0))
                                                MidPnt = PointList.LocationOf(CvsLst, NewLys(IndPnt + 1))
                                                EndPnt = PointList.LocationOf(CvsLst, NewLys(IndPnt + 2))
                                                NewCrv = New CircularArc3d(StaPnt, MidPnt, EndPnt)
                                            Else
                                                ArcPts = New List(Of Point3d)
                                                ArcWgt = New List(Of Double)
                                                For RowCnt = 0 To SegCnt - 1
                                                    PntNam = NewLys(IndPnt + RowCnt)
                                                    ArcPts.Add(PointList.LocationOf(CvsLst, PntNam))
                                                    ArcWgt.Add(1.0)
                                                Next
                                                ExtCircularArc.SetWeighted(NewCrv, ArcPts, ArcWgt)
                                            End If
                                            ' When the arc starts where PtsLin already ends, as in
                                            ' {2,3,4},{4,5,6}, the existing last vertex takes the
                                            ' new bulge instead of being repeated.
                                            If Not SupExtPoint3d.EndsWith(PtsLin, NewCrv.StartPoint) Then
                                                PtsLin.Add(NewCrv.StartPoint)
                                                BulLst.Add(ExtCircularArc.BulgeFactor(NewCrv))
                                            Else
                                                BulLst(BulLst.Count - 1) = ExtCircularArc.BulgeFactor(NewCrv)
                                            End If
                                            PtsLin.Add(NewCrv.EndPoint)
                                            BulLst.Add(0)
                                            If Not SupExtPoint3d.EndsWith(InsLst, NewCrv.StartPoint) Then
                                                InsLst.Add(NewCrv.StartPoint)
                                            End If
                                            ' InsLst is the densified copy used only by 3DPolyArc.
                                            ' It holds the arc start once, the points
                                            ' ExtCircularArc.Points gives for the middle ordinate
                                            ' in MidOrdDis, then the arc end.
                                            InsLst.AddRange(ExtCircularArc.Points(NewCrv, MidOrdDis))
                                            InsLst.Add(NewCrv.EndPoint)
                                            NewCrv.Dispose()
                                            ' Moves the index to the closing name, and the For
                                            ' step then moves past it. For "{" at index 2 and a
                                            ' run of 3, IndPnt becomes 4 and the loop resumes at
                                            ' 5.
                                            IndPnt += SegCnt - 1
                                        Else
                                            EchoString(ActEdt, "Curve failure in the following line string:", True)
                                            EchoString(ActEdt, TagStr, True)
                                        End If
                                    End If
                                Else
                                    StaPnt = PointList.LocationOf(CvsLst, NewLys(IndPnt))
                                    PtsLin.Add(StaPnt)
                                    BulLst.Add(0)
                                    If Not SupExtPoint3d.EndsWith(InsLst, StaPnt) Then
                                        InsLst.Add(StaPnt)
                                    End If
                                End If
                            Next
                        End If
                        ' Both vertex lists are flattened, so each drawing type sees zero
                        ' elevation.
                        If ColFlg = "Y" Then
                            SupExtPoint3d.SetElevation(PtsLin, 0.0)
                            SupExtPoint3d.SetElevation(InsLst, 0.0)
                        End If
                        ' For class B, SupExtPolyline.PolyBldgClose derives one more corner from
                        ' the vertices. When it returns a valid point, that corner is added to all
                        ' three lists and the line is closed.
                        If DataTag = "B" Then
                            EndPnt = SupExtPolyline.PolyBldgClose(PtsLin)
                            If SupExtPoint3d.IsValid(EndPnt) Then
                                PtsLin.Add(EndPnt)
                                BulLst.Add(0)
                                InsLst.Add(EndPnt)
                                IseBox = True
                            End If
                        End If
                        ' A string with a single vertex draws nothing.
                        If PtsLin.Count > 1 Then
                            ' SymNam is the upper-cased connect type. (NONE) or any other text
                            ' matches no case, so no line is drawn for it.
                            Select Case SymNam
                                Case "2DPOLY", "FEATURE"
                                    ' Lightweight polyline: bulges from BulLst are applied per
                                    ' vertex, its single elevation comes from the first point, and
                                    ' Plinegen keeps the linetype pattern running continuously
                                    ' past vertices. Only 2DPOLY is appended to model space.
                                    Using PutLin As New Polyline(PtsLin.Count)
                                        PutLin.SetDatabaseDefaults()
                                        For IndPnt = 0 To PtsLin.Count - 1
                                            PutLin.AddVertexAt(IndPnt, SupExtPoint3d.To2D(PtsLin(IndPnt)), BulLst(IndPnt), 0, 0)
                                        Next IndPnt
                                        PutLin.Elevation = PtsLin.Item(0).Z
                                        PutLin.Closed = IseBox
                                        PutLin.LayerId = LayerAdd(ActDbs, LayNam, -1)
                                        PutLin.LinetypeId = LtypeAdd(ActDbs, LtpNam)
                                        PutLin.ColorIndex = SupExtColor.String2Index(ClrNam)
                                        PutLin.Plinegen = True
                                        If SymNam = "2DPOLY" Then
                                            BlkTblRec.AppendEntity(PutLin)
                                            TraAct.AddNewlyCreatedDBObject(PutLin, True)
                                            ObjIds.Add(PutLin.ObjectId)
                                        End If
                                    End Using
                                Case "2DPOLYFIT"
                                    ' The fit curve smooths through PtsLin only; the arc bulges in
                                    ' BulLst are not passed.
                                    FitTyp = Poly2dType.FitCurvePoly
                                    CurPts = SupExtPntCollection.ToCollection(PtsLin)
                                    Using PutLin As New Polyline2d(FitTyp, CurPts, PtsLin.Item(0).Z, IseBox, 0, 0, Nothing)
                                        PutLin.SetDatabaseDefaults()
                                        PutLin.LayerId = LayerAdd(ActDbs, LayNam, -1)
                                        PutLin.LinetypeId = LtypeAdd(ActDbs, LtpNam)
                                        PutLin.ColorIndex = SupExtColor.String2Index(ClrNam)
                                        BlkTblRec.AppendEntity(PutLin)
                                        TraAct.AddNewlyCreatedDBObject(PutLin, True)
                                        ObjIds.Add(PutLin.ObjectId)
                                    End Using
                                ' 3DPOLYARC draws the densified InsLst, so arcs appear as short
                                ' chords with real elevations. The other two types use PtsLin, and
                                ' 3DPOLYSPL sets the cubic spline-fit type.
                                Case "3DPOLY", "3DPOLYARC", "3DPOLYSPL"
                                    CurPts = New Point3dCollection
                                    LinTyp = Poly3dType.SimplePoly
                                    Select Case SymNam
                                        Case "3DPOLY"
                                            CurPts = SupExtPntCollection.ToCollection(PtsLin)
                                        Case "3DPOLYARC"
                                            If InsLst.Count > 0 Then
                                                CurPts = SupExtPntCollection.ToCollection(InsLst)
                                            Else
                                                CurPts = SupExtPntCollection.ToCollection(PtsLin)
                                            End If
                                        Case "3DPOLYSPL"
                                            CurPts = SupExtPntCollection.ToCollection(PtsLin)
                                            LinTyp = Poly3dType.CubicSplinePoly
                                    End Select
                                    Using PutLin As New Polyline3d(LinTyp, CurPts, IseBox)
                                        PutLin.SetDatabaseDefaults()
                                        PutLin.LayerId = LayerAdd(ActDbs, LayNam, -1)
                                        PutLin.LinetypeId = LtypeAdd(ActDbs, LtpNam)
                                        PutLin.ColorIndex = SupExtColor.String2Index(ClrNam)
                                        BlkTblRec.AppendEntity(PutLin)
                                        TraAct.AddNewlyCreatedDBObject(PutLin, True)
                                        ObjIds.Add(PutLin.ObjectId)
                                    End Using
                                Case "SPLINE"
                                    ' Order 4 with zero fit tolerance makes the spline pass
                                    ' through every vertex; bulges are not used.
                                    Using PutLin As New Teigha.DatabaseServices.Spline(SupExtPntCollection.ToCollection(PtsLin), 4, 0.0)
                                        PutLin.SetDatabaseDefaults()
                                        PutLin.LayerId = LayerAdd(ActDbs, LayNam, -1)
                                        PutLin.LinetypeId = LtypeAdd(ActDbs, LtpNam)
                                        PutLin.ColorIndex = SupExtColor.String2Index(ClrNam)
                                        BlkTblRec.AppendEntity(PutLin)
                                        TraAct.AddNewlyCreatedDBObject(PutLin, True)
                                        ObjIds.Add(PutLin.ObjectId)
                                    End Using
                            End Select
                        End If
                    End If
                Next
                ' Symbol phase: every point is matched against every enabled row by
                ' space-separated code token, whether or not it joined a drawn line. BlkLst caches
                ' block names already present in the drawing.
                BlkLst = BlockList(ActDbs, False, False)
                For PntIdx As Integer = 0 To CvsLst.Count - 1
                    CurPnt = CvsLst(PntIdx)
                    PnaLst = New List(Of String)(CurPnt.RawDescription.ToUpper.Split(" "))
                    ' This loop runs to Rows.Count - 1, so unlike the parsers it also visits the
                    ' grid's last row.
                    For RowCnt = 0 To WrkGrd.Rows.Count - 1
                        If WrkGrd("ColTog", RowCnt).Value = True Then
                            SymNam = CStr(UCase(WrkGrd("ColCod", RowCnt).Value))
                            If PnaLst.Contains(SymNam.ToUpper) Then
                                ' Forward slashes become backslashes, so a backslash reliably
                                ' marks a file path.
                                SymNam = WrkGrd("ColSym", RowCnt).Value.ToString.Replace("/", "\")
                                If GenStrings.IsValid(SymNam) Then
                                    ColFlg = IIf(FltAll.Checked, "Y", IIf(WrkGrd("ColFlt", RowCnt).Value = True, "Y", "N"))
                                    SymLay = WrkGrd("ColLay", RowCnt).Value
                                    SymCol = WrkGrd("ColCol", RowCnt).Value
                                    SclStr = WrkGrd("ColScl", RowCnt).Value
                                    ' A blank scale falls back to the drawing's LTSCALE system
                                    ' variable.
                                    SymScl = IIf(GenStrings.IsValid(SclStr), ToDouble(SclStr), IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("LTSCALE"))
                                    ' A flattened symbol is inserted at the point's easting and
                                    ' northing with zero elevation.
                                    SymPnt = IIf(ColFlg = "Y", New Point3d(CurPnt.Easting, CurPnt.Northing, 0.0), CurPnt.Location)
                                    BlkNam = ""
                                    SymFil = ""
                                    ' A path is used only if the file exists, and the block takes
                                    ' the file name without extension. A bare name is looked up
                                    ' with FindDrawing.
                                    If SymNam.Contains("\") Then
                                        If IO.File.Exists(SymNam) Then
                                            SymFil = SymNam
                                            BlkNam = System.IO.Path.GetFileNameWithoutExtension(SymNam)
                                        End If
                                    Else
                                        BlkNam = SymNam
                                        SymFil = FindDrawing(ActEdt, BlkNam, "")
                                    End If
                                    ' A block missing from the drawing is loaded from its file.
                                    ' Its name is then added to BlkLst, so later points skip the
                                    ' load.
                                    If GenStrings.IsValid(BlkNam) Then
                                        FilBul = BlkLst.Contains(BlkNam)
                                        If Not FilBul Then
                                            If GenStrings.IsValid(SymFil) Then
                                                FilBul = BlockLoad(ActDbs, SymFil, BlkNam)
                                                BlkLst.Add(BlkNam)
                                            End If
                                        End If
                                        If FilBul Then
                                            Using BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
                                                Using SymRef As New BlockReference(SymPnt, BlkTbl(BlkNam))
                                                    SymRef.SetDatabaseDefaults()
                                                    SymRef.ScaleFactors = New Scale3d(SymScl, SymScl, SymScl)
                                                    SymRef.LayerId = LayerAdd(ActDbs, SymLay, -1)
                                                    SymRef.ColorIndex = SupExtColor.String2Index(SymCol)
                                                    ' !RA followed by an angle rotates the symbol:
                                                    ' SupExtMath.PntPolar computes a point at distance 1
                                                    ' on that bearing, and the rotation is the angle
                                                    ' from the insertion point to it. !RP followed by a
                                                    ' point name aims the symbol at that point instead,
                                                    ' when the point is found.
                                                    If CurPnt.RawDescription.Contains("!RA") Then
                                                        LinTmp = GenStrings.Extract(CurPnt.RawDescription, "!RA", " ")
                                                        EndPnt = SupExtMath.PntPolar(SymRef.Position, ToDouble(LinTmp), 1.0, Double.MinValue)
                                                        SymRef.Rotation = SupExtMath.AngleMath(SymRef.Position, EndPnt)
                                                    ElseIf CurPnt.RawDescription.Contains("!RP") Then
                                                        LinTmp = GenStrings.Extract(CurPnt.RawDescription, "!RP", " ")
                                                        EndPnt = PointList.LocationOf(CvsLst, LinTmp)
                                                        If SupExtPoint3d.IsValid(EndPnt) Then
                                                            SymRef.Rotation = SupExtMath.AngleMath(SymRef.Position, EndPnt)
                                                        End If
                                                    End If
                                                    BlkTblRec.AppendEntity(SymRef)
                                                    TraAct.AddNewlyCreatedDBObject(SymRef, True)
                                                    ObjIds.Add(SymRef.ObjectId)
                                                End Using
                                            End Using
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next RowCnt
                Next PntIdx
                ' The app name is registered before any XData uses it. Each created entity then
                ' gets AppNam and the text 2.0, which is what DelOld looks for.
                RegAppAdd(ActDbs, AppNam)
                Using ObjDat As ResultBuffer = New ResultBuffer
                    ObjDat.Add(New TypedValue(1001, AppNam))
                    ObjDat.Add(New TypedValue(1000, "2.0"))
                    For Each TmpObj As ObjectId In ObjIds
                        Using TmpEnt As Entity = TmpObj.GetObject(OpenMode.ForWrite)
                            TmpEnt.XData = ObjDat
                        End Using
                    Next
                End Using
                ' A temporary group made by GrpTmp is deleted once it has been used.
                If GrpLst.Items.Contains("TempPointGroup") Then
                    Points.GroupDelete("TempPointGroup")
                End If
                ' DialogResult is set before the commit and close, so the caller sees OK.
                Accept.DialogResult = Windows.Forms.DialogResult.OK
                Cursor = Cursors.Default
                DoEvents()
                TraAct.Commit()
                Close()
                ' Return bypasses the No Points message below.
                Return
            End If
            MsgBox("No Points Defined", vbExclamation, Text)
        End Using
    End Sub

    ''' <summary>
    ''' Closes without drawing; FormClosing still saves the settings.
    ''' </summary>
    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Hides the form while Points.GroupMakeTemp runs. On success, the temporary group is listed
    ''' once and selected, ready for Accept, which deletes it afterwards.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As System.Object, e As System.EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me, False)
        Using SymAct As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                GrpLst.Text = "TempPointGroup"
            End If
            SymAct.Commit()
        End Using
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Saves the form's settings on every close, whether by Accept or Cancel. MainForm_Load reads
    ''' the same value names back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AdcFil", AdcFil.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FltAll", FltAll.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptGrp", OptGrp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "OptFil", OptFil.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MidOrd", MidOrd.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcMth", PrcMth.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplSeg", SplSeg.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplWgt", SplWgt.Text)
    End Sub

    ''' <summary>
    ''' Restores settings with defaults, syncs the input controls, lists the point groups and fills
    ''' the two combo columns. LoadControl then refills the grid from the saved ADC path. Accept is
    ''' enabled when at least one point group exists.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim DatLst As List(Of String)
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " + Text
        AdcFil.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "AdcFil", "")
        DelOld.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True)
        FltAll.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "FltAll", False)
        MidOrd.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "MidOrd", "0.25")
        OptGrp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptGrp", True)
        OptFil.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "OptFil", False)
        PrcMth.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcMth", "Generic Connect")
        SplSeg.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplSeg", "8")
        SplWgt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplWgt", "0.6")
        ' Called with Nothing to apply the enablement rules to the restored option states.
        OptPts_CheckedChanged(Nothing, Nothing)
        Using TraGrp As Transaction = ActDbs.TransactionManager.StartTransaction
            DatLst = Points.GroupNames
            If DatLst.Count > 0 Then
                GrpLst.Items.AddRange(DatLst.ToArray)
                GrpLst.SelectedIndex = 0
                Accept.Enabled = True
            End If
        End Using
        ' The combo items must include every value the grid may hold. LoadControl rewrites older
        ' spellings to 2DPoly to match this list.
        Dim cbcDra As DataGridViewComboBoxColumn = CType(WrkGrd.Columns("ColDrw"), DataGridViewComboBoxColumn)
        Dim CbcArr() As String = New String() {"(None)", "2DPoly", "2DPolyFit", "3DPoly", "3DPolyArc", "3DPolySpl", "Spline"}
        cbcDra.Items.AddRange(CbcArr)
        Dim CbcCls As DataGridViewComboBoxColumn = CType(WrkGrd.Columns("ColCls"), DataGridViewComboBoxColumn)
        Dim CbcGrp() As String = New String() {"(None)", "Open", "Close", "BClose"}
        CbcCls.Items.AddRange(CbcGrp)
        LoadControl()
        Cancel.Focus()
    End Sub
    Private Sub MainForm_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        WrkGrd.AutoResizeColumns()
    End Sub

    Private Sub OptPts_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OptGrp.CheckedChanged, OptFil.CheckedChanged
        GrpLst.Enabled = OptGrp.Checked
        GrpTmp.Enabled = OptGrp.Checked
        SvyFil.Enabled = OptFil.Checked
        SvySel.Enabled = OptFil.Checked
    End Sub

    ''' <summary>
    ''' Committing as soon as a cell turns dirty makes check box and combo edits appear in Value at
    ''' once, which Accept and the toolbar loops read.
    ''' </summary>
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        If WrkGrd.IsCurrentCellDirty Then
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub WrkGrd_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles WrkGrd.DataError
        'do nothing to ignore combo exceptions
    End Sub

    ''' <summary>
    ''' New rows default to enabled, 2DPoly connect and Open class, set by column positions 0, 4 and
    ''' 5.
    ''' </summary>
    Private Sub WrkGrd_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded
        WrkGrd.Item(0, e.RowIndex).Value = True
        WrkGrd.Item(4, e.RowIndex).Value = "2DPoly"
        WrkGrd.Item(5, e.RowIndex).Value = "Open"
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SvySel_Click(sender As System.Object, e As System.EventArgs) Handles SvySel.Click
        Dim SvyDlg As OpenFileDialog = New OpenFileDialog
        ' The filter list comes from the import formats PointSupport reports; the chosen path is
        ' only stored here and is read at Accept.
        SvyDlg.Filter = ExtFilters(PointSupport.PntImportFilters())
        SvyDlg.Title = "Select Coordinate File"
        If SvyDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then SvyFil.Text = SvyDlg.FileName
        WrkGrd.Focus()
    End Sub

    ''' <summary>
    ''' Sets the toggle in column 0 on every row, the grid's last row included.
    ''' </summary>
    Private Sub TbrAll_Click(sender As System.Object, e As System.EventArgs) Handles TbrAll.Click
        For RowCnt As Integer = 0 To WrkGrd.Rows.Count - 1
            WrkGrd.Item(0, RowCnt).Value = True
        Next
    End Sub

    Private Sub TbrAdd_Click(sender As System.Object, e As System.EventArgs) Handles TbrAdd.Click
        WrkGrd.Rows.Add()
        ' Scrolls to the bottom so the added row is visible.
        WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.Rows.Count - 1
    End Sub

    Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub

    Private Sub TbrCut_Click(sender As System.Object, e As System.EventArgs) Handles TbrCut.Click
        DotNetSupp.Cut(WrkGrd)
    End Sub

    Private Sub TbrDel_Click(sender As System.Object, e As System.EventArgs) Handles TbrDel.Click
        RowDelete(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As System.Object, e As System.EventArgs) Handles TbrExl.Click
        SupExtDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrIns_Click(sender As System.Object, e As System.EventArgs) Handles TbrIns.Click
        RowInsert(WrkGrd)
    End Sub

    Private Sub TbrMdn_Click(sender As System.Object, e As System.EventArgs) Handles TbrMdn.Click
        MoveRowsDown(WrkGrd)
    End Sub

    Private Sub TbrMup_Click(sender As System.Object, e As System.EventArgs) Handles TbrMup.Click
        MoveRowsUp(WrkGrd)
    End Sub

    Private Sub TbrNew_Click(sender As System.Object, e As System.EventArgs) Handles TbrNew.Click
        WrkGrd.Rows.Clear()
    End Sub

    Private Sub TbrNon_Click(sender As System.Object, e As System.EventArgs) Handles TbrNon.Click
        For RowCnt As Integer = 0 To WrkGrd.Rows.Count - 1
            WrkGrd.Item(0, RowCnt).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Loading replaces all rows and stores the path, which is saved on close and reloaded next
    ''' time.
    ''' </summary>
    Private Sub TbrOpn_Click(sender As System.Object, e As System.EventArgs) Handles TbrOpn.Click
        Dim OpnDlg As OpenFileDialog = New OpenFileDialog
        OpnDlg.Filter = "Auto Draw Control File (*.adc)|*.adc"
        OpnDlg.Title = "Select Data File"
        If OpnDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            WrkGrd.Rows.Clear()
            AdcFil.Text = OpnDlg.FileName
            LoadControl()
        End If
        WrkGrd.Focus()
    End Sub

    Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    Private Sub TbrPst_Click(sender As System.Object, e As System.EventArgs) Handles TbrPst.Click
        Paste(WrkGrd)
    End Sub

    ''' <summary>
    ''' Writes the ADC format that LoadControl reads: the tag line, the row count, a header line the
    ''' reader skips, then one ¦-separated line per row. Check-box columns 0 and 6 are written as Y
    ''' or N. The overwrite prompt is off, and Output mode replaces any existing file.
    ''' </summary>
    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
        Dim SavDlg As SaveFileDialog = New SaveFileDialog
        SavDlg.Filter = "Auto Draw Control File (*.adc)|*.adc"
        SavDlg.Title = "Create Data File"
        SavDlg.OverwritePrompt = False
        If SavDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            AdcFil.Text = SavDlg.FileName
            FileOpen(1, AdcFil.Text, Microsoft.VisualBasic.OpenMode.Output)
            PrintLine(1, "AlreMex ADC 1.0")
            ' The count excludes the grid's last row, matching the rows written below.
            PrintLine(1, Format(WrkGrd.Rows.Count - 1, ""))
            PrintLine(1, "*¦Code¦Symbol¦Scale¦Connect¦Close¦-¦Layer¦Color¦Linetype¦Description")
            For RowCnt As Integer = 0 To WrkGrd.RowCount - 2
                For ColCnt As Integer = 0 To WrkGrd.ColumnCount - 1
                    If ColCnt = 0 Or ColCnt = 6 Then
                        Print(1, IIf(WrkGrd.Item(ColCnt, RowCnt).Value = True, "Y", "N"))
                    Else
                        Print(1, Trim(WrkGrd.Item(ColCnt, RowCnt).Value))
                    End If
                    ' The separator goes between columns only, so each row ends without a trailing
                    ' ¦ before the line break.
                    If ColCnt < WrkGrd.Columns.Count - 1 Then Print(1, "¦")
                Next
                Print(1, vbCrLf)
            Next
            FileClose(1)
        End If
        WrkGrd.Focus()
    End Sub

    ''' <summary>
    ''' Sorts ascending by column 1, the code column in the ADC header.
    ''' </summary>
    Private Sub TbrSrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrSrt.Click
        Sort(WrkGrd, 1, "A")
    End Sub

    Private Sub TbrTbl_Click(sender As System.Object, e As System.EventArgs) Handles TbrTbl.Click
        SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click
        DotNetSupp.SendToWord(WrkGrd, False)
    End Sub

    ''' <summary>
    ''' Orders two point names: when both are numeric they compare as integers, a numeric name sorts
    ''' before a text name, and two text names compare as strings. For example, 10 against 9 gives
    ''' 1, and 5 against A gives -1.
    ''' </summary>
    Private Function CompNumb(ByVal PntOne As String, ByVal PntTwo As String) As Integer
        If IsNumeric(PntOne) And IsNumeric(PntTwo) Then
            If GenStrings.ToInteger(PntOne) > GenStrings.ToInteger(PntTwo) Then
                Return 1
            ElseIf GenStrings.ToInteger(PntOne) < GenStrings.ToInteger(PntTwo) Then
                Return -1
            Else
                Return 0
            End If
        ElseIf IsNumeric(PntOne) And Not IsNumeric(PntTwo) Then
            Return -1
        ElseIf Not IsNumeric(PntOne) And IsNumeric(PntTwo) Then
            Return 1
        Else
            If PntOne > PntTwo Then
                Return 1
            ElseIf PntOne < PntTwo Then
                Return -1
            Else
                Return 0
            End If
        End If
    End Function
    ''' <summary>
    ''' Does nothing unless the file exists and its first line is the ADC tag, so a wrong file
    ''' leaves the grid as it was.
    ''' </summary>
    Private Sub LoadControl()
        Dim ColCnt As Integer
        Dim DatLin As String
        Dim RowCnt As Integer
        Dim RowNum As Integer
        Dim ColLst As List(Of String)
        WrkGrd.SuspendLayout()
        If IO.File.Exists(AdcFil.Text) Then
            Using InpDat As System.IO.StreamReader = New System.IO.StreamReader(AdcFil.Text, System.Text.Encoding.Default)
                If InpDat.ReadLine = "AlreMex ADC 1.0" Then
                    WrkGrd.Rows.Clear()
                    ' The second line gives the row count, and all rows are created in one call
                    ' before being filled.
                    RowNum = GenStrings.ToInteger(InpDat.ReadLine)
                    ' Auto sizing is turned off while rows are filled and restored afterwards,
                    ' with the last column set to fill the remaining width.
                    For ColCnt = 0 To WrkGrd.Columns.Count - 1
                        WrkGrd.Columns.Item(ColCnt).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    Next ColCnt
                    WrkGrd.Rows.Add(RowNum)
                    ' Skips the header line that TbrSav writes.
                    DatLin = InpDat.ReadLine
                    For RowCnt = 0 To RowNum - 1
                        DatLin = InpDat.ReadLine.Trim
                        ' Older spellings are rewritten to 2DPoly so the value exists in the combo
                        ' list; Feature is mapped to 2DPoly as well. Both replacements are
                        ' case-sensitive.
                        DatLin = DatLin.Replace("2Dpoly", "2DPoly")
                        DatLin = DatLin.Replace("Feature", "2DPoly")
                        ColLst = New List(Of String)(DatLin.Split("¦"))
                        For ColCnt = 0 To ColLst.Count - 1
                            ' Columns 0 and 6 become booleans, true only for Y; all other columns
                            ' keep their trimmed text.
                            If ColCnt = 0 Or ColCnt = 6 Then
                                WrkGrd.Item(ColCnt, RowCnt).Value = IIf(ColLst(ColCnt) = "Y", True, False)
                            Else
                                WrkGrd.Item(ColCnt, RowCnt).Value = Trim(ColLst(ColCnt))
                            End If
                        Next ColCnt
                    Next RowCnt
                    For ColCnt = 0 To WrkGrd.Columns.Count - 2
                        WrkGrd.Columns.Item(ColCnt).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                    Next ColCnt
                    WrkGrd.Columns.Item(WrkGrd.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
                InpDat.Close()
            End Using
        End If
        WrkGrd.ResumeLayout()
    End Sub

End Class
