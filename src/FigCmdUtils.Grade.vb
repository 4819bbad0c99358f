' Reads the vertex list of a picked 3D polyline, line, polyline or spline, then either reports its
' grades or rewrites the elevations of a run of its vertices. Grade asks for the figure and a
' method keyword, and remembers the method in the registry. It reads the vertices with
' GenFigures.GetData and labels each vertex with its index. Report fills a grid of stations,
' elevations and per-segment gradients. The other methods ask for start and end vertices, set new
' elevations between them and write them back with GenFigures.SetElevList in the same transaction,
' restoring OSMODE and OSNAPZ.
Imports DotNetSupp
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenFileIO
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.ApplicationServices.Core.Application
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports TorneTix.SupExtEditor
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenConvert
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenRegistry
Imports TorneTix.SupExtMath
Imports TorneTix.SupExtPoint3d

Partial Friend Module FigCmdUtils

    ''' <summary>
    ''' Columns of the grade report grid (Grade, Report method).
    ''' </summary>
    Private Enum ColIndex
        ''' <summary>
        ''' These values are grid column positions, so they must match the order of the Columns.Add
        ''' calls in the Report branch, where the ninth column (index 8) is Comment.
        ''' </summary>
        Station = 0
        Elevation = 1
        Comment = 8
    End Enum

    ''' <summary>
    ''' The command runs in fixed stages: pick the figure, choose the method, label the vertices,
    ''' then branch on the method. Both branches reach DrawClear and T.Commit, so the vertex labels
    ''' are cleared and any elevation changes are saved together.
    ''' </summary>
    Sub Grade()
        SetCommandHelp(ActEdt(), "")
        Dim FigPrompt As New PromptEntityOptions(vbLf & "DS> Select Figure: ")
        FigPrompt.SetRejectMessage(vbLf & "DS> Selection Error !")
        FigPrompt.AddAllowedClass(GetType(Polyline3d), True)
        FigPrompt.AddAllowedClass(GetType(Line), True)
        FigPrompt.AddAllowedClass(GetType(Polyline), True)
        FigPrompt.AddAllowedClass(GetType(Spline), True)
        Dim FigResult As PromptEntityResult = ActEdt.GetEntity(FigPrompt)

        If FigResult.Status = PromptStatus.OK Then
            Dim FigID As ObjectId = FigResult.ObjectId
            Dim MthPrompt As New PromptKeywordOptions(vbCrLf & "DS> Method ")
            MthPrompt.Keywords.Add("Elevations")
            MthPrompt.Keywords.Add("Grade")
            MthPrompt.Keywords.Add("Plane")
            MthPrompt.Keywords.Add("proJect")
            MthPrompt.Keywords.Add("Report")
            MthPrompt.Keywords.Default = CStr(RegGetValue("MapWorks", "FigGrdElv", "PrcMth", "Elevations"))
            Dim MthResult As PromptResult
            MthResult = ActEdt.GetKeywords(MthPrompt)
            If MthResult.Status = PromptStatus.OK Or MthResult.Status = PromptStatus.Keyword Then

                RegPutValue("MapWorks", "FigGrdElv", "PrcMth", MthResult.StringResult)

                Using T As Transaction = DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    Dim FigEnt As Entity
                    ' The figure is opened for write because the elevation methods pass FigEnt to
                    ' GenFigures.SetElevList. The Report path only reads it.
                    FigEnt = CType(T.GetObject(FigID, OpenMode.ForWrite), Entity)
                    Dim Figure As List(Of Vertex3d)
                    Figure = GenFigures.GetData(FigEnt)
                    Dim Count As Integer = 0
                    ' Labels are three quarters of the current text size. They are offset north
                    ' and east by that height so they do not sit on the plus marker.
                    Dim TxtHt As Double = TextSize(ActEdt) * 0.75
                    Dim Vertex As Vertex3d
                    For Each Vertex In Figure
                        DrawPlus(ActEdt, Vertex.Point, 8)
                        ' The index drawn here is the same zero-based index later echoed as
                        ' Begin/Ending Index, which lets the user relate picks to vertices.
                        DrawText(ActEdt, East(North(Vertex.Point, TxtHt), TxtHt), Count.ToString, TxtHt, , 4)
                        Count += 1
                    Next

                    ' Select Case True takes the first case whose expression is True, so Report is
                    ' handled apart and every other keyword falls to Case Else.
                    Select Case True

                        Case MthResult.StringResult.ToUpper = "REPORT"

                            ' Collect Points 
                            ' ~~~~~~~~~~~~~~
                            EchoString(ActEdt, "DS> Collecting Points ... ", False)
                            ' All survey points are loaded once before the loop, so each vertex
                            ' lookup searches this one list.
                            Dim AllPoints As List(Of SurveyPoint) = Points.GetAll
                            EchoString(ActEdt, "DS> Collecting Points ... Done.", True)

                            Using RptView As New DataGridView
                                With RptView
                                    .AllowUserToAddRows = False
                                    .RowHeadersVisible = False
                                    .Columns.Add("COL001", "Station")
                                    .Columns.Add("COL002", "Elevation")
                                    .Columns.Add("COL003", "Grade")
                                    .Columns.Add("COL004", "Slope")
                                    .Columns.Add("COL005", "Ratio")
                                    .Columns.Add("COL006", "H-Dist")
                                    .Columns.Add("COL007", "V-Dist")
                                    .Columns.Add("COL008", "S-Dist")
                                    .Columns.Add("COL009", "Comment")
                                End With

                                Dim TtlStart As Double
                                Dim RowStart As Double
                                Dim ElvStart As Double

                                Dim RowIndex As Integer = 0
                                Dim Elev As Double
                                Dim StaStr, ElvStr, SrhStr As String
                                Dim GrdStr, PctStr, RatStr, HDsStr, VDsStr, SDsStr As String
                                Dim CurrPoint As Point3d
                                For Index As Integer = 0 To Figure.Count - 1

                                    ' Set Srch String
                                    ' ~~~~~~~~~~~~~~~
                                    SrhStr = ""
                                    If AllPoints.Count > 0 Then
                                        Dim ListIndex As Integer
                                        ' A vertex whose position matches a survey point gets that
                                        ' point's Point value, plus its raw description in
                                        ' parentheses when valid, as its comment. With no points
                                        ' or no match the comment stays empty.
                                        ListIndex = PointList.IndexOf(AllPoints, Figure(Index).Point)
                                        If ListIndex > -1 Then
                                            With AllPoints(ListIndex)
                                                SrhStr = .Point
                                                If .RawDescription.IsValid Then
                                                    SrhStr &= " (" & .RawDescription & ")"
                                                End If
                                            End With

                                        End If
                                    End If

                                    CurrPoint = Figure(Index).Point
                                    Elev = CurrPoint.Z
                                    ' The first vertex only gets a data row at station 0.00. Each
                                    ' later vertex first adds a gradient row for the segment
                                    ' leading to it, so N vertices give 2N-1 rows.
                                    If RowIndex > 0 Then

                                        ' The station accumulates segment lengths along the
                                        ' figure, passing the previous vertex's bulge so arc
                                        ' segments count their curved length. DistH is therefore
                                        ' the length of this one segment, never negative, and zero
                                        ' only for repeated vertices.
                                        TtlStart += Distance(Figure(Index - 1).Point, Figure(Index).Point, Figure(Index - 1).Bulge)

                                        ' Calc Values
                                        ' ~~~~~~~~~~~
                                        Dim DistH As Double = TtlStart - RowStart
                                        Dim DistV As Double = Elev - ElvStart
                                        ' The slope distance combines the segment length with the
                                        ' elevation change. For example, DistH 50 and DistV 2 give
                                        ' 50.040.
                                        Dim DistS As Double = Math.Sqrt(Math.Pow(DistH, 2) + Math.Pow(DistV, 2))

                                        ' IIf evaluates both branches, but Double division by zero
                                        ' yields Infinity or NaN rather than throwing, and the
                                        ' condition then picks 0 (Infinity, INF:1, for the ratio of a
                                        ' level run). For example, DistH 50 and DistV
                                        ' 2 give 4.0%, 2.29° and 25:1.
                                        Dim PctReal As Double = IIf(DistH > 0, DistV / DistH * 100, 0)
                                        Dim AngReal As Double = IIf(DistH > 0, Rad2Deg(Math.Atan(DistV / DistH)), 0)
                                        Dim RatReal As Double = IIf(DistV <> 0, Math.Abs(DistH) / Math.Abs(DistV), Double.PositiveInfinity)

                                        PctStr = Format(PctReal, "0.0") & "%"
                                        GrdStr = Format(AngReal, "0.00") & "°"
                                        ' Ratios of 9999 or more also print INF:1, not just level
                                        ' runs. For example, DistH 50 and DistV 0.004 give 12500,
                                        ' which shows as INF:1.
                                        RatStr = IIf(RatReal < 9999, Format(RatReal, "0") & ":1", "INF:1")
                                        HDsStr = Format(DistH, "0.00")
                                        VDsStr = Format(DistV, "0.00")
                                        SDsStr = Format(DistS, "0.000")

                                        ' Add Gradient Row
                                        ' ~~~~~~~~~~~~~~~~
                                        RptView.Rows.Add("", "", PctStr, GrdStr, RatStr, HDsStr, VDsStr, SDsStr, "")
                                        ' Gradient rows grey out their empty station, elevation
                                        ' and comment cells. Data rows grey out columns 2 to 7, so
                                        ' each row leaves only its own values on white.
                                        RptView(ColIndex.Station, RptView.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                        RptView(ColIndex.Elevation, RptView.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                        RptView(ColIndex.Comment, RptView.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                    End If

                                    ' Add data row
                                    ' ~~~~~~~~~~~~
                                    StaStr = Format(TtlStart, "0.00")
                                    ' The elevation format groups thousands, so 1234.5 shows as
                                    ' 1,234.500.
                                    ElvStr = Format(Elev, "##,###.000")
                                    RptView.Rows.Add(StaStr, ElvStr, "", "", "", "", "", "", SrhStr)
                                    For Grd As Integer = 2 To 7
                                        RptView(Grd, RptView.Rows.Count - 1).Style.BackColor = Color.Gainsboro
                                    Next

                                    ' Set new previous
                                    ' ~~~~~~~~~~~~~~~~
                                    RowStart = TtlStart
                                    ElvStart = Elev
                                    RowIndex += 1
                                Next

                                ' The grid is only created for display and is disposed when the
                                ' Using block ends.
                                SupExtDataGrid.PromptOutput(RptView)
                            End Using

                        Case Else

                            ' Get Start and Ending position
                            ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                            Dim StrtPoint, EndPPoint As Point3d
                            ' OSMODE is saved and set to 1, which the echo calls EndPoint
                            ' snapping, so picks land on vertices. Every early exit jumps to
                            ' ExitCmd, which restores the saved value.
                            Dim Osmode As Short = CType(GetSystemVariable("OSMODE"), Short)
                            EchoString(ActEdt, "DS> Osnap set to EndPoint ...", True)
                            SetSystemVariable("OSMODE", 1)

                            Dim PntPrompt As PromptPointOptions
                            Dim PntResult As PromptPointResult


                            PntPrompt = New PromptPointOptions(vbCrLf & "DS> Figure Start Point (Enter for Beginning): ")
                            ' With AllowNone, Enter returns a non-OK status. Any non-OK result,
                            ' including a cancel, falls back to the first vertex, and the end
                            ' prompt likewise falls back to the last vertex.
                            PntPrompt.AllowNone = True
                            PntResult = ActEdt.GetPoint(PntPrompt)
                            If PntResult.Status = PromptStatus.OK Then
                                StrtPoint = PntResult.Value
                            Else
                                StrtPoint = Figure(0).Point
                            End If
                            If Not StrtPoint.IsValid Then GoTo ExitCmd
                            DrawTriangle(ActEdt, StrtPoint, 10)

                            PntPrompt = New PromptPointOptions(vbCrLf & "DS> Figure Ending Point (Enter for Last): ")
                            PntPrompt.AllowNone = True
                            PntResult = ActEdt.GetPoint(PntPrompt)
                            If PntResult.Status = PromptStatus.OK Then
                                EndPPoint = PntResult.Value
                            Else
                                EndPPoint = Figure(Figure.Count - 1).Point
                            End If
                            If Not EndPPoint.IsValid Then GoTo ExitCmd
                            DrawTriangle(ActEdt, EndPPoint, 10)

                            Dim StrtIndex, EndIndex As Integer

                            ' The picked points are matched against the vertex positions. A pick
                            ' that is not a vertex gives -1, and nothing is changed apart from the
                            ' message at the Else.
                            StrtIndex = Vertex3dList.IndexOf(Figure, StrtPoint)
                            EndIndex = Vertex3dList.IndexOf(Figure, EndPPoint)

                            EchoString(ActEdt, String.Format("DS> Begin Index: {0}, Ending Index: {1}", StrtIndex, EndIndex), True)

                            If StrtIndex > -1 AndAlso EndIndex > -1 Then

                                Select Case MthResult.StringResult.ToUpper

                                    Case "ELEVATIONS", "PROJECT"

                                        ' Get Starting and Ending Elevations
                                        ' ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                                        Dim StrtPrompt As New PromptDoubleOptions(vbCrLf & "DS> Starting Elevation:")
                                        StrtPrompt.AllowNone = True
                                        ' The default is the picked point's Z. Any status other
                                        ' than OK leaves through ExitCmd before any elevation is
                                        ' changed.
                                        StrtPrompt.DefaultValue = StrtPoint.Z
                                        Dim StrtResult As PromptDoubleResult = ActEdt.GetDouble(StrtPrompt)
                                        If StrtResult.Status <> PromptStatus.OK Then GoTo ExitCmd

                                        Dim EndPrompt As New PromptDoubleOptions(vbCrLf & "DS> Ending Elevation:")
                                        EndPrompt.AllowNone = True
                                        EndPrompt.DefaultValue = EndPPoint.Z
                                        Dim EndResult As PromptDoubleResult = ActEdt.GetDouble(EndPrompt)
                                        If EndResult.Status <> PromptStatus.OK Then GoTo ExitCmd

                                        ' The entered elevations are applied to the picked points,
                                        ' so the swap below and the PROJECT line both use the new
                                        ' values.
                                        SetElevAbsolute(StrtPoint, StrtResult.Value)
                                        SetElevAbsolute(EndPPoint, EndResult.Value)

                                        ' The loops below run upward by index. Swapping the points
                                        ' together with the indices keeps each entered elevation
                                        ' with its own vertex.
                                        If StrtIndex > EndIndex Then
                                            SwapWith(StrtPoint, EndPPoint)
                                            SwapWith(StrtIndex, EndIndex)
                                        End If

                                        If MthResult.StringResult.ToUpper = "ELEVATIONS" Then

                                            SetElevAbsolute(Figure(StrtIndex).Point, StrtPoint.Z)
                                            SetElevAbsolute(Figure(EndIndex).Point, EndPPoint.Z)

                                            ' Distance is a local Double that hides the function
                                            ' of the same name, which is why the calls below
                                            ' qualify it as SupExtMath.Distance.
                                            Dim DeltaElev As Double = EndPPoint.Z - StrtPoint.Z
                                            Dim Distance As Double = 0
                                            ' The total run length follows the figure between the
                                            ' two vertices, including arcs. When both picks are
                                            ' the same vertex, the loops run zero times, so
                                            ' Distance is never used as a divisor.
                                            For Itm As Integer = StrtIndex To EndIndex - 1
                                                Distance += SupExtMath.Distance(Figure(Itm).Point, Figure(Itm + 1).Point, Figure(Itm).Bulge)
                                            Next
                                            Dim DistFact As Double = 0
                                            For Idx As Integer = StrtIndex To EndIndex - 1

                                                ' Each vertex takes the elevation at its share of
                                                ' the run length. For example, with segments of 30
                                                ' and 70, start 100 and end 110, the middle vertex
                                                ' gets 100 + 10 × 30/100 = 103. The end vertex is
                                                ' not in this loop; it was set above.
                                                Dim Factor As Double = DistFact / Distance
                                                Dim IntpElev As Double = DeltaElev * Factor
                                                Dim NewElev As Double = StrtPoint.Z + IntpElev
                                                SetElevAbsolute(Figure(Idx).Point, NewElev)

                                                DistFact += SupExtMath.Distance(Figure(Idx).Point, Figure(Idx + 1).Point, Figure(Idx).Bulge)


                                            Next

                                        ElseIf MthResult.StringResult.ToUpper = "PROJECT" Then

                                            ' The Line is built only in memory from the two picked
                                            ' points with their entered elevations, and is
                                            ' disposed by Using without being added to the
                                            ' drawing.
                                            Using PrjLine As New Line(StrtPoint, EndPPoint)
                                                Dim ProjPoint As Point3d

                                                For Index As Integer = StrtIndex To EndIndex
                                                    ' Each vertex in the range, ends included, takes the
                                                    ' Z of the point SupExtLine.SnapPoint returns for it
                                                    ' on that line.
                                                    ProjPoint = SupExtLine.SnapPoint(PrjLine, Figure(Index).Point)
                                                    SetElevAbsolute(Figure(Index).Point, ProjPoint.Z)
                                                Next
                                            End Using

                                        End If

                                        ' The whole elevation list is written back, so vertices
                                        ' outside the picked range keep their elevations.
                                        GenFigures.SetElevList(FigEnt, Vertex3dList.Elevations(Figure))

                                    Case "GRADE"

                                        ' Get Starting Elevation
                                        ' ~~~~~~~~~~~~~~~~~~~~~~
                                        Dim StrtPrompt As New PromptDoubleOptions(vbCrLf & "DS> Starting Elevation:")
                                        StrtPrompt.AllowNone = True
                                        StrtPrompt.DefaultValue = StrtPoint.Z
                                        Dim StrtResult As PromptDoubleResult = ActEdt.GetDouble(StrtPrompt)
                                        If StrtResult.Status <> PromptStatus.OK Then GoTo ExitCmd


                                        ' The default slope uses the picked points' existing
                                        ' elevations, not the starting elevation just entered.
                                        Dim AziDist As Double = SupExtMath.Distance(StrtPoint, EndPPoint, False)
                                        Dim DifElev As Double = EndPPoint.Z - StrtPoint.Z

                                        ' Get Slope
                                        ' ~~~~~~~~~
                                        Dim SlpPrompt As New PromptDoubleOptions(vbCrLf & "DS> Percent Slope:")
                                        SlpPrompt.DefaultValue = DifElev / AziDist * 100
                                        Dim SlpResult As PromptDoubleResult = ActEdt.GetDouble(SlpPrompt)
                                        If SlpResult.Status <> PromptStatus.OK Then GoTo ExitCmd
                                        Dim GrdValue As Double = SlpResult.Value

                                        Dim ElvValue As Double = StrtResult.Value
                                        ' GRADE does not swap, so the grade always runs from the
                                        ' start pick toward the end pick in either index
                                        ' direction. For example, start 100 at 2% with a 25-unit
                                        ' segment gives 100.5 at the next vertex, and a negative
                                        ' percent falls.
                                        If StrtIndex < EndIndex Then
                                            For Index As Integer = StrtIndex To EndIndex
                                                SetElevAbsolute(Figure(Index).Point, ElvValue)
                                                If Index < EndIndex Then
                                                    Dim Dist As Double = SupExtMath.Distance(Figure(Index).Point, Figure(Index + 1).Point, Figure(Index).Bulge)
                                                    ElvValue += Dist * (GrdValue / 100)
                                                End If
                                            Next
                                        Else
                                            For Index As Integer = StrtIndex To EndIndex Step -1
                                                SetElevAbsolute(Figure(Index).Point, ElvValue)
                                                If Index > EndIndex Then
                                                    ' Walking backward, the segment from Index-1 to
                                                    ' Index carries the bulge stored on Index-1, the
                                                    ' lower-index vertex.
                                                    Dim Dist As Double = SupExtMath.Distance(Figure(Index).Point, Figure(Index - 1).Point, Figure(Index - 1).Bulge)
                                                    ElvValue += Dist * (GrdValue / 100)
                                                End If
                                            Next
                                        End If

                                        GenFigures.SetElevList(FigEnt, Vertex3dList.Elevations(Figure))

                                    Case "PLANE"

                                        Dim OsSnapZ As Short = CShort(GetSystemVariable("OSNAPZ"))
                                        ' OSNAPZ is forced to 0 so picked points keep their own Z,
                                        ' as the echo says. The saved value is written back at the
                                        ' end of this case.
                                        If OsSnapZ = 1 Then
                                            EchoString(ActEdt, "DS> OSNAPZ set to 0 (Use Z-value of picked point) ...", True)
                                            SetSystemVariable("OSNAPZ", 0)
                                        End If

                                        ' Get Plane
                                        ' ~~~~~~~~~
                                        Dim PltPrompt = New PromptPointOptions(vbCrLf & "DS> Plane Start: ")
                                        Dim PltResult As PromptPointResult = ActEdt.GetPoint(PltPrompt)
                                        If PltResult.Status = PromptStatus.OK Then

                                            DrawSquare(ActEdt, PltResult.Value, 10)
                                            EchoString(ActEdt, "", True)
                                            EchoString(ActEdt, "DS> Plane Start Elevation: " & PltResult.Value.Z.ToString("0.000"), True)

                                            Dim DirPrompt As New PromptPointOptions(vbCrLf & "DS> Plane Direction: ")
                                            ' The direction prompt rubber-bands from the plane
                                            ' start so the slope direction can be seen.
                                            DirPrompt.UseBasePoint = True
                                            DirPrompt.BasePoint = PltResult.Value
                                            Dim DirResult As PromptPointResult = ActEdt.GetPoint(DirPrompt)

                                            If DirResult.Status = PromptStatus.OK Then

                                                DrawSquare(ActEdt, DirResult.Value, 10)

                                                Dim PStrtPoint As Point3d = PltResult.Value
                                                Dim PEndPoint As Point3d = DirResult.Value
                                                Dim AziDist As Double = SupExtMath.Distance(PStrtPoint, PEndPoint, False)
                                                Dim DifElev As Double = PEndPoint.Z - PStrtPoint.Z

                                                ' Get Slope
                                                ' ~~~~~~~~~
                                                Dim SlpPrompt As New PromptDoubleOptions(vbCrLf & "DS> Percent Slope:")
                                                SlpPrompt.DefaultValue = DifElev / AziDist * 100
                                                Dim SlpResult As PromptDoubleResult = ActEdt.GetDouble(SlpPrompt)
                                                If SlpResult.Status = PromptStatus.OK Then
                                                    Dim PctSlope As Double = SlpResult.Value
                                                    ' The direction point's Z is reset so the rise over
                                                    ' AziDist matches the entered percent. For example,
                                                    ' start Z 50, AziDist 40 and 2.5% give 51.
                                                    SetElevAbsolute(PEndPoint, PStrtPoint.Z + (AziDist * (PctSlope / 100)))

                                                    Dim Azi As Double = Azimuth(PStrtPoint, PEndPoint)
                                                    ' Two points half the distance away on either side
                                                    ' of the direction point, at right angles to it and
                                                    ' at its Z, define with the plane start a plane that
                                                    ' slopes along the picked direction and is level
                                                    ' across it.
                                                    Dim PP1 As Point3d = PntPolar(PEndPoint, Azi + 270, AziDist * 0.5, PEndPoint.Z)
                                                    Dim PP2 As Point3d = PntPolar(PEndPoint, Azi + 90, AziDist * 0.5, PEndPoint.Z)

                                                    ' Only the index order matters here, because the
                                                    ' loop must run upward. StrtPoint and EndPPoint are
                                                    ' not used again in this case.
                                                    If StrtIndex > EndIndex Then
                                                        SwapWith(StrtPoint, EndPPoint)
                                                        SwapWith(StrtIndex, EndIndex)
                                                    End If

                                                    For Index As Integer = StrtIndex To EndIndex

                                                        Dim PP0 As Point3d = Figure(Index).Point
                                                        ' Two points at the vertex's XY with different fixed
                                                        ' Z values define a vertical line through the
                                                        ' vertex.
                                                        Dim PntA As Point3d = New Point3d(PP0.X, PP0.Y, 32000)
                                                        Dim PntB As Point3d = New Point3d(PP0.X, PP0.Y, 30000)

                                                        ' PP0 is passed last, and its Z after the call
                                                        ' becomes the vertex's new elevation.
                                                        SupExtMath.RayPlaneIntersect(PntA, PntB, PStrtPoint, PP1, PP2, PP0)
                                                        SetElevAbsolute(Figure(Index).Point, PP0.Z)

                                                    Next

                                                    GenFigures.SetElevList(FigEnt, Vertex3dList.Elevations(Figure))
                                                End If

                                            End If
                                        End If

                                        ' OSNAPZ is written back whether or not it was changed,
                                        ' including when a plane prompt was cancelled.
                                        SetSystemVariable("OSNAPZ", OsSnapZ)

                                End Select

                            Else
                                EchoString(ActEdt, "DS> One or more picked points are not vertices of selected figure !!!", True)
                            End If
' All GoTo exits land here, so OSMODE is restored before the markers are cleared and the
' transaction is committed.
ExitCmd:
                            SetSystemVariable("OSMODE", Osmode)
                    End Select

                    ' DrawClear runs on both the Report and elevation paths, after all prompts, so
                    ' the vertex labels and pick markers stay visible while the user chooses.
                    DrawClear(ActEdt)
                    T.Commit()
                End Using


            End If
        End If


    End Sub

End Module
