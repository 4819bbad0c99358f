' Lets the user pick a closed polyline as a pad outline, runs it through a PadBuilder, then draws
' the results and can report volumes. Accept_Click does the work in order: it checks the slope
' format, hides the form and asks for the pad entity. It then turns the slope text into factors
' and calls the builder steps in a fixed order. Finally it may run an interactive drag, draws
' lines or faces and echoes volume figures. BldObj is the single builder shared by these handlers,
' and IsInit keeps unit-change defaults from firing while the form loads. Every option is saved to
' the registry when the form closes and read back when it loads.
Imports Teigha
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class SurPadDesign
    ''' <summary>
    ''' Stays True until MainForm_Load finishes, so that setting UseUni.Text from the registry does
    ''' not trigger UseUni_SelectedIndexChanged and overwrite the restored slope values.
    ''' </summary>
    Private IsInit As Boolean = True
    ''' <summary>
    ''' Used as the registry subkey under "MapWorks" for every saved option, and as the topic key
    ''' passed to ShowHelp.
    ''' </summary>
    Private ObjKey As String = "SurPadDes"
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Dim PadLayFin As ObjectId
        Dim PadLayGnd As ObjectId
        ' The Ratio branch below splits each slope on ":" and reads item 1, so both texts must
        ' contain a colon before any work starts.
        If UseUni.Text = "Ratio" AndAlso Not (CutSlp.Text.Contains(":") AndAlso FilSlp.Text.Contains(":")) Then
            MsgBox("Ratio Slopes Must Be Entered As A:B", vbExclamation, Text)
            Exit Sub
        End If
        ' With no surface name the form stays open and only a message is shown; otherwise the form
        ' is closed at the end whatever the pick result.
        If GenStrings.IsValid(SurNam.Text) Then
            ' The form is hidden so the user can pick an entity in the drawing.
            FormHide(ActEdt, Me, False)
            Dim Perf As New PromptEntityOptions(vbLf & "DS> Pad Object:")
            Perf.SetRejectMessage(vbLf & "DS> Selection Error !")
            ' True asks for an exact class match, so only these three polyline types pass the
            ' selection filter.
            Perf.AddAllowedClass(GetType(Polyline), True)
            Perf.AddAllowedClass(GetType(Polyline2d), True)
            Perf.AddAllowedClass(GetType(Polyline3d), True)
            Dim Prs As PromptEntityResult = ActEdt.GetEntity(Perf)
            If Prs.Status = PromptStatus.OK Then
                BldObj.AngSpc = GenStrings.ToDouble(AngSpc.Text)
                ' Each unit is turned into a rise-over-run factor. For example, 45 degrees gives
                ' tan 45° = 1.0, "100.0" percent gives 100/100 = 1.0, and "2:1" gives 1/2 = 0.5.
                ' The text is converted implicitly, so non-numeric input throws here.
                Select Case UseUni.Text
                    Case "Degree"
                        BldObj.CutFac = Math.Tan(GenMath.Deg2Rad(CutSlp.Text))
                        BldObj.FilFac = Math.Tan(GenMath.Deg2Rad(FilSlp.Text))
                    Case "Percent"
                        BldObj.CutFac = CutSlp.Text / 100
                        BldObj.FilFac = FilSlp.Text / 100
                    Case "Ratio"
                        Dim SlpPrt As List(Of String) = New List(Of String)(CutSlp.Text.Split(":"c))
                        BldObj.CutFac = SlpPrt.Item(1) / SlpPrt.Item(0)
                        SlpPrt = New List(Of String)(FilSlp.Text.Split(":"c))
                        BldObj.FilFac = SlpPrt.Item(1) / SlpPrt.Item(0)
                End Select
                BldObj.LinSpc = GenStrings.ToDouble(LinSpc.Text)
                BldObj.VecLen = GenStrings.ToDouble(VecLen.Text)
                BldObj.SurNam = SurNam.Text
                ' Set only after the builder steps have run, and it gates all drawing and volume
                ' reporting below.
                Dim PadOK As Boolean = False
                Dim VprPnt As New List(Of Geometry.Point3d)
                ' The transaction only reads the picked entity; it is committed whether or not the
                ' outline was closed.
                Using Trans1 As Transaction = ActDbs().TransactionManager.StartTransaction
                    Dim PadObj As Entity = Prs.ObjectId.GetObject(OpenMode.ForRead)
                    ' An open outline is rejected with an echoed message, and the command then
                    ' falls through to Close.
                    If SupExtEntity.IsClosed(PadObj) Then
                        VprPnt = Vertex3dList.Points(GenFigures.GetData(PadObj))
                        Dim CurDbs As Database = ActDbs()
                        ' Ground faces go on a layer named after the surface plus "-FACES", while
                        ' finish faces keep the pad object's own layer.
                        PadLayGnd = LayerAdd(CurDbs, SurNam.Text & "-FACES", -1)
                        PadLayFin = PadObj.LayerId
                        ' The builder must be called in this order. Initialize with the vertices,
                        ' then vectors, projection and boundary; the Get* and CalcVolumes calls
                        ' below read what these steps produce.
                        BldObj.Initialize(VprPnt)
                        BldObj.BuildVectors()
                        BldObj.ProjectVectors()
                        BldObj.BuildBoundary()
                        PadOK = True
                    Else
                        ActEdt.EchoString("DS> Selected Pad Object Is Not Closed !!!", True)
                    End If
                    Trans1.Commit()
                End Using
                If PadOK Then
                    Dim UseObj As Boolean = False
                    ' The base is read before any drag and read again after a successful drag,
                    ' since the jig is handed BldObj and its results come from that same builder.
                    Dim VprObj As List(Of Geometry.Point3d) = BldObj.GetPadBase
                    ' Without interactive mode the results are drawn at once. With it, they are
                    ' drawn only when the drag ends with OK, but a cancelled drag still reaches
                    ' the volume report below.
                    If Not IntMod.Checked Then
                        UseObj = True
                    Else
                        Dim PadDrg As New SurPadDesJig With {.CalVol = True, .SurNam = SurNam.Text}
                        PadDrg.DrwCol = GenStrings.ToInteger(DrgCol.Text)
                        Dim Ptd As Geometry.Point3d = Prs.PickedPoint
                        If PadDrg.DragMe(Ptd, BldObj).Status = PromptStatus.OK Then
                            VprObj = BldObj.GetPadBase
                            UseObj = True
                        End If
                        ' Clears the editor status text once the drag is over.
                        ActEdt.SetStatus("")
                    End If
                    If UseObj Then
                        ' Lines take priority over finish faces when both boxes are checked.
                        ' Ground faces can only be drawn when lines are off, because
                        ' DrawOptionChange unchecks DrwSur whenever DrwLin is on.
                        If DrwLin.Checked Then
                            Dim VecLst As List(Of Segment) = BldObj.GetVectors
                            Dim BndLst As List(Of Geometry.Point3d) = BldObj.GetBoundary
                            ' DrawLines also erases the picked pad object once its replacement
                            ' base has been drawn.
                            DrawLines(VprObj, VecLst, BndLst, Prs.ObjectId)
                        ElseIf DrwFac.Checked Then
                            Dim TriLst As List(Of Triangle) = BldObj.GetFinishTri
                            DrawFaces(TriLst, PadLayFin)
                        End If
                        If DrwSur.Checked Then
                            Dim TriLst As List(Of Triangle) = BldObj.GetGroundTri
                            DrawFaces(TriLst, PadLayGnd)
                        End If
                    End If
                    ' The non-short-circuit And evaluates IsClosed even when CalVol is unchecked.
                    ' The report gives the minimum and maximum Z of the base points to one
                    ' decimal, then one line per entry from CalcVolumes.
                    If CalVol.Checked And SupExtPoint3d.IsClosed(VprObj) Then
                        Dim Msg As String = vbCrLf
                        Dim Ext As Extents3d = SupExtPoint3d.Extents(VprObj)
                        Msg &= StrDup(30, "=") & vbCrLf
                        Msg &= "MinElv: " & Ext.MinPoint.Z.ToString("0.0") & vbCrLf
                        Msg &= "MaxElv: " & Ext.MaxPoint.Z.ToString("0.0")
                        Dim VolDic As Dictionary(Of String, String) = BldObj.CalcVolumes
                        For Each KVP As KeyValuePair(Of String, String) In VolDic
                            Msg &= IIf(GenStrings.IsValid(Msg), vbCrLf, "")
                            Msg &= KVP.Key & ": " & KVP.Value
                        Next
                        ActEdt.EchoString(Msg, True)
                    End If
                End If
            End If
            ' Reached after a cancelled pick, an open outline, a cancelled drag or a completed run
            ' alike.
            Close()
        Else
            MsgBox("No Surface Selected", vbExclamation, Text)
        End If
    End Sub
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel.Click
        ' Dropping the builder here means nothing it computed survives the cancel.
        BldObj = Nothing
        Close()
    End Sub
    Private BldObj As New PadBuilder
    ''' <summary>
    ''' Ground-surface output is available only while lines are not selected. MainForm_Load calls
    ''' this once with Nothing arguments so the restored check states are made consistent.
    ''' </summary>
    Private Sub DrawOptionChange(ByVal sender As Object, ByVal e As EventArgs) Handles DrwFac.CheckedChanged,
                                                                                      DrwLin.CheckedChanged
        If DrwLin.Checked Then
            DrwSur.Checked = False
            DrwSur.Enabled = False
        Else
            DrwSur.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs for both Accept and Cancel, since both end in Close, so the last entered values are
    ''' always saved, including ones that failed validation.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("MapWorks", ObjKey, "VecLen", VecLen.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "LinSpc", LinSpc.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "AngSpc", AngSpc.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CutSlp", CutSlp.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "FilSlp", FilSlp.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "UseUni", UseUni.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwFac", DrwFac.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwLin", DrwLin.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwSur", DrwSur.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "IntMod", IntMod.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CalVol", CalVol.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "GrpRes", GrpRes.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "DrgCol", DrgCol.Text)
    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        ' The "MapWorks" title prefix is added only when no debugger is attached.
        If Not Diagnostics.Debugger.IsAttached Then Text = "MapWorks " & Text
        ' - Unit Options
        UseUni.Items.AddRange({"Degree", "Percent", "Ratio"})
        ' - Load Vector Length
        VecLen.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "VecLen", "50.0")
        ' - Load Line Spacing
        LinSpc.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "LinSpc", "5.0")
        ' - Load Angle Spacing
        AngSpc.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "AngSpc", "10.0")
        ' - Load Cut Slope Factor
        CutSlp.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "CutSlp", "100.0")
        ' - Load Fill Slope Factor
        FilSlp.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "FilSlp", "100.0")
        ' - Load Unit Combo
        UseUni.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "UseUni", "Percent")
        ' - Load Draw Option
        DrwFac.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwFac", False)
        DrwLin.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwLin", True)
        DrwSur.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwSur", False)
        ' - Load Interactive Mode
        IntMod.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "IntMod", False)
        ' - Load Calculate Volumes
        CalVol.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "CalVol", False)
        ' - Load Group Results
        GrpRes.Checked = GenRegistry.RegGetValue("MapWorks", ObjKey, "GrpRes", True)
        ' - Drag Color
        For Inx As Integer = 1 To 255
            DrgCol.Items.Add(Inx)
        Next
        DrgCol.Text = GenRegistry.RegGetValue("MapWorks", ObjKey, "DrgCol", "8")
        ' - Load Surface List
        Using Trans1 As Transaction = ActDbs().TransactionManager.StartTransaction
            ' Surface names come from the keys of the surface name dictionary. With none found,
            ' Accept is disabled and the form can only be cancelled.
            SurNam.Items.AddRange(KeyArray(Surfaces.GetNameDict))
            If SurNam.Items.Count > 0 Then
                SurNam.Text = CType(SurNam.Items(0), String)
            Else
                Accept.Enabled = False
            End If
            ' When a surface has the same name as the drawing file (without extension), it is
            ' preselected; otherwise the first surface is used.
            If SurNam.Items.Count > 0 Then
                Dim Fnm As String = IO.Path.GetFileNameWithoutExtension(ActDbs.Filename)
                If SurNam.Items.Contains(Fnm) Then
                    SurNam.Text = Fnm
                Else
                    SurNam.SelectedIndex = 0
                End If
            End If
        End Using
        ' - Initialize Controls
        DrawOptionChange(Nothing, Nothing)
        ' From here on, changing the unit resets both slopes to a default for that unit.
        IsInit = False
        ' - Atempt Focus Hack
        Accept.Focus()
    End Sub
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' The defaults 45 degrees, 100 percent and 1:1 all give the same factor of 1.0 in
    ''' Accept_Click, so switching units keeps the same steepness.
    ''' </summary>
    Private Sub UseUni_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles UseUni.SelectedIndexChanged
        If Not IsInit Then
            Select Case UseUni.Text
                Case "Degree"
                    CutSlp.Text = "45.0"
                    FilSlp.Text = "45.0"
                Case "Percent"
                    CutSlp.Text = "100.0"
                    FilSlp.Text = "100.0"
                Case "Ratio"
                    CutSlp.Text = "1:1"
                    FilSlp.Text = "1:1"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Writes the pad base as a polyline, each vector as a two-point 3D polyline and the boundary
    ''' as one 3D polyline, all taking properties from the picked pad object. PadLst only acts as a
    ''' switch: the base is rebuilt from BldObj.GetPadBase.
    ''' </summary>
    Private Sub DrawLines(ByVal PadLst As List(Of Geometry.Point3d), ByVal VecLst As List(Of Segment),
                          ByVal BndLst As List(Of Geometry.Point3d), ByVal PadOid As ObjectId)
        Dim RetLst As New List(Of ObjectId)
        ' This date-time key names the group entry in the group dictionary, so every grouped
        ' result gets its own key.
        Dim GrpKey As String = GenDateTime.DateTimeKey(Nothing)
        Using Trans1 As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim BtbRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim PadObj As Entity = PadOid.GetObject(OpenMode.ForWrite)
            If PadLst IsNot Nothing Then
                Dim PlnObj As Entity = BldObj.GetPadBase.ToPolyline
                PlnObj.SetPropertiesFrom(PadObj)
                BtbRec.AppendEntity(PlnObj)
                Trans1.AddNewlyCreatedDBObject(PlnObj, True)
                RetLst.Add(PlnObj.ObjectId)
            End If
            For Each Seg As Segment In VecLst
                Dim Pts As New List(Of Geometry.Point3d)({Seg.BegPnt, Seg.EndPnt})
                Using PlnObj As New Polyline3d(Poly3dType.SimplePoly, Pts.ToCollection, False)
                    PlnObj.SetPropertiesFrom(PadObj)
                    BtbRec.AppendEntity(PlnObj)
                    Trans1.AddNewlyCreatedDBObject(PlnObj, True)
                    RetLst.Add(PlnObj.ObjectId)
                End Using
            Next
            ' The boundary polyline is closed only when its first and last points show the list is
            ' closed.
            Using PlnObj As New Polyline3d(Poly3dType.SimplePoly, BndLst.ToCollection, BndLst.IsClosed)
                PlnObj.SetPropertiesFrom(PadObj)
                BtbRec.AppendEntity(PlnObj)
                Trans1.AddNewlyCreatedDBObject(PlnObj, True)
                RetLst.Add(PlnObj.ObjectId)
            End Using
            ' When grouping is on, everything created in this call is collected into one named
            ' group so the result can be selected as a unit.
            If GrpRes.Checked Then
                Dim DbsDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                Dim ObjGrp As New Group("Added: " & Format(Now, ""), True)
                DbsDic.SetAt(GrpKey, ObjGrp)
                ActTrn.AddNewlyCreatedDBObject(ObjGrp, True)
                ObjGrp.Append(RetLst.ToCollection)
            End If
            ' The original outline is erased inside the same transaction, so the erase and the new
            ' entities are committed together.
            If PadLst IsNot Nothing Then PadObj.Erase()
            Trans1.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Turns each triangle into a Face on the given layer and optionally groups the faces, as
    ''' DrawLines does.
    ''' </summary>
    Private Sub DrawFaces(ByVal TriLst As List(Of Triangle), ByVal LayOid As ObjectId)
        Dim RetLst As New List(Of ObjectId)
        Dim GrpKey As String = GenDateTime.DateTimeKey(Nothing)
        Using Trans1 As Transaction = ActDbs.TransactionManager.StartTransaction()
            Dim BtbRec As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            For Each Tri As Triangle In TriLst
                Dim Fac As New Face
                Fac.SetDatabaseDefaults()
                Fac.SetVertexAt(0, Tri.PointA)
                Fac.SetVertexAt(1, Tri.PointB)
                Fac.SetVertexAt(2, Tri.PointC)
                Fac.SetVertexAt(3, Tri.PointA) ' - Need to Add for Draw Edges
                ' Colour index 256 is ByLayer, so the faces show the colour of the finish or
                ' ground layer.
                Fac.ColorIndex = 256
                ' An invalid layer id leaves the face on the default layer set by
                ' SetDatabaseDefaults.
                If LayOid.IsValid Then Fac.LayerId = LayOid
                BtbRec.AppendEntity(Fac)
                Trans1.AddNewlyCreatedDBObject(Fac, True)
                RetLst.Add(Fac.ObjectId)
            Next
            If GrpRes.Checked Then
                Dim DbsDic As DBDictionary = CType(ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite), DBDictionary)
                Dim ObjGrp As New Group("Added: " & Format(Now, ""), True)
                DbsDic.SetAt(GrpKey, ObjGrp)
                ActTrn.AddNewlyCreatedDBObject(ObjGrp, True)
                ObjGrp.Append(RetLst.ToCollection)
            End If
            Trans1.Commit()
        End Using
    End Sub
End Class
