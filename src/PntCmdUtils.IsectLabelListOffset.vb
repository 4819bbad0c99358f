' Commands that create survey points from picked points and typed distances, label a chain of
' selected points with aligned dimensions, and echo point coordinates to the command line. Most
' commands open a transaction on the active database, then ask a series of prompts in which each
' step runs only if the previous one succeeded. Any cancel falls straight through to the single
' Commit, so no separate cleanup path exists. New points are gathered as SurveyPoint objects in a
' list and passed together to Points.Add. A returned count below the list count is reported as a
' failure. Temporary graphics drawn during the prompts are removed with DrawClear.
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry


Partial Public Module PntCmdUtils

    ''' ----------------------------------------------------------------------------
    ''' IsectDisDis - Creates A Point at the intersection of two distances
    ''' from two different points.
    ''' ----------------------------------------------------------------------------
    Public Sub IsectDisDis()

        SetCommandHelp(ActEdt(), "")

        ' The transaction is committed on every path, including when the user cancels a prompt
        ' part way, because the Commit sits after all the nested Ifs.
        Using dbsTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Each following prompt is nested inside the success of the one before, so cancelling
            ' any step creates nothing and skips to the Commit and DrawClear.
            Dim ptpFrsPnt As PickPoint = SelectPoint("DS> Base Point One:", Nothing)
            If ptpFrsPnt.ValPik Then

                Dim pdoFrsDis As New PromptDistanceOptions(ControlChars.NewLine & "DS> Distance One:")
                ' Setting a base point lets the user either type Distance One or pick a point,
                ' with the distance then measured from base point one.
                pdoFrsDis.UseBasePoint = True
                pdoFrsDis.BasePoint = ptpFrsPnt.PntLoc
                Dim pdrFrsDis As PromptDoubleResult = ActEdt.GetDistance(pdoFrsDis)
                If pdrFrsDis.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                    Dim ptpSecPnt As PickPoint = SelectPoint("DS> Base Point Two:", Nothing)
                    If ptpSecPnt.ValPik Then

                        Dim pdoSecDis As New PromptDistanceOptions(ControlChars.NewLine & "DS> Distance Two:")
                        pdoSecDis.UseBasePoint = True
                        pdoSecDis.BasePoint = ptpSecPnt.PntLoc
                        Dim pdrSecDis As PromptDoubleResult = ActEdt.GetDistance(pdoSecDis)
                        If pdrSecDis.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                            Dim pnt3FrsPnt As Point3d
                            Dim pnt3SecPnt As Point3d
                            ' The two circles around the base points can cross at two places, so
                            ' both candidates come back through the last two arguments. A False
                            ' result leads to the "No Intersection Found" message.
                            If PntIntDisDis(ptpFrsPnt.PntLoc, pdrFrsDis.Value, ptpSecPnt.PntLoc, pdrSecDis.Value, pnt3FrsPnt, pnt3SecPnt) Then

                                ' Both candidates are marked, and arrows run from each base point
                                ' toward each candidate, so the user can see both solutions before
                                ' picking near one.
                                GrMarker(pnt3FrsPnt, 1)
                                GrMarker(pnt3SecPnt, 1)

                                GrArrow(ptpFrsPnt.PntLoc, Azimuth(ptpFrsPnt.PntLoc, pnt3FrsPnt), 1)
                                GrArrow(ptpFrsPnt.PntLoc, Azimuth(ptpFrsPnt.PntLoc, pnt3SecPnt), 1)
                                GrArrow(ptpSecPnt.PntLoc, Azimuth(ptpSecPnt.PntLoc, pnt3FrsPnt), 1)
                                GrArrow(ptpSecPnt.PntLoc, Azimuth(ptpSecPnt.PntLoc, pnt3SecPnt), 1)

                                Dim pptNxtPnt As New PromptPointOptions(ControlChars.NewLine & "DS> Pick Near Desired Point:")
                                Dim pprNxtPnt As PromptPointResult = ActEdt.GetPoint(pptNxtPnt)
                                If pprNxtPnt.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

                                    Dim spPntTp As New SurveyPoint

                                    ' The candidate nearer to the pick wins, and a tie goes to the
                                    ' first one. For example, with a pick at (0,0) and candidates
                                    ' at (1,0) and (-3,0), 1 <= 3 selects the first. The third
                                    ' Distance argument False is the same one Offset uses for its
                                    ' horizontal value.
                                    Dim pntDesired As Point3d = IIf(Distance(pprNxtPnt.Value, pnt3FrsPnt, False) <= Distance(pprNxtPnt.Value, pnt3SecPnt, False), pnt3FrsPnt, pnt3SecPnt)

                                    ' Elevation is asked only when PntPmtElv is set. If the prompt
                                    ' is cancelled, the point is still created with whatever
                                    ' Elevation a new SurveyPoint has.
                                    If PntPmtElv Then
                                        Dim pdoPntElv As New PromptDoubleOptions(ControlChars.NewLine & "DS> Point Elevation:")
                                        Dim pdrPntElv As PromptDoubleResult = ActEdt.GetDouble(pdoPntElv)
                                        If pdrPntElv.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                            spPntTp.Elevation = pdrPntElv.Value
                                        End If
                                    End If

                                    ' A cancelled description prompt likewise leaves
                                    ' RawDescription unset and does not stop the point from being
                                    ' created.
                                    If PntPmtDes Then
                                        Dim pdoPntDsc As New PromptStringOptions(ControlChars.NewLine & "DS> Point Description:")
                                        Dim pdrPntDsc As PromptResult = ActEdt.GetString(pdoPntDsc)
                                        If pdrPntDsc.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                            spPntTp.RawDescription = pdrPntDsc.StringResult
                                        End If
                                    End If

                                    Dim lstPnts As New List(Of SurveyPoint)
                                    ' Unlike the other commands, which pass "<Auto>", this one
                                    ' fills the point number from GetNext.
                                    spPntTp.Point = GetNext().ToString
                                    ' Northing takes the Y coordinate and Easting takes X.
                                    spPntTp.Northing = pntDesired.Y
                                    spPntTp.Easting = pntDesired.X
                                    lstPnts.Add(spPntTp)

                                    ' Points.Add returns the points it added, so a shorter result
                                    ' means at least one point was not created.
                                    If Points.Add(lstPnts, True, "").Count < lstPnts.Count Then
                                        EchoString(ActEdt, "DS> Error Creating Point !!!", True)
                                    End If

                                End If
                            Else
                                EchoString(ActEdt, "DS> No Intersection Found !!!", True)
                            End If

                        End If
                    End If
                End If
            End If

            dbsTrans.Commit()
        End Using

        ' Runs after the transaction closes, removing the candidate markers and arrows whether or
        ' not a point was made.
        DrawClear(ActEdt)

    End Sub

    ''' ----------------------------------------------------------------------------
    ''' LabelNear - starts at the selected point closest to the pick, labels the
    ''' distance to the next closest selected point with an aligned dimension,
    ''' then continues from that point until all selected points are used
    ''' ----------------------------------------------------------------------------
    Public Sub LabelNear()

        SetCommandHelp(ActEdt(), "")

        ' An empty selection ends the command without prompting for a start.
        Dim lstPnts As List(Of SurveyPoint) = SelectPoints("")
        If lstPnts.Count > 0 Then

            Dim prpNxt As New PromptPointOptions(ControlChars.NewLine & "DS> Pick Near Starting Point: ")
            Dim prsNxt As PromptPointResult = ActEdt.GetPoint(prpNxt)
            If prsNxt.Status = PromptStatus.OK Then

                ' pnts records the visiting order, and indexList holds the indices already used so
                ' each selected point appears in the chain once.
                Dim pnts As New List(Of Point3d)
                Dim ptNear As Point3d = prsNxt.Value
                Dim doneLoop As Boolean = False
                Dim indexList As New List(Of Integer)
                Dim ptCandidate As Point3d

                ' Greedy nearest-neighbour walk. Each pass scans the unused points for the one
                ' closest to ptNear, which starts at the pick and then moves to each chosen point.
                ' For example, a pick at (0,0) with points A(1,0), B(5,0) and C(2,0) gives the
                ' order A, C, B.
                While Not doneLoop

                    ' Collect the next closest point
                    Dim idxNear As Integer = -1
                    ' MaxValue as the starting best distance means the first unused point examined
                    ' always becomes the candidate.
                    Dim dClose As Double = Double.MaxValue

                    For x As Integer = 0 To lstPnts.Count - 1
                        If Not indexList.Contains(x) Then

                            Dim sp As SurveyPoint = lstPnts.Item(x)
                            Dim thisDist As Double = ptNear.DistanceTo(sp.Location, False)

                            ' Strict less-than keeps the lower index when two points are equally
                            ' close.
                            If thisDist < dClose Then
                                ptCandidate = sp.Location
                                idxNear = x
                                dClose = thisDist
                            End If
                        End If
                    Next

                    ' idxNear stays -1 only once every index is in indexList, which ends the walk
                    ' after Count + 1 passes.
                    If idxNear > -1 Then
                        indexList.Add(idxNear)
                        pnts.Add(ptCandidate)
                        ptNear = ptCandidate
                    Else
                        doneLoop = True
                    End If
                End While

                ' A dimension needs two points, so n points in the chain give n - 1 dimensions,
                ' one between each consecutive pair.
                If pnts.Count > 1 Then
                    ' This command opens a transaction only for adding the dimensions, after all
                    ' selection and prompting is finished.
                    Using dbTrans As Transaction = ActDbs.TransactionManager.StartTransaction

                        Dim dbBlkRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                        For x As Integer = 0 To pnts.Count - 2
                            Dim y As Integer = x + 1
                            Dim dimAli As AlignedDimension = AddDimAli(dbBlkRec, pnts.Item(x), pnts.Item(y), "")
                            ' Dimse1 and Dimse2 suppress both extension lines. Dimtih and Dimtoh
                            ' set False keep the text aligned with the dimension line rather than
                            ' horizontal.
                            dimAli.Dimse1 = True
                            dimAli.Dimse2 = True
                            dimAli.Dimtih = False
                            dimAli.Dimtoh = False
                        Next
                        dbTrans.Commit()
                    End Using

                End If

            End If

        End If

    End Sub


    ''' ----------------------------------------------------------------------------
    ''' List - prints coordinates for all points selected
    ''' With no commas, for cutting and pasting into AutoCad
    ''' ----------------------------------------------------------------------------
    Public Sub List()

        SetCommandHelp(ActEdt(), "")

        Using dbsTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Selection happens inside the transaction, and the transaction is committed even when
            ' nothing is listed.
            Dim lstPnts As List(Of SurveyPoint) = SelectPoints("")
            If lstPnts.Count > 0 Then

                ' LUPREC is the drawing's linear unit precision. The format built from it makes
                ' northing, easting and elevation print with the same number of decimals as the
                ' drawing.
                Dim strLupFmt As String = GenFormat.FormatStr(CInt(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("LUPREC")), True)

                For Each spPntImp As SurveyPoint In lstPnts
                    ' Columns are separated by two spaces with no commas: point, northing,
                    ' easting, elevation, then the full description.
                    EchoString(ActEdt, String.Format("{0}  {1}  {2}  {3}  {4}", spPntImp.Point, spPntImp.Northing.ToString(strLupFmt), spPntImp.Easting.ToString(strLupFmt), spPntImp.Elevation.ToString(strLupFmt), spPntImp.FullDescription), True)
                Next

            End If

            dbsTrans.Commit()
        End Using

    End Sub


    ''' ----------------------------------------------------------------------------
    ''' Offset - creates points perpendicular to drawn line
    ''' ----------------------------------------------------------------------------
    Public Sub Offset()

        SetCommandHelp(ActEdt(), "")

        Using dbsTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ptpFrsPnt As PickPoint = SelectPoint("DS> Begin Point:", Nothing)
            If ptpFrsPnt.ValPik Then

                Dim ptpSecPnt As PickPoint = SelectPoint("DS> Ending Point:", ptpFrsPnt.PntLoc)
                If ptpSecPnt.ValPik Then

                    ' Alignment azimuth and the three distances are computed once from the two
                    ' picked points and reused for every station in the loop below.
                    Dim dAziAlign As Double = Azimuth(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc)
                    Dim dSlpDis As Double = Distance(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, True)
                    Dim dHorDis As Double = Distance(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, False)
                    Dim dVerDif As Double = ptpSecPnt.PntLoc.Z - ptpFrsPnt.PntLoc.Z

                    ' The echo shows begin and end names with the slope, horizontal and vertical
                    ' differences to three decimals.
                    EchoString(ActEdt, "(" & ptpFrsPnt.PntNam & ">" & ptpSecPnt.PntNam & ")  S:" & dSlpDis.ToString("0.000") & "  H:" & dHorDis.ToString("0.000") & "  V:" & dVerDif.ToString("0.000"), True)

                    Dim spsNewPnt As New List(Of SurveyPoint)
                    Dim blnExit As Boolean = False

                    DrawClear(ActEdt)
                    ' Each pass asks for a station distance along the begin-to-end direction.
                    ' AllowNone lets Enter return a non-OK status, which ends the loop. Each
                    ' station can take a left offset, a right offset, both or neither.
                    Do

                        Dim pdoLntDis As New PromptDistanceOptions(ControlChars.NewLine & "DS> Horizontal Distance:")
                        pdoLntDis.AllowNone = True
                        pdoLntDis.UseBasePoint = True
                        pdoLntDis.BasePoint = ptpFrsPnt.PntLoc
                        Dim pdrLntDis As PromptDoubleResult = ActEdt.GetDistance(pdoLntDis)
                        If pdrLntDis.Status = PromptStatus.OK Then

                            Dim pntAlign As Point3d = PntPolar(ptpFrsPnt.PntLoc, dAziAlign, pdrLntDis.Value, Double.MinValue)
                            GrDraw(ptpFrsPnt.PntLoc, pntAlign, -1, False)

                            ' The azimuth from the station back toward the begin point is the
                            ' reference for both perpendiculars: plus 90 for the left offset and
                            ' plus 270 for the right.
                            Dim dAziPerFrs As Double = Azimuth(pntAlign, ptpFrsPnt.PntLoc)

                            ' The marker and arrow drawn here are drawn again with identical
                            ' arguments after the left prompt, so each pair brackets its prompt.
                            GrMarker(pntAlign, -1)
                            GrArrow(pntAlign, dAziPerFrs + 90, -1)

                            Dim pdoLftOfs As New PromptDistanceOptions(ControlChars.NewLine & "DS> Left Offset:")
                            pdoLftOfs.AllowNone = True
                            pdoLftOfs.UseBasePoint = True
                            pdoLftOfs.BasePoint = pntAlign
                            Dim pdrLftOfs As PromptDoubleResult = ActEdt.GetDistance(pdoLftOfs)
                            If pdrLftOfs.Status = PromptStatus.OK Then

                                ' The offset point lies perpendicular to the alignment at the
                                ' station, the entered distance away from it.
                                Dim pntLftPer As Point3d = PntPolar(pntAlign, dAziPerFrs + 90, pdrLftOfs.Value, Double.MinValue)

                                Dim spNewPnt As New SurveyPoint
                                spNewPnt.Point = "<Auto>"
                                spNewPnt.Northing = pntLftPer.Y
                                spNewPnt.Easting = pntLftPer.X
                                ' The new point takes the station's Z from PntPolar rather than a
                                ' value interpolated between the two ends.
                                spNewPnt.Elevation = pntAlign.Z
                                spNewPnt.RawDescription = ""

                                DrawDot(ActEdt, spNewPnt.Location, 10)

                                ' Points are only collected here. None is written until the user
                                ' ends the loop, then all are added in one Points.Add call.
                                spsNewPnt.Add(spNewPnt)

                            End If

                            GrMarker(pntAlign, -1)
                            GrArrow(pntAlign, dAziPerFrs + 90, -1)

                            ' The same bracketing pattern repeats for the right side, using the
                            ' 270 direction.
                            GrMarker(pntAlign, -1)
                            GrArrow(pntAlign, dAziPerFrs + 270, -1)

                            Dim pdoRgtOfs As New PromptDistanceOptions(ControlChars.NewLine & "DS> Right Offset:")
                            pdoRgtOfs.AllowNone = True
                            pdoRgtOfs.UseBasePoint = True
                            pdoRgtOfs.BasePoint = pntAlign
                            Dim pdrRgtOfs As PromptDoubleResult = ActEdt.GetDistance(pdoRgtOfs)
                            If pdrRgtOfs.Status = PromptStatus.OK Then

                                Dim pntRgtPer As Point3d = PntPolar(pntAlign, dAziPerFrs + 270, pdrRgtOfs.Value, Double.MinValue)

                                Dim spNewPnt As New SurveyPoint
                                spNewPnt.Point = "<Auto>"
                                spNewPnt.Northing = pntRgtPer.Y
                                spNewPnt.Easting = pntRgtPer.X
                                spNewPnt.Elevation = pntAlign.Z
                                spNewPnt.RawDescription = ""

                                DrawDot(ActEdt, spNewPnt.Location, 10)

                                spsNewPnt.Add(spNewPnt)

                            End If

                            GrMarker(pntAlign, -1)
                            GrArrow(pntAlign, dAziPerFrs + 270, -1)

                            ' This repeats the alignment line drawn at the start of the pass, so
                            ' the pair brackets the whole station.
                            GrDraw(ptpFrsPnt.PntLoc, pntAlign, -1, False)

                        Else
                            blnExit = True
                        End If

                    Loop While blnExit = False
                    DrawClear(ActEdt)

                    ' If no station was accepted, the list is empty and the count comparison
                    ' cannot report an error.
                    If Points.Add(spsNewPnt, True, "").Count < spsNewPnt.Count Then
                        EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
                    End If

                End If
            End If

            dbsTrans.Commit()
        End Using

    End Sub

    ''' ----------------------------------------------------------------------------
    ''' OnLine - Creates points on a line at specified distances
    ''' ----------------------------------------------------------------------------
    Public Sub OnLine()

        ' Graphics are cleared both before and after the command, so leftovers from an earlier
        ' command do not mix with this line and arrow.
        DrawClear(ActEdt)
        SetCommandHelp(ActEdt(), "")

        Using dbsTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ptpFrsPnt As PickPoint = SelectPoint("DS> Begin Point:", Nothing)
            If ptpFrsPnt.ValPik Then

                Dim ptpSecPnt As PickPoint = SelectPoint("DS> Ending Point:", ptpFrsPnt.PntLoc)
                If ptpSecPnt.ValPik Then

                    Dim dAziAlign As Double = Azimuth(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc)
                    Dim dSlpDis As Double = Distance(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, True)
                    Dim dHorDis As Double = Distance(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, False)
                    Dim dVerDif As Double = ptpSecPnt.PntLoc.Z - ptpFrsPnt.PntLoc.Z

                    EchoString(ActEdt, "(" & ptpFrsPnt.PntNam & ">" & ptpSecPnt.PntNam & ")  S:" & dSlpDis.ToString("0.000") & "  H:" & dHorDis.ToString("0.000") & "  V:" & dVerDif.ToString("0.000"), True)

                    ' The line, a triangle at the begin point and an arrow at the end point show
                    ' the direction in which distances are measured.
                    DrawLine(ActEdt, ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, 7)
                    DrawTriangle(ActEdt, ptpFrsPnt.PntLoc, 8)
                    DrawArrow(ActEdt, ptpSecPnt.PntLoc, dAziAlign, 8)

                    Dim lstSurPnt As New List(Of SurveyPoint)
                    Dim boolDoneLoop As Boolean = False

                    Do

                        Dim pdoDistCode As New PromptDistanceOptions(ControlChars.NewLine & "DS> Horizontal Distance:")
                        pdoDistCode.AllowNone = True
                        pdoDistCode.UseBasePoint = True
                        ' The base point is flattened to Z 0, so a distance picked on screen is
                        ' measured from the begin point's plan position.
                        pdoDistCode.BasePoint = New Point3d(ptpFrsPnt.PntLoc.X, ptpFrsPnt.PntLoc.Y, 0)
                        Dim pdrDist As PromptDoubleResult = ActEdt.GetDistance(pdoDistCode)

                        If pdrDist.Status = PromptStatus.OK Then

                            ' Stations are placed along the begin-to-end azimuth. A distance
                            ' beyond dHorDis places the point past the ending point, and the
                            ' elevation is extrapolated the same way.
                            Dim ptpNewPnt As Point3d = PntPolar(ptpFrsPnt.PntLoc, dAziAlign, pdrDist.Value, Double.MinValue)

                            Dim newPnt As New SurveyPoint
                            newPnt.Point = "<Auto>"
                            newPnt.Northing = ptpNewPnt.Y
                            newPnt.Easting = ptpNewPnt.X
                            ' Adds the share of the rise given by distance over dHorDis. With
                            ' dVerDif 2.0, dHorDis 100 and distance 25, 0.5 is added. If dHorDis is
                            ' zero, the result is NaN or infinite.
                            newPnt.Elevation = ptpNewPnt.Z + (dVerDif * (pdrDist.Value / dHorDis))
                            newPnt.RawDescription = ptpFrsPnt.PntNam & ":" & ptpSecPnt.PntNam & "@" & pdrDist.Value.ToString("0.00")

                            DrawDot(ActEdt, newPnt.Location, 8)
                            ' The screen is refreshed so each dot shows before the next distance
                            ' prompt.
                            ActEdt.UpdateScreen()

                            lstSurPnt.Add(newPnt)
                        Else
                            boolDoneLoop = True
                        End If

                    Loop While boolDoneLoop = False

                    If Points.Add(lstSurPnt, True, "").Count < lstSurPnt.Count Then
                        EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
                    End If

                End If
            End If

            dbsTrans.Commit()
        End Using

        DrawClear(ActEdt)

    End Sub

    ''' ----------------------------------------------------------------------------
    ''' OnSlope - creates a point at the ending point, its elevation set by a
    ''' percent slope from the begin point
    ''' ----------------------------------------------------------------------------
    Public Sub OnSlope()

        SetCommandHelp(ActEdt(), "")

        Using dbsTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ptpFrsPnt As PickPoint = SelectPoint("DS> Begin Point:", Nothing)
            If ptpFrsPnt.ValPik Then

                Dim ptpSecPnt As PickPoint = SelectPoint("DS> Ending Point:", ptpFrsPnt.PntLoc)
                If ptpSecPnt.ValPik Then

                    ' A line between the points, an arrow at the midpoint pointing toward the end,
                    ' and a dot on the ending point show where the new point will go.
                    DrawLine(ActEdt, ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, 4)
                    DrawArrow(ActEdt, HalfWayTo(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc), Azimuth(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc), 7)
                    DrawDot(ActEdt, ptpSecPnt.PntLoc, 5)

                    Dim pdoPerSlp As New PromptDoubleOptions(ControlChars.NewLine & "DS> Percent Slope:")
                    ' Zero is rejected, but negative percentages are accepted and give an
                    ' elevation lower than the begin point.
                    pdoPerSlp.AllowZero = False
                    ' The default is the last slope stored under "PerSlp", or 10.0 when nothing is
                    ' stored. It is saved back after each accepted entry, so the next run offers
                    ' the value just used.
                    pdoPerSlp.DefaultValue = CDbl(RegGetValue("MapWorks", "AppGenSet", "PerSlp", 10.0))
                    Dim pdrPerSlp As PromptDoubleResult = ActEdt.GetDouble(pdoPerSlp)
                    If pdrPerSlp.Status = PromptStatus.OK Then

                        RegPutValue("MapWorks", "AppGenSet", "PerSlp", pdrPerSlp.Value)

                        ' Slope is applied over the horizontal distance only, so the ending
                        ' point's own Z plays no part in the result.
                        Dim dHorDis As Double = Distance(ptpFrsPnt.PntLoc, ptpSecPnt.PntLoc, False)

                        Dim spPntEnd As New SurveyPoint
                        spPntEnd.Point = "<Auto>"
                        ' The new point keeps the ending point's X and Y, and only its elevation
                        ' is replaced below.
                        spPntEnd.Location = ptpSecPnt.PntLoc
                        ' Elevation is begin Z plus dHorDis times percent over 100. For example,
                        ' 10 percent over 50 gives begin Z + 5.0.
                        SetElevAbsolute(spPntEnd.Location, ptpFrsPnt.PntLoc.Z + (dHorDis * (pdrPerSlp.Value / 100)))

                        ' A one-item list lets this single point go through the same Points.Add
                        ' path and error check as the multi-point commands.
                        Dim lstSurPnt As New List(Of SurveyPoint)(New SurveyPoint() {spPntEnd})

                        If Points.Add(lstSurPnt, True, "").Count < lstSurPnt.Count Then
                            EchoString(ActEdt, "DS> Error Creating One or More Points !!!", True)
                        End If

                    End If

                End If
            End If

            dbsTrans.Commit()
        End Using

        ' Removes the line, arrow and dot once the transaction is closed, whether or not a point
        ' was created.
        DrawClear(ActEdt)

    End Sub

End Module
