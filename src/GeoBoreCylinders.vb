' Draws a stacked column of strata shapes under each selected borehole block, as extruded circles
' or as 3D cylinders. On load the dialog restores its last options from the registry. It then
' lists the borehole names that CoresInDrawing returns, keeps their block ids in WrkDic and
' selects every name. The user can narrow the selection with the buttons or by picking blocks in
' the drawing. Accept walks each selected borehole's strata rows downward from its insertion
' level, styles each shape from the strata table by code and groups the shapes per borehole.
Imports DotNetSupp.GenStrings
Imports DotNetSupp.GenForms
Imports DotNetSupp.GenRegistry

Public Class GeoBoreCylinders

    ''' <summary>
    ''' Key for this dialog's registry settings and for its help topic.
    ''' </summary>
    Private ObjKey As String = "GeoBorCyl"
    ''' <summary>
    ''' Filled in Load and read in Accept. Its keys are the exact strings shown in the list, so the
    ''' two must stay identical.
    ''' </summary>
    Private WrkDic As Dictionary(Of String, Teigha.DatabaseServices.ObjectId)

    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click

        If CorLst.SelectedItems.Count > 0 Then

            ' Parsed once into Tag so every shape in this run uses the same numeric radius.
            DrwRad.Tag = ToDouble(DrwRad.Text)

            Dim VarTbl = GeoBoreSupport.StrataTableGet(MapDefault.GeoCstFil)
            ProgressInit(ActEdt, "Processing: ", CorLst.SelectedItems.Count)

            ' One transaction covers every borehole, and nothing is committed until the whole loop
            ' finishes.
            Using WorTrn = ActDbs.TransactionManager.StartTransaction()

                Dim BlkTblRec = ModelSpace(ActDbs, Teigha.DatabaseServices.OpenMode.ForWrite)

                ' Walks the items by index and tests each for selection, so boreholes are
                ' processed in the list's sorted order.
                For I = 0 To CorLst.Items.Count - 1
                    If CorLst.GetSelected(I) Then
                        Dim Entities As New List(Of Teigha.DatabaseServices.ObjectId)

                        Dim BorNam = CStr(CorLst.Items(I))
                        Dim BorOid = WrkDic(BorNam)
                        EchoString(ActEdt, "DS> Processing Borehole [" & BorNam & "]" & StrDup(10, " "), False)

                        Dim BhlObj As Teigha.DatabaseServices.BlockReference = BorOid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                        BhlObj.GetXDataForApplication(GeoBoreSupport.GeoDatNam)

                        Dim DatHdr = GeoBoreSupport.GetBoreHead(WrkDic(BorNam))
                        Dim DatBod = GeoBoreSupport.GetBoreData(WrkDic(BorNam))
                        Dim Zet As Double

                        ' Zet starts at the block's insertion Z as the top of the first stratum
                        ' and drops by each thickness. For example, a top at 100 with strata of 2
                        ' and 3 gives spans of 98–100 and 95–98.
                        Zet = BhlObj.Position.Z

                        For X = 0 To DatBod.Rows.Count - 1

                            Dim Code = CStr(DatBod.Rows(X).Item("Code"))
                            Dim Thik = ToDouble(CStr(DatBod.Rows(X).Item("Thick")))

                            Dim DrwMsp As Teigha.DatabaseServices.Entity = Nothing

                            If DrwCir.Checked Then
                                Dim CirBot As New Teigha.Geometry.Point3d(BhlObj.Position.X, BhlObj.Position.Y, Zet - Thik)
                                Dim CirOid = AddCircle(BlkTblRec, BhlObj.Position, DrwRad.Tag)
                                Dim CirObj As Teigha.DatabaseServices.Circle = CirOid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite)
                                ' The circle sits at the stratum's bottom, and its Thickness
                                ' extrudes it back up to Zet.
                                CirObj.Center = New Teigha.Geometry.Point3d(BhlObj.Position.X, BhlObj.Position.Y, Zet - Thik)
                                CirObj.Thickness = Thik
                                DrwMsp = CirObj
                            ElseIf DrwSol.Checked Then
                                Dim SolObj As New Teigha.DatabaseServices.Solid3d
                                ' The centre is half a thickness below Zet. With Zet 100 and Thik
                                ' 4 the centre is at 98, so the shape spans 96–100.
                                Dim SolCtr As New Teigha.Geometry.Point3d(BhlObj.Position.X, BhlObj.Position.Y, Zet - (Thik * 0.5))
                                SolObj.RecordHistory = False
                                ' Height Thik, and equal base, cross and top radii make the
                                ' frustum a straight cylinder centred on the origin.
                                SolObj.CreateFrustum(Thik, DrwRad.Tag, DrwRad.Tag, DrwRad.Tag)
                                BlkTblRec.AppendEntity(SolObj)
                                WorTrn.AddNewlyCreatedDBObject(SolObj, True)
                                ' Moves the appended solid from the origin to SolCtr.
                                SolObj.TransformBy(Teigha.Geometry.Matrix3d.Displacement(SolCtr - Teigha.Geometry.Point3d.Origin))
                                DrwMsp = SolObj
                            End If

                            ' Only the first strata row whose code matches is applied. When no row
                            ' matches, the layer and colour set below are skipped.
                            For Y = 0 To VarTbl.Rows.Count - 1

                                If CStr(VarTbl.Rows(Y).Item("Code")) = Code Then

                                    ' The layer from the text box is the default, and a non-null
                                    ' Layer column overrides it.
                                    DrwMsp.LayerId = LayerAdd(ActDbs, DrwLay.Text, -1)

                                    If Not IsDBNull(VarTbl.Rows(Y).Item("Color")) Then
                                        DrwMsp.ColorIndex = String2Index(VarTbl.Rows(Y).Item("Color"))
                                    End If

                                    If Not IsDBNull(VarTbl.Rows(Y).Item("Layer")) Then
                                        DrwMsp.LayerId = LayerAdd(ActDbs, VarTbl.Rows(Y).Item("Layer"), -1)
                                    End If

                                    Exit For

                                End If

                            Next

                            ' Collected so this borehole's shapes can be grouped together.
                            Entities.Add(DrwMsp.ObjectId)

                            ' Lowers the top for the next stratum in row order.
                            Zet -= Thik

                        Next

                        ' All of this borehole's shapes go into the group GroupAddAnon returns for
                        ' its name.
                        GroupAddAnon(BorNam).AddObjectIds(Entities.ToArray)
                        ProgressBump(ActEdt)
                    End If
                Next

                WorTrn.Commit()
            End Using

            EchoString(ActEdt, "DS> Processing Boreholes ... Done." & StrDup(10, " "), True)
            ProgressStop(ActEdt)
            ' The dialog closes only after processing. The empty-selection path below keeps it
            ' open.
            Me.Close()

        Else
            MsgBox("Nothing to Do!", MsgBoxStyle.Exclamation, Me.Text)
        End If

    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs on every close, including after Accept, and stores the values that Load reads back.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        RegPutValue("MapWorks", ObjKey, "DrwCir", DrwCir.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwSol", DrwSol.Checked)
        RegPutValue("MapWorks", ObjKey, "DrwLay", DrwLay.Text)
        RegPutValue("MapWorks", ObjKey, "DrwRad", DrwRad.Text)

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        If ActEdt.DarkTheme Then SetDark(Me, AppUseBlu)
        If Not System.Diagnostics.Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text

        ' When nothing is saved, circles are on, solids off, the layer is "Cylinders" and the
        ' radius is "25.0".
        DrwCir.Checked = RegGetValue("MapWorks", ObjKey, "DrwCir", True)
        DrwSol.Checked = RegGetValue("MapWorks", ObjKey, "DrwSol", False)

        DrwLay.Text = RegGetValue("MapWorks", ObjKey, "DrwLay", "Cylinders")
        DrwRad.Text = RegGetValue("MapWorks", ObjKey, "DrwRad", "25.0")

        Using WorTrn = ActDbs.TransactionManager.StartTransaction()
            ' CoresInDrawing is called inside a transaction, which is committed without changes of
            ' its own.
            WrkDic = GeoBoreSupport.CoresInDrawing()
            If WrkDic.Count > 0 Then

                For Each Item In WrkDic
                    CorLst.Items.Add(Item.Key)
                Next

                ' Setting Sorted after filling makes the list alphabetical, whatever order the
                ' dictionary held.
                CorLst.Sorted = True

            End If
            WorTrn.Commit()
        End Using

        ' Starts with every borehole selected.
        SelAll_Click(Nothing, Nothing)

    End Sub

    Private Sub SelAll_Click(sender As Object, e As EventArgs) Handles SelAll.Click

        For I = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, True)
        Next

    End Sub

    Private Sub SelNon_Click(sender As Object, e As EventArgs) Handles SelNon.Click

        For I = 0 To CorLst.Items.Count - 1
            CorLst.SetSelected(I, False)
        Next

    End Sub

    Private Sub SelDwg_Click(sender As Object, e As EventArgs) Handles SelDwg.Click

        ' Hides the form so the user can pick in the drawing. It is shown again at the end
        ' whatever the prompt result.
        FormHide(ActEdt, Me, False)

        Dim FltPnt As New List(Of Teigha.DatabaseServices.TypedValue)
        EchoString(ActEdt, "DS> Select Boreholes Process ...", True)

        ' The filter passes only block inserts that carry extended data under GeoDatNam.
        FltPnt.Add(New Teigha.DatabaseServices.TypedValue(Teigha.DatabaseServices.DxfCode.Start, "INSERT"))
        FltPnt.Add(New Teigha.DatabaseServices.TypedValue(Teigha.DatabaseServices.DxfCode.ExtendedDataRegAppName, GeoBoreSupport.GeoDatNam))

        Dim FltTyp As New IntelliCAD.EditorInput.SelectionFilter(FltPnt.ToArray)
        Dim FltSet As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(FltTyp)

        If FltSet.Status = IntelliCAD.EditorInput.PromptStatus.OK Then

            Dim FltIds As New List(Of Teigha.DatabaseServices.ObjectId)(FltSet.Value.GetObjectIds)

            Using WorTrn = ActDbs.TransactionManager.StartTransaction()

                For Each WrkId In FltIds

                    Dim AvlObj As Teigha.DatabaseServices.BlockReference = WrkId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead)
                    ' The name is taken from the second extended-data value with SplitLast on "¦".
                    ' It is then compared upper-cased against the list entries.
                    Dim TxtRdc = SplitLast(AvlObj.GetXDataForApplication(GeoBoreSupport.GeoDatNam).AsArray(1).Value.ToString, "¦")

                    For I = 0 To CorLst.Items.Count - 1
                        ' Matches are added to the current selection, and nothing already selected
                        ' is cleared.
                        If CorLst.Items(I) = TxtRdc.ToUpper Then CorLst.SetSelected(I, True)
                    Next

                Next

                WorTrn.Commit()

            End Using

        End If

        FormShow(ActEdt, Me, False)

    End Sub


    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click

        ShowHelp(ActEdt, ObjKey)

    End Sub

End Class
