Imports System.Globalization
Imports Teigha.DatabaseServices
Imports Teigha.Geometry
Imports IntelliCAD.EditorInput
Imports DotNetSupp

Imports SupExt = DotNetSupp.GenRegistry

''' <summary>
''' The general (Gen, Map and Obj menu) command tools: map file extents, point files, drawing
''' rotation and scaling, object transformation by point pairs, units, view frames and Trimble
''' feature libraries.
''' </summary>
Public Module GenCmdUtils

#Region "Map File Commands"

  ''' <summary>
  ''' Reads each chosen map file (any format of the map import list) and draws its extents as a
  ''' closed rectangle on the current layer, with the file name as MText at its centre. The
  ''' entities read are only measured, never added to the drawing.
  ''' </summary>
  Public Sub FileExtents()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "MapFilExt"
    Dim FilLst As New List(Of String)
    Using OpnDlg As New OpenFileDialog
      OpnDlg.Title = "Select Map Files"
      OpnDlg.Filter = GenSystem.ExtFilters(MapSupport.MapImportFilters())
      OpnDlg.FileName = CStr(SupExt.RegGetValue("MapWorks", RegKey, "LstFil", ""))
      OpnDlg.Multiselect = True
      If OpnDlg.ShowDialog <> DialogResult.OK Then Exit Sub
      FilLst.AddRange(OpnDlg.FileNames)
    End Using
    SupExt.RegPutValue("MapWorks", RegKey, "LstFil", FilLst(0))

    Dim ExtCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      For Each FilNam As String In FilLst
        Dim BasNam As String = IO.Path.GetFileName(FilNam)
        Dim MapFil As New MapFile
        MapFil.Import(FilNam)
        If MapFil.IsValid AndAlso MapFil.Entities.Count > 0 Then
          Dim FilExt As Extents3d = SupExtEntity.Extents(MapFil.Entities)
          ' The entities were only read to be measured; none of them joins the drawing.
          For Each MapEnt As Entity In MapFil.Entities
            MapEnt.Dispose()
          Next
          Dim MinPnt As Point3d = FilExt.MinPoint
          Dim MaxPnt As Point3d = FilExt.MaxPoint
          ' The first corner is repeated last, so AddLwPolyline makes the rectangle closed.
          Dim CorLst As New List(Of Point3d)
          CorLst.Add(New Point3d(MinPnt.X, MinPnt.Y, 0.0))
          CorLst.Add(New Point3d(MaxPnt.X, MinPnt.Y, 0.0))
          CorLst.Add(New Point3d(MaxPnt.X, MaxPnt.Y, 0.0))
          CorLst.Add(New Point3d(MinPnt.X, MaxPnt.Y, 0.0))
          CorLst.Add(New Point3d(MinPnt.X, MinPnt.Y, 0.0))
          SupExtBlockRec.AddLwPolyline(ModSpc, CorLst, Nothing)
          Dim CenPnt As New Point3d((MinPnt.X + MaxPnt.X) * 0.5, (MinPnt.Y + MaxPnt.Y) * 0.5, 0.0)
          Dim ExtTxt As MText = SupExtBlockRec.AddMtext(ModSpc, CenPnt, BasNam)
          ExtTxt.Attachment = AttachmentPoint.MiddleCenter
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & BasNam & "] Extents: " &
                                  MinPnt.X.ToString("0.000") & "," & MinPnt.Y.ToString("0.000") & " To " &
                                  MaxPnt.X.ToString("0.000") & "," & MaxPnt.Y.ToString("0.000"), True)
          ExtCnt += 1
        Else
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & BasNam & "] Holds No Objects !!!", True)
        End If
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & ExtCnt.ToString & ") File Extents Drawn.", True)

  End Sub

#End Region

