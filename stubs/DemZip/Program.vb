' Replacement of the grid conversion tool DemZip.exe (not the real tool), written from its caller
' (GridFile.Import, for the grids it has no reader of its own for: ENVI .bil, Erdas .img, NGA .dt2,
' USGS .dem), taking the arguments it passes:
'   DemZip.exe -i <grid file> -o <file.asc>
' GDAL's gdal_translate -of AAIGrid writes the ESRI ASCII grid the caller then imports; the exit code is
' gdal_translate's.
Namespace DemZip

    Module Program

        Function Main(Args As String()) As Integer
            If Args.Length <> 4 OrElse Args(0) <> "-i" OrElse Args(2) <> "-o" Then
                Return Fail("DemZip: usage: DemZip.exe -i <grid file> -o <file.asc>")
            End If
            ' GDAL_PAM_ENABLED NO: no .aux.xml is left beside the written grid.
            Return GdalTool.Run("gdal_translate", "-q", "--config", "GDAL_PAM_ENABLED", "NO", "-of", "AAIGrid", Args(1), Args(3))
        End Function

    End Module

End Namespace
