' Keeps the form's template and formatting settings in VarDic and moves them between built-in
' defaults, the registry and a text file, and it also handles the formatting toolbar of the
' rich-text template editor. VariablesInit fills VarDic with typed defaults. VariablesGet replaces
' each value from the registry while keeping the default's type, and VariablesPut writes every
' entry back. VariablesExport and VariablesImport carry the same entries through a file, and
' Import calls VariablesGet first, so a file only needs the keys it changes.
Imports System.ComponentModel
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenRegistry

Partial Public Class ParLegWriter
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Entries are appended without clearing KeyWds, so anything already listed stays. Each entry is
  ''' a bracketed token followed by padding and a description.
  ''' </summary>
  Private Sub TemplateCrvCom()
    KeyWds.Items.Add("[AliName]      Alignment Name")
    KeyWds.Items.Add("[AliSide]      Alignment Side (Left/Right)")
    KeyWds.Items.Add("[AliStation]   Alignment Formatted Station")
    KeyWds.Items.Add("[AliOffset]    Alignment Offset Distance")
    KeyWds.Items.Add("[ArcLength]    Arc Length")
    KeyWds.Items.Add("[ArcLengthF]   ArcLength * (1/0.3048)")
    KeyWds.Items.Add("[ArcLengthM]   ArcLength / (1/0.3048)")
    KeyWds.Items.Add("[ArcLengthW]   Arc Length (Words)")
    KeyWds.Items.Add("[BrgCenBeg]    Bearing Radius Point to Begin")
    KeyWds.Items.Add("[BrgBegCen]    Bearing Begin to Radius Point")
    KeyWds.Items.Add("[BrgCenEnd]    Bearing Radius Point to End")
    KeyWds.Items.Add("[BrgBegInt]    Bearing Begin to Intersection (PC>PI)")
    KeyWds.Items.Add("[BrgIntEnd]    Bearing Intersection to End (PI>PC)")
    KeyWds.Items.Add("[CallNum]      Sequential Call Number")
    KeyWds.Items.Add("[CardMaj]      Cardinal Direction (4)")
    KeyWds.Items.Add("[CardMin]      Cardinal Direction (8) ")
    KeyWds.Items.Add("[CenNorth]     Center Point Northing")
    KeyWds.Items.Add("[CenEast]      Center Point Easting")
    KeyWds.Items.Add("[ChordBrg]     Chord Bearing")
    KeyWds.Items.Add("[ChordDis]     Chord Distance")
    KeyWds.Items.Add("[ChordDisF]    ChordDis * (1/0.3048)")
    KeyWds.Items.Add("[ChordDisM]    ChordDis / (1/0.3048)")
    KeyWds.Items.Add("[ChordNor]     Chord North Azimuth")
    KeyWds.Items.Add("[ChordSou]     Chord South Azimuth")
    KeyWds.Items.Add("[ConcDir]      Concave Direction")
    KeyWds.Items.Add("[ConcCardMaj]  Concave Cardinal (4)")
    KeyWds.Items.Add("[ConcCardMin]  Concave Cardinal (8)")
    KeyWds.Items.Add("[External]     External Distance")
    KeyWds.Items.Add("[IntAngle]     Interior Angle")
    KeyWds.Items.Add("[IntNorth]     Intersection Point Northing")
    KeyWds.Items.Add("[IntEast]      Intersection Point Easting")
    KeyWds.Items.Add("[MidOrd]       Middle Ordinate")
    KeyWds.Items.Add("[NorBegCen]    North Azimuth Begin to Radius Point")
    KeyWds.Items.Add("[NorCenEnd]    North Azimuth Radius Point to End")
    KeyWds.Items.Add("[ParName]      Parcel Name")
    KeyWds.Items.Add("[ParDesc]      Parcel Description")
    KeyWds.Items.Add("[PntNorth]     Point North Coordinate")
    KeyWds.Items.Add("[PntEast]      Point East Coordinate")
    KeyWds.Items.Add("[PntDesc]      Point Description")
    KeyWds.Items.Add("[Radius]       Arc Radius")
    KeyWds.Items.Add("[RadiusF]      Radius * (1/0.3048)")
    KeyWds.Items.Add("[RadiusM]      Radius / (1/0.3048)")
    KeyWds.Items.Add("[RadiusW]      Arc Radius (Words)")
    KeyWds.Items.Add("[RevNon]       Reverse / Nothing")
    KeyWds.Items.Add("[SouBegCen]    South Azimuth Begin to Radius Point")
    KeyWds.Items.Add("[SouCenEnd]    South Azimuth Radius Point to End")
    KeyWds.Items.Add("[Tangent]      Tangent Length")
    KeyWds.Items.Add("[TurningLR]    Turning Left/Right")
  End Sub

  ''' <summary>
  ''' [ParName] and [ParDesc] are in this list and in TemplateCrvCom, so calling both methods lists
  ''' them twice.
  ''' </summary>
  Private Sub TemplateEndCom()
    KeyWds.Items.Add("[CloNor]       Closure North Difference")
    KeyWds.Items.Add("[CloEas]       Closure East Difference")
    KeyWds.Items.Add("[CloAzi]       Closing Azimuth")
    KeyWds.Items.Add("[CloDis]       Closure Error Distance")
    KeyWds.Items.Add("[CloTot]       Closure Total Distance")
    KeyWds.Items.Add("[CloRat]       Closure Ratio")
    KeyWds.Items.Add("[Date]         Process Date Short Format")
    KeyWds.Items.Add("[DateLong]     Process Date Long Format")
    KeyWds.Items.Add("[DwgName]      Active Drawing Name")
    KeyWds.Items.Add("[DwgPath]      Active Drawing Path")
    KeyWds.Items.Add("[ParName]      Parcel Name")
    KeyWds.Items.Add("[ParDesc]      Parcel Description")
    KeyWds.Items.Add("[Time]         Process Time Short Format")
    KeyWds.Items.Add("[TimeLong]     Process Time Long Format")
  End Sub

  ''' <summary>
  ''' Writes each entry as two lines, the key wrapped in asterisks and then the value, which is the
  ''' layout VariablesImport reads. The file is overwritten as UTF-8. Values go through the Object
  ''' overload of WriteLine, so Booleans come out as True or False.
  ''' </summary>
  Public Sub VariablesExport(ByVal FilNam As String)

    Using SW As New IO.StreamWriter(FilNam, False, System.Text.Encoding.UTF8)

      For Each KvpBlk As KeyValuePair(Of String, Object) In VarDic
        SW.WriteLine("*" & KvpBlk.Key & "*")
        SW.WriteLine(VarDic.Item(KvpBlk.Key))
      Next

      SW.Close()

    End Using

  End Sub

  ''' <summary>
  ''' Rebuilds VarDic from the registry. Each key from VariablesInit is read under MapWorks and
  ''' LegWrtCfg with its default passed along, then parsed back to the default's type, so every key
  ''' returns with the same value type except the Char BrgSec.
  ''' </summary>
  Private Sub VariablesGet()

    VarDic.Clear()

    VariablesInit()

    ' A Dictionary cannot be changed while For Each walks it, so the defaults are copied out first
    ' and VarDic is then cleared and refilled from the copy.
    Dim Copy As New Dictionary(Of String, Object)

    For Each KvpBlk As KeyValuePair(Of String, Object) In VarDic
      Copy.Add(KvpBlk.Key, KvpBlk.Value)
    Next

    VarDic.Clear()

    For Each KvpBlk As KeyValuePair(Of String, Object) In Copy

      ' The Select Case keys off the name SplitLast returns for the default's runtime type.
      ' Integer literals in VariablesInit box as Int32, and 5.0 and 2.5 box as Double.
      Dim CgoTyp As String = SplitLast(Copy.Item(KvpBlk.Key).GetType.ToString, "")
      Dim RegVal As String = RegGetValue("MapWorks", "LegWrtCfg", KvpBlk.Key, Copy.Item(KvpBlk.Key))

      ' Both token rewrites run on every value, whatever its type, before parsing, so a stored
      ' [Azimuth] comes back as [NorAzi].
      RegVal = RegVal.Replace("[Azimuth]", "[NorAzi]")
      RegVal = RegVal.Replace("[ChordAzi]", "[ChordNor]")

      Select Case CgoTyp

        Case "Boolean"
          VarDic.Add(KvpBlk.Key, ToBoolean(RegVal.Trim))

        Case "Double"
          VarDic.Add(KvpBlk.Key, ToDouble(RegVal.Trim))

        Case "Int32"
          VarDic.Add(KvpBlk.Key, GenStrings.ToInteger(RegVal.Trim))

        Case "String"
          ' After this replacement a String value holds no CRLF pair, which VariablesImport would
          ' otherwise read as the end of the value.
          VarDic.Add(KvpBlk.Key, RegVal.Replace(vbCrLf, " "))

        ' BrgSec lands here because its default Chr(34) is a Char, so it is stored back as the
        ' String read from the registry.
        Case Else
          VarDic.Add(KvpBlk.Key, RegVal)

      End Select

    Next

  End Sub

  ''' <summary>
  ''' Lines are split on CRLF and taken in pairs, key then value. For example, the text *LinBrk*
  ''' CRLF 2 CRLF gives the entries "*LinBrk*", "2" and "", so LinBrk becomes the Integer 2 and the
  ''' trailing empty entry is skipped.
  ''' </summary>
  Private Sub VariablesImport(ByVal FilNam As String)

    VariablesGet()

    Dim RawStr As String = IO.File.ReadAllText(FilNam, System.Text.Encoding.UTF8)
    Dim RawLst As New List(Of String)(RawStr.Replace(vbCrLf, "¦").Split("¦"c))

    ' The loop can reach Count, which is one past the last index. The guard below skips any index
    ' that has no value line after it, including a trailing key on its own.
    For Idx = 0 To RawLst.Count Step 2

      If Idx + 1 >= RawLst.Count Then Continue For

      Dim VarKey As String = RawLst.Item(Idx + 0).Trim.Replace("*", "")
      Dim VarVal As String = RawLst.Item(Idx + 1)

      VarVal = VarVal.Replace("[Azimuth]", "[NorAzi]")
      VarVal = VarVal.Replace("[ChordAzi]", "[ChordNor]")

      ' Keys that VarDic lacks are ignored, so an import never adds entries. Parsing follows the
      ' type VarDic already holds for the key.
      If VarDic.ContainsKey(VarKey) = False Then Continue For

      Select Case SplitLast(VarDic.Item(VarKey).GetType.ToString, "")

        Case "Boolean"
          VarDic.Item(VarKey) = ToBoolean(VarVal.Trim)

        Case "Double"
          VarDic.Item(VarKey) = ToDouble(VarVal.Trim)

        Case "Int32"
          VarDic.Item(VarKey) = GenStrings.ToInteger(VarVal.Trim)

        Case "String"
          ' Any lone CR or LF left after the CRLF split is removed, so string settings stay on one
          ' line.
          VarVal = ReplaceAll(VarVal, vbCr, "")
          VarVal = ReplaceAll(VarVal, vbLf, "")
          VarDic.Item(VarKey) = VarVal

        Case Else
          VarDic.Item(VarKey) = VarVal

      End Select

    Next

  End Sub

  ''' <summary>
  ''' The boxed type of each default decides how VariablesGet and VariablesImport parse stored text.
  ''' For example, changing 2.5 to 2 would make TanTol an Int32 and route it through the integer
  ''' parser.
  ''' </summary>
  Private Sub VariablesInit()

    VarDic.Clear()

    VarDic.Add("RefBeg", "<b>COMMENCING</b> at a <i>[PntDesc]</i> having coordinates of <b>N:[PntNorth]</b>, <b>E:[PntEast]</b>;")
    VarDic.Add("RefEnd", "which is the <b>POINT OF BEGINNING</b>.")
    VarDic.Add("BndBeg", "Beginning at a <i>[PntDesc]</i> having coordinates of <b>N:[PntNorth]</b>, <b>E:[PntEast]</b>;")
    VarDic.Add("BndEnd", "containing <b>[AreaSF]</b> square feet or <b>[AreaAC]</b> acres.")
    VarDic.Add("CrvTan", "thence in a [CardMin] direction with a tangent curve turning to the [TurningLR] with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
    VarDic.Add("CrvCom", "thence in a [CardMin] direction with a compound tangent curve turning to the [TurningLR] with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
    VarDic.Add("CrvRev", "thence in a [CardMin] direction with a reverse tangent curve turning to the [TurningLR] with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
    VarDic.Add("CrvNon", "thence in a [CardMin] direction with a [RevNon] non-tangent curve turning to the [TurningLR] with a radius of [Radius] feet, having a chord bearing of <b>[ChordBrg]</b> and a chord distance of <b>[ChordDis]</b>, having a central angle of [IntAngle] and an arc length of [ArcLength] to a <i>[PntDesc]</i>;")
    VarDic.Add("LinSeg", "thence with a bearing of <b>[Bearing]</b> a distance of <b>[Distance]</b> feet to a <i>[PntDesc]</i>;")
    VarDic.Add("Header", "<b>Legal Description</b>")
    VarDic.Add("Footer", "This description was generated on [Date] at [Time], based on geometry in the drawing file [DwgPath][DwgName].")
    VarDic.Add("BrgNor", "N ")
    VarDic.Add("BrgSou", "S ")
    VarDic.Add("BrgEas", " E")
    VarDic.Add("BrgWes", " W")
    VarDic.Add("BrgDeg", "°")
    VarDic.Add("BrgMin", "'")
    VarDic.Add("BrgSec", Chr(34))
    ' DesCas, DesSrc and RawOpt are Integer defaults, so stored text for them is parsed as Int32.
    VarDic.Add("DesCas", 0)
    VarDic.Add("DesRad", 5.0)
    VarDic.Add("DesSrc", 0)
    VarDic.Add("PrcAng", 0)
    VarDic.Add("PrcDis", 2)
    VarDic.Add("PrcCrd", 2)
    VarDic.Add("PrcAr1", 2)
    VarDic.Add("PrcAr2", 3)
    VarDic.Add("UseCom", False)
    VarDic.Add("HunWds", False)
    VarDic.Add("LinBrk", 0)
    VarDic.Add("WrdBrg", False)
    VarDic.Add("WrdDis", False)
    VarDic.Add("WrdCrd", False)
    VarDic.Add("WrdAr1", False)
    VarDic.Add("WrdAr2", False)
    VarDic.Add("RawOpt", 0)
    VarDic.Add("CrdNor", "northerly")
    VarDic.Add("CrdNoe", "northeasterly")
    VarDic.Add("CrdEas", "easterly")
    VarDic.Add("CrdSoe", "southeasterly")
    VarDic.Add("CrdSou", "southerly")
    VarDic.Add("CrdSow", "southwesterly")
    VarDic.Add("CrdWes", "westerly")
    VarDic.Add("CrdNow", "northwesterly")
    VarDic.Add("CrdOvr", False)
    VarDic.Add("EndStr", "the point of beginning.")
    VarDic.Add("PasStr", "(passing through a {PntDesc} at {Distance})")
    VarDic.Add("PoiChk", False)
    VarDic.Add("TanTol", 2.5)

  End Sub

  ''' <summary>
  ''' Writes every entry to the same MapWorks and LegWrtCfg location that VariablesGet reads, so
  ''' these values are what the next VariablesGet parses.
  ''' </summary>
  Public Sub VariablesPut()

    For Each KvpVar As KeyValuePair(Of String, Object) In VarDic
      RegPutValue("MapWorks", "LegWrtCfg", KvpVar.Key, VarDic.Item(KvpVar.Key))
    Next

  End Sub

  Private Structure PntDesRec
    Dim LocNor As Double
    Dim LocEas As Double
    Dim DesStr As String
  End Structure

  ''' <summary>
  ''' Toggles bold by building a new Font whose style is Bold or Regular alone, so italic or
  ''' underline on the selection is dropped. SelectionFont is Nothing when the selection spans more
  ''' than one font, and then nothing changes.
  ''' </summary>
  Private Sub TplBld_Click(sender As System.Object, e As System.EventArgs) Handles TplBld.Click

    If SetRtb.SelectionFont Is Nothing = False Then
      Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
      Dim NewFnt As System.Drawing.Font
      Dim NewStl As System.Drawing.FontStyle
      If SetRtb.SelectionFont.Bold = True Then
        NewStl = System.Drawing.FontStyle.Regular
      Else
        NewStl = System.Drawing.FontStyle.Bold
      End If
      NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, NewStl)
      SetRtb.SelectionFont = NewFnt
    End If

  End Sub

  Private Sub TplRdo_Click(sender As System.Object, e As System.EventArgs) Handles TplRdo.Click
    SetRtb.Redo()
  End Sub

  Private Sub TplUdo_Click(sender As System.Object, e As System.EventArgs) Handles TplUdo.Click
    SetRtb.Undo()
  End Sub

  ''' <summary>
  ''' The same toggle for italic, with the style set to Italic or Regular only.
  ''' </summary>
  Private Sub TplIta_Click(sender As System.Object, e As System.EventArgs) Handles TplIta.Click

    If SetRtb.SelectionFont Is Nothing = False Then
      Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
      Dim NewFnt As System.Drawing.Font
      Dim NewStl As System.Drawing.FontStyle
      If SetRtb.SelectionFont.Italic = True Then
        NewStl = System.Drawing.FontStyle.Regular
      Else
        NewStl = System.Drawing.FontStyle.Italic
      End If
      NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, NewStl)
      SetRtb.SelectionFont = NewFnt
    End If

  End Sub

  ''' <summary>
  ''' The same toggle for underline, which also drops any bold or italic.
  ''' </summary>
  Private Sub TplUnd_Click(sender As System.Object, e As System.EventArgs) Handles TplUnd.Click

    If SetRtb.SelectionFont Is Nothing = False Then
      Dim CurFnt As System.Drawing.Font = SetRtb.SelectionFont
      Dim NewFnt As System.Drawing.Font
      Dim NewStl As System.Drawing.FontStyle
      If SetRtb.SelectionFont.Underline = True Then
        NewStl = System.Drawing.FontStyle.Regular
      Else
        NewStl = System.Drawing.FontStyle.Underline
      End If
      NewFnt = New System.Drawing.Font(CurFnt.FontFamily, CurFnt.Size, NewStl)
      SetRtb.SelectionFont = NewFnt
    End If

  End Sub

  Private Sub TplCpy_Click(sender As System.Object, e As System.EventArgs) Handles TplCpy.Click
    SetRtb.Copy()
  End Sub

  Private Sub TplCut_Click(sender As System.Object, e As System.EventArgs) Handles TplCut.Click
    SetRtb.Cut()
  End Sub

  Private Sub TplPst_Click(sender As System.Object, e As System.EventArgs) Handles TplPst.Click
    SetRtb.Paste()
  End Sub

End Class
