' Part of the replacements of MapFilGdb's helpers FileGDBEXP.exe and FileGDBIMP.exe (not the real tools),
' written from their caller MapFileGdb.vb: both hand the FileGDB format to GDAL's ogr2ogr (Debian's gdal-bin,
' OpenFileGDB driver). FileGDBIMP compiles this file into itself.
Imports System.Diagnostics

Module Gdal

  ''' <summary>Runs ogr2ogr with the arguments and returns its exit code; its messages go to standard error.</summary>
  Function Ogr2Ogr(ByVal ArgStr As String) As Integer
    Using GdlPrc As Process = Process.Start(New ProcessStartInfo("ogr2ogr", ArgStr) With {.UseShellExecute = False})
      GdlPrc.WaitForExit()
      Return GdlPrc.ExitCode
    End Using
  End Function

  ''' <summary>The path in quotes, joined with / where the system does (the add-in joins its paths with \).</summary>
  Function Q(ByVal PthStr As String) As String
    If IO.Path.DirectorySeparatorChar = "/"c Then PthStr = PthStr.Replace("\"c, "/"c)
    Return """" & PthStr & """"
  End Function

  Function Fail(ByVal ErrStr As String) As Integer
    Console.Error.WriteLine(ErrStr)
    Return 1
  End Function

End Module
