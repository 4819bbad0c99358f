' Moves a chosen group of survey points by one of four transforms (match, rotate, scale,
' translate) and writes the results back to the drawing. Loading reads all drawing points and the
' group names, and choosing a group fills GrpPts and clears the result grid. Each Process button
' turns its inputs into a base point before and after (OldBas, NewBas), a rotation UseAng and a
' scale UseScl. ShowFactors then displays these values, and CalcGrid fills ResGrd with old and new
' coordinates. Accept copies the grid's new coordinates onto the matching group points and updates
' them, so a Process must run after the last group choice for anything to be written.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Partial Public Class PntEditTransform

    ''' <summary>
    ''' Base point before the transform; each group point is placed again by its azimuth and
    ''' distance from here.
    ''' </summary>
    Private OldBas As Point3d
    ''' <summary>
    ''' Where OldBas lands after the transform; the rotate and scale modes set it equal to OldBas.
    ''' </summary>
    Private NewBas As Point3d
    ''' <summary>
    ''' Angle added to each point's azimuth from OldBas; zero means no rotation.
    ''' </summary>
    Private UseAng As Double = 0.0
    ''' <summary>
    ''' Multiplier on each point's distance from OldBas; 1 leaves distances unchanged.
    ''' </summary>
    Private UseScl As Double = 1.0

    ''' <summary>
    ''' Every point in the drawing, used to turn point names typed in the text boxes into locations.
    ''' </summary>
    Private AllPts As List(Of SurveyPoint)
    ''' <summary>
    ''' Points of the selected group; only these are transformed and written back, and CalcGrid does
    ''' nothing while this is Nothing.
    ''' </summary>
    Private GrpPts As List(Of SurveyPoint)

    ''' <summary>
    ''' Registry key for the saved options, and the topic passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "PntTrnFrm"


    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim ObjId As ObjectId, Indx As Integer, PtObj As SurveyPoint
        ' Each row's Tag holds the ObjectId set by CalcGrid. It is used instead of the row index
        ' because CalcGrid sorts the grid after filling it.
        If ResGrd.RowCount>0 Then
            Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim UpdPts = New List(Of SurveyPoint)
                For Rnum = 0 To ResGrd.RowCount - 1
                    ObjId = ResGrd.Rows(Rnum).Tag
                    Indx = PointList.IndexOf(GrpPts, ObjId)
                    PtObj = GrpPts(Indx)
                    ' Values come from the grid cells as they stand, not from a fresh calculation.
                    PtObj.Northing = ResGrd.Item("NewNor", Rnum).Value
                    PtObj.Easting = ResGrd.Item("NewEas", Rnum).Value
                    PtObj.Elevation = ResGrd.Item("NewElv", Rnum).Value
                    UpdPts.Add(PtObj)
                Next
                ' A failed update only echoes a message; the form still closes and the transaction
                ' is still committed.
                If Not Points.Update(UpdPts) Then EchoString(ActEdt, "DS> Error updating one or more points !!!")
                Me.Close()
                TR.Commit()
            End Using
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GrpLst.SelectedIndexChanged
        Using trx As Transaction = ActDbs.transactionmanager.StartTransaction
            Cursor = Cursors.WaitCursor
            GenSystem.DoEvents()
            ' The grid is not recalculated here. Rows from the previous run are cleared, and new
            ' ones appear when a Process button is pressed.
            ResGrd.Rows.Clear()
            ' Replacing GrpPts makes any earlier result stale, and clearing ResGrd above keeps
            ' Accept from writing rows computed for another group.
            GrpPts = Points.GetGroup(GrpLst.Text)
            Cursor = Cursors.Default
            GenSystem.DoEvents()
        End Using
    End Sub

    ''' <summary>
    ''' The form is hidden while GroupMakeTemp runs and shown again afterwards. Only when a
    ''' temporary group is made is it listed, selected, and Accept enabled.
    ''' </summary>
    Private Sub GrpTmp_Click(sender As Object, e As EventArgs) Handles GrpTmp.Click
        FormHide(ActEdt, Me)
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            If Points.GroupMakeTemp Then
                GenForms.CheckAdd(GrpLst, "TempPointGroup")
                ' Setting Text selects the item in this DropDownList, which reloads GrpPts through
                ' SelectedIndexChanged; when it is already selected, the handler is called here.
                If GrpLst.Text = "TempPointGroup" Then GrpLst_SelectedIndexChanged(Nothing, Nothing) Else GrpLst.Text = "TempPointGroup"
                Accept.Enabled = True
            End If
            TR.Commit()
        End Using
        FormShow(ActEdt, Me)
    End Sub

    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Cancel.Focus()
    End Sub

    ''' <summary>
    ''' Saves the four mode options and the elevation option so MainForm_Load can restore them next
    ''' time.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "MatOpt", MatOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "RotOpt", RotOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "SclOpt", SclOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "TrnOpt", TrnOpt.Checked)
        RegPutValue("MapWorks", ObjKey, "AdjElv", AdjElv.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' Defaults on first use are Match and elevation adjustment on, the other modes off. A
        ' change in Checked raises CheckedChanged, which runs GrayUnused.
        MatOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "MatOpt", True))
        RotOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "RotOpt", False))
        SclOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SclOpt", False))
        TrnOpt.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TrnOpt", False))
        AdjElv.Checked = CBool(RegGetValue("MapWorks", ObjKey, "AdjElv", True))
        Using trx As Transaction = ActDbs.transactionmanager.StartTransaction
            Dim Grps As List(Of String) = Points.GroupNames
            If Grps.Count>0 Then
                GrpLst.Items.AddRange(Grps.ToArray)
                ' Selecting the last group name loads GrpPts through SelectedIndexChanged.
                GrpLst.SelectedIndex = Grps.Count-1
                ' Accept stays disabled until the drawing has a point group.
                Accept.Enabled = True
            End If
            EchoString(ActEdt, "DS> Collecting Drawing Points ... ", False)
            GenSystem.DoEvents()
            AllPts = Points.GetAll
            EchoString(ActEdt, "DS> Collecting Drawing Points ... Done.")
            GenSystem.DoEvents()
        End Using
        ' With no points, the form is made fully transparent so that only the message shows, and
        ' then it is closed.
        If AllPts.Count=0 Then
            Me.Opacity = 0.0
            MsgBox("No Points Found", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Me.Close()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub


    '~~~~~~~~~~~~~==============  Rotate Command ===============~~~~~~~~~~~~~
    Private Sub RotPik_Click(sender As Object, e As EventArgs) Handles RotPik.Click
        ' Each pick handler writes the picked point's name into its text box only when the pick is
        ' valid; the Process handler later resolves that name against AllPts.
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Scale Hub Point:")
            If UsrPik.ValPik Then
                RotNum.Text = UsrPik.PntNam
                RotNum.Focus()
            End If
        End Using
    End Sub

    Private Sub RefPik_Click(sender As Object, e As EventArgs) Handles RefPik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Scale Hub Point:")
            If UsrPik.ValPik Then
                RefNum.Text = UsrPik.PntNam
                RefNum.Focus()
            End If
        End Using
    End Sub

    Private Sub TarPik_Click(sender As Object, e As EventArgs) Handles TarPik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Scale Hub Point:")
            If UsrPik.ValPik Then
                TarNum.Text = UsrPik.PntNam
                TarNum.Focus()
            End If
        End Using
    End Sub

    Private Sub RotPrc_Click(sender As Object, e As EventArgs) Handles RotPrc.Click

        ' Rotation is about the hub point. The angle comes from the first filled input: reference
        ' and target point names, then reference and target azimuths, then a typed angle. If none
        ' of these is filled, UseAng keeps its last value.
        If RotNum.Text.Length>0 Then
            OldBas = PointList.LocationOf(AllPts, RotNum.Text)
            Dim RefPnt As Point3d, TarPnt As Point3d
            If RefNum.Text.Length>0 And TarNum.Text.Length>0 Then
                RefPnt = PointList.LocationOf(AllPts, RefNum.Text)
                ' Shows the azimuths derived from the named points, so the user can see what the
                ' angle was computed from.
                RefAng.Text = Azimuth(OldBas, RefPnt)
                TarPnt = PointList.LocationOf(AllPts, TarNum.Text)
                TarAng.Text = Azimuth(OldBas, TarPnt)
                ' The angle at OldBas between RefPnt and TarPnt is the turn that carries the
                ' reference direction onto the target direction.
                UseAng = Angle3P(OldBas, RefPnt, TarPnt)
                RotAng.Text = UseAng.ToString
            ElseIf RefAng.Text.Length>0 And TarAng.Text.Length>0 Then
                ' The typed azimuths are turned into points in those directions from the hub, so
                ' the same Angle3P call applies.
                RefPnt = PntPolar(OldBas, RefAng.Text)
                TarPnt = PntPolar(OldBas, TarAng.Text)
                UseAng = Angle3P(OldBas, RefPnt, TarPnt)
            ElseIf RotAng.Text.Length>0 Then
                UseAng = ToDouble(RotAng.Text)
            End If
            ' Rotation keeps the hub fixed and leaves distances unchanged.
            NewBas = OldBas
            UseScl = 1
            ShowFactors()
            CalcGrid()
        End If

    End Sub

    '~~~~~~~~~~~~~==============  Scale Command ===============~~~~~~~~~~~~~
    Private Sub SclPik_Click(sender As Object, e As EventArgs) Handles SclPik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Scale Point:")
            If UsrPik.ValPik Then
                SclPnt.Text = UsrPik.PntNam
                SclPnt.Focus()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets a new entry replace the old one.
    ''' </summary>
    Private Sub SclPrc_GotFocus(sender As Object, e As EventArgs) Handles SclFac.GotFocus, SclPnt.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub SclPrc_Click(sender As Object, e As EventArgs) Handles SclPrc.Click
        ' Scales about the named point, which stays put: distances from it are multiplied by the
        ' factor and azimuths are unchanged. With factor 0.5, a point 40 units away ends up 20
        ' units away in the same direction.
        If SclPnt.Text.Length>0 AndAlso SclFac.Text.Length>0 Then
            OldBas = PointList.LocationOf(AllPts, SclPnt.Text)
            NewBas = OldBas
            UseScl = ToDouble(SclFac.Text)
            UseAng = 0
            ShowFactors()
            CalcGrid()
        End If
    End Sub

    '~~~~~~~~~~~~~==============  Match Transform Command ===============~~~~~~~~~~~~~
    Private Sub SprPik_Click(sender As Object, e As EventArgs) Handles SprPik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Source Primary Point:")
            If UsrPik.ValPik Then
                SrcPri.Text = UsrPik.PntNam
                SrcPri.Focus()
            End If
        End Using
    End Sub

    Private Sub SsePik_Click(sender As Object, e As EventArgs) Handles SsePik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Source Secondary Point:")
            If UsrPik.ValPik Then
                SrcSec.Text = UsrPik.PntNam
                SrcSec.Focus()
            End If
        End Using
    End Sub

    Private Sub TprPik_Click(sender As Object, e As EventArgs) Handles TprPik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Target Primary Point:")
            If UsrPik.ValPik Then
                TarPri.Text = UsrPik.PntNam
                TarPri.Focus()
            End If
        End Using
    End Sub

    Private Sub TsePik_Click(sender As Object, e As EventArgs) Handles TsePik.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Target Secondary Point:")
            If UsrPik.ValPik Then
                TarSec.Text = UsrPik.PntNam
                TarSec.Focus()
            End If
        End Using
    End Sub

    Private Sub MatPrc_GotFocus(sender As Object, e As EventArgs) Handles SrcPri.GotFocus, TarPri.GotFocus, SrcSec.GotFocus, TarSec.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    Private Sub MatPrc_Click(sender As Object, e As EventArgs) Handles MatPrc.Click
        Dim SscPnt As Point3d, TscPnt As Point3d
        ' Match maps the source primary point onto the target primary point, and the source
        ' primary-to-secondary line onto the target one.
        If SrcPri.Text.Length>0 AndAlso SrcSec.Text.Length>0 AndAlso
           TarPri.Text.Length>0 AndAlso TarSec.Text.Length>0 Then
            OldBas = PointList.LocationOf(AllPts, SrcPri.Text)
            NewBas = PointList.LocationOf(AllPts, TarPri.Text)
            SscPnt = PointList.LocationOf(AllPts, SrcSec.Text)
            TscPnt = PointList.LocationOf(AllPts, TarSec.Text)
            ' Scale is the ratio of the two primary-to-secondary distances; source points 50 apart
            ' and target points 100 apart give UseScl 2.
            UseScl = Distance(NewBas, TscPnt) / Distance(OldBas, SscPnt)
            Dim IntPnt As New Point3d
            ' When PntIntDirDir reports a positive result for the line through SscPnt and OldBas
            ' and the line through TscPnt and NewBas, the rotation is the angle at IntPnt from
            ' OldBas to NewBas. Otherwise zero rotation is used.
            If PntIntDirDir(SscPnt, OldBas, TscPnt, NewBas, IntPnt) > 0 Then
                UseAng = Angle3P(IntPnt, OldBas, NewBas)
            Else
                UseAng = 0.0
            End If
            ShowFactors()
            CalcGrid()
        End If
    End Sub

    '~~~~~~~~~~~~~==============  Translate Command ===============~~~~~~~~~~~~~
    Private Sub TrnRpk_Click(sender As Object, e As EventArgs) Handles TrnRpk.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Reference Point:")
            If UsrPik.ValPik Then
                TrnRef.Text = UsrPik.PntNam
                TrnRef.Focus()
            End If
        End Using
    End Sub

    Private Sub TrnTap_Click(sender As Object, e As EventArgs) Handles TrnTap.Click
        Dim UsrPik As Points.PickPoint
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            UsrPik = Points.SelectPoint("DS> Target Point:")
            If UsrPik.ValPik Then
                TrnTar.Text = UsrPik.PntNam
                TrnTar.Focus()
            End If
        End Using
    End Sub

    Private Sub TrnPrc_Click(sender As Object, e As EventArgs) Handles TrnPrc.Click
        ' Translation shifts every point by the offset from the reference point to the target
        ' point, with no rotation or scale.
        If TrnRef.Text.Length>0 AndAlso TrnTar.Text.Length>0 Then
            OldBas = PointList.LocationOf(AllPts, TrnRef.Text)
            NewBas = PointList.LocationOf(AllPts, TrnTar.Text)
            UseScl = 1
            UseAng = 0
            ShowFactors()
            CalcGrid()
        End If
    End Sub

    '~~~~~~~~~~~~~==============  Transform Grid ===============~~~~~~~~~~~~~

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        ' The toolbar handlers below pass ResGrd as it stands to export helpers, so they work on
        ' whatever rows the last Process produced.
        SendToFile(ResGrd)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(ResGrd)
    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        SupExtDataGrid.SendToBrowser(ResGrd)
    End Sub

    Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
        SupExtDataGrid.SendToMtext(ResGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        SendToTable(ResGrd)
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(ResGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(ResGrd)
    End Sub

    ''' <summary>
    ''' Rebuilds ResGrd from GrpPts using the current OldBas, NewBas, UseAng and UseScl. Each point
    ''' keeps its azimuth and distance from OldBas, turned by UseAng and scaled by UseScl, and is
    ''' then set out again from NewBas.
    ''' </summary>
    Private Sub CalcGrid()

        Dim OldPnt As Point3d, newpnt As Point3d, GrdInx As Integer
        If GrpPts Is Nothing Then Exit Sub
        ResGrd.Rows.Clear()
        ResGrd.Enabled = True
        ResGrd.SuspendLayout()
        ' The elevation shift equals the base point's change in Z. With OldBas.Z 100 and NewBas.Z
        ' 105, a point at 98 goes to 103 when AdjElv is checked and stays at 98 otherwise.
        Dim DltElv As Double = NewBas.Z - OldBas.Z

        ProgressInit(ActEdt, "Calculating: ", GrpPts.Count)
        For Each SurPnt As SurveyPoint In GrpPts
            OldPnt = SurPnt.Location
            Dim OldAzi As Double = Azimuth(OldBas, OldPnt)
            Dim OldDis As Double = Distance(OldBas, OldPnt)
            Dim NewAzi As Double = OldAzi + UseAng
            Dim NewDis As Double = OldDis * UseScl
            ' A point 30 units from OldBas, with UseScl 2 and UseAng 0, lands 60 units from NewBas
            ' on the same azimuth.
            newpnt = PntPolar(NewBas, NewAzi, NewDis)
            If AdjElv.Checked Then
                SetElevAbsolute(newpnt, OldPnt.Z + DltElv)
            Else
                SetElevAbsolute(newpnt, OldPnt.Z)
            End If
            ' The movement columns describe each point's shift from its old position to its new
            ' one.
            Dim MovAzi As Double = Azimuth(OldPnt, newpnt)
            Dim MovHor As Double = Distance(OldPnt, newpnt)
            Dim MovVer As Double = newpnt.Z - OldPnt.Z
            ' Y is written before X, giving northing before easting; Accept reads the new values
            ' back by the column names NewNor, NewEas and NewElv.
            GrdInx = ResGrd.Rows.Add(SurPnt.Point,OldPnt.Y, OldPnt.X, OldPnt.Z, newpnt.Y, newpnt.X, newpnt.Z, FmtDmsAng(MovAzi), MovHor, MovVer)
            ' Tag keeps the point's ObjectId so that Accept can find the point after the sort
            ' below reorders the rows.
            ResGrd.Rows(GrdInx).Tag = SurPnt.ObjectId
            ProgressBump(ActEdt)
        Next
        ResGrd.AutoResizeColumns()
        ResGrd.CurrentCell = Nothing
        ResGrd.ResumeLayout()
        Sort(ResGrd, 0)
        ProgressStop(ActEdt)

    End Sub

    ''' <summary>
    ''' Enables only the layout and the Process button of each checked mode.
    ''' </summary>
    Private Sub GrayUnused(sender As Object, e As EventArgs) Handles TrnOpt.CheckedChanged, MatOpt.CheckedChanged, RotOpt.CheckedChanged, SclOpt.CheckedChanged
        MatLyo.Enabled = MatOpt.Checked
        MatPrc.Enabled = MatOpt.Checked
        RotLyo.Enabled = RotOpt.Checked
        RotPrc.Enabled = RotOpt.Checked
        SclLyo.Enabled = SclOpt.Checked
        SclPrc.Enabled = SclOpt.Checked
        TrnLyo.Enabled = TrnOpt.Checked
        TrnPrc.Enabled = TrnOpt.Checked
    End Sub

    Private Sub ShowFactors()
        ' Shows Y as northing and X as easting. FacVer gets the change in Y and FacHor the change
        ' in X, so with OldBas at X 1000, Y 2000 and NewBas at X 1010, Y 1995, FacHor shows
        ' 10.0000 and FacVer shows -5.0000.
        FacOln.Text = OldBas.Y.ToString("0.0000")
        FacOle.Text = OldBas.X.ToString("0.0000")
        FacOlz.Text = OldBas.Z.ToString("0.0000")
        FacNen.Text = NewBas.Y.ToString("0.0000")
        FacNee.Text = NewBas.X.ToString("0.0000")
        FacNez.Text = NewBas.Z.ToString("0.0000")
        FacVer.Text = Format(NewBas.Y - OldBas.Y, "0.0000")
        FacHor.Text = Format(NewBas.X - OldBas.X, "0.0000")
        FacElv.Text = Format(NewBas.Z - OldBas.Z, "0.0000")
        FacScl.Text = Format(UseScl, "0.0000")
        FacRot.Text = Format(UseAng, "0.0000")
    End Sub

End Class
