' Replacement for the DotNetSupp support library (GenBoolean), written from its callers in src/.
Imports System.Runtime.CompilerServices

''' <summary>
''' Boolean helpers and pairs. A class rather than a module, so its ToByte does not clash with
''' GenStrings.ToByte for callers that use the name without a qualifier.
''' </summary>
Public NotInheritable Class GenBoolean

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Two flags, for example "can import" and "can export" for a file format.
    ''' </summary>
    Public Class BooleanPair
        Public Property Item1 As Boolean
        Public Property Item2 As Boolean
        Public Sub New()
        End Sub
        Public Sub New(ByVal FlgOne As Boolean, ByVal FlgTwo As Boolean)
            Item1 = FlgOne
            Item2 = FlgTwo
        End Sub
    End Class

    ''' <summary>
    ''' True when every flag is True (an empty list counts as all true).
    ''' </summary>
    Public Shared Function AllTrue(ByVal FlgLst As List(Of Boolean)) As Boolean
        Return FlgLst Is Nothing OrElse FlgLst.TrueForAll(Function(CurFlg) CurFlg)
    End Function

    ''' <summary>
    ''' True when every flag is False (an empty list counts as all false).
    ''' </summary>
    Public Shared Function AllFalse(ByVal FlgLst As List(Of Boolean)) As Boolean
        Return FlgLst Is Nothing OrElse FlgLst.TrueForAll(Function(CurFlg) Not CurFlg)
    End Function

    ''' <summary>
    ''' 1 for True, 0 for False.
    ''' </summary>
    Public Shared Function ToByte(ByVal ChkFlg As Boolean) As Byte
        Return If(ChkFlg, CByte(1), CByte(0))
    End Function

End Class

''' <summary>
''' The extension form of GenBoolean.AllTrue (FlgLst.AllTrue); extensions must live in a module.
''' </summary>
Public Module GenBooleanExtensions

    <Extension()>
    Public Function AllTrue(ByVal FlgLst As List(Of Boolean)) As Boolean
        Return GenBoolean.AllTrue(FlgLst)
    End Function

End Module
