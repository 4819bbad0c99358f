' Gathers survey points from LAS/LAZ, cloud, grid and TIN files, filters them, and turns the
' survivors into an export file, an imported grid surface, drawing points or a TIN surface.
' DoProcess streams every accepted source point into a temporary binary work file, where each
' record is read back as one class byte and three doubles for X, Y and Z. Each enabled Filter
' routine rewrites that file into a new temporary file and returns the new path and count by
' reference. The output stage then reads the last work file once. PrcAct links the Start/Stop
' button to the running loop, form settings and class choices are saved to the registry on close
' and restored on load, and a boundary must be picked with BndSel before Start when the boundary
' filter is checked.
Imports System.IO
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.ApplicationServices


''' <summary>
''' All work runs on the UI thread; the long loops call GenSystem.DoEvents so that progress bars
''' repaint and a Stop click can reach PrcTog_Click while DoProcess is still running.
''' </summary>
Public Class SurMassPoints
    ''' <summary>
    ''' Output option from GridSupport.GrdOutputOption for the chosen export file; it is passed to
    ''' GridSurface.SaveFile only when the export format is GRD.
    ''' </summary>
    Private FilOpt As Short = 0
    ''' <summary>
    ''' Last percentage sent to a progress bar; UpdatePerc and the point-creation loop compare
    ''' against it to skip repeated updates, and DoProcess resets it to 0 before the output stage.
    ''' </summary>
    Private LstPer As Short = 0
    ''' <summary>
    ''' Project code of the drawing, read at load; when it is valid and differs from a row's
    ''' coordinate system, DoProcess builds a ProjectX to transform that file's points into it.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Stays True until MainForm_Load finishes, then is set to False.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' True from the moment PrcTog starts a run until DoProcess ends; a second PrcTog click clears
    ''' it, and the file loop checks it before each file.
    ''' </summary>
    Private PrcAct As Boolean = False
    ''' <summary>
    ''' Starts as the boundary entity's geometric extents; DoProcess rebuilds it as a 3D box
    ''' (boundary XY plus elevation limits) that serves as the coarse overlap and enclose test, and
    ''' FilterBoundary hands it to PntInPoly.
    ''' </summary>
    Private BndExt As Extents3d = Nothing
    ''' <summary>
    ''' Points sampled along the picked boundary; an empty list means no usable boundary, which
    ''' blocks Start when BndApp is checked and turns off every boundary step in DoProcess.
    ''' </summary>
    Private BndPts As New List(Of Point3d)
    ''' <summary>
    ''' Registry subkey under "MapWorks" for all saved settings, and the topic key passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurMasPts"
    ''' <summary>
    ''' Export type code from ComSupport.ExportType; "CLD" sends the file output to CloudFile, while
    ''' "TIN" and "GRD" build a surface first.
    ''' </summary>
    Private OutFmt As String = ""
    ''' <summary>
    ''' ObjectIds of the entities picked in TinBrk_Click; each successful pick replaces the whole
    ''' list.
    ''' </summary>
    Private BrkLst As New List(Of ObjectId)

    ''' <summary>
    ''' Besides reacting to the checkbox, MainForm_Load calls this with Nothing arguments so the
    ''' dependent controls match the restored value even when no change event fired.
    ''' </summary>
    Private Sub BndApp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BndApp.CheckedChanged
        BndLbl.Enabled = BndApp.Checked
        BndSel.Enabled = BndApp.Checked
        IntLb1.Enabled = BndApp.Checked
        BndSeg.Enabled = BndApp.Checked
    End Sub

    ''' <summary>
    ''' Hides the form while the user picks an entity in the editor, then shows it again whether or
    ''' not the pick succeeded.
    ''' </summary>
    Private Sub BndSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BndSel.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select a closed Circle, Mline, Polyline or Spline object ...", True)

        Dim SelOpt As New PromptEntityOptions(vbLf & "DS> Select Boundary: ")
        SelOpt.SetRejectMessage(vbLf & "DS> Selection Error !!!")
        SelOpt.AddAllowedClass(GetType(Circle), True)
        SelOpt.AddAllowedClass(GetType(Mline), True)
        SelOpt.AddAllowedClass(GetType(Polyline), True)
        SelOpt.AddAllowedClass(GetType(Polyline2d), True)
        SelOpt.AddAllowedClass(GetType(Polyline3d), True)
        SelOpt.AddAllowedClass(GetType(Spline), True)

        Dim SelRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(SelOpt)

        If SelRes.Status = PromptStatus.OK Then
            Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                Dim BndEnt As Entity = SelRes.ObjectId.GetObject(OpenMode.ForWrite)
                ' BndSeg's text is converted to a double and passed with the entity to
                ' SupExtEntity.Points, which returns the boundary vertices; BndExt is taken from
                ' the same entity even if no points come back.
                Me.BndPts = SupExtEntity.Points(BndEnt, GenStrings.ToDouble(Me.BndSeg.Text))
                Me.BndExt = BndEnt.GeometricExtents

                ' An empty point list leaves BndPts empty, so PrcTog refuses to start while BndApp
                ' is checked, and DoProcess skips every boundary step.
                If Me.BndPts.Count = 0 Then
                    MsgBox("Invalid Selection, Boundary Inactive", vbExclamation + vbOKOnly, MyBase.Text)
                End If
            End Using
        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Checks every class row; row index equals class code, so this selects classes 0 to 255.
    ''' </summary>
    Private Sub ClaAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaAll.Click
        For i As Integer = 0 To ClaGrd.RowCount - 1
            ClaGrd.Item(0, i).Value = True
        Next
    End Sub

    ''' <summary>
    ''' A checkbox cell keeps its new value pending until the edit is committed; committing on the
    ''' dirty event makes each click show up at once in Value, which DoProcess and ClassGridSave
    ''' read.
    ''' </summary>
    Private Sub ClaGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClaGrd.CurrentCellDirtyStateChanged
        If (Me.ClaGrd.IsCurrentCellDirty AndAlso Me.ClaGrd.Columns.Item(Me.ClaGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell))) Then
            Me.ClaGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Flips each row's checked state using the boolean negation of the cell value.
    ''' </summary>
    Private Sub ClaInv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaInv.Click
        For i As Integer = 0 To ClaGrd.RowCount - 1
            ClaGrd.Item(0, i).Value = Not ClaGrd.Item(0, i).Value
        Next
    End Sub

    Private Sub ClaNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaNon.Click
        For i As Integer = 0 To ClaGrd.RowCount - 1
            ClaGrd.Item(0, i).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the 256 class rows from the built-in defaults and ignores any values saved in the
    ''' registry; only class 2 starts checked.
    ''' </summary>
    Private Sub ClaRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClaRes.Click
        Me.ClaGrd.Rows.Clear()

        For ClsNdx As Integer = 0 To 255
            Dim ClsNam As String = ClassGridName(ClsNdx)
            Dim ClsUse As Boolean = IIf(ClsNdx = 2, True, False)
            Dim LayNam As String = ClassGridLayer(ClsNdx)
            Dim ColRGB As String = ClassGridColor(ClsNdx).ToString

            ' Rows are added in class order, so row i always holds class i; DoProcess and
            ' ClassGridSave rely on this when they treat a row index as a class code.
            Me.ClaGrd.Rows.Add(ClsUse, ClsNdx.ToString & " " & ClsNam, LayNam, ColRGB)
        Next

        ' Clearing the current cell leaves no row highlighted after the rebuild.
        Me.ClaGrd.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Also called from MainForm_Load so that the distance controls match the restored checkbox
    ''' state.
    ''' </summary>
    Private Sub DisApp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisApp.CheckedChanged
        DisLb1.Enabled = Me.DisApp.Checked
        DisTol.Enabled = Me.DisApp.Checked
        DisLb2.Enabled = Me.DisApp.Checked
        DisRel.Enabled = Me.DisApp.Checked
        DisMod.Enabled = Me.DisApp.Checked
    End Sub

    Private Sub ElvApp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElvApp.CheckedChanged
        MinLbl.Enabled = Me.ElvApp.Checked
        ElvMin.Enabled = Me.ElvApp.Checked
        MaxLbl.Enabled = Me.ElvApp.Checked
        ElvMax.Enabled = Me.ElvApp.Checked
    End Sub

    ''' <summary>
    ''' Offers every cloud, grid and TIN export type in one sorted filter list, and rejects any file
    ''' that is already listed as a source.
    ''' </summary>
    Private Sub ExtSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtSel.Click
        Dim FilTyp As New List(Of String)
        FilTyp.AddRange(CloudSupport.CldExportFilters.ToArray)
        FilTyp.AddRange(GridSupport.GrdExportFilters.ToArray)
        FilTyp.AddRange(TinSupport.TinExportFilters.ToArray)
        FilTyp.Sort()

        Using SavFil As New SaveFileDialog
            SavFil.Filter = GenSystem.ExtFilters(FilTyp)
            SavFil.Title = "Specify Output File"

            If SavFil.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim FilExs As Boolean = False

                ' Compares the chosen name, upper-cased, with each row's directory and file name
                ' joined by a backslash, also upper-cased, so the match ignores case.
                For i As Integer = 0 To Me.PrcGrd.RowCount - 1
                    Dim SrcPth As String = Me.PrcGrd.Item("PthNam", i).Value.ToString.ToUpper
                    Dim SrcFil As String = Me.PrcGrd.Item("FilNam", i).Value.ToString.ToUpper
                    Dim SrcNam As String = SrcPth & "\" & SrcFil

                    If SrcNam = SavFil.FileName.ToUpper Then
                        FilExs = True
                        Exit For
                    End If
                Next

                If Not FilExs Then
                    Me.ExtFil.Text = SavFil.FileName
                    ' FilOpt and OutFmt are both derived from the chosen name here, and only here,
                    ' so they stay in step with ExtFil.Text.
                    Me.FilOpt = CShort(GridSupport.GrdOutputOption(SavFil.FileName))

                    Me.OutFmt = ComSupport.ExportType(Me.ExtFil.Text)
                    ' The grid cell size only matters for GRD export, so it is enabled for that
                    ' format alone.
                    Me.GrdSiz.Enabled = IIf(Me.OutFmt = "GRD", True, False)
                Else
                    MsgBox("The designated File is one of the source files in the list at top!" & vbCrLf & _
                           "This file selection was ignored, please try again.", vbCritical)
                    ' Clearing the name makes PrcTog report "No Output File Name Specified" if the
                    ' user starts without choosing again.
                    Me.ExtFil.Text = ""
                End If
            End If
        End Using
    End Sub

    Private Sub FacApp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FacApp.CheckedChanged
        AppLbl.Enabled = Me.FacApp.Checked
        FacOpt.Enabled = Me.FacApp.Checked
        ValLbl.Enabled = Me.FacApp.Checked
        FacVal.Enabled = Me.FacApp.Checked
    End Sub

    Private Sub IntApp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IntApp.CheckedChanged
        IntLb2.Enabled = Me.IntApp.Checked
        IntVal.Enabled = Me.IntApp.Checked
        TolLbl.Enabled = Me.IntApp.Checked
        IntTol.Enabled = Me.IntApp.Checked
    End Sub

    ''' <summary>
    ''' Every key saved here is read back under the same name in MainForm_Load; ClassGridSave then
    ''' stores the class grid separately.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "BndApp", Me.BndApp.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "BndSeg", Me.BndSeg.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DisApp", Me.DisApp.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DisTol", Me.DisTol.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DisRel", Me.DisRel.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DisMod", Me.DisMod.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "ElvApp", Me.ElvApp.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "ElvMin", Me.ElvMin.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "ElvMax", Me.ElvMax.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "GrdSiz", Me.GrdSiz.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "IntApp", Me.IntApp.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "IntVal", Me.IntVal.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "IntTol", Me.IntTol.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "FacApp", Me.FacApp.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "FacOpt", Me.FacOpt.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "FacVal", Me.FacVal.Value)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "OutFil", Me.OutFil.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "OutGrd", Me.OutGrd.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "OutPts", Me.OutPts.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "OutTin", Me.OutTin.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "PntLay", Me.PntLay.Text)

        ClassGridSave()
    End Sub

    ''' <summary>
    ''' Works for keys typed into any control because MainForm_Load sets KeyPreview, which lets the
    ''' form see keys before the focused control does.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Restores the saved settings, syncs the dependent controls, adjusts the title and
    ''' coordinate-system controls to the drawing's project, and fills the class grid.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        Me.BndApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "BndApp", False))
        ' Each RegGetValue call names a default that applies when nothing is stored yet, such as
        ' -1.0 segments, a distance of 2.0 in "2D" mode, and elevation limits of ±32767.
        Me.BndSeg.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "BndSeg", -1.0))
        Me.DisApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DisApp", False))
        Me.DisTol.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DisTol", 2.0))
        Me.DisRel.Text = CStr(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DisRel", "Last"))
        Me.DisMod.Text = CStr(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DisMod", "2D"))
        Me.ElvApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "ElvApp", False))
        Me.ElvMin.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "ElvMin", -32767.0))
        ElvMax.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "ElvMax", 32767.0))
        Me.GrdSiz.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "GrdSiz", 10.0))
        Me.IntApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "IntApp", False))
        Me.IntVal.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "IntVal", 0.25))
        Me.IntTol.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "IntTol", 0.015))
        Me.FacApp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "FacApp", False))
        Me.FacOpt.Text = CStr(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "FacOpt", "None"))
        Me.FacVal.Value = CDec(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "FacVal", 1.0))
        Me.OutFil.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "OutFil", False))
        Me.OutGrd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "OutGrd", False))
        Me.OutPts.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "OutPts", False))
        Me.OutTin.Checked = CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "OutTin", True))
        Me.PntLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "PntLay", "POINTS"))

        ' Assigning a Checked value equal to the current one raises no event, so each handler is
        ' called directly to set the Enabled state of its controls.
        BndApp_CheckedChanged(Nothing, Nothing)
        DisApp_CheckedChanged(Nothing, Nothing)
        ElvApp_CheckedChanged(Nothing, Nothing)
        FacApp_CheckedChanged(Nothing, Nothing)
        IntApp_CheckedChanged(Nothing, Nothing)

        ' The project code lookup runs inside a transaction on the active database, which is
        ' committed afterwards.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Me.DwgCod = Project.DwgCodeGet()
            ' With a valid drawing code the project description goes into the title; without one
            ' the CrdSys column is hidden and TbrSys disabled, matching DoProcess, which
            ' transforms points only when DwgCod is valid.
            If GenStrings.IsValid(Me.DwgCod) Then
                Dim ThsPrj As Project.PrjDatRec = Project.SystemDetails(Me.DwgCod)
                MyBase.Text = MyBase.Text & " - " & Project.DisplayDescription(ThsPrj)
            Else
                Me.PrcGrd.Columns("CrdSys").Visible = False
                Me.TbrSys.Enabled = False
            End If
            ActTrn.Commit()
        End Using

        OutMth_CheckedChanged(Nothing, Nothing)
        ' Surface and grid names both default to the same date-time key from
        ' GenDateTime.DateTimeKey.
        Me.TinNam.Text = GenDateTime.DateTimeKey(Nothing)
        Me.GrdNam.Text = Me.TinNam.Text

        Me.StaLab.Text = "Ready"

        ClassGridInit()

        ' KeyPreview is needed for MainForm_KeyDown to see Escape; IsInit is cleared only after
        ' everything above has run.
        Me.KeyPreview = True
        Me.IsInit = False
    End Sub

    ''' <summary>
    ''' Handles all four output checkboxes; each output's input controls are enabled only while that
    ''' output is checked.
    ''' </summary>
    Private Sub OutMth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutPts.CheckedChanged, OutFil.CheckedChanged, OutTin.CheckedChanged, OutGrd.CheckedChanged
        Me.TinNam.Enabled = Me.OutTin.Checked
        Me.GrdNam.Enabled = Me.OutGrd.Checked
        Me.GrdSiz.Enabled = Me.OutGrd.Checked
        Me.PntLay.Enabled = Me.OutPts.Checked

        Me.ExtFil.Enabled = Me.OutFil.Checked
        Me.ExtSel.Enabled = Me.OutFil.Checked
    End Sub

    ''' <summary>
    ''' Acts as Start when idle and as Stop while DoProcess runs; a Stop click reaches this handler
    ''' through the DoEvents calls inside DoProcess.
    ''' </summary>
    Private Sub PrcTog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrcTog.Click
        If Not Me.PrcAct Then
            Dim DoPrcs As Boolean = True
            Dim ErrMsg As String = ""

            ' Checks run in order (no source rows, then a missing boundary, then a missing name),
            ' and the first failure sets the message and blocks the run.
            If Me.PrcGrd.Rows.Count = 0 Then
                ErrMsg = "No Source Files Selected"
                DoPrcs = False
            End If

            If DoPrcs Then
                If Me.BndApp.Checked And (Me.BndPts.Count = 0) Then
                    ErrMsg = "No Boundary Points Assigned"
                    DoPrcs = False
                End If
            End If

            If DoPrcs Then
                ' ElseIf means the output-file name is checked only when the TIN-name check did
                ' not fail.
                If Me.OutTin.Checked And Not GenStrings.IsValid(Me.TinNam.Text) Then
                    ErrMsg = "No Surface Name Designated"
                    DoPrcs = False
                ElseIf Me.OutFil.Checked And Not GenStrings.IsValid(Me.ExtFil.Text) Then
                    ErrMsg = "No Output File Name Specified"
                    DoPrcs = False
                End If
            End If

            ' Progress bars are reset and PrcAct is set before DoProcess, which runs synchronously
            ' and itself restores the button text and PrcAct when it finishes.
            If DoPrcs Then
                GenForms.SetValue(Me.CurPro, 0)
                GenForms.SetValue(Me.OvrPro, 0)
                GenForms.SetValue(Me.OutPro, 0)
                Me.PrcTog.Text = "Stop"
                Me.PrcAct = True

                Me.DoProcess()
            Else
                MsgBox(ErrMsg, vbExclamation, "Mass Points Processor")
            End If
        Else
            ' Clearing PrcAct stops the file loop at the start of the next file; points already in
            ' the work file still go through filtering and output.
            Me.PrcTog.Text = "Start"
            Me.PrcAct = False
            GenSystem.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Chosen files are appended to the rows that are already there, so the same file can be listed
    ''' twice.
    ''' </summary>
    Private Sub TbrOpn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrOpn.Click
        Using OpnFrm As New OpenFileDialog
            Dim FilTyp As New List(Of String)
            FilTyp.AddRange(CloudSupport.CldImportFilters.ToArray)
            FilTyp.AddRange(GridSupport.GrdImportFilters.ToArray)
            FilTyp.AddRange(TinSupport.TinImportFilters.ToArray)
            FilTyp.Sort()

            OpnFrm.Filter = GenSystem.ExtFilters(FilTyp)
            OpnFrm.Title = "Select Data Files"
            OpnFrm.Multiselect = True

            If OpnFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor

                For Each DatFil As String In OpnFrm.FileNames
                    Dim PrcNdx As Integer = Me.PrcGrd.Rows.Add

                    Me.PrcGrd.Item("FilNam", PrcNdx).Value = Path.GetFileName(DatFil)
                    Me.PrcGrd.Item("PthNam", PrcNdx).Value = Path.GetDirectoryName(DatFil)
                    ' The coordinate system comes from Project.FindProjection for each file and
                    ' can be changed later with TbrSys.
                    Me.PrcGrd.Item("CrdSys", PrcNdx).Value = Project.FindProjection(DatFil)
                    ' TotPts is left blank until DoProcess fills in the number of points read from
                    ' the file.
                    Me.PrcGrd.Item("TotPts", PrcNdx).Value = ""
                Next

                Me.Cursor = Cursors.Default
            End If
        End Using

        ' This scan runs even when the dialog is cancelled; the class grid and its toolbar are
        ' enabled only when at least one row has a cloud-format extension, since class filtering
        ' applies only to LAS/LAZ reading.
        Dim CldPnts As Boolean = False

        For i As Integer = 0 To Me.PrcGrd.RowCount - 1
            Dim SrcExt As String = IO.Path.GetExtension(Me.PrcGrd.Item("FilNam", i).Value.ToString.ToUpper)

            If GenSystem.ExtContains(CloudSupport.CldImportFilters, SrcExt) Then
                CldPnts = True
                Exit For
            End If
        Next

        ' Every row is selected so that TbrSys assigns a coordinate system to all files unless the
        ' user narrows the selection.
        For i As Integer = 0 To Me.PrcGrd.RowCount - 1
            Me.PrcGrd.Rows(i).Selected = True
        Next

        Me.ClaGrd.Enabled = CldPnts
        Me.ClaBar.Enabled = CldPnts
    End Sub

    Private Sub TbrHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, Me.ObjKey)
    End Sub

    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click
        Me.PrcGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Assigns one chosen coordinate system to every selected row; an empty name from SelectSystem
    ''' leaves the rows unchanged.
    ''' </summary>
    Private Sub TbrSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSys.Click
        If Me.PrcGrd.SelectedRows.Count > 0 Then
            Dim PrjNam As String = Project.SelectSystem("")
            If PrjNam.Length > 0 Then
                For i As Integer = 0 To Me.PrcGrd.RowCount - 1
                    If Me.PrcGrd.Rows(i).Selected Then
                        Me.PrcGrd.Item("CrdSys", i).Value = PrjNam
                    End If
                Next
            End If
        Else
            MsgBox("No Records Selected", vbExclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' DXF code 0 (DxfCode.Start) filters by entity type name, so only entities whose type is
    ''' "POLYLINE" can be picked.
    ''' </summary>
    Private Sub TinBrk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TinBrk.Click
        Dim TypVal As New List(Of TypedValue)
        TypVal.Add(New TypedValue(CInt(DxfCode.Start), "POLYLINE"))
        Dim SlcFlt As New SelectionFilter(TypVal.ToArray)

        Dim SrcRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SlcFlt)
        If SrcRes.Status = PromptStatus.OK Then
            ' BrkLst is replaced only when the selection succeeds; a cancelled prompt keeps the
            ' previous list.
            Me.BrkLst = New List(Of ObjectId)(SrcRes.Value.GetObjectIds)
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole job in four stages: read the sources into the work file, filter it, write one
    ''' output, and clean up. Cnt is the record count of the current work file, and every stage must
    ''' read exactly Cnt records.
    ''' </summary>
    Private Sub DoProcess()
        ' When no filter checkbox is checked, the whole filtering stage is skipped.
        Dim NoFltr As Boolean = False

        If Not Me.BndApp.Checked And Not Me.DisApp.Checked And Not Me.ElvApp.Checked And Not Me.IntApp.Checked And Not Me.FacApp.Checked Then
            NoFltr = True
        End If

        ' Row index equals class code, so UseCls is the set of LAS classes to keep; points from
        ' other file types are written as class 0 whatever is checked.
        Dim UseCls As New List(Of Byte)

        For i As Integer = 0 To ClaGrd.RowCount - 1
            If ClaGrd.Item(0, i).Value = True Then
                UseCls.Add(CByte(i))
            End If
        Next

        Dim MinElv As Double
        Dim MinNor As Double
        Dim MinEas As Double
        Dim MaxElv As Double
        Dim MaxNor As Double
        Dim MaxEas As Double

        ' With a boundary, BndExt becomes a 3D box: XY from the boundary extents and Z from the
        ' elevation limits, or the full double range when ElvApp is off. The file loop then uses
        ' this box as a coarse pre-filter before the exact polygon test in FilterBoundary.
        If Me.BndApp.Checked AndAlso Me.BndPts.Count > 0 Then
            MinElv = IIf(Me.ElvApp.Checked, Me.ElvMin.Value, Double.MinValue)
            MaxElv = IIf(Me.ElvApp.Checked, Me.ElvMax.Value, Double.MaxValue)
            MinNor = Me.BndExt.MinPoint.Y
            MinEas = Me.BndExt.MinPoint.X
            MaxNor = Me.BndExt.MaxPoint.Y
            MaxEas = Me.BndExt.MaxPoint.X

            Dim MinPnt As New Point3d(MinEas, MinNor, MinElv)
            Dim MaxPnt As New Point3d(MaxEas, MaxNor, MaxElv)

            Me.BndExt = New Extents3d(MinPnt, MaxPnt)
        Else
            ' With no usable boundary, BndExt goes through SupExtExtents3d.Initialize, and the
            ' file loop below still runs its overlap and enclose tests against the result.
            SupExtExtents3d.Initialize(Me.BndExt)
        End If

        Dim ClaIdx As Byte = 0
        ' Total records written to the work file across all sources; the filters later rewrite it
        ' with the surviving count.
        Dim Cnt As UInt32 = 0
        Dim StaTim As DateTime = Now
        ' GetTempFileName creates an empty temporary file and returns its path; each filter
        ' replaces this path with a new one and deletes the old file, and the last path is deleted
        ' at the end.
        Dim WrkFil As String = IO.Path.GetTempFileName
        Dim DspTim As DateTime = Nothing
        Dim DspSpn As TimeSpan = Nothing
        Dim DspSec As Double = 0.0

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & Me.PrcGrd.RowCount.ToString & "] File(s) ... ", False)
        GenSystem.DoEvents()

        ' One writer appends records from every source file in grid order, so record order follows
        ' row order and then the order within each file, which the sequential distance mode relies
        ' on.
        Using ColWrt As New BinaryWriter(File.Open(WrkFil, FileMode.Create))
            For PrcGrd_Index As Integer = 0 To Me.PrcGrd.Rows.Count - 1
                ' Scrolling to and selecting the current row shows which file is being read; the
                ' row is deselected once it is done.
                Me.PrcGrd.FirstDisplayedScrollingRowIndex = PrcGrd_Index
                Me.PrcGrd.Rows(PrcGrd_Index).Selected = True
                GenSystem.DoEvents()

                Dim CurFil As String = CStr(Me.PrcGrd.Item("FilNam", PrcGrd_Index).Value)
                Dim CurPth As String = CStr(Me.PrcGrd.Item("PthNam", PrcGrd_Index).Value)
                Dim CurPrj As String = CStr(Me.PrcGrd.Item("CrdSys", PrcGrd_Index).Value)
                Dim CurNam As String = CurPth & "\" & CurFil
                Dim CldTot As Integer = 0
                Dim CldFnd As Integer = 0
                Dim ComStr As DateTime = Now

                ' The stop check comes before any source file is opened, so later rows are left
                ' untouched and their TotPts stays blank.
                If Not Me.PrcAct Then Exit For

                Dim CurRef As ProjectX = Nothing

                ' A transform is built only when both codes are valid and differ regardless of
                ' case; otherwise coordinates are used as stored, and the transform is disposed
                ' after each file.
                If GenStrings.IsValid(CurPrj) AndAlso GenStrings.IsValid(Me.DwgCod) AndAlso Not CurPrj.ToUpper.Equals(Me.DwgCod.ToUpper) Then
                    CurRef = New ProjectX(CurPrj, Me.DwgCod)
                End If

                Me.StaLab.Text = CurNam

                Dim CurExt As String = System.IO.Path.GetExtension(CurNam).ToUpper

                ' LAS/LAZ files are streamed one point at a time through LASzip rather than loaded
                ' whole, and only here are points filtered by class.
                If CurExt = ".LAS" OrElse CurExt = ".LAZ" Then
                    Dim CurCls As Byte = 0
                    Dim ThsLas As New LASzip.Net.laszip
                    ThsLas.open_reader(CurNam, True)

                    ' The header bounds are transformed and tested against BndExt first, so a file
                    ' lying entirely outside is skipped without reading any points and its TotPts
                    ' shows 0.
                    Dim LasMin As New Point3d(ThsLas.header.min_x, ThsLas.header.min_y, ThsLas.header.min_z)
                    Dim LasMax As New Point3d(ThsLas.header.max_x, ThsLas.header.max_y, ThsLas.header.max_z)

                    If Not CurRef Is Nothing Then CurRef.TransformPoint(LasMin)
                    If Not CurRef Is Nothing Then CurRef.TransformPoint(LasMax)

                    If SupExtExtents3d.Overlaps(Me.BndExt, New Extents3d(LasMin, LasMax), True) Then
                        ' The legacy point count is used unless it is zero, in which case the
                        ' extended count from the header is used instead.
                        Dim LasCnt As UInt32 = ThsLas.header.number_of_point_records

                        If LasCnt = 0 Then
                            LasCnt = ThsLas.header.extended_number_of_point_records
                        End If

                        Dim LasPnt(2) As Double

                        For i As Integer = 0 To CInt(LasCnt - 1)
                            ThsLas.read_point()
                            ThsLas.get_coordinates(LasPnt)
                            ' Each raw classification goes through CloudSupport.ClassValue before
                            ' the UseCls test; points are not tested against BndExt one by one
                            ' here, so points outside the box can pass when their file overlaps
                            ' it.
                            CurCls = CloudSupport.ClassValue(ThsLas.point.classification)

                            If UseCls.Contains(CurCls) Then
                                If Not CurRef Is Nothing Then CurRef.TransformXYZ(LasPnt(0), LasPnt(1), LasPnt(2))

                                GenBinary.WriteByte(ColWrt, CurCls, 1)
                                GenBinary.WriteDouble(ColWrt, LasPnt(0), 1)
                                GenBinary.WriteDouble(ColWrt, LasPnt(1), 1)
                                GenBinary.WriteDouble(ColWrt, LasPnt(2), 1)
                                CldFnd += 1
                            End If

                            ' Percentage of the file read so far; for example, point 499 of 1000
                            ' gives 49.9, which CShort rounds to 50.
                            UpdatePerc(CShort(i / LasCnt * 100))
                        Next

                        ' TotPts reports the number of points in the file, not the number kept.
                        CldTot = LasCnt
                    End If

                    ThsLas.close_reader()
                    ThsLas = Nothing
                    Cnt += CldFnd
                Else
                    ' Other formats are loaded whole into MinPts by the first import family whose
                    ' filters contain the extension; an extension matching none leaves the list
                    ' empty, and the file adds nothing.
                    Dim MinStr As DateTime = Now

                    '*
                    '* Create empty point list, add points in from file imports
                    '*

                    Dim MinPts As New List(Of Point3d)
                    Dim CurBas As String = IO.Path.GetFileNameWithoutExtension(CurNam)

                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing [" & CurBas & "] ... ", False)
                    GenSystem.DoEvents()

                    If GenSystem.ExtContains(CloudSupport.CldImportFilters, IO.Path.GetExtension(CurNam)) Then
                        Using CldFrm As New CloudFile
                            CldFrm.Import(CurNam, False)
                            MinPts = CldFrm.Points(1)
                        End Using
                    ElseIf GenSystem.ExtContains(GridSupport.GrdImportFilters, IO.Path.GetExtension(CurNam)) Then
                        Dim GrdFrm As New GridFile
                        GrdFrm.Import(CurNam, False)
                        MinPts = GrdFrm(1)
                    ElseIf GenSystem.ExtContains(TinSupport.TinImportFilters, IO.Path.GetExtension(CurNam)) Then
                        Dim TinFrm As New TinFile
                        TinFrm.Import(CurNam, False)
                        MinPts = TinFrm.Points
                    End If

                    DspTim = Now
                    DspSpn = DspTim.Subtract(MinStr)
                    DspSec = DspSpn.TotalSeconds
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Importing [" & CurBas & "] ... " & DspSec.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()

                    ' Each imported point is transformed and then kept only if BndExt encloses it,
                    ' which with a boundary also applies the elevation limits; kept points are
                    ' written as class 0.
                    If MinPts.Count > 0 Then
                        Dim EvlStr As DateTime = Now
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", MinPts.Count)
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating [" & CurBas & "] ... ", False)
                        GenSystem.DoEvents()

                        '*
                        '* Add any component file points that lie within designated extents
                        '*

                        For Each MinPnt As Point3d In MinPts
                            If Not CurRef Is Nothing Then CurRef.TransformPoint(MinPnt)

                            If SupExtExtents3d.Encloses(Me.BndExt, MinPnt, True) Then
                                GenBinary.WriteByte(ColWrt, CByte(0), 1)
                                GenBinary.WriteDouble(ColWrt, MinPnt.X, 1)
                                GenBinary.WriteDouble(ColWrt, MinPnt.Y, 1)
                                GenBinary.WriteDouble(ColWrt, MinPnt.Z, 1)
                                CldFnd += 1
                            End If

                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next

                        DspTim = Now
                        DspSpn = DspTim.Subtract(EvlStr)
                        DspSec = DspSpn.TotalSeconds
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating [" & CurBas & "] ... " & DspSec.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    End If

                    CldTot = MinPts.Count
                    Cnt += CldFnd
                End If

                ' N0 formats the total with group separators for the current culture, for example
                ' 1234567 as "1,234,567".
                Me.PrcGrd.Item("TotPts", PrcGrd_Index).Value = CldTot.ToString("N0")
                Me.PrcGrd.Rows(PrcGrd_Index).Selected = False

                If Not CurRef Is Nothing Then
                    CurRef.Dispose()
                    CurRef = Nothing
                End If

                ' Overall progress is finished rows over all rows; finishing the 2nd of 8 files
                ' sets 25.
                GenForms.SetValue(Me.OvrPro, CInt(CDbl(PrcGrd_Index + 1) / CDbl(Me.PrcGrd.RowCount) * 100))
                GenForms.SetValue(Me.CurPro, 100)
                GenSystem.DoEvents()
            Next

            ' The writer must be closed before any filter or output step reopens the work file for
            ' reading.
            ColWrt.Close()
        End Using

        DspTim = Now
        DspSpn = DspTim.Subtract(StaTim)
        DspSec = DspSpn.TotalSeconds
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & Me.PrcGrd.RowCount.ToString & "] File(s) ...  " & DspSec.ToString("0.000 Seconds"), True)
        GenSystem.DoEvents()

        GenForms.SetValue(Me.OvrPro, 100)

        ' No records at all ends with "No Qualifying Points Found"; the cleanup at the bottom
        ' still runs.
        If Cnt > 0 Then
            If Not NoFltr Then
                Dim FilSta As DateTime = Now
                Me.StaLab.Text = "Filtering Points ..."
                Dim FilStr As String = "DS> Filtering [" & Cnt.ToString("N0") & "] Points ... "
                SupExtEditor.EchoString(SupExtEditor.ActEdt, FilStr, False)
                GenSystem.DoEvents()

                ' Filters run in a fixed order: boundary, distance, elevation, factor, intervals.
                ' The elevation range is tested before the factor changes Z, and the interval test
                ' sees Z after the factor. Each call swaps in a new work file and count by
                ' reference.
                If Me.BndApp.Checked AndAlso Me.BndPts.Count > 0 Then
                    FilterBoundary(WrkFil, Cnt)
                End If

                If Me.DisApp.Checked Then
                    FilterDistance(WrkFil, Cnt)
                End If

                If Me.ElvApp.Checked Then
                    FilterElevations(WrkFil, Cnt)
                End If

                ' FacOpt index 0 changes nothing, so FilterFactor is skipped for it.
                If Me.FacApp.Checked AndAlso Me.FacOpt.SelectedIndex > 0 Then
                    FilterFactor(WrkFil, Cnt)
                End If

                ' FilterThrowout divides by IntVal, so it runs only for a positive interval.
                If Me.IntApp.Checked AndAlso System.Convert.ToDouble(Me.IntVal.Value) > 0.0 Then
                    FilterThrowout(WrkFil, Cnt)
                End If

                DspTim = Now
                DspSpn = DspTim.Subtract(FilSta)
                DspSec = DspSpn.TotalSeconds
                SupExtEditor.EchoString(SupExtEditor.ActEdt, FilStr & DspSec.ToString("0.000 Seconds"), True)
                GenSystem.DoEvents()
            End If

            ' Resetting LstPer keeps the output progress from skipping its first updates because
            ' of a value left over from reading.
            LstPer = 0

            ' The filters can remove every record, which ends with "No Qualifying Points Remain"
            ' instead of output.
            If Cnt > 0 Then
                ' Only one output is produced, chosen in priority order: export file, then grid,
                ' then drawing points, then TIN, even when several are checked.
                If Me.OutFil.Checked Then
                    ' CLD export keeps each point's class: every record becomes a CloudPoint with
                    ' S set to 1 and C set to the stored class, and the whole set is exported to
                    ' ExtFil.
                    If Me.OutFmt = "CLD" Then
                        Dim OutSta As DateTime = Now
                        Me.StaLab.Text = "Saving Points ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving (" & Cnt.ToString("N0") & ") Points ...", False)
                        GenSystem.DoEvents()

                        Using CldFil As New CloudFile
                            Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                                For i As Integer = 0 To CInt(Cnt - 1)
                                    Dim CurPnt As CloudSupport.CloudPoint = Nothing
                                    CurPnt.S = 1
                                    CurPnt.C = ColRdr.ReadByte
                                    CurPnt.X = ColRdr.ReadDouble
                                    CurPnt.Y = ColRdr.ReadDouble
                                    CurPnt.Z = ColRdr.ReadDouble
                                    CldFil.Add(CurPnt)
                                Next

                                ColRdr.Close()
                            End Using

                            CldFil.Export(Me.ExtFil.Text)
                        End Using

                        GenForms.SetValue(Me.OutPro, 100)

                        DspTim = Now
                        DspSpn = DspTim.Subtract(OutSta)
                        DspSec = DspSpn.TotalSeconds
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Saving (" & Cnt.ToString("N0") & ") Points ... " & DspSec.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                    Else
                        ' Any other export format first triangulates all remaining points,
                        ' discarding the class byte, and clips the TIN to the boundary under key 1
                        ' when one is set; only "TIN" and "GRD" are then saved in this branch.
                        Dim OutSta As DateTime = Now
                        Me.StaLab.Text = "Creating Surface File ..."
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... ", False)
                        GenSystem.DoEvents()
                        Dim OutLst As New List(Of Point3d)
                        Dim DblX, DblY, DblZ As Double

                        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                            For i As Integer = 0 To CInt(Cnt - 1)
                                Call ColRdr.ReadByte()
                                DblX = ColRdr.ReadDouble
                                DblY = ColRdr.ReadDouble
                                DblZ = ColRdr.ReadDouble

                                OutLst.Add(New Point3d(DblX, DblY, DblZ))
                            Next

                            ColRdr.Close()
                        End Using

                        Dim TinSro As New TinSurface
                        TinSro.SetPoints(OutLst)
                        TinSro.Build(True)

                        If Me.BndApp.Checked AndAlso Me.BndPts.Count > 0 Then
                            Dim BndLst As New List(Of KeyValuePair(Of Integer, List(Of Point3d)))
                            BndLst.Add(New KeyValuePair(Of Integer, List(Of Point3d))(1, Me.BndPts))
                            TinSro.ApplyBoundaries(BndLst)
                        End If

                        If OutFmt = "TIN" Then
                            TinSro.SaveFile(Me.ExtFil.Text, 0)
                        ElseIf OutFmt = "GRD" Then
                            ' The grid covers the TIN's extents with cells of GrdSiz, is named
                            ' with a date-time key and tagged with the drawing's project code, and
                            ' is saved with the FilOpt option chosen when the file was picked.
                            Dim GrdSro As New GridSurface(GenDateTime.DateTimeKey(Nothing), New Extents3d(TinSro.Extents.MinPoint, TinSro.Extents.MaxPoint), System.Convert.ToDouble(Me.GrdSiz.Value))
                            GrdSro.PrjCod = Project.DwgCodeGet()
                            GrdSro.ApplyTriangulation(TinSro)
                            GrdSro.SaveFile(Me.ExtFil.Text, Me.FilOpt)
                        End If

                        GenForms.SetValue(Me.OutPro, 100)

                        TinSro = Nothing

                        DspTim = Now
                        DspSpn = DspTim.Subtract(OutSta)
                        DspSec = DspSpn.TotalSeconds
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... " & DspSec.ToString("0.000 Seconds"), True)
                        GenSystem.DoEvents()
                    End If
                ElseIf Me.OutGrd.Checked Then
                    ' Builds the same boundary-clipped TIN, grids it at GrdSiz, saves the grid as
                    ' a temporary .asc file, and imports that file into the drawing as GrdNam
                    ' inside a transaction.
                    Dim OutSta As DateTime = Now
                    Me.StaLab.Text = "Creating Surface File ..."
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... ", False)
                    GenSystem.DoEvents()
                    Dim OutLst As New List(Of Point3d)
                    Dim DblX, DblY, DblZ As Double

                    Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                        For i As Integer = 0 To CInt(Cnt - 1)
                            Call ColRdr.ReadByte()
                            DblX = ColRdr.ReadDouble
                            DblY = ColRdr.ReadDouble
                            DblZ = ColRdr.ReadDouble

                            OutLst.Add(New Point3d(DblX, DblY, DblZ))
                        Next

                        ColRdr.Close()
                    End Using

                    Dim TinSro As New TinSurface
                    TinSro.SetPoints(OutLst)
                    TinSro.Build(True)

                    If Me.BndApp.Checked AndAlso Me.BndPts.Count > 0 Then
                        Dim BndLst As New List(Of KeyValuePair(Of Integer, List(Of Point3d)))
                        BndLst.Add(New KeyValuePair(Of Integer, List(Of Point3d))(1, Me.BndPts))
                        TinSro.ApplyBoundaries(BndLst)
                    End If

                    Dim GrdSro As New GridSurface(GenDateTime.DateTimeKey(Nothing), New Extents3d(TinSro.Extents.MinPoint, TinSro.Extents.MaxPoint), System.Convert.ToDouble(Me.GrdSiz.Value))

                    GrdSro.ApplyTriangulation(TinSro)
                    ' TmpBas is the empty file created by GetTempFileName and TmpFil is a second
                    ' name with ".asc" appended, so both are deleted after the import.
                    Dim TmpBas As String = IO.Path.GetTempFileName
                    Dim TmpFil As String = TmpBas & ".asc"
                    GrdSro.SaveFile(TmpFil, 0)

                    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                        Surfaces.ImportGrid(TmpFil, Me.GrdNam.Text, "")

                        ActTrn.Commit()
                    End Using

                    IO.File.Delete(TmpFil)
                    IO.File.Delete(TmpBas)
                    GenForms.SetValue(Me.OutPro, 100)

                    TinSro = Nothing

                    DspTim = Now
                    DspSpn = DspTim.Subtract(OutSta)
                    DspSec = DspSpn.TotalSeconds
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating Surface File ... " & DspSec.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()
                ElseIf Me.OutPts.Checked Then
                    ' Creates one DBPoint per record in model space inside a single transaction,
                    ' putting each point on its class layer when one exists.
                    Dim CurPrc As Integer = 0
                    Dim OutSta As DateTime = Now
                    Me.StaLab.Text = "Creating Points ..."
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & Cnt.ToString("N0") & ") Points ...", False)
                    GenSystem.DoEvents()

                    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        Dim ClsLay As New Dictionary(Of Byte, ObjectId)

                        ' A layer is made for each checked class row from the layer name in column
                        ' 2 and the color in column 3; its key is the row index, which equals the
                        ' class code written by the LAS reader.
                        For i As Integer = 0 To ClaGrd.RowCount - 1
                            If ClaGrd.Item(0, i).Value = True Then
                                Dim ClsNam As String = CStr(ClaGrd.Item(2, i).Value)
                                Dim ClsRGB As String = CStr(ClaGrd.Item(3, i).Value)
                                Dim NewLay As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, ClsNam, CInt(ClsRGB))
                                ClsLay.Add(CByte(i), NewLay)
                            End If
                        Next

                        ' PntLay is the layer for points with class 0 or an unchecked class.
                        Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, Me.PntLay.Text, -1)
                        Dim PntTyp As Byte = 0
                        Dim PntX As Double = 0.0
                        Dim PntY As Double = 0.0
                        Dim PntZ As Double = 0.0

                        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                            For i As Integer = 0 To CInt(Cnt - 1)
                                PntTyp = ColRdr.ReadByte
                                PntX = ColRdr.ReadDouble
                                PntY = ColRdr.ReadDouble
                                PntZ = ColRdr.ReadDouble

                                Using ThsPnt As New DBPoint
                                    ThsPnt.SetDatabaseDefaults()
                                    ThsPnt.Position = New Point3d(PntX, PntY, PntZ)
                                    ThsPnt.LayerId = LayOid
                                    ' Color index 256 makes each point take its color from its
                                    ' layer, so class layers set the display color.
                                    ThsPnt.ColorIndex = 256

                                    ' Class 0 is excluded from the class-layer lookup, so non-LAS
                                    ' points and LAS class 0 points stay on PntLay even if class 0
                                    ' is checked.
                                    If PntTyp > 0 AndAlso ClsLay.ContainsKey(PntTyp) Then
                                        ThsPnt.LayerId = ClsLay(PntTyp)
                                    End If

                                    ModSpc.AppendEntity(ThsPnt)
                                    ActTrn.AddNewlyCreatedDBObject(ThsPnt, True)
                                End Using

                                ' Integer progress for the output bar; with Cnt 200, i = 3 gives
                                ' 1.5, which CInt rounds to 2.
                                CurPrc = CInt(i / Cnt * 100)

                                If CurPrc <> Me.LstPer Then
                                    GenForms.SetValue(Me.OutPro, CurPrc)
                                    Me.LstPer = CShort(CurPrc)
                                End If

                            Next

                            ColRdr.Close()
                        End Using

                        GenForms.SetValue(Me.OutPro, 100)

                        ' All points are committed together at the end, so the whole set is added
                        ' to the drawing in one step.
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & Cnt.ToString("N0") & ") Points, Committing ...", False)
                        GenSystem.DoEvents()
                        ActTrn.Commit()
                    End Using

                    DspTim = Now
                    DspSpn = DspTim.Subtract(OutSta)
                    DspSec = DspSpn.TotalSeconds
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating (" & Cnt.ToString("N0") & ") Points ... " & DspSec.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()
                ElseIf Me.OutTin.Checked Then
                    ' Reads the records into a point list without their class, removes duplicates
                    ' with SupExtPoint3d.PurgeDups, and builds a named TIN that is saved and drawn
                    ' inside one transaction.
                    Dim OutSta As DateTime = Now
                    Dim OutLst As New List(Of Point3d)
                    Me.StaLab.Text = "Preparing Data ..."
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Preparing Data (" & Cnt.ToString("N0") & ") Points ... ", False)
                    GenSystem.DoEvents()

                    Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                        Dim PntCls As Byte
                        Dim PntX As Double
                        Dim PntY As Double
                        Dim PntZ As Double

                        For i As Integer = 0 To CInt(Cnt - 1)
                            PntCls = ColRdr.ReadByte
                            PntX = ColRdr.ReadDouble
                            PntY = ColRdr.ReadDouble
                            PntZ = ColRdr.ReadDouble

                            OutLst.Add(New Point3d(PntX, PntY, PntZ))
                        Next

                        ColRdr.Close()
                    End Using

                    SupExtPoint3d.PurgeDups(OutLst, False)
                    DspTim = Now
                    DspSpn = DspTim.Subtract(OutSta)
                    DspSec = DspSpn.TotalSeconds
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Preparing Data (" & Cnt.ToString("N0") & ") Points ... " & DspSec.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()

                    Dim TinStr As DateTime = Now
                    Me.StaLab.Text = "Creating TinSurface ..."
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & Cnt.ToString("N0") & ") Points ... ", False)
                    GenSystem.DoEvents()

                    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim TinSro As New TinSurface
                        TinSro.Name = Me.TinNam.Text
                        TinSro.SetPoints(OutLst)
                        TinSro.Build(True)
                        TinSro.SaveTin(Me.TinNam.Text)
                        TinSro.DoDrawables()
                        ActTrn.Commit()
                    End Using

                    GenForms.SetValue(Me.OutPro, 100)

                    ' After the TIN is created, the USERS4 system variable is set to "Surfaces".
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")

                    DspTim = Now
                    DspSpn = DspTim.Subtract(TinStr)
                    DspSec = DspSpn.TotalSeconds
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface (" & Cnt.ToString("N0") & ") Points ... " & DspSec.ToString("0.000 Seconds"), True)
                    GenSystem.DoEvents()
                End If
            Else
                MsgBox("No Qualifying Points Remain", vbExclamation, MyBase.Text)
            End If
        Else
            MsgBox("No Qualifying Points Found", vbExclamation, MyBase.Text)
        End If

        ' Cleanup runs after every outcome, including the two "no points" messages: it resets the
        ' button and PrcAct and deletes the current work file, which is the only one left because
        ' each filter deletes its input.
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> MassPoints Process Complete !!!", True)
        GenSystem.DoEvents()
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "", True)
        GenSystem.DoEvents()
        SupExtEditor.ActEdt.UpdateScreen()
        Me.StaLab.Text = "Ready"
        Me.PrcTog.Text = "Start"
        File.Delete(WrkFil)
        Me.PrcAct = False
    End Sub

#Region "Surface Classes"
    ''' <summary>
    ''' Fills 256 rows, one per class, from registry values named "Chk", "Lay" and "Col" plus the
    ''' three-digit class number (class 7 uses "Chk007", "Lay007" and "Col007"); any missing value
    ''' falls back to the same defaults ClaRes uses.
    ''' </summary>
    Private Sub ClassGridInit()
        Me.ClaGrd.SuspendLayout()

        For ClsNdx As Integer = 0 To 255
            Dim ClsNam As String = ClassGridName(ClsNdx)
            Dim ExsKey As String = ClsNdx.ToString("000")
            Dim ClsUse As Boolean = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "Chk" & ExsKey, IIf(ClsNdx = 2, True, False))
            Dim LayNam As String = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "Lay" & ExsKey, ClassGridLayer(ClsNdx))
            Dim ColRGB As String = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "Col" & ExsKey, ClassGridColor(ClsNdx).ToString)

            ' Row labels combine the class number and name, such as "2 Ground"; column 0 is the
            ' check, 2 the layer and 3 the color, the indexes that DoProcess and ClassGridSave
            ' read.
            Me.ClaGrd.Rows.Add(ClsUse, ClsNdx.ToString & " " & ClsNam, LayNam, ColRGB)
        Next

        Me.ClaGrd.ResumeLayout()
        Me.ClaGrd.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Row indexes must match class numbers 0 to 255, as built by ClassGridInit and ClaRes. The
    ''' checked state is always stored for classes 0 to 18, and for higher classes only when
    ''' checked or when a checked state was stored before.
    ''' </summary>
    Private Sub ClassGridSave()
        For ClsNdx As Integer = 0 To 255
            Dim ExsKey As String = ClsNdx.ToString("000")
            Dim ClsUse As Boolean = Me.ClaGrd.Item(0, ClsNdx).Value

            If ClsNdx < 19 Or ClsUse Or CBool(GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "Chk" & ExsKey, False)) Then
                GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "Chk" & ExsKey, ClsUse)
            End If

            ' A layer name is stored only when it differs, ignoring case, from both "DEFPOINTS"
            ' and the class's default layer.
            Dim LayNam As String = Me.ClaGrd.Item(2, ClsNdx).Value

            If LayNam.ToUpper <> "DEFPOINTS" AndAlso LayNam.ToUpper <> ClassGridLayer(ClsNdx).ToUpper Then
                GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "Lay" & ExsKey, LayNam)
            End If

            Dim ColRGB As String = Me.ClaGrd.Item(3, ClsNdx).Value

            ' "253" is the fallback color from ClassGridColor, so only other colors are stored.
            If ColRGB <> "253" Then
                GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "Col" & ExsKey, ColRGB)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Default color index for a class's layer, returned as an integer and shown in column 3 as
    ''' text; DoProcess turns it back into an integer with CInt before passing it to LayerAdd.
    ''' </summary>
    Private Function ClassGridColor(ByVal ClaInd As Integer) As Integer
        Select Case ClaInd
            Case 2 : Return 44 'Ground - brown
            Case 3 : Return 62 'Low vegetation - light green
            Case 4 : Return 72 'Medium vegetation - green
            Case 5 : Return 82 'High vegetation - darker green
            Case 6 : Return 8 'Buildings - gray
            Case 9 : Return 140 'Water - blue
            Case 12 : Return 12 'Reserved - red
            Case Else : Return 253 ' Layer Color
        End Select
    End Function

    ''' <summary>
    ''' Default layer names exist for classes 1 to 18; class 0 and classes 19 and up fall back to
    ''' "DefPoints", which ClassGridSave never stores.
    ''' </summary>
    Private Function ClassGridLayer(ByVal ClaInd As Integer) As String
        Select Case ClaInd
            Case 1 : Return "LAS Unclassified"
            Case 2 : Return "LAS Ground"
            Case 3 : Return "LAS Low vegetation"
            Case 4 : Return "LAS Medium vegetation"
            Case 5 : Return "LAS High vegetation"
            Case 6 : Return "LAS Buildings"
            Case 7 : Return "LAS Low point"
            Case 8 : Return "LAS Model key point"
            Case 9 : Return "LAS Water"
            Case 10 : Return "LAS Rail"
            Case 11 : Return "LAS Road Surface"
            Case 12 : Return "LAS Reserved"
            Case 13 : Return "LAS Wire - Guard (Shield)"
            Case 14 : Return "LAS Wire - Conductor (Phase)"
            Case 15 : Return "LAS Transmission Tower"
            Case 16 : Return "LAS Wire-Structure Connector (Insulator)"
            Case 17 : Return "LAS Bridge Deck"
            Case 18 : Return "LAS High Noise"
            Case Else : Return "DefPoints"
        End Select
    End Function

    ''' <summary>
    ''' Label text for the class grid rows; codes above 22 all show "Reserved".
    ''' </summary>
    Private Function ClassGridName(ByVal ClaInd As Integer) As String
        Select Case ClaInd
            Case 0 : Return "Created, never classified"
            Case 1 : Return "Unclassified"
            Case 2 : Return "Ground"
            Case 3 : Return "Low vegetation"
            Case 4 : Return "Medium vegetation"
            Case 5 : Return "High vegetation"
            Case 6 : Return "Buildings"
            Case 7 : Return "Low point"
            Case 8 : Return "Model key point"
            Case 9 : Return "Water"
            Case 10 : Return "Rail"
            Case 11 : Return "Road Surface"
            Case 12 : Return "Reserved"
            Case 13 : Return "Wire - Guard (Shield)"
            Case 14 : Return "Wire - Conductor (Phase)"
            Case 15 : Return "Transmission Tower"
            Case 16 : Return "Wire-Structure Connector (Insulator)"
            Case 17 : Return "Bridge Deck"
            Case 18 : Return "High Noise"
            Case 19 : Return "Overhead Structure"
            Case 20 : Return "Ignored Ground"
            Case 21 : Return "Snow"
            Case 22 : Return "Temporal Exclusion"
            Case Else : Return "Reserved"
        End Select
    End Function
