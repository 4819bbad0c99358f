' Part of the replacements of DemZip.exe, Tab2Tab.exe, FileGDBEXP.exe and FileGDBIMP.exe (not the real tools),
' written from their callers: runs one of GDAL's programs (Debian's gdal-bin), which do the format work.
Imports System.IO

Public Module GdalTool

    ''' <summary>
    ''' Runs the GDAL program on the arguments, each quoted, the add-in's \ in file names read as this
    ''' system's separator, and returns its exit code (1, with the reason on standard error, when it
    ''' cannot be started). Its output goes to this program's own.
    ''' </summary>
    Public Function Run(ByVal PrgNam As String, ParamArray PrgArg As String()) As Integer
        Dim ArgStr As String = String.Join(" ", PrgArg.Select(Function(ArgTxt) """" & ArgTxt.Replace("\"c, Path.DirectorySeparatorChar) & """"))
        Try
            Using GdlPrc As Process = Process.Start(New ProcessStartInfo(PrgNam, ArgStr) With {.UseShellExecute = False})
                GdlPrc.WaitForExit()
                Return GdlPrc.ExitCode
            End Using
        Catch Ex As ComponentModel.Win32Exception
            Console.Error.WriteLine(PrgNam & " (GDAL, Debian's gdal-bin) could not be started: " & Ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>Writes the reason on standard error and returns the exit code 1.</summary>
    Public Function Fail(ByVal ErrStr As String) As Integer
        Console.Error.WriteLine(ErrStr)
        Return 1
    End Function

End Module
