' Four editor commands share one path: prompt for a selection filtered to linear figure types, ask
' keyword or number options, run the chosen test or edit on each selected object id inside a
' transaction on the active database, then commit and echo a summary. Each keyword answer is saved
' under a "MapWorks" registry subkey and read back as the default on the next run, so these stored
' values are the only state that carries from one run to the next. One command narrows the
' selection by area, elevation or length. One reverses figures to a chosen winding, one snaps
' figure vertices to nearby survey points, and one labels or tabulates per-figure measurements.
Imports System.Windows
Imports IntelliCAD.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.GraphicsSystem
Imports DotNetSupp

Partial Module FigCmdUtils
   '
   '
   Public Sub SelectBy()
      ' Clears the command help context before any prompt is shown; every command in this module
      ' starts this way.
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      ' Collects the ids that pass the chosen test. It stays empty if the user cancels any prompt,
      ' so the end of the method then reports that no qualifying figures were found.
      Dim FigIds As New List(Of ObjectId)
      SupExtEditor.ActEdt.WriteMessage( _
         vbLf & "DS> Select Figures To Evaluate ...")
      ' Build selection filter list
      Dim FltFig As New List(Of TypedValue)
      ' DxfCode.Start filters on entity type name, and the comma-separated list admits any of
      ' these six types, so other entity types cannot be picked.
      FltFig.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      Dim FigFlt As New SelectionFilter(FltFig.ToArray)
      ' Get user selection
      Dim SelFig As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FigFlt)
      If SelFig.Status = PromptStatus.OK Then
         Dim KeyOpt As New PromptKeywordOptions(vbCrLf & "DS> Method:")
         KeyOpt.Keywords.Add("Area")
         KeyOpt.Keywords.Add("Elevation")
         KeyOpt.Keywords.Add("Length")
         ' The default keyword is the answer saved on the last run under FigSelCmd\PriOpt, falling
         ' back to "Area" when nothing is stored yet.
         KeyOpt.Keywords.Default = _
            DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigSelCmd", "PriOpt", "Area")
         Dim PriOpt As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
         ' Either status is treated as a valid keyword answer; any other status, such as a cancel,
         ' skips all tests.
         If PriOpt.Status = PromptStatus.OK Or PriOpt.Status = PromptStatus.Keyword Then
            ' The answer is stored before the bound prompts, so it becomes the next default even
            ' if a later prompt is cancelled.
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigSelCmd", "PriOpt", PriOpt.StringResult)
            Select Case PriOpt.StringResult.ToUpper
               Case "AREA"
                  Dim AreaMin, AreaMax As Double
                  Dim GotArea As Boolean = False
                  Dim DblOpt0 As New PromptDoubleOptions(vbCrLf & "DS> Minimum Area:")
                  DblOpt0.DefaultValue = 0.0
                  Dim Res0 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt0)
                  If Res0.Status = PromptStatus.OK Then
                     Dim DblOpt1 As New PromptDoubleOptions(vbCrLf & "DS> Maximum Area:")
                     ' Integer.MaxValue (2147483647) serves as an open ceiling, so accepting both
                     ' defaults keeps every figure whose area is from 0 up to that value. Nothing
                     ' checks that min is at most max: with min 10 and max 5, no figure passes.
                     DblOpt1.DefaultValue = Integer.MaxValue
                     Dim Res1 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt1)
                     If Res1.Status = PromptStatus.OK Then
                        AreaMin = Res0.Value : AreaMax = Res1.Value
                        GotArea = True
                     End If
                  End If
                  ' GotArea is set only after both bounds are entered, so cancelling either prompt
                  ' skips the scan.
                  If GotArea Then
                     ' ObjectId.GetObject opens objects through the top transaction, so one must
                     ' be active during the loop; nothing is modified, and Commit simply ends it.
                     Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        For Each oId As ObjectId In SelFig.Value.GetObjectIds()
                           Dim FigArea As Double = SupExtCurve.Area2D(oId.GetObject(OpenMode.ForRead))
                           ' Both bounds are inclusive: with min 100 and max 500, a figure of 2D
                           ' area 100 is kept, and one of 500.01 is not.
                           If FigArea >= AreaMin AndAlso FigArea <= AreaMax Then FigIds.Add(oId)
                        Next
                        Tx.Commit()
                     End Using
                  End If
                  '
               Case "ELEVATION"
                  ' Flat keeps figures whose vertex elevations are all equal; Range keeps figures
                  ' whose whole elevation span lies inside the entered bounds.
                  Dim KeyOpt2 As New PromptKeywordOptions(vbCrLf & "DS> Option:")
                  KeyOpt2.Keywords.Add("Flat")  ' Keywords[0]
                  KeyOpt2.Keywords.Add("Range")  ' Keywords[1]
                  Dim OptRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt2)
                  If OptRes.Status = PromptStatus.OK Or OptRes.Status = PromptStatus.Keyword Then
                     ' GotKeys starts True, so Flat goes straight to the scan; Range resets it and
                     ' restores it only after both bounds are entered.
                     Dim GotKeys As Boolean = True
                     Dim MinElv, MaxElv As Double
                     If OptRes.StringResult.ToUpper = "RANGE" Then
                        GotKeys = False
                        Dim DblOpt0 As New PromptDoubleOptions(vbCrLf & "DS> Minimum Elevation:")
                        ' Integer.MinValue and Integer.MaxValue defaults make the range
                        ' effectively open at both ends.
                        DblOpt0.DefaultValue = Integer.MinValue
                        Dim Res0 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt0)
                        If Res0.Status = PromptStatus.OK Then
                           Dim DblOpt1 As New PromptDoubleOptions(vbCrLf & "DS> Maximum Elevation:")
                           DblOpt1.DefaultValue = Integer.MaxValue
                           Dim Res1 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt1)
                           If Res1.Status = PromptStatus.OK Then
                              MinElv = Res0.Value : MaxElv = Res1.Value
                              GotKeys = True
                           End If
                        End If
                     End If
                     If GotKeys Then
                        Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                           For Each oId As ObjectId In SelFig.Value.GetObjectIds()
                              ' The lowest and highest vertex elevations of each figure are the
                              ' only values the two tests use.
                              Dim Elvs As List(Of Double) = GenFigures.GetData(oId.GetObject(OpenMode.ForRead)).Elevations
                              Dim ElvMin As Double = DotNetSupp.GenDouble.Minimum(Elvs)
                              Dim ElvMax As Double = DotNetSupp.GenDouble.Maximum(Elvs)
                              If OptRes.StringResult.ToUpper = "FLAT" Then
                                 ' The comparison is exact, with no tolerance: elevations 10.0 and
                                 ' 10.0000001 make a figure not flat.
                                 If ElvMin.Equals(ElvMax) Then FigIds.Add(oId)
                              ElseIf OptRes.StringResult.ToUpper = "RANGE" Then
                                 ' Both extremes must lie inside: with bounds 0 to 100, a figure
                                 ' spanning 50 to 120 is rejected because 120 exceeds 100, even
                                 ' though part of it is inside.
                                 If ElvMin >= MinElv AndAlso ElvMax <= MaxElv Then FigIds.Add(oId)
                              End If
                           Next
                           Tx.Commit()
                        End Using
                     End If
                  End If
                  '
               Case "LENGTH"
                  Dim DistMin, DistMax As Double
                  Dim GotDst As Boolean = False
                  ' Same inclusive-bounds pattern as the area test, applied to 2D length.
                  Dim DblOpt0 As New PromptDoubleOptions(vbCrLf & "DS> Minimum Length:")
                  DblOpt0.DefaultValue = 0.0
                  Dim Res0 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt0)
                  If Res0.Status = PromptStatus.OK Then
                     Dim DblOpt1 As New PromptDoubleOptions(vbCrLf & "DS> Maximum Length:")
                     DblOpt1.DefaultValue = Integer.MaxValue
                     Dim Res1 As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt1)
                     If Res1.Status = PromptStatus.OK Then
                        DistMin = Res0.Value : DistMax = Res1.Value
                        GotDst = True
                     End If
                  End If
                  If GotDst Then
                     Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        For Each oId As ObjectId In SelFig.Value.GetObjectIds()
                           Dim FigLen As Double = SupExtCurve.Length2D(oId.GetObject(OpenMode.ForRead))
                           If FigLen >= DistMin AndAlso FigLen <= DistMax Then FigIds.Add(oId)
                        Next
                        Tx.Commit()
                     End Using
                  End If
            End Select
         End If
      End If
      '
      ' Set values of selected figures
      If FigIds.Count > 0 Then
         ' Only qualifying ids are passed on, and a cancel or an empty result both lead to the
         ' same message below.
         SupExtEditor.SetSelection(SupExtEditor.ActEdt, FigIds)
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & FigIds.Count & ") Figures Selected", True)
      Else
         SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Figures Found !!!", True)
      End If
   End Sub
   '
   Public Sub SetClkWise()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      SupExtEditor.ActEdt.WriteMessage( _
         vbLf & "DS> Select Figures ...")
      ' Build selection filter list
      Dim FltFig As New List(Of TypedValue)
      ' Removing "ARC," leaves the other five types, so arcs cannot be selected for this command.
      FltFig.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE".Replace("ARC,", "")))
      Dim FigFlt As New SelectionFilter(FltFig.ToArray)
      ' Get user selection
      Dim SelFig As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FigFlt)
      If SelFig.Status = PromptStatus.OK Then
         Dim KeyOpt As New PromptKeywordOptions(vbCrLf & "DS> Set Direction to:")
         KeyOpt.Keywords.Add("clockWise")
         KeyOpt.Keywords.Add("Counterclockwise")
         KeyOpt.Keywords.Default = _
            DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigSetClk", "PriOpt", "clockWise")
         Dim PriOpt As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
         If PriOpt.Status = PromptStatus.OK Or PriOpt.Status = PromptStatus.Keyword Then
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigSetClk", "PriOpt", PriOpt.StringResult)
            ' The comparison is exact and case-sensitive; any other answer, such as
            ' "Counterclockwise", sets CwFlg to False, meaning counterclockwise is wanted.
            Dim CwFlg As Boolean = IIf(PriOpt.StringResult = "clockWise", True, False)
            '
            Dim ClsCnt As Integer = 0
            Dim OpnCnt As Integer = 0
            Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
               For Each oId As ObjectId In SelFig.Value.GetObjectIds()
                  ' Opened for write through the transaction because the figure may be reversed or
                  ' given a new origin.
                  Dim Fig As Entity = Tx.GetObject(oId, OpenMode.ForWrite)
                  Dim Pts As List(Of Point3d) = GenFigures.GetData(Fig).Points
                  ' The area is rounded to 5 decimals, so an area of 0.000004 becomes 0.0. A zero
                  ' area gives no winding to test, so such figures are instead made to run west to
                  ' east whatever direction was asked for.
                  If DotNetSupp.GenDouble.RoundTo(SupExtPoint3d.Area(Pts), 5).Equals(0.0) Then
                     ' Straight line
                     If SupExtPoint3d.First(Pts).X > SupExtPoint3d.Last(Pts).X Then
                        GenFigures.FigReverse(oId)
                        OpnCnt += 1
                     End If
                     '
                  Else
                     ' A figure is reversed only when its current winding differs from the
                     ' requested one; matching figures are left as they are.
                     If SupExtPoint3d.Clockwise(Pts) <> CwFlg Then
                        GenFigures.FigReverse(oId)
                        If SupExtEntity.IsClosed(Fig) Then
                           ' Pts was captured before the reversal, so Pts(0) is the original start
                           ' vertex; resetting the origin to it keeps a closed figure starting at
                           ' the same place after its direction flips.
                           GenFigures.FigOrigin(oId, Pts(0))
                           ClsCnt += 1
                        Else
                           ' Open figure
                           OpnCnt += 1
                        End If
                     End If
                  End If
               Next
               ' All reversals are committed together in one transaction.
               Tx.Commit()
            End Using
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Processed (" & ClsCnt & ") Closed Figures, (" & OpnCnt & ") Open Figures.", True)
         End If
      End If
   End Sub
   '
   Public Sub VertexSnap()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      ' DspStr is the registry subkey that holds both saved settings of this command.
      Dim DspStr As String = "FigSnpPts"
      '
      Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
         SupExtEditor.ActEdt.WriteMessage( _
            vbLf & "DS> Select Figures ...")
         ' Build selection filter list
         Dim FltFig As New List(Of TypedValue)
         FltFig.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
         Dim FigFlt As New SelectionFilter(FltFig.ToArray)
         ' Get user selection
         Dim SelFig As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FigFlt)
         If SelFig.Status = PromptStatus.OK Then
            ' AllowZero permits a tolerance of 0, which snaps a vertex only to a survey point at
            ' distance 0.
            Dim PrmDbl As New PromptDistanceOptions(vbCrLf & "DS> Snap Tolerance:")
            PrmDbl.AllowZero = True
            ' The last tolerance is the default, with 0.01 used on first run.
            PrmDbl.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DspStr, "TolVal", 0.01)
            Dim PrmRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(PrmDbl)
            If PrmRes.Status = PromptStatus.OK Then
               '
               Dim PrmStr As New PromptKeywordOptions(vbCrLf & "DS> Grade Remaining Points:")
               PrmStr.Keywords.Add("Yes")
               PrmStr.Keywords.Add("No")
               PrmStr.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", DspStr, "GrdOpt", "No")
               Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(PrmStr)
               If StrRes.Status = PromptStatus.OK Or StrRes.Status = PromptStatus.Keyword Then
                  '
                  DotNetSupp.GenRegistry.RegPutValue("MapWorks", DspStr, "TolVal", PrmRes.Value)
                  DotNetSupp.GenRegistry.RegPutValue("MapWorks", DspStr, "GrdOpt", StrRes.StringResult)
                  '
                  For Each FigId As ObjectId In SelFig.Value.GetObjectIds()
                     Dim FigMod As Boolean = False
                     Dim Fig As Entity = Tx.GetObject(FigId, OpenMode.ForWrite)
                     ' Candidate survey points are limited to those crossing the figure's extents
                     ' grown by 1.1 times the tolerance; a tolerance of 0.5 grows them by 0.55.
                     Dim Pts As List(Of SurveyPoint) = Points.GetCrossing(SupExtExtents3d.ExpandBy(Fig.GeometricExtents, PrmRes.Value * 1.1))
                     Dim FigVcs As List(Of Vertex3d) = GenFigures.GetData(Fig)
                     For Each FigVtx As Vertex3d In FigVcs
                        Dim VtxPnt3d As New Point3d
                        ' Starting at Double.MaxValue makes the first candidate the nearest so
                        ' far; with no candidates, the distance stays at MaxValue and the vertex
                        ' is not moved.
                        Dim VtxDst3d As Double = Double.MaxValue
                        For Each PntEnt As SurveyPoint In Pts
                           Dim FigDst As Double = SupExtPoint3d.DistanceTo(FigVtx.Point, PntEnt.Location, False)
                           ' Strict less-than means that, of two equally near points, the one met
                           ' first is kept.
                           If FigDst < VtxDst3d Then
                              VtxPnt3d = PntEnt.Location
                              VtxDst3d = FigDst
                           End If
                        Next
                        ' Inclusive: a point exactly at the tolerance distance still snaps, and
                        ' the vertex takes the point's full location, Z included.
                        If VtxDst3d <= PrmRes.Value Then
                           FigVtx.Point = VtxPnt3d
                           FigMod = True
                        End If
                     Next
                     ' With "Yes", the vertex data is written back for every figure, even when no
                     ' vertex snapped; with "No", only figures that changed are written.
                     If StrRes.StringResult = "Yes" Then GenFigures.SetData(Fig, FigVcs)
                     If FigMod Then GenFigures.SetData(Fig, FigVcs)
                  Next
               End If
            End If
         End If
         Tx.Commit()
      End Using
   End Sub
   '
   Public Sub Statistics()
      SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
      ' PriDsp is the registry subkey for both the primary and the secondary option.
      Dim PriDsp As String = "FigExtInf"
      SupExtEditor.ActEdt.WriteMessage( _
         vbLf & "DS> Select Figures ...")
      ' Build selection filter list
      Dim FltFig As New List(Of TypedValue)
      FltFig.Add(New TypedValue(CInt(DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      Dim FigFlt As New SelectionFilter(FltFig.ToArray)
      ' Get user selection
      Dim SelFig As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(FigFlt)
      If SelFig.Status = PromptStatus.OK Then
         '
         ' Get primary option
         Dim KeyOpt As New PromptKeywordOptions(vbCrLf & "DS> Option:")
         KeyOpt.Keywords.Add("Label")
         KeyOpt.Keywords.Add("Report")
         ' "eXit" matches no Case below, so choosing it ends the command after it is saved as the
         ' next default.
         KeyOpt.Keywords.Add("eXit")
         KeyOpt.Keywords.Default = _
            DotNetSupp.GenRegistry.RegGetValue("MapWorks", PriDsp, "PriOpt", "Report")
         Dim PriOpt As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
         ' Only OK is accepted here, unlike the other commands, which also accept the Keyword
         ' status.
         If PriOpt.Status = PromptStatus.OK Then
            ' Copying the ids into a list gives the count used to size the progress display.
            Dim FigSel As New List(Of ObjectId)(SelFig.Value.GetObjectIds())
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", PriDsp, "PriOpt", PriOpt.StringResult)
            Select Case PriOpt.StringResult
               Case "Label"
                  '
                  ' Get secondary options
                  Dim KeyOpt2 As New PromptKeywordOptions(vbCrLf & "DS> Label:")
                  KeyOpt2.Keywords.Add("boxHgt")
                  KeyOpt2.Keywords.Add("boxWid")
                  KeyOpt2.Keywords.Add("Ctrpnt")
                  KeyOpt2.Keywords.Add("Gapmax")
                  KeyOpt2.Keywords.Add("segMin")
                  KeyOpt2.Keywords.Add("Segmax")
                  KeyOpt2.Keywords.Default = _
                     DotNetSupp.GenRegistry.RegGetValue("MapWorks", PriDsp, "SecOpt", "Gapmax")
                  Dim SecOpt As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt2)
                  If SecOpt.Status = PromptStatus.OK Then
                     ' The current text size scales the offsets of the dimensions placed below.
                     Dim TxtSiz As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt)
                     DotNetSupp.GenRegistry.RegPutValue("MapWorks", PriDsp, "SecOpt", SecOpt.StringResult)
                     '
                     Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        ' Model space is opened for write so that new dimensions can be appended
                        ' to it.
                        Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        ' Progress is initialised with the figure count, bumped once per figure
                        ' and stopped after the loop.
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", FigSel.Count)
                        For Each oId As ObjectId In FigSel
                           ' Get figure data
                           Dim OdbEnt As Entity = oId.GetObject(OpenMode.ForRead)
                           Dim VtxNam As String = GenFigures.GetNameDesc(OdbEnt).Item1
                           Dim VtxPts As List(Of Point3d) = GenFigures.GetData(OdbEnt).Points
                           Dim GeoExt As Extents3d = OdbEnt.GeometricExtents
                           Select Case SecOpt.StringResult
                              Case "boxHgt"
                                 ' The dimension runs along the right edge of the extents, moved
                                 ' east by five text sizes; a text size of 2 places it 10 units
                                 ' east.
                                 SupExtBlockRec.AddDimAli(ModSpc, _
                                    SupExtPoint3d.East(SupExtExtents3d.LowerRight(GeoExt), TxtSiz * 5), _
                                    SupExtPoint3d.East(SupExtExtents3d.UpperRight(GeoExt), TxtSiz * 5), "")
                              Case "boxWid"
                                 ' The dimension runs along the bottom edge of the extents, moved
                                 ' south by one text size.
                                 SupExtBlockRec.AddDimAli(ModSpc, _
                                    SupExtPoint3d.South(SupExtExtents3d.LowerLeft(GeoExt), TxtSiz), _
                                    SupExtPoint3d.South(SupExtExtents3d.LowerRight(GeoExt), TxtSiz), "")
                              Case "Ctrpnt"
                                 ' The marker is placed at the centroid, labelled with the figure
                                 ' name and with a note of its coordinates to 3 decimals.
                                 Dim CrtVal As Point3d = SupExtPoint3d.Centroid(VtxPts, SupExtPoint3d.CentroidMethod.AlwaysInside)
                                 Dim CrtPnt As New Point3d(CrtVal.X, CrtVal.Y, CrtVal.Z)
                                 Dim TxtStr As String = VtxNam
                                 Dim NotStr As String = SupExtPoint3d.ToStringXYZ(CrtVal, "F3")
                                 ' Place text marker
                                 Dim oEnt As Entity = GeoMarker.Add(New GeoMarker.MarkerData() With {.InsPnt = CrtPnt, .TxtStr = TxtStr, .NotStr = NotStr}).GetObject(OpenMode.ForWrite)
                              Case "Gapmax"
                                 ' The second argument picks the extreme: the report below uses -1
                                 ' for its GapMin and SegMin columns and 1 for GapMax and SegMax.
                                 Dim PtPair As SupExtPoint3d.Point3dPair = GenFigures.FigGapMinMax(oId, 1)
                                 Dim NewDim As AlignedDimension = SupExtBlockRec.AddDimAli(ModSpc, PtPair.Item1, PtPair.Item2, "")
                                 ' Dimse1 and Dimse2 suppress both extension lines, so only the
                                 ' dimension line between the two points is drawn.
                                 NewDim.Dimse1 = True
                                 NewDim.Dimse2 = True
                              Case "segMin"
                                 Dim PtPair As SupExtPoint3d.Point3dPair = GenFigures.FigSegMinMax(oId, -1)
                                 Dim NewDim As AlignedDimension = SupExtBlockRec.AddDimAli(ModSpc, PtPair.Item1, PtPair.Item2, "")
                                 NewDim.Dimse1 = True
                                 NewDim.Dimse2 = True
                              Case "Segmax"
                                 Dim PtPair As SupExtPoint3d.Point3dPair = GenFigures.FigSegMinMax(oId, 1)
                                 Dim NewDim As AlignedDimension = SupExtBlockRec.AddDimAli(ModSpc, PtPair.Item1, PtPair.Item2, "")
                                 NewDim.Dimse1 = True
                                 NewDim.Dimse2 = True
                           End Select
                           SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        Tx.Commit()
                     End Using
                  End If
               Case "Report"
                  Using GridReq As New Forms.DataGridView
                     GridReq.AllowUserToAddRows = False  ' Get rid of blank line at end of grid
                     GridReq.RowHeadersVisible = False   ' Get rid of left column header selection
                     ' The column order must match the order of values in the object array given
                     ' to Rows.Add below.
                     GridReq.Columns.Add("COL000", "FigNam")
                     GridReq.Columns.Add("COL001", "VtxCnt")
                     GridReq.Columns.Add("COL002", "ClkWis")
                     GridReq.Columns.Add("COL003", "BoxWid")
                     GridReq.Columns.Add("COL004", "BoxHgt")
                     GridReq.Columns.Add("COL005", "GapMin")
                     GridReq.Columns.Add("COL006", "GapMax")
                     GridReq.Columns.Add("COL007", "SegMin")
                     GridReq.Columns.Add("COL008", "SegMax")
                     GridReq.Columns.Add("COL009", "CtrPnt")
                     '
                     Using Tx As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                        SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", FigSel.Count)
                        For Each oId As ObjectId In FigSel
                           ' Get figure data
                           Dim OdbEnt As Entity = oId.GetObject(OpenMode.ForRead)
                           Dim VtxNam As String = GenFigures.GetNameDesc(OdbEnt).Item1
                           Dim VtxPts As List(Of Point3d) = GenFigures.GetData(OdbEnt).Points
                           Dim GeoExt As Extents3d = OdbEnt.GeometricExtents
                           ' Calculate parameters
                           Dim GapMin As String = GenFigures.FigGapMinMax(oId, -1).Distance2D.ToString("F3")
                           Dim GapMax As String = GenFigures.FigGapMinMax(oId, 1).Distance2D.ToString("F3")
                           Dim SegMin As String = GenFigures.FigSegMinMax(oId, -1).Distance2D.ToString("F3")
                           Dim SegMax As String = GenFigures.FigSegMinMax(oId, 1).Distance2D.ToString("F3")
                           Dim CrtPnt As String = SupExtPoint3d.ToStringXYZ(SupExtPoint3d.Centroid(VtxPts, SupExtPoint3d.CentroidMethod.AlwaysInside), "F3")
                           ' Add to grid
                           GridReq.Rows.Add(New Object() { _
                              VtxNam, VtxPts.Count, SupExtPoint3d.Clockwise(VtxPts), _
                              SupExtExtents3d.Width(GeoExt).ToString("F3"), _
                              SupExtExtents3d.Height(GeoExt).ToString("F3"), _
                              GapMin, GapMax, SegMin, SegMax, CrtPnt})
                           SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                        Tx.Commit()
                     End Using
                     ' Display the grid
                     SupExtDataGrid.PromptOutput(GridReq)
                  End Using
            End Select
         End If
      End If
   End Sub
   '
End Module
