' Provides three interactive point commands, each run as a chain of editor prompts: one sets point
' elevations, one works on point groups, and one attaches image hyperlinks to points. Each command
' reads its last-used choices from the registry under "MapWorks" and writes them back, so the next
' run offers the same defaults. Point selection, elevation writes, group changes and hyperlink
' edits all happen inside one database transaction that is committed at the end. Point, surface
' and group work is handed to the Points and Surfaces helpers, which are called only after the
' user has answered the prompts.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Partial Public Module PntCmdUtils

#Region "Point Editing Commands"

    '''<summary>Edit point elevation.</summary>
    '''<remarks>
    ''' <list type="bullet">
    ''' <item>03.02.01  New process</item>
    ''' <item>05.04.01  Add relative process</item>
    ''' <item>06.02.01  Match VBA process with relative minimum maximum</item>
    ''' <item>06.02.11  Use registry default values</item>
    ''' <item>09.01.08  Add vertical option for offset changes</item>
    ''' <item>13.04.00  Remove schema select from relative</item>
    ''' <item>18.01.00  Add default to keywords</item>
    ''' <item>18.03.00  Use point picks instead of direct get</item>
    ''' <item>19.00.00  <see cref="DotNetSupp.GenRegistry"/></item>
    ''' <item>21.00.00  Seperate text window decimals for elevations</item>
    ''' <item>22.01.00  Surface options integration</item>
    ''' <item>23.05.01  Use standard prefix for point related registry values</item>
    ''' </list>
    '''</remarks>
    Public Sub Elevation()
        SetCommandHelp(ActEdt, "")
        ' One transaction covers the selection and every elevation change, and it is committed at
        ' the end even when the user cancels a later prompt.
        Using Act = ActDbs.TransactionManager.StartTransaction
            Dim SLst As List(Of SurveyPoint) = Points.SelectPoints("")
            If SLst.Count > 0 Then
                ' The extremes start at the opposite limits so that the first point replaces both.
                ' For example, elevations 98.456 and 102.1 produce the text "98.46 > 102.10".
                Dim MinVal As Double = Double.MaxValue
                Dim MaxVal As Double = Double.MinValue
                For Each Pnt As SurveyPoint In SLst
                    MinVal = Math.Min(MinVal, Pnt.Elevation)
                    MaxVal = Math.Max(MaxVal, Pnt.Elevation)
                Next
                Dim MinMax As String = Format(MinVal, "0.00") & " > " & Format(MaxVal, "0.00")
                EchoString(ActEdt, "DS> Current Range: " & MinMax, True)
                Dim keyOpts As New PromptKeywordOptions(vbCrLf & "DS> Set Elevations:")
                keyOpts.Keywords.Add("Absolute")
                keyOpts.Keywords.Add("Objects")
                keyOpts.Keywords.Add("Relative")
                keyOpts.Keywords.Add("Surface")
                keyOpts.Keywords.Add("Vertical")
                keyOpts.AllowNone = True
                ' The last method used becomes the default. It is stored again just after the
                ' prompt, so pressing Enter picks it up on the next run.
                keyOpts.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "PntEdtElv", "MthOpt", "Vertical")
                Dim keyRes As PromptResult = ActEdt.GetKeywords(keyOpts)
                ' The status is tested for both OK and Keyword, so either way of returning a
                ' keyword is accepted.
                If keyRes.Status = PromptStatus.OK Or keyRes.Status = PromptStatus.Keyword Then
                    GenRegistry.RegPutValue("MapWorks", "PntEdtElv", "MthOpt", keyRes.StringResult)
                    Select Case keyRes.StringResult
                        Case "Absolute"
                            Dim eleOpts As New PromptDoubleOptions(vbCrLf & "DS> New Elevation:")
                            Dim eleVal As PromptDoubleResult = ActEdt.GetDouble(eleOpts)
                            If eleVal.Status = PromptStatus.OK Then
                                For Each Pnt As SurveyPoint In SLst
                                    Points.SetElevation(Pnt, eleVal.Value)
                                Next
                            End If
                        Case "Objects"
                            For Each Pnt As SurveyPoint In SLst
                                ' Each point gets its own snap prompt, started from the point's
                                ' location. The new Z is taken from the snapped location, and if
                                ' the pick is not valid that point's elevation stays as it was.
                                Dim PntTmp As Point3d = GetOsnap(ActEdt, Pnt.Location, "", False)
                                If PntTmp.IsValid Then Points.SetElevation(Pnt, PntTmp.Z)
                            Next
                        Case "Relative"
                            ' The relative method (Grade, Ratio, Slope or Vertical) is remembered
                            ' apart from the main method.
                            Dim RelOpt As String = GenRegistry.RegGetValue("MapWorks", "PntEdtElv", "RelOpt", "Grade")
                            Dim PntBse As Points.PickPoint = Points.SelectPoint("DS> Reference Point:", Nothing)
                            If PntBse.ValPik Then
                                Dim LopBol As Boolean = False
                                ' Entering a keyword only switches the method and prompts again. A
                                ' number applies the change and leaves the loop, Cancel leaves
                                ' without changes, and any other status repeats the prompt.
                                Do Until LopBol
                                    Dim RelMsg As String = ""
                                    Select Case RelOpt
                                        Case "Grade" : RelMsg = "Percent Grade"
                                        Case "Ratio" : RelMsg = "Ratio To One"
                                        Case "Slope" : RelMsg = "Degree of Slope"
                                        Case "Vertical" : RelMsg = "Vertical Difference"
                                    End Select
                                    Dim NumOpt As New PromptDoubleOptions(vbCrLf & "DS> " & RelMsg & ":")
                                    NumOpt.Keywords.Add("Grade")
                                    NumOpt.Keywords.Add("Slope")
                                    NumOpt.Keywords.Add("Ratio")
                                    NumOpt.Keywords.Add("Vertical")
                                    NumOpt.Keywords.Default = RelOpt
                                    ' Zero is refused, so the Ratio case never divides by zero.
                                    NumOpt.AllowZero = False
                                    Dim NumVal As PromptDoubleResult = ActEdt.GetDouble(NumOpt)
                                    If NumVal.Status = PromptStatus.Keyword Then
                                        RelOpt = NumVal.StringResult
                                    ElseIf NumVal.Status = PromptStatus.OK Then
                                        For Each Pnt As SurveyPoint In SLst
                                            ' Each new elevation is the reference point's Z plus a
                                            ' rise taken from the distance to that point. For
                                            ' example, with distance 50 and reference Z 100: Grade
                                            ' 2 gives 100 + 50*0.02 = 101, Ratio 4 gives 100 +
                                            ' 12.5, Slope 45 gives 100 + 50*tan(45°) = 150, and
                                            ' Vertical 3 gives 103 whatever the distance.
                                            Dim RelDst As Double = SupExtPoint3d.DistanceTo(PntBse.PntLoc, Pnt.Location, False)
                                            Dim RelEle As Double = PntBse.PntLoc.Z
                                            Select Case RelOpt
                                                Case "Grade" : RelEle += (RelDst * (NumVal.Value / 100))
                                                Case "Ratio" : RelEle += (RelDst / NumVal.Value)
                                                Case "Slope" : RelEle += (RelDst * Math.Tan(NumVal.Value.ToRadians))
                                                Case "Vertical" : RelEle += NumVal.Value
                                            End Select
                                            ' Points already at the computed elevation are
                                            ' skipped, so they are not rewritten.
                                            If Not Pnt.Location.Z.Equals(RelEle) Then Points.SetElevation(Pnt, RelEle)
                                        Next
                                        LopBol = True
                                    ElseIf NumVal.Status = PromptStatus.Cancel Then
                                        LopBol = True
                                    End If
                                Loop
                            End If
                            ' The relative method is saved even when no reference point was
                            ' picked, so the last keyword entered still becomes the next default.
                            GenRegistry.RegPutValue("MapWorks", "PntEdtElv", "RelOpt", RelOpt)
                        Case "Surface"
                            ' Surface names come from the keys of the surface name dictionary.
                            Dim SurLst As New List(Of String)(SupExtDictionary.KeyArray(Surfaces.GetNameDict))
                            If SurLst.Count > 0 Then
                                Dim SurSel As String = ""
                                If SurLst.Count > 1 Then
                                    ShowTextScreen(ActEdt)
                                    EchoString(ActEdt, "Defined Surfaces:", True)
                                    ' The list is numbered from 1, with the number padded to three
                                    ' characters, for example "  1. Ground".
                                    For SurIdx As Integer = 1 To SurLst.Count
                                        EchoString(ActEdt, SurIdx.ToString.PadLeft(3) & ". " & SurLst.Item(SurIdx - 1), True)
                                    Next
                                    Dim IntOpt As New PromptIntegerOptions(vbCrLf & "DS> Surface:")
                                    Dim IntVal As PromptIntegerResult = ActEdt.GetInteger(IntOpt)
                                    ' Surfaces are listed from 1, so the entry is moved down by
                                    ' one to index the zero-based list. If the prompt is not
                                    ' answered with a listed number, SurSel stays empty and no
                                    ' points change.
                                    If IntVal.Status = PromptStatus.OK AndAlso IntVal.Value >= 1 AndAlso IntVal.Value <= SurLst.Count Then SurSel = SurLst.Item(IntVal.Value - 1)
                                Else
                                    ' With only one surface there is nothing to choose, so the
                                    ' user is not prompted.
                                    SurSel = SurLst.Item(0)
                                    EchoString(ActEdt, "DS> Only one surface, selection automatic.", True)
                                End If
                                If GenStrings.IsValid(SurSel) Then
                                    ' Locations are copied into a separate list for the surface
                                    ' helper. The elevations are then read back by index, so the
                                    ' list must keep the same order and length as SLst.
                                    Dim PntLst As New List(Of Point3d)
                                    For Each SurPnt As SurveyPoint In SLst
                                        PntLst.Add(SurPnt.Location)
                                    Next
                                    Surfaces.ElevatePoints(PntLst, SurSel)
                                    For Idx As Integer = 0 To SLst.Count - 1
                                        Points.SetElevation(SLst(Idx), PntLst(Idx).Z)
                                    Next
                                    ' The count shown is the number of selected points handed to
                                    ' the surface, not only those whose elevation changed.
                                    EchoString(ActEdt, "DS> Total of (" & PntLst.Count & ") Points Updated.", True)
                                End If
                            Else
                                EchoString(ActEdt, "DS> No Surfaces Defined !!!", True)
                            End If
                        Case "Vertical"
                            Dim offOpt As New PromptDoubleOptions(vbCrLf & "DS> Vert Offset:")
                            ' A zero offset is refused because it would leave every elevation
                            ' unchanged.
                            offOpt.AllowZero = False
                            Dim offVal As PromptDoubleResult = ActEdt.GetDouble(offOpt)
                            If offVal.Status = PromptStatus.OK Then
                                For Each Pnt As SurveyPoint In SLst
                                    ' The offset is added to each point's own current elevation,
                                    ' so the points keep their differences from one another.
                                    Points.SetElevation(Pnt, Pnt.Elevation + offVal.Value)
                                Next
                            End If
                    End Select
                End If
            End If
            Act.Commit()
        End Using
    End Sub

    '''<summary>Point group commands.</summary>
    '''<remarks>
    ''' <list type="bullet">
    ''' <item>03.02.02  New process</item>
    ''' <item>05.04.02  Point surface operator</item>
    ''' <item>06.02.12  Add registry default</item>
    ''' <item>13.04.00  Fix surface options</item>
    ''' <item>20.01.00  Remove schema list filtering in surface option</item>
    ''' <item>21.00.00  Add group range to number command, format result</item>
    ''' <item>23.04.00  VB Upgrade correct pointgroup_purge keyword (PRUGE to PURGE)</item>
    ''' <item>23.04.01  Fix format issue in numbers command</item>
    ''' <item>23.05.01  Use standard prefix for point related registry values</item>
    ''' </list>
    '''</remarks>
    Public Sub GroupCommands()
        SetCommandHelp(ActEdt, "")
        ' All of this command's settings are stored under this one registry key.
        Dim RegStr As String = "PntGrpCmd"
        Dim keyOpts As New PromptKeywordOptions(vbCrLf & "DS> Option ")
        keyOpts.Keywords.Add("Highlight")
        keyOpts.Keywords.Add("Numbers")
        keyOpts.Keywords.Add("Purge")
        keyOpts.Keywords.Add("Surface")
        keyOpts.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegStr, "PriOpt", "Numbers")
        Dim keyRes As PromptResult = ActEdt.GetKeywords(keyOpts)
        ' Only an OK status goes on. Any other result ends the command before a transaction is
        ' started.
        If keyRes.Status = PromptStatus.OK Then
            GenRegistry.RegPutValue("MapWorks", RegStr, "PriOpt", keyRes.StringResult)
            Using Act = ActDbs.TransactionManager.StartTransaction
                Select Case keyRes.StringResult
                    Case "Highlight"
                        Dim IdsLst As New List(Of ObjectId)
                        Dim strOpts As New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        strOpts.DefaultValue = "*"
                        Dim strRes As PromptResult = ActEdt.GetString(strOpts)
                        If strRes.Status = PromptStatus.OK Then
                            Dim SrcNam As String = strRes.StringResult
                            For Each GrpNam As String In Points.GroupNames()
                                ' Highlight upper-cases both the group name and the pattern before
                                ' the Like test, so letter case never affects the match. The
                                ' Numbers and Purge options below compare the names as entered.
                                If GrpNam.ToUpper Like SrcNam.ToUpper Then
                                    ' Objects from every matching group are gathered into one
                                    ' list, which then becomes the editor's selection.
                                    Dim ObdIds As List(Of ObjectId) = Points.GroupObjectIds(GrpNam)
                                    For Each ObdId As ObjectId In ObdIds
                                        SupExtObjectId.CheckAdd(IdsLst, ObdId)
                                    Next
                                End If
                            Next
                            SetSelection(ActEdt, IdsLst)
                        End If
                    Case "Numbers"
                        Dim strOpts As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        strOpts.DefaultValue = "*"
                        Dim strRes As PromptResult = ActEdt.GetString(strOpts)
                        If strRes.Status = PromptStatus.OK Then
                            Dim NamLst As New List(Of String)
                            Dim SrcNam As String = strRes.StringResult
                            For Each GrpNam As String In Points.GroupNames()
                                If GrpNam Like SrcNam Then
                                    Dim GrpRng As String = Points.GroupRange(GrpNam)
                                    ' A group with no range text is still listed, marked as having
                                    ' no points.
                                    If Not GenStrings.IsValid(GrpRng) Then GrpRng = "(No Points)"
                                    NamLst.Add("DS> " & GrpNam & ": " & GrpRng)
                                End If
                            Next
                            ' Every line starts with "DS> " followed by the group name, so sorting
                            ' the lines puts them in group-name order.
                            NamLst.Sort()
                            For Each GrpLin As String In NamLst
                                EchoString(ActEdt, GrpLin, True)
                            Next
                        End If
                    Case "Purge"
                        Dim strOpts As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Groups Matching:")
                        strOpts.DefaultValue = "*"
                        ' The default pattern "*" matches every name, so pressing Enter here
                        ' deletes every group.
                        Dim strRes As PromptResult = ActEdt.GetString(strOpts)
                        If strRes.Status = PromptStatus.OK Then
                            Dim SrcNam As String = strRes.StringResult
                            For Each GrpNam As String In Points.GroupNames()
                                If GrpNam Like SrcNam Then
                                    Points.GroupDelete(GrpNam)
                                End If
                            Next
                        End If
                    Case "Surface"
                        Dim SLst As List(Of SurveyPoint) = Points.SelectPoints("")
                        If SLst.Count > 0 Then
                            Dim SxiInf As Surfaces.SurfaceInfo = Surfaces.EditorSelect()
                            If SxiInf.ValRes Then
                                ' The editor's decimal places set how near a point must be to the
                                ' surface to count as on it.
                                Dim DecVal As Integer = ActEdt.Decimals
                                ' The chosen surface is activated before any elevations are taken
                                ' from it.
                                Surfaces.Activate(SxiInf.SurNam)
                                Dim ActDic As New Dictionary(Of String, List(Of String))
                                For Each Pnt As SurveyPoint In SLst
                                    Dim StrKey As String = ""
                                    ' The difference is the point's elevation minus the surface
                                    ' elevation below it. With 2 decimals, 0.004 rounds to 0.00
                                    ' and is filed as EQUALS, 0.3 as ABOVE, and -0.006 rounds to
                                    ' -0.01 and is filed as BELOW.
                                    Dim VerDif As Double = DotNetSupp.GenDouble.Subtract(Pnt.Elevation, Surfaces.ElevAtPoint(Pnt.Location, SxiInf.SurNam))
                                    If GenDouble.RoundTo(VerDif, DecVal).Equals(0.00) Then
                                        StrKey = SxiInf.SurNam & "-EQUALS"
                                    ElseIf VerDif > 0.00 Then
                                        StrKey = SxiInf.SurNam & "-ABOVE"
                                    ElseIf VerDif < 0.00 Then
                                        StrKey = SxiInf.SurNam & "-BELOW"
                                    End If
                                    ' Points are grouped by key: a new list is started the first
                                    ' time a key appears, and later points are added to it.
                                    If Not ActDic.ContainsKey(StrKey) Then
                                        ActDic.Add(StrKey, New List(Of String)(New String() {Pnt.Point}))
                                    Else
                                        ActDic(StrKey).Add(Pnt.Point)
                                    End If
                                Next
                                If ActDic.Count > 0 Then
                                    For Each Itm In ActDic
                                        ' Each key, such as "Ground-ABOVE", is added as a group
                                        ' and then filled with the point names collected for it.
                                        Points.GroupAdd(Itm.Key)
                                        Points.GroupPointsAdd(Itm.Key, Itm.Value)
                                    Next
                                End If
                            End If
                        End If
                End Select
                Act.Commit()
            End Using
        End If
    End Sub

    '''<summary>Hyperlink Point Commands.</summary>
    '''<remarks>
    ''' <list type="bullet">
    ''' <item>03.02.04 New Process</item>
    ''' <item>03.03.00 Change program name</item>
    ''' <item>03.05.06 Change image process</item>
    ''' <item>03.06.04 Prompt on attached data</item>
    ''' <item>03.06.06 Regex Pattern matching</item>
    ''' <item>17.01.00 Hyperlink description or name</item>
    ''' <item>18.01.00 Improved folder selection</item>
    ''' <item>18.01.00 Add relative link option</item>
    ''' <item>19.00.00 <see cref="DotNetSupp.GenRegistry"/></item>
    ''' <item>23.05.01 Use standard prefix for point related registry values</item>
    ''' </list>
    '''</remarks>
    Public Sub HyperLink()
        SetCommandHelp(ActEdt, "")
        Dim RegNam As String = "PntHypDes"
        ' The drawing path is kept so that links can later be made relative to the drawing file.
        Dim DwgFil As String = ActEdt.FullName
        ' The image folder defaults to the drawing's own folder.
        Dim ImgFol As String = GenRegistry.RegGetValue("MapWorks", RegNam, "ImgFol", IO.Path.GetDirectoryName(ActEdt.FullName))
        Dim ImgExt As String = GenRegistry.RegGetValue("MapWorks", RegNam, "ImgExt", "Jpg")
        ' The default pattern "[^-]+$" takes the text after the last hyphen, so "TREE-OAK-12"
        ' gives "12".
        Dim RegStr As String = GenRegistry.RegGetValue("MapWorks", RegNam, "RegStr", "[^-]+$")
        Dim RelPth As String = GenRegistry.RegGetValue("MapWorks", RegNam, "RelPth", "Yes")
        Dim UseTyp As String = GenRegistry.RegGetValue("MapWorks", RegNam, "UseTyp", "Desc")
        Dim keyOpts As New PromptKeywordOptions(vbCrLf & "DS> Option or <Enter to start>")
        keyOpts.Keywords.Add("Extension")
        keyOpts.Keywords.Add("Folder")
        keyOpts.Keywords.Add("Mask")
        keyOpts.Keywords.Add("Relative")
        keyOpts.Keywords.Add("Type")
        keyOpts.AllowNone = True
        Dim KeyDon As Boolean = False
        ' Each pass shows the current settings. A keyword changes one setting and loops. Enter
        ' saves all settings and processes the points. Any other result leaves without saving.
        Do Until KeyDon
            EchoString(ActEdt, String.Format("DS> Regex: {0}, Relative: {1}, Extension: {2}, Type: {3}", RegStr, RelPth, ImgExt, UseTyp), True)
            EchoString(ActEdt, String.Format("DS> Folder: {0}", ImgFol), True)
            Dim KeyWrd As PromptResult = ActEdt.GetKeywords(keyOpts)
            If KeyWrd.Status = PromptStatus.OK Then
                Select Case KeyWrd.StringResult.ToUpper
                    Case "EXTENSION"
                        Dim extOpt As New PromptKeywordOptions(vbCrLf & "DS> File Extension:")
                        extOpt.Keywords.Add("Bmp")
                        extOpt.Keywords.Add("Gif")
                        extOpt.Keywords.Add("Jpg")
                        extOpt.Keywords.Add("Png")
                        extOpt.Keywords.Add("Tif")
                        extOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegNam, "ImgExt", ImgExt)
                        Dim extRes As PromptResult = ActEdt.GetKeywords(extOpt)
                        If extRes.Status = PromptStatus.OK Or extRes.Status = PromptStatus.Keyword Then
                            ImgExt = extRes.StringResult
                        End If
                    Case "FOLDER"
                        Using FolDlg As New FolderBrowserDialog
                            FolDlg.Description = "Select Image Folder"
                            FolDlg.ShowNewFolderButton = False
                            FolDlg.SelectedPath = ImgFol
                            If FolDlg.ShowDialog = DialogResult.OK Then
                                ImgFol = FolDlg.SelectedPath
                            End If
                        End Using
                    Case "MASK"
                        Dim strOpt As New PromptStringOptions(vbCrLf & "DS> Regex String:")
                        strOpt.DefaultValue = RegStr
                        Dim strRes As PromptResult = ActEdt.GetString(strOpt)
                        If strRes.Status = PromptStatus.OK Then
                            RegStr = strRes.StringResult
                        End If
                    Case "RELATIVE"
                        Dim pthOpt As New PromptKeywordOptions(vbCrLf & "DS> Relative Path:")
                        pthOpt.Keywords.Add("Yes")
                        pthOpt.Keywords.Add("No")
                        pthOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", RegNam, "RelPth", RelPth)
                        Dim pthRes As PromptResult = ActEdt.GetKeywords(pthOpt)
                        If pthRes.Status = PromptStatus.OK Or pthRes.Status = PromptStatus.Keyword Then
                            RelPth = pthRes.StringResult
                        End If
                    Case "TYPE"
                        ' Each choice of Type swaps between matching on the point's full
                        ' description and matching on its point name.
                        UseTyp = IIf(UseTyp = "Desc", "Name", "Desc")
                End Select
            ElseIf KeyWrd.Status = PromptStatus.None Then
                GenRegistry.RegPutValue("MapWorks", RegNam, "ImgFol", ImgFol)
                GenRegistry.RegPutValue("MapWorks", RegNam, "ImgExt", ImgExt)
                GenRegistry.RegPutValue("MapWorks", RegNam, "RegStr", RegStr)
                GenRegistry.RegPutValue("MapWorks", RegNam, "RelPth", RelPth)
                GenRegistry.RegPutValue("MapWorks", RegNam, "UseTyp", UseTyp)
                Using Act = ActDbs.TransactionManager.StartTransaction
                    Dim SLst As List(Of SurveyPoint) = Points.SelectPoints("")
                    If SLst.Count > 0 Then
                        For Each Pnt As SurveyPoint In SLst
                            ' The matched text is used as the image file name. When the pattern
                            ' does not match, the result is empty and the point is skipped.
                            Dim ImgNam As String = Regex.Match(IIf(UseTyp = "Desc", Pnt.FullDescription, Pnt.Point), RegStr).ToString
                            If GenStrings.IsValid(ImgNam) Then
                                ' The path is built as folder, name and lower-case extension. For
                                ' example, folder "Photos", name "12" and extension "Jpg" give
                                ' "Photos\12.jpg".
                                Dim ImgPth As String = ImgFol & "\" & ImgNam & "." & ImgExt.ToLower
                                If IO.File.Exists(ImgPth) Then
                                    Dim LnkPth As String = ImgPth
                                    ' The point entity is opened for write inside the transaction
                                    ' so that its hyperlinks can be changed.
                                    Dim Ent As Entity = Pnt.ObjectId.GetObject(OpenMode.ForWrite)
                                    If RelPth.ToUpper = "YES" Then
                                        ' When Relative is "Yes", the stored link is made relative
                                        ' to the drawing file rather than kept as a full path.
                                        LnkPth = GenSystem.GetRelativePath(DwgFil, LnkPth)
                                    End If
                                    Using Hyp As HyperLinkCollection = Ent.Hyperlinks
                                        Dim HypObj As HyperLink = Nothing
                                        If Hyp.Count > 0 Then
                                            ' Any existing link to the same path (ignoring case)
                                            ' is removed before the new one is added. This keeps a
                                            ' point from holding two copies of one link and
                                            ' refreshes the description.
                                            For Each Obj As HyperLink In Hyp
                                                If Obj.Name.ToUpper = LnkPth.ToUpper Then
                                                    HypObj = Obj
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If HypObj IsNot Nothing Then Hyp.Remove(HypObj)
                                        Using Hyt As New HyperLink
                                            Hyt.Name = LnkPth
                                            ' The link description is the image file name without
                                            ' its extension, for example "12".
                                            Hyt.Description = IO.Path.GetFileNameWithoutExtension(LnkPth)
                                            Hyp.Add(Hyt)
                                        End Using
                                    End Using
                                Else
                                    EchoString(ActEdt, "DS> Image [" & ImgPth & "] Not Found", True)
                                End If
                            End If
                        Next
                    End If
                    ' All hyperlink changes are committed together after every selected point has
                    ' been handled.
                    Act.Commit()
                End Using
                KeyDon = True
            Else
                KeyDon = True
            End If
        Loop
    End Sub

#End Region '---End Point Editing Commands

End Module
