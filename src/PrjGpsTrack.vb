Option Explicit On

#Region " Imports "

Imports System.IO.Ports
Imports System.Math

Imports DotNetSupp

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.Runtime
Imports IntelliCAD.ApplicationServices
Imports Application = IntelliCAD.ApplicationServices.Core.Application

#End Region

''' <summary>
''' Dockable panel that reads position sentences from a serial GPS receiver, draws the current
''' location, and feeds the guidance, marker, track, alignment and surface sections from the same
''' fix.
''' </summary>
Public Class PrjGpsTrack
#Region " Constructor "

#Region " Declarations "

    Private DwgSys As String = ""               '*** Drawing Coordinate System
    ''' <summary>
    ''' Position at the previous guidance tick; the next tick uses it as the back point for the turn
    ''' angle.
    ''' </summary>
    Private LstPnt As Point3d = Nothing         '*** Last Target Location
    ''' <summary>
    ''' Holds the default value until the first usable sentence arrives, and returns to it on
    ''' disconnect.
    ''' </summary>
    Private CurPnt As Point3d = Nothing         '*** Current GPS Location
    Private FrmOpn As Date = Now                '*** When Form Opened
    Private LstTim As Date = Now                '*** Last Antenna Time
    Private LstSat As Integer = 0               '*** Satellites Used
    Private WasUpd As Boolean = False           '*** GPS Updated

    Private GuiTar As Point3d = Nothing         '*** Guidance Target
    Private TrkAct As Boolean = False           '*** Track Recording Active
    Private TrkLst As New List(Of Point3d)      '*** Track Recording Locations
    Private AliInf As Alignments.AlignInfo = Nothing '*** Alignment Information
    ''' <summary>
    ''' The same key names the registry section for saved options and the help topic.
    ''' </summary>
    Private ObjKey As String = "PrjGpsTrk"      '*** Object Registry Key

#End Region

    Sub New()

        '*****************************************************
        '*** This call is required by the Windows Form Designer.
        '*****************************************************

        InitializeComponent()

    End Sub

#End Region

#Region " Alignment Events "

    Private Sub AliLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles AliLst.SelectedIndexChanged

        ' Only read here, so the transaction is never committed; disposing it aborts it.
        Using ActDbs.TransactionManager.StartTransaction

            AliInf = Alignments.GetInfo(AliLst.Text)

        End Using

    End Sub

    Private Sub AliPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles AliPik.Click

        Dim PntOpt As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Select Alignment: ")

        PntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")

        Dim PntRes As IntelliCAD.EditorInput.PromptEntityResult = ActEdt.GetEntity(PntOpt)

        Select Case PntRes.Status
            Case IntelliCAD.EditorInput.PromptStatus.OK

                Dim EntOid As ObjectId = PntRes.ObjectId

                Using ActDbs.TransactionManager.StartTransaction

                    AliInf = Alignments.GetInfo(EntOid)

                    If AliInf.HorOid.IsValid Then
                        ' Setting the text selects the matching list item, which raises
                        ' SelectedIndexChanged and reloads AliInf by name.
                        AliLst.Text = AliInf.AliNam
                        EchoString(ActEdt, "DS> Alignment: " & AliInf.AliNam & " (" & _
                                         AliInf.BegSta.ToString("0.00") & " > " & AliInf.EndSta.ToString("0.00") & ")", True)
                    End If

                End Using

        End Select

    End Sub

    Private Sub AliTog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles AliTog.CheckedChanged

        AliFrm.Visible = AliTog.Checked

    End Sub

#End Region

