' Stand-in for the web services the add-in calls (not the real services): the server's start.
'   mono WebStandIn.exe <port> [grid=<file.asc>] [places=<file.csv>] [osm=<file.osm>]
' It listens on http://127.0.0.1:<port>/ until it is stopped.
Imports System.Threading

''' <summary>
''' Reads the port and optional data-file arguments and starts the server, then blocks forever; exit
''' code 2 means bad arguments, 1 a failed start.
''' </summary>
Module Program

    Function Main(Args As String()) As Integer
        Dim PrtNum As Integer
        If Args.Length = 0 OrElse Not Integer.TryParse(Args(0), PrtNum) OrElse PrtNum < 1 OrElse PrtNum > 65535 Then
            Console.Error.WriteLine("Usage: WebStandIn.exe <port> [grid=<file.asc>] [places=<file.csv>] [osm=<file.osm>]")
            Return 2
        End If
        Dim GrdFil As String = Nothing, PlcFil As String = Nothing, OsmFil As String = Nothing
        For Each ArgStr As String In Args.Skip(1)
            Dim EqlPos As Integer = ArgStr.IndexOf("="c)
            Dim ArgKey As String = If(EqlPos > 0, ArgStr.Substring(0, EqlPos).ToLowerInvariant, "")
            Dim ArgVal As String = If(EqlPos > 0, ArgStr.Substring(EqlPos + 1), "")
            Select Case ArgKey
                Case "grid" : GrdFil = ArgVal
                Case "places" : PlcFil = ArgVal
                Case "osm" : OsmFil = ArgVal
                Case Else
                    Console.Error.WriteLine("Unknown argument: " & ArgStr)
                    Return 2
            End Select
        Next
        Dim SrvObj As Server
        Try
            SrvObj = New Server(PrtNum, GrdFil, PlcFil, OsmFil) With {.Log = Console.Out}
            SrvObj.Start()
        Catch ex As Exception
            Console.Error.WriteLine("WebStandIn: " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("WebStandIn listening on " & SrvObj.BaseUrl)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module
