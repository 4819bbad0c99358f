' Builds a parcel's legal description as HTML from the boundary polyline and an optional reference
' polyline, then loads it into the rich text editor, and handles that editor's toolbar.
' ProcessPair turns the polylines into text through Poly2String and fills template placeholders:
' area through AreaParse and SpecFormat, and date, drawing and closure values through
' HeaderFooter. SetEditorContent then loads the result. The settings dictionary VarDic supplies
' every template and wording choice, and the IsInit flag silences the font handlers while content
' loads. CollectDesc fills DesCol with located descriptions, which GetPointDes searches by
' distance.
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Runtime

Partial Public Class ParLegWriter
    Inherits System.Windows.Forms.Form

#Region " Process Parcel "
    Private Sub ProcessPair()

        Dim TmpRef As String = ""

        ' The reference paragraph is built only when a reference polyline with vertices exists;
        ' otherwise TmpRef stays empty and an empty paragraph is emitted.
        If RefPln IsNot Nothing Then
            If RefPln.NumberOfVertices > 0 Then

                ' The reference-begin template is in effect only while RefPln is converted,
                ' because the boundary template replaces it just below before BndPln is converted.
                VarDic("BegTpl") = VarDic("RefBeg")
                TmpRef = Poly2String(RefPln, False) & " " & VarDic("RefEnd")

            End If
        End If

        ' The boundary templates are set here and are used for both the area substitution and the
        ' end text.
        VarDic("BegTpl") = VarDic("BndBeg")
        VarDic("EndTpl") = VarDic("BndEnd")

        PrcClo = True
        GenSystem.DoEvents()
        ' Area placeholders in the begin template are filled only for a closed boundary; an open
        ' boundary keeps its placeholder text unreplaced.
        If BndPln.Closed = True Then VarDic("BegTpl") = AreaParse(BndPln.Area, VarDic("BegTpl"))

        Dim TmpBnd As String = Poly2String(BndPln, True)
        ' For an open boundary the end template is not appended at all.
        If BndPln.Closed = True Then TmpBnd &= " " & AreaParse(BndPln.Area, VarDic("EndTpl"))

        Dim TmpStr As String = ""

        ' Paragraph order is header, then an optional centred bold parcel name, then the reference
        ' text, the boundary text and the footer. HeaderFooter reads the closure text boxes, so
        ' ClosureFill must run before this for the [Clo*] tokens to show current values.
        TmpStr &= "<html><body>"
        TmpStr &= "<p>" & HeaderFooter(VarDic("Header")) & "</p>"
        If ParNam.Length > 0 Then TmpStr &= "<p align=center><b>" & ParNam & "</b></p>"
        TmpStr &= "<p>" & TmpRef & "</p>"
        TmpStr &= "<p>" & TmpBnd & "</p>"
        TmpStr &= "<p>" & HeaderFooter(VarDic("Footer")) & "</p>"
        TmpStr &= "</body></html>"

        SetEditorContent(TmpStr)

    End Sub

    Private Sub SetEditorContent(ByVal UseStr As String)

        ' IsInit stays True for the whole load so the font-name and font-size handlers, which test
        ' it, do not react to changes made here.
        IsInit = True
        RtfBox.SuspendLayout()
        RtfBox.Clear()

        ' The base font comes from the font combo and the size box and replaces any formatting
        ' left from earlier content.
        RtfBox.Font = New System.Drawing.Font(FntNam.Text, ToSingle(FntSiz.Text), FontStyle.Regular)
        GenRichTextBox.SetHtml(RtfBox, UseStr)

        ' The caret is put back at the start of the new text.
        RtfBox.SelectionStart = 0
        RtfBox.SelectionLength = 0

        RtfBox.ResumeLayout()
        IsInit = False
        GenSystem.DoEvents()

    End Sub
#End Region

