' Extension methods on BlockTableRecord that create entities inside a block or layout space, and
' that move, measure, empty, reorder or write out the entities a record already holds. The
' creators take the top transaction of the database in SupExtDatabase.ActDbs, of the record's own
' database, or SupExtEditor.ActTrn, so a transaction must already be open when they are called.
' Each creator builds the entity, usually applies database defaults, appends it to the record,
' registers it with the transaction, then returns the entity or its ObjectId. AddStrings repeats
' that pattern for comma-separated drawing records. Extents feeds Center, Corner and SetOrigin,
' which all work from the bounding box of the record's entities.
Imports DotNetSupp
Imports Teigha.Core
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

Public Module SupExtBlockRec

#Region " Functions "

    ''' <summary>
    ''' Angles are in radians, measured counterclockwise about the +Z normal set below, and the arc
    ''' runs from BegAng to EndAng in that direction. For example center (0,0,0), radius 5, BegAng 0
    ''' and EndAng π/2 give an arc from (5,0,0) to (0,5,0).
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddArc(SpcRec As BlockTableRecord, CenPnt As Point3d, RadVal As Double, BegAng As Double, EndAng As Double) As Arc
        ' TopTransaction is the innermost open transaction; with none open there is nothing to
        ' hand the new arc to, so callers wrap these helpers in a transaction of their own.
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim ObjArc As New Arc
        ObjArc.SetDatabaseDefaults
        ObjArc.Center = CenPnt
        ObjArc.Radius = RadVal
        ObjArc.StartAngle = BegAng
        ObjArc.EndAngle = EndAng
        ObjArc.Normal = Vector3d.ZAxis
        ' AppendEntity gives the arc an ObjectId inside the record, and AddNewlyCreatedDBObject
        ' then ties it to the transaction so it is committed or rolled back with it; the creators
        ' below repeat this pair in this order.
        SpcRec.AppendEntity(ObjArc)
        ActTrn.AddNewlyCreatedDBObject(ObjArc, true)
        Return ObjArc
    End Function

    ''' <summary>
    ''' Converts a geometric CircularArc3d into a database Arc with the same center, normal and
    ''' radius, and appends it to SpcRec.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddArc(SpcRec As BlockTableRecord, CirArc As CircularArc3d) As Arc
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        ' CircularArc3d measures its angles from its own ReferenceVector. AngleOnPlane gives that
        ' vector's angle within the plane through the center with the arc's normal, and adding it
        ' shifts both angles into the frame the Arc constructor uses. For example a reference
        ' vector at π/2 and arc angles 0 to π/4 become π/2 to 3π/4.
        Dim RepVecTmp As Double = CirArc.ReferenceVector.AngleOnPlane(New Plane(CirArc.Center, CirArc.Normal))
        Dim UseArc As New Arc(CirArc.Center, CirArc.Normal, CirArc.Radius, CirArc.StartAngle + RepVecTmp, CirArc.EndAngle + RepVecTmp)
        ' When the normal is reported inverted the arc is rebuilt with a +Z normal. Seen from the
        ' other side an arc runs the opposite way round, so the new start angle points at the old
        ' end point and the new end angle at the old start point, both measured in XY from the
        ' center. The three points are read before Normal changes so the flipped arc keeps the
        ' same two end points.
        If UseArc.Normal.IsInverted Then
            Dim CurCen As Point3d = UseArc.Center
            Dim CurBeg As Point3d = UseArc.StartPoint
            Dim CurEnd As Point3d = UseArc.EndPoint
            UseArc.Normal = New Vector3d(0.0F, 0.0F, 1.0F)
            UseArc.StartAngle = CurCen.To2D.GetVectorTo(CurEnd.To2D).Angle
            UseArc.EndAngle = CurCen.To2D.GetVectorTo(CurBeg.To2D).Angle
        End If
        UseArc.SetDatabaseDefaults
        SpcRec.AppendEntity(UseArc)
        ActTrn.AddNewlyCreatedDBObject(UseArc, true)
        Return UseArc
    End Function

    ''' <summary>
    ''' Returns the circle's ObjectId rather than the Circle itself, unlike AddArc; the normal is
    ''' fixed at +Z so the circle lies parallel to the XY plane at the center's Z.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddCircle(SpcRec As BlockTableRecord, CenPnt As Point3d, RadVal As Double) As ObjectId
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseCir As New Circle
        UseCir.SetDatabaseDefaults
        UseCir.Center = CenPnt
        UseCir.Radius = RadVal
        UseCir.Normal = New Vector3d(0.0F, 0.0F, 1.0F)
        SpcRec.AppendEntity(UseCir)
        ActTrn.AddNewlyCreatedDBObject(UseCir, true)
        Return UseCir.ObjectId
    End Function

    ''' <summary>
    ''' DimLinePoint equal to BegPnt puts the dimension line through the first extension point, so
    ''' it sits on the measured edge with no offset, and the text is placed at the midpoint of the
    ''' two points. ConStr replaces the measured text only when GenStrings.IsValid accepts it;
    ''' otherwise the measured value is shown.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddDimAli(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d, Optional ConStr As String = "") As AlignedDimension
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseDim As New AlignedDimension
        UseDim.SetDatabaseDefaults

        ''Need these points
        UseDim.XLine1Point = BegPnt
        UseDim.XLine2Point = EndPnt
        UseDim.DimLinePoint = BegPnt
        UseDim.TextPosition = BegPnt.HalfWayTo(EndPnt)
        If GenStrings.IsValid(ConStr) Then
            UseDim.DimensionText = ConStr
        End If

        ''Add and finish things up
        SpcRec.AppendEntity(UseDim)
        ActTrn.AddNewlyCreatedDBObject(UseDim, true)
        ' Dimscale is assigned after the dimension is in the database and copies the database's
        ' current DIMSCALE value.
        UseDim.Dimscale = SupExtDatabase.ActDbs.Dimscale
        Return UseDim
    End Function

    ''' <summary>
    ''' UsingXAxis false makes this a Y-datum ordinate dimension. Origin and DefiningPoint are both
    ''' BegPnt and the leader runs to EndPnt; the shown text is always ConStr, which is set without
    ''' the IsValid check that AddDimAli applies.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddDimOrd(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d, ConStr As String) As OrdinateDimension
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseDim As New OrdinateDimension
        UseDim.SetDatabaseDefaults
        UseDim.UsingXAxis = false
        UseDim.Origin = BegPnt
        UseDim.DefiningPoint = BegPnt
        UseDim.LeaderEndPoint = EndPnt
        UseDim.DimensionText = ConStr
        SpcRec.AppendEntity(UseDim)
        ActTrn.AddNewlyCreatedDBObject(UseDim, True)
        UseDim.DimScale = SupExtDatabase.ActDbs.Dimscale
        Return UseDim
    End Function

    ''' <summary>
    ''' The normal is fixed at +Z. MajAxi gives both the direction and the half-length of the major
    ''' axis, and AspRat is minor over major, so MajAxi (10,0,0) with AspRat 0.5 gives an ellipse 20
    ''' wide and 10 tall. Start and end parameters are both passed as 0.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddEllipse(SpcRec As BlockTableRecord, CenPnt As Point3d, MajAxi As Vector3d, AspRat As Double) As Ellipse
        Dim NorVal As New Vector3d(0.0F, 0.0F, 1.0F)
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseEll As New Ellipse(CenPnt, NorVal, MajAxi, AspRat, 0.0F, 0.0F)
        UseEll.SetDatabaseDefaults()
        SpcRec.AppendEntity(UseEll)
        ActTrn.AddNewlyCreatedDBObject(UseEll, true)
        Return UseEll
    End Function

    ''' <summary>
    ''' Corners go in as vertices 0 to 3 in argument order; giving P4 equal to P3 yields a
    ''' three-sided face.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddFace(SpcRec As BlockTableRecord, P1 As Point3d, P2 As Point3d,
                            P3 As Point3d, P4 As Point3d) As Face
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseFac As New Face
        UseFac.SetDatabaseDefaults()
        UseFac.SetVertexAt(0, P1)
        UseFac.SetVertexAt(1, P2)
        UseFac.SetVertexAt(2, P3)
        UseFac.SetVertexAt(3, P4)
        SpcRec.AppendEntity(UseFac)
        ActTrn.AddNewlyCreatedDBObject(UseFac, true)
        Return UseFac
    End Function

    ''' <summary>
    ''' Hatches the single boundary SngOid and returns the hatch's ObjectId, or ObjectId.Null when
    ''' the boundary is erased, in which case nothing is created.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddHatch(SpcRec As BlockTableRecord, SngOid As ObjectId,
                             UsePat As String, UseScl As Double,
                             Optional AssHat As Boolean = True) As ObjectId
        Dim HatOid As ObjectId = ObjectId.Null
        If SngOid.IsErased = false Then
            Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
            Dim UseHat As New Hatch()
            UseHat.SetDatabaseDefaults()
            UseHat.Normal = New Vector3d(0.0F, 0.0F, 1.0F)
            UseHat.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
            ' UseScl applies only to patterns other than SOLID and only when it is above zero;
            ' zero or a negative value keeps the pattern's default scale.
            If UsePat <> "SOLID" AndAlso UseScl > 0.0F Then
                UseHat.PatternScale = UseScl
            End If
            ' The pattern is set a second time after PatternScale changes, because a new scale
            ' takes effect on the pattern lines only when the pattern is set again.
            UseHat.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
            SpcRec.AppendEntity(UseHat)
            ActTrn.AddNewlyCreatedDBObject(UseHat, True)
            ' Associative is set once the hatch is in the database and before AppendLoop, because
            ' the loop records its link to the boundary only if the hatch is already associative
            ' when the loop is appended.
            UseHat.Associative = AssHat
            Dim SngCol As ObjectIdCollection = New ObjectIdCollection(New ObjectId() {SngOid})
            UseHat.AppendLoop(HatchLoopTypes.Default, SngCol)
            ' EvaluateHatch computes the fill lines from the appended loop; without it the hatch
            ' holds a boundary but no fill.
            UseHat.EvaluateHatch(true)
            HatOid = UseHat.ObjectId
        End If
        Return HatOid
    End Function

    ''' <summary>
    ''' Builds a closed lightweight polyline from the X and Y of each point, dropping Z, hatches
    ''' inside it, and keeps or erases that boundary according to RetPln. UseAng is in degrees and
    ''' UseScl is the pattern scale.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddHatch(SpcRec As BlockTableRecord, PntLst As List(Of Point3d),
                             UsePat As String, UseScl As Double, UseAng As Double,
                             Optional UseDbl As Boolean = False,
                             Optional RetPln As Boolean = False) As Hatch

        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim ObjPln As New Polyline(PntLst.Count)
        ObjPln.SetDatabaseDefaults()
        For PntNum As Integer = 0 To PntLst.Count - 1
            ObjPln.AddVertexAt(PntNum, New Point2d(PntLst.Item(PntNum).X, PntLst.Item(PntNum).Y), 0.0F, 0.0F, 0.0F)
        Next PntNum
        ObjPln.Closed = True
        SpcRec.AppendEntity(ObjPln)
        ActTrn.AddNewlyCreatedDBObject(ObjPln, true)

        Dim UseHat As New Hatch()
        UseHat.SetDatabaseDefaults()
        UseHat.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
        ' Only a positive angle is applied, converted from degrees, so 45 becomes about 0.785
        ' radians; zero or negative values keep the default angle. As with scale, SOLID takes
        ' neither.
        If UsePat <> "SOLID" AndAlso UseAng > 0.0F Then
            UseHat.PatternAngle = GenDouble.ToRadians(UseAng)
        End If
        If UsePat <> "SOLID" AndAlso UseScl > 0.0F Then
            UseHat.PatternScale = UseScl
        End If
        UseHat.SetHatchPattern(HatchPatternType.PreDefined, UsePat)
        SpcRec.AppendEntity(UseHat)
        ActTrn.AddNewlyCreatedDBObject(UseHat, true)
        ' The hatch is associative only when the boundary polyline is kept; when RetPln is False
        ' the boundary is erased at the end and the hatch stands alone.
        UseHat.Associative = RetPln
        UseHat.AppendLoop(HatchLoopTypes.Default, SupExtObjectId.ToCollection(ObjPln.ObjectId))
        ' Evaluation errors are swallowed, so a boundary the hatch cannot fill still returns the
        ' Hatch object, which may then hold no fill lines.
        Try
            UseHat.EvaluateHatch(true)
        Catch TmpErr As Exception
        End Try

        ''Return results
        If Not RetPln Then
            ' The boundary is erased only after evaluation, so the computed fill survives without
            ' it.
            ObjPln.Erase()
        End If
        Return UseHat
    End Function

    ''' <summary>
    ''' The U and V vectors of Orientation are the image's full width along X and full height along
    ''' Y in drawing units, with the lower-left corner at InsPnt, so UseWid 200 and UseHgt 100 give
    ''' an image 200 wide and 100 tall.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddImage(BlkRec As BlockTableRecord, ImgDef As RasterImageDef,
                             InsPnt As Point3d, UseWid As Double, UseHgt As Double) As RasterImage
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseImg As New RasterImage()
        UseImg.SetDatabaseDefaults(SupExtDatabase.ActDbs)
        UseImg.ImageDefId = ImgDef.ObjectId
        UseImg.Orientation = New CoordinateSystem3d(InsPnt,
                                                    New Vector3d(UseWid, 0.0F, 0.0F),
                                                    New Vector3d(0.0F, UseHgt, 0.0F))
        BlkRec.AppendEntity(UseImg)
        ActTrn.AddNewlyCreatedDBObject(UseImg, True)
        ' The image is linked to its definition only after it has been added to the database and
        ' the transaction.
        UseImg.AssociateRasterDef(ImgDef)
        ' ShowUnAligned keeps the image displayed when the view is not aligned with it.
        UseImg.DisplayOptions = ImageDisplayOptions.Show + ImageDisplayOptions.ShowUnAligned
        UseImg.ShowImage = True
        Return UseImg
    End Function

    ''' <summary>
    ''' Starts the image at its definition's pixel size, one drawing unit per pixel, then scales it
    ''' about InsPnt so that Scale.X ends up equal to SclFac. An omitted InsPnt is the default
    ''' Point3d, the origin.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddImage(BlkRec As BlockTableRecord, ImgDef As RasterImageDef,
                             Optional InsPnt As Point3d = Nothing, Optional SclFac As Double = 1.0) As RasterImage
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseImg As New RasterImage()
        UseImg.SetDatabaseDefaults(SupExtDatabase.ActDbs)
        UseImg.ImageDefId = ImgDef.ObjectId
        UseImg.Orientation = New CoordinateSystem3d(InsPnt,
                                                    New Vector3d(ImgDef.Size.X, 0.0F, 0.0F),
                                                    New Vector3d(0.0F, ImgDef.Size.Y, 0.0F))
        BlkRec.AppendEntity(UseImg)
        ActTrn.AddNewlyCreatedDBObject(UseImg, True)
        UseImg.AssociateRasterDef(ImgDef)
        ' Scale.X is read after the orientation is set and the image is linked; SclFac divided by
        ' it is the factor that takes the current scale to SclFac. For example Scale.X 2 and
        ' SclFac 1 give a factor of 0.5 about InsPnt.
        UseImg.TransformBy(Matrix3d.Scaling(SclFac / UseImg.Scale.X, InsPnt))
        UseImg.DisplayOptions = ImageDisplayOptions.Show + ImageDisplayOptions.ShowUnAligned
        UseImg.ShowImage = True
        Return UseImg
    End Function

    ''' <summary>
    ''' Places an image from six numbers read in the order U x, U y, V x, V y, insert x, insert y,
    ''' so WldLst must hold at least six items. Unlike the other creators it takes the top
    ''' transaction of the record's own database.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddImage(BlkRec As BlockTableRecord, ImgDef As RasterImageDef, WldLst As List(Of Double)) As RasterImage
        Dim ActTrn As Transaction = BlkRec.Database.TransactionManager.TopTransaction
        Dim UvcX As Double = WldLst.Item(0)
        Dim UvcY As Double = WldLst.Item(1)
        Dim VvcX As Double = WldLst.Item(2)
        Dim VvcY As Double = WldLst.Item(3)
        Dim InsX As Double = WldLst.Item(4)
        Dim InsY As Double = WldLst.Item(5)

        ''Create initial image entity
        Dim UseImg As New RasterImage()
        UseImg.ImageDefId = ImgDef.ObjectId
        ' Each of the two V terms has its sign flipped. For example 0.5 becomes -0.5,
        ' -2 becomes 2, and 0 stays 0.
        If VvcX > 0.0F Then
            VvcX *= -1
        Else
            VvcX = Math.Abs(VvcX)
        End If
        If VvcY > 0.0F Then
            VvcY *= -1
        Else
            VvcY = Math.Abs(VvcY)
        End If
        Dim InsPnt As New Point3d(InsX, InsY, 0.0F)
        ' U takes both of its terms times the pixel width and V takes both of its terms times
        ' the pixel height, so their lengths set the world size. For example UvcX 0.5, UvcY 0
        ' and a width of 1000 pixels give U = (500, 0, 0).
        Dim UseUVec As New Vector3d(UvcX * ImgDef.Size.X, UvcY * ImgDef.Size.X, 0.0F)
        Dim UseVVec As New Vector3d(VvcX * ImgDef.Size.Y, VvcY * ImgDef.Size.Y, 0.0F)
        UseImg.Orientation = New CoordinateSystem3d(InsPnt, UseUVec, UseVVec)

        ''Update image reference to correct point
        ''Get image corners using what we have so far
        Dim ImgCor As List(Of Point3d) = SupExtRasterRef.Corners(UseImg)

        ''Alter the insert point to the correct spot
        Dim FinPnt As New Point3d
        ' Steps from corner 1 toward corner 2 by half the length of (UvcX, UvcY). It then
        ' steps from there toward corner 0 by twice the corner 1 to corner 0 edge, less half
        ' the length of the V terms.
        Dim TmpAng As Double = AngleFromX(ImgCor.Item(2), ImgCor.Item(1))
        Dim TmpHyp As Double = (New Vector2d(UvcX, UvcY).Length * 0.5)
        FinPnt = PntPolarX(ImgCor.Item(1), TmpAng, TmpHyp)
        Dim ImgLin As New LineSegment3d(ImgCor.Item(1), ImgCor.Item(0))
        TmpAng = AngleFromX(ImgCor.Item(1), ImgCor.Item(0))
        TmpHyp = (New Vector2d(VvcY, VvcX).Length * 0.5)
        FinPnt = PntPolarX(FinPnt, TmpAng, ImgLin.Length * 2 - TmpHyp)

        ''Fix values by running insert with correct insertion point
        UseImg.Orientation = New CoordinateSystem3d(FinPnt, UseUVec, UseVVec)

        ''Add and finish off image entity
        BlkRec.AppendEntity(UseImg)
        ActTrn.AddNewlyCreatedDBObject(UseImg, True)
        UseImg.AssociateRasterDef(ImgDef)
        UseImg.DisplayOptions = ImageDisplayOptions.Show + ImageDisplayOptions.ShowUnAligned
        UseImg.ShowImage = True
        Return UseImg
    End Function

    ''' <summary>
    ''' Inserts InsRec at InsPnt with uniform scale SclFac and rotation RotAng in radians, then adds
    ''' one AttributeReference for each AttributeDefinition found in InsRec, filling text from
    ''' AttDic where a matching tag is given.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddInsert(SpcRec As BlockTableRecord, InsRec As BlockTableRecord,
                              InsPnt As Point3d, SclFac As Double, Optional RotAng As Double = 0.0,
                              Optional AttDic As Dictionary(Of String, String) = Nothing) As BlockReference
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseBlk As New BlockReference(InsPnt, InsRec.ObjectId)
        UseBlk.SetDatabaseDefaults
        UseBlk.Rotation = RotAng
        ' Color index 0 is ByBlock, so block contents drawn ByBlock take their color from this
        ' reference.
        UseBlk.colorIndex = 0
        UseBlk.ScaleFactors = New Scale3d(SclFac, SclFac, SclFac)
        UseBlk.Normal = Vector3d.ZAxis
        SpcRec.AppendEntity(UseBlk)
        ActTrn.AddNewlyCreatedDBObject(UseBlk, True)

        ' HasAttributeDefinitions lets blocks without attributes skip opening every entity of the
        ' definition.
        If InsRec.HasAttributeDefinitions Then
            For Each TmpOid As ObjectId In InsRec
                Dim TmpEnt As Entity = ActTrn.GetObject(TmpOid, OpenMode.ForRead)
                If TypeOf TmpEnt Is AttributeDefinition Then
                    Dim TmpDef As AttributeDefinition = TmpEnt
                    Dim TmpRef As AttributeReference = New AttributeReference
                    TmpRef.SetDatabaseDefaults(SupExtDatabase.ActDbs)
                    ' SetAttributeFromBlock copies the definition's settings and places them
                    ' through BlockTransform, so the attribute follows the reference's position,
                    ' scale and rotation; the reference's final transform must therefore be set
                    ' before this loop.
                    TmpRef.SetAttributeFromBlock(TmpDef, UseBlk.BlockTransform)
                    If Not AttDic Is Nothing Then
                        ' Tags are looked up in upper case, so AttDic keys must be upper case
                        ' unless the dictionary uses a case-insensitive comparer. A missing key or
                        ' a Nothing value leaves the definition's default text. TagList returns
                        ' tags in this same upper-case form.
                        If AttDic.ContainsKey(TmpRef.Tag.ToUpper) Then
                            If Not AttDic(TmpRef.Tag.ToUpper) Is Nothing Then
                                TmpRef.TextString = AttDic(TmpRef.Tag.ToUpper)
                            End If
                        End If
                    End If
                    ' The attribute joins the reference's collection before it is added to the
                    ' transaction, and FieldUpdate runs after both steps, when the attribute and
                    ' the reference each have an ObjectId.
                    UseBlk.AttributeCollection.AppendAttribute(TmpRef)
                    ActTrn.AddNewlyCreatedDBObject(TmpRef, True)
                    SupExtAttributeRef.FieldUpdate(TmpRef, UseBlk.ObjectId)
                End If
            Next TmpOid
        End If
        Return UseBlk
    End Function

    ''' <summary>
    ''' Two-vertex leader from BegPnt, where the arrowhead is drawn, to EndPnt, sized by the
    ''' database's DIMSCALE; returns the leader's ObjectId.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddLeader(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d) As ObjectId
        Dim LeaOid As ObjectId = ObjectId.Null
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Using ObjLea As New Leader
            ObjLea.SetDatabaseDefaults
            ObjLea.DimScale = SupExtDatabase.ActDbs.Dimscale
            ObjLea.AppendVertex(BegPnt)
            ObjLea.AppendVertex(EndPnt)
            ObjLea.HasArrowHead = True
            SpcRec.AppendEntity(ObjLea)
            ActTrn.AddNewlyCreatedDBObject(ObjLea, True)
            LeaOid = ObjLea.ObjectId
        End Using
        Return LeaOid
    End Function

    ''' <summary>
    ''' Creates MText next to EndPnt and a leader from BegPnt to EndPnt that carries it as
    ''' annotation; returns only the leader's ObjectId.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddLeader(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d, ConStr As String) As ObjectId
        Dim LeaOid As ObjectId = ObjectId.Null
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim TxtOid As ObjectId = ObjectId.Null
        Using ObjTxt As New MText()
            ObjTxt.SetDatabaseDefaults
            ' The text goes half a text height past EndPnt on the side the leader runs toward,
            ' attached middle-left or middle-right so it extends away from the leader. For example
            ' BegPnt.X 0, EndPnt.X 10 and TextHeight 2.5 place MiddleLeft text at X 12.5 minus
            ' 1.25 less, that is X 11.25; equal X values take the right-attached branch.
            If EndPnt.X > BegPnt.X Then
                ObjTxt.Attachment = AttachmentPoint.MiddleLeft
                ObjTxt.Location = PntPolarX(EndPnt, 0.0, (ObjTxt.TextHeight * 0.5))
            Else
                ObjTxt.Attachment = AttachmentPoint.MiddleRight
                ObjTxt.Location = PntPolarX(EndPnt, Math.PI, (ObjTxt.TextHeight * 0.5))
            End If
            SupExtText.SetContents(ObjTxt, ConStr)
            ' A width of 0 sets no wrapping width, so each line of the text runs its natural
            ' length.
            ObjTxt.Width = 0
            SpcRec.AppendEntity(ObjTxt)
            ActTrn.AddNewlyCreatedDBObject(ObjTxt, True)
            TxtOid = ObjTxt.ObjectId
        End Using
        Using ObjLea As New Leader
            ObjLea.SetDatabaseDefaults
            ObjLea.DimScale = SupExtDatabase.ActDbs.Dimscale
            ObjLea.AppendVertex(BegPnt)
            ObjLea.AppendVertex(EndPnt)
            ObjLea.HasArrowHead = True
            SpcRec.AppendEntity(ObjLea)
            ActTrn.AddNewlyCreatedDBObject(ObjLea, True)
            ' The annotation is linked only after both the text and the leader are in the
            ' database, and EvaluateLeader then recomputes the leader against the attached text.
            ObjLea.Annotation = TxtOid
            ObjLea.EvaluateLeader()
            LeaOid = ObjLea.ObjectId
        End Using
        Return LeaOid
    End Function

    ''' <summary>
    ''' Two-dimensional form of AddLine; both end points get Z 0.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddLine(SpcRec As BlockTableRecord, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double) As ObjectId
        Return AddLine(SpcRec, New Point3d(X1, Y1, 0.0F), New Point3d(X2, Y2, 0.0F))
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function AddLine(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d) As ObjectId
        Dim LinOid As ObjectId = ObjectId.Null
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Using ObjLin As New Line(BegPnt, EndPnt)
            ObjLin.SetDatabaseDefaults
            SpcRec.AppendEntity(ObjLin)
            ActTrn.AddNewlyCreatedDBObject(ObjLin, True)
            LinOid = ObjLin.ObjectId
        End Using
        Return LinOid
    End Function

    ''' <summary>
    ''' Content starting with {\rtf1 is loaded as RTF through SetContentsRtf, and any other string
    ''' goes through SupExtText.SetContents. Returns the MText itself, while the overload below
    ''' returns its ObjectId.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddMtext(SpcRec As BlockTableRecord, InsPnt As Point3d, ConStr As String) As MText
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim UseTxt As New MText
        UseTxt.SetDatabaseDefaults
        UseTxt.Location = InsPnt
        If ConStr.StartsWith("{\rtf1") Then
            UseTxt.SetContentsRtf(ConStr)
        Else
            SupExtText.SetContents(UseTxt, ConStr)
        End If
        SpcRec.AppendEntity(UseTxt)
        ActTrn.AddNewlyCreatedDBObject(UseTxt, True)
        Return UseTxt
    End Function

    ''' <summary>
    ''' RotAng is in radians and AttPnt sets which point of the text box sits at InsPnt.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddMtext(SpcRec As BlockTableRecord, InsPnt As Point3d,
                             RotAng As Double, AttPnt As AttachmentPoint,
                             ConStr As String) As ObjectId
        Dim TxtOid As ObjectId = ObjectId.Null
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Using UseTxt As New MText
            UseTxt.SetDatabaseDefaults
            UseTxt.Location = InsPnt
            UseTxt.Rotation = RotAng
            UseTxt.Attachment = AttPnt
            SupExtText.SetContents(UseTxt, ConStr)
            SpcRec.AppendEntity(UseTxt)
            ActTrn.AddNewlyCreatedDBObject(UseTxt, True)
            TxtOid = UseTxt.ObjectId
        End Using
        Return TxtOid
    End Function

    ''' <summary>
    ''' Builds a multileader with one leader line from BegPnt to EndPnt and, when GenStrings.IsValid
    ''' accepts ConStr, MText content; returns its ObjectId.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddMleader(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d, ConStr As String) As ObjectId
        Dim MleOid As ObjectId = ObjectId.Null
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim MleNew As New MLeader
        MleNew.SetDatabaseDefaults
        ' MLEADERSCALE is read as a system variable and applied as a scaling about BegPnt before
        ' any leader or vertex exists, so the leader is built at that scale.
        Dim MleScl As Double = CDbl(IntelliCAD.ApplicationServices.Core.Application.GetSystemVariable("MLEADERSCALE"))
        MleNew.TransformBy(Matrix3d.Scaling(MleScl, BegPnt))
        ' AddLeader returns the index of a new leader cluster and AddLeaderLine the index of a
        ' line inside it; the dogleg is set on the cluster index and the vertices on the line
        ' index.
        Dim NewIdx As Integer = MleNew.AddLeader()
        Dim SubIdx As Integer = MleNew.AddLeaderLine(NewIdx)
        Dim DogLen As Double = MleNew.DoglegLength
        Dim LanGap As Double = MleNew.LandingGap
        ' When EndPnt lies right of BegPnt the dogleg points +X and text attaches as for a left
        ' leader; otherwise, including equal X values, the dogleg points -X with a right leader.
        If BegPnt.X < EndPnt.X Then
            MleNew.SetDogleg(NewIdx, Vector3d.XAxis)
            MleNew.SetTextAttachmentType(TextAttachmentType.AttachmentMiddle, LeaderDirectionType.LeftLeader)
        Else
            MleNew.SetDogleg(NewIdx, Vector3d.XAxis.MultiplyBy(-1))
            MleNew.SetTextAttachmentType(TextAttachmentType.AttachmentMiddle, LeaderDirectionType.RightLeader)
        End If
        ' The first vertex, BegPnt, is the arrowhead end; the last vertex, EndPnt, is where the
        ' line meets the dogleg.
        MleNew.AddFirstVertex(SubIdx, BegPnt)
        MleNew.AddLastVertex(SubIdx, EndPnt)
        If GenStrings.IsValid(ConStr) Then
            MleNew.ContentType = ContentType.MTextContent
            Dim TxtNew As New MText
            TxtNew.SetDatabaseDefaults
            SupExtText.SetContents(TxtNew, ConStr)
            MleNew.MText = TxtNew
            TxtNew.Dispose
        End If
        SpcRec.AppendEntity(MleNew)
        ActTrn.AddNewlyCreatedDBObject(MleNew, True)
        Return MleNew.ObjectId
    End Function

    ''' <summary>
    ''' Uses the database's current multiline style, scale and justification. A last point equal to
    ''' the first is removed from the caller's list and the mline is closed instead, so PntLst is
    ''' changed by this call; (0,0),(5,0),(5,5),(0,0) leaves three points and a closed mline. PntLst
    ''' needs at least one item.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddMline(SpcRec As BlockTableRecord, PntLst As List(Of Point3d)) As Mline
        Dim CloVal As Boolean = False
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        If PntLst.Item(0).Equals(PntLst.Item(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            CloVal = True
        End If
        Dim UseMln As New Mline
        UseMln.SetDatabaseDefaults()
        UseMln.Style = SupExtDatabase.ActDbs.CmlstyleId
        UseMln.Scale = SupExtDatabase.ActDbs.Cmlscale
        UseMln.Normal = Vector3d.ZAxis
        UseMln.Justification = SupExtDatabase.ActDbs.Cmljust
        For CntVal As Integer = 0 To PntLst.Count - 1
            UseMln.AppendSegment(PntLst.Item(CntVal))
        Next CntVal
        UseMln.IsClosed = CloVal
        SpcRec.AppendEntity(UseMln)
        ActTrn.AddNewlyCreatedDBObject(UseMln, True)
        Return UseMln
    End Function

    ''' <summary>
    ''' Adds the point through SupExtEditor.ActTrn rather than the database's top transaction, so
    ''' that transaction must be open for SpcRec's database.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddPoint(SpcRec As BlockTableRecord, InsPnt As Point3d) As ObjectId
        Dim NorVal As New Vector3d(0.0F, 0.0F, 1.0F)
        Dim UsePnt As New DBPoint(InsPnt)
        UsePnt.SetDatabaseDefaults()
        SpcRec.AppendEntity(UsePnt)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(UsePnt, True)
        Return UsePnt.ObjectId
    End Function

    ''' <summary>
    ''' Two equal Z values give a lightweight polyline at that elevation, with PlnWid as constant
    ''' width; different Z values give a 3D polyline and PlnWid is not used. For example (0,0,5) to
    ''' (10,0,5) makes a lightweight polyline at elevation 5, while (0,0,0) to (10,0,1) makes a
    ''' Polyline3d. The Z comparison is exact.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddPolyline(SpcRec As BlockTableRecord, BegPnt As Point3d, EndPnt As Point3d, Optional PlnWid As Double = 0.0F) As Entity
        Dim PlnRes As Entity
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        If BegPnt.Z.Equals(EndPnt.Z) Then
            Dim LwpRes As New Polyline(2)
            LwpRes.SetDatabaseDefaults
            LwpRes.AddVertexAt(0,BegPnt.To2D,0.0F,0.0F,0.0F)
            LwpRes.AddVertexAt(1,EndPnt.To2D,0.0F,0.0F,0.0F)
            LwpRes.ConstantWidth = PlnWid
            LwpRes.Elevation = BegPnt.Z
            ' Plinegen makes the linetype pattern run continuously across vertices instead of
            ' restarting at each one.
            LwpRes.Plinegen = true
            SpcRec.AppendEntity(LwpRes)
            ActTrn.AddNewlyCreatedDBObject(LwpRes,True)
            PlnRes = LwpRes
        Else
            Dim PntLst As New List(Of Point3d)
            PntLst.Add(BegPnt)
            PntLst.Add(EndPnt)
            ' Type 0 is a simple 3D polyline; False leaves it open.
            Dim P3dRes As New Polyline3d(0, PntLst.ToCollection, false)
            P3dRes.SetDatabaseDefaults
            SpcRec.AppendEntity(P3dRes)
            ActTrn.AddNewlyCreatedDBObject(P3dRes,True)
            PlnRes = P3dRes
        End If
        Return PlnRes
    End Function

    ''' <summary>
    ''' Makes a lightweight polyline when SupExtPoint3d.IsFlat accepts the points and a 3D polyline
    ''' otherwise. A repeated last point is removed from the caller's list and the result is closed
    ''' instead. Bulges apply only on the lightweight path; the 3D branch does not read BulLst.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddPolylineX(SpcRec As BlockTableRecord, PntLst As List(Of Point3d),
                                 Optional BulLst As List(Of Double) = Nothing) As Entity
        Dim PlnRes As Entity
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim CloVal As Boolean = False
        If PntLst.Item(0).Equals(PntLst.Item(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            CloVal = true
        End If
        If SupExtPoint3d.IsFlat(PntLst, -1) Then
            If BulLst Is Nothing Then
                GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            ElseIf BulLst.Count = 0 Then
                GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            End If
            Dim LwpRes As New Polyline(PntLst.Count)
            LwpRes.SetDatabaseDefaults
            For VrtNum As Integer = 0 To PntLst.Count - 1
                ' Each vertex takes the bulge at the same index, or 0 when the list is missing or
                ' shorter, so later segments stay straight. A bulge is the tangent of a quarter of
                ' the segment's arc angle: 1 gives a counterclockwise semicircle and -1 a
                ' clockwise one.
                LwpRes.AddVertexAt(VrtNum, PntLst(VrtNum).To2D, If(BulLst IsNot Nothing AndAlso VrtNum < BulLst.Count, BulLst(VrtNum), 0.0), 0.0F, 0.0F)
            Next VrtNum
            LwpRes.Closed = CloVal
            ' Elevation comes from the first point only; To2D drops each point's Z, so the other Z
            ' values are not read on this path.
            LwpRes.Elevation = PntLst.Item(0).Z
            LwpRes.Plinegen = true
            SpcRec.AppendEntity(LwpRes)
            ActTrn.AddNewlyCreatedDBObject(LwpRes,True)
            PlnRes = LwpRes
        Else
            Dim P3dRes As New Polyline3d(0, PntLst.ToCollection, CloVal)
            P3dRes.SetDatabaseDefaults
            SpcRec.AppendEntity(P3dRes)
            ActTrn.AddNewlyCreatedDBObject(P3dRes,True)
            PlnRes = P3dRes
        End If
        Return PlnRes
    End Function

    ''' <summary>
    ''' Keeps each point's Z. A last point equal to the first is removed from the caller's list and
    ''' the polyline is closed instead, as in the other list-based creators.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function Add3dPolyline(SpcRec As BlockTableRecord, PntLst As List(Of Point3d)) As Polyline3d
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim CloVal As Boolean = False
        If PntLst.Item(0).Equals(PntLst.Item(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            CloVal = true
        End If
        Dim P3dPln As New Polyline3d(0, PntLst.ToCollection, CloVal)
        P3dPln.SetDatabaseDefaults
        SpcRec.AppendEntity(P3dPln)
        ActTrn.AddNewlyCreatedDBObject(P3dPln,True)
        Return P3dPln
    End Function

    ''' <summary>
    ''' Returns Nothing for fewer than two points. The count is checked before the closing point is
    ''' removed, so three points whose last equals the first give a closed polyline of two vertices.
    ''' Each point's Z is dropped and the elevation is the first point's Z.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddLwPolyline(SpcRec As BlockTableRecord, PntLst As List(Of Point3d), Optional BulLst As List(Of Double) = Nothing) As Polyline
        If PntLst.Count > 1 Then
            Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
            Dim CloVal As Boolean = False
            If PntLst.Item(0).Equals(PntLst.Item(PntLst.Count - 1)) Then
                PntLst.RemoveAt(PntLst.Count - 1)
                CloVal = true
            End If
            If BulLst Is Nothing Then
                GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            ElseIf BulLst.Count = 0 Then
                GenDouble.SetValues(BulLst, PntLst.Count, 0.0)
            End If
            Dim LwpRes As New Polyline(PntLst.Count)
            LwpRes.SetDatabaseDefaults
            For VrtNum As Integer = 0 To PntLst.Count - 1
                LwpRes.AddVertexAt(VrtNum, PntLst(VrtNum).To2D, If(BulLst IsNot Nothing AndAlso VrtNum < BulLst.Count, BulLst(VrtNum), 0.0), 0.0F, 0.0F)
            Next VrtNum
            LwpRes.Closed = CloVal
            LwpRes.Elevation = PntLst.Item(0).Z
            LwpRes.Plinegen = true
            SpcRec.AppendEntity(LwpRes)
            ActTrn.AddNewlyCreatedDBObject(LwpRes,True)
            Return LwpRes
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Opens each id for read, turns the curves into regions with Region.CreateFromCurves, unites
    ''' them all into the first region and adds only that one to SpcRec. The curves must enclose at
    ''' least one closed area so that RegSet has an item 0. Regions after the first are disposed
    ''' once merged, since they never enter the database.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddRegion(ByRef SpcRec As BlockTableRecord, OidLst As List(Of ObjectId)) As Region
        Dim EntSet As DBObjectCollection = New DBObjectCollection()
        For Each UseOid As ObjectId In OidLst
            Dim UseEnt As Entity = UseOid.GetObject(OpenMode.ForRead)
            EntSet.Add(UseEnt)
        Next UseOid
        Dim RegSet As DBObjectCollection = Region.CreateFromCurves(EntSet)
        Dim UseReg As Region = RegSet.Item(0)
        UseReg.SetDatabaseDefaults
        For RegNum As Integer = 1 To RegSet.Count - 1
            UseReg.BooleanOperation(BooleanOperationType.BoolUnite, RegSet.Item(RegNum))
            RegSet.Item(RegNum).Dispose
        Next RegNum
        SpcRec.AppendEntity(UseReg)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(UseReg, True)
        Return UseReg
    End Function

    ''' <summary>
    ''' Unites the regions from OutLst into one, unites those from InnLst into another, subtracts
    ''' the second from the first and adds the result to BlkRec. Both lists must enclose at least
    ''' one closed area.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddRegion(ByRef BlkRec As BlockTableRecord,
                              OutLst As List(Of ObjectId),
                              InnLst As List(Of ObjectId)) As Region
        Dim EntSet As DBObjectCollection = New DBObjectCollection()
        For Each UseOid As ObjectId In OutLst
            Dim UseEnt As Entity = UseOid.GetObject(OpenMode.ForRead)
            EntSet.Add(UseEnt)
        Next UseOid
        Dim InnSet As DBObjectCollection = New DBObjectCollection()
        For Each UseOid As ObjectId In InnLst
            Dim UseEnt As Entity = UseOid.GetObject(OpenMode.ForRead)
            InnSet.Add(UseEnt)
        Next UseOid
        Dim RegSet As DBObjectCollection = Region.CreateFromCurves(EntSet)
        Dim InnSep As DBObjectCollection = Region.CreateFromCurves(InnSet)
        Dim OutRes As Region = RegSet.Item(0)
        Dim InnRes As Region = InnSep.Item(0)
        OutRes.SetDatabaseDefaults
        InnRes.SetDatabaseDefaults
        For RegNum As Integer = 1 To RegSet.Count - 1
            OutRes.BooleanOperation(BooleanOperationType.BoolUnite, RegSet.Item(RegNum))
            RegSet.Item(RegNum).Dispose
        Next RegNum
        For RegNum As Integer = 1 To InnSep.Count - 1
            InnRes.BooleanOperation(BooleanOperationType.BoolUnite, InnSep.Item(RegNum))
            InnSep.Item(RegNum).Dispose
        Next RegNum
        ' For example an outer 10 by 10 square and an inner circle of radius 2 give one region of
        ' area 100 minus about 12.57, a square with a round hole.
        OutRes.BooleanOperation(BooleanOperationType.BoolSubtract, InnRes)
        BlkRec.AppendEntity(OutRes)
        SupExtEditor.ActTrn.AddNewlyCreatedDBObject(OutRes, True)
        Return OutRes
    End Function

    ''' <summary>
    ''' A Solid draws its outline as corners 1, 2, 4, 3, so list items 0, 1, 3, 2 are passed to let
    ''' PntLst run round the shape in order. The square (0,0),(1,0),(1,1),(0,1) becomes the Solid
    ''' (0,0),(1,0),(0,1),(1,1), filled rather than a bow tie. A three-point list gets its first
    ''' point appended, changing the caller's list, and the Solid becomes the triangle of points 0,
    ''' 1 and 2.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddSolid(SpcRec As BlockTableRecord, PntLst As List(Of Point3d)) As Solid
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        If PntLst.Count = 3 Then
            PntLst.Add(PntLst.Item(0))
        End If
        Dim UseSol As New Solid(PntLst.Item(0), PntLst.Item(1), PntLst.Item(3), PntLst.Item(2))
        UseSol.SetDatabaseDefaults
        SpcRec.AppendEntity(UseSol)
        ActTrn.AddNewlyCreatedDBObject(UseSol,True)
        Return UseSol
    End Function

    ''' <summary>
    ''' Fit-point spline of order 4 with fit tolerance 0, so it passes through each point. A
    ''' repeated last point is removed from the caller's list, and for a closed result the first
    ''' point is inserted again as the last fit point so the curve returns to its start.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddSpline(SpcRec As BlockTableRecord, PntLst As List(Of Point3d)) As Spline
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        Dim CloVal As Boolean = False
        If PntLst.Item(0).Equals(PntLst.Item(PntLst.Count - 1)) Then
            PntLst.RemoveAt(PntLst.Count - 1)
            CloVal = true
        End If
        Dim UseSpl As New Spline(PntLst.ToCollection, 4, 0)
        UseSpl.SetDatabaseDefaults
        If CloVal Then
            Dim NurDat As NurbsData = UseSpl.NurbsData
            UseSpl.InsertFitPointAt(UseSpl.NumFitPoints, PntLst.Item(0))
        End If
        SpcRec.AppendEntity(UseSpl)
        ActTrn.AddNewlyCreatedDBObject(UseSpl,True)
        Return UseSpl
    End Function

    ''' <summary>
    ''' Each string is a comma-separated record: field 0 is a two-letter code and field 1 is a color
    ''' index for every code except WO. Unlisted codes create nothing, and each created entity's
    ''' ObjectId is added to the result in record order. A missing field, or one CDbl cannot
    ''' convert, throws and stops the remaining records.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function AddStrings(SpcRec As BlockTableRecord, DrwLst As List(Of String)) As List(Of ObjectId)
        Dim ResLst As List(Of ObjectId) = New List(Of ObjectId)
        Dim ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.TopTransaction
        For Each TmpLin As String In DrwLst
            Dim StrAry As List(Of String) = New List(Of String)(TmpLin.Split(Char.Parse(",")))
            Select Case StrAry.Item(0)
                Case "DO" ''Donut
                    ' Tan(Atan(1)) is 1, the bulge of a semicircle, so the two vertices joined by
                    ' two half-circle arcs form a ring. Fields 2 and 3 give the center; the width
                    ' is half of field 5 minus field 4, and each vertex sits field 4 less half
                    ' that width below and above the center. Fields 4 = 2 and 5 = 4 give width 1
                    ' and vertices 1.5 from the center. The second vertex is inserted at index 0,
                    ' ahead of the first.
                    Dim RadVal As Double = Math.Tan(Math.Atan(1.0F))
                    Dim CenPnt As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Dim WidVal As Double = (StrAry.Item(5) - StrAry.Item(4)) * 0.5
                    Using ObjPly As New Polyline(2)
                        ObjPly.SetDatabaseDefaults
                        ObjPly.AddVertexAt(0, New Point2d(CenPnt.X, CenPnt.Y - (StrAry.Item(4) - WidVal * 0.5)), RadVal, 0.0F, 0.0F)
                        ObjPly.AddVertexAt(0, New Point2d(CenPnt.X, CenPnt.Y + (StrAry.Item(4) - WidVal * 0.5)), RadVal, 0.0F, 0.0F)
                        ObjPly.ConstantWidth = WidVal
                        ObjPly.ColorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        ObjPly.Closed = true
                        SpcRec.AppendEntity(ObjPly)
                        ActTrn.AddNewlyCreatedDBObject(ObjPly,True)
                        ResLst.Add(ObjPly.ObjectId)
                    End Using
                ' Fields 2 and 3 are the center, field 4 the radius, and fields 5 and 6 start and
                ' end values converted by GenMath.Azimuth2Math into the arc's angles.
                Case "LA" ''Line: An arc
                    Dim CenPnt As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Dim BegAng As Double = GenMath.Azimuth2Math(StrAry.Item(5))
                    Dim EndAng As Double = GenMath.Azimuth2Math(StrAry.Item(6))
                    Using ObjArc As New Arc(CenPnt, StrAry.Item(4), BegAng, EndAng)
                        ObjArc.SetDatabaseDefaults
                        ObjArc.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        SpcRec.AppendEntity(ObjArc)
                        ActTrn.AddNewlyCreatedDBObject(ObjArc,True)
                        ResLst.Add(ObjArc.ObjectId)
                    End Using
                ' Fields 2 and 3 are the center and field 4 the radius; the circle lies flat with
                ' a +Z normal.
                Case "LC" ''Line: A circle
                    Dim NorVal As New Vector3d(0.0F, 0.0F, 1.0F)
                    Dim CenPnt As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Dim RadVal As Double = GenStrings.ToDouble(StrAry.Item(4))
                    Using ObjCir As New Circle(CenPnt, NorVal, RadVal)
                        ObjCir.SetDatabaseDefaults()
                        ObjCir.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        SpcRec.AppendEntity(ObjCir)
                        ActTrn.AddNewlyCreatedDBObject(ObjCir,True)
                        ResLst.Add(ObjCir.ObjectId)
                    End Using
                Case "LL" ''Line: A straight line
                    Dim BegPnt As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Dim EndPnt As Point3d = New Point3d(CDbl(StrAry.Item(4)), CDbl(StrAry.Item(5)), 0.0F)
                    ' Fields 2 to 5 are the two end points. Exactly six fields make a Line; a
                    ' longer record makes a two-vertex lightweight polyline with field 6 as its
                    ' constant width.
                    If StrAry.Count = 6 Then
                        Using UseLin As New Line(BegPnt, EndPnt)
                            UseLin.SetDatabaseDefaults
                            UseLin.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                            SpcRec.AppendEntity(UseLin)
                            ActTrn.AddNewlyCreatedDBObject(UseLin,True)
                            ResLst.Add(UseLin.ObjectId)
                        End Using
                    Else
                        Using ObjPln As New Polyline(2)
                            ObjPln.SetDatabaseDefaults
                            ObjPln.AddVertexAt(0, BegPnt.To2D, 0.0F, 0.0F, 0.0F)
                            ObjPln.AddVertexAt(1, EndPnt.To2D, 0.0F, 0.0F, 0.0F)
                            ObjPln.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                            ObjPln.ConstantWidth = GenStrings.ToDouble(StrAry.Item(6))
                            SpcRec.AppendEntity(ObjPln)
                            ActTrn.AddNewlyCreatedDBObject(ObjPln,True)
                            ResLst.Add(ObjPln.ObjectId)
                        End Using
                    End If
                Case "PL" ''Polyline
                    Using ObjPln As New Polyline()
                        ObjPln.SetDatabaseDefaults()
                        ' Field 2 is the width and field 3 the closed flag; vertex pairs start at
                        ' field 4. Each pair is inserted at index 0, so the polyline holds them in
                        ' reverse: x1,y1,x2,y2 becomes (x2,y2) then (x1,y1).
                        For VrtNum As Integer = 4 To StrAry.Count - 1 Step 2
                            ObjPln.AddVertexAt(0, New Point2d((StrAry.Item(VrtNum + 0)), (StrAry.Item(VrtNum + 1))), 0.0F, 0.0F, 0.0F)
                        Next VrtNum
                        ObjPln.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        ObjPln.ConstantWidth = GenStrings.ToDouble(StrAry.Item(2))
                        ObjPln.Closed = GenStrings.ToBoolean(StrAry.Item(3))
                        SpcRec.AppendEntity(ObjPln)
                        ActTrn.AddNewlyCreatedDBObject(ObjPln,True)
                        ResLst.Add(ObjPln.ObjectId)
                    End Using
                Case "PO" ''Point
                    ' Fields 2 and 3 are the point's X and Y; Z is always 0.
                    Dim UsePnt As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Using NewPnt As DbPoint = New DbPoint(UsePnt)
                        NewPnt.SetDatabaseDefaults()
                        NewPnt.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        SpcRec.AppendEntity(NewPnt)
                        ActTrn.AddNewlyCreatedDBObject(NewPnt,True)
                        ResLst.Add(NewPnt.ObjectId)
                    End Using
                Case "SO" ''Solid
                    Dim PntOne As Point3d = New Point3d(CDbl(StrAry.Item(2)), CDbl(StrAry.Item(3)), 0.0F)
                    Dim PntTwo As Point3d = New Point3d(CDbl(StrAry.Item(4)), CDbl(StrAry.Item(5)), 0.0F)
                    Dim PntThr As Point3d = New Point3d(CDbl(StrAry.Item(6)), CDbl(StrAry.Item(7)), 0.0F)
                    ' Fields 2 to 7 are three corners and a ten-field record adds a fourth;
                    ' otherwise the fourth repeats the first, giving a triangle. Corners are
                    ' passed in the order given, unlike AddSolid, so records must list them in the
                    ' Solid's own order, where the outline runs 1, 2, 4, 3.
                    Dim PntFou As Point3d = PntOne
                    If StrAry.Count = 10 Then
                        PntFou = New Point3d(CDbl(StrAry.Item(8)), CDbl(StrAry.Item(9)), 0.0F)
                    End If
                    Using UseSol As New Solid(PntOne, PntTwo, PntThr, PntFou)
                        UseSol.SetDatabaseDefaults
                        UseSol.colorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        SpcRec.AppendEntity(UseSol)
                        ActTrn.AddNewlyCreatedDBObject(UseSol,True)
                        ResLst.Add(UseSol.ObjectId)
                    End Using
                Case "TA" ''Text on Attribute
                    ' Fields 2 and 3 are the insert point, field 4 the tag and field 5 the height.
                    Dim InsPnt As New Point3d(StrAry.Item(2), StrAry.Item(3), 0.0F)
                    Using ObjAtt As New AttributeDefinition()
                        ObjAtt.SetDatabaseDefaults
                        ObjAtt.ColorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        ObjAtt.Position = InsPnt
                        ObjAtt.Tag = StrAry.Item(4)
                        ObjAtt.Height = GenStrings.ToDouble(StrAry.Item(5))
                        ' Field 6 is a two-letter justification: the first letter B, M or T sets
                        ' the vertical mode and the second L, C or R the horizontal; other letters
                        ' leave that mode unchanged. BL keeps the defaults. Any other value also
                        ' sets AlignmentPoint to the insert point, which places justified text.
                        ' For example MC gives a vertical middle and a horizontal center.
                        If StrAry.Item(6) <> "BL" Then
                            Select Case StrAry.Item(6).Substring(0, 1)
                                Case "B" : ObjAtt.VerticalMode = TextVerticalMode.TextBase
                                Case "M" : ObjAtt.VerticalMode = TextVerticalMode.TextVerticalMid
                                Case "T" : ObjAtt.VerticalMode = TextVerticalMode.TextTop
                            End Select
                            Select Case StrAry.Item(6).Substring(1, 1)
                                Case "L" : ObjAtt.HorizontalMode = TextHorizontalMode.TextLeft
                                Case "C" : ObjAtt.HorizontalMode = TextHorizontalMode.TextCenter
                                Case "R" : ObjAtt.HorizontalMode = TextHorizontalMode.TextRight
                            End Select
                            ObjAtt.AlignmentPoint = InsPnt
                        End If
                        ' Field 7, when present, sets visibility and field 8 the multiline flag;
                        ' the alignment point is set again with the multiline flag.
                        If StrAry.Count >= 8 Then
                            ObjAtt.Visible = GenStrings.ToBoolean(StrAry.Item(7))
                        End If
                        If StrAry.Count >= 9 Then
                            ObjAtt.IsMTextAttributeDefinition = GenStrings.ToBoolean(StrAry.Item(8))
                            ObjAtt.AlignmentPoint = InsPnt
                        End If
                        SpcRec.AppendEntity(ObjAtt)
                        ActTrn.AddNewlyCreatedDBObject(ObjAtt,True)
                        ResLst.Add(ObjAtt.ObjectId)
                    End Using
                Case "TL" ''Text line
                    Using ObjTxt As New MText()
                        ObjTxt.SetDatabaseDefaults()
                        ObjTxt.Location = New Point3d(CDbl(StrAry.Item(6)), CDbl(StrAry.Item(7)), 0.0F)
                        ObjTxt.Rotation = GenStrings.ToDouble(StrAry.Item(5))
                        ' Field 2 is the attachment point as a number, 3 the height, 4 the wrap
                        ' width, 5 the rotation, 6 and 7 the location and 8 the contents. Because
                        ' the record is split at every comma, field 8 holds only the contents up
                        ' to their first comma.
                        ObjTxt.Attachment = CInt(GenStrings.ToDouble(StrAry.Item(2)))
                        ObjTxt.ColorIndex = GenStrings.ToInteger(StrAry.Item(1))
                        ObjTxt.TextHeight = GenStrings.ToDouble(StrAry.Item(3))
                        ObjTxt.Width = GenStrings.ToDouble(StrAry.Item(4))
                        SupExtText.SetContents(ObjTxt, StrAry.Item(8))
                        SpcRec.AppendEntity(ObjTxt)
                        ActTrn.AddNewlyCreatedDBObject(ObjTxt,True)
                        ResLst.Add(ObjTxt.ObjectId)
                    End Using
                Case "WO"
                    ' Only the CI form is handled: field 2 is the radius and field 3 the angle
                    ' step. The loop runs from 0 to 360 inclusive, so a step of 90 passes 0, 90,
                    ' 180, 270 and 360 to SupExtMath.PntPolar. The points are taken around the
                    ' origin, and the wipeout frame is set from them with a +Z normal.
                    If StrAry.Item(1) = "CI" Then
                        Dim CirRad As Double = StrAry.Item(2)
                        Dim SegAng As Double = StrAry.Item(3)
                        Dim PtsLst As Point2dCollection = New Point2dCollection
                        For CurAng As Double = 0 To 360 Step SegAng
                            PtsLst.Add(SupExtMath.PntPolar(New Point3d(), CurAng, CirRad, Double.MinValue).To2D)
                        Next CurAng
                        Using NewWip As Wipeout = New Wipeout
                            NewWip.SetDatabaseDefaults
                            NewWip.SetFrom(PtsLst, New Vector3d(0,0,1))
                            SpcRec.AppendEntity(NewWip)
                            ActTrn.AddNewlyCreatedDBObject(NewWip,True)
                            ResLst.Add(NewWip.ObjectId)
                        End Using
                    End If
            End Select
        Next TmpLin
        Return ResLst
    End Function

    ''' <summary>
    ''' Moves every entity by the vector from the extents' center to the origin, so the contents end
    ''' up centered on (0,0,0). Extents from (2,2,0) to (6,4,0) have center (4,3,0) and give a move
    ''' of (-4,-3,0). Entities are opened for write through the top transaction.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub Center(ByRef BlkRec As BlockTableRecord)
        Dim BasPnt As Point3d = Extents(BlkRec).Center
        Dim BasVec As Vector3d = BasPnt.GetVectorTo(New Point3d)
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForWrite)
            CurEnt.TransformBy(Matrix3d.Displacement(BasVec))
        Next CurOid
    End Sub

    ''' <summary>
    ''' Positions on the extents box used by Corner and SetOrigin; Corner has no case for Center.
    ''' </summary>
    Public Enum BoxPosition
        LowerLeft
        UpperLeft
        UpperRight
        LowerRight
        Center
    End Enum

    ''' <summary>
    ''' Moves the contents so the chosen corner of the extents lands on the origin, UpperLeft by
    ''' default. BoxPosition.Center matches no case, leaving UseVec zero, so each entity is
    ''' transformed by a zero move.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub Corner(ByRef BlkRec As BlockTableRecord, Optional CorNum As BoxPosition = BoxPosition.UpperLeft)
        Dim CurExt As Extents3d = Extents(BlkRec)
        Dim UseVec As Vector3d = New Vector3d
        Select Case CorNum
            Case BoxPosition.LowerLeft
                Dim BasPnt As Point3d = CurExt.LowerLeft
                UseVec = BasPnt.GetVectorTo(New Point3d)
            Case BoxPosition.UpperLeft
                Dim BasPnt As Point3d = CurExt.UpperLeft
                UseVec = BasPnt.GetVectorTo(New Point3d)
            Case BoxPosition.UpperRight
                Dim BasPnt As Point3d = CurExt.UpperRight
                UseVec = BasPnt.GetVectorTo(New Point3d)
            Case BoxPosition.LowerRight
                Dim BasPnt As Point3d = CurExt.LowerRight
                UseVec = BasPnt.GetVectorTo(New Point3d)
        End Select
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForWrite)
            CurEnt.TransformBy(Matrix3d.Displacement(UseVec))
        Next CurOid
    End Sub

    ''' <summary>
    ''' With MatTyp Nothing every entity is erased; otherwise only those whose runtime type name,
    ''' such as Line or Circle, appears in MatTyp. List.Contains compares these names
    ''' case-sensitively.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub EmptyContents(ByRef BlkRec As BlockTableRecord, Optional MatTyp As List(Of String) = Nothing)
        For Each CurOid As ObjectId In BlkRec
            Dim DelFlg As Boolean = True
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForWrite)
            If Not MatTyp Is Nothing Then
                If MatTyp.Contains(CurEnt.GetType.Name) = False Then DelFlg = False
            End If
            If DelFlg = True Then
                CurEnt.Erase
                CurEnt.Dispose
            End If
        Next CurOid
    End Sub

    ''' <summary>
    ''' Merges the extents of every entity into one box, starting from an empty Extents3d, so an
    ''' empty record returns that default value.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function Extents(BlkRec As BlockTableRecord) As Extents3d
        Dim ExtAll As Extents3d = New Extents3d
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
            ' Rays and Xlines are unbounded, so their base point and second point are added
            ' instead of geometric extents; these two points mark where the line passes, not how
            ' far it runs.
            If TypeOf CurEnt Is Ray Then
                Dim RayEnt As Ray = CurEnt
                ExtAll.AddPoint(RayEnt.BasePoint)
                ExtAll.AddPoint(RayEnt.SecondPoint)
            ElseIf TypeOf CurEnt Is Xline Then
                Dim EndEnt As Xline = CurEnt
                ExtAll.AddPoint(EndEnt.BasePoint)
                ExtAll.AddPoint(EndEnt.SecondPoint)
            Else
                ' An entity whose GeometricExtents throws is skipped, so one such entity does not
                ' stop the measurement of the rest.
                Try
                    ExtAll.AddExtents(CurEnt.GeometricExtents())
                Catch ExtErr As Exception
                End Try
            End If
        Next CurOid
        Return ExtAll
    End Function

    ''' <summary>
    ''' Moves the block's base point to a position on its extents instead of moving the entities;
    ''' unlike Corner, Center is handled here.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub SetOrigin(ByRef BlkRec As BlockTableRecord, Optional CorNum As BoxPosition = BoxPosition.UpperLeft)
        Dim CurExt As Extents3d = Extents(BlkRec)
        Select Case CorNum
            Case BoxPosition.LowerLeft : BlkRec.Origin = CurExt.LowerLeft
            Case BoxPosition.UpperLeft : BlkRec.Origin = CurExt.UpperLeft
            Case BoxPosition.UpperRight : BlkRec.Origin = CurExt.UpperRight
            Case BoxPosition.LowerRight : BlkRec.Origin = CurExt.LowerRight
            Case BoxPosition.Center : BlkRec.Origin = CurExt.Center
        End Select
    End Sub

    ''' <summary>
    ''' Scales every entity about the WCS origin, not about the block's base point, so a factor of 2
    ''' moves (3,4,0) to (6,8,0).
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub Scale(BlkRec As BlockTableRecord, SclFac As Double)
        For Each TmpOid As ObjectId In BlkRec
            Dim TmpEnt As Entity = TmpOid.GetObject(OpenMode.ForWrite)
            TmpEnt.TransformBy(Matrix3d.Scaling(SclFac, New Point3d))
        Next TmpOid
    End Sub

    ''' <summary>
    ''' Returns BlkNam followed by each anonymous block of a dynamic block, each prefixed with a
    ''' back-quote so its leading * is read literally in wildcard matching. For example a dynamic
    ''' Door with anonymous blocks *U5 and *U7 gives Door,`*U5,`*U7; a plain block gives BlkNam
    ''' alone.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function BlockNames(BlkNam As String) As String
        Dim RetVal As String = BlkNam
        ' This method starts and commits its own transaction instead of relying on an open top
        ' transaction; nothing is changed, so the commit only closes it.
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BlkOid As ObjectId = SupExtDatabase.ActDbs.BlockTableId
            BlkOid = CType(BlkOid.GetObject(OpenMode.ForRead), BlockTable).Item(BlkNam)
            Dim BlkRec As BlockTableRecord = BlkOid.GetObject(OpenMode.ForRead)
            If BlkRec.IsDynamicBlock Then
                Dim BlkCol As ObjectIdCollection = BlkRec.GetAnonymousBlockIds()
                For Each TmpOid As ObjectId In BlkCol
                    Dim AnoRec As BlockTableRecord = TmpOid.GetObject(OpenMode.ForRead)
                    RetVal = RetVal & ",`" & AnoRec.Name
                Next TmpOid
            End If
            ActTrn.Commit()
        End Using
        Return RetVal
    End Function

    ''' <summary>
    ''' Collects the tag of each AttributeDefinition in the record, upper-cased to match the lookup
    ''' in AddInsert; duplicates are kept.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function TagList(BlkRec As BlockTableRecord) As List(Of String)
        Dim RetLst As New List(Of String)
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
            If TypeOf CurEnt Is AttributeDefinition Then
                Dim AttDef As AttributeDefinition = CurEnt
                RetLst.Add(AttDef.Tag.ToUpper)
            End If
        Next CurOid
        Return RetLst
    End Function

    <Runtime.CompilerServices.Extension>
    Public Function ImageCapture(BlkRec As BlockTableRecord, UseWid As Int32, UseHgt As Int32, Optional ZomFac As Double = 0.95) As System.Drawing.Bitmap
        Return New System.Drawing.Bitmap(1, 1)
    End Function

    ''' <summary>
    ''' Counts block references in the record by block name; names starting with * are left out.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function InsertCounts(ByRef BlkRec As BlockTableRecord) As Dictionary(Of String, Int32)
        Dim InsLst As New SortedDictionary(Of String, Int32)
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForRead)
            ' GenStrings.SplitLast picks the part of the full type name that is compared with
            ' BlockReference.
            If DotNetSupp.GenStrings.SplitLast(CurEnt.GetType.ToString, "") = "BlockReference" Then
                Dim CurBlk As BlockReference = CurEnt
                If CurBlk.Name.StartsWith("*") = False Then
                    If InsLst.ContainsKey(CurBlk.Name) = False Then
                        InsLst.Add(CurBlk.Name, 1)
                    Else
                        InsLst(CurBlk.Name) += 1
                    End If
                End If
            End If
        Next CurOid
        ' The SortedDictionary is copied into a plain Dictionary in ascending name order.
        Dim RetDic As New Dictionary(Of String, Int32)
        For Each UseKvp As KeyValuePair(Of String, Int32) In InsLst
            RetDic.Add(UseKvp.Key, UseKvp.Value)
        Next UseKvp
        Return RetDic
    End Function

    ''' <summary>
    ''' Loads BlkNam from DefFol\BlkNam.dwg through SupExtDatabase.BlockLoad when the active
    ''' database has no block of that name, and returns True at once when it already has one. The
    ''' transaction is committed only on the load path.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Function LoadFromPath(DefFol As String, BlkNam As String) As Boolean
        Dim ResBln As Boolean = false
        Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Using UseBlk As BlockTable = SupExtDatabase.ActDbs.BlockTableId.GetObject(OpenMode.ForRead, False)
            If UseBlk.Has(BlkNam) = False Then
                ResBln = SupExtDatabase.BlockLoad(SupExtDatabase.ActDbs, DefFol & "\" & BlkNam & ".dwg", BlkNam)
                ActTrn.Commit
            Else
                ResBln = true
            End If
            End Using
        End Using
        Return ResBln
    End Function

    ''' <summary>
    ''' Sends one object to the bottom of the record's draw order; the draw order table is opened
    ''' for write through the top transaction.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub MoveToBottom(ByRef BlkRec As BlockTableRecord, ObjOid As ObjectId)
        Dim CurDot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        CurDot.MoveToBottom(ObjOid.ToCollection)
    End Sub

    <Runtime.CompilerServices.Extension>
    Public Sub MoveToBottom(ByRef BlkRec As BlockTableRecord, OidLst As List(Of ObjectId))
        Dim CurDot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        CurDot.MoveToBottom(OidLst.ToCollection)
    End Sub

    ''' <summary>
    ''' Brings the listed objects to the top of the record's draw order.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub MoveToTop(ByRef BlkRec As BlockTableRecord, OidLst As List(Of ObjectId))
        Dim CurDot As DrawOrderTable = BlkRec.DrawOrderTableId.GetObject(OpenMode.ForWrite)
        CurDot.MoveToTop(OidLst.ToCollection)
    End Sub

    ''' <summary>
    ''' Copies layer, color and other common properties from RefEnt onto every entity in the record.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub SetProperties(ByRef BlkRec As BlockTableRecord, RefEnt As Entity)
        For Each CurOid As ObjectId In BlkRec
            Dim CurEnt As Entity = CurOid.GetObject(OpenMode.ForWrite)
            CurEnt.SetPropertiesFrom(RefEnt)
        Next CurOid
    End Sub

    ''' <summary>
    ''' Optionally backs FilNam up through GenSystem.BackupFile first, then writes the record's
    ''' contents to FilNam as a drawing of its own.
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Public Sub WriteToFile(BlkRec As BlockTableRecord, FilNam As String, Optional BakFil As Boolean = False)
        If BakFil = True Then
            GenSystem.BackupFile(FilNam, True)
        End If
        ' Wblock copies the record's contents into a new in-memory database, which the Using
        ' disposes after saving.
        Using NewDbs As Database = SupExtDatabase.ActDbs.Wblock(BlkRec.ObjectId)
            Using ActTrn As Transaction = NewDbs.TransactionManager.StartTransaction
                ' The record's comments become the new drawing's summary comments; SummaryInfo is
                ' rebuilt through a builder because the summary object is not edited in place.
                If GenStrings.IsValid(BlkRec.Comments) Then
                    Dim DtxBld = New DatabaseSummaryInfoBuilder(NewDbs.SummaryInfo)
                    DtxBld.Comments = BlkRec.Comments
                    NewDbs.SummaryInfo = DtxBld.ToDatabaseSummaryInfo
                End If
                NewDbs.Regenmode = True
                ' The record's preview icon, when present, becomes the saved drawing's thumbnail.
                If BlkRec.PreviewIcon Is Nothing = False Then
                    NewDbs.ThumbnailBitmap = BlkRec.PreviewIcon
                End If
                ' DwgVersion.Current saves in the newest drawing format the library writes.
                NewDbs.SaveAs(FilNam, DwgVersion.Current)
                ActTrn.Commit
            End Using
        End Using
    End Sub

#End Region

#Region " Support "

    ''' <summary>
    ''' Angle of the vector from BegPnt to EndPnt in the WCS XY plane, counterclockwise from +X;
    ''' (0,0,0) to (0,5,0) gives π/2.
    ''' </summary>
    Private Function AngleFromX(BegPnt As Point3d, EndPnt As Point3d) As Double
        Dim SurPln As Plane = New Plane(New Point3d(0.0F, 0.0F, 0.0F), New Vector3d(0.0F, 0.0F, 1.0F))
        Return (EndPnt - BegPnt).AngleOnPlane(SurPln)
    End Function

    ''' <summary>
    ''' Offsets BasPnt by HorDis along angle UseAng in XY and keeps its Z; (1,1,3) with angle 0 and
    ''' distance 2 gives (3,1,3).
    ''' </summary>
    Private Function PntPolarX(BasPnt As Point3d, UseAng As Double, HorDis As Double) As Point3d
        Dim ResPnt as Point3d
        Dim RelX as Double = (HorDis * Math.Cos(UseAng))
        Dim RelY as Double = (HorDis * Math.Sin(UseAng))
        ResPnt = New Point3d(BasPnt.X + RelX, BasPnt.Y + RelY, BasPnt.Z)
        Return ResPnt
    End Function

#End Region

End Module
