' Four editor commands share the active editor and database and keep their prompt answers in
' registry sections, so each run starts from the previous choices. Overrules toggles the shared
' overrule object AppOvrObj. When it is off, it loads label options into a dialog, saves them on
' OK, registers or unregisters the overrule per entity class, copies the display switches into the
' object and regenerates. When it is on, it only switches it off. PointReport lists survey points
' within a distance band of selected curves, Project repeatedly jigs lines from a base curve
' against a surface at a slope, and RemoveArcs rewrites the bulged segments of selected figures
' using a middle ordinate.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices.Application
Imports System.Windows.Forms
Imports System.Drawing
Imports DotNetSupp
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenStrings
Partial Module FigCmdUtils
    ''' <summary>
    ''' The branch depends only on AppOvrObj.PrcActTog. The off branch clears that flag and
    ''' regenerates, but it leaves the class registrations and the global Overruling switch as they
    ''' are.
    ''' </summary>
    Public Sub Overrules()
        SetCommandHelp(ActEdt, "")
        ' The dialog is loaded from and saved to this one registry section, so it reopens with the
        ' last accepted settings.
        Dim OptSecNam As String = "FigLabInf"
        If Not AppOvrObj.PrcActTog Then
            Using LabOprOpt As New FigLabelOpt
                ' The last argument of RegGetValue is the value used when nothing is stored yet.
                ' On a first run, LabFea, LabPl3, DrwSeg, DrwVtx, RefObj and the Seg/Vtx tick,
                ' station and elevation options start checked, and the rest start unchecked.
                LabOprOpt.LabArc.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabArc", False))
                LabOprOpt.LabLin.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabLin", False))
                LabOprOpt.LabFac.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabFac", False))
                LabOprOpt.LabFea.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabFea", True))
                LabOprOpt.LabPln.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabPln", False))
                LabOprOpt.LabPl3.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "LabPl3", True))
                LabOprOpt.DrwCol.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "DrwCol", False))
                LabOprOpt.DrwSeg.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "DrwSeg", True))
                LabOprOpt.DrwVtx.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "DrwVtx", True))
                ' MinLen is read into a Decimal for the control's Value and written back as that
                ' Decimal. It is converted to Double only when it is handed to the overrule.
                LabOprOpt.MinLen.Value = CDec(RegGetValue("MapWorks", OptSecNam, "MinLen", 0.0))
                LabOprOpt.RefObj.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "RefObj", True))
                LabOprOpt.SegArr.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "SegArr", True))
                LabOprOpt.SegGrd.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "SegGrd", True))
                LabOprOpt.SegDis.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "SegDis", True))
                LabOprOpt.VtxTic.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "VtxTic", True))
                LabOprOpt.VtxSta.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "VtxSta", True))
                LabOprOpt.VtxElv.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "VtxElv", True))
                LabOprOpt.VtxLhl.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "VtxLhl", False))
                LabOprOpt.VtxOhl.Checked = CBool(RegGetValue("MapWorks", OptSecNam, "VtxOhl", False))
                ' ColCnt is the number of stored colour rows. A value of 0, including on a first
                ' run, selects the default gray range branch instead.
                Dim ColCnt As Integer = CInt(RegGetValue("MapWorks", OptSecNam, "ColCnt", 0))
                If ColCnt > 0 Then
                    For Ind As Integer = 0 To ColCnt - 1
                        ' Rows are stored under keys padded to three digits, so Ind 7 reads
                        ' "Col007". Each record must split on ¦ into at least four fields, or
                        ' ColLst(3) throws.
                        Dim ColRec As String = CStr(RegGetValue("MapWorks", OptSecNam, "Col" & Format(Ind, "000"), ""))
                        Dim ColLst As New List(Of String)(ColRec.Split("¦"c))
                        LabOprOpt.WrkGrd.Rows.Add(ColLst(0), ColLst(1), ColLst(2), ColLst(3))
                    Next Ind
                    ' GenSmp's click handler is triggered only after all stored rows are in the
                    ' grid, so it sees the complete list.
                    LabOprOpt.GenSmp.PerformClick()
                Else
                    ' With no stored rows, the range fields are seeded with 0.0 to 1.0 in steps of
                    ' 0.1 and two gray end colours. RngBld's click handler is then triggered with
                    ' these values.
                    LabOprOpt.MinVal.Text = "0.0"
                    LabOprOpt.MaxVal.Text = "1.0"
                    LabOprOpt.IntVal.Text = "0.1"
                    LabOprOpt.RngMin.BackColor = Color.FromArgb(96, 96, 96)
                    LabOprOpt.RngMax.BackColor = Color.FromArgb(192, 192, 192)
                    LabOprOpt.RngBld.PerformClick()
                End If
                ' The dialog blocks until it is closed. Everything below runs only when its
                ' DialogResult is OK, so Cancel leaves the registry, the registrations and the
                ' overrule untouched.
                IntelliCAD.ApplicationServices.Application.ShowModalDialog(LabOprOpt)
                If LabOprOpt.DialogResult = DialogResult.OK Then
                    RegPutValue("MapWorks", OptSecNam, "LabArc", LabOprOpt.LabArc.Checked)
                    RegPutValue("MapWorks", OptSecNam, "LabLin", LabOprOpt.LabLin.Checked)
                    RegPutValue("MapWorks", OptSecNam, "LabFac", LabOprOpt.LabFac.Checked)
                    RegPutValue("MapWorks", OptSecNam, "LabFea", LabOprOpt.LabFea.Checked)
                    RegPutValue("MapWorks", OptSecNam, "LabPln", LabOprOpt.LabPln.Checked)
                    RegPutValue("MapWorks", OptSecNam, "LabPl3", LabOprOpt.LabPl3.Checked)
                    RegPutValue("MapWorks", OptSecNam, "DrwCol", LabOprOpt.DrwCol.Checked)
                    RegPutValue("MapWorks", OptSecNam, "DrwSeg", LabOprOpt.DrwSeg.Checked)
                    RegPutValue("MapWorks", OptSecNam, "DrwVtx", LabOprOpt.DrwVtx.Checked)
                    RegPutValue("MapWorks", OptSecNam, "MinLen", LabOprOpt.MinLen.Value)
                    RegPutValue("MapWorks", OptSecNam, "RefObj", LabOprOpt.RefObj.Checked)
                    RegPutValue("MapWorks", OptSecNam, "SegArr", LabOprOpt.SegArr.Checked)
                    RegPutValue("MapWorks", OptSecNam, "SegGrd", LabOprOpt.SegGrd.Checked)
                    RegPutValue("MapWorks", OptSecNam, "SegDis", LabOprOpt.SegDis.Checked)
                    RegPutValue("MapWorks", OptSecNam, "VtxTic", LabOprOpt.VtxTic.Checked)
                    RegPutValue("MapWorks", OptSecNam, "VtxSta", LabOprOpt.VtxSta.Checked)
                    RegPutValue("MapWorks", OptSecNam, "VtxElv", LabOprOpt.VtxElv.Checked)
                    RegPutValue("MapWorks", OptSecNam, "VtxLhl", LabOprOpt.VtxLhl.Checked)
                    RegPutValue("MapWorks", OptSecNam, "VtxOhl", LabOprOpt.VtxOhl.Checked)
                    ' The last grid row is excluded from both the count and the loop. With 4 grid
                    ' rows, ColCnt is saved as 3 and Col000 to Col002 are written.
                    RegPutValue("MapWorks", OptSecNam, "ColCnt", LabOprOpt.WrkGrd.RowCount - 1)
                    For Ind As Integer = 0 To LabOprOpt.WrkGrd.RowCount - 2
                        Dim ColNam As String = "Col" & Format(Ind, "000")
                        Dim GrdVal As String = LabOprOpt.WrkGrd(0, Ind).Value & "¦" & LabOprOpt.WrkGrd(1, Ind).Value & "¦" & LabOprOpt.WrkGrd(2, Ind).Value & "¦" & LabOprOpt.WrkGrd(3, Ind).Value
                        RegPutValue("MapWorks", OptSecNam, ColNam, GrdVal)
                    Next
                    ' The Prc flags still hold the previous state here, because they are updated
                    ' only at 118 to 122. An overrule is therefore added only when its box is
                    ' newly checked and removed only when it is newly unchecked, so the same class
                    ' is never registered twice.
                    If LabOprOpt.LabArc.Checked And Not AppOvrObj.PrcArcObj Then
                        Teigha.Runtime.Overrule.AddOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Arc)), AppOvrObj, True)
                    ElseIf Not LabOprOpt.LabArc.Checked And AppOvrObj.PrcArcObj Then
                        Teigha.Runtime.Overrule.RemoveOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Arc)), AppOvrObj)
                    End If
                    If LabOprOpt.LabLin.Checked And Not AppOvrObj.PrcLinObj Then
                        Teigha.Runtime.Overrule.AddOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Line)), AppOvrObj, True)
                    ElseIf Not LabOprOpt.LabLin.Checked And AppOvrObj.PrcLinObj Then
                        Teigha.Runtime.Overrule.RemoveOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Line)), AppOvrObj)
                    End If
                    If LabOprOpt.LabFac.Checked And Not AppOvrObj.PrcFacObj Then
                        Teigha.Runtime.Overrule.AddOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Face)), AppOvrObj, True)
                    ElseIf Not LabOprOpt.LabFac.Checked And AppOvrObj.PrcFacObj Then
                        Teigha.Runtime.Overrule.RemoveOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Face)), AppOvrObj)
                    End If
                    If LabOprOpt.LabPln.Checked And Not AppOvrObj.PrcPlnObj Then
                        Teigha.Runtime.Overrule.AddOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Polyline)), AppOvrObj, True)
                    ElseIf Not LabOprOpt.LabPln.Checked And AppOvrObj.PrcPlnObj Then
                        Teigha.Runtime.Overrule.RemoveOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Polyline)), AppOvrObj)
                    End If
                    ' Polyline and Polyline3d are separate classes and each gets its own
                    ' registration. LabFea has no registration and only sets PrcFeaObj at 123.
                    If LabOprOpt.LabPl3.Checked And Not AppOvrObj.PrcPl3Obj Then
                        Teigha.Runtime.Overrule.AddOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Polyline3d)), AppOvrObj, True)
                    ElseIf Not LabOprOpt.LabPl3.Checked And AppOvrObj.PrcPl3Obj Then
                        Teigha.Runtime.Overrule.RemoveOverrule(Teigha.Runtime.RXObject.GetClass(GetType(Teigha.DatabaseServices.Polyline3d)), AppOvrObj)
                    End If
                    ' These drawing switches are copied on every OK, even when no class
                    ' registration changed above.
                    AppOvrObj.DrwSegCol = LabOprOpt.DrwCol.Checked
                    AppOvrObj.DrwSegLbl = LabOprOpt.DrwSeg.Checked
                    AppOvrObj.DrwSegArr = LabOprOpt.SegArr.Checked
                    AppOvrObj.DrwSegGrd = LabOprOpt.SegGrd.Checked
                    AppOvrObj.DrwSegDis = LabOprOpt.SegDis.Checked
                    AppOvrObj.DrwVtxLbl = LabOprOpt.DrwVtx.Checked
                    AppOvrObj.DrwVtxTic = LabOprOpt.VtxTic.Checked
                    AppOvrObj.DrwVtxSta = LabOprOpt.VtxSta.Checked
                    AppOvrObj.DrwVtxElv = LabOprOpt.VtxElv.Checked
                    AppOvrObj.DrwVtxLhl = LabOprOpt.VtxLhl.Checked
                    AppOvrObj.DrwVtxOhl = LabOprOpt.VtxOhl.Checked
                    AppOvrObj.PrmMinLen = System.Convert.ToDouble(LabOprOpt.MinLen.Value)
                    AppOvrObj.PrcRefObj = LabOprOpt.RefObj.Checked
                    ' These assignments must stay after the add/remove block, because that block
                    ' compares the dialog against these previous values.
                    AppOvrObj.PrcArcObj = LabOprOpt.LabArc.Checked
                    AppOvrObj.PrcFacObj = LabOprOpt.LabFac.Checked
                    AppOvrObj.PrcLinObj = LabOprOpt.LabLin.Checked
                    AppOvrObj.PrcPlnObj = LabOprOpt.LabPln.Checked
                    AppOvrObj.PrcPl3Obj = LabOprOpt.LabPl3.Checked
                    AppOvrObj.PrcFeaObj = LabOprOpt.LabFea.Checked
                    ' The slope colour map is keyed by the level in column 0, with RGB taken from
                    ' columns 1 to 3. A repeated level makes Dictionary.Add throw, a colour
                    ' outside 0 to 255 makes CByte throw, and a non-numeric level makes CDbl
                    ' throw, in each case before the overrule is marked active.
                    Dim ClrDic As New Dictionary(Of Double, Color)
                    ' If the grid has only the excluded last row, the map stays empty.
                    If LabOprOpt.WrkGrd.RowCount > 1 Then
                        For Ind As Integer = 0 To LabOprOpt.WrkGrd.RowCount - 2
                            Dim GrdLev As Double = CDbl(LabOprOpt.WrkGrd(0, Ind).Value)
                            Dim GrdRed As Byte = CByte(LabOprOpt.WrkGrd(1, Ind).Value)
                            Dim GrdGrn As Byte = CByte(LabOprOpt.WrkGrd(2, Ind).Value)
                            Dim GrdBlu As Byte = CByte(LabOprOpt.WrkGrd(3, Ind).Value)
                            ClrDic.Add(GrdLev, Color.FromArgb(GrdRed, GrdGrn, GrdBlu))
                        Next Ind
                    End If
                    ' A new dictionary replaces the old one, so no colours from an earlier run
                    ' carry over.
                    AppOvrObj.DrwSlpDic = ClrDic
                    ' Marking the overrule active makes the next run of this command take the off
                    ' branch. The global switch and the Regen make the new settings show at once.
                    AppOvrObj.PrcActTog = True
                    Teigha.Runtime.Overrule.Overruling = True
                    ActEdt.Regen()
                End If
            End Using
        Else
            ' Only the active flag changes here, and the regeneration redraws the entities with it
            ' cleared.
            EchoString(ActEdt, "DS> Overrule Labels Turned Off", True)
            AppOvrObj.PrcActTog = False
            ActEdt.Regen()
        End If
    End Sub
    ''' <summary>
    ''' Each prompt in turn (curves, points, minimum, maximum, draw lines) must succeed before the
    ''' next is asked. Cancelling any of them ends the command with nothing drawn and nothing saved.
    ''' </summary>
    Public Sub PointReport()
        SetCommandHelp(ActEdt, "")
        ActEdt.WriteMessage("" & vbLf & "DS> Select Figures ...")
        Dim FltLst As New List(Of TypedValue)
        Dim CrvTyp As String = "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"
        ' DxfCode.Start is the entity type code, and the comma-separated list matches any of the
        ' listed types.
        FltLst.Add(New TypedValue(CInt(DxfCode.Start), CrvTyp))
        Dim SelFil As New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If SelRes.Status = PromptStatus.OK Then
            ' An empty point list ends the command silently.
            Dim PntLst As List(Of SurveyPoint) = SelectPoints("")
            If PntLst.Count > 0 Then
                Dim DisMin As New PromptDistanceOptions("" & vbCrLf & "DS> Minimum Distance:")
                ' On a first run the band defaults to 0 to 5 drawing units.
                DisMin.DefaultValue = CDbl(RegGetValue("MapWorks", "FigPntRep", "MinDis", 0.0))
                Dim MinRes As PromptDoubleResult = ActEdt.GetDistance(DisMin)
                If MinRes.Status = PromptStatus.OK Then
                    Dim DisMax As New PromptDistanceOptions("" & vbCrLf & "DS> Maximum Distance:")
                    DisMax.DefaultValue = CDbl(RegGetValue("MapWorks", "FigPntRep", "MaxDis", 5.0))
                    Dim MaxRes As PromptDoubleResult = ActEdt.GetDistance(DisMax)
                    If MaxRes.Status = PromptStatus.OK Then
                        Dim DrwLin As New PromptKeywordOptions("" & vbCrLf & "DS> Draw Lines:")
                        DrwLin.Keywords.Add("Yes")
                        DrwLin.Keywords.Add("No")
                        DrwLin.Keywords.Default = CStr(RegGetValue("MapWorks", "FigPntRep", "DrwLin", "No"))
                        Dim SelKey As PromptResult = ActEdt.GetKeywords(DrwLin)
                        ' Both statuses are accepted, and the choice is read later from
                        ' StringResult, which is compared with "Yes".
                        If SelKey.Status = PromptStatus.OK Or SelKey.Status = PromptStatus.Keyword Then
                            ' One transaction covers reading the figures and appending the lines.
                            ' It is committed only after the report has been shown.
                            Using BasTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim ActBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                                Using ResTbl As New DataGridView
                                    ' With user-added rows off, the grid holds exactly the rows
                                    ' added below.
                                    ResTbl.AllowUserToAddRows = False
                                    ResTbl.RowHeadersVisible = False
                                    ResTbl.Columns.Add("COL001", "Name")
                                    ResTbl.Columns.Add("COL002", "Point")
                                    ResTbl.Columns.Add("COL003", "PntNorth")
                                    ResTbl.Columns.Add("COL004", "PntEast")
                                    ResTbl.Columns.Add("COL005", "PntElev")
                                    ResTbl.Columns.Add("COL006", "Distance")
                                    ResTbl.Columns.Add("COL007", "Offset")
                                    ResTbl.Columns.Add("COL008", "FigNorth")
                                    ResTbl.Columns.Add("COL009", "FigEast")
                                    ResTbl.Columns.Add("COL010", "Description")
                                    ' Each valid curve adds a header row that holds only its name,
                                    ' followed by one row per qualifying point.
                                    For Each ActId As ObjectId In SelRes.Value.GetObjectIds
                                        Dim FigEnt As Entity = CType(ActId.GetObject(OpenMode.ForRead), Entity)
                                        ' Points are first screened against the figure's extents,
                                        ' widened by ExpandBy with 1.1. A point outside that box
                                        ' is never measured, even if its distance would fall
                                        ' within the band.
                                        Dim FigExt As Extents3d = SupExtExtents3d.ExpandBy(FigEnt.GeometricExtents, 1.1)
                                        Dim FigNam As String = GenFigures.GetNameDesc(FigEnt).Item1
                                        ' A figure whose name is not valid is left out of the
                                        ' report entirely, including its points; so is a
                                        ' multiline, which is not a curve.
                                        If GenStrings.IsValid(FigNam) AndAlso TypeOf FigEnt Is Curve Then
                                            ResTbl.Rows.Add(FigNam, "", "", "", "", "", "", "", "", "")
                                            Dim FigCrv As Curve = CType(FigEnt, Curve)
                                            For Each SrvPnt As SurveyPoint In PntLst
                                                If SupExtExtents3d.Encloses(FigExt, SrvPnt.Location, True) Then
                                                    ' With extend set to False, the foot point lies on
                                                    ' the curve itself, so a point beyond an end is
                                                    ' measured to that end.
                                                    Dim FigPnt As Point3d = FigCrv.GetClosestPointTo(SrvPnt.Location, False)
                                                    Dim DisPnt As Double = SupExtPoint3d.DistanceTo(SrvPnt.Location, FigPnt, False)
                                                    ' Only points whose offset GenDouble.Between accepts
                                                    ' against the entered minimum and maximum are
                                                    ' reported.
                                                    If GenDouble.Between(DisPnt, MinRes.Value, MaxRes.Value) Then
                                                        Try
                                                            ' The parameter round trip puts the foot exactly on
                                                            ' the curve, and GetDistAtPoint then gives its
                                                            ' distance along the curve from the start. A Teigha
                                                            ' exception anywhere in this block silently drops
                                                            ' that point, so it gets no row and no line.
                                                            Dim PntPar As Double = FigCrv.GetParameterAtPoint(FigPnt)
                                                            FigPnt = FigCrv.GetPointAtParameter(PntPar)
                                                            Dim FigDis As Double = FigCrv.GetDistAtPoint(FigPnt)
                                                            ' Columns give northing before easting, so the curve
                                                            ' point is written as Y then X to match. Elevation
                                                            ' uses two decimals and the other values use three.
                                                            ResTbl.Rows.Add("", SrvPnt.Point, SrvPnt.Northing.ToString("0.000"), SrvPnt.Easting.ToString("0.000"), SrvPnt.Elevation.ToString("0.00"), FigDis.ToString("0.000"), DisPnt.ToString("0.000"), FigPnt.Y.ToString("0.000"), FigPnt.X.ToString("0.000"), SrvPnt.RawDescription)
                                                            If SelKey.StringResult = "Yes" Then
                                                                ' The line runs from the survey point to its foot on
                                                                ' the curve and is added to model space inside the
                                                                ' open transaction.
                                                                SupExtBlockRec.AddLine(ActBlk, SrvPnt.Location, FigPnt)
                                                            End If
                                                        Catch Ex As Teigha.Runtime.Exception
                                                        End Try
                                                    End If
                                                End If
                                            Next SrvPnt
                                        End If
                                    Next ActId
                                    ' The grid is output while the transaction is still open, and
                                    ' the commit follows it.
                                    SupExtDataGrid.PromptOutput(ResTbl)
                                    BasTrn.Commit()
                                End Using
                            End Using
                            ' The answers are saved only after both Using blocks have finished
                            ' without an exception.
                            RegPutValue("MapWorks", "FigPntRep", "MinDis", MinRes.Value)
                            RegPutValue("MapWorks", "FigPntRep", "MaxDis", MaxRes.Value)
                            RegPutValue("MapWorks", "FigPntRep", "DrwLin", SelKey.StringResult)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Work stops at the first failed prompt. Once the slope is accepted, the jig repeats until it
    ''' returns anything other than OK, and every accepted pick adds one 3D polyline.
    ''' </summary>
    Public Sub Project()
        SetCommandHelp(ActEdt, "")
        Dim PrjLinLst As New List(Of ObjectId)
        ' The transaction spans the whole loop, so all lines commit together at 281. It is also
        ' committed, with no changes, when the surface selection fails.
        Using BasTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim BasRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim PrjInf As SurfaceInfo = EditorSelect()
            If PrjInf.ValRes Then
                Dim BasEnt As New PromptEntityOptions("" & vbLf & "DS> Base Object: ")
                BasEnt.SetRejectMessage("" & vbLf & "DS> Selection Error !")
                ' Passing False allows any class derived from Curve, not just Curve itself.
                BasEnt.AddAllowedClass(GetType(Curve), False)
                Dim BasOne As PromptEntityResult = ActEdt.GetEntity(BasEnt)
                If BasOne.Status = PromptStatus.OK Then
                    Dim PrjSlp As New PromptDoubleOptions("" & vbCrLf & "DS> Percent Slope:")
                    PrjSlp.DefaultValue = CDbl(RegGetValue("MapWorks", "FigPrjSur", "PerSlp", 10.0))
                    Dim PrjRes As PromptDoubleResult = ActEdt.GetDouble(PrjSlp)
                    If PrjRes.Status = PromptStatus.OK Then
                        Dim BasEntCrv As Curve = CType(BasOne.ObjectId.GetObject(OpenMode.ForRead), Curve)
                        ' AUTOSNAP and OSMODE are saved and zeroed so jig picks are not snapped.
                        ' They are restored at 275 once the loop ends.
                        Dim OsnSav As Integer = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("AUTOSNAP"))
                        Dim OsmSav As Integer = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("AUTOSNAP", 0)
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 0)
                        ' The slope is saved as soon as it is accepted, before any line is made.
                        RegPutValue("MapWorks", "FigPrjSur", "PerSlp", PrjRes.Value)
                        Dim LopTst As Boolean = False
                        While Not LopTst
                            Dim PrjLin As New Line
                            ' A new Line and jig are created on every pass. The Line is only the
                            ' jig's working entity, is never added to the database and is disposed
                            ' at 273.
                            Dim PrjJig As New ProjectJig(PrjLin)
                            PrjJig.PrjCrvObj = BasEntCrv
                            ' A flattened copy of the base curve is made on each pass and disposed
                            ' at 272, after the jig is done with it.
                            PrjJig.PrjCrvFlt = SupExtCurve.Flattened(BasEntCrv)
                            PrjJig.PrjSurNam = PrjInf.SurNam
                            PrjJig.PrjUseSlp = PrjRes.Value
                            If PrjJig.Run = PromptStatus.OK Then
                                Dim LinPnt As New List(Of Point3d)
                                LinPnt.Add(PrjJig.PrjRefPnt)
                                LinPnt.Add(PrjJig.PrjUsePnt)
                                ' The stored result is a two-point 3D polyline from the jig's
                                ' reference point to the point it used, not the jig's Line.
                                Using LinPlo As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(LinPnt), False)
                                    LinPlo.SetDatabaseDefaults()
                                    BasRec.AppendEntity(LinPlo)
                                    BasTrn.AddNewlyCreatedDBObject(LinPlo, True)
                                    PrjLinLst.Add(LinPlo.ObjectId)
                                    ' A temporary vector keeps each accepted line visible during
                                    ' the following jigs. DrawClear at 283 removes these vectors
                                    ' after the transaction.
                                    ActEdt.DrawVector(PrjJig.PrjRefPnt, PrjJig.PrjUsePnt, LinPlo.ColorIndex, False)
                                End Using
                            Else : LopTst = True
                            End If
                            PrjJig.PrjCrvFlt.Dispose()
                            PrjLin.Dispose()
                        End While
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("AUTOSNAP", OsnSav)
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmSav)
                    End If
                End If
            Else : EchoString(ActEdt, "DS> No Surfaces or Invalid Surface Selected !!!", True)
            End If
            BasTrn.Commit()
        End Using
        DrawClear(ActEdt)
    End Sub
    ''' <summary>
    ''' Figures are chosen with the same type filter as PointReport. One middle ordinate, defaulting
    ''' to 0.25, applies to every figure, and only figures whose vertex lists contain bulges are
    ''' written back.
    ''' </summary>
    Public Sub RemoveArcs()
        SetCommandHelp(ActEdt, "")
        ActEdt.WriteMessage("" & vbLf & "DS> Select Figures ...")
        Dim FltLst As New List(Of TypedValue)
        Dim EntTyp As String = "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"
        FltLst.Add(New TypedValue(CInt(DxfCode.Start), EntTyp))
        Dim SelFil As New SelectionFilter(FltLst.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        If SelRes.Status = PromptStatus.OK Then
            Dim MidOrd As New PromptDoubleOptions("" & vbCrLf & "DS> Middle Ordinate:")
            MidOrd.DefaultValue = CDbl(RegGetValue("MapWorks", "FigRemArc", "MidOrd", 0.25))
            Dim MidRes As PromptDoubleResult = ActEdt.GetDouble(MidOrd)
            If MidRes.Status = PromptStatus.OK Then
                ' The value is saved before processing, so it is kept even if a figure later
                ' fails.
                RegPutValue("MapWorks", "FigRemArc", "MidOrd", MidRes.Value)
                Using FigTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    For Each ActId As ObjectId In SelRes.Value.GetObjectIds
                        Dim NewEnt As Entity = CType(FigTrn.GetObject(ActId, OpenMode.ForRead), Entity)
                        Dim NewLst As List(Of Vertex3d) = GenFigures.GetData(NewEnt)
                        ' Figures without bulges are left untouched.
                        If Vertex3dList.HasBulges(NewLst) Then
                            ' RemoveArcs's return value is not used, and the same list object is
                            ' then passed to SetData, which writes it back to the figure.
                            Vertex3dList.RemoveArcs(NewLst, MidRes.Value)
                            GenFigures.SetData(NewEnt, NewLst)
                        End If
                    Next ActId
                    ' A single commit applies the changes to all figures at once.
                    FigTrn.Commit()
                End Using
            End If
        End If
    End Sub
End Module
