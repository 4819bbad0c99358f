' Extension methods on BlockReference that read and write attributes and dynamic properties, move
' and reorient blocks, and flatten a block into loose entities or polylines. Explosion is the
' central path: ExplodedObjects opens a transaction, evens out the scale, and hands the block to
' ExplodedRecursive, which walks the definition. It composes each nested block's transform with
' its parent's and turns attribute definitions into DBText filled from attribute values.
' ToPolylines consumes that list, converting text through SupExtText and other entities through
' their points, then disposes the intermediate entities. Objects are opened with
' ObjectId.GetObject, so calls need an open transaction.
Imports System.Runtime.CompilerServices
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Public Module SupExtBlockRef
    <Extension()> _
    Public Sub AttrOrient(ByVal BlkRef As BlockReference)

        ' Only middle-centred attributes are turned: a rotation in (π/2, 3π/2] gets π added, so an
        ' upside-down label at π ends at 2π and reads upright, while one at π/4 is left alone.
        For Each ObjId As ObjectId In BlkRef.AttributeCollection
            Dim Att As AttributeReference = ObjId.GetObject(OpenMode.ForWrite)
            If Att.HorizontalMode = TextHorizontalMode.TextCenter AndAlso Att.VerticalMode = TextVerticalMode.TextVerticalMid Then
                If Att.Rotation > Math.PI / 2 AndAlso Att.Rotation <= 3 * Math.PI / 2 Then Att.Rotation += Math.PI
            End If
        Next

    End Sub
    <Extension()> _
    Public Function EffectiveName(ByVal BlkRef As BlockReference) As String
        Dim TmpBlkRef As BlockTableRecord = Nothing

        ' Dynamic blocks that have been changed are stored under anonymous "*U" definitions, so
        ' the dynamic record is read to return the name of the original definition rather than
        ' something like "*U12".
        If BlkRef.IsDynamicBlock Or BlkRef.Name.StartsWith("*U", StringComparison.InvariantCultureIgnoreCase) Then
            TmpBlkRef = BlkRef.DynamicBlockTableRecord.GetObject(OpenMode.ForRead)
        Else
            TmpBlkRef = BlkRef.BlockTableRecord.GetObject(OpenMode.ForRead)
        End If

        Return TmpBlkRef.Name
    End Function
    ''' <summary>
    ''' Return a list of entities with transformation from explode block
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <param name="DelOld">Option True or False to delete first block after explode as object</param>
    ''' <returns>Return a list of entities with transformation</returns>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Function ExplodedObjects(ByVal BlkRef As BlockReference, Optional ByVal DelOld As Boolean = True) As List(Of Entity)
        Dim AppLst As New List(Of Entity)
        Dim Trans As Teigha.DatabaseServices.Transaction = BlkRef.Database.TransactionManager.StartTransaction()

        Using (Trans)
            ' When X and Y match but Z differs, Z is set to X, e.g. (2,2,1) becomes (2,2,2), so
            ' BlockTransform below is a uniform scaling.
            If BlkRef.ScaleFactors.X = BlkRef.ScaleFactors.Y AndAlso Not BlkRef.ScaleFactors.Z.Equals(BlkRef.ScaleFactors.X) Then
                BlkRef.UpgradeOpen()
                BlkRef.ScaleFactors = New Scale3d(BlkRef.ScaleFactors.X, BlkRef.ScaleFactors.X, BlkRef.ScaleFactors.X)
            End If
            ' The reference's own BlockTransform is the starting matrix that maps definition
            ' coordinates into the drawing.
            ExplodedRecursive(BlkRef, BlkRef.BlockTransform, AppLst)
            ' Both statements belong to the If, so the reference is erased only when DelOld is
            ' set, and only after the definition has been read; the Commit below makes the erase
            ' stick.
            If DelOld Then BlkRef.UpgradeOpen() : BlkRef.Erase()

            Trans.Commit()
        End Using

        Return AppLst
    End Function
    ''' <summary>
    ''' Each entity of the definition is cloned, so the definition is never changed and the returned
    ''' entities are not in the database.
    ''' </summary>
    Private Sub ExplodedRecursive(ByVal BlkRef As BlockReference, ByVal UseMat As Matrix3d, ByRef AppLst As List(Of Entity))
        Dim BlkRec As BlockTableRecord = BlkRef.BlockTableRecord.GetObject(OpenMode.ForRead)

        For Each ObjId As ObjectId In BlkRec
            Dim Ent As Entity = TryCast(ObjId.GetObject(OpenMode.ForRead).Clone, Entity)

            If TypeOf Ent Is BlockReference Then
                Dim SubRef As BlockReference = Ent
                ' The nested transform is premultiplied by the parent matrix, so child points pass
                ' through the nested placement first and then the parent's. The clone is passed on
                ' as BlkRef, so nested attributes and properties come from it rather than from the
                ' outer reference. It is disposed once its contents are collected.
                ExplodedRecursive(SubRef, SubRef.BlockTransform.PreMultiplyBy(UseMat), AppLst)
                SubRef.Dispose()
            ElseIf TypeOf Ent Is AttributeDefinition Then
                ' Any exception while building the text skips this definition and adds nothing.
                Try
                    Ent.TransformBy(UseMat)
                    Dim AttDef As AttributeDefinition = Ent
                    ' Attribute definitions become plain DBText at the transformed position,
                    ' taking layer and other entity properties from the current reference.
                    Dim DbTxt As New DBText
                    DbTxt.SetPropertiesFrom(BlkRef)
                    DbTxt.Position = AttDef.Position
                    DbTxt.Rotation = AttDef.Rotation
                    DbTxt.TextStyleId = AttDef.TextStyleId
                    DbTxt.WidthFactor = AttDef.WidthFactor
                    DbTxt.HorizontalMode = AttDef.HorizontalMode
                    DbTxt.VerticalMode = AttDef.VerticalMode
                    ' AlignmentPoint is only copied for non-default justification; base-left text
                    ' is placed by Position alone.
                    If DbTxt.VerticalMode <> TextVerticalMode.TextBase OrElse DbTxt.HorizontalMode <> TextHorizontalMode.TextLeft Then
                        DbTxt.AlignmentPoint = AttDef.AlignmentPoint
                    End If
                    DbTxt.Height = AttDef.Height

                    ' The first attribute reference with the same tag supplies the text. If none
                    ' matches, the text string is left unset.
                    For Each ObjIdAtt As ObjectId In BlkRef.AttributeCollection
                        Dim Att As AttributeReference = ObjIdAtt.GetObject(OpenMode.ForRead)
                        If Att.Tag = AttDef.Tag Then DbTxt.TextString = Att.TextString : Exit For
                    Next

                    AppLst.Add(DbTxt)
                Catch ex As Exception

                End Try
                ' The cloned definition is disposed on both paths, since only its values were
                ' copied.
                Ent.Dispose()
            Else
                ' Invisible entities are dropped and disposed; visible ones are moved into place
                ' and take the reference's properties.
                If Ent.Visible Then
                    Ent.TransformBy(UseMat)
                    Ent.SetPropertiesFrom(BlkRef)
                    AppLst.Add(Ent)
                Else
                    Ent.Dispose()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Return a Dictionary of Attributes from a BlockReference
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <returns>Return a dictionary ot Attributes (KEY, VALUE)</returns>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Function GetAttributes(ByVal BlkRef As BlockReference) As Dictionary(Of String, String)
        ' Keys are upper-cased and the comparer ignores case. Repeated tags are joined with a
        ' space, so tags A = "x" and a = "y" give A = "x y".
        Dim AttDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        If BlkRef.AttributeCollection.Count > 0 Then

            For Each ObjId As ObjectId In BlkRef.AttributeCollection
                Dim Att As AttributeReference = ObjId.GetObject(OpenMode.ForRead)
                If AttDic.ContainsKey(Att.Tag.ToUpper) Then
                    AttDic(Att.Tag.ToUpper) &= " " & Att.TextString
                Else
                    AttDic.Add(Att.Tag.ToUpper, Att.TextString)
                End If
            Next
        End If

        Return AttDic
    End Function
    ''' <summary>
    ''' Return a Dictionary of Properties from a Dynamic BlockReference
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <returns>Return a dictionary ot Properties (KEY, VALUE)</returns>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Function GetProperties(ByVal BlkRef As BlockReference) As Dictionary(Of String, String)
        ' Keyed by property name as given. The first occurrence wins and later duplicates are
        ' ignored. A non-dynamic block gives an empty dictionary.
        Dim PrpDic As New Dictionary(Of String, String)

        If BlkRef.IsDynamicBlock Then

            For Each Prp As DynamicBlockReferenceProperty In BlkRef.DynamicBlockReferencePropertyCollection
                If Not PrpDic.ContainsKey(Prp.PropertyName) Then PrpDic.Add(Prp.PropertyName, Prp.Value.ToString)
            Next
        End If

        Return PrpDic
    End Function
    ''' <summary>
    ''' Move the block
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <param name="NewLoc">New location</param>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Sub MoveTo(ByVal BlkRef As BlockReference, ByVal NewLoc As Point3d)
        ' Example: position (1,2,0) to (4,6,0) gives displacement (3,4,0), applied as a transform
        ' rather than by setting Position.
        Dim Mov As Vector3d = BlkRef.Position.GetVectorTo(NewLoc)

        BlkRef.TransformBy(Matrix3d.Displacement(Mov))
    End Sub
    ''' <summary>
    ''' Set Attributes of Block reference
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <param name="AttDic">Attributes Dictionary of (KEY, VALUE)</param>
    ''' <returns>Return True or False for write</returns>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Function SetAttributes(ByVal BlkRef As BlockReference, ByVal AttDic As Dictionary(Of String, String)) As Boolean
        ' Tags are looked up upper-cased, so the dictionary needs upper-case keys unless it
        ' ignores case, as GetAttributes' does. Returns True if at least one attribute was
        ' written.
        Dim FlgWrt As Boolean = False

        If BlkRef.AttributeCollection.Count > 0 Then

            For Each ObjId As ObjectId In BlkRef.AttributeCollection
                Dim Att As AttributeReference = ObjId.GetObject(OpenMode.ForWrite)
                If AttDic.ContainsKey(Att.Tag.ToUpper) Then Att.TextString = AttDic(Att.Tag.ToUpper) : FlgWrt = True
            Next
        End If

        Return FlgWrt
    End Function
    ''' <summary>
    ''' Set Properties of Block reference
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <param name="PrpDic">Properties Dictionary of (KEY, VALUE)</param>
    ''' <remarks>Read Only properties not be modify</remarks>
    <Extension()> _
    Public Sub SetProperties(ByVal BlkRef As BlockReference, ByVal PrpDic As Dictionary(Of String, String))

        ' Names must match the dictionary's keys. Read-only properties are skipped without notice.
        If BlkRef.IsDynamicBlock Then

            For Each Prp As DynamicBlockReferenceProperty In BlkRef.DynamicBlockReferencePropertyCollection
                If PrpDic.ContainsKey(Prp.PropertyName) Then
                    If Not Prp.ReadOnly Then
                        Select Case Prp.PropertyTypeCode
                            ' Numeric strings become Double; anything else is assigned as the
                            ' string.
                            Case 1
                                If IsNumeric(PrpDic(Prp.PropertyName)) Then
                                    Prp.Value = CDbl(PrpDic(Prp.PropertyName))
                                Else
                                    Prp.Value = PrpDic(Prp.PropertyName)
                                End If
                            Case 11 'Point Coord
                                Dim PntStr As String = PrpDic(Prp.PropertyName)
                                ' "(1,2,3)" is stripped to "1,2,3" and split into three parts for
                                ' Point3d(1,2,3). Fewer than three parts or a non-number throws.
                                Dim CrdLst As New List(Of String)(PntStr.Replace("(", "").Replace(")", "").Split(","))

                                Prp.Value = New Point3d(CDbl(CrdLst(0)), CDbl(CrdLst(1)), CDbl(CrdLst(2)))
                            Case 40
                                ' Converted with CDbl unchecked, so a non-numeric string throws
                                ' here.
                                Prp.Value = CDbl(PrpDic(Prp.PropertyName))
                            Case Else
                                Prp.Value = PrpDic(Prp.PropertyName)
                        End Select
                    End If
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Remove all Attributes inside
    ''' </summary>
    ''' <param name="BlkRef">Block reference</param>
    ''' <remarks>-</remarks>
    <Extension()> _
    Public Sub StripAttributes(ByVal BlkRef As BlockReference)

        ' Every attribute reference is opened for write and erased, leaving the reference without
        ' attributes.
        For Each ObjIdAtt As ObjectId In BlkRef.AttributeCollection
            Dim Att As AttributeReference = ObjIdAtt.GetObject(OpenMode.ForWrite)
            Att.Erase()
        Next
    End Sub
    <Extension()> _
    Public Function ToPolylines(ByVal BlkRef As BlockReference, Optional ByVal PrcAtt As Boolean = True) As List(Of Polyline)
        Dim LstPln As New List(Of Polyline)
        Dim LayTbl As LayerTable = BlkRef.Database.LayerTableId.GetObject(OpenMode.ForRead)
        ' Exploding with True erases the original block, so the reference is gone after this call.
        Dim LstEnt As List(Of Entity) = BlkRef.ExplodedObjects(True)

        For Each Ent As Entity In LstEnt
            If TypeOf Ent Is DBText Then
                If PrcAtt Then
                    ' DBText is first turned into MText, then into polylines. With PrcAtt False,
                    ' text is dropped.
                    Dim MtxPln As List(Of Polyline) = SupExtText.ToPolylines(SupExtText.ToMtext(Ent))
                    LstPln.AddRange(MtxPln.ToArray)
                End If
            ElseIf TypeOf Ent Is MText Then
                If PrcAtt Then
                    Dim MtxPln As List(Of Polyline) = SupExtText.ToPolylines(Ent)
                    LstPln.AddRange(MtxPln.ToArray)
                End If
            Else
                ' Only entities giving at least two points produce a polyline. Each point becomes
                ' a vertex with zero bulge and width, so curves come out as straight segments
                ' between the points.
                Dim Pnts As List(Of Point3d) = Ent.Points(-1)

                If Pnts.Count > 1 Then
                    Dim Pln As New Polyline(Pnts.Count)

                    Pln.SetPropertiesFrom(Ent)
                    ' A ByLayer colour (index 256) is replaced by the layer's ACI colour so the
                    ' polyline keeps its look; layers with other colour methods leave it ByLayer.
                    If Pln.ColorIndex = 256 Then
                        Dim LayRcd As LayerTableRecord = LayTbl(Pln.Layer).GetObject(OpenMode.ForRead)
                        If LayRcd.Color.ColorMethod = Teigha.Colors.ColorMethod.ByAci Then Pln.ColorIndex = LayRcd.Color.ColorIndex
                    End If

                    For I As Integer = 0 To Pnts.Count - 1
                        Pln.AddVertexAt(I, Pnts(I).To2D, 0, 0, 0)
                    Next

                    LstPln.Add(Pln)
                End If
            End If
        Next

        ' Every intermediate entity is disposed, text included; the returned polylines are
        ' separate new objects.
        For Each Ent In LstEnt
            Ent.Dispose()
        Next

        Return LstPln
    End Function
End Module
