' Shows and edits the named data tables attached to the one entity in the active drawing's implied
' selection. Any open document's selection change calls SelChanged, which stores that entity in
' ActOid and lists its tables in TblNam. Choosing a table runs FillDataGrid, which loads
' field/value pairs into WrkGrd. ObjSav writes the grid back inside a transaction and document
' lock, and can also copy values into matching block attributes. ResGrdButtons enables the toolbar
' from the grid's row count and XdaAct; handlers are added on load and removed on dispose.
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices

Public Class EntDataFloat
  ''' <summary>
  ''' Holds the entity being edited, or Null unless exactly one object is selected; FillDataGrid and
  ''' ObjSav do nothing while it is invalid.
  ''' </summary>
  Private ActOid As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
  ''' <summary>
  ''' Used both as the registry key for the SynAtt setting and as the help topic key.
  ''' </summary>
  Private ObjKey As String = "EntDatEdt"
  ''' <summary>
  ''' True when the current table name starts with "XD"; only then may rows be added, inserted or
  ''' deleted.
  ''' </summary>
  Private XdaAct As Boolean = False

  ''' <summary>
  ''' Called for the active document on load and, through DocCreated, for each document opened
  ''' later, so selection tracking follows every drawing.
  ''' </summary>
  Private Sub AddDocEvents(ByRef PrcDoc As IntelliCAD.ApplicationServices.Document)
    AddHandler PrcDoc.ImpliedSelectionChanged, New System.EventHandler(AddressOf SelChanged)
  End Sub

  Private Sub ClpCut_Click(sender As Object, e As System.EventArgs) Handles ClpCut.Click
    DotNetSupp.GenDataGrid.Cut(WrkGrd)
  End Sub

  Private Sub ClpCpy_Click(sender As Object, e As System.EventArgs) Handles ClpCpy.Click
    DotNetSupp.GenDataGrid.Copy(WrkGrd)
  End Sub

  Private Sub ClpPst_Click(sender As Object, e As System.EventArgs) Handles ClpPst.Click
    DotNetSupp.GenDataGrid.Paste(WrkGrd)
  End Sub

  Private Sub ExpExl_Click(sender As Object, e As System.EventArgs) Handles ExpExl.Click
    DotNetSupp.GenDataGrid.SendToExcel(WrkGrd, False)
  End Sub

  Private Sub ExpTbl_Click(sender As Object, e As System.EventArgs) Handles ExpTbl.Click
    ' Holds the active document's lock for the whole of SendToTable.
    Using PrcLck As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
      SupExtDataGrid.SendToTable(WrkGrd)
    End Using
  End Sub

  Private Sub ExpWrd_Click(sender As Object, e As System.EventArgs) Handles ExpWrd.Click
    DotNetSupp.GenDataGrid.SendToWord(WrkGrd, False)
  End Sub

  Private Sub DocCreated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)
    AddDocEvents(e.Document)
  End Sub

  ''' <summary>
  ''' RemoveHandler with a fresh delegate still detaches the earlier subscriptions, because
  ''' delegates compare equal by target and method; the SynAtt choice is then saved for the next
  ''' load.
  ''' </summary>
  Private Sub MainForm_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
    RemoveHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, New DocumentCollectionEventHandler(AddressOf DocCreated)
    For Each PrcDoc As IntelliCAD.ApplicationServices.Document In IntelliCAD.ApplicationServices.Core.Application.DocumentManager
      RemoveHandler PrcDoc.ImpliedSelectionChanged, New System.EventHandler(AddressOf SelChanged)
    Next
    DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SynAtt", SynAtt.Checked)
  End Sub

  Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppUseBlu)
    If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " + Text
    AddHandler IntelliCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, New DocumentCollectionEventHandler(AddressOf DocCreated)
    AddDocEvents(IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument)
    SynAtt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SynAtt", False)
    ' Passing Nothing fills the form from whatever is already selected when it opens.
    SelChanged(Nothing, Nothing)
  End Sub

  Private Sub MainForm_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
    ' Keeps the table list as wide as the grid, less the label and a 10-pixel gap.
    TblNam.Width = WrkGrd.Width - TblLbl.Width - 10
    WrkGrd.AutoResizeColumns()
  End Sub

  Private Sub ObjSav_Click(sender As Object, e As System.EventArgs) Handles ObjSav.Click
    If ActOid.IsValid Then
      Using PrcTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        Using PrcLck As DocumentLock = SupExtEditor.ActDoc.LockDocument
          Dim PrcEnt As Teigha.DatabaseServices.Entity = ActOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
          ' Field names go into a case-insensitive dictionary, so two rows such as "Name" and
          ' "NAME" make Add throw before anything is written.
          If WrkGrd.Rows.Count > 0 Then
            Dim PrcDct As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For I As Integer = 0 To WrkGrd.Rows.Count - 1
              Dim PrcFld As String = WrkGrd.Rows(I).Cells(0).Value.ToString.Trim
              ' An empty value cell is stored as an empty string; names and values are trimmed.
              Dim PrcVal As String = "" : If WrkGrd.Rows(I).Cells(1).Value <> Nothing Then PrcVal = WrkGrd.Rows(I).Cells(1).Value.ToString.Trim
              ' Resets the red marking from CellEndEdit to the theme's normal text colour, showing
              ' the row as saved.
              If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
                WrkGrd.Item(1, I).Style.ForeColor = Color.FromArgb(240, 240, 240)
              Else
                WrkGrd.Item(1, I).Style.ForeColor = SystemColors.WindowText
              End If
              PrcDct.Add(PrcFld, PrcVal)
            Next
            EntityData.SetDataDict(ActOid, TblNam.Text, PrcDct)
            ' For example, grid {ID=7, Owner=X} and attribute tags {ID, TYPE}: ID becomes 7, TYPE
            ' is left as it was, and SetAttributes runs because at least one tag matched.
            If TypeOf PrcEnt Is Teigha.DatabaseServices.BlockReference AndAlso SynAtt.Checked Then
              Dim AttFnd As Boolean = False
              Dim PrcBlk As Teigha.DatabaseServices.BlockReference = PrcEnt
              Dim PrcAtt As Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(PrcBlk)
              For Each PrcPar As KeyValuePair(Of String, String) In PrcDct
                If PrcAtt.ContainsKey(PrcPar.Key) Then PrcAtt.Item(PrcPar.Key) = PrcDct.Item(PrcPar.Key) : AttFnd = True
              Next
              If AttFnd Then SupExtBlockRef.SetAttributes(PrcBlk, PrcAtt)
            End If
          Else
            ' An empty grid removes the DSMW_XDATA xdata, whatever table is selected in TblNam.
            SupExtEntity.XdataDelete(PrcEnt, "DSMW_XDATA")
          End If
        End Using
        ' Without Commit the ForWrite changes made in this transaction are discarded when it is
        ' disposed.
        PrcTrn.Commit()
      End Using
      StaLab.Text = "(1) Object Saved"
    End If
  End Sub

  Private Sub PrtDat_Click(sender As Object, e As System.EventArgs) Handles PrtDat.Click
    SupExtDataGrid.SendToBrowser(WrkGrd)
  End Sub

  Private Sub RowAdd_Click(sender As Object, e As System.EventArgs) Handles RowAdd.Click
    Dim AttNew As String = InputBox("Field Name", "Extended Data")
    ' InputBox returns an empty string on Cancel, so nothing is added and focus just goes back to
    ' the grid.
    If AttNew.Length > 0 Then
      Dim AttNdx As Integer = -1
      For I As Integer = 0 To WrkGrd.Rows.Count - 1
        ' Names are compared trimmed and upper-cased, matching the case-insensitive keys ObjSav
        ' builds.
        If WrkGrd.Item(0, I).Value.ToString.Trim.ToUpper = AttNew.Trim.ToUpper Then AttNdx = I : Exit For
      Next
      If AttNdx = -1 Then
        WrkGrd.Rows.Add(New Object() {AttNew, ""})
        WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.RowCount - 1
      Else
        WrkGrd.FirstDisplayedScrollingRowIndex = AttNdx
        MsgBox("Field Already Exists", MsgBoxStyle.Exclamation, Me.Text)
      End If
      ' Starts editing the current cell without selecting its text; this does not move the current
      ' cell to the new row.
      WrkGrd.BeginEdit(False)
    End If
    WrkGrd.Focus()
  End Sub

  Private Sub RowDel_Click(sender As Object, e As System.EventArgs) Handles RowDel.Click
    DotNetSupp.GenDataGrid.RowDelete(WrkGrd)
  End Sub

  Private Sub RowDwn_Click(sender As Object, e As System.EventArgs) Handles RowDwn.Click
    DotNetSupp.GenDataGrid.MoveRowsDown(WrkGrd)
  End Sub

  Private Sub RowIns_Click(sender As Object, e As System.EventArgs) Handles RowIns.Click
    Dim AttNew As String = InputBox("Field Name", "Extended Data")
    If DotNetSupp.GenStrings.IsValid(AttNew) Then
      Dim AttNdx As Integer = -1
      For I As Integer = 0 To WrkGrd.Rows.Count - 1
        If WrkGrd.Item(0, I).Value.ToString.Trim.ToUpper = AttNew.Trim.ToUpper Then AttNdx = I : Exit For
      Next
      If AttNdx = -1 AndAlso WrkGrd.CurrentRow Is Nothing Then
        WrkGrd.Rows.Add(New Object() {AttNew, ""})
        WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.RowCount - 1
      ElseIf AttNdx = -1 Then
        ' Inserting at the current index shifts the current row down one, and the code relies on
        ' CurrentRow moving with it: with the current row at 3, it becomes 4 and the new row at 3
        ' gets the name and an empty value.
        WrkGrd.Rows.Insert(WrkGrd.CurrentRow.Index, 1)
        WrkGrd.Item(0, WrkGrd.CurrentRow.Index - 1).Value = AttNew
        WrkGrd.Item(1, WrkGrd.CurrentRow.Index - 1).Value = ""
        WrkGrd.FirstDisplayedScrollingRowIndex = WrkGrd.CurrentRow.Index - 1
      Else
        WrkGrd.FirstDisplayedScrollingRowIndex = AttNdx
        MsgBox("Field Already Exists", MsgBoxStyle.Exclamation, Me.Text)
      End If
      WrkGrd.BeginEdit(False)
    End If
    WrkGrd.Focus()
  End Sub

  Private Sub RowUpp_Click(sender As Object, e As System.EventArgs) Handles RowUpp.Click
    DotNetSupp.GenDataGrid.MoveRowsUp(WrkGrd)
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
  End Sub

  Private Sub SrtAsc_Click(sender As Object, e As System.EventArgs) Handles SrtAsc.Click
    DotNetSupp.GenDataGrid.Sort(WrkGrd, 0, "A")
  End Sub

  Private Sub TblNam_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TblNam.SelectedIndexChanged
    ' Each table change reloads the grid, discarding unsaved edits.
    FillDataGrid()
  End Sub

  Private Sub WrkGrd_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEndEdit
    ' Red marks a cell as changed since the last save.
    WrkGrd.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red
  End Sub

  Private Sub WrkGrd_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles WrkGrd.CellEnter
    ' The grid is only enabled for a single selected object, so the count is fixed at one.
    StaLab.Text = "(1) Objects Selected"
  End Sub

  Private Sub WrkGrd_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded
    ' Keeps the toolbar in step with the row count whenever rows are added or removed.
    ResGrdButtons()
  End Sub

  Private Sub WrkGrd_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles WrkGrd.RowsRemoved
    ResGrdButtons()
  End Sub

  Private Sub FillDataGrid()
    If ActOid.IsValid Then
      WrkGrd.Rows.Clear() : WrkGrd.Enabled = True
      Dim PrcDct As Dictionary(Of String, String) = EntityData.GetDataDict(ActOid, TblNam.Text)
      For Each PrcPar As KeyValuePair(Of String, String) In PrcDct
        WrkGrd.Rows.Add(New Object() {PrcPar.Key, PrcPar.Value})
      Next
      ' For example, the default "XD¦DSMW_XDATA" sets XdaAct to True, while a name without the
      ' "XD" prefix gives a read-only row set.
      XdaAct = IIf(TblNam.Text.StartsWith("XD"), True, False)
      RowAdd.Enabled = XdaAct : RowDel.Enabled = XdaAct : RowIns.Enabled = XdaAct
      WrkGrd.Focus()
    End If
  End Sub

  Private Sub ResGrdButtons()
    ' Export, clipboard, sort, move and save need at least one row; add, insert and delete follow
    ' XdaAct instead.
    Dim BolFnd As Boolean = WrkGrd.RowCount > 0
    ObjSav.Enabled = BolFnd
    RowAdd.Enabled = XdaAct : RowIns.Enabled = XdaAct : RowDel.Enabled = XdaAct
    RowUpp.Enabled = BolFnd : RowDwn.Enabled = BolFnd : SrtAsc.Enabled = BolFnd
    PrtDat.Enabled = BolFnd : ExpTbl.Enabled = BolFnd : ExpWrd.Enabled = BolFnd : ExpExl.Enabled = BolFnd
    ClpCut.Enabled = BolFnd : ClpCpy.Enabled = BolFnd : ClpPst.Enabled = BolFnd
  End Sub

  Private Sub SelChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    TblNam.Items.Clear()
    Dim BolFnd As Boolean = False
    StaLab.Text = "(0) Objects Selected"
    ' Any count other than one, including no selection, leaves BolFnd False and falls through to
    ' the reset on the last line.
    Dim PrcRes As PromptSelectionResult = SupExtEditor.ActEdt.SelectImplied()
    If PrcRes.Value IsNot Nothing Then
      Dim PrcSet As SelectionSet = PrcRes.Value
      Dim AryObj As New Teigha.DatabaseServices.ObjectIdCollection(PrcSet.GetObjectIds)
      StaLab.Text = "(" + AryObj.Count.ToString + ") Objects Selected"
      If AryObj.Count = 1 Then
        Using PrcTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
          Using PrcLck As DocumentLock = SupExtEditor.ActDoc.LockDocument
            ' ActOid must be set before SelectedIndex is assigned below, because that assignment
            ' raises SelectedIndexChanged and FillDataGrid reads ActOid.
            ActOid = AryObj.Item(0)
            Dim PrcTbl As List(Of String) = EntityData.TableList(ActOid)
            TblNam.Items.AddRange(PrcTbl.ToArray)
            ' An entity with no tables still gets a default entry, so data can be entered and
            ' saved for it.
            If TblNam.Items.Count = 0 Then TblNam.Items.Add("XD¦DSMW_XDATA")
            TblNam.SelectedIndex = 0
            ' Attribute syncing is offered only when the runtime class name is AcDbBlockReference,
            ' matching the BlockReference check in ObjSav.
            If ActOid.ObjectClass.Name = "AcDbBlockReference" Then
              SynAtt.Enabled = True
            Else
              SynAtt.Enabled = False
            End If
          End Using
        End Using
        WrkGrd.Enabled = True : TooBar.Enabled = True
        ' Runs after FillDataGrid has set XdaAct, so the row-editing buttons reflect the chosen
        ' table.
        ResGrdButtons()
        BolFnd = True
      End If
    End If
    If Not BolFnd Then WrkGrd.Rows.Clear() : WrkGrd.Enabled = False : TooBar.Enabled = BolFnd : ActOid = Teigha.DatabaseServices.ObjectId.Null
  End Sub
End Class
