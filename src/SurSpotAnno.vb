' Collects insertion points for surface annotations, then inserts a spot-elevation or slope-arrow
' block at each one. The three pick handlers (single picks, a snapped rectangular grid, and the
' vertices of selected lightweight polylines) all append to the shared PntLst, so points from
' several methods accumulate until Accept or Cancel closes the form. Accept_Click can first erase
' earlier annotations of the same kind tied to the chosen surface. It then inserts the blocks and
' tags each with DSMW_UPDATE xdata and DSMW_XDATA extended values, which a later run uses to find
' them again. Form settings are restored from the registry on load and written back whenever the
' form closes.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry

Public Class SurSpotAnno

    ''' <summary>
    ''' Points gathered by every pick method; nothing here clears it, so each pick adds to the same
    ''' set until the form closes.
    ''' </summary>
    Private PntLst As New List(Of Point3d)
    ''' <summary>
    ''' Registry section name under MapWorks for this form's settings, also passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurSptAnn"

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If PntLst.Count > 0 Then

            DrawClear(ActEdt())

            If PntLst.Count > 0 Then

                ' The abbreviation goes into each insert's xdata and is what the delete pass
                ' matches on, while the block name is loaded from the data folder; if neither
                ' option is checked both stay empty.
                Dim SurAbv As String = ""
                Dim SurBlk As String = ""

                If GenSpt.Checked Then
                    SurAbv = "SE1"
                    SurBlk = "SurSptElv"
                ElseIf GenSlp.Checked Then
                    SurAbv = "SA1"
                    SurBlk = "SurSlpArr"
                End If

                Using T As Transaction = ActDbs.TransactionManager.StartTransaction

                    ' If the block cannot be loaded nothing is erased or inserted, but the
                    ' transaction still commits and the form still closes.
                    If SupExtBlockRec.LoadFromPath(GenDatFol, SurBlk) Then

                        Dim SurOId As ObjectId = Surfaces.GetObjectId(SurNam.Text)

                        ' Old annotations are found by selecting everything carrying DSMW_UPDATE
                        ' xdata and keeping only those whose 1000 string equals this run's
                        ' abbreviation, so spot elevations never erase slope arrows or the
                        ' reverse.
                        If DelOld.Checked Then
                            Dim EraLst As New List(Of ObjectId)
                            Dim SelLst As New List(Of TypedValue)
                            SelLst.Add(New TypedValue(1001, "DSMW_UPDATE"))
                            Dim PrmSel As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(SelLst.ToArray))
                            If PrmSel.Value IsNot Nothing Then
                                For Each ObjId As ObjectId In PrmSel.Value.GetObjectIds
                                    Dim SelTyp As Boolean = False
                                    Dim SelHnd As Boolean = False
                                    Dim DSMW As BlockReference = CType(ObjId.GetObject(OpenMode.ForRead), BlockReference)
                                    For Each RbfTyp As TypedValue In DSMW.GetXDataForApplication("DSMW_UPDATE")
                                        If RbfTyp.TypeCode = 1000 Then
                                            If RbfTyp.Value = SurAbv Then
                                                SelTyp = True
                                            End If
                                        ElseIf RbfTyp.TypeCode = 1005 Then
                                            If RbfTyp.HandleEquals(SurOId) Then
                                                SelHnd = True
                                            End If
                                        End If
                                    Next
                                    ' A matching type plus a 1005 handle equal to the chosen
                                    ' surface marks an old annotation; when the handle does not
                                    ' match, for example because it was written without one, the
                                    ' stored SURNAM is compared case-insensitively instead, so
                                    ' inserts made for the same surface name are still caught.
                                    If SelTyp AndAlso SelHnd Then
                                        EraLst.CheckAdd(ObjId)
                                    ElseIf SelTyp And Not SelHnd Then
                                        Dim SurDct As Dictionary(Of String, String) = DSMW.GetExtended("DSMW_XDATA")
                                        If SurDct.ContainsKey("SURNAM") Then
                                            If SurDct("SURNAM").ToUpper = SurNam.Text.ToUpper Then
                                                EraLst.CheckAdd(ObjId)
                                            End If
                                        End If
                                    End If
                                Next
                                ' Erasing happens once after the scan, inside the same transaction
                                ' as the new inserts.
                                ActDbs.ObjectErase(EraLst)
                            End If
                        End If

                        Dim AttDic As New Dictionary(Of String, String)
                        ' Every insert receives the same ZVALUE attribute text; ObjectUpdate is
                        ' called on each insert only after its xdata and extended values are
                        ' attached.
                        AttDic.Add("ZVALUE", "????")

                        ' Colour option string built from the negative and positive colour boxes,
                        ' for example ColNeg 1 and ColPos 5 give "1,256,5"; it is stored only for
                        ' spot elevations.
                        Dim OptSpt As String = ColNeg.Text & ",256," & ColPos.Text

                        ' Block scale comes from the drawing's text size and rotation from DrwRot,
                        ' both read once before the loop so every insert shares them.
                        Dim TxtSiz As Double = TextSize(ActEdt())
                        Dim RotAng As Double = GenStrings.ToDouble(DrwRot.Text)

                        ProgressInit(ActEdt, "Generating: ", PntLst.Count)

                        Dim TosTbl As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        Dim NewSpt As BlockTableRecord = BlockRecByName(ActDbs, SurBlk, OpenMode.ForWrite)

                        'Insert a block for each of the spot points
                        For Each OneLoc As Point3d In PntLst
                            Dim TxtIns As BlockReference = TosTbl.AddInsert(NewSpt, OneLoc, TxtSiz, RotAng, AttDic)
                            TxtIns.LayerId = ActDbs.LayerAdd(DrwLay.Text, -1)
                            ' The application name has to be registered in the database before
                            ' xdata under it is attached to the entity.
                            ActDbs.RegAppAdd("DSMW_UPDATE")
                            Dim EnhBrf As ResultBuffer = New ResultBuffer
                            EnhBrf.Add(New TypedValue(1001, "DSMW_UPDATE"))
                            EnhBrf.Add(New TypedValue(1000, SurAbv))
                            ' The surface handle is written only for a valid id; without it the
                            ' delete pass falls back to matching SURNAM.
                            If SurOId.IsValid Then
                                EnhBrf.Add(New TypedValue(1005, SurOId.Handle))
                            End If
                            TxtIns.XData = EnhBrf
                            Dim InsExt As New Dictionary(Of String, String)
                            InsExt.Add("SURNAM", SurNam.Text)
                            If GenSpt.Checked Then
                                InsExt.Add("COLOPT", OptSpt)
                            End If
                            TxtIns.SetExtended(InsExt, "DSMW_XDATA")
                            AppCommand.ObjectUpdate(TxtIns.ObjectId.ToList)
                            ProgressBump(ActEdt)
                        Next

                        ProgressStop(ActEdt)

                    End If

                    T.Commit()

                End Using

                ' Redraw runs after the commit so the new inserts show; closing then triggers
                ' FormClosing, which saves the settings.
                Redraw(ActEdt, Nothing, 1)
                Me.Close()

            End If

        Else
            ' With no points nothing is opened or changed and the form stays open for more
            ' picking.
            MsgBox("No Points Designated", vbExclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' Cancel also closes through FormClosing, so the current settings are saved even though
        ' nothing is inserted.
        DrawClear(ActEdt)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rotation and colour inputs only apply to spot elevations, since COLOPT is written only when
    ''' GenSpt is checked; both radio handlers call this so the enabled state follows the current
    ''' choice.
    ''' </summary>
    Private Sub DoGenGray()
        DrwRot.Enabled = GenSpt.Checked
        ColPos.Enabled = GenSpt.Checked
        ColNeg.Enabled = GenSpt.Checked
    End Sub

    ''' <summary>
    ''' Each pick button, and the grid spacing boxes for the grid method, is enabled only while its
    ''' own method is selected.
    ''' </summary>
    Private Sub DoMthGray()
        PikObj.Enabled = MthObj.Checked
        PikRnd.Enabled = MthRnd.Checked
        PikGrd.Enabled = MthGrd.Checked
        GrdXin.Enabled = MthGrd.Checked
        GrdYin.Enabled = MthGrd.Checked
    End Sub

    Private Sub GenSpt_CheckedChanged(sender As Object, e As EventArgs) Handles GenSpt.CheckedChanged
        DoGenGray()
    End Sub

    Private Sub GenSlp_CheckedChanged(sender As Object, e As EventArgs) Handles GenSlp.CheckedChanged
        DoGenGray()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "DrwRot", DrwRot.Text)
        RegPutValue("MapWorks", ObjKey, "ColPos", ColPos.Text)
        RegPutValue("MapWorks", ObjKey, "ColNeg", ColNeg.Text)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

        RegPutValue("MapWorks", ObjKey, "GenSlp", GenSlp.Checked)
        RegPutValue("MapWorks", ObjKey, "GenSpt", GenSpt.Checked)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If

        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Each setting is read with a default used when nothing is saved yet, mirroring the keys
        ' written in MainForm_FormClosing.
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "SPOTELEV")

        DrwRot.Text = RegGetValue("MapWorks", ObjKey, "DrwRot", "0.00")

        ColPos.Text = RegGetValue("MapWorks", ObjKey, "ColPos", "5")
        ColNeg.Text = RegGetValue("MapWorks", ObjKey, "ColNeg", "1")

        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", False)

        GenSlp.Checked = RegGetValue("MapWorks", ObjKey, "GenSlp", False)
        GenSpt.Checked = RegGetValue("MapWorks", ObjKey, "GenSpt", True)

        'Available choices are built
        Using T As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Layer and surface lists are read inside a transaction; the first surface becomes the
            ' default, and with no surfaces SurNam stays empty.
            DrwLay.Items.AddRange(ActDbs.LayerList(False).ToArray)

            Dim SurAry As New List(Of String)(Surfaces.GetNameDict.KeyArray)

            If SurAry.Count > 0 Then
                SurNam.Items.AddRange(SurAry.ToArray)
                SurNam.Text = SurNam.Items(0)
                Me.Opacity = 100
            End If

            T.Commit()

        End Using

        ' DrwScl only displays the text size that Accept_Click uses as the block scale.
        DrwScl.Text = TextSize(ActEdt).ToString("0.00")

        Dim SnapGrd As Point3d = GetSnapUnit(ActEdt)
        ' Grid spacing takes the drawing's snap unit only when both components exceed 1; otherwise
        ' the boxes keep their existing values.
        If SnapGrd.X > 1 And SnapGrd.Y > 1 Then
            GrdXin.Text = Format(SnapGrd.X, "0.0")
            GrdYin.Text = Format(SnapGrd.Y, "0.0")
        End If

        DoMthGray()

    End Sub

    Private Sub MthGrd_CheckedChanged(sender As Object, e As EventArgs) Handles MthGrd.CheckedChanged
        DoMthGray()
    End Sub

    Private Sub MthObj_CheckedChanged(sender As Object, e As EventArgs) Handles MthObj.CheckedChanged
        DoMthGray()
    End Sub

    Private Sub MthRnd_CheckedChanged(sender As Object, e As EventArgs) Handles MthRnd.CheckedChanged
        DoMthGray()
    End Sub

    Private Sub PikGrd_Click(sender As Object, e As EventArgs) Handles PikGrd.Click

        ' The form is hidden so the user can pick in the drawing, and shown again at the end of
        ' the handler.
        FormHide(ActEdt, Me, False)

        'Save current grid values
        Dim OldGrd As Point3d = GetSnapUnit(ActEdt)

        'Get the current snap status
        Dim OldSnp As Short = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("SNAPMODE")

        'Force the snap to on
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPMODE", "1")

        'Set the snap base x and y units to the new spacing
        SetSnapUnit(ActEdt, New Point3d(GenStrings.ToDouble(GrdXin.Text), GenStrings.ToDouble(GrdYin.Text), 0))

        'Inform the user of current snap status
        If OldSnp = 0 Then
            EchoString(ActEdt, "DS> SnapMode Temporarily Turned On ...", True)
        End If

        'Request the first corner
        Dim PntPmt As New PromptPointOptions(vbCrLf & "DS> First Corner")
        ' Both corners snap to the grid spacing because snap was forced on above, so the generated
        ' points line up with the picked rectangle.
        Dim PntPrm As PromptPointResult = ActEdt.GetPoint(PntPmt)
        If PntPrm.Status = PromptStatus.OK Then

            Dim CrnPmt As New PromptCornerOptions(vbCrLf & "DS> Other Corner", PntPrm.Value)
            Dim CrnPrm As PromptPointResult = ActEdt.GetCorner(CrnPmt)
            If CrnPrm.Status = PromptStatus.OK Then

                ' Extents3d orders the two corners into min and max, so the loops always run
                ' upward whatever direction the rectangle was dragged.
                Dim StrBnd As New Extents3d

                StrBnd.AddPoint(PntPrm.Value)
                StrBnd.AddPoint(CrnPrm.Value)

                Dim PntCnt As Integer = PntLst.Count

                ' Points start at the minimum corner and step by the grid spacing, including the
                ' maximum only when a step lands on it; for example corners (0,0) and (25,10) with
                ' X 10 and Y 5 give X 0, 10, 20 and Y 0, 5, 10, nine points.
                For Y1 As Double = StrBnd.MinPoint.Y To StrBnd.MaxPoint.Y Step GenStrings.ToDouble(GrdYin.Text)
                    For X1 As Double = StrBnd.MinPoint.X To StrBnd.MaxPoint.X Step GenStrings.ToDouble(GrdXin.Text)
                        Dim NewPnt As New Point3d(X1, Y1, 0)
                        PntLst.CheckAdd(NewPnt)
                        DrawDot(ActEdt, NewPnt, 3)
                    Next
                Next
            End If
        End If

        ' Snap unit and SNAPMODE are restored whether or not the corners were picked, since these
        ' lines sit outside the prompt checks.
        SetSnapUnit(ActEdt, OldGrd)
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("SNAPMODE", OldSnp.ToString)

        ' The caption shows the running total across all methods, not just the points added by
        ' this pick.
        MthFrm.Text = "Method (" & PntLst.Count.ToString & ") Points"

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub PikObj_Click(sender As Object, e As EventArgs) Handles PikObj.Click

        FormHide(ActEdt, Me, False)

        'Limit the selection set to lightweight polylines
        Dim SelLst As New List(Of TypedValue)
        ' DXF group 0 filters by entity type, so only lightweight polylines can be selected.
        SelLst.Add(New TypedValue(0, "LwPolyline"))
        Dim SurSet As New SelectionFilter(SelLst.ToArray)

        'Create selection set
        Dim PrmSel As PromptSelectionResult = ActEdt.GetSelection(SurSet)
        If PrmSel.Status = PromptStatus.OK Then
            Using T As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each ObjId As ObjectId In PrmSel.Value.GetObjectIds
                    ' Each selected polyline's points are added to the shared list and marked with
                    ' a dot.
                    Dim ObjLst As List(Of Point3d) = SupExtTransform.GetPoints(CType(ObjId.GetObject(OpenMode.ForRead), Entity).ObjectId)
                    For Each OneLoc In ObjLst
                        PntLst.CheckAdd(OneLoc)
                        DrawDot(ActEdt, OneLoc, 3)
                    Next
                Next
                T.Commit()
            End Using
        End If

        MthFrm.Text = "Method (" & PntLst.Count.ToString & ") Points"

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub PikRnd_Click(sender As Object, e As EventArgs) Handles PikRnd.Click

        FormHide(ActEdt, Me, False)

        ' Loops until GetPoint returns anything but OK; AllowNone lets Enter end the loop with
        ' status None instead of re-prompting.
        While True
            Dim PntPmt As New PromptPointOptions(vbCrLf & "DS> Pick Location (Enter to End):") With {
                .AllowNone = True
            }
            Dim PntPrm As PromptPointResult = ActEdt.GetPoint(PntPmt)
            If PntPrm.Status = PromptStatus.OK Then
                PntLst.CheckAdd(PntPrm.Value)
                DrawDot(ActEdt, PntPrm.Value, 3)
            Else
                Exit While
            End If
        End While

        MthFrm.Text = "Method (" & PntLst.Count.ToString & ") Points"

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
