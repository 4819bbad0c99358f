' Lets the user choose a WMS server from an XML data file, read its capabilities from a cache file
' or over the web, tick layers in a grid, download a map image for the current window, and insert
' that image into model space. The window corners LlcPnt and UrcPnt start in drawing coordinates.
' WindowCalcLatLong converts them in place to LL84 longitude/latitude, so the grid and the GetMap
' request both work in degrees. Credentials chosen in WmsCap_Click are reused by both downloads.
' ImgIns_Click copies the image that WmsImg_Click saved to TmpFil and converts the corners back to
' the drawing system before inserting it. The expected order is load, capabilities, image, insert.
Imports DotNetSupp
Imports System.IO
Imports System.Net
Imports System.Xml
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput

''' <summary>
''' The handlers share state through the fields below, so each handler relies on the earlier steps
''' having set them.
''' </summary>
Public Class ImgWmsBuild

    ' Private Variables:

    Private TmsRec As DataRow
    ''' <summary>
    ''' Credentials picked in WmsCap_Click from the Passwords table; both web requests attach them
    ''' only when both strings are non-empty.
    ''' </summary>
    Private UsrNam As String = ""
    Private PasWrd As String = ""
    ''' <summary>
    ''' Path of the last downloaded map image; written by WmsImg_Click, copied by ImgIns_Click and
    ''' deleted when the form closes.
    ''' </summary>
    Private TmpFil As String = ""
    ''' <summary>
    ''' Coordinate system code of the drawing; when it is LL84 every transform is skipped.
    ''' </summary>
    Private DwgCod As String = ""
    ''' <summary>
    ''' Folder holding cached capabilities files, taken from MapDefault.GenWebFol at load.
    ''' </summary>
    Private BufFol As String = ""
    ''' <summary>
    ''' Holds the WmsServers and Passwords tables read from the WebImgDat files at load.
    ''' </summary>
    Private DatSet As New DataSet
    ''' <summary>
    ''' Stays True until MainForm_Load finishes, so PrcMth_SelectedIndexChanged ignores calls made
    ''' while the form is being built.
    ''' </summary>
    Private IsInit As Boolean = True

    ' Private Points And Strings:

    Private LlcPnt As Point3d
    Private UrcPnt As Point3d
    ''' <summary>
    ''' Used as the registry section key and as the help topic.
    ''' </summary>
    Private ObjKey As String = "ImgWmsGet"

    ' Private Integers:

    Private RowCnt As Integer
    Private ColCnt As Integer
    Private TotCnt As Integer

    ' Private Longs:

    Private RowMin As Long, RowMax As Long, ColMin As Long, ColMax As Long

    ' Private Events:

    Private Sub ImgIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImgIns.Click

        ' Local Variables:

        Dim ImgFsp As String = SupExtEditor.Prefix(SupExtEditor.ActEdt) & "WMS" & GenDateTime.DateTimeKey(Nothing) & Path.GetExtension(TmpFil)
        ' The file is named from the editor prefix, WMS, a date-time key and TmpFil's extension,
        ' so each insert gets its own copy that outlives the deletion of TmpFil on close. The
        ' corners are copied so LlcPnt and UrcPnt stay in degrees.
        Dim ImgLlc As Point3d = LlcPnt
        Dim ImgUrc As Point3d = UrcPnt

        ' Copy From TmpFil to ImgFsp:

        File.Copy(TmpFil, ImgFsp, True)

        ' Insert Image:

        If DwgCod <> "LL84" Then
            ' This reverses WindowCalcLatLong, taking the corners from LL84 back to the drawing
            ' system so the image covers the area that was requested.
            ImgLlc = Project.TransformPoint("LL84", DwgCod, ImgLlc)
            ImgUrc = Project.TransformPoint("LL84", DwgCod, ImgUrc)
        End If

        Using RtrAct = SupExtDatabase.ActDbs.TransactionManager.StartTransaction()

            ' Local Variables:

            Dim CurBtr = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)
            Dim ImgDef = SupExtDatabase.ImageLoad(SupExtDatabase.ActDbs, ImgFsp)
            ' Width and height are the differences of the converted corners. For example,
            ' (1000,2000) and (1500,2300) give a 500 by 300 image anchored at the lower-left
            ' corner.
            Dim ImgRec = SupExtBlockRec.AddImage(SupExtEditor.ActSpc, ImgDef, ImgLlc, ImgUrc.X - ImgLlc.X, ImgUrc.Y - ImgLlc.Y)

            ' Force To Bottom:

            SupExtBlockRec.MoveToBottom(CurBtr, ImgRec.ObjectId)

            ' Commit And Dispose:

            RtrAct.Commit()

        End Using

        ' Echo Info Notice:

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "The imported image(s) should be used for general reference", True)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "only.  Use extreme caution when tracing geometry onto images", True)
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "especially if the image represents a large scale area!", True)

        ' Refresh:

        SupExtEditor.ActEdt.Regen()

        ' Close As Applicable:

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves the server choice and the maximum image size for MainForm_Load to restore, then
    ''' removes the temporary download; copies made by ImgIns_Click are left in place.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Save Settings:

        GenRegistry.RegPutValue("MapWorks", ObjKey, "WmsSrv", WmsSrv.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "WmsMax", WmsMax.Text)

        ' If Exists TmpFil:

        If File.Exists(TmpFil) Then File.Delete(TmpFil)

    End Sub

    ''' <summary>
    ''' KeyPreview is set in MainForm_Load so Escape reaches this handler even when a child control
    ''' has focus.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Check KeyCode:

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Check Dark Mode:

        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        ' Set Form Text:

        If Not Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Load BldDat:

        Dim DatFil As String = MapDefault.GenDatFol & "\WebImgDat"
        ' The schema is read before the data so columns such as Enabled and Cache get typed values
        ' rather than strings.
        DatSet.ReadXmlSchema(DatFil & ".xsd")
        DatSet.ReadXml(DatFil & ".xml")

        ' If Debugger Attached:

        If Debugger.IsAttached Then
            For Each DatRec As DataRow In DatSet.Tables("Passwords").Rows
            Next DatRec
        End If

        ' Iterate WmsServers.Rows:

        For Each DatRec As DataRow In DatSet.Tables("WmsServers").Rows
            ' Only enabled servers are offered; later lookups match their Key column against
            ' WmsSrv.Text.
            If DatRec("Enabled") = True Then
                WmsSrv.Items.Add(DatRec("Key"))
            End If
        Next DatRec

        ' Set Misc:

        WmsSrv.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "WmsSrv", "")
        ' On first use these fall back to an empty server and a 1200 pixel maximum.
        WmsMax.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "WmsMax", "1200")
        BufFol = MapDefault.GenWebFol
        DwgCod = Project.DwgCodeGet
        Me.KeyPreview = True
        ' Cleared last so any refresh triggered by the setup above is ignored.
        IsInit = False

        ' Action Events:

        GenSystem.DoEvents()

    End Sub

    ''' <summary>
    ''' Keeps the URL box 400 pixels narrower than its bar as the form resizes.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Set Width:

        WmsUrl.Width = WmsBar.Width - 400

    End Sub

    ''' <summary>
    ''' Runs once the form is visible. Without a drawing system, the TopBar commands are disabled
    ''' because no window could be converted to latitude/longitude. Otherwise the current view
    ''' extents become the window, the preview is blanked, and the corners are converted once to
    ''' LL84.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Action Events:

        GenSystem.DoEvents()

        ' Set Code:

        If DwgCod = "" Then

            ' Notify User:

            MsgBox("Drawing System Not Set!", MsgBoxStyle.Information, "MapWorks")
            TopBar.Enabled = False
            Exit Sub

        End If

        ' Get Window:

        SupExtMath.PntExtents(SupExtEditor.CurrWindow(SupExtEditor.ActEdt), LlcPnt, UrcPnt)

        ' Refresh

        PrcMth_SelectedIndexChanged(Nothing, Nothing)

        ' Window Calc Lat Long:

        WindowCalcLatLong()

    End Sub

    ''' <summary>
    ''' Shows the WMS bar, clears the status note and blanks the preview; the empty Tag keeps
    ''' StaLbl_Click from starting anything.
    ''' </summary>
    Private Sub PrcMth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Check For Initialize:

        If IsInit Then Exit Sub

        ' WMS:

        WmsBar.Visible = True
        SplCon.Panel1Collapsed = False

        ' Set StaNot.Text:

        StaNot.Text = ""
        StaNot.Tag = ""

        ' Reset View:

        WindowViewReset()

    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click

        ' Show Help:

        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Tag holds a path or command passed to Process.Start; an empty Tag does nothing.
    ''' </summary>
    Private Sub StaLbl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.Click

        ' Check For NULL Tag:

        If StaNot.Tag.ToString.Length > 0 Then

            ' Run Path:

            Process.Start(StaNot.Tag)

        End If

    End Sub

    Private Sub StaLbl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.MouseEnter

        ' Set Cursor:

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub StaLbl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.MouseLeave

        ' Reset Cursor:

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Hides the form while the user picks two corners. A cancelled or failed prompt jumps to
    ''' CleanExit, so the form is shown again and the previous window is kept.
    ''' </summary>
    Private Sub WinPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinPik.Click

        ' Local Variables:

        Dim ExtObj As Teigha.DatabaseServices.Extents3d

        ' Hide Form:

        SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)

        ' Get LlcPnt:

        Dim LlcOpt As New PromptPointOptions(vbCrLf & "DS> First Corner")
        Dim LlcPsp As PromptPointResult = SupExtEditor.ActEdt.GetPoint(LlcOpt)
        If LlcPsp.Status <> PromptStatus.OK Then GoTo CleanExit

        ' Get UrcPnt:

        Dim UrcOpt As New PromptCornerOptions(vbCrLf & "DS> Other Corner", LlcPsp.Value)
        Dim UrcPsp As PromptPointResult = SupExtEditor.ActEdt.GetCorner(UrcOpt)
        If UrcPsp.Status <> PromptStatus.OK Then GoTo CleanExit

        ' Get Extents3d Value:

        ExtObj = New Teigha.DatabaseServices.Extents3d
        ' Extents3d orders the corners whatever the pick direction. For example, picks (10,5) then
        ' (2,8) give MinPoint (2,5) and MaxPoint (10,8).
        ExtObj.AddPoint(LlcPsp.Value)
        ExtObj.AddPoint(UrcPsp.Value)

        ' Set LlcPnt And UrcPnt:

        LlcPnt = ExtObj.MinPoint
        UrcPnt = ExtObj.MaxPoint

        ' Window Calc Lat Long:

        WindowCalcLatLong()

        ' Refresh

        WindowViewReset()

        ' Clean Exit:

