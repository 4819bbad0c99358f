' Manages survey points stored in the active drawing as attributed block references in model
' space. Add creates and moves them from SurveyPoint lists, other methods read them back by whole
' drawing, crossing window, group, name or number, and still others change position, elevation,
' rotation and scale. A block counts as a point when one of its attributes has a tag listed in
' MapDefault.PntAttNam; Block2Survey turns such a block into a SurveyPoint, and SvyPntComp orders
' the results. Point groups are drawing groups whose dictionary names carry the "DSPG_" prefix,
' and "_All Points" stands for every point without being stored. Two text tables loaded into
' AutDic and DesDic drive automatic block formatting in Add and description rewriting in
' FullDescParse, and RangeString and RangeList convert between name lists and text such as
' "1-3,5". Many methods open objects through the current top transaction, so a transaction must be
' open when they are called; SelectPoints starts its own.
Imports DotNetSupp
Imports IntelliCAD
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.ApplicationServices.Core
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports Teigha.Runtime

Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Imports IcSup = IntelliCAD.ApplicationServices.Core.Application

''' <summary>
''' Module-level state is shared by every caller in the process: AutDic and DesDic stay loaded
''' between commands, while the two private flags are re-read from the registry each time Add or
''' FullDescParse runs.
''' </summary>
Public Module Points

  ''' <summary>
  ''' Group suffix used by GroupMakeTemp; like every point group, it is stored in the drawing as
  ''' "DSPG_" followed by this name.
  ''' </summary>
  Public Const PntGrpTmp As String = "TempPointGroup"

  ''' <summary>
  ''' Set from the registry value "PntFmt" at each Add call; when False, Add skips the automatic
  ''' formatting pass even if AutDic holds entries.
  ''' </summary>
  Private PntFmt As Boolean = False
  ''' <summary>
  ''' Set from the registry value "DesReg" at each FullDescParse call; when True, regular
  ''' expressions are used instead of plain substring replacement.
  ''' </summary>
  Private DesReg As Boolean = False
  ''' <summary>
  ''' Automatic formatting table filled by AutoFormatRead: each key is a VB Like pattern matched,
  ''' uppercased, against single words of a point description, and its PointFormat is applied to the
  ''' matching block in Add.
  ''' </summary>
  Public AutDic As New Dictionary(Of String, PointFormat)
  ''' <summary>
  ''' Description replacement table filled by FullDescRead: FullDescParse replaces each key with its
  ''' value, either as plain text or as a regular expression.
  ''' </summary>
  Public DesDic As New Dictionary(Of String, String)

  ''' <summary>
  ''' Result of SelectPoint: a typed point name found in model space, a picked location snapped to
  ''' the nearest nearby point, or a raw pick.
  ''' </summary>
  Public Structure PickPoint
    ''' <summary>
    ''' Point name as typed, the found point's name, or "&lt;Pick&gt;" when no point lay near a
    ''' picked location.
    ''' </summary>
    Public PntNam As String
    Public PntLoc As Point3d
    ''' <summary>
    ''' Null for a raw pick that matched no point block.
    ''' </summary>
    Public PntOid As ObjectId
    ''' <summary>
    ''' True once SelectPoint has a usable result; stays False when the prompt is cancelled or a
    ''' typed name matches no point.
    ''' </summary>
    Public ValPik As Boolean
  End Structure

  ''' <summary>
  ''' One row of the automatic formatting table; AutoFormatRead fills it from one line, and
  ''' AutoFormatWrite writes the fields back in the same order.
  ''' </summary>
  Public Structure PointFormat
    ''' <summary>
    ''' Visibility state to set on dynamic blocks; empty leaves the state as it is.
    ''' </summary>
    Public VisSta As String
    ''' <summary>
    ''' Layer for the whole block; empty leaves the block on its current layer.
    ''' </summary>
    Public InsLay As String
    ''' <summary>
    ''' Color text turned into a color index by SupExtColor.String2Index; empty leaves the color
    ''' unchanged.
    ''' </summary>
    Public InsCol As String
    ''' <summary>
    ''' This field and the next two give the layers for the name, elevation and description
    ''' attributes; an empty value leaves that attribute's layer unchanged.
    ''' </summary>
    Public PntLay As String
    Public ElvLay As String
    Public DesLay As String
    ''' <summary>
    ''' Target rotation in degrees, converted to radians in Add; 0 means the rotation is not
    ''' touched, so the table cannot turn a block back to 0.
    ''' </summary>
    Public RotAng As Double
    ''' <summary>
    ''' Uniform scale factor applied on top of the block's current scale; 1 means no change.
    ''' </summary>
    Public SclFac As Double
  End Structure

  ' Functions  
  Public Function Add(ByRef PntLst As List(Of SurveyPoint), ByVal IgnExi As Boolean, Optional ByVal PntGrp As String = "") As List(Of ObjectId)
    ' Posts SurveyPoint entries as point blocks in model space and returns the IDs of the blocks
    ' it created; moved blocks are not in the result. A name already in model space is moved and
    ' has its attributes rewritten, unless IgnExi is True, in which case that entry is skipped.
    ' Names "<Auto>" get the next free number. Each created or moved block is then formatted
    ' automatically when that is enabled, and it joins the "DSPG_" group when PntGrp is given.
    Dim RetLst As New List(Of ObjectId)

    Dim PntGrpLst As New List(Of String)
    Dim PntBlk As String = MapDefault.PntSymNam
    Dim TxtSiz As Double = ActDbs().Textsize
    ' Elevation text format from the editor's decimals setting: 3 decimals give "F3", so an
    ' elevation of 12.3456 is written "12.346".
    Dim ElvFmt As String = "F" & Decimals(ActEdt()).ToString
    ' Tag lists come from comma-separated settings, so a point block may use any of several tags
    ' for its name, description or elevation.
    Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
    Dim PntAttDes As New List(Of String)(MapDefault.PntAttDes.Split(","))
    Dim PntAttElv As New List(Of String)(MapDefault.PntAttElv.Split(","))
    ' The point symbol block must be loaded into the drawing from the symbol folder; if loading
    ' fails, no point is created or moved and only the group step at the end runs.
    If SupExtBlockRec.LoadFromPath(MapDefault.GenPntFol, PntBlk) Then
      ' Initialization 
      Dim NxtNam As Integer = 0
      Dim PntGrpOid As New ObjectIdCollection
      Dim ExiLst As New Dictionary(Of String, ObjectId)
      ' Top transaction opened by the caller; new blocks and attribute references are registered
      ' with it, so one must be open before Add is called.
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      Dim CurBtrMlt As BlockTableRecord = ModelSpace(ActDbs(), OpenMode.ForWrite)
      Dim BlkTbl As BlockTable = ActDbs().BlockTableId.GetObject(OpenMode.ForRead)
      Dim SymBtr As BlockTableRecord = BlkTbl(PntBlk).GetObject(OpenMode.ForRead, False)
      ' Attribute definitions of the symbol are collected once and reused for every new block
      ' reference.
      Dim AttDef As New List(Of AttributeDefinition)
      For Each BtrOid As ObjectId In SymBtr
        Dim SymEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
        If TypeOf SymEnt Is AttributeDefinition Then
          Dim AttDfn As AttributeDefinition = DirectCast(SymEnt, AttributeDefinition)
          AttDef.Add(AttDfn)
        End If
      Next BtrOid
      ' Next AutoNumber 
      ' Existing List  
      For Each MdlOid As ObjectId In CurBtrMlt
        ' The model space scan builds ExiLst, which maps point name to block ID, and finds the
        ' highest numeric name for "<Auto>" numbering; the last argument lets entities on locked
        ' layers be opened as well.
        Dim MdlEnt As Entity = MdlOid.GetObject(OpenMode.ForRead, False, True)
        If TypeOf MdlEnt Is BlockReference Then
          Dim PntBlkRef As BlockReference = DirectCast(MdlEnt, BlockReference)
          If PntBlkRef.AttributeCollection.Count > 0 Then
            Dim PntNamVal As String = ""
            For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
              Dim AttRef As AttributeReference = DirectCast(AttOid.GetObject(OpenMode.ForRead), AttributeReference)
              ' The name comes from the first attribute whose tag is in the name list; tags are
              ' compared as stored, without uppercasing.
              If PntAttNam.Contains(AttRef.Tag) Then
                PntNamVal = AttRef.TextString
                Exit For
              End If
            Next AttOid
            If PntNamVal.Length > 0 Then
              ' For a duplicated name the first block found keeps the entry; later blocks with
              ' that name are only reported on the command line and are never moved by this call.
              If Not ExiLst.ContainsKey(PntNamVal) Then
                ExiLst.Add(PntNamVal, MdlOid)
                If IsNumeric(PntNamVal) Then
                  ' Names "12", "A5" and "57" leave NxtNam at 57, because "A5" is not numeric.
                  NxtNam = Math.Max(NxtNam, GenStrings.ToInteger(PntNamVal))
                End If
              Else
                Call EchoString(ActEdt(), "DS> Point Number [" & PntNamVal & "] Appears Duplicated !!!", True)
              End If
            End If
          End If
        End If
      Next MdlOid
      ' Turns the highest numeric name into the first free number. A highest name of 57 gives 58,
      ' and a drawing with no numeric names starts at 1, unless SetNext stored a higher number.
      NxtNam = IIf(NxtNam = 0, 1, NxtNam + 1)
      ' A stored counter wins when it is higher: a highest name of 57 gives 58, but a stored 100
      ' gives 100.
      Using NxtBuf As ResultBuffer = SupExtDatabase.XRecordGet(ActDbs(), "MapWorks", "PntNext")
        If NxtBuf IsNot Nothing Then NxtNam = Math.Max(NxtNam, CInt(NxtBuf.AsArray(0).Value))
      End Using
      ' Point Creation 
      Dim OldPro As Short = 0
      Dim CurCnt As Integer = 0
      ' The application name must be registered before XData under it is attached to new blocks
      ' below.
      Call RegAppAdd(ActDbs(), "DSMW_UPDATE")
      ' Progress is shown only for more than one point, and the stop call after the loop uses the
      ' same test.
      If PntLst.Count > 1 Then Call ProgressInit(ActEdt(), "Posting: ", 100)
      For Each SvyPnt As SurveyPoint In PntLst
        ' Auto names are handed out in list order: with NxtNam at 58, three "<Auto>" entries
        ' become 58, 59 and 60.
        If SvyPnt.Point = "<Auto>" Then
          SvyPnt.Point = NxtNam.ToString
          NxtNam += 1
        End If
        ' Add Point  
        Dim PntBlkRef As BlockReference = Nothing
        ' ExiLst also receives every block created in this loop, so a name repeated later in the
        ' same list moves the block just created instead of making a second one.
        If Not ExiLst.ContainsKey(SvyPnt.Point) Then
          ' Block scale equals the drawing's text size in all three axes, for example 2.5 for a
          ' text size of 2.5.
          PntBlkRef = New BlockReference(SvyPnt.Location, BlkTbl(PntBlk)) : PntBlkRef.SetDatabaseDefaults()
          PntBlkRef.ScaleFactors = New Scale3d(TxtSiz, TxtSiz, TxtSiz)
          PntBlkRef.LayerId = LayerAdd(ActDbs(), SvyPnt.Layer, -1)
          CurBtrMlt.AppendEntity(PntBlkRef)
          ' Registering the block with the transaction before attributes are appended gives it an
          ' ID, which is copied to the SurveyPoint and to the result.
          DbsTrn.AddNewlyCreatedDBObject(PntBlkRef, True)
          SvyPnt.ObjectId = PntBlkRef.ObjectId
          RetLst.Add(PntBlkRef.ObjectId)
          '
          If SymBtr.HasAttributeDefinitions Then
            For Each AttDfn As AttributeDefinition In AttDef
              Using AttRef As New AttributeReference
                ' SetAttributeFromBlock with the block transform places each attribute according
                ' to the block's position, scale and rotation.
                AttRef.SetDatabaseDefaults() : AttRef.SetAttributeFromBlock(AttDfn, PntBlkRef.BlockTransform)
                PntBlkRef.AttributeCollection.AppendAttribute(AttRef)
                DbsTrn.AddNewlyCreatedDBObject(AttRef, True)
              End Using
            Next AttDfn
          End If
          '
          If SvyPnt.Extended IsNot Nothing Then Call SupExtEntity.SetExtended(PntBlkRef, SvyPnt.Extended, "DSMW_XDATA")
          Using RbfView As New ResultBuffer
            RbfView.Add(New TypedValue(1001, "DSMW_UPDATE"))
            RbfView.Add(New TypedValue(1000, "FU1"))
            PntBlkRef.XData = RbfView
          End Using
          '
          ExiLst.Add(SvyPnt.Point, PntBlkRef.ObjectId)
        ElseIf Not IgnExi Then
          ' An existing block is opened for write even on a locked layer and moved by the vector
          ' from its position to the new location; its attributes move with it.
          PntBlkRef = DbsTrn.GetObject(ExiLst.Item(SvyPnt.Point), OpenMode.ForWrite, False, True)
          Dim RelVec As Vector3d = PntBlkRef.Position.GetVectorTo(SvyPnt.Location)
          PntBlkRef.TransformBy(Matrix3d.Displacement(RelVec))
        End If
        ' Reached for new blocks and moved ones; a skipped existing point leaves PntBlkRef as
        ' Nothing, so it is neither rewritten nor grouped.
        If PntBlkRef IsNot Nothing Then
          If SymBtr.HasAttributeDefinitions Then
            For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
              Dim AttRef As AttributeReference = DirectCast(AttOid.GetObject(OpenMode.ForWrite), AttributeReference)
              ' Tags are uppercased here before the lookup, unlike in the name scan above.
              If PntAttNam.Contains(AttRef.Tag.ToUpper) Then
                AttRef.TextString = SvyPnt.Point
              ElseIf PntAttDes.Contains(AttRef.Tag.ToUpper) Then
                AttRef.TextString = SvyPnt.RawDescription
              ElseIf PntAttElv.Contains(AttRef.Tag.ToUpper) Then
                ' The elevation text comes from the Elevation value formatted with ElvFmt, while
                ' the block's Z comes from Location.
                AttRef.TextString = SvyPnt.Elevation.ToString(ElvFmt)
              End If
              AttRef.Dispose()
            Next AttOid
          End If
          ' Add to Group 
          PntGrpOid.Add(PntBlkRef.ObjectId)
        End If
        If PntBlkRef IsNot Nothing Then PntBlkRef.Dispose()
        CurCnt += 1
        If PntLst.Count > 1 Then
          ' Progress advances only when the rounded percentage changes. With 250 points the second
          ' point reaches 1 percent and gives the first bump, for about 100 bumps in all; with 50
          ' points every point adds 2 percent and bumps.
          Dim NewPro As Short = CShort((CurCnt / PntLst.Count) * 100)
          If NewPro <> OldPro Then
            ProgressBump(ActEdt())
            OldPro = NewPro
          End If
        End If
      Next SvyPnt
      If PntLst.Count > 1 Then Call ProgressStop(ActEdt())
      ' Point Formatting 
      PntFmt = GenRegistry.RegGetValue("MapWorks", "AppPntSet", "PntFmt", False)
      ' Formatting needs the registry switch and a loaded AutDic. It works on every block created
      ' or moved above and reads each description back from its attribute.
      If PntFmt AndAlso AutDic.Count > 0 Then
        ProgressInit(ActEdt(), "Formatting:", PntGrpOid.Count)
        For Each PntBlkOid As ObjectId In PntGrpOid
          Dim PntBlkRef As BlockReference = DirectCast(DbsTrn.GetObject(PntBlkOid, OpenMode.ForWrite, False, True), BlockReference)
          Dim AttColl As AttributeCollection = PntBlkRef.AttributeCollection
          If AttColl.Count > 0 Then
            Dim PntDesVal As String = ""
            For Each AttOid As ObjectId In AttColl
              Using AttRef As AttributeReference = DirectCast(AttOid.GetObject(OpenMode.ForWrite), AttributeReference)
                If PntAttDes.Contains(AttRef.Tag) Then
                  PntDesVal = AttRef.TextString
                  Exit For
                End If
              End Using
            Next AttOid
            If PntDesVal.Length > 0 Then
              ' The description is uppercased and split on single spaces, so a key "TREE*" matches
              ' the word "TREE12" in "big tree12"; Like also supports ? and #.
              Dim WrdLst As New List(Of String)(PntDesVal.ToUpper.Split(" "))
              ' Every matching entry is applied in dictionary order, so later matches override
              ' layers and color, while scale factors multiply: two matches with factor 2 give
              ' four times the scale.
              For Each KvpFmt As KeyValuePair(Of String, PointFormat) In AutDic
                Dim GotAut As Boolean = False
                For Each Wrd As String In WrdLst
                  If Wrd Like KvpFmt.Key.ToUpper Then
                    GotAut = True
                    Exit For
                  End If
                Next Wrd
                If GotAut Then
                  ' Pattern Match Found 
                  ' Visibility State 
                  If KvpFmt.Value.VisSta.Length > 0 AndAlso PntBlkRef.IsDynamicBlock Then
                    ' Only the property named exactly "Visibility" receives the state; other
                    ' dynamic properties are left alone.
                    Dim BlkDynPrpCol As DynamicBlockReferencePropertyCollection = PntBlkRef.DynamicBlockReferencePropertyCollection
                    For Each DynBlkRefPrp As DynamicBlockReferenceProperty In BlkDynPrpCol
                      If DynBlkRefPrp.PropertyName = "Visibility" Then DynBlkRefPrp.Value = KvpFmt.Value.VisSta
                    Next DynBlkRefPrp
                  End If
                  ' Block Layer 
                  If KvpFmt.Value.InsLay.Length > 0 Then PntBlkRef.LayerId = LayerAdd(ActDbs(), KvpFmt.Value.InsLay, -1)
                  ' Block Color 
                  If KvpFmt.Value.InsCol.Length > 0 Then PntBlkRef.ColorIndex = SupExtColor.String2Index(KvpFmt.Value.InsCol)
                  ' Block Scale 
                  If KvpFmt.Value.SclFac <> 1 Then PntBlkRef.TransformBy(Matrix3d.Scaling(KvpFmt.Value.SclFac, PntBlkRef.Position))
                  ' Block Rotation 
                  If KvpFmt.Value.RotAng <> 0 Then
                    ' Rotation is absolute: the block turns by the difference to the target about
                    ' its insertion point, so going from 0 to 90 degrees turns it by pi/2. A block
                    ' already within 0.0001 radians of the target is left alone.
                    If Not GenDouble.FuzzEqual(PntBlkRef.Rotation, GenMath.Deg2Rad(KvpFmt.Value.RotAng), 0.0001) Then
                      Dim IncAng As Double = GenMath.Deg2Rad(KvpFmt.Value.RotAng) - PntBlkRef.Rotation
                      PntBlkRef.TransformBy(Matrix3d.Rotation(IncAng, New Vector3d(0, 0, 1), PntBlkRef.Position))
                    End If
                  End If
                  '
                  For Each AttOid As ObjectId In AttColl
                    ' Attribute layers are set by role; an attribute whose tag is in none of the
                    ' lists is not changed.
                    Dim AttRef As AttributeReference = DirectCast(AttOid.GetObject(OpenMode.ForWrite), AttributeReference)
                    If PntAttNam.Contains(AttRef.Tag) Then
                      ' Point Name Layer 
                      If KvpFmt.Value.PntLay.Length > 0 Then AttRef.LayerId = LayerAdd(ActDbs(), KvpFmt.Value.PntLay, -1)
                    ElseIf PntAttElv.Contains(AttRef.Tag) Then
                      ' Point Elevation Layer 
                      If KvpFmt.Value.ElvLay.Length > 0 Then AttRef.LayerId = LayerAdd(ActDbs(), KvpFmt.Value.ElvLay, -1)
                    ElseIf PntAttDes.Contains(AttRef.Tag) Then
                      ' Point Description Layer 
                      If KvpFmt.Value.DesLay.Length > 0 Then AttRef.LayerId = LayerAdd(ActDbs(), KvpFmt.Value.DesLay, -1)
                    End If
                  Next AttOid
                End If
              Next KvpFmt
            End If
          End If
          ' Progress was started with the block count, so one bump per block reaches the end.
          Call ProgressBump(ActEdt())
        Next PntBlkOid
        Call ProgressStop(ActEdt())
      End If
      ' Point to Group (add prefix) 
      If PntGrp.Length > 0 Then
        '
        Dim GrpNam As String = "DSPG_" & PntGrp
        Using DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs().GroupDictionaryId, OpenMode.ForWrite)
          Dim SvyGrp As Group = Nothing
          If Not DicGrp.Contains(GrpNam) Then
            ' A new group is selectable and gets a description with the current date and time; an
            ' existing group is reopened for write and keeps its description.
            SvyGrp = New Group("Added: " & Format(Now), True)
            DicGrp.SetAt(GrpNam, SvyGrp)
            DbsTrn.AddNewlyCreatedDBObject(SvyGrp, True)
          Else
            SvyGrp = DbsTrn.GetObject(DicGrp(GrpNam), OpenMode.ForWrite)
          End If
          ' Created and moved blocks both join the group.
          SupExtGroup.AddObjectIds(SvyGrp, PntGrpOid)
          SvyGrp.Dispose()
        End Using
      End If
    End If
    '
    If PntGrp.Length > 0 AndAlso PntGrp.ToUpper <> "_ALL POINTS" Then
      ' Runs whether or not the symbol block loaded; GroupAdd creates the prefixed group only when
      ' it is missing, and "_ALL POINTS" is excluded here in any letter case.
      GroupAdd(PntGrp)
      GroupPointsAdd(PntGrp, PntGrpLst)
    End If
    '
    Return RetLst
  End Function

  ''' <summary>
  ''' Erases the entity behind the ID, point block or not, inside the current transaction.
  ''' </summary>
  Public Sub Delete(ByVal PntOid As ObjectId)
    ' Locals  
    Dim PntEnt As Entity = PntOid.GetObject(OpenMode.ForWrite)
    ' Process 
    PntEnt.Erase()
  End Sub

  ''' <summary>
  ''' Rebuilds the grid with one row per point in list order; an empty list leaves the grid as it
  ''' was, rows and columns included.
  ''' </summary>
  Public Sub FillGrid(ByRef WrkGrd As DataGridView, ByRef PntLst As List(Of SurveyPoint))
    If PntLst.Count > 0 Then
      WrkGrd.SuspendLayout()
      ' Columns are cleared and added again on each call, so their indexes come from Columns.Add
      ' rather than from fixed positions.
      WrkGrd.Rows.Clear()
      WrkGrd.Columns.Clear()
      ' Columns 
      Dim PntCol, NthCol, EstCol, ElvCol, DesCol As Integer
      If MapDefault.PntUseNam Then
        PntCol = WrkGrd.Columns.Add("Point", "Point")
      Else
        PntCol = WrkGrd.Columns.Add("Point", "Point")
      End If
      NthCol = WrkGrd.Columns.Add("Northing", "Northing")
      EstCol = WrkGrd.Columns.Add("Easting", "Easting")
      ElvCol = WrkGrd.Columns.Add("Elevation", "Elevation")
      DesCol = WrkGrd.Columns.Add("Description", "Description")
      WrkGrd.Columns(DesCol).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
      '
      Dim CurRow As Integer = 0
      ' All rows are created in one call and then filled by index in the loop.
      WrkGrd.Rows.Add(PntLst.Count)
      For Each SvyPnt As SurveyPoint In PntLst
        Dim GrdRow As DataGridViewRow = WrkGrd.Rows(CurRow)
        ' Each row's Tag keeps the block ID, so a caller can map a row back to its point.
        GrdRow.Tag = SvyPnt.ObjectId
        ' Numeric names are stored as integers so the column sorts them by value, with "10" after
        ' "9" rather than before "2".
        If IsNumeric(SvyPnt.Point) Then
          GrdRow.Cells(PntCol).Value = GenStrings.ToInteger(SvyPnt.Point)
        Else
          GrdRow.Cells(PntCol).Value = SvyPnt.Point
        End If
        GrdRow.Cells(NthCol).Value = SvyPnt.Northing
        GrdRow.Cells(EstCol).Value = SvyPnt.Easting
        GrdRow.Cells(ElvCol).Value = SvyPnt.Elevation
        GrdRow.Cells(DesCol).Value = SvyPnt.RawDescription
        CurRow += 1
      Next SvyPnt
      ' Clearing the current cell leaves no highlighted cell after the fill.
      WrkGrd.CurrentCell = Nothing
      WrkGrd.AutoResizeColumns()
      WrkGrd.ResumeLayout()
    End If
  End Sub

  ''' <summary>
  ''' Returns every block reference picked by the INSERT filter that carries a name attribute,
  ''' converted and sorted with SvyPntComp; a failed or empty selection gives an empty list.
  ''' </summary>
  Public Function GetAll() As List(Of SurveyPoint)
    ' Locals  
    Dim RetLst As New List(Of SurveyPoint)
    ' To make sure that you pick only BlockRefs that are Points !!!  
    Dim TypLst As New List(Of TypedValue)
    TypLst.Add(New TypedValue(0, "INSERT"))
    Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
    ' Selection 
    Dim SelRet As PromptSelectionResult = ActEdt.SelectAll(BlkFlt)
    If SelRet.Status = PromptStatus.OK Then
      Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
      For Each BtrOid As ObjectId In SelRet.Value.GetObjectIds
        Dim BtrEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
        If TypeOf BtrEnt Is BlockReference Then
          ' A block is a point only when one of its attribute tags is in the name list; blocks
          ' without attributes never qualify.
          Dim IsPnt As Boolean = False
          Dim PntBlk As BlockReference = BtrEnt
          For Each AttOid As ObjectId In PntBlk.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            If PntAttNam.Contains(AttRef.Tag) Then
              IsPnt = True : Exit For
            End If
          Next AttOid
          If IsPnt Then
            RetLst.Add(Block2Survey(PntBlk))
          End If
        End If
      Next BtrOid
    End If
    ' Sort 
    RetLst.Sort(AddressOf SvyPntComp)
    ' Output 
    Return RetLst
  End Function

  ''' <summary>
  ''' Uses the same point test as GetAll, limited to blocks inside or crossing the plan rectangle
  ''' that ChkExt spans; SelectPoint uses it for its pick box.
  ''' </summary>
  Public Function GetCrossing(ByVal ChkExt As Extents3d) As List(Of SurveyPoint)
    ' Locals  
    Dim RetLst As New List(Of SurveyPoint)
    ' To make sure that you pick only BlockRefs that are Points !!!  
    Dim TypLst As New List(Of TypedValue)
    TypLst.Add(New TypedValue(0, "INSERT"))
    Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
    ' Selection 
    Dim SelRet As PromptSelectionResult = ActEdt.SelectCrossingWindow(ChkExt.MinPoint, ChkExt.MaxPoint, BlkFlt)
    If SelRet.Status = PromptStatus.OK Then
      For Each BtrOid As ObjectId In SelRet.Value.GetObjectIds
        Dim BtrEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
        If TypeOf BtrEnt Is BlockReference Then
          Dim IsPnt As Boolean = False
          Dim PntBlk As BlockReference = BtrEnt
          Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
          For Each AttOid As ObjectId In PntBlk.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            If PntAttNam.Contains(AttRef.Tag) Then
              IsPnt = True : Exit For
            End If
          Next AttOid
          If IsPnt Then RetLst.Add(Block2Survey(PntBlk))
        End If
      Next BtrOid
    End If
    'Sort 
    RetLst.Sort(AddressOf SvyPntComp)
    ' Output 
    Return RetLst
  End Function

  ''' <summary>
  ''' Returns the points of a group. "_ALL POINTS" in any case gives GetAll, and any other name
  ''' reads the members of "DSPG_" plus that name. An invalid name returns an empty list, and a
  ''' missing group an empty sorted one.
  ''' </summary>
  Public Function GetGroup(ByVal GrpNam As String) As List(Of SurveyPoint)
    ' Locals  
    Dim RetLst As New List(Of SurveyPoint)
    If GenStrings.IsValid(GrpNam) Then
      If GrpNam.ToUpper = "_ALL POINTS" Then
        RetLst = GetAll()
      Else
        Dim SvyGrpNam As String = "DSPG_" & GrpNam
        ' Process 
        Using DicGrp As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForRead)
          If DicGrp.Contains(SvyGrpNam) Then
            Using SvyGrp As Group = DicGrp.Item(SvyGrpNam).GetObject(OpenMode.ForRead)
              Dim SvyOids() As ObjectId = SvyGrp.GetAllEntityIds
              If SvyOids.Length > 0 Then
                Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
                For Each BrfOid As ObjectId In SvyOids
                  ' Members are filtered by class name before opening, so other entity types in
                  ' the group are skipped without being opened.
                  If BrfOid.ObjectClass.Name = "AcDbBlockReference" Then
                    Using PntBlk As BlockReference = BrfOid.GetObject(OpenMode.ForRead)
                      For Each AttOid As ObjectId In PntBlk.AttributeCollection
                        Using AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
                          If PntAttNam.Contains(AttRef.Tag) Then
                            ' Exit For stops at the first name attribute, so each block is added
                            ' once.
                            RetLst.Add(Block2Survey(PntBlk)) : Exit For
                          End If
                        End Using
                      Next AttOid
                    End Using
                  End If
                Next BrfOid
              End If
            End Using
          End If
        End Using
      End If
      ' Sort 
      RetLst.Sort(AddressOf SvyPntComp)
    End If
    ' Output 
    Return RetLst
  End Function

  ''' <summary>
  ''' Returns the points whose name is in NumLst. Every block reference is converted, and matching
  ''' is exact and case-sensitive, so "5" does not match "05".
  ''' </summary>
  Public Function GetList(ByVal NumLst As List(Of String)) As List(Of SurveyPoint)
    ' Locals  
    Dim RetLst As New List(Of SurveyPoint)
    ' To make sure that you pick only BlockRefs that are Points !!!  
    Dim TypLst As New List(Of TypedValue)
    TypLst.Add(New TypedValue(0, "INSERT"))
    Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
    ' Selection 
    Dim SelRet As PromptSelectionResult = ActEdt.SelectAll(BlkFlt)
    If SelRet.Status = PromptStatus.OK Then
      For Each BrfOid As ObjectId In SelRet.Value.GetObjectIds
        Dim BrfEnt As Entity = BrfOid.GetObject(OpenMode.ForRead)
        If TypeOf BrfEnt Is BlockReference Then
          Dim SvyPnt As SurveyPoint = Block2Survey(BrfEnt)
          If NumLst.Contains(SvyPnt.Point) Then
            RetLst.Add(SvyPnt)
          End If
        End If
      Next BrfOid
    End If
    ' Sort 
    RetLst.Sort(AddressOf SvyPntComp)
    ' Output 
    Return RetLst
  End Function

  ''' <summary>
  ''' Highest numeric point name plus one, or 1 when none exist, or the number SetNext stored when
  ''' that is higher. Tags are compared uppercased here.
  ''' </summary>
  Public Function GetNext() As Integer
    Dim MaxNum As Long = 0
    Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
    Dim MdlBtr As BlockTableRecord = ModelSpace(ActDbs(), OpenMode.ForRead)
    For Each MdlOid As ObjectId In MdlBtr
      Dim MdlEnt As Entity = MdlOid.GetObject(OpenMode.ForRead)
      If TypeOf MdlEnt Is BlockReference Then
        Dim PntBlk As BlockReference = MdlEnt
        If PntBlk.AttributeCollection.Count > 0 Then
          For Each AttOid As ObjectId In PntBlk.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            ' Tags are uppercased here, so a name tag matches the list whatever case the block
            ' stores.
            If PntAttNam.Contains(AttRef.Tag.ToUpper) Then
              If IsNumeric(AttRef.TextString) Then
                MaxNum = Math.Max(MaxNum, CLng(AttRef.TextString))
              End If
            End If
          Next AttOid
        End If
      End If
    Next MdlOid
    Using NxtBuf As ResultBuffer = SupExtDatabase.XRecordGet(ActDbs(), "MapWorks", "PntNext")
      ' The stored value is reduced by one before the comparison, and the final plus one restores
      ' it: a highest name of 57 gives 100 with a stored 100, and 58 with a stored 40.
      If NxtBuf IsNot Nothing Then MaxNum = Math.Max(MaxNum, CLng(NxtBuf.AsArray(0).Value) - 1)
    End Using
    Return MaxNum + 1
  End Function

  ''' <summary>
  ''' Returns the numbers of all point names in ascending order, with duplicates kept; names that
  ''' fail GenStrings.IsValid are left out.
  ''' </summary>
  Public Function GetNumbers() As List(Of Integer)
    ' Locals  
    Dim RetLst As New List(Of Integer)
    ' To make sure that you pick only BlockRefs that are Points !!!  
    Dim TypLst As New List(Of TypedValue)
    TypLst.Add(New TypedValue(0, "INSERT"))
    Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
    ' Selection 
    Dim SelRet As PromptSelectionResult = ActEdt.SelectAll(BlkFlt)
    If SelRet.Status = PromptStatus.OK Then
      For Each BrfOid As ObjectId In SelRet.Value.GetObjectIds
        Dim BrfEnt As Entity = BrfOid.GetObject(OpenMode.ForRead)
        If TypeOf BrfEnt Is BlockReference Then
          Dim SvyPnt As SurveyPoint = Block2Survey(BrfEnt)
          If GenStrings.IsValid(SvyPnt.Point) Then
            RetLst.Add(GenStrings.ToInteger(SvyPnt.Point))
          End If
        End If
      Next BrfOid
    End If
    ' Sort 
    RetLst.Sort()
    ' Output 
    Return RetLst
  End Function

  ''' <summary>
  ''' Finds a point by name across model space, ignoring case. If several blocks carry the name, the
  ''' last one found is returned; if none does, the result is a new SurveyPoint with default values.
  ''' </summary>
  Public Function GetPoint(ByVal PntNam As String) As SurveyPoint
    Dim RetPnt As New SurveyPoint
    Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
    Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
    Dim CurBtrMlt As BlockTableRecord = ModelSpace(ActDbs(), OpenMode.ForRead)
    For Each MdlOid As ObjectId In CurBtrMlt
      Dim MdlEnt As Entity = MdlOid.GetObject(OpenMode.ForRead)
      If TypeOf MdlEnt Is BlockReference Then
        Dim PntBlkRef As BlockReference = MdlEnt
        If PntBlkRef.AttributeCollection.Count > 0 Then
          For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
            Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
            If PntAttNam.Contains(AttRef.Tag.ToUpper) Then
              If AttRef.TextString.ToUpper = PntNam.ToUpper Then
                RetPnt = Block2Survey(PntBlkRef)
              End If
            End If
          Next AttOid
        End If
      End If
    Next MdlOid
    Return RetPnt
  End Function

  Public Function GetSymbols() As Dictionary(Of String, Integer)
    Dim SrtDic As New SortedDictionary(Of String, Integer)
    Dim RetDic As New Dictionary(Of String, Integer)
    For Each KeyVal As KeyValuePair(Of String, Integer) In SrtDic
      RetDic.Add(KeyVal.Key, KeyVal.Value)
    Next KeyVal
    Return RetDic
  End Function

  ''' <summary>
  ''' Moves one point block to SvyPnt.Location; an erased ID is skipped, and a block on a locked
  ''' layer is left where it is.
  ''' </summary>
  Public Function Relocate(ByRef SvyPnt As SurveyPoint) As Boolean
    ' Locals  
    Dim RetVal As Boolean = True
    If Not SvyPnt.ObjectId.IsErased Then
      Dim PntEnt As Entity = SvyPnt.ObjectId.GetObject(OpenMode.ForRead)
      ' Opening the layer record first lets the lock be checked before the block is opened for
      ' write.
      Dim PntLay As LayerTableRecord = PntEnt.LayerId.GetObject(OpenMode.ForRead)
      ' Relocate 
      If Not PntLay.IsLocked Then
        ' The displacement is the vector from the current insertion point to the target, so the
        ' attributes move along with the block.
        Using PntBlk As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
          Dim RelVec As Vector3d = PntBlk.Position.GetVectorTo(SvyPnt.Location)
          PntBlk.TransformBy(Matrix3d.Displacement(RelVec))
        End Using
      End If
      ' We are done
      PntEnt.Dispose()
    End If
    Return RetVal
  End Function

  ''' <summary>
  ''' Relocates each point in list order and returns GenBoolean.AllTrue of the results for each
  ''' point.
  ''' </summary>
  Public Function Relocate(ByRef PntLst As List(Of SurveyPoint)) As Boolean
    ' We Loop For Relocation 
    Dim RetLst As New List(Of Boolean)
    For Each SvyPnt As SurveyPoint In PntLst
      RetLst.Add(Relocate(SvyPnt))
    Next SvyPnt
    ' Output 
    Return GenBoolean.AllTrue(RetLst)
  End Function

  ''' <summary>
  ''' Prompts for a point, either picked or given by typing a point name; the result's ValPik tells
  ''' whether anything usable came back.
  ''' </summary>
  Public Function SelectPoint(ByVal PmtStr As String, Optional ByVal BasPnt As Point3d = Nothing) As PickPoint
    Dim RetPnt As New PickPoint
    Dim PntReq As New PromptPointOptions(vbCrLf & PmtStr)
    ' Arbitrary input lets typed text through as a keyword result, and the Keyword case treats
    ' that text as a point name.
    PntReq.AllowNone = False : PntReq.AllowArbitraryInput = True
    If SupExtPoint3d.IsValid(BasPnt) Then
      PntReq.BasePoint = BasPnt
      PntReq.UseBasePoint = True
    End If
    Dim PntRes As PromptPointResult = ActEdt.GetPoint(PntReq)
    Select Case PntRes.Status
      Case PromptStatus.Keyword
        ' Validate Keyword Selection 
        If PntRes.StringResult.Length > 0 Then
          ' The typed name is compared, ignoring case, with the name attributes in model space.
          ' The result keeps the text as typed, and no match leaves ValPik False.
          Dim FndFlg As Boolean = False
          Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
          Dim CurBtrMlt As BlockTableRecord = ModelSpace(ActDbs(), OpenMode.ForRead)
          For Each MdlOid As ObjectId In CurBtrMlt
            Dim MdlEnt As Entity = MdlOid.GetObject(OpenMode.ForRead)
            If TypeOf MdlEnt Is BlockReference Then
              Dim PntBlkRef As BlockReference = MdlEnt
              If PntBlkRef.AttributeCollection.Count > 0 Then
                ' You are working with a block reference and want to get its attributes: 
                For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
                  ' ... get the Attribute Reference object 
                  Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
                  If PntAttNam.Contains(AttRef.Tag) Then
                    If AttRef.TextString.ToUpper = PntRes.StringResult.ToUpper Then
                      RetPnt.PntNam = PntRes.StringResult
                      RetPnt.PntLoc = PntBlkRef.Position
                      RetPnt.PntOid = PntBlkRef.ObjectId
                      RetPnt.ValPik = True
                      FndFlg = True
                      Exit For
                    End If
                  End If
                Next AttOid
              End If
            End If
            ' Exit For at the attribute level only leaves the inner loop; this flag ends the model
            ' space scan after the first match.
            If FndFlg Then Exit For
          Next MdlOid
        End If
      Case PromptStatus.OK
        RetPnt.PntNam = "<Pick>"
        RetPnt.PntLoc = PntRes.Value
        RetPnt.PntOid = ObjectId.Null
        RetPnt.ValPik = True
        ' The search box extends one pick size each way in X and Y at Z 0: a pick at (10,20) with
        ' a pick size of 0.5 searches from (9.5,19.5) to (10.5,20.5).
        Dim CrsLen As Double = PickSize(ActEdt()) * 1
        Dim P1 As New Point3d(PntRes.Value.X - CrsLen, PntRes.Value.Y - CrsLen, 0)
        Dim P2 As New Point3d(PntRes.Value.X + CrsLen, PntRes.Value.Y + CrsLen, 0)
        Dim PikExt As New Extents3d(P1, P2)
        ' When points are found, the closest one replaces the raw pick; otherwise the raw location
        ' is returned as "<Pick>" with a null ID.
        Dim PntLst As List(Of SurveyPoint) = GetCrossing(PikExt)
        ' Find closest point (if any) to PntMin 
        ' If you want to compare a distance against 
        ' other points, you need to start with an 
        ' arbitrarily large distance value and 
        ' replace that value--each time an object 
        ' with a shorter distance to the point is 
        ' found. Points that are farther than the 
        ' current distance are ignored 
        If PntLst.Count > 0 Then
          Dim MinVal As Double = Double.MaxValue
          For Each SvyPnt As SurveyPoint In PntLst
            Dim CurDst As Double = Distance(PntRes.Value, SvyPnt.Location, False)
            If CurDst < MinVal Then
              RetPnt.PntLoc = SvyPnt.Location
              RetPnt.PntNam = SvyPnt.Point
              RetPnt.PntOid = SvyPnt.ObjectId
              RetPnt.ValPik = True
              MinVal = CurDst
            End If
          Next SvyPnt
        End If
      Case Else
        ' Other Result 
    End Select
    Return RetPnt
  End Function

  ''' <summary>
  ''' Collects points by one of five modes, asking for the mode when SubOpt is empty, and returns
  ''' them sorted. A cancelled mode prompt leaves SubOpt empty, so no case matches and the list
  ''' stays empty.
  ''' </summary>
  Public Function SelectPoints(Optional ByVal SubOpt As String = "") As List(Of SurveyPoint)
    ' List Collection 
    Dim RetLst As New List(Of SurveyPoint)
    ' Main Options 
    If SubOpt = "" Then
      Dim SubReg As New PromptKeywordOptions(vbCrLf & "DS> Select Points:")
      SubReg.Keywords.Add("All")
      SubReg.Keywords.Add("Drawing") : SubReg.Keywords.Add("Group")
      SubReg.Keywords.Add("Numbers") : SubReg.Keywords.Add("Select")
      ' Pressing Enter takes "Drawing", the on-screen selection.
      SubReg.Keywords.Default = "Drawing"
      Dim SubRes As PromptResult = ActEdt.GetKeywords(SubReg)
      If SubRes.Status = PromptStatus.OK Or SubRes.Status = PromptStatus.Keyword Then SubOpt = SubRes.StringResult
    End If
    ' Save System Variables 
    Dim PicStyPre As Integer = IcSup.GetSystemVariable("PICKSTYLE")
    ' Disable Systen Variables 
    Call IcSup.SetSystemVariable("PICKSTYLE", 0)
    '
    Using SvyPntTrn As Transaction = IcSup.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
      ' PICKSTYLE is 0 during the cases, so picking a grouped block selects only that block; the
      ' old value is restored afterwards. The transaction opened above serves the helpers that use
      ' the top transaction, and it is never committed because every case only reads.
      Select Case SubOpt
        ' All: every model space block with a name attribute, without further prompts.
        Case "All"
          Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
          For Each BtrOid As ObjectId In ModelSpace(ActDbs(), OpenMode.ForRead)
            Dim BtrEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
            If TypeOf BtrEnt Is BlockReference Then
              Dim PntBlk As BlockReference = BtrEnt
              If PntBlk.AttributeCollection.Count > 0 Then
                For Each AttOid As ObjectId In PntBlk.AttributeCollection
                  Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
                  If PntAttNam.Contains(AttRef.Tag) Then
                    RetLst.Add(Block2Survey(PntBlk)) : Exit For
                  End If
                Next AttOid
              End If
            End If
          Next BtrOid
        Case "Drawing"
          ' To make sure that you pick only BlockRefs that are Points !!!  
          Dim TypLst As New List(Of TypedValue)
          TypLst.Add(New TypedValue(0, "INSERT"))
          Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
          ' Selection 
          Dim SelRet As PromptSelectionResult = ActEdt.GetSelection(BlkFlt)
          If SelRet.Status = PromptStatus.OK Then
            For Each BrfOid As ObjectId In SelRet.Value.GetObjectIds
              ' The INSERT filter lets each selected object be passed to Block2Survey as a block
              ' reference; results that are not IsValid are dropped.
              Dim SvyPnt As SurveyPoint = Block2Survey(SvyPntTrn.GetObject(BrfOid, OpenMode.ForRead))
              If SvyPnt.IsValid Then RetLst.Add(SvyPnt)
            Next BrfOid
          End If
        Case "Group"
          Dim UsrInp As New PromptStringOptions(vbCrLf & "DS> Group Name:")
          UsrInp.AllowSpaces = True
          Dim UsrRes As PromptResult = ActEdt.GetString(UsrInp)
          ' The typed group name must appear in GroupNames, so "_All Points" is accepted and
          ' handed to GetGroup.
          If UsrRes.Status = PromptStatus.OK AndAlso GenStrings.Contains(GroupNames(), UsrRes.StringResult, True) Then
            RetLst = GetGroup(UsrRes.StringResult)
          End If
        Case "Numbers"
          ' Initial Input 
          Dim BegNum As PromptIntegerOptions = New PromptIntegerOptions(vbCrLf & "DS> Begin Number:")
          ' Both bounds must be positive integers; cancelling either prompt returns an empty list.
          BegNum.AllowZero = False : BegNum.AllowNegative = False
          Dim NumOptBeg As PromptIntegerResult = ActEdt.GetInteger(BegNum)
          If NumOptBeg.Status <> PromptStatus.OK Then
            ' Doing nothing here !!! 
          Else
            ' End Input 
            Dim EndNum As PromptIntegerOptions = New PromptIntegerOptions(vbCrLf & "DS> Ending Number:")
            EndNum.AllowZero = False : EndNum.AllowNegative = False
            Dim NumOptEnd As PromptIntegerResult = ActEdt.GetInteger(EndNum)
            If NumOptEnd.Status <> PromptStatus.OK Then
              ' Doing nothing here !!! 
            Else
              Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
              For Each BtrOid As ObjectId In ModelSpace(ActDbs(), OpenMode.ForRead)
                Dim BtrEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
                If TypeOf BtrEnt Is BlockReference Then
                  Dim PntBlk As BlockReference = BtrEnt
                  If PntBlk.AttributeCollection.Count > 0 Then
                    For Each AttOid As ObjectId In PntBlk.AttributeCollection
                      Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
                      If PntAttNam.Contains(AttRef.Tag) Then
                        If IsNumeric(AttRef.TextString) Then
                          ' Only numeric names are tested against the two bounds through
                          ' GenInteger.Between.
                          If GenInteger.Between(GenStrings.ToInteger(AttRef.TextString), NumOptBeg.Value, NumOptEnd.Value) Then
                            RetLst.Add(Block2Survey(PntBlk)) : Exit For
                          End If
                        End If
                      End If
                    Next AttOid
                  End If
                End If
              Next BtrOid
            End If
          End If
        Case "Select"
          Dim SltGrp As String = ""
          Dim GrpLst As List(Of String) = GroupNames()
          ' GroupNames always holds "_All Points", so a count of 1 means the drawing has no
          ' prefixed groups, and the selection falls to all points without asking.
          Select Case GrpLst.Count
            Case 1
              SltGrp = GrpLst(0)
              Call EchoString(ActEdt(), "DS> Only one group found, selection automatic !", True)
            Case Else
              Dim GrpSel As New Dictionary(Of String, String)
              For Each GrpItm As String In GroupNames()
                If Not GrpSel.ContainsKey(GrpItm) Then GrpSel.Add(GrpItm, GroupDescGet(GrpItm))
              Next GrpItm
              ' Other counts show a chooser that lists each group with its description; "_All
              ' Points" has an empty description.
              SltGrp = SelectItem("Select Group", GrpSel, False)
          End Select
          If GenStrings.IsValid(SltGrp) Then
            RetLst = GetGroup(SltGrp)
          End If
      End Select
    End Using
    ' Restore System Variables 
    Call IcSup.SetSystemVariable("PICKSTYLE", PicStyPre)
    ' Sort 
    RetLst.Sort(AddressOf SvyPntComp)
    ' Output 
    Return RetLst
  End Function

  Public Sub SetLabelParm(ByVal SvyPnt As SurveyPoint, ByVal NewLoc As Point3d, ByVal NewRot As Double)
  End Sub

  ''' <summary>
  ''' Keeps the number in the drawing (record "PntNext" of the "MapWorks" dictionary). GetNext and
  ''' the "&lt;Auto&gt;" numbering of Add start from it while no numeric point name reaches it.
  ''' </summary>
  Public Sub SetNext(ByVal SetVal As Integer)
    ' Stored as a 32-bit integer, which GetNext and Add read back from the first value of the
    ' record.
    Using NxtBuf As New ResultBuffer(New TypedValue(CInt(DxfCode.Int32), SetVal))
      SupExtDatabase.XRecordSet(ActDbs(), "MapWorks", "PntNext", NxtBuf)
    End Using
  End Sub

  ''' <summary>
  ''' Changes a point's elevation by moving the block along Z and rewriting its elevation
  ''' attributes.
  ''' </summary>
  Public Sub SetElevation(ByRef SvyPnt As SurveyPoint, ByVal NewElv As Double)
    ' Locals 
    Dim PntBlkRef As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
    ' Move in Z Direction 
    Dim OldElv As Double = PntBlkRef.Position.Z
    ' Only the difference is applied: going from Z 10.0 to 12.5 moves the block by (0,0,2.5), so X
    ' and Y stay.
    Dim RelVec As New Vector3d(0, 0, NewElv - OldElv)
    PntBlkRef.TransformBy(Matrix3d.Displacement(RelVec))
    ' Update Elevation  
    For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
      Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
      Dim PntElvNam As New List(Of String)(MapDefault.PntAttElv.Split(","))
      If PntElvNam.Contains(AttRef.Tag) Then
        ' Always two decimals here, so 12.5 becomes "12.50", whatever decimals setting Add uses.
        AttRef.TextString = NewElv.ToString("F2")
      End If
    Next AttOid
  End Sub

  ''' <summary>
  ''' Sets an absolute rotation in radians, because NewRot is compared directly with
  ''' BlockReference.Rotation.
  ''' </summary>
  Public Sub SetRotation(ByVal SvyPnt As SurveyPoint, ByVal NewRot As Double)
    ' Locals  
    Dim AxsVec As Vector3d = New Vector3d(0, 0, 1)
    Dim PntBlkRef As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
    ' Change Rotation 
    Dim DltRot As Double = NewRot - PntBlkRef.Rotation
    ' Rotating by the difference about the Z axis through the insertion point turns the attributes
    ' with the block; going from 0.5 to 2.0 turns it by 1.5.
    PntBlkRef.TransformBy(Matrix3d.Rotation(DltRot, AxsVec, PntBlkRef.Position))
  End Sub

  ''' <summary>
  ''' Sets each listed block to a uniform scale by scaling about its insertion point, and returns
  ''' True once every block is processed.
  ''' </summary>
  Public Function SetScale(ByRef PntLst As List(Of SurveyPoint), ByVal NewScl As Double) As Boolean
    ' Locals  
    For Each SvyPnt As SurveyPoint In PntLst
      Dim PntBlk As BlockReference = CType(SvyPnt.ObjectId.GetObject(OpenMode.ForWrite), BlockReference)
      ' The factor is the wanted scale divided by the average of the current factors: an average
      ' of 2.5 and NewScl 5 give 2, which doubles all three factors.
      Dim AddScl As Double = NewScl / SupExtScale3d.Average(PntBlk.ScaleFactors)
      PntBlk.TransformBy(Matrix3d.Scaling(AddScl, PntBlk.Position))
    Next SvyPnt
    ' Return Value 
    Return True
  End Function

  ''' <summary>
  ''' Writes a SurveyPoint back to its block: moves the block to Location, rewrites its name and
  ''' description attributes, and replaces extended data when any is given. The elevation attribute
  ''' is not rewritten here.
  ''' </summary>
  Public Sub Update(ByVal SvyPnt As SurveyPoint)
    ' Initialization 
    Dim PntBlkRef As BlockReference = SvyPnt.ObjectId.GetObject(OpenMode.ForWrite)
    Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
    Dim PntAttDes As New List(Of String)(MapDefault.PntAttDes.Split(","))
    Dim PntAttElv As New List(Of String)(MapDefault.PntAttElv.Split(","))
    ' Location Change 
    Dim OldPos As Point3d = PntBlkRef.Position
    ' The move is relative to the current insertion point, so the attributes keep their offsets
    ' from the block.
    Dim RelVec As Vector3d = OldPos.GetVectorTo(SvyPnt.Location)
    PntBlkRef.TransformBy(Matrix3d.Displacement(RelVec))
    ' Attributes Changes 
    For Each AttOid As ObjectId In PntBlkRef.AttributeCollection
      Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
      If PntAttNam.Contains(AttRef.Tag.ToUpper) Then
        AttRef.TextString = SvyPnt.Point
      ElseIf PntAttDes.Contains(AttRef.Tag.ToUpper) Then
        AttRef.TextString = SvyPnt.RawDescription
      End If
    Next AttOid
    ' A missing or empty extended data list leaves the block's existing extended data as it is.
    If SvyPnt.Extended IsNot Nothing AndAlso SvyPnt.Extended.Count > 0 Then SupExtEntity.SetExtended(PntBlkRef, SvyPnt.Extended, "DSMW_XDATA")
    Call SupExtEntity.Update(PntBlkRef)
  End Sub

  ''' <summary>
  ''' Updates each point in list order and returns True after the loop.
  ''' </summary>
  Public Function Update(ByRef PntLst As List(Of SurveyPoint)) As Boolean
    ' Get out if no points selected 
    Dim RetVal As Boolean = True
    For Each SvyPnt As SurveyPoint In PntLst
      Call Update(SvyPnt)
    Next SvyPnt
    Return RetVal
  End Function

  ' Auto Format Management 
  Public Function AutoFormatRead(ByRef UseDic As Dictionary(Of String, PointFormat), ByVal FilNam As String) As Boolean
    ' Loads the automatic formatting table from a text file into UseDic, replacing its contents; a
    ' missing file returns False and leaves UseDic untouched.
    Dim RetBol As Boolean = False
    If File.Exists(FilNam) Then
      UseDic.Clear()
      Using StrRdr As New StreamReader(FilNam, Encoding.Default)
        ' Discard Header 
        StrRdr.ReadLine()
        ' The first two lines are the header that AutoFormatWrite produces, a title and a version
        ' line.
        StrRdr.ReadLine()
        '
        'AutoCAD¦24¦WT¦DEC¦PH Tabla Valor¦centro_valor¦OBRA_CIVIL¦0,15¦0
        Do While StrRdr.Peek() >= 0
          ' Each line needs nine "¦"-separated fields: key, visibility, block layer, color, the
          ' name, elevation and description layers, scale and rotation. A line with fewer fields
          ' raises an index error.
          Dim ReadLine As String = StrRdr.ReadLine
          Dim LinSplt As New List(Of String)(ReadLine.Split("¦"))
          ' For a repeated key the first line wins.
          If Not UseDic.ContainsKey(LinSplt(0)) Then
            Dim SinVal As New PointFormat
            SinVal.VisSta = LinSplt(1)
            SinVal.InsLay = LinSplt(2)
            SinVal.InsCol = LinSplt(3)
            SinVal.PntLay = LinSplt(4)
            SinVal.ElvLay = LinSplt(5)
            SinVal.DesLay = LinSplt(6)
            ' Scale and rotation text becomes Double through implicit conversion under the current
            ' culture, which matches how AutoFormatWrite formats them on the same machine.
            SinVal.SclFac = LinSplt(7)
            SinVal.RotAng = LinSplt(8)
            UseDic.Add(LinSplt(0), SinVal)
          End If
        Loop
        StrRdr.Close()
        'Return Onject 
        RetBol = True
      End Using
    End If
    Return RetBol
  End Function

  ''' <summary>
  ''' Writes the table in the layout AutoFormatRead expects, overwriting the file, and returns True
  ''' once the stream is written.
  ''' </summary>
  Public Function AutoFormatWrite(ByVal UseDic As Dictionary(Of String, PointFormat), ByVal FilNam As String) As Boolean
    ' Locals  
    Dim RetBol As Boolean = False
    ' Process  
    Using StrWrt As New StreamWriter(FilNam, False, Encoding.Default)
      ' Heading  
      StrWrt.WriteLine("Auto Format Table")
      StrWrt.WriteLine("1.0")
      For Each UseVal As KeyValuePair(Of String, PointFormat) In UseDic
        ' Formatting  
        StrWrt.Write(UseVal.Key)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.VisSta)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.InsLay)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.InsCol)
        StrWrt.Write("¦")
        ' Formatting  
        StrWrt.Write(UseVal.Value.PntLay)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.ElvLay)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.DesLay)
        StrWrt.Write("¦")
        ' The default Double.ToString follows the current culture, so the decimal separator may be
        ' a comma.
        StrWrt.Write(UseVal.Value.SclFac.ToString)
        StrWrt.Write("¦")
        StrWrt.Write(UseVal.Value.RotAng.ToString)
        StrWrt.WriteLine()
      Next
      StrWrt.Close()
      ' Return Onject  
      RetBol = True
    End Using
    Return RetBol
  End Function

  ' Full Description Recognition Replacement  
  Public Function FullDescParse(ByVal RawDes As String) As String
    ' Locals  
    Dim RetStr As String = RawDes
    ' Validation  
    If DesDic.Count > 0 Then
      ' Rewrites a raw description with each DesDic entry in dictionary order, each entry working
      ' on the previous result; with an empty table the input is returned unchanged.
      Dim RepStr As String = RawDes
      DesReg = GenRegistry.RegGetValue("MapWorks", "AppPntSet", "DesReg", False)
      If Not DesReg Then
        ' Direct Word Replacement  
        For Each KeyVal As KeyValuePair(Of String, String) In DesDic
          ' Plain replacement is case-sensitive and also matches inside words: with "TR" mapped to
          ' "TREE", "TR OAK" becomes "TREE OAK" and "STR" becomes "STREE".
          RepStr = RepStr.Replace(KeyVal.Key, KeyVal.Value)
        Next KeyVal
      Else
        ' Regular Expression Replacement  
        For Each KeyVal As KeyValuePair(Of String, String) In DesDic
          ' In regular expression mode the keys are patterns matched without regard to case, and
          ' the values may use group references such as $1.
          RepStr = System.Text.RegularExpressions.Regex.Replace(RepStr, KeyVal.Key, KeyVal.Value, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Next KeyVal
      End If
      RetStr = RepStr
    End If
    Return RetStr
  End Function

  ''' <summary>
  ''' Loads the description table from a "|"-separated text file into UseDic after skipping two
  ''' header lines; a missing file returns False.
  ''' </summary>
  Public Function FullDescRead(ByRef UseDic As Dictionary(Of String, String), ByVal FilNam As String) As Boolean
    Dim RetBol As Boolean = False
    If File.Exists(FilNam) Then
      UseDic.Clear()
      Using StrRdr As New StreamReader(FilNam, Encoding.Default)
        ' Discard Header 
        StrRdr.ReadLine()
        StrRdr.ReadLine()
        '
        Do While StrRdr.Peek() >= 0
          Dim ReadLine As String = StrRdr.ReadLine
          Dim LinSplt As New List(Of String)(ReadLine.Split("|"))
          ' Only the first two fields are used, a line without "|" raises an index error, and a
          ' repeated key keeps its first value.
          If Not UseDic.ContainsKey(LinSplt(0)) Then UseDic.Add(LinSplt(0), LinSplt(1))
        Loop
        StrRdr.Close()
        'Return Onject 
        RetBol = True
      End Using
    End If
    Return RetBol
  End Function

  ''' <summary>
  ''' Writes the description table as two header lines and one "key|value" line per entry,
  ''' overwriting the file.
  ''' </summary>
  Public Function FullDescWrite(ByVal UseDic As Dictionary(Of String, String), ByVal FilNam As String) As Boolean
    ' Locals  
    Dim RetBol As Boolean = False
    ' Process  
    Using StrWrt As New StreamWriter(FilNam, False, Encoding.Default)
      StrWrt.WriteLine("Description Replacement Table")
      StrWrt.WriteLine("-----------------------------")
      For Each UseVal As KeyValuePair(Of String, String) In UseDic
        StrWrt.WriteLine(UseVal.Key & "|" & UseVal.Value)
      Next
      StrWrt.Close()
      ' Return Onject  
      RetBol = True
    End Using
    Return RetBol
  End Function

  ' Point Grouping
  Public Function GroupAdd(ByVal GrpNam As String) As Boolean
    ' Creates an empty, selectable point group named with the "DSPG_" prefix and returns True only
    ' when it was created; "_All Points" is refused only in exactly that letter case.
    Dim RetBol As Boolean = False
    ' Protecting "_ALL POINTS" group 
    If GrpNam <> "_All Points" Then
      ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      ' Process 
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      Dim DbsDic As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForWrite)
      If Not DbsDic.Contains(SvyGrpNam) Then
        ' The group must be stored in the dictionary and registered with the transaction before it
        ' becomes part of the drawing.
        Using NewGrp As New Group("", True)
          DbsDic.SetAt(SvyGrpNam, NewGrp)
          DbsTrn.AddNewlyCreatedDBObject(NewGrp, True)
          RetBol = True
        End Using
      End If
    End If
    Return RetBol
  End Function

  ''' <summary>
  ''' Copies a point group's description, selectable flag and members under a new name; returns
  ''' False when the source is missing or the target already exists.
  ''' </summary>
  Public Function GroupCopy(ByVal SrcNam As String, ByVal NewNam As String) As Boolean
    Dim RetBol As Boolean = False
    ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
    Dim SrcGrpNam As String = "DSPG_" & SrcNam
    Dim NewGrpNam As String = "DSPG_" & NewNam
    ' Process  
    Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
    Dim DicGrp As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForWrite)
    If DicGrp.Contains(SrcGrpNam) AndAlso Not DicGrp.Contains(NewGrpNam) Then
      Dim SrcGrp As Group = DicGrp.Item(SrcGrpNam).GetObject(OpenMode.ForWrite)
      Using NewGrp As New Group(SrcGrp.Description, SrcGrp.Selectable)
        DicGrp.SetAt(NewGrpNam, NewGrp)
        DbsTrn.AddNewlyCreatedDBObject(NewGrp, True)
        For Each GrpOid As ObjectId In SrcGrp.GetAllEntityIds
          NewGrp.Append(GrpOid)
        Next GrpOid
        RetBol = True
      End Using
    End If
    Return RetBol
  End Function

  Public Function GroupDelete(ByVal GrpNam As String) As Boolean
    Dim RetBol As Boolean = False
    ' Protecting "_ALL POINTS" group 
    If GrpNam <> "_All Points" Then
      ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      ' Process 
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs().GroupDictionaryId, OpenMode.ForWrite)
      If DicGrp.Contains(SvyGrpNam) Then
        ' Erasing the group object removes only the grouping; its member entities stay in the
        ' drawing.
        DirectCast(DbsTrn.GetObject(DicGrp(SvyGrpNam), OpenMode.ForWrite), Group).Erase()
        RetBol = True
      End If
    End If
    Return RetBol
  End Function

  ''' <summary>
  ''' Returns a point group's description, or an empty string for "_All Points" or for a group that
  ''' does not exist.
  ''' </summary>
  Public Function GroupDescGet(ByVal GrpNam As String) As String
    ' Locals  
    Dim RetStr As String = ""
    ' Protecting "_All Points" group  
    If GrpNam <> "_All Points" Then
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      '
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs().GroupDictionaryId, OpenMode.ForRead)
      If DicGrp.Contains(SvyGrpNam) Then
        Dim SvyGrp As Group = DbsTrn.GetObject(DicGrp(SvyGrpNam), OpenMode.ForRead)
        RetStr = SvyGrp.Description
      End If
    End If
    Return RetStr
  End Function

  Public Sub GroupDescSet(ByVal GrpNam As String, ByVal NewDes As String)
    ' Protecting "_All Points" group 
    If GrpNam <> "_All Points" Then
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      ' Process 
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      ' Only the group itself changes, so the dictionary is opened for read.
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs().GroupDictionaryId, OpenMode.ForRead)
      If DicGrp.Contains(SvyGrpNam) Then
        Dim SvyGrp As Group = DbsTrn.GetObject(DicGrp(SvyGrpNam), OpenMode.ForWrite)
        SvyGrp.Description = NewDes
      End If
    End If
  End Sub

  ''' <summary>
  ''' Replaces the members of the temporary point group with a user selection of block references,
  ''' creating the group when it is missing; returns False when the selection is not completed.
  ''' </summary>
  Public Function GroupMakeTemp() As Boolean
    Dim RetBol As Boolean = False
    ' Selection Options 
    Dim TypValLst As New List(Of TypedValue)
    ' The filter accepts any block reference, point or not.
    TypValLst.Add(New TypedValue(DxfCode.Start, "INSERT"))
    Dim BlkFlt As New SelectionFilter(TypValLst.ToArray)
    ' Selection Execution 
    Dim SelRet As PromptSelectionResult = ActEdt.GetSelection(BlkFlt)
    If SelRet.Status = PromptStatus.OK Then
      Dim GrpNam As String = "DSPG_" & PntGrpTmp
      Dim DbsTrn As Transaction = ActDbs().TransactionManager.TopTransaction
      Using DicGrp As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForWrite)
        If Not DicGrp.Contains(GrpNam) Then
          Using NewGrp As New Group("", True)
            DicGrp.SetAt(GrpNam, NewGrp)
            DbsTrn.AddNewlyCreatedDBObject(NewGrp, True)
            NewGrp.Append(New ObjectIdCollection(SelRet.Value.GetObjectIds))
            RetBol = True
          End Using
        Else
          Using OldGrp As Group = CType(DicGrp(GrpNam), ObjectId).GetObject(OpenMode.ForWrite)
            ' Old members are removed before the new selection is appended, so the group ends up
            ' holding exactly the selection.
            Dim GrpOid() As ObjectId = OldGrp.GetAllEntityIds
            If GrpOid.Length > 0 Then OldGrp.Remove(New ObjectIdCollection(GrpOid))
            OldGrp.Append(New ObjectIdCollection(SelRet.Value.GetObjectIds))
            RetBol = True
          End Using
        End If
      End Using
    End If
    Return RetBol
  End Function

  ''' <summary>
  ''' Lists point group names without the "DSPG_" prefix, plus "_All Points", in sorted order; a
  ''' group "DSPG_Trees" appears as "Trees".
  ''' </summary>
  Public Function GroupNames() As List(Of String)
    Dim RetLst As New List(Of String)
    ' Always add "_ALL POINTS" group 
    RetLst.Add("_All Points")
    '
    Using DbsDic As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForRead)
      For Each GrpEnt As DictionaryEntry In DbsDic
        Using DbsGrp As Group = GrpEnt.Value.GetObject(OpenMode.ForRead)
          Dim GrpLcl As String = DbsGrp.Name
          ' The prefix test ignores case, and Substring(5) cuts off the five characters of
          ' "DSPG_".
          If GrpLcl.ToUpper.StartsWith("DSPG_") Then
            If Not RetLst.Contains(GrpLcl.Substring(5)) Then RetLst.Add(GrpLcl.Substring(5))
          End If
        End Using
      Next GrpEnt
    End Using
    ' Sort the list 
    RetLst.Sort()
    ' Return the list  
    Return RetLst
  End Function

  ''' <summary>
  ''' Returns the raw member IDs of a point group, of any entity type; an unknown group gives an
  ''' empty list.
  ''' </summary>
  Public Function GroupObjectIds(ByVal GrpNam As String) As List(Of ObjectId)
    Dim RetLst As New List(Of ObjectId)
    ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
    Dim GrpLcl As String = "DSPG_" & GrpNam
    Dim DbsDic As DBDictionary = ActDbs().GroupDictionaryId.GetObject(OpenMode.ForRead)
    If DbsDic.Contains(GrpLcl) Then
      Dim DbsGrp As Group = DbsDic.Item(GrpLcl).GetObject(OpenMode.ForRead)
      RetLst.AddRange(DbsGrp.GetAllEntityIds)
    End If
    Return RetLst
  End Function

  ''' <summary>
  ''' Appends to an existing point group every model space block whose name attribute text is in
  ''' PntLst, compared exactly; a missing group or an empty list does nothing.
  ''' </summary>
  Public Sub GroupPointsAdd(ByVal GrpNam As String, ByVal PntLst As List(Of String))
    ' Locals  
    Dim SvyGrpNam As String
    Dim SvyGrpLoc As Group

    ' Protecting "_ALL POINTS" group 
    If GrpNam <> "_All Points" AndAlso PntLst.Count > 0 Then

      ' The prefix must be added because Drawing1.dwg already contain a group named 'X'
      SvyGrpNam = "DSPG_" & GrpNam
      '
      Dim DbsTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
      Dim ActDbs As Database = IcSup.DocumentManager.MdiActiveDocument.Database
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForRead)
      If DicGrp.Contains(SvyGrpNam) Then
        SvyGrpLoc = CType(DbsTrn.GetObject(DicGrp(SvyGrpNam), OpenMode.ForWrite), Group)

        Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        Dim MdlBtr As BlockTableRecord = DbsTrn.GetObject(BlkTbl(BlockTableRecord.ModelSpace), OpenMode.ForRead, False)
        Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
        Dim BrfOidCol As New ObjectIdCollection
        For Each BtrOid As ObjectId In MdlBtr
          Dim BtrEnt As Entity = DbsTrn.GetObject(BtrOid, OpenMode.ForRead)
          If TypeOf BtrEnt Is BlockReference Then
            Dim PntBlk As BlockReference = BtrEnt
            If PntBlk.AttributeCollection.Count > 0 Then
              Dim CurVal As String = ""
              For Each AttOid As ObjectId In PntBlk.AttributeCollection
                Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                If PntAttNam.Contains(AttRef.Tag) Then
                  CurVal = AttRef.TextString
                  ' Every attribute with a name tag is checked, not only the first one.
                  If PntLst.Contains(CurVal) Then
                    BrfOidCol.Add(BtrOid)
                  End If
                End If
              Next AttOid
            End If
          End If
        Next BtrOid
        ' Do the adding 
        SvyGrpLoc.Append(BrfOidCol)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Removes from a point group the members whose name attribute is in PntLst; only current members
  ''' are examined, and other entities stay.
  ''' </summary>
  Public Sub GroupPointsDelete(ByVal GrpNam As String, ByVal PntLst As List(Of String))
    ' Protecting "_ALL POINTS" group 
    If GrpNam <> "_All Points" AndAlso PntLst.Count > 0 Then
      ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
      ' Process 
      Dim DbsTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
      Dim ActDbs As Database = IcSup.DocumentManager.MdiActiveDocument.Database
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForRead)
      If DicGrp.Contains(SvyGrpNam) Then
        Dim CurGrp As Group = DbsTrn.GetObject(DicGrp.Item(SvyGrpNam), OpenMode.ForWrite)
        Dim SvyOids() As ObjectId = CurGrp.GetAllEntityIds
        If SvyOids.Length > 0 Then
          Dim BrfOidCol As New ObjectIdCollection
          For Each BrfOid As ObjectId In SvyOids
            Dim BrfEnt As Entity = DbsTrn.GetObject(BrfOid, OpenMode.ForRead)
            If TypeOf BrfEnt Is BlockReference Then
              Dim PntBlk As BlockReference = BrfEnt
              If PntBlk.AttributeCollection.Count > 0 Then
                Dim AttColl As AttributeCollection = PntBlk.AttributeCollection
                For Each AttOid As ObjectId In AttColl
                  Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                  If PntAttNam.Contains(AttRef.Tag) Then
                    If PntLst.Contains(AttRef.TextString) Then
                      BrfOidCol.Add(BrfOid)
                    End If
                  End If
                Next AttOid
              End If
            End If
          Next BrfOid
          ' All matches are removed in one call after the scan.
          CurGrp.Remove(BrfOidCol)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Resets a point group to the model space points named in PntLst; unlike GroupPointsAdd there is
  ''' no count check, so an empty list leaves the group empty.
  ''' </summary>
  Public Sub GroupPointsSet(ByVal GrpNam As String, ByVal PntLst As List(Of String))
    ' Locals  
    Dim SvyGrpNam As String

    ' Protecting "_ALL POINTS" group 
    If GrpNam <> "_All Points" Then
      ' The prefix must be added because Drawing1.dwg already contain a group named 'X' 
      SvyGrpNam = "DSPG_" & GrpNam
      Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
      ' Process 
      Dim DbsTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
      Dim ActDbs As Database = IcSup.DocumentManager.MdiActiveDocument.Database
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForRead)
      If DicGrp.Contains(SvyGrpNam) Then
        Dim CurGrp As Group = DbsTrn.GetObject(DicGrp.Item(SvyGrpNam), OpenMode.ForWrite)
        ' Clearing first makes the group hold only the matches of this call.
        CurGrp.Clear()
        '
        Dim BlkTbl As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForRead)
        Dim MdlBtr As BlockTableRecord = DbsTrn.GetObject(BlkTbl.Item(BlockTableRecord.ModelSpace), OpenMode.ForRead, False)
        Dim BrfOidCol As New ObjectIdCollection
        For Each BtrOid As ObjectId In MdlBtr
          Dim BtrEnt As Entity = DbsTrn.GetObject(BtrOid, OpenMode.ForRead)
          If TypeOf BtrEnt Is BlockReference Then
            Dim PntBlk As BlockReference = BtrEnt
            If PntBlk.AttributeCollection.Count > 0 Then
              Dim CurVal As String = ""
              For Each AttOid As ObjectId In PntBlk.AttributeCollection
                Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                If PntAttNam.Contains(AttRef.Tag) Then
                  CurVal = AttRef.TextString
                  If PntLst.Contains(CurVal) Then
                    BrfOidCol.Add(BtrOid)
                  End If
                End If
              Next AttOid
            End If
          End If
        Next BtrOid
        ' Do the adding 
        CurGrp.Append(BrfOidCol)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Describes the point names of a group as range text through RangeString, for example "1-3,5,A";
  ''' an unknown or empty group gives an empty string.
  ''' </summary>
  Public Function GroupRange(ByVal GrpNam As String) As String
    Dim RetStr As String = ""
    ' Get all point numbers out of the group 
    If GrpNam = "_All Points" Then
      ' Locals  
      Dim LstStr As New List(Of String)
      ' Always make sure that you pick only BlockRefs that are Points !!! 
      Dim TypLst As New List(Of TypedValue)
      TypLst.Add(New TypedValue(0, "INSERT"))
      Dim BlkFlt As New SelectionFilter(TypLst.ToArray)
      ' Selection 
      Dim SelRet As PromptSelectionResult = ActEdt.SelectAll(BlkFlt)
      If SelRet.Status = PromptStatus.OK Then
        ' Locals 
        Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
        For Each BtrOid As ObjectId In SelRet.Value.GetObjectIds
          Dim BtrEnt As Entity = BtrOid.GetObject(OpenMode.ForRead)
          If TypeOf BtrEnt Is BlockReference Then
            Dim BlkFnd As Boolean = False
            Dim PntBlk As BlockReference = BtrEnt
            For Each AttOid As ObjectId In PntBlk.AttributeCollection
              Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
              If PntAttNam.Contains(AttRef.Tag) Then
                BlkFnd = True : Exit For
              End If
            Next AttOid
            If BlkFnd Then
              LstStr.Add(Block2Survey(PntBlk).Point)
            End If
          End If
        Next BtrOid
        If LstStr.Count > 0 Then
          RetStr = RangeString(LstStr)
        End If
      End If
    Else
      Dim DbsTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
      Dim ActDbs As Database = IcSup.DocumentManager.MdiActiveDocument.Database
      Dim DicGrp As DBDictionary = DbsTrn.GetObject(ActDbs.GroupDictionaryId, OpenMode.ForRead)
      '
      Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
      Dim SvyGrpNam As String = "DSPG_" & GrpNam
      If DicGrp.Contains(SvyGrpNam) Then
        Dim CurGrp As Group = DbsTrn.GetObject(DicGrp.Item(SvyGrpNam), OpenMode.ForRead)
        Dim SvyOids() As ObjectId = CurGrp.GetAllEntityIds
        If SvyOids.Length > 0 Then
          '
          Dim PntStr As New List(Of String)
          For Each BrfOid As ObjectId In SvyOids
            Dim BrfEnt As Entity = DbsTrn.GetObject(BrfOid, OpenMode.ForRead)
            If TypeOf BrfEnt Is BlockReference Then
              Dim PntBlk As BlockReference = BrfEnt
              If PntBlk.AttributeCollection.Count > 0 Then
                Dim AttColl As AttributeCollection = PntBlk.AttributeCollection
                For Each AttOid As ObjectId In AttColl
                  Dim AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForWrite)
                  If PntAttNam.Contains(AttRef.Tag) Then
                    PntStr.Add(AttRef.TextString)
                  End If
                Next AttOid
              End If
            End If
          Next BrfOid
          If PntStr.Count > 0 Then
            RetStr = RangeString(PntStr)
          End If
        End If
      End If
    End If
    Return RetStr
  End Function

  ''' <summary>
  ''' Renames a point group by setting its Name to the new prefixed name; returns False when the old
  ''' group is missing or the new name is taken.
  ''' </summary>
  Public Function GroupRename(ByVal OldNam As String, ByVal NewNam As String) As Boolean
    Dim RetBol As Boolean = False
    ' The prefix must be added because Drawing1.dwg already contain a group named 'X'
    Dim OldGrpNam As String = "DSPG_" & OldNam
    Dim NewGrpNam As String = "DSPG_" & NewNam
    '
    Dim DbsTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.TopTransaction
    Dim DicGrp As DBDictionary = DbsTrn.GetObject(SupExtDatabase.ActDbs().GroupDictionaryId, OpenMode.ForWrite)
    If DicGrp.Contains(OldGrpNam) AndAlso Not DicGrp.Contains(NewGrpNam) Then
      DirectCast(DbsTrn.GetObject(DicGrp.Item(OldGrpNam), OpenMode.ForWrite), Group).Name = NewGrpNam
      RetBol = True
    End If
    Return RetBol
  End Function

  ' Range String Operations 
  Public Function RangeString(ByVal PntLst As List(Of SurveyPoint)) As String
    ' Builds range text from points: numeric names are sorted and collapsed into runs, then the
    ' other names are sorted and appended. Names 3, 4, 5, 9, "B" and "A" give "3-5,9,A,B".
    Dim RetStr As String = ""
    If PntLst IsNot Nothing Then
      Dim NumLst As New List(Of Integer)
      Dim TxtLst As New List(Of String)
      For Each SvyPnt As SurveyPoint In PntLst
        ' CUInt rounds a fractional name, so "2.5" becomes 2, and a negative name raises an
        ' overflow error.
        If IsNumeric(SvyPnt.Point) Then
          NumLst.Add(CUInt(SvyPnt.Point))
        Else
          TxtLst.Add(SvyPnt.Point)
        End If
      Next SvyPnt
      '
      NumLst.Sort()
      Dim Rng As Boolean = False
      Dim NewVal As String = ""
      Dim OldVal As String = ""
      ' A run stays open while each value is one more than the previous one; when it breaks, the
      ' run's end is written before the new value.
      For Idx As Integer = 0 To NumLst.Count - 1
        NewVal = NumLst(Idx)
        If GenStrings.IsValid(OldVal) Then
          If CInt(NewVal) = CInt(OldVal) + 1 Then
            Rng = True
          Else
            If Rng Then RetStr &= "-" & OldVal
            RetStr &= "," & NewVal
            Rng = False
          End If
        End If
        OldVal = NewVal
        If RetStr = "" Then RetStr = NewVal
      Next Idx
      ' A run still open at the end gets its last value appended here.
      If Rng Then RetStr &= "-" & OldVal
      '
      If TxtLst.Count > 0 Then
        TxtLst.Sort()
        For Each Val As String In TxtLst
          RetStr &= IIf(RetStr.Length > 0, ",", "")
          RetStr &= Val
        Next Val
      End If
    End If
    Return RetStr
  End Function

  ''' <summary>
  ''' Produces the same range text for name strings after SortNumericAlpha; runs form only between
  ''' consecutive numeric names, so "1", "2", "3" and "5" give "1-3,5".
  ''' </summary>
  Public Function RangeString(ByVal PntLst As List(Of String)) As String
    Dim RetStr As String = ""
    Dim OldVal As String = ""
    Dim Rng As Boolean = False
    ' Validation 
    SortNumericAlpha(PntLst)

    For Each Val As String In PntLst
      If GenStrings.IsValid(OldVal) Then
        ' Both are Numeric 
        If IsNumeric(OldVal) AndAlso IsNumeric(Val) Then
          If GenStrings.ToInteger(Val) = GenStrings.ToInteger(OldVal) + 1 Then
            Rng = True
          Else
            If Rng Then RetStr &= "-" & OldVal
            RetStr &= "," & Val
            Rng = False
          End If
        Else
          ' A non-numeric name on either side is written on its own, and Rng is reset.
          RetStr &= "," & Val
          Rng = False
        End If
      End If
      OldVal = Val
      If RetStr = "" Then RetStr = Val
    Next Val
    If Rng Then RetStr &= "-" & OldVal
    Return RetStr
  End Function

  ''' <summary>
  ''' Sorts the caller's list in place, then collapses it into runs: 1, 2, 3, 5, 7, 8 give
  ''' "1-3,5,7-8". A duplicate breaks a run, because only a step of exactly one extends it.
  ''' </summary>
  Public Function RangeString(ByVal PntLst As List(Of Integer)) As String
    ' Locals  
    Dim RetStr As String = ""
    ' An OldVal of -1 marks that no value has been seen yet.
    Dim OldVal As Integer = -1
    Dim Rng As Boolean = False
    ' Validation 
    PntLst.Sort()
    '
    For Each Val As Integer In PntLst
      If OldVal > -1 Then
        If Val = OldVal + 1 Then
          Rng = True
        Else
          If Rng Then RetStr &= "-" & CStr(OldVal)
          RetStr &= "," & CStr(Val)
          Rng = False
        End If
      End If
      OldVal = Val
      If RetStr = "" Then RetStr = CStr(Val)
    Next Val
    If Rng Then RetStr &= "-" & CStr(OldVal)
    Return RetStr
  End Function

  ''' <summary>
  ''' Expands range text into single names: "1-3,7,A" gives "1", "2", "3", "7" and "A", without
  ''' duplicates and sorted by SortNumericAlpha.
  ''' </summary>
  Public Function RangeList(ByVal RngStr As String) As List(Of String)
    ' Validation 
    Dim RetLst As New List(Of String)
    If GenStrings.IsValid(RngStr) Then
      ' Locals 
      Dim TmpLst As New List(Of String)
      ' Initialization 
      Dim AryStr() As String = Split(RngStr, ",")
      ' Recognition 
      For Idx = 0 To UBound(AryStr)
        If InStr(AryStr(Idx), "-") Then
          Dim AryVal() As String = Split(AryStr(Idx), "-")
          ' Range bounds convert implicitly to Integer, so both sides must be whole numbers; only
          ' the first two parts of a piece such as "1-2-3" are used.
          Dim MinVal As Integer = AryVal(0)
          Dim MaxVal As Integer = AryVal(1)
          ' A bound of zero or below drops the piece, and a reversed range such as "5-3" adds
          ' nothing because the loop only counts upward.
          If MinVal > 0 And MaxVal > 0 Then
            For Num As Integer = MinVal To MaxVal
              Dim Val As String = CStr(Num)
              If Not TmpLst.Contains(Val) Then
                TmpLst.Add(Val)
              End If
            Next Num
          End If
        Else
          If Not TmpLst.Contains(AryStr(Idx)) Then
            TmpLst.Add(AryStr(Idx))
          End If
        End If
      Next Idx
      RetLst.AddRange(TmpLst.ToArray)
    End If
    ' Output 
    SortNumericAlpha(RetLst)
    Return RetLst
  End Function

  ' Graphics Name Dictionary
  Public Function Block2Survey(ByVal BlkRef As BlockReference) As SurveyPoint
    ' Locals 
    Dim RetPnt As New SurveyPoint
    ' Points Attributes Recognition  
    If BlkRef.AttributeCollection.Count > 0 Then
      ' A block without attributes returns a new SurveyPoint with default values. Northing,
      ' Easting and Elevation are the Y, X and Z of the insertion point, not the elevation
      ' attribute, and IsValid is set from a non-empty name.
      RetPnt.Northing = BlkRef.Position.Y
      RetPnt.Easting = BlkRef.Position.X
      RetPnt.Elevation = BlkRef.Position.Z
      RetPnt.ObjectId = BlkRef.ObjectId
      RetPnt.Layer = BlkRef.Layer
      Dim PntAttNam As New List(Of String)(MapDefault.PntAttNam.Split(","))
      Dim PntAttDes As New List(Of String)(MapDefault.PntAttDes.Split(","))
      Dim PntAttElv As New List(Of String)(MapDefault.PntAttElv.Split(","))
      For Each AttOid As ObjectId In BlkRef.AttributeCollection
        Using AttRef As AttributeReference = AttOid.GetObject(OpenMode.ForRead)
          ' When several attributes carry name or description tags, the last one read wins.
          If PntAttNam.Contains(AttRef.Tag) Then
            RetPnt.Point = AttRef.TextString
          ElseIf PntAttDes.Contains(AttRef.Tag) Then
            RetPnt.RawDescription = AttRef.TextString
          ElseIf PntAttElv.Contains(AttRef.Tag) Then
          End If
        End Using
      Next AttOid
      ' Extended Data 
      RetPnt.Extended = SupExtEntity.GetExtended(CType(BlkRef, Entity), "DSMW_XDATA")
      ' Validate 
      RetPnt.IsValid = RetPnt.Point.Length > 0
    End If
    Return RetPnt
  End Function


  ' Point Index 
  Public Function NameIndex(ByVal PntLst As List(Of SurveyPoint)) As SortedDictionary(Of String, Integer)
    ' Indexes a list by point name, with the list position as the value. Numeric names are padded
    ' to ten digits, so "57" becomes "0000000057" and the sorted keys keep numeric order among
    ' themselves. For a repeated name the first position is kept.
    Dim RetDic As New SortedDictionary(Of String, Integer)
    For Idx As Integer = 0 To PntLst.Count - 1
      Dim SvyPnt As SurveyPoint = PntLst(Idx)
      Dim KeyStr As String = ""
      If IsNumeric(SvyPnt.Point) Then
        KeyStr = Format(Val(SvyPnt.Point), "0000000000")
      Else
        KeyStr = SvyPnt.Point
      End If
      If Not RetDic.ContainsKey(KeyStr) Then RetDic.Add(KeyStr, Idx)
    Next Idx
    Return RetDic
  End Function

  ' Point Comparer 
  Public Function SvyPntComp(ByVal PntOne As SurveyPoint, ByVal PntTwo As SurveyPoint) As Integer
    ' Comparison for List.Sort: two numeric names compare by integer value, otherwise by VB string
    ' comparison, so "9" sorts before "10" while "9" and "A1" compare as text.
    Dim RetVal As Integer
    If IsNumeric(PntOne.Point) AndAlso IsNumeric(PntTwo.Point) Then
      RetVal = If(GenStrings.ToInteger(PntOne.Point) < GenStrings.ToInteger(PntTwo.Point), -1, 1)
    Else
      RetVal = If(PntOne.Point < PntTwo.Point, -1, 1)
    End If
    Return RetVal
  End Function

End Module
