' Builds cross-section polylines along a picked path by stamping a template block's profile at
' regular stations. It can also tie the outer ends of each section to a named surface.
' MainForm_Load fills the block and surface lists and restores the last interval and grouping
' choice from the registry, and BlkLst_SelectedIndexChanged previews the chosen block once loading
' has finished. Accept_Click reads the block's polyline vertices as offset and elevation pairs,
' its MText as labels and its rays as side slopes. It then writes one 3D polyline per station plus
' one longitudinal polyline per label and per side, all in one transaction, optionally grouped
' with the path.
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenSystem

Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Imports IntelliCAD.EditorInput
Imports IntelliCAD.DatabaseServices

Imports SupExtArray
Imports SupExtBlockRec
Imports SupExtBoolean
Imports SupExtDatabase
Imports SupExtDictionary
Imports SupExtEditor
Imports SupExtCurve
Imports SupExtMath
Imports SupExtObjectId
Imports SupExtPoint3d
Imports SupExtPoint2d
Imports SupExtPntCollection
Imports SupExtSystemColor

Public Class SurTplDesign

    ''' <summary>
    ''' True until MainForm_Load has filled the lists, so the block preview handler does nothing
    ''' while the form is still being set up.
    ''' </summary>
    Dim IsInit As Boolean = True
    ''' <summary>
    ''' Registry section name for this form's saved settings and the help topic passed to ShowHelp.
    ''' </summary>
    Dim ObjKey As String = "SurTplDes"

#Region "Init Methods"

    ''' <summary>
    ''' Checks that a surface and a block are chosen, asks for the path, then does all drawing
    ''' inside one transaction and closes the form whether or not a path was picked.
    ''' </summary>
    Private Sub Accept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Accept.Click

        'Check Suface Selected
        If GenStrings.IsValid(SurNam.Text) = False Then
            MsgBox("No Surface Selected", MsgBoxStyle.Exclamation, Me.Text)

            'Check Block Selected
        ElseIf GenStrings.IsValid(BlkLst.Text) = False Then
            MsgBox("No Block Selected", MsgBoxStyle.Exclamation, Me.Text)

        Else
            Call FormHide(ActEdt, Me, False)
            Dim UsrPyo As New PromptEntityOptions(vbLf & "DS> Path Object:")
            UsrPyo.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' Only lightweight, 2D and 3D polylines are accepted as the path; the later cast of
            ' the picked entity to Curve depends on this.
            UsrPyo.AddAllowedClass(GetType(Polyline), True)
            UsrPyo.AddAllowedClass(GetType(Polyline2d), True)
            UsrPyo.AddAllowedClass(GetType(Polyline3d), True)
            Dim UsrPyr As PromptEntityResult = ActEdt.GetEntity(UsrPyo)
            If UsrPyr.Status = PromptStatus.OK Then
                Dim Ids As New List(Of ObjectId)
                ' Name of the group dictionary entry when grouping is on.
                Dim Key As String = DateTimeKey(Nothing)

                Using TD_Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim BtrMod As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
                    Dim Pyo As Entity = CType(UsrPyr.ObjectId.GetObject(OpenMode.ForRead), Entity)

                    Dim TD_Btr As BlockTableRecord = BlockRecByName(ActDbs, BlkLst.Text, OpenMode.ForRead)
                    ' Template vertices in block coordinates: X is the horizontal offset from the
                    ' path (negative left, positive right, zero on the path) and Y is the height
                    ' added to the path elevation.
                    Dim BrkPnt As New List(Of Point2d)
                    ' Each MText's text mapped to its insertion point; a label whose point matches
                    ' a template vertex collects that vertex at every station. Two MText with the
                    ' same text would make Dictionary.Add throw, so labels in the block must be
                    ' unique.
                    Dim BlkLoc As New Dictionary(Of String, Point2d)

                    ' Each ray is kept as base point and second point in block coordinates; the X
                    ' direction picks the side and the slope between the two points gives the
                    ' grade.
                    Dim crays As New List(Of KeyValuePair(Of Point2d, Point2d))

                    For Each ObjId As ObjectId In TD_Btr
                        Dim ent As Entity = CType(ObjId.GetObject(OpenMode.ForRead), Entity)
                        If TypeOf ent Is MText Then
                            Dim mtx As MText = CType(ent, MText)
                            BlkLoc.Add(mtx.Text, SupExtPoint3d.To2D(mtx.Location))
                        ElseIf TypeOf ent Is Polyline Then
                            For Each pnt As Point3d In SupExtCurve.Points(CType(ent, Polyline))
                                BrkPnt.Add(New Point2d(pnt.X, pnt.Y))
                            Next
                        ElseIf TypeOf ent Is Ray Then
                            Dim ray As Ray = CType(ent, Ray)
                            crays.Add(New KeyValuePair(Of Point2d, Point2d)(SupExtPoint3d.To2D(ray.BasePoint), SupExtPoint3d.To2D(ray.SecondPoint)))
                        End If
                    Next

                    ' A template needs at least two vertices; otherwise no sections are drawn,
                    ' though the grouping step below still runs.
                    If BrkPnt.Count > 1 Then
                        Dim TD_Crv As Curve = CType(Pyo, Curve)

                        'Create Temp Curve
                        Dim TD_TmpCrv As Curve = SupExtCurve.Flattened(TD_Crv)

                        'Get Number of Templates
                        Dim LenPyo As Double = TD_TmpCrv.Length2D
                        ' Station count is the flattened 2D length over the target interval,
                        ' rounded by CInt, and the spacing is then stretched to fit exactly; e.g.
                        ' length 105 with interval 10 gives CInt(10.5) = 10, so RevInt becomes
                        ' 10.5.
                        Dim RevQty As Integer = CInt(LenPyo / CType(TarInt.Value, Double))

                        'Refactor Revision Interval
                        Dim RevInt As Double = LenPyo / RevQty

                        ' Prefix shared by every key in dicobj; labels append their text and side
                        ' hits append LFT or RGT.
                        Dim TxtKey As String = DateTimeKey(Nothing) & "-"
                        ' Points gathered per label or side across all stations, joined into
                        ' longitudinal polylines after the station loop.
                        Dim dicobj As New Dictionary(Of String, List(Of Point3d))
                        'Init Progressor
                        ProgressInit(ActEdt, "Evaluating:", CLng(LenPyo / RevInt))
                        'Draw Template Lines
                        For dist As Double = 0 To LenPyo Step RevInt

                            ' The station is placed on the flattened copy so spacing follows plan
                            ' length, then snapped onto that copy before the heading is taken
                            ' there.
                            Dim ParPnt As Point3d = PointAtDist(TD_TmpCrv, dist, True)
                            ParPnt = TD_TmpCrv.GetClosestPointTo(ParPnt, False)
                            Dim Hdg As Double = DirectionAtPoint(TD_TmpCrv, ParPnt, 0.01)

                            ' The parameter found on the flattened curve is reused on the original
                            ' curve to recover the 3D point, so both curves must share the same
                            ' parameterisation.
                            Dim ParMid As Double = TD_TmpCrv.GetParameterAtPoint(ParPnt)
                            Dim MidPnt As Point3d = TD_Crv.GetPointAtParameter(ParMid)
                            ' Left and right perpendiculars are the heading turned by 270 and 90
                            ' in whatever angle unit PntPolar takes.
                            Dim LefAng As Double = Hdg + 270
                            Dim RgtAng As Double = Hdg + 90

                            Dim RevPnts As New List(Of Point3d)
                            For Each pnt As Point2d In BrkPnt
                                Dim pos As Point3d = Nothing
                                ' Zero offset stays on the path; other offsets run along the
                                ' perpendicular on the side given by the sign, e.g. X = -3, Y =
                                ' 0.5 gives a point 3 units left at path elevation plus 0.5.
                                If pnt.X = 0 Then
                                    pos = MidPnt
                                ElseIf pnt.X < 0 Then
                                    pos = PntPolar(MidPnt, LefAng, Math.Abs(pnt.X), Double.MinValue)
                                ElseIf pnt.X > 0 Then
                                    pos = PntPolar(MidPnt, RgtAng, Math.Abs(pnt.X), Double.MinValue)
                                End If
                                Call SetElevAbsolute(pos, MidPnt.Z + pnt.Y)
                                If BlkLoc.Count > 0 Then
                                    For Each kvbl As KeyValuePair(Of String, Point2d) In BlkLoc
                                        Dim dicKey As String = TxtKey + kvbl.Key
                                        Dim p2d As Point2d = kvbl.Value
                                        ' Vertices are matched against label points in block
                                        ' coordinates, so a label's insertion point must sit on
                                        ' the vertex it names.
                                        If p2d.Equals(pnt) Then
                                            If dicobj.ContainsKey(dicKey) = False Then
                                                dicobj.Add(dicKey, New List(Of Point3d)(New Point3d() {pos}))
                                            Else
                                                dicobj(dicKey).Add(pos)
                                            End If
                                        End If
                                    Next
                                End If

                                RevPnts.Add(pos)
                            Next

                            ' Each side slope is probed a fixed 100 units outwards; a surface
                            ' farther out than that is not reached.
                            Dim PrbDis As Double = 100
                            ' Counts hits inserted at the front of RevPnts so that indices taken
                            ' from BrkPnt still address the right entries.
                            Dim LftOfs As Integer = 0
                            For Each cray As KeyValuePair(Of Point2d, Point2d) In crays
                                Dim RayBeg As Point2d = cray.Key
                                Dim RayEnd As Point2d = cray.Value
                                Dim BrkIdx As Integer = -1
                                Dim RayAng As Double = 0.0
                                ' A vertical ray has equal X and leaves BrkIdx at -1, so it is
                                ' ignored.
                                If RayEnd.X < RayBeg.X Then
                                    RayAng = LefAng
                                    ' A leftward ray uses the first vertex at its base point and a
                                    ' rightward one the last, since only rays from the first or
                                    ' last vertex add a hit below.
                                    BrkIdx = BrkPnt.IndexOf(RayBeg)
                                ElseIf RayEnd.X > RayBeg.X Then
                                    RayAng = RgtAng
                                    BrkIdx = BrkPnt.LastIndexOf(RayBeg)
                                End If
                                If BrkIdx > -1 Then
                                    Dim crp As Point3d = RevPnts(BrkIdx + LftOfs)
                                    Dim SurElv As Double = ElevAtPoint(crp, SurNam.Text)

                                    Dim dlt As Double = RayEnd.Y - RayBeg.Y
                                    Dim dst As Double = RayEnd.X - RayBeg.X
                                    ' Grade is rise per unit run with the sign of the block's Y
                                    ' change; e.g. a ray from (-5,0) to (-7,-1) gives -0.5, so the
                                    ' probe ends 50 below its start.
                                    Dim grd As Double = dlt / Math.Abs(dst)
                                    Dim rse As Double = PrbDis * grd
                                    Dim PrbPnt As Point3d = PntPolar(crp, RayAng, PrbDis, crp.Z + rse)
                                    Dim HitPnt As Point3d = Intersection(SurNam.Text, crp, PrbPnt)

                                    ' A hit equal to the default Point3d is treated as no
                                    ' intersection.
                                    If HitPnt.Equals(New Point3d) = False Then
                                        ' Hits from the first vertex go to the start of the
                                        ' section and into the LFT line, hits from the last vertex
                                        ' go to the end and into the RGT line, and rays from
                                        ' interior vertices add nothing.
                                        If BrkIdx = 0 Then
                                            RevPnts.Insert(0, HitPnt)
                                            LftOfs += 1
                                            Dim txt As String = TxtKey & "LFT"
                                            If dicobj.ContainsKey(txt) = False Then
                                                dicobj.Add(txt, New List(Of Point3d)(New Point3d() {HitPnt}))
                                            Else
                                                dicobj(txt).Add(HitPnt)
                                            End If
                                        ElseIf BrkIdx = BrkPnt.Count - 1 Then
                                            RevPnts.Add(HitPnt)
                                            Dim txt As String = TxtKey & "RGT"
                                            If dicobj.ContainsKey(txt) = False Then
                                                dicobj.Add(txt, New List(Of Point3d)(New Point3d() {HitPnt}))
                                            Else
                                                dicobj(txt).Add(HitPnt)
                                            End If
                                        End If
                                    End If
                                End If
                            Next

                            ' Repeated points are removed before building, such as a hit landing
                            ' exactly on an end vertex.
                            Call SupExtPoint3d.PurgeDups(RevPnts, False)

                            ' Sections that collapse to a single point are skipped.
                            If RevPnts.Count > 1 Then
                                Using rev As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(RevPnts), False)
                                    rev.SetDatabaseDefaults()
                                    ' Each new polyline takes its layer, color and similar
                                    ' properties from the picked path.
                                    rev.SetPropertiesFrom(Pyo)
                                    BtrMod.AppendEntity(rev)
                                    TD_Trn.AddNewlyCreatedDBObject(rev, True)
                                    Ids.Add(rev.ObjectId)
                                End Using
                            End If

                            'Step Progress
                            ProgressBump(ActEdt)
                            ' Lets the UI repaint and the progress display update during long
                            ' runs.
                            DoEvents()

                        Next

                        'Stop Progress
                        ProgressStop(ActEdt)

                        ' Each label or side line joins its points in station order; one seen at
                        ' only a single station yields no polyline.
                        For Each kvl As KeyValuePair(Of String, List(Of Point3d)) In dicobj
                            If kvl.Value.Count > 1 Then
                                Using rev As New Polyline3d(Poly3dType.SimplePoly, SupExtPntCollection.ToCollection(kvl.Value), False)
                                    rev.SetDatabaseDefaults()
                                    rev.SetPropertiesFrom(Pyo)
                                    BtrMod.AppendEntity(rev)
                                    TD_Trn.AddNewlyCreatedDBObject(rev, True)
                                    Ids.Add(rev.ObjectId)
                                End Using
                            End If
                        Next

                    End If

                    ' The group holds the picked path and every created polyline, stored under the
                    ' timestamp key with the creation time in its description.
                    If GrpRes.Checked = True Then
                        Ids.Add(UsrPyr.ObjectId)
                        Dim TD_GrpDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                        Dim TD_GrpRec As New Group("Added: " & Format(Now), True)
                        TD_GrpDic.SetAt(Key, TD_GrpRec)
                        ActTrn.AddNewlyCreatedDBObject(TD_GrpRec, True)
                        TD_GrpRec.Append(SupExtObjectId.ToCollection(Ids))
                    End If

                    'Commit Transaction
                    TD_Trn.Commit()
                End Using
            End If
            ' Also runs after a cancelled pick, so Accept closes the dialog whenever both lists
            ' have a selection.
            Call Close()
        End If

    End Sub

    ''' <summary>
    ''' AutoCAD renders an image scaled to the picture box, BricsCAD shows the block's own preview
    ''' icon stretched to fit, and other products leave the preview unchanged.
    ''' </summary>
    Private Sub BlkLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlkLst.SelectedIndexChanged
        If IsInit = False Then
            Using TD_Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

                Dim TD_Btr As BlockTableRecord = BlockRecByName(ActDbs, BlkLst.Text, OpenMode.ForRead)

                If ProductType(ActEdt) = ProductEnum.AutoCAD Then
                    PrvImg.Image = ImageCapture(TD_Btr, PrvImg.Width, PrvImg.Height, 0.95)
                ElseIf ProductType(ActEdt) = ProductEnum.BricsCAD Then
                    PrvImg.Image = TD_Btr.PreviewIcon
                    PrvImg.SizeMode = PictureBoxSizeMode.StretchImage
                End If

                'Commit Transaction
                TD_Trn.Commit()

            End Using

        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Call Close()
    End Sub

    ''' <summary>
    ''' Saves the interval and grouping option whichever way the form closes, so the next opening
    ''' restores them.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call RegPutValue("MapWorks", ObjKey, "TarInt", TarInt.Value)
        Call RegPutValue("MapWorks", ObjKey, "GrpRes", GrpRes.Checked)
    End Sub

    ''' <summary>
    ''' Applies the theme, restores saved settings (defaults 10 and unchecked), fills the lists and
    ''' disables Accept when there is no surface or no block.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DarkTheme(ActEdt) Then Call SetDark(Me, AppSupport.AppUseBlu)

        If Debugger.IsAttached = False Then
            Me.Text = "MapWorks " & Me.Text
        End If

        'Fill List and Combo
        TarInt.Value = CDec(RegGetValue("MapWorks", ObjKey, "TarInt", 10.0))
        GrpRes.Checked = CBool(RegGetValue("MapWorks", ObjKey, "GrpRes", False))

        Using TD_Trn As Teigha.DatabaseServices.Transaction = ActDbs.TransactionManager.StartTransaction

            BlkLst.Items.AddRange(BlockList(ActDbs, False, False).ToArray)
            ' Surface names are the keys of the name dictionary, and the first one is preselected.
            SurNam.Items.AddRange(KeyArray(GetNameDict))

            If SurNam.Items.Count > 0 Then
                SurNam.Text = CStr(SurNam.Items(0))
            Else
                Accept.Enabled = False
            End If

            If BlkLst.Items.Count = 0 Then Accept.Enabled = False

            'Commit Transaction
            TD_Trn.Commit()

        End Using

        ' From here on, changing the block selection loads a preview.
        IsInit = False

        Accept.Focus()
    End Sub

    Private Sub ShoHlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShoHlp.Click
        Call ShowHelp(ActEdt, ObjKey)
    End Sub

#End Region

End Class
