' Helpers that build and resize tables in the active drawing database. Initialize adds title and
' header rows and data columns from a list of TableColumn values, SetDataRowCount then grows or
' trims the data rows beneath them, SetBlock and SetBlockAttr put block references and attribute
' values into cells, and AutoSizeColumns and SetWidth resize columns. FirstRow and HeaderRow work
' out row positions only from whether the current table style suppresses the title and header, not
' from the rows themselves. AutoSizeColumns, Initialize and SetDataRowCount finish with
' RecomputeTableBlock and GenerateLayout so cell positions match the new sizes.
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Module SupExtTable
  '=====================================================================================================================
  ' Auto sizes the Columns and Rows of <TblObj> based on the contents of the Cells.
  '=====================================================================================================================

  Public Sub AutoSizeColumns(ByVal TblObj As Table, Optional ByVal SclFac As Double = 1.05)
    ' Margins fall back to multiples of the editor text size and are replaced by the table style's
    ' cell margins whenever the style is valid.
    Dim MrgWid As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt()) * 1.5
    Dim MrgHgt As Double = SupExtEditor.TextSize(SupExtEditor.ActEdt()) * 1.2
    If TblObj.TableStyle.IsValid Then
      Dim TblStl As TableStyle = CType(TblObj.TableStyle.GetObject(OpenMode.ForRead), TableStyle)
      MrgWid = TblStl.HorizontalCellMargin
      MrgHgt = TblStl.VerticalCellMargin
    End If

    '==============================================================================
    ' We turn off recomputing, because it seems resetting the width of a Column
    ' sometimes resets the Width of the Table as a whole. There may be a workaround
    ' in Column width and spacing setting order, but I haven't been able to find it.
    '==============================================================================

    TblObj.SuppressRegenerateTable(True)

    ' TxtSiz carries the last text height used, so a cell whose own height is 0.1 or less is
    ' measured with the previous measured cell's height, and with 0 if no cell has been measured
    ' yet.
    Dim TxtSiz As Double = 0
    ' One slot per row, so the tallest cell of each row is kept across all columns.
    Dim RowHgt As New List(Of Double)
    For Ind1 As Integer = 0 To TblObj.Rows.Count - 1
      RowHgt.Add(0)
    Next

    Dim ColWdt As New List(Of Double)
    For Ind1 As Integer = 0 To TblObj.Columns.Count - 1
      Dim ColLen As Double = 0
      For Ind2 As Integer = 0 To TblObj.Rows.Count - 1
        If GenStrings.IsValid(TblObj.Cells(Ind2, Ind1).TextString) Then
          ' A temporary MText is measured and disposed for each non-empty cell; its ActualWidth
          ' and ActualHeight give the size the text needs.
          Using MtxObj As New MText
            Dim TxtSiz1 As Double = CType(TblObj.Cells(Ind2, Ind1), CellRange).TextHeight.Value
            MtxObj.TextHeight = IIf(TxtSiz1 > 0.1, TxtSiz1, TxtSiz)
            SupExtText.SetContents(MtxObj, TblObj.Cells(Ind2, Ind1).TextString)
            RowHgt(Ind2) = Math.Max(MtxObj.ActualHeight, RowHgt(Ind2))
            ColLen = Math.Max(ColLen, MtxObj.ActualWidth)
            TxtSiz = MtxObj.TextHeight
          End Using
        End If
      Next
      ColWdt.Add(ColLen)
    Next

    For Ind1 As Integer = 0 To TblObj.Columns.Count - 1
      ' Column width is the widest text scaled plus both side margins, e.g. widest text 10, SclFac
      ' 1.05 and margin 0.5 give 10.5 + 1 = 11.5.
      TblObj.Columns(Ind1).Width = (ColWdt(Ind1) * SclFac + MrgWid * 2)
    Next

    For Ind1 As Integer = 0 To TblObj.Rows.Count - 1
      ' Rows add six vertical margins, so a row with no text still gets 6 × MrgHgt.
      TblObj.Rows(Ind1).Height = (RowHgt(Ind1) * SclFac + MrgHgt * 6)
    Next

    TblObj.SuppressRegenerateTable(False)

    '==============================================================================
    ' This must be done to recompute positions in the table.
    '==============================================================================

    TblObj.RecomputeTableBlock(True)
    TblObj.GenerateLayout()
  End Sub

  '=====================================================================================================================
  ' Returns the index of the first row that is not a Title or Header Row.
  '=====================================================================================================================

  Public Function FirstRow(ByVal TblObj As Table) As Integer
    Dim RowInd As Integer = 0
    If TblObj.TableStyle.IsValid Then
      Dim TblStl As TableStyle = CType(TblObj.TableStyle.GetObject(OpenMode.ForRead), TableStyle)
      If Not TblStl.IsTitleSuppressed Then RowInd += 1
      If Not TblStl.IsHeaderSuppressed Then RowInd += 1
    End If
    ' Both title and header shown gives 2, only one shown gives 1, none gives 0.
    Return RowInd
  End Function

  '=====================================================================================================================
  ' Returns the index of the header row.
  '=====================================================================================================================

  Public Function HeaderRow(ByVal TblObj As Table) As Integer
    ' Starts at -1 so that the result is -1 when no valid style exists or both title and header
    ' are suppressed; title and header both shown give 1, and one of them shown gives 0.
    Dim RowInd As Integer = -1
    If TblObj.TableStyle.IsValid Then
      Dim TblStl As TableStyle = CType(TblObj.TableStyle.GetObject(OpenMode.ForRead), TableStyle)
      If Not TblStl.IsTitleSuppressed Then RowInd += 1
      If Not TblStl.IsHeaderSuppressed Then RowInd += 1
    End If
    Return RowInd
  End Function

  '=====================================================================================================================
  ' Structure that describes valiues used to initialize the data columns of a Table.
  '=====================================================================================================================

  Public Structure TableColumn
    ''' <summary>
    ''' Also written into the header cell of its column by Initialize.
    ''' </summary>
    Public ColNam As String ' Name of Column.
    ''' <summary>
    ''' Other values leave the column alignment unchanged.
    ''' </summary>
    Public ColAli As Integer ' Alignment of Column - 1=left, 2=center, 3=right.
    ''' <summary>
    ''' Initialize turns this into a drawing width as ColWid × data-row text height × 1.25, e.g. 20
    ''' with text height 2.5 gives 62.5.
    ''' </summary>
    Public ColWid As Integer ' Width of column as percentage of Table width.
  End Structure

  Public Sub Initialize(ByVal TblObj As Table, ByVal TitStr As String, ByVal ColLst As List(Of TableColumn))
    Dim ColCnt As Integer = 0
    TblObj.SetDatabaseDefaults(SupExtDatabase.ActDbs())
    TblObj.TableStyle = SupExtDatabase.ActDbs().Tablestyle

    ' Taken from the style before any rows are inserted; a result of -1 means no column names are
    ' written.
    Dim FndInd As Integer = SupExtTable.HeaderRow(TblObj)
    Dim TblStl As TableStyle = CType(TblObj.TableStyle.GetObject(OpenMode.ForRead), TableStyle)
    If Not TblStl.IsTitleSuppressed Then
      ' Rows are appended at the end, title first, each with the matching text height from the
      ' style.
      TblObj.InsertRows(TblObj.Rows.Count, TblStl.TextHeight(RowType.TitleRow), 1)
      TblObj.Cells(0, 0).TextString = TitStr
      For Ind As Integer = 0 To TblObj.Columns.Count - 1
        ' Only the columns present before InsertColumns get this alignment; the merge below
        ' realigns the title afterwards.
        CType(TblObj.Cells(0, Ind), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.MiddleCenter)
      Next
    End If
    If Not TblStl.IsHeaderSuppressed Then
      TblObj.InsertRows(TblObj.Rows.Count, TblStl.TextHeight(RowType.HeaderRow), 1)
    End If

    Dim TxtHgt As Double = TblStl.TextHeight(RowType.DataRow)
    Dim ColMax As Integer = ColLst.Count - 1
    ' Inserts ColLst.Count − 1 columns of width 1.0 at index 0, so the indexes the loop uses up to
    ' ColLst.Count − 1 exist only when the table already holds at least one column.
    TblObj.InsertColumns(0, 1.0, ColMax)
    For Each ColDat As TableColumn In ColLst
      TblObj.Columns(ColCnt).Width = (ColDat.ColWid * TxtHgt * 1.25)
      Select Case ColDat.ColAli
        Case 1 : CType(TblObj.Columns(ColCnt), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.TopLeft)
        Case 2 : CType(TblObj.Columns(ColCnt), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.TopCenter)
        Case 3 : CType(TblObj.Columns(ColCnt), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.TopRight)
      End Select
      TblObj.Columns(ColCnt).Name = ColDat.ColNam
      If FndInd > -1 Then
        TblObj.Cells(FndInd, ColCnt).Value = ColDat.ColNam
        CType(TblObj.Cells(FndInd, ColCnt), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.MiddleCenter)
      End If
      ColCnt += 1
    Next

    If Not TblStl.IsTitleSuppressed Then
      ' The title row is merged across every column only after all columns exist, then its text
      ' and alignment are set again on the merged cell.
      Dim CrgObj As CellRange = CellRange.Create(TblObj, 0, 0, 0, ColMax)
      TblObj.MergeCells(CrgObj)
      TblObj.Cells(0, 0).TextString = TitStr
      CType(TblObj.Cells(0, 0), CellRange).Alignment = New Nullable(Of CellAlignment)(CellAlignment.MiddleCenter)
    End If

    TblObj.RecomputeTableBlock(True)
    TblObj.GenerateLayout()
  End Sub

  '=====================================================================================================================
  ' Sets the contents of the TblObj Cell (RowInd,ColInd) to be a BlockReference to the block named BlkNam.
  '=====================================================================================================================

  Public Sub SetBlock(
      ByVal TblObj As Table, ByVal RowInd As Integer, ByVal ColInd As Integer, ByVal BlkNam As String, Optional ByVal BlkScl As Double = 0)

    Using BlkRec As BlockTableRecord = SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs(), BlkNam, OpenMode.ForRead)
      ' An unknown block name leaves the cell untouched.
      If BlkRec IsNot Nothing Then
        ' A positive scale sets the block with autofit off and applies that scale; otherwise the
        ' block is fitted to the cell.
        If BlkScl > 0 Then
          TblObj.SetBlockTableRecordId(RowInd, ColInd, BlkRec.ObjectId, False)
          TblObj.SetBlockScale(RowInd, ColInd, BlkScl)
        Else
          TblObj.SetBlockTableRecordId(RowInd, ColInd, BlkRec.ObjectId, True)
        End If
        TblObj.SetAlignment(RowInd, ColInd, CellAlignment.MiddleCenter)
      End If
    End Using
  End Sub

  '=====================================================================================================================
  ' Sets the contents of the TblObj Cell (RowInd,ColInd) to be the value of the AttVal argument.
  '=====================================================================================================================

  Public Sub SetBlockAttr(
      ByVal TblObj As Table, ByVal RowInd As Integer, ByVal ColInd As Integer, ByVal AttTag As String, ByVal AttVal As String)

    ' The cell must already hold a block reference, for example one placed by SetBlock, or there
    ' is no record to open.
    Dim BlkRec As BlockTableRecord = CType(TblObj.Cells(RowInd, ColInd).BlockTableRecordId.GetObject(OpenMode.ForRead), BlockTableRecord)
    If BlkRec.HasAttributeDefinitions Then
      For Each ObjId As ObjectId In BlkRec
        Dim EntObj As Entity = CType(ObjId.GetObject(OpenMode.ForRead), Entity)
        If TypeOf EntObj Is AttributeDefinition Then
          Dim AttDef As AttributeDefinition = CType(EntObj, AttributeDefinition)
          ' Tags are compared case-insensitively, and every matching definition gets the value.
          If AttDef.Tag.ToUpper = AttTag.ToUpper Then
            TblObj.Cells(RowInd, ColInd).SetBlockAttributeValue(AttDef.ObjectId, AttVal)
          End If
        End If
      Next
    End If
  End Sub

  Public Sub SetDataRowCount(ByVal TblObj As Table, ByVal NewCnt As Integer, Optional ByVal RowHgt As Double = 1.0)
    Dim FrsRow As Integer = SupExtTable.FirstRow(TblObj)
    ' EndInd is the total row count wanted: title and header rows plus NewCnt data rows.
    Dim EndInd As Integer = FrsRow + NewCnt
    ' Negative means rows are missing and positive means there are too many, e.g. FrsRow 2 and
    ' NewCnt 5 give 7; a 4-row table gives -3 and gets 3 rows appended, a 10-row table gives 3 and
    ' loses rows 2 to 4.
    Dim RowAdd As Integer = TblObj.Rows.Count - EndInd

    If RowAdd < 0 Then
      TblObj.InsertRows(TblObj.Rows.Count, RowHgt, Math.Abs(RowAdd))
    ElseIf RowAdd > 0 Then
      ' Surplus rows are removed from the top of the data rows, just below the title and header,
      ' not from the end.
      TblObj.DeleteRows(FrsRow, Math.Abs(RowAdd))
    End If

    Dim TblStl As TableStyle = CType(TblObj.TableStyle.GetObject(OpenMode.ForRead), TableStyle)
    ' Title and header formatting is reapplied from the style after rows change.
    If Not TblStl.IsTitleSuppressed Then
      For Ind As Integer = 0 To TblObj.Columns.Count - 1
        CType(TblObj.Cells(0, Ind), CellRange).TextHeight = TblStl.TextHeight(RowType.TitleRow)
        CType(TblObj.Cells(0, Ind), CellRange).BackgroundColor() = TblStl.BackgroundColor(RowType.TitleRow)
      Next
    End If
    If Not TblStl.IsHeaderSuppressed Then
      Dim HedInd As Integer = SupExtTable.HeaderRow(TblObj)
      ' Guards against a header index past the last row.
      If HedInd < TblObj.Rows.Count Then
        For Ind As Integer = 0 To TblObj.Columns.Count - 1
          CType(TblObj.Cells(HedInd, Ind), CellRange).TextHeight = TblStl.TextHeight(RowType.HeaderRow)
          CType(TblObj.Cells(HedInd, Ind), CellRange).BackgroundColor() = TblStl.BackgroundColor(RowType.HeaderRow)
        Next
      End If
    End If

    TblObj.RecomputeTableBlock(True)
    TblObj.GenerateLayout()
  End Sub

  '=====================================================================================================================
  ' Sets the Width of the Table and its Columns to be equal to the NewWid value.
  '=====================================================================================================================

  Public Sub SetWidth(ByVal TblObj As Table, ByVal NewWid As Double)
    ' Only shrinks: a NewWid equal to or above the current width changes nothing.
    If TblObj.Width > NewWid Then
      Dim SclLst As New List(Of Double)
      For Ind As Integer = 0 To TblObj.Columns.Count - 1
        ' Each column's share of the old width is saved before the table width changes.
        SclLst.Add(TblObj.Columns(Ind).Width / TblObj.Width)
      Next
      TblObj.Width = NewWid
      For Ind As Integer = 0 To TblObj.Columns.Count - 1
        ' Columns keep their shares, e.g. 30 and 70 in a width of 100 become 15 and 35 for a
        ' NewWid of 50.
        TblObj.Columns(Ind).Width = (TblObj.Width * SclLst(Ind))
      Next
    End If
  End Sub

End Module
