Imports System.IO
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports DotNetSupp

Public Class PntShapeWrite

#Region " Local Declarations "

	''' <summary>
	''' Points of the group chosen in GrpLst; stays Nothing until a group is selected, which
	''' ShpSel_Click checks before enabling Accept.
	''' </summary>
	Private PntLst As List(Of SurveyPoint)
	Private ObjKey As String = "PntShpWrt"

#End Region

#Region " Accept_Click "

	' ******************************************************************************
	' * Accept_Click
	' ******************************************************************************

	Private Sub Accept_Click(sender As System.Object, e As System.EventArgs) Handles Accept.Click

		' The output path is set either by ShpSel_Click, which already enforces an 8-character
		' base name, or by the debugger default.
		If Not (OutFil.Text.Length > 0) Then
			MsgBox("No Output File Specified", MsgBoxStyle.Exclamation, Text)
			Exit Sub
		End If

		' *** Validate ***

		Dim Vld As Integer = 0
		Dim Lst As New List(Of String)
		For Row As Integer = 0 To FldGrd.RowCount - 1
			Dim FldInc As Boolean = FldGrd.Item("FldInc", Row).Value
			Dim FldHdr As String = FldGrd.Item("FldHdr", Row).Value.ToString
			Dim FldNam As String = FldGrd.Item("FldNam", Row).Value.ToString
			If FldInc Then
				' Vld keeps only the last problem found, so a row that is both duplicated and too
				' long reports the length error. The duplicate check also keeps FldXRef.Add below
				' from throwing on a repeated key.
				If Lst.Contains(FldNam) Then Vld = 1
				' DBF column names are limited to 10 characters, which is why the grid derives
				' short names.
				If (FldNam.Length > 10) Then Vld = 2
				Lst.Add(FldNam)
			End If
		Next
		If Not (Vld = 0) Then
			Dim Msg As String = ""
			Select Case Vld
				Case 1
					Msg = "Duplicate Column Name Detected"
				Case 2
					Msg = "Column Name(s) Exceed 10 Characters"
			End Select
			MsgBox(Msg, MsgBoxStyle.Exclamation, Text)
			Exit Sub
		End If

		' *** Write ***

		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

			If (PntLst.Count > 0) Then

				' *** Build Data Table ***

				Dim Tab As New DataTable
				Tab.TableName = Path.GetFileNameWithoutExtension(OutFil.Text)

				Dim FldXRef As New Dictionary(Of String, String)
				For Row As Integer = 0 To FldGrd.RowCount - 1
					If (FldGrd.Item("FldInc", Row).Value = True) Then
						Dim FldHdr As String = FldGrd.Item("FldHdr", Row).Value.ToString
						Dim FldNam As String = FldGrd.Item("FldNam", Row).Value.ToString
						Dim FldTyp As String = FldGrd.Item("FldTyp", Row).Value.ToString
						FldXRef.Add(FldNam, FldHdr)
						If (FldTyp = "Double") Then
							Tab.Columns.Add(FldNam, GetType(Double))
						Else
							Tab.Columns.Add(FldNam, GetType(String))
						End If
					End If
				Next

				' *** Extents ***

				Dim Ext As New Extents3d
				' Extents come from the 3D Location, so the header's Z range is filled even though
				' records are 2D points.
				For Each Pnt As SurveyPoint In PntLst
					Ext.AddPoint(Pnt.Location)
				Next

				' *** Paths ***

				Dim ShpPth As String = OutFil.Text.Replace(".SHP", ".shp")
				' Each target is deleted first; File.Delete does nothing when the file is absent,
				' so a fresh export is not an error.
				File.Delete(ShpPth)
				Dim ShxPth As String = Path.ChangeExtension(ShpPth, ".shx")
				File.Delete(ShxPth)
				Dim DbfPth As String = Path.ChangeExtension(ShpPth, ".dbf")
				File.Delete(DbfPth)


				' *** Write Geometry ***

				EchoString(ActEdt, "DS> Writing Shape Geometry ... ", False)

				Using GeoWtr As New BinaryWriter(File.Open(ShpPth, FileMode.Create))
				' Bytes 0-23 hold the file code and five unused integers, which the shapefile
				' format stores big-endian.
				GeoWtr.Write(EndianInteger(9994))
				GeoWtr.Write(EndianInteger(0))
				GeoWtr.Write(EndianInteger(0))
				GeoWtr.Write(EndianInteger(0))
				GeoWtr.Write(EndianInteger(0))
				GeoWtr.Write(EndianInteger(0))
				' Placeholder for the file length at byte 24, overwritten after the records are
				' written. Version 1000 and shape type 1 (Point) follow little-endian, then eight
				' doubles for X, Y, Z and M ranges bring the header to 100 bytes.
				GeoWtr.Write(0)
				GeoWtr.Write(1000)
				GeoWtr.Write(1)
				GeoWtr.Write(Ext.MinPoint.X)
				GeoWtr.Write(Ext.MinPoint.Y)
				GeoWtr.Write(Ext.MaxPoint.X)
				GeoWtr.Write(Ext.MaxPoint.Y)
				GeoWtr.Write(Ext.MinPoint.Z)
				GeoWtr.Write(Ext.MaxPoint.Z)
				GeoWtr.Write(0.0R)
				GeoWtr.Write(0.0R)

				Dim NumObj As Integer
				Dim NumLen As Integer
				Dim NumTyp As Integer

				ProgressInit(ActEdt, "Processing:", PntLst.Count)
				For Each Pnt As SurveyPoint In PntLst
					NumObj += 1
					' NumTyp is the record content length in 16-bit words: 4-byte shape type plus
					' two 8-byte doubles is 20 bytes, or 10 words. Each record is therefore 8
					' header bytes plus 20, or 28 bytes.
					NumTyp = 10
					GeoWtr.Write(EndianInteger(NumObj))
					GeoWtr.Write(EndianInteger(NumTyp))
					GeoWtr.Write(1)
					GeoWtr.Write(Pnt.Easting)
					GeoWtr.Write(Pnt.Northing)
					Dim NewRow As DataRow = Tab.Rows.Add
					Dim XtdLst As Dictionary(Of String, String) = Pnt.Extended
					For Each DatCol As DataColumn In Tab.Columns
						Dim FldNam As String = DatCol.ColumnName
						Dim FldHdr As String = FldXRef(FldNam)
						Dim FldVal As Object = Nothing
						' Headers containing a bar separator are read from the point's Extended
						' dictionary, with DBNull for points lacking the key. Any other header is
						' read as a same-named property of SurveyPoint through late binding.
						If (FldHdr.Contains("¦") OrElse FldHdr.Contains("|")) Then
							If (XtdLst IsNot Nothing AndAlso XtdLst.ContainsKey(FldHdr)) Then
								FldVal = XtdLst(FldHdr)
							Else
								FldVal = DBNull.Value
							End If
						Else
							FldVal = CallByName(Pnt, FldHdr, CallType.Get)
						End If
						NewRow(FldNam) = FldVal
					Next
					ProgressBump(ActEdt)
				Next
				ProgressStop(ActEdt)

				' The length in words is now known. For 3 points the file is 100 + 3 × 28 = 184
				' bytes, so 92 is written; the total is always even, so the division is exact.
				GeoWtr.BaseStream.Seek(24, SeekOrigin.Begin)
				GeoWtr.Write(EndianInteger(CInt(GeoWtr.BaseStream.Length / 2)))
				GeoWtr.Close()
				End Using
				EchoString(ActEdt, "DS> Writing Shape Geometry ... Done.", True)


				' *** Write Index ***

				EchoString(ActEdt, "DS> Writing Shape Index ... ", False)
				' The index repeats the .shp header and then holds one 8-byte entry per record, so
				' it can be computed from the point count alone.
				Dim IdxWtr As New BinaryWriter(File.Open(ShxPth, FileMode.Create))

				IdxWtr.Write(EndianInteger(9994))
				For Index As Integer = 1 To 5
					IdxWtr.Write(EndianInteger(0))
				Next
				IdxWtr.Write(0)
				IdxWtr.Write(1000)
				IdxWtr.Write(1)
				IdxWtr.Write(Ext.MinPoint.X)
				IdxWtr.Write(Ext.MinPoint.Y)
				IdxWtr.Write(Ext.MaxPoint.X)
				IdxWtr.Write(Ext.MaxPoint.Y)
				IdxWtr.Write(Ext.MinPoint.Z)
				IdxWtr.Write(Ext.MaxPoint.Z)
				IdxWtr.Write(0.0R)
				IdxWtr.Write(0.0R)

				For Index As Integer = 0 To PntLst.Count - 1
					' Offsets are in words. The third point (Index 2) starts at byte 100 + 56 =
					' 156, written as 78, and every content length is the same 10 words.
					Dim NumPos As Integer = 100 + (Index * 28)
					IdxWtr.Write(EndianInteger(CInt(NumPos / 2)))
					IdxWtr.Write(EndianInteger(10))
				Next

				' For 3 points the index is 100 + 24 = 124 bytes, stored as 62 words.
				IdxWtr.BaseStream.Seek(24, SeekOrigin.Begin)
				IdxWtr.Write(EndianInteger(CInt(IdxWtr.BaseStream.Length / 2)))
				IdxWtr.Close()
				EchoString(ActEdt, "DS> Writing Shape Index ... Done.", True)


				' *** Write Database ***

				EchoString(ActEdt, "DS> Writing Shape Database ... ", False)
				SaveDBF(Tab, DbfPth)
				EchoString(ActEdt, "DS> Writing Shape Database ... Done.", True)

				' *** Write Projection ***

				Dim WktStr As String = Project.WktInfo(Project.DwgCodeGet())
				If GenStrings.IsValid(WktStr) Then
					File.WriteAllText(System.IO.Path.ChangeExtension(ShpPth, ".prj"), WktStr)
				End If

				' *** Cleanup ***

				If GrpLst.Items.Contains("TempPointGroup") Then
					Points.GroupDelete("TempPointGroup")
				End If

				Close()

			Else
				MsgBox("Point Group Empty", MsgBoxStyle.Exclamation, Text)
			End If

			Trans.Commit()
		End Using

	End Sub

