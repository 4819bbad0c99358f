' Provides editor commands for geographic work in a drawing. They enter and label coordinates from
' an alternate system, compare two systems, geocode addresses through the OpenStreetMap Nominatim
' service, measure between points, manage GeoMarker blocks, open map pages in a browser, exchange
' GTFS stops and shapes, import OpenStreetMap ways, draw slippy-map tile grids and stamp a system
' code into other drawings. Each public Sub is a self-contained command that prompts through
' ActEdt, converts between the drawing's assigned system and latitude/longitude through Project,
' and writes entities inside a transaction it commits itself. Last-used options persist under the
' MapWorks registry key: RegGetValue reads them before prompting and RegPutValue saves them after
' a valid answer. Extra attributes ride in XData under the DSMW_UPDATE and DSMW_XDATA application
' names, which is how GTFS import and export hand stop and shape identifiers to each other.
Imports System.Windows.Forms
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports DotNetSupp

Public Module PrjCmdUtils
	Private Const AltBlk As String = "GeoPosMrk"

	' Split a comma-separated line, keeping commas inside double quotes within their field
	Private Function SplitCsv(ByVal sLine As String) As List(Of String)
		' Walks the line one character at a time, flipping blnQuo on every double quote. The quote
		' characters themselves are kept in the field text, so callers run UnQuote afterward.
		' Example: 1,"A, B",3 yields 1, then "A, B" with its quotes, then 3.
		Dim lOut As New List(Of String)
		Dim sb As New System.Text.StringBuilder
		Dim blnQuo As Boolean = False
		For Each c As Char In sLine
			' A doubled quote inside a quoted field toggles twice, so the quoting state ends where
			' it started and the following commas are still treated as inside the field.
			If c = """"c Then blnQuo = Not blnQuo
			If c = ","c AndAlso Not blnQuo Then
				lOut.Add(sb.ToString) : sb.Clear()
			Else
				sb.Append(c)
			End If
		Next
		' The last field has no trailing comma, so it is flushed after the loop. An empty line
		' therefore yields one empty field, and a line ending in a comma yields an empty last
		' field.
		lOut.Add(sb.ToString)
		Return lOut
	End Function

	' Draw Alternate Coordinates Point
	Public Sub AltCrdEntry()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Get the Project Alternate System
		Dim sAltSys As String = RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys)
		' Get the Project Current System
		Dim sCurSys As String = Project.DwgCodeGet

		' Exit with system not assigned
		If sCurSys.Length <= 0 Then EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True) : Return

		' Echo Message
		EchoString(ActEdt, "DS> Alternate Coordinates (" & sAltSys & ") to (" & sCurSys & ") ...", True)

		' North is asked first but becomes the Y of the point. Zero and negatives are allowed so
		' southern latitudes, western longitudes and coordinates near an origin can be typed.
		Dim ptNor As PromptDoubleOptions = _
		New PromptDoubleOptions(vbCrLf & "DS> North (Y/Latitude): ") With {.AllowZero = True, .AllowNegative = True}
		' Any status other than OK from either prompt ends the command without sending anything.
		Dim jigNor As PromptDoubleResult = ActEdt.GetDouble(ptNor) : If jigNor.Status <> PromptStatus.OK Then Return

		Dim ptEas As PromptDoubleOptions = _
		New PromptDoubleOptions(vbCrLf & "DS> East (X/Longitude): ") With {.AllowZero = True, .AllowNegative = True}
		Dim jigEas As PromptDoubleResult = ActEdt.GetDouble(ptEas) : If jigEas.Status <> PromptStatus.OK Then Return

		' Translate Point
		Dim pt0 As New Point3d(jigEas.Value, jigNor.Value, 0)
		' TransformPoint converts from the registry-chosen alternate system into the drawing's
		' system. The input Z is 0 because only plan coordinates are entered.
		Dim ptX As Point3d = Project.TransformPoint(sAltSys, sCurSys, pt0)

		' The result is formatted as X,Y text and ended with a carriage return. Sending it to the
		' editor therefore acts like typing the coordinate and pressing Enter at whatever prompt
		' is active.
		Dim sKey As String = SupExtPoint3d.ToStringXY(ptX) & vbCr
		SendCommand(ActEdt, sKey, False, True, True)
	End Sub

	' Draw Alternate Coordinates GeoMarker
	Public Sub AltLabels()
		' Command Help
		SetCommandHelp(ActEdt, "")

		'Variables
		Dim blnExit As Boolean = False

		' Get the Project Current System
		Dim sCurSys As String = Project.DwgCodeGet
		' Exit with system not assigned
		If sCurSys.Length <= 0 Then EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True) : Return

		' Manage Project Defaults
		Dim sAltSys As String = RegGetValue("MapWorks", "PrjAltCrd", "AltSys", AppSupport.AppAltSys)
		' Two label templates are kept, one for plane output and one for spherical output. Only
		' one of them is stored on each marker.
		Dim sSphTpl As String = RegGetValue("MapWorks", "PrjAltCrd", "SphTpl", AppSupport.AppAltSph)
		Dim sPlnTpl As String = RegGetValue("MapWorks", "PrjAltCrd", "PlnTpl", AppSupport.AppAltPln)

		' IsProjected picks the template that goes into the XData: a projected alternate system
		' uses the plane template, otherwise the spherical one is used.
		Dim sTemplate As String = IIf(Project.IsProjected(sAltSys), _
		sPlnTpl, sSphTpl)

		' Echo Message
		EchoString(ActEdt, "DS> Alternate Coordinates (" & sAltSys & ") to (" & sCurSys & ") ...", True)

		' The loop places a marker on each picked point. It ends after an Update pass that got a
		' selection, or on Enter, cancel or any other status.
		Do Until blnExit = True
			' Process
			Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point or: ")
			' AllowArbitraryInput and AllowNone let the prompt return on keyword text or a bare
			' Enter. A bare Enter gives a status that is neither OK nor Keyword, so it falls to
			' the exit branch.
			pt0.AllowArbitraryInput = True
			pt0.AllowNone = True
			pt0.Keywords.Add("Update")
			Dim res As PromptPointResult = ActEdt.GetPoint(pt0)

			If res.Status = PromptStatus.OK Then
				' Create geomarker
				Dim idHot As ObjectId = ObjectId.Null
				' Each marker is created and tagged in its own transaction, so markers already
				' placed stay committed if a later pick is cancelled.
				Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
					' Add GeoMarker
					idHot = GeoMarker.Add(New GeoMarker.MarkerData With _
					{.InsPnt = res.Value, .TxtStr = "???", .NotStr = ""})

					' An invalid id means no marker was created. The XData step is then skipped,
					' though the transaction still commits.
					If idHot.IsValid Then
						' Reg App
						RegAppAdd(ActDbs, "DSMW_UPDATE")

						' Update Extended Entity Data
						Using rbuf As New ResultBuffer
							' The marker is opened for write through its id inside the active
							' transaction. RegAppAdd above registers DSMW_UPDATE first, because
							' the database refuses XData that names an unregistered application.
							Dim poly As Entity = CType(idHot.GetObject(OpenMode.ForWrite), Entity)
							' The record is the DSMW_UPDATE name followed by the AC1 tag, the
							' alternate system code and the chosen template. The Update branch
							' writes the same four values, so both paths must be changed together.
							rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataName), "DSMW_UPDATE"))
							rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "AC1"))
							rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sAltSys))
							rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sTemplate))
							poly.XData = rbuf
						End Using : Call AppCommand.ObjectUpdate(idHot)
					End If
					' Commit
					ts.Commit()
				End Using

			ElseIf res.Status = PromptStatus.Keyword Then
				' The filter matches only POSITIONMARKER block references that already carry
				' DSMW_UPDATE XData. Update therefore restamps existing markers with the current
				' system and template.
				Dim TypList As New List(Of TypedValue)
				TypList.Add(New TypedValue(CInt(DxfCode.Start), "INSERT"))
				TypList.Add(New TypedValue(CInt(DxfCode.BlockName), "POSITIONMARKER"))
				TypList.Add(New TypedValue(CInt(DxfCode.ExtendedDataName), "DSMW_UPDATE"))
				Dim pfx As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray)

				Dim resPnts As PromptSelectionResult = _
				ActEdt.GetSelection(New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray))
				' A cancelled or empty selection leaves Value as Nothing, and the loop returns to
				' the point prompt instead of exiting.
				If resPnts.Value Is Nothing = False Then
					' All selected markers are restamped in one transaction and committed
					' together.
					Using t As Transaction = ActDbs.TransactionManager.StartTransaction
						' Process Each Object
						For Each eID As ObjectId In resPnts.Value.GetObjectIds
							' Update the Object
							Dim poly As Entity = CType(t.GetObject(eID, OpenMode.ForWrite), Entity)
							' Update Extended Entity Data
							Using rbuf As New ResultBuffer
								' This is the same four-value record written for a newly placed
								' marker.
								rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataName), "DSMW_UPDATE"))
								rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "AC1"))
								rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sAltSys))
								rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sTemplate))
								poly.XData = rbuf
							End Using : Call AppCommand.ObjectUpdate(eID)
						Next

						'Commit
						t.Commit()
					End Using
					' Exit the process
					blnExit = True
				End If
			Else
				' Exit the process
				blnExit = True
			End If
		Loop
	End Sub

	' Update Alternate Coordinate of Points
	Public Sub AltPointUdp()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Process
		Dim sKeyword As String = "PrjAltUdp"
		' The answer may name several systems separated by commas. The last answer is offered as
		' the default.
		Dim AltOpt As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Alternate Systems:")
		AltOpt.DefaultValue = RegGetValue("MapWorks", sKeyword, "AltSys", "")
		Dim AltRes As PromptResult = ActEdt.GetString(AltOpt) : If AltRes.Status <> PromptStatus.OK Then Return
		Dim ElvOpt As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Include Elevations: ")
		ElvOpt.Keywords.Add("Yes")
		ElvOpt.Keywords.Add("No")
		' The elevation choice defaults to the last answer, and to No on first use.
		ElvOpt.Keywords.Default = RegGetValue("MapWorks", sKeyword, "IncElv", "No")
		Dim ElvRes As PromptResult = ActEdt.GetKeywords(ElvOpt)
		' Both OK and Keyword count as an answer here. Anything else ends the command before any
		' settings are saved.
		If Not (ElvRes.Status = PromptStatus.OK OrElse ElvRes.Status = PromptStatus.Keyword) Then Return

		' System validity results
		Dim oSysVal As New List(Of Boolean)

		' Save Settings to Registry
		RegPutValue("MapWorks", sKeyword, "AltSys", AltRes.StringResult)
		' Settings are saved before the systems are validated, so an invalid list is still
		' remembered as the next default.
		RegPutValue("MapWorks", sKeyword, "IncElv", ElvRes.StringResult)

		' Confirm systems
		Dim dSyst As New Dictionary(Of String, Project.PrjDatRec)
		' Codes are upper-cased and split on commas without trimming: utm17,ll84 gives UTM17 and
		' LL84, but a space after a comma stays part of the next code. A repeated code makes
		' dSyst.Add throw, because Dictionary keys must be unique.
		Dim oTarg As New List(Of String)(AltRes.StringResult.ToUpper.Split(CChar(",")))
		Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
			' Confirm Systems
			For Each oCode As String In oTarg
				' Each code's details are looked up and its ValRes flag is collected. AllTrue then
				' requires every listed system to be valid before any point is changed.
				Dim oSysD As Project.PrjDatRec = Project.SystemDetails(oCode)
				dSyst.Add(oCode, oSysD)
				oSysVal.Add(oSysD.ValRes)
			Next

			' Sort
			Call oTarg.Sort()

			' Check results
			If GenBoolean.AllTrue(oSysVal) Then
				' Prompt for points
				EchoString(ActEdt, "DS> Select Cogo Points ...", True)

				' Set each point
				Dim oSpnt As List(Of SurveyPoint) = Points.SelectPoints("")
				' The codes were sorted after validation, so fields are written in alphabetical
				' code order. An empty point selection skips both the field update and the XData
				' tagging.
				If oSpnt.Count > 0 Then
					' Process Objects
					Dim oObjs As New List(Of ObjectId)
					For Each sPnt As SurveyPoint In oSpnt
						' Field names are built per code, such as LL84_Northing and LL84_Easting,
						' plus LL84_Elevation when elevations were requested. TrySetValue supplies
						' 0.00 as the value, and the dictionary is written back before
						' Points.Update stores it.
						Dim dExts As Dictionary(Of String, String) = sPnt.Extended
						For Each sCode As String In oTarg
							' Place Default Value
							TrySetValue(dExts, sCode & "_Northing", "0.00")
							TrySetValue(dExts, sCode & "_Easting", "0.00")
							' Set Elevations
							If ElvRes.StringResult = "Yes" Then TrySetValue(dExts, sCode & "_Elevation", "0.00")
						Next
						' Update the Extended
						sPnt.Extended = dExts
						' Update
						Call Points.Update(sPnt)
						' Add to Collection
						oObjs.Add(sPnt.ObjectId)
					Next

					' Update XData
					RegAppAdd(ActDbs, "DSMW_UPDATE")

					' Update Extended Entity Data
					Using rbuf As New ResultBuffer
						' One ResultBuffer holding DSMW_UPDATE and the AC2 tag is assigned to
						' every updated point, inside the transaction opened before validation.
						rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataName), "DSMW_UPDATE"))
						rbuf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "AC2"))
						For Each eID As ObjectId In oObjs
							CType(eID.GetObject(OpenMode.ForWrite), Entity).XData = rbuf
						Next
					End Using

					' Update Objects
					Call AppCommand.ObjectUpdate(oObjs)
				End If
			Else
				' One or more systems are invalid
				EchoString(ActEdt, "DS> One or mpre designated systems invalid !!!", True)
			End If

			' Close Transaction
			ts.Commit()
		End Using
	End Sub

	' Project Compare Two Systems
	Public Sub CompareTwo()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Process
		Dim pt0 As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> First System:")
		' Cancelling either prompt ends the command. The two answers serve both as the system
		' codes looked up and as the report's column headings.
		Dim res As PromptResult = ActEdt.GetString(pt0) : If res.Status <> PromptStatus.OK Then Return
		Dim pt1 As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Second System:")
		Dim ret As PromptResult = ActEdt.GetString(pt1) : If ret.Status <> PromptStatus.OK Then Return

		' Manage DataGridView
		Using oGrid As New DataGridView
			' Default report settings
			oGrid.AllowUserToAddRows = False
			oGrid.RowHeadersVisible = False
			' Setup Columns
			oGrid.Columns.Add("COL000", "Field")
			' The columns are Field, the first system, the second system and Difference.
			oGrid.Columns.Add("COL001", res.StringResult)
			oGrid.Columns.Add("COL002", ret.StringResult)
			oGrid.Columns.Add("COL003", "Difference")

			' Default Settings
			oGrid.Tag = "System Compare Report"

			' Process Extents
			Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
				' Project Details
				Dim prjP0 As Project.PrjDatRec = Project.SystemDetails(res.StringResult)
				' SystemDetails is read for both codes inside the transaction. The ProjectX
				' instance spans the row building and is disposed when that block ends.
				Dim prjP1 As Project.PrjDatRec = Project.SystemDetails(ret.StringResult)

				' Set and Reset the Project
				Using oPrjX As New ProjectX(res.StringResult, ret.StringResult)
					' Populate
					oGrid.Rows.Add(New Object() {"Description:", prjP0.DesStr, prjP1.DesStr, ""})
					oGrid.Rows.Add(New Object() {"EPSG:", prjP0.EpsCod, prjP1.EpsCod, ""})
					' Difference is the absolute gap, second minus first, shown with four
					' decimals: minimum eastings of 500000 and 500010.5 show 10.5000. Text rows
					' such as Description, EPSG, Reference and Units leave Difference empty.
					oGrid.Rows.Add(New Object() {"CrdMinEas:", prjP0.CrdMin.X.ToString, prjP1.CrdMin.X.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.CrdMin.X, prjP0.CrdMin.X)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"CrdMinNor:", prjP0.CrdMin.Y.ToString, prjP1.CrdMin.Y.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.CrdMin.Y, prjP0.CrdMin.Y)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"CrdMaxEas:", prjP0.CrdMax.X.ToString, prjP1.CrdMax.X.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.CrdMax.X, prjP0.CrdMax.X)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"CrdMaxNor:", prjP0.CrdMax.Y.ToString, prjP1.CrdMax.Y.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.CrdMax.Y, prjP0.CrdMax.Y)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"GeoMinEas:", prjP0.GeoMin.X.ToString, prjP1.GeoMin.X.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.GeoMin.X, prjP0.GeoMin.X)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"GeoMinNor:", prjP0.GeoMin.Y.ToString, prjP1.GeoMin.Y.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.GeoMin.Y, prjP0.GeoMin.Y)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"GeoMaxEas:", prjP0.GeoMax.X.ToString, prjP1.GeoMax.X.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.GeoMax.X, prjP0.GeoMax.X)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"GeoMaxNor:", prjP0.GeoMax.Y.ToString, prjP1.GeoMax.Y.ToString, _
					Math.Abs(GenDouble.Subtract(prjP1.GeoMax.Y, prjP0.GeoMax.Y)).ToString("0.0000")})
					oGrid.Rows.Add(New Object() {"Reference:", prjP0.SysRef, prjP1.SysRef, ""})
					' Units appear by name through UnitName rather than as the raw UniVal code.
					oGrid.Rows.Add(New Object() {"Units:", SupExtUnits.UnitName(prjP0.UniVal), SupExtUnits.UnitName(prjP1.UniVal), ""})
				End Using

				' Commit Transaction
				ts.Commit()
			End Using

			' Process DataGridView
			Call SupExtDataGrid.PromptOutput(oGrid)
		End Using
	End Sub

	' GeoCoding
	Public Sub GeoCoding()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Variables
		Dim sKeyword As String = "PrjGeoCod"
		' Command Defaults
		Dim sDrwPnt As String = RegGetValue("MapWorks", sKeyword, "DrwPnt", "Yes")
		' The Draw and Zoom toggles are stored as the strings Yes and No, and both default to Yes.
		Dim sZomPnt As String = RegGetValue("MapWorks", sKeyword, "ZomPnt", "Yes")
		' Bracketed placeholders are filled during Reverse. \P is the MText paragraph break, so
		' the default template gives a two-line label.
		Dim sTplStr As String = RegGetValue("MapWorks", sKeyword, "TplStr", "[House] [Road]\P[City], [State] [Zip]")

		' Process
		Dim blnExit As Boolean = False
		' The option menu repeats so several lookups can be made in one run. Only eXit or a status
		' that is neither OK nor Keyword ends it.
		Do Until blnExit = True
			' Echo Settings
			EchoString(ActEdt, String.Format("DS> Toggles: Draw [{0}], Zoom [{1}] ...", sDrwPnt, sZomPnt), True)

			' Prompt For Keywords
			Dim ptA As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option: ")
			ptA.Keywords.Add("Draw")
			ptA.Keywords.Add("Forward")
			ptA.Keywords.Add("Reverse")
			ptA.Keywords.Add("Template")
			ptA.Keywords.Add("Zoom")
			ptA.Keywords.Add("eXit")
			' The default keyword is the last lookup direction, Forward or Reverse, because only
			' those two branches save it. The toggles and Template leave it unchanged.
			ptA.Keywords.Default = RegGetValue("MapWorks", sKeyword, "PriOpt", "Forward")

			Dim resA As PromptResult = ActEdt.GetKeywords(ptA) ' Single Keyword Selection List
			' A keyword pick may come back as either OK or Keyword, so both are accepted.
			If resA.Status = PromptStatus.OK OrElse resA.Status = PromptStatus.Keyword Then
				Select Case resA.StringResult
					Case "Draw"
						' Toggle GeoCode to Draw POINT
						sDrwPnt = IIf(sDrwPnt = "Yes", "No", "Yes")
						RegPutValue("MapWorks", sKeyword, "DrwPnt", sDrwPnt)
					Case "Forward"
						' Set Keyword
						RegPutValue("MapWorks", sKeyword, "PriOpt", resA.StringResult)

						' Prompt for address string
						Dim pt0 As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Address:")
						pt0.AllowSpaces = True
						Dim ret As PromptResult = ActEdt.GetString(pt0)
						' Cancelling the address prompt returns to the option menu rather than
						' ending the command.
						If ret.Status <> PromptStatus.OK Then Continue Do

						' Set Start Time
						Dim Start As DateTime = Now

						' Ensure Valid String
						Dim sAddress As String = "https://nominatim.openstreetmap.org/search?q="
						' The address goes through StripSpecial, and its spaces become plus signs
						' in the query string, so a cleaned 12 Main St is sent as 12+Main+St. XML
						' output is requested so the reply can be parsed with XmlDocument.
						sAddress &= StripSpecial(ret.StringResult, " ").Replace(" ", "+") & "&format=xml"

						' Process the Data
						EchoString(ActEdt, "DS> Obtaining Location Data ... ", False) : GenSystem.DoEvents()

						' Set Encryption
						System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
						' Establish Web Client
						Dim oWebC As New System.Net.WebClient
						oWebC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
						oWebC.Headers.Add("Referer", "http://www.microsoft.com")
						' DownloadData blocks until the reply arrives, and the DoEvents call above
						' lets the status text show first. A download or parse error propagates
						' out of the command, because this branch has no Try.
						Dim data As Byte() = oWebC.DownloadData(sAddress)
						' The forward reply is decoded with the system default code page, while
						' the reverse reply below is decoded as UTF-8.
						Dim content As String = System.Text.Encoding.Default.GetString(data)
						' Load XML
						Dim xDoc As New Xml.XmlDocument
						xDoc.LoadXml(content)
						Dim xRoot As Xml.XmlElement = xDoc.DocumentElement
						Dim xNSmgr As New System.Xml.XmlNamespaceManager(xDoc.NameTable)
						xNSmgr.AddNamespace("osm", xDoc.DocumentElement.NamespaceURI)

						' Process Nodes
						If xRoot.HasChildNodes = True Then
							' Create Children
							Dim xCnode As Xml.XmlNode = xRoot.FirstChild
							' Only the first result is used. lon and lat are parsed from
							' attribute text with the invariant culture.
							Dim dblLon As Double = Double.Parse(xCnode.Attributes.GetNamedItem("lon").Value, System.Globalization.CultureInfo.InvariantCulture)
							' Longitude becomes X and latitude becomes Y. FromLatLon with -1 then
							' projects the point into the drawing's system, and every lat/lon
							' projection in this module passes the same -1.
							Dim dblLat As Double = Double.Parse(xCnode.Attributes.GetNamedItem("lat").Value, System.Globalization.CultureInfo.InvariantCulture)
							' Create & Project Point3d
							Dim ll84 As New Point3d(dblLon, dblLat, 0)
							Dim xPoint As Point3d = Project.FromLatLon(ll84, -1)

							' Zoom To Center
							If sZomPnt = "Yes" Then SupExtEditor.ZoomCenter(ActEdt, xPoint, 0)

							' Draw Geomarker
							If sDrwPnt = "Yes" Then
								' The marker text is the address as typed, and the note is the
								' WGS84 position formatted by ToStringYX, so the label keeps the
								' original query.
								Using tx As Transaction = ActDbs.TransactionManager.StartTransaction
									' Set Marker Information
									Dim fGeo As New GeoMarker.MarkerData With
									{.InsPnt = xPoint, .TxtStr = ret.StringResult, .NotStr = SupExtPoint3d.ToStringYX(ll84)}
									' Add Geomarker
									GeoMarker.Add(fGeo)
									' End Transaction
									tx.Commit()
								End Using
							End If

							' Process Node
							EchoString(ActEdt, "DS> Address Location Found ... " & Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
						Else
							' Address Not Found
							EchoString(ActEdt, "DS> Address Not Found ... " & Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
						End If
					Case "Reverse"
						' Set Keyword
						RegPutValue("MapWorks", sKeyword, "PriOpt", resA.StringResult)

						' Prompt for point
						Dim ptP As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
						' The picked point is converted to latitude/longitude with ToLatLon before
						' the reverse query is built.
						Dim res0 As PromptPointResult = ActEdt.GetPoint(ptP)
						If res0.Status <> PromptStatus.OK Then Continue Do

						' Set Start Time
						Dim Start As DateTime = Now

						' Process Location
						Dim dll84 As Point3d = Project.ToLatLon(res0.Value, False) ' WGS84
						' Ensure Valid String
						Dim sAddress As String = "https://nominatim.openstreetmap.org/reverse?lat=[y]&lon=[x]&format=xml"
						' Invariant culture keeps a period as the decimal separator in the query,
						' so a latitude of 45.5 is sent as 45.5 even where the locale uses a
						' comma.
						sAddress = sAddress.Replace("[x]", dll84.X.ToString(System.Globalization.CultureInfo.InvariantCulture)).Replace("[y]", dll84.Y.ToString(System.Globalization.CultureInfo.InvariantCulture))

						' Process the Data
						EchoString(ActEdt, "DS> Obtaining Address Data ... ", False) : GenSystem.DoEvents()

						' Set Encryption
						System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
						' Establish Web Client
						Dim oWebC As New System.Net.WebClient
						oWebC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
						oWebC.Headers.Add("Referer", "http://www.microsoft.com")
						Dim data As Byte() = oWebC.DownloadData(sAddress)
						Dim content As String = System.Text.Encoding.UTF8.GetString(data)
						' Load XML
						Dim xDoc As New Xml.XmlDocument
						xDoc.LoadXml(content)
						Dim xRoot As Xml.XmlElement = xDoc.DocumentElement
						Dim xNSmgr As New System.Xml.XmlNamespaceManager(xDoc.NameTable)
						' The osm prefix is bound to the root's namespace URI so the XPath below
						' can name addressparts whatever namespace the reply declares.
						xNSmgr.AddNamespace("osm", xDoc.DocumentElement.NamespaceURI)

						' Process Nodes
						If xRoot.HasChildNodes = True AndAlso xRoot.FirstChild.Attributes IsNot Nothing AndAlso xRoot.FirstChild.Attributes.GetNamedItem("lon") IsNot Nothing Then
							' Create Template Copy
							Dim sAddr As String = sTplStr.Clone
							' Create Children
							Dim xCnode As Xml.XmlNode = xRoot.FirstChild
							' SelectNodes finds addressparts anywhere under the root. Only the
							' first match is read below, and its children supply the placeholder
							' values.
							Dim xLnodes As Xml.XmlNodeList = xRoot.SelectNodes(".//osm:addressparts", xNSmgr)
							' The first child of the reverse response carries the matched
							' location's lon and lat, parsed with the invariant culture.
							Dim dblLon As Double = Double.Parse(xCnode.Attributes.GetNamedItem("lon").Value, System.Globalization.CultureInfo.InvariantCulture)
							Dim dblLat As Double = Double.Parse(xCnode.Attributes.GetNamedItem("lat").Value, System.Globalization.CultureInfo.InvariantCulture)
							' Create & Project Point3d
							Dim ll84 As New Point3d(dblLon, dblLat, 0)
							Dim xPoint As Point3d = Project.FromLatLon(ll84, -1)

							' Setup Template
							For Each xLnod As Xml.XmlNode In xLnodes(0)
								' Each known child name replaces its placeholder. A placeholder
								' with no matching part, such as [House] when the reply has no
								' house_number, stays in the label as literal text, and unknown
								' children are ignored.
								Select Case xLnod.Name
									Case "building"
										sAddr = sAddr.Replace("[Bldg]", xLnod.InnerText)
									Case "city"
										sAddr = sAddr.Replace("[City]", xLnod.InnerText)
									Case "house_number"
										sAddr = sAddr.Replace("[House]", xLnod.InnerText)
									Case "road"
										sAddr = sAddr.Replace("[Road]", xLnod.InnerText)
									Case "state"
										sAddr = sAddr.Replace("[State]", xLnod.InnerText)
									Case "postcode"
										sAddr = sAddr.Replace("[Zip]", xLnod.InnerText)
								End Select
							Next

							' Zoom To Center
							If sZomPnt = "Yes" Then SupExtEditor.ZoomCenter(ActEdt, xPoint, 0)

							' Add Cross and Snap Line (per Request)
							SupExtEditor.DrawPlus(ActEdt, res0.Value, 5)
							' A cross marks the picked point, and a line joins it to the returned
							' location, showing how far the answer lies from the pick. Unlike
							' Forward, Reverse adds the marker without checking the Draw toggle.
							SupExtEditor.DrawLine(ActEdt, res0.Value, xPoint, 4)

							' Draw Geomarker
							Using tx As Transaction = ActDbs.TransactionManager.StartTransaction
								' Set Marker Information
								Dim fGeo As New GeoMarker.MarkerData With
								{.InsPnt = xPoint, .TxtStr = sAddr, .NotStr = SupExtPoint3d.ToStringYX(ll84)}
								' Add Geomarker
								GeoMarker.Add(fGeo)
								' End Transaction
								tx.Commit()
							End Using

							' Process Node
							EchoString(ActEdt, "DS> Address Location Found ... " & Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
						Else
							' Address Not Found
							EchoString(ActEdt, "DS> Address Not Found ... " & Now.Subtract(Start).TotalSeconds.ToString("0.0000 Seconds"), True) : GenSystem.DoEvents()
						End If
					Case "Template"
						' Get New Template Information
						Dim sNewTpl As String = InputBox("Template String:" & vbCrLf & vbCrLf & _
						"Enter the desired template string code." & vbCrLf & _
						"You may use \P to create a carriage return." & vbCrLf, _
						"Reverse GeoCode", sTplStr, -1, -1).Trim
						' InputBox returns an empty string on Cancel. When IsValid rejects the
						' trimmed text, the current template is kept and nothing is saved.
						If GenStrings.IsValid(sNewTpl) = False Then Continue Do
						' Set Template
						sTplStr = sNewTpl : RegPutValue("MapWorks", sKeyword, "TplStr", sTplStr)
					Case "Zoom"
						' Toggle Zoom to Point
						sZomPnt = IIf(sZomPnt = "Yes", "No", "Yes")
						RegPutValue("MapWorks", sKeyword, "ZomPnt", sZomPnt)
					Case "eXit"
						blnExit = True
				End Select
			Else
				' Cancel Command
				blnExit = True
			End If
		Loop
	End Sub

	' GeoInverse Command
	Public Sub GeoInverse()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Start Prompt System
		Dim ptA As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 1st Point: ")
		' Both picks must succeed, and the second prompt rubber-bands from the first point.
		Dim resA As PromptPointResult = ActEdt.GetPoint(ptA)

		' !.Status OK
		If resA.Status <> PromptStatus.OK Then Return

		' 2nd
		Dim ptB As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 2nd Point: ")
		ptB.UseBasePoint = True : ptB.BasePoint = resA.Value
		Dim resB As PromptPointResult = ActEdt.GetPoint(ptB)

		' !.Status OK
		If resB.Status <> PromptStatus.OK Then Return

		' IV Results
		Dim intSys As Integer = Project.SystemDetails("").UniVal

		' Both picks are converted to latitude/longitude, with X as longitude and Y as latitude in
		' degrees. The values are then turned into radians for the haversine formula.
		Dim pt0 As Point3d = Project.ToLatLon(resA.Value, False)
		Dim pt1 As Point3d = Project.ToLatLon(resB.Value, False)

		Dim lat1 As Double = GenDouble.ToRadians(pt0.Y)
		Dim lat2 As Double = GenDouble.ToRadians(pt1.Y)
		Dim dLat As Double = GenDouble.ToRadians(pt1.Y - pt0.Y)
		Dim dLon As Double = GenDouble.ToRadians(pt1.X - pt0.X)

		' In the haversine formula, dHav is the squared half-chord and dArc the central angle.
		' Example: from 0°N 0°E to 0°N 1°E, dLon is 0.017453 rad, dHav is about 0.0000762 and dArc
		' is 0.017453, giving a distance of 6371000 × 0.017453 ≈ 111195 m.
		Dim dHav As Double = _
		Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + _
		Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLon / 2) * Math.Sin(dLon / 2)
		Dim dArc As Double = 2 * Math.Atan2(Math.Sqrt(dHav), Math.Sqrt(1 - dHav))
		' A mean earth radius of 6371 km yields meters. That figure is scaled into the drawing
		' unit below.
		Dim dDist As Double = (6371 * 1000) * dArc ' spherical distance in meters

		' Bearing
		Dim lon1 As Double = GenDouble.ToRadians(pt0.X)
		Dim lon2 As Double = GenDouble.ToRadians(pt1.X)
		' This is the initial great-circle bearing from the first point toward the second, between
		' −180 and 180 degrees after conversion. For the example above, y is 0.017452 and x is 0,
		' which gives 90°, due east.
		Dim y As Double = Math.Sin(lon2 - lon1) * Math.Cos(lat2)
		Dim x As Double = Math.Cos(lat1) * Math.Sin(lat2) - Math.Sin(lat1) * Math.Cos(lat2) * Math.Cos(lon2 - lon1)
		Dim dBrg As Double = GenDouble.ToDegrees(Math.Atan2(y, x))

		' Process the data
		Dim sAzi As String = IIf(MapDefault.GenUseAzi = True, "Azimuth", "Bearing")
		' MapDefault.GenUseAzi selects either degrees-minutes-seconds azimuth text or quadrant
		' bearing text, and the same choice applies to both reported results.
		Dim sNum As String = IIf(MapDefault.GenUseAzi = True, GenFormat.FmtDmsAng(dBrg, 0), GenFormat.FmtBearing(dBrg, 0, 0))
		' The meter distance is multiplied by UnitScale(6, intSys) and printed with one decimal.
		' intSys is the unit code from SystemDetails of the empty code, and its name is appended.
		Dim sDst As String = GenDouble.MultiplyBy(dDist, SupExtUnits.UnitScale(6, intSys)).ToString("0.0") & " " & SupExtUnits.UnitName(intSys)

		' Echo Convert
		EchoString(ActEdt, "DS> Spherical Approximation: " & sAzi & " " & sNum & " distance of " & sDst, True)

		' Get Azimuth and Distance and Elevation
		Dim dPlnAzi As Double = SupExtMath.Azimuth(resA.Value, resB.Value)
		' The planar figures come straight from drawing coordinates, so the two echoed lines let
		' the grid and spherical answers be compared. The planar distance is not rescaled and is
		' printed with three decimals.
		Dim dPlnDst As Double = SupExtMath.Distance(resA.Value, resB.Value, False)
		' Process the data
		sNum = IIf(MapDefault.GenUseAzi = True, GenFormat.FmtDmsAng(dPlnAzi, 0), GenFormat.FmtBearing(dPlnAzi, 0, 0))
		sDst = dPlnDst.ToString("0.000") & " " & SupExtUnits.UnitName(intSys)

		' Echo Convert
		EchoString(ActEdt, "DS> Planar Coordinate Data: " & sAzi & " " & sNum & " distance of " & sDst, True)
	End Sub

	' GeoMarker Commands
	Public Sub GeoMrkCmds()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Prompt for Command Keyword
		Dim ptA As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option:")
		' The last option chosen is offered as the default next time.
		ptA.Keywords.Add("Add")
		ptA.Keywords.Add("Convert")
		ptA.Keywords.Add("List")
		ptA.Keywords.Default = RegGetValue("MapWorks", "PrjGeoLoc", "PriMth", "Add")
		Dim resA As PromptResult = ActEdt.GetKeywords(ptA)

		' Check the Promptstatus
		If resA.Status = PromptStatus.OK Then
			' The choice is saved only when the prompt returns OK.
			RegPutValue("MapWorks", "PrjGeoLoc", "PriMth", resA.StringResult)
			' Branch to corresponding code
			Select Case resA.StringResult
				Case "Add"
					' Add GEO-Marker
					ActEdt.WriteMessage(vbLf & "DS> Select Linear Objects ...")

					Dim TypList As New List(Of TypedValue)
					' Linear and point-like entities are accepted. SupExtEntity.Points supplies
					' the positions of each one, and a marker with empty text and notes is added
					' at every position, so a polyline with five vertices gets five markers.
					TypList.Add(New TypedValue(CInt(DxfCode.Start), "ARC,INSERT,LINE,LWPOLYLINE,MLINE,POINT,POLYLINE,SPLINE"))
					Dim pfx As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray)
					Dim resPnts As PromptSelectionResult = ActEdt.GetSelection(pfx)

					If resPnts.Status = PromptStatus.OK Then
						' Process Block Creations
						Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
							For Each oID As ObjectId In resPnts.Value.GetObjectIds
								' Get Points
								Dim oVtx As List(Of Point3d) = SupExtEntity.Points(oID.GetObject(OpenMode.ForRead), 0)
								' Process
								For Each oPt As Point3d In oVtx
									GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = oPt, .TxtStr = "", .NotStr = ""})
								Next
							Next

							' Close Transaction
							ts.Commit()
						End Using
					End If
				Case "Convert"
					' Convert to GEO-Marker
					ActEdt.WriteMessage(vbLf & "DS> Select Convertable Objects ...")

					' Each convertible type yields a single position: an insertion point, a
					' center, a position, a text location or a leader's first vertex.
					Dim oFilt As String = "CIRCLE,INSERT,POINT,MTEXT,MULTILEADER,TEXT"
					Dim TypList As New List(Of TypedValue)
					TypList.Add(New TypedValue(CInt(DxfCode.Start), oFilt))
					Dim pfx As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray)
					Dim resPnts As PromptSelectionResult = ActEdt.GetSelection(pfx)

					If resPnts.Status = PromptStatus.OK Then
						' Converted source ids are collected so they can be erased together after
						' all markers exist, and only when the DELOBJ system variable is above
						' zero. Each new marker also takes the layer of its source.
						Dim oEras As New List(Of ObjectId)
						Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
							' Process Each Object
							For Each oID As ObjectId In resPnts.Value.GetObjectIds
								' Get Points
								Dim ePnt As New Point3d
								Dim eTxt As String = ""
								Dim eNot As String = ""
								' Update the Object
								Dim eFil As Entity = CType(oID.GetObject(OpenMode.ForWrite), Entity)
								' The branch is chosen by runtime type name. A type not listed
								' leaves ePnt at the Point3d default and eTxt empty, and
								' SupExtPoint3d.IsValid then decides whether a marker is still
								' made.
								Select Case eFil.GetType.Name
									Case "BlockReference"
										Dim oObj As BlockReference = eFil
										ePnt = oObj.Position
									Case "Circle"
										Dim oObj As Circle = eFil
										ePnt = oObj.Center
									Case "DBPoint"
										Dim oObj As DBPoint = eFil
										ePnt = oObj.Position
									Case "DBText"
										Dim oObj As DBText = eFil
										ePnt = oObj.Position : eTxt = oObj.TextString
									Case "MLeader"
										Dim oObj As MLeader = eFil
										ePnt = oObj.GetFirstVertex(0) : eTxt = SupExtEntity.GetText(oObj, False)
									Case "MText"
										Dim oObj As MText = eFil
										ePnt = oObj.Location
										eTxt = oObj.Text
								End Select

								' Check results
								If SupExtPoint3d.IsValid(ePnt) Then

									' Add the Geo-Marker
									Dim dID As ObjectId = GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = ePnt, .TxtStr = eTxt, .NotStr = eNot})
									' Update Layer
									CType(dID.GetObject(OpenMode.ForWrite), Entity).LayerId = eFil.LayerId

									' Add to erase collection
									oEras.Add(oID)
								End If
							Next

							'Erase Conversion
							If IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("DELOBJ") > 0 Then ObjectErase(ActDbs, oEras)

							' Close Transactions
							ts.Commit()
						End Using
					End If
				Case "List"
					' List the Points
					ActEdt.WriteMessage(vbLf & "DS> Select GeoMarkers ...")

					Dim TypList As New List(Of TypedValue)
					TypList.Add(New TypedValue(CInt(DxfCode.Start), "INSERT"))
					' Only POSITIONMARKER block references are listed.
					TypList.Add(New TypedValue(CInt(DxfCode.BlockName), "POSITIONMARKER"))
					Dim pfx As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray)
					Dim resPnts As PromptSelectionResult = ActEdt.GetSelection(pfx)

					' One ProjectX from the drawing's system to LL84 is built after the selection
					' and reused for every marker in the loop.
					If resPnts.Status = PromptStatus.OK Then
						' Get System information
						Dim sCode As String = Project.DwgCodeGet()

						' Build Project
						Using oPrjs As New ProjectX(sCode, "LL84")
							' Generate DataGridView Report
							Using oGrid As New DataGridView
								' Default report settings
								oGrid.AllowUserToAddRows = False
								oGrid.RowHeadersVisible = False
								' Setup Columns
								oGrid.Columns.Add("COL000", "Text")
								oGrid.Columns.Add("COL001", "Northing")
								oGrid.Columns.Add("COL002", "Easting")
								oGrid.Columns.Add("COL003", "Latitude")
								oGrid.Columns.Add("COL004", "Longitude")
								oGrid.Columns.Add("COL005", "Notes")

								' Default Settings
								oGrid.Tag = "GeoMarker Report"

								Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
									For Each eGeo_ID As ObjectId In resPnts.Value.GetObjectIds
										' Get the Information
										Dim fGeo As GeoMarker.MarkerData = GeoMarker.GetData(eGeo_ID)
										' Transform Points
										Dim dLat As Double = fGeo.InsPnt.Y
										' dLon starts as the easting X and dLat as the northing Y,
										' and they are handed to TransformXYZ in x, y, z order.
										' The Latitude and Longitude columns report what the two
										' variables hold after the call, while Northing and
										' Easting come from the stored insertion point.
										Dim dLon As Double = fGeo.InsPnt.X
										Dim dElv As Double = 0
										Call oPrjs.TransformXYZ(dLon, dLat, dElv)
										' Add to list
										Dim lngRow As Integer = oGrid.Rows.Add
										oGrid.Item(0, lngRow).Value = fGeo.TxtStr
										oGrid.Item(1, lngRow).Value = fGeo.InsPnt.Y
										oGrid.Item(2, lngRow).Value = fGeo.InsPnt.X
										oGrid.Item(3, lngRow).Value = dLat
										oGrid.Item(4, lngRow).Value = dLon
										oGrid.Item(5, lngRow).Value = fGeo.NotStr
									Next

									'Commit
									ts.Commit()
								End Using

								' Process DataGridView
								SupExtDataGrid.PromptOutput(oGrid)
							End Using
						End Using
					End If
			End Select
		End If : Exit Sub
	End Sub

	' Google Maps Menu
	Public Sub GooMapCmds()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Process
		Dim sCode As String = Project.DwgCodeGet

		' System Types
		Dim ptA As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option:")
		' The last option is the default next time. A cancelled prompt returns before anything is
		' saved.
		ptA.Keywords.Add("Center")
		ptA.Keywords.Add("Directions")
		ptA.Keywords.Add("Point")
		ptA.Keywords.Add("Streetview")
		ptA.Keywords.Default = RegGetValue("MapWorks", "PrjGooMap", "PriMth", "Center")
		Dim resA As PromptResult = ActEdt.GetKeywords(ptA)
		If resA.Status <> PromptStatus.OK Then Return
		RegPutValue("MapWorks", "PrjGooMap", "PriMth", resA.StringResult)

		' Process
		Select Case resA.StringResult
			Case "Center"
				' Center uses the current view window, takes the center of its extents and
				' converts that center to latitude/longitude.
				Dim ptC As Point3d = Project.ToLatLon(SupExtExtents3d.Center(SupExtPoint3d.Extents(SupExtEditor.CurrWindow(ActEdt))), False)
				' The query puts latitude ([y]) first and longitude ([x]) second.
				Dim sURL As String = "http://maps.google.com/maps?q=loc:[y],[x]"
				sURL = sURL.Replace("[x]", ptC.X).Replace("[y]", ptC.Y) : EchoString(ActEdt, sURL, True) : Process.Start(sURL)
			Case "Directions"
				Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 1st Point: ")
				' Exit Select on a cancelled pick skips the browser launch, but control still
				' reaches AppActivate after End Select.
				Dim res0 As PromptPointResult = ActEdt.GetPoint(pt0) : If res0.Status <> PromptStatus.OK Then Exit Select
				Dim pt1 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> 2nd Point: ")
				pt1.UseBasePoint = True : pt1.BasePoint = res0.Value
				Dim ret As PromptPointResult = ActEdt.GetPoint(pt1) : If ret.Status <> PromptStatus.OK Then Exit Select
				Dim ll84A As Point3d = Project.ToLatLon(res0.Value, False)
				Dim ll84B As Point3d = Project.ToLatLon(ret.Value, False)
				' saddr and daddr receive the first and second picks as latitude,longitude pairs.
				Dim sURL As String = "http://maps.google.com?saddr=[y1],[x1]&daddr=[y2],[x2]"
				sURL = sURL.Replace("[x1]", ll84A.X).Replace("[y1]", ll84A.Y)
				sURL = sURL.Replace("[x2]", ll84B.X).Replace("[y2]", ll84B.Y) : EchoString(ActEdt, sURL, True) : Process.Start(sURL)
			Case "Point"
				Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
				Dim res0 As PromptPointResult = ActEdt.GetPoint(pt0) : If res0.Status <> PromptStatus.OK Then Exit Select
				Dim ll84 As Point3d = Project.ToLatLon(res0.Value, False)
				Dim sURL As String = "http://maps.google.com/maps?q=loc:[y],[x]"
				sURL = sURL.Replace("[x]", ll84.X).Replace("[y]", ll84.Y) : EchoString(ActEdt, sURL, True) : Process.Start(sURL)
			Case "Streetview"
				' Prompt for point
				Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Pick Point: ")
				Dim res0 As PromptPointResult = ActEdt.GetPoint(pt0)
				If res0.Status = PromptStatus.OK Then
					' Prompt for Angle Direction
					Dim Angle As PromptAngleOptions = New PromptAngleOptions(vbCrLf & "DS> View Direction:")
					Angle.BasePoint = res0.Value : Angle.UseBasePoint = True
					Angle.UseAngleBase = False
					' The view direction is picked relative to the base point. Math2Azimuth
					' converts the returned math angle into the heading sent in the URL, written
					' with two decimals.
					Dim aRes As PromptDoubleResult = ActEdt.GetAngle(Angle)

					' Check for Escape
					If aRes.Status = PromptStatus.OK Then
						' Calculate Azimuth
						Dim dAzi As Double = GenMath.Math2Azimuth(aRes.Value)
						' Project Point
						Dim ll84 As Point3d = Project.ToLatLon(res0.Value, False)
						' A pano map_action with pitch 0 and fov 90 asks for a level street-level
						' view at the picked spot.
						Dim sURL As String = "https://www.google.com/maps/@?api=1&map_action=pano" & _
						"&viewpoint=[y],[x]&heading=[h]&pitch=0&fov=90"
						sURL = sURL.Replace("[h]", GenMath.Math2Azimuth(aRes.Value).ToString("F2"))
						sURL = sURL.Replace("[x]", ll84.X).Replace("[y]", ll84.Y)
						EchoString(ActEdt, sURL, True) : Process.Start(sURL)
					End If
				End If
		End Select : AppActivate(SupExtEditor.Caption(ActEdt))
	End Sub

	' Export GTFS Data
	Public Sub GtfsExport()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Select GeoMarkers and Polylines
		Dim TypList As New List(Of TypedValue)
		' The filter reads as an INSERT of block POSITIONMARKER, or any LWPOLYLINE. The AND group
		' keeps the block-name test tied to the INSERT case only.
		TypList.Add(New TypedValue(CInt(DxfCode.Operator), "<OR"))
		TypList.Add(New TypedValue(CInt(DxfCode.Operator), "<AND"))
		TypList.Add(New TypedValue(CInt(DxfCode.Start), "INSERT"))
		TypList.Add(New TypedValue(CInt(DxfCode.BlockName), "POSITIONMARKER"))
		TypList.Add(New TypedValue(CInt(DxfCode.Operator), "AND>"))
		TypList.Add(New TypedValue(CInt(DxfCode.Start), "LWPOLYLINE"))
		TypList.Add(New TypedValue(CInt(DxfCode.Operator), "OR>"))
		Dim pfx As IntelliCAD.EditorInput.SelectionFilter = New IntelliCAD.EditorInput.SelectionFilter(TypList.ToArray)
		Dim resPnts As PromptSelectionResult = ActEdt.GetSelection(pfx)

		' Check for Objects
		If resPnts.Value Is Nothing = False Then
			' Prompt for folder
			Using GtfDlg As New Windows.Forms.FolderBrowserDialog
				' Set the description for this
				GtfDlg.Description = "Select GTFS Folder"
				GtfDlg.ShowNewFolderButton = False
				' The folder dialog starts at the drawing's folder.
				GtfDlg.SelectedPath = SupExtEditor.DwgPath(ActEdt)
				' If OK, then create file and export contents
				If GtfDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

					' Process Folder Path
					Dim sPath As String = GtfDlg.SelectedPath & "\"
					' Selected ids are sorted into stops (block references) and shapes (polylines)
					' by type name. Each list goes to its own file in the chosen folder.
					Dim stpID As New List(Of ObjectId)
					Dim stpFil As String = sPath & "stops.txt"
					Dim shpID As New List(Of ObjectId)
					Dim shpFil As String = sPath & "shapes.txt"

					' GTFS Block Name
					Dim blkNam As String = "BlockReference"

					' Start a Transaction
					Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
						' Read through all items which will be exported
						For Each gID As ObjectId In resPnts.Value.GetObjectIds
							' Set Extended Object
							Dim gEnt As Entity = gID.GetObject(OpenMode.ForRead)
							' Process Entities Objects
							If gEnt.GetType.ToString.EndsWith(blkNam) Then
								' Add Stop
								stpID.Add(gID)
							ElseIf gEnt.GetType.ToString.EndsWith("Polyline") Then
								' Add Shape
								shpID.Add(gID)
							End If
						Next

						' Write stops file
						If stpID.Count > 0 Then
							' Reverse selection order
							stpID.Reverse()

							'Backup File
							Call GenSystem.BackupFile(stpFil, False)

							' Write Details
							Using wFl As New System.IO.StreamWriter(stpFil, False, System.Text.Encoding.Default)
								' Stops are written in reversed selection order after any existing
								' file is backed up, and the file is then overwritten. stop_id
								' defaults to the handle in upper-case hex and stop_code to the
								' ObjectId text. Each field is replaced by the STOP_ID, STOP_CODE,
								' STOP_NAME or STOP_URL key in DSMW_XDATA when present, and
								' GtfsImport writes those keys from a file's columns.
								wFl.WriteLine("stop_id,stop_code,stop_name,stop_lat,stop_lon,stop_url")
								For Each gID As ObjectId In stpID
									' Write output
									Dim sXdta As Dictionary(Of String, String) = SupExtEntity.GetExtended(gID.GetObject(OpenMode.ForRead), "DSMW_XDATA")

									' Project Point3d
									Dim ptS As Point3d = GeoMarker.GetData(gID).InsPnt
									' Latitude is written from Y and longitude from X, both in
									' invariant culture so the CSV keeps period decimals. Name and
									' url are quoted so commas inside them survive SplitCsv on
									' re-import.
									Dim ptL As Point3d = Project.ToLatLon(ptS, False)

									' Dim Variables
									Dim sStopId As String = gID.Handle.Value.ToString("X").ToUpper

									' Check Key
									If sXdta.ContainsKey("STOP_ID") = True Then sStopId = sXdta.Item("STOP_ID")

									' Dim Variables
									Dim sStopCode As String = gID.ToString
									If sXdta.ContainsKey("STOP_CODE") = True Then sStopCode = sXdta.Item("STOP_CODE")

									' Dim Variables
									Dim sStopName As String = ""
									If sXdta.ContainsKey("STOP_NAME") = True Then sStopName = sXdta.Item("STOP_NAME")

									' Dim Variables
									Dim sStopUrl As String = ""
									If sXdta.ContainsKey("STOP_URL") = True Then sStopUrl = sXdta.Item("STOP_URL")

									' Write Information
									wFl.WriteLine(String.Format("{0},{1},{2},{3},{4},{5}", sStopId, sStopCode, InQuotes(sStopName, """"), ptL.Y.ToString(System.Globalization.CultureInfo.InvariantCulture), ptL.X.ToString(System.Globalization.CultureInfo.InvariantCulture), InQuotes(sStopUrl, """")))
								Next : wFl.Close()
							End Using
						Else
							' Skipping output file update
							EchoString(ActEdt, "DS> No Stops Found, Skipping File Update", True)
						End If

						' Write shapes file
						If shpID.Count > 0 Then
							' Reverse selection order
							shpID.Reverse()

							'Backup File
							Call GenSystem.BackupFile(shpFil, False)

							' Write Details
							Using wFl As New System.IO.StreamWriter(shpFil, False, System.Text.Encoding.Default)
								' The header lists lon before lat, matching the X-then-Y order
								' written for each vertex.
								wFl.WriteLine("shape_id,shape_pt_lon,shape_pt_lat,shape_pt_sequence")
								For Each gID As ObjectId In shpID
									' Write output
									Dim shpPly As Polyline = gID.GetObject(OpenMode.ForRead)
									Dim sXdta As Dictionary(Of String, String) = SupExtEntity.GetExtended(shpPly, "DSMW_XDATA")

									' Dim Variables
									Dim sShapeId As String = gID.Handle.Value.ToString("X").ToUpper

									' Check Key
									If sXdta.ContainsKey("SHAPE_ID") = True Then sShapeId = sXdta.Item("SHAPE_ID")

									' Process Shape Points
									Dim ptX As New List(Of Point3d)
									' Every vertex is read in order and the whole list is
									' converted to latitude/longitude. Points are numbered from 1,
									' so a four-vertex shape gets sequences 1 to 4 under one
									' shape_id, taken from SHAPE_ID in XData or else the hex
									' handle.
									For iVtx As Integer = 0 To shpPly.NumberOfVertices - 1 : ptX.Add(shpPly.GetPoint3dAt(iVtx)) : Next
									Dim ptL As List(Of Point3d) = Project.ToLatLon(ptX, False)

									' Write Information
									For iPnt As Integer = 0 To ptL.Count - 1
										wFl.WriteLine(String.Format("{0},{1},{2},{3}", sShapeId, ptL(iPnt).X.ToString(System.Globalization.CultureInfo.InvariantCulture), ptL(iPnt).Y.ToString(System.Globalization.CultureInfo.InvariantCulture), GenInteger.Add(iPnt, 1).ToString))
									Next
								Next : wFl.Close()
							End Using
						Else
							' Skipping output file update
							EchoString(ActEdt, "DS> No Shapes Found, Skipping File Update", True)
						End If

						' Close Transaction
						ts.Commit()
					End Using

					' Export Feedback
					EchoString(ActEdt, "DS> Total of (" & stpID.Count & ") Stops and (" & shpID.Count & ") Shapes Exported.", True)
				End If
			End Using
		End If
	End Sub

	' Import GTFS Data
	Public Sub GtfsImport()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Prompt for folder
		Using GtfDlg As New Windows.Forms.FolderBrowserDialog
			GtfDlg.Description = "Select GTFS Folder"
			GtfDlg.ShowNewFolderButton = False
			GtfDlg.SelectedPath = SupExtEditor.DwgPath(ActEdt)
			' Each of the two files is imported only if it exists. Both imports run in one
			' transaction against model space.
			If GtfDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
				' Dataset Variables
				Dim sPath As String = GtfDlg.SelectedPath & "\"
				Dim stpFil As String = sPath & "stops.txt"
				Dim shpFil As String = sPath & "shapes.txt"

				' Begin Transaction
				Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
					' Model Space
					Dim msD As BlockTableRecord = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)

					' Stops Processing
					If System.IO.File.Exists(stpFil) = True Then
						' The first line is the header, and column positions are found by name, so
						' column order does not matter. A missing stop_id, stop_lat, stop_lon or
						' stop_name column makes IndexOf return -1, and the list lookup then
						' throws.
						Using Reader As New System.IO.StreamReader(stpFil, System.Text.Encoding.Default)
							' Marker Data
							Dim gDat As New GeoMarker.MarkerData
							' Get Column Header
							Dim sCols As String = Reader.ReadLine()
							' List Cols
							Dim lCols As New List(Of String)(sCols.Split(CChar(",")))
							' Process Each
							Do While Reader.Peek >= 0
								' Process Line
								Dim sLine As String = Reader.ReadLine()
								' Split the data
								Dim vDat As List(Of String) = SplitCsv(sLine)
								' Setup Variables for Processing (default stops coding)
								Dim stpID As String = vDat(lCols.IndexOf("stop_id"))
								Dim stpLt As String = vDat(lCols.IndexOf("stop_lat"))
								Dim stpLn As String = vDat(lCols.IndexOf("stop_lon"))
								Dim stpNa As String = vDat(lCols.IndexOf("stop_name"))
								' Project from WGS84
								Dim ptLL As New Point3d(ToDouble(stpLn), ToDouble(stpLt), 0)
								' Each stop becomes a GeoMarker at its projected position. The
								' unquoted stop_id is the marker text and the stop_name is its
								' note.
								Dim ptOb As Point3d = Project.FromLatLon(ptLL, -1)

								' Assign Geo Marker
								gDat.InsPnt = ptOb
								gDat.TxtStr = UnQuote(stpID)
								gDat.NotStr = UnQuote(stpNa)
								' Add Geo Marker
								Dim mrkID As ObjectId = GeoMarker.Add(gDat)

								' Update XData
								Dim eMark As Entity = mrkID.GetObject(OpenMode.ForWrite)
								' Create extended data
								Dim dExts As New Dictionary(Of String, String)
								' Every column is copied into DSMW_XDATA under its upper-cased
								' header, so stop_id becomes STOP_ID, the key GtfsExport reads
								' back. Data fields are indexed by header position, so a row with
								' fewer fields than the header throws.
								For iCol As Integer = 0 To lCols.Count - 1
									dExts.Add(lCols(iCol).ToUpper, UnQuote(vDat(iCol)))
								Next
								' Set Extended
								SupExtEntity.SetExtended(eMark, dExts, "DSMW_XDATA")
							Loop : Reader.Close()
						End Using
					End If

					' Shapes Processing
					If System.IO.File.Exists(shpFil) = True Then
						' Shapes Dictionary
						Dim lShps As New Dictionary(Of String, List(Of Point3d))
						' Process
						Using Reader As New System.IO.StreamReader(shpFil, System.Text.Encoding.Default)
							' Get Column Header
							Dim sCols As String = Reader.ReadLine()
							' List Cols
							Dim lCols As New List(Of String)(sCols.Split(CChar(",")))
							' Shape lines are split on plain commas rather than with SplitCsv.
							' Points are grouped per shape_id in the order their lines appear, and
							' the shape_pt_sequence column is not read.
							Do While Reader.Peek >= 0
								' Process Line
								Dim sLine As String = Reader.ReadLine()
								' Split the data
								Dim vDat As New List(Of String)(sLine.Split(CChar(",")))
								' Setup Variables for Processing (default shapes coding)
								Dim shpID As String = vDat(lCols.IndexOf("shape_id"))
								Dim shpLt As String = vDat(lCols.IndexOf("shape_pt_lat"))
								Dim shpLn As String = vDat(lCols.IndexOf("shape_pt_lon"))
								' WGS84 Point
								Dim ptLL As New Point3d(ToDouble(shpLn), ToDouble(shpLt), 0)

								' Process Dictionary Object
								If lShps.ContainsKey(shpID) Then
									' Update
									Dim ptLS As List(Of Point3d) = lShps(shpID)
									ptLS.Add(ptLL) : lShps(shpID) = ptLS
								Else
									' Add
									lShps.Add(shpID, New List(Of Point3d)(New Point3d() {ptLL}))
								End If
							Loop : Reader.Close()

							' Draw the Relevant Polylines
							For Each sPla As KeyValuePair(Of String, List(Of Point3d)) In lShps
								' Get Shape ID and Create Polyline
								Dim shpID As String = sPla.Key
								' Each shape's point list is projected as a whole and turned into
								' one polyline. The polyline is tagged with SHAPE_ID so a later
								' export keeps the same id.
								Dim shpPly As Polyline = SupExtPoint3d.ToPolyline(Project.FromLatLon(sPla.Value, -1))

								' Add to Model Space
								msD.AppendEntity(shpPly) : ts.AddNewlyCreatedDBObject(shpPly, True)

								' Set Extended Data
								Dim sXds As New Dictionary(Of String, String)
								sXds.Add("SHAPE_ID", shpID)

								' Set Extended
								SupExtEntity.SetExtended(shpPly, sXds, "DSMW_XDATA")
							Next
						End Using
					End If

					' Close Transaction
					ts.Commit()
				End Using
			End If
		End Using
	End Sub

	' OpenStreetMap Data Import
	Public Sub OsmGetData()
		' Command Help
		SetCommandHelp(ActEdt, "")

		'Variables
		Dim sKeyword As String = "PrjOsmImp"

		' Check if system is assigned
		If Project.SystemAssigned Then
			' Process License Acceptance
			Dim blnLicAcc As Boolean = RegGetValue("MapWorks", sKeyword, "LicAcc", False)

			If blnLicAcc = False Then
				Process.Start("http://www.openstreetmap.org/copyright")
				If MsgBox("By accessing or using this service, you understand and agree that you will be subject to, have read and agree to be bound by the terms of use for 'Copyright © OpenStreetMap Contributors'.", MsgBoxStyle.YesNo, "OpenStreetMaps Copyright") = MsgBoxResult.Yes Then
					RegPutValue("MapWorks", sKeyword, "LicAcc", True) : blnLicAcc = True
				End If
			End If
			If blnLicAcc = True Then
				' Process
				Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
				Dim res0 As PromptPointResult = ActEdt.GetPoint(pt0)
				If res0.Status <> PromptStatus.OK Then Return
				' The corners may be picked in any order, because the extents built below sort
				' them into minimum and maximum.
				Dim ptc As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", res0.Value)
				Dim res1 As PromptPointResult = ActEdt.GetCorner(ptc)
				If res1.Status <> PromptStatus.OK Then Return

				' Setup Extents
				Dim ext0 As New Extents3d(res0.Value, res0.Value)
				ext0.AddPoint(res0.Value)
				ext0.AddPoint(res1.Value)

				' Draw Site
				Dim cDba As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
				Using ts As Transaction = cDba.TransactionManager.StartTransaction
					' Process Model Space
					Dim msId As ObjectId = cDba.BlockTableId
					' Model space is found through the block table of the active document's
					' database.
					msId = CType(msId.GetObject(OpenMode.ForRead, False), BlockTable).Item(BlockTableRecord.ModelSpace)
					Dim msRec As BlockTableRecord = CType(msId.GetObject(OpenMode.ForWrite), BlockTableRecord)

					' Convert WGS84
					Dim min84 As Point3d = Project.ToLatLon(ext0.MinPoint, False)
					' Both corners are converted to latitude/longitude. The bbox is the minimum
					' corner then the maximum corner, each formatted by ToStringXY and joined by a
					' comma.
					Dim max84 As Point3d = Project.ToLatLon(ext0.MaxPoint, False)

					' Create URL
					Dim sURL As String = _
					"http://api.openstreetmap.org/api/0.6/map?bbox="
					sURL += SupExtPoint3d.ToStringXY(min84, "") & ","
					sURL += SupExtPoint3d.ToStringXY(max84, "")

					' Any download, parse or drawing error is caught and echoed in full. The
					' transaction still commits afterward, keeping any ways drawn before the
					' failure.
					Try
						' Obtain Data
						EchoString(ActEdt, "DS> Obtaining OSM Data ... ", False) : GenSystem.DoEvents()

						' Set Encryption
						System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
						' Request Data
						Dim oResp As System.Net.WebResponse = CType(System.Net.WebRequest.Create(sURL), System.Net.HttpWebRequest).GetResponse
						Dim oRead As New System.IO.StreamReader(oResp.GetResponseStream)
						Dim sData As String = oRead.ReadToEnd
						oRead.Close()

						' Write Temporary File
						Dim sTemp As String = System.IO.Path.GetTempPath & "tempfile.osm"
						' The reply is saved to a temporary .osm file and loaded from there. The
						' file is removed at the end unless a debugger is attached.
						Using wFl As New System.IO.StreamWriter(sTemp, False, System.Text.Encoding.UTF8)
							wFl.Write(sData)
							wFl.Close()
						End Using

						EchoString(ActEdt, "DS> Obtaining Data ...", False) : GenSystem.DoEvents()

						' Load XML
						Dim xDoc As New Xml.XmlDocument
						xDoc.Load(sTemp)
						xDoc.Normalize()
						Dim xRoot As Xml.XmlElement = xDoc.DocumentElement
						Dim xNSmgr As New Xml.XmlNamespaceManager(xDoc.NameTable)
						xNSmgr.AddNamespace("osm", xDoc.DocumentElement.NamespaceURI)

						' Collect Nodes
						Dim dNodes As New Dictionary(Of Long, Point3d)
						' All nodes are indexed by id first, because ways refer to their points
						' only by node ref. A duplicate id throws on Add.
						Dim xNodes As Xml.XmlNodeList = xRoot.SelectNodes(".//osm:node", xNSmgr)
						For Each xNode As Xml.XmlNode In xNodes
							Dim lngID As Long = CLng(xNode.Attributes.GetNamedItem("id").Value)
							Dim dblLon As Double = Double.Parse(xNode.Attributes.GetNamedItem("lon").Value, System.Globalization.CultureInfo.InvariantCulture)
							Dim dblLat As Double = Double.Parse(xNode.Attributes.GetNamedItem("lat").Value, System.Globalization.CultureInfo.InvariantCulture)
							dNodes.Add(lngID, New Point3d(dblLon, dblLat, 0))
						Next

						' Collect Ways
						Dim xWays As Xml.XmlNodeList = xRoot.SelectNodes(".//osm:way", xNSmgr)
						EchoString(ActEdt, "DS> Obtaining OSM Data, Drawing ...", False) : GenSystem.DoEvents()
						' The progress bar advances once per way.
						ProgressInit(ActEdt, "Generating:", xWays.Count)

						For Each xWay As Xml.XmlNode In xWays
							' Way Points
							Dim lPnts As New List(Of Point3d)
							Dim xNds As Xml.XmlNodeList = xWay.SelectNodes("nd", xNSmgr)
							For Each xNd As Xml.XmlNode In xNds
								Dim lngRef As Long = CLng(xNd.Attributes.GetNamedItem("ref").Value)
								' A ref that is not among the downloaded nodes throws
								' KeyNotFoundException, which the Catch reports.
								lPnts.Add(dNodes(lngRef))
							Next

							' Way Tags
							Dim dTags As New Dictionary(Of String, String)
							Dim xTags As Xml.XmlNodeList = xWay.SelectNodes("tag", xNSmgr)
							For Each xTag As Xml.XmlNode In xTags
								Dim sTagKey As String = xTag.Attributes.GetNamedItem("k").Value
								Dim sTagVal As String = xTag.Attributes.GetNamedItem("v").Value
								' Tags become the polyline's DSMW_XDATA entries, key to value. A
								' repeated key within one way throws on Add.
								dTags.Add(sTagKey, sTagVal)
							Next

							' Draw the Polyline
							Using oPoly As New Polyline(lPnts.Count)
								oPoly.SetDatabaseDefaults(cDba)
								For iVtx As Integer = 0 To lPnts.Count - 1
									' Vertices are projected one at a time into the drawing's
									' system and stored as 2D points, dropping elevation.
									Dim ptV As Point3d = Project.FromLatLon(lPnts(iVtx), -1)
									oPoly.AddVertexAt(iVtx, New Point2d(ptV.X, ptV.Y), 0, 0, 0)
								Next
								' Close when first and last vertex match
								If oPoly.GetPoint2dAt(0).Equals(oPoly.GetPoint2dAt(oPoly.NumberOfVertices - 1)) Then
									' A way whose last node repeats the first, such as nodes
									' 1,2,3,1, loses the duplicate final vertex and is flagged
									' Closed, leaving a three-vertex closed polyline.
									oPoly.RemoveVertexAt(oPoly.NumberOfVertices - 1)
									oPoly.Closed = True
								End If
								' Plinegen keeps linetype patterns continuous across vertices.
								oPoly.Plinegen = True

								' Set Extended and Add to Model Space
								SupExtEntity.SetExtended(oPoly, dTags, "DSMW_XDATA")
								msRec.AppendEntity(oPoly)
								ts.AddNewlyCreatedDBObject(oPoly, True)
							End Using

							' Progress Bar
							ProgressBump(ActEdt)
						Next

						' Progress Bar
						ProgressStop(ActEdt)
						EchoString(ActEdt, "DS> Obtaining OSM Data, Drawing ... Done.", True) : GenSystem.DoEvents()
						' These attribution lines follow every import that reaches the end without
						' error.
						EchoString(ActEdt, "DS> Map Copyright © OpenStreetMap Contributors.", True)
						EchoString(ActEdt, "DS> http://www.openstreetmap.org/copyright", True)

						' Remove Temporary File
						If Not Debugger.IsAttached Then System.IO.File.Delete(sTemp)
					Catch ex As Exception
						EchoString(ActEdt, ex.ToString, True)
					End Try

					'End Transaction
					ts.Commit()
				End Using
			End If
		Else
			EchoString(ActEdt, "DS> Current Drawing System Not Assigned!", True)
		End If
	End Sub

	' OpenStreetMap View
	Public Sub OsmSetView()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Use Open Street Maps
		Dim lWin As List(Of Point3d) = SupExtEditor.CurrWindow(ActEdt)

		' Into Latitude Longitude
		Dim ll84 As Point3d = Project.ToLatLon(lWin(0), False)
		' Points 0 and 2 of the current window serve as the minimum and maximum corners of the
		' bounding box in the browser URL. Latitude is taken from Y and longitude from X.
		Dim ur84 As Point3d = Project.ToLatLon(lWin(2), False)

		' Set Bounding Box
		Dim sURL As String = _
		"http://www.openstreetmap.org/index.html" & _
		"?minlat=" & ll84.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
		"&minlon=" & ll84.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
		"&maxlat=" & ur84.Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
		"&maxlon=" & ur84.X.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
		"&box=yes"

		' Launch URL
		Process.Start(sURL) : AppActivate(SupExtEditor.Caption(ActEdt))
	End Sub

	' Set the External Drawings
	Public Sub SetExternalDwgs()

		'Variables
		Dim sKeyword As String = "PrjSetDwg"

		' Create Keywords
		Dim ptA As PromptKeywordOptions = New PromptKeywordOptions(vbCrLf & "DS> Option: ")
		ptA.Keywords.Add("Remove")
		ptA.Keywords.Add("Set")
		' The choices are Remove or Set, defaulting to the last one used.
		ptA.Keywords.Default = RegGetValue("MapWorks", sKeyword, "PriOpt", "Set")

		' Prompt for Option
		Dim resA As PromptResult = ActEdt.GetKeywords(ptA)
		If resA.Status <> PromptStatus.OK Then Exit Sub
		RegPutValue("MapWorks", sKeyword, "PriOpt", resA.StringResult)

		' Manage working database
		Dim cDb As Database = HostApplicationServices.WorkingDatabase

		' Process Menu
		Select Case resA.StringResult
			' Remove deletes the ProjCode XRecord under MapWorks from each chosen drawing. cDb
			' holds the working database to restore after each file.
			Case "Remove"
				' Prompt for files
				Using DwgDlg As New Windows.Forms.OpenFileDialog
					' Filters
					DwgDlg.Filter = "CAD Drawing FIles (*.dwg)|*.dwg"
					DwgDlg.Title = "Select DWG Files"
					' Multi-Select
					DwgDlg.Multiselect = True

					' If OK, then process the files given
					If DwgDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
						' Each file is backed up, read into a side database opened without
						' sharing, edited, and saved in the current DWG format. The working
						' database points to the side database only while editing and is restored
						' before SaveAs and in the Catch. A failing file is reported and the loop
						' moves on to the next one.
						For Each sFile As String In DwgDlg.FileNames
							' Process the Data
							Dim sDate As DateTime = Now()
							EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... ", False) : DotNetSupp.GenSystem.DoEvents()

							' Process File
							Try
								' Backup File
								Call GenSystem.BackupFile(sFile, False)

								' Read file and process dataset dictionary
								Using fDB As New Database(False, True)
									' Read DWG File
									fDB.ReadDwgFile(sFile, FileOpenMode.OpenForReadAndWriteNoShare, True, "") : fDB.CloseInput(True)

									' Set the working database
									HostApplicationServices.WorkingDatabase = fDB
									Using ts As Transaction = fDB.TransactionManager.StartTransaction
										' Remove XRecord entry
										SupExtDatabase.XRecordDelete(fDB, "MapWorks", "ProjCode")
										' Commit
										ts.Commit()
									End Using

									' Reset the working database
									HostApplicationServices.WorkingDatabase = cDb
									' Save the file
									fDB.SaveAs(sFile, DwgVersion.Current)
								End Using
							Catch ex As Exception
								HostApplicationServices.WorkingDatabase = cDb
								EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... Failed: " & ex.Message, True) : Continue For
							End Try

							' The timing line prints for every file processed without an
							' error; a failed file reports its error instead.
							EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... " & Now.Subtract(sDate).TotalSeconds.ToString("0.0000 Seconds"), True) : DotNetSupp.GenSystem.DoEvents()
						Next
					End If
				End Using
			' Set stamps each chosen drawing with a system code. The code prompt comes after file
			' selection, and an empty answer processes no files.
			Case "Set"
				' Select files
				Using DwgDlg As New Windows.Forms.OpenFileDialog
					' Filters
					DwgDlg.Filter = "CAD Drawing FIles (*.dwg)|*.dwg"
					DwgDlg.Title = "Select DWG Files"
					' Multi-Select
					DwgDlg.Multiselect = True

					' If OK, then process the files given
					If DwgDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
						' Prompt for the system to set
						Dim ptCode As PromptStringOptions = New PromptStringOptions(vbCrLf & "DS> Assign System Code")
						ptCode.DefaultValue = ""
						Dim resCode As PromptResult = ActEdt.GetString(ptCode)
						' Check for cancel
						If resCode.Status = PromptStatus.OK Then
							' Check if valid system
							Dim sCode As String = resCode.StringResult
							If sCode.Length > 0 Then
								For Each sFile As String In DwgDlg.FileNames
									' Process the Data
									Dim sDate As DateTime = Now()
									EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... ", False) : DotNetSupp.GenSystem.DoEvents()

									' Process File
									Try
										' Backup File
										Call GenSystem.BackupFile(sFile, False)

										' Read file and process dataset dictionary
										Using fDB As New Database(False, True)
											' Read DWG File
											fDB.ReadDwgFile(sFile, FileOpenMode.OpenForReadAndWriteNoShare, True, "") : fDB.CloseInput(True)

											' Set the working database
											HostApplicationServices.WorkingDatabase = fDB
											Using ts As Transaction = fDB.TransactionManager.StartTransaction
												' Set XRecord Entries
												Using rbf As New ResultBuffer
													' The XRecord holds two strings, 7.0 and the code,
													' under MapWorks/ProjCode, which is the same entry
													' Remove deletes.
													rbf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), "7.0"))
													rbf.Add(New TypedValue(CInt(DxfCode.ExtendedDataAsciiString), sCode))
													SupExtDatabase.XRecordSet(fDB, "MapWorks", "ProjCode", rbf)
												End Using
												' Commit
												ts.Commit()
											End Using

											' Reset the working database
											HostApplicationServices.WorkingDatabase = cDb
											' Save the file
											fDB.SaveAs(sFile, DwgVersion.Current)
										End Using
									Catch ex As Exception
										HostApplicationServices.WorkingDatabase = cDb
										EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... Failed: " & ex.Message, True) : Continue For
									End Try

									EchoString(ActEdt, "DS> Processing File [" & System.IO.Path.GetFileName(sFile) & "] ... " & Now.Subtract(sDate).TotalSeconds.ToString("0.0000 Seconds"), True) : DotNetSupp.GenSystem.DoEvents()
								Next
							End If
						End If
					End If
				End Using
		End Select
	End Sub

	' OpenStreetMap Slippy Tiles
	Public Sub SlippyTiles()
		' Command Help
		SetCommandHelp(ActEdt, "")

		' Process
		Dim pt0 As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> First Corner:")
		Dim res0 As PromptPointResult = ActEdt.GetPoint(pt0)
		If res0.Status <> PromptStatus.OK Then Return
		Dim ptc As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Other Corner:", res0.Value)
		Dim res1 As PromptPointResult = ActEdt.GetCorner(ptc)
		If res1.Status <> PromptStatus.OK Then Return

		' Old OpenStreetview tiles seem to be following maximum zoom levels as follows:

		' 19 Building
		' 18 Building
		' 17 Street
		' 16 Street
		' 15 City
		' 14 City
		' 13 Country
		' 12 Country
		' 11 Country
		' 10 Province
		'  9 State
		'  8 State
		'  7 Year
		'  6 Season

		' New OpenStreetview seem to be following maximum zoom levels as follows:

		' 19 Building
		' 18 Street
		' 17 Street
		' 16 Town/Suburb
		' 15 Town/Suburb
		' 14 NA
		' 13 NA
		' 12 NA
		' 11 Village
		' 10 Province
		'  9 State
		'  8 County
		'  7 Country
		'  6 Region
		'  5 Continent

		' Setup Warning Message
		EchoString(ActEdt, "DS> Important: Maximum zoom varies with server, see reference URL ...", True)

		' Prompt for Level
		Dim pt1 As PromptIntegerOptions = New PromptIntegerOptions(vbCrLf & "DS> Zoom Level (1-22):")
		' The zoom level is limited to 1–22 and defaults to the last level used, or 15 on first
		' use.
		pt1.LowerLimit = 1 : pt1.UpperLimit = 22 : pt1.DefaultValue = CInt(RegGetValue("MapWorks", "PrjSlpTil", "ZomLvl", 15))
		Dim res2 As PromptIntegerResult = ActEdt.GetInteger(pt1)
		If res2.Status <> PromptStatus.OK Then Return
		RegPutValue("MapWorks", "PrjSlpTil", "ZomLvl", res2.Value)

		' Process Data
		Using ts As Transaction = ActDbs.TransactionManager.StartTransaction
			' Process Model Space
			Dim msRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

			' Build Extents
			Dim acExts As Extents3d : acExts = New Extents3d(res0.Value, res0.Value)
			' The extents put the two corners in minimum/maximum order. They are transformed from
			' the drawing's system to LL84 before TileWindow finds the tile row and column range
			' for the level.
			acExts.AddPoint(res0.Value)
			acExts.AddPoint(res1.Value)

			' Row Column Window Specifications
			Dim tile As Project.RowColWind = Project.TileWindow(Project.TransformExtents(Project.DwgCodeGet, "LL84", acExts), res2.Value)
			' The elapsed time is measured from here until all tiles are drawn.
			Dim FrTm As DateTime = Now
			EchoString(ActEdt, "DS> Drawing (" & tile.TotCnt & ") Tiles ... ", False) : DotNetSupp.GenSystem.DoEvents()
			ProgressInit(ActEdt, "Drawing:", tile.TotCnt)

			' Process all rows and columns
			For iRow As Integer = tile.RowMin To tile.RowMax
				' Both bounds are inclusive, so rows 10–11 and columns 20–22 draw 2 × 3 = 6 tiles.
				' Each tile is a closed outline plus a centered MText label.
				For iCol As Integer = tile.ColMin To tile.ColMax
					' Draw Feature
					Dim ptT As List(Of Point3d) = Project.TileExtents(iRow, iCol, res2.Value) ' LL84
					Dim ptL As List(Of Point3d) = Project.FromLatLon(ptT, -1)
					' Draw Tile Coordinates as MTEXT
					Dim sCon As String = "ROW: " & iRow & "\PCOL: " & iCol & "\PLEV: " & res2.Value
					sCon &= "\PTOP: " & GenFormat.FmtLatitude(ptT(1).Y, 2)
					sCon &= "\PBOT: " & GenFormat.FmtLatitude(ptT(0).Y, 2)
					sCon &= "\PLFT: " & GenFormat.FmtLongitude(ptT(0).X, 2)
					sCon &= "\PRGT: " & GenFormat.FmtLongitude(ptT(3).X, 2)

					' Setup the Polyline
					Dim pO As New Polyline(4)
					pO.SetDatabaseDefaults()
					For iVtx As Integer = 0 To ptL.Count - 1 : pO.AddVertexAt(iVtx, SupExtPoint3d.To2D(ptL(iVtx)), 0, 0, 0) : Next : pO.Closed = True
					msRec.AppendEntity(pO) : ts.AddNewlyCreatedDBObject(pO, True)

					' Create Mtext object
					Dim mT As New MText
					mT.SetDatabaseDefaults()
					' Middle-center attachment at the outline's geometric center keeps the label
					' centered inside its tile.
					mT.Attachment = AttachmentPoint.MiddleCenter
					mT.Location = SupExtExtents3d.Center(pO.GeometricExtents)
					mT.Contents = sCon
					msRec.AppendEntity(mT) : ts.AddNewlyCreatedDBObject(mT, True)

					' Progress Bar
					ProgressBump(ActEdt)
				Next
			Next : EchoString(ActEdt, "DS> Drawing (" & tile.TotCnt & ") Tiles ... " & Now.Subtract(FrTm).TotalSeconds.ToString("0.0000 Seconds"), True) : DotNetSupp.GenSystem.DoEvents()
			' Progress Bar
			ProgressStop(ActEdt)

			' Close Transaction
			ts.Commit()
		End Using
	End Sub
End Module
