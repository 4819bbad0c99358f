''' <summary>
''' Places one block insert in the active drawing for each row of a CSV file. On load it restores
''' the saved rotation and scale and lists the drawing's blocks. FilSel loads the file into WrkDat
''' and fills every combo with bracketed column names, guessing defaults from the header words.
''' BlkBld can build a new block with one text line per column. Accept then resolves each setting
''' row by row, either as literal text or as a column value, transforms the coordinates from LL84
''' into the drawing with ProjectX, and inserts the block with matching attribute values. FilSel
''' must run first, because Accept refuses an empty WrkDat.
''' </summary>
Public Class PrjBlkPlace

''' <summary>
''' Filled once at load from Project.DwgCodeGet and passed as the target code to ProjectX, so every
''' row of a run uses the code read at load time.
''' </summary>
Private DwgCod As String = ""
''' <summary>
''' Number of block definitions known to the form. It is set at load and raised by BlkBld, and
''' Accept refuses to run while it is zero; FilSel refills the block combo without changing it.
''' </summary>
Private BlkCnt As Integer = 0
''' <summary>
''' Registry subkey under MapWorks for the saved settings, and also the help topic key passed to
''' ShowHelp.
''' </summary>
Private ObjKey As String = "PrjBlkPlc"
''' <summary>
''' Holds the CSV rows and columns; it stays empty until FilSel loads a file, and its column names
''' are what the bracketed combo entries refer to.
''' </summary>
Private WrkDat As New DataTable

    ' *****************************************************************************************
    ' Procedure: MainForm_FormClosing
    ' Purpose  : Form Closed - Save state.
    ' *****************************************************************************************
Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    ' The raw combo text is saved, so a bracketed column name such as "[Rotation]" is saved too
    ' and comes back as text at the next load.
    DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkRot", BlkRot.Text)
    DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkScl", BlkScl.Text)

End Sub

    ' *****************************************************************************************
    ' Procedure: MainForm_Load
    ' Purpose  : Form Loading 
    ' *****************************************************************************************
Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    'ADD DARK THEME SUPPORT
    If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then DotNetSupp.GenForms.SetDark(Me, AppSupport.AppUseBlu)

    'GET SCALE AND ROTATION
    'ANGLE IN DEGREES
    BlkRot.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkRot", "0.0")
    ' Without a saved value, rotation starts at 0.0 degrees and scale at 50.0.
    BlkScl.Text = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkScl", "50.0")

    'GET LIST OF BLOCKS
    Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
        Dim LiCollec As System.Collections.Generic.List(Of String)
        LiCollec = SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False)
        ' With no blocks, the combo stays empty and BlkCnt stays 0, which makes the Shown handler
        ' warn the user and Accept refuse to run.
        If LiCollec.Count > 0 Then
            Me.BlkNam.Items.AddRange(LiCollec.ToArray)
            BlkCnt = LiCollec.Count
        End If

        'LOAD SOFTWARE CODE
        DwgCod = Project.DwgCodeGet
        Trans.Commit()
    End Using

End Sub

    ' *****************************************************************************************
    ' Procedure: MainForm_Shown
    ' Purpose  : Form Form_Shown
    ' *****************************************************************************************
Private Sub MainForm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

    ' The [B] button is BlkBld, which can build a block from the loaded columns once a file is
    ' chosen.
    If Me.BlkNam.Items.Count = 0 Then MsgBox("No Blocks Found!" & vbCrLf & vbCrLf & _
        "After loading file, use" & vbCrLf & _
        "[B] button to build one.", MsgBoxStyle.Exclamation, Me.Text)

End Sub

    ' *****************************************************************************************
    ' Procedure: Accept_Click
    ' Purpose  : Create Inserts based on contents of table.
    ' *****************************************************************************************
Private Sub Accept_Click(sender As Object, e As System.EventArgs) Handles Accept.Click

    'CHECK BEFORE SUBMITTING
    Dim ErrMsg As String
    ErrMsg = ""
    ' The checks run in order and only the first failure is reported, so an empty table is
    ' reported before a missing block or coordinate field.
    If WrkDat.Rows.Count = 0 Then
        ErrMsg = "No Data Records Loaded From File"
    ElseIf BlkCnt = 0 Then
        ErrMsg = "No Block Defintions Available"
    ElseIf DotNetSupp.GenStrings.IsInvalid(Me.BlkHor.Text) Then
        ErrMsg = "No Easting Coordinate Field Selected"
    ElseIf DotNetSupp.GenStrings.IsInvalid(Me.BlkVer.Text) Then
        ErrMsg = "No Nothing Coordinate Field Selected"
    End If
    ' If ErrMsg is still empty, all the checks passed; otherwise the message is shown and nothing
    ' is placed.
    If Not DotNetSupp.GenStrings.IsInvalid(ErrMsg) Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation) : Exit Sub

    'START PROGRESS
    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Processing: ", WrkDat.Rows.Count)

    'GET PROJECTIONS INTERFACES - THE TRANSFORMS ARE HARDCODED HERE
    Using trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()
        ' One projection object serves every row; "LL84" is the source and DwgCod the drawing's
        ' target, and both are released when the loop ends.
        Using projx As New ProjectX("LL84", Me.DwgCod)

            'SUBMIT TO DRAWING
            For Each DatRow As System.Data.DataRow In WrkDat.Rows

                'GET BLOCKNAME
                Dim BlkNamStr As String = BlkNam.Text
                ' A setting beginning with "[" names a column, and only an exact "[ColumnName]"
                ' match replaces it with the row's value. For example, "[Type]" on a row whose
                ' Type is "Tree" gives "Tree"; if no column matches, the bracketed text itself
                ' remains the block name.
                If Me.BlkNam.Text.StartsWith("[") Then
                    For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                        If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkNam.Text Then
                            BlkNamStr = DatRow(Ctr).ToString
                            Exit For
                        End If
                    Next
                End If

                'SUBMIT ROW TO DRAWING
                If DotNetSupp.GenStrings.IsValid(BlkNamStr) Then

                    'GET COORDINATES
                    Dim HorVal As Double = DotNetSupp.GenStrings.ToDouble(BlkHor.Text)
                    ' HorVal starts as the literal text converted to a number; a matching
                    ' bracketed column replaces it per row, so "[Easting]" with a row value of
                    ' "512.3" gives 512.3.
                    If Me.BlkHor.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkHor.Text Then
                                HorVal = DotNetSupp.GenStrings.ToDouble(DatRow(Ctr).ToString)
                                Exit For
                            End If
                        Next
                    End If

                    ' Same literal-or-column rule as the easting, applied to the northing combo.
                    Dim VerVal As Double = DotNetSupp.GenStrings.ToDouble(BlkVer.Text)
                    If Me.BlkVer.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkVer.Text Then
                                VerVal = DotNetSupp.GenStrings.ToDouble(DatRow(Ctr).ToString)
                                Exit For
                            End If
                        Next
                    End If

                    ' Elevation follows the same rule; when the combo holds a typed number rather
                    ' than a column, every insert gets that same Z.
                    Dim ElvVal As Double = DotNetSupp.GenStrings.ToDouble(BlkElv.Text)
                    If Me.BlkElv.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkElv.Text Then
                                ElvVal = DotNetSupp.GenStrings.ToDouble(DatRow(Ctr).ToString)
                                Exit For
                            End If
                        Next
                    End If

                    'GET SCALE AND ROTATION
                    'IN CURRENT UNITS AND DEGREES
                    Dim SclVal As Double = DotNetSupp.GenStrings.ToDouble(BlkScl.Text)
                    ' Scale is applied in current units; a typed "50.0" scales every insert by 50,
                    ' while a bracketed column gives each row its own scale.
                    If Me.BlkScl.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkScl.Text Then
                                SclVal = DotNetSupp.GenStrings.ToDouble(DatRow(Ctr).ToString)
                                Exit For
                            End If
                        Next
                    End If

                    ' Rotation is in degrees, as typed or as read from the named column for each
                    ' row.
                    Dim RotVal As Double = DotNetSupp.GenStrings.ToDouble(BlkRot.Text)
                    If Me.BlkRot.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkRot.Text Then
                                RotVal = DotNetSupp.GenStrings.ToDouble(DatRow(Ctr).ToString)
                                Exit For
                            End If
                        Next
                    End If

                    ' The layer name comes from the combo text or the row's column; LayerAdd below
                    ' receives it for each insert.
                    Dim LayNamStr As String = BlkLay.Text
                    If Me.BlkLay.Text.StartsWith("[") Then
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            If "[" & WrkDat.Columns(Ctr).ColumnName & "]" = Me.BlkLay.Text Then
                                LayNamStr = DatRow(Ctr).ToString
                                Exit For
                            End If
                        Next
                    End If

                    'GET BLOCK OBJECT AND DEFINED TAGS
                    Dim blkrec As Teigha.DatabaseServices.BlockTableRecord = _
                    SupExtDatabase.BlockRecByName(SupExtDatabase.ActDbs, BlkNamStr, Teigha.DatabaseServices.OpenMode.ForWrite)
                    ' Attribute tags defined by the block; each tag is filled only if a column
                    ' with the same name exists, otherwise it gets no entry in the dictionary.
                    Dim BlkLiColl As List(Of String) = SupExtBlockRec.TagList(blkrec)
                    Dim ObjDicColl As New Dictionary(Of String, String)

                    'GET BLOCK TAGS TO FILL DEPENDIng ON VALUES FROM INPUT
                    For Each BlkStr As String In BlkLiColl

                        'FIND CORRESPONDING INPUT FIELD
                        For Ctr As Integer = 0 To WrkDat.Columns.Count - 1
                            ' Tag and column names are compared in upper case, so a tag NAME
                            ' matches a column "Name"; the first matching column wins.
                            If WrkDat.Columns(Ctr).ColumnName.ToUpper = BlkStr.ToUpper Then

                                'FOUND MATCHING COLUMN
                                Dim SouVal As String = DatRow(Ctr)

                                'SEE IF KEY ALREADY EXISTS - IF SO, SKIP TO NEXT
                                If ObjDicColl.ContainsKey(BlkStr) Then Exit For
                                ' If the block lists a tag twice, the first value is kept and the
                                ' repeat is skipped instead of making Add throw on a duplicate
                                ' key.
                                ObjDicColl.Add(BlkStr, SouVal)

                                'MOVE ON TO NEXT TAG
                                Exit For

                            End If
                        Next

                    Next

                    'TRANSFORM FROM LAT/LON TO DRAWING
                    projx.TransformXYZ(HorVal, VerVal, ElvVal)

                    'INSERT THE BLOCK
                    Dim blkref As Teigha.DatabaseServices.BlockReference = _
                    SupExtBlockRec.AddInsert(SupExtEditor.ActSpc, blkrec, _
                    New Teigha.Geometry.Point3d(HorVal, VerVal, ElvVal), _
                    SclVal, RotVal, ObjDicColl)

                    'ASSIGN LAYER
                    blkref.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayNamStr, -1)

                End If

                'BUMP PROGRESS
                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

            Next

        End Using
        ' Commit happens once, after all rows, so the whole run is saved in a single transaction.
        trans.Commit()
    End Using

    'STOP PROGRESS
    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

    'EXIT
    Me.Close()

End Sub

    ' *****************************************************************************************
    ' Procedure: BlkBld_Click
    ' Purpose  : Creates a block based on incoming table fields.
    ' *****************************************************************************************
Private Sub BlkBld_Click(sender As Object, e As System.EventArgs) Handles BlkBld.Click

    'GET NAME FOR NEW BLOCK
    Dim BlkNamStr As String = DotNetSupp.GenDateTime.DateTimeKey(Nothing)

' Uses the active document's database directly rather than SupExtDatabase.ActDbs.
Dim dwg As Teigha.DatabaseServices.Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database

    'BUILD NEW BLOCK WITH FIELDS AND POPULATE COMBO LIST
    Using Trans As Teigha.DatabaseServices.Transaction = dwg.TransactionManager.StartTransaction()

        'DOES IT ALREADY EXIST
        Dim BlkTab As Teigha.DatabaseServices.BlockTable = CType(dwg.BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite), Teigha.DatabaseServices.BlockTable)
        ' The block name is a date-time key; if a block with that name already exists, nothing is
        ' built and the combo is left unchanged, but Accept is still enabled below.
        If Not BlkTab.Has(BlkNamStr) Then

            'CREATE A NEW BLOK
            Using blkrec As New Teigha.DatabaseServices.BlockTableRecord

                'GIVE NAME TO BLOCK
                blkrec.Name = BlkNamStr

                'ADD TO BLOCK TABLE AND TRANSACTION
                BlkTab.Add(blkrec)
                ' Registers the new record with the transaction so it is saved with the commit.
                Trans.AddNewlyCreatedDBObject(blkrec, True)

                'CREATE STRING LIST USED TO POPULATE BLOCK
                'ADD LINES - BOX LIKE TABLE
                Dim BlkLi As New List(Of String)
                ' Entries in the string format read by SupExtBlockRec.AddStrings; these three draw
                ' the lines and circle of the marker.
                BlkLi.Add("LL,0,-1.0,0.0,1.0,0.0")
                BlkLi.Add("LL,0,0.0,-1.0,0.0,1.0")
                BlkLi.Add("LC,0,0.0,0.0,0.5")

                'ADD TEXT FOR EACH COLUMN
                'LEFT JUSTIFIED LOWER LEFT TO HIGHER RIGHT
                Dim TxtVer As Double = 0
                ' One text entry per column, each placed 1.6 lower than the one before, so three
                ' columns sit at 0, -1.6 and -3.2.
                For Each QueCol As System.Data.DataColumn In WrkDat.Columns
                    ' InvariantCulture keeps "." as the decimal mark, so -1.6 never becomes
                    ' "-1,6", which would split into an extra comma-separated field.
                    BlkLi.Add("TA,255,1.2," & TxtVer.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & QueCol.ColumnName & ",1.0,BL")
                    TxtVer -= 1.6
                Next

                'POPULATE BLOCK
                SupExtBlockRec.AddStrings(blkrec, BlkLi)

            End Using

            'ADD TO COMBOLIST
            Me.BlkNam.Items.Add(BlkNamStr)
            Me.BlkNam.Text = BlkNamStr
            ' Raising the count lets Accept pass its block check even when the drawing had no
            ' blocks at load.
            BlkCnt += 1

        End If
        Trans.Commit()
    End Using

    'FINISH UP
    BlkNam.Focus()
    ' Accept becomes usable once a block exists to insert.
    Accept.Enabled = True

End Sub

    ' *****************************************************************************************
    ' Procedure: Cancel_Click
    ' Purpose  : Cancels
    ' *****************************************************************************************
Private Sub Cancel_Click(sender As Object, e As System.EventArgs) Handles Cancel.Click

    ' Closing raises FormClosing, which saves the rotation and scale.
    Me.Close()

End Sub

    ' *****************************************************************************************
    ' Procedure: FilSel_Click
    ' Purpose  : Selects the source table.
    ' *****************************************************************************************
Private Sub FilSel_Click(sender As Object, e As System.EventArgs) Handles FilSel.Click

Dim dlg As New System.Windows.Forms.OpenFileDialog

    'LOAD CSV FILE AND ADD COLUMNS TO COMBO LISTS
    dlg.Filter = "Comma Separated Values File (*.csv)|*.csv"
    dlg.Title = "Select Data File"
    ' Cancelling the dialog leaves WrkDat and the combos as they were.
    If dlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then dlg.Dispose() : Exit Sub

    'OPEN DATABASE
    DotNetSupp.GenDataTable.LoadCSV(WrkDat, dlg.FileName)

    'UPDATE INTERFACE
    FilNam.Text = dlg.FileName : dlg.Dispose()

    'CLEAR OUT COMBO LISTS
    BlkNam.Items.Clear()
    ' Every list is rebuilt so columns from a previously loaded file do not linger.
    BlkHor.Items.Clear()
    BlkVer.Items.Clear()
    BlkElv.Items.Clear()
    BlkScl.Items.Clear()
    BlkRot.Items.Clear()
    BlkLay.Items.Clear()

    'GET LIST OF BLOCKS AND LAYERS
    Using Trans As Teigha.DatabaseServices.Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

        'GET LIST OF BLOCKS
        BlkNam.Items.AddRange(SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False).ToArray)

        'GET LIST OF LAYERS
        BlkLay.Items.AddRange(SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False).ToArray)

        'DONE WITH THE TRANSACTION
        Trans.Commit()
    End Using

    'FILL IN COMBOS FOR COLUMN NAMES - FIND EAST/NORTH BY KEY FIELDS
    For Each ColHead As System.Data.DataColumn In WrkDat.Columns
        ' Each column is offered in every combo in bracketed form, after the drawing's real blocks
        ' and layers.
        Dim ColHea As String = ColHead.ColumnName
        Me.BlkNam.Items.Add("[" & ColHea & "]")
        Me.BlkHor.Items.Add("[" & ColHea & "]")

        ' BLOCKNAME must match exactly, ignoring case, while the other guesses only need the
        ' header to contain a keyword.
        If ColHea.ToUpper = "BLOCKNAME" Then
            Me.BlkNam.Text = "[" & ColHea & "]"
        End If
        ' A later matching column overrides an earlier one; with columns "Longitude" and
        ' "Easting", the easting combo ends as "[Easting]".
        If ColHea.ToUpper.Contains("EAST") _
        Or ColHea.ToUpper.Contains("LONG") Then Me.BlkHor.Text = "[" & ColHea & "]"
        Me.BlkVer.Items.Add("[" & ColHea & "]")
        If ColHea.ToUpper.Contains("NORTH") _
        Or ColHea.ToUpper.Contains("LAT") Then Me.BlkVer.Text = "[" & ColHea & "]"
        Me.BlkElv.Items.Add("[" & ColHea & "]")
        If ColHea.ToUpper.Contains("ELEV") _
        Or ColHea.ToUpper.Contains("HGT") Then Me.BlkElv.Text = "[" & ColHea & "]"
        Me.BlkScl.Items.Add("[" & ColHea & "]")
        If ColHea.ToUpper.Contains("SCALE") Then Me.BlkScl.Text = "[" & ColHea & "]"
        Me.BlkRot.Items.Add("[" & ColHea & "]")
        If ColHea.ToUpper.Contains("ROTAT") Then Me.BlkRot.Text = "[" & ColHea & "]"
        Me.BlkLay.Items.Add("[" & ColHea & "]")
        If ColHea.ToUpper.Contains("LAYER") Then Me.BlkLay.Text = "[" & ColHea & "]"
    Next

    'SELECT LAYER 0 AND FIRST BLOCK
    If BlkNam.SelectedIndex = -1 Then BlkNam.SelectedIndex = IIf(BlkNam.Items.Count > 0, 0, -1)
    ' Picks the first item, which comes from LayerList ahead of the column names, when no LAYER
    ' column was detected.
    If BlkLay.SelectedIndex = -1 Then BlkLay.SelectedIndex = 0

    'START BUILDING BLOCK AND PLACING STUFF IN DRAWING
    BlkBld.Enabled = True

End Sub

    ' *****************************************************************************************
    ' Procedure: ShoHlp_Click
    ' Purpose  : Displays HTML help screen.
    ' *****************************************************************************************
Private Sub ShoHlp_Click(sender As Object, e As System.EventArgs) Handles ShoHlp.Click

    'DISPLAY HELP
    SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

End Sub


End Class
