' Builds an EPA SWMM input file from polylines selected in the drawing, with one subcatchment per
' distinct polyline id. MakeInput runs in two phases. It first reads each selected object inside
' one transaction. It fills a sorted id list and three dictionaries keyed by that id: area, vertex
' list and attached attribute data. It then writes fixed option sections and one row per id into
' the SUBCATCHMENTS, SUBAREAS, INFILTRATION and Polygons sections, all in the same id order.
' FormatPoint splits a parenthesised, comma-separated coordinate string into formatted numbers,
' one per line.
Imports DotNetSupp
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenFormat

Module EpaSwmmCmdUtils
    ''' <summary>
    ''' Stops with no output when the selection is cancelled or nothing qualifies, and writes a file
    ''' only after the save dialog returns OK; an existing file is overwritten because the writer is
    ''' opened with append set to False.
    ''' </summary>
    Sub MakeInput()
        SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Polygon Objects ...", True)

        Dim FilterList As New List(Of Teigha.DatabaseServices.TypedValue)
        ' Group code 0 filters on entity type, and the comma-separated list lets any of the three
        ' listed types through the selection prompt.
        FilterList.Add(New Teigha.DatabaseServices.TypedValue(0, "AECC_CATCHMENT,AECC_FEATURE_LINE,LWPOLYLINE"))
        Dim objFilter As New IntelliCAD.EditorInput.SelectionFilter(FilterList.ToArray)

        Dim SS As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(objFilter)
        ' A cancelled or empty pick leaves Value as Nothing, so the command ends before any
        ' transaction is started.
        If SS.Value Is Nothing Then Exit Sub

        Dim SelIdList As List(Of Teigha.DatabaseServices.ObjectId) = New List(Of Teigha.DatabaseServices.ObjectId)(SS.Value.GetObjectIds())

        ' AreaIdNames decides which ids get rows and in what order; the dictionaries only supply
        ' values for ids found in it. Ids are uppercased before use, so the case-sensitive
        ' Contains check and the case-insensitive dictionaries agree.
        Dim AreaIdNames As List(Of String) = New List(Of String)
        Dim AreaValues As New Dictionary(Of String, Double)(StringComparer.CurrentCultureIgnoreCase)
        Dim AreaPoints As New Dictionary(Of String, List(Of Teigha.Geometry.Point3d))(StringComparer.CurrentCultureIgnoreCase)
        Dim AreaData As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.CurrentCultureIgnoreCase)

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating (" & SelIdList.Count & ") Objects ... ", False)
        DotNetSupp.GenSystem.DoEvents()

        Using ObjTrans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
            For Each TmpObjId As Teigha.DatabaseServices.ObjectId In SelIdList
                ' Default id is the entity handle in hexadecimal, so a handle of 255 becomes "FF";
                ' it is replaced below when a polyline carries a Name value.
                Dim AreaId As String = TmpObjId.Handle.Value.ToString("X").ToUpper
                Select Case TmpObjId.ObjectClass.Name
                    ' Only lightweight polylines add an area and vertices; other selected types
                    ' fall through with their handle as id and can add attribute data only.
                    Case "AcDbPolyline"
                        Dim ObjPLin As Teigha.DatabaseServices.Polyline = DirectCast(TmpObjId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead), Teigha.DatabaseServices.Polyline)
                        ' Tables are searched in the order TableList returns them, and the first
                        ' table holding a "Name" key sets the id; later tables are not checked.
                        For Each Table As String In EntityData.TableList(ObjPLin.ObjectId)
                            Dim DataDict As Dictionary(Of String, String) = EntityData.GetDataDict(ObjPLin.ObjectId, Table)
                            If DataDict.ContainsKey("Name") Then
                                AreaId = DataDict("Name").ToUpper : Exit For
                            End If
                        Next
                        ' When two polylines resolve to the same name, only the first one's area
                        ' and vertices are kept and later ones add nothing.
                        If Not AreaIdNames.Contains(AreaId) Then
                            AreaIdNames.Add(AreaId)
                            AreaValues.Add(AreaId, ObjPLin.Area)
                            AreaPoints.Add(AreaId, SupExtEntity.Points(ObjPLin, 0))
                        End If

                End Select

                ' Attribute data always comes from the first attached table, which need not be the
                ' table that supplied the Name, and the first object to reach an id keeps its data
                ' there.
                Dim TableList As List(Of String) = EntityData.TableList(TmpObjId)
                If TableList.Count > 0 AndAlso Not AreaData.ContainsKey(AreaId) Then
                    AreaData.Add(AreaId, EntityData.GetDataDict(TmpObjId, TableList.Item(0)))
                End If
            Next
            ' Commit ends the read phase; the export below works only from the collected lists and
            ' dictionaries, not from the drawing.
            ObjTrans.Commit()
        End Using

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Evaluating (" & SelIdList.Count & ") Objects ... Done.", True)
        DotNetSupp.GenSystem.DoEvents()

        ' Nothing qualified, for example when only non-polyline objects were picked, so no save
        ' dialog is shown.
        If AreaIdNames.Count = 0 Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Qualifying Items Found !!!", True) : Return
        End If

        ' Sorting here fixes the row order shared by every per-subcatchment section written below.
        AreaIdNames.Sort
        Using SaveDlg As New SaveFileDialog
            SaveDlg.Filter = "SWMM Input Files (*.inp)|*.inp"
            SaveDlg.Title = "Specify Output File"
            If SaveDlg.ShowDialog = DialogResult.OK Then
                ' One timestamp is taken so that start, report-start and end dates and times all
                ' carry the same value.
                Dim CmDate As Date = Now
                Dim Filename As String = SaveDlg.FileName
                Using writer As New IO.StreamWriter(Filename, False, System.Text.Encoding.Default)
                    'TITLE
                    writer.WriteLine("[TITLE]")
                    writer.WriteLine(";;Project Title/Notes")
                    writer.WriteLine("")
                    'OPTIONS
                    writer.WriteLine("[OPTIONS]")
                    ' LeftSet pads each keyword to a fixed width before the tab, keeping the value
                    ' column aligned in the text file.
                    writer.WriteLine(LeftSet(";;Option", 20, " ") & vbTab & "Value")
                    writer.WriteLine(LeftSet("FLOW_UNITS", 20, " ") & vbTab & "CFS")
                    writer.WriteLine(LeftSet("INFILTRATION", 20, " ") & vbTab & "HORTON")
                    writer.WriteLine(LeftSet("FLOW_ROUTING", 20, " ") & vbTab & "DYNWAVE")
                    writer.WriteLine(LeftSet("LINK_OFFSETS", 20, " ") & vbTab & "DEPTH")
                    writer.WriteLine(LeftSet("MIN_SLOPE", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("ALLOW_PONDING", 20, " ") & vbTab & "NO")
                    writer.WriteLine(LeftSet("SKIP_STEADY_STATE", 20, " ") & vbTab & "NO")
                    writer.WriteLine("")
                    ' Invariant culture keeps the month/day/year layout and ASCII digits
                    ' regardless of the user's regional settings.
                    writer.WriteLine(LeftSet("START_DATE", 20, " ") & vbTab & CmDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("START_TIME", 20, " ") & vbTab & CmDate.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("REPORT_START_DATE", 20, " ") & vbTab & CmDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("REPORT_START_TIME", 20, " ") & vbTab & CmDate.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("END_DATE", 20, " ") & vbTab & CmDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("END_TIME", 20, " ") & vbTab & CmDate.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
                    writer.WriteLine(LeftSet("SWEEP_START", 20, " ") & vbTab & "1/1")
                    writer.WriteLine(LeftSet("SWEEP_END", 20, " ") & vbTab & "12/31")
                    writer.WriteLine(LeftSet("DRY_DAYS", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("REPORT_STEP", 20, " ") & vbTab & "00:15:00")
                    writer.WriteLine(LeftSet("WET_STEP", 20, " ") & vbTab & "00:05:00")
                    writer.WriteLine(LeftSet("DRY_STEP", 20, " ") & vbTab & "01:00:00")
                    writer.WriteLine(LeftSet("ROUTING_STEP", 20, " ") & vbTab & "0:00:30")
                    writer.WriteLine(LeftSet("RULE_STEP", 20, " ") & vbTab & "00:00:00")
                    writer.WriteLine("")
                    writer.WriteLine(LeftSet("INERTIAL_DAMPING", 20, " ") & vbTab & "PARTIAL")
                    writer.WriteLine(LeftSet("NORMAL_FLOW_LIMITED", 20, " ") & vbTab & "BOTH")
                    writer.WriteLine(LeftSet("FORCE_MAIN_EQUATION", 20, " ") & vbTab & "H-W")
                    writer.WriteLine(LeftSet("VARIABLE_STEP", 20, " ") & vbTab & "0.75")
                    writer.WriteLine(LeftSet("LENGTHENING_STEP", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("MIN_SURFAREA", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("MAX_TRIALS", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("HEAD_TOLERANCE", 20, " ") & vbTab & "0")
                    writer.WriteLine(LeftSet("SYS_FLOW_TOL", 20, " ") & vbTab & "5")
                    writer.WriteLine(LeftSet("LAT_FLOW_TOL", 20, " ") & vbTab & "5")
                    writer.WriteLine(LeftSet("MINIMUM_STEP", 20, " ") & vbTab & "0.5")
                    writer.WriteLine(LeftSet("THREADS", 20, " ") & vbTab & "1")
                    'EVAPORATION
                    writer.WriteLine("")
                    writer.WriteLine("[EVAPORATION]")
                    writer.WriteLine(LeftSet(";;Data Source", 16, " ") & vbTab & "Parameters")
                    writer.WriteLine(";;--------------" & vbTab & "----------------")
                    writer.WriteLine(LeftSet("CONSTANT", 16, " ") & vbTab & "0.0")
                    writer.WriteLine(LeftSet("DRY_ONLY", 16, " ") & vbTab & "NO")
                    'SUBCATCHMENTS
                    writer.WriteLine("")
                    writer.WriteLine("[SUBCATCHMENTS]")
                    writer.WriteLine(LeftSet(";;Name", 16, " ") & vbTab & LeftSet("Rain Gage", 16, " ") & vbTab & LeftSet("Outlet", 16, " ") & vbTab & LeftSet("Area", 8, " ") & vbTab & LeftSet("%Imperv", 8, " ") & vbTab & LeftSet("Width", 8, " ") & vbTab & LeftSet("%Slope", 8, " ") & vbTab & LeftSet("CurbLen", 8, " ") & vbTab & LeftSet("SnowPack", 16, " "))
                    writer.WriteLine(";;--------------" & vbTab & "----------------" & vbTab & "----------------" & vbTab & "--------" & vbTab & "--------" & vbTab & "--------" & vbTab & "--------" & vbTab & "--------" & vbTab & "----------------")
                    ' The area divisor turns the drawing area into the Area column. 43560 is the
                    ' number of square feet in an acre; when the project UniVal is 6, the divisor
                    ' 4046.8594 is used instead.
                    Dim AreaDiv As Double = 1
                    If Project.SystemDetails("").UniVal = 6 Then
                        AreaDiv = 4046.8594
                    Else
                        AreaDiv = 43560
                    End If

                    For Each AreaName As String In AreaIdNames
                        Dim TmpStr As String = ""

                        ' With the 43560 divisor, a polyline area of 87120 gives 2, written as
                        ' "2.000" with three fixed decimals and a dot separator.
                        Dim TmpVal As Double = GenDouble.DivideBy(AreaValues.Item(AreaName), AreaDiv)
                        TmpStr = TmpVal.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)

                        Dim Pimpe As String = "0"
                        Dim PImpcTag As String = "%Imperv"
                        Dim Outle As String = "*"
                        Dim OutleTag As String = "Outlet"
                        Dim Slope As String = "0"
                        Dim SlopeTag As String = "%Slope"
                        Dim Width As String = "0"
                        Dim WidthTag = "Width"
                        ' Defaults are "0" for percent impervious, width and slope, and "*" for
                        ' the outlet; each one is replaced only when the attribute dictionary has
                        ' a key with exactly that tag.
                        If AreaData.ContainsKey(AreaName) Then
                            Dim DataDict As Dictionary(Of String, String) = AreaData.Item(AreaName)
                            If DataDict.ContainsKey(PImpcTag) Then
                                Pimpe = DataDict.Item(PImpcTag)
                            End If
                            If DataDict.ContainsKey(OutleTag) Then
                                Outle = DataDict.Item(OutleTag)
                            End If
                            If DataDict.ContainsKey(SlopeTag) Then
                                Slope = DataDict.Item(SlopeTag)
                            End If
                            If DataDict.ContainsKey(WidthTag) Then
                                Width = DataDict.Item(WidthTag)
                            End If
                        End If

                        ' Name and rain gage columns are padded to 18 rather than the header's 16,
                        ' and the rain gage is always "*".
                        writer.Write(LeftSet(AreaName, 18, " ") & vbTab)
                        writer.Write(LeftSet("*", 18, " ") & vbTab)
                        writer.Write(LeftSet(Outle, 16, " ") & vbTab)
                        writer.Write(LeftSet(TmpStr, 8, " ") & vbTab)
                        writer.Write(LeftSet(Pimpe, 8, " ") & vbTab)
                        writer.Write(LeftSet(Width, 8, " ") & vbTab)
                        writer.Write(LeftSet(Slope, 8, " ") & vbTab)
                        ' Curb length is always "0", and the snow pack column is left as blanks.
                        writer.Write(LeftSet("0", 12, " ") & vbTab)
                        writer.Write(StrDup(16, " "))
                        writer.WriteLine()
                    Next
                    'SUBAREAS
                    writer.WriteLine("")
                    writer.WriteLine("[SUBAREAS]")
                    ' Whatever is typed in the attribute data is not used here; every subcatchment
                    ' gets the same roughness, depression storage and routing values, and routes
                    ' to OUTLET with an empty PctRouted column.
                    writer.WriteLine(LeftSet(";;Subcatchment", 16, " ") & vbTab & LeftSet("N-Imperv", 10, " ") & vbTab & LeftSet("N-Perv", 10, " ") & vbTab & LeftSet("S-Imperv", 10, " ") & vbTab & LeftSet("S-Perv", 10, " ") & vbTab & LeftSet("PctZero", 10, " ") & vbTab & LeftSet("RouteTo", 10, " ") & vbTab & "PctRouted", 10)
                    writer.WriteLine(";;--------------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------")
                    For Each AreaName As String In AreaIdNames
                        writer.Write(LeftSet(AreaName, 16, " ") & vbTab)
                        writer.Write(LeftSet("0.016", 10, " ") & vbTab)
                        writer.Write(LeftSet("0.025", 10, " ") & vbTab)
                        writer.Write(LeftSet("0.1", 10, " ") & vbTab)
                        writer.Write(LeftSet("0.3", 10, " ") & vbTab)
                        writer.Write(LeftSet("1", 10, " ") & vbTab)
                        writer.Write(LeftSet("OUTLET", 10, " ") & vbTab)
                        writer.Write(StrDup(10, " "))
                        writer.WriteLine()
                    Next
                    'INFILTRATION
                    writer.WriteLine("")
                    writer.WriteLine("[INFILTRATION]")
                    writer.WriteLine(LeftSet(";;Subcatchment", 16, " ") & vbTab & LeftSet("Param1", 10, " ") & vbTab & LeftSet("Param2", 10, " ") & vbTab & LeftSet("Param3", 10, " ") & vbTab & LeftSet("Param4", 10, " ") & vbTab & LeftSet("Param5", 10, " "))
                    writer.WriteLine(";;--------------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------" & vbTab & "----------")
                    ' Five fixed parameter values per subcatchment, written with the HORTON
                    ' infiltration option set in OPTIONS above.
                    For Each AreaName As String In AreaIdNames
                        writer.Write(LeftSet(AreaName, 16, " ") & vbTab)
                        writer.Write(LeftSet("0.51", 10, " ") & vbTab)
                        writer.Write(LeftSet("0.50", 10, " ") & vbTab)
                        writer.Write(LeftSet("0.0018", 10, " ") & vbTab)
                        writer.Write(LeftSet("7", 10, " ") & vbTab)
                        writer.Write(LeftSet("0", 10, " "))
                        writer.WriteLine()
                    Next
                    'REPORT
                    writer.WriteLine("")
                    writer.WriteLine("[REPORT]")
                    writer.WriteLine(";;Reporting Options")
                    writer.WriteLine("SUBCATCHMENTS" & vbTab & "ALL")
                    writer.WriteLine("NODES" & vbTab & "ALL")
                    writer.WriteLine("LINKS" & vbTab & "ALL")
                    'TAGS
                    writer.WriteLine("")
                    writer.WriteLine("[TAGS]")
                    'MAP
                    writer.WriteLine("")
                    writer.WriteLine("[MAP]")
                    writer.WriteLine("DIMENSIONS" & vbTab & "0.000" & vbTab & "0.000" & vbTab & "10000.000" & vbTab & "10000.000")
                    writer.WriteLine("Units" & vbTab & "None")
                    'NODES
                    writer.WriteLine("")
                    ' Only headers are written for COORDINATES and VERTICES, because no nodes or
                    ' links are collected from the drawing.
                    writer.WriteLine("[COORDINATES]")
                    writer.WriteLine(LeftSet(";;Node", 16, " ") & vbTab & LeftSet("X-Coord", 18, " ") & vbTab & LeftSet("Y-Coord", 18, " "))
                    writer.WriteLine(";;--------------" & vbTab & "------------------" & vbTab & "------------------")
                    'LINKS
                    writer.WriteLine("")
                    writer.WriteLine("[VERTICES]")
                    writer.WriteLine(LeftSet(";;Link", 16, " ") & vbTab & LeftSet("X-Coord", 18, " ") & vbTab & LeftSet("Y-Coord", 18, " "))
                    writer.WriteLine(";;--------------" & vbTab & "------------------" & vbTab & "------------------")
                    'POLYGONS
                    writer.WriteLine("")
                    writer.WriteLine("[Polygons]")
                    writer.WriteLine(LeftSet(";;Subcatchment", 16, " ") & vbTab & LeftSet("X-Coord", 18, " ") & vbTab & LeftSet("Y-Coord", 18, " "))
                    writer.WriteLine(";;--------------" & vbTab & "------------------" & vbTab & "------------------")
                    ' Each subcatchment gets one row per vertex, in the order SupExtEntity.Points
                    ' returned them, and every row repeats the subcatchment name.
                    For Each AreaName As String In AreaIdNames
                        Dim PointList As List(Of Teigha.Geometry.Point3d) = AreaPoints.Item(AreaName)
                        For Each TmpPnt As Teigha.Geometry.Point3d In PointList
                            ' Coordinates use three fixed decimals in invariant culture, so
                            ' 12.3456 becomes "12.346" whatever the user's locale.
                            Dim TmpStrX As String = TmpPnt.X.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)
                            Dim TmpStrY As String = TmpPnt.Y.ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)
                            writer.Write(LeftSet(AreaName, 16, " ") & vbTab)
                            writer.Write(LeftSet(TmpStrX, 18, " ") & vbTab)
                            writer.Write(LeftSet(TmpStrY, 18, " "))
                            writer.WriteLine()
                        Next
                    Next
                    writer.Close()
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Turns a coordinate string such as "(1.5,2,3)" into three numbers on separate lines, each
    ''' formatted with the pattern FormatStr builds from NumDec.
    ''' </summary>
    Private Function FormatPoint(ByVal OrgStr As String, ByVal NumDec As Integer) As String
        Dim FmtStr As String = FormatStr(NumDec, False)

        OrgStr = OrgStr.Replace("(", "").Replace(")", "")
        OrgStr = OrgStr.Replace("'", "")

        ' Splitting on commas only means a value without commas yields a single line.
        Dim SplitStrs As List(Of String) = New List(Of String)(OrgStr.Split(","c))

        Dim NewStr As String = ""
        For Each TmpStr As String In SplitStrs
            ' A line break goes in before each value except when NewStr is not yet valid, so no
            ' separator is placed ahead of the first number.
            NewStr &= IIf(GenStrings.IsValid(NewStr), vbCrLf, "")
            NewStr &= ToDouble(TmpStr).ToString(FmtStr)
        Next

        Return NewStr

    End Function

End Module
