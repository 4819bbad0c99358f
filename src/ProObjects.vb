' Builds a profile drawing from the points where a chosen path crosses curves on selected
' model-space layers. The path comes from a picked curve or from two picked points. IntersectObjs
' then fills the shared PlnPts and ProPts lists, sets the elevation range and grid limits, and
' enables OK. Accept_Click reads those lists and the grid and layer fields, optionally adds a
' point at each crossing, hands the profile to ComDrawing and inserts the resulting block at a
' picked point. Settings are restored from the registry on load and written back on closing,
' including the close done by Accept_Click.
#Region "Imports"
Imports System.Drawing
Imports System.Windows.Forms
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenDateTime
Imports DotNetSupp.GenDouble
Imports DotNetSupp.GenSystem
Imports DotNetSupp.GenDialog
Imports DotNetSupp.GenAppType
Imports DotNetSupp.GenDocument
Imports DotNetSupp.GenRegistry
Imports DotNetSupp.GenForms
Imports DotNetSupp.SecGeometry
Imports Teigha.Runtime
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

#End Region
Public Class ProObjects

#Region "Dynamic Menu"

    ''' <summary>
    ''' Plan crossing points (X, Y and the crossed curve's elevation), in the same order as ProPts,
    ''' so one index describes the same crossing in both lists.
    ''' </summary>
    Private PlnPts As New List(Of Point3d)
    ''' <summary>
    ''' Profile points as (station along the flattened path, elevation). Stations rise with the
    ''' index, so the last entry is the farthest crossing.
    ''' </summary>
    Private ProPts As New List(Of Point2d)

#End Region

    ''' <summary>
    ''' Registry key for this form's check-box settings, and the help topic passed to ShowHelp. The
    ''' grid and text settings use the separate SecGenSet key.
    ''' </summary>
    Private ObjKey As String = "ProIntObj"

    ''' <summary>
    ''' Draws into model space in one transaction. The commit comes after the insertion prompt
    ''' whether or not a point is picked, so points added from PlnPts are kept even when that prompt
    ''' is cancelled.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim CurSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

            If DrwPts.Checked And PlnPts.Count > 0 Then
                For Each PtpPtt As Point3d In PlnPts
                    Dim DbsPnt As New DBPoint(PtpPtt)

                    DbsPnt.SetDatabaseDefaults()
                    CurSpc.AppendEntity(DbsPnt)
                    CurTrn.AddNewlyCreatedDBObject(DbsPnt, True)
                Next
            End If

            BlockAudit(ActDbs)
            Dim PrfNam As String = ProNam.Text
            ' The grid corners come straight from the four grid boxes. HorInt_Validated and
            ' VerInt_Validated fill these from the profile extents, but the user may still edit
            ' them.
            Dim LftPnt As New Point3d(ToDouble(GrdLft.Text), ToDouble(GrdBot.Text), 0)
            Dim RgtPnt As New Point3d(ToDouble(GrdRgt.Text), ToDouble(GrdTop.Text), 0)

            ' Init, parameters, grid and view are called in this order. The block table lookup
            ' below by PrfNam expects a block of that name to exist once these calls return.
            ComDrawing.DrawInit(PrfNam, ToDouble(VerScl.Text))
            ComDrawing.DrawSetParms(GrdLay.Text, TxtLay.Text, ToDouble(TxtHgt.Text))
            ComDrawing.DrawGrid(PrfNam, LftPnt, RgtPnt, New Point3d(ToDouble(HorInt.Text), ToDouble(VerInt.Text), 0))
            ComDrawing.DrawView(PrfNam, ProPts, ActDbs.Cecolor.ColorIndex, ObjectId.Null, "Continuous")
            ' Hiding the form and letting DoEvents run clears it from the screen before the point
            ' prompt. Close also raises FormClosing, which saves the settings.
            Opacity = 0
            Close()
            DoEvents()

            Dim PtoOpt As New PromptPointOptions(vbCrLf & "DS> Pick Lower Left Point:")
            Dim PtsPrs As PromptPointResult = ActEdt.GetPoint(PtoOpt)

            If PtsPrs.Status = PromptStatus.OK Then
                Dim CurTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
                Dim CurTbr As BlockTableRecord = CurTbl(PrfNam).GetObject(OpenMode.ForRead, False)

                Using CurIst As New BlockReference(PtsPrs.Value, CurTbl(PrfNam))
                    CurIst.SetDatabaseDefaults()
                    CurIst.ScaleFactors = New Scale3d(1, 1, 1)
                    CurSpc.AppendEntity(CurIst)
                    CurTrn.AddNewlyCreatedDBObject(CurIst, True)
                End Using
            End If

            CurTrn.Commit()

        End Using
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' The grid always starts at station zero. The right edge is the last, farthest station rounded
    ''' with the horizontal interval read as an integer. IntersectObjs also calls this directly
    ''' whenever the points change.
    ''' </summary>
    Private Sub HorInt_Validated(sender As Object, e As EventArgs) Handles HorInt.Validated

        GrdLft.Text = "0.00"

        If ProPts.Count > 0 Then
            GrdRgt.Text = ProPts(ProPts.Count - 1).X.RoundBy(GenStrings.ToInteger(HorInt.Text)).ToString("0.00")
        End If

    End Sub

    ''' <summary>
    ''' Where the path crosses the curves on the checked layers, other than the path itself: each
    ''' crossing gives a plan point at the curve's elevation there and a profile point (station
    ''' along the flattened path, elevation), in station order. IgnZer leaves out crossings at
    ''' elevation zero. The elevation range and grid follow, and OK is enabled once points exist.
    ''' </summary>
    Private Sub IntersectObjs(PntLst As List(Of Point3d), IgnOid As ObjectId)

        ' Cleared first so that a new pick replaces the earlier results instead of adding to them.
        PlnPts.Clear()
        ProPts.Clear()
        ' A flat copy of the path with straight, zero-width segments. It is used only to measure
        ' stations with GetDistAtPoint; the 3D list is what the intersection test uses.
        Dim PthPln As New Polyline(PntLst.Count)
        For PntIdx As Integer = 0 To PntLst.Count - 1
            PthPln.AddVertexAt(PntIdx, SupExtPoint3d.To2D(PntLst(PntIdx)), 0, 0, 0)
        Next
        Dim HitLst As New List(Of Point3d)
        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each EntOid As ObjectId In ModelSpace(ActDbs, OpenMode.ForRead)
                ' Skips the picked path so it is not crossed with itself. The ObjectId.Null passed
                ' from PikPts matches no entity.
                If EntOid.Equals(IgnOid) Then Continue For
                Dim CurEnt As Entity = EntOid.GetObject(OpenMode.ForRead)
                If TypeOf CurEnt Is Curve AndAlso ProLay.CheckedItems.Contains(CurEnt.Layer) Then
                    Dim CrvPts As List(Of Point3d) = SupExtEntity.Points(CurEnt, -1.0)
                    ' Each pair of consecutive curve points is tested against the path as one
                    ' segment.
                    For CrvIdx As Integer = 0 To CrvPts.Count - 2
                        For Each HitPnt As Point3d In SupExtPoint3d.PntIntersects(PntLst, CrvPts(CrvIdx), CrvPts(CrvIdx + 1), New List(Of Integer)({1, 3, 4}))
                            If IgnZer.Checked AndAlso HitPnt.Z = 0.0 Then Continue For
                            ' FuzzEquals drops near-duplicates, such as a crossing on a vertex
                            ' shared by two segments of one curve.
                            If Not HitLst.Exists(Function(OldPnt) SupExtPoint3d.FuzzEquals(OldPnt, HitPnt, True)) Then HitLst.Add(HitPnt)
                        Next
                    Next
                End If
            Next
        End Using
        ' Stations are measured on the point flattened to Z zero, because PthPln lies in the XY
        ' plane. Example: a path from (0,0) to (100,0) and a contour at elevation 25 crossing at X
        ' 40 give plan point (40,0,25) and profile point (40,25).
        For Each HitPnt As Point3d In HitLst.OrderBy(Function(SrtPnt) PthPln.GetDistAtPoint(SupExtPoint3d.Flattened(SrtPnt, 0)))
            PlnPts.Add(HitPnt)
            ProPts.Add(New Point2d(PthPln.GetDistAtPoint(SupExtPoint3d.Flattened(HitPnt, 0)), HitPnt.Z))
        Next
        If ProPts.Count > 0 Then
            ' The elevation range must be written before VerInt_Validated runs, because that
            ' method reads these two boxes.
            ElvMin.Text = ProPts.Min(Function(PrfPnt) PrfPnt.Y).ToString("0.00")
            ElvMax.Text = ProPts.Max(Function(PrfPnt) PrfPnt.Y).ToString("0.00")
            HorInt_Validated(Nothing, Nothing)
            VerInt_Validated(Nothing, Nothing)
            Accept.Enabled = True
        End If
        EchoString(ActEdt, "DS> Intersections Found: " & ProPts.Count.ToString, True)

    End Sub

    ''' <summary>
    ''' Stores the grid and text settings under the shared SecGenSet key and the two check boxes
    ''' under ObjKey. The layer checks, grid limits and profile name are not saved.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", "SecGenSet", "HorInt", HorInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerInt", VerInt.Text)
        RegPutValue("MapWorks", "SecGenSet", "VerScl", VerScl.Text)
        RegPutValue("MapWorks", "SecGenSet", "GrdLay", GrdLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtLay", TxtLay.Text)
        RegPutValue("MapWorks", "SecGenSet", "TxtHgt", TxtHgt.Text)
        RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)
        RegPutValue("MapWorks", ObjKey, "IgnZer", IgnZer.Checked)

    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' Each setting falls back to the given default when nothing is stored yet.
        HorInt.Text = RegGetValue("MapWorks", "SecGenSet", "HorInt", "10.0")
        VerInt.Text = RegGetValue("MapWorks", "SecGenSet", "VerInt", "10.0")
        VerScl.Text = RegGetValue("MapWorks", "SecGenSet", "VerScl", "1.0")
        GrdLay.Text = RegGetValue("MapWorks", "SecGenSet", "GrdLay", "0")
        TxtLay.Text = RegGetValue("MapWorks", "SecGenSet", "TxtLay", "0")
        TxtHgt.Text = RegGetValue("MapWorks", "SecGenSet", "TxtHgt", "0.5")
        DrwPts.Checked = RegGetValue("MapWorks", ObjKey, "DrwPts", False)
        IgnZer.Checked = RegGetValue("MapWorks", ObjKey, "IgnZer", True)

        Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            ' Each layer is listed with its check state taken from the dictionary's Boolean, so
            ' the initial layer selection follows that flag.
            Dim LyrDct As SortedDictionary(Of String, Boolean) = LayerVisDictionary(ActDbs, False)
            For Each VsiKvp As KeyValuePair(Of String, Boolean) In LyrDct
                Dim LayIdx As Integer = ProLay.Items.Add(VsiKvp.Key)
                ProLay.SetItemChecked(LayIdx, VsiKvp.Value)
            Next

            Dim LayLst As List(Of String) = LayerList(ActDbs, False)
            GrdLay.Items.AddRange(LayLst.ToArray)
            TxtLay.Items.AddRange(LayLst.ToArray)

            ' The default profile name comes from DateTimeKey, and the user may replace it before
            ' pressing OK.
            ProNam.Text = DateTimeKey(Nothing)
        End Using

    End Sub

    Private Sub PikObj_Click(sender As Object, e As EventArgs) Handles PikObj.Click

        Dim EdtOpt As New PromptEntityOptions(vbLf & "DS> Select Profile Path:")
        EdtOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
        Dim EdtRes As PromptEntityResult = ActEdt.GetEntity(EdtOpt)

        If EdtRes.Status = PromptStatus.OK Then
            Using CurTrn As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim PthCrv As Curve = EdtRes.ObjectId.GetObject(OpenMode.ForRead)
                ' The path stays highlighted while the layers are searched. Its own ObjectId is
                ' passed so that it is left out of the crossings.
                PthCrv.Highlight()
                IntersectObjs(PthCrv.Points(-1), PthCrv.ObjectId)
                PthCrv.Unhighlight()
                CurTrn.Commit()
            End Using
        End If
        ' DoEvents lets the form and the drawing repaint after the selection and highlight
        ' changes.
        DoEvents()

    End Sub

    Private Sub PikPts_Click(sender As Object, e As EventArgs) Handles PikPts.Click

        ' The form is hidden while points are picked. It is shown again afterwards even if either
        ' prompt is cancelled.
        FormHide(ActEdt, Me, False)
        Dim PtoOpt As New PromptPointOptions(vbCrLf & "DS> Starting Point:")
        Dim PtoRes As PromptPointResult = ActEdt.GetPoint(PtoOpt)
        If PtoRes.Status = PromptStatus.OK Then
            Dim PwkNew As New PromptPointOptions(vbCrLf & "DS> Ending Point:")
            ' The end prompt rubber-bands from the start point. The two picks form a straight
            ' two-point path, and ObjectId.Null means no entity is skipped.
            PwkNew.UseBasePoint = True
            PwkNew.BasePoint = PtoRes.Value
            Dim PwkRes As PromptPointResult = ActEdt.GetPoint(PwkNew)
            If PwkRes.Status = PromptStatus.OK Then
                Dim PntLst As New List(Of Point3d)
                PntLst.Add(PtoRes.Value)
                PntLst.Add(PwkRes.Value)
                IntersectObjs(PntLst, ObjectId.Null)
            End If
        End If
        FormShow(ActEdt, Me, False)

    End Sub

#Region "Text Dynamic Context Menu"

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click

        ' Checks every listed layer, while SelNon clears them all. Both only change which layers
        ' the next pick searches.
        For IdxObj As Integer = 0 To ProLay.Items.Count - 1
            ProLay.SetItemChecked(IdxObj, True)
        Next

    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click

        For IdxObj As Integer = 0 To ProLay.Items.Count - 1
            ProLay.SetItemChecked(IdxObj, False)
        Next

    End Sub

#End Region

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

    ''' <summary>
    ''' Grid top and bottom come from the elevation range set by IntersectObjs, rounded with the
    ''' vertical interval as an integer. The interval is passed positive for the top and negated for
    ''' the bottom.
    ''' </summary>
    Private Sub VerInt_Validated(sender As Object, e As EventArgs) Handles VerInt.Validated

        GrdTop.Text = ElvMax.Text.ToDouble.RoundBy(VerInt.Text.ToInteger).ToString("0.00")
        GrdBot.Text = ElvMin.Text.ToDouble.RoundBy(-VerInt.Text.ToInteger).ToString("0.00")

    End Sub

End Class
