' Builds stage-volume tables and a stage-volume graph from contour polylines that sit at their
' elevations. A set comes either from a named group picked in GrpLst or from polylines the user
' selects, which are put into a temporary group. In both cases ProcessSet reads the group through
' ElevAreaData or ContVolData, chosen by the TbrMth method, and fills WrkGrd. ProcessSet also
' stores each elevation with its cumulative volume in GraLst, which GraphGenerate later draws into
' a new block inserted at a picked point. The method, volume division, elevation increment and
' scale are loaded from the registry on load and saved on close.
Imports DotNetSupp
Imports Teigha.ApplicationServices
Imports Teigha.BoundaryRepresentation
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.GraphicsInterface
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports IntelliCAD.Geometry
Imports IntelliCAD.DatabaseServices
Imports AppSupport

Public Class PlcVolumes

   ''' <summary>
   ''' Used both as the registry section for the saved settings and as the help topic passed to
   ''' ShowHelp.
   ''' </summary>
   Private ObjKey As String = "PlcVolCal"
   ''' <summary>
   ''' Reused for every graph point: ProcessSet sets Item1 to the elevation and Item2 to the
   ''' cumulative volume before each add to GraLst.
   ''' </summary>
   Private GraRec As New GenDouble.DoublePair
   ''' <summary>
   ''' ProcessSet fills this with one pair per table row, in ascending elevation. GraphGenerate
   ''' draws from it, and the graph button does nothing while it is empty.
   ''' </summary>
   Private GraLst As New Generic.List(Of GenDouble.DoublePair)

   ''' <summary>
   ''' Holds a group name without its "DSCG_" prefix. When set before the form loads, that group is
   ''' selected and calculated at once.
   ''' </summary>
   Public UseGrp As String = ""

   Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As EventArgs)
      Close()
   End Sub

   ''' <summary>
   ''' The prefix is put back here because the list shows group names with their first five
   ''' characters removed. TbrMth_SelectedIndexChanged also calls this handler directly to
   ''' recalculate when the method changes.
   ''' </summary>
   Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
      Dim GrpNam As String

      If GenStrings.IsValid(GrpLst.Text) Then
         GrpNam = "DSCG_" & GrpLst.Text
         Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim SetGrp As Group = GroupByName(GrpNam)
            ProcessSet(SetGrp.ObjectId)
            ActTrn.Commit()
         End Using
      End If
   End Sub

   Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

      ' Saved as the text exactly as typed. MainForm_Load reads the same four keys back and
      ' supplies defaults when they are missing.
      GenRegistry.RegPutValue("MapWorks", ObjKey, "TbrMth", TbrMth.Text)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "HorDiv", HorDiv.Text)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvInc", ElvInc.Text)
      GenRegistry.RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)

   End Sub

   Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Escape Then Close()
   End Sub

   Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Dim GrpNam As String

      If ActEdt.DarkTheme Then SetDark(Me, AppUseBlu)

      If Not Debugger.IsAttached Then Text = "MapWorks " & Text

      ' The defaults are the ContourArea method, a horizontal division of 1000, an elevation
      ' increment of 1.0 and a scale factor of 10.0.
      TbrMth.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "TbrMth", "ContourArea")
      HorDiv.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorDiv", "1000")
      ElvInc.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvInc", "1.0")
      SclFac.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "SclFac", "10.0")

      Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction

         ' Each name loses its first five characters, which is the length of the "DSCG_" prefix
         ' that GrpLst_SelectedIndexChanged adds back.
         For Each GrpNam In GroupList()
            GrpLst.Items.Add(GrpNam.Substring(5))
         Next

         GrpLst.Enabled = (GrpLst.Items.Count > 0)

         ActTrn.Commit()

      End Using

      ' The graph button stays off until ProcessSet has filled GraLst and turns it on.
      GraStr.Enabled = False

      Me.KeyPreview = True

      ' Assigning a name that matches a list item selects it, so the selection handler calculates
      ' that group while the form opens.
      If GenStrings.IsValid(UseGrp) Then
         GrpLst.Text = UseGrp
      End If

   End Sub

   Private Sub SelPol_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles SelPol.Click
      Dim ValLst As List(Of TypedValue)
      Dim SelFil As SelectionFilter
      Dim PrmRes As PromptSelectionResult
      Dim SetGrp As Group

      ' The form is hidden and disabled so the user can pick objects in the drawing, then it is
      ' shown again whether or not the selection succeeded.
      Me.Hide()
      Me.Enabled = False

      ActEdt.WriteMessage(vbLf & "DS> Select Polylines ...")

      'Set object type filter:
      ValLst = New List(Of TypedValue)
      ' Only lightweight polylines pass the filter, so the group built below holds only objects
      ' that the area functions read as Polyline.
      ValLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
      SelFil = New SelectionFilter(ValLst.ToArray())

      'Get all objects that match the filter:
      PrmRes = ActEdt.GetSelection(SelFil)
      If PrmRes.Status = PromptStatus.OK Then
         ' Clearing the group choice empties GrpLst.Text. A later method change therefore does not
         ' recalculate a named group in place of this selection.
         GrpLst.SelectedIndex = -1
         Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The temporary group is named with a date-time key and filled with the picked ids, so
            ' ProcessSet can treat it like a named group. It is erased in the same transaction
            ' once the table has been built.
            SetGrp = SupExtGroup.GroupAdd(GenDateTime.DateTimeKey(Nothing), "")
            SetGrp.AddObjectIds(PrmRes.Value.GetObjectIds)
            ProcessSet(SetGrp.ObjectId)
            SetGrp.Erase()
            SetGrp.Dispose()
            ActTrn.Commit()
         End Using
      End If

      Me.Enabled = True
      Me.Show()

   End Sub

   Private Sub ShoHlp_Click(ByVal Sender As System.Object, ByVal e As EventArgs) Handles ShoHlp.Click
      ActEdt.ShowHelp(ObjKey)
   End Sub

   ''' <summary>
   ''' The export buttons pass the current grid contents to WrkGrd's own output routines. None of
   ''' them recalculate the table.
   ''' </summary>
   Private Sub TbrBro_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TbrBro.Click
      WrkGrd.SendToBrowser()
   End Sub
   Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TbrCpy.Click
      WrkGrd.SendToClipboard()
   End Sub
   Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrExl.Click
      WrkGrd.SendToExcel(False)
   End Sub
   Private Sub TbrGra_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles TbrGra.Click
      If GraLst.Count > 0 Then
         GraphGenerate()
      End If
   End Sub

   ''' <summary>
   ''' Only a group named in the list is recalculated. A table built from a picked selection stays
   ''' as it is, because its temporary group has been erased.
   ''' </summary>
   Private Sub TbrMth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TbrMth.SelectedIndexChanged
      If GenStrings.IsValid(GrpLst.Text) Then
         GrpLst_SelectedIndexChanged(Nothing, Nothing)
      End If
   End Sub

   Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TbrSav.Click
      WrkGrd.SendToFile()
   End Sub
   Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
      WrkGrd.SendToTable()
   End Sub

   Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrWrd.Click
      WrkGrd.SendToWord(False)
   End Sub

   ''' <summary>
   ''' Per-elevation record for ContourArea: the net area, the mean of this area and the one below,
   ''' the thickness to the contour below, the depth above the lowest contour, the slice volume and
   ''' the running total. On the lowest contour every field except RecAre and StaDep stays zero.
   ''' </summary>
   Private Structure AverageArea
      Dim RecAre As Double
      Dim AvgAre As Double
      Dim CmpThk As Double
      Dim StaDep As Double
      Dim RecVol As Double
      Dim TotVol As Double
   End Structure

   ''' <summary>
   ''' Per-elevation record for TrueVolume, with the same meanings as AverageArea but without the
   ''' area fields.
   ''' </summary>
   Private Structure ContVolume
      Dim CmpThk As Double
      Dim StaDep As Double
      Dim RecVol As Double
      Dim TotVol As Double
   End Structure

   ''' <summary>
   ''' Clears and rebuilds WrkGrd and GraLst from the group PrcOid, using the method named in
   ''' TbrMth. If the text matches neither method, the grid is left with no columns. Callers must
   ''' have a transaction open, because the helper functions open the group and its polylines with
   ''' GetObject.
   ''' </summary>
   Private Sub ProcessSet(ByVal PrcOid As ObjectId)
      Dim WrkRow As Integer, IntIdx As Integer

      WrkGrd.SuspendLayout()
      WrkGrd.Rows.Clear()
      WrkGrd.Columns.Clear()
      GraLst.Clear()

      If TbrMth.Text = "ContourArea" Then

         ColumnAdd(WrkGrd, "Contour", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Area", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "AvgArea", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Thick", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Depth", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Volume", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Cumulative", GetType(Double), 6, "0.00")

         Dim ConAre As Generic.Dictionary(Of Double, AverageArea)

         ' Rows appear in the order the dictionary enumerates its entries, which is the ascending
         ' elevation order in which ElevAreaData added them.
         ConAre = ElevAreaData(PrcOid, Nothing)
         For Each kvp In ConAre
            WrkRow = WrkGrd.Rows.Add
            WrkGrd.Item(0, WrkRow).Value = kvp.Key
            WrkGrd.Item(1, WrkRow).Value = kvp.Value.RecAre
            ' Row 0 is the lowest contour and has no slice below it. Only its elevation and area
            ' are filled, and the other cells are greyed.
            If WrkRow > 0 Then
               WrkGrd.Item(2, WrkRow).Value = kvp.Value.AvgAre
               WrkGrd.Item(3, WrkRow).Value = kvp.Value.CmpThk
               WrkGrd.Item(4, WrkRow).Value = kvp.Value.StaDep
               WrkGrd.Item(5, WrkRow).Value = kvp.Value.RecVol
               WrkGrd.Item(6, WrkRow).Value = kvp.Value.TotVol
            Else
               For IntIdx = 2 To WrkGrd.ColumnCount - 1
                  WrkGrd.Item(IntIdx, WrkGrd.Rows.Count - 1).Style.BackColor = Drawing.Color.LightGray
               Next
            End If
            ' The lowest contour adds a point with zero volume, so the graph starts at the bottom
            ' elevation.
            GraRec.Item1 = kvp.Key
            GraRec.Item2 = kvp.Value.TotVol
            GraLst.Add(GraRec)
         Next
      ElseIf TbrMth.Text = "TrueVolume" Then

         ColumnAdd(WrkGrd, "Elevation", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Thick", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Depth", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Volume", GetType(Double), 6, "0.00")
         ColumnAdd(WrkGrd, "Cumulative", GetType(Double), 6, "0.00")

         Dim TruVol As Generic.Dictionary(Of Double, ContVolume)

         TruVol = ContVolData(PrcOid)
         For Each kvp In TruVol
            WrkRow = WrkGrd.Rows.Add
            WrkGrd.Item(0, WrkRow).Value = kvp.Key
            ' As in the ContourArea branch, the first row has no slice below it, so only its
            ' elevation is shown.
            If WrkRow > 0 Then
               WrkGrd.Item(1, WrkRow).Value = kvp.Value.CmpThk
               WrkGrd.Item(2, WrkRow).Value = kvp.Value.StaDep
               WrkGrd.Item(3, WrkRow).Value = kvp.Value.RecVol
               WrkGrd.Item(4, WrkRow).Value = kvp.Value.TotVol
            Else
               For IntIdx = 1 To WrkGrd.ColumnCount - 1
                  WrkGrd.Item(IntIdx, WrkGrd.Rows.Count - 1).Style.BackColor = Drawing.Color.LightGray
               Next
            End If
            GraRec.Item1 = kvp.Key
            GraRec.Item2 = kvp.Value.TotVol
            GraLst.Add(GraRec)
         Next
      End If

      WrkGrd.CurrentCell = Nothing
      WrkGrd.AutoResizeColumns()
      WrkGrd.ResumeLayout()

      ' Turning the graph button on here pairs it with GraLst, which was just refilled.
      GraStr.Enabled = True

   End Sub

   ''' <summary>
   ''' Returns one AverageArea per contour elevation, worked out by the average end area method
   ''' between neighbouring levels. Anything other than a Group yields an empty dictionary.
   ''' </summary>
   Private Function ElevAreaData(ByVal PrcOid As ObjectId, ByVal PikPnt As Point3d) As Generic.Dictionary(Of Double, AverageArea)
      Dim PolLst As New Generic.List(Of Polyline)
      Dim TagOid As ObjectId
      Dim WrkPol As Polyline
      Dim GrpStr As String
      Dim WrkGrp As Group

      ' Only when PrcOid opens as a Group are its members read. Any other object leaves PolLst
      ' empty.
      GrpStr = GenStrings.SplitLast(PrcOid.GetObject(OpenMode.ForRead).GetType.ToString, "")

      If GrpStr = "Group" Then
         WrkGrp = PrcOid.GetObject(OpenMode.ForRead)
         For Each TagOid In WrkGrp.ObjectIds
            WrkPol = TagOid.GetObject(OpenMode.ForRead)
            PolLst.Add(WrkPol)
         Next
      End If

      Dim ConAre As New Generic.Dictionary(Of Double, AverageArea)
      Dim ConSum As New Generic.Dictionary(Of Double, Double)
      Dim ElvLst As New Generic.List(Of Double)
      Dim PrvAre As Double, PrvElv As Double, ConVol As Double
      Dim TotVol As Double
      Dim ConSet As Generic.List(Of Curve)

      If PolLst.Count > 0 Then

         For Each WrkPol In PolLst
            ' ConSum.Add below requires each elevation in ElvLst to appear only once.
            GenDouble.CheckAdd(ElvLst, WrkPol.Elevation)
         Next
         ' Sorting makes every later dictionary keyed from the lowest level up, and makes
         ' ElvLst(0) the base for depths.
         ElvLst.Sort()

         For Each WrkElv In ElvLst
            Dim ConCt As Integer = 0
            Dim ElvAre As Double = 0
            For Each WrkPol In PolLst
               ' Elevations are compared exactly, so contours whose elevations differ by any
               ' amount count as separate levels.
               If WrkPol.Elevation.Equals(WrkElv) Then
                  ' With one contour at this level, ElvAre is its area. With several, this value
                  ' is not used and the net area is computed below instead.
                  ElvAre = WrkPol.Area
                  ConCt = ConCt + 1
               End If
            Next
            ' With several contours at one elevation, a contour enclosed by an even number of the
            ' others adds its area, and one enclosed by an odd number subtracts it. An outer 100
            ' around a 20 island gives 100 - 20 = 80. Two separate contours of 50 and 30 give 80.
            If ConCt = 1 Then
               'Contour Encloses no other contours - add record
               ConSum.Add(WrkElv, ElvAre)
            Else
               ConSet = New Generic.List(Of Curve)
               For Each WrkPol In PolLst
                  If WrkPol.Elevation.Equals(WrkElv) Then
                     ConSet.Add(WrkPol)
                  End If
               Next

               Dim PasLst As List(Of Boolean)
               Dim SumAre As Double = 0.0
               Dim IdxOne As Integer
               Dim IdxTwo As Integer
               ' For each contour, the loop collects whether each other contour at the level
               ' encloses it. The number of true results decides its sign.
               For IdxOne = 0 To ConSet.Count - 1
                  PasLst = New List(Of Boolean)
                  Dim ConCur As Curve = ConSet.Item(IdxOne)
                  For IdxTwo = 0 To ConSet.Count - 1
                     If Not IdxTwo.Equals(IdxOne) Then
                        Dim PasCur As Curve = ConSet.Item(IdxTwo)
                        PasLst.Add(PasCur.Encloses(ConCur))
                     End If
                  Next
                  If PasLst.FindAll(Function(PasVal) PasVal).Count Mod 2 = 0 Then
                     'Outer boundary at even nesting depth - add to total
                     SumAre += ConCur.Area
                  Else
                     'Island at odd nesting depth - subtract from total
                     SumAre -= ConCur.Area
                  End If
               Next
               ConSum.Add(WrkElv, SumAre)
            End If
         Next

         Dim RecCnt As Integer = 0
         Dim PasDic As New Generic.Dictionary(Of Double, Double)
         For Each kvp In ConSum
            ' The absolute value is taken so that every stored area is non-negative.
            PasDic.Add(kvp.Key, Math.Abs(kvp.Value))
         Next

         ' With net areas of 100 at 10, 60 at 12 and 20 at 15, the row at 12 gets AvgAre 80,
         ' CmpThk 2, RecVol 160 and TotVol 160. The row at 15 gets AvgAre 40, CmpThk 3, RecVol
         ' 120, TotVol 280 and StaDep 5.
         For Each kvp In PasDic
            Dim WrkRec As AverageArea = Nothing
            WrkRec.RecAre = kvp.Value
            WrkRec.StaDep = kvp.Key - ElvLst.Item(0)
            If RecCnt > 0 Then
               WrkRec.CmpThk = kvp.Key - PrvElv
               WrkRec.AvgAre = (PrvAre + kvp.Value) * 0.5
               ' Average end area: the mean of the two net areas multiplied by the thickness, the
               ' same as AvgAre * CmpThk.
               ConVol = ((kvp.Value + PrvAre) / 2) * (kvp.Key - PrvElv)
               WrkRec.RecVol = ConVol
               WrkRec.TotVol = TotVol + ConVol
            End If
            ConAre.Add(kvp.Key, WrkRec)
            ' On the lowest contour ConVol is still zero, so the running total starts at zero.
            TotVol = TotVol + ConVol
            PrvAre = kvp.Value
            PrvElv = kvp.Key
            RecCnt = RecCnt + 1
         Next
      End If
      Return ConAre
   End Function

   ''' <summary>
   ''' Returns one ContVolume per elevation, using the frustum formula on the net areas that
   ''' ElevAreaData computes for the same group.
   ''' </summary>
   Private Function ContVolData(ByVal GrpOid As ObjectId) As Generic.Dictionary(Of Double, ContVolume)
      Dim ElvAry As New Generic.List(Of Double)
      Dim PolLst As New Generic.List(Of Polyline)
      Dim ConVol As New Generic.Dictionary(Of Double, ContVolume)

      If GenStrings.SplitLast(GrpOid.GetObject(OpenMode.ForRead).GetType.ToString, "") = "Group" Then
         Dim GrpObj As Group = GrpOid.GetObject(OpenMode.ForRead)
         For Each TagOid In GrpObj.ObjectIds
            Dim TagPol As Polyline = TagOid.GetObject(OpenMode.ForRead)
            GenDouble.CheckAdd(ElvAry, TagPol.Elevation)
            PolLst.Add(TagPol)
         Next
      End If

      ElvAry.Sort()

      If PolLst.Count > 0 Then
         Dim StaTim As Date = Now
         ' The net area at each elevation is the one ContourArea tabulates. Each slice between two
         ' levels is taken as a frustum, h / 3 * (A1 + A2 + Sqrt(A1 * A2)), the true volume of a
         ' uniformly tapering pit where the average end area overstates it. Areas of 3600 and 1600
         ' two units apart give 2 / 3 * (3600 + 1600 + 2400) = 5066.67.
         Dim ConAre As Generic.Dictionary(Of Double, AverageArea) = ElevAreaData(GrpOid, Nothing)
         Dim PrvAre As Double, PrvElv As Double, TotVol As Double
         For IdxElv As Integer = 0 To ElvAry.Count - 1
            Dim WrkElv As Double = ElvAry(IdxElv)
            Dim WrkAre As Double = ConAre(WrkElv).RecAre
            Dim WrkRec As ContVolume = Nothing
            WrkRec.StaDep = WrkElv - ElvAry(0)
            If IdxElv > 0 Then
               WrkRec.CmpThk = WrkElv - PrvElv
               ' For the 3600 and 1600 example, the average end area would give 5200 where the
               ' frustum gives 5066.67. On the lowest level RecVol and TotVol stay zero.
               WrkRec.RecVol = WrkRec.CmpThk / 3.0 * (PrvAre + WrkAre + Math.Sqrt(PrvAre * WrkAre))
               TotVol += WrkRec.RecVol
               WrkRec.TotVol = TotVol
            End If
            ConVol.Add(WrkElv, WrkRec)
            PrvAre = WrkAre
            PrvElv = WrkElv
         Next
      End If

      Return ConVol

   End Function

   ''' <summary>
   ''' Draws GraLst as a stage-volume graph, with elevation on the vertical axis and cumulative
   ''' volume on the horizontal axis. The graph is placed in a new block, and a reference to it is
   ''' inserted at a picked lower-left point, scaled by SclFac.
   ''' </summary>
   Public Sub GraphGenerate()
      FormHide(ActEdt, Me, False)
      Dim PmtPnt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Graph Lower Left:")
      Dim PmtRes As PromptPointResult = ActEdt.GetPoint(PmtPnt)
      If PmtRes.Status = PromptStatus.OK Then
         Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim SrcStr As String = GenDateTime.DateTimeKey(Nothing)
            Dim SrcBlk As ObjectId = BlockAdd(ActDbs, SrcStr)
            Dim SrcBtr As BlockTableRecord = SrcBlk.GetObject(OpenMode.ForWrite)
            Dim UnnAbr As String = UnitName(UnitEnum.Default)

            ' MaxVol takes the last pair. Cumulative volume never decreases going up, because
            ' areas and thicknesses are non-negative, so the last pair holds the largest value.
            Dim MinElv As Double = Double.MaxValue, MaxElv As Double = Double.MinValue, MaxVol As Double = 0
            For Each kvp In GraLst
               MinElv = Math.Min(MinElv, kvp.Item1)
               MaxElv = Math.Max(MaxElv, kvp.Item1)
               MaxVol = kvp.Item2
            Next

            ' TxtHgt serves only as a small offset for ticks and label positions. LblOfs is the
            ' text height actually given to the labels.
            Dim MsKClr As Integer = 8, TxtHgt As Double = 0.1
            Dim OrdMin As Double = GenDouble.RoundBy(MinElv, -GenStrings.ToDouble(ElvInc.Text))
            Dim OrdMax As Double = GenDouble.RoundBy(MaxElv, +GenStrings.ToDouble(ElvInc.Text))
            ' Volumes are divided by HorDiv to give drawing units. With HorDiv 1000, a volume of
            ' 5000 plots 5 units from the axis, while elevations plot at their own values.
            Dim OrdHrz As Double = GenStrings.ToDouble(HorDiv.Text)
            Dim VolMax As Double = GenDouble.RoundBy(MaxVol, GenStrings.ToDouble(HorDiv.Text))
            Dim MinTxt As Double = Double.MaxValue, LblOfs As Double = 0.5

            ' With the block origin at zero volume and OrdMin, the picked point becomes the
            ' lower-left corner of the grid.
            SrcBtr.Origin = New Point3d(0, OrdMin, 0)

            Dim VrtOfs As Double = GenDouble.Negative(TxtHgt)
            Dim VrtLen As Double = GenDouble.DivideBy(VolMax, GenStrings.ToDouble(HorDiv.Text))
            Dim VrtTxt As Double
            ' Draws one horizontal grid line per ElvInc from OrdMin to OrdMax, with its elevation
            ' label right-aligned just left of the axis.
            For VrtTxt = OrdMin To OrdMax Step GenStrings.ToDouble(ElvInc.Text)
               Dim ObjOid As ObjectId = SrcBtr.AddLine(VrtOfs, VrtTxt, VrtLen, VrtTxt)
               Dim SobObj As Line = ObjOid.GetObject(OpenMode.ForWrite)
               SobObj.LayerId = ActDbs.LayerZero
               SobObj.ColorIndex = MsKClr
               ObjOid = SrcBtr.AddMtext(New Point3d(VrtOfs - TxtHgt, VrtTxt, 0), 0, AttachmentPoint.MiddleRight, VrtTxt.ToString("0.0"))
               Dim TxtObj As MText = ObjOid.GetObject(OpenMode.ForWrite)
               MinTxt = Math.Min(MinTxt, TxtObj.GeometricExtents.MinPoint.X)
               TxtObj.LayerId = ActDbs.LayerZero
               TxtObj.ColorIndex = MsKClr
               TxtObj.TextHeight = LblOfs
            Next

            Dim HrzOfs As Double
            ' Vertical grid lines fall every HorDiv of volume, which is one drawing unit apart.
            ' Labels go on every fifth line, so for a VolMax of 12000 with HorDiv 1000 there are
            ' 13 lines and labels at 0, 5000 and 10000.
            For HrzOfs = 0 To VolMax Step GenStrings.ToDouble(HorDiv.Text)
               Dim GrdOfs As Double = GenDouble.DivideBy(HrzOfs, GenStrings.ToDouble(HorDiv.Text))
               Dim ObjOid As ObjectId = SrcBtr.AddLine(GrdOfs, OrdMin - TxtHgt, GrdOfs, OrdMax)
               Dim SobObj As Line = ObjOid.GetObject(OpenMode.ForWrite)
               SobObj.LayerId = ActDbs.LayerZero
               SobObj.ColorIndex = MsKClr
            Next
            For HrzTxt = 0 To VolMax Step GenDouble.MultiplyBy(GenStrings.ToDouble(HorDiv.Text), 5)
               Dim GrdTxt As Double = GenDouble.DivideBy(HrzTxt, GenStrings.ToDouble(HorDiv.Text))
               Dim ObjOid As ObjectId = SrcBtr.AddMtext(New Point3d(GrdTxt, OrdMin - GenDouble.MultiplyBy(TxtHgt, 2), 0), 0, AttachmentPoint.TopCenter, HrzTxt.ToString("0.0"))
               Dim TxtObj As MText = ObjOid.GetObject(OpenMode.ForWrite)
               TxtObj.LayerId = ActDbs.LayerZero
               TxtObj.ColorIndex = MsKClr
               TxtObj.TextHeight = LblOfs
            Next

            Dim GraVrt As New Generic.List(Of Point3d)
            ' Each point is the scaled cumulative volume against its elevation, in GraLst order,
            ' which is ascending.
            For Each kvp In GraLst
               GraVrt.Add(New Point3d(GenDouble.DivideBy(kvp.Item2, GenStrings.ToDouble(HorDiv.Text)), kvp.Item1, 0))
            Next
            Dim GraObj As Spline = SrcBtr.AddSpline(GraVrt)
            GraObj.LineWeight = LineWeight.LineWeight030
            GraObj.LayerId = ActDbs.LayerZero

            'Add Title
            Dim ObjOid1 As ObjectId = SrcBtr.AddMtext(New Point3d(GenDouble.DivideBy(GenDouble.MultiplyBy(VolMax, 0.5), GenStrings.ToDouble(HorDiv.Text)), GenDouble.Subtract(OrdMin, 1.0), 0), 0, AttachmentPoint.TopCenter, "Storage in Cubic " & UnnAbr)
            Dim TttObj As MText = ObjOid1.GetObject(OpenMode.ForWrite)
            TttObj.TextHeight = LblOfs * 1.5

            Dim ObjOid4 As ObjectId = SrcBtr.AddMtext(New Point3d(GenDouble.DivideBy(GenDouble.MultiplyBy(VolMax, 0.5), GenStrings.ToDouble(HorDiv.Text)), GenDouble.Add(OrdMax, 0.5), 0), 0, AttachmentPoint.BottomCenter, "Stage Volume Graph")
            Dim TscObj As MText = ObjOid4.GetObject(OpenMode.ForWrite)
            TscObj.TextHeight = LblOfs * 1.5

            Dim SrcRef As BlockReference = New BlockReference(PmtRes.Value, SrcBtr.ObjectId)
            ' One uniform scale applies to the whole graph, so the axes keep their relative
            ' proportions.
            SrcRef.ScaleFactors = New Scale3d(GenStrings.ToDouble(SclFac.Text))
            ModSpc.AppendEntity(SrcRef)
            ActTrn.AddNewlyCreatedDBObject(SrcRef, True)
            ActTrn.Commit()
         End Using
      End If
      ' The form is shown again and the view regenerated, whether or not a point was picked.
      FormShow(ActEdt, Me, False)
      ActEdt.Regen()
   End Sub

End Class
