' Loads a grid or TIN surface file, shows its header values, and draws the surface into model
' space. The output can be points, 3D faces, a polygon mesh, a polyface mesh or a subdivision
' mesh, with an optional closed polyline along the TIN's border. FilSel_Click reads the file into
' the grid or TIN fields and sets the extents and source coordinate code, and
' LimTyp_SelectedIndexChanged can set a boundary polygon. Accept_Click then draws everything
' inside one transaction. Points and faces pass through CheckPoint for null, boundary and
' elevation filtering and vertical exaggeration, after an optional transform from the source
' system to the drawing system. The load and closing handlers save and restore the option
' settings, and the extents buttons draw, flash or zoom to the file's bounding rectangle.
Imports Teigha.Geometry
Imports Teigha.DatabaseServices
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Public Class SurPlotAll

    'Object Processing Variables
    Private DwgCod As String = ""
    ''' <summary>
    ''' Code found for the loaded file, either from its EPSG number or from the file itself. It is
    ''' cleared on each new selection and used by FilSys_Click.
    ''' </summary>
    Private FilCod As String = ""
    'Grid Variables
    Private GrdHed As GridSupport.GridHeader
    Private GrdDat(,) As Double
    'TIN Variables
    Private TinHed As TinSupport.OldHeader
    Private TinPts() As Point3d
    Private TinLnk() As TinSupport.TinTriangle
    Private TinEdg() As TinSupport.TinEdge
    'Global Boundary Checking
    Private BndPts As New List(Of Point3d)
    ''' <summary>
    ''' BndPts is used only while BndAct is set, and both are set by the limit picker. PrjAct
    ''' records whether Accept_Click transformed the points on this run.
    ''' </summary>
    Private BndAct As Boolean
    'Global Elevation Checking
    Private ElvChk As Boolean 'true to check min and max
    'Global Project
    Private PrjAct As Boolean
    'Global Elevation Limits
    Private ElvMin As Double
    ''' <summary>
    ''' Each limit is tested only when ElvChk is set. Accept_Click sets ElvChk as soon as either
    ''' limit box holds text.
    ''' </summary>
    Private ElvMax As Double
    'Global Exaggeration
    Private VerFac As Double
    ''' <summary>
    ''' CheckPoint scales each Z away from the base VerBot by VerFac. VerBot also stands in for grid
    ''' nulls when null plotting is on.
    ''' </summary>
    Private VerBot As Double
    'Min and Max Points
    Private MinPnt As Point3d
    ''' <summary>
    ''' File extents from the header. Accept_Click overwrites them with transformed values before
    ''' zooming.
    ''' </summary>
    Private MaxPnt As Point3d

    ''' <summary>
    ''' Used as the settings key and as the help topic.
    ''' </summary>
    Private ObjKey As String = "SurPltAll"
    ''' <summary>
    ''' Carries a gridded point array into PolyMeshAdd, which reads Type, RowCnt, ColCnt and PntArr.
    ''' </summary>
    Private Structure DsRectMesh
        Dim Handle As Long
        ''' <summary>
        ''' Indexed (row, column) and sized to the grid before filling.
        ''' </summary>
        Dim PntArr(,) As Point3d

        Dim Layer As String
        Dim Color As Integer

        ''' <summary>
        ''' 1 gives a polygon mesh, 2 a polyface mesh and 3 a subdivision mesh. Any other value
        ''' makes PolyMeshAdd return a null id.
        ''' </summary>
        Dim Type As Byte
        'Grid Information
        Dim RowCnt As Integer
        Dim ColCnt As Integer
        Dim TotCnt As Integer
        'Widths And Heights
        Dim TopWid As Double
        Dim BotWid As Double
        Dim LftHgt As Double
        Dim RgtHgt As Double
        'Average Widths And Heights
        Dim AvgWid As Double
        Dim AvgHgt As Double
        'Interior Angles
        Dim TopInt As Double
        Dim BotInt As Double
        Dim LftInt As Double
        Dim RgtInt As Double
        'Exended Data Values
        Dim XdaLst As List(Of String)
    End Structure
    ''' <summary>
    ''' Runs the whole plot. It sets the transform and filter state, adds entities to model space in
    ''' a single transaction chosen by file type and draw option, optionally groups them, optionally
    ''' adds the TIN border, commits, reports the elapsed time and closes the form.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        'Handle Draw Project
        PrjAct = False
        ' Both the typed source code and the drawing code must be present. Otherwise points keep
        ' their file coordinates.
        If GenStrings.IsValid(SrcTxt.Text) AndAlso GenStrings.IsValid(DwgCod) Then
            MinPnt = Project.TransformPoint(SrcTxt.Text, DwgCod, MinPnt)
            MaxPnt = Project.TransformPoint(SrcTxt.Text, DwgCod, MaxPnt)
            PrjAct = True
        End If
        'Start Point Creation
        If ZomRes.Checked Then SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, MinPnt, MaxPnt, 0.1F)
        'Begin Process
        Dim CurDat As Date = Now
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Generating Geometry ... ", False)
        GenSystem.DoEvents()
        'Boundary file is already set
        ElvChk = False
        ' Both boxes are converted implicitly, so text that is not numeric raises a conversion
        ' error here.
        VerFac = VerExg.Text
        VerBot = VerBas.Text

        ' These bounds only matter once ElvChk is set by a limit box below.
        ElvMin = -32000
        ElvMax = 32000
        If GenStrings.IsValid(LimMax.Text) Then ElvMax = LimMax.Text : ElvChk = True
        If GenStrings.IsValid(LimMin.Text) Then ElvMin = LimMin.Text : ElvChk = True

        ' This overwrites the loaded GrdDat itself. Replaced cells then hold VerBot, so
        ' CheckPoint's null test no longer drops them and they plot at the base elevation.
        If PltNul.Checked And TypGrd.Checked Then
            For CurRow As UInteger = 0 To GrdHed.NumRow - 1
                For CurCol As UInteger = 0 To GrdHed.NumCol - 1
                    If GrdDat(CurRow, CurCol) = GrdHed.NulVal Then GrdDat(CurRow, CurCol) = VerBot
                Next
            Next
        End If
        'Write Data
        Dim IdsNow As List(Of ObjectId) = New List(Of ObjectId)
        Dim UpdSys As Boolean = SysEvt.Checked
        Dim DntCur As Database = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
        ' Every branch below adds to this one transaction, and nothing is written to the drawing
        ' until Commit near the end.
        Using DntTrn As Transaction = DntCur.TransactionManager.StartTransaction
            Dim BtrNow As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
            If DrwInt.Checked Then
                If TypGrd.Checked Then
                    If DrwPts.Checked Then 'Each Point With Elevation As Z Value
                        ' Rows climb from the northing minimum by CelHgt, so GrdDat row 0 lies
                        ' along the bottom edge.
                        Dim CurY As Double = GrdHed.NorMin
                        'Next Paint Row Just Like We're Typing From A Book
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Plotting: ", GrdHed.NumRow)
                        For CurRow As Long = 0 To GrdHed.NumRow - 1
                            Dim PtmLst As New List(Of Point3d)
                            ' Starting one cell west means the first increment lands on EasMin.
                            ' With EasMin 100 and CelWid 10, columns fall at 100, 110, 120 and so
                            ' on.
                            Dim CurX As Double = GrdHed.EasMin - GrdHed.CelWid
                            'Now Paint Each Column Starting From The Left
                            For CurCol As Long = 0 To GrdHed.NumCol - 1
                                CurX += GrdHed.CelWid
                                Dim CurZ As Double = GrdDat(CurRow, CurCol)
                                PtmLst.Add(New Point3d(CurX, CurY, CurZ))
                            Next

                            ' The whole row is transformed in one call before any filtering, so
                            ' boundary and elevation tests see drawing coordinates.
                            If PrjAct Then PtmLst = Project.TransformPoints(SrcTxt.Text, DwgCod, PtmLst)
                            For Each CurPtm In PtmLst
                                ' CheckPoint takes the point by reference and may change its Z.
                                ' The exaggerated value is in CurPtm when the DBPoint is built
                                ' from it.
                                If CheckPoint(CurPtm) Then
                                    Dim NewPtm As New DBPoint(New Point3d(CurPtm.X, CurPtm.Y, CurPtm.Z))
                                    NewPtm.SetDatabaseDefaults(DntCur)
                                    BtrNow.AppendEntity(NewPtm)
                                    DntTrn.AddNewlyCreatedDBObject(NewPtm, True)
                                    IdsNow.Add(NewPtm.ObjectId)
                                End If
                            Next
                            CurY += GrdHed.CelHgt
                            If UpdSys Then GenSystem.DoEvents()
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    ElseIf DrwFac.Checked Then '3D Faces Plot
                        ' Only two rows are held at a time. BtmPtm is the row below and TopPtm the
                        ' row being built, and each pair of rows yields one strip of faces.
                        Dim CurY As Double = GrdHed.NorMin
                        Dim CurX As Double = GrdHed.EasMin - GrdHed.CelWid
                        'Get First Start Row Just Like We're Typing From A Book
                        Dim BtmPtm As New List(Of Point3d)
                        ' Row 0 is built before the loop, which is why the loop below starts at
                        ' row 1.
                        For CurCol As Long = 0 To GrdHed.NumCol - 1
                            CurX += GrdHed.CelWid
                            Dim CurZ As Double = GrdDat(0, CurCol)
                            BtmPtm.Add(New Point3d(CurX, CurY, CurZ))
                        Next

                        If PrjAct Then BtmPtm = Project.TransformPoints(SrcTxt.Text, DwgCod, BtmPtm)

                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Plotting: ", GrdHed.NumRow)
                        ' With a single row the loop body never runs and no faces are made.
                        For CurRow As Long = 1 To GrdHed.NumRow - 1
                            Dim TopPtm As New List(Of Point3d)
                            CurY += GrdHed.CelHgt
                            CurX = GrdHed.EasMin - GrdHed.CelWid
                            For CurCol As Long = 0 To GrdHed.NumCol - 1
                                CurX += GrdHed.CelWid
                                Dim CurZ As Double = GrdDat(CurRow, CurCol)
                                TopPtm.Add(New Point3d(CurX, CurY, CurZ))
                            Next
                            If PrjAct Then TopPtm = Project.TransformPoints(SrcTxt.Text, DwgCod, TopPtm)
                            Dim CorOne As Point3d, CorTwo As Point3d, CorTre As Point3d, CorFor As Point3d
                            ' Cell corners go bottom-left, top-left, top-right, bottom-right, so
                            ' the face edges follow the cell outline. The locals are copies, so
                            ' exaggeration in CheckPoint never touches the shared row lists.
                            For CurPnt As UInteger = 0 To GrdHed.NumCol - 2
                                CorOne = BtmPtm(CurPnt)
                                CorTwo = TopPtm(CurPnt)
                                CorTre = TopPtm(CurPnt + 1)
                                CorFor = BtmPtm(CurPnt + 1)
                                ' A face is drawn only when all four corners pass. One null,
                                ' out-of-boundary or out-of-range corner drops the whole cell.
                                If CheckPoint(CorOne) AndAlso CheckPoint(CorTwo) AndAlso CheckPoint(CorTre) AndAlso CheckPoint(CorFor) Then
                                    Dim ptm1 As New Point3d(CorOne.X, CorOne.Y, CorOne.Z)
                                    Dim ptm2 As New Point3d(CorTwo.X, CorTwo.Y, CorTwo.Z)
                                    Dim ptm3 As New Point3d(CorTre.X, CorTre.Y, CorTre.Z)
                                    Dim ptm4 As New Point3d(CorFor.X, CorFor.Y, CorFor.Z)
                                    Dim NewFac As New Face(ptm1, ptm2, ptm3, ptm4, True, True, True, True)
                                    NewFac.ColorIndex = 256
                                    BtrNow.AppendEntity(NewFac)
                                    DntTrn.AddNewlyCreatedDBObject(NewFac, True)
                                    IdsNow.Add(NewFac.ObjectId)
                                End If
                            Next
                            ' The top row becomes the bottom row of the next strip, so each row is
                            ' built and transformed once.
                            BtmPtm = TopPtm
                            If UpdSys Then GenSystem.DoEvents()
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                    Else '3D Mesh (Poly Face or Poly Mesh)
                        'Set Our Next Y Value To Our Northing Minimum
                        Dim CurY As Double = GrdHed.NorMin
                        'Begin Our Growing Array Of Points (x,y,z) With 0 Based Indexing
                        Dim MshRec As New DsRectMesh
                        ' The mesh branch never calls CheckPoint. Boundary, elevation limits and
                        ' exaggeration do not apply here, which is why DrawOptionChange disables
                        ' those controls and forces null plotting on.
                        If DrwPgm.Checked Then
                            MshRec.Type = 1
                        ElseIf DrwPfm.Checked Then
                            MshRec.Type = 2
                        ElseIf DrwSdm.Checked Then
                            MshRec.Type = 3
                        End If
                        MshRec.ColCnt = GrdHed.NumCol
                        MshRec.RowCnt = GrdHed.NumRow
                        ' Sized from the header, so the transformed row must keep NumCol points
                        ' for ColNdx to stay in range.
                        ReDim MshRec.PntArr(GrdHed.NumRow - 1, GrdHed.NumCol - 1)
                        'Next Paint Column Just Like We're Typing From A Book
                        SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Preparing: ", GrdHed.NumRow)
                        For CurRow As Long = 0 To GrdHed.NumRow - 1
                            Dim PtmLst As New List(Of Point3d)
                            Dim CurX As Double = GrdHed.EasMin - GrdHed.CelWid
                            'Now Paint Each Row Starting From The Left
                            For CurCol As Long = 0 To GrdHed.NumCol - 1
                                CurX += GrdHed.CelWid
                                Dim CurZ As Double = GrdDat(CurRow, CurCol)
                                PtmLst.Add(New Point3d(CurX, CurY, CurZ))
                            Next

                            If PrjAct Then PtmLst = Project.TransformPoints(SrcTxt.Text, DwgCod, PtmLst)
                            ' Copies the transformed row into the array in list order, one column
                            ' per point.
                            Dim ColNdx As Integer = 0
                            For Each PtmPnt In PtmLst
                                MshRec.PntArr(CurRow, ColNdx) = PtmPnt
                                ColNdx += 1
                            Next
                            'Set Our Next Y Value And Interate Through Again
                            CurY += GrdHed.CelHgt
                            If UpdSys Then GenSystem.DoEvents()
                            SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                        Next
                        SupExtEditor.ProgressStop(SupExtEditor.ActEdt)

                        ' Runs under this method's open transaction, which PolyMeshAdd picks up as
                        ' the top transaction.
                        Dim MshId As ObjectId = PolyMeshAdd(MshRec)
                        If MshId.IsNull Then MsgBox("Mesh Creation Failed !!!", vbExclamation, Text)
                    End If
                ElseIf DrwPts.Checked Then
                    Dim PtmLst As New List(Of Point3d)
                    ' TIN vertices go through the same transform and CheckPoint filter as grid
                    ' points, one DBPoint each.
                    PtmLst.AddRange(TinPts)
                    If PrjAct Then PtmLst = Project.TransformPoints(SrcTxt.Text, DwgCod, PtmLst)
                    SupExtEditor.ProgressInit(SupExtEditor.ActEdt, "Plotting: ", PtmLst.Count)
                    For Each CurPtm In PtmLst
                        If CheckPoint(CurPtm) Then
                            Dim NewPtm As New DBPoint(New Point3d(CurPtm.X, CurPtm.Y, CurPtm.Z))
                            NewPtm.SetDatabaseDefaults(DntCur)
                            BtrNow.AppendEntity(NewPtm)
                            DntTrn.AddNewlyCreatedDBObject(NewPtm, True)
                            IdsNow.Add(NewPtm.ObjectId)
                        End If
                        If UpdSys Then GenSystem.DoEvents()
                        SupExtEditor.ProgressBump(SupExtEditor.ActEdt)
                    Next
                    SupExtEditor.ProgressStop(SupExtEditor.ActEdt)
                ElseIf DrwFac.Checked Then
                    ' Each triangle becomes a Face whose fourth corner repeats the third. A vertex
                    ' shared by several triangles is transformed once per triangle.
                    For CurTri As UInteger = 0 To TinHed.NumTri - 1
                        Dim CorOne As Point3d = TinPts(TinLnk(CurTri).Id1)
                        Dim CorTwo As Point3d = TinPts(TinLnk(CurTri).Id2)
                        Dim CorTre As Point3d = TinPts(TinLnk(CurTri).Id3)
                        If PrjAct Then
                            CorOne = Project.TransformPoint(SrcTxt.Text, DwgCod, CorOne)
                            CorTwo = Project.TransformPoint(SrcTxt.Text, DwgCod, CorTwo)
                            CorTre = Project.TransformPoint(SrcTxt.Text, DwgCod, CorTre)
                        End If
                        ' The duplicate is a separate copy, so checking both CorTre and CorFor
                        ' applies exaggeration to each once.
                        Dim CorFor As Point3d = CorTre 'Do Three Triangles On Screen!
                        If CheckPoint(CorOne) AndAlso CheckPoint(CorTwo) AndAlso CheckPoint(CorTre) AndAlso CheckPoint(CorFor) Then
                            Dim ptm1 As New Point3d(CorOne.X, CorOne.Y, CorOne.Z)
                            Dim ptm2 As New Point3d(CorTwo.X, CorTwo.Y, CorTwo.Z)
                            Dim ptm3 As New Point3d(CorTre.X, CorTre.Y, CorTre.Z)
                            Dim ptm4 As New Point3d(CorFor.X, CorFor.Y, CorFor.Z)
                            Dim NewFac As New Face(ptm1, ptm2, ptm3, ptm4, True, True, True, True)
                            NewFac.ColorIndex = 256
                            BtrNow.AppendEntity(NewFac)
                            DntTrn.AddNewlyCreatedDBObject(NewFac, True)
                            IdsNow.Add(NewFac.ObjectId)
                        End If
                    Next
                ElseIf DrwSdm.Checked Then
                    Dim TmpPtm1 As Point3d
                    Dim TmpPtm2 As Point3d
                    Dim TmpPtm3 As Point3d
                    Dim PntIdx1 As Integer
                    Dim PntIdx2 As Integer
                    Dim PntIdx3 As Integer
                    Dim TmpPnts As New List(Of Point3d)
                    Dim SubFac As New Int32Collection
                    ' Builds one subdivision mesh from the TIN. Only triangles whose three corners
                    ' pass CheckPoint are kept, and each face lists its vertex count followed by
                    ' three indices into TmpPnts.
                    For CurTri As UInteger = 0 To TinHed.NumTri - 1
                        TmpPtm1 = TinPts(TinLnk(CurTri).Id1)
                        TmpPtm2 = TinPts(TinLnk(CurTri).Id2)
                        TmpPtm3 = TinPts(TinLnk(CurTri).Id3)
                        If PrjAct Then
                            TmpPtm1 = Project.TransformPoint(SrcTxt.Text, DwgCod, TmpPtm1)
                            TmpPtm2 = Project.TransformPoint(SrcTxt.Text, DwgCod, TmpPtm2)
                            TmpPtm3 = Project.TransformPoint(SrcTxt.Text, DwgCod, TmpPtm3)
                        End If

                        ' The points passed to CheckAdd already carry the exaggerated Z from
                        ' CheckPoint, so the stored vertices and the IndexOf lookups use the same
                        ' values.
                        If CheckPoint(TmpPtm1) AndAlso CheckPoint(TmpPtm2) AndAlso CheckPoint(TmpPtm3) Then
                            SupExtPoint3d.CheckAdd(TmpPnts, TmpPtm1)
                            SupExtPoint3d.CheckAdd(TmpPnts, TmpPtm2)
                            SupExtPoint3d.CheckAdd(TmpPnts, TmpPtm3)

                            ' IndexOf finds the first equal point. A vertex shared by neighbouring
                            ' triangles therefore maps to one index, provided CheckAdd stored it
                            ' only once.
                            PntIdx1 = TmpPnts.IndexOf(TmpPtm1)
                            PntIdx2 = TmpPnts.IndexOf(TmpPtm2)
                            PntIdx3 = TmpPnts.IndexOf(TmpPtm3)
                            If PntIdx1 > -1 AndAlso PntIdx2 > -1 AndAlso PntIdx3 > -1 Then
                                SubFac.Add(3)
                                SubFac.Add(PntIdx1)
                                SubFac.Add(PntIdx2)
                                SubFac.Add(PntIdx3)
                            End If
                        End If
                    Next
                    Dim NewSdm As New SubDMesh
                    NewSdm.SetDatabaseDefaults()
                    ' The last argument is the smoothing level, and 0 leaves the faces as given.
                    NewSdm.SetSubDMesh(SupExtPntCollection.ToCollection(TmpPnts), SubFac, 0)
                    BtrNow.AppendEntity(NewSdm)
                    DntTrn.AddNewlyCreatedDBObject(NewSdm, True)
                End If
                ' Groups only ids collected in IdsNow, which the point and face branches fill.
                ' With nothing collected no group is made.
                If GrpRes.Checked And IdsNow.Count > 0 Then
                    ' The dictionary key comes from the current date-time key. If that key already
                    ' exists, no group is added on this run.
                    Dim DicNam As String = "PLOTSURF_" & GenDateTime.DateTimeKey(Nothing)
                    Dim DicGrp As DBDictionary = DntCur.GroupDictionaryId.GetObject(OpenMode.ForWrite)
                    If Not DicGrp.Contains(DicNam) Then
                        Dim GrpOne As Group = New Group("Added: " & Format(Now, ""), True)
                        DicGrp.SetAt(DicNam, GrpOne)
                        DntTrn.AddNewlyCreatedDBObject(GrpOne, True)
                        GrpOne.Append(SupExtObjectId.ToCollection(IdsNow))
                    End If
                End If
            End If
            ' Independent of DrwInt, so the border can be drawn with or without the surface. It
            ' applies only to TIN files.
            If DrwExt.Checked AndAlso Not TypGrd.Checked Then
                ' The border search needs the edge list. TinEdgeSet fills it when the file
                ' supplied none.
                If TinHed.NumEdg = 0 Then ComSurFileIO.TinEdgeSet(TinHed, TinEdg, TinLnk)
                Dim TmpPts() As Point3d = Nothing
                ' TinPts is the point source and TmpPts receives the chained border points. The
                ' border points do not go through CheckPoint.
                TinGetBorder(TinHed, TinEdg, TinLnk, TinPts, TmpPts)
                If PrjAct Then TmpPts = Project.TransformPoints(SrcTxt.Text, DwgCod, New List(Of Point3d)(TmpPts)).ToArray

                ' Vertices are flattened to 2D, so the border keeps only X and Y. Because Closed
                ' is set, the outline joins its last vertex back to its first.
                Dim ObjPly As New Polyline(TmpPts.Length)
                ObjPly.SetDatabaseDefaults()
                ObjPly.ColorIndex = 256
                ObjPly.Closed = True
                For CurNdx As Integer = 0 To TmpPts.Length - 1
                    ObjPly.AddVertexAt(CurNdx, SupExtPoint3d.To2D(TmpPts(CurNdx)), 0, 0, 0)
                Next
                BtrNow.AppendEntity(ObjPly)
                DntTrn.AddNewlyCreatedDBObject(ObjPly, True)
            End If
            ' All entities created above become part of the drawing together here.
            DntTrn.Commit()
        End Using
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Generating Geometry ... " & Now.Subtract(CurDat).TotalSeconds.ToString("0.000 Seconds"), True)
        GenSystem.DoEvents()

        ' The form closes after every run, so the null replacement in GrdDat is not seen by a
        ' later plot.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False when a point should be skipped. The tests run in order: grid null value,
    ''' boundary polygon in XY, then elevation limits on the Z before exaggeration. A passing point
    ''' then has its Z rescaled in place. With VerBot 100 and VerFac 2, Z 110 becomes 100 + 10 × 2 =
    ''' 120.
    ''' </summary>
    Private Function CheckPoint(ByRef PrcPnt As Point3d) As Boolean
        CheckPoint = True
        ' The null test applies only to grid files and compares the Z exactly with the header's
        ' null value.
        If TypGrd.Checked And PrcPnt.Z = GrdHed.NulVal Then CheckPoint = False
        If CheckPoint And BndAct Then If Not SupExtMath.PntInPoly(PrcPnt, SupExtPoint3d.Extents(BndPts), BndPts, False) Then CheckPoint = False
        If CheckPoint And ElvChk Then If PrcPnt.Z < ElvMin OrElse PrcPnt.Z > ElvMax Then CheckPoint = False
        ' A factor of exactly 1 leaves Z unchanged, so no rescaling call is made.
        If CheckPoint AndAlso VerFac <> 1 Then Call SupExtPoint3d.SetElevAbsolute(PrcPnt, VerBot + (PrcPnt.Z - VerBot) * VerFac)
    End Function
    ''' <summary>
    ''' Keeps the controls consistent with the chosen draw type.
    ''' </summary>
    Private Sub DrawOptionChange(sender As Object, e As EventArgs) Handles DrwPts.Click, DrwFac.Click, DrwPfm.Click, DrwPgm.Click, DrwSdm.Click
        ' The mesh types skip CheckPoint, so limits and grouping are disabled for them. Null
        ' plotting is forced on so null cells take the base elevation instead of the null value.
        If DrwPgm.Checked Or DrwPfm.Checked Or DrwSdm.Checked Then
            LimMin.Text = ""
            LimMax.Text = ""
            LimTyp.Text = ""
            LimFrm.Enabled = False
            GrpRes.Enabled = False
            PltNul.Checked = True
            PltNul.Enabled = False
        Else
            LimFrm.Enabled = True
            GrpRes.Enabled = True
            PltNul.Checked = False
            PltNul.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The three extents buttons share ExtProcess and differ only in the command letter.
    ''' </summary>
    Private Sub ExtDrw_Click(sender As Object, e As EventArgs) Handles ExtDrw.Click
        ExtProcess("D")
    End Sub
    Private Sub ExtSho_Click(sender As Object, e As EventArgs) Handles ExtSho.Click
        ExtProcess("S")
    End Sub
    Private Sub ExtZom_Click(sender As Object, e As EventArgs) Handles ExtZom.Click
        ExtProcess("Z")
    End Sub
    ''' <summary>
    ''' Builds the open-file filter from the grid and TIN import filters, reads the chosen file,
    ''' fills the header table and extents, and sets which draw options apply.
    ''' </summary>
    Private Sub FilSel_Click(sender As Object, e As EventArgs) Handles FilSel.Click
        Dim AllFmt As List(Of String) = New List(Of String)
        AllFmt.AddRange(GridSupport.GrdImportFilters)
        AllFmt.AddRange(TinSupport.TinImportFilters)
        AllFmt.Sort()
        ' The first filter entry combines every pattern, and each following pair is a description
        ' and its pattern. Pairs are joined with "|" and no separator follows the last one.
        Dim AllExt As String = "All Supported Formats|" & DotNetSupp.GenSystem.ExtString(AllFmt) & "|"
        For CurNdx As Integer = 0 To AllFmt.Count - 1
            ' The pattern is taken from between the first parentheses. A description such as "Grid
            ' (*.grd)" yields "*.grd".
            Dim OpnBeg As Integer = AllFmt(CurNdx).IndexOf("(")
            Dim OpnEnd As Integer = AllFmt(CurNdx).IndexOf(")")
            Dim OpnExt As String = AllFmt(CurNdx).Substring(OpnBeg + 1, OpnEnd - OpnBeg - 1)
            AllExt &= AllFmt(CurNdx) & "|" & OpnExt
            AllExt &= IIf(CurNdx < AllFmt.Count - 1, "|", "")
        Next
        Dim FilDlg As OpenFileDialog = New OpenFileDialog
        FilDlg.Filter = AllExt
        FilDlg.Title = "Select Data Source"
        If FilDlg.ShowDialog = DialogResult.OK Then
            FilCod = ""
            Dim FilNam As String = FilDlg.FileName
            ' Only "GRD" is read as a grid. Any other type takes the TIN path below.
            Dim FilTyp As String = ComSupport.ImportType(FilNam)
            TypGrd.Checked = IIf(FilTyp = "GRD", True, False)
            TypTin.Checked = IIf(FilTyp = "TIN", True, False)

            Dim FilOkay As Boolean = False
            If TypGrd.Checked Then
                FilOkay = ComSurFileIO.ReadGridFile(FilNam, GrdHed, GrdDat, False)
                DrwPgm.Enabled = True
                DrwPfm.Enabled = True
                If FilOkay Then
                    ' A positive null value is replaced with -32767 before any use, so CheckPoint
                    ' and the null fill compare against that.
                    If GrdHed.NulVal > 0 Then GrdHed.NulVal = -32767
                    Dim NumPts As Long = GrdHed.NumRow * GrdHed.NumCol
                    'Fill Out Result
                    VerBas.Text = Format(GrdHed.ElvMin, "0.000")
                    MinPnt = New Point3d(GrdHed.EasMin, GrdHed.NorMin, GrdHed.ElvMin)
                    MaxPnt = New Point3d(GrdHed.EasMax, GrdHed.NorMax, GrdHed.ElvMax)

                    ResGrd.Rows.Clear()
                    ResGrd.Rows.Add(New Object() {"LLX:", Format(GrdHed.EasMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"LLY:", Format(GrdHed.NorMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URX:", Format(GrdHed.EasMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URY:", Format(GrdHed.NorMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MinElv:", Format(GrdHed.ElvMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MaxElv:", Format(GrdHed.ElvMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Rows:", Format(GrdHed.NumRow, "0")})
                    ResGrd.Rows.Add(New Object() {"Cols:", Format(GrdHed.NumCol, "0")})
                    ResGrd.Rows.Add(New Object() {"CelWid:", Format(GrdHed.CelWid, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"CelHgt:", Format(GrdHed.CelHgt, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Rotate:", Format(GrdHed.Rotate, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Null:", Format(GrdHed.NulVal, "")})
                    ResGrd.Rows.Add(New Object() {"Desc:", GrdHed.DesStr})
                    ResGrd.Rows.Add(New Object() {"ProjCode:", GrdHed.PrjCod})
                    ResGrd.Rows.Add(New Object() {"Creator:", GrdHed.CreNam})
                    ResGrd.Rows.Add(New Object() {"Created:", Format(GrdHed.DatTim, "")})
                    ResGrd.CurrentCell = Nothing
                    ' A positive EPSG code in the header takes priority. Otherwise the code is
                    ' looked up from the file by name.
                    If GrdHed.PrjCod > 0 Then
                        FilCod = Project.FindAliasFromEpsg(GrdHed.PrjCod)
                        SrcTxt.Text = FilCod
                    Else
                        FilCod = Project.FindProjection(FilNam)
                        SrcTxt.Text = FilCod
                    End If
                End If
            Else
                ' Non-grid files are read as TIN with edges, triangles and points.
                FilOkay = ComSurFileIO.ReadTinFile(FilNam, TinHed, TinEdg, TinLnk, TinPts, False)
                If FilOkay Then
                    Dim NumPts As Long = TinHed.NumPts
                    VerBas.Text = Format(TinHed.ElvMin, "0.000")
                    MinPnt = New Point3d(TinHed.EasMin, TinHed.NorMin, TinHed.ElvMin)
                    MaxPnt = New Point3d(TinHed.EasMax, TinHed.NorMax, TinHed.ElvMax)

                    ResGrd.Rows.Clear()
                    ResGrd.Rows.Add(New Object() {"LLX:", Format(TinHed.EasMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"LLY:", Format(TinHed.NorMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URX:", Format(TinHed.EasMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"URY:", Format(TinHed.NorMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MinElv:", Format(TinHed.ElvMin, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"MaxElv:", Format(TinHed.ElvMax, "0.0000")})
                    ResGrd.Rows.Add(New Object() {"Edges:", Format(TinHed.NumEdg, "0")})
                    ResGrd.Rows.Add(New Object() {"Points:", Format(TinHed.NumPts, "0")})
                    ResGrd.Rows.Add(New Object() {"Triangles:", Format(TinHed.NumTri, "0")})
                    ResGrd.Rows.Add(New Object() {"Desc:", TinHed.DesStr})
                    ResGrd.Rows.Add(New Object() {"ProjCode:", Format(TinHed.PrjCod, "0")})
                    ResGrd.Rows.Add(New Object() {"Creator:", TinHed.CreNam})
                    ResGrd.Rows.Add(New Object() {"Created:", Format(TinHed.DatTim, "")})
                    ResGrd.CurrentCell = Nothing
                    If TinHed.PrjCod > 0 Then
                        FilCod = Project.FindAliasFromEpsg(TinHed.PrjCod)
                        SrcTxt.Text = FilCod
                    Else
                        FilCod = Project.FindProjection(FilNam)
                        SrcTxt.Text = FilCod
                    End If
                End If
                ' Faces become the default for TIN. The polygon and polyface meshes are disabled
                ' because they need rows and columns, while the subdivision mesh can still be
                ' built from triangles.
                DrwFac.Checked = True
                DrwPgm.Enabled = False
                DrwPfm.Enabled = False
                DrwSdm.Enabled = True
            End If
            ' Plot and extents buttons are enabled only after a successful read. The system-info
            ' button also needs a code for the file.
            If FilOkay Then
                FilLbl.Text = FilNam
                Accept.Enabled = True
                ExtDrw.Enabled = True
                ExtSho.Enabled = True
                ExtZom.Enabled = True
                FilSys.Enabled = GenStrings.IsValid(FilCod)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the well-known-text description for the file's code, if one is returned.
    ''' </summary>
    Private Sub FilSys_Click(sender As Object, e As EventArgs) Handles FilSys.Click
        Dim WktOut As String = Project.WktInfo(FilCod)
        If GenStrings.IsValid(WktOut) Then MsgBox(WktOut, vbInformation, "MapWorks")
    End Sub
    ''' <summary>
    ''' Sets or clears the boundary used by CheckPoint. The form is hidden while the user picks in
    ''' the drawing, and the choice falls back to "None" when a prompt is cancelled or an invalid
    ''' entity is picked.
    ''' </summary>
    Private Sub LimTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LimTyp.SelectedIndexChanged
        If LimTyp.Text = "None" Then BndAct = False : Exit Sub
        Me.Hide()
        Select Case LimTyp.Text
            Case "Rectangle"
                SupExtEditor.FormHide(SupExtEditor.ActEdt, Me, False)
                Dim PtmOpt As PromptPointOptions = New PromptPointOptions(vbCrLf & "DS> Lower Left Corner:")
                Dim PtmRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PtmOpt)
                If PtmRes.Status = PromptStatus.OK Then
                    Dim CorOpt As PromptCornerOptions = New PromptCornerOptions(vbCrLf & "DS> Upper Right Corner:", PtmRes.Value)
                    CorOpt.BasePoint = PtmRes.Value
                    Dim CorRes As PromptPointResult = SupExtEditor.ActEdt.GetCorner(CorOpt)
                    If CorRes.Status = PromptStatus.OK Then
                        Dim BndExt As New Extents3d
                        BndExt.AddPoint(PtmRes.Value)
                        BndExt.AddPoint(CorRes.Value)
                        ' Turns the picked corners into the polygon points that PntInPoly tests
                        ' against.
                        BndPts = SupExtExtents3d.Points2D(BndExt)
                        BndAct = True
                    Else
                        LimTyp.Text = "None"
                    End If
                Else
                    LimTyp.Text = "None"
                End If
                SupExtEditor.FormShow(SupExtEditor.ActEdt, Me, False)
            Case "Object"
                Dim EntOpt As PromptEntityOptions = New PromptEntityOptions(vbLf & "DS> Select Boundary Object:")
                EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
                Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)
                If EntRes.Status = PromptStatus.OK Then
                    Using DntTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                        Dim PntLst As List(Of Point3d) = SupExtEntity.Points(EntRes.ObjectId.GetObject(OpenMode.ForRead), -1)
                        ' A polygon needs at least three points. Fewer leaves the previous
                        ' boundary state unchanged and shows a message.
                        If PntLst.Count > 2 Then
                            BndPts = PntLst
                            BndAct = True
                        Else
                            MsgBox("Invalid Selection", vbExclamation, Text)
                            LimTyp.Text = "None"
                        End If
                        DntTrn.Commit()
                    End Using
                Else
                    LimTyp.Text = "None"
                End If
        End Select
        Me.Show()
    End Sub
    ''' <summary>
    ''' Saves each option's checked state under ObjKey so the next load restores it.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPts", DrwPts.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwFac", DrwFac.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPgm", DrwPgm.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwPfm", DrwPfm.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwSdm", DrwSdm.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "GrpRes", GrpRes.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "ZomRes", ZomRes.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwInt", DrwInt.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "DrwExt", DrwExt.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "PltNul", PltNul.Checked)
        DotNetSupp.GenRegistry.RegPutValue("MapWorks", ObjKey, "SysEvt", SysEvt.Checked)
    End Sub
    ''' <summary>
    ''' Restores the options saved by the closing handler, falling back to faces, zoom and interior
    ''' drawing when nothing is saved. It also fills the picker lists and reads the drawing's
    ''' coordinate code.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Restore Settings
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) Then Call GenForms.SetDark(Me, AppSupport.AppUseBlu)
        If Not Debugger.IsAttached Then Me.Text = "MapWorks " & Me.Text
        DrwPts.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwPts", False)
        DrwFac.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwFac", True)
        DrwPgm.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwPgm", False)
        DrwPfm.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwPfm", False)
        DrwSdm.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwSdm", False)
        GrpRes.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "GrpRes", False)
        ZomRes.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "ZomRes", True)
        DrwInt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwInt", True)
        DrwExt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "DrwExt", False)
        PltNul.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "PltNul", False)
        SysEvt.Checked = DotNetSupp.GenRegistry.RegGetValue("MapWorks", ObjKey, "SysEvt", False)

        LimTyp.Items.Add("None")
        LimTyp.Items.Add("Object")
        LimTyp.Items.Add("Rectangle")
        ' Starting at "None" keeps the boundary off until the user picks one.
        LimTyp.SelectedIndex = 0

        ' The exaggeration list offers 1.0 plus two fixed factors written to 16 decimal places.
        ' Any typed value is accepted as well.
        VerExg.Items.Add("1.0")
        VerExg.Items.Add(Format(0.30480060960121924, DotNetSupp.GenFormat.FormatStr(16, False)))
        VerExg.Items.Add(Format(39.37 / 12, DotNetSupp.GenFormat.FormatStr(16, False)))

        DwgCod = Project.DwgCodeGet
        ' Without a drawing code the source box stays disabled, and Accept_Click and ExtProcess
        ' then never transform.
        If Not GenStrings.IsValid(DwgCod) Then SrcLbl.Enabled = False : SrcTxt.Enabled = False : SrcSel.Enabled = False

        ResGrd.CurrentCell = Nothing
        FilSys.Enabled = False
    End Sub
    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub
    ''' <summary>
    ''' Opens the coordinate system selector and writes a non-negative result back into the source
    ''' box.
    ''' </summary>
    Private Sub SrcSel_Click(sender As Object, e As EventArgs) Handles SrcSel.Click
        Dim IniSys As Integer = -1
        If GenStrings.IsValid(SrcTxt.Text) Then
            ' Numeric text is offered as the starting system; with an empty box the selector
            ' opens without one.
            If IsNumeric(SrcTxt.Text) Then IniSys = CLng(SrcTxt.Text)
        End If
        Dim FndSys As Integer = Project.SelectSystem(IniSys)
        If FndSys > -1 Then SrcTxt.Text = FndSys.ToString
    End Sub
    ''' <summary>
    ''' Acts on the file's bounding rectangle. "D" adds a closed polyline, "S" draws temporary
    ''' vectors on screen and "Z" zooms to it.
    ''' </summary>
    Private Sub ExtProcess(ProCmd As String)
        Dim PrjMin As Point3d = MinPnt
        Dim PrjMax As Point3d = MaxPnt
        ' Only the two corners are transformed. The rectangle is the axis-aligned box through
        ' them, not the transformed outline of the file extents.
        If GenStrings.IsValid(SrcTxt.Text) AndAlso GenStrings.IsValid(DwgCod) Then
            PrjMin = Project.TransformPoint(SrcTxt.Text, DwgCod, PrjMin)
            PrjMax = Project.TransformPoint(SrcTxt.Text, DwgCod, PrjMax)
        End If
        Select Case ProCmd
            Case "D"
                Using DntTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim BtrRcd As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
                    ' Vertices run lower-left, upper-left, upper-right, lower-right.
                    Dim NewPly As New Polyline(4)
                    NewPly.SetDatabaseDefaults()
                    NewPly.ColorIndex = 256
                    NewPly.Closed = True
                    NewPly.AddVertexAt(0, New Point2d(PrjMin.X, PrjMin.Y), 0, 0, 0)
                    NewPly.AddVertexAt(1, New Point2d(PrjMin.X, PrjMax.Y), 0, 0, 0)
                    NewPly.AddVertexAt(2, New Point2d(PrjMax.X, PrjMax.Y), 0, 0, 0)
                    NewPly.AddVertexAt(3, New Point2d(PrjMax.X, PrjMin.Y), 0, 0, 0)
                    BtrRcd.AppendEntity(NewPly)
                    DntTrn.AddNewlyCreatedDBObject(NewPly, True)
                    DntTrn.Commit()
                End Using
            Case "S"
                ' Temporary screen vectors only, so nothing is added to the database.
                SupExtEditor.GrDraw(New Point3d(PrjMin.X, PrjMin.Y, 0), New Point3d(PrjMin.X, PrjMax.Y, 0), 1, True)
                SupExtEditor.GrDraw(New Point3d(PrjMin.X, PrjMax.Y, 0), New Point3d(PrjMax.X, PrjMax.Y, 0), 1, True)
                SupExtEditor.GrDraw(New Point3d(PrjMax.X, PrjMax.Y, 0), New Point3d(PrjMax.X, PrjMin.Y, 0), 1, True)
                SupExtEditor.GrDraw(New Point3d(PrjMax.X, PrjMin.Y, 0), New Point3d(PrjMin.X, PrjMin.Y, 0), 1, True)
                SupExtEditor.ActEdt.UpdateScreen()
            Case "Z" : SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, PrjMin, PrjMax, 0.1F)
        End Select

    End Sub
    ''' <summary>
    ''' Adds the mesh described by WrkDat to model space and returns its id, or a null id when Type
    ''' is not 1, 2 or 3.
    ''' </summary>
    Private Function PolyMeshAdd(WrkDat As DsRectMesh) As ObjectId
        PolyMeshAdd = ObjectId.Null
        ' Uses the caller's open transaction. Called outside one, there is no top transaction to
        ' add objects to.
        Dim DbsTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim TmpBtr As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)

        ' Points are added row by row, so the mesh has RowCnt rows of ColCnt vertices and is open
        ' in both directions.
        If WrkDat.Type = 1 Then 'Poly Mesh
            Dim PntLst As Point3dCollection = New Point3dCollection
            For CurRw As Integer = 0 To WrkDat.RowCnt - 1
                For currc As Integer = 0 To WrkDat.ColCnt - 1
                    Dim CurPnt As Point3d = WrkDat.PntArr(CurRw, currc)
                    PntLst.Add(CurPnt)
                Next
            Next
            Dim NewPoly As New PolygonMesh(PolyMeshType.SimpleMesh, WrkDat.RowCnt, WrkDat.ColCnt, PntLst, False, False)
            NewPoly.SetDatabaseDefaults()
            TmpBtr.AppendEntity(NewPoly)
            DbsTrn.AddNewlyCreatedDBObject(NewPoly, True)
            PolyMeshAdd = NewPoly.ObjectId
        ElseIf WrkDat.Type = 2 Then
            ' The mesh is added to the database first, so that vertices and face records can be
            ' appended to an owner that is already in the database.
            Dim TmpMesh As New PolyFaceMesh
            TmpMesh.SetDatabaseDefaults()
            TmpBtr.AppendEntity(TmpMesh)
            DbsTrn.AddNewlyCreatedDBObject(TmpMesh, True)
            For CurRw As Integer = 0 To WrkDat.RowCnt - 1
                For currc As Integer = 0 To WrkDat.ColCnt - 1
                    Dim CurPnt As Point3d = WrkDat.PntArr(CurRw, currc)
                    Dim TmpVrt As New PolyFaceMeshVertex(CurPnt)
                    TmpMesh.AppendVertex(TmpVrt)
                    DbsTrn.AddNewlyCreatedDBObject(TmpVrt, True)
                Next
            Next
            ' Face records number vertices from 1 in the order they were appended, row by row.
            ' With ColCnt 3, the first face of row 0 uses vertices 1, 2, 5, 4, and RowIdx and
            ' NxtIdx then advance by 3 for the next row.
            Dim RowIdx As Integer = 1
            Dim NxtIdx As Integer = WrkDat.ColCnt + 1
            For CurRw As Integer = 0 To WrkDat.RowCnt - 2
                For currc As Integer = 0 To WrkDat.ColCnt - 2
                    Dim CurLft As Integer = RowIdx + currc + 0
                    Dim CurRgt As Integer = RowIdx + currc + 1
                    Dim NxtLft As Integer = NxtIdx + currc + 0
                    Dim NxtRgt As Integer = NxtIdx + currc + 1
                    ' The order CurLft, CurRgt, NxtRgt, NxtLft walks round the cell instead of
                    ' across its diagonal.
                    Dim CurRec As New FaceRecord(CurLft, CurRgt, NxtRgt, NxtLft)
                    TmpMesh.AppendFaceRecord(CurRec)
                    DbsTrn.AddNewlyCreatedDBObject(CurRec, True)
                Next
                RowIdx += WrkDat.ColCnt
                NxtIdx += WrkDat.ColCnt
            Next
            PolyMeshAdd = TmpMesh.ObjectId
        ElseIf WrkDat.Type = 3 Then
            ' Same row-by-row vertex order as the other types, but face indices start at 0. With
            ' ColCnt 3, the first face is 0, 1, 4, 3.
            Dim SdmPnt As Point3dCollection = New Point3dCollection
            Dim SdmFac As Int32Collection = New Int32Collection
            For CurRw As Integer = 0 To WrkDat.RowCnt - 1
                For currc As Integer = 0 To WrkDat.ColCnt - 1
                    SdmPnt.Add(WrkDat.PntArr(CurRw, currc))
                Next
            Next
            Dim RowIdx As Integer = 0
            Dim NxtIdx As Integer = WrkDat.ColCnt
            For CurRw As Integer = 0 To WrkDat.RowCnt - 2
                For currc As Integer = 0 To WrkDat.ColCnt - 2
                    Dim CurLft As Integer = RowIdx + currc + 0
                    Dim CurRgt As Integer = RowIdx + currc + 1
                    Dim NxtLft As Integer = NxtIdx + currc + 0
                    Dim NxtRgt As Integer = NxtIdx + currc + 1

                    SdmFac.Add(4)        'number of sides (270)
                    SdmFac.Add(CurLft)   'pt index (271)
                    SdmFac.Add(CurRgt)
                    SdmFac.Add(NxtRgt)
                    SdmFac.Add(NxtLft)
                Next
                RowIdx += WrkDat.ColCnt
                NxtIdx += WrkDat.ColCnt
            Next
            Dim NewSdm As New SubDMesh
            NewSdm.SetDatabaseDefaults()
            ' Smoothing level 0 keeps the quads as computed.
            NewSdm.SetSubDMesh(SdmPnt, SdmFac, 0)
            TmpBtr.AppendEntity(NewSdm)
            DbsTrn.AddNewlyCreatedDBObject(NewSdm, True)
            PolyMeshAdd = NewSdm.ObjectId
        End If
    End Function
    ''' <summary>
    ''' Chains the edges whose Int flag is False into one ordered outline. The fourth argument
    ''' supplies the points and the fifth receives the outline.
    ''' </summary>
    Private Sub TinGetBorder(ByRef PrcHed As TinSupport.OldHeader, ByRef PrcEdg() As TinSupport.TinEdge, ByRef PrcTri() As TinSupport.TinTriangle, ByRef TmpPts() As Point3d, ByRef PrcPts() As Point3d)
        If PrcHed.NumEdg = 0 Then ComSurFileIO.TinEdgeSet(PrcHed, PrcEdg, PrcTri)

        Dim SegOne As New List(Of Point3d)
        Dim SegTwo As New List(Of Point3d)
        ' Each kept edge is stored as a start point in SegOne and an end point in SegTwo at the
        ' same index.
        For CurNdx As UInteger = 0 To PrcHed.NumEdg - 1
            If PrcEdg(CurNdx).Int = False Then
                SegOne.Add(TmpPts(PrcEdg(CurNdx).Id1))
                SegTwo.Add(TmpPts(PrcEdg(CurNdx).Id2))
            End If
        Next
        Dim Parsed As Boolean
        ' With two or fewer such edges the output array is left as passed in.
        If SegOne.Count > 2 Then
            Dim CurCnt As Long = SegOne.Count
            ' One flag per segment, set once a segment has joined the chain.
            Dim PolCnt(CurCnt) As Boolean
            Dim CurBnd As New List(Of Point3d)
            'add start segment
            CurBnd.Add(SegOne(0))
            CurBnd.Add(SegTwo(0))
            PolCnt(0) = True
            ' Each pass attaches the first unused segment that touches either end of the chain, in
            ' either direction, then starts a new pass. With segments A-B, C-D and B-C, the chain
            ' grows A,B then A,B,C then A,B,C,D.
            Do
                Parsed = False

                For CurNdx As UInteger = 1 To CurCnt - 1
                    If Not PolCnt(CurNdx) Then
                        ' Points match within 0.00000001, so endpoints that differ only by
                        ' rounding still join.
                        If SupExtMath.PntEqual(CurBnd(CurBnd.Count - 1), SegOne(CurNdx), True, 0.00000001) Then
                            CurBnd.Add(SegTwo(CurNdx))
                            PolCnt(CurNdx) = True
                            Parsed = True
                            Exit For
                        ElseIf SupExtMath.PntEqual(CurBnd(0), SegTwo(CurNdx), True, 0.00000001) Then
                            CurBnd.Insert(0, SegOne(CurNdx))
                            PolCnt(CurNdx) = True
                            Parsed = True
                            Exit For
                        ElseIf SupExtMath.PntEqual(CurBnd(CurBnd.Count - 1), SegTwo(CurNdx), True, 0.00000001) Then
                            CurBnd.Add(SegOne(CurNdx))
                            PolCnt(CurNdx) = True
                            Parsed = True
                            Exit For
                        ElseIf SupExtMath.PntEqual(CurBnd(0), SegOne(CurNdx), True, 0.00000001) Then
                            CurBnd.Insert(0, SegTwo(CurNdx))
                            PolCnt(CurNdx) = True
                            Parsed = True
                            Exit For
                        End If
                    End If
                Next
                ' A pass that attaches nothing ends the search. When the outline closes, the last
                ' segment adds its start point again at the end of the chain.
                If Not Parsed Then Exit Do
            Loop
            PrcPts = CurBnd.ToArray
        End If

    End Sub
End Class
