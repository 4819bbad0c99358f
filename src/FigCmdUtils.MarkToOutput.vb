' Editor commands for selected arc, line, mline, polyline and spline figures. Mark gathers points
' from the figures by a chosen method and draws symbols at them. Offsets asks SupExtCurve.Offsets
' to build copies at a horizontal and vertical distance. Origin passes a picked endpoint on a
' closed figure to GenFigures.FigOrigin. Output lists each figure's vertices with station,
' coordinates and arc radii in a grid. Each command stops silently when a prompt doesn't return OK
' or a keyword, and last-used answers are stored in the registry under MapWorks so they come back
' as prompt defaults.
Imports Teigha
Imports IntelliCAD
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.Geometry
Imports IntelliCAD.DatabaseServices
Imports IntelliCAD.EditorInput
Imports TorneTix.DotNetSupp
Imports TorneTix.TorneTix
Imports IntelliCAD.ApplicationServices

Partial Module FigCmdUtils

    ''' <summary>
    ''' Finds points on the selected figures with the chosen method and draws one symbol per point
    ''' in the editor. The Type method draws nothing and only stores the symbol and size that later
    ''' runs use.
    ''' </summary>
    Public Sub Mark()

        ' Clears what earlier runs drew through the editor draw helpers, so only this run's marks
        ' stay visible.
        SupExtEditor.DrawClear(SupExtEditor.ActEdt())

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' The symbol type and size read here are the ones used for drawing at the end of this run.
        ' A change made through the Type method takes effect on the next run.
        Dim SymTyp As String = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigMrkTmp", "SymTyp", "Point")
        Dim SymSiz As Integer = CType(DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigMrkTmp", "SymSiz", 10), Integer)

        SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")
        Dim lstFlt As New List(Of Teigha.DatabaseServices.TypedValue)
        ' DXF start-code filter that restricts the selection to these entity types. Offsets and
        ' Output use the same list.
        lstFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim fltSet As New IntelliCAD.EditorInput.SelectionFilter(lstFlt.ToArray)
        Dim selRes As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(fltSet)
        If selRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim pntKeyOptMth As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Method:")
            pntKeyOptMth.Keywords.Add("Centroids")
            pntKeyOptMth.Keywords.Add("coMmon")
            pntKeyOptMth.Keywords.Add("Elevation")
            pntKeyOptMth.Keywords.Add("Origin")
            pntKeyOptMth.Keywords.Add("Surface")
            pntKeyOptMth.Keywords.Add("Type")
            pntKeyOptMth.Keywords.Add("Vertices")
            ' The default is the last method run. Type is never stored, because PrcMth is written
            ' only in the Else branch below.
            pntKeyOptMth.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigMrkTmp", "PrcMth", "Vertices")
            Dim pntResMth As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt().GetKeywords(pntKeyOptMth)
            ' A keyword prompt can finish as OK when the default is accepted, or as Keyword when
            ' one is typed, so both statuses count as success.
            If pntResMth.Status = IntelliCAD.EditorInput.PromptStatus.OK Or pntResMth.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then
                If pntResMth.StringResult = "Type" Then
                    Dim pntKeyOptTyp As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Symbol:")
                    pntKeyOptTyp.Keywords.Add("Dot")
                    pntKeyOptTyp.Keywords.Add("Point")
                    pntKeyOptTyp.Keywords.Add("Square")
                    pntKeyOptTyp.Keywords.Add("Triangle")
                    pntKeyOptTyp.Keywords.Default = SymTyp
                    Dim pntResTyp As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt().GetKeywords(pntKeyOptTyp)
                    If pntResTyp.Status = IntelliCAD.EditorInput.PromptStatus.OK Or pntResTyp.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then
                        Dim pntIntOptSiz As New IntelliCAD.EditorInput.PromptIntegerOptions(vbCrLf & "DS> Size:")
                        pntIntOptSiz.DefaultValue = SymSiz
                        Dim pntResSiz As PromptIntegerResult = SupExtEditor.ActEdt().GetInteger(pntIntOptSiz)
                        If pntResSiz.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            ' Both values are saved only after the symbol and the size prompts
                            ' succeed. Exit Sub then ends the command without selecting or drawing
                            ' any points.
                            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "SymTyp", pntResTyp.StringResult)
                            DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "SymSiz", pntResSiz.Value)
                            SymTyp = pntResTyp.StringResult
                            SymSiz = pntResSiz.Value
                            Exit Sub
                        End If
                    End If
                Else
                    ' The method is saved before any point is computed, so it becomes the next
                    ' default even if that method later finds no points.
                    DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigMrkTmp", "PrcMth", pntResMth.StringResult)
                    ' lstInt holds one azimuth per point and is filled only by the Origin method.
                    ' For every other method it stays empty, and the Point symbol then falls back
                    ' to plus marks.
                    Dim lstInt As New List(Of Double)
                    Dim lst3dp As New List(Of Point3d)
                    ' The transaction only reads entities. It is disposed without a commit, which
                    ' aborts it and leaves the drawing unchanged.
                    Using Tr As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                        Select Case pntResMth.StringResult
                            Case "Centroids"
                                For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                    Dim Entity As Teigha.DatabaseServices.Entity = Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                                    ' Gives one centroid per figure, computed from its vertex
                                    ' points with the AlwaysInside option.
                                    lst3dp.Add(SupExtPoint3d.Centroid(Vertex3dList.Points(GenFigures.GetData(Entity)), SupExtPoint3d.CentroidMethod.AlwaysInside))
                                Next Id
                            Case "coMmon"
                                ' Vertices of all figures are pooled, so a point counts as common
                                ' whether it repeats across figures or within one figure.
                                Dim pntCom As New List(Of Point3d)
                                For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                    Dim Entity As Teigha.DatabaseServices.Entity = Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                                    pntCom.AddRange(Vertex3dList.Points(GenFigures.GetData(Entity)))
                                Next Id
                                ' The scan below only finds duplicates if points with equal X and
                                ' Y end up next to each other after this sort.
                                pntCom.Sort(AddressOf SupExtPoint3d.Point3dByXY)
                                ' iCnt is the index of the first point of the current run of equal
                                ' points. iCur counts how many more points matched it.
                                Dim iCnt As Integer = 0
                                Dim iCur As Integer = 0
                                ' Example: sorted A,A,B,C,C,C. Index 1 matches A, so iCur=1. At B,
                                ' A is output and the run restarts at B. At C nothing is output,
                                ' because B was alone. The last two C's raise iCur to 2, and the
                                ' line after the loop outputs C. Each repeated point is reported
                                ' once.
                                For iIdx As Integer = 1 To pntCom.Count() - 1
                                    Dim bFlg As Boolean = False
                                    ' The comparison uses exact equality on X and Y and ignores Z.
                                    ' Points that differ only by rounding are not counted as
                                    ' common.
                                    If pntCom(iIdx).X = pntCom(iCnt).X Then
                                        If pntCom(iIdx).Y = pntCom(iCnt).Y Then
                                            bFlg = True
                                        End If
                                    End If
                                    If bFlg Then
                                        iCur += 1
                                    Else
                                        If iCur > 0 Then lst3dp.Add(pntCom(iCnt))
                                        iCnt = iIdx : iCur = 0
                                    End If
                                Next iIdx
                                ' Flushes the final run, which the loop never closes because no
                                ' differing point follows it.
                                If iCur > 0 Then lst3dp.Add(pntCom(iCnt))
                            Case "Elevation"
                                ' This prompt has no default value.
                                Dim pntDblOpt As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Elevation:")
                                Dim pntDblRes As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pntDblOpt)
                                If pntDblRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                                    For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                        Dim Entity As Teigha.DatabaseServices.Entity = Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                                        Dim vecVtx As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Entity))
                                        ' Figures that IsFlat accepts are skipped, so only figures
                                        ' with varying Z are searched for crossings.
                                        If Not SupExtPoint3d.IsFlat(vecVtx, -1) Then
                                            ' For a closed figure the first vertex is repeated at
                                            ' the end, so the closing segment is also tested.
                                            If SupExtEntity.IsClosed(Entity) Then vecVtx.Add(vecVtx(0))
                                            For iIdx As Integer = 0 To vecVtx.Count() - 2
                                                Dim pt1 As Point3d = vecVtx(iIdx + 0)
                                                Dim pt2 As Point3d = vecVtx(iIdx + 1)
                                                ' Only segments whose end heights bracket the
                                                ' requested elevation produce a point.
                                                If DotNetSupp.GenDouble.Between(pntDblRes.Value, pt1.Z, pt2.Z) Then
                                                    ' Finds the distance along pt1→pt2 at which the
                                                    ' requested elevation is reached, then converts it
                                                    ' to the 3D point at that distance.
                                                    Dim dblDis As Double = SupExtPoint3d.DistOnLine(pt1, pt2, pntDblRes.Value)
                                                    Dim p3dInt As Point3d = SupExtMath.PntOnLine(pt1, pt2, dblDis)
                                                    lst3dp.Add(p3dInt)
                                                End If
                                            Next iIdx
                                        End If
                                    Next Id
                                End If
                            Case "Origin"
                                For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                    Dim vecPnt As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)))
                                    lst3dp.Add(vecPnt(0))
                                    ' Pairs the first vertex with the azimuth from the first to
                                    ' the second vertex. A figure with one vertex gets -1, which
                                    ' later draws a plus instead of a pointer.
                                    If vecPnt.Count > 1 Then lstInt.Add(SupExtMath.Azimuth(vecPnt(0), vecPnt(1))) Else lstInt.Add(-1)
                                Next Id
                            Case "Surface"
                                ' Asks for a surface. If SurfaceInfo reports no valid result, no
                                ' points are collected.
                                Dim sur As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                                If sur.ValRes Then
                                    For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                        Dim vecVtx As List(Of Point3d) = Vertex3dList.Points(GenFigures.GetData(Id.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)))
                                        ' Tests segments between consecutive vertices only. Unlike
                                        ' Elevation, no closing segment is added for closed
                                        ' figures.
                                        For iIdx As Integer = 0 To vecVtx.Count() - 2
                                            Dim pt1 As Point3d = vecVtx(iIdx + 0)
                                            Dim pt2 As Point3d = vecVtx(iIdx + 1)
                                            Dim pnt As Point3d = Surfaces.Intersection(sur.SurNam, pt1, pt2)
                                            ' A segment that doesn't meet the surface yields a
                                            ' point that IsValid rejects, so it is dropped.
                                            If SupExtPoint3d.IsValid(pnt) Then lst3dp.Add(pnt)
                                        Next iIdx
                                    Next Id
                                End If
                            Case "Vertices"
                                For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                    Dim Entity As Teigha.DatabaseServices.Entity = Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                                    lst3dp.AddRange(Vertex3dList.Points(GenFigures.GetData(Entity)))
                                Next Id
                        End Select
                    End Using

                    ' When no points are found, nothing is drawn and the command just ends.
                    If lst3dp.Count() > 0 Then
                        Select Case SymTyp

                            Case "Dot"
                                For Each p3d As Point3d In lst3dp
                                    SupExtEditor.DrawDot(SupExtEditor.ActEdt(), p3d, SymSiz)
                                Next p3d

                            Case "Point"
                                ' The counts match only after the Origin method, which adds
                                ' exactly one point and one azimuth per figure.
                                If lstInt.Count() = lst3dp.Count() Then
                                    For ii As Integer = 0 To lst3dp.Count() - 1
                                        ' A negative value marks a figure with no direction, which
                                        ' gets a plus instead of an oriented pointer.
                                        If lstInt(ii) >= 0 Then
                                            SupExtEditor.DrawPointer(SupExtEditor.ActEdt(), lst3dp(ii), lstInt(ii), SymSiz)
                                        Else
                                            SupExtEditor.DrawPlus(SupExtEditor.ActEdt(), lst3dp(ii), SymSiz)
                                        End If
                                    Next ii
                                Else
                                    For Each p3d As Point3d In lst3dp
                                        SupExtEditor.DrawPlus(SupExtEditor.ActEdt(), p3d, SymSiz)
                                    Next p3d
                                End If

                            Case "Square"
                                For Each p3d As Point3d In lst3dp
                                    SupExtEditor.DrawSquare(SupExtEditor.ActEdt(), p3d, SymSiz)
                                Next p3d

                            Case "Triangle"
                                For Each p3d As Point3d In lst3dp
                                    SupExtEditor.DrawTriangle(SupExtEditor.ActEdt(), p3d, SymSiz)
                                Next p3d

                        End Select
                    End If
                End If
            End If
        End If
EndCmd:

    End Sub
    ''' <summary>
    ''' Builds offset figures for every selected curve after prompting for a horizontal distance, a
    ''' vertical distance and a flow direction.
    ''' </summary>
    Public Sub Offsets()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")
        Dim lstFlt As New List(Of Teigha.DatabaseServices.TypedValue)
        lstFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim fltSet As New IntelliCAD.EditorInput.SelectionFilter(lstFlt.ToArray)
        Dim selRes As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(fltSet)
        If selRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim pntDblOptHor As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Horizontal Distance:")
            ' Defaults are 10 horizontally and 0 vertically until the first successful run stores
            ' other values.
            pntDblOptHor.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "HorDis", 10.0#)
            Dim pntDblResHor As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pntDblOptHor)
            If pntDblResHor.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                Dim pntDblOptVer As New IntelliCAD.EditorInput.PromptDoubleOptions(vbCrLf & "DS> Vertical Distance:")
                pntDblOptVer.DefaultValue = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "VerDis", 0.0#)
                Dim pntDblResVer As IntelliCAD.EditorInput.PromptDoubleResult = SupExtEditor.ActEdt().GetDouble(pntDblOptVer)
                If pntDblResVer.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                    Dim pntKeyOpt As New IntelliCAD.EditorInput.PromptKeywordOptions(vbCrLf & "DS> Flow Direction:")
                    pntKeyOpt.Keywords.Add("Both")
                    pntKeyOpt.Keywords.Add("Normal")
                    pntKeyOpt.Keywords.Add("Reversed")
                    pntKeyOpt.Keywords.Default = DotNetSupp.GenRegistry.RegGetValue("MapWorks", "FigDrwOfs", "FloDir", "Normal")
                    Dim pntTyp As IntelliCAD.EditorInput.PromptResult = SupExtEditor.ActEdt().GetKeywords(pntKeyOpt)
                    If pntTyp.Status = IntelliCAD.EditorInput.PromptStatus.OK Or pntTyp.Status = IntelliCAD.EditorInput.PromptStatus.Keyword Then

                        Dim vecHlf As New List(Of Teigha.DatabaseServices.ObjectId)
                        ' All three answers are saved only once every prompt has succeeded, and
                        ' before any offset is built.
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "FloDir", pntTyp.StringResult)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "HorDis", pntDblResHor.Value)
                        DotNetSupp.GenRegistry.RegPutValue("MapWorks", "FigDrwOfs", "VerDis", pntDblResVer.Value)
                        Using Tr As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                            For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                                Dim Entity As Teigha.DatabaseServices.Curve = TryCast(Id.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Curve)
                                ' Selected entities that don't derive from Curve get no offset.
                                If Entity Is Nothing Then Continue For
                                ' Both makes two calls, one with "N" and one with "R". Any other
                                ' choice passes its keyword text unchanged.
                                If pntTyp.StringResult = "Both" Then
                                    vecHlf.AddRange(SupExtCurve.Offsets(Entity, "N", pntDblResHor.Value, pntDblResVer.Value))
                                    vecHlf.AddRange(SupExtCurve.Offsets(Entity, "R", pntDblResHor.Value, pntDblResVer.Value))
                                Else
                                    vecHlf.AddRange(SupExtCurve.Offsets(Entity, pntTyp.StringResult, pntDblResHor.Value, pntDblResVer.Value))
                                End If
                            Next Id
                            ' The commit keeps whatever the Offsets calls added to the database.
                            Tr.Commit()
                        End Using
                    End If
                End If
            End If
        End If
EndCmd:

    End Sub
    ''' <summary>
    ''' Lets the user pick a new origin point for a single closed figure.
    ''' </summary>
    Public Sub Origin()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim pntEnt As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Figure: ")
        Dim lstFlt As New List(Of Teigha.DatabaseServices.TypedValue)
        lstFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim pntRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(pntEnt)
        If pntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using Tr As Teigha.DatabaseServices.Transaction = Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                ' The figure is opened for write inside the transaction and must be closed. An
                ' open figure only gets a message.
                If SupExtEntity.IsClosed(pntRes.ObjectId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)) Then
                    ' Keeps the user's object snap setting so it can be restored after the pick,
                    ' whether the pick succeeds or is cancelled.
                    Dim sOsmVar As Short = Core.Application.GetSystemVariable("OSMODE")
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Osnap set to EndPoint ...", True)
                    ' An OSMODE value of 1 enables only the Endpoint snap, so the pick lands on an
                    ' existing endpoint.
                    Core.Application.SetSystemVariable("OSMODE", 1)
                    Dim pntPntOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick New Origin Point:")
                    Dim pntPntRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt().GetPoint(pntPntOpt)
                    ' FigOrigin gets the figure's ObjectId and the picked point, and runs only
                    ' when the point prompt returns OK.
                    If pntPntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then GenFigures.FigOrigin(pntRes.ObjectId, pntPntRes.Value)
                    Core.Application.SetSystemVariable("OSMODE", sOsmVar)
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Selected Figure is Not Closed !!!", True)
                End If
                ' The transaction is committed on both branches, including when the figure isn't
                ' closed.
                Tr.Commit()
            End Using
        End If
