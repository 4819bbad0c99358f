' Builds a summary report for the arcs, lines, multilines, polylines, lightweight polylines and
' splines in the active drawing, and shows it as HTML in WebWin. Load lists every such entity
' under a name, mapping names to object ids in NamDic, and fills the field grid from saved
' registry rows merged with a fixed default field list. GenReport reads each selected figure's
' property dictionary inside a transaction, adds a row per figure to RepTbl and then adds optional
' SUM/MIN/MAX/AVG rows. RepTit, RepHdr and RepTbl keep the last report, so the HTML option
' handlers can redraw it and the toolbar buttons can export it. Field order, check state and
' option settings are written back to the registry when the form closes.
Imports System.Text
Imports DotNetSupp

Public Class FigSumReport

  ''' <summary>
  ''' Starts True so the change events raised while Load fills the option controls do not store
  ''' settings or render; Load clears it as its last step.
  ''' </summary>
  Private IsInit As Boolean = True
  Private RepTit As String = ""
  ''' <summary>
  ''' RepHdr and RepTbl stay Nothing until GenReport first runs with at least one figure selected.
  ''' </summary>
  Private RepHdr As Dictionary(Of String, String)
  Private RepTbl As DataTable
  ''' <summary>
  ''' Maps the text shown in FigLst to the entity id. Keys must be unique, because Dictionary.Add
  ''' throws on a repeated name.
  ''' </summary>
  Private NamDic As New Generic.Dictionary(Of String, Teigha.DatabaseServices.ObjectId)
  ''' <summary>
  ''' Reverse of NamDic, filled only in Load.
  ''' </summary>
  Private OidDic As New Generic.Dictionary(Of Teigha.DatabaseServices.ObjectId, String)
  ''' <summary>
  ''' Replaced by Load's SelectAll and by a successful interactive pick in FigSel_Click.
  ''' </summary>
  Private OidLst As List(Of Teigha.DatabaseServices.ObjectId)

  ''' <summary>
  ''' Registry subkey for every saved setting, and the topic key passed to ShowHelp.
  ''' </summary>
  Private ObjKey As String = "FigSumRep"

  ''' <summary>
  ''' One handler serves both buttons: every item is selected when the sender is FigAll and
  ''' deselected otherwise.
  ''' </summary>
  Private Sub FigAllNonClick(sender As Object, e As EventArgs) Handles FigAll.Click, FigNon.Click
    For I = 0 To FigLst.Items.Count - 1
      FigLst.SetSelected(I, sender Is FigAll)
    Next
  End Sub

  ''' <summary>
  ''' The form is hidden while the user picks in the drawing, using the same six entity types as
  ''' Load. The pick then replaces the list selection: picked items become selected and all others
  ''' are deselected.
  ''' </summary>
  Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
    FormHide(ActEdt, Me, False)
    Dim FilLst As New List(Of Teigha.DatabaseServices.TypedValue)
    FilLst.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
    ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
    Dim SelFil As New IntelliCAD.EditorInput.SelectionFilter(FilLst.ToArray)
    Dim Pmpt As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(SelFil)
    If Pmpt.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
      Dim SelLst As New List(Of Teigha.DatabaseServices.ObjectId)(Pmpt.Value.GetObjectIds)
      For I As Integer = 0 To FigLst.Items.Count - 1
        Dim ObjNam As String = FigLst.Items(I)
        ' Every list item was added from a NamDic key in Load, so the lookup finds an id.
        FigLst.SetSelected(I, SelLst.Contains(NamDic(ObjNam)))
      Next
      ' Runs only on OK; after a cancel the previous OidLst stays.
      OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(Pmpt.Value.GetObjectIds)
    End If
    FormShow(ActEdt, Me, False)
  End Sub

  Private Sub FigSho_Click(sender As Object, e As EventArgs) Handles FigSho.Click
    If FigLst.SelectedItems.Count > 0 Then
      ' The first figure sets the extents, because FigIds is still empty, and each later figure
      ' grows them. For example, lines (0,0)-(10,0) and (5,5)-(20,8) give a box from (0,0) to
      ' (20,8).
      Dim ZumExt As Teigha.DatabaseServices.Extents3d = Nothing
      Dim FigIds As List(Of Teigha.DatabaseServices.ObjectId) = New List(Of Teigha.DatabaseServices.ObjectId)
      Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
        For Each ItmNam As String In FigLst.SelectedItems
          Dim FigId As Teigha.DatabaseServices.ObjectId = NamDic(ItmNam)
          Dim FigEnt As Teigha.DatabaseServices.Entity = FigId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
          If FigIds.Count = 0 Then
            ZumExt = FigEnt.GeometricExtents
          Else
            ZumExt.AddExtents(FigEnt.GeometricExtents)
          End If
          FigIds.Add(FigId)
        Next
        FormHide(ActEdt, Me, False)
        ZoomWindow(ActEdt, ZumExt.MinPoint, ZumExt.MaxPoint, 0.05)
        For Each EntId As Teigha.DatabaseServices.ObjectId In FigIds
          Dim FigEnt As Teigha.DatabaseServices.Entity = EntId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
          FigEnt.Highlight()
        Next
        ' The prompt holds the highlight on screen until Enter is pressed. The figures are then
        ' unhighlighted before the form returns.
        Dim PmpOpt As New IntelliCAD.EditorInput.PromptStringOptions(vbCrLf & "DS> Press ENTER to continue:")
        ActEdt.GetString(PmpOpt)
        For Each EntId As Teigha.DatabaseServices.ObjectId In FigIds
          Dim FigEnt As Teigha.DatabaseServices.Entity = EntId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
          FigEnt.Unhighlight()
        Next
        FormShow(ActEdt, Me, False)
        Trans.Commit()
      End Using
    Else
      MsgBox("No Figures Selected!", MsgBoxStyle.Exclamation, Me.Text)
    End If
  End Sub

  ''' <summary>
  ''' Report columns follow grid row order, so each of the four move buttons regenerates the report
  ''' after reordering, but only when a figure is selected.
  ''' </summary>
  Private Sub FldBot_Click(sender As Object, e As EventArgs) Handles FldBot.Click
    GenDataGrid.MoveRowsToBottom(FldGrd)
    If FigLst.SelectedIndex > -1 Then
      GenReport()
    End If
  End Sub

  Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
    GenDataGrid.MoveRowsDown(FldGrd)
    If FigLst.SelectedIndex > -1 Then
      GenReport()
    End If
  End Sub

  Private Sub FldTop_Click(sender As Object, e As EventArgs) Handles FldTop.Click
    GenDataGrid.MoveRowsToTop(FldGrd)
    If FigLst.SelectedIndex > -1 Then
      GenReport()
    End If
  End Sub

  Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
    GenDataGrid.MoveRowsUp(FldGrd)
    If FigLst.SelectedIndex > -1 Then
      GenReport()
    End If
  End Sub

  ''' <summary>
  ''' Does nothing when no figure is selected. Otherwise it rebuilds the header and table from
  ''' scratch, so earlier report data is replaced.
  ''' </summary>
  Private Sub GenReport()
    If FigLst.SelectedItems.Count > 0 Then
      RepHdr = New Dictionary(Of String, String)
      RepHdr.Add("Drawing:", DwgFull(ActEdt))
      RepHdr.Add("Date/Time:", Format(Now, "Long Date") & "  " & Format(Now, "Long Time"))
      RepTbl = New DataTable
      RepTbl.Columns.Add("Name", GetType(String))
      ' These lists pick the column type. The three text fields become String, the vertex count
      ' becomes Integer and every other field becomes Double.
      Dim SumLst As New List(Of String)(New String() {"FigVtxCnt:"})
      Dim StrLst As New List(Of String)(New String() {"FigClsFlg:", "FigDesTxt:", "FigVtxDir:"})
      For R As Integer = 0 To FldGrd.RowCount - 1
        ' Grid column 0 holds the field key such as "FigLenFlt:", column 1 the include flag and
        ' column 2 the label. The label becomes the ColumnName and the key becomes the Caption, so
        ' the label must differ from "Name" and from every other included label, or Columns.Add
        ' throws.
        If FldGrd.Item(1, R).Value = True Then
          Dim ColInf As DataColumn
          If StrLst.Contains(FldGrd.Item(0, R).Value) Then
            ColInf = RepTbl.Columns.Add(FldGrd.Item(2, R).Value, GetType(String))
          ElseIf SumLst.Contains(FldGrd.Item(0, R).Value) Then
            ColInf = RepTbl.Columns.Add(FldGrd.Item(2, R).Value, GetType(Integer))
          Else
            ColInf = RepTbl.Columns.Add(FldGrd.Item(2, R).Value, GetType(Double))
          End If
          ColInf.Caption = FldGrd.Item(0, R).Value
        End If
      Next
      Dim FldDat As New Generic.Dictionary(Of String, List(Of Double))
      Using DbsTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
        ProgressInit(ActEdt, "Processing:", FigLst.SelectedItems.Count - 1)
        For I = 0 To FigLst.SelectedItems.Count - 1
          Dim ObjNam As String = FigLst.SelectedItems(I)
          StaLab.Text = "Evaluating Figure (" & ObjNam & ") ... "
          ' Lets the status label repaint while figures are processed inside the loop.
          GenSystem.DoEvents()
          Dim ObjId As Teigha.DatabaseServices.ObjectId = NamDic(ObjNam)
          Dim Objtc As Teigha.DatabaseServices.Entity = ObjId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
          Dim FigDic As Dictionary(Of String, Object) = GenFigures.GetProperties(Objtc)
          Dim DatRow As DataRow = RepTbl.Rows.Add()
          DatRow("Name") = GenFigures.GetNameDesc(Objtc).Item1
          For F = 0 To FldGrd.RowCount - 1
            If FldGrd.Item(1, F).Value = True Then
              Dim FigKey As String = FldGrd.Item(0, F).Value
              ' Removes the "Fig" prefix and the trailing colon to get the property key, e.g.
              ' "FigLenFlt:" gives "LenFlt".
              Dim FigFld As String = FigKey.Substring(3, 6)
              ' The three text fields read differently named properties, are stored as text and
              ' are left out of FldDat. Every other field, the vertex count included, is collected
              ' for the summary rows.
              Select Case FigKey
                Case "FigDesTxt:"
                  DatRow.Item(FldGrd.Item(2, F).Value) = FigDic("FigDes").ToString
                Case "FigVtxDir:"
                  DatRow.Item(FldGrd.Item(2, F).Value) = FigDic("VtxClk").ToString
                Case "FigClsFlg:"
                  DatRow.Item(FldGrd.Item(2, F).Value) = FigDic("FigCls").ToString
                Case Else
                  DatRow.Item(FldGrd.Item(2, F).Value) = FigDic(FigFld)
                  ' FldDat is keyed by the grid key, which equals the column Caption, so the
                  ' summary loop can find each column's values by caption.
                  If Not FldDat.ContainsKey(FigKey) Then
                    FldDat.Add(FigKey, New List(Of Double)(New Double() {FigDic(FigFld)}))
                  Else
                    FldDat(FigKey).Add(FigDic(FigFld))
                  End If
              End Select
            End If
          Next
          ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        StaLab.Text = "Evaluating Figures ... Done."
        GenSystem.DoEvents()
      End Using
      ' Summary rows always come in the order SUM, MIN, MAX, AVG, whichever boxes are checked.
      Dim SumFun As New List(Of String)
      If SumBtn.Checked Then SumFun.Add("SUM")
      If MinBtn.Checked Then SumFun.Add("MIN")
      If MaxBtn.Checked Then SumFun.Add("MAX")
      If AvgBtn.Checked Then SumFun.Add("AVG")
      For Each SusFun As String In SumFun
        Dim SumRow As DataRow = RepTbl.Rows.Add
        ' Summary rows are named like "{SUM}". The Name column and the text columns have no FldDat
        ' entry, so they stay empty in these rows. For example, lengths 10 and 30 give SUM 40, MIN
        ' 10, MAX 30 and AVG 20.
        SumRow("Name") = "{" & SusFun & "}"
        For Each DatCol As DataColumn In RepTbl.Columns
          If FldDat.ContainsKey(DatCol.Caption) Then
            Select Case SusFun
              Case "AVG"
                SumRow(DatCol.ColumnName) = GenDouble.Average(FldDat(DatCol.Caption))
              Case "MAX"
                SumRow(DatCol.ColumnName) = GenDouble.Maximum(FldDat(DatCol.Caption))
              Case "MIN"
                SumRow(DatCol.ColumnName) = GenDouble.Minimum(FldDat(DatCol.Caption))
              Case "SUM"
                SumRow(DatCol.ColumnName) = GenDouble.Total(FldDat(DatCol.Caption))
            End Select
          End If
        Next
      Next
      RepTit = "Figure Summary Report"
      ' The stored title, header and table are reused later by the HTML option handlers.
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Each grid row is saved in order as Fld000, Fld001 and so on, as key without its colon, flag
  ''' and label joined by "¦". CInt(True) is -1 in VB, so Math.Abs turns it into 1: a checked
  ''' "FigLenFlt:" row labelled Length2D is saved as "FigLenFlt¦1¦Length2D".
  ''' </summary>
  Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    GenRegistry.RegPutValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "AvgBtn", AvgBtn.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "MaxBtn", MaxBtn.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "MinBtn", MinBtn.Checked)
    GenRegistry.RegPutValue("MapWorks", ObjKey, "SumBtn", SumBtn.Checked)
    ' FldCnt tells Load how many FldNNN values to read back.
    GenRegistry.RegPutValue("MapWorks", ObjKey, "FldCnt", FldGrd.RowCount)
    For I = 0 To FldGrd.RowCount - 1
      Dim FigFld As String = "Fld" & Format(I, "000")
      Dim FigVal As String = FldGrd.Item(0, I).Value.ToString.Replace(":", "") & "¦" & Math.Abs(CInt(FldGrd.Item(1, I).Value)) & "¦" & FldGrd.Item(2, I).Value
      GenRegistry.RegPutValue("MapWorks", ObjKey, FigFld, FigVal)
    Next
  End Sub

  Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then Me.Close()
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
    ' The product prefix is added to the title only when no debugger is attached.
    If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
    For Each FntFam As System.Drawing.FontFamily In System.Drawing.FontFamily.Families
      HtmFnt.Items.Add(FntFam.Name)
    Next
    ' When no value is saved, the current panel width is used, which leaves the splitter where it
    ' is.
    HorSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "HorSpl", HorSpl.Panel1.Width)
    VerSpl.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
    AvgBtn.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "AvgBtn", False)
    MaxBtn.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MaxBtn", False)
    MinBtn.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "MinBtn", False)
    SumBtn.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "SumBtn", True)
    Dim RegDic As New Generic.Dictionary(Of String, String)
    ' Each saved value must split into at least three parts, and a key saved twice would make
    ' RegDic.Add throw.
    For I = 0 To CInt(GenRegistry.RegGetValue("MapWorks", ObjKey, "FldCnt", 0)) - 1
      Dim FigVal As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "Fld" & Format(I, "000"), "")
      Dim FigLst As New List(Of String)(FigVal.Split("¦"c))
      RegDic.Add(FigLst(0), FigLst(1) & "¦" & FigLst(2))
    Next
    '...check default settings
    Dim FlgFld As New List(Of String)
    FlgFld.Add("FigAreFlt¦1¦Area2D")
    FlgFld.Add("FigClsFlg¦0¦Closed")
    FlgFld.Add("FigDesTxt¦0¦Description")
    FlgFld.Add("FigElvAvg¦1¦AvgElev")
    FlgFld.Add("FigElvMax¦1¦MaxElev")
    FlgFld.Add("FigElvMin¦1¦MinElev")
    FlgFld.Add("FigElvMed¦1¦MedElev")
    FlgFld.Add("FigGrdMin¦1¦MinGrade")
    FlgFld.Add("FigGrdMax¦1¦MaxGrade")
    FlgFld.Add("FigGrdAvg¦1¦AvgGrade")
    FlgFld.Add("FigGrdOvr¦1¦OvrGrade")
    FlgFld.Add("FigGrdWgt¦1¦WgtGrade")
    FlgFld.Add("FigLenFlt¦1¦Length2D")
    FlgFld.Add("FigLenSlp¦1¦Length3D")
    FlgFld.Add("FigRatMin¦0¦MinRatio")
    FlgFld.Add("FigRatMax¦0¦MaxRatio")
    FlgFld.Add("FigRatAvg¦0¦AvgRatio")
    FlgFld.Add("FigRatOvr¦0¦OvrRatio")
    FlgFld.Add("FigRatWgt¦0¦WgtRatio")
    FlgFld.Add("FigSlpMin¦0¦MinSlope")
    FlgFld.Add("FigSlpMax¦0¦MaxSlope")
    FlgFld.Add("FigSlpAvg¦0¦AvgSlope")
    FlgFld.Add("FigSlpOvr¦0¦OvrSlope")
    FlgFld.Add("FigSlpWgt¦0¦WgtSlope")
    FlgFld.Add("FigVtxCnt¦0¦Vertices")
    FlgFld.Add("FigVtxDir¦0¦Clockwise")
    '...add any missing
    For Each DefFld As String In FlgFld
      Dim DefLst As New List(Of String)(DefFld.Split("¦"c))
      If Not RegDic.ContainsKey(DefLst(0)) Then
        RegDic.Add(DefLst(0), DefLst(1) & "¦" & DefLst(2))
      End If
    Next
    '...load fields
    For Each LodFld As KeyValuePair(Of String, String) In RegDic
      Dim LodLst As New List(Of String)(LodFld.Value.Split("¦"c))
      '...only load valid fields
      Dim IsFnd As Boolean = False
      ' A saved key is loaded only if some default entry starts with it, so keys dropped from the
      ' default list are skipped.
      For Each ValFld As String In FlgFld
        If ValFld.StartsWith(LodFld.Key) Then
          IsFnd = True
          Exit For
        End If
      Next
      If IsFnd Then
        ' The colon is added back so that grid keys match the form GenReport and the save code
        ' expect.
        FldGrd.Rows.Add(LodFld.Key & ":", GenStrings.ToBoolean(LodLst(0)), LodLst(1))
      End If
    Next
    '...get list of figures
    Using Trans As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction()
      Dim FilLst As New List(Of Teigha.DatabaseServices.TypedValue)
      FilLst.Add(New Teigha.DatabaseServices.TypedValue(CInt(Teigha.DatabaseServices.DxfCode.Start), "ARC,LINE,MLINE,POLYLINE,LWPOLYLINE,SPLINE"))
      ActEdt.WriteMessage(vbLf & "DS> Select Figures ...")
      Dim SelFil As New IntelliCAD.EditorInput.SelectionFilter(FilLst.ToArray)
      ' SelectAll takes no user input; it collects every matching entity in the drawing.
      Dim Pmpt As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectAll(SelFil)
      If Pmpt.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
        OidLst = New List(Of Teigha.DatabaseServices.ObjectId)(Pmpt.Value.GetObjectIds)
        For Each FigOid As Teigha.DatabaseServices.ObjectId In OidLst
          Dim FigEnt As Teigha.DatabaseServices.Entity = FigOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
          Dim ItmKey As String = GenFigures.GetNameDesc(FigEnt).Item1
          ' A figure whose name is not valid gets a date-time key instead, so it still appears in
          ' the list and in both dictionaries.
          If Not GenStrings.IsValid(ItmKey) Then
            ItmKey = GenDateTime.DateTimeKey(Nothing)
            GenSystem.DoEvents()
          End If
          NamDic.Add(ItmKey, FigOid)
          OidDic.Add(FigOid, ItmKey)
          FigLst.Items.Add(ItmKey)
        Next
      End If
      Trans.Commit()
    End Using
    ' Sorting only changes how the list is shown, because every lookup goes through the item text
    ' in NamDic.
    FigLst.Sorted = True
    HtmBdr.Checked = SupExtWebBrowser.ReportBorder(WebWin)
    HtmFnt.Text = SupExtWebBrowser.ReportFont(WebWin)
    ' The stored size is one more than the list index; for example, size 3 selects index 2.
    HtmSiz.SelectedIndex = SupExtWebBrowser.ReportSize(WebWin) - 1
    HtmPad.SelectedIndex = SupExtWebBrowser.ReportPadding(WebWin)
    NumDec.SelectedIndex = SupExtWebBrowser.ReportDecimals(WebWin)
    UseCom.Checked = SupExtWebBrowser.ReportCommas(WebWin)
    ' Lets the form see Escape in KeyDown whichever control has focus.
    Me.KeyPreview = True
    IsInit = False
  End Sub

  Private Sub RepGen_Click(sender As Object, e As EventArgs) Handles RepGen.Click
    GenReport()
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  ''' <summary>
  ''' A checkbox cell in a DataGridView keeps its value uncommitted until focus leaves it.
  ''' Committing at once means a click is seen right away by GenReport and by the close handler.
  ''' </summary>
  Private Sub FldGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles FldGrd.CurrentCellDirtyStateChanged
    If FldGrd.IsCurrentCellDirty AndAlso FldGrd.Columns(FldGrd.CurrentCell.ColumnIndex).CellType.Equals(GetType(DataGridViewCheckBoxCell)) Then
      FldGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End If
  End Sub

  Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
    SupExtWebBrowser.SendToBrowser(WebWin)
  End Sub

  Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
    SupExtWebBrowser.SendToClipboard(WebWin)
  End Sub

  Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
    SupExtWebBrowser.SendToExcel(WebWin)
  End Sub

  Private Sub TbrExp_Click(sender As Object, e As EventArgs) Handles TbrExp.Click
    ' Exports go through a temporary grid filled from RepTbl. Turning off AllowUserToAddRows keeps
    ' the blank new-row line out of the file.
    If RepTbl IsNot Nothing Then
      Using GenGrd As New DataGridView
        GenGrd.AllowUserToAddRows = False
        GenDataGrid.FillFromData(GenGrd, RepTbl)
        GenDataGrid.SendToFile(GenGrd)
      End Using
    Else
      MsgBox("No Report Data Generated", MsgBoxStyle.Exclamation, Me.Text)
    End If
  End Sub

  Private Sub TbrMtx_Click(sender As Object, e As EventArgs) Handles TbrMtx.Click
    SupExtWebBrowser.SendToMtext(WebWin)
  End Sub

  Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
    WebWin.ShowSaveAsDialog()
  End Sub

  Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
    If RepTbl Is Nothing Then
      MsgBox("No Report Data Generated", MsgBoxStyle.Exclamation, Me.Text)
      Exit Sub
    End If
    ' The form is hidden while the table is placed in the drawing and shown again afterwards.
    FormHide(ActEdt, Me, False)
    Using GenGrd As New DataGridView
      GenDataGrid.FillFromData(GenGrd, RepTbl)
      SupExtDataGrid.SendToTable(GenGrd)
    End Using
    FormShow(ActEdt, Me, False)
  End Sub

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
    SupExtWebBrowser.SendToWord(WebWin)
  End Sub

  '...event restrict with flag
  Private Sub HtmBdr_CheckedChanged(sender As Object, e As EventArgs) Handles HtmBdr.CheckedChanged
    ' Each option handler stores its setting and redraws the last report from the saved title,
    ' header and table. The drawing is not read again.
    If Not IsInit Then
      SupExtWebBrowser.SetReportBorder(WebWin, HtmBdr.Checked)
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  Private Sub HtmFnt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmFnt.SelectedIndexChanged
    If Not IsInit Then
      SupExtWebBrowser.SetReportFont(WebWin, HtmFnt.Text)
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  Private Sub HtmPad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmPad.SelectedIndexChanged
    If Not IsInit Then
      SupExtWebBrowser.SetReportPadding(WebWin, CInt(HtmPad.Text))
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  Private Sub HtmSiz_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HtmSiz.SelectedIndexChanged
    If Not IsInit Then
      ' The size is taken from the first character of the item text, so an item starting with "3"
      ' sets size 3.
      SupExtWebBrowser.SetReportSize(WebWin, CInt(HtmSiz.Text.Substring(0, 1)))
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  Private Sub NumDec_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NumDec.SelectedIndexChanged
    If Not IsInit Then
      SupExtWebBrowser.SetReportDecimals(WebWin, CInt(NumDec.Text))
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

  Private Sub UseCom_CheckedChanged(sender As Object, e As EventArgs) Handles UseCom.CheckedChanged
    If Not IsInit Then
      SupExtWebBrowser.SetReportCommas(WebWin, UseCom.Checked)
      SupExtWebBrowser.ReportGenerate(WebWin, RepTit, RepHdr, RepTbl, Nothing)
    End If
  End Sub

End Class
