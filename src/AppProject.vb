' Shows the current drawing's project data as a tree of alignments, pipe networks, points and
' surfaces, and offers context-menu commands on points and surfaces. On load it subscribes to
' document-manager and system-variable events, and every document activation rebuilds the tree
' with one "." placeholder under each root. A root's real children are read from the drawing only
' when it is expanded, inside a document lock and transaction. Point nodes are keyed by block
' handle strings and surface nodes by surface name, and the menu handlers resolve the selected
' node through those keys. Changes to USERS4 reload the point or surface branches, or rebuild the
' tree.
Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports Application = IntelliCAD.ApplicationServices.Core.Application

Public Class AppProject

#Region " Interface methods "

    ''' <summary>
    ''' Stays True until MainForm_Load finishes, so AfterExpand ignores expansions fired while the
    ''' first tree is being built.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Key passed to ActEdt.ShowHelp to pick this panel's help topic.
    ''' </summary>
    Dim ObjKey As String = "DwgPrjTre"

    Private Sub MainForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Restyles the panel through SetDark only when the editor reports a dark theme.
        If ActEdt.DarkTheme Then
            Call SetDark(Me, AppUseBlu)
        End If

        ' The product prefix is added to the title only when no debugger is attached.
        If Not Debugger.IsAttached Then
            Me.Text = "MapWorks " & Me.Text
        End If

        ' These subscriptions keep the tree and the panel's enabled state in step with whichever
        ' drawing is current.
        AddHandler Application.DocumentManager.DocumentBecameCurrent, AddressOf DocActivated
        AddHandler Application.DocumentManager.DocumentToBeDestroyed, AddressOf DocToBeDestroyed
        AddHandler Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        AddHandler Application.SystemVariableChanged, AddressOf SysVarChanged

        ' Builds the tree for the drawing that is already current, since no activation event fires
        ' for it. IsInit is cleared only afterwards, so branch loading starts with the user's
        ' first expansion.
        Call DocActivated(Nothing, Nothing)
        IsInit = False

    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

#End Region

#Region " ToolStrip methods "

#End Region

