' Windows form that lets the user pick a 2D or 3D polyline figure, edit a grid of horizontal and
' vertical offset pairs, preview them, and then create offset curves linked to the figure through
' extended data. FigLod_Click stores the picked figure in FigOid and reloads any earlier links
' from the "DSMW_FEALNKOFS" xdata into WrkGrd. FigSav_Click reads FigOid, so it needs a selection
' first; it erases previously linked curves, builds new ones with SupExtCurve.Offsets and writes
' their handles back to the figure. Every grid change goes through PreviewUpdate to redraw PicPan.
' Form settings and the last offsets used are loaded from the registry on Load and saved on close.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices

Imports DotNetSupp

Public Class FigLinkOffsets

#Region "Private Declarations"
    ''' <summary>
    ''' Stays True until Load finishes, so grid value changes made before then do not trigger a
    ''' preview redraw.
    ''' </summary>
    Private IsInit As Boolean = True

    ''' <summary>
    ''' Last offsets as "h,v" pairs joined by "|", for example "1.5,-0.2|3,0.1". FigSav_Click
    ''' rebuilds it, GetLst_Click restores it, and the registry keeps it between sessions.
    ''' </summary>
    Private LstOfs As String = ""

    ''' <summary>
    ''' Set by FigLod_Click and reset to Null after a successful save, so each save needs a fresh
    ''' selection.
    ''' </summary>
    Private FigOid As ObjectId = ObjectId.Null
    Private FigPts As New List(Of Point3d)
    Private OffCol As New ObjectIdCollection
    ''' <summary>
    ''' Used as the registry subkey for this form's settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "FigLnkOfs"
#End Region

#Region "RightClick Functions"
    ''' <summary>
    ''' Replaces the grid with the stored offsets and sets each handle cell to 0, so the next save
    ''' treats every row as new and erases nothing.
    ''' </summary>
    Private Sub GetLst_Click(sender As Object, e As EventArgs) Handles GetLst.Click
        If LstOfs.Length > 0 Then
            WrkGrd.Rows.Clear()
            ' "1.5,-0.2|3,0.1" splits into two rows, (1.5, -0.2, 0) and (3, 0.1, 0).
            Dim Tmp As New List(Of String)(LstOfs.Split("|"))
            For Each OfsStr As String In Tmp
                Dim Ofs As New List(Of String)(OfsStr.Split(","))
                WrkGrd.Rows.Add(CDbl(Ofs.Item(0)), CDbl(Ofs.Item(1)), 0)
            Next
            PreviewUpdate()
            GenPanel.RedrawAll(PicPan)
        Else
            MsgBox("No Previous Offsets Stored")
        End If
    End Sub
#End Region

#Region "General Form Functions"
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddSur", AddSur.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FloDir", FloDir.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstOfs", LstOfs)

        ' Runs after the settings are saved, so it also happens when the form is closed with
        ' Escape.
        DrawClear(ActEdt)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

        'Get Registry Data
        AddSur.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AddSur", True)
        FloDir.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FloDir", "Normal")
        LstOfs = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstOfs", "")

        ' Lets the form's KeyDown handler see Escape even while a grid cell or another control has
        ' focus.
        Me.KeyPreview = True

        ' Cleared last so that grid edits from now on refresh the preview.
        IsInit = False
    End Sub

#End Region

