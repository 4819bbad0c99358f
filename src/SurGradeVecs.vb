' Builds grade vectors from selected block inserts. For each insert that carries the chosen slope
' attribute, it takes the elevation of the primary surface under the insert. It offsets a second
' point one unit along the insert's rotation, rising or falling by the slope, and passes both
' points to the target surface's Intersection. Each hit is drawn as a permanent line or as
' temporary graphics, and results go back into the block's attributes. Load fills the lists and
' restores settings, Shown chooses a block, which fills the tag lists, and FormClosing saves the
' settings back to the registry.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports GemBlockRec = TorneTix.SupExtBlockRec
Imports GemBlockRef = TorneTix.SupExtBlockRef
Imports GemColor = TorneTix.SupExtColor
Imports GemDatabase = TorneTix.SupExtDatabase
Imports GemDictionary = TorneTix.SupExtDictionary
Imports GemEditor = TorneTix.SupExtEditor
Imports GemEntity = TorneTix.SupExtEntity
Imports GemMath = TorneTix.SupExtMath
Imports GemObjectId = TorneTix.SupExtObjectId
Imports GemPoint3d = TorneTix.SupExtPoint3d
Imports TDB = Teigha.DatabaseServices
Imports TG = Teigha.Geometry

Public Class SurGradeVecs
    ''' <summary>
    ''' Registered application name. Created lines are tagged with xdata under it, and a later run
    ''' uses it to find and erase them.
    ''' </summary>
    Const AppNam As String = "DSCS_GRADEVEC"
    ''' <summary>
    ''' Stays True until Load finishes, so BlkLst changes made while the form is being filled do not
    ''' rebuild the tag lists.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Registry subkey for this dialog's settings, also used as the help topic key.
    ''' </summary>
    Dim ObjKey As String = "SurGrdVec"
    ''' <summary>
    ''' Surface display names, filled in Load and used for both surface lists.
    ''' </summary>
    Dim SurDic As Dictionary(Of String, String)

    ''' <summary>
    ''' All geometry work runs in one transaction: optional deletion, vector creation, attribute
    ''' updates and xdata, then a single commit. The form closes at the end even if the selection
    ''' was cancelled.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        'Validate
        If GenStrings.IsValid(SlpLst.Text) = False Then
            MsgBox("No Source Slope Field Selected", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Call GemEditor.FormHide(GemEditor.ActEdt, Me, False)
        ' Horizontal projection distance. The rise over it is ProBmp * slope / 100, so a slope of
        ' 2 gives 0.02 over one unit.
        Dim ProBmp As Double = 1.0# 'One meter or one foot beyond hinge
        '---
        'Query User For Blocks
        Dim TypVals As New List(Of TDB.TypedValue)
        GemEditor.EchoString(GemEditor.ActEdt, "DS> Select Anchor Blocks ...", True)
        ' Only INSERT entities pass the filter, whatever their block name.
        TypVals.Add(New TDB.TypedValue(TDB.DxfCode.Start, "INSERT"))
        Dim SelFltr As New SelectionFilter(TypVals.ToArray)
        Dim SelRes As PromptSelectionResult = GemEditor.ActEdt.GetSelection(SelFltr)
        If SelRes.Status = PromptStatus.OK Then
            Dim SelIds As New List(Of TDB.ObjectId)(SelRes.Value.GetObjectIds)
            '---
            'Process Selection
            Using GemTrans As TDB.Transaction = GemDatabase.ActDbs.TransactionManager.StartTransaction
                ' Opened for write because new lines are appended to model space.
                Dim ModSpc As TDB.BlockTableRecord = GemDatabase.ModelSpace(GemDatabase.ActDbs, TDB.OpenMode.ForWrite)
                '---
                'Remove Old Geometry
                If DelOld.Checked = True Then
                    ' Runs only once the app name has been registered, which happens only when
                    ' lines were created. Erasing inside this transaction means the deletion is
                    ' undone if the transaction is never committed.
                    If GemDatabase.HasAppId(GemDatabase.ActDbs, AppNam) Then
                        Dim StartTme As Date = Now
                        GemEditor.EchoString(GemEditor.ActEdt, "DS> Deleting Old Geometry ... ", False)
                        GenSystem.DoEvents()
                        '---
                        Dim LinLst As New List(Of TDB.ObjectId)
                        Dim TypValsA As New List(Of TDB.TypedValue)
                        TypValsA.Add(New TDB.TypedValue(TDB.DxfCode.ExtendedDataRegAppName, AppNam))
                        Dim SelFltrA As New SelectionFilter(TypValsA.ToArray)
                        ' Matches every entity carrying xdata under AppNam, whatever its type,
                        ' across the whole drawing and not just the selection.
                        Dim SelResA As PromptSelectionResult = GemEditor.ActEdt.SelectAll(New SelectionFilter(TypValsA.ToArray))
                        ' Value is Nothing when nothing matches, so the loop is skipped.
                        If SelResA.Value IsNot Nothing Then
                            For Each ObjIDx As TDB.ObjectId In SelResA.Value.GetObjectIds
                                Dim GemEntA As TDB.Entity = ObjIDx.GetObject(TDB.OpenMode.ForWrite)
                                GemEntA.Erase()
                            Next
                        End If
                        GemEditor.EchoString(GemEditor.ActEdt, "DS> Deleting Old Geometry ... " & (Now.Subtract(StartTme)).TotalSeconds.ToString("0.0000 Seconds"), True)
                        GenSystem.DoEvents()
                    End If
                End If
                '---
                'Get Surfaces Required for Operation
                Dim PriNam As String = Surfaces.KeyName(PriLst.Text)
                Dim TarNam As String = Surfaces.KeyName(TarLst.Text)
                Dim PriSur As New TinSurface(PriNam)
                Dim TarSur As New TinSurface(TarNam)
                '---
                'Find Solutions
                If PriSur Is Nothing = False AndAlso TarSur Is Nothing = False Then
                    ' Pairs each block id with its new line id. The xdata is attached after the
                    ' loop, once every line exists.
                    Dim LinLst As New List(Of GemObjectId.ObjectIdPair)
                    'Create Grade Vectors
                    GemEditor.ProgressInit(GemEditor.ActEdt, "Processing:", SelIds.Count)
                    For Each BlkID As TDB.ObjectId In SelIds
                        Dim BlkRef As TDB.BlockReference = BlkID.GetObject(TDB.OpenMode.ForRead)
                        Dim DefDic As Dictionary(Of String, String) = GemBlockRef.GetAttributes(BlkRef)
                        ' The insert's rotation is turned into an azimuth so PntPolar projects in
                        ' the direction the block points.
                        Dim SurAzm As Double = GenMath.Math2Azimuth(BlkRef.Rotation)
                        ' Only inserts carrying the tag chosen in SlpLst are processed. The filter
                        ' admits any block, so inserts without the tag are skipped.
                        If Not DefDic.ContainsKey(SlpLst.Text) Then
                            Call GemEditor.ProgressBump(GemEditor.ActEdt)
                            Continue For
                        End If
                        ' The attribute text is parsed as a percentage, divided by 100 when the
                        ' rise is applied.
                        Dim SurSlo As Double = GenStrings.ToSlope(DefDic.Item(SlpLst.Text))
                        Dim PriElv As Double = PriSur.ElevationAt(BlkRef.Position)
                        Dim PriPnt As New TG.Point3d(BlkRef.Position.X, BlkRef.Position.Y, PriElv)
                        Dim PrjPnt As TG.Point3d = GemMath.PntPolar(PriPnt, SurAzm, ProBmp, Double.MinValue)
                        ' The rise is added to the Z returned by PntPolar. With a Z of 100 and a
                        ' slope of -5, the new Z is 100 + 1 * (-5 / 100) = 99.95.
                        GemPoint3d.SetElevAbsolute(PrjPnt, PrjPnt.Z + (ProBmp * (SurSlo / 100.0#)))
                        Dim TarPnt As TG.Point3d = TarSur.Intersection(PriPnt, PrjPnt)
                        ' Inserts with no valid hit keep their position and drawing, and their
                        ' attributes are written back unchanged.
                        If GemPoint3d.IsValid(TarPnt) Then
                            ' The block was opened for read, and is upgraded only when it will be
                            ' modified.
                            BlkRef.UpgradeOpen()
                            '---
                            'Set Elevation
                            If SetElv.Checked Then
                                ' PriPnt shares the insert's X and Y, so this displacement only
                                ' moves the block vertically onto the primary surface.
                                Dim TmpVec As TG.Vector3d = BlkRef.Position.GetVectorTo(PriPnt)
                                BlkRef.TransformBy(TG.Matrix3d.Displacement(TmpVec))
                            End If
                            '---
                            'Draw Lines
                            If DrwLst.Text.Equals("Lines") Then
                                ' In Lines mode a permanent line runs from the primary surface
                                ' point to the hit, taking its properties from the block.
                                Dim LinObj As New TDB.Line
                                LinObj.SetDatabaseDefaults()
                                LinObj.SetPropertiesFrom(BlkRef)
                                LinObj.StartPoint = PriPnt
                                LinObj.EndPoint = TarPnt
                                ModSpc.AppendEntity(LinObj)
                                GemTrans.AddNewlyCreatedDBObject(LinObj, True)
                                '------------
                                Dim LinPair As New GemObjectId.ObjectIdPair
                                LinPair.Item1 = BlkRef.ObjectId
                                LinPair.Item2 = LinObj.ObjectId
                                LinLst.Add(LinPair)
                                '------------
                            ElseIf DrwLst.Text.Equals("Temporary") Then
                                ' In Temporary mode the vector is drawn in the ACI colour closest
                                ' to the block's colour and nothing is stored in the database.
                                Call GemEditor.DrawLine(GemEditor.ActEdt, PriPnt, TarPnt, GemColor.ClosestACI(GemEntity.TrueColor(BlkRef)))
                            End If
                            '---
                            'Add Handle
                            If GenStrings.IsValid(HndLst.Text) Then DefDic.Item(HndLst.Text) = BlkRef.Handle.Value.ToString("X")
                            '---
                            'Add distance
                            If GenStrings.IsValid(LenLst.Text) Then DefDic.Item(LenLst.Text) = (GemMath.Distance(PriPnt, TarPnt, True)).ToString("0.000")
                            '---
                            'Add Coorinates
                            If GenStrings.IsValid(NorLst.Text) Then DefDic.Item(NorLst.Text) = TarPnt.Y.ToString("0.000")
                            If GenStrings.IsValid(EasLst.Text) Then DefDic.Item(EasLst.Text) = TarPnt.X.ToString("0.000")
                            If GenStrings.IsValid(ElvLst.Text) Then DefDic.Item(ElvLst.Text) = TarPnt.Z.ToString("0.000")
                        End If
                        '---
                        'Apply Attribute Values To Block
                        Call GemBlockRef.SetAttributes(BlkRef, DefDic)
                        Call GemEditor.ProgressBump(GemEditor.ActEdt)
                    Next
                    Call GemEditor.ProgressStop(GemEditor.ActEdt)
                    '---
                    'Add Extended Data
                    If LinLst.Count > 0 Then
                        ' The app name is registered before any xdata that names it is attached.
                        Call GemDatabase.RegAppAdd(GemDatabase.ActDbs, AppNam)
                        For Each LinPair As GemObjectId.ObjectIdPair In LinLst
                            Using XdtBuf As New TDB.ResultBuffer
                                XdtBuf.Add(New TDB.TypedValue(TDB.DxfCode.ExtendedDataRegAppName, AppNam))
                                ' The source block's handle links each line back to its insert.
                                XdtBuf.Add(New TDB.TypedValue(TDB.DxfCode.ExtendedDataHandle, LinPair.Item1.Handle))
                                Dim LinEnt As TDB.Entity = LinPair.Item2.GetObject(TDB.OpenMode.ForWrite)
                                LinEnt.XData = XdtBuf
                            End Using
                        Next
                    End If
                End If
                PriSur = Nothing
                TarSur = Nothing
                '---
                GemTrans.Commit()
            End Using
            '---
            If DrwLst.Text.Equals("Temporary") Then GemEditor.EchoString(GemEditor.ActEdt, "DS> Use the GMCLEAR command to remove temporary geometry.", True)
        End If
        '---
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds every tag list from the chosen block definition, then preselects fields by
    ''' substring. The ElseIf chain gives each tag to the first field it matches, so "SLOPE_LEN"
    ''' becomes the slope field. A later matching tag overwrites an earlier one for the same field.
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BlkLst.SelectedIndexChanged
        If IsInit = True Then Exit Sub
        Using GemTrans As TDB.Transaction = GemDatabase.ActDbs.TransactionManager.StartTransaction
            Dim TagLst As List(Of String) = GemBlockRec.TagList(GemDatabase.BlockRecByName(GemDatabase.ActDbs, BlkLst.Text, TDB.OpenMode.ForRead))
            Call GenForms.SetToList(HndLst, TagLst)
            Call GenForms.SetToList(SlpLst, TagLst)
            Call GenForms.SetToList(LenLst, TagLst)
            Call GenForms.SetToList(NorLst, TagLst)
            Call GenForms.SetToList(EasLst, TagLst)
            Call GenForms.SetToList(ElvLst, TagLst)
            '---
            For Each TagIdx As String In TagLst
                If TagIdx.Contains("HAND") Then
                    HndLst.Text = TagIdx
                ElseIf TagIdx.Contains("SLO") Then
                    SlpLst.Text = TagIdx
                ElseIf TagIdx.Contains("LEN") Then
                    LenLst.Text = TagIdx
                ElseIf TagIdx.Contains("NOR") Then
                    NorLst.Text = TagIdx
                ElseIf TagIdx.Contains("EAS") Then
                    EasLst.Text = TagIdx
                ElseIf TagIdx.Contains("ELEV") Then
                    ElvLst.Text = TagIdx
                End If
            Next
        End Using
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' These four values are restored in Load and Shown.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLst", DrwLst.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "SetElv", SetElv.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkVal", BlkLst.Text)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If GemEditor.DarkTheme(GemEditor.ActEdt) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If System.Diagnostics.Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        '---
        DrwLst.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLst", "Temporary"))
        SetElv.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SetElv", True))
        DelOld.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "DelOld", True))
        '---
        Using GemTrans As TDB.Transaction = GemDatabase.ActDbs.TransactionManager.StartTransaction
            Call GenForms.SetToList(BlkLst, GemDatabase.BlockList(GemDatabase.ActDbs, False, True))
            SurDic = Surfaces.GetNameDict
            PriLst.Items.AddRange(GemDictionary.KeyArray(SurDic))
            TarLst.Items.AddRange(GemDictionary.KeyArray(SurDic))
            ' Primary and target default to different surfaces, which needs at least two. With
            ' fewer, Accept stays disabled.
            If SurDic.Count >= 2 Then
                PriLst.SelectedIndex = 0
                TarLst.SelectedIndex = 1
            Else
                Me.Accept.Enabled = False
            End If
        End Using
        '---
        Me.KeyPreview = True
        ' Cleared last, so only selections made from here on fill the tag lists.
        IsInit = False
    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Selection precedence is: a lone block, then a block named ANCHOR, then the saved choice
        ' if it still exists. Because IsInit is already False, a selection made here can fill the
        ' tag lists.
        If BlkLst.Items.Count = 1 Then
            BlkLst.SelectedIndex = 0
        ElseIf BlkLst.Items.Contains("ANCHOR") Then
            BlkLst.Text = "ANCHOR"
        Else
            Dim StrRes As String = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkVal", ""))
            If GenStrings.IsValid(StrRes) AndAlso BlkLst.Items.Contains(StrRes) Then
                BlkLst.Text = StrRes
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Help is looked up by the same key used for the registry settings.
        Call GemEditor.ShowHelp(GemEditor.ActEdt, ObjKey)
    End Sub
End Class
