' A dialog that rebuilds a triangulated surface from drawing geometry the user picks: either one
' polyface or simple polygon mesh, or a set of 3D faces and 2D solids. ObjSel_Click fills the
' shared OidLst and enables Accept, so Accept_Click only runs after a successful selection.
' Accept_Click gathers vertices and index triangles, builds a header from their extents, and then
' either imports the result as a named surface through a temporary file or writes the chosen
' export file. The state of the two output checkboxes is saved to the registry on close and
' restored on load.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports System.IO

Public Class SurTinRecon
    ''' <summary>
    ''' Format option passed to WriteTinFile for file output; ExtSel_Click resets it to 0 whenever a
    ''' file is picked.
    ''' </summary>
    Private TinOpt As Integer = 0
    ''' <summary>
    ''' Object ids from the last successful selection; Nothing until then, which is why Accept
    ''' starts disabled.
    ''' </summary>
    Private OidLst As List(Of ObjectId)
    ''' <summary>
    ''' Used both as the registry subkey for saved options and as the help topic key.
    ''' </summary>
    Private ObjKey As String = "SurTinRec"

    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click
        '1) Validate Entry
        Dim ErrMsg As String = ""
        ' The surface name is checked before the file name, and only for the output mode that is
        ' checked.
        If OutSur.Checked And Not GenStrings.IsValid(SurNam.Text) Then
            ErrMsg = "No Surface Name Designated"
        ElseIf OutFil.Checked And Not GenStrings.IsValid(ExtFil.Text) Then
            ErrMsg = "No Output File Name Specified"
        End If
        ' ErrMsg stays empty when input is valid; any message aborts before geometry is read.
        If Not IsInvalid(ErrMsg) Then
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Text) : Exit Sub
        End If

        Dim TinVtxLst As New List(Of Point3d)
        Dim TinTriLst As New List(Of TinTriangle)

        '2) Collect Vertices and Triangles
        Dim StrDat As Date = Now
        ActEdt.EchoString("DS> Building TinSurface ... ", False)
        ' Gives the host a chance to show the progress text before the long collection step.
        DoEvents()

        ' A single selected object is read as a mesh; several objects are read as separate faces.
        ' A lone 3DFACE or SOLID yields no data here and ends in the "Could Not Construct TIN"
        ' message.
        If OidLst.Count = 1 Then
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim Id As ObjectId = OidLst(0)
                Dim Ent As Entity = Id.GetObject(OpenMode.ForRead)
                ' Face record indices point into TinVtxLst, so vertices must be added in the
                ' mesh's own order before faces are resolved.
                If TypeOf Ent Is PolyFaceMesh Then
                    Dim Pfin As PolyFaceMesh = Ent
                    For Each Id In Pfin
                        Ent = Trans.GetObject(Id, OpenMode.ForRead)
                        If TypeOf Ent Is PolyFaceMeshVertex Then
                            Dim Pfmv As PolyFaceMeshVertex = Ent
                            TinVtxLst.Add(Pfmv.Position)
                        ElseIf TypeOf Ent Is FaceRecord Then
                            Dim Facr As FaceRecord = Ent
                            ' Face record indices are 1-based and negative when the edge is
                            ' invisible, so Abs and -1 give a 0-based vertex index. A zero fourth
                            ' index, or a fourth equal to the first, marks a triangle. Faces with
                            ' four distinct corners are split along their 0–2 diagonal.
                            Dim TinTri As New TinTriangle
                            TinTri.Id1 = CUInt(Math.Abs(Facr.GetVertexAt(0)) - 1)
                            TinTri.Id2 = CUInt(Math.Abs(Facr.GetVertexAt(1)) - 1)
                            TinTri.Id3 = CUInt(Math.Abs(Facr.GetVertexAt(2)) - 1)
                            TinTriLst.Add(TinTri)
                            If Not (Facr.GetVertexAt(3) = 0 OrElse Math.Abs(Facr.GetVertexAt(0)) = Math.Abs(Facr.GetVertexAt(3))) Then  '4 SIDED
                                TinTri.Id1 = CUInt(Math.Abs(Facr.GetVertexAt(2)) - 1)
                                TinTri.Id2 = CUInt(Math.Abs(Facr.GetVertexAt(3)) - 1)
                                TinTri.Id3 = CUInt(Math.Abs(Facr.GetVertexAt(0)) - 1)
                                TinTriLst.Add(TinTri)
                            End If
                        End If
                    Next
                ElseIf TypeOf Ent Is PolygonMesh Then
                    Dim Pymsh As PolygonMesh = Ent
                    ' Only simple meshes are triangulated; other polygon mesh types leave both
                    ' lists empty.
                    If Pymsh.PolyMeshType = PolyMeshType.SimpleMesh Then
                        For Each Id In Pymsh
                            Ent = Trans.GetObject(Id, OpenMode.ForRead)
                            If TypeOf Ent Is PolygonMeshVertex Then
                                Dim Pmsh As PolygonMeshVertex = Ent
                                TinVtxLst.Add(Pmsh.Position)
                            End If
                        Next
                        ' Vertices are stored row by row, M rows of N, so v = N is the stride to
                        ' the next row. For N=3, M=2 the first cell gives (1,0,3) and (1,3,4), the
                        ' second (2,1,4) and (2,4,5), for 2·(M−1)·(N−1) = 4 triangles.
                        Dim j As Integer = 0 : Dim v As Integer = Pymsh.NSize : Dim m As Integer = Pymsh.MSize : Dim n As Integer = Pymsh.NSize
                        Dim TinTri As New TinTriangle
                        ' If the vertex count does not match N×M, no triangles are made and the
                        ' later count check rejects the result.
                        If TinVtxLst.Count = (n * m) Then
                            For i As Integer = 0 To m - 2
                                For k As Integer = 0 To n - 2
                                    TinTri.Id1 = j + k + 1
                                    TinTri.Id2 = j + k + 0
                                    TinTri.Id3 = j + k + 0 + v
                                    TinTriLst.Add(TinTri)
                                    TinTri.Id1 = j + k + 1
                                    TinTri.Id2 = j + k + 0 + v
                                    TinTri.Id3 = j + k + 1 + v
                                    TinTriLst.Add(TinTri)
                                Next
                                ' j always holds the index of the first vertex of row i.
                                j += v
                            Next
                        End If
                    End If
                End If
                Trans.Commit()
            End Using
        Else
            Dim VtxIdx As Integer = 0
            ' One corner list per face, kept so that faces can be mapped to indices after the
            ' shared vertex list is deduplicated.
            Dim FacVxs As New List(Of List(Of Point3d))
            Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                'Get 3d Points
                Dim FacPts As New List(Of Point3d)
                Dim FacOid As ObjectId
                Dim Pt3d As New Point3d

                For Each FacOid In OidLst
                    Dim Ent As Entity = FacOid.GetObject(OpenMode.ForRead)
                    If TypeOf Ent Is Face Then
                        Dim Fac As Face = Ent
                        FacPts = SupExtFace.UniquePoints(Fac)
                    ElseIf TypeOf Ent Is Solid Then
                        Dim Sod As Solid = Ent
                        FacPts = SupExtSolid2d.UniquePoints(Sod)
                    Else
                        ' Other entity types, such as polylines mixed into a multi-object
                        ' selection, are skipped.
                        Continue For
                    End If
                    ' Puts every face's corners in clockwise order so all triangles share one
                    ' winding.
                    If Not SupExtPoint3d.Clockwise(FacPts) Then FacPts.Reverse()

                    Pt3d = New Point3d
                    Dim TriVtxs As New List(Of Point3d)
                    For Each Pt3d In FacPts
                        ' Rounding to 6 decimals makes corners shared by neighbouring faces
                        ' compare equal, both when duplicates are purged and when they are looked
                        ' up below.
                        Pt3d = SupExtPoint3d.Rounded(Pt3d, 6)
                        Call TinVtxLst.Add(Pt3d)
                        Call TriVtxs.Add(Pt3d)
                    Next
                    Call FacVxs.Add(TriVtxs)
                Next
                Trans.Commit()
            End Using

            ' Because the face lists hold the same rounded points, each corner still has an entry
            ' in the purged list.
            Call SupExtPoint3d.PurgeDups(TinVtxLst, False)  'Need to Purge Duplicates before making TinTriSets
            Dim Cmp3D As Compare3dByXY = New Compare3dByXY
            For Each FacVxLst As List(Of Point3d) In FacVxs
                Dim VtxIdLst As New List(Of Integer)
                For Each VtxPtr As Point3d In FacVxLst
                    ' BinarySearch returns a correct index only when TinVtxLst is ordered by the
                    ' same Compare3dByXY comparison; a point it cannot find gives a negative
                    ' index.
                    VtxIdx = TinVtxLst.BinarySearch(VtxPtr, Cmp3D) : VtxIdLst.Add(VtxIdx)
                Next
                Dim TinTri As New TinTriangle
                ' Faces with 3 corners give one triangle; faces with 4 are split along the 0–2
                ' diagonal into (0,1,2) and (2,3,0). Any other count adds nothing.
                If FacVxLst.Count = 3 Then
                    TinTri.Id1 = VtxIdLst(0) : TinTri.Id2 = VtxIdLst(1) : TinTri.Id3 = VtxIdLst(2) : TinTriLst.Add(TinTri)
                ElseIf FacVxLst.Count = 4 Then
                    TinTri.Id1 = VtxIdLst(0) : TinTri.Id2 = VtxIdLst(1) : TinTri.Id3 = VtxIdLst(2) : TinTriLst.Add(TinTri)
                    TinTri.Id1 = VtxIdLst(2) : TinTri.Id2 = VtxIdLst(3) : TinTri.Id3 = VtxIdLst(0) : TinTriLst.Add(TinTri)
                End If
            Next
        End If

        ActEdt.EchoString("DS> Building TinSurface ... " & Now.Subtract(StrDat).TotalSeconds.ToString("0.0000 Seconds"), True)
        DoEvents()
        ' Requires at least 4 vertices and 2 triangles; a single triangle is rejected.
        If TinVtxLst.Count > 3 AndAlso TinTriLst.Count > 1 Then
            Dim Extnts As Extents3d = SupExtPoint3d.Extents(TinVtxLst)
            '2) TinSupport.Header
            Dim Header As New OldHeader
            Header.HdrStr = ""
            Header.HdrVer = 0
            Header.DesStr = "Built with AlreMex TIN Reconstruct" & StrDup(80, " "c)
            Header.EasMin = Extnts.MinPoint.X
            Header.NorMin = Extnts.MinPoint.Y
            Header.EasMax = Extnts.MaxPoint.X
            Header.NorMax = Extnts.MaxPoint.Y
            Header.ElvMin = Extnts.MinPoint.Z
            Header.ElvMax = Extnts.MaxPoint.Z

            '3) Create a MapSur File
            Dim TinTriArr() As TinTriangle = TinTriLst.ToArray
            Dim TinVtxArr() As Point3d = TinVtxLst.ToArray
            ' No edge data is built; only vertices and triangles are written.
            Dim TinEdgArr() As TinEdge = Nothing

            Header.NumPts = TinVtxArr.Length
            Header.NumTri = TinTriArr.Length
            ' Surface output takes precedence: if both boxes are checked, no export file is
            ' written.
            If OutSur.Checked And GenStrings.IsValid(SurNam.Text) Then
                Dim StrTim As Date = Now
                ActEdt.EchoString("DS> Creating TinSurface (" & TinVtxLst.Count.ToString("N0") & ") Points ... ", False)
                DoEvents()

                ' A fixed temporary file name is written, imported under SurNam, and then deleted.
                Dim PrvSur As String = Path.GetTempPath() & "tempfile.mst"
                WriteTinFile(PrvSur, 0, Header, TinEdgArr, TinTriArr, TinVtxArr, Nothing)
                Using Trans As Transaction = ActDbs.TransactionManager.StartTransaction
                    '[Insert] File into Drawing Database
                    If Not Surfaces.Import(PrvSur, SurNam.Text) Then
                        ActEdt.EchoString(vbNewLine & "DS> Error Importing Surface File !!!", True)
                    End If
                    Trans.Commit()
                End Using
                File.Delete(PrvSur)
                Call IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")
            ElseIf OutFil.Checked And GenStrings.IsValid(ExtFil.Text) Then
                ' The file is written straight to the user's path with the TinOpt format option.
                WriteTinFile(ExtFil.Text, TinOpt, Header, TinEdgArr, TinTriArr, TinVtxArr, Nothing)
            End If

            ' The dialog closes after either output path, including after a failed import.
            Call Close()
        Else
            MsgBox("Could Not Construct TIN", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Call Close()
    End Sub

    Private Sub ExtSel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExtSel.Click
        Dim SupDlg As New SaveFileDialog
        SupDlg.Filter = ExtFilters(TinExportFilters)
        SupDlg.Title = "Specify Target File"
        ' No overwrite confirmation is asked for, so choosing an existing file replaces it on
        ' Accept.
        SupDlg.OverwritePrompt = False
        SupDlg.DefaultExt = "mst"
        If SupDlg.ShowDialog = DialogResult.OK Then
            ExtFil.Text = SupDlg.FileName
            TinOpt = 0
        End If

    End Sub

    ''' <summary>
    ''' Saves both output choices so that the next opening of the form restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RegPutValue("MapWorks", ObjKey, "OutFil", OutFil.Checked)
        RegPutValue("MapWorks", ObjKey, "OutSur", OutSur.Checked)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then Call SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Text = "MapWorks " & Text
        ' Defaults to file output the first time. Setting Checked raises CheckedChanged when the
        ' value changes, which enables the matching inputs.
        OutFil.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutFil", True), Boolean)
        OutSur.Checked = CType(RegGetValue("MapWorks", ObjKey, "OutSur", False), Boolean)

        ' Each run offers a new default surface name built by DateTimeKey.
        SurNam.Text = DateTimeKey(Nothing)

        ' Accept stays disabled until ObjSel_Click sets OidLst.
        Accept.Enabled = False
        Cancel.Focus()
    End Sub

    Private Sub ObjSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjSel.Click
        ' The form is hidden so the user can pick objects in the drawing.
        Call FormHide(ActEdt, Me, False)

        Dim FilLst As New List(Of TypedValue)
        FilLst.Add(New TypedValue(CInt(DxfCode.Start), "3DFACE,POLYLINE,SOLID"))  'NEED TO INCLUDE SOLID SO WITH BREAKLINE IT FILLS
        Dim SelFil As New SelectionFilter(FilLst.ToArray)
        Dim Results As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        ' A cancelled selection leaves the previous OidLst, label and Accept state unchanged.
        If Results.Status = PromptStatus.OK Then
            ObjRes.Text = "(" & Results.Value.GetObjectIds.Length & ") Objects"
            OidLst = New List(Of ObjectId)(Results.Value.GetObjectIds)
            Accept.Enabled = True
        End If

        Call FormShow(ActEdt, Me, False)
    End Sub

    Private Sub OutMth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OutFil.CheckedChanged, OutSur.CheckedChanged
        ' Each input is enabled only while its output mode is checked; both modes can be active at
        ' once.
        ExtFil.Enabled = OutFil.Checked : ExtSel.Enabled = OutFil.Checked
        SurNam.Enabled = OutSur.Checked
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

End Class
