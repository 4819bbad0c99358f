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
            Dim GdlArg As String() = {"-q", "--config", "GDAL_PAM_ENABLED", "NO", "-of", "AAIGrid", Args(1), Args(3)}
            Dim ExiCod As Integer = GdalTool.Run("gdal_translate", GdlArg)
            ' The caller takes six header lines: ncols, nrows, xllcorner, yllcorner, cellsize, NODATA_value.
            ' Where the cells are not square GDAL writes dx and dy in place of cellsize: it writes the grid
            ' again, resampled to square cells of the smaller side.
            If ExiCod = 0 AndAlso IO.File.ReadLines(Args(3)).ElementAt(4).StartsWith("dx") Then
                Dim CelSiz As String = IO.File.ReadLines(Args(3)).Skip(4).Take(2).Select(Function(TxtLin) TxtLin.Substring(2).Trim()).OrderBy(Function(SizTxt) Val(SizTxt)).First()
                ExiCod = GdalTool.Run("gdal_translate", {"-tr", CelSiz, CelSiz}.Concat(GdlArg).ToArray())
            End If
            ' Where the source has no nodata value GDAL writes no NODATA_value line: the caller's own, -32767,
            ' is added.
            If ExiCod = 0 AndAlso Not IO.File.ReadLines(Args(3)).ElementAt(5).StartsWith("NODATA_value") Then
                Dim AscLin As String() = IO.File.ReadAllLines(Args(3))
                IO.File.WriteAllLines(Args(3), AscLin.Take(5).Append("NODATA_value -32767").Concat(AscLin.Skip(5)))
            End If
            Return ExiCod
        End Function

    End Module

End Namespace
