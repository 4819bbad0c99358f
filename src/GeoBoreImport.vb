' Imports borehole records into the active drawing from four kinds of source, one per tab: a
' database with point and sample tables, a project text file with ABBR, HOLE and GEOL groups, a
' list of hole files read by CoreProRead, and a pair of header and geology CSV files. Accept_Click
' runs the importer of the visible tab. For each hole, that importer builds three things: a strata
' table from NewBoreEmpty with running depth and elevation, a name/value dictionary of attributes,
' and an extended-data list. It then inserts a GeoBorBlk reference on GeoBorLay at easting,
' northing and collar, and attaches the strata through SetBoreData, inside one transaction
' committed after the loop. The file-selection and evaluation handlers fill the column combo boxes
' whose Text the importers read later, so those handlers must run before Accept. The last selected
' tab name is kept in the registry between sessions.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class GeoBoreImport

#Region "Private Declarations"

    ''' <summary>
    ''' Registry key under the "MapWorks" section that holds the last tab name; the same value is
    ''' passed to ShowHelp as the help topic.
    ''' </summary>
    Private ObjKey As String = "GeoBorImp"  'Registry Key
    ''' <summary>
    ''' Code-to-description lookup loaded by GinAccept from the file named in GinCst. As a field, it
    ''' keeps its last loaded table across Accept clicks when the file named later does not exist.
    ''' </summary>
    Private StrTbl As DataTable = Nothing   'Strata Table

#End Region

#Region "Main Form (Shared)"

    ''' <summary>
    ''' Chooses the importer by the selected tab's Name. The form closes only when that importer
    ''' returns True, so a failed check leaves the user on the form to correct the inputs; a tab
    ''' name not listed leaves RtnVal False and does nothing.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, _
                             e As EventArgs) _
                             Handles Accept.Click

        Dim RtnVal As Boolean = False

        Select Case TabCon.SelectedTab.Name
            Case "ImpAgs" 'AGS
                RtnVal = AgsAccept()
            Case "ImpAsc" 'ASC
                RtnVal = AscAccept()
            Case "ImpGin" 'gINT
                RtnVal = GinAccept()
            Case "ImpHol" 'CorePro
                RtnVal = HolAccept()
        End Select
        If RtnVal = True Then Close()

    End Sub
    Private Sub Cancel_Click(sender As Object, _
                             e As EventArgs) _
                             Handles Cancel.Click

        Me.Close()

    End Sub
    Private Sub MainForm_FormClosing(sender As Object, _
                                     e As FormClosingEventArgs) _
                                     Handles Me.FormClosing

        ' Stores the tab Name so MainForm_Load can select the same page by that key; this runs on
        ' every close path, including after a successful import.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LstPag", TabCon.SelectedTab.Name)

    End Sub
    Private Sub MainForm_Load(sender As Object, _
                              e As EventArgs) _
                              Handles MyBase.Load

        Dim PagSel As String

        'Modify Controls
        If DarkTheme(ActEdt) = True Then
            ' Form colours change only when DarkTheme reports true for the active editor.
            GenForms.SetDark(Me, AppUseBlu)
        End If
        'Additional Changes
        If Not Debugger.IsAttached Then
            ' The title gets its prefix only when no debugger is attached.
            Text = "MapWorks " & Text
        End If
        'Restore Configuration
        PagSel = GenRegistry.RegGetValue("MapWorks", ObjKey, "LstPag", "ImpHol")
        ' Selects the page by its Name key, so the stored value must match a TabPage Name exactly
        ' as FormClosing wrote it; "ImpHol" is the first-run default.
        TabCon.SelectedTab = TabCon.TabPages(PagSel)

    End Sub
    Private Sub MainForm_Shown(sender As Object, _
                               e As EventArgs) _
                               Handles Me.Shown

        ' Runs once the form is visible; a true result means the borehole block was defined in the
        ' drawing, as the echoed message reports.
        If CoreBlockCheck() Then
            EchoString(ActEdt, "Borehole Block [" & GeoBorBlk & "] Defined ... Drawing Modification Occurred.", True)
        End If

    End Sub
    Private Sub ShoHlp_Click(sender As Object, _
                             e As EventArgs) _
                             Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

#End Region

