' Inserts chosen section blocks for one alignment into model space, stacking them upward from a
' picked starting point. Load restores saved settings, fills the alignment, layer and block lists,
' and then builds the section list. Choosing another alignment rebuilds that list in station order
' from the block names read at load. IsInit holds back the rebuild until those names exist. Accept
' places each checked block, moving the insert point by the block's extents, and closing the form
' saves the settings under ObjKey.
#Region "Imports"

Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports DotNetSupp
Imports IcCoreNet
Imports IcMgdNet
Imports IntelliCAD.EditorInput
Imports IntelliCAD.DatabaseServices

#End Region

Public Class SecInsert

#Region "Variables"

    ''' <summary>
    ''' Stays True until Load has filled BlkLst, so the AliLst handler does nothing while Load sets
    ''' the first alignment.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Block names read once at load; each rebuild of the section list filters this list rather
    ''' than the drawing.
    ''' </summary>
    Private BlkLst As List(Of String)

    ''' <summary>
    ''' Used both as the registry subkey for saved settings and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SecInsMul"

#End Region

    Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

        Dim tmpRes As Boolean = True

        Dim insX As Double = GenStrings.ToDouble(InsHor.Text)
        Dim insY As Double = GenStrings.ToDouble(InsVer.Text)
        ' The ceiling is fixed from the starting Y, so every column shares the same top limit.
        Dim maxY As Double = insY + GenStrings.ToDouble(MaxDis.Text)

        ' Only an exact 0,0 start asks for confirmation; answering No leaves the form open with
        ' nothing drawn.
        If insY = 0 And insX = 0 Then
            If MsgBox("The beginning insertion point coordinates are 0,0" & vbCrLf &
                      "so it appears that the starting point was not picked." & vbCrLf & vbCrLf &
                      "Do you wish to continue with these coordinates?",
                      MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                tmpRes = False
            End If
        End If

        If tmpRes Then
            Using tmpTrx As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim tmpBlk As BlockTable = tmpTrx.GetObject(ActDbs.BlockTableId, OpenMode.ForRead)
                Dim tmpMdl As BlockTableRecord = tmpTrx.GetObject(ModelSpace(ActDbs, OpenMode.ForWrite).Id, OpenMode.ForWrite)

                Dim tmpLay As ObjectId = LayerAdd(ActDbs, DrwLay.Text, 8)
                ' The target layer is thawed and unhidden so the inserted blocks show at once.
                With TryCast(tmpTrx.GetObject(tmpLay, OpenMode.ForWrite), LayerTableRecord)
                    .IsFrozen = False
                    .IsHidden = False
                End With

                ProgressInit(ActEdt, "Processing: ", SecLst.CheckedItems.Count)

                For Each tmpId As String In SecLst.CheckedItems
                    ' The insert point is taken before insY and insX advance for the next block.
                    Dim tmpIns As New Point3d(insX, insY, 0)

                    Dim tmpBrc As BlockTableRecord = tmpTrx.GetObject(tmpBlk.Item(tmpId), OpenMode.ForRead)
                    ' The block definition's extents give the height and width used to step to the
                    ' next insert point.
                    Dim tmpAoE As Extents3d = SupExtBlockRec.Extents(tmpBrc)

                    Using tmpBrf As BlockReference = New BlockReference(tmpIns, tmpBlk.Item(tmpId))
                        tmpBrf.SetDatabaseDefaults()
                        tmpBrf.LayerId = tmpLay
                        ' Colour index 256 makes each reference take its colour from the layer.
                        tmpBrf.ColorIndex = 256
                        tmpBrf.ScaleFactors = New Scale3d(1, 1, 1)

                        tmpMdl.AppendEntity(tmpBrf)
                        tmpTrx.AddNewlyCreatedDBObject(tmpBrf, True)
                    End Using

                    ' Method 0 stacks into columns. With a start Y of 0, MaxDis 500, gap 10 and
                    ' blocks 200 high, blocks go at 0 and 210 and then 420. That last top reaches
                    ' 620, past 500, so the next block starts a new column at 0. The overflowing
                    ' block itself stays where it was placed.
                    If DrwMth.SelectedIndex = 0 Then
                        If tmpIns.Y + tmpAoE.Height > maxY Then
                            ' The column step uses only the width of the block just placed, not
                            ' the widest block in the column.
                            insX = insX + tmpAoE.Width + GenStrings.ToDouble(GapDis.Text)
                            ' Y is reset from the form text because insY has already advanced.
                            insY = GenStrings.ToDouble(InsVer.Text)
                        Else
                            insY = insY + tmpAoE.Height + GenStrings.ToDouble(GapDis.Text)
                        End If
                    Else
                        insY = insY + tmpAoE.Height + GenStrings.ToDouble(GapDis.Text)
                    End If

                    ProgressBump(ActEdt)

                Next
                ProgressStop(ActEdt)

                ' Nothing is written unless the loop finishes; an exception leaves the Using block
                ' without a commit.
                tmpTrx.Commit()
            End Using

            Me.Close()
        End If

    End Sub

    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        If Not IsInit Then
            SecLst.Items.Clear()

            Dim tmpDct As New SortedDictionary(Of Double, String)

            For Each tmpBlk As String In BlkLst
                ' Section names are taken as alignment name, a space, then a station containing
                ' "+". "Main St 12+50.00" splits at the last space into "Main St" and "12+50.00".
                If tmpBlk.Contains("+") AndAlso tmpBlk.Contains(" ") Then
                    Dim tmpPos As Integer = tmpBlk.LastIndexOf(" ")

                    Dim tmpAli As String = tmpBlk.Substring(0, tmpPos)
                    Dim tmpNum As String = tmpBlk.Substring(tmpPos + 1)

                    ' Alignment names match without regard to case.
                    If tmpAli.ToUpper = AliLst.Text.ToUpper Then
                        ' Station text loses its "+" before parsing, so "12+50.00" sorts as
                        ' 1250.00. Of two blocks with the same station for one alignment only the
                        ' first is listed, and a station that is not numeric is skipped.
                        Dim tmpSta As Double
                        If Double.TryParse(tmpNum.Replace("+", ""), tmpSta) AndAlso Not tmpDct.ContainsKey(tmpSta) Then
                            tmpDct.Add(tmpSta, tmpBlk)
                        End If
                    End If
                End If
            Next

            If tmpDct.Count > 0 Then
                For Each tmpSta As KeyValuePair(Of Double, String) In tmpDct
                    SecLst.Items.Add(tmpSta.Value)
                Next
            End If

            ' Every section in the rebuilt list starts checked.
            SelAll_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub DrwMth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DrwMth.SelectedIndexChanged
        ' Only method 0 wraps into columns, so the maximum distance controls are enabled just for
        ' it.
        Dim disSta As Boolean = IIf(DrwMth.SelectedIndex = 0, True, False)

        MaxLbl.Enabled = disSta
        MaxDis.Enabled = disSta
        MaxPik.Enabled = disSta
    End Sub

    Private Sub GapPik_Click(sender As Object, e As EventArgs) Handles GapPik.Click

        ' The form is hidden so the distance can be picked in the drawing; a cancelled prompt
        ' leaves the gap text unchanged.
        FormHide(ActEdt, Me, False)

        Dim normOpt As New PromptDistanceOptions(vbCrLf & "DS> Gap Distance:")
        Dim normRes As PromptDoubleResult = ActEdt.GetDistance(normOpt)

        If normRes.Status = PromptStatus.OK Then
            GapDis.Text = normRes.Value.ToString("0.000")
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub InsPik_Click(sender As System.Object, e As System.EventArgs) Handles InsPik.Click

        FormHide(ActEdt, Me, False)

        Dim normOpt As New PromptPointOptions(vbCrLf & "DS> Pick Beginning Point:")
        Dim normRes As PromptPointResult = ActEdt.GetPoint(normOpt)

        If normRes.Status = PromptStatus.OK Then
            ' Only X and Y are kept, as text with three decimals; the picked Z is dropped.
            InsHor.Text = normRes.Value.X.ToString("0.000")
            InsVer.Text = normRes.Value.Y.ToString("0.000")
        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' The drawing method is saved as its display text and restored on load by assigning Text.
        RegPutValue("MapWorks", ObjKey, "DrwMth", DrwMth.Text)
        RegPutValue("MapWorks", ObjKey, "GapDis", GapDis.Text)
        RegPutValue("MapWorks", ObjKey, "MaxDis", MaxDis.Text)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)

    End Sub

    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        ' Stored values override these defaults only when the registry holds them.
        DrwMth.Text = RegGetValue("MapWorks", ObjKey, "DrwMth", DrwMth.Items(0))
        GapDis.Text = RegGetValue("MapWorks", ObjKey, "GapDis", "10.0")
        MaxDis.Text = RegGetValue("MapWorks", ObjKey, "MaxDis", "500.0")
        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Sections")

        Using tmpTrx As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim tmpAli As List(Of String) = Alignments.GetList
            If tmpAli.Count > 0 Then
                AliLst.Items.AddRange(tmpAli.ToArray)
                ' Setting the index raises SelectedIndexChanged, but IsInit is still True, so no
                ' list is built yet.
                AliLst.SelectedIndex = 0
            End If

            DrwLay.Items.AddRange(LayerList(ActDbs, False).ToArray)
            BlkLst = BlockList(ActDbs, False, False)
            tmpTrx.Commit()

        End Using

        IsInit = False
        ' Called directly because the earlier selection event was skipped; BlkLst now exists, so
        ' the section list can be built.
        AliLst_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub MaxPik_Click(sender As Object, e As EventArgs) Handles MaxPik.Click
        ' Works like GapPik, writing the picked distance into MaxDis.
        FormHide(ActEdt, Me, False)

        Dim normOpt As New PromptDistanceOptions(vbCrLf & "DS> Maximum Distance:")
        Dim normRes As PromptDoubleResult = ActEdt.GetDistance(normOpt)

        If normRes.Status = PromptStatus.OK Then
            MaxDis.Text = normRes.Value.ToString("0.000")
        End If

        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Also called with no sender after each rebuild to check every listed section.
    ''' </summary>
    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For tmpIdx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetItemChecked(tmpIdx, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For tmpIdx As Integer = 0 To SecLst.Items.Count - 1
            SecLst.SetItemChecked(tmpIdx, False)
        Next
    End Sub

End Class
