' Copies values, in either direction, between the fields of a chosen entity-data table and a fixed
' set of entity properties, for a set of picked drawing objects. Choosing a table fills the grid's
' field list. Each grid row pairs a field with a property, and selecting objects stores their ids
' in OidLst and enables Accept. Accept then walks those ids in one transaction. It either reads
' the properties into fresh data for each object, or reads each object's data into its properties,
' depending on PrpDat. While the grid holds rows, the table choice is locked.
Imports IntelliCAD.AddIn
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface
Imports Teigha.LayerManager
Imports Teigha.PlottingServices
Imports System.Runtime.InteropServices

Public Class EntDataProp
    '
    Private OidLst As List(Of ObjectId)
    ''' <summary>
    ''' Key passed to ShowHelp to open this form's help topic.
    ''' </summary>
    Private ObjKey As String = "EntDatPrp"
    '
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        '
        If WrkGrd.RowCount > 0 Then
            ' Set once any row succeeds for any object; the transaction is committed only then,
            ' otherwise leaving the Using block disposes it uncommitted and every change is
            ' dropped.
            Dim Okay As Boolean = False
            '
            Using TR As Transaction = Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing:", OidLst.Count)
                '
                For Each Oid As ObjectId In OidLst
                    ' Opened for write in both directions, since the same loop either reads or
                    ' sets properties.
                    Dim Ent = DirectCast(Oid.GetObject(OpenMode.ForWrite), Entity)
                    ' Each row pairs a field of the table with a property; the checked button
                    ' gives the direction. A row whose property the object lacks, or cannot
                    ' take, is passed over for that object.
                    Dim DatDic As Dictionary(Of String, String)
                    If PrpDat.Checked Then
                        ' Keys ignore case, so two rows naming the same field in different case
                        ' share one entry and the later row's value wins.
                        DatDic = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Else
                        ' The object's existing record in the table; rows whose field it lacks are
                        ' passed over by the ContainsKey test below.
                        DatDic = EntityData.GetDataDict(Oid, TblNam.Text)
                    End If
                    For Each Row As DataGridViewRow In WrkGrd.Rows
                        Dim FldNam As String = CStr(Row.Cells("DatFld").Value)
                        Dim PrpNam As String = CStr(Row.Cells("ObjPrp").Value)
                        ' Rows missing either choice, such as a half-filled row, are skipped.
                        If String.IsNullOrEmpty(FldNam) OrElse String.IsNullOrEmpty(PrpNam) Then Continue For
                        ' Any failure here, such as a bad cast, a missing property or
                        ' unconvertible text, is swallowed, so only that row on that object is
                        ' lost and Okay stays unchanged for it.
                        Try
                            If PrpDat.Checked Then
                                DatDic(FldNam) = PropertyGet(Ent, PrpNam)
                                Okay = True
                            ElseIf DatDic.ContainsKey(FldNam) Then
                                PropertySet(Ent, PrpNam, DatDic(FldNam))
                                Okay = True
                            End If
                        Catch Ex As System.Exception
                        End Try
                    Next
                    ' No record is written for an object from which no property could be read.
                    If PrpDat.Checked AndAlso DatDic.Count > 0 Then EntityData.SetDataDict(Oid, TblNam.Text, DatDic)
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                Next
                '
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                If Okay Then TR.Commit()
            End Using
            '
            Close()
            '
        Else
            ' Shown when the grid has no rows; the form stays open.
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Text)
        End If
        '
    End Sub
    '
    ''' <summary>
    ''' The value of one of the properties the grid offers, as text: Color is the colour index, the
    ''' Z ones the elevation of the start, end or position (NodeZ) point, the lengths those of the
    ''' curve; any other is the entity's property of that name.
    ''' </summary>
    Private Function PropertyGet(Ent As Entity, PrpNam As String) As String
        ' The Curve casts throw for non-curve entities, and Accept's handler catches that, so such
        ' objects just skip those rows.
        Select Case PrpNam
            Case "Color" : Return Ent.ColorIndex.ToString
            Case "EndPointZ" : Return DirectCast(Ent, Curve).EndPoint.Z.ToString
            Case "Length2D" : Return SupExtCurve.Length2D(DirectCast(Ent, Curve)).ToString
            Case "Length3D" : Return SupExtCurve.Length3D(DirectCast(Ent, Curve)).ToString
            ' Late-bound, so this works for any entity that exposes a Point3d Position, not only
            ' one type.
            Case "NodeZ" : Return CType(CallByName(Ent, "Position", CallType.Get), Point3d).Z.ToString
            Case "StartPointZ" : Return DirectCast(Ent, Curve).StartPoint.Z.ToString
            ' Late-bound by name; a property that returns Nothing fails on ToString and is skipped
            ' by the caller.
            Case Else : Return CallByName(Ent, PrpNam, CallType.Get).ToString
        End Select
    End Function
    '
    ''' <summary>
    ''' Sets one of the properties the grid offers from text, as PropertyGet reads it; the lengths,
    ''' which no entity has as properties, throw.
    ''' </summary>
    Private Sub PropertySet(Ent As Entity, PrpNam As String, PrpVal As String)
        Select Case PrpNam
            Case "Color" : Ent.ColorIndex = CInt(PrpVal)
            Case "EndPointZ", "NodeZ", "StartPointZ"
                ' Drops the trailing Z to get the point property, for example "StartPointZ"
                ' becomes "StartPoint" and "EndPointZ" becomes "EndPoint".
                Dim PntNam As String = If(PrpNam = "NodeZ", "Position", PrpNam.Substring(0, PrpNam.Length - 1))
                Dim OldPnt As Point3d = CallByName(Ent, PntNam, CallType.Get)
                ' Only Z is replaced; X and Y are carried over from the current point.
                CallByName(Ent, PntNam, CallType.Set, New Point3d(OldPnt.X, OldPnt.Y, CDbl(PrpVal)))
            ' The text is handed to the late binder, which converts it to the property's type, for
            ' example "2.5" for Radius; text that cannot convert throws.
            Case Else : CallByName(Ent, PrpNam, CallType.Set, PrpVal)
        End Select
    End Sub
    '
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub
    '
    Private Sub FilLod_Click(sender As Object, e As EventArgs) Handles FilLod.Click
        ' Uses the same file description as FilSav, so layouts saved there can be picked here.
        DotNetSupp.GenDataGrid.FileLoad(WrkGrd, "EntData Property Exchange (*.opx)", "")
    End Sub
    '
    Private Sub FilSav_Click(sender As Object, e As EventArgs) Handles FilSav.Click
        DotNetSupp.GenDataGrid.FileSave(WrkGrd, "EntData Property Exchange (*.opx)")
    End Sub
    '
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '
        Dim Ctrl As Control
        '
        If DarkTheme(ActEdt) Then
            Ctrl = Me
            DotNetSupp.GenForms.SetDark(Ctrl, AppUseBlu)
        End If
        '
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Table names fill the combo; selecting the first below raises
            ' TblNam_SelectedIndexChanged, which fills the field column.
            Dim TblLst As List(Of String) = EntityData.TableList(ObjectId.Null)
            '
            TblNam.Items.AddRange(TblLst.ToArray)
            '
            TR.Commit()
        End Using
        '
        If TblNam.Items.Count > 0 Then TblNam.SelectedIndex = 0
        '
        Accept.Enabled = False
        ' Lets the form see key presses before its controls do.
        KeyPreview = True
        '
    End Sub
    '
    Private Sub RowAdd_Click(sender As Object, e As EventArgs) Handles RowAdd.Click
        DotNetSupp.GenDataGrid.RowAdd(WrkGrd)
    End Sub
    '
    Private Sub RowDel_Click(sender As Object, e As EventArgs) Handles RowDel.Click
        DotNetSupp.GenDataGrid.RowDelete(WrkGrd)
    End Sub
    '
    Private Sub SelObj_Click(sender As Object, e As EventArgs) Handles SelObj.Click
        '
        Dim Flt As SelectionFilter
        Dim Lst As List(Of TypedValue)
        Dim Msr As PromptSelectionResult
        '
        FormHide(ActEdt, Me, False)
        ActEdt.WriteMessage(vbLf & "DS> Select Objects ...")
        '
        Lst = New List(Of TypedValue)
        ' Group code 0 is the entity type; "*" matches every type, so the filter admits all
        ' objects.
        Lst.Add(New TypedValue(0, "*"))
        Flt = New SelectionFilter(Lst.ToArray)
        Msr = ActEdt.GetSelection(Flt)
        '
        If Msr.Status = PromptStatus.OK Then
            ' Replaces any earlier selection; a cancelled prompt keeps the previous ids and Accept
            ' state.
            OidLst = New List(Of ObjectId)(Msr.Value.GetObjectIds)
            Accept.Enabled = True
        End If
        '
        FormShow(ActEdt, Me, False)
        '
    End Sub
    '
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    '
    Private Sub TblNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TblNam.SelectedIndexChanged
        '
        WrkGrd.Rows.Clear()
        '
        Using TR As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Field names of the newly chosen table; rows were cleared above so no cell keeps a
            ' field that the new item list lacks.
            Dim DatLst As List(Of System.Data.DataColumn) = EntityData.FieldList(TblNam.Text)
            '
            Dim FldCmb As DataGridViewComboBoxColumn = WrkGrd.Columns("DatFld")
            FldCmb.Items.Clear()
            For Each ColDat As System.Data.DataColumn In DatLst
                FldCmb.Items.Add(ColDat.ColumnName)
            Next
            FldCmb.Sorted = True
            '
            TR.Commit()
        End Using
        '
        Dim PrpCmb As DataGridViewComboBoxColumn = WrkGrd.Columns("ObjPrp")
        PrpCmb.Items.Clear()
        ' Color, the Z entries and the lengths get special handling in PropertyGet/PropertySet;
        ' the rest are read and set by name.
        PrpCmb.Items.AddRange({"Color", "Diameter", "Elevation", "EndPointZ",
                               "Layer", "Length2D", "Length3D", "Linetype", "NodeZ",
                               "Radius", "StartPointZ", "Thickness"})
        '
    End Sub
    '
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        SupExtDataGrid.SendToBrowser(WrkGrd)
    End Sub
    '
    Private Sub WrkGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles WrkGrd.CurrentCellDirtyStateChanged
        If WrkGrd.IsCurrentCellDirty Then
            ' Commits a combo choice as soon as it is made, rather than when the cell loses focus,
            ' so the value is in the cell before Accept reads it.
            WrkGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
    '
    Private Sub WrkGrd_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles WrkGrd.RowsAdded
        ' Table choice is locked while rows exist, so every row's field stays one of the selected
        ' table's fields.
        TblNam.Enabled = IIf(WrkGrd.RowCount = 0, True, False)
    End Sub
    '
    Private Sub WrkGrd_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles WrkGrd.RowsRemoved
        ' Re-enables the table choice once the last row is removed.
        TblNam.Enabled = IIf(WrkGrd.RowCount = 0, True, False)
    End Sub
    '
End Class
