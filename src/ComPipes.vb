' Builds and reads back drawing representations of a pipe network: a named group holds block
' inserts for structures and two-line multilines for pipes, each tagged with DSMW_UPDATE xdata and
' a DSMW_XDATA property set. NetworkCreate drives the 2D path, adding all structures before any
' pipe so that pipes can look up structure ObjectIds by name. PipeGetInfo and StructureGetInfo
' reverse this, rebuilding NetPipe and NetStructure values from an entity's geometry, xdata and
' attributes. PipeAdd3D and StructureAdd3D draw solids or thick circles that carry the handle of
' their 2D source under DSMW_PIPE3D, which is how Remove3D finds and erases them. PipeAdd2D,
' PipeAdd3D and StructureAdd3D add entities through ActTrn, so that transaction must be open when
' they run.
Imports DotNetSupp
Imports TD = Teigha.DatabaseServices
Imports TG = Teigha.Geometry
Module ComPipes

  Const NetPre = "DSPN_" 'Network prefix
  Const Str2Ds = "PS2" 'Fixture prefix for 2d representation
  ''' <summary>
  ''' Code written at xdata position 1 on 2D pipe multilines; PipeGetInfo and PipesSelect accept
  ''' only entities carrying it.
  ''' </summary>
  Const Pip2Ds = "PP2"
  Const Str3Ds = "PS3" 'Fixture prefix for 3d representation
  ''' <summary>
  ''' Code written at xdata position 1 on 3D pipe entities.
  ''' </summary>
  Const Pip3Ds = "PP3"
  ''' <summary>
  ''' Registered application name for the xdata on every 3D entity; Remove3D filters on it, so the
  ''' 3D adders and Remove3D must keep using the same name.
  ''' </summary>
  Const PipThrSig = "DSMW_PIPE3D"
  ''' <summary>
  ''' How PipeAdd3D and StructureAdd3D draw the 3D object: an extruded solid, or a circle with
  ''' thickness (the "Thickness" answer of PipCmdUtils).
  ''' </summary>
  Public Enum Draw3dMode
    UseSol
    UseCir
    ''' <summary>
    ''' UseThk has the same value as UseCir, so either name takes the circle branch in PipeAdd3D and
    ''' StructureAdd3D.
    ''' </summary>
    UseThk = UseCir
  End Enum

  Function NetworkAdd(ByVal NetNam As String) As TD.ObjectId

    Dim NetGrp As TD.Group
    If Not GroupList().Contains(NetNam) Then
      ' The group name gets the DSMW_ prefix, which is what NetworkDictionary later matches on.
      NetGrp = SupExtGroup.GroupAdd(NetPre & NetNam, "Added " & Now.ToString)
    Else
      NetGrp = GroupByName(NetNam)
    End If
    Return NetGrp.ObjectId

  End Function

  Function NetworkCreate(ByVal NetNam As String, ByVal StrDic As Generic.Dictionary(Of String, NetStructure), ByVal PipDic As Generic.Dictionary(Of String, NetPipe), ByVal StrSty As TD.ObjectId, ByVal PipSty As TD.ObjectId) As TD.ObjectId 'Creates the graphic network with given structure and pipe lists

    Dim NetOid As TD.ObjectId = NetworkAdd(NetNam)
    ' Only when structures are absent but pipes exist are pipe endpoints gathered.
    If StrDic.Count = 0 And PipDic.Count > 0 Then
      'Try to create structures from pipes
      Dim PipNodVrt As New Generic.Dictionary(Of TG.Point2d, Generic.List(Of Double))
      For Each kvpPip As Generic.KeyValuePair(Of String, NetPipe) In PipDic
        Dim PipDat As NetPipe = kvpPip.Value
        If Not PipNodVrt.ContainsKey(PipDat.BegPnt) Then
          PipNodVrt.Add(PipDat.BegPnt, New Generic.List(Of Double)(New Double() {PipDat.BegElv}))
        Else
          PipNodVrt(PipDat.BegPnt).Add(PipDat.BegElv)
        End If
        If Not PipNodVrt.ContainsKey(PipDat.EndPnt) Then
          PipNodVrt.Add(PipDat.EndPnt, New Generic.List(Of Double)(New Double() {PipDat.EndElv}))
        Else
          PipNodVrt(PipDat.EndPnt).Add(PipDat.EndElv)
        End If
      Next
      StructureNull()
      For Each kvpNod As Generic.KeyValuePair(Of TG.Point2d, Generic.List(Of Double)) In PipNodVrt

      Next
    End If
    ' Every structure and pipe drawn below is moved onto a layer named after the network.
    Dim NetLay As TD.ObjectId = LayerAdd(ActDbs, NetNam, -1)
    Dim StrObj As New Generic.Dictionary(Of String, TD.ObjectId)
    Dim PipObj As New Generic.Dictionary(Of String, TD.ObjectId)
    ' Structures are drawn first so that StrObj is complete before any pipe looks up its begin or
    ' end structure.
    For Each kvpStr As Generic.KeyValuePair(Of String, NetStructure) In StrDic
      Dim StrDat As NetStructure = kvpStr.Value
      Dim StrOid As TD.ObjectId = StructureAdd2D(NetOid, StrDat, StrSty)
      Dim StrEnt As TD.Entity = StrOid.GetObject(TD.OpenMode.ForWrite)
      StrEnt.LayerId = NetLay
      StrDat.StrOid = StrEnt.ObjectId
      ' Keyed by structure name; two structures with the same name make Dictionary.Add throw.
      StrObj.Add(StrDat.StrNam, StrEnt.ObjectId)
    Next

    For Each kvpPip As Generic.KeyValuePair(Of String, NetPipe) In PipDic
      Dim PipDat As NetPipe = kvpPip.Value
      ' A pipe naming a structure that is not in StrDic makes the StrObj lookup throw
      ' KeyNotFoundException, so every named end must be among the structures.
      If DotNetSupp.GenStrings.IsValid(PipDat.BegStr) Then
        PipDat.BegOid = StrObj(PipDat.BegStr)
      End If
      If DotNetSupp.GenStrings.IsValid(PipDat.EndStr) Then
        PipDat.EndOid = StrObj(PipDat.EndStr)
      End If
      Dim PipOid As TD.ObjectId = PipeAdd2D(NetOid, PipDat, PipSty)
      ' A pipe is recorded in PipObj only when PipeAdd2D returned a valid id.
      If PipOid.IsValid Then
        Dim PipEnt As TD.Entity = PipOid.GetObject(TD.OpenMode.ForWrite)
        PipEnt.LayerId = NetLay
        PipDat.PipOid = PipEnt.ObjectId
        PipObj.Add(PipDat.PipNam, PipEnt.ObjectId)
      End If
    Next
    ' Draw order is changed only when both kinds of entity were drawn.
    If StrObj.Count > 0 AndAlso PipObj.Count > 0 Then
      'move structures on top of pipes
      MoveToTop(ActSpc, SupExtDictionary.ToList(StrObj))
    End If

    Return NetOid

  End Function

  Function NetworkDictionary() As Generic.Dictionary(Of String, TD.ObjectId)
    NetworkDictionary = New Generic.Dictionary(Of String, TD.ObjectId)

    ' Scans every group in the drawing; the ToUpper comparison against the upper-case NetPre makes
    ' the prefix match ignore case, while the key keeps the name as stored.
    Dim GrpDic As TD.DBDictionary = ActDbs.GroupDictionaryId.GetObject(TD.OpenMode.ForRead)
    For Each GrpEty As DictionaryEntry In GrpDic
      Dim Grp As TD.Group = GrpEty.Value.GetObject(TD.OpenMode.ForRead)
      Dim GrpNam As String = Grp.Name
      If GrpNam.ToUpper.StartsWith(NetPre) Then
        NetworkDictionary.Add(GrpNam, GrpEty.Value)
      End If
    Next

  End Function

  Function NetworkExtents(ByVal NetOid As TD.ObjectId) As TD.Extents3d
    ' With an empty group no extents are added and the new, empty Extents3d is returned.
    NetworkExtents = New TD.Extents3d

    Dim NetGrp As TD.Group = NetOid.GetObject(TD.OpenMode.ForRead)
    Dim EntLst As New Generic.List(Of TD.ObjectId)(NetGrp.GetAllEntityIds())
    For Each EntOid As TD.ObjectId In EntLst
      Dim EntObj As TD.Entity = EntOid.GetObject(TD.OpenMode.ForRead)
      ' Each member's extents widen the running box, so the result encloses every entity in the
      ' group.
      NetworkExtents.AddExtents(EntObj.GeometricExtents)
    Next

  End Function

  Function NetworkStyles(ByVal ParOpt As Integer) As Generic.Dictionary(Of String, TD.ObjectId)
    NetworkStyles = New Generic.Dictionary(Of String, TD.ObjectId)

  End Function

  Function PipeAdd2D(ByVal NetOid As TD.ObjectId, ByVal PipDat As NetPipe, ByVal StyOid As TD.ObjectId) As TD.ObjectId 'Adds a 2D representation of the pipe to the supplied network

    Dim PipSty As String = "DSMW_PIPELINE"
    Dim StyDic As TD.DBDictionary = ActTrn.GetObject(ActDbs.MLStyleDictionaryId, TD.OpenMode.ForRead)
    Dim ModSpc As TD.BlockTableRecord = ModelSpace(ActDbs, TD.OpenMode.ForWrite)
    ' The multiline style is created once per drawing and reused afterwards; StyOid passed in is
    ' always replaced by this style's id.
    If Not StyDic.Contains(PipSty) Then
      StyDic.UpgradeOpen()
      Dim MleSty As New TD.MlineStyle
      MleSty.Name = PipSty
      MleSty.Description = "Added " & Now
      MleSty.EndAngle = 1.570795
      MleSty.StartAngle = 1.570795
      MleSty.StartInnerArcs = False
      MleSty.EndInnerArcs = False
      MleSty.StartSquareCap = True
      MleSty.EndSquareCap = True
      MleSty.StartRoundCap = False
      MleSty.EndRoundCap = False
      MleSty.Filled = False
      StyDic.SetAt(PipSty, MleSty)
      ActTrn.AddNewlyCreatedDBObject(MleSty, True)
      Dim LinCon As TD.ObjectId = TD.SymbolUtilityServices.GetLinetypeContinuousId(ActDbs)
      Dim MleCen As New TD.MlineStyleElement(1.0, ByLayerColor, LinCon)
      MleSty.Elements.Add(MleCen, True)
      Dim MleBeg As New TD.MlineStyleElement(-1.0, ByLayerColor, LinCon)
      MleSty.Elements.Add(MleBeg, True)
      StyOid = MleSty.ObjectId
    Else
      StyOid = StyDic(PipSty)
    End If
    Dim Pip2d As New TD.Mline
    Pip2d.SetDatabaseDefaults()
    Pip2d.Style = StyOid
    Pip2d.Scale = PipDat.PipSiz
    Pip2d.Normal = TG.Vector3d.ZAxis
    ' Zero justification keeps the two lines centred on the pipe's begin and end points.
    Pip2d.Justification = TD.MlineJustification.Zero
    ' The multiline has exactly two vertices, which PipeGetInfo reads back as VertexAt(0) and
    ' VertexAt(1).
    Pip2d.AppendSegment(To3D(PipDat.BegPnt))
    Pip2d.AppendSegment(To3D(PipDat.EndPnt))
    Pip2d.IsClosed = False
    ModSpc.AppendEntity(Pip2d)
    ActTrn.AddNewlyCreatedDBObject(Pip2d, True)

    'Attach some xdata for update 2D to 3D
    RegAppAdd(ActDbs, "DSMW_UPDATE")
    Dim xdaPip As New TD.ResultBuffer
    xdaPip.Add(New TD.TypedValue(1001, "DSMW_UPDATE"))
    xdaPip.Add(New TD.TypedValue(1000, Pip2Ds))
    ' Begin then end structure handles; PipeGetInfo reads them back by position 2 and 3, so this
    ' order must not change.
    xdaPip.Add(New TD.TypedValue(1005, PipDat.BegOid.Handle))
    xdaPip.Add(New TD.TypedValue(1005, PipDat.EndOid.Handle))
    Pip2d.XData = xdaPip

    'Add desired pipe properties from the pipe data object
    Dim DatDic As New Generic.Dictionary(Of String, String)
    DatDic.Add("NAME", PipDat.PipNam)
    DatDic.Add("DESC", PipDat.PipDes)
    DatDic.Add("BEGELV", PipDat.BegElv)
    DatDic.Add("ENDELV", PipDat.EndElv)
    DatDic.Add("PIPMAT", PipDat.PipMat)
    DatDic.Add("PIPTHK", PipDat.PipThk)
    DatDic.Add("TYPNAM", PipDat.TypNam)
    SupExtEntity.SetExtended(Pip2d, DatDic, "DSMW_XDATA")
    Dim NetGrp As TD.Group = NetOid.GetObject(TD.OpenMode.ForWrite)
    NetGrp.Append(Pip2d.ObjectId)

    Return Pip2d.ObjectId

  End Function

  Function PipeAdd3D(ByVal PipObj As NetPipe, ByVal DrwMod As Draw3dMode) As TD.ObjectId

    Dim Pip3d As TD.Entity = Nothing
    ' Only pipes of type Cylinder get a 3D entity; any other type returns ObjectId.Null.
    If PipObj.TypNam = "Cylinder" Then
      Dim BegPnt As TG.Point3d = To3D(PipObj.BegPnt, PipObj.BegElv)
      Dim EndPnt As TG.Point3d = To3D(PipObj.EndPnt, PipObj.EndElv)
      Dim BegCir As New TD.Circle
      BegCir.Center = BegPnt
      BegCir.Radius = PipObj.PipSiz
      ' The circle sits at the begin point facing the end point, so extruding or thickening along
      ' its normal runs the pipe's length.
      BegCir.Normal = BegPnt.GetVectorTo(EndPnt)
      If DrwMod = Draw3dMode.UseSol Then
        Dim CirLst As New TD.DBObjectCollection
        CirLst.Add(BegCir)
        Using regLst As TD.DBObjectCollection = TD.Region.CreateFromCurves(CirLst)
          Dim PipSol As New TD.Solid3d
          ' The circle's region is extruded along its normal by the begin-to-end distance with no
          ' taper.
          PipSol.Extrude(regLst.Item(0), SupExtMath.Distance(BegPnt, EndPnt, True), 0.0)
          ActSpc.AppendEntity(PipSol)
          ActTrn.AddNewlyCreatedDBObject(PipSol, True)
          Pip3d = PipSol
        End Using
      ElseIf DrwMod = Draw3dMode.UseCir Then
        BegCir.Thickness = SupExtMath.Distance(BegPnt, EndPnt, True)
        ActSpc.AppendEntity(BegCir)
        ActTrn.AddNewlyCreatedDBObject(BegCir, True)
        ' After the thick circle is added it is raised along world Z by PipSiz minus PipThk; for
        ' PipSiz 0.5 and PipThk 0.1 that is 0.4.
        Dim TraVec As New TG.Vector3d(0.0, 0.0, PipObj.PipSiz - PipObj.PipThk)
        BegCir.TransformBy(TG.Matrix3d.Displacement(TraVec))
        Pip3d = BegCir
      End If
      If Not Pip3d Is Nothing Then
        'Attaches xdata to 3d entity
        RegAppAdd(ActDbs, PipThrSig)
        Dim xdaPip As New TD.ResultBuffer
        xdaPip.Add(New TD.TypedValue(1001, PipThrSig))
        xdaPip.Add(New TD.TypedValue(1000, Pip3Ds))
        ' Position 2 holds the 2D multiline's handle, which Remove3D reads to decide whether to
        ' erase this entity.
        xdaPip.Add(New TD.TypedValue(1005, PipObj.PipOid.Handle))
        Pip3d.XData = xdaPip
      End If
    End If
    If Pip3d Is Nothing Then Return TD.ObjectId.Null
    Return Pip3d.ObjectId

  End Function

  Function PipeGetInfo(ByVal MleObj As TD.Mline) As NetPipe
    ' Returns Nothing unless position 1 of the DSMW_UPDATE xdata holds the PP2 code written by
    ' PipeAdd2D.
    PipeGetInfo = Nothing
    Dim XdaArr As Array = MleObj.GetXDataForApplication("DSMW_UPDATE").AsArray
    If CStr(CType(XdaArr(1), TD.TypedValue).Value) = Pip2Ds Then
      PipeGetInfo.PipOid = MleObj.ObjectId
      PipeGetInfo.BegPnt = SupExtPoint3d.To2D(MleObj.VertexAt(0))
      PipeGetInfo.EndPnt = SupExtPoint3d.To2D(MleObj.VertexAt(1))
      ' Positions 2 and 3 are the begin and end structure handles in PipeAdd2D's order, turned
      ' back into ObjectIds.
      PipeGetInfo.BegOid = ObjMix2Oid(CType(XdaArr(2), TD.TypedValue).Value.ToString)
      PipeGetInfo.EndOid = ObjMix2Oid(CType(XdaArr(3), TD.TypedValue).Value.ToString)
      If PipeGetInfo.BegOid.IsValid Then
        ' The structure name comes from the insert's NAME attribute, set from AttDic in
        ' StructureAdd2D.
        Dim BegDic As Generic.Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(PipeGetInfo.BegOid.GetObject(TD.OpenMode.ForRead))
        If BegDic.ContainsKey("NAME") Then PipeGetInfo.BegStr = BegDic("NAME")
      End If
      If PipeGetInfo.EndOid.IsValid Then
        Dim EndDic As Generic.Dictionary(Of String, String) = SupExtBlockRef.GetAttributes(PipeGetInfo.EndOid.GetObject(TD.OpenMode.ForRead))
        If EndDic.ContainsKey("NAME") Then PipeGetInfo.EndStr = EndDic("NAME")
      End If
      Dim XdaDic As Generic.Dictionary(Of String, String) = SupExtEntity.GetExtended(MleObj, "DSMW_XDATA")
      If XdaDic.ContainsKey("NAME") Then PipeGetInfo.PipNam = XdaDic("NAME")
      If XdaDic.ContainsKey("DESC") Then PipeGetInfo.PipDes = XdaDic("DESC")
      If XdaDic.ContainsKey("BEGELV") Then PipeGetInfo.BegElv = XdaDic("BEGELV")
      If XdaDic.ContainsKey("ENDELV") Then PipeGetInfo.EndElv = XdaDic("ENDELV")
      If XdaDic.ContainsKey("PIPMAT") Then PipeGetInfo.PipMat = XdaDic("PIPMAT")
      If XdaDic.ContainsKey("PIPTHK") Then PipeGetInfo.PipThk = XdaDic("PIPTHK")
      If XdaDic.ContainsKey("TYPNAM") Then PipeGetInfo.TypNam = XdaDic("TYPNAM")
      ' PipeAdd2D stored PipSiz as the multiline Scale, so it is read back from there, only for
      ' Cylinder pipes.
      If PipeGetInfo.TypNam = "Cylinder" Then PipeGetInfo.PipSiz = MleObj.Scale
    End If

  End Function

  Function PipesSelect(ByVal CurEdt As IntelliCAD.EditorInput.Editor) As Generic.List(Of TD.ObjectId)
    ' The pipes of a network are the multilines PipeAdd2D marks with the PP2 xdata.
    Return UpdateSelect("MLINE", Pip2Ds)
  End Function

  ''' <summary>
  ''' The picked objects of the type whose DSMW_UPDATE xdata carries the code, in the order picked.
  ''' </summary>
  Private Function UpdateSelect(ByVal EntTyp As String, ByVal UpdCod As String) As Generic.List(Of TD.ObjectId)
    UpdateSelect = New Generic.List(Of TD.ObjectId)

    Dim SelFltLst As New Generic.List(Of TD.TypedValue)
    ' DXF code 0 filters by entity type and code 1001 keeps only entities with DSMW_UPDATE xdata;
    ' the code at position 1 is then checked per entity.
    SelFltLst.Add(New TD.TypedValue(0, EntTyp))
    SelFltLst.Add(New TD.TypedValue(1001, "DSMW_UPDATE"))
    Dim SelFilter As New IntelliCAD.EditorInput.SelectionFilter(SelFltLst.ToArray)
    Dim SelResult As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.GetSelection(SelFilter)
    If SelResult.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
      Using CurTrn As TD.Transaction = ActDbs.TransactionManager.StartTransaction
        For Each SelId As TD.ObjectId In SelResult.Value.GetObjectIds
          Dim SelEnt As TD.Entity = SelId.GetObject(TD.OpenMode.ForRead)
          Dim XdaArr As Array = SelEnt.GetXDataForApplication("DSMW_UPDATE").AsArray
          ' The length check skips entities whose xdata holds only the application name.
          If XdaArr.Length > 1 AndAlso CStr(CType(XdaArr(1), TD.TypedValue).Value) = UpdCod Then UpdateSelect.Add(SelId)
        Next
        CurTrn.Commit()
      End Using
    End If

  End Function

  Function StructureAdd2D(ByVal NetOid As TD.ObjectId, ByVal StrDat As NetStructure, ByVal StyOid As TD.ObjectId) As TD.ObjectId
    Dim StrNam As String = "StructRound"

    Dim Frame As TD.BlockTableRecord = Nothing
    ' The StructRound block is defined once per drawing from the SupExtBlockRec definition strings
    ' and reused afterwards.
    If Not BlockList(ActDbs, False, False).Contains(StrNam) Then
      WipeoutFrames(ActEdt, False)
      Dim FraOid As TD.ObjectId = BlockAdd(ActDbs, StrNam)
      Frame = FraOid.GetObject(TD.OpenMode.ForWrite)
      Dim LinLst As New Generic.List(Of String)
      LinLst.Add("WO,CI,1.0,10.0")
      LinLst.Add("LC,0,0.0,0.0,0.50")
      LinLst.Add("LC,0,0.0,0.0,1.00")
      LinLst.Add("TA,0,2.0,-0.5,NAME,1.0,BL")
      SupExtBlockRec.AddStrings(Frame, LinLst)
    Else
      Frame = BlockRecByName(ActDbs, StrNam, TD.OpenMode.ForRead)
    End If

    Dim ModSpc As TD.BlockTableRecord = ModelSpace(ActDbs, TD.OpenMode.ForWrite)
    Dim AttDic As New Generic.Dictionary(Of String, String)
    AttDic.Add("NAME", StrDat.StrNam)
    ' The block is inserted at the rim location with StrDat.StrDia as its scale and StrAng as its
    ' rotation; StructureGetInfo reads the diameter back from ScaleFactors.X.
    Dim Insert As TD.BlockReference = SupExtBlockRec.AddInsert(ModSpc, Frame, _
           To3D(StrDat.RimLoc), StrDat.StrDia, StrDat.StrAng, AttDic)

    'Attach some xdata for update 2D to 3D
    RegAppAdd(ActDbs, "DSMW_UPDATE")
    Dim xdaStr As New TD.ResultBuffer
    xdaStr.Add(New TD.TypedValue(1001, "DSMW_UPDATE"))
    ' Only the PS2 code is written; structures carry no handles, unlike pipes.
    xdaStr.Add(New TD.TypedValue(1000, Str2Ds))
    Insert.XData = xdaStr

    'Add desired structure properties from the structure data object
    Dim DatDic As New Generic.Dictionary(Of String, String)
    DatDic.Add("NAME", StrDat.StrNam)
    DatDic.Add("DESC", StrDat.StrDes)
    DatDic.Add("INVINN", StrDat.InvInn)
    DatDic.Add("INVOUT", StrDat.InvOut)
    DatDic.Add("STRMAT", StrDat.StrMat)
    DatDic.Add("STRTHK", StrDat.StrThk)
    DatDic.Add("RIMELV", StrDat.RimElv)
    DatDic.Add("SMPELV", StrDat.SmpElv)
    DatDic.Add("TYPNAM", StrDat.TypNam)
    SupExtEntity.SetExtended(Insert, DatDic, "DSMW_XDATA")
    Dim NetGrp As TD.Group = NetOid.GetObject(TD.OpenMode.ForWrite)
    NetGrp.Append(Insert.ObjectId)

    Return Insert.ObjectId

  End Function

  Function StructureAdd3D(ByVal StrObj As NetStructure, ByVal DrwMod As Draw3dMode) As TD.ObjectId
    ' A vertical axis at the rim location, from rim elevation down to sump elevation.
    Dim BegPnt As New TG.Point3d(StrObj.RimLoc.X, StrObj.RimLoc.Y, StrObj.RimElv)
    Dim EndPnt As New TG.Point3d(StrObj.RimLoc.X, StrObj.RimLoc.Y, StrObj.SmpElv)

    Dim Str3d As TD.Entity = Nothing
    If StrObj.TypNam = "Cylinder" Then
      If DrwMod = Draw3dMode.UseSol Then
        Dim StrSol As New TD.Solid3d
        StrSol.CreateFrustum(Math.Abs(BegPnt.Z - EndPnt.Z), StrObj.StrDia, StrObj.StrDia, StrObj.StrDia)
        ' The frustum is created centred on the origin, so it is moved to the mid elevation; for
        ' rim 100 and sump 94 the height is 6 and the centre sits at 97, spanning 94 to 100.
        Dim NewPos As New TG.Vector3d(BegPnt.X, BegPnt.Y, StrObj.RimElv - ((StrObj.RimElv - StrObj.SmpElv) * 0.5))
        StrSol.TransformBy(TG.Matrix3d.Displacement(NewPos))
        ActSpc.AppendEntity(StrSol)
        ActTrn.AddNewlyCreatedDBObject(StrSol, True)
        Str3d = StrSol
      ElseIf DrwMod = Draw3dMode.UseCir Then
        Dim StrCir As TD.Circle = SupExtBlockRec.AddCircle(ActSpc, BegPnt, StrObj.StrDia).GetObject(TD.OpenMode.ForWrite)
        ' With rim 100 and sump 94 the thickness is -6, so the circle drawn at the rim extends
        ' down to the sump.
        StrCir.Thickness = -(BegPnt.Z - EndPnt.Z)
        Str3d = StrCir
      End If
    End If

    'Attaches xdata to 3d entity with handle of 2d entity to update when changed
    If Not Str3d Is Nothing Then
      RegAppAdd(ActDbs, PipThrSig)
      Dim xdaStr As New TD.ResultBuffer
      xdaStr.Add(New TD.TypedValue(1001, PipThrSig))
      xdaStr.Add(New TD.TypedValue(1000, Str3Ds))
      xdaStr.Add(New TD.TypedValue(1005, StrObj.StrOid.Handle))
      Str3d.XData = xdaStr
      StructureAdd3D = Str3d.ObjectId
    End If

  End Function

  Function StructureGetInfo(ByVal BlkRef As TD.BlockReference) As NetStructure
    StructureGetInfo = Nothing
    ' Rim elevation is first taken from the insert position; a RIMELV value in the xdata overrides
    ' it below.
    StructureGetInfo.StrOid = BlkRef.ObjectId
    ' The insert's rotation in radians is converted to degrees, matching the StrAng passed to
    ' StructureAdd2D.
    StructureGetInfo.StrAng = DotNetSupp.GenDouble.ToDegrees(BlkRef.Rotation)
    StructureGetInfo.RimLoc = SupExtPoint3d.To2D(BlkRef.Position)
    StructureGetInfo.RimElv = BlkRef.Position.Z
    Dim BrfDic As Generic.Dictionary(Of String, String) = SupExtEntity.GetExtended(BlkRef, "DSMW_XDATA")
    If BrfDic.ContainsKey("NAME") Then StructureGetInfo.StrNam = BrfDic("NAME")
    If BrfDic.ContainsKey("DESC") Then StructureGetInfo.StrDes = BrfDic("DESC")
    If BrfDic.ContainsKey("INVINN") Then StructureGetInfo.InvInn = BrfDic("INVINN")
    If BrfDic.ContainsKey("INVOUT") Then StructureGetInfo.InvOut = BrfDic("INVOUT")
    If BrfDic.ContainsKey("STRMAT") Then StructureGetInfo.StrMat = BrfDic("STRMAT")
    If BrfDic.ContainsKey("RIMELV") Then StructureGetInfo.RimElv = BrfDic("RIMELV")
    If BrfDic.ContainsKey("SMPELV") Then StructureGetInfo.SmpElv = BrfDic("SMPELV")
    If BrfDic.ContainsKey("TYPNAM") Then StructureGetInfo.TypNam = BrfDic("TYPNAM")
    If StructureGetInfo.TypNam = "Cylinder" Then
      ' Cylinder structures were inserted with the diameter as scale, so ScaleFactors.X gives it
      ' back; Rectangle structures take length and width from the X and Y scales.
      StructureGetInfo.StrDia = BlkRef.ScaleFactors.X
    ElseIf StructureGetInfo.TypNam = "Rectangle" Then
      StructureGetInfo.StrLen = BlkRef.ScaleFactors.X
      StructureGetInfo.StrWid = BlkRef.ScaleFactors.Y
    End If

  End Function

  Function StructureNull() As TD.ObjectId

    Return TD.ObjectId.Null

  End Function

  Function StructuresSelect(ByVal CurEdt As IntelliCAD.EditorInput.Editor) As Generic.List(Of TD.ObjectId)
    ' The structures of a network are the inserts StructureAdd2D marks with the PS2 xdata, kept in
    ' the order they were picked.
    Return UpdateSelect("INSERT", Str2Ds)
  End Function

  Sub Remove3D(ByVal RefLst As Generic.List(Of TD.ObjectId))

    Dim SelFltLst As New Generic.List(Of TD.TypedValue)
    ' Finds every solid and circle in the drawing that carries DSMW_PIPE3D xdata, whichever
    ' network it came from.
    SelFltLst.Add(New TD.TypedValue(0, "3DSOLID,CIRCLE"))
    SelFltLst.Add(New TD.TypedValue(1001, PipThrSig))
    Dim SelFilter As New IntelliCAD.EditorInput.SelectionFilter(SelFltLst.ToArray)
    Dim SelPmt As IntelliCAD.EditorInput.PromptSelectionResult = ActEdt.SelectAll(SelFilter)
    If SelPmt.Status = IntelliCAD.EditorInput.PromptStatus.OK Then
      For Each SelOid As TD.ObjectId In SelPmt.Value.GetObjectIds
        Dim SelEnt As TD.Entity = SelOid.GetObject(TD.OpenMode.ForRead)
        Dim XdaArr As Array = SelEnt.GetXDataForApplication(PipThrSig).AsArray
        If XdaArr.Length > 0 Then
          ' Position 2 is the handle of the 2D source written by PipeAdd3D or StructureAdd3D; the
          ' 3D entity is erased only when that source is in RefLst.
          Dim HanOid As TD.ObjectId = ObjMix2Oid(XdaArr(2).Value)
          If RefLst.Contains(HanOid) Then
            SelEnt.UpgradeOpen()
            SelEnt.Erase()
          End If
        End If
      Next
    End If

  End Sub

  Function SelectParts(ByVal CurEdt As IntelliCAD.EditorInput.Editor) As Generic.List(Of TD.ObjectId)

    Return New Generic.List(Of TD.ObjectId)

  End Function

End Module
