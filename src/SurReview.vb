Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Class SurReview

#Region "Storage"

Private LstPth As String                        'Last Directory List Path
''' <summary>
''' Starts True, so tree and grid events raised while the form is being built and loaded do nothing
''' until Load clears it.
''' </summary>
Private IsInit As Boolean       = True          'Code Executing Flag
Private WrkPth As String                        'Selected Working Directory (Folder)
Private CurPth As String                        'Selected Directory Path (Folder)
Private CurFil As String                        'Current File Name
Private GrdHed As GridHeader                    'Grid Surface File Header
Private GrdDat(,) As Double                     'Grid Surface File Node Data
Private TinHed As OldHeader                     'Old TIN Surface File Header
Private TinPts() As Point3d                     'Old TIN Surface File Point Data
Private TinLnk() As TinTriangle                 'Old TIN Surface File Triangle Data
Private TinEdg() As TinEdge                     'Old TIN Surface File Edge Data
''' <summary>
''' MinPnt and MaxPnt keep the extents of the last file read successfully. A failed read leaves them
''' unchanged, and the extent commands still use them.
''' </summary>
Private MinPnt As Point3d                       'LL Corner
Private MaxPnt As Point3d                       'UR Corner
Private ObjKey As String        = "SurFilRev"   'Registry Primary Key

#End Region

#Region "Generic Methods"

Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
'Cancel_Click - Close the Form

	WrkPth = CurPth

	Me.Close()

End Sub

Private Sub CpyClp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CpyClp.Click
'CpyClp_Click - Copy File Name to Clipboard

	If String.IsNullOrEmpty(CurFil) = False Then
		Clipboard.SetText(CurFil)
	End If

End Sub

Private Sub DirTreAdd(ByVal ParNod As TreeNode)
'DirTreAdd - Add Folders to Tree

	If IsNothing(ParNod) = False Then
		' Skips refilling the node filled last. DirTreSet fills a node and then expands it, which
		' raises AfterExpand for the same node; without this guard its folders would be added
		' twice.
		If ParNod.FullPath <> LstPth Then

			'Declarations
			Dim NodFol As New TreeNode
			' Folder nodes are keyed by their full path, so Name can be opened directly as a
			' directory.
			Dim DirFol As New IO.DirectoryInfo(ParNod.Name)
			Dim AttVal As New List(Of Integer)

			' The whole attribute value must equal one of these FileAttributes combinations
			' (Directory, alone or with ReadOnly, Archive or NotContentIndexed). Any other flag
			' excludes the folder; Directory|Hidden is 18 and is not listed.
			AttVal.AddRange({16, 17, 48, 8208, 8240})

			'Add Current List of Subdirectories
			For Each ChdFol As IO.DirectoryInfo In DirFol.GetDirectories()
				If AttVal.Contains(CInt(ChdFol.Attributes)) Then

					'Create New Node
					NodFol = ParNod.Nodes.Add(ChdFol.FullName, ChdFol.Name, 5, 5)

					'Add Empty Option (Only Added if Child Directories Exist)
					Try
						If ChdFol.GetDirectories.GetUpperBound(0) >= 0 Then
							' The "." placeholder makes the node show an expand glyph without scanning
							' deeper. AfterExpand treats a "." first child as "not loaded yet".
							NodFol.Nodes.Add(".")
						End If
					Catch ex As UnauthorizedAccessException
					End Try

				End If
			Next

		End If

		'Set Last Path
		LstPth = ParNod.FullPath

	End If

End Sub

