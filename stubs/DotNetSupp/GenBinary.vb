' Replacement for the DotNetSupp support library (GenBinary), written from its callers in src/.
Imports System.IO
Imports System.Text

''' <summary>
''' Binary reads and writes with a chosen byte order. The Write members take a repeat count
''' (WriteInt32(Wtr, 0, 5) writes five zero integers, little endian); passing an EndianEnum
''' instead writes the value once in that byte order. The Read members take BigEnd: True reads
''' big endian, False little endian.
''' </summary>
Public Module GenBinary

    ''' <summary>
    ''' Byte order for a single write. VB6_Big is big endian (most significant byte first).
    ''' </summary>
    Public Enum EndianEnum
        VB6_Big = 1
    End Enum

#Region "Reads"

    ''' <summary>
    ''' Reads a 32-bit integer in the given byte order.
    ''' </summary>
    Public Function ReadInt32(ByVal BinRdr As BinaryReader, Optional ByVal BigEnd As Boolean = False) As Integer
        Return BitConverter.ToInt32(ReadOrdered(BinRdr, 4, BigEnd), 0)
    End Function

    ''' <summary>
    ''' Reads a Double in the given byte order.
    ''' </summary>
    Public Function ReadDouble(ByVal BinRdr As BinaryReader, Optional ByVal BigEnd As Boolean = False) As Double
        Return BitConverter.ToDouble(ReadOrdered(BinRdr, 8, BigEnd), 0)
    End Function

    ''' <summary>
    ''' Reads a fixed-length ASCII field. With TrmNul the text stops at the first null character
    ''' (the padding of dBase names) and is trimmed.
    ''' </summary>
    Public Function ReadString(ByVal BinRdr As BinaryReader, ByVal StrLen As Integer, Optional ByVal TrmNul As Boolean = True) As String
        Dim BytAry As Byte() = BinRdr.ReadBytes(StrLen)
        Dim RetStr As String = Encoding.ASCII.GetString(BytAry)
        If TrmNul Then
            Dim NulPos As Integer = RetStr.IndexOf(ControlChars.NullChar)
            If NulPos >= 0 Then RetStr = RetStr.Substring(0, NulPos)
            RetStr = RetStr.Trim
        End If
        Return RetStr
    End Function

#End Region

#Region "Writes with a repeat count"

    Public Sub WriteByte(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Byte, Optional ByVal RepCnt As Integer = 1)
        For RepIdx As Integer = 1 To RepCnt
            BinWtr.Write(WrtVal)
        Next
    End Sub

    Public Sub WriteInt16(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Short, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    ''' <summary>
    ''' The same as WriteInt16.
    ''' </summary>
    Public Sub WriteShort(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Short, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    Public Sub WriteUInt16(ByVal BinWtr As BinaryWriter, ByVal WrtVal As UShort, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    ''' <summary>
    ''' The same as WriteUInt16.
    ''' </summary>
    Public Sub WriteUShort(ByVal BinWtr As BinaryWriter, ByVal WrtVal As UShort, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    ''' <summary>
    ''' Writes a 32-bit integer; the value is taken as Long so Integer, UInteger and Long all fit
    ''' (the low 32 bits are written).
    ''' </summary>
    Public Sub WriteInt32(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Long, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, Int32Bytes(WrtVal), RepCnt, False)
    End Sub

    Public Sub WriteUInt32(ByVal BinWtr As BinaryWriter, ByVal WrtVal As UInteger, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    Public Sub WriteUInt64(ByVal BinWtr As BinaryWriter, ByVal WrtVal As ULong, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    Public Sub WriteSingle(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Single, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    Public Sub WriteDouble(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Double, Optional ByVal RepCnt As Integer = 1)
        WriteOrdered(BinWtr, BitConverter.GetBytes(WrtVal), RepCnt, False)
    End Sub

    ''' <summary>
    ''' Writes ASCII text. A field length above 0 pads the text with null characters or cuts it to
    ''' that many bytes; 0 writes the text as it is. AddNul appends a terminating null character.
    ''' </summary>
    Public Sub WriteString(ByVal BinWtr As BinaryWriter, ByVal WrtStr As String, Optional ByVal FldLen As Integer = 0, Optional ByVal AddNul As Boolean = False)
        Dim BytAry As Byte() = Encoding.ASCII.GetBytes(If(WrtStr, ""))
        If FldLen > 0 Then Array.Resize(BytAry, FldLen)
        BinWtr.Write(BytAry)
        If AddNul Then BinWtr.Write(CByte(0))
    End Sub

#End Region

#Region "Writes in a chosen byte order"

    ''' <summary>
    ''' Writes the value once as a 32-bit integer in the given byte order (the shapefile header's
    ''' big-endian fields).
    ''' </summary>
    Public Sub WriteInt32(ByVal BinWtr As BinaryWriter, ByVal WrtVal As Long, ByVal BytOrd As EndianEnum)
        WriteOrdered(BinWtr, Int32Bytes(WrtVal), 1, BytOrd = EndianEnum.VB6_Big)
    End Sub

#End Region

    Private Function Int32Bytes(ByVal WrtVal As Long) As Byte()
        Return BitConverter.GetBytes(CUInt(WrtVal And &HFFFFFFFFL))
    End Function

    Private Function ReadOrdered(ByVal BinRdr As BinaryReader, ByVal BytCnt As Integer, ByVal BigEnd As Boolean) As Byte()
        Dim BytAry As Byte() = BinRdr.ReadBytes(BytCnt)
        If BytAry.Length < BytCnt Then Throw New EndOfStreamException()
        If BigEnd = BitConverter.IsLittleEndian Then Array.Reverse(BytAry)
        Return BytAry
    End Function

    Private Sub WriteOrdered(ByVal BinWtr As BinaryWriter, ByVal BytAry As Byte(), ByVal RepCnt As Integer, ByVal BigEnd As Boolean)
        If BigEnd = BitConverter.IsLittleEndian Then Array.Reverse(BytAry)
        For RepIdx As Integer = 1 To RepCnt
            BinWtr.Write(BytAry)
        Next
    End Sub

End Module