#Region " Area Parser "
    ''' <summary>
    ''' One area value feeds all four tokens. [AreaSF] and [AreaSM] use the raw area with Ar1Msk.
    ''' Acres divide by 43560 square feet per acre, and hectares divide by 10000 square metres per
    ''' hectare, both with Ar2Msk. For example, 87120 gives [AreaAC] = 2 and 25000 gives [AreaHE] =
    ''' 2.5 before formatting.
    ''' </summary>
    Private Function AreaParse(ByVal inArea As Double, ByVal TplStr As String) As String

        Return TplStr.Replace("[AreaSF]", SpecFormat(inArea, Ar1Msk, VarDic("WrdAr1"))).Replace("[AreaAC]", SpecFormat(inArea / 43560.0, Ar2Msk, VarDic("WrdAr2"))).Replace("[AreaSM]", SpecFormat(inArea, Ar1Msk, VarDic("WrdAr1"))).Replace("[AreaHE]", SpecFormat(inArea / 10000.0, Ar2Msk, VarDic("WrdAr2")))

    End Function
#End Region

#Region " Cardinal Direction "
    Private Function Cardinal(ByVal inAzimuth As Double, ByVal AllowMinor As Boolean) As String

        Dim tAzi As Integer
        Dim RtnStr As String = ""

        ' CInt rounds half to even, so 22.5 becomes 22 (North) while 67.6 becomes 68 (East).
        ' Azimuths below 0 or above 360 match no case and return an empty string.
        tAzi = CInt(inAzimuth)

        If AllowMinor = True Then

            ' Eight sectors of roughly 45 degrees each. North wraps across 360 through the two
            ' ranges 0 to 22 and 339 to 360.
            Select Case tAzi
                Case 0 To 22, 339 To 360 : RtnStr = VarDic("CrdNor")
                Case 23 To 67 : RtnStr = VarDic("CrdNoe")
                Case 68 To 113 : RtnStr = VarDic("CrdEas")
                Case 114 To 158 : RtnStr = VarDic("CrdSoe")
                Case 159 To 202 : RtnStr = VarDic("CrdSou")
                Case 203 To 248 : RtnStr = VarDic("CrdSow")
                Case 249 To 293 : RtnStr = VarDic("CrdWes")
                Case 294 To 338 : RtnStr = VarDic("CrdNow")
            End Select

        Else

            ' Four 90-degree sectors centred on the main directions.
            Select Case tAzi
                Case 0 To 45, 316 To 360 : RtnStr = VarDic("CrdNor")
                Case 46 To 135 : RtnStr = VarDic("CrdEas")
                Case 136 To 225 : RtnStr = VarDic("CrdSou")
                Case 226 To 315 : RtnStr = VarDic("CrdWes")
            End Select

        End If

        Return RtnStr

    End Function
#End Region

