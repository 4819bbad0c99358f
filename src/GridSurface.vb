' Stores a terrain surface as a rectangular grid of elevations and fills it, edits it, queries it,
' draws it and saves it in the drawing. Node (row, col) lies at the extents' MinPoint plus col
' cell widths in X and row cell heights in Y, and its elevation is held in _ElvDat(row, col). A
' node holding _NulVal has no elevation, and every query, contour and volume routine skips it. The
' grid must first be sized, by the sizing constructor, SetParms, LoadFile or LoadGrid. After that,
' fills such as ApplyInvDist, ApplyTriangulation or SetValues write nodes, boundaries null them,
' and UpdateBounds refreshes the Z range kept in the extents. Drawing output and contours read the
' same array, and SaveGrid and LoadGrid use one shared layout for the header and the row-major
' values.
Imports DotNetSupp
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Public Class GridSurface
    ''' <summary>
    ''' Used as the block name, as the prefix of every layer DoDrawables creates, and as the
    ''' bracketed part of the key under which SaveGrid stores the grid.
    ''' </summary>
    Private _CurNam As String = ""
    ''' <summary>
    ''' Kept as Object because LoadGrid and HeaderGet assign raw values to it, and the Description
    ''' getter turns it into a string only when it is read.
    ''' </summary>
    Private _DesStr As Object = ""
    Private _EchRes As Boolean = True
    Private _PrjCod As String = ""
    Private _CelWid As Double = 0
    Private _CelHgt As Double = 0
    Private _DatTim As Date = Now
    ''' <summary>
    ''' MinPoint X and Y give the location of node (0,0), and MinPoint and MaxPoint Z give the
    ''' elevation range of the non-null nodes.
    ''' </summary>
    Private _ExtBox As Extents3d = Nothing
    Private _NumRow As Integer = 0
    Private _NumCol As Integer = 0
    ''' <summary>
    ''' Marks a node with no elevation; SetNull and the sizing constructor fill the whole grid with
    ''' it.
    ''' </summary>
    Private _NulVal As Double = -32767
    Private _Rotate As Double = 0
    Private _LnkFil As String = ""
    ''' <summary>
    ''' Indexed (row, col), with row 0 at MinPoint.Y and column 0 at MinPoint.X, and sized NumRow by
    ''' NumCol.
    ''' </summary>
    Private _ElvDat As Double(,)
    ''' <summary>
    ''' Set by the fill and load methods; SaveFile and SaveGrid write nothing while it is False.
    ''' </summary>
    Private _ValSur As Boolean = False
#Region "Public Properties"
    Public Property Name As String
        Get
            Return _CurNam
        End Get
        Set(value As String)
            _CurNam = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _DesStr.ToString.StripTerminator.Trim
        End Get
        Set(value As String)
            _DesStr = value
        End Set
    End Property
    Public Property EchoOutput As Boolean
        Get
            Return _EchRes
        End Get
        Set(value As Boolean)
            _EchRes = value
        End Set
    End Property
    Public Property PrjCod As String
        Get
            Return _PrjCod
        End Get
        Set(value As String)
            _PrjCod = value
        End Set
    End Property
    Public ReadOnly Property CelWid As Double
        Get
            Return _CelWid
        End Get
    End Property
    Public ReadOnly Property CelHgt As Double
        Get
            Return _CelHgt
        End Get
    End Property
    Public Property DatTim As Date
        Get
            Return _DatTim
        End Get
        Set(value As Date)
            _DatTim = value
        End Set
    End Property
    Public ReadOnly Property Extents As Extents3d
        Get
            Return _ExtBox
        End Get
    End Property
    Public ReadOnly Property NumRow As Integer
        Get
            Return _NumRow
        End Get
    End Property
    Public ReadOnly Property NumCol As Integer
        Get
            Return _NumCol
        End Get
    End Property
    Public ReadOnly Property Rotation As Double
        Get
            Return _Rotate
        End Get
    End Property
    Public ReadOnly Property NulVal As Double
        Get
            Return _NulVal
        End Get
    End Property
    Public Property LinkFile As String
        Get
            Return _LnkFil
        End Get
        Set(value As String)
            _LnkFil = value
        End Set
    End Property
    ''' <summary>
    ''' Averages only the non-null nodes, using exact equality against _NulVal, and scans the whole
    ''' grid on every read.
    ''' </summary>
    Public ReadOnly Property MeanElevation As Double
        Get
            Dim ElvLst As New List(Of Double)
            For Row As Integer = 0 To _NumRow - 1
                For Col As Integer = 0 To _NumCol - 1
                    If Not _ElvDat(Row, Col).Equals(_NulVal) Then
                        ElvLst.Add(_ElvDat(Row, Col))
                    End If
                Next
            Next
            Return GenDouble.Average(ElvLst)
        End Get
    End Property
    Public Property IsValid As Boolean
        Get
            Return _ValSur
        End Get
        Set(value As Boolean)
            _ValSur = value
        End Set
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Leaves _ElvDat unallocated, so SetParms, LoadFile or LoadGrid must run before any method
    ''' that reads or writes nodes.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Sizes the grid so TarSiz cells span the box, then recentres the extents on the box
    ''' centre. For a box from (0,0), 100 wide and 95 high, with TarSiz 10: NumCol = CInt(11) =
    ''' 11 and NumRow = CInt(10.5) = 10, as CInt rounds halves to even. X becomes 0 to 100 and
    ''' Y 2.5 to 92.5. All nodes start null.
    ''' </summary>
    Public Sub New(SurNam As String, BoxExt As Extents3d, TarSiz As Double)
        Dim CloLoc As Point3d
        Dim CloCol As Double
        Dim CloRow As Double
        Dim FarLoc As Point3d
        Dim FarCol As Double
        Dim FarRow As Double
        Dim NewExt As Extents3d
        _CurNam = SurNam
        _NumRow = CInt((BoxExt.Height() / TarSiz) + 1.0)
        _NumCol = CInt((BoxExt.Width() / TarSiz) + 1.0)
        _CelHgt = TarSiz
        _CelWid = TarSiz
        CloRow = BoxExt.Center.Y - ((_NumRow - 1) * TarSiz * 0.5)
        FarRow = BoxExt.Center.Y + ((_NumRow - 1) * TarSiz * 0.5)
        CloCol = BoxExt.Center.X - ((_NumCol - 1) * TarSiz * 0.5)
        FarCol = BoxExt.Center.X + ((_NumCol - 1) * TarSiz * 0.5)
        ' The Z of the new extents comes from the box's own min and max Z until a fill sets the
        ' real elevation range.
        CloLoc = New Point3d(CloCol, CloRow, BoxExt.MinPoint.Z)
        FarLoc = New Point3d(FarCol, FarRow, BoxExt.MaxPoint.Z)
        NewExt = New Extents3d(CloLoc, FarLoc)
        _ExtBox = NewExt
        _NulVal = -32767
        ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
        For Row As Integer = 0 To _NumRow - 1
            For Col As Integer = 0 To _NumCol - 1
                _ElvDat(Row, Col) = _NulVal
            Next
        Next
    End Sub
#End Region
#Region "Public Methods"
    ''' <summary>
    ''' Returns 1 when the bounds are drawn plus one for each face; contour polylines add nothing to
    ''' the count. It needs an open top transaction, because new entities are registered with it.
    ''' The block named after the surface is reused and emptied, so each call replaces the previous
    ''' geometry rather than adding to it.
    ''' </summary>
    Public Function DoDrawables() As Integer
        DoDrawables = 0
        Dim Tnx As Transaction = ActDbs().TransactionManager.TopTransaction
        Dim DrwBlk As BlockTableRecord = BlockRecByName(ActDbs, _CurNam, OpenMode.ForWrite)
        If DrwBlk Is Nothing Then
            DrwBlk = BlockAdd(ActDbs, _CurNam).GetObject(OpenMode.ForWrite)
        Else
            ' Clears the entities already in the block so a redraw does not stack on earlier
            ' output.
            EmptyContents(DrwBlk, Nothing)
        End If
        DrwBlk.Comments = "MapWorks Surface Geometry Block"
#Region "Extents Lines"
        If MapDefault.SurDrwBnd Then
            Dim ExtPly As ObjectId = LayerAdd(ActDbs, _CurNam & "_BOUNDS", 1)
            ' The segments from CornerTics are drawn on the bounds layer; the count rises by one
            ' for the whole set, however many segments there are.
            Dim ExtCol As List(Of Segment) = CornerTics(_ExtBox)
            For Each ExpLin As Segment In ExtCol
                Dim DrwLin As ObjectId = DrwBlk.AddLine(ExpLin.BegPnt, ExpLin.EndPnt)
                DirectCast(DrwLin.GetObject(OpenMode.ForWrite), Entity).LayerId = ExtPly
            Next
            DoDrawables += 1
        End If
