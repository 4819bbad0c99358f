' Builds a point table in model space from a template drawing and tags it for later updates. On
' load, the form fills the alignment list, the template list (PntTbl*.dwg files in the general
' data folder) and the point group list, and restores the last title. Choosing or picking an
' alignment resets the title and switches to the first template ending in "ALI"; choosing a
' template shows its preview. Accept asks for the upper-left corner, inserts and explodes the
' template at text-size scale, and attaches DSMW_UPDATE xdata holding the alignment, group and
' title. The table is then passed to AppCommand.ObjectUpdate, and the title is saved when the form
' closes.
Imports DotNetSupp
Imports DotNetSupp.GenRegistry

Public Class PntInqTable
    ''' <summary>
    ''' Set only by picking an alignment on screen; it holds the alignment's object id, name and
    ''' station range, which are echoed at the command line.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo = Nothing
    ''' <summary>
    ''' Serves both as the registry section for the saved title and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "PntInqTbl"
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        ' The form is hidden so the user can pick in the drawing; it is never shown again here,
        ' because the form closes at the end whether or not a point was given.
        Dim LocPrs As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf + "DS> Table Insertion (Upper Left):")
        Dim LocRes As IntelliCAD.EditorInput.PromptPointResult = SupExtEditor.ActEdt.GetPoint(LocPrs)
        If LocRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim ObjIdt As Teigha.DatabaseServices.ObjectId = Teigha.DatabaseServices.ObjectId.Null
            Using ActTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                Dim BlkNam As String = TplLst.Text
                ' The block definition comes from the template file named in the template list, so
                ' the block name and the file name must match.
                SupExtDatabase.BlockLoad(SupExtDatabase.ActDbs, MapDefault.GenDatFol & "\" & BlkNam & ".dwg", BlkNam)
                Dim ModSpc As Teigha.DatabaseServices.BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
                Dim BlkTbl As Teigha.DatabaseServices.BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                Dim BlkRcd As Teigha.DatabaseServices.BlockTableRecord = BlkTbl(BlkNam).GetObject(Teigha.DatabaseServices.OpenMode.ForWrite, False)
                Dim BlkRef As New Teigha.DatabaseServices.BlockReference(LocRes.Value, BlkTbl(BlkNam))
                BlkRef.SetDatabaseDefaults()
                ' The drawing's text size is used on all three axes, so a text size of 2.5 draws
                ' the template 2.5 times its size in the template file.
                BlkRef.ScaleFactors = New Teigha.Geometry.Scale3d(SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize, SupExtDatabase.ActDbs.Textsize)
                ' Recorded before anything is appended, so NewObjectIds can later return only the
                ' objects that the explode creates.
                Dim LasRef As Teigha.DatabaseServices.ObjectId = SupExtDatabase.LastObjectId(SupExtDatabase.ActDbs)
                ModSpc.AppendEntity(BlkRef)
                ActTrn.AddNewlyCreatedDBObject(BlkRef, True)
                ' Exploding copies the block's contents into model space, and the reference itself
                ' is then erased, so only the exploded entities remain.
                BlkRef.ExplodeToOwnerSpace()
                BlkRef.Erase()
                Dim IdtCol As New Teigha.DatabaseServices.ObjectIdCollection
                IdtCol.Add(BlkRcd.ObjectId)
                ' Purge strips from the collection any id that is still referenced; if the block
                ' record's id survives, nothing uses it and its definition is erased.
                SupExtDatabase.ActDbs.Purge(IdtCol)
                If IdtCol.Count = 1 Then
                    BlkRcd.Erase()
                End If
                Dim BlkLst As List(Of Teigha.DatabaseServices.ObjectId) = SupExtDatabase.NewObjectIds(SupExtDatabase.ActDbs, LasRef, Nothing)
                ' The exploded result is treated as the table only when exactly one new object
                ' appeared; otherwise nothing is tagged, but the exploded entities are still
                ' committed.
                If BlkLst.Count = 1 Then
                    ObjIdt = BlkLst.Item(0)
                    Dim ObjTbl As Teigha.DatabaseServices.Table = ObjIdt.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                    ' The application name is registered before the xdata that names it is
                    ' attached.
                    SupExtDatabase.RegAppAdd(SupExtDatabase.ActDbs, "DSMW_UPDATE")
                    Dim ResBuf As New Teigha.DatabaseServices.ResultBuffer
                    ' Group code 1001 names the application, then four 1000 strings follow in a
                    ' fixed order: the marker PT1, the alignment, the group and the title.
                    ResBuf.Add(New Teigha.DatabaseServices.TypedValue(1001, "DSMW_UPDATE"))
                    ResBuf.Add(New Teigha.DatabaseServices.TypedValue(1000, "PT1"))
                    ResBuf.Add(New Teigha.DatabaseServices.TypedValue(1000, AliLst.Text))
                    ResBuf.Add(New Teigha.DatabaseServices.TypedValue(1000, GrpLst.Text))
                    ResBuf.Add(New Teigha.DatabaseServices.TypedValue(1000, TitTxt.Text))
                    ObjTbl.XData = ResBuf
                    If ObjIdt.IsValid Then
                        AppCommand.ObjectUpdate(SupExtObjectId.ToList(ObjIdt))
                    End If
                End If
                ActTrn.Commit()
            End Using
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' The title is rebuilt on every change, replacing any text the user typed; an empty alignment
    ''' gives plain "Point Table". The "[AliNam]" text is kept literally here.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        Dim TblTlt As String = "Point Table"
        If AliLst.Text.Length > 0 Then
            TblTlt &= " - Alignment [AliNam]"
        End If
        ' The match is case-insensitive, so a template such as "PntTblAli" is chosen; if none
        ' matches, the current template stays.
        For Each TplNam As String In TplLst.Items
            If TplNam.ToUpper.EndsWith("ALI") Then
                TplLst.Text = TplNam
                Exit For
            End If
        Next
        TitTxt.Text = TblTlt
    End Sub
    Private Sub AliPik_Click(sender As Object, e As EventArgs) Handles AliPik.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
        Dim EntPrs As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")
        EntPrs.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim EntRes As IntelliCAD.EditorInput.PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntPrs)
        If EntRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
            Dim HorId As Teigha.DatabaseServices.ObjectId = EntRes.ObjectId
            Using ActTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
                AliInf = Alignments.GetInfo(HorId)
                ' The list and echo are updated only when the picked entity yields a valid
                ' horizontal object id.
                If AliInf.HorOid.IsValid Then
                    AliLst.Text = AliInf.AliNam
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                End If
            End Using
        End If
        ' The form is shown again whether the pick succeeded, failed or was cancelled.
        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        RegPutValue("MapWorks", ObjKey, "TitTxt", TitTxt.Text)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If
        If Not System.Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If
        ' When no title was stored, "Point Table" is used.
        TitTxt.Text = CStr(RegGetValue("MapWorks", ObjKey, "TitTxt", "Point Table"))
        Using ActTrn As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
            End If
            ' Templates are listed by file name without extension, and "PntTblStd" is preselected
            ' when present.
            For Each FilPth As String In System.IO.Directory.GetFiles(MapDefault.GenDatFol, "PntTbl*.dwg")
                Dim TmpNam As String = System.IO.Path.GetFileNameWithoutExtension(FilPth)
                TplLst.Items.Add(TmpNam)
            Next
            If TplLst.Items.Contains("PntTblStd") Then
                TplLst.Text = "PntTblStd"
            End If
            Dim GrpLst As List(Of String) = Points.GroupNames
            If GrpLst.Count > 0 Then
                Me.GrpLst.Items.AddRange(GrpLst.ToArray)
            End If
            If Me.GrpLst.Items.Count > 0 Then
                ' The first group is preselected so the group text is not empty when the table is
                ' inserted.
                Me.GrpLst.SelectedIndex = 0
            End If
            ActTrn.Commit()
        End Using
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    Private Sub TplLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TplLst.SelectedIndexChanged
        ' The preview is copied into a new bitmap so that the rendered bitmap can be disposed
        ' while the picture box keeps its own image; if the template cannot be rendered, the
        ' preview is cleared.
        Dim TmpBmp As Bitmap = SupExtEditor.DwgBitmap(MapDefault.GenDatFol & "\" & TplLst.Text & ".dwg", 1.0)
        If Not TmpBmp Is Nothing Then
            Me.PreImg.SizeMode = PictureBoxSizeMode.CenterImage
            Dim PreBmp As New Bitmap(TmpBmp.Width, TmpBmp.Height)
            Dim TmpGrp As Graphics = Graphics.FromImage(PreBmp)
            TmpGrp.DrawImage(TmpBmp, 0, 0)
            TmpGrp.Dispose()
            TmpBmp.Dispose()
            Me.PreImg.Image = PreBmp
        Else
            Me.PreImg.Image = Nothing
        End If
    End Sub
End Class