#Region " Closure Functions "
    ''' <summary>
    ''' Passing Nothing clears every closure box. A list of exactly six items fills north, east,
    ''' azimuth, distance, total and ratio in that order. A list with any other count leaves the
    ''' boxes as they were.
    ''' </summary>
    Private Sub ClosureFill(Optional ByVal PrpLst As List(Of String) = Nothing)

        CloLyo.SuspendLayout()

        If PrpLst Is Nothing = True Then

            CloNor.Text = ""
            CloEas.Text = ""
            CloAzi.Text = ""
            CloRat.Text = ""
            CloDis.Text = ""
            CloTot.Text = ""

        ElseIf PrpLst.Count = 6 Then

            CloNor.Text = PrpLst(0)
            CloEas.Text = PrpLst(1)
            CloAzi.Text = PrpLst(2)
            CloDis.Text = PrpLst(3)
            CloTot.Text = PrpLst(4)
            CloRat.Text = PrpLst(5)

        End If

        CloLyo.ResumeLayout()


    End Sub
#End Region

#Region " Point Functions "
    ''' <summary>
    ''' Gathers described locations into DesCol from two sources: visible labels in model space and
    ''' survey points. Entries are appended; DesCol is not cleared first.
    ''' </summary>
    Private Sub CollectDesc()

        Dim TmpRec As PntDesRec : TmpRec = Nothing

        ' DXF group code 410 limits the selection to the MODEL layout, and group code 0 takes a
        ' comma-separated list of entity types.
        Dim lFil As New List(Of TypedValue)
        lFil.Add(New TypedValue(410, "MODEL"))
        lFil.Add(New TypedValue(0, "INSERT,LEADER,MTEXT,MULTILEADER,TEXT"))

        Dim fFil As New SelectionFilter(lFil.ToArray)
        ' SelectAll scans the whole drawing with the filter and does not prompt the user to pick.
        Dim fRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(lFil.ToArray))

        If fRes.Status = PromptStatus.OK Then

            Dim vStr As List(Of PntLabType) = VisibleLabels(fRes.Value.GetObjectIds.ToList)

            For Each sLab As PntLabType In vStr

                ' Label positions are stored with Y as northing and X as easting, matching the
                ' survey point fields used below.
                TmpRec.LocNor = sLab.PntLoc.Y
                TmpRec.LocEas = sLab.PntLoc.X
                TmpRec.DesStr = sLab.LabStr

                DesCol.Add(TmpRec)

            Next

        End If

        EchoString(ActEdt, "DS> " & "Scanning Survey Points ... ", False) : DoEvents()

        Dim ColPnt As List(Of SurveyPoint) = Points.GetAll

        For Each ColRec As SurveyPoint In ColPnt

            Select Case VarDic("DesSrc")
                Case DesSource.Full : Dim Tmp = ColRec.FullDescription.Length
                Case DesSource.Raw : Dim Tmp = ColRec.RawDescription.Length
            End Select

            ' Whether a point is included always depends on its full description, even when the
            ' raw description is the selected source.
            If ColRec.FullDescription.Length > 0 Then

                TmpRec.LocNor = ColRec.Northing
                TmpRec.LocEas = ColRec.Easting

                Select Case VarDic("DesSrc")
                    ' \P is the MTEXT paragraph break code; it is flattened to a space so each
                    ' description stays on one line.
                    Case DesSource.Full : TmpRec.DesStr = ColRec.FullDescription.Replace("\P", " ")
                    Case DesSource.Raw : TmpRec.DesStr = ColRec.RawDescription.Replace("\P", " ")
                End Select

                DesCol.Add(TmpRec)

            End If

        Next

        EchoString(ActEdt, "DS> " & "Scanning Survey Points ... Done.", True) : DoEvents()
        EchoString(ActEdt, "DS> " & "Total of (" & DesCol.Count & ") Descriptions Found.", True) : DoEvents()

    End Sub

    ''' <summary>
    ''' Linear scan over DesCol for the closest entry whose plan distance is strictly less than
    ''' SrcRad. It returns "point" when nothing lies within range. On equal distances the earlier
    ''' entry wins. Example: entries at 5 and 12 units with the default radius of 20 return the one
    ''' at 5.
    ''' </summary>
    Private Function GetPointDes(ByVal PntNor As Double, ByVal PntEas As Double, Optional ByVal SrcRad As Double = 20.0) As String

        Dim tDes As String : tDes = "point"
        Dim tDis As Double : tDis = Double.MaxValue

        For col As Integer = 0 To DesCol.Count - 1

            Dim segx As Double = Math.Abs(PntEas - DesCol.Item(col).LocEas)
            Dim segy As Double = Math.Abs(PntNor - DesCol.Item(col).LocNor)
            Dim segh As Double = Math.Sqrt(segy * segy + segx * segx)

            If segh < SrcRad AndAlso segh < tDis Then

                tDes = DesCol.Item(col).DesStr
                tDis = segh

            End If

        Next

        Return tDes

    End Function

#End Region

#Region " Specialty Functions "
    Private Function HeaderFooter(ByVal TplStr As String) As String

        ' Each token is replaced independently. [Date] cannot match inside [DateLong] because of
        ' the closing bracket. Closure tokens take whatever text the closure boxes currently hold.
        Return TplStr.Replace("[Date]", Format(Now, "Short Date")).Replace("[DateLong]", Format(Now, "Long Date")).Replace("[Time]", Format(Now, "h:mm tt")).Replace("[TimeLong]", Format(Now, "Long Time")).Replace("[DwgName]", DwgName(ActEdt)).Replace("[DwgPath]", DwgPath(ActEdt)).Replace("[CloNor]", CloNor.Text).Replace("[CloEas]", CloEas.Text).Replace("[CloAzi]", CloAzi.Text).Replace("[CloDis]", CloDis.Text).Replace("[CloTot]", CloTot.Text).Replace("[CloRat]", CloRat.Text)

    End Function

    ''' <summary>
    ''' Converts an azimuth into a quadrant bearing. For example, 135 becomes South 45 East, 200
    ''' becomes South 20 West, and 300 becomes North 60 West. Exactly 90 gives North 90 East and
    ''' exactly 270 gives North 90 West. The letters and unit symbols come from VarDic.
    ''' </summary>
    Private Function SpecBearing(ByVal UseAzi As Double, Optional ByVal NumDec As Integer = 0) As String

        Dim RtnStr As String = ""

        Dim tB1 As String
        Dim tB2 As String
        Dim tDD As Double

        If UseAzi <= 90.0 Then
            tB1 = VarDic("BrgNor")
            tB2 = VarDic("BrgEas")
            tDD = UseAzi
        ElseIf UseAzi <= 180.0 Then
            tB1 = VarDic("BrgSou")
            tB2 = VarDic("BrgEas")
            tDD = 180.0 - UseAzi
        ElseIf UseAzi >= 270.0 Then
            tB1 = VarDic("BrgNor")
            tB2 = VarDic("BrgWes")
            tDD = 360.0 - UseAzi
        Else
            tB1 = VarDic("BrgSou")
            tB2 = VarDic("BrgWes")
            tDD = UseAzi - 180.0
        End If

        Dim tDeg As String
        Dim tMin As String
        Dim tSec As String

        With Dd2DmsData(tDD, NumDec)

            ' When bearings are to be written as words, each part is converted to an Integer and
            ' then passed to NumberAsText; otherwise the parts are used as given.
            If VarDic("WrdBrg") = False Then
                tDeg = .Degrees
                tMin = .Minutes
                tSec = .Seconds
            Else
                tDeg = NumberAsText(Format(CType(.Degrees, Integer), "0"), "")
                tMin = NumberAsText(Format(CType(.Minutes, Integer), "0"), "")
                tSec = NumberAsText(Format(CType(.Seconds, Integer), "0"), "")
            End If

        End With

        RtnStr = tB1 & tDeg & VarDic("BrgDeg") & tMin & VarDic("BrgMin") & tSec & VarDic("BrgSec") & tB2
        ' %%d is the CAD degree-symbol code and is swapped for a real degree sign.
        RtnStr = RtnStr.Replace("%%d", "°")

        ' When the override is on, an exact main-direction azimuth replaces the whole bearing with
        ' a plain English word.
        If VarDic("CrdOvr") = True Then
            Select Case UseAzi
                Case 0.0 : RtnStr = "North"
                Case 90.0 : RtnStr = "East"
                Case 180.0 : RtnStr = "South"
                Case 270.0 : RtnStr = "West"
                Case 360.0 : RtnStr = "North"
            End Select
        End If

        Return RtnStr

    End Function

    ''' <summary>
    ''' Produces the same degree, minute and second text as SpecBearing but with no quadrant
    ''' letters, for angles that are not bearings.
    ''' </summary>
    Private Function SpecDmsAng(ByVal UseAng As Double, ByVal NumDec As Integer) As String

        With Dd2DmsData(UseAng, NumDec)

            Dim tDeg As String
            Dim tMin As String
            Dim tSec As String

            If VarDic("WrdBrg") = False Then
                tDeg = .Degrees
                tMin = .Minutes
                tSec = .Seconds
            Else
                tDeg = NumberAsText(Format(CType(.Degrees, Integer), "0"), "")
                tMin = NumberAsText(Format(CType(.Minutes, Integer), "0"), "")
                tSec = NumberAsText(Format(CType(.Seconds, Integer), "0"), "")
            End If

            Return tDeg & VarDic("BrgDeg") & tMin & VarDic("BrgMin") & tSec & VarDic("BrgSec")

        End With

    End Function

    ''' <summary>
    ''' Without words, the value is only formatted with FmtStr. With words, the formatted number is
    ''' spelled out either as a whole or, when hundredths wording is on, as two parts joined by "and
    ''' … Hundredths".
    ''' </summary>
    Private Function SpecFormat(ByVal UseDis As Double, ByVal FmtStr As String, ByVal UseWds As Boolean) As String

        Dim RtnStr As String = ""

        If UseWds = True Then

            Dim tDis As String = Format(UseDis, FmtStr)

            If VarDic("HunWds") = False Then

                RtnStr = NumberAsText(tDis, "")

            Else

                ' Splitting on the period requires FmtStr to produce a decimal point; otherwise
                ' Item(1) does not exist and an exception is thrown. For example, "123.45" splits
                ' into "123" and "45".
                Dim StrArr As New List(Of String)(tDis.Split("."c))

                Dim tAft As String = NumberAsText(StrArr.Item(0), "").Trim
                Dim tFor As String = NumberAsText(StrArr.Item(1), "").Trim

                RtnStr = tAft & " and " & tFor & " Hundredths"

            End If

        Else

            RtnStr = Format(UseDis, FmtStr)

        End If

        ' Strips one trailing period, so "150." becomes "150".
        If RtnStr.EndsWith(".") = True Then RtnStr = Strings.Mid(RtnStr, 1, RtnStr.Length - 1)

        Return RtnStr

    End Function
#End Region

#Region " RTF Controls "
    Private Sub FntNam_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FntNam.SelectedIndexChanged

        If IsInit = True Then Exit Sub

        RtfFontChange()

    End Sub

    Private Sub FntSiz_TextChanged(sender As Object, e As EventArgs) Handles FntSiz.TextChanged

        If IsInit = True Then Exit Sub

        RtfFontChange()

    End Sub

    ''' <summary>
    ''' An empty size box is ignored. An invalid size makes the Font constructor throw
    ''' ArgumentException, which is shown as a message. The new font applies to the whole box and
    ''' keeps the current selection's style.
    ''' </summary>
    Private Sub RtfFontChange()

        If FntSiz.Text.Length = 0 Then Exit Sub

        Try
            RtfBox.Font = New System.Drawing.Font(FntNam.Text, ToSingle(FntSiz.Text), RtfBox.SelectionFont.Style)
        Catch ex As ArgumentException
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            RtfBox.Focus()
        End Try

    End Sub

    Private Sub RtfCen_Click(sender As Object, e As EventArgs) Handles TbrCen.Click

        RtfBox.SelectionAlignment = HorizontalAlignment.Center

    End Sub

    Private Sub RtfLft_Click(sender As Object, e As EventArgs) Handles TbrLft.Click

        RtfBox.SelectionAlignment = HorizontalAlignment.Left

    End Sub

    Private Sub RtfRgt_Click(sender As Object, e As EventArgs) Handles TbrRgt.Click

        RtfBox.SelectionAlignment = HorizontalAlignment.Right

    End Sub

    Private Sub FntBld_Click(sender As Object, e As EventArgs) Handles TbrBld.Click

        RtbChangeStyle(FontStyle.Bold)

    End Sub

    Private Sub RtfBul_Click(sender As Object, e As EventArgs) Handles TbrBul.Click

        ' Equals(False) is True when bullets are off, so each click flips the state.
        RtfBox.SelectionBullet = RtfBox.SelectionBullet.Equals(False)

    End Sub

    ''' <summary>
    ''' Xor toggles only the requested style bit and keeps the others. Nothing happens when the
    ''' selection mixes fonts, because SelectionFont is then Nothing.
    ''' </summary>
    Private Sub RtbChangeStyle(ByVal fs As System.Drawing.FontStyle)

        If RtfBox.SelectionFont Is Nothing Then Exit Sub
        RtfBox.SelectionFont = New System.Drawing.Font(RtfBox.SelectionFont.Name, RtfBox.SelectionFont.Size, RtfBox.SelectionFont.Style Xor fs)

    End Sub

    Private Sub RtfFil_Click(sender As Object, e As EventArgs) Handles RtfFil.Click

        Using ClrDlg As New ColorDialog

            If ClrDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                RtfBox.SelectionBackColor = ClrDlg.Color
            End If

        End Using

    End Sub

    Private Sub RtfInd_Click(sender As Object, e As EventArgs) Handles TbrInd.Click

        ' SelectionIndent is measured in pixels, so each click moves the selection by one pixel.
        RtfBox.SelectionIndent += 1

    End Sub

    Private Sub RtfIta_Click(sender As Object, e As EventArgs) Handles TbrIta.Click

        RtbChangeStyle(FontStyle.Italic)

    End Sub

    Private Sub RtfOut_Click(sender As Object, e As EventArgs) Handles TbrOut.Click

        RtfBox.SelectionIndent -= 1

    End Sub

    Private Sub RtfTxt_Click(sender As Object, e As EventArgs) Handles RtfTxt.Click

        Using ClrDlg As New ColorDialog

            If ClrDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                RtfBox.SelectionColor = ClrDlg.Color

            End If

        End Using

    End Sub

    Private Sub RtfUnd_Click(sender As Object, e As EventArgs) Handles TbrUdl.Click

        RtbChangeStyle(FontStyle.Underline)

    End Sub
