' Extension methods for dictionaries, none of which keep state between calls: they read keys,
' fetch an entry by position, rename a key, copy Teigha ObjectId and string collections, and get
' or set values with a fallback. ReadCsvFile and WriteCsvFile share a one-line "key,value" layout.
' ReadIniFile and WriteIniFile share a layout of a header line followed by alternating key and
' value lines. A file written by WriteIniFile reads back only when the same header is passed to
' ReadIniFile. The readers keep the first entry for a repeated key, while TrySetValue overwrites.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.IO

Public Module SupExtDictionary

    <System.Runtime.CompilerServices.Extension()>
    Public Function KeyArray(PrcDic As IDictionary) As String()
        ' The cast works only when the Keys collection also implements IEnumerable(Of String), as
        ' a Dictionary(Of String, …) does; otherwise CType throws InvalidCastException.
        Dim KeyLst As New List(Of String)(CType(PrcDic.Keys, IEnumerable(Of String)))
        Return KeyLst.ToArray
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function KeyList(PrcDic As IDictionary) As List(Of String)
        ' Has the same string-key precondition as KeyArray, and returns a new list that the caller
        ' may change without touching the dictionary.
        Return New List(Of String)(CType(PrcDic.Keys, IEnumerable(Of String)))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Record(PrcDic As IDictionary, IndVal As Integer) As Object
        ' Walks the enumerator from the start, so the position follows the dictionary's own
        ' enumeration order rather than any key order.
        Dim ChoEnu As IEnumerator = PrcDic.GetEnumerator
        ' The loop runs IndVal + 1 times, so IndVal is zero-based: with IndVal 2, MoveNext is
        ' called three times and Current is the third entry.
        For k As Integer = 0 To IndVal
            ChoEnu.MoveNext()
        Next
        Return ChoEnu.Current
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function Rename(PrcDic As IDictionary, OldKey As String, NewKey As String) As Boolean
        Rename = False
        ' Nothing changes and False is returned when OldKey is absent or NewKey is already taken.
        If PrcDic.Contains(OldKey) AndAlso Not PrcDic.Contains(NewKey) Then
            ' The value is added under the new key before the old key is removed, so it is never
            ' out of the dictionary.
            PrcDic.Add(NewKey, PrcDic(OldKey))
            PrcDic.Remove(OldKey)
            Rename = True
        End If
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToList(PrcDic As SortedDictionary(Of Integer, Teigha.DatabaseServices.ObjectId)) As List(Of Teigha.DatabaseServices.ObjectId)
        ToList = New List(Of Teigha.DatabaseServices.ObjectId)
        ' A SortedDictionary enumerates in ascending key order, so keys 5, 1 and 3 give their
        ' values in the order of keys 1, 3, 5.
        For Each ChoEnt As KeyValuePair(Of Integer, Teigha.DatabaseServices.ObjectId) In PrcDic
            ToList.Add(ChoEnt.Value)
        Next
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToDictionary(PrcDic As SortedDictionary(Of String, Teigha.DatabaseServices.ObjectId)) As Dictionary(Of String, Teigha.DatabaseServices.ObjectId)
        ToDictionary = New Dictionary(Of String, Teigha.DatabaseServices.ObjectId)
        ' Entries are added in sorted key order, but a Dictionary makes no promise to keep that
        ' order.
        For Each ChoEnt As KeyValuePair(Of String, Teigha.DatabaseServices.ObjectId) In PrcDic
            ToDictionary.Add(ChoEnt.Key, ChoEnt.Value)
        Next
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToList(PrcDic As Dictionary(Of String, Teigha.DatabaseServices.ObjectId)) As List(Of Teigha.DatabaseServices.ObjectId)
        ToList = New List(Of Teigha.DatabaseServices.ObjectId)
        ' Values come out in the dictionary's enumeration order and keys are dropped.
        For Each ChoEnt As KeyValuePair(Of String, Teigha.DatabaseServices.ObjectId) In PrcDic
            ToList.Add(ChoEnt.Value)
        Next
    End Function

    ''' <summary>
    ''' Puts an empty string into the value of all the key entries of a dictionary
    ''' </summary>
    ''' <param name="PrcDic">Dictionary with key and record strings</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ClearValues(PrcDic As Dictionary(Of String, String))
        ' Looping over a separate copy of the keys lets the indexer assign values without changing
        ' the collection being enumerated.
        Dim KeyLst As List(Of String) = PrcDic.KeyList

        For Each KeyStr As String In KeyLst
            PrcDic(KeyStr) = ""
        Next KeyStr

    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function ToDictionary(PrcDic As SortedDictionary(Of String, String)) As Dictionary(Of String, String)
        ToDictionary = New Dictionary(Of String, String)
        For Each ChoEnt As KeyValuePair(Of String, String) In PrcDic
            ToDictionary.Add(ChoEnt.Key, ChoEnt.Value)
        Next
    End Function

    ''' <summary>
    ''' Read key and record values from a comma delimited file into a dictionary
    ''' </summary>
    ''' <param name="PrcDic">Dictionary with key and record strings</param>
    ''' <param name="FilNam">File Name</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ReadCsvFile(PrcDic As Dictionary(Of String, String), FilNam As String, Optional ConUpp As Boolean = False)
        Dim CmaLst As List(Of String)

        If File.Exists(FilNam) Then
            Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
                ' Peek returns -1 at end of stream, which ends the loop.
                Do While StrRdr.Peek >= 0
                    CmaLst = New List(Of String)
                    ' When ConUpp is set, the whole line is upper-cased, so the value changes as
                    ' well as the key.
                    If ConUpp Then
                        CmaLst.AddRange(StrRdr.ReadLine().ToUpper.Split(","c))
                    Else
                        CmaLst.AddRange(StrRdr.ReadLine.Split(","c))
                    End If
                    ' Only the first two fields count: "A,1,2" gives key "A" and value "1". Lines
                    ' without a comma are skipped, and a key already present, from the file or
                    ' from earlier, keeps its old value.
                    If CmaLst.Count > 1 AndAlso Not PrcDic.ContainsKey(CmaLst(0)) Then
                        PrcDic.Add(CmaLst(0), CmaLst(1))
                    End If
                Loop
                StrRdr.Close()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Read key and record values from a standard ini file into a dictionary
    ''' </summary>
    ''' <param name="PrcDic">Dictionary with key and record strings</param>
    ''' <param name="FilNam">File Name</param>
    ''' <param name="ReqHdr">Standard header for the file</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub ReadIniFile(PrcDic As Dictionary(Of String, String), FilNam As String, ReqHdr As String)
        Dim CmaLst As List(Of String)

        If File.Exists(FilNam) Then
            Using StrRdr As New StreamReader(FilNam, System.Text.Encoding.Default)
                ' The first line must equal ReqHdr, ignoring case; otherwise the file is left
                ' unread and the dictionary is unchanged.
                If Not StrRdr.EndOfStream AndAlso StrRdr.ReadLine.ToUpper.Equals(ReqHdr.ToUpper) Then
                    Do While Not StrRdr.EndOfStream
                        CmaLst = New List(Of String)
                        ' Each entry takes two lines, key then value. If an odd line is left at
                        ' the end, the second ReadLine returns Nothing, which becomes that key's
                        ' value.
                        CmaLst.Add(StrRdr.ReadLine)
                        CmaLst.Add(StrRdr.ReadLine)
                        If Not PrcDic.ContainsKey(CmaLst(0)) Then
                            PrcDic.Add(CmaLst(0), CmaLst(1))
                        End If
                    Loop
                End If
                StrRdr.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Swap rows with columns in a dictionary
    ''' </summary>
    ''' <param name="PrcDic">Dictionary</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub SwapColumns(ByRef PrcDic As Dictionary(Of String, String))
        ' Values become keys, so every value must be non-null and unique, or Add throws before
        ' PrcDic is cleared.
        Dim TmpDic As New Dictionary(Of String, String)
        For Each ChoKvp As KeyValuePair(Of String, String) In PrcDic
            TmpDic.Add(ChoKvp.Value, ChoKvp.Key)
        Next
        PrcDic.Clear()
        For Each ChoKvp As KeyValuePair(Of String, String) In TmpDic
            PrcDic.Add(ChoKvp.Key, ChoKvp.Value)
        Next
        TmpDic.Clear()
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function TryGetValue(PrcDic As Dictionary(Of String, String), FndKey As String, Optional DefRet As String = "") As String
        TryGetValue = DefRet
        ' A missing key gives DefRet, which by default is the empty string.
        If PrcDic.ContainsKey(FndKey) Then TryGetValue = PrcDic(FndKey)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Sub TrySetValue(PrcDic As Dictionary(Of String, String), KeyNam As Object, SetVal As Object)
        ' Both key and value are converted with CStr; an absent key is added and an existing one
        ' is overwritten.
        If Not PrcDic.ContainsKey(CStr(KeyNam)) Then
            PrcDic.Add(CStr(KeyNam), CStr(SetVal))
        Else
            PrcDic(CStr(KeyNam)) = CStr(SetVal)
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Sub WriteCsvFile(PrcDic As Dictionary(Of String, String), FilNam As String)
        ' An empty dictionary writes nothing and leaves any existing file as it was.
        If PrcDic.Count > 0 Then
            File.Delete(FilNam)
            Using StrWtr As New StreamWriter(FilNam, False, System.Text.Encoding.Default)
                For Each ChoKvp As KeyValuePair(Of String, String) In PrcDic
                    StrWtr.WriteLine(String.Format("{0},{1}", ChoKvp.Key, ChoKvp.Value))
                Next
                StrWtr.Close()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Write key and record values in a dictionary to a standard ini file
    ''' </summary>
    ''' <param name="PrcDic">Dictionary with key and record strings</param>
    ''' <param name="FilNam">File Name</param>
    ''' <param name="ReqHdr">Standard header for the file</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub WriteIniFile(PrcDic As Dictionary(Of String, String), FilNam As String, ReqHdr As String)
        If PrcDic.Count > 0 Then
            File.Delete(FilNam)
            Using StrWtr As New StreamWriter(FilNam, False, System.Text.Encoding.Default)
                ' ReadIniFile needs this header on the first line to read the file back, so
                ' writing without it makes a file ReadIniFile will not accept.
                If DotNetSupp.GenStrings.IsValid(ReqHdr) Then StrWtr.WriteLine(ReqHdr)
                For Each ChoKvp As KeyValuePair(Of String, String) In PrcDic
                    StrWtr.WriteLine(ChoKvp.Key)
                    StrWtr.WriteLine(ChoKvp.Value)
                Next
                StrWtr.Close()
            End Using
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension()>
    Public Function TryGetValue(PrcDic As Dictionary(Of String, Object), FndKey As String, Optional DefRet As Object = Nothing) As Object
        Dim RetVal As Object = DefRet
        ' The stored value comes back as it is, keeping its type.
        If PrcDic.ContainsKey(FndKey) Then RetVal = PrcDic(FndKey)
        Return RetVal
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Sub TrySetValue(PrcDic As Dictionary(Of String, Object), KeyNam As Object, SetVal As Object)
        ' Unlike the string overload, the value is stored unconverted; only the key goes through
        ' CStr.
        If Not PrcDic.ContainsKey(CStr(KeyNam)) Then
            PrcDic.Add(CStr(KeyNam), SetVal)
        Else
            PrcDic(CStr(KeyNam)) = SetVal
        End If
    End Sub

End Module
