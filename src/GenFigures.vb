' Reads, edits and measures drawing figures through one common form: a list of Vertex3d entries,
' each holding a point and a bulge. GetData turns an arc, line, face, multiline, 2D or 3D polyline
' or spline into that list, and SetData writes a list back. FigOrigin, FigReverse and
' FigStraighten each read the list, reorder or trim it, and write it back. GetProperties and the
' min/max searches derive lengths, grades, elevations and gaps from the same list. Bulges on 3D
' polylines are stored as extended data under the Bulge application name, written by SetData and
' read back by GetData.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports System.Runtime.InteropServices

Imports DotNetSupp

Public Module GenFigures

  ''' <summary>
  ''' Registered application name under which 3D polyline bulges are kept. SetData writes a marker
  ''' on the polyline and a real value on each vertex, and GetData reads that value back from index
  ''' 1 of each vertex's xdata array.
  ''' </summary>
  Const BulApp As String = "Bulge"
  ''' <summary>
  ''' Lists the supported figure types as a single comma-separated string.
  ''' </summary>
  Public Const FigSupObj As String = "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"

  '------------------------------------------------------------------------------------------------------------------
  Public Function GetData(ByVal PrcEnt As Entity) As List(Of Vertex3d)

    ' Types that match no case below give an empty list.
    Dim FigLst As New List(Of Vertex3d)
    ' Dispatch is by exact runtime class name, so a derived class with another name falls through
    ' unhandled.
    Select Case PrcEnt.GetType.Name
      Case "Arc"
        Dim EntObj As Arc = PrcEnt
        ' An arc becomes two entries: the start carries the arc's bulge and the end closes the
        ' segment.
        FigLst.Add(New Vertex3d(EntObj.StartPoint, SupExtArc.Bulge(EntObj)))
        FigLst.Add(New Vertex3d(EntObj.EndPoint))
      Case "Face"
        Dim FacObj As Face = PrcEnt
        Dim CrdLst As List(Of Point3d) = SupExtFace.UniquePoints(FacObj)
        For Each CrdLst01 As Point3d In CrdLst
          FigLst.Add(New Vertex3d(CrdLst01))
        Next
      Case "Mline"
        Dim EntObj As Mline = PrcEnt
        For idx As Integer = 0 To EntObj.NumberOfVertices - 1
          FigLst.Add(New Vertex3d(EntObj.VertexAt(idx)))
        Next
      Case "Line"
        Dim EntObj As Line = PrcEnt
        FigLst.Add(New Vertex3d(EntObj.StartPoint))
        FigLst.Add(New Vertex3d(EntObj.EndPoint))
      Case "Polyline"
        Dim EntObj As Polyline = PrcEnt
        For idx As Integer = 0 To EntObj.NumberOfVertices - 1
          FigLst.Add(New Vertex3d(EntObj.GetPoint3dAt(idx), EntObj.GetBulgeAt(idx)))
        Next
      Case "Polyline2d"
        Dim EntObj As Polyline2d = PrcEnt
        For Each ItmObj As Object In EntObj
          Dim OidObj As ObjectId = ItmObj
          If Not OidObj.IsErased Then
            ' Opened through the ObjectId, which relies on a transaction already being active.
            Dim VerObj As Vertex2d = OidObj.GetObject(OpenMode.ForRead)
            FigLst.Add(New Vertex3d(VerObj.Position, VerObj.Bulge))
          End If
        Next
      Case "Polyline3d"
        Dim BulBol As Boolean = False
        Dim EntObj As Polyline3d = PrcEnt
        Dim XdaNamLst As List(Of String) = SupExtEntity.XdataNames(EntObj)
        If XdaNamLst.Contains(BulApp) Then
          ' Bulges are only read when the Bulge application's xdata is present and not empty on
          ' the polyline itself.
          BulBol = EntObj.GetXDataForApplication(BulApp).AsArray.Length > 0
        End If
        If EntObj.PolyType = Poly3dType.SimplePoly AndAlso Not BulBol Then
          ' Stepping by whole parameters yields one sample per vertex of a simple 3D polyline; a
          ' closed one ends a parameter early, since its end parameter lands back on the start.
          ' Each sample is the vertex itself: the ends are not pulled inside the curve, since a
          ' first or last vertex read off its place is no longer found where it is picked.
          For UvaVal As Double = 0 To EntObj.EndParam - If(EntObj.Closed, 1, 0) Step 1.0
            FigLst.Add(New Vertex3d(EntObj.GetPointAtParameter(UvaVal)))
          Next
        Else
          ' TraBol records whether the transaction was started here, so the Finally block disposes
          ' only a transaction this method owns. It never commits, which is harmless because every
          ' vertex is only opened for reading.
          Dim TraBol As Boolean = False
          Dim TraAct As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
          If TraAct Is Nothing Then
            TraAct = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            TraBol = True
          End If
          Try
          For Each ItmObj As Object In EntObj
            Dim OidObj As ObjectId = ItmObj
            If Not OidObj.IsErased Then
              Dim VtcDbl As Double = 0
              Dim VtxObj As PolylineVertex3d = TraAct.GetObject(OidObj, OpenMode.ForRead)
              ' The third Vertex3d argument is 0 for control vertices and 1 for all others.
              Dim VtxBol3 As Integer = IIf(VtxObj.VertexType = Vertex3dType.ControlVertex, 0, 1)
              If BulBol Then
                ' Index 0 of the array is the application name, so index 1 is the stored bulge
                ' real.
                Dim VtcTyp As TypedValue = VtxObj.GetXDataForApplication(BulApp).AsArray(1)
                VtcDbl = VtcTyp.Value
              End If
              FigLst.Add(New Vertex3d(VtxObj.Position, VtcDbl, VtxBol3))
            End If
          Next
          Finally
          If TraBol Then
            TraAct.Dispose()
          End If
          End Try
        End If
      Case "Spline"
        Dim EntObj As Spline = PrcEnt
        ' Fit points are preferred when present, since they lie on the curve; otherwise the
        ' control points are used.
        If EntObj.HasFitData Then
          For idx As Integer = 0 To EntObj.NumFitPoints - 1
            FigLst.Add(New Vertex3d(EntObj.GetFitPointAt(idx)))
          Next
        Else
          For idx As Integer = 0 To EntObj.NumControlPoints - 1
            FigLst.Add(New Vertex3d(EntObj.GetControlPointAt(idx)))
          Next
        End If
        ' Derives a bulge for each consecutive pair of points from the spline's own shape. Both
        ' points are projected onto the curve, the point at the mean parameter is taken, and its
        ' distance from the chord midpoint (the sagitta) is divided by half the chord. Example:
        ' chord 10 and sagitta 2 give 2 / 5 = 0.4. The last entry keeps the bulge it was built
        ' with.
        For siv As Integer = 0 To FigLst.Count - 2
          Dim BeoPnt As Point3d = EntObj.GetClosestPointTo(FigLst(siv + 0).Point, False)
          Dim BeoDbl As Double = EntObj.GetParameterAtPoint(BeoPnt)
          Dim EndPnt As Point3d = EntObj.GetClosestPointTo(FigLst(siv + 1).Point, False)
          Dim EndDbl As Double = EntObj.GetParameterAtPoint(EndPnt)
          Dim MidDbl As Double = (BeoDbl + EndDbl) * 0.5
          Dim MsqPnt As Point3d = SupExtPoint3d.HalfWayTo(BeoPnt, EndPnt)
          Dim MacPnt As Point3d = EntObj.GetPointAtParameter(MidDbl)
          Dim ChdDbl As Double = SupExtMath.Distance(BeoPnt, EndPnt, False)
          Dim SagDbl As Double = SupExtMath.Distance(MsqPnt, MacPnt, False) / (ChdDbl * 0.5)
          ' When the curve's midpoint lies on the negative side of the chord, the value is passed
          ' through GenDouble.Inverted to give it the opposite turning sense.
          If SupExtPoint3d.WhichSide(MacPnt, BeoPnt, EndPnt) < 0 Then
            SagDbl = DotNetSupp.GenDouble.Inverted(SagDbl)
          End If
          FigLst(siv).Bulge = SagDbl
        Next
    End Select
    Return FigLst

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Function GetNameDesc(ByVal ChkEnt As Entity) As DotNetSupp.GenStrings.StringPair

    ' Defaults to the entity handle in hexadecimal as the name and an empty description.
    Dim NamStr As New DotNetSupp.GenStrings.StringPair(ChkEnt.ObjectId.Handle.Value.ToString("X"), "")
    Dim ClsNam As String = ChkEnt.ObjectId.ObjectClass.Name
    Dim ObjDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(ChkEnt, "DSMW_XDATA")
    ' The description is only read when no NAME entry exists, so an entity with both keys returns
    ' its NAME and an empty description.
    If ObjDic.ContainsKey("NAME") Then
      NamStr.Item1 = ObjDic("NAME")
    ElseIf ObjDic.ContainsKey("DESC") Then
      NamStr.Item2 = ObjDic("DESC")
    End If
    Return NamStr

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Function GetProperties(ByVal PrcEnt As Entity) As Dictionary(Of String, Object)

    Dim RetDic As New Dictionary(Of String, Object)
    Dim GrdLst As New List(Of Double)
    Dim SlpLst As New List(Of Double)
    Dim RatLst As New List(Of Double)
    ' Segment i runs from vertex i to vertex i+1. For bulged segments, MidLst(i) must be that
    ' segment's midpoint for the three-point arc to match.
    Dim VtxLst As List(Of Vertex3d) = GetData(PrcEnt)
    Dim MidLst As List(Of Point3d) = SupExtCurve.MidPoints(PrcEnt)
    Dim LenTot As Double = 0
    Dim Len3Ds As Double = 0
    Dim SlpT10 As Double = 0
    Dim RatT10 As Double = 0
    Dim SlpTot As Double = 0
    For idx As Integer = 0 To VtxLst.Count - 2
      Dim BeoPnt As Point3d = VtxLst(idx + 0).Point
      Dim EndPnt As Point3d = VtxLst(idx + 1).Point
      Dim LenFlt As Double
      Dim LenSpa As Double
      If VtxLst(idx).Bulge <> 0 Then
        ' A circular arc through start, mid and end points gives both the plan length and the
        ' length along the slope of the curved segment.
        Using AccObj As New CircularArc3d(BeoPnt, MidLst(idx), EndPnt)
          LenFlt = ExtCircularArc.ArcLength2D(AccObj)
          LenSpa = ExtCircularArc.ArcLength3D(AccObj)
        End Using
      Else
        LenFlt = SupExtMath.Distance(BeoPnt, EndPnt, False)
        LenSpa = SupExtMath.Distance(BeoPnt, EndPnt, True)
      End If
      LenTot += LenFlt
      Len3Ds += LenSpa
      Dim ZerDbl As Double = EndPnt.Z - BeoPnt.Z
      ' Grade is rise over plan length in percent; the angle is its arctangent in degrees; the
      ' ratio is plan run per unit rise. Example: a rise of 2 over 50 gives 4 %, about 2.29
      ' degrees and a ratio of 25. Zero plan length or zero rise yields 0 instead of dividing by
      ' zero.
      Dim SlpDbl As Double = If(LenFlt > 0, ZerDbl / LenFlt * 100, 0)
      Dim SlpAng As Double = If(LenFlt > 0, DotNetSupp.GenConvert.Rad2Deg(Math.Atan(ZerDbl / LenFlt)), 0)
      Dim RatDbl As Double = If(ZerDbl <> 0, Math.Abs(LenFlt) / Math.Abs(ZerDbl), 0)
      ' Each value is weighted by its segment's plan length, so the *Wgt results computed further
      ' down are length-weighted means rather than plain averages.
      SlpT10 += SlpDbl * LenFlt
      RatT10 += RatDbl * LenFlt
      SlpTot += SlpAng * LenFlt
      GrdLst.Add(SlpDbl)
      RatLst.Add(RatDbl)
      SlpLst.Add(SlpAng)
    Next
    Dim NamStr As DotNetSupp.GenStrings.StringPair = GetNameDesc(PrcEnt)
    ' Net rise from the first vertex to the last. This line indexes the list directly, so GetData
    ' must return at least one vertex or this throws.
    Dim ZerTot As Double = VtxLst(VtxLst.Count - 1).Point.Z - VtxLst(0).Point.Z
    RetDic.Add("AreFlt", SupExtEntity.Area2D(PrcEnt))
    RetDic.Add("ElvAvg", DotNetSupp.GenDouble.Average(Vertex3dList.Elevations(VtxLst)))
    RetDic.Add("ElvMax", DotNetSupp.GenDouble.Maximum(Vertex3dList.Elevations(VtxLst)))
    RetDic.Add("ElvMin", DotNetSupp.GenDouble.Minimum(Vertex3dList.Elevations(VtxLst)))
    RetDic.Add("ElvMed", DotNetSupp.GenDouble.Median(Vertex3dList.Elevations(VtxLst)))
    RetDic.Add("FigCls", SupExtEntity.IsClosed(PrcEnt))
    RetDic.Add("FigDes", NamStr.Item2)
    RetDic.Add("FigNam", NamStr.Item1)
    RetDic.Add("GrdAvg", DotNetSupp.GenDouble.Average(GrdLst))
    RetDic.Add("GrdMax", DotNetSupp.GenDouble.Maximum(GrdLst))
    RetDic.Add("GrdMin", DotNetSupp.GenDouble.Minimum(GrdLst))
    ' Overall grade uses the net rise over the summed plan lengths, which can differ from the
    ' weighted grade when the figure climbs and then descends.
    RetDic.Add("GrdOvr", If(LenTot > 0, ZerTot / LenTot * 100, 0))
    RetDic.Add("GrdWgt", DotNetSupp.GenDouble.DivideBy(SlpT10, LenTot))
    RetDic.Add("LenFlt", SupExtCurve.Length2D(PrcEnt))
    RetDic.Add("LenSlp", SupExtCurve.Length3D(PrcEnt))
    RetDic.Add("RatAvg", DotNetSupp.GenDouble.Average(RatLst))
    RetDic.Add("RatMax", DotNetSupp.GenDouble.Maximum(RatLst))
    RetDic.Add("RatMin", DotNetSupp.GenDouble.Minimum(RatLst))
    RetDic.Add("RatOvr", If(ZerTot <> 0, Math.Abs(LenTot) / Math.Abs(ZerTot), 0))
    RetDic.Add("RatWgt", DotNetSupp.GenDouble.DivideBy(RatT10, LenTot))
    RetDic.Add("SlpAvg", DotNetSupp.GenDouble.Average(SlpLst))
    RetDic.Add("SlpMax", DotNetSupp.GenDouble.Maximum(SlpLst))
    RetDic.Add("SlpMin", DotNetSupp.GenDouble.Minimum(SlpLst))
    RetDic.Add("SlpOvr", If(LenTot > 0, DotNetSupp.GenConvert.Rad2Deg(Math.Atan(ZerTot / LenTot)), 0))
    RetDic.Add("SlpWgt", DotNetSupp.GenDouble.DivideBy(SlpTot, LenTot))
    RetDic.Add("VtxCnt", VtxLst.Count)
    RetDic.Add("VtxClk", SupExtPoint3d.Clockwise(Vertex3dList.Points(VtxLst)))
    Return RetDic

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Function SetData(ByVal PrcEnt As Entity, ByVal VtxLst As List(Of Vertex3d)) As Boolean

    ' Only the Polyline3d case uses this transaction, to register new vertices; it must be active
    ' before the call.
    Dim ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim TraLoc As Boolean = False
    If Not PrcEnt.IsWriteEnabled Then PrcEnt.UpgradeOpen()
    Select Case PrcEnt.GetType.Name
      Case "Arc"
        Dim EntObj As Arc = PrcEnt
        ' The arc is rebuilt through the new start, its current midpoint and the new end, then its
        ' geometry is copied from the result. The arc keeps its bulge direction while its ends
        ' move.
        Using ArcObj As New CircularArc3d(VtxLst(0).Point, SupExtArc.MidPoint(EntObj), VtxLst(1).Point)
          Using AccObj As Arc = ExtCircularArc.ToArc2D(ArcObj)
            EntObj.Center = AccObj.Center
            EntObj.Radius = AccObj.Radius
            EntObj.StartAngle = AccObj.StartAngle
            EntObj.EndAngle = AccObj.EndAngle
          End Using
        End Using
      Case "Line"
        Dim EntObj As Line = PrcEnt
        EntObj.StartPoint = VtxLst(0).Point
        EntObj.EndPoint = VtxLst(1).Point
      Case "Mline"
        Dim EntObj As Mline = PrcEnt
        ' A positive difference removes trailing vertices; a negative one appends empty segments.
        ' Every vertex is then moved to its new point, so placeholders never survive.
        Dim PtcInt1 As Integer = EntObj.NumberOfVertices - VtxLst.Count
        For idx As Integer = 1 To Math.Abs(PtcInt1)
          If PtcInt1 > 0 Then
            EntObj.RemoveLastSegment(EntObj.VertexAt(EntObj.NumberOfVertices - 1))
          ElseIf PtcInt1 < 0 Then
            EntObj.AppendSegment(Nothing)
          End If
        Next
        For idx As Integer = 0 To EntObj.NumberOfVertices - 1
          EntObj.MoveVertexAt(idx, VtxLst(idx).Point)
        Next
        SupExtEntity.Update(CType(EntObj, Entity))
      Case "Polyline"
        Dim EntObj As Polyline = PrcEnt
        Dim PtcInt1 As Integer = EntObj.NumberOfVertices - VtxLst.Count
        For idx As Integer = 1 To Math.Abs(PtcInt1)
          If PtcInt1 > 0 Then
            EntObj.RemoveVertexAt(EntObj.NumberOfVertices - 1)
          ElseIf PtcInt1 < 0 Then
            ' Placeholders are inserted at index 0 only to reach the right count; the loop below
            ' overwrites every index's point and bulge.
            EntObj.AddVertexAt(0, Nothing, 0, 0, 0)
          End If
        Next
        For idx As Integer = 0 To VtxLst.Count - 1 Step 1
          ' Points are reduced to 2D, so the entry's Z is dropped and the polyline keeps its own
          ' elevation.
          EntObj.SetPointAt(idx, SupExtPoint3d.To2D(VtxLst(idx).Point))
          EntObj.SetBulgeAt(idx, VtxLst(idx).Bulge)
        Next
      Case "Polyline3d"
        Dim EntObj As Polyline3d = PrcEnt
        ' With bulges present, a marker string is stored on the polyline so GetData knows to read
        ' per-vertex bulges. Without them, an existing Bulge entry is reset to a buffer holding
        ' only the application name, the usual way to drop that application's data.
        If Vertex3dList.HasBulges(VtxLst) Then
          Dim TdbObj As Database = SupExtDatabase.ActDbs
          SupExtDatabase.RegAppAdd(TdbObj, BulApp)
          Dim RsbObj As New ResultBuffer
          RsbObj.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), BulApp))
          RsbObj.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "1.0"))
          EntObj.XData = RsbObj
        ElseIf SupExtEntity.XdataNames(EntObj).Contains(BulApp) Then
          EntObj.XData = New ResultBuffer(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), BulApp))
        End If
        ' Every existing vertex is erased and a fresh one is appended per entry. This keeps the
        ' vertex count exactly equal to the list length.
        For Each ItmObj As Object In EntObj
          Dim OidObj As ObjectId = ItmObj
          If Not OidObj.IsErased Then
            Using VtxObj As PolylineVertex3d = OidObj.GetObject(OpenMode.ForWrite)
              VtxObj.Erase()
            End Using
          End If
        Next
        For Each VtxObj01 As Vertex3d In VtxLst
          Using VtxObj02 As New PolylineVertex3d
            VtxObj02.Position = VtxObj01.Point
            VtxObj02.Color = EntObj.Color
            If Vertex3dList.HasBulges(VtxLst) Then
              Dim RsbObj As New ResultBuffer
              RsbObj.Add(New TypedValue(CInt(DxfCode.ExtendedDataRegAppName), BulApp))
              RsbObj.Add(New TypedValue(CInt(DxfCode.ExtendedDataReal), VtxObj01.Bulge))
              VtxObj02.XData = RsbObj
            End If
            Call EntObj.AppendVertex(VtxObj02)
            ' New vertices must be added to the active top transaction after appending; otherwise
            ' they are not committed with the polyline.
            ActTra.AddNewlyCreatedDBObject(VtxObj02, True)
          End Using
        Next
      Case "Spline"
        Dim EntObj As Spline = PrcEnt
        ' Only fit point positions are written, and only when the counts match; any other list
        ' leaves the spline unchanged.
        If EntObj.NumFitPoints = VtxLst.Count Then
          For idx As Integer = 0 To EntObj.NumFitPoints - 1
            EntObj.SetFitPointAt(idx, VtxLst(idx).Point)
          Next
        End If
    End Select
    Return TraLoc

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Function SetElevList(ByVal PrcEnt As Entity, ByVal ElvLst As List(Of Double)) As Boolean

    Dim TraLoc As Boolean = False
    If Not PrcEnt.IsWriteEnabled Then PrcEnt.UpgradeOpen()
    Select Case PrcEnt.GetType.Name
      Case "Face"
        ' Faces are handed to a SetElevList overload taking a Face.
        Call SetElevList(CType(PrcEnt, Face), ElvLst)
      Case "Line"
        Dim EntObj As Line = PrcEnt
        Dim PntObj As Point3d = EntObj.StartPoint
        ' Each point is read, given its new absolute elevation, and written back, since the
        ' entity's point properties return copies.
        Call SupExtPoint3d.SetElevAbsolute(PntObj, ElvLst(0))
        EntObj.StartPoint = PntObj
        PntObj = EntObj.EndPoint
        Call SupExtPoint3d.SetElevAbsolute(PntObj, ElvLst(1))
        EntObj.EndPoint = PntObj
      Case "Mline"
        Dim EntObj As Mline = PrcEnt
        For idx As Integer = 0 To EntObj.NumberOfVertices - 1
          Dim PntObj As Point3d = EntObj.VertexAt(idx)
          Call SupExtPoint3d.SetElevAbsolute(PntObj, ElvLst(idx))
          EntObj.MoveVertexAt(idx, PntObj)
        Next
      Case "Polyline"
        Dim EntObj As Polyline = PrcEnt
        ' A lightweight polyline has a single elevation, so the list is reduced to its average.
        ' For example, 10, 12 and 14 give 12.
        EntObj.Elevation = DotNetSupp.GenDouble.Average(ElvLst)
      Case "Polyline3d"
        Dim IdxInt1 As Integer = 0
        Dim EntObj As Polyline3d = PrcEnt
        For Each ItmObj As Object In EntObj
          Dim OidObj As ObjectId = ItmObj
          If Not OidObj.IsErased Then
            Dim VtxObj As PolylineVertex3d = OidObj.GetObject(OpenMode.ForWrite)
            Dim PntObj As Point3d = VtxObj.Position
            ' The elevation index advances only over vertices that are not erased, so ElvLst must
            ' hold one value per live vertex in order.
            Call SupExtPoint3d.SetElevAbsolute(PntObj, ElvLst(IdxInt1))
            VtxObj.Position = PntObj
            IdxInt1 += 1
          End If
        Next
      Case "Spline"
        Dim EntObj As Spline = PrcEnt
        ' Elevations are applied only when the list has one value per fit point; otherwise the
        ' spline is left as is.
        If EntObj.NumFitPoints = ElvLst.Count Then
          For idx As Integer = 0 To EntObj.NumFitPoints - 1
            Dim PntObj As Point3d = EntObj.GetFitPointAt(idx)
            Call SupExtPoint3d.SetElevAbsolute(PntObj, ElvLst(idx))
            EntObj.SetFitPointAt(idx, PntObj)
          Next
        End If
    End Select
    Return TraLoc

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Sub FigClose(ByVal FigOid As ObjectId, Optional ByVal BldCls As Boolean = False)

    ' Requires an open top transaction; the figure is opened for write through it.
    Dim TraAct As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
    Dim FigObj As Entity = TraAct.GetObject(FigOid, OpenMode.ForWrite)
    If Not SupExtEntity.IsClosed(FigObj) Then
      ' With BldCls set, SupExtPolyline.PolyBldgClose computes a gap point from the vertex list.
      ' That point is appended before closing, and nothing changes if the point is not valid.
      If BldCls Then
        Dim PntLst As List(Of Point3d) = Vertex3dList.Points(GetData(FigObj))
        Dim GapPnt As Point3d = SupExtPolyline.PolyBldgClose(PntLst)
        If SupExtPoint3d.IsValid(GapPnt) Then
          Select Case FigObj.GetType.Name
            Case "Mline"
              Dim FigMln As Mline = CType(FigObj, Mline)
              FigMln.AppendSegment(GapPnt)
              FigMln.IsClosed = True
            Case "Polyline"
              Dim FigPly As Polyline = CType(FigObj, Polyline)
              FigPly.AddVertexAt(FigPly.NumberOfVertices, SupExtPoint3d.To2D(GapPnt), 0, 0, 0)
              FigPly.Closed = True
            Case "Polyline2d"
              Dim FigPly As Polyline2d = CType(FigObj, Polyline2d)
              Using PlnVtx As New Vertex2d
                PlnVtx.SetPropertiesFrom(FigPly)
                PlnVtx.Position = GapPnt
                FigPly.AppendVertex(PlnVtx)
                ' The new vertex must be added to the transaction after being appended to the
                ' polyline.
                TraAct.AddNewlyCreatedDBObject(PlnVtx, True)
              End Using
              FigPly.Closed = True
            Case "Polyline3d"
              Dim FigPly As Polyline3d = CType(FigObj, Polyline3d)
              Using PlnVtx As New PolylineVertex3d
                PlnVtx.SetPropertiesFrom(FigPly)
                PlnVtx.Position = GapPnt
                FigPly.AppendVertex(PlnVtx)
                TraAct.AddNewlyCreatedDBObject(PlnVtx, True)
              End Using
              FigPly.Closed = True
          End Select
        End If
      Else
        Select Case FigObj.GetType.Name
          Case "Mline"
            Dim EntObj As Mline = CType(FigObj, Mline)
            EntObj.IsClosed = True
          Case "Polyline"
            Dim EntObj As Polyline = CType(FigObj, Polyline)
            EntObj.Closed = True
          Case "Polyline2d"
            Dim EntObj As Polyline2d = CType(FigObj, Polyline2d)
            EntObj.Closed = True
          Case "Polyline3d"
            Dim EntObj As Polyline3d = CType(FigObj, Polyline3d)
            EntObj.Closed = True
          Case "Spline"
            ' Write access is released before the spline is handed to the command queued through
            ' SupExtEditor.RunCommand with the figure's id and options.
            FigObj.DowngradeOpen()
            Using ResBuf1 As New ResultBuffer
              ResBuf1.Add(New TypedValue(5005, "_SPLINEDIT"))
              ResBuf1.Add(New TypedValue(5006, FigOid))
              ResBuf1.Add(New TypedValue(5005, "_C"))
              ResBuf1.Add(New TypedValue(5005, ""))
              Call SupExtEditor.RunCommand(ResBuf1)
            End Using
        End Select
      End If
    End If

  End Sub

  '------------------------------------------------------------------------------------------------------------------
  Public Sub FigOrigin(ByVal FigOid As ObjectId, ByVal NewOrg As Point3d)

    Dim FigObj As Entity = FigOid.GetObject(OpenMode.ForWrite)
    Dim VtxLst1 As List(Of Vertex3d) = GetData(FigObj)
    Dim PntLst1 As List(Of Point3d) = Vertex3dList.Points(VtxLst1)
    ' The match is by exact point equality, so an origin that is not exactly one of the vertices
    ' leaves the figure unchanged, as does one that is already first.
    If PntLst1.Contains(NewOrg) Then
      If Not PntLst1(0).Equals(NewOrg) Then
        ' Rotates the list so the chosen vertex comes first. Example: A, B, C, D with origin C
        ' becomes C, D, A, B.
        Dim IdxOrg As Integer = PntLst1.IndexOf(NewOrg)
        Dim ReoLst As New List(Of Vertex3d)
        For siv As Integer = IdxOrg To VtxLst1.Count - 1 Step 1
          ReoLst.Add(VtxLst1(siv))
        Next
        For siv As Integer = 0 To IdxOrg - 1 Step 1
          ReoLst.Add(VtxLst1(siv))
        Next
        ' A two-vertex figure, such as an arc, swaps its ends. The single bulge must therefore
        ' change sense and the new end vertex carries none.
        If PntLst1.Count = 2 Then
          ReoLst(0).Bulge = DotNetSupp.GenDouble.Inverted(VtxLst1(0).Bulge)
          ReoLst(1).Bulge = 0
        End If
        Call SetData(FigObj, ReoLst)
      End If
    End If

  End Sub

  '------------------------------------------------------------------------------------------------------------------
  Public Sub FigReverse(ByVal FigOid As ObjectId)

    Dim FigObj As Entity = FigOid.GetObject(OpenMode.ForWrite)
    ' GetData is called twice to get two separate sets of Vertex3d objects; editing ReoLst1 in
    ' place would otherwise overwrite the originals still being read.
    Dim VtxLst1 As List(Of Vertex3d) = GetData(FigObj)
    Dim ReoLst1 As List(Of Vertex3d) = GetData(FigObj)
    For idx As Integer = 0 To VtxLst1.Count - 1
      ReoLst1(idx).Point = VtxLst1(VtxLst1.Count - idx - 1).Point
      If idx < VtxLst1.Count - 1 Then
        ' Reversed segment i corresponds to original segment n-2-i, so it takes that bulge
        ' inverted. Example with A, B, C and bulges b0, b1, b2: the result is C, B, A with
        ' inverted b1, b0, b2.
        ReoLst1(idx).Bulge = DotNetSupp.GenDouble.Inverted(VtxLst1(VtxLst1.Count - idx - 2).Bulge)
      Else
        ReoLst1(idx).Bulge = DotNetSupp.GenDouble.Inverted(VtxLst1(VtxLst1.Count - 1).Bulge)
      End If
    Next
    Call SetData(FigObj, ReoLst1)

  End Sub

  '------------------------------------------------------------------------------------------------------------------
  Public Sub FigStraighten(ByVal FigOid As ObjectId, ByVal BegPnt As Point3d, ByVal EndPnt As Point3d)

    Dim FigObj As Entity = FigOid.GetObject(OpenMode.ForWrite)
    Dim VtxLst1 As List(Of Vertex3d) = GetData(FigObj)
    Dim BegInt As Integer = Vertex3dList.IndexOf(VtxLst1, BegPnt)
    Dim EndInt As Integer = Vertex3dList.IndexOf(VtxLst1, EndPnt)

    ' Puts the lower index first so removal always runs between them, regardless of the order the
    ' points were given in.
    If BegInt > EndInt Then
      DotNetSupp.GenSystem.SwapWith(BegPnt, EndPnt)
      DotNetSupp.GenSystem.SwapWith(BegInt, EndInt)
    End If
    ' Removes only the vertices strictly between the two indices, from the highest down so earlier
    ' indices stay valid. Example: indices 2 and 6 remove 5, 4 and 3.
    For idx As Integer = EndInt - 1 To BegInt + 1 Step -1
      VtxLst1.RemoveAt(idx)
    Next
    ' The remaining segment from the begin vertex must be straight, so its bulge is cleared.
    VtxLst1(BegInt).Bulge = 0
    Call SetData(FigObj, VtxLst1)

  End Sub

  '------------------------------------------------------------------------------------------------------------------
  Public Function FigGapMinMax(ByVal FigOid As ObjectId,
                               ByVal MinMax As Integer) As SupExtPoint3d.Point3dPair

    Dim MinPr3 As New SupExtPoint3d.Point3dPair
    Dim FlgBlg As Boolean = False
    ' Lightweight polylines report bulges directly; other figures go through GetData.
    If FigOid.ObjectClass.Name = "AcDbPolyline" Then
      Dim PlnObj As Polyline = FigOid.GetObject(OpenMode.ForRead)
      FlgBlg = PlnObj.HasBulges
    Else
      Dim FigObj As Entity = FigOid.GetObject(OpenMode.ForWrite)
      Dim FigVtx As List(Of Vertex3d) = GetData(FigObj)
      FlgBlg = Vertex3dList.HasBulges(FigVtx)
    End If
    Dim UvaRes As Double = 0.25
    Dim UvaLst As New List(Of Double)
    Dim CurObj As Curve = FigOid.GetObject(OpenMode.ForRead)
    ' Samples every whole parameter except the end one. When searching for the maximum on a bulged
    ' figure, it also samples every 0.25 drawing units along each segment. Example: a segment
    ' spanning distances 10 to 12 adds samples near 10.25, 10.5 and so on up to 11.75.
    For uvaVal As Double = CurObj.StartParam To CurObj.EndParam - 1 Step 1.0
      UvaLst.Add(uvaVal)
      If FlgBlg AndAlso MinMax > 0 Then
        Dim UvaPtr As Double = CurObj.GetDistanceAtParameter(uvaVal + 0.0001)
        Dim DisBeg As Double = UvaPtr + UvaRes
        Dim UvaNxt As Double = CurObj.GetDistanceAtParameter(uvaVal + 0.9999)
        Dim DisLst As Double = UvaNxt - UvaRes
        Dim DisTic As Double = UvaRes
        For DisCnt As Double = DisBeg To DisLst Step DisTic
          Dim BlgUva As Double = CurObj.GetParameterAtDistance(DisCnt)
          UvaLst.Add(BlgUva)
        Next
      End If
    Next
    ' sort uvaLst
    UvaLst.Sort()

    Dim PntLst As New List(Of Point3d)
    For Each UvaItm As Double In UvaLst
      Dim PntUva As Point3d = CurObj.GetPointAtParameter(UvaItm)
      ' Each sample is snapped onto the curve before use.
      PntUva = CurObj.GetClosestPointTo(PntUva, False)
      PntLst.Add(PntUva)
    Next
    ' Seeds the running best with the opposite extreme, so the first qualifying pair always
    ' replaces it.
    Dim DblMin As Double = If(MinMax = 1, Double.MinValue, Double.MaxValue)

    For siv As Integer = 0 To PntLst.Count - 1
      Dim PntStr As Point3d = PntLst(siv)
      For eiv As Integer = siv To PntLst.Count - 1
        ' Pairs of neighbouring samples are skipped; a pair only counts when
        ' SupExtPoint3d.PntIntersects finds no crossing of the sampled outline along the line
        ' joining them.
        If Math.Abs(siv - eiv) > 1 Then
          Dim PntEnd As Point3d = PntLst(eiv)
          Dim IscPnt As List(Of Point3d) = SupExtPoint3d.PntIntersects(PntLst, PntStr, PntEnd, Nothing)
          If IscPnt.Count = 0 Then
            Dim DblAct As Double = SupExtMath.Distance(PntStr, PntEnd, False)
            ' MinMax of -1 keeps the shortest plan distance and 1 keeps the longest; any other
            ' value never updates the result. If no pair qualifies, the default Point3dPair is
            ' returned.
            If MinMax = -1 Then
              If DblAct < DblMin Then
                MinPr3 = New SupExtPoint3d.Point3dPair(PntStr, PntEnd)
                DblMin = DblAct
              End If
            ElseIf MinMax = 1 Then
              If DblAct > DblMin Then
                MinPr3 = New SupExtPoint3d.Point3dPair(PntStr, PntEnd)
                DblMin = DblAct
              End If
            End If
          End If
        End If
      Next
    Next
    Return MinPr3

  End Function

  '------------------------------------------------------------------------------------------------------------------
  Public Function FigSegMinMax(ByVal FigOid As ObjectId,
                               ByVal MinMax As Integer) As SupExtPoint3d.Point3dPair

    Dim MinPr3 As New SupExtPoint3d.Point3dPair
    Dim FigObj As Entity = FigOid.GetObject(OpenMode.ForWrite)
    Dim FigVtx As List(Of Vertex3d) = GetData(FigObj)
    ' Only figures without bulges are measured; otherwise the default Point3dPair is returned.
    If Not Vertex3dList.HasBulges(FigVtx) Then
      Dim DblMin As Double = If(MinMax = 1, Double.MinValue, Double.MaxValue)
      For idx As Integer = 0 To FigVtx.Count - 2
        Dim BegPnt As Point3d = FigVtx(idx + 0).Point
        Dim EndPnt As Point3d = FigVtx(idx + 1).Point
        ' Compares plan distances between consecutive vertices, keeping the shortest segment for
        ' -1 and the longest for 1.
        Dim DblAct As Double = SupExtMath.Distance(BegPnt, EndPnt, False)
        If MinMax = -1 Then
          If DblAct < DblMin Then
            MinPr3 = New SupExtPoint3d.Point3dPair(BegPnt, EndPnt)
            DblMin = DblAct
          End If
        ElseIf MinMax = 1 Then
          If DblAct > DblMin Then
            MinPr3 = New SupExtPoint3d.Point3dPair(BegPnt, EndPnt)
            DblMin = DblAct
          End If
        End If
      Next
    End If
    Return MinPr3

  End Function

End Module
