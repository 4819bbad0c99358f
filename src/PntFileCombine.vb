Option Strict Off
Option Explicit On

Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.DatabaseServices

Public Class PntFileCombine

    ''' <summary>
    ''' Passed to ShowHelp as the key for this dialog's help topic.
    ''' </summary>
    Private ObjKey As String = "PntFilCmb" ' Holds the current module

    ''' <summary>
    ''' Handle the clicking of the Accept button (read points in from specified point file(s),
    ''' and then write a single point file out of the collective points - eliminating duplicates
    ''' by point name).
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        ' Make sure an output file has been specified
        If GenStrings.IsValid(OutFil.Text) Then

            ' Read in the points from each of the points files in the list (keeping
            ' track of the overall progress)
            Dim Outlst As New List(Of SurveyPoint), FilPth As String, OutPth As String = OutFil.Text

            ' Scrolls the row into view and selects it so the file being read is visible.
            ' MultiSelect is off, so selecting this row clears the previous selection.
            Accept.Enabled = False : PrcClr.Enabled = False
            For i = 0 To PrcGrd.Rows.Count - 1 : PrcGrd.FirstDisplayedScrollingRowIndex = i
                PrcGrd.Rows(i).Selected = True

                ' Build the full path and read the file in
                FilPth = PrcGrd.Item(1, i).Value & PrcGrd.Item(0, i).Value
                StaFrm.Text = "Reading File [" & FilPth & "]"

                ' Attempt to read the file in (a list of survey points).
                ' Then for each point read in, search the out point list 
                ' and update or add it
                Dim Inplst As List(Of SurveyPoint) = PointSupport.PntFileRead(FilPth)
                ' A file that returns no points is reported and skipped, and the merge goes on
                ' with the next row. An empty file is reported the same way as a read failure.
                If Inplst.Count > 0 Then

                    ' Search for each point in the point list
                    For j = 0 To Inplst.Count - 1

                        ' Search for the point by name
                        Dim FndPnt As Boolean = False
                        If Outlst.Count > 0 Then : For k = 0 To Outlst.Count - 1
                                ' Points are matched by name. A file later in the grid overwrites
                                ' the values that earlier files gave a point of the same name.
                                If Outlst(k).Point = Inplst(j).Point Then
                                    ' Update the point value
                                    Outlst(k).Northing = Inplst(j).Northing
                                    Outlst(k).Easting = Inplst(j).Easting
                                    Outlst(k).Elevation = Inplst(j).Elevation
                                    Outlst(k).RawDescription = Inplst(j).RawDescription
                                    Outlst(k).FullDescription = Inplst(j).FullDescription
                                    ' Set the flag indicating we processed this point
                                    FndPnt = True : Exit For
                                End If
                            Next : End If

                        ' If we didn't find this point, add it to the out list
                        If Not FndPnt Then Outlst.Add(Inplst(j))
                    Next
                Else
                    EchoString(ActEdt, "Error Reading [" & FilPth & "]", True)
                End If

                ' Update the progress bar (row complete)
                SetValue(OvrPro, CInt(((i + 1) / PrcGrd.Rows.Count) * 100))
                ' Lets the progress bar and group caption repaint during the loop. With 4 rows the
                ' bar reads 25, 50, 75 and 100 after each file.
                DoEvents()

            Next

            ' Write the survey points file
            StaFrm.Text = "Writing File [" & OutPth & "]"
            ' The output is written only once, after every file has been merged. A write failure
            ' is shown only as a message box.
            If Not PointSupport.PntFileWrite(OutPth, Outlst) Then _
                MsgBox("Error Writing File", vbExclamation, "MapWorks")

            ' Exit the form
            Close()

        End If
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Cancel button (Close the form without 
    ''' performing any actions)
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Move To Top button
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OrdTop_Click(sender As Object, e As EventArgs) Handles OrdTop.Click
        ' Row order is merge order, so moving a row changes which file's values win for shared
        ' point names.
        GenDataGrid.MoveRowsToTop(PrcGrd)
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Move Up button
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OrdMup_Click(sender As Object, e As EventArgs) Handles OrdMup.Click
        GenDataGrid.MoveRowsUp(PrcGrd)
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Move Down button
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OrdMdn_Click(sender As Object, e As EventArgs) Handles OrdMdn.Click
        GenDataGrid.MoveRowsDown(PrcGrd)
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Move To Bottom button
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OrdBot_Click(sender As Object, e As EventArgs) Handles OrdBot.Click
        GenDataGrid.MoveRowsToBottom(PrcGrd)
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Reverse button
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OrdRev_Click(sender As Object, e As EventArgs) Handles OrdRev.Click
        ' The whole list is turned over, so the merge order, and which file wins a shared name, reverses.
        For RowIdx As Integer = PrcGrd.Rows.Count - 2 To 0 Step -1
            Dim MovRow As DataGridViewRow = PrcGrd.Rows(RowIdx)
            PrcGrd.Rows.RemoveAt(RowIdx) : PrcGrd.Rows.Add(MovRow)
        Next
    End Sub

    ''' <summary>
    ''' Handle the changing of the output file name textbox (changes the type of information to select in the format combobox
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OutFil_TextChanged(sender As Object, e As EventArgs) Handles OutFil.TextChanged
        ' Select the proper format out of the list of available formats based on the extension of the
        ' specified output file in the text box
        Dim OutExt As String = IO.Path.GetExtension(OutFil.Text).ToUpper()
        ' The first format whose text contains the extension is selected, so when formats share an
        ' extension the list order decides. A name with no extension gives an empty string, which
        ' every item contains, so the first format is chosen.
        For Cnt As Int16 = 0 To ExpFmt.Items.Count - 1
            If ExpFmt.Items.Item(Cnt).ToString.ToUpper.Contains(OutExt) Then
                ExpFmt.SelectedIndex = Cnt : Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Displays a file selection dialog allowing the user to select the output
    ''' file name.
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub OutSel_Click(sender As Object, e As EventArgs) Handles OutSel.Click

        ' Create a new save file dialog and set the filters to the
        ' allowed MapWorks formats.
        Dim SavDlg As New SaveFileDialog
        ' The same filter list fills ExpFmt, so an extension picked here matches an item in the
        ' format combobox.
        SavDlg.Filter = ExtFilters(PointSupport.PntExportFilters())
        SavDlg.Title = "Select Output File"

        ' If the user didn't select a file, we are done, otherwise
        '  set the output file name
        If SavDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then SavDlg.Dispose() : Return

        ' Set the output file name 
        OutFil.Text = SavDlg.FileName : SavDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Handle the loading of the form (set up the output format combobox).
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set the dark theme if active
        If DarkTheme(ActEdt()) Then SetDark(Me, AppUseBlu)

        ' If we are not in debug mode, modify the title to "MapWorks"
        If Not Diagnostics.Debugger.IsAttached() Then Text = "MapWorks " & Text()

        ' Add the point list items to the export format combobox and set it to the first one
        ExpFmt.Items.AddRange(PointSupport.PntExportFilters.ToArray())
        ' PntExportFilters must return at least one entry, or Items(0) fails here.
        ExpFmt.Text = ExpFmt.Items.Item(0)

        ' Set the cancel button as the default response
        Cancel.Focus() : DoEvents()

    End Sub

    ''' <summary>
    ''' Handle the clicking of the Add Files button (invoke a file open dialog to
    ''' allow the files to be selected - adding the name and path of each
    ''' selected file to the list)
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub PrcAdd_Click(sender As Object, e As EventArgs) Handles PrcAdd.Click

        ' Create and open the file dialog
        Dim OpnDlg As New OpenFileDialog
        OpnDlg.Filter = ExtFilters(PointSupport.PntImportFilters)
        ' Multiselect lets several point files be added in one pass.
        OpnDlg.Title = "Select Data Files" : OpnDlg.Multiselect = True
        If OpnDlg.ShowDialog() = DialogResult.OK Then

            ' Populate the information associated with the selected file name
            Dim FilDir As String, FilNme As String
            For Each FilSpc As String In OpnDlg.FileNames
                ' The trailing backslash is needed because Accept_Click builds each input path by
                ' joining the Path column and the Name column with no separator between them.
                FilDir = IO.Path.GetDirectoryName(FilSpc) & "\"
                FilNme = IO.Path.GetFileName(FilSpc)
                ' Rows are added in the order the dialog returns the files. Duplicates are not
                ' checked, so the same file can be listed twice.
                PrcGrd.Rows.Add({FilNme, FilDir})
            Next

        End If
        OpnDlg.Dispose()

        ' Set the accept button as the default response
        Accept.Focus()

    End Sub

    ''' <summary>
    ''' Handle the clicking of the Clear List button (Clear all values from the combine list).
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub PrcClear_Click(sender As Object, e As EventArgs) Handles PrcClr.Click
        ' Clearing the list leaves the output file name and selected format unchanged.
        PrcGrd.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Handle the clicking of the Help ... (Show the Help)
    ''' </summary>
    ''' <param name="sender">Unused control object sender</param>
    ''' <param name="e">Unused event arguments</param>
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ' Shows the help for this dialog using the ObjKey key.
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