#Region " Connection Events "

    Private Sub ComLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles ComLst.SelectedIndexChanged

        ' Any selected port enables connecting; the port is only tested when Open is called.
        If Me.ComLst.SelectedIndex > -1 Then GpsAct.Enabled = True

    End Sub

    Private Sub DocActivated(ByVal sender As Object, ByVal e As DocumentCollectionEventArgs)

        Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction

            ' This runs from a document event outside a command, so the document is locked before
            ' anything is read.
            Using Application.DocumentManager.MdiActiveDocument.LockDocument

                REM *** Update Drawing Coordinate System Name
                DwgSys = Project.DwgCodeGet

                REM *** Update Alignment List
                AliLst.Items.Clear()

                AliSta.Text = ""
                AliOfs.Text = ""

                For Each AliNam As String In Alignments.GetList
                    AliLst.Items.Add(AliNam)
                Next

                REM *** Update Surface List
                SurGrd.Rows.Clear()

                REM *** Update Surface Model List
                For Each Sid As String In SupExtDictionary.KeyList(Surfaces.GetNameDict)
                    ' Every surface starts checked, so elevation lookups cover all surfaces until
                    ' a row is unchecked.
                    SurGrd.Rows.Add({True, Sid, 0.0, 0.0})
                Next

                ' Clears the current cell so no row shows as selected after the reload.
                SurGrd.CurrentCell = Nothing

                REM *** Commit Changes
                Trn.Commit()

            End Using

        End Using

    End Sub

    Private Sub GpsAct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles GpsAct.Click

        '*****************************************************
        '*** Connect or Disconnect GPS Device
        '*****************************************************
        If CStr(GpsAct.Tag) <> "1" Then

            '*** Validate Drawing Coordinate System Setup
            If GenStrings.IsValid(DwgSys) Then

                ' DwgSys is loaded from the drawing in DocActivated, and connecting is refused
                ' while it is not valid.
                Me.Cursor = Cursors.WaitCursor : DoEvents()

                '*** Close Serial Port
                Try

                    ' Closing first lets a new port or baud rate take effect when the panel is
                    ' already connected.
                    GpsSer.Close()

                    '*** Attempt to Connect and Use Port
                    GpsSer.PortName = ComLst.Text
                    GpsSer.BaudRate = GenStrings.ToInteger(BauRat.Text)
                    GpsSer.Open()

                    ' Image keys are matched without regard to case, so "StopBlack" finds the
                    ' "stopblack" image.
                    GpsAct.Image = ImgLst.Images.Item("StopBlack")
                    TooTip.SetToolTip(GpsAct, "Stop GPS Tracking")

                    REM *** Start Reading from Device
                    GpsTim.Enabled = True

                    ' The tag is compared as the string "1". It starts as "PLAY", so the first
                    ' click always connects.
                    GpsAct.Tag = 1

                Catch ex As Exception

                    MessageBox.Show(ex.Message, ComLst.Text)

                End Try

                Me.Cursor = Cursors.Default : DoEvents()

            Else

                MsgBox("Current Drawing System Not Assigned!")

            End If

        Else

            GpsAct.Image = ImgLst.Images.Item("PlayBlack")
            TooTip.SetToolTip(GpsAct, "Start GPS Tracking")

            REM *** Stop Reading from Device
            GpsTim.Enabled = False

            REM *** Reset Reference Location
            CurPnt = Nothing

            REM *** Clear Drawing Image
            DrawClear(ActEdt)

            GpsAct.Tag = 0

            REM *** Close Serial Port
            GpsSer.Close()

        End If

    End Sub

    Private Sub GpsTim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GpsTim.Tick

        REM *** Exit Function if No Current Drawing
        If Application.DocumentManager.Count = 0 Then Exit Sub

        REM *** Exit Function if Serial Port is Disconnected
        If Not GpsSer.IsOpen() Then Exit Sub

        '*****************************************************
        '*** National Marine Electronics Association Codes
        'GPGGA - Fix Information
        'GPGSA - Overall Satellite Data
        'GPGSV - Detailed Satellite Data
        'GPRMC - Minimum Recomeneded Data
        '*****************************************************
        Dim ReaStr() As String = GpsSer.ReadExisting().Split("$")

        ' ReadExisting returns whatever is buffered, so the first piece can be the tail of a
        ' sentence from the last tick. A sentence cut off at the end is split across two ticks and
        ' never parsed.
        For TxtInd As Integer = 0 To ReaStr.Length - 1

            REM *** Get SubString Value
            Dim SvrStr As String = ReaStr(TxtInd)

            REM *** Validate SubString Length
            If SvrStr.Length <= 0 Then Continue For

            REM *** Get ValueString for Node
            Dim GpsStr() As String = SvrStr.Split(",")

            ' A GGA sentence yields exactly 15 comma fields, the last holding the checksum. A
            ' piece with any other count is skipped.
            If GpsStr(0) = "GPGGA" And GpsStr.Length = 15 Then

                ' Without a fix the receiver sends empty latitude and longitude fields, and such
                ' sentences are ignored.
                If (GpsStr(2).Length + GpsStr(4).Length) > 0 Then

                    REM *** GPS Latitude
                    Dim LatPos As Integer = GpsStr(2).IndexOf(".")
                    ' Degrees are every digit before the last two digits ahead of the decimal
                    ' point. For example, "4807.038" gives 48 + 7.038 / 60 = 48.1173.
                    Dim LatDeg As String = GpsStr(2).Substring(0, LatPos - 2)
                    Dim LatMin As String = GpsStr(2).Substring(LatPos - 2)

                    Dim LatTmp As Double = CDbl(LatDeg) + (CDbl(LatMin) / 60)
                    ' Only "N" gives a positive latitude; any other hemisphere letter, including
                    ' an empty one, makes it negative.
                    Dim LatVal As Double = CDbl(IIf(GpsStr(3) = "N", Abs(LatTmp), -Abs(LatTmp)))

                    REM *** GPS Longitude
                    Dim LonPos As Integer = GpsStr(4).IndexOf(".")
                    ' The same split handles the three-digit degrees of longitude. For example,
                    ' "01131.000" gives 11 + 31 / 60 = 11.5167.
                    Dim LonDeg As String = GpsStr(4).Substring(0, LonPos - 2)
                    Dim LonMin As String = GpsStr(4).Substring(LonPos - 2)

                    Dim LonTmp As Double = CDbl(LonDeg) + (CDbl(LonMin) / 60)
                    ' Only "E" gives a positive longitude; everything else is treated as west.
                    Dim LonVal As Double = CDbl(IIf(GpsStr(5) = "E", Abs(LonTmp), -Abs(LonTmp)))

                    REM *** GPS Elevation
                    Dim GpsElv As Double = GenStrings.ToDouble(GpsStr(9))

                    REM *** Update Data Labels
                    LatTxt.Text = GenFormat.FmtDmsAng(LatVal, 2)
                    LonTxt.Text = GenFormat.FmtDmsAng(LonVal, 2)
                    AltTxt.Text = GpsElv.ToString("0.0")

                    REM *** Update Current Satellites Used
                    LstSat = GenStrings.ToInteger(GpsStr(7))

                    REM *** Update Current Screen Point
                    Dim ScrPnt As New Point3d(LonVal, LatVal, GpsElv)

                    REM *** Update Current Drawing Point
                    CurPnt = Project.FromLatLon(ScrPnt, -1)

                    ' The distance is measured against the previous fix, which is stored below
                    ' after every sentence. Redrawing, track points, station and surface updates
                    ' happen only when a single step exceeds 0.1 drawing units, so slower drift
                    ' never triggers them.
                    If SupExtMath.Distance(AppSupport.AppLstGps, CurPnt, False) > 0.1 Then

                        REM *** Clear Current Image
                        DrawClear(ActEdt)

                        NorVal.Text = CurPnt.Y.ToString("0.0")
                        EasVal.Text = CurPnt.X.ToString("0.0")
                        ElvVal.Text = CurPnt.Z.ToString("0.0")

                        REM *** Draw Dot Marker
                        DrawDot(ActEdt, CurPnt, GenStrings.ToInteger(DotSiz.Text))

                        REM *** Record Location in Track Recording
                        If TrkAct Then
                            ' Points are added only on these redraw steps, so a track holds no
                            ' near-duplicates under 0.1 apart.
                            TrkLst.Add(CurPnt)
                            TrkLbl.Text = "(" & TrkLst.Count & ") Points"
                        End If

                        REM *** Get Alignment Station Offset
                        If AliTog.Checked And AliLst.SelectedIndex > -1 Then

                            Using Application.DocumentManager.MdiActiveDocument.LockDocument

                                Using ActDbs.TransactionManager.StartTransaction

                                    REM *** Get Current Alignment Distances
                                    Dim AliDis As Double
                                    Dim AliOfx As Double

                                    ' Northing goes before easting here. The boxes keep their old
                                    ' values when the point cannot be projected onto the
                                    ' alignment.
                                    If Alignments.StationOffset(AliInf.HorOid, CurPnt.Y, CurPnt.X, AliDis, AliOfx) Then
                                        AliSta.Text = AliDis.ToString(MapDefault.AliStaFmt)
                                        AliOfs.Text = AliOfx.ToString("0.00")
                                    End If

                                End Using

                            End Using

                        End If

                        REM *** Get Surface Information
                        If SurTog.Checked And SurGrd.RowCount > 0 Then

                            Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction

                                For SurInd As Integer = 0 To SurGrd.RowCount - 1
                                    ' Column 0 is the checkbox and column 1 the surface name,
                                    ' matching the row layout added in DocActivated.
                                    If SurGrd.Item(0, SurInd).Value = True Then

                                        Dim SurNam As String = SurGrd.Item(1, SurInd).Value
                                        ' Point3d is a structure, so raising the elevation changes
                                        ' this copy and leaves CurPnt as it was.
                                        Dim SurPnt As Point3d = CurPnt

                                        Dim SurElv As Double = Surfaces.ElevAtPoint(SurPnt, SurNam)

                                        ' Results of -32000 or lower are treated as having no
                                        ' elevation for this surface.
                                        If SurElv > -32000 Then
                                            SupExtPoint3d.SetElevAbsolute(SurPnt, SurElv)
                                            SurGrd.Item(2, SurInd).Value = SurPnt.Z
                                            SurGrd.Item(3, SurInd).Value = CurPnt.Z - SurPnt.Z
                                        End If

                                    End If
                                Next

                                REM *** Commit Changes
                                Trn.Commit()

                            End Using

                        End If

                    End If

                    REM *** Save Last Point and Time
                    AppSupport.AppLstGps = CurPnt
                    ' WasUpd tells MasTim to refresh the satellite line once per received fix.
                    WasUpd = True
                    LstTim = Now

                End If

            End If

        Next

    End Sub

