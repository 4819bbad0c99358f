' A dialog that takes two known parts of a curve and fills in all the others. Picking a pair in
' CmdLst locks every box and then unlocks only the two boxes named by that pair. Clicking CalVal
' runs CalcAll, which turns the pair into a two-letter code and two numbers and builds an
' ExtCurveX from them. If that object reports a solution, every part is written back to its box
' and to the short labels on the picture. Load must run first: it fills the list, applies the dark
' theme and sets FilCol, which colors the boxes unlocked later.
Option Strict Off
Option Explicit On

Imports DotNetSupp
Imports DotNetSupp.GenConvert
Imports DotNetSupp.GenFormat
Imports DotNetSupp.GenForms

Public Class CrvCalcDia

    ''' <summary>
    ''' Key handed to the help viewer when ShoHlp is clicked.
    ''' </summary>
    Dim ObjKey As String = "CrvCalDia"
    ''' <summary>
    ''' Background for boxes the selection handler unlocks; Load changes it to black under the dark
    ''' theme so those boxes match the form.
    ''' </summary>
    Dim FilCol As Color = SystemColors.Window

    Private Sub CalcAll()


        Dim cmdstr As String = ""
        Dim cmdval As Double = 0.0
        Dim defval As Double = 0.0

        ' The first letter of each code names the field read into cmdval and the second the field
        ' read into defval, so "Radius, Chord" becomes "CR" with the chord as cmdval. If nothing
        ' is selected, no case matches and an empty code with two zeros is passed on.
        Select Case CmdLst.Text
            Case "Bulge, Chord"
                cmdstr = "BC"
                cmdval = GenStrings.ToDouble(BulFac.Text)
                defval = GenStrings.ToDouble(ChdLen.Text)
            Case "Delta, Chord"
                cmdstr = "CD"
                cmdval = GenStrings.ToDouble(ChdLen.Text)
                defval = GenStrings.ToDouble(DelAng.Text)
            Case "Delta, Radius"
                cmdstr = "DR"
                cmdval = GenStrings.ToDouble(DelAng.Text)
                defval = GenStrings.ToDouble(RadDis.Text)
            Case "Delta, Length"
                cmdstr = "DL"
                cmdval = GenStrings.ToDouble(DelAng.Text)
                defval = GenStrings.ToDouble(ArcLen.Text)
            Case "Delta, Tangent"
                cmdstr = "DT"
                cmdval = GenStrings.ToDouble(DelAng.Text)
                defval = GenStrings.ToDouble(TanDis.Text)
            Case "Radius, Chord"
                cmdstr = "CR"
                cmdval = GenStrings.ToDouble(ChdLen.Text)
                defval = GenStrings.ToDouble(RadDis.Text)
            Case "Radius, Length"
                cmdstr = "LR"
                cmdval = GenStrings.ToDouble(ArcLen.Text)
                defval = GenStrings.ToDouble(RadDis.Text)
            Case "Radius, Tangent"
                cmdstr = "RT"
                cmdval = GenStrings.ToDouble(RadDis.Text)
                defval = GenStrings.ToDouble(TanDis.Text)
        End Select

        ' Results are read back only when CrvSol is true; otherwise every box keeps what the user
        ' typed.
        Dim TmpCrv As New ExtCurveX(cmdstr, cmdval, defval)

        If TmpCrv.CrvSol Then

            ' Each value goes to its box at eight decimals, which overwrites the inputs too, and
            ' to its picture label with a letter prefix at three; in an en-US culture a radius of
            ' 1234.5 shows as 1,234.50000000 and R=1,234.500.
            ArcLen.Text = TmpCrv.ArcLen.ToString("n8")
            LabLen.Text = "L=" & TmpCrv.ArcLen.ToString("n3")
            BulFac.Text = Format(TmpCrv.BulFac, FormatStr(12, False))
            ChdLen.Text = TmpCrv.ChdDis.ToString("n8")
            LabChd.Text = "C=" & TmpCrv.ChdDis.ToString("n3")
            ' The delta is kept in decimal degrees in DelAng, while DelDms and the label show it
            ' through Dd2Dms in degrees, minutes and seconds.
            DelAng.Text = TmpCrv.TotDeg.ToString("n8")
            LabAng.Text = "D=" & Dd2Dms(TmpCrv.TotDeg, 0)
            DelDms.Text = Dd2Dms(TmpCrv.TotDeg, 0)
            DegCrv.Text = Dd2Dms(TmpCrv.DegCrv, 0)
            ExtDis.Text = TmpCrv.ExtDis.ToString("n8")
            LabDel.Text = "E=" & TmpCrv.ExtDis.ToString("n3")
            MidOrd.Text = TmpCrv.MidOrd.ToString("n8")
            LabMid.Text = "M=" & TmpCrv.MidOrd.ToString("n3")
            RadDis.Text = TmpCrv.Radius.ToString("n8")
            LabRad.Text = "R=" & TmpCrv.Radius.ToString("n3")
            TanDis.Text = TmpCrv.TanLen.ToString("n8")
            LabTan.Text = "T=" & TmpCrv.TanLen.ToString("n3")
            SecAre.Text = TmpCrv.SecAre.ToString("n8")
            SegAre.Text = TmpCrv.SegAre.ToString("n8")

        End If

    End Sub

    Private Sub CalVal_Click(sender As Object, e As EventArgs) Handles CalVal.Click

        CalcAll()

    End Sub

    ''' <summary>
    ''' Each word in the chosen text unlocks its own box after DoGray, so "Delta, Length" leaves
    ''' only DelAng and ArcLen editable.
    ''' </summary>
    Private Sub CmdLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmdLst.SelectedIndexChanged

        DoGray()

        If CmdLst.Text.Contains("Bulge") Then
            BulFac.ReadOnly = False
            BulFac.TabStop = True
            BulFac.BackColor = FilCol
        End If
        If CmdLst.Text.Contains("Chord") Then
            ChdLen.ReadOnly = False
            ChdLen.TabStop = True
            ChdLen.BackColor = FilCol
        End If
        If CmdLst.Text.Contains("Delta") Then
            DelAng.ReadOnly = False
            DelAng.TabStop = True
            DelAng.BackColor = FilCol
        End If
        If CmdLst.Text.Contains("Length") Then
            ArcLen.ReadOnly = False
            ArcLen.TabStop = True
            ArcLen.BackColor = FilCol
        End If
        If CmdLst.Text.Contains("Radius") Then
            RadDis.ReadOnly = False
            RadDis.TabStop = True
            RadDis.BackColor = FilCol
        End If
        If CmdLst.Text.Contains("Tangent") Then
            TanDis.ReadOnly = False
            TanDis.TabStop = True
            TanDis.BackColor = FilCol
        End If

    End Sub

    ''' <summary>
    ''' Bound to EntDms, not DelDms; the typed DDD.MMSS value is stored in DelAng as decimal degrees
    ''' only when IsValid accepts it, so cancelling leaves DelAng unchanged.
    ''' </summary>
    Private Sub DelDms_Click(sender As Object, e As EventArgs) Handles EntDms.Click

        Dim DMS As String = InputBox("Enter delta angle in DDD.MMSS format:" _
                                     , Text, [DefaultResponse]:="")
        If GenStrings.IsValid(DMS) Then DelAng.Text = Format(Dms2DD(DMS), FormatStr(8, False))

    End Sub

    ''' <summary>
    ''' Puts every listed box back to read-only, out of the tab order and in the form's color;
    ''' DelDms is never unlocked again by the selection handler.
    ''' </summary>
    Private Sub DoGray()

        ArcLen.ReadOnly = True
        ArcLen.TabStop = False
        ArcLen.BackColor = Me.BackColor

        BulFac.ReadOnly = True
        BulFac.TabStop = False
        BulFac.BackColor = Me.BackColor

        ChdLen.ReadOnly = True
        ChdLen.TabStop = False
        ChdLen.BackColor = Me.BackColor

        DelAng.ReadOnly = True
        DelAng.TabStop = False
        DelAng.BackColor = Me.BackColor

        SegAre.ReadOnly = True
        SegAre.TabStop = False
        SegAre.BackColor = Me.BackColor

        ExtDis.ReadOnly = True
        ExtDis.TabStop = False
        ExtDis.BackColor = Me.BackColor

        MidOrd.ReadOnly = True
        MidOrd.TabStop = False
        MidOrd.BackColor = Me.BackColor

        RadDis.ReadOnly = True
        RadDis.TabStop = False
        RadDis.BackColor = Me.BackColor

        TanDis.ReadOnly = True
        TanDis.TabStop = False
        TanDis.BackColor = Me.BackColor

        DelDms.ReadOnly = True
        DelDms.TabStop = False
        DelDms.BackColor = Me.BackColor

    End Sub

    ''' <summary>
    ''' Because Load sets KeyPreview, Escape closes the dialog even when a text box has focus.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then

            SetDark(Me, AppSupport.AppUseBlu)

            ' The first three rows negate red, green and blue and the last row adds one to each,
            ' so every channel c becomes 1 - c (0.8 becomes 0.2) while alpha is kept.
            Dim ColMat As New Imaging.ColorMatrix(New Single()() _
            {New Single() {-1, 0, 0, 0, 0},
             New Single() {0, -1, 0, 0, 0},
             New Single() {0, 0, -1, 0, 0},
             New Single() {0, 0, 0, 1, 0},
             New Single() {1, 1, 1, 0, 1}})

            ' The inverted picture is drawn into a new bitmap of the same size, and a clone
            ' becomes the background so NewBit can be disposed afterward.
            Dim NewBit As New Bitmap(CrvVue.InitialImage.Width, CrvVue.InitialImage.Height)
            Using gr As Graphics = Graphics.FromImage(NewBit)
                Dim Att As New Imaging.ImageAttributes
                Att.SetColorMatrix(ColMat)
                gr.DrawImage(CrvVue.InitialImage, New Rectangle(0, 0, CrvVue.InitialImage.Width, CrvVue.InitialImage.Height),
                             0, 0, CrvVue.InitialImage.Width, CrvVue.InitialImage.Height, GraphicsUnit.Pixel, Att)
                CrvVue.BackColor = Color.Black
                CrvVue.BackgroundImageLayout = ImageLayout.Center
                CrvVue.BackgroundImage = CType(NewBit.Clone, Image)
                Att.Dispose()

            End Using
            NewBit.Dispose()


            ' The picture labels get a black back and a light-blue text to sit on the inverted
            ' image.
            LabLen.BackColor = Color.Black
            LabLen.ForeColor = Color.LightSkyBlue
            LabChd.BackColor = Color.Black
            LabChd.ForeColor = Color.LightSkyBlue
            LabAng.BackColor = Color.Black
            LabAng.ForeColor = Color.LightSkyBlue
            LabDel.BackColor = Color.Black
            LabDel.ForeColor = Color.LightSkyBlue
            LabMid.BackColor = Color.Black
            LabMid.ForeColor = Color.LightSkyBlue
            LabRad.BackColor = Color.Black
            LabRad.ForeColor = Color.LightSkyBlue
            LabTan.BackColor = Color.Black
            LabTan.ForeColor = Color.LightSkyBlue

            ' Set before DoGray and any selection, so boxes unlocked later get the dark fill.
            FilCol = Color.Black

        End If

        If Not Diagnostics.Debugger.IsAttached() Then Text = "MapWorks " & Text

        ' These texts must match the Case strings in CalcAll and the words tested in the selection
        ' handler.
        CmdLst.Items.Add("Bulge, Chord")
        CmdLst.Items.Add("Delta, Chord")
        CmdLst.Items.Add("Delta, Length")
        CmdLst.Items.Add("Delta, Radius")
        CmdLst.Items.Add("Delta, Tangent")
        CmdLst.Items.Add("Radius, Chord")
        CmdLst.Items.Add("Radius, Length")
        CmdLst.Items.Add("Radius, Tangent")

        KeyPreview = True
        ' All boxes start locked until a pair is chosen.
        DoGray()
        CalVal.Focus()

    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub


End Class
