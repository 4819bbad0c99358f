' A form that draws cross sections: each sample line of a chosen alignment's sample series is
' crossed in plan with the lines, arcs and polylines on the checked layers, and the crossings
' become a 3D polyline on the draw layer. Load fills the alignment and layer lists from the
' drawing and restores the draw layer and the two checkboxes from the registry, and FormClosing
' writes them back. IsInit keeps the alignment change handler idle until Load has filled the
' controls; Load then calls the handler once so the series list matches the first alignment.
' Accept does the work and uses the shared Crossings helper for each leg of each sample line.
Imports Teigha
Imports Teigha.DatabaseServices
Imports IntelliCAD
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1001:TypesThatOwnDisposableFieldsShouldBeDisposable")> _
Public Class SecSampleObjects

    ''' <summary>
    ''' Stays True until the end of Load, so SelectedIndexChanged events raised while AliLst is
    ''' being filled do nothing.
    ''' </summary>
    Private IsInit As Boolean = True
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Used both as the registry key for saved settings and as the help topic.
    ''' </summary>
    Private ObjKey As String = "SecIntObj"
    Private StaFmt As String = MapDefault.AliStaFmt

    ''' <summary>
    ''' Intersects each sample line of the chosen series with the lines, arcs and polylines on the
    ''' checked layers and draws the crossings, from the sample's first end to its last, as a 3D
    ''' polyline section on the draw layer, tagged with the alignment and the section series name.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If SecLay.CheckedItems.Count = 0 Then
            MsgBox("No Sample Layers Selected", MsgBoxStyle.Exclamation, Me.Text)
        ElseIf SerNam.Text.Length = 0 Then
            MsgBox("Series Name is Blank", MsgBoxStyle.Exclamation, Me.Text)
        Else
            ' Counts only the polylines drawn, and is reported after the commit.
            Dim SecCnt As Integer = 0
            ' All steps share one transaction. It is committed even when the alignment is invalid
            ' or has no samples, and then the form still closes and reports zero sections.
            Using Trans As DatabaseServices.Transaction = ActDbs().TransactionManager.StartTransaction
                Dim TmpAli As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                If TmpAli.ValAli Then
                    Dim SmpDic As Dictionary(Of Double, ObjectId) = ComSections.GetSampleIds(TmpAli.HorOid, SmpLst.Text, False)
                    If SmpDic.Count > 0 Then
                        Dim BlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        Dim LayOid As ObjectId = LayerAdd(ActDbs, DrwLay.Text, -1)
                        ' Sections are tagged under this application name, and any object that
                        ' carries it is left out of sampling below.
                        RegAppAdd(ActDbs, "DSMW_SECSRC")
                        ' Sections drawn before for this alignment and series are erased first.
                        If DelOld.Checked Then
                            For Each OldOid As ObjectId In ComSections.GetAllSectionIds(TmpAli.HorOid)
                                Dim OldEnt As Entity = OldOid.GetObject(OpenMode.ForRead)
                                If TypeOf OldEnt Is Polyline3d Then
                                    Dim OldInf As ComSections.SectionInfo = ComSections.GetSectionInfo(CType(OldEnt, Polyline3d), False)
                                    ' Only sections of this alignment whose series name matches,
                                    ' ignoring case, are erased, so other series on the same
                                    ' alignment are kept.
                                    If OldInf.AliOid = TmpAli.HorOid AndAlso OldInf.SerNam.ToUpper = SerNam.Text.ToUpper Then ObjectErase(ActDbs, OldOid)
                                End If
                            Next
                        End If
                        ' The objects sampled, as detailed vertex paths; sample lines and sections
                        ' are never sampled themselves.
                        Dim ObjPts As New List(Of List(Of Teigha.Geometry.Point3d))
                        Dim FltLst As New List(Of TypedValue)
                        ' The start filter lists several entity types, comma separated, and
                        ' SelectAll searches the whole drawing rather than a user selection.
                        FltLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,LWPOLYLINE,POLYLINE"))
                        Dim SelRes As EditorInput.PromptSelectionResult = ActEdt.SelectAll(New EditorInput.SelectionFilter(FltLst.ToArray))
                        ' Value is Nothing when nothing matches, which leaves ObjPts empty, so no
                        ' sample finds any crossing.
                        If SelRes.Value IsNot Nothing Then
                            For Each ObjOid As ObjectId In SelRes.Value.GetObjectIds
                                Dim ObjEnt As Entity = ObjOid.GetObject(OpenMode.ForRead)
                                Dim XdtLst As List(Of String) = XdataNames(ObjEnt)
                                If SecLay.CheckedItems.Contains(ObjEnt.Layer) AndAlso Not XdtLst.Contains("DSMW_SECSMP") AndAlso Not XdtLst.Contains("DSMW_SECSRC") Then
                                    ' Each object becomes a vertex path once, before the sample
                                    ' loop, so every sample line reuses the same paths.
                                    ObjPts.Add(SupExtEntity.Points(ObjEnt, -1.0))
                                End If
                            Next
                        End If
                        ' One progress step per sample line, bumped whether or not a section is
                        ' drawn.
                        SupExtEditor.ProgressInit(ActEdt, "Sampling:", SmpDic.Count)
                        For Each SmpPar As KeyValuePair(Of Double, ObjectId) In SmpDic
                            Dim SmpPts As List(Of Teigha.Geometry.Point3d) = ComSections.GetSamplePoints(SmpPar.Value, False)
                            ' Crossings are keyed by their distance along the sample line, so the
                            ' section runs in the sample's direction.
                            Dim HitDic As New SortedDictionary(Of Double, Teigha.Geometry.Point3d)
                            ' The summed length of the legs before the current one turns a
                            ' crossing into a distance along the whole sample. For example, with
                            ' legs 10 and 5 long, a hit 3 along the second leg gets key 13.
                            Dim LegBeg As Double = 0.0
                            For LegIdx As Integer = 0 To SmpPts.Count - 2
                                ' Each leg is passed to Crossings as a two-point line.
                                Dim LegLst As New List(Of Teigha.Geometry.Point3d)({SmpPts(LegIdx), SmpPts(LegIdx + 1)})
                                For Each VtxLst As List(Of Teigha.Geometry.Point3d) In ObjPts
                                    For Each HitPnt As Teigha.Geometry.Point3d In Crossings(LegLst, VtxLst)
                                        ' With IgnZer checked, a crossing whose elevation is
                                        ' exactly 0 is dropped.
                                        If IgnZer.Checked AndAlso HitPnt.Z = 0.0 Then Continue For
                                        Dim HitDis As Double = LegBeg + SupExtMath.Distance(SmpPts(LegIdx), HitPnt, False)
                                        ' Distances within 0.000001 of one already stored are
                                        ' skipped, and the first point found is kept. This covers
                                        ' a hit at a vertex shared by two legs or two objects
                                        ' crossing at one spot, and it also stops
                                        ' SortedDictionary.Add from throwing on an equal key.
                                        If Not HitDic.Keys.Any(Function(OldDis) Math.Abs(OldDis - HitDis) < 0.000001) Then HitDic.Add(HitDis, HitPnt)
                                    Next
                                Next
                                ' Advanced after all objects are tested, so every hit on this leg
                                ' uses the leg's own start.
                                LegBeg += SupExtMath.Distance(SmpPts(LegIdx), SmpPts(LegIdx + 1), False)
                            Next
                            ' Fewer than two crossings draw nothing for this sample.
                            If HitDic.Count >= 2 Then
                                ' HitDic.Values come in ascending distance, so the vertices run
                                ' from the sample's first end to its last.
                                Dim SecPln As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(New List(Of Teigha.Geometry.Point3d)(HitDic.Values)), False)
                                SecPln.SetDatabaseDefaults()
                                SecPln.LayerId = LayOid
                                ' Colour 256 is ByLayer, so the section takes the draw layer's
                                ' colour.
                                SecPln.ColorIndex = 256
                                ' This tag lets a later run with DelOld checked find and erase the
                                ' section by alignment and series.
                                ComSections.SetSectionInfo(SecPln, New ComSections.SectionInfo With {.AliOid = TmpAli.HorOid, .SerNam = SerNam.Text})
                                BlkRec.AppendEntity(SecPln)
                                Trans.AddNewlyCreatedDBObject(SecPln, True)
                                SecCnt += 1
                            End If
                            SupExtEditor.ProgressBump(ActEdt)
                        Next
                        SupExtEditor.ProgressStop(ActEdt)
                    End If
                End If
                Trans.Commit()
            End Using
            EchoString(ActEdt, "DS> Sections Drawn: " & SecCnt.ToString, True)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resets the series name to the alignment name plus "-Sections", refills the series list for
    ''' that alignment and picks its first entry. Accept is enabled even when the alignment has no
    ''' series.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        If IsInit = False Then
            Using Trans As DatabaseServices.Transaction = ActDbs().TransactionManager.StartTransaction
                Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliLst.Text)
                SerNam.Text = AliLst.Text & "-Sections"
                SmpLst.Items.Clear()
                SmpLst.Items.AddRange(ComSections.GetSeriesNames(AliInf.HorOid).ToArray)
                If SmpLst.Items.Count > 0 Then
                    SmpLst.SelectedIndex = 0
                End If
                Trans.Commit()
            End Using
            Accept.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the form while the user picks an object in the editor. If the pick resolves to an
    ''' alignment with a valid horizontal object, its name goes into AliLst and its station range is
    ''' echoed.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        FormHide(ActEdt, Me, False)
        Dim PSO As New EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PSO.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PSR As EditorInput.PromptEntityResult = ActEdt().GetEntity(PSO)
        If PSR.Status = EditorInput.PromptStatus.OK Then
            Dim Oid As DatabaseServices.ObjectId = PSR.ObjectId
            Using Trans As DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ALi As Alignments.AlignInfo = Alignments.GetInfo(Oid)
                If ALi.HorOid.IsValid = True Then
                    AliLst.Text = ALi.AliNam
                    EchoString(ActEdt, "DS> Alignment: " & ALi.AliNam & " (" & ALi.BegSta.ToString("0.00") & " > " & ALi.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Where the line crosses the vertex path in plan, each once, with the elevation of the path:
    ''' crossings inside a segment and vertices lying on the line.
    ''' </summary>
    Friend Shared Function Crossings(LinLst As List(Of Teigha.Geometry.Point3d), VtxLst As List(Of Teigha.Geometry.Point3d)) As List(Of Teigha.Geometry.Point3d)
        ' An empty vertex list gives an empty result, and a single vertex is tested only for lying
        ' on the line.
        Dim HitLst As New List(Of Teigha.Geometry.Point3d)
        For VtxIdx As Integer = 0 To VtxLst.Count - 1
            Dim NewLst As New List(Of Teigha.Geometry.Point3d)
            ' Every vertex, including the last, is tested against the line, so a path that only
            ' touches the line at a vertex still counts.
            If SupExtPoint3d.IsOnLine(LinLst, VtxLst(VtxIdx)) Then NewLst.Add(VtxLst(VtxIdx))
            ' The last vertex starts no segment, so only the vertices before it are paired with
            ' their successors.
            If VtxIdx < VtxLst.Count - 1 Then NewLst.AddRange(SupExtPoint3d.PntIntersects(LinLst, VtxLst(VtxIdx), VtxLst(VtxIdx + 1), New List(Of Integer)({1, 3, 4})))
            For Each HitPnt As Teigha.Geometry.Point3d In NewLst
                ' Fuzzy matching lets a point found both as a vertex on the line and as a segment
                ' end be kept once.
                If Not HitLst.Exists(Function(OldPnt) SupExtPoint3d.FuzzEquals(OldPnt, HitPnt, False)) Then HitLst.Add(HitPnt)
            Next
        Next
        Return HitLst
    End Function

    ''' <summary>
    ''' Shows help for the topic stored in ObjKey.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Checks every sample layer, and SelNon clears them all.
    ''' </summary>
    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, False)
        Next
    End Sub

    ''' <summary>
    ''' Runs on every close, including Accept, Cancel and Escape, so the last draw layer and
    ''' checkbox states are kept for the next session.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Theme and title are set first, then the saved settings are restored with the defaults
    ''' "Sections", True and True.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) = True Then
            SetDark(Me, AppUseBlu)
        End If
        If System.Diagnostics.Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections")
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        Using Trans As DatabaseServices.Transaction = ActDbs().TransactionManager.StartTransaction
            ' This local list hides the AliLst control, so the control is reached through Me.
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' Setting SelectedIndex raises the change event, but IsInit is still True here, so
                ' the series list is filled by the explicit call at the end.
                Me.AliLst.SelectedIndex = 0
            End If
            Dim LayLst As List(Of String)
            LayLst = LayerList(ActDbs, False)
            Me.DrwLay.Items.AddRange(LayLst.ToArray)
            ' The same layer names fill both the draw layer list and the sample layer checklist.
            SecLay.Items.AddRange(LayLst.ToArray)
            Trans.Commit()
        End Using
        ' KeyPreview lets the form's KeyDown see Escape before the focused control does.
        KeyPreview = True
        IsInit = False
        If Me.AliLst.Items.Count > 0 Then
            AliLst_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Hides the form while the user picks an object. If the object carries DSMW_SECSRC xdata, the
    ''' value at index 3 of that xdata becomes the sample series name, and otherwise nothing
    ''' changes.
    ''' </summary>
    Private Sub SerPik_Click(sender As Object, e As EventArgs) Handles SmpPik.Click
        FormHide(ActEdt, Me, False)
        Dim PSO As New EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        PSO.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim PSR As EditorInput.PromptEntityResult = ActEdt().GetEntity(PSO)
        If PSR.Status = EditorInput.PromptStatus.OK Then
            Dim Oid As DatabaseServices.ObjectId = PSR.ObjectId
            Using Trans As DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim Ent As DatabaseServices.Entity = Oid.GetObject(DatabaseServices.OpenMode.ForRead)
                If XdataNames(Ent).Contains("DSMW_SECSRC") = True Then
                    Dim Xdt As Array = Ent.GetXDataForApplication("DSMW_SECSRC").AsArray
                    SmpLst.Text = CType(Xdt(3), TypedValue).Value.ToString
                End If
            End Using
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Checks every entry of SecLay in the same way as SelAll, and SurNon clears them as SelNon
    ''' does.
    ''' </summary>
    Private Sub SurAll_Click(sender As Object, e As EventArgs) Handles SurAll.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, True)
        Next
    End Sub

    Private Sub SurNon_Click(sender As Object, e As EventArgs) Handles SurNon.Click
        For Loc1 As Integer = 0 To SecLay.Items.Count - 1
            SecLay.SetItemChecked(Loc1, False)
        Next
    End Sub


End Class
