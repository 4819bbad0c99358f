' Cuts surface profiles along existing section sample lines of an alignment and draws each one as
' a 3D polyline. Load restores the saved settings, fills the alignment, layer and surface lists,
' then selects the first alignment, which fills the sample series list through
' AliLst_SelectedIndexChanged. Accept handles each checked surface in turn. It can first erase
' earlier output tagged with DSMW_SECSRC xdata, then densifies every sample line, drapes it on the
' surface and appends the polyline. The text "[SurNam]" in the layer and series name fields is
' replaced by each surface name. Closing the form writes the spacing, layer and erase option back
' to the registry.
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices

Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports DotNetSupp

Public Class SecSampleSurface

    ''' <summary>
    ''' Registry subkey under "MapWorks" for this dialog's settings, and also the help topic key.
    ''' </summary>
    Private ObjKey As String = "SecSmpSur"

    ''' <summary>
    ''' Does nothing unless at least one surface is checked and the series name is non-empty. Every
    ''' erase and every new polyline for all surfaces share one transaction, committed once at the
    ''' end.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        If SurLst.CheckedItems.Count > 0 Then

            If SerNam.Text.Length > 0 Then

                Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                    Dim TmpBTR As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    ' If the alignment has no valid horizontal ObjectId, or the chosen series has
                    ' no sample lines, nothing is drawn, but the transaction still commits and the
                    ' form still closes.
                    Dim TmpAli As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)

                    If TmpAli.HorOid.IsValid Then

                        ' Sample lines keyed by a Double; each entry yields at most one polyline
                        ' per surface.
                        Dim TmpSmp As Dictionary(Of Double, Teigha.DatabaseServices.ObjectId) = ComSections.GetSampleIds(TmpAli.HorOid, SmpLst.Text, False)

                        If TmpSmp.Count > 0 Then

                            ' The application name must be registered before the new polylines can
                            ' carry DSMW_SECSRC xdata, and erasure below filters on that same
                            ' name.
                            SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_SECSRC")

                            For Each TmpSur As String In SurLst.CheckedItems

                                ' With layer "[SurNam]-Sections" and surface "EG", the layer is
                                ' "EG-Sections". The series name is built the same way, so each
                                ' surface's output is tagged and found separately.
                                Dim TmpLay As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, SecLay.Text.Replace("[SurNam]", TmpSur), -1)
                                Dim TmpNam As String = SerNam.Text.Replace("[SurNam]", TmpSur)

                                'Erase previous sample objects ...
                                If DelOld.Checked Then

                                    Dim TmpTyp As New List(Of Teigha.DatabaseServices.TypedValue)
                                    TmpTyp.Add(New Teigha.DatabaseServices.TypedValue(1001, "DSMW_SECSRC"))
                                    Dim TmpSelFil As New IntelliCAD.EditorInput.SelectionFilter(TmpTyp.ToArray)

                                    ' Selects every entity in the drawing that carries DSMW_SECSRC
                                    ' xdata. The loop then narrows this to the current alignment
                                    ' and series, so other series are left untouched.
                                    Dim TmpSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(TmpTyp.ToArray))
                                    If TmpSel.Value IsNot Nothing Then

                                        Dim TmpAry() As Teigha.DatabaseServices.ObjectId = TmpSel.Value.GetObjectIds

                                        For Each TmpOid As Teigha.DatabaseServices.ObjectId In TmpAry

                                            ' Reads the xdata as an array and indexes elements 2
                                            ' and 3, so tagged entities are assumed to carry at
                                            ' least four values.
                                            Dim TmpXdt As System.Array = CType(TmpOid.GetObject(OpenMode.ForRead), Teigha.DatabaseServices.Entity).GetXDataForApplication("DSMW_SECSRC").AsArray

                                            ' XData element 2 holds the alignment, by name or (as
                                            ' written below) by handle, and element 3 the series
                                            ' name; both must match, ignoring case, before an
                                            ' entity is erased.
                                            If AliLst.Text.ToUpper = CType(TmpXdt(2), Teigha.DatabaseServices.TypedValue).Value.ToString.ToUpper Or TmpAli.HorOid.Handle.ToString.ToUpper = CType(TmpXdt(2), Teigha.DatabaseServices.TypedValue).Value.ToString.ToUpper Then
                                                If TmpNam.ToUpper = CType(TmpXdt(3), Teigha.DatabaseServices.TypedValue).Value.ToString.ToUpper Then
                                                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, TmpOid)
                                                End If
                                            End If

                                        Next

                                    End If

                                End If

                                ' Makes this surface current before ElevatePoints is called with
                                ' its name below.
                                Surfaces.Activate(TmpSur)

                                'Elevate and create polyline ...
                                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, TmpSur & ":", TmpSmp.Count)
                                ' The progress bar counts one step per sample line, matching the
                                ' count given to ProgressInit.
                                For Each SerSmp As KeyValuePair(Of Double, Teigha.DatabaseServices.ObjectId) In TmpSmp

                                    ' Indexes 0 to 2 are read below, so each sample line must
                                    ' supply at least three points: left end, centre and right
                                    ' end. Any points beyond the third are ignored.
                                    Dim SmpPnt3 As List(Of Point3d) = ComSections.GetSamplePoints(SerSmp.Value, False)
                                    Dim TmpPnt3 As New List(Of Point3d)

                                    'First section ...
                                    TmpPnt3.Add(SmpPnt3(0))
                                    Dim TmpBrg As Double = SupExtMath.Azimuth(SmpPnt3(0), SmpPnt3(1))
                                    ' Adds intermediate points every SmpDis from the first point
                                    ' toward the second. For a 35 m leg at 10 m spacing, CInt(3.5)
                                    ' is 4, so the loop runs 1 to 3 and adds points at 10, 20 and
                                    ' 30. A leg shorter than half the spacing adds none.
                                    For IdxPnt = 1 To CInt(SupExtMath.Distance(SmpPnt3(0), SmpPnt3(1), False) / SmpDis.Value) - 1
                                        TmpPnt3.Add(SupExtPoint3d.PointPolar(SmpPnt3(0), TmpBrg, SmpDis.Value * IdxPnt))
                                    Next
                                    TmpPnt3.Add(SmpPnt3(1))

                                    'Second section ...
                                    TmpBrg = SupExtMath.Azimuth(SmpPnt3(1), SmpPnt3(2))
                                    For IdxPnt = 1 To CInt(SupExtMath.Distance(SmpPnt3(1), SmpPnt3(2), False) / SmpDis.Value) - 1
                                        TmpPnt3.Add(SupExtPoint3d.PointPolar(SmpPnt3(1), TmpBrg, SmpDis.Value * IdxPnt))
                                    Next
                                    ' Each leg ends on its true end point, whatever the spacing,
                                    ' so the last gap can differ from SmpDis.
                                    TmpPnt3.Add(SmpPnt3(2))

                                    ' The points are elevated in place in TmpPnt3, and the filter
                                    ' below reads their Z values afterwards.
                                    Call Surfaces.ElevatePoints(TmpPnt3, TmpSur)

                                    Dim FndPnt3 As New List(Of Point3d)
                                    For Each TstPnt3 As Point3d In TmpPnt3
                                        ' Only points whose Z is above -32000 are kept, so points
                                        ' left at or below that value are dropped from the
                                        ' polyline.
                                        If TstPnt3.Z > -32000 Then FndPnt3.Add(TstPnt3)
                                    Next

                                    TmpPnt3.Clear()

                                    ' A polyline needs two vertices. A sample line with fewer
                                    ' surviving points adds nothing, but the progress still
                                    ' advances.
                                    If FndPnt3.Count >= 2 Then

                                        Dim TmpPlL As New Teigha.DatabaseServices.Polyline3d(Teigha.DatabaseServices.Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(FndPnt3), False)
                                        TmpPlL.SetDatabaseDefaults()
                                        TmpPlL.LayerId = TmpLay
                                        ' Colour index 256 means ByLayer, so the polyline takes
                                        ' the colour of its surface's layer.
                                        TmpPlL.ColorIndex = 256

                                        ' Writes the alignment and series name onto the polyline.
                                        ' The erase step and SerPik read these back from the
                                        ' DSMW_SECSRC xdata.
                                        ComSections.SetSectionInfo(TmpPlL, New ComSections.SectionInfo With {.AliOid = TmpAli.HorOid, .SerNam = TmpNam})
                                        TmpBTR.AppendEntity(TmpPlL)
                                        Trans.AddNewlyCreatedDBObject(TmpPlL, True)

                                    End If

                                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

                                Next
                                ' Resets the progress display before the next surface starts its
                                ' own count.
                                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                            Next

                        End If

                    End If

                    Trans.Commit()

                End Using

                ' The form closes only after a successful run. The validation failures below keep
                ' it open.
                Me.Close()

            Else
                MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Else
            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Suggests a series name from the alignment plus the "[SurNam]" placeholder, and reloads that
    ''' alignment's sample series, selecting the first one if any exist.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliLst.SelectedIndexChanged

        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            Dim TmpAli As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
            SerNam.Text = AliLst.Text & "-[SurNam]"

            SmpLst.Items.Clear()
            SmpLst.Items.AddRange(ComSections.GetSeriesNames(TmpAli.HorOid).ToArray)

            If SmpLst.Items.Count > 0 Then SmpLst.SelectedIndex = 0

            Trans.Commit()

        End Using

    End Sub

    ''' <summary>
    ''' Hides the form while the user picks an alignment on screen, then shows it again whether or
    ''' not the pick succeeded.
    ''' </summary>
    Private Sub AliPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliPik.Click

        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim Opt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Alignment: ")

        Opt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")
        Dim Res As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(Opt)

        If Res.Status = PromptStatus.OK Then

            Dim TmpOid As Teigha.DatabaseServices.ObjectId = Res.ObjectId

            Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                Dim TmpAli As Alignments.AlignInfo = Alignments.GetInfo(TmpOid)

                If TmpAli.HorOid.IsValid Then

                    ' Sets the alignment by name and echoes its start and end stations to two
                    ' decimals.
                    AliLst.Text = TmpAli.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alignment: " & TmpAli.AliNam _
                                                              & " (" & TmpAli.BegSta.ToString("0.00") _
                                                              & " > " & TmpAli.EndSta.ToString("0.00") & ")", True)

                End If

            End Using

        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub HelpShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpShow.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Saves the settings that Load reads back. The layer text is stored under the name "DrwLay".
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GenRegistry.RegPutValue("MapWorks", ObjKey, "SmpDis", SmpDis.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLay", SecLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)

    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Registry reads fall back to 10.0 spacing, "[SurNam]-Sections" layer and erase-old on when no
    ''' value is saved.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        SmpDis.Value = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "SmpDis", 10.0), Decimal)
        SecLay.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLay", "[SurNam]-Sections"))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            AliLst.Items.AddRange(Alignments.GetList.ToArray)
            SecLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)
            SurLst.Items.AddRange(SupExtDictionary.KeyArray(Surfaces.GetNameDict))

        End Using

        ' All surfaces start checked.
        SurAll_Click(Nothing, Nothing)
        ' Both statements sit under the single-line If, so Accept is enabled only when at least
        ' one alignment exists. Selecting it fires AliLst_SelectedIndexChanged and fills the
        ' series list.
        If AliLst.Items.Count > 0 Then AliLst.SelectedIndex = 0 : Accept.Enabled = True

        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' Copies the series name (xdata element 3) from a picked entity that carries DSMW_SECSRC data.
    ''' For any other entity the series name is left unchanged.
    ''' </summary>
    Private Sub SerPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SmpPik.Click

        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        Dim Opt As New PromptEntityOptions(ControlChars.Lf & "DS> Select Alignment: ")

        Opt.SetRejectMessage(ControlChars.Lf & "DS> Selection Error !")
        Dim Res As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(Opt)

        If Res.Status = PromptStatus.OK Then

            Dim TmpOid As Teigha.DatabaseServices.ObjectId = Res.ObjectId

            Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

                Dim TmpEnt As Entity = CType(TmpOid.GetObject(OpenMode.ForRead), Entity)

                If SupExtEntity.XdataNames(TmpEnt).Contains("DSMW_SECSRC") Then
                    Dim TmpXdt As System.Array = TmpEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
                    SerNam.Text = CType(TmpXdt(3), Teigha.DatabaseServices.TypedValue).Value.ToString
                End If

            End Using

        End If

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Checks every surface. Load also calls this directly with Nothing arguments.
    ''' </summary>
    Private Sub SurAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurAll.Click

        For Idx As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(Idx, True)
        Next

    End Sub

    ''' <summary>
    ''' Unchecks every surface, after which Accept reports that no surface is selected.
    ''' </summary>
    Private Sub SurNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurNon.Click

        For Idx As Integer = 0 To SurLst.Items.Count - 1
            SurLst.SetItemChecked(Idx, False)
        Next

    End Sub

End Class
