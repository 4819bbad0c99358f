' Turns borehole block references in the drawing into point entities in model space. On load, the
' dialog lists the boreholes found in the drawing. The user then selects boreholes from that list
' or by picking them in the drawing, and each change rebuilds the field list from the columns of
' the selected boreholes' data tables. Accept works inside one transaction. For each selected
' borehole it either places one point per stratum and field on a layer named stratum_field, with Z
' set to an aggregated value, or drops one point per data row down the hole. The three option
' checkboxes are saved to and restored from the registry.
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports DotNetSupp
Imports TorneTix.GeoBoreSupport

Public Class GeoBorePoints
    ''' <summary>
    ''' First and last row index where a stratum name occurs in one borehole table; rows of other
    ''' strata lying between them fall inside the range too.
    ''' </summary>
    Private Structure RowIndex
        Dim BegInd As Integer
        Dim EndInd As Integer
    End Structure

    ''' <summary>
    ''' Scratch value for building the stratum index; being a structure, it is copied out of the
    ''' dictionary and must be written back after a change.
    ''' </summary>
    Private TmpInd As RowIndex
    ''' <summary>
    ''' While True, CorLst selection changes skip FieldsUpdate, so bulk selection rebuilds the field
    ''' list only once.
    ''' </summary>
    Private IsInit As Boolean = False

    Private ObjKey As String = "GeoBorPts"
    ''' <summary>
    ''' Borehole name to block reference id, filled on load and used to look up each selected list
    ''' entry.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)

    ''' <summary>
    ''' Does nothing with no borehole selected; field selection is required only while FldLst
    ''' reports enabled, and it reads disabled when SepPts has disabled its parent frame.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If (CorLst.SelectedItems.Count > 0) Then
            If (Not FldLst.Enabled Or FldLst.SelectedItems.Count > 0) Then
                ' Layers already prepared in this run, so each is created or emptied once and
                ' points from earlier boreholes are not cleared by DelOld.
                Dim LayLst As New List(Of String)

                ProgressInit(ActEdt, "Collecting: ", CorLst.SelectedItems.Count)

                Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim ModRec As BlockTableRecord = ModelSpace(ActDbs(), OpenMode.ForWrite)

                    For Each ItmKey As String In CorLst.SelectedItems
                        Dim KeyObj As ObjectId = WrkDic.Item(ItmKey)

                        EchoString(ActEdt, "DS> Processing Borehole [" & ItmKey & "]" & StrDup(10, " "), False)

                        Dim BorRef As BlockReference = KeyObj.GetObject(OpenMode.ForRead)
                        Dim HedDat As ResultBuffer = BorRef.GetXDataForApplication(GeoDatNam)

                        GeoBoreSupport.GetBoreHead(WrkDic.Item(ItmKey))

                        Dim BorRow As DataTable = GeoBoreSupport.GetBoreData(WrkDic.Item(ItmKey))

                        ' With neither option checked, no points are drawn but progress still
                        ' advances.
                        If (ConStr.Checked) Then
                            If (BorRow.Columns.Contains("Strata")) Then
                                Dim StaInd As New Dictionary(Of String, RowIndex)

                                ' Builds stratum ranges, e.g. Strata Clay, Clay, Sand gives Clay
                                ' {0,1} and Sand {2,2}.
                                For RowInd As Integer = 0 To BorRow.Rows.Count - 1
                                    Dim LayNam As String = ""

                                    If (Not IsDBNull(BorRow.Rows(RowInd).Item("Strata"))) Then
                                        LayNam = CStr(BorRow.Rows(RowInd).Item("Strata"))
                                    End If

                                    ' Rows whose strata value fails IsValid belong to no stratum.
                                    If (LayNam.IsValid()) Then
                                        If (Not StaInd.ContainsKey(LayNam)) Then
                                            TmpInd.BegInd = RowInd
                                            TmpInd.EndInd = RowInd
                                            StaInd.Add(LayNam, TmpInd)
                                        Else
                                            TmpInd = StaInd.Item(LayNam)
                                            TmpInd.EndInd = RowInd
                                            StaInd.Item(LayNam) = TmpInd
                                        End If
                                    End If
                                Next

                                For Each FldNam As String In FldLst.SelectedItems
                                    For Each LayObj As KeyValuePair(Of String, RowIndex) In StaInd
                                        Dim AvgVal As Double = 0.0
                                        Dim GetAvg As Boolean = False

                                        ' Thick sums thickness over the range, e.g. rows 1.2 and
                                        ' 0.8 give Z = 2.0.
                                        If (FldNam = "Thick") Then
                                            For RowInd As Integer = LayObj.Value.BegInd To LayObj.Value.EndInd
                                                AvgVal += CDbl(BorRow.Rows(RowInd).Item(FldNam))
                                            Next

                                            GetAvg = True
                                        ElseIf (FldNam = "Elevation") Then
                                            ' Elevation takes the minimum; starting at MaxValue
                                            ' lets the first row replace it, and every range has
                                            ' at least one row.
                                            AvgVal = Double.MaxValue

                                            For RowInd As Integer = LayObj.Value.BegInd To LayObj.Value.EndInd
                                                AvgVal = Math.Min(AvgVal, CDbl(BorRow.Rows(RowInd).Item(FldNam)))
                                            Next

                                            GetAvg = True
                                        Else
                                            ' Other fields give a thickness-weighted mean over
                                            ' rows holding a valid value, e.g. 10 at thickness 2
                                            ' and 20 at thickness 1 give 40 / 3 = 13.33.
                                            Dim RowThk As Double = 0.0
                                            Dim TotThk As Double = 0.0
                                            Dim SumThk As Double = 0.0
                                            Dim SumAtr As Double = 0.0

                                            For RowInd As Integer = LayObj.Value.BegInd To LayObj.Value.EndInd
                                                If (BorRow.Rows(RowInd).Item(FldNam).isvalid) Then
                                                    RowThk = CDbl(BorRow.Rows(RowInd).Item("Thick"))
                                                    SumAtr += RowThk * CDbl(BorRow.Rows(RowInd).Item(FldNam))
                                                    SumThk += RowThk
                                                End If

                                                TotThk += RowThk
                                            Next

                                            ' When no row in the stratum has a value, no point is
                                            ' drawn for that stratum and field.
                                            If (SumThk > 0.0) Then
                                                AvgVal = SumAtr / SumThk
                                                GetAvg = True
                                            End If
                                        End If

                                        If (GetAvg) Then
                                            ' Layer name joins stratum and field, e.g. Clay_Thick.
                                            Dim LayNam As String = LayObj.Key & "_" & FldNam

                                            ' A layer missing from the drawing is created; an
                                            ' existing one is emptied only when DelOld is checked.
                                            If (Not LayLst.Contains(LayNam)) Then
                                                If (Not LayerList(ActDbs, False).Contains(LayNam)) Then
                                                    LayerAdd(ActDbs, LayNam, -1)
                                                ElseIf (DelOld.Checked) Then
                                                    LayerEmpty(ActDbs, LayNam)
                                                End If

                                                LayLst.Add(LayNam)
                                            End If

                                            ' One point per borehole per layer, at the insertion
                                            ' X,Y with the aggregated value as elevation.
                                            Dim NewPos As New Point3d(BorRef.Position.X, BorRef.Position.Y, AvgVal)
                                            Dim NewPnt As ObjectId = ModRec.AddPoint(NewPos)
                                            Dim DrwPnt As DBPoint = NewPnt.GetObject(OpenMode.ForWrite)

                                            ' LayerAdd is used here for the layer id it returns.
                                            DrwPnt.LayerId = LayerAdd(ActDbs(), LayNam, -1)
                                        End If
                                    Next
                                Next
                            Else
                                EchoString(ActEdt, "DS> Borehole [" & ItmKey & "] contains no strata column!", True)
                            End If
                        ElseIf (SepPts.Checked) Then
                            ' Walks down from the insertion elevation, one point at the top of
                            ' each row, e.g. Z 100 with thicknesses 1.5 and 2.0 gives points at
                            ' 100 and 98.5. Layers are named code_Points and are never emptied in
                            ' this mode.
                            Dim ZVal As Double = BorRef.Position.Z

                            For RowInd As Integer = 0 To BorRow.Rows.Count - 1
                                Dim ItmCod As String = CStr(BorRow.Rows(RowInd).Item("Code"))
                                Dim ItmThk As String = CStr(BorRow.Rows(RowInd).Item("Thick"))
                                Dim ItmDsc As String = CStr(BorRow.Rows(RowInd).Item("Description"))

                                Dim ItmLen As Double = ToDouble(ItmThk)
                                Dim PntNam As String = ItmCod & "_Points"

                                Dim NewPos As New Point3d(BorRef.Position.X, BorRef.Position.Y, ZVal)
                                Dim NewPnt As ObjectId = ModRec.AddPoint(NewPos)
                                Dim DrwPnt As DBPoint = NewPnt.GetObject(OpenMode.ForWrite)

                                DrwPnt.LayerId = LayerAdd(ActDbs, PntNam, -1)
                                ZVal -= ItmLen
                            Next
                        End If

                        ProgressBump(ActEdt)
                    Next

                    ' Committed once after all boreholes; if an exception occurs first, the Using
                    ' block disposes the transaction uncommitted and nothing is kept.
                    ActTrn.Commit()
                End Using

                ProgressStop(ActEdt)

                Me.Close()
            Else
                MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            End If
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' IsInit holds back per-item field rebuilds until all entries are selected.
    ''' </summary>
    Private Sub CorAll_Click(sender As Object, e As EventArgs) Handles CorAll.Click
        IsInit = True

        For CorInd As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CorInd, True)
        Next

        FieldsUpdate()

        IsInit = False
    End Sub

    ''' <summary>
    ''' A single user selection change rebuilds the field list at once.
    ''' </summary>
    Private Sub CorLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CorLst.SelectedIndexChanged
        If (Not IsInit) Then
            FieldsUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as CorAll; with nothing selected, FieldsUpdate leaves the field list empty.
    ''' </summary>
    Private Sub CorNon_Click(sender As Object, e As EventArgs) Handles CorNon.Click
        IsInit = True

        For CorInd As Integer = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CorInd, False)
        Next

        FieldsUpdate()

        IsInit = False
    End Sub

    ''' <summary>
    ''' The field list has no change handler here, so no IsInit guard is needed.
    ''' </summary>
    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
        For FldInd As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(FldInd, True)
        Next
    End Sub

    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
        For FldInd As Integer = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(FldInd, False)
        Next
    End Sub

    ''' <summary>
    ''' Stores the three option states under the MapWorks key for this dialog.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ConStr", ConStr.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SepPts", SepPts.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If (DarkTheme(ActEdt)) Then SetDark(Me, AppSupport.AppUseBlu)

        If (Not Debugger.IsAttached) Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Restores options with defaults ConStr on, SepPts off, DelOld on.
        ConStr.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ConStr", True))
        SepPts.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SepPts", False))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))

        ' CoresInDrawing is called inside a transaction; list entries are the dictionary keys,
        ' sorted after loading.
        Using ActTrn As Transaction = ActDbs().TransactionManager.StartTransaction
            WrkDic = CoresInDrawing()

            If (WrkDic.Count > 0) Then
                For Each KeyItm As KeyValuePair(Of String, ObjectId) In WrkDic
                    CorLst.Items.Add(KeyItm.Key)
                Next

                CorLst.Sorted = True
            End If

            ActTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Separate-points mode uses no field or layer-clearing options, so their controls are
    ''' disabled.
    ''' </summary>
    Private Sub OutputChanged(sender As Object, e As EventArgs) Handles ConStr.CheckedChanged, SepPts.CheckedChanged
        FldFrm.Enabled = Not SepPts.Checked
        DelOld.Enabled = Not SepPts.Checked
    End Sub

    Private Sub SelDwg_Click(sender As Object, e As EventArgs) Handles SelDwg.Click
        ' The form is hidden so the user can pick in the drawing, and shown again afterwards
        ' whatever the prompt result.
        FormHide(ActEdt, Me, False)

        Dim SelFil As New List(Of TypedValue)

        EchoString(ActEdt, "DS> Select Boreholes Process ...", True)

        ' Only block inserts carrying GeoDatNam extended data are accepted.
        SelFil.Add(New TypedValue(DxfCode.Start, "INSERT"))
        SelFil.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, GeoDatNam))

        Dim SelFlt As SelectionFilter = New SelectionFilter(SelFil.ToArray)
        Dim SelSet As PromptSelectionResult = ActEdt.GetSelection(SelFlt)

        If (SelSet.Status = PromptStatus.OK) Then
            Dim SelIds As New List(Of ObjectId)(SelSet.Value.GetObjectIds)

            Using ActTrn As Transaction = ActDbs().TransactionManager.StartTransaction
                For Each KeyObj As ObjectId In SelIds
                    Dim BorRef As BlockReference = KeyObj.GetObject(OpenMode.ForRead)
                    Dim HedDat As ResultBuffer = BorRef.GetXDataForApplication(GeoDatNam)
                    ' The second xdata item holds text whose last ¦-separated part is the borehole
                    ' name, matched against list entries in upper case.
                    Dim HedHnd As String = CType(HedDat.AsArray(1), TypedValue).Value.ToString
                    Dim CorNam As String = SplitLast(HedHnd, "¦")

                    ' Picks only add to the current selection; each SetSelected also fires
                    ' FieldsUpdate because IsInit is not set here.
                    For CorInd As Integer = 0 To CorLst.Items.Count - 1
                        If (CorLst.Items.Item(CorInd) = CorNam.ToUpper) Then
                            CorLst.SetSelected(CorInd, True)
                        End If
                    Next
                Next

                ActTrn.Commit()
            End Using

            FieldsUpdate()
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Rebuilds the field list as the sorted union of column names across the selected boreholes;
    ''' clearing it drops any earlier field selection.
    ''' </summary>
    Private Sub FieldsUpdate()
        FldLst.Items.Clear()

        Dim ColLst As New List(Of String)

        For Each CorKey As String In CorLst.SelectedItems
            Dim BorTbl As DataTable = GeoBoreSupport.GetBoreData(WrkDic.Item(CorKey))

            For Each ColObj As System.Data.DataColumn In BorTbl.Columns
                If (Not ColLst.Contains(ColObj.ColumnName)) Then
                    ColLst.Add(ColObj.ColumnName)
                End If
            Next
        Next

        ColLst.Sort()

        FldLst.Items.AddRange(ColLst.ToArray)
    End Sub
End Class
