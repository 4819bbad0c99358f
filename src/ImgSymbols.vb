' Places one block reference in model space for each checked image row in the grid. Each block
' sits at the row's coordinates and is turned to the row's view direction. Its layer name can come
' from a template filled with image metadata, and it can carry a hyperlink to the file and
' attributes filled from metadata. Rows come from LoadFileList, fed by a folder scan or a file
' dialog, and AppLim_Click can re-tick them by a picked boundary. MainForm_Load sets DwgCod, which
' LoadFileList reads, and makes sure the default block exists. Settings are read from the registry
' on load and written back on close.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports System.Text.RegularExpressions


Public Class ImgSymbols
    ''' <summary>
    ''' Coordinate-system code of the active drawing, set in MainForm_Load. LoadFileList projects
    ''' lat/long only when this is not "LL84", so it must be set before any files are loaded.
    ''' </summary>
    Private DwgCod As String = ""
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Block that MainForm_Load always selects. If the drawing lacks it, CheckMakeCamera builds it
    ''' first.
    ''' </summary>
    Private DefBlk As String = "GpsCamera"
    ''' <summary>
    ''' Registry section under "MapWorks" for this form's settings. It is also the help key passed
    ''' to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "ImgSymPlc"
    ''' <summary>
    ''' All placements run in one transaction with a single commit at the end, so an exception on
    ''' any row leaves none of the blocks in the drawing. The form closes only after that commit.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        If PrcGrd.Rows.Count > 0 Then
            ' Full path of the active drawing, used as the base when hyperlinks are made relative.
            Dim HypBase As String = SupExtEditor.DwgFull(SupExtEditor.ActEdt())
            Using MyTrans = ActDbs.TransactionManager.StartTransaction
                Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead, False)
                ' BlkNam.Text must name a block that already exists, because the block table
                ' indexer fails on an unknown name.
                Dim BlkDef As BlockTableRecord = BlkTbl(BlkNam.Text).GetObject(OpenMode.ForRead)
                Dim BlkMod As BlockTableRecord = BlkTbl.Item(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite)
                For i As Integer = 0 To PrcGrd.RowCount - 1
                    ' Only rows whose PrcTog box is ticked are placed. AppLim_Click, SelAll and
                    ' SelNon set these boxes.
                    If PrcGrd.Item("PrcTog", i).Value = True Then
                        Dim ImgId As String = PrcGrd.Item("ImgIdn", i).Value
                        Dim ImgFil As String = PrcGrd.Item("ImgFil", i).Value
                        Dim PntEas As Double = PrcGrd.Item("PntEas", i).Value
                        Dim PntNor As Double = PrcGrd.Item("PntNor", i).Value
                        Dim PntElv As Double = PrcGrd.Item("PntElv", i).Value
                        ' The grid stores the direction as an azimuth, and it is converted with
                        ' Azimuth2Math before it is used as the block rotation.
                        Dim PntDir As Double = GenMath.Azimuth2Math(CDbl(PrcGrd.Item("PntDir", i).Value))
                        Dim PntLoc As New Point3d(PntEas, PntNor, PntElv)
                        ' A row whose file has gone missing since loading is skipped without a
                        ' message.
                        If IO.File.Exists(ImgFil) Then
                            Dim HypName As String = ImgFil
                            Dim ItmDir As New Generic.Dictionary(Of String, String)
                            ' The image is opened only to read its property items. Each item is
                            ' stored under its numeric Id as text, with the value decoded as
                            ' ASCII, stripped of special characters and trimmed. Dictionary.Add
                            ' throws if a key repeats.
                            Using Thumb As Drawing.Image = Drawing.Image.FromFile(ImgFil)
                                For Each Itm As Drawing.Imaging.PropertyItem In Thumb.PropertyItems
                                    ItmDir.Add(Itm.Id.ToString, GenStrings.StripSpecial(System.Text.Encoding.ASCII.GetString(Itm.Value), "").Trim)
                                Next
                            End Using
                            Using BlkRef As New BlockReference(PntLoc, BlkDef.ObjectId)
                                BlkRef.SetDatabaseDefaults(ActDbs)
                                ' The same BlkScl value is used on all three axes, so the scaling
                                ' is uniform. A non-numeric scale throws here.
                                BlkRef.ScaleFactors = New Scale3d(System.Convert.ToDouble(BlkScl.Value), System.Convert.ToDouble(BlkScl.Value), System.Convert.ToDouble(BlkScl.Value))
                                BlkRef.Rotation = PntDir
                                If GenStrings.IsValid(BlkLay.Text) Then
                                    Dim LayNam As String = BlkLay.Text
                                    ' "[FOLDER]" is replaced by the result of SplitLast on the
                                    ' image's directory, split at backslashes.
                                    If LayNam.Contains("[FOLDER]") Then
                                        Dim ImgDir As String = IO.Path.GetDirectoryName(ImgFil)
                                        LayNam = LayNam.Replace("[FOLDER]", GenStrings.SplitLast(ImgDir, "\"))
                                    End If
                                    ' Each pass looks only at the first "[" still left in the
                                    ' name. A token with commas, such as "[306,0,4]", is replaced
                                    ' only when its key equals this entry's key. A plain token
                                    ' "[Key]" is replaced wherever it appears. The loop stops once
                                    ' no "[" remains. Example: with "Cam_[306,0,4]" and entry 306
                                    ' holding "ABCDEFG", the name becomes "Cam_ABCD".
                                    For Each KeyVal As Generic.KeyValuePair(Of String, String) In ItmDir
                                        Dim SubStr As String = ""
                                        Dim LftBrk As Integer = LayNam.IndexOf("[")
                                        If LftBrk >= 0 Then
                                            ' The closing bracket has to follow the opening one,
                                            ' because the substring length is computed from its
                                            ' index.
                                            Dim RgtBrk As Integer = LayNam.IndexOf("]", LftBrk)
                                            SubStr = LayNam.Substring(LftBrk, RgtBrk - LftBrk + 1)
                                            If SubStr.Contains(",") Then
                                                Dim SubParts As New List(Of String)(SubStr.Replace("[", "").Replace("]", "").Split(CChar(",")))
                                                If SubParts(0).Equals(KeyVal.Key) Then
                                                    ' The start and length parts are converted to
                                                    ' integers, and the range they give must lie inside
                                                    ' the metadata value.
                                                    Dim SubVal As String = KeyVal.Value.Substring(SubParts(1), SubParts(2))
                                                    LayNam = LayNam.Replace(SubStr, SubVal)
                                                End If
                                            Else
                                                LayNam = LayNam.Replace("[" & KeyVal.Key & "]", KeyVal.Value)
                                            End If
                                        Else
                                            Exit For
                                        End If
                                    Next
                                    ' The finished name goes to LayerAdd, and the id it returns
                                    ' becomes the block's layer.
                                    BlkRef.LayerId = SupExtDatabase.LayerAdd(ActDbs, LayNam, -1)
                                End If
                                ' The reference is appended to model space before hyperlinks or
                                ' attributes are added to it.
                                BlkMod.AppendEntity(BlkRef)
                                If AddHyp.Checked Then
                                    ' When UseRel is ticked, the link is stored relative to the
                                    ' drawing's path instead of as the full image path.
                                    If UseRel.Checked = True Then HypName = GenSystem.GetRelativePath(HypBase, HypName)
                                    Using Links As HyperLinkCollection = BlkRef.Hyperlinks
                                        Using MyLink As New HyperLink
                                            MyLink.Name = HypName
                                            MyLink.Description = IO.Path.GetFileNameWithoutExtension(HypName)
                                            Links.Add(MyLink)
                                        End Using
                                    End Using
                                End If
                                ' Registering the new reference with the transaction lets the
                                ' commit keep it. Attribute references below are attached after
                                ' this step.
                                MyTrans.AddNewlyCreatedDBObject(BlkRef, True)
                                ' Attributes are added only when AddAtt is ticked and the block
                                ' defines attributes. File details are added to the same
                                ' dictionary, so a tag can name either one of these upper-case
                                ' keys or a numeric property Id.
                                If AddAtt.Checked = True AndAlso BlkDef.HasAttributeDefinitions = True Then
                                    ' The file's date-time text is split on spaces into a date
                                    ' part and a time part. Reading index 1 relies on that text
                                    ' containing a space.
                                    Dim DatArr() As String = Split(FileDateTime(ImgFil), " ")
                                    ItmDir.Add("ID", ImgId)
                                    ItmDir.Add("FILENAME", ImgFil)
                                    ' Size is reported in kilobytes with thousands separators. For
                                    ' example, 2,560,000 bytes / 1024 = 2500, which gives
                                    ' "2,500KB" followed by a line break.
                                    ItmDir.Add("FILESIZE", Format(FileLen(ImgFil) / 1024, "###,###,###") & "KB" & vbCrLf)
                                    ItmDir.Add("FILEDATE", DatArr(0))
                                    ItmDir.Add("FILETIME", DatArr(1))
                                    ' For each attribute definition, an attribute reference is
                                    ' placed through the block's transform. If its upper-cased tag
                                    ' matches a dictionary key, its text is set from that entry;
                                    ' otherwise it keeps the text that SetAttributeFromBlock gave
                                    ' it.
                                    For Each BlkId As ObjectId In BlkDef
                                        Dim Obj As Entity = MyTrans.GetObject(BlkId, OpenMode.ForWrite)
                                        If TypeOf Obj Is AttributeDefinition Then
                                            Using AttDef As AttributeDefinition = Obj
                                                Using AttRef As New AttributeReference
                                                    AttRef.SetDatabaseDefaults(ActDbs)
                                                    AttRef.SetAttributeFromBlock(AttDef, BlkRef.BlockTransform)
                                                    If Not ItmDir Is Nothing AndAlso ItmDir.ContainsKey(AttRef.Tag.ToUpper) AndAlso Not ItmDir.Item(AttRef.Tag.ToUpper) Is Nothing Then
                                                        AttRef.TextString = ItmDir.Item(AttRef.Tag.ToUpper)
                                                    End If
                                                    BlkRef.AttributeCollection.AppendAttribute(AttRef)
                                                    MyTrans.AddNewlyCreatedDBObject(AttRef, True)
                                                End Using
                                            End Using
                                        End If
                                    Next
                                End If
                            End Using
                        End If
                    End If
                Next
                MyTrans.Commit()
            End Using

            Me.Close()
        Else
            MsgBox("Nothing to Process", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End If
    End Sub
    ''' <summary>
    ''' Hides the form while the user picks a limit, then shows it again on every path. The limit is
    ''' either an existing object or, through the "Rectangle" keyword, two corners.
    ''' </summary>
    Private Sub AppLim_Click(sender As Object, e As EventArgs) Handles AppLim.Click
        If PrcGrd.RowCount > 0 Then
            SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
            Dim LimArr As New Generic.List(Of Point3d)
            Dim TarOpt As New IntelliCAD.EditorInput.PromptEntityOptions("" & vbLf & "DS> Select Limiting Object")
            TarOpt.SetRejectMessage("" & vbLf & "DS> Selection Error !")
            TarOpt.Keywords.Add("Rectangle")
            Dim TarRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt().GetEntity(TarOpt)
            Select Case TarRes.Status
                Case IntelliCAD.EditorInput.PromptStatus.OK
                    Using MyTrans = ActDbs.TransactionManager.StartTransaction()
                        ' The selected object's points come from SupExtEntity.Points inside a read
                        ' transaction.
                        LimArr = SupExtEntity.Points(TarRes.ObjectId.GetObject(OpenMode.ForRead), -1.0)
                        MyTrans.Commit()
                    End Using
                Case IntelliCAD.EditorInput.PromptStatus.Keyword
                    Dim PntOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> First Corner")
                    Dim PntRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt().GetPoint(PntOpt)
                    If PntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                        Dim CnrOpt As New IntelliCAD.EditorInput.PromptCornerOptions(vbCrLf & "DS> Other Corner", PntRes.Value)
                        Dim CnrRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt().GetCorner(CnrOpt)
                        If CnrRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Dim BndBox As New Extents3d
                            BndBox.AddPoint(PntRes.Value)
                            BndBox.AddPoint(CnrRes.Value)
                            ' The two corners are combined into extents, and Points2D turns these
                            ' into the polygon used for the test.
                            LimArr = SupExtExtents3d.Points2D(BndBox)
                        End If
                    End If
            End Select
            ' At least three points are needed to enclose an area. A cancelled prompt leaves the
            ' list empty and ends in the message below.
            If LimArr.Count > 2 Then
                ' Every row's tick is overwritten, not only the ticked ones. Rows inside the limit
                ' become ticked and rows outside become unticked.
                For i As Integer = 0 To PrcGrd.RowCount - 1
                    Dim PntEas As Double = PrcGrd.Item("PntEas", i).Value
                    Dim PntNor As Double = PrcGrd.Item("PntNor", i).Value
                    ' Z is set to zero, so the test uses only easting and northing.
                    Dim EstPnt As New Point3d(PntEas, PntNor, 0)
                    PrcGrd.Item("PrcTog", i).Value = SupExtPoint3d.Encloses(LimArr, EstPnt)
                Next
            Else
                MsgBox("Insufficient points for inside/outside determination.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
            End If
            SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
        Else
            MsgBox("No images loaded for limit apply, select images first.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
        End If
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the same setting names that MainForm_Load reads, so a value saved here becomes the
    ''' next session's default. BlkNam is not saved, because Load always selects DefBlk.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkLay", BlkLay.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkScl", BlkScl.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddHyp", AddHyp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AddAtt", AddAtt.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "UseRel", UseRel.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NonIgn", NonIgn.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "NonCrd", NonCrd.Checked)
    End Sub
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The dark colour scheme is applied only when the editor reports a dark theme.
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            Dim Frm As Control = Me
            GenForms.SetDark(Frm, AppSupport.AppUseBlu)
        End If
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Text
        PrcGrd.Tag = My.Application.Info.Title & " " & Text
        '
        ' Load Registry Settings ...
        '
        BlkLay.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkLay", "")
        ' Defaults used on first run: scale 20.0, hyperlinks on, attributes off, relative links
        ' on.
        BlkScl.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkScl", "20.0")
        AddHyp.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AddHyp", True))
        AddAtt.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AddAtt", False))
        UseRel.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "UseRel", True))
        '
        ' Non GPS Points ...
        '
        NonIgn.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "NonIgn", True))
        NonCrd.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "NonCrd", False))
        ' The fallback coordinate for images without GPS starts at the current view centre, shown
        ' rounded to whole units.
        Dim NonPnt As Point3d = CType(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("VIEWCTR"), Point3d)
        NonNor.Text = NonPnt.Y.ToString("0")
        NonEas.Text = NonPnt.X.ToString("0")
        Dim ActDwg As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        ' The drawing code and the block names are read inside a transaction on the active
        ' drawing. DwgCod must be set here before LoadFileList runs.
        Using MyTrans = ActDwg.TransactionManager.StartTransaction
            DwgCod = Project.DwgCodeGet()
            TarInf.Text = DwgCod & " " & Project.SystemDetails(DwgCod).DesStr
            BlkNam.Items.AddRange(SupExtDatabase.BlockList(ActDwg, False, False).ToArray)
            MyTrans.Commit()
        End Using
        ' If the drawing has no default block, it is created and added to the list, so the
        ' selection on the next line always exists.
        If Not BlkNam.Items.Contains(DefBlk) Then
            CheckMakeCamera()
            BlkNam.Items.Add(DefBlk)
        End If
        BlkNam.Text = DefBlk
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub
    ''' <summary>
    ''' Recursively collects .tif, .jpg and .jpeg files under the chosen folder, starting from the
    ''' drawing's folder. The extension test is case-insensitive. Found files are added after any
    ''' rows already in the grid.
    ''' </summary>
    Private Sub TbrFol_Click(sender As Object, e As EventArgs) Handles TbrFol.Click
        Using Dia As New FolderBrowserDialog
            Dia.Description = "Select Folder"
            Dia.ShowNewFolderButton = False
            Dia.SelectedPath = SupExtEditor.DwgPath(SupExtEditor.ActEdt())
            If Dia.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim FilArr As New List(Of String)
                For Each FilNam As String In IO.Directory.GetFiles(Dia.SelectedPath, "*.*", IO.SearchOption.AllDirectories)
                    Dim FilExt As String = IO.Path.GetExtension(FilNam).ToLower
                    If FilExt.Equals(".tif") OrElse
                        FilExt.Equals(".jpg") OrElse
                        FilExt.Equals(".jpeg") Then
                        FilArr.Add(FilNam)
                    End If
                Next
                LoadFileList(FilArr.ToArray)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Lets the user pick several files, which are added to the grid like a folder scan.
    ''' </summary>
    Private Sub TbrLod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrLod.Click
        Dim FilDia As New OpenFileDialog
        FilDia.Filter = "All Supported Formats|*.jpg;*.jpeg;*.tif|Joint Photographic Experts Group (*.jpg)|*.jpg|Joint Photographic Experts Group (*.jpeg)|*.jpeg|Tagged Image File (*.tif)|*.tif"
        FilDia.Title = "Select Images"
        FilDia.Multiselect = True
        If FilDia.ShowDialog = Windows.Forms.DialogResult.OK Then LoadFileList(FilDia.FileNames)
    End Sub
    ''' <summary>
    ''' The fixed-coordinate fields and the pick button are enabled only while NonCrd is ticked.
    ''' Toggling NonIgn reruns the handler but changes nothing by itself.
    ''' </summary>
    Private Sub NonOptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NonIgn.CheckedChanged, NonCrd.CheckedChanged
        NonLbn.Enabled = NonCrd.Checked
        NonLbe.Enabled = NonCrd.Checked
        NonNor.Enabled = NonCrd.Checked
        NonEas.Enabled = NonCrd.Checked
        NonPik.Enabled = NonCrd.Checked
    End Sub
    ''' <summary>
    ''' Fills the fallback easting and northing from a picked point, rounded to whole units. A
    ''' cancelled pick leaves them as they were.
    ''' </summary>
    Private Sub NonPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NonPik.Click
        Dim PntOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Place Point: ")
        Dim PntRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt().GetPoint(PntOpt)
        If PntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            NonNor.Text = PntRes.Value.Y.ToString("0")
            NonEas.Text = PntRes.Value.X.ToString("0")
        End If
    End Sub
    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click
        For i As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd.Item("PrcTog", i).Value = True
        Next
    End Sub
    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click
        For i As Integer = 0 To PrcGrd.RowCount - 1
            PrcGrd.Item("PrcTog", i).Value = False
        Next
    End Sub
    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click
        PrcGrd.Rows.Clear()
    End Sub
    ''' <summary>
    ''' Renumbers rows 2 onward in sequence from the first row's ID, which is left unchanged. For
    ''' example, first ID "105" gives 106, 107 and so on. A non-numeric first ID leaves every row as
    ''' it is.
    ''' </summary>
    Private Sub TbrNum_Click(sender As Object, e As EventArgs) Handles TbrNum.Click
        If PrcGrd.RowCount > 0 Then
            Dim NumStr As String = PrcGrd.Item("ImgIdn", 0).Value
            If IsNumeric(NumStr) Then
                Dim NxtNum As Integer = CInt(Val(NumStr) + 1)
                For i As Integer = 1 To PrcGrd.RowCount - 1
                    PrcGrd.Item("ImgIdn", i).Value = NxtNum.ToString
                    NxtNum += 1
                Next
            End If
        Else
            MsgBox("Nothing To Process", MsgBoxStyle.OkOnly)
        End If
    End Sub
    ''' <summary>
    ''' Export buttons pass the whole grid to its Send* helpers, with no filtering by the PrcTog
    ''' ticks.
    ''' </summary>
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        PrcGrd.SendToClipboard
    End Sub
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        PrcGrd.SendToExcel(True)
    End Sub
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        PrcGrd.SendToBrowser()
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        PrcGrd.SendToFile()
    End Sub
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        PrcGrd.SendToTable()
    End Sub
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        PrcGrd.SendToWord(True)
    End Sub

    '
    '  Internals ...
    '
    Private Sub CheckMakeCamera()
        ' Builds the default block in the active drawing only when no block of that name exists.
        ' Otherwise the transaction just commits with no change.
        Dim sDb As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        Using MyTrans = sDb.TransactionManager.StartTransaction()
            Dim BlkTbl As BlockTable = CType(sDb.BlockTableId.GetObject(OpenMode.ForWrite), BlockTable)
            If Not BlkTbl.Has(DefBlk) Then
                ' The new record is named, added to the table and registered with the transaction
                ' before its geometry is added.
                Using BlkDef As New BlockTableRecord
                    BlkDef.Name = DefBlk
                    BlkTbl.Add(BlkDef)
                    MyTrans.AddNewlyCreatedDBObject(BlkDef, True)
                    ' The block geometry is given as text lines and handed to AddStrings, which
                    ' builds the record's entities from them.
                    Dim BlkCod As New Generic.List(Of String)()
                    BlkCod.Add("LA,0,-0.1,-0.1793,0.05,135.0,90.0")
                    BlkCod.Add("LA,0,-0.25,-0.45,0.05,180.0,90.0")
                    BlkCod.Add("LA,0,0.1328,0.0,0.9474,129.2949,50.7051")
                    BlkCod.Add("LA,0,-0.35,-0.35,0.05,180.0,0.0")
                    BlkCod.Add("LA,0,-0.35,-0.35,0.05,0.0,180.0")
                    BlkCod.Add("LA,0,-0.45,0.45,0.05,0.0,270.0")
                    BlkCod.Add("LA,0,-0.25,0.45,0.05,90.0,0.0")
                    BlkCod.Add("LA,0,-0.45,-0.45,0.05,270.0,180.0")
                    BlkCod.Add("LA,0,-0.1,0.1793,0.05,90.0,45.0")
                    BlkCod.Add("LL,0,-0.25,0.5,-0.45,0.5")
                    BlkCod.Add("LL,0,-0.2,-0.45,-0.2,0.45")
                    BlkCod.Add("LL,0,-0.45,-0.5,-0.25,-0.5")
                    BlkCod.Add("LL,0,-0.5,0.45,-0.5,-0.45")
                    BlkCod.Add("LL,0,-0.0646,0.2146,-0.2,0.35")
                    BlkCod.Add("LL,0,-0.05,-0.1793,-0.05,0.1793")
                    BlkCod.Add("LL,0,-0.2,-0.35,-0.0646,-0.2146")
                    BlkCod.Add("LL,0,0.0,-0.15,-0.05,-0.15")
                    BlkCod.Add("LL,0,0.0,0.15,0.0,-0.15")
                    BlkCod.Add("LL,0,-0.05,0.15,0.0,0.15")
                    BlkCod.Add("LL,0,0.0,0.1,0.866,0.6")
                    BlkCod.Add("LL,0,0.866,-0.6,0.0,-0.1")
                    BlkDef.AddStrings(BlkCod)
                End Using
            End If
            MyTrans.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Adds one grid row per file that has usable coordinates. It uses the image's GPS position
    ''' when present, and otherwise the fallback point when NonCrd is ticked. Progress is bumped
    ''' once per file, whether or not the file was kept.
    ''' </summary>
    Private Sub LoadFileList(FilArr() As String)
        '
        ' Load a string array of image files ...
        '
        Using MyTrans = ActDbs.TransactionManager.StartTransaction()
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Evaluating: ", FilArr.Length)
            ' Layout is suspended while rows are added and resumed after the loop.
            PrcGrd.SuspendLayout()
            For Each FilNam As String In FilArr
                Dim ImgOkay As Boolean = False
                Dim MetDat As GenImage.ImageInfo = GenImage.GetGeoInfo(FilNam)
                ' X is longitude and Y is latitude. A point equal to the origin is treated as
                ' having no GPS data.
                Dim ImgCrd As New Point3d(MetDat.LngVal, MetDat.LatVal, MetDat.AltVal)
                If Not ImgCrd.Equals(Point3d.Origin) Then
                    If Not DwgCod = "LL84" Then
                        ' Lat/long is converted to drawing coordinates unless the drawing itself
                        ' uses the "LL84" code.
                        ImgCrd = Project.FromLatLon(ImgCrd, -1)
                    End If
                    ImgOkay = True
                ElseIf NonCrd.Checked Then
                    ' Non-GPS images are placed at the typed fallback point with zero elevation.
                    ' Non-numeric text in those fields throws.
                    ImgCrd = New Point3d(CDbl(NonEas.Text), CDbl(NonNor.Text), 0)
                    ImgOkay = True
                Else
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> [" & IO.Path.GetFileNameWithoutExtension(FilNam) & "] Ignored, Zero Lat/Long !!!", True)
                End If
                If ImgOkay = True Then
                    ' The ID defaults to one more than the current row count. It is replaced by
                    ' the digits in the file name when there are any. For example, "IMG_0042"
                    ' becomes "0042", then Val gives 42, so the ID is "42".
                    Dim ImgIdn As String = Format(PrcGrd.RowCount + 1, "")
                    Dim ImgBas As String = IO.Path.GetFileNameWithoutExtension(FilNam)
                    ImgBas = Regex.Replace(ImgBas, "[^0-9]", String.Empty)
                    If IsNumeric(ImgBas) Then
                        ImgIdn = Val(ImgBas).ToString
                    End If
                    ' The values follow the grid's column order. ImgCrd.Y comes before ImgCrd.X,
                    ' so northing is stored before easting.
                    PrcGrd.Rows.Add(New Object() {True, ImgIdn, MetDat.LatVal, MetDat.LngVal, MetDat.AltVal, ImgCrd.Y, ImgCrd.X, ImgCrd.Z, MetDat.VueDir, MetDat.VueDis, FilNam})
                    ' The first cell of the new row is tagged with the row's zero-based index at
                    ' the time it was added.
                    PrcGrd(0, PrcGrd.RowCount - 1).Tag = PrcGrd.RowCount - 1
                End If
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
            Next
            PrcGrd.ResumeLayout()
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
            MyTrans.Commit()
        End Using
        ' Clears the current cell so that no row is left selected after loading.
        PrcGrd.CurrentCell = Nothing
    End Sub
End Class
