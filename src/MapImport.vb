' Imports a list of map files into the active drawing and turns tagged points into survey points.
' The user fills the grid through the open and system buttons. Column 0 holds the file name,
' column 1 the layer name, column 2 the source coordinate system and column 3 the folder.
' Accept_Click runs every row inside one transaction: it imports the file through MapFile, can
' keep only entities inside a limits box, and reprojects to the drawing's system when that
' differs. Two toolbar checkboxes are read from the registry on load and written back on close.
Imports System.IO
Imports System.Math
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenAutoCAD
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenSystem
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Public Class MapImport

    ''' <summary>
    ''' Used as the registry subkey under "MapWorks" for the saved checkbox states, and as the help
    ''' topic key.
    ''' </summary>
    Private ObjKey As String = "MapFilImp"

    ''' <summary>
    ''' Runs only when the grid has rows. Invalid limits exit before any transaction starts, so
    ''' nothing is written and the dialog stays open. The dialog closes only after a successful
    ''' commit.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        If PrcGrd.RowCount > 0 Then

            ' ExtFul gathers the extents of every row for the final zoom. ExtLim stays empty
            ' unless limits are applied.
            Dim ExtFul As Extents3d = New Extents3d
            Dim ExtLim As Extents3d = New Extents3d

            ' Example: Llx 500, Lly 80, Urx 100, Ury 200 gives a box from (100,80) to (500,200).
            If LimApp.Checked Then
                ' E boxes give X and N boxes give Y. Empty or non-numeric text keeps the dialog open.
                Dim LlxVal, LlyVal, UrxVal, UryVal As Double
                If Not (Double.TryParse(LimLlx.Text, LlxVal) AndAlso Double.TryParse(LimLly.Text, LlyVal) AndAlso Double.TryParse(LimUrx.Text, UrxVal) AndAlso Double.TryParse(LimUry.Text, UryVal)) Then
                    MsgBox("Invalid Limits!", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                ' Min and Max put the corners in order whichever way they were typed.
                Dim MinLim As Point3d = New Point3d(Min(LlxVal, UrxVal), Min(LlyVal, UryVal), 0.0)
                Dim MaxLim As Point3d = New Point3d(Max(LlxVal, UrxVal), Max(LlyVal, UryVal), 0.0)
                ExtLim = New Extents3d(MinLim, MaxLim)
            End If

            Dim CadDbs As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

            ' Every appended entity and every erase happens under this one transaction. It is
            ' committed only after the last row, so an exception part way through leaves nothing
            ' committed.
            Using ActTrs As Transaction = CadDbs.TransactionManager.StartTransaction
                Using MdlRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)

                    ' Stays empty when TbrSys is disabled, which MainForm_Load does when the
                    ' drawing has no coordinate code.
                    Dim TrgSys As String = ""

                    If TbrSys.Enabled Then
                        TrgSys = Project.DwgCodeGet()
                    End If

                    For Row As Integer = 0 To (PrcGrd.RowCount - 1)
                        StaLbl.Text = "Processing: " & PrcGrd.Item(0, Row).Value
                        ' DoEvents lets the status label repaint between files.
                        DoEvents()

                        ' TbrOpn stores the folder with a trailing backslash, so "Maps\" &
                        ' "roads.mif" gives "Maps\roads.mif".
                        Dim FilNam As String = CStr(PrcGrd.Item(3, Row).Value & PrcGrd.Item(0, Row).Value)
                        Dim LayNam As String = CStr(PrcGrd.Item(1, Row).Value)
                        Dim SrcSys As String = CStr(PrcGrd.Item(2, Row).Value)
                        Dim LayIdn As ObjectId = SupExtDatabase.LayerAdd(CadDbs, LayNam, -1)

                        Dim MapFil As MapFile = New MapFile
                        MapFil.LayerId = LayIdn
                        ' The TbrInf checkbox drives Extended, and both properties are set before
                        ' Import runs.
                        MapFil.Extended = TbrInf.Checked
                        MapFil.Import(FilNam)

                        If MapFil.IsValid Then
                            Dim ExtLay As Extents3d = New Extents3d
                            Dim ObjIds As List(Of ObjectId) = New List(Of ObjectId)
                            ' With no limits, every imported entity is appended, and AppUpdAct is
                            ' raised only for the span of the appends.
                            If LimApp.Checked = False Then
                                AppUpdAct = True
                                For Each Ent As Entity In MapFil.Entities
                                    ExtLay.AddExtents(Ent.GeometricExtents)
                                    MdlRec.AppendEntity(Ent)
                                    ActTrs.AddNewlyCreatedDBObject(Ent, True)
                                    ObjIds.Add(Ent.ObjectId)
                                    ' The ObjectId is saved before Dispose, so the later passes
                                    ' reopen the entity by id and not by this reference.
                                    Ent.Dispose()
                                Next
                                AppUpdAct = False
                            Else
                                ' The limits are typed in drawing coordinates but the entities are
                                ' still in the file's system here. When the two differ, the box is
                                ' converted from the target system to the source system before the
                                ' test.
                                Dim ExtCkx As Extents3d = New Extents3d(ExtLim.MinPoint, ExtLim.MaxPoint)
                                If GenStrings.IsValid(SrcSys) AndAlso GenStrings.IsValid(TrgSys) Then
                                    If SrcSys.ToUpper <> TrgSys.ToUpper Then
                                        ExtCkx = Project.TransformExtents(TrgSys, SrcSys, ExtCkx)
                                    End If
                                End If
                                ' An entity is kept if any one of its points lies inside the box,
                                ' so a line crossing the edge is kept whole. An entity with no
                                ' points is dropped, and every entity, kept or dropped, is
                                ' disposed.
                                For Each Ent As Entity In MapFil.Entities
                                    Dim EntSkp As Boolean = True
                                    For Each Pnt As Point3d In SupExtEntity.Points(Ent, 0.0)
                                        If SupExtExtents3d.Encloses(ExtCkx, Pnt, False) Then
                                            EntSkp = False
                                            Exit For
                                        End If
                                    Next
                                    If EntSkp = False Then
                                        ExtLay.AddExtents(Ent.GeometricExtents)
                                        MdlRec.AppendEntity(Ent)
                                        ActTrs.AddNewlyCreatedDBObject(Ent, True)
                                        ObjIds.Add(Ent.ObjectId)
                                    End If
                                    Ent.Dispose()
                                Next
                            End If
                            ' Reprojection comes after the append, so it works on database objects
                            ' by id. ExtLay is transformed too, so the zoom covers the reprojected
                            ' geometry. The comparison ignores case, so "utm" and "UTM" count as
                            ' the same system.
                            If GenStrings.IsValid(SrcSys) AndAlso GenStrings.IsValid(TrgSys) Then
                                If SrcSys.ToUpper <> TrgSys.ToUpper Then
                                    Using PrjTrn As ProjectX = New ProjectX(SrcSys, TrgSys)
                                        PrjTrn.TransformObjects(ObjIds)
                                        PrjTrn.TransformExtents(ExtLay)
                                        ExtFul.AddExtents(ExtLay)
                                    End Using
                                End If
                            End If
                            ExtFul.AddExtents(ExtLay)
                            ' This second pass reopens each appended entity. A DBPoint with a NAME
                            ' or POINT value in its DSMW_XDATA data becomes a SurveyPoint, and its
                            ' id is queued for erasure.
                            Dim EraIds As List(Of ObjectId) = New List(Of ObjectId)
                            Dim PntArr As List(Of SurveyPoint) = New List(Of SurveyPoint)
                            Dim PntFld As List(Of String) = New List(Of String)({"NAME", "POINT"})
                            For Each ObjId As ObjectId In ObjIds
                                Dim Ent As Entity = ObjId.GetObject(OpenMode.ForRead)
                                If TypeOf Ent Is DBPoint Then
                                    ' Key matching ignores case, but PntFd keeps the original key
                                    ' so the later Remove hits it exactly. If both NAME and POINT
                                    ' exist, the first one in dictionary order wins.
                                    Dim PntFd As String = ""
                                    Dim PntVa As String = ""
                                    Dim XdaDic As Dictionary(Of String, String) = SupExtEntity.GetExtended(Ent, "DSMW_XDATA")
                                    For Each KvPair As KeyValuePair(Of String, String) In XdaDic
                                        If PntFld.Contains(KvPair.Key.ToUpper) Then
                                            PntFd = KvPair.Key
                                            PntVa = KvPair.Value
                                            Exit For
                                        End If
                                    Next
                                    If GenStrings.IsValid(PntFd) AndAlso GenStrings.IsValid(PntVa) Then
                                        Dim SurPnt As SurveyPoint = New SurveyPoint
                                        ' The Using block disposes the entity opened for read at
                                        ' the start of the pass.
                                        Using DbPnt As DBPoint = Ent
                                            SurPnt.Point = PntVa
                                            SurPnt.Location = DbPnt.Position
                                            XdaDic.Remove(PntFd)
                                            ' After the name key is removed, CMT becomes the raw
                                            ' description and any remaining keys are kept as
                                            ' Extended. If only the name key was present, Extended
                                            ' is never set.
                                            If XdaDic.Count > 0 Then
                                                If XdaDic.ContainsKey("CMT") Then
                                                    SurPnt.RawDescription = XdaDic.Item("CMT")
                                                    XdaDic.Remove("CMT")
                                                End If
                                                SurPnt.Extended = XdaDic
                                            End If
                                            ' Without a CMT value, the description falls back to
                                            ' the point name unless MapDefault.PntUseNam is set.
                                            If IsInvalid(SurPnt.RawDescription) AndAlso Not MapDefault.PntUseNam Then
                                                SurPnt.RawDescription = PntVa
                                            End If
                                            PntArr.Add(SurPnt)
                                            EraIds.Add(ObjId)
                                        End Using
                                    End If
                                End If
                            Next
                            ' Example: twelve points from "roads.mif" are added with description
                            ' "roads", while a single point gets an empty description. The source
                            ' DBPoints are erased only after Points.Add has received them.
                            If PntArr.Count > 0 Then
                                Dim FilNamNoExt As String = Path.GetFileNameWithoutExtension(FilNam)
                                Dim PntDes As String = IIf(PntArr.Count > 1, FilNamNoExt, "")
                                Points.Add(PntArr, False, PntDes)
                                SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, EraIds)
                            End If
                        End If
                        MapFil = Nothing
                    Next
                    StaLbl.Text = "Processing Complete !!!"

                    ' Zooms to the union of all rows' extents, reprojected where needed, before
                    ' the commit.
                    If TbrZom.Checked Then
                        SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, ExtFul.MinPoint, ExtFul.MaxPoint, 0.05F)
                    End If

                    ' The echo before and after the commit, each followed by DoEvents, shows
                    ' progress on a long commit.
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Committing Transaction ... ", False)
                    DoEvents()
                    ActTrs.Commit()
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Committing Transaction ... Done.", True)
                    DoEvents()

                End Using
            End Using

            Me.Close()

        Else
            ' An empty grid only shows a message and leaves the dialog open.
            MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ties the four limit boxes, their labels and the pick button to the checkbox. MainForm_Load
    ''' calls it with Nothing arguments to set the starting state.
    ''' </summary>
    Private Sub LimApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimApp.Click
        LimLb1.Enabled = LimApp.Checked
        LimLlx.Enabled = LimApp.Checked
        LimLb2.Enabled = LimApp.Checked
        LimLly.Enabled = LimApp.Checked
        LimLb3.Enabled = LimApp.Checked
        LimUrx.Enabled = LimApp.Checked
        LimLb4.Enabled = LimApp.Checked
        LimUry.Enabled = LimApp.Checked
        LimPik.Enabled = LimApp.Checked
    End Sub

    ''' <summary>
    ''' Hides the dialog while two corners are picked in the editor, then shows it again whether or
    ''' not the pick was cancelled.
    ''' </summary>
    Private Sub LimPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimPik.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim MinPnr As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner")
        Dim MinPnt As PromptPointResult = SupExtEditor.ActEdt.GetPoint(MinPnr)
        If MinPnt.Status = PromptStatus.OK Then
            Dim MaxPnr As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner", MinPnt.Value)
            Dim MaxPnt As PromptPointResult = SupExtEditor.ActEdt.GetCorner(MaxPnr)
            If MaxPnt.Status = PromptStatus.OK Then
                ' AddPoint orders the corners, so picks at (300,80) and (100,200) fill 100.0,
                ' 80.0, 300.0 and 200.0. Values are written with one decimal, which is the
                ' precision Accept_Click later parses.
                Dim Extend As Extents3d = New Extents3d
                Extend.AddPoint(MinPnt.Value)
                Extend.AddPoint(MaxPnt.Value)
                LimLlx.Text = Extend.MinPoint.X.ToString("0.0")
                LimLly.Text = Extend.MinPoint.Y.ToString("0.0")
                LimUrx.Text = Extend.MaxPoint.X.ToString("0.0")
                LimUry.Text = Extend.MaxPoint.Y.ToString("0.0")
            End If
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Saves both checkbox states, which MainForm_Load reads back with defaults of True for TbrInf
    ''' and False for TbrZom.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("MapWorks", ObjKey, "TbrInf", TbrInf.Checked)
        RegPutValue("MapWorks", ObjKey, "TbrZom", TbrZom.Checked)
    End Sub

    ''' <summary>
    ''' Applies the dark theme when the editor uses one, and prefixes the title when no debugger is
    ''' attached.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            SetDark(Me, AppUseBlu)
        End If
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        TbrInf.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TbrInf", True))
        TbrZom.Checked = CBool(RegGetValue("MapWorks", ObjKey, "TbrZom", False))
        ' If the drawing has a coordinate code, its description is added to the title. If not, the
        ' system column is hidden and TbrSys is disabled, which turns off both the limit
        ' conversion and the reprojection in Accept_Click.
        Using ActTrs As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim CodStr As String = Project.DwgCodeGet()
            If GenStrings.IsValid(CodStr) Then
                Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(CodStr)
                Me.Text = Me.Text & " - " & Project.DisplayDescription(PrjDat)
            Else
                PrcGrd.Columns("CrdSys").Visible = False
                TbrSys.Enabled = False
            End If
            ActTrs.Commit()
        End Using
        LimApp_Click(Nothing, Nothing)
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Each chosen file adds one row: name with extension, name without extension as the layer, the
    ''' projection found for the file, and the folder ending in a backslash. Rows are appended to
    ''' the existing ones, with no check for duplicates.
    ''' </summary>
    Private Sub TbrOpn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrOpn.Click
        Dim OpnDia As OpenFileDialog = New OpenFileDialog
        OpnDia.Filter = ExtFilters(MapSupport.MapImportFilters())
        OpnDia.Title = "Select Map Files"
        OpnDia.Multiselect = True
        If OpnDia.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each FilNam As String In OpnDia.FileNames
                Dim FilPth As String = Path.GetDirectoryName(FilNam) & "\"
                Dim FilNmx As String = Path.GetFileName(FilNam)
                Dim FilNme As String = Path.GetFileNameWithoutExtension(FilNam)
                Dim SspNam As String = Project.FindProjection(FilNam)
                PrcGrd.Rows.Add(FilNmx, FilNme, SspNam, FilPth)
            Next
        End If
    End Sub

    Private Sub TbrNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrNew.Click
        PrcGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' A non-empty code from the picker is written into column 2 of the selected rows only. An
    ''' empty result leaves the grid unchanged.
    ''' </summary>
    Private Sub TbrSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSys.Click
        Dim SysCod As String = Project.SelectSystem("")
        If SysCod.Length > 0 Then
            For Row As Integer = 0 To (PrcGrd.RowCount - 1)
                If PrcGrd.Rows(Row).Selected Then
                    PrcGrd.Item(2, Row).Value = SysCod
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' These export handlers send the grid's contents to the clipboard, Excel, a browser, a file, a
    ''' drawing table or Word.
    ''' </summary>
    Private Sub TbrCpy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrCpy.Click
        DotNetSupp.GenDataGrid.SendToClipboard(PrcGrd)
    End Sub

    Private Sub TbrExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrExl.Click
        DotNetSupp.GenDataGrid.SendToExcel(PrcGrd, True)
    End Sub

    Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbrBro.Click
        SupExtDataGrid.SendToBrowser(PrcGrd)
    End Sub

    Private Sub TbrSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrSav.Click
        DotNetSupp.GenDataGrid.SendToFile(PrcGrd)
    End Sub

    Private Sub TbrTbl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrTbl.Click
        SupExtDataGrid.SendToTable(PrcGrd)
    End Sub

    Private Sub TbrWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbrWrd.Click
        DotNetSupp.GenDataGrid.SendToWord(PrcGrd, True)
    End Sub

End Class
