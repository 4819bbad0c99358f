' Replacement for the DotNetSupp support library (GenCompression), written from its callers in src/.
Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Zip archives and gzip files through System.IO.Compression.
''' </summary>
Public Module GenCompression

    ''' <summary>
    ''' Extracts one member of an archive into a folder, replacing a file of that name, and
    ''' returns True when it was written. The archive is a zip (the member is found by its name,
    ''' ignoring case and folders inside the archive) or a gzip file (its content is written under
    ''' the member name). A missing archive or member gives False.
    ''' </summary>
    Public Function DecompressFile(ByVal ArcFil As String, ByVal MemNam As String, ByVal TarFol As String) As Boolean
        If String.IsNullOrEmpty(ArcFil) OrElse Not File.Exists(ArcFil) OrElse String.IsNullOrEmpty(MemNam) Then Return False
        Dim TarFil As String = Path.Combine(If(TarFol, ""), Path.GetFileName(MemNam))
        If IsGzip(ArcFil) Then
            Using SrcStr As FileStream = File.OpenRead(ArcFil), GzpStr As New GZipStream(SrcStr, CompressionMode.Decompress), TarStr As FileStream = File.Create(TarFil)
                GzpStr.CopyTo(TarStr)
            End Using
            Return True
        End If
        Using ZipArc As ZipArchive = ZipFile.OpenRead(ArcFil)
            For Each ZipEnt As ZipArchiveEntry In ZipArc.Entries
                Dim EntNam As String = ZipEnt.FullName.Replace("\"c, "/"c)
                If EntNam.EndsWith("/") Then Continue For
                If String.Equals(EntNam, MemNam.Replace("\"c, "/"c), StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(ZipEnt.Name, Path.GetFileName(MemNam), StringComparison.OrdinalIgnoreCase) Then
                    ZipEnt.ExtractToFile(TarFil, True)
                    Return True
                End If
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Extracts every member of a zip archive into the folder (created when missing), keeping the
    ''' archive's sub-folders and replacing existing files.
    ''' </summary>
    Public Sub DecompressZip(ByVal ZipFil As String, ByVal TarFol As String)
        Directory.CreateDirectory(TarFol)
        Dim RotPth As String = Path.GetFullPath(TarFol)
        Using ZipArc As ZipArchive = ZipFile.OpenRead(ZipFil)
            For Each ZipEnt As ZipArchiveEntry In ZipArc.Entries
                Dim EntNam As String = ZipEnt.FullName.Replace("\"c, "/"c)
                Dim OutFil As String = Path.GetFullPath(Path.Combine(RotPth, EntNam.Replace("/"c, Path.DirectorySeparatorChar)))
                ' Members whose names climb out of the folder are not written.
                If Not OutFil.StartsWith(RotPth, StringComparison.Ordinal) Then Continue For
                If EntNam.EndsWith("/") Then
                    Directory.CreateDirectory(OutFil)
                Else
                    Directory.CreateDirectory(Path.GetDirectoryName(OutFil))
                    ZipEnt.ExtractToFile(OutFil, True)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Packs the folder's files (and sub-folders) into a new zip archive, replacing one of that
    ''' name. Member names are relative to the folder, so a KMZ built from a folder holding
    ''' doc.kml has doc.kml at its root.
    ''' </summary>
    Public Sub CompressZip(ByVal SrcFol As String, ByVal ZipFil As String)
        If File.Exists(ZipFil) Then File.Delete(ZipFil)
        ZipFile.CreateFromDirectory(SrcFol, ZipFil, CompressionLevel.Optimal, False)
    End Sub

    Private Function IsGzip(ByVal ArcFil As String) As Boolean
        Using SrcStr As FileStream = File.OpenRead(ArcFil)
            Return SrcStr.ReadByte() = &H1F AndAlso SrcStr.ReadByte() = &H8B
        End Using
    End Function

End Module
