' Provides drawing commands that tie raster images to real-world positions: placing GPS-tagged
' photos, writing block positions back into JPEG GPS tags, downsampling placed images, and reading
' or writing world files. Each command works through ActEdt and ActDbs and stores its last prompt
' answer under the "MapWorks" registry key so it becomes the next default. GeoInsert and GpsUpdate
' call DwgCodeGet inside their transaction before any conversion through FromLatLon or ToLatLon.
' PropItemPost encodes the GPS property items that GpsUpdate writes. ReadWorldParms returns the
' six georeference values that all three image-placing WorldCommand options require before they
' act on a file.
#Region " Imports "
Imports System.Math
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms

Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput

Imports Teigha.Geometry
Imports Teigha.DatabaseServices

Imports DotNetSupp
#End Region

Public Module ImgCmdUtils

#Region " Insert Geo Image "

  ''' <summary>
  ''' Inserts each selected photo as a leader-attached anonymous block at the map point converted
  ''' from its GPS position, scaled by a factor the user enters.
  ''' </summary>
  Public Sub GeoInsert()
    SetCommandHelp(ActEdt, "")
    Dim CurCmd = "ImgGeoIns"
    Dim CurFld = "SclOpt"
    Dim Browser As New OpenFileDialog
    Browser.Filter = "All Supported Formats|*.jpg;*.tif" & _
                     "|Joint Photographic Experts Group (*.jpg)|*.jpg|Tagged Image File (*.tif)|*.tif"
    Browser.Title = "Select Images"
    Browser.Multiselect = True
    If Browser.ShowDialog = DialogResult.OK Then
      Dim ScaOpt As New PromptDoubleOptions(vbLf & "DS> Scale Factor ")
      ' The registry value is only a default; an Escape or any status other than OK ends the
      ' command before anything is written.
      ScaOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", CurCmd, CurFld, 1.0)
      Dim ScaRst As PromptDoubleResult = ActEdt.GetDouble(ScaOpt)
      If ScaRst.Status <> PromptStatus.OK Then Exit Sub
      GenRegistry.RegPutValue("MapWorks", CurCmd, CurFld, ScaRst.Value)
      Using T As Transaction = ActDbs.TransactionManager.StartTransaction
        Dim BT As BlockTable = ActDbs.BlockTableId.GetObject(OpenMode.ForWrite)
        Dim MS As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
        ' DwgCodeGet is called inside the transaction and before the loop, so it runs before any
        ' FromLatLon conversion.
        DwgCodeGet()
        ' The progress count equals the number of chosen files, and the loop bumps it once per
        ' file whether or not the file is placed.
        ProgressInit(ActEdt, "Processing: ", Browser.FileNames.Length)
        For Each ImgFil As String In Browser.FileNames
          Dim GInfo As GenImage.ImageInfo = GenImage.GetGeoInfo(ImgFil)
          Dim StrPnt As New Point3d(GInfo.LngVal, GInfo.LatVal, GInfo.AltVal)
          ' Files whose GPS data gives the exact origin (zero longitude, latitude and altitude)
          ' are reported and skipped rather than placed.
          If Not StrPnt.Equals(Point3d.Origin) Then
            Dim MapPnt3d = FromLatLon(StrPnt, -1)
            Dim ImgBlk As New BlockTableRecord
            ' The "*U" name makes the block table assign a fresh anonymous name, so each photo
            ' gets its own block without name clashes.
            ImgBlk.Name = "*U"
            BT.Add(ImgBlk)
            T.AddNewlyCreatedDBObject(ImgBlk, True)
            Dim sRasImgDef = ImageLoad(ActDbs, ImgFil)
            Dim sRasImgSta = AddImage(ImgBlk, sRasImgDef)
            Dim ImgAngle = GenDouble.ToDegrees(sRasImgDef.Size.Angle)
            ' Orientation 1 or lower keeps the default rotation; 8, 3 and 6 turn the image by 90,
            ' 180 and 270 degrees, and any other value above 1 matches no case and also leaves the
            ' rotation unchanged.
            If GInfo.CamOri > 1 Then
              Select Case GInfo.CamOri
                Case 8
                  sRasImgSta.Rotation = GenMath.Deg2Rad(90)
                Case 3
                  sRasImgSta.Rotation = GenMath.Deg2Rad(180)
                Case 6
                  sRasImgSta.Rotation = GenMath.Deg2Rad(270)
              End Select
            End If
            Dim A As Point3d = MapPnt3d
            ' B is placed from A by PntPolar with angle 135, and the distance argument is
            ' GenDouble.MultiplyBy of the scale factor and 2, so the leader length follows the
            ' chosen scale.
            Dim B As Point3d = PntPolar(A, 135, GenDouble.MultiplyBy(ScaRst.Value, 2))
            Dim RecMle As New MLeader
            RecMle.SetDatabaseDefaults()
            Dim LdrIdx As Integer = RecMle.AddLeader
            Dim LinIdx As Integer = RecMle.AddLeaderLine(LdrIdx)
            RecMle.SetDogleg(LdrIdx, Vector3d.XAxis)
            RecMle.SetTextAttachmentType(TextAttachmentType.AttachmentMiddle, LeaderDirectionType.LeftLeader)
            RecMle.AddFirstVertex(LinIdx, A)
            RecMle.AddLastVertex(LinIdx, B)
            ' The leader carries the image block as its content, and the block scale and landing
            ' gap both take the user's scale factor, so one value sizes the whole annotation.
            RecMle.ContentType = ContentType.BlockContent
            RecMle.BlockContentId = ImgBlk.ObjectId
            RecMle.BlockScale = New Scale3d(ScaRst.Value)
            RecMle.LandingGap = ScaRst.Value
            MS.AppendEntity(RecMle)
            T.AddNewlyCreatedDBObject(RecMle, True)
          Else
            EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(ImgFil) & "] Ignored, Zero Lat/Long !!!")
          End If
          ProgressBump(ActEdt)
        Next
        ProgressStop(ActEdt)
        T.Commit()
      End Using
    Else
      Exit Sub
    End If
  End Sub

