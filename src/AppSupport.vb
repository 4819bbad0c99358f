' Shared support module for the CAD add-in. It holds application-wide constants and mutable global
' settings, some read from the registry when the module initializes, plus helpers that query
' database files and show a selection dialog. The four Db functions share one pattern: extract a
' helper executable from a compressed bundle into the temp folder, run it hidden with a command
' verb and quoted arguments, collect either XML files or standard output, then delete the
' executable. They reuse fixed temp file names, so they assume one call at a time. The SelectItem
' overloads center a selection form over the active editor and return the user's choice as a
' string.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports IntelliCAD.ApplicationServices
Public Module AppSupport
  Public Const AppKey As String = "MapWorks"
  Public Const AppIni As String = "MW"
  Public Const AppPntSel As String = "INSERT"
  Public Const AidFigOfs As String = "DSMW_FEALNKOFS"
  Public Const AidUpdSig As String = "DSMW_UPDATE"
  Public Const AidBrkTag As String = "DSMW_BREAKTAG"
  Public Const AidBndTag As String = "DSMW_BOUNDTAG"
  Public Const AidSecTag As String = "DSMW_SECSRC"
  Public Const AidSmpTag As String = "DSMW_SECSMP"
  Public Const AppSurBlk As String = "MapWorks Surface Geometry Block"
  Public Const AidLnkGeo As String = "DSCS_LNKGEOUPD"
  Public Const AppSet As String = "AppGenSet"
  Public Const SitSep As String = ""

  ''' <summary>
  ''' The fields below are process-wide mutable state shared by every caller; several take their
  ''' starting values from constants defined elsewhere.
  ''' </summary>
  Public AppLstOid As ObjectId
  Public AppOvrObj As RegenOverrule
  Public AppCmdEch As Boolean = True
  Public AppUseBlu As Boolean = False
  Public AppHovPnt As Boolean = False
  Public AppHovTri As Boolean = False
  ''' <summary>
  ''' Assigning Nothing to a Point3d structure gives its default value, the origin, not a null
  ''' reference.
  ''' </summary>
  Public AppHovCen As Point3d = Nothing
  Public AppHovSur As String = ""
  Public AppLstGps As Point3d = Nothing
  Public AppMidOrd As Double = GenMidOrd
  Public AppPntDec As Integer = PntDecTol
  Public AppDynUpd As Boolean = GenDynUpd
  Public AppUdpCls As String = "Unclassified"
  Public AppDelLst As New List(Of String)
  Public AppUpdAct As Boolean = False
  Public AppUpdLst As New List(Of ObjectId)
  Public AppTopFol As String = My.Application.Info.DirectoryPath
  Public AppDatFol As String = My.Application.Info.DirectoryPath & "\Data"
  ''' <summary>
  ''' These four settings are read from the registry section PrjAltCrd under AppKey once, when the
  ''' module is first used, with the literal given as the default; later registry changes are not
  ''' seen until restart.
  ''' </summary>
  Public AppAltDec As Integer = CInt(GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "AltDec", 2))
  Public AppAltSys As String = CStr(GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "AltSys", "LL84"))
  Public AppAltSph As String = CStr(GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "SphTpl", "<Y>\P<X>"))
  Public AppAltPln As String = CStr(GenRegistry.RegGetValue(AppKey, "PrjAltCrd", "PlnTpl", "N:<Y>\PE:<X>"))
  ''' <summary>
  ''' Returns every table of FilNam as a DataSet, or an empty DataSet when the helper writes no
  ''' schema file.
  ''' </summary>
  Public Function DbGetDataSet(ByVal FilNam As String) As DataSet
    Dim AppDst As New DataSet
    Dim AppExe As String = IO.Path.GetTempPath & "DsDbsJet.exe"
    DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", "DsDbsJet.exe", IO.Path.GetTempPath)
    Dim XsdFil As String = IO.Path.GetTempPath & "tempfile.xsd"
    Dim XmlFil As String = IO.Path.GetTempPath & "tempfile.xml"
    ' Stale output from an earlier call is removed first, because the schema file existing
    ' afterward is the only success test used below.
    IO.File.Delete(XsdFil)
    IO.File.Delete(XmlFil)
    Using Exe As New Process
      With Exe
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "/GetDataSet " & InQuotes(FilNam, """") & " " & InQuotes(XsdFil, """") & " " & InQuotes(XmlFil, """")
        .StartInfo.FileName = AppExe
        .Start()
        ' Standard output is drained before WaitForExit so the child cannot block on a full
        ' redirected pipe; the text itself is discarded here.
        .StandardOutput.ReadToEnd()
        .WaitForExit()
      End With
    End Using
    If IO.File.Exists(XsdFil) Then
      ' The schema is loaded before the data so tables and column types exist when the rows are
      ' read.
      AppDst.ReadXmlSchema(XsdFil)
      AppDst.ReadXml(XmlFil)
      IO.File.Delete(XsdFil)
      IO.File.Delete(XmlFil)
    End If
    ' The executable is deleted at the end of every completed call, so each call extracts it
    ' again.
    IO.File.Delete(AppExe)
    Return AppDst
  End Function
  ''' <summary>
  ''' Same flow as DbGetDataSet with the /GetDataTable verb and a table name; an empty DataTable
  ''' comes back if no schema file is produced.
  ''' </summary>
  Public Function DbGetDataTable(ByVal FilNam As String, ByVal TblNam As String) As DataTable
    Dim AppTbl As New DataTable
    Dim AppExe As String = IO.Path.GetTempPath & "DsDbsJet.exe"
    DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", "DsDbsJet.exe", IO.Path.GetTempPath)
    Dim XsdFil As String = IO.Path.GetTempPath & "tempfile.xsd"
    Dim XmlFil As String = IO.Path.GetTempPath & "tempfile.xml"
    IO.File.Delete(XsdFil)
    IO.File.Delete(XmlFil)
    Using Exe As New Process
      With Exe
        .StartInfo.UseShellExecute = False
        .StartInfo.RedirectStandardOutput = True
        .StartInfo.CreateNoWindow = True
        .StartInfo.Arguments = "/GetDataTable " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """") & " " & InQuotes(XsdFil, """") & " " & InQuotes(XmlFil, """")
        .StartInfo.FileName = AppExe
        .Start()
        .StandardOutput.ReadToEnd()
        .WaitForExit()
      End With
    End Using
    If IO.File.Exists(XsdFil) Then
      AppTbl.ReadXmlSchema(XsdFil)
      AppTbl.ReadXml(XmlFil)
      IO.File.Delete(XsdFil)
      IO.File.Delete(XmlFil)
    End If
    IO.File.Delete(AppExe)
    Return AppTbl
  End Function
  ''' <summary>
  ''' Returns the field names of one table, which the helper prints to standard output one per line;
  ''' nothing is written to temp files in this path.
  ''' </summary>
  Public Function DbGetFieldList(ByVal FilNam As String, ByVal TblNam As String) As List(Of String)
    Dim AppLst As New List(Of String)
    Dim AppExe As String = IO.Path.GetTempPath & "DsDbsJet.exe"
    DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", "DsDbsJet.exe", IO.Path.GetTempPath)
    Dim Exe As New Process
    With Exe
      .StartInfo.UseShellExecute = False
      .StartInfo.RedirectStandardOutput = True
      .StartInfo.CreateNoWindow = True
      .StartInfo.Arguments = "/GetFields " & InQuotes(FilNam, """") & " " & InQuotes(TblNam, """")
      .StartInfo.FileName = AppExe
      .Start()
    End With
    Dim CltTxt As String = Exe.StandardOutput.ReadToEnd()
    Exe.WaitForExit()
    Exe.Dispose()
    If GenStrings.IsValid(CltTxt) Then
      ' The last two characters, the final line break, are cut before splitting on carriage
      ' returns, and leftover line feeds are stripped; for output "A CR LF B CR LF" this gives "A
      ' CR LF B", then "A" and "LF B", then "A" and "B".
      CltTxt = CltTxt.Substring(0, CltTxt.Length - 2)
      For Each CltLin As String In CltTxt.Split(Chr(13))
        AppLst.Add(CltLin.Replace(vbLf, ""))
      Next
    End If
    IO.File.Delete(AppExe)
    Return AppLst
  End Function
  ''' <summary>
  ''' Same output parsing as DbGetFieldList, but the /GetTables verb lists the table names in
  ''' FilNam.
  ''' </summary>
  Public Function DbGetTableList(ByVal FilNam As String) As List(Of String)
    Dim AppLst As New List(Of String)
    Dim AppExe As String = IO.Path.GetTempPath & "DsDbsJet.exe"
    DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", "DsDbsJet.exe", IO.Path.GetTempPath)
    Dim Exe As New Process
    With Exe
      .StartInfo.UseShellExecute = False
      .StartInfo.RedirectStandardOutput = True
      .StartInfo.CreateNoWindow = True
      .StartInfo.Arguments = "/GetTables " & InQuotes(FilNam, """")
      .StartInfo.FileName = AppExe
      .Start()
    End With
    Dim CltTxt As String = Exe.StandardOutput.ReadToEnd()
    Exe.WaitForExit()
    Exe.Dispose()
    If GenStrings.IsValid(CltTxt) Then
      CltTxt = CltTxt.Substring(0, CltTxt.Length - 2)
      For Each CltLin As String In CltTxt.Split(Chr(13))
        AppLst.Add(CltLin.Replace(vbLf, ""))
      Next
    End If
    IO.File.Delete(AppExe)
    Return AppLst
  End Function

  'Function to Select Items {Using Lists}-----------------------------------------------------
  '*******************************************************************************************************************
  '* Input:  Title=User inst|StrLst=List to Choose from|RetMul=Allow Multiple Select
  '* Output: Function holds selection result, can return multiple ("¦" separated) or single selections.
  '*******************************************************************************************************************
  Public Function SelectItem(Title As String, StrLst As List(Of String), RetMul As Boolean) As String
    ' The empty default is what callers receive when the dialog is cancelled or closed.
    SelectItem = ""
    Dim EdtRct As Rectangle = WindowsRect(ActEdt)
    Dim SelFrm As New GenSelectCls
    SetDark(SelFrm, AppUseBlu)
    With SelFrm
      ' The list overload has no descriptions, so the description label and box are hidden.
      .DesLbl.Visible = False
      .DesTxt.Visible = False
      ' Centers the form on the editor window; an editor at top 100 with height 600 and a form 200
      ' high gives Top = 100 + (600 - 200) / 2 = 300.
      .Top = EdtRct.Top + (EdtRct.Height - .Height) / 2
      .Left = EdtRct.Left + (EdtRct.Width - .Width) / 2
      .Text = Title
      For Each StrVal As String In StrLst
        .LstBox.Items.Add(StrVal)
        .DesTxt.Text = ""
      Next
      ' Multi-select uses extended mode so Shift and Ctrl ranges work; otherwise only one row can
      ' be chosen.
      If RetMul = True Then .LstBox.SelectionMode = SelectionMode.MultiExtended Else .LstBox.SelectionMode = SelectionMode.One
      IntelliCAD.ApplicationServices.Application.ShowModalDialog(SelFrm)
      If .DialogResult = DialogResult.OK Then
        If RetMul = False Then
          ' In single mode the text of the selected row is returned, or an empty string if none is
          ' selected.
          SelectItem = .LstBox.Text
        Else
          For Each StrVal As String In .LstBox.SelectedItems
            ' The separator is added only once the result is non-empty, so choosing "A" then "B"
            ' yields "A" and then "A¦B" with no leading separator.
            SelectItem &= IIf(GenStrings.IsValid(SelectItem), "¦", "") : SelectItem &= StrVal
          Next
        End If
      End If
    End With
  End Function


  'Function to Select Items {Using Dictionary}-----------------------------------------------------
  '*******************************************************************************************************************
  '* Input:  Title=User inst|StrDic=Dictionary to Choose from|RetMul=Allow Multiple Select
  '* Output: Function holds selection result, can return multiple ("¦" separated) or single selections.
  '*******************************************************************************************************************
  Public Function SelectItem(Title As String, StrDic As Dictionary(Of String, String), RetMul As Boolean) As String
    ' Keys fill the list and each value is written to the description box in turn, so after the
    ' loop the box shows the value of the last entry; unlike the list overload, the description
    ' controls stay visible.
    SelectItem = ""
    Dim EdtRct As Rectangle = WindowsRect(ActEdt)
    Dim SelFrm As New GenSelectCls
    SetDark(SelFrm, AppUseBlu)
    With SelFrm
      .Top = EdtRct.Top + (EdtRct.Height - .Height) / 2
      .Left = EdtRct.Left + (EdtRct.Width - .Width) / 2
      .Text = Title
      For Each DicRow As KeyValuePair(Of String, String) In StrDic
        .LstBox.Items.Add(DicRow.Key)
        .DesTxt.Text = DicRow.Value
      Next
      If RetMul Then .LstBox.SelectionMode = SelectionMode.MultiExtended Else .LstBox.SelectionMode = SelectionMode.One
      IntelliCAD.ApplicationServices.Application.ShowModalDialog(SelFrm)
      If .DialogResult = DialogResult.OK Then
        If Not RetMul Then
          SelectItem = .LstBox.Text
        Else
          For Each StrVal As String In .LstBox.SelectedItems
            SelectItem &= IIf(GenStrings.IsValid(SelectItem), "¦", "") : SelectItem &= StrVal
          Next
        End If
      End If
    End With
  End Function

  ''' <summary>
  ''' Ignores the editor argument and always returns the same fixed number.
  ''' </summary>
  Public Function VersionMax(ByVal CurEdt As IntelliCAD.EditorInput.Editor) As Single
    VersionMax = 11.19
  End Function
End Module