#Region " Project Tree methods "

    ''' <summary>
    ''' Fields that TreeResetAll replaces with the new root nodes on every reset; TreeAddBranch and
    ''' SysVarReact use them to reach the current roots.
    ''' </summary>
    Dim TopNod As New Windows.Forms.TreeNode
    Dim AliNod As New Windows.Forms.TreeNode
    Dim PipNod As New Windows.Forms.TreeNode
    Dim PntNod As New Windows.Forms.TreeNode
    Dim SurNod As New Windows.Forms.TreeNode

    ''' <summary>
    ''' Every expansion after load reloads the branch from the drawing, so collapsing and
    ''' re-expanding a root refreshes it.
    ''' </summary>
    Private Sub PrjTre_AfterExpand(sender As Object, e As TreeViewEventArgs) Handles PrjTre.AfterExpand

        ' Wait for Form initialitation !!
        If Not IsInit Then

            ' Remove the placeholder node
            If Not e.Node.FirstNode.Text = "." Then
            Else
                ' The "." child exists only until a branch is first loaded, so it is removed
                ' before the real nodes are added.
                PrjTre.Nodes.Remove(e.Node.FirstNode)
            End If

            ' Add the actual ProjectTree nodes
            Call TreeAddBranch(e.Node)
        End If
    End Sub

    Private Sub TbrHlp_Click(sender As Object, e As EventArgs) Handles TbrHlp.Click

        ' Show the help files
        ActEdt.ShowHelp(ObjKey)

    End Sub

    ''' <summary>
    ''' Manual refresh: drops all loaded branches and returns the tree to its placeholder state.
    ''' </summary>
    Private Sub TreRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreRef.Click

        Call TreeResetAll()

    End Sub

    ''' <summary>
    ''' Switching drawings rebuilds the tree; branches reload lazily when they are expanded again.
    ''' </summary>
    Private Sub DocActivated(ByVal sender As Object, _
                             ByVal e As IntelliCAD.ApplicationServices.DocumentCollectionEventArgs)

        Call TreeResetAll()
    End Sub

    Private Sub DocCreated(ByVal sender As Object, _
                        ByVal e As IntelliCAD.ApplicationServices.DocumentCollectionEventArgs)

        ' enable the control and its children
        Me.Enabled = True
    End Sub

    Private Sub DocCommandEnded(ByVal sender As Object, _
                                ByVal e As IntelliCAD.ApplicationServices.CommandEventArgs)

    End Sub

    ''' <summary>
    ''' A count of 1 means the drawing being closed is the last open one, so the panel stays
    ''' disabled until DocCreated re-enables it.
    ''' </summary>
    Private Sub DocToBeDestroyed(ByVal sender As Object, _
                                 ByVal e As IntelliCAD.ApplicationServices.DocumentCollectionEventArgs)

        ' disable the control and its children
        If Application.DocumentManager.Count = 1 Then
            Me.Enabled = False
        End If
    End Sub

    Private Sub PrjTre_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles PrjTre.NodeMouseClick
        ' Clears the count left by the last branch load.
        StaLbl.Text = ""

        ' The context menu works on the clicked node
        PrjTre.SelectedNode = e.Node

        ' Root nodes are matched by name first. "SurfRoot" would also pass the image test below,
        ' because its image key "Surfaces" starts with "Surf", but "PointRoot" would not, since
        ' its key is "Points" and not "Point".
        Select Case e.Node.Name

            Case "PointRoot"
                PrjTre.ContextMenuStrip = PntMnu
                Exit Sub

            Case "SurfRoot"
                PrjTre.ContextMenuStrip = SurMnu
                Exit Sub

        End Select

        ' Child nodes pick the menu from their image: "Point" for point blocks, "SurfTin" or
        ' "SurfGrid" for surfaces. Alignment, pipe and drawing nodes get no menu.
        If e.Node.SelectedImageKey = "Point" Then
            PrjTre.ContextMenuStrip = PntMnu

        ElseIf e.Node.SelectedImageKey.StartsWith("Surf") Then
            PrjTre.ContextMenuStrip = SurMnu

        Else
            PrjTre.ContextMenuStrip = Nothing

        End If

    End Sub

    Private Sub SysVarChanged(ByVal sender As Object, ByVal e As IntelliCAD.ApplicationServices.SystemVariableChangedEventArgs)

        ' The name is upper-cased before the suffix test, so any casing of USERS4 matches. The
        ' value is then read fresh from the system variable.
        If e.Name.ToUpper.EndsWith("USERS4") Then
            Call SysVarReact(Application.GetSystemVariable("USERS4"))
        End If

    End Sub

    ''' <summary>
    ''' "All" reloads both branches, and "Points" or "Surfaces" reloads only one. Collapse then
    ''' Expand fires AfterExpand, which re-reads the drawing. Any other value, including an empty
    ''' string, rebuilds the whole tree.
    ''' </summary>
    Private Sub SysVarReact(ByVal UsrVal As String)

        Dim IsKnown As Boolean = False

        If UsrVal = "All" OrElse UsrVal = "Points" Then
            PntNod.Collapse()
            PntNod.Expand()
            IsKnown = True
        End If
        If UsrVal = "All" OrElse UsrVal = "Surfaces" Then
            SurNod.Collapse()
            SurNod.Expand()
            IsKnown = True
        End If
        If IsKnown Then
            Exit Sub
        End If

        ' Just reset the tree if USERS4 is not recognized
        Call DocActivated(Nothing, Nothing)

    End Sub

#End Region

#Region " ProjectTree in Dwg "

    ''' <summary>
    ''' The drawing node and Nothing have no branch to load. The lock and transaction cover every
    ''' database read below. BeginUpdate and EndUpdate hold off repainting while nodes are added in
    ''' bulk.
    ''' </summary>
    Private Sub TreeAddBranch(ByVal ParNod As TreeNode)

        If ParNod Is Nothing OrElse ParNod Is TopNod Then
            Exit Sub
        End If

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                PrjTre.BeginUpdate()

                ' Adding sub-nodes
                Select Case ParNod.Name

                    Case "AlignRoot"
                        StaLbl.Text = "..."
                        AliNod.Nodes.Clear()
                        ' Alignment names are sorted with GenStrings.SortNumericAlpha. Each node
                        ' is keyed by the handle string of the alignment's horizontal object.
                        Dim AliLst As List(Of String) = Alignments.GetList
                        GenStrings.SortNumericAlpha(AliLst)
                        For Each AliNam As String In AliLst
                            Dim ObjInf As Alignments.AlignInfo = Alignments.GetInfo(AliNam)
                            AliNod.Nodes.Add(ObjInf.HorOid.Handle.ToString, _
                                             AliNam, "Alignment", "Alignment")
                        Next

                        StaLbl.Text = "(" & AliNod.Nodes.Count & ") Alignments"

                    ' Nothing is loaded for pipe networks, so expanding this root only removes its
                    ' placeholder.
                    Case "PipeRoot"

                    Case "PointRoot"
                        StaLbl.Text = "..."
                        PntNod.Nodes.Clear()
                        ' Add FilterType's for PointBlocks and Tag
                        Dim RbFlt As New List(Of Teigha.DatabaseServices.TypedValue)
                        ' The selection takes every INSERT in the drawing whose block name is
                        ' MapDefault.PntSymNam.
                        RbFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.Start, "INSERT"))
                        RbFlt.Add(New Teigha.DatabaseServices.TypedValue(DxfCode.BlockName, MapDefault.PntSymNam))

                        Dim SSFltr As New IntelliCAD.EditorInput.SelectionFilter(RbFlt.ToArray)
                        Dim SSPRes As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectAll(SSFltr)
                        ' If the selection fails or finds nothing, Exit Select jumps to EndUpdate
                        ' and Commit, so the branch stays empty and the label keeps showing "...".
                        If Not SSPRes.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
                            Exit Select
                        End If

                        Dim PntLst As New List(Of String)
                        ' Groups block ids by their name text. PntLst holds each distinct name
                        ' once, so two blocks labelled "12" give one list entry with two ids and
                        ' then two nodes, both captioned "12" but with different handle keys.
                        Dim PntObj As New Dictionary(Of String, List(Of ObjectId))
                        ' MapDefault.PntAttNam is a comma-separated tag list; a value such as
                        ' "A,B" accepts tags A and B. Contains compares tags case-sensitively.
                        Dim PntAtr As New List(Of String)(MapDefault.PntAttNam.Split(","c))

                        For Each fRbId As ObjectId In New List(Of ObjectId)(SSPRes.Value.GetObjectIds)

                            Dim PntBlk As BlockReference = fRbId.GetObject(OpenMode.ForRead)
                            If PntBlk.AttributeCollection.Count > 0 Then
                                For Each fAtId As ObjectId In PntBlk.AttributeCollection
                                    Dim AttRef As AttributeReference = fAtId.GetObject(OpenMode.ForRead)
                                    If PntAtr.Contains(AttRef.Tag) Then
                                        ' Point blocks sharing the same name text are kept
                                        ' together under that name, so each still gets a node.
                                        If Not PntObj.ContainsKey(AttRef.TextString) Then
                                            PntLst.Add(AttRef.TextString)
                                            PntObj.Add(AttRef.TextString, New List(Of ObjectId))
                                        End If
                                        PntObj.Item(AttRef.TextString).Add(PntBlk.ObjectId)
                                        ' Only the first attribute with an accepted tag names the
                                        ' block. Blocks without attributes or without a matching
                                        ' tag get no node.
                                        Exit For
                                    End If
                                Next

                            End If
                        Next

                        GenStrings.SortNumericAlpha(PntLst)

                        For Each PntNam As String In PntLst
                            For Each PntOid As ObjectId In PntObj.Item(PntNam)
                                ' The handle string becomes the node key, which the point menu
                                ' handlers pass to ObjMix2Oid to get back the block id.
                                PntNod.Nodes.Add(PntOid.Handle.ToString, _
                                                 PntNam, "Point", "Point")
                            Next
                        Next

                        StaLbl.Text = "(" & PntNod.Nodes.Count & ") Points"

                    Case "SurfRoot"
                        StaLbl.Text = "..."
                        SurNod.Nodes.Clear()
                        For Each fent As KeyValuePair(Of String, String) In Surfaces.GetNameDict()
                            ' A type of "TIN" gets the SurfTin image and any other type gets
                            ' SurfGrid. Both images start with "Surf", which is what
                            ' NodeMouseClick tests for.
                            Dim ImaKey As String = CStr(IIf(fent.Value = "TIN", "SurfTin", "SurfGrid"))
                            SurNod.Nodes.Add(fent.Key, fent.Key, ImaKey, ImaKey)
                        Next

                        StaLbl.Text = "(" & SurNod.Nodes.Count & ") Surfaces"

                    Case Else

                End Select

                PrjTre.EndUpdate()
                ' Nothing was changed, but the transaction is committed rather than left to abort
                ' on disposal.
                fTrn.Commit()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Root keys "AlignRoot", "PipeRoot", "PointRoot" and "SurfRoot" are the names that
    ''' TreeAddBranch and NodeMouseClick switch on.
    ''' </summary>
    Private Sub TreeResetAll()

        PrjTre.Nodes.Clear()
        TopNod = PrjTre.Nodes.Add("Drawing", "Drawing", "Drawing", "Drawing")
        AliNod = TopNod.Nodes.Add("AlignRoot", "Alignments", "Alignments", "Alignments")
        PipNod = TopNod.Nodes.Add("PipeRoot", "PipeNetworks", "PipeNetworks", "PipeNetworks")
        PntNod = TopNod.Nodes.Add("PointRoot", "Points", "Points", "Points")
        SurNod = TopNod.Nodes.Add("SurfRoot", "Surfaces", "Surfaces", "Surfaces")

        ' Add placeholders to give some + on the first level
        AliNod.Nodes.Add(".")
        PipNod.Nodes.Add(".")
        PntNod.Nodes.Add(".")
        SurNod.Nodes.Add(".")

        ' Shows the four roots. Their "." children stay in place until each root is expanded after
        ' load.
        TopNod.Expand()

    End Sub

