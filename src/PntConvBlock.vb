' Turns selected block inserts into survey points. BlkSel_Click builds a selection filter from the
' chosen block names and stores the picked ids in OidLst. Accept_Click then walks those ids inside
' one transaction. Each point's name, description and elevation come from attributes whose tags
' appear in the comma-separated tag boxes, or, for blocks without attributes, from the leaders and
' text inside the block definition. Points with a valid location are audited and posted to the
' chosen point group, and the source inserts can be erased afterwards. Form settings are restored
' from the registry on load and saved on close.
Imports System.Collections.Generic
Imports IntelliCAD.ApplicationServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class PntConvBlock

    ''' <summary>
    ''' Replaced on each successful BlkSel selection; Accept is enabled only when it holds at least
    ''' one id.
    ''' </summary>
    Dim OidLst As New List(Of ObjectId)
    ''' <summary>
    ''' Serves both as the registry key for this form's settings and as the help topic key.
    ''' </summary>
    Dim ObjKey As String = "PntCnvBlk"

    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click

        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction

            Dim ItmLst As New List(Of SurveyPoint)
            Dim Tbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
            Dim BtrRcd As BlockTableRecord
            Dim Ent As Entity

            ProgressInit(ActEdt, "Processing:", OidLst.Count)

            For Each Oid As ObjectId In OidLst

                Dim Bref As BlockReference = Oid.GetObject(OpenMode.ForWrite, False, True)
                ' Kept as the point name when no attribute or text supplies one.
                Dim RawPoint As String = "<Auto>"
                Dim Location As Point3d = Bref.Position
                Dim RawDescription As String = ""

                If Bref.AttributeCollection.Count > 0 Then

                    Dim AttTagCol As AttributeCollection = Bref.AttributeCollection
                    For Each AttId As ObjectId In AttTagCol
                        Dim ArefObj As AttributeReference = tr.GetObject(AttId, OpenMode.ForRead)
                        Dim FndTag As String = ArefObj.Tag
                        Dim FndVal As String = ArefObj.TextString

                        ' Matching is a case-insensitive substring test against the whole tag box,
                        ' so tag "NO" also matches a box holding "PNTNO". The boxes are tried in
                        ' order (point, then description, then elevation), so a tag found in
                        ' several boxes is used only for the first.
                        If BlkPnt.Text.ToUpper.Contains(FndTag.ToUpper) Then
                            RawPoint = FndVal
                        ElseIf BlkDes.Text.ToUpper.Contains(FndTag.ToUpper) Then
                            RawDescription = FndVal
                        ElseIf BlkElv.Text.Equals("*") OrElse BlkElv.Text.ToUpper.Contains(FndTag.ToUpper) Then
                            If BlkObt.Checked Then
                                ' Elevation is taken only when BlkObt is checked. The value is
                                ' stripped by StripAlpha and StripSpecial (keeping "."), and is
                                ' ignored unless the result is numeric.
                                FndVal = GenStrings.StripSpecial(GenStrings.StripAlpha(FndVal), ".")
                                If IsNumeric(FndVal) Then
                                    SupExtPoint3d.SetElevAbsolute(Location, Val(FndVal))
                                End If
                            End If
                        End If

                    Next

                Else

                    ' With no attributes, the block definition named by the insert is scanned
                    ' instead, and each entity can change the location, name or description.
                    BtrRcd = Tbl(Bref.Name).GetObject(OpenMode.ForRead)
                    For Each Oidx As ObjectId In BtrRcd
                        Ent = tr.GetObject(Oidx, OpenMode.ForRead)

                        If TypeOf Ent Is Leader Then

                            ' A leader moves the location only when BlkPos starts with "Leader". A
                            ' leader start point at Z 0 keeps the current Z, so an elevation found
                            ' earlier is not lost.
                            If BlkPos.Text.StartsWith("Leader") Then
                                Dim CurLdr As Leader = Ent
                                If CurLdr.StartPoint.Z.Equals(0.0) Then
                                    Location = New Point3d(CurLdr.StartPoint.X, CurLdr.StartPoint.Y, Location.Z)
                                Else
                                    Location = CurLdr.StartPoint
                                End If
                            End If

                        ElseIf SupExtEntity.HasText(Ent) Then

                            Dim FndVal As String = SupExtEntity.GetText(Ent, True)
                            ' Text starting with "N=" or "E=" is skipped. Otherwise the stripped
                            ' value is classified: "12.45" (numeric with a dot) becomes the
                            ' elevation, "105" (numeric, no dot) the point name, and anything else
                            ' the description. A later text overwrites an earlier one of the same
                            ' kind.
                            If Not FndVal.Trim.StartsWith("N=") AndAlso Not FndVal.Trim.StartsWith("E=") Then
                                FndVal = GenStrings.StripNonNumber(FndVal, True)
                                If IsNumeric(FndVal) Then
                                    If FndVal.Contains(".") Then
                                        SupExtPoint3d.SetElevAbsolute(Location, GenStrings.ToDouble(FndVal))
                                    Else
                                        RawPoint = FndVal
                                    End If
                                Else
                                    RawDescription = FndVal
                                End If
                            End If

                        End If
                    Next

                End If

                ' Inserts whose location fails IsValid produce no point, but the progress bar
                ' still advances for them.
                If SupExtPoint3d.IsValid(Location) Then
                    Dim CurPnt As New SurveyPoint
                    CurPnt.Point = RawPoint
                    CurPnt.Location = Location
                    CurPnt.Layer = Bref.Layer
                    CurPnt.RawDescription = RawDescription
                    ItmLst.Add(CurPnt)
                End If

                ProgressBump(ActEdt)

            Next

            ProgressStop(ActEdt)

            ' Erasing happens only after every insert has been read, so no reads touch erased
            ' objects.
            If BlkDel.Checked Then
                For Each Oid As ObjectId In OidLst
                    Dim Bref As BlockReference = Oid.GetObject(OpenMode.ForWrite, False, True)
                    ' SRVPNO1 inserts are not erased directly. Each owning group whose name does
                    ' not start with "DSPG" and that holds exactly 3 entities has all its valid
                    ' members erased, then the group itself.
                    If Bref.Name.ToUpper = "SRVPNO1" Then
                        Dim GrpOids As List(Of ObjectId) = SupExtGroup.GroupOwnerIds(Oid)
                        For Each GrpOid As ObjectId In GrpOids
                            Dim CurGrp As Group = GrpOid.GetObject(OpenMode.ForWrite)
                            If Not CurGrp.Name.StartsWith("DSPG") And CurGrp.NumEntities = 3 Then
                                For Each EntOid As ObjectId In SupExtGroup.ObjectIds(CurGrp)
                                    If EntOid.IsValid Then
                                        Dim CurEnt As Entity = EntOid.GetObject(OpenMode.ForWrite, False, True)
                                        CurEnt.Erase()
                                    End If
                                Next
                                CurGrp.Erase()
                            End If
                        Next
                    Else
                        Bref.Erase()
                    End If
                Next
            End If

            ' DoEvents lets the status line repaint before the audit and posting.
            EchoString(ActEdt, "DS> Posting Points to Drawing ... ", False)
            GenSystem.DoEvents()
            PointList.Audit(ItmLst)
            ' Points go into the group named in PntGrp, and everything is committed together only
            ' after posting succeeds.
            Points.Add(ItmLst, False, PntGrp.Text)
            EchoString(ActEdt, "DS> Posting Points to Drawing ... Done.", True)
            GenSystem.DoEvents()

            tr.Commit()

        End Using

        ' The form closes after the commit, which fires FormClosing and saves the settings.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each pick button appends a picked attribute tag to its own tag box through BlockSuppPick.
    ''' </summary>
    Private Sub BlkPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkPar.Click
        BlockSuppPick(BlkPnt)
    End Sub

    Private Sub BlkEar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkEar.Click
        BlockSuppPick(BlkElv)
    End Sub

    Private Sub BlkDar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkDar.Click
        BlockSuppPick(BlkDes)
    End Sub

    ''' <summary>
    ''' Copies the picked insert's block name into BlkLst so the next selection filters on that
    ''' block.
    ''' </summary>
    Private Sub BlkPik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkPik.Click
        Dim EntOpt As New IntelliCAD.EditorInput.PromptEntityOptions(vbLf & "DS> Example Insert: ")
        EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        EntOpt.AddAllowedClass(GetType(BlockReference), True)
        Dim EntRes As PromptEntityResult = ActEdt.GetEntity(EntOpt)
        If EntRes.Status = PromptStatus.OK Then
            Dim EntOid As ObjectId = EntRes.ObjectId
            Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim CurBlk As BlockReference = EntOid.GetObject(OpenMode.ForRead)
                BlkLst.Text = CurBlk.Name
                tr.Commit()
            End Using
        End If
    End Sub

    Private Sub BlkSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkSel.Click
        Call FormHide(ActEdt, Me, False)
        Dim SelFilCol As New List(Of TypedValue)
        ' Filter code 0 limits the selection to inserts. Code 2 adds a block-name test, which is
        ' omitted when the single selected item is "*".
        SelFilCol.Add(New TypedValue(0, "INSERT"))
        If BlkLst.SelectedItems.Count = 1 Then
            If BlkLst.Text <> "*" Then
                SelFilCol.Add(New TypedValue(2, SupExtBlockRec.BlockNames(BlkLst.Text)))
            End If
        Else
            ' Several selected names are wrapped in a -4 "<OR" ... "OR>" pair, so an insert of any
            ' listed block passes.
            SelFilCol.Add(New TypedValue(-4, "<OR"))
            For Each ItmSel As String In BlkLst.SelectedItems
                SelFilCol.Add(New TypedValue(2, SupExtBlockRec.BlockNames(ItmSel)))
            Next
            SelFilCol.Add(New TypedValue(-4, "OR>"))
        End If
        EchoString(ActEdt, "DS> Select Blocks to process...", True)
        Dim SelFil As New SelectionFilter(SelFilCol.ToArray)
        Dim SelRes As PromptSelectionResult = ActEdt.GetSelection(SelFil)
        ' A cancelled or empty selection leaves OidLst and the Accept state unchanged.
        If SelRes.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)(SelRes.Value.GetObjectIds)
            Accept.Enabled = OidLst.Count > 0
        End If
        Call FormShow(ActEdt, Me, False)
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub

    ''' <summary>
    ''' Stores the three tag boxes, both check boxes and the BlkPos index under the MapWorks/ObjKey
    ''' registry key.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkPnt", BlkPnt.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkElv", BlkElv.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkDes", BlkDes.Text)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkObt", BlkObt.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkDel", BlkDel.Checked)
        Call GenRegistry.RegPutValue("MapWorks", ObjKey, "BlkPos", BlkPos.SelectedIndex)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then Call GenForms.SetDark(Me, AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        ' PntAttNam, PntAttElv and PntAttDes are used as defaults only until a value has been
        ' saved once.
        BlkPnt.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkPnt", PntAttNam)
        BlkElv.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkElv", PntAttElv)
        BlkDes.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkDes", PntAttDes)
        BlkObt.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkObt", False)
        BlkDel.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkDel", True)
        BlkPos.SelectedIndex = GenRegistry.RegGetValue("MapWorks", ObjKey, "BlkPos", 0)
        Using tr As Transaction = ActDbs.TransactionManager.StartTransaction
            BlkLst.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
            ' "*" is appended after the real block names and preselected, so BlkSel accepts any
            ' insert by default.
            BlkLst.Items.Add("*")
            BlkLst.Text = "*"
            Dim PntGrpLst As List(Of String) = Points.GroupNames()
            If PntGrpLst.Count > 0 Then
                PntGrp.Items.AddRange(PntGrpLst.ToArray)
                ' The first existing point group is preselected. With no groups, PntGrp stays
                ' empty.
                PntGrp.Text = PntGrp.Items(0)
            End If
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Tags are appended uppercased and the box is re-sorted. For example, "PNT" plus a picked "NO"
    ''' gives "PNT,NO", which sorts to "NO,PNT". An empty box gives ",NO", because the empty first
    ''' entry sorts first.
    ''' </summary>
    Private Sub BlockSuppPick(ByRef TxtCon As TextBox)
        Call FormHide(ActEdt, Me, False)
        Dim EntOpt As New IntelliCAD.EditorInput.PromptNestedEntityOptions(vbCrLf & "Select Attribute:")
        Dim EntRes As PromptEntityResult = ActEdt.GetNestedEntity(EntOpt)
        If EntRes.Status = PromptStatus.OK Then
            Dim EntOid As ObjectId = EntRes.ObjectId
            Using ActDbs.TransactionManager.StartTransaction
                Dim Ent As Entity = EntOid.GetObject(OpenMode.ForRead)
                If TypeOf Ent Is AttributeReference Then
                    Dim AttTag As String = CType(Ent, AttributeReference).Tag.ToUpper
                    ' Uses the same substring test as Accept_Click, so a tag already contained
                    ' anywhere in the box is not added again.
                    If Not TxtCon.Text.ToUpper.Contains(AttTag) Then
                        TxtCon.Text += "," & AttTag
                        Dim LstStr As New List(Of String)(TxtCon.Text.Split(","c))
                        LstStr.Sort()
                        TxtCon.Text = Join(LstStr.ToArray, ",")
                    End If
                End If
            End Using
        End If
        Call FormShow(ActEdt, Me, False)
    End Sub

End Class
