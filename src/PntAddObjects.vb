' Builds survey points from drawing objects the user selects and adds them to the drawing's point
' collection. ObjSel_Click fills OidLst and enables Accept. Accept_Click collects candidate
' locations from each object and from intersections between linear objects. It then drops
' duplicates and candidates that match or lie near existing points, and gives the rest numbers,
' descriptions and elevations before posting them. Form settings are saved to the registry on
' close and restored on load, and load also prefills the next point number, the surface names and
' the group names.
Imports IntelliCAD.EditorInput

Public Class PntAddObjects
    ''' <summary>
    ''' Replaced as a whole, not appended to, on each successful selection.
    ''' </summary>
    Private OidLst As New List(Of Teigha.DatabaseServices.ObjectId)
    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntAddObj"
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

        Dim StrTim As Date = Now
        Dim ErrMsg As String = String.Empty

        ' Comma-separated suffixes that the description auto-increment must skip; they are
        ' compared as exact strings against each incremented suffix.
        Dim ExcLst As New List(Of String)
        If GenStrings.IsValid(DesExc.Text) Then
            DesExc.Text = GenStrings.StripSpaces(DesExc.Text)
            ExcLst = DesExc.Text.Split(",").ToList
        End If

        ActEdt.EchoString("DS> Processing Specifications ... ", False)
        GenSystem.DoEvents()

        Using Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

            ' The whole run is skipped if the starting number is already taken; the error is shown
            ' after the transaction ends and the form stays open.
            If Not Points.GetNumbers.Contains(GenStrings.ToInteger(BegNum.Text)) Then

                Dim NewLst As New List(Of Teigha.Geometry.Point3d)
                Dim OldLst As New List(Of Teigha.Geometry.Point3d)

                ' Existing locations serve for the exact-match test and the distance test, and
                ' accepted new points are appended later so they also block nearby candidates.
                For Each Pnt As SurveyPoint In Points.GetAll
                    OldLst.Add(Pnt.Location)
                Next

                Dim DisTrh As Double = GenStrings.ToDouble(DisDis.Text)

                ' Per object only the first checked mode applies, tested in the order vertices,
                ' ends, extents center, interval.
                If PtsAlo.Checked Then
                    For Each ObjOid As Teigha.DatabaseServices.ObjectId In OidLst
                        Dim Ent As Teigha.DatabaseServices.Entity = ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                        If PrcVtx.Checked Then
                            Dim Pnt3 As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(Ent, 0)
                            NewLst.AddRange(Pnt3.ToArray)
                        ElseIf PrcEnd.Checked Then
                            Dim Crv As Teigha.DatabaseServices.Curve = TryCast(Ent, Teigha.DatabaseServices.Curve)
                            ' Objects that are not curves add nothing in endpoint mode.
                            If Crv IsNot Nothing Then NewLst.Add(Crv.StartPoint) : NewLst.Add(Crv.EndPoint)
                        ElseIf PrcGeo.Checked Then
                            NewLst.Add(Ent.GeometricExtents.Center())
                        ElseIf PrcInt.Checked Then
                            Dim Pnt3 As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(Ent, GenStrings.ToDouble(IntDis.Text))
                            NewLst.AddRange(Pnt3.ToArray)
                        End If
                    Next
                End If

                If PtsInt.Checked Then
                    ' Each pair is visited in both orders, so every intersection is found twice;
                    ' PurgeDups below removes the repeats.
                    For Each ObjOid As Teigha.DatabaseServices.ObjectId In OidLst
                        For Each IncObj As Teigha.DatabaseServices.ObjectId In OidLst
                            If Not IncObj.Equals(ObjOid) Then
                                Dim CurEnt As Teigha.DatabaseServices.Entity = ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                                Dim IncEnt As Teigha.DatabaseServices.Entity = IncObj.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                                If SupExtEntity.IsLinear(CurEnt) AndAlso SupExtEntity.IsLinear(IncEnt) Then
                                    Dim Pnt3 As List(Of Teigha.Geometry.Point3d) = SupExtEntity.IntersectPoints(CurEnt, IncEnt)
                                    NewLst.AddRange(Pnt3.ToArray)
                                End If
                            End If
                        Next
                    Next
                End If

                ActEdt.SetStatus("Purging Duplicates"): GenSystem.DoEvents()

                SupExtPoint3d.PurgeDups(NewLst, True)

                ActEdt.SetStatus("")

                Dim AddLst As New List(Of Teigha.Geometry.Point3d)
                ' With no existing points, every purged candidate is kept and the distance
                ' threshold is not applied.
                If OldLst.Count > 0 Then
                    For Each NewPnt As Teigha.Geometry.Point3d In NewLst
                        If Not OldLst.Contains(NewPnt) Then
                            Dim Qualifies As Boolean = False
                            ' A threshold of zero or less turns the proximity test off. With 1.0,
                            ' a candidate 0.6 from an existing point is dropped and one 1.2 away
                            ' is kept.
                            If DisTrh > 0 Then
                                For Each OldPnt As Teigha.Geometry.Point3d In OldLst
                                    If SupExtMath.Distance(NewPnt, OldPnt, False) < DisTrh Then Qualifies = True : Exit For
                                Next
                            End If
                            ' Appending to OldLst makes this point exclude later candidates that
                            ' fall within the threshold of it.
                            If Not Qualifies Then AddLst.Add(NewPnt) : OldLst.Add(NewPnt)
                        End If
                    Next
                Else
                    ' AddLst refers to the same list as NewLst here.
                    AddLst = NewLst
                End If

                Dim Pnts As New List(Of SurveyPoint)
                Dim CurNum As Integer = GenStrings.ToInteger(BegNum.Text)
                Dim CurDes As String = PntDes.Text
                ' A trailing "+" turns on auto-increment of the description's last space-separated
                ' word; the "+" itself is removed before use.
                Dim IncDes As Boolean = PntDes.Text.EndsWith("+")
                If IncDes Then CurDes = CurDes.Substring(0, CurDes.Length() - 1)

                For Each AddPnt As Teigha.Geometry.Point3d In AddLst
                    Dim NewPnt As New SurveyPoint
                    NewPnt.Point = CurNum.ToString
                    NewPnt.Location = AddPnt
                    ' Numeric text sets the elevation directly; any other text is passed to
                    ' Surfaces.ElevAtPoint as a surface name.
                    If GenStrings.IsValid(PntElv.Text) Then
                        Dim PntElv As String = Me.PntElv.Text
                        If IsNumeric(PntElv) Then
                            NewPnt.Elevation = CType(PntElv, Double)
                        Else
                            NewPnt.Elevation = Surfaces.ElevAtPoint(NewPnt.Location, PntElv)
                        End If
                    End If
                    NewPnt.RawDescription = CurDes
                    NewPnt.FullDescription = CurDes
                    Pnts.Add(NewPnt)
                    ' Numbers step by IntNum, e.g. start 100 and step 2 give 100, 102, 104; only
                    ' the starting number was checked for collisions.
                    CurNum += GenStrings.ToInteger(IntNum.Text)
                    If IncDes Then
                        Dim DesSrc As List(Of String) = CurDes.Split(" ").ToList
                        ' Single-word descriptions are never incremented.
                        If DesSrc.Count > 1 Then
                            Dim CurPrt As String = DesSrc.Item(DesSrc.Count - 1)
                            ' Numeric suffix: "MH 3" becomes "MH 4", or "MH 5" if "4" is in the
                            ' exclusion list.
                            If IsNumeric(CurPrt) Then
                                Do
                                    CurPrt = GenInteger.Add(GenStrings.ToInteger(CurPrt), 1).ToString
                                Loop Until Not ExcLst.Contains(CurPrt)
                                DesSrc.Item(DesSrc.Count - 1) = CurPrt
                            Else
                                ' Non-numeric suffixes are treated as column letters: "99" is
                                ' appended to form a cell reference, its column index is
                                ' incremented, and ColumnLetter converts the result back to
                                ' letters, repeating while the result is excluded.
                                Do
                                    CurPrt = GenExcelFunc.ColumnLetter(GenInteger.Add(GenExcelFunc.ExcelRowCol(CurPrt & "99").Item2, 1).ToString)
                                Loop Until Not ExcLst.Contains(CurPrt)
                                DesSrc.Item(DesSrc.Count - 1) = CurPrt
                            End If
                        End If
                        CurDes = GenStrings.Joined(DesSrc, " ")
                    End If
                Next

                ' If every candidate was filtered out, nothing is posted and the user is told.
                If Pnts.Count > 0 Then
                    ActEdt.SetStatus("Posting Points"): GenSystem.DoEvents()
                    Points.Add(Pnts, False, PntGrp.Text)
                    ActEdt.SetStatus("")
                Else
                    ActEdt.EchoString("DS> No Qualifying Points Found !!!", True)
                    GenSystem.DoEvents()
                End If

            Else
                ErrMsg = "Specified Starting Point Exists"
            End If

            ' Commit runs on the error branch as well, where nothing was written.
            Trn.Commit()

        End Using

        ActEdt.EchoString("DS> Processing Specifications ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()

        ' On error, return before closing so the user can change the starting number and retry.
        If GenStrings.IsValid(ErrMsg) Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text) : Exit Sub

        Me.Close()

    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub ObjSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjSel.Click

        ' The form is hidden so the drawing can be picked from, and it is shown again whether or
        ' not the selection succeeded.
        ActEdt.FormHide(Me, False)

        ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        Dim Lst As New List(Of Teigha.DatabaseServices.TypedValue)
        ' Group code 0 filters by entity type name; the comma list allows any of these types.
        Lst.Add(New Teigha.DatabaseServices.TypedValue(0, "ARC,3DFACE,INSERT,LINE,LWPOLYLINE,MLINE,POINT,POLYLINE,SPLINE,AECC_PARCEL_SEGMENT"))
        Dim Flt As New SelectionFilter(Lst.ToArray)
        Dim Res As PromptSelectionResult = ActEdt.GetSelection(Flt)
        ' A cancelled selection leaves the previous OidLst, count label and Accept state
        ' unchanged.
        If Res.Status = PromptStatus.OK Then
            OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(Res.Value.GetObjectIds)
            ObjRes.Text = "(" & Format(OidLst.Count, "") & ") Objects Selected"
            Accept.Enabled = True
        End If

        ActEdt.FormShow(Me, False)
        Accept.Focus()

    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved on every close, including Cancel. BegNum, PntElv and PntGrp are not saved; BegNum
        ' is recomputed on each load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PtsAlo", PtsAlo.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcVtx", PrcVtx.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcEnd", PrcEnd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcGeo", PrcGeo.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PrcInt", PrcInt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PtsInt", PtsInt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntDes", PntDes.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DesExc", DesExc.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntDis", IntDis.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DisDis", DisDis.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntNum", IntNum.Text)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If ActEdt.DarkTheme Then GenForms.SetDark(Me, AppUseBlu)

        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' These second arguments are the defaults used when no saved value exists.
        PtsAlo.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PtsAlo", True))
        PrcEnd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcEnd", False))
        PrcVtx.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcVtx", True))
        PrcGeo.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcGeo", False))
        PrcInt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PrcInt", False))
        PtsInt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "PtsInt", False))
        PntDes.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "PntDes", "")
        DesExc.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DesExc", "")
        IntDis.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntDis", "10.0")
        DisDis.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DisDis", "1.0")
        IntNum.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntNum", "1")

        Using Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

            ' Prefilling with the next number makes the default start pass the existence check in
            ' Accept_Click.
            BegNum.Text = Points.GetNext.ToString

            PntElv.Items.AddRange(SupExtDictionary.KeyArray(Surfaces.GetNameDict()))

            Dim PntGrpLst As List(Of String) = Points.GroupNames()

            If PntGrpLst.Count > 0 Then
                PntGrp.Items.AddRange(PntGrpLst.ToArray)
                ' The first group is preselected, so points go to a group without user action.
                PntGrp.Text = PntGrp.Items(0)
            End If

            Trn.Commit()

        End Using

        ' Accept stays disabled until ObjSel_Click gets a successful selection.
        Accept.Enabled = False

    End Sub

    ''' <summary>
    ''' One handler serves both check boxes, but only PtsAlo drives the enabled state; the controls
    ''' tied to the along-object modes are greyed out when it is off.
    ''' </summary>
    Private Sub PtsOpt_CheckedChanged(sender As Object, e As System.EventArgs) Handles PtsAlo.CheckedChanged, PtsInt.CheckedChanged
        PrcVtx.Enabled = PtsAlo.Checked
        PrcEnd.Enabled = PtsAlo.Checked
        PrcGeo.Enabled = PtsAlo.Checked
        PrcInt.Enabled = PtsAlo.Checked
        IntDis.Enabled = PtsAlo.Checked
        IntLbl.Enabled = PtsAlo.Checked
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ' The form's key doubles as the help topic.
        ActEdt.ShowHelp(ObjKey)
    End Sub

End Class