EndCmd:

    End Sub
    ''' <summary>
    ''' Fills a grid with each selected figure's vertices and the radius of each arc segment, then
    ''' passes the grid to SupExtDataGrid.PromptOutput.
    ''' </summary>
    Public Sub Output()

        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt(), "")

        SupExtEditor.ActEdt().WriteMessage(vbLf & "DS> Select Figures ...")
        Dim lstFlt As New List(Of Teigha.DatabaseServices.TypedValue)
        lstFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
        Dim fltSet As New IntelliCAD.EditorInput.SelectionFilter(lstFlt.ToArray)
        Dim selRes As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt().GetSelection(fltSet)
        If selRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Using Tr As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                ' The grid is never placed on a form here. It exists only to carry rows to
                ' PromptOutput and is disposed right after.
                Using dtaGrd As New System.Windows.Forms.DataGridView()
                    dtaGrd.AllowUserToAddRows = False
                    dtaGrd.RowHeadersVisible = False
                    dtaGrd.Columns.Add("COL000", "Name")
                    dtaGrd.Columns.Add("COL001", "Station")
                    ' Northing comes from Y and Easting from X, as the row added for each vertex
                    ' below shows.
                    dtaGrd.Columns.Add("COL002", "Northing")
                    dtaGrd.Columns.Add("COL003", "Easting")
                    dtaGrd.Columns.Add("COL004", "Elevation")
                    dtaGrd.Columns.Add("COL005", "Radius")
                    For Each Id As Teigha.DatabaseServices.ObjectId In selRes.Value.GetObjectIds()
                        Dim Entity As Teigha.DatabaseServices.Entity = Tr.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                        Dim vecVtx As List(Of Vertex3d) = GenFigures.GetData(Entity)
                        Dim sName As String = GenFigures.GetNameDesc(Entity).Item1
                        Dim oCurve As Teigha.DatabaseServices.Curve = TryCast(Entity, Teigha.DatabaseServices.Curve)
                        ' Each figure starts with a row that holds only its name, and its vertex
                        ' rows follow.
                        dtaGrd.Rows.Add(New Object() {sName, "", "", "", "", ""})
                        ' dBulge and p3Last carry the previous vertex across iterations. They are
                        ' declared inside the entity loop, so each figure starts fresh.
                        Dim dBulge As Double = 0.0#
                        Dim p3Last As New Point3d()
                        For iIdx As Integer = 0 To vecVtx.Count() - 1
                            Dim vtx3d As Vertex3d = vecVtx(iIdx)
                            ' The station is the distance along the curve to the vertex. Entities
                            ' that aren't curves get an empty station.
                            Dim dblStt As Object = If(oCurve IsNot Nothing, CObj(oCurve.GetDistAtPoint(vtx3d.Point)), "")
                            ' A nonzero bulge on the previous vertex means the segment ending here
                            ' is an arc. Its radius row goes between the two vertex rows.
                            If iIdx > 0 AndAlso Not dBulge = 0 Then
                                ' The radius is half the chord divided by sin(2·atan|bulge|).
                                ' Example: chord 10 and bulge 1 give sin(π/2)=1, so the radius is
                                ' 5, a semicircle.
                                Dim dRad As Double = Math.Abs(SupExtMath.Distance(p3Last, vtx3d.Point, False) / 2.0# / Math.Sin(Math.Atan(Math.Abs(dBulge)) * 2.0#))
                                dtaGrd.Rows.Add(New Object() {"", "", "", "", "", dRad})
                            End If
                            ' Each vertex row holds the station, then Y, X and Z, and leaves the
                            ' radius column empty.
                            dtaGrd.Rows.Add(New Object() {"", dblStt, vtx3d.Point.Y, vtx3d.Point.X, vtx3d.Point.Z, ""})
                            p3Last = vtx3d.Point
                            dBulge = vtx3d.Bulge
                        Next iIdx
                    Next Id
                    ' PromptOutput receives the filled grid once every selected figure has been
                    ' added.
                    SupExtDataGrid.PromptOutput(dtaGrd)
                End Using
                ' Only reads happen inside this transaction, so the commit writes no changes.
                Tr.Commit()
            End Using
        End If
EndCmd:

    End Sub

End Module