#End Region
#Region "Create Faces"
        If MapDefault.SurDrwTin Then
            Dim FacLay As ObjectId = LayerAdd(ActDbs, _CurNam & "_FACES", 9)
            ' Quadrangles yields only cells whose four corners are all non-null, so holes in the
            ' grid appear as gaps in the faces.
            For Each TriQad As Quadrangle In Quadrangles()
                Using EntFac As New Face
                    EntFac.SetDatabaseDefaults()
                    EntFac.SetVertexAt(0, TriQad.PointA)
                    EntFac.SetVertexAt(1, TriQad.PointB)
                    EntFac.SetVertexAt(2, TriQad.PointC)
                    EntFac.SetVertexAt(3, TriQad.PointD)
                    EntFac.LayerId = FacLay
                    DrwBlk.AppendEntity(EntFac)
                    Tnx.AddNewlyCreatedDBObject(EntFac, True)
                    DoDrawables += 1
                End Using
            Next
        End If
#End Region
#Region "Create Contours"
        If MapDefault.SurDrwCon Then
            ' Levels step by MajInt, and a level that is a whole multiple of five steps goes on
            ' the _CONTMAJ layer with the SurColMaj colour. With MajInt 1, level 105 gives 105 Mod
            ' 5 = 0 and goes to the major layer, while 103 gives 3 and goes to the minor one.
            Dim MajInt As Single = MapDefault.SurDrwInt
            Dim MinInt As Single = MajInt * 5.0
            Dim ConCol As New List(Of Double)
            ' The level range starts and ends at values rounded from the extents' Z range by
            ' GenDouble.RoundBy, with the step's sign passed negative for the lower end.
            Dim MinElv As Double = DotNetSupp.GenDouble.RoundBy(_ExtBox.MinPoint.Z, -MajInt)
            Dim MaxElv As Double = DotNetSupp.GenDouble.RoundBy(_ExtBox.MaxPoint.Z, MajInt)
            For Elv As Double = MinElv To MaxElv Step MajInt
                ConCol.Add(Elv)
            Next
            Dim MajLay As ObjectId = LayerAdd(ActDbs, _CurNam & "_CONTMAJ", 5)
            Dim MinLay As ObjectId = LayerAdd(ActDbs, _CurNam & "_CONTMIN", 8)
            Dim ConLst As List(Of List(Of Point3d)) = Contours(ConCol)
            For Each ElvPnt As List(Of Point3d) In ConLst
                ' Each joined contour carries its level in the Z of its points. Rounding to three
                ' decimals makes the Mod test reliable: 104.99999 becomes 105.0, whose remainder
                ' is 0 within the 0.0001 tolerance.
                Dim ConVal As Double = Math.Round(ElvPnt(0).Z, 3)
                Dim IntVal As Double = ConVal Mod MinInt
                Dim IntLay As ObjectId = IIf(Math.Abs(IntVal) < 0.0001, MajLay, MinLay)
                Using EntCon As New Polyline
                    EntCon.SetDatabaseDefaults()
                    EntCon.LayerId = IIf(Math.Abs(IntVal) < 0.0001, MajLay, MinLay)
                    EntCon.ColorIndex = IIf(Math.Abs(IntVal) < 0.0001, MapDefault.SurColMaj, MapDefault.SurColMin)
                    EntCon.Elevation = ConVal
                    EntCon.Plinegen = True
                    For Each VrtPnt As Point3d In ElvPnt
                        ' Vertices go in as 2D points, and the polyline's Elevation property
                        ' carries the level instead.
                        EntCon.AddVertexAt(EntCon.NumberOfVertices, VrtPnt.To2D, 0, 0, 0)
                    Next
                    DrwBlk.AppendEntity(EntCon)
                    Tnx.AddNewlyCreatedDBObject(EntCon, True)
                End Using
            Next
        End If
