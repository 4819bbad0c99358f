' Lists the cross-section polylines attached to a chosen alignment and draws one section view per
' station from the rows the user ticks. Picking an alignment fills the grid and the station list
' StaLst. CalcRange then takes the offset extents from the ticked rows, and HorInt_Validated
' rounds them into the grid left and right boxes. Accept reads those boxes, erases matching block
' definitions and draws every view inside one transaction. Settings are read from the registry on
' Load and written back on FormClosing.
Imports Teigha.Colors
Imports Teigha.Runtime
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.GraphicsInterface

Imports Bricscad.ApplicationServices
Imports Bricscad.EditorInput

Imports DotNetSupp

Public Class SecGenerate
    ''' <summary>
    ''' Smallest begin offset and largest end offset over the ticked rows, set by CalcRange and
    ''' rounded for display by HorInt_Validated.
    ''' </summary>
    Private MaxLft As Double
    Private MaxRgt As Double
    ''' <summary>
    ''' Station values shared by AliLst_SelectedIndexChanged, which builds and sorts the list, and
    ''' Accept_Click, which draws one view per entry.
    ''' </summary>
    Private StaLst As New List(Of Double)
    ''' <summary>
    ''' Selected alignment info; its HorOid is used to project section vertices to station and
    ''' offset.
    ''' </summary>
    Private AliInf As Alignments.AlignInfo

    Private ObjKey As String = "SecGenVue"

    ''' <summary>
    ''' Draws only when the grid has rows; otherwise it shows a message and the form stays open.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If SecGrd.RowCount > 0 Then
            Using SecTrn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                Call ModelSpace(ActDbs, OpenMode.ForWrite)
                '
                Dim StrLst As List(Of String) = BlockList(ActDbs, False, False)
                For Each BlkNam As String In StrLst
                    ' The trailing space keeps alignment "A1" from matching blocks named "A10 …";
                    ' it is the same prefix that AliSec is built with below.
                    If BlkNam.StartsWith(AliLst.Text & " ") Then
                        Dim BlkRec As BlockTableRecord = BlockRecByName(ActDbs, BlkNam, OpenMode.ForWrite)
                        ' The length check must come before Substring(0, 16), which would throw on
                        ' shorter comments.
                        If BlkRec.IsErased = False AndAlso BlkRec.Comments.Length >= 16 AndAlso BlkRec.Comments.Contains(",") AndAlso IsNumeric(BlkRec.Comments.Substring(0, 16)) Then
                            BlkRec.Erase()
                        End If
                    End If
                Next
                '
                Call BlockAudit(ActDbs)
                '
                Call LayerAdd(ActDbs, GrdLay.Text, 8)
                '
                Call LayerAdd(ActDbs, TxtLay.Text, 8)
                '
                Call ProgressInit(ActEdt, "Processing: ", StaLst.Count)
                ' Groups the ticked rows whose station lies within 0.1 of this station, and
                ' collects their lowest and highest elevations for the view's vertical extent.
                For Each AliSta As Double In StaLst
                    Dim SecLst As New List(Of Integer)
                    Dim MinLvl As Double = Double.MaxValue
                    Dim MaxLvl As Double = Double.MinValue
                    For SecRow As Integer = 0 To SecGrd.RowCount - 1
                        ' Grid stations were already snapped to StaLst values, so the tolerance
                        ' only absorbs small rounding differences.
                        If SecGrd.Item(0, SecRow).Value = True AndAlso FuzzEqual(SecGrd.Item(1, SecRow).Value, AliSta, 0.1) = True Then
                            SecLst.Add(SecRow)
                            MinLvl = Math.Min(MinLvl, SecGrd.Item(5, SecRow).Value)
                            MaxLvl = Math.Max(MaxLvl, SecGrd.Item(6, SecRow).Value)
                        End If
                    Next
                    '
                    If SecLst.Count > 0 Then
                        ' The lower corner passes the vertical interval negated and the upper
                        ' corner passes it positive, so the grid's vertical bounds are snapped to
                        ' that interval on each side.
                        Dim BegPnt As New Point3d(GenStrings.ToDouble(GrdLft.Text), RoundBy(MinLvl, -GenStrings.ToDouble(VerInt.Text)), 0.0)
                        Dim EndPnt As New Point3d(GenStrings.ToDouble(GrdRgt.Text), RoundBy(MaxLvl, +GenStrings.ToDouble(VerInt.Text)), 0.0)
                        '
                        Dim AliSec As String = AliLst.Text & " " & Format(AliSta, AliStaFmt)
                        '
                        Call DrawInit(AliSec, GenStrings.ToDouble(VerScl.Text))
                        '
                        Call DrawSetParms(GrdLay.Text, TxtLay.Text, GenStrings.ToDouble(TxtHgt.Text))
                        '
                        Call DrawGrid(AliSec, BegPnt, EndPnt, New Point3d(GenStrings.ToDouble(HorInt.Text), GenStrings.ToDouble(VerInt.Text), 0.0))
                        '
                        Call DrawLabel(AliSec, Format(AliSta, AliStaFmt), New Point3d(0, BegPnt.Y - (GenStrings.ToDouble(TxtHgt.Text) * 3.5), 0.0), GenStrings.ToDouble(TxtHgt.Text) * 2, 2, 0.0)
                        '
                        For Each SecRow As Integer In SecLst
                            ' The ObjectId was stored in column 0's Tag when the row was added.
                            Dim SecOid As ObjectId = SecGrd.Item(0, SecRow).Tag
                            Dim SecBeg As Double = SecGrd.Item(3, SecRow).Value
                            Dim SecPll As Polyline3d = SecOid.GetObject(OpenMode.ForRead)
                            Dim SecPnts As New List(Of Point2d)
                            ' Each vertex is projected onto the horizontal alignment, with Y
                            ' passed before X. Points that StationOffset rejects are dropped, and
                            ' the rest become (offset, elevation) pairs.
                            For Each VecPnt As Point3d In SupExtCurve.Points(SecPll)
                                Dim PntSta As Double
                                Dim PntOff As Double
                                If StationOffset(AliInf.HorOid, VecPnt.Y, VecPnt.X, PntSta, PntOff) = True Then
                                    SecPnts.Add(New Point2d(PntOff, VecPnt.Z))
                                End If
                            Next
                            ' The profile keeps the colour and linetype shown for the source
                            ' polyline.
                            Call DrawView(AliSec, SecPnts, ColorShown(SecPll), ObjectId.Null, LtypeShown(SecPll))
                        Next
                    End If
                    ' Bumped once per station, including stations with no ticked rows, so the
                    ' count matches the StaLst.Count given to ProgressInit.
                    Call ProgressBump(ActEdt)
                Next
                Call ProgressStop(ActEdt)
                '
                SecTrn.Commit()
            End Using
            ' Reached only after the commit.
            Close()
        Else
            MsgBox("No Section Series Defined", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each alignment change rebuilds the grid and StaLst from scratch.
    ''' </summary>
    Private Sub AliLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AliLst.SelectedIndexChanged
        SecGrd.Rows.Clear()
        StaLst.Clear()
        '
        Using AliTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            '
            AliInf = Alignments.GetInfo(AliLst.Text)
            '
            If AliInf.HorOid.IsValid = True Then
                CenBeg.Text = Format(AliInf.BegSta, AliStaFmt)
                '
                If HasAppId(ActDbs, "DSMW_SECSRC") = True Then
                    Dim SecLst As List(Of ObjectId) = GetAllSectionIds(AliInf.HorOid)
                    '
                    If SecLst.Count > 0 Then
                        Dim LstSta As Double = 0.0
                        Call ProgressInit(ActEdt, "Evaluating", SecLst.Count)
                        For Each SecOid As ObjectId In SecLst
                            Dim SecInf As SectionInfo = GetSectionInfo(SecOid.GetObject(OpenMode.ForRead), True)
                            ' A station within 0.11 of an existing entry takes that entry's value,
                            ' so both rows share one view. For example, 100.08 becomes 100.0 when
                            ' 100.0 is already listed.
                            LstSta = RoundTo(SecInf.StaVal, 1)
                            If StaLst.Count > 0 Then
                                Dim ClsVal As Double = Closest(StaLst, SecInf.StaVal, False)
                                If Math.Abs(ClsVal - SecInf.StaVal) < 0.11 Then LstSta = ClsVal
                            End If
                            SecGrd.Rows.Add(New Object() {True,
                                                          LstSta,
                                                          SecInf.SerNam,
                                                          SecInf.BegOfs,
                                                          SecInf.EndOfs,
                                                          SecInf.MinElv,
                                                          SecInf.MaxElv})
                            '
                            SecGrd.Item(0, SecGrd.RowCount - 1).Tag = SecOid
                            ' The list is sorted only after every section has been read.
                            Call GenDouble.CheckAdd(StaLst, LstSta)
                            Call ProgressBump(ActEdt)
                        Next
                        Call ProgressStop(ActEdt)
                        '
                        StaLst.Sort()
                    End If
                End If
                ' Enabled whenever the horizontal id is valid, even with no sections; Accept_Click
                ' then checks the row count.
                Accept.Enabled = True
            End If
            '
            AliTrn.Commit()
            ' Runs after the transaction commits, once rows exist, so the sort and the extents see
            ' the full grid.
            Call SortStations(System.ComponentModel.ListSortDirection.Ascending)
            Call CalcRange()
        End Using
    End Sub

    ''' <summary>
    ''' Sorts the rows by station value, not by its formatted text (0+00.00), which Mono's grid would parse.
    ''' </summary>
    Private Sub SortStations(SrtDir As System.ComponentModel.ListSortDirection)
        ' The sign flips the comparison on column 1, which is read as Double, so the direction
        ' reverses without a second comparer.
        Dim SrtSgn As Integer = If(SrtDir = System.ComponentModel.ListSortDirection.Ascending, 1, -1)
        SecGrd.Sort(Comparer(Of Object).Create(Function(RowOne, RowTwo) SrtSgn * CDbl(RowOne.Cells(1).Value).CompareTo(CDbl(RowTwo.Cells(1).Value))))
        SecSta.HeaderCell.SortGlyphDirection = If(SrtSgn = 1, SortOrder.Ascending, SortOrder.Descending)
    End Sub

    Private Sub SecGrd_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles SecGrd.ColumnHeaderMouseClick
        ' Toggles based on the current glyph, so the first click on an unsorted column sorts
        ' ascending.
        If e.ColumnIndex = SecSta.Index Then Call SortStations(If(SecSta.HeaderCell.SortGlyphDirection = SortOrder.Ascending, System.ComponentModel.ListSortDirection.Descending, System.ComponentModel.ListSortDirection.Ascending))
    End Sub

    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated
        ' Rebuilds both grid boxes from MaxLft and MaxRgt whenever the horizontal interval is
        ' edited; CalcRange also calls it directly.
        GrdLft.Text = RoundBy(MaxLft, -GenStrings.ToDouble(HorInt.Text)).ToString("0.00")
        GrdRgt.Text = RoundBy(MaxRgt, +GenStrings.ToDouble(HorInt.Text)).ToString("0.00")
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved values are the raw box texts, read back unchanged on the next Load.
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        Call GenRegistry.RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Theme follows the editor's dark setting.
        If ActEdt.DarkTheme = True Then Call SetDark(Me, AppUseBlu)
        '
        If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text
        '
        HorInt.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")
        ' The second string is the default used when no value is stored.
        VerInt.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")
        VerScl.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0")
        GrdLay.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")
        TxtLay.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")
        TxtHgt.Text = GenRegistry.RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")
        '
        Using AliTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' This local shadows the combo box, hence the explicit Me.AliLst below.
            Dim AliLst As List(Of String) = Alignments.GetList
            If AliLst.Count > 0 Then
                Me.AliLst.Items.AddRange(AliLst.ToArray)
                ' Setting the index raises SelectedIndexChanged, which fills the grid for the
                ' first alignment.
                Me.AliLst.SelectedIndex = 0
            End If
            ' Both layer boxes get the same layer list.
            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            Call GrdLay.Items.AddRange(LayLst.ToArray)
            Call TxtLay.Items.AddRange(LayLst.ToArray)
            AliTrn.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Recomputes the extents after a checkbox toggle.
    ''' </summary>
    Private Sub SecGrd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles SecGrd.CellContentClick
        Call CalcRange()
    End Sub

    Private Sub SecGrd_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles SecGrd.CurrentCellDirtyStateChanged
        ' Commits a checkbox edit at once, so the CellContentClick handler reads the new value
        ' rather than the old one.
        If (SecGrd.IsCurrentCellDirty) Then SecGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        Call ActEdt.ShowHelp(ObjKey)
    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        Dim DatGrd As DataGridView = SecGrd
        ' Copy receives a local reference to the grid, which is then assigned back to SecGrd.
        Call GenDataGrid.Copy(DatGrd)
        SecGrd = DatGrd
    End Sub

    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        Call SupExtDataGrid.SendToExcel(SecGrd, False)
    End Sub

    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrPrt.Click
        Call SupExtDataGrid.SendToBrowser(SecGrd)
    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        Call SendToFile(SecGrd)
    End Sub

    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        Call SendToTable(SecGrd)
    End Sub

    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        Call SupExtDataGrid.SendToWord(SecGrd, False)
    End Sub

    ''' <summary>
    ''' Scans only the ticked rows for the offset and elevation extents, and does nothing when the
    ''' grid is empty.
    ''' </summary>
    Private Sub CalcRange()
        If SecGrd.RowCount > 0 Then
            MaxLft = Double.MaxValue
            MaxRgt = Double.MinValue
            Dim MinEle As Double = Double.MaxValue
            Dim MaxEle As Double = Double.MinValue
            For SecRow As Integer = 0 To SecGrd.RowCount - 1
                If SecGrd.Item(0, SecRow).Value = True Then
                    MaxLft = Math.Min(MaxLft, SecGrd.Item(3, SecRow).Value)
                    MaxRgt = Math.Max(MaxRgt, SecGrd.Item(4, SecRow).Value)
                    MinEle = Math.Min(MinEle, SecGrd.Item(5, SecRow).Value)
                    MaxEle = Math.Max(MaxEle, SecGrd.Item(6, SecRow).Value)
                End If
            Next
            ' Shown as "min>max", for example "12.30>15.80".
            ElvRng.Text = Format(MinEle, "0.00") & ">" & Format(MaxEle, "0.00")
            ' Called with Nothing arguments to refresh GrdLft and GrdRgt from the new MaxLft and
            ' MaxRgt.
            Call HorInt_Validated(Nothing, Nothing)
        End If
    End Sub

End Class
