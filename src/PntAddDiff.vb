' Compares the points of a chosen point group with a chosen surface and lets the user write the
' vertical differences back to the drawing. CalGrd_Click fills WrkGrd with one row for each point
' found on the surface. Each row holds the point's coordinates, the difference and both
' elevations, plus station and offset when an alignment is set, and RefDic keeps each point name's
' surface elevation. Accept_Click then either stores the difference and surface elevation as
' extended data on each row's source point, or creates new points whose elevation is the
' difference. The toolbar exports also read from the grid, and the option buttons and field names
' are saved to the registry on close and restored on load.
Imports Alignments.Support
Imports Alignments

Imports DotNetSupp
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenCollect
#If Zwcad19 Or Gcad19 Then
Imports DotNetSupp.GenDataGrid
#End If
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Public Class PntAddDiff

  ''' <summary>
  ''' Stays True until MainForm_Load has filled the lists, so AliLst_SelectedIndexChanged ignores
  ''' the selection changes Load makes; Load then clears it and calls the handler once itself.
  ''' </summary>
  Private IsInit As Boolean = True
  ''' <summary>
  ''' Set by AliLst_SelectedIndexChanged or AliPik_Click; CalGrd_Click uses its HorOid to decide
  ''' whether to fill station and offset.
  ''' </summary>
  Private AliInf As AlignInfo = Nothing

  ''' <summary>
  ''' Key under which the settings are stored in the registry and the help topic is opened.
  ''' </summary>
  Private ObjKey As String = "PntAddDif"

  Private WrkPts As New List(Of SurveyPoint)

  ''' <summary>
  ''' Surface elevation for each point name, filled by CalGrd_Click and read by Accept_Click for the
  ''' property output; when names repeat, only the first point's elevation is kept.
  ''' </summary>
  Private RefDic As New Dictionary(Of String, Double)

  Private Sub Accept_Click(sender As Object, e As EventArgs) _
      Handles Accept.Click

    ' An empty grid means CalGrd_Click was not run or found no points on the surface; the form
    ' closes in both cases.
    If WrkGrd.Rows.Count > 0 Then

      If OutPrp.Checked Then

        ' One transaction covers all rows, so the extended data on every point is committed
        ' together.
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
          For Row As Integer = 0 To WrkGrd.Rows.Count - 1 Step 1
            ' The row Tag holds the ObjectId of the source point, set by CalGrd_Click.
            Dim EncVid As ObjectId = CType(WrkGrd.Rows(Row).Tag, ObjectId)
            Dim PntNam As String = CStr(WrkGrd.Item("ColPnt", Row).Value)
            Dim DifVal As Double = CDbl(WrkGrd.Item("ColDif", Row).Value)
            ' The lookup is by name, so rows that share a point name all get the elevation of the
            ' first such point.
            Dim RefVal As Double = RefDic(PntNam)
            ' Field names come from DifFld and ElvFld, and values are written with four decimals,
            ' so a difference of 2.5 becomes "2.5000".
            Dim ValDbs As New Dictionary(Of String, String)
            With ValDbs
              .Add("Surface", SurNam.Text)
              .Add(DifFld.Text, DifVal.ToString("F4"))
              .Add(ElvFld.Text, RefVal.ToString("F4"))
            End With
            Dim EncEnt As Entity = CType(EncVid.GetObject(OpenMode.ForWrite), Entity)
            SupExtEntity.SetExtended(EncEnt, ValDbs, "DSMW_XDATA")
          Next Row
          Trans.Commit()
        End Using

      ElseIf OutPts.Checked Then
        ' New points sit at the source coordinates but take the difference as their elevation, so
        ' they plot the difference rather than the ground.
        Dim CrtPts As New List(Of SurveyPoint)
        For Row As Integer = 0 To WrkGrd.Rows.Count - 1 Step 1
          Dim NewPnt As New SurveyPoint
          With NewPnt
            .Point = "<Auto>"
            .Northing = CDbl(WrkGrd.Item("ColNor", Row).Value)
            .Easting = CDbl(WrkGrd.Item("ColEas", Row).Value)
            .Elevation = CDbl(WrkGrd.Item("ColDif", Row).Value)
            ' <PntDes> is the default MainForm_Load puts in DesFld; with it, each new point keeps
            ' its source description, and otherwise every point gets the typed text.
            If DesFld.Text = "<PntDes>" Then
              .RawDescription = CStr(WrkGrd.Item("ColDes", Row).Value)
            Else
              .RawDescription = DesFld.Text
            End If
            .Layer = CStr(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"))
          End With
          CrtPts.Add(NewPnt)
        Next Row
        Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
          ' A result count below the requested count is reported as a failure; the transaction
          ' still commits whatever was created.
          If Points.Add(CrtPts, True, GrpFld.Text).Count < CrtPts.Count Then
            MsgBox("Error Creating One or More Points", MsgBoxStyle.Exclamation, Text)
          End If
          Trans.Commit()
        End Using

      End If

    Else
      MsgBox("Nothing to Process", MsgBoxStyle.Exclamation, Text)
    End If

    Close()

  End Sub

  Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) _
      Handles AliLst.SelectedIndexChanged

    If Not (IsInit) Then
      ' A real alignment name shows the station and offset columns and takes the station display
      ' format from that alignment; a blank entry or (none) hides them.
      If GenStrings.IsValid(AliLst.Text) And AliLst.Text <> "(none)" Then
        Using ActDbs.TransactionManager.StartTransaction()
          AliInf = GetInfo(AliLst.Text)
          WrkGrd.Columns("ColSta").DefaultCellStyle.Format = StationFormat(AliInf.HorOid)
        End Using
        ColSta.Visible = True : ColOfs.Visible = True
      Else
        ColSta.Visible = False : ColOfs.Visible = False
      End If
    End If

  End Sub

  Private Sub AliPik_Click(sender As Object, e As EventArgs) _
      Handles AliPik.Click

    Dim AliOpt As New PromptEntityOptions(vbLf & "DS> Select Alignment: ")
    AliOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    Dim AliRes As PromptEntityResult = ActEdt.GetEntity(AliOpt)
    If AliRes.Status = PromptStatus.OK Then
      Dim AliOid As ObjectId = AliRes.ObjectId
      Using ActDbs.TransactionManager.StartTransaction
        AliInf = GetInfo(AliOid)
        ' Only a valid horizontal alignment is put in the list and echoed with its start and end
        ' stations.
        If AliInf.HorOid.IsValid Then
          AliLst.Text = AliInf.AliNam
          EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
        End If
      End Using
    End If

  End Sub

  Private Sub CalGrd_Click(sender As Object, e As EventArgs) _
      Handles CalGrd.Click

    ' Clears earlier results so each run starts from an empty grid and dictionary.
    RefDic.Clear()
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
      WrkGrd.Rows.Clear() : WrkGrd.SuspendLayout()
      Dim IsOut As Boolean = False
      Cursor = Cursors.WaitCursor
      ' Locations are copied into a Point3d list so the surface can elevate them all in one call;
      ' the loop below reads each surface elevation from the Z of WrkLoc(i), which stays paired
      ' with AllPts(i) by index.
      Dim AllPts As List(Of SurveyPoint) = Points.GetGroup(GrpLst.Text)
      Dim WrkLoc As New List(Of Point3d)(AllPts.Count)
      For Each Pnt As SurveyPoint In AllPts
        WrkLoc.Add(Pnt.Location)
      Next Pnt
      ' Under a debugger the elevation step is timed and echoed; otherwise the same call runs
      ' without output.
      If Debugger.IsAttached Then
        Dim BegTim As Date = Now
        EchoString(ActEdt, "DS> Obtaining Elevations ... ", False)
        GenSystem.DoEvents()
        Surfaces.ElevatePoints(WrkLoc, SurNam.Text)
        EchoString(ActEdt, "DS> Obtaining Elevations ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
      Else
        Surfaces.ElevatePoints(WrkLoc, SurNam.Text)
      End If
      For Row As Integer = 0 To AllPts.Count - 1 Step 1
        Dim VrtDif As Double = 0
        Dim RefElv As Double = WrkLoc(Row).Z
        Dim RefPnt As SurveyPoint = AllPts(Row)
        ' Elevations at or below -32767 mark points off the surface; those points get no row and
        ' are echoed, and one warning follows the loop.
        If RefElv > -32767 Then
          ' The sign depends on OptSmp: with a surface elevation of 102.5 and a point elevation of
          ' 100.0, the result is 2.5 when it is checked and -2.5 when it is not.
          If OptSmp.Checked Then
            VrtDif = RefElv - RefPnt.Elevation
          Else
            VrtDif = RefPnt.Elevation - RefElv
          End If
          Dim NewIdx As Integer = WrkGrd.Rows.Add
          WrkGrd.Item("ColPnt", NewIdx).Value = RefPnt.Point
          WrkGrd.Item("ColNor", NewIdx).Value = RefPnt.Northing
          WrkGrd.Item("ColEas", NewIdx).Value = RefPnt.Easting
          WrkGrd.Item("ColDif", NewIdx).Value = VrtDif
          WrkGrd.Item("ColPel", NewIdx).Value = RefPnt.Elevation
          WrkGrd.Item("ColSel", NewIdx).Value = RefElv
          WrkGrd.Item("ColDes", NewIdx).Value = RefPnt.RawDescription
          Dim WrkSta As Double : Dim WrkOfs As Double
          ' Station and offset stay blank when the alignment is not valid or StationOffset fails
          ' for the point.
          If AliInf.HorOid.IsValid Then
            If StationOffset(AliInf.HorOid, RefPnt.Northing, RefPnt.Easting, WrkSta, WrkOfs) Then
              WrkGrd.Item("ColSta", NewIdx).Value = WrkSta
              WrkGrd.Item("ColOfs", NewIdx).Value = WrkOfs
            End If
          End If
          WrkGrd.Rows(NewIdx).Tag = RefPnt.ObjectId
          If Not (RefDic.ContainsKey(RefPnt.Point)) Then
            RefDic.Add(RefPnt.Point, RefElv)
          End If
        Else
          EchoString(ActEdt, "DS> Error: " & RefPnt.Point & " Point Outside Surface !!!", True)
          IsOut = True
        End If
      Next Row
      If IsOut Then
        MsgBox("One or more points outside surface.", MsgBoxStyle.Exclamation, Text)
      End If
      ' Suggests an output group name from the source group, so Topo gives Topo (DIFF).
      GrpFld.Text = GrpLst.Text & " (DIFF)"
      WrkGrd.CurrentCell = Nothing
      WrkGrd.AutoResizeColumns() : WrkGrd.ResumeLayout()
      Trans.Commit() : GenSystem.DoEvents() : Cursor = Cursors.Default
    End Using

  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs) _
      Handles Cancel.Click

    Close()

  End Sub

  Private Sub GrpTmp_Click(sender As Object, e As EventArgs) _
      Handles GrpTmp.Click

    ' Hides the form while the user builds a temporary group in the drawing, then adds and selects
    ' TempPointGroup if one was made.
    SupExtEditor.FormHide(ActEdt, Me, False)
    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
      If Points.GroupMakeTemp() Then
        GenForms.CheckAdd(GrpLst, "TempPointGroup") : GrpLst.Text = "TempPointGroup"
      End If
      Trans.Commit()
    End Using
    SupExtEditor.FormShow(ActEdt, Me, False)

  End Sub

  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) _
      Handles Me.FormClosing

    ' These values are read back in MainForm_Load under the same keys.
    RegPutValue("MapWorks", ObjKey, "OutPrp", OutPrp.Checked)
    RegPutValue("MapWorks", ObjKey, "OutPts", OutPts.Checked)
    RegPutValue("MapWorks", ObjKey, "PntTog", PntTog.Checked)
    RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
    RegPutValue("MapWorks", ObjKey, "DifFld", DifFld.Text)
    RegPutValue("MapWorks", ObjKey, "ElvFld", ElvFld.Text)

  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) _
      Handles Me.Load

    If DarkTheme(ActEdt) Then : SetDark(CType(Me, Control), AppUseBlu) : End If

    If Not (Debugger.IsAttached) Then
      Text = "MapWorks " & Text
    End If

    ' Defaults apply when no registry value exists: new points as output, both elevation columns
    ' hidden, and fields named VertDiff and SurfElev.
    OutPrp.Checked = CBool(RegGetValue("MapWorks", ObjKey, "OutPrp", False))
    OutPts.Checked = CBool(RegGetValue("MapWorks", ObjKey, "OutPts", True))

    PntTog.Checked = CBool(RegGetValue("MapWorks", ObjKey, "PntTog", False))
    SurTog.Checked = CBool(RegGetValue("MapWorks", ObjKey, "SurTog", False))

    DifFld.Text = CStr(RegGetValue("MapWorks", ObjKey, "DifFld", "VertDiff"))
    ElvFld.Text = CStr(RegGetValue("MapWorks", ObjKey, "ElvFld", "SurfElev"))

    ColSta.DefaultCellStyle.Format = AliStaFmt

    Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim AliNam As List(Of String) = Alignments.GetList()
      ' (none) lets the user run without an alignment, which hides station and offset.
      AliNam.Add("(none)")
      If AliNam.Count > 0 Then
        AliLst.Items.AddRange(AliNam.ToArray) : AliLst.SelectedIndex = 0
      Else
        Accept.Enabled = False
      End If
      SurNam.Items.AddRange(Surfaces.GetNameDict.KeyArray)
      If SurNam.Items.Count > 0 Then
        SurNam.Text = CStr(SurNam.Items(0))
      End If
      Dim GrpNam As List(Of String) = Points.GroupNames()
      If GrpNam.Count > 0 Then
        GrpLst.Items.AddRange(GrpNam.ToArray) : GrpFld.Items.AddRange(GrpNam.ToArray)
        ' Preselects the last group name returned.
        GrpLst.Text = GrpNam(GrpNam.Count - 1)
      End If
      ' Enables the output fields that match the restored option buttons.
      OutOpt_CheckedChanged(Nothing, Nothing)
      DesFld.Text = "<PntDes>"
      Trans.Commit()
    End Using
    ' IsInit is cleared first so the handler applies the initial alignment selection.
    IsInit = False : AliLst_SelectedIndexChanged(Nothing, Nothing)

  End Sub

  Private Sub MainForm_Shown(sender As Object, e As EventArgs) _
      Handles Me.Shown

    ' Runs after Load, so the warning appears over the visible form.
    If SurNam.Items.Count = 0 Then
      MsgBox("No Surfaces Defined", MsgBoxStyle.Exclamation, Text)
      Accept.Enabled = False
    End If

  End Sub

  Private Sub PntTog_CheckedChanged(sender As Object, e As EventArgs) _
      Handles PntTog.CheckedChanged

    ' The point elevation column follows PntTog.
    WrkGrd.Columns("ColPel").Visible = PntTog.Checked

  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) _
      Handles ShoHlp.Click

    SupExtEditor.ShowHelp(ActEdt, ObjKey)

  End Sub

  Private Sub SurTog_CheckedChanged(sender As Object, e As EventArgs) _
      Handles SurTog.CheckedChanged

    ' The surface elevation column follows SurTog.
    WrkGrd.Columns("ColSel").Visible = SurTog.Checked

  End Sub

  Private Sub TbrBro_Click(sender As Object, e As EventArgs) _
      Handles TbrBro.Click

    SupExtDataGrid.SendToBrowser(WrkGrd)

  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) _
      Handles TbrCpy.Click

    SupExtDataGrid.SendToClipboard(WrkGrd)

  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) _
      Handles TbrExl.Click

    SupExtDataGrid.SendToExcel(WrkGrd, False)

  End Sub

  Private Sub TbrExp_Click(sender As Object, e As EventArgs) _
      Handles TbrExp.Click

    ' The file gets the difference as each point's elevation, with the source name and description
    ' kept.
    If WrkGrd.Rows.Count > 0 Then
      Dim PntNam As New SaveFileDialog
      PntNam.Filter = ExtFilters(PntExportFilters)
      PntNam.Title = "Save Coordinate File"
      If PntNam.ShowDialog = DialogResult.OK Then
        SupExtEditor.ProgressInit(ActEdt, "Processing: ", WrkGrd.Rows.Count)
        Dim WrkPtl As New List(Of SurveyPoint)
        For Row As Integer = 0 To WrkGrd.Rows.Count - 1 Step 1
          Dim NewPnt As New SurveyPoint
          With NewPnt
            .Point = CStr(WrkGrd.Item("ColPnt", Row).Value)
            .Northing = CDbl(WrkGrd.Item("ColNor", Row).Value)
            .Easting = CDbl(WrkGrd.Item("ColEas", Row).Value)
            .Elevation = CDbl(WrkGrd.Item("ColDif", Row).Value)
            .RawDescription = CStr(WrkGrd.Item("ColDes", Row).Value)
            .FullDescription = .RawDescription
          End With
          WrkPtl.Add(NewPnt) : SupExtEditor.ProgressBump(ActEdt)
        Next Row
        SupExtEditor.ProgressStop(ActEdt)
        If Not (PntFileWrite(PntNam.FileName, WrkPtl)) Then
          MsgBox("Error Creating File:" & vbCrLf & PntNam.FileName, MsgBoxStyle.Exclamation, Text)
        End If
      End If
    Else
      MsgBox("Nothing in Grid to Save", MsgBoxStyle.Exclamation, Text)
    End If

  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) _
      Handles TbrSav.Click

    SendToFile(WrkGrd)

  End Sub

  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) _
      Handles TbrTbl.Click

    SendToTable(WrkGrd)

  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) _
      Handles TbrWrd.Click

    SupExtDataGrid.SendToWord(WrkGrd, False)

  End Sub

  Private Sub OutOpt_CheckedChanged(sender As Object, e As EventArgs) _
      Handles OutPrp.CheckedChanged, OutPrp.CheckedChanged

    ' Property fields are usable only with OutPrp and new-point fields only with OutPts, matching
    ' the two branches of Accept_Click.
    DifLbl.Enabled = OutPrp.Checked : DifFld.Enabled = OutPrp.Checked
    ElvLbl.Enabled = OutPrp.Checked : ElvFld.Enabled = OutPrp.Checked
    DesLbl.Enabled = OutPts.Checked : DesFld.Enabled = OutPts.Checked
    GrpLbl.Enabled = OutPts.Checked : GrpFld.Enabled = OutPts.Checked

  End Sub

End Class