#End Region

#Region " Cancel_Click, ShoHlp_Click "

	' ******************************************************************************
	' * Cancel_Click, ShoHlp_Click
	' ******************************************************************************

	Private Sub Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Cancel.Click
		Close()
	End Sub

	Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
		ShowHelp(ActEdt, ObjKey)
	End Sub

#End Region

#Region " GrpLst_SelectedIndexChanged "

	' ******************************************************************************
	' * GrpLst_SelectedIndexChanged
	' ******************************************************************************

	Private Sub GrpLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles GrpLst.SelectedIndexChanged

		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

			' Rebuilding the grid discards any include flags and names the user edited for the
			' previous group.
			PntLst = Points.GetGroup(GrpLst.Text)

			Dim FldLst As List(Of String) = PointList.FieldList(PntLst, False)
			FldGrd.Rows.Clear()

			For Each FldHdr As String In FldLst

				' *** Derive Field Name ***

				Dim FldNam As String = StripSpecial(FldHdr.ToUpper, "")
				Dim FldTyp As String = "String"

				If (FldNam.Length > 10) Then
					' Long names keep their first and last five characters, so a 14-character
					' ABCDEFGHIJKLMN becomes ABCDEJKLMN. Two headers can collapse to the same
					' name, which SelAll_Click and the Accept check catch.
					FldNam = FldNam.Substring(0, 5) & FldNam.Substring(FldNam.Length - 5, 5)
				End If

				' Only the three coordinate fields become numeric columns; every other header
				' keeps the String type set above.
				Select Case FldHdr.ToUpper
					Case "POINT", "DESCRIPTION", "RAWDESCRIPTION", "FULLDESCRIPTION"
						FldTyp = "String"
					Case "NORTHING", "EASTING", "ELEVATION"
						FldTyp = "Double"
					Case Else
						For Each Pnt As SurveyPoint In PntLst
							If (Pnt.Extended IsNot Nothing) Then
								For Each Pair As KeyValuePair(Of String, String) In Pnt.Extended
									Dim Key As String = Pair.Key.ToUpper
									Dim Value As String = Pair.Value
									If (Key.Equals(FldHdr.ToUpper)) Then
										If (IsNumeric(Value)) Then
										End If
									End If
								Next
							End If
						Next
				End Select

				' *** Add Grid Row ***

				FldGrd.Rows.Add(New Object() {IIf(FldGrd.RowCount < 5, True, False), FldHdr, FldNam, FldTyp})

			Next
			FldGrd.CurrentCell = Nothing
			Trans.Commit()
		End Using

	End Sub

