' Handles the events of a traverse entry form that keeps observations in the WrkGrd grid and
' closure checks in the CloGrd grid. Load restores column visibility, process options and plotting
' layer choices from the registry under "MapWorks" and ObjKey, and Close writes the same names
' back. Load also fills the layer and linetype lists from the active drawing. Coordinates come
' from CoordCalc: CalCrd_Click calls it with 0, and row validation calls it with the row index
' plus one when PrcEnt is checked. Files load through FileLoad, and save either as delimited raw
' data or as coordinate-only point files. CloCal_Click looks up CloGrd's point numbers in TrvPts
' and reports misclosure, precision ratio and angular difference, while CurFil and FrmCap keep the
' form caption in step with the current file.
Imports Sokkia
Imports TorneTix.Pro
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is disabled first because WrkGrd_RowValidating only calls CoordCalc while the grid
    ''' is enabled, so focus changes during the full calculation cannot start per-row recalculation.
    ''' </summary>
    Private Sub CalCrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalCrd.Click

        WrkGrd.Enabled = False

        'Do Coordinates
        Call CoordCalc(0)

        ' After the full calculation, every balanced cell is blanked, including the last grid row,
        ' and the three balanced columns are hidden so no older balanced values remain on screen.
        For L = 0 To WrkGrd.Rows.Count - 1

            WrkGrd.Item("BalNor", L).Value = ""
            WrkGrd.Item("BalEas", L).Value = ""
            WrkGrd.Item("BalElv", L).Value = ""

        Next L

        WrkGrd.Columns.Item("BalNor").Visible = False
        WrkGrd.Columns.Item("BalEas").Visible = False
        WrkGrd.Columns.Item("BalElv").Visible = False

        WrkGrd.Enabled = True
        WrkGrd.Focus()

    End Sub
    ''' <summary>
    ''' Every value is stored under "MapWorks" and ObjKey with the same value name that
    ''' MainForm_Load reads, so a renamed key here must also be renamed there or the setting falls
    ''' back to its default.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save Current Point Look
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColBsp", ColBsp.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColVer", ColVer.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColIns", ColIns.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColRod", ColRod.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColNor", ColNor.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColEas", ColEas.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColElv", ColElv.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ColDes", ColDes.Checked)

        'Save Process Options
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcEnt", PrcEnt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "AutRow", AutRow.Checked)
        ' The comment toggle is stored under "ImpCom", and MainForm_Load reads that same name back
        ' into ShoCom.
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpCom", ShoCom.Checked)

        'Save Points Layer Setup
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTrp", PltTrp.Checked)
        ' Layer combos are saved as their typed text, so a layer name not yet in the drawing
        ' survives to the next session.
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTp1", PltTp1.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTrl", PltTrl.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltTl1", PltTl1.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSsp", PltSsp.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSp1", PltSp1.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSsl", PltSsl.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "PltSl1", PltSl1.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DisScl", DisScl.Text)

    End Sub
    ''' <summary>
    ''' This fires for keys pressed in any child control only because MainForm_Load sets KeyPreview
    ''' at its end.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Determine if Escape
        If e.KeyCode = Keys.Escape Then Call Me.Close()

    End Sub
    ''' <summary>
    ''' The steps run in this order: theme, caption, registry settings, layer and linetype lists,
    ''' column sort modes, column visibility, then key preview.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Dark Theme?
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' FrmCap keeps this base caption, and TbrOpn, TbrSav and TbrNew rebuild the caption from
        ' it with the current file name appended.
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        FrmCap = Me.Text

        'Alter Column Profile
        ColBsp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColBsp", True)
        ColVer.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColVer", True)
        ColIns.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColIns", True)
        ColRod.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColRod", True)
        ColNor.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColNor", True)
        ColEas.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColEas", True)
        ColElv.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColElv", True)
        ColDes.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColDes", True)

        'Process Options
        PrcEnt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcEnt", False)
        AutRow.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AutRow", False)
        ShoCom.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ImpCom", False)

        'Points Layer Setup
        PltTrp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTrp", True)
        PltTp1.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTp1", "Traverse")
        PltTrl.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTrl", True)
        PltTl1.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltTl1", "Traverse")
        PltSsp.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSsp", True)
        PltSp1.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSp1", "Traverse")
        PltSsl.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSsl", False)
        PltSl1.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PltSl1", "Traverse")
        DisScl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DisScl", "1.00")

        'Open Transaction
        Using acTrans As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            Call SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

            'Define Collections
            Dim Layers() As String = SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray
            Dim Ltypes() As String = SupExtDatabase.LtypeList(SupExtDatabase.ActDbs, False).ToArray

            'Get LayerList
            PltTp1.Items.AddRange(Layers)
            PltTl1.Items.AddRange(Layers)
            ' The linetype combos are not among the registry settings, so they start at
            ' "Continuous" on every load.
            PltTl2.Items.AddRange(Ltypes) : PltTl2.Text = "Continuous"
            PltSp1.Items.AddRange(Layers)
            PltSl1.Items.AddRange(Layers)
            PltSl2.Items.AddRange(Ltypes) : PltSl2.Text = "Continuous"

            'Commit Session
            Call acTrans.Commit()

        End Using

        'Set Control
        For K = 0 To WrkGrd.Columns.Count - 1

            ' Header-click sorting is turned off so that row order changes only through the row
            ' move, insert and delete commands.
            WrkGrd.Columns(K).SortMode = DataGridViewColumnSortMode.NotSortable

        Next K

        'Run Menu
        Call MenuReact(Nothing, Nothing)

        'Enable Key Actions
        Me.KeyPreview = True

    End Sub
    ''' <summary>
    ''' This is the shared handler for all eight column toggles, and it is also called directly with
    ''' Nothing arguments from MainForm_Load and TbrNew_Click, so it must not rely on sender or e.
    ''' </summary>
    Private Sub MenuReact(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles _
        ColBsp.Click,
        ColVer.Click,
        ColIns.Click,
        ColRod.Click,
        ColDes.Click,
        ColNor.Click,
        ColEas.Click,
        ColElv.Click

        'Set Visibility
        WrkGrd.Columns("BakPnt").Visible = ColBsp.Checked
        WrkGrd.Columns("VerAng").Visible = ColVer.Checked
        WrkGrd.Columns("InsHgt").Visible = ColIns.Checked
        WrkGrd.Columns("RodHgt").Visible = ColRod.Checked
        WrkGrd.Columns("RawNor").Visible = ColNor.Checked
        WrkGrd.Columns("RawEas").Visible = ColEas.Checked
        WrkGrd.Columns("RawElv").Visible = ColElv.Checked
        WrkGrd.Columns("PntDes").Visible = ColDes.Checked

    End Sub
    ''' <summary>
    ''' The row buttons hand WrkGrd to the GenDataGrid helpers, which do the actual row work.
    ''' </summary>
    Private Sub RowAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowAdd.Click

        'Add Row
        Call GenDataGrid.RowAdd(WrkGrd)

    End Sub
    Private Sub RowDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowDel.Click

        'Delete Row
        Call GenDataGrid.RowDelete(WrkGrd)

    End Sub
    Private Sub RowIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowIns.Click

        'Insert Row
        Call GenDataGrid.RowInsert(WrkGrd)

    End Sub
    Private Sub RowMdn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowMdn.Click

        'Move Down
        Call GenDataGrid.MoveRowsDown(WrkGrd)

    End Sub
    Private Sub RowMup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowMup.Click

        'Move Up
        Call GenDataGrid.MoveRowsUp(WrkGrd)

    End Sub
    ''' <summary>
    ''' Rows whose ShtCod cell is "--" are treated as comment rows, and their visibility follows
    ''' ShoCom, while other rows are left untouched.
    ''' </summary>
    Private Sub ShoCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoCom.Click

        'Begin Update
        WrkGrd.SuspendLayout()

        'Start Progress
        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", WrkGrd.Rows.Count - 2)
        ' The loop stops before the last row, the grid's new-entry row, as the save and closure
        ' loops also do.
        For I = 0 To WrkGrd.Rows.Count - 2

            'See if Comment
            If WrkGrd.Item("ShtCod", I).Value = "--" Then

                WrkGrd.Rows(I).Visible = ShoCom.Checked

            End If

            'Bump
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

        Next I

        'Stop Progress
        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

        'End Update
        WrkGrd.ResumeLayout()

    End Sub
    ''' <summary>
    ''' The extension chosen in the dialog is passed unchanged to FileLoad.
    ''' </summary>
    Private Sub TbrOpn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrOpn.Click

        'Define OpenFileDialog
        Dim DiaLog As New OpenFileDialog

        'File Filter
        DiaLog.Filter = "All Supported Formats|*.drd;*.lup;*.prj;*.fbk;*.gsi;*.gts7;*.rw5;*.sdr|AASHTO SDMS Project (*.prj)|*.prj|Autodesk Fieldbook (*.fbk)|*.fbk|AlreMex Raw Data (*.drd)|*.drd|Leica GSI Raw File (*.gsi)|*.gsi|MinePro Loop File (*.lup)|*.lup|Sokkia SDR File (*.sdr)|*.sdr|Topcon FC-6/GTS-7 File (*.gts7)|*.gts7|Tripod Data Systems (*.rw5)|*.rw5"

        'Add Title
        DiaLog.Title = "Select Data Source"

        'Show Dialog Box
        If DiaLog.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Show and Load
            Call GenSystem.DoEvents()
            ' DoEvents lets the form repaint where the dialog was before a possibly long load
            ' starts.
            Call FileLoad(DiaLog.FileName)

            'Set Name
            CurFil = DiaLog.FileName
            ' CurFil and the caption are only updated when the dialog returns OK, so a cancelled
            ' open keeps the current file name.
            Me.Text = FrmCap & " - [" & CurFil & "]"

        End If

        'Set Focus
        WrkGrd.Focus()
        ' Clearing CurrentCell leaves no cell selected or in edit mode after a load.
        WrkGrd.CurrentCell = Nothing

    End Sub
    ''' <summary>
    ''' The grid is disabled while rows are cleared so that row validation cannot run CoordCalc on
    ''' rows being removed.
    ''' </summary>
    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click

        'Disable Grid
        WrkGrd.Enabled = False

        'Clear Grid
        WrkGrd.Rows.Clear()
        ' Column visibility is reapplied from the checkboxes so the empty grid matches the current
        ' menu state.
        Call MenuReact(Nothing, Nothing)

        'Set Focus
        Me.Text = FrmCap
        WrkGrd.Enabled = True
        WrkGrd.Focus()

        'Reset Name
        CurFil = ""

    End Sub
    ''' <summary>
    ''' The extension picked in the dialog decides the output. DRD writes every grid column, and any
    ''' other extension writes only point number, raw coordinates and description through
    ''' PointSupport.PntFileWrite.
    ''' </summary>
    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click

        'Check Rows
        If WrkGrd.Rows.Count > 0 Then

            'Define OpenFileDialog
            Dim DiaLog As New SaveFileDialog

            'File Filter
            DiaLog.Filter = "AlreMex Raw Data (*.drd)|*.drd|Autodesk Uploadable File (COORDS ONLY)|*.auf|Carlson Survey/SurvCADD CRD (COORDS ONLY)|*.crd|Tripod Data Systems CR5 (COORDS ONLY)|*.cr5"

            'Add Title
            DiaLog.Title = "Create Data File"

            'Default Position
            DiaLog.FilterIndex = 0
            ' Existing files are replaced without a prompt, because the StreamWriter below opens
            ' them with append set to False.
            DiaLog.OverwritePrompt = False

            'Show Dialog Box
            If DiaLog.ShowDialog = Windows.Forms.DialogResult.OK Then

                'Set Flag
                Dim OutFil As String = DiaLog.FileName
                ' For example, "job.drd" gives "DRD", and "job.CR5" gives "CR5", which goes to the
                ' coordinate branch.
                Dim FilExt As String = System.IO.Path.GetExtension(OutFil).ToUpper.Replace(".", "")

                'Determine Resulting File Type
                If FilExt = "DRD" Then

                    'AlreMex RawData
                    Using SW As New System.IO.StreamWriter(OutFil, False, System.Text.Encoding.Default)

                        'Write Header
                        SW.WriteLine("AlreMex RawData 1.0")
                        ' The second header line is the data row count excluding the new-entry
                        ' row. For example, a grid showing 12 rows writes "11" and then 11 data
                        ' lines.
                        SW.WriteLine(Format(WrkGrd.Rows.Count - 1, ""))

                        'Iterate Through Rows
                        For R = 0 To WrkGrd.Rows.Count - 2

                            ' Each line joins all columns, hidden ones included, in grid order
                            ' with a broken bar between them. For example, the values "1", empty
                            ' and "N" give "1¦¦N".
                            Dim STR As String = ""

                            'Iterate Columns
                            For C = 0 To WrkGrd.Columns.Count - 1

                                'Add Separator if not First Column
                                STR &= IIf((C = 0), "", "¦")
                                STR &= Trim(WrkGrd.Item(C, R).Value)

                            Next C

                            'Write Data
                            SW.WriteLine(STR)

                        Next R

                        'Close File Read
                        SW.Close()

                    End Using

                    'Set Name
                    CurFil = OutFil
                    ' Only a DRD save ties the form to the written file. Coordinate-only exports
                    ' leave CurFil and the caption unchanged.
                    Me.Text = FrmCap & " - [" & CurFil & "]"

                Else

                    'Define Output Point List
                    Dim Pnts As New System.Collections.Generic.List(Of SurveyPoint)

                    'Iterate Rows
                    For K As Integer = 0 To WrkGrd.Rows.Count - 2

                        'Create SurveyPoint
                        Dim Pnt As New SurveyPoint

                        'Create Pnt
                        Pnt.Point = WrkGrd.Item("StoPnt", K).Value
                        ' Cell values are assigned through implicit conversion, so each exported
                        ' row needs numeric StoPnt and raw coordinate cells for the conversion to
                        ' succeed.
                        Pnt.Northing = WrkGrd.Item("RawNor", K).Value
                        Pnt.Easting = WrkGrd.Item("RawEas", K).Value
                        Pnt.Elevation = WrkGrd.Item("RawElv", K).Value
                        Pnt.RawDescription = WrkGrd.Item("PntDes", K).Value
                        ' The description cell fills both the raw and full description of the
                        ' point.
                        Pnt.FullDescription = WrkGrd.Item("PntDes", K).Value

                        'Add to List
                        Pnts.Add(Pnt)

                    Next K

                    'Write Points
                    If Not PointSupport.PntFileWrite(OutFil, Pnts) Then MsgBox("Error Writing File", MsgBoxStyle.Exclamation, FrmCap)

                End If

            End If

        End If

        'Set Focus
        WrkGrd.Focus()

    End Sub
    Private Sub TbrCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCut.Click

        'Cut
        Call GenDataGrid.Cut(WrkGrd)

    End Sub
    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click

        'Copy
        Call GenDataGrid.Copy(WrkGrd)

    End Sub
    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click

        'ToExcel
        Call GenDataGrid.SendToExcel(WrkGrd, False)

    End Sub
    Private Sub TbrHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrHlp.Click

        'Send Help
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub
    Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click

        'Send to Browser
        Call SupExtDataGrid.SendToBrowser(WrkGrd)

    End Sub
    Private Sub TbrPst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPst.Click

        'Paste
        Call GenDataGrid.Paste(WrkGrd)

    End Sub
    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click

        'Send to Table
        Call SupExtDataGrid.SendToTable(WrkGrd)

    End Sub
    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click

        'ToWord
        Call GenDataGrid.SendToWord(WrkGrd, False)

    End Sub
    ''' <summary>
    ''' Committing as soon as a cell becomes dirty makes checkbox clicks, such as RecTog, take
    ''' effect at once instead of only when the cell loses focus.
    ''' </summary>
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged

        'Check and Commit
        If WrkGrd.IsCurrentCellDirty Then WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)

    End Sub
    ''' <summary>
    ''' Each new row starts with RecTog checked.
    ''' </summary>
    Private Sub WrkGrd_DefaultValuesNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded

        'Set Row Selected
        e.Row.Cells("RecTog").Value = True

    End Sub
    ''' <summary>
    ''' Recalculation runs per row only when PrcEnt is checked and the grid is enabled. Bulk
    ''' operations disable the grid to keep this handler quiet.
    ''' </summary>
    Private Sub WrkGrd_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles WrkGrd.RowValidating

        'See if Processing Flagged
        If PrcEnt.Checked AndAlso WrkGrd.Enabled Then

            'Call CalcPoint
            Call CoordCalc(e.RowIndex + 1)

        End If

    End Sub
    ''' <summary>
    ''' CloGrd lists, in its first column, the point numbers to be walked for the closure total.
    ''' </summary>
    Private Sub CloAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloAdd.Click

        'Add Row
        Call GenDataGrid.RowAdd(CloGrd)

    End Sub
    ''' <summary>
    ''' The three nested checks stop at the first empty field among begin, end and compare numbers
    ''' and name it in the message.
    ''' </summary>
    Private Sub CloCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloCal.Click

        'Check Numbers
        If BegNum.Text.Length > 0 Then
            If EndNum.Text.Length > 0 Then
                If CmpNum.Text.Length > 0 Then

                    'Iterate through Grid to find Total
                    Dim DisTot As Double
                    Dim RawNor As Double
                    Dim RawEas As Double
                    Dim CurPnt As Point3d
                    Dim NxtPnt As Point3d
                    ' Each listed point number is located in TrvPts, and distances accumulate
                    ' between consecutive rows, starting from the second row.
                    For I = 0 To CloGrd.RowCount - 2

                        'Locate
                        NxtPnt = PointList.LocationOf(TrvPts, CloGrd.Item(0, I).Value)

                        'Increase Values
                        If I > 0 Then

                            ' For example, points at (0,0,0), (3,4,0) and (3,0,0) give DisTot 5 +
                            ' 4 = 9, RawNor 4 + 4 = 8 and RawEas 3 + 0 = 3.
                            DisTot += SupExtMath.Distance(CurPnt, NxtPnt, False)
                            RawNor += Math.Abs(NxtPnt.Y - CurPnt.Y)
                            RawEas += Math.Abs(NxtPnt.X - CurPnt.X)

                        End If

                        'Set Current
                        CurPnt = NxtPnt

                    Next I

                    'Get Beginning, Final, and Compare Points
                    Dim BegPnt As Point3d = PointList.LocationOf(TrvPts, BegNum.Text)
                    Dim FinPnt As Point3d = PointList.LocationOf(TrvPts, EndNum.Text)
                    Dim ComPnt As Point3d = PointList.LocationOf(TrvPts, CmpNum.Text)

                    'Calculate Main Points
                    CloNor.Text = Format(FinPnt.Y - BegPnt.Y, DotNetSupp.GenFormat.FormatStr(6, False))
                    CloEas.Text = Format(FinPnt.X - BegPnt.X, DotNetSupp.GenFormat.FormatStr(6, False))
                    CloElv.Text = Format(FinPnt.Z - BegPnt.Z, DotNetSupp.GenFormat.FormatStr(6, False))

                    'Calculate Main Line
                    CloAzi.Text = GenFormat.FmtDmsAng(SupExtMath.Azimuth(FinPnt, BegPnt), 0)
                    CloErr.Text = Format(SupExtMath.Distance(FinPnt, BegPnt, False), DotNetSupp.GenFormat.FormatStr(6, False))
                    CloDis.Text = Format(DisTot, DotNetSupp.GenFormat.FormatStr(3, False))

                    'Calculate Ratio
                    Dim AziDis As Double = SupExtMath.Distance(FinPnt, BegPnt, False)
                    If AziDis > 0 Then

                        Dim DisRat As Double = DisTot / AziDis

                        If DisRat > 1000000 Then
                            CloRat.Text = "1/1,000,000+"
                        Else
                            CloRat.Text = "1/" & Format(DisRat, "#,###,###")
                        End If

                    Else
                        CloRat.Text = "1/Infinity"
                    End If

                    'Check for forwards
                    If GenStrings.IsValid(EndFor.Text) And GenStrings.IsValid(CmpFor.Text) Then

                        'Get Different Azimuth
                        Dim LncAzi As Double = SupExtMath.Azimuth(PointList.LocationOf(TrvPts, EndNum.Text), PointList.LocationOf(TrvPts, EndFor.Text))
                        Dim CmpAzi As Double = SupExtMath.Azimuth(PointList.LocationOf(TrvPts, CmpNum.Text), PointList.LocationOf(TrvPts, CmpFor.Text))
                        ' The result is the compare point's forward azimuth minus the end point's
                        ' forward azimuth, taken as the raw difference.
                        Dim AngAzi As Double = CmpAzi - LncAzi

                        'Set Values
                        CloAng.Text = GenFormat.FmtDmsAng(AngAzi, 0)

                    End If

                Else
                    MsgBox("Compare Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
                End If
            Else
                MsgBox("Ending Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
            End If
        Else
            MsgBox("Begin Number not Specified", MsgBoxStyle.Exclamation, FrmCap)
        End If

    End Sub
End Class
