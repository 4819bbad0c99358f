' Windows form that places an MText label at each selected drawing entity, filling a user-edited
' template with that entity's values from a chosen entity data table. Accept_Click does the work
' in one transaction: it optionally erases earlier labels, finds an insertion point per entity,
' swaps [field] tokens for data values, and tags each label in XData with the application name and
' the source entity's handle. Shown fills the table list, and changing the table fills the field
' list. Load restores settings from the registry and FormClosing saves them.
Option Explicit On

Imports System.IO

Imports Teigha.Colors
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Imports IntelliCAD.EditorInput

Imports DotNetSupp

Public Class EntDataLabel
    ''' <summary>
    ''' Registry subkey and help topic key shared by the settings, load and help handlers.
    ''' </summary>
    Private ObjKey As String = "EntDatLab"
#Region "Event Procedures"
    ''' <summary>
    ''' The form is hidden while the user picks objects. On a cancelled or failed selection it is
    ''' shown again; after a successful run it closes.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        FormHide(ActEdt, Me, False)
        ActEdt.WriteMessage(Chr(10) & "DS> Select Objects ...")
        Dim FltPrm As New List(Of TypedValue)
        FltPrm.Add(New TypedValue(DxfCode.Start, "*"))
        Dim ObjFlt As New SelectionFilter(FltPrm.ToArray)
        Dim ObjSel As PromptSelectionResult = ActEdt.GetSelection(ObjFlt)
        If ObjSel.Status = PromptStatus.OK Then
            Dim AppNam As String = "DSGM_OBJDATLAB"
            Dim ObjIdL As New List(Of ObjectId)(ObjSel.Value.GetObjectIds)
            Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRcd As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                If DelOld.Checked Then
                    Dim DelPrm As New List(Of TypedValue)
                    DelPrm.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                    Dim DelFlt As New SelectionFilter(DelPrm.ToArray)
                    Dim DelSel As PromptSelectionResult = ActEdt.SelectAll(DelFlt)
                    ' Value is Nothing when no earlier labels exist, so this check guards the
                    ' erase.
                    If DelSel.Value IsNot Nothing Then
                        ObjectErase(ActDbs, DelSel.Value.GetObjectIds)
                        For Each ObjId As ObjectId In DelSel.Value.GetObjectIds
                            ' Erased labels that were also in the user's selection are dropped
                            ' here, so they are not opened or labelled in the loop below.
                            ObjIdL.Remove(ObjId)
                        Next
                    End If
                End If
                ' The application name must be registered before XData using it can be attached to
                ' the new labels.
                RegAppAdd(ActDbs, AppNam)
                Dim Cnt As Integer = 0 : Dim CurPct As Integer, Sve As Integer
                ' CR/LF pairs from the text box become \P, the MText paragraph break, so each
                ' template line stays a separate line in the label.
                Dim Tpl As String = DatTpl.Text.Replace(Chr(13) & Chr(10), "\P")
                ProgressInit(ActEdt, "Processing:", 100)
                For Each ObjId As ObjectId In ObjIdL
                    Dim ObjCvt As Entity = ObjId.GetObject(OpenMode.ForRead)
                    Dim PntL As List(Of Point3d) = SupExtEntity.Points(ObjCvt, 0)
                    ' Entities that yield no points keep this default value, and the IsValid check
                    ' below then skips them without a label.
                    Dim PntI As Point3d = Nothing
                    If PntL.Count = 1 Then
                        PntI = PntL(0)
                    ElseIf PntL.Count > 1 Then
                        ' With several points the label goes at a centroid, using the method that
                        ' keeps it inside the shape.
                        PntI = SupExtPoint3d.Centroid(PntL, SupExtPoint3d.CentroidMethod.AlwaysInside)
                    End If
                    If SupExtPoint3d.IsValid(PntI) Then
                        Dim CurTpl As String = Tpl
                        Dim DatDic As Dictionary(Of String, String) = EntityData.GetDataDict(ObjId, TblNam.Text)
                        For Each DatVal As KeyValuePair(Of String, String) In DatDic
                            ' Keys match exactly, and any [token] with no matching key stays in
                            ' the label as literal text.
                            CurTpl = CurTpl.Replace("[" & DatVal.Key & "]", DatVal.Value)
                        Next
                        Using MTextI As MText = New MText
                            MTextI.SetDatabaseDefaults()
                            MTextI.Location = SupExtPoint3d.Flattened(PntI, 0)
                            MTextI.Attachment = AttachmentPoint.MiddleCenter
                            MTextI.Contents = CurTpl
                            BlkRcd.AppendEntity(MTextI)
                            ATrans.AddNewlyCreatedDBObject(MTextI, True)
                            Using XRes As ResultBuffer = New ResultBuffer
                                XRes.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
                                ' The source entity's handle links each label to its entity, and
                                ' the application name lets a later run with DelOld find and erase
                                ' it.
                                XRes.Add(New TypedValue(DxfCode.ExtendedDataHandle, ObjId.Handle))
                                MTextI.XData = XRes
                            End Using
                        End Using
                    End If
                    ' The quotient is a Double, converted to Integer when stored. For example,
                    ' with 3 objects the first pass gives 33.33 and stores 33, so the bar is
                    ' bumped only when the whole percent changes.
                    Cnt += 1 : CurPct = Cnt / ObjIdL.Count * 100
                    If CurPct <> Sve Then
                        ProgressBump(ActEdt)
                        Sve = CurPct : DoEvents()
                    End If
                Next
                ProgressStop(ActEdt)
                EchoString(ActEdt, "DS> Committing Transaction ... ", False) : DoEvents()
                ATrans.Commit()
                EchoString(ActEdt, "DS> Committing Transaction ... Done.", True) : DoEvents()
            End Using
            Close()
        Else
            FormShow(ActEdt, Me, False)
        End If
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub FldAdd_Click(sender As Object, e As EventArgs) Handles FldAdd.Click
        Dim AddTxt As String = ""
        For Each FldNam As String In FldLst.SelectedItems
            Dim SubTxt As String = "[" & FldNam & "]"
            ' Each selected field adds "Name: [Name]" when LstFld is checked, or " [Name]" when it
            ' is not. With A and B checked this gives "A: [A]B: [B]", with no separator between
            ' items.
            AddTxt &= IIf(LstFld.Checked, FldNam & ": ", " ") & SubTxt
        Next
        ' A trailing CR/LF is added when GenStrings.IsValid accepts the current template text.
        ' Paste inserts the result at the caret.
        AddTxt &= IIf(GenStrings.IsValid(DatTpl.Text), Chr(13) & Chr(10), "")
        DatTpl.Paste(AddTxt)
    End Sub
    Private Sub LstSrt_CheckedChanged(sender As Object, e As EventArgs) Handles LstSrt.CheckedChanged
        FldLst.Sorted = LstSrt.Checked
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Splitter width, template and check states are stored under the MapWorks key and read
        ' back by MainForm_Load.
        RegPutValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        RegPutValue("MapWorks", ObjKey, "DatTpl", DatTpl.Text)
        RegPutValue("MapWorks", ObjKey, "DelOld", DelOld.Checked)
        RegPutValue("MapWorks", ObjKey, "LstFld", LstFld.Checked)
        RegPutValue("MapWorks", ObjKey, "LstSrt", LstSrt.Checked)
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text
        ' The second argument of each RegGetValue call is the default used when no value is stored
        ' yet.
        SplCon.SplitterDistance = RegGetValue("MapWorks", ObjKey, "SplCon", SplCon.Panel1.Width)
        DelOld.Checked = RegGetValue("MapWorks", ObjKey, "DelOld", True)
        LstFld.Checked = RegGetValue("MapWorks", ObjKey, "LstFld", True)
        LstSrt.Checked = RegGetValue("MapWorks", ObjKey, "LstSrt", True)
        DatTpl.Text = RegGetValue("MapWorks", ObjKey, "DatTpl", "")
        ' Trailing CR/LFs are stripped, so an extra blank paragraph is not carried into the
        ' labels.
        DatTpl.Text = StripEndingChars(DatTpl.Text, Chr(13) & Chr(10))
        ' KeyPreview lets MainForm_KeyDown see Escape before the focused control does.
        KeyPreview = True
    End Sub
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim TblLst As List(Of String) = EntityData.TableList(ObjectId.Null)
            TblNam.Items.AddRange(TblLst.ToArray)
            ATrans.Commit()
        End Using
        ' Choosing the first table selects it, which fills FldLst through
        ' TblNam_SelectedIndexChanged.
        If TblNam.Items.Count > 0 Then TblNam.Text = TblNam.Items(0)
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged
        FldLst.Items.Clear()
        Dim Strt As Date = Now
        EchoString(ActEdt, "DS> Determining All Fields ... ", False)
        DoEvents()
        Using ATrans As Transaction = ActDbs.TransactionManager.StartTransaction
            ' The field list is read inside a transaction, and its elapsed time is echoed to the
            ' command line afterwards.
            Dim DatTbl As List(Of DataColumn) = EntityData.FieldList(TblNam.Text)
            For Each DatCol As DataColumn In DatTbl
                FldLst.Items.Add(DatCol.ColumnName)
            Next
            ATrans.Commit()
        End Using
        EchoString(ActEdt, "DS> Determining All Fields ... " & Now.Subtract(Strt).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
    End Sub
    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click
        DatTpl.Clear()
    End Sub
    Private Sub TbrLod_Click(sender As Object, e As EventArgs) Handles TbrLod.Click
        Using DlgFil As OpenFileDialog = New OpenFileDialog()
            DlgFil.Filter = "Text Files (*.txt)|*.txt"
            DlgFil.Title = "Select Text File"
            ' A loaded file replaces the whole template rather than inserting at the caret.
            If DlgFil.ShowDialog() = DialogResult.OK Then DatTpl.Text = File.ReadAllText(DlgFil.FileName)
        End Using
    End Sub
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Using DlgFil As SaveFileDialog = New SaveFileDialog()
            DlgFil.Filter = "Text Files (*.txt)|*.txt"
            DlgFil.Title = "Designate Text File"
            If DlgFil.ShowDialog() = DialogResult.OK Then File.WriteAllText(DlgFil.FileName, DatTpl.Text)
        End Using
    End Sub
#End Region
End Class
