' Edits one borehole held in the drawing as a block reference: a header grid of field/value pairs,
' north/east/collar boxes, and an interval grid whose depth and elevation columns follow from
' thickness. Load reads the block's xdata for the name and header fields, its position for the
' coordinates, and its interval table through GeoBoreSupport. Save moves or inserts the block,
' then writes attributes, xdata and the grid table back. PrcOid ties the two together: Load and
' the first Save set it, New clears it, and Save updates an existing block only while it holds a
' valid id. The default header fields and column layout are kept in the registry under ObjKey;
' DefSet writes them and New reads them back.
Imports IntelliCAD.EditorInput
Imports Teigha
Imports Teigha.DatabaseServices
Imports DotNetSupp
Imports System.IO

Public Class GeoBoreEditor

  '===========================================================================================
  '= DECLARATIONS
  '===========================================================================================
  Private ObjKey As String = "GeoBorEdt"
  ''' <summary>
  ''' Id of the block being edited; while it is Null, Save inserts a new block instead of moving
  ''' one.
  ''' </summary>
  Private PrcOid As ObjectId = ObjectId.Null
  ''' <summary>
  ''' Strata lookup loaded once at form load; its Code column is matched to fill the Strata cell of
  ''' the interval grid.
  ''' </summary>
  Private StrTbl As DataTable = Nothing

  '===========================================================================================
  '= CONTROL EVENTS
  '===========================================================================================

  Private Sub BorCal_Click(sender As Object, e As EventArgs) Handles BorCal.Click
    '--- Recalculates the full borehole grid values.
    GridRecalc()
  End Sub

  ''' <summary>
  ''' The move is deferred with BeginInvoke so that CurrentCell is not changed while the grid is
  ''' still inside its own cell-enter processing.
  ''' </summary>
  Private Sub BorGrd_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles BorGrd.CellEnter
    '--- Checks if the current cell is writeable.  If not, moves focus to the next cell. 
    If (BorGrd.CurrentCell.ReadOnly) Then Me.BeginInvoke(New InvokeDelegate(AddressOf SetCellFocus))
  End Sub

  ''' <summary>
  ''' Column 0 holds the code and column 2 the thickness; other columns need no follow-up after an
  ''' edit.
  ''' </summary>
  Private Sub BorGrd_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles BorGrd.CellValidated
    If (e.ColumnIndex = 0) Then
      If (StrTbl IsNot Nothing) Then
        Dim Code As String = BorGrd(0, e.RowIndex).Value
        ' Quotes are doubled so that a code such as O'B becomes 'O''B' and does not break the
        ' filter expression.
        Dim Rows As DataRow() = StrTbl.Select("Code = '" & Replace(Code, "'", "''") & "'")
        ' The Strata cell is filled only when exactly one row matches; with no match or a
        ' duplicate code it stays as it is.
        If (Rows.Length = 1) Then BorGrd(1, e.RowIndex).Value = Rows(0)("Strata")
      End If
    ElseIf (e.ColumnIndex = 2) Then
      ' Recalculation starts at the edited row because the running totals of the rows above it do
      ' not change.
      GridRecalc(e.RowIndex)
    End If
  End Sub

  Private Sub BorGrd_KeyDown(sender As Object, e As KeyEventArgs) Handles BorGrd.KeyDown
    ' Ctrl+Enter jumps to the first column of the next row; on the last row it does nothing.
    If (e.Control) AndAlso (e.KeyCode = Keys.Enter) AndAlso (BorGrd.CurrentCell.RowIndex < BorGrd.RowCount - 1) Then BorGrd.CurrentCell = BorGrd(0, BorGrd.CurrentCell.RowIndex + 1)
  End Sub

  ''' <summary>
  ''' The form is hidden so the user can pick in the drawing, and it is shown again at the end
  ''' whether or not the pick succeeded.
  ''' </summary>
  Private Sub BorLod_Click(sender As Object, e As EventArgs) Handles BorLod.Click
    '--- Opens an existing borehole for editing
    FormHide(ActEdt, Me, False)
    Dim GetOpt As New PromptEntityOptions(vbLf & "DS> Select Borehole:")
    GetOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    ' Only block references are accepted; any other pick shows the reject message.
    GetOpt.AddAllowedClass(GetType(BlockReference), True)
    Dim GetRes As PromptEntityResult = ActEdt.GetEntity(GetOpt)
    If (GetRes.Status = PromptStatus.OK) Then
      ' The id is stored before reading, so the next Save updates this block instead of inserting
      ' a new one.
      PrcOid = GetRes.ObjectId
      HdrGrd.Rows.Clear()
      Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        Dim BorBlk As BlockReference = GetRes.ObjectId.GetObject(OpenMode.ForRead)
        Dim ResBuf As ResultBuffer = BorBlk.GetXDataForApplication(GeoBoreSupport.GeoDatNam)
        If (ResBuf IsNot Nothing) Then
          Dim TypeVal As TypedValue
          For Each TypeVal In ResBuf
            If (TypeVal.TypeCode = DxfCode.ExtendedDataAsciiString) Then
              ' Xdata strings have the form field¦value; the one starting with NAME¦ (any case)
              ' feeds the name box instead of the header grid.
              If (TypeVal.Value.ToString.ToUpper.StartsWith("NAME¦")) Then
                BorNam.Text = GenStrings.SplitLast(TypeVal.Value.ToString, "¦")
              Else
                ' Each of the other strings must hold a separator, because its second part becomes
                ' the header value.
                Dim BorDat As New List(Of String)(TypeVal.Value.ToString.Split("¦"))
                HdrGrd.Rows.Add(BorDat.Item(0), BorDat.Item(1))
              End If
            End If
          Next
        End If
        ' Y is shown as north, X as east and Z as collar, the same order in which Save builds the
        ' insertion point.
        BorNor.Text = BorBlk.Position.Y.ToString("F6")
        BorEas.Text = BorBlk.Position.X.ToString("F6")
        BorCol.Text = BorBlk.Position.Z.ToString("F6")
        ' The grid is rebuilt from the stored table, so the column tags and read-only flags are
        ' applied again afterwards.
        Call GenDataGrid.GridFromTable(BorGrd, GeoBoreSupport.GetBoreData(GetRes.ObjectId))
        SetColumnTags()
        ActTrn.Commit()
        BorGrd.Focus()
      End Using
    End If
    FormShow(ActEdt, Me, False)
  End Sub

  ''' <summary>
  ''' Also called from form load, so the form opens on a blank borehole in the saved default layout.
  ''' </summary>
  Private Sub BorNew_Click(sender As Object, e As EventArgs) Handles BorNew.Click
    '--- Resets the form for a new borehole
    PrcOid = ObjectId.Null
    BorNam.Text = ""
    BorNor.Text = ""
    BorEas.Text = ""
    BorCol.Text = ""
    HdrGrd.Rows.Clear()
    ' Header field names are stored as one string joined with ¦, as DefSet writes it; each name
    ' becomes a row with an empty value.
    Dim HdrSet As String = GenRegistry.RegGetValue("MapWorks", ObjKey, "HdrSet", "")
    If (HdrSet.Length > 0) Then
      Dim HdrFld As New List(Of String)(HdrSet.Split("¦"))
      For Each Fld As String In HdrFld
        HdrGrd.Rows.Add(Fld, "")
      Next
    End If
    ' ColCnt gives the number of entries Col001, Col002 and so on, each holding "name,type"; for
    ' example, a ColCnt of 2 reads Col001 and Col002.
    Dim ColSet As Integer = GenRegistry.RegGetValue("MapWorks", ObjKey, "ColCnt", 0)
    If (ColSet > 0) Then
      Dim ColFld As New Dictionary(Of String, String)
      For C As Integer = 1 To ColSet
        Dim ColKey As String = "Col" + Format(C, "000")
        Dim ColVal As String = GenRegistry.RegGetValue("MapWorks", ObjKey, ColKey, "")
        Dim ColArr As New List(Of String)(ColVal.Split(","))
        ' Each entry needs a comma and a name not used before, since Add rejects a repeated key.
        ColFld.Add(ColArr(0), ColArr(1))
      Next
      Call GenDataGrid.FillFromData(BorGrd, GeoBoreSupport.NewBoreFields(ColFld))
    Else
      Call GenDataGrid.FillFromData(BorGrd, GeoBoreSupport.NewBoreEmpty)
    End If
    SetColumnTags()
  End Sub

  ''' <summary>
  ''' Writes both grids as HTML to one temp file, overwritten on each print, and opens it with the
  ''' program associated with that file type.
  ''' </summary>
  Private Sub BorPrt_Click(sender As Object, e As EventArgs) Handles BorPrt.Click
    Dim RptStr As String = ""
    RptStr += "<font face= 'Arial' size='2'>"
    HdrGrd.RowHeadersVisible = False
    ' Name and coordinates are added as four temporary header rows so that they appear in the
    ' report; the loop below removes them again.
    HdrGrd.Rows.Insert(0, "Name", BorNam.Text)
    HdrGrd.Rows.Insert(1, "North", BorNor.Text)
    HdrGrd.Rows.Insert(2, "East", BorEas.Text)
    HdrGrd.Rows.Insert(3, "Collar", BorCol.Text)
    RptStr += GenDataGrid.GridToHtml(HdrGrd, "", 0, Nothing)
    For R As Integer = 0 To 3
      HdrGrd.Rows.RemoveAt(0)
    Next
    HdrGrd.RowHeadersVisible = True
    RptStr += "<br>"
    BorGrd.RowHeadersVisible = False
    RptStr += GenDataGrid.GridToHtml(BorGrd, "", 0, Nothing)
    BorGrd.RowHeadersVisible = True
    RptStr += "</font>"
    Dim RptFil As String = Path.GetTempPath + "\report.htm"
    File.WriteAllText(RptFil, RptStr)
    System.Diagnostics.Process.Start(RptFil)
    GenSystem.DoEvents()
  End Sub

  Private Sub BorSav_Click(sender As Object, e As EventArgs) Handles BorSav.Click
    If (BorNam.Text.Length > 0) Then
      Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
        Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
        Dim BorBlk As BlockReference = Nothing
        ' The point is built as east, north, collar, matching how Load reads X, Y and Z.
        Dim BorPnt As New Geometry.Point3d(ToDouble(BorEas.Text), ToDouble(BorNor.Text), ToDouble(BorCol.Text))
        ' An existing block is moved. Otherwise a new insert of the default block is made at the
        ' default scale and layer, and its id is kept so that later saves update it.
        If (PrcOid.IsValid) Then
          BorBlk = PrcOid.GetObject(OpenMode.ForWrite)
          SupExtBlockRef.MoveTo(BorBlk, BorPnt)
        Else
          Dim DefNam As String = MapDefault.GeoBorBlk
          Dim DefRec As BlockTableRecord = BlockRecByName(ActDbs, DefNam, OpenMode.ForRead)
          BorBlk = SupExtBlockRec.AddInsert(ModSpc, DefRec, BorPnt, MapDefault.GeoBorScl, 0.0, Nothing)
          BorBlk.LayerId = LayerAdd(ActDbs, MapDefault.GeoBorLay, -1)
          PrcOid = BorBlk.ObjectId
        End If
        ' Header fields with these names are written to xdata but not to attributes.
        Dim DatCol As New List(Of String)({"NORTH", "EAST"})
        Dim IdxTbl As New List(Of Integer)
        Dim DatVal As New List(Of Object)
        ' The xdata begins with the application name (1001), followed by strings (1000). The name
        ' comes first with the NAME¦ prefix so that Load can recognise it.
        IdxTbl.Add(1001) : DatVal.Add(GeoBoreSupport.GeoDatNam)
        IdxTbl.Add(1000) : DatVal.Add("NAME¦" + BorNam.Text)
        ' Attribute keys are upper case; the collar is stored with two decimals, so 123.456
        ' becomes 123.46.
        Dim AtrTbl As New Dictionary(Of String, String) From
          {{"NAME", BorNam.Text}, {"COLLAR", ToDouble(BorCol.Text).ToString("0.00")}}
        ' Stops before the new-row placeholder. North and East stay out of the attributes, and a
        ' header field named NAME or COLLAR (an imported borehole has COLLAR) or repeated keeps the
        ' attribute already set.
        For R As Integer = 0 To HdrGrd.RowCount - 2
          Dim ColNam As String = HdrGrd(0, R).Value
          Dim ColStr As String = HdrGrd(1, R).Value
          ' Every header row goes into xdata, including those kept out of the attributes, so Load
          ' gets all of them back.
          IdxTbl.Add(1000) : DatVal.Add(ColNam + "¦" + ColStr)
          If Not (DatCol.Contains(ColNam.ToUpper)) AndAlso Not AtrTbl.ContainsKey(ColNam.ToUpper) Then AtrTbl.Add(ColNam.ToUpper, ColStr)
        Next
        SupExtBlockRef.SetAttributes(BorBlk, AtrTbl)
        SupExtEntity.XdataSet(BorBlk, IdxTbl.ToArray, DatVal.ToArray)
        Dim DatTbl As New DataTable
        DatTbl.TableName = "BoreHole"
        ' The grid is stored as a table named BoreHole against the block; Load reads it back
        ' through GetBoreData.
        GenDataTable.LoadGrid(DatTbl, BorGrd)
        GeoBoreSupport.SetBoreData(PrcOid, DatTbl)
        ActTrn.Commit()
      End Using
      EchoString(ActEdt, "DS> Borehole " + BorNam.Text + " Saved At " + Now.ToString, True)
    Else
      MsgBox("Borehole Name is Blank!", vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub ClpCpy_Click(sender As Object, e As EventArgs) Handles ClpCpy.Click
    GenDataGrid.Copy(BorGrd)
  End Sub

  Private Sub ClpCut_Click(sender As Object, e As EventArgs) Handles ClpCut.Click
    GenDataGrid.Cut(BorGrd)
  End Sub

  Private Sub ClpPst_Click(sender As Object, e As EventArgs) Handles ClpPst.Click
    GenDataGrid.Paste(BorGrd)
  End Sub

  ''' <summary>
  ''' Appends a column at the end; a name that already exists is refused.
  ''' </summary>
  Private Sub ColAdd_Click(sender As Object, e As EventArgs) Handles ColAdd.Click
    Dim ColHdr As String = InputBox("Column Name:", Text)
    If Not (BorGrd.Columns.Contains(ColHdr)) Then
      Dim NewCol As New DataGridViewTextBoxColumn
      NewCol.Name = ColHdr
      NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
      BorGrd.Columns.Add(NewCol)
    Else
      MsgBox("Column Already Exists", vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub ColDel_Click(sender As Object, e As EventArgs) Handles ColDel.Click
    ' The first seven columns are fixed, and Code, Thick and Strata stay protected even if they
    ' sit further right.
    Dim ColStr As New List(Of String)({"Code", "Thick", "Strata"})
    Dim ColCur As String = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Name
    If (BorGrd.CurrentCell.ColumnIndex >= 7) AndAlso Not (ColStr.Contains(ColCur)) Then
      BorGrd.Columns.Remove(ColCur)
    Else
      MsgBox("Cannot Delete This Column", vbExclamation, Me.Text)
    End If
  End Sub

  Private Sub ColIns_Click(sender As Object, e As EventArgs) Handles ColIns.Click
    ' The new column goes in at the current index, which pushes the current column one place to
    ' the right.
    If (BorGrd.CurrentCell.ColumnIndex >= 7) Then
      Dim ColHdr As String = InputBox("Column Name:", Text)
      If Not (BorGrd.Columns.Contains(ColHdr)) Then
        Dim NewCol As New DataGridViewTextBoxColumn
        NewCol.Name = ColHdr
        NewCol.SortMode = DataGridViewColumnSortMode.NotSortable
        BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex, NewCol)
      Else
        MsgBox("Column Already Exists", vbExclamation, Me.Text)
      End If
    Else
      MsgBox("Cannot Insert Column Here", vbExclamation, Me.Text)
    End If
  End Sub

  ''' <summary>
  ''' Requires an index above 7 so that no column can move into the fixed block.
  ''' </summary>
  Private Sub ColLft_Click(sender As Object, e As EventArgs) Handles ColLft.Click
    '--- Moves the current column to the left one position. 
    If (BorGrd.CurrentCell.ColumnIndex > 7) Then
      Dim ColOld As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex)
      Dim ColNew As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Clone
      ' The clone gets a temporary unique name while the original still exists, and it takes the
      ' original's name once the original is removed.
      ColNew.Name = GenDateTime.DateTimeKey(Nothing)
      ColNew.SortMode = DataGridViewColumnSortMode.NotSortable
      ' Example: the current column is at 9. The clone goes in at 8, which shifts the original and
      ' the current cell to 10; the current cell then moves to 10−2=8 before the original is
      ' removed.
      BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex - 1, ColNew)
      For R As Integer = 0 To BorGrd.RowCount - 1
        ' Clone copies the column's settings but not its cell values, so the values are copied row
        ' by row.
        BorGrd(ColNew.Index, R).Value = BorGrd(ColOld.Index, R).Value
      Next
      BorGrd.CurrentCell = BorGrd(BorGrd.CurrentCell.ColumnIndex - 2, BorGrd.CurrentCell.RowIndex)
      BorGrd.Columns.Remove(ColOld)
      ColNew.Name = ColOld.Name
    End If
  End Sub

  Private Sub ColRgt_Click(sender As Object, e As EventArgs) Handles ColRgt.Click
    '--- Moves the current column to the right one position. 
    If (BorGrd.CurrentCell.ColumnIndex >= 7) AndAlso (BorGrd.CurrentCell.ColumnIndex < BorGrd.ColumnCount - 1) Then
      Dim ColOld As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex)
      Dim ColNew As DataGridViewColumn = BorGrd.Columns(BorGrd.CurrentCell.ColumnIndex).Clone
      ColNew.Name = GenDateTime.DateTimeKey(Nothing)
      ColNew.SortMode = DataGridViewColumnSortMode.NotSortable
      ' Example: the current column is at 9. The clone goes in at 11 and the current cell moves
      ' there; removing the original at 9 then leaves the clone at 10.
      BorGrd.Columns.Insert(BorGrd.CurrentCell.ColumnIndex + 2, ColNew)
      For R As Integer = 0 To BorGrd.RowCount - 1
        BorGrd(ColNew.Index, R).Value = BorGrd(ColOld.Index, R).Value
      Next
      BorGrd.CurrentCell = BorGrd(BorGrd.CurrentCell.ColumnIndex + 2, BorGrd.CurrentCell.RowIndex)
      BorGrd.Columns.Remove(ColOld)
      ColNew.Name = ColOld.Name
    End If
  End Sub

  ''' <summary>
  ''' Stores header field names only, not their values, and stores every column as name,tag; a
  ''' column without a tag is stored as String.
  ''' </summary>
  Private Sub DefSet_Click(sender As Object, e As EventArgs) Handles DefSet.Click
    If (MsgBox("Set Current Layout As Default", vbYesNo, "Borehole Editor Defaults") = MsgBoxResult.Yes) Then
      Dim HdrNam As String = ""
      ' Stops before the header grid's new-row placeholder.
      For R As Integer = 0 To HdrGrd.RowCount - 2
        HdrNam &= IIf(HdrNam.Length > 0, "¦", "")
        HdrNam &= HdrGrd(0, R).Value
      Next
      GenRegistry.RegPutValue("MapWorks", ObjKey, "HdrSet", HdrNam)
      Dim ColNbr As Integer = 1
      GenRegistry.RegPutValue("MapWorks", ObjKey, "ColCnt", BorGrd.ColumnCount.ToString)
      For Each ColFld As DataGridViewColumn In BorGrd.Columns
        Dim ColKey As String = "Col" + Format(ColNbr, "000")
        Dim ColVal As String = ""
        If (ColFld.Tag IsNot Nothing) AndAlso (ColFld.Tag.ToString.Length > 0) Then ColVal = ColFld.Name + "," & ColFld.Tag
        If (ColVal = "") Then ColVal = ColFld.Name + ",String"
        GenRegistry.RegPutValue("MapWorks", ObjKey, ColKey, ColVal)
        ColNbr += 1
      Next
    End If
  End Sub

  ''' <summary>
  ''' Commits header edits as soon as they change, so Save and Print read the typed value even while
  ''' the cell still has focus.
  ''' </summary>
  Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles HdrGrd.CurrentCellDirtyStateChanged
    '--- This event handler directly commits the cell value when the datagridview cell is changed
    If HdrGrd.IsCurrentCellDirty Then HdrGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
  End Sub

  Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    ' Reaches the form from any control because Load sets KeyPreview.
    If (e.KeyCode = Keys.Escape) Then Me.Close()
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    ' Outside the debugger the title gets the MapWorks prefix; the strata lookup is loaded before
    ' the reset fills the grids.
    If (DarkTheme(ActEdt)) Then SetDark(Me, AppUseBlu)
    If Not System.Diagnostics.Debugger.IsAttached Then
      Me.Text = "MapWorks " + Me.Text
    End If
    StrTbl = GeoBoreSupport.StrataTableGet(MapDefault.GeoCstFil)
    Call BorNew_Click(Nothing, Nothing)
    Me.KeyPreview = True
  End Sub

  Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    ' A True result means the borehole block was defined just now, and the message tells the user
    ' that the drawing changed.
    If (GeoBoreSupport.CoreBlockCheck()) Then
      EchoString(ActEdt, "DS> Borehole Block [" + MapDefault.GeoBorBlk + "] Defined ... Drawing Modification Occurred.", True)
    End If
  End Sub

  Private Sub PntPik_Click(sender As Object, e As EventArgs) Handles PntPik.Click
    Dim GetOpt As New PromptPointOptions(vbCrLf + "DS> Point Location:")
    Dim GetRes As PromptPointResult = ActEdt.GetPoint(GetOpt)
    ' Only north and east are filled, rounded to four decimals; the collar box is left as it is.
    If (GetRes.Status = PromptStatus.OK) Then
      Dim Locate As Geometry.Point3d = GetRes.Value
      BorNor.Text = Format(Locate.Y, "0.0000")
      BorEas.Text = Format(Locate.X, "0.0000")
    End If
  End Sub

  Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
    GenDataGrid.RowAdd(BorGrd)
  End Sub

  Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
    GenDataGrid.RowDelete(BorGrd)
  End Sub

  Private Sub RowIns_Click(sender As Object, e As EventArgs) Handles RowIns.Click
    GenDataGrid.RowInsert(BorGrd)
  End Sub

  ''' <summary>
  ''' Assigns the type tag and format from the column name, ignoring case; DefSet saves this tag.
  ''' Columns with other names keep the tag they already have.
  ''' </summary>
  Private Sub SetColumnTags()
    Dim FldStr As New List(Of String)({"DESCRIPTION", "DEPTH", "ELEVATION"})
    For Each ColFld As DataGridViewColumn In BorGrd.Columns
      Select Case (ColFld.Name.ToUpper)
        Case "CODE"
          ColFld.Tag = "String"
        Case "DESCRIPTION"
          ColFld.Tag = "String"
        Case "THICK", "DEPTH", "ELEVATION", "MOIST", "ASH", "SULFUR"
          ColFld.Tag = "Double"
          ColFld.DefaultCellStyle.Format = "N2"
          ColFld.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Case "BTU"
          ColFld.Tag = "Long"
          ColFld.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
      End Select
      ' Depth and elevation are filled by GridRecalc, and the read-only flag also makes CellEnter
      ' skip these cells.
      If (FldStr.Contains(ColFld.Name.ToUpper)) Then ColFld.ReadOnly = True
      ColFld.SortMode = DataGridViewColumnSortMode.NotSortable
    Next
  End Sub

  Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, ObjKey)
  End Sub

  '===========================================================================================
  '= WORKING FUNCTIONS
  '===========================================================================================

  Private Sub GridRecalc(Optional ByVal BegRow As Integer = 0)
    '== Recalculates the borehole data grid values.
    Me.Cursor = Cursors.WaitCursor
    ' Lets the wait cursor show before the loop runs.
    GenSystem.DoEvents()
    Dim TopSum As Double = 0
    ' When starting part-way down, the running totals are seeded from the previous row's depth
    ' (column 3) and elevation (column 4).
    If (BegRow > 0) Then TopSum = BorGrd(3, BegRow - 1).Value
    ' The collar is read as Save reads it, so a blank collar box counts as 0.
    Dim BotSum As Double = ToDouble(BorCol.Text)
    If (BegRow > 0) Then BotSum = BorGrd(4, BegRow - 1).Value
    ' Stops before the new-row placeholder. Example: with a collar of 100 and thicknesses 2 and
    ' 3.5, the depths are 2 and 5.5 and the elevations are 98 and 94.5.
    For R As Integer = BegRow To BorGrd.RowCount - 2
      Dim ThkDat As Object = BorGrd(2, R).Value
      BorGrd(3, R).Value = TopSum + ThkDat
      BorGrd(4, R).Value = BotSum - ThkDat
      TopSum += ThkDat
      BotSum -= ThkDat
    Next
    Me.Cursor = Cursors.Default
    GenSystem.DoEvents()
  End Sub

  '===========================================================================================
  '= FUNCTIONS
  '===========================================================================================
  Private Sub SetCellFocus()
    Dim C As Integer = BorGrd.CurrentCellAddress.X
    Dim R As Integer = BorGrd.CurrentCellAddress.Y
    ' Moves one cell to the right in the same row; if that cell is also read-only, CellEnter fires
    ' again and moves on once more.
    BorGrd.CurrentCell = BorGrd.Rows(R).Cells(C + 1)
  End Sub
  ''' <summary>
  ''' Parameterless delegate that BeginInvoke uses to call SetCellFocus.
  ''' </summary>
  Private Delegate Sub InvokeDelegate()

End Class
