Imports XApp = IntelliCAD.ApplicationServices.Application, XDb = Teigha.DatabaseServices, XRx = Teigha.Runtime
Imports XEd = IntelliCAD.EditorInput

Partial Public Class AppCommand

#Region "Surface Manager Commands"

  ''' <summary>
  ''' Every command in this class first calls SysLicValidate with the module bit it needs and leaves
  ''' at once if that returns False. The first such call in a session reads the licence file, and
  ''' later calls reuse the cached result.
  ''' </summary>
  <XRx.CommandMethod("SurTplDes")> Public Shared Sub SurTplDes()
    If AppLicense.SysLicValidate(AppLicense.ModSur) = False Then Exit Sub
    XApp.ShowModalDialog(New SurTplDesign)
  End Sub

  <XRx.CommandMethod("SurVolCal")> Public Shared Sub SurVolCal()
    If AppLicense.SysLicValidate(AppLicense.ModSur) = False Then Exit Sub
    XApp.ShowModalDialog(New SurVolumes)
  End Sub

  ''' <summary>
  ''' Besides the surface-module licence, this command needs a drawing system assigned to the
  ''' project before its dialog will open.
  ''' </summary>
  <XRx.CommandMethod("SurWebElv")> Public Shared Sub SurWebElv()
    If AppLicense.SysLicValidate(AppLicense.ModSur) = False Then Exit Sub
    If Project.SystemAssigned = False Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Drawing System Not Assigned!", True)
      Exit Sub
    End If
    XApp.ShowModalDialog(New SurWebElev)
  End Sub
#End Region

#Region "CrvCalc Menu Commands"

  <XRx.CommandMethod("CrvCalDia")> Public Shared Sub CrvCalDia()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New CrvCalcDia)
  End Sub

  ''' <summary>
  ''' The curve commands need only the base module bit (ModBas). The drawing work is done in
  ''' CrvCmdUtils, and these wrappers only gate it.
  ''' </summary>
  <XRx.CommandMethod("CrvDrwTan")> Public Shared Sub CrvDrwTan()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.DrawTangent()
  End Sub

  <XRx.CommandMethod("CrvGenCom")> Public Shared Sub CrvGenCom()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.Complement()
  End Sub

  <XRx.CommandMethod("CrvQuiFit")> Public Shared Sub CrvQuiFit()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.QuickFit()
  End Sub

  <XRx.CommandMethod("CrvGenDrl")> Public Shared Sub CrvGenDrl()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.DirRadLen()
  End Sub

  <XRx.CommandMethod("CrvGenPpp")> Public Shared Sub CrvGenPpp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.PntPntPnt()
  End Sub

  <XRx.CommandMethod("CrvGenRdd")> Public Shared Sub CrvGenRdd()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.RadDirDir()
  End Sub

  <XRx.CommandMethod("CrvGenRpp")> Public Shared Sub CrvGenRpp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.RadPntPnt()
  End Sub

  <XRx.CommandMethod("CrvGenPtt")> Public Shared Sub CrvGenPtt()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    CrvCmdUtils.PntTanTan()
  End Sub

#End Region

#Region "EpaSwmm Commands"

  <XRx.CommandMethod("EpaSwmImp")> Public Shared Sub EpaSwmImp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New EpaSwmmImport)
  End Sub

  <XRx.CommandMethod("EpaSwmMak")> Public Shared Sub EpaSwmMak()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    EpaSwmmCmdUtils.MakeInput()
  End Sub

  <XRx.CommandMethod("EpaSwmSur")> Public Shared Sub EpaSwmSur()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New EpaSwmmSurface)
  End Sub

#End Region

#Region "MapFil Menu Commands"

  <XRx.CommandMethod("MapFilExp")> Public Shared Sub MapFilExp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New MapExport)
  End Sub

  <XRx.CommandMethod("MapFilExt")> Public Shared Sub MapFilExt()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.FileExtents()
  End Sub

  <XRx.CommandMethod("MapFilGdb")> Public Shared Sub MapFilGdb()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New MapFileGdb)
  End Sub

  <XRx.CommandMethod("MapFilImp")> Public Shared Sub MapFilImp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New MapImport)
  End Sub

  ''' <summary>
  ''' Publishing checks three things in order: licence, then a non-empty model space (ModelCount
  ''' must be above zero), then an assigned drawing system. Each failure echoes a message and stops
  ''' before the dialog is built.
  ''' </summary>
  <XRx.CommandMethod("MapFilPub")> Public Shared Sub MapFilPub()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    If SupExtEditor.ModelCount(SupExtEditor.ActEdt()) <= 0 Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Current Drawing Appears Empty !!!", True)
      Exit Sub
    End If
    If Project.SystemAssigned = False Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Current Drawing System Not Assigned!", True)
      Exit Sub
    End If
    XApp.ShowModalDialog(New MapPublish)
  End Sub

  <XRx.CommandMethod("MapShpMan")> Public Shared Sub MapShpMan()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New MapShapeMan)
  End Sub
