' Places block references in model space at station and offset positions along a chosen alignment,
' one per grid row, and lets the grid be saved to and loaded from a .cbp text file. On load, the
' form fills the alignment and block lists inside a transaction and restores the DelOld choice
' from the registry. Picking an alignment or changing the list refreshes the shared AliInf, and
' Accept reads it again from the list text before placing. Accept can erase blocks placed earlier
' for the same alignment, then inserts the new ones with their attributes and tags each with xdata
' holding the alignment's handle, which is how later runs find them. Loops skip the grid's last
' row, treating it as the empty new-row line.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports System.IO

Public Class AliBlkPlace
    ' ===================================================================================== Atributes
    Private AliInf As Alignments.AlignInfo = CType(Nothing, Alignments.AlignInfo)
    ''' <summary>
    ''' Used both as the registry section for the DelOld setting and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "AliBlkPlc"
    ' ===================================================================================== Form Events
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Dim InsNor As Double, InsEas As Double
        ' Registered application name under which every placed block stores its alignment's
        ' handle; the erase step selects earlier blocks by this name.
        Dim CurRgAp As String = "DSCS_ALIBLKPLC"
        ' More than one row means at least one data row besides the trailing new-row line.
        If WrkGrd.RowCount > 1 Then
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                Dim CurBlkTbl As BlockTable = CType(CType(ActDbs.BlockTableId.GetObject(OpenMode.ForRead), BlockTable), BlockTable)
                Dim CurBlkTbr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                ' Re-read here so placement follows the alignment named in the list at the moment
                ' Accept is pressed.
                AliInf = GetInfo(AliLst.Text)
                If DelOld.Checked Then
                    Dim FilLst As New List(Of TypedValue)
                    FilLst.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, CurRgAp))
                    Dim CurFil As New SelectionFilter(FilLst.ToArray())
                    ' Filtering on the xdata application name returns only entities that carry
                    ' xdata for that application.
                    Dim CurRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(FilLst.ToArray()))
                    If CurRes.Value IsNot Nothing Then
                        For Each CurObjId As ObjectId In CurRes.Value.GetObjectIds()
                            ' Element 0 of the xdata is the application name and element 1 is the
                            ' handle written further below, stored as hex text, so "2A3" parses to
                            ' 675.
                            Dim CurLng As Long = Int32.Parse(CType(CType(CurObjId.GetObject(OpenMode.ForRead), Entity).GetXDataForApplication(CurRgAp).AsArray()(1), TypedValue).Value.ToString(), System.Globalization.NumberStyles.HexNumber)
                            Dim ObjLnk As ObjectId = ActDbs.GetObjectId(False, New Handle(CurLng), 0)
                            ' Only blocks linked to the current alignment's object are erased;
                            ' blocks placed for other alignments stay.
                            If ObjLnk.Equals(AliInf.HorOid) Then ObjectErase(ActDbs, CurObjId)
                        Next
                    End If
                End If
                ' Collects the new references so the xdata link can be attached once all rows are
                ' inserted.
                Dim BlkLst As New List(Of ObjectId)
                For CurPos As Integer = 0 To WrkGrd.RowCount - 2
                    Dim BlkNam As String = CType(WrkGrd.Item(0, CurPos).Value, String)
                    ' Me.BlkLst is the block combo, not the local list above; rows naming a block
                    ' missing from it are reported and skipped.
                    If Me.BlkLst.Items.Contains(BlkNam) Then
                        ' An empty station or offset cell becomes NaN, which makes the row be
                        ' skipped silently below.
                        Dim InsSta As Double = If("".Equals(WrkGrd.Item(1, CurPos).Value), Double.NaN, CType(WrkGrd.Item(1, CurPos).Value, Double))
                        Dim InsOff As Double = If("".Equals(WrkGrd.Item(2, CurPos).Value), Double.NaN, CType(WrkGrd.Item(2, CurPos).Value, Double))
                        Dim InsScl As Double = CType(WrkGrd.Item(3, CurPos).Value, Double)
                        Dim InsRot As Double = CType(WrkGrd.Item(4, CurPos).Value, Double)
                        Dim InsLay As String = CType(WrkGrd.Item(5, CurPos).Value, String)
                        Dim InsAtt As String = CType(WrkGrd.Item(6, CurPos).Value, String)
                        ' PointLocation returns northing and easting through its ByRef arguments;
                        ' rows for which it returns False are not placed.
                        If Not Double.IsNaN(InsSta) AndAlso Not Double.IsNaN(InsOff) AndAlso PointLocation(AliInf.HorOid, InsSta, InsOff, InsNor, InsEas) Then    ' Found Alignment
                            ' X is easting and Y is northing, with the block placed at elevation
                            ' zero.
                            Dim InsLoc As New Point3d(InsEas, InsNor, 0)
                            Dim BlkNew As ObjectId = CurBlkTbl(BlkNam)
                            Dim CurBlkDef As BlockTableRecord = CType(BlkNew.GetObject(OpenMode.ForRead, False), BlockTableRecord)
                            Using CurBlkRef As New BlockReference(InsLoc, CurBlkTbl(BlkNam))
                                CurBlkRef.SetDatabaseDefaults()
                                CurBlkRef.ScaleFactors = New Scale3d(InsScl, InsScl, InsScl)
                                CurBlkRef.LayerId = LayerAdd(ActDbs, InsLay, -1)
                                CurBlkRef.ColorIndex = String2Index("BYBLOCK")
                                ' The grid holds degrees, so 90 becomes about 1.5708 radians.
                                CurBlkRef.Rotation = Deg2Rad(InsRot)
                                CurBlkTbr.AppendEntity(CurBlkRef)
                                CurTrn.AddNewlyCreatedDBObject(CurBlkRef, True)
                                ' Attribute text holds lines of the form TAG:value separated by
                                ' line feeds.
                                If InsAtt IsNot Nothing AndAlso InsAtt.Length > 0 Then
                                    If CurBlkDef.HasAttributeDefinitions Then
                                        Dim CurAtts() As String = InsAtt.Split(CChr(vbLf))
                                        ' Every attribute definition gets a reference, so tags
                                        ' with no matching line keep the definition's default
                                        ' text.
                                        For Each AttOid As ObjectId In CurBlkDef
                                            Dim AttDef As Entity = CType(CurTrn.GetObject(AttOid, OpenMode.ForWrite), Entity)
                                            If TypeOf AttDef Is AttributeDefinition Then
                                                Using CurAttDef As AttributeDefinition = CType(AttDef, AttributeDefinition)
                                                    Using CurAttRef As New AttributeReference
                                                        CurAttRef.SetDatabaseDefaults()
                                                        ' Uses the block transform, so it must follow the
                                                        ' position, scale and rotation set above for the
                                                        ' attribute to land with the block.
                                                        CurAttRef.SetAttributeFromBlock(CurAttDef, CurBlkRef.BlockTransform)
                                                        For Each CurAtt As String In CurAtts
                                                            ' Splits at the first colon only and compares tags
                                                            ' without case, so "name:P-1:A" sets tag NAME to
                                                            ' "P-1:A"; a later line for the same tag wins.
                                                            Dim TmpAtt() As String = CurAtt.Split(New Char() {CChr(":")}, 2)
                                                            If TmpAtt.Length > 1 AndAlso TmpAtt(0).ToUpper = CurAttRef.Tag.ToUpper Then CurAttRef.TextString = TmpAtt(1)
                                                        Next
                                                        CurBlkRef.AttributeCollection.AppendAttribute(CurAttRef)
                                                        CurTrn.AddNewlyCreatedDBObject(CurAttRef, True)
                                                    End Using
                                                End Using
                                            End If
                                        Next
                                    End If
                                End If
                                ' The ObjectId is available here because the reference was
                                ' appended to model space above.
                                BlkLst.Add(CurBlkRef.ObjectId)
                            End Using
                        End If
                    Else
                        EchoString(ActEdt, "DS> Block Definition [" + BlkNam + "] Does Not Exist!", True)
                    End If
                Next
                ' The application name must be registered before xdata under it can be stored.
                RegAppAdd(ActDbs, CurRgAp)
                Using RbfLnk As New ResultBuffer()
                    RbfLnk.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, CurRgAp))
                    ' One buffer, holding the alignment's handle, is assigned to every new block
                    ' so the erase step can match it later.
                    RbfLnk.Add(New TypedValue(DxfCode.ExtendedDataHandle, AliInf.HorOid.Handle))
                    For Each CurLnk As ObjectId In BlkLst
                        CType(CurLnk.GetObject(OpenMode.ForWrite), Entity).XData = RbfLnk
                    Next
                End Using
                CurTrn.Commit()
                ' The form closes only after the commit has succeeded.
                Me.Close()
            End Using
        Else
            MsgBox("No Location Data Found", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        ' The transaction lets GetInfo read database objects; it is never committed, since nothing
        ' is changed.
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
            AliInf = GetInfo(AliLst.Text)
        End Using
    End Sub
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        ' The form is disabled while the editor prompts for a pick, then re-enabled even if the
        ' pick is cancelled.
        Me.Enabled = False
        Dim CurOpt As New PromptEntityOptions(vbLf + "DS> Select Alignment: ")
        CurOpt.SetRejectMessage(vbLf + "DS> Selection Error !")
        Dim CurRes As PromptEntityResult = ActEdt.GetEntity(CurOpt)
        If CurRes.Status = PromptStatus.OK Then
            Dim CurOid As ObjectId = CurRes.ObjectId
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                AliInf = GetInfo(CurOid)
                ' Only a valid alignment updates the list text and echoes its start and end
                ' stations.
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    EchoString(ActEdt, "DS> Alignment: " + AliInf.AliNam + " (" + AliInf.BegSta.ToString("0.00") + " > " + AliInf.EndSta.ToString("0.00") + ")", True)
                End If
            End Using
        End If
        Me.Enabled = True
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub DatLod_Click(sender As Object, e As EventArgs) Handles DatLod.Click
        Dim FilOpt As New OpenFileDialog()
        FilOpt.Filter = "Alignment Block Place File (*.cbp)|*.cbp"
        FilOpt.Title = "Select Data File"
        ' Format: header line, row count, column titles, then one line per row with cells split by
        ' ¦ and line breaks stored as ».
        If FilOpt.ShowDialog = Windows.Forms.DialogResult.OK Then
            WrkGrd.Rows.Clear()
            WrkGrd.SuspendLayout()
            Dim CurDum As String = ""
            Using CurRdr As New StreamReader(FilOpt.FileName, System.Text.Encoding.Default)
                ' A file without the expected header leaves the grid cleared.
                If CurRdr.ReadLine.StartsWith("AlreMex CBP") Then
                    Dim RowTot As Integer = GenStrings.ToInteger(CurRdr.ReadLine)
                    ' Rows are added up front, then filled by index from the following lines.
                    WrkGrd.Rows.Add(RowTot)
                    CurRdr.ReadLine()
                    For RowPos As Integer = 0 To RowTot - 1
                        Dim RowLin As String = CurRdr.ReadLine
                        Dim RowPrt As New List(Of String)(RowLin.Split(CChr("¦")))
                        For ColPos As Integer = 0 To RowPrt.Count - 1
                            WrkGrd.Item(ColPos, RowPos).Value = RowPrt(ColPos).Replace("»", vbLf).Trim()
                        Next
                        ' Remembers the first row whose block exists in the drawing so the block
                        ' combo can show it.
                        If CurDum.Length = 0 AndAlso BlkLst.Items.Contains(RowPrt(0)) Then CurDum = RowPrt(0)
                    Next
                End If
                CurRdr.Close()
            End Using
            If CurDum.Length > 0 Then BlkLst.Text = CurDum
            ' Clearing the current cell makes the next block pick add a new row instead of
            ' overwriting one.
            WrkGrd.CurrentCell = Nothing
            WrkGrd.ResumeLayout()
        End If
    End Sub
    Private Sub DatSav_Click(sender As Object, e As EventArgs) Handles DatSav.Click
        ' Commits any cell still being edited so its value is written.
        WrkGrd.EndEdit()
        Dim FilOpt As New SaveFileDialog()
        FilOpt.Filter = "Alignment Block Place File (*.cbp)|*.cbp"
        FilOpt.Title = "Specify Output File"
        ' With the overwrite prompt off, an existing file is replaced without asking.
        FilOpt.OverwritePrompt = False
        If FilOpt.ShowDialog = Windows.Forms.DialogResult.OK Then
            Using CurStm As New StreamWriter(FilOpt.FileName, False, System.Text.Encoding.Default)
                CurStm.WriteLine("AlreMex CBP 1.0")
                ' The count excludes the trailing new-row line, matching the rows written below.
                CurStm.WriteLine(Format(WrkGrd.RowCount - 1))
                CurStm.WriteLine("Block¦Station¦Offset¦Scale¦Rotation¦Layer¦Attributes")
                For RowPos As Integer = 0 To WrkGrd.RowCount - 2
                    For ColPos As Integer = 0 To WrkGrd.ColumnCount - 1
                        Dim CurMem As String = ""
                        ' Empty cells are written as empty text, keeping the number of ¦
                        ' separators the same on every line.
                        If WrkGrd.Item(ColPos, RowPos).Value IsNot Nothing Then CurMem = CType(WrkGrd.Item(ColPos, RowPos).Value, String)
                        CurStm.Write(CurMem.Replace(vbLf, "»").Trim())
                        ' A separator goes between cells but not after the last one.
                        CurStm.Write(IIf(ColPos < WrkGrd.ColumnCount - 1, "¦", ""))
                    Next
                    CurStm.WriteLine()
                Next
                CurStm.Close()
            End Using
        End If
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the DelOld choice so the next opening restores it.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " + Me.Text
        ' Defaults to True when nothing has been stored yet.
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction()   ' ........................................................ Fill Alignment List
            ' The local list shares the combo's name, so Me. is needed to reach the control.
            Dim AliLst As List(Of String) = Alignments.GetList()
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray())
                Me.AliLst.SelectedIndex = 0
            End If
            Dim BlkLst As List(Of String) = BlockList(ActDbs, False, False)
            If BlkLst.Count > 0 Then
                Me.BlkLst.Items.AddRange(BlkLst.ToArray())
                Me.BlkLst.SelectedIndex = 0
            End If
            ' Without at least one alignment and one block, placement is disabled.
            If AliLst.Count = 0 Or BlkLst.Count = 0 Then
                RanBar.Enabled = False
                Accept.Enabled = False
            End If
        End Using
        ' Lets KeyDown see Escape even when a child control has focus.
        Me.KeyPreview = True
    End Sub
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If AliLst.Items.Count = 0 Then MsgBox("No Alignments Defined!", MsgBoxStyle.Exclamation, Me.Text)
        If BlkLst.Items.Count = 0 Then MsgBox("No Blocks Defined!", MsgBoxStyle.Exclamation, Me.Text)
    End Sub
    Private Sub SelBlk_Click(sender As Object, e As EventArgs) Handles SelBlk.Click
        ' With no current cell, a new row is added and made current; the block name always goes
        ' into column 0 of the current row.
        If WrkGrd.CurrentCell Is Nothing Then WrkGrd.CurrentCell = WrkGrd.Item(0, WrkGrd.Rows.Add())
        WrkGrd.Item(0, WrkGrd.CurrentCell.RowIndex).Value = BlkLst.Text
        WrkGrd.EndEdit()
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        GenDataGrid.Copy(WrkGrd)
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        GenDataGrid.SendToExcel(WrkGrd, False)
    End Sub
    Private Sub TbrPst_Click(sender As Object, e As EventArgs) Handles TbrPst.Click
        GenDataGrid.Paste(WrkGrd)
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        GenDataGrid.SendToWord(WrkGrd, False)
    End Sub
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        ' Commits each change at once so the grid holds the new value without the user leaving the
        ' cell.
        If WrkGrd.IsCurrentCellDirty Then WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub
    Private Sub WrkGrd_DefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles WrkGrd.DefaultValuesNeeded
        ' Station and offset start empty, which Accept reads as NaN and skips until filled; scale
        ' starts at 1 and rotation at 0.
        With e.Row
            .Cells("InsBlk").Value = ""
            .Cells("InsSta").Value = ""
            .Cells("InsOfs").Value = ""
            .Cells("InsScl").Value = "1.0"
            .Cells("InsRot").Value = "0.0"
            .Cells("InsLay").Value = ""
            .Cells("InsAtt").Value = ""
        End With
    End Sub
End Class
