' Converts surface files between grid, triangulation and point formats, either one file at a time
' or as a batch, from a tabbed form. Accept_Click reads the selected tab. The single tab uses the
' SrcFmt and TarFmt fields, set by the radio-button handlers, and the two path boxes. The batch
' tab works out each file's source kind from its extension with SurImpType, and the target kind
' from the chosen export filter with SurExpType. Every path loads a GridSurface or TinSurface,
' converts it when the kinds differ, saves it and closes the form. The output folder is restored
' from the registry on load and stored again on closing.
Imports System.IO
Imports DotNetSupp.GenClasses
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenMath
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Public Class SurConvert
    ''' <summary>
    ''' Output option passed to every grid save; it is changed only in TarSel_Click when the chosen
    ''' target ends in .GRD, otherwise it keeps its last value, starting at zero.
    ''' </summary>
    Private GrdOpt As Integer
    ''' <summary>
    ''' Option passed to every triangulation save, including the point targets that go through
    ''' TinSurface.SaveFile.
    ''' </summary>
    Private TinOpt As Integer
    ''' <summary>
    ''' Either "GRD" or "TIN"; picks the single-file load branch and the open-dialog filter.
    ''' </summary>
    Private SrcFmt As String = "GRD"
    ''' <summary>
    ''' One of "GRD", "TIN" or "CSV"; picks the single-file save branch and the save-dialog filter.
    ''' </summary>
    Private TarFmt As String = "GRD"
    Private GrdHed As GridHeader
    Private GrdDat(,) As Double
    Private TinHed As OldHeader
    Private TinLnk() As TinTriangle
    Private TinEdg() As TinEdge
    Private TinPts() As Point3d
    ''' <summary>
    ''' Registry key under "MapWorks" for the stored output folder, and the topic passed to
    ''' ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurFilCvt"
    ''' <summary>
    ''' Runs the conversion for whichever tab is showing. The cell size is read up front, but it is
    ''' only used where a triangulation is turned into a grid. Missing input shows a message and
    ''' leaves the form open; a finished conversion closes it.
    ''' </summary>
    Private Sub Accept_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles Accept.Click
        Dim GrdSiz As Double
        GrdSiz = ToDouble(TarSiz.Text)
        Select Case TabCon.SelectedTab.Name
            Case "CnvSng"
                If GenStrings.IsValid(SrcFil.Text) Then
                    If GenStrings.IsValid(TarFil.Text) Then
                        Select Case SrcFmt
                            Case "GRD"
                                'read the grid into memory
                                StaLbl.Text = "Reading the specified grid file into memory."
                                ' Each status update is followed by DoEvents so the message can
                                ' show before the next call, which runs on the form's own thread.
                                DoEvents()
                                Dim GriSur As GridSurface
                                GriSur = New GridSurface
                                GriSur.LoadFile(SrcFil.Text)
                                Select Case TarFmt
                                    Case "GRD"
                                        'save grid as grid
                                        StaLbl.Text = "Writing the data to the export file."
                                        DoEvents()
                                        GriSur.SaveFile(TarFil.Text, GrdOpt)
                                    Case "TIN"
                                        'convert grid to a triangulation
                                        StaLbl.Text = "Converting the grid to a triangulation."
                                        DoEvents()
                                        Dim TinSur As TinSurface
                                        TinSur = New TinSurface
                                        ' Builds the triangulation from the grid already loaded in
                                        ' GriSur, so the load above must come first.
                                        TinSur.ConvertGrid(GriSur)
                                        'save triangulation
                                        StaLbl.Text = "Writing the data to the export file."
                                        DoEvents()
                                        TinSur.SaveFile(TarFil.Text, TinOpt)
                                    Case "CSV"
                                        'save grid as points
                                        StaLbl.Text = "Extracting grid points to export file."
                                        DoEvents()

                                        ' Grid nodes become a point list, which SupExtPoint3d.Save
                                        ' writes to the target; the list is cleared afterwards.
                                        Dim TphPts As List(Of Point3d)
                                        TphPts = GriSur.GetPoints
                                        SupExtPoint3d.Save(TphPts, TarFil.Text)
                                        TphPts.Clear()
                                End Select
                                'destroy grid
                                GriSur = Nothing
                                ' Reached after any of the three target branches, so the form
                                ' closes once the single conversion is done.
                                Close()
                            Case "TIN"
                                'read the triangulation into memory
                                StaLbl.Text = "Reading the specified triangulation file into memory."
                                DoEvents()
                                Dim TinSur As TinSurface
                                TinSur = New TinSurface
                                TinSur.LoadFile(SrcFil.Text)
                                'check the target file format
                                Select Case TarFmt
                                    Case "GRD"
                                        'convert triangulation to grid
                                        StaLbl.Text = "Converting the triangulation to grid."
                                        DoEvents()
                                        Dim GriSur As GridSurface
                                        ' The new grid covers the triangulation's extents at the
                                        ' cell size typed in TarSiz, so the TIN must be loaded
                                        ' before Extents is read.
                                        GriSur = New GridSurface(DateTimeKey(Nothing), _
                                                                 TinSur.Extents, _
                                                                 GrdSiz)
                                        ' Fills the empty grid's values from the loaded
                                        ' triangulation before it is saved.
                                        GriSur.ApplyTriangulation(TinSur)
                                        'save grid
                                        StaLbl.Text = "Writing the data to the export file."
                                        DoEvents()
                                        GriSur.SaveFile(TarFil.Text, GrdOpt)
                                    Case "TIN"
                                        'save triangulation
                                        StaLbl.Text = "Writing the data to the export file."
                                        DoEvents()
                                        TinSur.SaveFile(TarFil.Text, TinOpt)
                                    ' A point target from a triangulation source uses the same
                                    ' TinSurface.SaveFile call as a TIN target, not SupExtPoint3d.
                                    Case "CSV"
                                        'save triangulation
                                        StaLbl.Text = "Writing the data to the export file."
                                        DoEvents()
                                        TinSur.SaveFile(TarFil.Text, TinOpt)
                                End Select
                                'destroy triangulation
                                TinSur = Nothing
                                Close()
                        End Select
                    Else
                        ' Validation messages return without closing, so the user can correct the
                        ' path and try again.
                        MsgBox("Target File Not Specified", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("Source File Not Specified", MsgBoxStyle.Exclamation, Me.Text)
                End If
            Case "CnvMul"
                ' Batch mode needs an export format and at least one listed file before anything
                ' is read.
                If ExpFmt.Text.Length > 0 Then
                    If MulGrd.RowCount > 0 Then
                        Dim MulTar As String
                        Dim MulFmt As String
                        ' The export entry is a filter description ending in "(*.ext)", and the
                        ' four characters before the closing bracket are taken. For example "Comma
                        ' Separated Values X,Y,Z (*.csv)" gives ".csv", so this assumes a
                        ' three-letter extension.
                        MulTar = ExpFmt.Text.Substring(ExpFmt.Text.Length - 5, 4).ToLower
                        ' ".csv" has four characters, so SurExpType strips the dot through
                        ' Path.GetExtension, gets "CSV" and returns "PNT"; grid and TIN extensions
                        ' give "GRD" or "TIN".
                        MulFmt = SurExpType(MulTar)
                        ' Each row is scrolled into view and selected as it is processed, which
                        ' serves as visible progress.
                        For TphLop = 0 To MulGrd.Rows.Count - 1
                            MulGrd.FirstDisplayedScrollingRowIndex = TphLop
                            MulGrd.Rows(TphLop).Selected = True
                            Dim MulSrc As String
                            Dim MulOut As String
                            Dim MulSrt As String
                            Dim MulRes As String
                            ' Column 1 holds the folder with its trailing backslash and column 0
                            ' the file name, as MulAdd stores them, so joining them gives the full
                            ' path.
                            MulSrc = MulGrd.Item(1, TphLop).Value & MulGrd.Item(0, TphLop).Value
                            ' The output goes to the chosen output folder, or next to the source when
                            ' none is set, with the extension swapped, for example "D:\a\hill.grd"
                            ' with ".mst" and no folder gives "D:\a\hill.mst".
                            MulOut = Path.ChangeExtension(If(OutFol.Text.Length > 0, OutFol.Text & "\" & MulGrd.Item(0, TphLop).Value, MulSrc), MulTar)
                            ' The source extension without its dot, in upper case; for "hill.adf"
                            ' this gives "ADF", which SurImpType then looks up in the import
                            ' filters.
                            MulSrt = Path.GetExtension(MulSrc).Replace(".", "").ToUpper
                            MulRes = SurImpType(MulSrt)
                            ' Rows whose type is neither "GRD" nor "TIN", such as a CSV source
                            ' that maps to "PNT", write nothing but still count in the progress
                            ' figure.
                            Select Case MulRes
                                Case "GRD"
                                    Dim GriSur As GridSurface
                                    GriSur = New GridSurface
                                    GriSur.LoadFile(MulSrc)
                                    Select Case MulFmt
                                        Case "GRD"
                                            GriSur.SaveFile(MulOut, GrdOpt)
                                        Case "TIN"
                                            Dim TinSur As TinSurface
                                            TinSur = New TinSurface
                                            TinSur.ConvertGrid(GriSur)
                                            TinSur.SaveFile(MulOut, TinOpt)
                                        Case "PNT"
                                            Dim TphPts As List(Of Point3d)
                                            TphPts = GriSur.GetPoints
                                            SupExtPoint3d.Save(TphPts, MulOut)
                                            TphPts.Clear()
                                    End Select
                                    GriSur = Nothing
                                Case "TIN"
                                    Dim TinSur As TinSurface
                                    TinSur = New TinSurface
                                    TinSur.LoadFile(MulSrc)
                                    Select Case MulFmt
                                        Case "GRD"
                                            Dim GriSur As GridSurface
                                            GriSur = New GridSurface(DateTimeKey(Nothing), _
                                                                     TinSur.Extents, _
                                                                     GrdSiz)
                                            GriSur.ApplyTriangulation(TinSur)
                                            GriSur.SaveFile(MulOut, GrdOpt)
                                        ' Point and TIN targets from a triangulation share one
                                        ' SaveFile call, as in single mode.
                                        Case "TIN", "PNT"
                                            TinSur.SaveFile(MulOut, TinOpt)
                                    End Select
                                    TinSur = Nothing
                            End Select
                            ' The percentage is worked out before the current row is counted. With
                            ' four rows it shows 0, 25, 50 and 75, and never 100.
                            SetStatus(ActEdt, Format((TphLop / MulGrd.Rows.Count) * 100, "") & "%")
                            DoEvents()
                        Next
                        ' The progress text is cleared once the loop ends, and the form then
                        ' closes.
                        SetStatus(ActEdt, "")
                        DoEvents()
                        Close()
                    Else
                        MsgBox("No Files Selected", MsgBoxStyle.Exclamation, Me.Text)
                    End If
                Else
                    MsgBox("No Output Format Specified", MsgBoxStyle.Exclamation, Me.Text)
                End If
        End Select
    End Sub

    Private Sub Cancel_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs however the form closes, including after a conversion or Cancel, so the output folder
    ''' is always written back for MainForm_Load to restore.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object,
                                     e As System.Windows.Forms.FormClosingEventArgs) _
                                     Handles MyBase.FormClosing
        RegPutValue("MapWorks", ObjKey, "OutFol", OutFol.Text)
    End Sub

    ''' <summary>
    ''' Applies the theme and restores the last output folder. Under a debugger it keeps the plain
    ''' title and presets a TIN-to-TIN single conversion; it then fills the batch export list.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object,
                              e As System.EventArgs) _
                              Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        OutFol.Text = RegGetValue("MapWorks", ObjKey, "OutFol", "")
        If Debugger.IsAttached Then
            SrcFil.Text = "E:\MapData\Surfaces\ADF Files\hill_tin\tdenv.adf"
            SrcTin.Checked = True
            SrcFmt = "TIN"
            TarFil.Text = "D:\Temp\Trash.mst"
            TarTin.Checked = True
            TarFmt = "TIN"
        End If
        ' Called once here; calling it again would add every export entry a second time.
        MulFillOpts()
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles ShoHlp.Click
        ' Opens the help topic keyed by ObjKey.
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub SrcGrd_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles SrcGrd.Click
        SrcFmt = "GRD"
    End Sub

    ''' <summary>
    ''' The open-dialog filter follows the current source kind, so the source radio button should be
    ''' set before browsing.
    ''' </summary>
    Private Sub SrcSel_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles SrcSel.Click
        Dim SrcDlg As OpenFileDialog
        Dim SrcNam As String
        SrcDlg = New OpenFileDialog
        Select Case SrcFmt
            Case "GRD"
                SrcDlg.Filter = ExtFilters(GrdImportFilters())
            Case "TIN"
                SrcDlg.Filter = ExtFilters(TinImportFilters())
        End Select
        SrcDlg.Title = "Open Source File"
        If SrcDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            SrcNam = SrcDlg.FileName
            SrcFil.Text = SrcNam
        End If
    End Sub

    ''' <summary>
    ''' Reacts to Click, while SourceTypeChanged also reacts to the same button's CheckedChanged.
    ''' </summary>
    Private Sub SrcTin_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles SrcTin.Click
        SrcFmt = "TIN"
    End Sub

    Private Sub TarGrd_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles TarGrd.Click
        TarFmt = "GRD"
    End Sub

    ''' <summary>
    ''' Unlike the other target buttons, this one reacts to CheckedChanged rather than Click.
    ''' </summary>
    Private Sub TarCsv_CheckedChanged(sender As Object,
                                      e As System.EventArgs) _
                                      Handles TarCsv.CheckedChanged
        TarFmt = "CSV"
    End Sub

    ''' <summary>
    ''' Picking a source kind makes the target match it. A grid source checks the grid target and
    ''' sets TarFmt to "GRD"; otherwise it becomes "TIN", which replaces any earlier CSV choice.
    ''' </summary>
    Private Sub SourceTypeChanged(sender As Object,
                                  e As System.EventArgs) _
                                  Handles SrcGrd.CheckedChanged, _
                                          SrcTin.CheckedChanged
        TarGrd.Checked = SrcGrd.Checked
        TarTin.Checked = SrcTin.Checked
        TarFmt = IIf(TarGrd.Checked, "GRD", "TIN")
    End Sub

    ''' <summary>
    ''' The save-dialog filter follows TarFmt, so choose the target kind before browsing. Overwrite
    ''' prompting is turned off, so an existing file is accepted without warning.
    ''' </summary>
    Private Sub TarSel_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles TarSel.Click
        Dim TarDlg As SaveFileDialog
        Dim TarNam As String
        TarDlg = New SaveFileDialog
        Select Case TarFmt
            Case "GRD"
                TarDlg.Filter = ExtFilters(GrdExportFilters())
            Case "TIN"
                TarDlg.Filter = ExtFilters(TinExportFilters())
            Case "CSV"
                TarDlg.Filter = "Comma Separated Values File (*.csv)|*.csv"
        End Select
        TarDlg.Title = "Specify Target File"
        TarDlg.OverwritePrompt = False
        If TarDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            TarNam = TarDlg.FileName
            TarFil.Text = TarNam
            Select Case TarFmt
                Case "GRD"
                    ' Only a .GRD target refreshes GrdOpt. It uses the filter entry picked in the
                    ' dialog, through FilterString and GrdOutputOption, so other grid extensions
                    ' keep the earlier option.
                    If Path.GetExtension(TarNam).ToUpper = ".GRD" Then
                        Dim TphOpt As String
                        TphOpt = FilterString(TarDlg)
                        GrdOpt = GrdOutputOption(TphOpt)
                    End If
            End Select
        End If
    End Sub

    Private Sub TarTin_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles TarTin.Click
        TarFmt = "TIN"
    End Sub

#Region "Convert Multiple Routines"

#Region "Buttons"
    ''' <summary>
    ''' Adds one row per picked file, holding the name and the folder with a trailing backslash. The
    ''' filter joins the grid and TIN import lists, and picking a file already listed adds a second
    ''' row.
    ''' </summary>
    Private Sub MulAdd_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles MulAdd.Click
        Dim MulDlg As OpenFileDialog
        MulDlg = New OpenFileDialog
        MulDlg.Title = "Select Data Files"
        MulDlg.Filter = ExtFilters(GrdImportFilters()) & "|" & ExtFilters(TinImportFilters())
        MulDlg.Multiselect = True
        If MulDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim MulFld As String
            Dim MulFlm As String
            For Each TphFil As String In MulDlg.FileNames
                ' The trailing backslash lets Accept_Click rebuild the full path by simple
                ' joining.
                MulFld = Path.GetDirectoryName(TphFil) & "\"
                MulFlm = Path.GetFileName(TphFil)
                MulGrd.Rows.Add(MulFlm, MulFld)
            Next
        End If
    End Sub

    Private Sub MulClr_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles MulClr.Click
        ' Empties the batch list; Accept_Click then reports that no files are selected.
        MulGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Opens the browser at the current output folder when one is set, and stores the picked folder
    ''' back into OutFol.
    ''' </summary>
    Private Sub MulSel_Click(sender As System.Object,
                             e As System.EventArgs) _
                             Handles MulSel.Click
        Dim MulDlg As FolderBrowserDialog
        MulDlg = New FolderBrowserDialog
        MulDlg.Description = "Select Folder"
        MulDlg.ShowNewFolderButton = False
        If OutFol.Text.Length > 0 Then MulDlg.SelectedPath = OutFol.Text
        If MulDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            OutFol.Text = MulDlg.SelectedPath
        End If
    End Sub

#End Region
#Region "Methods"
    ''' <summary>
    ''' The batch export list holds the grid and TIN export filter descriptions plus a CSV entry,
    ''' sorted, with CSV chosen by default. Accept_Click relies on each entry ending in "(*.ext)".
    ''' </summary>
    Private Sub MulFillOpts()
        Dim CsvOut As String
        CsvOut = "Comma Separated Values X,Y,Z (*.csv)"
        ExpFmt.Items.AddRange(GrdExportFilters.ToArray)
        ExpFmt.Items.AddRange(TinExportFilters.ToArray)
        ExpFmt.Items.Add(CsvOut)
        ExpFmt.Sorted = True
        ExpFmt.Text = CsvOut
    End Sub
    ''' <summary>
    ''' Maps an extension to "PNT", "GRD" or "TIN", or to an empty string when nothing matches. A
    ''' three-character input is taken as a bare extension, and anything else goes through
    ''' Path.GetExtension. Grid filters are searched first, so an extension found in both lists
    ''' counts as a grid.
    ''' </summary>
    Private Function SurExpType(ChkStr As String) As String
        SurExpType = ""
        If ChkStr.Length = 3 Then
            ChkStr = ChkStr.ToUpper
        Else
            ChkStr = Path.GetExtension(ChkStr).Replace(".", "").ToUpper
        End If
        If ChkStr = "CSV" Then
            SurExpType = "PNT"
        Else
            For Each TphStr As String In GrdExportFilters()
                ' InStrRev returns the match position, and any non-zero position counts as True.
                ' For example "GRD" is searched as "*.GRD" inside each upper-cased filter.
                If InStrRev(TphStr.ToUpper, "*." & ChkStr) Then
                    SurExpType = "GRD"
                    Exit For
                End If
            Next
            ' The TIN list is only searched when no grid filter matched.
            If SurExpType = "" Then
                For Each TphStr As String In TinExportFilters()
                    If InStrRev(TphStr.ToUpper, "*." & ChkStr) Then
                        SurExpType = "TIN"
                        Exit For
                    End If
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' Same lookup as SurExpType, but against the import filters; Accept_Click acts only on the
    ''' "GRD" and "TIN" results.
    ''' </summary>
    Private Function SurImpType(ChkStr As String) As String
        SurImpType = ""
        If ChkStr.Length = 3 Then
            ChkStr = ChkStr.ToUpper
        Else
            ChkStr = Path.GetExtension(ChkStr).Replace(".", "").ToUpper
        End If
        ' A CSV source maps to "PNT", which the batch loop skips.
        If ChkStr = "CSV" Then
            SurImpType = "PNT"
        Else
            For Each TphStr As String In GrdImportFilters()
                If InStrRev(TphStr.ToUpper, "*." & ChkStr) Then
                    SurImpType = "GRD"
                    Exit For
                End If
            Next
            If SurImpType = "" Then
                For Each TphStr As String In TinImportFilters()
                    If InStrRev(TphStr.ToUpper, "*." & ChkStr) Then
                        SurImpType = "TIN"
                        Exit For
                    End If
                Next
            End If
        End If
    End Function

#End Region

#End Region
End Class