#End Region

#Region "ObjTools Menu Commands"

  <XRx.CommandMethod("ObjCrdTrn")> Public Shared Sub ObjCrdTrn()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.Transform()
  End Sub

  <XRx.CommandMethod("ObjOrdLay")> Public Shared Sub ObjOrdLay()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New DisOrdByLayer)
  End Sub

#End Region

#Region "General Menu Commands"

  ''' <summary>
  ''' The palette set is kept in a shared field. It is built only on the first call, and later calls
  ''' just show it again, so closing the palette hides it and does not destroy it. The fixed Guid
  ''' gives the palette set a stable identity across sessions.
  ''' </summary>
  <XRx.CommandMethod("GenDmsDec")> Public Shared Sub GenDmsDec()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    If DmsDec Is Nothing Then
      DmsDec = New IntelliCAD.Windows.PaletteSet("GenDmsDec", New Guid("A28C4761-6E7E-46AE-B61F-9C90064A9B71"))
      Dim GDC As New GenDmsConv
      DmsDec.Add("GenDmsDec", GDC)
      DmsDec.MinimumSize = New Size(525, 100)
    End If
    DmsDec.Visible = True
  End Sub

  <XRx.CommandMethod("GenLtpLeg")> Public Shared Sub GenLtpLeg()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenLegends.LtypeLegend()
  End Sub

  <XRx.CommandMethod("GenLtpMan")> Public Shared Sub GenLtpMan()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    XApp.ShowModalDialog(New GenLtpMan)
  End Sub

  <XRx.CommandMethod("GenPntExp")> Public Shared Sub GenPntExp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.PointExport()
  End Sub

  <XRx.CommandMethod("GenPntImp")> Public Shared Sub GenPntImp()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.PointImport()
  End Sub

  <XRx.CommandMethod("GenRotDwg")> Public Shared Sub GenRotDwg()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.RotateDwg()
  End Sub

  <XRx.CommandMethod("GenSclXyz")> Public Shared Sub GenSclXyz()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.ScaleXYZ()
  End Sub

  <XRx.CommandMethod("GenSclUni")> Public Shared Sub GenSclUni()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.ScaleUnits()
  End Sub

  <XRx.CommandMethod("GenSymLeg")> Public Shared Sub GenSymLeg()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenLegends.SymbolLegend()
  End Sub

  <XRx.CommandMethod("GenSymMan")> Public Shared Sub GenSymMan()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    ' This follows the same create-once pattern as GenDmsDec, holding the symbol manager palette
    ' in the shared LibSym field.
    If LibSym Is Nothing Then
      LibSym = New IntelliCAD.Windows.PaletteSet("GenSymMan", New Guid("FEE01BD8-7EB6-472D-BB41-7F6F4C9A38A5"))
      Dim SyM As New GenSymMan
      LibSym.Add("SymbolMan", SyM)
      LibSym.MinimumSize = New Size(200, 100)
    End If
    LibSym.Visible = True
  End Sub

  ''' <summary>
  ''' The Transparent flag lets UC be typed while another command is still active, for example to
  ''' convert a value in the middle of a prompt.
  ''' </summary>
  <XRx.CommandMethod("UC", XRx.CommandFlags.Transparent)> Public Shared Sub GenUniCnv()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.UnitConvert()
  End Sub

  <XRx.CommandMethod("GenVueFrm")> Public Shared Sub GenVueFrm()
    If AppLicense.SysLicValidate(AppLicense.ModBas) = False Then Exit Sub
    GenCmdUtils.ViewFrameViews()
  End Sub

  ''' <summary>
  ''' This command runs with no SysLicValidate call, unlike every other command in this class.
  ''' </summary>
  <XRx.CommandMethod("TrmFxlCmd")> Public Shared Sub TrmFxlCmd()
    GenCmdUtils.TrimbleFXL()
  End Sub
