' Implements two interactive contour commands. One creates and inspects named groups of
' lightweight polylines. The other gives stepped elevations and a major or minor layer to
' polylines found along a picked line. Each command starts with a point prompt that offers
' keywords, does its drawing work inside one transaction, and reads its defaults from and saves
' the user's choices to the registry under MapWorks. Groups live in the drawing's group dictionary
' under the user's name prefixed with DSCG_, and each option finds them again by that prefixed
' key.
Imports System.Windows.Forms
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp


''' <summary>
''' Holds only shared subroutines with no fields of its own; every setting a command keeps between
''' runs is stored in the registry.
''' </summary>
Public Module PlcCmdUtils

    '---------------------------------------------------------
    ''' <summary>
    '''   Provides a means to create or manipulate groups of contours.
    '''   This routine can not use the global catch routine.
    ''' </summary>
    '''
    ''' <remarks>
    '''   Revision history
    ''' </remarks>
    '---------------------------------------------------------
    Public Sub ContourGroup()
        SetCommandHelp(SupExtEditor.ActEdt(), "")

        Dim pcpo As PromptPointOptions
        Dim pcpr As PromptPointResult
        Dim pcso As PromptStringOptions
        Dim pcsr As PromptResult
        Dim pcsf As SelectionFilter
        Dim selr As PromptSelectionResult
        Dim filt() As TypedValue
        Dim i1 As Int32
        Dim keyv, strv As String
        Dim dbDict As DBDictionary
        Dim dbGrpId As ObjectId
        Dim dbGrp As Group
        Dim keys As List(Of String)

        ' keyv first names the registry section for the remembered option and is later reused to
        ' hold the prefixed group key.
        keyv = "PlcGrpCmd"
        'Get key options
        pcpo = New PromptPointOptions(vbCrLf & "DS> Option")
        pcpo.Keywords.Add("Add")
        pcpo.Keywords.Add("Highlight")
        pcpo.Keywords.Add("List")
        pcpo.Keywords.Add("Report")
        pcpo.Keywords.Add("Ungroup")
        pcpo.Keywords.Add("Zoom")
        ' The last option chosen, read back from the registry with Add as the fallback, becomes
        ' the default keyword.
        pcpo.Keywords.Default = GenRegistry.RegGetValue("MapWorks", keyv, "PriOpt", "Add")
        pcpo.AllowNone = True
        ' The point prompt only offers keywords; a picked point or an empty reply matches no
        ' branch below, so the command ends without doing anything.
        pcpr = ActEdt().GetPoint(pcpo)

        If pcpr.Status = PromptStatus.Keyword Then
            ' The choice is saved before its sub-prompts run, so it stays the default even if the
            ' user cancels later.
            GenRegistry.RegPutValue("MapWorks", keyv, "PriOpt", pcpr.StringResult)
            Select Case pcpr.StringResult
                Case "Add"
                    'Get group name
                    pcso = New PromptStringOptions(vbCrLf & "DS> Group Name:")
                    pcsr = ActEdt().GetString(pcso)
                    ' Cancelling here, or at the selection below, leaves the drawing untouched
                    ' because no transaction has started yet.
                    If pcsr.Status <> PromptStatus.OK Then Exit Sub
                    'Select lwpolyline object(s)
                    filt = New TypedValue() {New TypedValue(DxfCode.Start, "LWPOLYLINE")}
                    pcsf = New SelectionFilter(filt)
                    selr = ActEdt().GetSelection(pcsf)
                    If selr.Status <> PromptStatus.OK Then Exit Sub
                    'Add new group
                    keyv = "DSCG_" & pcsr.StringResult
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        dbGrpId = ActDbs.GroupDictionaryId
                        dbDict = dbGrpId.GetObject(OpenMode.ForWrite)
                        ' If a group with this key already exists, the selection is discarded and
                        ' nothing is added, but the transaction still commits.
                        If SupExtGroup.Includes(dbDict, keyv) = False Then
                            ' The description records the creation time; the second argument makes
                            ' the group selectable.
                            dbGrp = New Group("Added: " & Now.ToString, True)
                            Try
                                ' The group is placed in the dictionary and registered with the
                                ' transaction before any members are added to it.
                                dbDict.SetAt(keyv, dbGrp)
                                trns.AddNewlyCreatedDBObject(dbGrp, True)
                                SupExtGroup.AddObjectIds(dbGrp, selr.Value.GetObjectIds)
                            Finally
                                If Not dbGrp Is Nothing Then dbGrp.Dispose()
                            End Try
                        End If
                        trns.Commit()
                    End Using
                Case "Highlight"
                    'Get group name
                    pcso = New PromptStringOptions(vbCrLf & "DS> Group Name:")
                    pcsr = ActEdt().GetString(pcso)
                    If pcsr.Status <> PromptStatus.OK Then Exit Sub
                    'Highlight the group
                    keyv = "DSCG_" & pcsr.StringResult
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        ' The name is checked against the list of all group names, so an unknown
                        ' name is skipped without any message; Report, Zoom and Ungroup use the
                        ' same check.
                        If GenStrings.Contains(SupExtGroup.GroupList, keyv, True) = True Then
                            SupExtGroup.GroupByName(keyv).SetHighlight(True)
                        End If
                        trns.Commit()
                    End Using
                Case "List"
                    'Show all groups containing contours
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        ' Every group name in the drawing is fetched, but only keys with the DSCG_
                        ' prefix become rows, so groups made elsewhere are left out.
                        keys = SupExtGroup.GroupList
                        Using dtgr = New DataGridView()
                            ' Tag holds a label for the grid: fixed text here, and the user's
                            ' group name in Report.
                            dtgr.Tag = "Contour Groups"
                            dtgr.AllowUserToAddRows = False
                            dtgr.RowHeadersVisible = False
                            dtgr.Columns.Add("COL000", "Name")
                            dtgr.Columns.Add("COL001", "Count")
                            For Each strv In keys
                                If strv.StartsWith("DSCG_") Then
                                    ' Count is the group's number of entities; Substring(5) drops
                                    ' the prefix, so DSCG_North appears as North.
                                    i1 = SupExtGroup.GroupByName(strv).NumEntities
                                    dtgr.Rows.Add(strv.Substring(5), i1)
                                End If
                            Next strv
                            ' Rows are sorted on the name column, index 0, before the grid is
                            ' output.
                            GenDataGrid.Sort(dtgr, 0, "A")
                            SupExtDataGrid.PromptOutput(dtgr)
                        End Using
                        trns.Commit()
                    End Using
                Case "Report"
                    'Get group name
                    pcso = New PromptStringOptions(vbCrLf & "DS> Group Name:")
                    pcsr = ActEdt().GetString(pcso)
                    If pcsr.Status <> PromptStatus.OK Then Exit Sub
                    'Report the group
                    keyv = "DSCG_" & pcsr.StringResult
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        If GenStrings.Contains(SupExtGroup.GroupList, keyv, True) = True Then
                            Dim grpx As Group
                            Dim dlst As List(Of ObjectId)
                            Dim iobj As ObjectId
                            Dim dpln As Polyline
                            Using dtgr = New DataGridView()
                                dtgr.Tag = pcsr.StringResult
                                dtgr.AllowUserToAddRows = False
                                dtgr.RowHeadersVisible = False
                                dtgr.Columns.Add("COL000", "Handle")
                                dtgr.Columns.Add("COL001", "Elevation")
                                ' Elevation is shown with two decimals and area with four, both
                                ' right-aligned, e.g. 96.5 appears as 96.50 and 12.3 as 12.3000.
                                dtgr.Columns(1).DefaultCellStyle.Format = "0.00"
                                dtgr.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                dtgr.Columns.Add("COL002", "Area")
                                dtgr.Columns(2).DefaultCellStyle.Format = "0.0000"
                                dtgr.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                grpx = SupExtGroup.GroupByName(keyv)
                                ' Member ids are copied into a list, and the loop then opens each
                                ' one for read.
                                dlst = New List(Of ObjectId)(grpx.GetAllEntityIds)
                                For Each iobj In dlst
                                    ' Each member is assigned to a Polyline; groups built by Add
                                    ' hold only lightweight polylines.
                                    dpln = iobj.GetObject(OpenMode.ForRead)
                                    ' The handle is shown in hexadecimal, e.g. a value of 673
                                    ' becomes 2A1.
                                    dtgr.Rows.Add(New Object() {iobj.Handle.Value.ToString("X"), dpln.Elevation, dpln.Area})
                                Next iobj
                                ' Rows are sorted on the elevation column, index 1, before output.
                                GenDataGrid.Sort(dtgr, 1, "D")
                                SupExtDataGrid.PromptOutput(dtgr)
                            End Using
                        End If
                        trns.Commit()
                    End Using
                Case "Zoom"
                    'Get group name
                    pcso = New PromptStringOptions(vbCrLf & "DS> Group Name:")
                    pcsr = ActEdt().GetString(pcso)
                    If pcsr.Status <> PromptStatus.OK Then Exit Sub
                    'Zoom to the group
                    keyv = "DSCG_" & pcsr.StringResult
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        If GenStrings.Contains(SupExtGroup.GroupList, keyv, True) = True Then
                            ' The extents are set by the first member and grow with each further member.
                            Dim exts As Extents3d = New Extents3d()
                            ' frst makes the first member replace the empty default extents
                            ' instead of being merged into them.
                            Dim frst As Boolean = True
                            Dim grpx As Group
                            Dim dlst As List(Of ObjectId)
                            Dim iobj As ObjectId
                            Dim dpln As Polyline
                            grpx = SupExtGroup.GroupByName(keyv)
                            dlst = New List(Of ObjectId)(grpx.GetAllEntityIds)
                            For Each iobj In dlst
                                dpln = iobj.GetObject(OpenMode.ForRead)
                                If frst Then exts = dpln.GeometricExtents Else exts.AddExtents(dpln.GeometricExtents)
                                frst = False
                            Next iobj
                            ' The zoom runs only when SupExtExtents3d.IsValid accepts the
                            ' collected extents; if the group has no members, the extents keep
                            ' their default value.
                            If SupExtExtents3d.IsValid(exts) = True Then
                                ActEdt().ZoomWindow(exts.MinPoint, exts.MaxPoint, 0.05)
                            End If
                        End If
                        trns.Commit()
                    End Using
                Case "Ungroup"
                    'Get group name
                    pcso = New PromptStringOptions(vbCrLf & "DS> Group Name:")
                    pcsr = ActEdt().GetString(pcso)
                    If pcsr.Status <> PromptStatus.OK Then Exit Sub
                    'Remove the group if it exists
                    'Do not remove the lwpolylione entities
                    keyv = "DSCG_" & pcsr.StringResult
                    Using trns = ActDbs().TransactionManager.StartTransaction()
                        If GenStrings.Contains(SupExtGroup.GroupList, keyv, True) = True Then
                            ' Only the group object is erased. Its member polylines stay in the
                            ' drawing. GroupByName opens it for read, so it is upgraded first.
                            Dim ungr As Group = SupExtGroup.GroupByName(keyv)
                            ungr.UpgradeOpen()
                            ungr.Erase()
                        End If
                        trns.Commit()
                    End Using
            End Select
        End If
    End Sub

    '---------------------------------------------------------
    ''' <summary>
    '''   Set change of elevations between contours.
    ''' </summary>
    '''
    ''' <remarks>
    '''   Revision history
    ''' </remarks>
    '---------------------------------------------------------
    Public Sub SetElevations()
        SetCommandHelp(SupExtEditor.ActEdt(), "")

        ' Settings come from the PlcSetElv registry section, with defaults of Up, 2.0, CONTMAJ and
        ' CONTMIN; they are written back only after a complete run.
        Dim keyv As String = "PlcSetElv"
        Dim actn As String = GenRegistry.RegGetValue("MapWorks", keyv, "PrcDir", "Up")
        Dim intv As Double = GenRegistry.RegGetValue("MapWorks", keyv, "PrcInt", 2.0)
        Dim lyrn As String = GenRegistry.RegGetValue("MapWorks", keyv, "LayMaj", "CONTMAJ")
        Dim lyrm As String = GenRegistry.RegGetValue("MapWorks", keyv, "LayMin", "CONTMIN")
        Dim done As Boolean = False

        ' The prompt repeats after each keyword, so settings can be changed several times; a first
        ' point or any cancel ends the loop.
        Do Until done = True
            ' The current settings are echoed on every pass, so the user sees the effect of each
            ' keyword.
            EchoString(ActEdt, String.Format("DS> Direction:{0}, Interval:{1}, Major:{2}, Minor:{3}", actn, intv.ToString("0.00"), lyrn, lyrm), True)
            Dim ppko As New PromptPointOptions(vbCrLf & "DS> Pick 1st Point or")
            ppko.Keywords.Add("Direction")
            ppko.Keywords.Add("Interval")
            ppko.Keywords.Add("Layers")
            Dim ppkr As PromptPointResult = ActEdt.GetPoint(ppko)
            Select Case ppkr.Status
                Case PromptStatus.Keyword
                    'Keyword entered
                    Select Case ppkr.StringResult
                        Case "Direction"
                            ' Up becomes Down, and any other value, including an unexpected stored
                            ' one, becomes Up.
                            actn = IIf(actn = "Up", "Down", "Up")
                        Case "Interval"
                            Dim prdo As New PromptDoubleOptions(vbCrLf & "DS> Contour Interval:")
                            prdo.AllowNone = True
                            prdo.DefaultValue = intv
                            Dim prdr As PromptDoubleResult = ActEdt.GetDouble(prdo)
                            ' Any status other than OK ends the command without saving; an
                            ' accepted interval applies to this run and is stored only if the run
                            ' completes.
                            If prdr.Status = PromptStatus.OK Then
                                intv = prdr.Value
                            Else
                                done = True
                            End If
                        Case "Layers"
                            ' done is set first and cleared only when both layer names are
                            ' entered, so cancelling either prompt ends the command and keeps the
                            ' old names.
                            done = True
                            Dim psto As New PromptStringOptions(vbCrLf & "DS> Major Contour Layer:")
                            psto.DefaultValue = lyrn
                            Dim pstr As PromptResult = ActEdt.GetString(psto)
                            If pstr.Status = PromptStatus.OK Then
                                Dim pstm As New PromptStringOptions(vbCrLf & "DS> Minor Contour Layer:")
                                pstm.DefaultValue = lyrm
                                Dim psmr As PromptResult = ActEdt.GetString(pstm)
                                If psmr.Status = PromptStatus.OK Then
                                    ' Both names are replaced together, so a partial entry never
                                    ' changes just one layer.
                                    lyrn = pstr.StringResult
                                    lyrm = psmr.StringResult
                                    done = False
                                End If
                            End If
                    End Select

                Case PromptStatus.OK
                    'Line segment enteeed
                    done = True
                    Dim ppto2 As New PromptPointOptions(vbCrLf & "DS> Pick 2nd Point: ")
                    ' Using the first point as the base point draws a rubber band while the second
                    ' point is picked.
                    ppto2.UseBasePoint = True
                    ppto2.BasePoint = ppkr.Value
                    Dim ppkr2 As PromptPointResult = ActEdt.GetPoint(ppto2)
                    If ppkr2.Status = PromptStatus.OK Then
                        Dim prdo As New PromptDoubleOptions(vbCrLf & "DS> First Elevation:")
                        Dim prdr As PromptDoubleResult = ActEdt.GetDouble(prdo)
                        If prdr.Status = PromptStatus.OK Then
                            ' Settings are stored only here, once both points and a first
                            ' elevation have been given.
                            GenRegistry.RegPutValue("MapWorks", keyv, "PrcDir", actn)
                            GenRegistry.RegPutValue("MapWorks", keyv, "PrcInt", intv)
                            GenRegistry.RegPutValue("MapWorks", keyv, "LayMaj", lyrn)
                            GenRegistry.RegPutValue("MapWorks", keyv, "LayMin", lyrm)
                            ' multp is five intervals, the spacing of major contours; an interval
                            ' of 2.0 gives 10.0.
                            Dim multp As Double = intv * 5.0
                            Dim basev As Double = prdr.Value
                            Dim dplns As New Dictionary(Of Point3d, ObjectId)
                            Using trns = ActDbs.TransactionManager.StartTransaction
                                ' FencePoints gets both picked points and the type name and
                                ' returns polylines keyed by Point3d; elevations are handed out
                                ' one interval apart, in the order the dictionary enumerates its
                                ' entries.
                                dplns = ActEdt.FencePoints(ppkr.Value, ppkr2.Value, "LWPOLYLINE")
                                If dplns.Count > 0 Then
                                    For Each pair As KeyValuePair(Of Point3d, ObjectId) In dplns
                                        ' Each polyline is opened for write because its layer,
                                        ' colour and elevation all change.
                                        Dim dpln As Polyline = pair.Value.GetObject(OpenMode.ForWrite)
                                        ' A contour goes on the major layer when its elevation is
                                        ' a multiple of five intervals, within rounding. With interval 2.0
                                        ' and first elevation 96.0, the contours get 96, 98, 100,
                                        ' 102; only 100 (100 Mod 10 = 0) lands on the major layer.
                                        dpln.LayerId = LayerAdd(ActDbs, IIf(Math.Abs(basev / multp - Math.Round(basev / multp)) < 0.000001, lyrn, lyrm), -1)
                                        ' Colour index 256 means ByLayer, so each contour takes
                                        ' the colour of the major or minor layer just assigned to
                                        ' it.
                                        dpln.ColorIndex = 256
                                        dpln.Elevation = basev
                                        ' Only the first letter is tested: Up adds the interval
                                        ' and anything else subtracts it, e.g. a first elevation
                                        ' of 100 going Down with an interval of 2 gives 100, 98,
                                        ' 96.
                                        If actn.StartsWith("U") Then
                                            basev = basev + intv
                                        Else
                                            basev = basev - intv
                                        End If
                                    Next pair
                                End If
                                ' The commit also runs when no polylines were found, in which case
                                ' nothing in the drawing has changed.
                                trns.Commit()
                            End Using
                        End If
                    End If

                ' Cancel, an empty reply or any other status ends the loop.
                Case Else
                    'Aborted
                    done = True
            End Select
        Loop
    End Sub

End Module
