' A form that compares two survey point files, one primary and one secondary. It reads each file
' into a list of SurveyPoint and matches points by name. For each primary point it fills a grid
' row with both sets of coordinates, the differences, and the direction and distance between them,
' then adds rows for secondary points that have no partner. The two decimal settings are read from
' the registry under ObjKey on load and written back on closing. The toolbar buttons pass the
' finished grid to copy and export routines.
Imports DotNetSupp

Public Class PntFileCompare

    ''' <summary>
    ''' Serves both as the registry subkey for the decimal settings and as the help topic key in
    ''' HelpShow_Click.
    ''' </summary>
    Private ObjKey$ = "PntFilCmp"
    '--------------------------------------------------------------------------------------
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The box text is stored exactly as entered, without checking it; MainForm_Load reads it
        ' back.
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "CmpDec", CmpDec.Text)

        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "RepDec", RepDec.Text)

    End Sub
    '--------------------------------------------------------------------------------------
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape reaches the form even when a control has focus, because MainForm_Load sets
        ' KeyPreview.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    '--------------------------------------------------------------------------------------
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt()) Then

            Call GenForms.SetDark(Me, AppUseBlu)

        End If

        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' When nothing is stored yet, comparison uses 2 decimals and reporting uses 3.
        Me.CmpDec.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CmpDec", "2")

        Me.RepDec.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "RepDec", "3")

        If Debugger.IsAttached Then

            ' Under the debugger the file boxes are preset so Process can run without picking
            ' files.
            Me.PriFil.Text = "E:\MapData\PointFiles\PntFilCmp-Pri.auf"
            Me.SecFil.Text = "E:\MapData\PointFiles\PntFilCmp-Sec.auf"

        End If

        Me.KeyPreview = True
    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Private Sub PriSel_Click(sender As Object, e As EventArgs) Handles PriSel.Click

        Dim D As New OpenFileDialog()

        ' Uses the same point import filter list as SecSel_Click.
        D.Filter = GenSystem.ExtFilters(PntImportFilters)

        D.Title = "Select Primary File"

        If D.ShowDialog() = DialogResult.OK Then

            Me.PriFil.Text = D.FileName

        End If

    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Private Sub Process_Click(sender As Object, e As EventArgs) Handles Process.Click

        Dim PntNam$, PriNor$, PriEas$, PriElv$, NumFmt$, C% : Dim SecPnt As SurveyPoint, PriPnt As SurveyPoint

        ' RepDec "3" gives format "F3", so a value of 12.3456 is shown as "12.346".
        NumFmt = "F" & Me.RepDec.Text

        ' C sets how many decimals count when deciding whether two values differ, apart from how
        ' many are displayed. With C=2, eastings 100.004 and 100.001 both round to 100.00, so no
        ' delta is shown.
        C = GenStrings.ToInteger(Me.CmpDec.Text)

        Dim PriLst As List(Of SurveyPoint) = PntFileRead(Me.PriFil.Text)

        Dim SecLst As List(Of SurveyPoint) = PntFileRead(Me.SecFil.Text)

        ' A list with no points is reported as a read error, whatever the cause.
        If PriLst.Count > 0 Then

            If SecLst.Count > 0 Then

                ' DoEvents lets the wait cursor paint before the long matching loop.
                Me.Cursor = Cursors.WaitCursor : DoEvents()

                Me.ResGrd.SuspendLayout()

                Me.ResGrd.Rows.Clear()

                ' This is a nested linear search over the secondary list for every primary point.
                ' Only the first secondary point with the same name is used.
                For P = 0 To PriLst.Count - 1

                    PriPnt = PriLst(P)

                    PntNam = PriPnt.Point
                    PriNor = PriPnt.Northing.ToString(NumFmt)
                    PriEas = PriPnt.Easting.ToString(NumFmt)
                    PriElv = PriPnt.Elevation.ToString(NumFmt)

                    ' These stay empty when no secondary point matches, so the secondary, delta
                    ' and direction columns are left blank.
                    Dim FilNor$ = ""
                    Dim FilEas$ = ""
                    Dim FilElv$ = ""
                    Dim DelEas$ = ""
                    Dim DelNor$ = ""
                    Dim DelElv$ = ""
                    Dim DirVal$ = ""
                    Dim DirDis$ = ""

                    For Q = 0 To SecLst.Count - 1

                        SecPnt = SecLst(Q)

                        If SecPnt.Point = PriPnt.Point Then

                            FilNor = SecPnt.Northing.ToString(NumFmt)
                            FilEas = SecPnt.Easting.ToString(NumFmt)
                            FilElv = SecPnt.Elevation.ToString(NumFmt)

                            ' A delta is filled in only when the rounded values differ, and it is
                            ' secondary minus primary in report decimals. Eastings 100.00 and
                            ' 100.05 with C=2 give DelEas "0.050".
                            If Math.Round(SecPnt.Easting, C) <> Math.Round(PriPnt.Easting, C) Then

                                DelEas = GenDouble.Subtract(SecPnt.Easting, PriPnt.Easting).ToString(NumFmt)

                            End If

                            If Math.Round(SecPnt.Northing, C) <> Math.Round(PriPnt.Northing, C) Then

                                DelNor = GenDouble.Subtract(SecPnt.Northing, PriPnt.Northing).ToString(NumFmt)

                            End If

                            If Math.Round(SecPnt.Elevation, C) <> Math.Round(PriPnt.Elevation, C) Then

                                DelElv = GenDouble.Subtract(SecPnt.Elevation, PriPnt.Elevation).ToString(NumFmt)

                            End If

                            ' NaN or zero distance leaves the loop before the direction and
                            ' distance are set, but the coordinates and deltas already filled in
                            ' still appear in the row.
                            Dim DisVal As Double = Distance(PriPnt.Location, SecPnt.Location, True)

                            If Double.IsNaN(DisVal) Then Exit For
                            If DisVal = 0.0 Then Exit For

                            Dim DirAng As Double = Azimuth(PriPnt.Location, SecPnt.Location)

                            ' The azimuth is shown in degrees-minutes-seconds form.
                            DirVal = GenFormat.FmtDmsAng(DirAng, 0)

                            DirDis = DisVal.ToString(NumFmt)

                            Exit For

                        End If

                    Next

                    ' The column order is name, primary N/E/Elv, secondary N/E/Elv, delta E/N/Elv,
                    ' direction, distance. The deltas list easting before northing, unlike the
                    ' coordinates.
                    Me.ResGrd.Rows.Add(PntNam, PriNor, PriEas, PriElv, FilNor, FilEas, FilElv, DelEas, DelNor, DelElv, DirVal, DirDis)

                Next

                ' A second pass appends secondary points whose names appear nowhere in the primary
                ' list. Their primary, delta and direction columns are blank.
                For Q = 0 To SecLst.Count - 1

                    Dim found As Boolean = False

                    SecPnt = SecLst(Q)

                    For P = 0 To PriLst.Count - 1

                        PriPnt = PriLst(P)

                        If SecPnt.Point = PriPnt.Point Then

                            found = True

                            Exit For

                        End If

                    Next

                    If Not found Then

                        PntNam = SecPnt.Point
                        Dim FilNor$ = SecPnt.Northing.ToString(NumFmt)
                        Dim FilEas$ = SecPnt.Easting.ToString(NumFmt)
                        Dim FilElv$ = SecPnt.Elevation.ToString(NumFmt)

                        Me.ResGrd.Rows.Add(PntNam, "", "", "", FilNor, FilEas, FilElv, "", "", "", "", "")

                    End If

                Next

                Me.ResGrd.ResumeLayout()

                ' Clearing the current cell keeps the first cell from showing as selected.
                Me.ResGrd.CurrentCell = Nothing

                ' C is reused as the column index here, which overwrites the comparison decimals
                ' after all comparisons are finished.
                For C = 0 To Me.ResGrd.ColumnCount - 1

                    Me.ResGrd.Columns(C).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Next

                ' The grid's Tag records both source paths, separated by a newline.
                Me.ResGrd.Tag = "Primary: " & Me.PriFil.Text & vbNewLine &
                                "Secondary:" & Me.SecFil.Text

                Me.Cursor = Cursors.Default : DoEvents()

            Else

                ' The grid keeps whatever it showed before.
                MsgBox("Error Reading Secondary File", MsgBoxStyle.Exclamation, "MapWorks")

                Exit Sub

            End If

        Else

            MsgBox("Error Reading Primary File", MsgBoxStyle.Exclamation, "MapWorks")

            Exit Sub

        End If

    End Sub
    '-----------------------------------------------------------------------------------------------------------
    Private Sub SecSel_Click(sender As Object, e As EventArgs) Handles SecSel.Click

        Dim D As New OpenFileDialog()

        D.Filter = GenSystem.ExtFilters(PntImportFilters)

        D.Title = "Select Secondary File"

        If D.ShowDialog() = DialogResult.OK Then

            Me.SecFil.Text = D.FileName

        End If

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub HelpShow_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ' The help topic is chosen by ObjKey.
        Call SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
        '
        Call GenDataGrid.Copy(Me.ResGrd)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
        '
        Call GenDataGrid.SendToExcel(Me.ResGrd, False)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrPrt_Click(sender As Object, e As EventArgs) Handles TbrBro.Click
        '
        Call SupExtDataGrid.SendToBrowser(Me.ResGrd)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
        '
        Call GenDataGrid.SendToFile(Me.ResGrd)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrTbl_Click(sender As Object, e As EventArgs) Handles TbrTbl.Click
        '
        Call SupExtDataGrid.SendToTable(Me.ResGrd)

    End Sub
    '------------------------------------------------------------------------------------------------------------------
    Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
        '
        Call GenDataGrid.SendToWord(Me.ResGrd, False)

    End Sub

End Class