#End Region

#Region " Tool Buttons "
    Private Sub TbrAcd_Click(sender As Object, e As EventArgs) Handles TbrAcd.Click

        SupExtRichTextBox.SendToMtext(RtfBox)

    End Sub

    Private Sub TbrBro_Click(sender As Object, e As EventArgs) Handles TbrBro.Click

        GenRichTextBox.SendToBrowser(RtfBox)

    End Sub

    Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click

        RtfBox.Copy()
        RtfBox.Focus()

    End Sub

    Private Sub TbrCut_Click(sender As Object, e As EventArgs) Handles TbrCut.Click

        RtfBox.Cut()
        RtfBox.Focus()

    End Sub

    Private Sub TbrFnd_Click(sender As Object, e As EventArgs) Handles TbrFnd.Click

        GenRichTextBox.FindDialog(RtfBox)

    End Sub

    ''' <summary>
    ''' The image is inserted by putting it on the clipboard and pasting it as a bitmap, which
    ''' replaces the user's clipboard contents. The .pcx entry appears only as its own filter
    ''' option, not in the combined list.
    ''' </summary>
    Private Sub TbrImg_Click(sender As Object, e As EventArgs) Handles TbrImg.Click

        Dim TmpDlg As New System.Windows.Forms.OpenFileDialog

        TmpDlg.Filter = "All Supported Images|*.jpg;*.bmp;*.emf;*.gif;*.png;*.tif|Joint Photographic Experts Group (*.jpg)|*.jpg|CompuServe Gif (*.gif)|*.gif|Portable Network Graphics (*.png)|*.png|Tagged Image File (*.tif)|*.tif|Enhanced Metafile (*.emf)|*.emf|ZSoft PaintBrush (*.pcx)|*.pcx|Windows Bitmap (*.bmp)|*.bmp"
        TmpDlg.Title = "Insert Image File"
        If TmpDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim ImgFil As String : ImgFil = TmpDlg.FileName

            If GenStrings.IsValid(ImgFil) Then

                Try
                    Using Img As Drawing.Image = Drawing.Image.FromFile(ImgFil)
                        ' True keeps the data on the clipboard after the image is disposed at the
                        ' end of the Using block.
                        Clipboard.SetDataObject(Img, True)
                        Dim frmt As System.Windows.Forms.DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                        If RtfBox.CanPaste(frmt) Then RtfBox.Paste(frmt)
                    End Using
                Catch ex As Exception
                    MessageBox.Show("Unable to insert image format selected.", Text, MessageBoxButtons.OK)
                End Try

            End If

        End If

    End Sub

    Private Sub TbrNew_Click(sender As Object, e As EventArgs) Handles TbrNew.Click

        RtfBox.ResetText()

    End Sub

    Private Sub TbrOpn_Click(sender As Object, e As EventArgs) Handles TbrOpn.Click

        Dim TmpDlg As New System.Windows.Forms.OpenFileDialog

        TmpDlg.Filter = "All Supported Formats|*.htm;*.rtf;*.txt|Hypertext Markup Language (*.htm)|*.htm|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt"
        TmpDlg.Title = "Open Document"
        ' FilterIndex is 1-based, so 3 preselects the Rich Text option.
        TmpDlg.FilterIndex = 3
        If TmpDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The extension is compared in upper case. Any other extension, such as .html, loads
            ' nothing.
            Select Case IO.Path.GetExtension(TmpDlg.FileName).ToUpper

                Case ".HTM" : GenRichTextBox.SetHtml(RtfBox, IO.File.ReadAllText(TmpDlg.FileName))
                Case ".RTF" : RtfBox.LoadFile(TmpDlg.FileName, RichTextBoxStreamType.RichText)
                Case ".TXT" : RtfBox.LoadFile(TmpDlg.FileName, RichTextBoxStreamType.PlainText)

            End Select

        End If

        RtfBox.Focus()

    End Sub

    Private Sub TbrPst_Click(sender As Object, e As EventArgs) Handles TbrPst.Click

        RtfBox.Paste()
        RtfBox.Focus()

    End Sub

    Private Sub TbrRed_Click(sender As Object, e As EventArgs) Handles TbrRed.Click

        RtfBox.Redo()
        RtfBox.Focus()

    End Sub

    Private Sub TbrRev_Click(sender As Object, e As EventArgs) Handles TbrRev.Click

        ' Reversal runs only when the editor holds text. It reverses the boundary's vertex order
        ' and rebuilds the whole description, so manual edits are replaced.
        If RtfBox.Text.Length > 0 Then

            Using dMyTrans As Transaction = ActDbs.TransactionManager.StartTransaction

                If BndPln IsNot Nothing Then
                    If BndPln.NumberOfVertices > 0 Then
                        SupExtPolyline.Reverse(BndPln)
                        ProcessPair()
                    End If
                End If

            End Using

        Else

            MsgBox("Nothing to Reverse", MsgBoxStyle.Information, Text)

        End If

    End Sub

    Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click

        Dim SavDlg As New SaveFileDialog

        SavDlg.Filter = "Hypertext Markup Language (*.htm)|*.htm|Rich Text Format (*.rtf)|*.rtf|Plain Text Format (*.txt)|*.txt"
        ' FilterIndex 2 preselects Rich Text. The saved format follows the typed extension, and
        ' other extensions save nothing.
        SavDlg.FilterIndex = 2
        SavDlg.Title = "Save Document"
        If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

            Select Case IO.Path.GetExtension(SavDlg.FileName).ToUpper

                Case ".HTM" : My.Computer.FileSystem.WriteAllText(SavDlg.FileName, GenRichTextBox.GetHtml(RtfBox), False)
                Case ".RTF" : RtfBox.SaveFile(SavDlg.FileName, RichTextBoxStreamType.RichText)
                Case ".TXT" : RtfBox.SaveFile(SavDlg.FileName, RichTextBoxStreamType.PlainText)

            End Select

        End If

        RtfBox.Focus()

    End Sub

    Private Sub TbrSel_Click(sender As Object, e As EventArgs) Handles TbrExt.Click

        RtfBox.Select(0, RtfBox.TextLength)
        RtfBox.Focus()

    End Sub

    Private Sub TbrSpk_Click(sender As Object, e As EventArgs) Handles TbrWav.Click

        ' Only the plain text is spoken; formatting is dropped and the speech goes to the chosen
        ' wave file.
        Dim SpkStr As String = RtfBox.Text

        If GenStrings.IsValid(SpkStr) = True Then

            Using SavDlg As New SaveFileDialog

                SavDlg.Filter = "Wave Audio Files (*.wav)|*.wav"
                SavDlg.Title = "Specify Audio File"
                If SavDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Speak(SpkStr, SavDlg.FileName)
                End If

            End Using

        End If

    End Sub

    Private Sub TbrTxt_Click(sender As Object, e As EventArgs) Handles TbrTxt.Click

        ' The form is hidden so the user can pick in the drawing, and it is shown again afterwards
        ' whatever the result.
        FormHide(ActEdt, Me, False)

        Dim [tO] As New PromptEntityOptions("DS> " & "Select Annotation Object:")
        [tO].SetRejectMessage("Selection Error !!!")

        ' AddAllowed restricts which entity types the prompt accepts; other picks show the reject
        ' message.
        SupExtEntity.AddAllowed([tO])

        Dim tR As PromptEntityResult = ActEdt.GetEntity([tO])

        If tR.Status = PromptStatus.OK Then

            Using UndTrn As Transaction = ActDbs.TransactionManager.StartTransaction

                Dim NewEnt As Entity : NewEnt = tR.ObjectId.GetObject(OpenMode.ForRead)

                If SupExtEntity.HasText(NewEnt) = True Then
                    Dim tSnx As String = SupExtEntity.GetText(NewEnt, True)
                    If tSnx.Length > 0 Then
                        ' The text is inserted at the caret by way of the clipboard, which
                        ' overwrites the clipboard's previous contents.
                        My.Computer.Clipboard.SetText(tSnx)
                        RtfBox.Paste()
                    End If
                End If

            End Using

        End If

        FormShow(ActEdt, Me, False)

    End Sub

    Private Sub TbrUnd_Click(sender As Object, e As EventArgs) Handles TbrUnd.Click

        RtfBox.Undo()
        RtfBox.Focus()

    End Sub
#End Region

End Class