#End Region
        ' The block reference is inserted at the origin because the block's geometry is already in
        ' world coordinates. No reference is made when only contours were drawn, since they do not
        ' count.
        If DoDrawables > 0 Then
            Dim ModSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim DefLoc As Point3d = New Point3d
            Dim BlkRef As New BlockReference(DefLoc, DrwBlk.ObjectId)
            BlkRef.SetDatabaseDefaults()
            ModSpc.AppendEntity(BlkRef)
            Tnx.AddNewlyCreatedDBObject(BlkRef, True)
        End If
    End Function
    ''' <summary>
    ''' Inverse-distance weighting. For each node, every source point within SrcRad in plan
    ''' contributes Z / d^PowVal, and the sum is divided by the sum of 1 / d^PowVal. For a node at
    ''' (0,0) with PowVal 1, sources (3,4,10) at d=5 and (6,8,20) at d=10 give (2 + 2) / (0.2 + 0.1)
    ''' = 13.33. A node with no source in range receives -32767, the default null value.
    ''' </summary>
    Public Function ApplyInvDist(PntLst As List(Of Point3d), SrcRad As Double, Optional PowVal As Double = 1.0) As Boolean
        Dim PntDis As Double
        Dim PntHgt As Double
        ' The inline note is a hint only; the tolerance is 0.01 in whatever units the coordinates
        ' use.
        Dim SamTol As Double = 0.01 '0.01 ft or 0.01 m
        Dim ElvTot As Double
        Dim WgtTot As Double
        Dim UseElv As Double
        Dim MinVal As Double = Double.MaxValue
        Dim MaxVal As Double = Double.MinValue
        ProgressInit(ActEdt, "Applying InvDist:", _NumRow)
        For Row As Integer = 0 To _NumRow - 1
            PntHgt = _ExtBox.MinPoint.Y + (Row * _CelHgt)
            For Col As Integer = 0 To _NumCol - 1
                PntDis = _ExtBox.MinPoint.X + (Col * _CelWid)
                ElvTot = 0
                WgtTot = 0
                ' This value stays when no source lies within SrcRad, and it is also the value the
                ' min/max tracking below ignores.
                UseElv = -32767
                For Each SrcPnt As Point3d In PntLst
                    If Distance(SrcPnt, New Point3d(PntDis, PntHgt, 0), False) <= SrcRad Then
                        ' A point within SamTol in both X and Y is taken as is, which also
                        ' keeps a zero distance out of the division. WgtTot = 0 tells the
                        ' averaging step below to keep that elevation.
                        If Math.Abs(SrcPnt.X - PntDis) < SamTol And Math.Abs(SrcPnt.Y - PntHgt) < SamTol Then
                            UseElv = SrcPnt.Z
                            WgtTot = 0
                            Exit For
                        End If
                        Dim DelX As Double = SrcPnt.X - PntDis
                        Dim DelY As Double = SrcPnt.Y - PntHgt
                        ' Raising the squared distance to PowVal/2 gives distance^PowVal without a
                        ' separate square root; with PowVal 2 it is simply dx² + dy².
                        Dim DisVal As Double = Math.Pow(DelX * DelX + DelY * DelY, PowVal * 0.5)
                        ElvTot += (SrcPnt.Z / DisVal)
                        WgtTot += (1.0 / DisVal)
                    End If
                Next
                If WgtTot > 0 Then UseElv = ElvTot / WgtTot
                If UseElv <> -32767 Then
                    MinVal = Math.Min(MinVal, UseElv)
                    MaxVal = Math.Max(MaxVal, UseElv)
                End If
                _ElvDat(Row, Col) = UseElv
            Next
            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        ' The extents' Z range becomes the lowest and highest interpolated values, leaving X and Y
        ' unchanged.
        _ExtBox.SetMinZ(MinVal)
        _ExtBox.SetMaxZ(MaxVal)
        ' This overwrites any earlier description and the timestamp, and marks the surface valid
        ' whatever the outcome; the method always returns True.
        _DesStr = "MapWorks Inverse Distance, Power:" & PowVal.ToString
        _DatTim = Now
        _ValSur = True
        ApplyInvDist = True
    End Function
    ''' <summary>
    ''' Each triangle's three vertex ids index into the TinSur.Points list. ApplyTriangle stamps
    ''' every node under each triangle, and a node covered by no triangle keeps its previous value.
    ''' A later triangle overwrites a node it shares with an earlier one. UpdateBounds then rebuilds
    ''' the Z range from the non-null nodes.
    ''' </summary>
    Public Function ApplyTriangulation(TinSur As TinSurface) As Boolean
        Dim Pt1 As Point3d
        Dim Pt2 As Point3d
        Dim Pt3 As Point3d
        Dim TinPts As List(Of Point3d) = TinSur.Points
        Dim SrfTri As List(Of TinSupport.TinTriangle) = TinSur.GetTriangleIds
        ProgressInit(ActEdt, "Applying Triangulation: ", SrfTri.Count)
        For TriId As Integer = 0 To SrfTri.Count - 1
            Pt1 = TinPts(CInt(SrfTri(TriId).Id1))
            Pt2 = TinPts(CInt(SrfTri(TriId).Id2))
            Pt3 = TinPts(CInt(SrfTri(TriId).Id3))
            ApplyTriangle(Pt1, Pt2, Pt3)
            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        UpdateBounds()
        _ValSur = True
        ApplyTriangulation = True
    End Function
    ''' <summary>
    ''' Returns True only when at least one node passed the inside test; otherwise it returns the
    ''' default False. The triangle's bounding box becomes a row and column window, widened outward
    ''' by Row and Column, and the window is clipped to the grid. With cell 10, origin Y 0 and the
    ''' triangle spanning Y 12 to 37, rows 1 to 4 are tested.
    ''' </summary>
    Public Function ApplyTriangle(TriPt1 As Point3d, TriPt2 As Point3d, TriPt3 As Point3d) As Boolean
        Dim TriFac As New List(Of Point3d) : TriFac.Add(TriPt1) : TriFac.Add(TriPt2) : TriFac.Add(TriPt3)
        Dim TriExt As Extents3d = SupExtPoint3d.Extents(TriFac)
        Dim GrdHgt As Double
        Dim GrdDis As Double
        Dim GrdLoc As Point3d
        Dim CldRow As Integer = Row(TriExt.MinPoint.Y, -1)
        Dim CldCol As Integer = Column(TriExt.MinPoint.X, -1)
        Dim FarRow As Integer = Row(TriExt.MaxPoint.Y, +1)
        Dim FarCol As Integer = Column(TriExt.MaxPoint.X, +1)
        For IndRow As Integer = CldRow To FarRow
            If IndRow >= 0 AndAlso IndRow < _NumRow Then
                GrdHgt = _ExtBox.MinPoint.Y + (IndRow * _CelHgt)
                For IndCol As Integer = CldCol To FarCol
                    If IndCol >= 0 AndAlso IndCol < _NumCol Then
                        GrdDis = _ExtBox.MinPoint.X + (IndCol * _CelWid)
                        Dim RayPnt As Boolean = False
                        Dim PntSid(2) As Integer
                        Dim TriLoc As Point3d = New Point3d(GrdDis, GrdHgt, 0)
                        ' WhichSide is asked for the node's side of each edge taken in vertex
                        ' order; the same answer for all three edges puts the node inside the
                        ' triangle whichever way it winds.
                        PntSid(0) = SupExtPoint3d.WhichSide(TriLoc, TriFac(0), TriFac(1))
                        PntSid(1) = SupExtPoint3d.WhichSide(TriLoc, TriFac(1), TriFac(2))
                        PntSid(2) = SupExtPoint3d.WhichSide(TriLoc, TriFac(2), TriFac(0))
                        If PntSid(1) = PntSid(0) And PntSid(2) = PntSid(0) Then RayPnt = True
                        ' A zero from any edge also lets the node through, so nodes lying on a
                        ' triangle edge are filled.
                        If PntSid(0) = 0 OrElse PntSid(1) = 0 OrElse PntSid(2) = 0 Then RayPnt = True
                        If RayPnt = True Then
                            ' Two points sharing the node's X and Y define a vertical line. Its
                            ' intersection with the triangle's plane gives the elevation at that
                            ' node, and a non-positive return leaves the node unchanged.
                            Dim RayPt1 As Point3d = New Point3d(GrdDis, GrdHgt, 32500)
                            Dim RayPt2 As Point3d = New Point3d(GrdDis, GrdHgt, 32000)
                            If SupExtMath.RayPlaneIntersect(RayPt1, RayPt2, TriFac(0), TriFac(1), TriFac(2), GrdLoc) > 0 Then
                                _ElvDat(IndRow, IndCol) = GrdLoc.Z
                            End If
                            ApplyTriangle = True
                        End If
                    End If
                Next
            End If
        Next
    End Function
    ''' <summary>
    ''' With no boundary every node takes SetVal, null nodes included. With a boundary, only nodes
    ''' that PntInPoly finds inside the polygon change; the rest keep their values.
    ''' </summary>
    Public Sub SetValues(SetVal As Double, Optional BndPts As List(Of Point3d) = Nothing)
        If BndPts Is Nothing Then
            For Row As Integer = 0 To _NumRow - 1
                For Col As Integer = 0 To _NumCol - 1
                    _ElvDat(Row, Col) = SetVal
                Next
            Next
        Else
            For Row As Integer = 0 To _NumRow - 1
                Dim BegNor As Double = _ExtBox.MinPoint.Y + (Row * _CelHgt)
                For Col As Integer = 0 To _NumCol - 1
                    Dim StrPnt As Point3d = New Point3d(_ExtBox.MinPoint.X + (Col * _CelWid), BegNor, 0)
                    Dim UseExt As Extents3d = SupExtPoint3d.Extents(BndPts)
                    Dim PntSet As Boolean = PntInPoly(StrPnt, UseExt, BndPts, True)
                    If PntSet = True Then _ElvDat(Row, Col) = SetVal
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' BndTyp 1 nulls the nodes outside the polygon and BndTyp 2 nulls those inside; any other type
    ''' leaves the grid untouched. A list that is Nothing or has fewer than three points is ignored.
    ''' Nodes already null are not tested again.
    ''' </summary>
    Public Sub ApplyBoundary(BndPts As List(Of Point3d), BndTyp As Integer)
        If BndPts IsNot Nothing AndAlso BndPts.Count > 2 Then
            Dim InsRes As Boolean
            Dim BndExt As Extents3d = SupExtPoint3d.Extents(BndPts)
            Dim PntNor As Double = _ExtBox.MinPoint.Y
            For Row As Integer = 0 To _NumRow - 1
                ' Starting one cell width west means the increment at the top of the column loop
                ' puts column 0 exactly at MinPoint.X.
                Dim PntEas As Double = _ExtBox.MinPoint.X - _CelWid
                For Col As Integer = 0 To _NumCol - 1
                    PntEas += _CelWid
                    If _ElvDat(Row, Col) <> _NulVal Then
                        InsRes = PntInPoly(New Point3d(PntEas, PntNor, 0.0), BndExt, BndPts, True)
                        If BndTyp = 1 And InsRes = False Then
                            '              Remove    ^^^^^
                            _ElvDat(Row, Col) = _NulVal
                        ElseIf BndTyp = 2 And InsRes = True Then
                            '                Eliminate   ^^^^^^^^^
                            _ElvDat(Row, Col) = _NulVal
                        End If
                    End If
                Next
                PntNor += _CelHgt
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each boundary only ever nulls nodes, using a test that does not depend on elevations. A node
    ''' therefore ends null if any boundary's rule hits it, whatever the order of the list.
    ''' </summary>
    Public Sub ApplyBoundaries(BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))))
        For Each BndKvp As KeyValuePair(Of Integer, List(Of Point3d)) In BndCol
            ApplyBoundary(BndKvp.Value, BndKvp.Key)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds only the Z range of the extents from the non-null nodes; X and Y are kept. Call it
    ''' after edits that change elevations, so contour levels and StatDict reflect them.
    ''' </summary>
    Public Sub UpdateBounds()
        Dim MaxElv As Double = Double.MinValue
        Dim MinElv As Double = Double.MaxValue
        For Row As Integer = 0 To _NumRow - 1
            For Col As Integer = 0 To _NumCol - 1
                If _ElvDat(Row, Col) <> _NulVal Then
                    MaxElv = Math.Max(MaxElv, _ElvDat(Row, Col))
                    MinElv = Math.Min(MinElv, _ElvDat(Row, Col))
                End If
            Next
        Next
        Dim MinPnt As New Point3d(_ExtBox.MinPoint.X, _ExtBox.MinPoint.Y, MinElv)
        Dim MaxPnt As New Point3d(_ExtBox.MaxPoint.X, _ExtBox.MaxPoint.Y, MaxElv)
        _ExtBox = New Extents3d(MinPnt, MaxPnt)
    End Sub
    ''' <summary>
    ''' Reallocates the array from the current NumRow and NumCol and fills it with the null value,
    ''' discarding every elevation. Calling it with no argument also resets the null value to
    ''' -32767.
    ''' </summary>
    Public Sub SetNull(Optional NulVal As Double = -32767)
        _NulVal = NulVal
        ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
        For Row As Integer = 0 To _NumRow - 1
            For Col As Integer = 0 To _NumCol - 1
                _ElvDat(Row, Col) = _NulVal
            Next
        Next
    End Sub
    ''' <summary>
    ''' Unlike the sizing constructor, this keeps BoxExt as given and does not recentre it. The node
    ''' count is rounded, so the last node can fall short of or beyond MaxPoint. With width 95 and
    ''' ColWid 10, CInt(10.5) gives 10 columns, with nodes at X 0 to 90.
    ''' </summary>
    Public Sub SetParms(SurNam As String, BoxExt As Extents3d, RowHgt As Double, ColWid As Double)
        _CurNam = SurNam
        _ExtBox = BoxExt
        _NumCol = CInt((_ExtBox.Width / ColWid) + 1.0)
        _NumRow = CInt((_ExtBox.Height / RowHgt) + 1.0)
        _CelWid = ColWid
        _CelHgt = RowHgt
        SetNull()
    End Sub
    ''' <summary>
    ''' No range check is made: an index outside the array throws IndexOutOfRangeException.
    ''' </summary>
    Public Sub SetValue(RowInd As Integer, ColInd As Integer, SetElv As Double)
        _ElvDat(RowInd, ColInd) = SetElv
    End Sub
    ''' <summary>
    ''' RetRng 0 snaps the point to the node at or below and left of it. With cell 10 and origin 0,
    ''' the point (27, 43) writes node row 4, column 2. A point outside the extents is ignored.
    ''' </summary>
    Public Sub SetValue(PntLoc As Point3d)
        If _ExtBox.Encloses(PntLoc, True) Then
            Dim RowInd As Integer = Row(PntLoc.Y, RetRng:=0)
            Dim ColInd As Integer = Column(PntLoc.X, RetRng:=0)
            _ElvDat(RowInd, ColInd) = PntLoc.Z
        End If
    End Sub
    ''' <summary>
    ''' Returns the stored value as is, which may be the null value; Volume reads the comparison
    ''' grid through this overload.
    ''' </summary>
    Public Function ElevationAt(RowInd As Integer, ColInd As Integer) As Double
        Return _ElvDat(RowInd, ColInd)
    End Function
    ''' <summary>
    ''' Returns -32767 outside the extents or when the interpolating triangle has a null corner. The
    ''' bracketing rows and columns coincide when the point lies on a grid line. A point exactly on
    ''' a node returns that node's value, and a point on one grid line is interpolated along that
    ''' line. Otherwise the cell is split along its SW-NE diagonal, and the elevation comes from the
    ''' plane of the half that holds the point.
    ''' </summary>
    Public Function ElevationAt(ChkPnt As Point3d) As Double
        ElevationAt = -32767
        If Not _ExtBox.Encloses(ChkPnt, True) Then Exit Function
        Dim BotRow As Integer = Row(ChkPnt.Y, RetRng:=-1)
        Dim LefCol As Integer = Column(ChkPnt.X, RetRng:=-1)
        Dim TopRow As Integer = Row(ChkPnt.Y, RetRng:=+1)
        Dim RigCol As Integer = Column(ChkPnt.X, RetRng:=+1)
        If BotRow.Equals(TopRow) AndAlso LefCol.Equals(RigCol) Then
            Return _ElvDat(BotRow, LefCol)
        ElseIf BotRow.Equals(TopRow) Then
            Dim LefPnt As Point3d = NodeLocation(BotRow, LefCol)
            Dim RigPnt As Point3d = NodeLocation(BotRow, RigCol)
            Return PntElevOnLine(LefPnt, RigPnt, ChkPnt)
        ElseIf LefCol.Equals(RigCol) Then
            Dim BotPnt As Point3d = NodeLocation(BotRow, LefCol)
            Dim TopPnt As Point3d = NodeLocation(TopRow, LefCol)
            Return PntElevOnLine(BotPnt, TopPnt, ChkPnt)
        End If
        Dim BotLef As Point3d = NodeLocation(BotRow, LefCol)
        Dim TopLef As Point3d = NodeLocation(TopRow, LefCol)
        Dim TopRig As Point3d = NodeLocation(TopRow, RigCol)
        Dim BotRig As Point3d = NodeLocation(BotRow, RigCol)
        Dim UpLef As New Triangle(BotLef, TopLef, TopRig, 0)
        Dim LoRig As New Triangle(BotLef, TopRig, BotRig, 0)
        ' UpLef is used when it encloses the point, otherwise LoRig. With cell 10 at (0,0), the
        ' point (3,7) lies above the diagonal and falls in UpLef.
        Dim UseTri As Triangle = IIf(UpLef.Encloses(ChkPnt, False), UpLef, LoRig)
        If Not (SupExtPoint3d.Elevations(UseTri.Points).Contains(_NulVal)) Then
            Dim CldPnt As Point3d = New Point3d(ChkPnt.X, ChkPnt.Y, 32500.0)
            Dim FarPnt As Point3d = New Point3d(ChkPnt.X, ChkPnt.Y, 32000.0)
            Dim RetPnt As Point3d = Nothing
            If RayPlaneIntersect(CldPnt, FarPnt, UseTri.PointA, UseTri.PointB, UseTri.PointC, RetPnt) > 0 Then ElevationAt = RetPnt.Z
        End If
    End Function
    ''' <summary>
    ''' Lists the non-null nodes as 3D points, row by row from MinPoint.Y northward and west to east
    ''' within each row.
    ''' </summary>
    Public Function GetPoints() As List(Of Point3d)
        GetPoints = New List(Of Point3d)
        For Row As Long = 0 To _NumRow - 1
            Dim PntHgt As Double = _ExtBox.MinPoint.Y + (Row * _CelHgt)
            For Col As Long = 0 To _NumCol - 1
                If _ElvDat(Row, Col) <> _NulVal Then
                    Dim PntDis = _ExtBox.MinPoint.X + (Col * _CelWid)
                    GetPoints.Add(New Point3d(PntDis, PntHgt, _ElvDat(Row, Col)))
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' Same walk as GetPoints, keeping only nodes for which ExtBox.Encloses holds for the 3D node
    ''' point.
    ''' </summary>
    Public Function GetPoints(ExtBox As Extents3d) As List(Of Point3d)
        GetPoints = New List(Of Point3d)
        For Row As Long = 0 To _NumRow - 1
            Dim PntHgt As Double = _ExtBox.MinPoint.Y + (Row * _CelHgt)
            For Col As Long = 0 To _NumCol - 1
                If _ElvDat(Row, Col) <> _NulVal Then
                    Dim PntDis = _ExtBox.MinPoint.X + (Col * _CelWid)
                    Dim ChkPnt As New Point3d(PntDis, PntHgt, _ElvDat(Row, Col))
                    If ExtBox.Encloses(ChkPnt, True) Then GetPoints.Add(New Point3d(PntDis, PntHgt, _ElvDat(Row, Col)))
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' Each cell is split along its SW-NE diagonal as in ElevationAt, and a triangle with a null
    ''' corner is skipped. Of the hits ahead of PriPnt along the ray through SecPnt, the nearest
    ''' wins. Point3d.Origin is returned when there is none.
    ''' </summary>
    Public Function Intersection(PriPnt As Point3d, SecPnt As Point3d) As Point3d
        Intersection = Point3d.Origin
        ' RayDir is not normalised, so CurDis is the hit's projection scaled by the ray length.
        ' That is enough for ordering hits and for telling ahead (CurDis >= 0) from behind.
        Dim RayDir As Vector3d = PriPnt.GetVectorTo(SecPnt), MinDis As Double = Double.MaxValue, CurPnt As Point3d
        For Row As Long = 0 To _NumRow - 2
            For Col As Long = 0 To _NumCol - 2
                Dim BotLef As Point3d = NodeLocation(Row, Col), TopRig As Point3d = NodeLocation(Row + 1, Col + 1)
                ' The two remaining corners, NW then SE, form with the SW-NE diagonal the two
                ' triangles of the cell.
                For Each CnrPnt As Point3d In {NodeLocation(Row + 1, Col), NodeLocation(Row, Col + 1)}
                    If {BotLef.Z, TopRig.Z, CnrPnt.Z}.Contains(_NulVal) Then Continue For
                    ' Only return code 1 is accepted as a hit here, while ElevationAt and
                    ' ApplyTriangle accept any positive code.
                    If RayPlaneIntersect(PriPnt, SecPnt, BotLef, CnrPnt, TopRig, CurPnt) = 1 Then
                        Dim CurDis As Double = PriPnt.GetVectorTo(CurPnt).DotProduct(RayDir)
                        If CurDis >= 0 AndAlso CurDis < MinDis Then MinDis = CurDis : Intersection = CurPnt
                    End If
                Next
            Next
        Next
    End Function
    ''' <summary>
    ''' On success, header fields and a clone of the read array replace the current grid, and the
    ''' surface is marked valid. On failure the fields are left as they were. The name is not
    ''' changed by a file load.
    ''' </summary>
    Public Function LoadFile(FilNam As String) As Boolean
        Dim FilHdr As New GridSupport.GridHeader
        Dim ElvGrd(,) As Double = Nothing
        Dim ImpRes As Boolean
        EchoString(ActEdt, "DS> Importing File ... ", False) : GenSystem.DoEvents()
        ImpRes = ComSurFileIO.ReadGridFile(FilNam, FilHdr, ElvGrd, False)
        If ImpRes = True Then
            HeaderGet(FilHdr)
            _ElvDat = ElvGrd.Clone
            _ValSur = True
        End If
        EchoString(ActEdt, "DS> Importing File ... Done.", True) : GenSystem.DoEvents()
        LoadFile = ImpRes
    End Function
    ''' <summary>
    ''' The key ends in EMB for a grid stored in the drawing and in LNK for a link to a grid file.
    ''' The surface name is the text between the brackets of the key, as SaveGrid and SaveLink build
    ''' it. The key is read from the MapWorks dictionary under the drawing's named objects
    ''' dictionary.
    ''' </summary>
    Public Function LoadGrid(KeyNam As String) As Boolean
        If GenStrings.IsValid(KeyNam) Then
            Dim MainNod As DBDictionary = ActDbs.NamedObjectsDictionaryId.GetObject(OpenMode.ForRead)
            If MainNod.Contains("MapWorks") Then
                Dim SurNod As DBDictionary = MainNod.GetAt("MapWorks").GetObject(OpenMode.ForRead)
                Dim DatTyp As String = Right(KeyNam, 3)
                If DatTyp = "EMB" Then
                    Dim BegDat As Date = Now
                    EchoString(ActEdt, "DS> Reading GRID from Drawing ... ", False)
                    Dim MinEas As Double
                    Dim MinNor As Double
                    Dim MinElv As Double
                    Dim MaxEas As Double
                    Dim MaxNor As Double
                    Dim MaxElv As Double
                    Using LodGrd As Xrecord = SurNod.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        ' The XData layout matches SaveGrid: 0 application name, 1 version, 2
                        ' description, 3 project code, 4 timestamp, 5 to 10 min and max X, Y and
                        ' Z, 11 and 12 row and column counts, 13 and 14 cell width and height, 15
                        ' rotation, 16 null value.
                        Dim ClnDat As Array = LodGrd.GetXDataForApplication(GrdHdrAid).AsArray
                        _CurNam = KeyNam.Extract("[", "]")
                        _DesStr = ClnDat(2).Value
                        _PrjCod = ClnDat(3).Value
                        ' The timestamp text is read as yyyyMMddHHmmss, the format SaveGrid
                        ' writes: four digits of year, then two digits each of month, day, hour,
                        ' minute and second.
                        _DatTim = New Date(CInt(ClnDat(4).Value.ToString.Substring(0, 4)), CInt(ClnDat(4).Value.ToString.Substring(4, 2)), CInt(ClnDat(4).Value.ToString.Substring(6, 2)), CInt(ClnDat(4).Value.ToString.Substring(8, 2)), CInt(ClnDat(4).Value.ToString.Substring(10, 2)), CInt(ClnDat(4).Value.ToString.Substring(12, 2)))
                        MinEas = ClnDat(5).Value
                        MinNor = ClnDat(6).Value
                        MinElv = ClnDat(7).Value
                        MaxEas = ClnDat(8).Value
                        MaxNor = ClnDat(9).Value
                        MaxElv = ClnDat(10).Value
                        _NumRow = ClnDat(11).Value
                        _NumCol = ClnDat(12).Value
                        _CelWid = ClnDat(13).Value
                        _CelHgt = ClnDat(14).Value
                        _Rotate = ClnDat(15).Value
                        _NulVal = ClnDat(16).Value
                        ' Element 0 of the data is the GRDDAT1 tag, so values start at 1 and run
                        ' row-major. With 3 columns, row 0 reads elements 1 to 3 and row 1 reads 4
                        ' to 6.
                        Dim InpPnt As Integer = 1
                        Dim ClnAra As Array = LodGrd.Data.AsArray
                        ReDim _ElvDat(_NumRow - 1, _NumCol - 1)
                        For Row As Integer = 0 To _NumRow - 1
                            For Col As Integer = 0 To _NumCol - 1
                                _ElvDat(Row, Col) = ClnAra(InpPnt + Col).Value
                            Next
                            InpPnt += _NumCol
                        Next
                    End Using
                    Dim MinLoc As New Point3d(MinEas, MinNor, MinElv)
                    Dim MaxLoc As New Point3d(MaxEas, MaxNor, MaxElv)
                    _ExtBox = New Extents3d(MinLoc, MaxLoc)
                    _LnkFil = ""
                    _ValSur = True
                    Dim RutTim As String = Now.Subtract(BegDat).TotalSeconds.ToString("0.000")
                    EchoString(ActEdt, "DS> Reading GRID from Drawing ... " & RutTim & " Seconds.", True)
                ElseIf DatTyp = "LNK" Then
                    Dim RelNam As String = ""
                    Using LodGrd As Xrecord = SurNod.GetAt(KeyNam).GetObject(OpenMode.ForRead)
                        Dim RetBuf As ResultBuffer = LodGrd.Data
                        ' Element 1 holds the file name SaveLink wrote after its GRDLNK1 tag.
                        RelNam = RetBuf.AsArray()(1).Value.ToString
                        RetBuf.Dispose()
                    End Using
                    ' A relative name is resolved against the full path of the current drawing
                    ' before the file's existence is checked.
                    If GenSystem.IsRelativeName(RelNam) Then RelNam = GenSystem.GetRelativeRev(DwgFull(ActEdt), RelNam)
                    If System.IO.File.Exists(RelNam) Then
                        _DatTim = System.IO.Directory.GetLastWriteTime(RelNam)
                        If LoadFile(RelNam) Then
                            _LnkFil = RelNam
                            _CurNam = KeyNam.Extract("[", "]")
                            _ValSur = True
                        End If
                    End If
                End If
            End If
        End If
        Return _ValSur
    End Function
    ''' <summary>
    ''' Writes only while the surface is valid and returns whether an export was attempted. FilOpt
    ''' is passed through to GridFile.Export unchanged.
    ''' </summary>
    Public Function SaveFile(FilNam As String, Optional FilOpt As Integer = 0) As Boolean
        Dim ValFlg As Boolean = False
        If _ValSur Then
            Dim ExpGrd As New GridFile
            ExpGrd.CellHeight = _CelHgt
            ExpGrd.CellWidth = _CelWid
            ExpGrd.Creator = "AlreMex MapWorks"
            ExpGrd.DateTime = _DatTim
            ExpGrd.Description = _DesStr
            ExpGrd.EchoOutput = _EchRes
            ExpGrd.MinPoint = _ExtBox.MinPoint
            ExpGrd.MaxPoint = _ExtBox.MaxPoint
            ExpGrd.NullValue = _NulVal
            ExpGrd.ColumnCount = _NumCol
            ExpGrd.RowCount = _NumRow
            ExpGrd.ProjectCode = _PrjCod
            ExpGrd.Rotation = _Rotate
            ExpGrd.Elevations = _ElvDat
            ExpGrd.Export(FilNam, FilOpt)
            ValFlg = True
        End If
        Return ValFlg
    End Function
    ''' <summary>
    ''' Stores the header as XData under the registered application GrdHdrAid, and stores the
    ''' elevations as Xrecord data under the key GRD[name]EMB. SurNam also becomes the surface's
    ''' name. Nothing is written unless the surface is valid and the name passes GenStrings.IsValid.
    ''' </summary>
    Public Function SaveGrid(SurNam As String) As Boolean
        Dim ValFlg As Boolean = False
        If _ValSur And GenStrings.IsValid(SurNam) Then
            _CurNam = SurNam
            Dim BegDat As Date = Now
            EchoString(ActEdt, "DS> Saving GRID in Drawing ... ", False) : GenSystem.DoEvents()
            Dim DatInf As New ResultBuffer
            ' The group codes follow DXF XData use: 1001 names the application, 1000 holds
            ' strings, 1040 reals and 1071 a 32-bit integer. The order here must stay in step with
            ' the indexes LoadGrid reads.
            DatInf.Add(New TypedValue(1001, GrdHdrAid))
            DatInf.Add(New TypedValue(1000, "1.0"))
            DatInf.Add(New TypedValue(1000, _DesStr.Trim))
            DatInf.Add(New TypedValue(1000, _PrjCod))
            DatInf.Add(New TypedValue(1000, _DatTim.ToString("yyyyMMddHHmmss")))
            DatInf.Add(New TypedValue(1040, _ExtBox.MinPoint.X))
            DatInf.Add(New TypedValue(1040, _ExtBox.MinPoint.Y))
            DatInf.Add(New TypedValue(1040, _ExtBox.MinPoint.Z))
            DatInf.Add(New TypedValue(1040, _ExtBox.MaxPoint.X))
            DatInf.Add(New TypedValue(1040, _ExtBox.MaxPoint.Y))
            DatInf.Add(New TypedValue(1040, _ExtBox.MaxPoint.Z))
            DatInf.Add(New TypedValue(1071, _NumRow))
            DatInf.Add(New TypedValue(1071, _NumCol))
            DatInf.Add(New TypedValue(1040, _CelWid))
            DatInf.Add(New TypedValue(1040, _CelHgt))
            DatInf.Add(New TypedValue(1040, _Rotate))
            DatInf.Add(New TypedValue(1040, _NulVal))
            Dim TypVal As New List(Of TypedValue)(_NumRow * NumCol)
            ' The tag occupies element 0, which is why LoadGrid starts reading elevations at
            ' element 1.
            TypVal.Add(New TypedValue(1000, "GRDDAT1"))
            For RowInd As Integer = 0 To _NumRow - 1
                For ColInd As Integer = 0 To _NumCol - 1
                    TypVal.Add(New TypedValue(1040, _ElvDat(RowInd, ColInd)))
                Next
            Next
            ' The application name must be registered in the drawing before XData that names it
            ' can be attached to the Xrecord.
            RegAppAdd(ActDbs, GrdHdrAid)
            Dim GrdKey As String = "GRD[" & SurNam & "]EMB"
            Dim NewIdn As ObjectId = SupExtDatabase.XRecordSet(ActDbs, "MapWorks", GrdKey, New ResultBuffer(TypVal.ToArray))
            Dim ObjGrd As Xrecord = NewIdn.GetObject(OpenMode.ForWrite)
            ObjGrd.Data = New ResultBuffer(TypVal.ToArray)
            ObjGrd.XData = DatInf
            Dim RutTim As String = Now.Subtract(BegDat).TotalSeconds.ToString("0.000")
            EchoString(ActEdt, "DS> Saving GRID from Drawing ... " & RutTim & " Seconds.", True)
            ValFlg = True
        End If
        Return ValFlg
    End Function
    ''' <summary>
    ''' The link key is built from the file's name without extension, not from the surface name. The
    ''' stored name is the path as passed in FilNam.
    ''' </summary>
    Public Function SaveLink(FilNam As String) As Boolean
        GenSystem.GetRelativePath(DwgFull(ActEdt), FilNam)
        Dim NamOnl As String = System.IO.Path.GetFileNameWithoutExtension(FilNam)
        Dim DatLnk As New ResultBuffer
        DatLnk.Add(New TypedValue(1000, "GRDLNK1"))
        DatLnk.Add(New TypedValue(1000, FilNam))
        SupExtDatabase.XRecordSet(ActDbs, "MapWorks", "GRD[" & NamOnl & "]LNK", DatLnk)
        DatLnk.Dispose()
        Return True
    End Function