#Region "Screen Functions"
    Private Sub FigLod_Click(sender As Object, e As EventArgs) Handles FigLod.Click

        FormHide(ActEdt, Me, False)

        Dim EntSel As New PromptEntityOptions(vbLf & "DS> Select Figure: ")
        EntSel.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' Passing True for exact match means only these two classes are accepted, not classes
        ' derived from them.
        EntSel.AddAllowedClass(GetType(Teigha.DatabaseServices.Polyline), True)
        EntSel.AddAllowedClass(GetType(Teigha.DatabaseServices.Polyline3d), True)
        Dim EntRes As PromptEntityResult = ActEdt.GetEntity(EntSel)

        If EntRes.Status = PromptStatus.OK Then

            WrkGrd.Rows.Clear()

            FigOid = EntRes.ObjectId

            Using ObjTrn As Transaction = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                Dim FigCrv As Curve = FigOid.GetObject(OpenMode.ForRead)
                FigPts = SupExtEntity.Points(FigCrv, 0)

                ' A point one unit along the curve gives the drawing direction, which is used as
                ' the bearing of the pointer drawn at the start point.
                Dim NxtPnt As Point3d = FigCrv.GetPointAtDist(1)
                Dim Brg As Double = Azimuth(FigCrv.StartPoint, NxtPnt)

                DrawPointer(ActEdt, FigCrv.StartPoint, Brg, 10)
                ActEdt.UpdateScreen()

                'Load Form With Patch XRec Data
                If FigCrv.XData IsNot Nothing Then
                    If HasAppId(ActDbs, "DSMW_FEALNKOFS") = True AndAlso FigCrv.GetXDataForApplication("DSMW_FEALNKOFS") IsNot Nothing Then
                        ' Layout is: index 0 app name, 1 version "1.0", 2 flow letter, 3 offset
                        ' count, then one triple (horizontal, vertical, handle) per offset from
                        ' index 4. With a count of 2, the triples sit at indices 4–6 and 7–9.
                        Dim Buf As Array = FigCrv.GetXDataForApplication("DSMW_FEALNKOFS").AsArray

                        If Buf.Length > 0 Then
                            If CType(Buf(1), TypedValue).Value = "1.0" Then
                                Dim FlwDir As String = CStr(CType(Buf(2), TypedValue).Value)
                                Dim OfsCnt As Integer = CInt(CType(Buf(3), TypedValue).Value)

                                Dim Ix As Integer = 4
                                For Loop1 As Integer = 1 To OfsCnt
                                    Dim HorOfs As Double = CDbl(CType(Buf(Ix + 0), TypedValue).Value)
                                    Dim VerOfs As Double = CDbl(CType(Buf(Ix + 1), TypedValue).Value)
                                    ' The handle is stored as hex text and parsed to a number, so
                                    ' the save routine can later rebuild the Handle and erase that
                                    ' curve.
                                    Dim BrkHnd As Int64 = Integer.Parse(CType(Buf(Ix + 2), TypedValue).Value.ToString, Globalization.NumberStyles.HexNumber)
                                    WrkGrd.Rows.Add(HorOfs, VerOfs, BrkHnd)
                                    Ix += 3
                                Next

                            End If
                        End If
                    End If
                End If

                ' These controls are enabled only once a figure is selected.
                AddSur.Enabled = True
                FigSav.Enabled = True
                OfsLbl.Enabled = True
                FloDir.Enabled = True

                'Preview Update
                PreviewUpdate()
                GenPanel.RedrawAll(PicPan)
            End Using
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub FigSav_Click(sender As Object, e As EventArgs) Handles FigSav.Click

        Dim FigDb As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

        ' The grid always ends with a blank new-entry row, so more than one row means at least one
        ' real offset. For the same reason the loops stop at RowCount - 2.
        If WrkGrd.RowCount > 1 Then

            Dim UpdLst As New List(Of ObjectId)

            'Break Links To Backing Figures
            Using X As Transaction = FigDb.TransactionManager.StartTransaction
                Dim ThisFig As Curve = FigOid.GetObject(OpenMode.ForRead)

                For Row As Integer = 0 To WrkGrd.RowCount - 2

                    Dim HorOfs As Double = CDbl(WrkGrd.Item(0, Row).Value)
                    Dim VerOfs As Double = CDbl(WrkGrd.Item(1, Row).Value)

                    'Erase Old Offset (If It Exists)
                    If CStr(WrkGrd.Item(2, Row).Value).ToInteger > 0 Then
                        Dim HndVal As Long = CLng(WrkGrd.Item(2, Row).Value)
                        Dim BrkOid As ObjectId = FigDb.GetObjectId(False, New Handle(HndVal), 0)
                        ObjectErase(FigDb, BrkOid)
                    End If

                    Dim DirOfs As List(Of ObjectId) = SupExtCurve.Offsets(ThisFig, FloDir.Text, HorOfs, VerOfs)

                    ' A row counts as done only when it yields exactly one curve, and UpdLst
                    ' indexes then line up with grid rows.
                    If DirOfs.Count = 1 Then UpdLst.Add(DirOfs(0))
                Next
                ' The transaction commits only if every row produced a curve. Otherwise it is
                ' disposed uncommitted, which rolls back both the erasures and the new curves.
                If UpdLst.Count = WrkGrd.RowCount - 1 Then X.Commit()
            End Using

            If UpdLst.Count = WrkGrd.RowCount - 1 Then
                'Save Offsets As XRec Links
                Using X As Transaction = FigDb.TransactionManager.StartTransaction
                    ' The application name must be registered before xdata under it can be
                    ' attached. Each XData assignment below carries its own application, so the
                    ' "FLO" marker and the offset list are stored side by side.
                    RegAppAdd(FigDb, "DSMW_UPDATE")
                    Dim ThisFig As Curve = FigOid.GetObject(OpenMode.ForWrite)
                    Dim UpdXRec As New ResultBuffer
                    UpdXRec.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    UpdXRec.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "FLO"))
                    ThisFig.XData = UpdXRec

                    RegAppAdd(FigDb, "DSMW_FEALNKOFS")
                    Dim SblXRec As New ResultBuffer
                    SblXRec.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_FEALNKOFS"))
                    SblXRec.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))
                    ' Only the first letter of the flow direction is stored, for example "Normal"
                    ' becomes "N".
                    SblXRec.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, FloDir.Text.Substring(0, 1)))
                    ' This count tells FigLod_Click how many triples follow.
                    SblXRec.Add(New TypedValue(DxfCode.ExtendedDataInteger16, UpdLst.Count))

                    For Row As Integer = 0 To WrkGrd.RowCount - 2
                        Dim HorOfs As Double = CDbl(WrkGrd.Item(0, Row).Value)
                        Dim VerOfs As Double = CDbl(WrkGrd.Item(1, Row).Value)

                        SblXRec.Add(New TypedValue(DxfCode.ExtendedDataReal, HorOfs))
                        SblXRec.Add(New TypedValue(DxfCode.ExtendedDataReal, VerOfs))
                        SblXRec.Add(New TypedValue(DxfCode.ExtendedDataHandle, UpdLst(Row).Handle))
                        ' The new handle is written back to the grid, so saving again erases these
                        ' curves instead of leaving them behind.
                        WrkGrd.Item(2, Row).Value = UpdLst(Row).Handle
                    Next
                    ThisFig.XData = SblXRec

                    X.Commit()

                    ' Clearing the figure and disabling the controls forces a new selection before
                    ' the next save.
                    FigOid = ObjectId.Null
                    AddSur.Enabled = False
                    FigSav.Enabled = False
                    OfsLbl.Enabled = False
                    FloDir.Enabled = False

                    ActEdt.Regen()

                End Using
            End If
        Else
            'Clear XRecs
            Using X As Transaction = FigDb.TransactionManager.StartTransaction
                ' With no offsets, each application gets a buffer holding only its name, which
                ' clears that application's data from the figure.
                RegAppAdd(FigDb, "DSMW_UPDATE")

                RegAppAdd(FigDb, "DSMW_FEALNKOFS")

                Dim ThisFig As Curve = FigOid.GetObject(OpenMode.ForWrite)
                Dim ClrRec As New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_UPDATE"))
                ThisFig.XData = ClrRec

                Dim OfsRec As New ResultBuffer(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_FEALNKOFS"))
                ThisFig.XData = OfsRec

                X.Commit()

            End Using
        End If

        ' Rebuilt from the grid whenever rows exist, whether or not the offsets were committed
        ' above.
        If WrkGrd.RowCount > 1 Then
            'Update Last Offset SysVar
            LstOfs = ""
            For Row As Integer = 0 To WrkGrd.RowCount - 2
                ' A separator is added only before the second and later pairs.
                LstOfs &= IIf(LstOfs.Length > 0, "|", "")
                LstOfs &= WrkGrd.Item(0, Row).Value.ToString & "," & WrkGrd.Item(1, Row).Value.ToString
            Next
        End If

        ActEdt.UpdateScreen()
    End Sub

    Private Sub PicPan_Paint(sender As Object, e As PaintEventArgs) Handles PicPan.Paint
        ' With only the blank new-entry row there is nothing to draw, so the panel is left as it
        ' is.
        If WrkGrd.RowCount > 1 Then
            GenPanel.ResizeAll(PicPan)
            GenPanel.RedrawAll(PicPan)
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
#End Region

#Region "Grid Functions"
    Private Sub WrkGrd_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
        'Move To Next Cell For Easy Entering Of Data
        If e.ColumnIndex = 2 Then SendKeys.Send("{tab}")
    End Sub

    Private Sub WrkGrd_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles WrkGrd.CellValidating
        'Entered Value Must Be Numeric Except Last Column
        If e.ColumnIndex < 2 Then
            ' Only the two offset columns are checked. Cancelling keeps focus in the cell until a
            ' numeric value is entered.
            If Not IsNumeric(e.FormattedValue) Then
                MsgBox("Value Must Be Numeric", vbExclamation, Me.Text)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub WrkGrd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles WrkGrd.CellValueChanged
        If IsInit = False Then
            PreviewUpdate()
            GenPanel.RedrawAll(PicPan)
        End If
    End Sub

    Private Sub WrkGrd_DefaultValuesNeeded(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded
        With e.Row
            .Cells("HorFld").Value = 0R
            .Cells("VerFld").Value = 0R
            ' New rows start with no linked handle, so saving them creates curves without erasing
            ' any.
            .Cells("HndFld").Value = ""
        End With
    End Sub

    ''' <summary>
    ''' Fits the panel window to every offset point with 0.25 of padding on each side. It then draws
    ''' a circle at the origin and joins the origin and all offset points into a polyline, sorted by
    ''' X and then by Y. For example, (2,-1) and (-1,0.5) sort with the origin into (-1,0.5), (0,0),
    ''' (2,-1), which gives two segments.
    ''' </summary>
    Private Sub PreviewUpdate()
        If WrkGrd.RowCount > 1 Then
            Dim Ext As New Extents2d
            For Row As Integer = 0 To WrkGrd.RowCount - 2
                Dim HorOfs As Double = WrkGrd.Item(0, Row).Value.ToString.ToDouble
                Dim VerOfs As Double = WrkGrd.Item(1, Row).Value.ToString.ToDouble
                Dim OfsPnt As Point2d = New Point2d(HorOfs, VerOfs)
                SupExtExtents2d.AddPoint(Ext, OfsPnt)
            Next
            GenPanel.SetWindow(PicPan, Ext.MinPoint.X - 0.25, Ext.MinPoint.Y - 0.25, Ext.MaxPoint.X + 0.25, Ext.MaxPoint.Y + 0.25)

            GenPanel.ClearOverlays(PicPan)

            GenPanel.AddOverlay(PicPan, "C|0.0|0.0|6")

            If WrkGrd.RowCount > 1 Then
                Dim Lns As New List(Of Point2d)
                Lns.Add(New Point2d(0, 0))
                For Row As Integer = 0 To WrkGrd.RowCount - 2
                    Dim HorOfs As Double = WrkGrd.Item(0, Row).Value.ToString.ToDouble
                    Dim VerOfs As Double = WrkGrd.Item(1, Row).Value.ToString.ToDouble
                    Lns.Add(New Point2d(HorOfs, VerOfs))
                Next
                Lns.Sort(AddressOf PrePointComp)

                For Loop1 As Integer = 1 To Lns.Count - 1
                    GenPanel.AddOverlay(PicPan, "L|" & Lns(Loop1 - 1).X & "|" & Lns(Loop1 - 1).Y & "|" & Lns(Loop1 - 0).X & "|" & Lns(Loop1 - 0).Y)
                Next

            End If

        End If
    End Sub

    ''' <summary>
    ''' Comparison for List.Sort that orders points by ascending X and breaks ties by ascending Y.
    ''' It returns 0 only for identical points.
    ''' </summary>
    Private Function PrePointComp(ByVal PntOne As Point2d, ByVal PntTwo As Point2d) As Integer
        If PntOne.X = PntTwo.X AndAlso PntOne.Y = PntTwo.Y Then
            Return 0
        ElseIf PntOne.X < PntTwo.X Then
            Return -1
        ElseIf PntOne.X = PntTwo.X AndAlso PntOne.Y < PntTwo.Y Then
            Return -1
        Else
            Return 1
        End If
    End Function

#End Region

End Class