#End Region

#Region " GrpTmp_Click "

	' ******************************************************************************
	' * GrpTmp_Click
	' ******************************************************************************

	Private Sub GrpTmp_Click(sender As System.Object, e As System.EventArgs) Handles GrpTmp.Click

		SupExtEditor.FormHide(ActEdt, Me, False)

		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
			If Points.GroupMakeTemp Then
				GenForms.CheckAdd(GrpLst, "TempPointGroup")
				' Setting Text to the name already shown raises no SelectedIndexChanged, so the
				' handler is called directly to reload the new temporary group.
				If GrpLst.Text = "TempPointGroup" Then GrpLst_SelectedIndexChanged(Nothing, Nothing) Else GrpLst.Text = "TempPointGroup"
				Accept.Enabled = True
			End If
			Trans.Commit()
		End Using

		SupExtEditor.FormShow(ActEdt, Me, False)

	End Sub

#End Region

#Region " MainForm_FormClosing "

	' ******************************************************************************
	' * MainForm_FormClosing
	' ******************************************************************************

	Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
	End Sub

	' ******************************************************************************
	' * MainForm_Load
	' ******************************************************************************

	Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load

		If (SupExtEditor.DarkTheme(ActEdt)) Then GenForms.SetDark(Me, AppUseBlu)
		' The product prefix is left off the title while a debugger is attached.
		If Not (Debugger.IsAttached) Then Text = "MapWorks " & Text

		' *** Initialize Point Groups ***

		Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction

			Dim GrpLst As List(Of String) = Points.GroupNames
			If (GrpLst.Count > 0) Then
				Me.GrpLst.Items.AddRange(GrpLst.ToArray)
				' Selecting index 0 raises SelectedIndexChanged, which fills the grid before
				' SelAll runs. OK stays disabled until the drawing has a point group.
				Me.GrpLst.SelectedIndex = 0
				Accept.Enabled = True
			End If

		End Using

		' *** Initialize Point Groups ***

		SelAll.PerformClick()


		If Debugger.IsAttached Then
			OutFil.Text = "D:\TEMP\BOO.SHP"
		End If

	End Sub