#End Region

#Region " PNT context methods "

    Private Sub PntLst_Click(sender As Object, e As EventArgs) Handles PntLst.Click

        ' The selected node's key is the handle string set in TreeAddBranch. Only a valid id is
        ' opened.
        Dim SeLoid As Teigha.DatabaseServices.ObjectId = ObjMix2Oid(PrjTre.SelectedNode.Name)
        If SeLoid.IsValid Then

            Using fLck As DocumentLock = ActDoc().LockDocument
                Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                    ' The survey record built from the block is shown through its ToString text.
                    MsgBox(Points.Block2Survey(SeLoid.GetObject(OpenMode.ForRead)).ToString)

                    fTrn.Commit()
                End Using
            End Using

        End If

    End Sub

    Private Sub PntZom_Click(sender As Object, e As EventArgs) Handles PntZom.Click

        Dim SeLoid As Teigha.DatabaseServices.ObjectId = ObjMix2Oid(PrjTre.SelectedNode.Name)
        If SeLoid.IsValid Then

            Using fLck As DocumentLock = ActDoc().LockDocument
                Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                    Dim SeBref As BlockReference = SeLoid.GetObject(OpenMode.ForRead)
                    ' Centres the view on the block's insertion point.
                    ActEdt.ZoomCenter(SeBref.Position, 0)

                    fTrn.Commit()
                End Using
            End Using

        End If

    End Sub

