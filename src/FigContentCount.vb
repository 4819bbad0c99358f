' A Windows form that tallies which content objects sit inside which figure objects in the active
' drawing. Each of the two sets is filled in one of three ways: every object on a chosen layer,
' objects the user picks on screen, or all objects linked to a chosen data table. The last way to
' run replaces the set, so FigCol and ConCol hold whichever selection was made most recently.
' GenRep then reads one field per figure and one field per content object from the data tables and
' builds a grid of counts. The grid can be sent to the clipboard, a file, Excel, Word, a browser
' or a drawing table.
Imports System.Windows.Forms
Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports B = Teigha.DatabaseServices
Imports G = Teigha.Geometry

Public Class FigContentCount

	''' <summary>
	''' Stays True until MainForm_Load has filled the combo boxes, so the two layer handlers skip
	''' their drawing-wide SelectAll while the form is being set up.
	''' </summary>
	Dim IsInit As Boolean = True
	Dim FigCol As New List(Of Teigha.DatabaseServices.ObjectId)
	Dim ConCol As New List(Of Teigha.DatabaseServices.ObjectId)
	''' <summary>
	''' Help key passed to ShowHelp.
	''' </summary>
	Dim ObjKey As String = "FigConCnt"

	''' <summary>
	''' The Start filter "*" accepts any entity type, and the layer "*" entry accepts any layer. If
	''' SelectAll does not return OK, for example when nothing matches, ConCol and its label keep
	''' their previous values.
	''' </summary>
	Private Sub ConLay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ConLay.SelectedIndexChanged
		If Not IsInit Then
			Dim Fils As New List(Of B.TypedValue)
			Fils.Add(New B.TypedValue(B.DxfCode.Start, "*"))
			Fils.Add(New B.TypedValue(B.DxfCode.LayerName, ConLay.Text))
			Dim SelFil As New SelectionFilter(Fils.ToArray)
			Dim SelRez As PromptSelectionResult = ActEdt.SelectAll(SelFil)
			If SelRez.Status = PromptStatus.OK Then
				ConCol = New List(Of B.ObjectId)(SelRez.Value.GetObjectIds)
				ConLab.Text = "(" & CStr(ConCol.Count) & ") Selected"
			End If
		End If
	End Sub

	''' <summary>
	''' The form is hidden so the user can pick objects in the drawing, and it is shown again even
	''' if the prompt is cancelled. On a cancel, ConCol is left unchanged.
	''' </summary>
	Private Sub ConSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConSel.Click
		FormHide(ActEdt, Me, False)
		Dim Fils As New List(Of B.TypedValue)
		Fils.Add(New B.TypedValue(B.DxfCode.Start, "*"))
		Fils.Add(New B.TypedValue(B.DxfCode.LayerName, ConLay.Text))
		EchoString(ActEdt, "DS> Select Content Objects ...", True)
		Dim SelFil As New SelectionFilter(Fils.ToArray)
		Dim SelRez As PromptSelectionResult = ActEdt.GetSelection(SelFil)
		If SelRez.Status = PromptStatus.OK Then
			ConCol = New List(Of B.ObjectId)(SelRez.Value.GetObjectIds)
			ConLab.Text = "(" & CStr(ConCol.Count) & ") Selected"
		End If
		FormShow(ActEdt, Me, False)
	End Sub

	''' <summary>
	''' Choosing a table replaces ConCol with every object linked to that table, which discards any
	''' layer or on-screen selection. ConLab is not updated here. Field names are uppercased as they
	''' are listed.
	''' </summary>
	Private Sub ConTbl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ConLst.SelectedIndexChanged
		Using Tra As B.Transaction = ActDbs.TransactionManager.StartTransaction
			ConFld.Items.Clear()
			Dim Fels As List(Of Data.DataColumn) = EntityData.FieldList(ConLst.Text)
			For Each Cole As Data.DataColumn In Fels
				ConFld.Items.Add(Cole.ColumnName.ToUpper)
			Next
			Dim Bgin As Date = Now
			EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... ", False)
			' Lets the echo message appear before the ObjectId lookup, which may take a while.
			GenSystem.DoEvents()
			ConCol = EntityData.GetObjectIds(ConLst.Text)
			EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... " & Now.Subtract(Bgin).TotalSeconds.ToString("0.0000 Seconds"), True)
			GenSystem.DoEvents()
			Tra.Commit()
		End Using
	End Sub

	''' <summary>
	''' Mirrors ConLay_SelectedIndexChanged, but fills FigCol and FigLab.
	''' </summary>
	Private Sub FigLay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FigLay.SelectedIndexChanged
		If Not IsInit Then
			Dim Fils As New List(Of B.TypedValue)
			Fils.Add(New B.TypedValue(B.DxfCode.Start, "*"))
			Fils.Add(New B.TypedValue(B.DxfCode.LayerName, FigLay.Text))
			Dim SelFil As New SelectionFilter(Fils.ToArray)
			Dim SelRez As PromptSelectionResult = ActEdt.SelectAll(SelFil)
			If SelRez.Status = PromptStatus.OK Then
				FigCol = New List(Of B.ObjectId)(SelRez.Value.GetObjectIds)
				FigLab.Text = "(" & CStr(FigCol.Count) & ") Selected"
			End If
		End If
	End Sub

	''' <summary>
	''' Mirrors ConSel_Click, but for figures.
	''' </summary>
	Private Sub FigSel_Click(sender As Object, e As EventArgs) Handles FigSel.Click
		FormHide(ActEdt, Me, False)
		Dim Fils As New List(Of B.TypedValue)
		Fils.Add(New B.TypedValue(B.DxfCode.Start, "*"))
		Fils.Add(New B.TypedValue(B.DxfCode.LayerName, FigLay.Text))
		EchoString(ActEdt, "DS> Select Figures ...", True)
		Dim SelFil As New SelectionFilter(Fils.ToArray)
		Dim SelRez As PromptSelectionResult = ActEdt.GetSelection(SelFil)
		If SelRez.Status = PromptStatus.OK Then
			FigCol = New List(Of B.ObjectId)(SelRez.Value.GetObjectIds)
			FigLab.Text = "(" & CStr(FigCol.Count) & ") Selected"
		End If
		FormShow(ActEdt, Me, False)
	End Sub

	''' <summary>
	''' Mirrors ConTbl_SelectedIndexChanged, but for figures, and replaces FigCol.
	''' </summary>
	Private Sub FigTbl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FigLst.SelectedIndexChanged
		Using Tra As B.Transaction = ActDbs.TransactionManager.StartTransaction
			FigFld.Items.Clear()
			Dim Fels As List(Of Data.DataColumn) = EntityData.FieldList(FigLst.Text)
			For Each Cole As Data.DataColumn In Fels
				FigFld.Items.Add(Cole.ColumnName.ToUpper)
			Next
			Dim Bgin As Date = Now
			EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... ", False)
			GenSystem.DoEvents()
			FigCol = EntityData.GetObjectIds(FigLst.Text)
			EchoString(ActEdt, "DS> Obtaining Relative ObjectIds ... " & Now.Subtract(Bgin).TotalSeconds.ToString("0.0000 Seconds"), True)
			GenSystem.DoEvents()
			Tra.Commit()
		End Using
	End Sub

	''' <summary>
	''' Compares every figure with every content object, so the work grows as figures × contents. A
	''' content object counts when the centre point from SupExtEntity.Points is enclosed by the
	''' figure's point list. An object that lies inside two figures is counted once for each.
	''' Figures that share the same field value are merged into one row.
	''' </summary>
	Private Sub GenRep_Click(sender As Object, e As EventArgs) Handles GenRep.Click
		If FigCol.Count > 0 AndAlso ConCol.Count > 0 Then
			Dim Bgin As Date = Now
			EchoString(ActEdt, "DS> Collecting & Grouping Results ... ", False)
			GenSystem.DoEvents()
			Using Tra As B.Transaction = ActDbs.TransactionManager.StartTransaction
				Dim FigTab As Data.DataTable = EntityData.GetDataTable(FigLst.Text, FigCol, False)
				Dim ConTab As Data.DataTable = EntityData.GetDataTable(ConLst.Text, ConCol, False)
				Dim ColLst As New List(Of String)
				Dim WrkCol As New SortedDictionary(Of String, SortedDictionary(Of String, Integer))
				ProgressInit(ActEdt, "Evaluating:", FigCol.Count)
				For Each FigId As B.ObjectId In FigCol
					' The handle is written as uppercase hex, for example 255 becomes "FF", to
					' match the Handle column in the data tables.
					Dim FigKey As String = FigId.Handle.Value.ToString("X")
					Dim FigExt As List(Of G.Point3d) = SupExtEntity.Points(FigId.GetObject(B.OpenMode.ForRead), -1)
					' Figures with no row in FigTab are skipped. A field must be chosen in FigFld, or
					' this lookup throws. Field names were uppercased when listed, and DataTable column
					' lookup falls back to a case-insensitive match.
					Dim FigRows As Data.DataRow() = FigTab.Select("Handle = '" & FigKey & "'")
					If FigRows.Length = 0 Then ProgressBump(ActEdt) : Continue For
					Dim FigVal As String = CStr(FigRows(0)(FigFld.Text))
					For Each ConId As B.ObjectId In ConCol
						Dim ConKey As String = ConId.Handle.Value.ToString("X")
						Dim ConCen As G.Point3d = SupExtEntity.Points(ConId.GetObject(B.OpenMode.ForRead), 0)(0)
						If SupExtPoint3d.Encloses(FigExt, ConCen, True) Then
							Dim Rows As Data.DataRow() = ConTab.Select("Handle = '" & ConKey & "'")
							' A content object adds to the count only when exactly one row in
							' ConTab matches its handle.
							If Rows.Length = 1 Then
								Dim ConVal As String = CStr(Rows(0)(ConFld.Text))
								' Example: with ConFld set to TYPE, two enclosed objects with X
								' and one with Y, in a figure whose value is A, produce
								' WrkCol("A") = {TYPE_X: 2, TYPE_Y: 1}.
								Dim ConFul As String = ConFld.Text & "_" & ConVal
								If Not WrkCol.ContainsKey(FigVal) Then
									Dim FigDic As New SortedDictionary(Of String, Integer)
									FigDic.Add(ConFul, 1)
									WrkCol.Add(FigVal, FigDic)
								Else
									Dim FigDic As SortedDictionary(Of String, Integer) = WrkCol.Item(FigVal)
									If Not FigDic.ContainsKey(ConFul) Then
										FigDic.Add(ConFul, 1)
									Else
										FigDic(ConFul) += 1
									End If
								End If
								' ColLst collects every distinct ConFul found anywhere, and each
								' one becomes a grid column.
								If Not ColLst.Contains(ConFul) Then ColLst.Add(ConFul)
							End If
						End If
					Next
					ProgressBump(ActEdt)
				Next
				ProgressStop(ActEdt)
				' Columns are sorted alphabetically. Rows come out in the key order of the
				' SortedDictionary.
				ColLst.Sort()
				WrkGrd.Rows.Clear()
				' Columns are removed from the end backwards so the remaining indexes stay valid.
				' Only the FigNam column survives between runs.
				For Idx As Integer = WrkGrd.Columns.Count - 1 To 0 Step -1
					If WrkGrd.Columns(Idx).Name <> "FigNam" Then WrkGrd.Columns.RemoveAt(Idx)
				Next
				For Each ColNam As String In ColLst : WrkGrd.Columns.Add(ColNam, ColNam) : Next
				ProgressInit(ActEdt, "Evaluating:", FigCol.Count)
				For Each Rows As KeyValuePair(Of String, SortedDictionary(Of String, Integer)) In WrkCol
					Dim Rowe As Integer = WrkGrd.Rows.Add
					WrkGrd.Item("FigNam", Rowe).Value = Rows.Key
					For Each Cols As KeyValuePair(Of String, Integer) In Rows.Value
						' A figure row leaves a column empty, not zero, when that content value
						' never occurred inside it.
						WrkGrd.Item(Cols.Key, Rowe).Value = Cols.Value
					Next
					ProgressBump(ActEdt)
				Next
				ProgressStop(ActEdt)
				' Clears the selected-cell highlight left after filling the grid.
				WrkGrd.CurrentCell = Nothing
				WrkGrd.AutoResizeColumns()
				Tra.Commit()
			End Using
			EchoString(ActEdt, "DS> Collecting & Grouping Results ... " & Now.Subtract(Bgin).TotalSeconds.ToString("0.0000 Seconds"), True)
			GenSystem.DoEvents()
		Else
			' Shown when either FigCol or ConCol is empty.
			MsgBox("No Objects Selected")
		End If
	End Sub

	Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

	End Sub

	Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' This fires for keys pressed on child controls only because Load sets KeyPreview.
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub

	Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppUseBlu)
		If Not System.Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text
		' "*" is the first entry and the default value, so a layer selection covers every layer
		' unless the user narrows it.
		FigLay.Items.Add("*")
		FigLay.Text = "*"
		ConLay.Items.Add("*")
		ConLay.Text = "*"
		Using Tra As B.Transaction = ActDbs.TransactionManager.StartTransaction
			Dim LayS As List(Of String) = LayerList(ActDbs, False)
			FigLay.Items.AddRange(LayS.ToArray)
			ConLay.Items.AddRange(LayS.ToArray)
			Dim TblS As List(Of String) = EntityData.TableList(B.ObjectId.Null)
			FigLst.Items.AddRange(TblS.ToArray)
			ConLst.Items.AddRange(TblS.ToArray)
			Tra.Commit()
		End Using
		KeyPreview = True
		' From here on, changing a layer combo box runs an immediate SelectAll.
		IsInit = False
	End Sub

	Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
		ShowHelp(ActEdt, ObjKey)
	End Sub

	''' <summary>
	''' Each export handler sends the grid exactly as the last GenRep run left it.
	''' </summary>
	Private Sub TbrCpy_Click(sender As Object, e As EventArgs) Handles TbrCpy.Click
		GenDataGrid.SendToClipboard(WrkGrd)
	End Sub

	Private Sub TbrExl_Click(sender As Object, e As EventArgs) Handles TbrExl.Click
		GenDataGrid.SendToExcel(WrkGrd, False)
	End Sub

	Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPrt.Click
		SupExtDataGrid.SendToBrowser(WrkGrd)
	End Sub

	Private Sub TbrSav_Click(sender As Object, e As EventArgs) Handles TbrSav.Click
		GenDataGrid.SendToFile(WrkGrd)
	End Sub

	Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
		SendToTable(WrkGrd)
	End Sub

	Private Sub TbrWrd_Click(sender As Object, e As EventArgs) Handles TbrWrd.Click
		GenDataGrid.SendToWord(WrkGrd, False)
	End Sub
End Class
