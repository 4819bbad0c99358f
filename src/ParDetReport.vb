' Builds a tabular report for one chosen parcel, listing each boundary vertex and each segment
' with the fields ticked in FldGrd, and shows it in WebWin through ReportGenerate. GenReport reads
' the parcel polyline inside a transaction and fills RepHdr, RepTbl and RepFtr. If an alignment is
' picked, it adds station and offset for vertices close to it, and it adds survey point data for
' vertices that match a point. The field grid's order, tick marks and captions are saved to the
' registry on close and merged with built-in defaults on load. The formatting controls re-render
' the stored report pieces without reading the drawing again, and IsInit keeps them quiet until
' loading ends.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Partial Public Class ParDetReport

    ' Class Variables
    Private IsInit As Boolean = True
    Private AliDic As New Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Title, header, table and footer from the last GenReport; the formatting handlers pass these
    ''' unchanged to ReportGenerate, so they stay Nothing until a parcel has been reported once.
    ''' </summary>
    Private RepTit As String = ""
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)
    ''' <summary>
    ''' Filled once in MainForm_Load; points added to the drawing later are not matched until the
    ''' form is reopened.
    ''' </summary>
    Private SvyLst As New List(Of SurveyPoint)
    ''' <summary>
    ''' Taken from ParIncExt when the form is built; when True, GenReport copies the parcel's
    ''' extended data into the header.
    ''' </summary>
    Private IncExt As Boolean = ParIncExt
    ''' <summary>
    ''' Serves both as the registry section for this form's settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "ParDetRep"

    ''' <summary>
    ''' GenReport adds table columns in grid row order, so moving a row moves its report column; the
    ''' report is rebuilt only when a parcel is selected.
    ''' </summary>
    Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click

        ' Move Selected to Bottom
        MoveRowsToBottom(FldGrd)
        If ParLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click

        ' Move Selected Down
        MoveRowsDown(FldGrd)
        If ParLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click

        ' Move Selected to Top
        MoveRowsToTop(FldGrd)
        If ParLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click

        ' Move Selected Up
        MoveRowsUp(FldGrd)
        If ParLst.SelectedIndex > -1 Then
            GenReport()
        End If

    End Sub

    ''' <summary>
    ''' Column 1 holds the include checkbox. The new tick state is committed at once, so GenReport
    ''' sees it without waiting for the cell to lose focus.
    ''' </summary>
    Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged

        ' Update on Check
        If FldGrd.IsCurrentCellDirty AndAlso FldGrd.CurrentCell.ColumnIndex = 1 Then
            FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If ParLst.SelectedIndex > -1 Then
                GenReport()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Grid columns are used as follows: 0 is the field code with a trailing colon, 1 is the
    ''' include flag, and 2 is the caption, which becomes the DataTable column name and the key for
    ''' every cell write.
    ''' </summary>
    Private Sub GenReport()

        Dim SelNam As String = ParLst.Text
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim AliInf As New Alignments.AlignInfo

            ' Header Information
            RepHdr = New Dictionary(Of String, String)
            RepHdr.Add("Parcel:", ParLst.Text)
            If AliLst.SelectedIndex > -1 Then
                RepHdr.Add("Alignment:", AliLst.Text)
                ' AliInf stays a default AlignInfo when no alignment is chosen; its HorOid is only
                ' read under the same SelectedIndex check further down.
                AliInf = Alignments.GetInfo(AliLst.Text)
            End If
            RepHdr.Add("Drawing:", DwgFull(ActEdt))
            RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

            ' Extended Data
            If IncExt Then
                ' Each extended key gets a colon so it matches the other header labels;
                ' Dictionary.Add throws if the result equals a label already present, such as
                ' "Parcel:".
                Dim ExtDta As Dictionary(Of String, String) = Parcels.GetExtended(SelNam)
                For Each ExtRec As KeyValuePair(Of String, String) In ExtDta
                    RepHdr.Add(ExtRec.Key & ":", ExtRec.Value)
                Next
            End If

            ' Report Table
            RepTbl = New DataTable
            RepFtr = New Dictionary(Of String, String)

            ' Codes listed here hold formatted text (bearings, DMS angles, station strings, names,
            ' point numbers and descriptions) and get String columns; every other ticked field
            ' gets a Double column.
            Dim DouLst As New List(Of String)({"SegBrgVal:", "AliFndSta:", "AliSelNam:", "PntFndNum:", _
                                               "PntFndDes:", "CrvBegCen:", "CrvCenEnd:", "CrvChdBrg:", _
                                               "SegAziVal:", "CrvIntAng:", "CrvDirBrg:"})

            ' Captions of ticked rows must be unique, because DataTable.Columns.Add rejects a
            ' duplicate column name.
            For Idx As Integer = 0 To FldGrd.RowCount - 1
                If FldGrd.Item(1, Idx).Value = True Then
                    If DouLst.Contains(FldGrd.Item(0, Idx).Value) Then
                        RepTbl.Columns.Add(FldGrd.Item(2, Idx).Value, GetType(String))
                    Else
                        RepTbl.Columns.Add(FldGrd.Item(2, Idx).Value, GetType(Double))
                    End If
                End If
            Next

            Dim PntDat As Parcels.ParcelInfo = Parcels.GetData(SelNam, False)
            If PntDat.ValPar Then

                ' Polyline Object
                Dim PlnObj As Polyline = PntDat.PlnObj

                ' Section Common Data
                RepFtr.Add("Area:", PntDat.AreVal)
                RepFtr.Add("Perimeter:", PntDat.PerVal)
                RepFtr.Add("Direction:", IIf(PntDat.ClkWis, "Clockwise", "CounterClockwise"))

                ' Mid Points and Vertices
                Dim MidPnts As List(Of Point3d) = PlnObj.MidPoints
                Dim VerPnts As List(Of Point3d) = Nothing
                Dim BulVals As List(Of Double) = Nothing
                PlnObj.GetData(VerPnts, BulVals)
                ' Repeating the first vertex closes the ring. With 4 vertices, VerPnts holds 5
                ' points and the rows come out as V0,S0,V1,S1,V2,S2,V3,S3,V0, which is 9 rows.
                ' This relies on BulVals and MidPnts having an entry for the closing segment as
                ' well.
                VerPnts.Add(VerPnts(0))

                ' Lines / Curves
                For Idx As Integer = 0 To VerPnts.Count - 1

                    Dim StaPnt As Point3d = VerPnts(Idx)

                    ' Stationing between Alignments
                    Dim BasSta As Double
                    Dim BasOfs As Double
                    Dim FndChk As Boolean = False
                    If AliLst.SelectedIndex > -1 Then
                        ' Arguments go northing (Y) then easting (X); the call returns whether a
                        ' station and offset were found.
                        If Alignments.StationOffset(AliInf.HorOid, StaPnt.Y, StaPnt.X, BasSta, BasOfs) Then
                            ' A vertex counts as on the alignment only within the tolerance: with
                            ' TolVal at 250, an offset of -120 qualifies, but 300 leaves the
                            ' Station, Offset and Alignment cells empty.
                            If Math.Abs(BasOfs) <= System.Convert.ToDouble(TolVal.Value) Then
                                FndChk = True
                            End If
                        End If
                    End If

                    ' Cells this row never sets stay DBNull, so segment and curve columns show
                    ' blank on vertex rows.
                    Dim RepRow As DataRow = RepTbl.Rows.Add()
                    For Col As Integer = 0 To FldGrd.RowCount - 1
                        If FldGrd.Item(1, Col).Value = True Then
                            Select Case FldGrd.Item(0, Col).Value
                                Case "PntFndNum:", "PntFndDes:"
                                    For Each Pnt As SurveyPoint In SvyLst
                                        ' Every survey point is searched for every vertex with a
                                        ' 1e-8 tolerance, and the first match fills the number or
                                        ' description.
                                        If PntEqual(Pnt.Location, StaPnt, False, 0.00000001) Then
                                            If FldGrd.Item(0, Col).Value = "PntFndNum:" Then
                                                RepRow.Item(FldGrd.Item(2, Col).Value) = Pnt.Point
                                            Else ' "PntFndDes:"
                                                RepRow.Item(FldGrd.Item(2, Col).Value) = Pnt.RawDescription
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Case "ParPntNor:"
                                    RepRow.Item(FldGrd.Item(2, Col).Value) = StaPnt.Y
                                Case "ParPntEas:"
                                    RepRow.Item(FldGrd.Item(2, Col).Value) = StaPnt.X
                                Case "ParPntElv:"
                                    RepRow.Item(FldGrd.Item(2, Col).Value) = StaPnt.Z
                                Case "AliFndSta:"
                                    If FndChk Then
                                        ' Station is stored as text formatted with AliStaFmt,
                                        ' which is why AliFndSta is in DouLst.
                                        RepRow.Item(FldGrd.Item(2, Col).Value) = BasSta.ToString(AliStaFmt)
                                    End If
                                Case "AliFndOfs:"
                                    If FndChk Then
                                        RepRow.Item(FldGrd.Item(2, Col).Value) = BasOfs
                                    End If
                                Case "AliSelNam:"
                                    If FndChk Then
                                        RepRow.Item(FldGrd.Item(2, Col).Value) = AliLst.Text
                                    End If
                            End Select
                        End If
                    Next

                    ' The extra repeated vertex has no segment after it, so the final row is a
                    ' vertex row only.
                    If Idx < VerPnts.Count - 1 Then

                        Dim EndPnt As Point3d = VerPnts(Idx + 1)
                        Dim BulFac As Double = BulVals(Idx)
                        Dim SegRow As DataRow = RepTbl.Rows.Add()

                        ' Line Data
                        For Col As Integer = 0 To FldGrd.RowCount - 1
                            If FldGrd.Item(1, Col).Value = True Then
                                ' Azimuth and distance run from endpoint to endpoint, so on an arc
                                ' segment they describe the chord rather than the curve.
                                Dim SegAzi As Double = Azimuth(StaPnt, EndPnt)
                                Dim SegDis As Double = Distance(StaPnt, EndPnt, False)
                                Select Case FldGrd.Item(0, Col).Value
                                    Case "SegAziVal:"
                                        SegRow.Item(FldGrd.Item(2, Col).Value) = FmtDmsAng(SegAzi, 0)
                                    Case "SegBrgVal:"
                                        SegRow.Item(FldGrd.Item(2, Col).Value) = FmtBearing(SegAzi, 0, 0)
                                    Case "SegHorDis:"
                                        SegRow.Item(FldGrd.Item(2, Col).Value) = SegDis
                                End Select
                            End If
                        Next

                        ' Curve Data
                        If BulFac <> 0 Then
                            ' The arc is defined by three points (start, the segment's midpoint
                            ' and end), so MidPnts(Idx) must lie on the arc for these values to
                            ' match the polyline.
                            Using CurCrv As New CircularArc2d(StaPnt.To2D, MidPnts(Idx).To2D, EndPnt.To2D)
                                For Col As Integer = 0 To FldGrd.RowCount - 1
                                    If FldGrd.Item(1, Col).Value = True Then
                                        Select Case FldGrd.Item(0, Col).Value
                                            Case "CrvArcLen:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.ArcLength
                                            Case "CrvBegCen:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = FmtBearing(Azimuth(StaPnt, CurCrv.Center.To3D), 0, 0)
                                            Case "CrvBulFac:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.BulgeFactor
                                            Case "CrvCenEas:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.Center.X
                                            Case "CrvCenNor:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.Center.Y
                                            Case "CrvChdBrg:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = FmtBearing(CurCrv.ChordAzimuth, 0, 0)
                                            Case "CrvDirBrg:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = FmtBearing(CurCrv.CurveDirection, 0, 0)
                                            Case "CrvChdDis:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.ChordDistance
                                            Case "CrvExtVal:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.ExternalDistance
                                            Case "CrvIntAng:"
                                                ' The interior angle is converted from radians to
                                                ' degrees before DMS formatting.
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = FmtDmsAng(Rad2Deg(CurCrv.InteriorAngle), 0)
                                            Case "CrvMidOrd:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.MiddleOrdinate
                                            Case "CrvRadVal:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.Radius
                                            Case "CrvTanVal:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = CurCrv.TangentLength
                                            Case "CrvCenEnd:"
                                                SegRow.Item(FldGrd.Item(2, Col).Value) = FmtBearing(Azimuth(CurCrv.Center.To3D, EndPnt), 0, 0)
                                        End Select
                                    End If
                                Next

                            End Using
                        End If

                        PlnObj.Dispose()

                    End If

                Next

            Else

                ' Clears the browser so a report from a previously selected parcel is no longer
                ' shown with the error.
                WebWin.Navigate("about:blank")
                MsgBox("Parcel Data Error", vbOKOnly + vbExclamation, Me.Text)

            End If

        End Using

        ' Generate Report
        RepTit = "Parcel: " & ParLst.Text
        ' Runs whether or not the parcel data was valid; the pieces passed here are what the
        ' formatting handlers re-render later.
        ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    ''' <summary>
    ''' Saves splitter sizes, tolerance and every grid row in its current order so MainForm_Load can
    ''' restore them.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Height)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
        For Idx As Integer = 0 To FldGrd.RowCount - 1
            Dim RegKey As String = "Fld" & Format(Idx, "000")
            ' CInt(True) is -1 in VB, so Math.Abs turns the flag into 1 or 0. A ticked Northing
            ' row at index 1 is stored as key "Fld001" with value "ParPntNor¦1¦Northing". A
            ' caption containing ¦ would be cut at that character on reload.
            Dim RegVal As String = FldGrd.Item(0, Idx).Value.ToString.Replace(":", "") & "¦" & _
                                   Math.Abs(CInt(FldGrd.Item(1, Idx).Value)) & "¦" & FldGrd.Item(2, Idx).Value
            GenRegistry.RegPutValue("MapWorks", ObjKey, RegKey, RegVal)
        Next
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' This works for keys pressed in child controls because MainForm_Shown turns on
        ' KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        ' The product prefix is added to the title only when no debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Fonts
        For Each VarFnt As FontFamily In FontFamily.Families
            HtmFnt.Items.Add(VarFnt.Name)
        Next

        ' Height and Width of Panels
        HorSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Height)
        VerSpl.SplitterDistance = RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)

        ' Tolerance from Registry
        TolVal.Value = RegGetValue("MapWorks", ObjKey, "TolVal", 250.0)

        ' Populate Fields from Registry
        Dim RegTmp As New Dictionary(Of String, String)
        ' Saved rows go into RegTmp first, and grid rows are later added by enumerating RegTmp in
        ' insertion order, so the saved order comes back on the next load.
        For Field As Integer = 0 To CInt(RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1
            Dim RegVal As String = RegGetValue("MapWorks", ObjKey, "Fld" & Format(Field, "000"), "")
            Dim RegLst As New List(Of String)(RegVal.Split("¦"))
            RegTmp.Add(RegLst(0), RegLst(1) & "¦" & RegLst(2))
        Next

        ' Populate Defaults
        Dim DefLst As New List(Of String)
        DefLst.Add("PntFndNum¦0¦Point")
        DefLst.Add("ParPntNor¦1¦Northing")
        DefLst.Add("ParPntEas¦1¦Easting")
        DefLst.Add("ParPntElv¦0¦Elevation")
        DefLst.Add("AliFndSta¦0¦Station")
        DefLst.Add("AliFndOfs¦0¦Offset")
        DefLst.Add("AliSelNam¦0¦Alignment")
        DefLst.Add("SegAziVal¦0¦Azimuth")
        DefLst.Add("SegBrgVal¦1¦Bearing")
        DefLst.Add("SegHorDis¦1¦Distance")
        DefLst.Add("CrvBegCen¦0¦Bearing In")
        DefLst.Add("CrvCenEnd¦0¦Bearing Out")
        DefLst.Add("CrvCenEas¦0¦CenterX")
        DefLst.Add("CrvCenNor¦0¦CenterY")
        DefLst.Add("CrvChdBrg¦0¦Chord Dir")
        DefLst.Add("CrvChdDis¦0¦Chord Dis")
        DefLst.Add("CrvDirBrg¦0¦Curve Dir")
        DefLst.Add("CrvBulFac¦0¦Bulge")
        DefLst.Add("CrvExtVal¦0¦External")
        DefLst.Add("CrvIntAng¦0¦IntAngle")
        DefLst.Add("CrvArcLen¦0¦Length")
        DefLst.Add("CrvMidOrd¦0¦MidOrd")
        DefLst.Add("CrvRadVal¦0¦Radius")
        DefLst.Add("CrvTanVal¦0¦Tangent")
        DefLst.Add("PntFndDes¦0¦Description")

        ' Merge
        For Each DefVal As String In DefLst
            Dim DefBrk As New List(Of String)(DefVal.Split("¦"))
            If Not RegTmp.ContainsKey(DefBrk(0)) Then
                RegTmp.Add(DefBrk(0), DefBrk(1) & "¦" & DefBrk(2))
            End If
        Next

        ' Populate Grid
        For Each RegVal As KeyValuePair(Of String, String) In RegTmp
            Dim RegBrk As New List(Of String)(RegVal.Value.Split("¦"))
            ' The colon is added back so the code matches GenReport's Select Case strings, and
            ' CBool turns "1" and "0" into the checkbox state.
            FldGrd.Rows.Add(RegVal.Key & ":", CBool(RegBrk(0)), RegBrk(1))
        Next

        ' Lists from Database
        Using IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction()
            ' Alignment Selection
            Dim AliLex As List(Of String) = Alignments.GetList()
            If AliLex.Count > 0 Then
                AliLst.Items.AddRange(AliLex.ToArray)
            End If
            ' Parcel Selection
            Dim ParLex As List(Of String) = Parcels.List()
            If ParLex.Count > 0 Then
                ParLst.Items.AddRange(ParLex.ToArray())
            End If
            SvyLst = Points.GetAll
        End Using

        ' Web Browser Controls
        HtmBdr.Checked = ReportBorder(WebWin)
        HtmFnt.Text = ReportFont(WebWin)
        HtmSiz.SelectedIndex = ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = ReportDecimals(WebWin)
        UseCom.Checked = ReportCommas(WebWin)

        ' End Initialization
        IsInit = False

    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Select First Parcel
        DoEvents()
        If ParLst.Items.Count > 0 Then
            ParLst.SelectedIndex = 0
        End If
        ' Leaves no grid cell current when the form first appears.
        FldGrd.CurrentCell = Nothing

        ' Escape to Exit
        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Every parcel change rebuilds header, table and footer from the drawing.
    ''' </summary>
    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ParLst.SelectedIndexChanged
        GenReport()
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ' Help File
        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub TbrBro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrBro.Click

        ' Display in Browser
        SupExtWebBrowser.SendToBrowser(WebWin)

    End Sub

    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click

        ' Copy to Clipboard
        SupExtWebBrowser.SendToClipboard(WebWin)

    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click

        ' Excel
        SupExtWebBrowser.SendToExcel(WebWin)

    End Sub

    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        ' Save to File
        WebWin.ShowSaveAsDialog()

    End Sub

    Private Sub TbrMtx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrMtx.Click

        ' CAD (Mtext)
        SupExtWebBrowser.SendToMtext(WebWin)

    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

        ' Word
        SupExtWebBrowser.SendToWord(WebWin)

    End Sub

    ''' <summary>
    ''' Each formatting handler stores its setting with the matching SetReport call and re-renders
    ''' the cached report pieces without reading the drawing again.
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
            ' The padding list text is parsed directly as the integer padding value.
            SetReportPadding(WebWin, CInt(HtmPad.Text))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
        If Not IsInit Then
            ' Only the first character is parsed, so an entry whose text begins "4" sets size 4; a
            ' two-digit size would not be read correctly.
            SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
            ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)
        End If
    End Sub

    Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
        If Not IsInit Then
            ' The selected text is the decimal count itself, which matches the index mapping used
            ' in MainForm_Load.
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
