' Replacement for the DotNetSupp support library (GenRegistry), written from its callers in src/.
Imports System.Globalization
Imports Microsoft.Win32

''' <summary>
''' Settings kept under HKEY_CURRENT_USER\Software\&lt;application&gt;\&lt;section&gt;, one value a key.
''' Values are stored as text; numbers in the invariant culture.
''' </summary>
Public Module GenRegistry

    ''' <summary>
    ''' Reads a setting. A missing key, or text that does not convert to the default's type, gives
    ''' the default. The result has the default's type (Boolean, Integer, Double, String...), so
    ''' RegGetValue(App, Sec, Key, True) returns a Boolean.
    ''' </summary>
    Public Function RegGetValue(ByVal AppNam As String, ByVal SecNam As String, ByVal KeyNam As String, Optional ByVal DefVal As Object = "") As Object
        Dim RawVal As Object = Nothing
        Using SecKey As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath(AppNam, SecNam), False)
            If SecKey IsNot Nothing Then RawVal = SecKey.GetValue(KeyNam, Nothing)
        End Using
        If RawVal Is Nothing Then Return DefVal
        Dim RawStr As String = Convert.ToString(RawVal, CultureInfo.InvariantCulture)
        If DefVal Is Nothing OrElse TypeOf DefVal Is String Then Return RawStr
        Try
            Select Case Type.GetTypeCode(DefVal.GetType)
                Case TypeCode.Boolean
                    Dim BooVal As Boolean
                    If Boolean.TryParse(RawStr, BooVal) Then Return BooVal
                    Dim NumVal As Double
                    If Double.TryParse(RawStr, NumberStyles.Float, CultureInfo.InvariantCulture, NumVal) Then Return NumVal <> 0
                    Return DefVal
                Case TypeCode.Char
                    Return If(RawStr.Length > 0, RawStr(0), DefVal)
                Case TypeCode.DateTime
                    Dim DatVal As DateTime
                    If DateTime.TryParse(RawStr, CultureInfo.InvariantCulture, DateTimeStyles.None, DatVal) Then Return DatVal
                    Return DefVal
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Dim NumVal As Double
                    If Not Double.TryParse(RawStr, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.InvariantCulture, NumVal) Then
                        Dim BooVal As Boolean
                        If Not Boolean.TryParse(RawStr, BooVal) Then Return DefVal
                        NumVal = If(BooVal, -1, 0)
                    End If
                    Return Convert.ChangeType(NumVal, DefVal.GetType, CultureInfo.InvariantCulture)
                Case Else
                    Return RawStr
            End Select
        Catch WrkExp As Exception When TypeOf WrkExp Is OverflowException OrElse TypeOf WrkExp Is InvalidCastException OrElse TypeOf WrkExp Is FormatException
            Return DefVal
        End Try
    End Function

    ''' <summary>
    ''' Stores a setting, creating the application and section keys when needed. Nothing stores an
    ''' empty string.
    ''' </summary>
    Public Sub RegPutValue(ByVal AppNam As String, ByVal SecNam As String, ByVal KeyNam As String, ByVal SetVal As Object)
        Dim SetStr As String
        If SetVal Is Nothing Then
            SetStr = ""
        ElseIf TypeOf SetVal Is Boolean Then
            SetStr = If(CBool(SetVal), "True", "False")
        Else
            SetStr = Convert.ToString(SetVal, CultureInfo.InvariantCulture)
        End If
        Using SecKey As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath(AppNam, SecNam))
            SecKey.SetValue(KeyNam, SetStr, RegistryValueKind.String)
        End Using
    End Sub

    Private Function KeyPath(ByVal AppNam As String, ByVal SecNam As String) As String
        Return "Software\" & AppNam & If(String.IsNullOrEmpty(SecNam), "", "\" & SecNam)
    End Function

End Module
