' Reads an EPA SWMM input file into a DataSet and several name-keyed dictionaries, shows the
' parsed tables in a grid, and on Accept draws the results into model space. FilSel_Click does all
' the parsing and fills the shared fields, and Accept_Click only reads them, so Accept is enabled
' only at the end of a read. Fixed-width sections become DataTables whose column widths come from
' their ";;-" underline row. Coordinate-style sections become point lists keyed by name. The label
' template and the text sizes are kept in the registry between Load and FormClosing.
Imports TorneTix.ConversionService
Imports TorneTix.ConversionService._70
Imports TorneTix.ConversionService._80
Imports TorneTix.ConversionService.Hlx
Imports TorneTix.ConversionService.Jpg
Imports TorneTix.ConversionService.Pdf
Imports TorneTix.ConversionService.Png
Imports TorneTix.ConversionService.Ve
Imports TorneTix.GeospatialService
Imports TorneTix.GeospatialService.GeoBitmap
Imports TorneTix.GeospatialService.GeoGeographic
Imports TorneTix.GeospatialService.GeoMarker
Imports TorneTix.GeospatialService.GeoMarker.EntityData
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports DotNetSupp
Imports System.IO

Public Class EpaSwmmImport
	Dim DrwGeo As New List(Of String)
	Dim DatSet As New DataSet
	''' <summary>
	''' Conduit name mapped to its start and end node names, taken from the FromNode/InletNode and
	''' ToNode/OutletNode columns.
	''' </summary>
	Dim ConDic As New Dictionary(Of String, GenStrings.StringPair)
	''' <summary>
	''' Node name mapped to its point from [COORDINATES]. When a name repeats, the first occurrence
	''' wins.
	''' </summary>
	Dim CrdDic As New Dictionary(Of String, Point3d)
	''' <summary>
	''' Subcatchment name mapped to the value in its third column. Accept_Click treats that value as
	''' a node name to find in CrdDic.
	''' </summary>
	Dim DasDic As New Dictionary(Of String, String)
	Dim SymDic As New Dictionary(Of String, Point3d)
	''' <summary>
	''' Subcatchment name mapped to its outline vertices in file order. A point that repeats
	''' exactly, such as a closing vertex equal to the first, is dropped.
	''' </summary>
	Dim GonDic As New Dictionary(Of String, List(Of Point3d))
	''' <summary>
	''' Conduit name mapped to its intermediate bend points, drawn between the two end nodes.
	''' </summary>
	Dim VtxDic As New Dictionary(Of String, List(Of Point3d))
	''' <summary>
	''' Key for the registry values and the help topic of this form.
	''' </summary>
	Dim ObjKey As String = "EpaSwmImp"

	Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles Accept.Click
		' All drawing happens in this one transaction and is kept only if Commit at the end is
		' reached.
		Using Trans = ActDbs.TransactionManager.StartTransaction()
			Dim BlkTblRec As BlockTableRecord = SupExtDatabase.ModelSpace(ActDbs, OpenMode.ForWrite)

			' Dashed linetype for the lead lines from subcatchment labels to their outlet nodes.
			Dim LinDas As ObjectId = LtypeAdd(ActDbs, "DASHED")

			'Catchment Polygons
			If GonDic.Count > 0 Then
				' Attribute table: a Handle column plus a copy of every SUBCATCHMENTS column.
				' Without that table it stays columnless, and the check after the loop skips
				' storing it.
				Dim DasTab As New DataTable
				If DatSet.Tables.Contains("SUBCATCHMENTS") Then
					DasTab.TableName = "SubCatchments"
					DasTab.Columns.Add("Handle", GetType(String))
					With DatSet.Tables("SUBCATCHMENTS")
						For Each Col As DataColumn In .Columns
							DasTab.Columns.Add(Col.ColumnName, Col.DataType)
						Next
					End With
				End If

				Dim CatSizTxt As Double = GenStrings.ToDouble(CatSiz.Text)

				Dim PgoLay As ObjectId = LayerAdd(ActDbs, "Polygons", 7)
				For Each PgoGon In GonDic
					' The template is reloaded for each polygon, so every label starts from the
					' raw placeholders.
					Dim DasNam As String = LabTpl.Text
					Dim InsPnt As New Point3d
					Dim PolId As ObjectId = ObjectId.Null

					Dim VerLst As List(Of Point3d) = PgoGon.Value
					With AddLwPolyline(BlkTblRec, VerLst, Nothing)
						.LayerId = PgoLay
						.Closed = True
						PolId = .ObjectId
					End With

					DasNam = DasNam.Replace("<Name>", PgoGon.Key)
					If DatSet.Tables.Contains("SUBCATCHMENTS") Then
						Dim SubTab = DatSet.Tables("SUBCATCHMENTS")
						' Single quotes are doubled for the filter syntax, so a name A'1 is
						' searched as 'A''1'. Only an exact single match is used; zero or
						' duplicate rows leave the label, attributes and lead line unfilled.
						Dim SubRows As DataRow() = SubTab.Select("Name = '" & PgoGon.Key.Replace("'", "''") & "'")
						If SubRows.Length = 1 Then
							' The polyline handle in hex ties the attribute row to the drawn
							' outline.
							Dim HndStr As String = PolId.Handle.Value.ToString("X")
							Dim TmpDtr As DataRow = DasTab.Rows.Add(HndStr)
							For Each Col As DataColumn In SubTab.Columns
								Dim TmpNam As String = Col.ColumnName
								' Null cells leave their placeholder in the label untouched.
								If Not IsDBNull(SubRows(0).Item(TmpNam)) Then
									Dim TmpVal As String = CStr(SubRows(0).Item(TmpNam))
									If DasTab.Columns.Contains(TmpNam) Then TmpDtr.Item(TmpNam) = TmpVal
									DasNam = DasNam.Replace("<" & TmpNam & ">", TmpVal)
								End If
								' Item(0) is taken as the name. Its mapped third-column value
								' gives the lead-line target only when both lookups succeed.
								If TmpNam.Equals("Name") Then
									Dim NamStr As String = CStr(SubRows(0).Item(0))
									If DasDic.ContainsKey(NamStr) AndAlso CrdDic.ContainsKey(DasDic(NamStr)) Then InsPnt = CrdDic(DasDic(NamStr))
								End If
							Next
						End If
					End If

					Dim MtgPnt As Point3d = SupExtPoint3d.Centroid(VerLst, SupExtPoint3d.CentroidMethod.AlwaysInside)
					' The list index is zero-based and the attachment enum starts at 1, so the
					' stored default index 4 gives value 5.
					Dim MtgId As ObjectId = AddMtext(BlkTblRec, MtgPnt, 0, CType(AliLst.SelectedIndex + 1, AttachmentPoint), DasNam)
					CType(MtgId.GetObject(OpenMode.ForWrite), MText).TextHeight = CatSizTxt

					' InsPnt keeps its default when no outlet node was found. In that case IsValid
					' decides whether a lead line is drawn.
					If SupExtPoint3d.IsValid(InsPnt) Then
						Dim VerLl2 As New List(Of Point3d)(2)
						VerLl2.Add(MtgPnt)
						VerLl2.Add(InsPnt)

						With AddLwPolyline(BlkTblRec, VerLl2, Nothing)
							.LayerId = PgoLay
							.LinetypeId = LinDas
						End With

						' Two vertices 0.2 × size apart with bulge 1 each form two half-circles,
						' so the closed shape is a circle at the label anchor. With size 50 the
						' radius is 5 and the band width is 5.
						Dim Pline As New Polyline
						Pline.SetDatabaseDefaults()
						Pline.AddVertexAt(0, New Point2d(MtgPnt.X - (CatSizTxt * 0.1), MtgPnt.Y), 1, (CatSizTxt * 0.1), (CatSizTxt * 0.1))
						Pline.AddVertexAt(1, New Point2d(MtgPnt.X + (CatSizTxt * 0.1), MtgPnt.Y), 1, (CatSizTxt * 0.1), (CatSizTxt * 0.1))
						Pline.Closed = True
						Pline.LayerId = PgoLay
						BlkTblRec.AppendEntity(Pline)
						' An entity created directly must be registered with the transaction after
						' appending so it commits with the rest.
						Trans.AddNewlyCreatedDBObject(Pline, True)

					End If
				Next

				' Attributes are stored only when the table exists and at least one polygon
				' matched a row.
				If DasTab.Columns.Count > 0 AndAlso DasTab.Rows.Count > 0 Then EntityData.SetDataTable(EntityData.DataTableKey(DasTab.TableName), DasTab)

			End If

			'Node Locations
			If CrdDic.Count > 0 Then
				Dim CrdLay As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-COORDINATES", 8)
				For Each CrdEnt In CrdDic
					Dim NodVal As ObjectId = GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = CrdEnt.Value, .TxtStr = CrdEnt.Key, .NotStr = ""})
					CType(NodVal.GetObject(OpenMode.ForWrite), Entity).LayerId = CrdLay
				Next
			End If

			'Conduits Labels
			If ConDic.Count > 0 AndAlso CrdDic.Count > 0 Then
				Dim CatSizTxt As Double = GenStrings.ToDouble(ConSiz.Text)

				Dim ConTxt As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-CONDUITS", 8)
				Dim CurTxS As ObjectId = ActDbs.Textstyle
				Dim CurTxR As TextStyleTableRecord = CType(CurTxS.GetObject(OpenMode.ForRead), TextStyleTableRecord)
				For Each ConLin In ConDic
					' A conduit whose end node is unnamed or has no coordinate is skipped
					' entirely.
					If ConLin.Value.Item1 Is Nothing OrElse ConLin.Value.Item2 Is Nothing OrElse Not CrdDic.ContainsKey(ConLin.Value.Item1) OrElse Not CrdDic.ContainsKey(ConLin.Value.Item2) Then Continue For
					Dim ObjIdLst As New List(Of ObjectId)

					Dim PtsLst As New List(Of Point3d)
					PtsLst.Add(CrdDic(ConLin.Value.Item1))
					If VtxDic.ContainsKey(ConLin.Key) Then
						For Each VtxPts In VtxDic(ConLin.Key)
							PtsLst.Add(VtxPts)
						Next
					End If
					PtsLst.Add(CrdDic(ConLin.Value.Item2))

					Dim ConPol As Polyline = AddLwPolyline(BlkTblRec, PtsLst, Nothing)
					ConPol.LayerId = ConTxt
					ObjIdLst.Add(ConPol.ObjectId)

					' The label sits at the midpoint of the straight line between the end points,
					' not along the bent path.
					Dim InsPnt As Point3d = HalfWayTo(ConPol.StartPoint, ConPol.EndPoint)
					Dim Radian As Double = AngleMath(ConPol.StartPoint, ConPol.EndPoint)

					' Angles above π/2 up to 3π/2 are turned half a revolution so text stays
					' readable, e.g. 135° becomes 315°.
					If Radian > (Math.PI / 2) AndAlso Radian <= (Math.PI * 3 / 2) Then Radian = Radian + Math.PI
					Dim MtgId As ObjectId = AddMtext(BlkTblRec, InsPnt, Radian, AttachmentPoint.MiddleCenter, ConLin.Key)
					Dim Mtgen = CType(MtgId.GetObject(OpenMode.ForWrite), MText)
					With Mtgen
						.TextHeight = CatSizTxt
						.BackgroundFill = True
						.BackgroundScaleFactor = 1.1
						.UseBackgroundColor = True
						.LayerId = ConTxt
						' Annotative scaling follows the current text style.
						.Annotative = CurTxR.Annotative
					End With
					ObjIdLst.Add(Mtgen.ObjectId)

					' An anonymous group keeps each conduit line and its label together.
					AddObjectIds(GroupAddAnon(""), ObjIdLst.ToArray)

				Next

			End If

			'Symbol Locations
			If SymDic.Count > 0 Then
				Dim CrdLay As ObjectId = LayerAdd(ActDbs, "EPA-SWMM-SYMBOLS", 8)
				For Each CrdEnt In SymDic
					CType(GeoMarker.Add(New GeoMarker.MarkerData With {.InsPnt = CrdEnt.Value, .TxtStr = CrdEnt.Key, .NotStr = ""}).GetObject(OpenMode.ForWrite), Entity).LayerId = CrdLay
				Next
			End If

			'Commit Transaction
			Trans.Commit()
		End Using
		Close()
	End Sub

	Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles Cancel.Click
		Close()
	End Sub

	Private Sub FilSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles FilSel.Click
		Using OpenDlg As New OpenFileDialog
			With OpenDlg
				.Filter = "EPA SWMM Input File (*.inp)|*.inp"
				.Title = "Select Input File"
				If .ShowDialog <> DialogResult.OK Then Exit Sub
			End With

			'Reset global storage
			ConDic.Clear()
			CrdDic.Clear()
			DasDic.Clear()
			SymDic.Clear()
			GonDic.Clear()
			VtxDic.Clear()

			CatGrd.Rows.Clear()

			FldLst.Items.Clear()
			TblLst.Items.Clear()
			CatGrd.Columns.Clear()
			DatSet.Tables.Clear()

			Dim StartTime As DateTime = Now
			Cursor = Cursors.WaitCursor

			DatSet.DataSetName = Path.GetFileNameWithoutExtension(OpenDlg.FileName)

			EchoString(ActEdt, "DS> Reading SWMM Input File ... ", False)

			' Lets the editor show the message before the blocking read starts.
			GenSystem.DoEvents()

			Using INPStm As New FileStream(OpenDlg.FileName, FileMode.Open, FileAccess.Read, FileShare.Read)
				Using INPRdr As New StreamReader(INPStm)
					Dim LocCrd As New Point3d
					Dim StrSec As String = ""
					Dim ReadLn As String = ""
					' Only these sections are read as tables. Other bracketed sections are handled
					' line by line below, and the rest are ignored.
					Dim SecLst As New List(Of String)(New String() {"[CONDUITS]", "[JUNCTIONS]", "[SUBCATCHMENTS]"})
					While INPRdr.Peek >= 0
						' Tabs become spaces so column slicing and splitting on spaces work on a
						' single separator.
						ReadLn = INPRdr.ReadLine.Trim.Replace(vbTab, " ")
						' A blank line ends the current section, so coordinate sections stop at
						' their first empty line.
						If GenStrings.IsInvalid(ReadLn) Then
							StrSec = ""
							Continue While
						ElseIf ReadLn.StartsWith("[") And ReadLn.EndsWith("]") Then
							StrSec = ReadLn.ToUpper
							If SecLst.Contains(StrSec) Then
								Dim TmpDtl As New List(Of String)
								' Header rows up to and including the underline are collected with
								' their ";;" markers removed.
								Do Until ReadLn.StartsWith(";;-") OrElse INPRdr.Peek < 0
									ReadLn = INPRdr.ReadLine.Trim.Replace(vbTab, " ")
									TmpDtl.Add(ReadLn.Replace(";;", ""))
								Loop
								If Not ReadLn.StartsWith(";;-") Then Continue While

								' The header block ends at the ";;-" underline row, and the width
								' of each dash run sets one column. A section without such a row
								' is read to the end of the file and then skipped.
								Dim LinTag As New List(Of String)(TmpDtl(TmpDtl.Count - 1).Split(New Char() {" "c}))
								Dim TblNam As String = StrSec.Replace("[", "").Replace("]", "")
								Dim TblRef As DataTable = DatSet.Tables.Add(TblNam)
								' The underline row is removed, leaving only the title rows whose
								' slices form column names.
								TmpDtl.RemoveAt(TmpDtl.Count - 1)

								Dim BegInd As Integer = 0
								Dim EndInd As Integer = 0
								For Each ColNam As String In LinTag
									Dim ColStr As String = ""
									' Each column spans its dash run plus the following separator.
									' A run of 10 dashes at 0 takes characters 0 to 10, and the
									' next column starts at 11. Slices from stacked title rows are
									' joined, so From over Node gives FromNode.
									EndInd = BegInd + ColNam.Length
									For Each DtlStr As String In TmpDtl
										If EndInd < DtlStr.Length Then
											ColStr &= DtlStr.Substring(BegInd, EndInd - BegInd + 1).Trim
										Else
											ColStr &= DtlStr.Substring(BegInd).Trim
										End If
									Next
									ColStr = GenStrings.StripSpaces(ColStr)

									' These node and name columns hold text; every other column is
									' typed Double.
									Select Case ColStr.ToUpper
										Case "NAME", "RAINGAGE", "FROMNODE", "TONODE", "INLETNODE", "OUTLETNODE", "OUTLET"
											TblRef.Columns.Add(ColStr, GetType(String))
										Case Else
											TblRef.Columns.Add(ColStr, GetType(Double))
									End Select

									' Only subcatchment fields feed the placeholder list for the
									' label template.
									If StrSec = "[SUBCATCHMENTS]" Then FldLst.Items.Add(ColStr)
									BegInd = BegInd + ColNam.Length + 1
								Next

								'Collect data records
								Do
									' Data rows follow until end of file or a blank line. Comment
									' rows are skipped, and values fill columns by position.
									If INPRdr.Peek < 0 Then Exit Do
									ReadLn = INPRdr.ReadLine.Trim.Replace(vbTab, " ")
									If GenStrings.IsValid(ReadLn) AndAlso Not ReadLn.StartsWith(";") Then
										Dim LinDat As New List(Of String)(GenStrings.StripDouble(ReadLn).Split(New Char() {" "c}))
										Dim LinArr As List(Of String) = GenStrings.Trimmed(LinDat)
										Dim ColRow As DataRow = TblRef.Rows.Add()
										For ColNum As Integer = 0 To LinArr.Count - 1
											ColRow(ColNum) = LinArr.Item(ColNum)
										Next

										If StrSec = "[CONDUITS]" Then
											Dim LinTmp As New GenStrings.StringPair
											If TblRef.Columns.Contains("FromNode") Then
												LinTmp.Item1 = CStr(ColRow("FromNode"))
											ElseIf TblRef.Columns.Contains("InletNode") Then
												LinTmp.Item1 = CStr(ColRow("InletNode"))
											End If

											If TblRef.Columns.Contains("ToNode") Then
												LinTmp.Item2 = CStr(ColRow("ToNode"))
											ElseIf TblRef.Columns.Contains("OutletNode") Then
												LinTmp.Item2 = CStr(ColRow("OutletNode"))
											End If
											' The first field, the conduit name, is the key.
											ConDic.Add(LinArr.Item(0), LinTmp)

										ElseIf StrSec = "[SUBCATCHMENTS]" Then
											DasDic.Add(CStr(ColRow.Item(0)), CStr(ColRow.Item(2)))

										End If
									End If
								Loop Until GenStrings.IsInvalid(ReadLn)

								' The table becomes selectable only after its rows are read.
								TblLst.Items.Add(TblNam)

							End If

						ElseIf Not ReadLn.StartsWith(";") Then
							' These sections hold name, X and Y per line; Z is always 0.
							If StrSec = "[COORDINATES]" Then
								Dim LinDat As New List(Of String)(GenStrings.StripDouble(ReadLn).Split(New Char() {" "c}))
								Dim LinArr As List(Of String) = GenStrings.Trimmed(LinDat)
								LocCrd = New Point3d(GenStrings.ToDouble(LinArr.Item(1)), GenStrings.ToDouble(LinArr.Item(2)), 0)
								If Not CrdDic.ContainsKey(LinArr.Item(0)) Then CrdDic.Add(LinArr.Item(0), LocCrd)
							ElseIf StrSec = "[POLYGONS]" Then
								Dim LinDat As New List(Of String)(GenStrings.StripDouble(ReadLn).Split(New Char() {" "c}))
								Dim LinArr As List(Of String) = GenStrings.Trimmed(LinDat)
								LocCrd = New Point3d(GenStrings.ToDouble(LinArr.Item(1)), GenStrings.ToDouble(LinArr.Item(2)), 0)
								If Not GonDic.ContainsKey(LinArr.Item(0)) Then GonDic.Add(LinArr.Item(0), New List(Of Point3d))
								If Not GonDic.Item(LinArr.Item(0)).Contains(LocCrd) Then GonDic.Item(LinArr.Item(0)).Add(LocCrd)
							ElseIf StrSec = "[SYMBOLS]" Then
								Dim LinDat As New List(Of String)(GenStrings.StripDouble(ReadLn).Split(New Char() {" "c}))
								Dim LinArr As List(Of String) = GenStrings.Trimmed(LinDat)
								LocCrd = New Point3d(GenStrings.ToDouble(LinArr.Item(1)), GenStrings.ToDouble(LinArr.Item(2)), 0)
								If Not SymDic.ContainsKey(LinArr.Item(0)) Then SymDic.Add(LinArr.Item(0), LocCrd)
							ElseIf StrSec = "[VERTICES]" Then
								Dim LinDat As New List(Of String)(GenStrings.StripDouble(ReadLn).Split(New Char() {" "c}))
								Dim LinArr As List(Of String) = GenStrings.Trimmed(LinDat)
								LocCrd = New Point3d(GenStrings.ToDouble(LinArr.Item(1)), GenStrings.ToDouble(LinArr.Item(2)), 0)
								If Not VtxDic.ContainsKey(LinArr.Item(0)) Then VtxDic.Add(LinArr.Item(0), New List(Of Point3d))
								If Not VtxDic.Item(LinArr.Item(0)).Contains(LocCrd) Then VtxDic.Item(LinArr.Item(0)).Add(LocCrd)
							End If

						End If

					End While
					INPRdr.Close()
				End Using
				INPStm.Close()
			End Using

			EchoString(ActEdt, String.Concat("DS> Reading SWMM Input File ... ", Now.Subtract(StartTime).TotalSeconds.ToString("0.0000 Seconds")), True)
			GenSystem.DoEvents()

			FilNam.Text = OpenDlg.FileName
			' Points the table list at the subcatchment table, the one used for labels.
			TblLst.Text = "SUBCATCHMENTS"

			Cursor = Cursors.Default

			' Accept needs the dictionaries this read has filled.
			Accept.Enabled = True
		End Using
	End Sub

	Private Sub FldIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles FldIns.Click
		' The field is wrapped in brackets and pasted at the caret through the clipboard,
		' replacing its content. [<Area>] appears in the label as the value inside brackets, e.g.
		' [12.5].
		Dim FldNam As String = "<" & FldLst.Text & ">"
		My.Computer.Clipboard.SetText("[" & FldNam & "]")

		LabTpl.Focus()
		LabTpl.Paste()
	End Sub

	Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
	Handles MyBase.FormClosing
		' Saves the settings under ObjKey so the next Load restores them.
		RegPutValue("MapWorks", ObjKey, "AliOpt", AliLst.SelectedIndex)
		RegPutValue("MapWorks", ObjKey, "CatSiz", CatSiz.Text)
		RegPutValue("MapWorks", ObjKey, "ConSiz", ConSiz.Text)
		RegPutValue("MapWorks", ObjKey, "LabTpl", LabTpl.Text)
	End Sub

	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
	Handles MyBase.Load
		If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
		' The defaults apply only when no value is stored: a name-and-area label, alignment index
		' 4, sizes 50 and 20.
		LabTpl.Text = CStr(RegGetValue("MapWorks", ObjKey, "LabTpl", "<Name>" & vbNewLine & "<Area>"))
		AliLst.SelectedIndex = CInt(RegGetValue("MapWorks", ObjKey, "AliOpt", 4))
		CatSiz.Text = CStr(RegGetValue("MapWorks", ObjKey, "CatSiz", "50.0"))
		ConSiz.Text = CStr(RegGetValue("MapWorks", ObjKey, "ConSiz", "20.0"))
		DrwGeo = New List(Of String)(New String() {"AcDbPolyline"})
	End Sub

	Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
	Handles ShoHlp.Click
		ShowHelp(ActEdt, Me.ObjKey)
	End Sub

	Private Sub TblLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TblLst.SelectedIndexChanged
		' Rebinds the grid to the chosen parsed table and titles it with the table name in proper
		' case.
		GenDataGrid.FillFromData(CatGrd, DatSet.Tables.Item(TblLst.Text))
		CatGrd.AutoResizeColumns()
		CatGrd.AllowUserToAddRows = False
		TblLbl.Text = String.Concat(GenStrings.ToCase(TblLst.Text, GenStrings.CaseMethod.ProperCase), ":")
	End Sub

	Private Sub TbrBro_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrBro.Click
		' The toolbar handlers export the grid as currently shown, in whichever table is selected.
		SupExtDataGrid.SendToBrowser(CatGrd)
	End Sub

	Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrCpy.Click
		GenDataGrid.SendToClipboard(CatGrd)
	End Sub

	Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrExl.Click
		GenDataGrid.SendToExcel(CatGrd, False)
	End Sub

	Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrSav.Click
		GenDataGrid.SendToFile(CatGrd)
	End Sub

	Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrTbl.Click
		SendToTable(CatGrd)
	End Sub

	Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) _
	Handles TbrWrd.Click
		GenDataGrid.SendToWord(CatGrd, False)
	End Sub

End Class
