' Command routines that work against a horizontal alignment picked through the Alignments helpers.
' They convert selected curves into alignments, extract alignment polylines, label station and
' offset, inverse, rotate or snap survey points, turn a station and offset into a coordinate, tag
' related polylines, and zoom to a station. Each routine prompts through ActEdt, opens its own
' transactions on ActDbs, and relies on Alignments.StationOffset and Alignments.PointLocation to
' convert between plan coordinates and station/offset, always passing northing (Y) before easting
' (X). Several commands save their last answer in the registry and offer it as the next default,
' and labels and tagged polylines carry extended data holding the alignment's handle.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput


Module AliCmdUtils

    ''' <summary>
    ''' Builds one alignment from each selected arc, line or polyline-type entity. Each is named
    ''' with the entered base name plus a three-digit counter and is moved to the layer of its
    ''' source entity. Sources are collected first in one transaction, alignments are created next,
    ''' and layers are fixed and sources optionally erased in a final transaction.
    ''' </summary>
    Public Sub ConvertEnts()
        SetCommandHelp(ActEdt, "")
        Const strCmd As String = "AliCnvEnt"
        Dim pso1 As New PromptStringOptions(vbCrLf + "DS> Base Name:")
        ' The default base name is a date/time key; the user may type any other name.
        pso1.DefaultValue = DotNetSupp.GenDateTime.DateTimeKey(Nothing)
        Dim psr1 As PromptResult = ActEdt.GetString(pso1)
        If psr1.Status <> PromptStatus.OK Then Exit Sub
        '
        Dim pdo1 As New PromptDoubleOptions(vbCrLf + "DS> Begin Station:")
        ' The begin station defaults to the value saved from the previous run, or 0.0 when nothing
        ' is stored. It is written back only after both prompts succeed.
        pdo1.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", strCmd, "StaVal", 0.0)
        Dim pdr1 As PromptDoubleResult = ActEdt.GetDouble(pdo1)
        If pdr1.Status <> PromptStatus.OK Then Exit Sub
        '
        Dim intNum As Integer = 1
        Dim lisEnts As New List(Of ObjectId)
        ' docVerts, docGraph and docLayer are all filled under the same generated key for each
        ' entity, so the vertex list, profile and layer of one source can be matched later.
        Dim docVerts As New Dictionary(Of String, List(Of Vertex3d))
        Dim docGraph As New Dictionary(Of String, List(Of Point2d))
        ' The first key uses counter 1; for example, base name "A" gives "A-001", then "A-002".
        ' The "000" format only sets a minimum width, so the 1000th entity gives "A-1000".
        Dim strKey As String = psr1.StringResult + "-" + intNum.ToString("000")
        Dim docLayer As New Dictionary(Of String, ObjectId)
        Dim lstResults As New List(Of KeyValuePair(Of String, ObjectId))
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", strCmd, "StaVal", pdr1.Value)
        '
        Dim lstFilter As New List(Of TypedValue)
        ' DXF group code 0 filters on entity type, and the comma list admits any of the listed
        ' type names. Entities of other types never reach the loop.
        lstFilter.Add(New TypedValue(0, "AECC_FEATURE_LINE,ARC,LINE,LWPOLYLINE,POLYLINE"))
        Dim tvsFilter As New SelectionFilter(lstFilter.ToArray)
        Dim prsTester As PromptSelectionResult = ActEdt.GetSelection(tvsFilter)
        If prsTester.Status = PromptStatus.OK Then
            Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                For Each oidTest As ObjectId In prsTester.Value.GetObjectIds
                    Using entTest As Entity = oidTest.GetObject(OpenMode.ForRead)
                        ' The vertex list, including bulges, is stored for alignment creation and
                        ' also drives the profile rebuild below.
                        Dim lstVerts As List(Of Vertex3d) = GenFigures.GetData(entTest)
                        docVerts.Add(strKey, lstVerts)
                        docLayer.Add(strKey, entTest.LayerId)
                        ' For POLYLINE and feature-line entities, a temporary 2D polyline is built
                        ' from the same vertices. Distances are measured along it in plan, while
                        ' elevations are read from the original curve at the same parameter.
                        If oidTest.ObjectClass.DxfName.ToUpper = "POLYLINE" Or _
                           oidTest.ObjectClass.DxfName.ToUpper = "AECC_FEATURE_LINE" Then
                            ' Run Through Polyline Edges
                            Using curTest As Curve = entTest
                                Using plyTest As New Polyline(lstVerts.Count)
                                    For I As Integer = 0 To lstVerts.Count - 1
                                        ' Bulges are kept so arc segments match the source, and
                                        ' widths are zero because only geometry is used.
                                        plyTest.AddVertexAt(I, SupExtPoint3d.To2D(lstVerts(I).Point), lstVerts(I).Bulge, 0, 0)
                                    Next
                                    Dim lstCurve As New List(Of Point2d)
                                    ' Steps by whole parameter values, giving one profile point
                                    ' per vertex parameter; for example, an open polyline with 4
                                    ' vertices yields parameters 0, 1, 2 and 3.
                                    For dblParam As Double = plyTest.StartParam To plyTest.EndParam
                                        Dim pnt3d As Point3d = plyTest.GetPointAtParameter(dblParam)
                                        Dim pntAlign As Point3d = curTest.GetPointAtParameter(dblParam)
                                        Dim dblStation As Double = plyTest.GetDistanceAtParameter(dblParam)
                                        ' Each profile point stores plan distance as X and source
                                        ' elevation as Y; for example, a vertex 125.0 along at
                                        ' elevation 48.2 becomes (125.0, 48.2).
                                        lstCurve.Add(New Point2d(dblStation, pntAlign.Z))
                                    Next
                                    docGraph.Add(strKey, lstCurve)
                                End Using
                            End Using
                        End If
                        '
                        intNum += 1
                        strKey = psr1.StringResult + "-" + intNum.ToString("000")
                        ' The source ids are kept so the sources can be erased at the end when
                        ' DELOBJ allows it.
                        lisEnts.Add(entTest.ObjectId)
                    End Using
                Next
                tmsTrans.Commit()
            End Using
        End If
        '
        For Each pieTest As KeyValuePair(Of String, List(Of Vertex3d)) In docVerts
            ' Each stored vertex list becomes an alignment starting at the entered station. The
            ' returned name and horizontal id are paired for the layer pass.
            Dim aliTest As AlignInfo = Alignments.CreateFromPoly(pieTest.Value, pieTest.Key, pdr1.Value, Nothing)
            lstResults.Add(New KeyValuePair(Of String, ObjectId)(aliTest.AliNam, aliTest.HorOid))
        Next
        '
        Using trnHoriz As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each pieTest As KeyValuePair(Of String, ObjectId) In lstResults
                ' Entries whose creation gave an invalid id are skipped. For the rest, the
                ' alignment name returned by CreateFromPoly is the key into docLayer.
                If pieTest.Value.IsValid Then
                    Using entCopy As Entity = pieTest.Value.GetObject(OpenMode.ForWrite)
                        entCopy.LayerId = docLayer(pieTest.Key)
                    End Using
                End If
            Next
            ' Sources are erased only when the DELOBJ system variable is positive, following the
            ' host's setting for deleting source objects.
            If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then ObjectErase(ActDbs, lisEnts)
            trnHoriz.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Appends a polyline copy of each chosen alignment to model space and reports the count.
    ''' Alignments for which GetPolyLine returns Nothing are skipped and not counted.
    ''' </summary>
    Public Sub CreatePolys()
        SetCommandHelp(ActEdt, "")
        EchoString(ActEdt, "DS> Select Alignments to process ...", True)
        Dim lstSel As List(Of ObjectId) = Alignments.SelectAlignments
        ' An empty selection ends the command before any transaction is opened.
        If lstSel.Count <= 0 Then Exit Sub
        '
        Dim intTot As Integer = 0
        Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim btrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            For Each oidTest As ObjectId In lstSel
                Dim plyTest As Polyline = Alignments.GetPolyLine(oidTest)
                If Not plyTest Is Nothing Then
                    ' The polyline is new and not yet in a database, so it takes the current
                    ' drawing defaults before being appended.
                    plyTest.SetDatabaseDefaults()
                    btrMod.AppendEntity(plyTest)
                    ' Registering the new entity with the transaction makes it commit or roll back
                    ' together with the other changes.
                    tmsTrans.AddNewlyCreatedDBObject(plyTest, True)
                    intTot += 1
                End If
            Next
            tmsTrans.Commit()
        End Using
        EchoString(ActEdt, "DS> Total of (" + CStr(intTot) + ") Polylines added to drawing.", True)
    End Sub

    ''' <summary>
    ''' Labels the station and offset of points against one alignment, either as an inserted block
    ''' with STATION and OFFSET attributes or as a multileader. Points come from single picks,
    ''' selected objects, survey points, random picks or the alignment's own vertices. The loop ends
    ''' when the point prompt is cancelled or answered with Enter.
    ''' </summary>
    Public Sub LabelStaOfs()
        SetCommandHelp(ActEdt, "")
        Const strNam As String = "AliStaOfs"
        Using tmsLib As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim oidTab As ObjectId = ActDbs.BlockTableId
            Dim btbTab As BlockTable = oidTab.GetObject(OpenMode.ForWrite)
            ' The label block is defined only when the drawing lacks it, from the description
            ' strings passed to AddStrings. Later inserts fill its STATION and OFFSET tags by
            ' name.
            If btbTab.Has(strNam) = False Then
                Using brcTest As New BlockTableRecord
                    brcTest.Name = strNam
                    btbTab.Add(brcTest)
                    tmsLib.AddNewlyCreatedDBObject(brcTest, True)
                    '
                    Dim strEnts As New List(Of String)
                    strEnts.Add("LL,0,-0.5,0.0,0.5,0.0")
                    strEnts.Add("LL,0,0.0,-0.5,0.0,0.5")
                    strEnts.Add("TA,0,0.75,0.25,STATION,1.0,BL")
                    strEnts.Add("TA,0,0.75,-1.25,OFFSET,1.0,BL")
                    AddStrings(brcTest, strEnts)
                    '
                End Using
            End If
            tmsLib.Commit()
        End Using
        '
        Dim aliTest As AlignInfo = Alignments.SelectAlignment
        If aliTest.HorOid.IsValid = False Then Exit Sub
        ' The label mode ("Block" or "Leader") is read from the registry with "Block" as the
        ' fallback, and survives between runs.
        Dim strMod As String = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "AliStaOfs", "PrcMod", "Block"))
        Dim bolDone As Boolean = False
        Dim pnt3Base As New Point3d, lstPnts As New List(Of Point3d)
        While bolDone = False
            ' Each pass starts with no leader base and an empty list, so points from one pass are
            ' labelled once.
            pnt3Base = Nothing
            lstPnts.Clear()
            Dim psoSide As New PromptPointOptions(vbCrLf + "DS> {" + strMod + " Mode} Pick Point or:")
            ' Only the opposite mode is offered as a keyword. Choosing it reaches Case Else, which
            ' switches the mode and saves it.
            If strMod = "Block" Then psoSide.Keywords.Add("Leader")
            If strMod = "Leader" Then psoSide.Keywords.Add("Block")
            psoSide.Keywords.Add("Objects")
            psoSide.Keywords.Add("Points")
            psoSide.Keywords.Add("Random")
            psoSide.Keywords.Add("Vertices")
            ' AllowNone makes Enter return status None, which ends the outer loop.
            psoSide.AllowNone = True
            Dim psrSide As PromptPointResult = ActEdt.GetPoint(psoSide)
            If psrSide.Status = PromptStatus.OK Then
                lstPnts.Add(psrSide.Value)
                ' In Leader mode, a second pick sets the leader's landing point. If that pick
                ' fails, the base stays unset and a default is computed later.
                If strMod = "Leader" Then
                    Dim psoSide2 As New PromptPointOptions(vbCrLf + "DS> Leader Second Point:")
                    psoSide2.UseBasePoint = True
                    psoSide2.BasePoint = psrSide.Value
                    Dim psrSide2 As PromptPointResult = ActEdt.GetPoint(psoSide2)
                    If psrSide2.Status = PromptStatus.OK Then pnt3Base = psrSide2.Value
                End If
            ElseIf psrSide.Status = PromptStatus.Keyword Then
                Select Case psrSide.StringResult
                    Case "Objects"
                        Dim prsTest As PromptSelectionResult = ActEdt.GetSelection
                        If prsTest.Status = PromptStatus.OK Then
                            Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim oidSel() As ObjectId = prsTest.Value.GetObjectIds
                                For I As Integer = 0 To oidSel.Length - 1
                                    Dim oidTest As ObjectId = CType(oidSel.GetValue(I), ObjectId)
                                    Dim entSel As Entity = oidTest.GetObject(OpenMode.ForRead)
                                    ' Points are taken from each selected entity through
                                    ' SupExtEntity.Points with argument 0 and appended in
                                    ' selection order.
                                    lstPnts.AddRange(SupExtEntity.Points(entSel, 0).ToArray)
                                Next
                            End Using
                        End If
                    Case "Points"
                        Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                            EchoString(ActEdt, "DS> Select Points ...", True)
                            ' Survey point locations are added as plain 3D points; an empty
                            ' selection adds nothing.
                            Dim lstSel As List(Of SurveyPoint) = Points.SelectPoints("")
                            If lstSel.Count > 0 Then
                                For Each spnTest As SurveyPoint In lstSel
                                    lstPnts.Add(spnTest.Location)
                                Next
                            End If
                            tmsTrans.Commit()
                        End Using
                    Case "Random"
                        Dim bolRan As Boolean = False
                        While bolRan = False
                            Dim psoSide3 As New PromptPointOptions(vbCrLf + "DS> Pick Point:")
                            psoSide3.AllowNone = True
                            Dim psrSide3 As PromptPointResult = ActEdt.GetPoint(psoSide3)
                            If psrSide3.Status = PromptStatus.OK Then
                                ' Repeated picks of the same point are ignored, and each accepted
                                ' pick is shown with a temporary dot. Any non-OK status, such as
                                ' Enter or Escape, ends the random loop.
                                If lstPnts.Contains(psrSide3.Value) = False Then
                                    SupExtEditor.DrawDot(ActEdt, psrSide3.Value, 4)
                                    lstPnts.Add(psrSide3.Value)
                                End If
                            Else
                                bolRan = True
                            End If
                        End While
                    Case "Vertices"
                        Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                            ' The alignment's own vertices are labelled against itself.
                            Dim entTest As Entity = aliTest.HorOid.GetObject(OpenMode.ForRead)
                            lstPnts.AddRange(SupExtEntity.Points(entTest, 0).ToArray)
                        End Using
                    ' Any other keyword is a mode name. It becomes the active mode for this and
                    ' later passes, and is saved to the registry.
                    Case Else : strMod = psrSide.StringResult
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "AliStaOfs", "PrcMod", strMod)
                End Select
            ElseIf psrSide.Status = PromptStatus.Cancel Then
                bolDone = True
            ElseIf psrSide.Status = PromptStatus.None Then
                bolDone = True
            End If
            '
            If lstPnts.Count > 0 Then
                ' Temporary dots from random picks are removed before labels are written.
                SupExtEditor.DrawClear(ActEdt)
                Dim lstStrus As New List(Of ObjectId)
                Using tmsStaOf As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim btrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    For Each pnt3Test As Point3d In lstPnts
                        Dim dblSta As Double
                        Dim dblOfs As Double
                        ' Points that StationOffset cannot project, shown by a False return, get
                        ' no label.
                        If Alignments.StationOffset(aliTest.HorOid, pnt3Test.Y, pnt3Test.X, dblSta, dblOfs) Then
                            If strMod = "Block" Then
                                Dim dtnInserts As New Dictionary(Of String, String)
                                ' The station uses MapDefault.AliStaFmt, and the offset uses a
                                ' format built from the drawing's LUPREC linear precision.
                                dtnInserts.Add("STATION", dblSta.ToString(MapDefault.AliStaFmt))
                                dtnInserts.Add("OFFSET", dblOfs.ToString(DotNetSupp.GenFormat.FormatStr(ActDbs.Luprec, False)))
                                Dim brcIns As BlockTableRecord = BlockRecByName(ActDbs, strNam, OpenMode.ForWrite)
                                Dim brfInst As BlockReference = SupExtBlockRec.AddInsert(btrMod, brcIns, _
                                        pnt3Test, ActDbs.Textsize, 0, dtnInserts)
                                lstStrus.Add(brfInst.ObjectId)
                            ElseIf strMod = "Leader" Then
                                If SupExtPoint3d.IsValid(pnt3Base) = False Then _
                                   pnt3Base = SupExtMath.PntPolar(pnt3Test, 45, ActDbs.Textsize * 3, Double.MinValue)
                                Dim strWrk As String = MapDefault.AliLeaFmt
                                ' Placeholders [ST,n] and [OF,n] for n from 0 to 8 are replaced
                                ' with station and offset at n decimals. For example, station
                                ' 1234.567 with [ST,2] gives "12+34.57", and offset -5.4 with
                                ' [OF,1] gives "-5.4".
                                For I As Integer = 0 To 8
                                    strWrk = strWrk.Replace("[ST," + I.ToString + "]", dblSta.ToString("0+00." + StrDup(I, "0")))
                                    strWrk = strWrk.Replace("[OF," + I.ToString + "]", dblOfs.ToString("0." + StrDup(I, "0")))
                                Next
                                lstStrus.Add(SupExtBlockRec.AddMleader(btrMod, pnt3Test, pnt3Base, strWrk))
                                ' The base is cleared after each leader, so a picked landing point
                                ' serves only one label.
                                pnt3Base = Nothing
                            End If
                        End If
                    Next
                    '
                    RegAppAdd(ActDbs, "DSMW_UPDATE")
                    ' Every label from this pass gets the same extended data: the application
                    ' name, the code "SO1", and the alignment's handle under group 1005, the
                    ' database-handle code.
                    Using rbAccess As New ResultBuffer
                        rbAccess.Add(New TypedValue(1001, "DSMW_UPDATE"))
                        rbAccess.Add(New TypedValue(1000, "SO1"))
                        rbAccess.Add(New TypedValue(1005, aliTest.HorOid.Handle))
                        For Each oidInst As ObjectId In lstStrus
                            Dim entInst As Entity = oidInst.GetObject(OpenMode.ForWrite)
                            entInst.XData = rbAccess
                        Next
                    End Using
                    tmsStaOf.Commit()
                End Using
            End If
        End While
    End Sub

    ''' <summary>
    ''' Repeatedly takes two points and reports each one's northing, easting, station and offset
    ''' along with their station difference. It also draws the two points' perpendicular feet on the
    ''' alignment and a line between them. The command ends when either pick fails.
    ''' </summary>
    Public Sub PointInverse()
        SetCommandHelp(ActEdt, "")
        Dim bolClear As Boolean = False
        ' One transaction spans the whole interactive loop and is committed once at the end.
        Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim aliTest As AlignInfo = Alignments.SelectAlignment
            If aliTest.HorOid.IsValid Then
                Dim bolQuit As Boolean = False
                While bolQuit = False
                    Dim pnt1Point As Points.PickPoint = _
                        Points.SelectPoint("DS> First Point:")
                    If pnt1Point.ValPik = True Then
                        Dim pnt2Point As Points.PickPoint = _
                            Points.SelectPoint("DS> Second Point:")
                        If pnt2Point.ValPik = True Then
                            Dim dblSta1 As Double = 0, dblOfs1 As Double = 0
                            Dim dblSta2 As Double = 0, dblOfs2 As Double = 0
                            Dim dblNor1 As Double = 0, dblEas1 As Double = 0
                            Dim dblNor2 As Double = 0, dblEas2 As Double = 0
                            If Alignments.StationOffset(aliTest.HorOid, pnt1Point.PntLoc.Y, pnt1Point.PntLoc.X, _
                                                        dblSta1, dblOfs1) = True Then
                                If Alignments.StationOffset(aliTest.HorOid, pnt2Point.PntLoc.Y, pnt2Point.PntLoc.X, _
                                                            dblSta2, dblOfs2) = True Then
                                    ' Offset 0 at each point's own station gives the foot of its
                                    ' perpendicular on the alignment.
                                    If Alignments.PointLocation(aliTest.HorOid, dblSta1, 0, dblNor1, dblEas1) = True Then
                                        If Alignments.PointLocation(aliTest.HorOid, dblSta2, 0, dblNor2, dblEas2) = True Then
                                            Dim pnt1Proj As New Point3d(dblEas1, dblNor1, 0)
                                            Dim pnt2Proj As New Point3d(dblEas2, dblNor2, 0)
                                            SupExtEditor.DrawDot(ActEdt, pnt1Proj, 8)
                                            SupExtEditor.DrawDot(ActEdt, pnt2Proj, 8)
                                            SupExtEditor.DrawLine(ActEdt, pnt1Proj, pnt2Proj, 4)
                                            EchoString(ActEdt, String.Format("{0}  N:{1:F4}  E:{2:F4}  S:{3:F4}  O:{4:F4}", _
                                                                             pnt1Point.PntNam, pnt1Point.PntLoc.Y, pnt1Point.PntLoc.X, _
                                                                             dblSta1, dblOfs1))
                                            ' The difference is second minus first, so it is
                                            ' negative when the second point lies back-station;
                                            ' for example, stations 150.0 then 120.5 give -29.5.
                                            EchoString(ActEdt, String.Format("     Station Difference: {0:F4}", dblSta2 - dblSta1))
                                            EchoString(ActEdt, String.Format("{0}  N:{1:F4}  E:{2:F4}  S:{3:F4}  O:{4:F4}", _
                                                                             pnt2Point.PntNam, pnt2Point.PntLoc.Y, pnt2Point.PntLoc.X, _
                                                                             dblSta2, dblOfs2))
                                        End If
                                    End If
                                End If
                            End If
                            ' The flag is set even when a projection failed, so temporary graphics
                            ' are cleared once the loop and transaction have ended.
                            bolClear = True
                        Else : bolQuit = True
                        End If
                    Else : bolQuit = True
                    End If
                End While
            End If
            tmsTrans.Commit()
        End Using
        If bolClear = True Then SupExtEditor.DrawClear(ActEdt)
    End Sub

    ''' <summary>
    ''' Sets each selected survey point's rotation to the alignment's direction at the point's
    ''' station. Points that cannot be projected keep their rotation.
    ''' </summary>
    Public Sub RotatePts()
        SetCommandHelp(ActEdt, "")
        Using tmsPntRot As Transaction = ActDbs.TransactionManager.StartTransaction
            EchoString(ActEdt, "DS> Select Points ...")
            Dim lstSel As List(Of SurveyPoint) = Points.SelectPoints
            If lstSel.Count > 0 Then
                Dim aliTest As AlignInfo = Alignments.SelectAlignment
                If aliTest.HorOid.IsValid = True Then
                    For Each spnTest In lstSel
                        Dim dblSta As Double = 0, dblOfs As Double = 0
                        Dim dblNor As Double = 0, dblEas As Double = 0
                        If Alignments.StationOffset(aliTest.HorOid, spnTest.Northing, spnTest.Easting, dblSta, dblOfs) = True Then
                            If Alignments.PointLocation(aliTest.HorOid, dblSta, 0, dblNor, dblEas) = True Then
                                Dim pntAlign As New Point3d(dblEas, dblNor, 0)
                                ' Direction comes from a chord 0.001 long on the alignment. The
                                ' forward chord is used when it fits before EndSta; otherwise the
                                ' backward chord is used.
                                Dim dblDown As Double = dblSta - 0.001
                                Dim dblUp As Double = dblSta + 0.001
                                ' For example, with EndSta 500.0 and a point at station 499.9995,
                                ' the forward station 500.0005 is past the end, so the backward
                                ' station 499.9985 is used.
                                If dblUp <= aliTest.EndSta Then
                                    If Alignments.PointLocation(aliTest.HorOid, dblUp, 0, dblNor, dblEas) = True Then
                                        Dim pntAliUp As New Point3d(dblEas, dblNor, 0)
                                        ' The azimuth from the point toward up-station is
                                        ' converted to a math angle before being stored as the
                                        ' rotation.
                                        Dim dblAng As Double = DotNetSupp.GenMath.Azimuth2Math(SupExtMath.Azimuth(pntAlign, pntAliUp))
                                        Points.SetRotation(spnTest, dblAng)
                                    End If
                                Else
                                    ' The backward chord is used only while the lower station
                                    ' exceeds 0.001. Its azimuth is turned by 180 so the result
                                    ' still points up-station.
                                    If dblDown > 0.001 Then
                                        ' Compute Angle Using Point Going Down Direction
                                        If Alignments.PointLocation(aliTest.HorOid, dblDown, 0, dblNor, dblEas) = True Then
                                            Dim pntAliDown As New Point3d(dblEas, dblNor, 0)
                                            Dim dblAng As Double = DotNetSupp.GenMath.Azimuth2Math(SupExtMath.Azimuth(pntAlign, pntAliDown) + 180)
                                            Points.SetRotation(spnTest, dblAng)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            tmsPntRot.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Moves each selected survey point onto the line at the entered offset from the alignment,
    ''' keeping its station; for example, a point at station 100 with offset 3.2 and entered offset
    ''' 0 moves to station 100 on the alignment.
    ''' </summary>
    Public Sub SnapPoints()
        SetCommandHelp(ActEdt, "")
        Dim aliTest As AlignInfo = Alignments.SelectAlignment
        If aliTest.HorOid.IsValid = True Then
            Dim lstSel As List(Of SurveyPoint) = Points.SelectPoints("")
            If lstSel.Count > 0 Then
                Dim pdoOffse As New PromptDoubleOptions(vbCrLf + "DS> Offset:")
                pdoOffse.DefaultValue = 0
                Dim pdrOffse As PromptDoubleResult = ActEdt.GetDouble(pdoOffse)
                If pdrOffse.Status = PromptStatus.OK Then
                    Using tmsSnap As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim lstSnap As New List(Of SurveyPoint)
                        For Each spnTest As SurveyPoint In lstSel
                            Dim dblSta As Double = 0, dblOfs As Double = 0
                            Dim dblNor As Double = 0, dblEas As Double = 0
                            If Alignments.StationOffset(aliTest.HorOid, spnTest.Northing, spnTest.Easting, dblSta, dblOfs) = True Then
                                If Alignments.PointLocation(aliTest.HorOid, dblSta, pdrOffse.Value, dblNor, dblEas) = True Then
                                    spnTest.Northing = dblNor
                                    spnTest.Easting = dblEas
                                    lstSnap.Add(spnTest)
                                End If
                            End If
                        Next
                        ' Only points that projected and relocated successfully are passed on; the
                        ' others keep their location.
                        If lstSnap.Count > 0 Then Points.Relocate(lstSnap)
                        tmsSnap.Commit()
                    End Using
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts an entered station and offset into a coordinate and sends it to the command line as
    ''' "easting,northing" followed by Enter, so it can answer a point prompt of a running command.
    ''' </summary>
    Public Sub StaOffTrans(ByVal NumDim As Short)
        SetCommandHelp(ActEdt, "")
        Dim aliTest As AlignInfo = Alignments.SelectAlignment
        If aliTest.HorOid.IsValid = True Then
            Dim pdoSta As New PromptDoubleOptions(vbCrLf + "DS> Station:")
            ' The station defaults to the alignment's begin station; the offset has no default.
            pdoSta.DefaultValue = aliTest.BegSta
            Dim pdrSta As PromptDoubleResult = ActEdt.GetDouble(pdoSta)
            If pdrSta.Status = PromptStatus.OK Then
                Dim pdoOffse As New PromptDoubleOptions(vbCrLf + "DS> Offset:")
                Dim pdrOffse As PromptDoubleResult = ActEdt.GetDouble(pdoOffse)
                If pdrOffse.Status = PromptStatus.OK Then
                    Using tmsTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim dblNor As Double, dblEas As Double
                        If Alignments.PointLocation(aliTest.HorOid, pdrSta.Value, pdrOffse.Value, dblNor, dblEas) = True Then
                            Dim strComd As String = ""
                            ' Invariant culture keeps the decimal separator a period, so it cannot
                            ' clash with the comma between the values; for example,
                            ' "1500.25,2300.5" followed by a carriage return.
                            strComd += dblEas.ToString(System.Globalization.CultureInfo.InvariantCulture) + "," + dblNor.ToString(System.Globalization.CultureInfo.InvariantCulture)
                            strComd += vbCr
                            SendCommand(ActEdt, strComd, False, True, True)
                        End If
                        tmsTrans.Commit()
                    End Using
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds or removes DSMW_CENREL extended data, which tags a polyline with a figure name and the
    ''' handle of its alignment. The chosen option is saved as the next default.
    ''' </summary>
    Public Sub TagRelatives()
        Const strCmd As String = "AliTagRel"
        Dim psoTest As New PromptKeywordOptions(vbLf + "DS> Tag Option:")
        psoTest.Keywords.Add("Add")
        psoTest.Keywords.Add("Remove")
        psoTest.AllowNone = True
        ' The default keyword is the option saved from the previous run, falling back to "Add".
        psoTest.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", strCmd, "PriOpt", "Add"))
        Dim psrTest As PromptResult = ActEdt.GetKeywords(psoTest)
        If psrTest.Status = PromptStatus.OK Or psrTest.Status = PromptStatus.Keyword Then
            Select Case psrTest.StringResult
                Case "Add"
                    Dim aliTest As AlignInfo = Alignments.SelectAlignment
                    If aliTest.HorOid.IsValid Then
                        ' Existing figure names for the alignment are loaded first, so a name
                        ' already in use can be refused.
                        Dim dicFigu As New Dictionary(Of String, ObjectId)(StringComparer.OrdinalIgnoreCase)
                        Using tmsFigu As Transaction = ActDbs.TransactionManager.StartTransaction
                            dicFigu = Alignments.RelatedFigures(aliTest.HorOid)
                            tmsFigu.Commit()
                        End Using
                        '
                        Dim bolDone As Boolean = False
                        While bolDone = False
                            Dim peoFigu As New PromptEntityOptions(vbLf + "DS> Select Polyline:")
                            peoFigu.SetRejectMessage(vbLf + "DS> Selection Error !")
                            peoFigu.AddAllowedClass(GetType(Polyline), True)
                            peoFigu.AddAllowedClass(GetType(Polyline3d), True)
                            peoFigu.AllowNone = True
                            Dim perFigu As PromptEntityResult = ActEdt.GetEntity(peoFigu)
                            If perFigu.Status = PromptStatus.OK Then
                                Dim psoFigu As New PromptStringOptions(vbCrLf + "DS> Figure Name:")
                                Dim psrFigu As PromptResult = ActEdt.GetString(psoFigu)
                                If psrFigu.Status = PromptStatus.OK Then
                                    ' A name already present, whether loaded or added earlier in
                                    ' this loop, is refused with a message box, and the polyline
                                    ' is left unchanged.
                                    If dicFigu.ContainsKey(psrFigu.StringResult) = False Then
                                        Dim oidFigu As ObjectId = perFigu.ObjectId
                                        Using tmsFigu As Transaction = ActDbs.TransactionManager.StartTransaction
                                            ' The application name is registered before the XData
                                            ' is written; the tag holds the figure name and the
                                            ' alignment's handle.
                                            RegAppAdd(ActDbs, "DSMW_CENREL")
                                            Using rbfFigu As New ResultBuffer
                                                rbfFigu.Add(New TypedValue(1001, "DSMW_CENREL"))
                                                rbfFigu.Add(New TypedValue(1000, psrFigu.StringResult))
                                                rbfFigu.Add(New TypedValue(1005, aliTest.HorOid.Handle))
                                                Dim entFigu As Entity = oidFigu.GetObject(OpenMode.ForWrite)
                                                entFigu.XData = rbfFigu
                                            End Using
                                            tmsFigu.Commit()
                                        End Using
                                        ' Adding the new name here keeps later duplicate checks in
                                        ' the same loop current.
                                        dicFigu.Add(psrFigu.StringResult, oidFigu)
                                    Else
                                        ' Figure Name Exists
                                        MsgBox("Figure Name: [" + psrFigu.StringResult + "] Already Exists", MsgBoxStyle.Exclamation, "MapWorks")
                                    End If
                                End If
                            Else
                                bolDone = True
                            End If
                        End While
                    End If
                Case "Remove"
                    Dim lstFilter As New List(Of TypedValue)
                    lstFilter.Add(New TypedValue(0, "LWPOLYLINE,POLYLINE"))
                    ' Group 1001 in the filter admits only polylines that already carry
                    ' DSMW_CENREL data.
                    lstFilter.Add(New TypedValue(1001, "DSMW_CENREL"))
                    Dim tvsFilter As New SelectionFilter(lstFilter.ToArray)
                    Dim prsTester As PromptSelectionResult = ActEdt.GetSelection(tvsFilter)
                    If prsTester.Status = PromptStatus.OK Then
                        Using tmsDele As Transaction = ActDbs.TransactionManager.StartTransaction
                            For Each oidTest As ObjectId In prsTester.Value.GetObjectIds
                                Dim entTest As Entity = oidTest.GetObject(OpenMode.ForWrite)
                                ' Assigning a buffer that holds only the application name removes
                                ' that application's XData and leaves other applications' data on
                                ' the entity.
                                entTest.XData = New ResultBuffer(New TypedValue() {New TypedValue(1001, "DSMW_CENREL")})
                            Next
                            tmsDele.Commit()
                        End Using
                    End If
            End Select
            DotNetSupp.GenRegistry.RegPutValue("MapWorks", strCmd, "PriOpt", psrTest.StringResult)
        End If
    End Sub

    ''' <summary>
    ''' Repeatedly zooms to the alignment point at an entered station and marks it there. Stations
    ''' outside the alignment's range are rejected with a message, and Enter or cancel ends the
    ''' loop.
    ''' </summary>
    Public Sub ZoomSta()
        SetCommandHelp(ActEdt, "")
        Dim aliTest As AlignInfo = Alignments.SelectAlignment
        If aliTest.HorOid.IsValid = True Then
            Dim bolQuit As Boolean = False
            While bolQuit = False
                Dim pdoSta As New PromptDoubleOptions(vbLf + "DS> Station:")
                pdoSta.AllowNone = True
                Dim pdrSta As PromptDoubleResult = ActEdt.GetDouble(pdoSta)
                If pdrSta.Status = PromptStatus.OK Then
                    ' Stations outside BegSta..EndSta are refused; the message shows the range,
                    ' for example "(0.00 > 850.00)".
                    If DotNetSupp.GenDouble.Between(pdrSta.Value, aliTest.BegSta, aliTest.EndSta) Then
                        Dim dblNor As Double = 0, dblEas As Double = 0
                        Using tmsTest As Transaction = ActDbs.TransactionManager.StartTransaction
                            ' Offset 0 gives the point on the alignment itself, which becomes the
                            ' zoom centre and marker position.
                            If Alignments.PointLocation(aliTest.HorOid, pdrSta.Value, 0, dblNor, dblEas) = True Then
                                Dim pnt3Test As New Point3d(dblEas, dblNor, 0)
                                ZoomCenter(ActEdt, pnt3Test)
                                GrMarker(pnt3Test)
                            End If
                            tmsTest.Commit()
                        End Using
                    Else : EchoString(ActEdt, "DS> Station Outside Range (" + _
                                      aliTest.BegSta.ToString("0.00") + " > " + _
                                      aliTest.EndSta.ToString("0.00") + ")")
                    End If
                Else : bolQuit = True
                End If
            End While
        End If
    End Sub

End Module
