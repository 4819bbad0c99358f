'Libraries Used in this Module
Imports System.Windows.Forms

Imports LASzip.Net

Imports DotNetSupp
Imports IntelliCAD.ApplicationServices
Imports IntelliCAD.EditorInput
Imports Teigha.Geometry
Imports Teigha.DatabaseServices

''' <summary>
''' The panel keeps one loaded lidar file in CurDic, keyed by read order, and copies a chosen subset
''' into the drawing as points. IntDic and OidDic link a CurDic key and the drawing point made from
''' it, one map for each direction. Both maps are filled together and cleared together. Each drawing
''' point also carries its key in XData under AppNam, so PointsUpdate and TbrNew can find and match
''' points by selection alone. Classification edits change CurDic first and then move any plotted
''' points to new layers. Saving writes CurDic, not the drawing.
''' </summary>
Public Class SurLidarEdit
    ''' <summary>
    ''' TbrSav compares this, ignoring case, with the chosen output path so the loaded file is never
    ''' written over.
    ''' </summary>
    Private CurFil As String = ""         'Current File Name
    ''' <summary>
    ''' Next key to assign while loading, so keys run from 0 to the point count minus one in the
    ''' order the records were read.
    ''' </summary>
    Private CurCnt As Long = 0            'Current Point Count
    ''' <summary>
    ''' Raised by every call to PlotPoint since the last clear and shown by UpdateStats; any
    ''' positive value makes PrcBtn move drawing points to their new layers.
    ''' </summary>
    Private PltCnt As Long = 0            'Current Plotted Count
    ''' <summary>
    ''' Grown by the minimum and maximum corners read from each loaded file header.
    ''' </summary>
    Private CurExt As New Extents3d       'Current Extended Dimensions

    ''' <summary>
    ''' True only while the plotting transaction of TbrCir or TbrRec is open.
    ''' </summary>
    Private ModAct As Boolean = False     'Track Data Change
    ''' <summary>
    ''' Registered application name written as the first XData value of each plotted point and used
    ''' by the selection filters that find those points again.
    ''' </summary>
    Private AppNam As String = "DSMW_TEMPTAG"

    ''' <summary>
    ''' Intensity and class are held as Short and colour as 8-bit channels; the loader holds larger
    ''' intensities to the Short range and scales 16-bit colours down to fit.
    ''' </summary>
    Public Structure LidarPoint
        Public X, Y, Z As Double          ' Point Coordinatates
        Public I As Short                 ' Intensity
        ''' <summary>
        ''' PlotPoint formats this value as the two-digit layer name.
        ''' </summary>
        Public C As Short                 ' Classification
        Public R, G, B As Byte            ' Color
    End Structure

    ''' <summary>
    ''' Maps each two-digit class code to its description; SetLayerDict fills it and PrcCls lists
    ''' its entries as "code description".
    ''' </summary>
    Private LayDic As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds every loaded point by key; the values are structures, so an edited copy must be
    ''' written back through Item to take effect.
    ''' </summary>
    Private CurDic As New Dictionary(Of Integer, LidarPoint)
    ''' <summary>
    ''' Drawing point to CurDic key, the reverse of IntDic.
    ''' </summary>
    Private OidDic As New Dictionary(Of ObjectId, Integer)
    ''' <summary>
    ''' CurDic key to drawing point; keys found here are skipped by later plotting, so no record is
    ''' drawn twice.
    ''' </summary>
    Private IntDic As New Dictionary(Of Integer, ObjectId)

    ''' <summary>
    ''' Registry key for the panel settings and the topic passed to help.
    ''' </summary>
    Private ObjKey As String = "SurLidEdt"

    ''' <summary>
    ''' Fills CbcRgb with "R,G,B", taken from either the true colour of a picked point or the pixel
    ''' of a picked raster image under a second picked location.
    ''' </summary>
    Private Sub CbcPik_Click(sender As System.Object, e As System.EventArgs) Handles CbcPik.Click
        ShowPrompt(ActEdt())

        Dim PE0 As New PromptEntityOptions(vbLf & "Select Image or Point:")
        PE0.SetRejectMessage(vbLf & "DS> Selection Error !")
        PE0.AddAllowedClass(GetType(DBPoint), True)
        PE0.AddAllowedClass(GetType(RasterImage), True)
        Dim PR0 As PromptEntityResult = ActEdt.GetEntity(PE0)
        If PR0.Status = PromptStatus.OK Then
            Using TR0 As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim ENT As Entity = CType(PR0.ObjectId.GetObject(OpenMode.ForRead), Entity)
                If TypeOf ENT Is DBPoint Then
                    Dim Clr As Color = SupExtEntity.TrueColor(CType(PR0.ObjectId.GetObject(OpenMode.ForRead), DBPoint))
                    CbcRgb.Text = CStr(Clr.R) & "," & CStr(Clr.G) & "," & CStr(Clr.B)
                ElseIf TypeOf ENT Is RasterImage Then
                    Dim PO1 As New PromptPointOptions(vbCrLf & "DS> Image Point:")
                    Dim PR1 As PromptPointResult = ActEdt.GetPoint(PO1)
                    If PR1.Status = PromptStatus.OK Then
                        Dim RST As RasterImage = CType(PR0.ObjectId.GetObject(OpenMode.ForRead), RasterImage)
                        Dim RSD As RasterImageDef = CType(RST.ImageDefId.GetObject(OpenMode.ForRead), RasterImageDef)
                        ' The location must fall inside the image corners before a pixel is looked
                        ' up, so PixelCoord is only asked for locations on the image.
                        If SupExtPoint3d.Encloses(SupExtRasterRef.Corners(RST), PR1.Value) Then
                            ' The pixel is read from the image definition's source file.
                            Dim IMG As Bitmap = GenImage.LoadByStream(RSD.SourceFileName)
                            Dim PXL As System.Drawing.Point = SupExtRasterRef.PixelCoord(RST, PR1.Value)
                            Dim PXC As Color = IMG.GetPixel(PXL.X, PXL.Y)
                            CbcRgb.Text = CStr(PXC.R) & "," & CStr(PXC.G) & "," & CStr(PXC.B)
                        End If
                    End If
                End If
                ' Nothing was opened for write, so the commit only ends the transaction.
                TR0.Commit()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Changes classes in two passes: the scan collects key-to-class pairs in CLD, then a second
    ''' loop writes them, so CurDic is not changed while it is being enumerated.
    ''' </summary>
    Private Sub PrcBtn_Click(sender As System.Object, e As System.EventArgs) Handles PrcBtn.Click
        ' A class must be chosen in PrcCls; otherwise only a message is shown.
        If GenStrings.IsValid(PrcCls.Text) Then
            Dim STM As Date = Now

            EchoString(ActEdt(), "DS> Updating Points in Memory ... ", False)
            GenSystem.DoEvents()

            Dim CLD As New Dictionary(Of Integer, Integer)

            If ClsCol.Checked Then
                ' CbcRgb must hold three comma-separated integers, as CbcPik writes them, for
                ' example "120,200,80".
                Dim RGB() As String = CbcRgb.Text.Split(CChar(","))
                Dim SRC As Color = Color.FromArgb(CInt(RGB(0)), CInt(RGB(1)), CInt(RGB(2)))

                For Each KVP As KeyValuePair(Of Integer, LidarPoint) In CurDic
                    Dim REC As LidarPoint = KVP.Value
                    Dim TGT As Color = Color.FromArgb(CInt(REC.R), CInt(REC.G), CInt(REC.B))
                    ' CbcTol is converted with CByte, so it must be a whole number from 0 to 255.
                    If GenColor.IsSimilar(SRC, TGT, CByte(CbcTol.Text)) Then
                        ' The class is the first two characters of the PrcCls item, so "06
                        ' Buildings" gives 6.
                        CLD.Add(KVP.Key, GenStrings.ToInteger(PrcCls.Text.Substring(0, 2)))
                    End If
                Next

                'Add To History File
                HisGrd.Rows.Add(New Object() {"COL", CbcRgb.Text, CbcTol.Text, PrcCls.Text.Substring(0, 2)})

            ElseIf ClsElv.Checked Then
                ' Only Z is tested against this range; X and Y play no part.
                Dim MIN As Double = GenStrings.ToDouble(CbeMin.Text)
                Dim MAX As Double = GenStrings.ToDouble(CbeMax.Text)

                For Each KVP As KeyValuePair(Of Integer, LidarPoint) In CurDic
                    If GenDouble.Between(KVP.Value.Z, MIN, MAX) Then
                        CLD.Add(KVP.Key, GenStrings.ToInteger(PrcCls.Text.Substring(0, 2)))
                    End If
                Next

                'Add To History File
                HisGrd.Rows.Add(New Object() {"ELV", CbeMin.Text, CbeMax.Text, PrcCls.Text.Substring(0, 2)})
            End If

            'Update Dictionary
            If CLD.Count > 0 Then
                ' REC is a copy of the structure, so the new class counts only once it is stored
                ' back with Item.
                For Each KVP As KeyValuePair(Of Integer, Integer) In CLD
                    Dim REC As LidarPoint = CurDic.Item(KVP.Key)
                    REC.C = CShort(KVP.Value)
                    CurDic.Item(KVP.Key) = REC
                Next

                'Update Plot if It Exists
                If PltCnt > 0 Then
                    ' Needed only when points have been drawn, so their layers follow the new
                    ' classes.
                    Me.PointsUpdate()
                End If
            End If

            ' The count is the number of matched points, including any whose class was already the
            ' target.
            EchoString(ActEdt(), "DS> Updated (" & CStr(CLD.Count) & ") Points in Memory ... " & _
                       Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()

        Else
            EchoString(ActEdt(), "DS> No Classification Selected !!!", True)
        End If
    End Sub

    Private Sub MainForm_HandleCreated(sender As Object, e As System.EventArgs) Handles MyBase.HandleCreated
        ' The panel follows the editor's dark theme when the form's window is created.
        If DarkTheme(ActEdt()) Then GenForms.SetDark(Me, AppUseBlu)
    End Sub

    Private Sub MainForm_HandleDestroyed(sender As Object, e As System.EventArgs) Handles MyBase.HandleDestroyed
        ' Class method, tolerance and plot limit are stored when the panel's handle is destroyed
        ' and read back on load.
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ClsCol", ClsCol.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "CbcTol", CbcTol.Text)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "ClsElv", ClsElv.Checked)
        GenRegistry.RegPutValue("MapWorks", ObjKey, "PntMax", PntMax.Text)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' When nothing is stored, the defaults are the colour method on, tolerance 20, the
        ' elevation method off and a cap of 128000 points.
        ClsCol.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ClsCol", True))
        CbcTol.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "CbcTol", "20"))
        ClsElv.Checked = CBool(GenRegistry.RegGetValue("MapWorks", ObjKey, "ClsElv", False))
        PntMax.Text = CStr(GenRegistry.RegGetValue("MapWorks", ObjKey, "PntMax", "128000"))

        ' Must run before the loop below, which lists the class codes in PrcCls.
        SetLayerDict()

        For Each KVP As KeyValuePair(Of String, String) In LayDic
            PrcCls.Items.Add(KVP.Key & " " & KVP.Value)
        Next
    End Sub

    Private Sub MainForm_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        ' Columns are refit to their contents each time the panel is resized.
        HisGrd.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Draws every loaded, not yet drawn point that lies within a picked radius of a picked centre,
    ''' stopping once the PntMax cap is reached.
    ''' </summary>
    Private Sub TbrCir_Click(sender As Object, e As System.EventArgs) Handles TbrCir.Click
        If CurDic.Count > 0 Then
            ShowPrompt(ActEdt())

            Dim PO0 As New PromptPointOptions(vbCrLf & "DS> Center Point:")
            Dim PR0 As PromptPointResult = ActEdt.GetPoint(PO0)

            If PR0.Status = PromptStatus.OK Then
                ' A radius of zero or less ends the command with nothing drawn.
                Dim RAD As Double = GetRadius(ActEdt(), PR0.Value)
                If RAD > 0 Then
                    Dim STM As Date = Now
                    EchoString(ActEdt(), "DS> Plotting Qualifying Points ... ", False)
                    GenSystem.DoEvents()

                    ' The document is locked before the transaction opens because the panel writes
                    ' to the drawing from outside a command.
                    Using LKD As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                        Using TR1 As Transaction = ActDbs.TransactionManager.StartTransaction
                            ModAct = True

                            'Register Application
                            RegAppAdd(ActDbs, AppNam)

                            Dim MID As ObjectId = SymbolUtilityServices.GetBlockModelSpaceId(ActDbs)
                            Dim MSR As BlockTableRecord = CType(MID.GetObject(OpenMode.ForWrite), BlockTableRecord)

                            For Each KVP As KeyValuePair(Of Integer, LidarPoint) In CurDic
                                ' Keys already in IntDic are drawn, so running the command again
                                ' adds only new points.
                                If Not IntDic.ContainsKey(KVP.Key) Then
                                    Dim REC As LidarPoint = KVP.Value
                                    Dim PNT As New Point3d(REC.X, REC.Y, REC.Z)
                                    If Distance(PR0.Value, PNT, False) <= RAD Then
                                        ' PlotPoint returns Null once the cap is passed; Exit For
                                        ' then stops the scan, so the capacity message appears
                                        ' once.
                                        Dim NID As ObjectId = PlotPoint(KVP.Key, KVP.Value)
                                        If NID.IsValid Then
                                            ' Both maps are filled together, so each key and its
                                            ' drawing point resolve to each other.
                                            OidDic.Add(NID, KVP.Key)
                                            IntDic.Add(KVP.Key, NID)
                                        Else
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                            'End Transaction
                            TR1.Commit()
                            ModAct = False
                        End Using
                    End Using
                    EchoString(ActEdt(), "DS> Plotting Qualifying Points ... " & _
                               Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
                    GenSystem.DoEvents()

                    ' Refreshes the shown plotted count, which now includes the points just added.
                    UpdateStats()
                End If
            End If
        End If
    End Sub

    Private Sub TbrHlp_Click(sender As System.Object, e As System.EventArgs) Handles TbrHlp.Click
        ' Help opens at the topic named by ObjKey.
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, ObjKey)
    End Sub

    Private Sub TbrInf_Click(sender As System.Object, e As System.EventArgs) Handles TbrInf.Click
        MsgBox("")
    End Sub

    ''' <summary>
    ''' Erases every drawing point tagged with AppNam and forgets all plotting state, but leaves the
    ''' loaded data in CurDic.
    ''' </summary>
    Private Sub TbrNew_Click(sender As System.Object, e As System.EventArgs) Handles TbrNew.Click
        Dim STL As New List(Of TypedValue)
        ' The filter matches POINT entities with XData under AppNam, which are the points
        ' PlotPoint tags.
        STL.Add(New TypedValue(DxfCode.Start, "POINT"))
        STL.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
        Dim FTR As New SelectionFilter(STL.ToArray)

        Dim PSR As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FTR)

        If PSR.Status = PromptStatus.OK Then
            Using TR0 As Transaction = ActDbs.TransactionManager.StartTransaction
                Using DLN As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    'Erase Entities
                    SupExtDatabase.ObjectErase(SupExtDatabase.ActDbs, PSR.Value.GetObjectIds)
                End Using
                ' Committing here keeps the erase even if the app name removal below fails.
                TR0.Commit()
            End Using

            ' The app name is removed in a second transaction, after the erase of its tagged
            ' points has been committed.
            Using TR1 As Transaction = ActDbs.TransactionManager.StartTransaction
                Using LKD As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    RegAppDel(ActDbs, AppNam)
                End Using
                TR1.Commit()
            End Using
        End If

        ' The counters and maps are reset even when no tagged points were found.
        PltCnt = 0
        OidDic.Clear()
        IntDic.Clear()

        UpdateStats()
    End Sub

    Private Sub TbrOpn_Click(sender As System.Object, e As System.EventArgs) Handles TbrOpn.Click
        Dim OFD As New OpenFileDialog
        OFD.Filter = "All Supported Formats|*.las;*.laz|Lidar Format File (*.las)|*.las|Lidar Compressed File (*.laz)|*.laz"
        OFD.Title = "Select Lidar File"
        OFD.Multiselect = False
        OFD.InitialDirectory = DwgPath(ActEdt)

        ' Loading replaces all data; a cancelled dialog leaves the current file, drawing and
        ' history unchanged.
        If (OFD.ShowDialog = Windows.Forms.DialogResult.OK) Then
            CurCnt = 0
            CurDic.Clear()

            ' Drawn points are erased before loading, since their XData keys would otherwise name
            ' records of the new file.
            TbrNew.PerformClick()

            Dim STM As Date = Now
            EchoString(ActEdt(), "DS> Loading Lidar File ... ", False)
            GenSystem.DoEvents()

            Dim LAS As New LASzip.Net.laszip
            Dim MIN, MAX As Point3d

            With LAS
                .open_reader(OFD.FileName, True)
                MIN = New Point3d(.header.min_x, .header.min_y, .header.min_z)
                MAX = New Point3d(.header.max_x, .header.max_y, .header.max_z)
                ' The extents come from the header bounds, not from a scan of the points.
                CurExt.AddPoint(MIN)
                CurExt.AddPoint(MAX)

                Dim XYZ(2) As Double
                Dim CNT As UInteger = .header.number_of_point_records
                ' When the legacy count field is zero, the extended count is used, and it must fit
                ' in a UInteger.
                If CNT = 0 Then CNT = CUInt(.header.extended_number_of_point_records)

                For I As Integer = 0 To CNT - 1
                    Dim REC As LidarPoint = Nothing

                    ' read_point moves to the next record; get_coordinates then gives its x, y and
                    ' z with scale and offset applied.
                    .read_point()
                    .get_coordinates(XYZ)
                    REC.X = XYZ(0)
                    REC.Y = XYZ(1)
                    REC.Z = XYZ(2)

                    ' Intensities above 32767 are held to 32767 to fit the Short field, so their
                    ' order is kept. Values up to 32767 are kept as read.
                    If .point.intensity > Short.MaxValue Then
                        REC.I = Short.MaxValue
                    Else
                        REC.I = CShort(.point.intensity)
                    End If
                    ' The LAS classification is stored as is and later becomes the two-digit layer
                    ' name.
                    REC.C = .point.classification

                    ' A channel of exactly 256 is not rescaled but is held to 255 below, so
                    ' (256,10,10) becomes (255,10,10).
                    Dim RGB() As UInt16 = .point.rgb
                    ' Colour channels above 256 are taken as 16-bit and scaled to 8-bit by
                    ' dividing by 256, so 51200 becomes 200. All three channels are scaled
                    ' together, so one high channel rescales the whole colour. Rounding can give
                    ' 256 (65535 / 256 = 255.996), so each channel is held to 255.
                    If RGB(0) > 256 OrElse RGB(1) > 256 OrElse RGB(2) > 256 Then
                        RGB(0) = CUShort(RGB(0) / 256)
                        RGB(1) = CUShort(RGB(1) / 256)
                        RGB(2) = CUShort(RGB(2) / 256)
                    End If
                    REC.R = CByte(Math.Min(RGB(0), 255))
                    REC.G = CByte(Math.Min(RGB(1), 255))
                    REC.B = CByte(Math.Min(RGB(2), 255))

                    ' The key is the record's position in the file, counted from 0.
                    CurDic.Add(CInt(CurCnt), REC)

                    CurCnt += 1
                Next

                .close_reader()
            End With

            'Set File Name
            CurFil = OFD.FileName

            ' The elevation range starts as the file's Z bounds, so the elevation method covers
            ' every point until these are edited.
            CbeMin.Text = MIN.Z.ToString("0.0000")
            CbeMax.Text = MAX.Z.ToString("0.0000")

            EchoString(ActEdt(), "DS> Loading Lidar File ... " & _
                       Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
            GenSystem.DoEvents()

            ' History rows describe edits to the previous file, so they are cleared.
            HisGrd.Rows.Clear()
            UpdateStats()
        End If
    End Sub

    ''' <summary>
    ''' Works like TbrCir, but draws loaded, not yet drawn points inside a rectangle picked by two
    ''' corners.
    ''' </summary>
    Private Sub TbrRec_Click(sender As System.Object, e As System.EventArgs) Handles TbrRec.Click
        If CurDic.Count > 0 Then
            ShowPrompt(ActEdt())

            Dim PO0 As New PromptPointOptions(vbCrLf & "DS> First Corner:")
            Dim PR0 As PromptPointResult = ActEdt.GetPoint(PO0)

            If PR0.Status = PromptStatus.OK Then
                Dim PO1 As New PromptCornerOptions(vbCrLf & "DS> Other Corner:", PR0.Value)
                Dim PR1 As PromptPointResult = ActEdt.GetCorner(PO1)

                If PR1.Status = PromptStatus.OK Then
                    ' Adding both corners gives correct minimum and maximum values whichever
                    ' corner was picked first.
                    Dim EXT As New Extents3d
                    EXT.AddPoint(PR0.Value)
                    EXT.AddPoint(PR1.Value)

                    Dim STM As Date = Now
                    EchoString(ActEdt(), "DS> Plotting Qualifying Points ... ", False)
                    GenSystem.DoEvents()

                    Using LKD As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                        Using TR1 As Transaction = ActDbs.TransactionManager.StartTransaction
                            ModAct = True

                            'Register Application
                            RegAppAdd(ActDbs, AppNam)

                            Dim MID As ObjectId = SymbolUtilityServices.GetBlockModelSpaceId(ActDbs)
                            Dim MSR As BlockTableRecord = CType(MID.GetObject(OpenMode.ForWrite), BlockTableRecord)

                            For Each KVP As KeyValuePair(Of Integer, LidarPoint) In CurDic
                                If Not IntDic.ContainsKey(KVP.Key) Then
                                    Dim REC As LidarPoint = KVP.Value
                                    Dim PNT As New Point3d(REC.X, REC.Y, REC.Z)
                                    If SupExtExtents3d.Encloses(EXT, New Point3d(REC.X, REC.Y, REC.Z), True) Then
                                        Dim NID As ObjectId = PlotPoint(KVP.Key, KVP.Value)
                                        ' A Null id means the cap was reached, and the scan stops.
                                        If NID.IsValid Then
                                            OidDic.Add(NID, KVP.Key)
                                            IntDic.Add(KVP.Key, NID)
                                        Else
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                            'End Transaction
                            TR1.Commit()
                            ModAct = False
                        End Using
                    End Using
                    EchoString(ActEdt(), "DS> Plotting Qualifying Points ... " & _
                               Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
                    GenSystem.DoEvents()

                    UpdateStats()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every loaded point with its current class to a new LAZ file by exporting them as text
    ''' and running a command-line tool on that text.
    ''' </summary>
    Private Sub TbrSav_Click(sender As System.Object, e As System.EventArgs) Handles TbrSav.Click
        Dim SFD As New SaveFileDialog
        SFD.Filter = "Lidar Compressed File (*.laz)|*.laz"
        SFD.Title = "Output Lidar File"

        If (SFD.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' The output path must differ from the opened file, ignoring case; otherwise a message
            ' is shown and nothing is written.
            If Not SFD.FileName.ToUpper.Equals(CurFil.ToUpper) Then
                Dim LAZ As String = SFD.FileName
                Dim CLI As String = System.IO.Path.GetTempPath & "LasZipCli.exe"
                Dim TMP As String = System.IO.Path.GetTempPath & "tempfile.txt"

                ' The tool is extracted from a packed support file into the temp folder, beside
                ' the text file, and both are deleted afterwards.
                GenCompression.DecompressFile(My.Application.Info.DirectoryPath & "\SupportExec.bin", System.IO.Path.GetFileName(CLI), System.IO.Path.GetTempPath)

                Dim STM As Date = Now
                EchoString(ActEdt(), "DS> Processing Points ... ", False)
                GenSystem.DoEvents()

                'Write Text File With Point Information
                Using STR As New System.IO.StreamWriter(TMP, False, System.Text.Encoding.Default)
                    For Each KVP As KeyValuePair(Of Integer, LidarPoint) In CurDic
                        Dim REC As LidarPoint = KVP.Value
                        ' Invariant culture keeps "." as the decimal mark, so commas only separate
                        ' fields; the order x, y, z, i, c, R, G, B matches "-iparse xyzicRGB"
                        ' below.
                        STR.WriteLine(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0},{1},{2},{3},{4},{5},{6},{7}", _
                                                    REC.X, REC.Y, REC.Z, REC.I, REC.C, REC.R, REC.G, REC.B))
                    Next
                    STR.Close()
                End Using
                EchoString(ActEdt(), "DS> Processing Points ... " & _
                           Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
                GenSystem.DoEvents()

                'Write LAZ File
                STM = Now
                EchoString(ActEdt(), "DS> Packing LAZ File ... ", False)
                GenSystem.DoEvents()

                Using EXE As New Process
                    With EXE
                        .StartInfo.UseShellExecute = False
                        .StartInfo.RedirectStandardOutput = True
                        .StartInfo.CreateNoWindow = True
                        ' Both paths are quoted so that spaces in them reach the tool intact.
                        .StartInfo.Arguments = "-i " & GenStrings.InQuotes(TMP, """") & _
                                               " -o " & GenStrings.InQuotes(LAZ, """") & _
                                               " -iparse xyzicRGB"
                        .StartInfo.FileName = CLI
                        .Start()
                        ' Standard output is read to its end before WaitForExit, so the tool
                        ' cannot stall on a full output buffer while this code waits.
                        .StandardOutput.ReadToEnd()
                        .WaitForExit()
                    End With
                End Using
                EchoString(ActEdt(), "DS> Packing LAZ File ... " & _
                           Now.Subtract(STM).TotalSeconds.ToString("0.0000 Seconds"), True)
                GenSystem.DoEvents()

                'Clean Up
                System.IO.File.Delete(TMP)
                System.IO.File.Delete(CLI)
            Else
                MsgBox("Cannot Overwrite Original Opened File", MsgBoxStyle.Information, "Lidar Edit")
            End If
        End If
    End Sub

    Private Sub HisGrd_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles HisGrd.CurrentCellDirtyStateChanged
        ' Commits each edit at once, so a toggled cell value is stored before focus leaves the
        ' cell.
        If HisGrd.IsCurrentCellDirty Then
            HisGrd.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub HisCpy_Click(sender As System.Object, e As System.EventArgs) Handles HisCpy.Click
        GenDataGrid.Copy(HisGrd)
    End Sub

    Private Sub HisExl_Click(sender As System.Object, e As System.EventArgs) Handles HisExl.Click
        GenDataGrid.SendToExcel(HisGrd, False)
    End Sub

    Private Sub HisLod_Click(sender As System.Object, e As System.EventArgs) Handles HisLod.Click
        ' Loads rows saved by HisSav back into the history grid.
        GenDataGrid.FileLoad(HisGrd, "Lidar Edit History File (*.leh)", "")
    End Sub

    Private Sub HisPrt_Click(sender As System.Object, e As System.EventArgs) Handles HisPrt.Click
        SupExtDataGrid.SendToBrowser(HisGrd)
    End Sub

    Private Sub HisPst_Click(sender As System.Object, e As System.EventArgs) Handles HisPst.Click
        GenDataGrid.Paste(HisGrd)
    End Sub

    Private Sub HisSav_Click(sender As System.Object, e As System.EventArgs) Handles HisSav.Click
        GenDataGrid.FileSave(HisGrd, "Lidar Edit History File (*.leh)")
    End Sub

    Private Sub HisTbl_Click(sender As System.Object, e As System.EventArgs) Handles HisTbl.Click
        SupExtDataGrid.SendToTable(HisGrd)
    End Sub

    Private Sub HisWrd_Click(sender As System.Object, e As System.EventArgs) Handles HisWrd.Click
        GenDataGrid.SendToWord(HisGrd, False)
    End Sub

    ''' <summary>
    ''' Enables only the inputs of the chosen method; it handles changes to both option buttons.
    ''' </summary>
    Private Sub ClassDoGray(sender As System.Object, e As System.EventArgs) Handles ClsCol.CheckedChanged, ClsElv.CheckedChanged
        CbcLb1.Enabled = ClsCol.Checked
        CbcRgb.Enabled = ClsCol.Checked
        CbcLb2.Enabled = ClsCol.Checked
        CbcTol.Enabled = ClsCol.Checked
        CbcPik.Enabled = ClsCol.Checked

        CbeLb1.Enabled = ClsElv.Checked
        CbeMin.Enabled = ClsElv.Checked
        CbeLb2.Enabled = ClsElv.Checked
        CbeMax.Enabled = ClsElv.Checked
    End Sub

    ''' <summary>
    ''' Creates one tagged drawing point for a loaded record and returns its id, or returns
    ''' ObjectId.Null once the PntMax cap is passed.
    ''' </summary>
    Private Function PlotPoint(ByVal PntKey As Integer, ByVal PntRec As LidarPoint) As ObjectId
        ' The count rises before the comparison, so with PntMax 3 the fourth call makes it 4,
        ' shows the message and returns Null.
        PltCnt += 1
        If PltCnt <= GenStrings.ToInteger(PntMax.Text) Then
            Dim PNT As New Point3d(PntRec.X, PntRec.Y, PntRec.Z)
            Dim DBP As New DBPoint(PNT)

            ' A record whose three channels are all zero is given no colour here.
            If CInt(PntRec.R) + CInt(PntRec.G) + CInt(PntRec.B) > 0 Then
                DBP.Color = SupExtColor.System2Color(Color.FromArgb(CInt(PntRec.R), CInt(PntRec.G), CInt(PntRec.B)))
            End If
            DBP.SetDatabaseDefaults()
            ' The layer name is the class in two digits, so class 2 gives "02", matching the
            ' LayDic keys; values above 99 give longer names.
            Dim LAY As String = Format(PntRec.C, "00")
            DBP.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LAY, -1)

            'Set XData
            Dim XTY(1) As Int16
            Dim XVL(1) As Object
            ' 1001 is the DXF code for the application name and 1071 for a 32-bit integer, here
            ' the CurDic key that PointsUpdate reads back.
            XTY(0) = 1001 : XVL(0) = AppNam
            XTY(1) = 1071 : XVL(1) = PntKey
            SupExtEntity.XdataSet(DBP, XTY, XVL)

            ' The point goes into the active space within the caller's transaction, so it is kept
            ' only when the caller commits.
            SupExtEditor.ActSpc.AppendEntity(DBP)
            SupExtEditor.ActTrn.AddNewlyCreatedDBObject(DBP, True)

            Return DBP.ObjectId
        Else
            MsgBox("Designated Point Capacity Reached", MsgBoxStyle.Information, "Lidar Edit")
            Return ObjectId.Null
        End If
    End Function

    ''' <summary>
    ''' Moves every tagged drawing point to the layer of its record's current class.
    ''' </summary>
    Private Sub PointsUpdate()
        Dim STM As Date = Now
        EchoString(ActEdt(), "DS> Updating Drawing Points ... ", False)
        GenSystem.DoEvents()

        Dim STL As New List(Of TypedValue)
        STL.Add(New TypedValue(DxfCode.Start, "POINT"))
        STL.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, AppNam))
        Dim FTR As New SelectionFilter(STL.ToArray)

        Dim PSR As PromptSelectionResult = SupExtEditor.ActEdt.SelectAll(FTR)

        If PSR.Status = PromptStatus.OK Then
            Using TR0 As Transaction = ActDbs.TransactionManager.StartTransaction
                Using DLN As DocumentLock = IntelliCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.LockDocument
                    For Each OID As ObjectId In PSR.Value.GetObjectIds
                        Dim DBP As DBPoint = CType(OID.GetObject(OpenMode.ForWrite), DBPoint)

                        'XData
                        Dim CTP(1) As Int16
                        Dim CVP(1) As Object
                        SupExtEntity.XdataGet(DBP, AppNam, CTP, CVP)
                        ' The second XData value is the key PlotPoint wrote.
                        Dim IDX As Integer = CInt(CVP(1))

                        ' Item throws if the key is missing from CurDic, so each tagged point must
                        ' come from the loaded file.
                        Dim LAY As String = Format(CurDic.Item(IDX).C, "00")

                        DBP.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LAY, -1)
                    Next
                End Using
                TR0.Commit()
            End Using
        End If

        EchoString(ActEdt(), "DS> Updating Drawing Points ... " & _
                   Now.Subtract(STM).TotalSeconds.ToString("0.00 Seconds"), True)
        GenSystem.DoEvents()
    End Sub

    ''' <summary>
    ''' Fills codes 00 to 18 with their class descriptions; PrcCls shows them, and the first two
    ''' characters of the chosen item become the class.
    ''' </summary>
    Private Sub SetLayerDict()
        LayDic.Add("00", "Created, Never Classified")
        LayDic.Add("01", "Unclassified")
        LayDic.Add("02", "Ground")
        LayDic.Add("03", "Low vegetation")
        LayDic.Add("04", "Medium vegetation")
        LayDic.Add("05", "High vegetation")
        LayDic.Add("06", "Buildings")
        LayDic.Add("07", "Low point")
        LayDic.Add("08", "Model key point")
        LayDic.Add("09", "Water")
        LayDic.Add("10", "Rail")
        LayDic.Add("11", "Road Surface")
        LayDic.Add("12", "Reserved")
        LayDic.Add("13", "Wire - Guard (Shield)")
        LayDic.Add("14", "Wire - Conductor (Phase)")
        LayDic.Add("15", "Transmission Tower")
        LayDic.Add("16", "Wire-Structure Connector (Insulator)")
        LayDic.Add("17", "Bridge Deck")
        LayDic.Add("18", "High Noise")
    End Sub

    Private Sub UpdateStats()
        ' With 250 of 1000 points drawn, this shows "Showing (250) of (1000) Points".
        StaLbl.Text = "Showing (" & CStr(PltCnt) & ") of (" & CStr(CurDic.Count) & ") Points"
    End Sub
End Class
