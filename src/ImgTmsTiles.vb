Imports System.IO
Imports System.Net
Imports TorneTix.DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' Dialog that turns a map window from the current drawing into a grid of 256-pixel web map tiles
''' for one zoom level, previews the stitched picture, and inserts it as a raster image in model
''' space. WldExt holds the window in drawing units, GeoExt holds the same window in
''' longitude/latitude, and TilWin holds the tile rows and columns that cover it. Service settings
''' are kept in the registry between sessions and can also be saved to and loaded from configuration
''' files.
''' </summary>
Public Class ImgTmsTiles
	Private DwgSys As String = ""
	Private TmpFil As String = ""
	''' <summary>
	''' True while the form loads or the first tab resets, so that changes made from code to the
	''' zoom list do not rebuild the tile window.
	''' </summary>
	Private IsInit As Boolean = True
	Private DatChg As Boolean = False
	Private SelChg As Boolean = False
	Private GeoExt As New Extents3d
	Private WldExt As New Extents3d
	Private TilWin As New Project.RowColWind
	''' <summary>
	''' Brush for the placeholder text; SetIcons switches it to white for the dark theme.
	''' </summary>
	Private MsgCol As Brush = Brushes.Black
	Private ObjKey As String = "ImgTmsTil"

#Region "Form Events"
	''' <summary>
	''' Needs TmpFil from a finished TileGenerate run, since the image is copied from it and its
	''' extension is taken from it; the button is enabled only after GenImg finds that file.
	''' </summary>
	Private Sub ImgIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImgIns.Click

		Using AcTrn = ActDbs.TransactionManager.StartTransaction()
			Dim BldBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

			Dim SrcDir As String = Path.GetDirectoryName(ActDbs.Filename) & "\"

			Dim SrvNam As String = SrvCod.Text
			' The file goes beside the drawing, named from the service code, zoom and tile range,
			' e.g. "EWI 17 100-200 101-203.jpg", so the same window at the same zoom overwrites
			' its earlier copy.
			Dim ImgFil As String = SrcDir & SrvNam & " " & ZomLev.Text & " " & TilWin.RowMin & "-" & TilWin.ColMin & " " & TilWin.RowMax & "-" & TilWin.ColMax & Path.GetExtension(TmpFil).ToLower

			' Corners of the tile block are projected from latitude/longitude into drawing units;
			' the first point is the image's insertion corner.
			Dim PenPts As List(Of Point3d) = Project.FromLatLon(Project.TileExtents(TilWin, CInt(ZomLev.Text)), -1)
			' Projected corners form a quadrilateral rather than an exact rectangle, so the
			' bearing, width and height are each the mean of two opposite sides.
			Dim WldRot As Double = (Azimuth(PenPts(0), PenPts(3)) + Azimuth(PenPts(1), PenPts(2))) * 0.5
			Dim WldVal As Double = (Distance(PenPts(0), PenPts(3), False) + Distance(PenPts(1), PenPts(2), False)) * 0.5
			Dim WldHgt As Double = (Distance(PenPts(0), PenPts(1), False) + Distance(PenPts(2), PenPts(3), False)) * 0.5

			File.Copy(TmpFil, ImgFil, True)

			Dim RasIdf As RasterImageDef = ImageLoad(ActDbs, ImgFil)
			Dim RasImg As RasterImage = BldBlk.AddImage(RasIdf, PenPts(0), WldVal, WldHgt)
			' 90 minus the averaged azimuth turns the bearing into the rotation angle the image
			' takes, converted to radians.
			RasImg.Rotation = Deg2Rad(90 - WldRot)
			' Sends the image behind the existing entities so drawn geometry stays visible over
			' it.
			BldBlk.MoveToBottom(RasImg.ObjectId)

			AcTrn.Commit()
		End Using

		ActEdt.EchoString("The imported image(s) should be used for general reference", True)
		ActEdt.EchoString("only.  Use extreme caution when tracing geometry onto images", True)
		ActEdt.EchoString("especially if the image represents a large scale area!", True)

		Me.Close()
	End Sub

	''' <summary>
	''' Writes back the same sixteen settings that Load reads, then removes the stitched temporary
	''' image.
	''' </summary>
	Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		GenRegistry.RegPutValue("MapWorks", ObjKey, "SrvKey", SrvKey.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "SrvCod", SrvCod.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "SrvDes", SrvDes.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "SrvUrl", SrvUrl.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "SecPro", SecPro.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "FilExt", FilExt.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomMin", ZomMin.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomMax", ZomMax.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "RefUrl", RefUrl.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "LonMin", LonMin.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "LatMin", LatMin.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "LonMax", LonMax.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "LatMax", LatMax.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "UsrNam", UsrNam.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "PasWrd", PasWrd.Text)
		GenRegistry.RegPutValue("MapWorks", ObjKey, "ApiKey", ApiKey.Text)
		If File.Exists(TmpFil) = True Then File.Delete(TmpFil)
	End Sub
	Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub
	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

		' Dark-theme icons and text colour must be in place before WindowViewReset draws the
		' placeholder.
		If DarkTheme(ActEdt) Then
			SetDark(Me, AppUseBlu)
			SetIcons()
		End If

		If Debugger.IsAttached = False Then Me.Text = "MapWorks " & Me.Text

		' Each setting falls back to the built-in default service when the registry holds no value
		' yet.
		SrvKey.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrvKey", "ESRI World Imagery"))
		SrvCod.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrvCod", "EWI"))
		SrvDes.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrvDes", "ESRI ArcGIS World Imagery (Copyright Esri, DigitalGlobe, GeoEye, i-cubed, USDA FSA, USGS, AEX, Getmapping, Aerogrid, IGN, IGP, swisstopo, and the GIS User Community)"))
		SrvUrl.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SrvUrl", "http://server.arcgisonline.com/arcgis/rest/services/World_Imagery/MapServer/tile/[z]/[y]/[x].jpg"))
		SecPro.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "SecPro", "Default"))
		FilExt.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "FilExt", "JPG"))
		ZomMin.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomMin", "10"))
		ZomMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomMax", "19"))
		RefUrl.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "RefUrl", "http://links.esri.com/agol_tou"))
		LonMin.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LonMin", "-180.0"))
		LatMin.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LatMin", "-90.0"))
		LonMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LonMax", "180.0"))
		LatMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "LatMax", "90.0"))
		UsrNam.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "UsrNam", ""))
		PasWrd.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PasWrd", ""))
		ApiKey.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "ApiKey", ""))

		Using AcTrn = ActDbs.TransactionManager.StartTransaction

			DwgSys = Project.DwgCodeGet()
			Dim PrjDat As Project.PrjDatRec = Project.SystemDetails(DwgSys)
			Me.Text += " - " & Project.DisplayDescription(PrjDat)

			AcTrn.Commit()
		End Using

		' Starts from the window currently shown in the editor; no zoom is chosen yet, so only
		' GeoExt is set and the placeholder is drawn.
		Me.WldExt = ActEdt.CurrWindow().Extents()
		Me.GeoExt = Project.TransformExtents(DwgSys, "LL84", Me.WldExt)
		WindowCalcLatLong()
		WindowViewReset()
		ZoomReset()

		' KeyPreview lets KeyDown see Escape before the focused control does.
		Me.KeyPreview = True
		Me.IsInit = False
	End Sub
	Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
		TilLbl.Width = Me.Width - 600
	End Sub
	Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
		ActEdt.ShowHelp(Me.ObjKey)
	End Sub
	''' <summary>
	''' Tag holds the reference URL that WindowViewReset copies from RefUrl; WebLink lets only
	''' absolute http or https addresses open.
	''' </summary>
	Private Sub StaNot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.Click
		If StaNot.Tag IsNot Nothing Then
			Dim WebLnk As String = WebLink(StaNot.Tag.ToString)
			If WebLnk.Length > 0 Then Process.Start(WebLnk)
		End If
	End Sub
	Private Sub StaLbl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.MouseEnter
		Cursor = Cursors.Hand
	End Sub
	Private Sub StaLbl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles StaNot.MouseLeave
		Cursor = Cursors.Default
	End Sub
	Private Sub TabCon_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabCon.Selected
		' Returning to the first tab clears the tile count so the placeholder shows, then rebuilds
		' the zoom list from a configuration that may have changed; IsInit keeps the list clearing
		' from triggering a new tile window.
		If e.TabPageIndex = 0 Then
			Me.IsInit = True
			TilWin.TotCnt = 0
			WindowViewReset()
			ZoomReset()
			Me.IsInit = False
		End If
	End Sub
	Private Sub WinPik_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WinPik.Click
		' Hides the form while the user picks the two corners; if either prompt is cancelled, the
		' old window is kept.
		ActEdt.FormHide(Me, False)

		Dim PenPtr As New PromptPointOptions(vbCrLf & "DS> First Corner:")
		Dim PenRes = ActEdt.GetPoint(PenPtr)
		If PenRes.Status = PromptStatus.OK Then
			Dim PenCnr As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PenRes.Value)
			Dim PenRst = ActEdt.GetCorner(PenCnr)
			If PenRst.Status = PromptStatus.OK Then
				' A new Extents3d is needed because AddPoint only widens the existing extents.
				Me.WldExt = New Extents3d
				Me.WldExt.AddPoint(PenRes.Value)
				Me.WldExt.AddPoint(PenRst.Value)
				WindowCalcLatLong()
				WindowViewReset()
			End If
		End If

		ActEdt.FormShow(Me, False)
	End Sub
	Private Sub WindowCalcLatLong()
		' The window is kept in longitude/latitude even before a zoom level is chosen, for the choice to use.
		Me.GeoExt = Project.TransformExtents(DwgSys, "LL84", Me.WldExt)
		If GenStrings.IsValid(ZomLev.Text) = False Then Exit Sub

		ActEdt.EchoString("DS> Lat/Long Window (" & Me.GeoExt.MinPoint.X.ToString("N4") & "," & Me.GeoExt.MinPoint.Y.ToString("N4") & ")-(" & Me.GeoExt.MaxPoint.X.ToString("N4") & "," & Me.GeoExt.MaxPoint.Y.ToString("N4") & ")", True)

		' Zoom text is passed as picked, e.g. "17", to get the covering tile rows and columns.
		Me.TilWin = Project.TileWindow(Me.GeoExt, ZomLev.Text)
		WindowViewReset()
	End Sub
	Private Sub WindowViewReset()
		' With tiles, the preview is a blank bitmap exactly one 256-pixel cell per tile, e.g. 3
		' columns by 2 rows gives 768 by 512, with the grid drawn on it; with none, a panel-sized
		' bitmap carries a centred prompt.
		If Me.TilWin.TotCnt > 0 Then
			Try
				VuePic.Image = New Bitmap(Me.TilWin.ColCnt * 256, Me.TilWin.RowCnt * 256)
				TileDrawGrid()
			Catch ex As Exception
				MsgBox(ex.ToString)
			End Try
		Else
			VuePic.Image = New Bitmap(VuePan.Width, VuePan.Height)
			Dim RctStr As New Rectangle(New Point, New Size(VuePan.Width, VuePan.Height))
			Dim MsgStr As String = "Confirm configuration and" & vbCrLf & "select desired zoom level !"
			Dim MsgFnt As New Font("Arial", 16.0F)
			Using MsgGrf As Graphics = Graphics.FromImage(VuePic.Image)
				Using MsgFrm As New StringFormat
					MsgFrm.Alignment = StringAlignment.Center
					MsgFrm.LineAlignment = StringAlignment.Center
					MsgGrf.DrawString(MsgStr, MsgFnt, Me.MsgCol, RctStr, MsgFrm)
				End Using
			End Using
			TilLbl.Text = SrvCod.Text & " 0 Rows, 0 Columns, 0 Tiles"
			VuePic.Refresh()
		End If

		' Labels are refreshed in both branches so a newly loaded configuration shows at once.
		SrvLbl.Text = SrvKey.Text & ":"
		StaNot.Text = SrvDes.Text
		StaNot.Tag = RefUrl.Text
	End Sub
	Private Sub ZoomReset()
		' Clearing the selection before the items raises SelectedIndexChanged; callers set IsInit
		' to keep that handler out.
		ZomLev.SelectedIndex = -1
		ZomLev.Items.Clear()
		' A new configuration clears the zoom range, which leaves no levels to choose.
		If GenStrings.IsValid(ZomMin.Text) = False OrElse GenStrings.IsValid(ZomMax.Text) = False Then Exit Sub

		Dim MinVal As Integer = CInt(ZomMin.Text)
		Dim MaxVal As Integer = CInt(ZomMax.Text)

		' Lists every whole level from min to max inclusive, e.g. 10 and 19 give ten entries; a
		' min above max lists none.
		For ZomInt As Integer = MinVal To MaxVal
			ZomLev.Items.Add(ZomInt)
		Next
	End Sub
#End Region

#Region "Page Tms Events"
	Private Sub TmsLod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmsLod.Click
		Using OpnFil As New OpenFileDialog
			OpnFil.Filter = "TMS Configuration Files (*.tms)|*.tms"
			OpnFil.Title = "Select Config File"
			OpnFil.InitialDirectory = MapDefault.GenDatFol

			If OpnFil.ShowDialog = Windows.Forms.DialogResult.OK Then
				Dim SavDat As New Dictionary(Of String, String)
				' Every one of the sixteen keys must be in the file, since the Dictionary indexer
				' throws on a missing one; the header string matches the one TmsSav writes, so
				' saved files load back.
				ReadIniFile(SavDat, OpnFil.FileName, "TMS Config 9.0")

				SrvKey.Text = SavDat("SrvKey")
				SrvCod.Text = SavDat("SrvCod")
				SrvDes.Text = SavDat("SrvDes")
				SrvUrl.Text = SavDat("SrvUrl")
				SecPro.Text = SavDat("SecPro")
				FilExt.Text = SavDat("FilExt")
				ZomMin.Text = SavDat("ZomMin")
				ZomMax.Text = SavDat("ZomMax")
				RefUrl.Text = SavDat("RefUrl")
				LonMin.Text = SavDat("LonMin")
				LatMin.Text = SavDat("LatMin")
				LonMax.Text = SavDat("LonMax")
				LatMax.Text = SavDat("LatMax")
				UsrNam.Text = SavDat("UsrNam")
				PasWrd.Text = SavDat("PasWrd")
				ApiKey.Text = SavDat("ApiKey")
			End If

		End Using
	End Sub
	''' <summary>
	''' Blanks the configuration for a new service, but keeps the secure-protocol choice on its
	''' default; clearing the zoom range means ZoomReset will offer no levels.
	''' </summary>
	Private Sub TmsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmsNew.Click
		SrvKey.Text = ""
		SrvCod.Text = ""
		SrvDes.Text = ""
		SrvUrl.Text = ""
		SecPro.Text = "Default"
		FilExt.SelectedIndex = -1
		ZomMin.SelectedIndex = -1
		ZomMax.SelectedIndex = -1
		RefUrl.Text = ""
		LonMin.Text = ""
		LatMin.Text = ""
		LonMax.Text = ""
		LatMax.Text = ""
		UsrNam.Text = ""
		PasWrd.Text = ""
		ApiKey.Text = ""
	End Sub
	Private Sub TmsRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmsRef.Click
		If GenStrings.IsValid(RefUrl.Text) Then
			Dim WebLnk As String = WebLink(RefUrl.Text)
			If WebLnk.Length > 0 Then Process.Start(WebLnk)
		End If
	End Sub
	''' <summary>
	''' Returns the normalised absolute address only for http or https; a string without a scheme,
	''' or a file or mail scheme, returns "" and callers then start nothing.
	''' </summary>
	Private Shared Function WebLink(ByVal LnkStr As String) As String
		Dim LnkUri As Uri = Nothing
		If Uri.TryCreate(LnkStr.Trim, UriKind.Absolute, LnkUri) = False Then Return ""
		If LnkUri.Scheme <> Uri.UriSchemeHttp AndAlso LnkUri.Scheme <> Uri.UriSchemeHttps Then Return ""
		Return LnkUri.AbsoluteUri
	End Function
	Private Sub TmsSav_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmsSav.Click
		Using SavFil As New SaveFileDialog
			SavFil.Filter = "TMS Configuration Files (*.tms)|*.tms"
			SavFil.Title = "Select Config File"
			SavFil.InitialDirectory = MapDefault.GenDatFol

			If SavFil.ShowDialog = Windows.Forms.DialogResult.OK Then
				Dim SavDat As New Dictionary(Of String, String)

				SavDat("SrvKey") = SrvKey.Text
				SavDat("SrvCod") = SrvCod.Text
				SavDat("SrvDes") = SrvDes.Text
				SavDat("SrvUrl") = SrvUrl.Text
				SavDat("SecPro") = SecPro.Text
				SavDat("FilExt") = FilExt.Text
				SavDat("ZomMin") = ZomMin.Text
				SavDat("ZomMax") = ZomMax.Text
				SavDat("RefUrl") = RefUrl.Text
				SavDat("LonMin") = LonMin.Text
				SavDat("LatMin") = LatMin.Text
				SavDat("LonMax") = LonMax.Text
				SavDat("LatMax") = LatMax.Text
				SavDat("UsrNam") = UsrNam.Text
				SavDat("PasWrd") = PasWrd.Text
				SavDat("ApiKey") = ApiKey.Text

				WriteIniFile(SavDat, SavFil.FileName, "TMS Config 9.0")

			End If
		End Using
	End Sub
	Private Sub TmsWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmsWeb.Click
		Process.Start("http://www.alremex.com/tmslist.htm")
	End Sub
#End Region

#Region "Page Tile Events"
	''' <summary>
	''' Called only for the dark theme; swaps the eight row and column buttons to the images from
	''' ImgLst.
	''' </summary>
	Private Sub SetIcons()
		TilRat.Image = Me.ImgLst.Images("RowAddTop-LT")
		TilRab.Image = Me.ImgLst.Images("RowAddBot-LT")
		TilRrt.Image = Me.ImgLst.Images("RowDelTop-LT")
		TilRrb.Image = Me.ImgLst.Images("RowDelBot-LT")

		TilCal.Image = Me.ImgLst.Images("ColAddLft-LT")
		TilCar.Image = Me.ImgLst.Images("ColAddRgt-LT")
		TilCrl.Image = Me.ImgLst.Images("ColDelLft-LT")
		TilCrr.Image = Me.ImgLst.Images("ColDelRgt-LT")

		Me.MsgCol = Brushes.White
	End Sub
	''' <summary>
	''' Adding a row or column widens the window by one and rebuilds the picture at once; these add
	''' buttons have no upper or lower limit.
	''' </summary>
	Private Sub TilCal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilCal.Click
		Me.TilWin.ColMin -= 1
		TileGenerate()
	End Sub
	Private Sub TilCar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilCar.Click
		Me.TilWin.ColMax += 1
		TileGenerate()
	End Sub
	Private Sub TilCrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilCrl.Click
		' Removing is refused when only one column is left, e.g. ColMin 5 and ColMax 5.
		If (Me.TilWin.ColMax - Me.TilWin.ColMin) <= 0 Then Exit Sub
		Me.TilWin.ColMin += 1
		TileGenerate()
	End Sub
	Private Sub TilCrr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilCrr.Click
		If (Me.TilWin.ColMax - Me.TilWin.ColMin) <= 0 Then Exit Sub
		Me.TilWin.ColMax -= 1
		TileGenerate()
	End Sub
	Private Sub TilRab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilRab.Click
		Me.TilWin.RowMax += 1
		TileGenerate()
	End Sub
	Private Sub TilRat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilRat.Click
		Me.TilWin.RowMin -= 1
		TileGenerate()
	End Sub
	Private Sub TilRrb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilRrb.Click
		' As with columns, the last remaining row cannot be removed.
		If (Me.TilWin.RowMax - Me.TilWin.RowMin) <= 0 Then Exit Sub
		Me.TilWin.RowMax -= 1
		TileGenerate()
	End Sub
	Private Sub TilRrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TilRrt.Click
		If (Me.TilWin.RowMax - Me.TilWin.RowMin) <= 0 Then Exit Sub
		Me.TilWin.RowMin += 1
		TileGenerate()
	End Sub
	Private Sub GenImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenImg.Click
		' The old temporary image is deleted first, so the insert button is enabled only when this
		' run saves a new one; a failed run leaves it disabled.
		If File.Exists(TmpFil) = True Then File.Delete(TmpFil)
		TileGenerate()
		ImgIns.Enabled = File.Exists(TmpFil)
	End Sub
	Private Sub ZomLev_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ZomLev.SelectedIndexChanged
		' Skips changes made by code, and any change before a window exists.
		If Me.IsInit = True Then Exit Sub
		If Me.SelChg = True Then Exit Sub
		If Me.WldExt.IsValid = False Then Exit Sub

		Me.TilWin = Project.TileWindow(Me.GeoExt, ZomLev.Text)

		WindowViewReset()
		TileDrawGrid()
	End Sub
	Private Sub TileDrawGrid()
		Using MemGrf As Graphics = Graphics.FromImage(VuePic.Image)
			Using RedPen As New Pen(Color.Red, 1)
				' Lines fall on each 256-pixel boundary; the last ones lie on the image width or
				' height, just outside the bitmap, so the one-pixel-in rectangle draws the outer
				' border.
				For RowCnt As Integer = 1 To Me.TilWin.RowCnt
					Dim RowPos As Integer = RowCnt * 256
					MemGrf.DrawLine(RedPen, 0, RowPos, VuePic.Image.Width, RowPos)
				Next
				For ColCnt As Integer = 1 To Me.TilWin.ColCnt
					Dim ColPos As Integer = ColCnt * 256
					MemGrf.DrawLine(RedPen, ColPos, 0, ColPos, VuePic.Image.Height)
				Next
				MemGrf.DrawRectangle(RedPen, 0, 0, VuePic.Image.Width - 1, VuePic.Image.Height - 1)
			End Using
		End Using
		VuePic.Refresh()
		TilLbl.Text = SrvCod.Text & " " & Me.TilWin.RowCnt & " Rows, " & Me.TilWin.ColCnt & " Columns, " & Me.TilWin.TotCnt & " Tiles"
	End Sub
	''' <summary>
	''' Fills the window tile by tile, reading each tile from the local cache or downloading and
	''' caching it, then saves the stitched bitmap to TmpFil and shows it in the preview.
	''' </summary>
	Private Sub TileGenerate()
		If Me.TilWin.TotCnt <= 0 Then Exit Sub
		Try
			Dim SrvNam As String = SrvCod.Text

			Dim MsgStr As String = "DS> Generating " & SrvNam & "-" & ZomLev.Text & " Image, " & Me.TilWin.RowCnt & " Rows, " & Me.TilWin.ColCnt & " Cols, " & Me.TilWin.TotCnt & " Tiles"
			ActEdt.EchoString(MsgStr, False)

			Dim FchCnt As Integer = 0
			Dim WebUrl As String = SrvUrl.Text
			' Cache names use a two-digit zoom, e.g. "7" becomes "07", while the URL gets the zoom
			' text as entered.
			Dim TilZom As String = Format(CSng(ZomLev.Text), "00")

			Using ImgMap As New Bitmap(Me.TilWin.ColCnt * 256, Me.TilWin.RowCnt * 256)
				Using MemGrf As Graphics = Graphics.FromImage(ImgMap)
					' Spots for tiles that never arrive stay transparent rather than black.
					MemGrf.Clear(Color.Transparent)

					Dim TilPtY As Integer = 0
					ActEdt.ProgressInit("Assembling: ", Me.TilWin.TotCnt)
					' Rows run top to bottom and columns left to right, so tile (RowMin, ColMin)
					' lands at pixel (0,0) and each step moves 256 pixels.
					For TilY As Long = Me.TilWin.RowMin To Me.TilWin.RowMax
						Dim TilPtX As Integer = 0
						For TilX As Integer = Me.TilWin.ColMin To Me.TilWin.ColMax
							' Cache file is named code-zoom-x-y.ext in the web folder, e.g.
							' "EWI-07-64-42.jpg", shared by every window that needs the same tile.
							Dim TilFil As String = MapDefault.GenWebFol & "\" & SrvNam & "-" & TilZom & "-" & TilX & "-" & TilY & "." & FilExt.Text.ToLower
							Dim TilBox As New Bitmap(256, 256)
							If File.Exists(TilFil) = False Then
								Dim UsrNam As String = Me.UsrNam.Text
								Dim PasWrd As String = Me.PasWrd.Text
								Dim ApiKey As String = Me.ApiKey.Text
								' The URL template may hold [z], [x], [y] and [ApiKey]
								' placeholders; ones that are missing are simply left out.
								Dim FulUrl As String = WebUrl.Replace("[z]", ZomLev.Text).Replace("[x]", TilX).Replace("[y]", TilY).Replace("[ApiKey]", ApiKey)

								' Choose a security protocol
								Select Case SecPro.Text
									Case "Default"
										ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault
									Case "SSL3"
										ServicePointManager.SecurityProtocol = SecurityProtocolType.Ssl3
									Case "TLS1.0"
										ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls
									Case "TLS1.1"
										ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11
									Case "TLS1.2"
										ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
									Case "TLS1.3"
										ServicePointManager.SecurityProtocol = CType(12288, SecurityProtocolType)
								End Select

								Dim WebReq As HttpWebRequest = CType(WebRequest.Create(FulUrl), HttpWebRequest)
								WebReq.UserAgent = "AlreMex TorneTix"

								' Credentials are sent only when both a user name and a password
								' are given.
								If GenStrings.IsValid(UsrNam) AndAlso GenStrings.IsValid(PasWrd) Then
									WebReq.Credentials = New NetworkCredential(UsrNam, PasWrd)
								End If

								Dim WebRsp As HttpWebResponse = CType(WebReq.GetResponse, HttpWebResponse)
								Dim ImgRsp As Image = Image.FromStream(WebRsp.GetResponseStream)
								' A clone is drawn into the picture while the decoded original is
								' saved to the cache.
								TilBox = CType(ImgRsp.Clone, Bitmap)

								ImgRsp.Save(TilFil)
								WebRsp.Close()
								' Counts only downloads, for the cached share reported at the end.
								FchCnt += 1
							Else
								TilBox = CType(Image.FromFile(TilFil), Bitmap)
							End If

							Dim TgtPnt As New Point(TilPtX, TilPtY)
							Dim TgtSiz As New Size(256, 256)
							Dim TgtRct As New Rectangle(TgtPnt, TgtSiz)
							MemGrf.DrawImage(TilBox, TgtRct)
							TilPtX += 256

							ActEdt.ProgressBump()
						Next
						TilPtY += 256
					Next

					ActEdt.ProgressStop()
				End Using

				' Share of tiles from the cache, e.g. 6 tiles with 2 downloaded gives (6-2)/6,
				' shown as "67%".
				ActEdt.EchoString(MsgStr & ", " & Format((Me.TilWin.TotCnt - FchCnt) / Me.TilWin.TotCnt, "0%") & " Cached.", True)
				Me.TmpFil = System.IO.Path.GetTempPath & "tempfile." & FilExt.Text.ToLower
				ImgMap.Save(Me.TmpFil, FormatByExt(Me.TmpFil))

				' A GDI+ image loaded from a stream needs that stream to stay open, so the pixels
				' are copied into a new Bitmap and the stream can close without keeping the file
				' tied up for the later copy.
				Using TmpSrm As New FileStream(Me.TmpFil, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
					VuePic.Image = New Bitmap(Image.FromStream(TmpSrm))
					TmpSrm.Close()
				End Using
			End Using

			TileDrawGrid()
		Catch ex As Exception
			MsgBox(ex.ToString)
			Exit Sub
		End Try
	End Sub
#End Region

End Class
