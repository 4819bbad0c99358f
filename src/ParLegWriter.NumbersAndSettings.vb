Imports System.Runtime.InteropServices
Imports DotNetSupp

Partial Public Class ParLegWriter
  Inherits Form

  Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click

    Dim wrdObj As Object
    Dim etxt As Exception

    Cursor = Cursors.WaitCursor

    Try

      ' GetActiveObject throws when Word is not running; a new visible instance with an empty
      ' document is started instead.
      Try                                                        'collect active instance
        wrdObj = Marshal.GetActiveObject("Word.Application")
      Catch etxt
        wrdObj = CreateObject("Word.Application")
        wrdObj.Application.Visible = True
        wrdObj.Documents.Add
      End Try

      GenSystem.DoEvents

      If Not wrdObj Is Nothing Then
        ' Handlers that test IsInit treat this selection as initialising.
        IsInit = True
        RtfBox.SelectAll
        IsInit = False
        ' The text goes through the clipboard, replacing what the user had there.
        RtfBox.Copy
        ' Collapsing to the start of the selection inserts the text at the cursor instead of
        ' replacing selected text in the document.
        wrdObj.Selection.Collapse(Direction:=1)
        wrdObj.Selection.Paste
      End If

    Catch etxt
      ' Any failure, including Word not starting, is reported in the editor and the cursor is
      ' still reset.
      SupExtEditor.EchoString(SupExtEditor.ActEdt, etxt.ToString, True)
    End Try

    Cursor = Cursors.Default

  End Sub

  Private Function NumberAsText(ByVal NumberIn As Object, Optional ChkDol As String = "") As String

    Dim CurPos As Integer
    Dim ChrPos As Integer
    Dim LstStg As String
    Dim IsTho As Long
    Dim IsQua As Long
    Dim IsTrl As Long
    Dim ResStr As String
    Dim PreStr As String = ""                          'prefix string
    Dim IntSal As String
    Dim DecSal As String = ""
    Dim ForDol As Boolean
    Dim ForChk As Boolean
    Dim ForTho As Boolean
    Dim ComLoc As Long
    Dim NumStr As String
    Dim DolStr As String
    Dim DecPnt As Decimal

    NumStr = ""
    DolStr = ""
    NumberAsText = ""
    LstStg = ChkDol.ToLower

    ' ChkDol picks the style: "and" puts and after hundreds, "check" writes cents as nn/100,
    ' "dollar" writes Dollars and Cents and also rounds as for a check.
    ForTho = (LstStg = "and")
    ForDol = (LstStg = "dollar")
    ForChk = (LstStg = "check" Or LstStg = "dollar")

    ' The word table is built on first use.
    If NumberText Is Nothing Then BuildArray()    'load text word array

    NumberIn = Trim(NumberIn)        ' kill extra spaces
    If Not IsNumeric(NumberIn) Then Return "Error - Number improperly formed"  'bad number
    CurPos = InStr(CStr(NumberIn), ".") 'find decimal point
    If CurPos > 0 Then
      DecSal = Mid(NumberIn, CurPos + 1) ' save decimals
      IntSal = Strings.Left(NumberIn, CurPos - 1)  ' prepare int
    Else
      ' A decimal point one past the end lets the comma scan treat whole numbers the same way.
      CurPos = Len(NumberIn) + 1      'pseudonim decimal point
      IntSal = NumberIn               'all integer
    End If
    ' Find the commas in the correct places
    If InStr(CStr(NumberIn), ",,") Or InStr(CStr(NumberIn), ",.") _
       Or InStr(CStr(NumberIn), ".,") Or InStr(DecSal, ",") Then _
      Return "Error - Improper use of commas"
    If InStr(CStr(NumberIn), ",") Then
      ComLoc = 0
      IntSal = ""
      For ChrPos = CurPos - 1 To 1 Step -1
        If Mid(NumberIn, ChrPos, 1) Like "[,]" Then
          ComLoc = ComLoc + 1                                           ' count commas
          ' Walking left from the decimal point, CurPos - ChrPos - ComLoc counts the digits right
          ' of this comma, which must be a multiple of three. For "1,234.5" the comma at 2 gives 6
          ' - 2 - 1 = 3.
          If (((CurPos - ChrPos - ComLoc) Mod 3) <> 0) Then             'test for misplaced commas
            Return "Error - Improper use of commas"        'Bad Format
          End If
        Else
          IntSal = Mid(NumberIn, ChrPos, 1) & IntSal         'reforge string
        End If
      Next
    End If

    ' Break off the dollar portion
    If Strings.Left(IntSal, 1) Like "[+-]" Then
      ' The sign becomes a spoken prefix and is removed so only digits remain.
      PreStr = IIf(Strings.Left(IntSal, 1) = "-", "Minus ", "Plus ")    'save operator
      IntSal = Mid(IntSal, 2)                                    ' remove operator
    End If
    If ForChk Then                                  'round up dollar amount
      ' Cents are rounded to two places; .995 or more formats as "1.00", so the cents become "00"
      ' and one is carried into the whole part. No decimals gives "00".
      DecPnt = Val("." & DecSal)
      DecSal = Mid(Format(DecPnt, "0.00"), 3, 2)    'decimal part
      If CDbl(DecPnt) >= 0.995 Then                 'test for round up
        ' All nines roll over to a longer number, "999" to "1000"; an empty whole part, as in
        ' ".999", becomes "1".
        If IntSal = StrDup(Len(IntSal), "9") Then           ' roll over case
          IntSal = "1" + StrDup(Len(IntSal), "0")
        Else                                        ' else expicit add
          ' Otherwise carry from the right: nines become zero and the first other digit goes up by
          ' one, "129" to "130".
          For CurPos = Len(IntSal) To 1 Step -1
            If Mid(IntSal, CurPos, 1) = "9" Then
              Mid(IntSal, CurPos, 1) = "0"
            Else
              Mid(IntSal, CurPos, 1) = Val(Mid(IntSal, CurPos, 1)) + 1
              Exit For
            End If
          Next
        End If
      End If
    End If


    ' Only the low nine digits are spoken as millions, thousands and units; the rest counts
    ' billions. "12345678901" gives DolStr "12" and IntSal "345678901".
    If Len(IntSal) > 9 Then                           'Check if larger than a billion
      DolStr = Strings.Left(IntSal, Len(IntSal) - 9)
      IntSal = Strings.Right(IntSal, 9)
    End If

    ' Check for proper formation  when check amount
    If Len(DolStr) > 9 Then Return "Error - Number too large"
    ' Signs and commas are gone by now, so anything but digits fails here, including forms such as
    ' 1E5 that IsNumeric accepts.
    If (Not IntSal Like StrDup(Len(IntSal), "#")) Or _
       (Not (DolStr Like StrDup(Len(DolStr), "#")) And (Len(DolStr) > 0)) Then _
      Return "Error - Number improperly formed"


    ' Handle large number
    IsTho = 0
    If DolStr.Length > 0 Then IsTho = CLng(CDbl(DolStr))
    ' DolStr counts billions, so its millions are quadrillions and its thousands trillions:
    ' "1234567" gives One Quadrillion Two Hundred Thirty Four Trillion Five Hundred Sixty Seven
    ' Billion.
    If IsTho > 999999 Then
      IsQua = IsTho \ 1000000
      NumStr = HundredsTensUnits(IsQua, False) & "Quadrillion "
      IsTho = IsTho - (IsQua * 1000000)
    End If

    If IsTho > 999 Then
      IsTrl = IsTho \ 1000
      NumStr = NumStr & HundredsTensUnits(IsTrl, False) & "Trillion "
      IsTho = IsTho - (IsTrl * 1000)
    End If

    If IsTho > 0 Then NumStr = NumStr & HundredsTensUnits(IsTho, False) & "Billion "


    IsTho = CLng(Val(IntSal))
    ' Zero is written only when there are no digits above the low nine and those are zero.
    If (IsTho = 0 And DolStr = "") Then NumStr = "Zero " ' handle the case of zero

    If IsTho > 999999 Then
      ' First find millions
      IsTrl = IsTho \ 1000000                                   'the millions
      NumStr = NumStr & HundredsTensUnits(IsTrl, False) & "Million "  ' add the milltens
      IsTho = IsTho - (IsTrl * 1000000)   'strip millions
    End If

    If IsTho > 999 Then
      ' Next find thousands
      IsTrl = IsTho \ 1000           ' this is the amount of thousands
      NumStr = NumStr & HundredsTensUnits(IsTrl, False) & "Thousand "  ' add the thouns
      IsTho = IsTho - (IsTrl * 1000)   ' strip out the thousands
    End If

    If IsTho > 0 Then
      ' With ChkDol "and", whole amounts under 100 get no "and", so 45 reads Forty Five while 1005
      ' reads One Thousand and Five.
      If CDbl(IntSal) < 100 And DolStr = "" Then ForTho = False
      NumStr = NumStr & HundredsTensUnits(IsTho, ForTho) ' now add the tens units
    End If

    If ForDol Then                       'handle string scale case
      ' DecSal is two digits here and converts to a whole number, so "05" reads Five Cents and
      ' "00" gives an empty string and no cents.
      ResStr = HundredsTensUnits(DecSal, False)   ' change the decimals to words
      ' Words end with a space, hence "One " for the singular.
      If NumStr = "One " Then
        NumStr = NumStr & "Dollar"
      Else
        NumStr = NumStr & "Dollars"
      End If
      If Len(ResStr) > 0 Then      ' check if there is a decimal portion
        NumStr = NumStr & " and " & ResStr   ' add the cents
        If ResStr = "One " Then
          NumStr = NumStr & "Cent"
        Else
          NumStr = NumStr & "Cents"
        End If
      End If
    ElseIf ForChk Then
      ' Check form keeps the cents as digits, 12.05 giving Twelve and 05/100.
      NumStr = NumStr & "and " & Strings.Left(DecSal & "00", 2)
      NumStr = NumStr & "/100"
    Else
      ' Each decimal digit is read on its own: 3.14 gives Three Point One Four.
      If Len(DecSal) > 0 Then      ' check for a decimal portion
        NumStr = NumStr & "Point"   ' add the word point
        For CurPos = 1 To Len(DecSal)
          NumStr = NumStr & " " & NumberText(CInt(Mid(DecSal, CurPos, 1)))
        Next ' handle the new number
      End If
    End If
    Return PreStr & NumStr
  End Function

  Private Sub BuildArray()                            'set array with numbers
    ' Indices 0 to 19 hold units and teens, 20 to 27 the tens from Twenty to Ninety;
    ' HundredsTensUnits depends on this layout.
    ReDim NumberText(27)
    NumberText(0) = "Zero"
    NumberText(1) = "One"
    NumberText(2) = "Two"
    NumberText(3) = "Three"
    NumberText(4) = "Four"
    NumberText(5) = "Five"
    NumberText(6) = "Six"
    NumberText(7) = "Seven"
    NumberText(8) = "Eight"
    NumberText(9) = "Nine"
    NumberText(10) = "Ten"
    NumberText(11) = "Eleven"
    NumberText(12) = "Twelve"
    NumberText(13) = "Thirteen"
    NumberText(14) = "Fourteen"
    NumberText(15) = "Fifteen"
    NumberText(16) = "Sixteen"
    NumberText(17) = "Seventeen"
    NumberText(18) = "Eighteen"
    NumberText(19) = "Nineteen"
    NumberText(20) = "Twenty"
    NumberText(21) = "Thirty"
    NumberText(22) = "Forty"
    NumberText(23) = "Fifty"
    NumberText(24) = "Sixty"
    NumberText(25) = "Seventy"
    NumberText(26) = "Eighty"
    NumberText(27) = "Ninety"
  End Sub

  ''' <summary>
  ''' Writes 0 to 999 in words, each word followed by a space; 0 gives an empty string and 342 gives
  ''' "Three Hundred Forty Two ". With UseAnd, "and " follows the hundreds, even when there are
  ''' none, whenever tens or units follow.
  ''' </summary>
  Private Function HundredsTensUnits(ByVal TestValue As Integer, Optional ByVal UseAnd As Boolean = False) As String
    HundredsTensUnits = ""
    Dim CurPos As Integer
    If TestValue > 99 Then
      CurPos = TestValue \ 100
      HundredsTensUnits = NumberText(CurPos) & " Hundred "
      TestValue = TestValue - (CurPos * 100)
    End If

    If UseAnd And TestValue > 0 Then HundredsTensUnits = HundredsTensUnits & "and "    'use and for thousands
    ' Values up to twenty are single words in the table.
    If TestValue > 20 Then
      CurPos = TestValue \ 10
      ' Tens words sit at 20 to 27, so tens digit d is at d + 18: 4 gives Forty.
      HundredsTensUnits = HundredsTensUnits & NumberText((CurPos + 18)) & " "
      TestValue = TestValue - (CurPos * 10)
    End If
    If TestValue > 0 Then
      HundredsTensUnits = HundredsTensUnits & NumberText(TestValue) & " "
    End If
  End Function

  Private Sub KeyIns_Click(sender As Object, e As EventArgs) Handles KeyIns.Click

    Dim lnpStr As String

    ' Only the bracketed keyword is inserted, not its description.
    lnpStr = GenStrings.Extract(KeyWds.Text, "[", "]")
    My.Computer.Clipboard.SetText("[" & lnpStr & "]")
    ' Focusing raises GotFocus, which restores the saved caret, so the keyword lands where the
    ' user left off. The clipboard content is replaced.
    SetRtb.Focus()
    SetRtb.Paste()

  End Sub

  ''' <summary>
  ''' Copies the settings object into VarDic; PrpFieldsSet is the reverse.
  ''' </summary>
  Private Sub PrpFieldsGet()             'get fealds from grid

    VarDic("BrgNor") = LegSet.BrgNor
    VarDic("BrgSou") = LegSet.BrgSou
    VarDic("BrgEas") = LegSet.BrgEas
    VarDic("BrgWes") = LegSet.BrgWes
    VarDic("BrgDeg") = LegSet.BrgDeg
    VarDic("BrgMin") = LegSet.BrgMin
    VarDic("BrgSec") = LegSet.BrgSec

    VarDic("PrcAng") = LegSet.PrcAng
    VarDic("PrcDis") = LegSet.PrcDis
    VarDic("PrcCrd") = LegSet.PrcCrd
    VarDic("PrcAr1") = LegSet.PrcAr1
    VarDic("PrcAr2") = LegSet.PrcAr2
    VarDic("UseCom") = LegSet.UseCom
    VarDic("HunWds") = LegSet.HunWds
    VarDic("WrdBrg") = LegSet.WrdBrg
    VarDic("WrdDis") = LegSet.WrdDis
    VarDic("WrdCrd") = LegSet.WrdCrd
    VarDic("WrdAr1") = LegSet.WrdAr1
    VarDic("WrdAr2") = LegSet.WrdAr2

    VarDic("CrdNor") = LegSet.CrdNor
    VarDic("CrdNoe") = LegSet.CrdNoe
    VarDic("CrdEas") = LegSet.CrdEas
    VarDic("CrdSoe") = LegSet.CrdSoe
    VarDic("CrdSou") = LegSet.CrdSou
    VarDic("CrdSow") = LegSet.CrdSow
    VarDic("CrdWes") = LegSet.CrdWes
    VarDic("CrdNow") = LegSet.CrdNow
    VarDic("CrdOvr") = LegSet.CrdOvr

    ' CasStr, DesSrc and RawStr are stored as their index in CasLst, DesLst and RawLst; a value
    ' not in its list is stored as -1.
    VarDic("DesCas") = CasLst.IndexOf(LegSet.CasStr)
    VarDic("DesRad") = LegSet.DesRad
    VarDic("DesSrc") = DesLst.IndexOf(LegSet.DesSrc)
    VarDic("LinBrk") = LegSet.LinBrk
    VarDic("RawOpt") = RawLst.IndexOf(LegSet.RawStr)
    VarDic("EndStr") = LegSet.EndStr
    VarDic("PasStr") = LegSet.PasStr
    VarDic("PoiChk") = LegSet.PoiChk
    VarDic("TanTol") = LegSet.TanTol

  End Sub

  Private Sub PrpFieldsSet()               'set settings fields

    PrpGrd.SuspendLayout()                                       'stop screen updates

    LegSet.BrgNor = VarDic("BrgNor")                        'set options
    LegSet.BrgSou = VarDic("BrgSou")
    LegSet.BrgEas = VarDic("BrgEas")
    LegSet.BrgWes = VarDic("BrgWes")
    LegSet.BrgDeg = VarDic("BrgDeg")
    LegSet.BrgMin = VarDic("BrgMin")
    LegSet.BrgSec = VarDic("BrgSec")

    LegSet.PrcAng = VarDic("PrcAng")
    LegSet.PrcDis = VarDic("PrcDis")
    LegSet.PrcCrd = VarDic("PrcCrd")
    LegSet.PrcAr1 = VarDic("PrcAr1")
    LegSet.PrcAr2 = VarDic("PrcAr2")
    LegSet.UseCom = VarDic("UseCom")
    LegSet.HunWds = VarDic("HunWds")
    LegSet.WrdBrg = VarDic("WrdBrg")
    LegSet.WrdDis = VarDic("WrdDis")
    LegSet.WrdCrd = VarDic("WrdCrd")
    LegSet.WrdAr1 = VarDic("WrdAr1")
    LegSet.WrdAr2 = VarDic("WrdAr2")

    LegSet.CrdNor = VarDic("CrdNor")
    LegSet.CrdNoe = VarDic("CrdNoe")
    LegSet.CrdEas = VarDic("CrdEas")
    LegSet.CrdSoe = VarDic("CrdSoe")
    LegSet.CrdSou = VarDic("CrdSou")
    LegSet.CrdSow = VarDic("CrdSow")
    LegSet.CrdWes = VarDic("CrdWes")
    LegSet.CrdNow = VarDic("CrdNow")
    LegSet.CrdOvr = VarDic("CrdOvr")

    ' Stored indices map back to list entries and must lie within the list.
    LegSet.CasStr = CasLst(VarDic("DesCas"))
    LegSet.DesRad = VarDic("DesRad")
    LegSet.DesSrc = DesLst(VarDic("DesSrc"))
    LegSet.LinBrk = VarDic("LinBrk")
    LegSet.RawStr = RawLst(VarDic("RawOpt"))
    LegSet.EndStr = VarDic("EndStr")
    LegSet.PasStr = VarDic("PasStr")
    LegSet.PoiChk = VarDic("PoiChk")
    LegSet.TanTol = VarDic("TanTol")

    PrpGrd.ResumeLayout()                                       'reenable grid
    PrpGrd.Refresh()

  End Sub

  Private Sub PrpGrd_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PrpGrd.PropertyValueChanged

    Dim itmObj As GridItem                                 'changed item
    Dim keyStr As String                             'tbl settings key
    Dim valStr As String                                'settings value

    itmObj = e.ChangedItem                              'changed item
    keyStr = CObj(itmObj).PropertyName                     'get setting key
    ' The value is held as text under the property name, so grid property names must match the
    ' VarDic keys.
    valStr = CObj(itmObj).PropertyValue                   'get setting value
    VarDic(keyStr) = valStr                                 'put in table

  End Sub

  Private Sub SetExp_Click(sender As Object, e As EventArgs) Handles SetExp.Click

    TplTyp.SelectedIndex = -1                      'kill any current
    Using expDlg As New SaveFileDialog()
      expDlg.Filter = "AlreMex Legal Description Settings (*.dld)|*.dld"
      If Not Debugger.IsAttached Then expDlg.InitialDirectory = MapDefault.GenDatFol     'active profile data folder
      expDlg.RestoreDirectory = True
      If expDlg.ShowDialog() <> DialogResult.OK Then Exit Sub 'user abort

      ' Grid values go into the table before it is exported.
      PrpFieldsGet()
      VariablesExport(expDlg.FileName)                  'save variables file
    End Using

  End Sub

  Private Sub SetImp_Click(sender As Object, e As EventArgs) Handles SetImp.Click

    Using impDlg As New OpenFileDialog()
      impDlg.Filter = "AlreMex Legal Description Settings (*.dld)|*.dld"
      If Not Debugger.IsAttached Then impDlg.InitialDirectory = MapDefault.GenDatFol     'active profile data folder
      impDlg.RestoreDirectory = True
      If impDlg.ShowDialog() <> DialogResult.OK Then Exit Sub 'user abort

      ' Going to -1 first makes the later set to 0 raise SelectedIndexChanged even when 0 was
      ' already selected, so the first template reloads from the new table.
      TplTyp.SelectedIndex = -1                      'kill any current template
      VariablesImport(impDlg.FileName)                  'update variables table
      ' Clearing and resetting Modified keeps Validated from writing the old text into the
      ' imported table.
      SetRtb.Clear()                                'clear RTB
      SetRtb.Modified = False                       'dod it
      PrpFieldsSet()                                 'update settings fields
      TplTyp.SelectedIndex = 0
    End Using

  End Sub

  Private Sub SetRes_Click(sender As Object, e As EventArgs) Handles SetRes.Click

    TplTyp.SelectedIndex = -1                      'kill any current template
    VariablesInit()                                   'reset variables
    PrpFieldsSet()                                   'update settings fields
    SetRtb.Clear()                     'clear RTB to avoid conflict with changed flag Modified
    SetRtb.Modified = False                       'dod it
    TplTyp.SelectedIndex = 0
    GenSystem.DoEvents

  End Sub

  Private Sub SetRtb_GotFocus(sender As Object, e As EventArgs) Handles SetRtb.GotFocus

    SetRtb.SelectionStart = CurPos                  'restore cursor

  End Sub

  Private Sub SetRtb_LostFocus(sender As Object, e As EventArgs) Handles SetRtb.LostFocus

    ' The caret is kept across focus loss so keyword insertion goes to the last position.
    CurPos = SetRtb.SelectionStart                  'save cursor posn

  End Sub

  Private Sub SetRtb_Validated(sender As Object, e As EventArgs) Handles SetRtb.Validated

    If IsInit Then Exit Sub                      'ignore initialising cases
    If Not SetRtb.Modified Then Exit Sub         'not if inchanged
    ' The edited template is stored as HTML under the current template name.
    VarDic(TplNam) = GenRichTextBox.GetHtml(SetRtb)   'get html content
    SetRtb.Modified = False                      'reset changed

  End Sub

  Private Sub SetSav_Click(sender As Object, e As EventArgs) Handles SetSav.Click

    ' Grid values must be copied into the table before it is written.
    PrpFieldsGet()
    VariablesPut()

  End Sub

  Private Sub SetUnd_Click(sender As Object, e As EventArgs) Handles SetUnd.Click

    TplTyp.SelectedIndex = -1                      'kill any current
    VariablesGet()                                     'load existing variables
    PrpFieldsSet()                                   'update settings fields
    SetRtb.Clear()                                'clear RTB
    SetRtb.Modified = False                       'dod it
    TplTyp.SelectedIndex = 0

  End Sub

  Private Sub TplTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TplTyp.SelectedIndexChanged

    Dim typIdx As Integer
    KeyWds.Items.Clear()                           'kill existing
    KeyWds.Enabled = False
    KeyIns.Enabled = False
    KeyWds.SelectedIndex = -1
    typIdx = TplTyp.SelectedIndex
    ' Indices follow the order of entries in TplTyp; each name is the VarDic key for that
    ' template.
    Select Case typIdx
      Case 0                                          'reference beginning
        TemplateBegCom()                              'call segment beginning
        TplNam = "RefBeg"
      Case 1                                          'reference ending
        TplNam = "RefEnd"
      Case 2                                          'boundary beginning
        TemplateBegCom()                              'call segment beginning
        TemplateBndCom()                              'call bndry end
        TplNam = "BndBeg"
      Case 3                                          'boundary ending
        TemplateBndCom()                              'call bndry end
        TplNam = "BndEnd"
      Case 4                                          'segment
        KeyWds.Items.Add("[NorAzi]      North Azimuth")
        KeyWds.Items.Add("[SouAzi]      South Azimuth")
        KeyWds.Items.Add("[AliName]     Alignment Name")
        KeyWds.Items.Add("[AliSide]     Alignment Side (Left/Right)")
        KeyWds.Items.Add("[AliStation]  Alignment Formatted Station")
        KeyWds.Items.Add("[AliOffset]   Alignment Offset Distance")
        KeyWds.Items.Add("[Bearing]     Bearing")
        KeyWds.Items.Add("[CallNum]     Sequential Call Number")
        KeyWds.Items.Add("[CardMaj]     Cardinal Direction (4)")
        KeyWds.Items.Add("[CardMin]     Cardinal Direction (8) ")
        KeyWds.Items.Add("[Distance]    Distance")
        ' 0.3048 is metres per foot, so DistanceF turns metres into feet and DistanceM feet into
        ' metres.
        KeyWds.Items.Add("[DistanceF]   Distance * (1/0.3048)")
        KeyWds.Items.Add("[DistanceM]   Distance / (1/0.3048)")
        KeyWds.Items.Add("[DistanceW]   Distance Words")
        KeyWds.Items.Add("[ParName]     Parcel Name")
        KeyWds.Items.Add("[ParDesc]     Parcel Description")
        KeyWds.Items.Add("[PassPnts]    Passthru Points Found")
        KeyWds.Items.Add("[PntNorth]    Point North Coordinate")
        KeyWds.Items.Add("[PntEast]     Point East Coordinate")
        KeyWds.Items.Add("[PntDesc]     Point Description")
        TplNam = "LinSeg"
      Case 5                                          'curve tangent
        TemplateCrvCom()                             'call curve common
        TplNam = "CrvTan"
      Case 6                                          'curve compound
        TemplateCrvCom()                             'call curve common
        TplNam = "CrvCom"
      Case 7                                          'curve reverse
        TemplateCrvCom()                             'call curve common
        TplNam = "CrvRev"
      Case 8                                          'curve non-tangent
        TemplateCrvCom()                             'call curve common
        TplNam = "CrvNon"
      Case 9                                          'header
        TemplateEndCom()
        TplNam = "Header"
      Case 10                                         'footer
        TemplateEndCom()
        TplNam = "Footer"
    End Select
    If KeyWds.Items.Count > 0 Then
      KeyWds.Enabled = True
      KeyIns.Enabled = True
      KeyWds.SelectedIndex = 0
    End If
    ' VarDic must hold an entry for every template name. Modified is cleared so loading does not
    ' count as an edit and is not stored back.
    GenRichTextBox.SetHtml(SetRtb, VarDic(TplNam))         'set html content
    SetRtb.Modified = False

  End Sub

  Private Sub TemplateBegCom()                     'common keywords - segment beginning
    KeyWds.Items.Add("[AliName]      Alignment Name")
    KeyWds.Items.Add("[AliSide]      Alignment Side (Left/Right)")
    KeyWds.Items.Add("[AliStation]   Alignment Formatted Station")
    KeyWds.Items.Add("[AliOffset]    Alignment Offset Distance")
    KeyWds.Items.Add("[ParName]      Parcel Name")
    KeyWds.Items.Add("[ParDesc]      Parcel Description")
    KeyWds.Items.Add("[PntNorth]     Point North Coordinate")
    KeyWds.Items.Add("[PntEast]      Point East Coordinate")
    KeyWds.Items.Add("[PntDesc]      Point Description")

  End Sub

  Private Sub TemplateBndCom()                     'common keywords - boundary ending
    KeyWds.Items.Add("[AreaSF]       Area in Square Feet")
    KeyWds.Items.Add("[AreaAC]       Area in Acres")
    KeyWds.Items.Add("[AreaSM]       Area in Square Meters")
    KeyWds.Items.Add("[AreaHE]       Area in Hectares")
    KeyWds.Items.Add("[ParName]      Parcel Name")
    KeyWds.Items.Add("[ParDesc]      Parcel Description")

  End Sub

End Class
