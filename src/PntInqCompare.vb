' Finds pairs of survey points from one point group that lie within a search radius of each other
' and lists their coordinate, elevation, azimuth and distance differences in a grid. GenRep_Click
' loads the group into SvyLst and builds PrcDic, which maps each base point number to the point
' numbers compared against it. AddRow then writes one grid row per point, and TbrLab_Click reuses
' the same SvyLst and PrcDic to place labelled block inserts between each pair. Choosing an
' alignment sets AliInf, which switches the grid from northing/easting to station/offset, and
' changing the group or alignment reruns the report.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Public Class PntInqCompare
  ''' <summary>
  ''' Read only while AliLst has a selection; when AliLst.SelectedIndex is -1 the grid uses plain
  ''' coordinates instead.
  ''' </summary>
  Private AliInf As AlignInfo = Nothing
  ''' <summary>
  ''' Used as the registry section for saved settings, as the help topic, and as the name of the
  ''' label block definition.
  ''' </summary>
  Private ObjKey As String = "PntInqCmp"
  ''' <summary>
  ''' SvyLst and PrcDic are rebuilt by each report run and then read by labelling, so the labels
  ''' always follow the last report generated.
  ''' </summary>
  Private SvyLst As New List(Of SurveyPoint)
  Private PrcDic As New Dictionary(Of String, List(Of String))
  Private NorBak As Color
  ''' <summary>
  ''' Background for every other base-point group in the grid; the dark theme replaces both colours
  ''' in MainForm_Load.
  ''' </summary>
  Private GraBak As Color

  ''' <summary>
  ''' Reloads the alignment by its listed name and regenerates the report so the station/offset
  ''' columns take effect.
  ''' </summary>
  Private Sub AliLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliLst.SelectedIndexChanged
    Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
      AliInf = GetInfo(AliLst.Text)
    End Using

    GenRep.PerformClick()
  End Sub

  ''' <summary>
  ''' Lets the user pick an alignment in the drawing; the list text and the range echo change only
  ''' when the pick resolves to a valid horizontal alignment.
  ''' </summary>
  Private Sub AliPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AliPik.Click
    Dim PO As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
    PO.SetRejectMessage(vbLf & "DS> Selection Error !")
    Dim PR As PromptEntityResult = ActEdt.GetEntity(PO)

    If PR.Status = PromptStatus.OK Then
      Dim EntOId As ObjectId = PR.ObjectId

      Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
        AliInf = GetInfo(EntOId)

        If AliInf.HorOid.IsValid Then
          AliLst.Text = AliInf.AliNam
          EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
        End If
      End Using
    End If
  End Sub

  Private Sub GenRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenRep.Click
    Dim BasLst As New List(Of GenStrings.StringPair)

    ' Pairs are kept only when their planar distance is at most this radius, so with 1.0 points
    ' 0.8 apart are kept and points 1.2 apart are not.
    Dim SrcRad As Double = ToDouble(FndRad.Text)

    ' Reset before each run so labelling never works from pairs of an earlier report.
    PrcDic = New Dictionary(Of String, List(Of String))

    Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
      SvyLst = GetGroup(GrpLst.Text)

      TRN.Commit()
    End Using

    If SvyLst.Count > 0 Then
      'COMPARE ALL POINTS
      Dim BegTim As Date = Now

      EchoString(ActEdt, "DS> Comparing (" & SvyLst.Count & ") Total Points ... ", False)
      GenSystem.DoEvents()

      'MUST USE OBJECT ID NOT POINT
      For Each Spt1 As SurveyPoint In SvyLst
        For Each Spt2 As SurveyPoint In SvyLst
          If Not Spt1.ObjectId.Equals(Spt2.ObjectId) Then
            Dim AddPnt As Boolean = True

            ' A like-pattern filter applies only when both the filter text and the first point's
            ' description are non-empty; the second point's description must then match, using the
            ' standard wildcards of the Like operator.
            If GenStrings.IsValid(FndLik.Text) AndAlso GenStrings.IsValid(Spt1.RawDescription) Then
              AddPnt = Spt2.RawDescription Like FndLik.Text
            End If

            If AddPnt Then
              Dim Npr As New GenStrings.StringPair

              ' When a top description is given, a point whose description contains it becomes
              ' Item1, the base; otherwise SvyPntComp fixes one order so both visits of a pair
              ' build the same StringPair.
              If GenStrings.IsValid(TopDes.Text) Then
                If Spt2.RawDescription.Contains(TopDes.Text) Then
                  Npr.Item1 = Spt2.Point
                  Npr.Item2 = Spt1.Point
                Else
                  Npr.Item1 = Spt1.Point
                  Npr.Item2 = Spt2.Point
                End If
              Else
                'MUST USE ONE WAY TO COMPARE SO WE DO NOT GET EXTRA DUPLICATES !!!
                If Points.SvyPntComp(Spt1, Spt2) < 0 Then
                  Npr.Item1 = Spt1.Point
                  Npr.Item2 = Spt2.Point
                Else
                  Npr.Item1 = Spt2.Point
                  Npr.Item2 = Spt1.Point
                End If
              End If

              ' A pair already listed is skipped, which drops the second visit of each unordered
              ' pair in the ordered case.
              If Not BasLst.Contains(Npr) AndAlso Distance(Spt1.Location, Spt2.Location, False) <= SrcRad Then
                BasLst.Add(Npr)
              End If
            End If
          End If
        Next
      Next

      EchoString(ActEdt, "DS> Comparing (" & SvyLst.Count & ") Total Points ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
      GenSystem.DoEvents()
    End If

    ' Groups pairs by base point, so pairs (1,2), (1,5) and (3,4) become 1 → [2,5] and 3 → [4].
    For Each Spt As GenStrings.StringPair In BasLst
      If Not PrcDic.ContainsKey(Spt.Item1) Then
        PrcDic.Add(Spt.Item1, New List(Of String)(New String() {Spt.Item2}))
      Else
        PrcDic(Spt.Item1).Add(Spt.Item2)
      End If
    Next

    BasLst.Clear()
    WrkGrd.Rows.Clear()

    If PrcDic.Count > 0 Then
      Dim BegTim As Date = Now

      EchoString(ActEdt, "DS> Generating Report, Please Wait ... ", False)
      GenSystem.DoEvents()

      ' The headers follow the same alignment test that AddRow and the delta code use, so columns
      ' and values stay consistent.
      If AliLst.SelectedIndex = -1 Then
        WrkGrd.Columns(1).HeaderText = "Northing"
        WrkGrd.Columns(2).HeaderText = "Easting"
        WrkGrd.Columns(5).HeaderText = "DeltaX"
        WrkGrd.Columns(6).HeaderText = "DeltaY"
      Else
        WrkGrd.Columns(1).HeaderText = "Station"
        WrkGrd.Columns(2).HeaderText = "Offset"
        WrkGrd.Columns(5).HeaderText = "StaDiff"
        WrkGrd.Columns(6).HeaderText = "OfsDiff"
      End If

      WrkGrd.SuspendLayout()

      ' Flips after each base group, so a base row and all rows compared to it share one shading
      ' and neighbouring groups alternate.
      Dim UseGra As Boolean = False
      Dim TRN As Transaction = ActDbs.TransactionManager.StartTransaction

      Try
        For Each PrcKvp As KeyValuePair(Of String, List(Of String)) In PrcDic
          Dim BasSpt As SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, PrcKvp.Key))   'SEEMS QUICKER !!!
          Dim TopSpt As SurveyPoint = Nothing

          ' The base point gets its own row first with the delta columns left empty; each compared
          ' point follows on its own row.
          AddRow(WrkGrd.Rows.Add(), BasSpt.Point, BasSpt, UseGra)

          For Each PrcPnt As String In PrcKvp.Value
            TopSpt = SvyLst(PointList.IndexOf(SvyLst, PrcPnt))      'SEEMS QUICKER !!!

            AddRow(WrkGrd.Rows.Add(), BasSpt.Point, TopSpt, UseGra)
            If AliLst.SelectedIndex = -1 Then
              ' Deltas are compared minus base, so a base easting of 100.000 and a compared
              ' easting of 100.250 show 0.250.
              WrkGrd(5, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(TopSpt.Easting, BasSpt.Easting).ToString("0.000")
              WrkGrd(6, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(TopSpt.Northing, BasSpt.Northing).ToString("0.000")
            Else
              Dim BasSta As Double = 0
              Dim BasOff As Double = 0
              Dim TopSta As Double = 0
              Dim TopOff As Double = 0

              ' Station and offset differences are filled only when both points project onto the
              ' alignment; otherwise those two cells stay blank.
              If StationOffset(AliInf.HorOid, BasSpt.Northing, BasSpt.Easting, BasSta, BasOff) AndAlso StationOffset(AliInf.HorOid, TopSpt.Northing, TopSpt.Easting, TopSta, TopOff) Then
                WrkGrd(5, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(TopSta, BasSta).ToString("0.000")
                WrkGrd(6, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(TopOff, BasOff).ToString("0.000")
              End If
            End If
            WrkGrd(7, WrkGrd.RowCount - 1).Value = GenDouble.Subtract(TopSpt.Elevation, BasSpt.Elevation).ToString("0.000")

            Dim SvyAzm As Double = Azimuth(BasSpt.Location, TopSpt.Location)
            Dim SvyDst As Double = Distance(BasSpt.Location, TopSpt.Location, False)

            WrkGrd(8, WrkGrd.RowCount - 1).Value = FmtDmsAng(SvyAzm, 0)
            WrkGrd(9, WrkGrd.RowCount - 1).Value = Format(SvyDst, "0.000")
          Next

          UseGra = Not UseGra
        Next

        TRN.Commit()
      Finally : If TRN IsNot Nothing Then TRN.Dispose()
      End Try

      ' Columns are sized after all rows exist, and layout resumes only once the grid is complete.
      WrkGrd.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
      WrkGrd.CurrentCell = Nothing

      WrkGrd.ResumeLayout()

      EchoString(ActEdt, "DS> Generating Report, Please Wait ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
      GenSystem.DoEvents()
    End If
  End Sub

  Private Sub GrpLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpLst.SelectedIndexChanged
    GenRep.PerformClick()
  End Sub

  ''' <summary>
  ''' The form is hidden while the temporary group is built from the drawing, then shown again.
  ''' </summary>
  Private Sub GrpTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrpTmp.Click
    FormHide(ActEdt, Me, False)

    Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
      If GroupMakeTemp() Then
        GenForms.CheckAdd(GrpLst, "TempPointGroup")

        ' If the temporary group is already selected, setting the same text would raise no change,
        ' so the handler is called directly to rerun the report.
        If GrpLst.Text = "TempPointGroup" Then GrpLst_SelectedIndexChanged(Nothing, Nothing) Else GrpLst.Text = "TempPointGroup"
      End If

      TRN.Commit()
    End Using

    FormShow(ActEdt, Me, False)
  End Sub

  ''' <summary>
  ''' Saves the radius and both check boxes under ObjKey; MainForm_Load reads them back with
  ''' defaults of 1.0 and checked.
  ''' </summary>
  Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    RegPutValue("MapWorks", ObjKey, "FndRad", FndRad.Text)
    RegPutValue("MapWorks", ObjKey, "ShoNom", ShoNom.Checked)
    RegPutValue("MapWorks", ObjKey, "TbrOld", TbrOld.Checked)
  End Sub

  Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.Close()
    End If
  End Sub

  Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    NorBak = Color.White
    GraBak = Color.Gainsboro

    ' The default light colours are replaced only when the editor reports a dark theme.
    If DarkTheme(ActEdt) Then
      NorBak = Color.FromArgb(50, 50, 50)
      GraBak = Color.Black
      SetDark(Me, AppUseBlu)
    End If

    If Not Debugger.IsAttached Then
      Me.Text = "MapWorks " & Me.Text
    End If

    FndRad.Text = RegGetValue("MapWorks", ObjKey, "FndRad", "1.0")
    ShoNom.Checked = RegGetValue("MapWorks", ObjKey, "ShoNom", True)
    TbrOld.Checked = RegGetValue("MapWorks", ObjKey, "TbrOld", True)

    Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim FndLst As List(Of String) = Alignments.GetList()

      ' With no alignments in the drawing, all alignment controls are disabled, so the report
      ' stays in northing/easting mode.
      If FndLst.Count > 0 Then
        AliLst.Items.AddRange(FndLst.ToArray)
      Else
        AliLbl.Enabled = False
        AliLst.Enabled = False
        AliPik.Enabled = False
      End If

      Dim GrpLst As List(Of String) = GroupNames()

      If GrpLst.Count > 0 Then
        Me.GrpLst.Items.AddRange(GrpLst.ToArray)
      End If

      TRN.Commit()
    End Using

    ' Lets the form see Escape in MainForm_KeyDown before the focused control does.
    Me.KeyPreview = True
  End Sub

  Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, Me.ObjKey)
  End Sub

  Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
    SupExtDataGrid.SendToClipboard(WrkGrd)
  End Sub

  Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
    SupExtDataGrid.SendToExcel(WrkGrd, False)
  End Sub

  ''' <summary>
  ''' Places one label insert at the midpoint of every pair in PrcDic, showing the absolute
  ''' north/south and east/west differences.
  ''' </summary>
  Private Sub TbrLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrLab.Click
    If PrcDic.Count > 0 Then
      Dim IdLst As New List(Of ObjectId)
      Dim SavApp As String = "DSCS_PNTINQCMP"

      Using TRN As Transaction = ActDbs.TransactionManager.StartTransaction
        Dim BlkTbl As BlockTable = DirectCast(ActDbs.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
        Dim SpcRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

        ' The label block is defined once per drawing; its VERT and HORZ tags match the keys of
        ' ValLst below.
        If Not BlkTbl.Has(ObjKey) Then
          Using NewRec As New BlockTableRecord()
            NewRec.Name = ObjKey
            BlkTbl.Add(NewRec)

            TRN.AddNewlyCreatedDBObject(NewRec, True)
            Dim StrLst As New List(Of String)

            StrLst.Add("TA,0,0.75,0.25,VERT,1.0,BL")
            StrLst.Add("TA,0,0.75,-1.25,HORZ,1.0,BL")

            AddStrings(NewRec, StrLst)
          End Using
        End If

        ' When checked, labels from earlier runs are first erased, found by the extended data that
        ' this method attaches under SavApp.
        If TbrOld.Checked Then
          Dim FilLst As New List(Of TypedValue)

          FilLst.Add(New TypedValue(1001, SavApp))

          Dim SelFil As New SelectionFilter(FilLst.ToArray)
          Dim SelSet As PromptSelectionResult = ActEdt.SelectAll(SelFil)

          If SelSet.Value IsNot Nothing Then ObjectErase(ActDbs, SelSet.Value.GetObjectIds)
        End If

        For Each PrcKvp As KeyValuePair(Of String, List(Of String)) In PrcDic
          Dim BasSpt As TorneTix.SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, PrcKvp.Key))

          For Each PrcPnt As String In PrcKvp.Value
            Dim TopSpt As TorneTix.SurveyPoint = SvyLst(PointList.IndexOf(SvyLst, PrcPnt))
            Dim MidPnt As Point3d = HalfWayTo(BasSpt.Location, TopSpt.Location)
            Dim DltXin As Double = GenDouble.Subtract(TopSpt.Location.X, BasSpt.Location.X)
            Dim DltYin As Double = GenDouble.Subtract(TopSpt.Location.Y, BasSpt.Location.Y)
            ' Direction letters follow the sign of the difference: dx = -0.120 gives "0.120 W",
            ' and a difference of exactly zero leaves that attribute empty.
            Dim DirDsX As String = IIf(DltXin > 0, "E", "W")
            Dim DirDsY As String = IIf(DltYin > 0, "N", "S")

            Dim EntBrf As BlockReference = Nothing

            Dim BlkRec As BlockTableRecord = BlockRecByName(ActDbs, ObjKey, OpenMode.ForWrite)
            Dim ValLst As New Dictionary(Of String, String)

            ValLst.Add("VERT", IIf(Math.Abs(DltYin) > 0, Math.Abs(DltYin).ToString("0.000") & " " & DirDsY, ""))
            ValLst.Add("HORZ", IIf(Math.Abs(DltXin) > 0, Math.Abs(DltXin).ToString("0.000") & " " & DirDsX, ""))
            EntBrf = AddInsert(SpcRec, BlkRec, MidPnt, ActDbs.Textsize, 0, ValLst)
            IdLst.Add(EntBrf.ObjectId)
          Next
        Next

        ' The application name is registered before any extended data that uses it is attached to
        ' the inserts.
        RegAppAdd(ActDbs, SavApp)

        ' Each new insert gets the same tag of app name and empty string, which is what the erase
        ' filter selects on the next run.
        Using SavBuf As New ResultBuffer
          SavBuf.Add(New TypedValue(1001, SavApp))
          SavBuf.Add(New TypedValue(1000, ""))

          For Each ObjId As ObjectId In IdLst
            Dim TmpEnt As Entity = ObjId.GetObject(OpenMode.ForWrite)

            TmpEnt.XData = SavBuf
          Next
        End Using

        TRN.Commit()
      End Using
    Else
      MsgBox("No calculated points to label !!!", MsgBoxStyle.Information)
    End If
  End Sub

  Private Sub TbrPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrPrt.Click
    SupExtDataGrid.SendToBrowser(WrkGrd)
  End Sub

  Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
    SendToFile(WrkGrd)
  End Sub

  Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
    SendToTable(WrkGrd)
  End Sub

  Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
    SupExtDataGrid.SendToWord(WrkGrd, False)
  End Sub

  ''' <summary>
  ''' Writes one grid row for SvyPnt; the first cell keeps the base point number in its Tag and
  ''' shows the compared point number as its value.
  ''' </summary>
  Public Sub AddRow(ByVal RowInd As Integer, ByVal BasPnt As String, ByVal SvyPnt As SurveyPoint, ByVal UseGra As Boolean)
    Dim ColInd As Integer = 0

    WrkGrd(ColInd, RowInd).Tag = BasPnt             'BASELINE POINT
    WrkGrd(ColInd, RowInd).Value = SvyPnt.Point     'COMPARING POINT

    If AliLst.SelectedIndex = -1 Then
      WrkGrd(1, RowInd).Value = SvyPnt.Northing.ToString("0.000")
      WrkGrd(2, RowInd).Value = SvyPnt.Easting.ToString("0.000")
    Else
      Dim SvySta As Double = 0
      Dim SvyOfs As Double = 0

      ' Station and offset are written only when the point projects onto the alignment; otherwise
      ' those cells stay empty.
      If StationOffset(AliInf.HorOid, SvyPnt.Northing, SvyPnt.Easting, SvySta, SvyOfs) Then
        WrkGrd(1, WrkGrd.RowCount - 1).Value = SvySta.ToString("0.000")
        WrkGrd(2, WrkGrd.RowCount - 1).Value = SvyOfs.ToString("0.000")
      End If
    End If

    WrkGrd(3, RowInd).Value = SvyPnt.Elevation.ToString("0.000")
    WrkGrd(4, RowInd).Value = SvyPnt.RawDescription

    ' Shading covers every column of the row so the group banding reads across the whole grid.
    If UseGra Then
      For Gcl As Integer = 0 To WrkGrd.Columns.Count - 1
        WrkGrd(Gcl, RowInd).Style.BackColor = GraBak
      Next
    End If
  End Sub

End Class