#Region "Main Form (gINT)"

    ''' <summary>
    ''' Validates the file and table choices, optionally loads StrTbl, then reads the point and
    ''' sample tables whole. For each point row it builds attributes and a strata table from that
    ''' hole's sample rows sorted by top depth, and inserts a borehole block. Returns True only when
    ''' the point table has rows.
    ''' </summary>
    Private Function GinAccept() As Boolean

        Dim DbsFil As String                    'Database Name
        Dim DbsGws As DataTable = Nothing       'Loaded Point Table
        Dim DbsSub As DataTable = Nothing       'Loaded Sample Table
        Dim DbsVal, DbsVln As String            'Field Indices/Names
        Dim DepRst As Double                    'Depth Result

        Dim Easting As Double                   'Hole Easting
        Dim Northing As Double                  'Hole Northing
        Dim Collar As Double                    'Hole Elevation
        Dim DynDat As Dictionary(Of String, String)
        Dim HolDat As DataTable
        Dim HolID, HolIDs, SubSel As String
        Dim HolSet() As DataRow
        Dim NtyPnt As Point3d

        Dim Cod, Des, Dpt, Spt As String
        Dim Str, Com As String
        Dim Rws As DataRow
        Dim Tmp As String
        Dim Thk As Double


        'Verify Data Source
        DbsFil = GinDbs.Text
        ' An empty path shows a message. A path to a missing file returns False with no message,
        ' and the form stays open.
        If DbsFil.Length = 0 Then
            MsgBox("No File Selected", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        If Not IO.File.Exists(DbsFil) Then Return False
        'Validate Table Name Selections
        DbsVal = GinPts.Text
        ' Both table names must be chosen; GinEvl_Click normally fills these lists first.
        If DbsVal.Length = 0 Then 'Name Selected
            MsgBox("Field Names Not Designated ... Evaluation Needed?", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        DbsVal = GinSmp.Text
        If DbsVal.Length = 0 Then 'Name Selected
            MsgBox("Field Names Not Designated ... Evaluation Needed?", MsgBoxStyle.Exclamation, Text)
            Return False
        End If

        'Read Code/Strata List
        Tmp = GinCst.Text
        ' The code/strata table is optional and is consulted only when no description column is
        ' chosen in GinDes.
        If IO.File.Exists(Tmp) Then
            StrTbl = StrataTableGet(Tmp)
        End If

        'Read Tables
        Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor paint before the blocking table reads.
        GenSystem.DoEvents()
        EchoString(ActEdt, "DS> Reading Point Table ...", False)
        ' Both tables are held in memory; sample rows are then picked per hole with
        ' DataTable.Select rather than a separate query per hole.
        DbsGws = DbGetDataTable(DbsFil, GinPts.Text)
        EchoString(ActEdt, "DS> Reading Point Table ... Done.", True)
        EchoString(ActEdt, "DS> Reading Sample Table ...", False)
        DbsSub = DbGetDataTable(DbsFil, GinSmp.Text)
        EchoString(ActEdt, "DS> Reading Sample Table ... Done.", True)
        Cursor = Cursors.Default
        GenSystem.DoEvents()

        'Go For It
        If DbsGws.Rows.Count > 0 Then
            'Setup ACAD Database
            Using TraAct As Transaction = ActDbs.TransactionManager.StartTransaction
                ' Both records are opened for write inside this transaction. Every insert in the
                ' loop shares it and is committed together, so an exception before Commit discards
                ' all boreholes added in this run.
                Dim BteAct As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim BteGeo As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)
                'Setup Progress Bar
                ProgressInit(ActEdt, "Importing: ", DbsGws.Rows.Count)
                'Add Boreholes
                For lp01 As Integer = 0 To DbsGws.Rows.Count - 1
                    'Read Borehole Data
                    HolID = DbsGws.Rows(lp01)(GinNam.Text)
                    'Add Dynamic Block
                    DynDat = New Dictionary(Of String, String)
                    DynDat.Add("NAME", HolID)
                    ' Each column is visited once. The four mapped columns feed numeric variables;
                    ' every other column becomes a text attribute, with DBNull turned into "".
                    ' Example: columns PointID, North, East, Elevation, HoleDepth and Client give
                    ' NAME, PointID and Client, because the id column is not one of the four
                    ' excluded.
                    For lp02 As Integer = 0 To DbsGws.Columns.Count - 1
                        DbsVln = DbsGws.Columns(lp02).ColumnName
                        ' Select Case True takes the first comparison that matches, so a column
                        ' chosen for two roles fills only the first one listed.
                        Select Case True
                            ' CType cannot convert DBNull to Double, so the mapped coordinate
                            ' columns need a value in every row.
                            Case DbsVln = GinNor.Text : Northing = CType(DbsGws.Rows(lp01)(lp02), Double)
                            Case DbsVln = GinEas.Text : Easting = CType(DbsGws.Rows(lp01)(lp02), Double)
                            Case DbsVln = GinElv.Text : Collar = CType(DbsGws.Rows(lp01)(lp02), Double)
                            Case DbsVln = GinTot.Text : DepRst = CType(DbsGws.Rows(lp01)(lp02), Double)
                            Case Else
                                Tmp = ""
                                If Not IsDBNull(DbsGws.Rows(lp01)(lp02)) Then Tmp = DbsGws.Rows(lp01)(lp02).ToString
                                DynDat.Add(DbsGws.Columns(lp02).ColumnName, Tmp)
                        End Select
                    Next
                    ' COLLAR is formatted to two decimals, for example 12.3456 gives "12.35".
                    DynDat.Add("COLLAR", Collar.ToString("F2"))
                    HolDat = NewBoreEmpty()
                    ' Filter such as PointID = 'BH1', with the id quoted as text. Rows are sorted
                    ' ascending by the top-depth column so strata stack from the collar downwards.
                    HolIDs = GinNam.Text & " = '" & HolID & "'"
                    SubSel = GinDep.Text & " ASC"
                    HolSet = DbsSub.Select(HolIDs, SubSel)
                    If HolSet.Length > 0 Then
                        ' Running depth starts at 0 at the collar and running elevation at the
                        ' collar height; both move by each layer's thickness.
                        Dim DepPrv As Double = 0.0
                        Dim ElvPrv As Double = Collar
                        For lp02 As Integer = 0 To HolSet.GetUpperBound(0)
                            Rws = HolSet(lp02)
                            Dpt = CType(IIf(Not IsDBNull(Rws(GinDep.Text)), Rws(GinDep.Text), ""), String)
                            Spt = CType(IIf(Not IsDBNull(Rws(GinBot.Text)), Rws(GinBot.Text), ""), String)
                            Thk = 0.0
                            ' Rows missing either the top or the bottom depth are skipped and do
                            ' not advance the running totals.
                            If Dpt.Length > 0 AndAlso Spt.Length > 0 Then
                                ' Thickness is bottom minus top, and the stored Depth is the
                                ' running sum of thicknesses, not the row's own bottom. Example:
                                ' collar 100 with rows 0–1.5 and 2–4 gives Thick 1.5 and 2, Depth
                                ' 1.5 and 3.5, Elevation 98.5 and 96.5.
                                Thk = CType(Spt, Double) - CType(Dpt, Double)
                                Cod = CType(IIf(Not IsDBNull(Rws(GinCod.Text)), Rws(GinCod.Text), ""), String)
                                ' A blank code is stored as the "???" placeholder.
                                If Cod.Length = 0 Then Cod = "???"
                                Des = ""
                                ' A chosen description column takes priority; otherwise StrTbl
                                ' supplies the description, but only when exactly one of its rows
                                ' has this Code.
                                If GinDes.Text.Length > 0 Then
                                    Des = CType(IIf(Not IsDBNull(Rws(GinDes.Text)), Rws(GinDes.Text), ""), String)
                                Else
                                    If StrTbl IsNot Nothing Then
                                        Dim StrRws() As DataRow = StrTbl.Select("Code = '" & Cod & "'")
                                        If StrRws.Length = 1 Then
                                            Des = StrRws(0)("Strata")
                                        End If
                                    End If
                                End If
                                If Des.Length = 0 Then Des = "NO DESCRIPTION"
                                Str = ""
                                ' Strata and comment columns are optional; a blank combo leaves
                                ' empty strings.
                                If GinStr.Text.Length > 0 AndAlso Not IsDBNull(Rws(GinStr.Text)) Then Str = CType(Rws(GinStr.Text), String)
                                Com = ""
                                If GinCom.Text.Length > 0 AndAlso Not IsDBNull(Rws(GinCom.Text)) Then Com = CType(Rws(GinCom.Text), String)
                                'Add Strata
                                Dim LinRow As DataRow = HolDat.NewRow
                                LinRow("Code") = Cod
                                LinRow("Description") = Des
                                LinRow("Thick") = Thk
                                LinRow("Depth") = DepPrv + Thk
                                LinRow("Elevation") = ElvPrv - Thk
                                LinRow("Strata") = Str
                                ' Split is always blank on import.
                                LinRow("Split") = ""
                                LinRow("Comment") = Com
                                HolDat.Rows.Add(LinRow)
                                DepPrv += Thk
                                ElvPrv -= Thk
                            End If
                        Next
                    End If
                    'Create Borehole
                    Dim AddTyp As New List(Of Integer)
                    Dim AddDat As New List(Of Object)
                    ' Extended data starts with group code 1001 carrying the application name
                    ' GeoDatNam, followed by one 1000 string per attribute in "key¦value" form, so
                    ' it holds the same pairs as DynDat.
                    AddTyp.Add(1001)
                    AddDat.Add(GeoDatNam)
                    For Each Dta As KeyValuePair(Of String, String) In DynDat
                        AddTyp.Add(1000)
                        AddDat.Add(Dta.Key & "¦" & Dta.Value)
                    Next
                    ' The insertion point is easting, northing, collar, so the block sits at
                    ' collar elevation in Z.
                    NtyPnt = New Point3d(Easting, Northing, Collar)
                    Dim TmpBor As BlockReference = AddInsert(BteAct, BteGeo, NtyPnt, GeoBorScl, 0.0, DynDat)
                    TmpBor.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)
                    XdataSet(TmpBor, AddTyp.ToArray, AddDat.ToArray)
                    ' SetBoreData takes the new reference's ObjectId, so it follows AddInsert; a
                    ' hole with no usable sample rows gets the empty table.
                    SetBoreData(TmpBor.ObjectId, HolDat)
                    'Bump Bar
                    ProgressBump(ActEdt)
                Next
                'Complete
                TraAct.Commit()
            End Using
            ' The progress bar stops only after the commit succeeds.
            ProgressStop(ActEdt)
            ActEdt.UpdateScreen()
            ' The count covers every point row, including holes that ended up with no strata.
            EchoString(ActEdt, "DS> Total of (" & DbsGws.Rows.Count.ToString & ") Boreholes Imported.", True)
            Return True
        End If

        ' An empty point table returns False with no message, and the form stays open.
        Return False

    End Function
    ''' <summary>
    ''' Only records the path; the file is read when Accept runs.
    ''' </summary>
    Private Sub GinCss_Click(sender As Object, _
                             e As EventArgs) _
                             Handles GinCss.Click

        Using FleTxt As New OpenFileDialog
            FleTxt.Filter = "Code Strata Tables|*.cst"
            FleTxt.Title = "Select Table"
            If FleTxt.ShowDialog = DialogResult.OK Then
                GinCst.Text = FleTxt.FileName
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Fills both table lists with every table in the database and preselects conventional names
    ''' when present: POINT for points, and LITHOLOGY in preference to SAMPLE for samples. Field
    ''' lists are filled by the SelectedIndexChanged handlers when a table is chosen.
    ''' </summary>
    Private Sub GinEvl_Click(sender As Object, _
                             e As EventArgs) _
                             Handles GinEvl.Click

        Dim LstTbl As List(Of String)

        'Setup List
        If GinDbs.Text.Length = 0 Then
            MsgBox("No File Selected", MsgBoxStyle.Exclamation, Text)
            Return
        End If
        If Not IO.File.Exists(GinDbs.Text) Then
            MsgBox("Specified File Not Found", MsgBoxStyle.Exclamation, Text)
            Return
        End If
        Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        LstTbl = DbGetTableList(GinDbs.Text)
        'Update Point Table List
        GinPts.Items.Clear()
        GinPts.Items.AddRange(LstTbl.ToArray)
        ' Text is set only when the list actually contains that name.
        If GenForms.Includes(GinPts, "POINT") Then GinPts.Text = "POINT"
        'Update Sample Table List
        GinSmp.Items.Clear()
        GinSmp.Items.AddRange(LstTbl.ToArray)
        If GenForms.Includes(GinSmp, "LITHOLOGY") Then
            GinSmp.Text = "LITHOLOGY"
        Else
            If GenForms.Includes(GinSmp, "SAMPLE") Then
                GinSmp.Text = "SAMPLE"
            End If
        End If
        Cursor = Cursors.Default
        GenSystem.DoEvents()

    End Sub
    ''' <summary>
    ''' Reloads the five point-field combos from the chosen table's columns, then tries conventional
    ''' default names.
    ''' </summary>
    Private Sub GinPts_SelectedIndexChanged(sender As Object, _
                                            e As EventArgs) _
                                            Handles GinPts.SelectedIndexChanged

        Dim LstFld As List(Of String)

        'Setup List
        Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        LstFld = DbGetFieldList(GinDbs.Text, GinPts.Text)
        'Update Collar Table Entities
        GinNam.Items.Clear()
        GinNor.Items.Clear()
        GinEas.Items.Clear()
        GinElv.Items.Clear()
        GinTot.Items.Clear()
        GinNam.Items.AddRange(LstFld.ToArray)
        GinNor.Items.AddRange(LstFld.ToArray)
        GinEas.Items.AddRange(LstFld.ToArray)
        GinElv.Items.AddRange(LstFld.ToArray)
        GinTot.Items.AddRange(LstFld.ToArray)
        'Assign Default Values
        Try
            GinNam.Text = "PointID"
            GinNor.Text = "North"
            GinEas.Text = "East"
            GinElv.Text = "Elevation"
            GinTot.Text = "HoleDepth"
        Catch Exp As Exception
            'Nuthin
        End Try
        Cursor = Cursors.Default
        GenSystem.DoEvents()

    End Sub
    ''' <summary>
    ''' Setting the path does not evaluate the database; GinEvl must be pressed to list its tables.
    ''' </summary>
    Private Sub GinSel_Click(sender As Object, _
                             e As EventArgs) _
                             Handles GinSel.Click

        Using FleTxt As New OpenFileDialog
            FleTxt.Filter = "gINT Databases|*.gpj;*.mdb"
            FleTxt.Title = "Select Database"
            If FleTxt.ShowDialog = DialogResult.OK Then
                GinDbs.Text = FleTxt.FileName
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Same pattern for the sample table. GinDes and GinStr get no default, so unless the user
    ''' picks them, descriptions come from StrTbl and strata stay blank.
    ''' </summary>
    Private Sub GinSmp_SelectedIndexChanged(sender As Object, _
                                            e As EventArgs) _
                                            Handles GinSmp.SelectedIndexChanged

        Dim LstFld As List(Of String)

        'Setup List
        Cursor = Cursors.WaitCursor
        GenSystem.DoEvents()
        LstFld = DbGetFieldList(GinDbs.Text, GinSmp.Text)
        'Update Sample Table Entities
        GinCod.Items.Clear()
        GinDes.Items.Clear()
        GinDep.Items.Clear()
        GinBot.Items.Clear()
        GinStr.Items.Clear()
        GinCom.Items.Clear()
        GinCod.Items.AddRange(LstFld.ToArray)
        GinDes.Items.AddRange(LstFld.ToArray)
        GinDep.Items.AddRange(LstFld.ToArray)
        GinBot.Items.AddRange(LstFld.ToArray)
        GinStr.Items.AddRange(LstFld.ToArray)
        GinCom.Items.AddRange(LstFld.ToArray)
        'Assign Default Values
        Try
            GinCod.Text = "USCS"
            GinDep.Text = "Depth"
            GinBot.Text = "Bottom"
            GinCom.Text = "Description"
        Catch Exp As Exception
            'Nuthin
        End Try
        Cursor = Cursors.Default
        GenSystem.DoEvents()

    End Sub

#End Region

#Region "Main Form (AGS)"

    ''' <summary>
    ''' Reads the project file in three passes. First, physical lines are joined when the previous
    ''' non-blank line ends with a comma. Second, quoted comma-separated fields become ¦-separated,
    ''' &lt;CONT&gt; rows fold into the previous row and &lt;UNITS&gt; rows are dropped. Third, rows
    ''' go to the ABBR, HOLE and GEOL tables according to the latest group line. One borehole is
    ''' then inserted per HOLE row, and the method returns True whenever it reaches the end.
    ''' </summary>
    Private Function AgsAccept() As Boolean

        Dim FilNam As String        'Project File Name
        Dim FilWrd As String        'Previous Line
        Dim FilAgs As New List(Of String)

        Dim LinBuf As String
        Dim LinVar As List(Of String)

        Dim Comand As String

        Dim DbsTbl As DataTable     'Memory Table (Abbreviations)
        Dim DbsCol As DataTable     'Memory Table (Collar)
        Dim DbsStr As DataTable     'Memory Table (Strata)


        'Gather Values
        FilNam = AgsDbs.Text
        ' Only a blank name is checked here.
        If FilNam.Length = 0 Then
            MsgBox("File Name is Blank", MsgBoxStyle.Exclamation, Text)
            Return False
        End If

        'Previous Line
        FilWrd = ""

        'Read File
        Using StrRdr As New IO.StreamReader(FilNam, System.Text.Encoding.Default)
            Do While StrRdr.Peek >= 0
                LinBuf = StrRdr.ReadLine
                ' Blank lines are skipped without updating FilWrd, so a line ending in a comma
                ' still joins the next non-blank line.
                If LinBuf.Length > 0 Then
                    'Check for Continuation
                    If FilWrd.EndsWith(",") Then
                        'Line Continues (Combine)
                        FilAgs(FilAgs.Count - 1) &= LinBuf
                    Else
                        'Dump Directly into Array
                        FilAgs.Add(LinBuf)
                    End If
                    ' FilWrd holds the last physical line read, not the combined entry.
                    FilWrd = LinBuf
                End If
            Loop
            StrRdr.Close()
        End Using

        'Merge Continuation Lines
        Dim NewLst As New List(Of String)
        For Each TmpBuf As String In FilAgs
            'Convert Comma Separated Values
            TmpBuf = TmpBuf.Replace(Chr(34) & "," & Chr(34), "¦")
            TmpBuf = TmpBuf.Replace(Chr(34), "")
            'Add Rows
            If Not TmpBuf.StartsWith("<UNITS>") Then
                ' For a <CONT> row, fields from index 1 on are appended to the same field of the
                ' previous kept row; index 0 holds the marker and is skipped. Example: previous
                ' A¦first part and continuation <CONT>¦ more give A¦first part more.
                If TmpBuf.StartsWith("<CONT>") Then
                    'Get Last Item
                    FilWrd = NewLst(NewLst.Count - 1)
                    Dim LstVar As New List(Of String)(FilWrd.Split("¦"c))
                    Dim NewVar As New List(Of String)(TmpBuf.Split("¦"c))
                    For lp01 As Integer = 1 To NewVar.Count - 1
                        LstVar(lp01) &= NewVar(lp01)
                    Next
                    FilWrd = Join(LstVar.ToArray, "¦")
                    NewLst(NewLst.Count - 1) = FilWrd
                Else
                    'Add New Line
                    NewLst.Add(TmpBuf)
                End If
            End If
        Next
        'Copy New Array
        FilAgs.Clear()
        ' From here on FilAgs holds the merged rows.
        FilAgs.AddRange(NewLst.ToArray)

        'Parse Array
        Comand = ""
        DbsTbl = New DataTable
        DbsCol = New DataTable
        DbsStr = New DataTable
        For lp00 As Integer = 0 To FilAgs.Count - 1
            LinBuf = FilAgs(lp00)

            ' A row without ¦ is a group name; stars are stripped, so "**HOLE" sets Comand to
            ' HOLE. Data rows under any group other than ABBR, HOLE or GEOL are ignored.
            If Not LinBuf.Contains("¦") Then

                'Capture Command Buffer
                Comand = LinBuf.Replace("*", "")

            Else

                'Use Current Command Buffer
                LinVar = New List(Of String)(LinBuf.Split("¦"c))
                Select Case Comand.ToUpper
                    Case "ABBR"
                        ' The first row of a group while its table has no columns becomes the
                        ' header, with * and ? removed ("*HOLE_ID" becomes HOLE_ID). Later rows
                        ' are data, and a repeated header row for the same group is stored as data
                        ' because the columns already exist.
                        If DbsTbl.Columns.Count = 0 Then
                            For Each HdrNam As String In LinVar

                                'Setup For Header
                                HdrNam = HdrNam.Replace("*", "").Replace("?", "")
                                DbsTbl.Columns.Add(HdrNam)
                            Next
                        Else

                            'Add Data
                            Dim LinRow As DataRow = DbsTbl.Rows.Add
                            ' Rows.Add with no arguments appends an empty row that is then filled
                            ' by position, so a data row must not have more fields than its
                            ' header.
                            For lp01 As Integer = 0 To LinVar.Count - 1
                                LinRow(lp01) = LinVar(lp01)
                            Next
                        End If
                    ' Same header-then-data handling for the collar group.
                    Case "HOLE"
                        If DbsCol.Columns.Count = 0 Then
                            For Each HdrNam As String In LinVar

                                'Setup For Header
                                HdrNam = HdrNam.Replace("*", "").Replace("?", "")
                                DbsCol.Columns.Add(HdrNam)
                            Next
                        Else

                            'Add Data
                            Dim LinRow As DataRow = DbsCol.Rows.Add
                            For lp01 As Integer = 0 To LinVar.Count - 1
                                LinRow(lp01) = LinVar(lp01)
                            Next
                        End If
                    ' Same handling for the strata group.
                    Case "GEOL"
                        If DbsStr.Columns.Count = 0 Then
                            For Each HdrNam As String In LinVar

                                'Setup For Header
                                HdrNam = HdrNam.Replace("*", "").Replace("?", "")
                                DbsStr.Columns.Add(HdrNam)
                            Next
                        Else

                            'Add Data
                            Dim LinRow As DataRow = DbsStr.Rows.Add
                            For lp01 As Integer = 0 To LinVar.Count - 1
                                LinRow(lp01) = LinVar(lp01)
                            Next
                        End If
                End Select
            End If
        Next

        'Add Boreholes
        Using TraAct As Transaction = ActDbs.TransactionManager.StartTransaction
            ' All holes are inserted in this one transaction; this importer shows no progress bar.
            Dim BteAct As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim BteGeo As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)
            For lp01 As Integer = 0 To DbsCol.Rows.Count - 1
                'Values
                Dim HolID As String = CStr(DbsCol.Rows(lp01)("HOLE_ID"))
                Dim Easting As Double = Val(DbsCol.Rows(lp01)("HOLE_NATE"))
                Dim Northing As Double = Val(DbsCol.Rows(lp01)("HOLE_NATN"))
                Dim Collar As Double = Val(DbsCol.Rows(lp01)("HOLE_GL"))
                Dim BorPnt As New Point3d(Easting, Northing, Collar)
                ' A zero coordinate or elevation only produces a warning; the hole is still
                ' inserted at that point.
                If BorPnt.X = 0.0 Or BorPnt.Y = 0.0 Then
                    EchoString(ActEdt, "DS> Borehole [" & HolID & "] Coordinates Absent !!!", True)
                End If
                If BorPnt.Z = 0.0 Then
                    EchoString(ActEdt, "DS> Borehole [" & HolID & "] Elevation Absent !!!", True)
                End If
                'Build Strata Table
                Dim ColTbl As DataTable = NewBoreEmpty()
                ' GEOL rows for this hole are taken in table order without sorting, so the file
                ' order decides the top-down stacking.
                Dim DbsSel() As DataRow = DbsStr.Select("HOLE_ID = '" & HolID & "'")
                If DbsSel.Length > 0 Then
                    Dim LyrTop As Double = 0.0
                    Dim LyrBot As Double = BorPnt.Z
                    For lp02 As Integer = 0 To DbsSel.GetUpperBound(0)
                        Dim SubRow As DataRow = DbsSel(lp02)
                        Dim GeoTop As Double = CDbl(SubRow("GEOL_TOP"))
                        Dim GeoBas As Double = CDbl(SubRow("GEOL_BASE"))
                        ' The absolute difference makes thickness independent of which column
                        ' holds the larger value, for example top 0.5 and base 2.0 give 1.5. Depth
                        ' and elevation then accumulate as in GinAccept.
                        Dim LyrThk As Double = Math.Abs(GeoTop - GeoBas)
                        Dim ColNew As DataRow = ColTbl.NewRow
                        ColNew("Code") = SubRow("GEOL_LEG")
                        ' ABBR_DESC is used only when exactly one abbreviation row matches
                        ' GEOL_LEG; otherwise the row's own GEOL_GEOL text is used.
                        Dim AbrSel() As DataRow = DbsTbl.Select("ABBR_CODE = '" & SubRow("GEOL_LEG") & "'")
                        If AbrSel.Length = 1 Then
                            ColNew("Description") = AbrSel(0)("ABBR_DESC")
                        Else
                            ColNew("Description") = SubRow("GEOL_GEOL")
                        End If
                        ColNew("Comment") = SubRow("GEOL_DESC")
                        ColNew("Thick") = LyrThk
                        ColNew("Depth") = LyrTop + LyrThk
                        ColNew("Elevation") = LyrBot - LyrThk
                        ColNew("Strata") = ""
                        ColNew("Split") = ""
                        'Add New Row
                        ColTbl.Rows.Add(ColNew)
                        LyrTop += LyrThk
                        LyrBot -= LyrThk
                    Next
                End If
                'Extended Data and Attributes
                Dim AddTyp As New List(Of Integer)
                Dim AddDat As New List(Of Object)
                ' NAME is written explicitly first, and the HOLE columns follow in the loop below.
                AddTyp.Add(1001)
                AddDat.Add(GeoDatNam)
                AddTyp.Add(1000)
                AddDat.Add("NAME" & "¦" & HolID)
                Dim DynDic As New Dictionary(Of String, String)
                DynDic.Add("NAME", HolID)
                DynDic.Add("COLLAR", Collar.ToString("F2"))
                ' The coordinate and ground-level columns are left out of the attributes because
                ' they are already in the insertion point and COLLAR; HOLE_ID is not excluded, so
                ' it also appears as its own entry.
                Dim AvoDic As New List(Of String)({"HOLE_NATE", "HOLE_NATN", "HOLE_GL"})
                For Each HolCln As DataColumn In DbsCol.Columns
                    Dim HolFld As String = HolCln.ColumnName.ToUpper
                    Dim HolDta As String = CStr(DbsCol.Rows(lp01)(HolCln.ColumnName))
                    ' Each extended-data string is limited so that field name plus value stays
                    ' within 250 characters. For example, a 10-character name with a 300-character
                    ' value keeps 240 characters. Only the extended data is shortened; DynDic
                    ' re-reads the full value.
                    If HolFld.Length + HolDta.Length > 250 Then HolDta = HolDta.Substring(0, 250 - HolFld.Length)
                    If Not AvoDic.Contains(HolFld) Then
                        AddTyp.Add(1000)
                        AddDat.Add(HolFld & "¦" & HolDta)
                        DynDic.Add(HolCln.ColumnName.ToUpper, CStr(DbsCol.Rows(lp01)(HolCln.ColumnName)))
                    End If
                Next
                'Create Hole
                Dim HolBor As BlockReference = AddInsert(BteAct, BteGeo, BorPnt, GeoBorScl, 0.0, DynDic)
                HolBor.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)
                XdataSet(HolBor, AddTyp.ToArray, AddDat.ToArray)
                SetBoreData(HolBor.ObjectId, ColTbl)
            Next
            TraAct.Commit()
        End Using
        ActEdt.UpdateScreen()

        Return True

    End Function
    Private Sub AgsSel_Click(sender As Object, _
                             e As EventArgs) _
                             Handles AgsSel.Click

        Using FleDlg As New OpenFileDialog
            FleDlg.Filter = "AGS Geology Projects|*.ags"
            FleDlg.Title = "Select Project"
            If FleDlg.ShowDialog = DialogResult.OK Then
                AgsDbs.Text = FleDlg.FileName
            End If
        End Using

    End Sub