#End Region


#Region " Update Camera Meta Data "

  ''' <summary>
  ''' Writes the GPS position and heading of each selected camera block into the JPEG that the block
  ''' links to, so the photo files carry the drawing's placement.
  ''' </summary>
  Public Sub GpsUpdate()
    SetCommandHelp(ActEdt, "")
    ActEdt.WriteMessage(vbLf & "DS> Select GpsCamera Blocks ...")
    Dim FltArr(0) As TypedValue
    ' The filter admits only INSERT entities, so every selected object should be a block
    ' reference; the TypeOf test below still guards the cast.
    FltArr.SetValue(New TypedValue(CInt(DxfCode.Start), "INSERT"), 0)
    Dim FltSet As New SelectionFilter(FltArr)
    Dim SelOpt As PromptSelectionResult = ActEdt.GetSelection(FltSet)
    If SelOpt.Status <> PromptStatus.OK Then Exit Sub
    Dim CamCnt As Integer = 0
    Using T As Transaction = ActDbs.TransactionManager.StartTransaction
      DwgCodeGet()
      For Each ObjIdx As ObjectId In SelOpt.Value.GetObjectIds
        Dim BseEnt As Entity = T.GetObject(ObjIdx, OpenMode.ForRead)
        If TypeOf BseEnt Is BlockReference Then
          Dim BlkRef As BlockReference = BseEnt
          If BlkRef.Hyperlinks.Count > 0 Then
            Dim ImgFil = ""
            ' The loop does not stop at the first match, so when several hyperlinks end in .JPG
            ' the last one decides ImgFil.
            For Each HypItm As HyperLink In BlkRef.Hyperlinks
              If HypItm.Name.ToUpper.EndsWith(".JPG") Then
                ' An empty sub-location means the name is the path itself, either absolute or
                ' relative to the drawing's full path; otherwise the sub-location is prefixed as a
                ' folder.
                If HypItm.SubLocation = "" Then
                  If Not GenSystem.IsRelativeName(HypItm.Name) Then
                    ImgFil = HypItm.Name
                  Else
                    ImgFil = GenSystem.GetRelativeRev(DwgFull(ActEdt), HypItm.Name)
                  End If
                Else
                  ImgFil = HypItm.SubLocation & HypItm.Name
                End If
              End If
            Next
            'If Still not found, ask around.
            If Not File.Exists(ImgFil) Then
              ' When the resolved path does not exist, FindInPath searches by bare file name, and
              ' the result replaces ImgFil only if GenStrings.IsValid accepts it.
              Dim RelFil As String = FindInPath(ActEdt, Path.GetFileName(ImgFil))
              If GenStrings.IsValid(RelFil) Then ImgFil = RelFil
            End If
            'Now write the metadata to file.
            If File.Exists(ImgFil) Then
              ' Block position is converted to longitude in X, latitude in Y and altitude in Z,
              ' and block rotation to an azimuth, matching the tags written below.
              Dim cGeo As Point3d = ToLatLon(BlkRef.Position)
              Dim cAzi As Double = GenMath.Math2Azimuth(BlkRef.Rotation)
              'Write annotation to temp copy, then overwrites file.
              Dim TmpFil As String = IO.Path.GetTempPath & "tempfile.jpg"
              ' GDI+ keeps the source file locked while a Bitmap built from it is open, so the
              ' bitmap is loaded from a temporary copy, letting Save overwrite the original path.
              File.Copy(ImgFil, TmpFil, True)
              Using WrkBmp As New System.Drawing.Bitmap(TmpFil)
              PropItemPost(WrkBmp, &H0S, 1, 4, "2200")
              PropItemPost(WrkBmp, &H12S, 2, 7, "WGS-84")
              PropItemPost(WrkBmp, &H2S, 5, 24, cGeo.Y.ToString)
              ' Reference letters come from sign: latitude above zero gives N, otherwise S;
              ' longitude above zero gives E, otherwise W. The magnitudes are written unsigned by
              ' PropItemPost.
              PropItemPost(WrkBmp, &H1S, 2, 2, IIf(cGeo.Y > 0, "N", "S"))
              PropItemPost(WrkBmp, &H4S, 5, 24, cGeo.X.ToString)
              PropItemPost(WrkBmp, &H3S, 2, 2, IIf(cGeo.X > 0, "E", "W"))
              PropItemPost(WrkBmp, &H6S, 5, 8, Abs(cGeo.Z).ToString)
              ' Altitude reference is "0" when Z is above zero and "1" otherwise, while the
              ' altitude value itself is written as an absolute number.
              PropItemPost(WrkBmp, &H5S, 1, 1, IIf(cGeo.Z > 0, "0", "1"))
              PropItemPost(WrkBmp, &H11S, 5, 8, cAzi.ToString)
              ' AddAbs is False here, so the azimuth is written to tag &H18 only when the photo
              ' already has that property; tag &H11 is created if absent.
              PropItemPost(WrkBmp, &H18S, 5, 8, cAzi.ToString, False)
              ' The original is backed up before Save replaces it with the re-encoded bitmap that
              ' carries the new tags.
              GenSystem.BackupFile(ImgFil)
              WrkBmp.Save(ImgFil)
              End Using
              File.Delete(TmpFil)
              CamCnt += 1
            Else
              EchoString(ActEdt, "DS> (" & ImgFil & ") No File Found")
            End If
          End If
        End If
      Next
      T.Commit()
    End Using
    ' CamCnt counts only files actually saved; blocks without hyperlinks or with unresolvable
    ' files are not counted.
    EchoString(ActEdt, "DS> Total of (" + CamCnt.ToString + ") Images Updated.")
  End Sub

