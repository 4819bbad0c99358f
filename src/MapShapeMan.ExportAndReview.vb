' Exports groups of drawing entities to shapefiles, reviews an existing shapefile, and saves the
' form's settings when it closes. On export, each group key in ExpDic names both the output file
' and the geometry type. The group's entity handles become rows of a DataTable, and the checked
' data-table and property columns from the tree are merged into it. Those rows feed both the shape
' geometry and the .dbf records. On review, the chosen file's field definitions fill RevFld, its
' geometry is drawn into DwgVue as overlay commands, its extents are collected in RevExt, and its
' records fill RevGrd.
Imports System.IO
Imports System.Windows.Forms
Imports DotNetSupp
Imports Teigha.Colors
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

#Region "Variables"

#Region "Local"

#End Region

#End Region

#Region "Methods"

#Region "Events"

#Region "Buttons"

    ''' <summary>
    ''' Handles everything for one export run inside a single transaction, which is committed only
    ''' after every group is processed. An exception leaves the Using block without a commit and
    ''' without closing the form.
    ''' </summary>
    Private Sub ExpPrc_Click(sender As Object, e As EventArgs) Handles ExpPrc.Click

        ' The checks run in order and the first failure sets the message, so only one problem is
        ' reported at a time.
        Dim ErrMsg As String = ""
        If Not Directory.Exists(ExpFol.Text) Then
            ErrMsg = "Invalid Output Folder Selected"
        ElseIf ExpLst.Items.Count = 0 Then
            ErrMsg = "No Source Grouping Designated"
        ElseIf ExpDic.Count = 0 Then
            ErrMsg = "Export Dictionary Not Initialized"
        End If
        ' Export proceeds only when none of the three checks above set a message.
        If GenStrings.IsInvalid(ErrMsg) Then
            ' The projection text is fetched once and written beside every shapefile produced in
            ' this run.
            Dim WktInfo As String = Project.WktInfo(Project.DwgCodeGet())
            ' The same map is passed to field analysis and then renames columns to their output
            ' field names as each record is written.
            Dim Translate As Dictionary(Of String, String) = TranslateDict()
            SupExtDictionary.SwapColumns(Translate)
            ' The progress range equals the group count, and it is bumped once per group,
            ' including groups that are skipped as locked or empty.
            SupExtEditor.ProgressInit(SupExtEditor.ActEdt(), "Processing:", ExpDic.Count)
            Using Trn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
                EntityData.TableList(ObjectId.Null)
                For Each Pair As KeyValuePair(Of String, List(Of ObjectId)) In ExpDic
                    Dim ObjIds As List(Of ObjectId) = Pair.Value
                    Dim GrpNam As String = Pair.Key.ToUpper
                    ' Selecting the group in the list shows the user which group is being
                    ' processed.
                    ExpLst.SelectedItem = GrpNam
                    SupExtEditor.SetStatus(SupExtEditor.ActEdt(), GrpNam)
                    ' Keys must look like "ROADS (3)": LHS=6 and RHS=8 give ShpTyp "(3)", GTyp 3
                    ' and GNam "ROADS". A key without "(" before ")" makes Substring throw.
                    Dim LHS As Integer = GrpNam.IndexOf("(")
                    Dim RHS As Integer = GrpNam.IndexOf(")")
                    Dim ShpTyp As String = GrpNam.Substring(LHS, RHS - LHS + 1)
                    Dim GTyp As Integer = CInt(GenStrings.Extract(ShpTyp, "(", ")"))
                    Dim GNam As String = GrpNam.Replace(ShpTyp, "").Trim
                    Dim ShpFil As String = ExpFol.Text & "\" & GNam & ".shp"
                    ' A locked file is reported and skipped, and the loop moves on to the next
                    ' group.
                    If GenSystem.FileInUse(ShpFil) Then
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error: File [" & GNam & "] Appears Locked (In Use) !!!", True)
                    ElseIf ObjIds.Count > 0 Then

                        '  Create Get DataTable & DataSet

                        Dim FldDat As New DataTable
                        ' The table name is the bare group name, without the type suffix.
                        FldDat.TableName = GNam
                        ' The Handle column is the join key; every later Select matches rows on
                        ' this uppercase hex text, so handle 255 becomes "FF".
                        FldDat.Columns.Add("Handle", GetType(String))
                        For Each ObjId As ObjectId In ObjIds
                            FldDat.Rows.Add({ObjId.Handle.Value.ToString("X")})
                        Next

                        '  Add Selected Column(s) from DataTable

                        Dim DatTbl As String = GroupToTable(GrpNam)
                        ' Data columns are merged only when the group maps to a table and the tree
                        ' holds exactly one "<GROUP>_DATA" node.
                        If GenStrings.IsValid(DatTbl) AndAlso ExpTre.Nodes(0).Nodes.Find(GrpNam & "_DATA", True).Length = 1 Then
                            Dim DatCol As New List(Of String)
                            Dim Data As DataTable = EntityData.GetDataTable(DatTbl, ObjIds, False)
                            For Each DatFld As DataColumn In Data.Columns
                                Dim ColNod As String = GrpNam & "_DATA_" & DatFld.ColumnName
                                Dim TreNod() As TreeNode = ExpTre.Nodes(0).Nodes.Find(ColNod, True)
                                ' A column is added only if its tree node is unique and checked
                                ' and its name is not already present. The first source to supply
                                ' a name wins, and Handle is never duplicated.
                                If TreNod.Length = 1 AndAlso TreNod(0).Checked AndAlso Not FldDat.Columns.Contains(DatFld.ColumnName) Then
                                    FldDat.Columns.Add(DatFld.ColumnName, DatFld.DataType)
                                    DatCol.Add(DatFld.ColumnName)
                                End If
                            Next
                            For Each DatRow As DataRow In Data.Rows
                                Dim Handle As String = CStr(DatRow("Handle"))
                                ' Rows from the source whose handle is not exactly one row of
                                ' FldDat are ignored.
                                Dim NewRows() As DataRow = FldDat.Select("Handle = '" & Handle & "'")
                                If NewRows.Length = 1 Then
                                    For Each ColNam As String In DatCol
                                        NewRows(0)(ColNam) = DatRow(ColNam)
                                    Next
                                End If
                            Next
                        End If

                        '  Add Selected Property/Column(s) from DataSet

                        Dim ObjDat As DataSet = ExtProperties.GetDataSet(ObjIds)
                        ' Property columns merge only when every object falls into one table.
                        ' Mixed object types are reported by table name, and the group still
                        ' exports without property columns.
                        If ObjDat.Tables.Count = 1 Then
                            Dim PrpCol As New List(Of String)
                            Dim FldTbl As DataTable = ObjDat.Tables(0)
                            For Each FldCol As DataColumn In FldTbl.Columns
                                Dim ColNod As String = GrpNam & "_PROP_" & FldCol.ColumnName
                                Dim TreNod() As TreeNode = ExpTre.Nodes(0).Nodes.Find(ColNod, True)
                                If TreNod.Length = 1 AndAlso TreNod(0).Checked AndAlso Not FldDat.Columns.Contains(FldCol.ColumnName) Then
                                    FldDat.Columns.Add(FldCol.ColumnName, FldCol.DataType)
                                    PrpCol.Add(FldCol.ColumnName)
                                End If
                            Next
                            For Each FldRow As DataRow In FldTbl.Rows
                                Dim Handle As String = CStr(FldRow("Handle"))
                                Dim NewRows() As DataRow = FldDat.Select("Handle = '" & Handle & "'")
                                If NewRows.Length = 1 Then
                                    For Each ColNam As String In PrpCol
                                        NewRows(0)(ColNam) = FldRow(ColNam)
                                    Next
                                End If
                            Next
                        Else
                            Dim TblNams As New List(Of String)
                            For Each Table As DataTable In ObjDat.Tables
                                TblNams.Add(Table.TableName)
                            Next
                            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error: [" & GrpNam & "] Multiple Object Types [" & GenStrings.Joined(TblNams, ",") & "]", True)
                        End If

                        '  Export Shapefile Extension

                        If FldDat.Columns.Contains("FeatId") And Not FldDat.Columns.Contains("FeatIdX") Then
                            FldDat.Columns("FeatId").ColumnName = "FeatIdX"
                        End If
                        ' Field definitions are derived from the final column set, so unchecked
                        ' columns never reach the .dbf.
                        Dim Fields As List(Of GenDataTable.DataField) = GenDataTable.FieldAnalyzeTable(FldDat, Translate, True)
                        Using Shape As New ShapeFile
                            ' The number parsed from the group key is used directly as the shape
                            ' type enum value.
                            Shape.Create(ShpFil, CType(GTyp, ShapeSupport.ShapeType))
                            Shape.AddFields(Fields)

                            For Each ObjId As ObjectId In ObjIds
                                Dim ObjEnt As Entity = ObjId.GetObject(OpenMode.ForRead)
                                ' Point codes write only the first point returned for the entity.
                                ' Polyline codes write the entity's whole point list as a single
                                ' part.
                                Select Case Shape.FileCode
                                    Case 1, 11, 21      '  Point
                                        Dim PntExt As List(Of Point3d) = SupExtEntity.Points(ObjEnt, -1)
                                        Shape.WritePoint(PntExt(0))
                                    Case 3, 5, 13, 15, 23, 25   '  Polyline
                                        Dim PntExt As List(Of Point3d) = SupExtEntity.Points(ObjEnt, -1)
                                        Shape.WritePoints(New List(Of List(Of Point3d))({PntExt}))
                                    Case 2, 4, 12, 14, 22, 24   '  Polygon
                                End Select
                                If FldDat IsNot Nothing Then
                                    ' When the handle has no unique row, RecDic stays empty and
                                    ' WriteData is still called for this entity.
                                    Dim RecDic As New Dictionary(Of String, String)
                                    Dim Handle As String = ObjId.Handle.Value.ToString("X")
                                    Dim HanRow() As DataRow = FldDat.Select("Handle = '" & Handle & "'")
                                    If HanRow.Length = 1 Then   '  Write Data from DataSet --> .DBF
                                        For Each DatCol As DataColumn In FldDat.Columns
                                            Dim ColNam As String = DatCol.ColumnName
                                            Dim ColVal As String = ""
                                            ' DBNull cells are written as empty text rather than
                                            ' skipped.
                                            If Not IsDBNull(HanRow(0)(ColNam)) Then
                                                ColVal = CStr(HanRow(0)(ColNam))
                                            End If
                                            ' Names are translated before being added, so two
                                            ' columns that translate to the same name make Add
                                            ' throw.
                                            If Translate.ContainsKey(ColNam) Then
                                                ColNam = Translate(ColNam)
                                            End If
                                            RecDic.Add(ColNam, ColVal)
                                        Next
                                    End If
                                    Shape.WriteData(RecDic)
                                End If
                            Next
                        End Using
                        ' The .prj file shares the shapefile's base name, so ROADS.shp gets
                        ' ROADS.prj.
                        If GenStrings.IsValid(WktInfo) Then
                            File.WriteAllText(Path.ChangeExtension(ShpFil, ".prj"), WktInfo)
                        End If
                    End If
                    ' DoEvents lets the list selection, status and progress repaint between
                    ' groups.
                    SupExtEditor.ProgressBump(SupExtEditor.ActEdt())
                    GenSystem.DoEvents()
                Next Pair
                ' The UI state is reset before the commit, and Close runs only after the commit
                ' succeeds.
                ExpLst.SelectedItem = Nothing
                SupExtEditor.SetStatus(SupExtEditor.ActEdt(), "")
                SupExtEditor.ProgressStop(SupExtEditor.ActEdt())
                Trn.Commit()
            End Using
            Close()
        Else
            ' Validation failures leave the form open with the form's caption as the message
            ' title.
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

#End Region '  "Buttons"

#Region "Revise Tab"


    ''' <summary>
    ''' Opens the selected file from RevDir and fills four views from it: the field-definition grid,
    ''' the overlay drawing, RevExt, and the record grid. Any errors collected by the reader are
    ''' echoed, followed by the load time.
    ''' </summary>
    Private Sub RevFil_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RevFil.SelectedIndexChanged
        ' The start time is kept for the elapsed-seconds echo at the end.
        Dim StrTim As Date = Now
        Dim ShpFil As String = RevFil.Text
        Dim FilNam As String = RevDir & "\" & ShpFil & ".shp"
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Loading [" & ShpFil.ToUpper & ".SHP] ... ", False)
        GenSystem.DoEvents()
        Using Shape As New ShapeFile
            Shape.EchoCmds = False
            Shape.Open(FilNam)
            Dim Flds As List(Of GenDataTable.DataField) = Shape.FieldList
            ' Every field attribute is stored as text, including length and decimals, so the
            ' definition grid shows them exactly as listed.
            Dim FldDat As New DataTable(ShpFil)
            FldDat.Columns.Add("Name", GetType(String))
            FldDat.Columns.Add("Type", GetType(String))
            FldDat.Columns.Add("Len", GetType(String))
            FldDat.Columns.Add("Dec", GetType(String))
            For Each ShpFld As GenDataTable.DataField In Flds
                Dim FldRow As DataRow = FldDat.Rows.Add()
                FldRow(0) = ShpFld.FldNam
                FldRow(1) = ShpFld.FldTyp
                FldRow(2) = ShpFld.FldLen
                FldRow(3) = ShpFld.FldDec
            Next
            RevFld.DataSource = FldDat
            ' Column 0 of the layout is auto-sized so the definition grid takes only the width its
            ' columns need.
            VueLyo.ColumnStyles(0).SizeType = SizeType.AutoSize
            RevFld.ScrollBars = ScrollBars.Vertical
            RevFld.AutoResizeColumns()
            GenPanel.ClearAll(DwgVue)

            ' The margin is added on every side of the view window; X extents 100 to 200 give a
            ' window from 97.5 to 202.5.
            Dim BMPCol As Double = 2.5
            Dim BakCol As Color = SystemColors.GradientActiveCaption
            Dim BMPNam As String = "255," & BakCol.R & "," & BakCol.G & "," & BakCol.B
            Dim OvLNam As String = "75," & BakCol.R & "," & BakCol.G & "," & BakCol.B

            GenPanel.ClearAll(DwgVue)
            GenPanel.SetWindow(DwgVue, Shape.Extents.MinPoint.X - BMPCol, Shape.Extents.MinPoint.Y - BMPCol, Shape.Extents.MaxPoint.X + BMPCol, Shape.Extents.MaxPoint.Y + BMPCol)
            GenPanel.RedrawAll(DwgVue)

            ' dBASE types map to column types. C becomes String capped at the field length, D
            ' becomes Date and L becomes Boolean. N or F with decimals becomes Double, otherwise
            ' Long when the length is over 5 (N 10.0) or Integer (N 4.0). Any other type letter
            ' gets no column, so its values are not shown.
            Dim FldTbl As New DataTable(ShpFil)
            For Each DbfFldDef As GenDataTable.DataField In Flds
                Select Case DbfFldDef.FldTyp
                    Case "C"
                        FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(String))
                        FldTbl.Columns(DbfFldDef.FldNam).MaxLength = DbfFldDef.FldLen
                    Case "D"
                        FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(Date))
                    Case "L"
                        FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(Boolean))
                    Case "N", "F"
                        If DbfFldDef.FldDec > 0 Then
                            FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(Double))
                        ElseIf DbfFldDef.FldLen > 5 Then
                            FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(Long))
                        Else
                            FldTbl.Columns.Add(DbfFldDef.FldNam, GetType(Integer))
                        End If
                End Select
            Next
            ' RevExt gets one entry per point record and one per line or polygon record that has
            ' parts. A record with no parts adds nothing, which shifts the later entries relative
            ' to the record index.
            RevExt.Clear()
            For InfPos As Integer = 0 To Shape.Count - 1
                Select Case Shape.FileType
                    Case ShapeSupport.ShapeType.Point, ShapeSupport.ShapeType.PointZ
                        Dim SHPPnt As Point3d = Shape.ReadPoint(InfPos)
                        ' Overlays are pipe-delimited command strings whose first letter selects
                        ' the kind. The last command carries RevSiz and the 1-based record number,
                        ' so record 0 is labelled "1".
                        GenPanel.AddOverlay(DwgVue, "S|" & "255|" & "255|0|0|0")
                        GenPanel.AddOverlay(DwgVue, "C|" & SHPPnt.X & "|" & SHPPnt.Y & "|2")
                        GenPanel.AddOverlay(DwgVue, "S|" & "255|" & "255|255|255|0")
                        GenPanel.AddOverlay(DwgVue, "A|" & SHPPnt.X & "|" & SHPPnt.Y & "|" & RevSiz.Text & "|" & (InfPos + 1).ToString)
                        ' A point contributes a zero-size extent at its own location.
                        RevExt.Add(New Extents2d(SHPPnt.X, SHPPnt.Y, SHPPnt.X, SHPPnt.Y))
                    Case ShapeSupport.ShapeType.Polyline, ShapeSupport.ShapeType.Polygon, ShapeSupport.ShapeType.PolylineZ, ShapeSupport.ShapeType.PolygonZ
                        ' A single extent accumulates over all parts of the record, so multi-part
                        ' shapes get one combined box.
                        Dim ShpExt As New Teigha.DatabaseServices.Extents3d
                        '  Draw Polyline & Calc Shape Extents
                        GenPanel.AddOverlay(DwgVue, "S|" & "255|" & "45|" & "174|" & "242|" & "0")
                        Dim PntLst As List(Of List(Of Point3d)) = Shape.ReadPoints(InfPos)
                        If PntLst.Count > 0 Then
                            For Each PntExt As List(Of Point3d) In PntLst
                                ' Two-point parts are sent as a single "L" segment. Longer parts
                                ' become one "P" list of x,y pairs rounded to 3 places, so
                                ' (1,2),(3,4),(5,6) gives "P|1,2|3,4|5,6" with no trailing
                                ' separator.
                                If PntExt.Count = 2 Then
                                    GenPanel.AddOverlay(DwgVue, "L|" & PntExt(0).X & "|" & PntExt(0).Y & "|" & PntExt(1).X & "|" & PntExt(1).Y)
                                Else
                                    Dim ShpPtl As String = "P|"
                                    For SegPos As Integer = 0 To PntExt.Count - 1
                                        ShpPtl &= GenDouble.RoundTo(PntExt(SegPos).X, 3) & "," & GenDouble.RoundTo(PntExt(SegPos).Y, 3)
                                        ShpPtl &= IIf(SegPos < PntExt.Count - 1, "|", "")
                                    Next
                                    GenPanel.AddOverlay(DwgVue, ShpPtl)
                                End If
                                For Idx As Integer = 0 To PntExt.Count - 1
                                    ShpExt.AddPoint(PntExt(Idx))
                                Next
                            Next
                            RevExt.Add(SupExtExtents3d.To2D(ShpExt))
                        End If
                    Case 2, 4, 12, 14
                End Select
                ' Every column name must be a key in the record dictionary, or the lookup throws.
                ' Values that fail the validity test leave the cell DBNull.
                Dim RecDic As Dictionary(Of String, String) = Shape.ReadData(InfPos)
                Dim NewRec As DataRow = FldTbl.Rows.Add()
                For Each DbfCol As DataColumn In FldTbl.Columns
                    If GenStrings.IsValid(RecDic(DbfCol.ColumnName)) Then
                        ' Boolean and date text is parsed explicitly. Other values are assigned as
                        ' strings and left to DataTable conversion into String, Double, Long or
                        ' Integer, which throws on text that does not convert.
                        Select Case DbfCol.DataType.Name
                            Case "Boolean"
                                NewRec(DbfCol.ColumnName) = GenStrings.ToBoolean(RecDic(DbfCol.ColumnName))
                            Case "DateTime"
                                NewRec(DbfCol.ColumnName) = GenDateTime.DateFromString(RecDic(DbfCol.ColumnName))
                            Case Else
                                NewRec(DbfCol.ColumnName) = RecDic(DbfCol.ColumnName)
                        End Select
                    End If
                Next
            Next
            GenPanel.RedrawAll(DwgVue)
            ' IsInit is true only while the grid is rebound and its row headers are written.
            IsInit = True
            RevGrd.SuspendLayout()
            RevGrd.DataSource = FldTbl
            RevGrd.AutoResizeColumns()
            RevGrd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            RevGrd.EnableHeadersVisualStyles = False
            ' Headers and tags hold the zero-based row index, so header "0" is the shape labelled
            ' "1" in the drawing.
            For Each Row As DataGridViewRow In RevGrd.Rows
                Row.HeaderCell.Value = Row.Index.ToString
                Row.Tag = Row.Index
            Next
            RevGrd.ResumeLayout()
            ' Clearing the current cell leaves no row selected after the load.
            RevGrd.CurrentCell = Nothing
            IsInit = False
            GenSystem.DoEvents()

            '  Report Errors

            Dim ErrLst As List(Of String) = Shape.ErrorList
            If ErrLst.Count <> 0 Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Errors: " & Path.GetFileNameWithoutExtension(FilNam), True)
                For Each ErrStr As String In ErrLst
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "  " & ErrStr, True)
                Next
            End If
        End Using
        ' The elapsed time is shown to four decimals, for example "0.2500 Seconds".
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Loading [" & ShpFil.ToUpper & ".SHP] ... " & Now.Subtract(StrTim).TotalSeconds.ToString("0.0000 Seconds"), True)
        GenSystem.DoEvents()
    End Sub


#End Region '  "Revise Tab"

#End Region '  "Events"

#End Region '  "Methods"

#Region "System"

    ''' <summary>
    ''' Persists the layout, folder, option and review settings under the "MapWorks" key for ObjKey.
    ''' It runs on every close, including after a successful export and on Escape.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VerSpl", VerSpl.Panel1.Width)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpFol", ImpFol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpHyp", ImpHyp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpGrp", ImpGrp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ImpUpd", ImpUpd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpChd", ExpChd.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpChp", ExpChp.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpChl", ExpChl.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ExpNum", ExpNum.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LabSiz", RevSiz.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "RevSpl", RevSpl.Panel1.Height)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomBuf", RevZom.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TabPag", TabCon.SelectedTab.Name)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TrnSmt", TrnSmt)
    End Sub

    ''' <summary>
    ''' Escape closes the form. That close goes through FormClosing, so the settings are saved then
    ''' too.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

#End Region '  "System"

End Class
