' Builds vertically exaggerated profile drawings inside a named block definition, then lets the
' user label them interactively. DrawInit creates or empties the block, stores the vertical scale
' in VerScl and writes "key,scale" into the block's Comments. DrawSetParms, DrawGrid, DrawView and
' DrawLabel then add grid, polylines and text scaled about the block origin. DrawGrid, DrawView
' and DrawLabel add entities through the database's top transaction, so the caller must have one
' open. AddLabels later reads the comment back as ExaFac and follows the DSMW_HANDREF xdata that
' DrawView writes to reach the source 3D polyline. The labeling fields are module-level state
' shared across one AddLabels session.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha
Imports Teigha.DatabaseServices
Imports Application = IntelliCAD.ApplicationServices.Core.Application

Module ComDrawing
    ''' <summary>
    ''' Registry subkey under "MapWorks" that holds the templates and the last chosen keyword.
    ''' </summary>
    Const ObjKey As String = "ProLabSlp"
    ''' <summary>
    ''' 3D points of the source polyline, read through the DSMW_HANDREF handle; index i is assumed
    ''' to match profile vertex i.
    ''' </summary>
    Dim SrcPts As List(Of Geometry.Point3d)
    ''' <summary>
    ''' Vertical exaggeration parsed from the block comment; drawn heights are divided by it to get
    ''' real ones.
    ''' </summary>
    Dim ExaFac As Double = 1.0
    ''' <summary>
    ''' True only when the picked polyline carried DSMW_HANDREF, so GenSlopeLabel can measure on
    ''' SrcPts instead of drawn geometry.
    ''' </summary>
    Dim SrcAct As Boolean = False
    ''' <summary>
    ''' Origin of the block definition; DrawGrid sets it to the grid minimum, so elevations are
    ''' un-scaled about its Y.
    ''' </summary>
    Dim BasPnt As New Geometry.Point3d
    Dim ProPln As Polyline = Nothing
    Dim BlkOid As ObjectId = ObjectId.Null
    Dim RefOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Inverse of the picked reference's block transform, mapping picked points into
    ''' block-definition coordinates where ProPln's vertices live.
    ''' </summary>
    Dim UseMat As New Geometry.Matrix3d
    ''' <summary>
    ''' Read once when the module is first used, so later changes to the drawing's text size are not
    ''' seen.
    ''' </summary>
    Dim UseSiz As Double = SupExtDatabase.ActDbs.Textsize
    ''' <summary>
    ''' Label templates containing [Name,N] tokens, where N (0 to 8) is the number of decimals.
    ''' </summary>
    Dim SlpTpl As String = ""
    Dim VtxTpl As String = ""
    ''' <summary>
    ''' Scale applied to Y offsets from the block origin by the drawing routines; set only by
    ''' DrawInit.
    ''' </summary>
    Dim VerScl As Double = 1.0
    ''' <summary>
    ''' Layers for grid and text; layer "0" gets color 0 (ByBlock), any other gets 256 (ByLayer).
    ''' </summary>
    Dim _GrdLay As String = "0"
    Dim _TxtLay As String = "0"
    Dim _TxtHgt As Double = 1

    ''' <summary>
    ''' Interactive command: the user picks a polyline nested one level inside a profile block
    ''' reference, then repeatedly chooses Slopes, Templates or Vertices until eXit or cancel.
    ''' </summary>
    Public Sub AddLabels()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        ProPln = Nothing
        SrcAct = False

        ' Defaults give percent grade to one decimal and elevation to two.
        SlpTpl = GenRegistry.RegGetValue("MapWorks", ObjKey, "SlpTpl", "[PerGrd,1]%")
        VtxTpl = GenRegistry.RegGetValue("MapWorks", ObjKey, "VtxTpl", "[PntElv,2]")

        Dim PrpOpt As New PromptNestedEntityOptions(vbCrLf & "DS> Select Nested Polyline to Label:")
        Dim PrpRes As PromptNestedEntityResult = SupExtEditor.ActEdt.GetNestedEntity(PrpOpt)
        If PrpRes.Status = PromptStatus.OK Then
            Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                Dim ThePln As Entity = PrpRes.ObjectId.GetObject(OpenMode.ForRead)
                If TypeOf ThePln Is Polyline Then
                    Dim ConOid As New ObjectIdCollection(PrpRes.GetContainers)
                    ' Only a polyline nested directly in a single reference is accepted; deeper
                    ' nesting is ignored silently.
                    If ConOid.Count = 1 Then
                        Dim ConBrf As BlockReference = ConOid(0).GetObject(OpenMode.ForRead)
                        Dim ConBtr As BlockTableRecord = ConBrf.BlockTableRecord.GetObject(OpenMode.ForRead, False)
                        Dim BtrCom As String = ConBtr.Comments
                        UseMat = ConBrf.BlockTransform.Inverse
                        ' A comma marks a comment written by DrawInit: field 0 is the key, field 1
                        ' the vertical scale.
                        If BtrCom.Contains(",") Then
                            Dim CmtLst As New List(Of String)(BtrCom.Split(","))
                            BasPnt = ConBtr.Origin
                            ExaFac = CmtLst(1).ToDouble
                            BlkOid = ConBtr.ObjectId
                            RefOid = ConBrf.ObjectId
                            ' Substring(0, 8) requires the first comment field to be at least
                            ' eight characters long.
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Block Name:[{0}]  Date:[{1}]  VScale:[{2}]", ConBtr.Name, CmtLst(0).Substring(0, 8), ExaFac.ToString("0.00")), True)
                            If BlkOid.IsValid AndAlso RefOid.IsValid Then
                                ProPln = ThePln
                                Dim XdtTyp As Short() = Nothing
                                Dim XdtVal As Object() = Nothing
                                ' Without this xdata, SrcAct stays False and slopes come from the
                                ' drawn, exaggerated geometry.
                                If SupExtEntity.XdataGet(ProPln, "DSMW_HANDREF", XdtTyp, XdtVal) Then
                                    Dim SrcOid As ObjectId = ObjectId.Null
                                    ' On AutoCAD the handle arrives as a hex string converted to a
                                    ' number; on other hosts it is already a Handle.
                                    If SupExtEditor.ProductType(SupExtEditor.ActEdt) = SupExtEditor.ProductEnum.AutoCAD Then
                                        Dim HndDec As Long = SupExtObjectId.ObjHnd2Dec(XdtVal(1))
                                        SrcOid = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(HndDec), 0)
                                    Else
                                        Dim RefHnd As Handle = CType(XdtVal(1), Handle)
                                        SrcOid = SupExtDatabase.ActDbs.GetObjectId(False, RefHnd, 0)
                                    End If
                                    SrcPts = SupExtTransform.GetPoints(DirectCast(SrcOid.GetObject(OpenMode.ForRead), Polyline3d).ObjectId)
                                    SrcAct = True
                                End If
                            End If
                        Else
                            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Does Not Appear To Be A MapWorks Section !!!", True)
                        End If
                    End If
                End If
                DbsTrn.Commit()
            End Using
            If Not ProPln Is Nothing Then
                Dim ExtFlg As Boolean = False
                ' Loops until eXit or Cancel; any other status, such as None, just shows the
                ' prompt again.
                While ExtFlg = False
                    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Option")
                    KeyOpt.Keywords.Add("Slopes")
                    KeyOpt.Keywords.Add("Templates")
                    KeyOpt.Keywords.Add("Vertices")
                    KeyOpt.Keywords.Add("eXit")
                    KeyOpt.AllowNone = True
                    ' The last keyword chosen is remembered in the registry and offered as the
                    ' default.
                    KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", ObjKey, "LabOpt", "Slopes")
                    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
                    If KeyRes.Status = PromptStatus.OK Or KeyRes.Status = PromptStatus.Keyword Then
                        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabOpt", KeyRes.StringResult)
                        Select Case KeyRes.StringResult
                            Case "Slopes"
                                ' OSMODE 1 is endpoint snap so picks land on vertices; the old
                                ' value is restored after both picks.
                                Dim OsmVal As Short = Application.GetSystemVariable("OSMODE")
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap Temporarily Set to EndPoint ...", True)
                                Application.SetSystemVariable("OSMODE", 1)
                                Dim BegOpt As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
                                Dim BegRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BegOpt)
                                If BegRes.Status = PromptStatus.OK Then
                                    Dim EndOpt As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                                    EndOpt.UseBasePoint = True
                                    EndOpt.BasePoint = BegRes.Value
                                    Dim EndRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(EndOpt)
                                    If EndRes.Status = PromptStatus.OK Then
                                        ' Picks are in world coordinates; they must be moved into
                                        ' the block's space before matching vertices.
                                        Dim EndPt1 As Geometry.Point3d = BegRes.Value.TransformBy(UseMat)
                                        Dim EndPt2 As Geometry.Point3d = EndRes.Value.TransformBy(UseMat)
                                        ' Each pick resolves to a vertex index of ProPln, with
                                        ' Double.MaxValue passed as the third argument.
                                        Dim Vtx1Ind As Integer = SupExtPolyline.IndexOf(ProPln, EndPt1, Double.MaxValue)
                                        Dim Vtx2Ind As Integer = SupExtPolyline.IndexOf(ProPln, EndPt2, Double.MaxValue)
                                        ' Ordering the indices lets picks be made in either
                                        ' direction.
                                        If Vtx1Ind > Vtx2Ind Then
                                            Dim SwpInt As Integer = Vtx2Ind
                                            Vtx2Ind = Vtx1Ind
                                            Vtx1Ind = SwpInt
                                        End If
                                        ' One label per segment between the picks: indices 2 and 5
                                        ' label segments 2-3, 3-4 and 4-5.
                                        For EndInd As Integer = Vtx1Ind To Vtx2Ind - 1
                                            GenSlopeLabel(ProPln.GetPoint3dAt(EndInd), ProPln.GetPoint3dAt(EndInd + 1))
                                        Next
                                    End If
                                End If
                                Application.SetSystemVariable("OSMODE", OsmVal)
                            Case "Templates"
                                Dim NewVal As String = ""
                                NewVal = InputBox("Enter Slope Template String", "Slope Template", SlpTpl)
                                ' A reply that fails IsValid leaves the current template
                                ' unchanged; both are saved either way.
                                If NewVal.IsValid Then SlpTpl = NewVal
                                NewVal = InputBox("Enter Vertex Template String", "Vertex Template", VtxTpl)
                                If NewVal.IsValid Then VtxTpl = NewVal
                                GenRegistry.RegPutValue("MapWorks", ObjKey, "SlpTpl", SlpTpl)
                                GenRegistry.RegPutValue("MapWorks", ObjKey, "VtxTpl", VtxTpl)
                            Case "Vertices"
                                Dim OsmVal As Short = Application.GetSystemVariable("OSMODE")
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Osnap Temporarily Set to EndPoint ...", True)
                                Application.SetSystemVariable("OSMODE", 1)
                                Dim BegOpt As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
                                Dim BegRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BegOpt)
                                If BegRes.Status = PromptStatus.OK Then
                                    Dim EndOpt As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                                    EndOpt.UseBasePoint = True
                                    EndOpt.BasePoint = BegRes.Value
                                    Dim EndRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(EndOpt)
                                    If EndRes.Status = PromptStatus.OK Then
                                        Dim EndPt1 As Geometry.Point3d = BegRes.Value.TransformBy(UseMat)
                                        Dim EndPt2 As Geometry.Point3d = EndRes.Value.TransformBy(UseMat)
                                        Dim Vtx1Ind As Integer = SupExtPolyline.IndexOf(ProPln, EndPt1, Double.MaxValue)
                                        Dim Vtx2Ind As Integer = SupExtPolyline.IndexOf(ProPln, EndPt2, Double.MaxValue)
                                        If Vtx1Ind > Vtx2Ind Then
                                            Dim SwpInt As Integer = Vtx2Ind
                                            Vtx2Ind = Vtx1Ind
                                            Vtx1Ind = SwpInt
                                        End If
                                        ' Labels the vertices from the lower pick up to and
                                        ' including the higher one. For example, picks at 2 and 5
                                        ' label 2, 3, 4 and 5.
                                        For EndInd As Integer = Vtx1Ind To Vtx2Ind
                                            GenVertexLabel(ProPln.GetPoint3dAt(EndInd))
                                        Next
                                    End If
                                End If
                                Application.SetSystemVariable("OSMODE", OsmVal)
                            Case "eXit"
                                ExtFlg = True
                        End Select
                    ElseIf KeyRes.Status = PromptStatus.Cancel Then
                        ExtFlg = True
                    End If
                End While
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws vertical and horizontal grid lines with value labels into an existing block; does
    ''' nothing if the block is missing. Positive GrdInt steps are needed for the loops to advance.
    ''' </summary>
    Public Sub DrawGrid(ByVal BlkNam As String, ByVal GrdMin As Geometry.Point3d, ByVal GrdMax As Geometry.Point3d, ByVal GrdInt As Geometry.Point3d)
        Dim DbsBlk As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        If DbsBlk.Has(BlkNam) Then
            Dim SrcOrg As New Geometry.Point3d(GrdMin.X, GrdMin.Y, 0.0)
            ' Entities are added to the caller's open top transaction rather than a new one.
            Dim DbsTmT As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
            Dim DefBtr As BlockTableRecord = DbsBlk(BlkNam).GetObject(OpenMode.ForWrite)
            ' Moving the origin to the grid minimum makes it the fixed point for vertical scaling,
            ' and AddLabels reads it back as BasPnt.
            DefBtr.Origin = New Geometry.Point3d(GrdMin.X, GrdMin.Y, 0.0)
            ' SrcOrg.Y equals GrdMin.Y, so with GrdMin.Y 100, GrdMax.Y 120, VerScl 5 and text
            ' height 2, vertical lines run from 99 to 200.
            Dim TekMin As Double = SrcOrg.Y + (GrdMin.Y - SrcOrg.Y) * VerScl - _TxtHgt / 2
            Dim TekMax As Double = SrcOrg.Y + (GrdMax.Y - SrcOrg.Y) * VerScl

            ' Vertical lines are not scaled in X; each is labeled with its X value below the grid.
            For XPos As Double = GrdMin.X To GrdMax.X Step GrdInt.X
                Dim LinBeg As New Geometry.Point3d(XPos, TekMin, 0.0)
                Dim LinEnd As New Geometry.Point3d(XPos, TekMax, 0.0)
                Dim CnvLin As New Line(LinBeg, LinEnd)
                CnvLin.SetDatabaseDefaults()
                CnvLin.Layer = _GrdLay
                CnvLin.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                DefBtr.AppendEntity(CnvLin)
                DbsTmT.AddNewlyCreatedDBObject(CnvLin, True)
                Dim LabTxt As New MText
                LabTxt.SetDatabaseDefaults()
                LabTxt.Attachment = AttachmentPoint.TopCenter
                LabTxt.TextHeight = _TxtHgt
                ' Top-center text sits just under the bottom edge, nearly one text height down.
                LabTxt.Location = New Geometry.Point3d(XPos, GrdMin.Y - _TxtHgt * 0.95, 0.0)
                LabTxt.Contents = XPos.ToString("0")
                LabTxt.Layer = _GrdLay
                LabTxt.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                DefBtr.AppendEntity(LabTxt)
                DbsTmT.AddNewlyCreatedDBObject(LabTxt, True)
            Next XPos
            Dim TekXmn As Double = GrdMin.X - _TxtHgt * 0.5
            Dim TekXmx As Double = GrdMax.X
            ' Horizontal lines step through real elevations and are drawn at scaled positions.
            For YPos As Double = GrdMin.Y To GrdMax.Y Step GrdInt.Y
                Dim VerPos As Double = YPos
                If VerScl <> 1.0 Then
                    ' With origin Y 100 and VerScl 5, elevation 105 is drawn at 125.
                    VerPos = SrcOrg.Y + (YPos - SrcOrg.Y) * VerScl
                End If
                Dim LinBeg As New Geometry.Point3d(TekXmn, VerPos, 0.0)
                Dim LinEnd As New Geometry.Point3d(TekXmx, VerPos, 0.0)
                Dim CnvLin As New Line(LinBeg, LinEnd)
                CnvLin.SetDatabaseDefaults()
                CnvLin.Layer = _GrdLay
                CnvLin.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                DefBtr.AppendEntity(CnvLin)
                DbsTmT.AddNewlyCreatedDBObject(CnvLin, True)
                Dim LabTxt As New MText
                LabTxt.SetDatabaseDefaults()
                LabTxt.Attachment = AttachmentPoint.MiddleRight
                LabTxt.TextHeight = _TxtHgt
                LabTxt.Location = New Geometry.Point3d(LinBeg.X - _TxtHgt * 0.5, LinBeg.Y, 0.0)
                ' The label shows the real elevation, not the scaled drawing position.
                LabTxt.Contents = YPos.ToString("0")
                LabTxt.Layer = _GrdLay
                LabTxt.ColorIndex = IIf(_GrdLay = "0", 0, 256)
                DefBtr.AppendEntity(LabTxt)
                DbsTmT.AddNewlyCreatedDBObject(LabTxt, True)
            Next YPos
        End If
    End Sub

    ''' <summary>
    ''' Prepares a block for a new profile: creates it if missing, otherwise empties it, then
    ''' records the vertical scale for later drawing and for AddLabels.
    ''' </summary>
    Public Sub DrawInit(ByVal BlkNam As String, ByVal UseScl As Double)

        Dim DbsBlk As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
        Dim DefBtr As BlockTableRecord = Nothing
        If DbsBlk.Has(BlkNam) = False Then
            SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs(), BlkNam)
            DefBtr = DbsBlk(BlkNam).GetObject(OpenMode.ForWrite)
        Else
            DefBtr = DbsBlk(BlkNam).GetObject(OpenMode.ForWrite)
            ' Reusing an existing name clears its old contents so redrawing does not stack
            ' geometry.
            SupExtBlockRec.EmptyContents(DefBtr, Nothing)
        End If
        VerScl = UseScl
        ' This "key,scale" string is the format AddLabels splits on the comma to recover ExaFac.
        DefBtr.Comments = DateTimeKey(Nothing) & "," & Format(UseScl, "0.00")

    End Sub

    ''' <summary>
    ''' Adds one MText to the named block in the top transaction; LabPos is used as given, with no
    ''' vertical scaling.
    ''' </summary>
    Public Sub DrawLabel(ByVal BlkNam As String, ByVal LabTxt As String, ByVal LabPos As Geometry.Point3d, ByVal LabHgt As Double, ByVal LabAtt As Integer, Optional ByVal LabRot As Double = 0.0)

        Dim DbsTmT As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim DefBtr As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), BlkNam, OpenMode.ForWrite)
        Dim NewMtx As New MText()
        ' LabAtt is an integer assigned straight to the AttachmentPoint property.
        NewMtx.Attachment = LabAtt
        NewMtx.Layer = _TxtLay
        NewMtx.ColorIndex = IIf(_TxtLay = "0", 0, 256)
        NewMtx.TextHeight = LabHgt
        NewMtx.Location = LabPos
        NewMtx.Rotation = LabRot
        NewMtx.Contents = LabTxt
        DefBtr.AppendEntity(NewMtx)
        DbsTmT.AddNewlyCreatedDBObject(NewMtx, True)

    End Sub

    ''' <summary>
    ''' Sets the layers and text height used by DrawGrid and DrawLabel; call before them or the
    ''' defaults of layer "0" and height 1 apply.
    ''' </summary>
    Public Sub DrawSetParms(ByVal GrdLay As String, ByVal TxtLay As String, ByVal TxtHgt As Double)
        _GrdLay = GrdLay
        _TxtLay = TxtLay
        _TxtHgt = TxtHgt
    End Sub

    ''' <summary>
    ''' Adds a lightweight polyline of the given points to an existing block, scaling Y about the
    ''' block origin, and tags it with the source object's handle.
    ''' </summary>
    Public Sub DrawView(ByVal BlkNam As String, ByVal PntLst As List(Of Geometry.Point2d), ByVal UseCol As Long, ByVal SrcOid As ObjectId, Optional ByVal UseLtp As String = "Continuous")
        Dim DbsBlk As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        If DbsBlk.Has(BlkNam) Then
            Dim DbsTmT As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
            Dim DefBtr As BlockTableRecord = DbsBlk(BlkNam).GetObject(OpenMode.ForWrite)
            Dim DefOrg As Geometry.Point3d = DefBtr.Origin
            ' The caller's list is rewritten in place, so it holds scaled points after the call.
            If VerScl <> 1.0 Then
                For PntInd As Integer = 0 To PntLst.Count - 1
                    Dim PtX As Double = PntLst(PntInd).X, PtY As Double = PntLst(PntInd).Y
                    If VerScl <> 1.0 Then
                        PtY = DefOrg.Y + (PtY - DefOrg.Y) * VerScl
                    End If
                    PntLst(PntInd) = New Geometry.Point2d(PtX, PtY)
                Next PntInd
            End If
            Dim NewPln As New Polyline(PntLst.Count)
            NewPln.SetDatabaseDefaults()
            NewPln.ColorIndex = UseCol
            ' The linetype is looked up or added by name through LtypeAdd before being assigned.
            NewPln.LinetypeId = SupExtDatabase.LtypeAdd(SupExtDatabase.ActDbs(), UseLtp)
            For Each UsePnt2d As Geometry.Point2d In PntLst
                NewPln.AddVertexAt(NewPln.NumberOfVertices, UsePnt2d, 0.0, 0.0, 0.0)
            Next UsePnt2d
            DefBtr.AppendEntity(NewPln)
            DbsTmT.AddNewlyCreatedDBObject(NewPln, True)
            If SrcOid.IsValid Then
                ' Code 1001 names the application and 1005 stores the handle; AddLabels reads this
                ' pair back to reach the source.
                SupExtEntity.XdataSet(NewPln, {1001, 1005}, {"DSMW_HANDREF", SrcOid.Handle})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Computes slope values for one segment, fills SlpTpl with them and appends the text to the
    ''' block definition.
    ''' </summary>
    Private Sub GenSlopeLabel(ByVal BegPnt As Geometry.Point3d, ByVal EndPnt As Geometry.Point3d)

        Dim VerDis As Double, HorDis As Double
        If SrcAct Then
            Dim BegInd As Integer = 0
            Dim EndInd As Integer = 0
            ' Both points come from ProPln itself, so the tiny tolerance finds their exact vertex
            ' indices.
            For VtxInd As Integer = 0 To ProPln.NumberOfVertices - 1
                If SupExtMath.PntEqual(ProPln.GetPoint3dAt(VtxInd), BegPnt, False, 0.00000001) Then BegInd = VtxInd
                If SupExtMath.PntEqual(ProPln.GetPoint3dAt(VtxInd), EndPnt, False, 0.00000001) Then EndInd = VtxInd
            Next
            ' If both indices stay 0, the distances keep their default of zero.
            If BegInd + EndInd > 0 Then
                HorDis = 0.0
                ' Measures along the source 3D points, so profile vertex indices must line up with
                ' SrcPts.
                For SegInd As Integer = BegInd To EndInd - 1
                    HorDis += SupExtMath.Distance(SrcPts(SegInd + 0), SrcPts(SegInd + 1), False)
                Next
                VerDis = SrcPts(EndInd).Z - SrcPts(BegInd).Z
            End If
        Else
            ' Fallback measures the drawn segment: X is horizontal and Y is exaggerated height.
            HorDis = EndPnt.X - BegPnt.X
            VerDis = EndPnt.Y - BegPnt.Y
            If ExaFac <> 1.0 Then
                ' With dx 20, dy 10 and ExaFac 5, VerDis is 2, giving 10% grade, about 5.71
                ' degrees, ratio 10 and slope distance about 20.10.
                VerDis = VerDis / ExaFac
            End If
        End If

        Dim SlpDis As Double = Math.Sqrt(Math.Pow(HorDis, 2) + Math.Pow(VerDis, 2))
        Dim LabPos As Geometry.Point3d = SupExtPoint3d.HalfWayTo(BegPnt, EndPnt)
        ' Offsets the midpoint by a third of the text height perpendicular to the segment so text
        ' does not sit on the line.
        LabPos = SupExtMath.PntPolar(LabPos, SupExtMath.Azimuth(EndPnt, BegPnt) + 90.0, UseSiz / 3, Double.MinValue)
        ' A zero or negative HorDis yields 0 degrees and 0 percent; a zero VerDis yields ratio 0.
        Dim DegSlp As Double = Math.Abs(IIf(HorDis > 0, Rad2Deg(Math.Atan(VerDis / HorDis)), 0))
        Dim PerGrd As Double = Math.Abs(IIf(HorDis > 0, VerDis / HorDis * 100, 0))
        Dim SlpRat As Double = Math.Abs(IIf(VerDis <> 0, Math.Abs(HorDis) / Math.Abs(VerDis), 0))
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            Dim DefBtr As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
            Dim RefBrf As BlockReference = RefOid.GetObject(OpenMode.ForWrite)
            Dim NewMtx As New MText
            NewMtx.SetDatabaseDefaults()
            NewMtx.Location = LabPos
            NewMtx.TextHeight = UseSiz
            NewMtx.Attachment = AttachmentPoint.BottomCenter
            NewMtx.Rotation = SupExtMath.AngleMath(BegPnt, EndPnt)
            NewMtx.Contents = SlpTpl
            ' Each [Name,N] token becomes the value with N decimals; with PerGrd 10, "[PerGrd,1]%"
            ' becomes "10.0%". Tokens with other N stay literal.
            For DecCnt As Integer = 0 To 8
                NewMtx.Contents = NewMtx.Contents.Replace("[DegSlp," & DecCnt.ToString & "]", DegSlp.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[PerGrd," & DecCnt.ToString & "]", PerGrd.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[SlpRat," & DecCnt.ToString & "]", SlpRat.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[SlpDis," & DecCnt.ToString & "]", SlpDis.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[HorDis," & DecCnt.ToString & "]", HorDis.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[VerDis," & DecCnt.ToString & "]", VerDis.ToString("f" & DecCnt.ToString))
            Next DecCnt
            ' The text joins the block definition, so it shows in every reference; updating the
            ' reference refreshes its display.
            DefBtr.AppendEntity(NewMtx)
            DbsTrn.AddNewlyCreatedDBObject(NewMtx, True)
            SupExtEntity.Update(RefBrf)
            DbsTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Labels one vertex with its station (X) and real elevation, using VtxTpl; each label commits
    ''' in its own transaction.
    ''' </summary>
    Private Sub GenVertexLabel(ByVal VtxPnt As Geometry.Point3d)
        Dim PntSta As Double = VtxPnt.X
        ' Undoes exaggeration about the block origin: with BasPnt.Y 100, Y 125 and ExaFac 5, the
        ' elevation is 105.
        Dim PntElv As Double = BasPnt.Y + (VtxPnt.Y - BasPnt.Y) / ExaFac
        Dim LabPos As Geometry.Point3d = VtxPnt
        ' Shifts the point half a text height along angle 180 before placing top-center text
        ' there.
        LabPos = SupExtMath.PntPolar(LabPos, 180.0, UseSiz * 0.5, Double.MinValue)
        Using DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            Dim DefBtr As BlockTableRecord = BlkOid.GetObject(OpenMode.ForWrite)
            Dim RefBrf As BlockReference = RefOid.GetObject(OpenMode.ForWrite)
            Dim NewMtx As New MText
            NewMtx.SetDatabaseDefaults()
            NewMtx.Location = LabPos
            NewMtx.TextHeight = UseSiz
            NewMtx.Attachment = AttachmentPoint.TopCenter
            NewMtx.Contents = VtxTpl
            ' PntSta and PntElv tokens use the same [Name,N] decimal rule, so "[PntElv,2]" gives
            ' "105.00".
            For DecCnt As Integer = 0 To 8
                NewMtx.Contents = NewMtx.Contents.Replace("[PntSta," & DecCnt.ToString & "]", PntSta.ToString("f" & DecCnt.ToString))
                NewMtx.Contents = NewMtx.Contents.Replace("[PntElv," & DecCnt.ToString & "]", PntElv.ToString("f" & DecCnt.ToString))
            Next DecCnt
            DefBtr.AppendEntity(NewMtx)
            DbsTrn.AddNewlyCreatedDBObject(NewMtx, True)
            SupExtEntity.Update(RefBrf)
            DbsTrn.Commit()
        End Using
    End Sub

End Module
