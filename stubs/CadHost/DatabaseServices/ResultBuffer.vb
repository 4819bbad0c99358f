' Stand-in for the CAD host (not the real host API): typed values and result buffers.
Namespace Teigha.DatabaseServices

    ''' <summary>Group codes, with the host's numeric values.</summary>
    Public Enum DxfCode As Short
        Invalid = -9999
        Start = 0
        Text = 1
        BlockName = 2
        LayerName = 8
        ExtendedDataAsciiString = 1000
        ExtendedDataRegAppName = 1001
        ExtendedDataControlString = 1002
        ExtendedDataLayerName = 1003
        ExtendedDataBinaryChunk = 1004
        ExtendedDataHandle = 1005
        ExtendedDataXCoordinate = 1010
        ExtendedDataReal = 1040
        ExtendedDataInteger16 = 1070
        ExtendedDataInteger32 = 1071
    End Enum

    ''' <summary>A group code with its value.</summary>
    Partial Public Structure TypedValue
        Public ReadOnly TypeCode As Short
        Public ReadOnly Value As Object

        Public Sub New(typeCode As Integer, value As Object)
            Me.TypeCode = CShort(typeCode) : Me.Value = value
        End Sub

        Public Sub New(typeCode As Integer)
            Me.New(typeCode, Nothing)
        End Sub

        Public Overrides Function ToString() As String
            Return "(" & TypeCode.ToString() & "," & Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture) & ")"
        End Function
    End Structure

    ''' <summary>A list of typed values.</summary>
    Partial Public Class ResultBuffer
        Implements IEnumerable, IDisposable

        Private ReadOnly Vals As New List(Of TypedValue)

        Public Sub New()
        End Sub

        Public Sub New(ParamArray values As TypedValue())
            Vals.AddRange(values)
        End Sub

        Public Sub Add(value As TypedValue)
            Vals.Add(value)
        End Sub

        Public Function AsArray() As TypedValue()
            Return Vals.ToArray()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Vals.GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
