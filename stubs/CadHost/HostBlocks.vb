' Stand-in for the CAD host (not the real host API): the stand-in's way to make a dynamic block, which in the host
' is made in its block editor (the API can only read and set a dynamic block's parameters).
Imports Teigha.DatabaseServices

Namespace CadHost

    Public Module HostBlocks

        ''' <summary>
        ''' Adds a parameter with its default value to a block (model space, for a block drawing
        ''' inserted later), which makes it a dynamic block. The value's kind gives the property's
        ''' type code: text 1, point 11, integer 70, otherwise real 40.
        ''' </summary>
        Public Sub AddDynamicParameter(block As BlockTableRecord, name As String, value As Object)
            Dim Cod As Short = 40
            If TypeOf value Is String Then
                Cod = 1
            ElseIf TypeOf value Is Teigha.Geometry.Point3d Then
                Cod = 11
            ElseIf TypeOf value Is Integer OrElse TypeOf value Is Short Then
                Cod = 70
            End If
            block.DynDefs.Add(New DynamicBlockReferenceProperty(name, value, Cod, False, ""))
        End Sub

    End Module

End Namespace
