' Reads northing and easting values from a range of rows in the running Excel instance and passes
' each pair to TransformPoint with the source and target system strings. It writes the returned Y
' and X back into two target columns of the same row. Column letters are turned into column
' numbers by subtracting 64 from the character code. The row and column buttons fill their fields
' from Excel's current selection through ExcelCurrent, which leaves the cell position in CurRow
' and CurCol. Settings are read from the registry on Load and written back on FormClosing.
Option Explicit On

Imports DotNetSupp                                              'MapWorks general purpose utilities
Imports System.Windows.Forms    

Public Class PrjExcelParse

    ''' <summary>
    ''' Set only by ExcelCurrent. If that call fails, the previous value is kept, which starts at 0.
    ''' </summary>
    Private CurRow As Integer                                   'Current Excel cell row
    Private CurCol As Integer                                   'Current Excel cell column
    ''' <summary>
    ''' Used both as the registry section for the four column letters and as the help key.
    ''' </summary>
    Private ObjKey As String = "PrjExlPrc"

    '
    'This is the handler for the Accept Button click.
    '   First, make sure the rows have a value
    '   Get the Excel object. If this fails, it's likely that Excel has not been started, just quit
    '   Convert the mapped item character to the appropriate row number by subtracting 64. Save as a tag on the items.
    '   Get the input first and last row into Integers for a loop
    '   Setup progress and iterate though the rows
    '   First get the coordinates and create a 3D point
    '   Transform the point, then update both coordinates in the row
    '
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        If GenStrings.IsValid(RowBeg.Text) AndAlso GenStrings.IsValid(RowEnd.Text) Then
            Dim xObj As Object = Nothing
            Dim PrgOn As Boolean = False
            Dim LstRow As Integer = 0
            Try
                Dim ExlRow As New List(Of Object)
                xObj = GetObject(, "Excel.Application")         'Get Excel object
                ' Example: "c" becomes "C", Asc gives 67, and 67 - 64 = 3, which is column C. An
                ' empty field makes Asc throw, which lands in the Catch with the generic message.
                SrcNor.Tag = Asc(SrcNor.Text.ToUpper) - 64
                SrcEas.Tag = Asc(SrcEas.Text.ToUpper) - 64
                TarNor.Tag = Asc(TarNor.Text.ToUpper) - 64
                TarEas.Tag = Asc(TarEas.Text.ToUpper) - 64
                Dim Beg = CInt(RowBeg.Text)
                Dim Fin = CInt(RowEnd.Text)
                ' Rows 5 to 9 give 5 progress steps, matching one ProgressBump per loop pass.
                Dim Dif = Fin - Beg + 1
                ProgressInit(ActEdt, "Processing: ", Dif)
                PrgOn = True
                For i = Beg To Fin
                    ' Remembered so the error message can name the row that failed. Rows before it
                    ' have already been written back to Excel.
                    LstRow = i
                    Dim Nor = ValueCheck(CStr(xObj.Cells(i, SrcNor.Tag).Value))
                    Dim Eas = ValueCheck(CStr(xObj.Cells(i, SrcEas.Tag).Value))
                    Dim Pt1 As New Teigha.Geometry.Point3d(Eas, Nor, 0)
                    Dim Pt2 = TransformPoint(SrcTxt.Text, TarTxt.Text, Pt1)
                    xObj.Cells(i, TarNor.Tag).Value = Pt2.Y
                    xObj.Cells(i, TarEas.Tag).Value = Pt2.X
                    ProgressBump(ActEdt)
                Next
                ProgressStop(ActEdt)
            Catch ex As Exception
                ' Stop progress only if ProgressInit was reached.
                If PrgOn Then ProgressStop(ActEdt)
                ' Still Nothing here means GetObject found no running Excel instance.
                If xObj Is Nothing Then
                    MsgBox("Excel Does Not Appear Ready", MsgBoxStyle.Exclamation, Text)
                ElseIf LstRow > 0 Then
                    MsgBox("Stopped at row " & LstRow & ": " & ex.Message, MsgBoxStyle.Exclamation, Text)
                Else
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
                End If
            Finally
                xObj = Nothing
            End Try
            ' Runs after both success and error. If either row field is invalid, nothing happens
            ' and the form stays open.
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    '
    'Get the active column and row of the Excel spreadsheet
    '
    Private Sub ExcelCurrent()
        Try
            ' Excel reports the row and column of the first cell of the selection.
            Dim XLSel = GetObject(, "Excel.Application").Selection
            CurRow = XLSel.Row
            CurCol = XLSel.Column
        Catch ex As Exception
            MsgBox("Excel Does Not Appear Ready", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End Try
    End Sub

    'Save the current settings when the form closes
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    
        ' The system strings go under PrjGenSet, a section separate from the column letters under
        ' ObjKey.
        GenRegistry.RegPutValue("MapWorks", "PrjGenSet", "LstSrc", SrcTxt.Text)
        GenRegistry.RegPutValue("MapWorks", "PrjGenSet", "LstTar", TarTxt.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SrcNor", SrcNor.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SrcEas", SrcEas.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TarNor", TarNor.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TarEas", TarEas.Text)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then
            Text = "MapWorks " & Text
        End If
        Dim InpSysSrc = CStr(GenRegistry.RegGetValue("MapWorks", "PrjGenSet", "LstSrc", ""))
        Dim InpSysTar = CStr(GenRegistry.RegGetValue("MapWorks", "PrjGenSet", "LstTar", ""))
        SrcNor.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrcNor", ""))
        SrcEas.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrcEas", ""))
        TarNor.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "TarNor", ""))
        TarEas.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "TarEas", ""))

        ' Covers "@" followed by A to Z. "@" converts back to column 0 in Accept_Click.
        For i As Byte = 64 To 90
            Dim Ltr = CStr(Chr(i))
            SrcNor.Items.Add(Ltr)
            SrcEas.Items.Add(Ltr)
            TarNor.Items.Add(Ltr)
            TarEas.Items.Add(Ltr)
        Next

        ' Both must be valid; one saved system alone is not restored.
        If GenStrings.IsValid(InpSysSrc) And GenStrings.IsValid(InpSysTar) Then
            SrcTxt.Text = InpSysSrc
            TarTxt.Text = InpSysTar
        End If

        ' When run from a path containing ".bundle", the system fields can only be changed through
        ' the SrcSel and TarSel buttons.
        If My.Application.Info.DirectoryPath.Contains(".bundle") Then
            SrcTxt.ReadOnly = True
            TarTxt.ReadOnly = True
        End If

    End Sub

    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Fills the descriptions for the systems restored in Load. The handlers ignore sender and
        ' e, so Nothing is passed.
        SrcTxt_Validated(Nothing, Nothing)
        TarTxt_Validated(Nothing, Nothing)
    End Sub

    Private Sub RowBge_Click(sender As Object, e As EventArgs) Handles RowBge.Click
        ExcelCurrent()
        RowBeg.Text = CurRow.ToString
    End Sub

    Private Sub RowEge_Click(sender As Object, e As EventArgs) Handles RowEge.Click
        ExcelCurrent()
        RowEnd.Text = CurRow.ToString
    End Sub

    Private Sub SrcEge_Click(sender As Object, e As EventArgs) Handles SrcEge.Click
        ExcelCurrent()
        ' Column 3 gives "C". Columns past 26 give characters after "Z", which Accept_Click still
        ' converts back to the same number.
        SrcEas.Text = Chr(64 + CurCol)
    End Sub

    Private Sub SrcNge_Click(sender As Object, e As EventArgs) Handles SrcNge.Click
        ExcelCurrent()
        SrcNor.Text = Chr(64 + CurCol)
    End Sub

    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
        Dim InpSys = SelectSystem(SrcTxt.Text)
        ' An empty result keeps the current system.
        If InpSys.Length > 0 Then SrcTxt.Text = InpSys
    End Sub

    Private Sub SrcTxt_Validated(sender As Object, e As EventArgs) Handles SrcTxt.Validated
        If SrcTxt.TextLength > 0 Then
            Dim Dat = SystemDetails(SrcTxt.Text)
            ' If the system does not check out, the previous description is left as it was.
            If Dat.ValRes Then
                SrcDes.Text = DisplayDescription(Dat)
            End If
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    Private Sub TarEge_Click(sender As Object, e As EventArgs) Handles TarEge.Click
        ExcelCurrent()
        TarEas.Text = Chr(64 + CurCol)
    End Sub

    Private Sub TarNge_Click(sender As Object, e As EventArgs) Handles TarNge.Click
        ExcelCurrent()
        TarNor.Text = Chr(64 + CurCol)
    End Sub

    Private Sub TarSel_Click(sender As Object, e As EventArgs) Handles TarSel.Click
        Dim InpSys = SelectSystem(TarTxt.Text)
        If InpSys.Length > 0 Then TarTxt.Text = InpSys
    End Sub

    Private Sub TarTxt_Validated(sender As Object, e As EventArgs) Handles TarTxt.Validated
        If TarTxt.TextLength > 0 Then
            Dim Dat = SystemDetails(TarTxt.Text)
            If Dat.ValRes Then
                TarDes.Text = DisplayDescription(Dat)
            End If
        End If
    End Sub

    'Clear the Lat/North and Lon/East characters
    Private Function ValueCheck(InpStr As String) As Double
        ' Removes all spaces, not just the outer ones, so "12 345.6 N" becomes "12345.6N".
        InpStr = InpStr.Trim.Replace(" ", "")
        ' Only one trailing letter is handled. S and W make the value negative, so "12.5S" becomes
        ' "-12.5" and "30W" becomes "-30".
        If InpStr.EndsWith("N") Then
            InpStr = InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("S") Then
            InpStr = "-" & InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("E") Then
            InpStr = InpStr.Substring(0, InpStr.Length - 1)
        ElseIf InpStr.EndsWith("W") Then
            InpStr = "-" & InpStr.Substring(0, InpStr.Length - 1)
        End If
        ' Throws on text that is not numeric. Accept_Click catches this and reports the row.
        Return CDbl(InpStr)
    End Function


End Class
