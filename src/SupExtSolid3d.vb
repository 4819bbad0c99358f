' Gets a 3D solid's surface as triangles by exporting it to a binary STL file in the temp folder
' and reading the file back. StlOutCapable gates the export by host product and major version.
' When it returns False or no file is written, ToTriangles returns an empty list.
Imports System.IO
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtSolid3d

    Public Function ToTriangles(ByVal SolObj As Solid3d) As List(Of Triangle)
        ToTriangles = New List(Of Triangle)
        If StlOutCapable() Then
            Dim stlPth As String = IO.Path.GetTempPath() & "tempfile.stl"
            ' Deleting first keeps an old file from being read if the export writes nothing.
            IO.File.Delete(stlPth) : SolObj.StlOut(stlPth, False)
            If IO.File.Exists(stlPth) Then
                Using stlFil = New BinaryReader(IO.File.Open(stlPth, FileMode.Open, FileAccess.Read))
                    ' A binary STL holds an 80-byte header, a 32-bit triangle count, then 50-byte
                    ' records of a normal, three vertices and a 2-byte field.
                    stlFil.BaseStream.Seek(80, SeekOrigin.Begin)
                    ' The count minus one is the loop's upper bound, so a count of 4 runs indexes
                    ' 0 to 3.
                    Dim numTri As UInteger = stlFil.ReadInt32 - 1
                    For curInd As UInteger = 0 To numTri
                        stlFil.BaseStream.Seek(12, SeekOrigin.Current) 'skip normal vector
                        Dim tmpPnts As New List(Of Point3d)
                        For ptInd As Short = 1 To 3 : Dim bufX As Single = stlFil.ReadSingle() : Dim bufY As Single = stlFil.ReadSingle() : Dim bufZ As Single = stlFil.ReadSingle()
                            tmpPnts.Add(New Point3d(bufX, bufY, bufZ)) : Next
                        ToTriangles.Add(New Triangle(tmpPnts(0), tmpPnts(1), tmpPnts(2), 0)) : stlFil.BaseStream.Seek(2, SeekOrigin.Current) 'skip unknown/unused
                    Next
                    stlFil.Close()
                End Using
                IO.File.Delete(stlPth)
            End If
        End If
    End Function

    Public Function StlOutCapable() As Boolean
        StlOutCapable = False
        ' AutoCAD always qualifies, and the other two hosts need a minimum major version. Any
        ' other host falls through to False.
        If ProductType(ActEdt) = ProductEnum.AutoCAD Then Return True
        If ProductType(ActEdt) = ProductEnum.BricsCAD AndAlso VersionTrue(ActEdt).Major >= 20 Then Return True
        If ProductType(ActEdt) = ProductEnum.IntelliCAD AndAlso VersionTrue(ActEdt).Major >= 10 Then Return True
    End Function

End Module
