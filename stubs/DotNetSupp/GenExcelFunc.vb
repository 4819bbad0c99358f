' Replacement for the DotNetSupp support library (GenExcelFunc), written from its callers in src/.
Imports System.Diagnostics

''' <summary>
''' Spreadsheet cell references and Excel automation housekeeping.
''' </summary>
Public Module GenExcelFunc

    ''' <summary>
    ''' The column letters for a one-based column number: 1 gives "A", 27 gives "AA". Numbers
    ''' below 1 give "".
    ''' </summary>
    Public Function ColumnLetter(ByVal ColNum As Integer) As String
        Dim RetStr As String = ""
        Dim RemVal As Integer = ColNum
        While RemVal > 0
            Dim ModVal As Integer = (RemVal - 1) Mod 26
            RetStr = ChrW(AscW("A"c) + ModVal) & RetStr
            RemVal = (RemVal - ModVal) \ 26
        End While
        Return RetStr
    End Function

    ''' <summary>
    ''' A cell reference split into row and column numbers: "AB99" gives Item1 = 99 (row) and
    ''' Item2 = 28 (column). A missing part gives 0.
    ''' </summary>
    Public Function ExcelRowCol(ByVal CelRef As String) As GenInteger.IntegerPair
        Dim ColNum As Integer = 0, RowNum As Integer = 0
        For Each CurChr As Char In If(CelRef, "").Trim.ToUpperInvariant.Replace("$", "")
            If CurChr >= "A"c AndAlso CurChr <= "Z"c Then
                ColNum = ColNum * 26 + (AscW(CurChr) - AscW("A"c) + 1)
            ElseIf Char.IsDigit(CurChr) Then
                RowNum = RowNum * 10 + (AscW(CurChr) - AscW("0"c))
            End If
        Next
        Return New GenInteger.IntegerPair(RowNum, ColNum)
    End Function

    ''' <summary>
    ''' Ends Excel processes that have no window, the hidden instances that automation leaves
    ''' behind when a late-bound session is not closed. Visible instances are left alone.
    ''' </summary>
    Public Sub ExcelKillDead()
        For Each ExlPrc As Process In Process.GetProcessesByName("EXCEL")
            Using ExlPrc
                Try
                    If ExlPrc.MainWindowHandle = IntPtr.Zero Then ExlPrc.Kill()
                Catch WrkExp As InvalidOperationException
                    ' The process ended meanwhile.
                Catch WrkExp As ComponentModel.Win32Exception
                    ' Not ours to end.
                End Try
            End Using
        Next
    End Sub

End Module
