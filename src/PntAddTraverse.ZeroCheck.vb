' Adds a check to the traverse form that reports whether a string holds any character other than
' "0".
Imports Ios.Utility
Imports CoreIcMgd = Ice.Core
Imports Ice.Core
Imports System.Math
Imports Ice.Sdtf

Partial Public Class PntAddTraverse
    Inherits System.Windows.Forms.Form
#Region "Methods"
    Private Function NotAllZero(ByVal ChkStr As String) As Boolean
        ' Starts False, so an empty string (the loop never runs) counts as all zero; "000" gives
        ' False, while "0a0" stops at position 2 with True.
        NotAllZero = False
        For i As Short = 1 To Len(ChkStr)
            If Mid(ChkStr, i, 1) <> "0" Then
                NotAllZero = True
                Exit For
            End If
        Next i
    End Function
    Private Sub ProcClosure_Click(ByVal sender As Object, ByVal e As EventArgs)


    End Sub
#End Region
End Class
