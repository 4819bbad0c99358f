' Keeps track of cross-section sources and sample lines for an alignment, and redraws section-view
' blocks. Sample polylines carry DSMW_SECSMP xdata and section polylines carry DSMW_SECSRC xdata;
' both record a version string, an alignment handle and a series name, written by the Set…Info
' routines and read back by the Get… routines. Sample stations are measured along the alignment's
' horizontal polyline, and section stations and offsets are found by projecting each vertex onto
' the alignment curve. The view routines read the grid lines, label and section polylines out of a
' view's block definition, and ViewSetParameters rebuilds the block from them through ComDrawing
' over new limits.
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Module ComSections
    ''' <summary>
    ''' GetSectionInfo fills this from a section polyline: StaVal is the mean projected station,
    ''' BegOfs and EndOfs are the smallest and largest vertex offsets, and MinElv and MaxElv are the
    ''' polyline's Z extents.
    ''' </summary>
    Public Structure SectionInfo
        Dim AliOid As ObjectId : Dim NamStr As String
        Dim DesStr As String : Dim SerNam As String
        Dim StaVal As Double : Dim BegOfs As Double
        Dim EndOfs As Double : Dim BegPnt As Point3d
        Dim CenPnt As Point3d : Dim EndPnt As Point3d
        Dim MinElv As Double : Dim MaxElv As Double
    End Structure
    ''' <summary>
    ''' SetSampleInfo writes only AliOid and SerNam of this structure to xdata.
    ''' </summary>
    Public Structure SampleInfo
        Dim AliOid As ObjectId : Dim NamStr As String
        Dim DesStr As String : Dim SerNam As String
        Dim StaVal As Double : Dim BegOfs As Double
        Dim EndOfs As Double : Dim BegPnt As Point3d
        Dim CenPnt As Point3d : Dim EndPnt As Point3d
    End Structure
    ''' <summary>
    ''' ViewGetParameters fills this from a view block, and ViewSetParameters redraws the block from
    ''' it. OfsLft and OfsRgt bound the offsets and ElvMin and ElvMax bound the elevations.
    ''' </summary>
    Public Structure SectViewData
        Dim NamStr As String : Dim DesStr As String
        Dim OidVal As ObjectId : Dim ElvMin As Double
        Dim ElvMax As Double : Dim GeoMin As Point3d
        Dim GeoMax As Point3d : Dim OfsLft As Double
        Dim OfsRgt As Double : Dim ValRes As Boolean
    End Structure
    Public Function GetSampleName(ByVal SmpOid As ObjectId) As String
        Return ""
    End Function

    ''' <summary>
    ''' Collects this alignment's samples of one series, keyed by station. Index 2 of the xdata must
    ''' resolve to the alignment's horizontal polyline, and index 3 must equal SerNam ignoring case.
    ''' The station is BegSta plus the distance along the horizontal polyline to the sample's middle
    ''' vertex (index 1). For example, BegSta 1000 and a middle vertex 35.2 along the polyline give
    ''' key 1035.2.
    ''' </summary>
    Public Function GetSampleIds(ByVal AliOid As ObjectId, ByVal SerNam As String, _
                Optional ByVal SrtRev As Boolean = False) As Dictionary(Of Double, ObjectId)
        ' A SortedDictionary orders the keys by ascending station. Add throws if two samples fall
        ' on exactly the same station.
        Dim RetDic As New SortedDictionary(Of Double, ObjectId)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSMP"))
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        Dim PmpSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(TypLst.ToArray))
        If PmpSel.Value IsNot Nothing Then
            Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliOid)
            Dim AliPly3d As Polyline = AliInf.HorOid.GetObject(OpenMode.ForRead)
            SupExtCurve.Flattened(AliPly3d)
            For Each TmpOid As ObjectId In PmpSel.Value.GetObjectIds
                Dim TmpPly As Polyline = TmpOid.GetObject(OpenMode.ForRead)
                Dim TmpRea As Array = TmpPly.GetXDataForApplication("DSMW_SECSMP").AsArray
                ' SetSampleInfo stores the handle of the id it is given, so samples only match
                ' here when they were written with the horizontal polyline's id.
                If AliInf.HorOid = SupExtObjectId.ObjMix2Oid(CType(TmpRea(2), TypedValue).Value) Then
                    If SerNam.ToUpper = CType(TmpRea(3), TypedValue).Value.ToString.ToUpper Then
                        Dim SmpSta As Double = AliPly3d.GetDistAtPoint(TmpPly.GetPoint3dAt(1))
                        RetDic.Add(AliInf.BegSta + SmpSta, TmpOid)
                    End If
                End If
            Next
        End If

        ' The result is filled in ascending order, or in descending order when SrtRev is set, by
        ' copying the sorted pairs into two lists and reversing both together.
        Dim StaLst As New Dictionary(Of Double, ObjectId)
        If Not SrtRev Then
            For Each TmpVal As KeyValuePair(Of Double, ObjectId) In RetDic
                StaLst.Add(TmpVal.Key, TmpVal.Value)
            Next
        Else
            Dim KeyLst As New List(Of Double)
            Dim OidLst As New List(Of ObjectId)
            For Each TmpVal As KeyValuePair(Of Double, ObjectId) In RetDic
                KeyLst.Add(TmpVal.Key) : OidLst.Add(TmpVal.Value)
            Next
            KeyLst.Reverse() : OidLst.Reverse()
            For IdxVal As Integer = 0 To KeyLst.Count - 1
                StaLst.Add(KeyLst(IdxVal), OidLst(IdxVal))
            Next
        End If
        Return StaLst
    End Function
    Public Function GetSamplePoints(ByVal SmpOid As ObjectId, Optional ByVal FltPts As Boolean = False) As List(Of Point3d)
        Dim RetLst As New List(Of Point3d)
        Dim DrvPly As Polyline = SmpOid.GetObject(OpenMode.ForRead)
        ' The vertices come from SupExtCurve.Points, and the FltPts argument is not read.
        RetLst.AddRange(SupExtCurve.Points(DrvPly))
        Return RetLst
    End Function

    ''' <summary>
    ''' Writes the sample xdata in the layout that GetSampleIds and GetSeriesNames read: app name,
    ''' version "1.0", alignment handle at index 2 and series name at index 3. Assigning XData to
    ''' PrcEnt requires the entity to be open for write.
    ''' </summary>
    Public Sub SetSampleInfo(ByVal PrcEnt As Entity, ByVal SmpInf As SampleInfo)
        Using DbfBuf As ResultBuffer = New ResultBuffer
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSMP"))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "1.0"))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, SmpInf.AliOid.Handle))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, SmpInf.SerNam))
            PrcEnt.XData = DbfBuf
        End Using
    End Sub
    Public Sub SetSampleName(ByVal SmpOid As ObjectId, ByVal NewNam As String)
    End Sub
    ''' <summary>
    ''' Moves only the two end vertices (0 and 2) to PntLst(0) and PntLst(2), dropping Z. The middle
    ''' vertex, which sets the sample's station in GetSampleIds, stays put. PntLst needs at least
    ''' three points.
    ''' </summary>
    Public Sub SetSamplePoints(ByVal SmpOid As ObjectId, ByVal PntLst As List(Of Point3d))
        Dim ModPly As Polyline = SmpOid.GetObject(OpenMode.ForWrite)
        ModPly.SetPointAt(0, SupExtPoint3d.To2D(PntLst(0)))
        ModPly.SetPointAt(2, SupExtPoint3d.To2D(PntLst(2)))
    End Sub

    ''' <summary>
    ''' Returns every entity carrying DSMW_SECSRC xdata in the drawing. When nothing matches, the
    ''' selection value is Nothing and the list comes back empty.
    ''' </summary>
    Public Function GetAllSectionIds(ByVal AliOid As ObjectId) As List(Of ObjectId)
        Dim RetLst As New List(Of ObjectId)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        Dim PmpSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(TypLst.ToArray))
        If PmpSel.Value IsNot Nothing Then
            RetLst.AddRange(PmpSel.Value.GetObjectIds)
        End If
        Return RetLst
    End Function
    ''' <summary>
    ''' Decodes the section xdata by its version string. In "1.0", index 2 is either an alignment
    ''' name looked up through Alignments.GetDictionary or a handle. In "2.0", index 2 is always a
    ''' handle. Any other version leaves AliOid null, so the geometric part below is skipped.
    ''' </summary>
    Public Function GetSectionInfo(ByVal SecEnt As Polyline3d, Optional ByVal ExtInf As Boolean = True) As SectionInfo
        Dim RetVal As New SectionInfo
        Dim TmpRea As Array = SecEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
        If TmpRea.Length > 0 Then
            Select Case CType(TmpRea(1), TypedValue).Value.ToString
                Case "1.0"
                    If CType(TmpRea(2), TypedValue).TypeCode = DxfCode.ExtendedDataAsciiString Then
                        Dim AliNam As String = CType(TmpRea(2), TypedValue).Value.ToString
                        RetVal.AliOid = Alignments.GetDictionary(AliNam)
                    ElseIf CType(TmpRea(2), TypedValue).TypeCode = DxfCode.ExtendedDataHandle Then
                        RetVal.AliOid = SupExtObjectId.ObjMix2Oid(CType(TmpRea(2), TypedValue).Value)
                    End If
                    RetVal.SerNam = CType(TmpRea(3), TypedValue).Value.ToString
                Case "2.0"
                    RetVal.AliOid = SupExtObjectId.ObjMix2Oid(CType(TmpRea(2), TypedValue).Value)
                    RetVal.SerNam = CType(TmpRea(3), TypedValue).Value.ToString
            End Select
            ' ExtInf adds geometry, and only for a valid alignment id. The end points are
            ' flattened to Z 0, and the elevation range comes from the polyline's extents.
            If ExtInf Then
                If RetVal.AliOid.IsValid Then
                    Dim StaLst As New List(Of Double)
                    Dim MinOfs As Double = Double.MaxValue : Dim MaxOfs As Double = Double.MinValue
                    RetVal.BegPnt = SupExtPoint3d.Flattened(SecEnt.StartPoint, 0.0)
                    RetVal.EndPnt = SupExtPoint3d.Flattened(SecEnt.EndPoint, 0.0)
                    RetVal.MinElv = SecEnt.GeometricExtents.MinPoint.Z
                    RetVal.MaxElv = SecEnt.GeometricExtents.MaxPoint.Z

                    Dim AliCrv As Curve = RetVal.AliOid.GetObject(OpenMode.ForRead)
                    Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(RetVal.AliOid)

                    For Each TmpPnt As Point3d In SupExtCurve.Points(SecEnt)
                        Dim CurSta As Double : Dim CurOfs As Double
                        ' Vertices that PointDistOffset cannot project are left out of both the
                        ' offset range and the station average. If none project, BegOfs stays
                        ' Double.MaxValue and EndOfs stays Double.MinValue.
                        If SupExtCurve.PointDistOffset(AliCrv, TmpPnt, CurSta, CurOfs) Then
                            CurSta += AliInf.BegSta
                            MinOfs = Math.Min(MinOfs, CurOfs)
                            MaxOfs = Math.Max(MaxOfs, CurOfs)
                            StaLst.Add(CurSta)
                        End If
                    Next
                    RetVal.BegOfs = MinOfs : RetVal.EndOfs = MaxOfs
                    ' The mean of the projected stations is used, so a slightly skewed cut still
                    ' gets one station. For example, 1000.2, 999.8 and 1000.0 give 1000.0.
                    RetVal.StaVal = DotNetSupp.GenDouble.Average(StaLst)
                    Dim NorCen As Double : Dim EasCen As Double
                    ' PointLocation returns northing then easting, which land in Y and X. If it
                    ' fails, CenPnt keeps its default origin.
                    If Alignments.PointLocation(RetVal.AliOid, RetVal.StaVal, 0.0, NorCen, EasCen) Then
                        RetVal.CenPnt = New Point3d(EasCen, NorCen, 0.0)
                    End If
                End If
            End If
        End If
        Return RetVal
    End Function
    ''' <summary>
    ''' Writes the version "2.0" layout, which always stores the alignment as a handle.
    ''' GetSectionInfo reads it back.
    ''' </summary>
    Public Sub SetSectionInfo(ByVal PrcEnt As Entity, ByVal SctInf As SectionInfo)
        Using DbfBuf As ResultBuffer = New ResultBuffer
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, "2.0"))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataHandle, SctInf.AliOid.Handle))
            DbfBuf.Add(New TypedValue(DxfCode.ExtendedDataAsciiString, SctInf.SerNam))
            PrcEnt.XData = DbfBuf
        End Using
    End Sub

    ''' <summary>
    ''' Lists the series names found on this alignment's samples, in sorted order. A sample counts
    ''' when its xdata index 2 resolves to the alignment's horizontal polyline, and each name goes
    ''' through CheckAdd.
    ''' </summary>
    Public Function GetSeriesNames(ByVal AliOid As ObjectId) As List(Of String)
        Dim RetLst As New List(Of String)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSMP"))
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        Dim PmpSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(TypLst.ToArray))
        If PmpSel.Value IsNot Nothing Then
            Dim AliInf As Alignments.AlignInfo = Alignments.GetInfo(AliOid)
            For Each TmpOid As ObjectId In PmpSel.Value.GetObjectIds
                Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForRead)
                Dim TmpRea As Array = TmpEnt.GetXDataForApplication("DSMW_SECSMP").AsArray
                If TmpRea.Length > 0 Then
                    If AliInf.HorOid = SupExtObjectId.ObjMix2Oid(CType(TmpRea(2), TypedValue).Value) Then
                        DotNetSupp.GenStrings.CheckAdd(RetLst, CType(TmpRea(3), TypedValue).Value)
                    End If
                End If
            Next
        End If
        RetLst.Sort()
        Return RetLst
    End Function
    ''' <summary>
    ''' Reads stations from section xdata. Index 2 is compared as text with CenNam and index 3 with
    ''' SerNam, both ignoring case. Index 4 is parsed as a station with its "+" removed, so
    ''' "1+250.00" becomes 1250.
    ''' </summary>
    Public Function GetSeriesStations(ByVal CenNam As String, ByVal SerNam As String) As List(Of Double)
        Dim RetLst As New List(Of Double)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSMW_SECSRC"))
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        Dim PmpSel As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(New SelectionFilter(TypLst.ToArray))
        If PmpSel.Value IsNot Nothing Then
            For Each TmpOid As ObjectId In PmpSel.Value.GetObjectIds
                Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForRead)
                Dim TmpRea As Array = TmpEnt.GetXDataForApplication("DSMW_SECSRC").AsArray
                If TmpRea.Length > 0 Then
                    If CenNam.ToUpper = CType(TmpRea(2), TypedValue).Value.ToString.ToUpper Then
                        If SerNam.ToUpper = CType(TmpRea(3), TypedValue).Value.ToString.ToUpper Then
                            DotNetSupp.GenDouble.CheckAdd(RetLst, DotNetSupp.GenStrings.ToDouble(CType(TmpRea(4), TypedValue).Value.ToString.Replace("+", "")))
                        End If
                    End If
                End If
            Next
        End If
        RetLst.Sort()
        Return RetLst
    End Function

    ''' <summary>
    ''' Automatic fits the view to its sections: its limits become their extents (Minimal rounds
    ''' them instead, Specified takes them typed). Switched off, the view is left as it is for the
    ''' limits the caller sets next.
    ''' </summary>
    Public Sub ViewSetAutoStatus(ByVal VueOid As ObjectId, ByVal NewSta As Boolean)
        If NewSta Then
            Dim VueDat As SectViewData = ViewGetParameters(VueOid)
            Dim PntLst As New List(Of Point2d)
            For Each SecPnts As List(Of Point2d) In ViewGetPoints(VueOid)
                PntLst.AddRange(SecPnts)
            Next
            If PntLst.Count > 0 Then
                VueDat.OfsLft = PntLst.Min(Function(P) P.X) : VueDat.OfsRgt = PntLst.Max(Function(P) P.X)
                VueDat.ElvMin = PntLst.Min(Function(P) P.Y) : VueDat.ElvMax = PntLst.Max(Function(P) P.Y)
                ViewSetParameters(VueDat)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The offset and elevation limits are the extents of every Line in the block definition, which
    ''' are the grid lines. The geometric extents are those of the inserted reference in world
    ''' coordinates. ValRes is always set, so every view read here counts as valid.
    ''' </summary>
    Public Function ViewGetParameters(ByVal VueOid As ObjectId) As SectViewData
        Dim RetVal As New SectViewData
        Dim TmpVue As BlockReference = VueOid.GetObject(OpenMode.ForRead)
        Dim TmpRcr As BlockTableRecord = TmpVue.BlockTableRecord.GetObject(OpenMode.ForRead)
        Dim DmnObs As New Extents3d

        For Each TmpLne As ObjectId In TmpRcr
            Dim TmpEnt As Entity = TmpLne.GetObject(OpenMode.ForRead)
            If TypeOf (TmpEnt) Is Line Then
                Dim TmpLin As Line = TmpEnt
                DmnObs.AddPoint(TmpLin.StartPoint)
                DmnObs.AddPoint(TmpLin.EndPoint)
            End If
        Next

        RetVal.NamStr = TmpVue.Name
        RetVal.DesStr = TmpRcr.Comments
        RetVal.OidVal = TmpVue.ObjectId
        RetVal.ElvMin = DmnObs.MinPoint.Y
        RetVal.ElvMax = DmnObs.MaxPoint.Y
        RetVal.GeoMin = TmpVue.GeometricExtents.MinPoint
        RetVal.GeoMax = TmpVue.GeometricExtents.MaxPoint
        RetVal.OfsLft = DmnObs.MinPoint.X
        RetVal.OfsRgt = DmnObs.MaxPoint.X
        RetVal.ValRes = True

        Return RetVal
    End Function
    ''' <summary>
    ''' The points of each section drawn in the view (DrawView's polylines), as offset and real
    ''' elevation: the vertical exaggeration kept in the block's comments ("key,scale", DrawInit)
    ''' is taken off about the block's origin, the grid's lower left.
    ''' </summary>
    Public Function ViewGetPoints(ByVal VueOid As ObjectId) As List(Of List(Of Point2d))
        Dim RetVal As New List(Of List(Of Point2d))
        Dim TmpVue As BlockReference = VueOid.GetObject(OpenMode.ForRead)
        Dim TmpRcr As BlockTableRecord = TmpVue.BlockTableRecord.GetObject(OpenMode.ForRead)
        ' The vertical scale is the text after the first comma of the block comments, and 1.0 when
        ' there is no comma.
        Dim VerScl As Double = If(TmpRcr.Comments.Contains(","), DotNetSupp.GenStrings.ToDouble(TmpRcr.Comments.Split(","c)(1)), 1.0)
        For Each TmpOid As ObjectId In TmpRcr
            Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForRead)
            If TypeOf TmpEnt Is Polyline Then
                Dim TmpPln As Polyline = TmpEnt
                Dim SecPnts As New List(Of Point2d)
                For VtxInd As Integer = 0 To TmpPln.NumberOfVertices - 1
                    Dim VtxPnt As Point2d = TmpPln.GetPoint2dAt(VtxInd)
                    ' The origin stays fixed and the height above it is divided by the scale. For
                    ' example, origin Y 100, vertex Y 120 and VerScl 10 give elevation 102.
                    SecPnts.Add(New Point2d(VtxPnt.X, TmpRcr.Origin.Y + (VtxPnt.Y - TmpRcr.Origin.Y) / VerScl))
                Next
                RetVal.Add(SecPnts)
            End If
        Next
        Return RetVal
    End Function
    ''' <summary>
    ''' Finds view blocks as inserts whose block name contains "+", the way a station text does.
    ''' They are picked by the user, or all taken when GetAll is set. A cancelled or empty selection
    ''' gives an empty list.
    ''' </summary>
    Public Function ViewGetSelection(Optional ByVal GetAll As Boolean = False) As List(Of SectViewData)
        Dim ViwLst As New List(Of SectViewData)
        Dim TypLst As New List(Of TypedValue)
        TypLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
        TypLst.Add(New TypedValue(DxfCode.BlockName, "*+*"))
        Dim SelFil As New SelectionFilter(TypLst.ToArray)
        Dim VueSet As PromptSelectionResult = Nothing
        If GetAll Then
            VueSet = SupExtEditor.ActEdt.SelectAll(SelFil)
        Else
            VueSet = SupExtEditor.ActEdt.GetSelection(SelFil)
        End If
        If VueSet.Status = PromptStatus.OK Then
            For Each VueOid As ObjectId In VueSet.Value.GetObjectIds
                Dim VueDat As SectViewData = ViewGetParameters(VueOid)
                If VueDat.ValRes Then ViwLst.Add(VueDat)
            Next
        End If
        Return ViwLst
    End Function
    ''' <summary>
    ''' Draws the view again as SecGenVue draws it (DrawInit, DrawGrid, DrawLabel, DrawView) over the
    ''' new offset and elevation limits: the grid keeps its intervals, layer and text height, read
    ''' from its lines, the station label its text and layer, and the sections their points, colour
    ''' and linetype.
    ''' </summary>
    Public Sub ViewSetParameters(ByVal DatRec As SectViewData)
        Dim TmpVue As BlockReference = DatRec.OidVal.GetObject(OpenMode.ForWrite)
        Dim TmpRcr As BlockTableRecord = TmpVue.BlockTableRecord.GetObject(OpenMode.ForRead)
        Dim BlkNam As String = TmpRcr.Name
        Dim VerScl As Double = If(TmpRcr.Comments.Contains(","), DotNetSupp.GenStrings.ToDouble(TmpRcr.Comments.Split(","c)(1)), 1.0)
        ' The grid's vertical lines stand at its offsets and its horizontal lines at its (scaled)
        ' elevations; the horizontal lines start half a text height left of the first offset.
        Dim XPos As New SortedSet(Of Double), YPos As New SortedSet(Of Double)
        Dim TekXmn As Double = Double.MaxValue
        Dim GrdLay As String = "0", TxtLay As String = "0"
        ' The station text is the last space-separated word of the block name, and the label is
        ' the MText whose contents equal it exactly.
        Dim StaTxt As String = BlkNam.Substring(BlkNam.LastIndexOf(" ") + 1)
        Dim StaLab As MText = Nothing
        For Each TmpOid As ObjectId In TmpRcr
            Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForRead)
            If TypeOf TmpEnt Is Line Then
                Dim TmpLin As Line = TmpEnt
                GrdLay = TmpLin.Layer
                If TmpLin.StartPoint.X = TmpLin.EndPoint.X Then
                    XPos.Add(TmpLin.StartPoint.X)
                Else
                    YPos.Add(TmpLin.StartPoint.Y)
                    TekXmn = Math.Min(TekXmn, TmpLin.StartPoint.X)
                End If
            ElseIf TypeOf TmpEnt Is MText AndAlso CType(TmpEnt, MText).Contents = StaTxt Then
                StaLab = TmpEnt
                TxtLay = StaLab.Layer
            End If
        Next
        ' Intervals are the gap between the two smallest positions, with the vertical gap scaled
        ' back to real elevation. For example, vertical lines at -20 and -10 give HorInt 10, and
        ' horizontal lines at 100 and 105 with VerScl 5 give VerInt 1. Fewer than two lines fall
        ' back to 1.0.
        Dim HorInt As Double = If(XPos.Count > 1, XPos.ElementAt(1) - XPos.Min, 1.0)
        Dim VerInt As Double = If(YPos.Count > 1, (YPos.ElementAt(1) - YPos.Min) / VerScl, 1.0)
        ' The horizontal lines start half a text height left of the first offset, so the text
        ' height is twice that gap. For example, a first offset of -20 and a line start of -20.25
        ' give 0.5.
        Dim TxtHgt As Double = If(XPos.Count > 0 AndAlso YPos.Count > 0, (XPos.Min - TekXmn) * 2.0, 1.0)
        ' The sections, read before DrawInit empties the block.
        Dim SecPnts As List(Of List(Of Point2d)) = ViewGetPoints(DatRec.OidVal)
        Dim SecCol As New List(Of Integer), SecLtp As New List(Of String), SecSrc As New List(Of ObjectId)
        ' This loop walks the block in the same order as ViewGetPoints, so SecCol, SecLtp and
        ' SecSrc line up index by index with SecPnts. Each source id comes from element 1 of the
        ' polyline's DSMW_HANDREF xdata, or Null when there is none.
        For Each TmpOid As ObjectId In TmpRcr
            Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForRead)
            If TypeOf TmpEnt Is Polyline Then
                SecCol.Add(SupExtEntity.ColorShown(TmpEnt))
                SecLtp.Add(SupExtEntity.LtypeShown(TmpEnt))
                Dim XdaBuf As ResultBuffer = TmpEnt.GetXDataForApplication("DSMW_HANDREF")
                SecSrc.Add(If(XdaBuf Is Nothing, ObjectId.Null, SupExtObjectId.ObjMix2Oid(XdaBuf.AsArray()(1).Value)))
            End If
        Next
        Dim BegPnt As New Point3d(DatRec.OfsLft, DatRec.ElvMin, 0.0)
        Dim EndPnt As New Point3d(DatRec.OfsRgt, DatRec.ElvMax, 0.0)
        ' Everything needed from the old contents has been read by this point, because DrawInit
        ' empties the block before the grid, label and sections are drawn again.
        ComDrawing.DrawInit(BlkNam, VerScl)
        ComDrawing.DrawSetParms(GrdLay, TxtLay, TxtHgt)
        ComDrawing.DrawGrid(BlkNam, BegPnt, EndPnt, New Point3d(HorInt, VerInt, 0.0))
        If StaLab IsNot Nothing Then
            ' The label is drawn only if the old view had one. It sits at offset 0, three and a
            ' half text heights below the bottom limit, at twice the text height.
            ComDrawing.DrawLabel(BlkNam, StaTxt, New Point3d(0, BegPnt.Y - (TxtHgt * 3.5), 0.0), TxtHgt * 2, 2, 0.0)
        End If
        For SecInd As Integer = 0 To SecPnts.Count - 1
            ComDrawing.DrawView(BlkNam, SecPnts(SecInd), SecCol(SecInd), SecSrc(SecInd), SecLtp(SecInd))
        Next
        ' Updating the reference makes the rebuilt block definition show in the drawing.
        SupExtEntity.Update(TmpVue)
    End Sub

    ''' <summary>
    ''' Picks the series to process for an alignment. A single series is taken without asking, and
    ''' none gives an empty string.
    ''' </summary>
    Public Function ChooseSeriesName(ByVal AliOid As ObjectId) As String
        Dim RetNam As String = "" : Dim LstIdx As Integer = 0
        Dim SerLst As List(Of String) = GetSeriesNames(AliOid)
        If SerLst.Count > 1 Then
            For Each TmpSer As String In SerLst
                ' Lists the series in GetSeriesNames' sorted order, numbered from 1, so that a
                ' typed number n selects SerLst(n - 1).
                SupExtEditor.EchoString(SupExtEditor.ActEdt, Format(LstIdx + 1, "") & ". " & TmpSer, True)
                LstIdx += 1
            Next
            Dim PmpInt As New PromptIntegerOptions(vbCrLf & "DS> Process Group:")
            PmpInt.AllowZero = False : PmpInt.AllowNegative = False
            PmpInt.DefaultValue = 1 : PmpInt.UseDefaultValue = True
            Dim PmpRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(PmpInt)
            ' The prompt accepts only positive numbers. A number above the count, or a cancelled
            ' prompt, leaves the empty string. For example, with three series, entering 2 returns
            ' the second name.
            If PmpRes.Status = PromptStatus.OK AndAlso PmpRes.Value <= SerLst.Count Then RetNam = SerLst(PmpRes.Value - 1)
        ElseIf SerLst.Count = 1 Then
            RetNam = SerLst.Item(0)
        End If
        Return RetNam
    End Function
End Module