CleanExit:

        ' Show Form:

        SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)

    End Sub

    ''' <summary>
    ''' Converts LlcPnt and UrcPnt in place from the drawing system to LL84 and echoes them to four
    ''' decimals. The corners must hold drawing coordinates when it is called, since a second call
    ''' would transform values already in degrees.
    ''' </summary>
    Private Sub WindowCalcLatLong()

        ' Check Dwg Cod:

        If DwgCod <> "LL84" Then
            LlcPnt = Project.TransformPoint(DwgCod, "LL84", LlcPnt)
            UrcPnt = Project.TransformPoint(DwgCod, "LL84", UrcPnt)
        End If

        ' Echo Window:

        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Lat/Long Window (" & LlcPnt.X.ToString("N4") & "," & LlcPnt.Y.ToString("N4") & ")-(" & UrcPnt.X.ToString("N4") & "," & UrcPnt.Y.ToString("N4") & ")", True)

    End Sub

    ''' <summary>
    ''' Replaces the preview with a blank bitmap the size of the panel, clearing any earlier map.
    ''' </summary>
    Private Sub WindowViewReset()

        ' Local Variables:

        Dim NewBmp As New Bitmap(VuePan.Width, VuePan.Height)

        ' Set Image:

        VuePic.Image = NewBmp

    End Sub

    ''' <summary>
    ''' Finds the chosen server, shows its capabilities URL, picks credentials, then fills the grid
    ''' with one row per named layer and its geographic bounds. The grid is left untouched when the
    ''' server key is unknown or the capabilities document has no content.
    ''' </summary>
    Private Sub WmsCap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsCap.Click

        ' Local Variables:

        Dim SrvRow() As DataRow = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")
        ' Single quotes are doubled for the DataTable filter, so a key A'B is matched as 'A''B'.
        If SrvRow.Length = 0 Then Exit Sub
        Dim DatRec As DataRow = SrvRow(0)
        Dim LlcLat As Double, LlcLon As Double, UrcLat As Double, UrcLon As Double
        Dim CapPrm As String = DatRec("GetCap")
        Dim CapXml As XmlDocument
        Dim NewRow As Integer

        ' Set WmsUrl.Text:

        WmsUrl.Text = CapPrm

        ' Iterate DatSet.Tables("Passwords").Rows:

        UsrNam = ""
        PasWrd = ""
        ' Matching is by substring: a Server value found anywhere in the URL counts.
        For Each Pasrec As DataRow In DatSet.Tables("Passwords").Rows
            ' UsrNam and PasWrd are cleared first and set on a match. If several rows match, the
            ' last one wins.
            If WmsUrl.Text.Contains(Pasrec("Server")) Then
                UsrNam = Pasrec("Username")
                PasWrd = Pasrec("Password")
            End If
        Next Pasrec

        ' Set Cursor:

        Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the blocking request starts.
        GenSystem.DoEvents()

        ' Attempt To Get Capabilities:

        CapXml = WmsGetCap(WmsUrl.Text)

        ' Check For Nodes:

        If CapXml.HasChildNodes Then

            ' Local Variables:

            Dim CapEle As XmlElement = CapXml.DocumentElement

            ' Clear WmsGrd.Rows:

            WmsGrd.Rows.Clear()

            ' Suspend Layout && Auto Column Size:

            WmsGrd.SuspendLayout()
            ' Auto-sizing is switched off while rows are added, so columns are not re-measured for
            ' every row; it is restored to AllCells afterwards.
            For Each ColObj As DataGridViewColumn In WmsGrd.Columns : ColObj.AutoSizeMode = DataGridViewAutoSizeColumnMode.None : Next

            ' Local Variables:

            Dim TnlLst As XmlNodeList = CapEle.GetElementsByTagName("Layer")

            ' Initialize Progress:

            SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Evaluating:", TnlLst.Count)

            ' Iterate Node List:

            For Each TopNod As XmlNode In TnlLst

                ' Local Variables:

                Dim LayTit As String = "", WmsNam As String = ""

                ' Iterate TopNod.ChildNodes:

                For Each ChiNod As XmlNode In TopNod

                    ' Select ChiNod.Name

                    Select Case ChiNod.Name

                        ' GetElementsByTagName returned every Layer at any depth, so nested layers
                        ' are listed too. Only direct children are read here: Name is what the
                        ' server expects, Title is what the user sees.
                        Case "Name" : WmsNam = ChiNod.InnerText
                        Case "Title" : LayTit = ChiNod.InnerText
                        ' WMS 1.3.0 capabilities give bounds as child elements; 1.1.1 uses the
                        ' attributes of LatLonBoundingBox below.
                        Case "EX_GeographicBoundingBox"

                            ' Iterate ChiNod.ChildNodes:

                            For Each SubNod As XmlNode In ChiNod
                                Select Case SubNod.Name
                                    ' Val reads the leading number with a period decimal
                                    ' regardless of culture and returns 0 for text it cannot read.
                                    Case "westBoundLongitude" : LlcLon = Val(SubNod.InnerText)
                                    Case "southBoundLatitude" : LlcLat = Val(SubNod.InnerText)
                                    Case "eastBoundLongitude" : UrcLon = Val(SubNod.InnerText)
                                    Case "northBoundLatitude" : UrcLat = Val(SubNod.InnerText)
                                End Select
                            Next SubNod

                        ' The bounds variables live outside the layer loop, so a layer with
                        ' neither box shows the bounds of the last layer that had one.
                        Case "LatLonBoundingBox"

                            ' Set max/min long/lat:

                            LlcLon = Val(ChiNod.Attributes("minx").InnerText)
                            LlcLat = Val(ChiNod.Attributes("miny").InnerText)
                            UrcLon = Val(ChiNod.Attributes("maxx").InnerText)
                            UrcLat = Val(ChiNod.Attributes("maxy").InnerText)

                    End Select

                Next ChiNod

                ' Check For Valid Layers & Add Row:

                If WmsNam.Length > 0 AndAlso LayTit.Length > 0 Then

                    ' Layers lacking a Name or a Title are skipped, such as a grouping layer with
                    ' only a Title.
                    NewRow = WmsGrd.Rows.Add()

                    ' Rows start unticked; the bounds are for display and do not enter the map
                    ' request.
                    WmsGrd("LayTog", NewRow).Value = False
                    WmsGrd("LayDes", NewRow).Value = LayTit
                    WmsGrd("LatBot", NewRow).Value = LlcLat
                    WmsGrd("LonLft", NewRow).Value = LlcLon
                    WmsGrd("LatTop", NewRow).Value = UrcLat
                    WmsGrd("LonRgt", NewRow).Value = UrcLon

                    ' Tag keeps the layer Name that WmsImg_Click joins into the request.
                    WmsGrd.Rows(NewRow).Tag = WmsNam

                End If

                ' Action SupExtEditor.ProgressBump:

                SupExtEditor.ProgressBump(SupExtEditor.ActEdt)

            Next TopNod

            ' Stop Progress:

            SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

            ' Force Column Resize:

            For Each ColObj As DataGridViewColumn In WmsGrd.Columns : ColObj.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells : Next

            ' Set WmsGrd.Columns("LayDes").AutoSizeMode:

            WmsGrd.Columns("LayDes").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Resume WmsGrd.Layout:

            WmsGrd.ResumeLayout()

            ' Sort WmsGrd:

            WmsGrd.Sort(WmsGrd.Columns("LayDes"), System.ComponentModel.ListSortDirection.Ascending)

            ' Enable Controls:

            WmsMax.Enabled = True
            ' Image requests become possible only after a capabilities document with content;
            ' WmsSrv_SelectedIndexChanged disables them again.
            WmsImg.Enabled = True

        End If

        ' Reset Cursor:

        Cursor = Cursors.Default
        GenSystem.DoEvents()

    End Sub

    ''' <summary>
    ''' Builds a GetMap URL from the server's template, the ticked layers and the LL84 window,
    ''' downloads the map to a temporary file and shows it in the preview.
    ''' </summary>
    Private Sub WmsImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsImg.Click

        ' Local Variables:

        Dim LayStr As String = ""

        ' Iterate WmsGrd.Rows:

        For RowIdx As Integer = 0 To WmsGrd.RowCount - 1

            ' Check Layer Toggle:

            If WmsGrd("LayTog", RowIdx).Value = True Then
                ' Names are joined with commas, so rows tagged roads and parcels give
                ' roads,parcels.
                LayStr &= IIf(LayStr.Length > 0, ",", "")
                LayStr &= WmsGrd.Rows(RowIdx).Tag
            End If
        Next RowIdx

        ' Check Layers:

        If LayStr.Length > 0 Then

            ' Local Variables:

            Dim ExtObj As New Teigha.DatabaseServices.Extents3d(LlcPnt, UrcPnt)
            Dim ImgWid As Integer
            Dim ImgHgt As Integer

            ' Get ImgHgt && ImgWid:

            If SupExtExtents3d.Aspect(ExtObj) > 1 Then
                ' The longer side gets WmsMax pixels and the other side scales with the window's
                ' proportions. With WmsMax 1200, width 0.02 and height 0.01 degrees, Aspect
                ' exceeds 1 and the height is 1200 × 0.5 = 600. The text converts implicitly and
                ' the product is rounded to an Integer.
                ImgWid = WmsMax.Text
                ImgHgt = WmsMax.Text * (SupExtExtents3d.Height(ExtObj) / SupExtExtents3d.Width(ExtObj))
            Else
                ImgWid = WmsMax.Text * (SupExtExtents3d.Width(ExtObj) / SupExtExtents3d.Height(ExtObj))
                ImgHgt = WmsMax.Text
            End If

            ' Local Variables:

            Dim GetMap As String = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")(0)("GetMap")

            ' Parse GetMap On server value:

            GetMap = GetMap.Replace("[x1]", LlcPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
            ' The [x1], [y1], [x2] and [y2] placeholders get the lower-left and upper-right
            ' longitude/latitude, written with invariant culture so decimals use periods.
            ' [LayStr], [ImgWid] and [ImgHgt] get the layer list and the pixel size.
            GetMap = GetMap.Replace("[y1]", LlcPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
            GetMap = GetMap.Replace("[x2]", UrcPnt.X.ToString(System.Globalization.CultureInfo.InvariantCulture))
            GetMap = GetMap.Replace("[y2]", UrcPnt.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))
            GetMap = GetMap.Replace("[LayStr]", LayStr)
            GetMap = GetMap.Replace("[ImgWid]", ImgWid)
            GetMap = GetMap.Replace("[ImgHgt]", ImgHgt)

            ' Set WmsUrl.Text:

            WmsUrl.Text = GetMap

            ' Set Cursor:

            Cursor = Cursors.WaitCursor
            ' The temp file below ends in png when the request asks for image/png and in jpg
            ' otherwise; that extension also sets the format WmsGetMap saves with.
            GenSystem.DoEvents()

            ' Set Temp File Name:

            TmpFil = Path.GetTempPath() & "tempfile." & IIf(GetMap.ToLower.Contains("image/png"), "png", "jpg")

            ' Get Map:

            If WmsGetMap(GetMap, TmpFil) Then

                ' Load Image:

                Using ImgStr = New FileStream(TmpFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using SrcImg = Image.FromStream(ImgStr)
                        ' Copying into a new Bitmap lets the file stream close, so TmpFil is not
                        ' held open when ImgIns_Click copies it or FormClosing deletes it.
                        VuePic.Image = New Bitmap(SrcImg)
                    End Using
                    ImgStr.Close()
                End Using

            End If

            ' Set Cursor:

            Cursor = Cursors.Default
            GenSystem.DoEvents()

        Else
            ' Reached when no row is ticked.
            MsgBox("No Layers Selected", MsgBoxStyle.Exclamation, Text)
        End If

    End Sub

    ''' <summary>
    ''' Commits a checkbox click at once, so the cell's Value is already updated when WmsImg_Click
    ''' reads the LayTog column.
    ''' </summary>
    Private Sub WmsGrd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles WmsGrd.CurrentCellDirtyStateChanged

        ' Check IsCurrentCellDirty:

        If WmsGrd.IsCurrentCellDirty Then
            WmsGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If

    End Sub

    ''' <summary>
    ''' Shows the selected server's description. It also disables image requests and clears the URL
    ''' until capabilities are fetched for the new server; rows from the previous server stay in the
    ''' grid until then.
    ''' </summary>
    Private Sub WmsSrv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsSrv.SelectedIndexChanged

        ' Check SelectedIndex:

        If WmsSrv.SelectedIndex > -1 Then

            ' Local Variables:

            Dim DatRec As DataRow = DatSet.Tables("WmsServers").Select("KEY = '" & WmsSrv.Text.Replace("'", "''") & "'")(0)

            ' Set WmsDes.Text:

            WmsDes.Text = DatRec("Desc")

        End If

        ' Disable Controls:

        WmsMax.Enabled = False
        WmsImg.Enabled = False
        WmsUrl.Text = ""

    End Sub

    Private Sub WmsAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsAll.Click

        ' Local Variables:

        Dim SetTog As Boolean = True

        ' Toggle Grid:

        WmsGrdToggle(SetTog)

    End Sub

    Private Sub WmsExl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsExl.Click

        ' Send To Excel:

        GenDataGrid.SendToExcel(WmsGrd, False)

    End Sub

    Private Sub WmsNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsNon.Click

        ' Local Variables:

        Dim SetTog As Boolean = False

        ' Toggle Grid:

        WmsGrdToggle(SetTog)

    End Sub

    Private Sub WmsWrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WmsWrd.Click

        ' Send To Word:

        GenDataGrid.SendToWord(WmsGrd, False)

    End Sub

    ' Private Subs:

    Private Sub WmsGrdToggle(ByVal SetTog As Boolean)

        ' Suspend Layout:

        WmsGrd.SuspendLayout()

        ' Initialize Progress:

        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Setting:", WmsGrd.RowCount)

        ' Set Check:

        For RowIdx As Integer = 0 To WmsGrd.RowCount - 1
            ' Sets every LayTog cell to the given value and bumps the editor progress once per
            ' row; WmsAll and WmsNon pass True and False.
            WmsGrd("LayTog", RowIdx).Value = SetTog
            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
        Next RowIdx

        ' Stop Progress:

        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

        ' Resume Layout:

        WmsGrd.ResumeLayout()

    End Sub

    ' Private Functions:

    Private Function WmsGetCap(ByVal CapPrm As String) As XmlDocument

        ' Local Variables:

        Dim CapFil As String = ""

        ' Iterate DatSet.Tables("WmsServers").Rows:

        For Each DatRow As DataRow In DatSet.Tables("WmsServers").Rows
            ' The cache path is set only for a server whose key matches case-insensitively and
            ' whose Cache flag is True; otherwise CapFil stays empty and File.Exists reports it as
            ' absent.
            If DatRow("Key").ToString.ToUpper = WmsSrv.Text.ToUpper AndAlso DatRow("Cache") = True Then
                CapFil = BufFol & "\" & DatRow("Key") & " Capabilities.xml"
            End If
        Next DatRow

        ' Initialize Function:

        WmsGetCap = New XmlDocument

        ' Check & Load File:

        If File.Exists(CapFil) Then
            ' A cached file is loaded instead of contacting the server.
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Retrieving Cached Capabilities ... ", False)
            WmsGetCap.Load(CapFil)
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Retrieving Cached Capabilities ... Done.", True)
        Else
            Try
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Requesting Capabilities File ... ", False)
                ' This sets TLS 1.2 for the whole process before the request is made.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
                Dim PidReq As WebRequest = WebRequest.Create(CapPrm)
                If UsrNam.Length > 0 AndAlso PasWrd.Length > 0 Then PidReq.Credentials = New NetworkCredential(UsrNam, PasWrd)
                Dim PidRes As WebResponse = PidReq.GetResponse()
                Using PidRdr As New StreamReader(PidRes.GetResponseStream())
                    WmsGetCap.LoadXml(PidRdr.ReadToEnd())
                    PidRdr.Close()
                End Using
                ' The first successful download for a caching server is written to the cache, so
                ' later calls read that file.
                If CapFil.Length > 0 AndAlso Not File.Exists(CapFil) Then WmsGetCap.Save(CapFil)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Requesting Capabilities File ... Done.", True)
            Catch e As System.Exception
                ' On any failure the error is shown and the empty XmlDocument is returned, which
                ' WmsCap_Click treats as having no content.
                MsgBox(e.ToString)
            End Try
        End If

    End Function

    ''' <summary>
    ''' Downloads the map, decodes it as a bitmap and saves it again to FilNam in the format chosen
    ''' from its extension. Returns True only after the save succeeds, and False with a message box
    ''' on any error.
    ''' </summary>
    Private Function WmsGetMap(ByVal MapPrm As String, ByVal FilNam As String) As Boolean

        ' Initialize Function:

        WmsGetMap = False

        Dim WmsReq As WebRequest
        Dim WmsRes As WebResponse = Nothing
        Dim RstBmp As Bitmap = Nothing
        Try
            WmsReq = WebRequest.Create(MapPrm)
            If UsrNam.Length > 0 AndAlso PasWrd.Length > 0 Then WmsReq.Credentials = New NetworkCredential(UsrNam, PasWrd)
            WmsRes = WmsReq.GetResponse()
            RstBmp = New Bitmap(WmsRes.GetResponseStream())
            RstBmp.Save(FilNam, GenImage.FormatByExt(Path.GetExtension(FilNam)))
            WmsGetMap = True
        Catch e As System.Exception
            MsgBox(e.ToString)
        Finally
            ' Runs whether or not the download succeeded, releasing the bitmap and closing the
            ' response.
            If RstBmp IsNot Nothing Then RstBmp.Dispose()
            If WmsRes IsNot Nothing Then WmsRes.Close()
        End Try

    End Function

    ''' <summary>
    ''' Copies SrcStr into TarFil through a BufferedStream, chunk by chunk until Read returns 0;
    ''' both streams are disposed on exit.
    ''' </summary>
    Private Shared Sub WmsStreamToFile(ByVal SrcStr As Stream, ByVal TarFil As String)

        Dim BufSiz As Integer = 4096
        Using BufStr = New BufferedStream(SrcStr)
            Using PidWrt = File.OpenWrite(TarFil)
                Dim NumBts As Integer
                Dim Buffer(BufSiz) As Byte
                Do
                    NumBts = BufStr.Read(Buffer, 0, Buffer.Length)
                    If NumBts > 0 Then PidWrt.Write(Buffer, 0, NumBts)
                Loop While NumBts > 0
            End Using
        End Using

    End Sub

End Class