#End Region


#Region " Image Resolution "

  ''' <summary>
  ''' Replaces each selected image with a smaller resampled copy on disk and rescales the entity so
  ''' it still covers its original drawing extent.
  ''' </summary>
  Public Sub Resolution()
    SetCommandHelp(ActEdt, "")
    Dim CurCmd = "ImgChgRes"
    ' An invalid dictionary id means the drawing holds no image dictionary, which ends in the
    ' no-images message instead of a selection prompt.
    Dim ImgDct As ObjectId = RasterImageDef.GetImageDictionary(ActDbs)
    If ImgDct.IsValid Then
      Dim FltArr(0) As TypedValue
      FltArr(0) = New TypedValue(CInt(DxfCode.Start), "IMAGE")
      Dim FltSet As New SelectionFilter(FltArr)
      Dim SelOpt As PromptSelectionResult = ActEdt.GetSelection(FltSet)
      If SelOpt.Status <> PromptStatus.OK Then Exit Sub
      Dim NwrOpt As New PromptIntegerOptions(vbLf & "DS> Percentage of Existing Resolution:")
      NwrOpt.AllowZero = False : NwrOpt.AllowNegative = False
      ' With zero and negatives disallowed and an upper limit of 99, the percentage is always 1 to
      ' 99, so this command only reduces resolution.
      NwrOpt.UpperLimit = 99
      NwrOpt.DefaultValue = GenRegistry.RegGetValue("MapWorks", CurCmd, "KepPer", 50)
      Dim NwrRst As PromptIntegerResult = ActEdt.GetInteger(NwrOpt)
      If NwrRst.Status <> PromptStatus.OK Then Exit Sub
      Dim RszCnt = 0
      GenRegistry.RegPutValue("MapWorks", CurCmd, "KepPer", NwrRst.Value)
      Using T As Transaction = ActDbs.TransactionManager.StartTransaction
        For Each ObjIdx As ObjectId In SelOpt.Value.GetObjectIds
          Dim rTo As RasterImage = ObjIdx.GetObject(OpenMode.ForWrite)
          ImgDct = rTo.ImageDefId
          Dim rDo As RasterImageDef = T.GetObject(ImgDct, OpenMode.ForWrite, True)
          With rDo
            ' Only definitions used by exactly one image are changed, because swapping the source
            ' file would otherwise alter every other image that shares it.
            If .GetEntityCount = 1 Then
              Select Case .FileType
                Case "BMP", "JPG", "TIF", "PNG"
                  Dim ResFac As Double = NwrRst.Value / 100.0
                  Dim PthOne As String = Path.GetDirectoryName(.SourceFileName)
                  Dim NamOne As String = Path.GetFileNameWithoutExtension(.SourceFileName)
                  Dim ExtOne As String = Path.GetExtension(.SourceFileName)
                  ' The new file sits beside the original with the percentage in its name, for
                  ' example "site.jpg" at 25 becomes "site (25%).jpg"; the original file is left
                  ' untouched.
                  Dim ImgInf As String = PthOne & "\" & NamOne & " (" & NwrRst.Value & "%)" & ExtOne
                  Dim CurXyz As Point3d
                  Using ImgBmp As System.Drawing.Bitmap = GenImage.LoadByStream(.SourceFileName)
                    ' Each dimension is scaled by the factor, then converted to Integer: a 4000 by
                    ' 3000 image at 50 percent becomes 2000 by 1500.
                    Dim AltWid As Integer = (ImgBmp.Width * ResFac)
                    Dim AltLen As Integer = (ImgBmp.Height * ResFac)
                    Using ResBmp As New System.Drawing.Bitmap(AltWid, AltLen)
                      Using iG As System.Drawing.Graphics = Graphics.FromImage(ResBmp)
                        iG.DrawImage(ImgBmp, 0, 0, ResBmp.Width, ResBmp.Height)
                      End Using
                      GenImage.SaveAs(ResBmp, ImgInf)
                    End Using
                    ' The factor is recomputed as original width over new width, 4000 / 2000 = 2,
                    ' which is the enlargement needed to restore the image's drawing extent.
                    ResFac = GenInteger.ToDouble(ImgBmp.Width) / GenInteger.ToDouble(AltWid)
                  End Using
                  'Reload new image into the original environment, it's magic!!!
                  .SourceFileName = ImgInf : .Load()
                  'And Scale-up image to original extents for nice clean new world building.
                  CurXyz = SupExtRasterRef.Corners(rTo)(0)
                  ' Scaling about the first corner keeps that corner fixed while the smaller
                  ' bitmap is stretched back to the original size in the drawing.
                  rTo.TransformBy(Matrix3d.Scaling(ResFac, CurXyz))
                  RszCnt += 1
              End Select
            End If
          End With
        Next
        T.Commit()
      End Using
      EchoString(ActEdt, "DS> Total of (" & RszCnt.ToString & ") image files processed.")
    Else
      EchoString(ActEdt, "DS> Current Drawing Contains No Images !!!")
    End If
  End Sub