#End Region

#Region "Main Form (CorePro)"

    ''' <summary>
    ''' Works through the grid, where column 0 holds the file name and column 1 the folder ending in
    ''' a backslash, joined as folder plus name. CoreProRead fills a header dictionary and a strata
    ''' table for each file, and files for which it returns False are skipped with no status text.
    ''' An empty grid shows a message and returns False.
    ''' </summary>
    Private Function HolAccept() As Boolean

        'Process File
        If HolGrd.RowCount > 0 Then
            ProgressInit(ActEdt, "Importing: ", HolGrd.RowCount)
            Using TraAct As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BteAct As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                Dim BteGeo As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)
                For lp01 As Integer = 0 To HolGrd.RowCount - 1
                    Dim HolTbl As New DataTable
                    ' Header keys compare case-insensitively, so the dictionary cannot hold two
                    ' keys that differ only in case; this keeps the upper-cased DynDic.Add below
                    ' free of duplicates.
                    Dim HolDat As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    If CoreProRead(HolGrd(1, lp01).Value & HolGrd(0, lp01).Value, HolDat, HolTbl) Then
                        Dim AddTyp As New List(Of Integer)
                        Dim AddDat As New List(Of Object)
                        AddTyp.Add(1001)
                        AddDat.Add(GeoDatNam)
                        Dim DynDic As New Dictionary(Of String, String)
                        Dim TmpNor, TmpEas, TmpElv As Double
                        ' Only keys that are exactly NORTH or EAST, in any case, are kept out of
                        ' the attributes. Coordinates come from any key starting with NORTH, EAST
                        ' or COLLAR, so a key such as NORTHING feeds TmpNor and also becomes an
                        ' attribute.
                        Dim AvoDic As New List(Of String)({"NORTH", "EAST"})
                        For Each HolKey As KeyValuePair(Of String, String) In HolDat
                            If HolKey.Key.ToUpper.StartsWith("NORTH") Then
                                TmpNor = GenStrings.ToDouble(HolKey.Value)
                            End If
                            If HolKey.Key.ToUpper.StartsWith("EAST") Then
                                TmpEas = GenStrings.ToDouble(HolKey.Value)
                            End If
                            If HolKey.Key.ToUpper.StartsWith("COLLAR") Then
                                TmpElv = GenStrings.ToDouble(HolKey.Value)
                            End If
                            If Not AvoDic.Contains(HolKey.Key.ToUpper) Then
                                AddTyp.Add(1000)
                                AddDat.Add(HolKey.Key & "¦" & HolKey.Value)
                                DynDic.Add(HolKey.Key.ToUpper, HolKey.Value)
                            End If
                        Next
                        'Create Borehole
                        Dim InsPnt As New Point3d(TmpEas, TmpNor, TmpElv)
                        Dim TmpBor As BlockReference = AddInsert(BteAct, BteGeo, InsPnt, GeoBorScl, 0.0, DynDic)
                        TmpBor.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)
                        XdataSet(TmpBor, AddTyp.ToArray, AddDat.ToArray)
                        SetBoreData(TmpBor.ObjectId, HolTbl)
                        'Report Result
                        HolGrd(2, lp01).Value = "Borehole Imported Successfully"

                    End If
                    ProgressBump(ActEdt)
                Next
                TraAct.Commit()
            End Using
            ProgressStop(ActEdt)
            'Finish
            ActEdt.UpdateScreen()
            Return True
        Else
            MsgBox("Nothing To Do!", MsgBoxStyle.Exclamation, Text)
        End If
        Return False

    End Function
    ''' <summary>
    ''' Adds one grid row per chosen file, holding the name and the folder with a trailing backslash
    ''' so HolAccept can join them directly; picking the same file twice adds two rows.
    ''' </summary>
    Private Sub HolAdd_Click(sender As Object, _
                             e As EventArgs) Handles HolAdd.Click

        Using OpnDlg As New OpenFileDialog
            OpnDlg.Filter = "CorePro Drillhole Files (*.hol)|*.hol"
            OpnDlg.Title = "Select Hole Files"
            OpnDlg.Multiselect = True
            If OpnDlg.ShowDialog = DialogResult.OK Then
                For Each HolFil As String In OpnDlg.FileNames
                    Dim FilNam As String = IO.Path.GetFileName(HolFil)
                    Dim FilPth As String = IO.Path.GetDirectoryName(HolFil) & "\"
                    HolGrd.Rows.Add(FilNam, FilPth)
                Next
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Clears the file list before a new selection.
    ''' </summary>
    Private Sub HolNew_Click(sender As Object, _
                             e As EventArgs) Handles HolNew.Click

        HolGrd.Rows.Clear()

    End Sub

#End Region

#Region "Main Form (ASC)"

    ''' <summary>
    ''' Loads the header and geology CSV files through LoadCSV. For each header row it builds
    ''' attributes from the unmapped header columns and strata from the geology rows with the same
    ''' id. Geology columns not mapped to a role are added to the strata table as extra string
    ''' columns. The method always returns True.
    ''' </summary>
    Private Function AscAccept() As Boolean

        Dim HdrFld As New List(Of String)                       'Header Fields

        Dim HdrTbl As New DataTable                             'Imported Header
        Dim GeoTbl As New DataTable                             'Imported Geology

        Dim TmpTbl As DataTable                                 'Temporary Table

        'Setup Load List
        HdrFld.Add(AscIds.Text)
        HdrFld.Add(AscNor.Text)
        HdrFld.Add(AscEas.Text)
        HdrFld.Add(AscElv.Text)

        'Work Header File
        GenDataTable.LoadCSV(HdrTbl, AscHdr.Text)
        'Work Geology File
        GenDataTable.LoadCSV(GeoTbl, AscGeo.Text)


        'Generate Header
        ProgressInit(ActEdt, "Importing: ", HdrTbl.Rows.Count)

        Using Transas As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ModrecSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim BoreBlk As BlockTableRecord = BlockRecByName(ActDbs, GeoBorBlk, OpenMode.ForWrite)

            For Each HdrRow As DataRow In HdrTbl.Rows
                'Extract Header
                Dim HolNam As String = CType(HdrRow(AscIds.Text), String)
                ' Values pass through CType, so the mapped coordinate columns must convert to
                ' Double.
                Dim HolNrt As Double = CType(HdrRow(AscNor.Text), Double)
                Dim HolEst As Double = CType(HdrRow(AscEas.Text), Double)
                Dim HolElv As Double = CType(HdrRow(AscElv.Text), Double)
                'Add Dynamic Block
                Dim DynDat As New Dictionary(Of String, String)
                DynDat.Add("NAME", HolNam)
                DynDat.Add("COLLAR", HolElv.ToString("F2"))
                For lp02 As Integer = 0 To HdrTbl.Columns.Count - 1
                    Dim ColNam As String = HdrTbl.Columns(lp02).ColumnName
                    Dim ColVal As String = CType(HdrRow(ColNam), String)
                    ' NAME and COLLAR are added first, so an unmapped header column with either
                    ' name would make Dictionary.Add throw.
                    If Not HdrFld.Contains(ColNam) Then DynDat.Add(ColNam, ColVal)
                Next
                'Derive Extended Data
                Dim AddTyp As New List(Of Integer)
                Dim AddDat As New List(Of Object)
                AddTyp.Add(1001)
                AddDat.Add(GeoDatNam)
                For Each Dta As KeyValuePair(Of String, String) In DynDat
                    AddTyp.Add(1000)
                    AddDat.Add(Dta.Key & "¦" & Dta.Value)
                Next
                TmpTbl = NewBoreEmpty()

                Dim DbsGeo As New List(Of String)
                ' Lists the geology columns consumed by fixed strata fields; every other column
                ' becomes an extra column of the strata table.
                With DbsGeo
                    .Add(AscIds.Text)
                    .Add(AscCod.Text)
                    .Add(AscDes.Text)
                    .Add(AscTh1.Text)
                    .Add(AscTh2.Text)
                    .Add(AscStr.Text)
                    .Add(AscCom.Text)
                End With
                Dim GeoCln As New List(Of String)
                For Each GeoCol As DataColumn In GeoTbl.Columns
                    ' The check against TmpTbl also skips names already in the NewBoreEmpty
                    ' layout, such as a CSV column called Depth, so no column is added twice.
                    If Not DbsGeo.Contains(GeoCol.ColumnName) AndAlso Not TmpTbl.Columns.Contains(GeoCol.ColumnName) Then
                        TmpTbl.Columns.Add(GeoCol.ColumnName, GetType(String))
                        GeoCln.Add(GeoCol.ColumnName)
                    End If
                Next



                'Define Hole in 3D
                Dim BorLst() As DataRow = GeoTbl.Select(AscIds.Text & " = '" & HdrRow(AscIds.Text) & "'")
                If BorLst.Length > 0 Then
                    Dim LyrTop As Double = 0.0
                    Dim LyrBot As Double = HolElv
                    For lp02 As Integer = 0 To BorLst.GetUpperBound(0)
                        Dim SubRow As DataRow = BorLst(lp02)
                        Dim LyrThk As Double = 0.0
                        ' With AscTh2 blank, AscTh1 is taken as the thickness itself; otherwise
                        ' thickness is AscTh1 minus AscTh2. The defaults are DEPTHBASE and
                        ' DEPTHTOP, so base 3.0 and top 1.2 give 1.8.
                        If AscTh2.Text = "" Then
                            LyrThk = Val(SubRow(AscTh1.Text))
                        Else
                            LyrThk = Val(SubRow(AscTh1.Text)) - Val(SubRow(AscTh2.Text))
                        End If
                        Dim ColNew As DataRow = TmpTbl.NewRow
                        ColNew("Code") = SubRow(AscCod.Text)
                        ' An empty code is stored as "???".
                        If ColNew("Code") = "" Then
                            ColNew("Code") = "???"
                        End If
                        ColNew("Description") = SubRow(AscDes.Text)
                        ColNew("Thick") = LyrThk
                        ColNew("Depth") = LyrTop + LyrThk
                        ColNew("Elevation") = LyrBot - LyrThk
                        ' The strata column is optional; a blank selection, which is AscStr's
                        ' first item, stores "".
                        If AscStr.Text.Length > 0 Then
                            ColNew("Strata") = SubRow(AscStr.Text)
                        Else
                            ColNew("Strata") = ""
                        End If
                        ColNew("Split") = ""
                        ColNew("Comment") = SubRow(AscCom.Text)
                        'Add Extended Geology Fields
                        For Each GeoFld As String In GeoCln
                            ColNew(GeoFld) = SubRow(GeoFld)
                        Next
                        'Add New Row
                        TmpTbl.Rows.Add(ColNew)
                        LyrTop += LyrThk
                        LyrBot -= LyrThk
                    Next
                End If
                'Insert Block
                Dim BorPnt As New Point3d(HolEst, HolNrt, HolElv)
                Dim HolBor As BlockReference = AddInsert(ModrecSpc, BoreBlk, BorPnt, GeoBorScl, 0.0, DynDat)
                HolBor.LayerId = LayerAdd(ActDbs, GeoBorLay, -1)
                XdataSet(HolBor, AddTyp.ToArray, AddDat.ToArray)
                SetBoreData(HolBor.ObjectId, TmpTbl)

                ProgressBump(ActEdt)
            Next
            ' Progress stops and the screen refreshes before Commit here, while the other
            ' importers commit first.
            ProgressStop(ActEdt)
            ActEdt.UpdateScreen()
            Transas.Commit()
        End Using

        Return True

    End Function
    ''' <summary>
    ''' Reads only the first line of the chosen file, splits it on commas and fills the four header
    ''' combos. Default guesses are: a column containing ID, one starting with NORTH, one starting
    ''' with EAST, and one containing GROUND or COLLAR. ElseIf gives each column at most one role,
    ''' and a later match overwrites an earlier one. Example: HoleID,Northing,Easting,GroundLevel
    ''' maps all four.
    ''' </summary>
    Private Sub AscSe1_Click(sender As Object, _
                             e As EventArgs) Handles AscSe1.Click

        'Select File
        Using FlePic As New OpenFileDialog
            FlePic.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Text Files (*.txt)|*.txt"
            FlePic.Title = "Select Header File"
            If FlePic.ShowDialog = DialogResult.OK Then
                AscHdr.Text = FlePic.FileName
                'Update Collar Table Entities
                AscIds.Items.Clear()
                AscNor.Items.Clear()
                AscEas.Items.Clear()
                AscElv.Items.Clear()


                Dim IDtxt As String = ""
                Dim NBrow As String = ""
                Dim EBcol As String = ""
                Dim ETcol As String = ""


                Using SnrPic As New IO.StreamReader(AscHdr.Text, System.Text.Encoding.Default)
                    Dim Folder As String = SnrPic.ReadLine
                    Dim FolVar As List(Of String) = New List(Of String)(Folder.Split(","c))
                    For Each Col As String In FolVar
                        AscIds.Items.Add(Col)
                        AscNor.Items.Add(Col)
                        AscEas.Items.Add(Col)
                        AscElv.Items.Add(Col)
                        If Col.ToUpper.Contains("ID") Then
                            IDtxt = Col
                        ElseIf Col.ToUpper.StartsWith("NORTH") Then
                            NBrow = Col
                        ElseIf Col.ToUpper.StartsWith("EAST") Then
                            EBcol = Col
                        ElseIf Col.ToUpper.Contains("GROUND") Or Col.ToUpper.Contains("COLLAR") Then
                            ETcol = Col
                        End If
                    Next
                    SnrPic.Close()
                End Using
                ' IIf evaluates both branches, so Items(0) is always read; Split returns at least
                ' one element, so the list is never empty here.
                AscIds.Text = IIf(IDtxt.Length > 0, IDtxt, AscIds.Items(0))
                AscNor.Text = IIf(NBrow.Length > 0, NBrow, AscNor.Items(0))
                AscEas.Text = IIf(EBcol.Length > 0, EBcol, AscEas.Items(0))
                AscElv.Text = IIf(ETcol.Length > 0, ETcol, AscElv.Items(0))
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Same pattern for the geology file, matching exact upper-cased names LEGCODE, GEOLOGYCODE,
    ''' DEPTHBASE and DEPTHTOP, and any name starting with DESC for the comment.
    ''' </summary>
    Private Sub AscSe2_Click(sender As Object, _
                             e As EventArgs) Handles AscSe2.Click

        'Select File
        Using FleGeo As New OpenFileDialog
            FleGeo.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated Values File (*.csv)|*.csv|Ascii Text Files (*.txt)|*.txt"
            FleGeo.Title = "Select Header File"
            If FleGeo.ShowDialog = DialogResult.OK Then
                AscGeo.Text = FleGeo.FileName

                AscCod.Items.Clear()
                AscDes.Items.Clear()
                AscTh1.Items.Clear()
                AscTh2.Items.Clear()
                AscStr.Items.Clear()
                ' The blank first entry means no strata column, which AscAccept treats as "".
                AscStr.Items.Add("")
                AscCom.Items.Clear()

                Dim LegTxt As String = ""
                Dim GeoTxt As String = ""
                Dim DepFrm As String = ""
                Dim DepTwo As String = ""
                Dim StrBuf As String = ""
                Dim DesTxt As String = ""
                Using SnrGeo As New IO.StreamReader(AscGeo.Text, System.Text.Encoding.Default)
                    Dim Folder As String = SnrGeo.ReadLine
                    Dim FolVar As List(Of String) = New List(Of String)(Folder.Split(","c))
                    For Each Col As String In FolVar
                        AscCod.Items.Add(Col)
                        AscDes.Items.Add(Col)
                        AscTh1.Items.Add(Col)
                        AscTh2.Items.Add(Col)
                        AscStr.Items.Add(Col)
                        AscCom.Items.Add(Col)
                        If Col.ToUpper = "LEGCODE" Then
                            LegTxt = Col
                        ElseIf Col.ToUpper = "GEOLOGYCODE" Then
                            GeoTxt = Col
                        ElseIf Col.ToUpper = "DEPTHBASE" Then
                            DepFrm = Col
                        ElseIf Col.ToUpper = "DEPTHTOP" Then
                            DepTwo = Col
                        ElseIf Col.ToUpper.StartsWith("DESC") Then
                            DesTxt = Col
                        End If
                    Next
                    SnrGeo.Close()
                End Using
                ' Each combo falls back to the first column when its name was not found. AscStr
                ' has no match variable set in the loop, so it falls back to its blank first
                ' entry.
                AscCod.Text = IIf(LegTxt.Length > 0, LegTxt, AscCod.Items(0))
                AscDes.Text = IIf(GeoTxt.Length > 0, GeoTxt, AscDes.Items(0))
                AscTh1.Text = IIf(DepFrm.Length > 0, DepFrm, AscTh1.Items(0))
                AscTh2.Text = IIf(DepTwo.Length > 0, DepTwo, AscTh2.Items(0))
                AscStr.Text = IIf(StrBuf.Length > 0, StrBuf, AscStr.Items(0))
                AscCom.Text = IIf(DesTxt.Length > 0, DesTxt, AscCom.Items(0))
            End If
        End Using

    End Sub

#End Region

End Class
