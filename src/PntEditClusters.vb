' Finds clusters of survey points in a chosen point group that lie within a search radius of one
' another. It merges each cluster either by adding one new point or by moving one kept point and
' deleting the rest. GrpLst_SelectedIndexChanged does all the analysis and writes the proposed
' changes into WrkGrd as rows flagged A (add), C (change) or X (delete), and the option controls
' rerun it. Accept_Click then reads the grid back and applies those rows to the drawing in one
' transaction. It uses TotLst from the last rebuild to find the points to change. The search
' radius is kept in the registry between sessions.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class PntEditClusters
    ''' <remarks>list of points used to </remarks>
    Private TotLst As List(Of SurveyPoint)

    ''' <remarks>string to hold the registry key</remarks>
    Private ObjKey As String = "PntEdtClu"

    ''' <summary>
    ''' Applies the grid rows in one transaction that is committed after the last row. Columns read
    ''' are 1 number, 5-7 new northing/easting/elevation and 11 description. An empty grid shows a
    ''' message and leaves the form open.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click

        'Check for Values in Results Grid
        If WrkGrd.Rows.Count > 0 Then
            ' Start a transaction
            Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction()

                'Delete Original Points
                For R = 0 To WrkGrd.RowCount - 1

                    'If New Mode is selected then create point
                    If PntNew.Checked Then
                        'Create Point
                        Dim NewPnt = New SurveyPoint
                        ' In new mode every row is an A row and the original points are left in
                        ' place; only the merged point is added.
                        NewPnt.Point = WrkGrd.Item(1, R).Value
                        NewPnt.Northing = WrkGrd.Item(5, R).Value
                        NewPnt.Easting = WrkGrd.Item(6, R).Value
                        NewPnt.Elevation = WrkGrd.Item(7, R).Value
                        NewPnt.RawDescription = WrkGrd.Item(11, R).Value
                        NewPnt.FullDescription = WrkGrd.Item(11, R).Value
                        Dim NewLst As New List(Of SurveyPoint) From {NewPnt}
                        ' Points.Add returns what it actually added, so a result shorter than the
                        ' one-item input means this point failed; the failure is echoed and the
                        ' loop carries on with the next row.
                        If Points.Add(NewLst, True, "").Count < NewLst.Count Then
                            EchoString(ActEdt, "DS> Error Adding Point [" & NewPnt.Point & "]", True)
                        End If

                        'Otherwise Delete Added/Mods & Delete Originals
                    Else
                        ' The cell Tag holds the ObjectId stored when the row was built; rows
                        ' flagged anything other than C or X are ignored here.
                        Dim Obj As ObjectId = WrkGrd.Item(0, R).Tag
                        'See if Original or Added
                        Select Case CStr(WrkGrd.Item(0, R).Value)
                            Case "C"
                                ' The SurveyPoint is found in TotLst by ObjectId. Its northing,
                                ' easting, elevation and both descriptions are then overwritten
                                ' from the new-value columns.
                                Dim CrdPnt = TotLst(PointList.IndexOf(TotLst, Obj))
                                CrdPnt.Northing = WrkGrd.Item(5, R).Value
                                CrdPnt.Easting = WrkGrd.Item(6, R).Value
                                CrdPnt.Elevation = WrkGrd.Item(7, R).Value
                                CrdPnt.RawDescription = WrkGrd.Item(11, R).Value
                                CrdPnt.FullDescription = WrkGrd.Item(11, R).Value
                                Points.Update(CrdPnt)
                            Case "X"
                                Points.Delete(Obj)
                        End Select
                    End If
                Next
                TRN.Commit()
            End Using
        Else
            MsgBox("Nothing to Process", vbExclamation, Text)
            Return
        End If

        'Close
        Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Columns 2-4 (original coordinates) and 8-10 (azimuth, distance, vertical) stay blank for A
    ''' rows, so they are hidden in new mode and shown otherwise.
    ''' </summary>
    Private Sub ColumnShow()
        Dim NewCol As New List(Of Integer)
        NewCol.AddRange({2, 3, 4, 8, 9, 10})
        For Each Col In NewCol
            If PntNew.Checked Then
                WrkGrd.Columns(Col).Visible = False
            Else
                WrkGrd.Columns(Col).Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Description matching changes which points may cluster together, so the grid is rebuilt.
    ''' </summary>
    Private Sub DesMat_CheckedChanged(sender As Object, e As EventArgs) Handles DesMat.CheckedChanged
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds once the radius box is validated, so clustering uses the finished text rather than
    ''' each keystroke.
    ''' </summary>
    Private Sub FndRad_Validated(sender As Object, e As EventArgs) Handles FndRad.Validated
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch and clusters greedily. Each pass takes the first remaining
    ''' point as reference and collects every other remaining point strictly closer than the radius,
    ''' optionally only those whose description matches ignoring case. Distance is measured to the
    ''' reference only. With radius 1.0, A-B at 0.8, B-C at 0.8 and A-C at 1.6, the pass gives
    ''' cluster {A,B}, and C waits for a later pass.
    ''' </summary>
    Private Sub GrpLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction()

            'Load custom list
            TotLst = Points.GetGroup(GrpLst.Text)

            'Make a copy of the list so we can delete working one
            Dim WrkLst As New List(Of SurveyPoint)(TotLst.ToArray)

            WrkGrd.Rows.Clear()
            'Check for Values in Working List
            If WrkLst.Count > 0 Then
                'Make a list of modifications so we can write it later
                'With grid on screen
                WrkGrd.SuspendLayout()
                ' New point numbers start at the group's next number and rise by one for each
                ' cluster added.
                Dim NewNum As Integer = Points.GetNext
                Dim RefPnts As New List(Of SurveyPoint)
                Dim FindRadius As Double = DotNetSupp.GenStrings.ToDouble(FndRad.Text)
                'Prepare for Process
                Cursor = Cursors.WaitCursor
                DotNetSupp.GenSystem.DoEvents()
                ' A lone remaining point cannot form a cluster, so the loop stops with one point
                ' left. Each pass removes at least the reference point, so the loop ends.
                Do Until WrkLst.Count <= 1
                    RefPnts.Clear()
                    RefPnts.Add(WrkLst(0))
                    WrkLst.Remove(RefPnts(0))                 'Process through point
                    Dim DelLst As New List(Of SurveyPoint)
                    Dim RefPnt As Point3d = RefPnts(0).Location
                    For Each Pnt In WrkLst
                        Dim Ok As Boolean = True
                        If DesMat.Checked Then ' Description Matches
                            If Pnt.FullDescription.ToUpper <> RefPnts(0).FullDescription.ToUpper Then
                                Ok = False
                            End If
                        End If
                        If Ok Then
                            If SupExtMath.Distance(RefPnt, Pnt.Location, False) < FindRadius Then
                                RefPnts.Add(Pnt)
                                DelLst.Add(Pnt)
                            End If
                        End If
                    Next
                    ' Matches are removed only after the For Each, because removing from WrkLst
                    ' while enumerating it would throw.
                    If DelLst.Count > 0 Then
                        For Each Del In DelLst
                            WrkLst.Remove(Del)
                        Next
                    End If
                    'Apply Changes
                    If RefPnts.Count > 1 Then
                        Dim DesStr As String = ""
                        ' LowIdx and HigIdx are positions in RefPnts, not point numbers. Both are used for
                        ' the number, coordinate and description rules.
                        Dim LowIdx = PointList.IndexOf(RefPnts, PointList.LowNumber(RefPnts))
                        Dim HigIdx = PointList.IndexOf(RefPnts, PointList.HighNumber(RefPnts))
                        ' PntHgh and PntNew both resolve to the highest-numbered point. KepIdx is read
                        ' only when existing points are kept.
                        Dim KepIdx As Integer = IIf(PntLow.Checked, LowIdx, HigIdx)
                        ' Combine mode joins trimmed descriptions with single spaces, skipping any
                        ' that already appear as a substring: TREE, TREE, OAK gives TREE OAK. A
                        ' blank description is always skipped, since every string contains the
                        ' empty string.
                        If DesCmb.Checked Then
                            For Each Pnt In RefPnts
                                Dim HldStr As String = Pnt.FullDescription.Trim
                                If Not DesStr.Contains(HldStr) Then
                                    DesStr &= IIf(DesStr.Length > 0, " ", "")
                                    DesStr &= Pnt.FullDescription.Trim
                                End If
                            Next
                        Else
                            If DesLon.Checked Then
                                DesStr = RefPnts(LowIdx).FullDescription
                            Else
                                DesStr = RefPnts(HigIdx).FullDescription
                            End If
                        End If
                        ' The extents box spans every cluster point, so MinPoint and MaxPoint
                        ' combine per-axis extremes and need not be any real point. For example,
                        ' (1,5,2) and (4,2,7) give MinPoint (1,2,2) and MaxPoint (4,5,7).
                        Dim Xnt As New Extents3d
                        For Each Pnt In RefPnts
                            Dim LocPnt = Pnt.Location
                            Xnt.AddPoint(LocPnt)
                        Next
                        Dim CtrPnt As Point3d = SupExtExtents3d.Center(Xnt)
                        'Coordinates in order of High/Low Precedence
                        Dim CrdPnt As New Point3d
                        ' Position and elevation are chosen independently, so the low-number
                        ' point's X/Y can be paired with the extents' highest Z. If no coordinate
                        ' option is checked, CrdPnt stays at the origin.
                        If CrdAvg.Checked Then
                            CrdPnt = CtrPnt
                        ElseIf CrdLon.Checked Then
                            CrdPnt = RefPnts(LowIdx).Location
                        ElseIf CrdHin.Checked Then
                            CrdPnt = RefPnts(HigIdx).Location
                        ElseIf CrdLov.Checked Then
                            CrdPnt = Xnt.MinPoint
                        ElseIf CrdHiv.Checked Then
                            CrdPnt = Xnt.MaxPoint
                        End If
                        If ElvAvg.Checked Then
                            SupExtPoint3d.SetElevAbsolute(CrdPnt, CtrPnt.Z)
                        ElseIf ElvLon.Checked Then
                            SupExtPoint3d.SetElevAbsolute(CrdPnt, RefPnts(LowIdx).Location.Z)
                        ElseIf ElvHin.Checked Then
                            SupExtPoint3d.SetElevAbsolute(CrdPnt, RefPnts(HigIdx).Location.Z)
                        ElseIf ElvLov.Checked Then
                            SupExtPoint3d.SetElevAbsolute(CrdPnt, Xnt.MinPoint.Z)
                        ElseIf ElvHiv.Checked Then
                            SupExtPoint3d.SetElevAbsolute(CrdPnt, Xnt.MaxPoint.Z)
                        End If
                        'Points to Add
                        If PntNew.Checked Then
                            Dim Num = NewNum
                            ' One A row per cluster: the new northing (Y), easting (X) and
                            ' elevation go in columns 5-7 and the merged description in column 11.
                            WrkGrd.Rows.Add("A", Num.ToString, "", "", "", CrdPnt.Y, CrdPnt.X, CrdPnt.Z, "", "", "", DesStr)
                            NewNum += 1
                            'Else Update List of New/Old with proper line from low/high checking
                        Else
                            For R = 0 To RefPnts.Count - 1
                                Dim RefSrv = RefPnts(R)
                                Dim Loc = RefSrv.Location
                                ' Points whose number is not numeric get no row, so Accept neither
                                ' deletes nor moves them.
                                If IsNumeric(RefSrv.Point) Then
                                    'If this is not a centermost point delete else Update
                                    If R <> KepIdx Then
                                        ' Every point other than the kept one becomes an X row
                                        ' showing its current position in columns 2-4, coloured
                                        ' red across all cells.
                                        WrkGrd.Rows.Add("X", RefSrv.Point, Loc.Y, Loc.X, Loc.Z, "", "", "", "", "", "", DesStr)
                                        For I = 0 To WrkGrd.Columns.Count - 1
                                            WrkGrd.Item(I, WrkGrd.RowCount - 1).Style.ForeColor = Color.Red
                                        Next
                                    Else
                                        ' The kept point's C row carries the azimuth, horizontal
                                        ' distance and vertical change from its current location
                                        ' to the chosen position, for review before Accept.
                                        Dim Angle = DotNetSupp.GenFormat.FmtDmsAng(SupExtMath.Azimuth(Loc, CrdPnt), 0)
                                        Dim Dist = SupExtMath.Distance(Loc, CrdPnt, False)
                                        Dim VerT = CrdPnt.Z - Loc.Z
                                        WrkGrd.Rows.Add("C", RefSrv.Point, Loc.Y, Loc.X, Loc.Z, CrdPnt.Y, CrdPnt.X, CrdPnt.Z, Angle, Dist, VerT, DesStr)
                                    End If
                                    ' Tagging the flag cell with the ObjectId is what lets
                                    ' Accept_Click delete or update this point later.
                                    WrkGrd.Item(0, WrkGrd.RowCount - 1).Tag = RefSrv.ObjectId
                                End If
                            Next
                        End If
                    End If
                Loop
                Cursor = Cursors.Default
                DotNetSupp.GenSystem.DoEvents()
            End If
            'Get Rid of any Blue Highlights
            WrkGrd.CurrentCell = Nothing
            WrkGrd.ResumeLayout()
            TRN.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' The form is hidden while GroupMakeTemp runs and shown again afterwards; when GroupMakeTemp
    ''' returns False the list and grid are left unchanged.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me, False)

        'Create Temporary Group of Points
        Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction()
            If Points.GroupMakeTemp Then
                DotNetSupp.GenForms.CheckAdd(GrpLst, "TempPointGroup")
                ' A group already selected raises no change, so the grid is rebuilt here.
                If GrpLst.Text = "TempPointGroup" Then GrpLst_SelectedIndexChanged(Nothing, Nothing) Else GrpLst.Text = "TempPointGroup"
            End If
            TRN.Commit()
        End Using

        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Only the search radius text is saved; the merge options are not.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Write Values to Registry
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "FndRad", FndRad.Text)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Check Theme
        If SupExtEditor.DarkTheme(ActEdt) Then
            DotNetSupp.GenForms.SetDark(Me, AppUseBlu)
        End If

        'Set Caption if Not Running under Debugger
        If Not Debugger.IsAttached Then
            Text = My.Application.Info.ProductName & " " & Text
        End If

        'Fill Controls with Previous Values
        FndRad.Text = CStr(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "FndRad", "1.0"))

        ' Start a transaction and load combo box and labels
        Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction()
            'Load Point Groups
            Dim GrpAry = Points.GroupNames
            ' Setting SelectedIndex raises SelectedIndexChanged, so the first group's grid is
            ' built during load. Accept stays disabled when the drawing has no groups.
            If GrpAry.Count > 0 Then
                GrpLst.Items.AddRange(GrpAry.ToArray)
                PntGrp.Items.AddRange(GrpAry.ToArray)
                GrpLst.SelectedIndex = 0
                Accept.Enabled = True
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Any option change rebuilds the whole grid, because row flags, new numbers, positions and
    ''' descriptions all depend on the options.
    ''' </summary>
    Private Sub ParametersChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PntNew.CheckedChanged, PntHgh.CheckedChanged, PntLow.CheckedChanged, ElvHin.CheckedChanged, ElvLon.CheckedChanged, ElvAvg.CheckedChanged, CrdHin.CheckedChanged, CrdLon.CheckedChanged, CrdAvg.CheckedChanged, ElvHiv.CheckedChanged, ElvLov.CheckedChanged, CrdHiv.CheckedChanged, CrdLov.CheckedChanged, DesHin.CheckedChanged, DesLon.CheckedChanged, DesCmb.CheckedChanged
        GrpLst_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' PntNew, PntLow and PntHgh are also handled by ParametersChanged; these handlers only adjust
    ''' which columns are visible.
    ''' </summary>
    Private Sub PntNew_CheckedChanged(sender As Object, e As EventArgs) Handles PntNew.CheckedChanged
        'Hide Columns
        ColumnShow()
    End Sub

    Private Sub PntLow_CheckedChanged(sender As Object, e As EventArgs) Handles PntLow.CheckedChanged
        'Hide Columns
        ColumnShow()
    End Sub

    Private Sub PntHgh_CheckedChanged(sender As Object, e As EventArgs) Handles PntHgh.CheckedChanged
        'Hide Columns
        ColumnShow()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' The toolbar exports send the grid as built by the last rebuild, including whatever rows the
    ''' current options produced.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrCpy.Click
        DotNetSupp.GenDataGrid.SendToClipboard(WrkGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        DotNetSupp.GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub

    Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrSav.Click
        DotNetSupp.GenDataGrid.SendToFile(WrkGrd)
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(WrkGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrWrd.Click
        DotNetSupp.GenDataGrid.SendToWord(WrkGrd, False)
    End Sub

End Class
