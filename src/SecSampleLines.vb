' Builds a list of sample stations along a chosen alignment, then draws a three-point
' cross-section line at each checked station. Load restores the saved settings, fills the
' alignment and layer lists, and then runs the selection handler so that AliInf is loaded. SmpAdd
' fills the grid from the begin and end stations, a fixed interval and the curve points. Accept
' can first erase the lines of the same series, then draws each checked row on the chosen layer
' and tags it with the alignment and the series name. All settings are written back when the form
' closes.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class SecSampleLines

    ' Declarations
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Stays Nothing until AliLst_SelectedIndexChanged runs with IsInit False; Accept and SmpAdd
    ''' both read its HorOid and BegSta.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Serves both as the registry subkey under "MapWorks" for the saved settings and as the help
    ''' topic key.
    ''' </summary>
    Private ObjKey As String = "SecSmpLin"

    ''' <summary>
    ''' Blank series names and empty grids are rejected before any transaction starts, so nothing is
    ''' drawn or erased in those cases.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Accept.Click

        If SerNam.Text.Length > 0 Then
            If SmpGrd.RowCount > 0 Then
                Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction

                    ' Initialize
                    Dim BlkTbRc As BlockTableRecord
                    Dim DrwLayId As ObjectId
                    Dim HorPln As Polyline

                    ' Set Objects
                    BlkTbRc = ModelSpace(ActDbs)
                    If DelOld.Checked = True Then
                        ' Erasing runs only once the DSMW_SECSMP app id exists, and then only for
                        ' the lines that GetSampleIds finds under this alignment and series name.
                        If HasAppId(ActDbs, "DSMW_SECSMP") = True Then

                            Dim SmpIds As Dictionary(Of Double, ObjectId) =
                                ComSections.GetSampleIds(AliInf.HorOid, SerNam.Text)
                            For Each SmpId In SmpIds
                                ObjectErase(ActDbs, SmpId.Value)
                            Next

                        End If
                    End If

                    ' Registered Application
                    RegAppAdd(ActDbs, "DSMW_SECSMP")

                    ' Set Layer
                    DrwLayId = LayerAdd(ActDbs, DrwLay.Text)
                    ' Opened for read inside the transaction, so it must be used only before
                    ' Commit; it supplies the centre vertex of each line.
                    HorPln = AliInf.HorOid.GetObject(OpenMode.ForRead)

                    ' Process Rows
                    ActEdt.ProgressInit("Processing:", SmpGrd.RowCount)
                    ' Grid columns follow SmpAdd: 0 is the include flag, 1 the station, 2 the left
                    ' offset and 3 the right offset; rows with column 0 unchecked only bump the
                    ' progress.
                    For I = 0 To SmpGrd.RowCount - 1
                        If SmpGrd(0, I).Value = True Then

                            ' Add Section Line
                            Dim Sta As Double = SmpGrd(1, I).Value
                            Dim MaxLft As Double = SmpGrd(2, I).Value
                            Dim MaxRgt As Double = SmpGrd(3, I).Value

                            ' Location
                            Dim AliDis = Sta - AliInf.BegSta
                            Dim Ctr3d = HorPln.PointAtDist(AliDis, True)

                            Dim North As Double
                            Dim East As Double

                            ' The left offset is passed negated and the right one positive. If
                            ' either location fails, Exit For stops all the remaining rows, but
                            ' the lines already drawn are still committed.
                            If Alignments.PointLocation(AliInf.HorOid, Sta, -MaxLft, North, East) Then
                                Dim Lft3d As New Point3d(East, North, 0.0)
                                If Alignments.PointLocation(AliInf.HorOid, Sta, +MaxRgt, North, East) Then
                                    Dim Rgt3d As New Point3d(East, North, 0.0)
                                    ' Vertex order is left, centre, right.
                                    Dim GeoLws As New List(Of Point3d)({Lft3d, Ctr3d, Rgt3d})
                                    Dim SecLin As Polyline = AddLwPolyline(BlkTbRc, GeoLws, Nothing)
                                    SecLin.LayerId = DrwLayId
                                    ' Tags the line with the alignment and series name, which lets
                                    ' GetSampleIds find it on a later run with DelOld checked.
                                    ComSections.SetSampleInfo(SecLin, New ComSections.SampleInfo With {
                                                                .AliOid = AliInf.HorOid, .SerNam = SerNam.Text})
                                Else
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If

                        End If
                        ActEdt.ProgressBump
                    Next

                    ' Commit
                    AcTrans.Commit()

                End Using
                ' Runs after the transaction is disposed, and the form closes only on this
                ' successful path.
                ActEdt.ProgressStop
                Me.Close()
            Else
                MsgBox("No Sample Rows Designated", vbExclamation, Me.Text)
            End If
        Else
            MsgBox("Series Name is Blank", vbExclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' During Load IsInit is True, so setting SelectedIndex there is ignored; Load calls this
    ''' handler directly once both lists are filled. The series name is reset to the alignment name
    ''' plus "-Samples" on each change.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AliLst.SelectedIndexChanged
        If Me.IsInit = False Then
            Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                Me.AliInf = Alignments.GetInfo(Me.AliLst.Text)
                Me.BegSta.Text = Me.AliInf.BegSta.ToString(MapDefault.AliStaFmt)
                Me.EndSta.Text = Me.AliInf.EndSta.ToString(MapDefault.AliStaFmt)
                Me.SerNam.Text = Me.AliLst.Text & "-Samples"
                AcTrans.Commit()
            End Using
        End If
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ActEdt.ShowHelp(Me.ObjKey)
    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel and Escape, so the settings are saved even when
    ''' nothing is drawn.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Save Registry Settings
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "StaInt", Me.StaInt.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "MaxLft", Me.MaxLft.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "MaxRgt", Me.MaxRgt.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DrwLay", Me.DrwLay.Text)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "SmpBeg", Me.SmpBeg.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "SmpEnd", Me.SmpEnd.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "SmpPcs", Me.SmpPcs.Checked)
        GenRegistry.RegPutValue("MapWorks", Me.ObjKey, "DelOld", Me.DelOld.Checked)
    End Sub

    ''' <summary>
    ''' Escape reaches the form only because Load sets KeyPreview.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Exit
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Color
        If ActEdt.DarkTheme = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ' Development
        If Debugger.IsAttached = False Then
            ' The title prefix is added only outside the debugger.
            Me.Text = "MapWorks " & Me.Text
        End If

        ' Form
        Me.StaInt.Text = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "StaInt", "50.0")
        Me.MaxLft.Text = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "MaxLft", "50.0")
        Me.MaxRgt.Text = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "MaxRgt", "50.0")
        Me.DrwLay.Text = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DrwLay", "Sections")
        ' The check boxes default to True when no saved value exists.
        Me.SmpBeg.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "SmpBeg", True)
        Me.SmpEnd.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "SmpEnd", True)
        Me.SmpPcs.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "SmpPcs", True)
        Me.DelOld.Checked = GenRegistry.RegGetValue("MapWorks", Me.ObjKey, "DelOld", True)

        Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Fill Combobox
            Dim StrLst As List(Of String)
            StrLst = Alignments.GetList
            If StrLst.Count > 0 Then
                Me.AliLst.Items.AddRange(StrLst.ToArray)
                Me.AliLst.SelectedIndex = 0
            End If

            ' Draw Layer
            StrLst = LayerList(ActDbs, False)
            Me.DrwLay.Items.AddRange(StrLst.ToArray)

            ' Commit
            AcTrans.Commit()
        End Using

        Me.IsInit = False
        AliLst_SelectedIndexChanged(Nothing, Nothing)

        ' Add Key Processing
        Me.KeyPreview = True

    End Sub

    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Check Count
        If Me.AliLst.Items.Count = 0 Then
            ' Lets the form finish painting before the message box. Accept stays disabled when the
            ' alignment list is empty.
            GenSystem.DoEvents()
            MsgBox("No Alignmentns Found", vbExclamation, Me.Text)
            Me.Accept.Enabled = False
        Else
            Me.Accept.Enabled = True
        End If
    End Sub

    Private Sub PikLft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PikLft.Click
        Dim DisOpt As New PromptDistanceOptions(vbNewLine & _
                                               "DS> Pick Left Distance:")
        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        If DisRes.Status = PromptStatus.OK Then
            ' The picked distance replaces the text, formatted to three decimals.
            Me.MaxLft.Text = DisRes.Value.ToString("0.000")
        End If
    End Sub

    Private Sub PikRgt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PikRgt.Click
        Dim DisOpt As New PromptDistanceOptions(vbNewLine & _
                                               "DS> Pick Right Distance:")
        Dim DisRes As PromptDoubleResult = ActEdt.GetDistance(DisOpt)
        If DisRes.Status = PromptStatus.OK Then
            Me.MaxRgt.Text = DisRes.Value.ToString("0.000")
        End If
    End Sub

    Private Sub SmpAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmpAdd.Click
        Dim SmpLst As New List(Of Double)
        ' The parsed values are cached in the Tag properties so the interval loop and the new rows
        ' reuse the same numbers.
        Me.MaxLft.Tag = GenStrings.ToDouble(Me.MaxLft.Text)
        Me.MaxRgt.Tag = GenStrings.ToDouble(Me.MaxRgt.Text)
        Me.StaInt.Tag = GenStrings.ToDouble(Me.StaInt.Text)
        ' Beginning
        If Me.SmpBeg.Checked = True Then
            SmpLst.Add(GenStrings.ToDouble(Me.BegSta.Text))
        End If
        ' Ending
        If Me.SmpEnd.Checked = True Then
            SmpLst.Add(GenStrings.ToDouble(Me.EndSta.Text))
        End If
        ' Interval
        Dim F As Double = GenDouble.RoundBy(GenStrings.ToDouble(Me.BegSta.Text), 0.0 + Me.StaInt.Tag)
        ' RoundBy gets +StaInt for the start and -StaInt for the end. The loop then steps from F
        ' to L, e.g. F 1050, L 1200 and StaInt 50 give 1050, 1100, 1150 and 1200.
        Dim L As Double = GenDouble.RoundBy(GenStrings.ToDouble(Me.EndSta.Text), 0.0 - Me.StaInt.Tag)
        For I As Double = F To L Step Me.StaInt.Tag
            SmpLst.Add(I)
        Next
        ' Previous
        If Me.SmpPcs.Checked = True Then
            Using AcTrans As Transaction = ActDbs.TransactionManager.StartTransaction
                Using OldCrv As Polyline = Alignments.GetPolyLine(Me.AliInf.HorOid)
                    ' CurveInfo keys are distances along the polyline; adding BegSta turns them
                    ' into stations.
                    Dim CurInf As List(Of KeyValuePair(Of Double, String)) = CurveInfo(OldCrv)
                    For Each P In CurInf
                        SmpLst.Add(Me.AliInf.BegSta + P.Key)
                    Next
                End Using
                ' Commit
                AcTrans.Commit()
            End Using
        End If
        ' Sort
        SmpLst.Sort()
        ' Each station is compared by exact equality with column 1 of the whole grid, including
        ' rows added earlier in this loop. This skips both duplicates within SmpLst and stations
        ' already listed from earlier clicks.
        For Each Sta In SmpLst
            Dim ExiRow As Boolean = False
            For I = 0 To Me.SmpGrd.RowCount - 1
                If Me.SmpGrd(1, I).Value = Sta Then
                    ExiRow = True
                    Exit For
                End If
            Next
            If ExiRow = False Then
                Me.SmpGrd.Rows.Add(New Object() {True, Sta, Me.MaxLft.Tag, Me.MaxRgt.Tag})
            End If
        Next
        ' Re-sorts the grid ascending by station, because new rows are appended after any existing
        ' rows.
        GenDataGrid.Sort(Me.SmpGrd, 1, "A")
    End Sub

End Class
