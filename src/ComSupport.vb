' Module-level helpers for a CAD host that place imported or generated geometry into the active
' drawing and collect drawing-related values from the command line. The two drawing routines build
' entities in model space and reproject them when a source coordinate-system code differs,
' ignoring case, from the drawing's code read through Project.DwgCodeGet. DrawMapTile registers
' its objects with a transaction the caller has already opened, while DrawDataSet opens and
' commits its own. The prompt routines return a radian direction or a percent slope, and the
' remaining two functions map a filename extension to a data-type tag.
Imports IntelliCAD.ApplicationServices.Core.Application
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Module ComSupport

  ''' <summary>
  ''' Draw Map Identification Tile Boundary and Text
  ''' </summary>
  ''' <param name="BoxExt">Tile Extents</param>
  ''' <param name="BoxSys">Tile -> User Project</param>
  ''' <param name="ConStr">Tile Text, lines separated by vbCrLf</param>
  Public Function DrawMapTile(ByVal BoxExt As Extents3d, ByVal BoxSys As String, _
                              ByVal ConStr As String, _
                              Optional ByVal PlnWid As Double = 0) As List(Of ObjectId)

    Dim ObjLst As New List(Of ObjectId)
    Dim UseSys As String = Project.DwgCodeGet
    ' The caller must already have a transaction running; every new object is registered with it,
    ' so committing or aborting is left to the caller.
    Dim CurTrn As Transaction = ActDbs.TransactionManager.TopTransaction
    Dim CurSpc As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)

    ' The loop below reads indexes 0 to 3, so this list must hold at least four corners.
    Dim BoxLst As List(Of Point3d) = BoxExt.Points2D

    ' Reprojection runs only when both codes are valid and differ ignoring case. The extents and
    ' the corner list are both transformed: the extents drive elevation, text placement and text
    ' width, while the corners shape the outline.
    If GenStrings.IsValid(UseSys) And GenStrings.IsValid(BoxSys) Then
      If Not UseSys.ToUpper.Equals(BoxSys.ToUpper) Then
        BoxExt = Project.TransformExtents(BoxSys, UseSys, BoxExt)
        BoxLst = Project.TransformPoints(BoxSys, UseSys, BoxLst)
      End If
    End If

    Dim BoxPly As New Polyline(4)
    BoxPly.SetDatabaseDefaults()
    For InxInt As Integer = 0 To 3
      ' Each vertex is inserted at index 0, so the polyline holds the corners in reverse order;
      ' zero widths and zero bulge give straight segments.
      BoxPly.AddVertexAt(0, BoxLst(InxInt).To2D, 0, 0, 0)
    Next
    ' With a minimum Z of 10 and a maximum Z of 25, elevation is 25 and thickness is -15, so the
    ' extruded outline runs from the top down to the bottom of the extents.
    BoxPly.Elevation = BoxExt.MaxPoint.Z
    BoxPly.Thickness = -(BoxExt.MaxPoint.Z - BoxExt.MinPoint.Z)
    BoxPly.ConstantWidth = PlnWid
    BoxPly.Closed = True
    CurSpc.AppendEntity(BoxPly) : CurTrn.AddNewlyCreatedDBObject(BoxPly, True)
    ObjLst.Add(BoxPly.ObjectId)

    Dim ConTxt As New MText
    ConTxt.SetDatabaseDefaults()
    ConTxt.Attachment = AttachmentPoint.MiddleCenter
    ConTxt.Location = BoxExt.Center
    ' MText uses \P as its paragraph break, so each vbCrLf-separated line of the tile text becomes
    ' its own paragraph.
    ConTxt.Contents = ConStr.Replace(vbCrLf, "\P")

    ' The text is appended before it is measured so ActualWidth reflects its contents. The scale
    ' then makes the text 75% of the box width: for a box 1000 wide and text 200 wide, the scale
    ' is 1000 / 200 * 0.75 = 3.75.
    CurSpc.AppendEntity(ConTxt) : CurTrn.AddNewlyCreatedDBObject(ConTxt, True)
    Dim ConSca As Double = (BoxExt.MaxPoint.X - BoxExt.MinPoint.X) / ConTxt.ActualWidth * 0.75
    ' Scaling about the location keeps the middle-centre attachment on the box centre.
    ConTxt.TransformBy(Matrix3d.Scaling(ConSca, ConTxt.Location))
    ObjLst.Add(ConTxt.ObjectId)

    ' The outline and the text are bound into one anonymous group, keyed by
    ' GenDateTime.DateTimeKey, so they select together. The group is added to the dictionary and
    ' the transaction before Append is called.
    Dim CurGrp As DBDictionary = _
        ActDbs.GroupDictionaryId.GetObject(OpenMode.ForWrite)
    Using TilGrp = New Group
      CurGrp.SetAt(GenDateTime.DateTimeKey(Nothing), TilGrp)
      CurTrn.AddNewlyCreatedDBObject(TilGrp, True)
      TilGrp.Append(SupExtObjectId.ToCollection(ObjLst))
      TilGrp.SetAnonymous()
    End Using

    ' The returned list holds the outline id first and the text id second.
    Return ObjLst

  End Function

  ''' <summary>
  ''' Expects a "_ALLPTS_" table of X/Y/Z rows and a "_ALLPRJ_" table with one row per layer table,
  ''' giving TblNam, EpsCod and ShpTyp. Each layer table locates its coordinates in the shared point
  ''' list through _CRDBEG_ and _CRDEND_.
  ''' </summary>
  Public Sub DrawDataSet(ByVal DatSet As DataSet, ByVal LayLst As List(Of String), _
                         ByVal ImpExt As Boolean, Optional ByVal ZomExt As Boolean = True)

    Dim BgnDat As DateTime = Now
    EchoString(ActEdt, "DS> Drawing Geometry ... ", False)
    GenSystem.DoEvents()

    Dim AllExt As New Extents3d

    Dim AllPts As DataTable = DatSet.Tables("_ALLPTS_")
    Dim AllLst As New List(Of Point3d)
    ' The dummy origin at index 0 makes the stored coordinate indexes one-based: the first row of
    ' _ALLPTS_ is AllLst(1).
    AllLst.Add(New Point3d)
    For Each AllRow As DataRow In AllPts.Rows
      Dim AllLoc As New Point3d(AllRow("X"), AllRow("Y"), AllRow("Z"))
      AllLst.Add(AllLoc)
    Next

    Dim AllPrj As DataTable = DatSet.Tables("_ALLPRJ_")

    Dim ImpDbs As Database = DocumentManager.MdiActiveDocument.Database
    ' All layers are drawn inside this one transaction. If an exception occurs before Commit, the
    ' Using block disposes the transaction uncommitted and discards the whole import.
    Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
      Dim ActSpc As BlockTableRecord = ModelSpace(ImpDbs, OpenMode.ForWrite)

      Dim DwgSys As String = Project.DwgCodeGet
      For Each LayRow As DataRow In AllPrj.Rows
        Dim TotExt As New Extents3d
        Dim TblNam As String = LayRow("TblNam")
        Dim DrwObj As Boolean = True
        ' An empty LayLst draws every table. Otherwise only table names that match exactly, with
        ' case counting, are drawn.
        If LayLst.Count > 0 Then DrwObj = LayLst.Contains(TblNam)
        If DrwObj Then
          Dim LayEpg As String = LayRow("EpsCod")
          ' The layer's EPSG code is mapped to an alias so it can be compared with the drawing's
          ' code later.
          Dim SrcSys As String = Project.FindAliasFromEpsg(LayEpg)
          Dim AddLst As New List(Of ObjectId)

          Dim LayObj As ObjectId = LayerAdd(ImpDbs, TblNam, -1)

          Dim LocTbl As DataTable = DatSet.Tables(TblNam)

          ' Shape types other than Point, Polyline and Polygon draw nothing for that table,
          ' although the layer is still created.
          Select Case CStr(LayRow("ShpTyp"))

            Case "Point"
              For Each LocRow As DataRow In LocTbl.Rows
                ' Point rows use only _CRDBEG_, as a single index into AllLst.
                Dim CrdInx As Integer = LocRow("_CRDBEG_")
                Dim TmpLoc As Point3d = AllLst.Item(CrdInx)
                Dim PntObj As ObjectId = SupExtBlockRec.AddPoint(ActSpc, TmpLoc)
                Dim TmpPnt As DBPoint = PntObj.GetObject(OpenMode.ForWrite)
                TmpPnt.LayerId = LayObj
                ' Only columns whose names neither start nor end with an underscore are exported,
                ' and point rows skip null values. The data is stored under the application name
                ' "DSMW_XDATA".
                If ImpExt Then
                  Dim FldLst As New Dictionary(Of String, String)
                  For Each FldCol As DataColumn In LocTbl.Columns
                    Dim FldNam As String = FldCol.ColumnName
                    Dim FldIsf As Boolean = Not FldNam.StartsWith("_")
                    Dim FldIse As Boolean = Not FldNam.EndsWith("_")
                    Dim FldIsn As Boolean = Not IsDBNull(LocRow(FldNam))
                    If FldIsf And FldIse And FldIsn Then
                      FldLst.Add(FldNam, LocRow(FldNam))
                    End If
                  Next
                  SupExtEntity.SetExtended(TmpPnt, FldLst, "DSMW_XDATA")
                End If
                TotExt.AddPoint(TmpLoc)
                AddLst.Add(TmpPnt.ObjectId)
              Next

            Case "Polyline", "Polygon"
              For Each LocRow As DataRow In LocTbl.Rows
                Dim InxBeg As String = LocRow("_CRDBEG_").ToString
                Dim InxFin As String = LocRow("_CRDEND_").ToString
                ' Rows whose index fields are not numeric, such as null indexes that convert to an
                ' empty string, are skipped entirely.
                If IsNumeric(InxBeg) AndAlso IsNumeric(InxFin) Then
                  Dim PlyClo As Boolean = False
                  Dim CrdLst As New List(Of Point3d)
                  Dim IdxBeg As Integer = InxBeg
                  Dim IdxFin As Integer = InxFin
                  ' The range is inclusive: _CRDBEG_ 5 and _CRDEND_ 9 give the five vertices
                  ' AllLst(5) through AllLst(9).
                  For PntThs As Integer = IdxBeg To IdxFin
                    Dim Apt As Point3d = AllLst.Item(PntThs)
                    CrdLst.Add(Apt)
                  Next
                  ' A ring detected by IsClosed is rebuilt through Closed with a 1e-8 tolerance,
                  ' and the polyline gets its Closed flag set instead.
                  If CrdLst.IsClosed Then
                    CrdLst = CrdLst.Closed(False, 0.00000001)
                    PlyClo = True
                  End If
                  Dim PlyObj As Polyline = ActSpc.AddLwPolyline(CrdLst, Nothing)
                  PlyObj.LayerId = LayObj
                  PlyObj.Closed = PlyClo
                  '==========================================================
                  If ImpExt Then
                    Dim FldLst As New Dictionary(Of String, String)
                    For Each FldCol As DataColumn In LocTbl.Columns
                      Dim FldNam As String = FldCol.ColumnName
                      Dim FldIsf As Boolean = Not FldNam.StartsWith("_")
                      Dim FldIse As Boolean = Not FldNam.EndsWith("_")
                      If FldIsf And FldIse Then
                        Dim FldLin As String = FldNam
                        Dim FldVal As String = ""
                        Dim FldIsn As Boolean = Not IsDBNull(LocRow(FldNam))
                        If FldIsn Then FldVal = LocRow(FldNam)
                        FldLst.Add(FldLin, FldVal)
                      End If
                    Next
                    SupExtEntity.SetExtended(PlyObj, FldLst, "DSMW_XDATA")
                  End If
                  '==========================================================
                  TotExt.AddExtents(PlyObj.GeometricExtents)
                  AddLst.Add(PlyObj.ObjectId)
                End If
              Next

          End Select

          ' Entities are first drawn in source coordinates and then transformed together in a
          ' single pass, so the extents gathered above are also in source coordinates until the
          ' transform.
          If GenStrings.IsValid(DwgSys) AndAlso GenStrings.IsValid(SrcSys) AndAlso _
              Not SrcSys.ToUpper = DwgSys.ToUpper Then
            Using TrnSys As New ProjectX(SrcSys, DwgSys)
              TrnSys.TransformObjects(AddLst)
              TrnSys.TransformExtents(TotExt)
            End Using
          End If

          ' AllExt accumulates the extents of every drawn layer and feeds the zoom below.
          AllExt.AddExtents(TotExt)

        End If
      Next

      If ZomExt Then ZoomWindow(ActEdt, AllExt.MinPoint, AllExt.MaxPoint, 0.05)

      SetStatus(ActEdt, "Committing Transaction")
      GenSystem.DoEvents()
      ActTrn.Commit()
      SetStatus(ActEdt, "")
      GenSystem.DoEvents()

    End Using

    ' The elapsed time is printed with four decimals, for example "1.2345 Seconds".
    EchoString(ActEdt, "DS> Drawing Geometry ... " & Now.Subtract(BgnDat).TotalSeconds.ToString("0.0000 Seconds"), True)
    GenSystem.DoEvents()

  End Sub

  ''' <summary>
  ''' Get Bearing or Azimuth from specific object or transform
  ''' </summary>
  Public Function GetDirection(ByVal CurEdt As Editor, ByVal PmtStr As String, _
                               Optional ByVal KeyStr As String = "AngOpt") As Double

    ' NaN is returned when the keyword prompt or any follow-up prompt is cancelled, so callers
    ' should test it with Double.IsNaN.
    Dim DirAng As Double = Double.NaN

    Dim GetOpt As New PromptKeywordOptions(vbCrLf & "DS> " & PmtStr & ":")
    GetOpt.Keywords.Add("Azimuth")
    GetOpt.Keywords.Add("Bearing")
    GetOpt.Keywords.Add("Insert")
    GetOpt.Keywords.Add("Line")
    GetOpt.Keywords.Add("North")
    GetOpt.Keywords.Add("Points")
    ' The default keyword is read from the registry value named by KeyStr, falling back to
    ' "Insert". The choice is written back after selection, so the next call offers the last
    ' method used.
    GetOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "AppGenSet", KeyStr, "Insert")
    Dim GetRes As PromptResult = ActEdt.GetKeywords(GetOpt)

    If GetRes.Status = PromptStatus.OK Or GetRes.Status = PromptStatus.Keyword Then

      Select Case GetRes.StringResult
        Case "Azimuth"
          Dim GetAzm As New PromptStringOptions(vbCrLf & "DS> Azimuth (DDD.MMSS):")
          Dim AziRes As PromptResult = ActEdt.GetString(GetAzm)
          ' The DDD.MMSS text is converted to decimal degrees and then to a math angle.
          If AziRes.Status = PromptStatus.OK Then DirAng = GenMath.Azimuth2Math(GenConvert.Dms2DD(AziRes.StringResult))
        Case "Bearing"
          Dim GetBrg As New PromptStringOptions(vbCrLf & "DS> Bearing (QDD.MMSS):")
          Dim BrgRes As PromptResult = ActEdt.GetString(GetBrg)
          ' A quadrant bearing is first turned into an azimuth, then into a math angle.
          If BrgRes.Status = PromptStatus.OK Then DirAng = GenMath.Azimuth2Math(GenConvert.BrgQua2Az(BrgRes.StringResult))
        Case "Insert"
          Dim Getnrt As New PromptEntityOptions(vbCrLf & "DS> Pick North Arrow:")
          Getnrt.SetRejectMessage("Selection Error !!!")
          Getnrt.AddAllowedClass(GetType(BlockReference), True)
          Getnrt.AllowNone = False
          Dim Seldir As PromptEntityResult = ActEdt.GetEntity(Getnrt)
          If Seldir.Status = PromptStatus.OK Then
            Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
              Dim BlkRef As BlockReference = Seldir.ObjectId.GetObject(OpenMode.ForRead)
              ' The block rotation is already a drawing angle in radians, so it is used without
              ' conversion.
              DirAng = BlkRef.Rotation
              ActTrn.Commit()
            End Using
          End If
        Case "Line"
          Dim Getlin As New PromptEntityOptions(vbLf & "DS> Select Linear Segment:")
          Getlin.SetRejectMessage(vbLf & "DS> Selection Error !")
          Dim Selseg As PromptEntityResult = ActEdt.GetEntity(Getlin)
          If Selseg.Status = PromptStatus.OK Then
            ' The pick is snapped to the nearest point on the segment, and that point is used to
            ' find both the midpoint and an endpoint. The direction runs from the midpoint toward
            ' whichever end the endpoint snap returns.
            Dim Nerpnt As Point3d = GetOsnap(ActEdt, Selseg.PickedPoint, "_nea", True)
            Dim Midpnt As Point3d = GetOsnap(ActEdt, Nerpnt, "_mid", True)
            Dim Endpnt As Point3d = GetOsnap(ActEdt, Nerpnt, "_end", True)
            DirAng = AngleMath(Midpnt, Endpnt)
          End If
        Case "North"
          ' A value of π/2 is the math angle of the positive Y axis.
          DirAng = GenDouble.DivideBy(Math.PI, 2)
        Case "Points"
          Using ActTrn As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim FirPnt As Points.PickPoint = Points.SelectPoint("DS> First Point:", New Point3d)
            If FirPnt.ValPik Then
              ' The second pick uses the first point as its base, and the angle runs from the
              ' first point to the second.
              Dim SecPnt As Points.PickPoint = Points.SelectPoint("DS> Second Point:", FirPnt.PntLoc)
              If SecPnt.ValPik Then
                DirAng = AngleMath(FirPnt.PntLoc, SecPnt.PntLoc)
              End If
            End If
            ActTrn.Commit()
          End Using
      End Select

      ' The keyword is saved even when its follow-up prompt was cancelled and DirAng is still NaN.
      GenRegistry.RegPutValue("MapWorks", "AppGenSet", KeyStr, GetRes.StringResult)
      EchoString(ActEdt, String.Format("DS> Direction [{0}r], AZI:[{1}], BRG:[{2}]", _
                                      DirAng.ToString("N6"), _
                                      GenFormat.FmtDmsAng(GenMath.Math2Azimuth(DirAng), 0), _
                                      GenFormat.FmtBearing(GenMath.Math2Azimuth(DirAng), 0, 0)), True)

    End If

    Return DirAng

  End Function

  ''' <summary>
  ''' Get Slope Value in %
  ''' </summary>
  ''' <param name="PmtStr">Prompt String</param>
  ''' <returns>Valid Slope Given Flag</returns>
  Public Function GetSlope(ByVal CurEdt As Editor, ByVal PmtStr As String, ByRef SlpVal As Double) As Boolean

    Dim VldSlp As Boolean = False
    Dim PmtVar As String = ""
    ' The prompt shows the current slope in three forms. With SlpVal 50: atan(0.5) ≈ 26.565°, then
    ' 50%, then 1/50*100 = 2, displayed as "2:1", which is horizontal to vertical.
    PmtVar &= GenDouble.ToDegrees(Math.Atan(GenDouble.DivideBy(SlpVal, 100))).ToString & "°, "
    PmtVar &= SlpVal.ToString & "%, "
    PmtVar &= GenDouble.MultiplyBy(GenDouble.DivideBy(1, SlpVal), 100).ToString & ":1"
    Dim SrvOpt As New PromptStringOptions(vbCrLf & "DS> " & PmtStr & " (" & PmtVar & "):")

    SrvOpt.DefaultValue = SlpVal.ToString
    ' Pressing Enter keeps the current slope.
    SrvOpt.UseDefaultValue = True
    Dim SrvRes As PromptResult = ActEdt.GetString(SrvOpt)
    If SrvRes.Status = PromptStatus.OK Then
      ' Checks run in order: degree sign, then colon, then percent, and a bare number is taken as
      ' a percent. For example, "10°" gives tan(10°)*100 ≈ 17.63.
      If SrvRes.StringResult.Contains("°") Then
        SlpVal = Math.Tan(GenMath.Deg2Rad(GenStrings.ToDouble(SrvRes.StringResult.Replace("°", "")))) * 100
      ElseIf SrvRes.StringResult.Contains(":") Then
        Dim SrvLst As New List(Of String)(SrvRes.StringResult.Split(":"c))
        ' A ratio "a:b" gives b / a * 100, so "2:1" yields 50, matching the ratio shown in the
        ' prompt.
        SlpVal = GenStrings.ToDouble(SrvLst(1)) / GenStrings.ToDouble(SrvLst(0)) * 100
      ElseIf SrvRes.StringResult.Contains("%") Then
        SlpVal = GenStrings.ToDouble(SrvRes.StringResult.Replace("%", ""))
      Else
        SlpVal = GenStrings.ToDouble(SrvRes.StringResult)
      End If
      ' The result is reported valid whenever the prompt returns OK, whatever the text parsed to.
      VldSlp = True
    End If

    Return VldSlp

  End Function

  ''' <summary>
  ''' Returns "CLD", "GRD" or "TIN", or an empty string if no filter matches. Cloud filters are
  ''' tested first, then grid, then TIN, so the first list containing the extension wins.
  ''' </summary>
  Public Function ImportType(ByVal FilNam As String) As String

    Dim RetDat As String = ""
    Dim FilExt As String = IO.Path.GetExtension(FilNam).ToUpper
    If GenSystem.ExtContains(CloudSupport.CldImportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "CLD"
    ElseIf GenSystem.ExtContains(GridSupport.GrdImportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "GRD"
    ElseIf GenSystem.ExtContains(TinSupport.TinImportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "TIN"
    End If
    Return RetDat

  End Function

  ''' <summary>
  ''' Uses the same precedence as ImportType, but tests the export filter lists.
  ''' </summary>
  Public Function ExportType(ByVal FilNam As String) As String

    Dim RetDat As String = ""
    Dim FilExt As String = IO.Path.GetExtension(FilNam).ToUpper
    If GenSystem.ExtContains(CloudSupport.CldExportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "CLD"
    ElseIf GenSystem.ExtContains(GridSupport.GrdExportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "GRD"
    ElseIf GenSystem.ExtContains(TinSupport.TinExportFilters, IO.Path.GetExtension(FilNam)) Then
      RetDat = "TIN"
    End If
    Return RetDat

  End Function

End Module
