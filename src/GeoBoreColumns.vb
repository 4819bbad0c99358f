' Builds, for each borehole listed in the sequence grid, a block definition that draws its strata
' as a column, then inserts those blocks into model space. The column has a header, hatched bands,
' depth lines, optional labels and an optional elevation bar. Load restores settings from the
' registry and fills the borehole list from WrkDic. Selecting boreholes rebuilds the field list
' through FieldsUpdate, and CorAdd copies the chosen boreholes and fields into the grid, which can
' be saved and reloaded. Accept builds every block in one transaction and collects an insertion
' point per block in InsDic, then inserts them in a second pass. Closing writes the settings back.
Imports System.Windows.Forms

Imports DotNetSupp
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenStrings
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports TorneTix.SupExtBlockRec
Imports TorneTix.SupExtDatabase
Imports TorneTix.SupExtEditor

Public Class GeoBoreColumns
    ''' <summary>
    ''' Set by CorAll and CorNon while they change selection item by item, so that
    ''' CorLst_SelectedIndexChanged skips FieldsUpdate and the field list is rebuilt only once at
    ''' the end.
    ''' </summary>
    Private IsInit As Boolean = False
    ''' <summary>
    ''' Serves as the registry key for every stored setting and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "GeoBorCol"
    ''' <summary>
    ''' Filled only by AliPik; in the code here its sole effect is that CorAdd leaves the offset
    ''' blank once a polyline has been picked.
    ''' </summary>
    Private AliOid As ObjectId = ObjectId.Null
    ''' <summary>
    ''' Borehole name to the ObjectId of its borehole insert, loaded in MainForm_Load;
    ''' MainForm_Shown reads its Count, so it must be set by then.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, ObjectId)
    ''' <summary>
    ''' Block name to insertion point, filled by Accept's build loop and read by its insert loop;
    ''' Dictionary.Add raises on a repeated key, so each borehole may appear only once in the grid,
    ''' which CorAdd enforces.
    ''' </summary>
    Private InsDic As New Dictionary(Of String, Point3d)
    ''' <summary>
    ''' Runs in two passes inside one transaction: first each grid row's BORE_ block is rebuilt from
    ''' its strata table, then every collected block is inserted, and the form closes after commit.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        'Check if Data Grid is Populated
        If SeqGrd.RowCount > 1 Then
            ' The parsed numbers are kept in Tag as Object and used late-bound in the arithmetic
            ' below, so each text box is parsed once per run.
            CorWid.Tag = ToDouble(CorWid.Text)
            ElvSiz.Tag = ToDouble(ElvSiz.Text)
            LabMin.Tag = ToDouble(LabMin.Text)
            LblSiz.Tag = ToDouble(LblSiz.Text)
            SclFac.Tag = ToDouble(SclFac.Text)

            'Calculate Top Left Position ...
            Dim VerMax As Double = Double.MinValue
            ' The column is centred on x = 0, e.g. a width of 10 gives HorMin -5 and HorMax 5.
            Dim HorMin As Double = 0 - CDbl(CorWid.Tag / 2)
            Dim HorMax As Double = 0 + CDbl(CorWid.Tag / 2)

            'Get Core Definition Table ...
            Dim TblCst = GeoBoreSupport.StrataTableGet(MapDefault.GeoCstFil)

            'Start Progress Bar ...
            ProgressInit(ActEdt, "Assembling: ", SeqGrd.RowCount)

            'Create Block Representation ...
            Using TR = ActDbs.TransactionManager.StartTransaction
                ' Model space is opened here for the insert pass after all blocks exist.
                Dim FigMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim BlkTbl As BlockTable = TR.GetObject(ActDbs.BlockTableId, OpenMode.ForWrite)

                'Loop Through Grid ...
                For CurInd = 0 To SeqGrd.RowCount - 2
                    ' Column 0 is the borehole name, 1 the offset text and 2 the comma-separated
                    ' label fields; the grid's last row is never read, as in the RowCount > 1 test
                    ' and in SeqSav.
                    Dim BorKey As String = CStr(SeqGrd.Item(0, CurInd).Value)
                    Dim Ofs As String = CStr(SeqGrd.Item(1, CurInd).Value)
                    Dim Fld As String = CStr(SeqGrd.Item(2, CurInd).Value)

                    'Fetch Labels ...
                    Dim Lab As New List(Of String)
                    ' With no valid field string, Lab stays empty and no strata labels are drawn.
                    If GenStrings.IsValid(Fld) Then
                        Lab.AddRange(Fld.Split(","))
                    End If

                    'Fetch Borhepole Info ...
                    Dim BorFig = WrkDic(BorKey)
                    ' The insert's Z gives the column's top elevation, and its Position is the
                    ' insertion point when InsBor is checked.
                    Dim BorRef As BlockReference = DirectCast(TR.GetObject(BorFig, OpenMode.ForWrite), BlockReference)

                    'Fetch BORE-HEAD & DATA Record if Any ...
                    '-------------------------------------------------------------------
                    Dim BorHed = GeoBoreSupport.GetBoreHead(WrkDic(BorKey))
                    ' The strata rows are read in order, each one a layer below the previous,
                    ' using at least the Code and Thick columns.
                    Dim BorDat = GeoBoreSupport.GetBoreData(WrkDic(BorKey))

                    'Set Label Font
                    '-------------------------------------------------------------------
                    Dim LabFntDef = IIf(LblFnt.Text.Length > 0, "\f" & LblFnt.Text & ";", "")

                    'Get Borehole Corner Position
                    '-------------------------------------------------------------------
                    Dim BorNam = "BORE_" & BorKey
                    ' The block is drawn in elevation units: Y equals real elevation, starting at
                    ' this top value.
                    Dim VerSrt As Double = BorRef.Position.Z

                    'Create Borehole Block
                    '-------------------------------------------------------------------
                    Dim BorOid As ObjectId = ObjectId.Null
                    Dim BorBtr As BlockTableRecord = Nothing
                    ' An existing definition of the same name is emptied and refilled, so repeated
                    ' runs keep one definition per borehole instead of failing on a duplicate
                    ' name.
                    If BlkTbl.Has(BorNam) Then
                        BorOid = BlkTbl.Item(BorNam)
                        BorBtr = DirectCast(TR.GetObject(BorOid, OpenMode.ForWrite), BlockTableRecord)
                        Call SupExtBlockRec.EmptyContents(BorBtr)
                    Else
                        BorOid = SupExtDatabase.BlockAdd(TorneTix.ActDbs, BorNam)
                        BorBtr = DirectCast(TR.GetObject(BorOid, OpenMode.ForWrite), BlockTableRecord)
                    End If

                    'Set Origin for Block
                    BorBtr.Origin = New Point3d(0, VerSrt, 0)

                    'Canvas Header ...
                    '-------------------------------------------------------------------
                    Dim HedPnt As New Point3d(0, VerSrt + (LblSiz.Tag * 0.75), 0)
                    ' MText codes: the optional font, the name at double height, a paragraph
                    ' break, then the top elevation at half height, e.g. 12.5 is shown as "12.50".
                    Dim HedStr As String = LabFntDef & "\H2.0x;" & BorKey & "\P" & "\H0.5x;" & VerSrt.ToString("F2")
                    Dim HedOid = SupExtBlockRec.AddMtext(BorBtr, HedPnt, 0, AttachmentPoint.BottomCenter, HedStr)
                    ' The header sits 0.75 label heights above the top, bottom-centred over the
                    ' column.
                    DirectCast(TR.GetObject(HedOid, OpenMode.ForWrite), MText).TextHeight = LblSiz.Tag

                    'Draw Boundary -----------------------------------------------------
                    Dim VerTmp As Double = VerSrt
                    ' VerTmp steps down by each layer's thickness, so each band spans from its top
                    ' down to the next layer's top.
                    For Each DatRow As System.Data.DataRow In BorDat.Rows
                        ' Defaults used when the code has no match in the strata table: no
                        ' pattern, so no hatch, layer "0", scale 1, no rotation, colour 7; BrnAng
                        ' receives the Layer column.
                        Dim BrnPat As String = ""
                        Dim BrnAng As String = "0"
                        Dim BrnSiz As Single = 1.0
                        Dim BrnRot As Single = 0.0
                        Dim BrnCol As Integer = 7

                        'Fetch Strata Information ...
                        '-------------------------------------------------------------------
                        Dim CorCod As String = CStr(DatRow.Item("Code"))

                        ' Linear search where the first row whose Code matches wins; the thickness
                        ' step below still happens when nothing matches.
                        For SltInd = 0 To TblCst.Rows.Count - 1
                            If CStr(TblCst.Rows(SltInd).Item("Code")) = CorCod Then
                                BrnPat = CStr(TblCst.Rows(SltInd).Item("Fill"))
                                If Not IsDBNull(TblCst.Rows(SltInd).Item("Scale")) Then _
                                    BrnSiz = CSng(TblCst.Rows(SltInd).Item("Scale"))
                                ' The angle is in degrees in the table and is converted to
                                ' radians; it is applied only when the cell is neither null nor
                                ' invalid text.
                                If Not IsDBNull(TblCst.Rows(SltInd).Item("Angle")) AndAlso _
                                    GenStrings.IsValid(TblCst.Rows(SltInd).Item("Angle").ToString) Then _
                                    BrnRot = CSng(Deg2Rad(CDbl(TblCst.Rows(SltInd).Item("Angle"))))
                                BrnCol = SupExtColor.String2Index(CStr(TblCst.Rows(SltInd).Item("Color")))
                                If Not IsDBNull(TblCst.Rows(SltInd).Item("Layer")) Then _
                                    BrnAng = CStr(TblCst.Rows(SltInd).Item("Layer"))
                                Exit For
                            End If
                        Next

                        'Do Fill
                        '-------------------------------------------------------------------
                        Dim CorThk As Double = DatRow.Item("Thick")
                        If GenStrings.IsValid(BrnPat) Then

                            ' Rectangle for one layer, e.g. top 100, thickness 2.5, width 10 gives
                            ' (-5,100), (-5,97.5), (5,97.5), (5,100).
                            Dim VtxLst As New List(Of Point3d)
                            VtxLst.Add(New Point3d(HorMin, VerTmp, 0))
                            VtxLst.Add(New Point3d(HorMin, VerTmp - CorThk, 0))
                            VtxLst.Add(New Point3d(HorMax, VerTmp - CorThk, 0))
                            VtxLst.Add(New Point3d(HorMax, VerTmp, 0))

                            Dim HatEnt = SupExtBlockRec.AddHatch(BorBtr, VtxLst, BrnPat, BrnSiz, BrnRot)
                            ' The hatch goes on the layer named in the strata table, through the
                            ' id LayerAdd returns for that name.
                            HatEnt.LayerId = SupExtDatabase.LayerAdd(ActDbs, BrnAng)
                            HatEnt.ColorIndex = BrnCol
                        End If

                        'One Depth Step
                        '-------------------------------------------------------------------
                        VerTmp -= CorThk
                    Next

                    'Draw Outline ------------------------------------------------------
                    VerTmp = VerSrt
                    ' The outline is a second pass over the same rows, restarting VerTmp at the
                    ' top so the line and label positions match the bands.
                    Dim LinAOid = SupExtBlockRec.AddLine(BorBtr, New Point3d(HorMin, VerSrt, 0), New Point3d(HorMax, VerSrt, 0))
                    Dim LinA = TR.GetObject(LinAOid, OpenMode.ForWrite)
                    ' VerTmp is lowered before the label and depth line, so both refer to the
                    ' bottom of the current layer.
                    For SltInd = 0 To BorDat.Rows.Count - 1
                        Dim CorThk As Double = BorDat.Rows(SltInd).Item("Thick")

                        'One Depth Step
                        '-------------------------------------------------------------------
                        VerTmp -= CorThk

                        'Apply Lable
                        '-------------------------------------------------------------------
                        If CorThk >= LabMin.Tag AndAlso Lab.Count > 0 Then
                            ' Only layers at least LabMin thick are labelled, e.g. with LabMin 1.0
                            ' a 0.6 layer gets none; selected field values are joined by two
                            ' spaces.
                            Dim CorTxt As String = ""
                            For Each Fld In Lab
                                CorTxt &= IIf(CorTxt.Length > 0, "  ", "") & BorDat.Rows(SltInd).Item(Fld)
                            Next
                            ' The label sits 1.5 label heights right of the column, at mid-layer,
                            ' since VerTmp is already the layer bottom.
                            Dim LabPnt As New Point3d(HorMax + (LblSiz.Tag * 1.5), VerTmp + (CorThk / 2), 0)
                            Dim LabOid = SupExtBlockRec.AddMtext(BorBtr, LabPnt, 0, AttachmentPoint.MiddleLeft, LabFntDef & CorTxt)
                            DirectCast(TR.GetObject(LabOid, OpenMode.ForWrite), MText).TextHeight = LblSiz.Tag
                        End If

                        'Draw Depth Line
                        '-------------------------------------------------------------------
                        Dim LinBOid = SupExtBlockRec.AddLine(BorBtr, New Point3d(HorMin, VerTmp, 0), New Point3d(HorMax, VerTmp, 0))
                        Dim LinB = TR.GetObject(LinBOid, OpenMode.ForWrite)
                    Next

                    'Draw Left
                    Dim LinLOid = SupExtBlockRec.AddLine(BorBtr, New Point3d(HorMin, VerSrt, 0), New Point3d(HorMin, VerTmp, 0))
                    Dim LinL = TR.GetObject(LinLOid, OpenMode.ForWrite)

                    'Draw Right
                    Dim LinROid = SupExtBlockRec.AddLine(BorBtr, New Point3d(HorMax, VerSrt, 0), New Point3d(HorMax, VerTmp, 0))
                    Dim LinR = TR.GetObject(LinROid, OpenMode.ForWrite)

                    'Check if Elevation Bar Should be Drawn
                    '-------------------------------------------------------------------
                    If ElvBar.Checked Then

                        'Set Interval Size ...
                        '-------------------------------------------------------------------
                        ElvInt.Tag = ToDouble(ElvInt.Text)

                        'Draw Side Bar
                        '-------------------------------------------------------------------
                        Dim TxtMin As Double = HorMin - LblSiz.Tag * 3.5
                        ' The bar lies left of the column: ticks run from 3 to 2 label heights
                        ' out, and numbers are right-aligned at 3.5.
                        Dim EliMin As Double = HorMin - LblSiz.Tag * 3
                        Dim EliMax As Double = HorMin - LblSiz.Tag * 2
                        ' The interval is read only when the bar is drawn; the bar's ends are the
                        ' top and bottom passed through RoundBy with +interval and -interval.
                        Dim VerStr = RoundBy(VerSrt, 0 + ElvInt.Tag)
                        Dim VerEnd = RoundBy(VerTmp, 0 - ElvInt.Tag)
                        Call SupExtBlockRec.AddLine(BorBtr, EliMax, VerStr, EliMax, VerEnd)
                        ' A tick and a whole-number elevation label are placed every interval from
                        ' the lower end up to the upper end.
                        For Cnt = VerEnd To VerStr Step ElvInt.Tag
                            'Draw Text Divisions
                            Call SupExtBlockRec.AddLine(BorBtr, EliMin, Cnt, EliMax, Cnt)

                            'Draw Labels
                            Dim TxtPnt As New Point3d(TxtMin, Cnt, 0)
                            Dim TxtOid = SupExtBlockRec.AddMtext(BorBtr, TxtPnt, 0, AttachmentPoint.MiddleRight, Cnt.ToString("F0"))
                            DirectCast(TR.GetObject(TxtOid, OpenMode.ForWrite), MText).TextHeight = ElvSiz.Tag
                        Next
                    End If

                    'Check if Insert at Boreholes
                    '-------------------------------------------------------------------
                    'Borehole Overwrite
                    If Not InsBor.Checked Then

                        'Insert at Horizontal Insertion Point
                        InsDic.Add(BorNam, New Point3d(ToDouble(Ofs), VerSrt, 0))

                        'Record Maximum Vertical Start Point
                        VerMax = Math.Max(VerMax, VerSrt)
                    Else

                        'Insert at Original Borehole Position
                        InsDic.Add(BorNam, BorRef.Position)
                    End If

                    'Increment Progress Bar
                    ProgressBump(ActEdt)
                Next

                'End Progress Bar
                Call ProgressStop(ActEdt)

                'Insert Blocks into Drawing
                '---------------------------------------------------------------------------
                Dim InsPnt As New Point3d(ToDouble(InsHor.Text), ToDouble(InsVer.Text), 0)
                ' The insert pass walks InsDic, so only blocks built in the first pass are
                ' inserted.
                ProgressInit(ActEdt, "Inserting: ", SeqGrd.RowCount)
                For Each BorOby As KeyValuePair(Of String, Point3d) In InsDic

                    Dim BorNam As String = BorOby.Key
                    Dim BorPnt As Point3d = BorOby.Value

                    'Check if Relative to Borehole Insertion
                    Dim InsX As Double
                    Dim InsY As Double
                    ' Sequence mode: X is the picked X plus offset times scale, and Y drops by the
                    ' column's top below the highest top; e.g. pick (1000,500), offset 50, scale
                    ' 10, VerMax 120, top 110 gives (1500,400), so the highest top sits at the
                    ' picked Y. Borehole mode adds the X and Y fields to the borehole position.
                    If Not InsBor.Checked Then

                        'Insert at Relative Position ...
                        InsX = InsPnt.X + (BorPnt.X * SclFac.Tag)
                        InsY = InsPnt.Y - ((VerMax - BorPnt.Y) * SclFac.Tag)
                    Else
                        InsX = BorPnt.X + InsPnt.X
                        InsY = BorPnt.Y + InsPnt.Y
                    End If

                    'Now Draw Line Type
                    Dim FigBlk As BlockTableRecord = BlockRecByName(TorneTix.ActDbs, BorNam)
                    Dim FigPnt As New Point3d(InsX, InsY, 0)
                    '--
                    Dim InsRef = SupExtBlockRec.AddInsert(FigMod, FigBlk, FigPnt, SclFac.Tag)
                    ' Every insert goes on the layer typed or chosen in LayNam.
                    InsRef.LayerId = SupExtDatabase.LayerAdd(TorneTix.ActDbs, LayNam.Text)

                    'Increment Progress Bar
                    ProgressBump(ActEdt)
                Next

                'End Progress Bar
                Call ProgressStop(ActEdt)

                'Commit to Database
                TR.Commit()
            End Using

            'Exit Main Form
            Me.Close()
        Else
            ' Shown when the grid holds only its last, unread row.
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Hides the form while the user picks a single polyline, and keeps the previous pick when the
    ''' prompt is cancelled or fails.
    ''' </summary>
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        'Hide Form ...
        FormHide(ActEdt, Me)

        'Restrict Selection to Polylines ...
        Dim PolOpt = New PromptEntityOptions(vbLf & "DS> Alignment Polyline:")
        PolOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        ' True restricts the pick to Polyline itself, not derived classes.
        PolOpt.AddAllowedClass(GetType(Polyline), True)

        'Proceed with Acquisition ...
        Dim PolRes As PromptEntityResult = ActEdt.GetEntity(PolOpt)
        Select Case PolRes.Status
            Case PromptStatus.OK
                AliOid = PolRes.ObjectId
        End Select

        'Display Form Again ...
        Call FormShow(ActEdt, Me)
    End Sub

    ''' <summary>
    ''' Appends each selected borehole not already in the grid, with the currently selected fields
    ''' as its label list.
    ''' </summary>
    Private Sub CorAdd_Click(sender As Object, e As EventArgs) Handles CorAdd.Click
        'Check if Something is Selected in the List Box
        If CorLst.SelectedItems.Count > 0 Then
            For Each CorNam As String In CorLst.SelectedItems
                Dim CurAdd As Boolean = False
                ' Duplicate check over filled rows only; it keeps InsDic keys unique in Accept.
                For CurInd = 0 To SeqGrd.RowCount - 2
                    If SeqGrd.Item(0, CurInd).Value = CorNam Then
                        CurAdd = True
                        Exit For
                    End If
                Next
                If Not CurAdd Then

                    'Generate Depth String ...
                    Dim SltFld As String = ""
                    ' Selected fields are joined with commas in list order, so FldUpp and FldDnn
                    ' decide the label order.
                    For Each FldItm In FldLst.SelectedItems
                        Dim FldSof As String = CStr(FldItm)
                        SltFld &= IIf(SltFld.Length > 0, ",", "") & FldSof
                    Next

                    'Find Offset ...
                    Dim SltOfs As String = ""
                    ' The offset grows with the row count, e.g. DefOfs 50 gives 0.00 for the first
                    ' row and 50.00 for the second.
                    If Not AliOid.IsValid Then _
                    SltOfs = Format((SeqGrd.RowCount - 1) * ToDouble(DefOfs.Text), "0.00")

                    'Add to List Box
                    SeqGrd.Rows.Add(CorNam, SltOfs, SltFld)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Selects every borehole, then rebuilds the field list once.
    ''' </summary>
    Private Sub CorAll_Click(sender As Object, e As EventArgs) Handles CorAll.Click
        IsInit = True
        For CurInd = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CurInd, True)
        Next
        Call FieldsUpdate()
        IsInit = False
    End Sub

    ''' <summary>
    ''' Each user selection change rebuilds the field list unless a bulk change is in progress.
    ''' </summary>
    Private Sub CorLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CorLst.SelectedIndexChanged
        If Not IsInit Then
            Call FieldsUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Clears the whole selection, then rebuilds the field list once, leaving it empty.
    ''' </summary>
    Private Sub CorNon_Click(sender As Object, e As EventArgs) Handles CorNon.Click
        IsInit = True
        For CurInd = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(CurInd, False)
        Next
        Call FieldsUpdate()
        IsInit = False
    End Sub

    ''' <summary>
    ''' Selects list entries matching picked borehole inserts, adding to the existing selection
    ''' rather than replacing it.
    ''' </summary>
    Private Sub CorSel_Click(sender As Object, e As EventArgs) Handles CorSel.Click
        'Hide Form ...
        FormHide(ActEdt, Me)

        'Restrict Selection to Borehole Inserts ...
        Dim SymLst As New List(Of TypedValue)
        EchoString(ActEdt, "DS> Select Boreholes Process ...")
        ' DXF code 0 limits the filter to inserts, and 1001 to those carrying xdata for GeoDatNam.
        SymLst.Add(New TypedValue(0, "INSERT"))
        SymLst.Add(New TypedValue(1001, GeoBoreSupport.GeoDatNam))
        Dim SymFil As New SelectionFilter(SymLst.ToArray)

        'Proceed with Acquisition ...
        Dim SymRes As PromptSelectionResult = ActEdt.GetSelection(SymFil)
        Select Case SymRes.Status
            Case PromptStatus.OK
                Dim SymOid As New List(Of ObjectId)(SymRes.Value.GetObjectIds)
                Using TR = ActDbs.TransactionManager.StartTransaction
                    For Each SymId In SymOid
                        ' The name is the text after the last "¦" in the second xdata value,
                        ' upper-cased to match the list entries.
                        Dim EncLay As String = SplitLast(DirectCast(SymId.GetObject(OpenMode.ForRead), BlockReference). _
                                        GetXDataForApplication(GeoBoreSupport.GeoDatNam).AsArray(1).Value.ToString, "¦")
                        For CurInd = 0 To CorLst.Items.Count - 1
                            ' Each match raises SelectedIndexChanged, and with IsInit false the
                            ' field list is rebuilt each time.
                            If CorLst.Items(CurInd) = EncLay.ToUpper Then
                                CorLst.SetSelected(CurInd, True)
                            End If
                        Next
                    Next
                    TR.Commit()
                End Using
        End Select

        'Display Form Again ...
        Call FormShow(ActEdt, Me)
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        'Exit Main Form
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills FldLst with the sorted union of column names from all selected boreholes' strata
    ''' tables; any reordering or selection in FldLst is lost.
    ''' </summary>
    Private Sub FieldsUpdate()
        'Clear Data
        FldLst.Items.Clear()

        'Collect Items
        Dim FldStr As New List(Of String)
        For Each CorItm In CorLst.SelectedItems
            Dim CorDat = GeoBoreSupport.GetBoreData(WrkDic(CStr(CorItm)))
            For Each DatFld As System.Data.DataColumn In CorDat.Columns
                If Not FldStr.Contains(DatFld.ColumnName) Then FldStr.Add(DatFld.ColumnName)
            Next
        Next

        'Sort ...
        FldStr.Sort()

        'Add to List Box
        FldLst.Items.AddRange(FldStr.ToArray)
    End Sub
    Private Sub FldAll_Click(sender As Object, e As EventArgs) Handles FldAll.Click
        For CurInd = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(CurInd, True)
        Next
    End Sub
    ''' <summary>
    ''' Works as a swap, e.g. [A,B,C] with A selected: B is inserted at 0, the selection moves with
    ''' A to index 1, and removing index 2 gives [B,A,C].
    ''' </summary>
    Private Sub FldDnn_Click(sender As Object, e As EventArgs) Handles FldDnn.Click
        ' Nothing moves with no field selected, and the last field cannot move further down.
        If FldLst.SelectedIndex >= 0 AndAlso FldLst.SelectedIndex < (FldLst.Items.Count - 1) Then
            FldLst.Items.Insert(FldLst.SelectedIndex, FldLst.Items(FldLst.SelectedIndex + 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex + 1)
        End If
    End Sub
    Private Sub FldNon_Click(sender As Object, e As EventArgs) Handles FldNon.Click
        For CurInd = 0 To FldLst.Items.Count - 1
            FldLst.SetSelected(CurInd, False)
        Next
    End Sub
    ''' <summary>
    ''' With [A,B,C] and B selected, a copy of A is inserted after B, then the original A at index 0
    ''' is removed, giving [B,A,C].
    ''' </summary>
    Private Sub FldUpp_Click(sender As Object, e As EventArgs) Handles FldUpp.Click
        If FldLst.SelectedIndex > 0 Then
            FldLst.Items.Insert(FldLst.SelectedIndex + 1, FldLst.Items(FldLst.SelectedIndex - 1))
            FldLst.Items.RemoveAt(FldLst.SelectedIndex - 1)
        End If
    End Sub
    ''' <summary>
    ''' Borehole mode needs neither alignment nor pick point and uses the two fields as X and Y
    ''' offsets; sequence mode uses them as the insertion point.
    ''' </summary>
    Private Sub InsCor_CheckedChanged(sender As Object, e As EventArgs) Handles InsBor.CheckedChanged
        AliPik.Enabled = Not InsBor.Checked
        InsPik.Enabled = Not InsBor.Checked
        HolOfs.Visible = Not InsBor.Checked

        'Toggle Labels ...
        If Not InsBor.Checked Then
            InsLb1.Text = "Insertion N:"
            InsLb2.Text = "E:"
        Else
            InsLb1.Text = "Offset Y:"
            InsLb2.Text = "X:"
        End If
    End Sub
    ''' <summary>
    ''' The picked point fills the insertion fields to three decimals; a cancelled prompt leaves
    ''' them unchanged.
    ''' </summary>
    Private Sub InsPik_Click(sender As Object, e As EventArgs) Handles InsPik.Click
        'Call CAD Routine of Pick Points using Drawing Display
        Dim PntOpt = New PromptPointOptions(vbCrLf & "DS> Pick Initial Point (Upper Left Corner):")
        Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntOpt)
        If PntRes.Status = PromptStatus.OK Then
            InsHor.Text = Format(PntRes.Value.X, "F3")
            InsVer.Text = Format(PntRes.Value.Y, "F3")
        End If
    End Sub
    ''' <summary>
    ''' Stores each setting under the same names MainForm_Load reads, so both lists must change
    ''' together.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "InsBor", InsBor.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CorWid", CorWid.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DefOfs", DefOfs.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvBar", ElvBar.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvInt", ElvInt.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "ElvSiz", ElvSiz.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LabMin", LabMin.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LblSiz", LblSiz.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LayNam", LayNam.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "LblFnt", LblFnt.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SclFac", SclFac.Text)
    End Sub
    ''' <summary>
    ''' Restores the settings, with the current layer as the default layer name, then loads the
    ''' boreholes in the drawing.
    ''' </summary>
    Private Sub MainForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Theme Form ...
        If DarkTheme(ActEdt) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)

        'Check Debug Status
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        'Initialize ...
        InsBor.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "InsBor", False))
        CorWid.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CorWid", "10.0"))
        DefOfs.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DefOfs", "50.0"))
        ElvBar.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvBar", True))
        ElvInt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvInt", "10.0"))
        ElvSiz.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ElvSiz", "1.00"))
        LabMin.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LabMin", "1.00"))
        LblSiz.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LblSiz", "0.80"))
        ' The layer list is added to the items after the stored name is placed in the text.
        LayNam.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LayNam", IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER")))
        LblFnt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LblFnt", ""))
        SclFac.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SclFac", "10.0"))

        Using TR = ActDbs.TransactionManager.StartTransaction

            'Populate Layer ComboBox ...
            Me.LayNam.Items.AddRange(LayerList(TorneTix.ActDbs).ToArray)

            'Populate Borehole Block Control
            WrkDic = GeoBoreSupport.CoresInDrawing
            ' The list is sorted for loading and all entries are selected, so the field list
            ' starts with every field.
            If WrkDic.Count > 0 Then
                For Each BorItm In WrkDic
                    CorLst.Items.Add(BorItm.Key)
                Next
                CorLst.Sorted = True
                Call CorAll_Click(Nothing, Nothing)
            End If
            TR.Commit()
        End Using
        ' Sorting is turned off after loading, so later additions keep the order they are added
        ' in.
        CorLst.Sorted = False
    End Sub
    ''' <summary>
    ''' With no boreholes the form stays open but Accept is disabled.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Check if No Borehole is Present in Drawing
        If WrkDic.Count = 0 Then
            MsgBox("No Boreholes Defined in Drawing", MsgBoxStyle.Exclamation, Me.Text)
            Accept.Enabled = False
        End If
    End Sub
    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        Call GenDataGrid.RowDelete(SeqGrd)
    End Sub
    Private Sub RowUp_Click(sender As Object, e As EventArgs) Handles RowUp.Click
        Call GenDataGrid.MoveRowsUp(SeqGrd)
    End Sub
    Private Sub RowDown_Click(sender As Object, e As EventArgs) Handles RowDown.Click
        Call GenDataGrid.MoveRowsDown(SeqGrd)
    End Sub
    Private Sub SeqNew_Click(sender As Object, e As EventArgs) Handles SeqNew.Click
        SeqGrd.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Reads the format SeqSav writes: a header line that is skipped, a row count, then one line
    ''' per row with three "¦"-separated parts; a line with fewer parts raises an error.
    ''' </summary>
    Private Sub SeqLod_Click(sender As Object, e As EventArgs) Handles SeqLod.Click
        'Check Initial Directory ...
        Using OleDlg As New OpenFileDialog
            OleDlg.Filter = "Core Column Sequence (*.ccs)|*.ccs"
            OleDlg.InitialDirectory = DwgPath(ActEdt)
            OleDlg.Title = "Load Data File"
            If OleDlg.ShowDialog() = DialogResult.OK Then
                'Opend as Stream ...
                Using DvcSte As New System.IO.StreamReader(OleDlg.FileName, System.Text.Encoding.Default)
                    DvcSte.ReadLine() '  "Core Column Sequence 3.0"
                    Dim LnePrt As Integer = CInt(DvcSte.ReadLine)
                    SeqGrd.Rows.Clear()
                    ' Rows.Add(n) creates n empty rows, which the loop then fills by index.
                    If LnePrt > 0 Then SeqGrd.Rows.Add(LnePrt)
                    For CurInd As Int16 = 0 To (LnePrt - 1)
                        Dim LnePrt0 As String() = DvcSte.ReadLine.Split("¦")
                        For Cnt As Int16 = 0 To 2
                            SeqGrd.Item(Cnt, CurInd).Value = LnePrt0(Cnt)
                        Next
                    Next
                    DvcSte.Close()
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Writes the header, the count of filled rows, then each row as name, offset and fields joined
    ''' by "¦", in the same default encoding SeqLod reads.
    ''' </summary>
    Private Sub SeqSav_Click(sender As Object, e As EventArgs) Handles SeqSav.Click
        'Check Name ...
        Dim OleDlg = New SaveFileDialog
        OleDlg.Filter = "Core Column Sequence (*.ccs)|*.ccs"
        OleDlg.Title = "Create Data File"
        If OleDlg.ShowDialog() = DialogResult.OK Then
            'Opend as Stream ...
            Using DvcSte As New System.IO.StreamWriter(OleDlg.FileName, False, System.Text.Encoding.Default)
                DvcSte.WriteLine("Core Column Sequence 3.0")
                DvcSte.WriteLine(SeqGrd.RowCount - 1)
                For CurInd As Int16 = 0 To (SeqGrd.RowCount - 2)
                    DvcSte.WriteLine("{0}¦{1}¦{2}", SeqGrd.Item(0, CurInd).Value, SeqGrd.Item(1, CurInd).Value, SeqGrd.Item(2, CurInd).Value)
                Next
                DvcSte.Close()
            End Using
        End If
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        'Execute
        Call SupExtEditor.ShowHelp(ActEdt(), ObjKey)
    End Sub
    Private Sub SrtAsc_Click(sender As Object, e As EventArgs) Handles SrtAsc.Click
        ' Sorts the grid by borehole name, ascending.
        Call GenDataGrid.Sort(SeqGrd, 0, "A")
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        Call GenDataGrid.SendToExcel(SeqGrd)
    End Sub
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        Call SupExtDataGrid.SendToBrowser(SeqGrd)
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        Call SupExtDataGrid.SendToTable(SeqGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        Call GenDataGrid.SendToWord(SeqGrd)
    End Sub
End Class