#Region "Point File Commands"

  ''' <summary>
  ''' Writes the selected point objects to a text file, one "X,Y,Z" line each (space separated
  ''' for a .txt file), in the invariant culture so that PointImport reads them back.
  ''' </summary>
  Public Sub PointExport()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "GenPntExp"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Point Objects ...", True)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "POINT"))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    ' The default is the last file written, else the drawing's path with a .csv extension.
    Dim DefFil As String = CStr(SupExt.RegGetValue("MapWorks", RegKey, "LstFil", ""))
    If DefFil.Length = 0 Then DefFil = IO.Path.ChangeExtension(SupExtEditor.DwgFull(SupExtEditor.ActEdt), ".csv")
    Dim FilNam As String
    Using SavDlg As New SaveFileDialog
      SavDlg.Title = "Specify Point File"
      SavDlg.Filter = "Comma Separated X,Y,Z File (*.csv)|*.csv|Space Separated X Y Z File (*.txt)|*.txt"
      SavDlg.FileName = DefFil
      If SavDlg.ShowDialog <> DialogResult.OK Then Exit Sub
      FilNam = SavDlg.FileName
    End Using
    SupExt.RegPutValue("MapWorks", RegKey, "LstFil", FilNam)

    Dim SepStr As String = IIf(IO.Path.GetExtension(FilNam).ToUpper = ".TXT", " ", ",")
    Dim PntCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Using FilWrt As New IO.StreamWriter(FilNam, False, System.Text.Encoding.ASCII)
        For Each PntOid As ObjectId In SelRes.Value.GetObjectIds
          Dim PntObj As DBPoint = PntOid.GetObject(OpenMode.ForRead)
          Dim PntLoc As Point3d = PntObj.Position
          FilWrt.WriteLine(PntLoc.X.ToString(CultureInfo.InvariantCulture) & SepStr &
                           PntLoc.Y.ToString(CultureInfo.InvariantCulture) & SepStr &
                           PntLoc.Z.ToString(CultureInfo.InvariantCulture))
          PntCnt += 1
        Next
      End Using
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & PntCnt.ToString & ") Points Exported.", True)

  End Sub

  ''' <summary>
  ''' Adds a point object on the current layer for each line of a text file holding X and Y (and
  ''' optionally Z) separated by commas, spaces, tabs or semicolons. Lines whose first two fields
  ''' are not numbers (headings, notes) are skipped and counted.
  ''' </summary>
  Public Sub PointImport()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "GenPntImp"
    Dim FilNam As String
    Using OpnDlg As New OpenFileDialog
      OpnDlg.Title = "Select Point File"
      OpnDlg.Filter = "All Supported Formats|*.csv;*.txt|Comma Separated X,Y,Z File (*.csv)|*.csv|Space Separated X Y Z File (*.txt)|*.txt"
      OpnDlg.FileName = CStr(SupExt.RegGetValue("MapWorks", RegKey, "LstFil", ""))
      If OpnDlg.ShowDialog <> DialogResult.OK Then Exit Sub
      FilNam = OpnDlg.FileName
    End Using
    SupExt.RegPutValue("MapWorks", RegKey, "LstFil", FilNam)

    Dim PntCnt As Integer = 0
    Dim SkpCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForWrite)
      For Each FilLin As String In IO.File.ReadAllLines(FilNam, System.Text.Encoding.Default)
        If FilLin.Trim.Length = 0 Then Continue For
        Dim FldLst As String() = FilLin.Split(New Char() {","c, " "c, ControlChars.Tab, ";"c}, StringSplitOptions.RemoveEmptyEntries)
        If FldLst.Length >= 2 AndAlso IsNumeric(FldLst(0)) AndAlso IsNumeric(FldLst(1)) Then
          Dim PntZed As Double = 0.0
          If FldLst.Length >= 3 AndAlso IsNumeric(FldLst(2)) Then PntZed = GenStrings.ToDouble(FldLst(2))
          SupExtBlockRec.AddPoint(ModSpc, New Point3d(GenStrings.ToDouble(FldLst(0)), GenStrings.ToDouble(FldLst(1)), PntZed))
          PntCnt += 1
        Else
          SkpCnt += 1
        End If
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & PntCnt.ToString & ") Points Imported, (" & SkpCnt.ToString & ") Lines Skipped.", True)

  End Sub

#End Region

#Region "Drawing Commands"

  ''' <summary>
  ''' Rotates every model space object about a base point (the origin by default) by the angle
  ''' given, objects on locked layers included.
  ''' </summary>
  Public Sub RotateDwg()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "GenRotDwg"
    Dim BasPnt As Point3d = Point3d.Origin
    Dim PntOpt As New PromptPointOptions(vbLf & "DS> Base Point <0,0,0>:")
    PntOpt.AllowNone = True
    Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
    If PntRes.Status = PromptStatus.OK Then
      BasPnt = PntRes.Value
    ElseIf PntRes.Status <> PromptStatus.None Then
      Exit Sub
    End If

    ' The angle is typed in degrees (or shown from the base point) and returned in radians.
    Dim AngOpt As New PromptAngleOptions(vbLf & "DS> Rotation Angle:")
    AngOpt.BasePoint = BasPnt
    AngOpt.UseBasePoint = True
    AngOpt.DefaultValue = GenDouble.ToRadians(CDbl(SupExt.RegGetValue("MapWorks", RegKey, "RotAng", 0.0)))
    Dim AngRes As PromptDoubleResult = SupExtEditor.ActEdt.GetAngle(AngOpt)
    If AngRes.Status <> PromptStatus.OK Then Exit Sub
    SupExt.RegPutValue("MapWorks", RegKey, "RotAng", GenDouble.ToDegrees(AngRes.Value))

    Dim RotMat As Matrix3d = Matrix3d.Rotation(AngRes.Value, Vector3d.ZAxis, BasPnt)
    Dim ObjCnt As Integer = TransformModel(RotMat)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & ObjCnt.ToString & ") Objects Rotated " &
                            GenDouble.ToDegrees(AngRes.Value).ToString("0.0000") & " Degrees.", True)

  End Sub

  ''' <summary>
  ''' Scales the selected objects about a base point by separate X, Y and Z factors. Each object's
  ''' defining points are scaled (SupExtTransform), so circles and arcs stay round; text, block
  ''' and width sizes follow the mean of the X and Y factors.
  ''' </summary>
  Public Sub ScaleXYZ()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "GenSclXyz"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Objects To Scale ...", True)
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection()
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim BasPnt As Point3d = Point3d.Origin
    Dim PntOpt As New PromptPointOptions(vbLf & "DS> Base Point <0,0,0>:")
    PntOpt.AllowNone = True
    Dim PntRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PntOpt)
    If PntRes.Status = PromptStatus.OK Then
      BasPnt = PntRes.Value
    ElseIf PntRes.Status <> PromptStatus.None Then
      Exit Sub
    End If

    Dim SclFac(2) As Double
    Dim AxsNam As String() = {"X", "Y", "Z"}
    For AxsInd As Integer = 0 To 2
      Dim DblOpt As New PromptDoubleOptions(vbLf & "DS> " & AxsNam(AxsInd) & " Scale Factor:")
      DblOpt.AllowZero = False
      DblOpt.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", RegKey, "Scl" & AxsNam(AxsInd), 1.0))
      Dim DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
      If DblRes.Status <> PromptStatus.OK Then Exit Sub
      SclFac(AxsInd) = DblRes.Value
    Next
    ' The factors are saved only once all three were given.
    For AxsInd As Integer = 0 To 2
      SupExt.RegPutValue("MapWorks", RegKey, "Scl" & AxsNam(AxsInd), SclFac(AxsInd))
    Next

    Dim OidLst As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
    Dim ObjCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      For Each EntOid As ObjectId In OidLst
        Dim PntLst As List(Of Point3d) = SupExtTransform.GetPoints(EntOid)
        If PntLst.Count > 0 Then
          For PntInd As Integer = 0 To PntLst.Count - 1
            Dim PntVec As Vector3d = PntLst(PntInd) - BasPnt
            PntLst(PntInd) = New Point3d(BasPnt.X + PntVec.X * SclFac(0), BasPnt.Y + PntVec.Y * SclFac(1), BasPnt.Z + PntVec.Z * SclFac(2))
          Next
          If SupExtTransform.SetPoints(EntOid, PntLst, (SclFac(0) + SclFac(1)) * 0.5) Then ObjCnt += 1
        End If
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> (" & ObjCnt.ToString & ") of (" & OidLst.Count.ToString & ") Objects Scaled.", True)

  End Sub

  ''' <summary>
  ''' Converts the drawing from its units (INSUNITS, asked for when unitless) to the units chosen:
  ''' every model space object is scaled about the origin by the conversion factor and INSUNITS is
  ''' set to the new units.
  ''' </summary>
  Public Sub ScaleUnits()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    ' Only real drawing units (1 Inches to 21 SurveyFeetUS) can be INSUNITS values.
    Dim UniLst As New List(Of Integer)
    For Each UniVal As Integer In SupExtUnits.UnitList
      If UniVal > 0 Then UniLst.Add(UniVal)
    Next
    Dim NamLst As New List(Of String)
    For Each UniVal As Integer In UniLst
      NamLst.Add(SupExtUnits.UnitName(CType(UniVal, SupExtUnits.UnitEnum)))
    Next

    Dim SrcUni As Integer = SupExtEditor.InsUnits(SupExtEditor.ActEdt)
    If SrcUni <= 0 Then
      SrcUni = UnitChoice(UniLst, NamLst, "Current Units")
      If SrcUni <= 0 Then Exit Sub
    End If
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Current Units: " & SupExtUnits.UnitName(CType(SrcUni, SupExtUnits.UnitEnum)), True)
    Dim TarUni As Integer = UnitChoice(UniLst, NamLst, "New Units")
    If TarUni <= 0 Then Exit Sub
    If TarUni = SrcUni Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Units Unchanged.", True)
      Exit Sub
    End If

    Dim SclFac As Double = SupExtUnits.UnitScale(SrcUni, TarUni)
    Dim ObjCnt As Integer = TransformModel(Matrix3d.Scaling(SclFac, Point3d.Origin))
    IntelliCAD.ApplicationServices.Core.Application.SetSystemVariable("INSUNITS", CShort(TarUni))
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & ObjCnt.ToString & ") Objects Scaled By " & SclFac.ToString("0.########") &
                            " From " & SupExtUnits.UnitName(CType(SrcUni, SupExtUnits.UnitEnum)) &
                            " To " & SupExtUnits.UnitName(CType(TarUni, SupExtUnits.UnitEnum)) & ".", True)

  End Sub

  ''' <summary>
  ''' Moves, rotates and scales the selected objects from three picked source points onto three
  ''' target points, with the project's linearised fit (CoordTransform): scale along each axis, one
  ''' scale, or no scale. The fit assumes small rotations.
  ''' </summary>
  Public Sub Transform()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "ObjCrdTrn"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select Objects To Transform ...", True)
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection()
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim KeyOpt As New PromptKeywordOptions(vbLf & "DS> Scaling:")
    KeyOpt.Keywords.Add("Axes")
    KeyOpt.Keywords.Add("Uniform")
    KeyOpt.Keywords.Add("None")
    KeyOpt.Keywords.Default = CStr(SupExt.RegGetValue("MapWorks", RegKey, "SclOpt", "None"))
    Dim KeyRes As PromptResult = SupExtEditor.ActEdt.GetKeywords(KeyOpt)
    If KeyRes.Status <> PromptStatus.OK Then Exit Sub
    ' The Interpolate types: 1 scale along X, Y and Z, 2 one scale, 3 no scale.
    Dim TrnTyp As Integer = 3
    Select Case KeyRes.StringResult
      Case "Axes" : TrnTyp = 1
      Case "Uniform" : TrnTyp = 2
    End Select

    Dim SrcPnt(2) As Point3d
    Dim TarPnt(2) As Point3d
    For PntInd As Integer = 0 To 2
      Dim SrcOpt As New PromptPointOptions(vbLf & "DS> Source Point #" & (PntInd + 1).ToString & ":")
      Dim SrcRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(SrcOpt)
      If SrcRes.Status <> PromptStatus.OK Then Exit Sub
      Dim TarOpt As New PromptPointOptions(vbLf & "DS> Target Point #" & (PntInd + 1).ToString & ":")
      TarOpt.BasePoint = SrcRes.Value
      TarOpt.UseBasePoint = True
      Dim TarRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(TarOpt)
      If TarRes.Status <> PromptStatus.OK Then Exit Sub
      SrcPnt(PntInd) = SrcRes.Value
      TarPnt(PntInd) = TarRes.Value
    Next
    SupExt.RegPutValue("MapWorks", RegKey, "SclOpt", KeyRes.StringResult)

    Dim CrdTrn As New CoordTransform
    CrdTrn.FirstPointSystemA = SrcPnt(0) : CrdTrn.SecondPointSystemA = SrcPnt(1) : CrdTrn.ThirdPointSystemA = SrcPnt(2)
    CrdTrn.FirstPointSystemB = TarPnt(0) : CrdTrn.SecondPointSystemB = TarPnt(1) : CrdTrn.ThirdPointSystemB = TarPnt(2)
    CrdTrn.Interpolate(TrnTyp)
    If Double.IsNaN(CrdTrn.TranslationX) OrElse Double.IsInfinity(CrdTrn.TranslationX) Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Points Do Not Define A Transformation !!!", True)
      Exit Sub
    End If
    ' ScaleX and ScaleY hold the change of scale (0 for none); text and block sizes follow their
    ' mean.
    Dim AvgScl As Double = 1.0
    If TrnTyp <> 3 Then AvgScl = 1.0 + (CrdTrn.ScaleX + CrdTrn.ScaleY) * 0.5

    Dim OidLst As New List(Of ObjectId)(SelRes.Value.GetObjectIds)
    Dim ObjCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      For Each EntOid As ObjectId In OidLst
        Dim PntLst As List(Of Point3d) = SupExtTransform.GetPoints(EntOid)
        If PntLst.Count > 0 Then
          CrdTrn.Transform(PntLst)
          If SupExtTransform.SetPoints(EntOid, PntLst, AvgScl) Then ObjCnt += 1
        End If
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> (" & ObjCnt.ToString & ") of (" & OidLst.Count.ToString & ") Objects Transformed.", True)

  End Sub

  ''' <summary>
  ''' Converts a value between two length units at the command line (transparent, so it can run
  ''' inside another command's prompt) and echoes the result.
  ''' </summary>
  Public Sub UnitConvert()

    Dim RegKey As String = "GenUniCnv"
    Dim DblOpt As New PromptDoubleOptions(vbLf & "DS> Value To Convert:")
    DblOpt.DefaultValue = CDbl(SupExt.RegGetValue("MapWorks", RegKey, "LstVal", 1.0))
    Dim DblRes As PromptDoubleResult = SupExtEditor.ActEdt.GetDouble(DblOpt)
    If DblRes.Status <> PromptStatus.OK Then Exit Sub

    ' Lengths only: the angle unit, the unitless value and units without a name stay out.
    Dim UniLst As New List(Of Integer)
    Dim NamLst As New List(Of String)
    For Each UniVal As Integer In SupExtUnits.UnitList
      Dim UniNam As String = SupExtUnits.UnitName(CType(UniVal, SupExtUnits.UnitEnum))
      If UniVal <> SupExtUnits.UnitEnum.Degrees AndAlso UniVal <> SupExtUnits.UnitEnum.Unspecified AndAlso UniNam <> "Other" Then
        UniLst.Add(UniVal)
        NamLst.Add(UniNam)
      End If
    Next
    Dim SrcUni As Integer = UnitChoice(UniLst, NamLst, "Convert From")
    If SrcUni = 0 Then Exit Sub
    Dim TarUni As Integer = UnitChoice(UniLst, NamLst, "Convert To")
    If TarUni = 0 Then Exit Sub
    SupExt.RegPutValue("MapWorks", RegKey, "LstVal", DblRes.Value)

    Dim ResVal As Double = DblRes.Value * SupExtUnits.UnitScale(SrcUni, TarUni)
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> " & DblRes.Value.ToString("0.0000####") & " " & SupExtUnits.UnitName(CType(SrcUni, SupExtUnits.UnitEnum)) &
                            " = " & ResVal.ToString("0.0000####") & " " & SupExtUnits.UnitName(CType(TarUni, SupExtUnits.UnitEnum)), True)

  End Sub

  ''' <summary>
  ''' Makes a named view from each selected four-vertex polyline frame (SupExtViews.SetByRectangle:
  ''' vertex 0 to 1 is the height, 0 to 3 the width and the view twist). The views are named
  ''' prefix plus a two-digit number in selection order; an existing view of that name is reset.
  ''' </summary>
  Public Sub ViewFrameViews()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "GenVueFrm"
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Select View Frames ...", True)
    Dim FltLst As New List(Of TypedValue)
    FltLst.Add(New TypedValue(DxfCode.Start, "LWPOLYLINE"))
    Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(New SelectionFilter(FltLst.ToArray))
    If SelRes.Status <> PromptStatus.OK Then Exit Sub

    Dim StrOpt As New PromptStringOptions(vbLf & "DS> View Name Prefix:")
    StrOpt.DefaultValue = CStr(SupExt.RegGetValue("MapWorks", RegKey, "VuePre", "Frame"))
    Dim StrRes As PromptResult = SupExtEditor.ActEdt.GetString(StrOpt)
    If StrRes.Status <> PromptStatus.OK Then Exit Sub
    Dim VuePre As String = StrRes.StringResult
    SupExt.RegPutValue("MapWorks", RegKey, "VuePre", VuePre)

    Dim VueCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim VueTbl As ViewTable = SupExtDatabase.ActDbs.ViewTableId.GetObject(OpenMode.ForWrite)
      For Each FrmOid As ObjectId In SelRes.Value.GetObjectIds
        Dim FrmPln As Polyline = FrmOid.GetObject(OpenMode.ForRead)
        If FrmPln.NumberOfVertices <> 4 Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Frame [" & FrmOid.Handle.ToString & "] Is Not Four Sided, Skipped.", True)
          Continue For
        End If
        Dim PntLst As New List(Of Point3d)
        For VtxInd As Integer = 0 To 3
          PntLst.Add(FrmPln.GetPoint3dAt(VtxInd))
        Next
        VueCnt += 1
        Dim VueNam As String = VuePre & VueCnt.ToString("00")
        Dim VueRec As ViewTableRecord
        If VueTbl.Has(VueNam) Then
          VueRec = VueTbl(VueNam).GetObject(OpenMode.ForWrite)
          SupExtViews.SetByRectangle(VueRec, PntLst)
        Else
          VueRec = New ViewTableRecord
          VueRec.Name = VueNam
          SupExtViews.SetByRectangle(VueRec, PntLst)
          VueTbl.Add(VueRec)
          ActTrn.AddNewlyCreatedDBObject(VueRec, True)
        End If
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & VueCnt.ToString & ") Views Defined.", True)

  End Sub

#End Region

#Region "Trimble Commands"

  ''' <summary>
  ''' Reads a Trimble feature library (*.fxl) and defines its layers in the drawing: each
  ''' LayerDefinition with its colour (AARRGGBB), and each layer a point or line feature code
  ''' names. Existing layers take the library colour.
  ''' </summary>
  Public Sub TrimbleFXL()

    SupExtEditor.SetCommandHelp(SupExtEditor.ActEdt, "")
    Dim RegKey As String = "TrmFxlCmd"
    Dim FilNam As String
    Using OpnDlg As New OpenFileDialog
      OpnDlg.Title = "Select Feature Library"
      OpnDlg.Filter = "Trimble Feature Library (*.fxl)|*.fxl"
      OpnDlg.FileName = CStr(SupExt.RegGetValue("MapWorks", RegKey, "LstFil", ""))
      If OpnDlg.ShowDialog <> DialogResult.OK Then Exit Sub
      FilNam = OpnDlg.FileName
    End Using
    SupExt.RegPutValue("MapWorks", RegKey, "LstFil", FilNam)

    Dim FxlDoc As New Xml.XmlDocument
    Try
      FxlDoc.Load(FilNam)
    Catch ex As Xml.XmlException
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> [" & IO.Path.GetFileName(FilNam) & "] Is Not A Feature Library !!!", True)
      Exit Sub
    End Try

    ' Layer names keep the order met; the value is the library colour, "" when none was given.
    Dim LayDic As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Dim PntCnt As Integer = 0
    Dim LinCnt As Integer = 0
    ' Elements are matched by local name, so the library's namespace does not matter.
    For Each FxlNod As Xml.XmlNode In FxlDoc.SelectNodes("//*")
      Select Case FxlNod.LocalName
        Case "LayerDefinition"
          Dim LayNam As String = FxlValue(FxlNod, "Name")
          If LayNam.Length > 0 Then LayDic(LayNam) = FxlValue(FxlNod, "Color")
        Case "PointFeatureDefinition", "LineFeatureDefinition"
          If FxlNod.LocalName.StartsWith("Point") Then PntCnt += 1 Else LinCnt += 1
          Dim LayNam As String = FxlValue(FxlNod, "Layer")
          If LayNam.Length > 0 AndAlso Not LayDic.ContainsKey(LayNam) Then LayDic.Add(LayNam, "")
      End Select
    Next

    Dim LayCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      For Each LayDef As KeyValuePair(Of String, String) In LayDic
        Dim LayOid As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, LayDef.Key, -1)
        ' LayerAdd gives layer 0 back for a name it cannot use.
        If LayOid = SupExtDatabase.ActDbs.LayerZero AndAlso LayDef.Key <> "0" Then
          SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Layer [" & LayDef.Key & "] Is Not A Valid Name !!!", True)
          Continue For
        End If
        ' The colour is AARRGGBB hex; the alpha pair is ignored.
        Dim ColStr As String = LayDef.Value.Trim
        If ColStr.Length >= 6 AndAlso Long.TryParse(ColStr, NumberStyles.HexNumber, CultureInfo.InvariantCulture, Nothing) Then
          ColStr = ColStr.Substring(ColStr.Length - 6)
          Dim LayRec As LayerTableRecord = LayOid.GetObject(OpenMode.ForWrite)
          LayRec.Color = Teigha.Colors.Color.FromRgb(System.Convert.ToByte(ColStr.Substring(0, 2), 16),
                                                     System.Convert.ToByte(ColStr.Substring(2, 2), 16),
                                                     System.Convert.ToByte(ColStr.Substring(4, 2), 16))
        End If
        LayCnt += 1
      Next
      ActTrn.Commit()
    End Using
    SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Total of (" & LayCnt.ToString & ") Layers Defined For (" & PntCnt.ToString & ") Point And (" &
                            LinCnt.ToString & ") Line Features.", True)

  End Sub