#End Region
#Region "Public Functions"
    ''' <summary>
    ''' Each quadrangle lists its corners SW, NW, NE, SE, and cells with any null corner are left
    ''' out. Loops stop one short of the last row and column because each cell also uses the next
    ''' row and column.
    ''' </summary>
    Public Function Quadrangles() As List(Of Quadrangle)
        Quadrangles = New List(Of Quadrangle)
        Dim PntNor As Double = _ExtBox.MinPoint.Y
        For Row As Integer = 0 To _NumRow - 2
            Dim PntEas As Double = _ExtBox.MinPoint.X
            For Col As Integer = 0 To _NumCol - 2
                If _ElvDat(Row, Col) <> _NulVal AndAlso _ElvDat(Row + 1, Col) <> _NulVal AndAlso _ElvDat(Row + 1, Col + 1) <> _NulVal AndAlso _ElvDat(Row, Col + 1) <> _NulVal Then
                    Dim PntSw As New Point3d(PntEas, PntNor, _ElvDat(Row, Col))
                    Dim PntNw As New Point3d(PntEas, PntNor + _CelHgt, _ElvDat(Row + 1, Col))
                    Dim PntNe As New Point3d(PntEas + _CelWid, PntNor + _CelHgt, _ElvDat(Row + 1, Col + 1))
                    Dim PntSe As New Point3d(PntEas + _CelWid, PntNor, _ElvDat(Row, Col + 1))
                    Quadrangles.Add(New Quadrangle(PntSw, PntNw, PntNe, PntSe))
                End If
                PntEas += _CelWid
            Next
            PntNor += _CelHgt
        Next
    End Function
    ''' <summary>
    ''' The contour levels must ascend, since only the first and last entries bound the cell filter.
    ''' Each cell is split into four triangles around its centre, and each triangle yields at most
    ''' one straight segment per level. Segments may be cut by boundaries, and those of each level
    ''' are then joined into point lists whose Z is that level.
    ''' </summary>
    Public Function Contours(ConInt As List(Of Double), Optional BndCol As List(Of KeyValuePair(Of Integer, List(Of Point3d))) = Nothing) As List(Of List(Of Point3d))
        Contours = New List(Of List(Of Point3d))
        If ConInt.Count = 0 Then Exit Function
        Dim xCol As Double() : ReDim xCol(0 To _NumCol - 1)
        For Col As Integer = 0 To _NumCol - 1
            xCol(Col) = _ExtBox.MinPoint.X + (Col * _CelWid)
        Next
        Dim yRow As Double() : ReDim yRow(0 To _NumRow - 1)
        For Row As Integer = 0 To _NumRow - 1
            yRow(Row) = _ExtBox.MinPoint.Y + (Row * _CelHgt)
        Next
        ' Slot 0 holds the cell centre and slots 1 to 4 the corners. oCol and oRow order the
        ' corners SW, SE, NE, NW, going anticlockwise.
        Dim ElvVal(5) As Double
        Dim xPnt(5) As Double
        Dim yPnt(5) As Double
        Dim PntSid(5) As Integer
        Dim oCol(4) As Integer
        Dim oRow(4) As Integer
        oCol(0) = 0 : oCol(1) = 1 : oCol(2) = 1 : oCol(3) = 0
        oRow(0) = 0 : oRow(1) = 0 : oRow(2) = 1 : oRow(3) = 1
        ' TriCod is indexed by sign + 1 of vertex i, the centre and vertex i+1, and it picks the
        ' case for that triangle. Case 0 draws nothing. Cases 1 to 3 follow an edge whose two ends
        ' lie on the level. Cases 4 to 6 run from a vertex on the level across the opposite edge,
        ' and cases 7 to 9 cross two edges.
        Dim TriCod(3, 3, 3) As Integer
        TriCod(0, 0, 0) = 0 : TriCod(0, 0, 1) = 0 : TriCod(0, 0, 2) = 8
        TriCod(0, 1, 0) = 0 : TriCod(0, 1, 1) = 2 : TriCod(0, 1, 2) = 5
        TriCod(0, 2, 0) = 7 : TriCod(0, 2, 1) = 6 : TriCod(0, 2, 2) = 9

        TriCod(1, 0, 0) = 0 : TriCod(1, 0, 1) = 3 : TriCod(1, 0, 2) = 4
        TriCod(1, 1, 0) = 1 : TriCod(1, 1, 1) = 3 : TriCod(1, 1, 2) = 1
        TriCod(1, 2, 0) = 4 : TriCod(1, 2, 1) = 3 : TriCod(1, 2, 2) = 0

        TriCod(2, 0, 0) = 9 : TriCod(2, 0, 1) = 6 : TriCod(2, 0, 2) = 7
        TriCod(2, 1, 0) = 5 : TriCod(2, 1, 1) = 2 : TriCod(2, 1, 2) = 0
        TriCod(2, 2, 0) = 8 : TriCod(2, 2, 1) = 0 : TriCod(2, 2, 2) = 0
        Dim ConLst As New List(Of Segment)
        ProgressInit(ActEdt, "Evaluating: ", _NumRow - 1)
        For Row As Integer = _NumRow - 2 To 0 Step -1
            For Col As Integer = 0 To _NumCol - 2
                Dim LowElv As Double = Math.Min(Math.Min(_ElvDat(Row, Col), _ElvDat(Row + 1, Col)), Math.Min(_ElvDat(Row, Col + 1), _ElvDat(Row + 1, Col + 1)))
                Dim HigElv As Double = Math.Max(Math.Max(_ElvDat(Row, Col), _ElvDat(Row + 1, Col)), Math.Max(_ElvDat(Row, Col + 1), _ElvDat(Row + 1, Col + 1)))
                ' A cell is skipped when the levels miss its elevation range or when its lowest or
                ' highest corner equals the null value.
                If HigElv >= ConInt(0) AndAlso LowElv <= ConInt(ConInt.Count - 1) AndAlso LowElv <> _NulVal AndAlso HigElv <> _NulVal Then
                    For ValNdx As Integer = 0 To ConInt.Count - 1
                        ' The upper bound is strict, so a level equal to the cell's highest corner
                        ' is skipped, and a flat cell never gives a segment. With corners 100 to
                        ' 103, levels 100, 101 and 102 are traced and 103 is not.
                        If ConInt(ValNdx) >= LowElv AndAlso ConInt(ValNdx) < HigElv Then
                            ' The loop counts down so the four corners are filled before slot 0
                            ' averages them into the centre value.
                            For Index As Integer = 4 To 0 Step -1
                                If Index > 0 Then
                                    ' Each value is taken relative to the level, so its sign tells
                                    ' whether the vertex lies above, on or below the contour.
                                    ElvVal(Index) = _ElvDat(Row + oRow(Index - 1), Col + oCol(Index - 1)) - ConInt(ValNdx)
                                    xPnt(Index) = xCol(Col + oCol(Index - 1))
                                    yPnt(Index) = yRow(Row + oRow(Index - 1))
                                Else
                                    ElvVal(Index) = 0.25 * (ElvVal(Index + 1) + ElvVal(Index + 2) + ElvVal(Index + 3) + ElvVal(Index + 4))
                                    xPnt(Index) = 0.5 * (xCol(Col) + xCol(Col + 1))
                                    yPnt(Index) = 0.5 * (yRow(Row) + yRow(Row + 1))
                                End If
                                PntSid(Index) = 0
                                If ElvVal(Index) > 0.0 Then
                                    PntSid(Index) = 1
                                ElseIf ElvVal(Index) < 0.0 Then
                                    PntSid(Index) = -1
                                End If
                            Next
                            For Index As UInteger = 1 To 4
                                Dim Trivec1 As Integer = Index
                                Dim Trivec2 As Integer = 0
                                ' The fourth triangle wraps from corner 4 back to corner 1,
                                ' closing the ring around the centre.
                                Dim Trivec3 As Integer = CInt(IIf(Index <> 4, Index + 1, 1))
                                Dim TriCnd As Integer = TriCod(PntSid(Trivec1) + 1, PntSid(Trivec2) + 1, PntSid(Trivec3) + 1)
                                Dim Pnt1x, Pnt1y, Pnt2x, Pnt2y As Double
                                Select Case TriCnd
                                    Case 1 : Pnt1x = xPnt(Trivec1) : Pnt1y = yPnt(Trivec1) : Pnt2x = xPnt(Trivec2) : Pnt2y = yPnt(Trivec2)
                                    Case 2 : Pnt1x = xPnt(Trivec2) : Pnt1y = yPnt(Trivec2) : Pnt2x = xPnt(Trivec3) : Pnt2y = yPnt(Trivec3)
                                    Case 3 : Pnt1x = xPnt(Trivec3) : Pnt1y = yPnt(Trivec3) : Pnt2x = xPnt(Trivec1) : Pnt2y = yPnt(Trivec1)
                                    Case 4 : Pnt1x = xPnt(Trivec1) : Pnt1y = yPnt(Trivec1)
                                        ' The crossing between vertices a and b is (Eb*Pa - Ea*Pb)
                                        ' / (Eb - Ea), where the relative value reaches zero. With
                                        ' Ea = -2 at x 0 and Eb = 3 at x 10, it gives 20 / 5 = 4.
                                        Pnt2x = (ElvVal(Trivec3) * xPnt(Trivec2) - ElvVal(Trivec2) * xPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                        Pnt2y = (ElvVal(Trivec3) * yPnt(Trivec2) - ElvVal(Trivec2) * yPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                    Case 5 : Pnt1x = xPnt(Trivec2) : Pnt1y = yPnt(Trivec2)
                                        Pnt2x = (ElvVal(Trivec1) * xPnt(Trivec3) - ElvVal(Trivec3) * xPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                        Pnt2y = (ElvVal(Trivec1) * yPnt(Trivec3) - ElvVal(Trivec3) * yPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                    Case 6 : Pnt1x = xPnt(Trivec3) : Pnt1y = yPnt(Trivec3)
                                        Pnt2x = (ElvVal(Trivec2) * xPnt(Trivec1) - ElvVal(Trivec1) * xPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                        Pnt2y = (ElvVal(Trivec2) * yPnt(Trivec1) - ElvVal(Trivec1) * yPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                    Case 7 : Pnt1x = (ElvVal(Trivec2) * xPnt(Trivec1) - ElvVal(Trivec1) * xPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                        Pnt1y = (ElvVal(Trivec2) * yPnt(Trivec1) - ElvVal(Trivec1) * yPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                        Pnt2x = (ElvVal(Trivec3) * xPnt(Trivec2) - ElvVal(Trivec2) * xPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                        Pnt2y = (ElvVal(Trivec3) * yPnt(Trivec2) - ElvVal(Trivec2) * yPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                    Case 8 : Pnt1x = (ElvVal(Trivec3) * xPnt(Trivec2) - ElvVal(Trivec2) * xPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                        Pnt1y = (ElvVal(Trivec3) * yPnt(Trivec2) - ElvVal(Trivec2) * yPnt(Trivec3)) / (ElvVal(Trivec3) - ElvVal(Trivec2))
                                        Pnt2x = (ElvVal(Trivec1) * xPnt(Trivec3) - ElvVal(Trivec3) * xPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                        Pnt2y = (ElvVal(Trivec1) * yPnt(Trivec3) - ElvVal(Trivec3) * yPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                    Case 9 : Pnt1x = (ElvVal(Trivec1) * xPnt(Trivec3) - ElvVal(Trivec3) * xPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                        Pnt1y = (ElvVal(Trivec1) * yPnt(Trivec3) - ElvVal(Trivec3) * yPnt(Trivec1)) / (ElvVal(Trivec1) - ElvVal(Trivec3))
                                        Pnt2x = (ElvVal(Trivec2) * xPnt(Trivec1) - ElvVal(Trivec1) * xPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                        Pnt2y = (ElvVal(Trivec2) * yPnt(Trivec1) - ElvVal(Trivec1) * yPnt(Trivec2)) / (ElvVal(Trivec2) - ElvVal(Trivec1))
                                    Case 0 : GoTo Next_Divide
                                End Select
                                Dim NewSeg As New Segment
                                NewSeg.BegPnt = New Point3d(Pnt1x, Pnt1y, ConInt(ValNdx))
                                NewSeg.EndPnt = New Point3d(Pnt2x, Pnt2y, ConInt(ValNdx))
                                ' The tag holds the exact level value, so the grouping below can
                                ' compare with equality.
                                NewSeg.TagDbl = ConInt(ValNdx)
                                ConLst.Add(NewSeg)
Next_Divide:
                            Next
                        End If
                    Next
                End If
            Next
            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        ' Segments are split where each boundary crosses them, then CleanupBounds filters them
        ' against the whole boundary list.
        If Not BndCol Is Nothing AndAlso BndCol.Count > 0 Then
            For Each BndKvp As KeyValuePair(Of Integer, List(Of Point3d)) In BndCol
                SegmentList.BreakCrossing(ConLst, BndKvp.Value)
            Next
            SegmentList.CleanupBounds(ConLst, BndCol)
        End If
        ProgressInit(ActEdt, "Contouring: ", ConInt.Count)
        ' Each level's segments are passed to SegmentList.JoinVectors on their own, and the joined
        ' lists are appended in level order.
        For ConNdx As Integer = 0 To ConInt.Count - 1
            Dim SelLst As New List(Of Segment)
            For Each ConSeg As Segment In ConLst
                If ConSeg.TagDbl = ConInt(ConNdx) Then SelLst.Add(ConSeg)
            Next
            Contours.AddRange(SegmentList.JoinVectors(SelLst))
            ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
    End Function
    ''' <summary>
    ''' Most values are formatted text. RowCount and ColCount are converted from integers, and
    ''' MeanElevation scans the entire grid.
    ''' </summary>
    Public Function StatDict(ExtPrm As Boolean) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"SurfaceName", _CurNam},
            {"SurfaceType", "GridSurface"},
            {"Description", _DesStr},
            {"MinNorthing", _ExtBox.MinPoint.Y.ToString("0.00")},
            {"MinEasting", _ExtBox.MinPoint.X.ToString("0.00")},
            {"MaxNorthing", _ExtBox.MaxPoint.Y.ToString("0.00")},
            {"MaxEasting", _ExtBox.MaxPoint.X.ToString("0.00")},
            {"MinElevation", _ExtBox.MinPoint.Z.ToString("0.00")},
            {"MaxElevation", _ExtBox.MaxPoint.Z.ToString("0.00")},
            {"MeanElevation", MeanElevation.ToString("0.00")},
            {"RowCount", _NumRow},
            {"ColCount", _NumCol},
            {"CellWidth", _CelWid.ToString("0.0000")},
            {"CellHeight", _CelHgt.ToString("0.0000")},
            {"Rotation", _Rotate.ToString("0.0000")},
            {"CoordSystem", _PrjCod},
            {"LinkedFile", _LnkFil},
            {"Revision", _DatTim.ToString("F")},
            {"NullValue", _NulVal.ToString}
        }
    End Function
    ''' <summary>
    ''' Nodes are matched by index, so both grids must share cell sizes; only the 2D extents are
    ''' compared. If they differ, the result is left as Nothing with ValRes unset. Each difference
    ''' is comparison minus this grid: positive counts as fill, negative as cut and zero as flat
    ''' area.
    ''' </summary>
    Public Function Volume(CmpGrd As GridSurface) As Triangulation.VolResults
        Volume = Nothing
        If _ExtBox.To2D.Equals(CmpGrd.Extents.To2D) Then
            Dim CelAre As Double = _CelWid * _CelHgt
            For Row As Integer = 0 To _NumRow - 2
                For Col As Integer = 0 To _NumCol - 2
                    Dim CelElvSw As Double = _ElvDat(Row, Col)
                    Dim CelElvNw As Double = _ElvDat(Row + 1, Col)
                    Dim CelElvNe As Double = _ElvDat(Row + 1, Col + 1)
                    Dim CelElvSe As Double = _ElvDat(Row, Col + 1)
                    Dim CmpElvSw As Double = CmpGrd.ElevationAt(Row, Col)
                    Dim CmpElvNw As Double = CmpGrd.ElevationAt(Row + 1, Col)
                    Dim CmpElvNe As Double = CmpGrd.ElevationAt(Row + 1, Col + 1)
                    Dim CmpElvSe As Double = CmpGrd.ElevationAt(Row, Col + 1)
                    Dim DifSw As Double = CmpElvSw - CelElvSw
                    Dim DifNw As Double = CmpElvNw - CelElvNw
                    Dim DifNe As Double = CmpElvNe - CelElvNe
                    Dim DifSe As Double = CmpElvSe - CelElvSe
                    Dim OkaySw As Boolean = True
                    Dim OkayNw As Boolean = True
                    Dim OkayNe As Boolean = True
                    Dim OkaySe As Boolean = True
                    If CelElvSw = _NulVal Or CmpElvSw = CmpGrd.NulVal Then OkaySw = False
                    If CelElvNw = _NulVal Or CmpElvNw = CmpGrd.NulVal Then OkayNw = False
                    If CelElvNe = _NulVal Or CmpElvNe = CmpGrd.NulVal Then OkayNe = False
                    If CelElvSe = _NulVal Or CmpElvSe = CmpGrd.NulVal Then OkaySe = False
                    Dim DidTopSw As Boolean = False
                    Dim DidTopSe As Boolean = False
                    Dim DidBotSw As Boolean = False
                    Dim DidBotNe As Boolean = False
                    ' With four valid corners the cell splits along SW-NE into two triangles. With
                    ' one null corner, only the triangle of the other three is counted, and with
                    ' two or more null corners the cell adds nothing.
                    If OkaySw And OkayNw And OkayNe And OkaySe Then
                        DidTopSw = True
                        DidTopSe = True
                    Else
                        If OkaySw And OkayNw And OkayNe Then DidTopSw = True
                        If OkaySw And OkayNe And OkaySe Then DidTopSe = True
                        If OkaySw And OkayNw And OkaySe Then DidBotSw = True
                        If OkayNw And OkayNe And OkaySe Then DidBotNe = True
                    End If

                    Dim TopPyrSw As Double
                    Dim TopPyrSe As Double

                    ' A triangular prism's volume is the mean of its three heights times half the
                    ' cell area, so the sum is multiplied by CelAre / 6. For a 10 by 10 cell with
                    ' differences 1, 2 and 3, this gives 6 × 100 / 6 = 100.
                    If DidTopSw Then TopPyrSw = (DifSw + DifNw + DifNe) * CelAre / 6.0
                    If DidTopSe Then TopPyrSe = (DifSw + DifNe + DifSe) * CelAre / 6.0
                    If DidBotSw Then TopPyrSw = (DifSw + DifNw + DifSe) * CelAre / 6.0
                    If DidBotNe Then TopPyrSe = (DifNw + DifNe + DifSe) * CelAre / 6.0

                    If DidTopSw Or DidBotSw Then
                        If TopPyrSw < 0 Then
                            ' Each counted triangle adds half a cell to exactly one of the cut,
                            ' fill or flat areas.
                            Volume.CutAre += CelAre / 2
                            Volume.CutVol += Math.Abs(TopPyrSw)
                        ElseIf TopPyrSw > 0 Then
                            Volume.FilAre += CelAre / 2
                            Volume.FilVol += Math.Abs(TopPyrSw)
                        Else
                            Volume.FltAre += CelAre / 2
                        End If
                    End If

                    If DidTopSe Or DidBotNe Then
                        If TopPyrSe < 0 Then
                            Volume.CutAre += CelAre / 2
                            Volume.CutVol += Math.Abs(TopPyrSe)
                        ElseIf TopPyrSe > 0 Then
                            Volume.FilAre += CelAre / 2
                            Volume.FilVol += Math.Abs(TopPyrSe)
                        Else
                            Volume.FltAre += CelAre / 2
                        End If
                    End If
                Next
            Next
            Volume.ValRes = True
        End If
    End Function
#End Region
#Region "Private Methods"
    ''' <summary>
    ''' Copies the fields into a grid header, turning the project code into an integer through
    ''' GenStrings.ToInteger. HeaderGet converts it back to text.
    ''' </summary>
    Private Sub HeaderSet(ByRef UseHed As GridSupport.GridHeader)
        UseHed.CreNam = ""
        UseHed.HdrStr = "MapWorks Surface Grid"
        UseHed.HdrVer = 1
        UseHed.DesStr = _DesStr
        UseHed.PrjCod = GenStrings.ToInteger(_PrjCod)
        UseHed.CelWid = _CelWid
        UseHed.CelHgt = _CelHgt
        UseHed.DatTim = _DatTim
        UseHed.EasMin = _ExtBox.MinPoint.X
        UseHed.NorMin = _ExtBox.MinPoint.Y
        UseHed.ElvMin = _ExtBox.MinPoint.Z
        UseHed.EasMax = _ExtBox.MaxPoint.X
        UseHed.NorMax = _ExtBox.MaxPoint.Y
        UseHed.ElvMax = _ExtBox.MaxPoint.Z
        UseHed.NumRow = _NumRow
        UseHed.NumCol = _NumCol
        UseHed.Rotate = _Rotate
        UseHed.NulVal = _NulVal
    End Sub
    Private Sub HeaderGet(UseHed As GridSupport.GridHeader)
        _DesStr = UseHed.DesStr
        _PrjCod = UseHed.PrjCod.ToString
        _CelWid = UseHed.CelWid
        _CelHgt = UseHed.CelHgt
        _DatTim = UseHed.DatTim
        Dim HdrMin As New Point3d(UseHed.EasMin, UseHed.NorMin, UseHed.ElvMin)
        ' Starting from the min point and then adding the max point gives a box that covers both,
        ' whichever corner the header lists as smaller.
        _ExtBox = New Extents3d(HdrMin, HdrMin)
        _ExtBox.AddPoint(New Point3d(UseHed.EasMax, UseHed.NorMax, UseHed.ElvMax))
        _NumRow = UseHed.NumRow
        _NumCol = UseHed.NumCol
        _Rotate = UseHed.Rotate
        _NulVal = UseHed.NulVal
    End Sub
    ''' <summary>
    ''' Returns the node's plan position with its stored elevation, which may be the null value. An
    ''' index at or past NumRow or NumCol returns a default Point3d; a negative index is not checked
    ''' here.
    ''' </summary>
    Private Function NodeLocation(Row As Long, Col As Long) As Point3d
        If Row < _NumRow And Col < _NumCol Then
            Dim PntDis As Double = _ExtBox.MinPoint.X + (Col * _CelWid)
            Dim PntHgt As Double = _ExtBox.MinPoint.Y + (Row * _CelHgt)
            Dim ElvVal As Double = _ElvDat(Row, Col)
            Return New Point3d(PntDis, PntHgt, ElvVal)
        End If
    End Function
    ''' <summary>
    ''' Converts a Y value to a row index. An exact multiple of the cell height returns that row
    ''' whatever RetRng is. Otherwise RetRng 1 gives the row above, and any other value the row
    ''' below. With cell 10 and origin 0, Y 27 gives row 2, or row 3 when RetRng is 1, and Y 30
    ''' gives row 3 either way.
    ''' </summary>
    Private Function Row(ChkNor As Double, RetRng As Integer) As Integer
        Dim GrdRow As Double = (ChkNor - _ExtBox.MinPoint.Y) / _CelHgt
        ' Fix truncates toward zero, so for a Y south of MinPoint the lower row is the one nearer
        ' zero.
        Dim WhlRow As Integer = Fix(GrdRow)
        If WhlRow = GrdRow Then
            Return WhlRow 'Returns Exact Row.
        Else
            Dim LowRow As Integer = Fix(GrdRow)
            Dim HigRow As Integer = LowRow + 1
            Return IIf(RetRng = 1, HigRow, LowRow)
        End If
    End Function
    ''' <summary>
    ''' Same rule as Row, applied to X and the cell width.
    ''' </summary>
    Private Function Column(ChkEas As Double, RetRng As Integer) As Integer
        Dim GrdCol As Double = (ChkEas - _ExtBox.MinPoint.X) / _CelWid
        Dim WhlCol As Long = Fix(GrdCol)
        If WhlCol = GrdCol Then
            Return WhlCol  'Returns Exact Column.
        Else
            Dim LefCol As Long = Fix(GrdCol)
            Dim RigCol As Long = LefCol + 1
            Return IIf(RetRng = 1, RigCol, LefCol)
        End If
    End Function
#End Region
    ''' <summary>
    ''' Registered application name under which SaveGrid attaches the header XData and from which
    ''' LoadGrid reads it.
    ''' </summary>
    Private Const GrdHdrAid As String = "DSMW_GRIDHEADER"
End Class