Private Sub DirTre_AfterExpand(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles DirTre.AfterExpand
'DirTre_AfterExpand - Add New Folders

	'Update the TreeView
	If IsInit = False Then
		If e.Node.FirstNode.Text = "." Then

			'Remove the Dummy Node
			DirTre.Nodes.Remove(e.Node.FirstNode)

			'Add Folders
			DirTreAdd(e.Node)

		End If
	End If

End Sub

Private Sub DirTre_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles DirTre.AfterSelect
'DirTre_AfterSelect - Fill List of Available Files

	'Update the TreeView
	If IsInit = False Then

		'Check Node Status
		If e.Node.Nodes.Count = 0 Then
			' A node holding only the "." placeholder is left for AfterExpand to fill.
			DirTreAdd(e.Node)
		End If

		'Select Node
		CurPth = DirTre.SelectedNode.Name

		'Fill List of Files
		FileListFill()

		'Unselect the File
		FilLst.CurrentCell = Nothing

	End If

End Sub

Private Sub DirTreInit()
'Fills the Directory Tree with Drives

	'Declarations
	Dim NodCom As TreeNode
	Dim NodDrv As TreeNode
	Dim IcoIdx As Short

	'Initialize
	IsInit = True

	'Clear TreeView
	DirTre.Nodes.Clear()
	' The root is keyed "Root", not a path; FormClosing relies on this to avoid saving it as the
	' working folder.
	NodCom = DirTre.Nodes.Add("Root", "My Computer", 0, 0)

	'Add each drive to the tree
	For Each DrvInf As IO.DriveInfo In IO.DriveInfo.GetDrives
		' Only ready drives are listed, so the volume label is read only on drives that have one
		' available.
		If DrvInf.IsReady Then

			'Set Icon
			Select Case DrvInf.DriveType
				Case IO.DriveType.CDRom
					IcoIdx = 2
				Case IO.DriveType.Fixed
					IcoIdx = 1
				Case IO.DriveType.Network
					IcoIdx = 3
				Case IO.DriveType.Removable
					IcoIdx = 4
				Case Else
					IcoIdx = 2
			End Select

			'Add Drive to the Root
			Dim DrvNam As String = DrvInf.RootDirectory.ToString.ToUpper
			' DrvNam is like "C:\"; Mid drops the trailing backslash, giving a label such as "Data
			' (C:) ".
			Dim DrvLbl As String = DrvInf.VolumeLabel & " (" & Mid(DrvNam, 1, Len(DrvNam) - 1) & ") "
			NodDrv = NodCom.Nodes.Add(DrvNam, DrvLbl, IcoIdx, IcoIdx)

			'Add Dummy Node
			NodDrv.Nodes.Add(".")
		End If
	Next

	'Expand Tree
	NodCom.Expand()

	'Finished Executing Event
	IsInit = False

End Sub

Private Sub DirTreSet(ByVal TarFol As String)
'Set the Selected Folder on the Form

	'Declarations
	Dim NodInt As TreeNode
	Dim NodFni As TreeNode
	Dim NodNam As String
	Dim StrArr() As String
	Dim StrBgn As Short
	Dim StrEnd As Short
	Dim StrIdx As Short

	'Build the Directory Structure
	If IO.Directory.Exists(TarFol) Then

		NodFni = DirTreFind(TarFol)

		'Check Initial Node
		If IsNothing(NodFni) = True Then

			'Clear the Dummy String
			NodNam = ""

			'Split the Target Into a String Array
			StrArr = Split(TarFol, "\")

			'Set the Minimum and Maximum String Index
			StrBgn = 0
			StrEnd = CShort(UBound(StrArr))

			'Loop Through Each Array and Add Nodes (One at a Time)
			For StrIdx = StrBgn To StrEnd
				Select Case StrIdx
					' Builds the node keys one level at a time. For "C:\Data\Sur" the keys are
					' "C:\", "C:\Data" and "C:\Data\Sur". These match drive keys, which keep the
					' trailing backslash, and folder keys, which are DirectoryInfo.FullName
					' without it.
					Case 0
						NodNam &= StrArr(StrIdx) & "\"
					Case 1
						NodNam &= StrArr(StrIdx)
					Case Else
						NodNam &= "\" & StrArr(StrIdx)
				End Select

				'Find the Initial Node
				Dim NodFnd() As TreeNode = DirTre.Nodes.Find(NodNam, True)

				'Add Folders if Found
				If NodFnd.Length > 0 Then
					' Each level is filled before it is expanded, so the next level's key can be
					' found on the next pass.
					NodInt = NodFnd(0)
					DirTreAdd(NodInt)
					NodInt.Expand()
				End If

			Next StrIdx

		End If

	End If

	'Set the Initial Node
	NodFni = DirTreFind(TarFol)

	'Select the Final Node
	DirTre.SelectedNode = NodFni
	DirTre.Focus()

End Sub

Private Function DirTreFind(ByVal NodKey As String) As TreeNode
'DirTreFind - Find a Node by Key at Any Level

	Dim NodLst() As TreeNode = DirTre.Nodes.Find(NodKey, True)
	If NodLst.Length > 0 Then Return NodLst(0)
	Return Nothing

End Function

Private Sub ExtDrw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtDrw.Click
'ExtDrw_Click - Draw Extents

	ExtProcess("D")

End Sub

Private Sub ExtSho_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtSho.Click
'ExtSho_Click - Show Extents

	ExtProcess("S")

End Sub

Private Sub ExtZom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtZom.Click
'ExtZom_Click - Zoom to Extents

	ExtProcess("Z")

End Sub

Private Sub FilLst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FilLst.Click
'FilLst_Click - Fill Data Grids Upon File Selection

	'Fill Data Grids
	If IsInit = False Then
		If FilLst.Rows.Count > 0 Then
			If IsNothing(FilLst.CurrentCell) = False Then

				'Declarations
				Dim FilSel As String
				Dim FilNam As String

				'File Name
				FilSel = CStr(FilLst.Item(0, FilLst.CurrentCell.RowIndex).Value)
				' Column 0 holds the file name only; the folder comes from CurPth.
				FilNam = CurPth & "\" & FilSel

				'Read Binary Data
				If IO.File.Exists(FilNam) Then
					Preview(FilNam)
				End If

			End If
		End If
	End If

End Sub

Private Sub FileListFill()
'FileListFill - Fills the List of Surface Files

	'Fill the List View
	If IsInit = False Then
		' IsInit stays True while rows are added, so grid events raised during the fill are
		' ignored by FilLst_Click.
		'Clear the List
		FilLst.Rows.Clear()

		If IO.Directory.Exists(CurPth) = True Then

			'Declarations
			Dim Nam As String
			Dim Typ As String
			Dim Siz As String
			Dim [Mod] As String

			'Declarations
			Dim FilInf As New IO.DirectoryInfo(CurPth)
			Dim FilHdr As New List(Of String)

			'Construct List
			FilHdr.AddRange(ExtString(GrdImportFilters()).Split(CChar(";")))
			FilHdr.AddRange(ExtString(TinImportFilters()).Split(CChar(";")))

			'Initialize
			IsInit = True

			'Add Directory Scan
			For Each FilCur As IO.FileInfo In FilInf.GetFiles("*.*")
				' Filter entries have the form "*.ext". The comparison is exact, including letter
				' case.
				If FilHdr.Contains("*" & FilCur.Extension) Then

					'Information
					Nam = FilCur.Name
					' Bytes are shown in whole kilobytes; 3,145,728 bytes shows as "3,072 kb".
					Siz = Format(FileLen(FilCur.FullName) / 1024, "###,###,##0") & " kb"
					[Mod] = CStr(FilCur.LastWriteTime)
					Typ = SurImpFmtDesc(FilCur.Extension)

					FilLst.Rows.Add(Nam, Siz, [Mod], Typ)

				End If
			Next FilCur

			'Finished
			IsInit = False

		End If
	End If

End Sub

Private Sub Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Help.Click
'Help_Click - Show Help File

	ShowHelp(ActEdt, ObjKey)

End Sub

Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
'MainForm_FormClosing - Form Closing Event

	If CurPth <> "Root" And InStr(CurPth, "\") > 0 Then
		' Only a path containing a backslash is saved, so the "Root" node is never stored as the
		' working folder.
		RegPutValue("TaltaZa", ObjKey, "WrkPth", CurPth)
	End If

	'Save Control State Information
	RegPutValue("TaltaZa", ObjKey, "HdrOnl", HdrOnl.Checked)
	RegPutValue("TaltaZa", ObjKey, "SplCon", SplCon.Panel1.Width)

End Sub

Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
'MainForm_Load - Dialog Launch Event

	'Set Dark
	If DarkTheme(ActEdt()) = True Then
        SetDark(Me, AppUseBlu)
	End If

	'Check Debugger
	If Debugger.IsAttached = False Then
		Me.Text = "TaltaZa " & Me.Text
	End If

	'Initialize Form Components
	WrkPth = CStr(RegGetValue("TaltaZa", ObjKey, "WrkPth", CurDir()))
	' Falls back to the designer width of the left panel.
	SplCon.SplitterDistance = CInt(RegGetValue("TaltaZa", ObjKey, "SplCon", SplCon.Panel1.Width))

	'Set the Current Folder
	CurPth = WrkPth

	'Initialize Form Components
	DirTreInit()
	DirTreSet(CurPth)

	'Select the Current Folder Node
	Dim DirFnd() As TreeNode = DirTre.Nodes.Find(CurPth, True)
	If DirFnd.Length > 0 Then
		DirTre.SelectedNode = DirFnd(0)
		' Takes the path back from the node key, so CurPth has the same form as the tree keys.
		CurPth = DirTre.SelectedNode.Name
	End If

	'Fill lists of Files
	FileListFill()

	'Unselect the File
	FilLst.CurrentCell = Nothing

	'Finished Executing Event
	IsInit = False

	'Set Initial Focus
	Cancel.Focus()

End Sub

Private Sub TbrCpy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrCpy.Click
'TbrCpy_Click - Copy Data to Clipboard

	SupExtDataGrid.SendToClipboard(ResGrd)

End Sub

Private Sub TbrSav_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrSav.Click
'TbrSav_Click - Save Data as CSV

	SendToFile(ResGrd)

End Sub

Private Sub TbrPrt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrPrt.Click
'TbrPrt_Click - Save Data to Browser

	'Browse the Data
	SupExtDataGrid.SendToBrowser(ResGrd)

End Sub

Private Sub TbrTbl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrTbl.Click
'TbrTbl_Click - Save Data to Table

	'Assign the Current File Name
	If IsNothing(FilLst.CurrentCell) = False Then
		' Gives the table the full file path with forward slashes, e.g. "C:\Data\a.grd" becomes
		' "C:/Data/a.grd".
		ResGrd.Tag = (CurPth & "\" & FilLst.Item(0, FilLst.CurrentCell.RowIndex).Value).Replace("\", "/")
	End If

	'Send to Table
	SendToTable(ResGrd)

End Sub

Private Sub TbrExl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrExl.Click
'TbrExl_Click - Save Data to Table Excel

	SupExtDataGrid.SendToExcel(ResGrd, False)

End Sub

Private Sub TbrWrd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TbrWrd.Click
'TbrWrd_Click - Save Data to Table Word

	SupExtDataGrid.SendToWord(ResGrd, False)

End Sub

Private Sub ExtProcess(ByVal ProCmd As String)
'ExtProcess - Process Extents Command

	'Declarations
	Dim LLPnt As Point3d = MinPnt
	Dim URPnt As Point3d = MaxPnt

	Select Case ProCmd

		Case "D" 'Draw Extents

			'Draw Polygon Depicting the Coordinate Extents
			Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction()

				'Declarations
				Dim ActBlk As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
				Dim ActPly As New Polyline(4)

				'Set Polyline Properties
				ActPly.SetDatabaseDefaults()
				' Colour 256 is ByLayer.
				ActPly.ColorIndex = 256
				ActPly.Closed = True
				' Vertices run LL, UL, UR, LR; Closed supplies the edge back to LL.
				ActPly.AddVertexAt(0, New Point2d(LLPnt.X, LLPnt.Y), 0, 0, 0)
				ActPly.AddVertexAt(1, New Point2d(LLPnt.X, URPnt.Y), 0, 0, 0)
				ActPly.AddVertexAt(2, New Point2d(URPnt.X, URPnt.Y), 0, 0, 0)
				ActPly.AddVertexAt(3, New Point2d(URPnt.X, LLPnt.Y), 0, 0, 0)

				'Append Entity and Commit
				ActBlk.AppendEntity(ActPly)
				ActTrn.AddNewlyCreatedDBObject(ActPly, True)
				ActTrn.Commit()

			End Using

		Case "S" 'Show Extents

			'Draw Temporary Extents
			GrDraw(New Point3d(LLPnt.X, LLPnt.Y, 0), New Point3d(LLPnt.X, URPnt.Y, 0), 1, True)
			GrDraw(New Point3d(LLPnt.X, URPnt.Y, 0), New Point3d(URPnt.X, URPnt.Y, 0), 1, True)
			GrDraw(New Point3d(URPnt.X, URPnt.Y, 0), New Point3d(URPnt.X, LLPnt.Y, 0), 1, True)
			GrDraw(New Point3d(URPnt.X, LLPnt.Y, 0), New Point3d(LLPnt.X, LLPnt.Y, 0), 1, True)

			'Update Screen
			ActEdt.UpdateScreen()

		Case "Z" 'Zoom to Extents

			'Zoom Window
			ZoomWindow(ActEdt, LLPnt, URPnt, 0.1F)

	End Select

	'Redraw
	DoEvents()

End Sub

#End Region

#Region "Preview Methods"

''' <summary>
''' Shows the header fields of a grid or TIN file in ResGrd. The surface type is set from the
''' extension even when the read fails.
''' </summary>
Private Sub Preview(ByVal FilNam As String)
'Preview - Reads a Surface File

	'Clear the Data Grid Contents
	ResGrd.Rows.Clear()

	'Set the Current File Name
	CurFil = FilNam
	' Resets the title so a failed read does not keep showing the previous file's name.
	DatFrm.Text = "File Data"

	'Set the Surface Type
	Dim FilExt As String = IO.Path.GetExtension(FilNam)

	' Grid filters are tested first, so an extension listed in both filter sets is read as a grid.
	If ExtString(GrdImportFilters()).Contains(FilExt) Then

		'Set the Surface Type to Grid
		TypGrd.Checked = True

		'Load Grid Surface
		If ReadGridFile(FilNam, GrdHed, GrdDat, HdrOnl.Checked) Then

			'Surface File Name
			DatFrm.Text = IO.Path.GetFileName(FilNam)

			'Set Null Value (Annoying)
			If GrdHed.NulVal > 0.0 Then
				' Any positive null value is replaced by -32767 in the header held in memory; the
				' file is not written.
				GrdHed.NulVal = -32767
			End If

			'Set LLUR Point
			MinPnt = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
			MaxPnt = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)

			'Clear the Results Grid Contents
			ResGrd.Rows.Clear()

			'Add New Rows
			ResGrd.Rows.Add("LLX:", Format(GrdHed.EasMin, "0.0000"))
			ResGrd.Rows.Add("LLY:", Format(GrdHed.NorMin, "0.0000"))
			ResGrd.Rows.Add("URX:", Format(GrdHed.EasMax, "0.0000"))
			ResGrd.Rows.Add("URY:", Format(GrdHed.NorMax, "0.0000"))
			ResGrd.Rows.Add("MinElv:", Format(GrdHed.ElvMin, "0.0000"))
			ResGrd.Rows.Add("MaxElv:", Format(GrdHed.ElvMax, "0.0000"))
			ResGrd.Rows.Add("Rows:", Format(GrdHed.NumRow, "0"))
			ResGrd.Rows.Add("Cols:", Format(GrdHed.NumCol, "0"))
			ResGrd.Rows.Add("CelWid:", Format(GrdHed.CelWid, "0.0000"))
			ResGrd.Rows.Add("CelHgt:", Format(GrdHed.CelHgt, "0.0000"))
			ResGrd.Rows.Add("Rotate:", Format(GrdHed.Rotate, "0.0000"))
			ResGrd.Rows.Add("Null:", Format(GrdHed.NulVal, ""))
			ResGrd.Rows.Add("Desc:", GrdHed.DesStr)
			ResGrd.Rows.Add("ProjCode:", Format(GrdHed.PrjCod, "0"))
			ResGrd.Rows.Add("Creator:", GrdHed.CreNam)
			ResGrd.Rows.Add("Created:", Format(GrdHed.DatTim, ""))

		End If

	ElseIf ExtString(TinImportFilters()).Contains(FilExt) Then

		'Set the Surface Type to TIN
		TypTin.Checked = True

		'Load TIN Surface
		If ReadTinFile(FilNam, TinHed, TinEdg, TinLnk, TinPts, HdrOnl.Checked) Then

			'Surface File Name
			DatFrm.Text = IO.Path.GetFileName(FilNam)

			'Set LLUR Point
			MinPnt = New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin)
			MaxPnt = New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax)

			'Clear the Results Grid Contents
			ResGrd.Rows.Clear()

			'Add New Rows
			ResGrd.Rows.Add("LLX:", Format(TinHed.EasMin, "0.0000"))
			ResGrd.Rows.Add("LLY:", Format(TinHed.NorMin, "0.0000"))
			ResGrd.Rows.Add("URX:", Format(TinHed.EasMax, "0.0000"))
			ResGrd.Rows.Add("URY:", Format(TinHed.NorMax, "0.0000"))
			ResGrd.Rows.Add("MinElv:", Format(TinHed.ElvMin, "0.0000"))
			ResGrd.Rows.Add("MaxElv:", Format(TinHed.ElvMax, "0.0000"))
			ResGrd.Rows.Add("Edges:", Format(TinHed.NumEdg, "0"))
			ResGrd.Rows.Add("Points:", Format(TinHed.NumPts, "0"))
			ResGrd.Rows.Add("Triangles:", Format(TinHed.NumTri, "0"))
			ResGrd.Rows.Add("Desc:", TinHed.DesStr)
			ResGrd.Rows.Add("ProjCode:", Format(TinHed.PrjCod, "0"))
			ResGrd.Rows.Add("Creator:", TinHed.CreNam)
			ResGrd.Rows.Add("Created:", Format(TinHed.DatTim, ""))

		End If

	End If

	'Unselect the Data Grid
	ResGrd.CurrentCell = Nothing

End Sub

#End Region

End Class