#End Region

#Region " SUR context methods "


#End Region

#Region " SUR context menu methods "

    Private Sub SurClr_Click(sender As Object, e As EventArgs) Handles SurClr.Click

        ' A surface node's text is the surface name, which is also the name of its geometry block
        ' and the prefix of its layers.
        Dim ObjNam As String = PrjTre.SelectedNode.Text

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                ' A surface's graphics are the contents of the geometry block named after it
                ' (DoDrawables); its references stay in the drawing.
                EmptyContents(BlockRecByName(ActDbs, ObjNam, OpenMode.ForWrite))

                ' The block contents were changed, so the commit is what keeps the change.
                fTrn.Commit()
            End Using
        End Using

    End Sub

    Private Sub SurCon_Click(sender As Object, e As EventArgs) Handles SurCon.Click

        Dim ObjNam As String = PrjTre.SelectedNode.Text

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                ' The contours are added to the surface's geometry block at the levels and on the
                ' layers DoDrawables uses: every SurDrwInt over the surface's elevations, major
                ' every five intervals.
                Dim BlkRec As BlockTableRecord = BlockRecByName(ActDbs, ObjNam, OpenMode.ForWrite)
                Dim SurExt As Teigha.DatabaseServices.Extents3d = Surfaces.Extents(ObjNam)
                Dim ConInt As Single = MapDefault.SurDrwInt
                Dim MajLyr As ObjectId = LayerAdd(ActDbs, ObjNam & "_CONTMAJ", 5)
                Dim MinLyr As ObjectId = LayerAdd(ActDbs, ObjNam & "_CONTMIN", 8)
                ' The loop runs from the lowest to the highest elevation, each passed to
                ' GenDouble.RoundBy with the interval negated and positive. Each level may yield
                ' several open or closed point lists.
                For CotVal As Double = GenDouble.RoundBy(SurExt.MinPoint.Z, -ConInt) To GenDouble.RoundBy(SurExt.MaxPoint.Z, +ConInt) Step ConInt
                    For Each PntLst As List(Of Teigha.Geometry.Point3d) In Surfaces.Contours(ObjNam, CotVal)
                        ' Rounding to three decimals removes step drift before the Mod test. With
                        ' an interval of 0.5, major lines fall every 2.5, so 102.5 Mod 2.5 = 0
                        ' goes on the major layer and 103.0 Mod 2.5 = 0.5 goes on the minor one.
                        BlkRec.AddLwPolyline(PntLst).LayerId = IIf(Math.Abs(Math.Round(CotVal, 3) Mod (ConInt * 5)) < 0.0001, MajLyr, MinLyr)
                    Next
                Next

                fTrn.Commit()
            End Using
        End Using

    End Sub

    Private Sub SurTri_Click(sender As Object, e As EventArgs) Handles SurTri.Click

        Dim ObjNam As String = PrjTre.SelectedNode.Text

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                ' The TIN's triangles are added to the surface's geometry block as faces on the
                ' layer DoDrawables uses. Extents loads the surface that GetTriangles reads.
                Dim BlkRec As BlockTableRecord = BlockRecByName(ActDbs, ObjNam, OpenMode.ForWrite)
                Dim TriLyr As ObjectId = LayerAdd(ActDbs, ObjNam & "_TRIANGLES", 9)
                Surfaces.Extents(ObjNam)
                For Each TriEnt As Triangle In Surfaces.GetTriangles(ObjNam)
                    ' Passing PointC twice as the fourth corner makes each four-corner face draw
                    ' as a triangle.
                    BlkRec.AddFace(TriEnt.PointA, TriEnt.PointB, TriEnt.PointC, TriEnt.PointC).LayerId = TriLyr
                Next

                fTrn.Commit()
            End Using
        End Using

    End Sub

    Private Sub SurLst_Click(sender As Object, e As EventArgs) Handles SurLst.Click

        Dim ObjNam As String = PrjTre.SelectedNode.Text

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                ' Builds the surface statistics as name/value pairs, using the id looked up from
                ' the surface name.
                Dim SurInf As Dictionary(Of String, String) = Surfaces.GetStatDict(Surfaces.GetObjectId(ObjNam))

                ' A temporary grid is filled from the dictionary so PromptOutput can print it. It
                ' is disposed once output is done.
                Using GrdEpt As New DataGridView
                    GenDataGrid.FillFromDictionary(GrdEpt, SurInf)
                    GrdEpt.PromptOutput()
                End Using

                fTrn.Commit()
            End Using
        End Using

    End Sub

    Private Sub SurZom_Click(sender As Object, e As EventArgs) Handles SurZom.Click

        Dim ObjNam As String = PrjTre.SelectedNode.Text

        Using fLck As DocumentLock = ActDoc().LockDocument
            Using fTrn As Transaction = ActDbs().TransactionManager.StartTransaction

                Dim SurExt As Teigha.DatabaseServices.Extents3d = Surfaces.Extents(ObjNam)
                ' Zooms only when the surface has valid extents.
                If SurExt.IsValid Then
                    ActEdt.ZoomWindow(SurExt.MinPoint, SurExt.MaxPoint, 0.05F)
                End If

                fTrn.Commit()
            End Using
        End Using

    End Sub

#End Region

End Class