#End Region

#Region "Processing Support"
    ''' <summary>
    ''' Keeps records whose XY position passes SupExtMath.PntInPoly against BndExt and BndPts; Z is
    ''' set to zero for the test only and is written out unchanged with the class. WrkCnt must equal
    ''' the number of records in WrkFil, and on return both refer to the new file.
    ''' </summary>
    Private Sub FilterBoundary(ByRef WrkFil As String, ByRef WrkCnt As UInt32)
        Dim ClaTyp As Byte = 0
        Dim PntCnt As UInt32 = 0
        Dim PntX, PntY, PntZ As Double
        Dim WrkNam As String = IO.Path.GetTempFileName

        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))
                For i As Integer = 0 To CInt(WrkCnt - 1)
                    ClaTyp = ColRdr.ReadByte
                    PntX = ColRdr.ReadDouble
                    PntY = ColRdr.ReadDouble
                    PntZ = ColRdr.ReadDouble

                    If SupExtMath.PntInPoly(New Point3d(PntX, PntY, 0.0), Me.BndExt, Me.BndPts, False) Then
                        GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                        GenBinary.WriteDouble(ColWrt, PntX, 1)
                        GenBinary.WriteDouble(ColWrt, PntY, 1)
                        GenBinary.WriteDouble(ColWrt, PntZ, 1)
                        PntCnt += 1
                    End If
                Next

                ColWrt.Close()
            End Using

            ColRdr.Close()
        End Using

        ' The old work file is deleted before the new path and count are handed back, so only one
        ' work file exists at a time.
        File.Delete(WrkFil)
        WrkFil = WrkNam
        WrkCnt = PntCnt
    End Sub

    ''' <summary>
    ''' Thins points so that no two kept points lie closer than DisTol. DisRel index 0 compares each
    ''' point with every earlier kept point nearby, in 2D or 3D according to DisMod. Index 1
    ''' compares only with the last kept point, always in 2D.
    ''' </summary>
    Private Sub FilterDistance(ByRef WrkFil As String, ByRef WrkCnt As UInt32)
        Dim ClaTyp As Byte = 0
        Dim PntCnt As UInt32 = 0
        Dim PntX, PntY, PntZ As Double
        Dim DifX, DifY, DifZ As Double
        Dim MinDst As Double = Me.DisTol.Value
        ' Distances are compared as squares to avoid a square root; a tolerance of 2 gives 4.
        Dim SqrDst As Double = MinDst * MinDst
        Dim WrkNam As String = IO.Path.GetTempFileName
        Dim Use2D As Boolean = IIf(Me.DisMod.Text = "2D", True, False)

        ' The first pass reads the whole file only to find the XY bounds that anchor the cell
        ' indexes of the second pass.
        If Me.DisRel.SelectedIndex = 0 Then
            Dim MinY As Double = Double.MaxValue
            Dim MinX As Double = Double.MaxValue
            Dim MaxY As Double = Double.MinValue
            Dim MaxX As Double = Double.MinValue

            Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                For i As Integer = 0 To CInt(WrkCnt - 1)
                    ClaTyp = ColRdr.ReadByte
                    PntX = ColRdr.ReadDouble
                    PntY = ColRdr.ReadDouble
                    PntZ = ColRdr.ReadDouble

                    MinY = Math.Min(MinY, PntY)
                    MinX = Math.Min(MinX, PntX)
                    MaxY = Math.Max(MaxY, PntY)
                    MaxX = Math.Max(MaxX, PntX)
                Next
            End Using

            DifY = MaxY - MinY
            DifX = MaxX - MinX
            ' Cells start at twice the tolerance, and an axis spanning more than 990 cells gets
            ' larger cells; for example, a 5000 unit span with tolerance 2 would need 1250 cells
            ' of 4, so the cell grows to about 5.05. This keeps indexes within the three digits
            ' used in the key.
            Dim GrdY As Double = MinDst * 2.0
            Dim GrdX As Double = MinDst * 2.0

            If GrdY < DifY Then
                If DifY / GrdY > 990 Then GrdY = DifY / 990
            End If

            If GrdX < DifX Then
                If DifX / GrdX > 990 Then GrdX = DifX / 990
            End If

            Dim RowMid As Integer
            Dim ColMid As Integer
            Dim RowLow, RowHig As Integer
            Dim ColLow, ColHig As Integer
            Dim RowIdx, ColIdx As Integer
            Dim GrdKey As String
            Dim GrdPnt As New GenDouble.DoubleTrio

            Dim DoAdd As Boolean = True
            Dim GrdSto As New Dictionary(Of String, List(Of GenDouble.DoubleTrio))

            Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))
                    For i As Integer = 0 To CInt(WrkCnt - 1)
                        DoAdd = True
                        ClaTyp = ColRdr.ReadByte
                        PntX = ColRdr.ReadDouble
                        PntY = ColRdr.ReadDouble
                        PntZ = ColRdr.ReadDouble

                        ' CInt rounds to the nearest integer, so an offset of 9 with a cell size
                        ' of 4 gives 2.25, which maps to row 2. Because a cell is at least the
                        ' tolerance wide, any kept point closer than the tolerance lies in the 3×3
                        ' block of cells searched around it.
                        RowMid = CInt((PntY - MinY) / GrdY)
                        ColMid = CInt((PntX - MinX) / GrdX)
                        RowLow = RowMid - 1
                        ColLow = ColMid - 1
                        RowHig = RowMid + 1
                        ColHig = ColMid + 1

                        ' An empty store means nothing has been kept yet, so the first point is
                        ' always kept.
                        If GrdSto.Count > 0 Then
                            For RowIdx = RowLow To RowHig
                                For ColIdx = ColLow To ColHig
                                    ' Keys join row and column as three-digit strings, such as
                                    ' "012" and "034" for row 12, column 34; a row or column of -1
                                    ' formats as "-001".
                                    GrdKey = RowIdx.ToString("000") & ColIdx.ToString("000")

                                    If GrdSto.ContainsKey(GrdKey) Then
                                        For Each GrdPnt In GrdSto(GrdKey)
                                            DifY = GrdPnt.Item1 - PntY
                                            DifX = GrdPnt.Item2 - PntX

                                            ' In 2D mode Z is ignored, so points stacked
                                            ' vertically within the tolerance count as duplicates.
                                            If Use2D Then
                                                If (DifX * DifX) + (DifY * DifY) < SqrDst Then
                                                    DoAdd = False
                                                    Exit For
                                                End If
                                            Else
                                                DifZ = GrdPnt.Item3 - PntZ

                                                If (DifX * DifX) + (DifY * DifY) + (DifZ * DifZ) < SqrDst Then
                                                    DoAdd = False
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If

                                    ' The Exit For above only leaves the point loop; these checks
                                    ' leave the column and row loops once a close point is found.
                                    If Not DoAdd Then Exit For
                                Next

                                If Not DoAdd Then Exit For
                            Next
                        End If

                        If DoAdd Then
                            GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                            GenBinary.WriteDouble(ColWrt, PntX, 1)
                            GenBinary.WriteDouble(ColWrt, PntY, 1)
                            GenBinary.WriteDouble(ColWrt, PntZ, 1)
                            ' A kept point is stored in its own cell as (Y, X, Z), the order the
                            ' search above reads back through Item1, Item2 and Item3.
                            GrdKey = RowMid.ToString("000") & ColMid.ToString("000")

                            If Not GrdSto.ContainsKey(GrdKey) Then
                                Dim NewDat As New List(Of GenDouble.DoubleTrio)
                                NewDat.Add(New GenDouble.DoubleTrio(PntY, PntX, PntZ))
                                GrdSto.Add(GrdKey, NewDat)
                            Else
                                GrdSto.Item(GrdKey).Add(New GenDouble.DoubleTrio(PntY, PntX, PntZ))
                            End If

                            PntCnt += 1
                        End If
                    Next

                    ColWrt.Close()
                End Using

                ColRdr.Close()
            End Using

            GrdSto.Clear()
        ElseIf Me.DisRel.SelectedIndex = 1 Then
            ' The sequential mode depends on record order. The reference starts at (0, 0), so with
            ' tolerance 2 the points (0,1), (3,0), (4,0) and (6,0) keep only (3,0) and (6,0).
            Dim PntY0 As Double
            Dim PntX0 As Double

            Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
                Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))
                    For i As Integer = 0 To CInt(WrkCnt - 1)
                        ClaTyp = ColRdr.ReadByte
                        PntX = ColRdr.ReadDouble
                        PntY = ColRdr.ReadDouble
                        PntZ = ColRdr.ReadDouble

                        DifX = PntX - PntX0
                        DifY = PntY - PntY0

                        If Math.Sqrt((DifY * DifY) + (DifX * DifX)) >= MinDst Then
                            GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                            GenBinary.WriteDouble(ColWrt, PntX, 1)
                            GenBinary.WriteDouble(ColWrt, PntY, 1)
                            GenBinary.WriteDouble(ColWrt, PntZ, 1)
                            PntCnt += 1
                            PntX0 = PntX
                            PntY0 = PntY
                        End If
                    Next

                    ColWrt.Close()
                End Using

                ColRdr.Close()
            End Using
        End If

        File.Delete(WrkFil)
        WrkFil = WrkNam
        WrkCnt = PntCnt
    End Sub

    ''' <summary>
    ''' Keeps records whose Z passes GenDouble.Between against the current ElvMin and ElvMax values;
    ''' X, Y and class are copied unchanged.
    ''' </summary>
    Private Sub FilterElevations(ByRef WrkFil As String, ByRef WrkCnt As UInt32)
        Dim ClaTyp As Byte = 0
        Dim PntCnt As UInt32 = 0
        Dim PntX, PntY, PntZ As Double
        Dim WrkNam As String = IO.Path.GetTempFileName

        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))
                For i As Integer = 0 To CInt(WrkCnt - 1)
                    ClaTyp = ColRdr.ReadByte
                    PntX = ColRdr.ReadDouble
                    PntY = ColRdr.ReadDouble
                    PntZ = ColRdr.ReadDouble

                    If GenDouble.Between(PntZ, System.Convert.ToDouble(Me.ElvMin.Value), System.Convert.ToDouble(Me.ElvMax.Value)) Then
                        GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                        GenBinary.WriteDouble(ColWrt, PntX, 1)
                        GenBinary.WriteDouble(ColWrt, PntY, 1)
                        GenBinary.WriteDouble(ColWrt, PntZ, 1)
                        PntCnt += 1
                    End If
                Next

                ColWrt.Close()
            End Using

            ColRdr.Close()
        End Using

        File.Delete(WrkFil)
        WrkFil = WrkNam
        WrkCnt = PntCnt
    End Sub

    ''' <summary>
    ''' Rewrites every record and changes only Z according to FacOpt: 1 adds FacVal, 2 subtracts it,
    ''' 3 multiplies by it, 4 divides by it, and 5 applies GenDouble.Inverted. With option 3 and
    ''' FacVal 0.3048, a Z of 100 becomes 30.48. The count never changes.
    ''' </summary>
    Private Sub FilterFactor(ByRef WrkFil As String, ByRef WrkCnt As UInt32)
        Dim ClaTyp As Byte = 0
        Dim PntCnt As UInt32 = 0
        Dim PntX, PntY, PntZ As Double
        Dim WrkNam As String = IO.Path.GetTempFileName

        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))
                For i As Integer = 0 To CInt(WrkCnt - 1)
                    ClaTyp = ColRdr.ReadByte
                    PntX = ColRdr.ReadDouble
                    PntY = ColRdr.ReadDouble
                    PntZ = ColRdr.ReadDouble

                    Select Case Me.FacOpt.SelectedIndex
                        Case 1 : PntZ += System.Convert.ToDouble(Me.FacVal.Value)
                        Case 2 : PntZ -= System.Convert.ToDouble(Me.FacVal.Value)
                        Case 3 : PntZ *= System.Convert.ToDouble(Me.FacVal.Value)
                        Case 4 : PntZ /= System.Convert.ToDouble(Me.FacVal.Value)
                        Case 5 : PntZ = GenDouble.Inverted(PntZ)
                    End Select

                    GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                    GenBinary.WriteDouble(ColWrt, PntX, 1)
                    GenBinary.WriteDouble(ColWrt, PntY, 1)
                    GenBinary.WriteDouble(ColWrt, PntZ, 1)
                    PntCnt += 1
                Next

                ColWrt.Close()
            End Using

            ColRdr.Close()
        End Using

        File.Delete(WrkFil)
        WrkFil = WrkNam
        WrkCnt = PntCnt
    End Sub

    ''' <summary>
    ''' Keeps points whose Z lies just above a multiple of IntVal. Int rounds down, so the remainder
    ''' is Z minus the multiple below it. With an interval of 0.25 and a tolerance of 0.015, Z 10.51
    ''' leaves 0.01 and is kept, while Z 10.49 leaves 0.24 and is dropped.
    ''' </summary>
    Private Sub FilterThrowout(ByRef WrkFil As String, ByRef WrkCnt As UInt32)
        Dim ClaTyp As Byte = 0
        Dim PntCnt As UInt32 = 0
        Dim PntX, PntY, PntZ As Double
        Dim WrkNam As String = IO.Path.GetTempFileName

        Using ColRdr As New BinaryReader(File.Open(WrkFil, FileMode.Open, FileAccess.Read))
            Using ColWrt As New BinaryWriter(File.Open(WrkNam, FileMode.Create))

                For i As Integer = 0 To CInt(WrkCnt - 1)
                    ClaTyp = ColRdr.ReadByte
                    PntX = ColRdr.ReadDouble
                    PntY = ColRdr.ReadDouble
                    PntZ = ColRdr.ReadDouble

                    If Math.Abs(PntZ - (Int(PntZ / System.Convert.ToDouble(Me.IntVal.Value)) * System.Convert.ToDouble(Me.IntVal.Value))) < System.Convert.ToDouble(Me.IntTol.Value) Then
                        GenBinary.WriteByte(ColWrt, ClaTyp, 1)
                        GenBinary.WriteDouble(ColWrt, PntX, 1)
                        GenBinary.WriteDouble(ColWrt, PntY, 1)
                        GenBinary.WriteDouble(ColWrt, PntZ, 1)
                        PntCnt += 1
                    End If
                Next

                ColWrt.Close()
            End Using

            ColRdr.Close()
        End Using

        File.Delete(WrkFil)
        WrkFil = WrkNam
        WrkCnt = PntCnt
    End Sub

    ''' <summary>
    ''' Updates the current-file bar only when the percentage changes, and yields to the message
    ''' loop only on multiples of 5, which limits the DoEvents calls while a large LAS file is read.
    ''' </summary>
    Private Sub UpdatePerc(ByVal CurPer As Short)
        If CurPer <> Me.LstPer Then
            GenForms.SetValue(Me.CurPro, CurPer)
            Me.LstPer = CurPer

            If CurPer Mod 5 = 0 Then
                GenSystem.DoEvents()
            End If
        End If
    End Sub
#End Region

#Region "Toolbar"
    ''' <summary>
    ''' Copies the source-file grid through GenDataGrid.Copy.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(Me.PrcGrd)
    End Sub


    ''' <summary>
    ''' Sends the source-file grid to SupExtDataGrid.SendToBrowser.
    ''' </summary>
    Private Sub TbrBro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrBro.Click
        SupExtDataGrid.SendToBrowser(Me.PrcGrd)
    End Sub

    ''' <summary>
    ''' Sends the source-file grid to GenDataGrid.SendToExcel.
    ''' </summary>
    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(Me.PrcGrd, False)
    End Sub

    ''' <summary>
    ''' Sends the source-file grid to GenDataGrid.SendToWord.
    ''' </summary>
    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(Me.PrcGrd, False)
    End Sub
#End Region

End Class
