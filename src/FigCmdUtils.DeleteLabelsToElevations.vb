' Commands that work on curve figures: erasing the labels tied to picked curves, comparing a curve
' with a second curve or a surface, preparing an area subdivision, and changing vertex elevations.
' Each command prompts through ActEdt, reads its last chosen option from the registry under
' "MapWorks", writes the new choice back, and does its drawing work inside one transaction that it
' commits at the end. The shared CurvePrim list limits selections to curve entity types. The
' elevation methods all follow the same path: read a figure's vertices with GenFigures.GetData,
' change their Z values in place, then write the list back with SetElevList.
Imports System.Windows.Forms
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Partial Module FigCmdUtils

#Region "Private Enumerations"
#End Region

#Region "Private Constants"
    ''' <summary>
    ''' Comma-separated DXF entity type names; used as a code 0 (start) filter value, so a selection
    ''' admits any one of these types and nothing else.
    ''' </summary>
    Private Const CurvePrim As String = "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"
#End Region

#Region "Delete Labels"

    ''' <summary>
    ''' Erases label entities linked to the curves the user picks. A candidate label is matched in
    ''' three ways, tried in order: its DSMW_UPDATE xdata holds a handle (code 1005) of a picked
    ''' curve; if not, an MText whose field strings contain a picked curve's id text; if not, a
    ''' block reference whose insertion point is one of the picked curves' vertices.
    ''' </summary>
    Public Sub DeleteLabels()
        SetCommandHelp(ActEdt, "")
        'Create a TypedValue array to define the filter criteria
        Dim acTypValAr As New List(Of TypedValue)()
        ' Type code 0 is the entity type, so only the curve kinds listed in CurvePrim can be
        ' picked.
        acTypValAr.Add(New TypedValue(0, CurvePrim))
        'Assign the filter criteria to a SelectionFilter object
        Dim acSelFtr As New SelectionFilter(acTypValAr.ToArray)
        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
        'Request for objects to be selected in the drawing area
        Dim objLas As PromptSelectionResult = ActEdt.GetSelection(acSelFtr)
        'If the prompt status is OK, objects were selected
        If objLas.Status = PromptStatus.OK Then
            ' Filter for FigCreAre xData
            'Create a TypedValue array to define the filter criteria
            Dim acTypValAr0 As New List(Of TypedValue)()
            ' Code 1001 with an application name matches every entity in the drawing that carries
            ' DSMW_UPDATE xdata, whatever the user picked; these are the candidate labels.
            acTypValAr0.Add(New TypedValue(1001, "DSMW_UPDATE"))
            'Assign the filter criteria to a SelectionFilter object
            Dim acSelFtr0 As New SelectionFilter(acTypValAr0.ToArray)
            Dim objLas0 As PromptSelectionResult = ActEdt.SelectAll(acSelFtr0)
            ' SelectAll leaves Value as Nothing when no entity matches, which is the "no labels"
            ' case reported below.
            If (objLas0.Value IsNot Nothing) Then
                Dim edtLabOid As New List(Of ObjectId)
                Dim edtFigOid As New List(Of ObjectId)
                ' Vertex points of all picked curves, pooled together; block reference labels are
                ' later tested against this list with Contains.
                Dim figPnt3dLst As New List(Of Point3d)
                Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                    '-----------------------
                    For Each drwOid As ObjectId In objLas.Value.GetObjectIds()
                        ' The curves are only read here; their ids go into edtFigOid for the xdata
                        ' and field text comparisons.
                        Dim edtDrwFig As Entity = drwOid.GetObject(OpenMode.ForRead)
                        Dim figPnt3dAry As List(Of Point3d) = SupExtTransform.GetPoints(edtDrwFig.ObjectId)
                        For Each drwPt3d As Point3d In figPnt3dAry
                            figPnt3dLst.CheckAdd(drwPt3d)
                        Next
                        edtFigOid.Add(drwOid)
                    Next
                    '-----------------------

                    For Each drwOid As ObjectId In objLas0.Value.GetObjectIds()
                        Dim fndFig As Boolean = False
                        ' Each candidate label is opened for write inside the same transaction
                        ' that later erases the matches.
                        Dim drwEnt As Entity = drwOid.GetObject(OpenMode.ForWrite)
                        ' A candidate with no xdata at all skips every check, including the MText
                        ' and block reference fallbacks.
                        If drwEnt.XData IsNot Nothing Then
                            Dim xDatAry As Array = drwEnt.GetXDataForApplication("DSMW_UPDATE").AsArray
                            For Each xDatItm As TypedValue In xDatAry
                                ' Only handle entries are compared; the value is turned into an
                                ' ObjectId by ObjMix2Oid and checked against the picked curve ids.
                                If xDatItm.TypeCode = 1005 Then ' Stored as a soft pointer "H"
                                    Dim xDatOid As ObjectId = ObjMix2Oid(xDatItm.Value)
                                    'Check if object in xdat is the same as an object selected in the drawing area  
                                    If (edtFigOid.Contains(xDatOid)) Then
                                        edtLabOid.CheckAdd(drwOid)
                                        fndFig = True
                                    End If
                                End If
                            Next

                            ' The fallback checks run only when no xdata handle pointed to a
                            ' picked curve.
                            If (Not fndFig) Then
                                If TypeOf drwEnt Is MText Then ' this is for segment text in AutoCAD
                                    Dim edtDrwTxt As MText = TryCast(drwEnt, MText)

                                    Dim txtStrLst As List(Of String) = FieldStrings(edtDrwTxt)
                                    For Each txtStr As String In txtStrLst
                                        For Each edtDrwFig As ObjectId In edtFigOid
                                            ' Exit For ends the scan of picked curves for this one
                                            ' field string once a curve's id text is found inside
                                            ' it; the remaining field strings are still checked.
                                            If (txtStr.Contains(edtDrwFig.AsString())) Then
                                                edtLabOid.CheckAdd(edtDrwTxt.ObjectId)
                                                Exit For
                                            End If
                                        Next
                                    Next
                                ElseIf TypeOf drwEnt Is BlockReference Then
                                    Dim edtDrwIns As BlockReference = TryCast(drwEnt, BlockReference)
                                    ' A block reference counts as a label when its Position equals
                                    ' one of the pooled vertex points of the picked curves.
                                    If figPnt3dLst.Contains(edtDrwIns.Position) Then
                                        edtLabOid.CheckAdd(drwOid)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' Matched labels are erased together once all candidates have been scanned, so
                    ' the loop never meets an erased entity; the commit keeps the erasures.
                    ObjectErase(ActDbs, edtLabOid)
                    dbsTrns.Commit()
                End Using
            Else
                ' Shown only when the drawing has no DSMW_UPDATE entities at all; cancelling the
                ' curve pick ends the command with no message.
                EchoString(ActEdt, "DS> No General Segment Labels Found !!!", True)
            End If
        End If
    End Sub

