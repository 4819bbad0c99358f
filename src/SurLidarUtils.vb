Imports DotNetSupp
Imports IntelliCAD.EditorInput
Imports Teigha.DatabaseServices
Imports Teigha.Geometry

''' <summary>
''' The lidar commands (SurLid*). Lidar files are read point by point with LidarReader and
''' written through CloudFile, whose own LAS writer needs no outside tool; a *.laz target
''' cannot be packed that way, so it is reported as an error. Settings persist in the registry
''' under the command's name.
''' </summary>
Public Module SurLidarUtils
  '
  Private Const LidFlt As String = "All Supported Formats|*.las;*.laz|Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz"
  Private Const LidOut As String = "Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz"
  '
#Region "Commands"
  ''' <summary>
  ''' SurLidPad: outlines building points (class 6). Points are gathered in square cells, touching
  ''' cells (eight neighbours) form one building, and each building of three or more points gets
  ''' a closed convex outline at its lowest point's elevation on layer LIDAR-PADS.
  ''' </summary>
  Public Sub BuildingPads()
    ' Each command asks for its source file first; LidarOpen returns an empty string when the
    ' dialog is cancelled, and the command stops there before any other prompt.
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    ' AskDistance returns -1 on cancel and rejects negative entries, so this test stops on a
    ' cancel and also on a zero cell size, which CellKey would otherwise divide by.
    Dim CelSiz As Double = AskDistance("SurLidPad", "CelSiz", "DS> Cell Size:", 1.0)
    If CelSiz <= 0.0 Then Exit Sub
    ' The whole file is read before filtering, and only class 6 records are kept as plain points,
    ' so their colour and intensity play no further part here.
    Dim BldLst As List(Of Point3d) = LidarRead(SrcFil).Where(Function(LidRec) LidRec.C = 6).Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, LidRec.Z)).ToList
    If BldLst.Count = 0 Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Building (Class 6) Points in File", True)
      Exit Sub
    End If
    ' Building points are bucketed by CellKey, so every point of a cell shares one list; with a
    ' cell size of 1.0 a point at (10.4, -0.2) goes to cell (10, -1).
    Dim CelDic As New Dictionary(Of Tuple(Of Long, Long), List(Of Point3d))
    For Each BldPnt As Point3d In BldLst
      Dim CelKey As Tuple(Of Long, Long) = CellKey(BldPnt.X, BldPnt.Y, CelSiz)
      If Not CelDic.ContainsKey(CelKey) Then CelDic.Add(CelKey, New List(Of Point3d))
      CelDic(CelKey).Add(BldPnt)
    Next
    Dim PadCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim SpcRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
      Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), "LIDAR-PADS")
      ' UsdCel holds every cell already given to a building, so each occupied cell ends up in
      ' exactly one pad.
      Dim UsdCel As New HashSet(Of Tuple(Of Long, Long))
      For Each CelKey As Tuple(Of Long, Long) In CelDic.Keys
        If UsdCel.Contains(CelKey) Then Continue For
        ' Flood fill over occupied neighbour cells collects one building.
        Dim PadPts As New List(Of Point3d)
        Dim CelStk As New Stack(Of Tuple(Of Long, Long))
        ' The seed cell is marked as used as soon as it is pushed, as its neighbours are below, so
        ' no cell can enter the stack twice.
        CelStk.Push(CelKey) : UsdCel.Add(CelKey)
        Do While CelStk.Count > 0
          Dim CurKey As Tuple(Of Long, Long) = CelStk.Pop
          PadPts.AddRange(CelDic(CurKey))
          ' The 3 by 3 offsets include the cell itself, which is already marked as used and so is
          ' skipped; the other eight make diagonal contact enough to join two cells.
          For ColOfs As Long = -1 To 1
            For RowOfs As Long = -1 To 1
              Dim NbrKey As Tuple(Of Long, Long) = Tuple.Create(CurKey.Item1 + ColOfs, CurKey.Item2 + RowOfs)
              If CelDic.ContainsKey(NbrKey) AndAlso Not UsdCel.Contains(NbrKey) Then
                UsdCel.Add(NbrKey) : CelStk.Push(NbrKey)
              End If
            Next
          Next
        Loop
        ' PurgeDups runs on the gathered list before the three point test below, so that test sees
        ' the list as this call leaves it.
        SupExtPoint3d.PurgeDups(PadPts, False)
        If PadPts.Count < 3 Then Continue For
        ' The outline sits at the lowest Z of the building's points; points at 12.1, 15.8 and 14.0
        ' give a pad at 12.1.
        Dim PadElv As Double = PadPts.Min(Function(PadPnt) PadPnt.Z)
        ' The hull is built from the plan positions, and every hull vertex is then flattened to
        ' the pad elevation.
        Dim HulPts As List(Of Point3d) = SupExtPoint3d.HullGraham(PadPts).Select(Function(HulPnt) New Point3d(HulPnt.X, HulPnt.Y, PadElv)).ToList
        If HulPts.Count < 3 Then Continue For
        ' The vertex list is closed by repeating the first hull point unless the hull already ends
        ' on it, so the polyline helper always receives a ring.
        If Not HulPts(0).Equals(HulPts(HulPts.Count - 1)) Then HulPts.Add(HulPts(0))
        ' AddLwPolyline may return Nothing; only the pads it returns get the layer and are
        ' counted.
        Dim PadPln As Polyline = SupExtBlockRec.AddLwPolyline(SpcRec, HulPts)
        If PadPln IsNot Nothing Then
          PadPln.LayerId = LayOid
          PadCnt += 1
        End If
      Next
      ' A single commit after the loop adds the layer and all pads together; leaving the block
      ' without it leaves none of them in the drawing.
      ActTrn.Commit()
    End Using
    ' The point total is the number of class 6 records read, taken before any duplicates were
    ' removed.
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Building Pads Drawn: (" & PadCnt & ") from (" & BldLst.Count & ") Building Points", True)
  End Sub
  '
  ''' <summary>
  ''' SurLidGnd: classifies ground. Points fall in square cells; a cell is ground when its lowest
  ''' point rises no more than the slope allows above the lowest of its neighbours, and within a
  ''' ground cell every point up to the height tolerance above that lowest point becomes class 2.
  ''' Points that were class 2 and fail become class 1; other classes are kept.
  ''' </summary>
  Public Sub ClassGround()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    ' The cell size is both the grid of the ground test and the run length used by the slope limit
    ' below.
    Dim CelSiz As Double = AskDistance("SurLidGnd", "CelSiz", "DS> Cell Size:", 5.0)
    If CelSiz <= 0.0 Then Exit Sub
    Dim HgtTol As Double = AskDistance("SurLidGnd", "HgtTol", "DS> Height Tolerance:", 0.25)
    ' A zero tolerance is allowed, and then only points at exactly their cell's lowest Z become
    ' ground; only a cancel gives a negative value.
    If HgtTol < 0.0 Then Exit Sub
    Dim SlpMax As Double = AskDouble("SurLidGnd", "SlpMax", "DS> Maximum Slope (%):", 30.0)
    ' A zero slope is allowed, and then any cell whose lowest point is above the lowest point of
    ' an occupied neighbour fails.
    If SlpMax < 0.0 Then Exit Sub
    ' The output name is asked before the file is read, so a cancel at the save dialog costs no
    ' reading time.
    Dim TarFil As String = LidarSave("Classified Lidar File", SrcFil, "-Gnd")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    If LidLst.Count = 0 Then Exit Sub
    ' CelMin keeps the lowest Z seen in each occupied cell, and both passes below compare against
    ' it.
    Dim CelMin As New Dictionary(Of Tuple(Of Long, Long), Double)
    For Each LidRec As CloudSupport.CloudPoint In LidLst
      Dim CelKey As Tuple(Of Long, Long) = CellKey(LidRec.X, LidRec.Y, CelSiz)
      If CelMin.ContainsKey(CelKey) Then
        CelMin(CelKey) = Math.Min(CelMin(CelKey), LidRec.Z)
      Else
        CelMin.Add(CelKey, LidRec.Z)
      End If
    Next
    Dim GndCel As New HashSet(Of Tuple(Of Long, Long))
    ' A cell stays ground until one occupied neighbour shows too steep a rise up to it.
    For Each CelKvp As KeyValuePair(Of Tuple(Of Long, Long), Double) In CelMin
      Dim CelGnd As Boolean = True
      For ColOfs As Long = -1 To 1
        For RowOfs As Long = -1 To 1
          Dim NbrKey As Tuple(Of Long, Long) = Tuple.Create(CelKvp.Key.Item1 + ColOfs, CelKvp.Key.Item2 + RowOfs)
          ' Empty neighbour cells are skipped, so a cell with no occupied neighbours at all counts
          ' as ground.
          If (ColOfs <> 0 OrElse RowOfs <> 0) AndAlso CelMin.ContainsKey(NbrKey) Then
            ' The run is one cell size for the four edge neighbours and the cell size times the
            ' square root of 2 for the four diagonal ones.
            Dim NbrDis As Double = CelSiz * Math.Sqrt(ColOfs * ColOfs + RowOfs * RowOfs)
            ' Only a rise above a neighbour is tested; with cell size 5 and slope 30 the allowance
            ' is 1.5 to an edge neighbour and about 2.12 to a diagonal one, so a rise of 2.0 from
            ' an edge neighbour fails.
            If CelKvp.Value - CelMin(NbrKey) > NbrDis * SlpMax / 100.0 Then CelGnd = False
          End If
        Next
      Next
      If CelGnd Then GndCel.Add(CelKvp.Key)
    Next
    Dim GndCnt As Integer = 0
    For LidInd As Integer = 0 To LidLst.Count - 1
      Dim LidRec As CloudSupport.CloudPoint = LidLst(LidInd)
      Dim CelKey As Tuple(Of Long, Long) = CellKey(LidRec.X, LidRec.Y, CelSiz)
      ' With a tolerance of 0.25 and a cell minimum of 100.00, a point at 100.20 becomes class 2
      ' and a point at 100.30 does not.
      If GndCel.Contains(CelKey) AndAlso LidRec.Z - CelMin(CelKey) <= HgtTol Then
        LidRec.C = 2
        GndCnt += 1
      ElseIf LidRec.C = 2 Then
        LidRec.C = 1
      End If
      ' The changed record is stored back at its index so that LidarWrite sees the new class.
      LidLst(LidInd) = LidRec
    Next
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Ground Points: (" & GndCnt & ") of (" & LidLst.Count & ")", True)
    ' The file is written after the count is echoed; LidarWrite reports its own result.
    LidarWrite(TarFil, LidLst)
  End Sub
  '
  ''' <summary>
  ''' SurLidCol: colours the points lying on a georeferenced image in the drawing with the colour
  ''' of the pixel under each; points off the image keep their colour.
  ''' </summary>
  Public Sub ColorByImage()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    ' Only raster images can be picked, and the image must already be placed in the drawing.
    Dim EntOpt As New PromptEntityOptions(vbLf & "DS> Select Image:")
    EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    EntOpt.AddAllowedClass(GetType(RasterImage), True)
    Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)
    ' A cancelled or failed pick stops the command before the save dialog opens.
    If EntRes.Status <> PromptStatus.OK Then Exit Sub
    Dim TarFil As String = LidarSave("Coloured Lidar File", SrcFil, "-Col")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    If LidLst.Count = 0 Then Exit Sub
    Dim ColCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      ' The image stays open for reading while its pixels are sampled; nothing in the drawing is
      ' changed, and the commit only ends the transaction.
      Dim ImgRef As RasterImage = CType(EntRes.ObjectId.GetObject(OpenMode.ForRead), RasterImage)
      ' The image corners in drawing space bound the points that may take a colour.
      Dim ImgCor As List(Of Point3d) = SupExtRasterRef.Corners(ImgRef)
      ' Only the plan position matters for the pixel lookup, so Z is set to zero.
      Dim PntLst As List(Of Point3d) = LidLst.Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, 0.0)).ToList
      ' PixelCoords returns one pixel position for each point, in the same order, so an index into
      ' PxlLst matches the same index in LidLst.
      Dim PxlLst As List(Of System.Drawing.Point) = SupExtRasterRef.PixelCoords(ImgRef, PntLst)
      ' The bitmap is loaded from the image's own file and is disposed at the end of this block,
      ' before the file is written.
      Using ImgBmp As System.Drawing.Bitmap = GenImage.LoadByStream(SupExtRasterRef.ImageFile(ImgRef))
        For LidInd As Integer = 0 To LidLst.Count - 1
          Dim PxlPnt As System.Drawing.Point = PxlLst(LidInd)
          ' A point must lie inside the image outline and also land on a valid pixel; with a width
          ' of 1000, pixel X must be 0 to 999, since GetPixel accepts nothing outside the bitmap.
          If SupExtPoint3d.Encloses(ImgCor, PntLst(LidInd)) AndAlso PxlPnt.X >= 0 AndAlso PxlPnt.Y >= 0 AndAlso PxlPnt.X < ImgBmp.Width AndAlso PxlPnt.Y < ImgBmp.Height Then
            Dim PxlCol As System.Drawing.Color = ImgBmp.GetPixel(PxlPnt.X, PxlPnt.Y)
            Dim LidRec As CloudSupport.CloudPoint = LidLst(LidInd)
            ' Only the red, green and blue values are replaced; class, intensity and position are
            ' kept.
            LidRec.R = PxlCol.R : LidRec.G = PxlCol.G : LidRec.B = PxlCol.B
            LidLst(LidInd) = LidRec
            ColCnt += 1
          End If
        Next
      End Using
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Coloured: (" & ColCnt & ") of (" & LidLst.Count & ")", True)
    LidarWrite(TarFil, LidLst)
  End Sub
  '
  ''' <summary>
  ''' SurLidCom: writes the points of several lidar files into one.
  ''' </summary>
  Public Sub CombineFiles()
    Dim SrcLst As List(Of String) = LidarOpenMany("Select Lidar Files")
    If SrcLst.Count = 0 Then Exit Sub
    ' The output name is suggested from the first file picked, in that file's folder.
    Dim TarFil As String = LidarSave("Combined Lidar File", SrcLst(0), "-Com")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As New List(Of CloudSupport.CloudPoint)
    For Each SrcFil As String In SrcLst
      ' Points are appended in the order the files were picked, and all of them are held in memory
      ' before writing.
      LidLst.AddRange(LidarRead(SrcFil))
    Next
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Combined (" & LidLst.Count & ") Points from (" & SrcLst.Count & ") Files", True)
    LidarWrite(TarFil, LidLst)
  End Sub
  '
  ''' <summary>
  ''' SurLidCnv: converts point cloud files of any format CloudFile reads to one it writes, each
  ''' beside its source with the new extension. A file already in the target format is skipped.
  ''' </summary>
  Public Sub ConvertFiles()
    Dim SrcLst As New List(Of String)
    ' This dialog uses CloudSupport's import filters rather than LidFlt, so every format CloudFile
    ' reads is offered.
    Using OpnDlg As New System.Windows.Forms.OpenFileDialog
      OpnDlg.Title = "Select Point Cloud Files"
      OpnDlg.Filter = GenSystem.ExtFilters(CloudSupport.CldImportFilters())
      OpnDlg.Multiselect = True
      OpnDlg.InitialDirectory = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
      If OpnDlg.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
      SrcLst.AddRange(OpnDlg.FileNames)
    End Using
    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Target Format ")
    ' Keywords come from the export extensions, split on ";"; "*.LAS" becomes the keyword "Las",
    ' first letter upper case and the rest lower case.
    For Each ExtStr As String In GenSystem.ExtString(CloudSupport.CldExportFilters()).Split(";"c)
      Dim KeyStr As String = ExtStr.Replace("*.", "")
      KeyOpt.Keywords.Add(KeyStr.Substring(0, 1).ToUpper & KeyStr.Substring(1).ToLower)
    Next
    ' The last chosen format is the default, and "Las" is used the first time.
    KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "SurLidCnv", "TarFmt", "Las").ToString
    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
    If KeyRes.Status <> PromptStatus.OK Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", "SurLidCnv", "TarFmt", KeyRes.StringResult)
    ' The keyword maps back to an extension: "Las" gives ".las".
    Dim TarExt As String = "." & KeyRes.StringResult.ToLower
    Dim CnvCnt As Integer = 0
    For Each SrcFil As String In SrcLst
      ' Files already in the target format are skipped, with the case of the extension ignored.
      If IO.Path.GetExtension(SrcFil).ToLower = TarExt Then Continue For
      ' The output keeps the source folder and name, with only the extension changed.
      Dim TarFil As String = IO.Path.ChangeExtension(SrcFil, TarExt)
      Dim BegTim As Date = Now
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Converting [" & IO.Path.GetFileName(SrcFil) & "] ... ", False)
      GenSystem.DoEvents()
      Dim CnvRes As Boolean = False
      ' A fresh CloudFile is used for each source, so points from one file never reach the next
      ' output.
      Using CldFil As New CloudFile
        ' Lidar files are read with LidarReader, which takes every LAS point format and intensity.
        If {".las", ".laz"}.Contains(IO.Path.GetExtension(SrcFil).ToLower) Then
          CldFil.AddList(LidarRead(SrcFil))
        Else
          CldFil.Import(SrcFil, False)
        End If
        ' An empty import is never exported and is reported as an error below.
        If CldFil.Count > 0 Then CnvRes = CldFil.Export(TarFil)
      End Using
      If CnvRes Then
        CnvCnt += 1
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Converting [" & IO.Path.GetFileName(SrcFil) & "] ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
      Else
        SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Converting [" & IO.Path.GetFileName(SrcFil) & "] ... Error!", True)
      End If
    Next
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Files Converted: (" & CnvCnt & ")", True)
  End Sub
  '
  ''' <summary>
  ''' SurLidCrp: keeps the points inside a selected closed polyline.
  ''' </summary>
  Public Sub CropBoundary()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    ' SelectBoundary returns an empty list on a cancel or an open polyline, so this single test
    ' covers both cases and a degenerate boundary.
    Dim BndPts As List(Of Point3d) = SelectBoundary()
    If BndPts.Count < 3 Then Exit Sub
    Dim TarFil As String = LidarSave("Cropped Lidar File", SrcFil, "-Crp")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    If LidLst.Count = 0 Then Exit Sub
    Using CldFil As New CloudFile
      CldFil.AddList(LidLst)
      ' LidarRead set S to 1 on every record, so after ApplyBoundary the records that still have S
      ' equal to 1 are the ones kept.
      CldFil.ApplyBoundary(BndPts)
      Dim InsLst As List(Of CloudSupport.CloudPoint) = CldFil.Records.Where(Function(LidRec) LidRec.S = 1).ToList
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Inside Boundary: (" & InsLst.Count & ") of (" & LidLst.Count & ")", True)
      ' LidarWrite marks each record active again before export.
      LidarWrite(TarFil, InsLst)
    End Using
  End Sub
  '
  ''' <summary>
  ''' SurLidTil: draws each lidar file's extents from its header as a closed polyline on layer
  ''' LIDAR-TILES, with the file name at its centre.
  ''' </summary>
  Public Sub DrawTiles()
    Dim SrcLst As List(Of String) = LidarOpenMany("Select Lidar Files")
    If SrcLst.Count = 0 Then Exit Sub
    Dim TilCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim SpcRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
      Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), "LIDAR-TILES")
      For Each SrcFil As String In SrcLst
        Dim FilExt As Extents3d
        ' Only the header is needed here, so no points are read from the file.
        Using LidRdr As New LidarReader
          Dim OpnRes As Boolean = LidRdr.Open(SrcFil)
          ' The extents are taken before the reader is closed, and they are used only when Open
          ' succeeded.
          FilExt = LidRdr.Extents
          LidRdr.Close()
          If Not OpnRes Then
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> No Points Read from [" & IO.Path.GetFileName(SrcFil) & "]", True)
            ' Continue For leaves the Using block, so the reader is still disposed before the next
            ' file.
            Continue For
          End If
        End Using
        Dim MinPnt As Point3d = FilExt.MinPoint, MaxPnt As Point3d = FilExt.MaxPoint
        ' The tile is drawn in plan at Z zero, with five vertices, the first repeated to close the
        ' rectangle.
        Dim TilPts As New List(Of Point3d) From {New Point3d(MinPnt.X, MinPnt.Y, 0.0), New Point3d(MaxPnt.X, MinPnt.Y, 0.0), New Point3d(MaxPnt.X, MaxPnt.Y, 0.0), New Point3d(MinPnt.X, MaxPnt.Y, 0.0), New Point3d(MinPnt.X, MinPnt.Y, 0.0)}
        Dim TilPln As Polyline = SupExtBlockRec.AddLwPolyline(SpcRec, TilPts)
        If TilPln IsNot Nothing Then TilPln.LayerId = LayOid
        ' The label is the file name with its extension, placed at the centre of the extents.
        Dim TilTxt As MText = SupExtBlockRec.AddMtext(SpcRec, New Point3d((MinPnt.X + MaxPnt.X) / 2.0, (MinPnt.Y + MaxPnt.Y) / 2.0, 0.0), IO.Path.GetFileName(SrcFil))
        TilTxt.LayerId = LayOid
        TilTxt.Attachment = AttachmentPoint.MiddleCenter
        ' The count includes every file whose header opened, even when no polyline was returned.
        TilCnt += 1
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Lidar Tiles Drawn: (" & TilCnt & ")", True)
  End Sub
  '
  ''' <summary>
  ''' SurLidMak: builds a TIN surface in the drawing, named after the file, from all its points or
  ''' only its ground (class 2) points.
  ''' </summary>
  Public Sub DrawingMake()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Points to Use ")
    KeyOpt.Keywords.Add("All") : KeyOpt.Keywords.Add("Ground")
    ' The last choice is the default, and "Ground" is used the first time.
    KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "SurLidMak", "PntUse", "Ground").ToString
    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
    If KeyRes.Status <> PromptStatus.OK Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", "SurLidMak", "PntUse", KeyRes.StringResult)
    ' Only the exact keyword "All" keeps every class; any other answer keeps class 2 only.
    Dim SurPts As List(Of Point3d) = LidarRead(SrcFil).Where(Function(LidRec) KeyRes.StringResult = "All" OrElse LidRec.C = 2).Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, LidRec.Z)).ToList
    ' Duplicates are purged before the three point test, so the count reflects the points the TIN
    ' will receive.
    SupExtPoint3d.PurgeDups(SurPts, False)
    ' A TIN needs three distinct points.
    If SurPts.Count < 3 Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Too Few Points (" & SurPts.Count & ") for a Surface", True)
      Exit Sub
    End If
    ' The surface takes the source file's name without its extension.
    Dim SurNam As String = IO.Path.GetFileNameWithoutExtension(SrcFil)
    Dim BegTim As Date = Now
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface [" & SurNam & "] with (" & SurPts.Count & ") Points ... ", False)
    GenSystem.DoEvents()
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim TinSur As New TinSurface
      TinSur.SetPoints(SurPts)
      TinSur.Build(True)
      ' The surface is saved under that name inside the same transaction that is committed just
      ' below.
      TinSur.SaveTin(SurNam)
      IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("USERS4", "Surfaces")
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Creating TinSurface [" & SurNam & "] with (" & SurPts.Count & ") Points ... " & Now.Subtract(BegTim).TotalSeconds.ToString("0.000 Seconds"), True)
  End Sub
  '
  ''' <summary>
  ''' SurLidExt: writes the points of the classes listed ("2", "2,6", "1-5" ...) to a new file.
  ''' </summary>
  Public Sub ExtractOpts()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim StrOpt As New PromptStringOptions(vbLf & "DS> Classes to Extract:")
    ' The last class list entered is offered again, with "2" used the first time.
    StrOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", "SurLidExt", "ClsLst", "2").ToString
    StrOpt.UseDefaultValue = True
    Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetString(StrOpt)
    If StrRes.Status <> PromptStatus.OK Then Exit Sub
    ' Points.RangeList turns the entry into a list of class strings, which are then converted to
    ' integers one by one.
    Dim ClsLst As List(Of Integer) = Points.RangeList(StrRes.StringResult).Select(Function(ClsStr) GenStrings.ToInteger(ClsStr)).ToList
    ' An entry that yields no classes stops the command here, before it is stored as the next
    ' default.
    If ClsLst.Count = 0 Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", "SurLidExt", "ClsLst", StrRes.StringResult)
    Dim TarFil As String = LidarSave("Extracted Lidar File", SrcFil, "-Ext")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    ' Each record's class is matched against the list, so a class that is not listed is dropped.
    Dim ExtLst As List(Of CloudSupport.CloudPoint) = LidLst.Where(Function(LidRec) ClsLst.Contains(LidRec.C)).ToList
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Extracted: (" & ExtLst.Count & ") of (" & LidLst.Count & ")", True)
    LidarWrite(TarFil, ExtLst)
  End Sub
  '
  ''' <summary>
  ''' SurLidLst: echoes each file's header (version, date, point count, extents) and its point
  ''' count by class.
  ''' </summary>
  Public Sub ListReport()
    ' No cancel test is needed, because a cancelled dialog returns an empty list and the loop runs
    ' zero times.
    Dim SrcLst As List(Of String) = LidarOpenMany("Select Lidar Files")
    For Each SrcFil As String In SrcLst
      Dim ActEdt As Editor = SupExtEditor.ActEdt
      Using LidRdr As New LidarReader
        Dim OpnRes As Boolean = LidRdr.Open(SrcFil)
        SupExtEditor.EchoString(ActEdt, "DS> File: " & SrcFil, True)
        If OpnRes Then
          SupExtEditor.EchoString(ActEdt, "DS> Version: " & LidRdr.Version.ToString, True)
          ' A flight date equal to Date.MinValue is treated as absent, and its line is left out.
          If LidRdr.Flight <> Date.MinValue Then SupExtEditor.EchoString(ActEdt, "DS> Created: " & LidRdr.Flight.ToString("yyyy-MM-dd"), True)
          SupExtEditor.EchoString(ActEdt, "DS> Points: " & LidRdr.PointCount.ToString("N0"), True)
          Dim MinPnt As Point3d = LidRdr.Extents.MinPoint, MaxPnt As Point3d = LidRdr.Extents.MaxPoint
          SupExtEditor.EchoString(ActEdt, "DS> Minimum: " & MinPnt.X.ToString("0.000") & ", " & MinPnt.Y.ToString("0.000") & ", " & MinPnt.Z.ToString("0.000"), True)
          SupExtEditor.EchoString(ActEdt, "DS> Maximum: " & MaxPnt.X.ToString("0.000") & ", " & MaxPnt.Y.ToString("0.000") & ", " & MaxPnt.Z.ToString("0.000"), True)
          ' All class codes are grouped and listed in ascending order; classes 2, 2 and 6 give
          ' "Class 02 …: 2" and then "Class 06 …: 1".
          For Each ClsGrp In LidRdr.AllPointClass().GroupBy(Function(ClsVal) ClsVal).OrderBy(Function(ClsSet) ClsSet.Key)
            SupExtEditor.EchoString(ActEdt, "DS> Class " & ClsGrp.Key.ToString("00") & " " & CloudSupport.CldClassString(CByte(ClsGrp.Key)) & ": " & ClsGrp.Count.ToString("N0"), True)
          Next
        Else
          SupExtEditor.EchoString(ActEdt, "DS> No Points Read", True)
        End If
        LidRdr.Close()
      End Using
    Next
  End Sub
  '
  ''' <summary>
  ''' SurLidPlt: draws every Nth point of a file as a drawing point on a layer named by its class
  ''' ("02" for ground), coloured by the point's RGB when it has one.
  ''' </summary>
  Public Sub PlotPoints()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim IntOpt As New PromptIntegerOptions(vbLf & "DS> Plot Every Nth Point:")
    ' The default step of 1 plots every point.
    IntOpt.DefaultValue = CInt(GenRegistry.RegGetValue("MapWorks", "SurLidPlt", "PltStp", 1))
    IntOpt.UseDefaultValue = True
    ' Zero and negative steps are refused, so the loop step below is always at least 1.
    IntOpt.AllowZero = False : IntOpt.AllowNegative = False
    Dim IntRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(IntOpt)
    If IntRes.Status <> PromptStatus.OK Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", "SurLidPlt", "PltStp", IntRes.Value)
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    Dim PltCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim SpcRec As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs(), OpenMode.ForWrite)
      Dim LayDic As New Dictionary(Of Short, ObjectId)
      ' With a step of 3 and 10 points, indices 0, 3, 6 and 9 are plotted, which makes 4 points.
      For LidInd As Integer = 0 To LidLst.Count - 1 Step IntRes.Value
        Dim LidRec As CloudSupport.CloudPoint = LidLst(LidInd)
        ' Each class's layer is created once and then reused from LayDic; class 2 goes to layer
        ' "02".
        If Not LayDic.ContainsKey(LidRec.C) Then LayDic.Add(LidRec.C, SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs(), Format(LidRec.C, "00")))
        Dim LidPnt As New DBPoint(New Point3d(LidRec.X, LidRec.Y, LidRec.Z))
        LidPnt.SetDatabaseDefaults()
        LidPnt.LayerId = LayDic(LidRec.C)
        ' Each channel is widened to Integer before the sum; a colour of 0,0,0 counts as having no
        ' colour, and the point keeps its default colour.
        If CInt(LidRec.R) + CInt(LidRec.G) + CInt(LidRec.B) > 0 Then LidPnt.Color = SupExtColor.System2Color(CloudSupport.CloudColor(LidRec))
        SpcRec.AppendEntity(LidPnt)
        ActTrn.AddNewlyCreatedDBObject(LidPnt, True)
        PltCnt += 1
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Plotted: (" & PltCnt & ") of (" & LidLst.Count & ")", True)
  End Sub
  '
  ''' <summary>
  ''' SurLidPrj: transforms the points from one coordinate system to another through Project. The
  ''' source defaults to the file's *.prj system, else the drawing's; the target to the drawing's.
  ''' </summary>
  Public Sub ProjectTo()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    ' The default source system is the one found for the file when FindProjection gives a valid
    ' string, and the drawing's code otherwise.
    Dim SrcSys As String = AskString("DS> Source System:", If(GenStrings.IsValid(Project.FindProjection(SrcFil)), Project.FindProjection(SrcFil), Project.DwgCodeGet))
    Dim TarSys As String = AskString("DS> Target System:", Project.DwgCodeGet)
    ' AskString returns "" on a cancel, so a cancelled prompt also ends here with this message.
    If Not GenStrings.IsValid(SrcSys) OrElse Not GenStrings.IsValid(TarSys) Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Source and Target Systems Required!", True)
      Exit Sub
    End If
    ' The two system names are compared without regard to case.
    If SrcSys.ToUpper = TarSys.ToUpper Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Source and Target Systems Are the Same!", True)
      Exit Sub
    End If
    Dim TarFil As String = LidarSave("Projected Lidar File", SrcFil, "-Prj")
    If TarFil.Length = 0 Then Exit Sub
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    If LidLst.Count = 0 Then Exit Sub
    ' MovePoints pairs the transformed list with the records by index, so this list must keep the
    ' records' order and count.
    Dim PrjLst As List(Of Point3d) = Project.TransformPoints(SrcSys, TarSys, LidLst.Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, LidRec.Z)).ToList)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Transformed from [" & SrcSys & "] to [" & TarSys & "]: (" & LidLst.Count & ")", True)
    LidarWrite(TarFil, MovePoints(LidLst, PrjLst))
  End Sub
  '
  ''' <summary>
  ''' SurLidRot: rotates the points in plan about a base point.
  ''' </summary>
  Public Sub Rotate()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim BasRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(New PromptPointOptions(vbLf & "DS> Base Point:"))
    If BasRes.Status <> PromptStatus.OK Then Exit Sub
    Dim AngOpt As New PromptAngleOptions(vbLf & "DS> Rotation Angle:")
    ' The angle prompt rubber-bands from the base point just picked.
    AngOpt.BasePoint = BasRes.Value : AngOpt.UseBasePoint = True
    Dim AngRes As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(AngOpt)
    If AngRes.Status <> PromptStatus.OK Then Exit Sub
    Dim TarFil As String = LidarSave("Rotated Lidar File", SrcFil, "-Rot")
    If TarFil.Length = 0 Then Exit Sub
    ' The rotation turns about a vertical axis through the base point, so only X and Y change; a
    ' quarter turn about the origin takes (10, 0, 5) to (0, 10, 5).
    Dim RotMat As Matrix3d = Matrix3d.Rotation(AngRes.Value, Vector3d.ZAxis, BasRes.Value)
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    Dim RotLst As List(Of Point3d) = LidLst.Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, LidRec.Z).TransformBy(RotMat)).ToList
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Rotated: (" & LidLst.Count & ")", True)
    LidarWrite(TarFil, MovePoints(LidLst, RotLst))
  End Sub
  '
  ''' <summary>
  ''' SurLidScl: scales the points by one factor about a base point (0,0,0 by default).
  ''' </summary>
  Public Sub Scale()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim BasOpt As New PromptPointOptions(vbLf & "DS> Base Point <0,0,0>:")
    ' With AllowNone set, pressing Enter returns the status None, which selects the origin.
    BasOpt.AllowNone = True
    Dim BasRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(BasOpt)
    If BasRes.Status <> PromptStatus.OK AndAlso BasRes.Status <> PromptStatus.None Then Exit Sub
    Dim BasPnt As Point3d = If(BasRes.Status = PromptStatus.OK, BasRes.Value, Point3d.Origin)
    Dim SclFac As Double = AskDouble("SurLidScl", "SclFac", "DS> Scale Factor:", 1.0)
    ' A cancel returns -1, so this test stops on a cancel and on a zero factor.
    If SclFac <= 0.0 Then Exit Sub
    Dim TarFil As String = LidarSave("Scaled Lidar File", SrcFil, "-Scl")
    If TarFil.Length = 0 Then Exit Sub
    ' The scaling is uniform in all three axes; a factor of 2 about (10, 10, 0) takes (11, 10, 5)
    ' to (12, 10, 10).
    Dim SclMat As Matrix3d = Matrix3d.Scaling(SclFac, BasPnt)
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    Dim SclLst As List(Of Point3d) = LidLst.Select(Function(LidRec) New Point3d(LidRec.X, LidRec.Y, LidRec.Z).TransformBy(SclMat)).ToList
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Scaled: (" & LidLst.Count & ")", True)
    LidarWrite(TarFil, MovePoints(LidLst, SclLst))
  End Sub
  '
  ''' <summary>
  ''' SurLidSpl: splits a file into square tiles (files named with the tile's lower left corner)
  ''' or into files of a set number of points (numbered from 1), beside the chosen output name.
  ''' </summary>
  Public Sub SplitFile()
    Dim SrcFil As String = LidarOpen("Select Lidar File")
    If SrcFil.Length = 0 Then Exit Sub
    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Split By ")
    KeyOpt.Keywords.Add("Tiles") : KeyOpt.Keywords.Add("Count")
    KeyOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", "SurLidSpl", "SplOpt", "Tiles").ToString
    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
    If KeyRes.Status <> PromptStatus.OK Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", "SurLidSpl", "SplOpt", KeyRes.StringResult)
    ' TilSiz stays zero in Count mode, and the loop below uses that to choose the kind of key.
    Dim TilSiz As Double = 0.0, PntMax As Integer = 0
    If KeyRes.StringResult = "Tiles" Then
      TilSiz = AskDistance("SurLidSpl", "TilSiz", "DS> Tile Size:", 500.0)
      If TilSiz <= 0.0 Then Exit Sub
    Else
      Dim IntOpt As New PromptIntegerOptions(vbLf & "DS> Points per File:")
      IntOpt.DefaultValue = CInt(GenRegistry.RegGetValue("MapWorks", "SurLidSpl", "PntMax", 1000000))
      IntOpt.UseDefaultValue = True
      IntOpt.AllowZero = False : IntOpt.AllowNegative = False
      Dim IntRes As PromptIntegerResult = SupExtEditor.ActEdt.GetInteger(IntOpt)
      If IntRes.Status <> PromptStatus.OK Then Exit Sub
      PntMax = IntRes.Value
      GenRegistry.RegPutValue("MapWorks", "SurLidSpl", "PntMax", PntMax)
    End If
    Dim TarFil As String = LidarSave("Split Lidar Files (Base Name)", SrcFil, "-Spl")
    If TarFil.Length = 0 Then Exit Sub
    ' TarBas is the chosen output path without its extension, and every piece is named from it.
    Dim TarBas As String = IO.Path.Combine(IO.Path.GetDirectoryName(TarFil), IO.Path.GetFileNameWithoutExtension(TarFil))
    ' The chosen extension is given to every piece, so all of them are written in that format.
    Dim TarExt As String = IO.Path.GetExtension(TarFil)
    Dim LidLst As List(Of CloudSupport.CloudPoint) = LidarRead(SrcFil)
    ' The keys sort as strings, so files are written in text order; "10" comes before "2".
    Dim SplDic As New SortedDictionary(Of String, List(Of CloudSupport.CloudPoint))
    For LidInd As Integer = 0 To LidLst.Count - 1
      Dim SplKey As String
      If TilSiz > 0.0 Then
        Dim CelKey As Tuple(Of Long, Long) = CellKey(LidLst(LidInd).X, LidLst(LidInd).Y, TilSiz)
        ' With a tile size of 500, a point at (1234.5, 987.0) is in cell (2, 1) and gets the key
        ' "1000_500"; a point at X -10 falls in column -1, which gives -500.
        SplKey = (CelKey.Item1 * TilSiz).ToString("0.###") & "_" & (CelKey.Item2 * TilSiz).ToString("0.###")
      Else
        ' With 1000000 points per file, indices 0 to 999999 get key "1" and index 1000000 starts
        ' key "2".
        SplKey = (LidInd \ PntMax + 1).ToString
      End If
      If Not SplDic.ContainsKey(SplKey) Then SplDic.Add(SplKey, New List(Of CloudSupport.CloudPoint))
      SplDic(SplKey).Add(LidLst(LidInd))
    Next
    For Each SplKvp As KeyValuePair(Of String, List(Of CloudSupport.CloudPoint)) In SplDic
      ' Each piece is named with the base name, an underscore, its key and the extension, such as
      ' "name-Spl_1000_500.las".
      LidarWrite(TarBas & "_" & SplKvp.Key & TarExt, SplKvp.Value)
    Next
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Files Written: (" & SplDic.Count & ") from (" & LidLst.Count & ") Points", True)
  End Sub
#End Region
  '
#Region "Private Functions"
  ''' <summary>
  ''' A distance prompt with the last value (or DefVal) as its default, stored back; -1 when
  ''' cancelled.
  ''' </summary>
  Private Function AskDistance(ByVal CmdKey As String, ByVal ValKey As String, ByVal PrmStr As String, ByVal DefVal As Double) As Double
    Dim DisOpt As New PromptDistanceOptions(vbLf & PrmStr)
    ' The stored value is read back as text and converted, so the first use falls back to DefVal.
    DisOpt.DefaultValue = GenStrings.ToDouble(GenRegistry.RegGetValue("MapWorks", CmdKey, ValKey, DefVal))
    DisOpt.UseDefaultValue = True
    ' Negative entries are refused, so -1 can only mean a cancel to the callers.
    DisOpt.AllowNegative = False
    Dim DisRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDistance(DisOpt)
    If DisRes.Status <> PromptStatus.OK Then Return -1.0
    ' The value is stored only after an accepted entry, so a cancel leaves the old default in
    ' place.
    GenRegistry.RegPutValue("MapWorks", CmdKey, ValKey, DisRes.Value)
    Return DisRes.Value
  End Function
  '
  ''' <summary>
  ''' A number prompt with the last value (or DefVal) as its default, stored back; -1 when
  ''' cancelled.
  ''' </summary>
  Private Function AskDouble(ByVal CmdKey As String, ByVal ValKey As String, ByVal PrmStr As String, ByVal DefVal As Double) As Double
    Dim DblOpt As New PromptDoubleOptions(vbLf & PrmStr)
    DblOpt.DefaultValue = GenStrings.ToDouble(GenRegistry.RegGetValue("MapWorks", CmdKey, ValKey, DefVal))
    DblOpt.UseDefaultValue = True
    ' Negative entries are refused here as well, so callers can read any negative result as a
    ' cancel.
    DblOpt.AllowNegative = False
    Dim DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
    If DblRes.Status <> PromptStatus.OK Then Return -1.0
    GenRegistry.RegPutValue("MapWorks", CmdKey, ValKey, DblRes.Value)
    Return DblRes.Value
  End Function
  '
  ''' <summary>
  ''' A text prompt (spaces allowed) with DefVal as its default; "" when cancelled.
  ''' </summary>
  Private Function AskString(ByVal PrmStr As String, ByVal DefVal As String) As String
    Dim StrOpt As New PromptStringOptions(vbLf & PrmStr)
    StrOpt.DefaultValue = DefVal
    StrOpt.UseDefaultValue = True
    ' Spaces are allowed because coordinate system names may contain them; the result is trimmed
    ' before it is returned.
    StrOpt.AllowSpaces = True
    Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetString(StrOpt)
    If StrRes.Status <> PromptStatus.OK Then Return ""
    Return StrRes.StringResult.Trim
  End Function
  '
  ''' <summary>
  ''' The column and row of the square cell of size CelSiz holding X, Y.
  ''' </summary>
  Private Function CellKey(ByVal EasVal As Double, ByVal NorVal As Double, ByVal CelSiz As Double) As Tuple(Of Long, Long)
    ' Floor is used rather than truncation, so -0.5 with a cell size of 1 goes to column -1, not
    ' 0, and no cell straddles zero.
    Return Tuple.Create(CLng(Math.Floor(EasVal / CelSiz)), CLng(Math.Floor(NorVal / CelSiz)))
  End Function
  '
  ''' <summary>
  ''' One lidar file from the open dialog, or "" when cancelled.
  ''' </summary>
  Private Function LidarOpen(ByVal DlgTit As String) As String
    Using OpnDlg As New System.Windows.Forms.OpenFileDialog
      OpnDlg.Title = DlgTit
      OpnDlg.Filter = LidFlt
      ' The dialog opens in the drawing's folder.
      OpnDlg.InitialDirectory = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
      If OpnDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Return OpnDlg.FileName
    End Using
    Return ""
  End Function
  '
  ''' <summary>
  ''' The lidar files picked in the open dialog; none when cancelled.
  ''' </summary>
  Private Function LidarOpenMany(ByVal DlgTit As String) As List(Of String)
    Dim FilLst As New List(Of String)
    Using OpnDlg As New System.Windows.Forms.OpenFileDialog
      OpnDlg.Title = DlgTit
      OpnDlg.Filter = LidFlt
      OpnDlg.Multiselect = True
      OpnDlg.InitialDirectory = SupExtEditor.DwgPath(SupExtEditor.ActEdt)
      If OpnDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then FilLst.AddRange(OpnDlg.FileNames)
    End Using
    Return FilLst
  End Function
  '
  ''' <summary>
  ''' Every point of a lidar file as an active record, read with LidarReader.GetPoint (intensity
  ''' above 32767 held to 32767, colour as 8-bit). A file that yields no points is reported and
  ''' gives an empty list.
  ''' </summary>
  Private Function LidarRead(ByVal SrcFil As String) As List(Of CloudSupport.CloudPoint)
    Dim LidLst As New List(Of CloudSupport.CloudPoint)
    Dim BegTim As Date = Now
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & IO.Path.GetFileName(SrcFil) & "] ... ", False)
    GenSystem.DoEvents()
    Using LidRdr As New LidarReader
      If LidRdr.Open(SrcFil) Then
        ' Each GetPoint call moves the reader on by one point, whose values are then read from its
        ' properties; the loop runs once for each point in the header count.
        For PntInd As UInteger = 1 To LidRdr.PointCount
          LidRdr.GetPoint()
          Dim LidRec As New CloudSupport.CloudPoint
          ' Every record starts active, which CropBoundary relies on after ApplyBoundary.
          LidRec.S = 1
          LidRec.X = LidRdr.Easting : LidRec.Y = LidRdr.Northing : LidRec.Z = LidRdr.Elevation
          LidRec.C = CShort(LidRdr.Classification)
          LidRec.I = LidRdr.Intensity
          LidRec.R = LidRdr.Color.R : LidRec.G = LidRdr.Color.G : LidRec.B = LidRdr.Color.B
          LidLst.Add(LidRec)
        Next
      End If
      ' The reader is closed even when Open failed, and the list is then empty.
      LidRdr.Close()
    End Using
    If LidLst.Count > 0 Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & IO.Path.GetFileName(SrcFil) & "] ... (" & LidLst.Count & ") Points " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Reading [" & IO.Path.GetFileName(SrcFil) & "] ... No Points Read!", True)
    End If
    Return LidLst
  End Function
  '
  ''' <summary>
  ''' One output file from the save dialog, suggested as the source name plus AddStr; "" when
  ''' cancelled.
  ''' </summary>
  Private Function LidarSave(ByVal DlgTit As String, ByVal SrcFil As String, ByVal AddStr As String) As String
    Using SavDlg As New System.Windows.Forms.SaveFileDialog
      SavDlg.Title = DlgTit
      SavDlg.Filter = LidOut
      SavDlg.InitialDirectory = IO.Path.GetDirectoryName(SrcFil)
      ' The suggested name always ends in .las, whatever the source extension.
      SavDlg.FileName = IO.Path.GetFileNameWithoutExtension(SrcFil) & AddStr & ".las"
      If SavDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then Return SavDlg.FileName
    End Using
    Return ""
  End Function
  '
  ''' <summary>
  ''' Writes the records through CloudFile (its format follows the extension). Nothing is
  ''' written for no records. The result is echoed and returned.
  ''' </summary>
  Private Function LidarWrite(ByVal TarFil As String, ByVal LidLst As List(Of CloudSupport.CloudPoint)) As Boolean
    Dim WrtRes As Boolean = False
    Dim BegTim As Date = Now
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing [" & IO.Path.GetFileName(TarFil) & "] ... ", False)
    GenSystem.DoEvents()
    ' An empty list is never exported, so WrtRes stays False and the error line below is echoed.
    If LidLst.Count > 0 Then
      Using CldFil As New CloudFile
        ' Every record is marked active before export, whatever its S value was.
        CldFil.AddList(LidLst.Select(Function(LidRec) ActiveRecord(LidRec)).ToList)
        WrtRes = CldFil.Export(TarFil)
      End Using
    End If
    If WrtRes Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing [" & IO.Path.GetFileName(TarFil) & "] ... (" & LidLst.Count & ") Points " & Now.Subtract(BegTim).TotalSeconds.ToString("0.0000 Seconds"), True)
    Else
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Writing [" & IO.Path.GetFileName(TarFil) & "] ... Error, Nothing Written!", True)
    End If
    Return WrtRes
  End Function
  '
  ''' <summary>
  ''' The record marked active, so CloudFile keeps it on export.
  ''' </summary>
  Private Function ActiveRecord(ByVal LidRec As CloudSupport.CloudPoint) As CloudSupport.CloudPoint
    ' The parameter is passed by value, and the changed copy is what is returned.
    LidRec.S = 1
    Return LidRec
  End Function
  '
  ''' <summary>
  ''' The records with their coordinates replaced by the points of NewLst, in the same order.
  ''' </summary>
  Private Function MovePoints(ByVal LidLst As List(Of CloudSupport.CloudPoint), ByVal NewLst As List(Of Point3d)) As List(Of CloudSupport.CloudPoint)
    ' The list is sized to the input; NewLst must hold at least as many points, in the same order.
    Dim MovLst As New List(Of CloudSupport.CloudPoint)(LidLst.Count)
    For LidInd As Integer = 0 To LidLst.Count - 1
      Dim LidRec As CloudSupport.CloudPoint = LidLst(LidInd)
      ' Only the coordinates change, so class, intensity and colour are carried over.
      LidRec.X = NewLst(LidInd).X : LidRec.Y = NewLst(LidInd).Y : LidRec.Z = NewLst(LidInd).Z
      MovLst.Add(LidRec)
    Next
    Return MovLst
  End Function
  '
  ''' <summary>
  ''' The vertices of a selected closed polyline (2D, 3D or lightweight), or none.
  ''' </summary>
  Private Function SelectBoundary() As List(Of Point3d)
    Dim EntOpt As New PromptEntityOptions(vbLf & "DS> Select Closed Boundary:")
    EntOpt.SetRejectMessage(vbLf & "DS> Selection Error !")
    ' The three allowed polyline classes are all curves, so the cast to Curve below holds for any
    ' pick.
    EntOpt.AddAllowedClass(GetType(Polyline), True)
    EntOpt.AddAllowedClass(GetType(Polyline2d), True)
    EntOpt.AddAllowedClass(GetType(Polyline3d), True)
    Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt.GetEntity(EntOpt)
    Dim BndPts As New List(Of Point3d)
    If EntRes.Status = PromptStatus.OK Then
      Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
        Dim BndCrv As Curve = CType(EntRes.ObjectId.GetObject(OpenMode.ForRead), Curve)
        ' An open polyline is reported and gives an empty list, which the caller then rejects.
        If BndCrv.Closed Then
          BndPts = SupExtEntity.Points(BndCrv, 0.0)
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Boundary Must Be Closed!", True)
        End If
        ActTrn.Commit()
      End Using
    End If
    Return BndPts
  End Function
#End Region
  '
End Module
