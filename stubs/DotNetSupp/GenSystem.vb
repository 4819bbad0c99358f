' Replacement for the DotNetSupp support library (GenSystem), written from its callers in src/.
Imports System.Globalization
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Windows.Forms

''' <summary>
''' Message pumping, file-dialog filters built from format descriptions, file helpers and small
''' system queries.
''' </summary>
Public Module GenSystem

    ''' <summary>
    ''' Processes pending window messages so the interface repaints during long work.
    ''' </summary>
    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Exchanges the two values.
    ''' </summary>
    Public Sub SwapWith(Of T)(ByRef ValOne As T, ByRef ValTwo As T)
        Dim TmpVal As T = ValOne
        ValOne = ValTwo
        ValTwo = TmpVal
    End Sub

    ''' <summary>
    ''' The current culture's decimal separator.
    ''' </summary>
    Public ReadOnly Property DecimalCharacter As String
        Get
            Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

#Region "File dialog filters"

    ''' <summary>
    ''' A file dialog filter from format descriptions that carry their pattern in parentheses:
    ''' {"Grid (*.grd)", "Text (*.txt;*.csv)"} gives "Grid (*.grd)|*.grd|Text (*.txt;*.csv)|*.txt;*.csv".
    ''' A description without parentheses matches every file.
    ''' </summary>
    Public Function ExtFilters(ByVal FltLst As List(Of String)) As String
        Dim PrtLst As New List(Of String)
        If FltLst Is Nothing Then Return ""
        For Each FltStr As String In FltLst
            PrtLst.Add(FltStr & "|" & FilterPattern(FltStr))
        Next
        Return String.Join("|", PrtLst)
    End Function

    ''' <summary>
    ''' All the patterns of the descriptions joined with ";": "*.grd;*.txt;*.csv".
    ''' </summary>
    Public Function ExtString(ByVal FltLst As List(Of String)) As String
        Dim PatLst As New List(Of String)
        If FltLst Is Nothing Then Return ""
        For Each FltStr As String In FltLst
            For Each PatStr As String In FilterPattern(FltStr).Split(";"c)
                If PatStr.Length > 0 AndAlso Not PatLst.Contains(PatStr) Then PatLst.Add(PatStr)
            Next
        Next
        Return String.Join(";", PatLst)
    End Function

    ''' <summary>
    ''' True when one of the descriptions' patterns matches the extension (".grd" or "grd",
    ''' ignoring case).
    ''' </summary>
    Public Function ExtContains(ByVal FltLst As List(Of String), ByVal ExtStr As String) As Boolean
        If FltLst Is Nothing OrElse String.IsNullOrEmpty(ExtStr) Then Return False
        Dim UseExt As String = If(ExtStr.StartsWith("."), ExtStr, "." & ExtStr)
        For Each PatStr As String In ExtString(FltLst).Split(";"c)
            If PatStr.EndsWith(UseExt, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Private Function FilterPattern(ByVal FltStr As String) As String
        If FltStr Is Nothing Then Return "*.*"
        Dim BegPos As Integer = FltStr.LastIndexOf("("c)
        Dim EndPos As Integer = FltStr.LastIndexOf(")"c)
        If BegPos < 0 OrElse EndPos <= BegPos Then Return "*.*"
        Return FltStr.Substring(BegPos + 1, EndPos - BegPos - 1).Replace(" ", "")
    End Function

#End Region

#Region "Files and paths"

    ''' <summary>
    ''' Copies an existing file to a backup beside it and returns the backup's name. With a stamp
    ''' the copy is "name_yyyyMMddHHmmss.ext.bak", otherwise "name.ext.bak" (replaced each time).
    ''' A missing file gives "".
    ''' </summary>
    Public Function BackupFile(ByVal FilNam As String, Optional ByVal UseStp As Boolean = False) As String
        If String.IsNullOrEmpty(FilNam) OrElse Not File.Exists(FilNam) Then Return ""
        Dim BakNam As String
        If UseStp Then
            BakNam = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(FilNam)), Path.GetFileNameWithoutExtension(FilNam) & "_" & DateTime.Now.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) & Path.GetExtension(FilNam) & ".bak")
        Else
            BakNam = FilNam & ".bak"
        End If
        File.Copy(FilNam, BakNam, True)
        Return BakNam
    End Function

    ''' <summary>
    ''' True when the file exists and cannot be opened for exclusive read/write (another program
    ''' holds it).
    ''' </summary>
    Public Function FileInUse(ByVal FilNam As String) As Boolean
        If String.IsNullOrEmpty(FilNam) OrElse Not File.Exists(FilNam) Then Return False
        Try
            Using FilStr As New FileStream(FilNam, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            Return False
        Catch WrkExp As IOException
            Return True
        Catch WrkExp As UnauthorizedAccessException
            Return True
        End Try
    End Function

    ''' <summary>
    ''' True for a relative path ("..\data\a.tin", "a.tin"); False for a rooted one.
    ''' </summary>
    Public Function IsRelativeName(ByVal FilNam As String) As Boolean
        If String.IsNullOrWhiteSpace(FilNam) Then Return False
        Return Not Path.IsPathRooted(FilNam) AndAlso Not (FilNam.Length > 1 AndAlso FilNam(1) = ":"c)
    End Function

    ''' <summary>
    ''' The path of TarPth relative to the folder of the base file BasFil:
    ''' GetRelativePath("C:\Jobs\A\site.dwg", "C:\Jobs\B\x.tin") gives "..\B\x.tin". Paths on
    ''' different roots come back unchanged.
    ''' </summary>
    Public Function GetRelativePath(ByVal BasFil As String, ByVal TarPth As String) As String
        If String.IsNullOrEmpty(BasFil) OrElse String.IsNullOrEmpty(TarPth) Then Return If(TarPth, "")
        Dim SepChr As Char = If(TarPth.Contains("\") OrElse BasFil.Contains("\"), "\"c, Path.DirectorySeparatorChar)
        Dim BasPrt As List(Of String) = PathParts(BasFil)
        BasPrt.RemoveAt(BasPrt.Count - 1)
        Dim TarPrt As List(Of String) = PathParts(TarPth)
        Dim CmpTyp As StringComparison = If(SepChr = "\"c, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        If BasPrt.Count = 0 OrElse TarPrt.Count = 0 OrElse Not String.Equals(BasPrt(0), TarPrt(0), CmpTyp) Then Return TarPth
        Dim SamCnt As Integer = 0
        While SamCnt < BasPrt.Count AndAlso SamCnt < TarPrt.Count - 1 AndAlso String.Equals(BasPrt(SamCnt), TarPrt(SamCnt), CmpTyp)
            SamCnt += 1
        End While
        Dim RelPrt As New List(Of String)
        For UpsIdx As Integer = SamCnt To BasPrt.Count - 1
            RelPrt.Add("..")
        Next
        RelPrt.AddRange(TarPrt.GetRange(SamCnt, TarPrt.Count - SamCnt))
        If RelPrt(0) <> ".." Then RelPrt.Insert(0, ".")
        Return String.Join(SepChr, RelPrt)
    End Function

    ''' <summary>
    ''' The reverse of GetRelativePath: the full path of RelPth taken from the folder of the base
    ''' file BasFil. A rooted RelPth comes back unchanged.
    ''' </summary>
    Public Function GetRelativeRev(ByVal BasFil As String, ByVal RelPth As String) As String
        If String.IsNullOrEmpty(RelPth) OrElse Not IsRelativeName(RelPth) Then Return If(RelPth, "")
        If String.IsNullOrEmpty(BasFil) Then Return RelPth
        Dim SepChr As Char = If(RelPth.Contains("\") OrElse BasFil.Contains("\"), "\"c, Path.DirectorySeparatorChar)
        Dim OutPrt As List(Of String) = PathParts(BasFil)
        OutPrt.RemoveAt(OutPrt.Count - 1)
        Dim LedSep As Boolean = BasFil.StartsWith("/") OrElse BasFil.StartsWith("\\")
        For Each CurPrt As String In PathParts(RelPth)
            If CurPrt = "." Then Continue For
            If CurPrt = ".." Then
                If OutPrt.Count > 1 Then OutPrt.RemoveAt(OutPrt.Count - 1)
            Else
                OutPrt.Add(CurPrt)
            End If
        Next
        Dim RetStr As String = String.Join(SepChr, OutPrt)
        If BasFil.StartsWith("\\") Then Return "\\" & RetStr
        If LedSep Then Return SepChr & RetStr
        Return RetStr
    End Function

    Private Function PathParts(ByVal PthStr As String) As List(Of String)
        Return New List(Of String)(PthStr.Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries))
    End Function

#End Region

    ''' <summary>
    ''' The machine key: the hardware address of the first operational network adapter that has one
    ''' (loopback and tunnels skipped), as 12 hex digits, also put on the clipboard ready to paste
    ''' (GMGETKEY says so); "" when there is none.
    ''' </summary>
    Public Function GetMacAddress() As String
        Dim MacStr As String = ""
        Try
            For Each NetInt As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                If NetInt.NetworkInterfaceType = NetworkInterfaceType.Loopback OrElse NetInt.NetworkInterfaceType = NetworkInterfaceType.Tunnel Then Continue For
                If NetInt.GetPhysicalAddress.ToString.Length > 0 AndAlso NetInt.OperationalStatus = OperationalStatus.Up Then MacStr = NetInt.GetPhysicalAddress.ToString : Exit For
            Next
            If MacStr.Length = 0 Then
                For Each NetInt As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces
                    If NetInt.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                    If NetInt.GetPhysicalAddress.ToString.Length > 0 Then MacStr = NetInt.GetPhysicalAddress.ToString : Exit For
                Next
            End If
        Catch WrkExp As NetworkInformationException
            Return ""
        End Try
        If MacStr.Length > 0 Then Clipboard.SetText(MacStr)
        Return MacStr
    End Function

End Module
