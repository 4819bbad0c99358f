' Interactive drawing commands that each add one arc to model space of the active drawing, or
' start a tangent line or arc from an existing segment. Each command prompts step by step and
' checks every result status, so a cancelled or rejected prompt skips all later steps without
' creating anything. Picked points are marked with temporary dots, lines or triangles, which
' DrawClear removes once the command has passed its first prompt. Geometry is computed in azimuth
' angles through SupExtMath and ExtCurveX. Since database arcs always sweep counterclockwise from
' StartAngle to EndAngle, solved azimuths are converted with Azimuth2Math or AngleMath and ordered
' to suit that direction before the arc is appended and committed in its own transaction.
Option Strict Off
Option Explicit On
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime
Imports IntelliCAD.EditorInput

Public Module CrvCmdUtils
    ''' <summary>
    ''' Builds the complement of a picked arc: a new arc on the same circle that covers the part of
    ''' the circle the original leaves out. The original arc is left unchanged.
    ''' </summary>
    Public Sub Complement()

        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim pdes As New PromptEntityOptions(vbLf & "DS> Select Existing Arc: ")
        pdes.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' With True as the second argument, only objects whose class is exactly Arc can be picked,
        ' and the reject message is shown for anything else.
        pdes.AddAllowedClass(GetType(Arc), True)
        Dim perBeg As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(pdes)
        If perBeg.Status = PromptStatus.OK Then
            Using Trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                Dim btrOutput As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                ' The clone keeps the source arc's center, radius, layer and other properties;
                ' only the angles are changed below.
                Dim arcNew As Arc = CType(perBeg.ObjectId.GetObject(OpenMode.ForRead), Arc).Clone
                With arcNew
                    ' Database arcs run counterclockwise from start to end, so swapping the two
                    ' angles gives the other part of the circle. For example, an arc from 0° to
                    ' 90° becomes one from 90° back round to 0°, covering the remaining 270°.
                    Call DotNetSupp.GenSystem.SwapWith(.StartAngle, .EndAngle)
                End With
                ' The clone must be appended to model space and registered with the transaction
                ' before Commit, or it is not saved to the drawing.
                btrOutput.AppendEntity(arcNew)
                Trans.AddNewlyCreatedDBObject(arcNew, True)
                Trans.Commit()
            End Using
        End If

    End Sub
    ''' <summary>
    ''' Draws an arc that starts at the end of a picked segment and continues tangent to it, curving
    ''' left or right, with a given radius and arc length.
    ''' </summary>
    Public Sub DirRadLen()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' The user's object snap setting is kept here and put back at the end of the method,
        ' whichever prompt ends the command.
        Dim shtOsnap As Short = CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE"), Short)
        Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Osnap Temporarily Set to EndPoint ...", True)
        ' Per the echoed message, 1 restricts snapping to endpoints so the segment's ends can be
        ' picked exactly.
        Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
        Dim ppobjBeg As New PromptPointOptions(vbCrLf & "DS> Segment Begin Point:")
        Dim pporBeg As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjBeg)
        If pporBeg.Status = PromptStatus.OK Then
            Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporBeg.Value, 8)
            Dim ppobjEnd As New PromptPointOptions(vbCrLf & "DS> Segment Ending Point:")
            ' Using the begin point as base point gives a rubber-band line while the end point is
            ' picked.
            ppobjEnd.UseBasePoint = True
            ppobjEnd.BasePoint = pporBeg.Value
            Dim pporEnd As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjEnd)
            If pporEnd.Status = PromptStatus.OK Then
                Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporEnd.Value, 8)
                Call SupExtEditor.DrawLine(SupExtEditor.ActEdt(), pporBeg.Value, pporEnd.Value, 4)
                Dim pkobjDir As New PromptKeywordOptions(vbCrLf & "DS> Curve Direction")
                pkobjDir.Keywords.Add("Left")
                pkobjDir.Keywords.Add("Right")
                Dim pkorDir As PromptResult = SupExtEditor.ActEdt().GetKeywords(pkobjDir)
                If pkorDir.Status = PromptStatus.OK Then
                    Dim pdobjRad As New PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
                    Dim pdorRad As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdobjRad)
                    If pdorRad.Status = PromptStatus.OK Then
                        ' Any status other than OK at this prompt skips the calculation, so no arc
                        ' is drawn.
                        Dim pdobjLen As New PromptDistanceOptions(vbCrLf & "DS> Arc Length:")
                        Dim pdorLen As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdobjLen)
                        Dim dblDeg As Double        '... Arc Included Angle
                        Dim dblBegAxi, dblEndAxi As Double       '... Angle From Radius Pnt to Begin/End of Arc
                        Dim ptcRad As Point3d        '... Radius Pnt
                        If pdorLen.Status = PromptStatus.OK Then
                            ' The arc length divided by the radius is the included angle in
                            ' radians, here converted to degrees. Example: radius 100 and length
                            ' 50 give 0.5 rad, about 28.65°.
                            dblDeg = (pdorLen.Value / pdorRad.Value) * (180 / Math.PI)    '... Included Angle
                            If pkorDir.StringResult = "Right" Then
                                ' For a right-hand curve the center lies one radius to the right
                                ' of the segment, at right angles to it at its end point. Because
                                ' that radius is perpendicular to the segment, the arc starts
                                ' tangent to it.
                                ptcRad = SupExtMath.PntPolar(pporEnd.Value, SupExtMath.Azimuth(pporBeg.Value, pporEnd.Value) + 90, pdorRad.Value, Double.MinValue)  '... Radius Pnt
                                Dim dblAxiRad As Double = SupExtMath.Azimuth(ptcRad, pporEnd.Value)    '... Angle From Radius Pnt To End
                                ' The middle point of the arc is half the included angle round
                                ' from the segment end, and the arc end is the full angle round.
                                ' With the 28.65° example, these are 14.32° and 28.65° beyond the
                                ' azimuth from the center to the segment end.
                                dblBegAxi = dblAxiRad + dblDeg / 2   '... Angle To Begining
                                dblEndAxi = dblAxiRad + dblDeg       '... Angle To Ending
                            ElseIf pkorDir.StringResult = "Left" Then
                                ' For a left-hand curve the center is placed 270° from the segment
                                ' direction, which is the opposite side. The angles are then
                                ' stepped the other way round.
                                ptcRad = SupExtMath.PntPolar(pporEnd.Value, SupExtMath.Azimuth(pporBeg.Value, pporEnd.Value) + 270, pdorRad.Value, Double.MinValue)    '... Radius Pnt
                                Dim dblAxiRad As Double = SupExtMath.Azimuth(ptcRad, pporEnd.Value)    '... Angle From Radius Pnt To End
                                dblBegAxi = dblAxiRad - dblDeg / 2
                                dblEndAxi = dblAxiRad - dblDeg
                            End If
                            ' ExtCurveX is solved from three points on the arc: the segment end,
                            ' the mid-arc point and the arc end.
                            Using crvArc As New ExtCurveX(
                        pporEnd.Value,
                        SupExtMath.PntPolar(ptcRad, dblBegAxi, pdorRad.Value, Double.MinValue),
                        SupExtMath.PntPolar(ptcRad, dblEndAxi, pdorRad.Value, Double.MinValue))
                                ' The arc is created only when ExtCurveX reports a solution in
                                ' CrvSol.
                                If crvArc.CrvSol Then
                                    Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                                        Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                                        Dim arcPerBeg As New Arc
                                        Call arcPerBeg.SetDatabaseDefaults()
                                        arcPerBeg.Center = crvArc.CenPnt
                                        ' When the solved curve runs clockwise, its begin and end
                                        ' azimuths are swapped so the counterclockwise database
                                        ' arc still covers the same span.
                                        If crvArc.ClkWis Then
                                            arcPerBeg.StartAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.EndAzi)
                                            arcPerBeg.EndAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.BegAzi)
                                        Else
                                            arcPerBeg.StartAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.BegAzi)
                                            arcPerBeg.EndAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.EndAzi)
                                        End If
                                        arcPerBeg.Radius = crvArc.Radius
                                        btr.AppendEntity(arcPerBeg)
                                        trans.AddNewlyCreatedDBObject(arcPerBeg, True)
                                        trans.Commit()
                                    End Using
                                End If
                            End Using
                        End If
                    End If
                End If
            End If
            ' Temporary markers are cleared once the begin point was accepted, even if a later
            ' prompt was cancelled.
            Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        End If
        ' Restores the object snap setting saved at the start.
        Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", shtOsnap)
    End Sub
    ''' <summary>
    ''' Continues drawing from the end of an existing line or arc nearest the pick. The chosen Arc
    ''' or Line option is stored in the registry as next time's default.
    ''' </summary>
    Public Sub DrawTangent()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim pkobjPrSe As New PromptKeywordOptions(vbCrLf & "DS> Draw Tangent:")
        pkobjPrSe.Keywords.Add("Arc")
        pkobjPrSe.Keywords.Add("Line")
        ' The default keyword is read from the registry, with "Arc" as the fallback when no value
        ' has been stored yet.
        pkobjPrSe.Keywords.Default = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "CrvDrwTan", "PriOpt", "Arc"))
        Dim pkorPrSe As PromptResult = SupExtEditor.ActEdt().GetKeywords(pkobjPrSe)
        If pkorPrSe.Status = PromptStatus.OK Then
            ' The choice is saved as soon as it is accepted, before the segment is picked.
            Call DotNetSupp.GenRegistry.RegPutValue("MapWorks", "CrvDrwTan", "PriOpt", pkorPrSe.StringResult)
            Dim pesNea As New PromptEntityOptions(vbCrLf & "DS> Pick Segment Near Desired End:")
            Dim peNea As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(pesNea)
            If peNea.Status = PromptStatus.OK Then
                Dim ptBeg, ptMid, ptEnd, ptCen As Point3d
                Dim strLinArc As String = ""
                Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                    Dim entLinArc As Entity = CType(peNea.ObjectId.GetObject(OpenMode.ForRead), Entity)
                    ' The runtime type name is reduced with SplitLast and compared with "Arc" and
                    ' "Line". Any other entity type sets none of the points and later runs no
                    ' command.
                    strLinArc = CStr(DotNetSupp.GenStrings.SplitLast(entLinArc.GetType().ToString(), ""))
                    Select Case strLinArc
                        Case "Arc"
                            Dim arcExs As Arc = CType(entLinArc, Arc)
                            ptBeg = arcExs.StartPoint
                            '... Calculate Non-Used Center To Keep Code Tight
                            ptCen = arcExs.Center
                            ' For an arc, the mid point is also read, so the arc can be redrawn
                            ' through three points.
                            ptEnd = arcExs.EndPoint
                            ptMid = SupExtArc.MidPoint(arcExs)
                        Case "Line"
                            Dim linExs As Line = CType(entLinArc, Line)
                            ptBeg = linExs.StartPoint
                            ptEnd = linExs.EndPoint
                    End Select
                    trans.Commit()
                End Using
                ' Continues only when both end points were set to valid values.
                If SupExtPoint3d.IsValid(ptBeg) And SupExtPoint3d.IsValid(ptEnd) = True Then
                    ' Swaps the ends when the pick is nearer the begin point, so ptEnd is always
                    ' the end nearest the pick. For example, a pick 2 units from the start and 8
                    ' units from the end swaps them.
                    If SupExtPoint3d.DistanceTo(peNea.PickedPoint, ptEnd, False) > SupExtPoint3d.DistanceTo(peNea.PickedPoint, ptBeg, False) Then
                        Call DotNetSupp.GenSystem.SwapWith(ptBeg, ptEnd)
                    End If
                    ' Holds the status of the last scripted command. Starting at -1 means the
                    ' follow-up steps run only after one of the redraw commands below has actually
                    ' executed.
                    Dim shtCmdStr As Integer = -1
                    '... Draw Tangent
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)
                    If strLinArc = "Arc" Then
                        Using cmdRes As New ResultBuffer
                            ' Redraws a copy of the arc through its three points, ordered so that
                            ' the copy finishes at the end nearest the pick.
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), "_.ARC"))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Point3d), ptBeg))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Point3d), ptMid))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Point3d), ptEnd))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), ""))
                            shtCmdStr = SupExtEditor.RunCommand(cmdRes)
                        End Using
                    ElseIf strLinArc = "Line" Then
                        Using cmdRes As New ResultBuffer
                            ' Redraws a copy of the line, finishing at the end nearest the pick.
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), "_.LINE"))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Point3d), ptBeg))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Point3d), ptEnd))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), ""))
                            shtCmdStr = SupExtEditor.RunCommand(cmdRes)
                        End Using
                    End If
                    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 1)
                    ' The copy becomes the last drawn object, so its end is the point the next
                    ' line or arc command continues from.
                    If shtCmdStr = PromptStatus.OK Then
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 0)
                        Using cmdRes As New ResultBuffer
                            ' Erasing the last object removes only the temporary copy, leaving the
                            ' original segment in place.
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), "_.ERASE"))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), "_L"))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), ""))
                            shtCmdStr = SupExtEditor.RunCommand(cmdRes)
                        End Using
                        IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("CMDECHO", 1)
                        Using cmdRes As New ResultBuffer
                            ' Starts the chosen ARC or LINE command, which continues from the end
                            ' of the copy just erased and so is tangent to the picked segment.
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), "_." & pkorPrSe.StringResult.ToUpper()))
                            cmdRes.Add(New TypedValue(CInt(LispDataType.Text), ""))
                            shtCmdStr = SupExtEditor.RunCommand(cmdRes)
                        End Using
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fits one circular arc through points picked along a curve in either direction, ending when
    ''' any prompt result other than a point is returned.
    ''' </summary>
    Public Sub QuickFit()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim lstPnts As New List(Of Point3d)
        Dim lstWgts As New List(Of Double)
        Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Pick points along curve in either direction ...", True)
        Do
            Dim ppobj As New PromptPointOptions(vbCrLf & "DS> Point on Curve:")
            ' AllowNone makes pressing Enter return a non-OK status, which is what ends the loop.
            ppobj.AllowNone = True
            Dim ppor As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobj)
            If ppor.Status = PromptStatus.OK Then
                Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), ppor.Value, 8)
                Call lstPnts.Add(ppor.Value)
                ' Every point gets weight 1, so the fit treats all picks equally. The two lists
                ' always stay the same length.
                Call lstWgts.Add(1)
            Else
                Exit Do
            End If
        Loop
        Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        ' At least three points are needed. With two or fewer, only the message is shown.
        If lstPnts.Count > 2 Then
            Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                Dim crvFit As New CircularArc3d
                ' SetWeighted computes the fitted arc into crvFit from the points and their
                ' matching weights, and AddArc then writes it into model space.
                Call ExtCircularArc.SetWeighted(crvFit, lstPnts, lstWgts)
                Call SupExtBlockRec.AddArc(btr, crvFit)
                trans.Commit()
            End Using
        Else
            Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Insufficient Points Picked !!!", True)
        End If
    End Sub
    ''' <summary>
    ''' Draws an arc through a begin, an intermediate and an end point picked in turn. Each later
    ''' pick rubber-bands from the previous one.
    ''' </summary>
    Public Sub PntPntPnt()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
        Dim ppobjBeg As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
        Dim pporBeg As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjBeg)
        If pporBeg.Status = PromptStatus.OK Then
            Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporBeg.Value, 8)
            Dim ppobjInt As New PromptPointOptions(vbCrLf & "DS> Intermediate Point:")
            ppobjInt.UseBasePoint = True
            ppobjInt.BasePoint = pporBeg.Value
            Dim pporInt As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjInt)
            If pporInt.Status = PromptStatus.OK Then
                Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporInt.Value, 8)
                Call SupExtEditor.DrawLine(SupExtEditor.ActEdt(), pporBeg.Value, pporInt.Value, 4)
                Dim ppobjEnd As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
                ppobjEnd.UseBasePoint = True
                ppobjEnd.BasePoint = pporInt.Value
                Dim pporEnd As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjEnd)
                If pporEnd.Status = PromptStatus.OK Then
                    Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporEnd.Value, 8)
                    ' ExtCurveX is solved directly from the three picked points, and CrvSol
                    ' decides whether an arc is created.
                    Using crvArc As New ExtCurveX(pporBeg.Value, pporInt.Value, pporEnd.Value)
                        If crvArc.CrvSol Then
                            Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                                Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                                Dim arcPerBeg As New Arc
                                Call arcPerBeg.SetDatabaseDefaults()
                                arcPerBeg.Center = crvArc.CenPnt
                                ' A clockwise solution has its azimuths swapped, because the
                                ' database arc always sweeps counterclockwise from StartAngle to
                                ' EndAngle.
                                If crvArc.ClkWis Then
                                    arcPerBeg.StartAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.EndAzi)
                                    arcPerBeg.EndAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.BegAzi)
                                Else
                                    arcPerBeg.StartAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.BegAzi)
                                    arcPerBeg.EndAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.EndAzi)
                                End If
                                arcPerBeg.Radius = crvArc.Radius
                                btr.AppendEntity(arcPerBeg)
                                trans.AddNewlyCreatedDBObject(arcPerBeg, True)
                                trans.Commit()
                            End Using
                        End If
                    End Using
                End If
            End If
            ' Clears the dots and the guide line once the begin point was accepted, whether or not
            ' an arc was made.
            Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        End If
    End Sub
    ''' <summary>
    ''' Draws an arc through a picked point and tangent to two picked straight segments. It scales a
    ''' small circle tangent to both segments about their intersection until it passes through the
    ''' point.
    ''' </summary>
    Public Sub PntTanTan()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim ppobjPnt As _
            New PromptPointOptions(vbCrLf & "DS> Pass Through Point:")
        Dim pporPnt As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjPnt)
        If pporPnt.Status = PromptStatus.OK Then
            Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporPnt.Value, 8)
            ' Pending window messages are processed so that the marker is shown before the next
            ' prompt.
            Call DotNetSupp.GenSystem.DoEvents()
            Dim pesPerTan As New PromptEntityOptions(vbLf & "DS> 1st Segment Near Tangent: ")
            pesPerTan.SetRejectMessage(vbLf & "DS> Selection Error !")
            Dim peTanOne As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(pesPerTan)
            If peTanOne.Status = PromptStatus.OK Then
                Call SupExtEditor.DrawTriangle(SupExtEditor.ActEdt(), peTanOne.PickedPoint, 8)
                Call DotNetSupp.GenSystem.DoEvents()
                Dim pesNearRad As New PromptEntityOptions(vbLf & "DS> 2nd Segment Near Tangent: ")
                pesNearRad.SetRejectMessage(vbLf & "DS> Selection Error !")
                Dim peTanTwo As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(pesNearRad)
                If peTanTwo.Status = PromptStatus.OK Then
                    Call SupExtEditor.DrawTriangle(SupExtEditor.ActEdt(), peTanTwo.PickedPoint, 8)
                    Call DotNetSupp.GenSystem.DoEvents()
                    Dim ptPnt, ptCep1, ptTop1, ptEnd1, ptCep2, ptTop2, ptEnd2 As Point3d
                    Dim ptVtx, ptBis, ptFoot As Point3d
                    Dim ptInt1, ptInt2, ptInt3 As Point3d
                    ptPnt = pporPnt.Value
                    '... Osnap To Nearest Point On Each Segment
                    ptTop1 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), peTanOne.PickedPoint, "_nea", True) '... Curve to Osnap to
                    ptTop2 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), peTanTwo.PickedPoint, "_nea", True) '... Curve to Osnap to
                    '... Characterize Sgment And Make Other End Point Entity
                    ptInt1 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), ptTop1, "_mid", True) '... Curve to Osnap to
                    ptEnd1 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), ptTop1, "_end", True) '... Curve to Osnap to
                    ' The segment's other end is found by going from the snapped end past the
                    ' midpoint to twice that distance. For example, end (0,0) and mid (5,0) give
                    ' (10,0).
                    ptCep1 = SupExtMath.PntPolar(ptEnd1, SupExtMath.Azimuth(ptEnd1, ptInt1), SupExtMath.Distance(ptEnd1, ptInt1, False) * 2, Double.MinValue)
                    '... Characterize Sgment And Make Other End Point Entity
                    ptInt1 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), ptTop2, "_mid", True) '... Curve to Osnap to
                    ptEnd2 = SupExtEditor.GetOsnap(SupExtEditor.ActEdt(), ptTop2, "_end", True) '... Curve to Osnap to
                    ptCep2 = SupExtMath.PntPolar(ptEnd2, SupExtMath.Azimuth(ptEnd2, ptInt1), SupExtMath.Distance(ptEnd2, ptInt1, False) * 2, Double.MinValue)
                    ' Intersects the two segments as unbounded lines into ptVtx. A result of 0
                    ' means the lines are parallel and have no vertex.
                    If SupExtMath.PntIntDirDir(ptEnd1, ptCep1, ptEnd2, ptCep2, ptVtx) = 0 Then
                        '... The Lines Are Parallel, Bisect The Distance
                        '... First Flip Id Lines Are Not Aligned
                        If Math.Abs(Math.IEEERemainder(SupExtMath.Azimuth(ptEnd1, ptCep1) - SupExtMath.Azimuth(ptEnd2, ptCep2), 360)) > 1 Then
                            Call DotNetSupp.GenSystem.SwapWith(ptEnd2, ptCep2)
                        End If
                        ' For parallel lines, ptVtx and ptBis are midpoints between matching ends,
                        ' so the line through them runs halfway between the two segments.
                        ptVtx = SupExtPoint3d.HalfWayTo(ptCep1, ptCep2)
                        ptBis = SupExtPoint3d.HalfWayTo(ptEnd1, ptEnd2)
                    Else
                        '... The Lines Do Intersect, Bisect The Angle
                        If Math.Abs(Math.IEEERemainder(SupExtMath.Azimuth(ptEnd1, ptCep1) - SupExtMath.Azimuth(ptTop1, ptVtx), 360)) > 1 Then
                            Call DotNetSupp.GenSystem.SwapWith(ptEnd1, ptCep1)
                        End If
                        If Math.Abs(Math.IEEERemainder(SupExtMath.Azimuth(ptEnd2, ptCep2) - SupExtMath.Azimuth(ptTop2, ptVtx), 360)) > 1 Then
                            Call DotNetSupp.GenSystem.SwapWith(ptEnd2, ptCep2)
                        End If

                        ' Angle between the two segments, measured at the vertex.
                        Dim dblAngInt As Double = SupExtMath.AngleInt(ptVtx, ptEnd1, ptEnd2)
                        ' When vertex, first end and second end are not in clockwise order, the
                        ' two segments' points are exchanged, so the bisector step below always
                        ' turns from the first segment toward the second.
                        If Not SupExtPoint3d.Clockwise(New List(Of Point3d)({ptVtx, ptEnd1, ptEnd2})) Then
                            Call DotNetSupp.GenSystem.SwapWith(ptEnd1, ptEnd2)
                            Call DotNetSupp.GenSystem.SwapWith(ptCep1, ptCep2)
                            Call DotNetSupp.GenSystem.SwapWith(ptTop1, ptTop2)
                        End If
                        ' A point on the angle bisector, one sixth of the vertex-to-point distance
                        ' out from the vertex. A circle centered there can touch both segments.
                        ptBis = SupExtMath.PntPolar(ptVtx, SupExtMath.Azimuth(ptVtx, ptEnd1) + dblAngInt / 2, SupExtMath.Distance(ptVtx, ptPnt, False) / 6, Double.MinValue)
                    End If
                    ' A helper point off the bisector point at right angles to the second segment.
                    ' Only its direction matters, so intersecting that line with the segment gives
                    ' the foot of the perpendicular.
                    ptInt1 = SupExtMath.PntPolar(ptBis, SupExtMath.Azimuth(ptVtx, ptEnd2) - 90, 4.99, Double.MinValue)
                    Call SupExtMath.PntIntDirDir(ptEnd2, ptVtx, ptBis, ptInt1, ptFoot)
            ' The distance from the bisector point to the foot is the radius of a circle tangent
            ' to both segments. The line from the vertex through the pass point must cross that
            ' circle twice to give the two scaled solutions.
            If SupExtMath.PntIntDirDis(ptVtx, ptPnt, ptBis, SupExtMath.Distance(ptBis, ptFoot, False), ptInt2, ptInt3) = 2 Then
                '... Isolate Closest Points And Establish Tangent
                Dim ptCenA, ptTanA, ptOutA, ptCenB, ptTanB, ptOutB As Point3d
                ' A line through the pass point parallel to the direction from the first crossing
                ' to the small circle's center meets the bisector at the scaled center A.
                ptInt1 = SupExtMath.PntPolar(ptPnt, SupExtMath.Azimuth(ptInt2, ptBis), 4.99, Double.MinValue)
                Call SupExtMath.PntIntDirDir(ptPnt, ptInt1, ptVtx, ptBis, ptCenA)
                ' Dropping a perpendicular from center A onto the second segment, parallel to the
                ' small circle's radius to its foot, gives tangent point A.
                ptInt1 = SupExtMath.PntPolar(ptCenA, SupExtMath.Azimuth(ptBis, ptFoot), 4.99, Double.MinValue)
                Call SupExtMath.PntIntDirDir(ptCenA, ptInt1, ptEnd2, ptCep2, ptTanA)
                ' Tangent point A is reflected across the bisector to find the matching tangent
                ' point on the first segment.
                ptOutA = SupExtMath.PntPolar(ptCenA, SupExtMath.Azimuth(ptBis, ptVtx) + SupExtMath.AngleInt(ptCenA, ptTanA, ptVtx), SupExtMath.Distance(ptCenA, ptTanA, False), Double.MinValue)

                ' Repeats the construction with the second crossing to get solution B.
                ptInt1 = SupExtMath.PntPolar(ptPnt, SupExtMath.Azimuth(ptInt3, ptBis), 4.99, Double.MinValue)
                Call SupExtMath.PntIntDirDir(ptPnt, ptInt1, ptVtx, ptBis, ptCenB)
                ptInt1 = SupExtMath.PntPolar(ptCenB, SupExtMath.Azimuth(ptBis, ptFoot), 4.99, Double.MinValue)
                Call SupExtMath.PntIntDirDir(ptCenB, ptInt1, ptEnd2, ptCep2, ptTanB)
                ptOutB = SupExtMath.PntPolar(ptCenB, SupExtMath.Azimuth(ptBis, ptVtx) + SupExtMath.AngleInt(ptCenB, ptTanB, ptVtx), SupExtMath.Distance(ptCenB, ptTanB, False), Double.MinValue)
                Dim ptTruEnd, ptTruFin, ptTruCen As Point3d
                Dim dblTruRad As Double = 0
                ' Keeps the solution whose first-segment tangent point is nearer the point picked
                ' on the first segment.
                If SupExtMath.Distance(ptTop1, ptOutA, False) < SupExtMath.Distance(ptTop1, ptOutB, False) Then
                    ptTruCen = ptCenA
                    ptTruFin = ptOutA
                    ptTruEnd = ptTanA
                    dblTruRad = SupExtMath.Distance(ptCenA, ptTanA, False)
                Else
                    ptTruCen = ptCenB
                    ptTruFin = ptOutB
                    ptTruEnd = ptTanB
                    dblTruRad = SupExtMath.Distance(ptCenB, ptTanB, False)
                End If
                Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                    Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                    Using ent As Arc = New Arc
                        Call ent.SetDatabaseDefaults()
                        ent.Center = ptTruCen
                        ' The arc runs counterclockwise from the first segment's tangent point to
                        ' the second's. The ordering of the segments earlier decides which one is
                        ' first.
                        ent.StartAngle = SupExtMath.AngleMath(ptTruCen, ptTruFin)
                        ent.EndAngle = SupExtMath.AngleMath(ptTruCen, ptTruEnd)
                        ent.Radius = dblTruRad
                        btr.AppendEntity(ent)
                        trans.AddNewlyCreatedDBObject(ent, True)
                    End Using
                    trans.Commit()
                End Using
            Else
                ' Fewer than two crossings leaves no construction to use, so only a message is
                ' shown.
                Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Insufficient Circle Intersections!", True)
            End If
                End If
            End If
            ' Clears the markers once the pass-through point was accepted, whichever branch ran.
            Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        End If
    End Sub
    ''' <summary>
    ''' Draws an arc from a begin point, a radius, a direction in from the begin point to the center
    ''' and a direction out from the center to the end point.
    ''' </summary>
    Public Sub RadDirDir()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")
        Dim ppobjBeg As New PromptPointOptions(vbCrLf & "DS> Beginning Point:")
        Dim pporBeg As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjBeg)
        If pporBeg.Status = PromptStatus.OK Then
            Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporBeg.Value, 8)

            Dim pdobjRad As New PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
            pdobjRad.UseBasePoint = True
            pdobjRad.BasePoint = pporBeg.Value
            ' The radius is asked for from the begin point, so it can be typed or shown by picking
            ' a second point.
            Dim pdorRad As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdobjRad)
            If pdorRad.Status = PromptStatus.OK Then
                Dim pdobjAxiIn As New PromptAngleOptions(vbCrLf & "DS> Direction In to Radius Point:")
                pdobjAxiIn.UseBasePoint = True
                pdobjAxiIn.BasePoint = pporBeg.Value
                Dim pdorAxiIn As PromptDoubleResult = SupExtEditor.ActEdt().GetAngle(pdobjAxiIn)
                If pdorAxiIn.Status = PromptStatus.OK Then
                    Dim ptBeg As Point3d = pporBeg.Value
                    ' GetAngle returns a math-style angle, which Math2Azimuth converts for
                    ' PntPolar. The center lies one radius from the begin point in that direction.
                    Dim ptRad As Point3d = SupExtMath.PntPolar(ptBeg, DotNetSupp.GenMath.Math2Azimuth(pdorAxiIn.Value), pdorRad.Value, Double.MinValue)
                    Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), ptRad, 8)
                    Call SupExtEditor.DrawLine(SupExtEditor.ActEdt(), ptBeg, ptRad, 4)

                    Dim pdobjAxiOut As New PromptAngleOptions(vbCrLf & "DS> Direction Out to End Point:")
                    pdobjAxiOut.UseBasePoint = True
                    pdobjAxiOut.BasePoint = ptRad
                    Dim pdorAxiOut As PromptDoubleResult = SupExtEditor.ActEdt().GetAngle(pdobjAxiOut)
                    If pdorAxiOut.Status = PromptStatus.OK Then
                        Dim ptEnd As Point3d
                        ' The end point is one radius from the center, so both the begin and end
                        ' points lie on the same circle.
                        ptEnd = SupExtMath.PntPolar(ptRad, DotNetSupp.GenMath.Math2Azimuth(pdorAxiOut.Value), pdorRad.Value, Double.MinValue)
                        Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                            Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                            Using ent As Arc = New Arc
                                Call ent.SetDatabaseDefaults()
                                ent.Center = ptRad
                                ' The angles are ordered by the turn direction of begin, end and
                                ' center, so that the counterclockwise database arc runs between
                                ' the two points.
                                If Not SupExtPoint3d.Clockwise(New List(Of Point3d)({ptBeg, ptEnd, ptRad})) Then
                                    ent.StartAngle = SupExtMath.AngleMath(ptRad, ptBeg)
                                    ent.EndAngle = SupExtMath.AngleMath(ptRad, ptEnd)
                                Else
                                    ent.StartAngle = SupExtMath.AngleMath(ptRad, ptEnd)
                                    ent.EndAngle = SupExtMath.AngleMath(ptRad, ptBeg)
                                End If
                                ' The typed radius is used directly, since both end points were
                                ' placed exactly that far from the center.
                                ent.Radius = pdorRad.Value
                                btr.AppendEntity(ent)
                                trans.AddNewlyCreatedDBObject(ent, True)
                            End Using
                            trans.Commit()
                        End Using
                    End If
                End If
            End If
            Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
        End If
    End Sub
    ''' <summary>
    ''' Draws an arc of a given radius between two picked end points. The left-to-right order seen
    ''' from the center decides which way the arc bends.
    ''' </summary>
    Public Sub RadPntPnt()
        Call SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' Tells the user that "leftmost" and "rightmost" are meant as seen from the center of the
        ' arc.
        Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Looking at the curve from the radius point ...", True)
            Dim ppobjOut As New PromptPointOptions(vbCrLf & "DS> Leftmost EndPoint:")
            Dim pporPerBeg As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjOut)
            If pporPerBeg.Status = PromptStatus.OK Then
                Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporPerBeg.Value, 8)
                Dim ppobjInn As New PromptPointOptions(vbCrLf & "DS> Rightmost EndPoint:")
                Dim pporPerEnd As PromptPointResult = SupExtEditor.ActEdt().GetPoint(ppobjInn)
                If pporPerEnd.Status = PromptStatus.OK Then
                    Call SupExtEditor.DrawDot(SupExtEditor.ActEdt(), pporPerEnd.Value, 8)

                    Dim pdobjRad As New PromptDistanceOptions(vbCrLf & "DS> Radius Distance:")
                    pdobjRad.UseBasePoint = True
                    ' The radius prompt rubber-bands from the rightmost end point.
                    pdobjRad.BasePoint = pporPerEnd.Value
                    Dim pdorRad As PromptDoubleResult = SupExtEditor.ActEdt().GetDistance(pdobjRad)
                    If pdorRad.Status = PromptStatus.OK Then
                        Dim dblChord As Double
                        ' The chord is the straight distance between the two picked end points.
                        dblChord = SupExtMath.Distance(pporPerEnd.Value, pporPerBeg.Value, False)
                        ' ExtCurveX is constructed from the "CR" keyword, the chord length and the
                        ' radius. Nothing is drawn unless CrvSol reports a solution.
                        Using crvArc As New ExtCurveX("CR", dblChord, pdorRad.Value)
                            If crvArc.CrvSol Then
                                ' Setting the rightmost point as begin and the leftmost as end
                                ' before SolvePoints places the solved curve between the picks.
                                crvArc.BegPnt = pporPerEnd.Value
                                crvArc.EndPnt = pporPerBeg.Value
                                crvArc.SolvePoints()

                                Using trans As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                                    Dim btr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
                                    Using arcPerSel As New Arc
                                        Call arcPerSel.SetDatabaseDefaults()
                                        arcPerSel.Center = crvArc.CenPnt
                                        ' The begin and end azimuths are used without a clockwise
                                        ' check. Because the arc goes from the rightmost to the
                                        ' leftmost end, the pick order sets which side of the
                                        ' chord the counterclockwise database arc bulges toward.
                                        arcPerSel.StartAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.BegAzi)
                                        arcPerSel.EndAngle = DotNetSupp.GenMath.Azimuth2Math(crvArc.EndAzi)
                                        ' The typed radius is used rather than a value read back
                                        ' from the solved curve.
                                        arcPerSel.Radius = pdorRad.Value
                                        btr.AppendEntity(arcPerSel)
                                        trans.AddNewlyCreatedDBObject(arcPerSel, True)
                                    End Using
                                    trans.Commit()
                                End Using
                            End If
                        End Using
                    End If
                End If
                ' Clears the end point markers once the first end point was accepted.
                Call SupExtEditor.DrawClear(SupExtEditor.ActEdt())
            End If
    End Sub
End Module
