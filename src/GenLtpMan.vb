' Builds linetypes in the active drawing from a dialog, either as a repeating symbol glyph between
' gaps or as a user-typed text string along a dash. MainForm_Load fills the text-style combo from
' the drawing and loads a built-in catalogue of glyph records into LtpDic, whose keys become the
' checked-list items. Picking a list item or typing text refreshes a preview label using the same
' parsing as the creation code. Accept_Click does all database work in one transaction: in symbol
' mode it first makes any missing text style for a glyph's font, then the linetype that references
' it; in text mode it makes one text linetype. The radio buttons drive LtypeDoGray, which stays
' inactive until loading has set IsInit to False.
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp
Imports System.IO

Public Class GenLtpMan
    ''' <summary>
    ''' Stays True until MainForm_Load has filled the lists, so radio-button events raised earlier
    ''' leave every control's enabled state alone.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Key passed to ShowHelp to choose the help topic for this dialog.
    ''' </summary>
    Private ObjKey As String = "GenLtpMan"
    '
    Private LtpDic As New Dictionary(Of String, String)
    ''' <summary>
    ''' Root of the Windows folder; font file paths are built as WinDir + "\Fonts\" + file name when
    ''' a missing text style is created.
    ''' </summary>
    Private WinDir As String = Environment.GetEnvironmentVariable("WINDIR")
    '
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        '
        Dim TmpStr As String = String.Empty
        '
        Using Trans = ActDbs.TransactionManager.StartTransaction
            '
            Dim LtpTbl = DirectCast(Trans.GetObject(ActDbs.LinetypeTableId, OpenMode.ForWrite), LinetypeTable)
            ' Both tables are opened for write because a symbol linetype may need a new text style
            ' added before the linetype itself is added.
            Dim StlTbl = DirectCast(Trans.GetObject(ActDbs.TextStyleTableId, OpenMode.ForWrite), TextStyleTable)
            '
            If (UseSym.Checked) Then
                ' An empty selection skips all creation and leaves a message in TmpStr, which
                ' keeps the dialog open after the commit.
                If (SymLst.CheckedItems.Count > 0) Then
                    '
                    ProgressInit(ActEdt, "Creating: ", SymLst.CheckedItems.Count)
                    '
                    For Each LttRec As String In SymLst.CheckedItems
                        '
                        If (LtpTbl.Has(LttRec) = False) Then
                            '
                            Dim LtpLin As String = LtpDic(LttRec)
                            ' Record fields split on "¦": 0 glyph code, 1 font family, 2 preview
                            ' point size, 3 "B" or "R" weight, 4 gap length, 5 vertical offset;
                            ' fields 2 and 3 only affect the preview.
                            Dim SymTok As New List(Of String)(LtpLin.Split("¦"c))
                            ' The style name is the font family in upper case with spaces removed,
                            ' so "Wingdings 3" becomes "WINGDINGS3" and matches a Case below.
                            Dim LtpSty As String = SymTok(1).ToUpper.Replace(" ", "")
                            Dim LttFnt As String = SymTok(1)
                            ' Val reads the leading number, so "-0.10" gives -0.1; a negative dash
                            ' length in a linetype pattern is a gap rather than a drawn dash.
                            Dim LtpGap As Double = Val(SymTok(4))
                            Dim LtpOfs As Double = Val(SymTok(5))
                            Dim LtpStr As String = ""
                            '
                            If (SymTok(0).StartsWith("&H")) Then
                                ' Tokens beginning with "&H" are handed to CInt as a hex literal
                                ' and the resulting code point becomes a one-character string.
                                LtpStr = ChrW(CInt(SymTok(0)))
                            ElseIf (SymTok(0).StartsWith("U+")) Then
                                ' For "U+" tokens the four hex digits after the prefix are taken
                                ' and given an "&H" prefix, so "U+221E" becomes "&H221E" before
                                ' CInt and ChrW; only four digits are read, so longer code points
                                ' would be cut short.
                                LtpStr = ChrW(CInt("&H" + SymTok(0).Substring(2, 4)))
                            Else
                                LtpStr = SymTok(0)
                            End If
                            '
                            If (StlTbl.Has(LtpSty) = False) Then
                                '
                                Dim TtfNam As String = ""
                                '
                                Select Case (LtpSty)
                                    ' Maps each style name to a font file; a name with no Case
                                    ' leaves TtfNam unchanged and the path then points at the
                                    ' Fonts folder itself, which File.Exists reports as missing.
                                    Case "ROMANS" : TtfNam = "ROMANS__.TTF"
                                    Case "SYMBOL" : TtfNam = "SYMBOL.TTF"
                                    Case "WEBDINGS" : TtfNam = "WEBDINGS.TTF"
                                    Case "WINGDINGS" : TtfNam = "WINGDING.TTF"
                                    Case "WINGDINGS2" : TtfNam = "WINGDNG2.TTF"
                                    Case "WINGDINGS3" : TtfNam = "WINGDNG3.TTF"
                                End Select
                                '
                                Dim TtfPth As String = WinDir + "\Fonts\" + TtfNam.ToLower
                                '
                                If (File.Exists(TtfPth) = False) Then
                                    '
                                    MsgBox("Font File [" + TtfPth + "] Missing", MsgBoxStyle.Exclamation, Text)
                                    '
                                End If
                                '
                                Dim TrcSty = New TextStyleTableRecord
                                '
                                TrcSty.Name = LtpSty
                                ' The record is added to the table before its font file is set;
                                ' the missing-file warning above does not stop the style from
                                ' being created with that path.
                                StlTbl.Add(TrcSty)
                                TrcSty.FileName = TtfPth
                                '
                                Trans.AddNewlyCreatedDBObject(TrcSty, True)
                                '
                            End If
                            '
                            Dim ltpLen As Double = 0
                            ' Pattern has three elements: a 0.5 solid dash, a gap that carries the
                            ' glyph, and a second equal gap.
                            Dim TrcLtp As New LinetypeTableRecord
                            '
                            TrcLtp.Name = LttRec
                            TrcLtp.AsciiDescription = LttRec + "Linetype ---- " + LttRec + " ----"
                            ' With gap -0.10 the running length becomes 0.5 + 0.10 + 0.10 = 0.70;
                            ' Math.Abs is needed because the pattern length counts gaps as
                            ' positive distances.
                            TrcLtp.NumDashes = 3
                            TrcLtp.SetDashLengthAt(0, 0.5)
                            ltpLen += 0.5
                            TrcLtp.SetDashLengthAt(1, LtpGap)
                            ltpLen += Math.Abs(LtpGap)
                            ' Shape number 0 with text set on the same element makes element 1
                            ' show a text string rather than a shape from a shape file.
                            TrcLtp.SetShapeNumberAt(1, 0)
                            ' The glyph is shifted back by half the gap horizontally and by the
                            ' record's offset vertically, so gap -0.10 and offset -0.05 give
                            ' (-0.05, -0.05), and gap -0.13 with offset -0.07 gives (-0.065,
                            ' -0.07).
                            TrcLtp.SetShapeOffsetAt(1, New Vector2d(LtpGap * 0.5, LtpOfs))
                            TrcLtp.SetShapeScaleAt(1, 0.1)
                            TrcLtp.SetShapeIsUcsOrientedAt(1, False)
                            TrcLtp.SetShapeRotationAt(1, 0)
                            ' Looks the style up by the name built above; this works even when the
                            ' style was created earlier in this same transaction.
                            TrcLtp.SetShapeStyleAt(1, StlTbl(LtpSty))
                            TrcLtp.SetTextAt(1, LtpStr)
                            TrcLtp.SetDashLengthAt(2, LtpGap)
                            ltpLen += Math.Abs(LtpGap)
                            ' The stored length must equal the sum of the absolute element
                            ' lengths, 0.70 for the common -0.10 gap or 0.76 for -0.13.
                            TrcLtp.PatternLength = ltpLen
                            '
                            LtpTbl.Add(TrcLtp)
                            ' Names already in the linetype table are skipped silently, yet the
                            ' progress bar still advances once per checked item so its count
                            ' matches ProgressInit.
                            Trans.AddNewlyCreatedDBObject(TrcLtp, True)
                            '
                        End If
                        '
                        ProgressBump(ActEdt)
                        '
                    Next
                    '
                    ProgressStop(ActEdt)
                    '
                Else
                    ' Failure messages are only collected here; the transaction below still
                    ' commits, and the message is shown after it ends.
                    TmpStr = "No Linetypes Checked"
                End If
                '
            Else
                ' Text mode validates the trimmed entry, but the comment, displayed text and
                ' length formula below use the untrimmed TxtStr.Text.
                If (GenStrings.IsValid(TxtStr.Text.Trim)) Then
                    ' Slashes are replaced in the record name, so "N/S" is stored as "NFSS" and
                    ' "A\B" as "ABSB"; the existence check uses the same transformed name so
                    ' duplicates are caught.
                    If (LtpTbl.Has(TxtStr.Text.Trim.Replace("/", "FS").Replace("\", "BS")) = False) Then
                        '
                        Dim LtpRec As New LinetypeTableRecord
                        '
                        LtpRec.Name = TxtStr.Text.Trim.Replace("/", "FS").Replace("\", "BS")
                        LtpRec.Comments = TxtStr.Text
                        LtpRec.NumDashes = 2
                        LtpRec.SetDashLengthAt(0, 3)
                        ' The trailing gap grows by 0.185 per character of the text, so "GAS"
                        ' gives a gap of -0.555.
                        LtpRec.SetDashLengthAt(1, -0.185 * TxtStr.Text.Length)
                        LtpRec.SetTextAt(0, TxtStr.Text)
                        LtpRec.SetShapeScaleAt(0, 0.125)
                        '
                        Dim StlRec As TextStyleTableRecord = StlTbl(TxtSty.Text).GetObject(OpenMode.ForRead)
                        LtpRec.SetShapeStyleAt(0, StlRec.ObjectId)
                        '
                        LtpRec.SetShapeOffsetAt(0, New Vector2d(0.1, -0.03125))
                        ' Matches the absolute element lengths: for "GAS", 3 + 0.555 = 3.555.
                        LtpRec.PatternLength = 3 + 0.185 * TxtStr.Text.Length
                        '
                        LtpTbl.Add(LtpRec)
                        Trans.AddNewlyCreatedDBObject(LtpRec, True)
                        '
                    Else
                        ' An existing name with the same slash substitution produces this message
                        ' instead of a second record.
                        TmpStr = "Text Linetype Exists"
                    End If
                Else
                    TmpStr = "No Text Specified"
                End If
            End If
            '
            Trans.Commit()
            '
        End Using
        '
        If (GenStrings.IsValid(TmpStr) = True) Then
            ' Any collected message keeps the dialog open so the user can adjust the selection or
            ' text and try again.
            MsgBox(TmpStr, MsgBoxStyle.Exclamation, Text)
        Else
            ' Closing happens only after a run that produced no message.
            Close()
        End If
        '
    End Sub
    ''' <summary>
    ''' Closing without Accept makes no database changes because transactions are opened only in
    ''' Accept_Click and the load handler.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Refreshes the preview label for the highlighted list item using the dictionary record for
    ''' that item's text.
    ''' </summary>
    Private Sub LtpLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymLst.SelectedIndexChanged
        '
        Dim LodTmp = LtpDic(SymLst.Text)
        Dim SymTok = New List(Of String)(LodTmp.Split("¦"c))
        '
        If (SymTok(3) = "B") Then
            ' Field 2 must parse as an integer point size and field 3 chooses bold only for "B";
            ' any other value gives regular weight.
            PreLbl.Font = New Font(SymTok(1), CInt(SymTok(2)), FontStyle.Bold)
        Else
            PreLbl.Font = New Font(SymTok(1), CInt(SymTok(2)), FontStyle.Regular)
        End If
        '
        If (SymTok(0).StartsWith("&H")) Then
            PreLbl.Text = ChrW(CInt(SymTok(0)))
        ElseIf (SymTok(0).StartsWith("U+")) Then
            ' Same glyph decoding as in Accept_Click, so the preview shows the character that
            ' would be written into the linetype.
            PreLbl.Text = ChrW(CInt("&H" + SymTok(0).Substring(2, 4)))
        Else
            PreLbl.Text = SymTok(0)
        End If
        '
    End Sub
    ''' <summary>
    ''' Runs once when the dialog opens; it sets the theme and title, fills both lists, then enables
    ''' the controls for the selected mode.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        If (DarkTheme(ActEdt) = True) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The product prefix is added to the title only when no debugger is attached.
        If (Debugger.IsAttached = False) Then Text = "MapWorks " + Text
        '
        Using Trans = ActDbs.TransactionManager.StartTransaction
            '
            Dim StlTbl As TextStyleTable = ActDbs.TextStyleTableId.GetObject(OpenMode.ForRead)
            '
            For Each StlIdx As ObjectId In StlTbl
                ' The style list is only read, so the transaction is disposed without a commit.
                Dim StlRec As TextStyleTableRecord = Trans.GetObject(StlIdx, OpenMode.ForRead)
                If (StlRec.IsErased = True) Then Continue For
                ' Styles built on shape files and styles marked dependent are left out along with
                ' erased ones, so only ordinary text styles can be chosen for text linetypes.
                If (StlRec.IsShapeFile = True) Then Continue For
                If (StlRec.IsDependent = True) Then Continue For
                TxtSty.Items.Add(StlRec.Name.ToUpper)
            Next
            '
        End Using
        '
        TxtSty.Text = "Standard"
        '
        LtpDic.Add("Airplane", "&H0x51¦Wingdings¦14¦R¦-0.10¦-0.05")
        ' Each catalogue record follows the field layout parsed in Accept_Click; Dictionary.Add
        ' throws on a repeated key, so every linetype name here must be unique.
        LtpDic.Add("ArrowBoldL", "&H0xC5¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowBoldR", "&H0xC6¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowBoldU", "&H0xC7¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowBoldD", "&H0xC8¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowClockF", "&H0x50¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowClockR", "&H0x51¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDotL", "&H0x33¦Wingdings 3¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDotR", "&H0x34¦Wingdings 3¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDotU", "&H0x35¦Wingdings 3¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDotD", "&H0x36¦Wingdings 3¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDoubleL", "&H0x37¦Webdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowDoubleR", "&H0x38¦Webdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowFlaredL", "&H0xB9¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowFlaredR", "&H0xBA¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowFlaredU", "&H0xBB¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowFlaredD", "&H0xBC¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHeavyL1", "&H0xB1¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHeavyL2", "&H0xB2¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHeavyR1", "&H0xB3¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHeavyR2", "&H0xB4¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHollowL", "&H0x76¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHollowR", "&H0x77¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHollowU", "&H0x72¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowHollowD", "&H0x73¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineL", "&H0xEF¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineR", "&H0xF0¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineU", "&H0xF1¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineD", "&H0xF2¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineLR", "&H0xF3¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineUD", "&H0xF4¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineUL", "&H0xF5¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineUR", "&H0xF6¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineDL", "&H0xF7¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowOutlineDR", "&H0xF8¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonDL", "&H0xC3¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonDR", "&H0xC4¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonUL", "&H0xC5¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonUR", "&H0xC6¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonLU", "&H0xC7¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonRU", "&H0xC8¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonLD", "&H0xC9¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRibbonRD", "&H0xCA¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRoundL", "&H0xDB¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRoundR", "&H0xDC¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRoundU", "&H0xDD¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowRoundD", "&H0xDE¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowShadowL", "&H0x5A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowShadowR", "&H0x5B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSharpL", "&H0xD7¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSharpR", "&H0xD8¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSharpU", "&H0xD9¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSharpD", "&H0xDA¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidL1", "&H0x7C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidL2", "&H0x83¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidL3", "&H0x74¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidR1", "&H0x7D¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidR2", "&H0x84¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidR3", "&H0x75¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidU1", "&H0x7E¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidU2", "&H0x81¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidU3", "&H0x70¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidD1", "&H0x80¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidD2", "&H0x82¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowSolidD3", "&H0x71¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStopL", "&H0x29¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStopR", "&H0x2A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStopU", "&H0x2B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStopD", "&H0x2C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStubbyL", "&H0xB5¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStubbyR", "&H0xB6¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStubbyU", "&H0xB7¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowStubbyD", "&H0xB8¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinL", "&H0xDF¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinR", "&H0xE0¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinU", "&H0xE1¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinD", "&H0xE2¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinUL", "&H0xE3¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinUR", "&H0xE4¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinDL", "&H0xE5¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThinDR", "&H0xE6¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickL", "&H0xE7¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickR", "&H0xE8¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickU", "&H0xE9¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickD", "&H0xEA¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickUL", "&H0xEB¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickUR", "&H0xEC¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickDL", "&H0xED¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowThickDR", "&H0xEE¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinL", "&H0x48¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinR", "&H0x49¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinU", "&H0x4A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinD", "&H0x4B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinLR", "&H0x44¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowTwinUD", "&H0x45¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowU1", "&H0x4C¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowU2", "&H0x4D¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowU3", "&H0x4E¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ArrowU4", "&H0x4F¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Asterick5A", "&H0xD4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick5B", "&H0xD5¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick5C", "&H0xD6¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick5D", "&H0xD7¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick5E", "&H0xD8¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick5F", "&H0xD9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6A", "&H0xDA¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6B", "&H0xDB¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6C", "&H0xDC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6D", "&H0xDD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6E", "&H0xDE¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick6F", "&H0xDF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick8A", "&H0xE0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick8B", "&H0xE1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick8C", "&H0xE2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick8D", "&H0xE3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Asterick8E", "&H0xE4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("AsterickTri", "&H0xF9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("BicyclePath", "&H0x62¦Webdings¦20¦R¦-0.12¦-0.03")
        LtpDic.Add("Bomb", "&H0x4D¦Wingdings¦14¦R¦-0.10¦-0.05")
        ' Records in "U+" form use the Romans family, a 12 or 14 point size and bold preview, and
        ' they are mapped to a font file through the "ROMANS" Case.
        LtpDic.Add("BoundaryLine", "U+E100¦Romans¦12¦B¦-0.10¦-0.05")
        LtpDic.Add("BoxCross1", "&H0x78¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("BoxCross2", "&H0xD5¦Wingdings¦14¦R¦-0.12¦-0.05")
        LtpDic.Add("BoxCross3", "&H0xD6¦Wingdings¦14¦R¦-0.12¦-0.05")
        LtpDic.Add("BoxCheck0", "&H0xFD¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("BoxCheck1", "&H0xFE¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Bullet", "&H0xB7¦Symbol¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Centerline", "U+2104¦Romans¦12¦B¦-0.10¦-0.05")
        LtpDic.Add("Checkmark", "&H0xFC¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleThin", "&H0xA1¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleMed", "&H0xA2¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleThick", "&H0xA3¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleBullet1", "&H0xA4¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleBullet2", "&H0xA5¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleCross1", "&H0x55¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CircleCross2", "&H0x56¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CircleDot", "&H0x9D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CirclePlus1", "&H0xC5¦Symbol¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CirclePlus2", "&H0xB1¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleSlash1", "&H0x57¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CircleSlash2", "&H0x58¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CircleSquare1", "&H0x80¦Wingdings 2¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("CircleStar", "&H0xB5¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock1", "&H0xB7¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock2", "&H0xB8¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock3", "&H0xB9¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock4", "&H0xBA¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock5", "&H0xBB¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock6", "&H0xBC¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock7", "&H0xBD¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock8", "&H0xBE¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock9", "&H0xBF¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock10", "&H0xC0¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock11", "&H0xC1¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Clock12", "&H0xC2¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Copyright", "&H0xD3¦Symbol¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Cross0", "&H0xCD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross1", "&H0xCE¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross2", "&H0xCF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross3", "&H0xD0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross4", "&H0xD1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross5", "&H0xD2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Cross6", "&H0xD3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("CrossDots", "&H0xF8¦Wingdings 2¦14¦R¦-0.12¦-0.07")
        LtpDic.Add("Diamond0", "&H0xAB¦Wingdings 2¦14¦R¦-0.08¦-0.07")
        LtpDic.Add("Diamond1", "&H0xAC¦Wingdings 2¦14¦R¦-0.09¦-0.07")
        LtpDic.Add("Diamond2", "&H0xAD¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Diamond3", "&H0xAE¦Wingdings 2¦14¦R¦-0.11¦-0.07")
        LtpDic.Add("Diamond4", "&H0xAF¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Diamond5", "&H0xB0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Diamond6", "&H0xB1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Diamond7", "&H0xB2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Diamond8", "&H0xB3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("FaceFlat", "&H0x4B¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("FaceHappy", "&H0x4A¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("FaceSad", "&H0x4C¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("FeeLine", "U+E101¦Romans¦12¦B¦-0.10¦-0.05")
        LtpDic.Add("FingerDown", "&H0x48¦Wingdings¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("FingerLeft", "&H0x45¦Wingdings¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("FingerRight", "&H0x46¦Wingdings¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("FingerUp", "&H0x47¦Wingdings¦16¦R¦-0.10¦-0.05")
        LtpDic.Add("HalfCircleL", "&H0xBA¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("HalfCircleR", "&H0xBB¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("HalfCircleU", "&H0xBC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("HalfCircleD", "&H0xBD¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Hexagon1", "&H0xC2¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Hexagon2", "&H0xC3¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Infinity", "U+221E¦Romans¦14¦B¦-0.10¦-0.05")
        LtpDic.Add("MineralLine", "U+E102¦Romans¦12¦B¦-0.10¦-0.05")
        LtpDic.Add("Number0B", "&H0x74¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number0W", "&H0x69¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number1B", "&H0x75¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number1W", "&H0x6A¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number2B", "&H0x76¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number2W", "&H0x6B¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number3B", "&H0x77¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number3W", "&H0x6C¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number4B", "&H0x78¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number4W", "&H0x6D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number5B", "&H0x79¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number5W", "&H0x6E¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number6B", "&H0x7A¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number6W", "&H0x6F¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number7B", "&H0x7B¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number7W", "&H0x70¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number8B", "&H0x7C¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number8W", "&H0x71¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number9B", "&H0x7D¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Number9W", "&H0x72¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Octagon1", "&H0xC4¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Octagon2", "&H0xC5¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("PropertyLine", "U+214A¦Romans¦12¦B¦-0.10¦-0.05")
        LtpDic.Add("Pentagon1", "&H0xC0¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Pentagon2", "&H0xC1¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus0", "&H0xC6¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus1", "&H0xC7¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus2", "&H0xC8¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus3", "&H0xC9¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus4", "&H0xCA¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus5", "&H0xCB¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Plus6", "&H0xCC¦Wingdings 2¦14¦R¦-0.13¦-0.07")
        LtpDic.Add("Registered", "&H0xD2¦Symbol¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Rhombus0", "&H0xB4¦Wingdings 2¦14¦R¦-0.06¦-0.07")
        LtpDic.Add("Rhombus1", "&H0xB5¦Wingdings 2¦14¦R¦-0.06¦-0.07")
        LtpDic.Add("Rhombus2", "&H0xB6¦Wingdings 2¦14¦R¦-0.06¦-0.07")
        LtpDic.Add("Rhombus3", "&H0xB7¦Wingdings 2¦14¦R¦-0.08¦-0.07")
        LtpDic.Add("Rhombus4", "&H0xB8¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Rhombus5", "&H0xB9¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("RectRound", "&H0x35¦Wingdings 2¦14¦R¦-0.15¦-0.07")
        LtpDic.Add("ShipWheel", "&H0x5D¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("SkullBones", "&H0x4E¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Square01", "&H0xA0¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square02", "&H0xA1¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square03", "&H0xA2¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square04", "&H0xA3¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square05", "&H0xA4¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square06", "&H0xA5¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square07", "&H0xA6¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square08", "&H0xA7¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square09", "&H0xA8¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square10", "&H0xA9¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("Square11", "&H0xAA¦Wingdings 2¦14¦R¦-0.10¦-0.07")
        LtpDic.Add("SquarePlus", "&H0xB0¦Wingdings¦14¦B¦-0.10¦-0.05")
        LtpDic.Add("Star03Pt", "&H0xA9¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Star04Pt", "&H0xAA¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Star05Pt", "&H0xAB¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Star06Pt", "&H0xAC¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Star08Pt", "&H0xAD¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Star12Pt", "&H0xAE¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("Telephone", "&H0xC5¦Webdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ThumbDown", "&H0x44¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("ThumbUp", "&H0x43¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WeatherRain", "&H0x53¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WeatherSnow", "&H0x54¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WeatherSun", "&H0x52¦Wingdings¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WedgeLL", "&H0x78¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WedgeLR", "&H0x79¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WedgeUL", "&H0x7A¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        LtpDic.Add("WedgeUR", "&H0x7B¦Wingdings 3¦14¦R¦-0.10¦-0.05")
        '
        For Each kvp In LtpDic
            ' List items are the dictionary keys, so the checked item text can be used directly as
            ' both the dictionary key and the new linetype name.
            SymLst.Items.Add(kvp.Key)
        Next
        '
        LtpFrm.Text = "Linetypes (" + LtpDic.Count.ToString + ")"
        '
        IsInit = False
        ' Called only after IsInit is cleared, so the enabled state reflects whichever mode radio
        ' button is checked.
        LtypeDoGray()
        '
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ' Opens the help entry chosen by ObjKey for the active editor.
        ShowHelp(ActEdt, ObjKey)
    End Sub
    Private Sub SymAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymAll.Click
        '
        For I As Integer = 0 To SymLst.Items.Count - 1
            ' Checks every catalogue entry; linetypes already in the drawing are still skipped
            ' when Accept runs.
            SymLst.SetItemChecked(I, True)
        Next
        '
    End Sub
    Private Sub SymNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SymNon.Click
        '
        For I As Integer = 0 To SymLst.Items.Count - 1
            ' Unchecks every entry, which leads Accept to report that no linetypes are checked
            ' while symbol mode is selected.
            SymLst.SetItemChecked(I, False)
        Next
        '
    End Sub
    Private Sub TxtStr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtStr.TextChanged
        '
        If (GenStrings.IsValid(TxtStr.Text.Trim) = True) Then
            ' The preview uses the selected style name as a font family name at a fixed 14 points;
            ' blank or whitespace text leaves the previous preview unchanged.
            PreLbl.Font = New Font(TxtSty.Text, 14, FontStyle.Regular)
            PreLbl.Text = TxtStr.Text
        End If
        '
    End Sub
    Private Sub UseSym_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseSym.CheckedChanged
        ' Both radio handlers call the same routine, so it reads both buttons instead of relying
        ' on which one raised the event.
        LtypeDoGray()
    End Sub
    Private Sub UseTxt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseTxt.CheckedChanged
        LtypeDoGray()
    End Sub
    Private Sub LtypeDoGray()
        ' Ignored while loading; afterwards symbol controls follow UseSym and text controls follow
        ' UseTxt, so only the active mode's inputs can be edited.
        If (IsInit = False) Then
            SymBar.Enabled = UseSym.Checked
            SymLst.Enabled = UseSym.Checked
            TxtStl.Enabled = UseTxt.Checked
            TxtSty.Enabled = UseTxt.Checked
            TxtTxl.Enabled = UseTxt.Checked
            TxtStr.Enabled = UseTxt.Checked
        End If
    End Sub
End Class
