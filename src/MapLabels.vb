' Public commands that annotate survey geometry in model space with coordinate blocks,
' direction-distance and curve labels, slope labels, area labels, segment tags with their line and
' curve tables, leaders and dimensions. Each command gathers points or entities through editor
' prompts, then opens a transaction and calls private builders that work inside that top
' transaction. Many created objects carry "DSMW_UPDATE" xdata holding a short code such as FU1,
' CL1, DD1, SL1, LT1 or CT1, and their ids are handed to AppCommand.ObjectUpdate after the commit.
' Block-based commands do nothing unless LoadFromPath returns True for their block name. Several
' commands change OSMODE for their prompts and write the saved value back when the prompt loop
' ends.
Imports System.Math
Imports System.Text
Imports Tc = IntelliCAD.Constants.TypeCode
Imports Dc = IntelliCAD.Constants.DxfCode
Imports TD

Public Module MapLabels

    ''' <summary>
    ''' Inserts the LabCrdBlk block at each picked point until the user stops, builds its attributes
    ''' from the definition and marks each insert with FU1 xdata; all inserted ids go to
    ''' AppCommand.ObjectUpdate in one call after the loop.
    ''' </summary>
    Public Sub CoordBlock()
        SetCommandHelp(ActEdt, "")
        ' Nothing runs unless LoadFromPath returns True for LabCrdBlk; the block table lookups
        ' below index BlkTbl("LabCrdBlk") directly and depend on that name being present.
        If LoadFromPath(GenDatFol, "LabCrdBlk") Then
            Dim DbsOid As New List(Of Teigha.DatabaseServices.ObjectId)
            ' AllowNone lets Enter end the loop. Any status other than OK, cancel included, exits
            ' and keeps the blocks placed so far.
            Do
                Dim Ppo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Coordinate Point:")
                Ppo.AllowNone = True
                Dim Ppr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Ppo)
                If Ppr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                ' Each point gets its own transaction, committed before the next prompt, so a
                ' later cancel does not undo earlier inserts.
                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BlkRec As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
                    Dim BlkTbl As Teigha.DatabaseServices.BlockTable = CType(ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)
                    Dim ModBlkRec As Teigha.DatabaseServices.BlockTableRecord = CType(BlkTbl("LabCrdBlk").GetObject(Teigha.DatabaseServices.OpenMode.ForRead, False), Teigha.DatabaseServices.BlockTableRecord)
                    Dim BlkRef As New Teigha.DatabaseServices.BlockReference(Ppr.Value, BlkTbl("LabCrdBlk"))
                    BlkRef.SetDatabaseDefaults()
                    ' The uniform scale is the drawing's TEXTSIZE, so a text size of 2.5 draws the
                    ' block at 2.5 times its definition size.
                    BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(ActDbs.Textsize, ActDbs.Textsize, ActDbs.Textsize)
                    BlkRec.AppendEntity(BlkRef)
                    actTrans.AddNewlyCreatedDBObject(BlkRef, True)
                    ' The reference is appended and registered with the transaction before
                    ' attribute references are added to its AttributeCollection. Each
                    ' AttributeDefinition in the definition yields one AttributeReference,
                    ' positioned through BlockTransform.
                    If ModBlkRec.HasAttributeDefinitions Then
                        For Each ObjId As Teigha.DatabaseServices.ObjectId In ModBlkRec
                            Dim DbObj As Teigha.DatabaseServices.Entity = CType(actTrans.GetObject(ObjId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity)
                            If TypeOf DbObj Is Teigha.DatabaseServices.AttributeDefinition Then
                                Dim Adf As Teigha.DatabaseServices.AttributeDefinition = CType(DbObj, Teigha.DatabaseServices.AttributeDefinition)
                                Using AcRef As New Teigha.DatabaseServices.AttributeReference()
                                    AcRef.SetDatabaseDefaults()
                                    AcRef.SetAttributeFromBlock(Adf, BlkRef.BlockTransform)
                                    BlkRef.AttributeCollection.AppendAttribute(AcRef)
                                    actTrans.AddNewlyCreatedDBObject(AcRef, True)
                                    ' Attributes that hold fields get
                                    ' SupExtAttributeRef.FieldUpdate with the new block's id,
                                    ' which exists only after the AppendEntity call above.
                                    If Adf.HasFields Then SupExtAttributeRef.FieldUpdate(AcRef, BlkRef.ObjectId)
                                End Using
                            End If
                        Next
                    End If
                    ' The application name is registered before any xdata naming it is assigned.
                    ' The FU1 code is the marker stored for this block.
                    ActDbs.RegAppAdd("DSMW_UPDATE")
                    Dim ffRbf As New Teigha.DatabaseServices.ResultBuffer
                    ffRbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    ffRbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "FU1"))
                    BlkRef.XData = ffRbf
                    DbsOid.Add(BlkRef.ObjectId)
                    actTrans.Commit()
                End Using
            Loop
            ' ObjectUpdate runs only when at least one block was inserted; an immediate Enter
            ' leaves the list empty and skips the call.
            If DbsOid.Count > 0 Then AppCommand.ObjectUpdate(DbsOid)
        End If
    End Sub

    ''' <summary>
    ''' Labels one arc segment per pick with a LabCrvBlk reference. The arc's centre, midpoint and
    ''' the end nearer the pick come from object snaps started at the nearest point, and the
    ''' opposite end is computed from them.
    ''' </summary>
    Public Sub CrvLabOne()
        SetCommandHelp(ActEdt, "")
        If LoadFromPath(GenDatFol, "LabCrvBlk") Then
            Do
                Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Curve Segment:")
                Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
                Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
                If Per.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim LabOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Dim LabPnt As Teigha.Geometry.Point3d = Teigha.Geometry.Point3d.Origin
                ' BegPnt is the point from the nearest snap. The centre, midpoint and end snaps
                ' all start from it, so all three refer to the same picked segment.
                Dim BegPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, Per.PickedPoint, "_nea", True)
                Dim CntPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_cen", True)
                Dim MidPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_mid", True)
                Dim EndPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_end", True)
                ' EndAng is the value AngleInt returns for centre, midpoint and end. It is used
                ' below as the turn away from the midpoint direction.
                Dim EndAng As Double = AngleInt(CntPnt, MidPnt, EndPnt)
                ' Adding 360 leaves a direction in degrees unchanged. It keeps BegAzm − EndAng
                ' from dropping below zero whenever Azimuth lies in 0 to 360 and EndAng is at most
                ' 360.
                Dim BegAzm As Double = Azimuth(CntPnt, MidPnt) + 360
                ' The new point lies on the circle whose radius is the centre-to-midpoint
                ' distance, at EndAng from the midpoint direction. The winding of midpoint, end
                ' and centre, as judged by SupExtPoint3d.Clockwise, decides whether the angle is
                ' subtracted or added.
                If SupExtPoint3d.Clockwise(New List(Of Teigha.Geometry.Point3d)({MidPnt, EndPnt, CntPnt})) Then
                    LabPnt = PntPolar(CntPnt, BegAzm - EndAng, Distance(CntPnt, MidPnt, False), Double.MinValue)
                Else
                    LabPnt = PntPolar(CntPnt, BegAzm + EndAng, Distance(CntPnt, MidPnt, False), Double.MinValue)
                End If
                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    ' Argument order matters here. The computed circle point goes in as
                    ' AddCrvSeg's BegPnt, the snapped end as EndPnt and the nearest point as
                    ' LabPnt. AddCrvSeg works inside this transaction through TopTransaction.
                    LabOid = AddCrvSeg(ActDbs.Textsize, LabPnt, EndPnt, BegPnt)
                    actTrans.Commit()
                End Using
                ' The label's id is passed on after the commit, one call per label rather than one
                ' batch as in CoordBlock.
                AppCommand.ObjectUpdate(SupExtObjectId.ToList(LabOid))
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Like CrvLabOne, but all three points are picked: start, end, and a label point the prompt
    ''' asks to be on the curve. OSMODE is saved, set to 3 for the loop and restored afterward.
    ''' </summary>
    Public Sub CrvLabPik()
        SetCommandHelp(ActEdt, "")
        If LoadFromPath(GenDatFol, "LabCrvBlk") Then
            ' OSMODE is read into a Short before it is overwritten. A cancel at any of the three
            ' prompts only leaves the loop, so the restore after it still runs.
            Dim OsmVar As Short = CShort(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
            EchoString(ActEdt, "DS> Osnap set to EndPoint, MidPoint ...", True)
            ' 3 is the bit sum of endpoint (1) and midpoint (2), matching the message echoed
            ' above.
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 3)
            Do
                Dim Ppo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Starting Point:")
                Dim Ppr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Ppo)
                If Ppr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim Epo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Ending Point:")
                Dim Epr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Epo)
                If Epr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim Lpo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Label Point (On Curve):")
                Dim Lpr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Lpo)
                If Lpr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim LabOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    ' The picks pass straight through: start as BegPnt, end as EndPnt and the
                    ' label point as LabPnt.
                    LabOid = AddCrvSeg(ActDbs.Textsize, Ppr.Value, Epr.Value, Lpr.Value)
                    actTrans.Commit()
                End Using
                AppCommand.ObjectUpdate(SupExtObjectId.ToList(LabOid))
            Loop
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmVar)
        End If
    End Sub

    ''' <summary>
    ''' Adds an aligned dimension to every segment between consecutive vertices of each selected
    ''' figure. It uses a MapFigDis dimension style that this method creates in the same transaction
    ''' when the table lacks it.
    ''' </summary>
    Public Sub DimFigureDist()
        SetCommandHelp(ActEdt, "")
        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
        ' The filter limits the selection to these DXF entity type names; other picked entities
        ' are not selected.
        flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
        Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
        If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using Tr As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim DimTxt As Teigha.DatabaseServices.ObjectId = ActDbs.TextStyleTableId
                Dim DimScl As Double = CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DIMSCALE"))
                Dim DimTbl As Teigha.DatabaseServices.DimStyleTable = CType(Tr.GetObject(ActDbs.DimStyleTableId, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTable)
                ' The new style suppresses arrowheads (Dimasz 0), both dimension lines and both
                ' extension lines, shows one decimal and puts the text above (Dimtad 1), so only
                ' the measured length shows on each segment. Dimscale is copied from DIMSCALE only
                ' when the style is first made; an existing style keeps its values.
                If Not DimTbl.Has("MapFigDis") Then
                    Using DimStl As New Teigha.DatabaseServices.DimStyleTableRecord()
                        DimStl.Name = "MapFigDis"
                        DimStl.Dimasz = 0
                        DimStl.Dimcen = 0
                        DimStl.Dimdec = 1
                        DimStl.Dimsd1 = True
                        DimStl.Dimsd2 = True
                        DimStl.Dimse1 = True
                        DimStl.Dimse2 = True
                        DimStl.Dimtad = 1
                        DimStl.Dimtmove = 2
                        DimStl.Dimscale = DimScl
                        DimStl.Dimtih = False
                        DimStl.Dimtoh = False
                        ' The table was opened ForRead and is upgraded only when a record must be
                        ' added.
                        DimTbl.UpgradeOpen()
                        DimTbl.Add(DimStl)
                        Tr.AddNewlyCreatedDBObject(DimStl, True)
                    End Using
                End If
                If DimTbl.Has("MapFigDis") Then DimTxt = CType(Tr.GetObject(DimTbl("MapFigDis"), Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTableRecord).ObjectId
                Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = CType(Tr.GetObject(ActDbs.CurrentSpaceId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.BlockTableRecord)
                For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                    Dim VrtLst As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity), -1)
                    SupExtPoint3d.Clockwise(VrtLst)
                    ' A figure that yields fewer than two points gets no dimension. For n points
                    ' the loop makes n − 1 dimensions, so a four-point polyline gets three.
                    If VrtLst.Count > 1 Then
                        For m As Integer = 0 To VrtLst.Count - 2
                            Using RtmDim As New Teigha.DatabaseServices.AlignedDimension
                                RtmDim.SetDatabaseDefaults(ActDbs)
                                RtmDim.XLine1Point = VrtLst(m + 0)
                                RtmDim.XLine2Point = VrtLst(m + 1)
                                ' The dimension line point is the segment's midpoint, so the
                                ' dimension line lies on the segment itself with no offset.
                                RtmDim.DimLinePoint = HalfWayTo(VrtLst(m + 0), VrtLst(m + 1))
                                RtmDim.DimensionStyle = DimTxt
                                ActSpc.AppendEntity(RtmDim)
                                Tr.AddNewlyCreatedDBObject(RtmDim, True)
                            End Using
                        Next
                    End If
                Next
                Tr.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' For each vertex of each selected object, dimensions the perpendicular distance to every
    ''' segment of one target object. Perpendiculars for which PntIntDirDir reports a crossing with
    ''' the object's own segments are skipped. The MapPerOfs style is created first, in its own
    ''' committed transaction, if DimStyleList(False) does not contain it.
    ''' </summary>
    Public Sub DimPerpOffsets()
        SetCommandHelp(ActEdt, "")
        ' The style transaction commits before any prompt, so the style stays in the drawing even
        ' if the user then cancels.
        If Not DimStyleList(False).Contains("MapPerOfs") Then
            Using AcTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim AcDimTbl As Teigha.DatabaseServices.DimStyleTable = CType(AcTrans.GetObject(ActDbs.DimStyleTableId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.DimStyleTable)
                Using DimSty As New Teigha.DatabaseServices.DimStyleTableRecord()
                    DimSty.Name = "MapPerOfs"
                    DimSty.Dimcen = 0      'center mark size (0 = NONE)
                    DimSty.Dimdec = 1      'Decimals
                    DimSty.Dimse1 = True   'NO First extension
                    DimSty.Dimse2 = True   'NO Second extension
                    DimSty.Dimtmove = 2    'text not connected to leader
                    DimSty.Dimscale = CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DIMSCALE"))
                    DimSty.Dimtih = False  'Text inside horizontal
                    DimSty.Dimtoh = False  'Text outside horizontal
                    AcDimTbl.Add(DimSty)
                    AcTrans.AddNewlyCreatedDBObject(DimSty, True)
                End Using
                AcTrans.Commit()
            End Using
        End If
        Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Target Object:")
        Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
        If Per.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using Tr As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
                Dim TrgOid As Teigha.DatabaseServices.ObjectId = Per.ObjectId
                ' The target needs at least two points to form a segment; otherwise only the
                ' message below is echoed.
                Dim TrgLst As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(CType(TrgOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity), -1)
                If TrgLst.Count > 1 Then
                    ActEdt.WriteMessage(vbLf & "DS> Select Objects to Project ...")
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                            Dim VrtLst As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity), -1)
                            ' The work grows with both counts. An object with 5 vertices against a
                            ' target of 4 points (3 segments) is tested 15 times, and each test
                            ' can add one dimension.
                            For m As Integer = 0 To (TrgLst.Count - 2)
                                Dim BegTrg As Teigha.Geometry.Point3d = TrgLst(m + 0)
                                Dim EndTrg As Teigha.Geometry.Point3d = TrgLst(m + 1)
                                For Each OrgPnt As Teigha.Geometry.Point3d In VrtLst
                                    ' PntPerpendicular gives the foot of the perpendicular from
                                    ' this vertex onto the target segment.
                                    Dim PrpPnt As Teigha.Geometry.Point3d = PntPerpendicular(BegTrg, EndTrg, OrgPnt)
                                    Dim SklBlk As Boolean = False
                                    ' The crossing test runs only when the object has more than
                                    ' two points, so both vertices of a two-point object are
                                    ' always dimensioned. A result of 1 from PntIntDirDir for any
                                    ' of the object's segments blocks this perpendicular.
                                    If VrtLst.Count > 2 Then
                                        'Do not allow perpendicular line to cross lower boundary
                                        For MAI As Integer = 0 To (VrtLst.Count - 2)
                                            Dim SklPnt As New Teigha.Geometry.Point3d
                                            If PntIntDirDir(OrgPnt, PrpPnt, VrtLst(MAI + 0), VrtLst(MAI + 1), SklPnt) = 1 Then
                                                SklBlk = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If Not SklBlk Then
                                        Dim DimTbl As Teigha.DatabaseServices.DimStyleTable = CType(Tr.GetObject(ActDbs.DimStyleTableId, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTable)
                                        Dim LabPnt As Teigha.Geometry.Point3d = HalfWayTo(OrgPnt, PrpPnt)
                                        ' The dimension runs from the vertex to its foot with the
                                        ' dimension line at their midpoint, so it lies along the
                                        ' perpendicular. The MapPerOfs style replaces the current
                                        ' style passed to the constructor.
                                        Using PrpDim As New Teigha.DatabaseServices.AlignedDimension(OrgPnt, PrpPnt, LabPnt, "", ActDbs.Dimstyle)
                                            PrpDim.SetDatabaseDefaults()
                                            Dim DimRec As Teigha.DatabaseServices.DimStyleTableRecord = CType(Tr.GetObject(DimTbl("MapPerOfs"), Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTableRecord)
                                            PrpDim.DimensionStyle = DimRec.ObjectId
                                            ActSpc.AppendEntity(PrpDim)
                                            Tr.AddNewlyCreatedDBObject(PrpDim, True)
                                        End Using
                                    End If
                                Next
                            Next
                        Next
                    End If
                Else
                    ' This is echoed inside the open transaction, which still commits with nothing
                    ' added.
                    EchoString(ActEdt, "DS> Can't Project To Nodal Objects !!!", True)
                End If
                Tr.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Labels one straight segment per pick with the LblLinBlk block. The segment's midpoint and
    ''' the end nearer the pick come from object snaps, and the opposite end is computed from them.
    ''' </summary>
    Public Sub DirDisOne()
        SetCommandHelp(ActEdt, "")
        If LoadFromPath(GenDatFol, LblLinBlk) Then
            Do
                Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Linear Segment:")
                Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
                Peo.AllowNone = True
                Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
                If Per.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim LabOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Dim BegPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, Per.PickedPoint, "_nea", True)
                Dim MidPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_mid", True)
                Dim EndPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_end", True)
                ' The far end is the snapped end carried through the midpoint to twice its
                ' distance. An end at (0,0) with a midpoint at (5,0) gives (10,0).
                Dim LabPnt As Teigha.Geometry.Point3d = PntPolar(EndPnt, Azimuth(EndPnt, MidPnt), Distance(EndPnt, MidPnt, False) * 2, Double.MinValue)
                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    ' The far end becomes BegPnt and the snapped end becomes EndPnt. LblTxtOri
                    ' decides whether AddLinSeg calls AttrOrient.
                    LabOid = AddLinSeg(ActDbs.Textsize, LabPnt, EndPnt, LblTxtOri)
                    actTrans.Commit()
                End Using
                AppCommand.ObjectUpdate(SupExtObjectId.ToList(LabOid))
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Two-point version of DirDisOne: start and end are picked directly, with OSMODE set to 9 for
    ''' the loop and restored afterward.
    ''' </summary>
    Public Sub DirDisTwo()
        SetCommandHelp(ActEdt, "")
        If LoadFromPath(GenDatFol, LblLinBlk) Then
            Dim OsmVar As Short = CShort(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
            EchoString(ActEdt, "DS> Osnap set to Node, EndPoint ...", True)
            ' 9 is the bit sum of endpoint (1) and node (8), matching the echoed message.
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 9)
            Do
                Dim Ppo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Starting Point:")
                Ppo.AllowNone = True
                Dim Ppr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Ppo)
                If Ppr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim Epo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Ending Point:")
                Epo.AllowNone = True
                Dim Epr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Epo)
                If Epr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                Dim LabOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    ' The picks map directly to BegPnt and EndPnt, so picking in the opposite
                    ' order swaps them in the label.
                    LabOid = AddLinSeg(ActDbs.Textsize, Ppr.Value, Epr.Value, LblTxtOri)
                    actTrans.Commit()
                End Using
                AppCommand.ObjectUpdate(SupExtObjectId.ToList(LabOid))
            Loop
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmVar)
        End If
    End Sub

    ''' <summary>
    ''' Draws a two-point leader with a "???" MText annotation and tags it with UpdCod as
    ''' DSMW_UPDATE xdata. UpdCod chooses the snap for the start point only. The end point is picked
    ''' with snaps off and a rubber band from the start.
    ''' </summary>
    Public Sub LeaderTools(ByVal UpdCod As String)
        SetCommandHelp(ActEdt, "")
        Dim OsmTxt As String = ""
        Dim OsmCod As Integer = 0
        ' "LC1" snaps to endpoints (1) and "LS1" to nearest (512). Any other code sets OSMODE to 0
        ' and echoes an empty snap name, but the leader is still drawn and tagged with that code.
        If UpdCod = "LC1" Then
            OsmTxt = "EndPoint"
            OsmCod = 1
        ElseIf UpdCod = "LS1" Then
            OsmTxt = "Nearest"
            OsmCod = 512
        End If
        ' The saved OSMODE is written back on the last line, whatever the prompts return.
        Dim OsmVar As Integer = CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmCod)
        EchoString(ActEdt, "DS> Osnap set to " & OsmTxt & " (Starting Point only) ...", True)
        Dim SpnOpr As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Leader Start Point:")
        Dim epr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(SpnOpr)
        If epr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            ' Snaps are turned off before the end point so the leader's far end is not pulled onto
            ' nearby geometry.
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 0)
            Dim EpnOpr As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Leader End Point:")
            EpnOpr.BasePoint = epr.Value
            EpnOpr.UseBasePoint = True
            Dim enpr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(EpnOpr)
            If enpr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                Dim LidOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                Using TRA As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)

                    Dim TxtObj As New Teigha.DatabaseServices.MText()
                    TxtObj.SetDatabaseDefaults()
                    TxtObj.Contents = "???"
                    ' The text attaches at its middle-left when the leader runs rightward (end X
                    ' greater than start X), otherwise at its middle-right. Its location is set
                    ' through PntPolar from the end point at half the text height.
                    If enpr.Value.X > epr.Value.X Then
                        TxtObj.Attachment = Teigha.DatabaseServices.AttachmentPoint.MiddleLeft
                        TxtObj.Location = PntPolar(enpr.Value, 0, TxtObj.TextHeight * 0.5, Double.MinValue)
                    Else
                        TxtObj.Attachment = Teigha.DatabaseServices.AttachmentPoint.MiddleRight
                        TxtObj.Location = PntPolar(enpr.Value, 1.5707963267948966, TxtObj.TextHeight * 0.5, Double.MinValue)
                    End If
                    TxtObj.Width = 0
                    ActSpc.AppendEntity(TxtObj)
                    TRA.AddNewlyCreatedDBObject(TxtObj, True)

                    Dim LdrObj As New Teigha.DatabaseServices.Leader()
                    LdrObj.SetDatabaseDefaults()
                    LdrObj.Dimscale = ActDbs.Dimscale
                    LdrObj.AppendVertex(epr.Value)
                    LdrObj.AppendVertex(enpr.Value)
                    LdrObj.HasArrowHead = True
                    ActSpc.AppendEntity(LdrObj)
                    TRA.AddNewlyCreatedDBObject(LdrObj, True)

                    ' The MText was appended above, so its ObjectId is valid as the leader's
                    ' annotation. EvaluateLeader then recomputes the leader with the annotation
                    ' attached.
                    LdrObj.Annotation = TxtObj.ObjectId
                    LdrObj.EvaluateLeader()

                    LidOid = LdrObj.ObjectId
                    ' RegAppAdd runs before the xdata that names the application is assigned.
                    ActDbs.RegAppAdd("DSMW_UPDATE")
                    Dim rbf As New Teigha.DatabaseServices.ResultBuffer
                    rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, UpdCod))
                    LdrObj.XData = rbf
                    TRA.Commit()
                End Using
                ' The leader id is passed on only when both points were accepted.
                AppCommand.ObjectUpdate(SupExtObjectId.ToList(LidOid))
            End If
        End If
        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmVar)
    End Sub

    ''' <summary>
    ''' Manages numbered segment tags and their table for the prefix TblTyp. It offers seven keyword
    ''' actions; the chosen keyword is stored in the registry and offered as the default next time.
    ''' </summary>
    Public Sub LineCurveTable(ByVal TblTyp As String)
        SetCommandHelp(ActEdt, "")
        If Not LoadFromPath(GenDatFol, "LabTagBlk") Then Exit Sub

        ' TagVal is the highest number among existing LabTagBlk tags with this prefix, read from
        ' the whole drawing before any option runs. STATUS reports it and ADD counts up from it.
        Dim TagVal As Integer = LastTagValue(TblTyp)
        Dim prt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Option ")
        prt.Keywords.Add("Add")
        prt.Keywords.Add("Check")
        prt.Keywords.Add("Edit")
        prt.Keywords.Add("Find")
        prt.Keywords.Add("Renumber")
        prt.Keywords.Add("Status")
        prt.Keywords.Add("Table")
        ' The default comes from the registry value PrcOpt, or "Add" when none is stored.
        prt.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AppSegTbl", "PrcOpt", "Add"))
        prt.AllowNone = True
        Dim prr As IntelliCAD.EditorInput.PromptResult = ActEdt.GetKeywords(prt)
        ' OK covers Enter accepting the default, and Keyword covers a typed choice. In either case
        ' the result string is saved before dispatch.
        If prr.Status = IntelliCAD.EditorInput.PromptStatus.OK Or prr.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppSegTbl", "PrcOpt", prr.StringResult)
            Select Case prr.StringResult.ToUpper
                Case "ADD"
                    Do
                        ' The number advances before the prompt, so the prompt shows the tag about
                        ' to be used: with tags up to L7, the first prompt offers L8. The next run
                        ' recounts from the drawing.
                        TagVal += 1
                        Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Tag [" & TblTyp & TagVal.ToString & "] Select Segment:")
                        Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
                        Peo.AllowNone = True
                        Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
                        If Per.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                        Dim SegPnt As Teigha.Geometry.Point3d = Per.PickedPoint
                        ' TagPnt is the midpoint of the picked segment, reached through a nearest
                        ' snap from the pick.
                        Dim NeaPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, SegPnt, "_nea", True)
                        Dim TagPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, NeaPnt, "_mid", True)
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim ObjOid As Teigha.DatabaseServices.ObjectId = Per.ObjectId
                            Dim Obj As Teigha.DatabaseServices.Entity = CType(ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity)
                            Dim TagAng As Double = 0.0
                            ' The tag angle depends on the entity type. Arcs use the line from
                            ' start to end, and polylines use the segment under the pick; any
                            ' other type keeps angle 0.
                            Select Case DotNetSupp.GenStrings.SplitLast(Obj.GetType.ToString, "")
                                Case "Arc"
                                    Dim Obj_Arc As Teigha.DatabaseServices.Arc = CType(Obj, Teigha.DatabaseServices.Arc)
                                    TagAng = AngleMath(Obj_Arc.StartPoint, Obj_Arc.EndPoint)
                                Case "Polyline"
                                    Dim VrtLst As List(Of Teigha.Geometry.Point3d) = SupExtEntity.Points(Obj, 0)
                                    ' Segment returns a fractional vertex position, and Floor and
                                    ' Ceiling take the bounding vertices, so 2.4 gives vertices 2
                                    ' and 3.
                                    Dim VrtNum As Double = SupExtCurve.Segment(CType(Obj, Teigha.DatabaseServices.Curve), SegPnt)
                                    Dim BegPnt As Teigha.Geometry.Point3d = VrtLst(CInt(Floor(VrtNum)))
                                    Dim EndPnt As Teigha.Geometry.Point3d = VrtLst(CInt(Ceiling(VrtNum)))
                                    TagAng = AngleMath(BegPnt, EndPnt)
                            End Select
                            ' Angles above π/2 and up to 3π/2 are turned by π so the tag lies
                            ' along the same line the other way round: 3.0 becomes about 6.14.
                            ' Angles outside that range are kept.
                            If TagAng > 1.5707963267948966 AndAlso TagAng <= 4.71238898038469 Then TagAng += Math.PI
                            ' The tag text is the prefix plus the number, such as L8. The xdata
                            ' code is the prefix plus T1, such as LT1, with the segment's handle
                            ' stored alongside it.
                            AddTagLab(ActDbs.Textsize, TagPnt, TagAng, TblTyp & TagVal.ToString, TblTyp & "T1", Per.ObjectId)
                            actTrans.Commit()
                        End Using
                    Loop
                ' Checks only the user's selection. The first occurrence of each prefixed tag
                ' value is remembered; later ones are echoed with their position and marked with
                ' GrMarker.
                Case "CHECK"
                    Dim AnyTag As Boolean = False
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "INSERT"))
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.BlockName, "LabTagBlk"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim AcrLst As New List(Of String)
                            For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                                Dim AcBref As Teigha.DatabaseServices.BlockReference = CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference)
                                Dim AcVals As Dictionary(Of String, String) = GetAttributes(AcBref)
                                If AcVals.ContainsKey("TAGATT") Then
                                    Dim AcTagVal As String = AcVals("TAGATT")
                                    If AcTagVal.StartsWith(TblTyp) Then
                                        ' The comparison is exact, so only identical strings count
                                        ' as duplicates.
                                        If Not AcrLst.Contains(AcTagVal) Then
                                            AcrLst.Add(AcTagVal)
                                        Else
                                            EchoString(ActEdt, "DS> Duplicate Tag [" & AcTagVal & "] Found " & SupExtPoint3d.ToStringXYZ(AcBref.Position, ""), True)
                                            GrMarker(AcBref.Position, 1)
                                            AnyTag = True
                                        End If
                                    End If
                                End If
                            Next
                        End Using
                    End If
                    ' This is also echoed when the selection is cancelled, since AnyTag then stays
                    ' False.
                    If AnyTag = False Then EchoString(ActEdt, "DS> No Tag Errors Found in Drawing.", True)
                ' Edits one tag's TAGATT through an input box. A reply that fails IsValid or
                ' equals the current value leaves the attribute alone, and a reference without
                ' TAGATT ends the command.
                Case "EDIT"
                    Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Tag:")
                    Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
                    Peo.AddAllowedClass(GetType(Teigha.DatabaseServices.BlockReference), True)
                    Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
                    If Per.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Sub
                    Dim TagOid As Teigha.DatabaseServices.ObjectId = Per.ObjectId
                    Dim TagBrf As Teigha.DatabaseServices.BlockReference = CType(TagOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference)
                    Dim TagAtt As Dictionary(Of String, String) = GetAttributes(TagBrf)
                    If Not TagAtt.ContainsKey("TAGATT") Then Exit Sub
                    Dim Crnt As String = TagAtt("TAGATT")
                    Dim Updt As String = InputBox("Enter the desired tag value:", "MapWorks", Crnt)
                    ' The new value is not compared with the prefix or with other tags; CHECK can
                    ' report a collision afterwards.
                    If DotNetSupp.GenStrings.IsValid(Updt) And Updt <> Crnt Then
                        TagAtt("TAGATT") = Updt
                        SetAttributes(TagBrf, TagAtt)
                    End If
                ' Searches the selection for a tag whose TAGATT matches the typed value, ignoring
                ' case, then zooms to the first match at the current VIEWSIZE and marks it. Exit
                ' Sub leaves at once, so later matches are not visited.
                Case "FIND"
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "INSERT"))
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.BlockName, "LabTagBlk"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Dim Fiv As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Find TAG Value:")
                        Dim Fvr As IntelliCAD.EditorInput.PromptResult = ActEdt.GetString(Fiv)
                        If Fvr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                                For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                                    Dim AcBref As Teigha.DatabaseServices.BlockReference = CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference)
                                    Dim AcVals As Dictionary(Of String, String) = GetAttributes(AcBref)
                                    If AcVals.ContainsKey("TAGATT") AndAlso AcVals("TAGATT").ToUpper = Fvr.StringResult.ToUpper Then
                                        ZoomCenter(ActEdt, AcBref.Position, CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWSIZE")))
                                        GrMarker(AcBref.Position, 1)
                                        Exit Sub
                                    End If
                                Next
                            End Using
                        End If
                    End If
                ' Renumbers the selected tags from a starting number of at least 1. Only tags with
                ' the prefix use up numbers: starting at 5 over L2, C1 and L9 gives L5 and L6,
                ' with C1 untouched.
                Case "RENUMBER"
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    EchoString(ActEdt, "DS> Select Tags to Renumber ...", True)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "INSERT"))
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.BlockName, "LabTagBlk"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Sub
                    Dim Spi As New IntelliCAD.EditorInput.PromptIntegerOptions(vbCrLf & "DS> Starting Number:")
                    Spi.DefaultValue = 1
                    Spi.AllowZero = False
                    Spi.AllowNegative = False
                    Dim Spr As IntelliCAD.EditorInput.PromptIntegerResult = ActEdt.GetInteger(Spi)
                    If Spr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Sub
                    Dim TagNum As Integer = Spr.Value
                    Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                        ' The order follows GetObjectIds, that is the selection set's order, not
                        ' the tags' positions in the drawing.
                        For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                            Dim BrfObj As Teigha.DatabaseServices.BlockReference = CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference)
                            Dim Attlst As Dictionary(Of String, String) = GetAttributes(BrfObj)
                            If Attlst.ContainsKey("TAGATT") AndAlso Attlst("TAGATT").StartsWith(TblTyp) Then
                                Attlst("TAGATT") = TblTyp & TagNum.ToString
                                SetAttributes(BrfObj, Attlst)
                                TagNum += 1
                            End If
                        Next
                        actTrans.Commit()
                    End Using
                Case "STATUS"
                    EchoString(ActEdt, "DS> Highest Tag: " & TagVal.ToString, True)
                ' Inserts the line or curve table once per drawing. An existing ACAD_TABLE counts
                ' when its DSMW_UPDATE xdata has a second value equal to the prefix plus T1, such
                ' as "CT1".
                Case "TABLE"
                    Dim TblBlk As Boolean = False
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ACAD_TABLE"))
                    ' Filtering on the application name keeps only tables that carry DSMW_UPDATE
                    ' xdata, and SelectAll searches the whole drawing without a prompt.
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectAll(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                                Dim dgc() As Short = Nothing
                                Dim dgv() As Object = Nothing
                                If SupExtEntity.XdataGet(CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity), "DSMW_UPDATE", dgc, dgv) Then
                                    ' dgv(1) is the second xdata value, the ASCII code string that
                                    ' follows the application name when the table is tagged below.
                                    If dgv(1) = TblTyp & "T1" Then
                                        TblBlk = True
                                        Exit For
                                    End If
                                End If
                            Next
                        End Using
                    End If
                    If TblBlk = False Then
                        ' "C" selects LabCrvTbl; any other prefix selects LabLinTbl.
                        Dim BlkNam As String = CStr("Lab" & IIf(TblTyp = "C", "Crv", "Lin") & "Tbl")
                        If LoadFromPath(GenDatFol, BlkNam) Then
                            Dim Inp As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Table Insertion (Upper Left):")
                            Dim Ipr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Inp)
                            If Ipr.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                Dim TblOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
                                Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                                    Dim Uscl As Double = ActDbs.Textsize

                                    Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
                                    Dim BlkTbl As Teigha.DatabaseServices.BlockTable = CType(ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.BlockTable)
                                    Dim TblBlkRec As Teigha.DatabaseServices.BlockTableRecord = CType(BlkTbl(BlkNam).GetObject(Teigha.DatabaseServices.OpenMode.ForWrite, False), Teigha.DatabaseServices.BlockTableRecord)
                                    ' The template block is inserted at the picked upper-left
                                    ' point and scaled by TEXTSIZE. It is then exploded into the
                                    ' owner space and the reference is erased, so its contents
                                    ' stay but the reference does not.
                                    Dim BlkRef As New Teigha.DatabaseServices.BlockReference(Ipr.Value, BlkTbl(BlkNam))
                                    BlkRef.SetDatabaseDefaults()
                                    BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(Uscl, Uscl, Uscl)
                                    ' LastObjectId is read before the insert so that NewObjectIds
                                    ' below can report what the explode created.
                                    Dim DbsOid As Teigha.DatabaseServices.ObjectId = LastObjectId(ActDbs)
                                    ActSpc.AppendEntity(BlkRef)
                                    actTrans.AddNewlyCreatedDBObject(BlkRef, True)
                                    BlkRef.ExplodeToOwnerSpace()
                                    BlkRef.Erase()

                                    'Purge the table block if it is no longer referenced
                                    Dim DbsOids As New Teigha.DatabaseServices.ObjectIdCollection
                                    ' Purge removes from the collection every id that cannot be
                                    ' purged. If the block record is still there, nothing
                                    ' references it and it is erased.
                                    DbsOids.Add(TblBlkRec.ObjectId)
                                    ActDbs.Purge(DbsOids)
                                    If DbsOids.Count = 1 Then
                                        TblBlkRec.Erase()
                                    End If

                                    ' The xdata tag is written only when exactly one new id is
                                    ' reported; otherwise TblOid stays Null.
                                    Dim TblLst As List(Of Teigha.DatabaseServices.ObjectId) = NewObjectIds(ActDbs, DbsOid, Nothing)
                                    If TblLst.Count = 1 Then
                                        TblOid = TblLst(0)
                                        Dim TblObj As Teigha.DatabaseServices.Table = CType(TblOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Table)
                                        ActDbs.RegAppAdd("DSMW_UPDATE")
                                        Dim rbf As New Teigha.DatabaseServices.ResultBuffer
                                        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                                        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, TblTyp & "T1"))
                                        TblObj.XData = rbf
                                    End If
                                    actTrans.Commit()
                                End Using
                                ' IsValid is False for Null, so ObjectUpdate runs only when a
                                ' table was tagged.
                                If TblOid.IsValid Then
                                    AppCommand.ObjectUpdate(SupExtObjectId.ToList(TblOid))
                                End If
                            End If
                        End If
                    Else
                        EchoString(ActEdt, "DS> Table Already Exists!", True)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Labels every segment of each selected figure in one pass. Straight segments at least
    ''' LblLinMin long get a direction-distance block, and arcs at least LblCrvMin long get a curve
    ''' block. Shorter segments get a numbered tag that continues from the drawing's highest L or C
    ''' tag, and closed figures also get an area label at their centroid.
    ''' </summary>
    Public Sub Objects()
        SetCommandHelp(ActEdt, "")
        If LoadFromPath(GenDatFol, "LabCrvBlk") Then
            If LoadFromPath(GenDatFol, LblLinBlk) Then
                If LoadFromPath(GenDatFol, "LabTagBlk") Then
                    ' NodLst holds segment midpoints rounded to 2 decimals. A segment whose
                    ' midpoint is already listed is skipped, so an edge shared by two selected
                    ' figures is labelled once.
                    Dim NodLst As New List(Of Teigha.Geometry.Point3d)
                    Dim CrvTag As Integer = LastTagValue("C")
                    Dim LinTag As Integer = LastTagValue("L")
                    Dim TxtSiz As Double = ActDbs.Textsize
                    Dim LblOid As New List(Of Teigha.DatabaseServices.ObjectId)
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            For Each ObjOid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                                Dim ObjEnt As Teigha.DatabaseServices.Entity = CType(ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity)
                                Dim VrtLst As List(Of Vertex3d) = GenFigures.GetData(ObjEnt)
                                ' A closed figure repeats its first vertex at the end, so the loop
                                ' also covers the closing segment. That segment uses the last
                                ' vertex's bulge.
                                If SupExtEntity.IsClosed(ObjEnt) Then VrtLst.Add(VrtLst(0))
                                For m As Integer = 0 To VrtLst.Count - 2
                                    ' Each segment is governed by the bulge stored on its starting
                                    ' vertex; 0 means straight.
                                    Dim CrvBlg As Double = VrtLst(m).Bulge
                                    Dim BegPnt As Teigha.Geometry.Point3d = VrtLst(m + 0).Point
                                    Dim EndPnt As Teigha.Geometry.Point3d = VrtLst(m + 1).Point
                                    If VrtLst(m).Bulge = 0 Then
                                        Dim SeaPnt As Teigha.Geometry.Point3d = HalfWayTo(BegPnt, EndPnt)
                                        If Not NodLst.Contains(SupExtPoint3d.Rounded(SeaPnt, 2)) Then
                                            ' With a minimum of 10, a 12-unit line gets the full
                                            ' label, and an 8-unit line gets the next L tag at its
                                            ' midpoint.
                                            If Distance(BegPnt, EndPnt, False) >= CDbl(LblLinMin) Then
                                                LblOid.Add(AddLinSeg(ActDbs.Textsize, BegPnt, EndPnt, LblTxtOri))
                                            Else
                                                LinTag += 1
                                                AddTagLab(TxtSiz, SeaPnt, AngleMath(BegPnt, EndPnt), "L" & LinTag.ToString, "LT1", ObjOid)
                                            End If
                                            NodLst.Add(SupExtPoint3d.Rounded(SeaPnt, 2))
                                        End If
                                    Else
                                        ' Arc values come from the bulge b = tan(θ/4): θ =
                                        ' 4·atan|b|, radius = (chord/2)/sin(θ/2), length =
                                        ' θ·radius, and the arc midpoint sits radius·(1 −
                                        ' cos(θ/2)) off the chord. With b = 1 and a chord of 10, θ
                                        ' = π, the radius is 5, the length is about 15.71 and the
                                        ' offset is 5.
                                        Dim ChdAzm As Double = Azimuth(BegPnt, EndPnt)
                                        Dim ChdLen As Double = Distance(BegPnt, EndPnt, False)
                                        Dim SeaPnt As Teigha.Geometry.Point3d = HalfWayTo(BegPnt, EndPnt)
                                        Dim CrvArc As Double = Atan(Abs(CrvBlg)) * 4                      'Arc angle
                                        Dim CrvRad As Double = Abs(ChdLen * 0.5 / Sin(Atan(Abs(CrvBlg)) * 2))  'Arc radius
                                        Dim CrvLen As Double = CrvArc * CrvRad                            'Arc length
                                        Dim MidOff As Double = CrvRad * (1 - Cos(CrvArc / 2))             'Perpendicular segment
                                        ' A positive bulge puts the arc midpoint 90 degrees from
                                        ' the chord azimuth and a negative bulge puts it at 270,
                                        ' on the other side. The angles are in the degrees that
                                        ' Azimuth returns.
                                        Dim SegAzm As Double = CDbl(IIf(CrvBlg > 0, ChdAzm + 90, ChdAzm + 270))
                                        Dim MidPnt As Teigha.Geometry.Point3d = PntPolar(SeaPnt, SegAzm, MidOff, Double.MinValue)
                                        ' Arcs are checked by the arc midpoint rather than the
                                        ' chord midpoint, so two arcs on one chord that bulge
                                        ' opposite ways are both labelled.
                                        If Not NodLst.Contains(SupExtPoint3d.Rounded(MidPnt, 2)) Then
                                            If CrvLen >= CDbl(LblCrvMin) Then
                                                ' The arc midpoint is passed as AddCrvSeg's LabPnt.
                                                LblOid.Add(AddCrvSeg(ActDbs.Textsize, BegPnt, EndPnt, MidPnt))
                                            Else
                                                CrvTag += 1
                                                ' Tags here use the chord angle as it is, without
                                                ' the π turn applied in LineCurveTable's ADD option.
                                                AddTagLab(TxtSiz, MidPnt, AngleMath(BegPnt, EndPnt), "C" & CrvTag.ToString, "CT1", ObjOid)
                                            End If
                                            NodLst.Add(SupExtPoint3d.Rounded(MidPnt, 2))
                                        End If
                                    End If
                                Next
                                ' Figure labels and tags are not added to LblOid, so only the
                                ' block labels reach ObjectUpdate.
                                If SupExtEntity.IsClosed(ObjEnt) Then
                                    Dim FigCnt As Teigha.Geometry.Point3d = SupExtPoint3d.Centroid(SupExtEntity.Points(ObjEnt, 0), SupExtPoint3d.CentroidMethod.Standard)
                                    AddFigLab(ActDbs.Textsize, FigCnt, ObjOid, LblAreTpl)
                                End If
                            Next
                            actTrans.Commit()
                        End Using
                    End If
                    ' This runs even when the selection was cancelled, with an empty list.
                    AppCommand.ObjectUpdate(LblOid)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an area label at the centroid of each selected closed figure. Open figures are skipped
    ''' and reported once after the loop.
    ''' </summary>
    Public Sub PlnLabAdd()
        SetCommandHelp(ActEdt, "")
        Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
        flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
        Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
        If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using Tr As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim NotClo As Boolean = False
                For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                    Dim Ent As Teigha.DatabaseServices.Entity = DirectCast(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity)
                    If SupExtEntity.IsClosed(Ent) Then
                        Dim FigCnt As Teigha.Geometry.Point3d = SupExtPoint3d.Centroid(SupExtEntity.Points(Ent, 0), SupExtPoint3d.CentroidMethod.Standard)
                        AddFigLab(ActDbs.Textsize, FigCnt, Oid, LblAreTpl)
                    Else
                        NotClo = True
                    End If
                    Ent.Dispose()
                Next
                ' NotClo collects the open-figure case across the whole selection, so the message
                ' appears at most once.
                If NotClo Then EchoString(ActEdt, "DS> One or more figures were not closed (and not labeled) !!!", True)
                Tr.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Places slope labels as text-only aligned dimensions. ALL labels the straight segments of a
    ''' selection, POINTS labels between picked pairs of points, and SEGMENTS labels one picked
    ''' segment at a time. The chosen keyword is saved as the next default.
    ''' </summary>
    Public Sub SlopeLabel()
        SetCommandHelp(ActEdt, "")
        Dim Kbo As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Label ")
        Kbo.Keywords.Add("All")
        Kbo.Keywords.Add("Points")
        Kbo.Keywords.Add("Segments")
        Kbo.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AppLabSlp", "PrcOpt", "Segments"))
        Kbo.AllowNone = True
        Dim Kbr As IntelliCAD.EditorInput.PromptResult = ActEdt.GetKeywords(Kbo)
        If Kbr.Status = IntelliCAD.EditorInput.PromptStatus.OK Or Kbr.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AppLabSlp", "PrcOpt", Kbr.StringResult)
            Select Case Kbr.StringResult.ToUpper
                Case "ALL"
                    Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
                    flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
                    Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
                    Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(ssf)
                    If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Using Tr As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
                            For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                                Dim SldEnt As Teigha.DatabaseServices.Entity = CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Entity)
                                Dim VrtLst As List(Of Vertex3d) = GenFigures.GetData(SldEnt)
                                If SupExtEntity.IsClosed(SldEnt) Then VrtLst.Add(VrtLst(0))
                                For m As Integer = 0 To VrtLst.Count - 2
                                    Dim BegPnt As Teigha.Geometry.Point3d = VrtLst(m + 0).Point
                                    Dim EndPnt As Teigha.Geometry.Point3d = VrtLst(m + 1).Point
                                    ' Arc segments (non-zero bulge) get no slope label. A closed
                                    ' figure's closing segment is included by repeating the first
                                    ' vertex.
                                    If VrtLst(m).Bulge = 0 Then
                                        AddSlpLab(BegPnt, EndPnt, LblSlpTpl)
                                    End If
                                Next
                            Next
                            Tr.Commit()
                        End Using
                    End If
                Case "POINTS"
                    Dim OsmVar As Short = CShort(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"))
                    EchoString(ActEdt, "DS> Osnap set to Node, Nearest, EndPoint ...", True)
                    ' 521 is the bit sum of endpoint (1), node (8) and nearest (512), matching the
                    ' echoed message. The saved value is restored after the loop.
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 521)
                    Do
                        Dim Ppo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Starting Point:")
                        Ppo.AllowNone = True
                        Dim Ppr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Ppo)
                        If Ppr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                        Dim Epo As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Ending Point:")
                        Epo.AllowNone = True
                        Dim Epr As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(Epo)
                        If Epr.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            AddSlpLab(Ppr.Value, Epr.Value, LblSlpTpl)
                            actTrans.Commit()
                        End Using
                    Loop
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", OsmVar)
                Case "SEGMENTS"
                    ' OSMODE is left as it is in this option; the nearest, midpoint and end points
                    ' come from GetOsnap instead.
                    Do
                        Dim Peo As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Segment:")
                        Peo.SetRejectMessage(vbLf & "DS> Selection Error !")
                        Dim Per As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(Peo)
                        If Per.Status <> IntelliCAD.EditorInput.PromptStatus.OK Then Exit Do
                        Dim BegPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, Per.PickedPoint, "_nea", True)
                        Dim MidPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_mid", True)
                        Dim EndPnt As Teigha.Geometry.Point3d = GetOsnap(ActEdt, BegPnt, "_end", True)
                        ' Same far-end construction as in DirDisOne: the slope is measured from
                        ' the far end toward the end nearest the pick. The far end's elevation is
                        ' the end's mirrored through the midpoint's, or every slope would read 0.
                        Dim LabPnt As Teigha.Geometry.Point3d = PntPolar(EndPnt, Azimuth(EndPnt, MidPnt), Distance(EndPnt, MidPnt, False) * 2, 2 * MidPnt.Z - EndPnt.Z)
                        Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                            ' AddSlpLab measures from the computed far end to the snapped end.
                            AddSlpLab(LabPnt, EndPnt, LblSlpTpl)
                            actTrans.Commit()
                        End Using
                    Loop
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Places a LabCrvBlk reference for one arc and returns its id, working inside the caller's top
    ''' transaction. A plain block is placed at LabPnt. A dynamic block stays at BegPnt and gets its
    ''' angle, chord length and label offset as dynamic properties.
    ''' </summary>
    Private Function AddCrvSeg(ByVal UseScl As Double, ByVal BegPnt As Teigha.Geometry.Point3d, ByVal EndPnt As Teigha.Geometry.Point3d, ByVal LabPnt As Teigha.Geometry.Point3d) As Teigha.DatabaseServices.ObjectId
        Dim ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
        Dim BlkRec As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
        Dim BlkTbl As Teigha.DatabaseServices.BlockTable = CType(ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)
        Dim ModBlkRec As Teigha.DatabaseServices.BlockTableRecord = CType(BlkTbl("LabCrvBlk").GetObject(Teigha.DatabaseServices.OpenMode.ForRead, False), Teigha.DatabaseServices.BlockTableRecord)
        Dim BlkRef As New Teigha.DatabaseServices.BlockReference(BegPnt, BlkTbl("LabCrvBlk"))
        ' For a plain block only the insertion point changes; the scale is TEXTSIZE and no
        ' rotation is set.
        If Not BlkRef.IsDynamicBlock Then BlkRef.Position = LabPnt
        BlkRef.SetDatabaseDefaults()
        BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(ActDbs.Textsize, ActDbs.Textsize, ActDbs.Textsize)
        BlkRec.AppendEntity(BlkRef)
        ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
        ' This follows AddNewlyCreatedDBObject, so the reference is already in the database when
        ' its dynamic properties are set.
        If BlkRef.IsDynamicBlock Then
            Dim PrpLst As New Dictionary(Of String, String)
            PrpLst.Add("Angle", AngleMath(BegPnt, EndPnt).ToString)
            PrpLst.Add("Distance", Distance(BegPnt, EndPnt, False).ToString)
            ' The label position is stored relative to the insertion point: BegPnt (100,200) and
            ' LabPnt (103,204) give "LabPnt X" = 3 and "LabPnt Y" = 4.
            PrpLst.Add("LabPnt X", (LabPnt.X - BegPnt.X).ToString)
            PrpLst.Add("LabPnt Y", (LabPnt.Y - BegPnt.Y).ToString)
            SupExtBlockRef.SetProperties(BlkRef, PrpLst)
            ActDbs.RegAppAdd("DSMW_UPDATE")
            Dim rbf As New Teigha.DatabaseServices.ResultBuffer
            rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
            rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "CL1"))
            ' CL1 xdata is written only on dynamic references; a plain reference is returned
            ' without it.
            If Not BlkRef.IsWriteEnabled Then BlkRef.UpgradeOpen()
            BlkRef.XData = rbf
        End If
        Return BlkRef.ObjectId
    End Function

    ''' <summary>
    ''' Places a LblLinBlk reference for one straight segment and returns its id, inside the
    ''' caller's top transaction. Attribute references are created from the definition first. A
    ''' dynamic block then gets angle, distance and visibility properties, while a plain block gets
    ''' TOPLINE and BOTLINE text from templates, and both kinds are tagged DD1.
    ''' </summary>
    Private Function AddLinSeg(ByVal UseScl As Double, ByVal BegPnt As Teigha.Geometry.Point3d, ByVal EndPnt As Teigha.Geometry.Point3d, ByVal AttOri As Boolean) As Teigha.DatabaseServices.ObjectId
        Dim ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
        Dim BlkRec As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
        Dim BlkTbl As Teigha.DatabaseServices.BlockTable = CType(ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)
        Dim ModBlkRec As Teigha.DatabaseServices.BlockTableRecord = CType(BlkTbl(LblLinBlk).GetObject(Teigha.DatabaseServices.OpenMode.ForRead, False), Teigha.DatabaseServices.BlockTableRecord)
        Dim BlkRef As New Teigha.DatabaseServices.BlockReference(BegPnt, BlkTbl(LblLinBlk))
        BlkRef.SetDatabaseDefaults()
        ' A plain block sits at the segment's midpoint and is rotated along the segment, so BegPnt
        ' (0,0) and EndPnt (10,0) place it at (5,0).
        If Not BlkRef.IsDynamicBlock Then
            BlkRef.Position = HalfWayTo(BegPnt, EndPnt)
            BlkRef.Rotation = AngleMath(BegPnt, EndPnt)
        End If
        BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(ActDbs.Textsize, ActDbs.Textsize, ActDbs.Textsize)
        BlkRec.AppendEntity(BlkRef)
        ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
        ' Attribute references are made before any position change, so for a dynamic block they
        ' are built with the transform at BegPnt.
        If ModBlkRec.HasAttributeDefinitions Then
            For Each ObjId As Teigha.DatabaseServices.ObjectId In ModBlkRec
                Dim DbObj As Teigha.DatabaseServices.Entity = CType(ActTrn.GetObject(ObjId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity)
                If TypeOf DbObj Is Teigha.DatabaseServices.AttributeDefinition Then
                    Dim Adf As Teigha.DatabaseServices.AttributeDefinition = CType(DbObj, Teigha.DatabaseServices.AttributeDefinition)
                    Using AcRef As New Teigha.DatabaseServices.AttributeReference()
                        AcRef.SetDatabaseDefaults()
                        AcRef.SetAttributeFromBlock(Adf, BlkRef.BlockTransform)
                        BlkRef.AttributeCollection.AppendAttribute(AcRef)
                        ActTrn.AddNewlyCreatedDBObject(AcRef, True)
                        If Adf.HasFields Then SupExtAttributeRef.FieldUpdate(AcRef, BlkRef.ObjectId)
                    End Using
                End If
            Next
        End If
        ' A dynamic block is placed at BegPnt, and its Angle and Distance properties are computed
        ' from BegPnt to EndPnt. Visibility takes the value of LblLinVis.
        If BlkRef.IsDynamicBlock Then
            BlkRef.Position = BegPnt
            Dim PrpLst As New Dictionary(Of String, String)
            PrpLst.Add("Angle", AngleMath(BegPnt, EndPnt).ToString)
            PrpLst.Add("Distance", Distance(BegPnt, EndPnt, False).ToString)
            PrpLst.Add("Visibility", LblLinVis)
            SupExtBlockRef.SetProperties(BlkRef, PrpLst)
        Else
            ' Both attributes come from MapCommon.LinTplEval with the same two points, using the
            ' LblLinTop and LblLinBot templates. When AttOri is set, AttrOrient is then called on
            ' the reference.
            Dim AtrVal As New Dictionary(Of String, String)
            Dim AtrTop As String = LblLinTop
            Dim AtrBot As String = LblLinBot
            AtrVal.Add("TOPLINE", MapCommon.LinTplEval(BegPnt, EndPnt, AtrTop))
            AtrVal.Add("BOTLINE", MapCommon.LinTplEval(BegPnt, EndPnt, AtrBot))
            SetAttributes(BlkRef, AtrVal)
            If AttOri Then AttrOrient(BlkRef)
        End If
        ActDbs.RegAppAdd("DSMW_UPDATE")
        Dim rbf As New Teigha.DatabaseServices.ResultBuffer
        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "DD1"))
        ' The reference came from this transaction and is normally still open for write;
        ' UpgradeOpen runs only if it is not.
        If Not BlkRef.IsWriteEnabled Then BlkRef.UpgradeOpen()
        BlkRef.XData = rbf
        Return BlkRef.ObjectId
    End Function

    ''' <summary>
    ''' Creates a centred MText at InsPnt whose text is TplStr with area and perimeter placeholders
    ''' turned into field codes for the object ObjOid. It then links the label and the object by
    ''' handle in each other's xdata. The caller's top transaction must be open.
    ''' </summary>
    Private Sub AddFigLab(ByVal UseSiz As Double, ByVal InsPnt As Teigha.Geometry.Point3d, ByVal ObjOid As Teigha.DatabaseServices.ObjectId, ByVal TplStr As String)
        Dim NewStr As String = TplStr
        ' The object prefix embeds ObjOid, converted by AsString, as a nested _ObjId field.
        Dim GetStr As String = "%<\AcObjProp Object(%<\_ObjId " & AsString(ObjOid) & ">%)"
        ' Placeholders exist for precisions 0 through 8. "[AC,2]" becomes an Area field formatted
        ' with %lu2%pr2, "[AA,m]" is the same with an added %ct8 conversion, and "[PC,m]" becomes
        ' a Length field. Other template text is kept as it is.
        For m As Integer = 0 To 8
            NewStr = NewStr.Replace("[AC," & m.ToString & "]", GetStr & ".Area \f " & DotNetSupp.GenStrings.InQuotes("%lu2%pr" & m.ToString, """") & ">%")
            NewStr = NewStr.Replace("[AA," & m.ToString & "]", GetStr & ".Area \f " & DotNetSupp.GenStrings.InQuotes("%lu2%pr" & m.ToString & "%ct8[2.295684113865932e-005]", """") & ">%")
            NewStr = NewStr.Replace("[PC," & m.ToString & "]", GetStr & ".Length \f " & DotNetSupp.GenStrings.InQuotes("%lu2%pr" & m.ToString, """") & ">%")
        Next
        Dim ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
        Using TxtObj As New Teigha.DatabaseServices.MText()
            TxtObj.SetDatabaseDefaults()
            TxtObj.Attachment = Teigha.DatabaseServices.AttachmentPoint.MiddleCenter
            TxtObj.TextHeight = UseSiz
            TxtObj.Location = InsPnt

            ActSpc.AppendEntity(TxtObj)
            ActTrn.AddNewlyCreatedDBObject(TxtObj, True)

            ' The loop collects each top-level field code, including a nested "(%<...>%)" object
            ' child, so the outer field is cut out whole.
            Dim FldIdx As Integer = 0
            Dim FldFnd As New Dictionary(Of String, String)
            Dim FldPos As Integer = NewStr.IndexOf("%<")
            'Extract and store all current field codes
            While FldPos > -1
                ' For "A=%<\AcObjProp Object(%<\_ObjId 42>%).Area>%" the first ">%" closes the
                ' inner id field. The end is therefore taken as the first ">%" after the nested
                ' ">%)", which spans the whole outer field.
                Dim FldEnd As Integer = NewStr.IndexOf(">%", FldPos)
                Dim TmpBeg As Integer = NewStr.IndexOf("(%<", FldPos)
                If TmpBeg > -1 Then
                    Dim TmpEnd As Integer = NewStr.IndexOf(">%)", TmpBeg)
                    FldEnd = NewStr.IndexOf(">%", TmpEnd + 3)
                End If
                If FldEnd > -1 Then
                    ' Each field is keyed by a placeholder field "%<\_FldIdx n>%", numbered in the
                    ' order found from 0.
                    Dim UseKey As String = "%<\_FldIdx " & FldIdx.ToString & ">%"
                    Dim UseVal As String = NewStr.Substring(FldPos, FldEnd - FldPos + 2)
                    FldFnd.Add(UseKey, UseVal)
                    FldPos = NewStr.IndexOf("%<", FldEnd)
                    FldIdx += 1
                End If
            End While
            ' A field is attached to the text only when at least one field code was found.
            If FldFnd.Count > 0 Then
                Dim TmpStr As String = NewStr
                For Each PR As KeyValuePair(Of String, String) In FldFnd
                    ' Each field is replaced by its placeholder, so "A=%<...>%" becomes
                    ' "A=%<\_FldIdx 0>%", the parent field's code.
                    TmpStr = TmpStr.Replace(PR.Value, PR.Key)
                Next
                Dim FldOpt As Integer = 32
                Dim FldObj As New List(Of Teigha.DatabaseServices.DBObject)
                ' The parent field is attached to the MText first. Each stored field, stripped of
                ' its outer "%<" and ">%", then becomes an automatically evaluated child added at
                ' the index that matches its placeholder number.
                Using UseFld As New Teigha.DatabaseServices.Field(TmpStr, True)
                    TxtObj.SetField("TEXT", UseFld)
                    Dim FldChd As Teigha.DatabaseServices.FieldCodeWithChildren = UseFld.GetFieldCodeWithChildren()
                    Dim ChdIdx As Integer = 0
                    For Each PR As KeyValuePair(Of String, String) In FldFnd
                        Dim UseVal As String = PR.Value.Substring(2, PR.Value.Length - 4)
                        Dim ChdFld As New Teigha.DatabaseServices.Field(UseVal)
                        ChdFld.EvaluationOption = Teigha.DatabaseServices.FieldEvaluationOptions.Automatic
                        ChdFld.Evaluate(FldOpt, ActDbs)
                        FldChd.Add(ChdIdx, ChdFld)
                        FldObj.Add(ChdFld)
                        ChdIdx += 1
                    Next
                    ' Once the children are set, the parent is evaluated with option 32 so the
                    ' text shows the computed values.
                    UseFld.SetFieldCodeWithChildren(FldChd)
                    UseFld.EvaluationOption = Teigha.DatabaseServices.FieldEvaluationOptions.Automatic
                    UseFld.Evaluate(FldOpt, ActDbs)
                End Using
                ' The child field objects are disposed after the parent's Using block has ended.
                For Each FO As Teigha.DatabaseServices.DBObject In FldObj
                    FO.Dispose()
                Next
            End If

            ' The label's xdata holds FU1 and the source object's handle, and the source's xdata
            ' below holds FL1 and the label's handle, so each object can find the other.
            ActDbs.RegAppAdd("DSMW_UPDATE")
            Using rbf As New Teigha.DatabaseServices.ResultBuffer
                rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "FU1"))
                rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataHandle, ObjOid.Handle))
                TxtObj.XData = rbf
            End Using
            ' Assigning XData on the source replaces its existing DSMW_UPDATE data with this FL1
            ' link.
            Using AcEnt As Teigha.DatabaseServices.Entity = CType(ObjOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity)
                Using rbf As New Teigha.DatabaseServices.ResultBuffer
                    rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
                    rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "FL1"))
                    rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataHandle, TxtObj.ObjectId.Handle))
                    AcEnt.XData = rbf
                End Using
            End Using
        End Using
        ActSpc.Dispose()
    End Sub

    ''' <summary>
    ''' Creates a slope label as an aligned dimension between the two points, with text from
    ''' SlpTplEval, and returns its id. It creates or reuses the MapSlpLab style and works inside
    ''' the caller's top transaction.
    ''' </summary>
    Private Function AddSlpLab(ByVal BegPnt As Teigha.Geometry.Point3d, ByVal EndPnt As Teigha.Geometry.Point3d, ByVal LabTpl As String) As Teigha.DatabaseServices.ObjectId
        Dim DimOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null

        ' DimFnt starts as the current text style id, but both branches below replace it with the
        ' MapSlpLab style id.
        Dim DimFnt As Teigha.DatabaseServices.ObjectId = ActDbs.Textstyle
        Dim SeaPnt As Teigha.Geometry.Point3d = HalfWayTo(BegPnt, EndPnt)
        Dim ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction

        Dim AcTstTbl As Teigha.DatabaseServices.DimStyleTable = CType(ActTrn.GetObject(ActDbs.DimStyleTableId, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTable)
        If Not AcTstTbl.Has("MapSlpLab") Then
            Using AcTstDim As New Teigha.DatabaseServices.DimStyleTableRecord()
                AcTstDim.Name = "MapSlpLab"
                AcTstDim.Dimasz = 0               'arrowhead size = 0
                AcTstDim.Dimcen = 0               'center mark size (0 = NONE)
                AcTstDim.Dimsd1 = True            'NO First dimension line
                AcTstDim.Dimsd2 = True            'NO Second dimension line
                AcTstDim.Dimse1 = True            'NO First extension
                AcTstDim.Dimse2 = True            'NO Second extension
                AcTstDim.Dimtmove = 2             'text not connected to leader
                AcTstDim.Dimscale = CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DIMSCALE"))
                AcTstDim.Dimtih = False           'Text inside horizontal
                AcTstDim.Dimtoh = False           'Text outside horizontal
                AcTstTbl.UpgradeOpen()
                AcTstTbl.Add(AcTstDim)
                ActTrn.AddNewlyCreatedDBObject(AcTstDim, True)
                DimFnt = AcTstDim.ObjectId
            End Using
        Else
            DimFnt = CType(ActTrn.GetObject(AcTstTbl("MapSlpLab"), Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.DimStyleTableRecord).ObjectId
        End If
        ' Model space is taken directly from the block table through the top transaction here.
        Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = CType(CType(ActTrn.GetObject(ActDbs.BlockTableId, Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)(Teigha.DatabaseServices.BlockTableRecord.ModelSpace).GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.BlockTableRecord)
        Using TxtDim As New Teigha.DatabaseServices.AlignedDimension()
            Dim rbf As Teigha.DatabaseServices.ResultBuffer
            TxtDim.SetDatabaseDefaults()
            TxtDim.XLine1Point = New Teigha.Geometry.Point3d(BegPnt.X, BegPnt.Y, BegPnt.Z)
            TxtDim.XLine2Point = New Teigha.Geometry.Point3d(EndPnt.X, EndPnt.Y, EndPnt.Z)
            ' The dimension line point and the text position both sit at the midpoint, and the
            ' elevation is the midpoint's Z.
            TxtDim.DimLinePoint = New Teigha.Geometry.Point3d(SeaPnt.X, SeaPnt.Y, SeaPnt.Z)
            TxtDim.TextPosition = New Teigha.Geometry.Point3d(SeaPnt.X, SeaPnt.Y, SeaPnt.Z)
            TxtDim.Elevation = SeaPnt.Z
            TxtDim.DimensionStyle = DimFnt
            ' The text replaces the measured value, so the dimension shows only the slope
            ' template's result.
            TxtDim.DimensionText = MapCommon.SlpTplEval(BegPnt, EndPnt, LabTpl)
            ActSpc.AppendEntity(TxtDim)
            ActTrn.AddNewlyCreatedDBObject(TxtDim, True)
            DimOid = TxtDim.ObjectId
            ActDbs.RegAppAdd("DSMW_UPDATE")
            rbf = New Teigha.DatabaseServices.ResultBuffer
            rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
            rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, "SL1"))
            If Not TxtDim.IsWriteEnabled Then TxtDim.UpgradeOpen()
            TxtDim.XData = rbf
        End Using
        Return DimOid
    End Function

    ''' <summary>
    ''' Inserts a LabTagBlk reference at InsPnt, rotated by RotAng and scaled by TEXTSIZE, and sets
    ''' its TAGATT attribute to TxtStr. It then tags the reference with TagStr and ObjOid's handle
    ''' in DSMW_UPDATE xdata; the caller's top transaction must be open.
    ''' </summary>
    Private Function AddTagLab(ByVal UseScl As Double, ByVal InsPnt As Teigha.Geometry.Point3d, ByVal RotAng As Double, ByVal TxtStr As String, ByVal TagStr As String, ByVal ObjOid As Teigha.DatabaseServices.ObjectId) As Teigha.DatabaseServices.ObjectId
        Dim ActTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.TopTransaction
        Dim ActSpc As Teigha.DatabaseServices.BlockTableRecord = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
        Dim BlkTbl As Teigha.DatabaseServices.BlockTable = CType(ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockTable)
        Dim ModBlkRec As Teigha.DatabaseServices.BlockTableRecord = CType(BlkTbl("LabTagBlk").GetObject(Teigha.DatabaseServices.OpenMode.ForRead, False), Teigha.DatabaseServices.BlockTableRecord)
        Dim BlkRef As New Teigha.DatabaseServices.BlockReference(InsPnt, BlkTbl("LabTagBlk"))
        BlkRef.SetDatabaseDefaults()
        BlkRef.Rotation = RotAng
        BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(ActDbs.Textsize, ActDbs.Textsize, ActDbs.Textsize)
        ActSpc.AppendEntity(BlkRef)
        ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
        If ModBlkRec.HasAttributeDefinitions Then
            For Each ObjId As Teigha.DatabaseServices.ObjectId In ModBlkRec
                Dim DbObj As Teigha.DatabaseServices.Entity = CType(ActTrn.GetObject(ObjId, Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.Entity)
                If TypeOf DbObj Is Teigha.DatabaseServices.AttributeDefinition Then
                    Dim Adf As Teigha.DatabaseServices.AttributeDefinition = CType(DbObj, Teigha.DatabaseServices.AttributeDefinition)
                    Using AcRef As New Teigha.DatabaseServices.AttributeReference()
                        AcRef.SetDatabaseDefaults()
                        AcRef.SetAttributeFromBlock(Adf, BlkRef.BlockTransform)
                        BlkRef.AttributeCollection.AppendAttribute(AcRef)
                        ' Only an attribute tagged TAGATT, in any case, gets TxtStr; the others
                        ' keep the definition's default text.
                        If AcRef.Tag.ToUpper = "TAGATT" Then AcRef.TextString = TxtStr
                        ActTrn.AddNewlyCreatedDBObject(AcRef, True)
                    End Using
                End If
            Next
        End If
        ActDbs.RegAppAdd("DSMW_UPDATE")
        Dim rbf As New Teigha.DatabaseServices.ResultBuffer
        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataRegAppName, "DSMW_UPDATE"))
        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataAsciiString, TagStr))
        ' The stored handle ties the tag to the segment's entity. LastTagValue and the table
        ' options read only TAGATT.
        rbf.Add(New Teigha.DatabaseServices.TypedValue(Dc.ExtendedDataHandle, ObjOid.Handle))
        If Not BlkRef.IsWriteEnabled Then BlkRef.UpgradeOpen()
        BlkRef.XData = rbf
        Return BlkRef.ObjectId
    End Function

    ''' <summary>
    ''' Returns the highest number among all LabTagBlk references in the drawing whose TAGATT starts
    ''' with TblTyp, or 0 when none does. For "L", tags L3, L12 and C20 give 12.
    ''' </summary>
    Private Function LastTagValue(ByRef TblTyp As String) As Integer
        Dim TagVal As Integer = 0
        Dim flt As New List(Of Teigha.DatabaseServices.TypedValue)
        flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.Start, "INSERT"))
        flt.Add(New Teigha.DatabaseServices.TypedValue(Dc.BlockName, "LabTagBlk"))
        Dim ssf As New IntelliCAD.EditorInput.SelectionFilter(flt.ToArray)
        Dim sst As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectAll(ssf)
        ' SelectAll searches the drawing without prompting. A status other than OK, as when no tag
        ' exists, leaves TagVal at 0.
        If sst.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using actTrans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                For Each Oid As Teigha.DatabaseServices.ObjectId In sst.Value.GetObjectIds
                    Dim AcVals As Dictionary(Of String, String) = GetAttributes(CType(Oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.BlockReference))
                    If AcVals.ContainsKey("TAGATT") Then
                        Dim AcTagVal As String = AcVals("TAGATT")
                        If AcTagVal.StartsWith(TblTyp) Then
                            ' Substring(1) treats only the first character as the prefix. TblTyp
                            ' must therefore be one letter; a rest that is no number counts as 0.
                            TagVal = Max(TagVal, DotNetSupp.GenStrings.ToInteger(AcTagVal.Substring(1)))
                        End If
                    End If
                Next
            End Using
        End If
        Return TagVal
    End Function
End Module