#End Region

#Region "Difference"

    ''' <summary>
    ''' Compares a primary curve either with a second curve, printing deviation, elevation and
    ''' vertical difference statistics, or with a surface, showing a per-vertex table. The chosen
    ''' comparison is remembered under the FigDifCmd key.
    ''' </summary>
    Public Sub Difference()
        DrawClear(ActEdt)
        SetCommandHelp(ActEdt, "")
        Dim ActCmdMth As String = "FigDifCmd"
        Const promptMessage As String = vbNewLine & "DS> Select Primary Figure:"
        Dim edtPmyFig As New PromptEntityOptions(promptMessage)
        'Create a TypedValue array to define the filter criteria
        Dim acTypValAr1 As New List(Of TypedValue)()
        acTypValAr1.Add(New TypedValue(DxfCode.Start, CurvePrim))
        edtPmyFig.SetRejectMessage(vbNewLine & "DS> Figure must be a curve.")
        edtPmyFig.AddAllowedClass(GetType(Curve), False)
        Dim edtPmyRes As PromptEntityResult = ActEdt.GetEntity(edtPmyFig)
        If edtPmyRes.Status = PromptStatus.OK Then
            '-------------------------------------------------------------------------
            Dim prpKey As New PromptKeywordOptions(vbNewLine & "DS> Compare To:")
            prpKey.Keywords.Add("Figure")
            prpKey.Keywords.Add("Surface")
            ' The last used keyword is read back as the default, falling back to "Figure"; the
            ' chosen keyword is stored again just below so it becomes the next default.
            prpKey.Keywords.Default = GenRegistry.RegGetValue("MapWorks", ActCmdMth, "PrcMth", "Figure")
            Dim keyRes As PromptResult = ActEdt.GetKeywords(prpKey)
            ' Both statuses are accepted, so a typed keyword and a plain Enter on the default both
            ' go on.
            If (keyRes.Status = PromptStatus.OK) Or (keyRes.Status = PromptStatus.Keyword) Then
                GenRegistry.RegPutValue("MapWorks", ActCmdMth, "PrcMth", keyRes.StringResult)
                Select Case keyRes.StringResult
                    Case "Figure"
                        '-------------------------------------------------------------------------
                        Dim edtScnFig As New PromptEntityOptions(vbNewLine & "DS> Select Secondary Figure:")
                        'Create a TypedValue array to define the filter criteria
                        Dim acTypValAr2 As New List(Of TypedValue)()
                        acTypValAr2.Add(New TypedValue(DxfCode.Start, CurvePrim))
                        edtScnFig.SetRejectMessage(vbNewLine & "DS> Figure must be a curve.")
                        edtScnFig.AddAllowedClass(GetType(Curve), False)
                        Dim edtScnRes As PromptEntityResult = ActEdt.GetEntity(edtScnFig)
                        If edtScnRes.Status = PromptStatus.OK Then
                            ' Transaction -------------------------------------------------
                            Dim difPntDblLst As New List(Of Double)
                            Dim disPntDblLst As New List(Of Double)
                            Dim elvDblLst As New List(Of Double)
                            Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                                Dim edtPmyCrv As Curve = edtPmyRes.ObjectId.GetObject(OpenMode.ForWrite)
                                Dim edtScnCrv As Curve = edtScnRes.ObjectId.GetObject(OpenMode.ForWrite)
                                ' Flat copies of both curves are used for matching in plan only.
                                Dim edtPmyFlt As Curve = SupExtCurve.Flattened(edtPmyCrv)
                                Dim edtScnFlt As Curve = SupExtCurve.Flattened(edtScnCrv)
                                ' One comparison is made per vertex of the primary curve, not at
                                ' regular intervals along it.
                                Dim edtPmyPnt3dAry As List(Of Point3d) = SupExtCurve.Points(edtPmyCrv)
                                For Each edtPmyPnt3d As Point3d In edtPmyPnt3dAry
                                    ' The primary vertex is dropped to Z 0 and the nearest point
                                    ' on the flat secondary curve is found; the parameter at that
                                    ' point is then applied to the original 3D secondary curve to
                                    ' get its elevation, so the flat copy must share the
                                    ' original's parameterisation.
                                    Dim edtPmyClsPnt3d As Point3d = edtScnFlt.GetClosestPointTo(SupExtPoint3d.Flattened(edtPmyPnt3d, 0), False)
                                    Dim edtScnPrmNum As Double = edtScnFlt.GetParameterAtPoint(edtPmyClsPnt3d)
                                    Dim edtScnPnt3d As Point3d = edtScnCrv.GetPointAtParameter(edtScnPrmNum)
                                    disPntDblLst.Add(Distance(edtPmyPnt3d, edtScnPnt3d, False))
                                    ' Absolute value, so only the size of the gap is kept: primary
                                    ' Z 10.25 against secondary Z 10.10 gives 0.15, and so does
                                    ' 10.10 against 10.25.
                                    difPntDblLst.Add(Math.Abs(edtPmyPnt3d.Z - edtScnPnt3d.Z))
                                    ' Two elevations are added per vertex, one from each curve, so
                                    ' the elevation statistics cover both curves together.
                                    elvDblLst.Add(edtPmyPnt3d.Z)
                                    elvDblLst.Add(edtScnPnt3d.Z)
                                    ' A line joins each matched pair and dots mark both ends, so
                                    ' the user can see which points were compared.
                                    DrawLine(ActEdt, edtPmyPnt3d, edtScnPnt3d, 1)
                                    DrawDot(ActEdt, edtPmyPnt3d, 5)
                                    DrawDot(ActEdt, edtScnPnt3d, 5)
                                Next
                                dbsTrns.Commit()
                            End Using
                            '-----------------------------------------------------------------------------------------
                            EchoString(ActEdt, vbNewLine & "DS> Difference Results:", True)
                            ' Each statistics line is printed only when its list has values; all
                            ' figures are shown to three decimals.
                            If disPntDblLst.Count > 0 Then EchoString(ActEdt, String.Format("DS> Deviation {0} Minimum, {1} Maximum, {2} Average, {3} Median", GenDouble.Minimum(disPntDblLst).ToString("0.000"), GenDouble.Maximum(disPntDblLst).ToString("0.000"), GenDouble.Average(disPntDblLst).ToString("0.000"), GenDouble.Median(disPntDblLst).ToString("0.000")), True)
                            If elvDblLst.Count > 0 Then EchoString(ActEdt, String.Format("DS> Elevation {0} Minimum, {1} Maximum, {2} Average, {3} Median", GenDouble.Minimum(elvDblLst).ToString("0.000"), GenDouble.Maximum(elvDblLst).ToString("0.000"), GenDouble.Average(elvDblLst).ToString("0.000"), GenDouble.Median(elvDblLst).ToString("0.000")), True)
                            If difPntDblLst.Count > 0 Then EchoString(ActEdt, String.Format("DS> VertDiffs {0} Minimum, {1} Maximum, {2} Average, {3} Median", GenDouble.Minimum(difPntDblLst).ToString("0.000"), GenDouble.Maximum(difPntDblLst).ToString("0.000"), GenDouble.Average(difPntDblLst).ToString("0.000"), GenDouble.Median(difPntDblLst).ToString("0.000")), True)
                        End If
                    ' Surface branch: one table row per vertex of the primary curve, with its
                    ' station, northing, easting, figure elevation, surface elevation, and the
                    ' GenDouble.Subtract result of the figure Z and the surface elevation.
                    Case "Surface"


                        Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim actSurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                            ' When the surface pick is not valid the branch ends without touching
                            ' the drawing.
                            If actSurInf.ValRes Then
                                Dim edtPmyCrv As Curve = edtPmyRes.ObjectId.GetObject(OpenMode.ForWrite)
                                Dim edtPmyPnt3dAry As List(Of Point3d) = SupExtCurve.Points(edtPmyCrv)
                                Using dataGridView As New DataGridView()
                                    dataGridView.AllowUserToAddRows = False
                                    dataGridView.RowHeadersVisible = False
                                    Call dataGridView.Columns.Add("COL000", "Station")
                                    Call dataGridView.Columns.Add("COL001", "Northing")
                                    Call dataGridView.Columns.Add("COL002", "Easting")
                                    Call dataGridView.Columns.Add("COL003", "Figure")
                                    Call dataGridView.Columns.Add("COL004", "Surface")
                                    Call dataGridView.Columns.Add("COL005", "Difference")
                                    For Each edtPmyPnt3d As Point3d In edtPmyPnt3dAry
                                        ' The station is the distance along the primary curve from
                                        ' its start to the vertex.
                                        Dim stnDbl As Double = edtPmyCrv.GetDistAtPoint(edtPmyPnt3d)
                                        Dim elvDblLst As Double = Surfaces.ElevAtPoint(edtPmyPnt3d, actSurInf.SurNam)
                                        ' Northing is the point's Y and easting its X, so Y is
                                        ' listed before X; station and surface elevation use two
                                        ' decimals, the figure Z and the difference three.
                                        Call dataGridView.Rows.Add(New Object() {stnDbl.ToString("0.00"), edtPmyPnt3d.Y.ToString("0.00"), edtPmyPnt3d.X.ToString("0.00"), edtPmyPnt3d.Z.ToString("0.000"), elvDblLst.ToString("0.00"), GenDouble.Subtract(edtPmyPnt3d.Z, elvDblLst).ToString("0.000")})
                                    Next
                                    ' The grid is shown from inside the Using block, so it is
                                    ' still alive while PromptOutput uses it and is disposed
                                    ' afterwards.
                                    PromptOutput(dataGridView)
                                End Using
                                dbsTrns.Commit()
                            End If
                        End Using
                End Select
            End If
        End If
    End Sub

#End Region

#Region "Divide Number"

    ''' <summary>
    ''' Prompts for a figure, a line and a subdivide count. Inside a transaction it gathers the
    ''' figure's vertices, computes the area each part would get (2D area divided by the count, e.g.
    ''' 1000 over 5 gives 200), the line's azimuth and the azimuths square to it on both sides, then
    ''' calls WhichSide with the line's end points.
    ''' </summary>
    Public Sub DivideNumber()
        SetCommandHelp(ActEdt, "")
        Dim ActCmdMth As String = "FigDivAre"
        Dim edtFigOpt As New PromptEntityOptions(vbNewLine & "DS> Select Figure: ")
        'Create a TypedValue array to define the filter criteria
        Dim acTypValAr0 As New List(Of TypedValue)()
        acTypValAr0.Add(New TypedValue(DxfCode.Start, CurvePrim))

        Dim edtFigEnt As PromptEntityResult = ActEdt.GetEntity(edtFigOpt)
        If edtFigEnt.Status = PromptStatus.OK Then
            Dim edtLinEnt As New PromptEntityOptions(vbLf & "DS> Select Line: ")
            edtLinEnt.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' Passing True requires an exact Line; classes derived from Line are refused with the
            ' reject message.
            edtLinEnt.AddAllowedClass(GetType(Line), True)
            Dim edtLinOpt As PromptEntityResult = ActEdt.GetEntity(edtLinEnt)

            If edtLinOpt.Status = PromptStatus.OK Then
                Dim edtAreOpt As New PromptIntegerOptions(vbNewLine & "DS> Subdivide Count:")
                ' The last count is read from the registry, falling back to 5, and the new count
                ' is stored once it is entered.
                edtAreOpt.DefaultValue = CInt(GenRegistry.RegGetValue("MapWorks", ActCmdMth, "DivCnt", 5))
                Dim edtAreInt As PromptIntegerResult = ActEdt.GetInteger(edtAreOpt)
                If edtAreInt.Status = PromptStatus.OK Then
                    GenRegistry.RegPutValue("MapWorks", ActCmdMth, "DivCnt", edtAreInt.Value)
                    Dim edtFigOid As ObjectId = edtFigEnt.ObjectId
                    Dim edtLinOid As ObjectId = edtLinOpt.ObjectId
                    Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim edtFigEnl As Entity = edtFigOid.GetObject(OpenMode.ForRead)
                        Dim edtFigPntLst As List(Of Point3d) = SupExtEntity.Points(edtFigEnl, 0)
                        Dim subFigAre As Double = GenDouble.DivideBy(SupExtEntity.Area2D(edtFigEnl), GenInteger.ToDouble(edtAreInt.Value))
                        Dim edtLinObj As Line = edtLinOid.GetObject(OpenMode.ForWrite)
                        Dim azmStr As Double = Azimuth(edtLinObj.StartPoint, edtLinObj.EndPoint)
                        ' Adding 270 or 90 gives the azimuths at right angles to the line on its
                        ' left and right, e.g. a line at 30 gives 300 and 120.
                        Dim azmLft As Double = GenMath.AzimuthNormal(azmStr + 270)
                        Dim azmRgt As Double = GenMath.AzimuthNormal(azmStr + 90)
                        Dim azmIns As Point3d
                        WhichSide(azmIns, edtLinObj.StartPoint, edtLinObj.EndPoint)
                        dbsTrns.Commit()
                    End Using
                End If
            End If
        End If
    End Sub
#End Region

#Region "Elevations"

    ''' <summary>
    ''' Sets the vertex elevations of the picked curves by one of five methods: Flatten, Lower or
    ''' Raise by a typed value, copy from survey points, or take from a surface. The method is
    ''' remembered under FigElvOpt/PrcMth with Flatten as the fallback default.
    ''' </summary>
    Public Sub Elevations()
        SetCommandHelp(ActEdt, "")
        'Create a SelectionFilter object using a TypedValue array to define the filter criteria
        ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")

        'Create a TypedValue array to define the filter criteria
        Dim acTypValAr As New List(Of TypedValue)()
        acTypValAr.Add(New TypedValue(DxfCode.Start, CurvePrim))
        Dim acSelFtr As New SelectionFilter(acTypValAr.ToArray)

        'Request for objects to be selected in the drawing area
        Dim objLas As PromptSelectionResult = ActEdt.GetSelection(acSelFtr)
        'If the prompt status is OK, objects were selected
        If objLas.Status = PromptStatus.OK Then

            Dim prpKey As New PromptKeywordOptions(vbNewLine & "DS> Method:")
            prpKey.Keywords.Add("Flatten")
            prpKey.Keywords.Add("Lower")
            prpKey.Keywords.Add("Points")
            prpKey.Keywords.Add("Raise")
            prpKey.Keywords.Add("Surface")
            prpKey.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigElvOpt", "PrcMth", "Flatten")
            Dim keyRes As PromptResult = ActEdt.GetKeywords(prpKey)
            If (keyRes.Status = PromptStatus.OK) Or (keyRes.Status = PromptStatus.Keyword) Then
                GenRegistry.RegPutValue("MapWorks", "FigElvOpt", "PrcMth", keyRes.StringResult)
                Select Case keyRes.StringResult
                    Case "Points" ' ----------------------------------------------------------------------------------------
                        Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                            EchoString(ActEdt, "DS> Collecting Points ... ", False)
                            ' All survey points are gathered once before the loop, then every
                            ' vertex is checked against every point, so the work grows with
                            ' vertices times points.
                            Dim sptLst As List(Of SurveyPoint) = Points.GetAll
                            EchoString(ActEdt, "DS> Collecting Points ... Done.", True)

                            For Each drwOid As ObjectId In objLas.Value.GetObjectIds()
                                Dim pntFnd As Boolean = False
                                Dim edtDrwFig As Entity = dbsTrns.GetObject(drwOid, OpenMode.ForWrite)
                                Dim fndVerLst As List(Of Vertex3d) = GenFigures.GetData(edtDrwFig)
                                For Each fndVer As Vertex3d In fndVerLst
                                    For Each drwSpt As SurveyPoint In sptLst
                                        ' A vertex matches a point when both easting and northing
                                        ' agree within 1e-8; a later matching point overwrites an
                                        ' earlier one, so the last match in the list wins.
                                        If GenDouble.FuzzEqual(drwSpt.Easting, fndVer.Point.X, 0.00000001) Then
                                            If GenDouble.FuzzEqual(drwSpt.Northing, fndVer.Point.Y, 0.00000001) Then
                                                fndVer.Point = New Point3d(fndVer.Point.X, fndVer.Point.Y, drwSpt.Elevation)
                                                pntFnd = True
                                            End If
                                        End If
                                    Next
                                Next
                                ' A figure is written back only when at least one vertex matched;
                                ' in that case its unmatched vertices keep their own Z.
                                If (pntFnd) Then SetElevList(edtDrwFig, Vertex3dList.Elevations(fndVerLst))
                            Next
                            dbsTrns.Commit()
                        End Using
                    Case "Surface" ' ----------------------------------------------------------------------------------------
                        Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                            Dim actSurInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect
                            If actSurInf.ValRes Then
                                Dim prpKeyInn As New PromptKeywordOptions(vbNewLine & "DS> Elevation From:")
                                prpKeyInn.Keywords.Add("Average")
                                prpKeyInn.Keywords.Add("Centroid")
                                prpKeyInn.Keywords.Add("Vertices")
                                ' The inner choice has its own registry value, SurOpt, with
                                ' Centroid as the fallback default.
                                prpKeyInn.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "FigElvOpt", "SurOpt", "Centroid")
                                Dim keyResInn As PromptResult = ActEdt.GetKeywords(prpKeyInn)
                                If (keyResInn.Status = PromptStatus.OK) Or (keyResInn.Status = PromptStatus.Keyword) Then
                                    GenRegistry.RegPutValue("MapWorks", "FigElvOpt", "SurOpt", keyResInn.StringResult)
                                    For Each drwOid As ObjectId In objLas.Value.GetObjectIds()
                                        Dim edtDrwFig As Entity = dbsTrns.GetObject(drwOid, OpenMode.ForWrite)
                                        Dim fndVerLst As List(Of Vertex3d) = GenFigures.GetData(edtDrwFig)
                                        Dim appElv As Double = 0
                                        Select Case keyResInn.StringResult
                                            Case "Average"
                                                Dim drwElvLst As New List(Of Double)
                                                Dim edtDrwPnt3dLst As New List(Of Point3d)(Vertex3dList.Points(fndVerLst))
                                                ' Only surface points within the figure's extents
                                                ' are fetched, then only those the figure's outline
                                                ' encloses are kept for the average.
                                                Dim surPnt3dLst As List(Of Point3d) = Surfaces.GetPoints(actSurInf.SurNam, edtDrwFig.GeometricExtents)

                                                For Each surPnt3d As Point3d In surPnt3dLst
                                                    If SupExtPoint3d.Encloses(edtDrwPnt3dLst, surPnt3d) Then
                                                        drwElvLst.Add(surPnt3d.Z)
                                                    End If
                                                Next
                                                ' When no surface point falls inside the figure,
                                                ' there is nothing to average and it is left as it is.
                                                If drwElvLst.Count = 0 Then Continue For
                                                appElv = GenDouble.Average(drwElvLst)
                                            Case "Centroid"
                                                ' The centroid is computed with
                                                ' CentroidMethod.AlwaysInside and the surface
                                                ' elevation is sampled at that single point.
                                                appElv = Surfaces.ElevAtPoint(SupExtPoint3d.Centroid(Vertex3dList.Points(fndVerLst), CentroidMethod.AlwaysInside), actSurInf.SurNam)
                                            Case "Vertices"
                                                ' Surface elevation is sampled under each vertex and
                                                ' averaged, e.g. 10.0, 10.4 and 10.2 give 10.2.
                                                Dim drwElvLst As New List(Of Double)
                                                For Each fndVer As Vertex3d In fndVerLst
                                                    Dim surElv As Double = Surfaces.ElevAtPoint(fndVer.Point, actSurInf.SurNam)
                                                    drwElvLst.Add(surElv)
                                                Next
                                                appElv = GenDouble.Average(drwElvLst)
                                        End Select
                                        ' Every vertex gets the same appElv, so in all three
                                        ' surface options the figure ends up level at one
                                        ' elevation.
                                        For Each drwVer As Vertex3d In fndVerLst
                                            drwVer.Point = New Point3d(drwVer.Point.X, drwVer.Point.Y, appElv)
                                        Next
                                        SetElevList(edtDrwFig, Vertex3dList.Elevations(fndVerLst))
                                    Next
                                End If
                            End If
                            dbsTrns.Commit()
                        End Using
                    ' Flatten, Lower and Raise share one value prompt that accepts zero and
                    ' negative numbers; only an OK status changes the drawing.
                    Case Else
                        Dim prpDbl As New PromptDoubleOptions(vbNewLine & "DS> Value:")
                        prpDbl.AllowZero = True
                        prpDbl.AllowNegative = True
                        prpDbl.AllowNone = True
                        prpDbl.DefaultValue = 0.0
                        Dim dblRes As PromptDoubleResult = ActEdt.GetDouble(prpDbl)
                        If dblRes.Status = PromptStatus.OK Then
                            Using dbsTrns As Transaction = ActDbs.TransactionManager.StartTransaction
                                For Each drwOid As ObjectId In objLas.Value.GetObjectIds()
                                    Dim edtDrwFig As Entity = dbsTrns.GetObject(drwOid, OpenMode.ForWrite)
                                    Dim fndVerLst As List(Of Vertex3d) = GenFigures.GetData(edtDrwFig)

                                    For Each fndVer As Vertex3d In fndVerLst
                                        Dim elvDbl As Double = fndVer.Point.Z
                                        ' The outer keyword picks the operation, e.g. a vertex at
                                        ' Z 100.0 with value 2.5 becomes 2.5 with Flatten, 97.5
                                        ' with Lower and 102.5 with Raise.
                                        Select Case keyRes.StringResult
                                            Case "Flatten" : elvDbl = dblRes.Value
                                            Case "Lower" : elvDbl -= dblRes.Value
                                            Case "Raise" : elvDbl += dblRes.Value
                                        End Select
                                        fndVer.Point = New Point3d(fndVer.Point.X, fndVer.Point.Y, elvDbl)
                                    Next
                                    SetElevList(edtDrwFig, Vertex3dList.Elevations(fndVerLst))
                                Next
                                dbsTrns.Commit()
                            End Using
                        End If
                End Select
            End If
        End If
    End Sub

#End Region

End Module
