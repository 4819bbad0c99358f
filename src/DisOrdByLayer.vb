' Windows Forms dialog that keeps named presets, each an ordered list of layer names, and uses the
' checked layers to restack model-space objects in the drawing order table. On load, presets are
' read from the named-object dictionary entry DicNam into WrkDic as comma-joined text. They are
' then edited mostly in memory through the Ord* buttons and the layer list. Accept writes every
' preset back, erases stored entries no longer in WrkDic and applies the order. OrdRen and CnvOld
' write to the drawing at once. WrkLst, the drawing's sorted layer names, is the full set LayLst
' is rebuilt from whenever a preset is shown.
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class DisOrdByLayer

    ''' <summary>
    ''' Sorted layer names of the drawing, set on load. Presets are filtered against it when shown,
    ''' and it supplies the unchecked entries after a preset or a scan.
    ''' </summary>
    Private WrkLst As List(Of String)
    ''' <summary>
    ''' Maps preset name to comma-joined layer names, first entry topmost. Being sorted, it gives
    ''' OrdLst its alphabetical order, since ListRefresh enumerates it.
    ''' </summary>
    Private ReadOnly WrkDic As New SortedDictionary(Of String, String)

    ''' <summary>
    ''' OldOne and OldTwo are older named-object dictionary entries that CnvOld reads and removes;
    ''' DicNam is the current dictionary of presets.
    ''' </summary>
    Private Const OldOne As String = "DSDOBYLAY10"
    Private Const OldTwo As String = "DSDOBYLAY"
    Private Const DicNam As String = "DSDOBYLAYER"
    ''' <summary>
    ''' Used as the registry key for the splitter width and as the help topic.
    ''' </summary>
    Private ObjKey As String = "ObjOrdLay"

    ''' <summary>
    ''' Stores presets and reorders objects inside one transaction, which is committed before the
    ''' regen so the new order is drawn.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        Using Trn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Storing XRecord Dictionary ... ", False)
            GenSystem.DoEvents()
            Dim NodObj As DBDictionary = CType(Trn.GetObject(SupExtDatabase.ActDbs.NamedObjectsDictionaryId, OpenMode.ForRead), DBDictionary)
            ' Any stored key absent from WrkDic was deleted in this session (OrdDel only touches
            ' WrkDic), so its record is erased here.
            If NodObj.Contains(DicNam) Then
                Dim OrdDic As DBDictionary = CType(Trn.GetObject(NodObj.GetAt(DicNam), OpenMode.ForRead), DBDictionary)
                For Each OldKey As String In SupExtDatabase.XRecordKeys(SupExtDatabase.ActDbs, DicNam)
                    If Not WrkDic.ContainsKey(OldKey) Then Trn.GetObject(OrdDic.GetAt(OldKey), OpenMode.ForWrite).Erase()
                Next
            End If
            ' Each preset's text is split back into one layer-name value per layer, e.g.
            ' "WALLS,DOORS" becomes two values stored under the preset's key.
            For Each PtrDic As KeyValuePair(Of String, String) In WrkDic
                Dim DicKey As String = PtrDic.Key
                Dim DicLst As New List(Of String)(PtrDic.Value.Split(","c))
                Using RzsBuf As New ResultBuffer
                    For Each PtrLst As String In DicLst
                        RzsBuf.Add(New TypedValue(DxfCode.ExtendedDataLayerName, PtrLst))
                    Next
                    SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs, DicNam, DicKey, RzsBuf)
                End Using
            Next
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Storing XRecord Dictionary ... Done.", True)
            GenSystem.DoEvents()

            ' Ordering follows the current checks and order in LayLst, not the stored preset, so
            ' checks not yet saved with OrdSav still apply.
            If OrdLst.SelectedIndex > -1 And LayLst.CheckedItems.Count > 0 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Ordering Objects ... ", False)
                GenSystem.DoEvents()
                Dim CkdLst As New List(Of String)
                For Each PtrLst As String In LayLst.CheckedItems
                    CkdLst.Add(PtrLst)
                Next
                ' MoveToTop puts each batch above everything moved before it, so the list is
                ' processed last-first. Checked A,B,C becomes C,B,A; C goes up, then B over it,
                ' then A over both, leaving A topmost as listed.
                CkdLst.Reverse()

                Dim MsID As ObjectId = SupExtDatabase.ActDbs.BlockTableId
                MsID = CType(MsID.GetObject(OpenMode.ForWrite), BlockTable)(BlockTableRecord.ModelSpace)
                Dim BtrRcd As BlockTableRecord = CType(MsID.GetObject(OpenMode.ForWrite), BlockTableRecord)
                Dim DwgTbl As DrawOrderTable = CType(Trn.GetObject(BtrRcd.DrawOrderTableId, OpenMode.ForWrite), DrawOrderTable)

                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", LayLst.CheckedItems.Count)
                For Each PtrLst As String In CkdLst
                    ' Filters to entities on this one layer and in the Model layout, matching the
                    ' model-space draw order table used below.
                    Dim SltVal(1) As TypedValue
                    SltVal(0) = New TypedValue(DxfCode.LayerName, PtrLst)
                    SltVal(1) = New TypedValue(DxfCode.LayoutName, "Model")
                    Dim SltFlt As New SelectionFilter(SltVal)

                    Dim RzsSet As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(SltFlt)

                    ' Value is Nothing when the layer has no matching objects; the progress bar is
                    ' still bumped so it reaches the checked count.
                    If RzsSet.Value IsNot Nothing Then
                        DwgTbl.MoveToTop(New ObjectIdCollection(RzsSet.Value.GetObjectIds))
                    End If
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Ordering Objects ... Done.", True)
                GenSystem.DoEvents()

            Else
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Order Selected or No Layers Checked.", False)
            End If

            ' Committed in both branches, so the stale entries erased above stay erased even when
            ' no ordering is done.
            Trn.Commit()
        End Using

        SupExtEditor.ActEdt.Regen()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes one preset from its comma-joined text, in the same per-layer form Accept uses; CnvOld
    ''' calls it for each converted preset.
    ''' </summary>
    Private Sub PresetStore(DicKey As String, LayTxt As String)
        Using RzsBuf As New ResultBuffer
            For Each PtrLst As String In LayTxt.Split(","c)
                RzsBuf.Add(New TypedValue(DxfCode.ExtendedDataLayerName, PtrLst))
            Next
            SupExtDatabase.XRecordSet(SupExtDatabase.ActDbs, DicNam, DicKey, RzsBuf)
        End Using
    End Sub

    ''' <summary>
    ''' Converts the oldest format if present, otherwise the OldTwo format; only one is handled per
    ''' click.
    ''' </summary>
    Private Sub CnvOld_Click(sender As Object, e As EventArgs) Handles CnvOld.Click
        Dim ActDoc As Teigha.DatabaseServices.Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Teigha.DatabaseServices.Transaction = ActDoc.TransactionManager.StartTransaction
            Dim NodObj As DBDictionary = CType(Trn.GetObject(ActDoc.NamedObjectsDictionaryId, OpenMode.ForWrite), DBDictionary)

            ' OldOne is one flat record: code 300 starts a preset and clears the text, 301 appends
            ' a layer, 302 ends the preset and saves it. For example 300 "P1", 301 "A", 301 "B",
            ' 302 gives WrkDic("P1") = "A,B".
            If NodObj.Contains(OldOne) Then
                Dim LayTyp As Array = CType(Trn.GetObject(NodObj.GetAt(OldOne), OpenMode.ForWrite), Xrecord).Data.AsArray
                If LayTyp.Length > 0 Then
                    Dim LayNam As String = ""
                    Dim LayTxt As String = ""
                    For Each Typ As TypedValue In LayTyp
                        Select Case Typ.TypeCode
                            Case 300
                                LayNam = CType(Typ.Value, String)
                                LayTxt = ""
                            Case 301
                                LayTxt &= IIf(GenStrings.IsValid(LayTxt), ",", "")
                                LayTxt &= Typ.Value
                            Case 302
                                If Not WrkDic.ContainsKey(LayNam) Then
                                    WrkDic.Add(LayNam, LayTxt)
                                Else
                                    WrkDic(LayNam) = LayTxt
                                End If
                                PresetStore(LayNam, LayTxt)
                        End Select
                    Next
                End If
                ' The old entry goes away when this transaction commits, and the converted presets
                ' are written to the drawing as they are read.
                NodObj.Remove(OldOne)
                ' Rebuilds OrdLst from WrkDic so converted presets appear with the current ones.
                ListRefresh()
            ElseIf NodObj.Contains(OldTwo) Then
                ' OldTwo holds one record per preset; only records whose first value reads "2.0"
                ' are converted, using the rest of the values as layers.
                Dim LstDic As List(Of String) = SupExtDatabase.XRecordKeys(SupExtDatabase.ActDbs, OldTwo)
                If LstDic.Count > 0 Then
                    For Each PtrDic As String In LstDic
                        ' This direct add is replaced when ListRefresh rebuilds OrdLst from
                        ' WrkDic.
                        OrdLst.Items.Add(PtrDic)
                        Using RzsLst As ResultBuffer = SupExtDatabase.XRecordGet(SupExtDatabase.ActDbs, OldTwo, PtrDic)
                        If RzsLst IsNot Nothing Then
                            Dim TypLst() As TypedValue = RzsLst.AsArray
                            If ((TypLst(0).Value).ToString = "2.0") Then
                                Dim LayTxt As String = ""
                                For CtrTyp As Integer = 1 To TypLst.Length - 1
                                    LayTxt &= IIf(GenStrings.IsValid(LayTxt), ",", "")
                                    LayTxt &= TypLst(CtrTyp).Value
                                Next
                                ' Indexer assignment adds the preset or overwrites one with the
                                ' same name.
                                WrkDic(PtrDic) = LayTxt
                                PresetStore(PtrDic, LayTxt)
                            End If
                        End If
                        End Using
                    Next
                    ' The old dictionary is removed only when it had entries to convert.
                    NodObj.Remove(OldTwo)
                    ListRefresh()
                End If
            Else
                MsgBox("Drawing Contains No Convertable Data", MsgBoxStyle.Exclamation, Me.Text)
            End If

            Trn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Flips every check state in place without changing order.
    ''' </summary>
    Private Sub LayInv_Click(sender As Object, e As EventArgs) Handles LayInv.Click
        For CtrLst As Integer = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(CtrLst, Not LayLst.GetItemChecked(CtrLst))
        Next
    End Sub

    ''' <summary>
    ''' The four move buttons work on LayLst.SelectedIndex, so they are enabled only while an item
    ''' is selected.
    ''' </summary>
    Private Sub LayLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LayLst.SelectedIndexChanged
        Dim MovEna As Boolean = (LayLst.SelectedItems.Count > 0)
        MovBot.Enabled = MovEna
        MovDnn.Enabled = MovEna
        MovUpp.Enabled = MovEna
        MovTop.Enabled = MovEna
    End Sub

    ''' <summary>
    ''' Puts the checked layers first in reversed order and the unchecked ones after them in their
    ''' existing order; [A✓, B, C✓] becomes [C✓, A✓, B].
    ''' </summary>
    Private Sub LayRev_Click(sender As Object, e As EventArgs) Handles LayRev.Click
        Dim ChkLst As New List(Of String)
        Dim UchLst As New List(Of String)
        For CtrLst As Integer = 0 To LayLst.Items.Count - 1
            If LayLst.GetItemChecked(CtrLst) Then
                ChkLst.Add(CStr(LayLst.Items.Item(CtrLst)))
            Else
                UchLst.Add(CStr(LayLst.Items.Item(CtrLst)))
            End If
        Next
        ChkLst.Reverse()
        LayLst.Items.Clear()
        For Each LayPtr As String In ChkLst
            LayLst.Items.Add(LayPtr, True)
        Next
        For Each LayPtr As String In UchLst
            LayLst.Items.Add(LayPtr, False)
        Next
    End Sub

    ''' <summary>
    ''' Lists the distinct layers actually used by model-space entities, in first-seen order, all
    ''' checked, then appends the other drawing layers unchecked.
    ''' </summary>
    Private Sub LayScn_Click(sender As Object, e As EventArgs) Handles LayScn.Click
        ' This local list shadows the LayLst control, so the control is reached through Me below.
        Dim LayLst As New List(Of String)
        Dim ActDoc As Teigha.DatabaseServices.Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using Trn As Teigha.DatabaseServices.Transaction = ActDoc.TransactionManager.StartTransaction
            Dim MsPcId As ObjectId = ActDoc.BlockTableId
            MsPcId = CType(MsPcId.GetObject(OpenMode.ForWrite), BlockTable)(BlockTableRecord.ModelSpace)
            Dim MsPcBtr As BlockTableRecord = CType(MsPcId.GetObject(OpenMode.ForWrite), BlockTableRecord)
            For Each ObjId As ObjectId In MsPcBtr
                Dim ObjEnt As Entity = CType(Trn.GetObject(ObjId, OpenMode.ForWrite), Entity)
                Dim EntNam As String = ObjEnt.Layer
                If Not LayLst.Contains(EntNam) Then LayLst.Add(EntNam)
            Next
        End Using
        If LayLst.Count > 0 Then
            Me.LayLst.Items.Clear()
            For Each LayPtr As String In LayLst
                Me.LayLst.Items.Add(LayPtr, True)
            Next
            For Each LayPtr As String In WrkLst
                If Not Me.LayLst.Items.Contains(LayPtr) Then Me.LayLst.Items.Add(LayPtr, False)
            Next
        Else
            MsgBox("No Objects Found", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Setting Sorted to True sorts the items once; turning it off again keeps that order while
    ''' allowing the Mov* buttons to insert at chosen positions.
    ''' </summary>
    Private Sub LaySrt_Click(sender As Object, e As EventArgs) Handles LaySrt.Click
        LayLst.Sorted = True
        LayLst.Sorted = False
    End Sub

    ''' <summary>
    ''' Rebuilds OrdLst from WrkDic's keys and leaves no preset selected.
    ''' </summary>
    Private Sub ListRefresh()
        OrdLst.Items.Clear()
        For Each PtrTyp As KeyValuePair(Of String, String) In WrkDic
            OrdLst.Items.Add(PtrTyp.Key)
        Next
        OrdLst.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Copies the selected item to the end, removes the original, then restores its check state,
    ''' because Insert adds the copy unchecked.
    ''' </summary>
    Private Sub MovBot_Click(sender As Object, e As EventArgs) Handles MovBot.Click
        If LayLst.SelectedIndex < (LayLst.Items.Count - 1) Then
            Dim PtrChk As Boolean = LayLst.GetItemChecked(LayLst.SelectedIndex)
            LayLst.Items.Insert(LayLst.Items.Count, LayLst.Items(LayLst.SelectedIndex))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex)

            LayLst.SetItemChecked(LayLst.Items.Count - 1, PtrChk)

        End If
    End Sub

    ''' <summary>
    ''' Swaps with the item above by copying that neighbour to just below the selected item and
    ''' removing it from its old place, e.g. [A, B*] becomes [B*, A]; the neighbour's check state is
    ''' reapplied.
    ''' </summary>
    Private Sub MovUpp_Click(sender As Object, e As EventArgs) Handles MovUpp.Click
        If LayLst.SelectedIndex > 0 Then
            Dim PtrChk As Boolean = LayLst.GetItemChecked(LayLst.SelectedIndex - 1)
            LayLst.Items.Insert(LayLst.SelectedIndex + 1, LayLst.Items(LayLst.SelectedIndex - 1))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex - 1)

            LayLst.SetItemChecked(LayLst.SelectedIndex + 1, PtrChk)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MovUpp: the neighbour below is copied to just above the selected item and removed
    ''' from below, e.g. [A*, B] becomes [B, A*].
    ''' </summary>
    Private Sub MovDnn_Click(sender As Object, e As EventArgs) Handles MovDnn.Click
        If LayLst.SelectedIndex < (LayLst.Items.Count - 1) Then
            Dim PtrChk As Boolean = LayLst.GetItemChecked(LayLst.SelectedIndex + 1)
            LayLst.Items.Insert(LayLst.SelectedIndex, LayLst.Items(LayLst.SelectedIndex + 1))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex + 1)

            LayLst.SetItemChecked(LayLst.SelectedIndex - 1, PtrChk)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected item to index 0, removes the original and restores its check state
    ''' there.
    ''' </summary>
    Private Sub MovTop_Click(sender As Object, e As EventArgs) Handles MovTop.Click
        If LayLst.SelectedIndex > 0 Then
            Dim PtrChk As Boolean = LayLst.GetItemChecked(LayLst.SelectedIndex)
            LayLst.Items.Insert(0, LayLst.Items(LayLst.SelectedIndex))
            LayLst.Items.RemoveAt(LayLst.SelectedIndex)

            LayLst.SetItemChecked(0, PtrChk)
        End If
    End Sub

    ''' <summary>
    ''' Saves the left panel width under MapWorks; MainForm_Load reads it back, using the designer
    ''' width as the default.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Applies theme and splitter width, loads presets from the drawing, then fills LayLst with all
    ''' layers, unchecked.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ' The product prefix is added to the title only outside a debugger session.
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        Me.SplCon.SplitterDistance = CInt(DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width))

        Using Trn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim LstDic As List(Of String) = SupExtDatabase.XRecordKeys(SupExtDatabase.ActDbs, DicNam)
            If LstDic.Count > 0 Then
                For Each PtrDic As String In LstDic
                    Using RzsLst As ResultBuffer = SupExtDatabase.XRecordGet(SupExtDatabase.ActDbs, DicNam, PtrDic)

                    If RzsLst IsNot Nothing Then
                        Me.OrdLst.Items.Add(PtrDic)
                        Dim LayTxt As String = ""
                        ' Joins the stored layer values with commas, the reverse of the split done
                        ' in Accept and PresetStore.
                        For Each PtrLst As TypedValue In RzsLst
                            LayTxt &= IIf(GenStrings.IsValid(LayTxt), ",", "")
                            LayTxt &= PtrLst.Value
                        Next
                        Me.WrkDic.Add(PtrDic, LayTxt)
                    End If
                    End Using
                Next
                ' Replaces the items added above with the keys of WrkDic in sorted order.
                ListRefresh()
            End If

            Me.WrkLst = SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
            Me.WrkLst.Sort()
            Me.LayLst.Items.AddRange(Me.WrkLst.ToArray)

            Trn.Commit()
        End Using
        ' A generated date-time key is offered as the default name for the next new, copied or
        ' renamed preset.
        Me.AddNam.Text = GenDateTime.DateTimeKey(Nothing)
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Adds an empty preset in memory only; it reaches the drawing when Accept is clicked.
    ''' </summary>
    Private Sub OrdAdd_Click(sender As Object, e As EventArgs) Handles OrdAdd.Click
        If GenStrings.IsValid(Me.AddNam.Text) Then
            If Not WrkDic.ContainsKey(Me.AddNam.Text) Then
                Me.WrkDic.Add(Me.AddNam.Text, "")
                ListRefresh()
            Else
                MsgBox("Name Already Exists", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Invalid Name Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Duplicates the selected preset's layer text under the name in AddNam, again only in memory.
    ''' </summary>
    Private Sub OrdCpy_Click(sender As Object, e As EventArgs) Handles OrdCpy.Click
        If GenStrings.IsValid(Me.AddNam.Text) Then
            If Not WrkDic.ContainsKey(Me.AddNam.Text) Then
                If OrdLst.SelectedIndex > -1 Then
                    Me.WrkDic.Add(Me.AddNam.Text, Me.WrkDic.Item(OrdLst.Text))
                    ListRefresh()
                Else
                    MsgBox("No Source Selected", MsgBoxStyle.Exclamation, Me.Text)
                End If
            Else
                MsgBox("Name Already Exists", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Else
            MsgBox("Invalid Name Specified", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub OrdDel_Click(sender As Object, e As EventArgs) Handles OrdDel.Click
        ' This removes the preset only from WrkDic. OK writes back the presets that remain and
        ' erases the others from the drawing.
        Me.WrkDic.Remove(Me.OrdLst.Text)
        ListRefresh()
    End Sub

    ''' <summary>
    ''' Shows the selected preset as checked layers first, in stored order, skipping names that are
    ''' duplicated or not in the drawing. The remaining drawing layers follow unchecked in sorted
    ''' order.
    ''' </summary>
    Private Sub OrdLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OrdLst.SelectedIndexChanged
        LayLst.Items.Clear()
        For Each LayPtr As String In WrkDic(OrdLst.Text).Split(","c)
            If WrkLst.Contains(LayPtr) Then
                If Not LayLst.Items.Contains(LayPtr) Then LayLst.Items.Add(LayPtr, True)
            End If
        Next
        For Each LayPtr As String In WrkLst
            If Not LayLst.Items.Contains(LayPtr) Then LayLst.Items.Add(LayPtr, False)
        Next
    End Sub

    ''' <summary>
    ''' Renames the record in the drawing and the key in WrkDic together so both stay in step.
    ''' Nothing happens if no single preset is selected, the name is empty or already taken.
    ''' </summary>
    Private Sub OrdRen_Click(sender As Object, e As EventArgs) Handles OrdRen.Click
        If OrdLst.SelectedItems.Count = 1 Then
            If GenStrings.IsValid(Me.AddNam.Text) Then
                Dim OldNam As String = OrdLst.Text
                Dim NewNam As String = Me.AddNam.Text
                If Not WrkDic.ContainsKey(NewNam) Then
                    Using Trn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        SupExtDatabase.XRecordRename(SupExtDatabase.ActDbs, DicNam, OldNam, NewNam)

                        Trn.Commit()
                    End Using

                    SupExtDictionary.Rename(WrkDic, OldNam, NewNam)

                    Me.AddNam.Text = GenDateTime.DateTimeKey(Nothing)
                    ListRefresh()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Joins the checked layers in list order, e.g. checked B then A gives "B,A". Selecting another
    ''' preset rebuilds LayLst, so unsaved checks are lost.
    ''' </summary>
    Private Sub OrdSav_Click(sender As Object, e As EventArgs) Handles OrdSav.Click
        Dim WrkTxt As String = ""
        For Each LayPtr As String In LayLst.CheckedItems
            WrkTxt &= IIf(GenStrings.IsValid(WrkTxt), ",", "")
            WrkTxt &= LayPtr
        Next
        If OrdLst.SelectedIndex > -1 Then WrkDic(OrdLst.Text) = WrkTxt
    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For CtrLst As Integer = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(CtrLst, True)
        Next
    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For CtrLst As Integer = 0 To LayLst.Items.Count - 1
            LayLst.SetItemChecked(CtrLst, False)
        Next
    End Sub

    ''' <summary>
    ''' Help is looked up by the same key used for the registry settings.
    ''' </summary>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, Me.ObjKey)
    End Sub

    ''' <summary>
    ''' Selecting the whole default name lets typing replace it rather than append to it.
    ''' </summary>
    Private Sub AddNam_Click(sender As Object, e As EventArgs) Handles AddNam.Click
        Me.AddNam.SelectAll()
    End Sub

    Private Sub AddNam_Enter(sender As Object, e As EventArgs) Handles AddNam.Enter
        Me.AddNam.SelectAll()
    End Sub

End Class
