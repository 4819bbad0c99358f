' Event handlers and helpers of the shapefile manager form for building the export tree, picking
' folders, sending the review grid elsewhere, setting the preview extents and editing the
' translation grid. ExpCol_Click walks ExpDic, which maps each collection name to its object ids,
' and refreshes ExpDat first because GroupToTable searches ExpDat's tables to find each
' collection's object-data table. For each collection it adds tickable column nodes under "Object
' Data" and "Object Properties". Node names carry "_DATA" or "_PROP" so that ExpTre_NodeMouseClick
' can show the context menu only on those sections. The whole file compiles only when _MAPWORKS_
' is not defined.
#If Not _MAPWORKS_ Then
Imports DotNetSupp.GenDataGrid
Imports DotNetSupp.GenEnvironment
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenPanel
Imports DotNetSupp.GenShapeFil
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds ExpTre from scratch on every click. The levels are the drawing root, one node per
    ''' collection, then the data and property sections, each holding one node per column. An empty
    ''' ExpDic only shows a message box.
    ''' </summary>
    Private Sub ExpCol_Click(sender As Object, e As EventArgs) Handles ExpCol.Click
        If ExpDic.Count > 0 Then
            ' Every database read below runs inside this transaction, which is committed only
            ' after the tree is complete.
            Using Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ProTim As Date = Now
                EchoString(ActEdt, "DS> Obtaining Extended Data & Properties ... ")
                DoEvents()
                ExpDat = EntityData.GetDataSet(New List(Of Teigha.DatabaseServices.ObjectId))
                ExpTre.Nodes.Clear()
                ExpTre.SuspendLayout()
                ' The root is labelled with the drawing name with ".dwg" removed, so "Site.dwg"
                ' gives "Site". The replace is case-sensitive, so "Site.DWG" stays as it is.
                Dim ExpTrnRot As TreeNode = ExpTre.Nodes.Add(DwgName(ActEdt).Replace(".dwg", ""))
                HideCheckBox(ExpTrnRot)
                Dim CodNamTblNam As New Dictionary(Of String, String)
                Dim TblLst As List(Of String) = TableList(Teigha.DatabaseServices.ObjectId.Null)
                For Each FilObjCds As KeyValuePair(Of String, List(Of Teigha.DatabaseServices.ObjectId)) In ExpDic
                    Dim HasHan As Boolean = False
                    Dim CodNam As String = FilObjCds.Key
                    Dim FilObjIds As List(Of Teigha.DatabaseServices.ObjectId) = FilObjCds.Value
                    Dim ExpTreCod As TreeNode = ExpTrnRot.Nodes.Add(CodNam, CodNam)
                    HideCheckBox(ExpTreCod)
                    ' Only the class of the first object is recorded, so every collection's id
                    ' list must hold at least one id or indexing it throws. Keys are unique
                    ' because they come from ExpDic's keys.
                    CodNamTblNam.Add(ExpTreCod.Name, FilObjIds(0).ObjectClass.Name)
                    Dim ExpTreDat As TreeNode = ExpTreCod.Nodes.Add(CodNam & "_DATA", "Object Data")
                    HideCheckBox(ExpTreDat)
                    Dim TblNam As String = GroupToTable(CodNam)
                    If GenStrings.IsValid(TblNam) Then
                        ' Matched tables are removed from TblLst, so the list ends up holding only
                        ' tables that no collection claimed.
                        TblLst.Remove(TblNam)
                        Dim ObjDatTbl As DataTable = GetDataTable(TblNam, FilObjIds, False)
                        For Each ObjDatCol As DataColumn In ObjDatTbl.Columns
                            If ObjDatCol.ColumnName.ToUpper.Equals("HANDLE") Then
                                HasHan = True
                            End If
                            Dim ExpTreCol As TreeNode = ExpTreDat.Nodes.Add(CodNam & "_DATA_" & ObjDatCol.ColumnName, ObjDatCol.ColumnName)
                            ' FeatId columns are always left unticked; every other data column
                            ' follows the ExpChd default.
                            If Not ObjDatCol.ColumnName.Equals("FeatId") Then
                                ExpTreCol.Checked = ExpChd.Checked
                            End If
                        Next
                    Else
                        EchoString(ActEdt, "DS> Error: Collection [" & CodNam & "] Does Not Match Any Collection !!!", True)
                        DoEvents()
                    End If
                    Dim ExpTrePro As TreeNode = ExpTreCod.Nodes.Add(CodNam & "_PROP", "Object Properties")
                    HideCheckBox(ExpTrePro)
                    Dim ObjPrpDs As DataSet = ExtProperties.GetDataSet(FilObjIds)
                    ' Property columns are listed only when the ids give exactly one property
                    ' table. Any other count lists the table names instead and adds no property
                    ' columns.
                    If ObjPrpDs.Tables.Count = 1 Then
                        For Each ObjPrpTab As DataTable In ObjPrpDs.Tables
                            For Each ObjPrpCol As DataColumn In ObjPrpTab.Columns
                                Dim CanAdd As Boolean = True
                                If ObjPrpCol.ColumnName.ToUpper.Equals("HANDLE") Then
                                    If HasHan Then
                                        CanAdd = False
                                    End If
                                End If
                                If CanAdd Then
                                    ExpTrePro.Nodes.Add(CodNam & "_PROP_" & ObjPrpCol.ColumnName, ObjPrpCol.ColumnName).Checked = ExpChp.Checked
                                End If
                            Next
                        Next
                    Else
                        EchoString(ActEdt, "DS> Error: Collection [" & CodNam & "] Contains Multiple Object Types !!!", True)
                        DoEvents()
                        For Each ObjPrpTab As DataTable In ObjPrpDs.Tables
                            EchoString(ActEdt, StrDup(9, " ") & ObjPrpTab.TableName, True)
                        Next
                    End If
                Next
                ExpTre.ResumeLayout()
                ExpTre.Nodes(0).Expand()
                ExpTre.Nodes(0).EnsureVisible()
                ' Elapsed time is printed with four decimals, for example "1.2345 Seconds".
                EchoString(ActEdt, "DS> Obtaining Extended Data & Properties ... " & Now.Subtract(ProTim).TotalSeconds.ToString("0.0000 Seconds"), True)
                DoEvents()
                Trn.Commit()
            End Using
        Else
            MsgBox("No Process Objects Collected")
        End If
    End Sub
    ''' <summary>
    ''' Runs on ExpSel clicks. The chosen folder goes into ExpFol's text only when the user confirms
    ''' with OK.
    ''' </summary>
    Private Sub ExpFol_Click(sender As Object, e As EventArgs) Handles ExpSel.Click
        Using DiaBox As New FolderBrowserDialog
            DiaBox.Description = "Select Folder"
            DiaBox.ShowNewFolderButton = False
            DiaBox.RootFolder = Environment.SpecialFolder.MyComputer
            ' Update dialog-box selected path based on name of document.
            DiaBox.SelectedPath = DwgPath(ActEdt)
            DiaBox.Description = DiaBox.SelectedPath
            ' This setting is the last one before the dialog opens, so it overrides the earlier
            ' False and the folder button is shown.
            DiaBox.ShowNewFolderButton = True
            If DiaBox.ShowDialog(Me) = DialogResult.OK Then
                ExpFol.Text = DiaBox.SelectedPath
            End If
        End Using
    End Sub
    Private Sub ExpSrt_Click(sender As Object, e As EventArgs) Handles ExpSrt.Click
        ExpTre.Sort()
    End Sub
    ''' <summary>
    ''' The node is found from the cursor position and kept in ExpNod so the context menu's handlers
    ''' can act on it.
    ''' </summary>
    Private Sub ExpTre_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles ExpTre.NodeMouseClick
        Dim ShoConMnu As Boolean = False
        ExpNod = ExpTre.GetNodeAt(ExpTre.PointToClient(Cursor.Position))
        If Not ExpNod Is Nothing Then
            ' The test is a case-sensitive substring match against the node name built during
            ' ExpCol_Click.
            For Each SecKey As String In New String() {"DATA", "PROP", "XTRA"}
                If ExpNod.Name.Contains(SecKey) Then
                    ShoConMnu = True
                End If
            Next
            If ShoConMnu Then
                Select Case e.Button
                    ' Left clicks only update ExpNod; only a right click opens ConMnu at the click
                    ' point.
                    Case MouseButtons.Left
                    Case MouseButtons.Right
                        ConMnu.Show(ExpTre, e.Location)
                End Select
            End If
        End If
    End Sub
    Private Sub RevCpy_Click(sender As Object, e As EventArgs) Handles RevCpy.Click
        '
        ' Copy Grid to Clipboard
        '
        SupExtDataGrid.SendToClipboard(RevGrd)
    End Sub
    ''' <summary>
    ''' Lists the base names of the .shp files at the top level of the chosen folder, for example
    ''' "roads.shp" shows as "roads". It then clears the preview so no image from an earlier folder
    ''' remains.
    ''' </summary>
    Private Sub RevFol_Click(sender As Object, e As EventArgs) Handles RevFol.Click
        Using DiaBox As New FolderBrowserDialog
            DiaBox.Description = "Select Folder"
            DiaBox.ShowNewFolderButton = False
            DiaBox.RootFolder = Environment.SpecialFolder.MyComputer
            ' Update dialog-box selected path based on name of document.
            DiaBox.SelectedPath = DwgPath(ActEdt)
            DiaBox.Description = DiaBox.SelectedPath
            If DiaBox.ShowDialog(Me) = DialogResult.OK Then
                RevDir = DiaBox.SelectedPath
                Dim ShpFil As New List(Of String)(Directory.GetFiles(RevDir, "*.shp"))
                RevFil.Items.Clear()
                For Each ShpFns As String In ShpFil
                    Dim ShpFnm As String = Path.GetFileNameWithoutExtension(ShpFns)
                    RevFil.Items.Add(ShpFnm)
                Next
                ' Setting Sorted after the items are added still sorts the ones already in the
                ' list.
                RevFil.Sorted = True
                ' Clear Any Existing Image
                ClearAll(DwgVue)
            End If
        End Using
    End Sub
    Private Sub RevSav_Click(sender As Object, e As EventArgs) Handles RevSav.Click
        '
        ' Save Grid to Folder
        '
        SendToFile(RevGrd)
    End Sub
    Private Sub RevPrt_Click(sender As Object, e As EventArgs) Handles RevPrt.Click
        '
        ' Send to Browser
        '
        SupExtDataGrid.SendToBrowser(RevGrd)
    End Sub
    Private Sub RevTbl_Click(sender As Object, e As EventArgs) Handles RevTbl.Click
        '
        ' Send to Table
        '
        SendToTable(RevGrd)
    End Sub
    Private Sub RevExl_Click(sender As Object, e As EventArgs) Handles RevExl.Click
        '
        ' Send to excel
        '
        SupExtDataGrid.SendToExcel(RevGrd, True)
    End Sub
    Private Sub RevWrd_Click(sender As Object, e As EventArgs) Handles RevWrd.Click
        '
        ' Send to word
        '
        SupExtDataGrid.SendToWord(RevGrd, True)
    End Sub
    Private Sub VueReg_Click(sender As Object, e As EventArgs) Handles VueReg.Click
        RedrawAll(DwgVue)
    End Sub
    ''' <summary>
    ''' Sets the view back to the extents of the shown file's records, padded by 2.5 as the file
    ''' was first shown, and redraws it.
    ''' </summary>
    Private Sub VueExt_Click(sender As Object, e As EventArgs) Handles VueExt.Click
        If RevExt.Count > 0 Then
            ' The first extents seed the union, and each record's corners then enlarge it. With no
            ' records the view is only redrawn.
            Dim AllExt As Teigha.DatabaseServices.Extents2d = RevExt(0)
            For Each RecExt As Teigha.DatabaseServices.Extents2d In RevExt
                AllExt.AddPoint(RecExt.MinPoint) : AllExt.AddPoint(RecExt.MaxPoint)
            Next
            SetWindow(DwgVue, AllExt.MinPoint.X - 2.5, AllExt.MinPoint.Y - 2.5, AllExt.MaxPoint.X + 2.5, AllExt.MaxPoint.Y + 2.5)
        End If
        RedrawAll(DwgVue)
    End Sub
    ''' <summary>
    ''' Maps each grid row's column 0 (source) to column 1 (destination). It skips the new-row
    ''' placeholder and rows with no source. For a duplicate source only the first row is kept.
    ''' </summary>
    Private Function TranslateDict() As Dictionary(Of String, String)
        '
        ' Build Dictionary of Translations
        '
        TranslateDict = New Dictionary(Of String, String)
        ' RowCount includes the new-row placeholder, so 4 rows give indexes 0 to 3, and the
        ' IsNewRow check drops the last one.
        Dim RowCnt As Integer = TrnGrd.RowCount - 1
        For RowIdx As Integer = 0 To RowCnt
            ' Source / Destination
            If Not TrnGrd.Rows(RowIdx).IsNewRow AndAlso TrnGrd.Item(0, RowIdx).Value IsNot Nothing AndAlso Not TranslateDict.ContainsKey(TrnGrd.Item(0, RowIdx).Value) Then
                TranslateDict.Add(TrnGrd.Item(0, RowIdx).Value, TrnGrd.Item(1, RowIdx).Value)
            End If
        Next
    End Function
    Private Sub TrnLod_Click(sender As Object, e As EventArgs) Handles TrnLod.Click
        '
        ' Load Translations
        '
        TrnSmt = FileLoad(TrnGrd, "Shapefile Manager Translations (*.smt)")
    End Sub
    Private Sub TrnSav_Click(sender As Object, e As EventArgs) Handles TrnSav.Click
        FileSave(TrnGrd, "Shapefile Manager Translations (*.smt)")
    End Sub
    Private Sub TrnAdd_Click(sender As Object, e As EventArgs) Handles TrnAdd.Click
        RowAdd(TrnGrd)
    End Sub
    Private Sub TrnDel_Click(sender As Object, e As EventArgs) Handles TrnDel.Click
        RowDelete(TrnGrd)
    End Sub
    ''' <summary>
    ''' Builds a new list of seven drawing type names on each call, so a caller can change its copy
    ''' without affecting later calls.
    ''' </summary>
    Private Function BuildDrawCodes() As List(Of String)
        BuildDrawCodes = New List(Of String)
        BuildDrawCodes.AddRange(New String() {
            "CogoPoint",
            "MultiLine",
            "Parcel",
            "Point",
            "Polyline2d",
            "Polyline3d",
            "Spline"})
    End Function
    ''' <summary>
    ''' Finds the ExpDic key matching GrpNam in any case, strips its bracketed code, and upper-cases
    ''' the rest. It then returns, in upper case, the first ExpDat table whose name after its first
    ''' three characters equals that text. For example "Roads (RD)" becomes "ROADS" and matches a
    ''' table named "ABCROADS". If nothing matches it returns "".
    ''' </summary>
    Private Function GroupToTable(ByVal GrpNam As String) As String
        Dim ShpCod As String = ""
        For Each FilObjCds As KeyValuePair(Of String, List(Of Teigha.DatabaseServices.ObjectId)) In ExpDic
            Dim CodNam As String = FilObjCds.Key
            If CodNam.ToUpper = GrpNam.ToUpper Then
                ShpCod = StripShapeCode(CodNam).ToUpper
                Exit For
            End If
        Next
        GroupToTable = ""
        For Each DatTab As DataTable In ExpDat.Tables
            ' Substring(3) needs every table name to be at least three characters long.
            If DatTab.TableName.ToUpper.Substring(3).Equals(ShpCod) Then
                GroupToTable = DatTab.TableName.ToUpper
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Maps a type number to a drawing type name. Pairs such as 3 and 5 share a name, and any
    ''' unlisted number, such as 8, gives "".
    ''' </summary>
    Private Function ObjectType(ByVal FilTyp As Integer) As String
        ObjectType = ""
        Select Case FilTyp
            Case 1
                ObjectType = "Point"
            Case 3, 5
                ObjectType = "Polyline2d"
            Case 11
                ObjectType = "CogoPoint"
            Case 13, 15
                ObjectType = "Polyline3d"
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Always returns a single label, rewriting five known type names and passing any other name
    ''' through unchanged, so "Spline" stays "Spline".
    ''' </summary>
    Private Function PropCodes(ByVal SrcStr As String) As List(Of String)
        PropCodes = New List(Of String)
        Select Case SrcStr
            Case "CogoPoint"
                PropCodes.Add("Cogo Point")
            Case "FeatureLine"
                PropCodes.Add("Feature Line")
            Case "MultiLine"
                PropCodes.Add("MLine")
            Case "Polyline2d"
                PropCodes.Add("Polyline")
            Case "Polyline3d"
                PropCodes.Add("Polyline (3D)")
            Case Else
                PropCodes.Add(SrcStr)
        End Select
    End Function
    ''' <summary>
    ''' Removes the bracketed text found by Extract, brackets included, and trims the result, so
    ''' "Roads (RD)" becomes "Roads".
    ''' </summary>
    Private Function StripShapeCode(ByVal ChkStr As String) As String
        ' Remove Shape Code
        Dim ShpCodExtStrTok As String = Extract(ChkStr, "(", ")")
        Dim ShpCodStrTok As String = "(" & ShpCodExtStrTok & ")"
        ' Replace Shape Code
        ChkStr.Replace(ShpCodStrTok, "").Trim()
        Return ChkStr.Replace(ShpCodStrTok, "").Trim()
    End Function
End Class
#End If