#End Region

End Class 'AppCommand

Public Module AppLicense

#Region "License Code Management"
  Private Const LicNam = "MapWorks.lic"

  ''' <summary>
  ''' The module values are single bits, so a licence value can grant several at once. For example,
  ''' 9 is ModBas Or ModSur. ModAny is 0 and passes any mask test.
  ''' </summary>
  Public Const ModAny = &H0  'Any Module not specific
  Public Const ModBas = &H1  'Base MapWorks
  Public Const ModPar = &H2  'Parcel
  Public Const ModPnt = &H4  'Point Manipulation
  Public Const ModSur = &H8  'Surface Manipulation
  Public Const ModAli = &H10 'Event Alignment
  Public Const ModSec = &H20 'Cross-Section
  Public Const ModGeo = &H40 'GeoPic
  Public Const ModMin = &H80 'Mining Extensions
  Public Const SurveyRoads = ModSur 'Surface commands (the Sur* commands elsewhere pass ModSur)
  Public Const Terrain = ModBas     'Projection commands (the other coordinate commands pass ModBas)
  Public Const Catalyst = ModSec    'Section and profile commands (the other Pro* commands pass ModSec)
  Public Const Freeview = ModAny    'Free tier: a valid licence, no module bit

  ''' <summary>
  ''' These three fields hold the licence state for the whole session. SysLicValidate fills them
  ''' once, and only SysLicValReset clears them.
  ''' </summary>
  Private SysChk As Boolean = False 'Has system Code been checked
  Private ChkRes As Boolean = False 'Result of code check
  Private SysVal As Integer = 0     'System value

  ''' <summary>
  ''' The licence file sits in the application's install directory, so every user of that
  ''' installation shares it.
  ''' </summary>
  Private LicFil As String = My.Application.Info.DirectoryPath & "\" & LicNam 'Full path

  ''' <summary>
  ''' The code is stored as one 4-byte Single per character, each being the character code times
  ''' 10000. For example, "A" (65) is written as 650000.0, and a 24-character code gives a 96-byte
  ''' file. SysLicValidate reverses this by multiplying by 0.0001. Any IO exception propagates out
  ''' of this function instead of producing False.
  ''' </summary>
  Public Function SysLicSetCode(PrcCod As String) As Boolean
    'Sets the license code, returns true if successful
    Dim RetVal As Boolean = False
    ' A backup of the old file is made only when no debugger is attached. File.Delete does not
    ' throw when the file is absent, so CreateNew below starts from an empty path.
    If Debugger.IsAttached = False Then DotNetSupp.GenSystem.BackupFile(LicFil, False)
    IO.File.Delete(LicFil)
    Using ofil As New IO.BinaryWriter(IO.File.Open(LicFil, IO.FileMode.CreateNew, IO.FileAccess.Write))
      For I As Integer = 0 To PrcCod.Length - 1
        ofil.Write(CType(Asc(PrcCod.Substring(I, 1)) * 10000.0, Single))
      Next
      ofil.Close()
      RetVal = True
    End Using 'File access
    'Update time and date to original date
    Dim CurDat As New DateTime(2000, 1, 1)
    ' Both timestamps are set to a fixed value instead of the time the file was written.
    IO.File.SetCreationTime(LicFil, CurDat)
    IO.File.SetLastWriteTime(LicFil, CurDat)
    Return RetVal
  End Function

  ''' <summary>
  ''' ModVal is the module bit the caller needs; the default 0 asks only for a valid licence. The
  ''' expensive part runs only while SysChk is False: version check, prompt, file read, decryption,
  ''' field parsing and the optional web time lookup. After that, each call only repeats the mask
  ''' test against SysVal.
  ''' </summary>
  Public Function SysLicValidate(Optional ModVal As Integer = 0) As Boolean
    If (SysChk = False) Then
      'SysChk = True the first time through regardless of result
      If (SupExtEditor.VersionNum(SupExtEditor.ActEdt) > AppSupport.VersionMax(SupExtEditor.ActEdt)) Then
        MsgBox("Unsupported CAD Version", MsgBoxStyle.Critical, "MapWorks")
      Else
        If (IO.File.Exists(LicFil) = False) Then
          ' A code is requested only when no file exists, and only an entry of exactly 24
          ' characters is written. Any other entry leaves no file, so the File.Exists check below
          ' reports the missing file.
          Dim InpCod As String = InputBox("" _
                                          & "License Code:" & vbCrLf & vbCrLf _
                                          & "Enter the 24 character license code.  Do" & vbCrLf _
                                          & "not include quotation marks if the code" & vbCrLf _
                                          & "was supplied enclosed in them." & vbCrLf, "MapWorks License")
          If DotNetSupp.GenStrings.IsValid(InpCod) = True Then
            If (InpCod.Length = 24) Then
              If (SysLicSetCode(InpCod) = False) Then
                MsgBox("Error Creating License File", MsgBoxStyle.Exclamation, "MapWorks")
              End If
            Else
              MsgBox("The code entered was not 24 characters", MsgBoxStyle.Exclamation, "MapWorks")
            End If
          End If
        End If
        If IO.File.Exists(LicFil) Then
          Dim LicCod As String = ""
          Using rFil As New IO.BinaryReader(IO.File.Open(LicFil, IO.FileMode.Open, IO.FileAccess.Read))
            ' The file is read as Length/4 Singles, for example 96 bytes as 24 values. The loop
            ' counter is a Byte, so an empty file gives CByte(-1), and a file holding more than
            ' 256 values gives a count above 255; both raise an OverflowException.
            For i As Byte = 0 To CByte((rFil.BaseStream.Length / 4) - 1)
              LicCod = LicCod & CStr(Chr(CInt(rFil.ReadSingle * 0.0001)))
            Next
            rFil.Close()
          End Using 'File access
          ' StrDecrypt returns an empty string on any failure, so a damaged file simply fails the
          ' "MW" header test and leaves ChkRes False.
          LicCod = StrDecrypt(LicCod, "LICENSE_KEY_PLACEHOLDER")
          If LicCod.StartsWith("MW") Then
            'decimalCharacter for COMMA when the license was entered has to be the same character currently in use by the system
            Dim DecimalCharacter As String = DotNetSupp.GenSystem.DecimalCharacter
            Dim verText As String = My.Application.Info.Version.Minor.ToString
            ' Characters 2 to 5 of the decrypted code carry the licensed version. A ".0" in it is
            ' replaced by the running minor version, so such a licence matches any minor release
            ' of that major version.
            Dim verNum As String = DotNetSupp.GenStrings.StripLeadingZeros(LicCod.Substring(2, 4).Replace(".", DecimalCharacter)).Replace(".0", "." & verText)
            ' The required value is Major + Minor/10; version 3.2 gives 3.2. A minor number of 10
            ' or more spills into the whole part, so 3.12 gives 4.2.
            Dim verLicReq As Single = CSng(My.Application.Info.Version.Major + My.Application.Info.Version.Minor / 10)
            If DotNetSupp.GenStrings.ToSingle(verNum).Equals(verLicReq) Then
              ' Code layout: characters 0-1 are the header, 2-5 the version, and 6 the type. An
              ' "F" code treats characters 7-12 as the module mask and requires a total length of
              ' exactly 13. Any other type treats them as an expiry date.
              If LicCod.Substring(6, 1) = "F" Then
                'Simple counter from date
                If LicCod.Substring(7, 6) = "991231" Then
                  SysVal = 512   'Force complete menus
                Else
                  ' The six characters are parsed as an integer and used directly as the module
                  ' bitmask. For example, "000009" grants ModBas and ModSur.
                  SysVal = DotNetSupp.GenStrings.ToInteger(LicCod.Substring(7, 6))
                End If
                If LicCod.Length = 13 Then ChkRes = True
              Else
                ' Assigning Nothing leaves CurDat at DateTime.MinValue until DateTimeFromWeb fills
                ' it.
                Dim CurDat As New DateTime : CurDat = Nothing
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Determining Date/Time from the Internet ...", True)
                If DateTimeFromWeb(CurDat) Then
                  ' Expiry digits are read as two-digit year, month and day, with the year taken
                  ' in the 2000s. The licence stays valid up to noon of that day. Invalid digits
                  ' throw here, because this path has no Try.
                  Dim ExpDat As New DateTime(CType("20" & LicCod.Substring(7, 2), Integer), CType(LicCod.Substring(9, 2), Integer), CType(LicCod.Substring(11, 2), Integer), 12, 0, 0)
                  If DateTime.Compare(CurDat, ExpDat) <= 0 Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> MapWorks Expires [" & ExpDat.ToString & "]", True)
                    ChkRes = True
                    SysVal = &HFF 'All modules enabled
                  Else
                    MsgBox("MapWorks License Expired!", MsgBoxStyle.Exclamation, "MapWorks")
                  End If
                Else
                  MsgBox("DateTimeFromWeb Failed!", MsgBoxStyle.Exclamation, "MapWorks")
                End If 'DateTimeFromWeb
              End If 'Not Forever
            End If 'Good Lic Code
          End If 'Valid License Header "MW"
        Else
          MsgBox("MapWorks License File Not Found!", MsgBoxStyle.Exclamation, "MapWorks")
        End If
      End If 'Supported CAD Version
      ' SysChk is set on every path, so even a failed check is cached. A user who fixes the
      ' licence needs SysLicValReset, or a new session, before it is read again.
      SysChk = True
    End If
    If ChkRes = False Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> MapWorks License Verification Failed!", True)
    Else
      ' A module passes only when all of its bits are present in SysVal. For example, SysVal 9
      ' with ModVal &H20 gives 9 And 32 = 0, which is not 32, so the call returns False. With
      ' ModVal 0 the test always passes.
      If (SysVal And ModVal) <> ModVal Then
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> MapWorks Module Not Licensed!", True)
        Return False
      End If
    End If
    Return ChkRes
  End Function

  ''' <summary>
  ''' Clearing SysChk makes the next SysLicValidate call repeat the full file and date checks.
  ''' </summary>
  Public Sub SysLicValReset()
    SysChk = False
    ChkRes = False
    SysVal = 0
  End Sub

  ''' <summary>
  ''' Calling with ModVal 0 forces the one-time check if it has not yet run. The result is 0
  ''' whenever the licence failed.
  ''' </summary>
  Public Function SysLicValue() As Integer
    SysLicValidate()
    Return SysVal
  End Function

  ''' <summary>
  ''' CurDat is changed only on success. Any network, parsing or range error is swallowed, and the
  ''' caller receives False.
  ''' </summary>
  Public Function DateTimeFromWeb(ByRef CurDat As DateTime) As Boolean
    Dim RetVal As Boolean = False
    Try
      Dim wrq As System.Net.HttpWebRequest
      wrq = CType(System.Net.WebRequest.Create("http://time.vendor.example/datetime.aspx"), System.Net.HttpWebRequest)
      ' HttpWebRequest's default Timeout is 100000 ms, so this allows 500000 ms.
      wrq.Timeout = wrq.Timeout * 5
      Dim wrsp As System.Net.HttpWebResponse = CType(wrq.GetResponse(), System.Net.HttpWebResponse)
      Dim rstr As System.IO.Stream = wrsp.GetResponseStream()
      Dim RetTxt As String = New System.IO.StreamReader(rstr, System.Text.Encoding.ASCII).ReadToEnd()
      Dim stp As Integer = RetTxt.IndexOf("<body>")
      Dim edp As Integer = RetTxt.IndexOf("</body>")
      ' The date text lies between "<body>" and "</body>"; the 6 skips the opening tag's length.
      ' It must reduce to 14 digits, YYYYMMDDhhmmss, after the line breaks and tabs are removed.
      ' If either tag is missing, IndexOf returns -1 and Substring throws, which is caught below.
      Dim datStr As String = RetTxt.Substring(stp + 6, edp - stp - 6)
      datStr = datStr.Replace(ControlChars.CrLf, "").Replace(ControlChars.Tab, "").Trim
      'Now we have the time as YYYYMMDDhhmmss (all numbers)
      Dim yr As String = datStr.Substring(0, 4)
      Dim mo As String = datStr.Substring(4, 2)
      Dim da As String = datStr.Substring(6, 2)
      Dim hr As String = datStr.Substring(8, 2)
      Dim mi As String = datStr.Substring(10, 2)
      Dim se As String = datStr.Substring(12, 2)
      CurDat = New DateTime(CInt(yr), CInt(mo), CInt(da), CInt(hr), CInt(mi), CInt(se))
      RetVal = True
    Catch ex As Exception
    End Try
    Return RetVal
  End Function

  ''' <summary>
  ''' The input is Base64. The key is the UTF-8 bytes of the 32-character hex hash from GetHash,
  ''' which gives a 32-byte Rijndael key. Any format or padding error returns an empty string.
  ''' </summary>
  Private Function StrDecrypt(ByVal EncStr As String, ByVal KeyStr As String) As String
    Try
      Dim EncByt() As Byte = System.Convert.FromBase64String(EncStr)
      Dim KeyByt() As Byte = System.Text.Encoding.UTF8.GetBytes(GetHash(KeyStr))
      Dim IV() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0} 'placeholder
      ' The output buffer is sized to the ciphertext, so the bytes past the real plaintext stay
      ' zero. Those zero bytes are stripped when the buffer is turned back into text.
      Dim clrByt(EncByt.Length - 1) As Byte
      Dim RcD As New System.Security.Cryptography.RijndaelManaged
      Dim strm As New IO.MemoryStream(EncByt)
      Dim DcE As System.Security.Cryptography.ICryptoTransform = RcD.CreateDecryptor(KeyByt, IV)
      Dim [cstr] As New System.Security.Cryptography.CryptoStream(strm, DcE, System.Security.Cryptography.CryptoStreamMode.Read)
      [cstr].Read(clrByt, 0, clrByt.Length)
      strm.Close() : [cstr].Close()
      Return System.Text.Encoding.UTF8.GetString(clrByt).Replace(vbNullChar, "")
    Catch Ex As Exception
      Return ""
    End Try 'Decrypt
  End Function

  ''' <summary>
  ''' Returns the MD5 digest as 32 uppercase hex characters with the separators removed, or an empty
  ''' string if hashing throws.
  ''' </summary>
  Private Function GetHash(ByVal plainText As String) As String
    Try
      Dim buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(plainText)
      Dim cryptoTransformSHA1 As New System.Security.Cryptography.MD5CryptoServiceProvider
      Return BitConverter.ToString(cryptoTransformSHA1.ComputeHash(buffer)).Replace("-", "")
    Catch Ex As Exception
      Return ""
    End Try
  End Function 'GetHash
#End Region 'License Code Management

End Module 'AppLicense
