' Builds a slope report for selected 3D faces and shows it as HTML in the form's browser pane. The
' selection handler reads each face's 2D area, 3D area and slope into a dictionary and running
' totals. The report builder then groups those areas by the slope breakpoints listed in the grid.
' It writes the result as a header, a table and a footer through SupExtWebBrowser. The grid is
' filled from the minimum, maximum and interval boxes, whose values are kept in the registry
' between sessions. Changing a format control redraws the last report, but only after loading has
' finished.
Imports Teigha.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp
Imports ActApp = IntelliCAD.ApplicationServices.Core.Application

''' <summary>
''' Dialog that gathers face measurements, buckets them by slope range and sends the formatted
''' report to other outputs.
''' </summary>
Public Class SurDataReport

    ''' <summary>
    ''' Stays True until the load handler has copied the saved report settings into the format
    ''' controls, so their change handlers do not redraw a report that does not exist yet.
    ''' </summary>
    Private IsInit As Boolean = True
    Private RepTit As String = ""
    ''' <summary>
    ''' Header, table and footer of the last report, rebuilt by RepGen_Click and passed again
    ''' unchanged whenever a format option changes.
    ''' </summary>
    Private RepHdr As Dictionary(Of String, String)
    Private RepTbl As DataTable
    Private RepFtr As Dictionary(Of String, String)

    ''' <summary>
    ''' Selection results shared by ObjSel_Click, which fills them, and RepGen_Click, which reads
    ''' them.
    ''' </summary>
    Private ObjCnt As Integer = 0
    Private DatDic As New Dictionary(Of ObjectId, FaceRecord)
    Private FltTot As Double
    Private SurTot As Double
    Private MinSlp As Double
    Private MaxSlp As Double
    Private AvgSlp As Double
    Private TotSlp As Double

    ''' <summary>
    ''' Registry subkey under "MapWorks" for this dialog's saved settings.
    ''' </summary>
    Private ObjKey As String = "SurDatRep"

    ''' <summary>
    ''' Measurements of one face, keyed by its ObjectId in DatDic.
    ''' </summary>
    Private Structure FaceRecord
        Dim Area2D As Double
        Dim Area3D As Double
        Dim Slope As Double
    End Structure

#Region "Form Events"

    ''' <summary>
    ''' The splitter is saved as Panel1's width and restored as SplitterDistance on load.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        '******************************************************************************
        '*                                                                            *
        '* Purpose:  Saves configuration options in the registry.                     *
        '*                                                                            *
        '* Inputs:   None.                                                            *
        '*                                                                            *
        '* Outputs:  None.                                                            *
        '*                                                                            *
        '* Notes:                                                                     *
        '*                                                                            *
        '******************************************************************************

        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MinVal", MinVal.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxVal", MaxVal.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntVal", IntVal.Text)

    End Sub

    ''' <summary>
    ''' Works for any focused control because KeyPreview is turned on at the end of loading.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        '******************************************************************************
        '*                                                                            *
        '* Purpose:  Closes the dialog when the escape key is pressed.                *
        '*                                                                            *
        '* Inputs:   None.                                                            *
        '*                                                                            *
        '* Outputs:  None.                                                            *
        '*                                                                            *
        '* Notes:                                                                     *
        '*                                                                            *
        '******************************************************************************

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '*******************************************************************************
        '*                                                                             *
        '* Purpose:  Loads configuration options from the registry.                    *
        '*                                                                             *
        '* Inputs:   None.                                                             *
        '*                                                                             *
        '* Outputs:  None.                                                             *
        '*                                                                             *
        '* Notes:                                                                      *
        '*                                                                             *
        '*******************************************************************************

        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' The "MapWorks" prefix is added to the caption only when no debugger is attached.
        If Not Debugger.IsAttached Then

            Me.Text = "MapWorks " & Me.Text

        End If

        For Each FntFam As FontFamily In FontFamily.Families

            HtmFnt.Items.Add(FntFam.Name)

        Next

        ' Each saved value has a default for its first run. The text boxes are then checked, so
        ' RngBld_Click below always parses numbers.
        VerSpl.SplitterDistance = CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width))
        MinVal.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "MinVal", "0.0"))
        MaxVal.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxVal", "100.0"))
        IntVal.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "IntVal", "10.0"))
        If Not IsNumeric(MinVal.Text) Then MinVal.Text = "0.0"
        If Not IsNumeric(MaxVal.Text) Then MaxVal.Text = "100.0"
        If Not IsNumeric(IntVal.Text) Then IntVal.Text = "10.0"

        ' Builds the starting breakpoint rows from the restored minimum, maximum and interval.
        RngBld_Click(Nothing, Nothing)

        HtmBdr.Checked = SupExtWebBrowser.ReportBorder(WebWin)
        HtmFnt.Text = SupExtWebBrowser.ReportFont(WebWin)
        ' The size and padding lists are indexed from zero for values that start at one, so a size
        ' of 3 selects index 2. The decimals list matches its value directly.
        HtmSiz.SelectedIndex = SupExtWebBrowser.ReportSize(WebWin) - 1
        HtmPad.SelectedIndex = SupExtWebBrowser.ReportPadding(WebWin) - 1
        NumDec.SelectedIndex = SupExtWebBrowser.ReportDecimals(WebWin)
        UseCom.Checked = SupExtWebBrowser.ReportCommas(WebWin)

        Me.KeyPreview = True
        ' Cleared last, so the assignments above cannot set off the format handlers.
        IsInit = False

    End Sub

