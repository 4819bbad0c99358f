Imports System.IO
Imports System.Diagnostics

Public Module MeshSupport

    ''' <summary>
    ''' Each call builds a new list in display order, so a caller can change the returned list
    ''' without affecting later calls.
    ''' </summary>
    Public Function MesImportFilters() As List(Of String)

        Dim RtnVal As List(Of String)

        RtnVal = New List(Of String)
        RtnVal.Add("Alias Wavefront Object (*.obj)")
        ' 3DS is listed only under a debugger, so filter positions differ between debug and normal
        ' runs.
        If Debugger.IsAttached Then RtnVal.Add("Autodesk 3dStudio Files (*.3ds)")
        RtnVal.Add("Khronos Collada Files (*.dae)")
        RtnVal.Add("Polygon File Format (*.ply)")
        RtnVal.Add("Stereolithography Surface Mesh (*.stl)")

        Return RtnVal

    End Function

    ''' <summary>
    ''' The two STL labels differ only by the words "Ascii" and "Binary", which is what
    ''' MesOutputOption uses to tell them apart.
    ''' </summary>
    Public Function MesExportFilters() As List(Of String)

        Return New List(Of String) From {
            "Alias Wavefront Object (*.obj)",
            "Polygon File Format (*.ply)",
            "Stereolithography Surface Mesh Ascii (*.stl)",
            "Stereolithography Surface Mesh Binary (*.stl)"
        }

    End Function

    ''' <summary>
    ''' For example, "Stereolithography Surface Mesh Binary (*.stl)" upper-cases to contain "*.STL"
    ''' and "BINARY", so it returns 2, while the STL import label has neither word and returns 0;
    ''' ASCII is tested first, so a label with both words returns 1.
    ''' </summary>
    Public Function MesOutputOption(ByVal FltStr As String) As Integer
        Dim RtnVal As Integer

        RtnVal = 0
        ' Case is ignored: 1 for ASCII STL, 2 for binary STL, 0 for every other filter.
        If FltStr.ToUpper.Contains("*.STL") Then
            If FltStr.ToUpper.Contains("ASCII") Then
                RtnVal = 1
            ElseIf FltStr.ToUpper.Contains("BINARY") Then
                RtnVal = 2
            End If
        End If

        Return RtnVal

    End Function

#Region "Structures"

    ''' <summary>
    ''' As a Structure it copies by value, so changing a triangle read from a list leaves the stored
    ''' element unchanged.
    ''' </summary>
    Public Structure MesTriangle
        Public Id1 As UInt32
        Public Id2 As UInt32
        Public Id3 As UInt32
        Public Mat As String
    End Structure

#End Region

End Module
