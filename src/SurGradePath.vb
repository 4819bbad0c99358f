' Traces a path across a chosen surface that holds a target percent grade, then stores it as a 3D
' polyline in model space. On Accept the dialog closes, the user picks a start point, and one of
' two methods runs. The TIN method walks from triangle to neighbouring triangle, taking the grade
' points each one offers. The other method samples surface elevations at a fixed horizontal step,
' searching azimuths near the current heading. Both methods fill the same point list, and a
' polyline is written only if it ends with two or more points. Dialog settings are read from the
' registry on Load and written back on closing under ObjKey, and the surface list decides which
' method can be chosen.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Public Class SurGradePath
    Dim Pass As Boolean 'Loop Condition
    Dim TarGrd As Double    'Design Grade 
    Dim HorDis As Double    'Horizontal Distance
    Dim GrdTol As Double    'Desired Tolerance
    ''' <summary>
    ''' Names the registry section for the saved settings and the help topic opened by ShoHlp.
    ''' </summary>
    Dim ObjKey As String = "SurGrdPth"
    ''' <summary>
    ''' Maps each surface name to its type text; filled on Load and read when the surface selection
    ''' changes to enable the matching method.
    ''' </summary>
    Dim SurDic As Dictionary(Of String, String) 'Surface Name and Type

    ''' <summary>
    ''' Runs the whole grade trace; every point accepted by either method goes into GrdAry in path
    ''' order.
    ''' </summary>
    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click
        SetStatus(ActEdt, "")
        ' The form is hidden and made transparent before prompting so the drawing stays visible
        ' while points are picked; the rest of the handler still reads the dialog's control values
        ' after Close.
        FormHide(ActEdt, Me, False)
        Opacity = 0
        Close()
        DoEvents()

        Dim PtdOpt As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim PtdRes As PromptPointResult = ActEdt.GetPoint(PtdOpt)
        If PtdRes.Status = PromptStatus.OK Then
            Dim GrdAry As New List(Of Point3d)   'Final Resulting Array
            ' Grade is a percent, so it is compared against slope times 100 further down.
            Dim Grade As Double = PerGrd.Value
            Dim BegPnt As Point3d = PtdRes.Value
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim NewTri As New List(Of Triangle)

                If MthTin.Checked = True Then
                    Dim TinKey As String = Surfaces.KeyName(SurNam.Text)
                    Dim TinSur As New TinSurface
                    TinSur.LoadTin(TinKey, False)
                    NewTri = TinSur.GetTrianglesIndexed
                    ' Decimal places passed to ExitPoints in the walk loop; list index 0 gives 1
                    ' place, index 1 gives 2. The first triangle always uses 2.
                    Dim Places As Integer = TinDec.SelectedIndex + 1

                    ' A result of -1 means no triangle holds the picked point, and nothing is
                    ' traced.
                    Dim ExiPos As Integer = NewTri.FindTriangleAt(BegPnt)
                    If ExiPos > -1 Then
                        Dim ExiTri As Triangle = NewTri(ExiPos)
                        ' The start elevation comes from the containing triangle, so the first
                        ' path point lies on the TIN.
                        Dim BegElv As Double = ExiTri.ElevationAt(BegPnt)
                        BegPnt.SetElevAbsolute(BegElv)
                        GrdAry.Add(BegPnt)
                        EchoString(ActEdt, "DS> Beginning Point: " & BegPnt.ToStringXYZ("0.00"), True)

                        Dim NewDir As New List(Of Double)

                        ' Each returned point is a candidate first step at Grade; its azimuth is
                        ' stored at the same index in NewDir, so an index found in NewDir maps
                        ' straight back to ExiPnt.
                        Dim ExiPnt As List(Of Point3d) = ExiTri.ExitPoints(BegPnt, Grade, 2)
                        If ExiPnt.Count > 0 Then
                            For Each EntPnt As Point3d In ExiPnt
                                Dim DirAng As Double = BegPnt.Azimuth(EntPnt)
                                ActEdt.DrawLine(BegPnt, EntPnt, 4)
                                ActEdt.DrawArrow(EntPnt, DirAng, 10)
                                NewDir.Add(DirAng)
                            Next

                            ActEdt.DrawDot(BegPnt, 10)
                            EchoString(ActEdt, "DS> Total of (" & ExiPnt.Count & ") Starting Directions !!!", True)
                            SetStatus(ActEdt, "Current Elevation: " & BegPnt.Z.ToString("F2"))

                            Dim DirOpt As New PromptPointOptions(vbCrLf & "DS> Pick Direction: ")
                            DirOpt.BasePoint = BegPnt
                            DirOpt.UseBasePoint = True
                            DirOpt.AllowNone = False
                            Dim DirRes = ActEdt.GetPoint(DirOpt)
                            If DirRes.Status = PromptStatus.OK Then
                                Dim DirAng As Double = BegPnt.Azimuth(DirRes.Value)
                                ' The direction nearest the picked azimuth wins; IndexOf turns
                                ' that azimuth back into its exit point.
                                Dim NewDif As Double = NewDir.Closest(DirAng, False)
                                Dim NewPos As Integer = NewDir.IndexOf(NewDif)
                                BegPnt = ExiPnt.Item(NewPos)
                                GrdAry.Add(BegPnt)
                                ActEdt.DrawClear
                                ActEdt.UpdateScreen
                                'Next Triangle Search
                                Dim NewAng As Double = GrdAry.Item(GrdAry.Count - 2).Azimuth(BegPnt)
                                ' Triangles already crossed are listed here and skipped, so the
                                ' path cannot turn back into them; the walk ends when no unvisited
                                ' neighbour yields a point.
                                Dim TriAry As New List(Of Integer)({ExiPos})
                                Dim Passed As Boolean = False
                                Do Until Passed = True
                                    NewDir.Clear()
                                    Dim ExiPnt2 As New List(Of Point3d)
                                    Dim ExiTri2 As New List(Of Integer)
                                    Dim NewTris As List(Of Integer) = NewTri.FindNeighbors(ExiPos)
                                    For Each NewIdx As Integer In NewTris
                                        If TriAry.Contains(NewIdx) = False Then
                                            ' Candidates from every unvisited neighbour are
                                            ' pooled, with ExiTri2 recording which triangle each
                                            ' point came from at the same index.
                                            ExiPnt = NewTri(NewIdx).ExitPoints(BegPnt, Grade, Places)
                                            For Each EntPnt As Point3d In ExiPnt
                                                NewDir.Add(BegPnt.Azimuth(EntPnt))
                                                ExiPnt2.Add(EntPnt)
                                                ExiTri2.Add(NewIdx)
                                            Next
                                        End If
                                    Next

                                    If ExiPnt2.Count > 0 Then
                                        NewDif = NewDir.Closest(NewAng, True)
                                        NewPos = NewDir.IndexOf(NewDif)
                                        BegPnt = ExiPnt2(NewPos)
                                        ExiPos = ExiTri2(NewPos)
                                        GrdAry.Add(BegPnt)
                                        TriAry.Add(ExiPos)
                                        ' NewDif is the azimuth from the old point to the new one,
                                        ' so it becomes the heading for the next step.
                                        NewAng = NewDif
                                    Else
                                        Passed = True
                                        Exit Do
                                    End If

                                    SetStatus(ActEdt, "Current Elevation: " & BegPnt.Z.ToString("F2"))
                                    ActEdt.UpdateScreen
                                Loop
                            End If
                        Else
                            EchoString(ActEdt, "DS> Unable to find " & Grade.ToString & " grade at this point!", True)
                            ' GrdRng holds the lowest and highest grade reachable from this point,
                            ' at indexes 0 and 1.
                            Dim GrdRng As List(Of Double) = ExiTri.GradeRange(BegPnt, Grade)
                            EchoString(ActEdt, "DS> Grade range at this point is " & GrdRng(0).ToString("F2") & " to " & GrdRng(1).ToString("F2"), True)
                        End If
                    Else
                        EchoString(ActEdt, "DS> Unable To Locate Beginning Triangle !!!", True)
                    End If
                ElseIf MthPol.Checked = True Then
                    'Start Grade Polyline 3D
                    Surfaces.Activate(SurNam.Text)

                    Dim SurElv As Double = Surfaces.ElevAtPoint(BegPnt, SurNam.Text)
                    ' Elevations at or below -32000 are treated as no surface at that point, here
                    ' and in every later check.
                    If SurElv > -32000 Then
                        BegPnt.SetElevAbsolute(SurElv)
                        GrdAry.Add(BegPnt)
                        Dim StpLop As Boolean = False

                        'Establish Variables
                        Dim DedDis As Double = HorVal.Value
                        Dim DedTol As Double = TolVal.Value
                        Dim SelAng As Double = 0
                        Dim DoPicd As Boolean = True

                        ' Alternates two modes: with DoPicd true it scans the full circle and asks
                        ' for a direction; with it false it steps DedDis along the best azimuth
                        ' near SelAng until none fits.
                        Do Until StpLop = True
                            If DoPicd = True Then
                                'Do If "Pan To Switch Point" checked then ensure point is still on screen
                                If PanSwp.Checked = True AndAlso ActEdt.Extents.Encloses(BegPnt, True) = False Then
                                    ActEdt.ZoomCenter(BegPnt, 0)
                                End If

                                'Create available directions
                                Dim DirAry As New List(Of Double)
                                'Step thru circle at 1 Degree increments to find available directions
                                For CurAzi As Double = 0 To 360
                                    Dim OutPnt As Point3d = BegPnt.PntPolar(CurAzi, 1, Double.MinValue)
                                    'Find elevation at point 1 unit out from beginning point
                                    SurElv = Surfaces.ElevAtPoint(OutPnt, SurNam.Text)
                                    If SurElv > -32000 Then
                                        OutPnt.SetElevAbsolute(SurElv)
                                        'Calculate grade at that point
                                        Dim NewSlp As Double = BegPnt.SlopeTo(OutPnt)
                                        'Check if grade is within tolerance of desired
                                        Dim CurTol As Double = Math.Abs((NewSlp * 100) - Grade)
                                        ' Tolerance is in percent points; with Grade 10 and DedTol
                                        ' 0.99 a slope of 0.105 gives 10.5, off by 0.5, and is
                                        ' kept.
                                        If CurTol < DedTol Then
                                            DirAry.Add(CurAzi)
                                        End If

                                    End If
                                Next

                                'If DirAry list over 1 element and less than 99 then draw directions
                                If DirAry.Count > 1 And DirAry.Count < 99 Then
                                    'Clear extraneous items
                                    ActEdt.Redraw(Nothing, 1)
                                    GrMarker(BegPnt, 1)
                                    For Each OutAzi As Double In DirAry
                                        GrArrow(BegPnt, OutAzi, 1)
                                    Next


                                    Dim DirOpt As New PromptPointOptions(vbCrLf & "DS> Pick Direction (Enter to End): ")
                                    DirOpt.BasePoint = BegPnt
                                    DirOpt.UseBasePoint = True
                                    DirOpt.AllowNone = True
                                    Dim DirRes = ActEdt.GetPoint(DirOpt)
                                    ' Enter returns None and ends the trace; any other non-OK
                                    ' status leaves DoPicd true, so the scan and prompt repeat
                                    ' from the same point.
                                    If DirRes.Status = PromptStatus.OK Then
                                        Dim NewPnt As Point3d = DirRes.Value
                                        Dim DirAng As Double = BegPnt.Azimuth(NewPnt)
                                        SelAng = DirAry.Closest(DirAng, False)
                                        DoPicd = False
                                    ElseIf DirRes.Status = PromptStatus.None Then
                                        StpLop = True
                                    End If
                                Else
                                    StpLop = True
                                End If
                            Else 'Do not pick direction
                                'Find direction closest to expected
                                Dim SmlAng As Double = -1
                                'Create list of candidate azimuths around the selected direction
                                'Do with 0.05 interval to +/- 2.5
                                Dim AngAry As New List(Of Double)
                                ' Candidate azimuths are spaced finest near SelAng and coarser
                                ' further out, up to 90 degrees either side, so small turns are
                                ' tested most finely.
                                GenDouble.AddRange(AngAry, SelAng - 2.5, SelAng + 2.5, 0.05)
                                'Do with 0.1 interval from +/- 2.5 to +/- 5
                                GenDouble.AddRange(AngAry, SelAng - 5, SelAng - 2.5, 0.1)
                                GenDouble.AddRange(AngAry, SelAng + 2.5, SelAng + 5, 0.1)
                                'Do with 0.25 interval from +/- 5 to +/- 15
                                GenDouble.AddRange(AngAry, SelAng - 10, SelAng - 5, 0.25)
                                GenDouble.AddRange(AngAry, SelAng + 5, SelAng + 10, 0.25)
                                GenDouble.AddRange(AngAry, SelAng - 15, SelAng - 10, 0.25)
                                GenDouble.AddRange(AngAry, SelAng + 10, SelAng + 15, 0.25)
                                'Do with 0.5 interval from +/- 15 to +/- 45
                                GenDouble.AddRange(AngAry, SelAng - 45, SelAng - 15, 0.5)
                                GenDouble.AddRange(AngAry, SelAng + 15, SelAng + 45, 0.5)
                                'Do with 0.5 interval from +/- 45 to +/- 90
                                GenDouble.AddRange(AngAry, SelAng - 90, SelAng - 45, 0.5)
                                GenDouble.AddRange(AngAry, SelAng + 45, SelAng + 90, 0.5)
                                'Step through AngAry to find the azimuth closest to the design grade

                                Dim SmlDif As Double = Double.MaxValue
                                ' Keeps the candidate with the smallest grade error within DedTol;
                                ' on a tie the earlier one in AngAry wins, which favours the fine
                                ' band near SelAng.
                                For Each TemAng As Double In AngAry
                                    Dim NewPnt As Point3d = BegPnt.PntPolar(TemAng, DedDis, Double.MinValue)
                                    SurElv = Surfaces.ElevAtPoint(NewPnt, SurNam.Text)
                                    If SurElv > -32000 Then
                                        NewPnt.SetElevAbsolute(SurElv)
                                        Dim NewSlp As Double = BegPnt.SlopeTo(NewPnt)
                                        Dim NewTol As Double = Math.Abs((NewSlp * 100) - Grade)

                                        If NewTol < DedTol AndAlso NewTol < SmlDif Then
                                            SmlDif = NewTol
                                            SmlAng = TemAng
                                        End If
                                    End If
                                Next

                                'Test Results
                                If SmlDif < Double.MaxValue Then
                                    'Draw that element

                                    SelAng = SmlAng
                                    ' The chosen point is rebuilt with a placeholder elevation
                                    ' that is replaced by the surface value before the check
                                    ' below.
                                    Dim NewPnt As Point3d = BegPnt.PntPolar(SelAng, DedDis, -9999)
                                    SurElv = Surfaces.ElevAtPoint(NewPnt, SurNam.Text)
                                    SetStatus(ActEdt, "Current Elevation: " & SurElv.ToString("F2"))
                                    NewPnt.SetElevAbsolute(SurElv)
                                    If SurElv > -32000 Then
                                        GrDraw(BegPnt, NewPnt, 1, False)
                                        GrdAry.Add(NewPnt)
                                        ' A MaxVal of 0 means no length limit; otherwise the step
                                        ' that first pushes the path length past MaxVal is still
                                        ' kept, and the trace then stops.
                                        If MaxVal.Value > 0 AndAlso GrdAry.Length(False) > MaxVal.Value Then
                                            StpLop = True
                                        End If
                                        BegPnt = NewPnt
                                        DoEvents()
                                    Else
                                        EchoString(ActEdt, "DS> Projected Point is Outside Surface Limits", True)
                                        StpLop = True
                                    End If
                                Else
                                    DoPicd = True
                                End If
                                DoEvents()
                            End If
                        Loop
                        ' Pairs with the Activate call made before the polyline method began.
                        Surfaces.Deactivate()
                    Else
                        EchoString(ActEdt, "DS> Error Obtaining Starting Elevation !!!", True)
                    End If
                End If
                EchoString(ActEdt, vbNewLine & vbNewLine, True)
                ' A lone start point makes no polyline; two or more are needed.
                If GrdAry.Count > 1 Then
                    Dim NewId As ObjectId = Nothing
                    ' The polyline is written and committed in its own transaction, which finishes
                    ' before the outer one.
                    Using NewTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim CurSpc As BlockTableRecord = ActDbs.ModelSpace(OpenMode.ForWrite)

                        Using Ply3d As New Polyline3d(Poly3dType.SimplePoly, GrdAry.ToCollection, False)
                            Ply3d.SetDatabaseDefaults()
                            CurSpc.AppendEntity(Ply3d)
                            NewTrn.AddNewlyCreatedDBObject(Ply3d, True)
                            NewId = Ply3d.ObjectId
                        End Using
                        NewTrn.Commit()
                    End Using
                End If

                Trans.Commit()
            End Using
        End If
        ' Clears the temporary arrows and markers whether or not a start point was picked.
        ActEdt.DrawClear
        ActEdt.UpdateScreen
        SetStatus(ActEdt, "")
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog is hidden while a distance is picked in the drawing and shown again afterwards,
    ''' whatever the prompt result.
    ''' </summary>
    Private Sub HorPik_Click(sender As Object, e As EventArgs) Handles HorPik.Click
        FormHide(ActEdt, Me, False)

        Dim DisOpt As New PromptDistanceOptions(vbCrLf & "DS> Distance:")
        DisOpt.AllowZero = False
        DisOpt.AllowNegative = False

        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        If DisRes.Status = PromptStatus.OK Then
            ' HorVal accepts only 0.1 to 500; a picked distance outside that range is taken
            ' as the nearer limit, as a typed one is.
            HorVal.Value = Math.Min(HorVal.Maximum, Math.Max(HorVal.Minimum, CDec(DisRes.Value)))
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Writes every setting under MapWorks and ObjKey; the names must match those read in
    ''' MainForm_Load, and HorVal is stored as HorDis.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PerGrd", PerGrd.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDis", HorVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxVal", MaxVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PanSwp", PanSwp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthPol", MthPol.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MthTin", MthTin.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TinDec", TinDec.Text)
    End Sub

    ''' <summary>
    ''' Restores saved settings, using as defaults a 10 percent grade, a 5 unit step, a 0.99
    ''' tolerance, no length limit and the polyline method.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'Set Theme
        If DarkTheme(ActEdt) = True Then
            GenForms.SetDark(Me, AppUseBlu)
        End If

        ' The product prefix is added to the title only when no debugger is attached.
        If Debugger.IsAttached = False Then
            Me.Text = ("MapWorks " & Me.Text)
        End If

        PerGrd.Value = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PerGrd", 10.0), Decimal)
        HorVal.Value = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDis", 5.0), Decimal)
        TolVal.Value = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 0.99), Decimal)
        MaxVal.Value = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxVal", 0.0), Decimal)
        PanSwp.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "PanSwp", True), Boolean)
        MthPol.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "MthPol", True), Boolean)
        MthTin.Checked = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "MthTin", False), Boolean)
        TinDec.Text = CType(GenRegistry.RegGetValue("MapWorks", ObjKey, "TinDec", "0.00"), String)

        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction   'Start transaction
            'Load Surface Files
            SurDic = Surfaces.GetNameDict
            SurNam.Items.AddRange(SurDic.KeyArray)
            If SurNam.Items.Count > 0 Then
                SurNam.Text = SurNam.Items.Item(0)
            Else
                Accept.Enabled = False
            End If
        End Using
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' A TIN surface enables and selects the TIN method; a GRID surface forces the polyline method
    ''' and disables TIN. Any other type leaves the choice unchanged.
    ''' </summary>
    Private Sub SurNam_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles SurNam.SelectedIndexChanged
        SurTyp.Text = SurDic.Item(SurNam.Text)
        If SurTyp.Text = "TIN" Then
            MthTin.Enabled = True
            MthTin.Checked = True
        ElseIf SurTyp.Text = "GRID" Then
            MthPol.Checked = True
            MthTin.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Handles both method buttons and enables only the inputs the checked method reads: step,
    ''' tolerance, distance pick and pan for the polyline method, decimal places for TIN.
    ''' </summary>
    Private Sub MthTin_CheckedChanged(sender As Object, e As EventArgs) Handles MthTin.CheckedChanged, MthPol.CheckedChanged
        HorLbl.Enabled = MthPol.Checked
        HorVal.Enabled = MthPol.Checked
        HorPik.Enabled = MthPol.Checked
        PolLbl.Enabled = MthPol.Checked
        TolVal.Enabled = MthPol.Checked
        TolPer.Enabled = MthPol.Checked

        PanSwp.Enabled = MthPol.Checked

        TinLbl.Enabled = MthTin.Checked
        TinDec.Enabled = MthTin.Checked
    End Sub

End Class
