' Provides two editor commands for polyline and multiline figures. VertexFillet asks for a radius
' and a middle ordinate and stores both as defaults. It then rounds the corners of each selected
' figure. Lightweight polylines go straight to FILLET with its polyline option. 3D polylines and
' multilines are split into temporary lines, filleted pair by pair, and rebuilt from the line ends
' plus points along each new arc, after which the temporaries are erased. Follow finds a picked
' entry and exit vertex on a figure and feeds the vertices between them, in pick order, into the
' running command as point input.
Imports System.Math
Imports System.Collections.Generic

#If nanoCAD Then
Imports GrxCAD.DatabaseServices
Imports GrxCAD.EditorInput
Imports GrxCAD.Geometry
Imports GrxCAD.BoundaryRepresentation

#ElseIf IntelliCAD Then
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.BoundaryRepresentation

#Else
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.BoundaryRepresentation
#End If

Partial Module FigCmdUtils

    Private Const nl As String = vbLf 'Prompt line start

    ''' <summary>
    ''' Each selected figure is first sorted by entity type inside one transaction, and then
    ''' processed one at a time, since FILLET must run outside any open transaction.
    ''' </summary>
    Public Sub VertexFillet()

        SetCommandHelp(ActEdt, "")
        Dim bFil As Boolean = False
        Dim sCmd As String = "FigVtxFil"

        Dim Filter As New List(Of TypedValue)
        Filter.Add(New TypedValue(0, "POLYLINE,LWPOLYLINE,MLINE"))
        Dim selfilter As New SelectionFilter(Filter.ToArray)
        Dim selresult As PromptSelectionResult = ActEdt.GetSelection(selfilter)
        If selresult.Status <> PromptStatus.OK Then Exit Sub

        Dim ids As New List(Of ObjectId)(selresult.Value.GetObjectIds())
        Dim optd As New PromptDoubleOptions(nl & "DS> Fillet Radius:")
        optd.AllowNone = True
        ' The registry supplies the last used values, falling back to 1.0 for the radius and 0.1
        ' for the middle ordinate.
        optd.DefaultValue = RegGetValue("MapWorks", sCmd, "FilRad", 1.0)
        Dim rd As PromptDoubleResult = ActEdt.GetDouble(optd)
        If rd.Status <> PromptStatus.OK Then Exit Sub
        optd = New PromptDoubleOptions(nl & "DS> Middle Ordinate:")
        optd.AllowNone = True
        optd.DefaultValue = RegGetValue("MapWorks", sCmd, "MidOrd", 0.1)
        Dim rm As PromptDoubleResult = ActEdt.GetDouble(optd)
        If rm.Status <> PromptStatus.OK Then Exit Sub
        ' Both values are saved only after both prompts succeed, so cancelling either prompt
        ' leaves the stored defaults unchanged.
        RegPutValue("MapWorks", sCmd, "FilRad", rd.Value)
        RegPutValue("MapWorks", sCmd, "MidOrd", rm.Value)
        ' FILLET takes its radius from FILLETRAD, so this one setting applies to every fillet run
        ' below.
        IntelliCAD.ApplicationServices.Application.SetSystemVariable("FILLETRAD", rd.Value)

        Dim dicIdType As New Dictionary(Of ObjectId, String)

        Using acTrn As Transaction = ActDbs.TransactionManager.StartTransaction

            ' A selected entity that matches none of the three types gets no dictionary entry and
            ' is skipped in the loop below.
            For Each oid In ids
                Dim ent As Entity = oid.GetObject(OpenMode.ForWrite)

                If TypeOf ent Is MLine Then
                    dicIdType.Add(oid, "MulitLine2D")
                ElseIf TypeOf ent Is Polyline Then
                    dicIdType.Add(oid, "Polyline2D")
                ElseIf TypeOf ent Is Polyline3d Then
                    dicIdType.Add(oid, "Polyline3D")
                End If
            Next

            acTrn.Commit()
        End Using

        ProgressInit(ActEdt, "Processing: ", ids.Count)
        For Each kvp In dicIdType
            Select Case kvp.Value
                Case "Polyline2D"
                    ' Echo is turned off while the scripted FILLET runs and is set back to 1
                    ' afterwards.
                    IntelliCAD.ApplicationServices.Application.SetSystemVariable("CMDECHO", 0)
                    Using rb As New ResultBuffer
                        ' Code 5005 passes a string token and 5006 an entity name, so this runs
                        ' FILLET, chooses its polyline option and picks the whole figure.
                        rb.Add(New TypedValue(CInt(5005), "_FILLET"))
                        rb.Add(New TypedValue(CInt(5005), "_P"))
                        rb.Add(New TypedValue(CInt(5006), kvp.Key))
                        RunCommand(rb)
                    End Using
                    IntelliCAD.ApplicationServices.Application.SetSystemVariable("CMDECHO", 1)
                    ' Marks that a polyline fillet ran, so the prompt is shown again at the end.
                    bFil = True

                Case Is = "Polyline3D", "MulitLine2D"

                    Dim ents As New List(Of Arc)
                    Dim ent0s As New List(Of Line)

                    Using acTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim plEnt As Entity = kvp.Key.GetObject(OpenMode.ForRead)
                        Dim pnts As List(Of Point3d) = SupExtEntity.Points(plEnt, 0)
                        ' Repeating the first point on a closed figure adds the closing segment.
                        ' For example, 4 closed vertices become 5 points and 4 lines.
                        If SupExtEntity.IsClosed(plEnt) = True Then pnts.Add(pnts(0))
                        For pi As Integer = 0 To pnts.Count - 2
                            Dim lne As Line = AddLine(ActSpc, pnts(pi + 0), pnts(pi + 1)).GetObject(OpenMode.ForWrite)
                            ent0s.Add(lne)
                        Next
                        acTrn.Commit()
                    End Using

                    ' Only neighbouring lines i and i+1 are filleted. With 4 lines this makes the
                    ' pairs (0,1), (1,2) and (2,3).
                    For i As Integer = 0 To ent0s.Count - 2
                        Dim lne0 As Line = ent0s(i + 0)
                        Dim lne1 As Line = ent0s(i + 1)
                        Dim r As Integer = 0
                        Using rb As New ResultBuffer
                            rb.Add(New TypedValue(5005, "_FILLET"))
                            rb.Add(New TypedValue(5006, lne0.ObjectId))
                            rb.Add(New TypedValue(5006, lne1.ObjectId))
                            r = RunCommand(rb)
                        End Using
                        If r = PromptStatus.OK Then
                            Using acTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim btr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                                Dim oid As ObjectId = ObjectId.Null
                                ' The empty loop leaves oid on the last entry in model space,
                                ' which is taken to be whatever FILLET just added.
                                For Each oid In btr
                                Next
                                Dim ent As Entity = oid.GetObject(OpenMode.ForRead)
                                ' If FILLET added no arc, for example when it only trimmed the
                                ' lines, that last object is not an arc and nothing is recorded.
                                If TypeOf ent Is Arc Then
                                    Dim tmpArc As Arc = CType(ent, Arc)
                                    ents.Add(tmpArc)
                                End If
                                acTrn.Commit()
                            End Using
                        End If
                    Next

                    Dim oids_OLD As New List(Of ObjectId)
                    Using acTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim plEnt As Entity = kvp.Key.GetObject(OpenMode.ForRead)
                        Dim vtxs As New List(Of Vertex3d)
                        ' The figure is rebuilt from each temporary line's ends plus the chord
                        ' points of any arc touching that line's end. Lines and arcs are then
                        ' queued for erasing. Each is opened again in this transaction, as the
                        ' ones that opened them have ended and FILLET has changed the lines since.
                        For Each ent0 In ent0s
                            ent0 = ent0.ObjectId.GetObject(OpenMode.ForRead)
                            vtxs.Add(New Vertex3d(ent0.StartPoint))
                            vtxs.Add(New Vertex3d(ent0.EndPoint))
                            For Each arc In ents
                                arc = arc.ObjectId.GetObject(OpenMode.ForRead)
                                ' An arc that starts at this line's end keeps its point order. One
                                ' that ends there is reversed, so the vertices run from this line
                                ' toward the next one.
                                If FuzzEquals(arc.StartPoint, ent0.EndPoint, True) Then
                                    ' The arc is rebuilt as a geometric arc through its start,
                                    ' middle and end points, and the middle ordinate is passed
                                    ' along when points are taken from it.
                                    Dim ca3d As New CircularArc3d(arc.StartPoint, SupExtArc.MidPoint(arc), arc.EndPoint)
                                    For Each p In ExtCircularArc.Points(ca3d, rm.Value)
                                        vtxs.Add(New Vertex3d(p))
                                    Next
                                    oids_OLD.Add(arc.ObjectId)
                                    ' Only the first arc touching this line's end is used.
                                    Exit For
                                ElseIf FuzzEquals(arc.EndPoint, ent0.EndPoint, True) Then
                                    Dim ca3d As New CircularArc3d(arc.StartPoint, SupExtArc.MidPoint(arc), arc.EndPoint)
                                    For Each p In Reversed(ExtCircularArc.Points(ca3d, rm.Value))
                                        vtxs.Add(New Vertex3d(p))
                                    Next
                                    oids_OLD.Add(arc.ObjectId)
                                    Exit For
                                End If
                            Next
                            oids_OLD.Add(ent0.ObjectId)
                        Next
                        ' The collected vertex list replaces the figure's geometry, and then all
                        ' temporary lines and arcs are erased in the same transaction.
                        SetData(plEnt, vtxs)
                        ObjectErase(ActDbs, oids_OLD)
                        acTrn.Commit()
                    End Using

            End Select

            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)

        ' Shows the prompt again only if at least one polyline went through the scripted FILLET.
        If bFil Then ShowPrompt(ActEdt)

    End Sub

