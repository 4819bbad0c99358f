' Two editor commands share registry-backed settings stored under the "MapWorks" key, each reading
' its last choices at start and writing changes back. Convert collects curve figures, echoes their
' types, asks for a target kind, and then rebuilds each figure's vertices as a new model-space
' entity of that kind. It copies entity data from the old figure to the new one and erases the
' converted originals when DELOBJ allows. Daylight loops on a figure prompt whose keywords adjust
' cut, fill, densify, override and projection settings. Once an open figure, a surface and a side
' are picked, it slopes bisector segments by cut or fill, projects them onto the surface, and
' draws a catch polyline with optional grouped projection lines.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices.Core
Imports DotNetSupp


Partial Module FigCmdUtils

    Public Sub Convert()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")

        ' Registry subkey under which the last chosen target kind is remembered between runs.
        Dim regKey As String = "FigCnvTyp"

        SupExtEditor.ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        Dim selFilTyp As New List(Of TypedValue)
        ' Only these six DXF entity names can be selected, so later class checks only ever see
        ' curve figures.
        selFilTyp.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim selFil As New SelectionFilter(selFilTyp.ToArray)

        Dim resPmtSel As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(selFil)
        If resPmtSel.Status = PromptStatus.OK Then
            Dim selLstTyp As New List(Of String)
            Dim selLstVar As New List(Of String)
            ' The ids are held in one collection so the type scan and the conversion loop walk the
            ' same figures in the same order.
            Dim idsFig As New ObjectIdCollection(resPmtSel.Value.GetObjectIds)
            ' Read-only pass: each entity's type name, cut by SplitLast, is passed to CheckAdd to
            ' build the list echoed below; nothing is changed, so the commit only closes the
            ' transaction.
            Using tasMain As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                For Each idFig As ObjectId In idsFig
                    Dim ent As Entity = tasMain.GetObject(idFig, OpenMode.ForRead)
                    GenStrings.CheckAdd(selLstTyp, GenStrings.SplitLast(ent.GetType.ToString, ""))
                Next
                tasMain.Commit()
            End Using
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Types: " & GenStrings.Joined(selLstTyp, ","), True)

            Dim pmtKwd As New PromptKeywordOptions(vbNewLine & "DS> Convert to ")
            pmtKwd.Keywords.Add("2dPoly")
            pmtKwd.Keywords.Add("3dPoly")
            pmtKwd.Keywords.Add("Mline")
            pmtKwd.Keywords.Add("Spline")
            ' The default keyword is the last stored choice, or 2dPoly when nothing is stored yet.
            pmtKwd.Keywords.Default = GenRegistry.RegGetValue("MapWorks", regKey, "CnvOpt", "2dPoly")
            Dim resPmtKwd As PromptResult = SupExtEditor.ActEdt.GetKeywords(pmtKwd)
            ' Both OK and Keyword are accepted, so pressing Enter on the default converts as well
            ' as typing a keyword.
            If resPmtKwd.Status = PromptStatus.OK Or resPmtKwd.Status = PromptStatus.Keyword Then
                Dim idsErs As New List(Of ObjectId)
                ' The value from MapDefault.GenMidOrd controls how ExtCircularArc.Points samples
                ' each arc below.
                Dim midOrd As Double = MapDefault.GenMidOrd
                ' The choice is saved before any conversion runs.
                GenRegistry.RegPutValue("MapWorks", regKey, "CnvOpt", resPmtKwd.StringResult)
                Using tasMain As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                    ' Model space is opened for write once, and every new entity is appended
                    ' there.
                    Dim tblRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    For Each idFig As ObjectId In idsFig
                        Dim idNew As ObjectId = ObjectId.Null
                        Dim entFig As Entity = tasMain.GetObject(idFig, OpenMode.ForWrite)
                        ' GetData supplies the vertex list (points with bulges) used for every
                        ' target kind.
                        Dim lstVex = GenFigures.GetData(entFig)
                        ' For arcs, the vertex list from GetData is replaced by one rebuilt from
                        ' points alone: start, the sampled interior points, then end.
                        If idFig.ObjectClass.Name = "AcDbArc" Then
                            Dim curArc As Teigha.DatabaseServices.Arc = entFig
                            ' The temporary CircularArc3d passes through start, mid and end of the
                            ' arc and is disposed when the block ends.
                            Using cirArc As CircularArc3d = New CircularArc3d(curArc.StartPoint, SupExtArc.MidPoint(curArc), curArc.EndPoint)
                                lstVex = New List(Of Vertex3d)
                                lstVex.Add(New Vertex3d(cirArc.StartPoint))
                                For Each ptArc As Point3d In ExtCircularArc.Points(cirArc, midOrd) : lstVex.Add(New Vertex3d(ptArc)) : Next
                                lstVex.Add(New Vertex3d(cirArc.EndPoint))
                            End Using
                        End If
                        ' Closure is read from the source once and applied to whichever target
                        ' kind is built.
                        Dim isClosed As Boolean = SupExtEntity.IsClosed(entFig)
                        ' The result is upper-cased so the Case labels match however the keyword
                        ' was typed.
                        Select Case resPmtKwd.StringResult.ToUpper
                            Case "2DPOLY"
                                ' A figure already of the target class is skipped: idNew stays
                                ' Null and it is not queued for erasing.
                                If idFig.ObjectClass.Name <> "AcDbPolyline" Then
                                    Using newPly As New Teigha.DatabaseServices.Polyline(lstVex.Count)
                                        newPly.SetPropertiesFrom(entFig)
                                        For inx As Integer = 0 To lstVex.Count - 1
                                            ' To2D drops Z, so a figure with varying elevations is
                                            ' flattened; start and end widths are set to 0.
                                            newPly.AddVertexAt(inx, SupExtPoint3d.To2D(lstVex(inx).Point), lstVex(inx).Bulge, 0, 0)
                                        Next
                                        newPly.Closed = isClosed
                                        ' Plinegen keeps the linetype pattern running continuously
                                        ' across vertices instead of restarting at each one.
                                        newPly.Plinegen = True
                                        tblRec.AppendEntity(newPly)
                                        tasMain.AddNewlyCreatedDBObject(newPly, True)
                                        idNew = newPly.ObjectId
                                    End Using
                                    idsErs.Add(idFig)
                                End If
                            Case "3DPOLY"
                                If idFig.ObjectClass.Name <> "AcDb3dPolyline" Then
                                    ' A simple 3D polyline is built straight from the vertex list;
                                    ' GenFigures.SetData is then called once the polyline has
                                    ' joined the transaction.
                                    Using nePly3d As New Teigha.DatabaseServices.Polyline3d(Poly3dType.SimplePoly, Vertex3dList.ToCollection(lstVex), isClosed)
                                        nePly3d.SetPropertiesFrom(entFig)
                                        tblRec.AppendEntity(nePly3d)
                                        tasMain.AddNewlyCreatedDBObject(nePly3d, True)
                                        GenFigures.SetData(nePly3d, lstVex)
                                        idNew = nePly3d.ObjectId
                                    End Using
                                    idsErs.Add(idFig)
                                End If
                            Case "MLINE"
                                If idFig.ObjectClass.Name <> "AcDbMline" Then
                                    Using newMln As New Teigha.DatabaseServices.Mline
                                        newMln.SetPropertiesFrom(entFig)
                                        ' The multiline takes the current multiline style and
                                        ' CMLSCALE and lies on the world Z normal; only vertex
                                        ' points are used, so bulges are ignored.
                                        newMln.Style = SupExtDatabase.ActDbs.CmlstyleID
                                        newMln.Scale = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CMLSCALE")
                                        newMln.Normal = Vector3d.ZAxis
                                        For inx As Integer = 0 To lstVex.Count - 1
                                            newMln.AppendSegment(lstVex(inx).Point)
                                        Next
                                        newMln.IsClosed = isClosed
                                        tblRec.AppendEntity(newMln)
                                        tasMain.AddNewlyCreatedDBObject(newMln, True)
                                        idNew = newMln.ObjectId
                                    End Using
                                    idsErs.Add(idFig)
                                End If
                            Case "SPLINE"
                                If idFig.ObjectClass.Name <> "AcDbSpline" Then
                                    ' The spline is built from the vertex points with the
                                    ' arguments 4 and 0; SetPropertiesFrom copies layer and
                                    ' display properties from the source.
                                    Using newSpl As New Teigha.DatabaseServices.Spline(Vertex3dList.ToCollection(lstVex), 4, 0)
                                        newSpl.SetPropertiesFrom(entFig)
                                        tblRec.AppendEntity(newSpl)
                                        tasMain.AddNewlyCreatedDBObject(newSpl, True)
                                        idNew = newSpl.ObjectId
                                    End Using
                                    idsErs.Add(idFig)
                                End If
                        End Select
                        ' CopyData runs for each figure, with idNew left Null when that figure was
                        ' skipped.
                        EntityData.CopyData(idFig, idNew)
                    Next
                    ' Originals are erased only when DELOBJ is above zero, and within the same
                    ' transaction, so they survive if the commit is never reached.
                    If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, idsErs)
                    tasMain.Commit()
                End Using
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loops until a figure is processed or the prompt is cancelled; each keyword changes one
    ''' setting, saves it and re-prompts.
    ''' </summary>
    Public Sub Daylight()
        SupExtEditor.DrawClear(SupExtEditor.ActEdt)
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        Dim zDone As Boolean = False

        Dim regKey As String = "FigDrwDay"

        Dim idSur As ObjectId = ObjectId.Null
        ' Cut and fill slopes are percentages divided by 100 later, so the default 25 gives 0.25
        ' rise or fall per unit of run.
        Dim cutSlp As Double = GenRegistry.RegGetValue("MapWorks", regKey, "CutSlp", 25.0)
        Dim filSlp As Double = GenRegistry.RegGetValue("MapWorks", regKey, "FilSlp", 25.0)
        ' A densify value of 0 means the figure's own points are used unchanged.
        Dim denVal As Double = GenRegistry.RegGetValue("MapWorks", regKey, "DenVal", 0.0)
        Dim ovrDir As String = GenRegistry.RegGetValue("MapWorks", regKey, "OvrDir", "None")
        Dim prjLin As String = GenRegistry.RegGetValue("MapWorks", regKey, "PrjLin", "Yes")
        Do Until zDone
            SupExtEditor.EchoString(SupExtEditor.ActEdt, String.Format("DS> Cut:{0}, Fill:{1}, Densify:{2}, Override:{3}, Projections:{4}", cutSlp.ToString("0.0000"), filSlp.ToString("0.0000"), denVal.ToString("0.00"), ovrDir, prjLin), True)
            Dim pmtEnt As New PromptEntityOptions(vbNewLine & "DS> Open Figure:")
            pmtEnt.Keywords.Add("Cut")
            pmtEnt.Keywords.Add("Fill")
            pmtEnt.Keywords.Add("Densify")
            pmtEnt.Keywords.Add("Override")
            pmtEnt.Keywords.Add("Projections")
            ' With AllowNone, Enter returns a status that is neither OK, Keyword nor Cancel, so
            ' the loop simply prompts again.
            pmtEnt.AllowNone = True
            Dim filLst As New List(Of TypedValue)
            filLst.Add(New TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
            pmtEnt.SetRejectMessage(vbNewLine & "DS> Figure must be a curve.")
            ' Passing False accepts any entity derived from Curve, not only the Curve class
            ' itself.
            pmtEnt.AddAllowedClass(GetType(Curve), False)
            Dim resPmtEnt As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(pmtEnt)
            If resPmtEnt.Status = PromptStatus.OK Then
                Using tasMain As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                    Dim blkRcd As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    Dim surInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                    If surInf.ValRes Then
                        Dim idFig As ObjectId = resPmtEnt.ObjectId
                        ' The figure is cloned, so the drawing's figure is never altered; the
                        ' clone is disposed at the end of the block.
                        Using serCrv As Curve = DirectCast(idFig.GetObject(OpenMode.ForWrite), Curve).Clone
                            ' Closed figures are refused, as the catch line is built open.
                            If serCrv.Closed = False Then
                                Dim dnsPts As New List(Of Point3d)
                                Dim srcPts As List(Of Point3d) = SupExtCurve.Points(serCrv)
                                ' With denVal 0 the densified list is a copy of the source points,
                                ' so every catch point lies at an original vertex.
                                If denVal = 0 Then
                                    dnsPts.AddRange(srcPts.ToArray)
                                Else
                                    dnsPts = SupExtCurve.Densified(serCrv, denVal)
                                End If
                                Dim pmtPnt As New PromptPointOptions(vbNewLine & "DS> Pick Side:")
                                Dim pmtRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(pmtPnt)
                                If pmtRes.Status = PromptStatus.OK Then
                                    Dim sttTim As DateTime = Now
                                    Dim pntPar As Double, pntOfs As Double
                                    ' PointDistOffset yields a parameter and a signed offset for
                                    ' the picked point; a negative offset is reported as Left.
                                    SupExtCurve.PointDistOffset(serCrv, pmtRes.Value, pntPar, pntOfs)
                                    Dim sdeSid As String = IIf(pntOfs < 0, "Left", "Right")
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & sdeSid & "] Building ... ", False)
                                    ' The distance from the first densified point to the picked
                                    ' point becomes the run for every slope below; for example a
                                    ' pick 10 units away with cut 25 raises ends by 2.5.
                                    Dim minDst As Double = SupExtMath.Distance(dnsPts(0), pmtRes.Value, False)
                                    Dim plnIds As New List(Of ObjectId)
                                    ' Bisectors builds the segments from the densified points,
                                    ' using minDst and the side given by the sign of the offset.
                                    Dim bisLst As List(Of Segment) = SupExtPoint3d.Bisectors(dnsPts, minDst, pntOfs > 0)
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & sdeSid & "] Building, Projecting ... ", False)
                                    Dim proLst As New List(Of Segment)
                                    For Each seg As Segment In bisLst
                                        Dim begPnt As Point3d = seg.BegPnt
                                        Dim endPnt As Point3d = seg.EndPnt
                                        Dim newZee As Double = endPnt.Z
                                        ' With no override the surface decides: if it is above the
                                        ' figure point the end rises by the cut slope, otherwise
                                        ' it falls by the fill slope; for Z 100, run 10 and 25
                                        ' percent, 102.5 or 97.5.
                                        If ovrDir = "None" Then
                                            Dim begElv As Double = Surfaces.ElevAtPoint(seg.BegPnt, surInf.SurNam)
                                            ' Elevations at or below -32767 leave newZee at the
                                            ' segment's own end elevation.
                                            If begElv > -32767 Then
                                                If begElv > seg.BegPnt.Z Then newZee += minDst * (cutSlp / 100) Else newZee -= minDst * (filSlp / 100)
                                            End If
                                        ElseIf ovrDir = "Up" Then
                                            newZee += minDst * (cutSlp / 100)
                                        ElseIf ovrDir = "Down" Then
                                            newZee -= minDst * (filSlp / 100)
                                        End If
                                        ' The end point receives the sloped elevation before the
                                        ' surface intersection is taken along the segment.
                                        SupExtPoint3d.SetElevAbsolute(endPnt, newZee)
                                        Dim surPnt As Point3d = Surfaces.Intersection(surInf.SurNam, begPnt, endPnt)
                                        ' An Origin result is taken as no intersection, and the
                                        ' segment takes its computed sloped end.
                                        If surPnt.Equals(Point3d.Origin) = False Then seg.EndPnt = surPnt Else seg.EndPnt = endPnt
                                        proLst.Add(seg)
                                    Next
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & sdeSid & "] Building, Projecting, Edging ... ", False)
                                    Dim pnlLst As New List(Of Point3d)
                                    For Each seg As Segment In proLst
                                        ' Projection lines are drawn only for segments starting at
                                        ' an original figure point; Contains compares points
                                        ' exactly, so densified points add catch points but no
                                        ' lines.
                                        If prjLin = "Yes" And srcPts.Contains(seg.BegPnt) Then
                                            Dim idLin As ObjectId = SupExtBlockRec.AddLine(blkRcd, seg.BegPnt, seg.EndPnt)
                                            plnIds.Add(idLin)
                                        End If
                                        pnlLst.Add(seg.EndPnt)
                                    Next
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & sdeSid & "] Building, Projecting, Edging, Drawing ... ", False)
                                    ' Catch points are joined into the open catch line in the
                                    ' figure's order, one for each point along it.
                                    Using pnlNew As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(pnlLst), False)
                                        ' Database defaults are set first, then the source curve's
                                        ' properties override them so the catch line matches the
                                        ' figure.
                                        pnlNew.SetDatabaseDefaults()
                                        pnlNew.SetPropertiesFrom(serCrv)
                                        blkRcd.AppendEntity(pnlNew)
                                        tasMain.AddNewlyCreatedDBObject(pnlNew, True)
                                        Dim idPln As ObjectId = pnlNew.ObjectId
                                    End Using
                                    ' Projection lines are gathered into a new group keyed by
                                    ' GenDateTime.DateTimeKey; idFig is reused here to hold the
                                    ' group dictionary id.
                                    If prjLin = "Yes" Then
                                        If plnIds.Count > 0 Then
                                            Dim grpKey As String = GenDateTime.DateTimeKey(Nothing)
                                            idFig = SupExtDatabase.ActDbs.GroupDictionaryId
                                            Dim grpDic As DBDictionary = idFig.GetObject(OpenMode.ForWrite)
                                            Dim idsGrp As New Group("Added: " & Format(Now, ""), True)
                                            grpDic.SetAt(grpKey, idsGrp)
                                            tasMain.AddNewlyCreatedDBObject(idsGrp, True)
                                            ' Lines are appended only after the group is in the
                                            ' dictionary and registered with the transaction.
                                            idsGrp.Append(SupExtObjectId.ToCollection(plnIds))
                                        End If
                                    End If
                                    ' Reports elapsed seconds since the side was picked.
                                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & sdeSid & "] Building, Projecting, Edging, Drawing ... " & Now.Subtract(sttTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                                    GenSystem.DoEvents()
                                End If
                            Else
                                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Selected Figure Closed !!!", True)
                            End If
                        End Using
                    Else
                        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Error Selecting Surface !!!", True)
                    End If
                    ' The transaction commits even when the surface or figure was rejected, in
                    ' which case nothing was added.
                    tasMain.Commit()
                End Using
                ' Any accepted figure ends the command, whatever happened inside.
                zDone = True

            ElseIf resPmtEnt.Status = PromptStatus.Keyword Then
                Select Case resPmtEnt.StringResult
                    Case "Cut"
                        ' The new cut slope is saved only when GetSlope returns True.
                        If ComSupport.GetSlope(SupExtEditor.ActEdt, "Cut Value", cutSlp) Then GenRegistry.RegPutValue("MapWorks", regKey, "CutSlp", cutSlp)
                    Case "Fill"
                        If ComSupport.GetSlope(SupExtEditor.ActEdt, "Fill Value", filSlp) Then GenRegistry.RegPutValue("MapWorks", regKey, "FilSlp", filSlp)
                    Case "Densify"
                        Dim pmtDns As New PromptDoubleOptions(vbNewLine & "DS> Densify Target:")
                        ' Zero is allowed so densifying can be switched back off.
                        pmtDns.AllowZero = True
                        pmtDns.AllowNone = True
                        pmtDns.DefaultValue = denVal
                        Dim resPmtDns As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(pmtDns)
                        If resPmtDns.Status = PromptStatus.OK Then
                            denVal = resPmtDns.Value
                            GenRegistry.RegPutValue("MapWorks", regKey, "DenVal", denVal)
                        End If
                    Case "Override"
                        Dim pmtKwd As New PromptKeywordOptions(vbNewLine & "DS> Override:")
                        pmtKwd.Keywords.Add("Up")
                        pmtKwd.Keywords.Add("Down")
                        pmtKwd.Keywords.Add("None")
                        pmtKwd.Keywords.Default = ovrDir
                        ' With AllowNone and the current value as default, Enter keeps the
                        ' override as it is.
                        pmtKwd.AllowNone = True
                        Dim resPmtKwd As PromptResult = SupExtEditor.ActEdt.GetKeywords(pmtKwd)
                        If resPmtKwd.Status = PromptStatus.OK Or resPmtKwd.Status = PromptStatus.Keyword Then
                            ovrDir = resPmtKwd.StringResult
                            GenRegistry.RegPutValue("MapWorks", regKey, "OvrDir", ovrDir)
                        End If
                    Case "Projections"
                        ' Projections toggles between Yes and No without a further prompt.
                        prjLin = IIf(prjLin = "Yes", "No", "Yes")
                        GenRegistry.RegPutValue("MapWorks", regKey, "PrjLin", prjLin)
                End Select
            ElseIf resPmtEnt.Status = PromptStatus.Cancel Then
                ' Only Cancel ends the loop without processing; other statuses fall through and
                ' prompt again.
                zDone = True
            End If
        Loop

    End Sub

End Module