#End Region

#Region "Toolbar Buttons"

    ''' <summary>
    ''' Prompts for 3D faces, measures each one, stores the totals and slope extremes, then builds
    ''' the report.
    ''' </summary>
    Private Sub ObjSel_Click(sender As Object, e As EventArgs) Handles ObjSel.Click

        '*******************************************************************************
        '*                                                                             *
        '* Purpose:  Processes selected 3D faces.                                      *
        '*                                                                             *
        '* Inputs:   None.                                                             *
        '*                                                                             *
        '* Outputs:  None.                                                             *
        '*                                                                             *
        '* Notes:                                                                      *
        '*                                                                             *
        '*******************************************************************************

        Dim ActTyp() As TypedValue
        Dim ObjFlt As SelectionFilter
        Dim SetRes As PromptSelectionResult

        ' State is cleared before prompting, so a cancelled selection leaves zero totals and no
        ' face data, not the earlier results.
        DatDic.Clear()
        ObjCnt = 0
        FltTot = 0
        SurTot = 0
        TotSlp = 0
        MinSlp = 0
        MaxSlp = 0
        AvgSlp = 0

        ' The form is hidden while the user picks in the drawing and shown again on every exit
        ' path.
        FormHide(ActEdt, Me, False)

        ActEdt.WriteMessage(vbLf & "DS> Select 3dFaces ...")

        ' The filter is a single DXF code 0 (entity type) entry, so only 3DFACE entities can be
        ' picked.
        ActTyp = New TypedValue(0) {}
        ActTyp.SetValue(New TypedValue(CInt(DxfCode.Start), "3DFACE"), 0)
        ObjFlt = New SelectionFilter(ActTyp)

        SetRes = ActEdt.GetSelection(ObjFlt)

        If SetRes.Status <> PromptStatus.OK Then

            FormShow(ActEdt, Me, False)
            Exit Sub

        End If

        ' The object count is kept here for the average and for the footer's "Objects:" entry.
        ObjCnt = SetRes.Value.GetObjectIds.Length

        FltTot = 0
        SurTot = 0
        TotSlp = 0
        ' These starting values make the first face's slope become both the minimum and the
        ' maximum.
        MinSlp = Double.MaxValue
        MaxSlp = Double.MinValue

        ProgressInit(ActEdt, "Evaluating: ", ObjCnt)

        ' Faces are opened read-only inside one transaction, and the transaction is committed once
        ' every face is measured.
        With ActApp.DocumentManager.MdiActiveDocument.Database.TransactionManager

            Using Trans As Transaction = .StartTransaction

                For Each ActId As ObjectId In SetRes.Value.GetObjectIds

                    Dim ActFac As Face = ActId.GetObject(OpenMode.ForRead)
                    Dim RecObj As FaceRecord = New FaceRecord

                    RecObj.Area2D = SupExtFace.Area2D(ActFac)
                    RecObj.Area3D = SupExtFace.Area3D(ActFac)
                    RecObj.Slope = SupExtFace.Slope(ActFac)

                    MinSlp = Math.Min(MinSlp, RecObj.Slope)
                    MaxSlp = Math.Max(MaxSlp, RecObj.Slope)

                    FltTot += RecObj.Area2D
                    SurTot += RecObj.Area3D
                    TotSlp += RecObj.Slope

                    ' DatDic was cleared at the start, so each selected ID is added only once.
                    DatDic.Add(ActId, RecObj)

                    ProgressBump(ActEdt)

                Next

                Trans.Commit()

            End Using

        End With

        ProgressStop(ActEdt)

        MinFnd.Text = MinSlp.ToString("f1")
        MaxFnd.Text = MaxSlp.ToString("f1")
        ' The average is the plain mean over faces and is not weighted by area. For example,
        ' slopes of 5 and 15 give 10.
        AvgSlp = TotSlp / GenInteger.ToDouble(ObjCnt)

        RepGen_Click(Nothing, Nothing)

        FormShow(ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Builds the report table from the grid's breakpoints and the stored face data, then shows it.
    ''' </summary>
    Private Sub RepGen_Click(sender As Object, e As EventArgs) Handles RepGen.Click

        RepHdr = New Dictionary(Of String, String)
        RepHdr.Add("Drawing:", CStr(ActApp.GetSystemVariable("DWGPREFIX") & ActApp.GetSystemVariable("DWGNAME")))
        RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))

        RepTbl = New DataTable
        RepTbl.Columns.Add("Slope", GetType(Double))
        RepTbl.Columns.Add("Area2D", GetType(Double))
        RepTbl.Columns.Add("Perc2D", GetType(Double))
        RepTbl.Columns.Add("Area3D", GetType(Double))
        RepTbl.Columns.Add("Perc3D", GetType(Double))

        Dim UppSlp As Double = 0
        Dim SumFlt, SumSur, Perc2D, Perc3D As Double
        Dim RowCnt As Integer
        Dim LowSlp, HigSlp As Double
        Dim TmpFlt, TmpSur As Double

        ' The loop stops one row short of the grid's row count, so the grid's last row is never
        ' read.
        For RowCnt = 0 To WrkGrd.RowCount - 2

            ' LowSlp holds the current breakpoint and UppSlp the previous one. Each band therefore
            ' runs from the previous breakpoint up to, but not including, the current one.
            LowSlp = CDbl(WrkGrd(0, RowCnt).Value)

            ' The first breakpoint has no band below it. Faces sloped below the first breakpoint
            ' or at or above the last one read fall into no band, so the percentages can add up to
            ' less than 100.
            If RowCnt > 0 Then

                TmpFlt = 0
                TmpSur = 0

                For Each ActRec In DatDic

                    ' For breakpoints 0 and 10, a face with slope 10 goes to the next band, not
                    ' this one.
                    If ActRec.Value.Slope >= UppSlp AndAlso ActRec.Value.Slope < LowSlp Then

                        TmpFlt += ActRec.Value.Area2D
                        TmpSur += ActRec.Value.Area3D

                    End If

                Next

                With RepTbl.Rows.Add

                    .Item("Area2D") = TmpFlt
                    .Item("Area3D") = TmpSur

                    ' Each band's share of the selection's total area, with 0 used when the total
                    ' is zero (for example, before any faces are picked).
                    .Item("Perc2D") = If(FltTot = 0, 0.0, (TmpFlt / FltTot) * 100)
                    .Item("Perc3D") = If(SurTot = 0, 0.0, (TmpSur / SurTot) * 100)

                    Perc2D += If(FltTot = 0, 0.0, (TmpFlt / FltTot) * 100)
                    Perc3D += If(SurTot = 0, 0.0, (TmpSur / SurTot) * 100)

                    SumFlt += TmpFlt
                    SumSur += TmpSur

                End With

            End If

            ' A breakpoint row holding only the slope follows each band row. For breakpoints 0, 10
            ' and 20, the rows are: slope 0, band 0–10, slope 10, band 10–20, slope 20, then the
            ' totals row.
            RepTbl.Rows.Add.Item("Slope") = LowSlp

            UppSlp = LowSlp

        Next

        ' Totals row: the summed band areas and percentages. It can differ from the footer's full
        ' totals when faces lie outside every band.
        With RepTbl.Rows.Add

            .Item("Area2D") = SumFlt
            .Item("Perc2D") = Perc2D

            .Item("Area3D") = SumSur
            .Item("Perc3D") = Perc3D

        End With

        ' The footer always shows the whole selection, whatever the slope ranges are.
        RepFtr = New Dictionary(Of String, String)
        RepFtr.Add("Objects:", ObjCnt.ToString)
        RepFtr.Add("Minimum Slope:", MinSlp.ToString("f2"))
        RepFtr.Add("Maximum Slope:", MaxSlp.ToString("f2"))
        RepFtr.Add("Average Slope:", AvgSlp.ToString("f2"))
        RepFtr.Add("Total Area 2D:", FltTot.ToString("f2"))
        RepFtr.Add("Total Area 3D:", SurTot.ToString("f2"))

        ' RepTit is never set in the shown code, so the report has an empty title.
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    ''' <summary>
    ''' Refills the grid with breakpoints from minimum to maximum, one step per interval. For
    ''' example, 0, 100 and 10 give 11 rows, 0.00 through 100.00.
    ''' </summary>
    Private Sub RngBld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RngBld.Click

        ' A zero interval gives no steps, so the ranges already built are kept.
        If CDbl(IntVal.Text) = 0 Then Exit Sub

        ' The old rows are removed before the new range is written, so the grid never holds two
        ' ranges at once.
        WrkGrd.Rows.Clear()
        WrkGrd.SuspendLayout()

        Dim MinNum As Double = CDbl(MinVal.Text)
        Dim MaxNum As Double = CDbl(MaxVal.Text)
        Dim IntNum As Double = CDbl(IntVal.Text)
        Dim RowTot As Integer = CInt(((MaxNum - MinNum) / IntNum) + 1)

        ' With a negative interval and a minimum below the maximum, the loop runs zero times and
        ' leaves the grid empty.
        For RngVal As Double = MinNum To MaxNum Step IntNum

            Dim RowInd As Integer = WrkGrd.Rows.Add
            Dim RowPct As Double = (RngVal - MinNum) / (MaxNum - MinNum)

            ' Breakpoints are stored as text with two decimals. RepGen_Click reads them back with
            ' CDbl.
            WrkGrd.Item(0, RowInd).Value = RngVal.ToString("f2")

        Next

        ' Clearing the current cell leaves no row highlighted after the rebuild.
        WrkGrd.CurrentCell = Nothing
        WrkGrd.ResumeLayout()

    End Sub

#End Region

#Region "Web Browser"

    ''' <summary>
    ''' The toolbar export buttons each pass the browser's current report to SupExtWebBrowser or to
    ''' the browser's own save dialog.
    ''' </summary>
    Private Sub TbrBro_Click(sender As System.Object, e As System.EventArgs) Handles TbrBro.Click

        SupExtWebBrowser.SendToBrowser(WebWin)

    End Sub

    Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click

        SupExtWebBrowser.SendToClipboard(WebWin)

    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click

        SupExtWebBrowser.SendToExcel(WebWin)

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        WebWin.ShowSaveAsDialog()

    End Sub

    Private Sub TbrMtx_Click(sender As System.Object, e As System.EventArgs) Handles TbrMtx.Click

        SupExtWebBrowser.SendToMtext(WebWin)

    End Sub

    Private Sub TbrWrd_Click(sender As System.Object, e As System.EventArgs) Handles TbrWrd.Click

        SupExtWebBrowser.SendToWord(WebWin)

    End Sub

    ''' <summary>
    ''' Each format handler stores the new setting through SupExtWebBrowser and then redraws the
    ''' report from the stored header, table and footer.
    ''' </summary>
    Private Sub HtmBdr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmBdr.CheckedChanged

        If IsInit Then Exit Sub

        SupExtWebBrowser.SetReportBorder(WebWin, HtmBdr.Checked)
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub HtmFnt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmFnt.SelectedIndexChanged

        If IsInit Then Exit Sub

        SupExtWebBrowser.SetReportFont(WebWin, HtmFnt.Text)
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub HtmPad_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmPad.SelectedIndexChanged

        If IsInit Then Exit Sub

        SupExtWebBrowser.SetReportPadding(WebWin, CInt(HtmPad.Text))
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub HtmSiz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HtmSiz.SelectedIndexChanged

        If IsInit Then Exit Sub

        ' Only the first character of the chosen entry is read as the size, so entries must start
        ' with a single digit.
        SupExtWebBrowser.SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub NumDec_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumDec.SelectedIndexChanged

        If IsInit Then Exit Sub

        SupExtWebBrowser.SetReportDecimals(WebWin, CInt(NumDec.Text))
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

    Private Sub UseCom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseCom.CheckedChanged

        If IsInit Then Exit Sub

        SupExtWebBrowser.SetReportCommas(WebWin, UseCom.Checked)
        SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, RepFtr)

    End Sub

#End Region

End Class
