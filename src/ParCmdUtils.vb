Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Imports SupExt = DotNetSupp.GenRegistry

''' <summary>
''' The parcel command tools: breaking parcel linework at its crossings, making parcels from
''' closed polylines, entering a deed by its courses and drawing setback lines inside parcels.
''' Parcels themselves are kept by the Parcels module (groups named DSPS_name).
''' </summary>
Public Module ParCmdUtils

  ''' <summary>
  ''' Breaks the selected lines, arcs and polylines at every point where they cross or meet
  ''' (SupExtEntity.BreakupAll: polylines are exploded, everything is flattened to Z 0 and
  ''' duplicate pieces are erased).
  ''' </summary>
  Public Sub BreakAll()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Parcel Lines ...", True)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "LINE,ARC,LWPOLYLINE"))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim OidLst As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
    Dim SegLst As List(Of ObjectId) = SupExtEntity.BreakupAll(OidLst)
    ' BreakupAll leaves the duplicates it erased out of the list; only live pieces are counted.
    Dim SegCnt As Integer = 0
    For Each SegOid As ObjectId In SegLst
      If Not SegOid.IsErased Then SegCnt += 1
    Next
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & OidLst.Count.ToString & ") Objects Broken Into (" & SegCnt.ToString & ") Segments.", True)

  End Sub

  ''' <summary>
  ''' Makes a parcel of each selected closed polyline. The parcel is named by the first text or
  ''' MText inside the polyline (the text joins the parcel), or by a running number from a given
  ''' start. Open polylines, polylines without text and names already taken are reported and
  ''' skipped.
  ''' </summary>
  Public Sub Convert()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "ParCnvObj"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Parcel Polylines ...", True)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Parcel Names:")
    KeyOpt.Keywords.Add("Text")
    KeyOpt.Keywords.Add("Number")
    KeyOpt.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", RegKey, "NamOpt", "Text"))
    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
    If KeyRes.Status <> PromptStatus.OK Then Exit Sub
    Dim UseNum As Boolean = (KeyRes.StringResult = "Number")
    Dim NumVal As Integer = 1
    If UseNum Then
      Dim IntOpt As New PromptIntegerOptions(vbLf & "DS> Starting Number:")
      IntOpt.AllowNegative = False
      IntOpt.DefaultValue = CInt(SupExt.RegGetValue("MapWorks", RegKey, "BegNum", 1))
      Dim IntRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(IntOpt)
      If IntRes.Status <> PromptStatus.OK Then Exit Sub
      NumVal = IntRes.Value
    End If
    SupExt.RegPutValue("MapWorks", RegKey, "NamOpt", KeyRes.StringResult)

    Dim ParCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      For Each PlnOid As ObjectId In SelRes.Value.GetObjectIds
        Dim ParPln As Polyline = PlnOid.GetObject(OpenMode.ForRead)
        If Not ParPln.Closed Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Polyline [" & PlnOid.Handle.ToString & "] Is Not Closed, Skipped.", True)
          Continue For
        End If
        Dim ParNam As String = ""
        Dim TxtOid As ObjectId = ObjectId.Null
        If UseNum Then
          ParNam = NumVal.ToString
          NumVal += 1
        Else
          Dim PntLst As List(Of Point3d) = SupExtEntity.Points(ParPln, -1.0)
          If PntLst.Count > 2 Then
            Dim TxtFlt As New List(Of TypedValue)
            TxtFlt.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
            Dim TxtRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectWindowPolygon(SupExtPntCollection.ToCollection(PntLst), New SelectionFilter(TxtFlt.ToArray))
            If TxtRes.Status = PromptStatus.OK Then
              TxtOid = TxtRes.Value.GetObjectIds(0)
              ParNam = SupExtEntity.GetText(TxtOid.GetObject(OpenMode.ForRead), True).Trim
            End If
          End If
        End If
        If ParNam.Length = 0 Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Polyline [" & PlnOid.Handle.ToString & "] Encloses No Name, Skipped.", True)
        ElseIf Not Parcels.AddByName(ParNam, "") Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Parcel [" & ParNam & "] Already Exists, Skipped.", True)
        Else
          Parcels.ObjectAdd(ParNam, PlnOid)
          If TxtOid.IsValid Then Parcels.ObjectAdd(ParNam, TxtOid)
          ParCnt += 1
        End If
      Next
      ActTrn.Commit()
    End Using
    If UseNum Then SupExt.RegPutValue("MapWorks", RegKey, "BegNum", NumVal)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & ParCnt.ToString & ") Parcels Created.", True)

  End Sub

  ''' <summary>
  ''' Enters a deed at the command line: a point of beginning, then courses as bearing ("N 45-30-15
  ''' E", or an azimuth) and distance, with Undo to drop the last course and Close to end back at
  ''' the beginning. Reports the misclosure and precision, draws the boundary as a polyline and,
  ''' when a name is given, makes it a parcel.
  ''' </summary>
  Public Sub DeedEntry()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim PobOpt As New PromptPointOptions(vbLf & "DS> Point of Beginning:")
    Dim PobRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PobOpt)
    If PobRes.Status <> PromptStatus.OK Then Exit Sub

    Dim PntLst As New List(Of Point3d)
    PntLst.Add(PobRes.Value)
    Dim DisLst As New List(Of Double)
    Dim ClsFlg As Boolean = False
    Do
      Dim BrgOpt As New PromptStringOptions(vbLf & "DS> Course " & PntLst.Count.ToString & " Bearing [Close/Undo] <Done>:")
      BrgOpt.AllowSpaces = True
      Dim BrgRes As PromptResult = SupExtEditor.ActEdt.GetString(BrgOpt)
      If BrgRes.Status <> PromptStatus.OK Then Exit Sub
      Dim BrgStr As String = BrgRes.StringResult.Trim.ToUpper
      If BrgStr.Length = 0 Then Exit Do
      If BrgStr = "C" OrElse BrgStr = "CLOSE" Then
        ClsFlg = True
        Exit Do
      End If
      If BrgStr = "U" OrElse BrgStr = "UNDO" Then
        If PntLst.Count > 1 Then
          PntLst.RemoveAt(PntLst.Count - 1)
          DisLst.RemoveAt(DisLst.Count - 1)
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Nothing To Undo !!!", True)
        End If
        Continue Do
      End If
      If Not BrgStr.Any(Function(BrgChr) Char.IsDigit(BrgChr)) Then
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Bearing Not Understood !!!", True)
        Continue Do
      End If
      Dim AziVal As Double = GenConvert.Brg2Az(BrgStr)

      Dim DisOpt As New PromptDistanceOptions(vbLf & "DS> Distance:")
      DisOpt.AllowNegative = False
      DisOpt.AllowZero = False
      DisOpt.BasePoint = PntLst(PntLst.Count - 1)
      DisOpt.UseBasePoint = True
      Dim DisRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(DisOpt)
      If DisRes.Status <> PromptStatus.OK Then Exit Sub
      PntLst.Add(SupExtMath.PntPolar(PntLst(PntLst.Count - 1), AziVal, DisRes.Value))
      DisLst.Add(DisRes.Value)
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Course " & DisLst.Count.ToString & ": " & GenFormat.FmtBearing(AziVal, 0) & " " & DisRes.Value.ToString("0.000"), True)
    Loop
    If DisLst.Count = 0 Then Exit Sub

    ' Closure as in the legal description reader: the gap from the last point back to the
    ' beginning, and the ratio of the length run to that gap.
    Dim BegPnt As Point3d = PntLst(0)
    Dim EndPnt As Point3d = PntLst(PntLst.Count - 1)
    Dim DisSum As Double = DisLst.Sum
    Dim GapDis As Double = SupExtMath.Distance(EndPnt, BegPnt, False)
    Dim RatStr As String = "1/Infinity"
    If GapDis > 0 Then
      Dim RatVal As Double = DisSum / GapDis
      RatStr = IIf(RatVal > 1000000, "1/1,000,000+", "1/" & Format(RatVal, "#,###"))
    End If
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Length: " & DisSum.ToString("0.000") & "  Misclosure: " & GapDis.ToString("0.0000") &
                            IIf(GapDis > 0, " " & GenFormat.FmtBearing(SupExtMath.Azimuth(EndPnt, BegPnt), 0), "") & "  Precision: " & RatStr, True)

    ' A closing course that ends on the beginning is not repeated as a vertex.
    If PntLst.Count > 2 AndAlso SupExtPoint3d.FuzzEquals(EndPnt, BegPnt, True) Then
      PntLst.RemoveAt(PntLst.Count - 1)
      ClsFlg = True
    End If

    Dim NamOpt As New PromptStringOptions(vbLf & "DS> Parcel Name <None>:")
    NamOpt.AllowSpaces = True
    Dim NamRes As PromptResult = SupExtEditor.ActEdt.GetString(NamOpt)
    Dim ParNam As String = ""
    If NamRes.Status = PromptStatus.OK Then ParNam = NamRes.StringResult.Trim

    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      Dim DedPln As Polyline = SupExtBlockRec.AddLwPolyline(ModSpc, PntLst, Nothing)
      DedPln.Closed = ClsFlg AndAlso PntLst.Count > 2
      If ParNam.Length > 0 Then
        If Parcels.AddByName(ParNam, "") Then
          Parcels.ObjectAdd(ParNam, DedPln.ObjectId)
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Parcel [" & ParNam & "] Created.", True)
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Parcel [" & ParNam & "] Already Exists, Boundary Drawn Only.", True)
        End If
      End If
      ActTrn.Commit()
    End Using

  End Sub

  ''' <summary>
  ''' Draws setback lines inside each selected closed polyline (a parcel boundary), offset inward
  ''' by the distance given, on the current layer. The offsets are not added to the parcel, whose
  ''' boundary stays its one polyline.
  ''' </summary>
  Public Sub SetbackOffsets()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "ParDrwSet"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Parcel Boundaries ...", True)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim DisOpt As New PromptDistanceOptions(vbLf & "DS> Setback Distance:")
    DisOpt.AllowNegative = False
    DisOpt.AllowZero = False
    DisOpt.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", RegKey, "SetDis", 10.0))
    Dim DisRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(DisOpt)
    If DisRes.Status <> PromptStatus.OK Then Exit Sub
    SupExt.RegPutValue("MapWorks", RegKey, "SetDis", DisRes.Value)

    Dim SetCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      For Each PlnOid As ObjectId In SelRes.Value.GetObjectIds
        Dim ParPln As Polyline = PlnOid.GetObject(OpenMode.ForRead)
        If Not ParPln.Closed Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Polyline [" & PlnOid.Handle.ToString & "] Is Not Closed, Skipped.", True)
          Continue For
        End If
        ' The inside is right of a clockwise boundary and left of a counterclockwise one; should
        ' the host's offset sign run the other way, the outside result is dropped and the other
        ' side taken.
        Dim ParAre As Double = ParPln.Area
        Dim SidStr As String = IIf(SupExtPolyline.Clockwise(ParPln), "R", "L")
        Dim OfsLst As List(Of ObjectId) = SupExtCurve.Offsets(ParPln, SidStr, DisRes.Value, 0.0)
        If OfsLst.Count > 0 AndAlso OffsetArea(OfsLst) > ParAre Then
          SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, OfsLst)
          OfsLst = SupExtCurve.Offsets(ParPln, IIf(SidStr = "R", "L", "R"), DisRes.Value, 0.0)
        End If
        If OfsLst.Count = 0 Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Polyline [" & PlnOid.Handle.ToString & "] Too Small For The Setback, Skipped.", True)
          Continue For
        End If
        For Each OfsOid As ObjectId In OfsLst
          Dim OfsEnt As Entity = OfsOid.GetObject(OpenMode.ForWrite)
          OfsEnt.LayerId = SupExtDatabase.ActDbs.Clayer
        Next
        SetCnt += 1
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & SetCnt.ToString & ") Setbacks Drawn.", True)

  End Sub

  ''' <summary> The summed area of the closed offset curves. </summary>
  Private Function OffsetArea(ByVal OfsLst As List(Of ObjectId)) As Double
    Dim AreSum As Double = 0.0
    For Each OfsOid As ObjectId In OfsLst
      Dim OfsCrv As Curve = OfsOid.GetObject(OpenMode.ForRead)
      If OfsCrv.Closed Then AreSum += OfsCrv.Area
    Next
    Return AreSum
  End Function

End Module
