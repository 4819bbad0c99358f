' Replacement of the MapInfo conversion tool Tab2Tab.exe (not the real tool), written from its caller
' (MapFile.Import of a .tab), taking the arguments it passes:
'   Tab2Tab.exe <file.tab> <file.mif>
' GDAL's ogr2ogr -f "MapInfo File" writes the .mif and its .mid (the output's extension picks MIF), which
' the caller then imports; the exit code is ogr2ogr's.
Namespace Tab2Tab

    Module Program

        Function Main(Args As String()) As Integer
            If Args.Length <> 2 Then
                Return Fail("Tab2Tab: usage: Tab2Tab.exe <file.tab> <file.mif>")
            End If
            Return GdalTool.Run("ogr2ogr", "-f", "MapInfo File", Args(1), Args(0))
        End Function

    End Module

End Namespace