#End Region

#Region " Geo Referencing "

  ''' <summary>
  ''' Offers four world-file actions: build a separate drawing per image, insert images into the
  ''' current drawing, write world files from placed images, or draw each image's footprint as an
  ''' outline.
  ''' </summary>
  Public Sub WorldCommand()
    SetCommandHelp(ActEdt, "")
    Dim CurCmd = "ImgWldCmd"
    Dim PriOpt = New PromptKeywordOptions(vbLf & "DS> Option ")
    PriOpt.Keywords.Add("Drawings")
    PriOpt.Keywords.Add("Insert")
    PriOpt.Keywords.Add("Make")
    PriOpt.Keywords.Add("Tiles")
    PriOpt.Keywords.Default = GenRegistry.RegGetValue("MapWorks", CurCmd, "PriOpt", "Insert")
    Dim PriRst As PromptResult = ActEdt.GetKeywords(PriOpt)
    ' GetKeywords reports OK when the default is accepted and Keyword when one is typed; both
    ' carry the choice in StringResult.
    If PriRst.Status <> PromptStatus.OK And PriRst.Status <> PromptStatus.Keyword Then Exit Sub
    GenRegistry.RegPutValue("MapWorks", CurCmd, "PriOpt", PriRst.StringResult)
    Select Case PriRst.StringResult
      Case "Drawings"
        'Select Raster Images.
        Dim Browser As New OpenFileDialog
        Browser.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
        Browser.Title = "Select Image Files"
        Browser.Multiselect = True
        If Browser.ShowDialog <> DialogResult.OK Then Exit Sub
        'Create New Object Enabled Images.
        Dim DwgCnt = 0
        For Each RasFil As String In Browser.FileNames
          Dim WldPrm = ReadWorldParms(RasFil)
          ' Files without six georeference values are skipped here without a message, unlike the
          ' Insert and Tiles options which report them.
          If WldPrm.Count = 6 Then
            ' The drawing takes the image's path with its extension swapped, so "site.tif"
            ' produces "site.dwg" in the same folder.
            Dim DwgFil = RasFil.Replace(Path.GetExtension(RasFil), ".dwg")
            ' Each image gets its own in-memory database, filled in its own transaction, zoomed
            ' and saved before the Using block disposes it.
            Using TmpDbs = New Database(True, False)
              Using T As Transaction = TmpDbs.TransactionManager.StartTransaction
                Dim MS As BlockTableRecord = ModelSpace(TmpDbs, OpenMode.ForWrite)
                Dim ImgDef = ImageLoad(TmpDbs, RasFil)
                Dim ImgRef = AddImage(MS, ImgDef, WldPrm)
                T.Commit()
              End Using
              ZoomExtents(TmpDbs)
              TmpDbs.SaveAs(DwgFil, DwgVersion.Newest)
            End Using
            DwgCnt += 1
          End If
        Next
        EchoString(ActEdt, "DS> Total of (" & DwgCnt.ToString & ") drawings created from world files.")
      Case "Insert"
        'Select Raster Images.
        Dim Browser As New OpenFileDialog
        Browser.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
        Browser.Title = "Select Image Files"
        Browser.Multiselect = True
        If Browser.ShowDialog <> DialogResult.OK Then Exit Sub
        'Create New Object Enabled Images.
        Dim ImgCnt = 0
        Using T As Transaction = ActDbs.TransactionManager.StartTransaction
          Dim MS As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
          For Each RasFil As String In Browser.FileNames
            Dim WldPrm = ReadWorldParms(RasFil)
            If WldPrm.Count = 6 Then
              Dim ImgDef = ImageLoad(ActDbs, RasFil)
              Dim ImgRef = AddImage(MS, ImgDef, WldPrm)
              ' Each inserted image is passed to MoveToBottom with model space so it is placed at
              ' the bottom of the drawing order.
              MoveToBottom(MS, ImgRef.ObjectId)
              ImgCnt += 1
            Else
              EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(RasFil) & "] Unable to determine world extents !!!")
            End If
          Next
          T.Commit()
        End Using
        EchoString(ActEdt, "DS> Total of (" & ImgCnt.ToString & ") images inserted, zoom extents may be necessary.")
      Case "Make"
        'Get Current Raster Images.
        Dim ImgDct As ObjectId = RasterImageDef.GetImageDictionary(ActDbs)
        If ImgDct.IsValid Then
          Dim WldMsg As String = "DS> Important: World files automatically written to the image folder ..."
          ActEdt.WriteMessage(vbLf & WldMsg & vbCr)
          Dim FltArr(0) As TypedValue
          FltArr(0) = New TypedValue(CInt(DxfCode.Start), "IMAGE")
          Dim FltSet As New SelectionFilter(FltArr)
          Dim SelOpt As PromptSelectionResult = ActEdt.GetSelection(FltSet)
          If SelOpt.Status <> PromptStatus.OK Then Exit Sub
          Dim BmpCnt = 0
          Using T As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each ObjIdx As ObjectId In SelOpt.Value.GetObjectIds
              Dim rTo As RasterImage = T.GetObject(ObjIdx, OpenMode.ForRead)
              Dim rDo As RasterImageDef = T.GetObject(rTo.ImageDefId, OpenMode.ForRead, True)
              Dim ImgFil As String = rDo.SourceFileName
              Dim FilRef As String = Path.GetExtension(ImgFil)
              ' The world file name keeps the first and third extension letters and appends "w":
              ' "site.jpg" yields "site.jgw" and "site.tif" yields "site.tfw".
              Dim BseNam As String = ImgFil.Replace(FilRef, "")
              Dim FilExt As String = FilRef.Substring(0, 2) & FilRef.Substring(3, 1)
              Dim WldFil As String = ImgFil.Replace(FilRef, "") & FilExt.ToLower & "w"
              ' Any existing world file is backed up first, because the writer below opens it with
              ' append set to False and overwrites it.
              GenSystem.BackupFile(WldFil, False)
              Dim WldTfm As Matrix3d = rTo.PixelToModelTransform
              ' The pixel-to-model matrix supplies the six lines: X axis X and Y, Y axis X and Y,
              ' then the origin X and Y, each printed with 16 fixed decimals.
              Dim WldCrd As CoordinateSystem3d = WldTfm.CoordinateSystem3d
              Using GeoOut As New StreamWriter(WldFil, False, Encoding.Default)
                GeoOut.WriteLine(WldCrd.Xaxis.X.ToString("f16"))
                GeoOut.WriteLine(WldCrd.Xaxis.Y.ToString("f16"))

                GeoOut.WriteLine(WldCrd.Yaxis.X.ToString("f16"))
                GeoOut.WriteLine(WldCrd.Yaxis.Y.ToString("f16"))

                GeoOut.WriteLine(WldCrd.Origin.X.ToString("f16"))
                GeoOut.WriteLine(WldCrd.Origin.Y.ToString("f16"))

                GeoOut.Close()
              End Using
              BmpCnt += 1
            Next
          End Using
          EchoString(ActEdt, "DS> Total of (" & BmpCnt.ToString & ") world files created.")
        Else
          EchoString(ActEdt, "DS> Current Drawing Contains No Images !!!")
        End If
      Case "Tiles"
        'Select Raster Images.
        Dim Browser As New OpenFileDialog
        Browser.Filter = GenSystem.ExtFilters(ImageFormats(ActEdt))
        Browser.Title = "Select Image Files"
        Browser.Multiselect = True
        If Browser.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim ImgCnt = 0
        Using T As Transaction = ActDbs.TransactionManager.StartTransaction
          Dim MS As BlockTableRecord = ModelSpace(ActDbs, OpenMode.ForWrite)
          ProgressInit(ActEdt, "Drawing:", Browser.FileNames.Length)
          For Each ImgFil As String In Browser.FileNames
            Dim WldPrm = ReadWorldParms(ImgFil)
            If WldPrm.Count = 6 Then
              Dim BndPly As New List(Of Point3d)
              ' With both rotation terms zero the image is axis-aligned, so its outline can be
              ' computed from pixel size and image dimensions without inserting the image.
              If WldPrm.Item(1).Equals(0) And WldPrm.Item(2).Equals(0) Then
                Dim ImgWid, ImgLen As Integer
                Using ImgStc As Stream = File.OpenRead(ImgFil)
                  ' Passing False for color management and validation reads only what is needed
                  ' for width and height.
                  Using ImgBmp As System.Drawing.Image = System.Drawing.Bitmap.FromStream(ImgStc, False, False)
                    ImgWid = ImgBmp.Width
                    ImgLen = ImgBmp.Height
                  End Using
                End Using
                ' World coordinates mark the centre of the upper-left pixel, so half a pixel is
                ' added outward: X 1000, pixel 0.5, width 200 give west 999.75 and east 1099.75,
                ' and Y 5000, pixel 0.5, height 100 give north 5000.25 and south 4950.25.
                Dim BndNorth As Double = WldPrm.Item(5) + Abs(WldPrm.Item(3) * 0.5)
                Dim BndSouth As Double = WldPrm.Item(5) - (ImgLen * Abs(WldPrm.Item(3))) + (Abs(WldPrm.Item(3) * 0.5))
                Dim BndWest As Double = WldPrm.Item(4) - (Abs(WldPrm.Item(0) * 0.5))
                Dim BndEast As Double = WldPrm.Item(4) + (ImgWid * Abs(WldPrm.Item(0))) - (Abs(WldPrm.Item(0) * 0.5))
                ' Corners run south-west, north-west, north-east, south-east, so the closed
                ' polyline traces the rectangle in order.
                BndPly.Add(New Point3d(BndWest, BndSouth, 0))
                BndPly.Add(New Point3d(BndWest, BndNorth, 0))
                BndPly.Add(New Point3d(BndEast, BndNorth, 0))
                BndPly.Add(New Point3d(BndEast, BndSouth, 0))
              Else
                'Insert a dummy image to get projected world corners.
                Dim ImgDef = ImageLoad(ActDbs, ImgFil)
                Dim ImgRef = AddImage(MS, ImgDef, WldPrm)
                BndPly = SupExtRasterRef.Corners(ImgRef)
                ImgRef.Erase() : ImgDef.Erase()
              End If
              Dim Ply2d As Polyline = AddLwPolyline(MS, BndPly)
              Ply2d.Closed = True
              ' Each footprint is a closed red polyline with the image's base name centred inside
              ' it as MText.
              Ply2d.ColorIndex = 1
              Dim TxtNam As String = Path.GetFileNameWithoutExtension(ImgFil)
              AddMtext(MS, SupExtPoint3d.Centroid(BndPly, CentroidMethod.Standard), 0, AttachmentPoint.MiddleCenter, TxtNam)
              ImgCnt += 1
            Else
              EchoString(ActEdt, "DS> [" & Path.GetFileNameWithoutExtension(ImgFil) & "] Unable to determine world extents !!!")
            End If
            ProgressBump(ActEdt)
          Next
          ProgressStop(ActEdt)
          T.Commit()
        End Using
        EchoString(ActEdt, "DS> Total of (" & ImgCnt.ToString & ") image tiles drawn, zoom extents may be necessary.")
    End Select
  End Sub

#End Region

#Region "Generic Functions"

  ''' <summary>
  ''' Sets one GPS property item on the bitmap, encoding the text value by the item's type: byte
  ''' digits, null-terminated ASCII, or rationals.
  ''' </summary>
  Private Sub PropItemPost(ByRef PrcBmp As System.Drawing.Bitmap, ByVal PrpIdx As Integer, ByVal PrpTyp As Integer, ByVal PrpLen As Integer, ByVal SetVal As String, Optional ByVal AddAbs As Boolean = True)
    '    ID=Dec -- Hex -- Type -- Count --  Value -------------------------
    ' 0   0000 --    1    1    4    2200 -- GPSVersionId      1 Byte  | X4 |
    ' 1   0001 --    2    2    2       N -- GPSLatitudeRef    2 Bytes | xxx |
    ' 2   0002 --    5    3   24  dd.ddd -- GPSLatitude       3 Ratios  uses 24 bytes.
    ' 3   0003 --    2    4    2       W -- GPSLongitudeRef   2 Bytes | xxx |
    ' 4   0004 --    5    5   24  dd.ddd -- GPSLongitude      3 Ratios  uses 24 bytes.
    ' 5   0005 --    1    6    1       0 -- GPSAltitudeRef    1 Byte  | X1 |
    ' 6   0006 --    5    7    8   ddd.d -- GPSAltitude       1 Ratio   uses 8 bytes.
    '18   0012 --    2   19    7  WGS-84 -- GPSMapDatum      10 Bytes | xxxxxxxxxx |
    '17   0011 --    5   24    8   ddd.d -- GPSImgDirection  1 Ratio   Hdg
    '24   0018 --    5   25    8   ddd.d -- GPSDestBearing   1 Ratio
    Dim bExists As Boolean = False, PrpItm As Imaging.PropertyItem = Nothing
    ' An existing item with the same id is reused so its type and length stay as they were in the
    ' file.
    For Each PrsItm As Imaging.PropertyItem In PrcBmp.PropertyItems
      If PrsItm.Id = PrpIdx Then
        PrpItm = PrsItm : bExists = True : Exit For
      End If
    Next
    ' When the id is missing and AddAbs is False, PrpItm stays Nothing and the whole routine does
    ' nothing.
    If Not bExists And AddAbs Then
      'Create New PropertyItem.
      PrpItm = GetType(Imaging.PropertyItem).GetConstructor(Reflection.BindingFlags.NonPublic _
           Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance, Nothing, _
           Type.EmptyTypes, Nothing).Invoke(Nothing)
      PrpItm.Id = PrpIdx
      PrpItm.Type = CShort(PrpTyp) '1 Byte, 2 Ascii, 3 Short, 4 Long, 5 Rational
      PrpItm.Len = PrpLen
      Dim tVal(PrpItm.Len - 1) As Byte
      PrpItm.Value = tVal
    End If
    If Not PrpItm Is Nothing Then
      With PrpItm
        Select Case .Type
          Case 1 '1 Byte, 2 Ascii, 3 Short, 4 Long, 5 Rational
            'Used for version and altitude reference.
            Dim cTxt As String = SetVal.Replace(".", "")
            Dim cBts(0 To cTxt.Length - 1) As Byte
            For Idx As Integer = 0 To cTxt.Length - 1
              cBts(Idx) = CByte(cTxt.Substring(Idx, 1))
            Next
            .Value = cBts
            PrcBmp.SetPropertyItem(PrpItm)
          Case 2 '1 Byte, 2 Ascii, 3 Short, 4 Long, 5 Rational
            'Used for reference letters and datum.
            .Value = System.Text.Encoding.ASCII.GetBytes(SetVal & vbNullChar)
            PrcBmp.SetPropertyItem(PrpItm)
          Case 5 '1 Byte, 2 Ascii, 3 Short, 4 Long, 5 Rational
            'Used for northing and easting.
            Select Case .Id
              Case 4, 2, 7 'GPSLongitude, GPSLatitude, GPSTimeStamp
                ' The degree value is split into whole degrees, whole minutes and seconds times
                ' 100, each over a denominator; 37.7749 gives 37/1, 46/1 and about 2964/100.
                Dim DecDeg As Double = Abs(Math.Abs(CDbl(SetVal)))
                Dim DecMin As Double = Truncate(DecDeg)
                Dim DecSec As Double = (DecDeg - DecMin) * 60
                Dim DecFrc As Double = Truncate(DecSec)
                Dim DecHms As Double = (DecSec - DecFrc) * 60
                ' The numerators and denominators are copied as four-byte integers in the
                ' machine's byte order at offsets 0 to 20.
                Dim dTmp(0 To 24) As Byte
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(DecMin)), 0, dTmp, 0, 4)
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(1)), 0, dTmp, 4, 4)
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(DecFrc)), 0, dTmp, 8, 4)
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(1)), 0, dTmp, 12, 4)
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(DecHms * 100)), 0, dTmp, 16, 4)
                Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(100)), 0, dTmp, 20, 4)
                .Value = dTmp
                PrcBmp.SetPropertyItem(PrpItm)
              Case Else
                Dim vLen As Integer = .Value.Length
                ' Single rationals are written only into an eight-byte value, which is what a
                ' newly created item here has since its length is 8.
                If vLen = 8 Then
                  Dim dTmp(0 To 7) As Byte
                  Dim fNum As Integer, fDen As Integer
                  ' RationalEstimate turns the decimal into a numerator and denominator; a "NaN"
                  ' value skips it, leaving both at zero.
                  If SetVal <> "NaN" Then
                    GenImage.RationalEstimate(CDbl(SetVal), fNum, fDen)
                    Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(fNum)), 0, dTmp, 0, 4)
                    Array.Copy(BitConverter.GetBytes(GenConvert.CInt32(fDen)), 0, dTmp, 4, 4)
                  End If
                  ' Nothing is written when either part of the fraction is zero, so the existing
                  ' value, if any, stays in place.
                  If Not fNum = 0 Then
                    If Not fDen = 0 Then
                      .Value = dTmp
                      PrcBmp.SetPropertyItem(PrpItm)
                    End If
                  End If
                End If
            End Select
          Case Else
        End Select
      End With
    End If
  End Sub

  ''' <summary>
  ''' Returns the six world-file values for an image, read from a sidecar world file or, failing
  ''' that, built from the image's own &amp;H8482 and &amp;H830E properties; an empty list means
  ''' neither source was usable.
  ''' </summary>
  Private Function ReadWorldParms(ByVal ImgFil As String) As List(Of Double)
    'X dimension of a pixel space.
    'Rotation parameter about the Y axis.
    'Rotation parameter about the X axis.
    'Y dimension of a pixel space.
    'X coordinate of the center of the upper left pixel.
    'Y coordinate of the center of the upper left pixel.
    ReadWorldParms = New List(Of Double)
    Dim Xtn = Path.GetExtension(ImgFil)
    Dim Fil = ImgFil.Replace(Xtn, "")
    ' The sidecar name follows the same rule as the Make option, so "site.jpg" is paired with
    ' "site.jgw".
    Dim WldExt = Xtn.Substring(0, 2) & Xtn.Substring(3, 1)
    Dim WldFil = ImgFil.Replace(Xtn, "") & WldExt.ToLower & "w"
    If File.Exists(WldFil) Then
      Dim Arr As New List(Of String)
      Dim Buf = File.ReadAllText(WldFil)
      ' Windows line endings are split on CR and Unix ones on LF; text containing neither adds
      ' nothing and yields an empty list.
      If Buf.Contains(vbCrLf) Then
        Arr.AddRange(Buf.Split(vbCr))
      ElseIf Buf.Contains(vbLf) Then
        Arr.AddRange(Buf.Split(vbLf))
      End If
      ' Only the first six lines are parsed; any more are ignored, and fewer leave the list empty,
      ' which callers treat as missing.
      If Arr.Count >= 6 Then
        For Idx As Integer = 0 To 5
          ReadWorldParms.Add(GenStrings.ToDouble(Arr(Idx)))
        Next
      End If
    Else
      Using SrcStrm As New IO.FileStream(ImgFil, FileMode.Open, FileAccess.Read)
        Using ImgBmp As System.Drawing.Bitmap = System.Drawing.Bitmap.FromStream(SrcStrm)
          For Each TmpPrp As Imaging.PropertyItem In ImgBmp.PropertyItems
            If TmpPrp.Id = &H8482 Then
              Dim TmpLst = GenImage.ToDoubleList(ImgBmp.GetPropertyItem(&H8482))
              ' The X pixel size is the double at offset 0 of &H830E and the Y size is the negated
              ' double at offset 8, with both rotation terms set to zero.
              Dim pxlXdim As Double = 0.0 + GenImage.ToDouble(ImgBmp.GetPropertyItem(&H830E), 0)
              Dim pxlYdim As Double = 0.0 - GenImage.ToDouble(ImgBmp.GetPropertyItem(&H830E), 8)
              Dim rotYaxs As Double = TmpLst(3)
              Dim rotXaxs As Double = TmpLst(4)
              ReadWorldParms.Add(pxlXdim)
              ReadWorldParms.Add(0.0)
              ReadWorldParms.Add(0.0)
              ReadWorldParms.Add(pxlYdim)
              ' Half a pixel is added to entries 3 and 4 of the &H8482 list to give the last two
              ' parameters: 1000 and 5000 with pixel sizes 0.5 and -0.5 become 1000.25 and
              ' 4999.75.
              ReadWorldParms.Add(rotYaxs + GenDouble.MultiplyBy(pxlXdim, 0.5))
              ReadWorldParms.Add(rotXaxs + GenDouble.MultiplyBy(pxlYdim, 0.5))
              Exit For
            End If
          Next
          SrcStrm.Close()
        End Using
      End Using
    End If
  End Function

#End Region

End Module
