' Helpers for extended-data result buffers: they turn a stored hex handle into an object id,
' estimate the data's byte size and match handle entries against an object.
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices

Public Module SupExtResultBuffer

    Public Function GetObjectId(ByVal ResBuf As ResultBuffer, ByVal RecInd As Integer) As ObjectId
        ' The item's text is read as hexadecimal, so "2A" becomes handle 42. It is looked up
        ' without creating an id when none exists.
        Dim numVal As Int64 = System.Convert.ToInt64(ResBuf.AsArray()(RecInd).Value.ToString, 16)
        GetObjectId = SupExtDatabase.ActDbs.GetObjectId(False, New Handle(numVal), 0)
    End Function

    ''' <summary>
    ''' Each item counts 2 bytes for its group code plus its payload, and unlisted types add only
    ''' those 2. A string "ABC" and a 16-bit integer total 6 + 4 = 10.
    ''' </summary>
    Public Function ByteCount(ByVal ResBuf As ResultBuffer) As Integer
        ByteCount = 0
        For Each curTyp As TypedValue In ResBuf
            With curTyp
                Select Case .TypeCode
                    Case DxfCode.ExtendedDataInteger16
                        ByteCount += 2
                    Case DxfCode.ExtendedDataInteger32
                        ByteCount += 4
                    Case DxfCode.ExtendedDataReal
                        ByteCount += 8
                    Case DxfCode.ExtendedDataAsciiString
                        ByteCount += (.Value.ToString.Length + 1)
                End Select
                ByteCount += 2
            End With
        Next
    End Function

    <Extension()>
    Public Function HandleEquals(ByVal TypVal As TypedValue, ByVal CmpOid As ObjectId) As Boolean
        ' Items that are not handle entries give False.
        HandleEquals = If(TypVal.TypeCode = DxfCode.ExtendedDataHandle, IIf(CType(TypVal.Value, Handle) = CmpOid.Handle, True, False), False)
    End Function

End Module
