Imports System.IO
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports DotNetSupp

Partial Public Class MapShapeMan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the import folder. Each .shp file becomes one checked grid row and one field table in
    ''' ImpDat, and both are keyed by the file name. ImpPrc later reads the rows, their Tag paths
    ''' and these tables. ShpLst is kept on the form because ImpGrd_RowEnter compares the grid's row
    ''' count against it before looking up a table.
    ''' </summary>
    Private Sub ImpFil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImpFil.Click
        If Directory.Exists(ImpFol.Text) Then
            ShpLst = New List(Of String)(Directory.GetFiles(ImpFol.Text, "*.shp"))
            ' A folder that exists but holds no .shp files leaves the grid and ImpDat as they
            ' were, and nothing is echoed.
            If ShpLst.Count > 0 Then
                ' This is the start time for the elapsed seconds echoed once the folder is loaded.
                Dim TmeStr As Date = Now()
                ' This drops the final character, so the folder text must end with a separator.
                ' The same is assumed for DwgFol at the settings path. An empty folder text never
                ' gets here, because Directory.Exists is false for it.
                Dim FolNam As String = GenStrings.SplitLast(ImpFol.Text.Substring(0, ImpFol.Text.Length - 1), "\")
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Loading Folder [" & FolNam & "] ... ", False)
                ' Pumps messages so the echo shows before the load loop blocks the UI.
                GenSystem.DoEvents()
                ' The grid and the data set are replaced together, so each row's Tag and name line
                ' up with the tables built in this pass.
                ImpGrd.Rows.Clear()
                ' A new DataSet is needed because Tables.Add throws on a name already present, and
                ' a reload would add every file's table again.
                ImpDat = New DataSet
                ImpDat.DataSetName = GenDateTime.DateTimeKey(Nothing)
                For Each ShpPth As String In ShpLst
                    Dim FilNam As String = Path.GetFileNameWithoutExtension(ShpPth)
                    ' The Using block disposes each ShapeFile once its row and field table are
                    ' filled, so only one file is open at a time.
                    Using InpFil As New ShapeFile
                        InpFil.EchoCmds = False
                        ' Open must come before FileType, FileCode, Count and FieldList are read
                        ' below.
                        InpFil.Open(ShpPth)
                        '
                        Dim TypTxt As String = InpFil.FileType.ToString & " (" & InpFil.FileCode & ")"
                        ' ObjectType sets the default drawing type. For example, a file type of 5
                        ' gives "Polyline2d" and 15 gives "Polyline3d". A type it does not list
                        ' gives an empty string, and ImpPrc creates nothing for that row until the
                        ' user picks a type.
                        Dim TypDwg As String = ObjectType(InpFil.FileType)
                        '
                        Dim RowIdx As Integer = ImpGrd.Rows.Add
                        Dim ImpRow As DataGridViewRow = ImpGrd.Rows.Item(RowIdx)
                        '
                        ImpRow.Cells(ChkCol.Index).Value = True
                        ' The upper-cased name is later used as the table key, data key and group
                        ' name. DataSet table lookup still finds the original-case table when only
                        ' one name matches ignoring case.
                        ImpRow.Cells(FilCol.Index).Value = FilNam.ToUpper
                        ' Count is the file's record count. ImpPrc walks the records from 0 to
                        ' Count - 1.
                        ImpRow.Cells(CntCol.Index).Value = InpFil.Count
                        ' For a file whose type is code 5, the type text reads as the type name
                        ' followed by "(5)".
                        ImpRow.Cells(TypCol.Index).Value = TypTxt
                        ImpRow.Cells(DrwCol.Index).Value = TypDwg
                        '
                        ImpRow.Tag = ShpPth
                        '
                        Dim FldLst As List(Of GenDataTable.DataField) = InpFil.FieldList
                        '
                        Dim ShpTab As DataTable = ImpDat.Tables.Add(FilNam)
                        ' Column order is relied on by index. Column 0 is the include flag, 1 the
                        ' field name and 2 the dBase type code.
                        ShpTab.Columns.Add("*", GetType(Boolean))
                        ShpTab.Columns.Add("Name", GetType(String))
                        ShpTab.Columns.Add("Type", GetType(String))
                        ' Len and Dec are kept as text for display only. ImpPrc reads just the
                        ' flag, the name and the type code.
                        ShpTab.Columns.Add("Len", GetType(String))
                        ShpTab.Columns.Add("Dec", GetType(String))
                        '
                        Dim PrpStr As String = ""
                        '
                        For Each FldVar As GenDataTable.DataField In FldLst
                            ' Each field is included by default. Clearing the flag in FldGrd keeps
                            ' the field out of the data definition that ImpPrc builds.
                            Dim FldRow As DataRow = ShpTab.Rows.Add
                            FldRow(0) = True
                            FldRow(1) = FldVar.FldNam
                            ' This one-letter dBase code is mapped to a data type in ImpPrc. Only
                            ' F, N and C have a mapping there.
                            FldRow(2) = FldVar.FldTyp
                            FldRow(3) = FldVar.FldLen
                            FldRow(4) = FldVar.FldDec
                            '
                            If FldVar.FldNam.ToUpper.Contains("POINT") AndAlso TypDwg = "CogoPoint" Then
                                ' A newline is added only when text already exists, so the result
                                ' has one "Key:[Field]" entry per line. For a CogoPoint file with
                                ' fields POINTNO and LAYER, the text is "Number:[POINTNO]", a
                                ' newline, then "Layer:[LAYER]".
                                PrpStr &= IIf(GenStrings.IsValid(PrpStr), Environment.NewLine, "")
                                PrpStr &= "Number:[" & FldVar.FldNam & "]"
                            End If
                            If FldVar.FldNam.ToUpper.Contains("DESC") AndAlso TypDwg = "FeatureLine" Then
                                PrpStr &= IIf(GenStrings.IsValid(PrpStr), Environment.NewLine, "")
                                PrpStr &= "Description:[" & FldVar.FldNam & "]"
                            End If
                            ' The name match ignores case and is a substring test, so fields named
                            ' ELEV, ELEVATION or Z_ELEV all qualify on a Polyline2d row.
                            If FldVar.FldNam.ToUpper.Contains("ELEV") AndAlso TypDwg = "Polyline2d" Then
                                PrpStr &= IIf(GenStrings.IsValid(PrpStr), Environment.NewLine, "")
                                PrpStr &= "Elevation:[" & FldVar.FldNam & "]"
                            End If
                            ' A Layer entry is added for every drawing type, once for each field
                            ' whose name contains LAYER. Two such fields give two Layer lines.
                            If FldVar.FldNam.ToUpper.Contains("LAYER") Then
                                PrpStr &= IIf(GenStrings.IsValid(PrpStr), Environment.NewLine, "")
                                PrpStr &= "Layer:[" & FldVar.FldNam & "]"
                            End If
                        Next
                        '
                        ImpRow.Cells(PrpCol.Index).Value = PrpStr
                    End Using
                Next
                ' Clearing the current cell leaves the grid with no row entered after loading.
                ImpGrd.CurrentCell = Nothing
                '
                ImpGrd.AutoResizeColumns()
                '
                Dim SetNam As String = DwgFol.Text & "Settings.smi"
                ' Saved settings are applied only after every row and field table exists.
                If File.Exists(SetNam) Then ImportLoadSet(SetNam)
                '
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Loading Folder [" & FolNam & "] ... " & Now.Subtract(TmeStr).TotalSeconds.ToString("0.0000 Seconds"), True)
                ' This pumps messages again so the finished echo with its timing shows before
                ' control returns.
                GenSystem.DoEvents()
                '
            End If
        Else
            ' This message appears only when the folder path itself is missing.
            MsgBox("Designated Import Folder Does Not Exist !!!")
        End If
    End Sub

    ''' <summary>
    ''' PrpNam is a single list shared by all rows. It holds the property names that suit the
    ''' drawing type most recently changed in any row.
    ''' </summary>
    Private Sub ImpGrd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ImpGrd.CellValueChanged
        ' Rebuilds the property names offered for the row whose drawing type changed. Layer is
        ' always offered.
        If e.RowIndex > -1 AndAlso e.ColumnIndex = DrwCol.Index Then
            PrpNam.Items.Clear()
            PrpNam.Items.Add("Layer")
            ' MultiLine, Parcel, Point, Spline and any unlisted value get nothing beyond Layer.
            Select Case ImpGrd.Item(DrwCol.Index, e.RowIndex).Value
                Case "Catchment"
                    PrpNam.Items.Add("Name")
                    PrpNam.Items.Add("Description")
                Case "CogoPoint"
                    PrpNam.Items.Add("Number")
                Case "FeatureLine"
                    PrpNam.Items.Add("Name")
                    PrpNam.Items.Add("Description")
                Case "MultiLine"
                Case "Parcel"
                Case "Point"
                Case "Polyline2d"
                    PrpNam.Items.Add("Elevation")
                    PrpNam.Items.Add("Width")
                Case "Polyline3d"
                    PrpNam.Items.Add("Elevation")
                    PrpNam.Items.Add("Width")
                Case "Spline"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This shows the entered row's field table in FldGrd and fills PrpVal with its field names,
    ''' ready to build property text.
    ''' </summary>
    Private Sub ImpGrd_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ImpGrd.RowEnter
        ' RowEnter fires while rows are still being added, before that row's field table exists.
        ' Waiting until the grid holds every file keeps the table lookup from failing.
        If ImpGrd.RowCount = ShpLst.Count Then
            ' Before any folder is loaded ImpDat holds no tables, and the lookup below would find
            ' nothing to bind.
            If ImpDat.Tables.Count > 0 Then
                '
                Dim ShpNam As String = Path.GetFileNameWithoutExtension(CStr(ImpGrd.Rows(e.RowIndex).Tag))
                ' Binding FldGrd to the DataTable means a change to the include flag there is
                ' written straight into the table that ImpPrc reads.
                FldGrd.DataSource = ImpDat.Tables(ShpNam)
                '
                FldGrd.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Starting at 1 leaves column 0, the include flag, as the only editable column.
                For Idx As Integer = 1 To FldGrd.ColumnCount - 1
                    FldGrd.Columns(Idx).ReadOnly = True
                Next
                '
                PrpVal.Items.Clear()
                ' Each field name is offered once, in table order. A field named ELEV appears as
                ' "[ELEV]".
                For Idx As Integer = 0 To FldGrd.RowCount - 1
                    ' Values are bracketed to match the [Field] form used in the property text.
                    PrpVal.Items.Add("[" & FldGrd.Item(1, Idx).Value & "]")
                Next
                '
            End If
            '
            ImportMainToGrid()
        End If
    End Sub

    Private Sub ImpGrd_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpGrd.SelectionChanged
        ' This refreshes only when exactly one row is selected. A multi-row selection leaves the
        ' panel as it was.
        If ImpGrd.SelectedRows.Count = 1 Then ImportMainToGrid()
    End Sub

    ''' <summary>
    ''' Builds drawing objects from every checked row in one transaction. For each file, the checked
    ''' fields are defined under a data key. Each record is then read, one or more entities are
    ''' created according to the row's drawing type, and the record's layer and data are attached to
    ''' them. Groups are optionally made afterward. The form closes once the run finishes.
    ''' </summary>
    Private Sub ImpPrc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImpPrc.Click
        Dim ErrMsg As String = ""
        '
        Dim TmeBeg As Date = Now()
        '
        Dim PntNum As New List(Of Integer)
        ' Keys look like "ROADS (03)". Add throws if two checked rows give the same name and file
        ' code.
        Dim ObjIds As New Dictionary(Of String, List(Of ObjectId))
        ' When TrnGrd lists the same source twice, the first row wins. An empty grid gives an
        ' empty dictionary, and no field is renamed.
        Dim TrnDic As Dictionary(Of String, String) = TranslateDict()
        ' The current layer is read once and used wherever no Layer mapping is given.
        Dim DwgLay As String = CStr(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CLAYER"))
        '
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Processing Folder ... ", False)
        ' Pumping messages here lets the start echo show before the long loop runs.
        GenSystem.DoEvents()
        '
        Using DwgTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction()
            ' Model space is opened for write once and every new entity is appended to it. Nothing
            ' takes effect until the single Commit at the end. If an exception occurs first, the
            ' Using block disposes the transaction without committing it.
            Dim DwgMod As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
            For RowIdx As Integer = 0 To ImpGrd.RowCount - 1
                ' Unchecked rows are skipped entirely. They get no data key, no fields and no
                ' group.
                If ImpGrd.Item(ChkCol.Index, RowIdx).Value = True Then
                    ' This is the full path stored in the row's Tag when the folder was loaded.
                    Dim ShpPth As String = ImpGrd.Rows(RowIdx).Tag
                    ' The upper-cased name serves as the data key name, the table lookup key and
                    ' the start of the group name.
                    Dim ShpNam As String = ImpGrd.Item(FilCol.Index, RowIdx).Value
                    '
                    Dim DwgTyp As String = ImpGrd.Item(DrwCol.Index, RowIdx).Value
                    '
                    Dim PrpStr As String = ImpGrd.Item(PrpCol.Index, RowIdx).Value
                    ' PrpDic turns the row's property lines into keys such as Number, Description,
                    ' Name, Elevation, Width and Layer. The per-type branches below read these
                    ' keys.
                    Dim PrpDic As Dictionary(Of String, String) = ImportPropToDict(PrpStr)
                    '
                    Dim DatKey As String = EntityData.SetDataInit(ShpNam, PropCodes(DwgTyp))
                    '
                    Dim TabDat As DataTable = ImpDat.Tables(ShpNam)
                    ' One field is defined for each row still flagged in column 0, in table order.
                    For Each DatRow As DataRow In TabDat.Rows
                        If DatRow(0) = True Then
                            Dim FldNam As String = DatRow(1)
                            ' The same translation is applied to the record data below, so field
                            ' definitions and stored values share names.
                            If TrnDic.ContainsKey(FldNam) Then FldNam = TrnDic(FldNam)
                            ' FldVar carries the data type name, and it stays empty for codes
                            ' other than F, N and C.
                            Dim FldVar As String = ""
                            Dim FldTyp As String
                            ' dBase codes F, N and C map to Double, Integer and String. Any other
                            ' code passes an empty type.
                            Select Case DatRow(2)
                                Case "F" : FldVar = "Double"
                                Case "N" : FldVar = "Integer"
                                Case "C" : FldVar = "String"
                            End Select
                            ' The fourth argument is a note that records when the field was added.
                            FldTyp = "Added " & Now.ToString
                            Call EntityData.FieldAdd(DatKey, FldNam, FldVar, FldTyp, Nothing)
                        End If
                    Next
                    '
                    Dim HanLst As New List(Of ObjectId)
                    ' The file is opened again here to read records and geometry. The load pass
                    ' has already closed its own handle.
                    Using GeoSha As New ShapeFile
                        GeoSha.EchoCmds = False
                        GeoSha.Open(ShpPth)
                        For Idx As Integer = 0 To GeoSha.Count - 1
                            ' HanIdx holds the objects made from one record. A multi-part polyline
                            ' record adds one object per part.
                            Dim HanIdx As New List(Of ObjectId)
                            '
                            ImpGrd.FirstDisplayedScrollingRowIndex = RowIdx
                            ImpGrd.CurrentCell = ImpGrd.Rows(RowIdx).Cells(0)
                            GenSystem.DoEvents()
                            '
                            Dim DatKvp As Dictionary(Of String, String) = GeoSha.ReadData(Idx)
                            ' DatOrg is copied before any translation. Layer placeholders
                            ' therefore use the shapefile's own field names even when translations
                            ' rename the stored fields.
                            Dim DatOrg As New Dictionary(Of String, String)(DatKvp)
                            '
                            Select Case GeoSha.FileCode
                                ' Shapefile codes 1, 11 and 21 are point shapes with no measure,
                                ' with Z, and with M.
                                Case 1, 11, 21
                                    ' The location is read here for the Point branch. The
                                    ' CogoPoint branch reads it again.
                                    Dim PntLoc As Point3d = GeoSha.ReadPoint(Idx)
                                    ' Drawing types other than these two create nothing for a
                                    ' point record, so HanIdx stays empty.
                                    Select Case DwgTyp
                                        Case "CogoPoint"
                                            Dim NewPnt As New SurveyPoint
                                            ' "<Auto>" is the number kept when no Number mapping
                                            ' exists, the field is absent, or the number is
                                            ' already used.
                                            NewPnt.Point = "<Auto>"
                                            NewPnt.Location = GeoSha.ReadPoint(Idx)
                                            '
                                            If PrpDic.ContainsKey("Number") Then
                                                ' The brackets are stripped from the mapping.
                                                ' "[POINTNO]" becomes the field name POINTNO, which
                                                ' is looked up in the record.
                                                Dim PntVar As String = PrpDic("Number").Replace("[", "").Replace("]", "")
                                                If DatKvp.ContainsKey(PntVar) Then
                                                    Call FieldParse(PntVar, DatKvp)
                                                    ' The field value is converted to Integer here, so a
                                                    ' non-numeric value throws.
                                                    Dim PntNew As Integer = DatKvp(PntVar)
                                                    ' Point numbers are tracked across all files in this
                                                    ' run. A repeated number keeps "<Auto>".
                                                    If PntNum.Contains(PntNew) = False Then
                                                        NewPnt.Point = PntNew
                                                        PntNum.Add(PntNew)
                                                    End If
                                                End If
                                                '
                                            End If
                                            If PrpDic.ContainsKey("Description") Then
                                                NewPnt.RawDescription = FieldParse(PrpDic("Description"), DatKvp)
                                            End If
                                            ' A one-item list is passed with the file name as the
                                            ' third argument. Each id returned is added to HanIdx.
                                            Dim PntLst As New List(Of SurveyPoint)({NewPnt})
                                            HanIdx.AddRange(Points.Add(PntLst, False, ShpNam))
                                        Case "Point"
                                            Dim DatPnt As New DBPoint
                                            ' Defaults are set before the point is appended, so it
                                            ' starts with the database's current settings.
                                            DatPnt.SetDatabaseDefaults()
                                            DatPnt.Position = PntLoc
                                            DwgMod.AppendEntity(DatPnt)
                                            ' The transaction must register each new object after
                                            ' it is appended, so that the object is committed with
                                            ' everything else.
                                            DwgTrn.AddNewlyCreatedDBObject(DatPnt, True)
                                            HanIdx.Add(DatPnt.ObjectId)
                                    End Select
                                ' These are the PolyLine and Polygon codes with their Z and M
                                ' variants. Each record may hold several parts.
                                Case 3, 5, 13, 15, 23, 25
                                    ' ReadPoints gives one point list per part. Each part becomes
                                    ' its own entity.
                                    For Each PntVar As List(Of Point3d) In GeoSha.ReadPoints(Idx)
                                        Dim PolClo As Boolean = False
                                        ' A repeated closing vertex is removed and the part is
                                        ' flagged closed. An empty part makes this index -1 and
                                        ' throws. A one-point part ends up empty.
                                        If PntVar(PntVar.Count - 1).Equals(PntVar(0)) Then
                                            ' This removes the point from the list returned by
                                            ' ReadPoints. A four-point ring whose last point
                                            ' repeats the first leaves three vertices.
                                            PntVar.RemoveAt(PntVar.Count - 1)
                                            PolClo = True
                                        End If
                                        ' A drawing type not listed here, such as Point on a
                                        ' polyline file, creates nothing for the part.
                                        Select Case DwgTyp
                                            Case "MultiLine"
                                                Dim NewMln As New Mline()
                                                NewMln.SetDatabaseDefaults(SupExtDatabase.ActDbs())
                                                ' The multiline uses the database's current
                                                ' multiline style and the CMLSCALE value. Neither is
                                                ' read from the record.
                                                NewMln.Style = SupExtDatabase.ActDbs().CmlstyleID
                                                NewMln.Scale = CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("CMLSCALE"))
                                                NewMln.Normal = Vector3d.ZAxis
                                                For MlnIdx As Integer = 0 To PntVar.Count - 1
                                                    ' Vertices are appended in file order with their Z
                                                    ' values.
                                                    NewMln.AppendSegment(PntVar(MlnIdx))
                                                Next
                                                NewMln.IsClosed = PolClo
                                                DwgMod.AppendEntity(NewMln)
                                                DwgTrn.AddNewlyCreatedDBObject(NewMln, True)
                                                HanIdx.Add(NewMln.ObjectId)
                                            Case "Parcel"
                                                Dim NewPly As New Polyline
                                                NewPly.SetDatabaseDefaults()
                                                For VrtIdx As Integer = 0 To PntVar.Count - 1
                                                    ' Z is dropped, and parcels are always closed
                                                    ' whether or not the ring repeated its first vertex.
                                                    NewPly.AddVertexAt(VrtIdx, SupExtPoint3d.To2D(PntVar(VrtIdx)), 0, 0, 0)
                                                Next
                                                NewPly.Closed = True
                                                DwgMod.AppendEntity(NewPly)
                                                DwgTrn.AddNewlyCreatedDBObject(NewPly, True)
                                                '
                                                Dim NewNam As String = GenDateTime.DateTimeKey(Nothing)
                                                ' When there is no Name mapping, the parcel is named
                                                ' with a date-time key. When there is no Description
                                                ' mapping, the description stays empty.
                                                Dim NewDes As String = ""
                                                If PrpDic.ContainsKey("Name") Then NewNam = FieldParse(PrpDic("Name"), DatKvp)
                                                If PrpDic.ContainsKey("Description") Then NewDes = FieldParse(PrpDic("Description"), DatKvp)
                                                ' Only the parcel's id goes into HanIdx. The
                                                ' polyline it was built from gets no layer or data
                                                ' from the loop below.
                                                Dim ParId As ObjectId = Parcels.AddPolyline(NewNam, NewPly.ObjectId, NewDes)
                                                '
                                                HanIdx.Add(ParId)
                                            Case "Polyline2d"
                                                ' VrtIdx counts up with each vertex so that every
                                                ' point is added at the end.
                                                Dim VrtIdx As Integer = 0
                                                Dim NewPly As New Polyline
                                                NewPly.SetDatabaseDefaults()
                                                For Each PntCrd As Point3d In PntVar
                                                    NewPly.AddVertexAt(VrtIdx, SupExtPoint3d.To2D(PntCrd), 0, 0, 0)
                                                    VrtIdx += 1
                                                Next
                                                ' One elevation applies to the whole polyline, since
                                                ' the vertices are reduced to 2D.
                                                If PrpDic.ContainsKey("Elevation") Then NewPly.Elevation = GenStrings.ToDouble(FieldParse(PrpDic("Elevation"), DatKvp))
                                                If PrpDic.ContainsKey("Width") Then NewPly.ConstantWidth = GenStrings.ToDouble(FieldParse(PrpDic("Width"), DatKvp))
                                                ' Unlike Parcel, this polyline is closed only when
                                                ' its ring repeated its first vertex.
                                                NewPly.Closed = PolClo
                                                DwgMod.AppendEntity(NewPly)
                                                DwgTrn.AddNewlyCreatedDBObject(NewPly, True)
                                                HanIdx.Add(NewPly.ObjectId)
                                            Case "Polyline3d"
                                                ' Unlike Polyline2d, this keeps each vertex's Z.
                                                Dim NewPly As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(PntVar), PolClo)
                                                NewPly.SetDatabaseDefaults()
                                                DwgMod.AppendEntity(NewPly)
                                                DwgTrn.AddNewlyCreatedDBObject(NewPly, True)
                                                HanIdx.Add(NewPly.ObjectId)
                                            Case "Spline"
                                                ' End tangents are left to the fit. A closed ring gets
                                                ' its first point back at the end. The constructor
                                                ' then gets 4 and a fit tolerance of 0.
                                                Dim SplPnt As Point3dCollection = SupExtPntCollection.ToCollection(PntVar)
                                                ' A closed ring gets its first point appended again,
                                                ' so the fitted curve returns to its start.
                                                If PolClo Then SplPnt.Add(PntVar(0))
                                                Dim NewSpl As New Spline(SplPnt, 4, 0.0)
                                                NewSpl.SetDatabaseDefaults()
                                                DwgMod.AppendEntity(NewSpl)
                                                DwgTrn.AddNewlyCreatedDBObject(NewSpl, True)
                                                HanIdx.Add(NewSpl.ObjectId)
                                        End Select
                                    Next
                                ' These codes, and any code not listed, create nothing, so HanIdx
                                ' stays empty and the record gets no layer or data.
                                Case 2
                                Case 4
                                Case 12
                                Case 14
                                Case 22
                                Case 24
                            End Select
                            ' Only records that produced objects get a layer, data and hyperlink
                            ' handling.
                            If HanIdx.Count > 0 Then
                                For Each ObjPnt As ObjectId In HanIdx
                                    '
                                    Dim EntVar As Entity = ObjPnt.GetObject(OpenMode.ForWrite)
                                    ' Color 256 is ByLayer, so the entity takes the color of the
                                    ' layer set below.
                                    EntVar.ColorIndex = 256
                                    '
                                    Dim DwgLyr As String = DwgLay
                                    ' With no Layer mapping, every object goes on the layer that
                                    ' was current when the run started.
                                    If PrpDic.ContainsKey("Layer") Then
                                        DwgLyr = PrpDic("Layer")
                                        ' Field names in brackets are replaced with record values.
                                        ' For example, "Roads-[TYPE]" with TYPE=MAIN gives layer
                                        ' "Roads-MAIN".
                                        If DwgLyr.Contains("[") AndAlso DwgLyr.Contains("]") Then
                                            ' The replacement runs once per field, so every
                                            ' placeholder with a matching name is filled. Any
                                            ' placeholder without a match stays in the layer name
                                            ' as written.
                                            For Each DatDic As KeyValuePair(Of String, String) In DatOrg
                                                DwgLyr = DwgLyr.Replace("[" & DatDic.Key & "]", DatDic.Value)
                                            Next
                                        End If
                                    End If
                                    Dim DwgDbs As Database = SupExtDatabase.ActDbs()
                                    ' LayerAdd returns the layer's id, which is then assigned to
                                    ' the entity.
                                    EntVar.LayerId = SupExtDatabase.LayerAdd(DwgDbs, DwgLyr, -1)
                                    '
                                    If TrnDic.Count > 0 Then
                                        ' DatKvp is rewritten in place, so any later object from
                                        ' the same record sees translated keys. TrnDat.Add throws
                                        ' if two source fields translate to the same name.
                                        Dim TrnDat As New Dictionary(Of String, String)
                                        ' Each key is renamed through the translation table. A key
                                        ' without a translation keeps its name.
                                        For Each DatVar As KeyValuePair(Of String, String) In DatKvp
                                            Dim FldNam As String = DatVar.Key
                                            Dim FldVal As String = DatVar.Value
                                            If TrnDic.ContainsKey(FldNam) Then FldNam = TrnDic(FldNam)
                                            TrnDat.Add(FldNam, FldVal)
                                        Next
                                        ' The record's dictionary is refilled with the translated
                                        ' keys so that SetDataDict stores them under the names
                                        ' defined for DatKey.
                                        DatKvp.Clear()
                                        For Each TrnVar As KeyValuePair(Of String, String) In TrnDat
                                            DatKvp.Add(TrnVar.Key, TrnVar.Value)
                                        Next
                                    End If
                                    '
                                    Call EntityData.SetDataDict(ObjPnt, DatKey, DatKvp)
                                    '
                                    Call ImportHyperCheck(EntVar, DatKvp)
                                Next
                                ' HanLst gathers every object made from this file for its group.
                                HanLst.AddRange(HanIdx.ToArray)
                            End If
                        Next
                        ' The file code is padded to two digits. For example, code 3 gives "(03)".
                        Dim GrpStr As String = "(" & GeoSha.FileCode.ToString("00") & ")"
                        ' Every checked file adds one key, even when no record produced an object.
                        ' In that case the list is empty.
                        ObjIds.Add(ShpNam & " " & GrpStr, HanLst)
                    End Using
                End If
            Next
            '
            ImpGrd.CurrentCell = Nothing
            GenSystem.DoEvents()
            '
            If ImpGrp.Checked Then
                ' Groups are built only when ImpGrp is checked. Each group is named by the file
                ' name and its two-digit code, and it receives that file's object ids.
                For Each ObjEnu As KeyValuePair(Of String, List(Of ObjectId)) In ObjIds
                    Dim GrpDes As String = "AlreMex Shapefile Manager Group"
                    Call SupExtGroup.AddObjectIds(SupExtGroup.GroupAdd(ObjEnu.Key, GrpDes), ObjEnu.Value)
                Next
                ' This echo confirms that the groups were written into the drawing. The data is
                ' saved by the Commit that follows.
                Call SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Handle Information Stored in Drawing.", True)
            End If
            '
            DwgTrn.Commit()
        End Using
        '
        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Processing Folder ... " & Now.Subtract(TmeBeg).TotalSeconds.ToString("0.0000 Seconds"), True)
        ' The elapsed time covers the whole run, including commit and grouping.
        GenSystem.DoEvents()
        '
        If GenStrings.IsValid(ErrMsg) Then
            ' A non-empty message keeps the form open and shows the text in a warning box.
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text)
        Else
            ' A run that ends with no message closes the form.
            Close()
        End If
        '
    End Sub

End Class
