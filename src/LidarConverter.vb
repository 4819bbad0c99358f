' Converts a source point file into a target file by unpacking a command-line tool into the temp
' folder, running it hidden with the -compatible switch, deleting the tool, and turning a nonzero
' exit code into an InvalidOperationException.
Imports System.Diagnostics

'
Public Module LidarConverter
  '
  Public Sub ProcessFile(ByVal SrcFil As String, ByVal TarFil As String)
    Dim CliExe As String
    Dim ExitCd As Integer
    CliExe = IO.Path.GetTempPath & "LasZipCli.exe"
    Call DotNetSupp.GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", IO.Path.GetFileName(CliExe), IO.Path.GetTempPath)
    Using LazPrc As New Process()
      With LazPrc
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "-i " & DotNetSupp.GenStrings.InQuotes(SrcFil, """") & " -compatible -o " & DotNetSupp.GenStrings.InQuotes(TarFil, """")
        .StartInfo.FileName = CliExe
        Call .Start()
        ' Draining the redirected output before WaitForExit keeps the tool from blocking on a full
        ' output pipe.
        Call .StandardOutput.ReadToEnd()
        Call .WaitForExit()
        ExitCd = .ExitCode
      End With
    End Using
    Call IO.File.Delete(CliExe)
    If ExitCd <> 0 Then
      Throw New InvalidOperationException("Conversion tool exited with code " & ExitCd.ToString() & ".")
    End If
  End Sub
  '
End Module
'
