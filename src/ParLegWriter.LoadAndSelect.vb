' Lets the user pick a boundary and an optional reference path in one of four ways (one parcel
' from the list, a batch of selected parcels, picked arcs and lines, or picked polylines), then
' produces legal-description text from them. Most paths store the boundary in BndPln and the
' reference in RefPln, then call ProcessPair. The batch path builds its own HTML from Poly2String
' and AreaParse instead. The IsInit flag keeps the parcel list's selection handler idle during
' load and mode switches. Saved UI settings are written to the registry on close and read back on
' load under the same "MapWorks"/ObjKey keys.
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp
Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the splitter width, the multi-parcel flag, the tolerance and the font choice under the
    ''' same value names that MainForm_Load reads. It also disposes whichever boundary and reference
    ''' polylines the form still holds.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ParMul", ParMul.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TolVal", TolVal.Value)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FntNam", FntNam.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FntSiz", FntSiz.Text)
        If RefPln IsNot Nothing Then RefPln.Dispose()
        If BndPln IsNot Nothing Then BndPln.Dispose()
    End Sub
    ''' <summary>
    ''' Escape only reaches this handler while a child control has focus because MainForm_Load sets
    ''' KeyPreview to True at its end.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    ''' <summary>
    ''' The order matters here: the font list is filled before the saved font is restored, and
    ''' VariablesGet runs before VarDic is read for the masks. IsInit is cleared last, so selection
    ''' changes made while filling the lists never trigger processing.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        '--- Set the dark Theme colors
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        '---Load Initial Font Data into Selection Combo Boxes
        For Each Fam As Drawing.FontFamily In Drawing.FontFamily.Families
            ' Every installed font family is listed before the saved FntNam text is applied.
            FntNam.Items.Add(Fam.Name)
        Next
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        SplCon.SplitterDistance = GenRegistry.RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        ' The second argument is the value used when nothing has been saved yet, for example on
        ' the first run.
        ParMul.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "ParMul", False)
        TolVal.Value = GenRegistry.RegGetValue("MapWorks", ObjKey, "TolVal", 0.000)
        FntNam.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FntNam", "Times New Roman")
        FntSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FntSiz", "11.0")
        ' The font is applied only when both a name and a size are present; the size text is
        ' converted with GenStrings.ToSingle.
        If FntNam.Text.Length > 0 AndAlso FntSiz.Text.Length > 0 Then
            RtfBox.Font = New Drawing.Font(FntNam.Text, GenStrings.ToSingle(FntSiz.Text), Drawing.FontStyle.Regular)
            SetRtb.Font = RtfBox.Font
        End If
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        '---Set initial values for Template Variables
        VariablesGet()
        '---Set Values for Properties Grid
        PrpFieldsSet()
        ' These VarDic entries must already have been loaded by VariablesGet; the CBool and CInt
        ' conversions depend on that.
        Dim BoCom As Boolean = CBool(VarDic("UseCom"))
        '----------------------------------------------
        Dim DisDec As Integer = CInt(VarDic("PrcDis"))
        Dim CrdDec As Integer = CInt(VarDic("PrcCrd"))
        Dim Ar1Dec As Integer = CInt(VarDic("PrcAr1"))
        Dim Ar2Dec As Integer = CInt(VarDic("PrcAr2"))
        '----------------------------------------------
        DisMsk = IIf(BoCom, "#,##0.", "0.") & StrDup(DisDec, "0")
        CrdMsk = IIf(BoCom, "#,##0.", "0.") & StrDup(CrdDec, "0")
        Ar1Msk = IIf(BoCom, "#,##0.", "0.") & StrDup(Ar1Dec, "0")
        Ar2Msk = IIf(BoCom, "#,##0.", "0.") & StrDup(Ar2Dec, "0")
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            '------------------------------------------------------------------------
            'Load Alignments if needed
            '------------------------------------------------------------------------
            If AliLst.Visible Then
                ' When alignments exist, the first one is preselected. When there are none, the
                ' alignment list and the tolerance controls are disabled together.
                Dim LisAli As List(Of String) = Alignments.GetList()
                If LisAli.Count > 0 Then
                    AliLst.Items.AddRange(LisAli.ToArray)
                    AliLst.SelectedIndex = 0
                Else
                    AliLbl.Enabled = False
                    AliLst.Enabled = False
                    TolLbl.Enabled = False
                    TolVal.Enabled = False
                End If
            End If
            '------------------------------------------------------------------------
            'Load Parcels if needed
            '------------------------------------------------------------------------
            If ParLst.Visible Then
                '---Get List of Parcel Names
                Dim LisPar As List(Of String) = Parcels.List
                ' Parcel names are added only when at least one parcel exists, so an empty drawing
                ' leaves the list empty.
                If LisPar.Count > 0 Then ParLst.Items.AddRange(LisPar.ToArray)
            End If
            '------------------------------------------------------------------------
            'Check to see if we have any Point Description variable
            '------------------------------------------------------------------------
            Dim HasPdc As Boolean = False
            ' These five segment templates are scanned, after upper-casing, for the [PNTDESC]
            ' token. For example, "n [pntdesc]" becomes "N [PNTDESC]" and matches. CollectDesc
            ' runs only if at least one template contains the token.
            Dim TheLst As List(Of String) = New List(Of String)(New String() {"LinSeg", "CrvTan", "CrvCom", "CrvRev", "CrvNon"})
            For Each TheStr As String In TheLst
                If VarDic(TheStr).ToString.ToUpper.Contains("[PNTDESC]") Then
                    HasPdc = True
                End If
            Next
            '------------------------------------------------------------------------
            If HasPdc Then CollectDesc()
            '------------------------------------------------------------------------
        End Using
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        '---Hook Up Properties Grid
        PrpGrd.SelectedObject = LegSet
        '---Hook Up Template Combo Box
        TplTyp.SelectedIndex = 0
        ' The same ClosureFill(Nothing) call also starts the batch processing and the multi-select
        ' toggle.
        ClosureFill(Nothing)
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        'xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
        SetLyo.Visible = False
        RtfPan.Dock = DockStyle.Fill
        RtfPan.Visible = True
        RtfBox.Focus()
        Me.KeyPreview = True
        ' Clearing IsInit here is what lets ParLst_SelectedIndexChanged start reacting to the
        ' user.
        IsInit = False
    End Sub
    ''' <summary>
    ''' This is the single-parcel path. It is ignored during initialization and whenever the list is
    ''' in multi-select mode, where ParPrc_Click handles processing instead.
    ''' </summary>
    Private Sub ParLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ParLst.SelectedIndexChanged
        If IsInit Then Exit Sub
        If ParLst.SelectionMode <> SelectionMode.One Then Exit Sub
        '--- Make Sure We Have a Selected Item
        If Not GenStrings.IsValid(ParLst.Text) Then Exit Sub
        '--- Get Parcel Information
        Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            ' The boundary, name and description come from the parcel data, and the reference is
            ' cleared, before ProcessPair consumes these fields.
            Dim TheDat As Parcels.ParcelInfo = Parcels.GetData(ParLst.Text, False)
            '--- Get the Parcel Data
            RefPln = Nothing 'Not Needed at this time
            BndPln = TheDat.PlnObj
            ParNam = TheDat.ParNam
            ParDes = TheDat.DesVal
            '--- Process the Parcel Information
            ProcessPair()
        End Using
    End Sub
    ''' <summary>
    ''' Batch output: each selected parcel contributes a heading (with the site name when SitNam is
    ''' non-empty), its begin template, its Poly2String text and its end template, separated by
    ''' blank lines. The whole text is then wrapped in a minimal HTML page between the parsed header
    ''' and footer.
    ''' </summary>
    Private Sub ParPrc_Click(sender As System.Object, e As System.EventArgs) Handles ParPrc.Click
        ParNam = "" 'Reset Parcel Name
        RefPln = Nothing 'Not Needed at this time
        Dim TotStr As String = ""
        ClosureFill(Nothing)
        '----------------
        PrcClo = False
        '----------------
        Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            ' The progress range is the full item count, and it is bumped for every item whether
            ' selected or not, so it always reaches its total.
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", ParLst.Items.Count)
            For I As Integer = 0 To ParLst.Items.Count - 1
                If ParLst.GetSelected(I) Then
                    Dim TheDat As Parcels.ParcelInfo = Parcels.GetData(CStr(ParLst.Items.Item(I)), False)
                    BndPln = TheDat.PlnObj
                    If TheDat.SitNam.Length > 0 Then
                        TotStr = TotStr & "Site: " & TheDat.SitNam & ",  Parcel: " & TheDat.ParNam + ControlChars.CrLf + ControlChars.CrLf
                    Else
                        TotStr = TotStr & "Parcel: " & TheDat.ParNam + ControlChars.CrLf + ControlChars.CrLf
                    End If
                    '---
                    VarDic("BegTpl") = VarDic("BndBeg")
                    VarDic("EndTpl") = VarDic("BndEnd")
                    VarDic("BegTpl") = AreaParse(BndPln.Area, CStr(VarDic("BegTpl")))
                    '---
                    Dim TheStr As String = Poly2String(BndPln, True)
                    TheStr += " " + AreaParse(BndPln.Area, CStr(VarDic("EndTpl")))
                    '---
                    TotStr += TheStr + ControlChars.CrLf + ControlChars.CrLf
                End If
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
            Next
            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
        End Using
        '----------------
        PrcClo = True
        '----------------
        Dim NewStr As String = ""
        NewStr = NewStr & "<html><body>"
        NewStr = NewStr & "<p>" & HeaderFooter(CStr(VarDic("Header"))) & "</p>"
        NewStr = NewStr & "<p>" & TotStr & "</p>"
        NewStr = NewStr & "<p>" & HeaderFooter(CStr(VarDic("Footer"))) & "</p>"
        NewStr = NewStr & "</body></html>"
        '------------------------------
        Me.Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        SetEditorContent(NewStr)
        Me.Cursor = Cursors.Default
        GenSystem.DoEvents()
        '-----------------------------
        TbrRev.Enabled = False
        GenSystem.DoEvents()
    End Sub
    ''' <summary>
    ''' IsInit is raised so the selection resets below do not fire the single-parcel handler.
    ''' Checking the box selects every parcel and enables ParPrc; unchecking it returns to single
    ''' selection with nothing selected. Either way, the previous output and closure data are
    ''' cleared.
    ''' </summary>
    Private Sub ParMul_CheckedChanged(sender As Object, e As System.EventArgs) Handles ParMul.CheckedChanged
        IsInit = True
        ParLst.TopIndex = 0
        ParLst.SelectedIndex = -1
        If ParMul.Checked Then
            ParLst.SelectionMode = SelectionMode.MultiExtended
        Else
            ParLst.SelectionMode = SelectionMode.One
        End If
        For I As Integer = 0 To ParLst.Items.Count - 1
            ParLst.SetSelected(I, ParMul.Checked)
        Next
        ParPrc.Enabled = ParMul.Checked
        '--- Reset to Indicate Not Processed
        PrcClo = False
        ClosureFill(Nothing)
        RtfBox.Clear()
        IsInit = False
    End Sub
    Private Sub RtfBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles RtfBox.KeyDown
        ' Ctrl+A selects all text in the editor box.
        If e.Control = True And e.KeyCode.ToString.ToUpper = "A" Then RtfBox.SelectAll()
    End Sub
    ''' <summary>
    ''' Arc/line path: both selections are filtered to ARC and LINE entities and then joined into
    ''' polylines. The picked origin fixes the start vertex, and the picked direction point fixes
    ''' which way the boundary runs.
    ''' </summary>
    Private Sub SelGeo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelGeo.Click
        ParNam = "" 'Reset Parcel Name
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        '--- Prompt for Boundary Geometry
        Dim FilLis As New List(Of Teigha.DatabaseServices.TypedValue)
        FilLis.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "ARC,LINE"))
        Dim SelFil As New IntelliCAD.EditorInput.SelectionFilter(FilLis.ToArray)
        Dim PltSop As New IntelliCAD.EditorInput.PromptSelectionOptions()
        PltSop.MessageForAdding = "DS> Select Boundary Geometry:"
        Dim PltSar As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(PltSop, SelFil)
        If PltSar.Status = PromptStatus.OK Then
            '--- Get Point for Origin of the Legal
            Dim SavOSM As Int32 = IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("OSMODE")
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 1)
            Dim PnkOrr As IntelliCAD.EditorInput.PromptPointResult
            Dim PnkOpn As IntelliCAD.EditorInput.PromptPointOptions = New IntelliCAD.EditorInput.PromptPointOptions(ControlChars.CrLf & "DS> Origin Point of Legal Description:")
            PnkOrr = SupExtEditor.ActEdt.GetPoint(PnkOpn)
            If PnkOrr.Status = PromptStatus.OK Then
                '--- Get Point for Following the Orientation for the Legal
                IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", 513)
                Dim PnkDir As IntelliCAD.EditorInput.PromptPointResult
                Dim PnkInf As IntelliCAD.EditorInput.PromptPointOptions = New IntelliCAD.EditorInput.PromptPointOptions(ControlChars.CrLf & "DS> Second Point to Define Direction:")
                PnkInf.UseBasePoint = True
                PnkInf.BasePoint = PnkOrr.Value
                PnkDir = SupExtEditor.ActEdt.GetPoint(PnkInf)
                If PnkDir.Status = PromptStatus.OK Then
                    '--- Get List of Boundary Objects
                    Dim BndLis As List(Of ObjectId) = New List(Of ObjectId)(PltSar.Value.GetObjectIds)
                    Dim RefLis As List(Of ObjectId) = New List(Of ObjectId)
                    '--- Prompt for Reference Geometry
                    Dim RefSop As IntelliCAD.EditorInput.PromptSelectionOptions = New IntelliCAD.EditorInput.PromptSelectionOptions()
                    RefSop.MessageForAdding = "DS> Select Reference Geometry:"
                    Dim RefSar As IntelliCAD.EditorInput.PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(RefSop, SelFil)
                    If RefSar.Status = PromptStatus.OK Then
                        RefLis = New List(Of ObjectId)(RefSar.Value.GetObjectIds)
                    End If
                    '--- Get New Polylines from Selection Sets
                    Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        BndPln = SupExtObjectId.ToPolyline(BndLis)
                        If RefLis.Count > 0 Then RefPln = SupExtObjectId.ToPolyline(RefLis)
                    End Using
                    '--- Reorder
                    If PnkOrr.Value.Equals(BndPln.StartPoint) = False Then
                        SupExtPolyline.SetOrigin(BndPln, PnkOrr.Value)
                    End If
                    '--- Orientation
                    Dim DirAzm As Double = SupExtMath.Azimuth(PnkOrr.Value, PnkDir.Value)
                    Dim PlnAzm As Double = SupExtMath.Azimuth(BndPln.StartPoint, BndPln.GetPoint3dAt(1))
                    Dim BoEql As Boolean = GenDouble.FuzzEqual(DirAzm, PlnAzm, 1e-8)
                    If BoEql = False Then BndPln.ReverseCurve()
                    '--- Order Reference Polyline
                    If RefPln IsNot Nothing Then
                        ' The reference polyline is reversed unless it already ends at the origin,
                        ' so that it runs into the boundary's start point.
                        If PnkOrr.Value.Equals(RefPln.EndPoint) = False Then
                            RefPln.ReverseCurve()
                        End If
                    End If
                    '--- Process The Pairs
                    ProcessPair()
                End If
            End If
            '--- Restore Object Snap Mode
            IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("OSMODE", SavOSM)
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub
    ''' <summary>
    ''' Polyline path: a primary polyline is required, and a reference polyline is optional (Enter
    ''' bypasses it through AllowNone). The form is shown again before the objects are opened
    ''' read-only and processed.
    ''' </summary>
    Private Sub SelPln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelPln.Click
        ParNam = "" 'Reset Parcel Name
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim PerBnd As New PromptEntityOptions(ControlChars.CrLf & "DS> Select Primary Polyline:")
        PerBnd.SetRejectMessage("Selection Error !!!")
        PerBnd.AddAllowedClass(GetType(Polyline), True)
        PerBnd.AllowNone = False
        Dim PerRst As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PerBnd)
        If PerRst.Status = PromptStatus.OK Then
            Dim RefId As ObjectId = ObjectId.Null
            Dim PerRef As New PromptEntityOptions(ControlChars.CrLf & "DS> Select Reference Polyline (Enter to Bypass): ")
            PerRef.SetRejectMessage("Selection Error !!!")
            PerRef.AddAllowedClass(GetType(Polyline), True)
            PerRef.AllowNone = True
            Dim RefRst As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(PerRef)
            If RefRst.Status = PromptStatus.OK Then
                RefId = RefRst.ObjectId
            End If
            SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
            Using ActTra As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                BndPln = CType(PerRst.ObjectId.GetObject(OpenMode.ForRead), Polyline)
                ' RefPln is cleared first so a reference left over from an earlier selection is
                ' not reused when this one is bypassed.
                RefPln = Nothing
                If RefId.IsValid Then
                    RefPln = CType(RefId.GetObject(OpenMode.ForRead), Polyline)
                End If
                ProcessPair()
                ' The toolbar button TbrRev is enabled only here.
                TbrRev.Enabled = True
            End Using
        Else
            ' The form is shown again even when the primary selection is cancelled.
            SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
        End If
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click
        ' The help topic is chosen by ObjKey, the same key used for the saved settings.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
End Class
