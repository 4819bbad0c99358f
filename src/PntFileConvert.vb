Option Explicit On
Imports System.IO
Imports DotNetSupp
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenSystem

''' <summary>
''' This dialog converts every listed file to the chosen export format, one after another. The
''' format index is saved under ObjKey when the form closes and restored when it loads.
''' </summary>
Public Class PntFileConvert

#Region " Global Declarations "

    'Class identifier used for saving settings into registry
    Dim ObjKey As String = "PntFilCnv"

#End Region

#Region " Event Procedures "

    'Subroutine that provides initial form setup
    Private Sub MainForm_Load(ByVal sender As Object,
                              ByVal e As System.EventArgs) Handles MyBase.Load

        'Set the forms backcolor
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then SetDark(Me, AppSupport.AppUseBlu)

        'Set the forms application title
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Text

        'Add all output formats to the combo list
        '-------------------------------------------------------------------------------------
        ExpFmt.Items.AddRange(PointSupport.PntExportFilters().ToArray())

        'Get the previous index, default = 0
        '-------------------------------------------------------------------------------------
        ExpFmt.SelectedIndex = RegGetValue("MapWorks", ObjKey, "FmtIdx", 0)

        'Move the focus to the cancel button
        '-------------------------------------------------------------------------------------
        Cancel.Focus()
    End Sub

    'Subroutine that writes changes back to the registry
    Private Sub MainForm_FormClosing(ByVal sender As Object,
                            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Remember current selected items within all comboboxes
        '-------------------------------------------------------------------------------------
        RegPutValue("MapWorks", ObjKey, "FmtIdx", ExpFmt.SelectedIndex)

    End Sub

    'Closes the form immediately
    Private Sub Cancel_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles Cancel.Click

        'Close the form
        '-------------------------------------------------------------------------------------
        Close()
    End Sub

    'Allows user to select files to add to the list
    Private Sub PrcAdd_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles PrcAdd.Click

        ' This is stored with a trailing "\" so that Accept can rebuild the full name by plain
        ' concatenation.
        Dim FilDir As String
        Dim FilNam As String

        'Instantiate a new openfile dialog
        '-------------------------------------------------------------------------------------
        Dim OpnDlg As New OpenFileDialog

        'List the acceptable point file types
        '-------------------------------------------------------------------------------------
        OpnDlg.Filter = ExtFilters(PointSupport.PntImportFilters())
        OpnDlg.Title = "Select Data Files"
        ' Each chosen file becomes its own row. Rows are not checked for duplicates, so a file
        ' picked twice is converted twice.
        OpnDlg.Multiselect = True

        'Load the files into the dialog then decided what to do
        '-------------------------------------------------------------------------------------
        If OpnDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'Load each file into the grid
            '-------------------------------------------------------------------------------------
            For Each NamStr As String In OpnDlg.FileNames

                'Get the directory name
                '----------------------------------------------------------------------------------------
                FilDir = Path.GetDirectoryName(NamStr) & "\"

                'Get the file name
                '----------------------------------------------------------------------------------------
                FilNam = Path.GetFileName(NamStr)

                'Add the files to the grid 
                '----------------------------------------------------------------------------------------
                PrcGrd.Rows.Add(FilNam, FilDir)
            Next

        End If
        OpnDlg.Dispose()

        'Move the focus to the OK button
        '-------------------------------------------------------------------------------------
        Accept.Focus()
    End Sub

    'Clears the list of selected files
    Private Sub PrcClear_Click(ByVal sender As System.Object,
                               ByVal e As System.EventArgs) Handles PrcClear.Click

        PrcGrd.Rows.Clear()
    End Sub

    'Accepts all options and proceeds with the file conversion
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' This is joined as Path & File, which depends on the Path cell already ending in "\".
        Dim InpPth As String
        ' The output keeps the source folder and base name and only swaps the extension. SavExt is
        ' the extension between "*." and the closing bracket of the format text, so a text ending
        ' "(*.XLSX)" gives "xlsx".
        Dim SavPth As String

        'Make sure an export format has been selected
        '-------------------------------------------------------------------------------------
        If ExpFmt.Text.Length > 0 Then

            'Make sure at least one file has been selected
            '-------------------------------------------------------------------------------------
            If PrcGrd.RowCount > 0 Then

                'Get the file extension being converted to
                Dim SavExt As String = ExpFmt.Text.Substring(ExpFmt.Text.LastIndexOf("*.") + 2).TrimEnd(")"c).ToLower

                'Begin looping thru each file
                '-------------------------------------------------------------------------------------
                Accept.Enabled = False
                PrcClear.Enabled = False
                For idx As Integer = 0 To PrcGrd.Rows.Count - 1 Step 1

                    'Set to the current item for visual feed back purposes
                    '---------------------------------------------------------------------------------------
                    PrcGrd.FirstDisplayedScrollingRowIndex = idx
                    ' The grid disallows multi-select, so selecting this row clears the previous
                    ' selection.
                    PrcGrd.Rows(idx).Selected = True

                    'Create the source point file path and name
                    '-------------------------------------------------------------------------------------
                    InpPth = PrcGrd(1, idx).Value & PrcGrd(0, idx).Value

                    'Create the output point file path and name
                    '-------------------------------------------------------------------------------------
                    SavPth = Path.GetDirectoryName(InpPth) & "\" & Path.GetFileNameWithoutExtension(InpPth) & "." & SavExt

                    'Start the import process
                    '-------------------------------------------------------------------------------------
                    Dim PntLst As List(Of SurveyPoint)

                    ' The group box caption serves as the status line for the file being read.
                    StaFrm.Text = "Reading File [" & InpPth & "]"

                    PntLst = PointSupport.PntFileRead(InpPth)

                    ' A file that yields no points produces no output file, and the loop moves on
                    ' to the next row.
                    If PntLst.Count > 0 Then

                        StaFrm.Text = "Writing File [" & SavPth & "]"

                        ' The output is written into the source file's own folder.
                        PointSupport.PntFileWrite(SavPth, PntLst)

                    End If

                    ' VB's / divides as floating point before the result is rounded, so the bar
                    ' tracks rows finished with this one. With 4 rows it shows 25, 50, 75 and 100;
                    ' with 3 rows it shows 33, 67 and 100.
                    GenForms.SetValue(OvrPro, CInt((idx + 1) / PrcGrd.Rows.Count * 100))

                    ' The loop runs on the UI thread, so this pass lets the selected row, the
                    ' group caption and the bar repaint between files.
                    GenSystem.DoEvents()

                Next
                Accept.Enabled = True
                PrcClear.Enabled = True

                'All files have been processed so tie up loose ends and exit
                '-------------------------------------------------------------------------------------
                Close()

            Else
                'Give a warning if no files selected for processing
                '-------------------------------------------------------------------------------------
                MsgBox("No Files Selected", MsgBoxStyle.Exclamation, Text)
            End If

        Else
            'Give a warning if no output format selected
            '-------------------------------------------------------------------------------------
            MsgBox("No Output Format Specified", MsgBoxStyle.Exclamation, Text)
        End If

    End Sub

    'Shows the help form
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        'Display the help form
        '-------------------------------------------------------------------------------------
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), ObjKey)
    End Sub

#End Region

End Class