#End Region

#Region "Support"

  ''' <summary>
  ''' Applies the matrix to every model space object (locked layers included) and returns how
  ''' many were transformed.
  ''' </summary>
  Private Function TransformModel(ByVal TrnMat As Matrix3d) As Integer
    Dim ObjCnt As Integer = 0
    Using ActTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
      Dim ModSpc As BlockTableRecord = SupExtDatabase.ModelSpace(SupExtDatabase.ActDbs, OpenMode.ForRead)
      Dim OidLst As New List(Of ObjectId)
      For Each EntOid As ObjectId In ModSpc
        OidLst.Add(EntOid)
      Next
      For Each EntOid As ObjectId In OidLst
        Dim ModEnt As Entity = ActTrn.GetObject(EntOid, OpenMode.ForWrite, False, True)
        ModEnt.TransformBy(TrnMat)
        ObjCnt += 1
      Next
      ActTrn.Commit()
    End Using
    Return ObjCnt
  End Function

  ''' <summary>
  ''' One unit from the list (SupExtEditor.ListSelect), 0 when cancelled or out of range.
  ''' </summary>
  Private Function UnitChoice(ByVal UniLst As List(Of Integer), ByVal NamLst As List(Of String), ByVal PmtStr As String) As Integer
    Dim IntRes As PromptIntegerResult = SupExtEditor.ListSelect(SupExtEditor.ActEdt, NamLst, PmtStr)
    If IntRes.Status <> PromptStatus.OK Then Return 0
    If IntRes.Value < 1 OrElse IntRes.Value > UniLst.Count Then
      SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Choice Out Of Range !!!", True)
      Return 0
    End If
    Return UniLst(IntRes.Value - 1)
  End Function

  ''' <summary>
  ''' A feature library value: the attribute of that name, else the text of the child element of
  ''' that local name; "" when neither is there.
  ''' </summary>
  Private Function FxlValue(ByVal FxlNod As Xml.XmlNode, ByVal KeyNam As String) As String
    If FxlNod.Attributes IsNot Nothing AndAlso FxlNod.Attributes(KeyNam) IsNot Nothing Then Return FxlNod.Attributes(KeyNam).Value.Trim
    For Each ChlNod As Xml.XmlNode In FxlNod.ChildNodes
      If ChlNod.LocalName = KeyNam Then Return ChlNod.InnerText.Trim
    Next
    Return ""
  End Function

#End Region

End Module