#Region "Image Routines"

    ''' <summary>
    ''' The user picks a figure and then an entry and an exit vertex, with endpoint snap on. The
    ''' figure's points between those two picks are sent one by one into the command that is waiting
    ''' for input.
    ''' </summary>
    Public Sub Follow()

        SetCommandHelp(ActEdt, "")
        Dim ed_opt As New PromptEntityOptions(nl & "DS> Select Figure:")
        Dim ed_res As PromptEntityResult = ActEdt.GetEntity(ed_opt)
        If ed_res.Status <> PromptStatus.OK Then Exit Sub

        ' The user's snap mode is saved here so it can be restored once the picks are done.
        Dim iOsMode As Short = CType(IntelliCAD.ApplicationServices.Application.GetSystemVariable("OSMODE"), Short)

        EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
        IntelliCAD.ApplicationServices.Application.SetSystemVariable("OSMODE", 1)

        Dim enpt_opt As New PromptPointOptions(nl & "DS> Figure Entry Point:")
        Dim enpt_res As PromptPointResult = ActEdt.GetPoint(enpt_opt)
        If enpt_res.Status <> PromptStatus.OK Then Exit Sub
        ' A size-10 triangle marks each picked point until DrawClear removes it.
        DrawTriangle(ActEdt, enpt_res.Value, 10)

        Dim expt_opt As New PromptPointOptions(nl & "DS> Figure Exit Point:")
        Dim expt_res As PromptPointResult = ActEdt.GetPoint(expt_opt)
        If expt_res.Status = PromptStatus.OK Then
            DrawTriangle(ActEdt, expt_res.Value, 10)

            Dim n3dList As List(Of Point3d) = New List(Of Point3d)
            Using ActDoc.LockDocument
                Using acTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                    ' Picks and figure points go through the same Rounded(…, 4) and To2D steps, so
                    ' they match when they agree after that rounding.
                    Dim Entry As Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(enpt_res.Value, 4))
                    Dim Leave As Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(expt_res.Value, 4))
                    Dim i_Entry As Integer = -1
                    Dim i_Leave As Integer = -1

                    Using ent As Entity = ed_res.ObjectId.GetObject(OpenMode.ForRead)
                        Dim nList As List(Of Point3d) = SupExtTransform.GetPoints(ed_res.ObjectId)
                        If nList.Count > 0 Then
                            For i As Integer = 0 To nList.Count - 1
                                Dim qntPt As Point2d = SupExtPoint3d.To2D(SupExtPoint3d.Rounded(nList(i), 4))
                                ' The ElseIf means a point matching both picks sets only i_Entry,
                                ' so identical entry and exit picks find no range. If a point
                                ' repeats, its last match wins.
                                If qntPt.Equals(Entry) Then
                                    i_Entry = i
                                ElseIf qntPt.Equals(Leave) Then
                                    i_Leave = i
                                End If
                            Next
                            If i_Entry > -1 AndAlso i_Leave > -1 Then
                                ' The range includes both ends and follows the pick order. For
                                ' example, entry 2 and exit 5 give points 2, 3, 4, 5, while entry
                                ' 5 and exit 2 give 5, 4, 3, 2.
                                If i_Leave > i_Entry Then
                                    For i = i_Entry To i_Leave
                                        n3dList.Add(nList.Item(i))
                                    Next
                                ElseIf i_Entry > i_Leave Then
                                    For i = i_Entry To i_Leave Step -1
                                        n3dList.Add(nList.Item(i))
                                    Next
                                End If
                            End If
                        End If
                    End Using
                    acTrn.Commit()
                End Using
            End Using

            If n3dList.Count > 0 Then
                EchoString(ActEdt, "DS> Following (" & ed_res.ObjectId.ObjectClass.Name & ") Object (" & n3dList.Count & ") Total Points.", True)
                For Each pt As Point3d In n3dList
                    ' Sending stops at the first point the command does not accept. Any points
                    ' already sent stay in the command.
                    If PumpPntString(ActEdt, pt) = False Then
                        EchoString(ActEdt, "DS> Error pushing point information into command !!!", True)
                        Exit For
                    End If
                Next
            Else
                EchoString(ActEdt, "DS> Could not find figure entry/exit points !!!", True)
            End If
        End If

        ' This removes the entry and exit triangles and puts the user's snap mode back, and it
        ' still runs when the exit pick is cancelled.
        IntelliCAD.ApplicationServices.Application.SetSystemVariable("OSMODE", iOsMode)
        DrawClear(ActEdt)

    End Sub

#End Region

End Module