#End Region

	Private Sub SelAll_Click(sender As System.Object, e As System.EventArgs) Handles SelAll.Click
		Dim Lst As New List(Of String)
		For Row As Integer = 0 To FldGrd.RowCount - 1
			' Columns 0 and 2 are FldInc and FldNam, in the order rows are added. Names are
			' compared case-insensitively, and only the first row with a given name is checked, so
			' duplicate names are never selected together.
			Dim FldNam As String = FldGrd.Item(2, Row).Value.ToString.ToUpper
			If Not (Lst.Contains(FldNam)) Then
				FldGrd.Item(0, Row).Value = True
				Lst.Add(FldNam)
			Else
				FldGrd.Item(0, Row).Value = False
			End If
		Next
	End Sub

	Private Sub SelNon_Click(sender As System.Object, e As System.EventArgs) Handles SelNon.Click
		For Row As Integer = 0 To FldGrd.RowCount - 1
			FldGrd.Item(0, Row).Value = False
		Next
	End Sub

	Private Sub ShpSel_Click(sender As System.Object, e As System.EventArgs) Handles ShpSel.Click

		Using ShpDef As New SaveFileDialog

			ShpDef.Filter = "ESRI Files (*.shp)|*.shp"
			ShpDef.Title = "Designate Shape File"

			If (ShpDef.ShowDialog = Windows.Forms.DialogResult.OK) Then
				Dim FilNam As String = Path.GetFileNameWithoutExtension(ShpDef.FileName)
				' The base name must fit the 8-character part of an 8.3 file name; Accept also
				' needs a loaded point group.
				If (FilNam.Length <= 8) Then
					OutFil.Text = ShpDef.FileName
					Accept.Enabled = (PntLst IsNot Nothing)
				Else
					MsgBox("8.3 File Name Error !!!", MsgBoxStyle.Exclamation, Text)
					Accept.Enabled = False
				End If
			End If

		End Using

	End Sub

	''' <summary>
	''' The toolbar handlers export the field grid itself, not the point data, to clipboard, file,
	''' browser, drawing table, Excel or Word.
	''' </summary>
	Private Sub TbrCpy_Click(sender As System.Object, e As System.EventArgs) Handles TbrCpy.Click
		GenDataGrid.SendToClipboard(FldGrd)
	End Sub

	Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
		GenDataGrid.SendToFile(FldGrd)
	End Sub

	Private Sub TbrPrt_Click(sender As System.Object, e As System.EventArgs) Handles TbrBro.Click
		SupExtDataGrid.SendToBrowser(FldGrd)
	End Sub

	Private Sub TbrTbl_Click(sender As Object, e As System.EventArgs) Handles TbrTbl.Click
		SendToTable(FldGrd)
	End Sub

	Private Sub TbrExl_Click(sender As Object, e As System.EventArgs) Handles TbrExl.Click
		GenDataGrid.SendToExcel(FldGrd, True)
	End Sub

	Private Sub TbrWrd_Click(sender As Object, e As System.EventArgs) Handles TbrWrd.Click
		GenDataGrid.SendToWord(FldGrd, True)
	End Sub

End Class