#End Region

#Region " Guidance Events "

    Private Sub GuiBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GuiBtn.Click

        REM *** Check Current State
        If Not GuiTim.Enabled Then

            REM *** Check for Valid Guidance Target
            If SupExtPoint3d.IsValid(GuiTar) Then

                REM *** Switch Image
                GuiBtn.Image = ImgLst.Images.Item("StopBlack")
                TooTip.SetToolTip(GuiBtn, "Stop Guidance")

                REM *** Start Guidance
                GuiTim.Enabled = True

            Else

                MsgBox("No Target Picked")

            End If

        Else

            REM *** Switch Image
            GuiBtn.Image = ImgLst.Images.Item("PlayBlack")
            TooTip.SetToolTip(GuiBtn, "Start Guidance")

            REM *** Stop Guidance
            GuiTim.Enabled = False

        End If

    End Sub

    Private Sub GuiPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GuiPik.Click

        ' The panel is disabled while the prompt is active so its buttons cannot start another
        ' action halfway through a pick.
        Me.Enabled = False

        REM *** Activate Application
        AppActivate(Caption(ActEdt))

        Dim PntOpt As New IntelliCAD.EditorInput.PromptPointOptions(vbCrLf & "DS> Pick Target Point: ")

        Dim PntRes As IntelliCAD.EditorInput.PromptPointResult = ActEdt.GetPoint(PntOpt)

        Select Case PntRes.Status
            Case IntelliCAD.EditorInput.PromptStatus.OK

                REM *** Save Target Point
                GuiTar = PntRes.Value

                REM *** Draw Target Point
                DrawTriangle(ActEdt, PntRes.Value, 10)

                REM *** Echo Pick Location
                ActEdt.WriteMessage(GuiTar.ToString & vbCrLf)

        End Select

        Me.Enabled = True

    End Sub

    Private Sub GuiTim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GuiTim.Tick

        REM *** Guidance Timer Tick
        DirDistUpdate(CurPnt, GuiTar, LstPnt, SpkTog.Checked)

        REM *** Save Current Point
        LstPnt = CurPnt

    End Sub

    Private Sub GuiTog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GuiTog.CheckedChanged

        REM *** Show or Hide Guidance Frame
        GuiFrm.Visible = GuiTog.Checked

        REM *** Switch Image
        If GuiTim.Enabled And Not GuiTog.Checked Then
            ' Hiding the guidance frame also stops guidance, so speech never runs with its
            ' controls hidden.
            GuiBtn.Image = ImgLst.Images.Item("PlayBlack")
            TooTip.SetToolTip(GuiBtn, "Start Guidance")

            REM *** Stop Guidance
            GuiTim.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' List values 1 to 25 give intervals of 1000 to 25000 ms; the saved default "5" gives 5000.
    ''' </summary>
    Private Sub GuiUpd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GuiUpd.SelectedIndexChanged

        REM *** Guidance Speak Update Time
        GuiTim.Interval = GenStrings.ToInteger(GuiUpd.Text) * 1000

    End Sub

#End Region

#Region " Project Events "

    Private Sub MainForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) _
             Handles Me.HandleDestroyed

        REM *** Save Form Options
        GenRegistry.RegPutValue("MapWorks", ObjKey, "BauRat", BauRat.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ComPrt", ComLst.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DotSiz", DotSiz.Text)
        ' Checked states are stored as Boolean and read back with CBool at load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GuiTog", GuiTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GuiUpd", GuiUpd.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "MrkTog", MrkTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SpkTog", SpkTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AliTog", AliTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "SurTog", SurTog.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "TrkTog", TrkTog.Checked)

        REM *** Close Serial Port
        GpsTim.Enabled = False
        ' The timer stops before the port closes so no later tick tries to read from it.
        GpsSer.Close()

    End Sub

    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) _
             Handles Me.Disposed

        REM *** Release Callbacks added in MainForm_Load, which runs only once
        RemoveHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        RemoveHandler Application.SystemVariableChanged, AddressOf SysVarChanged

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Dim CtlFrm As Control = Nothing

        If DarkTheme(ActEdt) Then

            CtlFrm = Me
            GenForms.SetDark(CtlFrm, AppSupport.AppUseBlu)

        End If

        If Not Diagnostics.Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        REM *** Update Alignment and Surface List
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.SystemVariableChanged, AddressOf SysVarChanged

        REM *** Round Button Edges
        GpsAct.Region = New System.Drawing.Region(New Rectangle(4, 4, GpsAct.Width - 8, GpsAct.Height - 8))
        ' Each 20 by 20 button keeps a 12 by 12 visible area starting at (4,4), which hides the
        ' button border.
        GuiBtn.Region = New System.Drawing.Region(New Rectangle(4, 4, GuiBtn.Width - 8, GuiBtn.Height - 8))
        TrkBeg.Region = New System.Drawing.Region(New Rectangle(4, 4, TrkBeg.Width - 8, TrkBeg.Height - 8))
        TrkEnd.Region = New System.Drawing.Region(New Rectangle(4, 4, TrkEnd.Width - 8, TrkEnd.Height - 8))

        REM *** Update Alignment, Surface Model List
        DocActivated(Nothing, Nothing)

        REM *** Update Form ComPort Options
        For Each ComNam As String In SerialPort.GetPortNames
            ' Each port name is added as reported, as in "COM3".
            ComLst.Items.Add(ComNam)
        Next

        REM *** Update Form Options
        BauRat.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BauRat", "4800")
        ' The port list is filled first because a DropDownList only accepts text that matches an
        ' item. A saved port that is no longer present leaves nothing selected, and the connect
        ' button stays as it was.
        ComLst.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "ComPrt", "")
        DotSiz.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DotSiz", "10")
        GuiTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "GuiTog", False))
        ' Setting this raises SelectedIndexChanged, which sets the guidance interval before
        ' guidance can start.
        GuiUpd.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "GuiUpd", "5")
        MrkTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "MrkTog", False))
        SpkTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SpkTog", True))
        AliTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "AliTog", False))
        SurTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "SurTog", False))
        TrkTog.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "TrkTog", False))

        REM *** Update Visibility on Frames
        GuiFrm.Visible = GuiTog.Checked
        MrkFrm.Visible = MrkTog.Checked
        AliFrm.Visible = AliTog.Checked
        SurFrm.Visible = SurTog.Checked
        TrkFrm.Visible = TrkTog.Checked

        REM *** Set GPS Update rate to 1 second (1000 milliseconds)
        GpsTim.Interval = 1000

        REM *** Set Current Date and Time
        FrmOpn = Now

    End Sub

    Private Sub MasTim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MasTim.Tick

        REM *** Upate Satellite Information
        If WasUpd Or GpsTim.Enabled Then
            ' This line refreshes on every tick while connected, so the seconds shown grow
            ' when no new fix arrives.
            UpdInf.Text = LstSat.ToString & " Satellites, " & Now.Subtract(LstTim).TotalSeconds.ToString("0.0") & " Seconds"
            WasUpd = False
        End If

        REM *** Collapse Information Frame After 15 Seconds
        If WrnFrm.Visible Then

            REM *** Determine Difference in Time
            Dim SecDif As Double = Now.Subtract(FrmOpn).TotalSeconds

            ' The notice collapses about 15 seconds after load. Each 5-pixel step calls DoEvents,
            ' so the timer handler stays busy until the frame is hidden.
            If SecDif > 15 Then

                REM *** Iterate for Visual Effect
                For Height As Integer = WrnFrm.Height To 0 Step -5
                    WrnFrm.Height = Height : DoEvents()
                Next

                REM *** Hide Frame
                WrnFrm.Visible = False

            End If

        End If

        REM *** Check of Form Was Closed
        If Not AppCommand.GpsTrk.Visible Then

            ' When the host panel is hidden, this goes through the normal disconnect path, which
            ' expects the tag to be "1". That tag is set together with GpsTim.Enabled.
            If GpsTim.Enabled Then
                GpsAct_Click(Nothing, Nothing)
                DrawClear(ActEdt)
            End If

        End If

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ShoHlp.Click

        '*** Show Help
        ShowHelp(ActEdt, ObjKey)

    End Sub

    Private Sub SysVarChanged(ByVal sender As Object, ByVal e As SystemVariableChangedEventArgs)

        REM *** Update if Drawing System Was Changed
        If e.Name.ToUpper.EndsWith("USERS5") Then

            DocActivated(Nothing, Nothing)

            REM *** Notify User of Change
            EchoString(ActEdt, "DS> Detected Active Drawing System Change!", True)

        End If

    End Sub

#End Region

#Region " Marker Events "

    Private Sub MrkPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MrkPos.Click

        REM *** Record Current Position
        If SupExtPoint3d.IsValid(CurPnt) Then

            REM *** Lock Document
            Using Application.DocumentManager.MdiActiveDocument.LockDocument

                Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction

                    REM *** Get Model Space Block Record
                    Dim MdlTbr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    REM *** Get Current Text Size
                    Dim TxtSiz As Double = Application.GetSystemVariable("TEXTSIZE")

                    REM *** Get Position Marker Name
                    Dim BlkNam As String = "GeoPosMrk"

                    REM *** load Block Definition from File
                    If LoadFromPath(MapDefault.GenDatFol, BlkNam) Then

                        REM *** get database block table
                        Dim BlkDbt As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)

                        REM *** get database block definition and set properties
                        Dim BlkDbr As BlockTableRecord = BlkDbt(BlkNam).GetObject(OpenMode.ForRead, False)

                        REM *** append block
                        Using DbBlkRef As BlockReference = New BlockReference(CurPnt, BlkDbt(BlkNam))

                            REM *** set block properties
                            DbBlkRef.SetDatabaseDefaults()

                            REM *** set scale factors
                            DbBlkRef.ScaleFactors = New Scale3d(TxtSiz, TxtSiz, TxtSiz)

                            REM *** append database block to model space
                            MdlTbr.AppendEntity(DbBlkRef)

                            REM *** add to transaction
                            Trn.AddNewlyCreatedDBObject(DbBlkRef, True)

                            REM *** add attributes from block table record
                            If BlkDbr.HasAttributeDefinitions Then

                                ' Entities are opened for write only while the block's attribute
                                ' definitions are copied.
                                For Each ObjId As ObjectId In BlkDbr
                                    Dim DbEnt As Entity = Trn.GetObject(ObjId, OpenMode.ForWrite)
                                    If TypeOf DbEnt Is AttributeDefinition Then
                                        Using DbAtd As AttributeDefinition = DbEnt
                                            Using DbAtr As AttributeReference = New AttributeReference()
                                                DbAtr.SetDatabaseDefaults()
                                                DbAtr.SetAttributeFromBlock(DbAtd, DbBlkRef.BlockTransform)
                                                Select Case DbAtr.Tag.ToUpper
                                                    ' Only attributes tagged NAME or NOTES get text from
                                                    ' the panel; all others keep their block defaults.
                                                    Case "NAME" : DbAtr.TextString = MrkNam.Text
                                                    Case "NOTES" : DbAtr.TextString = MrkDes.Text
                                                End Select
                                                REM *** Append Attribute
                                                DbBlkRef.AttributeCollection.AppendAttribute(DbAtr)
                                                REM *** add to transaction
                                                Trn.AddNewlyCreatedDBObject(DbAtr, True)
                                                REM *** Update Fields
                                                If DbAtr.HasFields Then SupExtAttributeRef.FieldUpdate(DbAtr, DbBlkRef.ObjectId)
                                            End Using
                                        End Using
                                    End If
                                Next
                            End If

                        End Using

                    End If

                    ' Committed even when the block file fails to load, in which case nothing was
                    ' added.
                    Trn.Commit()

                End Using

            End Using

            REM *** Refresh Screen
            ActEdt.UpdateScreen()

            ' A numeric name steps up after each placement, so "7" becomes "8" for the next
            ' marker. Text names stay the same.
            If IsNumeric(MrkNam.Text) Then
                MrkNam.Text = GenStrings.ToInteger(MrkNam.Text) + 1
            End If

        End If

    End Sub

    Private Sub MrkTog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MrkTog.CheckedChanged

        REM *** Show or Hide Marker Frame
        MrkFrm.Visible = MrkTog.Checked

    End Sub

#End Region

#Region " Speak Events "

    ''' <summary>
    ''' This handles Click rather than CheckedChanged, so restoring the setting at load makes no
    ''' sound. CheckOnClick has already toggled Checked before this runs.
    ''' </summary>
    Private Sub SpkTog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles SpkTog.Click

        REM *** Start Speech if Enabled
        If SpkTog.Checked Then GenSpeech.Speak("Speech Enabled", 0)

    End Sub

#End Region

#Region " Surface Events "

    Private Sub SurTog_CheckedChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles SurTog.CheckedChanged

        '*** Show or Hide Surface Frame
        SurFrm.Visible = SurTog.Checked

    End Sub

#End Region

#Region " Track Events "

    Private Sub TrkBeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TrkBeg.Click

        REM *** Start or Pause Track Recording
        If Not TrkAct Then

            ' Pausing keeps the recorded points; only the stop button writes them to the drawing
            ' and clears the list.
            TrkBeg.Image = ImgLst.Images.Item("PauseBlack")
            TooTip.SetToolTip(TrkBeg, "Pause Track Recording")

            REM *** Start Recording
            TrkAct = True

        Else

            TrkBeg.Image = ImgLst.Images.Item("PlayBlack")
            TooTip.SetToolTip(TrkBeg, "Start Track Recording")

            REM *** Pause Recording
            TrkAct = False

        End If

        REM *** Show Stop Button
        TrkEnd.Image = ImgLst.Images.Item("StopBlack")

    End Sub

    Private Sub TrkEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TrkEnd.Click

        REM *** Reset Buttons
        TrkBeg.Image = ImgLst.Images.Item("PlayBlack")
        TooTip.SetToolTip(TrkBeg, "Start Track Recording")

        TrkEnd.Image = ImgLst.Images.Item("StopGray")

        REM *** Save Recorded Track
        If TrkLst.Count > 0 Then

            REM *** Lock Document
            Using Application.DocumentManager.MdiActiveDocument.LockDocument

                REM *** Create New Polyline
                Dim PlnOid As ObjectId = ObjectId.Null

                ' The polyline is committed in its own transaction, and the second transaction
                ' reopens it by id to attach the name and description.
                Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction

                    REM *** Get Model Space Block Record
                    Dim MdlTbr As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

                    REM *** Create Polyline From Points
                    Using PrlDlg As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(TrkLst), False)

                        REM *** Set Objec Properties
                        PrlDlg.SetDatabaseDefaults()

                        REM *** Add to DB
                        MdlTbr.AppendEntity(PrlDlg)

                        REM *** Add to Transaction
                        Trn.AddNewlyCreatedDBObject(PrlDlg, True)

                        REM *** Save Polyline to Transaction
                        PlnOid = PrlDlg.ObjectId

                    End Using

                    REM *** Commit Transaction
                    Trn.Commit()

                End Using

                REM *** Save File Information
                Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction

                    REM *** Get Selected Item
                    Dim SvrEnt As Entity = PlnOid.GetObject(OpenMode.ForRead)

                    REM *** Set XData Fields
                    Dim DatDct As New Dictionary(Of String, String)

                    REM *** Set Track Information
                    DatDct.Add("NAME", TrkNam.Text)
                    DatDct.Add("DESC", TrkDes.Text)

                    REM *** Save Information
                    SupExtEntity.SetExtended(SvrEnt, DatDct, "DSMW_XDATA")

                    REM *** Commit Transaction
                    Trn.Commit()

                End Using

            End Using

        End If

        REM *** Reset Recording
        TrkLbl.Text = "..."
        ' The list is cleared on every stop, including stops with no points recorded.
        TrkLst.Clear()

        TrkAct = False

    End Sub

    Private Sub TrkTog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TrkTog.CheckedChanged

        REM *** Show or Hide Track Frame
        TrkFrm.Visible = TrkTog.Checked

    End Sub

#End Region

#Region " Public Methods "

    Public Sub DirDistUpdate(ByVal BasPnt As Point3d, ByVal ForPnt As Point3d, ByVal BakPnt As Point3d, ByVal CanSpk As Boolean)

        ' Both the current position and the target must be valid, or the labels keep their last
        ' values.
        If SupExtPoint3d.IsValid(BasPnt) And SupExtPoint3d.IsValid(ForPnt) Then

            REM *** Get Direction Angle
            Dim ForAzm As Double = SupExtMath.Azimuth(BasPnt, ForPnt)

            REM *** Get Distance
            Dim Distan As Double = SupExtMath.Distance(BasPnt, ForPnt, False)

            REM *** Update Direction Label
            Me.DirLab.Text = IIf(MapDefault.GenUseAzi, GenFormat.FmtDmsAng(ForAzm, 0), GenFormat.FmtBearing(ForAzm, 0, 0))

            REM *** Update Distance Label
            Me.DisLab.Text = Distan.ToString("0.0")

            REM *** Determine if Speak is Enabled
            If CanSpk Then

                REM *** Check for Aabort Statement for Reverse Track
                If SupExtPoint3d.IsValid(BakPnt) Then

                    REM *** Get Previous Azimuth
                    Dim BakAzm As Double = SupExtMath.Azimuth(BasPnt, BakPnt)
                    ' The spoken turn is taken from the three-point angle rather than from these
                    ' azimuths.
                    Dim TarAzm As Double = SupExtMath.Azimuth(BasPnt, ForPnt)

                    REM *** Adjust Heading Angle For Correction
                    Dim TurnDeg As Integer = GenDouble.ToInteger(GenDouble.RoundBy(Abs(SupExtMath.Angle3P(BasPnt, BakPnt, ForPnt, True)) - 180, 5))

                    REM *** Check for Turn Angle Signficance
                    If Abs(TurnDeg) > 5 Then

                        REM *** Determine Turn Direction
                        Dim TurnDir As String = IIf(TurnDeg < 0, "left", "right")

                        REM *** They are Different
                        GenSpeech.Speak(Abs(TurnDeg).ToString & " degrees " & TurnDir, 0)

                    End If

                End If

                REM *** Update Distance
                GenSpeech.Speak(GenDouble.ToInteger(Distan).ToString & " feet", 0)

                REM *** Update Screen and Events
                ActEdt.UpdateScreen()
                ' DoEvents lets the screen update go through while the spoken text is handled.
                DoEvents()

            End If

        End If

    End Sub

#End Region

End Class
